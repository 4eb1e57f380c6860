Partial Public Class rptHortiNutrientSupplied
    Inherits DataDynamics.ActiveReports.ActiveReport3

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptHortiNutrientSupplied))
        Me.textSum_K.DataField = "Kilograms"
        Me.textSum_K.Height = 0.1875!
        Me.textSum_K.Left = 4.73!
        Me.textSum_K.Name = "textSum_K"
        Me.textSum_K.OutputFormat = resources.GetString("textSum_K.OutputFormat")
        Me.textSum_K.Style = "ddo-char-set: 1; text-align: right; font-weight: bold; font-size: 6pt; vertical" & _
            "-align: middle; "
        Me.textSum_K.Text = Nothing
        Me.textSum_K.Top = 0!
        Me.textSum_K.Width = 0.27!
        Me.textSum_S.Border.BottomColor = System.Drawing.Color.Black
        Me.textSum_S.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_S.Border.LeftColor = System.Drawing.Color.Black
        Me.textSum_S.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_S.Border.RightColor = System.Drawing.Color.Black
        Me.textSum_S.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_S.Border.TopColor = System.Drawing.Color.Black
        Me.textSum_S.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_S.DataField = "Kilograms"
        Me.textSum_S.Height = 0.1875!
        Me.textSum_S.Left = 5.02!
        Me.textSum_S.Name = "textSum_S"
        Me.textSum_S.OutputFormat = resources.GetString("textSum_S.OutputFormat")
        Me.textSum_S.Style = "ddo-char-set: 1; text-align: right; font-weight: bold; font-size: 6pt; vertical" & _
            "-align: middle; "
        Me.textSum_S.Text = Nothing
        Me.textSum_S.Top = 0!
        Me.textSum_S.Width = 0.27!
        Me.textSum_Ca.Border.BottomColor = System.Drawing.Color.Black
        Me.textSum_Ca.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_Ca.Border.LeftColor = System.Drawing.Color.Black
        Me.textSum_Ca.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_Ca.Border.RightColor = System.Drawing.Color.Black
        Me.textSum_Ca.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_Ca.Border.TopColor = System.Drawing.Color.Black
        Me.textSum_Ca.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_Ca.DataField = "Kilograms"
        Me.textSum_Ca.Height = 0.1875!
        Me.textSum_Ca.Left = 5.31!
        Me.textSum_Ca.Name = "textSum_Ca"
        Me.textSum_Ca.OutputFormat = resources.GetString("textSum_Ca.OutputFormat")
        Me.textSum_Ca.Style = "ddo-char-set: 1; text-align: right; font-weight: bold; font-size: 6pt; vertical" & _
            "-align: middle; "
        Me.textSum_Ca.Text = Nothing
        Me.textSum_Ca.Top = 0!
        Me.textSum_Ca.Width = 0.27!
        Me.textSum_Mg.Border.BottomColor = System.Drawing.Color.Black
        Me.textSum_Mg.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_Mg.Border.LeftColor = System.Drawing.Color.Black
        Me.textSum_Mg.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_Mg.Border.RightColor = System.Drawing.Color.Black
        Me.textSum_Mg.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_Mg.Border.TopColor = System.Drawing.Color.Black
        Me.textSum_Mg.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_Mg.DataField = "Kilograms"
        Me.textSum_Mg.Height = 0.1875!
        Me.textSum_Mg.Left = 5.6!
        Me.textSum_Mg.Name = "textSum_Mg"
        Me.textSum_Mg.OutputFormat = resources.GetString("textSum_Mg.OutputFormat")
        Me.textSum_Mg.Style = "ddo-char-set: 1; text-align: right; font-weight: bold; font-size: 6pt; vertical" & _
            "-align: middle; "
        Me.textSum_Mg.Text = Nothing
        Me.textSum_Mg.Top = 0!
        Me.textSum_Mg.Width = 0.27!
        Me.textSum_Zn.Border.BottomColor = System.Drawing.Color.Black
        Me.textSum_Zn.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_Zn.Border.LeftColor = System.Drawing.Color.Black
        Me.textSum_Zn.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_Zn.Border.RightColor = System.Drawing.Color.Black
        Me.textSum_Zn.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_Zn.Border.TopColor = System.Drawing.Color.Black
        Me.textSum_Zn.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_Zn.DataField = "Kilograms"
        Me.textSum_Zn.Height = 0.1875!
        Me.textSum_Zn.Left = 5.9!
        Me.textSum_Zn.Name = "textSum_Zn"
        Me.textSum_Zn.OutputFormat = resources.GetString("textSum_Zn.OutputFormat")
        Me.textSum_Zn.Style = "ddo-char-set: 1; text-align: right; font-weight: bold; font-size: 6pt; vertical" & _
            "-align: middle; "
        Me.textSum_Zn.Text = Nothing
        Me.textSum_Zn.Top = 0!
        Me.textSum_Zn.Width = 0.27!
        Me.textSum_Cu.Border.BottomColor = System.Drawing.Color.Black
        Me.textSum_Cu.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_Cu.Border.LeftColor = System.Drawing.Color.Black
        Me.textSum_Cu.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_Cu.Border.RightColor = System.Drawing.Color.Black
        Me.textSum_Cu.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_Cu.Border.TopColor = System.Drawing.Color.Black
        Me.textSum_Cu.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_Cu.DataField = "Kilograms"
        Me.textSum_Cu.Height = 0.1875!
        Me.textSum_Cu.Left = 6.19!
        Me.textSum_Cu.Name = "textSum_Cu"
        Me.textSum_Cu.OutputFormat = resources.GetString("textSum_Cu.OutputFormat")
        Me.textSum_Cu.Style = "ddo-char-set: 1; text-align: right; font-weight: bold; font-size: 6pt; vertical" & _
            "-align: middle; "
        Me.textSum_Cu.Text = Nothing
        Me.textSum_Cu.Top = 0!
        Me.textSum_Cu.Width = 0.27!
        Me.textSum_Mn.Border.BottomColor = System.Drawing.Color.Black
        Me.textSum_Mn.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_Mn.Border.LeftColor = System.Drawing.Color.Black
        Me.textSum_Mn.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_Mn.Border.RightColor = System.Drawing.Color.Black
        Me.textSum_Mn.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_Mn.Border.TopColor = System.Drawing.Color.Black
        Me.textSum_Mn.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_Mn.DataField = "Kilograms"
        Me.textSum_Mn.Height = 0.1875!
        Me.textSum_Mn.Left = 6.48!
        Me.textSum_Mn.Name = "textSum_Mn"
        Me.textSum_Mn.OutputFormat = resources.GetString("textSum_Mn.OutputFormat")
        Me.textSum_Mn.Style = "ddo-char-set: 1; text-align: right; font-weight: bold; font-size: 6pt; vertical" & _
            "-align: middle; "
        Me.textSum_Mn.Text = Nothing
        Me.textSum_Mn.Top = 0!
        Me.textSum_Mn.Width = 0.27!
        Me.textSum_Fe.Border.BottomColor = System.Drawing.Color.Black
        Me.textSum_Fe.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_Fe.Border.LeftColor = System.Drawing.Color.Black
        Me.textSum_Fe.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_Fe.Border.RightColor = System.Drawing.Color.Black
        Me.textSum_Fe.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_Fe.Border.TopColor = System.Drawing.Color.Black
        Me.textSum_Fe.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_Fe.DataField = "Kilograms"
        Me.textSum_Fe.Height = 0.1875!
        Me.textSum_Fe.Left = 6.77!
        Me.textSum_Fe.Name = "textSum_Fe"
        Me.textSum_Fe.OutputFormat = resources.GetString("textSum_Fe.OutputFormat")
        Me.textSum_Fe.Style = "ddo-char-set: 1; text-align: right; font-weight: bold; font-size: 6pt; vertical" & _
            "-align: middle; "
        Me.textSum_Fe.Text = Nothing
        Me.textSum_Fe.Top = 0!
        Me.textSum_Fe.Width = 0.27!
        Me.textSum_B.Border.BottomColor = System.Drawing.Color.Black
        Me.textSum_B.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_B.Border.LeftColor = System.Drawing.Color.Black
        Me.textSum_B.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_B.Border.RightColor = System.Drawing.Color.Black
        Me.textSum_B.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_B.Border.TopColor = System.Drawing.Color.Black
        Me.textSum_B.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_B.DataField = "Kilograms"
        Me.textSum_B.Height = 0.188!
        Me.textSum_B.Left = 7.06!
        Me.textSum_B.Name = "textSum_B"
        Me.textSum_B.OutputFormat = resources.GetString("textSum_B.OutputFormat")
        Me.textSum_B.Style = "ddo-char-set: 1; text-align: right; font-weight: bold; font-size: 6pt; vertical" & _
            "-align: middle; "
        Me.textSum_B.Text = Nothing
        Me.textSum_B.Top = 0!
        Me.textSum_B.Width = 0.27!
        Me.textSum_Mo.Border.BottomColor = System.Drawing.Color.Black
        Me.textSum_Mo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_Mo.Border.LeftColor = System.Drawing.Color.Black
        Me.textSum_Mo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_Mo.Border.RightColor = System.Drawing.Color.Black
        Me.textSum_Mo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_Mo.Border.TopColor = System.Drawing.Color.Black
        Me.textSum_Mo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.textSum_Mo.DataField = "Kilograms"
        Me.textSum_Mo.Height = 0.188!
        Me.textSum_Mo.Left = 7.35!
        Me.textSum_Mo.Name = "textSum_Mo"
        Me.textSum_Mo.OutputFormat = resources.GetString("textSum_Mo.OutputFormat")
        Me.textSum_Mo.Style = "ddo-char-set: 1; text-align: right; font-weight: bold; font-size: 6pt; vertical" & _
            "-align: middle; "
        Me.textSum_Mo.Text = Nothing
        Me.textSum_Mo.Top = 0!
        Me.textSum_Mo.Width = 0.27!
        Me.Line36.Border.BottomColor = System.Drawing.Color.Black
        Me.Line36.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line36.Border.LeftColor = System.Drawing.Color.Black
        Me.Line36.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line36.Border.RightColor = System.Drawing.Color.Black
        Me.Line36.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line36.Border.TopColor = System.Drawing.Color.Black
        Me.Line36.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line36.Height = 0.21!
        Me.Line36.Left = 0.02!
        Me.Line36.LineWeight = 1.0!
        Me.Line36.Name = "Line36"
        Me.Line36.Top = 0!
        Me.Line36.Width = 0!
        Me.Line36.X1 = 0.02!
        Me.Line36.X2 = 0.02!
        Me.Line36.Y1 = 0!
        Me.Line36.Y2 = 0.21!
        Me.Line37.Border.BottomColor = System.Drawing.Color.Black
        Me.Line37.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line37.Border.LeftColor = System.Drawing.Color.Black
        Me.Line37.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line37.Border.RightColor = System.Drawing.Color.Black
        Me.Line37.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line37.Border.TopColor = System.Drawing.Color.Black
        Me.Line37.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line37.Height = 0.21!
        Me.Line37.Left = 2.3!
        Me.Line37.LineWeight = 1.0!
        Me.Line37.Name = "Line37"
        Me.Line37.Top = 0!
        Me.Line37.Width = 0!
        Me.Line37.X1 = 2.3!
        Me.Line37.X2 = 2.3!
        Me.Line37.Y1 = 0!
        Me.Line37.Y2 = 0.21!
        Me.Line43.Border.BottomColor = System.Drawing.Color.Black
        Me.Line43.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line43.Border.LeftColor = System.Drawing.Color.Black
        Me.Line43.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line43.Border.RightColor = System.Drawing.Color.Black
        Me.Line43.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line43.Border.TopColor = System.Drawing.Color.Black
        Me.Line43.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line43.Height = 0.21!
        Me.Line43.Left = 3.84!
        Me.Line43.LineWeight = 1.0!
        Me.Line43.Name = "Line43"
        Me.Line43.Top = 0!
        Me.Line43.Width = 0!
        Me.Line43.X1 = 3.84!
        Me.Line43.X2 = 3.84!
        Me.Line43.Y1 = 0!
        Me.Line43.Y2 = 0.21!
        Me.Line53.Border.BottomColor = System.Drawing.Color.Black
        Me.Line53.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line53.Border.LeftColor = System.Drawing.Color.Black
        Me.Line53.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line53.Border.RightColor = System.Drawing.Color.Black
        Me.Line53.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line53.Border.TopColor = System.Drawing.Color.Black
        Me.Line53.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line53.Height = 0.21!
        Me.Line53.Left = 4.15!
        Me.Line53.LineWeight = 1.0!
        Me.Line53.Name = "Line53"
        Me.Line53.Top = 0!
        Me.Line53.Width = 0!
        Me.Line53.X1 = 4.15!
        Me.Line53.X2 = 4.15!
        Me.Line53.Y1 = 0!
        Me.Line53.Y2 = 0.21!
        Me.Line44.Border.BottomColor = System.Drawing.Color.Black
        Me.Line44.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line44.Border.LeftColor = System.Drawing.Color.Black
        Me.Line44.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line44.Border.RightColor = System.Drawing.Color.Black
        Me.Line44.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line44.Border.TopColor = System.Drawing.Color.Black
        Me.Line44.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line44.Height = 0.21!
        Me.Line44.Left = 4.44!
        Me.Line44.LineWeight = 1.0!
        Me.Line44.Name = "Line44"
        Me.Line44.Top = 0!
        Me.Line44.Width = 0!
        Me.Line44.X1 = 4.44!
        Me.Line44.X2 = 4.44!
        Me.Line44.Y1 = 0!
        Me.Line44.Y2 = 0.21!
        Me.Line45.Border.BottomColor = System.Drawing.Color.Black
        Me.Line45.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line45.Border.LeftColor = System.Drawing.Color.Black
        Me.Line45.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line45.Border.RightColor = System.Drawing.Color.Black
        Me.Line45.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line45.Border.TopColor = System.Drawing.Color.Black
        Me.Line45.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line45.Height = 0.21!
        Me.Line45.Left = 4.73!
        Me.Line45.LineWeight = 1.0!
        Me.Line45.Name = "Line45"
        Me.Line45.Top = 0!
        Me.Line45.Width = 0!
        Me.Line45.X1 = 4.73!
        Me.Line45.X2 = 4.73!
        Me.Line45.Y1 = 0!
        Me.Line45.Y2 = 0.21!
        Me.Line46.Border.BottomColor = System.Drawing.Color.Black
        Me.Line46.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line46.Border.LeftColor = System.Drawing.Color.Black
        Me.Line46.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line46.Border.RightColor = System.Drawing.Color.Black
        Me.Line46.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line46.Border.TopColor = System.Drawing.Color.Black
        Me.Line46.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line46.Height = 0.21!
        Me.Line46.Left = 5.02!
        Me.Line46.LineWeight = 1.0!
        Me.Line46.Name = "Line46"
        Me.Line46.Top = 0!
        Me.Line46.Width = 0!
        Me.Line46.X1 = 5.02!
        Me.Line46.X2 = 5.02!
        Me.Line46.Y1 = 0!
        Me.Line46.Y2 = 0.21!
        Me.Line47.Border.BottomColor = System.Drawing.Color.Black
        Me.Line47.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line47.Border.LeftColor = System.Drawing.Color.Black
        Me.Line47.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line47.Border.RightColor = System.Drawing.Color.Black
        Me.Line47.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line47.Border.TopColor = System.Drawing.Color.Black
        Me.Line47.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line47.Height = 0.21!
        Me.Line47.Left = 5.31!
        Me.Line47.LineWeight = 1.0!
        Me.Line47.Name = "Line47"
        Me.Line47.Top = 0!
        Me.Line47.Width = 0!
        Me.Line47.X1 = 5.31!
        Me.Line47.X2 = 5.31!
        Me.Line47.Y1 = 0!
        Me.Line47.Y2 = 0.21!
        Me.Line38.Border.BottomColor = System.Drawing.Color.Black
        Me.Line38.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line38.Border.LeftColor = System.Drawing.Color.Black
        Me.Line38.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line38.Border.RightColor = System.Drawing.Color.Black
        Me.Line38.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line38.Border.TopColor = System.Drawing.Color.Black
        Me.Line38.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line38.Height = 0.21!
        Me.Line38.Left = 5.6!
        Me.Line38.LineWeight = 1.0!
        Me.Line38.Name = "Line38"
        Me.Line38.Top = 0!
        Me.Line38.Width = 0!
        Me.Line38.X1 = 5.6!
        Me.Line38.X2 = 5.6!
        Me.Line38.Y1 = 0!
        Me.Line38.Y2 = 0.21!
        Me.Line39.Border.BottomColor = System.Drawing.Color.Black
        Me.Line39.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line39.Border.LeftColor = System.Drawing.Color.Black
        Me.Line39.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line39.Border.RightColor = System.Drawing.Color.Black
        Me.Line39.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line39.Border.TopColor = System.Drawing.Color.Black
        Me.Line39.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line39.Height = 0.21!
        Me.Line39.Left = 5.9!
        Me.Line39.LineWeight = 1.0!
        Me.Line39.Name = "Line39"
        Me.Line39.Top = 0!
        Me.Line39.Width = 0!
        Me.Line39.X1 = 5.9!
        Me.Line39.X2 = 5.9!
        Me.Line39.Y1 = 0!
        Me.Line39.Y2 = 0.21!
        Me.Line40.Border.BottomColor = System.Drawing.Color.Black
        Me.Line40.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line40.Border.LeftColor = System.Drawing.Color.Black
        Me.Line40.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line40.Border.RightColor = System.Drawing.Color.Black
        Me.Line40.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line40.Border.TopColor = System.Drawing.Color.Black
        Me.Line40.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line40.Height = 0.21!
        Me.Line40.Left = 6.19!
        Me.Line40.LineWeight = 1.0!
        Me.Line40.Name = "Line40"
        Me.Line40.Top = 0!
        Me.Line40.Width = 0!
        Me.Line40.X1 = 6.19!
        Me.Line40.X2 = 6.19!
        Me.Line40.Y1 = 0!
        Me.Line40.Y2 = 0.21!
        Me.Line48.Border.BottomColor = System.Drawing.Color.Black
        Me.Line48.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line48.Border.LeftColor = System.Drawing.Color.Black
        Me.Line48.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line48.Border.RightColor = System.Drawing.Color.Black
        Me.Line48.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line48.Border.TopColor = System.Drawing.Color.Black
        Me.Line48.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line48.Height = 0.21!
        Me.Line48.Left = 6.48!
        Me.Line48.LineWeight = 1.0!
        Me.Line48.Name = "Line48"
        Me.Line48.Top = 0!
        Me.Line48.Width = 0!
        Me.Line48.X1 = 6.48!
        Me.Line48.X2 = 6.48!
        Me.Line48.Y1 = 0!
        Me.Line48.Y2 = 0.21!
        Me.Line41.Border.BottomColor = System.Drawing.Color.Black
        Me.Line41.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line41.Border.LeftColor = System.Drawing.Color.Black
        Me.Line41.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line41.Border.RightColor = System.Drawing.Color.Black
        Me.Line41.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line41.Border.TopColor = System.Drawing.Color.Black
        Me.Line41.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line41.Height = 0.21!
        Me.Line41.Left = 6.77!
        Me.Line41.LineWeight = 1.0!
        Me.Line41.Name = "Line41"
        Me.Line41.Top = 0!
        Me.Line41.Width = 0!
        Me.Line41.X1 = 6.77!
        Me.Line41.X2 = 6.77!
        Me.Line41.Y1 = 0!
        Me.Line41.Y2 = 0.21!
        Me.Line42.Border.BottomColor = System.Drawing.Color.Black
        Me.Line42.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line42.Border.LeftColor = System.Drawing.Color.Black
        Me.Line42.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line42.Border.RightColor = System.Drawing.Color.Black
        Me.Line42.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line42.Border.TopColor = System.Drawing.Color.Black
        Me.Line42.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line42.Height = 0.21!
        Me.Line42.Left = 7.06!
        Me.Line42.LineWeight = 1.0!
        Me.Line42.Name = "Line42"
        Me.Line42.Top = 0!
        Me.Line42.Width = 0!
        Me.Line42.X1 = 7.06!
        Me.Line42.X2 = 7.06!
        Me.Line42.Y1 = 0!
        Me.Line42.Y2 = 0.21!
        Me.Line49.Border.BottomColor = System.Drawing.Color.Black
        Me.Line49.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line49.Border.LeftColor = System.Drawing.Color.Black
        Me.Line49.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line49.Border.RightColor = System.Drawing.Color.Black
        Me.Line49.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line49.Border.TopColor = System.Drawing.Color.Black
        Me.Line49.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line49.Height = 0.21!
        Me.Line49.Left = 7.35!
        Me.Line49.LineWeight = 1.0!
        Me.Line49.Name = "Line49"
        Me.Line49.Top = 0!
        Me.Line49.Width = 0!
        Me.Line49.X1 = 7.35!
        Me.Line49.X2 = 7.35!
        Me.Line49.Y1 = 0!
        Me.Line49.Y2 = 0.21!
        Me.Line50.Border.BottomColor = System.Drawing.Color.Black
        Me.Line50.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line50.Border.LeftColor = System.Drawing.Color.Black
        Me.Line50.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line50.Border.RightColor = System.Drawing.Color.Black
        Me.Line50.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line50.Border.TopColor = System.Drawing.Color.Black
        Me.Line50.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line50.Height = 0.21!
        Me.Line50.Left = 7.65!
        Me.Line50.LineWeight = 1.0!
        Me.Line50.Name = "Line50"
        Me.Line50.Top = 0!
        Me.Line50.Width = 0!
        Me.Line50.X1 = 7.65!
        Me.Line50.X2 = 7.65!
        Me.Line50.Y1 = 0!
        Me.Line50.Y2 = 0.21!
        Me.Line35.Border.BottomColor = System.Drawing.Color.Black
        Me.Line35.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line35.Border.LeftColor = System.Drawing.Color.Black
        Me.Line35.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line35.Border.RightColor = System.Drawing.Color.Black
        Me.Line35.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line35.Border.TopColor = System.Drawing.Color.Black
        Me.Line35.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line35.Height = 0!
        Me.Line35.Left = 0.02!
        Me.Line35.LineWeight = 1.0!
        Me.Line35.Name = "Line35"
        Me.Line35.Top = 0.21!
        Me.Line35.Width = 7.63!
        Me.Line35.X1 = 0.02!
        Me.Line35.X2 = 7.65!
        Me.Line35.Y1 = 0.21!
        Me.Line35.Y2 = 0.21!
        '
        'ReportFooter
        '
        Me.ReportFooter.Height = 0.25!
        Me.ReportFooter.Name = "ReportFooter"
        Me.ReportFooter.Visible = False
        '
        'rptHortiNutrientSupplied
        '
        Me.MasterReport = False
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.PrintWidth = 7.84375!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.GroupHeader)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.GroupFooter)
        Me.Sections.Add(Me.ReportFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule(resources.GetString("$this.StyleSheet"), "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; " & _
                    "font-size: 16pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight: bo" & _
                    "ld; font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; " & _
                    "font-size: 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading3", "Normal"))
        CType(Me.text_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Mo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Fe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Mn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Cu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Zn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Mg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Ca, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_K, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_P, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_N, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.textRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.textProduct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.textTiming, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRecommendationTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_Column1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.textProduct4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.textProduct5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.textProduct6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.textSum_N, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.textSum_P, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.textSum_K, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.textSum_S, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.textSum_Ca, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.textSum_Mg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.textSum_Zn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.textSum_Cu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.textSum_Mn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.textSum_Fe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.textSum_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.textSum_Mo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
