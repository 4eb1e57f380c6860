Partial Public Class rptNPlanNCotton2
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Friend WithEvents text_SLow As DataDynamics.ActiveReports.TextBox

    Friend WithEvents text_SHigh As DataDynamics.ActiveReports.TextBox

    Friend WithEvents text_S5Barcode As DataDynamics.ActiveReports.TextBox

    Friend WithEvents text_S5DepthTo As DataDynamics.ActiveReports.TextBox

    Friend WithEvents text_S5DepthFrom As DataDynamics.ActiveReports.TextBox

    Friend WithEvents text_S5BulkDensity As DataDynamics.ActiveReports.TextBox

    Friend WithEvents text_S5NO3 As DataDynamics.ActiveReports.TextBox

    Friend WithEvents text_S5NH4 As DataDynamics.ActiveReports.TextBox

    Friend WithEvents text_S5OC As DataDynamics.ActiveReports.TextBox

    Friend WithEvents text_MineralN5 As DataDynamics.ActiveReports.TextBox

    Friend WithEvents text_S5DepthWeighting As DataDynamics.ActiveReports.TextBox

    Private WithEvents text_Comments As DataDynamics.ActiveReports.TextBox
End Class
