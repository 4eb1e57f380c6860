' Holds the controls and private state of a Windows Forms form. The controls fall into group boxes
' for sample inputs, an associated-profile grid, evaluation location and soil, three past paddock
' crop selectors and four manure rows, plus several lab-test grids. Every control is declared
' Friend WithEvents, and the private fields keep the recommendation objects, the evaluation model,
' the location and soil choice, and scratch strings.
Partial Public Class frmEvalModelSMNPlanNGrain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Typed as IContainer and starts as Nothing; components added to it can be disposed together
    ''' through this one reference.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods bind to this control's events with Handles clauses; assigning a new
    ''' control to the field moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents group_Sample As System.Windows.Forms.GroupBox
    Friend WithEvents Label_HarvestDate As System.Windows.Forms.Label
    Friend WithEvents Label_PlantingDate As System.Windows.Forms.Label
    Friend WithEvents Label_SampleDate As System.Windows.Forms.Label
    Friend WithEvents button_Defaults As System.Windows.Forms.Button
    ''' <summary>
    ''' Target protein, target yield, bulk density and the depth range are entered as TextBox text,
    ''' so any numeric use must parse the Text string and cope with blank or non-numeric input.
    ''' </summary>
    Friend WithEvents text_TargetProtein As System.Windows.Forms.TextBox
    Friend WithEvents label_TargetProtein As System.Windows.Forms.Label
    Friend WithEvents text_TargetYield As System.Windows.Forms.TextBox
    Friend WithEvents label_TargetYield As System.Windows.Forms.Label
    Friend WithEvents text_BulkDensity As System.Windows.Forms.TextBox
    Friend WithEvents label_BulkDensity As System.Windows.Forms.Label
    Friend WithEvents text_SampleDepthTo As System.Windows.Forms.TextBox
    Friend WithEvents text_SampleDepthFrom As System.Windows.Forms.TextBox
    Friend WithEvents label_Depth As System.Windows.Forms.Label
    Friend WithEvents group_ProfileAssociated As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A C1FlexGrid grid; the lab-test grids declared further down use the same type.
    ''' </summary>
    Friend WithEvents grid_AssociatedProfile As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents group_Evaluation As System.Windows.Forms.GroupBox
    Friend WithEvents text_Location As System.Windows.Forms.TextBox
    Friend WithEvents button_LocationSelect As System.Windows.Forms.Button
    Friend WithEvents combo_LocationSoil As System.Windows.Forms.ComboBox
    Friend WithEvents label_SoilType As System.Windows.Forms.Label
    Friend WithEvents label_Location As System.Windows.Forms.Label
    Friend WithEvents group_PastPaddockCrop As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Past paddock crops have three selectors, PUm1 to PUm3, while the manure group below has four
    ''' rows, PUm1 to PUm4.
    ''' </summary>
    Friend WithEvents combo_PUm3PastPaddockCropID As System.Windows.Forms.ComboBox
    Friend WithEvents label_PUm3PastPaddockCropID As System.Windows.Forms.Label
    Friend WithEvents combo_PUm2PastPaddockCropID As System.Windows.Forms.ComboBox
    Friend WithEvents label_PUm2PastPaddockCropID As System.Windows.Forms.Label
    Friend WithEvents combo_PUm1PastPaddockCropID As System.Windows.Forms.ComboBox
    Friend WithEvents label_PUm1PastPaddockCropID As System.Windows.Forms.Label
    Friend WithEvents group_Manure As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Each manure row pairs a rate text box with a type combo and an application combo of the same
    ''' PUm number.
    ''' </summary>
    Friend WithEvents text_PUm4ManureRate As System.Windows.Forms.TextBox
    Friend WithEvents text_PUm3ManureRate As System.Windows.Forms.TextBox
    Friend WithEvents text_PUm2ManureRate As System.Windows.Forms.TextBox
    Friend WithEvents text_PUm1ManureRate As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents label_ManureApplication As System.Windows.Forms.Label
    Friend WithEvents label_ManureType As System.Windows.Forms.Label
    Friend WithEvents combo_PUm4ManureApplicationID As System.Windows.Forms.ComboBox
    Friend WithEvents combo_PUm3ManureApplicationID As System.Windows.Forms.ComboBox
    Friend WithEvents combo_PUm2ManureApplicationID As System.Windows.Forms.ComboBox
    Friend WithEvents combo_PUm1ManureApplicationID As System.Windows.Forms.ComboBox
    Friend WithEvents combo_PUm4ManureTypeID As System.Windows.Forms.ComboBox
    Friend WithEvents label_PUm4ManureTypeID As System.Windows.Forms.Label
    Friend WithEvents combo_PUm3ManureTypeID As System.Windows.Forms.ComboBox
    Friend WithEvents label_PUm3ManureTypeID As System.Windows.Forms.Label
    Friend WithEvents combo_PUm2ManureTypeID As System.Windows.Forms.ComboBox
    Friend WithEvents label_PUm2ManureTypeID As System.Windows.Forms.Label
    Friend WithEvents combo_PUm1ManureTypeID As System.Windows.Forms.ComboBox
    Friend WithEvents label_PUm1ManureTypeID As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents label_Associate As System.Windows.Forms.Label
    Friend WithEvents button_LabResultDown As System.Windows.Forms.Button
    Friend WithEvents button_LabResultAdd As System.Windows.Forms.Button
    Friend WithEvents button_LabResultRemove As System.Windows.Forms.Button
    Friend WithEvents button_LabResultUp As System.Windows.Forms.Button
    Friend WithEvents grid_AdvancedLabTestResults As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grid_AdvancedLabTests As C1.Win.C1FlexGrid.C1FlexGrid
    ''' <summary>
    ''' An ErrorProvider shows an error icon and message beside whichever control it is given, one
    ''' message per control.
    ''' </summary>
    Friend WithEvents error_Detail As System.Windows.Forms.ErrorProvider
    Friend WithEvents grdModel As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grid_LabResults As C1.Win.C1FlexGrid.C1FlexGrid

    Private m_localRecommendationEvaluationCollection As SoilMate.Recommendation.localRecommendationEvaluationCollection
    ''' <summary>
    ''' An Integer field starts at 0 until it is assigned.
    ''' </summary>
    Private m_scenario As Integer
    Private m_localRecommendation As SoilMate.Recommendation.localRecommendation
    Private m_localRecommendationEvaluation As SoilMate.Recommendation.localRecommendationEvaluation
    Private m_localRecommendationSoilMate As SoilMate.Recommendation.localRecommendationSoilMate
    Private m_evaluationModelSMNPlanNGrain As SoilMate.EvaluationModel.EvaluationModelSMNPlanNGrain
    Private m_location As SoilMate.Data.Location
    ''' <summary>
    ''' HasValue is False until a value is assigned; reading Value while it is False throws
    ''' InvalidOperationException, so callers must check HasValue first.
    ''' </summary>
    Private m_locationSoilID As System.Nullable(Of Integer)
    ''' <summary>
    ''' These String fields start as Nothing rather than an empty string, so string methods called
    ''' on them before assignment throw NullReferenceException.
    ''' </summary>
    Private m_lastError As String
    Private m_tmpNTE As String
    Private m_tmpNTELow As String
    Private m_tmpNTEHigh As String
    Private m_tmpHI As String
    ''' <summary>
    ''' Starts at 0, which is also a valid grid row index, so 0 by itself cannot signal that no row
    ''' has been recorded.
    ''' </summary>
    Private m_AboveGroundRow As Integer
    ''' <summary>
    ''' A Nullable Decimal that stays without a value until assigned; check HasValue before reading
    ''' Value.
    ''' </summary>
    Private m_defaultBulkDensity As System.Nullable(Of Decimal)
End Class
