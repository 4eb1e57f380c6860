<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSplash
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
    Friend WithEvents picSplash As System.Windows.Forms.PictureBox
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblCopyright As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents picture_Wait As System.Windows.Forms.PictureBox
    Friend WithEvents label_Status As System.Windows.Forms.Label
    Friend WithEvents progress_Rows As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents progress_Tables As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents progress_Update As DevComponents.DotNetBar.Controls.ProgressBarX

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSplash))
        Me.picSplash = New System.Windows.Forms.PictureBox
        Me.lblVersion = New System.Windows.Forms.Label
        Me.label_Status = New System.Windows.Forms.Label
        Me.lblCopyright = New System.Windows.Forms.Label
        Me.picture_Wait = New System.Windows.Forms.PictureBox
        Me.progress_Rows = New DevComponents.DotNetBar.Controls.ProgressBarX
        Me.progress_Tables = New DevComponents.DotNetBar.Controls.ProgressBarX
        Me.groupbox_ReferenceUpdate = New System.Windows.Forms.GroupBox
        Me.progress_Update = New DevComponents.DotNetBar.Controls.ProgressBarX
        CType(Me.picSplash, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picture_Wait, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupbox_ReferenceUpdate.SuspendLayout()
        Me.SuspendLayout()
        '
        'picSplash
        '
        Me.picSplash.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picSplash.Image = CType(resources.GetObject("picSplash.Image"), System.Drawing.Image)
        Me.picSplash.Location = New System.Drawing.Point(0, 0)
        Me.picSplash.Name = "picSplash"
        Me.picSplash.Size = New System.Drawing.Size(504, 336)
        Me.picSplash.TabIndex = 5
        Me.picSplash.TabStop = False
        '
        'lblVersion
        '
        Me.lblVersion.Location = New System.Drawing.Point(8, 316)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(136, 16)
        Me.lblVersion.TabIndex = 20
        Me.lblVersion.Text = "Version"
        Me.lblVersion.Visible = False
        '
        'label_Status
        '
        Me.label_Status.Location = New System.Drawing.Point(144, 316)
        Me.label_Status.Name = "label_Status"
        Me.label_Status.Size = New System.Drawing.Size(352, 16)
        Me.label_Status.TabIndex = 21
        Me.label_Status.Text = "Status"
        Me.label_Status.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.label_Status.Visible = False
        '
        'lblCopyright
        '
        Me.lblCopyright.Location = New System.Drawing.Point(184, 8)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(312, 16)
        Me.lblCopyright.TabIndex = 22
        Me.lblCopyright.Text = "Copyright"
        Me.lblCopyright.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblCopyright.Visible = False
        '
        'picture_Wait
        '
        Me.picture_Wait.BackColor = System.Drawing.Color.White
        Me.picture_Wait.Image = CType(resources.GetObject("picture_Wait.Image"), System.Drawing.Image)
        Me.picture_Wait.Location = New System.Drawing.Point(460, 256)
        Me.picture_Wait.Name = "picture_Wait"
        Me.picture_Wait.Size = New System.Drawing.Size(32, 32)
        Me.picture_Wait.TabIndex = 26
        Me.picture_Wait.TabStop = False
        Me.picture_Wait.Visible = False
        '
        'progress_Rows
        '
        Me.progress_Rows.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.progress_Rows.BackgroundStyle.Class = ""
        Me.progress_Rows.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.progress_Rows.Location = New System.Drawing.Point(4, 32)
        Me.progress_Rows.Name = "progress_Rows"
        Me.progress_Rows.Size = New System.Drawing.Size(489, 16)
        Me.progress_Rows.TabIndex = 28
        Me.progress_Rows.TextVisible = True
        '
        'progress_Tables
        '
        Me.progress_Tables.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.progress_Tables.BackgroundStyle.Class = ""
        Me.progress_Tables.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.progress_Tables.Location = New System.Drawing.Point(4, 16)
        Me.progress_Tables.Name = "progress_Tables"
        Me.progress_Tables.Size = New System.Drawing.Size(489, 16)
        Me.progress_Tables.TabIndex = 27
        Me.progress_Tables.TextVisible = True
        '
        'groupbox_ReferenceUpdate
        '
        Me.groupbox_ReferenceUpdate.Controls.Add(Me.progress_Tables)
        Me.groupbox_ReferenceUpdate.Controls.Add(Me.progress_Rows)
        Me.groupbox_ReferenceUpdate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.groupbox_ReferenceUpdate.Location = New System.Drawing.Point(3, 340)
        Me.groupbox_ReferenceUpdate.Name = "groupbox_ReferenceUpdate"
        Me.groupbox_ReferenceUpdate.Size = New System.Drawing.Size(497, 52)
        Me.groupbox_ReferenceUpdate.TabIndex = 29
        Me.groupbox_ReferenceUpdate.TabStop = False
        Me.groupbox_ReferenceUpdate.Text = "Reference Update Status"
        '
        'progress_Update
        '
        Me.progress_Update.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.progress_Update.BackgroundStyle.Class = ""
        Me.progress_Update.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.progress_Update.Location = New System.Drawing.Point(376, 294)
        Me.progress_Update.Name = "progress_Update"
        Me.progress_Update.Size = New System.Drawing.Size(120, 16)
        Me.progress_Update.TabIndex = 30
        Me.progress_Update.TextVisible = True
        Me.progress_Update.Visible = False
        '
        'frmSplash
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(504, 336)
        Me.ControlBox = False
        Me.Controls.Add(Me.progress_Update)
        Me.Controls.Add(Me.groupbox_ReferenceUpdate)
        Me.Controls.Add(Me.picture_Wait)
        Me.Controls.Add(Me.lblCopyright)
        Me.Controls.Add(Me.label_Status)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.picSplash)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSplash"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "GREEN FIELD SoilMate"
        CType(Me.picSplash, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picture_Wait, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupbox_ReferenceUpdate.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents groupbox_ReferenceUpdate As System.Windows.Forms.GroupBox

End Class
