' Stands in for eWiz.ProxyHelper: hands the proxy settings the user gives (in a small dialog) to the
' web service clients it was made for.
Imports System.Net
Imports System.Web.Services.Protocols

Namespace eWiz.ProxyHelper

    Public Class ProxyHelper
        Private Shared ReadOnly s_services As New List(Of WeakReference)
        Private Shared s_proxy As IWebProxy

        Public Class CouldNotFindProxyException
            Inherits Exception
            Public Sub New()
                MyBase.New("Could not find the proxy server.")
            End Sub
            Public Sub New(ByVal message As String)
                MyBase.New(message)
            End Sub
        End Class

        Public Class ProxyAuthenticationRequiredException
            Inherits Exception
            Public Sub New()
                MyBase.New("The proxy server requires authentication.")
            End Sub
            Public Sub New(ByVal message As String)
                MyBase.New(message)
            End Sub
        End Class

        ' The service takes the proxy settings given so far, and any given later.
        Public Sub New(ByVal service As HttpWebClientProtocol)
            SyncLock s_services
                s_services.Add(New WeakReference(service))
            End SyncLock
            If s_proxy IsNot Nothing Then service.Proxy = s_proxy
        End Sub

        ' Asks the user for the proxy address, port and login; OK hands them to the services.
        Public Shared Sub GetProxyConfigFromUser()
            Using dialog As New ProxyDialog()
                If dialog.ShowDialog() <> DialogResult.OK Then Return
                Dim proxy As IWebProxy
                If dialog.Address = "" Then
                    proxy = WebRequest.GetSystemWebProxy()
                Else
                    proxy = New WebProxy(dialog.Address, dialog.Port)
                End If
                If dialog.UserName <> "" Then
                    proxy.Credentials = New NetworkCredential(dialog.UserName, dialog.Password)
                Else
                    proxy.Credentials = CredentialCache.DefaultCredentials
                End If
                s_proxy = proxy
            End Using
            SyncLock s_services
                s_services.RemoveAll(Function(w) Not w.IsAlive)
                For Each w As WeakReference In s_services
                    Dim service As HttpWebClientProtocol = TryCast(w.Target, HttpWebClientProtocol)
                    If service IsNot Nothing Then service.Proxy = s_proxy
                Next
            End SyncLock
        End Sub

        Private Class ProxyDialog
            Inherits Form
            Private ReadOnly m_address As New TextBox()
            Private ReadOnly m_port As New NumericUpDown()
            Private ReadOnly m_user As New TextBox()
            Private ReadOnly m_password As New TextBox()

            Public Sub New()
                Text = "Proxy Settings"
                FormBorderStyle = FormBorderStyle.FixedDialog
                MaximizeBox = False
                MinimizeBox = False
                StartPosition = FormStartPosition.CenterParent
                ClientSize = New Size(320, 170)
                m_port.Minimum = 1
                m_port.Maximum = 65535
                m_port.Value = 8080
                m_password.UseSystemPasswordChar = True
                AddRow("Proxy address", m_address, 12)
                AddRow("Port", m_port, 42)
                AddRow("User name", m_user, 72)
                AddRow("Password", m_password, 102)
                Dim ok As New Button() With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(152, 135), .Size = New Size(75, 23)}
                Dim cancel As New Button() With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Location = New Point(233, 135), .Size = New Size(75, 23)}
                Controls.Add(ok)
                Controls.Add(cancel)
                AcceptButton = ok
                CancelButton = cancel
            End Sub

            Private Sub AddRow(ByVal caption As String, ByVal editor As Control, ByVal top As Integer)
                Controls.Add(New Label() With {.Text = caption, .Location = New Point(12, top + 3), .AutoSize = True})
                editor.Location = New Point(110, top)
                editor.Width = 198
                Controls.Add(editor)
            End Sub

            Public ReadOnly Property Address As String
                Get
                    Return m_address.Text.Trim()
                End Get
            End Property

            Public ReadOnly Property Port As Integer
                Get
                    Return CInt(m_port.Value)
                End Get
            End Property

            Public ReadOnly Property UserName As String
                Get
                    Return m_user.Text.Trim()
                End Get
            End Property

            Public ReadOnly Property Password As String
                Get
                    Return m_password.Text
                End Get
            End Property
        End Class
    End Class

End Namespace
