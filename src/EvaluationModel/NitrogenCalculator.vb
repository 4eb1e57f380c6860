' Works out a recommended nitrogen application rate for each of five crop cycles (plant and four
' ratoons) from a block's yield or district, its soil organic carbon and a set of nitrogen
' credits. The constructor does all the work in a fixed order. It fills the base and
' organic-carbon-adjusted base rates, sets the crop credit for plant crops only, sets the water
' credit and the mill by-product credits, and then calls recalcOptimisedN, which reads every one
' of those fields. Reference values come from LINQ queries on a data context created when the
' instance is. After construction the results are exposed only through read-only properties.
Imports SoilMate.Linq
Imports SoilMate.Data

Namespace EvaluationModel

    ''' <summary>
    ''' An instance is single-use. Every result is computed in the constructor, and no public member
    ''' changes the inputs afterwards.
    ''' </summary>
    Public Class NitrogenCalculator

        ''' <summary>
        ''' NutrientID value that all three credit table queries filter on, so only nitrogen rows
        ''' are read.
        ''' </summary>
        Private Const NITROGEN = 4

        ''' <summary>
        ''' Matched against the integer CropType constructor argument. Only CROP_PLANT class blocks
        ''' reach this choice.
        ''' </summary>
        Public Enum CROP_TYPE
            Grass = 1
            Legume = 2
            Horticulture = 3
        End Enum

        ''' <summary>
        ''' Integer values are passed straight through as Sugar_CropCycleID when mill by-product
        ''' credits are looked up.
        ''' </summary>
        Public Enum CROP_CYCLE
            PLANT = 1
            RATOON1 = 2
            RATOON2 = 3
            RATOON3 = 4
            RATOON4 = 5
        End Enum

        ''' <summary>
        ''' Only CROP_PLANT earns a crop credit in the constructor. Replant, ratoon and any other
        ''' value leave every crop credit at 0.
        ''' </summary>
        Public Enum CROP_CLASS
            CROP_REPLANT = 1
            CROP_RATOON = 2
            CROP_PLANT = 3
        End Enum

        ''' <summary>
        ''' getAdjustedNOC is called with the literals 120 and 160 rather than these constants, so
        ''' changing these values alone does not change any result.
        ''' </summary>
        Private Const DYP_REF As Decimal = 120
        Private Const N_REF As Decimal = 160

        ''' <summary>
        ''' Final per-cycle recommendations, written only by recalcOptimisedN and never below 0.
        ''' </summary>
        Private m_OptimisedN_Plant As Double
        Private m_OptimisedN_Ratoon1 As Double
        Private m_OptimisedN_Ratoon2 As Double
        Private m_BaseN_Plant As Double
        Private m_BaseN_Ratoon1 As Double
        Private m_BaseN_Ratoon2 As Double
        ''' <summary>
        ''' OC-adjusted base rates. These, not the unadjusted m_BaseN_* values, are what the credits
        ''' are subtracted from.
        ''' </summary>
        Private m_BaseN_OC_Plant As Double
        Private m_BaseN_OC_Ratoon1 As Double
        Private m_BaseN_OC_Ratoon2 As Double
        Private m_Credit_Crop_Plant As Double = 0
        Private m_Credit_Crop_Ratoon1 As Double = 0
        Private m_Credit_Crop_Ratoon2 As Double = 0
        Private m_Credit_Legume As Double = 0
        ''' <summary>
        ''' Holds the value returned by getOtherCropCredit between calls. When a lookup finds no
        ''' row, the function returns whatever this field already holds, which is 0 on first use.
        ''' </summary>
        Private m_Credit_OtherPlant As Double = 0
        Private m_Credit_Water_Plant As Double = 0
        Private m_Credit_Water_Ratoon1 As Double = 0
        Private m_Credit_Water_Ratoon2 As Double = 0
        Private m_Credit_MillByProduct_Plant As Double = 0
        Private m_Credit_MillByProduct_Ratoon1 As Double = 0
        Private m_Credit_MillByProduct_Ratoon2 As Double = 0

        Private m_LegumeCrop As Integer
        Private m_DryMass As Double
        Private m_harvested As Boolean = False

        ''' <summary>
        ''' Created at field initialisation, which runs before the constructor body, so all the
        ''' queries the constructor triggers can use it.
        ''' </summary>
        Private m_smDB As SoilMate_LinqDataContext = New SoilMate_LinqDataContext(g_connectionString)

        Private m_OptimisedN_Ratoon3 As Double
        Private m_OptimisedN_Ratoon4 As Double
        Private m_BaseN_Ratoon3 As Double
        Private m_BaseN_Ratoon4 As Double
        Private m_BaseN_OC_Ratoon3 As Double
        Private m_BaseN_OC_Ratoon4 As Double
        ''' <summary>
        ''' Ratoon crop credits are not assigned by any code in this class, so they stay 0 and only
        ''' the plant cycle gets a crop credit.
        ''' </summary>
        Private m_Credit_Crop_Ratoon3 As Double = 0
        Private m_Credit_Crop_Ratoon4 As Double = 0
        Private m_Credit_Water_Ratoon3 As Double = 0
        Private m_Credit_Water_Ratoon4 As Double = 0
        Private m_Credit_MillByProduct_Ratoon3 As Double = 0
        Private m_Credit_MillByProduct_Ratoon4 As Double = 0

        ''' <summary>
        ''' Order matters here. Every base, credit and mill field must be set before
        ''' recalcOptimisedN runs at the end, or the optimised rates would be computed from zeros.
        ''' </summary>
        Sub New(ByVal District As Integer, _
                ByVal OC As Double, _
                ByVal NO3 As Nullable(Of Double), _
                ByVal NH4 As Nullable(Of Double), _
                ByVal CropClass As Integer, _
                ByVal AverageBlockYield As Double, _
                ByVal CropType As Integer, _
                ByVal LegumeCrop As Integer, _
                ByVal DryMassRating As Double, _
                ByVal Harvested As Boolean, _
                ByVal N_Estimated As Double, _
                ByVal N_Concentration As Double, _
                ByVal Water_Volume As Double, _
                ByVal MillByProduct As Integer, _
                ByVal MillAppRate As Double)

            'Base N
            If AverageBlockYield <> 0 Then
                'New Average Yield definition to Populate Base N Rates
                CalculateNewBaseN(AverageBlockYield, OC)
            Else
                ' Without a block yield, the district's baseline rate and yield potential are used
                ' instead. If the district has no row, all base rates stay 0.
                CalculateBaseN(District, OC)
            End If


            'Credit N
            Select Case CropClass
                ' Empty case on purpose, so replant and ratoon blocks get no crop credit.
                Case CROP_CLASS.CROP_REPLANT, CROP_CLASS.CROP_RATOON
                Case CROP_CLASS.CROP_PLANT
                    Select Case CropType
                        Case CROP_TYPE.Grass, CROP_TYPE.Horticulture
                            ' A Grass type reads the district's grass credit. A Horticulture type
                            ' derives its credit from soil nitrate, ammonium and organic carbon.
                            m_Credit_Crop_Plant = getOtherCropCredit(CropType, District, NO3, NH4, OC)
                        Case CROP_TYPE.Legume
                            ' DryMassRating is used as the key of the dry mass rate table, not as
                            ' the rate itself.
                            m_Credit_Crop_Plant = getLegumeCropCredit(LegumeCrop, _
                                                                      DryMassRating, _
                                                                      Harvested)
                    End Select
            End Select

            ' The water credit does not depend on crop class or cycle, so one value goes into all
            ' five cycles.
            CalculateWaterCredit(N_Estimated, _
                                 N_Concentration, _
                                 Water_Volume)

            ' Each cycle is looked up separately because credit rows are keyed by crop cycle. A
            ' cycle with no matching row gets 0.
            m_Credit_MillByProduct_Plant = getMillCreditByCropCycle(MillAppRate, MillByProduct, CROP_CYCLE.PLANT)
            m_Credit_MillByProduct_Ratoon1 = getMillCreditByCropCycle(MillAppRate, MillByProduct, CROP_CYCLE.RATOON1)
            m_Credit_MillByProduct_Ratoon2 = getMillCreditByCropCycle(MillAppRate, MillByProduct, CROP_CYCLE.RATOON2)
            m_Credit_MillByProduct_Ratoon3 = getMillCreditByCropCycle(MillAppRate, MillByProduct, CROP_CYCLE.RATOON3)
            m_Credit_MillByProduct_Ratoon4 = getMillCreditByCropCycle(MillAppRate, MillByProduct, CROP_CYCLE.RATOON4)

            ' Must be last, since it combines every field set above.
            recalcOptimisedN()

        End Sub

#Region "Properties"

        ''' <summary>
        ''' Unadjusted base rate, before the organic carbon bands are applied.
        ''' </summary>
        Public ReadOnly Property BaseN_Plant() As Double
            Get
                Return m_BaseN_Plant
            End Get
        End Property

        Public ReadOnly Property BaseN_Ratoon1() As Double
            Get
                Return m_BaseN_Ratoon1
            End Get
        End Property

        Public ReadOnly Property BaseN_Ratoon2() As Double
            Get
                Return m_BaseN_Ratoon2
            End Get
        End Property

        Public ReadOnly Property BaseN_Ratoon3() As Double
            Get
                Return m_BaseN_Ratoon3
            End Get
        End Property

        Public ReadOnly Property BaseN_Ratoon4() As Double
            Get
                Return m_BaseN_Ratoon4
            End Get
        End Property

        ''' <summary>
        ''' Base rate after the organic carbon and yield adjustment of getAdjustedNOC. This is the
        ''' figure credits are taken from.
        ''' </summary>
        Public ReadOnly Property BaseN_Adjusted_Plant() As Double
            Get
                Return m_BaseN_OC_Plant
            End Get
        End Property

        Public ReadOnly Property BaseN_Adjusted_Ratoon1() As Double
            Get
                Return m_BaseN_OC_Ratoon1
            End Get
        End Property

        Public ReadOnly Property BaseN_Adjusted_Ratoon2() As Double
            Get
                Return m_BaseN_OC_Ratoon2
            End Get
        End Property

        Public ReadOnly Property BaseN_Adjusted_Ratoon3() As Double
            Get
                Return m_BaseN_OC_Ratoon3
            End Get
        End Property

        Public ReadOnly Property BaseN_Adjusted_Ratoon4() As Double
            Get
                Return m_BaseN_OC_Ratoon4
            End Get
        End Property

        ''' <summary>
        ''' Non-zero only for plant cycles of CROP_PLANT blocks. The ratoon equivalents are always
        ''' 0.
        ''' </summary>
        Public ReadOnly Property CreditCrop_Plant() As Double
            Get
                Return m_Credit_Crop_Plant
            End Get
        End Property

        Public ReadOnly Property CreditCrop_Ratoon1() As Double
            Get
                Return m_Credit_Crop_Ratoon1
            End Get
        End Property

        Public ReadOnly Property CreditCrop_Ratoon2() As Double
            Get
                Return m_Credit_Crop_Ratoon2
            End Get
        End Property

        Public ReadOnly Property CreditCrop_Ratoon3() As Double
            Get
                Return m_Credit_Crop_Ratoon3
            End Get
        End Property

        Public ReadOnly Property CreditCrop_Ratoon4() As Double
            Get
                Return m_Credit_Crop_Ratoon4
            End Get
        End Property

        Public ReadOnly Property CreditWater_Plant() As Double
            Get
                Return m_Credit_Water_Plant
            End Get
        End Property

        Public ReadOnly Property CreditWater_Ratoon1() As Double
            Get
                Return m_Credit_Water_Ratoon1
            End Get
        End Property

        Public ReadOnly Property CreditWater_Ratoon2() As Double
            Get
                Return m_Credit_Water_Ratoon2
            End Get
        End Property

        Public ReadOnly Property CreditWater_Ratoon3() As Double
            Get
                Return m_Credit_Water_Ratoon3
            End Get
        End Property

        Public ReadOnly Property CreditWater_Ratoon4() As Double
            Get
                Return m_Credit_Water_Ratoon4
            End Get
        End Property

        Public ReadOnly Property CreditMillByProduct_Plant() As Double
            Get
                Return m_Credit_MillByProduct_Plant
            End Get
        End Property

        Public ReadOnly Property CreditMillByProduct_Ratoon1() As Double
            Get
                Return m_Credit_MillByProduct_Ratoon1
            End Get
        End Property

        Public ReadOnly Property CreditMillByProduct_Ratoon2() As Double
            Get
                Return m_Credit_MillByProduct_Ratoon2
            End Get
        End Property

        Public ReadOnly Property CreditMillByProduct_Ratoon3() As Double
            Get
                Return m_Credit_MillByProduct_Ratoon3
            End Get
        End Property

        Public ReadOnly Property CreditMillByProduct_Ratoon4() As Double
            Get
                Return m_Credit_MillByProduct_Ratoon4
            End Get
        End Property


        ''' <summary>
        ''' Adjusted base minus all credits for the cycle, floored at 0.
        ''' </summary>
        Public ReadOnly Property OptimisedN_Plant() As Double
            Get
                Return m_OptimisedN_Plant
            End Get
        End Property

        Public ReadOnly Property OptimisedN_Ratoon1() As Double
            Get
                Return m_OptimisedN_Ratoon1
            End Get
        End Property

        Public ReadOnly Property OptimisedN_Ratoon2() As Double
            Get
                Return m_OptimisedN_Ratoon2
            End Get
        End Property

        Public ReadOnly Property OptimisedN_Ratoon3() As Double
            Get
                Return m_OptimisedN_Ratoon3
            End Get
        End Property

        Public ReadOnly Property OptimisedN_Ratoon4() As Double
            Get
                Return m_OptimisedN_Ratoon4
            End Get
        End Property

#End Region

        ''' <summary>
        ''' For each cycle, the result is the adjusted base minus the sum of the crop, water and
        ''' mill credits, and any negative result is clamped to 0. For example, a base of 140 with
        ''' credits of 30, 20 and 10 gives 80, while credits totalling 150 give 0. A negative crop
        ''' credit raises the result, because it is subtracted.
        ''' </summary>
        Private Sub recalcOptimisedN()

            m_OptimisedN_Plant = m_BaseN_OC_Plant - _
                                (m_Credit_Crop_Plant + _
                                 m_Credit_Water_Plant + _
                                 m_Credit_MillByProduct_Plant)

            If m_OptimisedN_Plant < 0 Then
                m_OptimisedN_Plant = 0
            End If
            m_OptimisedN_Ratoon1 = m_BaseN_OC_Ratoon1 - _
                                    (m_Credit_Crop_Ratoon1 + _
                                     m_Credit_Water_Ratoon1 + _
                                     m_Credit_MillByProduct_Ratoon1)
            If m_OptimisedN_Ratoon1 < 0 Then
                m_OptimisedN_Ratoon1 = 0
            End If
            m_OptimisedN_Ratoon2 = m_BaseN_OC_Ratoon2 - _
                                    (m_Credit_Crop_Ratoon2 + _
                                     m_Credit_Water_Ratoon2 + _
                                     m_Credit_MillByProduct_Ratoon2)
            If m_OptimisedN_Ratoon2 < 0 Then
                m_OptimisedN_Ratoon2 = 0
            End If

            m_OptimisedN_Ratoon3 = m_BaseN_OC_Ratoon3 - _
                                    (m_Credit_Crop_Ratoon3 + _
                                     m_Credit_Water_Ratoon3 + _
                                     m_Credit_MillByProduct_Ratoon3)
            If m_OptimisedN_Ratoon3 < 0 Then
                m_OptimisedN_Ratoon3 = 0
            End If

            m_OptimisedN_Ratoon4 = m_BaseN_OC_Ratoon4 - _
                                    (m_Credit_Crop_Ratoon4 + _
                                     m_Credit_Water_Ratoon4 + _
                                     m_Credit_MillByProduct_Ratoon4)
            If m_OptimisedN_Ratoon4 < 0 Then
                m_OptimisedN_Ratoon4 = 0
            End If
        End Sub

        ''' <summary>
        ''' Two-step lookup. First the dry mass rate whose ID equals DryMass is found. Then that
        ''' rate is matched, together with the legume, the harvested flag and nitrogen, in the
        ''' legume credit table.
        ''' </summary>
        Private Function getLegumeCropCredit(ByVal LegumeID As Integer, _
                                            ByVal DryMass As Double, _
                                            ByVal harvested As Boolean) As Double

            Dim m_dblCrop_Credit As Double = 0
            Dim m_DMRB_Target = (From x In m_smDB.Ref_Sugar_DryMass_Rates Where x.Sugar_DryMass_RateID = DryMass Select x.DryMassRate).FirstOrDefault

            Dim credit = (From x In m_smDB.Ref_Sugar_LegumeCrop_Credits Where x.Sugar_LegumeCropID = LegumeID And x.DryMassRate = m_DMRB_Target And x.Harvested = harvested And x.NutrientID = NITROGEN Select x).FirstOrDefault

            ' When no credit row matches, the credit is 0 rather than an error.
            If Not credit Is Nothing Then
                m_dblCrop_Credit = Convert.ToDouble(credit.Credit_Rate)
            End If

            Return m_dblCrop_Credit

        End Function


        ''' <summary>
        ''' An explicit N_Estimated figure takes priority. Only when it is exactly 0 is the credit
        ''' computed as concentration times volume. For example, an estimate of 0 with a
        ''' concentration of 2 and a volume of 10 gives 20.
        ''' </summary>
        Private Sub CalculateWaterCredit(ByVal N_Estimated As Double, _
                                           ByVal N_Concentration As Double, _
                                           ByVal N_Volume As Double)
            Dim dText As Double = 0

            If N_Estimated <> 0 Then
                dText = N_Estimated
            Else
                dText = (N_Concentration * N_Volume)
            End If

            m_Credit_Water_Plant = dText
            m_Credit_Water_Ratoon1 = dText
            m_Credit_Water_Ratoon2 = dText

            m_Credit_Water_Ratoon3 = dText
            m_Credit_Water_Ratoon4 = dText

        End Sub

        ''' <summary>
        ''' Finds the credit row for this nutrient, cycle and by-product whose application-rate band
        ''' contains AppRate. Both band ends are inclusive, so if bands share an edge value, the
        ''' first row returned wins.
        ''' </summary>
        Private Function getMillCreditByCropCycle(ByVal AppRate As Double, _
                                                    ByVal MillProductType As Integer, _
                                                    ByVal CropCycle As Integer) As Double

            Dim mill_credit As Double = 0

            Dim credit = (From x In m_smDB.Ref_Sugar_MillByProduct_Credits _
                                    Where x.NutrientID = NITROGEN _
                                    And x.Sugar_CropCycleID = CropCycle _
                                    And x.Sugar_MillByProductID = MillProductType _
                                    And AppRate >= x.AppRate_From _
                                    And AppRate <= x.AppRate_To _
                                    Select x).FirstOrDefault

            ' A missing row or a null Credit_Rate both give a credit of 0.
            If Not credit Is Nothing Then

                If credit.Credit_Rate.HasValue Then
                    mill_credit = Convert.ToDouble(credit.Credit_Rate.Value)
                End If

            End If

            Return mill_credit

        End Function

        ''' <summary>
        ''' Takes its inputs from the m_LegumeCrop, m_DryMass and m_harvested fields rather than
        ''' from parameters, and writes the plant crop credit directly.
        ''' </summary>
        Private Sub CalculateLegumeCropCredit()

            m_Credit_Crop_Plant = getLegumeCropCredit(m_LegumeCrop, m_DryMass, m_harvested)

        End Sub

        ''' <summary>
        ''' Crop types other than Grass and Horticulture fall through the Select and return the
        ''' current m_Credit_OtherPlant value unchanged.
        ''' </summary>
        Private Function getOtherCropCredit(ByVal CropType As Integer, ByVal District As Integer, ByVal NO3 As Nullable(Of Double), ByVal NH4 As Nullable(Of Double), ByVal OC As Double) As Double


            Select Case CropType

                Case CROP_TYPE.Grass

                    Dim sd = (From x In m_smDB.Ref_SugarDistricts Where x.SugarDistrictID = District Select x).FirstOrDefault

                    ' If the district has no row, the result is the previous value of
                    ' m_Credit_OtherPlant.
                    If Not (sd Is Nothing) Then
                        m_Credit_OtherPlant = Convert.ToDouble(sd.GrassCropCredit)
                    End If

                Case CROP_TYPE.Horticulture

                    'Need Nitrogen Nitrate and Ammonia results for this calc
                    Dim NT As Double = 0              'Nitrogen concentration
                    Dim NM As Double = 0 'N Mineraised by soil (based on soil OC and climate region
                    Dim m_nd As Double = 0            'Net N Released

                    ' Total mineral nitrogen is nitrate plus ammonium, with 0 given as the
                    ' fallback for each nullable reading.
                    NT = DataUtil.getNullableDouble(NO3, 0) + DataUtil.getNullableDouble(NH4, 0)

                    'Grab the ref
                    Dim mi = (From x In m_smDB.Ref_Sugar_NMineralisationIndexes _
                                Where OC >= x.OC_From And OC <= x.OC_To _
                                Select x).FirstOrDefault

                    ' The mineralisation row is the one whose organic carbon band contains OC. If
                    ' no band matches, NM stays 0 and the whole soil reading counts as credit.
                    If Not (mi Is Nothing) Then
                        NM = Convert.ToDouble(mi.NormalMineralN)
                    End If

                    m_nd = NT - NM

                    ' Net release is doubled. For example, NO3 30 and NH4 10 with NM 20 gives 2 ×
                    ' 20 = 40, while NO3 10 and NH4 5 gives 2 × (15 − 20) = −10.
                    m_Credit_OtherPlant = m_nd * 2

                    ' A negative horticulture credit is replaced by the district grass credit. If
                    ' that district row is missing, the negative value is returned and later
                    ' raises the optimised rate.
                    If m_Credit_OtherPlant < 0 Then
                        Dim sd2 = (From x In m_smDB.Ref_SugarDistricts Where x.SugarDistrictID = District Select x).FirstOrDefault
                        If Not (sd2 Is Nothing) Then
                            m_Credit_OtherPlant = Convert.ToDouble(sd2.GrassCropCredit)
                        End If
                    End If


            End Select

            Return m_Credit_OtherPlant

        End Function

        ''' <summary>
        ''' District path. One baseline rate and one adjusted rate are copied to all five cycles,
        ''' with the district's yield potential used as DYP.
        ''' </summary>
        Private Sub CalculateBaseN(ByVal District As Integer, ByVal OC As Double)

            Dim sd = (From x In m_smDB.Ref_SugarDistricts Where x.SugarDistrictID = District Select x).FirstOrDefault
            If Not (sd Is Nothing) Then
                m_BaseN_Plant = Convert.ToDouble(sd.Baseline_N_AppRate)
                m_BaseN_Ratoon1 = m_BaseN_Plant
                m_BaseN_Ratoon2 = m_BaseN_Plant

                m_BaseN_Ratoon3 = m_BaseN_Plant
                m_BaseN_Ratoon4 = m_BaseN_Plant

                ' The Decimal result of getAdjustedNOC is converted back to Double, since all rate
                ' fields are Double.
                m_BaseN_OC_Plant = Convert.ToDouble(getAdjustedNOC(sd.YieldPotential, OC, sd.Baseline_N_AppRate, 160, 120))
                m_BaseN_OC_Ratoon1 = m_BaseN_OC_Plant
                m_BaseN_OC_Ratoon2 = m_BaseN_OC_Plant

                m_BaseN_OC_Ratoon3 = m_BaseN_OC_Plant
                m_BaseN_OC_Ratoon4 = m_BaseN_OC_Plant

            End If

        End Sub

        ''' <summary>
        ''' Yield path. The block's average yield is scaled by 1.2, and the rate is 1.4 per unit up
        ''' to 100 and then 1 per unit above that. Both formulas give 140 at 100, so the curve has
        ''' no jump.
        ''' </summary>
        Private Sub CalculateNewBaseN(ByVal AvgBlockYield As Double, ByVal OC As Double)
            'New average yield calculations
            Dim m_AvgYield As Double = 0
            Dim N_Rate As Double = 0

            ' For example, an average block yield of 80 gives 96, so N_Rate is 134.4. A yield of
            ' 100 gives 120, so N_Rate is 140 + 20 = 160.
            m_AvgYield = AvgBlockYield * 1.2

            If m_AvgYield <= 100 Then
                N_Rate = (m_AvgYield * 1.4)
            Else
                N_Rate = 140 + (m_AvgYield - 100)
            End If

            m_BaseN_Plant = N_Rate
            m_BaseN_Ratoon1 = N_Rate
            m_BaseN_Ratoon2 = N_Rate

            m_BaseN_Ratoon3 = N_Rate
            m_BaseN_Ratoon4 = N_Rate

            ' The scaled yield, not the raw block yield, is the DYP passed in. For example, 120
            ' with an OC of 1.0 gives 160 − 0 − 20 = 140.
            m_BaseN_OC_Plant = Convert.ToDouble(getAdjustedNOC(m_AvgYield, _
                                                               OC, _
                                                               N_Rate, _
                                                               160, _
                                                               120))
            m_BaseN_OC_Ratoon1 = m_BaseN_OC_Plant
            m_BaseN_OC_Ratoon2 = m_BaseN_OC_Plant

            m_BaseN_OC_Ratoon3 = m_BaseN_OC_Plant
            m_BaseN_OC_Ratoon4 = m_BaseN_OC_Plant
        End Sub

        ''' <summary>
        ''' The starting point is BaseNRef shifted one for one by how far DYP is from BaseDYP. A
        ''' further 10 is then subtracted for each 0.4 band of organic carbon. The result has no
        ''' lower bound, but recalcOptimisedN clamps the final figures.
        ''' </summary>
        Private Function getAdjustedNOC(ByVal DYP As Decimal, _
                                        ByVal OC As Decimal, _
                                        ByVal BaseN As Decimal, _
                                        ByVal BaseNRef As Decimal, _
                                        ByVal BaseDYP As Decimal) As Decimal
            'BaseN limit is 160
            'BaseDYP is 120

            Dim adjustedRate As Decimal = 0
            Dim dif As Decimal = 0
            ' Equivalent to BaseNRef + DYP − BaseDYP. For example, with 160 and 120, a DYP of 96
            ' gives 136 and a DYP of 150 gives 190.
            dif = BaseNRef - (BaseDYP - DYP)

            ' Each band's upper edge is inclusive and Select Case takes the first match, so OC =
            ' 0.4 falls in the −10 band. For example, 0.5 gives −10, 2.0 gives −40 and 2.5 gives
            ' −60.
            Select Case OC
                Case Is < 0.4D
                    adjustedRate = dif
                Case Is <= 0.8D
                    adjustedRate = dif - 10
                Case Is <= 1.2D
                    adjustedRate = dif - 20
                Case Is <= 1.6D
                    adjustedRate = dif - 30
                Case Is <= 2
                    adjustedRate = dif - 40
                Case Is <= 2.4D
                    adjustedRate = dif - 50
                Case Is > 2.4D
                    adjustedRate = dif - 60
                Case Else
                    'unknown OC value
                    adjustedRate = BaseN
            End Select

            ' Rich soil at a high yield potential overrides the bands and gives 0. On the yield
            ' path this means a scaled yield of at least 180, which is a block yield of 150 or
            ' more.
            If DYP >= 180 And OC > 2 Then
                adjustedRate = 0
            End If

            Return adjustedRate
        End Function


    End Class


End Namespace
