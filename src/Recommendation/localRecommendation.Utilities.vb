' Keeps NPlan comment text within two lines of at most MaxNPlanNCommentLength characters each,
' checks whether any evaluation of this recommendation has an analyte whose actual and adjusted
' apply amounts differ, and replaces the recommendation's cycle 3 blends with copies of its cycle
' 2 blends. validateNPlanComment only warns, and truncateNPlanNLines applies the same two-line,
' per-line limit through truncateNPlanNComment.
Imports SoilMate.Linq
Namespace Recommendation
    Partial Public Class localRecommendation
        Public Shared Function validateNPlanComment(ByVal Comment As System.Windows.Forms.TextBox) As String
            ' With more than two lines this warning is returned at once, so line lengths are not
            ' checked.
            If Comment.Lines.Length > 2 Then Return "Only the first " & 2.ToString & " lines will be used in the report and only the first " & MaxNPlanNCommentLength.ToString & " characters of each line will be used"
            ' The upper bound limits the check to the first two lines; with no lines it is -1, so
            ' the loop does not run.
            For i As Integer = 0 To Math.Min(1, Comment.Lines.Length - 1)
                If Comment.Lines(i).Length > MaxNPlanNCommentLength Then
                    Return "Comments lines will be limited to the first " & MaxNPlanNCommentLength.ToString & " characters"
                End If
            Next
            ' Nothing means there is no warning to show.
            Return Nothing
        End Function
        Public Shared Function truncateNPlanNLines(ByVal Lines As String) As String
            ' A TextBox splits the text into lines the same way as the control that
            ' validateNPlanComment inspects, so both see the same lines.
            Using c As New TextBox
                With c
                    .Text = Lines
                    Select Case .Lines.Length
                        Case Is = 0 : Return Nothing
                        Case Is = 1 : Return truncateNPlanNComment(.Lines(0))
                        ' Lines after the second are dropped, and the two kept lines are joined
                        ' with vbNewLine.
                        Case Else : Return truncateNPlanNComment(.Lines(0)) & vbNewLine & truncateNPlanNComment(.Lines(1))
                    End Select
                End With
            End Using
        End Function
        Public Function hasOverwrite() As Boolean
            Dim q = False
            With New SoilMate_LinqDataContext(g_connectionString)
                For Each Evaluation As localRecommendationEvaluation In m_localRecommendationEvaluationCollection
                    Dim RecommendationEvaluationID As Integer = Evaluation.RecommendationEvaluationID
                    ' Each evaluation gets its own query for analyte rows whose ActualApplyAmount
                    ' differs from AdjustedApplyAmount.
                    Dim RecommendationEvaluationAnalyteRecords = (From x In .RecommendationEvaluationAnalytes Where x.RecommendationEvaluationID = RecommendationEvaluationID And x.ActualApplyAmount <> x.AdjustedApplyAmount).ToList
                    If Not RecommendationEvaluationAnalyteRecords Is Nothing Then
                        If RecommendationEvaluationAnalyteRecords.Count > 0 Then
                            ' The loop keeps going after a match, but q stays True once it is set.
                            q = True
                        End If
                    End If
                Next
            End With
            Return q
        End Function
        Public Shared Function truncateNPlanNComment(ByVal Comment As String, Optional ByVal MaxLength As Integer = MaxNPlanNCommentLength) As String
            If Comment Is Nothing OrElse Comment.Length = 0 Then Return Nothing
            ' The result is cut to MaxLength, or the full length if shorter: with a limit of 80, a
            ' 100-character comment keeps its first 80 characters and a 10-character one is
            ' returned whole.
            Return Comment.Substring(0, Math.Min(MaxLength, Comment.Length))
        End Function
        Private Sub MakeRatoonProductsSame()
            With New SoilMate_LinqDataContext(g_connectionString)
                ' Ordering by Sequence makes RatoonBlends.Last the highest cycle 2 sequence, which
                ' the renumbering later relies on.
                Dim RatoonBlends = (From x In .RecommendationBlends Where x.RecommendationID = m_recommendation.ID And x.Sugar_CropCycleID = 2 Order By x.Sequence Select x).ToList
                ' With no cycle 2 blends the cycle 3 blends are left as they are.
                If RatoonBlends.Count > 0 Then
                    Dim FirstRatoonBlends = (From x In .RecommendationBlends Where x.RecommendationID = m_recommendation.ID And x.Sugar_CropCycleID = 3 Select x)
                    ' FirstOrDefault gives 0 when the table has no rows.
                    Dim OtherBlendID = (From x In .OtherBlends Select ID = x.OtherBlendID).FirstOrDefault
                    Dim FPDBlendID = (From x In .FPD_Blends Select ID = x.FPDBlendID).FirstOrDefault
                    For Each b In FirstRatoonBlends
                        b.OtherBlendID = OtherBlendID
                        b.FPDBlendID = FPDBlendID
                    Next
                    .SubmitChanges()
                    ' ToList reads all the blends before any delete, and each blend's rates are
                    ' deleted and submitted before the blend itself, so no rate is left pointing
                    ' at a deleted blend.
                    For Each FirstRatoonBlend In (From x In .RecommendationBlends Where x.RecommendationID = m_recommendation.ID And x.Sugar_CropCycleID = 3 Select x).ToList
                        .RecommendationBlendRates.DeleteAllOnSubmit(From x In .RecommendationBlendRates Where x.RecommendationBlendID = FirstRatoonBlend.RecommendationBlendID Select x)
                        .SubmitChanges()
                        .RecommendationBlends.DeleteOnSubmit(FirstRatoonBlend)
                        .SubmitChanges()
                    Next
                    ' The copies are numbered after the highest cycle 2 sequence, so cycle 2
                    ' sequences 1 and 2 give copies numbered 3 and 4.
                    Dim nSequence As Integer = RatoonBlends.Last.Sequence + 1
                    For Each RatoonBlend In RatoonBlends
                        Dim NewRatoonBlend As New RecommendationBlend
                        With NewRatoonBlend
                            .ApplicationCommentID = RatoonBlend.ApplicationCommentID
                            .FPDApplicationTypeID = RatoonBlend.FPDApplicationTypeID
                            .FPDBlendID = RatoonBlend.FPDBlendID
                            .OtherBlendID = RatoonBlend.OtherBlendID
                            .RecommendationID = m_recommendation.ID
                            .Sequence = nSequence
                            .Sugar_CropCycleID = 3
                            .TimingCommentID = RatoonBlend.TimingCommentID
                        End With
                        .RecommendationBlends.InsertOnSubmit(NewRatoonBlend)
                        ' Submitting here lets the database assign
                        ' NewRatoonBlend.RecommendationBlendID before the copied rates refer to
                        ' it.
                        .SubmitChanges()
                        ' Each rate keeps its evaluation, Selected flag and Rate, and is moved
                        ' onto the new blend.
                        For Each rate As RecommendationBlendRate In RatoonBlend.RecommendationBlendRates
                            Dim NewRecommendationBlendRate As New RecommendationBlendRate
                            With NewRecommendationBlendRate
                                .RecommendationBlendID = NewRatoonBlend.RecommendationBlendID
                                .RecommendationEvaluationID = rate.RecommendationEvaluationID
                                .Selected = rate.Selected
                                .Rate = rate.Rate
                            End With
                            .RecommendationBlendRates.InsertOnSubmit(NewRecommendationBlendRate)
                            .SubmitChanges()
                        Next
                        nSequence += 1
                    Next
                End If
            End With
        End Sub
    End Class
End Namespace
