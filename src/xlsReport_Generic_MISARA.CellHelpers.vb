' Writes labelled values, header rows and framed blocks into report worksheets, mostly through
' Excel interop and, for the invoice header, through a C1Excel sheet. Each writer takes a sheet
' plus a row and usually a column, and places a label in one cell with its value or text in the
' cells to its right. Values too small to report appear as "nd". The border helpers chain:
' SetBorder2 formats a merged side label in column 1 and then calls the SetBorder1 overload to
' frame columns 2 to 6 across the same rows.
Imports Microsoft.Office.Core
Imports Microsoft.Office
Imports Microsoft.Office.Interop
Imports C1.C1Excel
Imports System.Data.SqlClient
Imports SoilMate.Linq

Partial Public Class xlsReport_Generic_MISARA
    Private Sub writeBarChartBorder(ByVal mySheet As Microsoft.Office.Interop.Excel.Worksheet)
    End Sub

    Private Sub WriteAdditionalComments(ByVal mySheet As Microsoft.Office.Interop.Excel.Worksheet, ByVal myRow As Integer, ByVal myCol As Integer, ByVal myText As String, ByVal myValue As Double)
        mySheet.Cells(myRow, myCol).value = myText
        ' Anything below 0.01 is shown as "nd". For example, 0.005 gives "nd", while 0.01 is
        ' written as the number. Zero and negative values also give "nd".
        If myValue < 0.01 Then
            mySheet.Cells(myRow, myCol + 1).value = "nd"
        Else
            mySheet.Cells(myRow, myCol + 1).value = myValue
        End If
        ' Only the label cell and the value cell are shrunk to size 8. WriteAdditionalComments2
        ' leaves the font unchanged.
        mySheet.Range(mySheet.Cells(myRow, myCol), mySheet.Cells(myRow, myCol + 1)).Font.Size = 8
    End Sub

    Private Sub WriteAdditionalComments2(ByVal mySheet As Microsoft.Office.Interop.Excel.Worksheet, ByVal myRow As Integer, ByVal myCol As Integer, ByVal myText As String, ByVal LabValue As Double, ByVal myValue As Double)
        mySheet.Cells(myRow, myCol).value = myText
        ' A LabValue of zero writes "n req" whatever myValue holds. Only a non-zero LabValue leads
        ' to the myValue check.
        If LabValue = 0 Then
            mySheet.Cells(myRow, myCol + 1).value = "n req"
        Else
            ' The test is strictly greater than 0.01, so exactly 0.01 gives "nd" here, whereas
            ' WriteAdditionalComments writes it as a number.
            If myValue > 0.01 Then
                mySheet.Cells(myRow, myCol + 1).value = myValue
            Else
                mySheet.Cells(myRow, myCol + 1).value = "nd"
            End If
        End If
    End Sub

    ''' <summary>
    ''' The column layout is fixed: label in column 2, unit in column 3, desired level in column 4
    ''' and found level in column 5. The unit and desired level are centred and the found level is
    ''' right-aligned.
    ''' </summary>
    Private Sub WriteBarChartData(ByVal mySheet As Microsoft.Office.Interop.Excel.Worksheet, ByVal myRow As Integer, ByVal myText As String, ByVal myUnit As String, ByVal myDesiredLevel As String, ByVal myLevelFound As String)
        mySheet.Cells(myRow, 2).value = myText
        mySheet.Cells(myRow, 3).value = myUnit
        mySheet.Cells(myRow, 4).value = myDesiredLevel
        mySheet.Cells(myRow, 5).value = myLevelFound
        mySheet.Range(mySheet.Cells(myRow, 3), mySheet.Cells(myRow, 3)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        mySheet.Range(mySheet.Cells(myRow, 4), mySheet.Cells(myRow, 4)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        mySheet.Range(mySheet.Cells(myRow, 5), mySheet.Cells(myRow, 5)).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
    End Sub

    Private Sub WriteBarChartDataDeficit(ByVal mySheet As Microsoft.Office.Interop.Excel.Worksheet, ByVal myRow As Integer, ByVal myText As String, ByVal myUnit As String, ByVal myDeficit As String)
        mySheet.Cells(myRow, 3).value = myText
        mySheet.Cells(myRow, 4).value = myUnit

        ' The string myDeficit is converted to a number for this comparison. For example, "-3.5"
        ' makes the cell "0", while "12" is written unchanged. A string that is not a number
        ' cannot be converted, so the comparison throws.
        If myDeficit < 0 Then
            mySheet.Cells(myRow, 5).value = "0"
        Else
            mySheet.Cells(myRow, 5).value = myDeficit
        End If

        mySheet.Range(mySheet.Cells(myRow, 3), mySheet.Cells(myRow, 3)).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
        mySheet.Range(mySheet.Cells(myRow, 4), mySheet.Cells(myRow, 4)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        mySheet.Range(mySheet.Cells(myRow, 5), mySheet.Cells(myRow, 5)).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
    End Sub

    Private Sub PrintColumnNames(ByVal sheet As C1.C1Excel.XLSheet, ByVal row As Integer)
        ' A single bold Arial 10 style object is created and assigned to all eleven header cells,
        ' columns 0 to 10.
        Dim xf As New C1.C1Excel.XLStyle(sheet.Book)
        xf.Font = New Drawing.Font("Arial", 10, FontStyle.Bold)

        sheet(row, 0).Value = "Invoice No"
        sheet(row, 0).Style = xf
        sheet(row, 1).Value = "Order No"
        sheet(row, 1).Style = xf
        sheet(row, 2).Value = "Invoice Date"
        sheet(row, 2).Style = xf
        sheet(row, 3).Value = "Supply Date"
        sheet(row, 3).Style = xf
        sheet(row, 4).Value = "Description"
        sheet(row, 4).Style = xf
        sheet(row, 5).Value = "Product Code"
        sheet(row, 5).Style = xf
        sheet(row, 6).Value = "Quantity"
        sheet(row, 6).Style = xf
        sheet(row, 7).Value = "Amount"
        sheet(row, 7).Style = xf
        sheet(row, 8).Value = "Total"
        sheet(row, 8).Style = xf
        sheet(row, 9).Value = "GST"
        sheet(row, 9).Style = xf
        sheet(row, 10).Value = "Balance Due"
        sheet(row, 10).Style = xf
    End Sub

    Private Sub SetBorder1(ByRef sheet As Microsoft.Office.Interop.Excel.Worksheet, ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer)
        With sheet.Range(sheet.Cells(row1, col1), sheet.Cells(row2, col2))
            ' Setting the style on the whole Borders collection also draws the inside grid lines.
            ' The two blocks that follow clear the inside lines, leaving only a medium black frame
            ' around the range.
            With .Borders
                .LineStyle = Excel.XlLineStyle.xlContinuous
                .Color = RGB(0, 0, 0)
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlMedium
            End With
            With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideVertical)
                .LineStyle = Excel.Constants.xlNone
            End With
            With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideHorizontal)
                .LineStyle = Excel.Constants.xlNone
            End With
        End With
    End Sub
    ''' <summary>
    ''' Frames columns 2 to 6. For example, SetBorder1(sheet, 5, 9) outlines B5:F9 as one box.
    ''' </summary>
    Private Sub SetBorder1(ByRef sheet As Microsoft.Office.Interop.Excel.Worksheet, ByVal row1 As Integer, ByVal row2 As Integer)
        SetBorder1(sheet, row1, 2, row2, 6)
    End Sub

    Private Sub SetBorder2(ByRef sheet As Microsoft.Office.Interop.Excel.Worksheet, ByVal row1 As Integer, ByVal row2 As Integer, Optional ByVal text As String = Nothing)
        ' Column 1 from row1 to row2 is merged into one cell with its text rotated 90 degrees. For
        ' rows 5 to 9 this makes A5:A9 a vertical side label.
        With sheet.Range(sheet.Cells(row1, 1), sheet.Cells(row2, 1))
            .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
            .VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
            .WrapText = False
            .Orientation = 90
            .AddIndent = False
            .IndentLevel = 0
            .ShrinkToFit = False
            .ReadingOrder = Microsoft.Office.Interop.Excel.Constants.xlContext
            .MergeCells = True
            ' When no text is passed, whatever the merged cell already holds is left in place.
            If text IsNot Nothing Then .FormulaR1C1 = text
            With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop)
                .LineStyle = Excel.XlLineStyle.xlContinuous
                .Color = RGB(0, 0, 0)
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlMedium
            End With
            With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom)
                .LineStyle = Excel.XlLineStyle.xlContinuous
                .Color = RGB(0, 0, 0)
                .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlMedium
            End With
        End With
        ' This call runs after column 1 is formatted, so a single call yields the side label and
        ' the framed data block B:F over the same rows.
        Me.SetBorder1(sheet, row1, row2)
    End Sub

End Class
