' Computes phosphorus, potassium and sulphur fertiliser rates for a broadacre grain crop at low,
' middle and high target yields. For each nutrient it gives both a log-based economic model rate
' and a crop-removal rate. A constructor gathers the inputs: lab analytes through loadResults,
' per-crop coefficients through getRefData into the nested lookup object, and prices, interest and
' yields from either a parameter object or a stored recommendation row. calculateModel reads those
' fields and fills the rate fields. The read-only properties, getProperties and updateAnalyte then
' hand those rates out. Every rate field stays 0 until calculateModel runs, so it must come before
' getProperties or updateAnalyte.
Imports SoilMate.Linq
Imports WABroadacre.linq

Namespace EvaluationModel
    Public Class EvaluationModelWABAcreGrain
        Implements IEvaluationModel

        ''' <summary>
        ''' Scenario-linked objects, set only by the two scenario constructors; loadResults and
        ''' updateAnalyte reach the data through them, so the lab-ID and parameterless constructors
        ''' leave them Nothing and those methods cannot use them.
        ''' </summary>
        Private m_localRecommendationEvaluationScenario As Recommendation.localRecommendationEvaluationScenario
        Private m_localRecommendation As Recommendation.localRecommendation
        Private m_localRecommendationSoilMate As Recommendation.localRecommendationSoilMate
        Private m_localRecommendationEvaluation As Recommendation.localRecommendationEvaluation
        ''' <summary>
        ''' Number of associated SoilMate records read, capped at 10 by loadResults; the S array
        ''' gets one more slot than this for the evaluation's own value.
        ''' </summary>
        Private m_labResultCount As Integer
        Private m_TargetYield As Decimal
        Private m_TargetYieldLow As Decimal
        Private m_TargetYieldHigh As Decimal
        ''' <summary>
        ''' Interest rate is a percentage and the period is in months: the P and K formulas use
        ''' rate/100 × period/12, so 8 over 6 months adds 0.04.
        ''' </summary>
        Private m_InterestRate As Decimal
        Private m_InterestPeriod As Decimal
        ''' <summary>
        ''' Residual values are percentages subtracted from the interest factor in the P and K
        ''' denominators, so a residual of 20 takes 0.2 off that factor.
        ''' </summary>
        Private m_ResidualValueP As Decimal
        Private m_ResidualValueK As Decimal
        ''' <summary>
        ''' Sulphur lab values: slot 0 holds the evaluation's own reading and slots 1 onward the
        ''' associated records in collection order; only slots 0 and 1 feed the weighted mean.
        ''' </summary>
        Private m_AnalyteResultS() As Double
        Private m_AnalyteResultGravelContent As Decimal
        Private m_AnalyteResultPBI As Decimal
        Private m_AnalyteResultPColwell As Decimal
        Private m_AnalyteResultKColwell As Decimal
        Private m_SWeightedMean As Decimal
        ''' <summary>
        ''' Colwell P and K scaled up for gravel by calculateModel; B reads the P value, so it must
        ''' be set before any P rate is computed.
        ''' </summary>
        Private m_PAdjusted As Decimal
        Private m_KAdjusted As Decimal
        ''' <summary>
        ''' Each nutrient has a model rate and a crop-removal rate per yield level; all of them stay
        ''' 0 until calculateModel assigns them.
        ''' </summary>
        Private m_PRate_ModelLow As Double
        Private m_PRate_CropRemovalLow As Double
        Private m_KRate_ModelLow As Double
        Private m_KRate_CropRemovalLow As Double
        Private m_SRate_ModelLow As Double
        Private m_SRate_CropRemovalLow As Double

        Private m_PRate_Model As Double
        Private m_PRate_CropRemoval As Double

        Private m_KRate_Model As Double
        Private m_KRate_CropRemoval As Double

        Private m_SRate_Model As Double
        Private m_SRate_CropRemoval As Double

        Private m_PRate_ModelHigh As Double
        Private m_PRate_CropRemovalHigh As Double
        Private m_KRate_ModelHigh As Double
        Private m_KRate_CropRemovalHigh As Double
        Private m_SRate_ModelHigh As Double
        Private m_SRate_CropRemovalHigh As Double

        ''' <summary>
        ''' Set by calculateModel from PBI and used to divide both Cst_P in B and CFert_P in c; for
        ''' a PBI of zero or above it is 0.7118 or more, so the division never hits zero.
        ''' </summary>
        Private m_PBIFactor As Double


        Private m_a, m_bP, m_cP, m_CstP As Double
        Private m_bK, m_cK, m_CstK As Double
        Private m_SUptFact As Double
        ''' <summary>
        ''' Slope from getRefData, -1 over the crop's critical soil S; the field is not reset, so it
        ''' keeps an earlier crop's value when the new crop's critical S is 0.
        ''' </summary>
        Private m_Linest As Double
        Private m_STFact As Double

        ''' <summary>
        ''' Double copies of the target yields, written by the YMax properties each time those are
        ''' read.
        ''' </summary>
        Private m_YMaxLow As Double
        Private m_YMax As Double
        Private m_YMaxHigh As Double
        ''' <summary>
        ''' Grain price used as Py; getRefData substitutes the reference crop price while this is 0.
        ''' </summary>
        Private m_ExpectedGrainPrice As Double

        Private m_LabTestPreloggedID As Integer
        Private m_ExpectedPPrice As Double
        Private m_ExpectedKPrice As Double
        ''' <summary>
        ''' Reference crop price; getRefData overwrites it whenever the crop has a reference row,
        ''' including after the optional-crop constructor reads a stored price.
        ''' </summary>
        Private m_CropPrice As Double

        ''' <summary>
        ''' Crop coefficients; getRefData replaces the whole object, so a crop with no reference row
        ''' leaves every coefficient at 0.
        ''' </summary>
        Private m_BAcreLookup As New BAcreLookUp
        Private m_CropType As Integer


        Public Property TargetYield() As Decimal
            Get
                Return m_TargetYield
            End Get

            Set(ByVal value As Decimal)
                m_TargetYield = value
            End Set
        End Property

        Public Property TargetYieldLow() As Decimal
            Get
                Return m_TargetYieldLow
            End Get

            Set(ByVal value As Decimal)
                m_TargetYieldLow = value
            End Set
        End Property

        Public Property TargetYieldHigh() As Decimal
            Get
                Return m_TargetYieldHigh
            End Get

            Set(ByVal value As Decimal)
                m_TargetYieldHigh = value
            End Set
        End Property

        Public Property InterestRate() As Decimal
            Get
                Return m_InterestRate
            End Get

            Set(ByVal value As Decimal)
                m_InterestRate = value
            End Set
        End Property

        Public Property InterestPeriod() As Decimal
            Get
                Return m_InterestPeriod
            End Get

            Set(ByVal value As Decimal)
                m_InterestPeriod = value
            End Set
        End Property

        Public Property ResidualValueP() As Decimal
            Get
                Return m_ResidualValueP
            End Get

            Set(ByVal value As Decimal)
                m_ResidualValueP = value
            End Set
        End Property

        Public Property ResidualValueK() As Decimal
            Get
                Return m_ResidualValueK
            End Get

            Set(ByVal value As Decimal)
                m_ResidualValueK = value
            End Set
        End Property


        Public ReadOnly Property PAdjusted() As Decimal
            Get
                Return m_PAdjusted
            End Get
        End Property

        Public ReadOnly Property KAdjusted() As Decimal
            Get
                Return m_KAdjusted
            End Get
        End Property


        Public ReadOnly Property SWeightedMean() As Decimal
            Get
                Return m_SWeightedMean
            End Get
        End Property


        Public Property LabTestPreloggedID() As Integer
            Get
                Return m_LabTestPreloggedID
            End Get

            Set(ByVal value As Integer)
                m_LabTestPreloggedID = value
            End Set
        End Property

        Public Property ExpectedGrainPrice() As Double
            Get
                Return m_ExpectedGrainPrice
            End Get

            Set(ByVal value As Double)
                m_ExpectedGrainPrice = value
            End Set
        End Property


        Public Property ExpectedPPrice() As Double
            Get
                Return m_ExpectedPPrice
            End Get

            Set(ByVal value As Double)
                m_ExpectedPPrice = value
            End Set
        End Property

        Public Property ExpectedKPrice() As Double
            Get
                Return m_ExpectedKPrice
            End Get

            Set(ByVal value As Double)
                m_ExpectedKPrice = value
            End Set
        End Property

        Public ReadOnly Property CropPrice() As Double
            Get
                Return m_CropPrice
            End Get
        End Property

        Public Property CropType() As Integer
            Get
                Return m_CropType
            End Get

            Set(ByVal value As Integer)
                m_CropType = value
            End Set
        End Property


        Public ReadOnly Property Linest() As Double
            Get
                Return m_Linest
            End Get
        End Property


        Public ReadOnly Property PRateLow() As Double
            Get
                Return (m_PRate_ModelLow)
            End Get
        End Property

        Public ReadOnly Property [PRate]() As Double
            Get
                Return (m_PRate_Model)
            End Get
        End Property

        Public ReadOnly Property PRateHigh() As Double
            Get
                Return (m_PRate_ModelHigh)
            End Get
        End Property

        Public ReadOnly Property PRate_CropRemovalLow() As Double
            Get
                Return m_PRate_CropRemovalLow
            End Get
        End Property


        Public ReadOnly Property PRate_CropRemoval() As Double
            Get
                Return m_PRate_CropRemoval
            End Get
        End Property

        Public ReadOnly Property PRate_CropRemovalHigh() As Double
            Get
                Return m_PRate_CropRemovalHigh
            End Get
        End Property


        Public ReadOnly Property KRateLow() As Double
            Get
                Return (m_KRate_ModelLow)
            End Get
        End Property


        Public ReadOnly Property [KRate]() As Double
            Get
                Return (m_KRate_Model)
            End Get
        End Property


        Public ReadOnly Property KRateHigh() As Double
            Get
                Return (m_KRate_ModelHigh)
            End Get
        End Property

        Public ReadOnly Property KRate_CropRemovalLow() As Double
            Get
                Return (m_KRate_CropRemovalLow)
            End Get
        End Property


        Public ReadOnly Property [KRate_CropRemoval]() As Double
            Get
                Return (m_KRate_CropRemoval)
            End Get
        End Property

        Public ReadOnly Property KRate_CropRemovalHigh() As Double
            Get
                Return (m_KRate_CropRemovalHigh)
            End Get
        End Property


        Public ReadOnly Property SRateLow() As Double
            Get
                Return (m_SRate_ModelLow)
            End Get
        End Property

        Public ReadOnly Property [SRate]() As Double
            Get
                Return (m_SRate_Model)
            End Get
        End Property

        Public ReadOnly Property SRateHigh() As Double
            Get
                Return (m_SRate_ModelHigh)
            End Get
        End Property

        Public ReadOnly Property [SRate_CropRemovalLow]() As Double
            Get
                Return m_SRate_CropRemovalLow
            End Get
        End Property


        Public ReadOnly Property [SRate_CropRemoval]() As Double
            Get
                Return m_SRate_CropRemoval
            End Get
        End Property


        Public ReadOnly Property [SRate_CropRemovalHigh]() As Double
            Get
                Return m_SRate_CropRemovalHigh
            End Get
        End Property

        ''' <summary>
        ''' Plain input bundle for the parameter constructor, copied field by field into the model;
        ''' FutureValueP and FutureValueK become the residual percentages.
        ''' </summary>
        Class WABAcreGrainParams
            Public CropTypeID As Integer
            Public InterestRate As Double
            Public InterestPeriod As Double

            Public ExpectedPPrice As Double
            Public ExpectedKPrice As Double
            Public FutureValueP As Double
            Public FutureValueK As Double

            Public TargetYieldLow As Double
            Public TargetYield As Double
            Public TargetYieldHigh As Double

            Public ExpectedGrainPrice As Double

        End Class

        ''' <summary>
        ''' Returns the live lookup object, not a copy, so a caller that changes its fields changes
        ''' the next calculateModel result.
        ''' </summary>
        ReadOnly Property ModelParameter As BAcreLookUp
            Get
                Return m_BAcreLookup
            End Get
        End Property

        ''' <summary>
        ''' Per-crop coefficients copied from the reference table by getRefData. calculateModel
        ''' reads CFert_P, Cst_P, P_Maint, Cfert_K, Cst_K, K_Maint, Spec_SUpt, STFact and S_Maint;
        ''' the other fields are only filled for callers reading through ModelParameter.
        ''' </summary>
        Class BAcreLookUp
            Public CFert_P As Double
            Public Cst_P As Double
            Public P_Maint As Double
            Public Cfert_K As Double
            Public Cst_K As Double
            Public K_Maint As Double
            Public SoilCritS As Double
            Public Spec_SUpt As Double
            Public S_Upt_Fact As Double
            Public S_Upt_FactLow As Double
            Public S_Upt_FactHigh As Double
            Public BAcreInt As Double
            Public Linest As Double
            ''' <summary>
            ''' Int plus the weighted S mean times Linest; left at 0 when the crop's critical S is
            ''' 0, which makes every S model rate 0.
            ''' </summary>
            Public STFact As Double
            Public S_Maint As Double
            Public CropPrice As Double
        End Class

        ''' <summary>
        ''' Each YMax getter copies its target yield into the matching field before returning it, so
        ''' that field shows the last yield used.
        ''' </summary>
        Private ReadOnly Property YMaxLow() As Double
            Get
                m_YMaxLow = CDbl(m_TargetYieldLow)
                Return m_YMaxLow
            End Get
        End Property

        Private ReadOnly Property [YMax]() As Double
            Get
                m_YMax = CDbl(m_TargetYield)
                Return m_YMax
            End Get
        End Property

        Private ReadOnly Property YMaxHigh() As Double
            Get
                m_YMaxHigh = CDbl(m_TargetYieldHigh)
                Return m_YMaxHigh
            End Get
        End Property

        ''' <summary>
        ''' Grain price, P price and P residual value under the short names the P rate formula uses.
        ''' </summary>
        Private ReadOnly Property Py() As Double
            Get
                Return (Me.m_ExpectedGrainPrice)
            End Get
        End Property

        Private ReadOnly Property Px() As Double
            Get
                Return (Me.m_ExpectedPPrice)
            End Get
        End Property

        Private ReadOnly Property V() As Double
            Get
                Return (CDbl(Me.m_ResidualValueP))
            End Get
        End Property

        ''' <summary>
        ''' Recomputed on every read from Cst_P, the PBI factor and the gravel-adjusted P, so it is
        ''' only meaningful after calculateModel has set both. With Cst_P 0.05, factor 1 and
        ''' adjusted P 20, b is 1 − e^−1 ≈ 0.632.
        ''' </summary>
        Private ReadOnly Property B() As Double
            Get
                m_bP = 1 - Math.Exp(-(m_BAcreLookup.Cst_P / m_PBIFactor) * CDbl(m_PAdjusted)) 'PBI is from lab in analytes
                Return (m_bP)
            End Get
        End Property

        Public ReadOnly Property PBIFactor() As Double
            Get
                Return m_PBIFactor
            End Get
        End Property

        ''' <summary>
        ''' Needs m_AnalyteResultS filled by loadResults and the lookup filled by getRefData; with
        ''' the array still Nothing, the first Length check throws. Steps run in a fixed order:
        ''' analyte adjustments, PBI factor, b values, then the P, K and S rates for each yield
        ''' level.
        ''' </summary>
        Public Sub calculateModel() Implements IEvaluationModel.calculateModel

            ' Slot 1 exists only when at least one associated record was loaded; the mean then
            ' weights it twice against the evaluation's own value, so S values 6 and 9 give (6 +
            ' 18) / 3 = 8.
            If m_AnalyteResultS.Length > 1 Then
                m_SWeightedMean = CDec((m_AnalyteResultS(0) + m_AnalyteResultS(1) * 2) / 3)
            Else
                m_SWeightedMean = CDec(m_AnalyteResultS(0))
            End If

            ' Dividing by 1/(1 + g/100) multiplies by 1 + g/100, so Colwell P 20 with 25% gravel
            ' becomes 25; zero gravel leaves the value unchanged.
            m_PAdjusted = CDec(m_AnalyteResultPColwell / (1 / (1 + m_AnalyteResultGravelContent / 100)))
            m_KAdjusted = CDec(m_AnalyteResultKColwell / (1 / (1 + m_AnalyteResultGravelContent / 100)))



            ' Quadratic in PBI: PBI 100 gives 0.7118 + 0.71 + 0.3 = 1.7218, which shrinks both the
            ' P exponent in B and the P coefficient c.
            m_PBIFactor = 0.7118 + 0.0071 * CDbl(m_AnalyteResultPBI) + 0.00003 * CDbl(m_AnalyteResultPBI) * CDbl(m_AnalyteResultPBI)

            ' K has no PBI scaling; b for K is rounded to five places here and rounded again where
            ' the K rates use it.
            m_bK = Math.Round(1 - Math.Exp(-m_BAcreLookup.Cst_K * CDbl(m_KAdjusted)), 5)

            Dim a, c As Double
            a = 0
            c = 0
            ' Shared by all three P rates; because it is rounded to five places before use,
            ' coefficient changes below that precision have no effect.
            c = Math.Round(m_BAcreLookup.CFert_P / m_PBIFactor, 5)

            Try

                ' Optimum rate = ln(Y × Py × (1 − b) × c / (Px × (1 + r/100 × period/12 − V/100)))
                ' / c. The ×1000 on yield and the /1000 on Py cancel. The rate is positive only
                ' when the log argument exceeds 1. An argument of 2 with c 0.029 gives 0.693 /
                ' 0.029 ≈ 23.9.
                a = Math.Log((YMaxLow() * 1000 * (1 - Me.B) * (Py() / 1000) * c / (CDbl(Me.Px()) * (CDbl(1 + Me.m_InterestRate / 100 * (m_InterestPeriod / 12)) - (V() / 100))))) / (c)

            Catch ex As Exception

            End Try

            ' IIf evaluates both branches and converts the boxed result back to Double; a rate at
            ' or below zero is stored as 0, so the low rate can be 0 while the middle rate is
            ' positive.
            m_PRate_ModelLow = IIf(a <= 0, 0, a)

            ' Crop-removal rate is yield times P_Maint, rounded to a whole number with
            ' Math.Round's default half-to-even rule: 2.5 × 3 = 7.5 gives 8, but 2.5 × 5 = 12.5
            ' gives 12.
            m_PRate_CropRemovalLow = Math.Round(CDbl(m_TargetYieldLow) * m_BAcreLookup.P_Maint)


            ' Same formula at the middle yield; only the yield term differs, so moving between
            ' yields changes the rate by ln(ratio)/c, and doubling the yield adds 0.693/c.
            a = Math.Log((YMax() * 1000 * (1 - Me.B) * (Py() / 1000) * c / (CDbl(Me.Px()) * (CDbl(1 + Me.m_InterestRate / 100 * (m_InterestPeriod / 12)) - (V() / 100))))) / (c)

            m_PRate_Model = IIf(a <= 0, 0, a)

            m_PRate_CropRemoval = Math.Round(CDbl(m_TargetYield) * m_BAcreLookup.P_Maint)

            a = Math.Log((YMaxHigh() * 1000 * (1 - Me.B) * (Py() / 1000) * c / (CDbl(Me.Px()) * (CDbl(1 + Me.m_InterestRate / 100 * (m_InterestPeriod / 12)) - (V() / 100))))) / (c)

            m_PRate_ModelHigh = IIf(a <= 0, 0, a)

            m_PRate_CropRemovalHigh = Math.Round(CDbl(m_TargetYieldHigh) * m_BAcreLookup.P_Maint)


            ' K uses the same log form, with Cfert_K in place of c and the K price and K residual
            ' in the denominator; interest 8 over 6 months with residual 20 gives a factor of 1 +
            ' 0.04 − 0.2 = 0.84.
            m_KRate_ModelLow = (Math.Log((YMaxLow() * 1000 * (1 - Math.Round(m_bK, 5)) * (Py() / 1000) * m_BAcreLookup.Cfert_K / (m_ExpectedKPrice * CDbl(1 + Me.m_InterestRate / 100 * (m_InterestPeriod / 12) - m_ResidualValueK / 100)))) / (m_BAcreLookup.Cfert_K))

            m_KRate_ModelLow = IIf(m_KRate_ModelLow <= 0, 0, m_KRate_ModelLow)

            m_KRate_CropRemovalLow = Math.Round(CDbl(m_TargetYieldLow) * m_BAcreLookup.K_Maint)

            m_KRate_Model = (Math.Log((YMax() * 1000 * (1 - Math.Round(m_bK, 5)) * (Py() / 1000) * m_BAcreLookup.Cfert_K / (m_ExpectedKPrice * CDbl(1 + Me.m_InterestRate / 100 * (m_InterestPeriod / 12) - m_ResidualValueK / 100)))) / (m_BAcreLookup.Cfert_K))

            m_KRate_Model = IIf(m_KRate_Model <= 0, 0, m_KRate_Model)

            m_KRate_CropRemoval = Math.Round(CDbl(m_TargetYield) * m_BAcreLookup.K_Maint)


            m_KRate_ModelHigh = (Math.Log((YMaxHigh() * 1000 * (1 - Math.Round(m_bK, 5)) * (Py() / 1000) * m_BAcreLookup.Cfert_K / (m_ExpectedKPrice * CDbl(1 + Me.m_InterestRate / 100 * (m_InterestPeriod / 12) - m_ResidualValueK / 100)))) / (m_BAcreLookup.Cfert_K))

            m_KRate_ModelHigh = IIf(m_KRate_ModelHigh <= 0, 0, m_KRate_ModelHigh)

            m_KRate_CropRemovalHigh = Math.Round(CDbl(m_TargetYieldHigh) * m_BAcreLookup.K_Maint)



            ' S model rate is specific uptake times STFact times yield, clamped to 0 through 30:
            ' uptake 4, STFact 0.5 and yield 3 give 6, while yield 20 would give 40 and is cut to
            ' 30.
            If (Me.m_BAcreLookup.Spec_SUpt * m_BAcreLookup.STFact * CDbl(Me.m_TargetYieldLow)) > 30 Then
                m_SRate_ModelLow = 30
            ElseIf (Me.m_BAcreLookup.Spec_SUpt * m_BAcreLookup.STFact * CDbl(Me.m_TargetYieldLow)) <= 0 Then
                m_SRate_ModelLow = 0
            Else
                m_SRate_ModelLow = Me.m_BAcreLookup.Spec_SUpt * m_BAcreLookup.STFact * CDbl(Me.m_TargetYieldLow)
            End If

            If (Me.m_BAcreLookup.Spec_SUpt * m_BAcreLookup.STFact * CDbl(Me.m_TargetYield)) > 30 Then
                m_SRate_Model = 30
            ElseIf (Me.m_BAcreLookup.Spec_SUpt * m_BAcreLookup.STFact * CDbl(Me.m_TargetYield)) <= 0 Then
                m_SRate_Model = 0
            Else
                m_SRate_Model = Me.m_BAcreLookup.Spec_SUpt * m_BAcreLookup.STFact * CDbl(Me.m_TargetYield)
            End If

            If (Me.m_BAcreLookup.Spec_SUpt * m_BAcreLookup.STFact * CDbl(Me.m_TargetYieldHigh)) > 30 Then
                m_SRate_ModelHigh = 30
            ElseIf (Me.m_BAcreLookup.Spec_SUpt * m_BAcreLookup.STFact * CDbl(Me.m_TargetYieldHigh)) <= 0 Then
                m_SRate_ModelHigh = 0
            Else
                m_SRate_ModelHigh = Me.m_BAcreLookup.Spec_SUpt * m_BAcreLookup.STFact * CDbl(Me.m_TargetYieldHigh)
            End If

            ' S crop removal rounds the same half-to-even way as P and K and does not depend on
            ' STFact.
            m_SRate_CropRemovalLow = Math.Round(CDbl(m_TargetYieldLow) * m_BAcreLookup.S_Maint)

            m_SRate_CropRemoval = Math.Round(CDbl(m_TargetYield) * m_BAcreLookup.S_Maint)

            m_SRate_CropRemovalHigh = Math.Round(CDbl(m_TargetYieldHigh) * m_BAcreLookup.S_Maint)


        End Sub

        ''' <summary>
        ''' Reads gravel, PBI, Colwell P, Colwell K and the evaluation's own S, then S from up to 10
        ''' associated records; a null analyte becomes 0. Any exception, including a Nothing
        ''' SoilMate object, is caught and returned as False, and fields already read keep their
        ''' values.
        ''' </summary>
        Public Function loadResults() As Boolean Implements IEvaluationModel.loadResults
            Try
                m_labResultCount = Math.Min(m_localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection.Count, 10)
                ' ReDim takes the upper bound, so the array has count + 1 slots: three records
                ' give slots 0 to 3.
                ReDim m_AnalyteResultS(m_labResultCount)

                m_AnalyteResultGravelContent = CDec(Data.DataUtil.getNullableDouble(m_localRecommendationEvaluation.getAnalyteValue(Recommendation.EvalModels.SoilMate_WABAcreGrain, Recommendation.EvalModelParameters.GravelContent, Nothing), 0))

                m_AnalyteResultPBI = CDec(Data.DataUtil.getNullableDouble(m_localRecommendationEvaluation.getAnalyteValue(Recommendation.EvalModels.SoilMate_WABAcreGrain, Recommendation.EvalModelParameters.PBI_LAB, Nothing), 0))

                m_AnalyteResultPColwell = CDec(Data.DataUtil.getNullableDouble(m_localRecommendationEvaluation.getAnalyteValue(Recommendation.EvalModels.SoilMate_WABAcreGrain, Recommendation.EvalModelParameters.P_LAB, Nothing), 0))

                m_AnalyteResultKColwell = CDec(Data.DataUtil.getNullableDouble(m_localRecommendationEvaluation.getAnalyteValue(Recommendation.EvalModels.SoilMate_WABAcreGrain, Recommendation.EvalModelParameters.K_LAB, Nothing), 0))

                m_AnalyteResultS(0) = Data.DataUtil.getNullableDouble(m_localRecommendationEvaluation.getAnalyteValue(Recommendation.EvalModels.SoilMate_WABAcreGrain, Recommendation.EvalModelParameters.S_LAB, Nothing), 0)
                Dim s As Integer = 1
                ' The index check stops the loop once the capped count is reached, so records
                ' after the tenth are skipped.
                For Each rsma As Recommendation.localRecommendationSoilMateAssociated In m_localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection
                    If s > m_labResultCount Then Exit For
                    m_AnalyteResultS(s) = Data.DataUtil.getNullableDouble(rsma.getAnalyteValue(Recommendation.EvalModels.SoilMate_WABAcreGrain, Recommendation.EvalModelParameters.S_LAB), 0)
                    s += 1
                Next

                loadResults = True
            Catch ex As Exception
                loadResults = False
            End Try
        End Function

        Public Function objectEvalModel() As Object Implements IEvaluationModel.objectEvalModel
            objectEvalModel = Nothing
        End Function

        ''' <summary>
        ''' Stores only the middle-yield P, K and S model rates against the scenario; the low, high
        ''' and crop-removal values are not written. Call it after calculateModel, or it stores
        ''' zeros.
        ''' </summary>
        Public Sub updateAnalyte(ByVal analyteUpdateMode As Recommendation.AnalyteUpdateModes) Implements IEvaluationModel.updateAnalyte

            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.SoilMate_WABAcreGrain, Recommendation.EvalModelParameters.P_RESULT, Nothing, m_PRate_Model)
            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.SoilMate_WABAcreGrain, Recommendation.EvalModelParameters.K_RESULT, Nothing, m_KRate_Model)
            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.SoilMate_WABAcreGrain, Recommendation.EvalModelParameters.S_RESULT, Nothing, m_SRate_Model)

        End Sub

        ''' <summary>
        ''' Maps the evaluation's crop ID to this model's crop type code, choosing among pulses by
        ''' the evaluation name; an unlisted ID or an unmatched pulse name returns Nothing. The
        ''' local variable shadows the m_CropType field, so this function leaves the field
        ''' unchanged.
        ''' </summary>
        Public Function getCropTypeFromET(pEvalID As Integer) As Integer?
            Dim m_CropType As Integer?
            m_CropType = Nothing
            Dim wabdc As New SoilMate_LinqDataContext(g_connectionString)
            ' A missing evaluation leaves evaluation as Nothing, and the next line throws.
            Dim evaluation = wabdc.Evaluations.Where(Function(x) x.EvaluationID = pEvalID).FirstOrDefault
            Select Case evaluation.CropID
                Case 248, 249, 250 'Barley
                    m_CropType = 1
                Case 251 ' Canola
                    m_CropType = 2
                Case 194 ' pulse
                    'need to get from Evaltype
                    If evaluation.EvaluationName.ToLower.Contains("chickpea") Then
                        m_CropType = 14
                    ElseIf evaluation.EvaluationName.ToLower.Contains("fababean") Then
                        m_CropType = 15
                    Else
                        If evaluation.EvaluationName.ToLower.Contains("field pea") Then
                            m_CropType = 13
                        End If
                    End If
                Case 5 ' triticale
                    m_CropType = 4
                Case 253, 254, 255 ' Wheat
                    m_CropType = 3
                Case 252 'Oats
                    m_CropType = 5
            End Select

            Return m_CropType
        End Function

        ''' <summary>
        ''' Leaves every input at its default and the S array unset, and calculateModel needs that
        ''' array.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Loads inputs from the grain recommendation for this lab test that has no SoilMate link;
        ''' neither lab analytes nor crop coefficients are loaded here.
        ''' </summary>
        Public Sub New(ByVal pLabTestPreloggedID As Integer)
            m_LabTestPreloggedID = pLabTestPreloggedID
            Dim wadc As New WABroadacre_linqDataContext(g_connectionString)
            Dim rwa = wadc.RecommendationWBAcreGrains.Where(Function(x) x.LabTestPreloggedID = m_LabTestPreloggedID And Not x.RecommendationSoilMateID.HasValue).FirstOrDefault
            If Not rwa Is Nothing Then
                m_CropType = rwa.RALTEVIABacreCropID

                ' A failed conversion stops the remaining assignments, and those fields keep their
                ' earlier values.
                Try

                    m_TargetYield = rwa.TargetYield
                    If rwa.TargetYieldLow.HasValue Then
                        m_TargetYieldLow = rwa.TargetYieldLow.Value
                    End If

                    If rwa.TargetYieldHigh.HasValue Then
                        m_TargetYieldHigh = rwa.TargetYieldHigh.Value
                    End If

                    m_InterestPeriod = rwa.InterestPeriod
                    m_InterestRate = rwa.InterestRate
                    m_ExpectedKPrice = CDbl(rwa.ExpKPrice)
                    m_ExpectedPPrice = CDbl(rwa.ExpPPrice)
                    If rwa.FutureValueK.HasValue Then
                        m_ResidualValueK = rwa.FutureValueK.Value
                    End If

                    If rwa.FutureValueP.HasValue Then
                        m_ResidualValueP = rwa.FutureValueP.Value
                    End If
                    m_ExpectedGrainPrice = CDbl(rwa.ExpectedGrainPrice)
                Catch ex As Exception

                End Try


            End If
            wadc = Nothing

        End Sub

        ''' <summary>
        ''' Builds the model from a scenario plus explicit inputs; unlike the optional-crop
        ''' constructor, it throws InvalidOperationException when lab results do not load.
        ''' </summary>
        Public Sub New(ByVal localRecommendationEvaluationScenario As Recommendation.localRecommendationEvaluationScenario, ByVal pParams As WABAcreGrainParams)
            m_localRecommendationEvaluationScenario = localRecommendationEvaluationScenario
            m_localRecommendationEvaluation = m_localRecommendationEvaluationScenario.localRecommendationEvaluation
            m_localRecommendation = m_localRecommendationEvaluation.localRecommendation
            m_localRecommendationSoilMate = m_localRecommendation.localRecommendationSoilMate
            Dim wabdc As New WABroadacre_linqDataContext(g_connectionString)
            Dim rwa As RecommendationWBAcreGrain

            Dim resultsLoaded As Boolean = False
            Try
                ' Must run before getRefData, which reads m_AnalyteResultS to build STFact.
                resultsLoaded = loadResults()
            Catch ex As Exception

            End Try
            If Not resultsLoaded Then
                Throw New InvalidOperationException("Lab results could not be loaded for this scenario.")
            End If

            m_CropType = pParams.CropTypeID
            getRefData(m_CropType)
            ' These assignments come after getRefData, so the pParams values take precedence over
            ' anything getRefData set, including a defaulted grain price.
            m_InterestPeriod = pParams.InterestPeriod
            m_InterestRate = pParams.InterestRate
            m_ExpectedKPrice = pParams.ExpectedKPrice
            m_ExpectedPPrice = pParams.ExpectedPPrice
            m_ResidualValueK = pParams.FutureValueK
            m_ResidualValueP = pParams.FutureValueP

            m_TargetYield = pParams.TargetYield
            m_TargetYieldLow = pParams.TargetYieldLow
            m_TargetYieldHigh = pParams.TargetYieldHigh

            m_ExpectedGrainPrice = pParams.ExpectedGrainPrice

        End Sub

        ''' <summary>
        ''' Without pCropType, the inputs and crop come from the stored grain recommendation linked
        ''' to this SoilMate record. With pCropType, only lab results and coefficients load, and the
        ''' economic inputs stay at their defaults until they are set through the properties.
        ''' </summary>
        Public Sub New(ByVal localRecommendationEvaluationScenario As Recommendation.localRecommendationEvaluationScenario, Optional pCropType As Integer? = Nothing)
            m_localRecommendationEvaluationScenario = localRecommendationEvaluationScenario
            m_localRecommendationEvaluation = m_localRecommendationEvaluationScenario.localRecommendationEvaluation
            m_localRecommendation = m_localRecommendationEvaluation.localRecommendation
            m_localRecommendationSoilMate = m_localRecommendation.localRecommendationSoilMate
            Dim wabdc As New WABroadacre_linqDataContext(g_connectionString)
            Dim rwa As RecommendationWBAcreGrain

            ' loadResults reports failure by returning False, which is ignored here; if it failed
            ' before allocating the array, the Length check throws into this empty Catch and the
            ' mean stays 0.
            Try
                loadResults()
                If m_AnalyteResultS.Length > 1 Then
                    m_SWeightedMean = CDec((m_AnalyteResultS(0) + m_AnalyteResultS(1) * 2) / 3)
                Else
                    m_SWeightedMean = CDec(m_AnalyteResultS(0))
                End If
            Catch ex As Exception

            End Try

            If pCropType.HasValue Then
                getRefData(pCropType.Value)
                m_CropType = pCropType.Value
            Else
                ' FirstOrDefault takes a single row; when no row matches, all inputs stay at their
                ' defaults and the lookup stays empty.
                rwa = wabdc.RecommendationWBAcreGrains.Where(Function(x) x.RecommendationSoilMateID = m_localRecommendationSoilMate.RecommendationSoilMateID).FirstOrDefault
                If Not rwa Is Nothing Then
                    m_TargetYield = rwa.TargetYield
                    ' These reads are outside any Try; a null stored value gives 0.
                    m_TargetYieldLow = rwa.TargetYieldLow.GetValueOrDefault()
                    m_TargetYieldHigh = rwa.TargetYieldHigh.GetValueOrDefault()
                    m_InterestRate = rwa.InterestRate
                    m_InterestPeriod = rwa.InterestPeriod
                    m_ExpectedGrainPrice = CDbl(rwa.ExpectedGrainPrice)
                    If rwa.CropPrice.HasValue Then
                        m_CropPrice = CDbl(rwa.CropPrice.Value)
                    End If
                    m_ExpectedPPrice = CDbl(rwa.ExpPPrice)
                    m_ExpectedKPrice = CDbl(rwa.ExpKPrice)
                    m_ResidualValueP = rwa.FutureValueP.GetValueOrDefault()
                    m_ResidualValueK = rwa.FutureValueK.GetValueOrDefault()

                    ' Called after the stored grain price is set, so the reference crop price is
                    ' used as the grain price only when that stored price is 0.
                    getRefData(rwa.RALTEVIABacreCropID)

                    m_CropType = rwa.RALTEVIABacreCropID

                End If
            End If

        End Sub

        ''' <summary>
        ''' Replaces the lookup with this crop's reference row and sets the crop price and Linest. A
        ''' crop with no row gives a zeroed lookup and leaves the other fields untouched. When
        ''' critical S is nonzero, m_AnalyteResultS must already be allocated.
        ''' </summary>
        Private Sub getRefData(ByVal pCropType As Integer)

            Dim wabdc As New WABroadacre_linqDataContext(g_connectionString)
            m_BAcreLookup = New BAcreLookUp
            Dim refWabdc = wabdc.REF_WA_BAcre_PKS.Where(Function(x) x.RALTEVIABacreCropID = pCropType).FirstOrDefault

            If Not refWabdc Is Nothing Then
                ' The price comes from a separate table, and it becomes the grain price only while
                ' no grain price has been set.
                m_CropPrice = CDbl(wabdc.Ref_WA_Crop_Prices.Where(Function(x) x.RALTEVIABacreCropID = pCropType).Select(Function(x) x.Price).FirstOrDefault)
                m_BAcreLookup.BAcreInt = CDbl(refWabdc.Int)
                m_BAcreLookup.Cfert_K = CDbl(refWabdc.CFertK)
                m_BAcreLookup.CFert_P = CDbl(refWabdc.CFertP)
                m_BAcreLookup.CropPrice = m_CropPrice
                If m_ExpectedGrainPrice = 0 Then
                    m_ExpectedGrainPrice = m_CropPrice
                End If
                m_BAcreLookup.Cst_K = CDbl(refWabdc.CstK)
                m_BAcreLookup.Cst_P = CDbl(refWabdc.CstP)
                m_BAcreLookup.K_Maint = CDbl(refWabdc.KMaint)
                If refWabdc.SoilCritS <> 0 Then
                    ' Linest is -1 over critical S, so a critical S of 10 gives -0.1.
                    m_Linest = CDbl(-1 / refWabdc.SoilCritS)
                    m_BAcreLookup.Linest = m_Linest
                End If
                m_BAcreLookup.P_Maint = CDbl(refWabdc.PMaint)
                m_BAcreLookup.S_Maint = CDbl(refWabdc.SMaint)
                m_BAcreLookup.S_Upt_Fact = CDbl(refWabdc.SpecSUpt * m_TargetYield)
                m_BAcreLookup.S_Upt_FactLow = CDbl(refWabdc.SpecSUpt * m_TargetYieldLow)
                m_BAcreLookup.S_Upt_FactHigh = CDbl(refWabdc.SpecSUpt * m_TargetYieldHigh)

                m_BAcreLookup.SoilCritS = CDbl(refWabdc.SoilCritS)
                m_BAcreLookup.Spec_SUpt = CDbl(refWabdc.SpecSUpt)

                If refWabdc.SoilCritS <> 0 Then
                    If m_AnalyteResultS.Length > 1 Then
                        m_SWeightedMean = CDec((m_AnalyteResultS(0) + m_AnalyteResultS(1) * 2) / 3)
                    Else
                        m_SWeightedMean = CDec(m_AnalyteResultS(0))
                    End If
                    ' STFact falls as the S mean rises: Int 1, mean 5 and Linest -0.1 give 1 − 0.5
                    ' = 0.5.
                    m_BAcreLookup.STFact = CDbl(refWabdc.Int + m_SWeightedMean * m_Linest)
                End If

            End If
        End Sub


        ''' <summary>
        ''' Builds display rows: the weighted S mean and the gravel-adjusted P and K, a blank
        ''' separator row, the middle model rates with low and high alongside, another separator,
        ''' then the crop-removal rates. The rates shown are those from the last calculateModel run.
        ''' </summary>
        Public Function getProperties() As List(Of EvalModelPropertyPlus)

            getProperties = New List(Of EvalModelPropertyPlus)
            getProperties.Add(New EvalModelPropertyPlus(New EvalModelProperty("S(KCl40) Weighted Mean", PropertyValue(CDbl(m_SWeightedMean), "0.00"), "mg/kg"), "", ""))
            getProperties.Add(New EvalModelPropertyPlus(New EvalModelProperty("P (Colwell) adjusted for gravel ", PropertyValue(CDbl(m_PAdjusted), "0.00"), "mg/kg"), "", ""))
            getProperties.Add(New EvalModelPropertyPlus(New EvalModelProperty("K (Colwell) adjusted for gravel ", PropertyValue(CDbl(m_KAdjusted), "0.00"), "mg/kg"), "", ""))

            getProperties.Add(New EvalModelPropertyPlus(New EvalModelProperty(" ", "", ""), "", ""))
            getProperties.Add(New EvalModelPropertyPlus(New EvalModelProperty("P Rate ", PropertyValue(m_PRate_Model, "0.00"), "mg/kg"), m_PRate_ModelLow, m_PRate_ModelHigh))

            getProperties.Add(New EvalModelPropertyPlus(New EvalModelProperty("K Rate ", PropertyValue(m_KRate_Model, "0.00"), "mg/kg"), m_KRate_ModelLow, m_KRate_ModelHigh))

            getProperties.Add(New EvalModelPropertyPlus(New EvalModelProperty("S Rate ", PropertyValue(m_SRate_Model, "0.00"), "mg/kg"), m_SRate_ModelLow, m_SRate_ModelHigh))

            getProperties.Add(New EvalModelPropertyPlus(New EvalModelProperty(" ", "", ""), "", ""))
            getProperties.Add(New EvalModelPropertyPlus(New EvalModelProperty("P Crop Removal Rate ", PropertyValue(m_PRate_CropRemoval, "0.00"), "mg/kg"), m_PRate_CropRemovalLow, m_PRate_CropRemovalHigh))
            getProperties.Add(New EvalModelPropertyPlus(New EvalModelProperty("K Crop Removal Rate ", PropertyValue(m_KRate_CropRemoval, "0.00"), "mg/kg"), m_KRate_CropRemovalLow, m_KRate_CropRemovalHigh))
            getProperties.Add(New EvalModelPropertyPlus(New EvalModelProperty("S Crop Removal Rate ", PropertyValue(m_SRate_CropRemoval, "0.00"), "mg/kg"), m_SRate_CropRemovalLow, m_SRate_CropRemovalHigh))

        End Function

        ''' <summary>
        ''' Formats with the given pattern, so 7.5 with 0.00 reads 7.50; every caller here passes a
        ''' value, so the dash only appears for a null.
        ''' </summary>
        Private Function PropertyValue(ByVal Value As Double?, ByVal Format As String) As String
            If Value.HasValue Then
                Return Value.Value.ToString(Format)
            Else
                Return "-"
            End If
        End Function

    End Class

End Namespace
