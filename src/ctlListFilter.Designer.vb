<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlListFilter
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents cmdFilter As System.Windows.Forms.Button
    Friend WithEvents cboFilter As System.Windows.Forms.ComboBox
    Friend WithEvents txtFilter As System.Windows.Forms.TextBox
    Friend WithEvents cboFilterVal As System.Windows.Forms.ComboBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
   Friend WithEvents lblFilter As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdFilter = New System.Windows.Forms.Button
        Me.cboFilter = New System.Windows.Forms.ComboBox
        Me.lblFilter = New System.Windows.Forms.Label
        Me.txtFilter = New System.Windows.Forms.TextBox
        Me.cboFilterVal = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'cmdFilter
        '
        Me.cmdFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdFilter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdFilter.Location = New System.Drawing.Point(564, 4)
        Me.cmdFilter.Name = "cmdFilter"
        Me.cmdFilter.Size = New System.Drawing.Size(48, 21)
        Me.cmdFilter.TabIndex = 16
        Me.cmdFilter.Text = "Filter"
        '
        'cboFilter
        '
        Me.cboFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFilter.Location = New System.Drawing.Point(152, 4)
        Me.cboFilter.Name = "cboFilter"
        Me.cboFilter.Size = New System.Drawing.Size(200, 21)
        Me.cboFilter.TabIndex = 14
        '
        'lblFilter
        '
        Me.lblFilter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFilter.Location = New System.Drawing.Point(0, 4)
        Me.lblFilter.Name = "lblFilter"
        Me.lblFilter.Size = New System.Drawing.Size(152, 21)
        Me.lblFilter.TabIndex = 13
        '
        'txtFilter
        '
        Me.txtFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFilter.Location = New System.Drawing.Point(352, 4)
        Me.txtFilter.Name = "txtFilter"
        Me.txtFilter.Size = New System.Drawing.Size(208, 20)
        Me.txtFilter.TabIndex = 17
        '
        'cboFilterVal
        '
        Me.cboFilterVal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFilterVal.FormattingEnabled = True
        Me.cboFilterVal.Location = New System.Drawing.Point(352, 4)
        Me.cboFilterVal.Name = "cboFilterVal"
        Me.cboFilterVal.Size = New System.Drawing.Size(208, 21)
        Me.cboFilterVal.TabIndex = 18
        Me.cboFilterVal.Visible = False
        '
        'ctlListFilter
        '
        Me.Controls.Add(Me.cboFilterVal)
        Me.Controls.Add(Me.txtFilter)
        Me.Controls.Add(Me.cmdFilter)
        Me.Controls.Add(Me.cboFilter)
        Me.Controls.Add(Me.lblFilter)
        Me.Name = "ctlListFilter"
        Me.Size = New System.Drawing.Size(616, 28)
        Me.ResumeLayout(False)

    End Sub

End Class
