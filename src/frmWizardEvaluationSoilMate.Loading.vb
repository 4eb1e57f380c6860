Imports System.Data.SqlClient
Imports System.ComponentModel
''' <summary>
''' SoilMate Evaluation Wizard
''' </summary>
''' <remarks></remarks>
Partial Public Class frmWizardEvaluationSoilMate
    Inherits System.Windows.Forms.Form

#Region "Constructors"
    ''' <summary>
    ''' standard constructor from form code - user creating new recommendation from scratch
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal LabTestPreloggedUtil As SoilMate.LabTest.LabTestPreloggedUtil)
        Call MyBase.New()

        InitializeComponent()
        Me.Icon = g_iconRecommendation

        ' The Evaluation, Location and LocationSoilID reads below depend on this object, so a
        ' missing one stops construction here.
        If LabTestPreloggedUtil Is Nothing Then Throw New Exception("Valid LabTestPreloggedUtil object must be passed")

        '
        ' assign underlying LabTestPreloggedUtil.
        '
        Me.m_labTestPreloggedUtil = LabTestPreloggedUtil

        m_evaluation = Me.m_labTestPreloggedUtil.Evaluation
        m_location = Me.m_labTestPreloggedUtil.Location
        m_locationSoilID = Me.m_labTestPreloggedUtil.LocationSoilID

        ' if location hasn't been selected, show the last location that was selected in previous eval wizard session
        If m_location Is Nothing Then
            ' The stored location is only restored when the caller supplied none. It is read from
            ' this form's own settings section, not the "System" section that
            ' button_LocationSelect_Click writes to.
            If GetSetting(ApplicationTitle, Me.Name, "W_LocationID", "") <> "" Then
                m_location = New Data.Location
                ' The "0" default is never used, because the check above has already seen a
                ' non-empty stored value.
                m_location.loadDetail(Data.EditModes.Edit, GetSetting(ApplicationTitle, Me.Name, "W_LocationID", "0"))
            End If

            If GetSetting(ApplicationTitle, Me.Name, "W_LocationSoilID", "") <> "" Then
                ' The soil ID is restored only on this path, so a caller-supplied location keeps
                ' its own LocationSoilID even when it is 0.
                m_locationSoilID = GetSetting(ApplicationTitle, Me.Name, "W_LocationSoilID", "0")
            End If
        End If

    End Sub

#End Region

