''' <summary>
''' Analyte summary of a farm and growing season: per paddock section the misc values, analyte
''' results and nutrients that the summary holds, in the page orientation chosen.
''' </summary>
Partial Public Class rptAnalyteSummary

    ''' <summary>
    ''' Passed unchanged as the height argument to every ReportMisc, ReportAnalyte and
    ''' ReportNutrient built in ReportStart.
    ''' </summary>
    Private Const c_maxHeight As Single = 0.2!
    Private m_analyteSummary As AnalyteSummary

    Public Sub New(ByVal AnalyteSummary As AnalyteSummary, ByVal Orientation As DataDynamics.ActiveReports.Document.PageOrientation)
        MyBase.New()
        InitializeComponent()
        m_analyteSummary = AnalyteSummary
        Me.PageSettings.Orientation = Orientation
    End Sub

    Private Sub rptAnalyteSummary_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' This call runs before any width is copied, so every width below uses the PrintWidth that
        ' holds after it.
        SetPrinterMargins(Me, -1)
        Me.lblTitle.Width = Me.PrintWidth
        Me.txtFarmSeason.Width = Me.PrintWidth
        Me.subrptAnalytes.Width = Me.PrintWidth
        ' When SeasonYear is Nothing, only the farm name is shown, with no " - " suffix.
        Me.txtFarmSeason.Text = m_analyteSummary.Farm.FarmName & If(m_analyteSummary.SeasonYear Is Nothing, "", " - " & m_analyteSummary.SeasonYear.GrowingYear)

        Dim miscCollection As New List(Of ReportMisc)
        ' Enum.GetValues returns the values in the order of their underlying numbers. Only misc
        ' types the summary holds are added, so the list can be empty.
        For Each miscType As AnalyteSummaryMisc.MiscTypes In [Enum].GetValues(GetType(AnalyteSummaryMisc.MiscTypes))
            If m_analyteSummary.HasMisc(miscType) Then miscCollection.Add(New ReportMisc(miscType, c_maxHeight))
        Next

        ' Every analyte that any paddock section holds, once, in report order.
        Dim analytes As New Dictionary(Of Integer, Linq.Ref_Analyte)
        For Each summaryPaddock As AnalyteSummaryPaddock In m_analyteSummary.PaddockCollection
            For Each summarySection As AnalyteSummaryPaddockSection In summaryPaddock.PaddockSectionCollection
                For Each summaryAnalyte As AnalyteSummaryAnalyte In summarySection.AnalyteCollection.Values
                    ' Each analyte ID is added once. The first Ref_Analyte seen for an ID is kept,
                    ' and repeats in later sections are skipped.
                    If Not analytes.ContainsKey(summaryAnalyte.Analyte.AnalyteID) Then analytes.Add(summaryAnalyte.Analyte.AnalyteID, summaryAnalyte.Analyte)
                Next
            Next
        Next
        Dim analyteCollection As New List(Of ReportAnalyte)
        ' OrderBy is stable, so analytes with equal AnalyteOrder keep the order the dictionary
        ' yields them.
        For Each analyte As Linq.Ref_Analyte In analytes.Values.OrderBy(Function(a) a.AnalyteOrder)
            analyteCollection.Add(New ReportAnalyte(analyte, c_maxHeight))
        Next

        Dim nutrientCollection As New List(Of ReportNutrient)
        ' Without nutrients, an empty list is passed on, not Nothing.
        If m_analyteSummary.HasNutrients() Then
            For Each nutrient As Linq.Ref_Analyte In m_analyteSummary.Nutrients
                nutrientCollection.Add(New ReportNutrient(nutrient, c_maxHeight))
            Next
        End If

        ' The same PrintWidth fills both width arguments.
        Me.subrptAnalytes.Report = New rptAnalyteSummaryAnalyte(m_analyteSummary, m_analyteSummary.PaddockCollection, miscCollection, analyteCollection, nutrientCollection, Me.PrintWidth, Me.PrintWidth)
    End Sub

End Class
