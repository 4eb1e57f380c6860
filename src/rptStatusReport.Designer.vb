Partial Public Class rptStatusReport
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents lblTitle As DataDynamics.ActiveReports.Label
    Private WithEvents lblBarcode As DataDynamics.ActiveReports.Label
    Private WithEvents txtBarcode As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblPurchaseOrderNo As DataDynamics.ActiveReports.Label
    Private WithEvents txtPurchaseOrderNo As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblDescription As DataDynamics.ActiveReports.Label
    Private WithEvents txtDescription As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblSampleDate As DataDynamics.ActiveReports.Label
    Private WithEvents txtSampleDate As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblStatus As DataDynamics.ActiveReports.Label
    Private WithEvents txtStatus As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblReportRef As DataDynamics.ActiveReports.Label
    Private WithEvents txtReportRef As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblAnalysisDate As DataDynamics.ActiveReports.Label
    Private WithEvents txtAnalysisDate As DataDynamics.ActiveReports.TextBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.lblTitle = New DataDynamics.ActiveReports.Label
        Me.lblBarcode = New DataDynamics.ActiveReports.Label
        Me.txtBarcode = New DataDynamics.ActiveReports.TextBox
        Me.lblPurchaseOrderNo = New DataDynamics.ActiveReports.Label
        Me.txtPurchaseOrderNo = New DataDynamics.ActiveReports.TextBox
        Me.lblDescription = New DataDynamics.ActiveReports.Label
        Me.txtDescription = New DataDynamics.ActiveReports.TextBox
        Me.lblSampleDate = New DataDynamics.ActiveReports.Label
        Me.txtSampleDate = New DataDynamics.ActiveReports.TextBox
        Me.lblStatus = New DataDynamics.ActiveReports.Label
        Me.txtStatus = New DataDynamics.ActiveReports.TextBox
        Me.lblReportRef = New DataDynamics.ActiveReports.Label
        Me.txtReportRef = New DataDynamics.ActiveReports.TextBox
        Me.lblAnalysisDate = New DataDynamics.ActiveReports.Label
        Me.txtAnalysisDate = New DataDynamics.ActiveReports.TextBox
        CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBarcode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBarcode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPurchaseOrderNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPurchaseOrderNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSampleDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSampleDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblReportRef, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReportRef, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAnalysisDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnalysisDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblTitle})
        Me.ReportHeader.Height = 0.4!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblBarcode, Me.txtBarcode, Me.lblPurchaseOrderNo, Me.txtPurchaseOrderNo, Me.lblDescription, Me.txtDescription, Me.lblSampleDate, Me.txtSampleDate, Me.lblStatus, Me.txtStatus, Me.lblReportRef, Me.txtReportRef, Me.lblAnalysisDate, Me.txtAnalysisDate})
        Me.Detail.Height = 1.64!
        Me.Detail.Name = "Detail"
        '
        'lblTitle
        '
        Me.lblTitle.Height = 0.3!
        Me.lblTitle.Left = 0.0!
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Top = 0.0!
        Me.lblTitle.Width = 5.0!
        Me.lblTitle.Text = "Sample Status Report"
        Me.lblTitle.Style = "font-weight: bold; font-size: 14pt; "
        '
        'lblBarcode
        '
        Me.lblBarcode.Height = 0.2!
        Me.lblBarcode.Left = 0.0!
        Me.lblBarcode.Name = "lblBarcode"
        Me.lblBarcode.Top = 0.0!
        Me.lblBarcode.Width = 1.6!
        Me.lblBarcode.Text = "Barcode:"
        Me.lblBarcode.Style = "font-weight: bold; font-size: 10pt; "
        '
        'txtBarcode
        '
        Me.txtBarcode.Height = 0.2!
        Me.txtBarcode.Left = 1.6!
        Me.txtBarcode.Name = "txtBarcode"
        Me.txtBarcode.Top = 0.0!
        Me.txtBarcode.Width = 4.4!
        Me.txtBarcode.DataField = "Barcode"
        '
        'lblPurchaseOrderNo
        '
        Me.lblPurchaseOrderNo.Height = 0.2!
        Me.lblPurchaseOrderNo.Left = 0.0!
        Me.lblPurchaseOrderNo.Name = "lblPurchaseOrderNo"
        Me.lblPurchaseOrderNo.Top = 0.22!
        Me.lblPurchaseOrderNo.Width = 1.6!
        Me.lblPurchaseOrderNo.Text = "Purchase Order:"
        Me.lblPurchaseOrderNo.Style = "font-weight: bold; font-size: 10pt; "
        '
        'txtPurchaseOrderNo
        '
        Me.txtPurchaseOrderNo.Height = 0.2!
        Me.txtPurchaseOrderNo.Left = 1.6!
        Me.txtPurchaseOrderNo.Name = "txtPurchaseOrderNo"
        Me.txtPurchaseOrderNo.Top = 0.22!
        Me.txtPurchaseOrderNo.Width = 4.4!
        Me.txtPurchaseOrderNo.DataField = "PurchaseOrderNo"
        '
        'lblDescription
        '
        Me.lblDescription.Height = 0.2!
        Me.lblDescription.Left = 0.0!
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Top = 0.44!
        Me.lblDescription.Width = 1.6!
        Me.lblDescription.Text = "Description:"
        Me.lblDescription.Style = "font-weight: bold; font-size: 10pt; "
        '
        'txtDescription
        '
        Me.txtDescription.Height = 0.2!
        Me.txtDescription.Left = 1.6!
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Top = 0.44!
        Me.txtDescription.Width = 4.4!
        Me.txtDescription.DataField = "Description"
        '
        'lblSampleDate
        '
        Me.lblSampleDate.Height = 0.2!
        Me.lblSampleDate.Left = 0.0!
        Me.lblSampleDate.Name = "lblSampleDate"
        Me.lblSampleDate.Top = 0.66!
        Me.lblSampleDate.Width = 1.6!
        Me.lblSampleDate.Text = "Sample Date:"
        Me.lblSampleDate.Style = "font-weight: bold; font-size: 10pt; "
        '
        'txtSampleDate
        '
        Me.txtSampleDate.Height = 0.2!
        Me.txtSampleDate.Left = 1.6!
        Me.txtSampleDate.Name = "txtSampleDate"
        Me.txtSampleDate.Top = 0.66!
        Me.txtSampleDate.Width = 4.4!
        Me.txtSampleDate.DataField = "SampleDate"
        Me.txtSampleDate.OutputFormat = "dd-MMM-yyyy"
        '
        'lblStatus
        '
        Me.lblStatus.Height = 0.2!
        Me.lblStatus.Left = 0.0!
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Top = 0.88!
        Me.lblStatus.Width = 1.6!
        Me.lblStatus.Text = "Status:"
        Me.lblStatus.Style = "font-weight: bold; font-size: 10pt; "
        '
        'txtStatus
        '
        Me.txtStatus.Height = 0.2!
        Me.txtStatus.Left = 1.6!
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Top = 0.88!
        Me.txtStatus.Width = 4.4!
        Me.txtStatus.DataField = "Status"
        '
        'lblReportRef
        '
        Me.lblReportRef.Height = 0.2!
        Me.lblReportRef.Left = 0.0!
        Me.lblReportRef.Name = "lblReportRef"
        Me.lblReportRef.Top = 1.1!
        Me.lblReportRef.Width = 1.6!
        Me.lblReportRef.Text = "Lab Report Ref:"
        Me.lblReportRef.Style = "font-weight: bold; font-size: 10pt; "
        '
        'txtReportRef
        '
        Me.txtReportRef.Height = 0.2!
        Me.txtReportRef.Left = 1.6!
        Me.txtReportRef.Name = "txtReportRef"
        Me.txtReportRef.Top = 1.1!
        Me.txtReportRef.Width = 4.4!
        Me.txtReportRef.DataField = "ReportRef"
        '
        'lblAnalysisDate
        '
        Me.lblAnalysisDate.Height = 0.2!
        Me.lblAnalysisDate.Left = 0.0!
        Me.lblAnalysisDate.Name = "lblAnalysisDate"
        Me.lblAnalysisDate.Top = 1.32!
        Me.lblAnalysisDate.Width = 1.6!
        Me.lblAnalysisDate.Text = "Analysis Date:"
        Me.lblAnalysisDate.Style = "font-weight: bold; font-size: 10pt; "
        '
        'txtAnalysisDate
        '
        Me.txtAnalysisDate.Height = 0.2!
        Me.txtAnalysisDate.Left = 1.6!
        Me.txtAnalysisDate.Name = "txtAnalysisDate"
        Me.txtAnalysisDate.Top = 1.32!
        Me.txtAnalysisDate.Width = 4.4!
        Me.txtAnalysisDate.DataField = "AnalysisDate"
        Me.txtAnalysisDate.OutputFormat = "dd-MMM-yyyy"
        '
        'rptStatusReport
        '
        Me.MasterReport = False
        Me.PrintWidth = 7.5!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.Detail)
        CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBarcode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBarcode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPurchaseOrderNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPurchaseOrderNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSampleDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSampleDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblReportRef, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReportRef, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAnalysisDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnalysisDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
End Class
