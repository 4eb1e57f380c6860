<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportExport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportExport))
        Me.btnExportToExcel = New DevComponents.DotNetBar.ButtonX
        Me.btnExcel = New DevComponents.DotNetBar.ButtonItem
        Me.btnCottonPetiole = New DevComponents.DotNetBar.ButtonItem
        Me.btnDorviRen = New DevComponents.DotNetBar.ButtonItem
        Me.btnSST = New DevComponents.DotNetBar.ButtonItem
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnOther = New DevComponents.DotNetBar.ButtonX
        Me.btnImportOth = New DevComponents.DotNetBar.ButtonItem
        Me.btnExportOth = New DevComponents.DotNetBar.ButtonItem
        Me.btnNotes = New DevComponents.DotNetBar.ButtonX
        Me.btnImportNotes = New DevComponents.DotNetBar.ButtonItem
        Me.btnExportNotes = New DevComponents.DotNetBar.ButtonItem
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnXClose = New DevComponents.DotNetBar.ButtonX
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.btnImportTN = New DevComponents.DotNetBar.ButtonX
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.ButtonX2 = New DevComponents.DotNetBar.ButtonX
        Me.SuspendLayout()
        '
        'btnExportToExcel
        '
        Me.btnExportToExcel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnExportToExcel.BackColor = System.Drawing.Color.Transparent
        Me.btnExportToExcel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnExportToExcel.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnExportToExcel.Image = CType(resources.GetObject("btnExportToExcel.Image"), System.Drawing.Image)
        Me.btnExportToExcel.Location = New System.Drawing.Point(78, 81)
        Me.btnExportToExcel.Name = "btnExportToExcel"
        Me.btnExportToExcel.Size = New System.Drawing.Size(84, 76)
        Me.btnExportToExcel.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnExportToExcel.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnExcel, Me.btnCottonPetiole, Me.btnDorviRen, Me.btnSST})
        Me.btnExportToExcel.TabIndex = 15
        '
        'btnExcel
        '
        Me.btnExcel.Image = Global.SoilMate.My.Resources.Resources.Test_tubes
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Text = "Test Results"
        '
        'btnCottonPetiole
        '
        Me.btnCottonPetiole.Image = CType(resources.GetObject("btnCottonPetiole.Image"), System.Drawing.Image)
        Me.btnCottonPetiole.Name = "btnCottonPetiole"
        Me.btnCottonPetiole.Text = "Cotton Petiole Report"
        '
        'btnDorviRen
        '
        Me.btnDorviRen.Image = Global.SoilMate.My.Resources.Resources.recommendation
        Me.btnDorviRen.Name = "btnDorviRen"
        Me.btnDorviRen.Text = "DorviRen Report"
        Me.btnDorviRen.Visible = False
        '
        'btnSST
        '
        Me.btnSST.Image = CType(resources.GetObject("btnSST.Image"), System.Drawing.Image)
        Me.btnSST.Name = "btnSST"
        Me.btnSST.Text = "Export to SST Schema"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(186, 94)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 17)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Export Data"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(186, 121)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(328, 13)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Generate reports to MS Excel format, or export data to other formats."
        '
        'btnOther
        '
        Me.btnOther.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOther.BackColor = System.Drawing.Color.Transparent
        Me.btnOther.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnOther.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnOther.Image = CType(resources.GetObject("btnOther.Image"), System.Drawing.Image)
        Me.btnOther.Location = New System.Drawing.Point(78, 179)
        Me.btnOther.Name = "btnOther"
        Me.btnOther.Size = New System.Drawing.Size(84, 76)
        Me.btnOther.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnOther.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnImportOth, Me.btnExportOth})
        Me.btnOther.TabIndex = 18
        '
        'btnImportOth
        '
        Me.btnImportOth.Image = CType(resources.GetObject("btnImportOth.Image"), System.Drawing.Image)
        Me.btnImportOth.Name = "btnImportOth"
        Me.btnImportOth.Text = "Import Other Products"
        '
        'btnExportOth
        '
        Me.btnExportOth.Image = CType(resources.GetObject("btnExportOth.Image"), System.Drawing.Image)
        Me.btnExportOth.Name = "btnExportOth"
        Me.btnExportOth.Text = "Export Other Products"
        '
        'btnNotes
        '
        Me.btnNotes.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNotes.BackColor = System.Drawing.Color.Transparent
        Me.btnNotes.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnNotes.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnNotes.Image = CType(resources.GetObject("btnNotes.Image"), System.Drawing.Image)
        Me.btnNotes.Location = New System.Drawing.Point(78, 282)
        Me.btnNotes.Name = "btnNotes"
        Me.btnNotes.Size = New System.Drawing.Size(84, 76)
        Me.btnNotes.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnNotes.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnImportNotes, Me.btnExportNotes})
        Me.btnNotes.TabIndex = 19
        '
        'btnImportNotes
        '
        Me.btnImportNotes.Image = CType(resources.GetObject("btnImportNotes.Image"), System.Drawing.Image)
        Me.btnImportNotes.Name = "btnImportNotes"
        Me.btnImportNotes.Text = "Import Adviser Comments"
        '
        'btnExportNotes
        '
        Me.btnExportNotes.Image = CType(resources.GetObject("btnExportNotes.Image"), System.Drawing.Image)
        Me.btnExportNotes.Name = "btnExportNotes"
        Me.btnExportNotes.Text = "Export Adviser Comments"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(186, 223)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(220, 13)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "Import or Export list of other fertilizer products."
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(186, 196)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(162, 17)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "Other Fertilizer Products"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(186, 324)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(171, 13)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Import or Export Adviser Comments"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(186, 297)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(125, 17)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "Adviser Comments"
        '
        'btnXClose
        '
        Me.btnXClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnXClose.BackColor = System.Drawing.Color.Transparent
        Me.btnXClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnXClose.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnXClose.Image = CType(resources.GetObject("btnXClose.Image"), System.Drawing.Image)
        Me.btnXClose.Location = New System.Drawing.Point(878, 12)
        Me.btnXClose.Name = "btnXClose"
        Me.btnXClose.Size = New System.Drawing.Size(94, 36)
        Me.btnXClose.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnXClose.TabIndex = 24
        Me.btnXClose.Text = "Close"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(186, 429)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(111, 13)
        Me.Label7.TabIndex = 30
        Me.Label7.Text = "Import Trading Names"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(186, 402)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(105, 17)
        Me.Label8.TabIndex = 29
        Me.Label8.Text = "Trading Names"
        '
        'btnImportTN
        '
        Me.btnImportTN.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnImportTN.BackColor = System.Drawing.Color.Transparent
        Me.btnImportTN.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnImportTN.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnImportTN.Image = CType(resources.GetObject("btnImportTN.Image"), System.Drawing.Image)
        Me.btnImportTN.Location = New System.Drawing.Point(78, 387)
        Me.btnImportTN.Name = "btnImportTN"
        Me.btnImportTN.Size = New System.Drawing.Size(84, 76)
        Me.btnImportTN.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnImportTN.TabIndex = 28
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(692, 327)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(117, 13)
        Me.Label9.TabIndex = 27
        Me.Label9.Text = "Import from NAS Export"
        Me.Label9.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(692, 300)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(36, 17)
        Me.Label10.TabIndex = 26
        Me.Label10.Text = "NAS"
        Me.Label10.Visible = False
        '
        'ButtonX2
        '
        Me.ButtonX2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX2.BackColor = System.Drawing.Color.Transparent
        Me.ButtonX2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ButtonX2.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.ButtonX2.Image = CType(resources.GetObject("ButtonX2.Image"), System.Drawing.Image)
        Me.ButtonX2.Location = New System.Drawing.Point(584, 282)
        Me.ButtonX2.Name = "ButtonX2"
        Me.ButtonX2.Size = New System.Drawing.Size(84, 76)
        Me.ButtonX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX2.TabIndex = 25
        Me.ButtonX2.Visible = False
        '
        'frmImportExport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(984, 621)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.btnImportTN)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.ButtonX2)
        Me.Controls.Add(Me.btnXClose)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnNotes)
        Me.Controls.Add(Me.btnOther)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnExportToExcel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmImportExport"
        Me.Text = "Data Import/Export"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnExportToExcel As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnOther As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnNotes As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnXClose As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnExcel As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCottonPetiole As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDorviRen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnImportOth As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnExportOth As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnImportTN As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ButtonX2 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnImportNotes As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnExportNotes As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSST As DevComponents.DotNetBar.ButtonItem
End Class
