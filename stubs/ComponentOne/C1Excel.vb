' Stands in for ComponentOne C1.C1Excel (C1XLBook): a workbook of sheets, cells and styles held in
' memory; Save writes a real .xls (BIFF8, through NPOI's HSSF) with the values and styles set, Load reads one.
Imports System.IO
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util
Imports NPOI.HSSF.UserModel

Namespace C1.C1Excel

    ''' <summary>
    ''' The workbook keeps each sheet's cells in a SortedDictionary keyed by the row shifted left 16
    ''' bits, ORed with the column, and creates a cell the first time the indexer asks for it. Save
    ''' walks those maps into an NPOI HSSFWorkbook and turns each XLStyle into one cell style that
    ''' all cells using it share. Load rebuilds the sheets from any file that NPOI's WorkbookFactory
    ''' opens.
    ''' </summary>
    Public Enum XLAlignHorzEnum
        General = 0
        Left = 1
        Center = 2
        Right = 3
        Fill = 4
        Justify = 5
        Undefined = 7
    End Enum

    Public Enum XLAlignVertEnum
        Top = 0
        Center = 1
        Bottom = 2
        Justify = 3
        Undefined = 4
    End Enum

    Public Enum XLLineStyleEnum
        None = 0
        Thin = 1
        Medium = 2
        Dashed = 3
        Dotted = 4
        Thick = 5
        [Double] = 6
        Hair = 7
    End Enum

    Public Class C1XLBook
        Private ReadOnly m_sheets As XLSheetCollection
        Private m_defaultFont As New Font("Arial", 10)

        ' A new book holds one empty sheet.
        Public Sub New()
            m_sheets = New XLSheetCollection(Me)
            m_sheets.Add()
        End Sub

        Public ReadOnly Property Sheets As XLSheetCollection
            Get
                Return m_sheets
            End Get
        End Property

        Public Property DefaultFont As Font
            Get
                Return m_defaultFont
            End Get
            Set(ByVal value As Font)
                m_defaultFont = value
            End Set
        End Property

        Public Sub Clear()
            m_sheets.Clear()
            m_sheets.Add()
        End Sub

        ''' <summary>
        ''' DefaultFont is not written to the file in this stub, while ComponentOne uses it as the
        ''' book's default font.
        ''' </summary>
        Public Sub Save(ByVal fileName As String)
            Dim wb As New HSSFWorkbook()
            Dim styles As New Dictionary(Of XLStyle, ICellStyle)
            Dim dateStyle As ICellStyle = Nothing
            For Each xs As XLSheet In m_sheets
                Dim sheet As ISheet = wb.CreateSheet(xs.Name)
                For Each entry As KeyValuePair(Of Long, XLCell) In xs.CellMap
                    Dim r As Integer = CInt(entry.Key >> 16), c As Integer = CInt(entry.Key And &HFFFF)
                    Dim row As IRow = If(sheet.GetRow(r), sheet.CreateRow(r))
                    Dim cell As ICell = row.CreateCell(c)
                    WriteValue(cell, entry.Value.Value)
                    If entry.Value.Style IsNot Nothing Then
                        Dim cs As ICellStyle = Nothing
                        If Not styles.TryGetValue(entry.Value.Style, cs) Then
                            cs = entry.Value.Style.ToCellStyle(wb)
                            styles(entry.Value.Style) = cs
                        End If
                        cell.CellStyle = cs
                    ElseIf TypeOf entry.Value.Value Is Date Then
                        If dateStyle Is Nothing Then
                            dateStyle = wb.CreateCellStyle()
                            dateStyle.DataFormat = wb.CreateDataFormat().GetFormat("d/mm/yyyy")
                        End If
                        cell.CellStyle = dateStyle
                    End If
                Next
                For Each range As XLCellRange In xs.MergedCells
                    If range.RowFrom <> range.RowTo OrElse range.ColumnFrom <> range.ColumnTo Then
                        sheet.AddMergedRegion(New CellRangeAddress(range.RowFrom, range.RowTo, range.ColumnFrom, range.ColumnTo))
                    End If
                Next
            Next
            Using fs As New FileStream(fileName, FileMode.Create, FileAccess.Write)
                wb.Write(fs)
            End Using
        End Sub

        Private Shared Sub WriteValue(ByVal cell As ICell, ByVal value As Object)
            If value Is Nothing OrElse TypeOf value Is DBNull Then
                cell.SetBlank()
            ElseIf TypeOf value Is Boolean Then
                cell.SetCellValue(CBool(value))
            ElseIf TypeOf value Is Date Then
                cell.SetCellValue(CDate(value))
            ElseIf TypeOf value Is Byte OrElse TypeOf value Is Short OrElse TypeOf value Is Integer OrElse TypeOf value Is Long OrElse
                   TypeOf value Is Single OrElse TypeOf value Is Double OrElse TypeOf value Is Decimal Then
                cell.SetCellValue(CDbl(value))
            Else
                cell.SetCellValue(value.ToString())
            End If
        End Sub

        ' Reads the sheets, values and merged cells of an .xls (or .xlsx) file into this book.
        Public Sub Load(ByVal fileName As String)
            ' Only values and merged regions are read back; cell styles, fonts and formats are
            ' dropped, unlike ComponentOne's Load, which keeps them.
            Dim wb As IWorkbook
            Using fs As New FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                wb = WorkbookFactory.Create(fs)
            End Using
            m_sheets.Clear()
            For i As Integer = 0 To wb.NumberOfSheets - 1
                Dim sheet As ISheet = wb.GetSheetAt(i)
                Dim xs As XLSheet = m_sheets.Add()
                xs.Name = sheet.SheetName
                For Each row As IRow In sheet
                    For Each cell As ICell In row.Cells
                        Dim v As Object = ReadValue(cell)
                        If v IsNot Nothing Then xs(cell.RowIndex, cell.ColumnIndex).Value = v
                    Next
                Next
                For m As Integer = 0 To sheet.NumMergedRegions - 1
                    Dim a As CellRangeAddress = sheet.GetMergedRegion(m)
                    xs.MergedCells.Add(New XLCellRange(a.FirstRow, a.LastRow, a.FirstColumn, a.LastColumn))
                Next
            Next
            If m_sheets.Count = 0 Then m_sheets.Add()
        End Sub

        Private Shared Function ReadValue(ByVal cell As ICell) As Object
            Dim type As CellType = cell.CellType
            If type = CellType.Formula Then type = cell.CachedFormulaResultType
            Select Case type
                Case CellType.Numeric
                    If DateUtil.IsCellDateFormatted(cell) Then Return cell.DateCellValue
                    Return cell.NumericCellValue
                Case CellType.String : Return cell.StringCellValue
                Case CellType.Boolean : Return cell.BooleanCellValue
            End Select
            Return Nothing
        End Function
    End Class

    Public Class XLSheetCollection
        Implements IEnumerable
        Private ReadOnly m_book As C1XLBook
        Private ReadOnly m_list As New List(Of XLSheet)

        Friend Sub New(ByVal book As C1XLBook)
            m_book = book
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As XLSheet
            Get
                Return m_list(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As XLSheet
            Get
                Return m_list.FirstOrDefault(Function(s) String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return m_list.Count
            End Get
        End Property

        Public Function Add() As XLSheet
            Dim n As Integer = m_list.Count + 1
            While m_list.Any(Function(s) s.Name = "Sheet" & n)
                n += 1
            End While
            Dim sheet As New XLSheet(m_book, "Sheet" & n)
            m_list.Add(sheet)
            Return sheet
        End Function

        Public Function IndexOf(ByVal sheet As XLSheet) As Integer
            Return m_list.IndexOf(sheet)
        End Function

        Friend Sub Clear()
            m_list.Clear()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_list.GetEnumerator()
        End Function
    End Class

    Public Class XLSheet
        Private ReadOnly m_book As C1XLBook
        Friend ReadOnly CellMap As New SortedDictionary(Of Long, XLCell)
        Private ReadOnly m_merged As New XLCellRangeCollection()
        Public Property Name As String

        Friend Sub New(ByVal book As C1XLBook, ByVal name As String)
            m_book = book
            Me.Name = name
        End Sub

        Public ReadOnly Property Book As C1XLBook
            Get
                Return m_book
            End Get
        End Property

        ' Row and column count from 0; a cell is made when first asked for.
        Default Public ReadOnly Property Item(ByVal row As Integer, ByVal col As Integer) As XLCell
            Get
                If row < 0 OrElse row > 65535 OrElse col < 0 OrElse col > 255 Then Throw New ArgumentOutOfRangeException(If(row < 0 OrElse row > 65535, "row", "col"))
                Dim key As Long = (CLng(row) << 16) Or col
                Dim cell As XLCell = Nothing
                If Not CellMap.TryGetValue(key, cell) Then
                    cell = New XLCell()
                    CellMap(key) = cell
                End If
                Return cell
            End Get
        End Property

        Public ReadOnly Property MergedCells As XLCellRangeCollection
            Get
                Return m_merged
            End Get
        End Property
    End Class

    Public Class XLCell
        Public Property Value As Object
        Public Property Style As XLStyle
    End Class

    Public Class XLCellRange
        Public Property RowFrom As Integer
        Public Property RowTo As Integer
        Public Property ColumnFrom As Integer
        Public Property ColumnTo As Integer

        Public Sub New(ByVal rowFrom As Integer, ByVal rowTo As Integer, ByVal colFrom As Integer, ByVal colTo As Integer)
            Me.RowFrom = rowFrom
            Me.RowTo = rowTo
            Me.ColumnFrom = colFrom
            Me.ColumnTo = colTo
        End Sub
    End Class

    Public Class XLCellRangeCollection
        Implements IEnumerable
        Private ReadOnly m_list As New List(Of XLCellRange)

        Public Sub Add(ByVal range As XLCellRange)
            m_list.Add(range)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return m_list.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_list.GetEnumerator()
        End Function
    End Class

    Public Class XLStyle
        Private ReadOnly m_book As C1XLBook
        Public Property Font As Font
        Public Property AlignHorz As XLAlignHorzEnum = XLAlignHorzEnum.General
        Public Property AlignVert As XLAlignVertEnum = XLAlignVertEnum.Bottom
        Public Property WordWrap As Boolean
        Public Property BackColor As Color = Color.Empty
        Public Property Format As String = ""
        Public Property BorderTop As XLLineStyleEnum
        Public Property BorderBottom As XLLineStyleEnum
        Public Property BorderLeft As XLLineStyleEnum
        Public Property BorderRight As XLLineStyleEnum

        Public Sub New(ByVal book As C1XLBook)
            m_book = book
        End Sub

        Friend Function ToCellStyle(ByVal wb As HSSFWorkbook) As ICellStyle
            Dim cs As ICellStyle = wb.CreateCellStyle()
            If Font IsNot Nothing Then
                Dim f As IFont = wb.CreateFont()
                f.FontName = Font.Name
                f.FontHeightInPoints = Font.SizeInPoints
                f.IsBold = Font.Bold
                f.IsItalic = Font.Italic
                f.IsStrikeout = Font.Strikeout
                If Font.Underline Then f.Underline = FontUnderlineType.Single
                cs.SetFont(f)
            End If
            Select Case AlignHorz
                Case XLAlignHorzEnum.Left : cs.Alignment = HorizontalAlignment.Left
                Case XLAlignHorzEnum.Center : cs.Alignment = HorizontalAlignment.Center
                Case XLAlignHorzEnum.Right : cs.Alignment = HorizontalAlignment.Right
                Case XLAlignHorzEnum.Fill : cs.Alignment = HorizontalAlignment.Fill
                Case XLAlignHorzEnum.Justify : cs.Alignment = HorizontalAlignment.Justify
            End Select
            Select Case AlignVert
                Case XLAlignVertEnum.Top : cs.VerticalAlignment = VerticalAlignment.Top
                Case XLAlignVertEnum.Center : cs.VerticalAlignment = VerticalAlignment.Center
                Case XLAlignVertEnum.Justify : cs.VerticalAlignment = VerticalAlignment.Justify
                Case Else : cs.VerticalAlignment = VerticalAlignment.Bottom
            End Select
            cs.WrapText = WordWrap
            If Not BackColor.IsEmpty Then
                Dim c As NPOI.HSSF.Util.HSSFColor = wb.GetCustomPalette().FindSimilarColor(BackColor.R, BackColor.G, BackColor.B)
                cs.FillForegroundColor = c.Indexed
                cs.FillPattern = FillPattern.SolidForeground
            End If
            If Not String.IsNullOrEmpty(Format) Then cs.DataFormat = wb.CreateDataFormat().GetFormat(Format)
            cs.BorderTop = ToBorder(BorderTop)
            cs.BorderBottom = ToBorder(BorderBottom)
            cs.BorderLeft = ToBorder(BorderLeft)
            cs.BorderRight = ToBorder(BorderRight)
            Return cs
        End Function

        Private Shared Function ToBorder(ByVal style As XLLineStyleEnum) As BorderStyle
            Select Case style
                Case XLLineStyleEnum.Thin : Return BorderStyle.Thin
                Case XLLineStyleEnum.Medium : Return BorderStyle.Medium
                Case XLLineStyleEnum.Dashed : Return BorderStyle.Dashed
                Case XLLineStyleEnum.Dotted : Return BorderStyle.Dotted
                Case XLLineStyleEnum.Thick : Return BorderStyle.Thick
                Case XLLineStyleEnum.Double : Return BorderStyle.Double
                Case XLLineStyleEnum.Hair : Return BorderStyle.Hair
            End Select
            Return BorderStyle.None
        End Function
    End Class

End Namespace
