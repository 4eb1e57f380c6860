Imports SoilMate.Licence

''' <summary>
''' Sets an adviser's login: NewUser asks for a login name and a password (new licence),
''' NewPassword for a new password to an existing login, ChangePassword for the current password
''' and a new one. After OK, user holds the login name and password the SHA1 hash of the new
''' password; otherwise password stays as given.
''' </summary>
Public Class frmNewLogon

    Public Enum loadModes
        NewUser
        NewPassword
        ChangePassword
    End Enum

    Private m_loadMode As loadModes
    Private m_user As String
    Private m_password As Byte()
    Private m_licenceUtil As New LicenceUtil

    Public Sub New(ByVal loadMode As loadModes, ByVal user As String, ByVal password As Byte())
        InitializeComponent()
        Me.Icon = My.Resources.SoilMate

        m_loadMode = loadMode
        m_user = user
        m_password = password

        text_User.Text = user
        text_User.ReadOnly = (loadMode <> loadModes.NewUser)
        label_OldPassword.Visible = (loadMode = loadModes.ChangePassword)
        text_OldPassword.Visible = (loadMode = loadModes.ChangePassword)
        Select Case loadMode
            Case loadModes.NewUser
                Me.Text = "New User"
            Case loadModes.NewPassword
                Me.Text = "New Password"
            Case loadModes.ChangePassword
                Me.Text = "Change Password"
        End Select
    End Sub

    Public ReadOnly Property user() As String
        Get
            Return m_user
        End Get
    End Property

    Public ReadOnly Property password() As Byte()
        Get
            Return m_password
        End Get
    End Property

    Private Sub button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_OK.Click
        erpDetail.Clear()

        If text_User.Text.Trim = "" Then
            erpDetail.SetError(text_User, "A login name must be entered")
            Exit Sub
        End If
        If m_loadMode = loadModes.ChangePassword AndAlso _
           Not m_licenceUtil.comparePassword(m_licenceUtil.hashPassword(text_OldPassword.Text), m_password) Then
            erpDetail.SetError(text_OldPassword, "The current password is not correct")
            Exit Sub
        End If
        If text_Password.Text <> text_Confirm.Text Then
            erpDetail.SetError(text_Confirm, "The passwords do not match")
            Exit Sub
        End If

        m_user = text_User.Text.Trim
        m_password = m_licenceUtil.hashPassword(text_Password.Text)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
