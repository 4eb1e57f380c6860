' Computes phosphorus, potassium and sulphur fertiliser rates for a pasture recommendation. It
' combines soil lab results with pasture composition, rainfall zone, soil texture, stocking rate
' target and build-up period. Constructors gather inputs in one of two ways: from a scenario,
' through loadResults plus supplied parameters or a stored record, or from a stored record keyed
' by a prelogged lab test id. getLookups then fills coefficients from the WA reference tables.
' calculateModel reloads those lookups and derives targets, capital and maintenance rates, and
' combined model rates. The P, K and S status texts, updateAnalyte and getProperties read fields
' that calculateModel sets, so it must run before them.
Imports SoilMate.Recommendation
Imports SoilMate.Linq
Imports WABroadacre.linq
Imports SoilMate.Data
Imports SoilMate.Labtest

Namespace EvaluationModel

    Public Class EvaluationModelWABAcrePasture

        Implements IEvaluationModel

        ''' <summary>
        ''' These four scenario objects are set only by the scenario constructors, walking scenario
        ''' to evaluation to recommendation to SoilMate record; the other two constructors leave
        ''' them Nothing.
        ''' </summary>
        Private m_localRecommendationEvaluationScenario As localRecommendationEvaluationScenario
        Private m_localRecommendation As localRecommendation
        Private m_localRecommendationSoilMate As localRecommendationSoilMate
        Private m_localRecommendationEvaluation As localRecommendationEvaluation


#Region "Model Parameters"

        Private m_labResultCount As Integer

        ''' <summary>
        ''' Keys into the pasture composition and rainfall zone reference tables; getLookups reads
        ''' them each time it runs.
        ''' </summary>
        Private m_PastureComposition As Integer
        Private m_RainfallZone As Integer
        ''' <summary>
        ''' Multiplies the per-unit maintenance P, K and S coefficients to give maintenance rates.
        ''' </summary>
        Private m_StockingRateTarget As Decimal
        Private m_TargetSoilBuildupRate As Decimal
        ''' <summary>
        ''' Divisor that spreads capital P and K over the build-up period; calculateModel skips the
        ''' division when it is zero.
        ''' </summary>
        Private m_BuildUpPeriod As Decimal

#End Region


#Region "Input Parameters"
        ' SoilTexture KFactors / Criticals

        Private m_SoilTexture As System.Nullable(Of Integer)

#End Region

#Region "Input Lab Results"

        ' Lab results Colwell 
        Private m_AnalyteResultPBI As Decimal
        ''' <summary>
        ''' Filled by loadResults; a missing lab value becomes 0 through the getNullableDouble
        ''' default.
        ''' </summary>
        Private m_AnalyteResultPColwell As Decimal
        Private m_AnalyteResultKColwell As Decimal
        ''' <summary>
        ''' Held as Double, unlike the other analytes; it is compared against the Decimal S target.
        ''' </summary>
        Private m_AnalyteResultS As Double

#End Region

#Region " Output Values"

        ' Phosphorous and Potassium
        Private m_PTarget As Decimal
        ''' <summary>
        ''' Colwell P still needed to reach the target, never negative.
        ''' </summary>
        Private m_PIncrease As Decimal
        ''' <summary>
        ''' P needed to raise soil P by PIncrease, scaled by a PBI-dependent factor.
        ''' </summary>
        Private m_PCapital As Decimal
        ''' <summary>
        ''' Capital P per year of the build-up period.
        ''' </summary>
        Private m_PAnnualCapitalRate As Decimal
        ''' <summary>
        ''' Stocking-rate-based P maintenance, or zero when soil P is well above target.
        ''' </summary>
        Private m_PMaintenanceRate As Decimal

        ''' <summary>
        ''' K counterparts of the P results, built from texture and composition factors instead of
        ''' PBI curves.
        ''' </summary>
        Private m_KTarget As Decimal
        Private m_KIncrease As Decimal
        Private m_KCapital As Decimal
        Private m_KAnnualCapitalRate As Decimal
        Private m_KMaintenanceRate As Decimal

        ' Sulphur
        Private m_STarget As Decimal


#End Region

#Region " Output Values - Must be calculated or provided by evaluation model"

        ' Kg/ha
        Private m_PRate_Model As Double
        ''' <summary>
        ''' Model rates combine capital and maintenance; maintenance rates hold only the maintenance
        ''' part.
        ''' </summary>
        Private m_PRate_Maintenance As Double

        ' kg/ha
        Private m_KRate_Model As Double
        ''' <summary>
        ''' Maintenance-only K rate, copied from m_KMaintenanceRate.
        ''' </summary>
        Private m_KRate_Maintenance As Double

        ' S (KCl40)
        Private m_SRate_Model As Double
        ''' <summary>
        ''' S maintenance from stocking rate and rainfall zone; it is computed but not written back
        ''' by updateAnalyte.
        ''' </summary>
        Private m_SRate_Maintenance As Double

