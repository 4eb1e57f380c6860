''' <summary>
''' A paddock ID with the paddock's name.
''' </summary>
Public Class PaddockIDName(Of T1, T2)

    Private m_PaddockID As T1
    Private m_PaddockName As T2

    ''' <summary>
    ''' Both values are set only here. The properties have no setters, so a paddock's ID and name
    ''' stay paired for the object's life.
    ''' </summary>
    Public Sub New(ByVal PaddockID As T1, ByVal PaddockName As T2)
        m_PaddockID = PaddockID
        m_PaddockName = PaddockName
    End Sub

    Public ReadOnly Property PaddockID() As T1
        Get
            Return m_PaddockID
        End Get
    End Property

    Public ReadOnly Property PaddockName() As T2
        Get
            Return m_PaddockName
        End Get
    End Property

End Class
