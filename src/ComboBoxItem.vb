''' <summary>
''' A combo box entry carrying a value with the text it shows.
''' </summary>
Public Class ComboBoxItem

    Private m_value As String
    Private m_text As String

    ''' <summary>
    ''' The text doubles as the value until Value is set.
    ''' </summary>
    Public Sub New(ByVal Text As String)
        m_value = Text
        m_text = Text
    End Sub

    Public Sub New(ByVal Value As String, ByVal Text As String)
        m_value = Value
        m_text = Text
    End Sub

    Public Property Value() As String
        Get
            Return m_value
        End Get
        Set(ByVal value As String)
            m_value = value
        End Set
    End Property

    Public Property Text() As String
        Get
            Return m_text
        End Get
        Set(ByVal value As String)
            m_text = value
        End Set
    End Property

    ''' <summary>
    ''' A combo box shows the item through ToString.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return m_text
    End Function

End Class
