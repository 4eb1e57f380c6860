<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListSelection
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
    Friend WithEvents fltExplorer As SoilMate.ctlListFilter
    Friend WithEvents list_Explorer As System.Windows.Forms.ListView
    Friend WithEvents button_Cancel As System.Windows.Forms.Button
    Friend WithEvents button_OK As System.Windows.Forms.Button
    Friend WithEvents check_Favourites As System.Windows.Forms.CheckBox
    Friend WithEvents ContextMenuBar1 As DevComponents.DotNetBar.ContextMenuBar
    Friend WithEvents button_Favourites As System.Windows.Forms.Button
    Friend WithEvents btnNewPaddock As System.Windows.Forms.Button
    Friend WithEvents contextMenu_Action As DevComponents.DotNetBar.ButtonItem

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.list_Explorer = New System.Windows.Forms.ListView
        Me.button_Cancel = New System.Windows.Forms.Button
        Me.button_OK = New System.Windows.Forms.Button
        Me.check_Favourites = New System.Windows.Forms.CheckBox
        Me.ContextMenuBar1 = New DevComponents.DotNetBar.ContextMenuBar
        Me.contextMenu_Action = New DevComponents.DotNetBar.ButtonItem
        Me.button_Favourites = New System.Windows.Forms.Button
        Me.btnNewPaddock = New System.Windows.Forms.Button
        Me.fltExplorer = New SoilMate.ctlListFilter
        CType(Me.ContextMenuBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'list_Explorer
        '
        Me.list_Explorer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ContextMenuBar1.SetContextMenuEx(Me.list_Explorer, Me.contextMenu_Action)
        Me.list_Explorer.FullRowSelect = True
        Me.list_Explorer.Location = New System.Drawing.Point(0, 28)
        Me.list_Explorer.Name = "list_Explorer"
        Me.list_Explorer.Size = New System.Drawing.Size(680, 294)
        Me.list_Explorer.TabIndex = 1
        Me.list_Explorer.UseCompatibleStateImageBehavior = False
        '
        'button_Cancel
        '
        Me.button_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.button_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_Cancel.Location = New System.Drawing.Point(688, 40)
        Me.button_Cancel.Name = "button_Cancel"
        Me.button_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.button_Cancel.TabIndex = 3
        Me.button_Cancel.Text = "&Cancel"
        '
        'button_OK
        '
        Me.button_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_OK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_OK.Location = New System.Drawing.Point(688, 8)
        Me.button_OK.Name = "button_OK"
        Me.button_OK.Size = New System.Drawing.Size(75, 23)
        Me.button_OK.TabIndex = 2
        Me.button_OK.Text = "&OK"
        '
        'check_Favourites
        '
        Me.check_Favourites.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.check_Favourites.Location = New System.Drawing.Point(688, 144)
        Me.check_Favourites.Name = "check_Favourites"
        Me.check_Favourites.Size = New System.Drawing.Size(80, 33)
        Me.check_Favourites.TabIndex = 4
        Me.check_Favourites.Text = "Favourites Only"
        '
        'ContextMenuBar1
        '
        Me.ContextMenuBar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.contextMenu_Action})
        Me.ContextMenuBar1.Location = New System.Drawing.Point(0, 0)
        Me.ContextMenuBar1.Name = "ContextMenuBar1"
        Me.ContextMenuBar1.Size = New System.Drawing.Size(150, 25)
        Me.ContextMenuBar1.Stretch = True
        Me.ContextMenuBar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.ContextMenuBar1.TabIndex = 13
        Me.ContextMenuBar1.TabStop = False
        '
        'contextMenu_Action
        '
        Me.contextMenu_Action.AutoExpandOnClick = True
        Me.contextMenu_Action.GlobalName = "contextMenu_Action"
        Me.contextMenu_Action.Name = "contextMenu_Action"
        Me.contextMenu_Action.Text = "Action"
        Me.contextMenu_Action.Visible = False
        '
        'button_Favourites
        '
        Me.button_Favourites.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_Favourites.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_Favourites.Location = New System.Drawing.Point(688, 193)
        Me.button_Favourites.Name = "button_Favourites"
        Me.button_Favourites.Size = New System.Drawing.Size(75, 23)
        Me.button_Favourites.TabIndex = 17
        Me.button_Favourites.Text = "Favourites"
        '
        'btnNewPaddock
        '
        Me.btnNewPaddock.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNewPaddock.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNewPaddock.Location = New System.Drawing.Point(688, 241)
        Me.btnNewPaddock.Name = "btnNewPaddock"
        Me.btnNewPaddock.Size = New System.Drawing.Size(75, 45)
        Me.btnNewPaddock.TabIndex = 18
        Me.btnNewPaddock.Text = "Create New Paddock"
        Me.btnNewPaddock.Visible = False
        '
        'fltExplorer
        '
        Me.fltExplorer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fltExplorer.ExplorerListColumnCollection = Nothing
        Me.fltExplorer.Location = New System.Drawing.Point(0, 0)
        Me.fltExplorer.Name = "fltExplorer"
        Me.fltExplorer.ShowText = True
        Me.fltExplorer.Size = New System.Drawing.Size(680, 28)
        Me.fltExplorer.TabIndex = 0
        '
        'frmListSelection
        '
        Me.AcceptButton = Me.button_OK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.button_Cancel
        Me.ClientSize = New System.Drawing.Size(772, 322)
        Me.Controls.Add(Me.btnNewPaddock)
        Me.Controls.Add(Me.button_Favourites)
        Me.Controls.Add(Me.ContextMenuBar1)
        Me.Controls.Add(Me.check_Favourites)
        Me.Controls.Add(Me.button_Cancel)
        Me.Controls.Add(Me.button_OK)
        Me.Controls.Add(Me.list_Explorer)
        Me.Controls.Add(Me.fltExplorer)
        Me.Name = "frmListSelection"
        Me.ShowInTaskbar = False
        Me.Text = "List Selection"
        CType(Me.ContextMenuBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
