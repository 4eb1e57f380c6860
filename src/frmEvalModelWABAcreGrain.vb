' Lets the user edit the inputs of one grain evaluation model attached to a recommendation, run
' the model, view its outputs and save both inputs and results to the broadacre database. The
' constructor finds the first evaluation in the passed collection that carries this model, and
' keeps that evaluation, its recommendation and its soil record. Load fills the crop list and
' input boxes, then shows the lab results and the model outputs. Each report, calculate and close
' action first calls recalculate, which pushes the box values into the model, runs it and updates
' analytes. Every close passes through saveDetail, which validates, then updates the existing
' database row for the recommendation's soil record or inserts a new one.
Imports SoilMate.Recommendation
Imports SoilMate.EvaluationModel
Imports DataDynamics.ActiveReports.Export.Pdf

Public Class frmEvalModelWABAcreGrain
    ''' <summary>
    ''' The collection passed to the constructor; Export reads its first item, not the evaluation
    ''' found by the constructor scan.
    ''' </summary>
    Private m_localRecommendationEvaluationCollection As localRecommendationEvaluationCollection
    ''' <summary>
    ''' Index within the collection of the first evaluation holding this model, as found by the
    ''' constructor scan.
    ''' </summary>
    Private m_scenario As Integer

    'local instance of the recmmendation object - this is directly mapped from the localRecommendationToolKit
    'this is passed as a reference object to this class and its properties and methods can be used to 
    'manipulate data in the main SoilMate.mdf or local user SoilMateLocal.mdf databases
    Private m_localRecommendation As localRecommendation
    'local instance of the recommendationEvaluation object - this is directly mapped from the localRecommendationToolKit
    Private m_localRecommendationEvaluation As localRecommendationEvaluation
    'local instance of the recommendationSoilMate object - this is directly mapped from the localRecommendationToolKit
    Private m_localRecommendationSoilMate As localRecommendationSoilMate
    'local instance of the evaluation model - SMN Plan and Grain
    Private m_evaluationModelSMNPlanNGrain As EvaluationModelSMNPlanNGrain

    ''' <summary>
    ''' Filled in the constructor from the soil record's location IDs, and left Nothing when neither
    ''' ID has a value.
    ''' </summary>
    Private m_location As Data.Location = Nothing
    ''' <summary>
    ''' Set only when the soil record names a specific soil sample inside the location.
    ''' </summary>
    Private m_locationSoilID As Integer? = Nothing
    ''' <summary>
    ''' Set to "Validation errors" when saveDetail rejects the input.
    ''' </summary>
    Private m_lastError As String

    Dim m_dataUtil As New SoilMate.Data.DataUtil

    Private m_tmpNTE As String
    Private m_tmpNTELow As String
    Private m_tmpNTEHigh As String
    Private m_tmpHI As String              'used to record all changes in m_localRecommendationSoilMate 
    ''' <summary>
    ''' Model captured straight after Load; recalculate(False) copies most of its inputs from this
    ''' object instead of from the boxes.
    ''' </summary>
    Private m_WABAcreGrainPrev As EvaluationModelWABAcreGrain
    ''' <summary>
    ''' Current model instance. It is replaced by displayDetail and by each successful recalculate,
    ''' and saveDetail stores its calculated results.
    ''' </summary>
    Private m_WABAcreGrain As EvaluationModelWABAcreGrain

    ''' <summary>
    ''' Builds the form around the first evaluation in the collection that has the grain model; the
    ''' scenario argument is not read, the index is recomputed below.
    ''' </summary>
    Public Sub New(ByVal localRecommendationEvaluationCollection As localRecommendationEvaluationCollection, _
                   ByVal scenario As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.Icon = g_iconRecommendation

        m_localRecommendationEvaluationCollection = localRecommendationEvaluationCollection

        ' The counter starts at 0 and grows only for evaluations without the model, so it ends as
        ' the index of the match; with the model on the third evaluation, indexes 0 and 1 are
        ' skipped and 2 is kept.
        m_scenario = 0
        For Each localRecommendationEvaluation As localRecommendationEvaluation In m_localRecommendationEvaluationCollection
            If localRecommendationEvaluation.Evaluation.EvalModelExists(EvalModels.SoilMate_WABAcreGrain) Then
                ' The collection must contain an evaluation with this model, otherwise the soil
                ' record stays Nothing and the location checks below throw.
                m_localRecommendation = m_localRecommendationEvaluationCollection.localRecommendation
                m_localRecommendationSoilMate = m_localRecommendation.localRecommendationSoilMate
                m_localRecommendationEvaluation = m_localRecommendationEvaluationCollection.Item(m_scenario)
                m_WABAcreGrain = m_localRecommendationEvaluationCollection.Item(m_scenario).Extra.EvaluationModelWABAcreGrain
                Exit For
            End If
            m_scenario += 1
        Next


        m_location = Nothing
        m_locationSoilID = Nothing
        ' A soil sample ID still loads the location through LocationID, so the two IDs are
        ' expected to be set together.
        If m_localRecommendationSoilMate.LocationSoilID.HasValue Then
            'we have a specific Soil sample within a Location container (location selected from a map)
            m_location = New Data.Location
            m_location.loadDetail(SoilMate.Data.EditModes.Edit, CType(m_localRecommendationSoilMate.LocationID.Value, Long))   'load up the location container
            m_locationSoilID = m_localRecommendationSoilMate.LocationSoilID
        Else
            If m_localRecommendationSoilMate.LocationID.HasValue Then
                'we have a simple Location selectef from the combo box - no specific sample number available
                m_location = New Data.Location
                m_location.loadDetail(SoilMate.Data.EditModes.Edit, CType(m_localRecommendationSoilMate.LocationID.Value, Long))
            End If
        End If

    End Sub
#Region "button events"
    ''' <summary>
    ''' e.Cancel is never set, so the form closes whether or not the save succeeds; only
    ''' DialogResult tells the caller which happened.
    ''' </summary>
    Private Sub frmEvalModelWABAcreGrain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If saveDetail(False) Then
            Me.DialogResult = DialogResult.OK
        Else
            Me.DialogResult = DialogResult.Cancel
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' The title text comes from the reference table lookup, and displayDetail must run before the
    ''' previous model is captured.
    ''' </summary>
    Private Sub frmEvalModelWABAcreGrain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Evaluation Model: " & m_dataUtil.getRefText("Ref_EvalModel", 23L)
        displayDetail()
        ' Keeps the model that displayDetail loaded, for the useNewParams=False path of
        ' recalculate.
        m_WABAcreGrainPrev = m_WABAcreGrain
    End Sub
    ''' <summary>
    ''' Recalculates so the model matches the boxes; closing then runs FormClosing, which saves and
    ''' may turn the OK result into Cancel.
    ''' </summary>
    Private Sub button_Close_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles button_Close.Click
        recalculate(True)
        Me.DialogResult = DialogResult.OK
        ' A modal form already closes once DialogResult is set, so Close is only needed when the
        ' form is shown non-modally.
        If Not Me.Modal Then
            Me.Close()
        End If
    End Sub
    Private Sub button_Calculate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles button_Calculate.Click
        recalculate(True)
        displayEvalModelProperties()
        MsgBox("Done.", MsgBoxStyle.Information, "Calculate")
    End Sub
    ''' <summary>
    ''' The report is built from the recommendation after recalculate has refreshed the model and
    ''' analytes.
    ''' </summary>
    Private Sub button_Preview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles button_Preview.Click
        recalculate(True)
        Try
            Dim myReport As New rptWABAcre(m_localRecommendation, EvalModels.SoilMate_WABAcreGrain)
            Me.Cursor = Cursors.WaitCursor
            printPreview(myReport, True, True, True)
            Me.Cursor = Cursors.Default

        Catch ex As Exception
            MsgBox("Error printing report: " & ex.Message)
        Finally
            ' Restores the cursor even when building or previewing the report throws.
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Prints straight from the report after a fresh recalculate, without a preview.
    ''' </summary>
    Private Sub button_Print_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles button_Print.Click
        recalculate(True)
        Try
            Dim myReport As New rptWABAcre(m_localRecommendation, EvalModels.SoilMate_WABAcreGrain)
            Me.Cursor = Cursors.WaitCursor
            ' The report has to be run first so its Document holds generated pages before Print is
            ' called.
            myReport.Run(False)
            myReport.Document.Print(True, False)
            Me.Cursor = Cursors.Default


        Catch ex As Exception
            MsgBox("Error printing report: " & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Exports through the generic spreadsheet report, using the collection's first evaluation
    ''' (index 0).
    ''' </summary>
    Private Sub button_Export_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles button_Export.Click
        Dim myReport As xlsReport_Generic_MISARA
        recalculate(True)
        Try
            Me.Cursor = Cursors.WaitCursor
            myReport = New xlsReport_Generic_MISARA

            myReport.GenerateReport(m_localRecommendationEvaluationCollection.Item(0), True)

        Catch ex As Exception
            MsgBox("Error occured trying to launch report: " & ex.Message, _
                    MsgBoxStyle.OkOnly, "Project Error")

        Finally
            Me.Cursor = Cursors.Default
            myReport = Nothing

        End Try
    End Sub
    ''' <summary>
    ''' Renders the report to a temporary PDF, sends it as "Report.pdf", then deletes the file.
    ''' </summary>
    Private Sub button_Email_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles button_Email.Click
        Dim file As String
        Dim myReport As rptWABAcre = Nothing
        Dim pdf As PdfExport = Nothing

        ' GetTempFileName creates an empty .tmp file and returns its full path, so Combine returns
        ' that path unchanged; only the extension is swapped to .pdf.
        file = System.IO.Path.ChangeExtension(System.IO.Path.Combine(System.IO.Path.GetTempPath(), System.IO.Path.GetTempFileName), ".pdf")
        ' Removes the .tmp placeholder that GetTempFileName created, leaving only the PDF path in
        ' use.
        System.IO.File.Delete(System.IO.Path.ChangeExtension(file, ".tmp"))
        pdf = New PdfExport

        Try
            myReport = New rptWABAcre(m_localRecommendation, EvalModels.SoilMate_WABAcreGrain)
            myReport.Run(False)
            pdf.Version = PdfVersion.PDF13
            ' The PDF is written as version 1.3; a failure here shows a message and leaves before
            ' any email is attempted.
            pdf.Export(myReport.Document, file)
            pdf = Nothing
        Catch ex As Exception
            MsgBox("Error exporting PDF file - " & ex.Message)
            Exit Sub
        Finally
            myReport = Nothing
            pdf = Nothing
        End Try

        Try
            ' A send failure is reported but does not stop the temporary file from being deleted
            ' afterwards.
            Email.SendEmail(file, "Report.pdf", "", "Report PDF")
        Catch ex As Exception
            MsgBox("Error Sending Email - " & ex.Message)
        End Try
        System.IO.File.Delete(file)

    End Sub
#End Region

    ''' <summary>
    ''' Opening the outputs tab recalculates first, so the grid never shows results from stale
    ''' inputs.
    ''' </summary>
    Private Sub TabItem_Outputs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabItem_Outputs.Click
        recalculate(True)
        displayEvalModelProperties()
    End Sub
    ''' <summary>
    ''' Fills the crop list, loads the model, copies its inputs into the boxes and shows lab results
    ''' and outputs.
    ''' </summary>
    Private Sub displayDetail()
        Dim WABroadacreDB As New WABroadacre.linq.WABroadacre_linqDataContext(g_connectionString)
        Dim dRow As DataRow
        Dim tmpCropID As List(Of Integer)

        ' Fixed set of crop IDs that limits which reference crops are offered in the list.
        tmpCropID = New List(Of Integer)
        tmpCropID.Add(2)
        tmpCropID.Add(3)
        tmpCropID.Add(4)
        tmpCropID.Add(5)
        tmpCropID.Add(6)
        tmpCropID.Add(14)
        tmpCropID.Add(15)
        tmpCropID.Add(16)
        ' Pairs each allowed crop's broadacre crop ID with its description, sorted by description.
        Dim lstCrop = (From x In WABroadacreDB.Ref_RALTEVIABacreCrops _
                  Where tmpCropID.Contains(x.CropID) _
                  Order By x.Description _
                  Select x.RALTEVIABacreCropID, x.Description).ToList()

        Dim dTable As DataTable
        dTable = New DataTable
        dTable.Columns.Add("ID", GetType(System.Int32))
        dTable.Columns.Add("Description", GetType(System.String))
        For Each Crop In lstCrop
            dRow = dTable.NewRow()
            dRow.Item("ID") = Crop.RALTEVIABacreCropID
            dRow.Item("Description") = Crop.Description
            dTable.Rows.Add(dRow)
            dTable.AcceptChanges()
        Next
        ' Placeholder row with ID 0 inserted at the top, so the list opens on "[Select Crop
        ' Type]".
        dRow = dTable.NewRow()
        dRow.Item("ID") = 0
        dRow.Item("Description") = "[Select Crop Type]"
        dTable.Rows.InsertAt(dRow, 0)
        dTable.AcceptChanges()
        cboCropType.DataSource = dTable
        cboCropType.DisplayMember = "Description"
        cboCropType.ValueMember = "ID"

        TabControl_Main.SelectedTabIndex = 0
        ' Replaces the model taken in the constructor with the one loaded from item 1 of the found
        ' evaluation; recalculate also starts its search at 1.
        m_WABAcreGrain = m_localRecommendationEvaluation.Item(1).loadEvaluationModel(EvalModels.SoilMate_WABAcreGrain)

        txtExpectedPPrice.Text = m_WABAcreGrain.ExpectedPPrice
        txtExpectedKPrice.Text = m_WABAcreGrain.ExpectedKPrice

        ' Either branch shows the recommendation's value. When the two values differ the
        ' recommendation wins, and when they are equal the model's copy is the same number, e.g.
        ' 3.5 against 3.0 shows 3.5.
        If m_localRecommendationSoilMate.TargetYield <> m_WABAcreGrain.TargetYield Then
            txtTargetYield.Text = m_localRecommendationSoilMate.TargetYield
        Else
            txtTargetYield.Text = m_WABAcreGrain.TargetYield
        End If
        If m_localRecommendationSoilMate.TargetYieldLow <> m_WABAcreGrain.TargetYieldLow Then
            txtTargetYieldLow.Text = m_localRecommendationSoilMate.TargetYieldLow
        Else
            txtTargetYieldLow.Text = m_WABAcreGrain.TargetYieldLow
        End If
        If m_localRecommendationSoilMate.TargetYieldHigh <> m_WABAcreGrain.TargetYieldHigh Then
            txtTargetYieldHigh.Text = m_localRecommendationSoilMate.TargetYieldHigh
        Else
            txtTargetYieldHigh.Text = m_WABAcreGrain.TargetYieldHigh
        End If

        txtInterestRate.Text = m_WABAcreGrain.InterestRate
        txtInterestPeriod.Text = m_WABAcreGrain.InterestPeriod
        txtFutureP.Text = m_WABAcreGrain.ResidualValueP
        txtFutureK.Text = m_WABAcreGrain.ResidualValueK
        ' Setting SelectedValue fires SelectedIndexChanged, which overwrites the grain price box
        ' with the reference price.
        cboCropType.SelectedValue = m_WABAcreGrain.CropType
        ' The crop type is locked to the stored value, so the reference-price lookup only runs
        ' while the form is being filled.
        cboCropType.Enabled = False
        ' Written after the crop is selected, so the stored grain price replaces the reference
        ' price the selection handler just put in.
        txtExpectedGrainPrice.Text = m_WABAcreGrain.ExpectedGrainPrice

        m_localRecommendationSoilMate.displayLabResults(grid_LabResults)
        displayEvalModelProperties()
    End Sub

    ''' <summary>
    ''' Rewrites the output grid from the current model's property list, one row per property below
    ''' the fixed header rows.
    ''' </summary>
    Private Sub displayEvalModelProperties()
        'use this procedure to load your output values from the evaluation model
        'you should pick up the appropriate evaluation model in here 
        Dim EvalMProps As List(Of EvalModelPropertyPlus) = m_WABAcreGrain.getProperties()


        ' Resizing to fixed rows plus property count drops leftover rows from a longer earlier
        ' list.
        Me.grdModel.Rows.Count = Me.grdModel.Rows.Fixed + EvalMProps.Count

        Dim i As Integer = Me.grdModel.Rows.Fixed
        For Each item As EvalModelPropertyPlus In EvalMProps
            Me.grdModel.Item(i, "Property") = item.Property
            Me.grdModel.Item(i, "value") = item.Value

            ' Numeric bounds are rounded to three decimals, e.g. 12.34567 becomes 12.346;
            ' non-numeric bounds are shown as they are.
            If IsNumeric(item.LowVal) Then
                Me.grdModel.Item(i, "Low") = Math.Round(item.LowVal, 3)
            Else
                Me.grdModel.Item(i, "Low") = item.LowVal
            End If

            If IsNumeric(item.HighVal) Then
                Me.grdModel.Item(i, "High") = Math.Round(item.HighVal, 3)
            Else
                Me.grdModel.Item(i, "High") = item.HighVal
            End If

            Me.grdModel.Item(i, "Units") = item.Units
            i += 1
        Next

    End Sub
    ''' <summary>
    ''' Reloads the model, applies inputs from the boxes (True) or from the previous model (False),
    ''' runs it and updates analytes.
    ''' </summary>
    Private Sub recalculate(ByVal useNewParams As Boolean)
        Dim Done As Boolean = False
        Dim count As Integer = 1

        'The first evaluation with this model will be used.
        'recalculate only for 5 times
        Do While (Not Done) And (count <= 5)
            ' Any exception while loading, assigning or calculating is swallowed and the next
            ' index is tried; if all five fail, the caller gets no error and m_WABAcreGrain keeps
            ' whatever was last assigned.
            Try

                With m_localRecommendationEvaluation.Item(count)
                    If .localRecommendationEvaluation.Evaluation.EvalModelExists(EvalModels.SoilMate_WABAcreGrain) Then
                        m_WABAcreGrain = .loadEvaluationModel(EvalModels.SoilMate_WABAcreGrain)
                        ' With new parameters, every input comes from the form's boxes, including
                        ' the selected crop ID.
                        If useNewParams Then
                            With m_WABAcreGrain
                                .ExpectedPPrice = txtExpectedPPrice.Text
                                .ExpectedKPrice = txtExpectedKPrice.Text
                                .TargetYield = txtTargetYield.Text
                                .TargetYieldLow = txtTargetYieldLow.Text
                                .TargetYieldHigh = txtTargetYieldHigh.Text
                                .CropType = cboCropType.SelectedValue
                                .InterestRate = txtInterestRate.Text
                                .InterestPeriod = txtInterestPeriod.Text
                                .ResidualValueP = txtFutureP.Text
                                .ResidualValueK = txtFutureK.Text
                                .ExpectedGrainPrice = txtExpectedGrainPrice.Text
                            End With
                        Else
                            ' The low and high target yields come from the boxes on this path too;
                            ' everything else comes from the model captured at Load.
                            With m_WABAcreGrain
                                .ExpectedPPrice = m_WABAcreGrainPrev.ExpectedPPrice
                                .ExpectedKPrice = m_WABAcreGrainPrev.ExpectedKPrice
                                .TargetYield = m_WABAcreGrainPrev.TargetYield
                                .TargetYieldLow = txtTargetYieldLow.Text
                                .TargetYieldHigh = txtTargetYieldHigh.Text
                                .CropType = m_WABAcreGrainPrev.CropType
                                .InterestRate = m_WABAcreGrainPrev.InterestRate
                                .InterestPeriod = m_WABAcreGrainPrev.InterestPeriod
                                .ResidualValueP = m_WABAcreGrainPrev.ResidualValueP
                                .ResidualValueK = m_WABAcreGrainPrev.ResidualValueK
                                .ExpectedGrainPrice = m_WABAcreGrainPrev.ExpectedGrainPrice
                            End With
                        End If

                        ' The model is calculated before its analytes are updated, so the update
                        ' sees the new results.
                        m_WABAcreGrain.calculateModel()
                        m_WABAcreGrain.updateAnalyte(AnalyteUpdateModes.Update)
                        Done = True
                    End If
                End With
            Catch ex As Exception
            End Try
            count += 1
        Loop

    End Sub

    ''' <summary>
    ''' Returns False on validation or database failure. On success it writes inputs and calculated
    ''' values, then recalculates. IsPrint is not read.
    ''' </summary>
    Private Function saveDetail(ByVal IsPrint As Boolean) As Boolean
        Dim somethingIsInvalid As Boolean = False

        ' Validation stops at the first bad field, so only one error icon shows at a time.
        somethingIsInvalid = invalidParams()

        If somethingIsInvalid Then
            m_lastError = "Validation errors"
            Return False
        End If


        'First we have to save these values to the database
        Try

            Dim WABAcreDB As New WABroadacre.linq.WABroadacre_linqDataContext(g_connectionString)
            ' Looks for the existing row for this soil record; "Or False" leaves the condition
            ' unchanged.
            Dim RecommendationWBAcreGrain = (From x In WABAcreDB.RecommendationWBAcreGrains
                                     Where x.RecommendationSoilMateID = CInt(m_localRecommendationSoilMate.RecommendationSoilMateID) Or False
                                     Select x).FirstOrDefault
            ' An existing row is updated in place, otherwise a new row is inserted below.
            If RecommendationWBAcreGrain IsNot Nothing Then

                With RecommendationWBAcreGrain
                    ' CDec throws on empty or non-numeric text. Grain price and the low and high
                    ' yields are not validated, so an empty grain price ends in the catch and the
                    ' method returns False.
                    .ExpPPrice = CDec(txtExpectedPPrice.Text)
                    .ExpKPrice = CDec(txtExpectedKPrice.Text)
                    .TargetYield = CDec(txtTargetYield.Text)
                    .RALTEVIABacreCropID = CInt(cboCropType.SelectedValue)
                    .InterestRate = CDec(txtInterestRate.Text)
                    .InterestPeriod = CDec(txtInterestPeriod.Text)
                    .FutureValueP = CDec(txtFutureP.Text)
                    .FutureValueK = CDec(txtFutureK.Text)
                    .ExpectedGrainPrice = CDec(txtExpectedGrainPrice.Text)

                    'Add the calculated Val now
                    .SWeightedMean = m_WABAcreGrain.SWeightedMean
                    ' Calculated values come from the last recalculate before this save; the
                    ' recalculate at the end runs after the write, so its results are not stored
                    ' here.
                    .PAdjusted = m_WABAcreGrain.PAdjusted
                    .KAdjusted = m_WABAcreGrain.KAdjusted
                    .CropPrice = m_WABAcreGrain.CropPrice
                    .CFert_P = m_WABAcreGrain.ModelParameter.CFert_P
                    .Cst_P = m_WABAcreGrain.ModelParameter.Cst_P
                    .P_Maint = m_WABAcreGrain.ModelParameter.P_Maint
                    .CFert_K = m_WABAcreGrain.ModelParameter.Cfert_K
                    .Cst_K = m_WABAcreGrain.ModelParameter.Cst_K
                    .K_Maint = m_WABAcreGrain.ModelParameter.K_Maint
                    .SoilCritS = m_WABAcreGrain.ModelParameter.SoilCritS
                    .Spec_SUpt = m_WABAcreGrain.ModelParameter.Spec_SUpt
                    .S_Maint = m_WABAcreGrain.ModelParameter.S_Maint
                    .WABAcreInt = m_WABAcreGrain.ModelParameter.BAcreInt
                End With

                ' Writes the changes on the tracked row back to the database.
                WABAcreDB.SubmitChanges()

            Else

                ' New row linked to the soil record, holding the same inputs and results as the
                ' update branch.
                Dim tmpRecommendationWBAcreGrain As New WABroadacre.linq.RecommendationWBAcreGrain
                With tmpRecommendationWBAcreGrain
                    .RecommendationSoilMateID = m_localRecommendationSoilMate.RecommendationSoilMateID
                    .ExpPPrice = CDec(txtExpectedPPrice.Text)
                    .ExpKPrice = CDec(txtExpectedKPrice.Text)
                    .TargetYield = CDec(txtTargetYield.Text)
                    .RALTEVIABacreCropID = CInt(cboCropType.SelectedValue)
                    .InterestRate = CDec(txtInterestRate.Text)
                    .InterestPeriod = CDec(txtInterestPeriod.Text)
                    .FutureValueP = CDec(txtFutureP.Text)
                    .FutureValueK = CDec(txtFutureK.Text)
                    .ExpectedGrainPrice = CDec(txtExpectedGrainPrice.Text)

                    'Add the calculated Val now
                    .SWeightedMean = m_WABAcreGrain.SWeightedMean
                    .PAdjusted = m_WABAcreGrain.PAdjusted
                    .KAdjusted = m_WABAcreGrain.KAdjusted
                    .CropPrice = m_WABAcreGrain.CropPrice
                    .CFert_P = m_WABAcreGrain.ModelParameter.CFert_P
                    .Cst_P = m_WABAcreGrain.ModelParameter.Cst_P
                    .P_Maint = m_WABAcreGrain.ModelParameter.P_Maint
                    .CFert_K = m_WABAcreGrain.ModelParameter.Cfert_K
                    .Cst_K = m_WABAcreGrain.ModelParameter.Cst_K
                    .K_Maint = m_WABAcreGrain.ModelParameter.K_Maint
                    .SoilCritS = m_WABAcreGrain.ModelParameter.SoilCritS
                    .Spec_SUpt = m_WABAcreGrain.ModelParameter.Spec_SUpt
                    .S_Maint = m_WABAcreGrain.ModelParameter.S_Maint
                    .WABAcreInt = m_WABAcreGrain.ModelParameter.BAcreInt
                End With

                ' The row is queued for insert and written by SubmitChanges.
                WABAcreDB.RecommendationWBAcreGrains.InsertOnSubmit(tmpRecommendationWBAcreGrain)
                WABAcreDB.SubmitChanges()

            End If


        Catch ex As Exception
            ' Database errors are shown to the user, and the save reports failure.
            MsgBox("An error occured trying to save the model parameters : " & ex.Message, MsgBoxStyle.Critical, "Broadacre Model")
            Return False
        End Try


        Try
            ' Refreshes the model from the boxes after the data is stored.
            recalculate(True)
        Catch ex As Exception
            MsgBox("Could not recalculate the model : " & ex.Message, MsgBoxStyle.Exclamation, "Broadacre Model")
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Returns True at the first invalid field, after marking it with the error provider and
    ''' selecting its text.
    ''' </summary>
    Private Function invalidParams() As Boolean
        'checks that the minimum value fields contain valid data
        'if valid only returns false (ie do not halt the execution)
        error_Detail.Clear()
        ' The placeholder row has ID 0, not Nothing, so it passes this check.
        If cboCropType.SelectedValue Is Nothing Then
            cboCropType.Focus()
            error_Detail.SetError(cboCropType, "Please select a crop type.")
            Return True
        End If
        ' IsNumeric already rejects empty text, so each field fails on blank or non-numeric input
        ' alike.
        If txtTargetYield.Text = "" Or Not IsNumeric(txtTargetYield.Text) Then
            txtTargetYield.SelectAll()
            error_Detail.SetError(txtTargetYield, "Please enter a valid target yield.")
            Return True
        End If
        If txtInterestRate.Text = "" Or Not IsNumeric(txtInterestRate.Text) Then
            txtInterestRate.SelectAll()
            error_Detail.SetError(txtInterestRate, "Please enter a valid interest rate.")
            Return True
        End If
        If txtInterestPeriod.Text = "" Or Not IsNumeric(txtInterestPeriod.Text) Then
            txtInterestPeriod.SelectAll()
            error_Detail.SetError(txtInterestPeriod, "Please enter a valid interest period.")
            Return True
        End If
        If txtExpectedPPrice.Text = "" Or Not IsNumeric(txtExpectedPPrice.Text) Then
            txtExpectedPPrice.SelectAll()
            error_Detail.SetError(txtExpectedPPrice, "Please enter a valid Expected P price.")
            Return True
        End If
        If txtExpectedKPrice.Text = "" Or Not IsNumeric(txtExpectedKPrice.Text) Then
            txtExpectedKPrice.SelectAll()
            error_Detail.SetError(txtExpectedKPrice, "Please enter a valid Expected K price.")
            Return True
        End If
        If txtFutureP.Text = "" Or Not IsNumeric(txtFutureP.Text) Then
            txtFutureP.SelectAll()
            error_Detail.SetError(txtFutureP, "Please enter a valid Future Value P.")
            Return True
        End If
        If txtFutureK.Text = "" Or Not IsNumeric(txtFutureK.Text) Then
            txtFutureK.SelectAll()
            error_Detail.SetError(txtFutureK, "Please enter a valid Future Value K.")
            Return True
        End If
        ' Target yield low and high and the grain price are not checked here.
        Return False
    End Function


    ''' <summary>
    ''' Whenever the selected crop changes, the grain price box is filled with that crop's reference
    ''' price.
    ''' </summary>
    Private Sub cboCropType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCropType.SelectedIndexChanged
        ' The box is cleared first, so it stays empty for the placeholder or for a crop without a
        ' price.
        txtExpectedGrainPrice.Text = ""
        If Not cboCropType.SelectedValue Is Nothing Then
            ' While the binding is being set up, SelectedValue can be a non-integer object, so
            ' only Int32 values are looked up.
            If cboCropType.SelectedValue.GetType().Name.ToLower() = "int32" Then
                ' ID 0 is the placeholder row and has no price to look up.
                If cboCropType.SelectedValue <> 0 Then
                    Dim WABroadacreDB As New WABroadacre.linq.WABroadacre_linqDataContext(g_connectionString)
                    Dim exCropPrice = (From x In WABroadacreDB.Ref_WA_Crop_Prices _
                                  Where x.RALTEVIABacreCropID = CInt(cboCropType.SelectedValue) _
                                  Select x).FirstOrDefault()

                    ' Only the first matching price row is used; with no match the box stays
                    ' empty.
                    If exCropPrice IsNot Nothing Then
                        txtExpectedGrainPrice.Text = exCropPrice.Price
                    End If
                End If
            End If
        End If
    End Sub
End Class
