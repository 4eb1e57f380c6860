''' <summary>
''' Holds a lab test ID, sample ID and recommendation evaluation ID together.
''' </summary>
Public Class SSTSampleID
    Public LabTestID As Integer
    Public SampleID As Integer
    Public RecommendationEvaluationID As Integer
End Class
