Partial Public Class rptSugar_NutrientCredits
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Friend WithEvents text_IrrigationS4 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_IrrigationS5 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_MillN4 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_MillN5 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_MillP4 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_MillP5 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_MillK4 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_MillK5 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_MillS4 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_MillS5 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Line21 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line22 As DataDynamics.ActiveReports.Line
    Private WithEvents txtRecommendationTitle As DataDynamics.ActiveReports.TextBox

    ''' <summary>
    ''' Creates the sections and the controls the code uses: a column of captions and one column per
    ''' cycle (Plant, Ratoon 1 to 4) in the report header, which ReportHeader_Format fills in.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        Me.label_Column1 = New DataDynamics.ActiveReports.Label
        Me.label_Column2 = New DataDynamics.ActiveReports.Label
        Me.label_Column3 = New DataDynamics.ActiveReports.Label
        Me.label_Rate = New DataDynamics.ActiveReports.Label
        Me.label_Kilograms = New DataDynamics.ActiveReports.Label
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.Label2 = New DataDynamics.ActiveReports.Label
        Me.Label3 = New DataDynamics.ActiveReports.Label
        Me.Label4 = New DataDynamics.ActiveReports.Label
        Me.Label5 = New DataDynamics.ActiveReports.Label
        Me.Label6 = New DataDynamics.ActiveReports.Label
        Me.Label7 = New DataDynamics.ActiveReports.Label
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.Label9 = New DataDynamics.ActiveReports.Label
        Me.Label10 = New DataDynamics.ActiveReports.Label
        Me.txtRecommendationTitle = New DataDynamics.ActiveReports.TextBox
        Me.text_Cycle = New DataDynamics.ActiveReports.TextBox
        Me.text_Cycle2 = New DataDynamics.ActiveReports.TextBox
        Me.text_Cycle3 = New DataDynamics.ActiveReports.TextBox
        Me.text_Cycle4 = New DataDynamics.ActiveReports.TextBox
        Me.text_Cycle5 = New DataDynamics.ActiveReports.TextBox
        Me.text_BaselineN = New DataDynamics.ActiveReports.TextBox
        Me.text_BaselineN2 = New DataDynamics.ActiveReports.TextBox
        Me.text_BaselineN3 = New DataDynamics.ActiveReports.TextBox
        Me.text_BaselineN4 = New DataDynamics.ActiveReports.TextBox
        Me.text_BaselineN5 = New DataDynamics.ActiveReports.TextBox
        Me.text_NMineralisation = New DataDynamics.ActiveReports.TextBox
        Me.text_NMineralisation2 = New DataDynamics.ActiveReports.TextBox
        Me.text_NMineralisation3 = New DataDynamics.ActiveReports.TextBox
        Me.text_NMineralisation4 = New DataDynamics.ActiveReports.TextBox
        Me.text_NMineralisation5 = New DataDynamics.ActiveReports.TextBox
        Me.text_AdjustedN = New DataDynamics.ActiveReports.TextBox
        Me.text_AdjustedN2 = New DataDynamics.ActiveReports.TextBox
        Me.text_AdjustedN3 = New DataDynamics.ActiveReports.TextBox
        Me.text_AdjustedN4 = New DataDynamics.ActiveReports.TextBox
        Me.text_AdjustedN5 = New DataDynamics.ActiveReports.TextBox
        Me.text_NFallow = New DataDynamics.ActiveReports.TextBox
        Me.text_NFallow2 = New DataDynamics.ActiveReports.TextBox
        Me.text_NFallow3 = New DataDynamics.ActiveReports.TextBox
        Me.text_NFallow4 = New DataDynamics.ActiveReports.TextBox
        Me.text_NFallow5 = New DataDynamics.ActiveReports.TextBox
        Me.text_IrrigationN = New DataDynamics.ActiveReports.TextBox
        Me.text_IrrigationN2 = New DataDynamics.ActiveReports.TextBox
        Me.text_IrrigationN3 = New DataDynamics.ActiveReports.TextBox
        Me.text_IrrigationN4 = New DataDynamics.ActiveReports.TextBox
        Me.text_IrrigationN5 = New DataDynamics.ActiveReports.TextBox
        Me.text_IrrigationK = New DataDynamics.ActiveReports.TextBox
        Me.text_IrrigationK2 = New DataDynamics.ActiveReports.TextBox
        Me.text_IrrigationK3 = New DataDynamics.ActiveReports.TextBox
        Me.text_IrrigationK4 = New DataDynamics.ActiveReports.TextBox
        Me.text_IrrigationK5 = New DataDynamics.ActiveReports.TextBox
        Me.text_IrrigationS = New DataDynamics.ActiveReports.TextBox
        Me.text_IrrigationS2 = New DataDynamics.ActiveReports.TextBox
        Me.text_IrrigationS3 = New DataDynamics.ActiveReports.TextBox
        Me.text_IrrigationS4 = New DataDynamics.ActiveReports.TextBox
        Me.text_IrrigationS5 = New DataDynamics.ActiveReports.TextBox
        Me.text_MillN = New DataDynamics.ActiveReports.TextBox
        Me.text_MillN2 = New DataDynamics.ActiveReports.TextBox
        Me.text_MillN3 = New DataDynamics.ActiveReports.TextBox
        Me.text_MillN4 = New DataDynamics.ActiveReports.TextBox
        Me.text_MillN5 = New DataDynamics.ActiveReports.TextBox
        Me.text_MillP = New DataDynamics.ActiveReports.TextBox
        Me.text_MillP2 = New DataDynamics.ActiveReports.TextBox
        Me.text_MillP3 = New DataDynamics.ActiveReports.TextBox
        Me.text_MillP4 = New DataDynamics.ActiveReports.TextBox
        Me.text_MillP5 = New DataDynamics.ActiveReports.TextBox
        Me.text_MillK = New DataDynamics.ActiveReports.TextBox
        Me.text_MillK2 = New DataDynamics.ActiveReports.TextBox
        Me.text_MillK3 = New DataDynamics.ActiveReports.TextBox
        Me.text_MillK4 = New DataDynamics.ActiveReports.TextBox
        Me.text_MillK5 = New DataDynamics.ActiveReports.TextBox
        Me.text_MillS = New DataDynamics.ActiveReports.TextBox
        Me.text_MillS2 = New DataDynamics.ActiveReports.TextBox
        Me.text_MillS3 = New DataDynamics.ActiveReports.TextBox
        Me.text_MillS4 = New DataDynamics.ActiveReports.TextBox
        Me.text_MillS5 = New DataDynamics.ActiveReports.TextBox
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.Line4 = New DataDynamics.ActiveReports.Line
        Me.Line5 = New DataDynamics.ActiveReports.Line
        Me.Line6 = New DataDynamics.ActiveReports.Line
        Me.Line7 = New DataDynamics.ActiveReports.Line
        Me.Line8 = New DataDynamics.ActiveReports.Line
        Me.Line9 = New DataDynamics.ActiveReports.Line
        Me.Line10 = New DataDynamics.ActiveReports.Line
        Me.Line11 = New DataDynamics.ActiveReports.Line
        Me.Line12 = New DataDynamics.ActiveReports.Line
        Me.Line13 = New DataDynamics.ActiveReports.Line
        Me.Line14 = New DataDynamics.ActiveReports.Line
        Me.Line15 = New DataDynamics.ActiveReports.Line
        Me.Line16 = New DataDynamics.ActiveReports.Line
        Me.Line17 = New DataDynamics.ActiveReports.Line
        Me.Line18 = New DataDynamics.ActiveReports.Line
        Me.Line19 = New DataDynamics.ActiveReports.Line
        Me.Line20 = New DataDynamics.ActiveReports.Line
        Me.Line21 = New DataDynamics.ActiveReports.Line
        Me.Line22 = New DataDynamics.ActiveReports.Line
        CType(Me.label_Column1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_Column2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_Column3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_Rate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_Kilograms, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRecommendationTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Cycle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Cycle2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Cycle3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Cycle4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Cycle5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_BaselineN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_BaselineN2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_BaselineN3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_BaselineN4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_BaselineN5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_NMineralisation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_NMineralisation2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_NMineralisation3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_NMineralisation4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_NMineralisation5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_AdjustedN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_AdjustedN2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_AdjustedN3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_AdjustedN4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_AdjustedN5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_NFallow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_NFallow2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_NFallow3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_NFallow4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_NFallow5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_IrrigationN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_IrrigationN2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_IrrigationN3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_IrrigationN4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_IrrigationN5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_IrrigationK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_IrrigationK2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_IrrigationK3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_IrrigationK4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_IrrigationK5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_IrrigationS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_IrrigationS2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_IrrigationS3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_IrrigationS4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_IrrigationS5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_MillN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_MillN2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_MillN3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_MillN4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_MillN5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_MillP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_MillP2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_MillP3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_MillP4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_MillP5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_MillK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_MillK2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_MillK3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_MillK4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_MillK5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_MillS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_MillS2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_MillS3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_MillS4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_MillS5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'txtRecommendationTitle
        '
        Me.txtRecommendationTitle.Height = 0.25!
        Me.txtRecommendationTitle.Left = 0.0!
        Me.txtRecommendationTitle.Name = "txtRecommendationTitle"
        Me.txtRecommendationTitle.Text = "Nutrient Credits (kg/ha)"
        Me.txtRecommendationTitle.Top = 0.1!
        Me.txtRecommendationTitle.Width = 6.9!
        Me.txtRecommendationTitle.Style = "font-weight: bold; font-size: 10pt; "
        '
        'Line1
        '
        Me.Line1.Name = "Line1"
        Me.Line1.X1 = 0.0!
        Me.Line1.X2 = 6.9!
        Me.Line1.Y1 = 0.4!
        Me.Line1.Y2 = 0.4!
        '
        'label_Column1
        '
        Me.label_Column1.Height = 0.2!
        Me.label_Column1.Left = 0.0!
        Me.label_Column1.Name = "label_Column1"
        Me.label_Column1.Text = "Credit"
        Me.label_Column1.Top = 0.42!
        Me.label_Column1.Width = 2.4!
        Me.label_Column1.Style = "font-weight: bold; font-size: 8pt; "
        '
        'text_Cycle
        '
        Me.text_Cycle.Height = 0.2!
        Me.text_Cycle.Left = 2.4!
        Me.text_Cycle.Name = "text_Cycle"
        Me.text_Cycle.Top = 0.42!
        Me.text_Cycle.Width = 0.9!
        Me.text_Cycle.Style = "font-weight: bold; font-size: 8pt; text-align: right; "
        '
        'text_Cycle2
        '
        Me.text_Cycle2.Height = 0.2!
        Me.text_Cycle2.Left = 3.3!
        Me.text_Cycle2.Name = "text_Cycle2"
        Me.text_Cycle2.Top = 0.42!
        Me.text_Cycle2.Width = 0.9!
        Me.text_Cycle2.Style = "font-weight: bold; font-size: 8pt; text-align: right; "
        '
        'text_Cycle3
        '
        Me.text_Cycle3.Height = 0.2!
        Me.text_Cycle3.Left = 4.2!
        Me.text_Cycle3.Name = "text_Cycle3"
        Me.text_Cycle3.Top = 0.42!
        Me.text_Cycle3.Width = 0.9!
        Me.text_Cycle3.Style = "font-weight: bold; font-size: 8pt; text-align: right; "
        '
        'text_Cycle4
        '
        Me.text_Cycle4.Height = 0.2!
        Me.text_Cycle4.Left = 5.1!
        Me.text_Cycle4.Name = "text_Cycle4"
        Me.text_Cycle4.Top = 0.42!
        Me.text_Cycle4.Width = 0.9!
        Me.text_Cycle4.Style = "font-weight: bold; font-size: 8pt; text-align: right; "
        '
        'text_Cycle5
        '
        Me.text_Cycle5.Height = 0.2!
        Me.text_Cycle5.Left = 6.0!
        Me.text_Cycle5.Name = "text_Cycle5"
        Me.text_Cycle5.Top = 0.42!
        Me.text_Cycle5.Width = 0.9!
        Me.text_Cycle5.Style = "font-weight: bold; font-size: 8pt; text-align: right; "
        '
        'Line2
        '
        Me.Line2.Name = "Line2"
        Me.Line2.X1 = 0.0!
        Me.Line2.X2 = 6.9!
        Me.Line2.Y1 = 0.64!
        Me.Line2.Y2 = 0.64!
        '
        'Label1
        '
        Me.Label1.Height = 0.2!
        Me.Label1.Left = 0.0!
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Baseline N"
        Me.Label1.Top = 0.66!
        Me.Label1.Width = 2.4!
        Me.Label1.Style = "font-size: 8pt; "
        '
        'text_BaselineN
        '
        Me.text_BaselineN.Height = 0.2!
        Me.text_BaselineN.Left = 2.4!
        Me.text_BaselineN.Name = "text_BaselineN"
        Me.text_BaselineN.Top = 0.66!
        Me.text_BaselineN.Width = 0.9!
        Me.text_BaselineN.Style = "font-size: 8pt; text-align: right; "
        '
        'text_BaselineN2
        '
        Me.text_BaselineN2.Height = 0.2!
        Me.text_BaselineN2.Left = 3.3!
        Me.text_BaselineN2.Name = "text_BaselineN2"
        Me.text_BaselineN2.Top = 0.66!
        Me.text_BaselineN2.Width = 0.9!
        Me.text_BaselineN2.Style = "font-size: 8pt; text-align: right; "
        '
        'text_BaselineN3
        '
        Me.text_BaselineN3.Height = 0.2!
        Me.text_BaselineN3.Left = 4.2!
        Me.text_BaselineN3.Name = "text_BaselineN3"
        Me.text_BaselineN3.Top = 0.66!
        Me.text_BaselineN3.Width = 0.9!
        Me.text_BaselineN3.Style = "font-size: 8pt; text-align: right; "
        '
        'text_BaselineN4
        '
        Me.text_BaselineN4.Height = 0.2!
        Me.text_BaselineN4.Left = 5.1!
        Me.text_BaselineN4.Name = "text_BaselineN4"
        Me.text_BaselineN4.Top = 0.66!
        Me.text_BaselineN4.Width = 0.9!
        Me.text_BaselineN4.Style = "font-size: 8pt; text-align: right; "
        '
        'text_BaselineN5
        '
        Me.text_BaselineN5.Height = 0.2!
        Me.text_BaselineN5.Left = 6.0!
        Me.text_BaselineN5.Name = "text_BaselineN5"
        Me.text_BaselineN5.Top = 0.66!
        Me.text_BaselineN5.Width = 0.9!
        Me.text_BaselineN5.Style = "font-size: 8pt; text-align: right; "
        '
        'Label2
        '
        Me.Label2.Height = 0.2!
        Me.Label2.Left = 0.0!
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "N Mineralisation Credit (organic carbon)"
        Me.Label2.Top = 0.86!
        Me.Label2.Width = 2.4!
        Me.Label2.Style = "font-size: 8pt; "
        '
        'text_NMineralisation
        '
        Me.text_NMineralisation.Height = 0.2!
        Me.text_NMineralisation.Left = 2.4!
        Me.text_NMineralisation.Name = "text_NMineralisation"
        Me.text_NMineralisation.Top = 0.86!
        Me.text_NMineralisation.Width = 0.9!
        Me.text_NMineralisation.Style = "font-size: 8pt; text-align: right; "
        '
        'text_NMineralisation2
        '
        Me.text_NMineralisation2.Height = 0.2!
        Me.text_NMineralisation2.Left = 3.3!
        Me.text_NMineralisation2.Name = "text_NMineralisation2"
        Me.text_NMineralisation2.Top = 0.86!
        Me.text_NMineralisation2.Width = 0.9!
        Me.text_NMineralisation2.Style = "font-size: 8pt; text-align: right; "
        '
        'text_NMineralisation3
        '
        Me.text_NMineralisation3.Height = 0.2!
        Me.text_NMineralisation3.Left = 4.2!
        Me.text_NMineralisation3.Name = "text_NMineralisation3"
        Me.text_NMineralisation3.Top = 0.86!
        Me.text_NMineralisation3.Width = 0.9!
        Me.text_NMineralisation3.Style = "font-size: 8pt; text-align: right; "
        '
        'text_NMineralisation4
        '
        Me.text_NMineralisation4.Height = 0.2!
        Me.text_NMineralisation4.Left = 5.1!
        Me.text_NMineralisation4.Name = "text_NMineralisation4"
        Me.text_NMineralisation4.Top = 0.86!
        Me.text_NMineralisation4.Width = 0.9!
        Me.text_NMineralisation4.Style = "font-size: 8pt; text-align: right; "
        '
        'text_NMineralisation5
        '
        Me.text_NMineralisation5.Height = 0.2!
        Me.text_NMineralisation5.Left = 6.0!
        Me.text_NMineralisation5.Name = "text_NMineralisation5"
        Me.text_NMineralisation5.Top = 0.86!
        Me.text_NMineralisation5.Width = 0.9!
        Me.text_NMineralisation5.Style = "font-size: 8pt; text-align: right; "
        '
        'Label10
        '
        Me.Label10.Height = 0.2!
        Me.Label10.Left = 0.0!
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Adjusted Baseline N"
        Me.Label10.Top = 1.06!
        Me.Label10.Width = 2.4!
        Me.Label10.Style = "font-size: 8pt; "
        '
        'text_AdjustedN
        '
        Me.text_AdjustedN.Height = 0.2!
        Me.text_AdjustedN.Left = 2.4!
        Me.text_AdjustedN.Name = "text_AdjustedN"
        Me.text_AdjustedN.Top = 1.06!
        Me.text_AdjustedN.Width = 0.9!
        Me.text_AdjustedN.Style = "font-size: 8pt; text-align: right; "
        '
        'text_AdjustedN2
        '
        Me.text_AdjustedN2.Height = 0.2!
        Me.text_AdjustedN2.Left = 3.3!
        Me.text_AdjustedN2.Name = "text_AdjustedN2"
        Me.text_AdjustedN2.Top = 1.06!
        Me.text_AdjustedN2.Width = 0.9!
        Me.text_AdjustedN2.Style = "font-size: 8pt; text-align: right; "
        '
        'text_AdjustedN3
        '
        Me.text_AdjustedN3.Height = 0.2!
        Me.text_AdjustedN3.Left = 4.2!
        Me.text_AdjustedN3.Name = "text_AdjustedN3"
        Me.text_AdjustedN3.Top = 1.06!
        Me.text_AdjustedN3.Width = 0.9!
        Me.text_AdjustedN3.Style = "font-size: 8pt; text-align: right; "
        '
        'text_AdjustedN4
        '
        Me.text_AdjustedN4.Height = 0.2!
        Me.text_AdjustedN4.Left = 5.1!
        Me.text_AdjustedN4.Name = "text_AdjustedN4"
        Me.text_AdjustedN4.Top = 1.06!
        Me.text_AdjustedN4.Width = 0.9!
        Me.text_AdjustedN4.Style = "font-size: 8pt; text-align: right; "
        '
        'text_AdjustedN5
        '
        Me.text_AdjustedN5.Height = 0.2!
        Me.text_AdjustedN5.Left = 6.0!
        Me.text_AdjustedN5.Name = "text_AdjustedN5"
        Me.text_AdjustedN5.Top = 1.06!
        Me.text_AdjustedN5.Width = 0.9!
        Me.text_AdjustedN5.Style = "font-size: 8pt; text-align: right; "
        '
        'Label3
        '
        Me.Label3.Height = 0.2!
        Me.Label3.Left = 0.0!
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Plant Type Credit N"
        Me.Label3.Top = 1.26!
        Me.Label3.Width = 2.4!
        Me.Label3.Style = "font-size: 8pt; "
        '
        'text_NFallow
        '
        Me.text_NFallow.Height = 0.2!
        Me.text_NFallow.Left = 2.4!
        Me.text_NFallow.Name = "text_NFallow"
        Me.text_NFallow.Top = 1.26!
        Me.text_NFallow.Width = 0.9!
        Me.text_NFallow.Style = "font-size: 8pt; text-align: right; "
        '
        'text_NFallow2
        '
        Me.text_NFallow2.Height = 0.2!
        Me.text_NFallow2.Left = 3.3!
        Me.text_NFallow2.Name = "text_NFallow2"
        Me.text_NFallow2.Top = 1.26!
        Me.text_NFallow2.Width = 0.9!
        Me.text_NFallow2.Style = "font-size: 8pt; text-align: right; "
        '
        'text_NFallow3
        '
        Me.text_NFallow3.Height = 0.2!
        Me.text_NFallow3.Left = 4.2!
        Me.text_NFallow3.Name = "text_NFallow3"
        Me.text_NFallow3.Top = 1.26!
        Me.text_NFallow3.Width = 0.9!
        Me.text_NFallow3.Style = "font-size: 8pt; text-align: right; "
        '
        'text_NFallow4
        '
        Me.text_NFallow4.Height = 0.2!
        Me.text_NFallow4.Left = 5.1!
        Me.text_NFallow4.Name = "text_NFallow4"
        Me.text_NFallow4.Top = 1.26!
        Me.text_NFallow4.Width = 0.9!
        Me.text_NFallow4.Style = "font-size: 8pt; text-align: right; "
        '
        'text_NFallow5
        '
        Me.text_NFallow5.Height = 0.2!
        Me.text_NFallow5.Left = 6.0!
        Me.text_NFallow5.Name = "text_NFallow5"
        Me.text_NFallow5.Top = 1.26!
        Me.text_NFallow5.Width = 0.9!
        Me.text_NFallow5.Style = "font-size: 8pt; text-align: right; "
        '
        'Label4
        '
        Me.Label4.Height = 0.2!
        Me.Label4.Left = 0.0!
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Irrigation Credit N"
        Me.Label4.Top = 1.46!
        Me.Label4.Width = 2.4!
        Me.Label4.Style = "font-size: 8pt; "
        '
        'text_IrrigationN
        '
        Me.text_IrrigationN.Height = 0.2!
        Me.text_IrrigationN.Left = 2.4!
        Me.text_IrrigationN.Name = "text_IrrigationN"
        Me.text_IrrigationN.Top = 1.46!
        Me.text_IrrigationN.Width = 0.9!
        Me.text_IrrigationN.Style = "font-size: 8pt; text-align: right; "
        '
        'text_IrrigationN2
        '
        Me.text_IrrigationN2.Height = 0.2!
        Me.text_IrrigationN2.Left = 3.3!
        Me.text_IrrigationN2.Name = "text_IrrigationN2"
        Me.text_IrrigationN2.Top = 1.46!
        Me.text_IrrigationN2.Width = 0.9!
        Me.text_IrrigationN2.Style = "font-size: 8pt; text-align: right; "
        '
        'text_IrrigationN3
        '
        Me.text_IrrigationN3.Height = 0.2!
        Me.text_IrrigationN3.Left = 4.2!
        Me.text_IrrigationN3.Name = "text_IrrigationN3"
        Me.text_IrrigationN3.Top = 1.46!
        Me.text_IrrigationN3.Width = 0.9!
        Me.text_IrrigationN3.Style = "font-size: 8pt; text-align: right; "
        '
        'text_IrrigationN4
        '
        Me.text_IrrigationN4.Height = 0.2!
        Me.text_IrrigationN4.Left = 5.1!
        Me.text_IrrigationN4.Name = "text_IrrigationN4"
        Me.text_IrrigationN4.Top = 1.46!
        Me.text_IrrigationN4.Width = 0.9!
        Me.text_IrrigationN4.Style = "font-size: 8pt; text-align: right; "
        '
        'text_IrrigationN5
        '
        Me.text_IrrigationN5.Height = 0.2!
        Me.text_IrrigationN5.Left = 6.0!
        Me.text_IrrigationN5.Name = "text_IrrigationN5"
        Me.text_IrrigationN5.Top = 1.46!
        Me.text_IrrigationN5.Width = 0.9!
        Me.text_IrrigationN5.Style = "font-size: 8pt; text-align: right; "
        '
        'Label5
        '
        Me.Label5.Height = 0.2!
        Me.Label5.Left = 0.0!
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Irrigation Credit K"
        Me.Label5.Top = 1.66!
        Me.Label5.Width = 2.4!
        Me.Label5.Style = "font-size: 8pt; "
        '
        'text_IrrigationK
        '
        Me.text_IrrigationK.Height = 0.2!
        Me.text_IrrigationK.Left = 2.4!
        Me.text_IrrigationK.Name = "text_IrrigationK"
        Me.text_IrrigationK.Top = 1.66!
        Me.text_IrrigationK.Width = 0.9!
        Me.text_IrrigationK.Style = "font-size: 8pt; text-align: right; "
        '
        'text_IrrigationK2
        '
        Me.text_IrrigationK2.Height = 0.2!
        Me.text_IrrigationK2.Left = 3.3!
        Me.text_IrrigationK2.Name = "text_IrrigationK2"
        Me.text_IrrigationK2.Top = 1.66!
        Me.text_IrrigationK2.Width = 0.9!
        Me.text_IrrigationK2.Style = "font-size: 8pt; text-align: right; "
        '
        'text_IrrigationK3
        '
        Me.text_IrrigationK3.Height = 0.2!
        Me.text_IrrigationK3.Left = 4.2!
        Me.text_IrrigationK3.Name = "text_IrrigationK3"
        Me.text_IrrigationK3.Top = 1.66!
        Me.text_IrrigationK3.Width = 0.9!
        Me.text_IrrigationK3.Style = "font-size: 8pt; text-align: right; "
        '
        'text_IrrigationK4
        '
        Me.text_IrrigationK4.Height = 0.2!
        Me.text_IrrigationK4.Left = 5.1!
        Me.text_IrrigationK4.Name = "text_IrrigationK4"
        Me.text_IrrigationK4.Top = 1.66!
        Me.text_IrrigationK4.Width = 0.9!
        Me.text_IrrigationK4.Style = "font-size: 8pt; text-align: right; "
        '
        'text_IrrigationK5
        '
        Me.text_IrrigationK5.Height = 0.2!
        Me.text_IrrigationK5.Left = 6.0!
        Me.text_IrrigationK5.Name = "text_IrrigationK5"
        Me.text_IrrigationK5.Top = 1.66!
        Me.text_IrrigationK5.Width = 0.9!
        Me.text_IrrigationK5.Style = "font-size: 8pt; text-align: right; "
        '
        'Label6
        '
        Me.Label6.Height = 0.2!
        Me.Label6.Left = 0.0!
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Irrigation Credit S"
        Me.Label6.Top = 1.86!
        Me.Label6.Width = 2.4!
        Me.Label6.Style = "font-size: 8pt; "
        '
        'text_IrrigationS
        '
        Me.text_IrrigationS.Height = 0.2!
        Me.text_IrrigationS.Left = 2.4!
        Me.text_IrrigationS.Name = "text_IrrigationS"
        Me.text_IrrigationS.Top = 1.86!
        Me.text_IrrigationS.Width = 0.9!
        Me.text_IrrigationS.Style = "font-size: 8pt; text-align: right; "
        '
        'text_IrrigationS2
        '
        Me.text_IrrigationS2.Height = 0.2!
        Me.text_IrrigationS2.Left = 3.3!
        Me.text_IrrigationS2.Name = "text_IrrigationS2"
        Me.text_IrrigationS2.Top = 1.86!
        Me.text_IrrigationS2.Width = 0.9!
        Me.text_IrrigationS2.Style = "font-size: 8pt; text-align: right; "
        '
        'text_IrrigationS3
        '
        Me.text_IrrigationS3.Height = 0.2!
        Me.text_IrrigationS3.Left = 4.2!
        Me.text_IrrigationS3.Name = "text_IrrigationS3"
        Me.text_IrrigationS3.Top = 1.86!
        Me.text_IrrigationS3.Width = 0.9!
        Me.text_IrrigationS3.Style = "font-size: 8pt; text-align: right; "
        '
        'text_IrrigationS4
        '
        Me.text_IrrigationS4.Height = 0.2!
        Me.text_IrrigationS4.Left = 5.1!
        Me.text_IrrigationS4.Name = "text_IrrigationS4"
        Me.text_IrrigationS4.Top = 1.86!
        Me.text_IrrigationS4.Width = 0.9!
        Me.text_IrrigationS4.Style = "font-size: 8pt; text-align: right; "
        '
        'text_IrrigationS5
        '
        Me.text_IrrigationS5.Height = 0.2!
        Me.text_IrrigationS5.Left = 6.0!
        Me.text_IrrigationS5.Name = "text_IrrigationS5"
        Me.text_IrrigationS5.Top = 1.86!
        Me.text_IrrigationS5.Width = 0.9!
        Me.text_IrrigationS5.Style = "font-size: 8pt; text-align: right; "
        '
        'Label7
        '
        Me.Label7.Height = 0.2!
        Me.Label7.Left = 0.0!
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Mill By-Product Credit N"
        Me.Label7.Top = 2.06!
        Me.Label7.Width = 2.4!
        Me.Label7.Style = "font-size: 8pt; "
        '
        'text_MillN
        '
        Me.text_MillN.Height = 0.2!
        Me.text_MillN.Left = 2.4!
        Me.text_MillN.Name = "text_MillN"
        Me.text_MillN.Top = 2.06!
        Me.text_MillN.Width = 0.9!
        Me.text_MillN.Style = "font-size: 8pt; text-align: right; "
        '
        'text_MillN2
        '
        Me.text_MillN2.Height = 0.2!
        Me.text_MillN2.Left = 3.3!
        Me.text_MillN2.Name = "text_MillN2"
        Me.text_MillN2.Top = 2.06!
        Me.text_MillN2.Width = 0.9!
        Me.text_MillN2.Style = "font-size: 8pt; text-align: right; "
        '
        'text_MillN3
        '
        Me.text_MillN3.Height = 0.2!
        Me.text_MillN3.Left = 4.2!
        Me.text_MillN3.Name = "text_MillN3"
        Me.text_MillN3.Top = 2.06!
        Me.text_MillN3.Width = 0.9!
        Me.text_MillN3.Style = "font-size: 8pt; text-align: right; "
        '
        'text_MillN4
        '
        Me.text_MillN4.Height = 0.2!
        Me.text_MillN4.Left = 5.1!
        Me.text_MillN4.Name = "text_MillN4"
        Me.text_MillN4.Top = 2.06!
        Me.text_MillN4.Width = 0.9!
        Me.text_MillN4.Style = "font-size: 8pt; text-align: right; "
        '
        'text_MillN5
        '
        Me.text_MillN5.Height = 0.2!
        Me.text_MillN5.Left = 6.0!
        Me.text_MillN5.Name = "text_MillN5"
        Me.text_MillN5.Top = 2.06!
        Me.text_MillN5.Width = 0.9!
        Me.text_MillN5.Style = "font-size: 8pt; text-align: right; "
        '
        'Label8
        '
        Me.Label8.Height = 0.2!
        Me.Label8.Left = 0.0!
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Mill By-Product Credit P"
        Me.Label8.Top = 2.26!
        Me.Label8.Width = 2.4!
        Me.Label8.Style = "font-size: 8pt; "
        '
        'text_MillP
        '
        Me.text_MillP.Height = 0.2!
        Me.text_MillP.Left = 2.4!
        Me.text_MillP.Name = "text_MillP"
        Me.text_MillP.Top = 2.26!
        Me.text_MillP.Width = 0.9!
        Me.text_MillP.Style = "font-size: 8pt; text-align: right; "
        '
        'text_MillP2
        '
        Me.text_MillP2.Height = 0.2!
        Me.text_MillP2.Left = 3.3!
        Me.text_MillP2.Name = "text_MillP2"
        Me.text_MillP2.Top = 2.26!
        Me.text_MillP2.Width = 0.9!
        Me.text_MillP2.Style = "font-size: 8pt; text-align: right; "
        '
        'text_MillP3
        '
        Me.text_MillP3.Height = 0.2!
        Me.text_MillP3.Left = 4.2!
        Me.text_MillP3.Name = "text_MillP3"
        Me.text_MillP3.Top = 2.26!
        Me.text_MillP3.Width = 0.9!
        Me.text_MillP3.Style = "font-size: 8pt; text-align: right; "
        '
        'text_MillP4
        '
        Me.text_MillP4.Height = 0.2!
        Me.text_MillP4.Left = 5.1!
        Me.text_MillP4.Name = "text_MillP4"
        Me.text_MillP4.Top = 2.26!
        Me.text_MillP4.Width = 0.9!
        Me.text_MillP4.Style = "font-size: 8pt; text-align: right; "
        '
        'text_MillP5
        '
        Me.text_MillP5.Height = 0.2!
        Me.text_MillP5.Left = 6.0!
        Me.text_MillP5.Name = "text_MillP5"
        Me.text_MillP5.Top = 2.26!
        Me.text_MillP5.Width = 0.9!
        Me.text_MillP5.Style = "font-size: 8pt; text-align: right; "
        '
        'Label9
        '
        Me.Label9.Height = 0.2!
        Me.Label9.Left = 0.0!
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Mill By-Product Credit K"
        Me.Label9.Top = 2.46!
        Me.Label9.Width = 2.4!
        Me.Label9.Style = "font-size: 8pt; "
        '
        'text_MillK
        '
        Me.text_MillK.Height = 0.2!
        Me.text_MillK.Left = 2.4!
        Me.text_MillK.Name = "text_MillK"
        Me.text_MillK.Top = 2.46!
        Me.text_MillK.Width = 0.9!
        Me.text_MillK.Style = "font-size: 8pt; text-align: right; "
        '
        'text_MillK2
        '
        Me.text_MillK2.Height = 0.2!
        Me.text_MillK2.Left = 3.3!
        Me.text_MillK2.Name = "text_MillK2"
        Me.text_MillK2.Top = 2.46!
        Me.text_MillK2.Width = 0.9!
        Me.text_MillK2.Style = "font-size: 8pt; text-align: right; "
        '
        'text_MillK3
        '
        Me.text_MillK3.Height = 0.2!
        Me.text_MillK3.Left = 4.2!
        Me.text_MillK3.Name = "text_MillK3"
        Me.text_MillK3.Top = 2.46!
        Me.text_MillK3.Width = 0.9!
        Me.text_MillK3.Style = "font-size: 8pt; text-align: right; "
        '
        'text_MillK4
        '
        Me.text_MillK4.Height = 0.2!
        Me.text_MillK4.Left = 5.1!
        Me.text_MillK4.Name = "text_MillK4"
        Me.text_MillK4.Top = 2.46!
        Me.text_MillK4.Width = 0.9!
        Me.text_MillK4.Style = "font-size: 8pt; text-align: right; "
        '
        'text_MillK5
        '
        Me.text_MillK5.Height = 0.2!
        Me.text_MillK5.Left = 6.0!
        Me.text_MillK5.Name = "text_MillK5"
        Me.text_MillK5.Top = 2.46!
        Me.text_MillK5.Width = 0.9!
        Me.text_MillK5.Style = "font-size: 8pt; text-align: right; "
        '
        'label_Column2
        '
        Me.label_Column2.Height = 0.2!
        Me.label_Column2.Left = 0.0!
        Me.label_Column2.Name = "label_Column2"
        Me.label_Column2.Text = "Mill By-Product Credit S"
        Me.label_Column2.Top = 2.66!
        Me.label_Column2.Width = 2.4!
        Me.label_Column2.Style = "font-size: 8pt; "
        '
        'text_MillS
        '
        Me.text_MillS.Height = 0.2!
        Me.text_MillS.Left = 2.4!
        Me.text_MillS.Name = "text_MillS"
        Me.text_MillS.Top = 2.66!
        Me.text_MillS.Width = 0.9!
        Me.text_MillS.Style = "font-size: 8pt; text-align: right; "
        '
        'text_MillS2
        '
        Me.text_MillS2.Height = 0.2!
        Me.text_MillS2.Left = 3.3!
        Me.text_MillS2.Name = "text_MillS2"
        Me.text_MillS2.Top = 2.66!
        Me.text_MillS2.Width = 0.9!
        Me.text_MillS2.Style = "font-size: 8pt; text-align: right; "
        '
        'text_MillS3
        '
        Me.text_MillS3.Height = 0.2!
        Me.text_MillS3.Left = 4.2!
        Me.text_MillS3.Name = "text_MillS3"
        Me.text_MillS3.Top = 2.66!
        Me.text_MillS3.Width = 0.9!
        Me.text_MillS3.Style = "font-size: 8pt; text-align: right; "
        '
        'text_MillS4
        '
        Me.text_MillS4.Height = 0.2!
        Me.text_MillS4.Left = 5.1!
        Me.text_MillS4.Name = "text_MillS4"
        Me.text_MillS4.Top = 2.66!
        Me.text_MillS4.Width = 0.9!
        Me.text_MillS4.Style = "font-size: 8pt; text-align: right; "
        '
        'text_MillS5
        '
        Me.text_MillS5.Height = 0.2!
        Me.text_MillS5.Left = 6.0!
        Me.text_MillS5.Name = "text_MillS5"
        Me.text_MillS5.Top = 2.66!
        Me.text_MillS5.Width = 0.9!
        Me.text_MillS5.Style = "font-size: 8pt; text-align: right; "
        '
        'Line3
        '
        Me.Line3.Name = "Line3"
        Me.Line3.X1 = 0.0!
        Me.Line3.X2 = 6.9!
        Me.Line3.Y1 = 2.88!
        Me.Line3.Y2 = 2.88!
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtRecommendationTitle, Me.Line1, Me.label_Column1, Me.text_Cycle, Me.text_Cycle2, Me.text_Cycle3, Me.text_Cycle4, Me.text_Cycle5, Me.Line2, Me.Label1, Me.text_BaselineN, Me.text_BaselineN2, Me.text_BaselineN3, Me.text_BaselineN4, Me.text_BaselineN5, Me.Label2, Me.text_NMineralisation, Me.text_NMineralisation2, Me.text_NMineralisation3, Me.text_NMineralisation4, Me.text_NMineralisation5, Me.Label10, Me.text_AdjustedN, Me.text_AdjustedN2, Me.text_AdjustedN3, Me.text_AdjustedN4, Me.text_AdjustedN5, Me.Label3, Me.text_NFallow, Me.text_NFallow2, Me.text_NFallow3, Me.text_NFallow4, Me.text_NFallow5, Me.Label4, Me.text_IrrigationN, Me.text_IrrigationN2, Me.text_IrrigationN3, Me.text_IrrigationN4, Me.text_IrrigationN5, Me.Label5, Me.text_IrrigationK, Me.text_IrrigationK2, Me.text_IrrigationK3, Me.text_IrrigationK4, Me.text_IrrigationK5, Me.Label6, Me.text_IrrigationS, Me.text_IrrigationS2, Me.text_IrrigationS3, Me.text_IrrigationS4, Me.text_IrrigationS5, Me.Label7, Me.text_MillN, Me.text_MillN2, Me.text_MillN3, Me.text_MillN4, Me.text_MillN5, Me.Label8, Me.text_MillP, Me.text_MillP2, Me.text_MillP3, Me.text_MillP4, Me.text_MillP5, Me.Label9, Me.text_MillK, Me.text_MillK2, Me.text_MillK3, Me.text_MillK4, Me.text_MillK5, Me.label_Column2, Me.text_MillS, Me.text_MillS2, Me.text_MillS3, Me.text_MillS4, Me.text_MillS5, Me.Line3})
        Me.ReportHeader.Height = 3.01!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'Detail
        '
        Me.Detail.Height = 0.0!
        Me.Detail.Name = "Detail"
        '
        'ReportFooter
        '
        Me.ReportFooter.Height = 0.0!
        Me.ReportFooter.Name = "ReportFooter"
        '
        'rptSugar_NutrientCredits
        '
        Me.PrintWidth = 6.9!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.ReportFooter)
        CType(Me.label_Column1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_Column2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_Column3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_Rate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_Kilograms, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRecommendationTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Cycle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Cycle2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Cycle3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Cycle4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Cycle5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_BaselineN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_BaselineN2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_BaselineN3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_BaselineN4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_BaselineN5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_NMineralisation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_NMineralisation2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_NMineralisation3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_NMineralisation4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_NMineralisation5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_AdjustedN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_AdjustedN2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_AdjustedN3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_AdjustedN4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_AdjustedN5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_NFallow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_NFallow2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_NFallow3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_NFallow4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_NFallow5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_IrrigationN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_IrrigationN2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_IrrigationN3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_IrrigationN4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_IrrigationN5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_IrrigationK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_IrrigationK2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_IrrigationK3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_IrrigationK4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_IrrigationK5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_IrrigationS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_IrrigationS2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_IrrigationS3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_IrrigationS4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_IrrigationS5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_MillN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_MillN2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_MillN3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_MillN4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_MillN5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_MillP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_MillP2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_MillP3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_MillP4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_MillP5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_MillK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_MillK2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_MillK3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_MillK4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_MillK5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_MillS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_MillS2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_MillS3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_MillS4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_MillS5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
End Class
