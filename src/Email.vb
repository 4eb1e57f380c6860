Imports SoilMate.modMain
Imports System.Net.Mail

''' <summary>
''' Shows a dialog to collect recipients, subject and body, then sends the attachment over SMTP.
''' </summary>
Public Class Email
    ''' <summary>
    ''' Send email via default email client
    ''' </summary>
    ''' <param name="Attachment">Path to attachment</param>
    ''' <param name="AttachmentFriendlyName">Title of attachemnt</param>
    ''' <param name="EmailAddress">Email address to send email to (optional)</param>
    ''' <param name="Subject">email subject (optional)</param>
    ''' <remarks></remarks>
    Public Shared Sub SendEmail(ByVal Attachment As String, ByVal AttachmentFriendlyName As String, ByVal EmailAddress As String, ByVal Subject As String)
        ' Any exception raised while showing the dialog or building the message ends in one error
        ' message box; the caller never receives it.
        Try
            SendEmail1(Attachment, AttachmentFriendlyName, EmailAddress, Subject)
            Exit Sub
        Catch ex As System.Exception
            ' end up here if there is no MAPI component installed for email communications
            MessageBox.Show("Error initialising Email interface - please ensure that email has been correctly installed on your machine (MAPI)", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try
    End Sub

    Private Shared Sub SendEmail1(ByVal Attachment As String, ByVal AttachmentFriendlyName As String, ByVal EmailAddress As String, ByVal Subject As String)
        Dim OutlookMessage As frmEmail = New frmEmail(EmailAddress, Subject, AttachmentFriendlyName)

        Dim strEmailAddress() As String = Nothing
        Dim strSubject As String = ""
        Dim strBody As String = ""
        Try
            ' Cancelling the dialog sends nothing, and the Finally block still disposes the form.
            If OutlookMessage.ShowDialog <> DialogResult.OK Then Exit Sub
            ' The entered values are read here because the form is disposed in the Finally block
            ' below.
            strEmailAddress = OutlookMessage.EmailAddress()
            strSubject = OutlookMessage.Subject()
            strBody = OutlookMessage.Message()
        Finally
            OutlookMessage.Dispose()
        End Try
        SendEmail(strSubject, strBody, "info@reportsender.example", strEmailAddress, "", Attachment, AttachmentFriendlyName)
    End Sub

    Private Shared Sub SendEmail(ByVal subject As String, ByVal messageBody As String, ByVal fromAddress As String, ByVal toAddress() As String, ByVal ccAddress As String, ByVal Attachment As String, ByVal AttachmentFriendlyName As String)
        Dim Host As String = ""

        ' The email server must be reachable from wherever the program runs.
        ' When running under a development domain account, use the internal
        ' email server; otherwise assume production and use the production
        ' email server name. Adjust this if the networks change.

        Try
            If System.Security.Principal.WindowsIdentity.GetCurrent().Name.ToString.ToLower.Contains("adroit") Then
                Host = "192.168.16.1"
            Else
                Host = "mail.mailhost.example"
            End If
        Catch ex As Exception
            ' If the current Windows identity cannot be read, the production server is used.
            Host = "mail.mailhost.example"
        End Try

        Dim message As New MailMessage
        Dim client As New SmtpClient(Host)
        message.From = New MailAddress(fromAddress)
        ' MailAddress throws on a malformed entry, which ends in the error message box.
        For Each address As String In toAddress
            message.To.Add(New MailAddress(address))
        Next
        message.Subject = subject
        message.Body = messageBody
        Dim atch As New Attachment(Attachment)
        message.Attachments.Add(atch)

        client.Host = Host
        client.Port = 25
        client.Credentials = New System.Net.NetworkCredential("SMTP_USERNAME", "SMTP_PASSWORD")

        Try
            client.Send(message)
        Catch ex As Exception
            MessageBox.Show("Error sending email: " & ex.Message, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            message.Dispose()
            client.Dispose()
        End Try
    End Sub
End Class
