Imports System.IO
Imports System.Xml.Serialization
Imports SoilMate.Data
Imports SoilMate.LabTest

''' <summary>SoilMate LDF document and import of lab results from it.</summary>
<Collection("Session")>
Public Class LabTestImportTests

    ''' <summary>
    ''' The shared session fixture; the test data stays in one database for the whole collection.
    ''' </summary>
    Private ReadOnly S As SessionFixture

    Public Sub New(ByVal session As SessionFixture)
        S = session
    End Sub

    ''' <summary>An LDF as "Make SoilMate LDF" writes it: a LabResultSoilMate through XmlSerializer.</summary>
    Friend Shared Function Ldf(ByVal barcode As String, ByVal reportNo As String, ParamArray analytes() As String) As Byte()
        ' Builds one LabResultSoilMate document holding a single lab test. The barcode and report
        ' number come from the caller; the header fields and the sampling, received and analysis
        ' dates are fixed.
        Dim doc As New LabResultSoilMate
        doc.Orgin = "SoilMate"
        doc.TargetApp = "SoilMate"
        doc.Version = "1"
        doc.LabID = "1"
        Dim test As New LabResultSoilMateLabTest
        test.SampleBarCode = barcode
        test.LabReportNo = reportNo
        test.TestTypeID = 1
        test.SamplingDate = New Date(2025, 3, 4)
        test.AnalysisDate = New Date(2025, 3, 10)
        test.ReceivedDate = New Date(2025, 3, 6)
        ' Each analyte argument is "ID=value". For example, "3=5.6" gives AnalyteID 3 and the
        ' string Value "5.6", so text such as "<2" or "Brown" passes through unchanged.
        test.Analyte = analytes.Select(Function(a)
                                           Dim an As New LabResultSoilMateLabTestAnalyte
                                           an.AnalyteID = CInt(a.Split("="c)(0))
                                           an.Value = a.Split("="c)(1)
                                           Return an
                                       End Function).ToArray()
        doc.LabTest = {test}
        Using ms As New MemoryStream
            ' The document is serialized to bytes in memory, the same form that loadImportFileXML
            ' and the deserializing tests are fed.
            Dim serializer As New XmlSerializer(GetType(LabResultSoilMate))
            serializer.Serialize(ms, doc)
            Return ms.ToArray()
        End Using
    End Function

    ' The file is recognised as a SoilMate LDF, imported into a new lab test with its analytes,
    ' and a second import of the same sample is refused.
    <Fact>
    Public Sub LdfImportsOnceOnly()
        ' The barcode ends with the tick count modulo one million, so it varies between runs. This
        ' matters because a second import of the same barcode is refused.
        Dim barcode As String = "BC" & Environment.TickCount Mod 1000000
        Dim errors As New ArrayList
        ' The loader takes the target type, the raw bytes and an errors list. An empty errors
        ' list, checked next, signals success.
        Dim loaded As LabResultSoilMate = CType(New LabTestImport().loadImportFileXML(GetType(LabResultSoilMate), Ldf(barcode, "R" & barcode, "3=5.6", "7=<2"), errors), LabResultSoilMate)
        Assert.Empty(errors)
        Assert.Equal("SoilMate", loaded.Orgin)

        Dim util As New LabTestImportSoilMateUtil
        Dim message As String = Nothing
        ' LoadAnalytes returns Nothing on failure and puts the reason in message; otherwise it
        ' returns the list of analyte objects.
        Dim analytes As ArrayList = util.LoadAnalytes(loaded.LabTest(0), message)
        Assert.True(analytes IsNot Nothing, message)
        ' An ImportRow pairs a lab test with its analytes, and doImport takes a list of such rows.
        Dim row As New LabTestImportSoilMateUtil.ImportRow
        row.LabTest = loaded.LabTest(0)
        row.LabTestAnalyteCollection = analytes

        Dim err As String = Nothing
        ' The transaction is committed only when doImport succeeds, so a failed import leaves no
        ' rows behind. CloseTransaction runs in either case.
        Dim trn As SqlClient.SqlTransaction = DataUtil.OpenTransaction(err)
        Dim ok As Boolean = util.doImport(False, trn, New ArrayList From {row}, message)
        If ok Then trn.Commit() Else trn.Rollback()
        DataUtil.CloseTransaction(trn)
        Assert.True(ok, message)

        Dim tests As DataTable = S.Rows("SELECT * FROM LabTest WHERE Barcode = '" & barcode & "'")
        Assert.Equal(1, tests.Rows.Count)
        Assert.Equal("R" & barcode, CStr(tests.Rows(0)("ReportRef")))
        ' Ordering by AnalyteID puts analyte 3 in row 0 and analyte 7 in row 1.
        Dim values As DataTable = S.Rows("SELECT AnalyteID, ResultText, ResultValue FROM LabTestAnalyte WHERE LabTestID = " & CInt(tests.Rows(0)("LabTestID")) & " ORDER BY AnalyteID")
        Assert.Equal(2, values.Rows.Count)
        Assert.Equal(5.6, CDbl(values.Rows(0)("ResultValue")), 6)
        Assert.Equal("<2", CStr(values.Rows(1)("ResultText")))
        ' "<2" keeps its text, and its numeric value is half the bound: 2 / 2 = 1.0. The 6 is the
        ' decimal precision of the comparison.
        Assert.Equal(1.0, CDbl(values.Rows(1)("ResultValue")), 6)

        trn = DataUtil.OpenTransaction(err)
        ' Importing the same row again must fail. The rollback discards any partial work, and the
        ' message names both the report reference and the barcode.
        Assert.False(util.doImport(False, trn, New ArrayList From {row}, message))
        trn.Rollback()
        DataUtil.CloseTransaction(trn)
        Assert.Equal("LabTest result already exists ReportRef 'R" & barcode & "' or Barcode '" & barcode & "'", message)
        ' The barcode still has exactly one stored test.
        Assert.Equal(1, S.Rows("SELECT * FROM LabTest WHERE Barcode = '" & barcode & "'").Rows.Count)
    End Sub

    ' A lab test group with its imported test is deleted with its tests and queued for CornerPost.
    <Fact>
    Public Sub LabTestGroupDeletesWithItsTests()
        Dim barcode As String = "GD" & Environment.TickCount Mod 1000000
        Dim util As New LabTestImportSoilMateUtil
        Dim message As String = Nothing
        ' The errors list is not examined here; the import assertion below covers failure.
        Dim doc As LabResultSoilMate = CType(New LabTestImport().loadImportFileXML(GetType(LabResultSoilMate), Ldf(barcode, "R" & barcode, "3=6.1"), New ArrayList), LabResultSoilMate)
        Dim row As New LabTestImportSoilMateUtil.ImportRow
        row.LabTest = doc.LabTest(0)
        row.LabTestAnalyteCollection = util.LoadAnalytes(doc.LabTest(0), message)
        Dim err As String = Nothing
        Dim trn As SqlClient.SqlTransaction = DataUtil.OpenTransaction(err)
        Assert.True(util.doImport(False, trn, New ArrayList From {row}, message), message)
        trn.Commit()
        DataUtil.CloseTransaction(trn)
        Dim test As DataRow = S.Rows("SELECT * FROM LabTest WHERE Barcode = '" & barcode & "'").Rows(0)
        ' The import created a lab test group for the test, and its ID is read from the stored
        ' row.
        Dim groupID As Integer = CInt(test("LabTestGroupID"))

        Dim group As New LabTestGroup
        ' Deleting the group must remove its tests and their analyte values in a chain, and must
        ' also write a deletion record into one of the XML files.
        Assert.True(group.deleteDetail(New List(Of Integer) From {groupID}), group.LastError)
        Assert.Equal(0, S.Rows("SELECT * FROM LabTestGroup WHERE LabTestGroupID = " & groupID).Rows.Count)
        Assert.Equal(0, S.Rows("SELECT * FROM LabTest WHERE LabTestGroupID = " & groupID).Rows.Count)
        Assert.Equal(0, S.Rows("SELECT * FROM LabTestAnalyte WHERE LabTestID = " & CInt(test("LabTestID"))).Rows.Count)
        Assert.Contains(IO.Directory.GetFiles(S.AppFolder, "*.xml", IO.SearchOption.AllDirectories),
                        Function(f) IO.File.ReadAllText(f).Contains("<TableName>LabTestGroup</TableName><RecordID>" & groupID & "</RecordID>"))
    End Sub

    ' How lab values are read: flagged "*", "Insufficient Sample", "<" halves, descriptive text, bad IDs.
    <Fact>
    Public Sub AnalyteValueRules()
        Dim util As New LabTestImportSoilMateUtil
        Dim message As String = Nothing
        ' The bytes are deserialized directly, bypassing loadImportFileXML, because only
        ' LoadAnalytes is under test.
        Dim doc As LabResultSoilMate = CType(New XmlSerializer(GetType(LabResultSoilMate)).Deserialize(New MemoryStream(
            Ldf("X1", "X1", "9=12*", "27=Insufficient Sample", "7=<0.5", "1=Brown"))), LabResultSoilMate)
        Dim list As ArrayList = util.LoadAnalytes(doc.LabTest(0), message)
        Assert.True(list IsNot Nothing, message)
        ' The list is keyed by AnalyteID. ToDictionary would throw on a repeated ID, but the four
        ' IDs here are distinct.
        Dim byID As Dictionary(Of Long, LabTestImportSoilMateUtil.LabTestAnalyte) =
            list.Cast(Of LabTestImportSoilMateUtil.LabTestAnalyte)().ToDictionary(Function(a) a.AnalyteID)
        ' "12*" gives the number 12, while the text keeps the flag.
        Assert.Equal(12.0, CDbl(byID(9).ResultValue))
        Assert.Equal("12*", byID(9).ResultText)
        ' "Insufficient Sample" is stored with the fixed value 9999999.
        Assert.Equal(9999999.0, CDbl(byID(27).ResultValue))
        ' "<0.5" halves to 0.25, following the same rule as "<2" above.
        Assert.Equal(0.25, CDbl(byID(7).ResultValue))
        Assert.Equal("Brown", byID(1).ResultText)
        ' Descriptive text keeps its text and has no numeric value.
        Assert.Null(byID(1).ResultValue)

        doc = CType(New XmlSerializer(GetType(LabResultSoilMate)).Deserialize(New MemoryStream(Ldf("X2", "X2", "99999=1"))), LabResultSoilMate)
        ' One unknown analyte ID makes LoadAnalytes return Nothing for the whole test.
        Assert.Null(util.LoadAnalytes(doc.LabTest(0), message))
        Assert.StartsWith("Analyte ID 99999 not found", message)

        doc = CType(New XmlSerializer(GetType(LabResultSoilMate)).Deserialize(New MemoryStream(Ldf("X3", "X3", "3=5", "3=6"))), LabResultSoilMate)
        ' The same ID given twice is refused. The expected ending includes a trailing space.
        Assert.Null(util.LoadAnalytes(doc.LabTest(0), message))
        Assert.EndsWith("is duplicated ", message)
    End Sub

    ' A soil colour the lab gives as text is stored with that text.
    <Fact>
    Public Sub SoilColourKeepsItsText()
        Dim barcode As String = "SC" & Environment.TickCount Mod 1000000
        ' Fixture helpers build a farm, paddock, section and logged sample, then import a test
        ' whose analyte 1 is "Brown" and return its LabTestID.
        Dim labTestID As Integer = S.ImportLabTest(S.NewLoggedSample("PO" & barcode, barcode, S.NewSection(S.NewPaddock(S.NewFarm("Colour " & barcode).ID, "West").ID).ID), "1=Brown")
        Assert.Equal("Brown", Convert.ToString(S.Rows("SELECT ResultText FROM LabTestAnalyte WHERE AnalyteID = 1 AND LabTestID = " & labTestID).Rows(0)(0)))
    End Sub

    ' A RALTEVIA file whose middle test is already stored imports the other two, each into its own paddock.
    <Fact>
    Public Sub RalteviaTestsAfterAStoredOneKeepTheirPaddocks()
        ' Called before any import window is created.
        SetWindowGlobals()
        Dim ref As String = "SK" & Environment.TickCount Mod 1000000
        ' Builds one LabTest element for a lab number and paddock. The section name is the paddock
        ' name plus " flat", and the element holds a single analyte.
        Dim sample As Func(Of String, String, String) =
            Function(labNo, paddock) "<LabTest LabNo='" & labNo & "' SampleRef='" & labNo & "' SamplingDate='2025-03-04' PaddockName='" & paddock & "' PaddockSectionName='" & paddock & " flat'>" &
                "<LabTestRALTEVIA AnalysisDate='2025-03-12' ReceivedDate='2025-03-07' SampleType='Soil' BacreHortiType='Broadacre' Zone='1' PU0BacreCrop='1' />" &
                "<LabTestRALTEVIASoil SampleDepthFrom='0' SampleDepthTo='10' /><Analyte Test='pH_CaCl2' Value='5.4' /></LabTest>"
        ' The first file stores only lab number 2. The second carries 1, 2 and 3, so its middle
        ' test already exists when it is imported.
        For Each grower As String In {"Earlier " & ref, "Later " & ref}
            Dim xml As String = "<LabResult Orgin='RALTEVIA' Version='1'><LabTestGroup GrowerName='" & grower & "' FarmName='" & grower & " farm' CropYear='2025' CropSeason='1'>" &
                "<LabTestGroupRALTEVIA GrowerAccount='" & grower & "' />" & If(grower.StartsWith("Earlier"), sample(ref & "2", "Creek"), sample(ref & "1", "Creek") & sample(ref & "2", "Creek") & sample(ref & "3", "Hill")) &
                "</LabTestGroup></LabResult>"
            ' The XML is deserialized to LabResult and passed to the manual import form with its
            ' origin. DoEvents lets the form load before the import handler is invoked by name.
            Using window As New frmImportLabTestManual(CType(New Xml.Serialization.XmlSerializer(GetType(LabResult)).Deserialize(New StringReader(xml)), LabResult), SoilMate.LabTest.ImportOrigins.RALTEVIA)
                window.Show()
                Application.DoEvents()
                CallMember(window, "button_Import_Click", window, EventArgs.Empty)
                AssertNoUiErrors()
            End Using
        Next
        ' Each test whose ReportRef starts with this run's prefix is joined through its section
        ' and zone to the paddock name.
        Dim paddocks As DataTable = S.Rows("SELECT lt.ReportRef, p.PaddockName FROM LabTest lt INNER JOIN PaddockSection ps ON ps.PaddockSectionID = lt.PaddockSectionID " &
                                           "INNER JOIN ManagementZone m ON m.ManagementZoneID = ps.ManagementZoneID INNER JOIN Paddock p ON p.PaddockID = m.PaddockID " &
                                           "WHERE lt.ReportRef LIKE '" & ref & "%' ORDER BY lt.ReportRef")
        ' Exactly three rows are expected, in ReportRef order: 1 and 2 on Creek, 3 on Hill. This
        ' means test 2 was not stored twice, and test 3 did not take the paddock of the test
        ' before it.
        Assert.Equal({ref & "1=Creek", ref & "2=Creek", ref & "3=Hill"}, paddocks.Rows.Cast(Of DataRow)().Select(Function(r) r(0) & "=" & r(1)).ToArray())
    End Sub

    ' A file in neither lab format is rejected by the loader (the program then reports the errors).
    <Fact>
    Public Sub ForeignXmlIsNotALabResult()
        Dim errors As New ArrayList
        ' This is well-formed XML whose root matches neither lab format.
        Dim bytes As Byte() = Text.Encoding.UTF8.GetBytes("<?xml version=""1.0""?><Something><Else/></Something>")
        ' The loader returns Nothing and fills the errors list rather than throwing.
        Assert.Null(New LabTestImport().loadImportFileXML(GetType(LabResultSoilMate), bytes, errors))
        Assert.NotEmpty(errors)
    End Sub

End Class
