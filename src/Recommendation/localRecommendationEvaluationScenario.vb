' Holds one scenario of a local recommendation evaluation: its analyte collection, a desired pH, a
' target yield, a crop ID and a cache with one field per evaluation model type. Callers get a
' model through loadEvaluationModel, which builds it with this scenario as owner and keeps it only
' when its loadResults succeeds, so the read-only model properties stay Nothing until then.
' pHDesired and targetYield are mirrored into the lime and soil models once those exist, and
' cropID prefers the soil model's crop. Model outputs return through updateAnalyteEvalModel, which
' clamps a status to at most 50, picks a lookup row by status band and writes actual or adjusted
' status, comment and apply amount onto the matching analyte.
Imports SoilMate.EvaluationModel
Imports SoilMate.Data

Namespace Recommendation
Public Class localRecommendationEvaluationScenario

    ''' <summary>
    ''' Built by a field initializer with this scenario as owner, so it already exists when the
    ''' constructor body runs InitTargetYield. ReadOnly fixes the collection instance, while its
    ''' contents still grow through Add in addAnalyteEvalModel.
    ''' </summary>
    Public ReadOnly localRecommendationEvaluationAnalyteCollection As New localRecommendationEvaluationAnalyteCollection(Me)

    Public localRecommendationEvaluationRyegrassNSLinkCollection As New List(Of localRecommendationEvaluationRyegrassNSLink)

    ''' <summary>
    ''' Desired pH kept while no lime model is loaded; loadEvaluationModel passes it to the lime
    ''' model's constructor, so a value set beforehand carries into that model.
    ''' </summary>
    Private m_pHDesired As Double
    Private m_localRecommendationEvaluation As localRecommendationEvaluation
    ''' <summary>
    ''' Each model field stays Nothing until loadEvaluationModel builds that model and, for the
    ''' single-argument overload, its loadResults returns True; after that the same instance is
    ''' returned on every later call and is not replaced.
    ''' </summary>
    Private m_evaluationModelCSBPBNSSoil As SoilMate.EvaluationModel.EvaluationModelCSBPBNSSoil
    Private m_evaluationModelCSBPPFNPTWheatWholeTops As SoilMate.EvaluationModel.EvaluationModelCSBPPFNPTWheatWholeTops
    Private m_evaluationModelRALTEVIAGypsum As SoilMate.EvaluationModel.EvaluationModelRALTEVIAGypsum
    Private m_evaluationModelRALTEVIALime As SoilMate.EvaluationModel.EvaluationModelRALTEVIALime
    Private m_evaluationModelCSBPPTBarleyWholeTops As SoilMate.EvaluationModel.EvaluationModelCSBPPTBarleyWholeTops
    Private m_evaluationModelCSBPPTBarleyYEBs As SoilMate.EvaluationModel.EvaluationModelCSBPPTBarleyYEBs
    Private m_evaluationModelCSBPPTCanolaWholeTops As SoilMate.EvaluationModel.EvaluationModelCSBPPTCanolaWholeTops
    Private m_evaluationModelCSBPPTLupinsWholeTops As SoilMate.EvaluationModel.EvaluationModelCSBPPTLupinsWholeTops
    Private m_evaluationModelCSBPPTMedicLeavesPetioles As SoilMate.EvaluationModel.EvaluationModelCSBPPTMedicLeavesPetioles
    Private m_evaluationModelCSBPPTOatsWholeTops As SoilMate.EvaluationModel.EvaluationModelCSBPPTOatsWholeTops
    Private m_evaluationModelCSBPPTOatsYEBs As SoilMate.EvaluationModel.EvaluationModelCSBPPTOatsYEBs
    Private m_evaluationModelCSBPPTSubcloverLeavesPetioles As SoilMate.EvaluationModel.EvaluationModelCSBPPTSubcloverLeavesPetioles
    Private m_evaluationModelCSBPPTWheatGrain As SoilMate.EvaluationModel.EvaluationModelCSBPPTWheatGrain
    Private m_evaluationModelCSBPPTWheatWholeTops As SoilMate.EvaluationModel.EvaluationModelCSBPPTWheatWholeTops
    Private m_evaluationModelCSBPPTWheatYEBs As SoilMate.EvaluationModel.EvaluationModelCSBPPTWheatYEBs
    Private m_evaluationModelSMNPlanNGrain As SoilMate.EvaluationModel.EvaluationModelSMNPlanNGrain
    Private m_evaluationModelSMNPlanNCotton As SoilMate.EvaluationModel.EvaluationModelSMNPlanNCotton
    Private m_evaluationModelSMSoilAmendments As SoilMate.EvaluationModel.EvaluationModelSMSoilAmendments
    Private m_evaluationModelSMSugarcane As SoilMate.EvaluationModel.EvaluationModelSMSugarcane
    Private m_evaluationModelSMPTNPlanNCotton As SoilMate.EvaluationModel.EvaluationModelSMPTNPlanNCotton
    Private m_evaluationModelWABAcreGrain As SoilMate.EvaluationModel.EvaluationModelWABAcreGrain
    Private m_evaluationModelWABAcrePasture As SoilMate.EvaluationModel.EvaluationModelWABAcrePasture
    Private m_evaluationModelSMSoilGeneric As SoilMate.EvaluationModel.EvaluationModelSMSoilGeneric

    'Ryegrass Lookup
    Private m_ryegrassNSLink As RyegrassNSLink

    ''' <summary>
    ''' Field initializers, including the analyte collection and the target-yield defaults, run
    ''' after MyBase.New and before InitTargetYield, so InitTargetYield sees m_targetYield = 0 and
    ''' m_targetYieldLoaded = False. No model is loaded yet, so its soil-model branch cannot be
    ''' taken from here.
    ''' </summary>
    Public Sub New(ByVal localRecommendationEvaluation As localRecommendationEvaluation)
        MyBase.New()
        m_localRecommendationEvaluation = localRecommendationEvaluation
        InitTargetYield()
    End Sub

    ''' <summary>
    ''' Reads prefer the loaded lime model's own pHDesired, so a value changed inside that model
    ''' wins over m_pHDesired; writes update the field and also the lime model when it exists.
    ''' </summary>
    Public Property pHDesired() As Double
        Get
            If m_evaluationModelRALTEVIALime Is Nothing Then
                Return m_pHDesired
            Else
                Return m_evaluationModelRALTEVIALime.pHDesired
            End If
        End Get
        Set(ByVal value As Double)
            m_pHDesired = value
            ' Is Nothing = False is parsed as (m_evaluationModelRALTEVIALime Is Nothing) = False,
            ' so this runs only when the lime model is loaded.
            If m_evaluationModelRALTEVIALime Is Nothing = False Then
                m_evaluationModelRALTEVIALime.pHDesired = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Target yield held rounded to two decimals; m_targetYieldLoaded records that a value has been
    ''' taken, either from the setter or from InitTargetYield.
    ''' </summary>
    Private m_targetYield As Double = 0
    Private m_targetYieldLoaded As Boolean = False

    Public Property targetYield() As Double
        Get
            Return m_targetYield
        End Get
        Set(ByVal value As Double)
            ' Format returns a string that is converted back to Double, which rounds to two
            ' decimals: 3.456 becomes "3.46" and then 3.46. The rounded value, not the raw input,
            ' is what the soil model receives.
            m_targetYield = Format(value, "0.00")

            If m_evaluationModelCSBPBNSSoil Is Nothing = False Then
                m_evaluationModelCSBPBNSSoil.advPU0CropTargetYield = m_targetYield
            End If
            m_targetYieldLoaded = True
        End Set
    End Property

    ''' <summary>
    ''' Chooses the starting target yield in priority order: the SoilMate recommendation's
    ''' TargetYield, then the loaded soil model's advPU0CropTargetYield, then, if nothing was loaded
    ''' yet, the RALTEVIA lab test, and otherwise the current m_targetYield. When
    ''' localRecommendation is Nothing the method changes nothing at all.
    ''' </summary>
    Public Sub InitTargetYield()
        Dim tY As Double = 0
        Try
            If m_localRecommendationEvaluation.localRecommendation Is Nothing = False Then
                If m_localRecommendationEvaluation.localRecommendation.localRecommendationSoilMate Is Nothing = False Then
                    ' Once the SoilMate recommendation object exists its TargetYield is used,
                    ' whatever its value; the soil model and the lab test are not consulted.
                    tY = DataUtil.ConvDouble(m_localRecommendationEvaluation.localRecommendation.localRecommendationSoilMate.TargetYield, 0)
                ElseIf m_evaluationModelCSBPBNSSoil Is Nothing = False Then
                    tY = m_evaluationModelCSBPBNSSoil.advPU0CropTargetYield
                ElseIf m_targetYieldLoaded = False Then
                    tY = 0
                    If Not m_localRecommendationEvaluation.LabTest Is Nothing Then
                        If Not m_localRecommendationEvaluation.LabTest.labTestRALTEVIA Is Nothing Then
                            ' Cannot clearly detect whether grain or pasture models as PU0BacreCropID not filled in
                            If m_localRecommendationEvaluation.LabTest.labTestRALTEVIA.PU0BacreCropID & "" = "" Then
                                tY = DataUtil.ConvDouble(m_localRecommendationEvaluation.LabTest.labTestRALTEVIA.PU0CropTargetYield, 0)
                            Else
                                ' The crop ID is cast to clsBSN.CropTypes; the three pasture kinds
                                ' read the pasture target yield from the soil lab test, or 0 when
                                ' that test is absent, and any other crop reads the crop target
                                ' yield.
                                Select Case CType(m_localRecommendationEvaluation.LabTest.labTestRALTEVIA.PU0BacreCropID, clsBSN.CropTypes)
                                    Case clsBSN.CropTypes.Pasture, clsBSN.CropTypes.OversownPasture, clsBSN.CropTypes.SeededPasture
                                        If Not m_localRecommendationEvaluation.LabTest.labTestRALTEVIASoil Is Nothing Then
                                            tY = DataUtil.ConvDouble(m_localRecommendationEvaluation.LabTest.labTestRALTEVIASoil.PU0PastureTargetYield, 0)
                                        Else
                                            tY = 0
                                        End If
                                    Case Else
                                        tY = DataUtil.ConvDouble(m_localRecommendationEvaluation.LabTest.labTestRALTEVIA.PU0CropTargetYield, 0)
                                End Select
                            End If
                        End If
                    End If
                Else
                    tY = m_targetYield
                End If
                ' Whichever branch ran, the result is rounded to two decimals and marked loaded,
                ' so a later call that reaches the final branch just keeps it.
                m_targetYield = Format(tY, "0.00")
                m_targetYieldLoaded = True
            Else
            End If
        Catch ex As Exception
            ' On any exception the value reached so far, 0 if none, is still stored and marked
            ' loaded; for example a Nothing localRecommendationEvaluation throws on first access
            ' and ends with m_targetYield = 0.
            m_targetYield = Format(tY, "0.00")
            m_targetYieldLoaded = True
        End Try
    End Sub
    ''' <summary>
    ''' Caller-set crop values; the cropID getter falls back to m_cropID only when neither the soil
    ''' model nor the evaluation supplies a crop.
    ''' </summary>
    Private m_cropID As Long
    Private m_cropOther As String
    Private m_cropVariety As String

    Public Property cropID() As Long
        Get
            ' Priority: the soil model's crop mapped through Ref_RALTEVIABacreCrop, then the
            ' Evaluation's CropID, then the value last set. getData is called on every read,
            ' including each CropText call.
            If m_evaluationModelCSBPBNSSoil Is Nothing = False Then
                ' Maps the soil model's advPU0BacreCropID to a CropID through the reference table
                ' and uses the first row; a Nothing or empty table falls through to the
                ' evaluation's crop.
                Dim dtCrop As DataTable = m_dataUtil.getData("Ref_RALTEVIABacreCrop", "RALTEVIABacreCropID", m_evaluationModelCSBPBNSSoil.advPU0BacreCropID)
                If dtCrop Is Nothing = False Then
                    If dtCrop.Rows.Count > 0 Then
                        Return dtCrop.Rows(0)("CropID")
                    End If
                End If
            End If
            If m_localRecommendationEvaluation.Evaluation Is Nothing = False Then
                ' An evaluation CropID of 1 is passed over, so the stored m_cropID is returned
                ' instead.
                If m_localRecommendationEvaluation.Evaluation.CropID <> 1 Then
                    Return m_localRecommendationEvaluation.Evaluation.CropID
                End If
            End If
            Return m_cropID
        End Get
        Set(ByVal value As Long)
            m_cropID = value
        End Set
    End Property
    ''' <summary>
    ''' Lookup helper used by cropID and CropText; although declared after its first use, it is
    ''' initialised with the other fields before the constructor body runs.
    ''' </summary>
    Dim m_dataUtil As New Data.DataUtil
    ''' <summary>
    ''' Looks up the Ref_Crop text for the current cropID, so it follows the same priority as that
    ''' getter and repeats its reference lookup.
    ''' </summary>
    Public Function CropText() As String
        Return m_dataUtil.getRefText("Ref_Crop", cropID)
    End Function
    Public Property cropOther() As String
        Get
            Return m_cropOther
        End Get
        Set(ByVal value As String)
            m_cropOther = value
        End Set
    End Property
    Public Property cropVariety() As String
        Get
            Return m_cropVariety
        End Get
        Set(ByVal value As String)
            m_cropVariety = value
        End Set
    End Property
    Public ReadOnly Property localRecommendationEvaluation() As localRecommendationEvaluation
        Get
            Return m_localRecommendationEvaluation
        End Get
    End Property

    ''' <summary>
    ''' These read-only accessors return Nothing until the matching loadEvaluationModel call has
    ''' succeeded; reading them never triggers a load.
    ''' </summary>
    Public ReadOnly Property EvaluationModelCSBPBNSSoil() As EvaluationModelCSBPBNSSoil
        Get
            Return m_evaluationModelCSBPBNSSoil
        End Get
    End Property

    Public ReadOnly Property EvaluationModelCSBPPFNPTWheatWholeTops() As EvaluationModelCSBPPFNPTWheatWholeTops
        Get
            Return m_evaluationModelCSBPPFNPTWheatWholeTops
        End Get
    End Property

    Public ReadOnly Property EvaluationModelRALTEVIAGypsum() As EvaluationModelRALTEVIAGypsum
        Get
            Return m_evaluationModelRALTEVIAGypsum
        End Get
    End Property

    Public ReadOnly Property EvaluationModelRALTEVIALime() As EvaluationModelRALTEVIALime
        Get
            Return m_evaluationModelRALTEVIALime
        End Get
    End Property

    Public ReadOnly Property EvaluationModelCSBPPTBarleyWholeTops() As EvaluationModelCSBPPTBarleyWholeTops
        Get
            Return m_evaluationModelCSBPPTBarleyWholeTops
        End Get
    End Property

    Public ReadOnly Property EvaluationModelCSBPPTBarleyYEBs() As EvaluationModelCSBPPTBarleyYEBs
        Get
            Return m_evaluationModelCSBPPTBarleyYEBs
        End Get
    End Property

    Public ReadOnly Property EvaluationModelCSBPPTCanolaWholeTops() As EvaluationModelCSBPPTCanolaWholeTops
        Get
            Return m_evaluationModelCSBPPTCanolaWholeTops
        End Get
    End Property

    Public ReadOnly Property EvaluationModelCSBPPTLupinsWholeTops() As EvaluationModelCSBPPTLupinsWholeTops
        Get
            Return m_evaluationModelCSBPPTLupinsWholeTops
        End Get
    End Property

    Public ReadOnly Property EvaluationModelCSBPPTMedicLeavesPetioles() As EvaluationModelCSBPPTMedicLeavesPetioles
        Get
            Return m_evaluationModelCSBPPTMedicLeavesPetioles
        End Get
    End Property

    Public ReadOnly Property EvaluationModelCSBPPTOatsWholeTops() As EvaluationModelCSBPPTOatsWholeTops
        Get
            Return m_evaluationModelCSBPPTOatsWholeTops
        End Get
    End Property

    Public ReadOnly Property EvaluationModelCSBPPTOatsYEBs() As EvaluationModelCSBPPTOatsYEBs
        Get
            Return m_evaluationModelCSBPPTOatsYEBs
        End Get
    End Property

    Public ReadOnly Property EvaluationModelCSBPPTSubcloverLeavesPetioles() As EvaluationModelCSBPPTSubcloverLeavesPetioles
        Get
            Return m_evaluationModelCSBPPTSubcloverLeavesPetioles
        End Get
    End Property

    Public ReadOnly Property EvaluationModelCSBPPTWheatGrain() As EvaluationModelCSBPPTWheatGrain
        Get
            Return m_evaluationModelCSBPPTWheatGrain
        End Get
    End Property

    Public ReadOnly Property EvaluationModelCSBPPTWheatWholeTops() As EvaluationModelCSBPPTWheatWholeTops
        Get
            Return m_evaluationModelCSBPPTWheatWholeTops
        End Get
    End Property

    Public ReadOnly Property EvaluationModelCSBPPTWheatYEBs() As EvaluationModelCSBPPTWheatYEBs
        Get
            Return m_evaluationModelCSBPPTWheatYEBs
        End Get
    End Property

    Public ReadOnly Property EvaluationModelSMNPlanNGrain() As EvaluationModelSMNPlanNGrain
        Get
            Return m_evaluationModelSMNPlanNGrain
        End Get
    End Property

    Public ReadOnly Property EvaluationModelSMNPlanNCotton() As EvaluationModelSMNPlanNCotton
        Get
            Return m_evaluationModelSMNPlanNCotton
        End Get
    End Property

    Public ReadOnly Property EvaluationModelSMSoilAmendments() As EvaluationModelSMSoilAmendments
        Get
            Return m_evaluationModelSMSoilAmendments
        End Get
    End Property

    Public ReadOnly Property EvaluationModelSMSugarcane() As EvaluationModelSMSugarcane
        Get
            Return m_evaluationModelSMSugarcane
        End Get
    End Property
    Public ReadOnly Property EvaluationModelSMSoilGeneric() As EvaluationModelSMSoilGeneric
        Get
            Return m_evaluationModelSMSoilGeneric
        End Get
    End Property
    Public ReadOnly Property EvaluationModelSMPTNPlanNCotton() As EvaluationModelSMPTNPlanNCotton
        Get
            Return m_evaluationModelSMPTNPlanNCotton
        End Get
    End Property
    Public ReadOnly Property EvaluationModelWABAcreGrain() As EvaluationModelWABAcreGrain
        Get
            Return m_evaluationModelWABAcreGrain
        End Get
    End Property

    Public ReadOnly Property EvaluationModelWABAcrePasture() As EvaluationModelWABAcrePasture
        Get
            Return m_evaluationModelWABAcrePasture
        End Get
    End Property

    ''' <summary>
    ''' Set only when the soil model is first loaded successfully and its crop is Ryegrass;
    ''' otherwise stays Nothing.
    ''' </summary>
    Public ReadOnly Property RyegrassNSLink() As RyegrassNSLink
        Get
            Return m_ryegrassNSLink
        End Get
    End Property

    ''' <summary>
    ''' Builds the pasture model with caller-supplied parameters when none is cached; if one already
    ''' exists, from either overload, pParam is ignored and the cached instance is returned. Unlike
    ''' the single-argument overload, loadResults is not called here, so the new model is kept
    ''' without a load check.
    ''' </summary>
    Public Function loadEvaluationModel(ByVal evalModel As EvalModels, ByVal pParam As SoilMate.EvaluationModel.EvaluationModelWABAcrePasture.WABAcrePastureParams)
        If m_evaluationModelWABAcrePasture Is Nothing Then
            m_evaluationModelWABAcrePasture = New EvaluationModelWABAcrePasture(Me, pParam)
        End If
        Return m_evaluationModelWABAcrePasture
    End Function
    ''' <summary>
    ''' Same pattern for the grain model: the parameters take effect only on first creation, and no
    ''' loadResults check is made before caching.
    ''' </summary>
    Public Function loadEvaluationModel(ByVal evalModel As EvalModels, ByVal pParam As SoilMate.EvaluationModel.EvaluationModelWABAcreGrain.WABAcreGrainParams)
        If m_evaluationModelWABAcreGrain Is Nothing Then
            m_evaluationModelWABAcreGrain = New EvaluationModelWABAcreGrain(Me, pParam)
        End If
        Return m_evaluationModelWABAcreGrain
    End Function
    ''' <summary>
    ''' Lazily creates the model named by evalModel and caches it only when loadResults returns
    ''' True. A failed load leaves the field Nothing, so this returns Nothing and the next call
    ''' constructs and loads a fresh instance again.
    ''' </summary>
    Public Function loadEvaluationModel(ByVal evalModel As EvalModels)
        Select Case evalModel
            Case EvalModels.RALTEVIA_BNSModel_V1, EvalModels.RALTEVIA_BNSModel_V2
                '25Jan14 RALTEVIA_BNSModel_V2 (RALTEVIA_BNS_Model_V2 in table) for Ryegrass added,
                If m_evaluationModelCSBPBNSSoil Is Nothing Then
                    Dim emp As New EvaluationModelCSBPBNSSoil(Me)
                    If emp.loadResults = True Then
                        m_evaluationModelCSBPBNSSoil = emp

                        ' Ryegrass Lookup
                        ' 25Jan14: dynamic crop model loading.
                        Select Case m_evaluationModelCSBPBNSSoil.advPU0BacreCropID
                            Case clsBSN.CropTypes.Ryegrass
                                m_ryegrassNSLink = New RyegrassNSLink(m_localRecommendationEvaluation)
                                m_ryegrassNSLink.Load()
                        End Select
                    End If
                End If
                Return m_evaluationModelCSBPBNSSoil
            Case EvalModels.RALTEVIA_PFNPTWheatWholeTops
                If m_evaluationModelCSBPPFNPTWheatWholeTops Is Nothing Then
                    Dim emp As New EvaluationModelCSBPPFNPTWheatWholeTops(Me)
                    If emp.loadResults = True Then
                        m_evaluationModelCSBPPFNPTWheatWholeTops = emp
                    End If
                End If
                Return m_evaluationModelCSBPPFNPTWheatWholeTops
            Case EvalModels.RALTEVIA_Gypsum
                If m_evaluationModelRALTEVIAGypsum Is Nothing Then
                    Dim emp As New EvaluationModelRALTEVIAGypsum(Me)
                    If emp.loadResults = True Then
                        m_evaluationModelRALTEVIAGypsum = emp
                    End If
                End If
                Return m_evaluationModelRALTEVIAGypsum
            Case EvalModels.RALTEVIA_Lime
                If m_evaluationModelRALTEVIALime Is Nothing Then
                    ' The lime model receives m_pHDesired at construction, so setting pHDesired
                    ' before this load seeds the model's desired pH.
                    Dim emp As New EvaluationModelRALTEVIALime(Me, m_pHDesired)
                    If emp.loadResults = True Then
                        m_evaluationModelRALTEVIALime = emp
                    End If
                End If
                Return m_evaluationModelRALTEVIALime
            Case EvalModels.RALTEVIA_PTBarleyWholeTops
                If m_evaluationModelCSBPPTBarleyWholeTops Is Nothing Then
                    Dim emp As New EvaluationModelCSBPPTBarleyWholeTops(Me)
                    If emp.loadResults = True Then
                        m_evaluationModelCSBPPTBarleyWholeTops = emp
                    End If
                End If
                Return m_evaluationModelCSBPPTBarleyWholeTops
            Case EvalModels.RALTEVIA_PTBarleyYEBs
                If m_evaluationModelCSBPPTBarleyYEBs Is Nothing Then
                    Dim emp As New EvaluationModelCSBPPTBarleyYEBs(Me)
                    If emp.loadResults = True Then
                        m_evaluationModelCSBPPTBarleyYEBs = emp
                    End If
                End If
                Return m_evaluationModelCSBPPTBarleyYEBs
            Case EvalModels.RALTEVIA_PTCanolaWholeTops
                If m_evaluationModelCSBPPTCanolaWholeTops Is Nothing Then
                    Dim emp As New EvaluationModelCSBPPTCanolaWholeTops(Me)
                    If emp.loadResults = True Then
                        m_evaluationModelCSBPPTCanolaWholeTops = emp
                    End If
                End If
                Return m_evaluationModelCSBPPTCanolaWholeTops
            Case EvalModels.RALTEVIA_PTLupinsWholeTops
                If m_evaluationModelCSBPPTLupinsWholeTops Is Nothing Then
                    Dim emp As New EvaluationModelCSBPPTLupinsWholeTops(Me)
                    If emp.loadResults = True Then
                        m_evaluationModelCSBPPTLupinsWholeTops = emp
                    End If
                End If
                Return m_evaluationModelCSBPPTLupinsWholeTops
            Case EvalModels.RALTEVIA_PTMedicLeavesPetioles
                If m_evaluationModelCSBPPTMedicLeavesPetioles Is Nothing Then
                    Dim emp As New EvaluationModelCSBPPTMedicLeavesPetioles(Me)
                    If emp.loadResults = True Then
                        m_evaluationModelCSBPPTMedicLeavesPetioles = emp
                    End If
                End If
                Return m_evaluationModelCSBPPTMedicLeavesPetioles
            Case EvalModels.RALTEVIA_PTOatsWholeTops
                If m_evaluationModelCSBPPTOatsWholeTops Is Nothing Then
                    Dim emp As New EvaluationModelCSBPPTOatsWholeTops(Me)
                    If emp.loadResults = True Then
                        m_evaluationModelCSBPPTOatsWholeTops = emp
                    End If
                End If
                Return m_evaluationModelCSBPPTOatsWholeTops
            Case EvalModels.RALTEVIA_PTOatsYEBs
                If m_evaluationModelCSBPPTOatsYEBs Is Nothing Then
                    Dim emp As New EvaluationModelCSBPPTOatsYEBs(Me)
                    If emp.loadResults = True Then
                        m_evaluationModelCSBPPTOatsYEBs = emp
                    End If
                End If
                Return m_evaluationModelCSBPPTOatsYEBs
            Case EvalModels.RALTEVIA_PTSubcloverLeavesPetioles
                If m_evaluationModelCSBPPTSubcloverLeavesPetioles Is Nothing Then
                    Dim emp As New EvaluationModelCSBPPTSubcloverLeavesPetioles(Me)
                    If emp.loadResults = True Then
                        m_evaluationModelCSBPPTSubcloverLeavesPetioles = emp
                    End If
                End If
                Return m_evaluationModelCSBPPTSubcloverLeavesPetioles
            Case EvalModels.RALTEVIA_PTWheatGrain
                If m_evaluationModelCSBPPTWheatGrain Is Nothing Then
                    Dim emp As New EvaluationModelCSBPPTWheatGrain(Me)
                    If emp.loadResults = True Then
                        m_evaluationModelCSBPPTWheatGrain = emp
                    End If
                End If
                Return m_evaluationModelCSBPPTWheatGrain
            Case EvalModels.RALTEVIA_PTWheatWholeTops
                If m_evaluationModelCSBPPTWheatWholeTops Is Nothing Then
                    Dim emp As New EvaluationModelCSBPPTWheatWholeTops(Me)
                    If emp.loadResults = True Then
                        m_evaluationModelCSBPPTWheatWholeTops = emp
                    End If
                End If
                Return m_evaluationModelCSBPPTWheatWholeTops
            Case EvalModels.RALTEVIA_PTWheatYEBs
                If m_evaluationModelCSBPPTWheatYEBs Is Nothing Then
                    Dim emp As New EvaluationModelCSBPPTWheatYEBs(Me)
                    If emp.loadResults = True Then
                        m_evaluationModelCSBPPTWheatYEBs = emp
                    End If
                End If
                Return m_evaluationModelCSBPPTWheatYEBs
            Case EvalModels.SoilMate_NPlanNGrain
                If m_evaluationModelSMNPlanNGrain Is Nothing Then
                    Dim emp As New EvaluationModelSMNPlanNGrain(Me)
                    If emp.loadResults = True Then
                        m_evaluationModelSMNPlanNGrain = emp
                    End If
                End If
                Return m_evaluationModelSMNPlanNGrain
            Case EvalModels.SoilMate_NPlanNCotton
                If m_evaluationModelSMNPlanNCotton Is Nothing Then
                    Dim emp As New EvaluationModelSMNPlanNCotton(Me)
                    If emp.loadResults = True Then
                        m_evaluationModelSMNPlanNCotton = emp
                    End If
                End If
                Return m_evaluationModelSMNPlanNCotton
            Case EvalModels.SoilMate_SoilAmendments
                If m_evaluationModelSMSoilAmendments Is Nothing Then
                    Dim emp As New EvaluationModelSMSoilAmendments(Me)
                    If emp.loadResults = True Then
                        m_evaluationModelSMSoilAmendments = emp
                    End If
                End If
                Return m_evaluationModelSMSoilAmendments
            Case EvalModels.SoilMate_Sugarcane
                If m_evaluationModelSMSugarcane Is Nothing Then
                    Dim emp As New EvaluationModelSMSugarcane(Me)
                    If emp.loadResults = True Then
                        m_evaluationModelSMSugarcane = emp
                    End If
                End If
                Return m_evaluationModelSMSugarcane
            Case EvalModels.SoilMate_SoilGenericLookup
                If m_evaluationModelSMSoilGeneric Is Nothing Then
                    Dim emp As New EvaluationModelSMSoilGeneric(Me)
                    If emp.loadResults = True Then
                        m_evaluationModelSMSoilGeneric = emp
                    End If
                End If
                Return m_evaluationModelSMSoilGeneric
            Case EvalModels.SoilMate_NPlanNCottonPT
                If m_evaluationModelSMPTNPlanNCotton Is Nothing Then
                    Dim emp As New EvaluationModelSMPTNPlanNCotton(Me)
                    If emp.loadResults = True Then
                        m_evaluationModelSMPTNPlanNCotton = emp
                    End If
                End If
                Return m_evaluationModelSMPTNPlanNCotton
            Case EvalModels.SoilMate_WABAcreGrain
                If m_evaluationModelWABAcreGrain Is Nothing Then
                    Dim emp As New EvaluationModelWABAcreGrain(Me)
                    If emp.loadResults = True Then
                        m_evaluationModelWABAcreGrain = emp
                    End If
                End If
                Return m_evaluationModelWABAcreGrain
            Case EvalModels.SoilMate_WABAcrePasture
                If m_evaluationModelWABAcrePasture Is Nothing Then
                    Dim emp As New EvaluationModelWABAcrePasture(Me)
                    If emp.loadResults = True Then
                        m_evaluationModelWABAcrePasture = emp
                    End If
                End If
                Return m_evaluationModelWABAcrePasture
            Case Else
                ' Unknown models show a message box and fall through to return Nothing; every
                ' handled branch returns before reaching the end.
                MsgBox("Evaluation Model Processing for model " & evalModel.ToString & " not handled")
        End Select
        Return Nothing
    End Function

    ' Added 3Sep14
    ' Calculate local recommendation evaluation analyte eval model status and apply amount into recommendation evaluation analyte
    Public Sub updateAnalyteEvalModel(ByVal AnalyteUpdateMode As AnalyteUpdateModes, _
                                      ByVal EvalModel As EvalModels, _
                                      ByVal EvalModelParameter As EvalModelParameters, _
                                      Optional ByVal ModelStatus As Nullable(Of Double) = Nothing, _
                                      Optional ByVal ApplyAmount As Nullable(Of Double) = Nothing)
        ' Converts a fractional model status to an integer: NaN, Nothing and anything at or below
        ' 0 become Nothing, 50 and above become 50, and values between round up, so 12.3 gives 13
        ' and 0.4 gives 1.
        Dim iAnalyteStatus As Nullable(Of Integer)
        If ModelStatus.HasValue Then
            If Double.IsNaN(ModelStatus.Value) Then ' Not a number
                iAnalyteStatus = Nothing
            Else
                Select Case ModelStatus.Value
                    Case Is <= 0
                        iAnalyteStatus = Nothing
                    Case Is >= 50
                        iAnalyteStatus = 50
                    Case Else
                        iAnalyteStatus = Math.Ceiling(ModelStatus.Value)
                End Select
            End If
        Else
            iAnalyteStatus = Nothing
        End If
        ' This resolves to the integer overload, whose Nullable(Of Integer) parameter matches
        ' exactly; that overload clamps again, which leaves values already in 1 to 50 unchanged.
        updateAnalyteEvalModel(AnalyteUpdateMode, EvalModel, EvalModelParameter, iAnalyteStatus, ApplyAmount)
    End Sub

    ' Added 3Sep14
    ' Typically for methods creating analyte eval model data where evaluation model expressions do not reference analyte baseResults eval model data, only needs to capture analyte result for an evaluation model parameter as baseline for discarding, later where modelResults are recalculated.
    ' Places a result in the recommendation evaluation analyte corresponding to evaluation model parameter.
    ' 15Jan19: This method can ONLY be called where recommendation evaluation analyte has been created for recommendationEvaluation.Evaluation.evaluationAnalyteEvalModel data.
    ' Converted the code to LINQ for better performance
    Public Sub calcAnalyteResult(ByVal EvalModel As EvalModels, _
                                      ByVal EvalModelParameter As EvalModelParameters, _
                                      ByVal AnalyteResult As Nullable(Of Double))
        ' Resolves the analyte linked to the model parameter; with no link, or no such analyte in
        ' the collection, nothing changes. Otherwise the result is set on the in-memory analyte
        ' and on the stored RecommendationEvaluationAnalyte row with the same ID.
        Dim evalModelAnalyte As SoilMate.Linq.Ref_EvalModelAnalyte = localRecommendationEvaluation.getEvalModelAnalyte(EvalModel, EvalModelParameter)
        If evalModelAnalyte Is Nothing Then
        Else
            Dim analyte As localRecommendationEvaluationAnalyte = localRecommendationEvaluationAnalyteCollection.getAnalyte(evalModelAnalyte.AnalyteID)
            If analyte Is Nothing Then
                Exit Sub
            End If
            With analyte
                .analyteResult = AnalyteResult
                ' A new data context built from g_connectionString is used for this one row, and
                ' the change is submitted at once rather than with other analyte updates.
                Dim smlinq As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)
                Dim rea As SoilMate.Linq.RecommendationEvaluationAnalyte = (From x In smlinq.RecommendationEvaluationAnalytes Where x.RecommendationEvaluationAnalyteID = .recommendationEvaluationAnalyteID Select x).FirstOrDefault
                ' When no stored row matches the analyte's ID, only the in-memory analyte carries
                ' the new result.
                If rea Is Nothing = False Then
                    rea.AnalyteResult = AnalyteResult
                    smlinq.SubmitChanges()
                End If
                smlinq = Nothing
            End With
        End If
    End Sub
    ' Added 22Aug17
    ' Calculate local recommendation evaluation analyte eval model status and apply amount into recommendation evaluation analyte
    Public Sub updateAnalyteEvalModel(ByVal AnalyteUpdateMode As AnalyteUpdateModes, _
                                      ByVal EvalModel As EvalModels, _
                                      ByVal EvalModelParameter As EvalModelParameters, _
                                      ByVal ModelStatus As Nullable(Of Integer), _
                                      ByVal ApplyAmount As Nullable(Of Double))
        ' Applies a model's status and apply amount to the analyte linked to the given model
        ' parameter. Add mode creates or refreshes actual values through addAnalyteEvalModel;
        ' Update mode changes only adjusted values. Nothing happens without an Evaluation or a
        ' model-analyte link, and other update modes do nothing.
        If localRecommendationEvaluation.Evaluation Is Nothing Then
            Exit Sub
        End If
        Dim dtEvaluationAnalyteEvalModel As DataTable = localRecommendationEvaluation.Evaluation.dtEvaluationAnalyteEvalModel
        Dim iAnalyteStatus As Nullable(Of Integer)
        If ModelStatus.HasValue Then
            ' Same clamping as the Double overload: non-positive becomes Nothing, 50 or more
            ' becomes 50, and 1 to 49 stay as they are because Ceiling of a whole number is
            ' unchanged.
            Select Case ModelStatus.Value
                Case Is <= 0
                    iAnalyteStatus = Nothing
                Case Is >= 50
                    iAnalyteStatus = 50
                Case Else
                    iAnalyteStatus = Convert.ToInt32(Math.Ceiling(ModelStatus.Value))
            End Select
        Else
            iAnalyteStatus = Nothing
        End If

        Dim evalModelAnalyte As SoilMate.Linq.Ref_EvalModelAnalyte = localRecommendationEvaluation.getEvalModelAnalyte(EvalModel, EvalModelParameter)
        If evalModelAnalyte Is Nothing Then
            Exit Sub
        End If
        ' The analyte may be Nothing here; Add mode then creates one, while Update mode exits.
        Dim analyte As localRecommendationEvaluationAnalyte = localRecommendationEvaluationAnalyteCollection.getAnalyte(evalModelAnalyte.AnalyteID)

        Select Case AnalyteUpdateMode
            Case AnalyteUpdateModes.Add
                addAnalyteEvalModel(evalModelAnalyte, analyte, dtEvaluationAnalyteEvalModel, iAnalyteStatus, ApplyAmount)
            Case AnalyteUpdateModes.Update
                If analyte Is Nothing Then
                    Exit Sub
                End If

                ' Analytes linked in Input mode are never adjusted by Update mode.
                Select Case evalModelAnalyte.EvalModelIOModeID
                    Case EvalModelIOModes.Input
                        Exit Sub
                End Select
                With analyte
                    ' And does not short-circuit, so EvalModelExists is evaluated even when
                    ' ShowSMEA is False. This branch handles evaluations that include the
                    ' sugarcane model.
                    If g_currentUserLicenceDetail.ShowSMEA = True And _
                       localRecommendationEvaluation.Evaluation.EvalModelExists(EvalModels.SoilMate_Sugarcane) = True Then
                        ' The raw ModelStatus picks the slot: 2 to 5 write the numbered adjusted
                        ' status, anything else, including Nothing converted to 0, writes the main
                        ' adjusted status. Since 2 to 5 pass the clamp unchanged, slot n receives
                        ' the value n.
                        Select Case DataUtil.ConvInteger(ModelStatus, 0)
                            Case 2
                                .adjustedAnalyteStatus2 = DataUtil.NullableIntToNull(iAnalyteStatus)
                            Case 3
                                .adjustedAnalyteStatus3 = DataUtil.NullableIntToNull(iAnalyteStatus)
                            Case 4
                                .adjustedAnalyteStatus4 = DataUtil.NullableIntToNull(iAnalyteStatus)
                            Case 5
                                .adjustedAnalyteStatus5 = DataUtil.NullableIntToNull(iAnalyteStatus)
                            Case Else
                                .adjustedAnalyteStatus = DataUtil.NullableIntToNull(iAnalyteStatus)
                        End Select

                        ' The lookup row is chosen by the clamped status's band, so statuses 2 to
                        ' 5 all look up band 1.
                        Dim dtrAnalyteModelStatus As DataRow = getAnalyteModelStatus(dtEvaluationAnalyteEvalModel, evalModelAnalyte.AnalyteID, iAnalyteStatus)
                        If dtrAnalyteModelStatus Is Nothing Then
                            ' Apply amount, according to model status, is not determined
                            If ApplyAmount.HasValue Then
                                Select Case DataUtil.ConvInteger(ModelStatus, 0)
                                    Case 2
                                        .adjustedApplyAmount2 = DataUtil.NullableDoubleToNull(CType(ApplyAmount, Nullable(Of Double)))
                                    Case 3
                                        .adjustedApplyAmount3 = DataUtil.NullableDoubleToNull(CType(ApplyAmount, Nullable(Of Double)))
                                    Case 4
                                        .adjustedApplyAmount4 = DataUtil.NullableDoubleToNull(CType(ApplyAmount, Nullable(Of Double)))
                                    Case 5
                                        .adjustedApplyAmount5 = DataUtil.NullableDoubleToNull(CType(ApplyAmount, Nullable(Of Double)))
                                    Case Else
                                        .adjustedComment = "No evaluation model status lookup found"
                                        .adjustedApplyAmount = DataUtil.NullableDoubleToNull(CType(ApplyAmount, Nullable(Of Double)))
                                End Select
                            End If
                        Else
                            ' Apply amount, according to model status, is determined
                            Select Case DataUtil.ConvInteger(ModelStatus, 0)
                                Case 2
                                    If ApplyAmount.HasValue Then
                                        .adjustedApplyAmount2 = DataUtil.NullableDoubleToNull(CType(ApplyAmount, Nullable(Of Double)))
                                    End If
                                Case 3
                                    If ApplyAmount.HasValue Then
                                        .adjustedApplyAmount3 = DataUtil.NullableDoubleToNull(CType(ApplyAmount, Nullable(Of Double)))
                                    End If
                                Case 4
                                    If ApplyAmount.HasValue Then
                                        .adjustedApplyAmount4 = DataUtil.NullableDoubleToNull(CType(ApplyAmount, Nullable(Of Double)))
                                    End If
                                Case 5
                                    If ApplyAmount.HasValue Then
                                        .adjustedApplyAmount5 = DataUtil.NullableDoubleToNull(CType(ApplyAmount, Nullable(Of Double)))
                                    End If
                                Case Else
                                    .adjustedComment = dtrAnalyteModelStatus("Comments")
                                    If ApplyAmount.HasValue Then
                                        If ApplyAmount.HasValue Then
                                            .adjustedApplyAmount = DataUtil.NullableDoubleToNull(CType(ApplyAmount, Nullable(Of Double)))
                                        Else
                                            .adjustedApplyAmount = dtrAnalyteModelStatus("ApplyAmount")
                                        End If
                                    Else
                                        .adjustedApplyAmount = dtrAnalyteModelStatus("ApplyAmount")
                                    End If
                            End Select
                        End If
                    ElseIf g_currentUserLicenceDetail.ShowSMEA = True And _
                           localRecommendationEvaluation.Evaluation.EvalModelExists(EvalModels.SoilMate_NPlanNCottonPT) = True Then
                        ' For evaluations with the cotton PT model the unclamped ModelStatus is
                        ' stored, so 75 stays 75 where the other branches store 50; no lookup,
                        ' comment or amount is written.
                        .adjustedAnalyteStatus = DataUtil.NullableIntToNull(ModelStatus)
                    Else
                        ' Default path: clamped status, then comment and amount from the band's
                        ' row; without a row a fixed comment is stored and the amount is the
                        ' supplied one or Nothing.
                        .adjustedAnalyteStatus = DataUtil.NullableIntToNull(iAnalyteStatus)
                        Dim dtrAnalyteModelStatus As DataRow = getAnalyteModelStatus(dtEvaluationAnalyteEvalModel, evalModelAnalyte.AnalyteID, iAnalyteStatus)
                        If dtrAnalyteModelStatus Is Nothing Then
                            .adjustedComment = "No evaluation model status lookup found"
                            If ApplyAmount.HasValue Then
                                .adjustedApplyAmount = DataUtil.NullableDoubleToNull(CType(ApplyAmount, Nullable(Of Double)))
                            Else
                                .adjustedApplyAmount = Nothing
                            End If
                        Else
                            .adjustedComment = dtrAnalyteModelStatus("Comments")
                            ' The supplied amount takes precedence; the row's ApplyAmount is used
                            ' only when none is supplied.
                            If ApplyAmount.HasValue Then
                                If ApplyAmount.HasValue Then
                                    .adjustedApplyAmount = DataUtil.NullableDoubleToNull(CType(ApplyAmount, Nullable(Of Double)))
                                Else
                                    .adjustedApplyAmount = dtrAnalyteModelStatus("ApplyAmount")
                                End If
                            Else
                                .adjustedApplyAmount = dtrAnalyteModelStatus("ApplyAmount")
                            End If
                        End If
                    End If
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Returns the clamped status for an integer input with the same rules as the update overload:
    ''' Nothing or 0 and below give Nothing, 50 and above give 50, and 1 to 49 come back unchanged.
    ''' An exception during conversion also yields Nothing.
    ''' </summary>
    Private Function getAnalyteStatusx(ByVal ModelStatus As Nullable(Of Integer)) As Nullable(Of Integer)
        If ModelStatus.HasValue Then
            Try
                Select Case ModelStatus.Value
                    Case Is <= 0
                        Return Nothing
                    Case Is >= 50
                        Return 50
                    Case Else
                        'L001
                        Return Convert.ToInt32(Math.Ceiling(ModelStatus.Value))
                End Select
            Catch ex As Exception
                Return Nothing
            End Try
        End If
        Return Nothing
    End Function
    ' 11Oct17: Only called by method updateAnalyteEvalModel which sets updates for EvalModelIOMode <> EvalModelIOModes.Input or EvalModelIOModes.Persistent
    ' Note: localRecommendationEvaluationAnalyte has eval model status and apply amount
    ' Fail silently if simply converting eval model null status to eval model status does not return same value.
    Private Sub addAnalyteEvalModel( _
                                    ByVal evalModelAnalyte As SoilMate.Linq.Ref_EvalModelAnalyte, _
                                    ByVal localRecommendationEvaluationAnalyte As localRecommendationEvaluationAnalyte, _
                                    ByVal dtEvaluationAnalyteEvalModel As DataTable, _
                                    ByVal AnalyteStatus As Nullable(Of Integer), _
                                    ByVal ApplyAmount As Nullable(Of Double))
        ' An existing analyte is refreshed only when it is an Input analyte; any other existing
        ' analyte is left untouched. When the collection has none, a new analyte is added, so Add
        ' mode can create analytes the collection did not hold.
        If localRecommendationEvaluationAnalyte Is Nothing = False Then
            If localRecommendationEvaluationAnalyte.evalModelIOMode <> EvalModelIOModes.Input Then
                Exit Sub
            End If
        Else
            localRecommendationEvaluationAnalyte = localRecommendationEvaluationAnalyteCollection.Add()
        End If
        With localRecommendationEvaluationAnalyte
            .analyteID = evalModelAnalyte.AnalyteID
            .analyteSource = AnalyteSources.EvalModel
            .evalModelIOMode = CType(evalModelAnalyte.EvalModelIOModeID, EvalModelIOModes)
            ' Input links record only identity, source and mode; Output and IO links also receive
            ' a status, a comment and an apply amount.
            Select Case evalModelAnalyte.EvalModelIOModeID
                Case EvalModelIOModes.Input
                Case EvalModelIOModes.Output, EvalModelIOModes.IO
                    .actualAnalyteStatus = DataUtil.NullableIntToNull(AnalyteStatus)
                    ' The lookup uses the status already clamped by the caller; with no row the
                    ' comment says so and the supplied amount, possibly Nothing, is kept.
                    Dim dtrAnalyteModelStatus As DataRow = getAnalyteModelStatus(dtEvaluationAnalyteEvalModel, evalModelAnalyte.AnalyteID, AnalyteStatus)
                    If dtrAnalyteModelStatus Is Nothing Then
                        .actualComment = "No evaluation model status lookup found."
                        .actualApplyAmount = DataUtil.NullableDoubleToNull(ApplyAmount)
                    Else
                        .actualComment = dtrAnalyteModelStatus("Comments")
                        ' A supplied amount wins over the row's ApplyAmount, as in the update
                        ' path.
                        If ApplyAmount.HasValue Then
                            .actualApplyAmount = ApplyAmount.Value
                        Else
                            .actualApplyAmount = dtrAnalyteModelStatus("ApplyAmount")
                        End If
                    End If
            End Select
            ' Adjusted values start as copies of the actual ones; Update mode later changes only
            ' the adjusted set, so the actual values keep what the model first produced. For Input
            ' links the copy carries whatever actual values the analyte already had.
            .adjustedAnalyteStatus = .actualAnalyteStatus
            .adjustedApplyAmount = .actualApplyAmount
            .adjustedComment = .actualComment
        End With
    End Sub

    ''' <summary>
    ''' Finds the evaluation lookup row for an analyte whose GraphRangeID matches the band the
    ''' status falls in, each band covering ten status values. A Nothing status returns Nothing
    ''' before any search.
    ''' </summary>
    Private Function getAnalyteModelStatus(ByVal dtEvaluationAnalyteEvalModel As DataTable, _
                                           ByVal AnalyteID As Long, _
                                           ByVal AnalyteStatus As Nullable(Of Integer)) As DataRow

        If AnalyteStatus.HasValue = False Then
            Return Nothing
        End If
        ' Integer division maps 1 to 10 to band 1, 11 to 20 to band 2, up to 41 to 50 as band 5;
        ' for example status 23 gives (22 \ 10) + 1 = 3. The status has a value here, so the
        ' nullable arithmetic yields a plain integer.
        Dim GraphRangeID As Integer = ((AnalyteStatus - 1) \ 10) + 1
        ' Filters by AnalyteID with a DataTable Select expression; rows without a GraphRangeID are
        ' skipped, the first row whose band matches is returned, and Nothing when none does.
        Dim rows As DataRow() = dtEvaluationAnalyteEvalModel.Select("AnalyteID = " & AnalyteID)
        Dim drResult As DataRow = Nothing
        For Each dr As DataRow In rows
            If IsDBNull(dr("GraphRangeID")) = True Then
            ElseIf dr("GraphRangeID") = GraphRangeID Then
                Return dr
            End If
        Next
        Return drResult
    End Function

End Class
End Namespace
