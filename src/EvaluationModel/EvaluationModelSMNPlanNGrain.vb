' Works out a grain crop's nitrogen fertiliser recommendation in kg/ha for an expected case and
' for low and high bounds. The recommendation is crop N demand, derived from target yield and
' protein, minus soil mineral N, rotation, manure, soil mineralisation and in-crop N credits.
' calculateModel runs doCalculate. doCalculate calls loadResults to copy lab values and sample
' layers into per-depth arrays, then runs each doCalculate_ step to fill its own fields, then
' combines them into m_CNR, m_CNRLow and m_CNRHigh. Efficiency factors come from database queries
' made during the demand step, and the mineralisation credit uses monthly climate data for the
' location. The properties and updateAnalyte report the last run's fields; getProperties runs the
' calculation itself first.
Imports SoilMate.Recommendation
Imports SoilMate.Data.DataUtil

Namespace EvaluationModel
Public Class EvaluationModelSMNPlanNGrain
    Implements IEvaluationModel

    ''' <summary>
    ''' Fallback for m_PNCF, used when no single CropLocation row supplies a ProteinToNConversion
    ''' value; grain N demand divides by this factor.
    ''' </summary>
    Const DefaultPNCF As Double = 6.25

    ''' <summary>
    ''' The scenario and the three objects reached from it in the constructor; every input is read
    ''' from these, and some results (above-ground DM, analytes) are written back to them.
    ''' </summary>
    Private m_localRecommendationEvaluationScenario As localRecommendationEvaluationScenario
    Private m_localRecommendation As localRecommendation
    Private m_localRecommendationSoilMate As localRecommendationSoilMate
    Private m_localRecommendationEvaluation As localRecommendationEvaluation
    ''' <summary>
    ''' Expected-case totals in kg/ha: crop N demand, soil mineral N, then rotation, manure and soil
    ''' mineralisation credits, which doCalculate subtracts from the demand.
    ''' </summary>
    Private m_CND As Double
    Private m_SMN As Double
    Private m_RC As Double
    Private m_MC As Double
    Private m_SMC As Double
    ''' <summary>
    ''' Target protein and yield with their low and high bounds, reread from the soil-mate record on
    ''' each run.
    ''' </summary>
    Private m_tp As Double
    Private m_ty As Double
    Private m_tpLow As Double
    Private m_tyLow As Double
    Private m_tpHigh As Double
    Private m_tyHigh As Double
    ''' <summary>
    ''' N transfer efficiencies are fractions (0.4 means 40%); each bound keeps its own crop N
    ''' demand and grain N demand.
    ''' </summary>
    Private m_NTELow As Double
    Private m_NTEHigh As Double
    Private m_CNDLow As Double
    Private m_GNDLow As Double
    Private m_CNDHigh As Double
    Private m_GNDHigh As Double
    ''' <summary>
    ''' Bound recommendations rounded to whole kg/ha; they can be negative here, and the CNRLow and
    ''' CNRHigh properties clamp them to zero.
    ''' </summary>
    Private m_CNRLow As Double
    Private m_CNRHigh As Double
    ''' <summary>
    ''' N harvest index and fertiliser use efficiency per bound, picked from CropLocationNEfficency
    ''' rows by target protein; their product is the NTE when no override is entered.
    ''' </summary>
    Private m_NHILow As Double
    Private m_NFUELow As Double
    Private m_NHIHigh As Double
    Private m_NFUEHigh As Double
    ''' <summary>
    ''' Set by getCropLocationDetail only when exactly one CropLocation row matches;
    ''' m_cropLocationID then keys the efficiency query.
    ''' </summary>
    Private m_cropLocationOK As Boolean
    Private m_cropLocationID As Long
    Private m_GND As Double
    Private m_PNCF As Double
    Private m_NHI As Double
    Private m_NFUE As Double
    Private m_NTE As Double
    ''' <summary>
    ''' Soil figures for the mineralisation credit, reset to zero at the start of each run, so a run
    ''' that exits early reports zero rather than stale values.
    ''' </summary>
    Private m_soilCNRatio As Decimal
    Private m_annualNMineralisation As Decimal
    Private m_startingOrganicC As Decimal
    Private m_startingOrganicN As Decimal
    ''' <summary>
    ''' m_SON is starting organic C divided by the soil C:N ratio, m_ASNM the annual soil N
    ''' mineralised, and m_sumMineralisationIndex the sum of monthly climate indices from the sample
    ''' month up to the cutoff month.
    ''' </summary>
    Private m_SON As Double
    Private m_ASNM As Double
    Private m_sumMineralisationIndex As Double
    ''' <summary>
    ''' Highest index used in the per-depth arrays: slot 0 holds the main sample and slots 1 to
    ''' m_labResultCount the associated samples, capped at 10.
    ''' </summary>
    Private m_labResultCount As Integer
    ''' <summary>
    ''' Lab organic C for the main sample only; while it is Nothing, the record's non-tested organic
    ''' C is used instead.
    ''' </summary>
    Private m_AnalyteResultOC As Double?
    Private m_AnalyteResultNO3() As Double
    Private m_AnalyteResultNH4() As Double
    Private m_sampleDepthTo() As Decimal
    Private m_sampleDepthFrom() As Decimal
    Private m_bulkDensity() As Decimal
    Private m_depthWeighting() As Decimal
    ''' <summary>
    ''' Mineral N for each layer from getSoilMineralN, exposed through MineralNDepth.
    ''' </summary>
    Private m_MineralN() As Decimal
    ''' <summary>
    ''' Expected recommendation in kg/ha; it may go negative, and CNR and updateAnalyte floor it at
    ''' zero.
    ''' </summary>
    Private m_CNR As Double
    Private m_dataUtil As New Data.DataUtil
    ''' <summary>
    ''' Working values of getInCropNGrowthData, overwritten on every call; the results are copied
    ''' into an InCropN structure.
    ''' </summary>
    Private m_EstimatedAboveGroundDM As Decimal?
    Private m_EstimatedNinTops As Decimal?
    Private m_TotalDM As Decimal?
    Private m_EstimatedPctWholeTops As Decimal?
    Private m_SoilNRequired As Decimal?
    ''' <summary>
    ''' Harvest index as a fraction: HarvestIndexAvg of 40 becomes 0.4.
    ''' </summary>
    Private m_HI As Decimal?
    ''' <summary>
    ''' Growth-stage code that selects a row in the in-crop tables.
    ''' </summary>
    Private m_ZaddocksDays As Integer?
    ''' <summary>
    ''' In-crop results for the expected, low and high cases, replaced on each doCalculate_InCropN
    ''' run.
    ''' </summary>
    Private InCropN_Expected As New InCropN
    Private InCropN_Low As New InCropN
    Private InCropN_High As New InCropN
    Private m_growthStage As String
    ''' <summary>
    ''' When True and the supplied above-ground DM is empty or zero, the crop type 2 branch keeps
    ''' that supplied value instead of estimating DM from yield and harvest index.
    ''' </summary>
    Public OverrideEAGDM As Boolean = False

    ''' <summary>
    ''' Walks scenario to evaluation to recommendation to soil-mate record once, so all later reads
    ''' go through these cached references.
    ''' </summary>
    Public Sub New(ByVal localRecommendationEvaluationScenario As localRecommendationEvaluationScenario)
        m_localRecommendationEvaluationScenario = localRecommendationEvaluationScenario
        m_localRecommendationEvaluation = m_localRecommendationEvaluationScenario.localRecommendationEvaluation
        m_localRecommendation = m_localRecommendationEvaluation.localRecommendation
        m_localRecommendationSoilMate = m_localRecommendation.localRecommendationSoilMate
    End Sub

    Public Sub calculateModel() Implements IEvaluationModel.calculateModel
        doCalculate()
    End Sub

    ''' <summary>
    ''' Fills the per-depth arrays from the main sample and its associated samples, checks sample
    ''' depths and bulk density, and reports any problems without stopping the run.
    ''' </summary>
    Public Function loadResults() As Boolean Implements IEvaluationModel.loadResults

        ' ReDim takes the upper bound, so with 3 associated samples each array gets 4 slots (0 to
        ' 3), and at most 11 slots however many samples exist.
        m_labResultCount = Math.Min(m_localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection.Count, 10)
        ReDim m_AnalyteResultNO3(m_labResultCount)
        ReDim m_AnalyteResultNH4(m_labResultCount)
        ReDim m_sampleDepthTo(m_labResultCount)
        ReDim m_sampleDepthFrom(m_labResultCount)
        ReDim m_bulkDensity(m_labResultCount)
        ReDim m_depthWeighting(m_labResultCount)
        ReDim m_MineralN(m_labResultCount)

        m_AnalyteResultOC = m_localRecommendationEvaluation.getAnalyteValue(Recommendation.EvalModels.SoilMate_NPlanNGrain, Recommendation.EvalModelParameters.OC_LAB, Nothing)
        ' A missing NO3 or NH4 result is read as 0, so that layer adds nothing from that analyte.
        m_AnalyteResultNO3(0) = getNullableDouble(m_localRecommendationEvaluation.getAnalyteValue(Recommendation.EvalModels.SoilMate_NPlanNGrain, Recommendation.EvalModelParameters.NO3_LAB, Nothing), 0)
        m_AnalyteResultNH4(0) = getNullableDouble(m_localRecommendationEvaluation.getAnalyteValue(Recommendation.EvalModels.SoilMate_NPlanNGrain, Recommendation.EvalModelParameters.NH4_LAB, Nothing), 0)
        m_sampleDepthTo(0) = getNullableDecimal(m_localRecommendationSoilMate.SampleDepthTo, 0)
        m_sampleDepthFrom(0) = getNullableDecimal(m_localRecommendationSoilMate.SampleDepthFrom, 0)
        m_bulkDensity(0) = getNullableDecimal(m_localRecommendationSoilMate.BulkDensity, 0)
        ' A missing or zero depth weighting becomes 1, so the layer's concentrations count
        ' unscaled.
        If getNullableDecimal(m_localRecommendationSoilMate.DepthWeighting, 0) = 0@ Or getNullableDecimal(m_localRecommendationSoilMate.DepthWeighting, 0) = 0@ Then
            m_depthWeighting(0) = 1@
        Else
            m_depthWeighting(0) = getNullableDecimal(m_localRecommendationSoilMate.DepthWeighting, 0)
        End If

        ' getSoilMineralN reads this slot's values from the arrays, so it must run after they are
        ' filled.
        m_MineralN(0) = getSoilMineralN(0)

        Dim idxLab As Integer
        idxLab = 1

        ' Associated samples go into slots 1 onward in collection order; the loop stops when the
        ' cap is reached, so samples beyond the tenth are ignored.
        For Each lrsma As localRecommendationSoilMateAssociated In m_localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection
            m_AnalyteResultNO3(idxLab) = getNullableDouble(lrsma.getAnalyteValue(Recommendation.EvalModels.SoilMate_NPlanNGrain, Recommendation.EvalModelParameters.NO3_LAB), 0)
            m_AnalyteResultNH4(idxLab) = getNullableDouble(lrsma.getAnalyteValue(Recommendation.EvalModels.SoilMate_NPlanNGrain, Recommendation.EvalModelParameters.NH4_LAB), 0)
            m_sampleDepthTo(idxLab) = getNullableDecimal(lrsma.SampleDepthTo, 0)
            m_sampleDepthFrom(idxLab) = getNullableDecimal(lrsma.SampleDepthFrom, 0)
            m_bulkDensity(idxLab) = getNullableDecimal(lrsma.BulkDensity, 0)
            If getNullableDecimal(lrsma.DepthWeighting, 0) = 0@ Or getNullableDecimal(lrsma.DepthWeighting, 0) = 0@ Then
                m_depthWeighting(idxLab) = 1@
            Else
                m_depthWeighting(idxLab) = getNullableDecimal(lrsma.DepthWeighting, 0)
            End If

            m_MineralN(idxLab) = getSoilMineralN(idxLab)

            idxLab += 1
            If idxLab > m_labResultCount Then
                Exit For
            End If
        Next

        Dim strError As String = ""
        ' idxLab is now one past the last filled slot, so this is the last slot to validate.
        Dim MaxDepthIdx As Integer = (idxLab - 1)
        For lp As Integer = 0 To MaxDepthIdx
            If m_sampleDepthFrom(lp) < 0 Then strError &= ("Sample Depth From less than zero" + Constants.vbCrLf)
            If Not m_sampleDepthTo(lp) > 0 Then strError &= ("Sample Depth To less than zero" + Constants.vbCrLf)
            If Not m_sampleDepthFrom(lp) < m_sampleDepthTo(lp) Then strError &= ("Sample Depth From greater than Sample Depth To" + Constants.vbCrLf)
            ' Bulk density is checked only when isGrainMultipleDepth is True, that is, when
            ' associated samples exist or the main sample goes deeper than 10.
            If isGrainMultipleDepth() Then
                If Not m_bulkDensity(lp) > 0 Then strError &= "Bulk Density less than zero" + Constants.vbCrLf
            End If

        Next
        ' All problems appear in one message box; loading still returns True, so the calculation
        ' goes on with the values as loaded.
        If strError <> "" Then Windows.Forms.MessageBox.Show("Error(s) loading Model" + Constants.vbCrLf + strError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        'Set unused lab results to zero, mainly sample results < Labcount
        While idxLab <= m_labResultCount
            m_AnalyteResultNO3(idxLab) = 0.0
            m_AnalyteResultNH4(idxLab) = 0.0
            idxLab += 1
        End While
       
        Return True

    End Function
    ''' <summary>
    ''' Returns True when associated samples exist or the main sample's lower depth exceeds 10,
    ''' otherwise False; a single 0 to 10 sample gives False, and a single 0 to 30 sample gives
    ''' True.
    ''' </summary>
    Private Function isGrainMultipleDepth() As Boolean
        Dim s As Nullable(Of Decimal) = Nothing

        s = New Nullable(Of Decimal)(m_sampleDepthTo(0))
        Dim MultiDepth As Boolean = False
        If m_localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection.Count > 0 Then
            MultiDepth = True
        End If
        If MultiDepth Then Return True
        If s.HasValue Then
            If s > 10 Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' No model object is exposed; callers always get Nothing.
    ''' </summary>
    Public Function objectEvalModel() As Object Implements IEvaluationModel.objectEvalModel
        Return Nothing
    End Function

    ''' <summary>
    ''' The NO3 analyte is written only when the N model is enabled and the main sample's NO3 is
    ''' nonzero; this reads the array filled by loadResults, so a run must come first.
    ''' </summary>
    Public Sub updateAnalyte(ByVal analyteUpdateMode As Recommendation.AnalyteUpdateModes) Implements IEvaluationModel.updateAnalyte
        If m_localRecommendationSoilMate.RunNModel And m_AnalyteResultNO3(0) <> 0 Then
            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.SoilMate_NPlanNGrain, Recommendation.EvalModelParameters.NO3_LAB, Nothing, Nothing)
        End If
        ' N_RESULT is the expected recommendation floored at zero, the same value the CNR property
        ' returns.
        m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.SoilMate_NPlanNGrain, Recommendation.EvalModelParameters.N_RESULT, Nothing, Math.Max(0.0, m_CNR))

    End Sub

    ''' <summary>
    ''' loadResults must come first because the soil mineral N step reads its arrays. The demand
    ''' step rereads the targets and calls getCropLocation before using the efficiency factors. Each
    ''' credit step writes only its own field, and the closing block combines them.
    ''' </summary>
    Private Sub doCalculate()

        '*************************************************************************************
        loadResults()

        doCalculate_InCropN()
        Dim InCropNtops As Decimal = 0
        Dim InCropNtopsLow As Decimal = 0
        Dim InCropNtopsHigh As Decimal = 0

        ' Sets m_PNCF and the efficiency factors through getCropLocation before using them, so it
        ' must run before the recommendation is combined below.
        doCalculate_CropNitrogenDemand()

        doCalculate_SoilMineralN()

        doCalculate_RotationCredits()

        doCalculate_ManureCredits()

        doCalculate_SoilMineralisationCredit()

        '*************************************************************************************

        If m_localRecommendationSoilMate.InCropN Then
            ' In-crop tops N is used only when InCropN is enabled, and is rounded to two decimals
            ' before it is subtracted.
            If InCropN_Expected.EstimatedNTops.HasValue Then InCropNtops = Math.Round(CDec(InCropN_Expected.EstimatedNTops.Value), 2)
            If InCropN_Low.EstimatedNTops.HasValue Then InCropNtopsLow = Math.Round(CDec(InCropN_Low.EstimatedNTops.Value), 2)
            If InCropN_High.EstimatedNTops.HasValue Then InCropNtopsHigh = Math.Round(CDec(InCropN_High.EstimatedNTops.Value), 2)
            ' With demand 132, soil mineral N 40, rotation 10, manure 0, mineralisation 26 and
            ' tops 0, the recommendation is 132 - 40 - 10 - 0 - 26 - 0 = 56 kg/ha.
            m_CNR = Math.Round(m_CND - m_SMN - m_RC - m_MC - m_SMC - InCropNtops)
            m_CNRLow = Math.Round(m_CNDLow - m_SMN - m_RC - m_MC - m_SMC - InCropNtopsLow)
            m_CNRHigh = Math.Round(m_CNDHigh - m_SMN - m_RC - m_MC - m_SMC - InCropNtopsHigh)
            ' Correction for Yield Targets
            Dim VCNRLow As Nullable(Of Decimal) = New Nullable(Of Decimal)

            VCNRLow = New Nullable(Of Decimal)(0 + m_CNRLow)
            ' Adds back the gap between expected and low tops N, and for the high bound the gap
            ' between high and low; doCalculate_InCropN copies the expected structure into both
            ' bounds, so the three tops values it produces are equal.
            Dim VCNR As Nullable(Of Decimal) = New Nullable(Of Decimal)((InCropNtops - InCropNtopsLow) + m_CNR)
            m_CNR = VCNR.Value
            Dim VCNRHigh As Nullable(Of Decimal) = New Nullable(Of Decimal)((InCropNtopsHigh - InCropNtopsLow) + m_CNRHigh)
            m_CNRHigh = VCNRHigh.Value

        Else
            ' Without in-crop N the tops values stay at zero, so each bound is its demand minus
            ' the four credits.
            m_CNR = Math.Round(m_CND - m_SMN - m_RC - m_MC - m_SMC - InCropNtops)
            m_CNRLow = Math.Round(m_CNDLow - m_SMN - m_RC - m_MC - m_SMC - InCropNtopsLow)
            m_CNRHigh = Math.Round(m_CNDHigh - m_SMN - m_RC - m_MC - m_SMC - InCropNtopsHigh)
        End If

    End Sub
    ''' <summary>
    ''' Reruns only the in-crop step, refreshing GrowthStage and the above-ground DM written to the
    ''' record without recomputing the recommendation.
    ''' </summary>
    Public Sub refreshInCropNParams()
        doCalculate_InCropN()
    End Sub
    ''' <summary>
    ''' Computes the in-crop result from the current target yield, harvest index and growth-stage
    ''' code, and writes the estimated DM back to the record.
    ''' </summary>
    Private Sub doCalculate_InCropN()
        m_ty = convDouble(m_localRecommendationSoilMate.TargetYield, 0)
        m_tyLow = convDouble(m_localRecommendationSoilMate.TargetYieldLow, 0)
        m_tyHigh = convDouble(m_localRecommendationSoilMate.TargetYieldHigh, 0)

        ' Nullable arithmetic keeps the value because both parts are given; a zero harvest index
        ' later stops DM from being estimated from yield.
        m_HI = New Nullable(Of Decimal)(convDouble(m_localRecommendationSoilMate.HarvestIndexAvg, 0) / 100)
        m_ZaddocksDays = New Nullable(Of Integer)(convInteger(m_localRecommendationSoilMate.ZaddocksDays, 0))
        Dim cropID As Integer = m_localRecommendationEvaluation.Evaluation.CropTypeID
        ' AboveGroundDM passed here is the value written back by the previous run, so repeated
        ' runs feed their own estimate back in.
        InCropN_Expected = getInCropNGrowthData(cropID, m_ZaddocksDays.Value, CDec(m_ty), m_localRecommendationSoilMate.OverrideNTransferEfficiency, m_localRecommendationSoilMate.AboveGroundDM)
        If InCropN_Expected.EstimatedDMAboveGround.HasValue Then m_localRecommendationSoilMate.AboveGroundDM = New Nullable(Of Decimal)(Math.Round(InCropN_Expected.EstimatedDMAboveGround.Value, 2))
        ' InCropN is a Structure, so these assignments copy values; the low and high sets, and the
        ' low and high DM on the record, get the expected figures.
        InCropN_Low = InCropN_Expected
        If InCropN_Low.EstimatedDMAboveGround.HasValue Then m_localRecommendationSoilMate.AboveGroundDMLow = New Nullable(Of Decimal)(Math.Round(InCropN_Expected.EstimatedDMAboveGround.Value, 2))
        InCropN_High = InCropN_Expected
        If InCropN_High.EstimatedDMAboveGround.HasValue Then m_localRecommendationSoilMate.AboveGroundDMHigh = New Nullable(Of Decimal)(Math.Round(InCropN_Expected.EstimatedDMAboveGround.Value, 2))
    End Sub

    ''' <summary>
    ''' Looks up the growth-stage table for the crop type, estimates above-ground DM, N in tops and
    ''' soil N needed, and sets m_growthStage. Crop types other than those listed, or a record with
    ''' InCropN off, return a default structure: zeros, Nothing and no description.
    ''' </summary>
    Private Function getInCropNGrowthData(ByVal CropType As Integer, ByVal ZaddockID As Integer, ByVal TargetYield As Decimal, ByVal myNTE As Decimal?, ByVal myAboveGroundDM As Decimal?) As InCropN
        ' Returns In Crop N to be deduced from crop N demand in m_cnd

        Dim CropN As New InCropN
        Dim tb As String = ""
        Dim useSMTables As Boolean = False
        If m_localRecommendationSoilMate.InCropN Then
            Select Case CropType
                Case 2      ' Wheat
                    ' Each matched code gives the fraction of total DM reached, N% in whole tops,
                    ' a stage description and an NTE in percent that replaces any passed value; an
                    ' unmatched code gives zeros and keeps the passed NTE.
                    Select Case ZaddockID
                        Case 13 ' kg/ha
                            m_TotalDM = 0.04
                            m_EstimatedPctWholeTops = 5.8
                            tb = "3 Leaf"
                            myNTE = 50
                        Case 21 ' kg/ha
                            m_TotalDM = 0.06
                            m_EstimatedPctWholeTops = 5.6
                            tb = "Mainshoot - 1 tiller"
                            myNTE = 50
                        Case 25 ' kg/ha
                            m_TotalDM = 0.09
                            m_EstimatedPctWholeTops = 5
                            tb = "Mainshoot - 5 tillers"
                            myNTE = 50
                        Case 27 ' kg/ha
                            m_TotalDM = 0.12
                            m_EstimatedPctWholeTops = 4.6
                            tb = "Mainshoot - 7 tillers"
                            myNTE = 55
                        Case 30 ' kg/ha
                            m_TotalDM = 0.18
                            m_EstimatedPctWholeTops = 4.3
                            tb = "Pseudo stem erect"
                            myNTE = 60
                        Case 31 ' kg/ha
                            m_TotalDM = 0.23
                            m_EstimatedPctWholeTops = 3.4
                            tb = "1st Node"
                            myNTE = 60
                        Case 32 ' kg/ha
                            m_TotalDM = 0.28
                            m_EstimatedPctWholeTops = 2.9
                            tb = "2nd Node"
                            myNTE = 55
                        Case 38 ' kg/ha
                            m_TotalDM = 0.5
                            m_EstimatedPctWholeTops = 2.6
                            tb = "Flag leaf just visible"
                            myNTE = 55
                        Case 47 ' kg/ha
                            m_TotalDM = 0.6
                            m_EstimatedPctWholeTops = 2.3
                            tb = "Start of booting"
                            myNTE = 50
                        Case 41 ' kg/ha
                            m_TotalDM = 0.8
                            m_EstimatedPctWholeTops = 2
                            tb = "Flag leaf extending"
                            myNTE = 50
                        Case Else
                            m_TotalDM = 0
                            m_EstimatedPctWholeTops = 0
                            tb = ""
                    End Select
                    ' dmNull is True when the supplied DM is missing or zero.
                    Dim dmNull As Boolean = False
                    If myAboveGroundDM.HasValue Then
                        If myAboveGroundDM = 0 Then
                            dmNull = True
                        End If
                    Else
                        dmNull = True
                    End If
                    If OverrideEAGDM And dmNull Then
                        m_EstimatedAboveGroundDM = myAboveGroundDM
                    Else
                        ' With target yield 4 t/ha, harvest index 0.4 and stage code 31 (fraction
                        ' 0.23), the estimate is 4 / 0.4 × 0.23 = 2.3 t/ha.
                        If m_HI <> 0 Then
                            m_EstimatedAboveGroundDM = TargetYield / m_HI * m_TotalDM
                        Else 'doesn't have grain component.
                            If myAboveGroundDM.HasValue Then
                                m_EstimatedAboveGroundDM = myAboveGroundDM
                            Else
                                m_EstimatedAboveGroundDM = Nothing
                            End If
                        End If
                    End If
                    ' An empty DM estimate is treated as 0 here, so this branch gives 0 N in tops
                    ' rather than Nothing.
                    Dim DMx1000 As Decimal = CDec(0)
                    If m_EstimatedAboveGroundDM.HasValue Then
                        DMx1000 = Math.Round(CDec(m_EstimatedAboveGroundDM.Value), 2)
                    End If
                    ' Tonnes to kilograms, then percent to fraction: 2.3 × 1000 × 3.4 / 100 = 78.2
                    ' kg/ha.
                    m_EstimatedNinTops = DMx1000 * 1000 * (m_EstimatedPctWholeTops / 100)

                    ' Soil N required is tops N divided by NTE as a fraction, so 78.2 / 0.6 ≈
                    ' 130.3 kg/ha; a zero or missing NTE yields Nothing instead of dividing by
                    ' zero.
                    If myNTE.HasValue Then
                        If myNTE <> CDec(0) Then
                            m_SoilNRequired = m_EstimatedNinTops / (myNTE / 100)
                        Else
                            m_SoilNRequired = Nothing
                        End If
                    Else
                        m_SoilNRequired = Nothing
                    End If
                    CropN.MainID = ZaddockID
                    CropN.GrowthStageDescription = tb
                    CropN.PctEstimatedNWholeTops = m_EstimatedPctWholeTops
                    CropN.PctTotalDM = m_TotalDM
                    CropN.EstimatedDMAboveGround = m_EstimatedAboveGroundDM
                    CropN.EstimatedNTops = m_EstimatedNinTops
                    CropN.NRequired = m_SoilNRequired

                Case 10      ' Triticale
                    ' Rows are keyed by codes 40 to 130 in steps of 10; any other code zeroes the
                    ' DM fraction and N percent.
                    Select Case ZaddockID
                        Case 40
                            m_TotalDM = 0.01
                            m_EstimatedPctWholeTops = 6.5
                            tb = "40 days after emergence"
                            myNTE = 45
                        Case 50
                            m_TotalDM = 0.04
                            m_EstimatedPctWholeTops = 6
                            tb = "50 days after emergence"
                            myNTE = 45
                        Case 60
                            m_TotalDM = 0.08
                            m_EstimatedPctWholeTops = 5.5
                            tb = "60 days after emergence"
                            myNTE = 45
                        Case 70
                            m_TotalDM = 0.13
                            m_EstimatedPctWholeTops = 5
                            tb = "Rosetting"
                            myNTE = 50
                        Case 80
                            m_TotalDM = 0.18
                            m_EstimatedPctWholeTops = 4
                            tb = "Stem elongation"
                            myNTE = 55
                        Case 90
                            m_TotalDM = 0.24
                            m_EstimatedPctWholeTops = 3.4
                            tb = "90 days after emergence"
                            myNTE = 55
                        Case 100
                            m_TotalDM = 0.31
                            m_EstimatedPctWholeTops = 2.9
                            tb = "Flowering"
                            myNTE = 50
                        Case 110
                            m_TotalDM = 0.39
                            m_EstimatedPctWholeTops = 2.6
                            tb = "110 days after emergence"
                            myNTE = 45
                        Case 120
                            m_TotalDM = 0.47
                            m_EstimatedPctWholeTops = 2.3
                            tb = "120 days after emergence"
                            myNTE = 40
                        Case 130
                            m_TotalDM = 0.56
                            m_EstimatedPctWholeTops = 2
                            tb = "130 days after emergence"
                            myNTE = 40
                        Case Else
                            m_TotalDM = 0
                            m_EstimatedPctWholeTops = 0
                            tb = ""
                    End Select
                    ' Assume TY are not available and GRAM's DM production
                    ' may be unrealistic
                    useSMTables = False
                    ' The tables are used only when no nonzero DM is supplied; because
                    ' doCalculate_InCropN writes its estimate back to AboveGroundDM, a later run
                    ' takes that stored value directly.
                    If myAboveGroundDM.HasValue Then
                        If myAboveGroundDM = 0 Then
                            useSMTables = True
                        End If
                    Else
                        useSMTables = True
                    End If
                    If useSMTables Then
                        ' When m_HI is zero there is no estimate, so
                        ' m_EstimatedAboveGroundDM is left empty.
                        If m_HI <> 0 Then
                            m_EstimatedAboveGroundDM = TargetYield / m_HI * m_TotalDM
                        Else
                            m_EstimatedAboveGroundDM = Nothing
                        End If
                    Else
                        m_EstimatedAboveGroundDM = myAboveGroundDM
                    End If

                    ' Nullable arithmetic: when the DM estimate is Nothing, N in tops becomes
                    ' Nothing too, and so does soil N required.
                    m_EstimatedNinTops = m_EstimatedAboveGroundDM * 1000 * (m_EstimatedPctWholeTops / 100)
                    If myNTE.HasValue Then
                        If myNTE <> CDec(0) Then
                            m_SoilNRequired = m_EstimatedNinTops / (myNTE / 100)
                        Else
                            m_SoilNRequired = Nothing
                        End If
                    Else
                        m_SoilNRequired = Nothing
                    End If
                    CropN.MainID = ZaddockID
                    CropN.GrowthStageDescription = tb
                    CropN.PctEstimatedNWholeTops = m_EstimatedPctWholeTops
                    CropN.PctTotalDM = m_TotalDM
                    CropN.EstimatedDMAboveGround = m_EstimatedAboveGroundDM
                    CropN.EstimatedNTops = m_EstimatedNinTops
                    CropN.NRequired = m_SoilNRequired

                Case Else
            End Select
            m_growthStage = CropN.GrowthStageDescription   ' Work around for update on doCalculate
        Else
            m_growthStage = ""
        End If
        Return CropN

    End Function


    ''' <summary>
    ''' Computes grain N demand from yield and protein, turns it into crop N demand by dividing by
    ''' NTE, and does this for the expected, low and high cases.
    ''' </summary>
    Private Sub doCalculate_CropNitrogenDemand()

        m_ty = convDouble(m_localRecommendationSoilMate.TargetYield, 0)
        m_tp = convDouble(m_localRecommendationSoilMate.TargetProtein, 0)
        m_tyLow = convDouble(m_localRecommendationSoilMate.TargetYieldLow, 0)
        m_tpLow = convDouble(m_localRecommendationSoilMate.TargetProteinLow, 0)
        m_tyHigh = convDouble(m_localRecommendationSoilMate.TargetYieldHigh, 0)
        m_tpHigh = convDouble(m_localRecommendationSoilMate.TargetProteinHigh, 0)
        '
        getCropLocation()

        ' Yield 3 t/ha and protein 11% with factor 6.25 give 3 × 11 × 10 / 6.25 = 52.8 kg/ha of
        ' grain N.
        m_GND = (m_ty * m_tp) * (10 / m_PNCF)
        m_GNDLow = (m_tyLow * m_tpLow) * (10 / m_PNCF)
        m_GNDHigh = (m_tyHigh * m_tpHigh) * (10 / m_PNCF)
        ' kg/ha         Grain N Demand

        If isBlank(m_localRecommendationSoilMate.OverrideNTransferEfficiency) Then
            ' NTE is the product of harvest index and use efficiency rounded to two decimals, for
            ' example 0.5 × 0.8 = 0.4; an override is entered in percent and divided by 100.
            m_NTE = Math.Round(m_NHI * m_NFUE, 2)
        Else
            m_NTE = Math.Round(CDbl(m_localRecommendationSoilMate.OverrideNTransferEfficiency / 100), 2)
        End If

        ' A zero NTE gives zero demand instead of dividing by zero; this happens when no
        ' efficiency row was found, since getCropLocation resets both factors to 0.
        If m_NTE = 0 Then
            m_CND = 0
        Else
            ' With 52.8 kg/ha of grain N and NTE 0.4, crop N demand is 52.8 / 0.4 = 132 kg/ha.
            m_CND = m_GND * (1 / m_NTE)
        End If

        ' Low and high bounds follow the same rule as the expected case but without rounding NTE
        ' to two decimals.
        If isBlank(m_localRecommendationSoilMate.OverrideNTransferEfficiencyLow) Then
            m_NTELow = m_NHILow * m_NFUELow
        Else
            m_NTELow = m_localRecommendationSoilMate.OverrideNTransferEfficiencyLow / 100
        End If
        If m_NTELow = 0 Then
            m_CNDLow = 0
        Else
            m_CNDLow = m_GNDLow * (1 / m_NTELow)
        End If

        If isBlank(m_localRecommendationSoilMate.OverrideNTransferEfficiencyHigh) Then
            m_NTEHigh = m_NHIHigh * m_NFUEHigh
        Else
            m_NTEHigh = m_localRecommendationSoilMate.OverrideNTransferEfficiencyHigh / 100
        End If
        If m_NTEHigh = 0 Then
            m_CNDHigh = 0
        Else
            m_CNDHigh = m_GNDHigh * (1 / m_NTEHigh)
        End If


    End Sub

    ''' <summary>
    ''' Totals the mineral N of every slot 0 to m_labResultCount with the same per-layer formula as
    ''' getSoilMineralN.
    ''' </summary>
    Private Sub doCalculate_SoilMineralN()
        m_SMN = 0.0
        For lp As Integer = 0 To m_labResultCount
            ' Layer thickness in cm divided by 10, times bulk density, times NO3 plus NH4 less 3
            ' (floored at 0), each scaled by depth weighting; for 0 to 10 cm, BD 1.3, NO3 10, NH4
            ' 5: 1 × 1.3 × (10 + 2) = 15.6 kg/ha.
            m_SMN += ((m_sampleDepthTo(lp) - m_sampleDepthFrom(lp)) / 10 * m_bulkDensity(lp)) * ((m_AnalyteResultNO3(lp) * m_depthWeighting(lp)) + Math.Max(m_AnalyteResultNH4(lp) * m_depthWeighting(lp) - 3.0, 0))
        Next
    End Sub

    ''' <summary>
    ''' Mineral N for one layer; the slot's depths, bulk density, analytes and weighting must
    ''' already be loaded.
    ''' </summary>
    Private Function getSoilMineralN(ByVal depthIdx As Integer) As Decimal
        Dim msm As Decimal = 0.0

        msm = ((m_sampleDepthTo(depthIdx) - m_sampleDepthFrom(depthIdx)) / 10 * m_bulkDensity(depthIdx)) * ((m_AnalyteResultNO3(depthIdx) * m_depthWeighting(depthIdx)) + Math.Max(m_AnalyteResultNH4(depthIdx) * m_depthWeighting(depthIdx) - 3.0, 0))

        Return msm
    End Function


    ''' <summary>
    ''' Sums the credits of the three previous paddock crops, passing each crop's position 1 to 3.
    ''' </summary>
    Private Sub doCalculate_RotationCredits()
        m_RC = 0.0
        With m_localRecommendationSoilMate
            m_RC += .getRotationCredit(m_localRecommendationSoilMate.PUm1PastPaddockCropID, 1)
            m_RC += .getRotationCredit(m_localRecommendationSoilMate.PUm2PastPaddockCropID, 2)
            m_RC += .getRotationCredit(m_localRecommendationSoilMate.PUm3PastPaddockCropID, 3)

        End With

    End Sub

    ''' <summary>
    ''' Adds a credit for each of the four manure slots that has a rate, a type and an application
    ''' method; a slot missing any of the three is skipped.
    ''' </summary>
    Private Sub doCalculate_ManureCredits()
        m_MC = 0.0

        Dim mtls As Double
        Dim mCredit As Double
        Dim mCNR As Double

        With m_localRecommendationSoilMate

            If Not isBlank(.PUm1ManureRate) AndAlso Not isBlank(.PUm1ManureTypeID) AndAlso Not isBlank(.PUm1ManureApplicationID) Then
                .getManureType(.PUm1ManureTypeID, 1, mtls, mCredit)
                .getManureApplication(.PUm1ManureApplicationID, mCNR)
                ' The type's percentage as a fraction, times the rate, times the application value
                ' × 1000, times the type's credit: 2% of 5 is 0.1, × 500 for 0.5, × 0.3 gives 15.
                m_MC += ((mtls / 100) * .PUm1ManureRate) * (mCNR * 1000) * mCredit
            End If

            If Not isBlank(.PUm2ManureRate) AndAlso Not isBlank(.PUm2ManureTypeID) AndAlso Not isBlank(.PUm2ManureApplicationID) Then
                .getManureType(.PUm2ManureTypeID, 2, mtls, mCredit)
                .getManureApplication(.PUm2ManureApplicationID, mCNR)
                m_MC += ((mtls / 100) * .PUm2ManureRate) * (mCNR * 1000) * mCredit
            End If

            If Not isBlank(.PUm3ManureRate) AndAlso Not isBlank(.PUm3ManureTypeID) AndAlso Not isBlank(.PUm3ManureApplicationID) Then
                .getManureType(.PUm3ManureTypeID, 3, mtls, mCredit)
                .getManureApplication(.PUm3ManureApplicationID, mCNR)
                m_MC += ((mtls / 100) * .PUm3ManureRate) * (mCNR * 1000) * mCredit
            End If

            If Not isBlank(.PUm4ManureRate) AndAlso Not isBlank(.PUm4ManureTypeID) AndAlso Not isBlank(.PUm4ManureApplicationID) Then
                .getManureType(.PUm4ManureTypeID, 3, mtls, mCredit)
                .getManureApplication(.PUm4ManureApplicationID, mCNR)
                m_MC += ((mtls / 100) * .PUm4ManureRate) * (mCNR * 1000) * mCredit
            End If

        End With

    End Sub

    ''' <summary>
    ''' Estimates N mineralised between sampling and harvest from organic C, the soil C:N ratio,
    ''' bulk density and monthly climate indices; missing inputs leave the credit at zero.
    ''' </summary>
    Private Sub doCalculate_SoilMineralisationCredit()
        m_SMC = 0.0

        m_soilCNRatio = 0
        m_annualNMineralisation = 0
        'Find out if Starting C is to be measured or approximated
        If m_AnalyteResultOC.HasValue Then
            ' A lab organic C result takes priority over the non-tested value, which defaults to 0
            ' when empty.
            m_startingOrganicC = m_AnalyteResultOC
        Else
            m_startingOrganicC = convDecimal(m_localRecommendationSoilMate.NonTestedOrganicC, 0)  ' This value is showing % as you can't get 2000 kg systems in the field 'Non-Tested Organic C'
        End If


        ' Default values in case of an internal error
        m_startingOrganicN = 0
        m_SON = 0
        m_ASNM = 0
        m_sumMineralisationIndex = 0

        Dim locationSoilID As Decimal

        ' Test minimum conditions to computes

        If Not m_localRecommendationSoilMate.LocationID.HasValue Then Exit Sub
        If Not m_localRecommendationSoilMate.SampleDate.HasValue Then Exit Sub
        If Not m_localRecommendationSoilMate.HarvestDate.HasValue Then Exit Sub
        If Not m_localRecommendationSoilMate.BulkDensity.HasValue Then Exit Sub

        ' Declare variables for computations

        Dim sampleDate As DateTime = m_localRecommendationSoilMate.SampleDate.Value
        Dim harvestDate As DateTime = m_localRecommendationSoilMate.HarvestDate.Value

        ' Test for Sample before Harvest date
        If Not sampleDate < harvestDate Then Exit Sub

        Dim bulkDensity As Double = m_localRecommendationSoilMate.BulkDensity.Value

        ' Test for valid bulk density
        If bulkDensity <= 0.0 Then Exit Sub

        ' Find soil characteristics from Location and Soil

        m_localRecommendationSoilMate.getLocationSoil(m_soilCNRatio, m_annualNMineralisation, locationSoilID, m_startingOrganicN)

        ' Load corresponding climate information

        m_localRecommendation.LocationClimate.LoadLocation(m_localRecommendationSoilMate.LocationID.Value)
        ' Must use the public property recommendation instead of the
        ' localRecommendation variable

        ' Compute the ratio argument after testing for Zero values
        If m_soilCNRatio > 0 Then
            m_SON = m_startingOrganicC / m_soilCNRatio
        Else
            m_SON = 0
        End If

        ' Organic C 1.2 with ratio 12 gives 0.1; × BD 1.3 × 2% × 10000 gives 26 kg/ha per year.
        m_ASNM = m_SON * bulkDensity * (m_annualNMineralisation / 100) * 10000

        ' Year, month from

        Dim monthFrom As Integer = sampleDate.Month
        Dim monthTo As Integer = harvestDate.Month
        Dim yearFrom As Integer = sampleDate.Year
        Dim yearTo As Integer = harvestDate.Year
        ' The cutoff is the month of the date 31 days before harvest, so with a harvest in
        ' November the months are counted up to October.
        Dim myDate As Date = DateAdd(Microsoft.VisualBasic.DateInterval.Day, -31.0, harvestDate)
        Dim monthCutoff As Integer = myDate.Month
        If monthCutoff = 0 Then monthCutoff = 12
        ' A December cutoff comes from a January harvest, so the cutoff belongs to the year before
        ' harvest.
        If monthCutoff = 12 Then yearTo -= 1
        m_sumMineralisationIndex = 0
        ' Sums climate indices month by month, wrapping December to January. From March to a
        ' November harvest it adds March to September and stops when monthFrom reaches the October
        ' cutoff. From November to a March harvest (cutoff February) it adds November, December
        ' and January.
        Do
            Dim locationClimateMonth As LocationClimateMonth
            locationClimateMonth = m_localRecommendation.LocationClimate.Month(monthFrom)
            ' A month with no climate record adds nothing to the sum.
            If Not locationClimateMonth Is Nothing Then
                m_sumMineralisationIndex += locationClimateMonth.MineralisationIndex
            End If
            monthFrom += 1
            ' Stops once past the cutoff in the cutoff year, or when the sample year is already
            ' after the cutoff year; a sample taken in the cutoff month or later in that year
            ' therefore counts only its own month.
            If (monthFrom > monthCutoff And yearTo = yearFrom) Or yearTo < yearFrom Then
                Exit Do
            End If
            If monthFrom > 12 Then
                monthFrom = 1
                yearFrom += 1
            End If
        Loop Until monthFrom = monthCutoff And yearFrom = yearTo

        ' An annual mineralisation of 26 kg/ha with an index sum of 50 gives a credit of 26 × 50 /
        ' 100 = 13 kg/ha.
        m_SMC = m_ASNM * (m_sumMineralisationIndex / 100)

    End Sub
    ''' <summary>
    ''' Resets the conversion factor to the default and the expected factors to zero, finds the
    ''' crop's location row, then picks efficiency factors for each target protein.
    ''' </summary>
    Private Sub getCropLocation()
        '===================================
        'Search Crop Location
        '===================================

        m_cropLocationOK = False
        m_cropLocationID = 0
        m_PNCF = DefaultPNCF
        m_NHI = 0
        m_NFUE = 0

        ' First tries the record's location together with the current user's primary enterprise,
        ' and if that fails falls back to the row whose location and enterprise are both NULL.
        If m_localRecommendationSoilMate.LocationID.HasValue Then
            getCropLocationDetail(" = " & CStr(m_localRecommendationSoilMate.LocationID.Value), " = " & CStr(g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID))
        End If

        If Not m_cropLocationOK Then
            getCropLocationDetail("IS NULL", "IS NULL")
        End If

        If m_cropLocationOK Then
            '===================================
            'Search Crop Location NEFF
            '===================================

            Dim strSQL As String
            ' Rows are ascending by GrainProtein so each scan can stop at the first row above the
            ' target.
            strSQL = "SELECT * FROM CropLocationNEfficency"
            strSQL &= " WHERE CropLocationID = " & CStr(m_cropLocationID)
            strSQL &= " ORDER BY GrainProtein"
            Dim dt As DataTable = m_dataUtil.getData(strSQL)
            If dt Is Nothing Then
                Windows.Forms.MessageBox.Show("Error getting CropLocationNEfficency - " + m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            Dim r2 As DataRow = Nothing
            Dim r1 As DataRow = Nothing
            Dim r As DataRow
            ' Picks the last row at or below the target: with rows 9, 10 and 11 and target 10.5,
            ' the scan stops at 11 and keeps 10; a target of 8 is below every row and takes the
            ' first row.
            For Each r In dt.Rows
                r1 = r2
                r2 = r
                If m_tp < r("GrainProtein") Then
                    ' Correct values
                    If r1 Is Nothing Then r1 = r2
                    Exit For
                End If
            Next
            ' A target at or above the last row, say 12, finishes the scan without stopping, so
            ' the last row is used.
            If Not r2 Is Nothing AndAlso Not m_tp < r2("GrainProtein") Then r1 = r2

            ' With no rows the expected factors stay 0, which gives zero NTE and zero demand.
            If Not r1 Is Nothing Then
                m_NHI = r1("NHarvestIndex")
                m_NFUE = r1("NFertUseEfficency")
            End If

            r2 = Nothing
            r1 = Nothing
            For Each r In dt.Rows
                r1 = r2
                r2 = r
                If m_tpLow < r("GrainProtein") Then
                    ' Correct values
                    If r1 Is Nothing Then r1 = r2
                    Exit For
                End If
            Next
            If Not r2 Is Nothing AndAlso Not m_tpLow < r2("GrainProtein") Then r1 = r2

            If Not r1 Is Nothing Then
                m_NHILow = r1("NHarvestIndex")
                m_NFUELow = r1("NFertUseEfficency")
            End If

            r2 = Nothing
            r1 = Nothing
            For Each r In dt.Rows
                r1 = r2
                r2 = r
                If m_tpHigh < r("GrainProtein") Then
                    ' Correct values
                    If r1 Is Nothing Then r1 = r2
                    Exit For
                End If
            Next
            If Not r2 Is Nothing AndAlso Not m_tpHigh < r2("GrainProtein") Then r1 = r2

            If Not r1 Is Nothing Then
                m_NHIHigh = r1("NHarvestIndex")
                m_NFUEHigh = r1("NFertUseEfficency")
            End If
        End If


    End Sub

    ''' <summary>
    ''' LocationID and EnterpriseID are condition fragments appended after the column names, either
    ''' " = " with a value or "IS NULL".
    ''' </summary>
    Private Sub getCropLocationDetail(ByVal LocationID As String, ByVal EnterpriseID As String)
        '===================================
        'Search Crop Location
        '===================================

        Dim strSQL As String
        strSQL = "SELECT * FROM CropLocation"
        strSQL &= " WHERE CropID = " & CStr(m_localRecommendationEvaluation.Evaluation.CropID)
        strSQL &= " AND LocationID " & LocationID
        strSQL &= " AND EnterpriseID  " & EnterpriseID
        Dim dt As DataTable = m_dataUtil.getData(strSQL)
        If dt Is Nothing Then
            Windows.Forms.MessageBox.Show("Error getting CropLocation - " + m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            ' More than one match is reported and leaves m_cropLocationOK False, the same as no
            ' match, so the caller falls back or keeps the defaults.
            If dt.Rows.Count > 1 Then
                Windows.Forms.MessageBox.Show("Error getting CropLocation - To many entries ", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ElseIf dt.Rows.Count = 1 Then
                Dim r As DataRow = dt.Rows(0)
                m_cropLocationOK = True
                m_cropLocationID = r("CropLocationID")
                m_PNCF = r("ProteinToNConversion")
            End If
        End If


    End Sub
    Public ReadOnly Property AnnualNMineralisation() As Decimal
        Get
            Return m_annualNMineralisation
        End Get
    End Property

    ''' <summary>
    ''' NTE as a percentage with one decimal: 0.4 gives 40.
    ''' </summary>
    Public ReadOnly Property NTE() As Double
        Get
            Return Math.Round(m_NTE * 100.0, 1)
        End Get
    End Property

    Public ReadOnly Property SoilCNRatio() As Decimal
        Get
            Return m_soilCNRatio
        End Get
    End Property

    Public ReadOnly Property StartingOrganicC() As Decimal
        Get
            Return m_startingOrganicC
        End Get
    End Property

    Public ReadOnly Property GND() As Double
        Get
            Return Math.Round(m_GND, 2)
        End Get
    End Property

    Public ReadOnly Property GNDLow() As Double
        Get
            Return Math.Round(m_GNDLow, 2)
        End Get
    End Property

    Public ReadOnly Property GNDHigh() As Double
        Get
            Return Math.Round(m_GNDHigh, 2)
        End Get
    End Property
    Public ReadOnly Property CND() As Double
        Get
            Return Math.Round(m_CND, 2)
        End Get
    End Property
    Public ReadOnly Property CNDLow() As Double
        Get
            Return Math.Round(m_CNDLow, 2)
        End Get
    End Property
    Public ReadOnly Property CNDHigh() As Double
        Get
            Return Math.Round(m_CNDHigh, 2)
        End Get
    End Property
    Public ReadOnly Property SMN() As Double
        Get
            Return Math.Round(m_SMN, 2)
        End Get
    End Property

    Public ReadOnly Property RC() As Double
        Get
            Return Math.Round(m_RC, 2)
        End Get
    End Property

    Public ReadOnly Property SMC() As Double
        Get
            Return Math.Round(m_SMC, 2)
        End Get
    End Property

    Public ReadOnly Property MC() As Double
        Get
            Return Math.Round(m_MC, 2)
        End Get
    End Property

    ''' <summary>
    ''' Negative recommendations, where credits exceed demand, are reported as 0.
    ''' </summary>
    Public ReadOnly Property CNR() As Double
        Get
            If m_CNR < 0 Then
                Return 0
            Else
                Return m_CNR
            End If
        End Get
    End Property

    Public ReadOnly Property CNRLow() As Double
        Get
            If m_CNRLow < 0 Then
                Return 0
            Else
                Return m_CNRLow
            End If
        End Get
    End Property

    Public ReadOnly Property CNRHigh() As Double
        Get
            If m_CNRHigh < 0 Then
                Return 0
            Else
                Return m_CNRHigh
            End If
        End Get
    End Property

    Public ReadOnly Property GrowthStage() As String
        Get
            Return m_growthStage
        End Get
    End Property

    ''' <summary>
    ''' Callers get the array itself, so changes they make alter this model's values until the next
    ''' loadResults creates new arrays.
    ''' </summary>
    Public ReadOnly Property MineralNDepth() As Decimal()
        Get
            Return m_MineralN
        End Get
    End Property

    ''' <summary>
    ''' Runs the full calculation on every call, then builds display rows of name, expected value
    ''' and unit with low and high values, followed by per-depth lab rows and soil parameters.
    ''' </summary>
    Public Function getProperties(Optional ByVal Recalc As Boolean = True) As System.Collections.Generic.List(Of EvalModelPropertyPlus)
        doCalculate()

        Dim evalModelProperties As New System.Collections.Generic.List(Of EvalModelPropertyPlus)

        evalModelProperties.Add(New EvalModelPropertyPlus(New EvalModelProperty("Target Yield", Format(m_ty, "0.0"), "t/ha"), m_tyLow, m_tyHigh))
        evalModelProperties.Add(New EvalModelPropertyPlus(New EvalModelProperty("Target Protein", Format(m_tp, "0.0"), "%"), m_tpLow, m_tpHigh))
        evalModelProperties.Add(New EvalModelPropertyPlus(New EvalModelProperty("Crop N Recommendation", CNR, "kg/ha"), CNRLow, CNRHigh))
        evalModelProperties.Add(New EvalModelPropertyPlus(New EvalModelProperty("Estimated N% in Whole Tops", InCropN_Expected.PctEstimatedNWholeTops, "%"), InCropN_Low.PctEstimatedNWholeTops, InCropN_High.PctEstimatedNWholeTops))
        ' PctTotalDM is a fraction, so it is multiplied by 100 for display: 0.23 becomes 23.
        evalModelProperties.Add(New EvalModelPropertyPlus(New EvalModelProperty("Estimated % of Total DM", InCropN_Expected.PctTotalDM * 100, "%"), InCropN_Low.PctTotalDM * 100, InCropN_High.PctTotalDM * 100))

        Dim temp1 As String = ""
        Dim temp2 As String = ""
        Dim temp3 As String = ""

        ' DM and tops N become strings rounded to one and two decimals, and stay empty when there
        ' is no estimate.
        If InCropN_Expected.EstimatedDMAboveGround.HasValue Then temp1 = CStr(Math.Round(InCropN_Expected.EstimatedDMAboveGround.Value, 1))
        If InCropN_Low.EstimatedDMAboveGround.HasValue Then temp2 = CStr(Math.Round(InCropN_Low.EstimatedDMAboveGround.Value, 1))
        If InCropN_High.EstimatedDMAboveGround.HasValue Then temp3 = CStr(Math.Round(InCropN_High.EstimatedDMAboveGround.Value, 1))
        Dim temp21 As String = ""
        Dim temp22 As String = ""
        Dim temp23 As String = ""
        If InCropN_Expected.EstimatedNTops.HasValue Then temp21 = CStr(Math.Round(InCropN_Expected.EstimatedNTops.Value, 2))
        If InCropN_Low.EstimatedNTops.HasValue Then temp22 = CStr(Math.Round(InCropN_Low.EstimatedNTops.Value, 2))
        If InCropN_High.EstimatedNTops.HasValue Then temp23 = CStr(Math.Round(InCropN_High.EstimatedNTops.Value, 2))
        evalModelProperties.Add(New EvalModelPropertyPlus(New EvalModelProperty("Estimated Aboveground DM", temp1, "t/ha"), temp1, temp1))
        evalModelProperties.Add(New EvalModelPropertyPlus(New EvalModelProperty("Estimated N in Tops", temp21, "kg/ha"), temp22, temp23))

        Dim temp11 As String = ""
        Dim temp12 As String = ""
        Dim temp13 As String = ""

        ' Soil N required is shown rounded to whole kg/ha, or left empty when it is Nothing.
        If InCropN_Expected.NRequired.HasValue Then temp11 = Math.Round(InCropN_Expected.NRequired.Value, 0).ToString
        If InCropN_Low.NRequired.HasValue Then temp12 = Math.Round(InCropN_Low.NRequired.Value, 0).ToString
        If InCropN_High.NRequired.HasValue Then temp13 = Math.Round(InCropN_High.NRequired.Value, 0).ToString
        evalModelProperties.Add(New EvalModelPropertyPlus(New EvalModelProperty("Soil N required @NUptEff", temp11, "kg/ha"), temp12, temp13))

        evalModelProperties.Add(New EvalModelPropertyPlus(New EvalModelProperty("Grain N Demand/Removal", Math.Round(m_GND, 2), "kg/ha"), Math.Round(m_GNDLow, 2), Math.Round(m_GNDHigh, 2)))
        evalModelProperties.Add(New EvalModelPropertyPlus(New EvalModelProperty("Crop N Demand", CND, "kg/ha"), CNDLow, CNDHigh))
        evalModelProperties.Add(New EvalModelPropertyPlus(New EvalModelProperty("Soil Mineral N", SMN, "kg/ha"), SMN, SMN))
        evalModelProperties.Add(New EvalModelPropertyPlus(New EvalModelProperty("Rotation Credits", RC, "kg/ha"), RC, RC))
        evalModelProperties.Add(New EvalModelPropertyPlus(New EvalModelProperty("Soil Mineralisation Credits", SMC, "kg/ha"), SMC, SMC))
        evalModelProperties.Add(New EvalModelPropertyPlus(New EvalModelProperty("Manure Credits", MC, "kg/ha"), MC, MC))
        ' A blank row followed by a heading row separates the results from the lab inputs.
        evalModelProperties.Add(New EvalModelPropertyPlus(New EvalModelProperty("", Nothing, Nothing), "", ""))
        evalModelProperties.Add(New EvalModelPropertyPlus(New EvalModelProperty("Lab Results and Soil Parameters", Nothing, Nothing), "", ""))

        ' NTE fractions are shown as percentages with one decimal for each bound.
        evalModelProperties.Add(New EvalModelPropertyPlus(New EvalModelProperty("Estimated NTE", Math.Round(m_NTE * 100.0, 1), "%"), Math.Round(m_NTELow * 100.0, 1), Math.Round(m_NTEHigh * 100.0, 1)))

        Dim strDepth As String
        ' Lists every slot up to m_labResultCount, each labelled with its from-to depth in cm.
        For lp As Integer = 0 To m_labResultCount
            strDepth = CStr(m_sampleDepthFrom(lp)) & "-" & CStr(m_sampleDepthTo(lp)) & "cm"

            evalModelProperties.Add(New EvalModelPropertyPlus(New EvalModelProperty("NO3-N " & strDepth, m_AnalyteResultNO3(lp), "mg/kg"), 0, 0))
            evalModelProperties.Add(New EvalModelPropertyPlus(New EvalModelProperty("NH4-N " & strDepth, m_AnalyteResultNH4(lp), "mg/kg"), 0, 0))
            evalModelProperties.Add(New EvalModelPropertyPlus(New EvalModelProperty("BD " & strDepth, m_bulkDensity(lp), Nothing), 0, 0))
        Next
        evalModelProperties.Add(New EvalModelPropertyPlus(New EvalModelProperty("Starting OC", Format(m_startingOrganicC, "0.0"), "%"), 0, 0))
        evalModelProperties.Add(New EvalModelPropertyPlus(New EvalModelProperty("C/N Ratio", m_soilCNRatio, Nothing), 0, 0))

        Return evalModelProperties

    End Function

    ''' <summary>
    ''' Follows the same preference as the mineralisation credit (lab result, then non-tested value)
    ''' but returns Nothing rather than 0 when neither exists.
    ''' </summary>
    Public Function getOCPcnt() As Decimal?
        If m_AnalyteResultOC.HasValue Then
            Return CDec(m_AnalyteResultOC)
        Else
            If m_localRecommendationSoilMate.NonTestedOrganicC.HasValue Then
                Return m_localRecommendationSoilMate.NonTestedOrganicC
            Else
                Return Nothing
            End If
        End If

    End Function


#Region "CropN"
    ''' <summary>
    ''' One case's in-crop result: stage code and description, N% in whole tops, fraction of total
    ''' DM, and DM, tops N and soil N required, which are Nothing when they cannot be estimated.
    ''' </summary>
    Public Structure InCropN
        Public MainID As Integer
        Public GrowthStageDescription As String    ' work around on m_growthstage
        Public PctEstimatedNWholeTops As Decimal
        Public PctTotalDM As Decimal
        Public EstimatedDMAboveGround As Nullable(Of Decimal)    ' in t/ha
        Public EstimatedNTops As Nullable(Of Decimal)            ' in kg/ha
        Public NRequired As Nullable(Of Decimal)    ' in kg/ha
    End Structure
#End Region

End Class
End Namespace
