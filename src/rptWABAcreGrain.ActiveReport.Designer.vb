Partial Public Class rptWABAcreGrain
    Inherits DataDynamics.ActiveReports.ActiveReport3
    Private Label As DataDynamics.ActiveReports.Label
    Friend WithEvents text_Paddock As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Address As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Phone As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Barcode As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Evaluation As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Shape1 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Line1 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line2 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line4 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label19 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label20 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label21 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label22 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label25 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label27 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label28 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label33 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label34 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line3 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line5 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line6 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line7 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line9 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line8 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line10 As DataDynamics.ActiveReports.Line
    Friend WithEvents text_PRateModelLow As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_KRateModelLow As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_SRateModelLow As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_PRateRemovalLow As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_KRateRemovalLow As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_PRateModelHigh As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_KRateModelHigh As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_SRateModelHigh As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_PRateRemovalHigh As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_KRateRemovalHigh As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_SRateRemovalLow As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_SRateRemovalHigh As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_TargetYieldLow As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_TargetYieldHigh As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label30 As DataDynamics.ActiveReports.Label
    Friend WithEvents text_SampleDate As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_AdviserName As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label38 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label39 As DataDynamics.ActiveReports.Label
    Friend WithEvents text_InterpretationDate As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label40 As DataDynamics.ActiveReports.Label
    Friend WithEvents text_AdvisierPhone As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Description As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label41 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line11 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label4 As DataDynamics.ActiveReports.Label
    Friend WithEvents txtPBI As DataDynamics.ActiveReports.TextBox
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
        Me.text_Paddock = New DataDynamics.ActiveReports.TextBox
        Me.text_Address = New DataDynamics.ActiveReports.TextBox
        Me.text_Phone = New DataDynamics.ActiveReports.TextBox
        Me.text_Barcode = New DataDynamics.ActiveReports.TextBox
        Me.text_Evaluation = New DataDynamics.ActiveReports.TextBox
        Me.Shape1 = New DataDynamics.ActiveReports.Shape
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.Line4 = New DataDynamics.ActiveReports.Line
        Me.Label19 = New DataDynamics.ActiveReports.Label
        Me.Label20 = New DataDynamics.ActiveReports.Label
        Me.Label21 = New DataDynamics.ActiveReports.Label
        Me.Label22 = New DataDynamics.ActiveReports.Label
        Me.Label25 = New DataDynamics.ActiveReports.Label
        Me.Label27 = New DataDynamics.ActiveReports.Label
        Me.Label28 = New DataDynamics.ActiveReports.Label
        Me.Label33 = New DataDynamics.ActiveReports.Label
        Me.Label34 = New DataDynamics.ActiveReports.Label
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.Line5 = New DataDynamics.ActiveReports.Line
        Me.Line6 = New DataDynamics.ActiveReports.Line
        Me.Line7 = New DataDynamics.ActiveReports.Line
        Me.Line9 = New DataDynamics.ActiveReports.Line
        Me.Line8 = New DataDynamics.ActiveReports.Line
        Me.Line10 = New DataDynamics.ActiveReports.Line
        Me.text_PRateModelLow = New DataDynamics.ActiveReports.TextBox
        Me.text_KRateModelLow = New DataDynamics.ActiveReports.TextBox
        Me.text_SRateModelLow = New DataDynamics.ActiveReports.TextBox
        Me.text_PRateRemovalLow = New DataDynamics.ActiveReports.TextBox
        Me.text_KRateRemovalLow = New DataDynamics.ActiveReports.TextBox
        Me.text_PRateModelHigh = New DataDynamics.ActiveReports.TextBox
        Me.text_KRateModelHigh = New DataDynamics.ActiveReports.TextBox
        Me.text_SRateModelHigh = New DataDynamics.ActiveReports.TextBox
        Me.text_PRateRemovalHigh = New DataDynamics.ActiveReports.TextBox
        Me.text_KRateRemovalHigh = New DataDynamics.ActiveReports.TextBox
        Me.text_SRateRemovalLow = New DataDynamics.ActiveReports.TextBox
        Me.text_SRateRemovalHigh = New DataDynamics.ActiveReports.TextBox
        Me.text_TargetYieldLow = New DataDynamics.ActiveReports.TextBox
        Me.text_TargetYieldHigh = New DataDynamics.ActiveReports.TextBox
        Me.Label30 = New DataDynamics.ActiveReports.Label
        Me.text_SampleDate = New DataDynamics.ActiveReports.TextBox
        Me.text_AdviserName = New DataDynamics.ActiveReports.TextBox
        Me.Label38 = New DataDynamics.ActiveReports.Label
        Me.Label39 = New DataDynamics.ActiveReports.Label
        Me.text_InterpretationDate = New DataDynamics.ActiveReports.TextBox
        Me.Label40 = New DataDynamics.ActiveReports.Label
        Me.text_AdvisierPhone = New DataDynamics.ActiveReports.TextBox
        Me.text_Description = New DataDynamics.ActiveReports.TextBox
        Me.Label41 = New DataDynamics.ActiveReports.Label
        Me.Line11 = New DataDynamics.ActiveReports.Line
        Me.Label4 = New DataDynamics.ActiveReports.Label
        Me.txtPBI = New DataDynamics.ActiveReports.TextBox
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
        Me.text_ExpGrainPrice = New DataDynamics.ActiveReports.TextBox
        Me.text_InterestRate = New DataDynamics.ActiveReports.TextBox
        Me.text_InterestPeriod = New DataDynamics.ActiveReports.TextBox
        Me.text_Crop = New DataDynamics.ActiveReports.TextBox
        Me.text_TargetYield = New DataDynamics.ActiveReports.TextBox
        Me.text_SWeightedMean = New DataDynamics.ActiveReports.TextBox
        Me.text_PAdjusted = New DataDynamics.ActiveReports.TextBox
        Me.text_ExpectedPPrice = New DataDynamics.ActiveReports.TextBox
        Me.text_ExpectedKPrice = New DataDynamics.ActiveReports.TextBox
        Me.text_FuturePPrice = New DataDynamics.ActiveReports.TextBox
        Me.text_FutureKPrice = New DataDynamics.ActiveReports.TextBox
        Me.text_PRateRemoval = New DataDynamics.ActiveReports.TextBox
        Me.text_KRateRemoval = New DataDynamics.ActiveReports.TextBox
        Me.text_SRateRemoval = New DataDynamics.ActiveReports.TextBox
        Me.text_SRateModel = New DataDynamics.ActiveReports.TextBox
        Me.text_PRateModel = New DataDynamics.ActiveReports.TextBox
        Me.text_KRateModel = New DataDynamics.ActiveReports.TextBox
        Me.text_KAdjusted = New DataDynamics.ActiveReports.TextBox
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.Label10 = New DataDynamics.ActiveReports.Label
        Me.Label11 = New DataDynamics.ActiveReports.Label
        Me.Label17 = New DataDynamics.ActiveReports.Label
        Me.Label18 = New DataDynamics.ActiveReports.Label
        Me.Label29 = New DataDynamics.ActiveReports.Label
        Me.Label31 = New DataDynamics.ActiveReports.Label
        Me.Label32 = New DataDynamics.ActiveReports.Label
        Me.text_TradingName = New DataDynamics.ActiveReports.TextBox
        CType(Me.Label, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Paddock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Address, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Phone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Barcode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Evaluation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Shape1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_PRateModelLow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_KRateModelLow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SRateModelLow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_PRateRemovalLow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_KRateRemovalLow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_PRateModelHigh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_KRateModelHigh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SRateModelHigh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_PRateRemovalHigh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_KRateRemovalHigh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SRateRemovalLow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SRateRemovalHigh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_TargetYieldLow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_TargetYieldHigh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SampleDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_AdviserName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label38, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label39, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_InterpretationDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_AdvisierPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Description, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPBI, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.text_ExpGrainPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_InterestRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_InterestPeriod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Crop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_TargetYield, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SWeightedMean, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_PAdjusted, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_ExpectedPPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_ExpectedKPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_FuturePPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_FutureKPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_PRateRemoval, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_KRateRemoval, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SRateRemoval, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SRateModel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_PRateModel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_KRateModel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_KAdjusted, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_TradingName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Label.Name = "Label"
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
        Me.Shape1.Name = "Shape1"
        Me.Line1.Name = "Line1"
        Me.Line2.Name = "Line2"
        Me.Line2.X1 = 0.0!
        Me.Line2.X2 = 7.0!
        Me.Line2.Y1 = 0.72!
        Me.Line2.Y2 = 0.72!
        Me.Line4.Name = "Line4"
        Me.Label19.Name = "Label19"
        Me.Label19.Left = 0.0!
        Me.Label19.Top = 0.0!
        Me.Label19.Width = 7.0!
        Me.Label19.Height = 0.2!
        Me.Label19.Text = "WA Broadacre Grain"
        Me.Label19.Style = "font-weight: bold; font-size: 9pt; "
        Me.Label20.Name = "Label20"
        Me.Label20.Left = 0.0!
        Me.Label20.Top = 0.2!
        Me.Label20.Width = 1.6!
        Me.Label20.Height = 0.2!
        Me.Label20.Text = "Trading Name:"
        Me.Label20.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label21.Name = "Label21"
        Me.Label21.Left = 3.6!
        Me.Label21.Top = 0.2!
        Me.Label21.Width = 1.8!
        Me.Label21.Height = 0.2!
        Me.Label21.Text = "Paddock:"
        Me.Label21.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label22.Name = "Label22"
        Me.Label22.Left = 0.0!
        Me.Label22.Top = 0.4!
        Me.Label22.Width = 1.6!
        Me.Label22.Height = 0.2!
        Me.Label22.Text = "Address:"
        Me.Label22.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label25.Name = "Label25"
        Me.Label25.Left = 3.6!
        Me.Label25.Top = 0.4!
        Me.Label25.Width = 1.8!
        Me.Label25.Height = 0.2!
        Me.Label25.Text = "Phone:"
        Me.Label25.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label27.Name = "Label27"
        Me.Label27.Left = 0.0!
        Me.Label27.Top = 0.6!
        Me.Label27.Width = 1.6!
        Me.Label27.Height = 0.2!
        Me.Label27.Text = "Barcode:"
        Me.Label27.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label28.Name = "Label28"
        Me.Label28.Left = 3.6!
        Me.Label28.Top = 0.6!
        Me.Label28.Width = 1.8!
        Me.Label28.Height = 0.2!
        Me.Label28.Text = "Sample Date:"
        Me.Label28.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label33.Name = "Label33"
        Me.Label33.Left = 0.0!
        Me.Label33.Top = 0.8!
        Me.Label33.Width = 1.6!
        Me.Label33.Height = 0.2!
        Me.Label33.Text = "Evaluation:"
        Me.Label33.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label34.Name = "Label34"
        Me.Label34.Left = 3.6!
        Me.Label34.Top = 0.8!
        Me.Label34.Width = 1.8!
        Me.Label34.Height = 0.2!
        Me.Label34.Text = "Recommendation:"
        Me.Label34.Style = "font-weight: bold; font-size: 8pt; "
        Me.Line3.Name = "Line3"
        Me.Line5.Name = "Line5"
        Me.Line6.Name = "Line6"
        Me.Line7.Name = "Line7"
        Me.Line9.Name = "Line9"
        Me.Line8.Name = "Line8"
        Me.Line10.Name = "Line10"
        Me.text_PRateModelLow.Name = "text_PRateModelLow"
        Me.text_PRateModelLow.Left = 1.6!
        Me.text_PRateModelLow.Top = 3.4!
        Me.text_PRateModelLow.Width = 0.9!
        Me.text_PRateModelLow.Height = 0.2!
        Me.text_PRateModelLow.Style = "font-size: 8pt; "
        Me.text_KRateModelLow.Name = "text_KRateModelLow"
        Me.text_KRateModelLow.Left = 1.6!
        Me.text_KRateModelLow.Top = 3.6!
        Me.text_KRateModelLow.Width = 0.9!
        Me.text_KRateModelLow.Height = 0.2!
        Me.text_KRateModelLow.Style = "font-size: 8pt; "
        Me.text_SRateModelLow.Name = "text_SRateModelLow"
        Me.text_SRateModelLow.Left = 1.6!
        Me.text_SRateModelLow.Top = 3.8!
        Me.text_SRateModelLow.Width = 0.9!
        Me.text_SRateModelLow.Height = 0.2!
        Me.text_SRateModelLow.Style = "font-size: 8pt; "
        Me.text_PRateRemovalLow.Name = "text_PRateRemovalLow"
        Me.text_PRateRemovalLow.Left = 4.3!
        Me.text_PRateRemovalLow.Top = 3.4!
        Me.text_PRateRemovalLow.Width = 0.9!
        Me.text_PRateRemovalLow.Height = 0.2!
        Me.text_PRateRemovalLow.Style = "font-size: 8pt; "
        Me.text_KRateRemovalLow.Name = "text_KRateRemovalLow"
        Me.text_KRateRemovalLow.Left = 4.3!
        Me.text_KRateRemovalLow.Top = 3.6!
        Me.text_KRateRemovalLow.Width = 0.9!
        Me.text_KRateRemovalLow.Height = 0.2!
        Me.text_KRateRemovalLow.Style = "font-size: 8pt; "
        Me.text_PRateModelHigh.Name = "text_PRateModelHigh"
        Me.text_PRateModelHigh.Left = 3.4!
        Me.text_PRateModelHigh.Top = 3.4!
        Me.text_PRateModelHigh.Width = 0.9!
        Me.text_PRateModelHigh.Height = 0.2!
        Me.text_PRateModelHigh.Style = "font-size: 8pt; "
        Me.text_KRateModelHigh.Name = "text_KRateModelHigh"
        Me.text_KRateModelHigh.Left = 3.4!
        Me.text_KRateModelHigh.Top = 3.6!
        Me.text_KRateModelHigh.Width = 0.9!
        Me.text_KRateModelHigh.Height = 0.2!
        Me.text_KRateModelHigh.Style = "font-size: 8pt; "
        Me.text_SRateModelHigh.Name = "text_SRateModelHigh"
        Me.text_SRateModelHigh.Left = 3.4!
        Me.text_SRateModelHigh.Top = 3.8!
        Me.text_SRateModelHigh.Width = 0.9!
        Me.text_SRateModelHigh.Height = 0.2!
        Me.text_SRateModelHigh.Style = "font-size: 8pt; "
        Me.text_PRateRemovalHigh.Name = "text_PRateRemovalHigh"
        Me.text_PRateRemovalHigh.Left = 6.1!
        Me.text_PRateRemovalHigh.Top = 3.4!
        Me.text_PRateRemovalHigh.Width = 0.9!
        Me.text_PRateRemovalHigh.Height = 0.2!
        Me.text_PRateRemovalHigh.Style = "font-size: 8pt; "
        Me.text_KRateRemovalHigh.Name = "text_KRateRemovalHigh"
        Me.text_KRateRemovalHigh.Left = 6.1!
        Me.text_KRateRemovalHigh.Top = 3.6!
        Me.text_KRateRemovalHigh.Width = 0.9!
        Me.text_KRateRemovalHigh.Height = 0.2!
        Me.text_KRateRemovalHigh.Style = "font-size: 8pt; "
        Me.text_SRateRemovalLow.Name = "text_SRateRemovalLow"
        Me.text_SRateRemovalLow.Left = 4.3!
        Me.text_SRateRemovalLow.Top = 3.8!
        Me.text_SRateRemovalLow.Width = 0.9!
        Me.text_SRateRemovalLow.Height = 0.2!
        Me.text_SRateRemovalLow.Style = "font-size: 8pt; "
        Me.text_SRateRemovalHigh.Name = "text_SRateRemovalHigh"
        Me.text_SRateRemovalHigh.Left = 6.1!
        Me.text_SRateRemovalHigh.Top = 3.8!
        Me.text_SRateRemovalHigh.Width = 0.9!
        Me.text_SRateRemovalHigh.Height = 0.2!
        Me.text_SRateRemovalHigh.Style = "font-size: 8pt; "
        Me.text_TargetYieldLow.Name = "text_TargetYieldLow"
        Me.text_TargetYieldLow.Left = 1.6!
        Me.text_TargetYieldLow.Top = 3.2!
        Me.text_TargetYieldLow.Width = 0.9!
        Me.text_TargetYieldLow.Height = 0.2!
        Me.text_TargetYieldLow.Style = "font-size: 8pt; "
        Me.text_TargetYieldHigh.Name = "text_TargetYieldHigh"
        Me.text_TargetYieldHigh.Left = 3.4!
        Me.text_TargetYieldHigh.Top = 3.2!
        Me.text_TargetYieldHigh.Width = 0.9!
        Me.text_TargetYieldHigh.Height = 0.2!
        Me.text_TargetYieldHigh.Style = "font-size: 8pt; "
        Me.Label30.Name = "Label30"
        Me.Label30.Left = 0.0!
        Me.Label30.Top = 1.0!
        Me.Label30.Width = 1.6!
        Me.Label30.Height = 0.2!
        Me.Label30.Text = "Adviser:"
        Me.Label30.Style = "font-weight: bold; font-size: 8pt; "
        Me.text_SampleDate.Name = "text_SampleDate"
        Me.text_SampleDate.Left = 5.4!
        Me.text_SampleDate.Top = 0.6!
        Me.text_SampleDate.Width = 1.9!
        Me.text_SampleDate.Height = 0.2!
        Me.text_SampleDate.Style = "font-size: 8pt; "
        Me.text_AdviserName.Name = "text_AdviserName"
        Me.text_AdviserName.Left = 1.6!
        Me.text_AdviserName.Top = 1.0!
        Me.text_AdviserName.Width = 1.9!
        Me.text_AdviserName.Height = 0.2!
        Me.text_AdviserName.Style = "font-size: 8pt; "
        Me.Label38.Name = "Label38"
        Me.Label38.Left = 3.6!
        Me.Label38.Top = 1.0!
        Me.Label38.Width = 1.8!
        Me.Label38.Height = 0.2!
        Me.Label38.Text = "Adviser Phone:"
        Me.Label38.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label39.Name = "Label39"
        Me.Label39.Left = 0.0!
        Me.Label39.Top = 1.2!
        Me.Label39.Width = 1.6!
        Me.Label39.Height = 0.2!
        Me.Label39.Text = "Interpretation Date:"
        Me.Label39.Style = "font-weight: bold; font-size: 8pt; "
        Me.text_InterpretationDate.Name = "text_InterpretationDate"
        Me.text_InterpretationDate.Left = 1.6!
        Me.text_InterpretationDate.Top = 1.2!
        Me.text_InterpretationDate.Width = 1.9!
        Me.text_InterpretationDate.Height = 0.2!
        Me.text_InterpretationDate.Style = "font-size: 8pt; "
        Me.Label40.Name = "Label40"
        Me.Label40.Left = 3.6!
        Me.Label40.Top = 1.2!
        Me.Label40.Width = 1.8!
        Me.Label40.Height = 0.2!
        Me.Label40.Text = "Crop Type:"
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
        Me.Label41.Top = 1.5!
        Me.Label41.Width = 1.6!
        Me.Label41.Height = 0.2!
        Me.Label41.Text = "Expected Grain Price ($/t):"
        Me.Label41.Style = "font-weight: bold; font-size: 8pt; "
        Me.Line11.Name = "Line11"
        Me.Label4.Name = "Label4"
        Me.Label4.Left = 3.6!
        Me.Label4.Top = 1.5!
        Me.Label4.Width = 1.8!
        Me.Label4.Height = 0.2!
        Me.Label4.Text = "PBI:"
        Me.Label4.Style = "font-weight: bold; font-size: 8pt; "
        Me.txtPBI.Name = "txtPBI"
        Me.txtPBI.Left = 5.4!
        Me.txtPBI.Top = 1.5!
        Me.txtPBI.Width = 1.9!
        Me.txtPBI.Height = 0.2!
        Me.txtPBI.Style = "font-size: 8pt; "
        Me.Label26.Name = "Label26"
        Me.Label26.Left = 0.0!
        Me.Label26.Top = 1.7!
        Me.Label26.Width = 1.6!
        Me.Label26.Height = 0.2!
        Me.Label26.Text = "Interest Rate (% p.a.):"
        Me.Label26.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label1.Name = "Label1"
        Me.Label1.Left = 3.6!
        Me.Label1.Top = 1.7!
        Me.Label1.Width = 1.8!
        Me.Label1.Height = 0.2!
        Me.Label1.Text = "Interest Period (months):"
        Me.Label1.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label2.Name = "Label2"
        Me.Label2.Left = 0.0!
        Me.Label2.Top = 1.9!
        Me.Label2.Width = 1.6!
        Me.Label2.Height = 0.2!
        Me.Label2.Text = "Expected P Price ($/kg):"
        Me.Label2.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label3.Name = "Label3"
        Me.Label3.Left = 3.6!
        Me.Label3.Top = 1.9!
        Me.Label3.Width = 1.8!
        Me.Label3.Height = 0.2!
        Me.Label3.Text = "Expected K Price ($/kg):"
        Me.Label3.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label5.Name = "Label5"
        Me.Label5.Left = 0.0!
        Me.Label5.Top = 2.1!
        Me.Label5.Width = 1.6!
        Me.Label5.Height = 0.2!
        Me.Label5.Text = "Future Value P (%):"
        Me.Label5.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label6.Name = "Label6"
        Me.Label6.Left = 3.6!
        Me.Label6.Top = 2.1!
        Me.Label6.Width = 1.8!
        Me.Label6.Height = 0.2!
        Me.Label6.Text = "Future Value K (%):"
        Me.Label6.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label7.Name = "Label7"
        Me.Label7.Left = 0.0!
        Me.Label7.Top = 2.3!
        Me.Label7.Width = 1.6!
        Me.Label7.Height = 0.2!
        Me.Label7.Text = "P Adjusted for Gravel:"
        Me.Label7.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label9.Name = "Label9"
        Me.Label9.Left = 3.6!
        Me.Label9.Top = 2.3!
        Me.Label9.Width = 1.8!
        Me.Label9.Height = 0.2!
        Me.Label9.Text = "K Adjusted for Gravel:"
        Me.Label9.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label13.Name = "Label13"
        Me.Label13.Left = 0.0!
        Me.Label13.Top = 2.5!
        Me.Label13.Width = 1.6!
        Me.Label13.Height = 0.2!
        Me.Label13.Text = "S Weighted Mean:"
        Me.Label13.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label14.Name = "Label14"
        Me.Label14.Left = 1.6!
        Me.Label14.Top = 2.8!
        Me.Label14.Width = 2.7!
        Me.Label14.Height = 0.2!
        Me.Label14.Text = "Model Rate (kg/ha)"
        Me.Label14.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label15.Name = "Label15"
        Me.Label15.Left = 4.3!
        Me.Label15.Top = 2.8!
        Me.Label15.Width = 2.7!
        Me.Label15.Height = 0.2!
        Me.Label15.Text = "Crop Removal (kg/ha)"
        Me.Label15.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label16.Name = "Label16"
        Me.Label16.Left = 1.6!
        Me.Label16.Top = 3.0!
        Me.Label16.Width = 0.9!
        Me.Label16.Height = 0.2!
        Me.Label16.Text = "Low"
        Me.Label16.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label23.Name = "Label23"
        Me.Label23.Left = 2.5!
        Me.Label23.Top = 3.0!
        Me.Label23.Width = 0.9!
        Me.Label23.Height = 0.2!
        Me.Label23.Text = "Expected"
        Me.Label23.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label24.Name = "Label24"
        Me.Label24.Left = 3.4!
        Me.Label24.Top = 3.0!
        Me.Label24.Width = 0.9!
        Me.Label24.Height = 0.2!
        Me.Label24.Text = "High"
        Me.Label24.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label43.Name = "Label43"
        Me.Label43.Left = 4.3!
        Me.Label43.Top = 3.0!
        Me.Label43.Width = 0.9!
        Me.Label43.Height = 0.2!
        Me.Label43.Text = "Low"
        Me.Label43.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label49.Name = "Label49"
        Me.Label49.Left = 5.2!
        Me.Label49.Top = 3.0!
        Me.Label49.Width = 0.9!
        Me.Label49.Height = 0.2!
        Me.Label49.Text = "Expected"
        Me.Label49.Style = "font-weight: bold; font-size: 8pt; "
        Me.text_ExpGrainPrice.Name = "text_ExpGrainPrice"
        Me.text_ExpGrainPrice.Left = 1.6!
        Me.text_ExpGrainPrice.Top = 1.5!
        Me.text_ExpGrainPrice.Width = 1.9!
        Me.text_ExpGrainPrice.Height = 0.2!
        Me.text_ExpGrainPrice.Style = "font-size: 8pt; "
        Me.text_InterestRate.Name = "text_InterestRate"
        Me.text_InterestRate.Left = 1.6!
        Me.text_InterestRate.Top = 1.7!
        Me.text_InterestRate.Width = 1.9!
        Me.text_InterestRate.Height = 0.2!
        Me.text_InterestRate.Style = "font-size: 8pt; "
        Me.text_InterestPeriod.Name = "text_InterestPeriod"
        Me.text_InterestPeriod.Left = 5.4!
        Me.text_InterestPeriod.Top = 1.7!
        Me.text_InterestPeriod.Width = 1.9!
        Me.text_InterestPeriod.Height = 0.2!
        Me.text_InterestPeriod.Style = "font-size: 8pt; "
        Me.text_Crop.Name = "text_Crop"
        Me.text_Crop.Left = 5.4!
        Me.text_Crop.Top = 1.2!
        Me.text_Crop.Width = 1.9!
        Me.text_Crop.Height = 0.2!
        Me.text_Crop.Style = "font-size: 8pt; "
        Me.text_TargetYield.Name = "text_TargetYield"
        Me.text_TargetYield.Left = 2.5!
        Me.text_TargetYield.Top = 3.2!
        Me.text_TargetYield.Width = 0.9!
        Me.text_TargetYield.Height = 0.2!
        Me.text_TargetYield.Style = "font-size: 8pt; "
        Me.text_SWeightedMean.Name = "text_SWeightedMean"
        Me.text_SWeightedMean.Left = 1.6!
        Me.text_SWeightedMean.Top = 2.5!
        Me.text_SWeightedMean.Width = 1.9!
        Me.text_SWeightedMean.Height = 0.2!
        Me.text_SWeightedMean.Style = "font-size: 8pt; "
        Me.text_PAdjusted.Name = "text_PAdjusted"
        Me.text_PAdjusted.Left = 1.6!
        Me.text_PAdjusted.Top = 2.3!
        Me.text_PAdjusted.Width = 1.9!
        Me.text_PAdjusted.Height = 0.2!
        Me.text_PAdjusted.Style = "font-size: 8pt; "
        Me.text_ExpectedPPrice.Name = "text_ExpectedPPrice"
        Me.text_ExpectedPPrice.Left = 1.6!
        Me.text_ExpectedPPrice.Top = 1.9!
        Me.text_ExpectedPPrice.Width = 1.9!
        Me.text_ExpectedPPrice.Height = 0.2!
        Me.text_ExpectedPPrice.Style = "font-size: 8pt; "
        Me.text_ExpectedKPrice.Name = "text_ExpectedKPrice"
        Me.text_ExpectedKPrice.Left = 5.4!
        Me.text_ExpectedKPrice.Top = 1.9!
        Me.text_ExpectedKPrice.Width = 1.9!
        Me.text_ExpectedKPrice.Height = 0.2!
        Me.text_ExpectedKPrice.Style = "font-size: 8pt; "
        Me.text_FuturePPrice.Name = "text_FuturePPrice"
        Me.text_FuturePPrice.Left = 1.6!
        Me.text_FuturePPrice.Top = 2.1!
        Me.text_FuturePPrice.Width = 1.9!
        Me.text_FuturePPrice.Height = 0.2!
        Me.text_FuturePPrice.Style = "font-size: 8pt; "
        Me.text_FutureKPrice.Name = "text_FutureKPrice"
        Me.text_FutureKPrice.Left = 5.4!
        Me.text_FutureKPrice.Top = 2.1!
        Me.text_FutureKPrice.Width = 1.9!
        Me.text_FutureKPrice.Height = 0.2!
        Me.text_FutureKPrice.Style = "font-size: 8pt; "
        Me.text_PRateRemoval.Name = "text_PRateRemoval"
        Me.text_PRateRemoval.Left = 5.2!
        Me.text_PRateRemoval.Top = 3.4!
        Me.text_PRateRemoval.Width = 0.9!
        Me.text_PRateRemoval.Height = 0.2!
        Me.text_PRateRemoval.Style = "font-size: 8pt; "
        Me.text_KRateRemoval.Name = "text_KRateRemoval"
        Me.text_KRateRemoval.Left = 5.2!
        Me.text_KRateRemoval.Top = 3.6!
        Me.text_KRateRemoval.Width = 0.9!
        Me.text_KRateRemoval.Height = 0.2!
        Me.text_KRateRemoval.Style = "font-size: 8pt; "
        Me.text_SRateRemoval.Name = "text_SRateRemoval"
        Me.text_SRateRemoval.Left = 5.2!
        Me.text_SRateRemoval.Top = 3.8!
        Me.text_SRateRemoval.Width = 0.9!
        Me.text_SRateRemoval.Height = 0.2!
        Me.text_SRateRemoval.Style = "font-size: 8pt; "
        Me.text_SRateModel.Name = "text_SRateModel"
        Me.text_SRateModel.Left = 2.5!
        Me.text_SRateModel.Top = 3.8!
        Me.text_SRateModel.Width = 0.9!
        Me.text_SRateModel.Height = 0.2!
        Me.text_SRateModel.Style = "font-size: 8pt; "
        Me.text_PRateModel.Name = "text_PRateModel"
        Me.text_PRateModel.Left = 2.5!
        Me.text_PRateModel.Top = 3.4!
        Me.text_PRateModel.Width = 0.9!
        Me.text_PRateModel.Height = 0.2!
        Me.text_PRateModel.Style = "font-size: 8pt; "
        Me.text_KRateModel.Name = "text_KRateModel"
        Me.text_KRateModel.Left = 2.5!
        Me.text_KRateModel.Top = 3.6!
        Me.text_KRateModel.Width = 0.9!
        Me.text_KRateModel.Height = 0.2!
        Me.text_KRateModel.Style = "font-size: 8pt; "
        Me.text_KAdjusted.Name = "text_KAdjusted"
        Me.text_KAdjusted.Left = 5.4!
        Me.text_KAdjusted.Top = 2.3!
        Me.text_KAdjusted.Width = 1.9!
        Me.text_KAdjusted.Height = 0.2!
        Me.text_KAdjusted.Style = "font-size: 8pt; "
        Me.Label8.Name = "Label8"
        Me.Label8.Left = 6.1!
        Me.Label8.Top = 3.0!
        Me.Label8.Width = 0.9!
        Me.Label8.Height = 0.2!
        Me.Label8.Text = "High"
        Me.Label8.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label10.Name = "Label10"
        Me.Label10.Left = 0.0!
        Me.Label10.Top = 3.2!
        Me.Label10.Width = 1.6!
        Me.Label10.Height = 0.2!
        Me.Label10.Text = "Target Yield (t/ha)"
        Me.Label10.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label11.Name = "Label11"
        Me.Label11.Left = 0.0!
        Me.Label11.Top = 3.4!
        Me.Label11.Width = 1.6!
        Me.Label11.Height = 0.2!
        Me.Label11.Text = "P"
        Me.Label11.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label17.Name = "Label17"
        Me.Label17.Left = 0.0!
        Me.Label17.Top = 3.6!
        Me.Label17.Width = 1.6!
        Me.Label17.Height = 0.2!
        Me.Label17.Text = "K"
        Me.Label17.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label18.Name = "Label18"
        Me.Label18.Left = 0.0!
        Me.Label18.Top = 3.8!
        Me.Label18.Width = 1.6!
        Me.Label18.Height = 0.2!
        Me.Label18.Text = "S"
        Me.Label18.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label29.Name = "Label29"
        Me.Label31.Name = "Label31"
        Me.Label32.Name = "Label32"
        Me.text_TradingName.Name = "text_TradingName"
        Me.text_TradingName.Left = 1.6!
        Me.text_TradingName.Top = 0.2!
        Me.text_TradingName.Width = 1.9!
        Me.text_TradingName.Height = 0.2!
        Me.text_TradingName.Style = "font-size: 8pt; "
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Line2})
        Me.PageHeader.Name = "PageHeader"
        Me.PageHeader.Height = 0.8!
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.text_Paddock, Me.text_Address, Me.text_Phone, Me.text_Barcode, Me.text_Evaluation, Me.text_PRateModelLow, Me.text_KRateModelLow, Me.text_SRateModelLow, Me.text_PRateRemovalLow, Me.text_KRateRemovalLow, Me.text_PRateModelHigh, Me.text_KRateModelHigh, Me.text_SRateModelHigh, Me.text_PRateRemovalHigh, Me.text_KRateRemovalHigh, Me.text_SRateRemovalLow, Me.text_SRateRemovalHigh, Me.text_TargetYieldLow, Me.text_TargetYieldHigh, Me.text_SampleDate, Me.text_AdviserName, Me.text_InterpretationDate, Me.text_AdvisierPhone, Me.text_Description, Me.txtPBI, Me.text_ExpGrainPrice, Me.text_InterestRate, Me.text_InterestPeriod, Me.text_Crop, Me.text_TargetYield, Me.text_SWeightedMean, Me.text_PAdjusted, Me.text_ExpectedPPrice, Me.text_ExpectedKPrice, Me.text_FuturePPrice, Me.text_FutureKPrice, Me.text_PRateRemoval, Me.text_KRateRemoval, Me.text_SRateRemoval, Me.text_SRateModel, Me.text_PRateModel, Me.text_KRateModel, Me.text_KAdjusted, Me.text_TradingName, Me.Label19, Me.Label20, Me.Label21, Me.Label22, Me.Label25, Me.Label27, Me.Label28, Me.Label33, Me.Label34, Me.Label30, Me.Label38, Me.Label39, Me.Label40, Me.Label41, Me.Label4, Me.Label26, Me.Label1, Me.Label2, Me.Label3, Me.Label5, Me.Label6, Me.Label7, Me.Label9, Me.Label13, Me.Label14, Me.Label15, Me.Label16, Me.Label23, Me.Label24, Me.Label43, Me.Label49, Me.Label8, Me.Label10, Me.Label11, Me.Label17, Me.Label18})
        Me.Detail.Name = "Detail"
        Me.Detail.Height = 4.1!
        '
        'PageFooter
        '
        Me.PageFooter.Name = "PageFooter"
        Me.PageFooter.Height = 0.3!
        '
        'rptWABAcreGrain
        '
        Me.MasterReport = False
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        CType(Me.Label, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Paddock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Address, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Phone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Barcode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Evaluation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Shape1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_PRateModelLow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_KRateModelLow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SRateModelLow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_PRateRemovalLow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_KRateRemovalLow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_PRateModelHigh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_KRateModelHigh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SRateModelHigh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_PRateRemovalHigh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_KRateRemovalHigh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SRateRemovalLow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SRateRemovalHigh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_TargetYieldLow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_TargetYieldHigh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SampleDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_AdviserName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label38, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label39, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_InterpretationDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label40, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_AdvisierPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Description, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPBI, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.text_ExpGrainPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_InterestRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_InterestPeriod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Crop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_TargetYield, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SWeightedMean, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_PAdjusted, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_ExpectedPPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_ExpectedKPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_FuturePPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_FutureKPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_PRateRemoval, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_KRateRemoval, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SRateRemoval, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SRateModel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_PRateModel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_KRateModel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_KAdjusted, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_TradingName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
End Class
