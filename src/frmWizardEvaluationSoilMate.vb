' Declares the form's WithEvents controls, a constant scenario count and the private state the
' form keeps: an evaluation object, a location with its soil ID, a local recommendation, string
' fields and an optional default bulk density. Option Strict On forbids implicit narrowing
' conversions, so text read from these boxes must be converted explicitly before it is stored in
' any numeric field.
Option Strict On
Imports System.ComponentModel
Imports DevComponents.DotNetBar
Imports C1.C1Excel
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.Editors
Imports SoilMate.Recommendation
Imports SoilMate.Data

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmWizardEvaluationSoilMate
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls' events; assigning a new control to a
    ''' field moves its handlers to that control.
    ''' </summary>
    Friend WithEvents txtTargetYield As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents txtFutureK As System.Windows.Forms.TextBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents txtFutureP As System.Windows.Forms.TextBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents txtExpectedKPrice As System.Windows.Forms.TextBox
    Friend WithEvents txtExpectedPPrice As System.Windows.Forms.TextBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents txtYVWA As System.Windows.Forms.TextBox
    Friend WithEvents chkYVWA As System.Windows.Forms.CheckBox
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents txtTargetYieldHigh As System.Windows.Forms.TextBox
    Friend WithEvents txtTargetYieldLow As System.Windows.Forms.TextBox
    Friend WithEvents text_GrainTargetOilHigh As System.Windows.Forms.TextBox
    Friend WithEvents text_GrainTargetOilLow As System.Windows.Forms.TextBox
    Friend WithEvents text_GrainTargetOil As System.Windows.Forms.TextBox
    Friend WithEvents lblTargetOil As System.Windows.Forms.Label
    Friend WithEvents text_OverrideNTransferEfficiencyHigh As System.Windows.Forms.TextBox
    Friend WithEvents text_OverrideNTransferEfficiencyLow As System.Windows.Forms.TextBox
    Friend WithEvents label_OverrideNTransferEfficiency As System.Windows.Forms.Label
    Friend WithEvents text_OverrideNTransferEfficiency As System.Windows.Forms.TextBox
    Friend WithEvents chkFavEval As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Compile-time constant of 1, readable only inside this class.
    ''' </summary>
    Private Const c_scenarioCount As Integer = 1

    ' List of our pre-logged loader
    Private m_labTestPreloggedUtil As LabTest.LabTestPreloggedUtil

    ' This is our main object, the one which we will eventually save!
    Private m_evaluation As Data.Evaluation
    ' This is our location, used in step two
    Private m_location As Data.Location
    ''' <summary>
    ''' An Integer field starts at 0, so this field alone cannot tell an unassigned soil ID from a
    ''' real ID of 0.
    ''' </summary>
    Private m_locationSoilID As Integer
    ''' <summary>
    ''' Reference fields such as this one stay Nothing until assigned, so code that reads them first
    ''' must check for Nothing.
    ''' </summary>
    Private m_localRecommendation As Recommendation.localRecommendation
    'Paddock Sections selected
    'Paddocks selected

    Private m_tmpNTE As String
    ''' <summary>
    ''' These string fields also start as Nothing rather than an empty string until something
    ''' assigns them.
    ''' </summary>
    Private m_tmpNTELow As String
    Private m_tmpNTEHigh As String
    Private m_tmpHI As String

    ''' <summary>
    ''' Nullable, so Nothing means no default bulk density is held, which is distinct from a stored
    ''' value of 0.
    ''' </summary>
    Private m_defaultBulkDensity As Decimal?

End Class
