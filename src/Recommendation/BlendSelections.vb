Imports SoilMate.Recommendation
Namespace Recommendation

	Public Enum BlendSelectionModes '(This enum is correlated to the BlendSelectionModeID in gridtable BlendSelection)
		''' <summary>
		''' The explicit values 0 to 4 must stay equal to the stored mode IDs, so these members must
		''' not be renumbered.
		''' </summary>
		Choose_a_fertilizer = 0
		Choose_a_fertilizer_and_optimise_rate = 1
		Optimise_fertilizer_and_rate = 2
		Choose_a_product_Other_Products_List = 3
		Optimise_Other_Product = 4
	End Enum

	Public Enum BlendSelections '(This information is saved in the Selectionmode field in the RecommendationHeader table)
		''' <summary>
		''' None is 0, which is also the default of an unset variable.
		''' </summary>
		None = 0
		FPDBlend = 1
		OtherBlend = 2
	End Enum

End Namespace
