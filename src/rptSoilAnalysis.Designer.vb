Partial Public Class rptSoilAnalysis
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents lblTitle As DataDynamics.ActiveReports.Label
    Private WithEvents lblBarcode As DataDynamics.ActiveReports.Label
    Private WithEvents txtBarcode As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblDescription As DataDynamics.ActiveReports.Label
    Private WithEvents txtDescription As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblReportRef As DataDynamics.ActiveReports.Label
    Private WithEvents txtReportRef As DataDynamics.ActiveReports.TextBox
    Private WithEvents subrptAnalytes As DataDynamics.ActiveReports.SubReport

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.lblTitle = New DataDynamics.ActiveReports.Label
        Me.lblBarcode = New DataDynamics.ActiveReports.Label
        Me.txtBarcode = New DataDynamics.ActiveReports.TextBox
        Me.lblDescription = New DataDynamics.ActiveReports.Label
        Me.txtDescription = New DataDynamics.ActiveReports.TextBox
        Me.lblReportRef = New DataDynamics.ActiveReports.Label
        Me.txtReportRef = New DataDynamics.ActiveReports.TextBox
        Me.subrptAnalytes = New DataDynamics.ActiveReports.SubReport
        CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBarcode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBarcode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblReportRef, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReportRef, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.subrptAnalytes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblTitle, Me.lblBarcode, Me.txtBarcode, Me.lblDescription, Me.txtDescription, Me.lblReportRef, Me.txtReportRef})
        Me.ReportHeader.Height = 1.05!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.subrptAnalytes})
        Me.Detail.Height = 0.25!
        Me.Detail.Name = "Detail"
        '
        'lblTitle
        '
        Me.lblTitle.Height = 0.3!
        Me.lblTitle.Left = 0.0!
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Top = 0.0!
        Me.lblTitle.Width = 5.0!
        Me.lblTitle.Text = "Soil Analysis"
        Me.lblTitle.Style = "font-weight: bold; font-size: 14pt; "
        '
        'lblBarcode
        '
        Me.lblBarcode.Height = 0.2!
        Me.lblBarcode.Left = 0.0!
        Me.lblBarcode.Name = "lblBarcode"
        Me.lblBarcode.Top = 0.35!
        Me.lblBarcode.Width = 1.5!
        Me.lblBarcode.Text = "Barcode:"
        Me.lblBarcode.Style = "font-weight: bold; font-size: 10pt; "
        '
        'txtBarcode
        '
        Me.txtBarcode.Height = 0.2!
        Me.txtBarcode.Left = 1.5!
        Me.txtBarcode.Name = "txtBarcode"
        Me.txtBarcode.Top = 0.35!
        Me.txtBarcode.Width = 4.0!
        '
        'lblDescription
        '
        Me.lblDescription.Height = 0.2!
        Me.lblDescription.Left = 0.0!
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Top = 0.57!
        Me.lblDescription.Width = 1.5!
        Me.lblDescription.Text = "Description:"
        Me.lblDescription.Style = "font-weight: bold; font-size: 10pt; "
        '
        'txtDescription
        '
        Me.txtDescription.Height = 0.2!
        Me.txtDescription.Left = 1.5!
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Top = 0.57!
        Me.txtDescription.Width = 4.0!
        '
        'lblReportRef
        '
        Me.lblReportRef.Height = 0.2!
        Me.lblReportRef.Left = 0.0!
        Me.lblReportRef.Name = "lblReportRef"
        Me.lblReportRef.Top = 0.79!
        Me.lblReportRef.Width = 1.5!
        Me.lblReportRef.Text = "Lab Report Ref:"
        Me.lblReportRef.Style = "font-weight: bold; font-size: 10pt; "
        '
        'txtReportRef
        '
        Me.txtReportRef.Height = 0.2!
        Me.txtReportRef.Left = 1.5!
        Me.txtReportRef.Name = "txtReportRef"
        Me.txtReportRef.Top = 0.79!
        Me.txtReportRef.Width = 4.0!
        '
        'subrptAnalytes
        '
        Me.subrptAnalytes.Height = 0.2!
        Me.subrptAnalytes.Left = 0.0!
        Me.subrptAnalytes.Name = "subrptAnalytes"
        Me.subrptAnalytes.Top = 0.0!
        Me.subrptAnalytes.Width = 7.5!
        Me.subrptAnalytes.Report = Nothing
        Me.subrptAnalytes.CloseBorder = False
        '
        'rptSoilAnalysis
        '
        Me.MasterReport = False
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait
        Me.PrintWidth = 7.5!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.Detail)
        CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBarcode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBarcode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblReportRef, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReportRef, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.subrptAnalytes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
End Class
