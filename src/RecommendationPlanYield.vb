''' <summary>
''' The yield part of a sower recommendation plan, held by the SoilMate evaluation wizard.
''' </summary>
Public Class RecommendationPlanYield

End Class
