Partial Public Class rptSugar_ProductRecommendNutrients
    Inherits DataDynamics.ActiveReports.ActiveReport3

End Class
