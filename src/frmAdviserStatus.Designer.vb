<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdviserStatus
    Inherits System.Windows.Forms.Form

    Friend WithEvents lvwExplorer As System.Windows.Forms.ListView
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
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
        Me.lvwExplorer = New System.Windows.Forms.ListView
        Me.SuspendLayout()
        '
        'lvwExplorer
        '
        Me.lvwExplorer.CheckBoxes = True
        Me.lvwExplorer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwExplorer.FullRowSelect = True
        Me.lvwExplorer.Location = New System.Drawing.Point(0, 0)
        Me.lvwExplorer.MultiSelect = False
        Me.lvwExplorer.Name = "lvwExplorer"
        Me.lvwExplorer.Size = New System.Drawing.Size(900, 402)
        Me.lvwExplorer.TabIndex = 9
        Me.lvwExplorer.UseCompatibleStateImageBehavior = False
        Me.lvwExplorer.View = System.Windows.Forms.View.Details
        '
        'frm_AdviserStatus
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 402)
        Me.Controls.Add(Me.lvwExplorer)
        Me.Name = "frm_AdviserStatus"
        Me.Text = "Change Adviser Active Status"
        Me.ResumeLayout(False)

    End Sub
End Class
