' Stands in for SHDocVw (Microsoft Internet Controls: InternetExplorer, ShellWindows). Internet Explorer
' is a host program and is not rebuilt: Navigate2 opens the address in the system's web browser (xdg-open)
' and the window properties are kept as plain properties. Where no browser can be started, the address is
' kept and nothing is thrown, as Internet Explorer shows its own error page for an address it can't open.
Namespace SHDocVw

    Public Class InternetExplorer
        Public Property Visible As Boolean
        Public Property Width As Integer
        Public Property Height As Integer
        Public Property AddressBar As Boolean = True
        Public Property LocationURL As String = ""

        Public Sub Navigate2(ByRef URL As Object, Optional ByRef Flags As Object = Nothing, Optional ByRef TargetFrameName As Object = Nothing,
                             Optional ByRef PostData As Object = Nothing, Optional ByRef Headers As Object = Nothing)
            LocationURL = CStr(URL)
            Try
                Process.Start(New ProcessStartInfo(LocationURL) With {.UseShellExecute = True})
            Catch ex As ComponentModel.Win32Exception
                ' no web browser on this machine
            End Try
        End Sub
    End Class

    ' The open browser windows: none can be seen from here, so the list is empty.
    Public Class ShellWindows
        Implements IEnumerable

        Public ReadOnly Property Count As Integer
            Get
                Return 0
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return New List(Of InternetExplorer)().GetEnumerator()
        End Function
    End Class

End Namespace
