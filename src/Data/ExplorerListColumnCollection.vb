' Typed list of ExplorerListColumn objects built on CollectionBase. Each convenience Add overload
' funnels into the five-argument Add, which builds a column object and appends it through the
' typed Add. An omitted caption defaults to the column name and an omitted alignment to Left.
Imports System.Collections.Generic
Imports System.Collections
Imports System.Windows.Forms

Namespace Data
Public Class ExplorerListColumnCollection
    Inherits CollectionBase


    ''' <summary>
    ''' Returns the new item's index, as IList.Add does.
    ''' </summary>
    Public Overloads Function Add(ByVal value As ExplorerListColumn) As Integer
        Return MyBase.List.Add(value)
    End Function

    Public Overloads Function Add(ByVal column As String, ByVal width As Double, ByVal filterColumnType As FilterColumnTypes) As Integer
        Return Add(column, column, width, HorizontalAlignment.Left, filterColumnType)
    End Function

    Public Overloads Function Add(ByVal column As String, ByVal width As Double, ByVal alignment As Windows.Forms.HorizontalAlignment, ByVal filterColumnType As FilterColumnTypes) As Integer
        Return Add(column, column, width, alignment, filterColumnType)
    End Function


    Public Overloads Function Add(ByVal column As String, ByVal caption As String, ByVal width As Double, ByVal filterColumnType As FilterColumnTypes) As Integer
        Return Add(column, caption, width, HorizontalAlignment.Left, filterColumnType)
    End Function
    ''' <summary>
    ''' CInt rounds rather than truncates, using banker's rounding at .5, so 150.5 becomes 150 and
    ''' 151.5 becomes 152.
    ''' </summary>
    Public Overloads Function Add(ByVal column As String, ByVal caption As String, ByVal width As Double, ByVal alignment As Windows.Forms.HorizontalAlignment, ByVal filterColumnType As FilterColumnTypes) As Integer
        Dim c As New ExplorerListColumn
        With c
            .Column = column
            .Width = CInt(width)
            .Caption = caption
            .Alignment = alignment
            .FilterColumnType = filterColumnType
        End With
        Return Add(c)
    End Function

    ''' <summary>
    ''' The getter casts the stored object back to ExplorerListColumn; an index outside 0 to Count-1
    ''' throws ArgumentOutOfRangeException.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As ExplorerListColumn
        Get
            Return CType(MyBase.List.Item(index), ExplorerListColumn)
        End Get
        Set(ByVal value As ExplorerListColumn)
            MyBase.List.Item(index) = value
        End Set
    End Property

    Public Overloads Sub Insert(ByVal index As Integer, ByVal value As ExplorerListColumn)
        MyBase.List.Insert(index, value)
    End Sub


    ''' <summary>
    ''' Returns -1 when the column isn't present; matching uses Equals, which this class doesn't
    ''' override, so it compares references.
    ''' </summary>
    Public Overloads Function IndexOf(ByVal value As ExplorerListColumn) As Integer
        Return MyBase.List.IndexOf(value)
    End Function
End Class
End Namespace
