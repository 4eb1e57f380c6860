Imports SoilMate.Data

''' <summary>Recommendations made without a lab test: save, copy, move (and the move of a lab test recommendation's copy).</summary>
<Collection("Session")>
Public Class RecommendationJobTests

    ''' <summary>
    ''' Holds the session fixture handed to the constructor; the tests build their farms, paddocks
    ''' and sections through it, take the application folder from it and read table rows back
    ''' through its Rows function.
    ''' </summary>
    Private ReadOnly S As SessionFixture

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so this constructor and
    ''' SetWindowGlobals run once before every test. The "Session" collection shares one fixture
    ''' across the classes in it and keeps their tests from running in parallel.
    ''' </summary>
    Public Sub New(ByVal session As SessionFixture)
        S = session
        SetWindowGlobals()
    End Sub

    ''' <summary>frmWizardRecommendationBlank opened on a paddock section, finished with a name.</summary>
    Private Function BlankRecommendation(ByVal name As String, ByVal sectionID As Integer) As Integer
        ' The wizard gets an empty PaddockSection object and takes the section by sectionID. The
        ' value returned is the new recommendation's ID, read after Finish succeeds.
        Using wizard As New frmWizardRecommendationBlank(New PaddockSection, sectionID)
            wizard.Show()
            ' Pumping the message queue after Show lets the form finish loading before the test
            ' reaches into its controls.
            Application.DoEvents()
            ' Find with True searches nested containers as well; indexing (0) throws if no control
            ' has that name, which fails the test at once.
            wizard.Controls.Find("txtRecommendationName", True)(0).Text = name
            ' Finish is invoked by its handler name with a fresh CancelEventArgs, whose Cancel
            ' starts False, just as a click on the wizard's Finish button would pass it.
            CallMember(wizard, "wizard_Main_FinishButtonClick", wizard, New ComponentModel.CancelEventArgs)
            AssertNoUiErrors()
            Assert.Equal(DialogResult.OK, wizard.DialogResult)
            ' The wizard's ID is narrowed with CInt, which throws an OverflowException if the
            ' value does not fit an Integer.
            Return CInt(wizard.newRecommendationID)
        End Using
    End Function

    ' A nutrient balance file of one fertiliser (Urea), opened twice in the Nutrient Balance window, lists it
    ' once (the second opening added it again and the balance counted it twice).
    <Fact>
    Public Sub NutrientBalanceFileOpenedTwiceListsItsFertiliserOnce()
        Dim file As String = IO.Path.Combine(S.AppFolder, "balance.xml")
        Using writer As New IO.StreamWriter(file)
            ' One fertiliser is serialised with XmlSerializer, so the window's Open reads the same
            ' XML shape that it reads from a saved balance file.
            Call New Xml.Serialization.XmlSerializer(GetType(SoilMate.Link.NutrientBalance)).Serialize(writer, New SoilMate.Link.NutrientBalance With {.NutrientBalanceFertlizerCollection = {New SoilMate.Link.NutrientBalanceFertlizer With {.BlendSelection = 1, .FPDBlendID = 1, .RateLink = 100}}})
        End Using
        ' The window is given Nothing for its constructor argument.
        Using window As New frmDetailRecommendationNutrientBalanceLink(Nothing)
            window.Show()
            Application.DoEvents()
            ' Each pass primes FileDialogs with the same path and then runs Open, so the same file
            ' is loaded twice.
            For i As Integer = 1 To 2
                FileDialogs.AnswerNext(file)
                CallMember(window, "btnOpen_Click", window, EventArgs.Empty)
            Next
            AssertNoUiErrors()
            ' C1FlexGrid counts its fixed header row in Rows.Count: one header plus one fertiliser
            ' gives 2, and a fertiliser listed twice would give 3.
            Assert.Equal(2, CType(window.Controls.Find("grdFertilizer", True)(0), C1.Win.C1FlexGrid.C1FlexGrid).Rows.Count)
        End Using
    End Sub

    ' A recommendation without a lab test saves from its window (Save runs doSave).
    <Fact>
    Public Sub RecommendationWithoutLabTestSaves()
        ' Mod binds tighter than &, so a TickCount of 123456789 gives "Saved 456789". The suffix
        ' of up to six digits keeps names apart between runs on the same database.
        Dim name As String = "Saved " & Environment.TickCount Mod 1000000
        ' Each helper's ID feeds the next, building a chain of farm, paddock and section, and the
        ' section's ID goes to the wizard.
        Dim id As Integer = BlankRecommendation(name, S.NewSection(S.NewPaddock(S.NewFarm(name).ID, name & " paddock").ID).ID)
        Dim window As Form = New Data.Recommendation().formDetail(EditModes.Edit, id)
        window.Show()
        Application.DoEvents()
        window.Controls.Find("txtRecommendationName", True)(0).Text = name & " edited"
        ' The Save handler is invoked by name after the name box is changed. The new name read
        ' from the table below shows whether the save wrote it.
        CallMember(window, "btnSave_Click", window, EventArgs.Empty)
        AssertNoUiErrors()
        ' The window is not in a Using block, so it is disposed here before the table is checked.
        window.Dispose()
        Assert.Equal(name & " edited", CStr(S.Rows("SELECT RecommendationName FROM Recommendation WHERE RecommendationID = " & id).Rows(0)(0)))
    End Sub

    ' Implementation comments 2 to 4 (filled by a synchronisation) stay when the window saves.
    <Fact>
    Public Sub SaveKeepsImplementationComments()
        Dim name As String = "Comments " & Environment.TickCount Mod 1000000
        Dim id As Integer = BlankRecommendation(name, S.NewSection(S.NewPaddock(S.NewFarm(name).ID, name & " paddock").ID).ID)
        ' The three columns are written straight to the table. The window then saves with nothing
        ' edited, so any change to them below can only come from the save itself.
        Assert.True(New DataUtil().ExecuteNonQuery("UPDATE Recommendation SET ImplementationComments2 = 'Second', ImplementationComments3 = 'Third', ImplementationComments4 = 'Fourth' WHERE RecommendationID = " & id, Nothing))
        Dim window As Form = New Data.Recommendation().formDetail(EditModes.Edit, id)
        window.Show()
        Application.DoEvents()
        CallMember(window, "btnSave_Click", window, EventArgs.Empty)
        AssertNoUiErrors()
        window.Dispose()
        Dim row As DataRow = S.Rows("SELECT ImplementationComments2, ImplementationComments3, ImplementationComments4 FROM Recommendation WHERE RecommendationID = " & id).Rows(0)
        ' ToString turns a DBNull into an empty string, so a column cleared by the save fails
        ' against the expected text; the array order follows the SELECT's column order.
        Assert.Equal({"Second", "Third", "Fourth"}, row.ItemArray.Select(Function(v) v.ToString()).ToArray())
    End Sub

    ' A paddock's Recommendations folder lists a recommendation made without a lab test.
    <Fact>
    Public Sub PaddockFolderListsRecommendationWithoutLabTest()
        Dim name As String = "Folder " & Environment.TickCount Mod 1000000
        Dim paddock As Paddock = S.NewPaddock(S.NewFarm(name).ID, name & " paddock")
        Dim id As Integer = BlankRecommendation(name, S.NewSection(paddock.ID).ID)
        ' The list is filtered by the paddock, so it holds only that paddock's recommendations.
        Dim rows As DataTable = New Data.Recommendation(Data.Recommendation.KeyCols.PaddockID, paddock.ID).getListRows()
        Assert.Contains(id, rows.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("RecommendationID"))))
    End Sub

    ' Finish with the name emptied keeps the wizard open; with a name it writes a copy whose
    ' evaluation is on the row's paddock section, and the copy opens in its window.
    <Fact>
    Public Sub RecommendationFromRecommendationCopiesOntoItsSection()
        Dim name As String = "Source " & Environment.TickCount Mod 1000000
        Dim section As PaddockSection = S.NewSection(S.NewPaddock(S.NewFarm(name).ID, name & " paddock").ID)
        Dim id As Integer = BlankRecommendation(name, section.ID)
        Dim source As New Data.Recommendation
        ' loadDetail returns False on failure, and LastError then becomes the assertion message.
        Assert.True(source.loadDetail(EditModes.Edit, id), source.LastError)
        Dim copyID As Long
        Using wizard As New frmWizardRecommendationFromRecommendation(source)
            wizard.Show()
            Application.DoEvents()
            Dim nameBox As Control = wizard.Controls.Find("txtRecommendationName", True)(0)
            ' The name is emptied first. Finish must leave DialogResult at None, meaning the
            ' wizard stayed open, before the valid name is typed.
            nameBox.Text = ""
            CallMember(wizard, "wizard_Main_FinishButtonClick", wizard, New ComponentModel.CancelEventArgs)
            Assert.Equal(DialogResult.None, wizard.DialogResult)
            nameBox.Text = name & " copy"
            CallMember(wizard, "wizard_Main_FinishButtonClick", wizard, New ComponentModel.CancelEventArgs)
            AssertNoUiErrors()
            Assert.Equal(DialogResult.OK, wizard.DialogResult)
            ' The ID is kept as a Long here; the comparison below widens id with CLng because both
            ' of Assert.NotEqual's arguments must share one type.
            copyID = wizard.newRecommendationID
        End Using
        Assert.NotEqual(CLng(id), copyID)
        ' The copy's evaluation row must name the same section that the source recommendation was
        ' made on.
        Assert.Equal(section.ID, CInt(S.Rows("SELECT PaddockSectionID FROM RecommendationEvaluation WHERE RecommendationID = " & copyID).Rows(0)(0)))
        Dim window As Form = New Data.Recommendation().formDetail(EditModes.Edit, copyID)
        window.Show()
        Application.DoEvents()
        AssertNoUiErrors()
        ' The opened window's caption must show the copy's name, which shows that the copy loaded.
        Assert.Contains(name & " copy", window.Text)
        window.Dispose()
    End Sub

    ' A recommendation whose evaluations went with their paddock (deleted with all related
    ' details) opens the "Recommendation from Recommendation" wizard, which copies it.
    <Fact>
    Public Sub RecommendationFromRecommendationOpensOnSourceWithoutEvaluations()
        Dim name As String = "Emptied " & Environment.TickCount Mod 1000000
        Dim id As Integer = BlankRecommendation(name, S.NewSection(S.NewPaddock(S.NewFarm(name).ID, name & " paddock").ID).ID)
        ' Analytes are deleted first because they are found through their evaluations; once the
        ' evaluation rows are gone this subquery would match nothing and leave the analytes
        ' behind.
        Assert.True(New DataUtil().ExecuteNonQuery("DELETE FROM RecommendationEvaluationAnalyte WHERE RecommendationEvaluationID IN (SELECT RecommendationEvaluationID FROM RecommendationEvaluation WHERE RecommendationID = " & id & ")"))
        Assert.True(New DataUtil().ExecuteNonQuery("DELETE FROM RecommendationEvaluation WHERE RecommendationID = " & id))
        Dim source As New Data.Recommendation
        Assert.True(source.loadDetail(EditModes.Edit, id), source.LastError)
        Using wizard As New frmWizardRecommendationFromRecommendation(source)
            wizard.Show()
            Application.DoEvents()
            ' Finish runs with the name the wizard fills in for itself, which the query below
            ' expects to be the source name plus " (Copy)".
            CallMember(wizard, "wizard_Main_FinishButtonClick", wizard, New ComponentModel.CancelEventArgs)
            AssertNoUiErrors()
            Assert.Equal(DialogResult.OK, wizard.DialogResult)
            ' The copy is found through BaseRecommendationID, which links it to its source;
            ' Rows(0) takes the first row if more than one copy exists.
            Assert.Equal(name & " (Copy)", CStr(S.Rows("SELECT RecommendationName FROM Recommendation WHERE BaseRecommendationID = " & id).Rows(0)(0)))
            Dim window As Form = New Data.Recommendation().formDetail(EditModes.Edit, wizard.newRecommendationID)
            window.Show()
            Application.DoEvents()
            AssertNoUiErrors()
            window.Dispose()
        End Using
    End Sub

    ' New ticked on a row's zone with a name typed: the copy's evaluation is on a section of the
    ' new zone, not on the source's section in the old zone.
    <Fact>
    Public Sub RecommendationFromRecommendationCopiesIntoTheNewZoneNamed()
        Dim name As String = "Rezone copy " & Environment.TickCount Mod 1000000
        Dim source As New Data.Recommendation
        Assert.True(source.loadDetail(EditModes.Edit, BlankRecommendation(name, S.NewSection(S.NewPaddock(S.NewFarm(name).ID, name & " paddock").ID).ID)), source.LastError)
        Dim copyID As Long
        Using wizard As New frmWizardRecommendationFromRecommendation(source)
            wizard.Show()
            Application.DoEvents()
            Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = CType(wizard.Controls.Find("grdRecommendation", True)(0), C1.Win.C1FlexGrid.C1FlexGrid)
            ' Row 1 is the first row below the grid's header. Setting a cell in code does not
            ' raise AfterEdit, so the handler is called by hand with the same row and column.
            grid(1, 3) = True
            CallMember(wizard, "grdRecommendation_AfterEdit", grid, New C1.Win.C1FlexGrid.RowColEventArgs(1, 3))
            ' The zone name goes into column 2 after the tick, and Finish runs without an
            ' AfterEdit call for this cell.
            grid(1, 2) = "Fresh"
            CallMember(wizard, "wizard_Main_FinishButtonClick", wizard, New ComponentModel.CancelEventArgs)
            AssertNoUiErrors()
            copyID = wizard.newRecommendationID
        End Using
        ' The query joins evaluation to section to zone, so it reads the name of the zone that
        ' holds the copy's section.
        Assert.Equal("Fresh", CStr(S.Rows("SELECT mz.ManagementZoneName FROM RecommendationEvaluation re JOIN PaddockSection ps ON ps.PaddockSectionID = re.PaddockSectionID " &
                                          "JOIN ManagementZone mz ON mz.ManagementZoneID = ps.ManagementZoneID WHERE re.RecommendationID = " & copyID).Rows(0)(0)))
    End Sub

    ' The move wizard finds the recommendation's farm and moves its evaluation to a new
    ' section of another paddock of that farm.
    <Fact>
    Public Sub RecommendationMovesToAnotherPaddockOfItsFarm()
        Dim name As String = "Moved " & Environment.TickCount Mod 1000000
        Dim farm As Farm = S.NewFarm(name)
        Dim id As Integer = BlankRecommendation(name, S.NewSection(S.NewPaddock(farm.ID, name & " A").ID).ID)
        Dim target As Paddock = S.NewPaddock(farm.ID, name & " B")
        ' GetFarmID returns a Long, so the farm's Integer ID is widened to match. A 0 or a
        ' different farm here would make the move target a paddock of the wrong farm.
        Assert.Equal(CLng(farm.ID), New Data.Recommendation().GetFarmID(id))
        ' The wizard is given the recommendation ID and the ID of the target paddock.
        Using wizard As New frmWizardRecommendationMove(New Data.Recommendation, id, target.ID)
            wizard.Show()
            Application.DoEvents()
            CallMember(wizard, "wizard_Main_FinishButtonClick", wizard, New ComponentModel.CancelEventArgs)
            AssertNoUiErrors()
            Assert.Equal(DialogResult.OK, wizard.DialogResult)
        End Using
        Assert.Equal(target.ID, CInt(S.Rows("SELECT mz.PaddockID FROM RecommendationEvaluation re JOIN PaddockSection ps ON ps.PaddockSectionID = re.PaddockSectionID " &
                                          "JOIN ManagementZone mz ON mz.ManagementZoneID = ps.ManagementZoneID WHERE re.RecommendationID = " & id).Rows(0)(0)))
    End Sub

    ' The target paddock's "All" zone holds a section of the same name, so the move first maps
    ' onto it; the user then names a new zone instead, and Finish moves the evaluation into a new
    ' section of that new zone.
    <Fact>
    Public Sub RecommendationMovesIntoTheNewZoneNamed()
        Dim name As String = "Rezoned " & Environment.TickCount Mod 1000000
        Dim farm As Farm = S.NewFarm(name)
        Dim id As Integer = BlankRecommendation(name, S.NewSection(S.NewPaddock(farm.ID, name & " A").ID).ID)
        Dim target As PaddockSection = S.NewSection(S.NewPaddock(farm.ID, name & " B").ID)
        ' Renaming the target paddock's zone to "All" gives the target a section that the move's
        ' first mapping lands on.
        Assert.True(New DataUtil().ExecuteNonQuery("UPDATE ManagementZone SET ManagementZoneName = 'All' WHERE ManagementZoneID = " & target.ManagementZoneID))
        ' The target paddock's ID is read from the zone row, because NewSection returned only the
        ' section.
        Using wizard As New frmWizardRecommendationMove(New Data.Recommendation, id, CInt(S.Rows("SELECT PaddockID FROM ManagementZone WHERE ManagementZoneID = " & target.ManagementZoneID).Rows(0)(0)))
            wizard.Show()
            Application.DoEvents()
            ' The two loaders are called by name, zones before sections, so that the zone grid is
            ' filled before its first row is edited.
            CallMember(wizard, "LoadManagementZones")
            CallMember(wizard, "LoadPaddockSections")
            Dim zones As C1.Win.C1FlexGrid.C1FlexGrid = CType(wizard.Controls.Find("flex_ManagementZones", True)(0), C1.Win.C1FlexGrid.C1FlexGrid)
            ' Column 2 of the first zone row takes the new zone's name; its AfterEdit handler is
            ' raised by hand, as a code write to the cell does not raise it.
            zones(1, 2) = "Fresh"
            CallMember(wizard, "flex_ManagementZones_AfterEdit", zones, New C1.Win.C1FlexGrid.RowColEventArgs(1, 2))
            CallMember(wizard, "wizard_Main_FinishButtonClick", wizard, New ComponentModel.CancelEventArgs)
            AssertNoUiErrors()
            Assert.Equal(DialogResult.OK, wizard.DialogResult)
        End Using
        ' The moved evaluation's section must now belong to a zone named "Fresh", not to the "All"
        ' zone that was mapped first.
        Assert.Equal("Fresh", CStr(S.Rows("SELECT mz.ManagementZoneName FROM RecommendationEvaluation re JOIN PaddockSection ps ON ps.PaddockSectionID = re.PaddockSectionID " &
                                          "JOIN ManagementZone mz ON mz.ManagementZoneID = ps.ManagementZoneID WHERE re.RecommendationID = " & id).Rows(0)(0)))
    End Sub

    ' A copy made by "Recommendation from Recommendation" of a recommendation made from a lab
    ' test (its evaluation holds the lab test and a section) moves to another paddock with the lab test.
    <Fact>
    Public Sub CopyOfLabTestRecommendationMovesWithItsLabTest()
        Dim barcode As String = "CM" & Environment.TickCount Mod 1000000
        Dim farm As Farm = S.NewFarm("Copy move " & barcode)
        Dim sample As LabTestPrelogged = S.NewLoggedSample("PO" & barcode, barcode, S.NewSection(S.NewPaddock(farm.ID, "West").ID).ID)
        Dim local As New SoilMate.Recommendation.localRecommendation(SoilMate.Recommendation.RecommendationTypes.SoilMate)
        Dim evaluation As New SoilMate.Recommendation.localRecommendationEvaluation
        local.localRecommendationEvaluationCollection.Add(evaluation)
        ' The imported lab test's ID goes on the evaluation, and the last check below looks for
        ' that lab test on the target paddock.
        evaluation.LabTestID = S.ImportLabTest(sample, "3=5.6")
        evaluation.EvaluationID = 1
        ' Index 1 of the evaluation takes the target yield.
        evaluation(1).targetYield = 2.5
        local.localRecommendationSoilMate.LabTestPreloggedID = sample.ID
        ' GenerateAndSave returns True on success and fills local's recommendation IDs; index 1 is
        ' then read as the source to copy.
        Assert.True(New SoilMate.Recommendation.Generate(local).GenerateAndSave(False, "Source " & barcode, "", 1, Nothing, Nothing, False, Nothing, Nothing, Nothing, Nothing))
        Dim source As New Data.Recommendation
        Assert.True(source.loadDetail(EditModes.Edit, local.recommendationID(1)), source.LastError)
        Dim copyID As Integer
        Using wizard As New frmWizardRecommendationFromRecommendation(source)
            wizard.Show()
            Application.DoEvents()
            ' Finish runs with the wizard's own default name, and only the new ID is kept from it.
            CallMember(wizard, "wizard_Main_FinishButtonClick", wizard, New ComponentModel.CancelEventArgs)
            copyID = CInt(wizard.newRecommendationID)
        End Using
        Dim target As Paddock = S.NewPaddock(farm.ID, "East")
        Using wizard As New frmWizardRecommendationMove(New Data.Recommendation, copyID, target.ID)
            wizard.Show()
            Application.DoEvents()
            CallMember(wizard, "wizard_Main_FinishButtonClick", wizard, New ComponentModel.CancelEventArgs)
            AssertNoUiErrors()
            Assert.Equal(DialogResult.OK, wizard.DialogResult)
        End Using
        ' The alias x lets one join fragment serve both RecommendationEvaluation and LabTest,
        ' since each carries a PaddockSectionID.
        Dim onPaddock As String = " JOIN PaddockSection ps ON ps.PaddockSectionID = x.PaddockSectionID JOIN ManagementZone mz ON mz.ManagementZoneID = ps.ManagementZoneID WHERE "
        Assert.Equal(target.ID, CInt(S.Rows("SELECT mz.PaddockID FROM RecommendationEvaluation x" & onPaddock & "x.RecommendationID = " & copyID).Rows(0)(0)))
        ' The lab test itself must now sit on a section of the target paddock, not only the copy's
        ' evaluation.
        Assert.Equal(target.ID, CInt(S.Rows("SELECT mz.PaddockID FROM LabTest x" & onPaddock & "x.LabTestID = " & evaluation.LabTestID).Rows(0)(0)))
    End Sub

    ' Two recommendations made without a lab test export to one combined PDF holding both.
    <Fact>
    Public Sub BatchCombinedExportHoldsBothRecommendations()
        Dim name As String = "Batch " & Environment.TickCount Mod 1000000
        Dim farm As Farm = S.NewFarm(name)
        Dim ids As Integer() = {BlankRecommendation(name & " one", S.NewSection(S.NewPaddock(farm.ID, name & " A").ID).ID),
                                BlankRecommendation(name & " two", S.NewSection(S.NewPaddock(farm.ID, name & " B").ID).ID)}
        ' Putting the first recommendation's ID in the file name gives each run its own PDF.
        Dim file As String = IO.Path.Combine(S.AppFolder, "batch" & ids(0) & ".pdf")
        ' The count of dialogs already closed is taken first, so Skip(before) below looks only at
        ' those closed during this export.
        Dim before As Integer = DialogWatchdog.Closed.Count
        Using window As New frmBatchRecommendationPrint()
            window.Show()
            Application.DoEvents()
            Dim selected As ListView = CType(window.Controls.Find("lst_selectedItems", True)(0), ListView)
            ' The full recommendation list is read and only the two new rows are added to the
            ' selection, each carrying its DataRow in Tag.
            For Each row As DataRow In New Data.Recommendation().getListRows().Rows
                If ids.Contains(CInt(row("RecommendationID"))) Then selected.Items.Add(New ListViewItem(CStr(row("RecommendationName"))) With {.Tag = row})
            Next
            FileDialogs.AnswerNext(file)
            CallMember(window, "button_ExportCombined_Click", window, EventArgs.Empty)
            AssertNoUiErrors()
        End Using
        Assert.DoesNotContain(DialogWatchdog.Closed.Skip(before), Function(m) m.Contains("error"))
        ' Code page 28591 (ISO-8859-1) maps every byte to one character, so the PDF's bytes become
        ' a searchable string without decoding errors.
        Dim pdf As String = System.Text.Encoding.GetEncoding(28591).GetString(IO.File.ReadAllBytes(file))
        ' The checks look for the paddock names, one from each recommendation, in the combined
        ' file.
        Assert.Contains(name & " A", pdf)
        Assert.Contains(name & " B", pdf)
    End Sub

    ' The second recommendation of a combined export is deleted before the export reaches it: the
    ' combined PDF still holds the first one.
    <Fact>
    Public Sub BatchCombinedExportKeepsTheRecommendationsThatLoad()
        Dim name As String = "Partial " & Environment.TickCount Mod 1000000
        Dim farm As Farm = S.NewFarm(name)
        Dim ids As Integer() = {BlankRecommendation(name & " one", S.NewSection(S.NewPaddock(farm.ID, name & " A").ID).ID),
                                BlankRecommendation(name & " two", S.NewSection(S.NewPaddock(farm.ID, name & " B").ID).ID)}
        Dim file As String = IO.Path.Combine(S.AppFolder, "partial" & ids(0) & ".pdf")
        Using window As New frmBatchRecommendationPrint()
            window.Show()
            Application.DoEvents()
            Dim selected As ListView = CType(window.Controls.Find("lst_selectedItems", True)(0), ListView)
            For Each row As DataRow In New Data.Recommendation().getListRows().Rows
                If ids.Contains(CInt(row("RecommendationID"))) Then selected.Items.Add(New ListViewItem(CStr(row("RecommendationName"))) With {.Tag = row})
            Next
            ' The second recommendation is deleted after its row has gone into the selected list,
            ' so the export meets an ID whose record no longer exists.
            Assert.True(New DataUtil().ExecuteNonQuery("DELETE FROM Recommendation WHERE RecommendationID = " & ids(1), Nothing))
            FileDialogs.AnswerNext(file)
            CallMember(window, "button_ExportCombined_Click", window, EventArgs.Empty)
            AssertNoUiErrors()
        End Using
        ' The export must still write the file and include the first recommendation's paddock.
        Assert.Contains(name & " A", System.Text.Encoding.GetEncoding(28591).GetString(IO.File.ReadAllBytes(file)))
    End Sub

End Class
