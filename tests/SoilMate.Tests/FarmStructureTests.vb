Imports System.IO
Imports SoilMate.Data

''' <summary>The Trading Names explorer and its trading names, farms, paddocks and seasons.</summary>
<Collection("Session")>
Public Class FarmStructureTests

    ''' <summary>
    ''' The fixture shared by every test in the "Session" collection. It supplies the query helper
    ''' Rows, the factory helpers such as NewFarm and NewPaddock, and AppFolder. All tests work on
    ''' one database, so none may assume a table starts empty.
    ''' </summary>
    Private ReadOnly S As SessionFixture

    ''' <summary>
    ''' xUnit passes in the collection's single SessionFixture instance, and the constructor only
    ''' keeps it.
    ''' </summary>
    Public Sub New(ByVal session As SessionFixture)
        S = session
    End Sub

    ' Add, rename, list and delete a trading name through the explorer class.
    <Fact>
    Public Sub TradingNameAddEditListDelete()
        ' Loading in Add mode with ID 0 prepares a blank record. After updateDetail inserts it, ID
        ' holds the new key, which the edit, list and delete steps all reuse.
        Dim org As New Organisation
        Assert.True(org.loadDetail(EditModes.Add, 0))
        org.OrganisationName = "Acme Grazing"
        Assert.True(org.updateDetail(), org.LastError)
        Dim id As Integer = org.ID
        Assert.True(id > 0)

        Dim edit As New Organisation
        ' A second instance, loaded in Edit mode, reads the row back. This proves the insert
        ' reached the database rather than echoing the first object's field.
        Assert.True(edit.loadDetail(EditModes.Edit, id), edit.LastError)
        Assert.Equal("Acme Grazing", edit.OrganisationName)
        edit.OrganisationName = "Acme Pastoral"
        Assert.True(edit.updateDetail(), edit.LastError)

        ' A fresh instance does the listing so the result does not depend on either earlier
        ' object. Matching on both ID and the new name shows that the rename was stored.
        Dim list As DataTable = New Organisation().getListRows()
        Assert.Contains(list.Rows.Cast(Of DataRow)(), Function(r) CInt(r("OrganisationID")) = id AndAlso CStr(r("OrganisationName")) = "Acme Pastoral")

        ' deleteDetail takes a list of IDs. Afterwards, loadDetail in Edit mode returns False for
        ' the missing row, which is how the deletion is detected.
        Assert.True(edit.deleteDetail(New List(Of Integer) From {id}), edit.LastError)
        Assert.False(New Organisation().loadDetail(EditModes.Edit, id))
    End Sub

    ' A blank name is refused and nothing is written.
    <Fact>
    Public Sub TradingNameNeedsAName()
        ' The test compares counts taken before and after rather than expecting zero, because
        ' other tests in the shared session may already have added trading names.
        Dim before As Integer = S.Rows("SELECT COUNT(*) FROM Organisation").Rows(0)(0)
        Dim org As New Organisation
        ' The Add-mode load is not asserted. The point is that updateDetail, with OrganisationName
        ' never set, returns False and leaves a message in LastError.
        org.loadDetail(EditModes.Add, 0)
        Assert.False(org.updateDetail())
        Assert.False(String.IsNullOrEmpty(org.LastError))
        Assert.Equal(before, CInt(S.Rows("SELECT COUNT(*) FROM Organisation").Rows(0)(0)))
    End Sub

    ' A farm is saved under its trading name and listed there; an unnamed farm is refused.
    <Fact>
    Public Sub FarmIsSavedUnderItsTradingName()
        ' The name check below expects the helper to append " farm" to the given name, so
        ' "Bellevue" is stored as "Bellevue farm".
        Dim farm As Farm = S.NewFarm("Bellevue")
        ' The key column and value scope loading and listing to the farm's trading name.
        Dim again As New Farm(Farm.KeyCols.OrganisationID, farm.OrganisationID)
        Assert.True(again.loadDetail(EditModes.Edit, farm.ID), again.LastError)
        Assert.Equal("Bellevue farm", again.FarmName)
        Dim list As DataTable = New Farm(Farm.KeyCols.OrganisationID, farm.OrganisationID).getListRows()
        ' Assert.Single with a predicate needs exactly one matching row, so a farm listed twice
        ' would fail.
        Assert.Single(list.Rows.Cast(Of DataRow)(), Function(r) CInt(r("FarmID")) = farm.ID)

        Dim blank As New Farm(Farm.KeyCols.OrganisationID, farm.OrganisationID)
        blank.loadDetail(EditModes.Add, 0)
        Assert.False(blank.updateDetail())
        ' LastError is compared exactly, so any change to the validation text breaks this test.
        Assert.Equal("Farm Name must not be blank", blank.LastError)
    End Sub

    ' Paddock add with area rule; delete removes it and queues the deletion for CornerPost.
    <Fact>
    Public Sub PaddockAddDeleteQueuesDeletion()
        Dim farm As Farm = S.NewFarm("Riverside")
        ' The paddock is scoped to the farm through its FarmID key column. A negative area is
        ' refused before anything is written.
        Dim bad As New Paddock(Paddock.KeyCols.FarmID, farm.ID)
        bad.loadDetail(EditModes.Add, 0)
        bad.PaddockName = "Negative"
        bad.Area = -3
        Assert.False(bad.updateDetail())
        Assert.Equal("Area must be blank or a postive number", bad.LastError)

        ' This save goes through the fixture helper, which gives the paddock a valid area.
        Dim pad As Paddock = S.NewPaddock(farm.ID, "North 40")
        Dim list As DataTable = New Paddock(Paddock.KeyCols.FarmID, farm.ID).getListRows()
        Assert.Single(list.Rows.Cast(Of DataRow)(), Function(r) CInt(r("PaddockID")) = pad.ID)

        Assert.True(pad.deleteDetail(New List(Of Integer) From {pad.ID}), pad.LastError)
        ' The row must be gone from the table, and a deletion record naming the table and ID must
        ' also appear in an XML file under the application folder.
        Assert.Equal(0, S.Rows("SELECT * FROM Paddock WHERE PaddockID = " & pad.ID).Rows.Count)
        ' The match is a plain substring, so it depends on TableName being written directly before
        ' RecordID with no whitespace between them.
        Assert.Contains(DeletionFiles(), Function(f) File.ReadAllText(f).Contains("<TableName>Paddock</TableName><RecordID>" & pad.ID & "</RecordID>"))
    End Sub

    ' A paddock with zones in three seasons is listed once in its farm's list, and under each season.
    <Fact>
    Public Sub PaddockWithZonesInSeveralSeasonsListedOnce()
        Dim farm As Farm = S.NewFarm("Seasoned")
        Dim pad As Paddock = S.NewPaddock(farm.ID, "Flat")
        ' The three season-year IDs are two from season 1 and one from season 2, giving the
        ' paddock a zone in three distinct seasons.
        Dim seasons As Integer() = {S.SeasonYearID(2024, 1), S.SeasonYearID(2025, 1), S.SeasonYearID(2026, 2)}
        For Each season As Integer In seasons
            ' Each zone is keyed by season and paddock together, so the paddock gets one zone per
            ' season.
            Dim zone As New ManagementZone(ManagementZone.KeyCols.SeasonYearID_PaddockID, season, pad.ID)
            zone.loadDetail(EditModes.Add, 0)
            zone.ManagementZoneName = "Zone " & season
            Assert.True(zone.updateDetail(), zone.LastError)
        Next

        Dim list As DataTable = New Paddock(Paddock.KeyCols.FarmID, farm.ID).getListRows()
        ' The farm-wide list must show the paddock once, even though three zones join to it.
        Assert.Single(list.Rows.Cast(Of DataRow)(), Function(r) CInt(r("PaddockID")) = pad.ID)
        For Each season As Integer In seasons
            ' Keyed by season and farm, the list shows the paddocks that have a zone in that
            ' season. Each of the three seasons must show this paddock exactly once.
            Dim seasonList As DataTable = New Paddock(Paddock.KeyCols.SeasonYearID_FarmID, season, farm.ID).getListRows()
            Assert.Single(seasonList.Rows.Cast(Of DataRow)(), Function(r) CInt(r("PaddockID")) = pad.ID)
        Next
    End Sub

    ''' <summary>
    ''' Returns every .xml file in the application folder and all its subfolders. The pattern does
    ''' not limit the search to deletion records.
    ''' </summary>
    Private Function DeletionFiles() As String()
        Return Directory.GetFiles(S.AppFolder, "*.xml", SearchOption.AllDirectories)
    End Function

    ' Move a paddock to another farm, then combine the farms (paddocks go along, the farm goes).
    <Fact>
    Public Sub PaddockMoveAndFarmCombine()
        Dim farmA As Farm = S.NewFarm("Hillcrest")
        Dim farmB As Farm = S.NewFarm("Valley")
        Dim pad As Paddock = S.NewPaddock(farmA.ID, "Creek")
        ' FarmID is read straight from the table to confirm that the move was written.
        Assert.True(pad.movePaddock(farmB.ID), pad.LastError)
        Assert.Equal(farmB.ID, CInt(S.Rows("SELECT FarmID FROM Paddock WHERE PaddockID = " & pad.ID).Rows(0)(0)))

        Dim other As Paddock = S.NewPaddock(farmA.ID, "Hill")
        ' A farm cannot be combined with itself. Only the False result is checked, not the
        ' message.
        Assert.False(farmA.combineFarm(farmA.ID))
        ' Combining farm A into farm B moves A's remaining paddock, "Hill", to B and removes A's
        ' row.
        Assert.True(farmA.combineFarm(farmB.ID), farmA.LastError)
        Assert.Equal(farmB.ID, CInt(S.Rows("SELECT FarmID FROM Paddock WHERE PaddockID = " & other.ID).Rows(0)(0)))
        Assert.Equal(0, S.Rows("SELECT * FROM Farm WHERE FarmID = " & farmA.ID).Rows.Count)
    End Sub

    ' A farm without paddocks is deleted at once and queued for CornerPost.
    <Fact>
    Public Sub EmptyFarmDeletes()
        Dim farm As Farm = S.NewFarm("Emptyfield")
        ' This farm has no paddocks, so deleteDetail removes it directly. Its own deletion record
        ' must then appear among the XML files.
        Assert.True(farm.deleteDetail(New List(Of Integer) From {farm.ID}), farm.LastError)
        Assert.Equal(0, S.Rows("SELECT * FROM Farm WHERE FarmID = " & farm.ID).Rows.Count)
        Assert.Contains(DeletionFiles(), Function(f) File.ReadAllText(f).Contains("<TableName>Farm</TableName><RecordID>" & farm.ID & "</RecordID>"))
    End Sub

    ' A management zone for a paddock and season, and a paddock section in it, with their rules.
    <Fact>
    Public Sub ManagementZoneAndPaddockSection()
        Dim farm As Farm = S.NewFarm("Zoned")
        Dim pad As Paddock = S.NewPaddock(farm.ID, "Flat")
        Dim seasonYear As Integer = S.SeasonYearID(2025, 1)

        Dim zone As New ManagementZone(ManagementZone.KeyCols.SeasonYearID_PaddockID, seasonYear, pad.ID)
        Assert.True(zone.loadDetail(EditModes.Add, 0), zone.LastError)
        ' The first save, with no name set, must be refused with this exact message.
        Assert.False(zone.updateDetail())
        Assert.Equal("ManagementZone Name must not be blank", zone.LastError)
        zone.ManagementZoneName = "Zone A"
        zone.Area = 12.5
        Assert.True(zone.updateDetail(), zone.LastError)
        ' The stored row must carry the paddock and season given to the constructor, because the
        ' test never sets either one on the object.
        Dim zoneRow As DataRow = S.Rows("SELECT * FROM ManagementZone WHERE ManagementZoneID = " & zone.ID).Rows(0)
        Assert.Equal(pad.ID, CInt(zoneRow("PaddockID")))
        Assert.Equal(seasonYear, CInt(zoneRow("SeasonYearID")))

        ' The section is scoped to the zone just saved, through the ManagementZoneID key column.
        Dim section As New PaddockSection(PaddockSection.KeyCols.ManagementZoneID, zone.ID)
        Assert.True(section.loadDetail(EditModes.Add, 0), section.LastError)
        section.PaddockSectionName = "Section 1"
        ' 120 lies outside 0 to 100 and is refused; 60 is then accepted.
        section.AreaPercent = 120
        Assert.False(section.updateDetail())
        Assert.Equal("Area Percentage must be a number from 0 to 100", section.LastError)
        section.AreaPercent = 60
        Assert.True(section.updateDetail(), section.LastError)
        Assert.Equal(zone.ID, CInt(S.Rows("SELECT ManagementZoneID FROM PaddockSection WHERE PaddockSectionID = " & section.ID).Rows(0)(0)))
    End Sub

    ' Add Management Zone from a farm's season offers the farm's paddocks and saves the one chosen.
    <Fact>
    Public Sub ZoneAddedFromFarmSeasonTakesItsPaddock()
        Dim farm As Farm = S.NewFarm("Seasonal")
        Dim pad As Paddock = S.NewPaddock(farm.ID, "Gully")
        Dim seasonYear As Integer = S.SeasonYearID(2026, 1)
        ' Keyed by season and farm, the zone has no paddock of its own, so the form must supply
        ' one through its parent combo box.
        Dim zone As New ManagementZone(ManagementZone.KeyCols.SeasonYearID_FarmID, seasonYear, farm.ID)
        ' Show followed by DoEvents lets the form's load handlers fill its controls before the
        ' test sets them.
        Using window As Form = zone.formDetail(EditModes.Add, 0)
            window.Show()
            Application.DoEvents()
            ' Controls.Find searches nested controls. The paddock is chosen by value, and the name
            ' is typed in, as a user would do.
            CType(window.Controls.Find("cboParent", True)(0), ComboBox).SelectedValue = pad.ID
            window.Controls.Find("txtManagementZoneName", True)(0).Text = "Gully zone"
            ' The OK handler is invoked by name instead of by a simulated click. AssertNoUiErrors
            ' then checks that it reported no error.
            CallMember(window, "cmdOK_Click", window, EventArgs.Empty)
            AssertNoUiErrors()
        End Using
        ' zone.ID is read after the window closes, so the test relies on the form saving through
        ' this same zone object.
        Dim zoneRow As DataRow = S.Rows("SELECT * FROM ManagementZone WHERE ManagementZoneID = " & zone.ID).Rows(0)
        Assert.Equal(pad.ID, CInt(zoneRow("PaddockID")))
        Assert.Equal(seasonYear, CInt(zoneRow("SeasonYearID")))
        Assert.Single(New ManagementZone(ManagementZone.KeyCols.SeasonYearID_FarmID, seasonYear, farm.ID).getListRows().Rows.Cast(Of DataRow)(), Function(r) CInt(r("ManagementZoneID")) = zone.ID)
    End Sub

    ' A paddock plan is saved for a paddock and season, listed under the paddock, and deleted.
    <Fact>
    Public Sub PaddockPlanSavedListedDeleted()
        Dim farm As Farm = S.NewFarm("Planned")
        Dim pad As Paddock = S.NewPaddock(farm.ID, "Rotation")
        Dim plan As New PaddockPlan(PaddockPlan.KeyCols.PaddockID, pad.ID)
        Assert.True(plan.loadDetail(EditModes.Add, 0), plan.LastError)
        ' PaddockID and SeasonYearID are set explicitly, although the object is already keyed by
        ' paddock.
        plan.PaddockID = pad.ID
        plan.SeasonYearID = S.SeasonYearID(2026, 2)
        plan.Comment = "Canola after wheat"
        Assert.True(plan.updateDetail(), plan.LastError)

        Dim list As DataTable = New PaddockPlan(PaddockPlan.KeyCols.PaddockID, pad.ID).getListRows()
        Assert.Single(list.Rows.Cast(Of DataRow)(), Function(r) CInt(r("PaddockPlanID")) = plan.ID)
        Assert.True(plan.deleteDetail(New List(Of Integer) From {plan.ID}), plan.LastError)
        ' After the delete, listing by paddock must return no rows.
        Assert.Empty(New PaddockPlan(PaddockPlan.KeyCols.PaddockID, pad.ID).getListRows().Rows)
    End Sub

End Class
