Imports System.IO
Imports System.Reflection
Imports SoilMate.Data

''' <summary>Trend analysis of test results to an .xls (the export without Excel installed).</summary>
<Collection("Session")>
Public Class TrendAnalysisExportTests

    Private ReadOnly S As SessionFixture

    Public Sub New(ByVal session As SessionFixture)
        S = session
        SetWindowGlobals()
    End Sub

    Private Shared Sub SetField(ByVal target As Object, ByVal name As String, ByVal value As Object)
        target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(target, value)
    End Sub

    ' A farm's paddock with an imported soil test: the exported sheet names the trading name and
    ' farm, and lists the test's barcode with its result under the chosen analyte.
    <Fact>
    Public Sub TrendAnalysisWritesTheTestsOfTheChosenPaddocks()
        Dim barcode As String = "TA" & Environment.TickCount Mod 1000000
        Dim farm As Farm = S.NewFarm("Trend " & barcode)
        Dim pad As Paddock = S.NewPaddock(farm.ID, "Trend paddock")
        S.ImportLabTest(S.NewLoggedSample("PO" & barcode, barcode, S.NewSection(pad.ID).ID), "3=5.6")

        Dim file As String = Path.Combine(S.AppFolder, "trend" & barcode & ".xls")
        Using wizard As New form_TrendAnalysisExportWizard
            ' The selections the wizard's pages leave: one trading name, farm and paddock, analyte 3
            ' (pH CaCl2), no evaluation ranges, and the analysis dates of the period.
            Dim selectedType As Type = GetType(form_TrendAnalysisExportWizard).GetNestedType("SelectedPaddocks", BindingFlags.NonPublic)
            ' Held as ValueType so the fields are set on this box, not on a copy of it.
            Dim selected As ValueType = CType(Activator.CreateInstance(selectedType), ValueType)
            selectedType.GetField("PaddockID").SetValue(selected, pad.ID)
            selectedType.GetField("PaddockName").SetValue(selected, pad.PaddockName)
            Dim paddocks As IList = CType(Activator.CreateInstance(GetType(List(Of )).MakeGenericType(selectedType)), IList)
            paddocks.Add(selected)
            SetField(wizard, "m_organisationIDCollection", New List(Of Integer) From {farm.OrganisationID})
            SetField(wizard, "m_farmIDCollection", New List(Of Integer) From {farm.ID})
            SetField(wizard, "m_paddockIDCollection", paddocks)
            SetField(wizard, "m_analyteIDCollection", New List(Of Integer) From {3})
            Dim db As New Linq.SoilMate_LinqDataContext(CStr(GetGlobal("g_connectionString")))
            SetField(wizard, "m_analyteCollection", db.Ref_Analytes.Where(Function(a) a.AnalyteID = 3).ToList())
            SetField(wizard, "m_evaluationID", -1)
            CType(wizard.Controls.Find("dateFrom", True)(0), DateTimePicker).Value = New Date(2025, 1, 1)
            CType(wizard.Controls.Find("dateTo", True)(0), DateTimePicker).Value = New Date(2025, 12, 31)
            FileDialogs.AnswerNext(file)
            Assert.True(CBool(CallMember(wizard, "doExportNoMSExcel")))
        End Using
        AssertNoUiErrors()

        Dim book As New C1.C1Excel.C1XLBook
        book.Load(file)
        Dim sheet As C1.C1Excel.XLSheet = book.Sheets(0)
        Assert.Equal("Trend Analysis Data for Trading Name: Trend " & barcode & ", Farm: Trend " & barcode & " farm", CStr(sheet(0, 0).Value))
        ' By paddock, the fixed columns shift two to the left: Barcode in column 2, the analyte in 7.
        Assert.Equal("Barcode", CStr(sheet(3, 2).Value))
        Assert.Equal(barcode, CStr(sheet(4, 2).Value))
        Assert.Equal(5.6, CDbl(sheet(4, 7).Value), 6)
    End Sub

End Class
