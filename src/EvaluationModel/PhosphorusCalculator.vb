' Works out plant-crop and ratoon phosphorus application rates and mill by-product credits from
' reference tables in the database. The constructor stores the BSES, PBI and mill application rate
' values, reads a pH threshold from app settings and looks up the sorption class for the PBI. Each
' rate property picks a phosphorus test value, finds the rate row for that value and sorption
' class, and stores a mill credit as a side effect. So the credit properties only show a value
' after the matching rate property has been read.
Imports System.Data.SqlClient
Imports SoilMate.Data
Imports SoilMate.Linq

Namespace EvaluationModel
Public Class PhosphorusCalculator

    Private _PBI As Double = 0.0
    Private _PColwell As Nullable(Of Double) = Nothing

    Private _ph As Nullable(Of Double) = Nothing

    Private _P_Sorption_Class As String = ""


    Private _BSES As Double = 0.0
    Private _plantAppRate As Nullable(Of Double) = Nothing

    Private _ratoonAppRate As Nullable(Of Double) = Nothing

    Private _millAppRate As Double = 0.0
    Private _district As Integer
    Private _millCredit As Nullable(Of Double) = Nothing

    Private _millCreditPlant As Nullable(Of Double) = Nothing
    Private _millCreditRatoon1 As Nullable(Of Double) = Nothing


    Private _millCreditRatoon2 As Nullable(Of Double) = Nothing
    Private _millCreditRatoon3 As Nullable(Of Double) = Nothing
    Private _millCreditRatoon4 As Nullable(Of Double) = Nothing

    ''' <summary>
    ''' Replaced in the constructor by the Sugar_P_Ph setting.
    ''' </summary>
    Private _m_P_Ph As Double = 5.5

    ''' <summary>
    ''' One data context per calculator, used by the sorption class lookup and both rate lookups.
    ''' </summary>
    Private m_smDB As New SoilMate_LinqDataContext(g_connectionString)





    Public Sub New(BSES As Double, PBI As Double, MillAppRate As Double)



        Me._PBI = PBI
        Me._BSES = BSES
        Me._millAppRate = MillAppRate

        ' The setting string is converted to Double. It must be in place before either rate
        ' property runs.
        _m_P_Ph = Configuration.ConfigurationManager.AppSettings("Sugar_P_Ph").ToString()
        ' Uses the PBI given to the constructor. Setting the PBI property later does not refresh
        ' the sorption class.
        setPSorptionClass()
    End Sub

    Public ReadOnly Property MillByProductCredit() As Nullable(Of Double)
        Get
            Return Me._millCredit
        End Get

    End Property

    Public Property PBI() As Double
        Get
            Return Me._PBI
        End Get
        Set(ByVal value As Double)
            Me._PBI = value
        End Set
    End Property

    Public Property PColwell() As Nullable(Of Double)
        Get
            Return _PColwell
        End Get
        Set(ByVal value As Nullable(Of Double))
            _PColwell = value
        End Set
    End Property

    Public Property PH() As Nullable(Of Double)
        Get
            Return Me._ph
        End Get
        Set(ByVal value As Nullable(Of Double))
            Me._ph = value
        End Set
    End Property

    Public Property District() As Integer
        Get
            Return Me._district
        End Get
        Set(ByVal value As Integer)
            Me._district = value
        End Set
    End Property


    Private Sub setPSorptionClass()


        ' Takes the first row whose inclusive PBI range holds the value. If no row matches, the
        ' class stays an empty string.
        Dim result = (From x In m_smDB.Ref_Sugar_Phosphorus_SorptionClasses Where _PBI >= x.PBI_From And _PBI <= x.PBI_To Select x).FirstOrDefault()

        If (Not result Is Nothing) Then
            _P_Sorption_Class = result.P_Sorption_Class
        End If

    End Sub

    Public ReadOnly Property P_Sorption_Class() As String
        Get
            Return _P_Sorption_Class
        End Get

    End Property

    Public Property BSES() As Double
        Get
            Return Me._BSES
        End Get
        Set(ByVal value As Double)
            Me._BSES = value
        End Set
    End Property

    Public ReadOnly Property Plant_Application_Rate() As Nullable(Of Double)
        Get

            Dim phosphorusRange As Double = 0.0


            ' Colwell P is used only when pH is at or above the threshold, the district is 6 or 7
            ' and Colwell P is present. A null pH makes the comparison Nothing, so BSES is used.
            ' For example, pH 6.0 with threshold 5.5, district 6 and Colwell 30 gives 30, while pH
            ' 5.0 falls back to BSES.
            If (Me._ph >= _m_P_Ph) And (_district = 6 Or _district = 7) And Me._PColwell.HasValue Then
                phosphorusRange = Me._PColwell
            Else
                phosphorusRange = Me._BSES
            End If

            ' Both bounds are inclusive and the class match ignores case. If no row matches, the
            ' rate is Nothing.
            Me._plantAppRate = (From x In m_smDB.Ref_Sugar_Phosphorus_AppRates Where phosphorusRange >= x.BSES_From And phosphorusRange <= x.BSES_To And x.P_Sorption_Class.ToUpper() = Me._P_Sorption_Class.ToUpper() Select x.Plant_App_Rate).FirstOrDefault()

            ' For example, a mill rate of 150 with a table rate of 40 returns 0 and records a
            ' credit of 40. A missing table rate also returns 0, leaving the credit as Nothing.
            If (Me._millAppRate <= 100 And Me._plantAppRate.HasValue) Then
                Me._millCreditPlant = 0
                Return Me._plantAppRate

            Else
                Me._millCreditPlant = Me._plantAppRate
                Return 0
            End If


        End Get
    End Property

    Public ReadOnly Property Ratoon_Application_Rate() As Nullable(Of Double)
        Get

            Dim phosphorusRange As Double = 0.0


            If (Me._ph >= _m_P_Ph) And (_district = 6 Or _district = 7) And Me._PColwell.HasValue Then
                phosphorusRange = Me._PColwell
            Else
                phosphorusRange = Me._BSES
            End If

            ' Same selection and lookup as the plant rate, but reads the ratoon column.
            Me._ratoonAppRate = (From x In m_smDB.Ref_Sugar_Phosphorus_AppRates Where phosphorusRange >= x.BSES_From And phosphorusRange <= x.BSES_To And x.P_Sorption_Class.ToUpper() = Me._P_Sorption_Class.ToUpper() Select x.Ratoon_App_Rate).FirstOrDefault()

            ' Follows the same split as the plant rate. The credit is stored in
            ' _millCreditRatoon1.
            If (Me._millAppRate <= 100 And Me._ratoonAppRate.HasValue) Then
                Me._millCreditRatoon1 = 0
                Return Me._ratoonAppRate
            Else
                Me._millCreditRatoon1 = Me._ratoonAppRate
                Return 0
            End If


        End Get
    End Property


    Public ReadOnly Property CreditMillByProduct_Plant() As Double
        Get
            ' Only set by Plant_Application_Rate, so read that property first. A null credit is
            ' converted with a default of 0.
            Return DataUtil.convDouble(Me._millCreditPlant, 0)
        End Get

    End Property

    Public ReadOnly Property CreditMillByProduct_Ratoon() As Double
        Get
            ' Only set by Ratoon_Application_Rate.
            Return DataUtil.convDouble(Me._millCreditRatoon1, 0)
        End Get

    End Property
End Class
End Namespace
