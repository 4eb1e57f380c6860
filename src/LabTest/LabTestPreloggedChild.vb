' Groups per-item state for prelogged lab tests with two strongly typed lists built on
' CollectionBase. Each LabTestPreloggedChild owns a Data.LabTestPrelogged created in Prelogged
' list mode, plus flags for an attached lab result and for a matched lab test and its ID. The
' collections only add, insert, index and look up such items, casting each one back to its type on
' read.
Namespace LabTest

Public Class LabTestPreloggedChild

    ''' <summary>
    ''' Created by the field initializer for each new child, so every instance starts with its own
    ''' object rather than Nothing.
    ''' </summary>
    Public LabTestPrelogged As New Data.LabTestPrelogged(Data.LabTestPrelogged.ListModes.Prelogged)
    Public AttachedLabResult As Boolean
    Public MatchedLabTest As Boolean
    Public MatchedLabTestID As Int64

End Class

Public Class LabTestPreloggedChildCollection
    Inherits CollectionBase

    Default Public Property Item(ByVal index As Integer) As LabTestPreloggedChild
        Get
            Return CType(List(index), LabTestPreloggedChild)
        End Get
        Set(ByVal Value As LabTestPreloggedChild)
            List(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As LabTestPreloggedChild) As Integer
        ' Returns the zero-based position of the new item; CollectionBase rejects Nothing here
        ' with ArgumentNullException.
        Add = List.Add(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As LabTestPreloggedChild)
        List.Insert(index, value)
    End Sub

    Public Function IndexOf(ByVal value As LabTestPreloggedChild) As Integer
        IndexOf = List.IndexOf(value)
    End Function

End Class

Public Class LabTestPreloggedUtilCollection
    Inherits CollectionBase


    Default Public Property Item(ByVal index As Integer) As LabTestPreloggedUtil
        Get
            Return CType(List(index), LabTestPreloggedUtil)
        End Get
        Set(ByVal Value As LabTestPreloggedUtil)
            List(index) = Value
        End Set
    End Property

    Public Function add(ByVal value As LabTestPreloggedUtil) As Integer
        add = List.Add(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As LabTestPreloggedUtil)
        List.Insert(index, value)
    End Sub

    Public Function IndexOf(ByVal value As LabTestPreloggedUtil) As Integer
        IndexOf = List.IndexOf(value)
    End Function

End Class

End Namespace
