<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEvalModelCSBPBNSSoilNBudgetLink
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

    Private components As System.ComponentModel.IContainer

    Friend WithEvents CtlLine1 As SoilMate.ctlLine
    Friend WithEvents CtlLine2 As SoilMate.ctlLine
    Friend WithEvents CtlLine3 As SoilMate.ctlLine
    Friend WithEvents CtlLine4 As SoilMate.ctlLine
    Friend WithEvents CtlLine5 As SoilMate.ctlLine
    Friend WithEvents CtlLine6 As SoilMate.ctlLine
    Friend WithEvents CtlLine7 As SoilMate.ctlLine
    Friend WithEvents CtlLine8 As SoilMate.ctlLine
    Friend WithEvents CtlLine9 As SoilMate.ctlLine
    Friend WithEvents CtlLine10 As SoilMate.ctlLine
    Friend WithEvents CtlLine11 As SoilMate.ctlLine
    Friend WithEvents CtlLine12 As SoilMate.ctlLine
    Friend WithEvents CtlLine13 As SoilMate.ctlLine
    Friend WithEvents CtlLine14 As SoilMate.ctlLine
    Friend WithEvents CtlLine15 As SoilMate.ctlLine
    Friend WithEvents CtlLine16 As SoilMate.ctlLine
    Friend WithEvents shaSoilN As ShapeEx
    Friend WithEvents shaNRequiredGrain As ShapeEx
    Friend WithEvents shaNRequiredShoots As ShapeEx
    Friend WithEvents shaNRequiredPlant As ShapeEx
    Friend WithEvents shaFertilizerNRequired As ShapeEx
    Friend WithEvents shaAvailableRotationN As ShapeEx
    Friend WithEvents shaResidueOrganicN As ShapeEx
    Friend WithEvents shaResidueOrganicNm1 As ShapeEx
    Friend WithEvents shaResidueOrganicNm2 As ShapeEx
    Friend WithEvents shaAvailableOrganicN As ShapeEx
    Friend WithEvents shaOrganicN As ShapeEx
    Friend WithEvents shaAvailableMineralN As ShapeEx
    Friend WithEvents shaMineralN As ShapeEx
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboRecommendation As System.Windows.Forms.ComboBox
    Friend WithEvents shaResidueOrganicNAvailablePercent As ShapeEx
    Friend WithEvents shaOrganicNAvailablePercent As ShapeEx
    Friend WithEvents shaMineralNAvailablePercent As ShapeEx
    Friend WithEvents shaNEfficency As ShapeEx
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents shaSNIG As ShapeEx
    Friend WithEvents picture_Wheat As System.Windows.Forms.PictureBox
    Friend WithEvents picture_Canola As System.Windows.Forms.PictureBox
    Friend WithEvents combo_NEfficency As System.Windows.Forms.ComboBox
    Friend WithEvents text_NEfficency As System.Windows.Forms.TextBox
    Friend WithEvents ShapeEx1 As ShapeEx
    Friend WithEvents text_TargetYield As System.Windows.Forms.TextBox
    Friend WithEvents label_TargetYield As System.Windows.Forms.Label
    Friend WithEvents label_TargetProtein As System.Windows.Forms.Label
    Friend WithEvents text_TargetProtein As System.Windows.Forms.TextBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmEvalModelCSBPBNSSoilNBudgetLink))
        Me.shaNRequiredGrain = New ShapeEx
        Me.CtlLine1 = New SoilMate.ctlLine
        Me.CtlLine2 = New SoilMate.ctlLine
        Me.shaNRequiredShoots = New ShapeEx
        Me.shaNRequiredPlant = New ShapeEx
        Me.CtlLine3 = New SoilMate.ctlLine
        Me.CtlLine4 = New SoilMate.ctlLine
        Me.shaSNIG = New ShapeEx
        Me.shaNEfficency = New ShapeEx
        Me.CtlLine5 = New SoilMate.ctlLine
        Me.CtlLine6 = New SoilMate.ctlLine
        Me.CtlLine7 = New SoilMate.ctlLine
        Me.shaFertilizerNRequired = New ShapeEx
        Me.shaSoilN = New ShapeEx
        Me.shaAvailableRotationN = New ShapeEx
        Me.shaResidueOrganicN = New ShapeEx
        Me.shaResidueOrganicNm1 = New ShapeEx
        Me.shaResidueOrganicNm2 = New ShapeEx
        Me.shaAvailableOrganicN = New ShapeEx
        Me.shaOrganicN = New ShapeEx
        Me.shaAvailableMineralN = New ShapeEx
        Me.shaMineralN = New ShapeEx
        Me.shaResidueOrganicNAvailablePercent = New ShapeEx
        Me.shaOrganicNAvailablePercent = New ShapeEx
        Me.shaMineralNAvailablePercent = New ShapeEx
        Me.CtlLine8 = New SoilMate.ctlLine
        Me.CtlLine9 = New SoilMate.ctlLine
        Me.CtlLine10 = New SoilMate.ctlLine
        Me.CtlLine11 = New SoilMate.ctlLine
        Me.CtlLine12 = New SoilMate.ctlLine
        Me.CtlLine13 = New SoilMate.ctlLine
        Me.CtlLine14 = New SoilMate.ctlLine
        Me.CtlLine15 = New SoilMate.ctlLine
        Me.picture_Wheat = New System.Windows.Forms.PictureBox
        Me.CtlLine16 = New SoilMate.ctlLine
        Me.combo_NEfficency = New System.Windows.Forms.ComboBox
        Me.text_TargetYield = New System.Windows.Forms.TextBox
        Me.label_TargetYield = New System.Windows.Forms.Label
        Me.label_TargetProtein = New System.Windows.Forms.Label
        Me.text_TargetProtein = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cboRecommendation = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.picture_Canola = New System.Windows.Forms.PictureBox
        Me.text_NEfficency = New System.Windows.Forms.TextBox
        Me.ShapeEx1 = New ShapeEx
        Me.SuspendLayout()
        '
        'shaNRequiredGrain
        '
        Me.shaNRequiredGrain.AlphaBlend = 255
        Me.shaNRequiredGrain.BackColor = System.Drawing.Color.Transparent
        Me.shaNRequiredGrain.BackgroundTexture = Nothing
        Me.shaNRequiredGrain.BorderOptions = New BorderProperties(2, System.Drawing.Color.FromArgb(255, 128, 0), False, System.Drawing.Drawing2D.DashStyle.Solid, System.Windows.Forms.Border3DStyle.Flat, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.shaNRequiredGrain.DrawText = True
        Me.shaNRequiredGrain.FillColor = System.Drawing.Color.Transparent
        Me.shaNRequiredGrain.ForeColor = System.Drawing.Color.Black
        Me.shaNRequiredGrain.GradiantOptions = New GradiantProperties(System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.shaNRequiredGrain.HatchOptions = New HatchProperties(System.Drawing.Color.Empty, System.Drawing.Color.Transparent, System.Drawing.Drawing2D.HatchStyle.Horizontal)
        Me.shaNRequiredGrain.Location = New System.Drawing.Point(352, 0)
        Me.shaNRequiredGrain.Name = "shaNRequiredGrain"
        Me.shaNRequiredGrain.ShadowOptions = New ShadowProperties(System.Drawing.Color.DarkGray, Shadowpositions.BottomRight, 6)
        Me.shaNRequiredGrain.Shape = Shapes.Circle
        Me.shaNRequiredGrain.Size = New System.Drawing.Size(80, 80)
        Me.shaNRequiredGrain.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.shaNRequiredGrain.TabIndex = 0
        Me.shaNRequiredGrain.TabStop = False
        Me.shaNRequiredGrain.Text = "ShapeEx1"
        Me.shaNRequiredGrain.TextOptions = New TextProperties("N required by grain", New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), System.Drawing.Color.Black, System.Drawing.ContentAlignment.MiddleCenter)
        '
        'CtlLine1
        '
        Me.CtlLine1.ArrowStart = True
        Me.CtlLine1.BackColor = System.Drawing.Color.Transparent
        Me.CtlLine1.ForeColor = System.Drawing.Color.FromArgb(255, 128, 0)
        Me.CtlLine1.LineType = LineTypes.Down
        Me.CtlLine1.Location = New System.Drawing.Point(432, 40)
        Me.CtlLine1.Name = "CtlLine1"
        Me.CtlLine1.Size = New System.Drawing.Size(76, 32)
        Me.CtlLine1.TabIndex = 1
        Me.CtlLine1.TabStop = False
        Me.CtlLine1.Text = "CtlLine1"
        '
        'CtlLine2
        '
        Me.CtlLine2.BackColor = System.Drawing.Color.Transparent
        Me.CtlLine2.ForeColor = System.Drawing.Color.FromArgb(255, 128, 0)
        Me.CtlLine2.LineType = LineTypes.Up
        Me.CtlLine2.Location = New System.Drawing.Point(432, 72)
        Me.CtlLine2.Name = "CtlLine2"
        Me.CtlLine2.Size = New System.Drawing.Size(76, 36)
        Me.CtlLine2.TabIndex = 2
        Me.CtlLine2.TabStop = False
        Me.CtlLine2.Text = "CtlLine2"
        '
        'shaNRequiredShoots
        '
        Me.shaNRequiredShoots.AlphaBlend = 255
        Me.shaNRequiredShoots.BackColor = System.Drawing.Color.Transparent
        Me.shaNRequiredShoots.BackgroundTexture = Nothing
        Me.shaNRequiredShoots.BorderOptions = New BorderProperties(2, System.Drawing.Color.FromArgb(255, 128, 0), False, System.Drawing.Drawing2D.DashStyle.Solid, System.Windows.Forms.Border3DStyle.Flat, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.shaNRequiredShoots.DrawText = True
        Me.shaNRequiredShoots.FillColor = System.Drawing.Color.Transparent
        Me.shaNRequiredShoots.ForeColor = System.Drawing.Color.Black
        Me.shaNRequiredShoots.GradiantOptions = New GradiantProperties(System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.shaNRequiredShoots.HatchOptions = New HatchProperties(System.Drawing.Color.Empty, System.Drawing.Color.Transparent, System.Drawing.Drawing2D.HatchStyle.Horizontal)
        Me.shaNRequiredShoots.Location = New System.Drawing.Point(352, 84)
        Me.shaNRequiredShoots.Name = "shaNRequiredShoots"
        Me.shaNRequiredShoots.ShadowOptions = New ShadowProperties(System.Drawing.Color.DarkGray, Shadowpositions.BottomRight, 6)
        Me.shaNRequiredShoots.Shape = Shapes.Circle
        Me.shaNRequiredShoots.Size = New System.Drawing.Size(80, 80)
        Me.shaNRequiredShoots.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.shaNRequiredShoots.TabIndex = 3
        Me.shaNRequiredShoots.TabStop = False
        Me.shaNRequiredShoots.Text = "ShapeEx2"
        Me.shaNRequiredShoots.TextOptions = New TextProperties("N required by shoots", New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), System.Drawing.Color.Black, System.Drawing.ContentAlignment.MiddleCenter)
        '
        'shaNRequiredPlant
        '
        Me.shaNRequiredPlant.AlphaBlend = 255
        Me.shaNRequiredPlant.BackColor = System.Drawing.Color.Transparent
        Me.shaNRequiredPlant.BackgroundTexture = Nothing
        Me.shaNRequiredPlant.BorderOptions = New BorderProperties(2, System.Drawing.Color.FromArgb(255, 128, 0), False, System.Drawing.Drawing2D.DashStyle.Solid, System.Windows.Forms.Border3DStyle.Flat, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.shaNRequiredPlant.DrawText = True
        Me.shaNRequiredPlant.FillColor = System.Drawing.Color.Transparent
        Me.shaNRequiredPlant.ForeColor = System.Drawing.Color.Black
        Me.shaNRequiredPlant.GradiantOptions = New GradiantProperties(System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.shaNRequiredPlant.HatchOptions = New HatchProperties(System.Drawing.Color.Empty, System.Drawing.Color.Transparent, System.Drawing.Drawing2D.HatchStyle.Horizontal)
        Me.shaNRequiredPlant.Location = New System.Drawing.Point(352, 168)
        Me.shaNRequiredPlant.Name = "shaNRequiredPlant"
        Me.shaNRequiredPlant.ShadowOptions = New ShadowProperties(System.Drawing.Color.DarkGray, Shadowpositions.BottomRight, 6)
        Me.shaNRequiredPlant.Shape = Shapes.Circle
        Me.shaNRequiredPlant.Size = New System.Drawing.Size(80, 80)
        Me.shaNRequiredPlant.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.shaNRequiredPlant.TabIndex = 4
        Me.shaNRequiredPlant.TabStop = False
        Me.shaNRequiredPlant.Text = "ShapeEx3"
        Me.shaNRequiredPlant.TextOptions = New TextProperties("N required by plant", New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), System.Drawing.Color.Black, System.Drawing.ContentAlignment.MiddleCenter)
        '
        'CtlLine3
        '
        Me.CtlLine3.BackColor = System.Drawing.Color.Transparent
        Me.CtlLine3.ForeColor = System.Drawing.Color.FromArgb(255, 128, 0)
        Me.CtlLine3.LineType = LineTypes.Up
        Me.CtlLine3.Location = New System.Drawing.Point(436, 152)
        Me.CtlLine3.Name = "CtlLine3"
        Me.CtlLine3.Size = New System.Drawing.Size(72, 36)
        Me.CtlLine3.TabIndex = 6
        Me.CtlLine3.TabStop = False
        Me.CtlLine3.Text = "CtlLine3"
        '
        'CtlLine4
        '
        Me.CtlLine4.ArrowStart = True
        Me.CtlLine4.BackColor = System.Drawing.Color.Transparent
        Me.CtlLine4.ForeColor = System.Drawing.Color.FromArgb(255, 128, 0)
        Me.CtlLine4.LineType = LineTypes.Down
        Me.CtlLine4.Location = New System.Drawing.Point(432, 120)
        Me.CtlLine4.Name = "CtlLine4"
        Me.CtlLine4.Size = New System.Drawing.Size(76, 32)
        Me.CtlLine4.TabIndex = 5
        Me.CtlLine4.TabStop = False
        Me.CtlLine4.Text = "CtlLine4"
        '
        'shaSNIG
        '
        Me.shaSNIG.AlphaBlend = 255
        Me.shaSNIG.BackColor = System.Drawing.Color.Transparent
        Me.shaSNIG.BackgroundTexture = Nothing
        Me.shaSNIG.BorderOptions = New BorderProperties(2, System.Drawing.Color.Red, False, System.Drawing.Drawing2D.DashStyle.Solid, System.Windows.Forms.Border3DStyle.Flat, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.shaSNIG.DrawText = True
        Me.shaSNIG.FillColor = System.Drawing.Color.Transparent
        Me.shaSNIG.ForeColor = System.Drawing.Color.Black
        Me.shaSNIG.GradiantOptions = New GradiantProperties(System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.shaSNIG.HatchOptions = New HatchProperties(System.Drawing.Color.Empty, System.Drawing.Color.Transparent, System.Drawing.Drawing2D.HatchStyle.Horizontal)
        Me.shaSNIG.Location = New System.Drawing.Point(524, 36)
        Me.shaSNIG.Name = "shaSNIG"
        Me.shaSNIG.ShadowOptions = New ShadowProperties(System.Drawing.Color.DarkGray, Shadowpositions.BottomRight, 6)
        Me.shaSNIG.Shape = Shapes.Rectangle
        Me.shaSNIG.Size = New System.Drawing.Size(84, 48)
        Me.shaSNIG.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.shaSNIG.TabIndex = 7
        Me.shaSNIG.TabStop = False
        Me.shaSNIG.Text = "shaSNIG"
        Me.shaSNIG.TextOptions = New TextProperties("x% shoot N into grain", New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), System.Drawing.Color.Black, System.Drawing.ContentAlignment.MiddleCenter)
        '
        'shaNEfficency
        '
        Me.shaNEfficency.AlphaBlend = 255
        Me.shaNEfficency.BackColor = System.Drawing.Color.Transparent
        Me.shaNEfficency.BackgroundTexture = Nothing
        Me.shaNEfficency.BorderOptions = New BorderProperties(2, System.Drawing.Color.Red, False, System.Drawing.Drawing2D.DashStyle.Solid, System.Windows.Forms.Border3DStyle.Flat, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.shaNEfficency.DrawText = True
        Me.shaNEfficency.FillColor = System.Drawing.Color.Transparent
        Me.shaNEfficency.ForeColor = System.Drawing.Color.Black
        Me.shaNEfficency.GradiantOptions = New GradiantProperties(System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.shaNEfficency.HatchOptions = New HatchProperties(System.Drawing.Color.Empty, System.Drawing.Color.Transparent, System.Drawing.Drawing2D.HatchStyle.Horizontal)
        Me.shaNEfficency.Location = New System.Drawing.Point(524, 140)
        Me.shaNEfficency.Name = "shaNEfficency"
        Me.shaNEfficency.ShadowOptions = New ShadowProperties(System.Drawing.Color.DarkGray, Shadowpositions.BottomRight, 6)
        Me.shaNEfficency.Shape = Shapes.Rectangle
        Me.shaNEfficency.Size = New System.Drawing.Size(88, 48)
        Me.shaNEfficency.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.shaNEfficency.TabIndex = 8
        Me.shaNEfficency.TabStop = False
        Me.shaNEfficency.Text = "ShapeEx5"
        Me.shaNEfficency.TextOptions = New TextProperties("%", New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), System.Drawing.Color.Black, System.Drawing.ContentAlignment.BottomCenter)
        '
        'CtlLine5
        '
        Me.CtlLine5.ArrowStart = True
        Me.CtlLine5.BackColor = System.Drawing.Color.Transparent
        Me.CtlLine5.ForeColor = System.Drawing.Color.Black
        Me.CtlLine5.LineType = LineTypes.Down
        Me.CtlLine5.Location = New System.Drawing.Point(436, 196)
        Me.CtlLine5.Name = "CtlLine5"
        Me.CtlLine5.Size = New System.Drawing.Size(40, 20)
        Me.CtlLine5.TabIndex = 9
        Me.CtlLine5.TabStop = False
        Me.CtlLine5.Text = "CtlLine5"
        '
        'CtlLine6
        '
        Me.CtlLine6.BackColor = System.Drawing.Color.Transparent
        Me.CtlLine6.ForeColor = System.Drawing.Color.Black
        Me.CtlLine6.LineType = LineTypes.Up
        Me.CtlLine6.Location = New System.Drawing.Point(436, 248)
        Me.CtlLine6.Name = "CtlLine6"
        Me.CtlLine6.Size = New System.Drawing.Size(40, 28)
        Me.CtlLine6.TabIndex = 10
        Me.CtlLine6.TabStop = False
        Me.CtlLine6.Text = "CtlLine6"
        '
        'CtlLine7
        '
        Me.CtlLine7.ArrowStart = True
        Me.CtlLine7.BackColor = System.Drawing.Color.Transparent
        Me.CtlLine7.ForeColor = System.Drawing.Color.Black
        Me.CtlLine7.LineType = LineTypes.Vertical
        Me.CtlLine7.Location = New System.Drawing.Point(468, 216)
        Me.CtlLine7.Name = "CtlLine7"
        Me.CtlLine7.Size = New System.Drawing.Size(16, 32)
        Me.CtlLine7.TabIndex = 11
        Me.CtlLine7.TabStop = False
        Me.CtlLine7.Text = "CtlLine7"
        '
        'shaFertilizerNRequired
        '
        Me.shaFertilizerNRequired.AlphaBlend = 255
        Me.shaFertilizerNRequired.BackColor = System.Drawing.Color.Transparent
        Me.shaFertilizerNRequired.BackgroundTexture = Nothing
        Me.shaFertilizerNRequired.BorderOptions = New BorderProperties(4, System.Drawing.Color.FromArgb(0, 192, 192), False, System.Drawing.Drawing2D.DashStyle.Solid, System.Windows.Forms.Border3DStyle.Flat, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.shaFertilizerNRequired.DrawText = True
        Me.shaFertilizerNRequired.FillColor = System.Drawing.Color.Transparent
        Me.shaFertilizerNRequired.ForeColor = System.Drawing.Color.Black
        Me.shaFertilizerNRequired.GradiantOptions = New GradiantProperties(System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.shaFertilizerNRequired.HatchOptions = New HatchProperties(System.Drawing.Color.Empty, System.Drawing.Color.Transparent, System.Drawing.Drawing2D.HatchStyle.Horizontal)
        Me.shaFertilizerNRequired.Location = New System.Drawing.Point(512, 212)
        Me.shaFertilizerNRequired.Name = "shaFertilizerNRequired"
        Me.shaFertilizerNRequired.ShadowOptions = New ShadowProperties(System.Drawing.Color.DarkGray, Shadowpositions.BottomRight, 6)
        Me.shaFertilizerNRequired.Shape = Shapes.Circle
        Me.shaFertilizerNRequired.Size = New System.Drawing.Size(128, 128)
        Me.shaFertilizerNRequired.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.shaFertilizerNRequired.TabIndex = 12
        Me.shaFertilizerNRequired.TabStop = False
        Me.shaFertilizerNRequired.TextOptions = New TextProperties("Fertiliser N required to achieve target yield and protein", New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), System.Drawing.Color.Black, System.Drawing.ContentAlignment.MiddleCenter)
        '
        'shaSoilN
        '
        Me.shaSoilN.AlphaBlend = 255
        Me.shaSoilN.BackColor = System.Drawing.Color.Transparent
        Me.shaSoilN.BackgroundTexture = Nothing
        Me.shaSoilN.BorderOptions = New BorderProperties(2, System.Drawing.Color.FromArgb(128, 64, 0), False, System.Drawing.Drawing2D.DashStyle.Solid, System.Windows.Forms.Border3DStyle.Flat, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.shaSoilN.DrawText = True
        Me.shaSoilN.FillColor = System.Drawing.Color.Transparent
        Me.shaSoilN.ForeColor = System.Drawing.Color.Black
        Me.shaSoilN.GradiantOptions = New GradiantProperties(System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.shaSoilN.HatchOptions = New HatchProperties(System.Drawing.Color.Empty, System.Drawing.Color.Transparent, System.Drawing.Drawing2D.HatchStyle.Horizontal)
        Me.shaSoilN.Location = New System.Drawing.Point(348, 256)
        Me.shaSoilN.Name = "shaSoilN"
        Me.shaSoilN.ShadowOptions = New ShadowProperties(System.Drawing.Color.DarkGray, Shadowpositions.BottomRight, 6)
        Me.shaSoilN.Shape = Shapes.Circle
        Me.shaSoilN.Size = New System.Drawing.Size(92, 92)
        Me.shaSoilN.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.shaSoilN.TabIndex = 13
        Me.shaSoilN.TabStop = False
        Me.shaSoilN.TextOptions = New TextProperties("Soil N", New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), System.Drawing.Color.Black, System.Drawing.ContentAlignment.MiddleCenter)
        '
        'shaAvailableRotationN
        '
        Me.shaAvailableRotationN.AlphaBlend = 255
        Me.shaAvailableRotationN.BackColor = System.Drawing.Color.Transparent
        Me.shaAvailableRotationN.BackgroundTexture = Nothing
        Me.shaAvailableRotationN.BorderOptions = New BorderProperties(2, System.Drawing.Color.Green, False, System.Drawing.Drawing2D.DashStyle.Solid, System.Windows.Forms.Border3DStyle.Flat, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.shaAvailableRotationN.DrawText = True
        Me.shaAvailableRotationN.FillColor = System.Drawing.Color.Transparent
        Me.shaAvailableRotationN.ForeColor = System.Drawing.Color.Black
        Me.shaAvailableRotationN.GradiantOptions = New GradiantProperties(System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.shaAvailableRotationN.HatchOptions = New HatchProperties(System.Drawing.Color.Empty, System.Drawing.Color.Transparent, System.Drawing.Drawing2D.HatchStyle.Horizontal)
        Me.shaAvailableRotationN.Location = New System.Drawing.Point(424, 364)
        Me.shaAvailableRotationN.Name = "shaAvailableRotationN"
        Me.shaAvailableRotationN.ShadowOptions = New ShadowProperties(System.Drawing.Color.DarkGray, Shadowpositions.BottomRight, 6)
        Me.shaAvailableRotationN.Shape = Shapes.Circle
        Me.shaAvailableRotationN.Size = New System.Drawing.Size(80, 80)
        Me.shaAvailableRotationN.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.shaAvailableRotationN.TabIndex = 14
        Me.shaAvailableRotationN.TabStop = False
        Me.shaAvailableRotationN.Text = "ShapeEx8"
        Me.shaAvailableRotationN.TextOptions = New TextProperties("Available Rotation N", New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), System.Drawing.Color.Black, System.Drawing.ContentAlignment.MiddleCenter)
        '
        'shaResidueOrganicN
        '
        Me.shaResidueOrganicN.AlphaBlend = 255
        Me.shaResidueOrganicN.BackColor = System.Drawing.Color.Transparent
        Me.shaResidueOrganicN.BackgroundTexture = Nothing
        Me.shaResidueOrganicN.BorderOptions = New BorderProperties(2, System.Drawing.Color.Green, False, System.Drawing.Drawing2D.DashStyle.Solid, System.Windows.Forms.Border3DStyle.Flat, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.shaResidueOrganicN.DrawText = True
        Me.shaResidueOrganicN.FillColor = System.Drawing.Color.Transparent
        Me.shaResidueOrganicN.ForeColor = System.Drawing.Color.Black
        Me.shaResidueOrganicN.GradiantOptions = New GradiantProperties(System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.shaResidueOrganicN.HatchOptions = New HatchProperties(System.Drawing.Color.Empty, System.Drawing.Color.Transparent, System.Drawing.Drawing2D.HatchStyle.Horizontal)
        Me.shaResidueOrganicN.Location = New System.Drawing.Point(480, 460)
        Me.shaResidueOrganicN.Name = "shaResidueOrganicN"
        Me.shaResidueOrganicN.ShadowOptions = New ShadowProperties(System.Drawing.Color.DarkGray, Shadowpositions.BottomRight, 6)
        Me.shaResidueOrganicN.Shape = Shapes.Circle
        Me.shaResidueOrganicN.Size = New System.Drawing.Size(80, 80)
        Me.shaResidueOrganicN.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.shaResidueOrganicN.TabIndex = 15
        Me.shaResidueOrganicN.TabStop = False
        Me.shaResidueOrganicN.Text = "ShapeEx9"
        Me.shaResidueOrganicN.TextOptions = New TextProperties("Residue organic N", New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), System.Drawing.Color.Black, System.Drawing.ContentAlignment.MiddleCenter)
        '
        'shaResidueOrganicNm1
        '
        Me.shaResidueOrganicNm1.AlphaBlend = 255
        Me.shaResidueOrganicNm1.BackColor = System.Drawing.Color.Transparent
        Me.shaResidueOrganicNm1.BackgroundTexture = Nothing
        Me.shaResidueOrganicNm1.BorderOptions = New BorderProperties(2, System.Drawing.Color.Green, False, System.Drawing.Drawing2D.DashStyle.Solid, System.Windows.Forms.Border3DStyle.Flat, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.shaResidueOrganicNm1.DrawText = True
        Me.shaResidueOrganicNm1.FillColor = System.Drawing.Color.Transparent
        Me.shaResidueOrganicNm1.ForeColor = System.Drawing.Color.Black
        Me.shaResidueOrganicNm1.GradiantOptions = New GradiantProperties(System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.shaResidueOrganicNm1.HatchOptions = New HatchProperties(System.Drawing.Color.Empty, System.Drawing.Color.Transparent, System.Drawing.Drawing2D.HatchStyle.Horizontal)
        Me.shaResidueOrganicNm1.Location = New System.Drawing.Point(404, 556)
        Me.shaResidueOrganicNm1.Name = "shaResidueOrganicNm1"
        Me.shaResidueOrganicNm1.ShadowOptions = New ShadowProperties(System.Drawing.Color.DarkGray, Shadowpositions.BottomRight, 6)
        Me.shaResidueOrganicNm1.Shape = Shapes.Circle
        Me.shaResidueOrganicNm1.Size = New System.Drawing.Size(96, 96)
        Me.shaResidueOrganicNm1.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.shaResidueOrganicNm1.TabIndex = 16
        Me.shaResidueOrganicNm1.TabStop = False
        Me.shaResidueOrganicNm1.Text = "ShapeEx10"
        Me.shaResidueOrganicNm1.TextOptions = New TextProperties("Residue organic N from last year", New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), System.Drawing.Color.Black, System.Drawing.ContentAlignment.MiddleCenter)
        '
        'shaResidueOrganicNm2
        '
        Me.shaResidueOrganicNm2.AlphaBlend = 255
        Me.shaResidueOrganicNm2.BackColor = System.Drawing.Color.Transparent
        Me.shaResidueOrganicNm2.BackgroundTexture = Nothing
        Me.shaResidueOrganicNm2.BorderOptions = New BorderProperties(2, System.Drawing.Color.Green, False, System.Drawing.Drawing2D.DashStyle.Solid, System.Windows.Forms.Border3DStyle.Flat, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.shaResidueOrganicNm2.DrawText = True
        Me.shaResidueOrganicNm2.FillColor = System.Drawing.Color.Transparent
        Me.shaResidueOrganicNm2.ForeColor = System.Drawing.Color.Black
        Me.shaResidueOrganicNm2.GradiantOptions = New GradiantProperties(System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.shaResidueOrganicNm2.HatchOptions = New HatchProperties(System.Drawing.Color.Empty, System.Drawing.Color.Transparent, System.Drawing.Drawing2D.HatchStyle.Horizontal)
        Me.shaResidueOrganicNm2.Location = New System.Drawing.Point(544, 556)
        Me.shaResidueOrganicNm2.Name = "shaResidueOrganicNm2"
        Me.shaResidueOrganicNm2.ShadowOptions = New ShadowProperties(System.Drawing.Color.DarkGray, Shadowpositions.BottomRight, 6)
        Me.shaResidueOrganicNm2.Shape = Shapes.Circle
        Me.shaResidueOrganicNm2.Size = New System.Drawing.Size(96, 96)
        Me.shaResidueOrganicNm2.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.shaResidueOrganicNm2.TabIndex = 17
        Me.shaResidueOrganicNm2.TabStop = False
        Me.shaResidueOrganicNm2.Text = "ShapeEx11"
        Me.shaResidueOrganicNm2.TextOptions = New TextProperties("Residue organic N from two years ago", New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), System.Drawing.Color.Black, System.Drawing.ContentAlignment.MiddleCenter)
        '
        'shaAvailableOrganicN
        '
        Me.shaAvailableOrganicN.AlphaBlend = 255
        Me.shaAvailableOrganicN.BackColor = System.Drawing.Color.Transparent
        Me.shaAvailableOrganicN.BackgroundTexture = Nothing
        Me.shaAvailableOrganicN.BorderOptions = New BorderProperties(2, System.Drawing.Color.FromArgb(0, 192, 0), False, System.Drawing.Drawing2D.DashStyle.Solid, System.Windows.Forms.Border3DStyle.Flat, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.shaAvailableOrganicN.DrawText = True
        Me.shaAvailableOrganicN.FillColor = System.Drawing.Color.Transparent
        Me.shaAvailableOrganicN.ForeColor = System.Drawing.Color.Black
        Me.shaAvailableOrganicN.GradiantOptions = New GradiantProperties(System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.shaAvailableOrganicN.HatchOptions = New HatchProperties(System.Drawing.Color.Empty, System.Drawing.Color.Transparent, System.Drawing.Drawing2D.HatchStyle.Horizontal)
        Me.shaAvailableOrganicN.Location = New System.Drawing.Point(316, 384)
        Me.shaAvailableOrganicN.Name = "shaAvailableOrganicN"
        Me.shaAvailableOrganicN.ShadowOptions = New ShadowProperties(System.Drawing.Color.DarkGray, Shadowpositions.BottomRight, 6)
        Me.shaAvailableOrganicN.Shape = Shapes.Circle
        Me.shaAvailableOrganicN.Size = New System.Drawing.Size(80, 80)
        Me.shaAvailableOrganicN.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.shaAvailableOrganicN.TabIndex = 18
        Me.shaAvailableOrganicN.TabStop = False
        Me.shaAvailableOrganicN.Text = "ShapeEx12"
        Me.shaAvailableOrganicN.TextOptions = New TextProperties("Available organic N", New System.Drawing.Font("Arial", 8.0!), System.Drawing.Color.Black, System.Drawing.ContentAlignment.MiddleCenter)
        '
        'shaOrganicN
        '
        Me.shaOrganicN.AlphaBlend = 255
        Me.shaOrganicN.BackColor = System.Drawing.Color.Transparent
        Me.shaOrganicN.BackgroundTexture = Nothing
        Me.shaOrganicN.BorderOptions = New BorderProperties(2, System.Drawing.Color.FromArgb(0, 192, 0), False, System.Drawing.Drawing2D.DashStyle.Solid, System.Windows.Forms.Border3DStyle.Flat, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.shaOrganicN.DrawText = True
        Me.shaOrganicN.FillColor = System.Drawing.Color.Transparent
        Me.shaOrganicN.ForeColor = System.Drawing.Color.Black
        Me.shaOrganicN.GradiantOptions = New GradiantProperties(System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.shaOrganicN.HatchOptions = New HatchProperties(System.Drawing.Color.Empty, System.Drawing.Color.Transparent, System.Drawing.Drawing2D.HatchStyle.Horizontal)
        Me.shaOrganicN.Location = New System.Drawing.Point(248, 496)
        Me.shaOrganicN.Name = "shaOrganicN"
        Me.shaOrganicN.ShadowOptions = New ShadowProperties(System.Drawing.Color.DarkGray, Shadowpositions.BottomRight, 6)
        Me.shaOrganicN.Shape = Shapes.Circle
        Me.shaOrganicN.Size = New System.Drawing.Size(96, 96)
        Me.shaOrganicN.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.shaOrganicN.TabIndex = 19
        Me.shaOrganicN.TabStop = False
        Me.shaOrganicN.Text = "ShapeEx13"
        Me.shaOrganicN.TextOptions = New TextProperties("Soil organic N", New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), System.Drawing.Color.Black, System.Drawing.ContentAlignment.MiddleCenter)
        '
        'shaAvailableMineralN
        '
        Me.shaAvailableMineralN.AlphaBlend = 255
        Me.shaAvailableMineralN.BackColor = System.Drawing.Color.Transparent
        Me.shaAvailableMineralN.BackgroundTexture = Nothing
        Me.shaAvailableMineralN.BorderOptions = New BorderProperties(2, System.Drawing.Color.FromArgb(0, 192, 192), False, System.Drawing.Drawing2D.DashStyle.Solid, System.Windows.Forms.Border3DStyle.Flat, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.shaAvailableMineralN.DrawText = True
        Me.shaAvailableMineralN.FillColor = System.Drawing.Color.Transparent
        Me.shaAvailableMineralN.ForeColor = System.Drawing.Color.Black
        Me.shaAvailableMineralN.GradiantOptions = New GradiantProperties(System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.shaAvailableMineralN.HatchOptions = New HatchProperties(System.Drawing.Color.Empty, System.Drawing.Color.Transparent, System.Drawing.Drawing2D.HatchStyle.Horizontal)
        Me.shaAvailableMineralN.Location = New System.Drawing.Point(236, 312)
        Me.shaAvailableMineralN.Name = "shaAvailableMineralN"
        Me.shaAvailableMineralN.ShadowOptions = New ShadowProperties(System.Drawing.Color.DarkGray, Shadowpositions.BottomRight, 6)
        Me.shaAvailableMineralN.Shape = Shapes.Circle
        Me.shaAvailableMineralN.Size = New System.Drawing.Size(80, 80)
        Me.shaAvailableMineralN.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.shaAvailableMineralN.TabIndex = 20
        Me.shaAvailableMineralN.TabStop = False
        Me.shaAvailableMineralN.Text = "ShapeEx14"
        Me.shaAvailableMineralN.TextOptions = New TextProperties("Available mineral N", New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), System.Drawing.Color.Black, System.Drawing.ContentAlignment.MiddleCenter)
        '
        'shaMineralN
        '
        Me.shaMineralN.AlphaBlend = 255
        Me.shaMineralN.BackColor = System.Drawing.Color.Transparent
        Me.shaMineralN.BackgroundTexture = Nothing
        Me.shaMineralN.BorderOptions = New BorderProperties(2, System.Drawing.Color.FromArgb(0, 192, 192), False, System.Drawing.Drawing2D.DashStyle.Solid, System.Windows.Forms.Border3DStyle.Flat, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.shaMineralN.DrawText = True
        Me.shaMineralN.FillColor = System.Drawing.Color.Transparent
        Me.shaMineralN.ForeColor = System.Drawing.Color.Black
        Me.shaMineralN.GradiantOptions = New GradiantProperties(System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.shaMineralN.HatchOptions = New HatchProperties(System.Drawing.Color.Empty, System.Drawing.Color.Transparent, System.Drawing.Drawing2D.HatchStyle.Horizontal)
        Me.shaMineralN.Location = New System.Drawing.Point(104, 372)
        Me.shaMineralN.Name = "shaMineralN"
        Me.shaMineralN.ShadowOptions = New ShadowProperties(System.Drawing.Color.DarkGray, Shadowpositions.BottomRight, 6)
        Me.shaMineralN.Shape = Shapes.Circle
        Me.shaMineralN.Size = New System.Drawing.Size(80, 80)
        Me.shaMineralN.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.shaMineralN.TabIndex = 21
        Me.shaMineralN.TabStop = False
        Me.shaMineralN.Text = "ShapeEx15"
        Me.shaMineralN.TextOptions = New TextProperties("Mineral N", New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), System.Drawing.Color.Black, System.Drawing.ContentAlignment.MiddleCenter)
        '
        'shaResidueOrganicNAvailablePercent
        '
        Me.shaResidueOrganicNAvailablePercent.AlphaBlend = 255
        Me.shaResidueOrganicNAvailablePercent.BackColor = System.Drawing.Color.Transparent
        Me.shaResidueOrganicNAvailablePercent.BackgroundTexture = Nothing
        Me.shaResidueOrganicNAvailablePercent.BorderOptions = New BorderProperties(2, System.Drawing.Color.Green, False, System.Drawing.Drawing2D.DashStyle.Solid, System.Windows.Forms.Border3DStyle.Flat, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.shaResidueOrganicNAvailablePercent.DrawText = True
        Me.shaResidueOrganicNAvailablePercent.FillColor = System.Drawing.Color.Transparent
        Me.shaResidueOrganicNAvailablePercent.ForeColor = System.Drawing.Color.Black
        Me.shaResidueOrganicNAvailablePercent.GradiantOptions = New GradiantProperties(System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.shaResidueOrganicNAvailablePercent.HatchOptions = New HatchProperties(System.Drawing.Color.Empty, System.Drawing.Color.Transparent, System.Drawing.Drawing2D.HatchStyle.Horizontal)
        Me.shaResidueOrganicNAvailablePercent.Location = New System.Drawing.Point(516, 428)
        Me.shaResidueOrganicNAvailablePercent.Name = "shaResidueOrganicNAvailablePercent"
        Me.shaResidueOrganicNAvailablePercent.ShadowOptions = New ShadowProperties(System.Drawing.Color.DarkGray, Shadowpositions.BottomRight, 6)
        Me.shaResidueOrganicNAvailablePercent.Shape = Shapes.Rectangle
        Me.shaResidueOrganicNAvailablePercent.Size = New System.Drawing.Size(96, 24)
        Me.shaResidueOrganicNAvailablePercent.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.shaResidueOrganicNAvailablePercent.TabIndex = 22
        Me.shaResidueOrganicNAvailablePercent.TabStop = False
        Me.shaResidueOrganicNAvailablePercent.TextOptions = New TextProperties("% available", New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), System.Drawing.Color.Black, System.Drawing.ContentAlignment.MiddleCenter)
        '
        'shaOrganicNAvailablePercent
        '
        Me.shaOrganicNAvailablePercent.AlphaBlend = 255
        Me.shaOrganicNAvailablePercent.BackColor = System.Drawing.Color.Transparent
        Me.shaOrganicNAvailablePercent.BackgroundTexture = Nothing
        Me.shaOrganicNAvailablePercent.BorderOptions = New BorderProperties(2, System.Drawing.Color.FromArgb(0, 192, 0), False, System.Drawing.Drawing2D.DashStyle.Solid, System.Windows.Forms.Border3DStyle.Flat, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.shaOrganicNAvailablePercent.DrawText = True
        Me.shaOrganicNAvailablePercent.FillColor = System.Drawing.Color.Transparent
        Me.shaOrganicNAvailablePercent.ForeColor = System.Drawing.Color.Black
        Me.shaOrganicNAvailablePercent.GradiantOptions = New GradiantProperties(System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.shaOrganicNAvailablePercent.HatchOptions = New HatchProperties(System.Drawing.Color.Empty, System.Drawing.Color.Transparent, System.Drawing.Drawing2D.HatchStyle.Horizontal)
        Me.shaOrganicNAvailablePercent.Location = New System.Drawing.Point(208, 452)
        Me.shaOrganicNAvailablePercent.Name = "shaOrganicNAvailablePercent"
        Me.shaOrganicNAvailablePercent.ShadowOptions = New ShadowProperties(System.Drawing.Color.DarkGray, Shadowpositions.BottomRight, 6)
        Me.shaOrganicNAvailablePercent.Shape = Shapes.Rectangle
        Me.shaOrganicNAvailablePercent.Size = New System.Drawing.Size(92, 24)
        Me.shaOrganicNAvailablePercent.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.shaOrganicNAvailablePercent.TabIndex = 23
        Me.shaOrganicNAvailablePercent.TabStop = False
        Me.shaOrganicNAvailablePercent.Text = "ShapeEx17"
        Me.shaOrganicNAvailablePercent.TextOptions = New TextProperties("% available", New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), System.Drawing.Color.Black, System.Drawing.ContentAlignment.MiddleCenter)
        '
        'shaMineralNAvailablePercent
        '
        Me.shaMineralNAvailablePercent.AlphaBlend = 255
        Me.shaMineralNAvailablePercent.BackColor = System.Drawing.Color.Transparent
        Me.shaMineralNAvailablePercent.BackgroundTexture = Nothing
        Me.shaMineralNAvailablePercent.BorderOptions = New BorderProperties(2, System.Drawing.Color.FromArgb(0, 192, 192), False, System.Drawing.Drawing2D.DashStyle.Solid, System.Windows.Forms.Border3DStyle.Flat, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.shaMineralNAvailablePercent.DrawText = True
        Me.shaMineralNAvailablePercent.FillColor = System.Drawing.Color.Transparent
        Me.shaMineralNAvailablePercent.ForeColor = System.Drawing.Color.Black
        Me.shaMineralNAvailablePercent.GradiantOptions = New GradiantProperties(System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.shaMineralNAvailablePercent.HatchOptions = New HatchProperties(System.Drawing.Color.Empty, System.Drawing.Color.Transparent, System.Drawing.Drawing2D.HatchStyle.Horizontal)
        Me.shaMineralNAvailablePercent.Location = New System.Drawing.Point(112, 336)
        Me.shaMineralNAvailablePercent.Name = "shaMineralNAvailablePercent"
        Me.shaMineralNAvailablePercent.ShadowOptions = New ShadowProperties(System.Drawing.Color.DarkGray, Shadowpositions.BottomRight, 6)
        Me.shaMineralNAvailablePercent.Shape = Shapes.Rectangle
        Me.shaMineralNAvailablePercent.Size = New System.Drawing.Size(84, 24)
        Me.shaMineralNAvailablePercent.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.shaMineralNAvailablePercent.TabIndex = 24
        Me.shaMineralNAvailablePercent.TabStop = False
        Me.shaMineralNAvailablePercent.Text = "ShapeEx18"
        Me.shaMineralNAvailablePercent.TextOptions = New TextProperties("70% available", New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), System.Drawing.Color.Black, System.Drawing.ContentAlignment.MiddleCenter)
        '
        'CtlLine8
        '
        Me.CtlLine8.ArrowStart = True
        Me.CtlLine8.BackColor = System.Drawing.Color.Transparent
        Me.CtlLine8.ForeColor = System.Drawing.Color.FromArgb(0, 192, 192)
        Me.CtlLine8.LineType = LineTypes.Up
        Me.CtlLine8.Location = New System.Drawing.Point(316, 312)
        Me.CtlLine8.Name = "CtlLine8"
        Me.CtlLine8.Size = New System.Drawing.Size(28, 16)
        Me.CtlLine8.TabIndex = 25
        Me.CtlLine8.TabStop = False
        Me.CtlLine8.Text = "CtlLine8"
        '
        'CtlLine9
        '
        Me.CtlLine9.ArrowStart = True
        Me.CtlLine9.BackColor = System.Drawing.Color.Transparent
        Me.CtlLine9.ForeColor = System.Drawing.Color.FromArgb(0, 192, 192)
        Me.CtlLine9.LineType = LineTypes.Up
        Me.CtlLine9.Location = New System.Drawing.Point(184, 364)
        Me.CtlLine9.Name = "CtlLine9"
        Me.CtlLine9.Size = New System.Drawing.Size(48, 28)
        Me.CtlLine9.TabIndex = 26
        Me.CtlLine9.TabStop = False
        Me.CtlLine9.Text = "CtlLine9"
        '
        'CtlLine10
        '
        Me.CtlLine10.ArrowStart = True
        Me.CtlLine10.BackColor = System.Drawing.Color.Transparent
        Me.CtlLine10.ForeColor = System.Drawing.Color.FromArgb(0, 192, 0)
        Me.CtlLine10.LineType = LineTypes.Up
        Me.CtlLine10.Location = New System.Drawing.Point(368, 352)
        Me.CtlLine10.Name = "CtlLine10"
        Me.CtlLine10.Size = New System.Drawing.Size(16, 28)
        Me.CtlLine10.TabIndex = 27
        Me.CtlLine10.TabStop = False
        Me.CtlLine10.Text = "CtlLine10"
        '
        'CtlLine11
        '
        Me.CtlLine11.ArrowStart = True
        Me.CtlLine11.BackColor = System.Drawing.Color.Transparent
        Me.CtlLine11.ForeColor = System.Drawing.Color.FromArgb(0, 192, 0)
        Me.CtlLine11.LineType = LineTypes.Up
        Me.CtlLine11.Location = New System.Drawing.Point(316, 464)
        Me.CtlLine11.Name = "CtlLine11"
        Me.CtlLine11.Size = New System.Drawing.Size(16, 28)
        Me.CtlLine11.TabIndex = 28
        Me.CtlLine11.TabStop = False
        Me.CtlLine11.Text = "CtlLine11"
        '
        'CtlLine12
        '
        Me.CtlLine12.ArrowStart = True
        Me.CtlLine12.BackColor = System.Drawing.Color.Transparent
        Me.CtlLine12.ForeColor = System.Drawing.Color.Green
        Me.CtlLine12.LineType = LineTypes.Down
        Me.CtlLine12.Location = New System.Drawing.Point(424, 340)
        Me.CtlLine12.Name = "CtlLine12"
        Me.CtlLine12.Size = New System.Drawing.Size(16, 24)
        Me.CtlLine12.TabIndex = 29
        Me.CtlLine12.TabStop = False
        Me.CtlLine12.Text = "CtlLine12"
        '
        'CtlLine13
        '
        Me.CtlLine13.ArrowStart = True
        Me.CtlLine13.BackColor = System.Drawing.Color.Transparent
        Me.CtlLine13.ForeColor = System.Drawing.Color.Green
        Me.CtlLine13.LineType = LineTypes.Down
        Me.CtlLine13.Location = New System.Drawing.Point(488, 440)
        Me.CtlLine13.Name = "CtlLine13"
        Me.CtlLine13.Size = New System.Drawing.Size(12, 20)
        Me.CtlLine13.TabIndex = 30
        Me.CtlLine13.TabStop = False
        Me.CtlLine13.Text = "CtlLine13"
        '
        'CtlLine14
        '
        Me.CtlLine14.ArrowStart = True
        Me.CtlLine14.BackColor = System.Drawing.Color.Transparent
        Me.CtlLine14.ForeColor = System.Drawing.Color.Green
        Me.CtlLine14.LineType = LineTypes.Down
        Me.CtlLine14.Location = New System.Drawing.Point(544, 536)
        Me.CtlLine14.Name = "CtlLine14"
        Me.CtlLine14.Size = New System.Drawing.Size(24, 20)
        Me.CtlLine14.TabIndex = 31
        Me.CtlLine14.TabStop = False
        Me.CtlLine14.Text = "CtlLine14"
        '
        'CtlLine15
        '
        Me.CtlLine15.ArrowStart = True
        Me.CtlLine15.BackColor = System.Drawing.Color.Transparent
        Me.CtlLine15.ForeColor = System.Drawing.Color.Green
        Me.CtlLine15.LineType = LineTypes.Up
        Me.CtlLine15.Location = New System.Drawing.Point(472, 536)
        Me.CtlLine15.Name = "CtlLine15"
        Me.CtlLine15.Size = New System.Drawing.Size(24, 20)
        Me.CtlLine15.TabIndex = 32
        Me.CtlLine15.TabStop = False
        Me.CtlLine15.Text = "CtlLine15"
        '
        'picture_Wheat
        '
        Me.picture_Wheat.Image = CType(resources.GetObject("picture_Wheat.Image"), System.Drawing.Image)
        Me.picture_Wheat.Location = New System.Drawing.Point(224, 8)
        Me.picture_Wheat.Name = "picture_Wheat"
        Me.picture_Wheat.Size = New System.Drawing.Size(120, 216)
        Me.picture_Wheat.TabIndex = 33
        Me.picture_Wheat.TabStop = False
        '
        'CtlLine16
        '
        Me.CtlLine16.ArrowStart = True
        Me.CtlLine16.BackColor = System.Drawing.Color.Transparent
        Me.CtlLine16.ForeColor = System.Drawing.Color.Black
        Me.CtlLine16.LineType = LineTypes.Down
        Me.CtlLine16.Location = New System.Drawing.Point(476, 216)
        Me.CtlLine16.Name = "CtlLine16"
        Me.CtlLine16.Size = New System.Drawing.Size(40, 20)
        Me.CtlLine16.TabIndex = 34
        Me.CtlLine16.TabStop = False
        Me.CtlLine16.Text = "CtlLine16"
        '
        'combo_NEfficency
        '
        Me.combo_NEfficency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_NEfficency.Location = New System.Drawing.Point(532, 148)
        Me.combo_NEfficency.Name = "combo_NEfficency"
        Me.combo_NEfficency.Size = New System.Drawing.Size(72, 21)
        Me.combo_NEfficency.TabIndex = 35
        '
        'text_TargetYield
        '
        Me.text_TargetYield.Location = New System.Drawing.Point(108, 28)
        Me.text_TargetYield.Name = "text_TargetYield"
        Me.text_TargetYield.Size = New System.Drawing.Size(64, 20)
        Me.text_TargetYield.TabIndex = 3
        Me.text_TargetYield.Text = ""
        '
        'label_TargetYield
        '
        Me.label_TargetYield.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_TargetYield.Location = New System.Drawing.Point(8, 28)
        Me.label_TargetYield.Name = "label_TargetYield"
        Me.label_TargetYield.TabIndex = 2
        Me.label_TargetYield.Text = "Target yield (t/ha)"
        '
        'label_TargetProtein
        '
        Me.label_TargetProtein.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_TargetProtein.Location = New System.Drawing.Point(8, 52)
        Me.label_TargetProtein.Name = "label_TargetProtein"
        Me.label_TargetProtein.TabIndex = 4
        Me.label_TargetProtein.Text = "Target protein (%)"
        '
        'text_TargetProtein
        '
        Me.text_TargetProtein.Location = New System.Drawing.Point(108, 52)
        Me.text_TargetProtein.Name = "text_TargetProtein"
        Me.text_TargetProtein.Size = New System.Drawing.Size(64, 20)
        Me.text_TargetProtein.TabIndex = 5
        Me.text_TargetProtein.Text = ""
        '
        'Label5
        '
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label5.Location = New System.Drawing.Point(8, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 21)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Paddock section"
        '
        'cboRecommendation
        '
        Me.cboRecommendation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRecommendation.Location = New System.Drawing.Point(108, 4)
        Me.cboRecommendation.Name = "cboRecommendation"
        Me.cboRecommendation.Size = New System.Drawing.Size(108, 21)
        Me.cboRecommendation.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(516, 108)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 32)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "N Efficiency from soil into shoots (%)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'picture_Canola
        '
        Me.picture_Canola.Image = CType(resources.GetObject("picture_Canola.Image"), System.Drawing.Image)
        Me.picture_Canola.Location = New System.Drawing.Point(88, 124)
        Me.picture_Canola.Name = "picture_Canola"
        Me.picture_Canola.Size = New System.Drawing.Size(120, 168)
        Me.picture_Canola.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picture_Canola.TabIndex = 44
        Me.picture_Canola.TabStop = False
        '
        'text_NEfficency
        '
        Me.text_NEfficency.Location = New System.Drawing.Point(532, 188)
        Me.text_NEfficency.Name = "text_NEfficency"
        Me.text_NEfficency.Size = New System.Drawing.Size(72, 20)
        Me.text_NEfficency.TabIndex = 45
        Me.text_NEfficency.Text = ""
        Me.text_NEfficency.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ShapeEx1
        '
        Me.ShapeEx1.AlphaBlend = 255
        Me.ShapeEx1.BackColor = System.Drawing.Color.Transparent
        Me.ShapeEx1.BackgroundTexture = Nothing
        Me.ShapeEx1.BorderOptions = New BorderProperties(2, System.Drawing.Color.Red, False, System.Drawing.Drawing2D.DashStyle.Solid, System.Windows.Forms.Border3DStyle.Flat, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.ShapeEx1.DrawText = True
        Me.ShapeEx1.FillColor = System.Drawing.Color.Transparent
        Me.ShapeEx1.ForeColor = System.Drawing.Color.Black
        Me.ShapeEx1.GradiantOptions = New GradiantProperties(System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.ShapeEx1.HatchOptions = New HatchProperties(System.Drawing.Color.Empty, System.Drawing.Color.Transparent, System.Drawing.Drawing2D.HatchStyle.Horizontal)
        Me.ShapeEx1.Location = New System.Drawing.Point(612, 132)
        Me.ShapeEx1.Name = "ShapeEx1"
        Me.ShapeEx1.ShadowOptions = New ShadowProperties(System.Drawing.Color.DarkGray, Shadowpositions.BottomRight, 6)
        Me.ShapeEx1.Shape = Shapes.Rectangle
        Me.ShapeEx1.Size = New System.Drawing.Size(140, 64)
        Me.ShapeEx1.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.ShapeEx1.TabIndex = 46
        Me.ShapeEx1.TabStop = False
        Me.ShapeEx1.Text = "ShapeEx5"
        Me.ShapeEx1.TextOptions = New TextProperties("Guide:" & ControlChars.CrLf & "Low efficiency = 40%" & ControlChars.CrLf & "Moderate efficiency = 50%" & ControlChars.CrLf & "High efficiency = 60%" & ControlChars.CrLf, New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), System.Drawing.Color.Black, System.Drawing.ContentAlignment.TopLeft)
        '
        'frmEvalModelCSBPBNSSoilNBudgetLink
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ClientSize = New System.Drawing.Size(756, 666)
        Me.Controls.Add(Me.ShapeEx1)
        Me.Controls.Add(Me.text_NEfficency)
        Me.Controls.Add(Me.picture_Canola)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cboRecommendation)
        Me.Controls.Add(Me.label_TargetProtein)
        Me.Controls.Add(Me.text_TargetProtein)
        Me.Controls.Add(Me.text_TargetYield)
        Me.Controls.Add(Me.label_TargetYield)
        Me.Controls.Add(Me.combo_NEfficency)
        Me.Controls.Add(Me.CtlLine16)
        Me.Controls.Add(Me.picture_Wheat)
        Me.Controls.Add(Me.CtlLine15)
        Me.Controls.Add(Me.CtlLine14)
        Me.Controls.Add(Me.CtlLine13)
        Me.Controls.Add(Me.CtlLine12)
        Me.Controls.Add(Me.CtlLine11)
        Me.Controls.Add(Me.CtlLine10)
        Me.Controls.Add(Me.CtlLine9)
        Me.Controls.Add(Me.CtlLine8)
        Me.Controls.Add(Me.shaMineralNAvailablePercent)
        Me.Controls.Add(Me.shaOrganicNAvailablePercent)
        Me.Controls.Add(Me.shaResidueOrganicNAvailablePercent)
        Me.Controls.Add(Me.shaMineralN)
        Me.Controls.Add(Me.shaAvailableMineralN)
        Me.Controls.Add(Me.shaOrganicN)
        Me.Controls.Add(Me.shaAvailableOrganicN)
        Me.Controls.Add(Me.shaResidueOrganicNm2)
        Me.Controls.Add(Me.shaResidueOrganicNm1)
        Me.Controls.Add(Me.shaResidueOrganicN)
        Me.Controls.Add(Me.shaAvailableRotationN)
        Me.Controls.Add(Me.shaSoilN)
        Me.Controls.Add(Me.shaFertilizerNRequired)
        Me.Controls.Add(Me.CtlLine7)
        Me.Controls.Add(Me.CtlLine6)
        Me.Controls.Add(Me.CtlLine5)
        Me.Controls.Add(Me.shaNEfficency)
        Me.Controls.Add(Me.shaSNIG)
        Me.Controls.Add(Me.CtlLine3)
        Me.Controls.Add(Me.CtlLine4)
        Me.Controls.Add(Me.shaNRequiredPlant)
        Me.Controls.Add(Me.shaNRequiredShoots)
        Me.Controls.Add(Me.CtlLine2)
        Me.Controls.Add(Me.CtlLine1)
        Me.Controls.Add(Me.shaNRequiredGrain)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = "frmEvalModelCSBPBNSSoilNBudgetLink"
        Me.ShowInTaskbar = False
        Me.Text = "N Budget link"
        Me.ResumeLayout(False)

    End Sub
End Class
