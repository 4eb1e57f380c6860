''' <summary>
''' Shows and edits the Contact handed in through the contact property. Nothing is saved to the
''' database here: saveDetail copies the fields back to the Contact and its owner saves it.
''' </summary>
Public Class ctlDetailContact

    ''' <summary>
    ''' Starts as Nothing, so displayDetail and saveDetail each return without doing anything until
    ''' the contact property is set.
    ''' </summary>
    Private m_contact As Data.Contact = Nothing

    Public Property contact() As Data.Contact
        Get
            Return m_contact
        End Get
        Set(ByVal value As Data.Contact)
            m_contact = value
        End Set
    End Property

    ''' <summary>
    ''' Fills the fourteen text boxes from the current Contact; with no contact set, the boxes keep
    ''' whatever text they already held.
    ''' </summary>
    Public Sub displayDetail()
        If m_contact Is Nothing Then Exit Sub
        txtSurname.Text = m_contact.Surname
        txtFirstName.Text = m_contact.FirstName
        txtCompany.Text = m_contact.Company
        txtAddress.Text = m_contact.Address
        txtBranch.Text = m_contact.Branch
        txtCity.Text = m_contact.City
        txtState.Text = m_contact.State
        txtPostcode.Text = m_contact.Postcode
        txtCountry.Text = m_contact.Country
        txtPhoneWork.Text = m_contact.PhoneWork
        txtPhoneHome.Text = m_contact.PhoneHome
        txtPhoneMobile.Text = m_contact.PhoneMobile
        txtFax.Text = m_contact.Fax
        txtEmail.Text = m_contact.Email
    End Sub

    ''' <summary>
    ''' Overwrites all fourteen Contact fields with the box text, so displayDetail should run first
    ''' for the same contact, or the fields take whatever the boxes hold, such as empty text.
    ''' </summary>
    Public Sub saveDetail()
        If m_contact Is Nothing Then Exit Sub
        m_contact.Surname = txtSurname.Text
        m_contact.FirstName = txtFirstName.Text
        m_contact.Company = txtCompany.Text
        m_contact.Address = txtAddress.Text
        m_contact.Branch = txtBranch.Text
        m_contact.City = txtCity.Text
        m_contact.State = txtState.Text
        m_contact.Postcode = txtPostcode.Text
        m_contact.Country = txtCountry.Text
        m_contact.PhoneWork = txtPhoneWork.Text
        m_contact.PhoneHome = txtPhoneHome.Text
        m_contact.PhoneMobile = txtPhoneMobile.Text
        m_contact.Fax = txtFax.Text
        m_contact.Email = txtEmail.Text
    End Sub

    Public Sub makeReadOnly()
        ' Only direct children of this control are checked, so a text box placed inside a panel or
        ' group box stays editable.
        For Each l_control As Control In Me.Controls
            If TypeOf l_control Is TextBox Then
                CType(l_control, TextBox).ReadOnly = True
            End If
        Next
    End Sub

End Class
