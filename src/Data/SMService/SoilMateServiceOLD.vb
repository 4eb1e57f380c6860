' Holds no state: the constructor only calls the base constructor and Dispose does nothing, so a
' Using block around it releases nothing.
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization
Imports System.Windows.Forms

Namespace Data.SMService '(CodeSmith Empty Proxy)
    
    Public Class SoilMateServiceOLD

		Implements System.IDisposable

		Public Sub New()
			MyBase.New()
		End Sub

		
		Public Sub Dispose() Implements System.IDisposable.Dispose
		End Sub
	End Class

End Namespace
