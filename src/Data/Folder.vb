' Groups a list of captioned child explorer nodes under one folder node, which has no record of
' its own to load, save or delete. Children are registered with addNode, and each child's position
' in that list is the ID it is given. getListRows shows one row per child, with its caption and
' how many rows it lists. getChildNode turns a selected row ID back into the child. Children must
' be added before the folder is listed or navigated.
Imports SoilMate.Common

Namespace Data
Public Class Folder
    Inherits Explorer

    ''' <summary>
    ''' Holds Node entries in the order they were added. A node's index here is the ID that
    ''' getListRows shows and getChildNode accepts.
    ''' </summary>
    Private m_nodes As New ArrayList
    Private m_sortColumn As String = ""
    Private m_sortSequence As SortSequences = SortSequences.Ascending
    ' *************************************************************
    ' subtypes

    Private Class Node
        Public NodeCaption As String
        Public NodeObject As Explorer
    End Class

    ' *************************************************************
    ' constructors
    Sub New(ByVal keyColumn As String, ByVal keyID As Int64)
        m_keyColumn = keyColumn
        m_keyID = keyID

        InitialisePopupMenuItems()
    End Sub

    Protected Sub InitialisePopupMenuItems()
        ' Removes the default add, edit and delete popup items, so the menu does not offer
        ' operations that the detail methods below always reject.
        RemoveDefaultAddMenuItem()
        RemoveDefaultEditMenuItem()
        RemoveDefaultDeleteMenuItem()
    End Sub

    Sub addNode(ByVal nodeCaption As String, ByVal nodeObject As Explorer)
        Dim node As New Node
        node.NodeCaption = nodeCaption
        node.NodeObject = nodeObject

        ' The new node's index equals the count before adding. The first node added gets ID 0 and
        ' the third gets ID 2.
        m_nodes.Add(node)
    End Sub

    ' *************************************************************
    ' object properties

    Public Overrides ReadOnly Property ID() As Integer
        Get
            Return 0
        End Get
    End Property

    ' *************************************************************
    ' object handling routines

    Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Int64) As System.Windows.Forms.Form
        ' loadDetail always fails and sets m_lastError, so callers get Nothing and can read the
        ' reason from the error.
        If loadDetail(editMode, nodeID) = False Then
            Return Nothing
        End If

        Return Nothing
    End Function

    Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Int64) As Boolean
        m_lastError = "Function not supported"
        Return False
    End Function

    Public Overrides Function updateDetail(Optional ByVal transaction As SqlClient.SqlTransaction = Nothing) As Boolean
        m_lastError = "Function not supported"
        Return False
    End Function

    Public Overrides Function deleteDetail(ByVal IDCollection As System.Collections.Generic.List(Of Integer), Optional ByVal transaction As SqlClient.SqlTransaction = Nothing) As Boolean
        Return False
    End Function

    ' *************************************************************
    ' object specific properties

    Public Overrides ReadOnly Property NodeName() As String
        Get
            Return "Folder"
        End Get
    End Property

    Public Overrides ReadOnly Property NodeKeyName() As String
        Get
            Return "ID"
        End Get
    End Property

    Public Overrides Function getChildNode(ByVal nodeID As Int64) As Explorer
        ' nodeID must be an ID from getListRows, in the range 0 to count-1. Any other value makes
        ' the ArrayList indexer throw.
        Return CType(m_nodes(CInt(nodeID)), Node).NodeObject
    End Function

    Public Overrides Function getColumnID() As String
        Return NodeKeyName()
    End Function

    Public Overrides Function getColumnName() As String
        Return "Folder"
    End Function

    Public Overrides Function defaultListColumns() As ExplorerListColumnCollection
        Dim columns As New ExplorerListColumnCollection
        With columns
            ' These names match the Folder and Items columns built by getListRows.
            .Add("Folder", 150, FilterColumnTypes.Invalid)
            .Add("Items", 50, FilterColumnTypes.Invalid)
        End With

        Return columns
    End Function

    Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection
        Return defaultListColumns()
    End Function

    Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)
        ' nothing required
    End Sub

    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As System.Data.DataTable
        Dim table As New DataTable
        table.Columns.Add("ID", GetType(System.Int64))
        table.Columns.Add("Folder", GetType(String))
        table.Columns.Add("Items", GetType(System.Int64))
        For Each node As Node In m_nodes
            Dim row As DataRow = table.NewRow
            ' Each addNode call creates a new Node instance, so IndexOf finds this node's own
            ' position even when two captions or child objects are the same.
            row(0) = m_nodes.IndexOf(node)
            row(1) = node.NodeCaption

            ' The filter is passed on to each child, so Items counts only the child's rows that
            ' match it. If the child returns Nothing, Items is left as DBNull.
            Dim rows As DataTable = node.NodeObject.getListRows(ExplorerFilter)
            If rows IsNot Nothing Then row(2) = rows.Rows.Count

            table.Rows.Add(row)
        Next

        Return table
    End Function

    Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)
    End Sub

End Class
End Namespace
