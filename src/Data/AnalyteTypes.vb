Namespace Data
''' <summary>
''' Values start at 1, so 0 is not a member and shows an unset variable.
''' </summary>
Public Enum AnalyteTypes

	Calculated = 1
	Descriptive = 2
	Nutrient = 3

End Enum
End Namespace
