' Holds one month's nullable ID, pasture utilisation, required biomass and green-feed values.
Namespace Recommendation
Public Class localRecommendationEvaluationRyegrassNSLink
	Public RecommendationEvaluationRyegrassNSLinkID As Integer?, _
	Month As Integer, PastureUtilisaton, RequiredBiomass, GreenFeed As Integer?
End Class
End Namespace