#Region "Form Load/Unload"
    ''' <summary>
    ''' load     
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmWizardEvaluationSoilMate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Or evaluates every operand, so ShowLabMate and ShowLabMatePlus are both called even when
        ' an enterprise ID already matches.
        If modMain.g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 13 Or _
            modMain.g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 14 Or _
            g_currentUserLicenceDetail.ShowLabMate() Or _
            g_currentUserLicenceDetail.ShowLabMatePlus() Then

            ' show labmatePlus Stuff
            Me.Text = "LabMatePlus Evaluation Wizard"
            Me.wizard_Main.HeaderImage = Nothing
            Me.WizardPage_RecommendationName.PageTitle = "Welcome to the LabMatePlus Evaluation Wizard"
            Me.WizardPage_EvaluationParameters.PageTitle = "Welcome to the LabMatePlus Evaluation Wizard"
            Me.WizardPage_GrainModel.PageTitle = "Welcome to the LabMatePlus Evaluation Wizard"
            Me.WizardPage_CottonModel.PageTitle = "Welcome to the LabMatePlus Evaluation Wizard"
            Me.WizardPage_PaddockHistory.PageTitle = "Welcome to the LabMatePlus Evaluation Wizard"
            Me.WizardPage_Advanced.PageTitle = "Welcome to the LabMatePlus Evaluation Wizard"
            Me.WizardPage_SugarModel.PageTitle = "Welcome to the LabMatePlus Evaluation Wizard"
            Me.WizardPage_SoilGenericLookup.PageTitle = "Welcome to the LabMatePlus Evaluation Wizard"
            Me.WizardPage_Finalise.PageTitle = "Welcome to the LabMatePlus Evaluation Wizard"
        End If

        ' hide wizard pages to be displayed later
        wizard_Main.WizardPages.Remove(Me.WizardPage_Advanced)
        ' Removed pages drop out of Next/Back navigation until they are added back to WizardPages.
        wizard_Main.WizardPages.Remove(Me.WizardPage_Finalise)
        ' set start of wizard
        wizard_Main.SelectedPage = Me.WizardPage_RecommendationName
        ' display details in controls
        displayDetail()

        ' Both calls leave the controls as they are when no evaluation was passed in.
        setGrainCotNModel()
        setCotPlantParam()


    End Sub

    ''' <summary>
    ''' Evaluation wizard data MEMBERS
    ''' </summary>
    ''' <remarks></remarks>
    '''
    Private m_dataUtil As New Data.DataUtil
    Private WithEvents m_generate As SoilMate.Recommendation.Generate
    Private m_rptRecommendation As SoilMate.rptRecommend

    ' current input controls
    ' we need to maintain the locationSoilID of location of Recommendation
    ' IMPORTANT - this value is only used in the setting of the default GroupGrowerID 
    ' (which is set in the grid itself upon drop down index change).
    ' all other references to LocationSoil for this recommendation is in the child form items
    ' based upon drop down index of combo, so beware!

    ' these are reference to either the s_recommendation files or the soilmate_recommendation files
    Private m_sower As SoilMate.Data.Recommendation
    Private m_sowerHistory As SoilMate.Data.RecommendationHistory
    Private m_sowerYield As SoilMate.RecommendationPlanYield
    ' aus phos models
    Private m_phosAvail As SoilMate.RecomSowerModel.PhosAvail
    ' sulphur model
    Private m_MinLeach As SoilMate.RecomSowerModel.MinLeach

    '' must define a paddock child and a paddock section child for collecetion of paddocks and sections
    Private m_myInputPaddock As SoilMate.Data.RecommendationPaddockCalendarYear

    ''' <summary>
    ''' Entries are nullable, so a list position can hold Nothing instead of an ID.
    ''' </summary>
    Private _myPaddockSections As New System.Collections.Generic.List(Of System.Nullable(Of Integer))
    Private _myPaddocks As New System.Collections.Generic.List(Of System.Nullable(Of Integer))

    Private m_runGrainCotNModel As Boolean = False
    Private m_WABAcrePasture As New SoilMate.EvaluationModel.EvaluationModelWABAcrePasture.WABAcrePastureParams
    Private m_WABAcreGrain As New SoilMate.EvaluationModel.EvaluationModelWABAcreGrain.WABAcreGrainParams


    ''' <summary>
    ''' The sowing date controls end up hidden only when the evaluation row is found and is not a
    ''' cotton crop sampled with SampleTypeID 2 or 3. If the row is missing they stay visible, and
    ''' with no evaluation they are not touched.
    ''' </summary>
    Private Sub setCotPlantParam()
        ' cotton plant params
        Dim cSoilMate As New SoilMate.Linq.SoilMate_LinqDataContext(modMain.g_connectionString)

        ' flag to check the display of Cot plant params
        Dim flgCotPlantParam As Boolean = True

        If Not m_evaluation Is Nothing Then
            ' The evaluation is re-read through LINQ to SQL. FirstOrDefault gives Nothing when no
            ' row has this ID.
            Dim proceedToPlan = (From x In cSoilMate.Evaluations Where x.EvaluationID = m_evaluation.ID Select x).FirstOrDefault

            ' set the visibility to true
            Me.lblSowingDate.Visible = True
            Me.date_SowingCotPlant.Visible = True
            ' check if the crop is cotton
            ' check if the evaluation type is profile or Surface profile
            If Not proceedToPlan Is Nothing Then

                ' ToLower plus IndexOf matches "cotton" anywhere in the description and ignores
                ' case. And evaluates both sides, so Ref_Crop is always read.
                If proceedToPlan.Ref_Crop.Description.ToLower.IndexOf("cotton") <> -1 And _
                    (proceedToPlan.SampleTypeID = 2 Or proceedToPlan.SampleTypeID = 3) Then
                    flgCotPlantParam = True
                Else
                    flgCotPlantParam = False
                End If
            End If

            If flgCotPlantParam = False Then
                ' set the visibility to false
                Me.lblSowingDate.Visible = False
                Me.date_SowingCotPlant.Visible = False
            End If

        End If

    End Sub

    Private Sub setGrainCotNModel()

        ' grain cotton model
        If Not m_evaluation Is Nothing Then

            Dim cSoilMate As New SoilMate.Linq.SoilMate_LinqDataContext(modMain.g_connectionString)

            ' Model IDs come from the evaluation's linked rows. An evaluation with no links gives
            ' an empty list and hides chkRunModel.
            Dim evalModelIDs = (From x In cSoilMate.EvaluationEvalModels Where x.EvaluationID = m_evaluation.ID Select x.EvalModelID).ToList

            Me.chkRunModel.Visible = True
            Me.chkRunModel.Text = "Run N Model"
            ' When both 17 and 18 are linked, the 18 (CotN) branches win for both the checkbox
            ' text and the hidden past-crop group.
            If evalModelIDs.Contains(18) Or evalModelIDs.Contains(17) Then

                If evalModelIDs.Contains(18) Then
                    group_PastPaddockCrop.Visible = False
                End If

                ' With prelogged child items the user gets no choice. The checkbox is hidden and
                ' the model is flagged to run, and nothing here sets the flag back to False.
                If m_labTestPreloggedUtil.LabTestPreloggedChildCollection.Count = 0 Then
                    If evalModelIDs.Contains(18) Then
                        Me.chkRunModel.Text = "Run CotN Plan Model"
                    Else
                        Me.chkRunModel.Text = "Run GrainN Plan Model"
                    End If
                Else
                    Me.chkRunModel.Visible = False
                    Me.m_runGrainCotNModel = True
                End If
                displayDetailEvaluation()
            Else
                Me.chkRunModel.Visible = False

            End If


            ' The oil target fields apply only to these two crop IDs. Any other crop hides them.
            If m_evaluation.CropID = 6 Or m_evaluation.CropID = 252 Then
                toggleOilDisplay(True)
            Else
                toggleOilDisplay(False)
            End If

        End If


    End Sub

#End Region

#Region "Recommendation Name"

    ''' <summary>
    ''' None of these Validating handlers sets e.Cancel, so focus can leave a field that fails its
    ''' check.
    ''' </summary>
    Private Sub text_RecommendationName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_RecommendationName.Validating
        validateRecommendationName()
    End Sub

    Private Sub combo_SoilTexture_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles combo_SoilTexture.Validating
        validateSoilTexture()
    End Sub

    ''' <summary>
    ''' Toggling the overwrite option re-runs the texture check, because the two controls are
    ''' validated together.
    ''' </summary>
    Private Sub check_OverwriteSoilTexture_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles check_OverwriteSoilTexture.Validating
        validateSoilTexture()
    End Sub

#End Region

#Region "Location"
    ''' <summary>
    ''' change evaluation wrapper
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub button_EvaluationSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_EvaluationSelect.Click

        ' identify current evaluation
        Dim currentEvaluationID As Long = -1
        If m_evaluation Is Nothing Then
            ' select current default EvaluationID
            Dim tempVal As String = GetSetting(ApplicationTitle, "System", "DefaultEvaluationID", "")
            ' A missing or non-numeric stored ID leaves -1, so the selection list opens with no
            ' current evaluation.
            If m_dataUtil.validateLong(tempVal, False, False) Then
                ' The validated string is converted to Long implicitly.
                currentEvaluationID = tempVal
            End If
        Else
            currentEvaluationID = m_evaluation.ID
        End If

        ' construct list of evaluations that can be selected
        Dim frm As New SoilMate.frmListSelection(New Data.Evaluation, currentEvaluationID, New Data.AdviserEvaluation(Data.AdviserEvaluation.KeyCols.AdviserID, g_currentUserAdviserID), False)
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            If m_evaluation Is Nothing Then m_evaluation = New Data.Evaluation
            ' A failed load clears the evaluation rather than keeping the previous one. The grids
            ' and detail below are refreshed either way.
            If m_evaluation.loadDetail(Data.EditModes.Edit, frm.ID) Then
                ' save last selected evaluation & display detail of evaluation & soil in controls
                SaveSetting(ApplicationTitle, "System", "DefaultEvaluationID", CStr(frm.ID))
                setGrainCotNModel()
                setCotPlantParam()
            Else
                m_evaluation = Nothing
            End If
            ' This refresh runs after any successful pick, even when the load failed, so the
            ' surface profile grids always match the current m_evaluation.
            displaySurfaceProfile(grid_grainSurface)
            displaySurfaceProfile(grid_CottonSurfaceProfile)
            displayDetailEvaluation()
            ' assign the value of the crop id to the grid_growth stage crop - from the control
            If Not m_evaluation Is Nothing Then
                Me.loadGrowthStages(m_evaluation.CropID)
            End If
            forceHarvestIndex()
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
        ' explicitly.
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' change location wrapper
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub button_LocationSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_LocationSelect.Click

        ' identify current field
        Dim currentLocationID As Long = -1
        If m_location Is Nothing Then
            ' select current default location
            Dim tempVal As String = GetSetting(ApplicationTitle, "System", "DefaultLocationID", "")
            ' A missing or non-numeric stored ID leaves -1, so the selection list opens with no
            ' current location.
            If m_dataUtil.validateLong(tempVal, False, False) Then
                currentLocationID = tempVal
            End If
        Else
            currentLocationID = m_location.ID
        End If

        ' construct list of locations that can be selected
        Dim frm As New SoilMate.frmListSelection(New Data.Location, currentLocationID, New Data.AdviserLocation(Data.AdviserLocation.KeyCols.AdviserID, g_currentUserAdviserID), False)
        With frm
            If .ShowDialog = Windows.Forms.DialogResult.OK Then

                If m_location Is Nothing Then m_location = New Data.Location
                ' A failed load clears the location instead of keeping the previous one.
                If m_location.loadDetail(Data.EditModes.Edit, .ID) Then
                    ' save last selected location & display detail of location & soil in controls
                    SaveSetting(ApplicationTitle, "System", "DefaultLocationID", CStr(.ID))
                Else
                    m_location = Nothing
                End If
            End If
            ' The list form is disposed whether or not OK was chosen.
            .Dispose()

            ' Location detail is redisplayed even after Cancel, which leaves m_location unchanged.
            displayDetailLocation()
        End With

    End Sub

    ''' <summary>
    ''' user changes location soil to be used for analysis (from a list that may be available if sample has sub-locations)
    ''' store changes in location soil tests list so that when calculate button is clicked, location soil test list is updated before dbase save.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub combo_LocationSoil_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles combo_LocationSoil.SelectionChangeCommitted
        ' A selected value that cannot convert to an integer stores 0.
        m_locationSoilID = Data.DataUtil.convInteger(combo_LocationSoil.SelectedValue, 0)
    End Sub

