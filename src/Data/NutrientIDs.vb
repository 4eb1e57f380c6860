' Nutrient and amendment IDs, numbered 1 to 17 without gaps; no member is 0, so an unset value
' names none.
Namespace Data

	Public Enum NutrientIDs
		Copper = 1
		Zinc = 2
		Boron = 3
		Nitrogen = 4
		Sulfur = 5
		Phosphorus = 6
		Potassium = 7
		Calcium = 8
		Magnesium = 9
		Iron = 10
		Manganese = 11
		Molybdenum = 12
		Selenium = 13
		Silicon = 14
        Gypsum = 15
        Lime = 16
        Cobalt = 17
    End Enum

End Namespace
