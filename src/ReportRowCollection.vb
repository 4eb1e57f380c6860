''' <summary>
''' Keeps an ordered list of report rows, each built with the collection's column count, and walks
''' it with a cursor. addRow builds and appends a row, initRow resets the cursor (the constructor
''' calls it too), and nextRow returns each row whose displayRow is true while skipping the rest.
''' </summary>
Public Class ReportRowCollection
    Inherits System.Collections.CollectionBase

    Private m_columnCount As Integer
    Private m_currentRow As Integer
    Public Sub New(ByVal columnCount As Integer)
        m_columnCount = columnCount
        initRow()
    End Sub
    Private Function Add(ByVal value As ReportRow) As Integer
        Return (List.Add(value))
    End Function
    Default Public Property Item(ByVal index As Integer) As ReportRow
        Get
            Return CType(List.Item(index), ReportRow)
        End Get
        Set(ByVal Value As ReportRow)
            List.Item(index) = Value
        End Set
    End Property
    Public Sub Insert(ByVal index As Integer, ByVal value As ReportRow)
        List.Insert(index, value)
    End Sub
    Public Function IndexOf(ByVal value As ReportRow) As Integer
        Return (List.IndexOf(value))
    End Function
    Public Function addRow(ByVal rowCaption As String, Optional DisplayAlways As Boolean = False) As ReportRow
        Dim newRow As New ReportRow(m_columnCount)
        With newRow
            .rowCaption = rowCaption
            .DisplayAlways = DisplayAlways
        End With
        Add(newRow)
        Return newRow
    End Function
    Public Sub initRow()
        m_currentRow = 0
    End Sub
    ''' <summary>
    ''' Returns Nothing once the cursor passes the end. The cursor also moves past hidden rows, so
    ''' call initRow before a second pass.
    ''' </summary>
    Public Function nextRow() As ReportRow
        Do
            If m_currentRow >= List.Count Then
                Return Nothing
            End If
            Dim currentRow As ReportRow = CType(List.Item(m_currentRow), ReportRow)
            m_currentRow += 1
            If currentRow.displayRow Then Return currentRow
        Loop
    End Function
End Class
