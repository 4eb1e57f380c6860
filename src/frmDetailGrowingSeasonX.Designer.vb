<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDetailGrowingSeasonX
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtGrowingYear As System.Windows.Forms.TextBox
    Friend WithEvents erpDetail As System.Windows.Forms.ErrorProvider
    Friend WithEvents cboSeason As System.Windows.Forms.ComboBox
    Friend WithEvents rtbComents As SoilMate.ctlDetailText
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboBaseGrowingSeason As System.Windows.Forms.ComboBox
    Friend WithEvents lblBaseGrowingSeason As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cboSeason = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtGrowingYear = New System.Windows.Forms.TextBox()
        Me.erpDetail = New System.Windows.Forms.ErrorProvider()
        Me.rtbComents = New SoilMate.ctlDetailText()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboBaseGrowingSeason = New System.Windows.Forms.ComboBox()
        Me.lblBaseGrowingSeason = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Location = New System.Drawing.Point(520, 48)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.TabIndex = 11
        Me.cmdCancel.Text = "&Cancel"
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(520, 16)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.TabIndex = 10
        Me.cmdOK.Text = "&OK"
        '
        'cboSeason
        '
        Me.cboSeason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeason.Location = New System.Drawing.Point(156, 28)
        Me.cboSeason.Name = "cboSeason"
        Me.cboSeason.Size = New System.Drawing.Size(148, 21)
        Me.cboSeason.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(12, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(124, 24)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Season"
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(12, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(124, 24)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Year"
        '
        'txtGrowingYear
        '
        Me.txtGrowingYear.Location = New System.Drawing.Point(156, 4)
        Me.txtGrowingYear.Name = "txtGrowingYear"
        Me.txtGrowingYear.Size = New System.Drawing.Size(64, 20)
        Me.txtGrowingYear.TabIndex = 3
        Me.txtGrowingYear.Text = ""
        '
        'erpDetail
        '
        Me.erpDetail.ContainerControl = Me
        '
        'rtbComents
        '
        Me.rtbComents.AllowSelectComments = True
        Me.rtbComents.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtbComents.Location = New System.Drawing.Point(12, 120)
        Me.rtbComents.Name = "rtbComents"
        Me.rtbComents.rtf = "{\rtf1\ansi\ansicpg1252\deff0\deflang1033{\fonttbl{\f0\fnil\fcharset0 Arial;}}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{\*\generator Riched20 5.40.11.2210;}\viewkind4\uc1\pard\fs17\par" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(0)
        Me.rtbComents.Size = New System.Drawing.Size(584, 200)
        Me.rtbComents.TabIndex = 9
        '
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(8, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(368, 20)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Comments - Report: Fertilizer Summary"
        '
        'cboBaseGrowingSeason
        '
        Me.cboBaseGrowingSeason.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboBaseGrowingSeason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBaseGrowingSeason.Location = New System.Drawing.Point(156, 52)
        Me.cboBaseGrowingSeason.Name = "cboBaseGrowingSeason"
        Me.cboBaseGrowingSeason.Size = New System.Drawing.Size(356, 21)
        Me.cboBaseGrowingSeason.TabIndex = 7
        '
        'lblBaseGrowingSeason
        '
        Me.lblBaseGrowingSeason.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBaseGrowingSeason.Location = New System.Drawing.Point(12, 52)
        Me.lblBaseGrowingSeason.Name = "lblBaseGrowingSeason"
        Me.lblBaseGrowingSeason.Size = New System.Drawing.Size(144, 24)
        Me.lblBaseGrowingSeason.TabIndex = 6
        Me.lblBaseGrowingSeason.Text = "Copy from Growing Season"
        '
        'frmDetailGrowingSeason
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(604, 333)
        Me.Controls.Add(Me.cboBaseGrowingSeason)
        Me.Controls.Add(Me.lblBaseGrowingSeason)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.rtbComents)
        Me.Controls.Add(Me.cboSeason)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtGrowingYear)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Name = "frmDetailGrowingSeason"
        Me.ShowInTaskbar = False
        Me.Text = "Growing Season detail"
        Me.ResumeLayout(False)

    End Sub
End Class
