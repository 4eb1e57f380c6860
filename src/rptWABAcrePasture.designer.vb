Partial Public Class rptWABAcrePasture
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Private Label As DataDynamics.ActiveReports.Label
    Friend WithEvents text_PBIStatus As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_PStatus As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_KStatus As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_KColwell As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_PBI As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_PColwell As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label22 As DataDynamics.ActiveReports.Label
    Friend WithEvents text_SStatus As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_SKCl As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label25 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label27 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label28 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label29 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label30 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label31 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label32 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label33 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label34 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label35 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label36 As DataDynamics.ActiveReports.Label
    Friend WithEvents text_TradingName As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Paddock As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Address As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Phone As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_SampleDate As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Barcode As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Evaluation As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_AdviserName As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label38 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label39 As DataDynamics.ActiveReports.Label
    Friend WithEvents text_InterpretationDate As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label40 As DataDynamics.ActiveReports.Label
    Friend WithEvents text_AdvisierPhone As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Description As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label41 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label26 As DataDynamics.ActiveReports.Label

    ''' <summary>
    ''' Creates the sections and the controls the code uses; the report code fills them in.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.Label = New DataDynamics.ActiveReports.Label
        Me.text_PBIStatus = New DataDynamics.ActiveReports.TextBox
        Me.text_PStatus = New DataDynamics.ActiveReports.TextBox
        Me.text_KStatus = New DataDynamics.ActiveReports.TextBox
        Me.text_KColwell = New DataDynamics.ActiveReports.TextBox
        Me.text_PBI = New DataDynamics.ActiveReports.TextBox
        Me.text_PColwell = New DataDynamics.ActiveReports.TextBox
        Me.Label22 = New DataDynamics.ActiveReports.Label
        Me.text_SStatus = New DataDynamics.ActiveReports.TextBox
        Me.text_SKCl = New DataDynamics.ActiveReports.TextBox
        Me.Label25 = New DataDynamics.ActiveReports.Label
        Me.Label27 = New DataDynamics.ActiveReports.Label
        Me.Label28 = New DataDynamics.ActiveReports.Label
        Me.Label29 = New DataDynamics.ActiveReports.Label
        Me.Label30 = New DataDynamics.ActiveReports.Label
        Me.Label31 = New DataDynamics.ActiveReports.Label
        Me.Label32 = New DataDynamics.ActiveReports.Label
        Me.Label33 = New DataDynamics.ActiveReports.Label
        Me.Label34 = New DataDynamics.ActiveReports.Label
        Me.Label35 = New DataDynamics.ActiveReports.Label
        Me.Label36 = New DataDynamics.ActiveReports.Label
        Me.text_TradingName = New DataDynamics.ActiveReports.TextBox
        Me.text_Paddock = New DataDynamics.ActiveReports.TextBox
        Me.text_Address = New DataDynamics.ActiveReports.TextBox
        Me.text_Phone = New DataDynamics.ActiveReports.TextBox
        Me.text_SampleDate = New DataDynamics.ActiveReports.TextBox
        Me.text_Barcode = New DataDynamics.ActiveReports.TextBox
        Me.text_Evaluation = New DataDynamics.ActiveReports.TextBox
        Me.text_AdviserName = New DataDynamics.ActiveReports.TextBox
        Me.Label38 = New DataDynamics.ActiveReports.Label
        Me.Label39 = New DataDynamics.ActiveReports.Label
        Me.text_InterpretationDate = New DataDynamics.ActiveReports.TextBox
        Me.Label40 = New DataDynamics.ActiveReports.Label
        Me.text_AdvisierPhone = New DataDynamics.ActiveReports.TextBox
        Me.text_Description = New DataDynamics.ActiveReports.TextBox
        Me.Label41 = New DataDynamics.ActiveReports.Label
        Me.Label26 = New DataDynamics.ActiveReports.Label
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.Label2 = New DataDynamics.ActiveReports.Label
        Me.Label3 = New DataDynamics.ActiveReports.Label
        Me.Label5 = New DataDynamics.ActiveReports.Label
        Me.Label6 = New DataDynamics.ActiveReports.Label
        Me.Label7 = New DataDynamics.ActiveReports.Label
        Me.Label9 = New DataDynamics.ActiveReports.Label
        Me.Label13 = New DataDynamics.ActiveReports.Label
        Me.Label14 = New DataDynamics.ActiveReports.Label
        Me.Label15 = New DataDynamics.ActiveReports.Label
        Me.Label16 = New DataDynamics.ActiveReports.Label
        Me.Label23 = New DataDynamics.ActiveReports.Label
        Me.Label24 = New DataDynamics.ActiveReports.Label
        Me.Label43 = New DataDynamics.ActiveReports.Label
        Me.Label49 = New DataDynamics.ActiveReports.Label
        Me.text_PastureComposition = New DataDynamics.ActiveReports.TextBox
        Me.text_RainfallZone = New DataDynamics.ActiveReports.TextBox
        Me.text_StockingRate = New DataDynamics.ActiveReports.TextBox
        Me.text_SoilTexture = New DataDynamics.ActiveReports.TextBox
        Me.text_TargetP = New DataDynamics.ActiveReports.TextBox
        Me.text_PIncrease = New DataDynamics.ActiveReports.TextBox
        Me.text_PCapital = New DataDynamics.ActiveReports.TextBox
        Me.text_SoilBuildUpDepth = New DataDynamics.ActiveReports.TextBox
        Me.text_BuildUpPeriod = New DataDynamics.ActiveReports.TextBox
        Me.text_PMaintenance = New DataDynamics.ActiveReports.TextBox
        Me.text_TargetK = New DataDynamics.ActiveReports.TextBox
        Me.text_PRateMaintenance = New DataDynamics.ActiveReports.TextBox
        Me.text_KRateMaintenance = New DataDynamics.ActiveReports.TextBox
        Me.text_SRateMaintenance = New DataDynamics.ActiveReports.TextBox
        Me.text_SRateModel = New DataDynamics.ActiveReports.TextBox
        Me.Label52 = New DataDynamics.ActiveReports.Label
        Me.Label53 = New DataDynamics.ActiveReports.Label
        Me.text_PRateModel = New DataDynamics.ActiveReports.TextBox
        Me.text_KRateModel = New DataDynamics.ActiveReports.TextBox
        Me.text_PAnnualCapital = New DataDynamics.ActiveReports.TextBox
        Me.Label4 = New DataDynamics.ActiveReports.Label
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.Label10 = New DataDynamics.ActiveReports.Label
        Me.Label11 = New DataDynamics.ActiveReports.Label
        Me.text_KIncrease = New DataDynamics.ActiveReports.TextBox
        Me.text_KCapital = New DataDynamics.ActiveReports.TextBox
        Me.text_KMaintenance = New DataDynamics.ActiveReports.TextBox
        Me.text_KAnnualCapital = New DataDynamics.ActiveReports.TextBox
        Me.Label12 = New DataDynamics.ActiveReports.Label
        Me.Label17 = New DataDynamics.ActiveReports.Label
        Me.text_STarget = New DataDynamics.ActiveReports.TextBox
        Me.Label18 = New DataDynamics.ActiveReports.Label
        Me.Label19 = New DataDynamics.ActiveReports.Label
        Me.Label20 = New DataDynamics.ActiveReports.Label
        Me.Label21 = New DataDynamics.ActiveReports.Label
        CType(Me.Label, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_PBIStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_PStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_KStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_KColwell, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_PBI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_PColwell, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SKCl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label36, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_TradingName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Paddock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Address, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Phone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SampleDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Barcode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Evaluation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_AdviserName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label38, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label39, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_InterpretationDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_AdvisierPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Description, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label49, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_PastureComposition, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_RainfallZone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_StockingRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SoilTexture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_TargetP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_PIncrease, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_PCapital, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SoilBuildUpDepth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_BuildUpPeriod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_PMaintenance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_TargetK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_PRateMaintenance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_KRateMaintenance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SRateMaintenance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SRateModel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label52, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label53, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_PRateModel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_KRateModel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_PAnnualCapital, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_KIncrease, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_KCapital, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_KMaintenance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_KAnnualCapital, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_STarget, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Label.Name = "Label"
        Me.text_PBIStatus.Name = "text_PBIStatus"
        Me.text_PBIStatus.Left = 2.5!
        Me.text_PBIStatus.Top = 2.4!
        Me.text_PBIStatus.Width = 2.0!
        Me.text_PBIStatus.Height = 0.2!
        Me.text_PBIStatus.Style = "font-size: 8pt; "
        Me.text_PStatus.Name = "text_PStatus"
        Me.text_PStatus.Left = 2.5!
        Me.text_PStatus.Top = 2.6!
        Me.text_PStatus.Width = 2.0!
        Me.text_PStatus.Height = 0.2!
        Me.text_PStatus.Style = "font-size: 8pt; "
        Me.text_KStatus.Name = "text_KStatus"
        Me.text_KStatus.Left = 2.5!
        Me.text_KStatus.Top = 2.8!
        Me.text_KStatus.Width = 2.0!
        Me.text_KStatus.Height = 0.2!
        Me.text_KStatus.Style = "font-size: 8pt; "
        Me.text_KColwell.Name = "text_KColwell"
        Me.text_KColwell.Left = 1.6!
        Me.text_KColwell.Top = 2.8!
        Me.text_KColwell.Width = 0.9!
        Me.text_KColwell.Height = 0.2!
        Me.text_KColwell.Style = "font-size: 8pt; "
        Me.text_PBI.Name = "text_PBI"
        Me.text_PBI.Left = 1.6!
        Me.text_PBI.Top = 2.4!
        Me.text_PBI.Width = 0.9!
        Me.text_PBI.Height = 0.2!
        Me.text_PBI.Style = "font-size: 8pt; "
        Me.text_PColwell.Name = "text_PColwell"
        Me.text_PColwell.Left = 1.6!
        Me.text_PColwell.Top = 2.6!
        Me.text_PColwell.Width = 0.9!
        Me.text_PColwell.Height = 0.2!
        Me.text_PColwell.Style = "font-size: 8pt; "
        Me.Label22.Name = "Label22"
        Me.Label22.Left = 0.0!
        Me.Label22.Top = 0.0!
        Me.Label22.Width = 7.0!
        Me.Label22.Height = 0.2!
        Me.Label22.Text = "WA Broadacre Pasture"
        Me.Label22.Style = "font-weight: bold; font-size: 9pt; "
        Me.text_SStatus.Name = "text_SStatus"
        Me.text_SStatus.Left = 2.5!
        Me.text_SStatus.Top = 3.0!
        Me.text_SStatus.Width = 2.0!
        Me.text_SStatus.Height = 0.2!
        Me.text_SStatus.Style = "font-size: 8pt; "
        Me.text_SKCl.Name = "text_SKCl"
        Me.text_SKCl.Left = 1.6!
        Me.text_SKCl.Top = 3.0!
        Me.text_SKCl.Width = 0.9!
        Me.text_SKCl.Height = 0.2!
        Me.text_SKCl.Style = "font-size: 8pt; "
        Me.Label25.Name = "Label25"
        Me.Label25.Left = 0.0!
        Me.Label25.Top = 0.2!
        Me.Label25.Width = 1.6!
        Me.Label25.Height = 0.2!
        Me.Label25.Text = "Trading Name:"
        Me.Label25.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label27.Name = "Label27"
        Me.Label27.Left = 3.6!
        Me.Label27.Top = 0.2!
        Me.Label27.Width = 1.8!
        Me.Label27.Height = 0.2!
        Me.Label27.Text = "Paddock:"
        Me.Label27.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label28.Name = "Label28"
        Me.Label28.Left = 0.0!
        Me.Label28.Top = 0.4!
        Me.Label28.Width = 1.6!
        Me.Label28.Height = 0.2!
        Me.Label28.Text = "Address:"
        Me.Label28.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label29.Name = "Label29"
        Me.Label29.Left = 3.6!
        Me.Label29.Top = 0.4!
        Me.Label29.Width = 1.8!
        Me.Label29.Height = 0.2!
        Me.Label29.Text = "Phone:"
        Me.Label29.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label30.Name = "Label30"
        Me.Label30.Left = 0.0!
        Me.Label30.Top = 0.6!
        Me.Label30.Width = 1.6!
        Me.Label30.Height = 0.2!
        Me.Label30.Text = "Barcode:"
        Me.Label30.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label31.Name = "Label31"
        Me.Label31.Left = 3.6!
        Me.Label31.Top = 0.6!
        Me.Label31.Width = 1.8!
        Me.Label31.Height = 0.2!
        Me.Label31.Text = "Sample Date:"
        Me.Label31.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label32.Name = "Label32"
        Me.Label32.Left = 0.0!
        Me.Label32.Top = 0.8!
        Me.Label32.Width = 1.6!
        Me.Label32.Height = 0.2!
        Me.Label32.Text = "Evaluation:"
        Me.Label32.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label33.Name = "Label33"
        Me.Label33.Left = 3.6!
        Me.Label33.Top = 0.8!
        Me.Label33.Width = 1.8!
        Me.Label33.Height = 0.2!
        Me.Label33.Text = "Recommendation:"
        Me.Label33.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label34.Name = "Label34"
        Me.Label34.Left = 0.0!
        Me.Label34.Top = 1.0!
        Me.Label34.Width = 1.6!
        Me.Label34.Height = 0.2!
        Me.Label34.Text = "Adviser:"
        Me.Label34.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label35.Name = "Label35"
        Me.Label35.Left = 3.6!
        Me.Label35.Top = 1.0!
        Me.Label35.Width = 1.8!
        Me.Label35.Height = 0.2!
        Me.Label35.Text = "Adviser Phone:"
        Me.Label35.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label36.Name = "Label36"
        Me.Label36.Left = 0.0!
        Me.Label36.Top = 1.2!
        Me.Label36.Width = 1.6!
        Me.Label36.Height = 0.2!
        Me.Label36.Text = "Interpretation Date:"
        Me.Label36.Style = "font-weight: bold; font-size: 8pt; "
        Me.text_TradingName.Name = "text_TradingName"
        Me.text_TradingName.Left = 1.6!
        Me.text_TradingName.Top = 0.2!
        Me.text_TradingName.Width = 1.9!
        Me.text_TradingName.Height = 0.2!
        Me.text_TradingName.Style = "font-size: 8pt; "
        Me.text_Paddock.Name = "text_Paddock"
        Me.text_Paddock.Left = 5.4!
        Me.text_Paddock.Top = 0.2!
        Me.text_Paddock.Width = 1.9!
        Me.text_Paddock.Height = 0.2!
        Me.text_Paddock.Style = "font-size: 8pt; "
        Me.text_Address.Name = "text_Address"
        Me.text_Address.Left = 1.6!
        Me.text_Address.Top = 0.4!
        Me.text_Address.Width = 1.9!
        Me.text_Address.Height = 0.2!
        Me.text_Address.Style = "font-size: 8pt; "
        Me.text_Phone.Name = "text_Phone"
        Me.text_Phone.Left = 5.4!
        Me.text_Phone.Top = 0.4!
        Me.text_Phone.Width = 1.9!
        Me.text_Phone.Height = 0.2!
        Me.text_Phone.Style = "font-size: 8pt; "
        Me.text_SampleDate.Name = "text_SampleDate"
        Me.text_SampleDate.Left = 5.4!
        Me.text_SampleDate.Top = 0.6!
        Me.text_SampleDate.Width = 1.9!
        Me.text_SampleDate.Height = 0.2!
        Me.text_SampleDate.Style = "font-size: 8pt; "
        Me.text_Barcode.Name = "text_Barcode"
        Me.text_Barcode.Left = 1.6!
        Me.text_Barcode.Top = 0.6!
        Me.text_Barcode.Width = 1.9!
        Me.text_Barcode.Height = 0.2!
        Me.text_Barcode.Style = "font-size: 8pt; "
        Me.text_Evaluation.Name = "text_Evaluation"
        Me.text_Evaluation.Left = 1.6!
        Me.text_Evaluation.Top = 0.8!
        Me.text_Evaluation.Width = 1.9!
        Me.text_Evaluation.Height = 0.2!
        Me.text_Evaluation.Style = "font-size: 8pt; "
        Me.text_AdviserName.Name = "text_AdviserName"
        Me.text_AdviserName.Left = 1.6!
        Me.text_AdviserName.Top = 1.0!
        Me.text_AdviserName.Width = 1.9!
        Me.text_AdviserName.Height = 0.2!
        Me.text_AdviserName.Style = "font-size: 8pt; "
        Me.Label38.Name = "Label38"
        Me.Label38.Left = 3.6!
        Me.Label38.Top = 1.2!
        Me.Label38.Width = 1.8!
        Me.Label38.Height = 0.2!
        Me.Label38.Text = "Soil Texture:"
        Me.Label38.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label39.Name = "Label39"
        Me.Label39.Left = 0.0!
        Me.Label39.Top = 1.5!
        Me.Label39.Width = 1.6!
        Me.Label39.Height = 0.2!
        Me.Label39.Text = "Pasture Composition:"
        Me.Label39.Style = "font-weight: bold; font-size: 8pt; "
        Me.text_InterpretationDate.Name = "text_InterpretationDate"
        Me.text_InterpretationDate.Left = 1.6!
        Me.text_InterpretationDate.Top = 1.2!
        Me.text_InterpretationDate.Width = 1.9!
        Me.text_InterpretationDate.Height = 0.2!
        Me.text_InterpretationDate.Style = "font-size: 8pt; "
        Me.Label40.Name = "Label40"
        Me.Label40.Left = 3.6!
        Me.Label40.Top = 1.5!
        Me.Label40.Width = 1.8!
        Me.Label40.Height = 0.2!
        Me.Label40.Text = "Rainfall Zone:"
        Me.Label40.Style = "font-weight: bold; font-size: 8pt; "
        Me.text_AdvisierPhone.Name = "text_AdvisierPhone"
        Me.text_AdvisierPhone.Left = 5.4!
        Me.text_AdvisierPhone.Top = 1.0!
        Me.text_AdvisierPhone.Width = 1.9!
        Me.text_AdvisierPhone.Height = 0.2!
        Me.text_AdvisierPhone.Style = "font-size: 8pt; "
        Me.text_Description.Name = "text_Description"
        Me.text_Description.Left = 5.4!
        Me.text_Description.Top = 0.8!
        Me.text_Description.Width = 1.9!
        Me.text_Description.Height = 0.2!
        Me.text_Description.Style = "font-size: 8pt; "
        Me.Label41.Name = "Label41"
        Me.Label41.Left = 0.0!
        Me.Label41.Top = 1.7!
        Me.Label41.Width = 1.6!
        Me.Label41.Height = 0.2!
        Me.Label41.Text = "Stocking Rate (dse/ha):"
        Me.Label41.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label26.Name = "Label26"
        Me.Label26.Left = 3.6!
        Me.Label26.Top = 1.7!
        Me.Label26.Width = 1.8!
        Me.Label26.Height = 0.2!
        Me.Label26.Text = "Build Up Depth (cm):"
        Me.Label26.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label1.Name = "Label1"
        Me.Label1.Left = 0.0!
        Me.Label1.Top = 1.9!
        Me.Label1.Width = 1.6!
        Me.Label1.Height = 0.2!
        Me.Label1.Text = "Build Up Period (years):"
        Me.Label1.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label2.Name = "Label2"
        Me.Label2.Left = 1.6!
        Me.Label2.Top = 2.2!
        Me.Label2.Width = 0.9!
        Me.Label2.Height = 0.2!
        Me.Label2.Text = "Test Result"
        Me.Label2.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label3.Name = "Label3"
        Me.Label3.Left = 2.5!
        Me.Label3.Top = 2.2!
        Me.Label3.Width = 2.0!
        Me.Label3.Height = 0.2!
        Me.Label3.Text = "Status"
        Me.Label3.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label5.Name = "Label5"
        Me.Label5.Left = 0.0!
        Me.Label5.Top = 2.4!
        Me.Label5.Width = 1.6!
        Me.Label5.Height = 0.2!
        Me.Label5.Text = "PBI"
        Me.Label5.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label6.Name = "Label6"
        Me.Label6.Left = 0.0!
        Me.Label6.Top = 2.6!
        Me.Label6.Width = 1.6!
        Me.Label6.Height = 0.2!
        Me.Label6.Text = "P (Colwell) (mg/kg)"
        Me.Label6.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label7.Name = "Label7"
        Me.Label7.Left = 0.0!
        Me.Label7.Top = 2.8!
        Me.Label7.Width = 1.6!
        Me.Label7.Height = 0.2!
        Me.Label7.Text = "K (Colwell) (mg/kg)"
        Me.Label7.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label9.Name = "Label9"
        Me.Label9.Left = 0.0!
        Me.Label9.Top = 3.0!
        Me.Label9.Width = 1.6!
        Me.Label9.Height = 0.2!
        Me.Label9.Text = "S (KCl40) (mg/kg)"
        Me.Label9.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label13.Name = "Label13"
        Me.Label13.Left = 1.6!
        Me.Label13.Top = 3.3!
        Me.Label13.Width = 0.9!
        Me.Label13.Height = 0.2!
        Me.Label13.Text = "P"
        Me.Label13.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label14.Name = "Label14"
        Me.Label14.Left = 2.5!
        Me.Label14.Top = 3.3!
        Me.Label14.Width = 0.9!
        Me.Label14.Height = 0.2!
        Me.Label14.Text = "K"
        Me.Label14.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label15.Name = "Label15"
        Me.Label15.Left = 3.4!
        Me.Label15.Top = 3.3!
        Me.Label15.Width = 0.9!
        Me.Label15.Height = 0.2!
        Me.Label15.Text = "S"
        Me.Label15.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label16.Name = "Label16"
        Me.Label16.Left = 0.0!
        Me.Label16.Top = 3.5!
        Me.Label16.Width = 1.6!
        Me.Label16.Height = 0.2!
        Me.Label16.Text = "Target (mg/kg)"
        Me.Label16.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label23.Name = "Label23"
        Me.Label23.Left = 0.0!
        Me.Label23.Top = 3.7!
        Me.Label23.Width = 1.6!
        Me.Label23.Height = 0.2!
        Me.Label23.Text = "Increase (mg/kg)"
        Me.Label23.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label24.Name = "Label24"
        Me.Label24.Left = 0.0!
        Me.Label24.Top = 3.9!
        Me.Label24.Width = 1.6!
        Me.Label24.Height = 0.2!
        Me.Label24.Text = "Capital (kg/ha)"
        Me.Label24.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label43.Name = "Label43"
        Me.Label43.Left = 0.0!
        Me.Label43.Top = 4.1!
        Me.Label43.Width = 1.6!
        Me.Label43.Height = 0.2!
        Me.Label43.Text = "Annual Capital (kg/ha)"
        Me.Label43.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label49.Name = "Label49"
        Me.Label49.Left = 0.0!
        Me.Label49.Top = 4.3!
        Me.Label49.Width = 1.6!
        Me.Label49.Height = 0.2!
        Me.Label49.Text = "Maintenance (kg/ha)"
        Me.Label49.Style = "font-weight: bold; font-size: 8pt; "
        Me.text_PastureComposition.Name = "text_PastureComposition"
        Me.text_PastureComposition.Left = 1.6!
        Me.text_PastureComposition.Top = 1.5!
        Me.text_PastureComposition.Width = 1.9!
        Me.text_PastureComposition.Height = 0.2!
        Me.text_PastureComposition.Style = "font-size: 8pt; "
        Me.text_RainfallZone.Name = "text_RainfallZone"
        Me.text_RainfallZone.Left = 5.4!
        Me.text_RainfallZone.Top = 1.5!
        Me.text_RainfallZone.Width = 1.9!
        Me.text_RainfallZone.Height = 0.2!
        Me.text_RainfallZone.Style = "font-size: 8pt; "
        Me.text_StockingRate.Name = "text_StockingRate"
        Me.text_StockingRate.Left = 1.6!
        Me.text_StockingRate.Top = 1.7!
        Me.text_StockingRate.Width = 1.9!
        Me.text_StockingRate.Height = 0.2!
        Me.text_StockingRate.Style = "font-size: 8pt; "
        Me.text_SoilTexture.Name = "text_SoilTexture"
        Me.text_SoilTexture.Left = 5.4!
        Me.text_SoilTexture.Top = 1.2!
        Me.text_SoilTexture.Width = 1.9!
        Me.text_SoilTexture.Height = 0.2!
        Me.text_SoilTexture.Style = "font-size: 8pt; "
        Me.text_TargetP.Name = "text_TargetP"
        Me.text_TargetP.Left = 1.6!
        Me.text_TargetP.Top = 3.5!
        Me.text_TargetP.Width = 0.9!
        Me.text_TargetP.Height = 0.2!
        Me.text_TargetP.Style = "font-size: 8pt; "
        Me.text_PIncrease.Name = "text_PIncrease"
        Me.text_PIncrease.Left = 1.6!
        Me.text_PIncrease.Top = 3.7!
        Me.text_PIncrease.Width = 0.9!
        Me.text_PIncrease.Height = 0.2!
        Me.text_PIncrease.Style = "font-size: 8pt; "
        Me.text_PCapital.Name = "text_PCapital"
        Me.text_PCapital.Left = 1.6!
        Me.text_PCapital.Top = 3.9!
        Me.text_PCapital.Width = 0.9!
        Me.text_PCapital.Height = 0.2!
        Me.text_PCapital.Style = "font-size: 8pt; "
        Me.text_SoilBuildUpDepth.Name = "text_SoilBuildUpDepth"
        Me.text_SoilBuildUpDepth.Left = 5.4!
        Me.text_SoilBuildUpDepth.Top = 1.7!
        Me.text_SoilBuildUpDepth.Width = 1.9!
        Me.text_SoilBuildUpDepth.Height = 0.2!
        Me.text_SoilBuildUpDepth.Style = "font-size: 8pt; "
        Me.text_BuildUpPeriod.Name = "text_BuildUpPeriod"
        Me.text_BuildUpPeriod.Left = 1.6!
        Me.text_BuildUpPeriod.Top = 1.9!
        Me.text_BuildUpPeriod.Width = 1.9!
        Me.text_BuildUpPeriod.Height = 0.2!
        Me.text_BuildUpPeriod.Style = "font-size: 8pt; "
        Me.text_PMaintenance.Name = "text_PMaintenance"
        Me.text_PMaintenance.Left = 1.6!
        Me.text_PMaintenance.Top = 4.3!
        Me.text_PMaintenance.Width = 0.9!
        Me.text_PMaintenance.Height = 0.2!
        Me.text_PMaintenance.Style = "font-size: 8pt; "
        Me.text_TargetK.Name = "text_TargetK"
        Me.text_TargetK.Left = 2.5!
        Me.text_TargetK.Top = 3.5!
        Me.text_TargetK.Width = 0.9!
        Me.text_TargetK.Height = 0.2!
        Me.text_TargetK.Style = "font-size: 8pt; "
        Me.text_PRateMaintenance.Name = "text_PRateMaintenance"
        Me.text_PRateMaintenance.Left = 1.6!
        Me.text_PRateMaintenance.Top = 4.5!
        Me.text_PRateMaintenance.Width = 0.9!
        Me.text_PRateMaintenance.Height = 0.2!
        Me.text_PRateMaintenance.Style = "font-size: 8pt; "
        Me.text_KRateMaintenance.Name = "text_KRateMaintenance"
        Me.text_KRateMaintenance.Left = 2.5!
        Me.text_KRateMaintenance.Top = 4.5!
        Me.text_KRateMaintenance.Width = 0.9!
        Me.text_KRateMaintenance.Height = 0.2!
        Me.text_KRateMaintenance.Style = "font-size: 8pt; "
        Me.text_SRateMaintenance.Name = "text_SRateMaintenance"
        Me.text_SRateMaintenance.Left = 3.4!
        Me.text_SRateMaintenance.Top = 4.5!
        Me.text_SRateMaintenance.Width = 0.9!
        Me.text_SRateMaintenance.Height = 0.2!
        Me.text_SRateMaintenance.Style = "font-size: 8pt; "
        Me.text_SRateModel.Name = "text_SRateModel"
        Me.text_SRateModel.Left = 3.4!
        Me.text_SRateModel.Top = 4.7!
        Me.text_SRateModel.Width = 0.9!
        Me.text_SRateModel.Height = 0.2!
        Me.text_SRateModel.Style = "font-size: 8pt; "
        Me.Label52.Name = "Label52"
        Me.Label52.Left = 0.0!
        Me.Label52.Top = 4.5!
        Me.Label52.Width = 1.6!
        Me.Label52.Height = 0.2!
        Me.Label52.Text = "Maintenance Rate (kg/ha)"
        Me.Label52.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label53.Name = "Label53"
        Me.Label53.Left = 0.0!
        Me.Label53.Top = 4.7!
        Me.Label53.Width = 1.6!
        Me.Label53.Height = 0.2!
        Me.Label53.Text = "Annual Rate (kg/ha)"
        Me.Label53.Style = "font-weight: bold; font-size: 8pt; "
        Me.text_PRateModel.Name = "text_PRateModel"
        Me.text_PRateModel.Left = 1.6!
        Me.text_PRateModel.Top = 4.7!
        Me.text_PRateModel.Width = 0.9!
        Me.text_PRateModel.Height = 0.2!
        Me.text_PRateModel.Style = "font-size: 8pt; "
        Me.text_KRateModel.Name = "text_KRateModel"
        Me.text_KRateModel.Left = 2.5!
        Me.text_KRateModel.Top = 4.7!
        Me.text_KRateModel.Width = 0.9!
        Me.text_KRateModel.Height = 0.2!
        Me.text_KRateModel.Style = "font-size: 8pt; "
        Me.text_PAnnualCapital.Name = "text_PAnnualCapital"
        Me.text_PAnnualCapital.Left = 1.6!
        Me.text_PAnnualCapital.Top = 4.1!
        Me.text_PAnnualCapital.Width = 0.9!
        Me.text_PAnnualCapital.Height = 0.2!
        Me.text_PAnnualCapital.Style = "font-size: 8pt; "
        Me.Label4.Name = "Label4"
        Me.Label8.Name = "Label8"
        Me.Label10.Name = "Label10"
        Me.Label11.Name = "Label11"
        Me.text_KIncrease.Name = "text_KIncrease"
        Me.text_KIncrease.Left = 2.5!
        Me.text_KIncrease.Top = 3.7!
        Me.text_KIncrease.Width = 0.9!
        Me.text_KIncrease.Height = 0.2!
        Me.text_KIncrease.Style = "font-size: 8pt; "
        Me.text_KCapital.Name = "text_KCapital"
        Me.text_KCapital.Left = 2.5!
        Me.text_KCapital.Top = 3.9!
        Me.text_KCapital.Width = 0.9!
        Me.text_KCapital.Height = 0.2!
        Me.text_KCapital.Style = "font-size: 8pt; "
        Me.text_KMaintenance.Name = "text_KMaintenance"
        Me.text_KMaintenance.Left = 2.5!
        Me.text_KMaintenance.Top = 4.3!
        Me.text_KMaintenance.Width = 0.9!
        Me.text_KMaintenance.Height = 0.2!
        Me.text_KMaintenance.Style = "font-size: 8pt; "
        Me.text_KAnnualCapital.Name = "text_KAnnualCapital"
        Me.text_KAnnualCapital.Left = 2.5!
        Me.text_KAnnualCapital.Top = 4.1!
        Me.text_KAnnualCapital.Width = 0.9!
        Me.text_KAnnualCapital.Height = 0.2!
        Me.text_KAnnualCapital.Style = "font-size: 8pt; "
        Me.Label12.Name = "Label12"
        Me.Label17.Name = "Label17"
        Me.text_STarget.Name = "text_STarget"
        Me.text_STarget.Left = 3.4!
        Me.text_STarget.Top = 3.5!
        Me.text_STarget.Width = 0.9!
        Me.text_STarget.Height = 0.2!
        Me.text_STarget.Style = "font-size: 8pt; "
        Me.Label18.Name = "Label18"
        Me.Label19.Name = "Label19"
        Me.Label20.Name = "Label20"
        Me.Label21.Name = "Label21"
        '
        'PageHeader
        '
        Me.PageHeader.Name = "PageHeader"
        Me.PageHeader.Height = 0.8!
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.text_PBIStatus, Me.text_PStatus, Me.text_KStatus, Me.text_KColwell, Me.text_PBI, Me.text_PColwell, Me.text_SStatus, Me.text_SKCl, Me.text_TradingName, Me.text_Paddock, Me.text_Address, Me.text_Phone, Me.text_SampleDate, Me.text_Barcode, Me.text_Evaluation, Me.text_AdviserName, Me.text_InterpretationDate, Me.text_AdvisierPhone, Me.text_Description, Me.text_PastureComposition, Me.text_RainfallZone, Me.text_StockingRate, Me.text_SoilTexture, Me.text_TargetP, Me.text_PIncrease, Me.text_PCapital, Me.text_SoilBuildUpDepth, Me.text_BuildUpPeriod, Me.text_PMaintenance, Me.text_TargetK, Me.text_PRateMaintenance, Me.text_KRateMaintenance, Me.text_SRateMaintenance, Me.text_SRateModel, Me.text_PRateModel, Me.text_KRateModel, Me.text_PAnnualCapital, Me.text_KIncrease, Me.text_KCapital, Me.text_KMaintenance, Me.text_KAnnualCapital, Me.text_STarget, Me.Label22, Me.Label25, Me.Label27, Me.Label28, Me.Label29, Me.Label30, Me.Label31, Me.Label32, Me.Label33, Me.Label34, Me.Label35, Me.Label36, Me.Label38, Me.Label39, Me.Label40, Me.Label41, Me.Label26, Me.Label1, Me.Label2, Me.Label3, Me.Label5, Me.Label6, Me.Label7, Me.Label9, Me.Label13, Me.Label14, Me.Label15, Me.Label16, Me.Label23, Me.Label24, Me.Label43, Me.Label49, Me.Label52, Me.Label53})
        Me.Detail.Name = "Detail"
        Me.Detail.Height = 5.0!
        '
        'PageFooter
        '
        Me.PageFooter.Name = "PageFooter"
        Me.PageFooter.Height = 0.3!
        '
        'rptWABAcrePasture
        '
        Me.MasterReport = False
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        CType(Me.Label, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_PBIStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_PStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_KStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_KColwell, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_PBI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_PColwell, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SKCl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label36, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_TradingName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Paddock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Address, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Phone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SampleDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Barcode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Evaluation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_AdviserName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label38, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label39, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_InterpretationDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label40, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_AdvisierPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Description, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label43, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label49, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_PastureComposition, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_RainfallZone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_StockingRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SoilTexture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_TargetP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_PIncrease, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_PCapital, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SoilBuildUpDepth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_BuildUpPeriod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_PMaintenance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_TargetK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_PRateMaintenance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_KRateMaintenance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SRateMaintenance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SRateModel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label52, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label53, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_PRateModel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_KRateModel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_PAnnualCapital, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_KIncrease, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_KCapital, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_KMaintenance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_KAnnualCapital, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_STarget, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
End Class
