' Declares the controls and private state of a Windows Forms evaluation form. The controls are
' grouped inputs for sample dates, depth range, bulk density and target yield, a location picker
' with a soil combo, three past-crop combos, four rows of manure type, application and rate,
' lab-result grids with add, remove and reorder buttons, and an override text box. Next to these
' sit the recommendation, evaluation and model objects the form works on, the chosen location and
' soil, nullable nutrient values and fixed nutrient codes. The C1FlexGrid import lets the grid
' fields be typed from that component library.
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient

#Region " Evaluation Model: SMNPlanNCotton "

Partial Public Class frmEvalModelSMNPlanNCotton
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Standard Windows Forms designer container; components placed in it can be disposed together
    ''' with it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents on each control field lets methods of this class handle that control's events
    ''' through Handles clauses, and assigning a new instance to the field moves those handlers to
    ''' it.
    ''' </summary>
    Friend WithEvents group_Sample As System.Windows.Forms.GroupBox
    Friend WithEvents Label_HarvestDate As System.Windows.Forms.Label
    Friend WithEvents Label_PlantingDate As System.Windows.Forms.Label
    Friend WithEvents Label_SampleDate As System.Windows.Forms.Label
    Friend WithEvents button_Defaults As System.Windows.Forms.Button
    Friend WithEvents text_TargetYield As System.Windows.Forms.TextBox
    Friend WithEvents label_TargetYield As System.Windows.Forms.Label
    Friend WithEvents text_BulkDensity As System.Windows.Forms.TextBox
    Friend WithEvents label_BulkDensity As System.Windows.Forms.Label
    Friend WithEvents text_SampleDepthTo As System.Windows.Forms.TextBox
    Friend WithEvents text_SampleDepthFrom As System.Windows.Forms.TextBox
    Friend WithEvents label_Depth As System.Windows.Forms.Label
    Friend WithEvents group_ProfileAssociated As System.Windows.Forms.GroupBox
    Friend WithEvents grid_AssociatedProfile As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents group_Evaluation As System.Windows.Forms.GroupBox
    Friend WithEvents text_Location As System.Windows.Forms.TextBox
    Friend WithEvents button_LocationSelect As System.Windows.Forms.Button
    Friend WithEvents combo_LocationSoil As System.Windows.Forms.ComboBox
    Friend WithEvents label_SoilType As System.Windows.Forms.Label
    Friend WithEvents label_Location As System.Windows.Forms.Label
    Friend WithEvents group_PastPaddockCrop As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Past-crop inputs stop at suffix 3 while the manure rows below run to suffix 4, so the two
    ''' groups do not have the same number of rows.
    ''' </summary>
    Friend WithEvents combo_PUm3PastPaddockCropID As System.Windows.Forms.ComboBox
    Friend WithEvents label_PUm3PastPaddockCropID As System.Windows.Forms.Label
    Friend WithEvents combo_PUm2PastPaddockCropID As System.Windows.Forms.ComboBox
    Friend WithEvents label_PUm2PastPaddockCropID As System.Windows.Forms.Label
    Friend WithEvents combo_PUm1PastPaddockCropID As System.Windows.Forms.ComboBox
    Friend WithEvents label_PUm1PastPaddockCropID As System.Windows.Forms.Label
    Friend WithEvents group_Manure As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Each manure row is a type combo, an application combo and a rate text box sharing one
    ''' suffix; the rate is entered as free text, so it is a string until parsed.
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
    ''' <summary>
    ''' Add, remove, up and down buttons sit beside the lab result grids to edit and reorder their
    ''' rows.
    ''' </summary>
    Friend WithEvents button_LabResultDown As System.Windows.Forms.Button
    Friend WithEvents button_LabResultAdd As System.Windows.Forms.Button
    Friend WithEvents button_LabResultRemove As System.Windows.Forms.Button
    Friend WithEvents button_LabResultUp As System.Windows.Forms.Button
    Friend WithEvents grid_AdvancedLabTestResults As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grid_AdvancedLabTests As C1.Win.C1FlexGrid.C1FlexGrid
    ''' <summary>
    ''' ErrorProvider shows an icon and message beside a chosen control, suited to per-field
    ''' validation of the text inputs.
    ''' </summary>
    Friend WithEvents error_Detail As System.Windows.Forms.ErrorProvider
    Friend WithEvents grdModel As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grid_LabResults As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents text_OverrideNTransferEfficiency As System.Windows.Forms.TextBox
    Friend WithEvents label_OverrideNTransferEfficiency As System.Windows.Forms.Label
    Friend WithEvents group_Overrides As System.Windows.Forms.GroupBox

#Region " Declarations "

    Private m_localRecommendationEvaluationCollection As Recommendation.localRecommendationEvaluationCollection
    ''' <summary>
    ''' Plain integer, so it starts at 0 until assigned.
    ''' </summary>
    Private m_scenario As Integer

    Private m_localRecommendation As Recommendation.localRecommendation
    Private m_localRecommendationEvaluation As Recommendation.localRecommendationEvaluation
    Private m_localRecommendationSoilMate As Recommendation.localRecommendationSoilMate

    Private m_evaluationModelSMNPlanNCotton As EvaluationModel.EvaluationModelSMNPlanNCotton

    Private m_location As Data.Location
    ''' <summary>
    ''' Nullable, so having no soil chosen is held as Nothing, distinct from every integer ID.
    ''' </summary>
    Private m_locationSoilID As Nullable(Of Integer)

    Private m_lastError As String

    ''' <summary>
    ''' Fixed at 13.5 for every instance; changing it changes every use in the class.
    ''' </summary>
    Private Const CROP_REM_FACTOR As Double = 13.5
    ''' <summary>
    ''' Nullable doubles, so an absent value is Nothing rather than 0; reading Value while empty
    ''' throws InvalidOperationException, so check HasValue first.
    ''' </summary>
    Private m_oN As Nullable(Of Double)
    Private m_oP As Nullable(Of Double)
    Private m_oK As Nullable(Of Double)
    Private m_oS As Nullable(Of Double)

    ''' <summary>
    ''' Integer codes 4 to 7, with S as 5 and P as 6, so the numbering does not follow the N, P, K,
    ''' S order of the fields above.
    ''' </summary>
    Private Const NUTRIENT_N As Integer = 4
    Private Const NUTRIENT_S As Integer = 5
    Private Const NUTRIENT_P As Integer = 6
    Private Const NUTRIENT_K As Integer = 7

#End Region

End Class

#End Region
