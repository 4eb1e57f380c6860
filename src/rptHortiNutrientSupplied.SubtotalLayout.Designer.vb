Partial Public Class rptHortiNutrientSupplied
    Inherits DataDynamics.ActiveReports.ActiveReport3

    'NOTE: The following procedure is required by ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptHortiNutrientSupplied))
        Me.Line72.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line72.Border.TopColor = System.Drawing.Color.Black
        Me.Line72.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line72.Height = 0.0!
        Me.Line72.Left = 0.02!
        Me.Line72.LineWeight = 1.0!
        Me.Line72.Name = "Line72"
        Me.Line72.Top = 0.0!
        Me.Line72.Width = 7.63!
        Me.Line72.X1 = 0.02!
        Me.Line72.X2 = 7.65!
        Me.Line72.Y1 = 0.0!
        Me.Line72.Y2 = 0.0!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.TextBox1, Me.TextBox4, Me.TextBox5, Me.TextBox6, Me.TextBox7, Me.TextBox8, Me.TextBox9, Me.TextBox10, Me.TextBox11, Me.TextBox12, Me.TextBox13, Me.TextBox14, Me.TextBox15, Me.Line56, Me.Line57, Me.Line58, Me.Line59, Me.Line60, Me.Line61, Me.Line62, Me.Line63, Me.Line64, Me.Line65, Me.Line66, Me.Line67, Me.Line68, Me.Line69, Me.Line70, Me.Line71, Me.Line54})
        Me.GroupFooter1.Height = 0.23!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'TextBox1
        '
        Me.TextBox1.Border.BottomColor = System.Drawing.Color.Black
        Me.TextBox1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox1.Border.LeftColor = System.Drawing.Color.Black
        Me.TextBox1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox1.Border.RightColor = System.Drawing.Color.Black
        Me.TextBox1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox1.Border.TopColor = System.Drawing.Color.Black
        Me.TextBox1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox1.DataField = "Kilograms"
        Me.TextBox1.Height = 0.188!
        Me.TextBox1.Left = 2.32!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "text-align: right; font-weight: bold; font-size: 7pt; vertical-align: middle; "
        Me.TextBox1.Text = "Timing Total  "
        Me.TextBox1.Top = 0.0!
        Me.TextBox1.Width = 1.2!
        '
        'TextBox4
        '
        Me.TextBox4.Border.BottomColor = System.Drawing.Color.Black
        Me.TextBox4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox4.Border.LeftColor = System.Drawing.Color.Black
        Me.TextBox4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox4.Border.RightColor = System.Drawing.Color.Black
        Me.TextBox4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox4.Border.TopColor = System.Drawing.Color.Black
        Me.TextBox4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox4.DataField = "N"
        Me.TextBox4.Height = 0.188!
        Me.TextBox4.Left = 4.15!
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.OutputFormat = resources.GetString("TextBox4.OutputFormat")
        Me.TextBox4.Style = "ddo-char-set: 1; text-align: right; font-weight: bold; font-size: 6pt; vertical-" & _
            "align: middle; "
        Me.TextBox4.SummaryGroup = "GroupHeader1"
        Me.TextBox4.SummaryType = DataDynamics.ActiveReports.SummaryType.SubTotal
        Me.TextBox4.Text = Nothing
        Me.TextBox4.Top = 0.0!
        Me.TextBox4.Width = 0.27!
        '
        'TextBox5
        '
        Me.TextBox5.Border.BottomColor = System.Drawing.Color.Black
        Me.TextBox5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox5.Border.LeftColor = System.Drawing.Color.Black
        Me.TextBox5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox5.Border.RightColor = System.Drawing.Color.Black
        Me.TextBox5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox5.Border.TopColor = System.Drawing.Color.Black
        Me.TextBox5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox5.DataField = "P"
        Me.TextBox5.Height = 0.1875!
        Me.TextBox5.Left = 4.44!
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.OutputFormat = resources.GetString("TextBox5.OutputFormat")
        Me.TextBox5.Style = "ddo-char-set: 1; text-align: right; font-weight: bold; font-size: 6pt; vertical-" & _
            "align: middle; "
        Me.TextBox5.SummaryGroup = "GroupHeader1"
        Me.TextBox5.SummaryType = DataDynamics.ActiveReports.SummaryType.SubTotal
        Me.TextBox5.Text = Nothing
        Me.TextBox5.Top = 0.0!
        Me.TextBox5.Width = 0.27!
        '
        'TextBox6
        '
        Me.TextBox6.Border.BottomColor = System.Drawing.Color.Black
        Me.TextBox6.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox6.Border.LeftColor = System.Drawing.Color.Black
        Me.TextBox6.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox6.Border.RightColor = System.Drawing.Color.Black
        Me.TextBox6.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox6.Border.TopColor = System.Drawing.Color.Black
        Me.TextBox6.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox6.DataField = "K"
        Me.TextBox6.Height = 0.1875!
        Me.TextBox6.Left = 4.73!
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.OutputFormat = resources.GetString("TextBox6.OutputFormat")
        Me.TextBox6.Style = "ddo-char-set: 1; text-align: right; font-weight: bold; font-size: 6pt; vertical-" & _
            "align: middle; "
        Me.TextBox6.SummaryGroup = "GroupHeader1"
        Me.TextBox6.SummaryType = DataDynamics.ActiveReports.SummaryType.SubTotal
        Me.TextBox6.Text = Nothing
        Me.TextBox6.Top = 0.0!
        Me.TextBox6.Width = 0.27!
        '
        'TextBox7
        '
        Me.TextBox7.Border.BottomColor = System.Drawing.Color.Black
        Me.TextBox7.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox7.Border.LeftColor = System.Drawing.Color.Black
        Me.TextBox7.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox7.Border.RightColor = System.Drawing.Color.Black
        Me.TextBox7.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox7.Border.TopColor = System.Drawing.Color.Black
        Me.TextBox7.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox7.DataField = "S"
        Me.TextBox7.Height = 0.1875!
        Me.TextBox7.Left = 5.02!
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.OutputFormat = resources.GetString("TextBox7.OutputFormat")
        Me.TextBox7.Style = "ddo-char-set: 1; text-align: right; font-weight: bold; font-size: 6pt; vertical-" & _
            "align: middle; "
        Me.TextBox7.SummaryGroup = "GroupHeader1"
        Me.TextBox7.SummaryType = DataDynamics.ActiveReports.SummaryType.SubTotal
        Me.TextBox7.Text = Nothing
        Me.TextBox7.Top = 0.0!
        Me.TextBox7.Width = 0.27!
        '
        'TextBox8
        '
        Me.TextBox8.Border.BottomColor = System.Drawing.Color.Black
        Me.TextBox8.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox8.Border.LeftColor = System.Drawing.Color.Black
        Me.TextBox8.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox8.Border.RightColor = System.Drawing.Color.Black
        Me.TextBox8.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox8.Border.TopColor = System.Drawing.Color.Black
        Me.TextBox8.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox8.DataField = "Ca"
        Me.TextBox8.Height = 0.1875!
        Me.TextBox8.Left = 5.31!
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.OutputFormat = resources.GetString("TextBox8.OutputFormat")
        Me.TextBox8.Style = "ddo-char-set: 1; text-align: right; font-weight: bold; font-size: 6pt; vertical-" & _
            "align: middle; "
        Me.TextBox8.SummaryGroup = "GroupHeader1"
        Me.TextBox8.SummaryType = DataDynamics.ActiveReports.SummaryType.SubTotal
        Me.TextBox8.Text = Nothing
        Me.TextBox8.Top = 0.0!
        Me.TextBox8.Width = 0.27!
        '
        'TextBox9
        '
        Me.TextBox9.Border.BottomColor = System.Drawing.Color.Black
        Me.TextBox9.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox9.Border.LeftColor = System.Drawing.Color.Black
        Me.TextBox9.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox9.Border.RightColor = System.Drawing.Color.Black
        Me.TextBox9.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox9.Border.TopColor = System.Drawing.Color.Black
        Me.TextBox9.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox9.DataField = "Mg"
        Me.TextBox9.Height = 0.1875!
        Me.TextBox9.Left = 5.6!
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.OutputFormat = resources.GetString("TextBox9.OutputFormat")
        Me.TextBox9.Style = "ddo-char-set: 1; text-align: right; font-weight: bold; font-size: 6pt; vertical-" & _
            "align: middle; "
        Me.TextBox9.SummaryGroup = "GroupHeader1"
        Me.TextBox9.SummaryType = DataDynamics.ActiveReports.SummaryType.SubTotal
        Me.TextBox9.Text = Nothing
        Me.TextBox9.Top = 0.0!
        Me.TextBox9.Width = 0.27!
        '
        'TextBox10
        '
        Me.TextBox10.Border.BottomColor = System.Drawing.Color.Black
        Me.TextBox10.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox10.Border.LeftColor = System.Drawing.Color.Black
        Me.TextBox10.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox10.Border.RightColor = System.Drawing.Color.Black
        Me.TextBox10.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox10.Border.TopColor = System.Drawing.Color.Black
        Me.TextBox10.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox10.DataField = "Zn"
        Me.TextBox10.Height = 0.1875!
        Me.TextBox10.Left = 5.9!
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.OutputFormat = resources.GetString("TextBox10.OutputFormat")
        Me.TextBox10.Style = "ddo-char-set: 1; text-align: right; font-weight: bold; font-size: 6pt; vertical-" & _
            "align: middle; "
        Me.TextBox10.SummaryGroup = "GroupHeader1"
        Me.TextBox10.SummaryType = DataDynamics.ActiveReports.SummaryType.SubTotal
        Me.TextBox10.Text = Nothing
        Me.TextBox10.Top = 0.0!
        Me.TextBox10.Width = 0.27!
        '
        'TextBox11
        '
        Me.TextBox11.Border.BottomColor = System.Drawing.Color.Black
        Me.TextBox11.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox11.Border.LeftColor = System.Drawing.Color.Black
        Me.TextBox11.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox11.Border.RightColor = System.Drawing.Color.Black
        Me.TextBox11.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox11.Border.TopColor = System.Drawing.Color.Black
        Me.TextBox11.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox11.DataField = "Cu"
        Me.TextBox11.Height = 0.1875!
        Me.TextBox11.Left = 6.19!
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.OutputFormat = resources.GetString("TextBox11.OutputFormat")
        Me.TextBox11.Style = "ddo-char-set: 1; text-align: right; font-weight: bold; font-size: 6pt; vertical-" & _
            "align: middle; "
        Me.TextBox11.SummaryGroup = "GroupHeader1"
        Me.TextBox11.SummaryType = DataDynamics.ActiveReports.SummaryType.SubTotal
        Me.TextBox11.Text = Nothing
        Me.TextBox11.Top = 0.0!
        Me.TextBox11.Width = 0.27!
        '
        'TextBox12
        '
        Me.TextBox12.Border.BottomColor = System.Drawing.Color.Black
        Me.TextBox12.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox12.Border.LeftColor = System.Drawing.Color.Black
        Me.TextBox12.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox12.Border.RightColor = System.Drawing.Color.Black
        Me.TextBox12.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox12.Border.TopColor = System.Drawing.Color.Black
        Me.TextBox12.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox12.DataField = "Mn"
        Me.TextBox12.Height = 0.1875!
        Me.TextBox12.Left = 6.48!
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.OutputFormat = resources.GetString("TextBox12.OutputFormat")
        Me.TextBox12.Style = "ddo-char-set: 1; text-align: right; font-weight: bold; font-size: 6pt; vertical-" & _
            "align: middle; "
        Me.TextBox12.SummaryGroup = "GroupHeader1"
        Me.TextBox12.SummaryType = DataDynamics.ActiveReports.SummaryType.SubTotal
        Me.TextBox12.Text = Nothing
        Me.TextBox12.Top = 0.0!
        Me.TextBox12.Width = 0.27!
        '
        'TextBox13
        '
        Me.TextBox13.Border.BottomColor = System.Drawing.Color.Black
        Me.TextBox13.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox13.Border.LeftColor = System.Drawing.Color.Black
        Me.TextBox13.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox13.Border.RightColor = System.Drawing.Color.Black
        Me.TextBox13.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox13.Border.TopColor = System.Drawing.Color.Black
        Me.TextBox13.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox13.DataField = "Fe"
        Me.TextBox13.Height = 0.1875!
        Me.TextBox13.Left = 6.77!
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.OutputFormat = resources.GetString("TextBox13.OutputFormat")
        Me.TextBox13.Style = "ddo-char-set: 1; text-align: right; font-weight: bold; font-size: 6pt; vertical-" & _
            "align: middle; "
        Me.TextBox13.SummaryGroup = "GroupHeader1"
        Me.TextBox13.SummaryType = DataDynamics.ActiveReports.SummaryType.SubTotal
        Me.TextBox13.Text = Nothing
        Me.TextBox13.Top = 0.0!
        Me.TextBox13.Width = 0.27!
        '
        'TextBox14
        '
        Me.TextBox14.Border.BottomColor = System.Drawing.Color.Black
        Me.TextBox14.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox14.Border.LeftColor = System.Drawing.Color.Black
        Me.TextBox14.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox14.Border.RightColor = System.Drawing.Color.Black
        Me.TextBox14.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox14.Border.TopColor = System.Drawing.Color.Black
        Me.TextBox14.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox14.DataField = "B"
        Me.TextBox14.Height = 0.188!
        Me.TextBox14.Left = 7.06!
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.OutputFormat = resources.GetString("TextBox14.OutputFormat")
        Me.TextBox14.Style = "ddo-char-set: 1; text-align: right; font-weight: bold; font-size: 6pt; vertical-" & _
            "align: middle; "
        Me.TextBox14.SummaryGroup = "GroupHeader1"
        Me.TextBox14.SummaryType = DataDynamics.ActiveReports.SummaryType.SubTotal
        Me.TextBox14.Text = Nothing
        Me.TextBox14.Top = 0.0!
        Me.TextBox14.Width = 0.27!
        '
        'TextBox15
        '
        Me.TextBox15.Border.BottomColor = System.Drawing.Color.Black
        Me.TextBox15.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox15.Border.LeftColor = System.Drawing.Color.Black
        Me.TextBox15.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox15.Border.RightColor = System.Drawing.Color.Black
        Me.TextBox15.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox15.Border.TopColor = System.Drawing.Color.Black
        Me.TextBox15.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox15.DataField = "Mo"
        Me.TextBox15.Height = 0.188!
        Me.TextBox15.Left = 7.35!
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.OutputFormat = resources.GetString("TextBox15.OutputFormat")
        Me.TextBox15.Style = "ddo-char-set: 1; text-align: right; font-weight: bold; font-size: 6pt; vertical-" & _
            "align: middle; "
        Me.TextBox15.SummaryGroup = "GroupHeader1"
        Me.TextBox15.SummaryType = DataDynamics.ActiveReports.SummaryType.SubTotal
        Me.TextBox15.Text = Nothing
        Me.TextBox15.Top = 0.0!
        Me.TextBox15.Width = 0.27!
        '
        'Line56
        '
        Me.Line56.Border.BottomColor = System.Drawing.Color.Black
        Me.Line56.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line56.Border.LeftColor = System.Drawing.Color.Black
        Me.Line56.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line56.Border.RightColor = System.Drawing.Color.Black
        Me.Line56.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line56.Border.TopColor = System.Drawing.Color.Black
        Me.Line56.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line56.Height = 0.23!
        Me.Line56.Left = 0.02!
        Me.Line56.LineWeight = 1.0!
        Me.Line56.Name = "Line56"
        Me.Line56.Top = 0.0!
        Me.Line56.Width = 0.0!
        Me.Line56.X1 = 0.02!
        Me.Line56.X2 = 0.02!
        Me.Line56.Y1 = 0.0!
        Me.Line56.Y2 = 0.23!
        '
        'Line57
        '
        Me.Line57.Border.BottomColor = System.Drawing.Color.Black
        Me.Line57.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line57.Border.LeftColor = System.Drawing.Color.Black
        Me.Line57.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line57.Border.RightColor = System.Drawing.Color.Black
        Me.Line57.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line57.Border.TopColor = System.Drawing.Color.Black
        Me.Line57.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line57.Height = 0.23!
        Me.Line57.Left = 2.3!
        Me.Line57.LineWeight = 1.0!
        Me.Line57.Name = "Line57"
        Me.Line57.Top = 0.0!
        Me.Line57.Width = 0.0!
        Me.Line57.X1 = 2.3!
        Me.Line57.X2 = 2.3!
        Me.Line57.Y1 = 0.0!
        Me.Line57.Y2 = 0.23!
        '
        'Line58
        '
        Me.Line58.Border.BottomColor = System.Drawing.Color.Black
        Me.Line58.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line58.Border.LeftColor = System.Drawing.Color.Black
        Me.Line58.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line58.Border.RightColor = System.Drawing.Color.Black
        Me.Line58.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line58.Border.TopColor = System.Drawing.Color.Black
        Me.Line58.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line58.Height = 0.23!
        Me.Line58.Left = 3.84!
        Me.Line58.LineWeight = 1.0!
        Me.Line58.Name = "Line58"
        Me.Line58.Top = 0.0!
        Me.Line58.Width = 0.0!
        Me.Line58.X1 = 3.84!
        Me.Line58.X2 = 3.84!
        Me.Line58.Y1 = 0.0!
        Me.Line58.Y2 = 0.23!
        '
        'Line59
        '
        Me.Line59.Border.BottomColor = System.Drawing.Color.Black
        Me.Line59.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line59.Border.LeftColor = System.Drawing.Color.Black
        Me.Line59.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line59.Border.RightColor = System.Drawing.Color.Black
        Me.Line59.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line59.Border.TopColor = System.Drawing.Color.Black
        Me.Line59.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line59.Height = 0.23!
        Me.Line59.Left = 4.15!
        Me.Line59.LineWeight = 1.0!
        Me.Line59.Name = "Line59"
        Me.Line59.Top = 0.0!
        Me.Line59.Width = 0.0!
        Me.Line59.X1 = 4.15!
        Me.Line59.X2 = 4.15!
        Me.Line59.Y1 = 0.0!
        Me.Line59.Y2 = 0.23!
        '
        'Line60
        '
        Me.Line60.Border.BottomColor = System.Drawing.Color.Black
        Me.Line60.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line60.Border.LeftColor = System.Drawing.Color.Black
        Me.Line60.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line60.Border.RightColor = System.Drawing.Color.Black
        Me.Line60.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line60.Border.TopColor = System.Drawing.Color.Black
        Me.Line60.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line60.Height = 0.23!
        Me.Line60.Left = 4.44!
        Me.Line60.LineWeight = 1.0!
        Me.Line60.Name = "Line60"
        Me.Line60.Top = 0.0!
        Me.Line60.Width = 0.0!
        Me.Line60.X1 = 4.44!
        Me.Line60.X2 = 4.44!
        Me.Line60.Y1 = 0.0!
        Me.Line60.Y2 = 0.23!
        '
        'Line61
        '
        Me.Line61.Border.BottomColor = System.Drawing.Color.Black
        Me.Line61.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line61.Border.LeftColor = System.Drawing.Color.Black
        Me.Line61.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line61.Border.RightColor = System.Drawing.Color.Black
        Me.Line61.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line61.Border.TopColor = System.Drawing.Color.Black
        Me.Line61.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line61.Height = 0.23!
        Me.Line61.Left = 4.73!
        Me.Line61.LineWeight = 1.0!
        Me.Line61.Name = "Line61"
        Me.Line61.Top = 0.0!
        Me.Line61.Width = 0.0!
        Me.Line61.X1 = 4.73!
        Me.Line61.X2 = 4.73!
        Me.Line61.Y1 = 0.0!
        Me.Line61.Y2 = 0.23!
        '
        'Line62
        '
        Me.Line62.Border.BottomColor = System.Drawing.Color.Black
        Me.Line62.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line62.Border.LeftColor = System.Drawing.Color.Black
        Me.Line62.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line62.Border.RightColor = System.Drawing.Color.Black
        Me.Line62.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line62.Border.TopColor = System.Drawing.Color.Black
        Me.Line62.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line62.Height = 0.23!
        Me.Line62.Left = 5.02!
        Me.Line62.LineWeight = 1.0!
        Me.Line62.Name = "Line62"
        Me.Line62.Top = 0.0!
        Me.Line62.Width = 0.0!
        Me.Line62.X1 = 5.02!
        Me.Line62.X2 = 5.02!
        Me.Line62.Y1 = 0.0!
        Me.Line62.Y2 = 0.23!
        '
        'Line63
        '
        Me.Line63.Border.BottomColor = System.Drawing.Color.Black
        Me.Line63.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line63.Border.LeftColor = System.Drawing.Color.Black
        Me.Line63.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line63.Border.RightColor = System.Drawing.Color.Black
        Me.Line63.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line63.Border.TopColor = System.Drawing.Color.Black
        Me.Line63.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line63.Height = 0.23!
        Me.Line63.Left = 5.31!
        Me.Line63.LineWeight = 1.0!
        Me.Line63.Name = "Line63"
        Me.Line63.Top = 0.0!
        Me.Line63.Width = 0.0!
        Me.Line63.X1 = 5.31!
        Me.Line63.X2 = 5.31!
        Me.Line63.Y1 = 0.0!
        Me.Line63.Y2 = 0.23!
        '
        'Line64
        '
        Me.Line64.Border.BottomColor = System.Drawing.Color.Black
        Me.Line64.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line64.Border.LeftColor = System.Drawing.Color.Black
        Me.Line64.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line64.Border.RightColor = System.Drawing.Color.Black
        Me.Line64.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line64.Border.TopColor = System.Drawing.Color.Black
        Me.Line64.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line64.Height = 0.23!
        Me.Line64.Left = 5.6!
        Me.Line64.LineWeight = 1.0!
        Me.Line64.Name = "Line64"
        Me.Line64.Top = 0.0!
        Me.Line64.Width = 0.0!
        Me.Line64.X1 = 5.6!
        Me.Line64.X2 = 5.6!
        Me.Line64.Y1 = 0.0!
        Me.Line64.Y2 = 0.23!
        '
        'Line65
        '
        Me.Line65.Border.BottomColor = System.Drawing.Color.Black
        Me.Line65.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line65.Border.LeftColor = System.Drawing.Color.Black
        Me.Line65.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line65.Border.RightColor = System.Drawing.Color.Black
        Me.Line65.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line65.Border.TopColor = System.Drawing.Color.Black
        Me.Line65.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line65.Height = 0.23!
        Me.Line65.Left = 5.9!
        Me.Line65.LineWeight = 1.0!
        Me.Line65.Name = "Line65"
        Me.Line65.Top = 0.0!
        Me.Line65.Width = 0.0!
        Me.Line65.X1 = 5.9!
        Me.Line65.X2 = 5.9!
        Me.Line65.Y1 = 0.0!
        Me.Line65.Y2 = 0.23!
        '
        'Line66
        '
        Me.Line66.Border.BottomColor = System.Drawing.Color.Black
        Me.Line66.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line66.Border.LeftColor = System.Drawing.Color.Black
        Me.Line66.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line66.Border.RightColor = System.Drawing.Color.Black
        Me.Line66.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line66.Border.TopColor = System.Drawing.Color.Black
        Me.Line66.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line66.Height = 0.23!
        Me.Line66.Left = 6.19!
        Me.Line66.LineWeight = 1.0!
        Me.Line66.Name = "Line66"
        Me.Line66.Top = 0.0!
        Me.Line66.Width = 0.0!
        Me.Line66.X1 = 6.19!
        Me.Line66.X2 = 6.19!
        Me.Line66.Y1 = 0.0!
        Me.Line66.Y2 = 0.23!
        '
        'Line67
        '
        Me.Line67.Border.BottomColor = System.Drawing.Color.Black
        Me.Line67.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line67.Border.LeftColor = System.Drawing.Color.Black
        Me.Line67.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line67.Border.RightColor = System.Drawing.Color.Black
        Me.Line67.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line67.Border.TopColor = System.Drawing.Color.Black
        Me.Line67.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line67.Height = 0.23!
        Me.Line67.Left = 6.48!
        Me.Line67.LineWeight = 1.0!
        Me.Line67.Name = "Line67"
        Me.Line67.Top = 0.0!
        Me.Line67.Width = 0.0!
        Me.Line67.X1 = 6.48!
        Me.Line67.X2 = 6.48!
        Me.Line67.Y1 = 0.0!
        Me.Line67.Y2 = 0.23!
        '
        'Line68
        '
        Me.Line68.Border.BottomColor = System.Drawing.Color.Black
        Me.Line68.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line68.Border.LeftColor = System.Drawing.Color.Black
        Me.Line68.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line68.Border.RightColor = System.Drawing.Color.Black
        Me.Line68.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line68.Border.TopColor = System.Drawing.Color.Black
        Me.Line68.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line68.Height = 0.23!
        Me.Line68.Left = 6.77!
        Me.Line68.LineWeight = 1.0!
        Me.Line68.Name = "Line68"
        Me.Line68.Top = 0.0!
        Me.Line68.Width = 0.0!
        Me.Line68.X1 = 6.77!
        Me.Line68.X2 = 6.77!
        Me.Line68.Y1 = 0.0!
        Me.Line68.Y2 = 0.23!
        '
        'Line69
        '
        Me.Line69.Border.BottomColor = System.Drawing.Color.Black
        Me.Line69.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line69.Border.LeftColor = System.Drawing.Color.Black
        Me.Line69.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line69.Border.RightColor = System.Drawing.Color.Black
        Me.Line69.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line69.Border.TopColor = System.Drawing.Color.Black
        Me.Line69.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line69.Height = 0.23!
        Me.Line69.Left = 7.06!
        Me.Line69.LineWeight = 1.0!
        Me.Line69.Name = "Line69"
        Me.Line69.Top = 0.0!
        Me.Line69.Width = 0.0!
        Me.Line69.X1 = 7.06!
        Me.Line69.X2 = 7.06!
        Me.Line69.Y1 = 0.0!
        Me.Line69.Y2 = 0.23!
        '
        'Line70
        '
        Me.Line70.Border.BottomColor = System.Drawing.Color.Black
        Me.Line70.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line70.Border.LeftColor = System.Drawing.Color.Black
        Me.Line70.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line70.Border.RightColor = System.Drawing.Color.Black
        Me.Line70.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line70.Border.TopColor = System.Drawing.Color.Black
        Me.Line70.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line70.Height = 0.23!
        Me.Line70.Left = 7.35!
        Me.Line70.LineWeight = 1.0!
        Me.Line70.Name = "Line70"
        Me.Line70.Top = 0.0!
        Me.Line70.Width = 0.0!
        Me.Line70.X1 = 7.35!
        Me.Line70.X2 = 7.35!
        Me.Line70.Y1 = 0.0!
        Me.Line70.Y2 = 0.23!
        '
        'Line71
        '
        Me.Line71.Border.BottomColor = System.Drawing.Color.Black
        Me.Line71.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line71.Border.LeftColor = System.Drawing.Color.Black
        Me.Line71.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line71.Border.RightColor = System.Drawing.Color.Black
        Me.Line71.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line71.Border.TopColor = System.Drawing.Color.Black
        Me.Line71.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line71.Height = 0.23!
        Me.Line71.Left = 7.65!
        Me.Line71.LineWeight = 1.0!
        Me.Line71.Name = "Line71"
        Me.Line71.Top = 0.0!
        Me.Line71.Width = 0.0!
        Me.Line71.X1 = 7.65!
        Me.Line71.X2 = 7.65!
        Me.Line71.Y1 = 0.0!
        Me.Line71.Y2 = 0.23!
        '
        'Line54
        '
        Me.Line54.Border.BottomColor = System.Drawing.Color.Black
        Me.Line54.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line54.Border.LeftColor = System.Drawing.Color.Black
        Me.Line54.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line54.Border.RightColor = System.Drawing.Color.Black
        Me.Line54.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line54.Border.TopColor = System.Drawing.Color.Black
        Me.Line54.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line54.Height = 0.0!
        Me.Line54.Left = 0.02!
        Me.Line54.LineWeight = 1.0!
        Me.Line54.Name = "Line54"
        Me.Line54.Top = 0.23!
        Me.Line54.Width = 7.63!
        Me.Line54.X1 = 0.02!
        Me.Line54.X2 = 7.65!
        Me.Line54.Y1 = 0.23!
        Me.Line54.Y2 = 0.23!
        '
        'GroupFooter
        '
        Me.GroupFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.textProduct4, Me.textProduct5, Me.textProduct6, Me.textSum_N, Me.textSum_P, Me.textSum_K, Me.textSum_S, Me.textSum_Ca, Me.textSum_Mg, Me.textSum_Zn, Me.textSum_Cu, Me.textSum_Mn, Me.textSum_Fe, Me.textSum_B, Me.textSum_Mo, Me.Line36, Me.Line37, Me.Line43, Me.Line53, Me.Line44, Me.Line45, Me.Line46, Me.Line47, Me.Line38, Me.Line39, Me.Line40, Me.Line48, Me.Line41, Me.Line42, Me.Line49, Me.Line50, Me.Line35})
        Me.GroupFooter.Height = 0.3541667!
        Me.GroupFooter.Name = "GroupFooter"
        '
        'textProduct4
        '
        Me.textProduct4.Border.BottomColor = System.Drawing.Color.Black
        Me.textProduct4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textProduct4.Border.LeftColor = System.Drawing.Color.Black
        Me.textProduct4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textProduct4.Border.RightColor = System.Drawing.Color.Black
        Me.textProduct4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textProduct4.Border.TopColor = System.Drawing.Color.Black
        Me.textProduct4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textProduct4.DataField = "Kilograms"
        Me.textProduct4.Height = 0.188!
        Me.textProduct4.Left = 0.02!
        Me.textProduct4.Name = "textProduct4"
        Me.textProduct4.Style = "text-align: right; font-weight: bold; font-size: 7pt; vertical-align: middle; "
        Me.textProduct4.Text = "Total"
        Me.textProduct4.Top = 0.0!
        Me.textProduct4.Width = 2.0!
        '
        'textProduct5
        '
        Me.textProduct5.Border.BottomColor = System.Drawing.Color.Black
        Me.textProduct5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textProduct5.Border.LeftColor = System.Drawing.Color.Black
        Me.textProduct5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textProduct5.Border.RightColor = System.Drawing.Color.Black
        Me.textProduct5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textProduct5.Border.TopColor = System.Drawing.Color.Black
        Me.textProduct5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textProduct5.DataField = "Kilograms"
        Me.textProduct5.Height = 0.188!
        Me.textProduct5.Left = 2.32!
        Me.textProduct5.Name = "textProduct5"
        Me.textProduct5.Style = "text-align: left; font-size: 10pt; vertical-align: middle; "
        Me.textProduct5.Text = Nothing
        Me.textProduct5.Top = 0.0!
        Me.textProduct5.Width = 1.5!
        '
        'textProduct6
        '
        Me.textProduct6.Border.BottomColor = System.Drawing.Color.Black
        Me.textProduct6.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textProduct6.Border.LeftColor = System.Drawing.Color.Black
        Me.textProduct6.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textProduct6.Border.RightColor = System.Drawing.Color.Black
        Me.textProduct6.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textProduct6.Border.TopColor = System.Drawing.Color.Black
        Me.textProduct6.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textProduct6.DataField = "Kilograms"
        Me.textProduct6.Height = 0.188!
        Me.textProduct6.Left = 3.84!
        Me.textProduct6.Name = "textProduct6"
        Me.textProduct6.Style = "text-align: right; font-weight: normal; font-size: 6pt; vertical-align: middle; "
        Me.textProduct6.Text = Nothing
        Me.textProduct6.Top = 0.0!
        Me.textProduct6.Width = 0.28!
        '
        'textSum_N
        '
        Me.textSum_N.Border.BottomColor = System.Drawing.Color.Black
        Me.textSum_N.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_N.Border.LeftColor = System.Drawing.Color.Black
        Me.textSum_N.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_N.Border.RightColor = System.Drawing.Color.Black
        Me.textSum_N.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_N.Border.TopColor = System.Drawing.Color.Black
        Me.textSum_N.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_N.DataField = "Kilograms"
        Me.textSum_N.Height = 0.188!
        Me.textSum_N.Left = 4.15!
        Me.textSum_N.Name = "textSum_N"
        Me.textSum_N.OutputFormat = resources.GetString("textSum_N.OutputFormat")
        Me.textSum_N.Style = "ddo-char-set: 1; text-align: right; font-weight: bold; font-size: 6pt; vertical-" & _
            "align: middle; "
        Me.textSum_N.Text = Nothing
        Me.textSum_N.Top = 0.0!
        Me.textSum_N.Width = 0.27!
        '
        'textSum_P
        '
        Me.textSum_P.Border.BottomColor = System.Drawing.Color.Black
        Me.textSum_P.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_P.Border.LeftColor = System.Drawing.Color.Black
        Me.textSum_P.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_P.Border.RightColor = System.Drawing.Color.Black
        Me.textSum_P.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_P.Border.TopColor = System.Drawing.Color.Black
        Me.textSum_P.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_P.DataField = "Kilograms"
        Me.textSum_P.Height = 0.1875!
        Me.textSum_P.Left = 4.44!
        Me.textSum_P.Name = "textSum_P"
        Me.textSum_P.OutputFormat = resources.GetString("textSum_P.OutputFormat")
        Me.textSum_P.Style = "ddo-char-set: 1; text-align: right; font-weight: bold; font-size: 6pt; vertical-" & _
            "align: middle; "
        Me.textSum_P.Text = Nothing
        Me.textSum_P.Top = 0.0!
        Me.textSum_P.Width = 0.27!
        '
        'textSum_K
        '
        Me.textSum_K.Border.BottomColor = System.Drawing.Color.Black
        Me.textSum_K.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_K.Border.LeftColor = System.Drawing.Color.Black
        Me.textSum_K.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_K.Border.RightColor = System.Drawing.Color.Black
        Me.textSum_K.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_K.Border.TopColor = System.Drawing.Color.Black
        Me.textSum_K.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    End Sub

End Class
