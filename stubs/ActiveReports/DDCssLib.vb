' Stands in for ActiveReports 3 (Data Dynamics, ActiveReports3.dll): the DDCssLib style sheet classes.
Namespace Global.DDCssLib

    ''' <summary>A named CSS-like rule ("font-size: 8pt; ...") with an optional parent rule name.</summary>
    Public Class StyleSheetRule
        Public Property Text As String
        Public Property Name As String
        Public Property ParentName As String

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

        ''' <summary>The rule of that name, or Nothing.</summary>
        Public Function Find(ByVal name As String) As StyleSheetRule
            For Each r As StyleSheetRule In Me
                If String.Equals(r.Name, name, StringComparison.OrdinalIgnoreCase) Then Return r
            Next
            Return Nothing
        End Function
    End Class

End Namespace