#End Region

#Region " Lookups "

        ''' <summary>
        ''' Coefficients of the critical Colwell P curve a + b·PBI^c, taken from the pasture
        ''' constant rows named a, b and c.
        ''' </summary>
        Private m_CritColwellPBI_a As Double
        Private m_CritColwellPBI_b As Double
        Private m_CritColwellPBI_c As Double

        ''' <summary>
        ''' Coefficients of the capital rate factor (a·b + c·PBI^d)/(b + PBI^d), from the pasture
        ''' constant rows a to d.
        ''' </summary>
        Private m_ColwellCapitalRate_a As Double
        Private m_ColwellCapitalRate_b As Double
        Private m_ColwellCapitalRate_c As Double
        Private m_ColwellCapitalRate_d As Double

        ''' <summary>
        ''' Maintenance P per unit of stocking rate for the chosen pasture composition.
        ''' </summary>
        Private m_PastureCompostion_MaintP As Double

        ''' <summary>
        ''' Composition multiplier on the texture critical K, plus the composition's S target.
        ''' </summary>
        Private m_PastureComposition_CritK As Double
        Private m_PastureComposition_TargetS As Double

        ''' <summary>
        ''' Per-texture critical K, capital K per mg/kg of increase, and maintenance K per unit of
        ''' stocking rate.
        ''' </summary>
        Private m_Texture_CritK As Double
        Private m_Texture_CapitalK As Double
        Private m_Texture_MaintK As Double

        ''' <summary>
        ''' Rainfall zone intercept and slope for the S rate, and maintenance S per unit of stocking
        ''' rate.
        ''' </summary>
        Private m_RainfallZone_a As Double
        Private m_RainfallZone_b As Double
        Private m_RainfallZone_MaintS As Double

#End Region


