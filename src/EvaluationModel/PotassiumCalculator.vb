Imports SoilMate.Linq
Imports SoilMate.Data

Namespace EvaluationModel

    ''' <summary>
    ''' Works out the potassium rates for the plant crop and four ratoons when constructed. The base
    ''' rate comes from Ref_Sugar_Potassium_AppRate for the soil texture and the nitric K (and, when
    ''' tested, exchangeable K) band; each crop's rate is the base rate less its mill by-product
    ''' credit and the irrigation credit, floored at 0. With no matching row the rates are Nothing.
    ''' </summary>
    Public Class PotassiumCalculator

        ''' <summary>
        ''' Every mill credit lookup filters NutrientID by this value.
        ''' </summary>
        Private Const POTASSIUM = 7

        ''' <summary>
        ''' One row of Ref_Sugar_Potassium_AppRate, as read by ExecuteQuery.
        ''' </summary>
        Private Class PotassiumAppRate
            ''' <summary>
            ''' ExecuteQuery fills these properties from the result columns of the same name. A null
            ''' column leaves that rate without a value, and getBaseKRate then leaves the matching
            ''' base rate Nothing.
            ''' </summary>
            Public Property Plant_App_Rate As Nullable(Of Decimal)
            Public Property Ratoon_App_Rate As Nullable(Of Decimal)
        End Class

        ''' <summary>
        ''' Each instance opens its own data context. The constructor, getBaseKRate and all five
        ''' getMillCreditByCropCycle calls query through it.
        ''' </summary>
        Private m_smDB As SoilMate_LinqDataContext = New SoilMate_LinqDataContext(g_connectionString)

        Private m_District As Integer
        Private m_CropClass As Integer
        ''' <summary>
        ''' Nothing means exchangeable K was not tested, and getBaseKRate then drops the ExchK band
        ''' from its query.
        ''' </summary>
        Private m_ExchK As Nullable(Of Double)
        Private m_NitricK As Double
        Private m_SoilTextureID As Integer
        ''' <summary>
        ''' Stays "" when SoilTextureID matches no Ref_SoilTextures row, while the rate lookup still
        ''' runs on the ID.
        ''' </summary>
        Private m_SoilType As String = ""

        ''' <summary>
        ''' Nothing until getBaseKRate finds a row with a non-null rate. A missing base rate carries
        ''' through optimisedRate to the application rate properties.
        ''' </summary>
        Private m_Base_Plant As Nullable(Of Double) = Nothing
        Private m_Base_Ratoon As Nullable(Of Double) = Nothing

        ''' <summary>
        ''' Subtracted in full from every crop's rate, the plant crop and all four ratoons alike.
        ''' </summary>
        Private m_Credit_Irrigation As Double = 0
        Private m_Credit_MillByProduct_Plant As Double = 0
        Private m_Credit_MillByProduct_Ratoon1 As Double = 0
        Private m_Credit_MillByProduct_Ratoon2 As Double = 0
        Private m_Credit_MillByProduct_Ratoon3 As Double = 0
        Private m_Credit_MillByProduct_Ratoon4 As Double = 0

        ''' <summary>
        ''' MillByProduct is compared with Sugar_MillByProductID and MillAppRate with the credit
        ''' bands' AppRate_From and AppRate_To. The fields must be set before getBaseKRate runs,
        ''' because it reads them rather than the arguments.
        ''' </summary>
        Sub New(ByVal District As Integer, _
                ByVal K_Estimated As Double, _
                ByVal MillByProduct As Integer, _
                ByVal MillAppRate As Double, _
                ByVal ExchK As Nullable(Of Double), _
                ByVal NitricK As Double, _
                ByVal SoilTextureID As Integer, _
                ByVal CropClass As Integer)

            m_District = District
            m_CropClass = CropClass
            m_ExchK = ExchK
            m_NitricK = NitricK
            m_SoilTextureID = SoilTextureID

            ' Only the description is kept, for SoilType. The base rate lookup filters on the ID.
            Dim texture = (From x In m_smDB.Ref_SoilTextures Where x.SoilTextureID = SoilTextureID Select x).FirstOrDefault
            If texture IsNot Nothing Then
                m_SoilType = texture.Description
            End If

            ' Must stay after the field assignments above, since its query reads m_SoilTextureID,
            ' m_NitricK and m_ExchK.
            getBaseKRate()

            ' Only an estimate of the K in the irrigation water is entered for potassium.
            m_Credit_Irrigation = K_Estimated

            ' One query per crop cycle, five in all. The cycle IDs come from
            ' NitrogenCalculator.CROP_CYCLE and are compared with Sugar_CropCycleID.
            m_Credit_MillByProduct_Plant = getMillCreditByCropCycle(MillAppRate, MillByProduct, NitrogenCalculator.CROP_CYCLE.PLANT)
            m_Credit_MillByProduct_Ratoon1 = getMillCreditByCropCycle(MillAppRate, MillByProduct, NitrogenCalculator.CROP_CYCLE.RATOON1)
            m_Credit_MillByProduct_Ratoon2 = getMillCreditByCropCycle(MillAppRate, MillByProduct, NitrogenCalculator.CROP_CYCLE.RATOON2)
            m_Credit_MillByProduct_Ratoon3 = getMillCreditByCropCycle(MillAppRate, MillByProduct, NitrogenCalculator.CROP_CYCLE.RATOON3)
            m_Credit_MillByProduct_Ratoon4 = getMillCreditByCropCycle(MillAppRate, MillByProduct, NitrogenCalculator.CROP_CYCLE.RATOON4)

        End Sub

#Region "Properties"

        Public ReadOnly Property District() As Integer
            Get
                Return m_District
            End Get
        End Property

        Public ReadOnly Property CropClass() As Integer
            Get
                Return m_CropClass
            End Get
        End Property

        Public ReadOnly Property SoilType() As String
            Get
                Return m_SoilType
            End Get
        End Property

        ''' <summary>
        ''' Worked out again on each read rather than stored. It reads the irrigation credit as it
        ''' stands at that moment.
        ''' </summary>
        Public ReadOnly Property Plant_Application_Rate() As Nullable(Of Double)
            Get
                Return optimisedRate(m_Base_Plant, m_Credit_MillByProduct_Plant)
            End Get
        End Property

        ''' <summary>
        ''' All four ratoons share m_Base_Ratoon, so they differ only by their mill credit.
        ''' </summary>
        Public ReadOnly Property Ratoon1_Application_Rate() As Nullable(Of Double)
            Get
                Return optimisedRate(m_Base_Ratoon, m_Credit_MillByProduct_Ratoon1)
            End Get
        End Property

        Public ReadOnly Property Ratoon2_Application_Rate() As Nullable(Of Double)
            Get
                Return optimisedRate(m_Base_Ratoon, m_Credit_MillByProduct_Ratoon2)
            End Get
        End Property

        Public ReadOnly Property Ratoon3_Application_Rate() As Nullable(Of Double)
            Get
                Return optimisedRate(m_Base_Ratoon, m_Credit_MillByProduct_Ratoon3)
            End Get
        End Property

        Public ReadOnly Property Ratoon4_Application_Rate() As Nullable(Of Double)
            Get
                Return optimisedRate(m_Base_Ratoon, m_Credit_MillByProduct_Ratoon4)
            End Get
        End Property

        ''' <summary>
        ''' Always holds a value despite the Nullable type. The mill credit properties below are
        ''' likewise 0 when no credit row matched.
        ''' </summary>
        Public ReadOnly Property Irrigation_Credit() As Nullable(Of Double)
            Get
                Return m_Credit_Irrigation
            End Get
        End Property

        Public ReadOnly Property Plant_MillByProduct_Credit() As Nullable(Of Double)
            Get
                Return m_Credit_MillByProduct_Plant
            End Get
        End Property

        Public ReadOnly Property Ratoon1_MillByProduct_Credit() As Nullable(Of Double)
            Get
                Return m_Credit_MillByProduct_Ratoon1
            End Get
        End Property

        Public ReadOnly Property Ratoon2_MillByProduct_Credit() As Nullable(Of Double)
            Get
                Return m_Credit_MillByProduct_Ratoon2
            End Get
        End Property

        Public ReadOnly Property Ratoon3_MillByProduct_Credit() As Nullable(Of Double)
            Get
                Return m_Credit_MillByProduct_Ratoon3
            End Get
        End Property

        Public ReadOnly Property Ratoon4_MillByProduct_Credit() As Nullable(Of Double)
            Get
                Return m_Credit_MillByProduct_Ratoon4
            End Get
        End Property

