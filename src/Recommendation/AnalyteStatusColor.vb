Namespace Recommendation

	Public Class AnalyteStatusColor

		''' <summary>
		''' The analyte status (-2 to 2) whose colour a picker of the Analyte Status menu sets: the first
		''' picker is -2, the fifth is 2.
		''' </summary>
		Public Enum enmImportance
			VeryHigh = -2
			High = -1
			Normal = 0
			Low = 1
			VeryLow = 2
		End Enum

	End Class

End Namespace
