' Stands in for Microsoft.Office.Interop.Excel (Excel automation). Excel is a host program and is not
' rebuilt: workbooks and sheets keep the values written in NPOI workbooks, SaveAs writes them as .xls
' (HSSF), Workbooks.Open reads one; chart, shape and most formatting calls are kept as plain properties.
Imports System.IO
Imports System.Runtime.InteropServices
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util
Imports NPOI.HSSF.UserModel
Imports XlRange = Microsoft.Office.Interop.Excel.Range

Namespace Microsoft.Office.Interop.Excel

    <ProgId("Excel.Application"), ComVisible(True)>
    Public Class Application
        Private ReadOnly m_workbooks As Workbooks
        Public Property Visible As Boolean
        Public Property ActivePrinter As String = ""

        Public Sub New()
            m_workbooks = New Workbooks(Me)
        End Sub

        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return m_workbooks
            End Get
        End Property

        Public ReadOnly Property ActiveWorkbook As Workbook
            Get
                Return m_workbooks.Active
            End Get
        End Property

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return ActiveWorkbook.Worksheets
            End Get
        End Property

        Public ReadOnly Property Sheets As Sheets
            Get
                Return ActiveWorkbook.Sheets
            End Get
        End Property

        Public ReadOnly Property Version As String
            Get
                Return "16.0"
            End Get
        End Property

        Public ReadOnly Property Hwnd As Integer
            Get
                Return 0
            End Get
        End Property

        Public Function InchesToPoints(ByVal Inches As Double) As Double
            Return Inches * 72.0
        End Function

        Public Sub Quit()
            ' This drops every workbook without saving or prompting, where Excel asks about
            ' unsaved changes unless alerts are off.
            m_workbooks.Close()
        End Sub
    End Class

    Public Class ApplicationClass
        Inherits Application
    End Class

    Public Class Workbooks
        Implements IEnumerable
        Private ReadOnly m_app As Application
        Private ReadOnly m_list As New List(Of Workbook)

        Friend Sub New(ByVal app As Application)
            m_app = app
        End Sub

        Friend ReadOnly Property Active As Workbook
            Get
                If m_list.Count = 0 Then Return Nothing
                Return m_list(m_list.Count - 1)
            End Get
        End Property

        ' A new workbook holds three empty sheets, as Excel's default one does.
        Public Function Add(Optional ByVal Template As Object = Nothing) As Workbook
            Dim book As New Workbook(m_app, New HSSFWorkbook())
            For i As Integer = 1 To 3
                book.Book.CreateSheet("Sheet" & i)
            Next
            m_list.Add(book)
            Return book
        End Function

        Public Function Open(ByVal Filename As String, Optional ByVal UpdateLinks As Object = Nothing, Optional ByVal [ReadOnly] As Object = Nothing) As Workbook
            Dim npoiBook As IWorkbook
            Using fs As New FileStream(Filename, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                npoiBook = WorkbookFactory.Create(fs)
            End Using
            Dim book As New Workbook(m_app, npoiBook)
            book.FullName = Filename
            m_list.Add(book)
            Return book
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return m_list.Count
            End Get
        End Property

        Public Sub Close()
            m_list.Clear()
        End Sub

        Friend Sub Remove(ByVal book As Workbook)
            m_list.Remove(book)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_list.GetEnumerator()
        End Function
    End Class

    Public Class Workbook
        Private ReadOnly m_app As Application
        Friend ReadOnly Book As IWorkbook
        Private ReadOnly m_sheets As Sheets
        Private ReadOnly m_wrappers As New Dictionary(Of ISheet, Worksheet)
        Public Property FullName As String = ""
        Public Property CheckCompatibility As Boolean = True
        ''' <summary>
        ''' Only Save sets this. Cell writes do not clear it, unlike Excel, which marks a changed
        ''' workbook as unsaved.
        ''' </summary>
        Public Property Saved As Boolean

        Friend Sub New(ByVal app As Application, ByVal npoiBook As IWorkbook)
            m_app = app
            Book = npoiBook
            m_sheets = New Sheets(Me)
        End Sub

        Public ReadOnly Property Application As Application
            Get
                Return m_app
            End Get
        End Property

        Friend Function Wrap(ByVal sheet As ISheet) As Worksheet
            Dim ws As Worksheet = Nothing
            If Not m_wrappers.TryGetValue(sheet, ws) Then
                ws = New Worksheet(Me, sheet)
                m_wrappers(sheet) = ws
            End If
            Return ws
        End Function

        Public ReadOnly Property Sheets As Sheets
            Get
                Return m_sheets
            End Get
        End Property

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return m_sheets
            End Get
        End Property

        Public Sub SaveAs(Optional ByVal Filename As Object = Nothing, Optional ByVal FileFormat As Object = Nothing, Optional ByVal Password As Object = Nothing,
                          Optional ByVal WriteResPassword As Object = Nothing, Optional ByVal ReadOnlyRecommended As Object = Nothing, Optional ByVal CreateBackup As Object = Nothing,
                          Optional ByVal AccessMode As XlSaveAsAccessMode = XlSaveAsAccessMode.xlNoChange, Optional ByVal ConflictResolution As Object = Nothing,
                          Optional ByVal AddToMru As Object = Nothing, Optional ByVal TextCodepage As Object = Nothing, Optional ByVal TextVisualLayout As Object = Nothing,
                          Optional ByVal Local As Object = Nothing)
            ' FileFormat, passwords and the other options are ignored. The NPOI workbook is
            ' written in its own format, and an existing file is overwritten without Excel's
            ' prompt.
            If Filename IsNot Nothing AndAlso Not TypeOf Filename Is System.Reflection.Missing Then FullName = CStr(Filename)
            Save()
        End Sub

        Public Sub Save()
            Using fs As New FileStream(FullName, FileMode.Create, FileAccess.Write)
                Book.Write(fs)
            End Using
            Saved = True
        End Sub

        Public Sub Close(Optional ByVal SaveChanges As Object = Nothing, Optional ByVal Filename As Object = Nothing, Optional ByVal RouteWorkbook As Object = Nothing)
            ' With SaveChanges omitted the book closes unsaved, where Excel would ask the user.
            If SaveChanges IsNot Nothing AndAlso Not TypeOf SaveChanges Is System.Reflection.Missing AndAlso CBool(SaveChanges) Then
                If Filename IsNot Nothing AndAlso Not TypeOf Filename Is System.Reflection.Missing Then FullName = CStr(Filename)
                Save()
            End If
            m_app.Workbooks.Remove(Me)
        End Sub
    End Class

    Public Class Sheets
        Implements IEnumerable
        Private ReadOnly m_book As Workbook

        Friend Sub New(ByVal book As Workbook)
            m_book = book
        End Sub

        ' Index is 1-based or a sheet name.
        Default Public ReadOnly Property Item(ByVal Index As Object) As Object
            Get
                If TypeOf Index Is String Then
                    Dim sheet As ISheet = m_book.Book.GetSheet(CStr(Index))
                    If sheet Is Nothing Then Throw New COMException("Sheet not found: " & CStr(Index))
                    Return m_book.Wrap(sheet)
                End If
                Return m_book.Wrap(m_book.Book.GetSheetAt(CInt(Index) - 1))
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return m_book.Book.NumberOfSheets
            End Get
        End Property

        ' The new sheet goes before the active sheet and becomes the active one, as in Excel.
        Public Function Add(Optional ByVal Before As Object = Nothing, Optional ByVal After As Object = Nothing, Optional ByVal Count As Object = Nothing, Optional ByVal Type As Object = Nothing) As Object
            ' Before, After, Count and Type are ignored. Excel places the sheet by Before or After
            ' and can add several sheets.
            Dim n As Integer = 1
            Dim name As String
            Do
                name = "Sheet" & (m_book.Book.NumberOfSheets + n)
                n += 1
            Loop While m_book.Book.GetSheet(name) IsNot Nothing
            Dim active As Integer = m_book.Book.ActiveSheetIndex
            Dim sheet As ISheet = m_book.Book.CreateSheet(name)
            m_book.Book.SetSheetOrder(name, active)
            m_book.Book.SetActiveSheet(active)
            Return m_book.Wrap(sheet)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim list As New List(Of Worksheet)
            For i As Integer = 0 To m_book.Book.NumberOfSheets - 1
                list.Add(m_book.Wrap(m_book.Book.GetSheetAt(i)))
            Next
            Return list.GetEnumerator()
        End Function
    End Class

    Public Class Worksheet
        Private ReadOnly m_book As Workbook
        Friend ReadOnly Sheet As ISheet
        ''' <summary>
        ''' Shapes and chart objects are kept apart: ChartObjects.Add puts nothing in Shapes,
        ''' whereas in Excel every chart object is also one of the sheet's Shapes. SaveAs writes
        ''' neither list.
        ''' </summary>
        Private ReadOnly m_shapes As New Shapes()
        Private ReadOnly m_chartObjects As New ChartObjects()
        Private ReadOnly m_pageSetup As PageSetup
        Private ReadOnly m_formats As New Dictionary(Of String, RangeFormat)

        Friend Function FormatOf(ByVal address As String) As RangeFormat
            Dim f As RangeFormat = Nothing
            If Not m_formats.TryGetValue(address, f) Then
                f = New RangeFormat()
                m_formats(address) = f
            End If
            Return f
        End Function

        Friend Sub ClearFormat(ByVal address As String)
            m_formats.Remove(address)
        End Sub

        Friend Sub New(ByVal book As Workbook, ByVal npoiSheet As ISheet)
            m_book = book
            Sheet = npoiSheet
            m_pageSetup = New PageSetup(book.Application)
        End Sub

        Public ReadOnly Property Parent As Workbook
            Get
                Return m_book
            End Get
        End Property

        Public Property Name As String
            Get
                Return Sheet.SheetName
            End Get
            Set(ByVal value As String)
                m_book.Book.SetSheetName(m_book.Book.GetSheetIndex(Sheet), value)
            End Set
        End Property

        Public Property Visible As XlSheetVisibility
            Get
                Dim i As Integer = m_book.Book.GetSheetIndex(Sheet)
                If m_book.Book.IsSheetVeryHidden(i) Then Return XlSheetVisibility.xlSheetVeryHidden
                If m_book.Book.IsSheetHidden(i) Then Return XlSheetVisibility.xlSheetHidden
                Return XlSheetVisibility.xlSheetVisible
            End Get
            Set(ByVal value As XlSheetVisibility)
                Dim state As SheetState = SheetState.Visible
                If value = XlSheetVisibility.xlSheetHidden Then state = SheetState.Hidden
                If value = XlSheetVisibility.xlSheetVeryHidden Then state = SheetState.VeryHidden
                m_book.Book.SetSheetHidden(m_book.Book.GetSheetIndex(Sheet), state)
            End Set
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 1, 1, XlRange.MaxRows, XlRange.MaxCols)
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return New Range(Me, 1, 1, XlRange.MaxRows, XlRange.MaxCols, XlRange.RangeKind.Rows)
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return New Range(Me, 1, 1, XlRange.MaxRows, XlRange.MaxCols, XlRange.RangeKind.Columns)
            End Get
        End Property

        ' Range("A1"), Range("A1:C3"), Range("A1", "C3") or Range(cell1, cell2).
        Public Function Range(ByVal Cell1 As Object, Optional ByVal Cell2 As Object = Nothing) As Range
            Dim first As Range = ToRange(Cell1)
            If Cell2 Is Nothing OrElse TypeOf Cell2 Is System.Reflection.Missing Then Return first
            Dim last As Range = ToRange(Cell2)
            Return New Range(Me, Math.Min(first.Row1, last.Row1), Math.Min(first.Col1, last.Col1), Math.Max(first.Row2, last.Row2), Math.Max(first.Col2, last.Col2))
        End Function

        Private Function ToRange(ByVal cell As Object) As Range
            If TypeOf cell Is Range Then Return DirectCast(cell, Range)
            Return XlRange.Parse(Me, CStr(cell))
        End Function

        Public ReadOnly Property Shapes As Shapes
            Get
                Return m_shapes
            End Get
        End Property

        Public Function ChartObjects(Optional ByVal Index As Object = Nothing) As Object
            If Index Is Nothing OrElse TypeOf Index Is System.Reflection.Missing Then Return m_chartObjects
            Return m_chartObjects.Item(Index)
        End Function

        Public ReadOnly Property PageSetup As PageSetup
            Get
                Return m_pageSetup
            End Get
        End Property

        Public Sub Paste(Optional ByVal Destination As Object = Nothing, Optional ByVal Link As Object = Nothing)
            ' Only a chart copied by ChartArea.Copy is pasted, always as a 400 by 300 shape at the
            ' top-left. The shared clipboard is never cleared, so each later Paste adds another.
            If Shapes.Clipboard IsNot Nothing Then m_shapes.AddShape(Shapes.Clipboard, 0, 0, 400, 300)
        End Sub

        ' Copies this sheet (its cells) in front of Before, as Excel's Copy(Before) does.
        Public Sub Copy(Optional ByVal Before As Object = Nothing, Optional ByVal After As Object = Nothing)
            ' With neither Before nor After, Excel copies the sheet into a new workbook. Here the
            ' clone stays in this workbook where CloneSheet put it, and chart objects are not
            ' copied.
            Dim clone As ISheet = m_book.Book.CloneSheet(m_book.Book.GetSheetIndex(Sheet))
            m_book.Wrap(clone).Shapes.CopyFrom(m_shapes)
            Dim target As Worksheet = TryCast(If(Before, After), Worksheet)
            If target IsNot Nothing Then
                Dim pos As Integer = m_book.Book.GetSheetIndex(target.Sheet)
                If Before Is Nothing Then pos += 1
                m_book.Book.SetSheetOrder(clone.SheetName, pos)
            End If
        End Sub

        Public Sub Move(Optional ByVal Before As Object = Nothing, Optional ByVal After As Object = Nothing)
            ' With no target, Excel moves the sheet into a new workbook; here nothing happens.
            Dim target As Worksheet = TryCast(If(Before, After), Worksheet)
            If target Is Nothing Then Return
            Dim pos As Integer = m_book.Book.GetSheetIndex(target.Sheet)
            m_book.Book.SetSheetOrder(Sheet.SheetName, pos)
        End Sub
    End Class

    Public Class Range
        Implements IEnumerable
        ''' <summary>
        ''' These are the .xls sheet limits. Excel's .xlsx sheets allow 1048576 rows and 16384
        ''' columns.
        ''' </summary>
        Friend Const MaxRows As Integer = 65536
        Friend Const MaxCols As Integer = 256
        Friend Enum RangeKind
            Cells
            Rows
            Columns
        End Enum

        Private ReadOnly m_sheet As Worksheet
        Private ReadOnly m_kind As RangeKind
        Friend ReadOnly Row1, Col1, Row2, Col2 As Integer

        ' Formatting is kept per block address on the sheet, so a later Range over the same cells sees it.
        Private ReadOnly Property Formatting As RangeFormat
            Get
                ' Only a Range with the same four bounds sees this, so a font set on A1:B2 is not
                ' seen through A1, whereas Excel formats each cell. None of it reaches the NPOI
                ' cells or the saved file.
                Return m_sheet.FormatOf(Row1 & "," & Col1 & ":" & Row2 & "," & Col2)
            End Get
        End Property

        Public Property HorizontalAlignment As Object
            Get
                Return Formatting.HorizontalAlignment
            End Get
            Set(ByVal value As Object)
                Formatting.HorizontalAlignment = value
            End Set
        End Property

        Public Property VerticalAlignment As Object
            Get
                Return Formatting.VerticalAlignment
            End Get
            Set(ByVal value As Object)
                Formatting.VerticalAlignment = value
            End Set
        End Property

        Public Property WrapText As Object
            Get
                Return Formatting.WrapText
            End Get
            Set(ByVal value As Object)
                Formatting.WrapText = value
            End Set
        End Property

        Public Property Orientation As Object
            Get
                Return Formatting.Orientation
            End Get
            Set(ByVal value As Object)
                Formatting.Orientation = value
            End Set
        End Property

        Public Property AddIndent As Object
            Get
                Return Formatting.AddIndent
            End Get
            Set(ByVal value As Object)
                Formatting.AddIndent = value
            End Set
        End Property

        Public Property IndentLevel As Object
            Get
                Return Formatting.IndentLevel
            End Get
            Set(ByVal value As Object)
                Formatting.IndentLevel = value
            End Set
        End Property

        Public Property ShrinkToFit As Object
            Get
                Return Formatting.ShrinkToFit
            End Get
            Set(ByVal value As Object)
                Formatting.ShrinkToFit = value
            End Set
        End Property

        Public Property ReadingOrder As Object
            Get
                Return Formatting.ReadingOrder
            End Get
            Set(ByVal value As Object)
                Formatting.ReadingOrder = value
            End Set
        End Property

        Friend Sub New(ByVal sheet As Worksheet, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer, Optional ByVal kind As RangeKind = RangeKind.Cells)
            m_sheet = sheet
            Row1 = r1 : Col1 = c1 : Row2 = r2 : Col2 = c2
            m_kind = kind
        End Sub

        ' "A1", "B2:D4", "A:A", "3:3"
        Friend Shared Function Parse(ByVal sheet As Worksheet, ByVal address As String) As Range
            Dim parts() As String = address.Replace("$", "").Split(":"c)
            Dim a As CellReference = Ref(parts(0), True)
            Dim b As CellReference = Ref(parts(parts.Length - 1), False)
            Return New Range(sheet, a.Row + 1, a.Col + 1, b.Row + 1, b.Col + 1)
        End Function

        Private Shared Function Ref(ByVal text As String, ByVal first As Boolean) As CellReference
            text = text.Trim().ToUpperInvariant()
            If text.All(AddressOf Char.IsLetter) Then Return New CellReference(If(first, 0, MaxRows - 1), CellReference.ConvertColStringToIndex(text))
            If text.All(AddressOf Char.IsDigit) Then Return New CellReference(CInt(text) - 1, If(first, 0, MaxCols - 1))
            Return New CellReference(text)
        End Function

        Public ReadOnly Property Row As Integer
            Get
                Return Row1
            End Get
        End Property

        Public ReadOnly Property Column As Integer
            Get
                Return Col1
            End Get
        End Property

        Public ReadOnly Property Worksheet As Worksheet
            Get
                Return m_sheet
            End Get
        End Property

        ' Cells(row, col) counts from this range's top-left cell; Rows(i) and Columns(i or "A:A")
        ' give a whole row or column; Item(i) on cells counts along the rows.
        Default Public Property Item(ByVal RowIndex As Object, Optional ByVal ColumnIndex As Object = Nothing) As Object
            Get
                Return GetItem(RowIndex, ColumnIndex)
            End Get
            Set(ByVal value As Object)
                GetItem(RowIndex, ColumnIndex).Value = value
            End Set
        End Property

        Private Function GetItem(ByVal RowIndex As Object, ByVal ColumnIndex As Object) As Range
            Dim hasCol As Boolean = ColumnIndex IsNot Nothing AndAlso Not TypeOf ColumnIndex Is System.Reflection.Missing
            If hasCol Then
                Dim c As Integer
                ' A column is a number, or letters ("B"); a number held as text counts as the number.
                If TypeOf ColumnIndex Is String AndAlso Not IsNumeric(ColumnIndex) Then c = CellReference.ConvertColStringToIndex(CStr(ColumnIndex)) + 1 Else c = CInt(ColumnIndex)
                Dim r As Integer = Row1 + CInt(RowIndex) - 1
                c = Col1 + c - 1
                Return New Range(m_sheet, r, c, r, c)
            End If
            If TypeOf RowIndex Is String Then
                Return Parse(m_sheet, CStr(RowIndex))
            End If
            Dim i As Integer = CInt(RowIndex)
            Select Case m_kind
                Case RangeKind.Rows
                    Return New Range(m_sheet, Row1 + i - 1, Col1, Row1 + i - 1, Col2)
                Case RangeKind.Columns
                    Return New Range(m_sheet, Row1, Col1 + i - 1, Row2, Col1 + i - 1)
            End Select
            Dim width As Integer = Col2 - Col1 + 1
            Dim rr As Integer = Row1 + (i - 1) \ width
            Dim cc As Integer = Col1 + (i - 1) Mod width
            Return New Range(m_sheet, rr, cc, rr, cc)
        End Function

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(m_sheet, Row1, Col1, Row2, Col2)
            End Get
        End Property

        Public Function Range(ByVal Cell1 As Object, Optional ByVal Cell2 As Object = Nothing) As Range
            Dim r As Range = m_sheet.Range(Cell1, Cell2)
            Return New Range(m_sheet, Row1 + r.Row1 - 1, Col1 + r.Col1 - 1, Row1 + r.Row2 - 1, Col1 + r.Col2 - 1)
        End Function

        Private ReadOnly Property IsSingleCell As Boolean
            Get
                Return Row1 = Row2 AndAlso Col1 = Col2
            End Get
        End Property

        Private Function GetCell(ByVal r As Integer, ByVal c As Integer, ByVal create As Boolean) As ICell
            Dim sheetRow As IRow = m_sheet.Sheet.GetRow(r - 1)
            If sheetRow Is Nothing Then
                If Not create Then Return Nothing
                sheetRow = m_sheet.Sheet.CreateRow(r - 1)
            End If
            Dim cell As ICell = sheetRow.GetCell(c - 1)
            If cell Is Nothing AndAlso create Then cell = sheetRow.CreateCell(c - 1)
            Return cell
        End Function

        ' A single cell gives its value; a block gives a 1-based two-dimensional array.
        Public Property Value As Object
            Get
                If IsSingleCell Then Return ReadCell(GetCell(Row1, Col1, False))
                ' Rows past the sheet's last used row are left out: A1:B10 with data in rows 1 to
                ' 3 gives a 3 by 2 array, whereas Excel's array always matches the range's size.
                Dim lastRow As Integer = Math.Min(Row2, m_sheet.Sheet.LastRowNum + 1)
                Dim values(,) As Object = DirectCast(Array.CreateInstance(GetType(Object), New Integer() {Math.Max(lastRow - Row1 + 1, 0), Col2 - Col1 + 1}, New Integer() {1, 1}), Object(,))
                For r As Integer = Row1 To lastRow
                    For c As Integer = Col1 To Col2
                        values(r - Row1 + 1, c - Col1 + 1) = ReadCell(GetCell(r, c, False))
                    Next
                Next
                Return values
            End Get
            Set(ByVal value As Object)
                If TypeOf value Is Range Then value = DirectCast(value, Range).Value
                ' A rank 2 array must cover the whole block. Any other array, even a
                ' one-dimensional row, is written whole as one value into each cell, whereas Excel
                ' spreads a row array and fills the surplus with #N/A.
                Dim arr As Array = TryCast(value, Array)
                For r As Integer = Row1 To Row2
                    For c As Integer = Col1 To Col2
                        If arr IsNot Nothing AndAlso arr.Rank = 2 Then
                            WriteCell(GetCell(r, c, True), arr.GetValue(arr.GetLowerBound(0) + r - Row1, arr.GetLowerBound(1) + c - Col1))
                        Else
                            WriteCell(GetCell(r, c, True), value)
                        End If
                    Next
                Next
            End Set
        End Property

        Public Property Value2 As Object
            Get
                ' A date-formatted cell gives a Date here too, while Excel's Value2 gives the
                ' plain number.
                Return Value
            End Get
            Set(ByVal v As Object)
                Value = v
            End Set
        End Property

        Public Property Text As Object
            Get
                ' This is the value's ToString, not the cell's displayed format as in Excel. A
                ' block gives the array type's name.
                Dim v As Object = Value
                If v Is Nothing Then Return ""
                Return v.ToString()
            End Get
            Set(ByVal v As Object)
                Value = v
            End Set
        End Property

        Public Property Formula As Object
            Get
                Dim cell As ICell = GetCell(Row1, Col1, False)
                If cell IsNot Nothing AndAlso cell.CellType = CellType.Formula Then Return "=" & cell.CellFormula
                Return Value
            End Get
            Set(ByVal v As Object)
                Value = v
            End Set
        End Property

        ' R1C1 formulas are kept as the text written.
        Public Property FormulaR1C1 As Object
            Get
                Return Formula
            End Get
            Set(ByVal v As Object)
                For r As Integer = Row1 To Row2
                    For c As Integer = Col1 To Col2
                        GetCell(r, c, True).SetCellValue(CStr(v))
                    Next
                Next
            End Set
        End Property

        Private Shared Function ReadCell(ByVal cell As ICell) As Object
            If cell Is Nothing Then Return Nothing
            Dim type As CellType = cell.CellType
            If type = CellType.Formula Then
                ' Excel computes a formula when it is written: evaluate it before the result is read.
                Try
                    cell.Sheet.Workbook.GetCreationHelper().CreateFormulaEvaluator().EvaluateFormulaCell(cell)
                Catch ex As Exception
                End Try
                type = cell.CachedFormulaResultType
            End If
            Select Case type
                Case CellType.Numeric
                    If DateUtil.IsCellDateFormatted(cell) Then Return cell.DateCellValue
                    Return cell.NumericCellValue
                Case CellType.String : Return cell.StringCellValue
                Case CellType.Boolean : Return cell.BooleanCellValue
            End Select
            Return Nothing
        End Function

        Private Shared Function R1C1Index(ByVal part As String, ByVal index As Integer) As Integer
            If part = "" Then Return index
            If part.StartsWith("[") Then Return index + CInt(part.Trim("["c, "]"c))
            Return CInt(part) - 1
        End Function

        Private Shared Sub WriteCell(ByVal cell As ICell, ByVal value As Object)
            If value Is Nothing OrElse TypeOf value Is DBNull Then
                cell.SetBlank()
            ElseIf TypeOf value Is Boolean Then
                cell.SetCellValue(CBool(value))
            ElseIf TypeOf value Is Date Then
                ' No date format is set on the cell, so reading it back gives a Double. Excel
                ' formats the cell as a date and returns a Date.
                cell.SetCellValue(CDate(value))
            ElseIf TypeOf value Is Byte OrElse TypeOf value Is Short OrElse TypeOf value Is Integer OrElse TypeOf value Is Long OrElse
                   TypeOf value Is Single OrElse TypeOf value Is Double OrElse TypeOf value Is Decimal Then
                cell.SetCellValue(CDbl(value))
            Else
                Dim s As String = value.ToString()
                If s.StartsWith("=") AndAlso s.Length > 1 Then
                    ' A one-cell LINEST shows its first element, the slope.
                    Dim f As String = System.Text.RegularExpressions.Regex.Replace(s.Substring(1), "\bLINEST\(", "SLOPE(")
                    Try
                        cell.SetCellFormula(f)
                        Return
                    Catch ex As Exception
                    End Try
                    ' Excel also takes R1C1 references: R[n]C[m] counts from this cell, RnCm from the sheet's corner.
                    Try
                        cell.SetCellFormula(System.Text.RegularExpressions.Regex.Replace(f, "(?<![A-Za-z])R(\[-?\d+\]|\d+)?C(\[-?\d+\]|\d+)?(?![A-Za-z(])",
                            Function(m) CellReference.ConvertNumToColString(R1C1Index(m.Groups(2).Value, cell.ColumnIndex)) & (R1C1Index(m.Groups(1).Value, cell.RowIndex) + 1)))
                        Return
                    Catch ex As Exception
                    End Try
                End If
                ' Text that looks like a number stays text, where Excel stores "5" as the number
                ' 5.
                cell.SetCellValue(s)
            End If
        End Sub

        Public Property ColumnWidth As Object
            Get
                Return m_sheet.Sheet.GetColumnWidth(Col1 - 1) / 256.0
            End Get
            Set(ByVal value As Object)
                For c As Integer = Col1 To Math.Min(Col2, MaxCols)
                    m_sheet.Sheet.SetColumnWidth(c - 1, CInt(Math.Min(CDbl(value), 255) * 256))
                Next
            End Set
        End Property

        Public Property RowHeight As Object
            Get
                Dim sheetRow As IRow = m_sheet.Sheet.GetRow(Row1 - 1)
                If sheetRow Is Nothing Then Return m_sheet.Sheet.DefaultRowHeightInPoints
                Return sheetRow.HeightInPoints
            End Get
            Set(ByVal value As Object)
                For r As Integer = Row1 To Row2
                    Dim sheetRow As IRow = If(m_sheet.Sheet.GetRow(r - 1), m_sheet.Sheet.CreateRow(r - 1))
                    sheetRow.HeightInPoints = CSng(value)
                Next
            End Set
        End Property

        Public Property MergeCells As Object
            Get
                ' The flag lives on this Range object only, so a new Range over merged cells reads
                ' False. Setting False unmerges nothing, whereas Excel reads the sheet's merged
                ' areas.
                Return m_merged
            End Get
            Set(ByVal value As Object)
                m_merged = CBool(value)
                If m_merged AndAlso Not IsSingleCell Then
                    m_sheet.Sheet.AddMergedRegion(New CellRangeAddress(Row1 - 1, Row2 - 1, Col1 - 1, Col2 - 1))
                End If
            End Set
        End Property
        Private m_merged As Boolean

        Public ReadOnly Property Font As Font
            Get
                Return Formatting.Font
            End Get
        End Property

        Public ReadOnly Property Borders(Optional ByVal Index As Object = Nothing) As Object
            Get
                If Index IsNot Nothing AndAlso Not TypeOf Index Is System.Reflection.Missing Then Return Formatting.Borders(CType(Index, XlBordersIndex))
                Return Formatting.Borders
            End Get
        End Property

        Public Function Characters(Optional ByVal Start As Object = Nothing, Optional ByVal Length As Object = Nothing) As Characters
            Return Formatting.Characters
        End Function

        Public Sub ClearContents()
            For r As Integer = Row1 To Math.Min(Row2, m_sheet.Sheet.LastRowNum + 1)
                For c As Integer = Col1 To Col2
                    Dim cell As ICell = GetCell(r, c, False)
                    If cell IsNot Nothing Then cell.SetBlank()
                Next
            Next
        End Sub

        Public Sub ClearFormats()
            m_sheet.ClearFormat(Row1 & "," & Col1 & ":" & Row2 & "," & Col2)
        End Sub

        Public Sub Clear()
            ClearContents()
            ClearFormats()
        End Sub

        ''' <summary>
        ''' The body is empty, unlike Excel, which removes the range's outline grouping.
        ''' </summary>
        Public Sub ClearOutline()
        End Sub

        ' Moves the values of this block to the block that starts at Destination.
        Public Sub Cut(Optional ByVal Destination As Object = Nothing)
            ' Without a Destination, Excel puts the cells on the clipboard; here nothing happens.
            ' Formulas arrive as their results and formats stay behind, whereas Excel moves both.
            Dim target As Range = TryCast(Destination, Range)
            If target Is Nothing Then Return
            Dim values As Object = Value
            ClearContents()
            Dim dest As New Range(m_sheet, target.Row1, target.Col1, target.Row1 + Row2 - Row1, target.Col1 + Col2 - Col1)
            dest.Value = values
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim list As New List(Of Range)
            ' Rows past the last used row are skipped, and a Rows or Columns range yields single
            ' cells, whereas Excel yields each row or column.
            For r As Integer = Row1 To Math.Min(Row2, m_sheet.Sheet.LastRowNum + 1)
                For c As Integer = Col1 To Col2
                    list.Add(New Range(m_sheet, r, c, r, c))
                Next
            Next
            Return list.GetEnumerator()
        End Function
    End Class

    Friend Class RangeFormat
        Public HorizontalAlignment, VerticalAlignment, WrapText, Orientation, AddIndent, IndentLevel, ShrinkToFit, ReadingOrder As Object
        Public ReadOnly Font As New Font()
        Public ReadOnly Borders As New Borders()
        Public ReadOnly Characters As New Characters()
    End Class

    Public Class Font
        Public Property Size As Object
        Public Property Bold As Object
        Public Property Italic As Object
        Public Property Underline As Object
        Public Property ColorIndex As Object
        Public Property Name As Object
        Public Property Color As Object
    End Class

    Public Class Border
        Public Property LineStyle As Object
        Public Property Weight As Object
        Public Property ColorIndex As Object
        Public Property Color As Object
    End Class

    Public Class Borders
        Inherits Border
        Private ReadOnly m_items As New Dictionary(Of Integer, Border)

        Default Public ReadOnly Property Item(ByVal Index As XlBordersIndex) As Border
            Get
                If Not m_items.ContainsKey(Index) Then m_items(Index) = New Border()
                Return m_items(Index)
            End Get
        End Property
    End Class

    Public Class Characters
        Public Property Text As String
        Public ReadOnly Property Font As New Font()
    End Class

    Public Class PageSetup
        Private ReadOnly m_app As Application
        Friend Sub New(ByVal app As Application)
            m_app = app
        End Sub
        Public ReadOnly Property Application As Application
            Get
                Return m_app
            End Get
        End Property
        ''' <summary>
        ''' Margins, paper size and orientation are only stored and never reach the NPOI sheet, so
        ''' SaveAs does not keep them.
        ''' </summary>
        Public Property LeftMargin As Double
        Public Property RightMargin As Double
        Public Property TopMargin As Double
        Public Property BottomMargin As Double
        Public Property PaperSize As XlPaperSize = XlPaperSize.xlPaperA4
        Public Property Orientation As XlPageOrientation = XlPageOrientation.xlPortrait
    End Class

End Namespace
