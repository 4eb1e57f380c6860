' Plain data holder: an item type, a column ID and an untyped attribute list.
Namespace Merge
Public Class TableAttribute
    Public itemType As Type
    Public columnID As String
    Public attributeCollection As ArrayList
End Class

End Namespace
