Partial Public Class rptSugar_Title
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Private WithEvents text_GpsCoordinates As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Area As DataDynamics.ActiveReports.TextBox

End Class
