Partial Public Class rptRecommendComments
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents lblComments As DataDynamics.ActiveReports.Label
    Private WithEvents rtfComments As DataDynamics.ActiveReports.RichTextBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.lblComments = New DataDynamics.ActiveReports.Label
        Me.rtfComments = New DataDynamics.ActiveReports.RichTextBox
        CType(Me.lblComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rtfComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblComments})
        Me.ReportHeader.Height = 0.3!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.rtfComments})
        Me.Detail.Height = 0.35!
        Me.Detail.Name = "Detail"
        '
        'lblComments
        '
        Me.lblComments.Height = 0.25!
        Me.lblComments.Left = 0.0!
        Me.lblComments.Name = "lblComments"
        Me.lblComments.Top = 0.0!
        Me.lblComments.Width = 7.5!
        Me.lblComments.Text = "Comments"
        Me.lblComments.Style = "font-weight: bold; font-size: 14pt; "
        '
        'rtfComments
        '
        Me.rtfComments.Height = 0.3!
        Me.rtfComments.Left = 0.0!
        Me.rtfComments.Name = "rtfComments"
        Me.rtfComments.Top = 0.0!
        Me.rtfComments.Width = 7.5!
        '
        'rptRecommendComments
        '
        Me.MasterReport = False
        Me.PrintWidth = 7.5!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.Detail)
        CType(Me.lblComments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rtfComments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
End Class
