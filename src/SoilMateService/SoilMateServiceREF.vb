Namespace SoilMateService

    Partial Public Class SoilMateService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

    End Class

End Namespace
