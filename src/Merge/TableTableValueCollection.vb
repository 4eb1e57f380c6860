' Maps a table name to that table's TableValueCollection, giving typed access over DictionaryBase.
Namespace Merge
Public Class TableTableValueCollection
    Inherits System.Collections.DictionaryBase

    Public Sub Add(ByVal Table As String, ByVal TableValueCollection As TableValueCollection)
        ' Adding a table name that is already present throws, whereas the Item setter below
        ' replaces the entry.
        Dictionary.Add(Table, TableValueCollection)
    End Sub

    Default Public Property Item(ByVal Table As String) As TableValueCollection
        Get
            ' Reading an absent table name returns Nothing.
            Return CType(Dictionary.Item(Table), TableValueCollection)
        End Get

        Set(ByVal Value As TableValueCollection)
            Dictionary.Item(Table) = Value
        End Set
    End Property

End Class

End Namespace
