' Immutable pairing of an explorer filter type with its display description, both set only in the
' constructor.
Namespace Data
Public Class TreeFilter
    Private m_explorerFilterType As ExplorerFilterTypes
    Private m_description As String

    Public Sub New(ByVal TreeFilterType As ExplorerFilterTypes, ByVal Description As String)
        m_explorerFilterType = TreeFilterType
        m_description = Description
    End Sub

    Public ReadOnly Property ExplorerFilterType() As ExplorerFilterTypes
        Get
            Return m_explorerFilterType
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return m_description
        End Get
    End Property

    ''' <summary>
    ''' Returning the description lets list and combo box controls show the filter by its text.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Description
    End Function
End Class
End Namespace
