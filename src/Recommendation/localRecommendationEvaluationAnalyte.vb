' Holds one analyte's result together with its actual and adjusted status, apply amount and
' comment (plus numbered variants 2 to 5) for an evaluation scenario, and turns a status number
' into a graph range description or colour. A status is first bucketed into a graph range ID by
' getGraphRangeID, that ID is looked up in the enterprise analyte collection, and the enterprise
' analyte's GraphType chooses the soil-health or nutrient text or colour. When any lookup fails,
' the result falls back to an empty string or white.
Namespace Recommendation
Public Class localRecommendationEvaluationAnalyte
	Public recommendationEvaluationAnalyteID As Long
	Public analyteID As Long
	Public analyteSource As AnalyteSources
	Public evalModelIOMode As EvalModelIOModes = EvalModelIOModes.IO
	''' <summary>
	''' Fields declared without a type are Object, so they may hold Nothing, numbers or strings,
	''' which is why getGraphRangeID takes an untyped parameter.
	''' </summary>
	Public analyteResult
	Public actualAnalyteStatus
	Public actualApplyAmount
	Public actualComment
	Public adjustedAnalyteStatus
	Public adjustedApplyAmount
	Public adjustedComment
	Public actualAnalyteStatus2
	Public actualAnalyteStatus3
	Public actualApplyAmount2
	Public actualApplyAmount3
	Public actualComment2
	Public actualComment3
	Public adjustedAnalyteStatus2
	Public adjustedAnalyteStatus3
	Public adjustedApplyAmount2
	Public adjustedApplyAmount3
	Public adjustedComment2
	Public adjustedComment3
	Public actualAnalyteStatus4
	Public actualAnalyteStatus5
	Public actualApplyAmount4
	Public actualApplyAmount5
	Public actualComment4
	Public actualComment5
	Public adjustedAnalyteStatus4
	Public adjustedAnalyteStatus5
	Public adjustedApplyAmount4
	Public adjustedApplyAmount5
	Public adjustedComment4
	Public adjustedComment5
	
	Private m_localRecommendationEvaluationScenario As localRecommendationEvaluationScenario
	Private m_enterpriseAnalyteCollection As EnterpriseAnalyteCollection
	
	Sub New(ByVal localRecommendationEvaluationScenario As localRecommendationEvaluationScenario)
		m_localRecommendationEvaluationScenario = localRecommendationEvaluationScenario
		' The scenario must already be linked to its evaluation and recommendation, because this
		' chain is dereferenced here and the collection is kept for all later lookups.
		m_enterpriseAnalyteCollection = m_localRecommendationEvaluationScenario.localRecommendationEvaluation.localRecommendation.EnterpriseAnalyteCollection
	End Sub
	
	Public ReadOnly Property localRecommendationEvaluationScenario() As localRecommendationEvaluationScenario
		Get
			localRecommendationEvaluationScenario = m_localRecommendationEvaluationScenario
		End Get
	End Property
	
	Public ReadOnly Property actualAnalyteStatusDesc() As String
		Get
			actualAnalyteStatusDesc = getAnalyteStatusDesc(actualAnalyteStatus)
		End Get
	End Property
	
	Public ReadOnly Property adjustedAnalyteStatusDesc() As String
		Get
			adjustedAnalyteStatusDesc = getAnalyteStatusDesc(adjustedAnalyteStatus)
		End Get
	End Property
	
	Public ReadOnly Property actualAnalyteStatusColour() As Color
		Get
			actualAnalyteStatusColour = getAnalyteStatusColour(actualAnalyteStatus)
		End Get
	End Property
	
	Public ReadOnly Property adjustedAnalyteStatusColour() As Color
		Get
			adjustedAnalyteStatusColour = getAnalyteStatusColour(adjustedAnalyteStatus)
		End Get
	End Property
	
	Public ReadOnly Property actualGraphRangeID() As Integer
		Get
			actualGraphRangeID = getGraphRangeID(actualAnalyteStatus)
		End Get
	End Property
	
	Public ReadOnly Property adjustedGraphRangeID() As Integer
		Get
			adjustedGraphRangeID = getGraphRangeID(adjustedAnalyteStatus)
		End Get
	End Property
	
	Public Function getAnalyteStatusDesc(ByVal AnalyteStatus) As String
		
		' The path is status to range ID to description, so statuses 11 to 20 share one
		' description.
		getAnalyteStatusDesc = getGraphRangeDesc(getGraphRangeID(AnalyteStatus))
		
	End Function
	
	Private Function getGraphRangeDesc(ByVal GraphRangeID As Integer) As String
		
		Dim l_enterpriseAnalyte As EnterpriseAnalyte
		Dim l_graphRange As GraphRange
		
		l_enterpriseAnalyte = getEnterpriseAnalyte()
		
		' No enterprise analyte for this analyteID means the graph type is unknown, so an empty
		' description is returned before the range is looked up.
		If l_enterpriseAnalyte Is Nothing Then
			getGraphRangeDesc = String.Empty
			Exit Function
		End If
		
		l_graphRange = m_enterpriseAnalyteCollection.getGraphRange(GraphRangeID)
		
		If l_graphRange Is Nothing Then getGraphRangeDesc = String.Empty : Exit Function
		
		Select Case l_enterpriseAnalyte.GraphType
			Case GraphTypes.SoilHealth
				getGraphRangeDesc = l_graphRange.SoilHealthDescription
			Case GraphTypes.Nutrient
				getGraphRangeDesc = l_graphRange.NutrientDescription
			Case Else
				getGraphRangeDesc = String.Empty
		End Select
		
	End Function
	
	Public Function getEnterpriseAnalyte() As EnterpriseAnalyte
		' The enterprise collection is keyed by analyteID, and callers here treat a Nothing result
		' as "no analyte".
		getEnterpriseAnalyte = m_enterpriseAnalyteCollection.Item(analyteID)
	End Function
	
	Public Function getAnalyteStatusColour(ByVal AnalyteStatus) As Color
		
		getAnalyteStatusColour = getGraphRangeColour(getGraphRangeID(AnalyteStatus))
		
	End Function
	
	Public Function getGraphRangeColour(ByVal GraphRangeID As Integer) As Color
		
		Dim l_enterpriseAnalyte As EnterpriseAnalyte
		Dim l_graphRange As GraphRange
		
		l_graphRange = m_enterpriseAnalyteCollection.getGraphRange(GraphRangeID)
		
		' Unlike the description lookup, the range is checked before the analyte, but a missing
		' range or analyte gives white either way.
		If l_graphRange Is Nothing Then getGraphRangeColour = Color.White : Exit Function
		
		l_enterpriseAnalyte = getEnterpriseAnalyte()
		
		If l_enterpriseAnalyte Is Nothing Then getGraphRangeColour = Color.White : Exit Function
		
		Select Case l_enterpriseAnalyte.GraphType
			Case GraphTypes.SoilHealth
				getGraphRangeColour = l_graphRange.SoilHealthColour
			Case GraphTypes.Nutrient
				getGraphRangeColour = l_graphRange.NutrientColour
			Case Else
				getGraphRangeColour = Color.White
		End Select
		
	End Function
	
	''' <summary>
	''' Shared, so a range ID can be computed for any status without an analyte instance.
	''' </summary>
	Public Shared Function getGraphRangeID(ByVal AnalyteStatus) As Integer
		
		Dim l_GraphRangeID As Integer
		
		Try
			' Nothing concatenated with "" gives "", so Nothing, blank and zero all map to range
			' 0. A non-numeric string throws on the comparison with 0 and is caught below.
			If (AnalyteStatus & "") = "" OrElse AnalyteStatus = 0 Then
				getGraphRangeID = 0
				Exit Function
			End If
			
			' Statuses fall into bands of ten: 10 gives 9\10+1 = 1, 11 gives 2, 23 gives 22\10+1 =
			' 3, and 57 gives 6, which is clamped to 5.
			l_GraphRangeID = (AnalyteStatus - 1) \ 10 + 1
			' Only statuses low enough to make the quotient negative reach this branch; for
			' example, -15 gives -16\10+1 = 0.
			If l_GraphRangeID < 1 Then
				getGraphRangeID = 0
			ElseIf l_GraphRangeID > 5 Then 
				getGraphRangeID = 5
			Else
				getGraphRangeID = l_GraphRangeID
			End If
		Catch
			' Any conversion or arithmetic failure is treated as "no range" rather than raised.
			getGraphRangeID = 0
		End Try
		
	End Function
End Class
End Namespace
