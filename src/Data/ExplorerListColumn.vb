' Describes one list column: its source column name, width, header caption, alignment and filter
' type, with ToString returning the caption.
Imports System.Windows.Forms
Namespace Data
Public Class ExplorerListColumn
    Public [Column] As String
    Public Width As Integer
    Public Caption As String
    Public Alignment As HorizontalAlignment = HorizontalAlignment.Left
    Public FilterColumnType As FilterColumnTypes = FilterColumnTypes.Invalid


    Public Overrides Function ToString() As String
        Return Caption
    End Function
End Class
End Namespace
