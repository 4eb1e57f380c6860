''' <summary>
''' A test type ID with the test type's code.
''' </summary>
Public Class TestTypeIDCode(Of T1, T2)

    Private m_TestTypeID As T1
    Private m_Code As T2

    Public Sub New(ByVal TestTypeID As T1, ByVal Code As T2)
        m_TestTypeID = TestTypeID
        m_Code = Code
    End Sub

    Public ReadOnly Property TestTypeID() As T1
        Get
            Return m_TestTypeID
        End Get
    End Property

    Public ReadOnly Property Code() As T2
        Get
            Return m_Code
        End Get
    End Property

End Class
