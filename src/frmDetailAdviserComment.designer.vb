<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDetailAdviserComment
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
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents erpDetail As System.Windows.Forms.ErrorProvider
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents txtCategory As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtAdviserCommentName As System.Windows.Forms.TextBox
    Friend WithEvents rtfComment As SoilMate.ctlDetailText
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkFavourite As System.Windows.Forms.CheckBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtCategory = New System.Windows.Forms.TextBox
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.erpDetail = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.cmdOK = New System.Windows.Forms.Button
        Me.txtAdviserCommentName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.rtfComment = New SoilMate.ctlDetailText
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkFavourite = New System.Windows.Forms.CheckBox
        CType(Me.erpDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label8
        '
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label8.Location = New System.Drawing.Point(8, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(188, 24)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Category"
        '
        'txtCategory
        '
        Me.txtCategory.Location = New System.Drawing.Point(200, 8)
        Me.txtCategory.MaxLength = 10
        Me.txtCategory.Name = "txtCategory"
        Me.txtCategory.Size = New System.Drawing.Size(104, 20)
        Me.txtCategory.TabIndex = 1
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Location = New System.Drawing.Point(532, 40)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.Text = "&Cancel"
        '
        'erpDetail
        '
        Me.erpDetail.ContainerControl = Me
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(532, 8)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 7
        Me.cmdOK.Text = "&OK"
        '
        'txtAdviserCommentName
        '
        Me.txtAdviserCommentName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAdviserCommentName.Location = New System.Drawing.Point(200, 32)
        Me.txtAdviserCommentName.MaxLength = 50
        Me.txtAdviserCommentName.Name = "txtAdviserCommentName"
        Me.txtAdviserCommentName.Size = New System.Drawing.Size(316, 20)
        Me.txtAdviserCommentName.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(8, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(188, 24)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Adviser Comment Name"
        '
        'rtfComment
        '
        Me.rtfComment.AllowSelectComments = True
        Me.rtfComment.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtfComment.Location = New System.Drawing.Point(8, 76)
        Me.rtfComment.Name = "rtfComment"
        Me.rtfComment.rtf = "{\rtf1\ansi\ansicpg1252\deff0\deflang3081{\fonttbl{\f0\fnil\fcharset0 Arial;}}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "\viewkind4\uc1\pard\fs17\par" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.rtfComment.Size = New System.Drawing.Size(600, 232)
        Me.rtfComment.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(8, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(188, 20)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Comment"
        '
        'chkFavourite
        '
        Me.chkFavourite.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFavourite.Location = New System.Drawing.Point(200, 56)
        Me.chkFavourite.Name = "chkFavourite"
        Me.chkFavourite.Size = New System.Drawing.Size(104, 24)
        Me.chkFavourite.TabIndex = 5
        Me.chkFavourite.Text = "Favourite"
        '
        'frmDetailAdviserComment
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(616, 314)
        Me.Controls.Add(Me.chkFavourite)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.rtfComment)
        Me.Controls.Add(Me.txtAdviserCommentName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtCategory)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.Label8)
        Me.Name = "frmDetailAdviserComment"
        Me.ShowInTaskbar = False
        Me.Text = "Adviser Comment"
        CType(Me.erpDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
