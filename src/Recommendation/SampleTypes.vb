' Sample kinds numbered 0 to 3, unlike AnalyteTypes, where Soil is 1 and Water is 4.
Namespace Recommendation

	Public Enum SampleTypes
		Soil
		Plant
		Water
		Other
    End Enum

End Namespace
