' Compares ListView items by one column's text for sorting. Assigning the same column again flips
' m_factor between 1 and -1, which reverses every result, and Sorting reports that direction.
Imports System.Windows.Forms

Public Class ListViewItemComparer
    Implements IComparer
    Private m_column As Integer
    Private m_factor As Integer
    Private m_checked As Boolean

    Public Sub New(ByVal column As Integer, ByVal [checked] As Boolean)
        m_column = column
        m_factor = 1
        m_checked = [checked]
    End Sub

    Public Property Column() As Integer
        Get
            Return m_column
        End Get
        Set(ByVal Value As Integer)
            ' A different column keeps the current direction, and only repeating the same column
            ' flips it.
            If (m_column = Value) Then
                m_factor *= -1
            End If
            m_column = Value
        End Set
    End Property

    Public ReadOnly Property Sorting() As SortOrder
        Get
            If (m_factor = 1) Then
                Return SortOrder.Ascending
            Else
                Return SortOrder.Descending
            End If
        End Get
    End Property

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim item1 As ListViewItem = DirectCast(x, ListViewItem)
        Dim item2 As ListViewItem = DirectCast(y, ListViewItem)

        ' special case the first column, since it has checkboxes
        If (m_checked And m_column = 0) Then
            If (item1.Checked = item2.Checked) Then
                Return 0
            ElseIf (item1.Checked) Then
                Return 1 * m_factor
            Else
                Return -1 * m_factor
            End If
        End If

        Return String.Compare(item1.SubItems(m_column).Text, item2.SubItems(m_column).Text) * m_factor
    End Function

End Class
