Imports System.IO
Imports SoilMate.Data

''' <summary>
''' The jobs that talk to the CornerPost service (key range, season save, online order, upload at
''' close, live reference update). They expect the service stand-in at the address in App.config
''' (stubs/SoilMateService/start.sh, started by stubs/start.sh).
''' </summary>
<Collection("Session")>
Public Class CornerPostTests

    Private ReadOnly S As SessionFixture

    Public Sub New(ByVal session As SessionFixture)
        S = session
        ' On its first use, Mono's web service client puts System.Web's configuration system in
        ' place, which reads the entry program's config (here the test runner's), so the program's
        ' settings would be lost for the tests after this one. The client's system is put back.
        Dim field As Reflection.FieldInfo = GetType(Configuration.ConfigurationManager).GetField("configSystem", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic)
        Dim client As Object = field?.GetValue(Nothing)
        Service()
        If client IsNot Nothing Then field.SetValue(Nothing, client)
    End Sub

    ''' <summary>The program's proxy, late bound (its base class lives in System.Web.Services).</summary>
    Private Shared Function Service() As Object
        Return Activator.CreateInstance(Friendly("SoilMate.SoilMateService.SoilMateService"))
    End Function

    Private Shared Function Unique() As Integer
        Return Environment.TickCount And &HFFFFFF
    End Function

    ' The logon step gets the adviser's own key block, the same on a later logon, with no message box.
    <Fact>
    Public Sub LogonGetsKeyRange()
        Dim before = S.Rows("SELECT IDSeriesFrom, IDSeriesTo FROM DBVersion WHERE DBVersionID = 1").Rows(0)
        Dim util As New DataUtil
        Dim email As String = "range" & Unique() & "@127.0.0.1"
        Dim messages As Integer = DialogWatchdog.Closed.Count
        Try
            util.ExecuteNonQuery("UPDATE DBVersion SET IDSeriesFrom = NULL, IDSeriesTo = NULL", Nothing)
            DatabaseHelper.SetPrimaryKeyRange(email)
            Dim range = S.Rows("SELECT IDSeriesFrom, IDSeriesTo FROM DBVersion WHERE DBVersionID = 1").Rows(0)
            Dim block As Integer = Service().getStartKeyRange(email, False, "")
            Assert.True(block > 0)
            Assert.Equal(4000000L * block, CLng(range("IDSeriesTo")))
            Assert.Equal(4000000L * block - 3999999, CLng(range("IDSeriesFrom")))
            Assert.Equal(messages, DialogWatchdog.Closed.Count)
        Finally
            util.ExecuteNonQuery("UPDATE DBVersion SET IDSeriesFrom = " & If(IsDBNull(before(0)), "NULL", CStr(before(0))) &
                                 ", IDSeriesTo = " & If(IsDBNull(before(1)), "NULL", CStr(before(1))), Nothing)
        End Try
    End Sub

    ' A new growing season is saved under the ID the server keeps for its year and season.
    <Fact>
    Public Sub GrowingSeasonSavedWithServerID()
        Dim year As Integer = 2200 + Unique() Mod 700
        Dim season As New SeasonYear
        season.loadDetail(EditModes.Add, 0)
        season.GrowingYear = year
        season.SeasonID = 3
        Assert.True(season.updateDetail(), season.LastError)
        Dim serverID As Integer? = Service().checkGrowingSeason(3, year, "x@127.0.0.1")
        Dim saved = S.Rows("SELECT SeasonYearID FROM SeasonYear WHERE GrowingYear = " & year & " AND SeasonID = 3")
        Assert.Equal(1, saved.Rows.Count)
        Assert.Equal(serverID.Value, CInt(saved.Rows(0)(0)))
    End Sub

    ' A growing season whose insert fails (its server ID is already stored) is not reported saved.
    <Fact>
    Public Sub GrowingSeasonFailedInsertReported()
        Dim year As Integer = 2200 + Unique() Mod 700
        For Each expected In {True, False}
            Dim season As New SeasonYear
            season.loadDetail(EditModes.Add, 0)
            season.GrowingYear = year
            season.SeasonID = 2
            Assert.Equal(expected, season.updateDetail())
        Next
    End Sub

    ' The growing seasons list shows a season once however many farms use it; a farm's list
    ' holds only the seasons that farm uses.
    <Fact>
    Public Sub SeasonListsOnceEachAndPerFarm()
        Dim farmA As Farm = S.NewFarm("Seasons A " & Unique())
        Dim farmB As Farm = S.NewFarm("Seasons B " & Unique())
        S.NewSection(S.NewPaddock(farmA.ID, "A1").ID)
        S.NewSection(S.NewPaddock(farmB.ID, "B1").ID)
        Dim shared2025 As Integer = S.SeasonYearID(2025, 1)
        Dim onlyB As Integer = S.SeasonYearID(2019, 2)
        Dim zone As New ManagementZone(ManagementZone.KeyCols.SeasonYearID_PaddockID, onlyB, S.NewPaddock(farmB.ID, "B2").ID)
        zone.loadDetail(EditModes.Add, 0)
        zone.ManagementZoneName = "Zone"
        Assert.True(zone.updateDetail(), zone.LastError)

        Dim all = New SeasonYear().getListRows().Rows.Cast(Of DataRow)
        Assert.Equal(1, all.Count(Function(r) CInt(r("SeasonYearID")) = shared2025))
        Dim listA = New SeasonYear(SeasonYear.KeyCols.FarmID, farmA.ID).getListRows().Rows.Cast(Of DataRow).Select(Function(r) CInt(r("SeasonYearID"))).ToList
        Dim listB = New SeasonYear(SeasonYear.KeyCols.FarmID, farmB.ID).getListRows().Rows.Cast(Of DataRow).Select(Function(r) CInt(r("SeasonYearID"))).ToList
        Assert.Equal({shared2025}, listA.ToArray)
        Assert.Equal({onlyB, shared2025}.OrderBy(Function(i) i), listB.OrderBy(Function(i) i))
    End Sub

    ' At close the saved sample orders not yet online are uploaded and listed among the adviser's orders.
    <Fact>
    Public Sub SampleOrderUploadedAtCloseAndListed()
        Dim farm As Farm = S.NewFarm("CP order " & Unique())
        Dim section As PaddockSection = S.NewSection(S.NewPaddock(farm.ID, "North").ID)
        Dim po As String = "CP" & Unique()
        S.NewLoggedSample(po, "B" & po, section.ID)
        Using main As New form_MainRibbon
            CallMember(main, "uploadPOs")
        End Using
        Dim email As String = CType(GetGlobal("g_currentUserLicenceDetail"), SoilMateWeb.LicenceDetail).licenceAdviser.email
        Assert.Contains(po, CType(Service().getExistingPOs(email), String()))
    End Sub

    ' At close the adviser's changed rows are pushed and come back from the server; the pushed
    ' DeletedData files are pushed and then removed.
    <Fact>
    Public Sub CloseUploadsChangesAndDeletions()
        Dim farm As Farm = S.NewFarm("CP push " & Unique())
        Dim email As String = CType(GetGlobal("g_currentUserLicenceDetail"), SoilMateWeb.LicenceDetail).licenceAdviser.email
        Dim folder As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\DeletedData"
        Directory.CreateDirectory(folder)
        Dim file As String = folder & "\" & "cp" & Unique() & ".xml"
        IO.File.WriteAllText(file, "<NewDataSet><DataDeleted><DataDeletedID>1</DataDeletedID><TableName>Paddock</TableName><RecordID>" & -farm.ID & "</RecordID></DataDeleted></NewDataSet>")

        Dim since As Date = DateTime.UtcNow.AddMinutes(-1)
        Call New WebUpdate.WebUpdateUtil().uploadToCP(Nothing, 0)

        Assert.False(IO.File.Exists(file))
        Dim data() As Byte = Service().getSynchronisationDataBPSMUTC(email, since)
        Assert.NotNull(data)
        Dim zipFile As String = Path.Combine(S.AppFolder, "RestoreData" & Unique() & ".zip")
        IO.File.WriteAllBytes(zipFile, data)
        Dim zip As New C1.C1Zip.C1ZipFile(zipFile)
        Dim ds As New DataSet
        Using schema = zip.Entries("V3_Farm_Schema.xml").OpenReader(), rows = zip.Entries("V3_Farm_Data.xml").OpenReader()
            ds.ReadXmlSchema(schema)
            ds.ReadXml(rows)
        End Using
        zip.Close()
        Assert.Contains(ds.Tables("Farm").Rows.Cast(Of DataRow), Function(r) CInt(r("FarmID")) = farm.ID)
    End Sub

    ' A download whose restore throws leaves the last-download time where it was, so the same
    ' changes are asked for again.
    <Fact>
    Public Sub FailedRestoreKeepsLastDownload()
        Dim adviser As SoilMateWeb.LicenceAdviser = CType(GetGlobal("g_currentUserLicenceDetail"), SoilMateWeb.LicenceDetail).licenceAdviser
        Dim email As String = adviser.email
        Dim title As String = CStr(CallMember(Friendly("SoilMate.modMain"), "ApplicationTitle"))
        Dim before As String = GetSetting(title, "System", "CornerPost_LastDownload", "")
        Try
            adviser.email = "dl" & Unique() & "@dl" & Unique() & ".test"
            S.NewFarm("CP download " & Unique())
            Call New WebUpdate.WebUpdateUtil().uploadToCP(Nothing, 0)
            SaveSetting(title, "System", "CornerPost_LastDownload", "01-Jan-2001")
            ' With no logon form to report progress on, the restore throws.
            Call New WebUpdate.WebUpdateUtil().autosyncCP(Nothing, 0)
            Assert.Equal(#1/1/2001#, CDate(GetSetting(title, "System", "CornerPost_LastDownload", "")))
        Finally
            adviser.email = email
            If before <> "" Then SaveSetting(title, "System", "CornerPost_LastDownload", before)
        End Try
    End Sub

    ' The live update loads the server's reference rows over local changes, stamps the date and,
    ' every table loaded, says so.
    <Fact>
    Public Sub LiveReferenceUpdateRestoresRowsAndStampsDate()
        Dim util As New DataUtil
        util.ExecuteNonQuery("UPDATE Ref_Season SET Description = 'Changed' WHERE SeasonID = 2", Nothing)
        util.ExecuteNonQuery("UPDATE DBVersion SET LastUpdateReferenceData = '2001-01-01' WHERE DBVersionID = 1", Nothing)
        Dim started As Date = Now.AddSeconds(-2)
        Dim messages As Integer = DialogWatchdog.Closed.Count
        Using form As New frmLiveUpdate
            CallMember(form, "doLiveUpdate")
        End Using
        Assert.Equal("Autumn", CStr(S.Rows("SELECT Description FROM Ref_Season WHERE SeasonID = 2").Rows(0)(0)))
        Assert.True(CDate(S.Rows("SELECT LastUpdateReferenceData FROM DBVersion WHERE DBVersionID = 1").Rows(0)(0)) >= started)
        Assert.Contains(DialogWatchdog.Closed.Skip(messages), Function(m) m.Contains("Live update completed successfully."))
    End Sub

End Class
