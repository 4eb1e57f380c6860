<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmail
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
        Me.button_To = New System.Windows.Forms.Button()
        Me.button_Send = New System.Windows.Forms.Button()
        Me.text_To = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.text_Subject = New System.Windows.Forms.TextBox()
        Me.text_Attachements = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.text_Message = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'button_To
        '
        Me.button_To.Location = New System.Drawing.Point(93, 9)
        Me.button_To.Name = "button_To"
        Me.button_To.Size = New System.Drawing.Size(50, 23)
        Me.button_To.TabIndex = 0
        Me.button_To.Text = "To..."
        Me.button_To.UseVisualStyleBackColor = True
        '
        'button_Send
        '
        Me.button_Send.Location = New System.Drawing.Point(12, 10)
        Me.button_Send.Name = "button_Send"
        Me.button_Send.Size = New System.Drawing.Size(75, 48)
        Me.button_Send.TabIndex = 1
        Me.button_Send.Text = "Send"
        Me.button_Send.UseVisualStyleBackColor = True
        '
        'text_To
        '
        Me.text_To.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_To.Location = New System.Drawing.Point(149, 12)
        Me.text_To.Name = "text_To"
        Me.text_To.Size = New System.Drawing.Size(502, 20)
        Me.text_To.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(97, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Subject:"
        '
        'text_Subject
        '
        Me.text_Subject.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_Subject.Location = New System.Drawing.Point(149, 38)
        Me.text_Subject.Name = "text_Subject"
        Me.text_Subject.Size = New System.Drawing.Size(502, 20)
        Me.text_Subject.TabIndex = 4
        '
        'text_Attachements
        '
        Me.text_Attachements.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_Attachements.Location = New System.Drawing.Point(149, 64)
        Me.text_Attachements.Name = "text_Attachements"
        Me.text_Attachements.ReadOnly = True
        Me.text_Attachements.Size = New System.Drawing.Size(502, 20)
        Me.text_Attachements.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(68, 67)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Attachements:"
        '
        'text_Message
        '
        Me.text_Message.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_Message.Location = New System.Drawing.Point(1, 90)
        Me.text_Message.Multiline = True
        Me.text_Message.Name = "text_Message"
        Me.text_Message.Size = New System.Drawing.Size(660, 263)
        Me.text_Message.TabIndex = 7
        '
        'frmEmail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(663, 356)
        Me.Controls.Add(Me.text_Message)
        Me.Controls.Add(Me.text_Attachements)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.text_Subject)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.text_To)
        Me.Controls.Add(Me.button_Send)
        Me.Controls.Add(Me.button_To)
        Me.Name = "frmEmail"
        Me.Text = "Send email"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents button_To As System.Windows.Forms.Button
    Friend WithEvents button_Send As System.Windows.Forms.Button
    Friend WithEvents text_To As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents text_Subject As System.Windows.Forms.TextBox
    Friend WithEvents text_Attachements As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents text_Message As System.Windows.Forms.TextBox
End Class
