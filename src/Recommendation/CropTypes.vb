' Crop type IDs with gaps: 2, then 5 to 11; no member is 0.
Namespace Recommendation

	Public Enum CropTypes
		Winter_Cereal = 2
		Horticulture = 5
		Pasture = 6
		Other = 7
		Summer_Cereal = 8
		Sugar = 9
		Legume_Oilseeds_Fibres = 10
		Horticulture_Tree_Crop = 11

	End Enum

End Namespace
