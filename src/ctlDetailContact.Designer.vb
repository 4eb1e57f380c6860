<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlDetailContact
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblSurname As System.Windows.Forms.Label
    Friend WithEvents txtSurname As System.Windows.Forms.TextBox
    Friend WithEvents lblFirstName As System.Windows.Forms.Label
    Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblBranch As System.Windows.Forms.Label
    Friend WithEvents txtBranch As System.Windows.Forms.TextBox
    Friend WithEvents lblCity As System.Windows.Forms.Label
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents lblPostcode As System.Windows.Forms.Label
    Friend WithEvents txtPostcode As System.Windows.Forms.TextBox
    Friend WithEvents lblCountry As System.Windows.Forms.Label
    Friend WithEvents txtCountry As System.Windows.Forms.TextBox
    Friend WithEvents lblPhoneWork As System.Windows.Forms.Label
    Friend WithEvents txtPhoneWork As System.Windows.Forms.TextBox
    Friend WithEvents lblPhoneHome As System.Windows.Forms.Label
    Friend WithEvents txtPhoneHome As System.Windows.Forms.TextBox
    Friend WithEvents lblPhoneMobile As System.Windows.Forms.Label
    Friend WithEvents txtPhoneMobile As System.Windows.Forms.TextBox
    Friend WithEvents lblFax As System.Windows.Forms.Label
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblSurname = New System.Windows.Forms.Label
        Me.txtSurname = New System.Windows.Forms.TextBox
        Me.lblFirstName = New System.Windows.Forms.Label
        Me.txtFirstName = New System.Windows.Forms.TextBox
        Me.lblCompany = New System.Windows.Forms.Label
        Me.txtCompany = New System.Windows.Forms.TextBox
        Me.lblAddress = New System.Windows.Forms.Label
        Me.txtAddress = New System.Windows.Forms.TextBox
        Me.lblBranch = New System.Windows.Forms.Label
        Me.txtBranch = New System.Windows.Forms.TextBox
        Me.lblCity = New System.Windows.Forms.Label
        Me.txtCity = New System.Windows.Forms.TextBox
        Me.lblState = New System.Windows.Forms.Label
        Me.txtState = New System.Windows.Forms.TextBox
        Me.lblPostcode = New System.Windows.Forms.Label
        Me.txtPostcode = New System.Windows.Forms.TextBox
        Me.lblCountry = New System.Windows.Forms.Label
        Me.txtCountry = New System.Windows.Forms.TextBox
        Me.lblPhoneWork = New System.Windows.Forms.Label
        Me.txtPhoneWork = New System.Windows.Forms.TextBox
        Me.lblPhoneHome = New System.Windows.Forms.Label
        Me.txtPhoneHome = New System.Windows.Forms.TextBox
        Me.lblPhoneMobile = New System.Windows.Forms.Label
        Me.txtPhoneMobile = New System.Windows.Forms.TextBox
        Me.lblFax = New System.Windows.Forms.Label
        Me.txtFax = New System.Windows.Forms.TextBox
        Me.lblEmail = New System.Windows.Forms.Label
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'lblSurname
        '
        Me.lblSurname.AutoSize = True
        Me.lblSurname.Location = New System.Drawing.Point(4, 7)
        Me.lblSurname.Name = "lblSurname"
        Me.lblSurname.Size = New System.Drawing.Size(90, 13)
        Me.lblSurname.TabIndex = 0
        Me.lblSurname.Text = "Surname"
        '
        'txtSurname
        '
        Me.txtSurname.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSurname.Location = New System.Drawing.Point(100, 4)
        Me.txtSurname.Name = "txtSurname"
        Me.txtSurname.Size = New System.Drawing.Size(350, 20)
        Me.txtSurname.TabIndex = 1
        '
        'lblFirstName
        '
        Me.lblFirstName.AutoSize = True
        Me.lblFirstName.Location = New System.Drawing.Point(4, 31)
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.Size = New System.Drawing.Size(90, 13)
        Me.lblFirstName.TabIndex = 2
        Me.lblFirstName.Text = "First Name"
        '
        'txtFirstName
        '
        Me.txtFirstName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFirstName.Location = New System.Drawing.Point(100, 28)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(350, 20)
        Me.txtFirstName.TabIndex = 3
        '
        'lblCompany
        '
        Me.lblCompany.AutoSize = True
        Me.lblCompany.Location = New System.Drawing.Point(4, 55)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(90, 13)
        Me.lblCompany.TabIndex = 4
        Me.lblCompany.Text = "Company"
        '
        'txtCompany
        '
        Me.txtCompany.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCompany.Location = New System.Drawing.Point(100, 52)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(350, 20)
        Me.txtCompany.TabIndex = 5
        '
        'lblAddress
        '
        Me.lblAddress.AutoSize = True
        Me.lblAddress.Location = New System.Drawing.Point(4, 79)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(90, 13)
        Me.lblAddress.TabIndex = 6
        Me.lblAddress.Text = "Address"
        '
        'txtAddress
        '
        Me.txtAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAddress.Location = New System.Drawing.Point(100, 76)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(350, 20)
        Me.txtAddress.TabIndex = 7
        '
        'lblBranch
        '
        Me.lblBranch.AutoSize = True
        Me.lblBranch.Location = New System.Drawing.Point(4, 103)
        Me.lblBranch.Name = "lblBranch"
        Me.lblBranch.Size = New System.Drawing.Size(90, 13)
        Me.lblBranch.TabIndex = 8
        Me.lblBranch.Text = "Branch"
        '
        'txtBranch
        '
        Me.txtBranch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBranch.Location = New System.Drawing.Point(100, 100)
        Me.txtBranch.Name = "txtBranch"
        Me.txtBranch.Size = New System.Drawing.Size(350, 20)
        Me.txtBranch.TabIndex = 9
        '
        'lblCity
        '
        Me.lblCity.AutoSize = True
        Me.lblCity.Location = New System.Drawing.Point(4, 127)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(90, 13)
        Me.lblCity.TabIndex = 10
        Me.lblCity.Text = "City"
        '
        'txtCity
        '
        Me.txtCity.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCity.Location = New System.Drawing.Point(100, 124)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(350, 20)
        Me.txtCity.TabIndex = 11
        '
        'lblState
        '
        Me.lblState.AutoSize = True
        Me.lblState.Location = New System.Drawing.Point(4, 151)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(90, 13)
        Me.lblState.TabIndex = 12
        Me.lblState.Text = "State"
        '
        'txtState
        '
        Me.txtState.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtState.Location = New System.Drawing.Point(100, 148)
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(350, 20)
        Me.txtState.TabIndex = 13
        '
        'lblPostcode
        '
        Me.lblPostcode.AutoSize = True
        Me.lblPostcode.Location = New System.Drawing.Point(4, 175)
        Me.lblPostcode.Name = "lblPostcode"
        Me.lblPostcode.Size = New System.Drawing.Size(90, 13)
        Me.lblPostcode.TabIndex = 14
        Me.lblPostcode.Text = "Postcode"
        '
        'txtPostcode
        '
        Me.txtPostcode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPostcode.Location = New System.Drawing.Point(100, 172)
        Me.txtPostcode.Name = "txtPostcode"
        Me.txtPostcode.Size = New System.Drawing.Size(350, 20)
        Me.txtPostcode.TabIndex = 15
        '
        'lblCountry
        '
        Me.lblCountry.AutoSize = True
        Me.lblCountry.Location = New System.Drawing.Point(4, 199)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(90, 13)
        Me.lblCountry.TabIndex = 16
        Me.lblCountry.Text = "Country"
        '
        'txtCountry
        '
        Me.txtCountry.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCountry.Location = New System.Drawing.Point(100, 196)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(350, 20)
        Me.txtCountry.TabIndex = 17
        '
        'lblPhoneWork
        '
        Me.lblPhoneWork.AutoSize = True
        Me.lblPhoneWork.Location = New System.Drawing.Point(4, 223)
        Me.lblPhoneWork.Name = "lblPhoneWork"
        Me.lblPhoneWork.Size = New System.Drawing.Size(90, 13)
        Me.lblPhoneWork.TabIndex = 18
        Me.lblPhoneWork.Text = "Phone (Work)"
        '
        'txtPhoneWork
        '
        Me.txtPhoneWork.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPhoneWork.Location = New System.Drawing.Point(100, 220)
        Me.txtPhoneWork.Name = "txtPhoneWork"
        Me.txtPhoneWork.Size = New System.Drawing.Size(350, 20)
        Me.txtPhoneWork.TabIndex = 19
        '
        'lblPhoneHome
        '
        Me.lblPhoneHome.AutoSize = True
        Me.lblPhoneHome.Location = New System.Drawing.Point(4, 247)
        Me.lblPhoneHome.Name = "lblPhoneHome"
        Me.lblPhoneHome.Size = New System.Drawing.Size(90, 13)
        Me.lblPhoneHome.TabIndex = 20
        Me.lblPhoneHome.Text = "Phone (Home)"
        '
        'txtPhoneHome
        '
        Me.txtPhoneHome.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPhoneHome.Location = New System.Drawing.Point(100, 244)
        Me.txtPhoneHome.Name = "txtPhoneHome"
        Me.txtPhoneHome.Size = New System.Drawing.Size(350, 20)
        Me.txtPhoneHome.TabIndex = 21
        '
        'lblPhoneMobile
        '
        Me.lblPhoneMobile.AutoSize = True
        Me.lblPhoneMobile.Location = New System.Drawing.Point(4, 271)
        Me.lblPhoneMobile.Name = "lblPhoneMobile"
        Me.lblPhoneMobile.Size = New System.Drawing.Size(90, 13)
        Me.lblPhoneMobile.TabIndex = 22
        Me.lblPhoneMobile.Text = "Phone (Mobile)"
        '
        'txtPhoneMobile
        '
        Me.txtPhoneMobile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPhoneMobile.Location = New System.Drawing.Point(100, 268)
        Me.txtPhoneMobile.Name = "txtPhoneMobile"
        Me.txtPhoneMobile.Size = New System.Drawing.Size(350, 20)
        Me.txtPhoneMobile.TabIndex = 23
        '
        'lblFax
        '
        Me.lblFax.AutoSize = True
        Me.lblFax.Location = New System.Drawing.Point(4, 295)
        Me.lblFax.Name = "lblFax"
        Me.lblFax.Size = New System.Drawing.Size(90, 13)
        Me.lblFax.TabIndex = 24
        Me.lblFax.Text = "Fax"
        '
        'txtFax
        '
        Me.txtFax.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFax.Location = New System.Drawing.Point(100, 292)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(350, 20)
        Me.txtFax.TabIndex = 25
        '
        'lblEmail
        '
        Me.lblEmail.AutoSize = True
        Me.lblEmail.Location = New System.Drawing.Point(4, 319)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(90, 13)
        Me.lblEmail.TabIndex = 26
        Me.lblEmail.Text = "Email"
        '
        'txtEmail
        '
        Me.txtEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmail.Location = New System.Drawing.Point(100, 316)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(350, 20)
        Me.txtEmail.TabIndex = 27
        '
        'ctlDetailContact
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.Controls.Add(Me.lblSurname)
        Me.Controls.Add(Me.txtSurname)
        Me.Controls.Add(Me.lblFirstName)
        Me.Controls.Add(Me.txtFirstName)
        Me.Controls.Add(Me.lblCompany)
        Me.Controls.Add(Me.txtCompany)
        Me.Controls.Add(Me.lblAddress)
        Me.Controls.Add(Me.txtAddress)
        Me.Controls.Add(Me.lblBranch)
        Me.Controls.Add(Me.txtBranch)
        Me.Controls.Add(Me.lblCity)
        Me.Controls.Add(Me.txtCity)
        Me.Controls.Add(Me.lblState)
        Me.Controls.Add(Me.txtState)
        Me.Controls.Add(Me.lblPostcode)
        Me.Controls.Add(Me.txtPostcode)
        Me.Controls.Add(Me.lblCountry)
        Me.Controls.Add(Me.txtCountry)
        Me.Controls.Add(Me.lblPhoneWork)
        Me.Controls.Add(Me.txtPhoneWork)
        Me.Controls.Add(Me.lblPhoneHome)
        Me.Controls.Add(Me.txtPhoneHome)
        Me.Controls.Add(Me.lblPhoneMobile)
        Me.Controls.Add(Me.txtPhoneMobile)
        Me.Controls.Add(Me.lblFax)
        Me.Controls.Add(Me.txtFax)
        Me.Controls.Add(Me.lblEmail)
        Me.Controls.Add(Me.txtEmail)
        Me.Name = "ctlDetailContact"
        Me.Size = New System.Drawing.Size(460, 353)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
