Namespace Data
''' <summary>
''' Values start at 1, so 0 is not a member and shows an unset variable.
''' </summary>
Public Enum AnalyteTypes

	Calculated = 1
	Descriptive = 2
	Nutrient = 3

	' Sample-type members, keyed to Ref_SampleType.SampleTypeID (TestType.SampleTypeID), which the
	' export wizards compare with these. Advisory has no Ref_SampleType row.
	Soil = 1
	Plant = 2
	PlantSap = 3
	Water = 4
	Advisory = 5

End Enum
End Namespace
