''' <summary>
''' A value with its code, as the test type lists project them.
''' </summary>
Public Class CodeValue(Of T1, T2)

    Private m_Value As T1
    Private m_Code As T2

    Public Sub New(ByVal Value As T1, ByVal Code As T2)
        m_Value = Value
        m_Code = Code
    End Sub

    Public ReadOnly Property Value() As T1
        Get
            Return m_Value
        End Get
    End Property

    Public ReadOnly Property Code() As T2
        Get
            Return m_Code
        End Get
    End Property

End Class
