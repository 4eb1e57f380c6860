<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCornerPost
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCornerPost))
        Me.btnSynchronise = New DevComponents.DotNetBar.ButtonX
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnReset = New DevComponents.DotNetBar.ButtonX
        Me.btnOpenDB = New DevComponents.DotNetBar.ButtonX
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnXClose = New DevComponents.DotNetBar.ButtonX
        Me.SuspendLayout()
        '
        'btnSynchronise
        '
        Me.btnSynchronise.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSynchronise.BackColor = System.Drawing.Color.Transparent
        Me.btnSynchronise.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnSynchronise.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.btnSynchronise.Image = CType(resources.GetObject("btnSynchronise.Image"), System.Drawing.Image)
        Me.btnSynchronise.Location = New System.Drawing.Point(78, 81)
        Me.btnSynchronise.Name = "btnSynchronise"
        Me.btnSynchronise.Size = New System.Drawing.Size(84, 76)
        Me.btnSynchronise.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnSynchronise.TabIndex = 15
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(186, 94)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(124, 17)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Synchronise Data "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(186, 121)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(537, 13)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Upload recent data changes to local database and download updated data from anothe" & _
            "r device from CornerPost"
        '
        'btnReset
        '
        Me.btnReset.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnReset.BackColor = System.Drawing.Color.Transparent
        Me.btnReset.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnReset.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.btnReset.Image = CType(resources.GetObject("btnReset.Image"), System.Drawing.Image)
        Me.btnReset.Location = New System.Drawing.Point(78, 187)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(84, 76)
        Me.btnReset.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnReset.TabIndex = 18
        '
        'btnOpenDB
        '
        Me.btnOpenDB.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOpenDB.BackColor = System.Drawing.Color.Transparent
        Me.btnOpenDB.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnOpenDB.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.btnOpenDB.Image = CType(resources.GetObject("btnOpenDB.Image"), System.Drawing.Image)
        Me.btnOpenDB.Location = New System.Drawing.Point(78, 295)
        Me.btnOpenDB.Name = "btnOpenDB"
        Me.btnOpenDB.Size = New System.Drawing.Size(84, 76)
        Me.btnOpenDB.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnOpenDB.TabIndex = 19
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(186, 231)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(581, 13)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "Reset date and time stamp of last CornerPost synchronisation.  Perform this task i" & _
            "f you want to send all data to CornerPost."
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(186, 204)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(188, 17)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "Reset Synchronisation Clock"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(186, 337)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(327, 13)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Available only if you have access to another CornerPost user's data."
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(186, 310)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(279, 17)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "Open Another User's CornerPost database"
        '
        'btnXClose
        '
        Me.btnXClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnXClose.BackColor = System.Drawing.Color.Transparent
        Me.btnXClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnXClose.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.btnXClose.Image = CType(resources.GetObject("btnXClose.Image"), System.Drawing.Image)
        Me.btnXClose.Location = New System.Drawing.Point(824, 12)
        Me.btnXClose.Name = "btnXClose"
        Me.btnXClose.Size = New System.Drawing.Size(94, 37)
        Me.btnXClose.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnXClose.TabIndex = 24
        Me.btnXClose.Text = "Close"
        '
        'frmCornerPost
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(930, 460)
        Me.Controls.Add(Me.btnXClose)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnOpenDB)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnSynchronise)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmCornerPost"
        Me.Text = "CornerPost"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
  Friend WithEvents btnSynchronise As DevComponents.DotNetBar.ButtonX
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents btnReset As DevComponents.DotNetBar.ButtonX
  Friend WithEvents btnOpenDB As DevComponents.DotNetBar.ButtonX
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents Label6 As System.Windows.Forms.Label
  Friend WithEvents btnXClose As DevComponents.DotNetBar.ButtonX
End Class
