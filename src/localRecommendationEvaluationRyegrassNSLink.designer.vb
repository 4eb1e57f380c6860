#Region "SoilMate"
Imports SoilMate.Recommendation

Public Class RyegrassNSLink

    Private m_localRecommendationEvaluation As localRecommendationEvaluation
    Public PastureUtilisaton(11) As Integer?
    Public RequiredBiomass(11) As Integer?
    Public GreenFeed(11) As Integer?

    Public Sub New(ByVal localRecommendationEvaluation As localRecommendationEvaluation)
        m_localRecommendationEvaluation = localRecommendationEvaluation
    End Sub

    Public Sub Load()
        For Each recommendationEvaluationRyegrassNSLink As SoilMate.Recommendation.localRecommendationEvaluationRyegrassNSLink In m_localRecommendationEvaluation.Extra.localRecommendationEvaluationRyegrassNSLinkCollection
            Dim index As Integer = recommendationEvaluationRyegrassNSLink.Month - 1
            Select Case index
                Case 0 To 11
                    Me.PastureUtilisaton(index) = recommendationEvaluationRyegrassNSLink.PastureUtilisaton
                    Me.RequiredBiomass(index) = recommendationEvaluationRyegrassNSLink.RequiredBiomass
                    Me.GreenFeed(index) = recommendationEvaluationRyegrassNSLink.GreenFeed
            End Select
        Next
    End Sub

    Public Sub Save()
        For i As Integer = 0 To 11
            Dim month As Integer = i + 1
            'see if there is an existing record
            Dim recommendationEvaluationRyegrassNSLink As SoilMate.Recommendation.localRecommendationEvaluationRyegrassNSLink = m_localRecommendationEvaluation.Extra.localRecommendationEvaluationRyegrassNSLinkCollection.Where(Function(m) m.Month = month).FirstOrDefault
            If recommendationEvaluationRyegrassNSLink Is Nothing Then
                recommendationEvaluationRyegrassNSLink = New SoilMate.Recommendation.localRecommendationEvaluationRyegrassNSLink
                m_localRecommendationEvaluation.Extra.localRecommendationEvaluationRyegrassNSLinkCollection.Add(recommendationEvaluationRyegrassNSLink)
                recommendationEvaluationRyegrassNSLink.RecommendationEvaluationRyegrassNSLinkID = Nothing
                recommendationEvaluationRyegrassNSLink.Month = month
            End If
            recommendationEvaluationRyegrassNSLink.PastureUtilisaton = Me.PastureUtilisaton(i)
            recommendationEvaluationRyegrassNSLink.RequiredBiomass = Me.RequiredBiomass(i)
            recommendationEvaluationRyegrassNSLink.GreenFeed = Me.GreenFeed(i)
        Next
    End Sub

    Public ReadOnly Property NStatus() As Integer?
        Get
            If m_localRecommendationEvaluation.Extra.EvaluationModelCSBPBNSSoil IsNot Nothing Then
                Return CInt(m_localRecommendationEvaluation.Extra.EvaluationModelCSBPBNSSoil.CSBPBNSSoil.NINDEX())
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property SStatus() As Integer?
        Get
            If m_localRecommendationEvaluation.Extra.EvaluationModelCSBPBNSSoil IsNot Nothing Then
                Return m_localRecommendationEvaluation.Extra.EvaluationModelCSBPBNSSoil.CSBPBNSSoil.S_STATUS()
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public Overrides Function ToString() As String
        If m_localRecommendationEvaluation Is Nothing Then
            Return "Unknown"
        End If
        Return m_localRecommendationEvaluation.PaddockSection.PaddockSectionName
    End Function

    Public Function FeedShortage(ByVal Month As Integer) As Integer
        'returns Kg/Ha
        If Not (Me.RequiredBiomass(Month) IsNot Nothing And Me.GreenFeed(Month) IsNot Nothing) Then
            Return 0
        End If
        Dim Shortage As Integer = RequiredBiomass(Month).Value - Me.GreenFeed(Month).Value
        If Shortage > 0 Then
            Return Shortage
        End If
        Return 0
    End Function

    Public Function NRecommendation(ByVal Month As Integer) As Integer
        'returns kg/Ha
        Dim Converter As Double = NConverter(Month)
        Dim Shortage As Integer = FeedShortage(Month)
        If Shortage > 0 And Converter <> 0 Then
            Return CInt(Math.Round(Shortage / Converter))
        End If
        Return 0
    End Function

    Public Function NRecommendationTotal() As Integer
        'returns kg/Ha
        Dim Result As Integer
        For i As Integer = 0 To 11
            Result += NRecommendation(i)
        Next
        Return Result
    End Function

    Public Function SRecommendation(ByVal Month As Integer) As Integer
        'returns kg/Ha
        Dim Result As Integer
        Dim status As Integer? = Me.SStatus
        If status Is Nothing Then
            Return Result
        End If
        If status.Value < 11 Then
            Result = CInt(Math.Round(Me.NRecommendation(Month) / 4))
        Else
            Result = CInt(Math.Round(Me.NRecommendation(Month) / 9))
        End If
        Return Result
    End Function

    Public Function SRecommendationTotal() As Integer
        'returns kg/Ha
        Dim Result As Integer
        For i As Integer = 0 To 11
            Result += SRecommendation(i)
        Next
        Return Result
    End Function

    Private Function NConverter(ByVal Month As Integer) As Double
        'returns the usable N per Kg of Biomass
        Dim Status As Integer? = Me.NStatus
        If Me.PastureUtilisaton(Month) Is Nothing OrElse Status Is Nothing Then
            Return 0
        End If
        If Status.Value < 11 Then
            Return 35 * (Me.PastureUtilisaton(Month).Value / 100) * 0.4
        ElseIf Status.Value < 22 Then
            Return 35 * (Me.PastureUtilisaton(Month).Value / 100) * 0.6
        ElseIf Status.Value < 31 Then
            Return 35 * (Me.PastureUtilisaton(Month).Value / 100) * 0.8
        Else
            Return 35 * (Me.PastureUtilisaton(Month).Value / 100)
        End If
    End Function

End Class

Public Class RyegrassNSLinkNode

    Public NodeType As NodeTypes
    Public RyegrassNSLink As RyegrassNSLink

    Public Enum NodeTypes
        Caption = 0
        PastureUtilisation = 1
        RequiredBiomass = 2
        GreenFeed = 3
        NRecommendation = 4
        SRecommendation = 5
    End Enum

End Class
#End Region
