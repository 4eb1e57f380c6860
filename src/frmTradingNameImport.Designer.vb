<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTradingNameImport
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTradingNameImport))
        Me.wzdTradingNameImport = New DevComponents.DotNetBar.Wizard
        Me.wpDefineContactFormat = New DevComponents.DotNetBar.WizardPage
        Me.dgvContact = New System.Windows.Forms.DataGridView
        Me.wpSelectItem = New DevComponents.DotNetBar.WizardPage
        Me.trvImportItem = New System.Windows.Forms.TreeView
        Me.imgImportItem = New System.Windows.Forms.ImageList(Me.components)
        Me.btnUnselectAll = New System.Windows.Forms.Button
        Me.btnSelectAll = New System.Windows.Forms.Button
        Me.cmsContact = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.miSurname = New System.Windows.Forms.ToolStripMenuItem
        Me.miFirstName = New System.Windows.Forms.ToolStripMenuItem
        Me.miCompany = New System.Windows.Forms.ToolStripMenuItem
        Me.miBranch = New System.Windows.Forms.ToolStripMenuItem
        Me.miAddress = New System.Windows.Forms.ToolStripMenuItem
        Me.miCity = New System.Windows.Forms.ToolStripMenuItem
        Me.miState = New System.Windows.Forms.ToolStripMenuItem
        Me.miPostcode = New System.Windows.Forms.ToolStripMenuItem
        Me.miCountry = New System.Windows.Forms.ToolStripMenuItem
        Me.miPhoneWork = New System.Windows.Forms.ToolStripMenuItem
        Me.miPhoneHome = New System.Windows.Forms.ToolStripMenuItem
        Me.miPhoneMobile = New System.Windows.Forms.ToolStripMenuItem
        Me.miFax = New System.Windows.Forms.ToolStripMenuItem
        Me.miEmail = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.miReset = New System.Windows.Forms.ToolStripMenuItem
        Me.miResetAll = New System.Windows.Forms.ToolStripMenuItem
        Me.wzdTradingNameImport.SuspendLayout()
        Me.wpDefineContactFormat.SuspendLayout()
        CType(Me.dgvContact, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.wpSelectItem.SuspendLayout()
        Me.cmsContact.SuspendLayout()
        Me.SuspendLayout()
        '
        'wzdTradingNameImport
        '
        Me.wzdTradingNameImport.Cursor = System.Windows.Forms.Cursors.Default
        Me.wzdTradingNameImport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wzdTradingNameImport.FinishButtonTabIndex = 3
        '
        '
        '
        Me.wzdTradingNameImport.FooterStyle.BackColor = System.Drawing.SystemColors.Control
        Me.wzdTradingNameImport.FooterStyle.BackColorGradientAngle = 90
        Me.wzdTradingNameImport.FooterStyle.BorderBottomWidth = 1
        Me.wzdTradingNameImport.FooterStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.wzdTradingNameImport.FooterStyle.BorderLeftWidth = 1
        Me.wzdTradingNameImport.FooterStyle.BorderRightWidth = 1
        Me.wzdTradingNameImport.FooterStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.wzdTradingNameImport.FooterStyle.BorderTopColor = System.Drawing.SystemColors.Control
        Me.wzdTradingNameImport.FooterStyle.BorderTopWidth = 1
        Me.wzdTradingNameImport.FooterStyle.Class = ""
        Me.wzdTradingNameImport.FooterStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wzdTradingNameImport.FooterStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.wzdTradingNameImport.FooterStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.wzdTradingNameImport.HeaderCaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wzdTradingNameImport.HeaderImage = CType(resources.GetObject("wzdTradingNameImport.HeaderImage"), System.Drawing.Image)
        '
        '
        '
        Me.wzdTradingNameImport.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.wzdTradingNameImport.HeaderStyle.BackColorGradientAngle = 90
        Me.wzdTradingNameImport.HeaderStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.wzdTradingNameImport.HeaderStyle.BorderBottomWidth = 1
        Me.wzdTradingNameImport.HeaderStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.wzdTradingNameImport.HeaderStyle.BorderLeftWidth = 1
        Me.wzdTradingNameImport.HeaderStyle.BorderRightWidth = 1
        Me.wzdTradingNameImport.HeaderStyle.BorderTopWidth = 1
        Me.wzdTradingNameImport.HeaderStyle.Class = ""
        Me.wzdTradingNameImport.HeaderStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wzdTradingNameImport.HeaderStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.wzdTradingNameImport.HeaderStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.wzdTradingNameImport.HelpButtonVisible = False
        Me.wzdTradingNameImport.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.wzdTradingNameImport.Location = New System.Drawing.Point(0, 0)
        Me.wzdTradingNameImport.Name = "wzdTradingNameImport"
        Me.wzdTradingNameImport.Size = New System.Drawing.Size(738, 423)
        Me.wzdTradingNameImport.TabIndex = 0
        Me.wzdTradingNameImport.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.wpDefineContactFormat, Me.wpSelectItem})
        '
        'wpDefineContactFormat
        '
        Me.wpDefineContactFormat.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wpDefineContactFormat.AntiAlias = False
        Me.wpDefineContactFormat.Controls.Add(Me.dgvContact)
        Me.wpDefineContactFormat.Location = New System.Drawing.Point(7, 72)
        Me.wpDefineContactFormat.Name = "wpDefineContactFormat"
        Me.wpDefineContactFormat.PageDescription = "Left or right click each column header below and select the column meaning from a " & _
            "popup menu"
        Me.wpDefineContactFormat.PageTitle = "Please define the format for contact information"
        Me.wpDefineContactFormat.Size = New System.Drawing.Size(724, 293)
        '
        '
        '
        Me.wpDefineContactFormat.Style.Class = ""
        Me.wpDefineContactFormat.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpDefineContactFormat.StyleMouseDown.Class = ""
        Me.wpDefineContactFormat.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpDefineContactFormat.StyleMouseOver.Class = ""
        Me.wpDefineContactFormat.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpDefineContactFormat.TabIndex = 7
        '
        'dgvContact
        '
        Me.dgvContact.AllowUserToAddRows = False
        Me.dgvContact.AllowUserToDeleteRows = False
        Me.dgvContact.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.dgvContact.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvContact.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvContact.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvContact.Location = New System.Drawing.Point(0, 0)
        Me.dgvContact.MultiSelect = False
        Me.dgvContact.Name = "dgvContact"
        Me.dgvContact.ReadOnly = True
        Me.dgvContact.Size = New System.Drawing.Size(724, 293)
        Me.dgvContact.TabIndex = 0
        '
        'wpSelectItem
        '
        Me.wpSelectItem.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wpSelectItem.AntiAlias = False
        Me.wpSelectItem.Controls.Add(Me.trvImportItem)
        Me.wpSelectItem.Controls.Add(Me.btnUnselectAll)
        Me.wpSelectItem.Controls.Add(Me.btnSelectAll)
        Me.wpSelectItem.Location = New System.Drawing.Point(7, 72)
        Me.wpSelectItem.Name = "wpSelectItem"
        Me.wpSelectItem.PageDescription = "Check the imported item(s) in the treeview below"
        Me.wpSelectItem.PageTitle = "Please select the item(s) to import"
        Me.wpSelectItem.Size = New System.Drawing.Size(724, 293)
        '
        '
        '
        Me.wpSelectItem.Style.Class = ""
        Me.wpSelectItem.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpSelectItem.StyleMouseDown.Class = ""
        Me.wpSelectItem.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpSelectItem.StyleMouseOver.Class = ""
        Me.wpSelectItem.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpSelectItem.TabIndex = 8
        '
        'trvImportItem
        '
        Me.trvImportItem.CheckBoxes = True
        Me.trvImportItem.ImageIndex = 0
        Me.trvImportItem.ImageList = Me.imgImportItem
        Me.trvImportItem.Location = New System.Drawing.Point(5, 0)
        Me.trvImportItem.Name = "trvImportItem"
        Me.trvImportItem.SelectedImageIndex = 0
        Me.trvImportItem.Size = New System.Drawing.Size(633, 293)
        Me.trvImportItem.TabIndex = 3
        '
        'imgImportItem
        '
        Me.imgImportItem.ImageStream = CType(resources.GetObject("imgImportItem.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgImportItem.TransparentColor = System.Drawing.Color.Transparent
        Me.imgImportItem.Images.SetKeyName(0, "Organisation.ico")
        Me.imgImportItem.Images.SetKeyName(1, "Farm.ico")
        Me.imgImportItem.Images.SetKeyName(2, "Paddock.ico")
        '
        'btnUnselectAll
        '
        Me.btnUnselectAll.Location = New System.Drawing.Point(644, 106)
        Me.btnUnselectAll.Name = "btnUnselectAll"
        Me.btnUnselectAll.Size = New System.Drawing.Size(75, 23)
        Me.btnUnselectAll.TabIndex = 2
        Me.btnUnselectAll.Text = "Unselect All"
        Me.btnUnselectAll.UseVisualStyleBackColor = True
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Location = New System.Drawing.Point(644, 62)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.btnSelectAll.TabIndex = 1
        Me.btnSelectAll.Text = "Select All"
        Me.btnSelectAll.UseVisualStyleBackColor = True
        '
        'cmsContact
        '
        Me.cmsContact.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miSurname, Me.miFirstName, Me.miCompany, Me.miBranch, Me.miAddress, Me.miCity, Me.miState, Me.miPostcode, Me.miCountry, Me.miPhoneWork, Me.miPhoneHome, Me.miPhoneMobile, Me.miFax, Me.miEmail, Me.ToolStripSeparator1, Me.miReset, Me.miResetAll})
        Me.cmsContact.Name = "cmsContact"
        Me.cmsContact.ShowCheckMargin = True
        Me.cmsContact.ShowImageMargin = False
        Me.cmsContact.Size = New System.Drawing.Size(180, 362)
        '
        'miSurname
        '
        Me.miSurname.Checked = True
        Me.miSurname.CheckState = System.Windows.Forms.CheckState.Checked
        Me.miSurname.Name = "miSurname"
        Me.miSurname.Size = New System.Drawing.Size(179, 22)
        Me.miSurname.Tag = "Surname"
        Me.miSurname.Text = "Surname"
        '
        'miFirstName
        '
        Me.miFirstName.Name = "miFirstName"
        Me.miFirstName.Size = New System.Drawing.Size(179, 22)
        Me.miFirstName.Tag = "FirstName"
        Me.miFirstName.Text = "First Name"
        '
        'miCompany
        '
        Me.miCompany.Name = "miCompany"
        Me.miCompany.Size = New System.Drawing.Size(179, 22)
        Me.miCompany.Tag = "Company"
        Me.miCompany.Text = "Company"
        '
        'miBranch
        '
        Me.miBranch.Name = "miBranch"
        Me.miBranch.Size = New System.Drawing.Size(179, 22)
        Me.miBranch.Tag = "Branch"
        Me.miBranch.Text = "Branch"
        '
        'miAddress
        '
        Me.miAddress.Name = "miAddress"
        Me.miAddress.Size = New System.Drawing.Size(179, 22)
        Me.miAddress.Tag = "Address"
        Me.miAddress.Text = "Address"
        '
        'miCity
        '
        Me.miCity.Name = "miCity"
        Me.miCity.Size = New System.Drawing.Size(179, 22)
        Me.miCity.Tag = "City"
        Me.miCity.Text = "City"
        '
        'miState
        '
        Me.miState.Name = "miState"
        Me.miState.Size = New System.Drawing.Size(179, 22)
        Me.miState.Tag = "State"
        Me.miState.Text = "State"
        '
        'miPostcode
        '
        Me.miPostcode.Name = "miPostcode"
        Me.miPostcode.Size = New System.Drawing.Size(179, 22)
        Me.miPostcode.Tag = "Postcode"
        Me.miPostcode.Text = "Postcode"
        '
        'miCountry
        '
        Me.miCountry.Name = "miCountry"
        Me.miCountry.Size = New System.Drawing.Size(179, 22)
        Me.miCountry.Tag = "Country"
        Me.miCountry.Text = "Country"
        '
        'miPhoneWork
        '
        Me.miPhoneWork.Name = "miPhoneWork"
        Me.miPhoneWork.Size = New System.Drawing.Size(179, 22)
        Me.miPhoneWork.Tag = "PhoneWork"
        Me.miPhoneWork.Text = "Phone Work"
        '
        'miPhoneHome
        '
        Me.miPhoneHome.Name = "miPhoneHome"
        Me.miPhoneHome.Size = New System.Drawing.Size(179, 22)
        Me.miPhoneHome.Tag = "PhoneHome"
        Me.miPhoneHome.Text = "Phone Home"
        '
        'miPhoneMobile
        '
        Me.miPhoneMobile.Name = "miPhoneMobile"
        Me.miPhoneMobile.Size = New System.Drawing.Size(179, 22)
        Me.miPhoneMobile.Tag = "PhoneMobile"
        Me.miPhoneMobile.Text = "Phone Mobile"
        '
        'miFax
        '
        Me.miFax.Name = "miFax"
        Me.miFax.Size = New System.Drawing.Size(179, 22)
        Me.miFax.Tag = "Fax"
        Me.miFax.Text = "Fax"
        '
        'miEmail
        '
        Me.miEmail.Name = "miEmail"
        Me.miEmail.Size = New System.Drawing.Size(179, 22)
        Me.miEmail.Tag = "Email"
        Me.miEmail.Text = "Email"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(176, 6)
        '
        'miReset
        '
        Me.miReset.Name = "miReset"
        Me.miReset.Size = New System.Drawing.Size(179, 22)
        Me.miReset.Text = "Reset Definition"
        '
        'miResetAll
        '
        Me.miResetAll.Name = "miResetAll"
        Me.miResetAll.Size = New System.Drawing.Size(179, 22)
        Me.miResetAll.Text = "Reset All Definitions"
        '
        'frmTradingNameImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(738, 423)
        Me.Controls.Add(Me.wzdTradingNameImport)
        Me.Name = "frmTradingNameImport"
        Me.Text = "Trading Name Import"
        Me.wzdTradingNameImport.ResumeLayout(False)
        Me.wpDefineContactFormat.ResumeLayout(False)
        CType(Me.dgvContact, System.ComponentModel.ISupportInitialize).EndInit()
        Me.wpSelectItem.ResumeLayout(False)
        Me.cmsContact.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wzdTradingNameImport As DevComponents.DotNetBar.Wizard
    Friend WithEvents wpDefineContactFormat As DevComponents.DotNetBar.WizardPage
    Friend WithEvents dgvContact As System.Windows.Forms.DataGridView
    Friend WithEvents cmsContact As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents miSurname As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miFirstName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miCompany As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miBranch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miAddress As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miCity As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miState As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miPostcode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miCountry As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miPhoneWork As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miPhoneHome As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miPhoneMobile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miFax As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miEmail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents wpSelectItem As DevComponents.DotNetBar.WizardPage
    Friend WithEvents imgImportItem As System.Windows.Forms.ImageList
    Friend WithEvents btnUnselectAll As System.Windows.Forms.Button
    Friend WithEvents btnSelectAll As System.Windows.Forms.Button
    Friend WithEvents trvImportItem As System.Windows.Forms.TreeView
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents miResetAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miReset As System.Windows.Forms.ToolStripMenuItem


End Class
