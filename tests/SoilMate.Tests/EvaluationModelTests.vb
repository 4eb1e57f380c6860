Imports SoilMate.Data

''' <summary>
''' The Soil - Wheat evaluation runs the grain N model on the lab test's nitrate and ammonium
''' N, and its model window (frmEvalModelSMNPlanNGrain) opens on the recommendation and saves; the
''' Soil - Amendments evaluation runs the soil amendments model and its window (frmEvalModelSMSoilAmendments).
''' </summary>
<Collection("Session")>
Public Class EvaluationModelTests

    Private ReadOnly S As SessionFixture

    Public Sub New(ByVal session As SessionFixture)
        S = session
        SetWindowGlobals()
    End Sub

    ''' <summary>
    ''' A recommendation made by the SoilMate wizard from a sample logged 0-10 cm for 2.5 t/ha at 11 %
    ''' protein, matched to lab results of nitrate N 12 and ammonium N 5, with the N model run and a
    ''' bulk density of 1.3; or, for another evaluation, on the analytes given and the wizard's loam texture.
    ''' The sample's paddock history, if given, is set as the evaluation parameters window keeps it.
    ''' </summary>
    Private Function WizardRecommendation(ByVal name As String, Optional ByVal evaluationID As Integer = 1, Optional ByVal analytes As String() = Nothing, Optional ByVal modelPage As Action(Of frmWizardEvaluationSoilMate) = Nothing, Optional ByVal paddockID As Integer = 0, Optional ByVal history As Action(Of LabTestPrelogged) = Nothing) As Integer
        Dim barcode As String = "EM" & Environment.TickCount Mod 1000000
        Dim section As PaddockSection = S.NewSection(If(paddockID <> 0, paddockID, S.NewPaddock(S.NewFarm(name).ID, name & " paddock").ID))
        Dim logged As New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged)
        Assert.True(logged.loadDetail(EditModes.Edit, S.NewLoggedSample("PO" & barcode, barcode, section.ID).ID), logged.LastError)
        logged.EvaluationID = evaluationID
        logged.SampleDepthFrom = 0
        logged.SampleDepthTo = 10
        logged.TargetYield = 2.5D
        logged.TargetProtein = 11
        If history IsNot Nothing Then history(logged)
        Assert.True(logged.updateDetail(), logged.LastError)
        Dim sample As New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged)
        Assert.True(sample.loadDetail(EditModes.Edit, logged.ID), sample.LastError)
        S.ImportLabTest(sample, If(analytes, {"3=5.6", "7=12", "423=5", "13=20"}))

        Dim util As New LabTest.LabTestPreloggedUtil
        Assert.True(util.LoadLabTestPrelogged(EditModes.Edit, sample.ID, Nothing, True, True), util.LastError)
        Using wizard As New frmWizardEvaluationSoilMate(util)
            wizard.Show()
            Application.DoEvents()
            ' The sample's evaluation is confirmed in its selection list.
            Dim answer As New Timer With {.Interval = 200}
            AddHandler answer.Tick, Sub()
                                        Dim list As Form = Application.OpenForms.OfType(Of frmListSelection)().FirstOrDefault()
                                        If list Is Nothing OrElse Not list.Visible Then Return
                                        answer.Stop()
                                        CType(list.Controls.Find("button_OK", True)(0), Button).PerformClick()
                                    End Sub
            Dim licence As SoilMateWeb.LicenceDetail = CType(GetGlobal("g_currentUserLicenceDetail"), SoilMateWeb.LicenceDetail)
            Dim enterprises As String = licence.LicencedEnterprises
            licence.LicencedEnterprises = "1"
            Try
                answer.Start()
                CallMember(wizard, "button_EvaluationSelect_Click", wizard, EventArgs.Empty)
            Finally
                answer.Dispose()
                licence.LicencedEnterprises = enterprises
            End Try
            If modelPage IsNot Nothing Then
                modelPage(wizard)
            ElseIf evaluationID = 1 Then
                ' "Run GrainN Plan Model" ticked, and the bulk density typed into the surface profile.
                Dim runModel As CheckBox = CType(CallMember(wizard, "get_chkRunModel"), CheckBox)
                runModel.Checked = True
                CallMember(wizard, "chkRunModel_Click", runModel, EventArgs.Empty)
                Dim surface As C1.Win.C1FlexGrid.C1FlexGrid = CType(CallMember(wizard, "get_grid_grainSurface"), C1.Win.C1FlexGrid.C1FlexGrid)
                surface(surface.Rows.Fixed, "BulkDensity") = 1.3D
            Else
                ' The lab reports no texture: the soil amendments model takes the wizard's, ticked to overwrite.
                CType(wizard.Controls.Find("check_OverwriteSoilTexture", True)(0), CheckBox).Checked = True
            End If
            wizard.Controls.Find("text_RecommendationName", True)(0).Text = name
            CType(CallMember(wizard, "get_combo_SoilTexture"), ComboBox).SelectedValue = 3
            CallMember(wizard, "wizard_Main_FinishButtonClick", wizard, New ComponentModel.CancelEventArgs)
            AssertNoUiErrors()
            Assert.True(wizard.DialogResult = DialogResult.OK, String.Join(" | ", DialogWatchdog.Closed))
            Return wizard.localRecommendation.recommendationID(1)
        End Using
    End Function

    Private Function NitrateRow(ByVal recommendationID As Integer) As Object()
        Return S.Rows("SELECT rea.AnalyteID, rea.AnalyteResult, rea.ActualApplyAmount, rea.AdjustedApplyAmount FROM RecommendationEvaluationAnalyte rea INNER JOIN RecommendationEvaluation re ON re.RecommendationEvaluationID = rea.RecommendationEvaluationID WHERE rea.AnalyteID = 7 AND re.RecommendationID = " & recommendationID).Rows.Cast(Of DataRow)().Single().ItemArray
    End Function

    ' The N rate written on the nitrate analyte is the crop's N demand less the soil's mineral N:
    ' 2.5 t/ha x 11 % x 10 / 6.25 = 44 kg grain N, / 0.45 transfer = 97.8; less 1 x 1.3 x (12 + (5 - 3))
    ' = 18.2 kg/ha in the 0-10 cm layer; 79.6 rounds to 80.
    <Fact>
    Public Sub EvaluationComputesNitrogenRateFromNitrate()
        Dim id As Integer = WizardRecommendation("N rate " & Environment.TickCount Mod 1000000)
        Assert.Equal({7.0, 12.0, 80.0, 80.0}, NitrateRow(id).Select(Function(v) CDbl(v)).ToArray())
        ' The wizard's "Run GrainN Plan Model" is kept with the recommendation (it shows the model's link).
        Assert.True(CBool(S.Rows("SELECT RunNModel FROM RecommendationSoilMate WHERE RecommendationID = " & id).Rows(0)(0)))
    End Sub

    ' At location 1 (Vertosol), with a pulse a year ago and 2.5 t/ha of feedlot manure spread
    ' on the surface a year ago, the N rate also takes off the pulse's rotation credit 20 and the manure credit
    ' 2 / 100 x 2.5 x 0.8 x 1000 x 0.3 = 12: 97.8 - 18.2 - 20 - 12 = 47.6 rounds to 48.
    <Fact>
    Public Sub EvaluationTakesRotationAndManureCredits()
        Dim history As Action(Of LabTestPrelogged) = Sub(logged)
                                                          logged.LocationID = 1
                                                          logged.LocationSoilID = 210
                                                          logged.PUm1PastPaddockCropID = 3
                                                          logged.PUm1ManureTypeID = 1
                                                          logged.PUm1ManureApplicationID = 2
                                                          logged.PUm1ManureRate = 2.5D
                                                      End Sub
        Dim id As Integer = WizardRecommendation("Credits " & Environment.TickCount Mod 1000000, history:=history)
        Assert.Equal(48.0, CDbl(NitrateRow(id)(2)))
    End Sub

    ' With "Run GrainN Plan Model" left unticked the grain N model is not run (the wizard asks none of
    ' its inputs): nitrate N keeps its lab value and gets no N rate.
    <Fact>
    Public Sub UntickedGrainNModelIsNotRun()
        Dim id As Integer = WizardRecommendation("No N model " & Environment.TickCount Mod 1000000, 1, Nothing, Sub(wizard)
                                                                                                          End Sub)
        Assert.Equal(12.0, CDbl(NitrateRow(id)(1)))
        Assert.True(IsDBNull(NitrateRow(id)(2)))
    End Sub

    ' The grain N model window opens from the recommendation with its figures, takes a new
    ' target yield of 3 t/ha (52.8 / 0.45 - 18.2 = 99), and the recommendation saves the adjusted rate.
    <Fact>
    Public Sub GrainNModelWindowRecalculatesAndSaves()
        Dim id As Integer = WizardRecommendation("N window " & Environment.TickCount Mod 1000000)
        Dim window As Form = New Data.Recommendation().formDetail(EditModes.Edit, id)
        window.Show()
        Application.DoEvents()
        Dim shown As String = Nothing
        Dim ticks As Integer = 0
        Dim answer As New Timer With {.Interval = 200}
        AddHandler answer.Tick, Sub()
                                    ' Its load warns that the lab test reports no organic carbon.
                                    If Application.OpenForms.Cast(Of Form)().Any(Function(f) f.GetType().Name.Contains("MessageBox")) Then Return
                                    Dim model As Form = Application.OpenForms.OfType(Of frmEvalModelSMNPlanNGrain)().FirstOrDefault()
                                    If model Is Nothing OrElse Not model.Visible Then Return
                                    Dim summary As C1.Win.C1FlexGrid.C1FlexGrid = CType(model.Controls.Find("grdModel", True)(0), C1.Win.C1FlexGrid.C1FlexGrid)
                                    shown = String.Join("|", Enumerable.Range(summary.Rows.Fixed, summary.Rows.Count - summary.Rows.Fixed).Select(Function(r) summary(r, "Property") & "=" & summary(r, "Value")))
                                    ' Load fills the summary only after that notice closes (waits 5 s at most).
                                    ticks += 1
                                    If shown.Replace("=", "").Replace("|", "") = "" AndAlso ticks < 25 Then Return
                                    answer.Stop()
                                    model.Controls.Find("text_TargetYield", True)(0).Text = "3"
                                    CallMember(model, "button_Calculate_Click", model, EventArgs.Empty)
                                    CallMember(model, "button_Close_Click", model, EventArgs.Empty)
                                End Sub
        Try
            answer.Start()
            CallMember(window, "loadEvalModel", Recommendation.EvalModels.SoilMate_NPlanNGrain)
        Finally
            answer.Dispose()
        End Try
        AssertNoUiErrors()
        Assert.Contains("Crop N Recommendation=80", shown)
        CallMember(window, "btnSave_Click", window, EventArgs.Empty)
        AssertNoUiErrors()
        window.Dispose()
        Assert.Equal({80.0, 99.0}, NitrateRow(id).Skip(2).Select(Function(v) CDbl(v)).ToArray())
        Assert.Equal(3D, CDec(S.Rows("SELECT TargetYield FROM RecommendationSoilMate WHERE RecommendationID = " & id).Rows(0)(0)))
    End Sub

    ' Choosing a soil in the grain N model window puts its default bulk densities 2, 3 and 4 on the
    ' profile's first three depth rows.
    <Fact>
    Public Sub GrainNModelWindowTakesSoilBulkDensityPerDepth()
        Dim soilID As Integer = 5000 + Environment.TickCount Mod 1000000
        Using cn As New SqlClient.SqlConnection(CStr(GetGlobal("g_connectionString")))
            cn.Open()
            Call New SqlClient.SqlCommand("INSERT INTO LocationSoil (LocationSoilID, LocationID, SoilName, defaultBulkDensity1, defaultBulkDensity2, defaultBulkDensity3, defaultBulkDensity4) VALUES (" & soilID & ", 1, 'Layered', 1.1, 1.2, 1.3, 1.4)", cn).ExecuteNonQuery()
        End Using
        Dim id As Integer = WizardRecommendation("N soil " & Environment.TickCount Mod 1000000)
        Dim window As Form = New Data.Recommendation().formDetail(EditModes.Edit, id)
        window.Show()
        Application.DoEvents()
        Dim densities As Decimal() = Nothing
        Dim answer As New Timer With {.Interval = 200}
        AddHandler answer.Tick, Sub()
                                    If Application.OpenForms.Cast(Of Form)().Any(Function(f) f.GetType().Name.Contains("MessageBox")) Then Return
                                    Dim model As Form = Application.OpenForms.OfType(Of frmEvalModelSMNPlanNGrain)().FirstOrDefault()
                                    If model Is Nothing OrElse Not model.Visible Then Return
                                    answer.Stop()
                                    Dim profile As C1.Win.C1FlexGrid.C1FlexGrid = CType(model.Controls.Find("grid_AssociatedProfile", True)(0), C1.Win.C1FlexGrid.C1FlexGrid)
                                    profile.Rows.Count = 4
                                    model.GetType().GetField("m_locationSoilID", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(model, CType(soilID, Integer?))
                                    CallMember(model, "GetDefaultBulkDensity")
                                    densities = {1, 2, 3}.Select(Function(r) CDec(profile(r, "BulkDensity"))).ToArray()
                                    CallMember(model, "button_Close_Click", model, EventArgs.Empty)
                                End Sub
        Try
            answer.Start()
            CallMember(window, "loadEvalModel", Recommendation.EvalModels.SoilMate_NPlanNGrain)
        Finally
            answer.Dispose()
        End Try
        window.Dispose()
        Assert.Equal({1.2D, 1.3D, 1.4D}, densities)
    End Sub

    ' The soil amendments model (LimeMate) of the Soil - Amendments evaluation, on pH 4.5 and
    ' organic carbon 1.2 % of a loam (clay 0 %, the texture's default): eCEC estimated 0.0204 x (87.5 +
    ' 20.8 x 4.5) = 3.69, buffer (0.31 + 0.282 x 1.56 + 0.0546 x 3.69) x 0.857 = 0.815, lime to the
    ' default target pH 5.2 (5.2 - 4.5) x 1.632 x 0.815 x 100 / 85 (default NV) x 1000 = 1095.8 kg/ha,
    ' written on the pH analyte as 1096. Its window shows the figures and saves a new section area.
    <Fact>
    Public Sub SoilAmendmentsWindowShowsLimeRateAndSavesArea()
        Dim id As Integer = WizardRecommendation("Amendments " & Environment.TickCount Mod 1000000, 101, {"4=4.5", "6=1.2"})
        Dim window As Form = New Data.Recommendation().formDetail(EditModes.Edit, id)
        window.Show()
        Application.DoEvents()
        Dim shown As String = Nothing
        Dim answer As New Timer With {.Interval = 200}
        AddHandler answer.Tick, Sub()
                                    Dim model As Form = Application.OpenForms.OfType(Of frmEvalModelSMSoilAmendments)().FirstOrDefault()
                                    If model Is Nothing OrElse Not model.Visible Then Return
                                    answer.Stop()
                                    Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = CType(model.Controls.Find("grdModel", True)(0), C1.Win.C1FlexGrid.C1FlexGrid)
                                    shown = String.Join("|", Enumerable.Range(0, grid.Rows.Count).Select(Function(r) grid(r, 0) & "=" & grid(r, 1)))
                                    ' A new area typed into the section's column.
                                    grid(1, 1) = 12.5
                                    CallMember(model, "grdModel_AfterEdit", grid, New C1.Win.C1FlexGrid.RowColEventArgs(1, 1))
                                    model.Close()
                                End Sub
        Try
            answer.Start()
            CallMember(window, "loadEvalModel", Recommendation.EvalModels.SoilMate_SoilAmendments)
        Finally
            answer.Dispose()
        End Try
        AssertNoUiErrors()
        Assert.Contains("Model=LimeMate|=|RATES=|LIME (kg/ha)=1095.80", shown)
        Assert.Contains("ECEC (meq/100g)=3.69", shown)
        CallMember(window, "btnSave_Click", window, EventArgs.Empty)
        AssertNoUiErrors()
        window.Dispose()
        Dim pH As DataRow = S.Rows("SELECT rea.AnalyteResult, rea.ActualApplyAmount FROM RecommendationEvaluationAnalyte rea INNER JOIN RecommendationEvaluation re ON re.RecommendationEvaluationID = rea.RecommendationEvaluationID WHERE rea.AnalyteID = 4 AND re.RecommendationID = " & id).Rows(0)
        Assert.Equal({4.5, 1096.0}, pH.ItemArray.Select(Function(v) CDbl(v)).ToArray())
        Assert.Equal(12.5, CDbl(S.Rows("SELECT ps.Area FROM PaddockSection ps INNER JOIN LabTest lt ON lt.PaddockSectionID = ps.PaddockSectionID INNER JOIN RecommendationEvaluation re ON re.LabTestID = lt.LabTestID WHERE re.RecommendationID = " & id).Rows(0)(0)))
    End Sub

    ' The cotton petiole model (22) of the Petiole - Cotton evaluation rates petiole phosphorus against
    ' its range at 60 days after sowing (3 Jan to the sample's 4 Mar): middle (3772 - 5.69 x 60) / 10000 =
    ' 0.343, low 0.343 - 0.08 = 0.263, high 0.343 + 0.3 = 0.643, so P 0.2 rates Low (status 10); its
    ' window shows the range 0.26 - 0.64.
    <Fact>
    Public Sub CottonPetioleRatesPhosphorusByDaysAfterSowing()
        Dim id As Integer = WizardRecommendation("Petiole " & Environment.TickCount Mod 1000000, 200, {"215=9000", "239=0.2", "426=3"},
                                                 Sub(wizard) CType(wizard.Controls.Find("date_SowingCotPlant", True)(0), DevComponents.Editors.DateTimeAdv.DateTimeInput).Value = New Date(2025, 1, 3))
        Assert.Equal(10, CInt(S.Rows("SELECT rea.ActualAnalyteStatus FROM RecommendationEvaluationAnalyte rea INNER JOIN RecommendationEvaluation re ON re.RecommendationEvaluationID = rea.RecommendationEvaluationID WHERE rea.AnalyteID = 239 AND re.RecommendationID = " & id).Rows(0)(0)))
        Dim window As Form = New Data.Recommendation().formDetail(EditModes.Edit, id)
        window.Show()
        Application.DoEvents()
        Dim shown As String = Nothing
        Dim answer As New Timer With {.Interval = 200}
        AddHandler answer.Tick, Sub()
                                    Dim model As Form = Application.OpenForms.OfType(Of frmEvalModelSMPTNPlanNCotton)().FirstOrDefault()
                                    If model Is Nothing OrElse Not model.Visible Then Return
                                    answer.Stop()
                                    Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = CType(model.Controls.Find("grdModel", True)(0), C1.Win.C1FlexGrid.C1FlexGrid)
                                    shown = String.Join("|", Enumerable.Range(grid.Rows.Fixed, grid.Rows.Count - grid.Rows.Fixed).Select(Function(r) String.Join(" ", Enumerable.Range(0, grid.Cols.Count).Select(Function(c) grid(r, c)))))
                                    CallMember(model, "button_Close_Click", model, EventArgs.Empty)
                                End Sub
        Try
            answer.Start()
            CallMember(window, "loadEvalModel", Recommendation.EvalModels.SoilMate_NPlanNCottonPT)
        Finally
            answer.Dispose()
        End Try
        AssertNoUiErrors()
        window.Dispose()
        Assert.Contains(" P 0.26 0.64 %", shown)
    End Sub

    ' The cotton N model (18) of the Soil - Cotton evaluation, 0-30 cm at bulk density 1.3 on the
    ' Vertosol of location 1 (C:N 12), 10 bales/ha after cotton (0.5 + 0.1 x 10 = 1.5), all N preplant:
    ' 10 x 13.5 / 1.5 = 90 less soil mineral N 3 x (10 + (5 - 3)) x 1.3 = 46.8 and the mineralisation
    ' credit 1.2 / 12 x 0.02 x 1 x 10000 = 20: 23.2, written on the nitrate analyte as 23.
    <Fact>
    Public Sub CottonNModelRatesNitrogenFromSoilMineralN()
        Dim id As Integer = WizardRecommendation("Cotton N " & Environment.TickCount Mod 1000000, 210, {"7=10", "423=5", "6=1.2", "13=20", "440=100", "210=0.2", "600=20", "9=8"},
                                                 Sub(wizard)
                                                     Dim location As New Location
                                                     location.loadDetail(EditModes.Edit, 1)
                                                     wizard.GetType().GetField("m_location", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(wizard, location)
                                                     CallMember(wizard, "displayDetailLocation")
                                                     CType(CallMember(wizard, "get_combo_LocationSoil"), ComboBox).SelectedValue = 210
                                                     Dim runModel As CheckBox = CType(CallMember(wizard, "get_chkRunModel"), CheckBox)
                                                     runModel.Checked = True
                                                     CallMember(wizard, "chkRunModel_Click", runModel, EventArgs.Empty)
                                                     Dim surface As C1.Win.C1FlexGrid.C1FlexGrid = CType(CallMember(wizard, "get_grid_CottonSurfaceProfile"), C1.Win.C1FlexGrid.C1FlexGrid)
                                                     surface(surface.Rows.Fixed, "SampleDepthTo") = 30D
                                                     surface(surface.Rows.Fixed, "BulkDensity") = 1.3D
                                                     CType(CallMember(wizard, "get_date_CottonHarvestDate"), DevComponents.Editors.DateTimeAdv.DateTimeInput).Value = New Date(2025, 9, 30)
                                                     CType(CallMember(wizard, "get_text_CottonTargetYield"), TextBox).Text = "10"
                                                     For Each combo In {"combo_ProductionType=1", "combo_PreviousCropFactor=210", "combo_SoilTypeFactor=210", "combo_SoilStructureFactor=210", "combo_RegionClimate=1"}
                                                         CType(CallMember(wizard, "get_" & combo.Split("="c)(0)), ComboBox).SelectedValue = CInt(combo.Split("="c)(1))
                                                     Next
                                                 End Sub)
        Assert.Equal({7.0, 10.0, 23.0, 23.0}, NitrateRow(id).Select(Function(v) CDbl(v)).ToArray())
    End Sub

    ' The sugarcane model (20) of the Soil - Sugarcane evaluation, for a plant crop after grass in
    ' the Herbert district (baseline 160 kg/ha N at yield potential 120): organic carbon 1.0 % takes
    ' 20 off (160 - (120 - 120) - 20 = 140) and the grass credit 30 more, so the plant crop's N rate
    ' written on nitrate is 110.
    <Fact>
    Public Sub SugarcaneRatesNitrogenFromDistrictAndOrganicCarbon()
        Dim id As Integer = WizardRecommendation("Sugar " & Environment.TickCount Mod 1000000, 300, {"7=10", "423=5", "6=1.0", "12=15", "440=100", "9=5"},
                                                 Sub(wizard)
                                                     CType(wizard.Controls.Find("combo_District", True)(0), ComboBox).SelectedValue = 300
                                                     CType(wizard.Controls.Find("Combo_CropClass", True)(0), ComboBox).SelectedValue = 3
                                                     CType(wizard.Controls.Find("Combo_PlantType", True)(0), ComboBox).SelectedValue = 1
                                                 End Sub)
        Assert.Equal({7.0, 10.0, 110.0, 110.0}, NitrateRow(id).Select(Function(v) CDbl(v)).ToArray())
    End Sub

    ' The Sugarcane report with "Sugarcane Nutrient Credits" ticked prints the model's credits per
    ' cycle: for the plant crop after grass above, the plant type credit row reads 30 under Plant and 0
    ' under the four ratoons.
    <Fact>
    Public Sub SugarcaneReportPrintsNutrientCredits()
        Dim id As Integer = WizardRecommendation("Credits " & Environment.TickCount Mod 1000000, 300, {"7=10", "423=5", "6=1.0", "12=15", "440=100", "9=5"},
                                                 Sub(wizard)
                                                     CType(wizard.Controls.Find("combo_District", True)(0), ComboBox).SelectedValue = 300
                                                     CType(wizard.Controls.Find("Combo_CropClass", True)(0), ComboBox).SelectedValue = 3
                                                     CType(wizard.Controls.Find("Combo_PlantType", True)(0), ComboBox).SelectedValue = 1
                                                 End Sub)
        Dim window As Form = New Data.Recommendation().formDetail(EditModes.Edit, id)
        window.Show()
        Application.DoEvents()
        CType(CallMember(window, "get_ctlReportParameters"), ctlReportParameters).ReportParameters.ReportParameter_SugarcaneCredits.Selected = True
        Dim file As String = IO.Path.Combine(S.AppFolder, "Credits" & id & ".pdf")
        FileDialogs.AnswerNext(file)
        CallMember(window, "btnPDF_Click", window, EventArgs.Empty)
        window.Dispose()
        AssertNoUiErrors()
        ' The row's caption and the texts drawn after it on its line, Plant to Ratoon 4.
        Dim texts = Text.RegularExpressions.Regex.Matches(IO.File.ReadAllText(file, Text.Encoding.GetEncoding(28591)), "([\d.]+) ([\d.]+) Td \((.*?)\) Tj").Cast(Of Text.RegularExpressions.Match)().ToList()
        Dim caption As Integer = texts.FindIndex(Function(m) m.Groups(3).Value = "Plant Type Credit N")
        Assert.Equal({"Plant Type Credit N", "30.00", "0.00", "0.00", "0.00", "0.00"}, texts.Skip(caption).Take(6).Where(Function(m) m.Groups(2).Value = texts(caption).Groups(2).Value).Select(Function(m) m.Groups(3).Value).ToArray())
    End Sub

    ' The generic lookup model (21) of the Soil - Pasture (lookup) evaluation, for a licence whose
    ' primary enterprise is 16: the calcium deficit is the lab's desired less found calcium, 1800 - 1500
    ' = 300, written as the rate on calcium; the statuses it rates have graph lines under enterprise 16.
    <Fact>
    Public Sub GenericLookupRatesCalciumDeficit()
        Dim licence As SoilMateWeb.LicenceDetail = CType(GetGlobal("g_currentUserLicenceDetail"), SoilMateWeb.LicenceDetail)
        Dim primary As Integer = licence.licenceAdviser.primaryEnterpriseID
        licence.licenceAdviser.primaryEnterpriseID = 16
        Try
            Dim lab As String() = {"3=6.2", "380=10", "400=5", "402=80", "401=60", "9=15", "14=20", "406=20", "382=30", "383=20", "415=1800", "416=1500", "417=240", "418=200", "419=300", "420=250", "403=40", "395=8", "390=65", "391=12", "392=4", "393=1.5"}
            Dim id As Integer = WizardRecommendation("Lookup " & Environment.TickCount Mod 1000000, 350, lab,
                                                     Sub(wizard)
                                                         wizard.Controls.Find("text_SodiumBaseSaturation", True)(0).Text = "1"
                                                         wizard.Controls.Find("text_ExchangeableHydrogen", True)(0).Text = "10"
                                                     End Sub)
            Assert.Equal(300.0, CDbl(S.Rows("SELECT rea.ActualApplyAmount FROM RecommendationEvaluationAnalyte rea INNER JOIN RecommendationEvaluation re ON re.RecommendationEvaluationID = rea.RecommendationEvaluationID WHERE rea.AnalyteID = 384 AND re.RecommendationID = " & id).Rows(0)(0)))
            ' The Status preview draws the rated analytes under enterprise 16's graph lines, calcium among the nutrients.
            Dim reco As New Data.Recommendation
            Assert.True(reco.loadDetail(EditModes.Edit, id), reco.LastError)
            Dim local As New SoilMate.Recommendation.localRecommendation(SoilMate.Recommendation.RecommendationTypes.RALTEVIA)
            Assert.True(local.loadRecommendation(reco), local.LastError)
            Dim nutrient As ArrayList = Nothing, soilHealth As ArrayList = Nothing
            local.initGraphicalCollections(nutrient, soilHealth, False)
            Assert.Contains(384L, nutrient.Cast(Of GraphicalReportLine)().Select(Function(l) l.enterpriseAnalyte.AnalyteID))
            Assert.NotEmpty(soilHealth)
        Finally
            licence.licenceAdviser.primaryEnterpriseID = primary
        End Try
    End Sub

    ' Desired K 400 against found K 250 is a deficit of 150, past 80, so the follow-up advice is 100 kg/ha.
    <Fact>
    Public Sub GenericLookupAdvisesLargerPotashFollowUpForLargeDeficit()
        Dim licence As SoilMateWeb.LicenceDetail = CType(GetGlobal("g_currentUserLicenceDetail"), SoilMateWeb.LicenceDetail)
        Dim primary As Integer = licence.licenceAdviser.primaryEnterpriseID
        licence.licenceAdviser.primaryEnterpriseID = 16
        Try
            Dim lab As String() = {"3=6.2", "380=10", "400=5", "402=80", "401=60", "9=15", "14=20", "406=20", "382=30", "383=20", "415=1800", "416=1500", "417=240", "418=200", "419=400", "420=250", "403=40", "395=8", "390=65", "391=12", "392=4", "393=1.5"}
            Dim id As Integer = WizardRecommendation("Potash " & Environment.TickCount Mod 1000000, 350, lab,
                                                     Sub(wizard)
                                                         wizard.Controls.Find("text_SodiumBaseSaturation", True)(0).Text = "1"
                                                         wizard.Controls.Find("text_ExchangeableHydrogen", True)(0).Text = "10"
                                                     End Sub)
            Dim reco As New Data.Recommendation
            Assert.True(reco.loadDetail(EditModes.Edit, id), reco.LastError)
            Dim local As New SoilMate.Recommendation.localRecommendation(SoilMate.Recommendation.RecommendationTypes.RALTEVIA)
            Assert.True(local.loadRecommendation(reco), local.LastError)
            Dim model As EvaluationModel.EvaluationModelSMSoilGeneric = CType(local.localRecommendationEvaluationCollection(0).Extra.loadEvaluationModel(SoilMate.Recommendation.EvalModels.SoilMate_SoilGenericLookup), EvaluationModel.EvaluationModelSMSoilGeneric)
            model.calculateModel()
            Assert.Contains("Potassium: Apply a further 100kg/ha", model.Comments)
        Finally
            licence.licenceAdviser.primaryEnterpriseID = primary
        End Try
    End Sub

    ' Without a calcium base saturation result (390) the model gives no calcium base-saturation comment.
    <Fact>
    Public Sub GenericLookupSkipsCalciumBaseSaturationCommentWithoutCalcium()
        Dim licence As SoilMateWeb.LicenceDetail = CType(GetGlobal("g_currentUserLicenceDetail"), SoilMateWeb.LicenceDetail)
        Dim primary As Integer = licence.licenceAdviser.primaryEnterpriseID
        licence.licenceAdviser.primaryEnterpriseID = 16
        Try
            Dim lab As String() = {"3=6.2", "380=10", "400=5", "402=80", "401=60", "9=15", "14=20", "406=20", "382=30", "383=20", "415=1800", "416=1500", "417=240", "418=200", "419=300", "420=250", "403=40", "395=8", "391=12", "392=4", "393=1.5"}
            Dim id As Integer = WizardRecommendation("No Ca " & Environment.TickCount Mod 1000000, 350, lab,
                                                     Sub(wizard)
                                                         wizard.Controls.Find("text_SodiumBaseSaturation", True)(0).Text = "1"
                                                         wizard.Controls.Find("text_ExchangeableHydrogen", True)(0).Text = "10"
                                                     End Sub)
            Dim reco As New Data.Recommendation
            Assert.True(reco.loadDetail(EditModes.Edit, id), reco.LastError)
            Dim local As New SoilMate.Recommendation.localRecommendation(SoilMate.Recommendation.RecommendationTypes.RALTEVIA)
            Assert.True(local.loadRecommendation(reco), local.LastError)
            Dim model As EvaluationModel.EvaluationModelSMSoilGeneric = CType(local.localRecommendationEvaluationCollection(0).Extra.loadEvaluationModel(SoilMate.Recommendation.EvalModels.SoilMate_SoilGenericLookup), EvaluationModel.EvaluationModelSMSoilGeneric)
            model.calculateModel()
            Assert.Equal("", model.Comment_BS_Ca)
        Finally
            licence.licenceAdviser.primaryEnterpriseID = primary
        End Try
    End Sub

    ' The generic lookup model's MISARA spreadsheet plots a found P inside its desired range on
    ' the bar graph's 85 - 115 scale: desired P 30 at pH 6.2 gives the range 20 - 130, so found P 35
    ' plots at 85 + 30 / 110 x 15 = 89.1 and Olsen P 20, at the lower limit, at 85.
    <Fact>
    Public Sub MisaraSheetPlotsPhosphorusInsideItsRange()
        Dim licence As SoilMateWeb.LicenceDetail = CType(GetGlobal("g_currentUserLicenceDetail"), SoilMateWeb.LicenceDetail)
        Dim primary As Integer = licence.licenceAdviser.primaryEnterpriseID
        licence.licenceAdviser.primaryEnterpriseID = 16
        Try
            Dim lab As String() = {"3=6.2", "380=10", "400=5", "402=80", "401=60", "9=15", "14=20", "406=20", "382=30", "383=35", "415=1800", "416=1500", "417=240", "418=200", "419=300", "420=250", "403=40", "395=8", "390=65", "391=12", "392=4", "393=1.5",
                                   "7=10", "423=5", "414=1", "399=1", "413=10", "412=3", "411=100", "410=200", "46=1", "398=2", "36=0.1", "35=50"}
            ' The sheet names the farm's contact, as the farm window keeps one.
            Dim name As String = "Misara " & Environment.TickCount Mod 1000000
            Dim farm As Farm = S.NewFarm(name)
            Dim contact As New Contact
            contact.loadDetail(EditModes.Add, 0)
            contact.Surname = "Grower"
            Assert.True(contact.updateDetail(), contact.LastError)
            Using cn As New SqlClient.SqlConnection(CStr(GetGlobal("g_connectionString")))
                cn.Open()
                Dim command As New SqlClient.SqlCommand("UPDATE Farm SET ContactID = @ContactID WHERE FarmID = @FarmID", cn)
                command.Parameters.AddWithValue("@ContactID", contact.ID)
                command.Parameters.AddWithValue("@FarmID", farm.ID)
                command.ExecuteNonQuery()
            End Using
            Dim id As Integer = WizardRecommendation(name, 350, lab,
                                                     Sub(wizard)
                                                         wizard.Controls.Find("text_SodiumBaseSaturation", True)(0).Text = "1"
                                                         wizard.Controls.Find("text_ExchangeableHydrogen", True)(0).Text = "10"
                                                     End Sub, S.NewPaddock(farm.ID, name & " paddock").ID)
            Dim reco As New Data.Recommendation
            Assert.True(reco.loadDetail(EditModes.Edit, id), reco.LastError)
            Dim local As New SoilMate.Recommendation.localRecommendation(SoilMate.Recommendation.RecommendationTypes.RALTEVIA)
            Assert.True(local.loadRecommendation(reco), local.LastError)
            ' The model is loaded and calculated as the recommendation window does before opening it.
            local.localRecommendationEvaluationCollection(0).Extra.loadEvaluationModel(SoilMate.Recommendation.EvalModels.SoilMate_SoilGenericLookup).calculateModel()
            Dim file As String = IO.Path.Combine(S.AppFolder, "Misara" & id & ".xls")
            FileDialogs.AnswerNext(file)
            Try
                Call New xlsReport_Generic_MISARA().GenerateReport(local.localRecommendationEvaluationCollection(0), True)
            Catch ex As EntryPointNotFoundException
                ' The user32 PostMessage after the save, which Mono lacks (README); the file is saved.
            End Try
            AssertNoUiErrors()
            Dim book As New C1.C1Excel.C1XLBook
            book.Load(file)
            Dim sheet As C1.C1Excel.XLSheet = book.Sheets(3)
            Dim plotted = Enumerable.Range(0, 60).Where(Function(r) Convert.ToString(sheet(r, 0).Value).StartsWith("P")).ToDictionary(Function(r) Convert.ToString(sheet(r, 0).Value), Function(r) Math.Round(CDbl(sheet(r, 1).Value), 1))
            Assert.Equal(89.1, plotted("P<7.5"))
            Assert.Equal(85.0, plotted("P>7.5"))
        Finally
            licence.licenceAdviser.primaryEnterpriseID = primary
        End Try
    End Sub

    ' The WA grain model (23) of the Soil - WA Barley evaluation on Colwell P 20 with 25 % gravel
    ' (P 25) and PBI 100 (factor 0.7118 + 0.71 + 0.3 = 1.7218), barley's CstP and CFertP 0.05: b = 1 -
    ' e^(-0.05 / 1.7218 x 25) = 0.5162, c = 0.02904; 2.5 t/ha at $300/t, P $3/kg, 8 % over 12 months,
    ' 50 % future value: P rate = ln(2500 x 0.4838 x 0.3 x 0.02904 / (3 x 0.58)) / 0.02904 = 62.0 kg/ha.
    <Fact>
    Public Sub WAGrainModelRatesPhosphorusFromColwellP()
        Dim id As Integer = WizardRecommendation("WA grain " & Environment.TickCount Mod 1000000, 400, {"13=20", "388=100", "9=6", "440=100", "441=25"},
                                                 Sub(wizard)
                                                     CType(wizard.Controls.Find("cboCropType", True)(0), ComboBox).SelectedValue = 2
                                                     For Each box In {"txtTargetYieldLow=2", "txtTargetYield=2.5", "txtTargetYieldHigh=3", "txtInterestRate=8", "txtInterestPeriod=12", "txtExpectedPPrice=3", "txtExpectedKPrice=1.5", "txtFutureP=50", "txtFutureK=50"}
                                                         wizard.Controls.Find(box.Split("="c)(0), True)(0).Text = box.Split("="c)(1)
                                                     Next
                                                 End Sub)
        Dim p As DataRow = S.Rows("SELECT rea.AnalyteResult, rea.ActualApplyAmount FROM RecommendationEvaluationAnalyte rea INNER JOIN RecommendationEvaluation re ON re.RecommendationEvaluationID = rea.RecommendationEvaluationID WHERE rea.AnalyteID = 13 AND re.RecommendationID = " & id).Rows(0)
        Assert.Equal({20.0, 62.0}, p.ItemArray.Select(Function(v) Math.Round(CDbl(v), 1)).ToArray())
    End Sub

    ' With "Run GrainN Plan Model" ticked the WA grain page's (greyed) target yields come from the
    ' grain page, the low one too: 2.5/2.5/2.5 t/ha there and no yield variance make the recommendation,
    ' with the P rate above (62.0 kg/ha) and the low yield kept with the WA grain inputs.
    <Fact>
    Public Sub WAGrainTakesLowTargetYieldFromGrainPage()
        Dim id As Integer = WizardRecommendation("WA grain N " & Environment.TickCount Mod 1000000, 400, {"13=20", "388=100", "9=6", "440=100", "441=25", "7=12", "423=5"},
                                                 Sub(wizard)
                                                     Dim runModel As CheckBox = CType(CallMember(wizard, "get_chkRunModel"), CheckBox)
                                                     runModel.Checked = True
                                                     CallMember(wizard, "chkRunModel_Click", runModel, EventArgs.Empty)
                                                     Dim surface As C1.Win.C1FlexGrid.C1FlexGrid = CType(CallMember(wizard, "get_grid_grainSurface"), C1.Win.C1FlexGrid.C1FlexGrid)
                                                     surface(surface.Rows.Fixed, "BulkDensity") = 1.3D
                                                     CType(wizard.Controls.Find("cboCropType", True)(0), ComboBox).SelectedValue = 2
                                                     For Each box In {"text_GrainTargetYieldLow=2.5", "text_GrainTargetYield=2.5", "text_GrainTargetYieldHigh=2.5", "txtInterestRate=8", "txtInterestPeriod=12", "txtExpectedPPrice=3", "txtExpectedKPrice=1.5", "txtFutureP=50", "txtFutureK=50"}
                                                         wizard.Controls.Find(box.Split("="c)(0), True)(0).Text = box.Split("="c)(1)
                                                     Next
                                                 End Sub)
        Dim p As DataRow = S.Rows("SELECT rea.AnalyteResult, rea.ActualApplyAmount FROM RecommendationEvaluationAnalyte rea INNER JOIN RecommendationEvaluation re ON re.RecommendationEvaluationID = rea.RecommendationEvaluationID WHERE rea.AnalyteID = 13 AND re.RecommendationID = " & id).Rows(0)
        Assert.Equal({20.0, 62.0}, p.ItemArray.Select(Function(v) Math.Round(CDbl(v), 1)).ToArray())
        Assert.Equal(2.5, CDbl(S.Rows("SELECT w.TargetYieldLow FROM RecommendationWBAcreGrain w INNER JOIN RecommendationSoilMate rs ON rs.RecommendationSoilMateID = w.RecommendationSoilMateID WHERE rs.RecommendationID = " & id).Rows(0)(0)))
    End Sub

    ' The WA pasture model (24) of the Soil - WA Pasture evaluation on Colwell P 20 and PBI 100:
    ' target P 10 + 2 x 100^0.5 = 30, capital (30 - 20) x (2 x 100 + 6 x 100) / (100 + 100) = 40 kg/ha over
    ' 4 years = 10 a year, maintenance 10 DSE x 0.5 = 5: P rate 15 kg/ha.
    <Fact>
    Public Sub WAPastureModelRatesPhosphorusFromColwellPAndPBI()
        Dim id As Integer = WizardRecommendation("WA pasture " & Environment.TickCount Mod 1000000, 420, {"13=20", "388=40", "9=4", "440=100"},
                                                 Sub(wizard)
                                                     For Each combo In {"cboPastureComposition=420", "cboSoilTexture=3", "cboRainfall=420"}
                                                         CType(wizard.Controls.Find(combo.Split("="c)(0), True)(0), ComboBox).SelectedValue = CInt(combo.Split("="c)(1))
                                                     Next
                                                     For Each box In {"txtStockingRateTarget=10", "txtSoilBuildUpDepth=10", "txtBuildUpPd=4"}
                                                         wizard.Controls.Find(box.Split("="c)(0), True)(0).Text = box.Split("="c)(1)
                                                     Next
                                                 End Sub)
        Dim p As DataRow = S.Rows("SELECT rea.AnalyteResult, rea.ActualApplyAmount FROM RecommendationEvaluationAnalyte rea INNER JOIN RecommendationEvaluation re ON re.RecommendationEvaluationID = rea.RecommendationEvaluationID WHERE rea.AnalyteID = 13 AND re.RecommendationID = " & id).Rows(0)
        Assert.Equal({20.0, 15.0}, p.ItemArray.Select(Function(v) Math.Round(CDbl(v), 1)).ToArray())
        ' The pasture page's inputs are saved with the recommendation, where the pasture window reads them.
        Assert.Equal({420.0, 3.0, 420.0, 10.0, 10.0, 4.0}, S.Rows("SELECT w.WA_PastureCompositionID, w.SoilTextureID, w.WA_RainfallZoneID, w.StockingRateTarget, w.TargetSoilBuildUpDepth, w.BuildUpDevPeriod FROM RecommendationWBAcrePasture w INNER JOIN RecommendationSoilMate rs ON rs.RecommendationSoilMateID = w.RecommendationSoilMateID WHERE rs.RecommendationID = " & id).Rows.Cast(Of DataRow)().Single().ItemArray.Select(Function(v) CDbl(v)).ToArray())
    End Sub

    ' In the WA pasture model window, Calculate with the rainfall zone left on its "[Select Rainfall
    ' Zone]" prompt is refused, and the saved zone stays 420.
    <Fact>
    Public Sub WAPastureWindowRefusesRainfallPrompt()
        Dim id As Integer = WizardRecommendation("WA pasture prompt " & Environment.TickCount Mod 1000000, 420, {"13=20", "388=40", "9=4", "440=100"},
                                                 Sub(wizard)
                                                     For Each combo In {"cboPastureComposition=420", "cboSoilTexture=3", "cboRainfall=420"}
                                                         CType(wizard.Controls.Find(combo.Split("="c)(0), True)(0), ComboBox).SelectedValue = CInt(combo.Split("="c)(1))
                                                     Next
                                                     For Each box In {"txtStockingRateTarget=10", "txtSoilBuildUpDepth=10", "txtBuildUpPd=4"}
                                                         wizard.Controls.Find(box.Split("="c)(0), True)(0).Text = box.Split("="c)(1)
                                                     Next
                                                 End Sub)
        Dim window As Form = New Data.Recommendation().formDetail(EditModes.Edit, id)
        window.Show()
        Application.DoEvents()
        Dim answer As New Timer With {.Interval = 200}
        AddHandler answer.Tick, Sub()
                                    Dim model As Form = Application.OpenForms.OfType(Of frmEvalModelWABAcrePasture)().FirstOrDefault()
                                    If model Is Nothing OrElse Not model.Visible Then Return
                                    answer.Stop()
                                    CType(model.Controls.Find("cboRainfall", True)(0), ComboBox).SelectedValue = 0
                                    CallMember(model, "button_Calculate_Click", model, EventArgs.Empty)
                                    model.Close()
                                End Sub
        Try
            answer.Start()
            CallMember(window, "loadEvalModel", Recommendation.EvalModels.SoilMate_WABAcrePasture)
        Finally
            answer.Dispose()
        End Try
        AssertNoUiErrors()
        window.Dispose()
        Assert.Equal(420, CInt(S.Rows("SELECT w.WA_RainfallZoneID FROM RecommendationWBAcrePasture w INNER JOIN RecommendationSoilMate rs ON rs.RecommendationSoilMateID = w.RecommendationSoilMateID WHERE rs.RecommendationID = " & id).Rows(0)(0)))
    End Sub

    ' A farm made with its paddock in the order window's paddock picker (frmDetailLocationAdd)
    ' gets the contact it prepares, so the Full report of a grain N recommendation on it, whose GrainN
    ' section prints the farm's address, exports (it failed with "Object reference not set").
    <Fact>
    Public Sub FullReportOnFarmMadeInLocationAdd()
        Dim name As String = "Located " & Environment.TickCount Mod 1000000
        Dim paddockID As Integer
        Using location As New frmDetailLocationAdd(Nothing)
            location.Show()
            location.Controls.Find("text_Organisation", True)(0).Text = name
            location.Controls.Find("text_Farm", True)(0).Text = name & " farm"
            location.Controls.Find("text_Paddock", True)(0).Text = name & " paddock"
            CallMember(location, "button_Ok_Click", location, EventArgs.Empty)
            paddockID = CInt(location.SelectedID)
        End Using
        Dim id As Integer = WizardRecommendation(name, paddockID:=paddockID)
        Dim window As Form = New Data.Recommendation().formDetail(EditModes.Edit, id)
        window.Show()
        Application.DoEvents()
        Dim titled As New Timer With {.Interval = 200}
        AddHandler titled.Tick, Sub()
                                    Dim dialog As Form = Application.OpenForms.OfType(Of frmDetailReportTitle)().FirstOrDefault()
                                    If dialog IsNot Nothing AndAlso dialog.Visible Then CType(dialog.Controls.Find("cmdOK", True)(0), Button).PerformClick()
                                End Sub
        titled.Start()
        Dim reportType As Object = CallMember(window, "get_combo_ReportType")
        reportType.SelectedItem = CType(reportType.Items, IEnumerable).Cast(Of Object)().First(Function(i) CType(i, SoilMate.Recommendation.ReportTypeItem).Text = "Full")
        CallMember(window, "combo_ReportType_Click", window, EventArgs.Empty)
        Dim file As String = IO.Path.Combine(S.AppFolder, "Located" & id & ".pdf")
        FileDialogs.AnswerNext(file)
        Dim before As Integer = DialogWatchdog.Closed.Count
        CallMember(window, "btnPDF_Click", window, EventArgs.Empty)
        titled.Dispose()
        window.Dispose()
        AssertNoUiErrors()
        Assert.DoesNotContain(DialogWatchdog.Closed.Skip(before), Function(m) m.Contains("Error"))
        Assert.True(IO.File.Exists(file))
    End Sub

    ' A canola grain N recommendation (crop 6) takes its protein targets from the oil targets (63 - oil).
    ' A target oil of 40 typed into its model window is kept with the recommendation, beside the
    ' protein target of 23 it gives.
    <Fact>
    Public Sub GrainNModelWindowKeepsCanolaTargetOil()
        Dim data As New DataUtil
        data.ExecuteNonQuery("INSERT INTO Evaluation (EvaluationID, EvaluationName, EvaluationRef, CropID, SampleTypeID, Active, IsDevelopment, IsTemplate, TypicalYield, IsDeleted) SELECT 9206, 'Soil - Canola', 'SC9', 6, 1, 1, 0, 0, '2', 0 WHERE NOT EXISTS (SELECT 1 FROM Evaluation WHERE EvaluationID = 9206)", Nothing)
        data.ExecuteNonQuery("INSERT INTO EvaluationEnterprise (EvaluationEnterpriseID, EvaluationID, EnterpriseID) SELECT 9206, 9206, 1 WHERE NOT EXISTS (SELECT 1 FROM EvaluationEnterprise WHERE EvaluationEnterpriseID = 9206)", Nothing)
        data.ExecuteNonQuery("INSERT INTO EvaluationEvalModel (EvaluationEvalModelID, EvaluationID, evalmodelid) SELECT 9206, 9206, 17 WHERE NOT EXISTS (SELECT 1 FROM EvaluationEvalModel WHERE EvaluationEvalModelID = 9206)", Nothing)
        Dim id As Integer = WizardRecommendation("Canola " & Environment.TickCount Mod 1000000, 9206, {"3=5.6", "7=12", "423=5", "13=20"},
                                                 Sub(wizard)
                                                     Dim runModel As CheckBox = CType(CallMember(wizard, "get_chkRunModel"), CheckBox)
                                                     runModel.Checked = True
                                                     CallMember(wizard, "chkRunModel_Click", runModel, EventArgs.Empty)
                                                     Dim surface As C1.Win.C1FlexGrid.C1FlexGrid = CType(CallMember(wizard, "get_grid_grainSurface"), C1.Win.C1FlexGrid.C1FlexGrid)
                                                     surface(surface.Rows.Fixed, "BulkDensity") = 1.3D
                                                 End Sub)
        Dim window As Form = New Data.Recommendation().formDetail(EditModes.Edit, id)
        window.Show()
        Application.DoEvents()
        Dim answer As New Timer With {.Interval = 200}
        AddHandler answer.Tick, Sub()
                                    If Application.OpenForms.Cast(Of Form)().Any(Function(f) f.GetType().Name.Contains("MessageBox")) Then Return
                                    Dim model As Form = Application.OpenForms.OfType(Of frmEvalModelSMNPlanNGrain)().FirstOrDefault()
                                    If model Is Nothing OrElse Not model.Visible Then Return
                                    answer.Stop()
                                    model.Controls.Find("text_TargetOil", True)(0).Text = "40"
                                    CallMember(model, "button_Close_Click", model, EventArgs.Empty)
                                End Sub
        Try
            answer.Start()
            CallMember(window, "loadEvalModel", Recommendation.EvalModels.SoilMate_NPlanNGrain)
        Finally
            answer.Dispose()
        End Try
        CallMember(window, "btnSave_Click", window, EventArgs.Empty)
        AssertNoUiErrors()
        window.Dispose()
        Dim targets As DataRow = S.Rows("SELECT TargetOil, TargetProtein FROM RecommendationSoilMate WHERE RecommendationID = " & id).Rows(0)
        Assert.Equal({40.0, 23.0}, targets.ItemArray.Select(Function(v) CDbl(v)).ToArray())
    End Sub

End Class
