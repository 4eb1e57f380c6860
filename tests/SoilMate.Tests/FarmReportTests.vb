Imports System.IO
Imports SoilMate.Data

''' <summary>Farm reports: paddock plan, fertiliser summary, analyte summary, SST export.</summary>
<Collection("Session")>
Public Class FarmReportTests

    ''' <summary>
    ''' Shared session fixture that supplies the database helpers, the adviser, season IDs and the
    ''' AppFolder that reports are exported to.
    ''' </summary>
    Private ReadOnly S As SessionFixture

    ''' <summary>
    ''' xUnit injects the "Session" fixture, and SetWindowGlobals runs before any window in the test
    ''' is created.
    ''' </summary>
    Public Sub New(ByVal session As SessionFixture)
        S = session
        SetWindowGlobals()
    End Sub

    ''' <summary>The report printPreview has just shown, exported through the preview's Export button, as text.</summary>
    Private Function PreviewedReportAsPdf() As String
        ' DoEvents lets the preview finish showing and any error dialog appear before
        ' AssertNoUiErrors checks for them.
        Application.DoEvents()
        AssertNoUiErrors()
        ' Last() takes the most recently opened preview when several are open, and it throws if
        ' none is.
        Dim preview As frmPrintPreview = Application.OpenForms.OfType(Of frmPrintPreview)().Last()
        ' The full TickCount, without the modulus, names the file, so each export writes a new
        ' PDF.
        Dim file As String = Path.Combine(S.AppFolder, "farm" & Environment.TickCount & ".pdf")
        FileDialogs.AnswerNext(file)
        ' exportReport is private and is called reflectively; it takes the path queued just before
        ' as its save location.
        CallMember(preview, "exportReport")
        preview.Close()
        ' Code page 28591 (ISO-8859-1) maps each byte to one character, so the PDF converts to a
        ' string without decoding errors and its uncompressed text can be searched with
        ' Assert.Contains.
        Return System.Text.Encoding.GetEncoding(28591).GetString(IO.File.ReadAllBytes(file))
    End Function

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

    ' The paddock plan report lists a paddock that has only a plan in a later season, with the
    ' plan comment typed on the paddock (kept as RTF).
    <Fact>
    Public Sub PaddockPlanPrintsPlanComments()
        Dim name As String = "Planned " & Environment.TickCount Mod 1000000
        Dim farm As Farm = S.NewFarm(name)
        ' The north paddock gets a section and no plan, and the south paddock gets only a plan, so
        ' both ways a paddock can appear in the report are exercised.
        S.NewSection(S.NewPaddock(farm.ID, name & " north").ID)
        Dim south As Paddock = S.NewPaddock(farm.ID, name & " south")
        Dim season As Integer = S.SeasonYearID(2027, 1)
        Dim plan As New PaddockPlan
        plan.loadDetail(EditModes.Add, 0)
        plan.PaddockID = south.ID
        plan.SeasonYearID = season
        ' The comment is stored as RTF, and the test looks for its words without the RTF control
        ' words, so the report must print the plain text.
        plan.Comment = "{\rtf1\ansi{\fonttbl{\f0 Arial;}}\f0 Sow canola after wheat\par}"
        Assert.True(plan.updateDetail(), plan.LastError)

        ' Both seasons are added before the report, the earlier one first; the test expects the
        ' preview to run to exactly two pages.
        Using window As New frmPaddockPlanning(farm.ID)
            window.Show()
            Application.DoEvents()
            ' addSeasonYear takes a Long, so the Integer season ID is converted with CLng to match
            ' the reflective call.
            CallMember(window, "addSeasonYear", CLng(S.SeasonYearID(2025, 1)))
            CallMember(window, "addSeasonYear", CLng(season))
            ' The report preview outlives the planning window's disposal and is read after the
            ' Using block ends.
            CallMember(window, "btnReport_Click", window, EventArgs.Empty)
        End Using
        Dim pdf As String = PreviewedReportAsPdf()
        Assert.Contains(name & " north", pdf)
        Assert.Contains(name & " south", pdf)
        Assert.Contains("Sow canola after wheat", pdf)
        Assert.Contains("Page 2 of 2", pdf)
    End Sub

    ' The fertiliser summary of a farm and season prints the whole heading and the volume of
    ' each product of its recommendations; on the section a sample order makes (no area of its own)
    ' the volume is taken on the paddock's area, as the recommendation takes it.
    <Fact>
    Public Sub FertilizerSummaryPrintsProductVolumes()
        Dim name As String = "Fertilised " & Environment.TickCount Mod 1000000
        Dim farm As Farm = S.NewFarm(name)
        Dim paddock As Paddock = S.NewPaddock(farm.ID, name & " paddock")
        ' The paddock area is set to 20; with the 100 kg/ha rate inserted below, the summary
        ' should show 100 × 20 = 2000 kg, printed as "2.0t".
        Execute("UPDATE Paddock SET Area = @p0 WHERE PaddockID = @p1", 20, paddock.ID)
        ' getPaddockSection returns the season's section for the paddock, which is converted with
        ' CInt for the evaluation's PaddockSectionID.
        Dim sectionID As Integer = CInt(New Data.PurchaseOrder().getPaddockSection(paddock.ID, S.SeasonYearID(2025, 1), paddock.PaddockName))
        Dim reco As New Data.Recommendation
        reco.loadDetail(EditModes.Add, 0)
        reco.RecommendationName = name
        reco.AdviserID = S.AdviserID
        reco.RecommendationStatusID = 2
        reco.BaseRecommendationID = DBNull.Value
        reco.RecommendationVersion = 2
        ' updateDetail returns False on failure and leaves the reason in LastError, which becomes
        ' the assertion message.
        Assert.True(reco.updateDetail(Nothing), reco.LastError)
        Dim evaluation As New RecommendationEvaluation
        evaluation.loadDetail(EditModes.Add, 0)
        evaluation.recommendationID = reco.ID
        evaluation.PaddockSectionID = sectionID
        ' The evaluation has no lab test; the fertiliser summary is built from the blend rates
        ' alone.
        evaluation.LabTestID = DBNull.Value
        evaluation.EvaluationID = 1
        evaluation.Sequence = 1
        Assert.True(evaluation.updateDetail(Nothing), evaluation.LastError)
        ' A product (Urea) on the recommendation at 100 kg/ha, as the recommendation's products grid saves it.
        Execute("INSERT INTO RecommendationBlend (RecommendationID, Sequence, FPDBlendID, FPDApplicationTypeID) VALUES (@p0, 1, 1, 1)", reco.ID)
        ' The INSERT…SELECT finds the blend just inserted through its recommendation; only one
        ' blend exists, so exactly one rate row is linked to the evaluation.
        Execute("INSERT INTO RecommendationBlendRate (RecommendationBlendID, Rate, RecommendationEvaluationID, Selected) " &
                "SELECT RecommendationBlendID, 100, @p0, 1 FROM RecommendationBlend WHERE RecommendationID = @p1", evaluation.ID, reco.ID)

        ' Friendly resolves the module by name; ReportFertilizerSummary takes Long farm and season
        ' IDs, hence the CLng calls, and it opens the preview that PreviewedReportAsPdf reads.
        CallMember(Friendly("SoilMate.modReportUtils"), "ReportFertilizerSummary", CLng(farm.ID), CLng(S.SeasonYearID(2025, 1)))
        Dim pdf As String = PreviewedReportAsPdf()
        Assert.Contains("Volumes and Comments", pdf)
        Assert.Contains("Urea", pdf)
        Assert.Contains("2.0t", pdf)
    End Sub

    ' Ticking a trading name in the SST export wizard and pressing Next lists the lab tests of
    ' its paddocks, each with the recommendations made from it to choose from.
    <Fact>
    Public Sub SstExportListsTheTickedTradingNamesLabTests()
        Dim barcode As String = "SS" & Environment.TickCount Mod 1000000
        Dim name As String = "Exported " & barcode
        Dim section As PaddockSection = S.NewSection(S.NewPaddock(S.NewFarm(name).ID, name & " paddock").ID)
        Dim labTestID As Integer = S.ImportLabTest(S.NewLoggedSample("PO" & barcode, barcode, section.ID), "3=5.6")

        Using window As New form_SSTExportWizard
            window.Show()
            Application.DoEvents()
            Dim tree As DevComponents.AdvTree.AdvTree = CType(window.Controls.Find("tree_Export", True)(0), DevComponents.AdvTree.AdvTree)
            ' The top-level tree node carries the name given to NewFarm, and ticking it selects
            ' that trading name for export.
            tree.Nodes.Cast(Of DevComponents.AdvTree.Node)().Single(Function(n) n.Text = name).Checked = True
            ' The CancelEventArgs is kept so that e.Cancel can be checked after the Next handler
            ' returns; the test requires it to stay False.
            Dim e As New System.ComponentModel.CancelEventArgs
            CallMember(window, "page_SelectItems_NextButtonClick", window, e)
            AssertNoUiErrors()
            Assert.False(e.Cancel)
            Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = CType(window.Controls.Find("grdSamples", True)(0), C1.Win.C1FlexGrid.C1FlexGrid)
            ' One fixed header row plus one row for the single imported lab test.
            Assert.Equal(2, grid.Rows.Count)
            Assert.Equal(labTestID, CInt(grid(1, "labtestid")))
            Assert.Equal(name & " farm", CStr(grid(1, "farm")))
            Assert.Equal(barcode, CStr(grid(1, "barcode")))
            window.Close()
        End Using
    End Sub

    ' Finish writes one SST file per paddock into the zip chosen, holding the lab test's values
    ' and the recommendation chosen for it, valid against the schema it is checked with.
    <Fact>
    Public Sub SstExportWritesTheLabTestsAndRecommendation()
        Dim barcode As String = "ST" & Environment.TickCount Mod 1000000
        Dim name As String = "Exported " & barcode
        Dim section As PaddockSection = S.NewSection(S.NewPaddock(S.NewFarm(name).ID, name & " paddock").ID)
        Dim labTestID As Integer = S.ImportLabTest(S.NewLoggedSample("PO" & barcode, barcode, section.ID), "4=5.6", "13=34")
        Dim reco As New Data.Recommendation
        reco.loadDetail(EditModes.Add, 0)
        reco.RecommendationName = name
        reco.AdviserID = S.AdviserID
        reco.RecommendationStatusID = 2
        reco.BaseRecommendationID = DBNull.Value
        reco.RecommendationVersion = 2
        Assert.True(reco.updateDetail(Nothing), reco.LastError)
        Dim evaluation As New RecommendationEvaluation
        evaluation.loadDetail(EditModes.Add, 0)
        evaluation.recommendationID = reco.ID
        evaluation.PaddockSectionID = section.ID
        evaluation.LabTestID = labTestID
        evaluation.EvaluationID = 1
        evaluation.Sequence = 1
        Assert.True(evaluation.updateDetail(Nothing), evaluation.LastError)
        ' The adjusted apply amount of 12.4 appears in the exported file as <s:P_Rec>12</s:P_Rec>,
        ' so it is written as a whole number.
        Execute("INSERT INTO RecommendationEvaluationAnalyte (RecommendationEvaluationID, AnalyteID, AdjustedApplyAmount) VALUES (@p0, 19, 12.4)", evaluation.ID)
        ' The schema and mapping file are copied from the working directory by relative name into
        ' the app folder, overwriting earlier copies.
        For Each f As String In {"SSTSoilSample_1_3.xsd", "SSTAnalyteMapping.xml"}
            File.Copy(f, Path.Combine(S.AppFolder, f), True)
        Next

        Dim zip As String = Path.Combine(S.AppFolder, barcode & ".zip")
        Using window As New form_SSTExportWizard
            window.Show()
            Application.DoEvents()
            Dim tree As DevComponents.AdvTree.AdvTree = CType(window.Controls.Find("tree_Export", True)(0), DevComponents.AdvTree.AdvTree)
            tree.Nodes.Cast(Of DevComponents.AdvTree.Node)().Single(Function(n) n.Text = name).Checked = True
            CallMember(window, "page_SelectItems_NextButtonClick", window, New System.ComponentModel.CancelEventArgs)
            Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = CType(window.Controls.Find("grdSamples", True)(0), C1.Win.C1FlexGrid.C1FlexGrid)
            ' Column 7's combo list holds the recommendation choices separated by "|"; the last
            ' entry is chosen.
            Dim choice As String = grid.GetCellRange(1, 7).Style.ComboList.Split("|"c).Last()
            ' The sample ID typed in the grid reappears in the file as <s:SampleID>7</s:SampleID>.
            grid(1, "sampleID") = 7
            grid(1, "Recommendation") = choice
            FileDialogs.AnswerNext(zip)
            CallMember(window, "wizard_Main_FinishButtonClick", window, New System.ComponentModel.CancelEventArgs)
            AssertNoUiErrors()
        End Using
        Dim xml As String
        Dim archive As New C1.C1Zip.C1ZipFile(zip)
        ' The zip entry is named after the barcode, one XML file for this paddock's sample.
        Using reader As New StreamReader(archive.Entries(barcode & ".xml").OpenReader())
            xml = reader.ReadToEnd()
        End Using
        archive.Close()
        Assert.Contains("<s:SampleID>7</s:SampleID>", xml)
        Assert.Contains("<s:pH_CaCl2><s:Value>5.6</s:Value></s:pH_CaCl2>", xml)
        Assert.Contains("<s:P><s:Value>34</s:Value><s:ExtractionMethod><s:MethodID>8</s:MethodID>", xml)
        Assert.Contains("<s:P_Rec>12</s:P_Rec>", xml)
        ' ValidateXML is called on an exporter with an empty lab test list and checks the exported
        ' text against the schema copied above.
        Assert.True(New SSTExporter(New List(Of Linq.LabTest)).ValidateXML(xml), String.Join(" / ", DialogWatchdog.Closed))
    End Sub

    ' A result held as text only (as the NAS import keeps it), such as "<0.5", is written
    ' escaped, so the paddock's file stays well-formed and is kept.
    <Fact>
    Public Sub SstExportEscapesTextResults()
        Dim barcode As String = "SE" & Environment.TickCount Mod 1000000
        Dim name As String = "Exported " & barcode
        Dim labTestID As Integer = S.ImportLabTest(S.NewLoggedSample("PO" & barcode, barcode, S.NewSection(S.NewPaddock(S.NewFarm(name).ID, name & " paddock").ID).ID), "4=5.6")
        ' The numeric result is moved into ResultText as "<0.5" and ResultValue is cleared, for
        ' each analyte row of the test; only one was imported.
        Execute("UPDATE LabTestAnalyte SET ResultValue = NULL, ResultText = @p0 WHERE LabTestID = @p1", "<0.5", labTestID)
        For Each f As String In {"SSTSoilSample_1_3.xsd", "SSTAnalyteMapping.xml"}
            File.Copy(f, Path.Combine(S.AppFolder, f), True)
        Next

        Dim zip As String = Path.Combine(S.AppFolder, barcode & ".zip")
        Using window As New form_SSTExportWizard
            window.Show()
            Application.DoEvents()
            Dim tree As DevComponents.AdvTree.AdvTree = CType(window.Controls.Find("tree_Export", True)(0), DevComponents.AdvTree.AdvTree)
            tree.Nodes.Cast(Of DevComponents.AdvTree.Node)().Single(Function(n) n.Text = name).Checked = True
            CallMember(window, "page_SelectItems_NextButtonClick", window, New System.ComponentModel.CancelEventArgs)
            ' Only a sample ID is set before Finish, and no recommendation is chosen for this row.
            CType(window.Controls.Find("grdSamples", True)(0), C1.Win.C1FlexGrid.C1FlexGrid)(1, "sampleID") = 1
            FileDialogs.AnswerNext(zip)
            CallMember(window, "wizard_Main_FinishButtonClick", window, New System.ComponentModel.CancelEventArgs)
            AssertNoUiErrors()
        End Using
        ' File.Exists is checked first, so a missing zip fails with the list of closed dialogs
        ' before C1Zip tries to open it.
        Assert.True(File.Exists(zip), String.Join(" / ", DialogWatchdog.Closed))
        Dim archive As New C1.C1Zip.C1ZipFile(zip)
        Using reader As New StreamReader(archive.Entries(barcode & ".xml").OpenReader())
            ' The "<" of the text result must appear as &lt; inside the value element.
            Assert.Contains("<s:pH_CaCl2><s:Value>&lt;0.5</s:Value></s:pH_CaCl2>", reader.ReadToEnd())
        End Using
        archive.Close()
    End Sub

    ' Two soil tests of a farm imported from a RALTEVIA lab file, which keeps their sample
    ' depths, print side by side in the farm's analyte summary, and its spreadsheet holds their values.
    <Fact>
    Public Sub AnalyteSummaryPrintsRalteviaSoilTests()
        Dim name As String = "Analysed " & Environment.TickCount Mod 1000000
        Dim ref As String = "AS" & Environment.TickCount Mod 1000000
        ' Builds one LabTest element: the lab number also serves as the sample reference, the
        ' section is named "<paddock> flat", the depth attributes are inserted as given, and the
        ' last argument becomes the Colwell P value.
        Dim sample As Func(Of String, String, String, String, String) =
            Function(labNo, paddock, depth, phosphorus) "<LabTest LabNo='" & labNo & "' SampleRef='" & labNo & "' SamplingDate='2025-03-04' PaddockName='" & paddock & "' PaddockSectionName='" & paddock & " flat'>" &
                "<LabTestRALTEVIA AnalysisDate='2025-03-12' ReceivedDate='2025-03-07' SampleType='Soil' BacreHortiType='Broadacre' Zone='1' PU0BacreCrop='1' />" &
                "<LabTestRALTEVIASoil " & depth & " /><Analyte Test='pH_CaCl2' Value='5.4' /><Analyte Test='P_Colwell' Value='" & phosphorus & "' /></LabTest>"
        ' One group with two samples: Creek at 0–10 with P 28, and Hill at 10–30 with P 19. The
        ' XML is deserialised into LabResult below.
        Dim xml As String = "<LabResult Orgin='RALTEVIA' Version='1'><LabTestGroup GrowerName='" & name & "' FarmName='" & name & " farm' CropYear='2025' CropSeason='1'>" &
            "<LabTestGroupRALTEVIA GrowerAccount='" & ref & "' />" & sample(ref & "1", "Creek", "SampleDepthFrom='0' SampleDepthTo='10'", "28") &
            sample(ref & "2", "Hill", "SampleDepthFrom='10' SampleDepthTo='30'", "19") & "</LabTestGroup></LabResult>"
        Dim result As LabResult = CType(New Xml.Serialization.XmlSerializer(GetType(LabResult)).Deserialize(New StringReader(xml)), LabResult)
        ' The manual import window receives the parsed result with the RALTEVIA origin, and its
        ' Import button writes the farm, paddocks and tests.
        Using window As New frmImportLabTestManual(result, LabTest.ImportOrigins.RALTEVIA)
            window.Show()
            Application.DoEvents()
            CallMember(window, "button_Import_Click", window, EventArgs.Empty)
            AssertNoUiErrors()
        End Using
        ' The farm and season are found through the management zones the import created for the
        ' farm name; Rows(0) is used, as both paddocks belong to the one farm.
        Dim zone As DataRow = S.Rows("SELECT p.FarmID, m.SeasonYearID FROM Paddock p INNER JOIN ManagementZone m ON m.PaddockID = p.PaddockID " &
                                     "INNER JOIN Farm f ON f.FarmID = p.FarmID WHERE f.FarmName = '" & name & " farm'").Rows(0)

        Dim xls As String = Path.Combine(S.AppFolder, ref & ".xls")
        Using window As New frmAnalyteSummary(CInt(zone("FarmID")), CInt(zone("SeasonYearID")))
            window.Show()
            Application.DoEvents()
            ' The preview must open a frmPrintPreview, or the assertion reports the dialogs that
            ' closed instead.
            CallMember(window, "button_Preview_Click", window, EventArgs.Empty)
            Assert.True(Application.OpenForms.OfType(Of frmPrintPreview)().Any(), String.Join(" / ", DialogWatchdog.Closed))
            Dim pdf As String = PreviewedReportAsPdf()
            Assert.Contains("Creek flat", pdf)
            Assert.Contains("Hill flat", pdf)
            Assert.Contains("10 - 30", pdf)
            ' The Colwell P of 28 is printed with two decimals.
            Assert.Contains("28.00", pdf)
            FileDialogs.AnswerNext(xls)
            CallMember(window, "button_Export_Click_1", window, EventArgs.Empty)
            AssertNoUiErrors()
        End Using
        Dim book As New C1.C1Excel.C1XLBook
        book.Load(xls)
        ' The depth label "0 - 10" sits in cell (8,1) and Hill's P of 19 in (11,2), so the two
        ' tests are laid out in separate columns.
        Assert.Equal("0 - 10", CStr(book.Sheets(0)(8, 1).Value))
        Assert.Equal(19.0, CDbl(book.Sheets(0)(11, 2).Value))
    End Sub

End Class
