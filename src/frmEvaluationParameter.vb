' Declares the controls and per-instance state of a Windows Forms window: labels, check boxes,
' combo boxes, text boxes, group boxes, drawn rectangles and a tooltip, along with identifier
' fields and helper objects. Each control field is declared WithEvents, so handlers can attach to
' its events through Handles clauses. Each is also Friend, so other code in the same assembly can
' reach it. The Imports line brings the SoilMate.Linq namespace into scope for this file.
Imports SoilMate.Linq

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmEvaluationParameter
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Until a control instance is assigned, each of these fields reads as Nothing, so code that
    ''' touches a control must run after it has been created.
    ''' </summary>
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents chk_InCropN As System.Windows.Forms.CheckBox
    Friend WithEvents combo_growthStage As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cboFarm As System.Windows.Forms.ComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents text_YieldVariance As System.Windows.Forms.TextBox
    Friend WithEvents chkVariance As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Power Packs shapes are drawn only when they sit inside a ShapeContainer, so the two
    ''' RectangleShape fields below depend on this container hosting them.
    ''' </summary>
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape2 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents text_BuildUpPeriod_K As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents text_BuildUpPeriod_P As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents grpN As System.Windows.Forms.GroupBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents combo_SoilStructureFactor As System.Windows.Forms.ComboBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents combo_SoilTypeFactor As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents combo_PreviousCropFactor As System.Windows.Forms.ComboBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents combo_ProductionType As System.Windows.Forms.ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents combo_RegionClimate As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents text_CottonTargetYieldHigh As System.Windows.Forms.TextBox
    Friend WithEvents text_CottonTargetYieldLow As System.Windows.Forms.TextBox
    Friend WithEvents text_cottonNAppliedPostplant As System.Windows.Forms.TextBox
    Friend WithEvents label_cottonNAppliedPostplant As System.Windows.Forms.Label
    Friend WithEvents text_cottonNAppliedPreplant As System.Windows.Forms.TextBox
    Friend WithEvents label_cottonNAppliedPreplant As System.Windows.Forms.Label
    Friend WithEvents text_CottonTargetYield As System.Windows.Forms.TextBox
    Friend WithEvents label_CottonTargetYield As System.Windows.Forms.Label
    ''' <summary>
    ''' One ToolTip component can supply hover text for any number of controls, so this single field
    ''' can serve the whole window.
    ''' </summary>
    Friend WithEvents tooltipCotton As System.Windows.Forms.ToolTip
    Friend WithEvents lblRegions As System.Windows.Forms.Label
    Friend WithEvents text_VarianceCotton As System.Windows.Forms.TextBox
    Friend WithEvents chkVarianceCotton As System.Windows.Forms.CheckBox

  ''' <summary>
  ''' Because this field is Nullable, it can hold Nothing to mean no value, which a plain Integer
  ''' cannot tell apart from zero.
  ''' </summary>
  Private m_evalModelID As Integer?
  ''' <summary>
  ''' The two reference fields below start as Nothing until something is assigned to them.
  ''' </summary>
  Private m_labTestPreloggedUtil As LabTest.LabTestPreloggedUtil
  Private m_location As Data.Location
  ''' <summary>
  ''' The Integer identifier fields from here down default to 0, so zero cannot be told apart from
  ''' an identifier that was never set.
  ''' </summary>
  Private m_locationSoilID As Integer
  Private m_locationID As Integer
  Private m_evaluationID As Integer
  Private m_tradingNameID As Integer
  Private m_farmID As Integer
  Private m_paddockID As Integer

End Class
