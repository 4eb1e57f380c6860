''' <summary>
''' An ID with its description, as the reference lists project them for the combo boxes.
''' </summary>
Public Class IDDescription(Of T1, T2)

    Private m_ID As T1
    Private m_Description As T2

    Public Sub New(ByVal ID As T1, ByVal Description As T2)
        m_ID = ID
        m_Description = Description
    End Sub

    Public ReadOnly Property ID() As T1
        Get
            Return m_ID
        End Get
    End Property

    Public ReadOnly Property Description() As T2
        Get
            Return m_Description
        End Get
    End Property

End Class
