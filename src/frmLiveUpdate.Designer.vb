Partial Public Class frmLiveUpdate
    Inherits System.Windows.Forms.Form

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents sbrStatus As System.Windows.Forms.StatusBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdLiveUpdate As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pbrStatus As System.Windows.Forms.ProgressBar

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLiveUpdate))
        Me.sbrStatus = New System.Windows.Forms.StatusBar()
        Me.pbrStatus = New System.Windows.Forms.ProgressBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdLiveUpdate = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'sbrStatus
        '
        Me.sbrStatus.Location = New System.Drawing.Point(0, 124)
        Me.sbrStatus.Name = "sbrStatus"
        Me.sbrStatus.Size = New System.Drawing.Size(452, 22)
        Me.sbrStatus.TabIndex = 0
        '
        'pbrStatus
        '
        Me.pbrStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbrStatus.Location = New System.Drawing.Point(4, 96)
        Me.pbrStatus.Name = "pbrStatus"
        Me.pbrStatus.Size = New System.Drawing.Size(444, 16)
        Me.pbrStatus.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(347, 60)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'cmdLiveUpdate
        '
        Me.cmdLiveUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLiveUpdate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdLiveUpdate.Location = New System.Drawing.Point(360, 16)
        Me.cmdLiveUpdate.Name = "cmdLiveUpdate"
        Me.cmdLiveUpdate.Size = New System.Drawing.Size(88, 24)
        Me.cmdLiveUpdate.TabIndex = 3
        Me.cmdLiveUpdate.Text = "Live Update"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(12, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(315, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "CLICK ON THE ""LIVE UPDATE"" BUTTON TO START."
        '
        'frmLiveUpdate
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(452, 146)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdLiveUpdate)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.pbrStatus)
        Me.Controls.Add(Me.sbrStatus)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmLiveUpdate"
        Me.ShowInTaskbar = False
        Me.Text = "SoilMate Web Live Update"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
