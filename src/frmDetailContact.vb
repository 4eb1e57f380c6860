''' <summary>
''' Dialog that edits the Contact passed to New and saves it on OK.
''' </summary>
Public Class frmDetailContact

    Private m_contact As Data.Contact = Nothing
    Private m_lastError As String

    Public Sub New(ByVal Contact As Data.Contact)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.Icon = My.Resources.SoilMate
        ' Add any initialization after the InitializeComponent() call.
        m_contact = Contact
        Me.ctlDetailContact.contact = m_contact
    End Sub

    Private Sub frmDetailContact_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Select Case m_contact.EditMode
            Case Data.EditModes.Add
                Text = "Add Contact"
            Case Data.EditModes.Edit
                Text = "Edit Contact"
            Case Else
                MsgBox("Invalid form initialisation mode")
        End Select
        ctlDetailContact.displayDetail()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ctlDetailContact.saveDetail()
        If m_contact.updateDetail(Nothing) Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            If Not Me.Modal Then Close()
        Else
            m_lastError = m_contact.LastError
            MsgBox("Error updating details" & vbNewLine & "Error: " & m_lastError)
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        If Not Me.Modal Then Close()
    End Sub

End Class
