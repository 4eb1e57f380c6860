' Declares the layout controls of an ActiveReports 3 report as fields of a partial class: header,
' detail and footer sections, plus labels, ruling lines and text boxes. Nothing here creates,
' positions or fills these controls; this part only names them and sets their access. Every field
' is WithEvents, so methods in the class can handle their events with Handles clauses.
#Region "Imports"

Imports System.Drawing.Printing
Imports DataDynamics.ActiveReports.ActiveReport3
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Export.Pdf
Imports DataDynamics.ActiveReports.Toc
Imports SoilMate.ExportExcel
Imports SoilMate.ExportData
Imports DataDynamics.ActiveReports.Export.Html
Imports DataDynamics.ActiveReports.Export.Xls
Imports DataDynamics.ActiveReports.Export.Rtf
Imports System.Drawing
Imports SoilMate.Extensions

#End Region

Partial Public Class rptHortiNutrientSuppliedL
    Inherits DataDynamics.ActiveReports.ActiveReport3

#Region "Controls"

    ''' <summary>
    ''' The three section fields are Private, so only this class can reach them, and their section
    ''' events can be handled through these WithEvents declarations.
    ''' </summary>
    Private WithEvents ReportHeader As ReportHeader
    Private WithEvents Detail As Detail
    Private WithEvents ReportFooter As ReportFooter
    Private WithEvents Label7 As Label
    Private WithEvents Label9 As Label
    Private WithEvents Label1 As Label
    ''' <summary>
    ''' text_Mo is Private while the other text_ element boxes are Friend, so other code in the
    ''' assembly can reach text_N through text_Fe but not text_Mo.
    ''' </summary>
    Private WithEvents text_Mo As TextBox
    Private WithEvents Label2 As Label
    Private WithEvents Label3 As Label
    ''' <summary>
    ''' From here on every field is Friend, visible to any code in the same assembly.
    ''' </summary>
    Friend WithEvents Line1 As Line
    Friend WithEvents Line2 As Line
    Friend WithEvents Line3 As Line
    Friend WithEvents Line4 As Line
    Friend WithEvents Line5 As Line
    Friend WithEvents Line6 As Line
    Friend WithEvents Line7 As Line
    Friend WithEvents Line8 As Line
    Friend WithEvents Line9 As Line
    Friend WithEvents Line10 As Line
    Friend WithEvents Line11 As Line
    Friend WithEvents Line12 As Line
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents Line13 As Line
    Friend WithEvents Line14 As Line
    Friend WithEvents Line15 As Line
    Friend WithEvents Line16 As Line
    Friend WithEvents Line17 As Line
    Friend WithEvents Line18 As Line
    Friend WithEvents Label6 As Label
    ''' <summary>
    ''' Together with text_Mo, these give one text_ box for each suffix N, P, K, S, Ca, Mg, Zn, Cu,
    ''' Mn, Fe and Mo, next to textTiming, textProduct and textRate.
    ''' </summary>
    Friend WithEvents textTiming As TextBox
    Friend WithEvents textProduct As TextBox
    Friend WithEvents textRate As TextBox
    Friend WithEvents text_N As TextBox
    Friend WithEvents text_P As TextBox
    Friend WithEvents text_K As TextBox
    Friend WithEvents text_S As TextBox
    Friend WithEvents text_Ca As TextBox
    Friend WithEvents text_Mg As TextBox
    Friend WithEvents text_Zn As TextBox
    Friend WithEvents text_Cu As TextBox
    Friend WithEvents text_Mn As TextBox
    Friend WithEvents text_Fe As TextBox
    ''' <summary>
    ''' Each textSum_ box shares its suffix with one text_ box, giving eleven pairs; textSum_Mo is
    ''' declared apart from the others.
    ''' </summary>
    Friend WithEvents textSum_Mo As TextBox
    Friend WithEvents textProduct4 As TextBox
    Friend WithEvents textProduct5 As TextBox
    Friend WithEvents textProduct6 As TextBox
    Friend WithEvents textSum_N As TextBox
    Friend WithEvents textSum_P As TextBox
    Friend WithEvents textSum_K As TextBox
    Friend WithEvents textSum_S As TextBox
    Friend WithEvents textSum_Ca As TextBox
    Friend WithEvents textSum_Mg As TextBox
    Friend WithEvents textSum_Zn As TextBox
    Friend WithEvents textSum_Cu As TextBox
    Friend WithEvents textSum_Mn As TextBox
    Friend WithEvents textSum_Fe As TextBox
    ''' <summary>
    ''' Line19 to Line34 complete the set of thirty-four Line fields.
    ''' </summary>
    Friend WithEvents Line19 As Line
    Friend WithEvents Line20 As Line
    Friend WithEvents Line21 As Line
    Friend WithEvents Line22 As Line
    Friend WithEvents Line23 As Line
    Friend WithEvents Line24 As Line
    Friend WithEvents Line25 As Line
    Friend WithEvents Line26 As Line
    Friend WithEvents Line27 As Line
    Friend WithEvents Line28 As Line
    Friend WithEvents Line29 As Line
    Friend WithEvents Line30 As Line
    Friend WithEvents Line31 As Line
    Friend WithEvents Line32 As Line
    Friend WithEvents Line33 As Line
    Friend WithEvents Line34 As Line
#End Region

End Class