#End Region

        ''' <summary>
        ''' Base rate less the crop's mill credit and the irrigation credit, floored at 0. Nothing
        ''' when no base rate was found.
        ''' </summary>
        Private Function optimisedRate(ByVal BaseRate As Nullable(Of Double), ByVal MillCredit As Double) As Nullable(Of Double)
            If Not BaseRate.HasValue Then
                Return Nothing
            End If

            ' Worked example: with base 120, mill credit 30 and irrigation 20, the rate is 70.
            ' With base 40 and the same credits it is -10, which the floor below returns as 0.
            Dim rate As Double = BaseRate.Value - MillCredit - m_Credit_Irrigation
            If rate < 0 Then
                rate = 0
            End If
            Return rate
        End Function

        ''' <summary>
        ''' Called once, from the constructor. With no matching row both base rates stay Nothing.
        ''' </summary>
        Private Sub getBaseKRate()

            ' Both ends of each band are inclusive and the first row by ID wins. Exchangeable K
            ' narrows the band only when it was tested.
            Dim rows As IEnumerable(Of PotassiumAppRate)
            If m_ExchK.HasValue Then
                ' ExecuteQuery sends {0}, {1} and {2} as command parameters. {1} and {2} each
                ' appear twice and bind to the same value both times.
                rows = m_smDB.ExecuteQuery(Of PotassiumAppRate)( _
                    "SELECT Plant_App_Rate, Ratoon_App_Rate FROM Ref_Sugar_Potassium_AppRate " & _
                    "WHERE SoilTextureID = {0} AND NitricK_From <= {1} AND NitricK_To >= {1} " & _
                    "AND ExchK_From <= {2} AND ExchK_To >= {2} ORDER BY Sugar_Potassium_AppRateID", _
                    m_SoilTextureID, m_NitricK, m_ExchK.Value)
            Else
                rows = m_smDB.ExecuteQuery(Of PotassiumAppRate)( _
                    "SELECT Plant_App_Rate, Ratoon_App_Rate FROM Ref_Sugar_Potassium_AppRate " & _
                    "WHERE SoilTextureID = {0} AND NitricK_From <= {1} AND NitricK_To >= {1} " & _
                    "ORDER BY Sugar_Potassium_AppRateID", _
                    m_SoilTextureID, m_NitricK)
            End If

            ' The query runs here. When no row matches, both base rates stay Nothing, so all five
            ' application rates read Nothing.
            Dim row = rows.FirstOrDefault
            If row IsNot Nothing Then
                ' The plant and ratoon rates are set independently, so a row with a null plant
                ' rate still gives ratoon rates.
                If row.Plant_App_Rate.HasValue Then m_Base_Plant = Convert.ToDouble(row.Plant_App_Rate.Value)
                If row.Ratoon_App_Rate.HasValue Then m_Base_Ratoon = Convert.ToDouble(row.Ratoon_App_Rate.Value)
            End If

        End Sub

        ''' <summary>
        ''' The AppRate band is inclusive at both ends and the query has no ordering. If two bands
        ''' share a boundary, for example AppRate 200 against 100–200 and 200–300, the row returned
        ''' first decides the credit.
        ''' </summary>
        Private Function getMillCreditByCropCycle(ByVal AppRate As Double, _
                                                    ByVal MillProductType As Integer, _
                                                    ByVal CropCycle As Integer) As Double

            Dim mill_credit As Double = 0

            ' The LINQ query is translated to SQL. POTASSIUM keeps potassium credits apart from
            ' other nutrients' rows for the same cycle and product.
            Dim credit = (From x In m_smDB.Ref_Sugar_MillByProduct_Credits _
                                    Where x.NutrientID = POTASSIUM _
                                    And x.Sugar_CropCycleID = CropCycle _
                                    And x.Sugar_MillByProductID = MillProductType _
                                    And AppRate >= x.AppRate_From _
                                    And AppRate <= x.AppRate_To _
                                    Select x).FirstOrDefault

            ' If no row matches or Credit_Rate is null, the credit for this cycle is 0.
            If credit IsNot Nothing AndAlso credit.Credit_Rate.HasValue Then
                mill_credit = Convert.ToDouble(credit.Credit_Rate.Value)
            End If

            Return mill_credit

        End Function

    End Class

End Namespace
