' Declares the designer-managed half of a wizard form: the disposal override, the controls placed
' on its pages, and private fields and constants for selections and chart layout. The controls are
' declared WithEvents, so event handlers can attach to them with Handles clauses. The selection
' lists have no initializers and stay Nothing until something assigns them.
Imports System.Data.SqlClient
Imports C1.C1Excel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class form_TrendAnalysisExportWizard
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form releases its own resources even if disposing
        ' the component container throws.
        Try
            ' Components are released only on an explicit Dispose call, not from a finalizer, and
            ' components stays Nothing when no designer component needed a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Passing the same flag on lets the base Form free its window handle and child
            ' controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The wizard hosts the six WizardPage fields declared below as its steps.
    ''' </summary>
    Friend WithEvents wizard_Main As DevComponents.DotNetBar.Wizard
    Friend WithEvents wpage_SelectItems As DevComponents.DotNetBar.WizardPage
    Friend WithEvents wpage_SelectGrowingSeasons As DevComponents.DotNetBar.WizardPage
    ''' <summary>
    ''' This tree is styled by ElementStyle1 and can show icons from imagelist_TreeView.
    ''' </summary>
    Friend WithEvents tree_Export As DevComponents.AdvTree.AdvTree
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents button_ItemsClearAll As System.Windows.Forms.Button
    Friend WithEvents button_ItemsSelectAll As System.Windows.Forms.Button
    Friend WithEvents imagelist_TreeView As System.Windows.Forms.ImageList
    ''' <summary>
    ''' Each selection ListView below is paired with Select All and Clear All buttons.
    ''' </summary>
    Friend WithEvents list_SelectGrowingSeasons As System.Windows.Forms.ListView
    Friend WithEvents button_GrowingSeasonClearAll As System.Windows.Forms.Button
    Friend WithEvents button_GrowingSeasonSelectAll As System.Windows.Forms.Button
    Friend WithEvents wpage_SelectAnalaytes As DevComponents.DotNetBar.WizardPage
    Friend WithEvents list_SelectAnalytes As System.Windows.Forms.ListView
    Friend WithEvents button_AnalayteClearAll As System.Windows.Forms.Button
    Friend WithEvents button_AnalyteSelectAll As System.Windows.Forms.Button
    Friend WithEvents col_GrowingSeason As System.Windows.Forms.ColumnHeader
    Friend WithEvents col_Analyte As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkPlantTossie As System.Windows.Forms.CheckBox
    Friend WithEvents chkSoil As System.Windows.Forms.CheckBox
    Friend WithEvents chkWater As System.Windows.Forms.CheckBox
    Friend WithEvents lblListAnalyteType As System.Windows.Forms.Label
    Friend WithEvents wpage_SelectEvaluation As DevComponents.DotNetBar.WizardPage
    Friend WithEvents list_SelectEvaluation As System.Windows.Forms.ListView
    Friend WithEvents col_Evaluation As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkPlantSap As System.Windows.Forms.CheckBox
    Friend WithEvents wpage_SelectPlantEvaluation As DevComponents.DotNetBar.WizardPage
    Friend WithEvents wpage_GenerateChart As DevComponents.DotNetBar.WizardPage
    ''' <summary>
    ''' This grid is a C1FlexGrid, unlike the plain ListViews used on the other selection pages.
    ''' </summary>
    Friend WithEvents grid_EvaluationPlant As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblChartOptions As System.Windows.Forms.Label
    Friend WithEvents pnlChartOptions As System.Windows.Forms.Panel
    Friend WithEvents check_AnalyteChart As System.Windows.Forms.CheckBox
    Friend WithEvents dateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents check_PaddockNameForX As System.Windows.Forms.CheckBox
    Friend WithEvents chkPerPaddock As System.Windows.Forms.CheckBox
    Friend WithEvents radTime As System.Windows.Forms.RadioButton
    Friend WithEvents radPaddock As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label


#Region " Data "

    ''' <summary>
    ''' Each ID list is Nothing until assigned, so code that reads it must check for that first.
    ''' </summary>
    Private m_organisationIDCollection As List(Of Integer)

    Private m_farmIDCollection As List(Of Integer)

    ''' <summary>
    ''' Paddocks are kept as SelectedPaddocks objects rather than bare Integer IDs like the other
    ''' collections.
    ''' </summary>
    Private m_paddockIDCollection As List(Of SelectedPaddocks)

    Private m_analyteIDCollection As List(Of Integer)

    Private m_analyteCollection As List(Of SoilMate.Linq.Ref_Analyte)

    ''' <summary>
    ''' Without an assignment this holds the Integer default of 0.
    ''' </summary>
    Private m_evaluationID As Integer

    'this variable stores the reportSetting for plant analysis tissue sampling in this report

    Private Const CHART_WIDTH As Integer = 200

    ''' <summary>
    ''' With a width of 200 and a height of 150, each chart keeps a 4:3 shape.
    ''' </summary>
    Private Const CHART_HEIGHT As Integer = 150

    Private Const CHART_GAP As Integer = 15

    ''' <summary>
    ''' Constants are fixed at compile time, so changing the charts per row means rebuilding.
    ''' </summary>
    Private Const CHART_QUANTITY_PERROW As Integer = 5

    Private Const TITLE_ROW_NUMBER As Integer = 4

#End Region

End Class
