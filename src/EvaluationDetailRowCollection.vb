''' <summary>
''' A typed CollectionBase list of EvaluationDetailRow. Add is private, so new rows come from
''' AddRow, or are placed through Insert or the indexer. AddRow pairs an EvaluationDetails value
''' with display text. When no text is given, it uses the value's ToString with underscores turned
''' into spaces, so a name such as Soil_Test reads "Soil Test".
''' </summary>
Public Class EvaluationDetailRowCollection
    Inherits System.Collections.CollectionBase

    Private Function Add(value As EvaluationDetailRow) As Integer
        Return List.Add(value)
    End Function
    Default Public Property Item(index As Integer) As EvaluationDetailRow
        Get
            Return DirectCast(List.Item(index), EvaluationDetailRow)
        End Get
        Set(value As EvaluationDetailRow)
            List.Item(index) = value
        End Set
    End Property
    Public Sub Insert(index As Integer, value As EvaluationDetailRow)
        List.Insert(index, value)
    End Sub
    Public Function IndexOf(value As EvaluationDetailRow) As Integer
        Return List.IndexOf(value)
    End Function

    Public Function AddRow(ByVal EvaluationDetail As EvaluationDetails, Optional ByVal Text As String = Nothing) As EvaluationDetailRow
        Dim oEvaluationDetailRow As New EvaluationDetailRow
        oEvaluationDetailRow.EvaluationDetail = EvaluationDetail
        oEvaluationDetailRow.Text = If(Text Is Nothing, EvaluationDetail.ToString.Replace("_", " "), Text)
        Add(oEvaluationDetailRow)
        Return oEvaluationDetailRow
    End Function
End Class

Public Class EvaluationDetailRow
    Public EvaluationDetail As EvaluationDetails
    Public Text As String
End Class
