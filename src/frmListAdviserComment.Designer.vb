<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListAdviserComment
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents grdList As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents check_Favourites As System.Windows.Forms.CheckBox
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents rtbGeneralNotes As ctlDetailText
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents button_Add As System.Windows.Forms.Button
    Friend WithEvents fltExplorer As ctlListFilter
    Friend WithEvents ContextMenuBar1 As DevComponents.DotNetBar.ContextMenuBar
    Friend WithEvents button_Insert As System.Windows.Forms.Button
    Friend WithEvents button_Edit As System.Windows.Forms.Button
    Friend WithEvents button_Favourites As System.Windows.Forms.Button
    Friend WithEvents contextMenu_Action As DevComponents.DotNetBar.ButtonItem

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmListAdviserComment))
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.button_Insert = New System.Windows.Forms.Button()
        Me.button_Edit = New System.Windows.Forms.Button()
        Me.button_Favourites = New System.Windows.Forms.Button()
        Me.fltExplorer = New SoilMate.ctlListFilter()
        Me.grdList = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.check_Favourites = New System.Windows.Forms.CheckBox()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.button_Add = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.rtbGeneralNotes = New SoilMate.ctlDetailText()
        Me.ContextMenuBar1 = New DevComponents.DotNetBar.ContextMenuBar()
        Me.contextMenu_Action = New DevComponents.DotNetBar.ButtonItem()
        Me.Panel1.SuspendLayout()
        CType(Me.grdList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.ContextMenuBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Splitter1
        '
        Me.Splitter1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter1.Cursor = System.Windows.Forms.Cursors.HSplit
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter1.Location = New System.Drawing.Point(0, 379)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(856, 3)
        Me.Splitter1.TabIndex = 6
        Me.Splitter1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.button_Insert)
        Me.Panel1.Controls.Add(Me.button_Edit)
        Me.Panel1.Controls.Add(Me.button_Favourites)
        Me.Panel1.Controls.Add(Me.fltExplorer)
        Me.Panel1.Controls.Add(Me.grdList)
        Me.Panel1.Controls.Add(Me.check_Favourites)
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Controls.Add(Me.cmdOK)
        Me.Panel1.Controls.Add(Me.button_Add)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(856, 379)
        Me.Panel1.TabIndex = 14
        '
        'button_Insert
        '
        Me.button_Insert.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_Insert.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_Insert.Location = New System.Drawing.Point(768, 254)
        Me.button_Insert.Name = "button_Insert"
        Me.button_Insert.Size = New System.Drawing.Size(75, 23)
        Me.button_Insert.TabIndex = 20
        Me.button_Insert.Text = "Insert"
        '
        'button_Edit
        '
        Me.button_Edit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_Edit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_Edit.Location = New System.Drawing.Point(768, 225)
        Me.button_Edit.Name = "button_Edit"
        Me.button_Edit.Size = New System.Drawing.Size(75, 23)
        Me.button_Edit.TabIndex = 19
        Me.button_Edit.Text = "Edit"
        '
        'button_Favourites
        '
        Me.button_Favourites.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_Favourites.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_Favourites.Location = New System.Drawing.Point(768, 153)
        Me.button_Favourites.Name = "button_Favourites"
        Me.button_Favourites.Size = New System.Drawing.Size(75, 23)
        Me.button_Favourites.TabIndex = 18
        Me.button_Favourites.Text = "Favourites"
        '
        'fltExplorer
        '
        Me.fltExplorer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fltExplorer.ExplorerListColumnCollection = Nothing
        Me.fltExplorer.Location = New System.Drawing.Point(8, 0)
        Me.fltExplorer.Name = "fltExplorer"
        Me.fltExplorer.ShowText = True
        Me.fltExplorer.Size = New System.Drawing.Size(752, 28)
        Me.fltExplorer.TabIndex = 17
        '
        'grdList
        '
        Me.grdList.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdList.AllowEditing = False
        Me.grdList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdList.ColumnInfo = "10,1,0,0,0,90,Columns:0{Width:20;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.ContextMenuBar1.SetContextMenuEx(Me.grdList, Me.contextMenu_Action)
        Me.grdList.DragMode = C1.Win.C1FlexGrid.DragModeEnum.Automatic
        Me.grdList.Location = New System.Drawing.Point(4, 28)
        Me.grdList.Name = "grdList"
        Me.grdList.Rows.DefaultSize = 17
        Me.grdList.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Column
        Me.grdList.ShowCursor = True
        Me.grdList.Size = New System.Drawing.Size(752, 348)
        Me.grdList.StyleInfo = resources.GetString("grdList.StyleInfo")
        Me.grdList.TabIndex = 9
        '
        'check_Favourites
        '
        Me.check_Favourites.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.check_Favourites.Location = New System.Drawing.Point(768, 112)
        Me.check_Favourites.Name = "check_Favourites"
        Me.check_Favourites.Size = New System.Drawing.Size(80, 35)
        Me.check_Favourites.TabIndex = 8
        Me.check_Favourites.Text = "Favourites Only"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Location = New System.Drawing.Point(768, 72)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "&Cancel"
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(768, 40)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 6
        Me.cmdOK.Text = "&OK"
        '
        'button_Add
        '
        Me.button_Add.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_Add.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_Add.Location = New System.Drawing.Point(768, 196)
        Me.button_Add.Name = "button_Add"
        Me.button_Add.Size = New System.Drawing.Size(75, 23)
        Me.button_Add.TabIndex = 16
        Me.button_Add.Text = "Add"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnClear)
        Me.Panel2.Controls.Add(Me.rtbGeneralNotes)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 382)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(856, 208)
        Me.Panel2.TabIndex = 15
        '
        'btnClear
        '
        Me.btnClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClear.Location = New System.Drawing.Point(760, 176)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(75, 23)
        Me.btnClear.TabIndex = 15
        Me.btnClear.Text = "Clear"
        '
        'rtbGeneralNotes
        '
        Me.rtbGeneralNotes.AllowDrop = True
        Me.rtbGeneralNotes.AllowSelectComments = False
        Me.rtbGeneralNotes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtbGeneralNotes.Location = New System.Drawing.Point(4, 0)
        Me.rtbGeneralNotes.Name = "rtbGeneralNotes"
        Me.rtbGeneralNotes.rtf = "{\rtf1\ansi\ansicpg1252\deff0\deflang3081{\fonttbl{\f0\fnil\fcharset0 Arial;}}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "\viewkind4\uc1\pard\f" & _
            "s17\par" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.rtbGeneralNotes.Size = New System.Drawing.Size(756, 208)
        Me.rtbGeneralNotes.TabIndex = 14
        '
        'ContextMenuBar1
        '
        Me.ContextMenuBar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.contextMenu_Action})
        Me.ContextMenuBar1.Location = New System.Drawing.Point(0, 0)
        Me.ContextMenuBar1.Name = "ContextMenuBar1"
        Me.ContextMenuBar1.Size = New System.Drawing.Size(150, 25)
        Me.ContextMenuBar1.Stretch = True
        Me.ContextMenuBar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ContextMenuBar1.TabIndex = 24
        Me.ContextMenuBar1.TabStop = False
        '
        'contextMenu_Action
        '
        Me.contextMenu_Action.AutoExpandOnClick = True
        Me.contextMenu_Action.GlobalName = "contextMenu_Action"
        Me.contextMenu_Action.ImagePaddingHorizontal = 8
        Me.contextMenu_Action.Name = "contextMenu_Action"
        Me.contextMenu_Action.Text = "Action"
        Me.contextMenu_Action.Visible = False
        '
        'frmListAdviserComment
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(856, 590)
        Me.Controls.Add(Me.ContextMenuBar1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.Panel2)
        Me.Name = "frmListAdviserComment"
        Me.ShowInTaskbar = False
        Me.Text = "List Selection"
        Me.Panel1.ResumeLayout(False)
        CType(Me.grdList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        CType(Me.ContextMenuBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
