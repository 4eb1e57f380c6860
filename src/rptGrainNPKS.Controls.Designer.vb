Partial Public Class rptGrainNPKS
	Inherits DataDynamics.ActiveReports.ActiveReport3
	Private Label As DataDynamics.ActiveReports.Label
	Friend WithEvents text_TargetProteinLow As DataDynamics.ActiveReports.TextBox
	Friend WithEvents text_TargetProtein As DataDynamics.ActiveReports.TextBox
	Friend WithEvents text_TargetProteinHigh As DataDynamics.ActiveReports.TextBox
	Friend WithEvents Line12 As DataDynamics.ActiveReports.Line
	Friend WithEvents Line13 As DataDynamics.ActiveReports.Line
	Friend WithEvents Label12 As DataDynamics.ActiveReports.Label
	Friend WithEvents text_GNDLow As DataDynamics.ActiveReports.TextBox
	Friend WithEvents text_GND As DataDynamics.ActiveReports.TextBox
	Friend WithEvents text_GNDHigh As DataDynamics.ActiveReports.TextBox
	Friend WithEvents Label35 As DataDynamics.ActiveReports.Label
	Friend WithEvents txtPBI As DataDynamics.ActiveReports.TextBox
	Friend WithEvents Label26 As DataDynamics.ActiveReports.Label
End Class
