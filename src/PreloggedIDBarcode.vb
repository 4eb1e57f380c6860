''' <summary>
''' A prelogged lab test ID with its barcode.
''' </summary>
Public Class PreloggedIDBarcode(Of T1, T2)

    Private m_LabTestPreloggedID As T1
    Private m_Barcode As T2

    ''' <summary>
    ''' The ID and barcode are fixed at construction. With read-only properties, neither can change
    ''' afterwards, so the pair always stays matched.
    ''' </summary>
    Public Sub New(ByVal LabTestPreloggedID As T1, ByVal Barcode As T2)
        m_LabTestPreloggedID = LabTestPreloggedID
        m_Barcode = Barcode
    End Sub

    Public ReadOnly Property LabTestPreloggedID() As T1
        Get
            Return m_LabTestPreloggedID
        End Get
    End Property

    Public ReadOnly Property Barcode() As T2
        Get
            Return m_Barcode
        End Get
    End Property

End Class
