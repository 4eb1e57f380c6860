Imports System.IO
Imports SoilMate.Data

''' <summary>Recommendations: find and open, Save As, report as PDF, delete, favourites, analyte summary, count extract.</summary>
<Collection("Session")>
Public Class RecommendationReportTests

    ''' <summary>
    ''' Holds the fixture passed in by xUnit, used here for setup, the application folder and
    ''' reading rows back.
    ''' </summary>
    Private ReadOnly S As SessionFixture

    Public Sub New(ByVal session As SessionFixture)
        S = session
        ' As in the job tests, this runs before every test, because xUnit builds a fresh instance
        ' per test.
        SetWindowGlobals()
    End Sub

    ''' <summary>
    ''' A recommendation of one lab test: the test imported from a SoilMate LDF for a sample logged
    ''' on a paddock section, then the rows frmWizardRecommendationBlank.createBlankRecommendation
    ''' writes, with the evaluation on the lab test as the evaluation wizards' tested evaluations are.
    ''' </summary>
    Private Function NewRecommendation(ByVal name As String, ByVal barcode As String) As Integer
        ' The evaluation (Soil - Wheat) as the reference data holds it, with a typical yield.
        Using cn As New SqlClient.SqlConnection(CStr(GetGlobal("g_connectionString")))
            cn.Open()
            ' TypicalYield is set only when it is null, so a value already stored is kept. The
            ' parameter is passed as the string "2.5".
            Dim typical As New SqlClient.SqlCommand("UPDATE Evaluation SET TypicalYield = @Yield WHERE EvaluationID = 1 AND TypicalYield IS NULL", cn)
            typical.Parameters.AddWithValue("@Yield", "2.5")
            typical.ExecuteNonQuery()
        End Using
        Dim section As PaddockSection = S.NewSection(S.NewPaddock(S.NewFarm(name).ID, name & " paddock").ID)
        ' The sample is logged on the new section; the lab test imported for it reaches that
        ' section, while the evaluation written below names none.
        Dim sample As LabTestPrelogged = S.NewLoggedSample("PO" & barcode, barcode, section.ID)
        Dim labTestID As Integer = S.ImportLabTest(sample, "3=5.6")

        ' This object is used only for its nutrient table, which decides which analyte rows are
        ' written.
        Dim local As New Recommendation.localRecommendation(Recommendation.RecommendationTypes.RALTEVIA)
        Dim reco As New Data.Recommendation
        ' Loading in Add mode with ID 0 readies a new record; updateDetail below inserts it and
        ' fills reco.ID.
        reco.loadDetail(EditModes.Add, 0)
        reco.RecommendationName = name
        reco.AdviserID = S.AdviserID
        reco.EvaluationComments = ""
        reco.RecommendationComments = ""
        reco.RecommendationStatusID = Data.Recommendation.RecommendationStatusIDs.Draft
        ' A null BaseRecommendationID marks this as an original rather than a copy.
        reco.BaseRecommendationID = DBNull.Value
        reco.RecommendationVersion = 2
        Assert.True(reco.updateDetail(Nothing), reco.LastError)

        Dim evaluation As New RecommendationEvaluation
        evaluation.loadDetail(EditModes.Add, 0)
        evaluation.recommendationID = reco.ID
        ' The evaluation names no section, only the lab test, so queries that need its section
        ' must go through LabTest.PaddockSectionID, as NutrientStatusHeadsEachColumnWithItsSection
        ' does.
        evaluation.PaddockSectionID = DBNull.Value
        evaluation.LabTestID = labTestID
        evaluation.EvaluationID = 1
        evaluation.TargetYield = 0.0
        evaluation.Sequence = 1
        Assert.True(evaluation.updateDetail(Nothing), evaluation.LastError)
        ' The logged sample the SoilMate interpretation wizard keeps with its recommendation.
        Dim soilMate As New RecommendationSoilMate(RecommendationSoilMate.KeyCols.RecommendationID, reco.ID)
        ' The SoilMate record is filtered by the new recommendation and links it to the logged
        ' sample.
        Assert.True(soilMate.loadDetail(EditModes.Add, 0), soilMate.LastError)
        soilMate.RecommendationID = reco.ID
        soilMate.Sequence = 1
        soilMate.LabTestPreloggedID = sample.ID
        Assert.True(soilMate.updateDetail(), soilMate.LastError)
        ' One analyte object is reused and put back into Add mode at the start of each pass. One
        ' row is written per nutrient, and none if the nutrient table is empty.
        Dim analyte As New RecommendationEvaluationAnalyte
        For Each nutrient As DataRow In local.dtNutrients.Rows
            analyte.loadDetail(EditModes.Add, 0)
            analyte.RecommendationEvaluationID = evaluation.ID
            analyte.AnalyteID = nutrient("AnalyteID")
            analyte.AnalyteSourceID = 2
            analyte.EvalModelIOModeID = 3
            ' Every result, status, amount and comment starts null, so the recommendation carries
            ' no analyte values.
            analyte.AnalyteResult = DBNull.Value
            analyte.ActualAnalyteStatus = DBNull.Value
            analyte.ActualApplyAmount = DBNull.Value
            analyte.ActualComment = DBNull.Value
            analyte.AdjustedAnalyteStatus = DBNull.Value
            analyte.AdjustedApplyAmount = DBNull.Value
            analyte.AdjustedComment = DBNull.Value
            Assert.True(analyte.updateDetail(Nothing), analyte.LastError)
        Next
        Return reco.ID
    End Function

    ' A recommendation of a logged sample is listed, opens in its detail window, and its
    ' report exports to a PDF holding its paddock and lab report number.
    <Fact>
    Public Sub RecommendationOpensAndPrintsToPdf()
        Dim name As String = "Reco " & Environment.TickCount Mod 1000000
        ' TickCount is read again, so the barcode's digits may differ from the name's.
        Dim barcode As String = "RC" & Environment.TickCount Mod 1000000
        Dim id As Integer = NewRecommendation(name, barcode)
        Assert.Contains(New Data.Recommendation().getListRows().Rows.Cast(Of DataRow)(), Function(r) CInt(r("RecommendationID")) = id)

        Dim window As Form = New Data.Recommendation().formDetail(EditModes.Edit, id)
        ' IsType checks the exact type, so a subclass of frmDetailRecommendation would fail.
        Assert.IsType(Of frmDetailRecommendation)(window)
        window.Show()
        Application.DoEvents()
        AssertNoUiErrors()

        ' PDF: the report title dialog (when the report has a title) is given a title, then the file is named.
        Dim title As String = "Title " & barcode
        ' The timer polls every 200 ms for the title dialog. Its Tick runs only while messages are
        ' pumped, which happens while btnPDF_Click waits on a dialog it opens.
        Dim titled As New Timer With {.Interval = 200}
        AddHandler titled.Tick, Sub()
                                    Dim dialog As Form = Application.OpenForms.OfType(Of frmDetailReportTitle)().FirstOrDefault()
                                    ' Until a visible title dialog exists the tick does nothing.
                                    ' Stopping the timer before filling the dialog keeps a later
                                    ' tick from acting on it again.
                                    If dialog Is Nothing OrElse Not dialog.Visible Then Return
                                    titled.Stop()
                                    dialog.Controls.Find("txtReportTitle", True)(0).Text = title
                                    CType(dialog.Controls.Find("cmdOK", True)(0), Button).PerformClick()
                                End Sub
        Dim file As String = Path.Combine(S.AppFolder, "reco" & id & ".pdf")
        titled.Start()
        FileDialogs.AnswerNext(file)
        CallMember(window, "btnPDF_Click", window, EventArgs.Empty)
        ' Enabled is False only if a tick stopped the timer, that is, only if the title dialog
        ' appeared during the export.
        Dim askedTitle As Boolean = Not titled.Enabled
        titled.Dispose()
        AssertNoUiErrors()
        window.Close()
        Dim pdf As String = System.Text.Encoding.GetEncoding(28591).GetString(IO.File.ReadAllBytes(file))
        Assert.StartsWith("%PDF-", pdf)
        Assert.Contains(name & " paddock", pdf)
        ' The report number checked is "R" plus the barcode.
        Assert.Contains("R" & barcode, pdf)
        Assert.True(askedTitle)
        Assert.Contains(title, pdf)
    End Sub

    ' A lab test's stored position shows in the report as the farm's Easting/Northing format
    ' gives it: the MGA northing and easting of its latitude and longitude.
    <Fact>
    Public Sub ReportShowsStoredPositionAsEastingNorthing()
        Dim name As String = "Grid " & Environment.TickCount Mod 1000000
        Dim barcode As String = "GN" & Environment.TickCount Mod 1000000
        Dim id As Integer = NewRecommendation(name, barcode)
        Dim util As New DataUtil
        util.ExecuteNonQuery("UPDATE LabTest SET LatitudeGPS = -31.95, LongitudeGPS = 115.86 WHERE Barcode = '" & barcode & "'", Nothing)
        ' Farm rows are matched by the paddock name plus " farm", the name these queries rely on
        ' for farms made by S.NewFarm.
        util.ExecuteNonQuery("UPDATE Farm SET GPSFormatID = 4 WHERE FarmName = '" & name & " farm'", Nothing)

        Dim window As Form = New Data.Recommendation().formDetail(EditModes.Edit, id)
        window.Show()
        Application.DoEvents()
        Dim titled As New Timer With {.Interval = 200}
        AddHandler titled.Tick, Sub()
                                    Dim dialog As Form = Application.OpenForms.OfType(Of frmDetailReportTitle)().FirstOrDefault()
                                    If dialog Is Nothing OrElse Not dialog.Visible Then Return
                                    titled.Stop()
                                    ' OK is clicked without typing, so the report keeps whatever
                                    ' title the dialog starts with.
                                    CType(dialog.Controls.Find("cmdOK", True)(0), Button).PerformClick()
                                End Sub
        Dim file As String = Path.Combine(S.AppFolder, "grid" & id & ".pdf")
        titled.Start()
        FileDialogs.AnswerNext(file)
        CallMember(window, "btnPDF_Click", window, EventArgs.Empty)
        titled.Dispose()
        AssertNoUiErrors()
        window.Close()
        Dim pdf As String = System.Text.Encoding.GetEncoding(28591).GetString(IO.File.ReadAllBytes(file))
        ' These are the northing and easting expected in the report for the stored position,
        ' written to two decimals.
        Assert.Contains("6464539.16", pdf)
        Assert.Contains("392259.36", pdf)
    End Sub

    ' "Save As" copies a recommendation with its evaluations as a new draft; deleting the
    ' copy leaves the original and queues the deletion for CornerPost.
    <Fact>
    Public Sub RecommendationSavedAsCopyThenDeleted()
        Dim name As String = "Copied " & Environment.TickCount Mod 1000000
        Dim id As Integer = NewRecommendation(name, "CP" & Environment.TickCount Mod 1000000)
        Dim original As New Data.Recommendation
        Assert.True(original.loadDetail(EditModes.Edit, id), original.LastError)
        ' The original is given status 2, so the copy's status of 1, checked below, cannot have
        ' been copied from it.
        original.RecommendationStatusID = 2
        Assert.True(original.updateDetail(), original.LastError)

        ' frmDetailRecommendation.doSave(True) after its Save As dialog.
        Dim reco As New Data.Recommendation
        Assert.True(reco.loadDetail(EditModes.Edit, id), reco.LastError)
        Dim local As New Recommendation.localRecommendation(Recommendation.RecommendationTypes.RALTEVIA)
        Assert.True(local.loadRecommendation(reco), local.LastError)
        reco.RecommendationName = "(Copy) " & name
        ' True asks for a save as a new record; reco.ID then holds the copy's ID, which must
        ' differ from the original's.
        Assert.True(local.saveRecommendation(True, reco))
        Dim copyID As Integer = reco.ID
        Assert.NotEqual(id, copyID)

        Dim copy As DataRow = S.Rows("SELECT * FROM Recommendation WHERE RecommendationID = " & copyID).Rows(0)
        Assert.Equal("(Copy) " & name, CStr(copy("RecommendationName")))
        Assert.Equal(1, CInt(copy("RecommendationStatusID")))
        ' The copy must have as many evaluation rows as the original.
        Assert.Equal(CInt(S.Rows("SELECT COUNT(*) FROM RecommendationEvaluation WHERE RecommendationID = " & id).Rows(0)(0)),
                     CInt(S.Rows("SELECT COUNT(*) FROM RecommendationEvaluation WHERE RecommendationID = " & copyID).Rows(0)(0)))

        Assert.True(New Data.Recommendation().deleteDetail(New List(Of Integer) From {copyID}))
        Assert.Equal(0, S.Rows("SELECT * FROM Recommendation WHERE RecommendationID = " & copyID).Rows.Count)
        Assert.Equal(0, S.Rows("SELECT * FROM RecommendationEvaluation WHERE RecommendationID = " & copyID).Rows.Count)
        Assert.Equal(1, S.Rows("SELECT * FROM Recommendation WHERE RecommendationID = " & id).Rows.Count)
        ' Every XML file under the application folder is searched for a record naming the
        ' Recommendation table and the copy's ID, the queued deletion.
        Assert.Contains(Directory.GetFiles(S.AppFolder, "*.xml", SearchOption.AllDirectories),
                        Function(f) IO.File.ReadAllText(f).Contains("<TableName>Recommendation</TableName><RecordID>" & copyID & "</RecordID>"))
    End Sub

    ' The count extract lists this adviser's recommended lab tests of the period in an .xls.
    <Fact>
    Public Sub CountExtractListsRecommendedLabTests()
        Dim barcode As String = "CX" & Environment.TickCount Mod 1000000
        Dim id As Integer = NewRecommendation("Counted " & barcode, barcode)
        Dim file As String = Path.Combine(S.AppFolder, "count" & id & ".xls")
        Using window As New form_RecommendationLabTestCount
            window.Show()
            Application.DoEvents()
            ' From and To are both today, the day NewRecommendation wrote the record.
            CType(window.Controls.Find("date_DateFrom", True)(0), DevComponents.Editors.DateTimeAdv.DateTimeInput).Value = Today
            CType(window.Controls.Find("date_DateTo", True)(0), DevComponents.Editors.DateTimeAdv.DateTimeInput).Value = Today
            FileDialogs.AnswerNext(file)
            CallMember(window, "button_Extract_Click", window, EventArgs.Empty)
            AssertNoUiErrors()
            window.Close()
        End Using

        Dim book As New C1.C1Excel.C1XLBook
        book.Load(file)
        Dim sheet As C1.C1Excel.XLSheet = book.Sheets(0)
        ' Cells are indexed from zero, so the "ReportRef" header sits in row 1, column 4, and data
        ' starts in row 2.
        Assert.Equal("ReportRef", CStr(sheet(1, 4).Value))
        Dim rowIndex As Integer = 2
        ' The scan moves down column 4 until it finds the barcode's report number or an empty
        ' cell; if the number is missing it stops on the empty cell and the next check fails.
        While sheet(rowIndex, 4).Value IsNot Nothing AndAlso CStr(sheet(rowIndex, 4).Value) <> "R" & barcode
            rowIndex += 1
        End While
        Assert.Equal("R" & barcode, CStr(sheet(rowIndex, 4).Value))
        Assert.Equal("Counted " & barcode, CStr(sheet(rowIndex, 0).Value))
        ' Column 0 must hold the recommendation's name and column 7 its ID.
        Assert.Equal(id, CInt(sheet(rowIndex, 7).Value))
    End Sub

    Private Shared Function FavouriteItem(ByVal window As frmAdviserFavourites, ByVal id As Integer) As ListViewItem
        Dim list As ListView = CType(window.Controls.Find("lvwExplorer", True)(0), ListView)
        ' Single throws if no item, or more than one, carries the ID in its Tag, so a missing or
        ' doubled entry fails the test.
        Return list.Items.Cast(Of ListViewItem)().Single(Function(i) CLng(i.Tag) = id)
    End Function

    ' A recommendation's Lab Test Results node lists its lab test with every column the lab test
    ' list shows.
    <Fact>
    Public Sub LabTestResultsNodeListsLabTestColumns()
        Dim barcode As String = "LR" & Environment.TickCount Mod 1000000
        Dim labTests As New RecommendationLabTest(NewRecommendation("Lab results " & barcode, barcode))
        Dim rows As DataTable = labTests.getListRows()
        Assert.NotNull(rows)
        ' Each column that getListRowsColumns names must exist in the rows, and a failure reports
        ' that column's name.
        For Each column As ExplorerListColumn In labTests.getListRowsColumns()
            Assert.True(rows.Columns.Contains(column.Column), column.Column)
        Next
        Assert.Single(rows.Rows)
    End Sub

    ' Ticking a recommendation in the adviser's favourites window stores it as a favourite (it
    ' shows ticked when the window opens again); another adviser's list cannot be changed.
    <Fact>
    Public Sub FavouriteRecommendationsOfTheSignedInAdviser()
        Dim id As Integer = NewRecommendation("Favourite " & Environment.TickCount Mod 1000000, "FV" & Environment.TickCount Mod 1000000)
        Using window As New frmAdviserFavourites(New Data.Recommendation, New AdviserRecommendation(AdviserRecommendation.KeyCols.AdviserID, S.AdviserID))
            window.Show()
            Application.DoEvents()
            Dim item As ListViewItem = FavouriteItem(window, id)
            Assert.False(item.Checked)
            ' Only the Checked property is set here; the favourite is stored by whatever the
            ' window does when an item's check changes.
            item.Checked = True
            AssertNoUiErrors()
            window.Close()
        End Using
        Dim favourites As DataTable = New AdviserRecommendation(AdviserRecommendation.KeyCols.AdviserID, S.AdviserID).getListRows()
        Assert.Contains(favourites.Rows.Cast(Of DataRow)(), Function(r) CInt(r("RecommendationID")) = id)

        Using window As New frmAdviserFavourites(New Data.Recommendation, New AdviserRecommendation(AdviserRecommendation.KeyCols.AdviserID, S.AdviserID))
            window.Show()
            Application.DoEvents()
            Assert.True(FavouriteItem(window, id).Checked)
            window.Close()
        End Using

        ' Adding 1000 gives an adviser other than the signed-in one; ticking in that adviser's
        ' window must store nothing.
        Using window As New frmAdviserFavourites(New Data.Recommendation, New AdviserRecommendation(AdviserRecommendation.KeyCols.AdviserID, S.AdviserID + 1000))
            window.Show()
            Application.DoEvents()
            FavouriteItem(window, id).Checked = True
            AssertNoUiErrors()
            window.Close()
        End Using
        Assert.Empty(New AdviserRecommendation(AdviserRecommendation.KeyCols.AdviserID, S.AdviserID + 1000).getListRows().Rows)
    End Sub

    ' Ticking an evaluation favourite leaves another adviser's favourites alone, also one for an
    ' evaluation in development, which this adviser's licence does not show.
    <Fact>
    Public Sub EvaluationFavouriteKeepsOtherAdvisersFavourites()
        ' TickCount Mod 100000 keeps the ID away from real evaluations: 12345678 gives 1000 +
        ' 45678 = 46678.
        Dim devID As Integer = 1000 + Environment.TickCount Mod 100000
        Dim db As New DataUtil
        Assert.True(db.ExecuteNonQuery("INSERT INTO Evaluation (EvaluationID, EvaluationName, EvaluationRef, CropID, SampleTypeID, Active, IsDevelopment) VALUES (" & devID & ", 'In development', 'DEV', 1, 1, 1, 1)"), db.lastError)
        Dim licence As SoilMateWeb.LicenceDetail = CType(GetGlobal("g_currentUserLicenceDetail"), SoilMateWeb.LicenceDetail)
        Dim enterprises As String = licence.LicencedEnterprises
        ' The licence is global and shared by other tests, so its enterprises are limited to "1"
        ' only inside Try, and Finally restores them even if an assertion fails.
        licence.LicencedEnterprises = "1"
        Try
            Dim other As New AdviserEvaluation(AdviserEvaluation.KeyCols.AdviserID, S.AdviserID + 1000)
            ' The other adviser gets a favourite on the development evaluation, which this
            ' adviser's licence does not list.
            Assert.True(other.UpdateFavourite(devID, True), other.LastError)
            Using window As New frmAdviserFavourites(New Evaluation, New AdviserEvaluation(AdviserEvaluation.KeyCols.AdviserID, S.AdviserID))
                window.Show()
                Application.DoEvents()
                ' Evaluation 1 is ticked for the signed-in adviser.
                FavouriteItem(window, 1).Checked = True
                AssertNoUiErrors()
                window.Close()
            End Using
        Finally
            licence.LicencedEnterprises = enterprises
        End Try
        ' The other adviser must still hold exactly one favourite row for the development
        ' evaluation after the window has saved.
        Assert.Equal(1, S.Rows("SELECT * FROM AdviserEvaluation WHERE AdviserID = " & S.AdviserID + 1000 & " AND EvaluationID = " & devID).Rows.Count)
    End Sub

    ' The Analyte Summary of a farm and season, exported to .xls, lists the paddocks and sections
    ' of its RALTEVIA soil tests with their depth.
    <Fact>
    Public Sub AnalyteSummaryExportListsPaddocksAndSections()
        Dim name As String = "Summary " & Environment.TickCount Mod 1000000
        Dim barcode As String = "AS" & Environment.TickCount Mod 1000000
        Dim id As Integer = NewRecommendation(name, barcode)
        Dim farmID As Integer = CInt(S.Rows("SELECT FarmID FROM Farm WHERE FarmName = '" & name & " farm'").Rows(0)(0))
        ' The soil details a RALTEVIA lab import (LabTestImportUtil) keeps with its test.
        Dim soil As New LabTestRALTEVIASoil
        ' The key passed in Add mode is the lab test's ID, read by the sample's barcode, so the
        ' soil details attach to that test.
        soil.loadDetail(EditModes.Add, CInt(S.Rows("SELECT LabTestID FROM LabTest WHERE Barcode = '" & barcode & "'").Rows(0)(0)))
        soil.SampleDepthFrom = 0
        ' A depth from 0 to 10 is expected in the export as "0 - 10".
        soil.SampleDepthTo = 10
        Assert.True(soil.updateDetail(), soil.LastError)

        Dim file As String = Path.Combine(S.AppFolder, "summary" & id & ".xls")
        Using window As New frmAnalyteSummary(farmID, S.SeasonYearID(2025, 1))
            window.Show()
            Application.DoEvents()
            FileDialogs.AnswerNext(file)
            CallMember(window, "button_Export_Click_1", window, EventArgs.Empty)
            AssertNoUiErrors()
            window.Close()
        End Using

        Dim book As New C1.C1Excel.C1XLBook
        book.Load(file)
        Dim sheet As C1.C1Excel.XLSheet = book.Sheets(0)
        ' Fixed cells carry the title, the farm name, the paddock and the "Section" label.
        Assert.Equal("Analyte Summary Report", CStr(sheet(0, 0).Value))
        Assert.Equal(name, CStr(sheet(1, 1).Value))
        Assert.Equal(name & " paddock", CStr(sheet(5, 1).Value))
        Assert.Equal("Section", CStr(sheet(6, 1).Value))
        ' Range(7, 40) reads rows 7 through 46 of column 1, where the section lines list each
        ' test's report number and depth.
        Dim column As String() = Enumerable.Range(7, 40).Select(Function(r) CStr(sheet(r, 1).Value)).ToArray()
        Assert.Contains("R" & barcode, column)
        Assert.Contains("0 - 10", column)
    End Sub

    ' A recommendation of two samples, the first from a farm giving positions in degrees and the
    ' second from one giving easting/northing, shows the second's position under its own captions.
    <Fact>
    Public Sub ReportShowsEachSamplesPositionUnderItsOwnCaptions()
        Dim name As String = "Formats " & Environment.TickCount Mod 1000000
        Dim barcode As String = "GF" & Environment.TickCount Mod 1000000
        Dim id As Integer = NewRecommendation(name, barcode)
        Dim other As Integer = NewRecommendation(name & "B", barcode & "B")
        Dim util As New DataUtil
        ' The second recommendation's evaluation moves onto the first with Sequence 2, so one
        ' recommendation holds two samples from two farms.
        util.ExecuteNonQuery("UPDATE RecommendationEvaluation SET RecommendationID = " & id & ", Sequence = 2 WHERE RecommendationID = " & other, Nothing)
        util.ExecuteNonQuery("UPDATE LabTest SET LatitudeGPS = -31.95, LongitudeGPS = 115.86 WHERE Barcode IN ('" & barcode & "', '" & barcode & "B')", Nothing)
        util.ExecuteNonQuery("UPDATE Farm SET GPSFormatID = 1 WHERE FarmName = '" & name & " farm'", Nothing)
        ' The first farm keeps format 1 and the second takes format 4, so the two samples give
        ' their positions differently.
        util.ExecuteNonQuery("UPDATE Farm SET GPSFormatID = 4 WHERE FarmName = '" & name & "B farm'", Nothing)

        Dim window As Form = New Data.Recommendation().formDetail(EditModes.Edit, id)
        window.Show()
        Application.DoEvents()
        Dim titled As New Timer With {.Interval = 200}
        AddHandler titled.Tick, Sub()
                                    Dim dialog As Form = Application.OpenForms.OfType(Of frmDetailReportTitle)().FirstOrDefault()
                                    If dialog Is Nothing OrElse Not dialog.Visible Then Return
                                    titled.Stop()
                                    CType(dialog.Controls.Find("cmdOK", True)(0), Button).PerformClick()
                                End Sub
        Dim file As String = Path.Combine(S.AppFolder, "formats" & id & ".pdf")
        titled.Start()
        FileDialogs.AnswerNext(file)
        CallMember(window, "btnPDF_Click", window, EventArgs.Empty)
        titled.Dispose()
        AssertNoUiErrors()
        window.Close()
        Dim pdf As String = System.Text.Encoding.GetEncoding(28591).GetString(IO.File.ReadAllBytes(file))
        ' The rows of each sample's own coordinate system follow its "GPS Format" row.
        Assert.Contains("(GPS Northing)", pdf.Substring(pdf.IndexOf("(GPS Format)")))
    End Sub

    ' The nutrient status section heads each column with the paddock section of its sample.
    <Fact>
    Public Sub NutrientStatusHeadsEachColumnWithItsSection()
        Dim barcode As String = "NS" & Environment.TickCount Mod 1000000
        Dim id As Integer = NewRecommendation("Status " & barcode, barcode)
        Dim util As New DataUtil
        ' The section is reached through the lab test, since the evaluation written by
        ' NewRecommendation names none, and it is renamed so the heading can be found.
        util.ExecuteNonQuery("UPDATE PaddockSection SET PaddockSectionName = 'Column " & barcode & "' WHERE PaddockSectionID = (SELECT PaddockSectionID FROM LabTest WHERE Barcode = '" & barcode & "')", Nothing)
        Dim reco As New Data.Recommendation
        Assert.True(reco.loadDetail(EditModes.Edit, id), reco.LastError)
        Dim local As New Recommendation.localRecommendation(Recommendation.RecommendationTypes.RALTEVIA)
        Assert.True(local.loadRecommendation(reco), local.LastError)

        ' As rptRecommend adds it for the Evaluation Statuses section, exported as btnPDF_Click does.
        Dim report As New rptNutrientStatus(local, 10.0F)
        ' The subreport is run on its own and exported to PDF, the way the detail window's PDF
        ' export does it.
        report.Run(False)
        Dim file As String = Path.Combine(S.AppFolder, "status" & id & ".pdf")
        Dim export As New DataDynamics.ActiveReports.Export.Pdf.PdfExport
        export.Export(report.Document, file)
        Dim pdf As String = System.Text.Encoding.GetEncoding(28591).GetString(IO.File.ReadAllBytes(file))
        ' The renamed section must appear as a column heading in the exported text.
        Assert.Contains("Column " & barcode, pdf)
    End Sub

End Class
