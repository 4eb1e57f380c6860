Partial Class frmOtherBlendExportImport
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing Then
      If Not (components Is Nothing) Then
        components.Dispose()
      End If
    End If
    MyBase.Dispose(disposing)
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  Friend WithEvents cmdOK As System.Windows.Forms.Button
  Friend WithEvents cmdCancel As System.Windows.Forms.Button
  Friend WithEvents lvwDetail As System.Windows.Forms.ListView
  Friend WithEvents sbrDetail As System.Windows.Forms.StatusBar
  Friend WithEvents cmdSelectAll As System.Windows.Forms.Button
  Friend WithEvents cmdClearAll As System.Windows.Forms.Button
  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.cmdOK = New System.Windows.Forms.Button
    Me.cmdCancel = New System.Windows.Forms.Button
    Me.lvwDetail = New System.Windows.Forms.ListView
    Me.sbrDetail = New System.Windows.Forms.StatusBar
    Me.cmdSelectAll = New System.Windows.Forms.Button
    Me.cmdClearAll = New System.Windows.Forms.Button
    Me.SuspendLayout()
    '
    'cmdOK
    '
    Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.cmdOK.Location = New System.Drawing.Point(640, 8)
    Me.cmdOK.Name = "cmdOK"
    Me.cmdOK.TabIndex = 6
    Me.cmdOK.Text = "&OK"
    '
    'cmdCancel
    '
    Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.cmdCancel.Location = New System.Drawing.Point(640, 40)
    Me.cmdCancel.Name = "cmdCancel"
    Me.cmdCancel.TabIndex = 7
    Me.cmdCancel.Text = "&Cancel"
    '
    'lvwDetail
    '
    Me.lvwDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lvwDetail.CheckBoxes = True
    Me.lvwDetail.FullRowSelect = True
    Me.lvwDetail.Location = New System.Drawing.Point(0, 0)
    Me.lvwDetail.MultiSelect = False
    Me.lvwDetail.Name = "lvwDetail"
    Me.lvwDetail.Size = New System.Drawing.Size(632, 312)
    Me.lvwDetail.TabIndex = 8
    Me.lvwDetail.View = System.Windows.Forms.View.Details
    '
    'sbrDetail
    '
    Me.sbrDetail.Location = New System.Drawing.Point(0, 320)
    Me.sbrDetail.Name = "sbrDetail"
    Me.sbrDetail.Size = New System.Drawing.Size(720, 22)
    Me.sbrDetail.TabIndex = 9
    '
    'cmdSelectAll
    '
    Me.cmdSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdSelectAll.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.cmdSelectAll.Location = New System.Drawing.Point(640, 144)
    Me.cmdSelectAll.Name = "cmdSelectAll"
    Me.cmdSelectAll.TabIndex = 10
    Me.cmdSelectAll.Text = "Select All"
    '
    'cmdClearAll
    '
    Me.cmdClearAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdClearAll.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.cmdClearAll.Location = New System.Drawing.Point(640, 176)
    Me.cmdClearAll.Name = "cmdClearAll"
    Me.cmdClearAll.TabIndex = 11
    Me.cmdClearAll.Text = "Clear All"
    '
    'frmOtherBlendExportImport
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.ClientSize = New System.Drawing.Size(720, 342)
    Me.Controls.Add(Me.cmdClearAll)
    Me.Controls.Add(Me.cmdSelectAll)
    Me.Controls.Add(Me.sbrDetail)
    Me.Controls.Add(Me.lvwDetail)
    Me.Controls.Add(Me.cmdOK)
    Me.Controls.Add(Me.cmdCancel)
    Me.Name = "frmOtherBlendExportImport"
    Me.Text = "Other Product Export/Import"
    Me.ResumeLayout(False)

  End Sub

End Class
