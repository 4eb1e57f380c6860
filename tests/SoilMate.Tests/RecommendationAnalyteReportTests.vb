Imports System.IO
Imports System.Text.RegularExpressions
Imports SoilMate.Data

''' <summary>The report of a recommendation made from a lab test shows its analyte values and products; a range analyte's status; its copies keep the products' rates.</summary>
<Collection("Session")>
Public Class RecommendationAnalyteReportTests

    Private ReadOnly S As SessionFixture

    Public Sub New(ByVal session As SessionFixture)
        S = session
        SetWindowGlobals()
    End Sub

    Private Sub Execute(ByVal sql As String, ParamArray values() As Object)
        Using cn As New SqlClient.SqlConnection(CStr(GetGlobal("g_connectionString")))
            cn.Open()
            Dim cmd As New SqlClient.SqlCommand(sql, cn)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>True when the PDF draws the text (as the PDF writes it) inside its page's width.</summary>
    Private Shared Function OnPage(ByVal pdf As String, ByVal text As String) As Boolean
        Dim width As Double = CDbl(Regex.Match(pdf, "/MediaBox \[0 0 ([\d.]+)").Groups(1).Value)
        Return Regex.Matches(pdf, "([\d.]+) [\d.]+ Td \(" & Regex.Escape(text) & "\) Tj").Cast(Of Match)().Any(Function(m) CDbl(m.Groups(1).Value) < width)
    End Function

    ''' <summary>
    ''' A recommendation of a lab test (pH 5.6, nitrate N 12.4) on a paddock section with no area of its
    ''' own, generated as the evaluation wizard's Finish does, with MAP at 100 kg/ha as the products
    ''' grid saves it. Returns its ID.
    ''' </summary>
    Private Function NewRecommendation(ByVal barcode As String, ByVal name As String) As Integer
        Dim section As PaddockSection = S.NewSection(S.NewPaddock(S.NewFarm(name).ID, name & " paddock").ID)
        Dim sample As LabTestPrelogged = S.NewLoggedSample("PO" & barcode, barcode, section.ID)
        Dim local As New SoilMate.Recommendation.localRecommendation(SoilMate.Recommendation.RecommendationTypes.SoilMate)
        Dim evaluation As New SoilMate.Recommendation.localRecommendationEvaluation
        local.localRecommendationEvaluationCollection.Add(evaluation)
        evaluation.LabTestID = S.ImportLabTest(sample, "3=5.6", "7=12.4")
        evaluation.EvaluationID = 1
        evaluation(1).targetYield = 2.5
        local.localRecommendationSoilMate.LabTestPreloggedID = sample.ID
        Assert.True(New SoilMate.Recommendation.Generate(local).GenerateAndSave(False, name, "", 1, Nothing, Nothing, False, Nothing, Nothing, Nothing, Nothing))
        Dim id As Integer = local.recommendationID(1)
        Execute("INSERT INTO ApplicationComment (UniqueRefLocal, AdviserID, ApplicationCommentName, Abbreviation) VALUES (newid(), @p0, @p1, 'D')", S.AdviserID, "Drill " & barcode)
        Execute("INSERT INTO TimingComment (UniqueRefLocal, AdviserID, TimingCommentName, Abbreviation, ReportSequence) VALUES (newid(), @p0, @p1, 'S', 1)", S.AdviserID, "Sow " & barcode)
        Execute("INSERT INTO RecommendationBlend (RecommendationID, Sequence, FPDBlendID, FPDApplicationTypeID, ApplicationCommentID, TimingCommentID) " &
                "SELECT @p0, 1, 2, 1, (SELECT MAX(ApplicationCommentID) FROM ApplicationComment WHERE ApplicationCommentName = @p1), " &
                "(SELECT MAX(TimingCommentID) FROM TimingComment WHERE TimingCommentName = @p2)", id, "Drill " & barcode, "Sow " & barcode)
        Execute("INSERT INTO RecommendationBlendRate (RecommendationBlendID, Rate, RecommendationEvaluationID, Selected) " &
                "SELECT RecommendationBlendID, 100, (SELECT RecommendationEvaluationID FROM RecommendationEvaluation WHERE RecommendationID = @p0), 0 FROM RecommendationBlend WHERE RecommendationID = @p0", id)
        Return id
    End Function

    ' Its Short and Full reports, exported to PDF, show the paddock, the analyte values and the
    ' product with its rate on the page.
    <Fact>
    Public Sub LabTestRecommendationReportShowsAnalytesAndProducts()
        Dim barcode As String = "AR" & Environment.TickCount Mod 1000000
        Dim name As String = "Analysed " & barcode
        Dim id As Integer = NewRecommendation(barcode, name)

        Dim window As Form = New Data.Recommendation().formDetail(EditModes.Edit, id)
        window.Show()
        Application.DoEvents()
        Dim titled As New Timer With {.Interval = 200}
        AddHandler titled.Tick, Sub()
                                    Dim dialog As Form = Application.OpenForms.OfType(Of frmDetailReportTitle)().FirstOrDefault()
                                    If dialog IsNot Nothing AndAlso dialog.Visible Then CType(dialog.Controls.Find("cmdOK", True)(0), Button).PerformClick()
                                End Sub
        titled.Start()
        Dim reportType As Object = CallMember(window, "get_combo_ReportType")
        For Each kind As String In {"Short", "Full"}
            reportType.SelectedItem = CType(reportType.Items, IEnumerable).Cast(Of Object)().First(Function(i) CType(i, SoilMate.Recommendation.ReportTypeItem).Text = kind)
            CallMember(window, "combo_ReportType_Click", window, EventArgs.Empty)
            Dim file As String = Path.Combine(S.AppFolder, barcode & kind & ".pdf")
            FileDialogs.AnswerNext(file)
            Dim before As Integer = DialogWatchdog.Closed.Count
            CallMember(window, "btnPDF_Click", window, EventArgs.Empty)
            AssertNoUiErrors()
            Assert.DoesNotContain(DialogWatchdog.Closed.Skip(before), Function(m) m.Contains("Error"))
            Dim pdf As String = System.Text.Encoding.GetEncoding(28591).GetString(IO.File.ReadAllBytes(file))
            Assert.True(OnPage(pdf, name & " paddock"), kind)
            Assert.True(OnPage(pdf, "MAP \(kg/ha\)"), kind)
            Assert.True(OnPage(pdf, "100 kg/ha"), kind)
        Next
        ' The Short report shows the nutrients' values (pH and nitrate N); the Full one shows their evaluated status instead.
        Dim shortReport As String = System.Text.Encoding.GetEncoding(28591).GetString(IO.File.ReadAllBytes(Path.Combine(S.AppFolder, barcode & "Short.pdf")))
        Assert.True(OnPage(shortReport, "5.6") AndAlso OnPage(shortReport, "12.4"))
        titled.Dispose()
        window.Dispose()
    End Sub

    ' A copy made with Save As keeps its product's rate on its own evaluation.
    <Fact>
    Public Sub SaveAsCopyKeepsProductRates()
        Dim barcode As String = "SA" & Environment.TickCount Mod 1000000
        Dim reco As New Data.Recommendation
        Assert.True(reco.loadDetail(EditModes.Edit, NewRecommendation(barcode, "Rated " & barcode)), reco.LastError)
        ' frmDetailRecommendation.doSave(True) after its Save As dialog.
        Dim local As New SoilMate.Recommendation.localRecommendation(SoilMate.Recommendation.RecommendationTypes.RALTEVIA)
        Assert.True(local.loadRecommendation(reco), local.LastError)
        reco.RecommendationName = "Rated copy " & barcode
        Assert.True(local.saveRecommendation(True, reco))
        Assert.Equal(100.0, local.localRecommendationBlendCollection(0).Rate(0))

        Dim copy As New Data.Recommendation
        Assert.True(copy.loadDetail(EditModes.Edit, reco.ID), copy.LastError)
        Dim copied As New SoilMate.Recommendation.localRecommendation(SoilMate.Recommendation.RecommendationTypes.RALTEVIA)
        Assert.True(copied.loadRecommendation(copy), copied.LastError)
        Assert.Equal(100.0, copied.localRecommendationBlendCollection(0).Rate(0))
    End Sub

    ' The copy made by "Recommendation from Recommendation..." keeps its product's and actual application's rates on its own evaluation.
    <Fact>
    Public Sub RecommendationFromRecommendationKeepsProductRates()
        Dim barcode As String = "RR" & Environment.TickCount Mod 1000000
        Dim source As New Data.Recommendation
        Assert.True(source.loadDetail(EditModes.Edit, NewRecommendation(barcode, "Source " & barcode)), source.LastError)
        ' MAP was also applied, at 90 kg/ha, as the actual fertiliser grid saves it.
        Execute("INSERT INTO RecommendationBlendActual (RecommendationID, Sequence, FPDBlendID, FPDApplicationTypeID, ApplicationCommentID, TimingCommentID) " &
                "SELECT RecommendationID, 1, 2, 1, ApplicationCommentID, TimingCommentID FROM RecommendationBlend WHERE RecommendationID = @p0", source.ID)
        Execute("INSERT INTO RecommendationBlendActualRate (RecommendationBlendActualID, Rate, RecommendationEvaluationID, Selected) " &
                "SELECT RecommendationBlendActualID, 90, (SELECT RecommendationEvaluationID FROM RecommendationEvaluation WHERE RecommendationID = @p0), 0 FROM RecommendationBlendActual WHERE RecommendationID = @p0", source.ID)
        Dim copy As New Data.Recommendation
        Using wizard As New frmWizardRecommendationFromRecommendation(source)
            wizard.Show()
            Application.DoEvents()
            CallMember(wizard, "wizard_Main_FinishButtonClick", wizard, New ComponentModel.CancelEventArgs)
            AssertNoUiErrors()
            Assert.True(copy.loadDetail(EditModes.Edit, wizard.newRecommendationID), copy.LastError)
        End Using
        Dim copied As New SoilMate.Recommendation.localRecommendation(SoilMate.Recommendation.RecommendationTypes.RALTEVIA)
        Assert.True(copied.loadRecommendation(copy), copied.LastError)
        Assert.Equal(100.0, copied.localRecommendationBlendCollection(0).Rate(0))
        Assert.Equal(90.0, copied.localRecommendationBlendActualCollection(0).Rate(0))
    End Sub

    ' pH 5.6 lies in the evaluation's 5-7 range, so the generated pH analyte carries that range's status and
    ' graph range, which the Status preview draws as a soil health line.
    <Fact>
    Public Sub RangeAnalyteCarriesItsRangeStatus()
        Dim barcode As String = "RS" & Environment.TickCount Mod 1000000
        Dim reco As New Data.Recommendation
        Assert.True(reco.loadDetail(EditModes.Edit, NewRecommendation(barcode, "Rated " & barcode)), reco.LastError)
        Dim local As New SoilMate.Recommendation.localRecommendation(SoilMate.Recommendation.RecommendationTypes.RALTEVIA)
        Assert.True(local.loadRecommendation(reco), local.LastError)
        Assert.Equal("Satisfactory", local.localRecommendationEvaluationCollection(0).Extra.localRecommendationEvaluationAnalyteCollection.getAnalyte(3).adjustedAnalyteStatusDesc)
        Dim nutrient As ArrayList = Nothing, soilHealth As ArrayList = Nothing
        local.initGraphicalCollections(nutrient, soilHealth, False)
        Assert.Single(soilHealth)
    End Sub

End Class
