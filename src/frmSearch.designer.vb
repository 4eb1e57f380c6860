<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSearch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSearch))
        Me.cboSearch = New C1.Win.C1List.C1Combo
        Me.lblSearch = New System.Windows.Forms.Label
        Me.btnXCancel = New DevComponents.DotNetBar.ButtonX
        Me.btnXSaveBarcode = New DevComponents.DotNetBar.ButtonX
        Me.chkFav = New System.Windows.Forms.CheckBox
        Me.btnXClear = New DevComponents.DotNetBar.ButtonX
        CType(Me.cboSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboSearch
        '
        Me.cboSearch.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cboSearch.AutoCompletion = True
        Me.cboSearch.AutoDropDown = True
        Me.cboSearch.Caption = ""
        Me.cboSearch.CaptionHeight = 17
        Me.cboSearch.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboSearch.ColumnCaptionHeight = 17
        Me.cboSearch.ColumnFooterHeight = 17
        Me.cboSearch.ContentHeight = 15
        Me.cboSearch.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cboSearch.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cboSearch.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSearch.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSearch.EditorHeight = 15
        Me.cboSearch.FetchRowStyles = True
        Me.cboSearch.Images.Add(CType(resources.GetObject("cboSearch.Images"), System.Drawing.Image))
        Me.cboSearch.ItemHeight = 15
        Me.cboSearch.Location = New System.Drawing.Point(122, 39)
        Me.cboSearch.MatchEntryTimeout = CType(2000, Long)
        Me.cboSearch.MaxDropDownItems = CType(10, Short)
        Me.cboSearch.MaxLength = 32767
        Me.cboSearch.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cboSearch.Name = "cboSearch"
        Me.cboSearch.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cboSearch.Size = New System.Drawing.Size(436, 21)
        Me.cboSearch.TabIndex = 35
        Me.cboSearch.PropBag = resources.GetString("cboSearch.PropBag")
        '
        'lblSearch
        '
        Me.lblSearch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSearch.Location = New System.Drawing.Point(27, 43)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(87, 20)
        Me.lblSearch.TabIndex = 36
        Me.lblSearch.Text = "Search Keyword"
        '
        'btnXCancel
        '
        Me.btnXCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnXCancel.Image = My.Resources.Resources.cancel_icon
        Me.btnXCancel.Location = New System.Drawing.Point(427, 77)
        Me.btnXCancel.Name = "btnXCancel"
        Me.btnXCancel.Size = New System.Drawing.Size(129, 23)
        Me.btnXCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnXCancel.TabIndex = 51
        Me.btnXCancel.Text = "Cancel"
        Me.btnXCancel.ThemeAware = True
        '
        'btnXSaveBarcode
        '
        Me.btnXSaveBarcode.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXSaveBarcode.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnXSaveBarcode.Image = My.Resources.Resources.check
        Me.btnXSaveBarcode.Location = New System.Drawing.Point(131, 77)
        Me.btnXSaveBarcode.Name = "btnXSaveBarcode"
        Me.btnXSaveBarcode.Size = New System.Drawing.Size(142, 23)
        Me.btnXSaveBarcode.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnXSaveBarcode.TabIndex = 50
        Me.btnXSaveBarcode.Text = "OK"
        Me.btnXSaveBarcode.ThemeAware = True
        '
        'chkFav
        '
        Me.chkFav.AutoSize = True
        Me.chkFav.Location = New System.Drawing.Point(389, 16)
        Me.chkFav.Name = "chkFav"
        Me.chkFav.Size = New System.Drawing.Size(178, 17)
        Me.chkFav.TabIndex = 52
        Me.chkFav.Text = "View Favourite Evaluations Only"
        Me.chkFav.UseVisualStyleBackColor = True
        Me.chkFav.Visible = False
        '
        'btnXClear
        '
        Me.btnXClear.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXClear.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnXClear.Image = My.Resources.Resources.drawing_erase
        Me.btnXClear.Location = New System.Drawing.Point(279, 77)
        Me.btnXClear.Name = "btnXClear"
        Me.btnXClear.Size = New System.Drawing.Size(142, 23)
        Me.btnXClear.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnXClear.TabIndex = 53
        Me.btnXClear.Text = "Clear Selection"
        Me.btnXClear.ThemeAware = True
        '
        'frmSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(583, 121)
        Me.Controls.Add(Me.btnXClear)
        Me.Controls.Add(Me.chkFav)
        Me.Controls.Add(Me.btnXCancel)
        Me.Controls.Add(Me.btnXSaveBarcode)
        Me.Controls.Add(Me.cboSearch)
        Me.Controls.Add(Me.lblSearch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmSearch"
        Me.Text = "   Search"
        CType(Me.cboSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboSearch As C1.Win.C1List.C1Combo
    Friend WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents btnXCancel As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnXSaveBarcode As DevComponents.DotNetBar.ButtonX
    Friend WithEvents chkFav As System.Windows.Forms.CheckBox
    Friend WithEvents btnXClear As DevComponents.DotNetBar.ButtonX
End Class
