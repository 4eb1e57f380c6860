<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTreeSelection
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
    Friend WithEvents imlTreeView As System.Windows.Forms.ImageList

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.imlTreeView = New System.Windows.Forms.ImageList(Me.components)
        Me.button_Cancel = New System.Windows.Forms.Button()
        Me.button_Ok = New System.Windows.Forms.Button()
        Me.tree_Export = New DevComponents.AdvTree.AdvTree()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        CType(Me.tree_Export, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imlTreeView
        '
        Me.imlTreeView.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.imlTreeView.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlTreeView.TransparentColor = System.Drawing.Color.Transparent
        '
        'button_Cancel
        '
        Me.button_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.button_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_Cancel.Location = New System.Drawing.Point(531, 40)
        Me.button_Cancel.Name = "button_Cancel"
        Me.button_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.button_Cancel.TabIndex = 8
        Me.button_Cancel.Text = "&Cancel"
        '
        'button_Ok
        '
        Me.button_Ok.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_Ok.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_Ok.Location = New System.Drawing.Point(531, 8)
        Me.button_Ok.Name = "button_Ok"
        Me.button_Ok.Size = New System.Drawing.Size(75, 23)
        Me.button_Ok.TabIndex = 7
        Me.button_Ok.Text = "&OK"
        '
        'tree_Export
        '
        Me.tree_Export.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.tree_Export.AllowDrop = True
        Me.tree_Export.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tree_Export.BackColor = System.Drawing.SystemColors.Window
        Me.tree_Export.BackgroundStyle.Class = "TreeBorderKey"
        Me.tree_Export.ExpandButtonType = DevComponents.AdvTree.eExpandButtonType.Triangle
        Me.tree_Export.ExpandWidth = 14
        Me.tree_Export.HotTracking = True
        Me.tree_Export.ImageList = Me.imlTreeView
        Me.tree_Export.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.tree_Export.Location = New System.Drawing.Point(1, 1)
        Me.tree_Export.Name = "tree_Export"
        Me.tree_Export.NodeStyle = Me.ElementStyle1
        Me.tree_Export.PathSeparator = ";"
        Me.tree_Export.Size = New System.Drawing.Size(524, 437)
        Me.tree_Export.Styles.Add(Me.ElementStyle1)
        Me.tree_Export.SuspendPaint = False
        Me.tree_Export.TabIndex = 9
        Me.tree_Export.Text = "AdvTree1"
        '
        'ElementStyle1
        '
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.TextColor = System.Drawing.SystemColors.ControlText
        '
        'frmTreeSelection
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(611, 438)
        Me.Controls.Add(Me.tree_Export)
        Me.Controls.Add(Me.button_Cancel)
        Me.Controls.Add(Me.button_Ok)
        Me.Name = "frmTreeSelection"
        Me.ShowInTaskbar = False
        Me.Text = "Tree Selection"
        CType(Me.tree_Export, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents button_Cancel As System.Windows.Forms.Button
    Friend WithEvents tree_Export As DevComponents.AdvTree.AdvTree
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents button_Ok As System.Windows.Forms.Button
End Class
