' Declares the controls of a Windows Forms window as event-bound fields, plus a large set of
' nullable public fields for crop, yield, nutrient, manure and location values, and a few private
' ID and helper fields. The fields hold state only and carry no logic of their own. Each one
' starts unset: Nothing for nullable and object fields, and 0 for the plain Integer IDs.
Imports SoilMate.Linq
Imports SoilMate.Data

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmEvaluationParameter2
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets any method of this class with a Handles clause bind to these
    ''' controls' events. Assigning a different control to a field moves those handlers from the old
    ''' control to the new one.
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
    ''' RectangleShape1 and RectangleShape2 are drawn only when they sit inside a ShapeContainer
    ''' such as this one.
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
    ''' One ToolTip component can supply tips for many controls, with one SetToolTip call per
    ''' control.
    ''' </summary>
    Friend WithEvents tooltipCotton As System.Windows.Forms.ToolTip
    Friend WithEvents lblRegions As System.Windows.Forms.Label
    Friend WithEvents text_VarianceCotton As System.Windows.Forms.TextBox
    Friend WithEvents chkVarianceCotton As System.Windows.Forms.CheckBox

#Region " Properties "
    ''' <summary>
    ''' Because this field is nullable, it can hold no value at all. The plain Integer fields below
    ''' cannot tell "never set" apart from 0.
    ''' </summary>
    Private m_evalModelID As Int32?
    Private m_labTestPreloggedUtil As LabTest.LabTestPreloggedUtil
    Private m_location As SoilMate.Data.Location
    Private m_locationSoilID As Integer
    Private m_locationID As Integer
    Private m_evaluationID As Integer
    Private m_tradingNameID As Integer
    Private m_farmID As Integer
    Private m_paddockID As Integer

    ''' <summary>
    ''' Reading .Value on any of these fields while it is Nothing throws InvalidOperationException.
    ''' Use HasValue or GetValueOrDefault instead. Arithmetic involving Nothing gives Nothing, so
    ''' TargetYieldHigh - TargetYieldLow stays Nothing until both fields are set.
    ''' </summary>
    Public HarvestDate As Date?
    Public PlantingDate As Date?
    Public TargetYieldLow As Decimal?
    Public TargetYield As Decimal?
    Public TargetYieldHigh As Decimal?
    Public TargetProteinLow As Decimal?
    Public TargetProtein As Decimal?
    Public TargetProteinHigh As Decimal?
    ''' <summary>
    ''' This field has three states: True, False and Nothing. CropHarvested and Irrigation behave
    ''' the same way, so a test like If InCropN Then treats Nothing as False.
    ''' </summary>
    Public InCropN As Boolean?
    Public HarvestIndexAvg As Decimal?
    Public UptakeEfficiency As Decimal?
    Public ZaddockDays As Integer?
    ''' <summary>
    ''' These fields are stored separately from m_locationID and m_locationSoilID, so assigning one
    ''' pair leaves the other unchanged.
    ''' </summary>
    Public LocationID As Integer?
    Public LocationSoilID As Integer?
    ''' <summary>
    ''' There are three past-crop slots, numbered 1 to 3. There are four manure slots, numbered 1 to
    ''' 4, and each manure slot has its own type, application and rate field.
    ''' </summary>
    Public PUM1PastPaddockCropID As Integer?
    Public PUM2PastPaddockCropID As Integer?
    Public PUM3PastPaddockCropID As Integer?
    Public PUM1ManureTypeID As Integer?
    Public PUM2ManureTypeID As Integer?
    Public PUM3ManureTypeID As Integer?
    Public PUM4ManureTypeID As Integer?
    Public PUM1ManureApplicationID As Integer?
    Public PUM2ManureApplicationID As Integer?
    Public PUM3ManureApplicationID As Integer?
    Public PUM4ManureApplicationID As Integer?
    Public PUM1ManureRate As Decimal?
    Public PUM2ManureRate As Decimal?
    Public PUM3ManureRate As Decimal?
    Public PUM4ManureRate As Decimal?
    Public AppliedPreplant As Integer?
    Public ProductionTypeID As Integer?
    Public PreviousCropFactorID As Integer?
    Public PoilTypeFactorID As Integer?
    Public PoilStructureFactorID As Integer?
    Public GreenManureFactorID As Integer?
    Public BuildUPPeriodP As Decimal?
    Public BuildUPPeriodK As Decimal?
    Public ClimateID As Integer?
    Public DistrictID As Integer?
    Public DistrictYieldPotential As Decimal?
    Public AvgBlockYield As Decimal?
    Public AdjustedYieldPotential As Decimal?
    Public NonTestedNitricK As Decimal?
    Public CropClassID As Integer?
    Public PlantTypeID As Integer?
    Public LegumeCropID As Integer?
    Public CropHarvested As Boolean?
    Public DryMasssRateID As Integer?
    Public Irrigation As Boolean?
    Public IrrigationVolume As Decimal?
    Public NConcentration As Decimal?
    Public NEstimate As Decimal?
    Public SConcentration As Decimal?
    Public SEstimate As Decimal?
    Public KConcentration As Decimal?
    Public KEstimate As Decimal?
    Public MillByProductID As Integer?
    ''' <summary>
    ''' This is the only Double? field. Mixing it with the Decimal? fields yields a Double, so
    ''' storing the result back into one of them needs an explicit conversion such as CDec when
    ''' Option Strict is on.
    ''' </summary>
    Public MillByProductAppRate As Double?
    ''' <summary>
    ''' This field is private, unlike the public fields around it, so only code within this class
    ''' can read or replace it.
    ''' </summary>
    Private mPOItem As Data.PurchaseOrder.PurchaseOrderItem
#End Region
End Class