#Region "Properties"
        ' Input
        Public Property PastureComposition() As Integer
            Get
                Return m_PastureComposition
            End Get
            Set(ByVal Value As Integer)
                m_PastureComposition = Value
            End Set
        End Property

        Public Property RainfallZone() As Integer
            Get
                Return m_RainfallZone
            End Get
            Set(ByVal Value As Integer)
                m_RainfallZone = Value
            End Set
        End Property

        Public Property StockingRateTarget() As Decimal
            Get
                Return m_StockingRateTarget
            End Get
            Set(ByVal Value As Decimal)
                m_StockingRateTarget = Value
            End Set
        End Property


        Public Property TargetSoilBuildupRate() As Decimal
            Get
                Return m_TargetSoilBuildupRate
            End Get
            Set(ByVal Value As Decimal)
                m_TargetSoilBuildupRate = Value
            End Set
        End Property

        Public Property BuildUpPeriod() As Decimal
            Get
                Return m_BuildUpPeriod
            End Get
            Set(ByVal Value As Decimal)
                m_BuildUpPeriod = Value
            End Set
        End Property

        ''' <summary>
        ''' Set only by loadResults; the prelogged-ID and parameterless constructors leave it 0.
        ''' </summary>
        Public ReadOnly Property PBI() As Decimal
            Get
                Return m_AnalyteResultPBI
            End Get
        End Property


        Public ReadOnly Property PColwell() As Decimal
            Get
                Return m_AnalyteResultPColwell
            End Get
        End Property

        Public ReadOnly Property KColwell() As Decimal
            Get
                Return m_AnalyteResultKColwell
            End Get
        End Property

        Public ReadOnly Property SKCl40() As Double
            Get
                Return m_AnalyteResultS
            End Get
        End Property

        ''' <summary>
        ''' Changing this does not refresh texture coefficients until getLookups runs, which
        ''' calculateModel does first.
        ''' </summary>
        Public Property SoilTexture() As System.Nullable(Of Integer)
            Get
                Return m_SoilTexture
            End Get
            Set(ByVal Value As System.Nullable(Of Integer))
                m_SoilTexture = Value
            End Set
        End Property

        'Results

        Public ReadOnly Property PTarget() As Decimal
            Get
                Return m_PTarget
            End Get

        End Property

        Public ReadOnly Property PIncrease() As Decimal
            Get
                Return m_PIncrease
            End Get

        End Property

        Public ReadOnly Property PCapital() As Decimal
            Get
                Return m_PCapital
            End Get

        End Property

        Public ReadOnly Property PAnnualCapitalRate() As Decimal
            Get
                Return m_PAnnualCapitalRate
            End Get
        End Property

        Public ReadOnly Property PMaintenanceRate() As Decimal
            Get
                Return m_PMaintenanceRate
            End Get
        End Property

        Public ReadOnly Property KTarget() As Decimal
            Get
                Return m_KTarget
            End Get

        End Property

        Public ReadOnly Property KIncrease() As Decimal
            Get
                Return m_KIncrease
            End Get
        End Property
        Public ReadOnly Property KCapital() As Decimal
            Get
                Return m_KCapital
            End Get

        End Property

        Public ReadOnly Property KAnnualCapitalRate() As Decimal
            Get
                Return m_KAnnualCapitalRate
            End Get
        End Property

        Public ReadOnly Property KMaintenanceRate() As Decimal
            Get
                Return m_KMaintenanceRate
            End Get
        End Property

        Public ReadOnly Property STarget() As Decimal
            Get
                Return m_STarget
            End Get
        End Property

        Public ReadOnly Property SRate() As Double
            Get
                Return m_SRate_Model
            End Get
        End Property

        Public ReadOnly Property SRateMaintenance() As Double
            Get
                Return m_SRate_Maintenance
            End Get
        End Property


        ' Lookups
        Public ReadOnly Property CritColwellPBI_a() As Double
            Get
                Return m_CritColwellPBI_a
            End Get
        End Property

        Public ReadOnly Property PRate() As Double
            Get
                Return m_PRate_Model
            End Get
        End Property

        Public ReadOnly Property KRate() As Double
            Get
                Return m_KRate_Model
            End Get
        End Property

        Public ReadOnly Property CritColwellPBI_b() As Double
            Get
                Return m_CritColwellPBI_b
            End Get
        End Property

        Public ReadOnly Property CritColwellPBI_c() As Double
            Get
                Return m_CritColwellPBI_c
            End Get
        End Property


        Public ReadOnly Property ColwellCapitalRate_a() As Double
            Get
                Return m_ColwellCapitalRate_a
            End Get
        End Property


        Public ReadOnly Property ColwellCapitalRate_b() As Double
            Get
                Return m_ColwellCapitalRate_b
            End Get
        End Property


        Public ReadOnly Property ColwellCapitalRate_c() As Double
            Get
                Return m_ColwellCapitalRate_c
            End Get
        End Property

        Public ReadOnly Property ColwellCapitalRate_d() As Double
            Get
                Return m_ColwellCapitalRate_d
            End Get
        End Property


        Public ReadOnly Property PastureComposition_MaintP() As Double
            Get
                Return m_PastureCompostion_MaintP
            End Get
        End Property

        Public ReadOnly Property PastureComposition_CritK() As Double
            Get
                Return m_PastureComposition_CritK
            End Get
        End Property

        Public ReadOnly Property PastureComposition_TargetS() As Double
            Get
                Return m_PastureComposition_TargetS
            End Get
        End Property


        Public ReadOnly Property Texture_CritK() As Double
            Get
                Return m_Texture_CritK
            End Get
        End Property


        Public ReadOnly Property Texture_CapitalK() As Double
            Get
                Return m_Texture_CapitalK
            End Get
        End Property


        Public ReadOnly Property Texture_MaintK() As Double
            Get
                Return m_Texture_MaintK
            End Get
        End Property


        Public ReadOnly Property RainfallZone_a() As Double
            Get
                Return m_RainfallZone_a
            End Get
        End Property

        ''' <summary>
        ''' Queries the reference table on every read instead of using a stored value.
        ''' </summary>
        Public ReadOnly Property PBIStatus() As String
            Get
                Return getPBIStatus()

            End Get
        End Property

        ''' <summary>
        ''' Before calculateModel the P target is 0, so any non-negative Colwell P reports that a
        ''' response is unlikely.
        ''' </summary>
        Public ReadOnly Property PStatus() As String
            Get
                Return getPStatus()

            End Get
        End Property

        Public ReadOnly Property KStatus() As String
            Get
                Return getKStatus()

            End Get
        End Property

        Public ReadOnly Property SStatus() As String
            Get
                Return getSStatus()

            End Get
        End Property

        Public ReadOnly Property RainfallZone_b() As Double
            Get
                Return m_RainfallZone_b
            End Get
        End Property


        Public ReadOnly Property RainfallZone_MaintS() As Double
            Get
                Return m_RainfallZone_MaintS
            End Get
        End Property

        Private m_labtestpreloggedid As Integer
        ''' <summary>
        ''' Set by the prelogged-ID constructor to choose the stored inputs; nothing else in the
        ''' class reads it afterwards.
        ''' </summary>
        Public Property LabTestPreloggedID() As Integer
            Get
                Return m_labtestpreloggedid
            End Get
            Set(value As Integer)
                m_labtestpreloggedid = value
            End Set
        End Property
