' Shows a soil nitrogen budget diagram for the recommendation evaluations of one scenario, traced
' from the N needed by grain back to the fertiliser N needed after soil N. displayDetails seeds
' each evaluation's temporary yield, protein and efficiency values and fills the recommendation
' combo, but only with evaluations whose crop ID is 1, 2, 3 or 5. setCurrentRecommendation writes
' the controls back into the previously shown evaluation, then loads the newly selected one into
' them. showLink reads the controls, recalculates the model and redraws every diagram shape. The
' shared flags m_isLoading and m_defaultSetting, and the Load order displayDetails,
' setCurrentRecommendation, showLink, keep these steps from running on half-loaded values.
Option Strict Off
Option Explicit On
Imports SoilMate.Data
Public Class frmEvalModelCSBPBNSSoilNBudgetLink
    ''' <summary>
    ''' Pairs a fractional efficiency with a label; ToString returns the label, so the combo shows
    ''' the text while SelectedItem still yields the number.
    ''' </summary>
    Private Class EfficencyValue
        Public Efficency As Double
        Public Description As String
        Public Sub New(ByVal Efficency As Object, ByVal Description As String)
            ' With Option Strict Off the Object is converted at run time; a value that cannot
            ' become a Double throws here.
            Me.Efficency = CType(Efficency, Double)
            Me.Description = Description
        End Sub
        Public Overrides Function ToString() As String
            Return Description
        End Function
    End Class

    ''' <summary>
    ''' Each evaluation is indexed by m_scenario to reach the scenario this form works on; temp
    ''' values set on its models stay on those shared objects.
    ''' </summary>
    Private m_recommendationEvaluationCollection As List(Of Recommendation.localRecommendationEvaluation)
    Private m_scenario As Integer
    ''' <summary>
    ''' Evaluation whose values currently sit in the controls; Nothing until the first load, and
    ''' showLink does nothing while it is Nothing.
    ''' </summary>
    Private m_currentLocalRecommendationEvaluation As Recommendation.localRecommendationEvaluation
    ''' <summary>
    ''' True while setCurrentRecommendation fills the text boxes, so their TextChanged handlers skip
    ''' showLink until every control holds the new evaluation's values.
    ''' </summary>
    Private m_isLoading As Boolean = False
    Private m_dataUtil As DataUtil = New DataUtil
    ''' <summary>
    ''' Lets showLink pick the canola efficiency level from the model once per load or selection;
    ''' showLink clears it so later user choices are kept.
    ''' </summary>
    Private m_defaultSetting As Boolean = True
    ''' <summary>
    ''' Values as loaded into the controls; of these three, showLink reads only m_origTargetYield.
    ''' </summary>
    Private m_origTargetYield As Decimal
    Private m_origProtein As Decimal
    Private m_origNEff As Decimal

    Public Sub New(ByVal recommendationEvaluationCollection As List(Of Recommendation.localRecommendationEvaluation), _
                    ByVal scenario As Integer)

        MyBase.New()
        InitializeComponent()
        Me.Icon = g_iconRecommendation
        m_recommendationEvaluationCollection = recommendationEvaluationCollection
        m_scenario = scenario
    End Sub

    ''' <summary>
    ''' The order matters: setCurrentRecommendation needs the combo selection made by
    ''' displayDetails, and showLink needs the current evaluation set by setCurrentRecommendation.
    ''' </summary>
    Private Sub frmEvalModelCSBPBNSSoilNBudgetLink_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        displayDetails()
        setCurrentRecommendation()
        m_defaultSetting = True
        showLink()
    End Sub

    ''' <summary>
    ''' Resetting m_defaultSetting first lets a canola evaluation choose its own efficiency level
    ''' again after the switch.
    ''' </summary>
    Private Sub cboRecommendation_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRecommendation.SelectionChangeCommitted
        m_defaultSetting = True
        setCurrentRecommendation()
        showLink()
    End Sub

    ''' <summary>
    ''' The chosen level is stored in the model only when another recommendation is selected.
    ''' </summary>
    Private Sub combo_NEfficency_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles combo_NEfficency.SelectionChangeCommitted
        showLink()
    End Sub

    ''' <summary>
    ''' Recalculates on every keystroke, except while controls are being filled programmatically.
    ''' </summary>
    Private Sub text_NEfficency_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_NEfficency.TextChanged
        If m_isLoading Then Exit Sub
        showLink()
    End Sub

    Private Sub text_TargetProtein_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_TargetProtein.TextChanged
        If m_isLoading Then Exit Sub
        showLink()
    End Sub

    ''' <summary>
    ''' showLink stores the parsed value in tempTargetProtein; leaving the box rewrites it from that
    ''' stored value in fixed format. If showLink exited early, the box reverts to the last stored
    ''' value.
    ''' </summary>
    Private Sub text_TargetProtein_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles text_TargetProtein.LostFocus
        updateYieldProtein()
    End Sub

    Private Sub text_TargetYield_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_TargetYield.TextChanged
        If m_isLoading Then Exit Sub
        showLink()
    End Sub

    Private Sub text_TargetYield_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles text_TargetYield.LostFocus
        updateYieldProtein()
    End Sub

    ''' <summary>
    ''' Moving the canola picture onto the wheat picture lets later visibility changes swap the two
    ''' images in place.
    ''' </summary>
    Private Sub displayDetails()
        picture_Canola.Location = picture_Wheat.Location
        For Each localRecEval As Recommendation.localRecommendationEvaluation In m_recommendationEvaluationCollection
            Dim localScenario As Recommendation.localRecommendationEvaluationScenario = localRecEval(m_scenario)
            ' The model is recalculated first so N_REC, P_REC, K_REC and NAVAIL are current.
            localScenario.EvaluationModelCSBPBNSSoil.calculateModel()
            Select Case localScenario.EvaluationModelCSBPBNSSoil.advPU0BacreCropID
                ' Grain-grade evaluations take yield and protein from the model at the recommended
                ' N, P and K rates and back-calculate efficiency as a percent.
                Case 1, 2, 3
                    Dim CSBPBNSSoil As clsBSN = localScenario.EvaluationModelCSBPBNSSoil.CSBPBNSSoil
                    If CSBPBNSSoil.isGrainGradeCalc Then
                        Dim N_REC As Double = CSBPBNSSoil.N_REC
                        Dim P_REC As Double = CSBPBNSSoil.P_REC
                        Dim K_REC As Double = CSBPBNSSoil.K_REC
                        localScenario.EvaluationModelCSBPBNSSoil.tempTargetYield = CSBPBNSSoil.NPKYield(N_REC, P_REC, K_REC)
                        localScenario.EvaluationModelCSBPBNSSoil.tempTargetProtein = CSBPBNSSoil.NPKProtein(N_REC, P_REC, K_REC)
                        localScenario.EvaluationModelCSBPBNSSoil.tempEfficencyIndex = 0
                        ''' Keep the efficency working for the current Target Yield
                        Dim myCropID As clsBSN.CropTypes = localScenario.EvaluationModelCSBPBNSSoil.advPU0BacreCropID
                        Dim NAvail As Double = CSBPBNSSoil.NAVAIL() + N_REC
                        ' Example for wheat: 2 t yield and 10% protein give 2000 × 10 × 0.85 / 100
                        ' / 5.7 ≈ 29.8 grain N, so 39.8 shoot N at 0.75. With NAvail 50 the
                        ' efficiency becomes Round(79.5) = 80.
                        Dim NRequired As Double = NRequiredGrain(myCropID, _
                            localScenario.EvaluationModelCSBPBNSSoil.tempTargetYield, _
                            localScenario.EvaluationModelCSBPBNSSoil.tempTargetProtein)
                        Dim NShoot As Double = NRequired / SNIG(myCropID)
                        ' Guards the division so an empty N supply leaves efficiency at 0 instead
                        ' of an infinite value.
                        If NAvail = 0 Then
                            localScenario.EvaluationModelCSBPBNSSoil.tempEfficency = 0
                        Else
                            localScenario.EvaluationModelCSBPBNSSoil.tempEfficency = Math.Round(NShoot / NAvail * 100)
                        End If
                    Else
                        ' Without grain-grade calculation, the scenario's own target yield is
                        ' used, with 10 as protein and the middle combo entry (index 1) as
                        ' efficiency.
                        localScenario.EvaluationModelCSBPBNSSoil.tempTargetYield = localScenario.targetYield
                        localScenario.EvaluationModelCSBPBNSSoil.tempTargetProtein = 10
                        localScenario.EvaluationModelCSBPBNSSoil.tempEfficencyIndex = 1
                        localScenario.EvaluationModelCSBPBNSSoil.tempEfficency = 0
                    End If

                    cboRecommendation.Items.Add(localRecEval)
                ' Evaluations with any crop ID other than 1, 2, 3 or 5 are never added and cannot
                ' be shown.
                Case 5
                    localScenario.EvaluationModelCSBPBNSSoil.tempTargetYield = localScenario.targetYield
                    localScenario.EvaluationModelCSBPBNSSoil.tempTargetProtein = 42
                    localScenario.EvaluationModelCSBPBNSSoil.tempEfficencyIndex = 1
                    localScenario.EvaluationModelCSBPBNSSoil.tempEfficency = 0

                    cboRecommendation.Items.Add(localRecEval)
            End Select
        Next

        If cboRecommendation.Items.Count > 0 Then
            ' Setting SelectedIndex in code does not raise SelectionChangeCommitted, so nothing is
            ' loaded until Load calls setCurrentRecommendation.
            cboRecommendation.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Resets the temp yield and protein to the model's NPK values at recommended rates. The
    ''' combo's efficiency and index are stored only when an item is selected; otherwise the
    ''' previous values stay.
    ''' </summary>
    Private Sub saveModel(ByVal myScenario As Recommendation.localRecommendationEvaluationScenario)

        With myScenario
            .EvaluationModelCSBPBNSSoil.calculateModel()
            Dim m_CSBPBNSSoil As clsBSN = .EvaluationModelCSBPBNSSoil.CSBPBNSSoil
            Dim N_REC As Double = m_CSBPBNSSoil.N_REC
            Dim P_REC As Double = m_CSBPBNSSoil.P_REC
            Dim K_REC As Double = m_CSBPBNSSoil.K_REC
            .EvaluationModelCSBPBNSSoil.tempTargetYield = m_CSBPBNSSoil.NPKYield(N_REC, P_REC, K_REC)
            .EvaluationModelCSBPBNSSoil.tempTargetProtein = m_CSBPBNSSoil.NPKProtein(N_REC, P_REC, K_REC)
            If combo_NEfficency.SelectedItem IsNot Nothing Then
                Dim NEfficencyValue As EfficencyValue = combo_NEfficency.SelectedItem
                .EvaluationModelCSBPBNSSoil.tempEfficency = NEfficencyValue.Efficency
                .EvaluationModelCSBPBNSSoil.tempEfficencyIndex = combo_NEfficency.SelectedIndex
            End If
        End With
    End Sub


    Private Sub setCurrentRecommendation()
        Dim selectedLocalRecommendationEvaluation As Recommendation.localRecommendationEvaluation = cboRecommendation.SelectedItem
        If selectedLocalRecommendationEvaluation Is Nothing Then Exit Sub
        ' Saves the edits of the outgoing evaluation before the controls are refilled. Grain-grade
        ' models keep the typed percent with index 0; others keep the combo index with efficiency
        ' 0, matching the defaults set in displayDetails.
        If m_currentLocalRecommendationEvaluation IsNot Nothing Then
            With m_currentLocalRecommendationEvaluation(m_scenario).EvaluationModelCSBPBNSSoil
                .tempTargetYield = DataUtil.convDouble(text_TargetYield.Text, 0)
                .tempTargetProtein = DataUtil.convDouble(text_TargetProtein.Text, 0)
                If .CSBPBNSSoil.isGrainGradeCalc Then
                    .tempEfficency = DataUtil.convDouble(text_NEfficency.Text, 0)
                    .tempEfficencyIndex = 0
                Else
                    .tempEfficency = 0
                    .tempEfficencyIndex = combo_NEfficency.SelectedIndex
                End If
            End With
        End If

        With selectedLocalRecommendationEvaluation(m_scenario).EvaluationModelCSBPBNSSoil
            Dim CropID As clsBSN.CropTypes = .advPU0BacreCropID
            ' Combo entries differ by crop, so they are rebuilt on every selection.
            combo_NEfficency.Items.Clear()
            label_TargetProtein.Text = "Target protein (%)"
            If .CSBPBNSSoil.isGrainGradeCalc Then
                ' Grain-grade evaluations get a free percent entry placed where the combo would
                ' sit.
                text_NEfficency.Location = combo_NEfficency.Location
                text_NEfficency.Visible = True
                combo_NEfficency.Visible = False

                picture_Canola.Visible = False
                picture_Wheat.Visible = True
            Else
                text_NEfficency.Visible = False
                combo_NEfficency.Visible = True
                Select Case CropID
                    Case clsBSN.CropTypes.Canola
                        ' Values are fractions (0.3 = 30%); their order gives the indexes 0 to 2
                        ' stored in tempEfficencyIndex and picked by the canola thresholds in
                        ' showLink.
                        combo_NEfficency.Items.Add(New EfficencyValue(0.3, "Low"))
                        combo_NEfficency.Items.Add(New EfficencyValue(0.45, "Medium"))
                        combo_NEfficency.Items.Add(New EfficencyValue(0.55, "High"))
                        label_TargetProtein.Text = "Target oil (%)"

                        picture_Canola.Visible = True
                        picture_Wheat.Visible = False
                        ShapeEx1.TextOptions.Text = "Efficiency Guide:" & ControlChars.CrLf _
                                & "Low(<= 30%)" & ControlChars.CrLf _
                                & "Moderate(30 - 50%)" & ControlChars.CrLf _
                                & "High(> 50%)"
                    Case Else
                        combo_NEfficency.Items.Add(New EfficencyValue(0.4, "Low"))
                        combo_NEfficency.Items.Add(New EfficencyValue(0.5, "Medium"))
                        combo_NEfficency.Items.Add(New EfficencyValue(0.6, "High"))

                        picture_Canola.Visible = False
                        picture_Wheat.Visible = True
                        ShapeEx1.TextOptions.Text = "Efficiency Guide:" & ControlChars.CrLf _
                                & "Low(40%)" & ControlChars.CrLf _
                                & "Moderate(50%)" & ControlChars.CrLf _
                                & "High(60%)"
                End Select
            End If
            ' "##" drops the decimals, e.g. 0.75 × 100 shows "75".
            shaSNIG.TextOptions.Text = (SNIG(CropID) * 100).ToString("##") & "% shoot N into grain"
            Try
                ' The Finally block clears the flag even when loading fails, so later edits still
                ' recalculate.
                m_isLoading = True
                text_TargetYield.Text = Format(.tempTargetYield, "0.00")
                text_TargetProtein.Text = Format(.tempTargetProtein, "0.0")
                If .CSBPBNSSoil.isGrainGradeCalc Then
                    text_NEfficency.Text = Format(.tempEfficency, "0")
                Else
                    ' An index outside the three combo entries throws here and is reported by the
                    ' Catch below.
                    combo_NEfficency.SelectedIndex = .tempEfficencyIndex
                End If

                ' Parses the text just formatted, e.g. "2.50" becomes 2.5, so the stored value
                ' matches what the user sees.
                m_origTargetYield = CType(text_TargetYield.Text, Decimal)
                m_origProtein = CType(text_TargetProtein.Text, Decimal)
                ' When the efficiency text box is empty, the combo index is stored instead.
                If text_NEfficency.Text <> "" Then
                    m_origNEff = CType(text_NEfficency.Text, Decimal)
                Else
                    m_origNEff = .tempEfficencyIndex
                End If
            Catch ex As Exception
                MessageBox.Show("Error loading SoilNBudgetLink. - " & ex.ToString, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                m_isLoading = False
            End Try
        End With

        ' Assigned last, so the write-back at the top of the next call targets this evaluation.
        m_currentLocalRecommendationEvaluation = selectedLocalRecommendationEvaluation
    End Sub

    ''' <summary>
    ''' Works the budget backwards: grain N from target yield and protein, shoot N from the fraction
    ''' of shoot N going to grain, plant N from efficiency, then fertiliser N as plant N less soil
    ''' N. It then writes the result into the soil object and all diagram labels.
    ''' </summary>
    Private Sub showLink()
        If m_currentLocalRecommendationEvaluation Is Nothing Then Exit Sub
        If cboRecommendation.SelectedItem Is Nothing Then Exit Sub
        Dim currentLocalRecommendationEvaluation As Recommendation.localRecommendationEvaluation = cboRecommendation.SelectedItem
        Dim localEvaluationModelCSBPBNSSoil As EvaluationModel.EvaluationModelCSBPBNSSoil _
                = currentLocalRecommendationEvaluation(m_scenario).EvaluationModelCSBPBNSSoil
        Dim m_CSBPBNSSoil As clsBSN = localEvaluationModelCSBPBNSSoil.CSBPBNSSoil
        Dim NEfciency As Double
        If m_CSBPBNSSoil.isGrainGradeCalc Then
            ' The typed percent becomes a fraction, e.g. 80 becomes 0.8.
            NEfciency = DataUtil.convDouble(text_NEfficency.Text, 0) / 100
            ' With no efficiency entered the diagram is left as it was.
            If NEfciency = 0 Then Exit Sub
            If NEfciency > 1 Then
                NEfciency = 1
                ' Setting Text raises TextChanged, which re-enters showLink with "100" and redraws
                ' before this call continues with the capped value.
                text_NEfficency.Text = "100"
                MessageBox.Show("N Efficiency from soil into shoots has a maximum of 100%", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Else
            If combo_NEfficency.SelectedItem Is Nothing Then Exit Sub
            Dim efficencyValue As EfficencyValue = combo_NEfficency.SelectedItem
            NEfciency = efficencyValue.Efficency

        End If

        Dim targetYield As Double = DataUtil.convDouble(text_TargetYield.Text, 0)
        Dim targetProtein As Double = DataUtil.convDouble(text_TargetProtein.Text, 0)
        ' The temp fields are written before the recalculation so the model works with the entered
        ' values.
        localEvaluationModelCSBPBNSSoil.tempTargetYield = targetYield
        localEvaluationModelCSBPBNSSoil.tempTargetProtein = targetProtein
        ' The scenario's own target yield changes only when the entered yield differs from the
        ' value loaded.
        If Convert.ToDouble(m_origTargetYield) <> targetYield Then
            currentLocalRecommendationEvaluation(m_scenario).targetYield = targetYield
        End If

        ' NAVAIL, MINN and the other soil values read below come from this recalculation.
        localEvaluationModelCSBPBNSSoil.calculateModelDetail(True) ' Recalculate the Model

        Dim myCropID As clsBSN.CropTypes = currentLocalRecommendationEvaluation(m_scenario).EvaluationModelCSBPBNSSoil.advPU0BacreCropID
        Dim NRequired As Double = NRequiredGrain(myCropID, _
            targetYield, _
            targetProtein)
        ' Example: wheat at 2 t and 10% gives 29.8 grain N and 39.8 shoot N. At 0.5 efficiency
        ' that is 79.5 plant N; with NAVAIL 50, fertiliser N is 29.5, rounded to 30 below.
        Dim NShoot As Double = NRequired / SNIG(myCropID)
        Dim NPlant As Double = NShoot / NEfciency
        ' Max keeps fertiliser N at zero or above when soil N already covers the plant's need.
        Dim NFertreq As Double = System.Math.Max(0, NPlant - m_CSBPBNSSoil.NAVAIL())

        If myCropID = clsBSN.CropTypes.Canola Then
            ' On the first pass for canola, plant N is taken as soil N plus the recommended N, and
            ' efficiency is back-calculated. A ratio of 0.38, for example, selects Medium. The
            ' displayed efficiency stays the computed ratio, not the entry's value.
            If m_defaultSetting Then
                NPlant = m_CSBPBNSSoil.NAVAIL + m_CSBPBNSSoil.N_REC
                NEfciency = Math.Round(NShoot / NPlant, 2)
                NFertreq = NPlant - m_CSBPBNSSoil.NAVAIL
                Select Case NEfciency
                    Case Is <= 0.3
                        combo_NEfficency.SelectedIndex = 0
                    Case Is <= 0.45
                        combo_NEfficency.SelectedIndex = 1
                    Case Else
                        combo_NEfficency.SelectedIndex = 2
                End Select
                m_defaultSetting = False
            End If
        End If

        ' The rounded fertiliser requirement is pushed into the soil object with overwriteN set.
        m_CSBPBNSSoil.overwriteN = True
        m_CSBPBNSSoil.newN = Math.Round(NFertreq, 0)

        ' Grain-grade efficiency is typed as a percent beside this shape, so only the sign is
        ' shown; otherwise the fraction is scaled to a percent.
        If m_CSBPBNSSoil.isGrainGradeCalc Then
            shaNEfficency.TextOptions.Text = "%"
        Else
            shaNEfficency.TextOptions.Text = CStr(NEfciency * 100) & "%"
        End If
        shaNRequiredGrain.TextOptions.Text = "N required" & ControlChars.CrLf _
                & "by grain" & ControlChars.CrLf _
                & ControlChars.CrLf _
                & Format(NRequired, "0")
        shaNRequiredShoots.TextOptions.Text = "N required" & ControlChars.CrLf _
                 & "by shoots" & ControlChars.CrLf _
                 & ControlChars.CrLf _
                & Format(NShoot, "0")

        shaNRequiredPlant.TextOptions.Text = "N required" & ControlChars.CrLf _
                & "by plant" & ControlChars.CrLf _
                & ControlChars.CrLf _
                & Format(NPlant, "0")

        shaSoilN.TextOptions.Text = "Soil N" & ControlChars.CrLf _
                & ControlChars.CrLf _
                & Format(m_CSBPBNSSoil.NAVAIL, "0")

        shaFertilizerNRequired.TextOptions.Text = "Fertiliser N" & ControlChars.CrLf _
                & "required to achieve target yield and protein" & ControlChars.CrLf _
                & ControlChars.CrLf _
                & Format(NFertreq, "0")

        ' Available mineral N is shown as 70% of mineral N. The organic and residue figures use
        ' the KSON and KRON factors, which are also shown as percentages.
        shaAvailableMineralN.TextOptions.Text = "Available mineral N" & ControlChars.CrLf _
                & ControlChars.CrLf _
                & Format(m_CSBPBNSSoil.MINN * 0.7, "0")

        shaMineralN.TextOptions.Text = "Mineral N" & ControlChars.CrLf _
                & ControlChars.CrLf _
                & Format(m_CSBPBNSSoil.MINN, "0")

        shaAvailableOrganicN.TextOptions.Text = "Available organic N" & ControlChars.CrLf _
                & ControlChars.CrLf _
                & Format(m_CSBPBNSSoil.SON * m_CSBPBNSSoil.KSON, "0")

        shaOrganicN.TextOptions.Text = "Organic N" & ControlChars.CrLf _
                & ControlChars.CrLf _
                & Format(m_CSBPBNSSoil.SON, "0")

        shaOrganicNAvailablePercent.TextOptions.Text = Format(m_CSBPBNSSoil.KSON * 100.0, "0") & "% available"


        shaAvailableRotationN.TextOptions.Text = "Available Rotation N" & ControlChars.CrLf _
                & ControlChars.CrLf _
                & Format(m_CSBPBNSSoil.RON * m_CSBPBNSSoil.KRON, "0")

        shaResidueOrganicN.TextOptions.Text = "Residue organic N" & ControlChars.CrLf _
                & ControlChars.CrLf _
                & Format(m_CSBPBNSSoil.RON, "0")

        shaResidueOrganicNAvailablePercent.TextOptions.Text = Format(m_CSBPBNSSoil.KRON * 100.0, "0") & "% available"

        shaResidueOrganicNm1.TextOptions.Text = "Residue" & ControlChars.CrLf _
                & "organic N from last year" & ControlChars.CrLf _
                & ControlChars.CrLf _
                & Format(m_CSBPBNSSoil.RONLASTYR, "0")

        shaResidueOrganicNm2.TextOptions.Text = "Residue" & ControlChars.CrLf _
                & "organic N from two years ago" & ControlChars.CrLf _
                & ControlChars.CrLf _
                & Format(m_CSBPBNSSoil.RONYRB4DIS, "0")

    End Sub

    ''' <summary>
    ''' Rewrites both target boxes from the model's temp values in fixed formats, one decimal for
    ''' protein and two for yield.
    ''' </summary>
    Private Sub updateYieldProtein()
        Dim currentLocalRecommendationEvaluation As Recommendation.localRecommendationEvaluation = cboRecommendation.SelectedItem
        If currentLocalRecommendationEvaluation Is Nothing Then Exit Sub
        Dim localEvaluationModelCSBPBNSSoil As EvaluationModel.EvaluationModelCSBPBNSSoil _
                = currentLocalRecommendationEvaluation(m_scenario).EvaluationModelCSBPBNSSoil
        text_TargetYield.Text = Format(localEvaluationModelCSBPBNSSoil.tempTargetYield, "0.00")
        text_TargetProtein.Text = Format(localEvaluationModelCSBPBNSSoil.tempTargetProtein, "0.0")

    End Sub

    ''' <summary>
    ''' Yield in tonnes is scaled by 1000 to kg. Wheat and barley use protein × 0.85 / 5.7, canola
    ''' uses (63.5 − oil%) / 6.25, and other crops use protein / 5.7. Example for canola: 1.5 t at
    ''' 42% gives 1500 × 21.5 / 100 / 6.25 = 51.6.
    ''' </summary>
    Private Function NRequiredGrain(ByVal CropID As clsBSN.CropTypes, ByVal TargetYield As Double, ByVal TargetPercent As Double) As Double
        Select Case CropID
            Case clsBSN.CropTypes.Wheat, clsBSN.CropTypes.Barley
                Return TargetYield * 1000 * TargetPercent * 0.85 / 100.0 / 5.7

            Case clsBSN.CropTypes.Canola
                ' Canola needs to be in kg not tonnes
                ' Returns kg
                Return TargetYield * 1000 * (63.5 - TargetPercent) / 100.0 / 6.25
            Case Else
                Return TargetYield * 1000 * TargetPercent / 100.0 / 5.7
        End Select

    End Function

    ''' <summary>
    ''' Fraction of shoot N ending in grain, used as the divisor from grain N to shoot N and in the
    ''' diagram label: 0.8 for canola, 0.75 for every other crop.
    ''' </summary>
    Private Function SNIG(ByVal CropID As clsBSN.CropTypes) As Double
        Select Case CropID
            Case clsBSN.CropTypes.Canola
                ' The percentage of shoot N in the grain above which grain yield production will be N limited is 80%.
                Return 0.8

            Case Else
                Return 0.75
        End Select
    End Function

End Class
