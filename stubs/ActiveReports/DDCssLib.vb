' Stands in for ActiveReports 3 (Data Dynamics, ActiveReports3.dll): the DDCssLib style sheet classes.
Namespace Global.DDCssLib

    ''' <summary>A named CSS-like rule ("font-size: 8pt; ...") with an optional parent rule name.</summary>
    Public Class StyleSheetRule
        Friend ReadOnly Text As String
        Friend ReadOnly Name As String
        Friend ReadOnly ParentName As String

        Public Sub New(ByVal text As String, ByVal name As String)
            Me.New(text, name, "")
        End Sub

        Public Sub New(ByVal text As String, ByVal name As String, ByVal parentName As String)
            Me.Text = text
            Me.Name = name
            Me.ParentName = parentName
        End Sub
    End Class

    Public Class StyleSheet
        Inherits List(Of StyleSheetRule)
    End Class

End Namespace
