''' <summary>
''' Holds one cell's text, font and display flags; new cells start empty, white, bordered, unbold,
''' unchecked.
''' </summary>
Public Class ReportCell
    Public cellValue As String = ""
    Public cellFormat As System.Drawing.Font
    Public cellBGWhite As Boolean = True
    Public cellBorders As Boolean = True
    Public cellBold As Boolean = False
    'for checkbox rows
    Public cellChecked As Boolean = False
End Class
