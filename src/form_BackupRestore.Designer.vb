<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class form_BackupRestore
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
        Me.lblBackupLocation = New System.Windows.Forms.Label
        Me.cmdRefresh = New System.Windows.Forms.Button
        Me.cmdBackupLocation = New System.Windows.Forms.Button
        Me.pbrBackupRestore = New System.Windows.Forms.ProgressBar
        Me.cmdDeteleBackup = New System.Windows.Forms.Button
        Me.BackupName = New System.Windows.Forms.ColumnHeader
        Me.cmdRestore = New System.Windows.Forms.Button
        Me.BackupDateTime = New System.Windows.Forms.ColumnHeader
        Me.cmdBackup = New System.Windows.Forms.Button
        Me.lvwBackup = New System.Windows.Forms.ListView
        Me.SuspendLayout()
        '
        'lblBackupLocation
        '
        Me.lblBackupLocation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBackupLocation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBackupLocation.Location = New System.Drawing.Point(5, 398)
        Me.lblBackupLocation.Name = "lblBackupLocation"
        Me.lblBackupLocation.Size = New System.Drawing.Size(778, 20)
        Me.lblBackupLocation.TabIndex = 19
        Me.lblBackupLocation.Text = "Backup Location:"
        Me.lblBackupLocation.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdRefresh.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdRefresh.Location = New System.Drawing.Point(217, 372)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(100, 23)
        Me.cmdRefresh.TabIndex = 18
        Me.cmdRefresh.Text = "Refresh"
        '
        'cmdBackupLocation
        '
        Me.cmdBackupLocation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdBackupLocation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdBackupLocation.Location = New System.Drawing.Point(111, 372)
        Me.cmdBackupLocation.Name = "cmdBackupLocation"
        Me.cmdBackupLocation.Size = New System.Drawing.Size(100, 23)
        Me.cmdBackupLocation.TabIndex = 16
        Me.cmdBackupLocation.Text = "Backup Location"
        '
        'pbrBackupRestore
        '
        Me.pbrBackupRestore.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbrBackupRestore.Location = New System.Drawing.Point(8, 348)
        Me.pbrBackupRestore.Name = "pbrBackupRestore"
        Me.pbrBackupRestore.Size = New System.Drawing.Size(775, 13)
        Me.pbrBackupRestore.TabIndex = 15
        '
        'cmdDeteleBackup
        '
        Me.cmdDeteleBackup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdDeteleBackup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdDeteleBackup.Location = New System.Drawing.Point(8, 372)
        Me.cmdDeteleBackup.Name = "cmdDeteleBackup"
        Me.cmdDeteleBackup.Size = New System.Drawing.Size(100, 23)
        Me.cmdDeteleBackup.TabIndex = 14
        Me.cmdDeteleBackup.Text = "Delete Backup"
        '
        'BackupName
        '
        Me.BackupName.Text = "Backup Name"
        Me.BackupName.Width = 400
        '
        'cmdRestore
        '
        Me.cmdRestore.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRestore.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdRestore.Location = New System.Drawing.Point(575, 372)
        Me.cmdRestore.Name = "cmdRestore"
        Me.cmdRestore.Size = New System.Drawing.Size(100, 23)
        Me.cmdRestore.TabIndex = 13
        Me.cmdRestore.Text = "Restore"
        '
        'BackupDateTime
        '
        Me.BackupDateTime.Text = "Date/Time"
        Me.BackupDateTime.Width = 120
        '
        'cmdBackup
        '
        Me.cmdBackup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdBackup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdBackup.Location = New System.Drawing.Point(683, 372)
        Me.cmdBackup.Name = "cmdBackup"
        Me.cmdBackup.Size = New System.Drawing.Size(100, 23)
        Me.cmdBackup.TabIndex = 12
        Me.cmdBackup.Text = "Backup"
        '
        'lvwBackup
        '
        Me.lvwBackup.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwBackup.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.BackupName, Me.BackupDateTime})
        Me.lvwBackup.FullRowSelect = True
        Me.lvwBackup.Location = New System.Drawing.Point(1, 0)
        Me.lvwBackup.MultiSelect = False
        Me.lvwBackup.Name = "lvwBackup"
        Me.lvwBackup.Size = New System.Drawing.Size(793, 342)
        Me.lvwBackup.TabIndex = 11
        Me.lvwBackup.UseCompatibleStateImageBehavior = False
        Me.lvwBackup.View = System.Windows.Forms.View.Details
        '
        'form_BackupRestore
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(795, 425)
        Me.Controls.Add(Me.lblBackupLocation)
        Me.Controls.Add(Me.cmdRefresh)
        Me.Controls.Add(Me.cmdBackupLocation)
        Me.Controls.Add(Me.pbrBackupRestore)
        Me.Controls.Add(Me.cmdDeteleBackup)
        Me.Controls.Add(Me.cmdRestore)
        Me.Controls.Add(Me.cmdBackup)
        Me.Controls.Add(Me.lvwBackup)
        Me.Name = "form_BackupRestore"
        Me.Text = "SoilMate Backup Restore"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblBackupLocation As System.Windows.Forms.Label
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents cmdBackupLocation As System.Windows.Forms.Button
    Friend WithEvents pbrBackupRestore As System.Windows.Forms.ProgressBar
    Friend WithEvents cmdDeteleBackup As System.Windows.Forms.Button
    Friend WithEvents BackupName As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdRestore As System.Windows.Forms.Button
    Friend WithEvents BackupDateTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdBackup As System.Windows.Forms.Button
    Friend WithEvents lvwBackup As System.Windows.Forms.ListView
End Class
