' Whether an analyte is added (0, the value when unset) or updated (1).
Namespace Recommendation

	Public Enum AnalyteUpdateModes
		Add
		Update
	End Enum

End Namespace
