Imports SoilMate.Data

''' <summary>A recommendation made by the SoilMate evaluation wizard from a matched lab test.</summary>
<Collection("Session")>
Public Class EvaluationWizardTests

    Private ReadOnly S As SessionFixture

    Public Sub New(ByVal session As SessionFixture)
        S = session
        SetWindowGlobals()
    End Sub

    ' The wizard opens on a sample matched to its lab results (pH 5.6, nitrate N 12, Colwell P 20),
    ' its surface grid shows the sample once its evaluation is confirmed, and Finish writes a
    ' recommendation of the lab test with the sample kept alongside.
    <Fact>
    Public Sub WizardMakesRecommendationFromLabTest()
        Dim name As String = "Wizard " & Environment.TickCount Mod 1000000
        Dim barcode As String = "EW" & Environment.TickCount Mod 1000000
        Dim section As PaddockSection = S.NewSection(S.NewPaddock(S.NewFarm(name).ID, name & " paddock").ID)
        ' Logged with its evaluation, depth, bulk density and targets, as a sample order logs it.
        Dim logged As New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged)
        Assert.True(logged.loadDetail(EditModes.Edit, S.NewLoggedSample("PO" & barcode, barcode, section.ID).ID), logged.LastError)
        logged.EvaluationID = 1
        logged.SampleDepthFrom = 0
        logged.SampleDepthTo = 10
        logged.BulkDensity = 1.3D
        logged.TargetYield = 2.5D
        logged.TargetProtein = 11
        Assert.True(logged.updateDetail(), logged.LastError)
        Dim sample As New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged)
        Assert.True(sample.loadDetail(EditModes.Edit, logged.ID), sample.LastError)
        Dim labTestID As Integer = S.ImportLabTest(sample, "3=5.6", "7=12", "13=20")

        ' As LabTestPreloggedUtil.LabTestRecommendation loads the sample before it shows the wizard.
        Dim util As New LabTest.LabTestPreloggedUtil
        Assert.True(util.LoadLabTestPrelogged(EditModes.Edit, sample.ID, Nothing, True, True), util.LastError)
        Dim wizard As New frmWizardEvaluationSoilMate(util)
        wizard.Show()
        Application.DoEvents()
        AssertNoUiErrors()
        ' The evaluation is confirmed in its selection list; the surface profile then shows the sample.
        Dim answer As New Timer With {.Interval = 200}
        AddHandler answer.Tick, Sub()
                                    Dim list As Form = Application.OpenForms.OfType(Of frmListSelection)().FirstOrDefault()
                                    If list Is Nothing OrElse Not list.Visible Then Return
                                    answer.Stop()
                                    CType(list.Controls.Find("button_OK", True)(0), Button).PerformClick()
                                    If list.Visible Then list.Close()
                                End Sub
        ' The evaluations listed are those of the licence's enterprises (a licence lists them).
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
        AssertNoUiErrors()
        Dim surface As C1.Win.C1FlexGrid.C1FlexGrid = CType(CallMember(wizard, "get_grid_grainSurface"), C1.Win.C1FlexGrid.C1FlexGrid)
        Assert.Equal(barcode, surface(surface.Rows.Fixed, "BarCode"))
        Assert.Equal("Soil - Wheat [1]", surface(surface.Rows.Fixed, "Evaluation"))
        ' Next from the grain page: a single depth of 10 takes the crop's defaults (LINQ sends OUTER APPLY).
        Assert.False(CBool(CallMember(wizard, "isGrainMultipleDepth")))
        AssertNoUiErrors()

        wizard.Controls.Find("text_RecommendationName", True)(0).Text = name
        CType(CallMember(wizard, "get_combo_SoilTexture"), ComboBox).SelectedValue = 3
        Dim main As DevComponents.DotNetBar.Wizard = CType(CallMember(wizard, "get_wizard_Main"), DevComponents.DotNetBar.Wizard)
        main.NavigateNext()
        Application.DoEvents()
        CallMember(wizard, "wizard_Main_FinishButtonClick", main, New ComponentModel.CancelEventArgs)
        AssertNoUiErrors()
        Assert.True(wizard.DialogResult = DialogResult.OK, String.Join(" | ", DialogWatchdog.Closed))
        Dim recommendationID As Integer = wizard.localRecommendation.recommendationID(1)
        wizard.Dispose()

        Assert.Equal(name, CStr(S.Rows("SELECT RecommendationName FROM Recommendation WHERE RecommendationID = " & recommendationID).Rows(0)(0)))
        ' The evaluation of the lab test, with the target yield taken from the evaluation's typical yield.
        Dim evaluation As DataRow = S.Rows("SELECT LabTestID, EvaluationID, TargetYield FROM RecommendationEvaluation WHERE RecommendationID = " & recommendationID).Rows(0)
        Assert.Equal({labTestID, 1}, {CInt(evaluation(0)), CInt(evaluation(1))})
        Assert.Equal(2.5, CDbl(evaluation(2)))
        ' The sample is kept with the recommendation and the soil texture chosen, and nothing is left unattached.
        Assert.Equal({recommendationID & " 3"}, S.Rows("SELECT RecommendationID, SoilTextureID FROM RecommendationSoilMate WHERE LabTestPreloggedID = " & sample.ID).Rows.Cast(Of DataRow)().Select(Function(r) r(0) & " " & r(1)).ToArray())
    End Sub

    ' The cotton page refuses a cleared "N applied preplant" box with its message, as the cotton
    ' N model window does, instead of throwing from CLng("").
    <Fact>
    Public Sub CottonPreplantNBoxMustBeEntered()
        Dim logged As LabTestPrelogged = S.NewLoggedSample("POCleared", "ECL" & Environment.TickCount Mod 1000000, S.NewSection(S.NewPaddock(S.NewFarm("Cleared").ID, "Cleared").ID).ID)
        Dim util As New LabTest.LabTestPreloggedUtil
        Assert.True(util.LoadLabTestPrelogged(EditModes.Edit, logged.ID, Nothing, True, True), util.LastError)
        Using wizard As New frmWizardEvaluationSoilMate(util)
            Dim box As TextBox = CType(CallMember(wizard, "get_text_cottonNAppliedPreplant"), TextBox)
            box.Text = ""
            Assert.False(CBool(CallMember(wizard, "validateCottonNAppliedPreplant")))
            Assert.Equal("A valid N applied Preplant must be entered (0-100)", CType(CallMember(wizard, "get_error_Detail"), ErrorProvider).GetError(box))
        End Using
    End Sub

    ' A Soil - Cotton recommendation whose "N applied preplant" box is blank when it is saved is
    ' saved, without a preplant share.
    <Fact>
    Public Sub CottonWizardSavesWithPreplantNBlank()
        Dim name As String = "Preplant " & Environment.TickCount Mod 1000000
        Dim logged As LabTestPrelogged = S.NewLoggedSample("PO" & name, "EC" & Environment.TickCount Mod 1000000, S.NewSection(S.NewPaddock(S.NewFarm(name).ID, name).ID).ID)
        logged.EvaluationID = 210
        logged.SampleDepthFrom = 0
        logged.SampleDepthTo = 30
        logged.BulkDensity = 1.3D
        logged.TargetYield = 10
        Assert.True(logged.updateDetail(), logged.LastError)
        S.ImportLabTest(logged, "7=10", "423=5", "6=1.2", "13=20", "440=100", "210=0.2", "600=20", "9=8")
        Dim util As New LabTest.LabTestPreloggedUtil
        Assert.True(util.LoadLabTestPrelogged(EditModes.Edit, logged.ID, Nothing, True, True), util.LastError)
        Using wizard As New frmWizardEvaluationSoilMate(util)
            wizard.Show()
            Application.DoEvents()
            CType(CallMember(wizard, "get_text_cottonNAppliedPreplant"), TextBox).Text = ""
            wizard.Controls.Find("text_RecommendationName", True)(0).Text = name
            CType(CallMember(wizard, "get_combo_SoilTexture"), ComboBox).SelectedValue = 3
            Assert.True(CBool(CallMember(wizard, "saveEvaluation")), String.Join(" | ", DialogWatchdog.Closed))
            AssertNoUiErrors()
        End Using
        Assert.True(IsDBNull(S.Rows("SELECT CottonNAppliedPreplant FROM RecommendationSoilMate WHERE LabTestPreloggedID = " & logged.ID).Rows(0)(0)))
    End Sub

    ' Sample Detail's Evaluation > Select of "Soil - Wheat" opens the evaluation parameters on a
    ' logged sample saved without a manure rate: the window opens with the rate box empty.
    <Fact>
    Public Sub ParameterWindowOpensOnSampleWithoutManureRate()
        Dim name As String = "Manure " & Environment.TickCount Mod 1000000
        Dim farm As Farm = S.NewFarm(name)
        Dim sample As LabTestPrelogged = S.NewLoggedSample("PO" & name, "EP" & Environment.TickCount Mod 1000000, S.NewSection(S.NewPaddock(farm.ID, name).ID).ID)
        ' As the sample logging window's "..." button hands the sample to Sample Detail.
        Dim util As New LabTest.LabTestPreloggedUtil
        Assert.True(util.LoadLabTestPrelogged(EditModes.Edit, sample.ID, Nothing, True, True), util.LastError)
        Dim detail As New frmDetailSample(util, False, True, farm)
        Dim rate As String = Nothing
        Dim answer As New Timer With {.Interval = 200}
        AddHandler answer.Tick, Sub()
                                    Dim parameters As Form = Application.OpenForms.OfType(Of frmEvaluationParameter)().FirstOrDefault()
                                    If parameters Is Nothing OrElse Not parameters.Visible Then Return
                                    answer.Stop()
                                    rate = parameters.Controls.Find("text_PUm1ManureRate", True)(0).Text
                                    parameters.Close()
                                End Sub
        Try
            answer.Start()
            CallMember(detail, "showParameterForm", CType(1, Integer?))
        Finally
            answer.Dispose()
            detail.Dispose()
        End Try
        AssertNoUiErrors()
        Assert.Equal("", rate)
    End Sub

    ' With in-crop N off, the grain page takes its N transfer efficiency from the crop's row for the
    ' sample's location, else from the crop's general row (wheat, general row: 0.6 x 0.75 = 45 at 11 %
    ' protein; a row of location 1 with 0.8 x 0.5 gives 40).
    <Fact>
    Public Sub GrainEfficiencyComesFromTheLocationsCropRow()
        Dim name As String = "Location " & Environment.TickCount Mod 1000000
        Dim logged As LabTestPrelogged = S.NewLoggedSample("PO" & name, "EL" & Environment.TickCount Mod 1000000, S.NewSection(S.NewPaddock(S.NewFarm(name).ID, name).ID).ID)
        logged.EvaluationID = 1
        Assert.True(logged.updateDetail(), logged.LastError)
        Dim util As New LabTest.LabTestPreloggedUtil
        Assert.True(util.LoadLabTestPrelogged(EditModes.Edit, logged.ID, Nothing, True, True), util.LastError)
        Dim data As New DataUtil
        Using wizard As New frmWizardEvaluationSoilMate(util)
            Dim place As New Location
            Assert.True(place.loadDetail(EditModes.Edit, 1))
            GetType(frmWizardEvaluationSoilMate).GetField("m_location", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(wizard, place)
            wizard.Controls.Find("text_GrainTargetProtein", True)(0).Text = "11"
            Dim efficiency As Control = wizard.Controls.Find("text_OverrideNTransferEfficiency", True)(0)
            CallMember(wizard, "displayNitrogenEfficienciesDefault", False)
            Assert.Equal("45", efficiency.Text)
            Try
                Assert.True(data.ExecuteNonQuery("INSERT INTO CropLocation (CropLocationID, CropID, LocationID) VALUES (9101, 1, 1)", Nothing))
                Assert.True(data.ExecuteNonQuery("INSERT INTO CropLocationNEfficency (CropLocationNEfficencyID, CropLocationID, GrainProtein, NHarvestIndex, NFertUseEfficency) VALUES (9101, 9101, 12, 0.5, 0.8)", Nothing))
                CallMember(wizard, "displayNitrogenEfficienciesDefault", False)
                Assert.Equal("40", efficiency.Text)
            Finally
                data.ExecuteNonQuery("DELETE FROM CropLocationNEfficency WHERE CropLocationNEfficencyID = 9101", Nothing)
                data.ExecuteNonQuery("DELETE FROM CropLocation WHERE CropLocationID = 9101", Nothing)
            End Try
        End Using
        AssertNoUiErrors()
    End Sub

End Class
