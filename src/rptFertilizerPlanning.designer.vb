Partial Public Class rptFertilizerPlanning
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
    Private txtCol1 As DataDynamics.ActiveReports.TextBox
    Private txtCol2 As DataDynamics.ActiveReports.TextBox
    Private txtCol3 As DataDynamics.ActiveReports.TextBox
    Private txtCol4 As DataDynamics.ActiveReports.TextBox
    Private txtCol5 As DataDynamics.ActiveReports.TextBox
    Private txtComments As DataDynamics.ActiveReports.RichTextBox
    Private Label1 As DataDynamics.ActiveReports.Label


    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptFertilizerPlanning))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        Me.txtCol1 = New DataDynamics.ActiveReports.TextBox
        Me.txtCol2 = New DataDynamics.ActiveReports.TextBox
        Me.txtCol3 = New DataDynamics.ActiveReports.TextBox
        Me.txtCol4 = New DataDynamics.ActiveReports.TextBox
        Me.txtCol5 = New DataDynamics.ActiveReports.TextBox
        Me.txtComments = New DataDynamics.ActiveReports.RichTextBox
        Me.Label1 = New DataDynamics.ActiveReports.Label
        CType(Me.txtCol1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCol2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCol3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCol4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCol5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtCol1, Me.txtCol2, Me.txtCol3, Me.txtCol4, Me.txtCol5})
        Me.Detail.Height = 0.2388889!
        Me.Detail.Name = "Detail"
        '
        'ReportHeader
        '
        Me.ReportHeader.Height = 0.1034722!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'ReportFooter
        '
        Me.ReportFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtComments, Me.Label1})
        Me.ReportFooter.Height = 0.6444445!
        Me.ReportFooter.Name = "ReportFooter"
        '
        'txtCol1
        '
        Me.txtCol1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCol1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCol1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCol1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCol1.DataField = "Col1"
        Me.txtCol1.DistinctField = Nothing
        Me.txtCol1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCol1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtCol1.Location = CType(resources.GetObject("txtCol1.Location"), System.Drawing.PointF)
        Me.txtCol1.Name = "txtCol1"
        Me.txtCol1.OutputFormat = Nothing
        Me.txtCol1.Size = CType(resources.GetObject("txtCol1.Size"), System.Drawing.SizeF)
        '
        'txtCol2
        '
        Me.txtCol2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCol2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCol2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCol2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCol2.DataField = "Col2"
        Me.txtCol2.DistinctField = Nothing
        Me.txtCol2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCol2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtCol2.Location = CType(resources.GetObject("txtCol2.Location"), System.Drawing.PointF)
        Me.txtCol2.Name = "txtCol2"
        Me.txtCol2.OutputFormat = Nothing
        Me.txtCol2.Size = CType(resources.GetObject("txtCol2.Size"), System.Drawing.SizeF)
        '
        'txtCol3
        '
        Me.txtCol3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCol3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCol3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCol3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCol3.DataField = "Col3"
        Me.txtCol3.DistinctField = Nothing
        Me.txtCol3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCol3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtCol3.Location = CType(resources.GetObject("txtCol3.Location"), System.Drawing.PointF)
        Me.txtCol3.Name = "txtCol3"
        Me.txtCol3.OutputFormat = Nothing
        Me.txtCol3.Size = CType(resources.GetObject("txtCol3.Size"), System.Drawing.SizeF)
        '
        'txtCol4
        '
        Me.txtCol4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCol4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCol4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCol4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCol4.DataField = "Col4"
        Me.txtCol4.DistinctField = Nothing
        Me.txtCol4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCol4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtCol4.Location = CType(resources.GetObject("txtCol4.Location"), System.Drawing.PointF)
        Me.txtCol4.Name = "txtCol4"
        Me.txtCol4.OutputFormat = Nothing
        Me.txtCol4.Size = CType(resources.GetObject("txtCol4.Size"), System.Drawing.SizeF)
        '
        'txtCol5
        '
        Me.txtCol5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCol5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCol5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCol5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCol5.DataField = "Col5"
        Me.txtCol5.DistinctField = Nothing
        Me.txtCol5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCol5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtCol5.Location = CType(resources.GetObject("txtCol5.Location"), System.Drawing.PointF)
        Me.txtCol5.Name = "txtCol5"
        Me.txtCol5.OutputFormat = Nothing
        Me.txtCol5.Size = CType(resources.GetObject("txtCol5.Size"), System.Drawing.SizeF)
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
        Me.txtComments.RTF = "{\rtf1{\fonttbl{\f0\fnil\fcharset0 Arial;}}{\stylesheet{\ql\li0\ri0\nowidctlpar\s" & _
            "l240\slmult\faauto\fs20\f0 Normal;}}\pard\plain\s0\li0\ri0\ql\nowidctlpar\s" & _
            "l240\slmult\faauto\f0\fs20{\f0 RichTextBox1\par}}"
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
        'Label1
        '
        Me.Label1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.HyperLink = Nothing
        Me.Label1.Location = CType(resources.GetObject("Label1.Location"), System.Drawing.PointF)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = CType(resources.GetObject("Label1.Size"), System.Drawing.SizeF)
        Me.Label1.Text = "Comments"
        '
        'rptFertilizerPlanning
        '
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69306!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperName = ""
        Me.PageSettings.PaperWidth = 8.268056!
        Me.PrintWidth = 9.0!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.ReportFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; font-variant: inherit; font-weight: normal; f" & _
                    "ont-size: 10pt; font-size-adjust: inherit; font-stretch: inherit; color: rgb(" & _
                    "0,0,0); background-repeat: inherit; background-attachment: inherit; opacity: " & _
                    "inherit; word-spacing: inherit; letter-spacing: inherit; text-decoration: non" & _
                    "e; vertical-align: inherit; text-transform: inherit; text-align: inherit; te" & _
                    "xt-indent: inherit; unicode-bidi: inherit; line-height: inherit; white-space" & _
                    ": inherit; ddo-char-set: 0; ", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; f" & _
                    "ont-size: 16pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight: " & _
                    "bold; font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; f" & _
                    "ont-size: 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading3", "Normal"))
        CType(Me.txtCol1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCol2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCol3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCol4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCol5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
