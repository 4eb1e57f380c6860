Partial Public Class rptHortiNutrientTiming
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Private Sub InitializeComponent()
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.text_B = New DataDynamics.ActiveReports.TextBox
        Me.text_Mo = New DataDynamics.ActiveReports.TextBox
        Me.textTiming = New DataDynamics.ActiveReports.TextBox
        Me.textProduct = New DataDynamics.ActiveReports.TextBox
        Me.textRate = New DataDynamics.ActiveReports.TextBox
        Me.text_N = New DataDynamics.ActiveReports.TextBox
        Me.text_P = New DataDynamics.ActiveReports.TextBox
        Me.text_K = New DataDynamics.ActiveReports.TextBox
        Me.text_S = New DataDynamics.ActiveReports.TextBox
        Me.text_Ca = New DataDynamics.ActiveReports.TextBox
        Me.text_Mg = New DataDynamics.ActiveReports.TextBox
        Me.text_Zn = New DataDynamics.ActiveReports.TextBox
        Me.text_Cu = New DataDynamics.ActiveReports.TextBox
        Me.text_Mn = New DataDynamics.ActiveReports.TextBox
        Me.text_Fe = New DataDynamics.ActiveReports.TextBox
        Me.Line19 = New DataDynamics.ActiveReports.Line
        Me.Line20 = New DataDynamics.ActiveReports.Line
        Me.Line21 = New DataDynamics.ActiveReports.Line
        Me.Line22 = New DataDynamics.ActiveReports.Line
        Me.Line23 = New DataDynamics.ActiveReports.Line
        Me.Line24 = New DataDynamics.ActiveReports.Line
        Me.Line25 = New DataDynamics.ActiveReports.Line
        Me.Line26 = New DataDynamics.ActiveReports.Line
        Me.Line27 = New DataDynamics.ActiveReports.Line
        Me.Line28 = New DataDynamics.ActiveReports.Line
        Me.Line29 = New DataDynamics.ActiveReports.Line
        Me.Line30 = New DataDynamics.ActiveReports.Line
        Me.Line31 = New DataDynamics.ActiveReports.Line
        Me.Line32 = New DataDynamics.ActiveReports.Line
        Me.Line33 = New DataDynamics.ActiveReports.Line
        Me.Line34 = New DataDynamics.ActiveReports.Line
        Me.Line36 = New DataDynamics.ActiveReports.Line
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.GroupHeader = New DataDynamics.ActiveReports.GroupHeader
        Me.txtRecommendationTitle = New DataDynamics.ActiveReports.TextBox
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.Label23 = New DataDynamics.ActiveReports.Label
        Me.Label16 = New DataDynamics.ActiveReports.Label
        Me.Label7 = New DataDynamics.ActiveReports.Label
        Me.Label17 = New DataDynamics.ActiveReports.Label
        Me.Label18 = New DataDynamics.ActiveReports.Label
        Me.Label20 = New DataDynamics.ActiveReports.Label
        Me.Label21 = New DataDynamics.ActiveReports.Label
        Me.Label22 = New DataDynamics.ActiveReports.Label
        Me.Label24 = New DataDynamics.ActiveReports.Label
        Me.Label25 = New DataDynamics.ActiveReports.Label
        Me.Label26 = New DataDynamics.ActiveReports.Label
        Me.Label27 = New DataDynamics.ActiveReports.Label
        Me.Label28 = New DataDynamics.ActiveReports.Label
        Me.Label29 = New DataDynamics.ActiveReports.Label
        Me.Label30 = New DataDynamics.ActiveReports.Label
        Me.Label31 = New DataDynamics.ActiveReports.Label
        Me.Label32 = New DataDynamics.ActiveReports.Label
        Me.Line37 = New DataDynamics.ActiveReports.Line
        Me.Line38 = New DataDynamics.ActiveReports.Line
        Me.Line39 = New DataDynamics.ActiveReports.Line
        Me.Line40 = New DataDynamics.ActiveReports.Line
        Me.Line41 = New DataDynamics.ActiveReports.Line
        Me.Line42 = New DataDynamics.ActiveReports.Line
        Me.Line43 = New DataDynamics.ActiveReports.Line
        Me.Line44 = New DataDynamics.ActiveReports.Line
        Me.Line45 = New DataDynamics.ActiveReports.Line
        Me.Line46 = New DataDynamics.ActiveReports.Line
        Me.Line47 = New DataDynamics.ActiveReports.Line
        Me.Line48 = New DataDynamics.ActiveReports.Line
        Me.Line49 = New DataDynamics.ActiveReports.Line
        Me.Line50 = New DataDynamics.ActiveReports.Line
        Me.Line51 = New DataDynamics.ActiveReports.Line
        Me.Line52 = New DataDynamics.ActiveReports.Line
        Me.Line53 = New DataDynamics.ActiveReports.Line
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
        Me.TextBox16 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox17 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox4 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox6 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox7 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox8 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox9 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox10 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox11 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox12 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox13 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox14 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox15 = New DataDynamics.ActiveReports.TextBox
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
        Me.Line35 = New DataDynamics.ActiveReports.Line
        Me.Line54 = New DataDynamics.ActiveReports.Line
        Me.Line55 = New DataDynamics.ActiveReports.Line
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.GroupFooter = New DataDynamics.ActiveReports.GroupFooter
        Me.TextBox1 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox2 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox3 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox5 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox18 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox19 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox20 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox21 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox22 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox23 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox24 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox25 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox26 = New DataDynamics.ActiveReports.TextBox
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.Line4 = New DataDynamics.ActiveReports.Line
        Me.Line56 = New DataDynamics.ActiveReports.Line
        Me.Line57 = New DataDynamics.ActiveReports.Line
        Me.Line58 = New DataDynamics.ActiveReports.Line
        Me.Line59 = New DataDynamics.ActiveReports.Line
        Me.Line60 = New DataDynamics.ActiveReports.Line
        Me.Line61 = New DataDynamics.ActiveReports.Line
        Me.Line62 = New DataDynamics.ActiveReports.Line
        Me.Line63 = New DataDynamics.ActiveReports.Line
        Me.Line64 = New DataDynamics.ActiveReports.Line
        Me.Line65 = New DataDynamics.ActiveReports.Line
        Me.Line66 = New DataDynamics.ActiveReports.Line
        Me.Line67 = New DataDynamics.ActiveReports.Line
        Me.Line68 = New DataDynamics.ActiveReports.Line
        Me.Line69 = New DataDynamics.ActiveReports.Line
        Me.Line70 = New DataDynamics.ActiveReports.Line
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        CType(Me.text_B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Mo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.textTiming, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.textProduct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.textRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_N, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_P, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_K, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Ca, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Mg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Zn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Cu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Mn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Fe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRecommendationTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.text_B, Me.text_Mo, Me.textTiming, Me.textProduct, Me.textRate, Me.text_N, Me.text_P, Me.text_K, Me.text_S, Me.text_Ca, Me.text_Mg, Me.text_Zn, Me.text_Cu, Me.text_Mn, Me.text_Fe, Me.Line19, Me.Line20, Me.Line21, Me.Line22, Me.Line23, Me.Line24, Me.Line25, Me.Line26, Me.Line27, Me.Line28, Me.Line29, Me.Line30, Me.Line31, Me.Line32, Me.Line33, Me.Line34, Me.Line36})
        Me.Detail.Height = 0.23!
        Me.Detail.Name = "Detail"
        '
        'text_B
        '
        Me.text_B.Border.BottomColor = System.Drawing.Color.Black
        Me.text_B.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_B.Border.LeftColor = System.Drawing.Color.Black
        Me.text_B.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_B.Border.RightColor = System.Drawing.Color.Black
        Me.text_B.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_B.Border.TopColor = System.Drawing.Color.Black
        Me.text_B.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_B.DataField = "Kilograms"
        Me.text_B.Height = 0.188!
        Me.text_B.Left = 7.06!
        Me.text_B.Name = "text_B"
        Me.text_B.Style = "color: Black; text-align: right; font-size: 6pt; font-family: Arial; vertical-ali" & _
            "gn: middle; "
        Me.text_B.Text = Nothing
        Me.text_B.Top = 0!
        Me.text_B.Width = 0.27!
        '
        'text_Mo
        '
        Me.text_Mo.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Mo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Mo.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Mo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Mo.Border.RightColor = System.Drawing.Color.Black
        Me.text_Mo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Mo.Border.TopColor = System.Drawing.Color.Black
        Me.text_Mo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Mo.DataField = "Kilograms"
        Me.text_Mo.Height = 0.188!
        Me.text_Mo.Left = 7.35!
        Me.text_Mo.Name = "text_Mo"
        Me.text_Mo.Style = "color: Black; text-align: right; font-size: 6pt; font-family: Arial; vertical-ali" & _
            "gn: middle; "
        Me.text_Mo.Text = Nothing
        Me.text_Mo.Top = 0!
        Me.text_Mo.Width = 0.27!
        '
        'textTiming
        '
        Me.textTiming.Border.BottomColor = System.Drawing.Color.Black
        Me.textTiming.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textTiming.Border.LeftColor = System.Drawing.Color.Black
        Me.textTiming.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textTiming.Border.RightColor = System.Drawing.Color.Black
        Me.textTiming.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textTiming.Border.TopColor = System.Drawing.Color.Black
        Me.textTiming.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textTiming.DataField = "Kilograms"
        Me.textTiming.Height = 0.188!
        Me.textTiming.Left = 0.03125!
        Me.textTiming.Name = "textTiming"
        Me.textTiming.Style = "color: Black; ddo-char-set: 1; text-align: left; font-size: 6pt; font-family: Ari" & _
            "al; vertical-align: middle; "
        Me.textTiming.Text = Nothing
        Me.textTiming.Top = 0!
        Me.textTiming.Width = 2.25!
        '
        'textProduct
        '
        Me.textProduct.Border.BottomColor = System.Drawing.Color.Black
        Me.textProduct.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textProduct.Border.LeftColor = System.Drawing.Color.Black
        Me.textProduct.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textProduct.Border.RightColor = System.Drawing.Color.Black
        Me.textProduct.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textProduct.Border.TopColor = System.Drawing.Color.Black
        Me.textProduct.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textProduct.DataField = "Kilograms"
        Me.textProduct.Height = 0.188!
        Me.textProduct.Left = 2.32!
        Me.textProduct.Name = "textProduct"
        Me.textProduct.Style = "color: Black; ddo-char-set: 1; text-align: left; font-size: 6pt; font-family: Ari" & _
            "al; vertical-align: middle; "
        Me.textProduct.Text = Nothing
        Me.textProduct.Top = 0!
        Me.textProduct.Width = 1.5!
        '
        'textRate
        '
        Me.textRate.Border.BottomColor = System.Drawing.Color.Black
        Me.textRate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textRate.Border.LeftColor = System.Drawing.Color.Black
        Me.textRate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textRate.Border.RightColor = System.Drawing.Color.Black
        Me.textRate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textRate.Border.TopColor = System.Drawing.Color.Black
        Me.textRate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textRate.DataField = "Kilograms"
        Me.textRate.Height = 0.1875!
        Me.textRate.Left = 3.84!
        Me.textRate.Name = "textRate"
        Me.textRate.Style = "color: Black; text-align: right; font-size: 6pt; font-family: Arial; vertical-ali" & _
            "gn: middle; "
        Me.textRate.Text = Nothing
        Me.textRate.Top = 0!
        Me.textRate.Width = 0.28!
        '
        'text_N
        '
        Me.text_N.Border.BottomColor = System.Drawing.Color.Black
        Me.text_N.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_N.Border.LeftColor = System.Drawing.Color.Black
        Me.text_N.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_N.Border.RightColor = System.Drawing.Color.Black
        Me.text_N.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_N.Border.TopColor = System.Drawing.Color.Black
        Me.text_N.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_N.DataField = "Kilograms"
        Me.text_N.Height = 0.188!
        Me.text_N.Left = 4.15!
        Me.text_N.Name = "text_N"
        Me.text_N.Style = "color: Black; text-align: right; font-size: 6pt; font-family: Arial; vertical-ali" & _
            "gn: middle; "
        Me.text_N.Text = Nothing
        Me.text_N.Top = 0!
        Me.text_N.Width = 0.27!
        '
        'text_P
        '
        Me.text_P.Border.BottomColor = System.Drawing.Color.Black
        Me.text_P.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_P.Border.LeftColor = System.Drawing.Color.Black
        Me.text_P.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_P.Border.RightColor = System.Drawing.Color.Black
        Me.text_P.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_P.Border.TopColor = System.Drawing.Color.Black
        Me.text_P.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_P.DataField = "Kilograms"
        Me.text_P.Height = 0.188!
        Me.text_P.Left = 4.44!
        Me.text_P.Name = "text_P"
        Me.text_P.Style = "color: Black; text-align: right; font-size: 6pt; font-family: Arial; vertical-ali" & _
            "gn: middle; "
        Me.text_P.Text = Nothing
        Me.text_P.Top = 0!
        Me.text_P.Width = 0.27!
        '
        'text_K
        '
        Me.text_K.Border.BottomColor = System.Drawing.Color.Black
        Me.text_K.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_K.Border.LeftColor = System.Drawing.Color.Black
        Me.text_K.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_K.Border.RightColor = System.Drawing.Color.Black
        Me.text_K.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_K.Border.TopColor = System.Drawing.Color.Black
        Me.text_K.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_K.DataField = "Kilograms"
        Me.text_K.Height = 0.188!
        Me.text_K.Left = 4.73!
        Me.text_K.Name = "text_K"
        Me.text_K.Style = "color: Black; text-align: right; font-size: 6pt; font-family: Arial; vertical-ali" & _
            "gn: middle; "
        Me.text_K.Text = Nothing
        Me.text_K.Top = 0!
        Me.text_K.Width = 0.27!
        '
        'text_S
        '
        Me.text_S.Border.BottomColor = System.Drawing.Color.Black
        Me.text_S.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S.Border.LeftColor = System.Drawing.Color.Black
        Me.text_S.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S.Border.RightColor = System.Drawing.Color.Black
        Me.text_S.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S.Border.TopColor = System.Drawing.Color.Black
        Me.text_S.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S.DataField = "Kilograms"
        Me.text_S.Height = 0.188!
        Me.text_S.Left = 5.02!
        Me.text_S.Name = "text_S"
        Me.text_S.Style = "color: Black; text-align: right; font-size: 6pt; font-family: Arial; vertical-ali" & _
            "gn: middle; "
        Me.text_S.Text = Nothing
        Me.text_S.Top = 0!
        Me.text_S.Width = 0.27!
        '
        'text_Ca
        '
        Me.text_Ca.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Ca.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Ca.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Ca.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Ca.Border.RightColor = System.Drawing.Color.Black
        Me.text_Ca.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Ca.Border.TopColor = System.Drawing.Color.Black
        Me.text_Ca.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Ca.DataField = "Kilograms"
        Me.text_Ca.Height = 0.188!
        Me.text_Ca.Left = 5.31!
        Me.text_Ca.Name = "text_Ca"
        Me.text_Ca.Style = "color: Black; text-align: right; font-size: 6pt; font-family: Arial; vertical-ali" & _
            "gn: middle; "
        Me.text_Ca.Text = Nothing
        Me.text_Ca.Top = 0!
        Me.text_Ca.Width = 0.27!
        '
        'text_Mg
        '
        Me.text_Mg.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Mg.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Mg.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Mg.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Mg.Border.RightColor = System.Drawing.Color.Black
        Me.text_Mg.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Mg.Border.TopColor = System.Drawing.Color.Black
        Me.text_Mg.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Mg.DataField = "Kilograms"
        Me.text_Mg.Height = 0.188!
        Me.text_Mg.Left = 5.6!
        Me.text_Mg.Name = "text_Mg"
        Me.text_Mg.Style = "color: Black; text-align: right; font-size: 6pt; font-family: Arial; vertical-ali" & _
            "gn: middle; "
        Me.text_Mg.Text = Nothing
        Me.text_Mg.Top = 0!
        Me.text_Mg.Width = 0.27!
        '
        'text_Zn
        '
        Me.text_Zn.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Zn.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Zn.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Zn.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Zn.Border.RightColor = System.Drawing.Color.Black
        Me.text_Zn.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Zn.Border.TopColor = System.Drawing.Color.Black
        Me.text_Zn.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Zn.DataField = "Kilograms"
        Me.text_Zn.Height = 0.188!
        Me.text_Zn.Left = 5.9!
        Me.text_Zn.Name = "text_Zn"
        Me.text_Zn.Style = "color: Black; text-align: right; font-size: 6pt; font-family: Arial; vertical-ali" & _
            "gn: middle; "
        Me.text_Zn.Text = Nothing
        Me.text_Zn.Top = 0!
        Me.text_Zn.Width = 0.27!
        '
        'text_Cu
        '
        Me.text_Cu.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Cu.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Cu.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Cu.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Cu.Border.RightColor = System.Drawing.Color.Black
        Me.text_Cu.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Cu.Border.TopColor = System.Drawing.Color.Black
        Me.text_Cu.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Cu.DataField = "Kilograms"
        Me.text_Cu.Height = 0.188!
        Me.text_Cu.Left = 6.19!
        Me.text_Cu.Name = "text_Cu"
        Me.text_Cu.Style = "color: Black; text-align: right; font-size: 6pt; font-family: Arial; vertical-ali" & _
            "gn: middle; "
        Me.text_Cu.Text = Nothing
        Me.text_Cu.Top = 0!
        Me.text_Cu.Width = 0.27!
        '
        'text_Mn
        '
        Me.text_Mn.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Mn.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Mn.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Mn.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Mn.Border.RightColor = System.Drawing.Color.Black
        Me.text_Mn.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Mn.Border.TopColor = System.Drawing.Color.Black
        Me.text_Mn.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Mn.DataField = "Kilograms"
        Me.text_Mn.Height = 0.188!
        Me.text_Mn.Left = 6.48!
        Me.text_Mn.Name = "text_Mn"
        Me.text_Mn.Style = "color: Black; text-align: right; font-size: 6pt; font-family: Arial; vertical-ali" & _
            "gn: middle; "
        Me.text_Mn.Text = Nothing
        Me.text_Mn.Top = 0!
        Me.text_Mn.Width = 0.27!
        '
        'text_Fe
        '
        Me.text_Fe.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Fe.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Fe.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Fe.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Fe.Border.RightColor = System.Drawing.Color.Black
        Me.text_Fe.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Fe.Border.TopColor = System.Drawing.Color.Black
        Me.text_Fe.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Fe.DataField = "Kilograms"
        Me.text_Fe.Height = 0.188!
        Me.text_Fe.Left = 6.77!
        Me.text_Fe.Name = "text_Fe"
        Me.text_Fe.Style = "color: Black; text-align: right; font-size: 6pt; font-family: Arial; vertical-ali" & _
            "gn: middle; "
        Me.text_Fe.Text = Nothing
        Me.text_Fe.Top = 0!
        Me.text_Fe.Width = 0.27!
        '
        'Line19
        '
        Me.Line19.Border.BottomColor = System.Drawing.Color.Black
        Me.Line19.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line19.Border.LeftColor = System.Drawing.Color.Black
        Me.Line19.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line19.Border.RightColor = System.Drawing.Color.Black
        Me.Line19.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line19.Border.TopColor = System.Drawing.Color.Black
        Me.Line19.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line19.Height = 0!
        Me.Line19.Left = 2.3!
        Me.Line19.LineWeight = 1.0!
        Me.Line19.Name = "Line19"
        Me.Line19.Top = 0.23!
        Me.Line19.Width = 5.35!
        Me.Line19.X1 = 2.3!
        Me.Line19.X2 = 7.65!
        Me.Line19.Y1 = 0.23!
        Me.Line19.Y2 = 0.23!
        '
        'Line20
        '
        Me.Line20.Border.BottomColor = System.Drawing.Color.Black
        Me.Line20.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line20.Border.LeftColor = System.Drawing.Color.Black
        Me.Line20.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line20.Border.RightColor = System.Drawing.Color.Black
        Me.Line20.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line20.Border.TopColor = System.Drawing.Color.Black
        Me.Line20.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line20.Height = 0.23!
        Me.Line20.Left = 0.02!
        Me.Line20.LineWeight = 1.0!
        Me.Line20.Name = "Line20"
        Me.Line20.Top = 0!
        Me.Line20.Width = 0!
        Me.Line20.X1 = 0.02!
        Me.Line20.X2 = 0.02!
        Me.Line20.Y1 = 0!
        Me.Line20.Y2 = 0.23!
        '
        'Line21
        '
        Me.Line21.Border.BottomColor = System.Drawing.Color.Black
        Me.Line21.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line21.Border.LeftColor = System.Drawing.Color.Black
        Me.Line21.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line21.Border.RightColor = System.Drawing.Color.Black
        Me.Line21.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line21.Border.TopColor = System.Drawing.Color.Black
        Me.Line21.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line21.Height = 0.23!
        Me.Line21.Left = 2.3!
        Me.Line21.LineWeight = 1.0!
        Me.Line21.Name = "Line21"
        Me.Line21.Top = 0!
        Me.Line21.Width = 0!
        Me.Line21.X1 = 2.3!
        Me.Line21.X2 = 2.3!
        Me.Line21.Y1 = 0!
        Me.Line21.Y2 = 0.23!
        '
        'Line22
        '
        Me.Line22.Border.BottomColor = System.Drawing.Color.Black
        Me.Line22.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line22.Border.LeftColor = System.Drawing.Color.Black
        Me.Line22.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line22.Border.RightColor = System.Drawing.Color.Black
        Me.Line22.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line22.Border.TopColor = System.Drawing.Color.Black
        Me.Line22.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line22.Height = 0.23!
        Me.Line22.Left = 3.84!
        Me.Line22.LineWeight = 1.0!
        Me.Line22.Name = "Line22"
        Me.Line22.Top = 0!
        Me.Line22.Width = 0!
        Me.Line22.X1 = 3.84!
        Me.Line22.X2 = 3.84!
        Me.Line22.Y1 = 0!
        Me.Line22.Y2 = 0.23!
        '
        'Line23
        '
        Me.Line23.Border.BottomColor = System.Drawing.Color.Black
        Me.Line23.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line23.Border.LeftColor = System.Drawing.Color.Black
        Me.Line23.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line23.Border.RightColor = System.Drawing.Color.Black
        Me.Line23.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line23.Border.TopColor = System.Drawing.Color.Black
        Me.Line23.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line23.Height = 0.23!
        Me.Line23.Left = 4.15!
        Me.Line23.LineWeight = 1.0!
        Me.Line23.Name = "Line23"
        Me.Line23.Top = 0!
        Me.Line23.Width = 0!
        Me.Line23.X1 = 4.15!
        Me.Line23.X2 = 4.15!
        Me.Line23.Y1 = 0!
        Me.Line23.Y2 = 0.23!
        '
        'Line24
        '
        Me.Line24.Border.BottomColor = System.Drawing.Color.Black
        Me.Line24.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line24.Border.LeftColor = System.Drawing.Color.Black
        Me.Line24.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line24.Border.RightColor = System.Drawing.Color.Black
        Me.Line24.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line24.Border.TopColor = System.Drawing.Color.Black
        Me.Line24.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line24.Height = 0.23!
        Me.Line24.Left = 4.73!
        Me.Line24.LineWeight = 1.0!
        Me.Line24.Name = "Line24"
        Me.Line24.Top = 0!
        Me.Line24.Width = 0!
        Me.Line24.X1 = 4.73!
        Me.Line24.X2 = 4.73!
        Me.Line24.Y1 = 0!
        Me.Line24.Y2 = 0.23!
        '
        'Line25
        '
        Me.Line25.Border.BottomColor = System.Drawing.Color.Black
        Me.Line25.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line25.Border.LeftColor = System.Drawing.Color.Black
        Me.Line25.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line25.Border.RightColor = System.Drawing.Color.Black
        Me.Line25.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line25.Border.TopColor = System.Drawing.Color.Black
        Me.Line25.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line25.Height = 0.23!
        Me.Line25.Left = 5.02!
        Me.Line25.LineWeight = 1.0!
        Me.Line25.Name = "Line25"
        Me.Line25.Top = 0!
        Me.Line25.Width = 0!
        Me.Line25.X1 = 5.02!
        Me.Line25.X2 = 5.02!
        Me.Line25.Y1 = 0!
        Me.Line25.Y2 = 0.23!
        '
        'Line26
        '
        Me.Line26.Border.BottomColor = System.Drawing.Color.Black
        Me.Line26.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line26.Border.LeftColor = System.Drawing.Color.Black
        Me.Line26.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line26.Border.RightColor = System.Drawing.Color.Black
        Me.Line26.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line26.Border.TopColor = System.Drawing.Color.Black
        Me.Line26.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line26.Height = 0.23!
        Me.Line26.Left = 5.31!
        Me.Line26.LineWeight = 1.0!
        Me.Line26.Name = "Line26"
        Me.Line26.Top = 0!
        Me.Line26.Width = 0!
        Me.Line26.X1 = 5.31!
        Me.Line26.X2 = 5.31!
        Me.Line26.Y1 = 0!
        Me.Line26.Y2 = 0.23!
        '
        'Line27
        '
        Me.Line27.Border.BottomColor = System.Drawing.Color.Black
        Me.Line27.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line27.Border.LeftColor = System.Drawing.Color.Black
        Me.Line27.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line27.Border.RightColor = System.Drawing.Color.Black
        Me.Line27.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line27.Border.TopColor = System.Drawing.Color.Black
        Me.Line27.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line27.Height = 0.23!
        Me.Line27.Left = 5.6!
        Me.Line27.LineWeight = 1.0!
        Me.Line27.Name = "Line27"
        Me.Line27.Top = 0!
        Me.Line27.Width = 0!
        Me.Line27.X1 = 5.6!
        Me.Line27.X2 = 5.6!
        Me.Line27.Y1 = 0!
        Me.Line27.Y2 = 0.23!
        '
        'Line28
        '
        Me.Line28.Border.BottomColor = System.Drawing.Color.Black
        Me.Line28.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line28.Border.LeftColor = System.Drawing.Color.Black
        Me.Line28.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line28.Border.RightColor = System.Drawing.Color.Black
        Me.Line28.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line28.Border.TopColor = System.Drawing.Color.Black
        Me.Line28.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line28.Height = 0.23!
        Me.Line28.Left = 5.9!
        Me.Line28.LineWeight = 1.0!
        Me.Line28.Name = "Line28"
        Me.Line28.Top = 0!
        Me.Line28.Width = 0!
        Me.Line28.X1 = 5.9!
        Me.Line28.X2 = 5.9!
        Me.Line28.Y1 = 0!
        Me.Line28.Y2 = 0.23!
        '
        'Line29
        '
        Me.Line29.Border.BottomColor = System.Drawing.Color.Black
        Me.Line29.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line29.Border.LeftColor = System.Drawing.Color.Black
        Me.Line29.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line29.Border.RightColor = System.Drawing.Color.Black
        Me.Line29.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line29.Border.TopColor = System.Drawing.Color.Black
        Me.Line29.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line29.Height = 0.23!
        Me.Line29.Left = 6.19!
        Me.Line29.LineWeight = 1.0!
        Me.Line29.Name = "Line29"
        Me.Line29.Top = 0!
        Me.Line29.Width = 0!
        Me.Line29.X1 = 6.19!
        Me.Line29.X2 = 6.19!
        Me.Line29.Y1 = 0!
        Me.Line29.Y2 = 0.23!
        '
        'Line30
        '
        Me.Line30.Border.BottomColor = System.Drawing.Color.Black
        Me.Line30.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line30.Border.LeftColor = System.Drawing.Color.Black
        Me.Line30.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line30.Border.RightColor = System.Drawing.Color.Black
        Me.Line30.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line30.Border.TopColor = System.Drawing.Color.Black
        Me.Line30.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line30.Height = 0.23!
        Me.Line30.Left = 6.48!
        Me.Line30.LineWeight = 1.0!
        Me.Line30.Name = "Line30"
        Me.Line30.Top = 0!
        Me.Line30.Width = 0!
        Me.Line30.X1 = 6.48!
        Me.Line30.X2 = 6.48!
        Me.Line30.Y1 = 0!
        Me.Line30.Y2 = 0.23!
        '
        'Line31
        '
        Me.Line31.Border.BottomColor = System.Drawing.Color.Black
        Me.Line31.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line31.Border.LeftColor = System.Drawing.Color.Black
        Me.Line31.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line31.Border.RightColor = System.Drawing.Color.Black
        Me.Line31.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line31.Border.TopColor = System.Drawing.Color.Black
        Me.Line31.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line31.Height = 0.23!
        Me.Line31.Left = 6.77!
        Me.Line31.LineWeight = 1.0!
        Me.Line31.Name = "Line31"
        Me.Line31.Top = 0!
        Me.Line31.Width = 0!
        Me.Line31.X1 = 6.77!
        Me.Line31.X2 = 6.77!
        Me.Line31.Y1 = 0!
        Me.Line31.Y2 = 0.23!
        '
        'Line32
        '
        Me.Line32.Border.BottomColor = System.Drawing.Color.Black
        Me.Line32.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line32.Border.LeftColor = System.Drawing.Color.Black
        Me.Line32.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line32.Border.RightColor = System.Drawing.Color.Black
        Me.Line32.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line32.Border.TopColor = System.Drawing.Color.Black
        Me.Line32.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line32.Height = 0.23!
        Me.Line32.Left = 7.06!
        Me.Line32.LineWeight = 1.0!
        Me.Line32.Name = "Line32"
        Me.Line32.Top = 0!
        Me.Line32.Width = 0!
        Me.Line32.X1 = 7.06!
        Me.Line32.X2 = 7.06!
        Me.Line32.Y1 = 0!
        Me.Line32.Y2 = 0.23!
        '
        'Line33
        '
        Me.Line33.Border.BottomColor = System.Drawing.Color.Black
        Me.Line33.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line33.Border.LeftColor = System.Drawing.Color.Black
        Me.Line33.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line33.Border.RightColor = System.Drawing.Color.Black
        Me.Line33.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line33.Border.TopColor = System.Drawing.Color.Black
        Me.Line33.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line33.Height = 0.23!
        Me.Line33.Left = 7.35!
        Me.Line33.LineWeight = 1.0!
        Me.Line33.Name = "Line33"
        Me.Line33.Top = 0!
        Me.Line33.Width = 0!
        Me.Line33.X1 = 7.35!
        Me.Line33.X2 = 7.35!
        Me.Line33.Y1 = 0!
        Me.Line33.Y2 = 0.23!
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
    End Sub
    Friend WithEvents Detail As DataDynamics.ActiveReports.Detail
    Friend WithEvents text_B As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Mo As DataDynamics.ActiveReports.TextBox
    Friend WithEvents textTiming As DataDynamics.ActiveReports.TextBox
    Friend WithEvents textProduct As DataDynamics.ActiveReports.TextBox
    Friend WithEvents textRate As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_N As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_P As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_K As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_S As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Ca As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Mg As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Zn As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Cu As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Mn As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Fe As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Line19 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line20 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line21 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line22 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line23 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line24 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line25 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line26 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line27 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line28 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line29 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line30 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line31 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line32 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line33 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line34 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line36 As DataDynamics.ActiveReports.Line
    Friend WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
    Friend WithEvents GroupHeader As DataDynamics.ActiveReports.GroupHeader
    Friend WithEvents txtRecommendationTitle As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Line2 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label23 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label16 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label7 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label17 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label18 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label20 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label21 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label22 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label24 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label25 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label26 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label27 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label28 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label29 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label30 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label31 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label32 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line37 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line38 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line39 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line40 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line41 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line42 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line43 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line44 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line45 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line46 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line47 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line48 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line49 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line50 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line51 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line52 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line53 As DataDynamics.ActiveReports.Line
    Friend WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader
    Friend WithEvents Line3 As DataDynamics.ActiveReports.Line
    Friend WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
    Friend WithEvents TextBox16 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox17 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox4 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox6 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox7 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox8 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox9 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox10 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox11 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox12 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox13 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox14 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox15 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Line5 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line6 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line7 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line8 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line9 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line10 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line11 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line12 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line13 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line14 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line15 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line16 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line17 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line18 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line35 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line54 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line55 As DataDynamics.ActiveReports.Line
    Friend WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Friend WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Friend WithEvents GroupFooter As DataDynamics.ActiveReports.GroupFooter
    Friend WithEvents TextBox1 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox2 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox3 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox5 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox18 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox19 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox20 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox21 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox22 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox23 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox24 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox25 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox26 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Line1 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line4 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line56 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line57 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line58 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line59 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line60 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line61 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line62 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line63 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line64 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line65 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line66 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line67 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line68 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line69 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line70 As DataDynamics.ActiveReports.Line
    Friend WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter

    ''' <summary>
    ''' Grand-total boxes for Ca to Fe and the column rules of the grand-total footer, then the
    ''' section list.
    ''' </summary>
    Private Sub InitializeComponentPart4()
        Me.TextBox21.Height = 0.188!
        Me.TextBox21.Left = 5.31!
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Style = "color: Black; text-align: right; font-weight: bold; font-size: 6pt; font-family: Arial; vertical-align: middle; "
        Me.TextBox21.Text = Nothing
        Me.TextBox21.Top = 0.0!
        Me.TextBox21.Width = 0.27!
        Me.TextBox22.Height = 0.188!
        Me.TextBox22.Left = 5.6!
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Style = "color: Black; text-align: right; font-weight: bold; font-size: 6pt; font-family: Arial; vertical-align: middle; "
        Me.TextBox22.Text = Nothing
        Me.TextBox22.Top = 0.0!
        Me.TextBox22.Width = 0.27!
        Me.TextBox23.Height = 0.188!
        Me.TextBox23.Left = 5.9!
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Style = "color: Black; text-align: right; font-weight: bold; font-size: 6pt; font-family: Arial; vertical-align: middle; "
        Me.TextBox23.Text = Nothing
        Me.TextBox23.Top = 0.0!
        Me.TextBox23.Width = 0.27!
        Me.TextBox24.Height = 0.188!
        Me.TextBox24.Left = 6.19!
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Style = "color: Black; text-align: right; font-weight: bold; font-size: 6pt; font-family: Arial; vertical-align: middle; "
        Me.TextBox24.Text = Nothing
        Me.TextBox24.Top = 0.0!
        Me.TextBox24.Width = 0.27!
        Me.TextBox25.Height = 0.188!
        Me.TextBox25.Left = 6.48!
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Style = "color: Black; text-align: right; font-weight: bold; font-size: 6pt; font-family: Arial; vertical-align: middle; "
        Me.TextBox25.Text = Nothing
        Me.TextBox25.Top = 0.0!
        Me.TextBox25.Width = 0.27!
        Me.TextBox26.Height = 0.188!
        Me.TextBox26.Left = 6.77!
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Style = "color: Black; text-align: right; font-weight: bold; font-size: 6pt; font-family: Arial; vertical-align: middle; "
        Me.TextBox26.Text = Nothing
        Me.TextBox26.Top = 0.0!
        Me.TextBox26.Width = 0.27!
        Me.Line1.Name = "Line1"
        Me.Line1.X1 = 0.02!
        Me.Line1.X2 = 7.65!
        Me.Line1.Y1 = 0.0!
        Me.Line1.Y2 = 0.0!
        Me.Line4.Name = "Line4"
        Me.Line4.X1 = 0.02!
        Me.Line4.X2 = 7.65!
        Me.Line4.Y1 = 0.23!
        Me.Line4.Y2 = 0.23!
        Me.Line56.Name = "Line56"
        Me.Line56.X1 = 0.02!
        Me.Line56.X2 = 0.02!
        Me.Line56.Y1 = 0.0!
        Me.Line56.Y2 = 0.23!
        Me.Line57.Name = "Line57"
        Me.Line57.X1 = 4.15!
        Me.Line57.X2 = 4.15!
        Me.Line57.Y1 = 0.0!
        Me.Line57.Y2 = 0.23!
        Me.Line58.Name = "Line58"
        Me.Line58.X1 = 4.44!
        Me.Line58.X2 = 4.44!
        Me.Line58.Y1 = 0.0!
        Me.Line58.Y2 = 0.23!
        Me.Line59.Name = "Line59"
        Me.Line59.X1 = 4.73!
        Me.Line59.X2 = 4.73!
        Me.Line59.Y1 = 0.0!
        Me.Line59.Y2 = 0.23!
        Me.Line60.Name = "Line60"
        Me.Line60.X1 = 5.02!
        Me.Line60.X2 = 5.02!
        Me.Line60.Y1 = 0.0!
        Me.Line60.Y2 = 0.23!
        Me.Line61.Name = "Line61"
        Me.Line61.X1 = 5.3125!
        Me.Line61.X2 = 5.3125!
        Me.Line61.Y1 = 0.0!
        Me.Line61.Y2 = 0.23!
        Me.Line62.Name = "Line62"
        Me.Line62.X1 = 5.6!
        Me.Line62.X2 = 5.6!
        Me.Line62.Y1 = 0.0!
        Me.Line62.Y2 = 0.23!
        Me.Line63.Name = "Line63"
        Me.Line63.X1 = 5.9!
        Me.Line63.X2 = 5.9!
        Me.Line63.Y1 = 0.0!
        Me.Line63.Y2 = 0.23!
        Me.Line64.Name = "Line64"
        Me.Line64.X1 = 6.1875!
        Me.Line64.X2 = 6.1875!
        Me.Line64.Y1 = 0.0!
        Me.Line64.Y2 = 0.23!
        Me.Line65.Name = "Line65"
        Me.Line65.X1 = 6.48!
        Me.Line65.X2 = 6.48!
        Me.Line65.Y1 = 0.0!
        Me.Line65.Y2 = 0.23!
        Me.Line66.Name = "Line66"
        Me.Line66.X1 = 6.77!
        Me.Line66.X2 = 6.77!
        Me.Line66.Y1 = 0.0!
        Me.Line66.Y2 = 0.23!
        Me.Line67.Name = "Line67"
        Me.Line67.X1 = 7.0625!
        Me.Line67.X2 = 7.0625!
        Me.Line67.Y1 = 0.0!
        Me.Line67.Y2 = 0.23!
        Me.Line68.Name = "Line68"
        Me.Line68.X1 = 7.35!
        Me.Line68.X2 = 7.35!
        Me.Line68.Y1 = 0.0!
        Me.Line68.Y2 = 0.23!
        Me.Line69.Name = "Line69"
        Me.Line69.X1 = 7.65!
        Me.Line69.X2 = 7.65!
        Me.Line69.Y1 = 0.0!
        Me.Line69.Y2 = 0.23!
        Me.Line70.Name = "Line70"
        Me.Line70.X1 = 4.16!
        Me.Line70.X2 = 4.16!
        Me.Line70.Y1 = 0.0!
        Me.Line70.Y2 = 0.23!
        '
        'ReportFooter
        '
        Me.ReportFooter.Height = 0.0!
        Me.ReportFooter.Name = "ReportFooter"
        '
        'rptHortiNutrientTiming
        '
        Me.MasterReport = False
        Me.PrintWidth = 7.67!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.GroupHeader)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.GroupFooter)
        Me.Sections.Add(Me.PageFooter)
        Me.Sections.Add(Me.ReportFooter)
        CType(Me.text_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Mo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.textTiming, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.textProduct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.textRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_N, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_P, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_K, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Ca, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Mg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Zn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Cu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Mn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Fe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRecommendationTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
End Class
