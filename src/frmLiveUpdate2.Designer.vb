<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLiveUpdate2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents progress_Tables As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents progress_Rows As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents picture_Wait As System.Windows.Forms.PictureBox
    Friend WithEvents label_Status As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmLiveUpdate2))
        Me.label_Status = New System.Windows.Forms.Label
        Me.progress_Tables = New DevComponents.DotNetBar.Controls.ProgressBarX
        Me.progress_Rows = New DevComponents.DotNetBar.Controls.ProgressBarX
        Me.picture_Wait = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'label_Status
        '
        Me.label_Status.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label_Status.Location = New System.Drawing.Point(8, 16)
        Me.label_Status.Name = "label_Status"
        Me.label_Status.Size = New System.Drawing.Size(392, 23)
        Me.label_Status.TabIndex = 2
        '
        'progress_Tables
        '
        Me.progress_Tables.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.progress_Tables.Location = New System.Drawing.Point(8, 48)
        Me.progress_Tables.Name = "progress_Tables"
        Me.progress_Tables.Size = New System.Drawing.Size(440, 24)
        Me.progress_Tables.TabIndex = 3
        Me.progress_Tables.TextVisible = True
        '
        'progress_Rows
        '
        Me.progress_Rows.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.progress_Rows.Location = New System.Drawing.Point(8, 80)
        Me.progress_Rows.Name = "progress_Rows"
        Me.progress_Rows.Size = New System.Drawing.Size(440, 24)
        Me.progress_Rows.TabIndex = 4
        Me.progress_Rows.TextVisible = True
        '
        'picture_Wait
        '
        Me.picture_Wait.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picture_Wait.Image = CType(resources.GetObject("picture_Wait.Image"), System.Drawing.Image)
        Me.picture_Wait.Location = New System.Drawing.Point(416, 8)
        Me.picture_Wait.Name = "picture_Wait"
        Me.picture_Wait.Size = New System.Drawing.Size(32, 32)
        Me.picture_Wait.TabIndex = 5
        Me.picture_Wait.TabStop = False
        Me.picture_Wait.Visible = False
        '
        'frmLiveUpdate2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(456, 110)
        Me.ControlBox = False
        Me.Controls.Add(Me.picture_Wait)
        Me.Controls.Add(Me.progress_Rows)
        Me.Controls.Add(Me.progress_Tables)
        Me.Controls.Add(Me.label_Status)
        Me.Name = "frmLiveUpdate2"
        Me.Text = "Reference Data Update"
        Me.ResumeLayout(False)

    End Sub

End Class
