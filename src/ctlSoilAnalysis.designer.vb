<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlSoilAnalysis
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents picture As System.Windows.Forms.PictureBox
    Friend WithEvents chart As C1.Win.C1Chart.C1Chart
    Friend WithEvents groupbox_Axis As System.Windows.Forms.GroupBox
    Friend WithEvents label_AxisFrom As System.Windows.Forms.Label
    Friend WithEvents text_AxisTo As System.Windows.Forms.TextBox
    Friend WithEvents label_AxisTo As System.Windows.Forms.Label
    Friend WithEvents text_AxisFrom As System.Windows.Forms.TextBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.picture = New System.Windows.Forms.PictureBox
        Me.chart = New C1.Win.C1Chart.C1Chart
        Me.groupbox_Axis = New System.Windows.Forms.GroupBox
        Me.label_AxisFrom = New System.Windows.Forms.Label
        Me.text_AxisTo = New System.Windows.Forms.TextBox
        Me.label_AxisTo = New System.Windows.Forms.Label
        Me.text_AxisFrom = New System.Windows.Forms.TextBox
        CType(Me.chart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupbox_Axis.SuspendLayout()
        Me.SuspendLayout()
        '
        'picture
        '
        Me.picture.BackColor = System.Drawing.SystemColors.Window
        Me.picture.Dock = System.Windows.Forms.DockStyle.Top
        Me.picture.Location = New System.Drawing.Point(0, 0)
        Me.picture.Name = "picture"
        Me.picture.Size = New System.Drawing.Size(400, 112)
        Me.picture.TabIndex = 23
        Me.picture.TabStop = False
        '
        'chart
        '
        Me.chart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chart.Location = New System.Drawing.Point(0, 152)
        Me.chart.Name = "chart"
        Me.chart.PropBag = "<?xml version=""1.0""?><Chart2DPropBag Version=""1.0.20073.17281""><StyleCollection>" & _
            "<NamedStyle Name=""Area.default"" ParentName=""Control"" StyleData=""Border=None,Control,1;AlignVert=Top;"" />" & _
            "<NamedStyle Name=""Control"" ParentName=""Control.default"" />" & _
            "<NamedStyle Name=""AxisY2"" ParentName=""Area"" StyleData=""Rotation=Rotate90;AlignHorz=Far;AlignVert=Center;"" />" & _
            "<NamedStyle Name=""Footer"" ParentName=""Control"" StyleData=""Border=None,Control,1;"" />" & _
            "<NamedStyle Name=""Header"" ParentName=""Control"" StyleData=""Border=None,Control,1;"" />" & _
            "<NamedStyle Name=""Legend"" ParentName=""Legend.default"" />" & _
            "<NamedStyle Name=""Area"" ParentName=""Area.default"" />" & _
            "<NamedStyle Name=""LabelStyleDefault"" ParentName=""LabelStyleDefault.default"" />" & _
            "<NamedStyle Name=""LabelStyleDefault.default"" ParentName=""Control"" StyleData=""Border=None,Control,1;BackColor=Transparent;"" />" & _
            "<NamedStyle Name=""PlotArea"" ParentName=""Area"" StyleData=""Border=None,Control,1;"" />" & _
            "<NamedStyle Name=""Control.default"" ParentName="""" StyleData=""ForeColor=ControlText;Border=None,Control,1;BackColor=Control;"" />" & _
            "<NamedStyle Name=""Legend.default"" ParentName=""Control"" StyleData=""Border=None,Black,1;Wrap=False;AlignVert=Top;"" />" & _
            "<NamedStyle Name=""AxisY"" ParentName=""Area"" StyleData=""Rotation=Rotate270;AlignHorz=Near;AlignVert=Center;"" />" & _
            "<NamedStyle Name=""AxisX"" ParentName=""Area"" StyleData=""Rotation=Rotate0;AlignHorz=Center;AlignVert=Bottom;"" />" & _
            "</StyleCollection><ChartGroupsCollection><ChartGroup Name=""Group1""><DataSerializer DefaultSet=""True""><DataSeriesCollection>" & _
            "<DataSeriesSerializer><LineStyle Color=""DarkGoldenrod"" /><SymbolStyle Color=""Coral"" Shape=""Box"" /><SeriesLabel>series 0</SeriesLabel><X>1;2;3;4;5</X><Y>20;22;19;24;25</Y><DataTypes>Single;Single;Double;Double;Double</DataTypes><FillStyle /><Histogram /></DataSeriesSerializer>" & _
            "<DataSeriesSerializer><LineStyle Color=""DarkGray"" /><SymbolStyle Color=""CornflowerBlue"" Shape=""Dot"" /><SeriesLabel>series 1</SeriesLabel><X>1;2;3;4;5</X><Y>8;12;10;12;15</Y><DataTypes>Single;Single;Double;Double;Double</DataTypes><FillStyle /><Histogram /></DataSeriesSerializer>" & _
            "<DataSeriesSerializer><LineStyle Color=""DarkGreen"" /><SymbolStyle Color=""Cornsilk"" Shape=""Tri"" /><SeriesLabel>series 2</SeriesLabel><X>1;2;3;4;5</X><Y>10;16;17;15;23</Y><DataTypes>Single;Single;Double;Double;Double</DataTypes><FillStyle /><Histogram /></DataSeriesSerializer>" & _
            "<DataSeriesSerializer><LineStyle Color=""DarkKhaki"" /><SymbolStyle Color=""Crimson"" Shape=""Diamond"" /><SeriesLabel>series 3</SeriesLabel><X>1;2;3;4;5</X><Y>16;19;15;22;18</Y><DataTypes>Single;Single;Double;Double;Double</DataTypes><FillStyle /><Histogram /></DataSeriesSerializer>" & _
            "</DataSeriesCollection><Highlight /></DataSerializer></ChartGroup><ChartGroup Name=""Group2""><DataSerializer><Highlight /></DataSerializer></ChartGroup></ChartGroupsCollection>" & _
            "<Header Compass=""North"" /><Footer Compass=""South"" /><Legend Compass=""East"" Visible=""False"" /><ChartArea LocationDefault=""-1, -1"" SizeDefault=""-1, -1""><Margin /></ChartArea>" & _
            "<Axes><Axis Max=""5"" Min=""1"" UnitMajor=""1"" UnitMinor=""0.5"" AutoMajor=""True"" AutoMinor=""True"" AutoMax=""True"" AutoMin=""True"" Compass=""South"" />" & _
            "<Axis Max=""26"" Min=""8"" UnitMajor=""2"" UnitMinor=""1"" AutoMajor=""True"" AutoMinor=""True"" AutoMax=""True"" AutoMin=""True"" Compass=""West"" />" & _
            "<Axis Max=""0"" Min=""0"" UnitMajor=""0"" UnitMinor=""0"" AutoMajor=""True"" AutoMinor=""True"" AutoMax=""True"" AutoMin=""True"" Compass=""East"" /></Axes>" & _
            "<AutoLabelArrangement /></Chart2DPropBag>"
        Me.chart.Size = New System.Drawing.Size(400, 288)
        Me.chart.TabIndex = 22
        '
        'groupbox_Axis
        '
        Me.groupbox_Axis.Controls.Add(Me.label_AxisFrom)
        Me.groupbox_Axis.Controls.Add(Me.text_AxisTo)
        Me.groupbox_Axis.Controls.Add(Me.label_AxisTo)
        Me.groupbox_Axis.Controls.Add(Me.text_AxisFrom)
        Me.groupbox_Axis.Dock = System.Windows.Forms.DockStyle.Top
        Me.groupbox_Axis.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.groupbox_Axis.Location = New System.Drawing.Point(0, 112)
        Me.groupbox_Axis.Name = "groupbox_Axis"
        Me.groupbox_Axis.Size = New System.Drawing.Size(400, 40)
        Me.groupbox_Axis.TabIndex = 24
        Me.groupbox_Axis.TabStop = False
        Me.groupbox_Axis.Text = "Axis From"
        '
        'label_AxisFrom
        '
        Me.label_AxisFrom.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_AxisFrom.Location = New System.Drawing.Point(8, 16)
        Me.label_AxisFrom.Name = "label_AxisFrom"
        Me.label_AxisFrom.Size = New System.Drawing.Size(48, 20)
        Me.label_AxisFrom.TabIndex = 20
        Me.label_AxisFrom.Text = "Axis from:"
        Me.label_AxisFrom.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'text_AxisTo
        '
        Me.text_AxisTo.Location = New System.Drawing.Point(128, 16)
        Me.text_AxisTo.Name = "text_AxisTo"
        Me.text_AxisTo.Size = New System.Drawing.Size(40, 20)
        Me.text_AxisTo.TabIndex = 23
        Me.text_AxisTo.Text = ""
        '
        'label_AxisTo
        '
        Me.label_AxisTo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_AxisTo.Location = New System.Drawing.Point(112, 16)
        Me.label_AxisTo.Name = "label_AxisTo"
        Me.label_AxisTo.Size = New System.Drawing.Size(16, 20)
        Me.label_AxisTo.TabIndex = 22
        Me.label_AxisTo.Text = "to"
        '
        'text_AxisFrom
        '
        Me.text_AxisFrom.Location = New System.Drawing.Point(64, 16)
        Me.text_AxisFrom.Name = "text_AxisFrom"
        Me.text_AxisFrom.Size = New System.Drawing.Size(40, 20)
        Me.text_AxisFrom.TabIndex = 21
        Me.text_AxisFrom.Text = ""
        '
        'ctlSoilAnalysis
        '
        Me.Controls.Add(Me.chart)
        Me.Controls.Add(Me.groupbox_Axis)
        Me.Controls.Add(Me.picture)
        Me.Name = "ctlSoilAnalysis"
        Me.Size = New System.Drawing.Size(400, 440)
        CType(Me.chart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupbox_Axis.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
