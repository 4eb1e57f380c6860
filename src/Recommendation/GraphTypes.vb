' Graph kinds 1 and 2; no member is 0, the value of an unset variable.
Namespace Recommendation

	Public Enum GraphTypes
		Nutrient = 1
		SoilHealth = 2
	End Enum

End Namespace
