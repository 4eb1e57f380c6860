<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlDetailEvaluationModelParameter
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlDetailEvaluationModelParameter))
        Me.check_SummerRain = New System.Windows.Forms.CheckBox()
        Me.label_OverheadCosts = New System.Windows.Forms.Label()
        Me.text_OverheadCosts = New System.Windows.Forms.TextBox()
        Me.label_LoanMonths = New System.Windows.Forms.Label()
        Me.text_LoanMonths = New System.Windows.Forms.TextBox()
        Me.label_InterestRate = New System.Windows.Forms.Label()
        Me.text_InterestRate = New System.Windows.Forms.TextBox()
        Me.label_Price = New System.Windows.Forms.Label()
        Me.text_Price = New System.Windows.Forms.TextBox()
        Me.label_KkgCost = New System.Windows.Forms.Label()
        Me.text_KkgCost = New System.Windows.Forms.TextBox()
        Me.label_PkgCost = New System.Windows.Forms.Label()
        Me.text_PkgCost = New System.Windows.Forms.TextBox()
        Me.lblNkgCost = New System.Windows.Forms.Label()
        Me.text_NkgCost = New System.Windows.Forms.TextBox()
        Me.erpDetail = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.label_GrainGrade = New System.Windows.Forms.Label()
        Me.button_selectGrainGrade = New DevComponents.DotNetBar.ButtonX()
        Me.text_GrainGrade = New System.Windows.Forms.TextBox()
        Me.button_clearGrainGrain = New DevComponents.DotNetBar.ButtonX()
        Me.check_NkgCost = New System.Windows.Forms.CheckBox()
        Me.check_PkgCost = New System.Windows.Forms.CheckBox()
        Me.check_KkgCost = New System.Windows.Forms.CheckBox()
        Me.check_Price = New System.Windows.Forms.CheckBox()
        Me.check_InterestRate = New System.Windows.Forms.CheckBox()
        Me.check_LoanMonths = New System.Windows.Forms.CheckBox()
        Me.check_OverheadCosts = New System.Windows.Forms.CheckBox()
        Me.check_SummerRainChanged = New System.Windows.Forms.CheckBox()
        Me.check_GrainGrade = New System.Windows.Forms.CheckBox()
        CType(Me.erpDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'check_SummerRain
        '
        Me.check_SummerRain.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.check_SummerRain.Location = New System.Drawing.Point(25, 166)
        Me.check_SummerRain.Name = "check_SummerRain"
        Me.check_SummerRain.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.check_SummerRain.Size = New System.Drawing.Size(189, 24)
        Me.check_SummerRain.TabIndex = 22
        Me.check_SummerRain.Text = "Summer rain"
        Me.check_SummerRain.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'label_OverheadCosts
        '
        Me.label_OverheadCosts.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_OverheadCosts.Location = New System.Drawing.Point(25, 149)
        Me.label_OverheadCosts.Name = "label_OverheadCosts"
        Me.label_OverheadCosts.Size = New System.Drawing.Size(171, 24)
        Me.label_OverheadCosts.TabIndex = 19
        Me.label_OverheadCosts.Text = "Other costs ($/ha)"
        '
        'text_OverheadCosts
        '
        Me.text_OverheadCosts.Location = New System.Drawing.Point(200, 147)
        Me.text_OverheadCosts.Name = "text_OverheadCosts"
        Me.text_OverheadCosts.Size = New System.Drawing.Size(68, 20)
        Me.text_OverheadCosts.TabIndex = 20
        '
        'label_LoanMonths
        '
        Me.label_LoanMonths.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_LoanMonths.Location = New System.Drawing.Point(25, 125)
        Me.label_LoanMonths.Name = "label_LoanMonths"
        Me.label_LoanMonths.Size = New System.Drawing.Size(171, 24)
        Me.label_LoanMonths.TabIndex = 16
        Me.label_LoanMonths.Text = "Period of borrowing (months)"
        '
        'text_LoanMonths
        '
        Me.text_LoanMonths.Location = New System.Drawing.Point(200, 123)
        Me.text_LoanMonths.Name = "text_LoanMonths"
        Me.text_LoanMonths.Size = New System.Drawing.Size(68, 20)
        Me.text_LoanMonths.TabIndex = 17
        '
        'label_InterestRate
        '
        Me.label_InterestRate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_InterestRate.Location = New System.Drawing.Point(25, 101)
        Me.label_InterestRate.Name = "label_InterestRate"
        Me.label_InterestRate.Size = New System.Drawing.Size(171, 24)
        Me.label_InterestRate.TabIndex = 13
        Me.label_InterestRate.Text = "Interest rate on borrowings (%)"
        '
        'text_InterestRate
        '
        Me.text_InterestRate.Location = New System.Drawing.Point(200, 99)
        Me.text_InterestRate.Name = "text_InterestRate"
        Me.text_InterestRate.Size = New System.Drawing.Size(68, 20)
        Me.text_InterestRate.TabIndex = 14
        '
        'label_Price
        '
        Me.label_Price.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Price.Location = New System.Drawing.Point(25, 77)
        Me.label_Price.Name = "label_Price"
        Me.label_Price.Size = New System.Drawing.Size(171, 24)
        Me.label_Price.TabIndex = 10
        Me.label_Price.Text = "Price received for commodity ($/t)"
        '
        'text_Price
        '
        Me.text_Price.Location = New System.Drawing.Point(200, 75)
        Me.text_Price.Name = "text_Price"
        Me.text_Price.Size = New System.Drawing.Size(68, 20)
        Me.text_Price.TabIndex = 11
        '
        'label_KkgCost
        '
        Me.label_KkgCost.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_KkgCost.Location = New System.Drawing.Point(25, 53)
        Me.label_KkgCost.Name = "label_KkgCost"
        Me.label_KkgCost.Size = New System.Drawing.Size(171, 24)
        Me.label_KkgCost.TabIndex = 7
        Me.label_KkgCost.Text = "Cost of potassium ($/kg)"
        '
        'text_KkgCost
        '
        Me.text_KkgCost.Location = New System.Drawing.Point(200, 51)
        Me.text_KkgCost.Name = "text_KkgCost"
        Me.text_KkgCost.Size = New System.Drawing.Size(68, 20)
        Me.text_KkgCost.TabIndex = 8
        '
        'label_PkgCost
        '
        Me.label_PkgCost.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PkgCost.Location = New System.Drawing.Point(25, 29)
        Me.label_PkgCost.Name = "label_PkgCost"
        Me.label_PkgCost.Size = New System.Drawing.Size(171, 24)
        Me.label_PkgCost.TabIndex = 4
        Me.label_PkgCost.Text = "Cost of phosphorus ($/kg)"
        '
        'text_PkgCost
        '
        Me.text_PkgCost.Location = New System.Drawing.Point(200, 27)
        Me.text_PkgCost.Name = "text_PkgCost"
        Me.text_PkgCost.Size = New System.Drawing.Size(68, 20)
        Me.text_PkgCost.TabIndex = 5
        '
        'lblNkgCost
        '
        Me.lblNkgCost.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNkgCost.Location = New System.Drawing.Point(25, 5)
        Me.lblNkgCost.Name = "lblNkgCost"
        Me.lblNkgCost.Size = New System.Drawing.Size(171, 24)
        Me.lblNkgCost.TabIndex = 1
        Me.lblNkgCost.Text = "Cost of nitrogen ($/kg)"
        '
        'text_NkgCost
        '
        Me.text_NkgCost.Location = New System.Drawing.Point(200, 3)
        Me.text_NkgCost.Name = "text_NkgCost"
        Me.text_NkgCost.Size = New System.Drawing.Size(68, 20)
        Me.text_NkgCost.TabIndex = 2
        '
        'erpDetail
        '
        Me.erpDetail.ContainerControl = Me
        '
        'label_GrainGrade
        '
        Me.label_GrainGrade.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_GrainGrade.Location = New System.Drawing.Point(295, 7)
        Me.label_GrainGrade.Name = "label_GrainGrade"
        Me.label_GrainGrade.Size = New System.Drawing.Size(185, 20)
        Me.label_GrainGrade.TabIndex = 23
        Me.label_GrainGrade.Text = "Default Grain Grade"
        '
        'button_selectGrainGrade
        '
        Me.button_selectGrainGrade.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.button_selectGrainGrade.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_selectGrainGrade.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.button_selectGrainGrade.Image = CType(resources.GetObject("button_selectGrainGrade.Image"), System.Drawing.Image)
        Me.button_selectGrainGrade.Location = New System.Drawing.Point(486, 23)
        Me.button_selectGrainGrade.Name = "button_selectGrainGrade"
        Me.button_selectGrainGrade.Size = New System.Drawing.Size(24, 23)
        Me.button_selectGrainGrade.TabIndex = 26
        Me.button_selectGrainGrade.Tooltip = "Select Evaluation parameter for All"
        '
        'text_GrainGrade
        '
        Me.text_GrainGrade.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_GrainGrade.Location = New System.Drawing.Point(295, 27)
        Me.text_GrainGrade.Name = "text_GrainGrade"
        Me.text_GrainGrade.ReadOnly = True
        Me.text_GrainGrade.Size = New System.Drawing.Size(187, 20)
        Me.text_GrainGrade.TabIndex = 25
        '
        'button_clearGrainGrain
        '
        Me.button_clearGrainGrain.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.button_clearGrainGrain.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_clearGrainGrain.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.button_clearGrainGrain.Image = CType(resources.GetObject("button_clearGrainGrain.Image"), System.Drawing.Image)
        Me.button_clearGrainGrain.Location = New System.Drawing.Point(514, 23)
        Me.button_clearGrainGrain.Name = "button_clearGrainGrain"
        Me.button_clearGrainGrain.Size = New System.Drawing.Size(24, 23)
        Me.button_clearGrainGrain.TabIndex = 27
        Me.button_clearGrainGrain.Tooltip = "Select Evaluation parameter for All"
        '
        'check_NkgCost
        '
        Me.check_NkgCost.AutoSize = True
        Me.check_NkgCost.Location = New System.Drawing.Point(3, 6)
        Me.check_NkgCost.Name = "check_NkgCost"
        Me.check_NkgCost.Size = New System.Drawing.Size(15, 14)
        Me.check_NkgCost.TabIndex = 0
        Me.check_NkgCost.UseVisualStyleBackColor = True
        '
        'check_PkgCost
        '
        Me.check_PkgCost.AutoSize = True
        Me.check_PkgCost.Location = New System.Drawing.Point(3, 29)
        Me.check_PkgCost.Name = "check_PkgCost"
        Me.check_PkgCost.Size = New System.Drawing.Size(15, 14)
        Me.check_PkgCost.TabIndex = 3
        Me.check_PkgCost.UseVisualStyleBackColor = True
        '
        'check_KkgCost
        '
        Me.check_KkgCost.AutoSize = True
        Me.check_KkgCost.Location = New System.Drawing.Point(3, 53)
        Me.check_KkgCost.Name = "check_KkgCost"
        Me.check_KkgCost.Size = New System.Drawing.Size(15, 14)
        Me.check_KkgCost.TabIndex = 6
        Me.check_KkgCost.UseVisualStyleBackColor = True
        '
        'check_Price
        '
        Me.check_Price.AutoSize = True
        Me.check_Price.Location = New System.Drawing.Point(3, 77)
        Me.check_Price.Name = "check_Price"
        Me.check_Price.Size = New System.Drawing.Size(15, 14)
        Me.check_Price.TabIndex = 9
        Me.check_Price.UseVisualStyleBackColor = True
        '
        'check_InterestRate
        '
        Me.check_InterestRate.AutoSize = True
        Me.check_InterestRate.Location = New System.Drawing.Point(3, 102)
        Me.check_InterestRate.Name = "check_InterestRate"
        Me.check_InterestRate.Size = New System.Drawing.Size(15, 14)
        Me.check_InterestRate.TabIndex = 12
        Me.check_InterestRate.UseVisualStyleBackColor = True
        '
        'check_LoanMonths
        '
        Me.check_LoanMonths.AutoSize = True
        Me.check_LoanMonths.Location = New System.Drawing.Point(3, 126)
        Me.check_LoanMonths.Name = "check_LoanMonths"
        Me.check_LoanMonths.Size = New System.Drawing.Size(15, 14)
        Me.check_LoanMonths.TabIndex = 15
        Me.check_LoanMonths.UseVisualStyleBackColor = True
        '
        'check_OverheadCosts
        '
        Me.check_OverheadCosts.AutoSize = True
        Me.check_OverheadCosts.Location = New System.Drawing.Point(3, 149)
        Me.check_OverheadCosts.Name = "check_OverheadCosts"
        Me.check_OverheadCosts.Size = New System.Drawing.Size(15, 14)
        Me.check_OverheadCosts.TabIndex = 18
        Me.check_OverheadCosts.UseVisualStyleBackColor = True
        '
        'check_SummerRainChanged
        '
        Me.check_SummerRainChanged.AutoSize = True
        Me.check_SummerRainChanged.Location = New System.Drawing.Point(3, 171)
        Me.check_SummerRainChanged.Name = "check_SummerRainChanged"
        Me.check_SummerRainChanged.Size = New System.Drawing.Size(15, 14)
        Me.check_SummerRainChanged.TabIndex = 21
        Me.check_SummerRainChanged.UseVisualStyleBackColor = True
        '
        'check_GrainGrade
        '
        Me.check_GrainGrade.AutoSize = True
        Me.check_GrainGrade.Location = New System.Drawing.Point(274, 30)
        Me.check_GrainGrade.Name = "check_GrainGrade"
        Me.check_GrainGrade.Size = New System.Drawing.Size(15, 14)
        Me.check_GrainGrade.TabIndex = 24
        Me.check_GrainGrade.UseVisualStyleBackColor = True
        '
        'ctlDetailEvaluationModelParameter
        '
        Me.Controls.Add(Me.check_GrainGrade)
        Me.Controls.Add(Me.check_SummerRainChanged)
        Me.Controls.Add(Me.check_OverheadCosts)
        Me.Controls.Add(Me.check_LoanMonths)
        Me.Controls.Add(Me.check_InterestRate)
        Me.Controls.Add(Me.check_Price)
        Me.Controls.Add(Me.check_KkgCost)
        Me.Controls.Add(Me.check_PkgCost)
        Me.Controls.Add(Me.check_NkgCost)
        Me.Controls.Add(Me.button_clearGrainGrain)
        Me.Controls.Add(Me.text_GrainGrade)
        Me.Controls.Add(Me.button_selectGrainGrade)
        Me.Controls.Add(Me.label_GrainGrade)
        Me.Controls.Add(Me.check_SummerRain)
        Me.Controls.Add(Me.label_OverheadCosts)
        Me.Controls.Add(Me.text_OverheadCosts)
        Me.Controls.Add(Me.label_LoanMonths)
        Me.Controls.Add(Me.text_LoanMonths)
        Me.Controls.Add(Me.label_InterestRate)
        Me.Controls.Add(Me.text_InterestRate)
        Me.Controls.Add(Me.label_Price)
        Me.Controls.Add(Me.text_Price)
        Me.Controls.Add(Me.label_KkgCost)
        Me.Controls.Add(Me.text_KkgCost)
        Me.Controls.Add(Me.label_PkgCost)
        Me.Controls.Add(Me.text_PkgCost)
        Me.Controls.Add(Me.lblNkgCost)
        Me.Controls.Add(Me.text_NkgCost)
        Me.Name = "ctlDetailEvaluationModelParameter"
        Me.Size = New System.Drawing.Size(542, 192)
        CType(Me.erpDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents check_SummerRain As System.Windows.Forms.CheckBox
    Friend WithEvents label_OverheadCosts As System.Windows.Forms.Label
    Friend WithEvents text_OverheadCosts As System.Windows.Forms.TextBox
    Friend WithEvents label_LoanMonths As System.Windows.Forms.Label
    Friend WithEvents text_LoanMonths As System.Windows.Forms.TextBox
    Friend WithEvents label_InterestRate As System.Windows.Forms.Label
    Friend WithEvents text_InterestRate As System.Windows.Forms.TextBox
    Friend WithEvents text_Price As System.Windows.Forms.TextBox
    Friend WithEvents label_KkgCost As System.Windows.Forms.Label
    Friend WithEvents text_KkgCost As System.Windows.Forms.TextBox
    Friend WithEvents label_PkgCost As System.Windows.Forms.Label
    Friend WithEvents text_PkgCost As System.Windows.Forms.TextBox
    Friend WithEvents lblNkgCost As System.Windows.Forms.Label
    Friend WithEvents text_NkgCost As System.Windows.Forms.TextBox
    Friend WithEvents erpDetail As System.Windows.Forms.ErrorProvider
    Friend WithEvents label_Price As System.Windows.Forms.Label
    Friend WithEvents label_GrainGrade As System.Windows.Forms.Label
    Friend WithEvents button_selectGrainGrade As DevComponents.DotNetBar.ButtonX
    Friend WithEvents text_GrainGrade As System.Windows.Forms.TextBox
    Friend WithEvents check_SummerRainChanged As System.Windows.Forms.CheckBox
    Friend WithEvents check_OverheadCosts As System.Windows.Forms.CheckBox
    Friend WithEvents check_LoanMonths As System.Windows.Forms.CheckBox
    Friend WithEvents check_InterestRate As System.Windows.Forms.CheckBox
    Friend WithEvents check_Price As System.Windows.Forms.CheckBox
    Friend WithEvents check_KkgCost As System.Windows.Forms.CheckBox
    Friend WithEvents check_PkgCost As System.Windows.Forms.CheckBox
    Friend WithEvents check_NkgCost As System.Windows.Forms.CheckBox
    Friend WithEvents check_GrainGrade As System.Windows.Forms.CheckBox
    Friend WithEvents button_clearGrainGrain As DevComponents.DotNetBar.ButtonX
End Class