#End Region

#Region "Soil Parameters"

    Private Sub button_GrainDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_GrainDefaults.Click

        populateDefaults(Models.Grain)

    End Sub

    Private Sub text_GrainSampleDepthFrom_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_GrainSampleDepthFrom.Validating
        validateGrainSampleDepthFrom()
    End Sub
    Private Sub text_GrainSampleDepthTo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_GrainSampleDepthTo.Validating
        validateGrainSampleDepthTo()
    End Sub
    Private Sub text_GrainBulkDensity_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_GrainBulkDensity.Validating
        validateGrainBulkDensity()
    End Sub

    Private Sub text_GrainTargetYield_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles text_GrainTargetYield.TextChanged
        ' Only numeric text is mirrored, so while the grain field holds something non-numeric,
        ' txtTargetYield keeps the last numeric value.
        If IsNumeric(text_GrainTargetYield.Text) Then
            txtTargetYield.Text = text_GrainTargetYield.Text
        End If
    End Sub

    Private Sub text_GrainTargetYield_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_GrainTargetYield.Validating
        validateGrainTargetYield()
    End Sub

    Private Sub text_GrainTargetProtein_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_GrainTargetProtein.Validating
        validateGrainTargetProtein()
    End Sub

    Private Sub button_CottonDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_CottonDefaults.Click
        populateDefaults(Models.Cotton)
    End Sub

    Private Sub text_CottonSampleDepthFrom_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_CottonSampleDepthFrom.Validating
        validateCottonSampleDepthFrom()
    End Sub
    Private Sub text_CottonSampleDepthTo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_CottonSampleDepthTo.Validating
        validateCottonSampleDepthTo()
    End Sub
    Private Sub text_CottonBulkDensity_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_CottonBulkDensity.Validating
        validateCottonBulkDensity()
    End Sub

    Private Sub text_CottonTargetYield_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_CottonTargetYield.Validating
        validateCottonTargetYield()
    End Sub
    Private Sub text_CottonNAppliedPreplant_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_cottonNAppliedPreplant.Validating
        validateCottonNAppliedPreplant()
    End Sub

    ''' <summary>
    ''' Compaction factor and crop type are checked when a list selection is committed, not on
    ''' Validating, so typing alone does not trigger the check.
    ''' </summary>
    Private Sub combo_CottonCompactionFactor_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combo_CottonCompactionFactor.SelectionChangeCommitted
        validateCottonCompactionFactor()
    End Sub

    Private Sub combo_CottonCropType_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combo_CottonCropType.SelectionChangeCommitted
        validateCottonCropType()
    End Sub


#End Region

End Class
