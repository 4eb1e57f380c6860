' Declares the completion handler delegates for the asynchronous HelloWorld, VerifyLicense and
' CheckLicence calls of a System.Web.Services generated client, each taking the sender and an
' event argument type specific to that call.
Namespace VerifyLicense

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub HelloWorldCompletedEventHandler(ByVal sender As Object, ByVal e As HelloWorldCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub VerifyLicenseCompletedEventHandler(ByVal sender As Object, ByVal e As VerifyLicenseCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub CheckLicenceCompletedEventHandler(ByVal sender As Object, ByVal e As CheckLicenceCompletedEventArgs)

End Namespace
