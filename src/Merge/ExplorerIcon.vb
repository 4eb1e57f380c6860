' Plain data holder pairing an image index with a selected-state image index.
Namespace Merge
Public Class ExplorerIcon
    Public ImageIndex As Integer
    Public SelectedImageIndex As Integer
End Class

End Namespace
