<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDetailOtherBlend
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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents txtOtherBlendName As System.Windows.Forms.TextBox
    Friend WithEvents cboFPDApplicationType As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents erpDetail As System.Windows.Forms.ErrorProvider
    Friend WithEvents grdOtherBlendNutrient As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents check_IsTestType As System.Windows.Forms.CheckBox
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents combo_Supplier As System.Windows.Forms.ComboBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDetailOtherBlend))
        Me.txtOtherBlendName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cboFPDApplicationType = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.erpDetail = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.grdOtherBlendNutrient = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Label5 = New System.Windows.Forms.Label()
    Me.check_IsTestType = New System.Windows.Forms.CheckBox()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.combo_Supplier = New System.Windows.Forms.ComboBox()
    CType(Me.erpDetail, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.grdOtherBlendNutrient, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'txtOtherBlendName
    '
    Me.txtOtherBlendName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtOtherBlendName.Location = New System.Drawing.Point(136, 8)
    Me.txtOtherBlendName.MaxLength = 50
    Me.txtOtherBlendName.Name = "txtOtherBlendName"
    Me.txtOtherBlendName.Size = New System.Drawing.Size(340, 20)
    Me.txtOtherBlendName.TabIndex = 1
    '
    'Label1
    '
    Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.Label1.Location = New System.Drawing.Point(8, 8)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(128, 24)
    Me.Label1.TabIndex = 0
    Me.Label1.Text = "Other Product Name"
    '
    'cmdCancel
    '
    Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.cmdCancel.Location = New System.Drawing.Point(484, 40)
    Me.cmdCancel.Name = "cmdCancel"
    Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
    Me.cmdCancel.TabIndex = 8
    Me.cmdCancel.Text = "&Cancel"
    '
    'cmdOK
    '
    Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.cmdOK.Location = New System.Drawing.Point(484, 8)
    Me.cmdOK.Name = "cmdOK"
    Me.cmdOK.Size = New System.Drawing.Size(75, 23)
    Me.cmdOK.TabIndex = 7
    Me.cmdOK.Text = "&OK"
    '
    'cboFPDApplicationType
    '
    Me.cboFPDApplicationType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboFPDApplicationType.Location = New System.Drawing.Point(136, 32)
    Me.cboFPDApplicationType.Name = "cboFPDApplicationType"
    Me.cboFPDApplicationType.Size = New System.Drawing.Size(128, 21)
    Me.cboFPDApplicationType.TabIndex = 3
    '
    'Label4
    '
    Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.Label4.Location = New System.Drawing.Point(8, 32)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(128, 24)
    Me.Label4.TabIndex = 2
    Me.Label4.Text = "Product Type"
    '
    'erpDetail
    '
    Me.erpDetail.ContainerControl = Me
    Me.erpDetail.DataMember = ""
    '
    'grdOtherBlendNutrient
    '
    Me.grdOtherBlendNutrient.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
    Me.grdOtherBlendNutrient.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
    Me.grdOtherBlendNutrient.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.grdOtherBlendNutrient.ColumnInfo = resources.GetString("grdOtherBlendNutrient.ColumnInfo")
    Me.grdOtherBlendNutrient.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
    Me.grdOtherBlendNutrient.Location = New System.Drawing.Point(4, 116)
    Me.grdOtherBlendNutrient.Name = "grdOtherBlendNutrient"
    Me.grdOtherBlendNutrient.Rows.Count = 18
    Me.grdOtherBlendNutrient.Rows.DefaultSize = 17
    Me.grdOtherBlendNutrient.Size = New System.Drawing.Size(560, 325)
    Me.grdOtherBlendNutrient.StyleInfo = resources.GetString("grdOtherBlendNutrient.StyleInfo")
    Me.grdOtherBlendNutrient.TabIndex = 6
    '
    'Label5
    '
    Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.Label5.Location = New System.Drawing.Point(8, 56)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(128, 20)
    Me.Label5.TabIndex = 5
    Me.Label5.Text = "Nutrient %:"
    '
    'check_IsTestType
    '
    Me.check_IsTestType.AutoSize = True
    Me.check_IsTestType.Location = New System.Drawing.Point(304, 35)
    Me.check_IsTestType.Name = "check_IsTestType"
    Me.check_IsTestType.Size = New System.Drawing.Size(140, 17)
    Me.check_IsTestType.TabIndex = 4
    Me.check_IsTestType.Text = "Soil or Plant Tissue Test"
    Me.check_IsTestType.UseVisualStyleBackColor = True
    '
    'Label2
    '
    Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.Label2.Location = New System.Drawing.Point(8, 79)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(128, 24)
    Me.Label2.TabIndex = 9
    Me.Label2.Text = "Supplier"
    '
    'combo_Supplier
    '
    Me.combo_Supplier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.combo_Supplier.Location = New System.Drawing.Point(136, 79)
    Me.combo_Supplier.Name = "combo_Supplier"
    Me.combo_Supplier.Size = New System.Drawing.Size(241, 21)
    Me.combo_Supplier.TabIndex = 10
    '
    'frmDetailOtherBlend
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.ClientSize = New System.Drawing.Size(568, 443)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.combo_Supplier)
    Me.Controls.Add(Me.check_IsTestType)
    Me.Controls.Add(Me.Label5)
    Me.Controls.Add(Me.grdOtherBlendNutrient)
    Me.Controls.Add(Me.txtOtherBlendName)
    Me.Controls.Add(Me.Label4)
    Me.Controls.Add(Me.cboFPDApplicationType)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.cmdCancel)
    Me.Controls.Add(Me.cmdOK)
    Me.Name = "frmDetailOtherBlend"
    Me.Text = "frmDetailOtherBlend"
    CType(Me.erpDetail, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.grdOtherBlendNutrient, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
End Class
