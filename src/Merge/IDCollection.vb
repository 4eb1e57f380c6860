' Collects distinct IDs as strings and joins them into a comma-separated list, caching the joined
' text until the next Add.
Namespace Merge
Public Class IDCollection
    Private m_IDCollection As New ArrayList
    Private m_IDs As String = Nothing

    ''' <summary>
    ''' Returns True when the ID is already present and False when it is newly stored; either way
    ''' the cached joined list is discarded.
    ''' </summary>
    Public Function Add(ByVal ID As Long) As Boolean
        ' Required as the Contains function requires an Object to check against
        m_IDs = Nothing
        Dim idString As String = ID.ToString

        If m_IDCollection.Contains(ID.ToString) Then
            Return True
        Else
            m_IDCollection.Add(idString)
            Return False
        End If
    End Function

    Public ReadOnly Property Count() As Integer
        Get
            Return m_IDCollection.Count
        End Get
    End Property

    Public Function getIDs() As String
        If m_IDs Is Nothing Then
            m_IDs = String.Join(",", CType(m_IDCollection.ToArray(GetType(String)), String()))
        End If
        Return m_IDs
    End Function

End Class

End Namespace