#End Region


#Region " Private functions "


        ''' <summary>
        ''' Sorts S into three bands around the target, with 1.5× target as the upper edge. With
        ''' target 8, a result of 10 is adequate, while 12 meets 8 × 1.5 and reports a response
        ''' unlikely.
        ''' </summary>
        Private Function getSStatus() As String
            getSStatus = ""

            If m_AnalyteResultS < m_STarget Then
                getSStatus = "Less than optimum"

            ElseIf m_AnalyteResultS >= m_STarget * 1.5 Then
                getSStatus = "Response to S unlikely"

            Else
                getSStatus = "In adequate range"

            End If


        End Function

        ''' <summary>
        ''' Same three bands as S, against the K target from the latest calculateModel.
        ''' </summary>
        Private Function getKStatus() As String

            getKStatus = ""

            If m_AnalyteResultKColwell < m_KTarget Then
                getKStatus = "Less than optimum"

            ElseIf m_AnalyteResultKColwell >= m_KTarget * 1.5 Then
                getKStatus = "Response to K unlikely"

            Else
                getKStatus = "In adequate range"

            End If

        End Function

        ''' <summary>
        ''' Same three bands, against the PBI-derived P target.
        ''' </summary>
        Private Function getPStatus() As String

            getPStatus = ""

            If m_AnalyteResultPColwell < m_PTarget Then
                getPStatus = "Less than optimum"

            ElseIf m_AnalyteResultPColwell >= m_PTarget * 1.5 Then
                getPStatus = "Response to P unlikely"

            Else
                getPStatus = "In adequate range"

            End If

        End Function


        ''' <summary>
        ''' Treats each reference PBI value as an upper bound and picks the smallest one at or above
        ''' the measured PBI. With thresholds 15, 35 and 70, a PBI of 40 takes the 70 row. A PBI
        ''' above every threshold gives an empty string.
        ''' </summary>
        Private Function getPBIStatus() As String
            getPBIStatus = ""
            Using db As New WABroadacre.linq.WABroadacre_linqDataContext(g_connectionString)
                Dim statuses = From x In db.Ref_WA_PBIStatus
                                Where m_AnalyteResultPBI <= x.PBI
                                Order By x.PBI Ascending
                                Select x

                Dim r As Ref_WA_PBIStatus


                r = statuses.FirstOrDefault
                If r IsNot Nothing Then
                    getPBIStatus = r.Status
                End If

            End Using

        End Function

        ''' <summary>
        ''' Reloads lookups first so that changes to PastureComposition, SoilTexture or RainfallZone
        ''' through properties take effect. Each later step reads fields set by earlier ones, so the
        ''' order of the blocks matters.
        ''' </summary>
        Public Sub calculateModel() Implements IEvaluationModel.calculateModel

            getLookups()

            ' Critical Colwell P rises with PBI. For example, a=10, b=2, c=0.5 and PBI 100 give 10
            ' + 2·10 = 30. Math.Pow works in Double and the result narrows to Decimal.
            m_PTarget = m_CritColwellPBI_a + (m_CritColwellPBI_b * (Math.Pow(m_AnalyteResultPBI, m_CritColwellPBI_c)))

            ' P Increase
            If m_PTarget - m_AnalyteResultPColwell > 0 Then
                m_PIncrease = m_PTarget - m_AnalyteResultPColwell
            Else
                m_PIncrease = 0
            End If

            ' P Capital
            m_PCapital = m_PIncrease * (((m_ColwellCapitalRate_a * m_ColwellCapitalRate_b) + (m_ColwellCapitalRate_c * Math.Pow(m_AnalyteResultPBI, m_ColwellCapitalRate_d))) / (m_ColwellCapitalRate_b + (Math.Pow(m_AnalyteResultPBI, m_ColwellCapitalRate_d))))

            ' Annual capital rate
            If m_BuildUpPeriod <> 0 Then
                ' PCapital, computed just above, is PIncrease times (a·b + c·PBI^d)/(b + PBI^d);
                ' that factor moves from a toward c as PBI grows. With a zero period the annual
                ' rate keeps its earlier value, initially 0.
                m_PAnnualCapitalRate = m_PCapital / m_BuildUpPeriod
            End If

            ' P maintenance stops once soil P reaches 125% of target. With a target of 30, a
            ' Colwell P of 37.5 or more gives 0.
            If m_AnalyteResultPColwell >= (m_PTarget * 1.25) Then
                m_PMaintenanceRate = 0

            Else
                m_PMaintenanceRate = (m_StockingRateTarget * m_PastureCompostion_MaintP)
            End If

            ' Potassium
            m_KTarget = (m_Texture_CritK * m_PastureComposition_CritK)


            ' The K target set above is the texture factor times the composition factor, so a
            ' missing texture row leaves it 0. For example, 50 × 1.2 = 60, and a measured 45 gives
            ' an increase of 15.
            If m_AnalyteResultKColwell < m_KTarget Then
                m_KIncrease = m_KTarget - m_AnalyteResultKColwell

            Else
                m_KIncrease = 0
            End If

            ' Unlike P, capital K is linear in the increase through one texture coefficient.
            m_KCapital = m_KIncrease * m_Texture_CapitalK

            ' Annual capital rate
            If m_BuildUpPeriod <> 0 Then
                ' As for P, a zero build-up period leaves the annual K rate unchanged.
                m_KAnnualCapitalRate = m_KCapital / m_BuildUpPeriod
            End If

            ' K maintenance stops only when K is strictly above 120% of target, unlike P's ≥125%
            ' test. With a target of 60, a K of 72 still gets maintenance.
            If m_AnalyteResultKColwell > m_KTarget * 1.2 Then
                m_KMaintenanceRate = 0
            Else
                m_KMaintenanceRate = (m_StockingRateTarget * m_Texture_MaintK)
            End If

            ' Sulphur
            m_STarget = (m_PastureComposition_TargetS)


            ' Capital P under 0.1 kg/ha is dropped. An annual capital rate of 0.05 leaves the
            ' model rate equal to maintenance alone.
            If m_PAnnualCapitalRate < 0.1 Then
                m_PRate_Model = m_PMaintenanceRate
            Else
                m_PRate_Model = m_PAnnualCapitalRate + m_PMaintenanceRate
            End If


            ' The maintenance rate is kept separately so callers can show it beside the combined
            ' model rate.
            m_PRate_Maintenance = m_PMaintenanceRate

            ' Maintenance k
            m_KRate_Model = m_KAnnualCapitalRate + m_KMaintenanceRate
            ' The K model rate set above always adds capital and maintenance, with no
            ' small-capital cutoff like P's.
            m_KRate_Maintenance = m_KMaintenanceRate



            ' S
            If m_AnalyteResultS < m_STarget Then ' m_AnalyteResultS = KCl40
                ' S is applied only below target, as the zone intercept plus slope times half the
                ' KCl40 value. For example, a=5, b=−0.5 and S=6 give 5 − 1.5 = 3.5.
                m_SRate_Model = (m_RainfallZone_a + (m_RainfallZone_b * m_AnalyteResultS * 0.5))
            Else
                ' The S maintenance below is computed whether or not this branch applies.
                m_SRate_Model = 0
            End If

            'StockingRateTarget RainfallZone_MaintS 
            m_SRate_Maintenance = m_StockingRateTarget * m_RainfallZone_MaintS

        End Sub


        ''' <summary>
        ''' Returns False on any exception. Fields assigned before the failure keep their new
        ''' values, and later ones keep their old ones.
        ''' </summary>
        Public Function loadResults() As Boolean Implements IEvaluationModel.loadResults
            Try


                ' Load soil Texture from crop model ( based on SoilMAte crop vs Model crop )
                If (m_localRecommendationSoilMate.SoilTextureID.HasValue) Then
                    ' Only a non-null, non-zero texture ID from the SoilMate record replaces the
                    ' current texture; otherwise the texture stays as it was.
                    If (m_localRecommendationSoilMate.SoilTextureID <> 0) Then
                        Me.m_SoilTexture = m_localRecommendationSoilMate.SoilTextureID
                    End If
                End If

                ' Use SoilMate crop to get values
                m_AnalyteResultPBI = DataUtil.getNullableDouble(m_localRecommendationEvaluation.getAnalyteValue(EvalModels.SoilMate_WABAcrePasture, EvalModelParameters.PBI_LAB, Nothing), 0)
                ' Each analyte is fetched for this model's own parameter code and defaults to 0
                ' when absent.
                m_AnalyteResultPColwell = DataUtil.getNullableDouble(m_localRecommendationEvaluation.getAnalyteValue(EvalModels.SoilMate_WABAcrePasture, EvalModelParameters.P_LAB, Nothing), 0)
                m_AnalyteResultKColwell = DataUtil.getNullableDouble(m_localRecommendationEvaluation.getAnalyteValue(EvalModels.SoilMate_WABAcrePasture, EvalModelParameters.K_LAB, Nothing), 0)
                m_AnalyteResultS = DataUtil.getNullableDouble(m_localRecommendationEvaluation.getAnalyteValue(EvalModels.SoilMate_WABAcrePasture, EvalModelParameters.S_LAB, Nothing), 0)

                Return True

            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Returns Nothing, so this model exposes no separate evaluation object.
        ''' </summary>
        Public Function objectEvalModel() As Object Implements IEvaluationModel.objectEvalModel
            Return Nothing
        End Function

        ''' <summary>
        ''' Writes the model rates, not the maintenance-only rates, for P, K and S. Values are zero
        ''' unless calculateModel ran first.
        ''' </summary>
        Public Sub updateAnalyte(ByVal analyteUpdateMode As AnalyteUpdateModes) Implements IEvaluationModel.updateAnalyte

            ' P
            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, EvalModels.SoilMate_WABAcrePasture, EvalModelParameters.P_RESULT, Nothing, m_PRate_Model)
            ' K
            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, EvalModels.SoilMate_WABAcrePasture, EvalModelParameters.K_RESULT, Nothing, m_KRate_Model)
            ' S
            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, EvalModels.SoilMate_WABAcrePasture, EvalModelParameters.S_RESULT, Nothing, m_SRate_Model)


        End Sub
