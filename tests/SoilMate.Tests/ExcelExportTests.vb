Imports System.ComponentModel
Imports System.IO
Imports System.Reflection
Imports SoilMate.Data

''' <summary>The cotton petiole and DorviRen reports through Excel automation, where the runtime has no COM.</summary>
<Collection("Session")>
Public Class ExcelExportTests

    ''' <summary>
    ''' Shared session fixture that supplies the database helpers (NewFarm, NewPaddock,
    ''' ImportLabTest) and the AppFolder that the exported files and templates are written to.
    ''' </summary>
    Private ReadOnly S As SessionFixture

    ''' <summary>
    ''' xUnit passes in the "Session" collection's fixture, and SetWindowGlobals runs here, so it
    ''' has run before any window in a test is constructed.
    ''' </summary>
    Public Sub New(ByVal session As SessionFixture)
        S = session
        SetWindowGlobals()
    End Sub

    ' A plant test (test type 2) with petiole nitrate, phosphorus and potassium, sampled on the day given.
    Private Sub NewPetioleTest(ByVal paddock As Paddock, ByVal barcode As String, ByVal sampled As Date, ByVal nitrate As String)
        ' ImportLabTest takes "analyte=value" pairs and returns the new LabTestID; only the
        ' nitrate value varies, so the two tests can be told apart in the sheet.
        Dim labTestID As Integer = S.ImportLabTest(S.NewLoggedSample("PO" & barcode, barcode, S.NewSection(paddock.ID).ID), "215=" & nitrate, "239=0.35", "428=2.1")
        ' After the import, the test type and sample date are changed through a LINQ context on
        ' the application's own connection string; Single throws unless exactly one row has the
        ' ID, and SubmitChanges writes both changes.
        Dim db As New Linq.SoilMate_LinqDataContext(CStr(GetGlobal("g_connectionString")))
        Dim test As Linq.LabTest = db.LabTests.Single(Function(t) t.LabTestID = labTestID)
        test.TestTypeID = 2
        test.SampleDate = sampled
        db.SubmitChanges()
    End Sub

    ' The wizard finds the Excel stand-in (its Load asks for "Excel.Application"), lists the paddock's two
    ' plant tests, and Finish writes a workbook whose Nitrogen sheet holds both nitrate results.
    <Fact>
    Public Sub CottonPetioleReportWritesThePaddocksPlantTests()
        ' The TickCount suffix makes the barcode and farm name differ between runs, so the Single
        ' lookups in the tree match only this run's farm in the shared database.
        Dim barcode As String = "CP" & Environment.TickCount Mod 1000000
        ' The month varies with TickCount (1 to 12); the second test is 14 days later, and the
        ' date range set below spans exactly these two days.
        Dim sampled As New Date(2024, 1 + Environment.TickCount Mod 12, 1)
        Dim farm As Farm = S.NewFarm("Petiole " & barcode)
        Dim paddock As Paddock = S.NewPaddock(farm.ID, "North")
        NewPetioleTest(paddock, barcode & "A", sampled, "11500")
        NewPetioleTest(paddock, barcode & "B", sampled.AddDays(14), "9250")

        Dim file As String = Path.Combine(S.AppFolder, "petiole" & barcode & ".xls")
        Using wizard As New form_CottonPetioleExportWizard
            wizard.Show()
            ' The wizard's private m_nExcelVersion is read by reflection and must differ from -1
            ' once Show has run, before any page is driven.
            Assert.NotEqual(-1, CInt(GetType(form_CottonPetioleExportWizard).GetField("m_nExcelVersion", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(wizard)))
            CType(wizard.Controls.Find("dateFrom", True)(0), DateTimePicker).Value = sampled
            CType(wizard.Controls.Find("dateTo", True)(0), DateTimePicker).Value = sampled.AddDays(14)
            ' The paddock is ticked under its farm and trading name, as a user ticks it.
            Dim tree As DevComponents.AdvTree.AdvTree = CType(wizard.Controls.Find("tree_Export", True)(0), DevComponents.AdvTree.AdvTree)
            ' The top level shows the name given to NewFarm; each level is expanded before its
            ' children are searched, going down by farm name and then paddock name to the paddock
            ' node.
            Dim node As DevComponents.AdvTree.Node = tree.Nodes.Cast(Of DevComponents.AdvTree.Node).Single(Function(n) n.Text = "Petiole " & barcode)
            For Each name As String In {farm.FarmName, paddock.PaddockName}
                node.Expand()
                node = node.Nodes.Cast(Of DevComponents.AdvTree.Node).Single(Function(n) n.Text = name)
            Next
            node.Checked = True
            Dim pages As DevComponents.DotNetBar.Wizard = CType(wizard.Controls.Find("wizard_Main", True)(0), DevComponents.DotNetBar.Wizard)
            pages.NavigateNext()
            Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = CType(wizard.Controls.Find("grdSamples", True)(0), C1.Win.C1FlexGrid.C1FlexGrid)
            ' Each sample row gets its own day-degree value of 600 + row × 100, so row 1 gets 700
            ' and row 2 gets 800.
            For row As Integer = grid.Rows.Fixed To grid.Rows.Count - 1
                grid(row, "dayDegree") = 600 + row * 100
            Next
            pages.NavigateNext()
            ' The path is queued before Finish so that the save prompt raised by Finish receives
            ' it without input.
            FileDialogs.AnswerNext(file)
            ' The Finish handler is called directly; DialogResult.OK marks success, and the
            ' closed-dialog list becomes the failure message.
            CallMember(wizard, "wpage_SetInCropN_FinishButtonClick", wizard, New CancelEventArgs)
            Assert.True(wizard.DialogResult = DialogResult.OK, String.Join(" / ", DialogWatchdog.Closed))
        End Using
        AssertNoUiErrors()

        ' The workbook written through automation is reopened with C1Excel and read there.
        Dim book As New C1.C1Excel.C1XLBook
        book.Load(file)
        Dim values As New List(Of String)
        Dim sheet As C1.C1Excel.XLSheet = book.Sheets("Nitrogen")
        ' A fixed block of 61 rows by 31 columns is flattened to strings, so the checks do not
        ' depend on which cell holds each result; values outside the block are not read.
        For row As Integer = 0 To 60
            For col As Integer = 0 To 30
                values.Add(Convert.ToString(sheet(row, col).Value))
            Next
        Next
        Assert.Contains("11500", values)
        Assert.Contains("9250", values)
    End Sub

    ' A lab test of lab 9's test type fills the DorviRen template: client, location and each analyte's
    ' result in the template's cells, the variety on its second sheet.
    <Fact>
    Public Sub DorviRenReportFillsTheTemplateWithTheLabTest()
        Dim barcode As String = "DR" & Environment.TickCount Mod 1000000
        Dim farm As Farm = S.NewFarm("DorviRen " & barcode)
        Dim labTestID As Integer = S.ImportLabTest(S.NewLoggedSample("PO" & barcode, barcode, S.NewSection(S.NewPaddock(farm.ID, "East").ID).ID), "4=6.1", "13=45")
        Dim db As New Linq.SoilMate_LinqDataContext(CStr(GetGlobal("g_connectionString")))
        db.LabTests.Single(Function(t) t.LabTestID = labTestID).TestTypeID = 4
        db.SubmitChanges()
        ' The two XML files and the template are copied from the test binaries into the app
        ' folder, overwriting earlier copies, because the exporter receives the template as a bare
        ' file name.
        For Each name As String In {"DorviRen_Templates.xml", "DorviRen_Analytes.xml", "DorviRen_Soil.xls"}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name), Path.Combine(S.AppFolder, name), True)
        Next

        Dim test As New Data.LabTest(Data.LabTest.ResultSources.SoilMate)
        test.loadDetail(EditModes.Edit, labTestID)
        Dim target As String = Path.Combine(S.AppFolder, "DorviRen_" & barcode & "_Soil.xls")
        ' createReport returns True on success; "Sicot 74" is the variety expected on the second
        ' sheet.
        Assert.True(New DorviRen_ReportExporter(test, "DorviRen_Soil.xls").createReport(target, "Sicot 74"), String.Join(" / ", DialogWatchdog.Closed))

        Dim book As New C1.C1Excel.C1XLBook
        book.Load(target)
        Dim report As C1.C1Excel.XLSheet = book.Sheets("One Page Report")
        ' The expected label shows that the farm made by NewFarm carries a " farm" suffix after
        ' the given name.
        Assert.Equal("Farm - DorviRen " & barcode & " farm  Paddock - East", CStr(report(3, 1).Value))
        ' The two imported results land in rows 8 and 10 of column 1, and row 9 between them is
        ' left empty.
        Assert.Equal(6.1, CDbl(report(8, 1).Value), 6)
        Assert.Equal(45, CDbl(report(10, 1).Value), 6)
        Assert.Null(report(9, 1).Value)
        Assert.Equal("Sicot 74", CStr(book.Sheets("Desirable Level Ranges")(2, 1).Value))
    End Sub

End Class
