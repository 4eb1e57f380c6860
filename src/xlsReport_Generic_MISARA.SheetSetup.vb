' Prepares the Excel workbook for the report and offers small helpers for writing comment rows.
' CreateSheets makes sure there are at least four sheets, names the first four Graph, Report,
' Recommendation and Data, and sets the font on the first three. It works through the shared
' _oExcelApp and leaves _oWorksheet pointing at the Data sheet.
Option Strict Off
Option Explicit On


Imports SoilMate.CommonModule
Imports SoilMate.modRoutines
Imports C1.Win.C1FlexGrid

Partial Public Class xlsReport_Generic_MISARA




    ''' <summary>
    ''' Merges the whole range into one cell with wrapped, top-aligned text, so a long comment reads
    ''' from its first line.
    ''' </summary>
    Private Sub MergeComment(ByVal myRange As Microsoft.Office.Interop.Excel.Range)
        With myRange
            .MergeCells = True
            .WrapText = True
            .VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlTop
        End With

    End Sub

    ''' <summary>
    ''' Fills columns A, C, D, E and F of one row and leaves column B untouched.
    ''' </summary>
    Private Sub WriteCommentRow(ByVal mySheet As Microsoft.Office.Interop.Excel.Worksheet, _
                                ByVal myAnalyte As String, _
                                ByVal myRow As Integer, _
                                ByVal myValue As String, _
                                ByVal myValue2 As String, _
                                ByVal myComment As String, _
                                ByVal myIdeal As String)
        mySheet.Cells(myRow, 1).value = myAnalyte
        mySheet.Cells(myRow, 3).value = myValue
        mySheet.Cells(myRow, 4).value = myValue2
        mySheet.Cells(myRow, 5).value = myComment

        mySheet.Cells(myRow, 6).value = myIdeal

    End Sub

    Private Sub CreateSheets()

        ' Four is the target count: with one existing sheet the loop adds three, and with five or
        ' more it adds none.
        Dim mySheetNumber As Integer = 4
        Dim myCount As Integer = 0

        myCount = _oExcelApp.Sheets.Count

        If mySheetNumber - myCount > 0 Then
            Dim i As Integer
            For i = 1 To mySheetNumber - myCount
                _oExcelApp.Worksheets.Add()
            Next
        End If

        _oWorksheet = _oExcelApp.Worksheets(1)
        _oWorksheet.Name = "Graph"
        ' Arial 10 covers only A1:Z1000; the Data sheet gets no font change.
        _oWorksheet.Range("a1", "z1000").Font.Name = "Arial"
        _oWorksheet.Range("a1", "z1000").Font.Size = 10

        _oWorksheet = _oExcelApp.Worksheets(2)
        _oWorksheet.Name = "Report"
        _oWorksheet.Range("a1", "z1000").Font.Name = "Arial"
        _oWorksheet.Range("a1", "z1000").Font.Size = 10

        _oWorksheet = _oExcelApp.Worksheets(3)
        _oWorksheet.Name = "Recommendation"
        _oWorksheet.Range("a1", "z1000").Font.Name = "Arial"
        _oWorksheet.Range("a1", "z1000").Font.Size = 10

        ' Being last, this leaves _oWorksheet on Data for any later writes.
        _oWorksheet = _oExcelApp.Worksheets(4)
        _oWorksheet.Name = "Data"


    End Sub


End Class
