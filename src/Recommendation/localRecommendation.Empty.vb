Imports SoilMate.Data.Utility
Imports SoilMate.Com
Imports SoilMate.ComNet
Imports SoilMate.Data
Imports SoilMate.Rates
Imports SoilMate.Data.SqlClient

Namespace Recommendation
Partial Public Class localRecommendation

End Class
End Namespace
