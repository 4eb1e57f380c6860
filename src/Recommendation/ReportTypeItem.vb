' Pairs a ReportTypes value with the text shown for it, using the enum member's name when no text
' is supplied.
Namespace Recommendation
Public Class ReportTypeItem
    Private m_reportType As ReportTypes
    Private m_reportTypeText As String = Nothing

    Public Sub New(ByVal ReportType As ReportTypes)
        Me.m_reportType = ReportType
        Me.m_reportTypeText = Me.m_reportType.ToString
    End Sub
    ''' <summary>
    ''' The text is stored exactly as given, including Nothing.
    ''' </summary>
    Public Sub New(ByVal ReportType As ReportTypes, ByVal Text As String)
        Me.m_reportType = ReportType
        Me.m_reportTypeText = Text
    End Sub
    Public ReadOnly Property Value As ReportTypes
        Get
            Return Me.m_reportType
        End Get
    End Property
    Public ReadOnly Property Text As String
        Get
            Return Me.m_reportTypeText
        End Get
    End Property
End Class
End Namespace
