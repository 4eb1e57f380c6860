<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDetailOrganisation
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.txtOrganisationName = New System.Windows.Forms.TextBox()
        Me.lblOrganisationName = New System.Windows.Forms.Label()
        Me.erpDetail = New System.Windows.Forms.ErrorProvider()
        Me.grdOrganisationReference = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.gbxOrganisationReference = New System.Windows.Forms.GroupBox()
        Me.gbxFarmContact = New System.Windows.Forms.GroupBox()
        Me.grdFarmContact = New C1.Win.C1FlexGrid.C1FlexGrid()
        CType(Me.grdOrganisationReference, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxOrganisationReference.SuspendLayout()
        Me.gbxFarmContact.SuspendLayout()
        CType(Me.grdFarmContact, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Location = New System.Drawing.Point(528, 40)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "&Cancel"
        '
        'cmdOK
        '
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(528, 8)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "&OK"
        '
        'txtOrganisationName
        '
        Me.txtOrganisationName.Location = New System.Drawing.Point(128, 8)
        Me.txtOrganisationName.MaxLength = 100
        Me.txtOrganisationName.Name = "txtOrganisationName"
        Me.txtOrganisationName.Size = New System.Drawing.Size(392, 20)
        Me.txtOrganisationName.TabIndex = 1
        Me.txtOrganisationName.Text = ""
        '
        'lblOrganisationName
        '
        Me.lblOrganisationName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOrganisationName.Location = New System.Drawing.Point(8, 8)
        Me.lblOrganisationName.Name = "lblOrganisationName"
        Me.lblOrganisationName.Size = New System.Drawing.Size(104, 24)
        Me.lblOrganisationName.TabIndex = 0
        Me.lblOrganisationName.Text = "Trading Name"
        '
        'erpDetail
        '
        Me.erpDetail.ContainerControl = Me
        '
        'grdOrganisationReference
        '
        Me.grdOrganisationReference.AllowAddNew = True
        Me.grdOrganisationReference.AllowDelete = True
        Me.grdOrganisationReference.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdOrganisationReference.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdOrganisationReference.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdOrganisationReference.ColumnInfo = "2,1,0,0,0,85,Columns:0{Width:20;}" & vbTab & "1{Name:""Reference"";Caption:""Reference"";Style:""DataType:System.String;TextAlign:LeftCenter;"";}" & vbTab
        Me.grdOrganisationReference.ExtendLastCol = True
        Me.grdOrganisationReference.Location = New System.Drawing.Point(8, 16)
        Me.grdOrganisationReference.Name = "grdOrganisationReference"
        Me.grdOrganisationReference.Rows.Count = 8
        Me.grdOrganisationReference.Rows.DefaultSize = 17
        Me.grdOrganisationReference.ShowCursor = True
        Me.grdOrganisationReference.Size = New System.Drawing.Size(168, 152)
        Me.grdOrganisationReference.StyleInfo = "Normal{Font:Microsoft Sans Serif, 8.25pt;}" & vbTab & "Alternate{BackColor:Info;}" & vbTab &
            "Fixed{BackColor:Control;ForeColor:ControlText;Border:Flat,1,ControlDark,Both;}" & vbTab &
            "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & vbTab & "Focus{}" & vbTab & "Editor{}" & vbTab &
            "Search{BackColor:Highlight;ForeColor:HighlightText;}" & vbTab & "Frozen{BackColor:Beige;}" & vbTab & "NewRow{}" & vbTab &
            "EmptyArea{BackColor:Control;Border:Flat,1,ControlDarkDark,Both;}" & vbTab & "SelectedColumnHeader{}" & vbTab &
            "SelectedRowHeader{}" & vbTab & "GrandTotal{BackColor:Black;ForeColor:White;}" & vbTab &
            "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab &
            "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab &
            "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab
        Me.grdOrganisationReference.TabIndex = 0
        '
        'gbxOrganisationReference
        '
        Me.gbxOrganisationReference.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gbxOrganisationReference.Controls.Add(Me.grdOrganisationReference)
        Me.gbxOrganisationReference.Location = New System.Drawing.Point(336, 32)
        Me.gbxOrganisationReference.Name = "gbxOrganisationReference"
        Me.gbxOrganisationReference.Size = New System.Drawing.Size(184, 176)
        Me.gbxOrganisationReference.TabIndex = 3
        Me.gbxOrganisationReference.TabStop = False
        Me.gbxOrganisationReference.Text = "Grower Account/s"
        '
        'gbxFarmContact
        '
        Me.gbxFarmContact.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gbxFarmContact.Controls.Add(Me.grdFarmContact)
        Me.gbxFarmContact.Location = New System.Drawing.Point(8, 32)
        Me.gbxFarmContact.Name = "gbxFarmContact"
        Me.gbxFarmContact.Size = New System.Drawing.Size(320, 176)
        Me.gbxFarmContact.TabIndex = 2
        Me.gbxFarmContact.TabStop = False
        Me.gbxFarmContact.Text = "Farm Contact/s"
        '
        'grdFarmContact
        '
        Me.grdFarmContact.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdFarmContact.ColumnInfo = "2,0,0,0,0,85,Columns:0{Name:""Farm"";Caption:""Farm"";AllowEditing:False;Style:""DataType:System.String;TextAlign:LeftCenter;"";}" & vbTab & "1{Name:""Contact"";Caption:""Contact"";Style:""ComboList:""""..."""";DataType:System.String;TextAlign:LeftCenter;"";}" & vbTab
        Me.grdFarmContact.ExtendLastCol = True
        Me.grdFarmContact.Location = New System.Drawing.Point(8, 16)
        Me.grdFarmContact.Name = "grdFarmContact"
        Me.grdFarmContact.Rows.Count = 7
        Me.grdFarmContact.Rows.DefaultSize = 17
        Me.grdFarmContact.ShowCursor = True
        Me.grdFarmContact.Size = New System.Drawing.Size(304, 152)
        Me.grdFarmContact.StyleInfo = "Normal{Font:Microsoft Sans Serif, 8.25pt;}" & vbTab & "Alternate{BackColor:Info;}" & vbTab &
            "Fixed{BackColor:Control;ForeColor:ControlText;Border:Flat,1,ControlDark,Both;}" & vbTab &
            "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & vbTab & "Focus{}" & vbTab & "Editor{}" & vbTab &
            "Search{BackColor:Highlight;ForeColor:HighlightText;}" & vbTab & "Frozen{BackColor:Beige;}" & vbTab & "NewRow{}" & vbTab &
            "EmptyArea{BackColor:Control;Border:Flat,1,ControlDarkDark,Both;}" & vbTab & "SelectedColumnHeader{}" & vbTab &
            "SelectedRowHeader{}" & vbTab & "GrandTotal{BackColor:Black;ForeColor:White;}" & vbTab &
            "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab &
            "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab &
            "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab
        Me.grdFarmContact.TabIndex = 0
        '
        'frmDetailOrganisation
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(608, 214)
        Me.Controls.Add(Me.gbxFarmContact)
        Me.Controls.Add(Me.gbxOrganisationReference)
        Me.Controls.Add(Me.txtOrganisationName)
        Me.Controls.Add(Me.lblOrganisationName)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Name = "frmDetailOrganisation"
        Me.ShowInTaskbar = False
        Me.Text = "Organisation detail"
        CType(Me.grdOrganisationReference, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxOrganisationReference.ResumeLayout(False)
        Me.gbxFarmContact.ResumeLayout(False)
        CType(Me.grdFarmContact, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents txtOrganisationName As System.Windows.Forms.TextBox
    Friend WithEvents lblOrganisationName As System.Windows.Forms.Label
    Friend WithEvents erpDetail As System.Windows.Forms.ErrorProvider
    Friend WithEvents grdOrganisationReference As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents gbxOrganisationReference As System.Windows.Forms.GroupBox
    Friend WithEvents gbxFarmContact As System.Windows.Forms.GroupBox
    Friend WithEvents grdFarmContact As C1.Win.C1FlexGrid.C1FlexGrid
End Class
