' Holds one report section option at three levels: the built-in default passed to the constructor,
' a stored user default, and the stored current choice. The constructor reads the stored values
' from the "Recommendation" settings section under ApplicationTitle. SaveSettings writes the
' current values back, either as the current choice or, with the "User_" key prefix, as the new
' user default. reportParameterCollection.Add copies one of the default levels back into the
' current values when asked to reset, and uses Order to place the parameter.
Namespace Recommendation
Public Class ReportParameter

    ''' <summary>
    ''' Prefix that separates user-default keys from current-value keys, so a parameter named Soil
    ''' keeps its current choice under "Soil" and its user default under "User_Soil".
    ''' </summary>
    Private Const c_userDefault As String = "User_"
    Private m_name As String
    Private m_caption As String
    Private m_selected As Boolean
    Private m_defaultSelected As Boolean
    Private m_userDefaultSelected As Boolean
    Private m_printPageBreak As Boolean
    Private m_order As Integer
    ''' <summary>
    ''' Level starts at 0 and is neither read from nor written to settings.
    ''' </summary>
    Private m_level As Integer = 0
    Private m_showPageBreak As Boolean
    Private m_defaultPageBreak As Boolean
    Private m_userDefaultPageBreak As Boolean
    ''' <summary>
    ''' Child parameters; reportParameterCollection.Add clears this collection each time the
    ''' parameter is added to one.
    ''' </summary>
    Private m_reportParameterCollection As New reportParameterCollection
    Private m_userDefaultOrder As Integer

    ''' <summary>
    ''' Selected and DefaultPageBreak serve both as the built-in defaults and as the fallback
    ''' arguments for the stored keys, while both stored orders fall back to 0.
    ''' </summary>
    Public Sub New(ByVal Name As String, ByVal Caption As String, ByVal Selected As Boolean, ByVal ShowPageBreak As Boolean, ByVal DefaultPageBreak As Boolean)
        Me.m_name = Name
        Me.m_caption = Caption
        Me.m_selected = GetSettingBoolean(ApplicationTitle, "Recommendation", Me.m_name, Selected)
        ' The built-in default comes only from the argument, never from settings, so a non-user
        ' reset restores what the caller passed here.
        Me.m_defaultSelected = Selected
        Me.m_userDefaultSelected = GetSettingBoolean(ApplicationTitle, "Recommendation", ReportParameter.c_userDefault & Me.m_name, Selected)
        Me.m_printPageBreak = GetSettingBoolean(ApplicationTitle, "Recommendation", Me.m_name & "_PrintPageBreak", DefaultPageBreak)
        Me.m_order = GetSettingInteger(ApplicationTitle, "Recommendation", Me.m_name & "_Order", 0)
        ' ShowPageBreak is taken only from the argument and is never stored.
        Me.m_showPageBreak = ShowPageBreak
        Me.m_defaultPageBreak = DefaultPageBreak
        Me.m_userDefaultPageBreak = GetSettingBoolean(ApplicationTitle, "Recommendation", ReportParameter.c_userDefault & Me.m_name & "_PrintPageBreak", DefaultPageBreak)
        Me.m_userDefaultOrder = GetSettingInteger(ApplicationTitle, "Recommendation", ReportParameter.c_userDefault & Me.m_name & "_Order", 0)
    End Sub
    Public Overrides Function ToString() As String
        Return Me.m_name
    End Function
    Public ReadOnly Property Name As String
        Get
            Return Me.m_name
        End Get
    End Property
    Public Property Order As Integer
        Get
            Return Me.m_order
        End Get
        Set(ByVal value As Integer)
            Me.m_order = value
        End Set
    End Property
    Public Property Level As Integer
        Get
            Return Me.m_level
        End Get
        Set(ByVal value As Integer)
            Me.m_level = value
        End Set
    End Property
    Public ReadOnly Property Caption As String
        Get
            Return Me.m_caption
        End Get
    End Property
    Public Property ShowPageBreak As Boolean
        Get
            Return Me.m_showPageBreak
        End Get
        Set(ByVal value As Boolean)
            Me.m_showPageBreak = value
        End Set
    End Property
    Public Property Selected As Boolean
        Get
            Return Me.m_selected
        End Get
        Set(ByVal value As Boolean)
            Me.m_selected = value
        End Set
    End Property
    Public Property DefaultSelected As Boolean
        Get
            Return Me.m_defaultSelected
        End Get
        Set(ByVal value As Boolean)
            Me.m_defaultSelected = value
        End Set
    End Property
    Public Property UserDefaultSelected As Boolean
        Get
            Return Me.m_userDefaultSelected
        End Get
        Set(ByVal value As Boolean)
            Me.m_userDefaultSelected = value
        End Set
    End Property
    Public Property PrintPageBreak As Boolean
        Get
            Return Me.m_printPageBreak
        End Get
        Set(ByVal value As Boolean)
            Me.m_printPageBreak = value
        End Set
    End Property
    Public Property DefaultPageBreak As Boolean
        Get
            Return Me.m_defaultPageBreak
        End Get
        Set(ByVal value As Boolean)
            Me.m_defaultPageBreak = value
        End Set
    End Property
    Public Property UserDefaultPageBreak As Boolean
        Get
            Return Me.m_userDefaultPageBreak
        End Get
        Set(ByVal value As Boolean)
            Me.m_userDefaultPageBreak = value
        End Set
    End Property
    Public Property UserDefaultOrder As Integer
        Get
            Return Me.m_userDefaultOrder
        End Get
        Set(ByVal value As Integer)
            Me.m_userDefaultOrder = value
        End Set
    End Property
    Public ReadOnly Property ReportParameterCollection As reportParameterCollection
        Get
            Return Me.m_reportParameterCollection
        End Get
    End Property
    ''' <summary>
    ''' Writes selected, page break and order under the current keys, or under the "User_" keys when
    ''' isUserDefault is True; ShowPageBreak and Level are not saved. Example: for Soil with
    ''' isUserDefault True the keys are "User_Soil", "User_Soil_PrintPageBreak" and
    ''' "User_Soil_Order", which the constructor reads back into the user-default fields next time.
    ''' </summary>
    Public Sub SaveSettings(ByVal isUserDefault As Boolean)
        Dim name As String
        If isUserDefault Then
            name = c_userDefault & Me.m_name
        Else
            name = Me.m_name
        End If
        ' The in-memory user defaults take the current values only when saving as user default.
        If isUserDefault Then
            Me.m_userDefaultSelected = Me.m_selected
            Me.m_userDefaultPageBreak = Me.m_printPageBreak
            Me.m_userDefaultOrder = Me.m_order
        End If

        SaveSetting(ApplicationTitle, "Recommendation", name, Me.m_selected)
        SaveSetting(ApplicationTitle, "Recommendation", name & "_PrintPageBreak", Me.m_printPageBreak)
        SaveSetting(ApplicationTitle, "Recommendation", name & "_Order", Me.m_order)
    End Sub

End Class
End Namespace
