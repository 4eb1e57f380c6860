' Keeps ReportParameter items ordered by Order, with Add optionally resetting an item to a default
' level first.
Namespace Recommendation
Public Class reportParameterCollection
    Inherits CollectionBase

    Public Overloads Sub Add(ByVal value As ReportParameter, ByVal ResetDefault As Boolean, ByVal isUserDefault As Boolean)
        Dim newOrder As Integer
        value.ReportParameterCollection.Clear()
        If ResetDefault Then
            If isUserDefault Then
                value.Selected = value.UserDefaultSelected
                value.PrintPageBreak = value.UserDefaultPageBreak
                value.Order = value.UserDefaultOrder
            Else
                ' A built-in reset restores selection and page break but leaves Order unchanged.
                value.Selected = value.DefaultSelected
                value.PrintPageBreak = value.DefaultPageBreak
            End If
        End If
        ' And binds tighter than Or, so a built-in reset or an empty list appends in call order;
        ' otherwise the item goes before the first item with a greater Order. Example: with orders
        ' 1, 3, 3, a new order 2 lands at index 1 and a new order 3 is appended.
        If ResetDefault And Not isUserDefault Or Me.List.Count = 0 Then
            MyBase.List.Add(value)
        Else
            newOrder = 0
            For Each p As ReportParameter In MyBase.List
                If value.Order < p.Order Then
                    ' Returning right after the insert keeps the loop from going on over the
                    ' changed list.
                    MyBase.List.Insert(newOrder, value)
                    Return
                Else
                    newOrder += 1
                End If
            Next
            MyBase.List.Add(value)
        End If

    End Sub

    Default Public Property Item(ByVal index As Integer) As ReportParameter
        Get
            Return CType(MyBase.List(index), ReportParameter)
        End Get
        Set(ByVal value As ReportParameter)
            MyBase.List(index) = value
        End Set
    End Property
End Class
End Namespace
