' Disposes the components container only on explicit disposal, then lets the base form release its
' own resources.
Partial Public Class frmDetailLabTestPrelogged
	Inherits System.Windows.Forms.Form

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If components IsNot Nothing Then components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

End Class
