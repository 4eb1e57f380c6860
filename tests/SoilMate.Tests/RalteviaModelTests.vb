Imports System.IO
Imports SoilMate.Data
Imports SoilMate.Recommendation

''' <summary>
''' The evaluation models of lab tests imported from a RALTEVIA file (RalteviaSoil.xml, RalteviaPlant.xml):
''' a recommendation generated as the evaluation wizard's Finish does, and each model's window opened from it.
''' </summary>
<Collection("Session")>
Public Class RalteviaModelTests

    Private ReadOnly S As SessionFixture
    Private Shared s_imported As Boolean

    Public Sub New(ByVal session As SessionFixture)
        S = session
        SetWindowGlobals()
        If s_imported Then Return
        For Each file As String In {"RalteviaSoil.xml", "RalteviaPlant.xml"}
            Import(Read(file))
        Next
        s_imported = True
    End Sub

    Private Shared Function Read(ByVal file As String) As LabResult
        Using reader As New StreamReader(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", file))
            Return CType(New Xml.Serialization.XmlSerializer(GetType(LabResult)).Deserialize(reader), LabResult)
        End Using
    End Function

    ''' <summary>Home > Import Lab Result with the file's results, as frmImportLabTestManual imports them.</summary>
    Private Shared Sub Import(ByVal result As LabResult)
        Using window As New frmImportLabTestManual(result, LabTest.ImportOrigins.RALTEVIA)
            window.Show()
            Application.DoEvents()
            CallMember(window, "button_Import_Click", window, EventArgs.Empty)
            AssertNoUiErrors()
        End Using
    End Sub

    ''' <summary>
    ''' The recommendation of the lab test group (first test RM101 or RM201) for one evaluation, saved by Generate;
    ''' with the wizard's model parameter and grain grade for the BNS model.
    ''' </summary>
    Private Function Generated(ByVal groupRef As String, ByVal evaluationID As Integer, Optional ByVal parameter As Boolean = False) As Integer
        Dim group As New LabTestGroup
        Assert.True(group.loadDetail(EditModes.Edit, CInt(S.Rows("SELECT LabTestGroupID FROM LabTestGroup WHERE ReportRef = '" & groupRef & "'").Rows(0)(0))), group.LastError)
        Dim local As New localRecommendation(RecommendationTypes.RALTEVIA)
        For Each test As DataRow In S.Rows("SELECT LabTestID FROM LabTest WHERE LabTestGroupID = " & group.ID & " ORDER BY ReportRef").Rows
            Dim evaluation As New localRecommendationEvaluation
            evaluation.LabTestID = CInt(test(0))
            local.localRecommendationEvaluationCollection.Add(evaluation)
            evaluation.EvaluationID = evaluationID
            evaluation(1).cropID = evaluation.LabTest.CropID
            evaluation.Extra.pHDesired = 5.5
            If parameter Then
                evaluation.EvaluationModelParameter = New EvaluationModelParameter
                Assert.True(evaluation.EvaluationModelParameter.loadDetail(EditModes.Edit, 600), evaluation.EvaluationModelParameter.LastError)
                evaluation.GrainGrade = New RALTEVIA_GrainGrade
                Assert.True(evaluation.GrainGrade.loadDetail(EditModes.Edit, 600), evaluation.GrainGrade.LastError)
            End If
        Next
        Assert.True(New Generate(local).GenerateAndSave(False, "Models " & evaluationID, "", 1, {""}, group, False, Nothing, Nothing, Nothing, Nothing))
        AssertNoUiErrors()
        Return local.recommendationID(1)
    End Function

    ''' <summary>The recommendation window opens the model's link; the model's grid as "row=column 1" lines.</summary>
    Private Function ModelWindow(ByVal recommendationID As Integer, ByVal model As EvalModels) As String
        Dim window As Form = New Data.Recommendation().formDetail(EditModes.Edit, recommendationID)
        window.Show()
        Application.DoEvents()
        Dim shown As String = Nothing
        Dim answer As New Timer With {.Interval = 200}
        AddHandler answer.Tick, Sub()
                                    Dim modelForm As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Name.StartsWith("frmEvalModel") AndAlso f.Visible)
                                    If modelForm Is Nothing Then Return
                                    answer.Stop()
                                    Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = CType(modelForm.Controls.Find("grdModel", True)(0), C1.Win.C1FlexGrid.C1FlexGrid)
                                    shown = String.Join("|", Enumerable.Range(0, grid.Rows.Count).Select(Function(r) grid(r, 0) & "=" & grid(r, 1)))
                                    modelForm.Close()
                                End Sub
        Try
            answer.Start()
            CallMember(window, "loadEvalModel", model)
        Finally
            answer.Dispose()
        End Try
        AssertNoUiErrors()
        window.Dispose()
        Return shown
    End Function

    ' Lime (3) on RM101: sandy loam (texture 2), pH 4.5 to 5.5, OC 1.2 (buffer 0.48 + 0.54 x 1.2 = 1.13),
    ' gravel 10 %, lime NV 100: (1.25 x 1.0186 - 1.6311 + 2.4725) x 1000 x 0.565 x 0.9 = 1075 -> 1100 kg/ha. The pH keeps
    ' its status (lime up to 2000 kg/ha: 15), which the Full report prints for it, beside the rate on the Lime analyte.
    <Fact>
    Public Sub LimeWindowShowsRateFromLabValues()
        SaveSetting(CStr(CallMember(GetType(frmEvalModelRALTEVIALime).Assembly.GetType("SoilMate.modMain"), "ApplicationTitle")), "frmEvalModelRALTEVIALime", "NVofLime", "100")
        Try
            Dim id As Integer = Generated("RM101-2", 600)
            Dim shown As String = ModelWindow(id, EvalModels.RALTEVIA_Lime)
            Assert.Contains("Buffer capacity=1.13", shown)
            Assert.Contains("LIME (kg/ha)=1100.0", shown)
            Assert.Equal(15, CInt(S.Rows("SELECT rea.ActualAnalyteStatus FROM RecommendationEvaluationAnalyte rea INNER JOIN RecommendationEvaluation re ON re.RecommendationEvaluationID = rea.RecommendationEvaluationID INNER JOIN LabTest lt ON lt.LabTestID = re.LabTestID WHERE rea.AnalyteID = 4 AND lt.ReportRef = 'RM101' AND re.RecommendationID = " & id).Rows(0)(0)))
        Finally
            SaveSetting(CStr(CallMember(GetType(frmEvalModelRALTEVIALime).Assembly.GetType("SoilMate.modMain"), "ApplicationTitle")), "frmEvalModelRALTEVIALime", "NVofLime", "")
        End Try
    End Sub

    ' Gypsum (4) on RM101: ESP 10, EMP 35, ECEC 6: (343.75 x 0.04 x 6 + 68.75 x 0.05 x 6) / 0.25 / 0.7 x 1.5
    ' = 884 -> 900 kg/ha (stability score -1.63 - 0.29 - 0.5 - 0.44 < 0), written on the Gypsum analyte. ESP keeps its
    ' status (6 to 15: 35), which the Full report prints for it.
    <Fact>
    Public Sub GypsumWindowShowsRateFromLabValues()
        Dim id As Integer = Generated("RM101-2", 601)
        Assert.Contains("GYPSUM (kg/ha)=900", ModelWindow(id, EvalModels.RALTEVIA_Gypsum))
        Assert.Equal(900.0, CDbl(S.Rows("SELECT rea.ActualApplyAmount FROM RecommendationEvaluationAnalyte rea INNER JOIN RecommendationEvaluation re ON re.RecommendationEvaluationID = rea.RecommendationEvaluationID INNER JOIN LabTest lt ON lt.LabTestID = re.LabTestID WHERE rea.AnalyteID = 605 AND lt.ReportRef = 'RM101' AND re.RecommendationID = " & id).Rows(0)(0)))
        Assert.Equal(35, CInt(S.Rows("SELECT rea.ActualAnalyteStatus FROM RecommendationEvaluationAnalyte rea INNER JOIN RecommendationEvaluation re ON re.RecommendationEvaluationID = rea.RecommendationEvaluationID INNER JOIN LabTest lt ON lt.LabTestID = re.LabTestID WHERE rea.AnalyteID = 601 AND lt.ReportRef = 'RM101' AND re.RecommendationID = " & id).Rows(0)(0)))
    End Sub

    ' BNS soil (16) on RM101 in zone 2: wheat's default yield 1.558 + 0.342 x 2 = 2.24 t/ha; S status 2.4464 x
    ' 8 mg/kg = 19.6 -> 20, written on sulfur.
    <Fact>
    Public Sub BnsSoilWindowShowsFiguresFromLabValues()
        Dim id As Integer = Generated("RM101-2", 602, True)
        Assert.Contains("Yield (t/ha)=2.24", ModelWindow(id, EvalModels.RALTEVIA_BNSModel_V2))
        Assert.Equal(20, CInt(S.Rows("SELECT rea.ActualAnalyteStatus FROM RecommendationEvaluationAnalyte rea INNER JOIN RecommendationEvaluation re ON re.RecommendationEvaluationID = rea.RecommendationEvaluationID INNER JOIN LabTest lt ON lt.LabTestID = re.LabTestID WHERE rea.AnalyteID = 9 AND lt.ReportRef = 'RM101' AND re.RecommendationID = " & id).Rows(0)(0)))
    End Sub

    ' A phosphorus rate adjusted on the recommendation (15.5 kg/ha) is the BNS soil window's rate, as an
    ' adjusted nitrogen rate is (the window showed the model's rate instead).
    <Fact>
    Public Sub BnsSoilWindowShowsAdjustedPhosphorusRate()
        Dim id As Integer = Generated("RM101-2", 602, True)
        Assert.True(New DataUtil().ExecuteNonQuery("UPDATE RecommendationEvaluationAnalyte SET AdjustedApplyAmount = 15.5 WHERE AnalyteID = 13 AND RecommendationEvaluationID IN (SELECT RecommendationEvaluationID FROM RecommendationEvaluation WHERE RecommendationID = " & id & ")"))
        Assert.Contains("|PHOSPHORUS=15.5|", ModelWindow(id, EvalModels.RALTEVIA_BNSModel_V2))
    End Sub

    ' Plant test wheat whole tops (14) on RM201: 12 g over 40 plants = 0.3 g, emerged 20 May and sampled
    ' 15 July = 56 days.
    <Fact>
    Public Sub PlantTestWindowShowsFiguresFromLabValues()
        Dim shown As String = ModelWindow(Generated("RM201-2", 604), EvalModels.RALTEVIA_PTWheatWholeTops)
        Assert.Contains("PlantWeight=0.3", shown)
        Assert.Contains("EmergenceDaySince=56", shown)
    End Sub

    ' PFN wheat whole tops (2) on RM201: critical nitrate 3 x (56 x 6.07 / (0.3 x R)) / 5 with R = 1E-5 x
    ' 56^2.7981 = 0.779 gives 873 mg/kg; 2000 is 229 % of it, status 0 (100 to 300 %).
    <Fact>
    Public Sub PfnWheatWholeTopsWindowShowsStatusFromLabValues()
        Dim shown As String = ModelWindow(Generated("RM201-2", 2), EvalModels.RALTEVIA_PFNPTWheatWholeTops)
        Assert.Contains("NO3=0", shown)
        Assert.Contains("Zone=Zone 2", shown)
    End Sub

    ' The BNS soil model's DSELink window opens a plan file of eleven months: the missing December
    ' starts empty and every month row takes its month (the plan stayed eleven months long and the window
    ' failed on December).
    <Fact>
    Public Sub DseLinkWindowOpensPlanOfElevenMonths()
        Dim file As String = Path.Combine(S.AppFolder, "DSELink11.xml")
        Dim plan As New Xml.XmlDocument
        Using writer As New StringWriter
            Call New Xml.Serialization.XmlSerializer(GetType(DSELink)).Serialize(writer, New DSELink)
            plan.LoadXml(writer.ToString())
        End Using
        Dim months As Xml.XmlNode = plan.DocumentElement("DSELinkItems")
        months.RemoveChild(months.LastChild)
        plan.Save(file)
        Using window As New form_EvalModelCSBPBNSDSELink(New List(Of localRecommendationEvaluation), 1)
            window.Show()
            Application.DoEvents()
            FileDialogs.AnswerNext(file)
            CallMember(window, "button_Open_Click", window, EventArgs.Empty)
            AssertNoUiErrors()
            Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = CType(window.Controls.Find("grid_MonthSelect", True)(0), C1.Win.C1FlexGrid.C1FlexGrid)
            Assert.IsType(Of DSELinkItems)(grid.Rows(13).UserData)
        End Using
    End Sub

    ' The other plant test models (5-13, 15) on RM201 (N 4.2, P 0.35, K 3.1, S 0.3, Cu 6, Zn 30, Mn 50 at 0.3 g a plant,
    ' 56 days after emergence on day 139, zone 2, July), each run by its evaluation and shown in its window. One
    ' status each by hand (G = ln(0.3 + 0.1) = -0.916, POTYLD = (0.3 x 2 + 0.9) x 165 / 139 = 1.781):
    ' 5 barley whole tops K: NW (3.8 + 1.4 x 0.916) / 4.2 = 1.210, critical 100 / (25 NW + 75) x (2.8 + 0.5 x 0.916)
    '   = 3.095, 3.1 / 3.095 x (20 / 41 + 20 / (20 POTYLD + 6)) x 100 = 97.0, 44 ln(197.0) - 215.7 = 16.8 -> 17;
    ' 6 barley YEBs N: -31.66 + 18.907 x 4.2 - 1.228 x 4.2^2 = 26.1 -> 26;
    ' 7 canola whole tops Zn: critical 29.806 x 0.4^-0.1557 x 0.8 = 27.5 (weight at least 0.4), 30 lies below
    '   twice it: 25 + (30 - 27.5) / 27.5 x 10 = 25.9 -> 26;
    ' 8 lupins whole tops N: critical 2.5 + 2 x 0.3 = 3.1, 44 ln(4.2 / 3.1 x 100 + 100) - 215.7 = 24.6 -> 25;
    '   S: critical (under 0.8 g, N taken as at most 4) 100 x 4 x 0.00065 x (0.75 + 0.31 x 0.3) = 0.219,
    '   32 ln(0.3 / 0.219 x 100 + 100) - 150 = 25.0 -> 25;
    ' 9 medic leaves/petioles P: critical 0.55 - 0.03 x 7 = 0.34, 27.6 ln(0.35 / 0.34 x 100 x 13.5 / 11) - 109.6
    '   = 24.0 -> 24;
    ' 10 oats whole tops K: NW (3 + 0.25 x 0.3 + 2 x 0.916) / 4.2 = 1.168, critical 100 / (25 NW + 75) x (2.8 + 0.5
    '   x 0.916) = 3.126, 3.1 / 3.126 x 0.968 x 100 = 96.0, 44 ln(196.0) - 215.7 = 16.5 -> 17;
    ' 11 oats YEBs K: 5.7 + 4.6794 x 3.1 + 0.4046 x 3.1^2 = 24.1 -> 24;
    ' 12 subclover leaves/petioles K: critical 2.4 - 0.1 x 7 = 1.7, 44 ln(3.1 / 1.7 x 100 x 12.5 / 11 + 100) - 215.7
    '   = 36.3 -> 36;
    ' 13 wheat grain P index: -14.679 + 143.5 x 0.35 - 94.126 x 0.35^2 = 24.0 -> 24;
    ' 15 wheat YEBs P: 42.041 + 15.941 ln(0.35) = 25.3 -> 25.
    ' The window shows the status and the recommendation keeps it on the plant analyte.
    <Fact>
    Public Sub PlantTestModelsRateFromLabValues()
        For Each check As Object() In {New Object() {610, EvalModels.RALTEVIA_PTBarleyWholeTops, "K", 388, 17}, _
                                       New Object() {611, EvalModels.RALTEVIA_PTBarleyYEBs, "N", 401, 26}, _
                                       New Object() {612, EvalModels.RALTEVIA_PTCanolaWholeTops, "Zn", 413, 26}, _
                                       New Object() {613, EvalModels.RALTEVIA_PTLupinsWholeTops, "N", 401, 25}, _
                                       New Object() {613, EvalModels.RALTEVIA_PTLupinsWholeTops, "S", 9, 25}, _
                                       New Object() {614, EvalModels.RALTEVIA_PTMedicLeavesPetioles, "P", 19, 24}, _
                                       New Object() {615, EvalModels.RALTEVIA_PTOatsWholeTops, "K", 388, 17}, _
                                       New Object() {616, EvalModels.RALTEVIA_PTOatsYEBs, "K", 388, 24}, _
                                       New Object() {617, EvalModels.RALTEVIA_PTSubcloverLeavesPetioles, "K", 388, 36}, _
                                       New Object() {618, EvalModels.RALTEVIA_PTWheatGrain, "P", 19, 24}, _
                                       New Object() {619, EvalModels.RALTEVIA_PTWheatYEBs, "P", 19, 25}}
            Dim id As Integer = Generated("RM201-2", CInt(check(0)))
            Assert.Contains("|" & CStr(check(2)) & "=" & CStr(check(4)) & "|", ModelWindow(id, CType(check(1), EvalModels)))
            Assert.Equal(CInt(check(4)), CInt(S.Rows("SELECT rea.ActualAnalyteStatus FROM RecommendationEvaluationAnalyte rea INNER JOIN RecommendationEvaluation re ON re.RecommendationEvaluationID = rea.RecommendationEvaluationID INNER JOIN LabTest lt ON lt.LabTestID = re.LabTestID WHERE rea.AnalyteID = " & CInt(check(3)) & " AND lt.ReportRef = 'RM201' AND re.RecommendationID = " & id).Rows(0)(0)))
        Next
    End Sub

    ' A plant test sampled on its emergence day (0 days) without S and Mn results (RM201's others, as RM203): barley
    ' and wheat whole tops (5, 14) rate Zn, barley, oats and wheat YEBs (6, 11, 15) rate S, and lupins whole tops (8)
    ' and medic and subclover leaves/petioles (9, 12) rate Mn, at the lowest status, 1.
    <Fact>
    Public Sub PlantTestAtEmergenceWithoutSOrMnIsRated()
        Dim result As LabResult = Read("RalteviaPlant.xml")
        With result.LabTestGroup(0)
            .LabTest = {.LabTest(0)}
            .LabTest(0).LabNo = "RM203"
            .LabTest(0).SampleRef = "RM203"
            .LabTest(0).LabTestRALTEVIAPlant.EmergenceDate = .LabTest(0).SamplingDate
            .LabTest(0).Analyte = .LabTest(0).Analyte.Where(Function(a) a.Test <> "S" AndAlso a.Test <> "Mn").ToArray()
        End With
        Import(result)
        For Each check As Object() In {New Object() {610, EvalModels.RALTEVIA_PTBarleyWholeTops, "Zn"}, _
                                       New Object() {604, EvalModels.RALTEVIA_PTWheatWholeTops, "Zn"}, _
                                       New Object() {611, EvalModels.RALTEVIA_PTBarleyYEBs, "S"}, _
                                       New Object() {616, EvalModels.RALTEVIA_PTOatsYEBs, "S"}, _
                                       New Object() {619, EvalModels.RALTEVIA_PTWheatYEBs, "S"}, _
                                       New Object() {613, EvalModels.RALTEVIA_PTLupinsWholeTops, "Mn"}, _
                                       New Object() {614, EvalModels.RALTEVIA_PTMedicLeavesPetioles, "Mn"}, _
                                       New Object() {617, EvalModels.RALTEVIA_PTSubcloverLeavesPetioles, "Mn"}}
            Assert.Contains("|" & CStr(check(2)) & "=1|", ModelWindow(Generated("RM203", CInt(check(0))), CType(check(1), EvalModels)))
        Next
    End Sub

End Class
