<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportLabTest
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
    Friend WithEvents cmdImportAutomatic As System.Windows.Forms.Button
    Friend WithEvents lblImportFile As System.Windows.Forms.Label
    Friend WithEvents txtImportFile As System.Windows.Forms.TextBox
    Friend WithEvents txtGroupCount As System.Windows.Forms.TextBox
    Friend WithEvents lblGroupCount As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSkippedCount As System.Windows.Forms.TextBox
    Friend WithEvents txtErrorCount As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtImportCount As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pbrImport As System.Windows.Forms.ProgressBar
    Friend WithEvents gbxStatus As System.Windows.Forms.GroupBox
    Friend WithEvents cmdImportManual As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.cmdImportAutomatic = New System.Windows.Forms.Button
		Me.lblImportFile = New System.Windows.Forms.Label
		Me.txtImportFile = New System.Windows.Forms.TextBox
		Me.txtGroupCount = New System.Windows.Forms.TextBox
		Me.lblGroupCount = New System.Windows.Forms.Label
		Me.txtSkippedCount = New System.Windows.Forms.TextBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.txtErrorCount = New System.Windows.Forms.TextBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.txtImportCount = New System.Windows.Forms.TextBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.pbrImport = New System.Windows.Forms.ProgressBar
		Me.gbxStatus = New System.Windows.Forms.GroupBox
		Me.cmdImportManual = New System.Windows.Forms.Button
		Me.gbxStatus.SuspendLayout()
		Me.SuspendLayout()
		'
		'cmdImportAutomatic
		'
		Me.cmdImportAutomatic.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdImportAutomatic.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cmdImportAutomatic.Location = New System.Drawing.Point(404, 84)
		Me.cmdImportAutomatic.Name = "cmdImportAutomatic"
		Me.cmdImportAutomatic.Size = New System.Drawing.Size(108, 24)
		Me.cmdImportAutomatic.TabIndex = 4
		Me.cmdImportAutomatic.Text = "Automatic Import"
		'
		'lblImportFile
		'
		Me.lblImportFile.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblImportFile.Location = New System.Drawing.Point(8, 8)
		Me.lblImportFile.Name = "lblImportFile"
		Me.lblImportFile.Size = New System.Drawing.Size(100, 20)
		Me.lblImportFile.TabIndex = 0
		Me.lblImportFile.Text = "Import Filename"
		'
		'txtImportFile
		'
		Me.txtImportFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtImportFile.Location = New System.Drawing.Point(116, 8)
		Me.txtImportFile.Name = "txtImportFile"
		Me.txtImportFile.ReadOnly = True
		Me.txtImportFile.Size = New System.Drawing.Size(396, 20)
		Me.txtImportFile.TabIndex = 1
		Me.txtImportFile.Text = ""
		'
		'txtGroupCount
		'
		Me.txtGroupCount.Location = New System.Drawing.Point(116, 32)
		Me.txtGroupCount.Name = "txtGroupCount"
		Me.txtGroupCount.ReadOnly = True
		Me.txtGroupCount.Size = New System.Drawing.Size(72, 20)
		Me.txtGroupCount.TabIndex = 3
		Me.txtGroupCount.Text = ""
		Me.txtGroupCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'lblGroupCount
		'
		Me.lblGroupCount.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblGroupCount.Location = New System.Drawing.Point(8, 32)
		Me.lblGroupCount.Name = "lblGroupCount"
		Me.lblGroupCount.Size = New System.Drawing.Size(104, 20)
		Me.lblGroupCount.TabIndex = 2
		Me.lblGroupCount.Text = "Lab Tests in Import"
		'
		'txtSkippedCount
		'
		Me.txtSkippedCount.Location = New System.Drawing.Point(116, 48)
		Me.txtSkippedCount.Name = "txtSkippedCount"
		Me.txtSkippedCount.ReadOnly = True
		Me.txtSkippedCount.Size = New System.Drawing.Size(72, 20)
		Me.txtSkippedCount.TabIndex = 3
		Me.txtSkippedCount.Text = ""
		Me.txtSkippedCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Label1
		'
		Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Label1.Location = New System.Drawing.Point(8, 44)
		Me.Label1.Name = "Label1"
		Me.Label1.TabIndex = 2
		Me.Label1.Text = "Skipped Count"
		'
		'txtErrorCount
		'
		Me.txtErrorCount.Location = New System.Drawing.Point(116, 72)
		Me.txtErrorCount.Name = "txtErrorCount"
		Me.txtErrorCount.ReadOnly = True
		Me.txtErrorCount.Size = New System.Drawing.Size(72, 20)
		Me.txtErrorCount.TabIndex = 5
		Me.txtErrorCount.Text = ""
		Me.txtErrorCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Label2
		'
		Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Label2.Location = New System.Drawing.Point(8, 68)
		Me.Label2.Name = "Label2"
		Me.Label2.TabIndex = 4
		Me.Label2.Text = "Error Count"
		'
		'txtImportCount
		'
		Me.txtImportCount.Location = New System.Drawing.Point(116, 24)
		Me.txtImportCount.Name = "txtImportCount"
		Me.txtImportCount.ReadOnly = True
		Me.txtImportCount.Size = New System.Drawing.Size(72, 20)
		Me.txtImportCount.TabIndex = 1
		Me.txtImportCount.Text = ""
		Me.txtImportCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Label3
		'
		Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Label3.Location = New System.Drawing.Point(8, 20)
		Me.Label3.Name = "Label3"
		Me.Label3.TabIndex = 0
		Me.Label3.Text = "Import Count"
		'
		'pbrImport
		'
		Me.pbrImport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.pbrImport.Location = New System.Drawing.Point(4, 96)
		Me.pbrImport.Name = "pbrImport"
		Me.pbrImport.Size = New System.Drawing.Size(380, 16)
		Me.pbrImport.TabIndex = 6
		'
		'gbxStatus
		'
		Me.gbxStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.gbxStatus.Controls.Add(Me.Label3)
		Me.gbxStatus.Controls.Add(Me.txtSkippedCount)
		Me.gbxStatus.Controls.Add(Me.Label2)
		Me.gbxStatus.Controls.Add(Me.Label1)
		Me.gbxStatus.Controls.Add(Me.txtImportCount)
		Me.gbxStatus.Controls.Add(Me.pbrImport)
		Me.gbxStatus.Controls.Add(Me.txtErrorCount)
		Me.gbxStatus.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.gbxStatus.Location = New System.Drawing.Point(4, 56)
		Me.gbxStatus.Name = "gbxStatus"
		Me.gbxStatus.Size = New System.Drawing.Size(392, 120)
		Me.gbxStatus.TabIndex = 6
		Me.gbxStatus.TabStop = False
		Me.gbxStatus.Text = "Automatic Import Statistics"
		'
		'cmdImportManual
		'
		Me.cmdImportManual.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdImportManual.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cmdImportManual.Location = New System.Drawing.Point(404, 44)
		Me.cmdImportManual.Name = "cmdImportManual"
		Me.cmdImportManual.Size = New System.Drawing.Size(108, 24)
		Me.cmdImportManual.TabIndex = 5
		Me.cmdImportManual.Text = "Manual Import"
		'
		'frmImportLabTest
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(516, 178)
		Me.Controls.Add(Me.cmdImportManual)
		Me.Controls.Add(Me.gbxStatus)
		Me.Controls.Add(Me.txtGroupCount)
		Me.Controls.Add(Me.txtImportFile)
		Me.Controls.Add(Me.lblGroupCount)
		Me.Controls.Add(Me.lblImportFile)
		Me.Controls.Add(Me.cmdImportAutomatic)
		Me.Name = "frmImportLabTest"
		Me.ShowInTaskbar = False
		Me.Text = "Import Lab Test"
		Me.gbxStatus.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

End Class
