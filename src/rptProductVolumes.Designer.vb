Partial Class rptProductVolumes
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
    Private Label1 As DataDynamics.ActiveReports.Label
    Private txtCol1 As DataDynamics.ActiveReports.TextBox
    Private txtCol2 As DataDynamics.ActiveReports.TextBox
    Private txtCol3 As DataDynamics.ActiveReports.TextBox
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptProductVolumes))
        Me.Detail = New DataDynamics.ActiveReports.Detail()
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader()
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter()
        Me.Label1 = New DataDynamics.ActiveReports.Label()
        Me.txtCol1 = New DataDynamics.ActiveReports.TextBox()
        Me.txtCol2 = New DataDynamics.ActiveReports.TextBox()
        Me.txtCol3 = New DataDynamics.ActiveReports.TextBox()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCol1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCol2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCol3, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtCol1, Me.txtCol2, Me.txtCol3})
        Me.Detail.Height = 0.25!
        Me.Detail.Name = "Detail"
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label1})
        Me.ReportHeader.Height = 0.375!
        Me.ReportHeader.Name = "ReportHeader"
        Me.ReportHeader.NewPage = DataDynamics.ActiveReports.NewPage.Before
        '
        'ReportFooter
        '
        Me.ReportFooter.Height = 0.08333334!
        Me.ReportFooter.Name = "ReportFooter"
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
        Me.Label1.Text = "Volumes and Comments"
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
        'PageSettings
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
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; font-variant: inherit; font-weight: norma" & _
                    "l; font-size: 10pt; font-size-adjust: inherit; font-stretch: inherit; color: rgb(" & _
                    "0,0,0); background-repeat: inherit; background-attachment: inherit; opacity: inhe" & _
                    "rit; word-spacing: inherit; letter-spacing: inherit; text-decoration: none; verti" & _
                    "cal-align: inherit; text-transform: inherit; text-align: inherit; text-indent: in" & _
                    "herit; unicode-bidi: inherit; line-height: inherit; white-space: inherit; ddo-cha" & _
                    "r-set: 0; ", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight:" & _
                    " bold; font-size: 16pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; fon" & _
                    "t-weight: bold; font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit" & _
                    "; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight:" & _
                    " bold; font-size: 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading3", "Normal"))
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCol1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCol2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCol3, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
End Class
