' Keeps TableValue entries in insertion order, alongside a Hashtable indexed by TableID for direct
' lookup; each TableID is stored only once.
Imports System.Collections

Namespace Merge
Public Class TableValueCollection
    Inherits System.Collections.CollectionBase

    Private m_idCollection As Hashtable = New Hashtable

    Public Sub Add(ByVal TableID As Long, ByVal ParentID As Long, ByVal TableName As String, ByVal ImportObject As Object)
        Add(New TableValue(TableID, ParentID, TableName, ImportObject))
    End Sub

    ''' <summary>
    ''' Returns True and ignores the value when its TableID is already indexed; otherwise appends
    ''' and indexes it, returning False.
    ''' </summary>
    Public Function Add(ByVal value As TableValue) As Boolean
        ' Check first if value already exists
        If m_idCollection.ContainsKey(value.TableID) Then
            Return True
        Else
            ' Not duplicated so add
            List.Add(value)
            m_idCollection.Add(value.TableID, value)
            Return False
        End If

    End Function

    Default Public Property Item(ByVal index As Integer) As TableValue
        Get
            Return CType(Me.List.Item(index), Merge.TableValue)
        End Get
        Set(ByVal Value As TableValue)
            ' The index entry is removed only when it still points at the replaced object, and the
            ' new value is indexed only if its TableID is free.
            Dim oldValue As TableValue = CType(List.Item(index), TableValue)
            If m_idCollection.Item(oldValue.TableID) Is oldValue Then m_idCollection.Remove(oldValue.TableID)
            List.Item(index) = Value
            If Not m_idCollection.ContainsKey(Value.TableID) Then m_idCollection.Add(Value.TableID, Value)
        End Set
    End Property

    Public Function getTableID(ByVal TableID As Long) As TableValue
        ' Returns Nothing for an unknown TableID.
        Return CType(m_idCollection.Item(TableID), TableValue)
    End Function

End Class

End Namespace
