' Computes sulphur application rates for a plant crop and four ratoons from soil sulphate, organic
' carbon, a mill by-product credit and an irrigation water credit. Each constructor stores its
' inputs, settles the irrigation credit, then calls calcRates once, so all stage rates are fixed
' at construction. calcRates first fetches a base rate from a reference table keyed by the
' mineralisation index (derived from OC through ModelParameter) and a sulphate range. It then
' subtracts the by-product credit and the irrigation credit from that base for each stage,
' clamping at zero. The read-only properties expose the results.
Imports SoilMate.Linq
Namespace EvaluationModel
Public Class SulfurCalculator
    Private _smwDB As New SoilMate_LinqDataContext(g_connectionString)
    Private _OC As Double
    Private _sulphate As Double
    Private _millProductType As Integer
    Private _millAppRate As Double
    Private _district As Integer
    ''' <summary>
    ''' Subtracted unchanged from every stage's rate, so a large water credit can zero out all five
    ''' stages at once.
    ''' </summary>
    Private _S_Irrigation_Credit As Double
    Private _base_S_Rate As Double
    Private _plant_S_Rate As Double
    Private _ratoon1_S_Rate As Double
    Private _ratoon2_S_Rate As Double
    Private m_Credit_Water_Plant As Double
    Private m_Credit_Water_Ratoon1 As Double
    Private m_Credit_Water_Ratoon2 As Double

    ''' <summary>
    ''' These start at 0, so a product type or application rate that matches no case leaves every
    ''' by-product credit at zero.
    ''' </summary>
    Private _sPlantCredit As Double = 0
    Private _sRatoon1Credit As Double = 0
    Private _sRatoon2Credit As Double = 0
    Private _sRatoon3Credit As Double = 0
    Private _sRatoon4Credit As Double = 0

    Private _ratoon3_S_Rate As Double
    Private _ratoon4_S_Rate As Double
    Private m_Credit_Water_Ratoon3 As Double
    Private m_Credit_Water_Ratoon4 As Double

    Public Sub New(ByVal Sulphate As Double _
                   , ByVal OC As Double _
                   , ByVal District As Integer _
                   , ByVal IrrigationVolume As Double _
                   , ByVal S_Concentration As Double _
                   , ByVal S_Estimated As Double _
                   , ByVal MillProductType As Integer _
                   , ByVal MillAppRate As Double)

        _sulphate = Sulphate
        _OC = OC
        _millAppRate = MillAppRate

        _millProductType = MillProductType
        _district = District

        ' Must run before calcRates, because calcRates subtracts _S_Irrigation_Credit, which this
        ' call sets.
        CalculateWaterCredit(S_Estimated, S_Concentration, IrrigationVolume)
        calcRates()
    End Sub

    Public Sub New(ByVal Sulphate As Double _
                          , ByVal OC As Double _
                          , ByVal District As Integer _
                          , ByVal S_Irrigation_Credit As Double _
                          , ByVal MillProductType As Integer _
                          , ByVal MillAppRate As Double)

        _sulphate = Sulphate
        _OC = OC
        _millAppRate = MillAppRate
        _millProductType = MillProductType
        _district = District
        ' This overload takes the irrigation credit directly and skips CalculateWaterCredit, so
        ' the per-stage water credit fields stay at 0.
        _S_Irrigation_Credit = S_Irrigation_Credit

        calcRates()

    End Sub

    Private Sub calcRates()
        Me.getBaseSRate()

        Select Case _millProductType
            Case SugarMillProductType.FilterCake
                ' _millAppRate is a Double compared against enum values, so only an exact match
                ' selects a credit set.
                Select Case _millAppRate
                    Case SugarMillAppRate.Low
                        _sPlantCredit = 0
                        _sRatoon1Credit = 0
                        _sRatoon2Credit = 0
                        _sRatoon3Credit = 0
                        _sRatoon4Credit = 0

                    Case SugarMillAppRate.Medium
                        ' Filter cake at medium rate credits the plant crop and the first two
                        ' ratoons, with nothing for ratoons 3 and 4.
                        _sPlantCredit = 10
                        _sRatoon1Credit = 10
                        _sRatoon2Credit = 10
                        _sRatoon3Credit = 0
                        _sRatoon4Credit = 0

                    Case SugarMillAppRate.High
                        _sPlantCredit = 15
                        _sRatoon1Credit = 15
                        _sRatoon2Credit = 15
                        _sRatoon4Credit = 0
                        _sRatoon4Credit = 0

                End Select
            Case SugarMillProductType.Molasses
                Select Case _millAppRate
                    Case SugarMillAppRate.Low
                        _sPlantCredit = 0
                        _sRatoon1Credit = 0
                        _sRatoon2Credit = 0
                        _sRatoon3Credit = 0
                        _sRatoon4Credit = 0

                    Case SugarMillAppRate.Medium
                        ' Molasses credits stop after the first ratoon, unlike filter cake.
                        _sPlantCredit = 10
                        _sRatoon1Credit = 10
                        _sRatoon2Credit = 0
                        _sRatoon3Credit = 0
                        _sRatoon4Credit = 0

                    Case SugarMillAppRate.High
                        _sPlantCredit = 15
                        _sRatoon1Credit = 15
                        _sRatoon2Credit = 0
                        _sRatoon4Credit = 0
                        _sRatoon4Credit = 0

                End Select
            Case SugarMillProductType.WasteAsh
                ' nothing
                _sPlantCredit = 0
                _sRatoon1Credit = 0
                _sRatoon2Credit = 0
                _sRatoon3Credit = 0
                _sRatoon4Credit = 0

        End Select

        ' Example: a base of 30, a filter cake high credit of 15 and an irrigation credit of 20
        ' give 30 − 15 − 20 = −5, which is clamped to 0.
        _plant_S_Rate = _base_S_Rate - _sPlantCredit - _S_Irrigation_Credit
        If _plant_S_Rate < 0 Then _plant_S_Rate = 0
        _ratoon1_S_Rate = _base_S_Rate - _sRatoon1Credit - _S_Irrigation_Credit
        If _ratoon1_S_Rate < 0 Then _ratoon1_S_Rate = 0
        _ratoon2_S_Rate = _base_S_Rate - _sRatoon2Credit - _S_Irrigation_Credit
        If _ratoon2_S_Rate < 0 Then _ratoon2_S_Rate = 0

        _ratoon3_S_Rate = _base_S_Rate - _sRatoon3Credit - _S_Irrigation_Credit
        If _ratoon3_S_Rate < 0 Then _ratoon3_S_Rate = 0
        _ratoon4_S_Rate = _base_S_Rate - _sRatoon4Credit - _S_Irrigation_Credit
        If _ratoon4_S_Rate < 0 Then _ratoon4_S_Rate = 0

    End Sub

    Private Sub CalculateWaterCredit(ByVal S_Estimated As Double _
                                     , ByVal S_Concentration As Double _
                                     , ByVal IrrigationVolume As Double)

        Dim Est As Double = 0.0

        ' A zero estimate counts as absent. For example, an estimate of 0 with concentration 2 and
        ' volume 5 gives 2 × 5 = 10, while an estimate of 8 is used as is.
        If S_Estimated <> 0 Then
            Est = S_Estimated
        Else
            Est = S_Concentration * IrrigationVolume
        End If

        m_Credit_Water_Plant = Est
        m_Credit_Water_Ratoon1 = Est
        m_Credit_Water_Ratoon2 = Est
        m_Credit_Water_Ratoon3 = Est
        m_Credit_Water_Ratoon4 = Est

        _S_Irrigation_Credit = Est

    End Sub

    Private Sub getBaseSRate()

        ' ModelParameter queries the mineralisation index for this OC. An OC matching no index
        ' gives ID 0, which then matches only rate rows carrying ID 0.
        Dim params As New ModelParameter
        params.OC = _OC
        Dim obj = Me._smwDB.Ref_Sugar_Sulphur_AppRates.Where(Function(x) x.Sugar_NMineralisationIndexID = params.NMineralisationIndexID _
                                                              AndAlso _sulphate >= x.Sulphate_From _
                                                              AndAlso _sulphate <= x.Sulphate_To).Select(Function(x) x).FirstOrDefault

        ' With no match, _base_S_Rate keeps its prior value, initially 0. With non-negative
        ' credits, every stage rate then clamps to 0.
        If obj IsNot Nothing Then
            _base_S_Rate = obj.Base_Rate
        End If

    End Sub

    Public ReadOnly Property S_Base_Rate As Double
        Get
            ' This re-queries on every read, so it returns the current table value, which can
            ' differ from the base used when the stage rates were computed.
            getBaseSRate()
            Return _base_S_Rate
        End Get
    End Property

    Public ReadOnly Property S_Plant_Rate As Double
        Get
            Return _plant_S_Rate
        End Get
    End Property

    Public ReadOnly Property S_Ratoon1_Rate As Double
        Get
            Return _ratoon1_S_Rate
        End Get
    End Property

    Public ReadOnly Property S_Ratoon2_Rate As Double
        Get
            Return _ratoon2_S_Rate
        End Get
    End Property

    Public ReadOnly Property S_Ratoon3_Rate As Double
        Get
            Return _ratoon3_S_Rate
        End Get
    End Property

    Public ReadOnly Property S_Ratoon4_Rate As Double
        Get
            Return _ratoon4_S_Rate
        End Get
    End Property

    ''' <summary>
    ''' Returns either the value passed to the second constructor or the estimate computed in
    ''' CalculateWaterCredit.
    ''' </summary>
    Public ReadOnly Property Irrigation_Credit As Double
        Get
            Return _S_Irrigation_Credit
        End Get
    End Property

    Public ReadOnly Property CreditMillByProduct_Plant As Double
        Get
            Return _sPlantCredit
        End Get
    End Property

    Public ReadOnly Property CreditMillByProduct_Ratoon1 As Double
        Get
            Return _sRatoon1Credit
        End Get
    End Property

    Public ReadOnly Property CreditMillByProduct_Ratoon2 As Double
        Get
            Return _sRatoon2Credit
        End Get
    End Property

    Public ReadOnly Property CreditMillByProduct_Ratoon3 As Double
        Get
            Return _sRatoon3Credit
        End Get
    End Property

    Public ReadOnly Property CreditMillByProduct_Ratoon4 As Double
        Get
            Return _sRatoon4Credit
        End Get
    End Property
End Class
End Namespace
