' Keeps a typed list of evaluations for one recommendation. Add and Insert give each evaluation
' back-references to this collection and to the owning recommendation before storing it, so
' analytes created under it can reach the recommendation's enterprise analyte collection.
Namespace Recommendation
Public Class localRecommendationEvaluationCollection
	Inherits CollectionBase
	Private m_localRecommendation As localRecommendation
	
	Sub New(ByVal localRecommendation As localRecommendation)
		m_localRecommendation = localRecommendation
	End Sub
	
	Public Function Add(ByVal value As localRecommendationEvaluation) As Integer
		updateLinks(value)
		Add = List.Add(value)
	End Function
	
	Default Public Property Item(ByVal index As Integer) As localRecommendationEvaluation
		Get
			Item = List.Item(index)
		End Get
		Set(ByVal value As localRecommendationEvaluation)
			' The setter skips updateLinks, so an evaluation assigned here keeps its previous
			' back-references.
			List.Item(index) = value
		End Set
	End Property
	
	Public Sub Insert(ByVal index As Integer, ByVal value As localRecommendationEvaluation)
		updateLinks(value)
		List.Insert(index, value)
	End Sub
	
	Public Function IndexOf(ByVal value As localRecommendationEvaluation) As Integer
		IndexOf = List.IndexOf(value)
	End Function
	
	Private Sub updateLinks(ByVal value As localRecommendationEvaluation)
		' Both links are overwritten, so adding an evaluation to this collection moves its
		' references here.
		value.localRecommendationEvaluationCollection = Me
		value.localRecommendation = m_localRecommendation
	End Sub
	
	Public ReadOnly Property localRecommendation() As localRecommendation
		Get
			localRecommendation = m_localRecommendation
		End Get
	End Property
End Class
End Namespace
