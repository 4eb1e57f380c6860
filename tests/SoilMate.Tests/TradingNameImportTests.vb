Imports System.Reflection
Imports DevComponents.DotNetBar

''' <summary>Data Import/Export - import trading names, farms, paddocks and farm contacts from CSV.</summary>
<Collection("Session")>
Public Class TradingNameImportTests

    Private ReadOnly S As SessionFixture

    Public Sub New(ByVal session As SessionFixture)
        S = session
        ' xUnit builds a new instance for each test, so the window globals are set again before
        ' every test in this class.
        SetWindowGlobals()
    End Sub

    ''' <summary>frmTradingNameImport.loadImport after its file dialog: each line of the file parsed, then the contact page filled.</summary>
    Private Shared Function Loaded(ByVal form As frmTradingNameImport, ParamArray lines() As String) As Boolean
        ' Lines are fed to parseLine in the order given, as they would be read from the file; the
        ' Boolean that initWizardPageDefineContactFormat returns then decides whether the import
        ' may go on.
        For Each line As String In lines
            CallMember(form, "parseLine", line)
        Next
        Return CBool(CallMember(form, "initWizardPageDefineContactFormat"))
    End Function

    ' Trading name/farm/paddock lines and a contact line become one trading name with its farm, the
    ' farm's contact and two paddocks, once the wizard's pages are passed (after Unselect All and
    ' Select All on the item page).
    <Fact>
    Public Sub CsvImportsTradingNameFarmPaddocksAndContact()
        ' The tick suffix makes the name differ between runs (for example "Smith Grazing 4213"),
        ' so the lookups by name below find only this run's rows.
        Dim name As String = "Smith Grazing " & Environment.TickCount Mod 100000
        Using form As New frmTradingNameImport
            ' The quoted field keeps "South, lower" as one paddock name. The third line has no
            ' farm field, and its fourth field is the contact's surname, Smithers.
            Assert.True(Loaded(form, name & ",Home,North", name & ",Home,""South, lower""", name & ",,Smithers,John"))
            form.Show()
            ' The wizard and its item page are non-public, so they are read by reflection.
            Dim wizard As Wizard = CType(GetType(frmTradingNameImport).GetProperty("wzdTradingNameImport", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form), Wizard)
            Dim selectPage As Object = GetType(frmTradingNameImport).GetProperty("wpSelectItem", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form)
            ' Pages are stepped through until the item page. The NotSame check stops the loop with
            ' a failure, rather than looping forever, if a page will not move on.
            While wizard.SelectedPage IsNot selectPage
                Dim before As Object = wizard.SelectedPage
                wizard.NavigateNext()
                Assert.NotSame(before, wizard.SelectedPage)
            End While
            ' Unselect All and then Select All leave every parsed item selected, whatever the page
            ' chose by default.
            CallMember(form, "btnUnselectAll_Click", form, EventArgs.Empty)
            CallMember(form, "btnSelectAll_Click", form, EventArgs.Empty)
            ' Passing the item page is the step after which the rows checked below are expected in
            ' the database.
            wizard.NavigateNext()
            AssertNoUiErrors()
            form.Close()
        End Using

        Dim org As DataTable = S.Rows("SELECT OrganisationID FROM Organisation WHERE OrganisationName = '" & name & "'")
        Assert.Equal(1, org.Rows.Count)
        ' Single fails if the trading name got no farm or more than one.
        Dim farm As DataRow = S.Rows("SELECT * FROM Farm WHERE OrganisationID = " & CInt(org.Rows(0)(0))).Rows.Cast(Of DataRow)().Single()
        Assert.Equal("Home", CStr(farm("FarmName")))
        Assert.Equal("Smithers", CStr(S.Rows("SELECT Surname FROM Contact WHERE ContactID = " & CInt(farm("ContactID"))).Rows(0)(0)))
        ' ORDER BY makes the comparison independent of the order in which the rows were stored.
        Dim paddocks As String() = S.Rows("SELECT PaddockName FROM Paddock WHERE FarmID = " & CInt(farm("FarmID")) & " ORDER BY PaddockName").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))).ToArray()
        Assert.Equal({"North", "South, lower"}, paddocks)
    End Sub

    ' A file without contact lines, or without trading name lines, is refused before the wizard opens.
    <Fact>
    Public Sub CsvWithoutContactsIsRefused()
        Using form As New frmTradingNameImport
            ' A file with only trading name lines makes the contact page report False.
            Assert.False(Loaded(form, "Only Names,Farm,Paddock"))
        End Using
        ' A file with only a contact line still returns True, but no trading names are held for
        ' import.
        Using form As New frmTradingNameImport
            Assert.True(Loaded(form, "Nobody,,Smith,John"))
            Dim names As IDictionary = CType(GetType(frmTradingNameImport).GetField("m_dictTradingNames", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form), IDictionary)
            Assert.Equal(0, names.Count)
        End Using
    End Sub

    ' A grower account emptied in the trading name window (Edit Trading Name) is deleted by OK; the other stays.
    <Fact>
    Public Sub ClearedGrowerAccountIsDeletedOnOK()
        Dim org As New SoilMate.Data.Organisation
        ' Add mode with ID 0, followed by updateDetail, inserts the organisation, which gives
        ' org.ID for the references below.
        org.loadDetail(SoilMate.Data.EditModes.Add, 0)
        org.OrganisationName = "Accounts " & Environment.TickCount Mod 100000
        Assert.True(org.updateDetail(), org.LastError)
        For Each account As String In {"G100", "G200"}
            Dim reference As New SoilMate.Data.OrganisationReference(SoilMate.Data.OrganisationReference.KeyCols.OrganisationID, org.ID)
            reference.loadDetail(SoilMate.Data.EditModes.Add, 0)
            reference.Reference = account
            Assert.True(reference.updateDetail(), reference.LastError)
        Next
        Dim cleared As String
        Using window As Form = New SoilMate.Data.Organisation().formDetail(SoilMate.Data.EditModes.Edit, org.ID)
            window.Show()
            Application.DoEvents()
            Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = CType(window.Controls.Find("grdOrganisationReference", True)(0), C1.Win.C1FlexGrid.C1FlexGrid)
            ' The account in the first data row is remembered, because either G100 or G200 may be
            ' shown there.
            cleared = CStr(grid(1, 1))
            ' Editing through StartEditing and FinishEditing runs the grid's own commit, as typing
            ' would.
            grid.StartEditing(1, 1)
            grid.Editor.Text = ""
            grid.FinishEditing()
            CallMember(window, "cmdOK_Click", window, EventArgs.Empty)
            AssertNoUiErrors()
        End Using
        ' If G100 was cleared, only {"G200"} is expected to remain.
        Assert.Equal({"G100", "G200"}.Where(Function(a) a <> cleared).ToArray(), S.Rows("SELECT Reference FROM OrganisationReference WHERE OrganisationID = " & org.ID).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))).ToArray())
    End Sub

    ' A grower account typed into Add Trading Name is saved with the new trading name.
    <Fact>
    Public Sub GrowerAccountTypedInNewTradingNameIsSaved()
        Dim name As String = "New accounts " & Environment.TickCount Mod 100000
        Using window As Form = New SoilMate.Data.Organisation().formDetail(SoilMate.Data.EditModes.Add, 0)
            window.Show()
            Application.DoEvents()
            window.Controls.Find("txtOrganisationName", True)(0).Text = name
            Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = CType(window.Controls.Find("grdOrganisationReference", True)(0), C1.Win.C1FlexGrid.C1FlexGrid)
            ' In Add mode the grid starts empty, so row 1 is the first new account row.
            grid.StartEditing(1, 1)
            grid.Editor.Text = "G300"
            grid.FinishEditing()
            CallMember(window, "cmdOK_Click", window, EventArgs.Empty)
            AssertNoUiErrors()
        End Using
        ' The new organisation's ID is not known here, so the reference is found through a join on
        ' the name.
        Assert.Equal({"G300"}, S.Rows("SELECT r.Reference FROM OrganisationReference r INNER JOIN Organisation o ON o.OrganisationID = r.OrganisationID WHERE o.OrganisationName = '" & name & "'").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))).ToArray())
    End Sub

End Class
