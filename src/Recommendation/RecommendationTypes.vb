Namespace Recommendation

	Public Enum RecommendationTypes
		''' <summary>
		''' RALTEVIA is 0, so an unset variable reads as RALTEVIA.
		''' </summary>
		RALTEVIA
		SoilMate
	End Enum

End Namespace
