' Shows an adviser record and its linked contact in a dialog for adding, editing or deleting. The
' constructor binds the adviser's Contact to the embedded contact control. Load sets the title
' from the adviser's EditMode and fills the controls through displayDetail. On OK, saveDetail
' validates the login name, copies the form values back into the adviser and its contact, and
' persists them with updateDetail. A failure's text is kept in m_lastError for the message box.
Imports SoilMate.Data.DataUtil

Public Class frmDetailAdviser

    Dim m_adviser As Data.Adviser = Nothing
    Private m_lastError As String
    Dim m_dataUtil As New Data.DataUtil

    Sub New(ByVal Adviser As Data.Adviser)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.Icon = My.Resources.SoilMate
        ' Add any initialization after the InitializeComponent() call.
        m_adviser = Adviser
        Me.ctlDetailContact.contact = m_adviser.Contact
        Me.ctlDetailContact.makeReadOnly()

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If Me.saveDetail Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            ' A form shown with ShowDialog closes once DialogResult is set, so only a modeless
            ' form needs an explicit Close.
            If Not Me.Modal Then Close()
        Else
            MsgBox("Error updating details" & vbNewLine & "Error: " & m_lastError)
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        If Not Me.Modal Then Close()
    End Sub

    Private Sub frmDetailAdviser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Select Case m_adviser.EditMode
            Case Data.EditModes.Add
                Text = "Add Adviser"
            Case Data.EditModes.Edit
                Text = "Edit Adviser"
            Case Data.EditModes.Delete
                Text = "Delete Adviser"
            Case Else
                ' An unknown mode only warns; the form still loads and displays the record.
                MsgBox("Invalid form initialisation mode")
        End Select
        displayDetail()
    End Sub
    Private Sub displayDetail()
        txtLoginName.Text = m_adviser.LoginName
        check_Active.Checked = m_adviser.Active
        ctlDetailContact.displayDetail()
        ' Saving is allowed only when this adviser is the current user, e.g. ID 7 with
        ' g_currentUserAdviserID 7; any other record stays view-only, and the contact text boxes
        ' below follow the same flag.
        cmdOK.Enabled = m_adviser.ID = g_currentUserAdviserID
        With Me.ctlDetailContact
            .txtSurname.ReadOnly = Not cmdOK.Enabled
            .txtFirstName.ReadOnly = Not cmdOK.Enabled
            .txtAddress.ReadOnly = Not cmdOK.Enabled
            .txtBranch.ReadOnly = Not cmdOK.Enabled
            .txtCity.ReadOnly = Not cmdOK.Enabled
            .txtCompany.ReadOnly = Not cmdOK.Enabled
            .txtCountry.ReadOnly = Not cmdOK.Enabled
            .txtEmail.ReadOnly = Not cmdOK.Enabled
            .txtFax.ReadOnly = Not cmdOK.Enabled
            .txtPhoneHome.ReadOnly = Not cmdOK.Enabled
            .txtPhoneMobile.ReadOnly = Not cmdOK.Enabled
            .txtPhoneWork.ReadOnly = Not cmdOK.Enabled
            .txtPostcode.ReadOnly = Not cmdOK.Enabled
            .txtState.ReadOnly = Not cmdOK.Enabled
        End With
    End Sub

    Private Function saveDetail() As Boolean
        Dim l_error As Boolean = False
        ' l_error becomes True if any validator fails; with one validator it is simply the
        ' negation of validateLoginName.
        l_error = l_error Or Not validateLoginName()
        If l_error Then
            m_lastError = "Validation errors"
            Return False
        End If
        m_adviser.LoginName = txtLoginName.Text
        m_adviser.Active = check_Active.Checked
        ' The contact control writes its edited fields into the adviser's Contact before
        ' updateDetail, so the save includes them.
        ctlDetailContact.saveDetail()
        Dim l_result As Boolean = m_adviser.updateDetail(Nothing)
        ' LastError is copied whether or not the update succeeded, and cmdOK_Click shows it only
        ' on failure.
        m_lastError = m_adviser.LastError
        Return l_result
    End Function

    Private Sub cmdContactSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdContactSelect.Click
        Dim l_frmSelect As New frmListSelection(New Data.Contact, m_adviser.ContactID, Nothing, False)
        With l_frmSelect
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                m_adviser.ContactID = CInt(.ID)
                ' The chosen contact is reloaded in Edit mode so the contact control redisplays
                ' it.
                m_adviser.Contact.loadDetail(Data.EditModes.Edit, CLng(.ID))
                Me.ctlDetailContact.displayDetail()
            End If
            ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
            .Dispose()
        End With
    End Sub

    Private Sub txtLoginName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtLoginName.Validating
        ' The result is ignored and e.Cancel is never set, so focus can still leave the box while
        ' the error icon is shown.
        validateLoginName()
    End Sub

    Private Function validateLoginName() As Boolean
        If Not Data.DataUtil.validateString(txtLoginName.Text, False) Then
            txtLoginName.Select(0, txtLoginName.Text.Length)
            erpDetail.SetError(txtLoginName, "A Login name must be entered" & vbNewLine & m_dataUtil.lastError)
            Return False
        End If
        ' An empty message clears the error icon from the text box.
        erpDetail.SetError(txtLoginName, "")
        Return True
    End Function


End Class
