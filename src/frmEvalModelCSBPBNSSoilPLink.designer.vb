<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEvalModelCSBPBNSSoilPLink
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents grdParameters As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents chtSoilPLink As C1.Win.C1Chart.C1Chart
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboRecommendation As System.Windows.Forms.ComboBox
    Friend WithEvents lblMeasured As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chtSoilPLink = New C1.Win.C1Chart.C1Chart
        Me.grdParameters = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.btnClose = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.cboRecommendation = New System.Windows.Forms.ComboBox
        Me.lblMeasured = New System.Windows.Forms.Label
        CType(Me.chtSoilPLink, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdParameters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chtSoilPLink
        '
        Me.chtSoilPLink.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chtSoilPLink.Location = New System.Drawing.Point(8, 164)
        Me.chtSoilPLink.Name = "chtSoilPLink"
        Me.chtSoilPLink.PropBag = "<?xml version=""1.0""?><Chart2DPropBag Version=""1.0.20071.17032""><StyleCollection" & _
            "><NamedStyle Name=""Area.default"" ParentName=""Control"" StyleData=""Border=None,C" & _
            "ontrol,1;AlignVert=Top;"" /><NamedStyle Name=""Control"" ParentName=""Control.defaul" & _
            "t"" /><NamedStyle Name=""AxisY2"" ParentName=""Area"" StyleData=""Rotation=Rotate90;" & _
            "AlignHorz=Far;AlignVert=Center;"" /><NamedStyle Name=""Footer"" ParentName=""Contro" & _
            "l"" StyleData=""Border=None,Control,1;"" /><NamedStyle Name=""Header"" ParentName=""C" & _
            "ontrol"" StyleData=""Border=None,Control,1;"" /><NamedStyle Name=""Legend"" ParentNa" & _
            "me=""Legend.default"" /><NamedStyle Name=""Area"" ParentName=""Area.default"" /><Nam" & _
            "edStyle Name=""LabelStyleDefault"" ParentName=""LabelStyleDefault.default"" /><Name" & _
            "dStyle Name=""LabelStyleDefault.default"" ParentName=""Control"" StyleData=""Border" & _
            "=None,Control,1;BackColor=Transparent;"" /><NamedStyle Name=""PlotArea"" ParentName" & _
            "=""Area"" StyleData=""Border=None,Control,1;"" /><NamedStyle Name=""Control.default" & _
            """ ParentName="""" StyleData=""ForeColor=ControlText;Border=None,Control,1;BackColo" & _
            "r=Control;"" /><NamedStyle Name=""Legend.default"" ParentName=""Control"" StyleData=" & _
            """Border=None,Black,1;Wrap=False;AlignVert=Top;"" /><NamedStyle Name=""AxisY"" Paren" & _
            "tName=""Area"" StyleData=""Rotation=Rotate270;AlignHorz=Near;AlignVert=Center;"" /><" & _
            "NamedStyle Name=""AxisX"" ParentName=""Area"" StyleData=""Rotation=Rotate0;AlignHorz" & _
            "=Center;AlignVert=Bottom;"" /></StyleCollection><ChartGroupsCollection><ChartGrou" & _
            "p Name=""Group1""><DataSerializer DefaultSet=""True""><DataSeriesCollection><DataSe" & _
            "riesSerializer><LineStyle Color=""DarkGoldenrod"" /><SymbolStyle Color=""Coral"" Shap" & _
            "e=""Box"" /><SeriesLabel>series 0</SeriesLabel><X>1;2;3;4;5</X><Y>20;22;19;24;25</Y" & _
            "><DataTypes>Single;Single;Double;Double;Double</DataTypes><FillStyle /><Histogram" & _
            " /></DataSeriesSerializer><DataSeriesSerializer><LineStyle Color=""DarkGray"" /><Sy" & _
            "mbolStyle Color=""CornflowerBlue"" Shape=""Dot"" /><SeriesLabel>series 1</SeriesLabe" & _
            "l><X>1;2;3;4;5</X><Y>8;12;10;12;15</Y><DataTypes>Single;Single;Double;Double;Doubl" & _
            "e</DataTypes><FillStyle /><Histogram /></DataSeriesSerializer><DataSeriesSerialize" & _
            "r><LineStyle Color=""DarkGreen"" /><SymbolStyle Color=""Cornsilk"" Shape=""Tri"" /><Ser" & _
            "iesLabel>series 2</SeriesLabel><X>1;2;3;4;5</X><Y>10;16;17;15;23</Y><DataTypes>Sin" & _
            "gle;Single;Double;Double;Double</DataTypes><FillStyle /><Histogram /></DataSeriesS" & _
            "erializer><DataSeriesSerializer><LineStyle Color=""DarkKhaki"" /><SymbolStyle Color" & _
            "=""Crimson"" Shape=""Diamond"" /><SeriesLabel>series 3</SeriesLabel><X>1;2;3;4;5</X>" & _
            "<Y>16;19;15;22;18</Y><DataTypes>Single;Single;Double;Double;Double</DataTypes><Fi" & _
            "llStyle /><Histogram /></DataSeriesSerializer></DataSeriesCollection><Highlight /" & _
            "></DataSerializer></ChartGroup><ChartGroup Name=""Group2""><DataSerializer><Highli" & _
            "ght /></DataSerializer></ChartGroup></ChartGroupsCollection><Header Compass=""Nor" & _
            "th"" /><Footer Compass=""South"" /><Legend Compass=""East"" Visible=""False"" /><ChartA" & _
            "rea LocationDefault=""-1, -1"" SizeDefault=""-1, -1""><Margin /></ChartArea><Axes><" & _
            "Axis Max=""5"" Min=""1"" UnitMajor=""1"" UnitMinor=""0.5"" AutoMajor=""True"" AutoMinor=" & _
            """True"" AutoMax=""True"" AutoMin=""True"" Compass=""South"" /><Axis Max=""26"" Min=""8""" & _
            " UnitMajor=""2"" UnitMinor=""1"" AutoMajor=""True"" AutoMinor=""True"" AutoMax=""True"" A" & _
            "utoMin=""True"" Compass=""West"" /><Axis Max=""0"" Min=""0"" UnitMajor=""0"" UnitMinor=""" & _
            "0"" AutoMajor=""True"" AutoMinor=""True"" AutoMax=""True"" AutoMin=""True"" Compass=""Ea" & _
            "st"" /></Axes><AutoLabelArrangement /></Chart2DPropBag>"
        Me.chtSoilPLink.Size = New System.Drawing.Size(556, 352)
        Me.chtSoilPLink.TabIndex = 4
        '
        'grdParameters
        '
        Me.grdParameters.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdParameters.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.grdParameters.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdParameters.ColumnInfo = "3,1,0,0,0,90,Columns:0{Width:120;AllowEditing:False;Style:""DataType:System.Strin" & _
            "g;TextAlign:CenterCenter;"";StyleFixed:""TextAlign:CenterCenter;"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Width:160;Caption:""Fertilizer P added (" & _
            "kg/ha)"";Style:""DataType:System.String;TextAlign:CenterCenter;"";StyleFixed:""Text" & _
            "Align:CenterCenter;"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "2{Width:160;Caption:""Estimated Colwell P (mg/kg)"";AllowEditing:False;" & _
            "Style:""DataType:System.String;TextAlign:CenterCenter;"";StyleFixed:""TextAlign:Ce" & _
            "nterCenter;"";}" & Global.Microsoft.VisualBasic.ChrW(9) & ""
        Me.grdParameters.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.grdParameters.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveDown
        Me.grdParameters.Location = New System.Drawing.Point(8, 36)
        Me.grdParameters.Name = "grdParameters"
        Me.grdParameters.Rows.Count = 7
        Me.grdParameters.Rows.DefaultSize = 17
        Me.grdParameters.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdParameters.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grdParameters.ShowSort = False
        Me.grdParameters.Size = New System.Drawing.Size(444, 124)
        Me.grdParameters.StyleInfo = "Normal{Font:Microsoft Sans Serif, 8.25pt;Border:Raised,1,Black,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Alternate{BackColor:Info;}" & _
            Global.Microsoft.VisualBasic.ChrW(9) & "Fixed{BackColor:Control;ForeColor:ControlText;Border:Flat,1,ControlDark,Both;}" & _
            Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Focus{}" & _
            Global.Microsoft.VisualBasic.ChrW(9) & "Editor{}" & Global.Microsoft.VisualBasic.ChrW(9) & "Search{BackColor:Highlight;ForeColor:HighlightText;}" & _
            Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & "NewRow{}" & _
            Global.Microsoft.VisualBasic.ChrW(9) & "EmptyArea{BackColor:Control;Border:Flat,1,ControlDarkDark,Both;}" & _
            Global.Microsoft.VisualBasic.ChrW(9) & "SelectedColumnHeader{}" & Global.Microsoft.VisualBasic.ChrW(9) & "SelectedRowHeader{}" & _
            Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black;ForeColor:White;}" & _
            Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & _
            Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & _
            Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & _
            Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & _
            Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & _
            Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.grdParameters.TabIndex = 2
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(488, 8)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "&Close"
        '
        'Label5
        '
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label5.Location = New System.Drawing.Point(8, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Paddock section"
        '
        'cboRecommendation
        '
        Me.cboRecommendation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRecommendation.Location = New System.Drawing.Point(96, 8)
        Me.cboRecommendation.Name = "cboRecommendation"
        Me.cboRecommendation.Size = New System.Drawing.Size(108, 21)
        Me.cboRecommendation.TabIndex = 1
        '
        'lblMeasured
        '
        Me.lblMeasured.Location = New System.Drawing.Point(380, 56)
        Me.lblMeasured.Name = "lblMeasured"
        Me.lblMeasured.Size = New System.Drawing.Size(68, 16)
        Me.lblMeasured.TabIndex = 3
        Me.lblMeasured.Text = "(measured)"
        Me.lblMeasured.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmEvalModelCSBPBNSSoilPLink
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(572, 522)
        Me.Controls.Add(Me.lblMeasured)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cboRecommendation)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.grdParameters)
        Me.Controls.Add(Me.chtSoilPLink)
        Me.Name = "frmEvalModelCSBPBNSSoilPLink"
        Me.ShowInTaskbar = False
        Me.Text = "Soil P link"
        CType(Me.chtSoilPLink, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdParameters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
