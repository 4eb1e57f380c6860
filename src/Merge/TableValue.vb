' Records one imported row: its ID, parent ID, table name and imported object, plus match fields
' that start empty, False, False and 0.
Namespace Merge
Public Class TableValue
    Public TableID As Long
    Public ParentID As Long
    Public TableName As String
    Public ImportObject As Object
    Public NewTableName As String = ""
    Public MatchFound As Boolean = False
    Public MatchUpdated As Boolean = False
    Public MatchID As Long = 0

    Public Sub New(ByVal TableID As Long, ByVal ParentID As Long, ByVal TableName As String, ByVal ImportObject As Object)
        Me.TableID = TableID
        Me.ParentID = ParentID
        Me.TableName = TableName
        Me.ImportObject = ImportObject
    End Sub

End Class
End Namespace
