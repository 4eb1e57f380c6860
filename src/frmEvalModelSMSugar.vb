' Windows Forms form that declares the controls for evaluating a sugarcane soil model, plus
' private state for the recommendation data it works on. The controls fall into grouped inputs,
' two grids, an action bar and a set of tabs. Every control is a Friend WithEvents field, so
' Handles clauses can bind to its events. The form defines no methods of its own. Its state starts
' as Nothing or zero until something assigns it.
Partial Public Class frmEvalModelSMSugar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' An IContainer tracks the components added to it, so disposing the container disposes them as
    ''' well.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Friend lets other classes in the same assembly reach these controls directly. WithEvents
    ''' lets procedures declared with a Handles clause receive the control's events.
    ''' </summary>
    Friend WithEvents group_Sample As System.Windows.Forms.GroupBox
    Friend WithEvents Label_HarvestDate As System.Windows.Forms.Label
    Friend WithEvents Label_DYP As System.Windows.Forms.Label
    Friend WithEvents Label_District As System.Windows.Forms.Label
    Friend WithEvents group_PastPaddockCrop As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The past-crop group declares three numbered combo and label pairs, 1 to 3. The manure group
    ''' below declares four of each kind, 1 to 4.
    ''' </summary>
    Friend WithEvents combo_PUm3PastPaddockCropID As System.Windows.Forms.ComboBox
    Friend WithEvents label_PUm3PastPaddockCropID As System.Windows.Forms.Label
    Friend WithEvents combo_PUm2PastPaddockCropID As System.Windows.Forms.ComboBox
    Friend WithEvents label_PUm2PastPaddockCropID As System.Windows.Forms.Label
    Friend WithEvents combo_PUm1PastPaddockCropID As System.Windows.Forms.ComboBox
    Friend WithEvents label_PUm1PastPaddockCropID As System.Windows.Forms.Label
    Friend WithEvents group_Manure As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The four manure rates are plain TextBoxes, so they hold text and must be parsed before any
    ''' numeric use.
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
    Friend WithEvents label_Associate As System.Windows.Forms.Label
    Friend WithEvents button_LabResultAdd As System.Windows.Forms.Button
    Friend WithEvents button_LabResultRemove As System.Windows.Forms.Button
    ''' <summary>
    ''' An ErrorProvider shows an icon with tooltip text beside a control once SetError is called
    ''' for it with a message.
    ''' </summary>
    Friend WithEvents error_Detail As System.Windows.Forms.ErrorProvider
    ''' <summary>
    ''' This ComponentOne FlexGrid is typed separately from grid_LabResults, so the model grid and
    ''' the lab-result grid can be filled and handled independently.
    ''' </summary>
    Friend WithEvents grdModel As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grid_LabResults As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents group_Overrides As System.Windows.Forms.GroupBox
    Friend WithEvents label_NonTestedOrganicC As System.Windows.Forms.Label
    Friend WithEvents text_NonTestedNitricK As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The DotNetBar ExplorerBar hosts two groups: ebgActions holds Close and Calculate, and
    ''' ebgPrinting holds Preview, Print, Export and Email.
    ''' </summary>
    Friend WithEvents ExplorerBar As DevComponents.DotNetBar.ExplorerBar
    Friend WithEvents ebgActions As DevComponents.DotNetBar.ExplorerBarGroupItem
    Friend WithEvents button_Close As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_Calculate As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ebgPrinting As DevComponents.DotNetBar.ExplorerBarGroupItem
    Friend WithEvents button_Preview As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_Print As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_Export As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_Email As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents text_Comments As System.Windows.Forms.TextBox
    Friend WithEvents label_Comments As System.Windows.Forms.Label
    ''' <summary>
    ''' Six TabItem fields and six TabControlPanel fields are declared across these lines. The panel
    ''' numbering (1 to 6) does not follow the order of the tab names.
    ''' </summary>
    Friend WithEvents TabItem_General As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel1 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabControlPanel2 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabControlPanel3 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabControlPanel4 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabControlPanel5 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabItem_Comments As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel6 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabItem_LabResults As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabItem_Outputs As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabItem_Advanced As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabItem_Model As DevComponents.DotNetBar.TabItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

    'private variables
    Private m_localRecommendationEvaluationCollection As Recommendation.localRecommendationEvaluationCollection
    ''' <summary>
    ''' Declared as Integer, m_scenario reads as 0 until assigned. Each recommendation reference
    ''' beside it reads as Nothing until set, so any code using them must assign them first.
    ''' </summary>
    Private m_scenario As Integer
    Private m_localRecommendation As Recommendation.localRecommendation
    Private m_localRecommendationEvaluation As Recommendation.localRecommendationEvaluation
    Private m_localRecommendationSoilMate As Recommendation.localRecommendationSoilMate

    'private objects
    Private m_evaluationModelSMSugarcane As EvaluationModel.EvaluationModelSMSugarcane

    'private strings
    Private m_lastError As String

    'private Data.DataUtil

End Class
