' Designer half of a wizard form: it sets up disposal and declares the controls for default grain
' grade, evaluation model parameter, scenario choice, desired pH and generation progress, plus
' private fields for the wizard's working state. The controls are Friend WithEvents, so Handles
' clauses can bind event handlers to them. The private fields carry values such as the lab test
' group ID, the evaluation model table and the selected evaluation objects between handlers.
Imports SoilMate.Data
Imports SoilMate.Recommendation
Imports C1.Win.C1FlexGrid

Imports System.xml
Imports System.xml.XPath
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmWizardEvaluation
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is still disposed even if disposing the component
        ' container throws.
        Try
            ' Components are released only on an explicit Dispose (disposing True), since
            ' finalizer-path code must not touch managed objects; components is Nothing when the
            ' designer added no components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer


    Friend WithEvents text_DefaultGrainGrade As System.Windows.Forms.TextBox
    Friend WithEvents label_DefaultGrainGrade As System.Windows.Forms.Label
    Friend WithEvents button_SelectEvalModelParameter As DevComponents.DotNetBar.ButtonX
    Friend WithEvents label_DefaultEvalModelParameter As System.Windows.Forms.Label
    Friend WithEvents text_DefaultEvalModelParameter As System.Windows.Forms.TextBox
    Friend WithEvents grdParameters As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cboEvalModelScenario As System.Windows.Forms.ComboBox
    Friend WithEvents lblEvalModelScenario As System.Windows.Forms.Label
    Friend WithEvents grdEvalModels As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents GroupBox_pHDesired As System.Windows.Forms.GroupBox
    Friend WithEvents text_pHDesired As System.Windows.Forms.TextBox
    Friend WithEvents label_pHDesired As System.Windows.Forms.Label
    Friend WithEvents lblGeneration As System.Windows.Forms.Label
    Friend WithEvents pbrGeneration As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' Shows an error icon and message next to individual controls to flag invalid input.
    ''' </summary>
    Friend WithEvents erpDetail As System.Windows.Forms.ErrorProvider

    Private Const c_defaultGrainGrade_Hay As Integer = 29
    ''' <summary>
    ''' A Long field starts at zero until it is assigned.
    ''' </summary>
    Private m_labTestGroupID As Long
    ''' <summary>
    ''' Reference fields such as this table stay Nothing until they are assigned, so code must check
    ''' them before use.
    ''' </summary>
    Private m_dtEvalModels As System.Data.DataTable
    Private m_evaluation As SoilMate.Recommendation.Evaluation
    Private m_evaluationModelParameter As SoilMate.Data.EvaluationModelParameter
    Private m_RALTEVIA_GrainGrade As SoilMate.Data.RALTEVIA_GrainGrade
    Private m_wizardName As String
    Private m_otherPaddock As SoilMate.Data.Paddock
    Private m_otherManagementZone As SoilMate.Data.ManagementZone
    Private m_otherPaddockSection As SoilMate.Data.PaddockSection

End Class
