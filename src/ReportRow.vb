Public Class ReportRow
    Public rowCaption As String
    Public rowCells() As ReportCell
    Public rowPaddockName As String
    Public rowPaddockArea As String
    Public rowTimingAbbrev As String
    Public rowTimingName As String
    Public captionProduct As String
    Public captionApplication As String
    Public captionTiming As String
    Public displayNutrient As Boolean
    Public rowAssumptionDesc As String
    Public rowAssumptionValue As String
    Public boldRow As Boolean = False
    Public titleRow As Boolean = False
    Public checkBoxRow As Boolean = False
    Public DisplayAlways As Boolean
    'used for Crop Cycle to include the crop cycle for the row
    Public CropCycle As String
    Public Unit As String

    Private m_columnCount As Integer
    ''' <summary>
    ''' A columnCount of 0 or less leaves rowCells as Nothing.
    ''' </summary>
    Public Sub New(ByVal columnCount As Integer)
        'columnCount is zero based! ie columns 0 to ColumnCount -1
        m_columnCount = columnCount - 1

        If m_columnCount >= 0 Then
            ReDim rowCells(m_columnCount)

            For i As Integer = 0 To m_columnCount
                rowCells(i) = New ReportCell
            Next
        End If
    End Sub
    ''' <summary>
    ''' This fills cells from index 0. More values than columns throws IndexOutOfRangeException;
    ''' with fewer values, the remaining cells keep their old values.
    ''' </summary>
    Public Sub PopulateCells(ByVal ParamArray Cells() As String)
        Dim Index As Integer = 0
        For Each Cell As String In Cells
            rowCells(Index).cellValue = Cell
            Index += 1
        Next
    End Sub
    Public Function displayRow() As Boolean
        ' a row should be displayed if any of it's columns are different to zero
        ' - this allows the display of ZeroValues in particular rows 
        ' - this code allows the 1st row to display 0 rather than missing it out

        'if DisplayAlways is True (or set DisplayAlways True in rowcollection.addrow)
        'then always displayed.

        If DisplayAlways Then Return True

        ' Numeric text counts by value under the current culture. So "0", "0.00" and "" hide a
        ' row, while "0" beside "n/a" shows it.
        For i As Integer = 0 To m_columnCount
            Dim S As String = If(rowCells(i).cellValue Is Nothing, "", rowCells(i).cellValue)
            Dim d As Double
            If Double.TryParse(S, Globalization.NumberStyles.Number, Nothing, d) Then
                If d <> 0 Then Return True
            Else
                If S.Trim <> "" Then Return True
            End If
        Next
        Return False
    End Function
End Class