#End Region

#Region "Public methods"

        ''' <summary>
        ''' Plain input bag for the scenario constructor; StockingRateTarget is an Integer here and
        ''' widens to the model's Decimal.
        ''' </summary>
        Public Class WABAcrePastureParams
            Public SoilTextureID As Integer
            Public PastureCompositionID As Integer
            Public RainfallZoneID As Integer
            Public StockingRateTarget As Integer
            Public TargetSoilBuildUpDepth As Double
            Public BuildUpDevtPeriod As Double

        End Class

        ''' <summary>
        ''' Leaves every input, lab value and coefficient at zero; set properties and call
        ''' calculateModel, which loads lookups.
        ''' </summary>
        Public Sub New()

        End Sub
        ''' <summary>
        ''' Loads lab results before inputs, and throws InvalidOperationException if loadResults
        ''' returns False or throws, so a failed load never yields a half-built model.
        ''' </summary>
        Public Sub New(ByVal localRecommendationEvaluationScenario As localRecommendationEvaluationScenario, ByVal pParam As WABAcrePastureParams)
            m_localRecommendationEvaluationScenario = localRecommendationEvaluationScenario

            m_localRecommendationEvaluation = m_localRecommendationEvaluationScenario.localRecommendationEvaluation
            m_localRecommendation = m_localRecommendationEvaluation.localRecommendation
            m_localRecommendationSoilMate = m_localRecommendation.localRecommendationSoilMate

            ' Load lab test results
            Dim resultsLoaded As Boolean = False
            Try
                resultsLoaded = loadResults()
            Catch ex As Exception
            End Try
            If Not resultsLoaded Then
                Throw New InvalidOperationException("Lab results could not be loaded for this scenario.")
            End If


            ' Load inputs
            m_RainfallZone = pParam.RainfallZoneID
            m_PastureComposition = pParam.PastureCompositionID

            m_StockingRateTarget = pParam.StockingRateTarget
            m_TargetSoilBuildupRate = pParam.TargetSoilBuildUpDepth
            m_BuildUpPeriod = pParam.BuildUpDevtPeriod
            ' Runs after loadResults, so the supplied texture overrides any texture from the
            ' SoilMate record; an Integer always gives the Nullable a value, including 0.
            m_SoilTexture = pParam.SoilTextureID

            ' Lookups must follow the input assignments above because they query by those keys.
            getLookups()

        End Sub

        ''' <summary>
        ''' Builds from the stored record for this lab test that has no SoilMate link. Lab results
        ''' are not loaded, and if no record matches, inputs stay zero and lookups are skipped.
        ''' </summary>
        Public Sub New(ByVal pLabTestPreloggedID As Integer)

            m_labtestpreloggedid = pLabTestPreloggedID

            Using db As New WABroadacre.linq.WABroadacre_linqDataContext(g_connectionString)
                Dim rec = (From x In db.RecommendationWBAcrePastures
                            Where x.LabTestPreloggedID = m_labtestpreloggedid And Not x.RecommendationSoilMateID.HasValue
                            Select x).FirstOrDefault

                If rec IsNot Nothing Then
                    m_RainfallZone = rec.WA_RainfallZoneID
                    m_PastureComposition = rec.WA_PastureCompositionID
                    m_StockingRateTarget = rec.StockingRateTarget
                    m_TargetSoilBuildupRate = rec.TargetSoilBuildUpDepth
                    m_BuildUpPeriod = rec.BuildUpDevPeriod
                    m_SoilTexture = rec.SoilTextureID
                    getLookups()
                End If
            End Using

        End Sub


        ''' <summary>
        ''' Loads lab results and ignores any failure, then takes inputs from the stored record
        ''' linked to this SoilMate recommendation. With no record, inputs stay zero and lookups
        ''' wait for calculateModel.
        ''' </summary>
        Public Sub New(ByVal localRecommendationEvaluationScenario As localRecommendationEvaluationScenario)

            m_localRecommendationEvaluationScenario = localRecommendationEvaluationScenario

            m_localRecommendationEvaluation = m_localRecommendationEvaluationScenario.localRecommendationEvaluation
            m_localRecommendation = m_localRecommendationEvaluation.localRecommendation
            m_localRecommendationSoilMate = m_localRecommendation.localRecommendationSoilMate

            Using db As New WABroadacre.linq.WABroadacre_linqDataContext(g_connectionString)

                ' Load lab test results
                Try
                    loadResults()
                Catch ex As Exception
                End Try


                Dim rec = (From x In db.RecommendationWBAcrePastures
                            Where x.RecommendationSoilMateID = m_localRecommendationSoilMate.RecommendationSoilMateID
                            Select x).FirstOrDefault

                If rec IsNot Nothing Then
                    m_RainfallZone = rec.WA_RainfallZoneID
                    m_PastureComposition = rec.WA_PastureCompositionID
                    m_StockingRateTarget = rec.StockingRateTarget
                    m_TargetSoilBuildupRate = rec.TargetSoilBuildUpDepth
                    m_BuildUpPeriod = rec.BuildUpDevPeriod
                    ' The stored texture replaces, even with Nothing, any texture that loadResults
                    ' took from the SoilMate record.
                    m_SoilTexture = rec.SoilTextureID
                    getLookups()
                End If
            End Using



        End Sub

#End Region

#Region "Private methods"

        ''' <summary>
        ''' Reads every constant row and routes it by its case-insensitive letter. Rows a to c set
        ''' both coefficient series and d sets only the capital series; any other letter is ignored.
        ''' If a letter repeats, the last row wins.
        ''' </summary>
        Private Sub getPastureConstants()
            Using db As New WABroadacre.linq.WABroadacre_linqDataContext(g_connectionString)
            Dim rec = (From x In db.Ref_WA_PastureConstants
                      Select x).ToList

            If rec IsNot Nothing Then
                For Each r In rec
                    Select Case r.Constant.ToLower.ToString
                        Case "a"
                            m_CritColwellPBI_a = r.Crit_ColwellPBI
                            m_ColwellCapitalRate_a = r.Colwell_CapitalRate
                        Case "b"
                            m_CritColwellPBI_b = r.Crit_ColwellPBI
                            m_ColwellCapitalRate_b = r.Colwell_CapitalRate
                        Case "c"
                            m_CritColwellPBI_c = r.Crit_ColwellPBI
                            m_ColwellCapitalRate_c = r.Colwell_CapitalRate
                        Case "d"
                            m_ColwellCapitalRate_d = r.Colwell_CapitalRate
                    End Select
                Next
            End If

            End Using

        End Sub

        ''' <summary>
        ''' With no matching composition row, the previous coefficients remain, zero on first use.
        ''' </summary>
        Private Sub getPastureCompositionParams(ByVal pPastureComposition As Integer)
            Using db As New WABroadacre.linq.WABroadacre_linqDataContext(g_connectionString)
                Dim rec = (From x In db.Ref_WA_PastureCompositions
                            Where x.WA_PastureCompositionID = pPastureComposition
                            Select x).FirstOrDefault

                If rec IsNot Nothing Then
                    m_PastureCompostion_MaintP = rec.MaintenanceP
                    m_PastureComposition_CritK = rec.FactorCriticalK
                    m_PastureComposition_TargetS = rec.TargetS
                End If

            End Using
        End Sub

        ''' <summary>
        ''' A null texture skips the query, so the texture coefficients keep their prior values.
        ''' </summary>
        Private Sub getSoilTextureParams(ByVal pSoilTexture As System.Nullable(Of Integer))
            Using db As New WABroadacre.linq.WABroadacre_linqDataContext(g_connectionString)
                If (pSoilTexture.HasValue) Then
                    Dim rec = (From x In db.Ref_WA_TextureKFactors
                                Where x.SoilTextureID = pSoilTexture
                                Select x).FirstOrDefault

                    If rec IsNot Nothing Then
                        m_Texture_CritK = rec.Crit_K
                        m_Texture_CapitalK = rec.Capital_K
                        m_Texture_MaintK = rec.Maint_K
                    End If
                End If
            End Using
        End Sub

        ''' <summary>
        ''' With no matching zone, the S intercept, slope and maintenance coefficients keep their
        ''' prior values.
        ''' </summary>
        Private Sub getRainfallZoneParams(ByVal pRainfallZone As Integer)
            Using db As New WABroadacre.linq.WABroadacre_linqDataContext(g_connectionString)
                Dim rec = (From x In db.Ref_WA_RainfallZones
                            Where x.WA_RainfallZoneID = pRainfallZone
                            Select x).FirstOrDefault

                If rec IsNot Nothing Then
                    m_RainfallZone_a = rec.a
                    m_RainfallZone_b = rec.b
                    m_RainfallZone_MaintS = rec.Maint_S
                End If

            End Using
        End Sub

        ''' <summary>
        ''' Each helper fills its own set of fields, so the call order among them does not change
        ''' results.
        ''' </summary>
        Private Sub getLookups()

            Dim db As New WABroadacre_linqDataContext(g_connectionString)
            ' Get Critical Values or derive from look-ups
            getPastureConstants()
            getPastureCompositionParams(m_PastureComposition)
            getSoilTextureParams(m_SoilTexture)
            getRainfallZoneParams(m_RainfallZone)


        End Sub

        ''' <summary>
        ''' Builds display rows for the latest calculateModel results, with blank rows separating
        ''' the P, K, S and annual-rate groups. Decimal and Double values widen to Nullable(Of
        ''' Double), so none show as a dash.
        ''' </summary>
        Public Function getProperties() As System.Collections.Generic.List(Of EvalModelProperty)
            Dim theProps As New List(Of EvalModelProperty)

            theProps.Add(New EvalModelProperty("Target Colwell P", PropertyValue(m_PTarget, "0.00"), "mg/kg"))
            theProps.Add(New EvalModelProperty("P (Colwell) increase", PropertyValue(m_PIncrease, "0.00"), "mg/kg"))
            theProps.Add(New EvalModelProperty("P Capital", PropertyValue(m_PCapital, "0.00"), "kg/ha"))
            theProps.Add(New EvalModelProperty("Annual Capital P Rate", PropertyValue(m_PAnnualCapitalRate, "0.00"), "kg/ha"))
            theProps.Add(New EvalModelProperty("Maintenance P Rate ", PropertyValue(m_PMaintenanceRate, "0.00"), "kg/ha"))

            theProps.Add(New EvalModelProperty("", "", ""))

            theProps.Add(New EvalModelProperty("Target Colwell K", PropertyValue(m_KTarget, "0.00"), "mg/kg"))
            theProps.Add(New EvalModelProperty("K (Colwell) increase", PropertyValue(m_KIncrease, "0.00"), "mg/kg"))
            theProps.Add(New EvalModelProperty("K Capital", PropertyValue(m_KCapital, "0.00"), "kg/ha"))
            theProps.Add(New EvalModelProperty("Annual Capital K Rate", PropertyValue(m_KAnnualCapitalRate, "0.00"), "kg/ha"))
            theProps.Add(New EvalModelProperty("Maintenance K Rate ", PropertyValue(m_KMaintenanceRate, "0.00"), "kg/ha"))

            theProps.Add(New EvalModelProperty("", "", ""))

            theProps.Add(New EvalModelProperty("Target S (KCl40)", PropertyValue(m_STarget, "0.00"), ""))

            theProps.Add(New EvalModelProperty("", "", ""))

            theProps.Add(New EvalModelProperty("Annual P Rate", PropertyValue(m_PRate_Model, "0.00"), "kg/ha"))
            theProps.Add(New EvalModelProperty("Annual K Rate", PropertyValue(m_KRate_Model, "0.00"), "kg/ha"))
            theProps.Add(New EvalModelProperty("Annual S Rate", PropertyValue(m_SRate_Model, "0.00"), "kg/ha"))

            Return theProps

        End Function

        ''' <summary>
        ''' Formats a value with the given .NET format string, such as "0.00" for two decimals, and
        ''' shows "-" when no value is present.
        ''' </summary>
        Private Function PropertyValue(ByVal Value As Nullable(Of Double), ByVal Format As String) As String
            If Value.HasValue Then
                Return Value.Value.ToString(Format)
            Else
                Return "-"
            End If
        End Function
#End Region

    End Class


End Namespace
