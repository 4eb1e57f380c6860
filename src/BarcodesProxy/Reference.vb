' Declares the generated web-service delegate signature, taking the sender and a
' GetBarcodesCompletedEventArgs, for handlers of GetBarcodes completion.
Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace BarcodesProxy
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetBarcodesCompletedEventHandler(ByVal sender As Object, ByVal e As GetBarcodesCompletedEventArgs)
    
End Namespace
