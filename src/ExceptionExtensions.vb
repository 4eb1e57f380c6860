Imports System.Runtime.CompilerServices

Public Module ExceptionExtensions
    ''' <summary>
    ''' The text shown to the user for an exception.
    ''' </summary>
    <Extension()> _
    Public Function ShowMessage(ByVal ex As Exception) As String
        Return ex.Message
    End Function
End Module
