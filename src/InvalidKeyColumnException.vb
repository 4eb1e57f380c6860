''' <summary>
''' Exception whose message names the offending key column number.
''' </summary>
Public Class InvalidKeyColumnException
    Inherits ApplicationException
    Public Sub New(ByVal KeyCol As Integer)
        MyBase.New("Invalid Key Column (" & KeyCol & ")")
    End Sub
End Class
