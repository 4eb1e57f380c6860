' Builds a WebProxy from app settings only when "SProxy" is "1". It uses the configured address,
' bypasses local addresses, and sets credentials from the user name, password and domain settings.
' In every other case it returns Nothing.
Imports eWiz.ProxyHelper.SM_Proxy
Imports eWiz.ProxyHelper.ProxyHelper_VB
Imports System.Net
Imports System.Configuration


Public Class SM_Proxy
    Public Shared Function GetServiceProxy() As WebProxy
        If (System.Configuration.ConfigurationManager.AppSettings("SProxy") = "1") Then

            Dim eproxy As WebProxy = New WebProxy(System.Configuration.ConfigurationManager.AppSettings("SProxy_Address"), True)
            eproxy.Credentials = New NetworkCredential( _
            System.Configuration.ConfigurationManager.AppSettings("SProxy_UserName"), _
            System.Configuration.ConfigurationManager.AppSettings("SProxy_Password"), _
            System.Configuration.ConfigurationManager.AppSettings("SProxy_Domain"))
            Return eproxy
        End If
        Return Nothing
    End Function
End Class
