' Analyte value sources numbered from 0; an unset value reads as EvalModel.
Namespace Recommendation

	Public Enum AnalyteSources
		EvalModel
		Range
		NonTested
	End Enum

End Namespace
