' Report kinds numbered 0 to 7; Short is bracketed because it is a Visual Basic keyword.
Namespace Recommendation

	Public Enum ReportTypes
		Full
		[Short]
		HortiPlantTissue
		QuickPTA
		Sugarcane
        GrainNPlan
        CotNPlan
		HortiQuick
	End Enum

End Namespace
