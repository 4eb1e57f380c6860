''' <summary>
''' A key and a name kept together, e.g. a lab's ID and name for the Lab Label menu
''' (form_MainRibbon.loadLabLabel).
''' </summary>
Public Class LabIDName(Of K, V)

    Private m_labID As K
    Private m_labName As V

    Public Sub New(ByVal LabID As K, ByVal LabName As V)
        m_labID = LabID
        m_labName = LabName
    End Sub

    Public ReadOnly Property LabID() As K
        Get
            Return m_labID
        End Get
    End Property

    Public ReadOnly Property LabName() As V
        Get
            Return m_labName
        End Get
    End Property

End Class
