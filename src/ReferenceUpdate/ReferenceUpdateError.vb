Namespace Global.ReferenceUpdate

    ''' <summary>
    ''' One failure of a reference update: the table, the key of the row (empty when the whole
    ''' table failed) and the error message. ToString gives the line saved to the error list.
    ''' </summary>
    Public Class ReferenceUpdateError

        Public Sub New(ByVal TableName As String, ByVal Key As String, ByVal Message As String)
            Me.TableName = TableName
            Me.Key = Key
            Me.Message = Message
        End Sub

        Public Property TableName() As String
        Public Property Key() As String
        Public Property Message() As String

        Public Overrides Function ToString() As String
            Return TableName & vbTab & Key & vbTab & Message
        End Function

    End Class

End Namespace
