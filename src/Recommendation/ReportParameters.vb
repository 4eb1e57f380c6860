' Builds and holds the tree of selectable report sections for one report type. The constructor
' creates a ReportParameter for each section that type uses and leaves the others Nothing.
' LoadParamters then hangs them under a hidden Base root, sets Selected to False on some sections
' it leaves out, and flattens the tree depth-first into Parameters with each entry's Level set to
' its depth. SaveSettings hands isUserDefault to every flattened entry. LoadParamters must run
' before Parameters holds anything or SaveSettings does any work.
Imports System.Data.Linq

Namespace Recommendation
''' <summary>
''' An instance is tied to the report type passed to the constructor; types the constructor does not
''' list throw there, so every instance has a handled type.
''' </summary>
Public Class ReportParameters

    ''' <summary>
    ''' Flattened depth-first list of the tree; Nothing until LoadParamters runs, then replaced by a
    ''' new list on each run.
    ''' </summary>
    Private m_parameters As List(Of ReportParameter)
    ''' <summary>
    ''' Hidden root of the tree. It is never placed in m_parameters itself, so its direct children
    ''' become the level 1 entries.
    ''' </summary>
    Private m_parameterBase As New ReportParameter("Base", "Base", False, False, False)
    Private m_orderedParameters As New ArrayList

    ''' <summary>
    ''' Set by the constructor and read by both Select Case blocks; LoadParamters reassigns it only
    ''' in its Case Else branch, which sets Full.
    ''' </summary>
    Private m_reportType As ReportTypes


#Region "Full Report Parameters"
    '*******************************
    '*** Define Report Parameters
    '*** 
    '*** Outer Level - all documents
    Private m_reportParameter_SoilMateTitle As ReportParameter
    Private m_reportParameter_ReportTitle As ReportParameter
    Private m_reportParameter_AnalysisResults As ReportParameter
    Private m_reportParameter_EvaluationGraphical As ReportParameter
    Private m_reportParameter_EvaluationGraphicalCombined As ReportParameter
    Private m_reportParameter_EvaluationStatuses As ReportParameter
    Private m_reportParameter_NutrientRequirements As ReportParameter
    Private m_reportParameter_SoilAmendmentAssumptions As ReportParameter
    Private m_reportParameter_NutrientRatesInProductRec As ReportParameter
    Private m_reportParameter_Recommendation As ReportParameter
    Private m_reportParameter_NutrientRatesInProductRec2 As ReportParameter
    Private m_reportParameter_RotationDetails As ReportParameter
    Private m_reportParameter_EconomicAssumptions As ReportParameter
    Private m_reportParameter_FertilizerUseAssumptions As ReportParameter
    Private m_reportParameter_RecommendationComments As ReportParameter
    '*** Sugarcane Specific
    Private m_reportParameter_NutrientRatesPerTiming As ReportParameter
    Private m_reportParameter_SugarcaneTitle As ReportParameter
    Private m_reportParameter_SugarcaneCredits As ReportParameter
    Private m_reportParameter_SugarcaneRecommendation As ReportParameter
    Private m_reportParameter_SugarcaneBlankRecommendation As ReportParameter
    Private m_reportParameter_AnalysisResultsSuffiencyRange As ReportParameter
    '*** Extras
    Private m_reportParameter_GrainN As ReportParameter
    Private m_reportParameter_CotN As ReportParameter
    '*** WA Rec Specific
    Private m_reportParameter_WABAcreGrain As ReportParameter
    Private m_reportParameter_WABAcrePasture As ReportParameter
    Private m_ReportParameter_WANPKS As ReportParameter
    '*** Horti & PTA
    Private m_ReportParameter_HortiOptionals As ReportParameter
    Private m_ReportParameter_HortiTiming As ReportParameter

