' Holds two bitmaps for one explorer item: Icon and SelectedIcon.
Imports System.Drawing

Namespace Data
Public Class ExplorerIcon
    Public Icon As Bitmap
    Public SelectedIcon As Bitmap

End Class
End Namespace
