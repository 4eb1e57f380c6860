' Declares the report's three sections (report header, detail and report footer) along with its
' labels and text boxes as fields of an ActiveReports 3 report class. The class holds nothing
' else, and every field is Private, so only code inside the class can read or set these controls.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Partial Public Class rptSugar_NutrientCredits
    Inherits DataDynamics.ActiveReports.ActiveReport3

    ''' <summary>
    ''' Each field is declared WithEvents, so a method in this class whose Handles clause names the
    ''' field and one of its events, such as a section's Format event, runs when the object now held
    ''' in the field raises it. Assigning a new object to the field moves the handler to that
    ''' object.
    ''' </summary>
    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
    Private WithEvents text_NFallow As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' The labels are numbered rather than named, so only their captions show which value each one
    ''' titles.
    ''' </summary>
    Private WithEvents Label1 As DataDynamics.ActiveReports.Label
    Private WithEvents Label2 As DataDynamics.ActiveReports.Label
    Private WithEvents Label3 As DataDynamics.ActiveReports.Label
    Private WithEvents Label4 As DataDynamics.ActiveReports.Label
    Private WithEvents Label5 As DataDynamics.ActiveReports.Label
    Private WithEvents Label6 As DataDynamics.ActiveReports.Label
    Private WithEvents Label7 As DataDynamics.ActiveReports.Label
    Private WithEvents Label8 As DataDynamics.ActiveReports.Label
    Private WithEvents Label9 As DataDynamics.ActiveReports.Label
    Private WithEvents text_IrrigationK As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_IrrigationS As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_MillN As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_MillP As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_MillK As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_MillS As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' This box opens a set of eleven text boxes ending in 2. text_MillK3 opens a matching set
    ''' ending in 3, with the same base names in the same order. The unsuffixed group above lacks
    ''' several of those names.
    ''' </summary>
    Private WithEvents text_MillK2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_BaselineN2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_NMineralisation2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_NFallow2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_IrrigationN2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_IrrigationK2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_IrrigationS2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_MillN2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_MillP2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Cycle2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_MillS2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_MillK3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_BaselineN3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_NMineralisation3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_NFallow3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_IrrigationN3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_IrrigationK3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_IrrigationS3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_MillN3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_MillP3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Cycle3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_MillS3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label10 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' AdjustedN comes in three forms: one with no suffix, one ending in 2 and one ending in 3.
    ''' </summary>
    Private WithEvents text_AdjustedN As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_AdjustedN2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_AdjustedN3 As DataDynamics.ActiveReports.TextBox

End Class