#End Region

    ''' <summary>
    ''' Each property returns Nothing for report types whose constructor case does not create that
    ''' section. Each branch of LoadParamters uses only sections its own constructor case creates,
    ''' so adding a section to a branch needs the matching constructor line, or the Selected
    ''' assignment throws a NullReferenceException and the Add receives Nothing.
    ''' </summary>
    Public ReadOnly Property ReportParameter_SoilMateTitle() As ReportParameter
        Get
            Return m_reportParameter_SoilMateTitle
        End Get
    End Property
    Public ReadOnly Property ReportParameter_ReportTitle() As ReportParameter
        Get
            Return m_reportParameter_ReportTitle
        End Get
    End Property
    Public ReadOnly Property ReportParameter_AnalysisResults() As ReportParameter
        Get
            Return m_reportParameter_AnalysisResults
        End Get
    End Property
    ''' <summary>
    ''' Created only for QuickPTA and HortiQuick, where LoadParamters nests it under Analysis
    ''' Results.
    ''' </summary>
    Public ReadOnly Property ReportParameter_AnalysisResultsSufficencyRange() As ReportParameter
        Get
            Return m_reportParameter_AnalysisResultsSuffiencyRange
        End Get
    End Property
    Public ReadOnly Property ReportParameter_EvaluationGraphicalCombined() As ReportParameter
        Get
            Return m_reportParameter_EvaluationGraphicalCombined
        End Get
    End Property
    Public ReadOnly Property ReportParameter_EvaluationGraphical() As ReportParameter
        Get
            Return m_reportParameter_EvaluationGraphical
        End Get
    End Property
    Public ReadOnly Property ReportParameter_EvaluationStatuses() As ReportParameter
        Get
            Return m_reportParameter_EvaluationStatuses
        End Get
    End Property
    Public ReadOnly Property ReportParameter_NutrientRequirements() As ReportParameter
        Get
            Return m_reportParameter_NutrientRequirements
        End Get
    End Property
    Public ReadOnly Property ReportParameter_SoilAmendmentAssumptions() As ReportParameter
        Get
            Return m_reportParameter_SoilAmendmentAssumptions
        End Get
    End Property
    Public ReadOnly Property ReportParameter_NutrientRatesInProductRec() As ReportParameter
        Get
            Return m_reportParameter_NutrientRatesInProductRec
        End Get
    End Property
    Public ReadOnly Property ReportParameter_Recommendation() As ReportParameter
        Get
            Return m_reportParameter_Recommendation
        End Get
    End Property
    Public ReadOnly Property ReportParameter_NutrientRatesInProductRec2() As ReportParameter
        Get
            Return m_reportParameter_NutrientRatesInProductRec2
        End Get
    End Property
    Public ReadOnly Property ReportParameter_RotationDetails() As ReportParameter
        Get
            Return m_reportParameter_RotationDetails
        End Get
    End Property
    Public ReadOnly Property ReportParameter_EconomicAssumptions() As ReportParameter
        Get
            Return m_reportParameter_EconomicAssumptions
        End Get
    End Property
    Public ReadOnly Property ReportParameter_FertilizerUseAssumptions() As ReportParameter
        Get
            Return m_reportParameter_FertilizerUseAssumptions
        End Get
    End Property
    Public ReadOnly Property ReportParameter_RecommendationComments() As ReportParameter
        Get
            Return m_reportParameter_RecommendationComments
        End Get
    End Property
    Public ReadOnly Property ReportParameter_NutrientRatesPerTiming() As ReportParameter
        Get
            Return m_reportParameter_NutrientRatesPerTiming
        End Get
    End Property
    Public ReadOnly Property ReportParameter_SugarcaneTitle() As ReportParameter
        Get
            Return m_reportParameter_SugarcaneTitle
        End Get
    End Property
    Public ReadOnly Property ReportParameter_SugarcaneCredits() As ReportParameter
        Get
            Return m_reportParameter_SugarcaneCredits
        End Get
    End Property
    Public ReadOnly Property ReportParameter_SugarcaneRecommendation() As ReportParameter
        Get
            Return m_reportParameter_SugarcaneRecommendation
        End Get
    End Property
    Public ReadOnly Property ReportParameter_SugarcaneBlankRecommendation() As ReportParameter
        Get
            Return m_reportParameter_SugarcaneBlankRecommendation
        End Get
    End Property
    ''' <summary>
    ''' Full and GrainNPlan both create this field under the name GrainN, with different captions.
    ''' </summary>
    Public ReadOnly Property ReportParameter_GrainNPlan() As ReportParameter
        Get
            Return m_reportParameter_GrainN
        End Get
    End Property
    Public ReadOnly Property ReportParameter_CotNPlan() As ReportParameter
        Get
            Return m_reportParameter_CotN
        End Get
    End Property
    Public ReadOnly Property ReportParameter_WABAcreGrain() As ReportParameter
        Get
            Return m_reportParameter_WABAcreGrain
        End Get
    End Property
    Public ReadOnly Property ReportParameter_WABAcrePasture() As ReportParameter
        Get
            Return m_reportParameter_WABAcrePasture
        End Get
    End Property
    Public ReadOnly Property ReportParameter_NPKS() As ReportParameter
        Get
            Return m_ReportParameter_WANPKS
        End Get
    End Property
    Public ReadOnly Property ReportParameter_HortiOptionals() As ReportParameter
        Get
            Return m_ReportParameter_HortiOptionals
        End Get
    End Property
    Public ReadOnly Property ReportParameter_HortiTiming() As ReportParameter
        Get
            Return m_ReportParameter_HortiTiming
        End Get
    End Property

    ''' <summary>
    ''' Chooses the section set and each section's name and caption from ReportType. The first
    ''' argument carries a per-type prefix such as Short_, PTA_ or Analysis_, while the Full set has
    ''' none and captions repeat across types, so sections of different types have distinct names.
    ''' </summary>
    Sub New(ByVal ReportType As ReportTypes)
        m_reportType = ReportType
        Select Case m_reportType
            ' Short and HortiPlantTissue create the same fifteen sections with the same flags,
            ' differing only in name prefix; their LoadParamters branches differ.
            Case ReportTypes.Short
                m_reportParameter_SoilMateTitle = New ReportParameter("Short_SoilMateTitle", "SoilMate Header", True, True, False)
                m_reportParameter_ReportTitle = New ReportParameter("Short_ReportTitle", "Grower, Adviser and Sample Details", True, True, False)
                m_reportParameter_AnalysisResults = New ReportParameter("Short_AnalysisResults", "Analysis Results", True, True, False)
                m_reportParameter_EvaluationGraphicalCombined = New ReportParameter("Short_EvaluationGraphicalCombined", "Results & Graphical Evaluation (combined)", False, True, True)
                m_reportParameter_EvaluationGraphical = New ReportParameter("Short_EvaluationGraphical", "Evaluation - Graphical", True, True, False)
                m_reportParameter_EvaluationStatuses = New ReportParameter("Short_EvaluationStatues", "Evaluation - Statuses", False, False, False)
                m_reportParameter_NutrientRequirements = New ReportParameter("Short_NutrientRequirements", "Nutrient Requirements", False, True, False)
                m_reportParameter_SoilAmendmentAssumptions = New ReportParameter("Short_SoilAmendmentAssumptions", "Soil Amendment Assumptions", False, False, False)
                m_reportParameter_NutrientRatesInProductRec = New ReportParameter("Short_NutrientRatesInProductRec", "Nutrient Rates In Product Recommendation", False, False, False)
                m_reportParameter_Recommendation = New ReportParameter("Short_Recommendation", "Recommendation", True, True, False)
                m_reportParameter_NutrientRatesInProductRec2 = New ReportParameter("Short_NutrientRatesInProductRec2", "Nutrient Rates In Product Recommendation", False, False, False)
                m_reportParameter_RotationDetails = New ReportParameter("Short_RotationDetails", "Rotation Details", False, False, False)
                m_reportParameter_EconomicAssumptions = New ReportParameter("Short_EconomicAssumptions", "Economic Assumptions", False, False, False)
                m_reportParameter_FertilizerUseAssumptions = New ReportParameter("Short_FertilizerUseAssumptions", "Fertilizer Use Assumptions", False, True, False)
                m_reportParameter_RecommendationComments = New ReportParameter("Short_RecommendationComments", "Recommendation Comments", True, True, False)
            ' ShowSMEA is read once here, so a later licence change does not reach these sections
            ' until a new instance is built. LoadParamters reads ShowSMEA and ShowRALTEVIA again
            ' each time it runs.
            Case ReportTypes.Full
                m_reportParameter_SoilMateTitle = New ReportParameter("SoilMateTitle", "SoilMate Header", True, True, True)
                m_reportParameter_ReportTitle = New ReportParameter("ReportTitle", "Grower, Adviser and Sample Details", True, True, True)
                m_reportParameter_AnalysisResults = New ReportParameter("AnalysisResults", "Analysis Results", True, True, True)
                m_reportParameter_EvaluationGraphicalCombined = New ReportParameter("EvaluationGraphicalCombined", "Results & Graphical Evaluation (combined)", False, True, True)
                m_reportParameter_EvaluationGraphical = New ReportParameter("EvaluationGraphical", "Evaluation - Graphical", True, True, True)
                ' In Full, ShowSMEA fills the third argument of Statuses and the three sections
                ' after it that use it, and the fifth argument of Recommendation,
                ' RecommendationComments, GrainN and CotN.
                m_reportParameter_EvaluationStatuses = New ReportParameter("EvaluationStatues", "Evaluation - Statuses", g_currentUserLicenceDetail.ShowSMEA, False, False)
                m_reportParameter_NutrientRequirements = New ReportParameter("NutrientRequirements", "Nutrient Requirements", True, True, True)
                m_reportParameter_SoilAmendmentAssumptions = New ReportParameter("SoilAmendmentAssumptions", "Soil Amendment Assumptions", g_currentUserLicenceDetail.ShowSMEA, False, False)
                m_reportParameter_NutrientRatesInProductRec = New ReportParameter("NutrientRatesInProductRec", "Nutrient Rates In Product Recommendation", g_currentUserLicenceDetail.ShowSMEA, False, False)
                m_reportParameter_Recommendation = New ReportParameter("Recommendation", "Recommendation", True, True, g_currentUserLicenceDetail.ShowSMEA)
                m_reportParameter_NutrientRatesInProductRec2 = New ReportParameter("NutrientRatesInProductRec2", "Nutrient Rates In Product Recommendation", g_currentUserLicenceDetail.ShowSMEA, False, False)
                m_reportParameter_RotationDetails = New ReportParameter("RotationDetails", "Rotation Details", False, False, False)
                m_reportParameter_EconomicAssumptions = New ReportParameter("EconomicAssumptions", "Economic Assumptions", False, False, False)
                m_reportParameter_FertilizerUseAssumptions = New ReportParameter("FertilizerUseAssumptions", "Fertilizer Use Assumptions", False, True, False)
                m_reportParameter_RecommendationComments = New ReportParameter("RecommendationComments", "Recommendation Comments", True, True, g_currentUserLicenceDetail.ShowSMEA)
                ' GrainN and CotN are created for Full as well, but the Full branch of
                ' LoadParamters does not place them in the tree, so they never reach Parameters
                ' for this type.
                m_reportParameter_GrainN = New ReportParameter("GrainN", "GrainN", True, True, g_currentUserLicenceDetail.ShowSMEA)
                m_reportParameter_CotN = New ReportParameter("CotN", "CotN", True, True, g_currentUserLicenceDetail.ShowSMEA)
            Case ReportTypes.HortiPlantTissue
                m_reportParameter_SoilMateTitle = New ReportParameter("PTA_SoilMateTitle", "SoilMate Header", True, True, False)
                m_reportParameter_ReportTitle = New ReportParameter("PTA_ReportTitle", "Grower, Adviser and Sample Details", True, True, False)
                m_reportParameter_AnalysisResults = New ReportParameter("PTA_AnalysisResults", "Analysis Results", True, True, False)
                m_reportParameter_EvaluationGraphicalCombined = New ReportParameter("PTA_EvaluationGraphicalCombined", "Results & Graphical Evaluation (combined)", False, True, True)
                m_reportParameter_EvaluationGraphical = New ReportParameter("PTA_EvaluationGraphical", "Evaluation - Graphical", True, True, False)
                m_reportParameter_EvaluationStatuses = New ReportParameter("PTA_EvaluationStatues", "Evaluation - Statuses", False, False, False)
                m_reportParameter_NutrientRequirements = New ReportParameter("PTA_NutrientRequirements", "Nutrient Requirements", False, True, False)
                m_reportParameter_SoilAmendmentAssumptions = New ReportParameter("PTA_SoilAmendmentAssumptions", "Soil Amendment Assumptions", False, False, False)
                m_reportParameter_NutrientRatesInProductRec = New ReportParameter("PTA_NutrientRatesInProductRec", "Nutrient Rates In Product Recommendation", False, False, False)
                m_reportParameter_Recommendation = New ReportParameter("PTA_Recommendation", "Recommendation", True, True, False)
                m_reportParameter_NutrientRatesInProductRec2 = New ReportParameter("PTA_NutrientRatesInProductRec2", "Nutrient Rates In Product Recommendation", False, False, False)
                m_reportParameter_RotationDetails = New ReportParameter("PTA_RotationDetails", "Rotation Details", False, False, False)
                m_reportParameter_EconomicAssumptions = New ReportParameter("PTA_EconomicAssumptions", "Economic Assumptions", False, False, False)
                m_reportParameter_FertilizerUseAssumptions = New ReportParameter("PTA_FertilizerUseAssumptions", "Fertilizer Use Assumptions", False, True, False)
                m_reportParameter_RecommendationComments = New ReportParameter("PTA_RecommendationComments", "Recommendation Comments", True, True, False)
            ' QuickPTA and HortiQuick share one section set with the same names, and LoadParamters
            ' treats them alike too.
            Case ReportTypes.QuickPTA, ReportTypes.HortiQuick
                m_reportParameter_SoilMateTitle = New ReportParameter("Analysis_SoilMateTitle", "SoilMate Report Title", True, True, True)
                m_reportParameter_ReportTitle = New ReportParameter("Analysis_ReportTitle", "Grower, Adviser and Sample Details", True, True, True)
                ' Assigned to the HortiOptionals field, which LoadParamters places between
                ' ReportTitle and AnalysisResults.
                m_ReportParameter_HortiOptionals = New ReportParameter("Analysis_OptionalDetails", "Additional Sample Details", True, True, True)
                m_reportParameter_AnalysisResults = New ReportParameter("Analysis_AnalysisResults", "Analysis Results", True, True, True)
                m_reportParameter_Recommendation = New ReportParameter("Analysis_Recommendation", "Recommendation", True, True, True)
                m_reportParameter_AnalysisResultsSuffiencyRange = New ReportParameter("Analysis_AnalysisResultsSufficiencyRange", "Show Sufficiency Range", True, False, False)
                m_reportParameter_NutrientRatesPerTiming = New ReportParameter("Analysis_NutrientRatesPerTiming", "Nutrient Requirements", True, True, True)
                m_ReportParameter_HortiTiming = New ReportParameter("Analysis_TimingPercentage", "Nutrient Timing Percentage", True, True, True)
                m_reportParameter_RecommendationComments = New ReportParameter("Analysis_RecommendationComments", "Recommendation Comments", True, True, True)
            ' The Sugarcane header is stored in the ReportTitle field, so LoadParamters reaches it
            ' through ReportParameter_ReportTitle as in other types; Sugarcane creates no
            ' SoilMateTitle.
            Case ReportTypes.Sugarcane
                m_reportParameter_ReportTitle = New ReportParameter("SugarcaneTitle", "SoilMate Header", True, True, False)
                m_reportParameter_SugarcaneCredits = New ReportParameter("SugarcaneCredits", "Sugarcane Nutrient Credits", False, True, g_currentUserLicenceDetail.ShowSMEA)
                m_reportParameter_AnalysisResults = New ReportParameter("SugarcaneAnalysis", "Analysis - Graphical", True, True, False)
                m_reportParameter_Recommendation = New ReportParameter("SugarcaneRecommendation", "Recommendation", True, True, False)
                m_reportParameter_RecommendationComments = New ReportParameter("SugarcaneRecommendationComments", "Recommendation Comments", True, True, False)
                m_reportParameter_SugarcaneBlankRecommendation = New ReportParameter("SugarcaneBlankRecommendation", "Blank Recommendation Sheet", True, True, False)
            ' GrainNPlan and CotNPlan each build a single section, which becomes the only level 1
            ' entry.
            Case ReportTypes.GrainNPlan
                m_reportParameter_GrainN = New ReportParameter("GrainN", "GrainNPlan", True, True, False)
            Case ReportTypes.CotNPlan
                m_reportParameter_CotN = New ReportParameter("CotN", "CotNPlan", True, True, False)
            ' The error is shown to the user before the exception is thrown, so even a caller that
            ' catches it leaves a message on screen; no instance is produced.
            Case Else
                MessageBox.Show("Invalid Report Type (" & m_reportType.ToString & ") - not handled", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Throw New Exception("Invalid Report Type (" & m_reportType.ToString & ") - not handled")
        End Select
    End Sub

    ''' <summary>
    ''' ResetDefault and isUserDefault pass unchanged into every Add call; isTissue is read only in
    ''' the Full branch. Within each collection the order of Add calls is the display order, and
    ''' flattening waits until the end, so a child may be attached after its parent has been placed.
    ''' </summary>
    Public Sub LoadParamters(ByVal ResetDefault As Boolean, isTissue As Boolean, isUserDefault As Boolean)
        ' Only the root's collection is cleared; nested collections are not touched here.
        m_parameterBase.ReportParameterCollection.Clear()
        m_parameters = New List(Of ReportParameter)

        Select Case m_reportType
            ' Short tree: level 1 holds SoilMateTitle, ReportTitle, AnalysisResults,
            ' EvaluationGraphical, Recommendation and RecommendationComments. EvaluationStatuses
            ' and NutrientRequirements sit at level 2 under AnalysisResults,
            ' NutrientRatesInProductRec at level 3, and NutrientRatesInProductRec2 at level 2
            ' under Recommendation.
            Case ReportTypes.Short
                m_parameterBase.ReportParameterCollection.Add(ReportParameter_SoilMateTitle, ResetDefault, isUserDefault)
                m_parameterBase.ReportParameterCollection.Add(ReportParameter_ReportTitle, ResetDefault, isUserDefault)
                m_parameterBase.ReportParameterCollection.Add(ReportParameter_AnalysisResults, ResetDefault, isUserDefault)
                ' Sections created for Short but left out of the tree are forced to not selected,
                ' so their Selected value reads off even though they never appear in Parameters or
                ' get saved by SaveSettings.
                ReportParameter_EvaluationGraphicalCombined.Selected = False
                ReportParameter_AnalysisResults.ReportParameterCollection.Add(ReportParameter_EvaluationStatuses, ResetDefault, isUserDefault)
                ReportParameter_AnalysisResults.ReportParameterCollection.Add(ReportParameter_NutrientRequirements, ResetDefault, isUserDefault)
                ReportParameter_SoilAmendmentAssumptions.Selected = False
                ' Attached after NutrientRequirements was added to AnalysisResults; that works
                ' because loadParameterList only walks the tree at the end.
                ReportParameter_NutrientRequirements.ReportParameterCollection.Add(ReportParameter_NutrientRatesInProductRec, ResetDefault, isUserDefault)
                m_parameterBase.ReportParameterCollection.Add(ReportParameter_EvaluationGraphical, ResetDefault, isUserDefault)
                m_parameterBase.ReportParameterCollection.Add(ReportParameter_Recommendation, ResetDefault, isUserDefault)
                ReportParameter_Recommendation.ReportParameterCollection.Add(ReportParameter_NutrientRatesInProductRec2, ResetDefault, isUserDefault)
                ReportParameter_RotationDetails.Selected = False
                ReportParameter_EconomicAssumptions.Selected = False
                ReportParameter_FertilizerUseAssumptions.Selected = False
                m_parameterBase.ReportParameterCollection.Add(ReportParameter_RecommendationComments, ResetDefault, isUserDefault)
            ' HortiPlantTissue keeps only SoilMateTitle, ReportTitle, AnalysisResults and
            ' RecommendationComments, all at level 1, and forces every other created section off,
            ' Recommendation and EvaluationGraphical included.
            Case ReportTypes.HortiPlantTissue
                m_parameterBase.ReportParameterCollection.Add(ReportParameter_SoilMateTitle, ResetDefault, isUserDefault)
                m_parameterBase.ReportParameterCollection.Add(ReportParameter_ReportTitle, ResetDefault, isUserDefault)
                m_parameterBase.ReportParameterCollection.Add(ReportParameter_AnalysisResults, ResetDefault, isUserDefault)
                ReportParameter_EvaluationGraphicalCombined.Selected = False
                ReportParameter_EvaluationStatuses.Selected = False
                ReportParameter_NutrientRequirements.Selected = False
                ReportParameter_SoilAmendmentAssumptions.Selected = False
                ReportParameter_NutrientRatesInProductRec.Selected = False
                ReportParameter_EvaluationGraphical.Selected = False
                ReportParameter_Recommendation.Selected = False
                ReportParameter_NutrientRatesInProductRec2.Selected = False
                ReportParameter_RotationDetails.Selected = False
                ReportParameter_EconomicAssumptions.Selected = False
                ReportParameter_FertilizerUseAssumptions.Selected = False
                m_parameterBase.ReportParameterCollection.Add(ReportParameter_RecommendationComments, ResetDefault, isUserDefault)
            ' Flattened, this gives nine entries: the eight level 1 sections in the order added,
            ' with the sufficiency range at level 2 straight after AnalysisResults and before
            ' Recommendation.
            Case ReportTypes.QuickPTA, ReportTypes.HortiQuick
                ' All Options in order.
                m_parameterBase.ReportParameterCollection.Add(ReportParameter_SoilMateTitle, ResetDefault, isUserDefault)
                m_parameterBase.ReportParameterCollection.Add(ReportParameter_ReportTitle, ResetDefault, isUserDefault)
                m_parameterBase.ReportParameterCollection.Add(ReportParameter_HortiOptionals, ResetDefault, isUserDefault)
                m_parameterBase.ReportParameterCollection.Add(ReportParameter_AnalysisResults, ResetDefault, isUserDefault)
                m_parameterBase.ReportParameterCollection.Add(ReportParameter_Recommendation, ResetDefault, isUserDefault)
                m_parameterBase.ReportParameterCollection.Add(ReportParameter_NutrientRatesPerTiming, ResetDefault, isUserDefault)
                m_parameterBase.ReportParameterCollection.Add(ReportParameter_HortiTiming, ResetDefault, isUserDefault)
                m_parameterBase.ReportParameterCollection.Add(ReportParameter_RecommendationComments, ResetDefault, isUserDefault)
                ' Sub options
                ReportParameter_AnalysisResults.ReportParameterCollection.Add(m_reportParameter_AnalysisResultsSuffiencyRange, ResetDefault, isUserDefault)
            ' Sugarcane is flat: six level 1 entries with no nesting, starting with the header
            ' held in the ReportTitle field.
            Case ReportTypes.Sugarcane
                m_parameterBase.ReportParameterCollection.Add(ReportParameter_ReportTitle, ResetDefault, isUserDefault)
                m_parameterBase.ReportParameterCollection.Add(ReportParameter_SugarcaneCredits, ResetDefault, isUserDefault)
                m_parameterBase.ReportParameterCollection.Add(ReportParameter_AnalysisResults, ResetDefault, isUserDefault)
                m_parameterBase.ReportParameterCollection.Add(ReportParameter_Recommendation, ResetDefault, isUserDefault)
                m_parameterBase.ReportParameterCollection.Add(ReportParameter_RecommendationComments, ResetDefault, isUserDefault)
                m_parameterBase.ReportParameterCollection.Add(ReportParameter_SugarcaneBlankRecommendation, ResetDefault, isUserDefault)
            ' Uses the field directly; the result is one level 1 entry.
            Case ReportTypes.GrainNPlan
                m_parameterBase.ReportParameterCollection.Add(m_reportParameter_GrainN, ResetDefault, isUserDefault)
            Case ReportTypes.CotNPlan
                m_parameterBase.ReportParameterCollection.Add(m_reportParameter_CotN, ResetDefault, isUserDefault)
            ' Only Full reaches this branch, because the constructor throws for any type it does
            ' not list and m_reportType is changed nowhere else, so the assignment leaves Full as
            ' it is.
            Case Else
                m_reportType = ReportTypes.Full
                ' Without ShowSMEA the header is left out of the tree but, unlike the sections
                ' forced off elsewhere, its Selected value is not changed here.
                If g_currentUserLicenceDetail.ShowSMEA Then
                    m_parameterBase.ReportParameterCollection.Add(ReportParameter_SoilMateTitle, ResetDefault, isUserDefault)
                Else
                    ' do nothing
                End If
                m_parameterBase.ReportParameterCollection.Add(ReportParameter_ReportTitle, ResetDefault, isUserDefault)
                ' The combined evaluation needs both ShowRALTEVIA and isTissue. When it is added,
                ' it is listed before Analysis Results.
                If g_currentUserLicenceDetail.ShowRALTEVIA Then
                    If isTissue = True Then
                        ' Show Graphical Combined
                        m_parameterBase.ReportParameterCollection.Add(ReportParameter_EvaluationGraphicalCombined, ResetDefault, isUserDefault)
                    Else
                        ' Forced off when not tissue, so the check below cannot clear the two
                        ' separate evaluations.
                        ReportParameter_EvaluationGraphicalCombined.Selected = False
                    End If
                    m_parameterBase.ReportParameterCollection.Add(ReportParameter_AnalysisResults, ResetDefault, isUserDefault)
                Else
                    ' Don't want the Combined Graphical Evaluation
                    m_parameterBase.ReportParameterCollection.Add(ReportParameter_AnalysisResults, ResetDefault, isUserDefault)
                    ' Forced off here too, so without ShowRALTEVIA the separate evaluations keep
                    ' their own Selected values.
                    ReportParameter_EvaluationGraphicalCombined.Selected = False
                End If
                ' Full nests EvaluationGraphical under AnalysisResults at level 2, where Short
                ' places it at level 1.
                ReportParameter_AnalysisResults.ReportParameterCollection.Add(ReportParameter_EvaluationGraphical, ResetDefault, isUserDefault)
                ReportParameter_AnalysisResults.ReportParameterCollection.Add(ReportParameter_EvaluationStatuses, ResetDefault, isUserDefault)
                ReportParameter_AnalysisResults.ReportParameterCollection.Add(ReportParameter_NutrientRequirements, ResetDefault, isUserDefault)
                ' Can't have both.
                If ReportParameter_EvaluationGraphicalCombined.Selected Then
                    ReportParameter_EvaluationGraphical.Selected = False
                    ReportParameter_EvaluationStatuses.Selected = False
                End If
                ' These two go to level 3 under NutrientRequirements.
                ReportParameter_NutrientRequirements.ReportParameterCollection.Add(ReportParameter_SoilAmendmentAssumptions, ResetDefault, isUserDefault)
                ReportParameter_NutrientRequirements.ReportParameterCollection.Add(ReportParameter_NutrientRatesInProductRec, ResetDefault, isUserDefault)

                m_parameterBase.ReportParameterCollection.Add(ReportParameter_Recommendation, ResetDefault, isUserDefault)
                ReportParameter_Recommendation.ReportParameterCollection.Add(ReportParameter_NutrientRatesInProductRec2, ResetDefault, isUserDefault)
                ' Without ShowRALTEVIA these three sections are not listed under Recommendation
                ' and are forced to not selected.
                If g_currentUserLicenceDetail.ShowRALTEVIA Then
                    ReportParameter_Recommendation.ReportParameterCollection.Add(ReportParameter_RotationDetails, ResetDefault, isUserDefault)
                    ReportParameter_Recommendation.ReportParameterCollection.Add(ReportParameter_EconomicAssumptions, ResetDefault, isUserDefault)
                    ReportParameter_Recommendation.ReportParameterCollection.Add(ReportParameter_FertilizerUseAssumptions, ResetDefault, isUserDefault)
                Else
                    ReportParameter_RotationDetails.Selected = False
                    ReportParameter_EconomicAssumptions.Selected = False
                    ReportParameter_FertilizerUseAssumptions.Selected = False
                End If
                m_parameterBase.ReportParameterCollection.Add(ReportParameter_RecommendationComments, ResetDefault, isUserDefault)
        End Select
        ' Flattening starts at level 1 below the root. For Full with ShowSMEA, ShowRALTEVIA and
        ' isTissue all True, Parameters holds SoilMateTitle, ReportTitle,
        ' EvaluationGraphicalCombined and AnalysisResults at level 1. EvaluationGraphical,
        ' EvaluationStatuses and NutrientRequirements follow at level 2, then its two children at
        ' level 3, Recommendation with four level 2 children, and RecommendationComments: fifteen
        ' entries.
        loadParameterList(m_parameterBase, 1)
    End Sub
    ''' <summary>
    ''' Pre-order walk: each section is appended before its children and its Level is overwritten
    ''' with its depth, so a Level set elsewhere does not survive a LoadParamters call. The
    ''' recursion stops at sections whose collection is empty.
    ''' </summary>
    Private Sub loadParameterList(ByVal ReportParameter As ReportParameter, ByVal Level As Integer)
        For Each subParam As ReportParameter In ReportParameter.ReportParameterCollection
            subParam.Level = Level
            m_parameters.Add(subParam)
            loadParameterList(subParam, Level + 1)
        Next
    End Sub
    ''' <summary>
    ''' Returns the list itself; each LoadParamters call replaces it, so a reference taken earlier
    ''' keeps the old list.
    ''' </summary>
    Public ReadOnly Property Parameters As List(Of ReportParameter)
        Get
            Return m_parameters
        End Get
    End Property
    Public ReadOnly Property OrderedParameters As ArrayList
        Get
            Return m_orderedParameters
        End Get
    End Property
    ''' <summary>
    ''' Saves only sections in the flattened list, so sections left out of the tree, such as those
    ''' forced off in LoadParamters, are not saved; before the first LoadParamters call it does
    ''' nothing.
    ''' </summary>
    Public Sub SaveSettings(ByVal isUserDefault As Boolean)
        If m_parameters IsNot Nothing Then
            For Each Parameter As ReportParameter In m_parameters
                Parameter.SaveSettings(isUserDefault)
            Next
        End If
    End Sub
End Class
End Namespace
