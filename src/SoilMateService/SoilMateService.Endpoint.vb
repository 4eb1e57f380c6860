' Sets up a SOAP client proxy whose endpoint comes from application settings. The constructor and
' both property setters share one flag recording whether credentials were chosen by the caller, so
' default credentials follow the URL only until set explicitly.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SoilMateService

    Partial Public Class SoilMateService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        Public Sub New()
            MyBase.New
            Me.Url = Global.SoilMate.My.MySettings.Default.SoilMate_SoilMateService_SoilMateService
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Marks the credentials as automatic so a later move to a non-local URL may clear
                ' them.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub

        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' The old URL is tested before it is overwritten; credentials are dropped only
                ' when moving from a local to a non-local URL without an explicit choice.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property

        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any explicit assignment, true or false, stops the Url setter from changing
                ' credentials later.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property

    End Class

End Namespace
