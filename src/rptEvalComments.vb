Imports SoilMate.Data


''' <summary>
''' Sub-report printing a recommendation's evaluation comments at its parent report's width.
''' </summary>
Public Class rptEvalComments
    Inherits DataDynamics.ActiveReports.ActiveReport3
    ''' <summary>
    ''' Read only at ReportStart, where its EvaluationComments RTF becomes the comments box content.
    ''' </summary>
    Private m_recommendation As SoilMate.Data.Recommendation = Nothing
    ''' <summary>
    ''' Parent width in inches, applied at ReportStart to PrintWidth and the comments box; a parent
    ''' of 10.5 makes both 10.5 instead of 9.
    ''' </summary>
    Private m_printWidth As Single = 0

    ''' <summary>
    ''' Arguments are only stored here and first read at ReportStart, so the recommendation must not
    ''' be Nothing by then.
    ''' </summary>
    Public Sub New(ByVal recommendation As SoilMate.Data.Recommendation, ByVal parentPrintWidth As Single)
        MyBase.New()
        m_recommendation = recommendation
        m_printWidth = parentPrintWidth
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptEvalComments))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.txtLabTestTitle = New DataDynamics.ActiveReports.TextBox
        Me.txtComments = New DataDynamics.ActiveReports.RichTextBox
        CType(Me.txtLabTestTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtComments})
        Me.Detail.Height = 0.21875!
        Me.Detail.Name = "Detail"
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtLabTestTitle})
        Me.ReportHeader.Height = 0.46875!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'ReportFooter
        '
        Me.ReportFooter.Height = 0.0!
        Me.ReportFooter.Name = "ReportFooter"
        '
        'PageHeader
        '
        Me.PageHeader.Height = 0.0!
        Me.PageHeader.Name = "PageHeader"
        '
        'PageFooter
        '
        Me.PageFooter.Height = 0.0625!
        Me.PageFooter.Name = "PageFooter"
        '
        'txtLabTestTitle
        '
        Me.txtLabTestTitle.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtLabTestTitle.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtLabTestTitle.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtLabTestTitle.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtLabTestTitle.DistinctField = Nothing
        Me.txtLabTestTitle.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLabTestTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtLabTestTitle.Location = CType(resources.GetObject("txtLabTestTitle.Location"), System.Drawing.PointF)
        Me.txtLabTestTitle.Name = "txtLabTestTitle"
        Me.txtLabTestTitle.OutputFormat = Nothing
        Me.txtLabTestTitle.Size = CType(resources.GetObject("txtLabTestTitle.Size"), System.Drawing.SizeF)
        Me.txtLabTestTitle.Text = "COMMENTS"
        '
        'txtComments
        '
        Me.txtComments.BackColor = System.Drawing.Color.Transparent
        Me.txtComments.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtComments.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtComments.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtComments.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtComments.DataField = "Comments"
        Me.txtComments.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtComments.ForeColor = System.Drawing.Color.Black
        Me.txtComments.Location = CType(resources.GetObject("txtComments.Location"), System.Drawing.PointF)
        Me.txtComments.Name = "txtComments"
        Me.txtComments.RTF = "{\rtf1{\fonttbl{\f0\fnil\fcharset0 Arial;}}{\stylesheet{\ql\li0\ri0\nowidctlpar\sl" & _
            "240\slmult\faauto\fs20\f0 Normal;}}\pard\plain\s0\li0\ri0\ql\nowidctlpar\sl240\sl" & _
            "mult\faauto\f0\fs20{\f0 RichTextBox1\par}}"
        Me.txtComments.SelectedText = ""
        Me.txtComments.SelectionBackColor = System.Drawing.Color.Empty
        Me.txtComments.SelectionBullet = False
        Me.txtComments.SelectionCharOffset = 0.0!
        Me.txtComments.SelectionColor = System.Drawing.Color.Empty
        Me.txtComments.SelectionFont = New System.Drawing.Font("Arial", 10.0!)
        Me.txtComments.SelectionHangingIndent = 0.0!
        Me.txtComments.SelectionIndent = 0.0!
        Me.txtComments.SelectionLength = 0
        Me.txtComments.SelectionRightIndent = 0.0!
        Me.txtComments.SelectionStart = 0
        Me.txtComments.Size = CType(resources.GetObject("txtComments.Size"), System.Drawing.SizeF)
        '
        'rptEvalComments
        '
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69306!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.268056!
        Me.PrintWidth = 9.0!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        Me.Sections.Add(Me.ReportFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; font-variant: inherit; font-weight: normal; font-size: 10pt; font-size-adjust: inherit; font-stretch: inherit; color: rgb(0,0,0); background-repeat: inherit; background-attachment: inherit; opacity: inherit; word-spacing: inherit; letter-spacing: inherit; text-decoration: none; vertical-align: inherit; text-transform: inherit; text-align: inherit; text-indent: inherit; unicode-bidi: inherit; line" & _
                    "-height: inherit; white-space: inherit; ddo-char-set: 0; ", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-si" & _
                    "ze: 16pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight: bold; " & _
                    "font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-size" & _
                    ": 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading3", "Normal"))
        CType(Me.txtLabTestTitle, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader = Nothing
    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter = Nothing
    Private txtLabTestTitle As DataDynamics.ActiveReports.TextBox = Nothing
    Private txtComments As DataDynamics.ActiveReports.RichTextBox = Nothing

    ''' <summary>
    ''' Runs after the constructor, so width and content come from the parent rather than the
    ''' designer.
    ''' </summary>
    Private Sub rptEvalComments_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
        ' Replaces the designer's 9-inch PrintWidth so this sub-report matches the parent.
        Me.PrintWidth = Me.m_printWidth

        ' Stretches the comments box across the full print width.
        txtComments.Width = Me.PrintWidth

        txtComments.Text = ""
        ' The recommendation's stored RTF replaces the designer placeholder text.
        txtComments.RTF = Me.m_recommendation.EvaluationComments
        ' When the font at the current selection is below 11 pt, the selection is widened from
        ' position 0 and made bold italic; at 11 pt or more the stored formatting is kept.
        If txtComments.SelectionFont.Size < 11 Then
            txtComments.SelectionStart = 0
            txtComments.SelectionLength = txtComments.RTF.Length
            ' The Font(prototype, style) overload keeps the current family and size and ORs Bold
            ' and Italic into the existing style, so flags such as Underline survive.
            txtComments.SelectionFont = New Font(txtComments.SelectionFont, _
                                     txtComments.SelectionFont.Style Or _
                                     FontStyle.Bold Or _
                                     FontStyle.Italic)
        End If
    End Sub
End Class
