<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDetailGrowingSeasonComment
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
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents erpDetail As System.Windows.Forms.ErrorProvider
    Friend WithEvents grdGrowingSeason As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents gbxPaddockPlan As System.Windows.Forms.GroupBox
    Friend WithEvents lblPaddockPlanText As System.Windows.Forms.Label
    Friend WithEvents rtfGrowingSeasonComment As SoilMate.ctlDetailText

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.erpDetail = New System.Windows.Forms.ErrorProvider
        Me.gbxPaddockPlan = New System.Windows.Forms.GroupBox
        Me.lblPaddockPlanText = New System.Windows.Forms.Label
        Me.rtfGrowingSeasonComment = New SoilMate.ctlDetailText
        Me.grdGrowingSeason = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.gbxPaddockPlan.SuspendLayout()
        CType(Me.grdGrowingSeason, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Location = New System.Drawing.Point(576, 44)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "&Cancel"
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(576, 12)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "&OK"
        '
        'erpDetail
        '
        Me.erpDetail.ContainerControl = Me
        '
        'gbxPaddockPlan
        '
        Me.gbxPaddockPlan.Controls.Add(Me.lblPaddockPlanText)
        Me.gbxPaddockPlan.Controls.Add(Me.rtfGrowingSeasonComment)
        Me.gbxPaddockPlan.Controls.Add(Me.grdGrowingSeason)
        Me.gbxPaddockPlan.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbxPaddockPlan.Location = New System.Drawing.Point(4, 0)
        Me.gbxPaddockPlan.Name = "gbxPaddockPlan"
        Me.gbxPaddockPlan.Size = New System.Drawing.Size(524, 440)
        Me.gbxPaddockPlan.TabIndex = 6
        Me.gbxPaddockPlan.TabStop = False
        Me.gbxPaddockPlan.Text = "Growing Season Comment"
        '
        'lblPaddockPlanText
        '
        Me.lblPaddockPlanText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPaddockPlanText.Location = New System.Drawing.Point(4, 288)
        Me.lblPaddockPlanText.Name = "lblPaddockPlanText"
        Me.lblPaddockPlanText.Size = New System.Drawing.Size(512, 20)
        Me.lblPaddockPlanText.TabIndex = 2
        Me.lblPaddockPlanText.Text = "Comments - Report: Fertilizer Summary"
        '
        'rtfGrowingSeasonComment
        '
        Me.rtfGrowingSeasonComment.AllowSelectComments = True
        Me.rtfGrowingSeasonComment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtfGrowingSeasonComment.Location = New System.Drawing.Point(4, 312)
        Me.rtfGrowingSeasonComment.Name = "rtfGrowingSeasonComment"
        Me.rtfGrowingSeasonComment.rtf = "{\rtf1\ansi\ansicpg1252\deff0\deflang1033{\fonttbl{\f0\fnil\fcharset0 Arial;}}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{\*\generator Riched20 5.40.11.2210;}\viewkind4\uc1\pard\fs17\par" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(0)
        Me.rtfGrowingSeasonComment.Size = New System.Drawing.Size(512, 124)
        Me.rtfGrowingSeasonComment.TabIndex = 1
        '
        'grdGrowingSeason
        '
        Me.grdGrowingSeason.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdGrowingSeason.AllowEditing = False
        Me.grdGrowingSeason.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdGrowingSeason.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdGrowingSeason.ColumnInfo = "1,0,0,0,0,85,Columns:0{Name:""GrowingSeason"";Caption:""Growing Seasons"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.grdGrowingSeason.ExtendLastCol = True
        Me.grdGrowingSeason.Location = New System.Drawing.Point(4, 27)
        Me.grdGrowingSeason.Name = "grdGrowingSeason"
        Me.grdGrowingSeason.Rows.Count = 3
        Me.grdGrowingSeason.Rows.DefaultSize = 17
        Me.grdGrowingSeason.Size = New System.Drawing.Size(512, 257)
        Me.grdGrowingSeason.StyleInfo = "Normal{Font:Microsoft Sans Serif, 8.25pt;Border:Raised,1,Black,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Alternate{BackColor:Info;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Fixed{BackColor:Co" & _
            "ntrol;ForeColor:ControlText;Border:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "F" & _
            "ocus{}" & Global.Microsoft.VisualBasic.ChrW(9) & "Editor{}" & Global.Microsoft.VisualBasic.ChrW(9) & "Search{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Froze" & _
            "n{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & "NewRow{}" & Global.Microsoft.VisualBasic.ChrW(9) & "EmptyArea{BackColor:Control;Border:Flat,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "" & _
            "SelectedColumnHeader{}" & Global.Microsoft.VisualBasic.ChrW(9) & "SelectedRowHeader{}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal" & _
            "0{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal2{B" & _
            "ackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal4{Ba" & _
            "ckColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.grdGrowingSeason.TabIndex = 0
        '
        'frmDetailGrowingSeasonComment
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(660, 450)
        Me.Controls.Add(Me.gbxPaddockPlan)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Name = "frmDetailGrowingSeasonComment"
        Me.ShowInTaskbar = False
        Me.Text = "Growing Season Comments"
        Me.gbxPaddockPlan.ResumeLayout(False)
        CType(Me.grdGrowingSeason, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
