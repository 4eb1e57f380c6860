<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProductMaintenance
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProductMaintenance))
        Me.cboProductList = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.btnFilter = New System.Windows.Forms.Button
        Me.cfgProducts = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.lnkClear = New System.Windows.Forms.LinkLabel
        CType(Me.cfgProducts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboProductList
        '
        Me.cboProductList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductList.FormattingEnabled = True
        Me.cboProductList.Location = New System.Drawing.Point(28, 24)
        Me.cboProductList.Name = "cboProductList"
        Me.cboProductList.Size = New System.Drawing.Size(233, 21)
        Me.cboProductList.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(25, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Search keyword"
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(118, 49)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(143, 20)
        Me.txtSearch.TabIndex = 2
        '
        'btnFilter
        '
        Me.btnFilter.Location = New System.Drawing.Point(267, 46)
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Size = New System.Drawing.Size(42, 23)
        Me.btnFilter.TabIndex = 3
        Me.btnFilter.Text = "Filter"
        Me.btnFilter.UseVisualStyleBackColor = True
        '
        'cfgProducts
        '
        Me.cfgProducts.ColumnInfo = resources.GetString("cfgProducts.ColumnInfo")
        Me.cfgProducts.Location = New System.Drawing.Point(28, 87)
        Me.cfgProducts.Name = "cfgProducts"
        Me.cfgProducts.Rows.DefaultSize = 17
        Me.cfgProducts.Size = New System.Drawing.Size(663, 193)
        Me.cfgProducts.StyleInfo = resources.GetString("cfgProducts.StyleInfo")
        Me.cfgProducts.TabIndex = 4
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(28, 299)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 5
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(107, 299)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lnkClear
        '
        Me.lnkClear.AutoSize = True
        Me.lnkClear.Location = New System.Drawing.Point(316, 55)
        Me.lnkClear.Name = "lnkClear"
        Me.lnkClear.Size = New System.Drawing.Size(52, 13)
        Me.lnkClear.TabIndex = 7
        Me.lnkClear.TabStop = True
        Me.lnkClear.Text = "clear filter"
        '
        'frmProductMaintenance
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(711, 342)
        Me.Controls.Add(Me.lnkClear)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.cfgProducts)
        Me.Controls.Add(Me.btnFilter)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboProductList)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmProductMaintenance"
        Me.Text = "Fertilizer Products"
        CType(Me.cfgProducts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboProductList As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents btnFilter As System.Windows.Forms.Button
    Friend WithEvents cfgProducts As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lnkClear As System.Windows.Forms.LinkLabel
End Class
