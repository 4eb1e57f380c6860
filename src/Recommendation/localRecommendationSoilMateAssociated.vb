' Links a local recommendation to one prelogged lab test and reads that test's analyte results.
' The prelogged record is loaded once, on first use of LabTestID or Barcode. The analyte rows are
' then queried by that LabTestID and cached. Both getAnalyteValue overloads hand the cached rows
' to the first evaluation of the owning localRecommendation. The item must therefore first be
' linked through localRecommendationSoilMateAssociatedCollection, and LabTestPreloggedID must be
' set.
Namespace Recommendation
Public Class localRecommendationSoilMateAssociated
    Public localRecommendation As localRecommendation
    Public localRecommendationSoilMateAssociatedCollection As localRecommendationSoilMateAssociatedCollection

    Public RecommendationSoilMateID As Integer
    Public LabTestPreloggedID As Integer
    Public SampleDepthFrom As Decimal?
    Public SampleDepthTo As Decimal?
    Public BulkDensity As Decimal?
    Public DepthWeighting As Decimal?

    ''' <summary>
    ''' Stays Nothing after any failed load or duplicate check, so each later access queries again
    ''' and may show its message again.
    ''' </summary>
    Private m_labTestAnalyteCollection As List(Of Linq.LabTestAnalyte)
    Private m_labTestPrelogged As Data.LabTestPrelogged
    Private m_dataUtil As New Data.DataUtil

    Private ReadOnly Property LabTestAnalyteCollection As List(Of Linq.LabTestAnalyte)
        Get
            If m_labTestAnalyteCollection Is Nothing Then
                Try
                    With New Linq.SoilMate_LinqDataContext(g_connectionString)
                        Me.m_labTestAnalyteCollection = (From LabTestAnalyte In .LabTestAnalytes
                            Where LabTestAnalyte.LabTestID = Me.LabTestID).ToList
                    End With
                Catch ex As Exception
                    Me.m_labTestAnalyteCollection = Nothing
                    MessageBox.Show("Error getting analyte results - " & ex.ToString, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return Nothing
                End Try
                Try
                    ' Groups rows by AnalyteID; any group with more than one row, such as two rows
                    ' for the same analyte, discards the whole result instead of picking one.
                    Dim queryResult = From LabTestAnalyte In Me.m_labTestAnalyteCollection
                        Group LabTestAnalyte By LabTestAnalyte.AnalyteID Into AnalyteGroup = Group
                        Where AnalyteGroup.Count > 1
                    Dim collection = queryResult.ToList
                    If collection.Count > 0 Then
                        MessageBox.Show("Error Analyte Results contains duplicate Analytes", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Me.m_labTestAnalyteCollection = Nothing
                        Return Nothing
                    End If
                Catch ex As Exception
                    Me.m_labTestAnalyteCollection = Nothing
                    MessageBox.Show("Error checking analyte results primary key - " & ex.Message, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return Nothing
                End Try
            End If
            Return Me.m_labTestAnalyteCollection
        End Get
    End Property

    ''' <summary>
    ''' Uses item 0 of the evaluation collection, so at least one evaluation must exist; the analyte
    ''' list passed may be Nothing after a failed load.
    ''' </summary>
    Public Function getAnalyteValue(ByVal EvalModel As EvalModels, ByVal EvalModelParameter As EvalModelParameters) As Double?
        Return Me.localRecommendation.localRecommendationEvaluationCollection.Item(0).getAnalyteValue(EvalModel, EvalModelParameter, Me.LabTestAnalyteCollection)
    End Function

    Public Function getAnalyteValue(ByVal AnalyteID As System.Int64) As Double?
        ' CInt narrows the ID to Integer and throws OverflowException for values outside that
        ' range.
        Return Me.localRecommendation.localRecommendationEvaluationCollection.Item(0).getAnalyteValue(CInt(AnalyteID), Me.LabTestAnalyteCollection)
    End Function

    Public ReadOnly Property LabTestID As Int64
        Get
            Me.getLabTestPrelogged()
            Return Me.m_labTestPrelogged.LabTestID.Value
        End Get
    End Property
    Public ReadOnly Property Barcode As String
        Get
            Me.getLabTestPrelogged()
            Return Me.m_labTestPrelogged.Barcode
        End Get
    End Property
    Private Sub getLabTestPrelogged()
        ' Loaded once and never reset, so changing LabTestPreloggedID afterwards does not change
        ' LabTestID or Barcode.
        If Me.m_labTestPrelogged Is Nothing Then
            Me.m_labTestPrelogged = New Data.LabTestPrelogged(Data.LabTestPrelogged.ListModes.Prelogged)
            Me.m_labTestPrelogged.loadDetail(Data.EditModes.Edit, Me.LabTestPreloggedID)
        End If
    End Sub

End Class
End Namespace
