Namespace Recommendation

	Public Enum BlendApplicationTypes '(This is the BlendScoreType gridtable)
		''' <summary>
		''' Values start at 1, so 0 is not a member and shows an unset value.
		''' </summary>
		SolidDry = 1
		SolidSoluble = 2
		Liquid = 3
	End Enum

End Namespace
