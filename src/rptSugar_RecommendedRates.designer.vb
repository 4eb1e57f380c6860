Partial Public Class rptSugar_RecommendedRates
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Private WithEvents Label2 As DataDynamics.ActiveReports.Label
    Private WithEvents Label3 As DataDynamics.ActiveReports.Label
    Private WithEvents Label4 As DataDynamics.ActiveReports.Label
    Private WithEvents Label5 As DataDynamics.ActiveReports.Label
    Private WithEvents text_Ca As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Mg As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Zn As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Cu As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Si As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Cycle2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_N2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_P2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_K2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_S2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Cycle3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_N3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_P3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_K3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_S3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtRecommendationTitle As DataDynamics.ActiveReports.TextBox

    ''' <summary>
    ''' Creates the sections and the controls the code uses; the report code fills them in.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        Me.Label2 = New DataDynamics.ActiveReports.Label
        Me.Label3 = New DataDynamics.ActiveReports.Label
        Me.Label4 = New DataDynamics.ActiveReports.Label
        Me.Label5 = New DataDynamics.ActiveReports.Label
        Me.text_Ca = New DataDynamics.ActiveReports.TextBox
        Me.text_Mg = New DataDynamics.ActiveReports.TextBox
        Me.text_Zn = New DataDynamics.ActiveReports.TextBox
        Me.text_Cu = New DataDynamics.ActiveReports.TextBox
        Me.text_Si = New DataDynamics.ActiveReports.TextBox
        Me.text_Cycle2 = New DataDynamics.ActiveReports.TextBox
        Me.text_N2 = New DataDynamics.ActiveReports.TextBox
        Me.text_P2 = New DataDynamics.ActiveReports.TextBox
        Me.text_K2 = New DataDynamics.ActiveReports.TextBox
        Me.text_S2 = New DataDynamics.ActiveReports.TextBox
        Me.text_Cycle3 = New DataDynamics.ActiveReports.TextBox
        Me.text_N3 = New DataDynamics.ActiveReports.TextBox
        Me.text_P3 = New DataDynamics.ActiveReports.TextBox
        Me.text_K3 = New DataDynamics.ActiveReports.TextBox
        Me.text_S3 = New DataDynamics.ActiveReports.TextBox
        Me.txtRecommendationTitle = New DataDynamics.ActiveReports.TextBox
        Me.label_Column1 = New DataDynamics.ActiveReports.Label
        Me.text_Cycle = New DataDynamics.ActiveReports.TextBox
        Me.Label6 = New DataDynamics.ActiveReports.Label
        Me.Label7 = New DataDynamics.ActiveReports.Label
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.Label9 = New DataDynamics.ActiveReports.Label
        Me.text_N = New DataDynamics.ActiveReports.TextBox
        Me.text_P = New DataDynamics.ActiveReports.TextBox
        Me.text_K = New DataDynamics.ActiveReports.TextBox
        Me.text_S = New DataDynamics.ActiveReports.TextBox
        Me.Label1 = New DataDynamics.ActiveReports.Label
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
        Me.text_Comments = New DataDynamics.ActiveReports.TextBox
        Me.text_Ca2 = New DataDynamics.ActiveReports.TextBox
        Me.text_Ca3 = New DataDynamics.ActiveReports.TextBox
        Me.text_Mg2 = New DataDynamics.ActiveReports.TextBox
        Me.text_Mg3 = New DataDynamics.ActiveReports.TextBox
        Me.text_Zn2 = New DataDynamics.ActiveReports.TextBox
        Me.text_Zn3 = New DataDynamics.ActiveReports.TextBox
        Me.text_Cu2 = New DataDynamics.ActiveReports.TextBox
        Me.text_Cu3 = New DataDynamics.ActiveReports.TextBox
        Me.text_Si2 = New DataDynamics.ActiveReports.TextBox
        Me.text_Si3 = New DataDynamics.ActiveReports.TextBox
        Me.text_Cycle4 = New DataDynamics.ActiveReports.TextBox
        Me.text_Cycle5 = New DataDynamics.ActiveReports.TextBox
        Me.text_N4 = New DataDynamics.ActiveReports.TextBox
        Me.text_N5 = New DataDynamics.ActiveReports.TextBox
        Me.text_P4 = New DataDynamics.ActiveReports.TextBox
        Me.text_P5 = New DataDynamics.ActiveReports.TextBox
        Me.text_K4 = New DataDynamics.ActiveReports.TextBox
        Me.text_K5 = New DataDynamics.ActiveReports.TextBox
        Me.text_S4 = New DataDynamics.ActiveReports.TextBox
        Me.text_S5 = New DataDynamics.ActiveReports.TextBox
        Me.text_Ca4 = New DataDynamics.ActiveReports.TextBox
        Me.text_Ca5 = New DataDynamics.ActiveReports.TextBox
        Me.text_Mg4 = New DataDynamics.ActiveReports.TextBox
        Me.text_Mg5 = New DataDynamics.ActiveReports.TextBox
        Me.text_Zn4 = New DataDynamics.ActiveReports.TextBox
        Me.text_Zn5 = New DataDynamics.ActiveReports.TextBox
        Me.text_Cu4 = New DataDynamics.ActiveReports.TextBox
        Me.text_Cu5 = New DataDynamics.ActiveReports.TextBox
        Me.text_Si4 = New DataDynamics.ActiveReports.TextBox
        Me.text_Si5 = New DataDynamics.ActiveReports.TextBox
        Me.Line17 = New DataDynamics.ActiveReports.Line
        Me.Line18 = New DataDynamics.ActiveReports.Line
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Ca, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Mg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Zn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Cu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Si, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Cycle2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_N2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_P2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_K2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Cycle3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_N3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_P3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_K3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRecommendationTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_Column1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Cycle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_N, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_P, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_K, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.text_Comments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Ca2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Ca3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Mg2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Mg3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Zn2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Zn3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Cu2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Cu3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Si2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Si3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Cycle4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Cycle5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_N4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_N5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_P4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_P5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_K4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_K5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Ca4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Ca5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Mg4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Mg5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Zn4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Zn5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Cu4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Cu5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Si4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Si5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Label1
        '
        Me.Label1.Height = 0.25!
        Me.Label1.Left = 0.0!
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Recommended Rates (kg/ha)"
        Me.Label1.Top = 0.1!
        Me.Label1.Width = 4.8!
        Me.Label1.Style = "font-weight: bold; font-size: 10pt; "
        '
        'Line1
        '
        Me.Line1.Name = "Line1"
        Me.Line1.X1 = 0.0!
        Me.Line1.X2 = 4.8!
        Me.Line1.Y1 = 0.4!
        Me.Line1.Y2 = 0.4!
        '
        'label_Column1
        '
        Me.label_Column1.Height = 0.2!
        Me.label_Column1.Left = 0.0!
        Me.label_Column1.Name = "label_Column1"
        Me.label_Column1.Text = "Crop Class"
        Me.label_Column1.Top = 0.42!
        Me.label_Column1.Width = 1.2!
        Me.label_Column1.Style = "font-weight: bold; font-size: 8pt; "
        '
        'Label6
        '
        Me.Label6.Height = 0.2!
        Me.Label6.Left = 1.2!
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "N"
        Me.Label6.Top = 0.42!
        Me.Label6.Width = 0.9!
        Me.Label6.Style = "font-weight: bold; font-size: 8pt; text-align: right; "
        '
        'Label7
        '
        Me.Label7.Height = 0.2!
        Me.Label7.Left = 2.1!
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "P"
        Me.Label7.Top = 0.42!
        Me.Label7.Width = 0.9!
        Me.Label7.Style = "font-weight: bold; font-size: 8pt; text-align: right; "
        '
        'Label8
        '
        Me.Label8.Height = 0.2!
        Me.Label8.Left = 3.0!
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "K"
        Me.Label8.Top = 0.42!
        Me.Label8.Width = 0.9!
        Me.Label8.Style = "font-weight: bold; font-size: 8pt; text-align: right; "
        '
        'Label9
        '
        Me.Label9.Height = 0.2!
        Me.Label9.Left = 3.9!
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "S"
        Me.Label9.Top = 0.42!
        Me.Label9.Width = 0.9!
        Me.Label9.Style = "font-weight: bold; font-size: 8pt; text-align: right; "
        '
        'Line2
        '
        Me.Line2.Name = "Line2"
        Me.Line2.X1 = 0.0!
        Me.Line2.X2 = 4.8!
        Me.Line2.Y1 = 0.64!
        Me.Line2.Y2 = 0.64!
        '
        'text_Cycle
        '
        Me.text_Cycle.Height = 0.2!
        Me.text_Cycle.Left = 0.0!
        Me.text_Cycle.Name = "text_Cycle"
        Me.text_Cycle.Text = "Plant"
        Me.text_Cycle.Top = 0.66!
        Me.text_Cycle.Width = 1.2!
        Me.text_Cycle.Style = "font-size: 8pt; "
        '
        'text_N
        '
        Me.text_N.Height = 0.2!
        Me.text_N.Left = 1.2!
        Me.text_N.Name = "text_N"
        Me.text_N.Top = 0.66!
        Me.text_N.Width = 0.9!
        Me.text_N.Style = "font-size: 8pt; text-align: right; "
        '
        'text_P
        '
        Me.text_P.Height = 0.2!
        Me.text_P.Left = 2.1!
        Me.text_P.Name = "text_P"
        Me.text_P.Top = 0.66!
        Me.text_P.Width = 0.9!
        Me.text_P.Style = "font-size: 8pt; text-align: right; "
        '
        'text_K
        '
        Me.text_K.Height = 0.2!
        Me.text_K.Left = 3.0!
        Me.text_K.Name = "text_K"
        Me.text_K.Top = 0.66!
        Me.text_K.Width = 0.9!
        Me.text_K.Style = "font-size: 8pt; text-align: right; "
        '
        'text_S
        '
        Me.text_S.Height = 0.2!
        Me.text_S.Left = 3.9!
        Me.text_S.Name = "text_S"
        Me.text_S.Top = 0.66!
        Me.text_S.Width = 0.9!
        Me.text_S.Style = "font-size: 8pt; text-align: right; "
        '
        'text_Cycle2
        '
        Me.text_Cycle2.Height = 0.2!
        Me.text_Cycle2.Left = 0.0!
        Me.text_Cycle2.Name = "text_Cycle2"
        Me.text_Cycle2.Text = "Ratoon 1"
        Me.text_Cycle2.Top = 0.86!
        Me.text_Cycle2.Width = 1.2!
        Me.text_Cycle2.Style = "font-size: 8pt; "
        '
        'text_N2
        '
        Me.text_N2.Height = 0.2!
        Me.text_N2.Left = 1.2!
        Me.text_N2.Name = "text_N2"
        Me.text_N2.Top = 0.86!
        Me.text_N2.Width = 0.9!
        Me.text_N2.Style = "font-size: 8pt; text-align: right; "
        '
        'text_P2
        '
        Me.text_P2.Height = 0.2!
        Me.text_P2.Left = 2.1!
        Me.text_P2.Name = "text_P2"
        Me.text_P2.Top = 0.86!
        Me.text_P2.Width = 0.9!
        Me.text_P2.Style = "font-size: 8pt; text-align: right; "
        '
        'text_K2
        '
        Me.text_K2.Height = 0.2!
        Me.text_K2.Left = 3.0!
        Me.text_K2.Name = "text_K2"
        Me.text_K2.Top = 0.86!
        Me.text_K2.Width = 0.9!
        Me.text_K2.Style = "font-size: 8pt; text-align: right; "
        '
        'text_S2
        '
        Me.text_S2.Height = 0.2!
        Me.text_S2.Left = 3.9!
        Me.text_S2.Name = "text_S2"
        Me.text_S2.Top = 0.86!
        Me.text_S2.Width = 0.9!
        Me.text_S2.Style = "font-size: 8pt; text-align: right; "
        '
        'text_Cycle3
        '
        Me.text_Cycle3.Height = 0.2!
        Me.text_Cycle3.Left = 0.0!
        Me.text_Cycle3.Name = "text_Cycle3"
        Me.text_Cycle3.Text = "Ratoon 2"
        Me.text_Cycle3.Top = 1.06!
        Me.text_Cycle3.Width = 1.2!
        Me.text_Cycle3.Style = "font-size: 8pt; "
        '
        'text_N3
        '
        Me.text_N3.Height = 0.2!
        Me.text_N3.Left = 1.2!
        Me.text_N3.Name = "text_N3"
        Me.text_N3.Top = 1.06!
        Me.text_N3.Width = 0.9!
        Me.text_N3.Style = "font-size: 8pt; text-align: right; "
        '
        'text_P3
        '
        Me.text_P3.Height = 0.2!
        Me.text_P3.Left = 2.1!
        Me.text_P3.Name = "text_P3"
        Me.text_P3.Top = 1.06!
        Me.text_P3.Width = 0.9!
        Me.text_P3.Style = "font-size: 8pt; text-align: right; "
        '
        'text_K3
        '
        Me.text_K3.Height = 0.2!
        Me.text_K3.Left = 3.0!
        Me.text_K3.Name = "text_K3"
        Me.text_K3.Top = 1.06!
        Me.text_K3.Width = 0.9!
        Me.text_K3.Style = "font-size: 8pt; text-align: right; "
        '
        'text_S3
        '
        Me.text_S3.Height = 0.2!
        Me.text_S3.Left = 3.9!
        Me.text_S3.Name = "text_S3"
        Me.text_S3.Top = 1.06!
        Me.text_S3.Width = 0.9!
        Me.text_S3.Style = "font-size: 8pt; text-align: right; "
        '
        'text_Cycle4
        '
        Me.text_Cycle4.Height = 0.2!
        Me.text_Cycle4.Left = 0.0!
        Me.text_Cycle4.Name = "text_Cycle4"
        Me.text_Cycle4.Text = "Ratoon 3"
        Me.text_Cycle4.Top = 1.26!
        Me.text_Cycle4.Width = 1.2!
        Me.text_Cycle4.Style = "font-size: 8pt; "
        '
        'text_N4
        '
        Me.text_N4.Height = 0.2!
        Me.text_N4.Left = 1.2!
        Me.text_N4.Name = "text_N4"
        Me.text_N4.Top = 1.26!
        Me.text_N4.Width = 0.9!
        Me.text_N4.Style = "font-size: 8pt; text-align: right; "
        '
        'text_P4
        '
        Me.text_P4.Height = 0.2!
        Me.text_P4.Left = 2.1!
        Me.text_P4.Name = "text_P4"
        Me.text_P4.Top = 1.26!
        Me.text_P4.Width = 0.9!
        Me.text_P4.Style = "font-size: 8pt; text-align: right; "
        '
        'text_K4
        '
        Me.text_K4.Height = 0.2!
        Me.text_K4.Left = 3.0!
        Me.text_K4.Name = "text_K4"
        Me.text_K4.Top = 1.26!
        Me.text_K4.Width = 0.9!
        Me.text_K4.Style = "font-size: 8pt; text-align: right; "
        '
        'text_S4
        '
        Me.text_S4.Height = 0.2!
        Me.text_S4.Left = 3.9!
        Me.text_S4.Name = "text_S4"
        Me.text_S4.Top = 1.26!
        Me.text_S4.Width = 0.9!
        Me.text_S4.Style = "font-size: 8pt; text-align: right; "
        '
        'text_Cycle5
        '
        Me.text_Cycle5.Height = 0.2!
        Me.text_Cycle5.Left = 0.0!
        Me.text_Cycle5.Name = "text_Cycle5"
        Me.text_Cycle5.Text = "Ratoon 4"
        Me.text_Cycle5.Top = 1.46!
        Me.text_Cycle5.Width = 1.2!
        Me.text_Cycle5.Style = "font-size: 8pt; "
        '
        'text_N5
        '
        Me.text_N5.Height = 0.2!
        Me.text_N5.Left = 1.2!
        Me.text_N5.Name = "text_N5"
        Me.text_N5.Top = 1.46!
        Me.text_N5.Width = 0.9!
        Me.text_N5.Style = "font-size: 8pt; text-align: right; "
        '
        'text_P5
        '
        Me.text_P5.Height = 0.2!
        Me.text_P5.Left = 2.1!
        Me.text_P5.Name = "text_P5"
        Me.text_P5.Top = 1.46!
        Me.text_P5.Width = 0.9!
        Me.text_P5.Style = "font-size: 8pt; text-align: right; "
        '
        'text_K5
        '
        Me.text_K5.Height = 0.2!
        Me.text_K5.Left = 3.0!
        Me.text_K5.Name = "text_K5"
        Me.text_K5.Top = 1.46!
        Me.text_K5.Width = 0.9!
        Me.text_K5.Style = "font-size: 8pt; text-align: right; "
        '
        'text_S5
        '
        Me.text_S5.Height = 0.2!
        Me.text_S5.Left = 3.9!
        Me.text_S5.Name = "text_S5"
        Me.text_S5.Top = 1.46!
        Me.text_S5.Width = 0.9!
        Me.text_S5.Style = "font-size: 8pt; text-align: right; "
        '
        'Line3
        '
        Me.Line3.Name = "Line3"
        Me.Line3.X1 = 0.0!
        Me.Line3.X2 = 4.8!
        Me.Line3.Y1 = 1.68!
        Me.Line3.Y2 = 1.68!
        '
        'text_Comments
        '
        Me.text_Comments.Height = 0.2!
        Me.text_Comments.Left = 0.0!
        Me.text_Comments.Name = "text_Comments"
        Me.text_Comments.Top = 1.8!
        Me.text_Comments.Width = 4.8!
        Me.text_Comments.Style = "font-size: 8pt; "
        '
        'ReportHeader
        '
        Me.ReportHeader.Height = 0.0!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label1, Me.Line1, Me.label_Column1, Me.Label6, Me.Label7, Me.Label8, Me.Label9, Me.Line2, Me.text_Cycle, Me.text_N, Me.text_P, Me.text_K, Me.text_S, Me.text_Cycle2, Me.text_N2, Me.text_P2, Me.text_K2, Me.text_S2, Me.text_Cycle3, Me.text_N3, Me.text_P3, Me.text_K3, Me.text_S3, Me.text_Cycle4, Me.text_N4, Me.text_P4, Me.text_K4, Me.text_S4, Me.text_Cycle5, Me.text_N5, Me.text_P5, Me.text_K5, Me.text_S5, Me.Line3, Me.text_Comments})
        Me.Detail.Height = 2.05!
        Me.Detail.Name = "Detail"
        '
        'ReportFooter
        '
        Me.ReportFooter.Height = 0.0!
        Me.ReportFooter.Name = "ReportFooter"
        '
        'rptSugar_RecommendedRates
        '
        Me.MasterReport = False
        Me.PrintWidth = 6.5!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.ReportFooter)
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Ca, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Mg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Zn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Cu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Si, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Cycle2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_N2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_P2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_K2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Cycle3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_N3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_P3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_K3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRecommendationTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_Column1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Cycle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_N, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_P, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_K, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.text_Comments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Ca2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Ca3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Mg2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Mg3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Zn2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Zn3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Cu2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Cu3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Si2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Si3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Cycle4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Cycle5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_N4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_N5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_P4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_P5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_K4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_K5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Ca4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Ca5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Mg4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Mg5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Zn4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Zn5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Cu4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Cu5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Si4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Si5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
End Class
