''' <summary>
''' Form for entering the inputs of a pasture evaluation model (soil texture, pasture composition,
''' rainfall zone, stocking rate target, soil build-up depth and build-up period), recalculating it,
''' and then saving, previewing, printing or emailing the result. The constructor takes the
''' recommendation and its soil-mate part from the evaluation collection and loads the location.
''' Load fills three lookup combos and seeds the inputs from the model. Calculate, Close, Preview,
''' Print and the Outputs tab all call saveDetail first, and go on only if it returns True.
''' saveDetail validates through invalidParams, runs recalculate, writes the row, then recalculates
''' again. m_WABAcrePasture is the shared model object: recalculate replaces it, and the label, grid
''' and save code read it.
''' </summary>
Public Class frmEvalModelWABAcrePasture

    ''' <summary>
    ''' Supplied by the caller; its localRecommendation and its item 0 give the recommendation and
    ''' the evaluation this form works on.
    ''' </summary>
    Private m_localRecommendationEvaluationCollection As Recommendation.localRecommendationEvaluationCollection
    Private m_scenario As Integer
    Private m_localRecommendation As Recommendation.localRecommendation
    Private m_localRecommendationEvaluation As Recommendation.localRecommendationEvaluation

    ''' <summary>
    ''' Soil-mate part of the recommendation. Its RecommendationSoilMateID keys the saved pasture
    ''' row, and it renders the lab results grid.
    ''' </summary>
    Private m_localRecommendationSoilMate As Recommendation.localRecommendationSoilMate


    Private m_evaluationModelSMNPlanNGrain As EvaluationModel.EvaluationModelSMNPlanNGrain
    ''' <summary>
    ''' Set in the constructor only when the soil-mate record has a LocationSoilID or a LocationID;
    ''' otherwise it stays Nothing.
    ''' </summary>
    Private m_location As Data.Location
    Private m_locationSoilID As Integer?

    ''' <summary>
    ''' Text of the most recent save failure, written by saveDetail and shown by button_Close_Click.
    ''' </summary>
    Private m_lastError As String

    Private m_dataUtil As New Data.DataUtil

    Private m_tmpNTE As String
    Private m_tmpNTELow As String
    Private m_tmpNTEHigh As String
    Private m_tmpHI As String
    ''' <summary>
    ''' Model object read by showAnalyteStatus, displayEvalModelProperties and saveDetail. It is
    ''' replaced in displayDetail and again each time recalculate finds a matching scenario.
    ''' </summary>
    Private m_WABAcrePasture As EvaluationModel.EvaluationModelWABAcrePasture

    Public Sub New(ByVal localRecommendationEvaluationCollection As Recommendation.localRecommendationEvaluationCollection, ByVal scenario As Integer)

        'This call is required by the Windows Form Designer. 
        InitializeComponent()

        'Add any code after the InitializeComponent() call. 
        Me.Icon = g_iconRecommendation

        ' Nothing else is read from the collection after construction, so later changes to it are
        ' seen only through the objects taken here.
        m_localRecommendationEvaluationCollection = localRecommendationEvaluationCollection
        m_scenario = scenario

        m_localRecommendation = m_localRecommendationEvaluationCollection.localRecommendation
        m_localRecommendationSoilMate = m_localRecommendation.localRecommendationSoilMate
        m_localRecommendationEvaluation = m_localRecommendationEvaluationCollection(0)

        ' Initial model taken from the Extra of item 0; displayDetail replaces it with a new
        ' object when the form loads.
        m_WABAcrePasture = m_localRecommendationEvaluationCollection(0).Extra.EvaluationModelWABAcrePasture

        m_location = Nothing
        m_locationSoilID = Nothing
        ' If a soil ID is present, the location is loaded by LocationID and the soil ID is kept as
        ' well. If only a LocationID is present, only the location is loaded.
        If m_localRecommendationSoilMate.LocationSoilID.HasValue Then
            m_location = New Data.Location
            m_location.loadDetail(Data.EditModes.Edit, m_localRecommendationSoilMate.LocationID)
            m_locationSoilID = m_localRecommendationSoilMate.LocationSoilID
        ElseIf m_localRecommendationSoilMate.LocationID.HasValue Then
            m_location = New Data.Location
            m_location.loadDetail(Data.EditModes.Edit, m_localRecommendationSoilMate.LocationID)
        End If

    End Sub

    Private Sub frmEvalModelWABAcrePasture_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The caption suffix is the Ref_EvalModel reference text looked up by ID 24. displayDetail
        ' then fills the controls before the form is first shown.
        Me.Text = "Evaluation Model: " & m_dataUtil.getRefText("Ref_EvalModel", 24)
        displayDetail()

    End Sub

    ''' <summary>
    ''' Saves without the print flag. When the form was opened with ShowDialog, setting DialogResult
    ''' closes it by itself, so Close is called only for a non-modal form.
    ''' </summary>
    Private Sub button_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Close.Click

        If saveDetail(False) Then
            Me.DialogResult = DialogResult.OK
            If Not Me.Modal Then
                Me.Close()
            End If
        Else
            ' A database failure inside saveDetail has already shown its own box, so the user sees
            ' this message as a second one; after a validation failure m_lastError reads
            ' "Validation errors".
            MsgBox("Error updating details" & vbCrLf & "Error: " & m_lastError)
        End If

    End Sub
    ''' <summary>
    ''' Saving also recalculates, so the grid refresh that follows shows values computed from the
    ''' inputs just saved. The Done box appears only after a successful save.
    ''' </summary>
    Private Sub button_Calculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Calculate.Click

        If saveDetail(False) Then
            displayEvalModelProperties()
            MsgBox("Done.", MsgBoxStyle.Information, "Calculate")
        End If

    End Sub


    ''' <summary>
    ''' The report is built only after a successful save, so it is created after the new inputs and
    ''' computed values have been written.
    ''' </summary>
    Private Sub button_Preview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Preview.Click

        If saveDetail(True) Then

            Try
                Dim report As New rptWABAcre(m_localRecommendation, Recommendation.EvalModels.SoilMate_WABAcrePasture)
                Me.Cursor = Cursors.WaitCursor
                ' The cursor is reset in Finally as well, so a failure while building or
                ' previewing the report does not leave the wait cursor showing.
                printPreview(report, True, True, True)
                Me.Cursor = Cursors.Default
            Catch ex As Exception
                MsgBox("Error printing report: " & ex.Message)
            Finally
                Me.Cursor = Cursors.Default
            End Try

        End If

    End Sub
    Private Sub button_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Print.Click

        If saveDetail(True) Then

            Try
                Dim report As New rptWABAcre(m_localRecommendation, Recommendation.EvalModels.SoilMate_WABAcrePasture)
                Me.Cursor = Cursors.WaitCursor
                ' The report is run first so that its Document has pages before it is sent to the
                ' printer.
                report.Run(False)
                report.Document.Print(True, False)
                Me.Cursor = Cursors.Default
            Catch ex As Exception
                MsgBox("Error printing report: " & ex.Message)
            Finally
                Me.Cursor = Cursors.Default
            End Try

        End If

    End Sub

    Private Sub button_Export_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Export.Click


    End Sub

    ''' <summary>
    ''' Unlike Preview and Print, this does not call saveDetail first, so the report is built from
    ''' whatever the recommendation holds at the moment of the click.
    ''' </summary>
    Private Sub button_Email_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Email.Click

        ' GetTempFileName returns a full path and creates an empty .tmp file. Combine keeps that
        ' rooted path, and ChangeExtension gives a .pdf name beside it. The empty .tmp file is then
        ' deleted.
        Dim tmpFilePath As String = System.IO.Path.ChangeExtension( _
                                                    System.IO.Path.Combine( _
                                                                System.IO.Path.GetTempPath(), System.IO.Path.GetTempFileName), _
                                                    ".pdf")
        System.IO.File.Delete(System.IO.Path.ChangeExtension(tmpFilePath, ".tmp"))

        Dim report As rptWABAcre
        Dim pdf As New DataDynamics.ActiveReports.Export.Pdf.PdfExport

        Try
            ' The inner Try handles export errors. Its Return still passes through the outer
            ' Finally, which clears the references before the method exits without sending.
            Try
                report = New rptWABAcre(m_localRecommendation, Recommendation.EvalModels.SoilMate_WABAcrePasture)
                report.Run(False)
                ' The export is set to PDF 1.4 before writing to the .pdf path built above.
                pdf.Version = DataDynamics.ActiveReports.Export.Pdf.PdfVersion.Pdf14
                pdf.Export(report.Document, tmpFilePath)
                pdf = Nothing
            Catch ex As Exception
                MsgBox("Error exporting PDF file - " & ex.Message)
                Return
            End Try
        Finally
            report = Nothing
            pdf = Nothing
        End Try

        Try
            ' Runs only when the export block succeeds. The file at tmpFilePath is
            ' attached under the name Report.pdf.
            Email.SendEmail(tmpFilePath, "Report.pdf", "", "Report PDF")
        Catch ex As Exception
            MsgBox("Error Sending Email - " & ex.Message)
        Finally
            ' The delete has its own Try with an empty Catch, so a failure to remove the temp file
            ' is ignored and does not add a second error box after the send.
            Try
                System.IO.File.Delete(tmpFilePath)
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Opening the Outputs tab saves and refreshes the property grid, so the tab shows values
    ''' computed from the current inputs. If validation fails, the grid keeps its earlier rows.
    ''' </summary>
    Private Sub TabItem_Outputs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabItem_Outputs.Click


        If saveDetail(False) Then
            displayEvalModelProperties()
        End If

    End Sub

    ''' <summary>
    ''' Builds three lookup tables, each with a placeholder row of ID 0 on top, and binds them to
    ''' the combos. It then creates the model from scenario 1 and copies its stored inputs into the
    ''' controls. Finally it recalculates and shows the lab results and the property grid.
    ''' </summary>
    Private Sub displayDetail()

        Dim wabDB As New WABroadacre.linq.WABroadacre_linqDataContext(g_connectionString)

        '' Get Soil Textures
        Dim listTK = From x In wabDB.Ref_WA_TextureKFactors
                     Join y In wabDB.Ref_SoilTextures On x.SoilTextureID Equals y.SoilTextureID
                     Select x, y
                     Order By y.Description

        Dim listSoilTexture As List(Of IDDescription(Of Integer, String)) = (From st In listTK
                                                        Select New IDDescription(Of Integer, String)(st.x.SoilTextureID, st.y.Description)).ToList

        Dim tblSoilTextureSelect As New DataTable
        tblSoilTextureSelect.Columns.Add("ID", System.Type.GetType("System.Int32"))
        tblSoilTextureSelect.Columns.Add("Description", System.Type.GetType("System.String"))
        Dim rowSoilTexture As DataRow

        For Each itemBK As IDDescription(Of Integer, String) In listSoilTexture

            rowSoilTexture = tblSoilTextureSelect.NewRow
            rowSoilTexture("ID") = itemBK.ID
            rowSoilTexture("Description") = itemBK.Description
            tblSoilTextureSelect.Rows.Add(rowSoilTexture)
            tblSoilTextureSelect.AcceptChanges()

        Next

        ' The placeholder is inserted at index 0 after the loop, so it comes first whatever the
        ' sort order. invalidParams treats ID 0 as no selection.
        rowSoilTexture = tblSoilTextureSelect.NewRow
        rowSoilTexture("ID") = 0
        rowSoilTexture("Description") = "[Select Soil Texture]"
        tblSoilTextureSelect.Rows.InsertAt(rowSoilTexture, 0)
        tblSoilTextureSelect.AcceptChanges()
        cboSoilTexture.DataSource = tblSoilTextureSelect
        cboSoilTexture.DisplayMember = "Description"
        cboSoilTexture.ValueMember = "ID"

        '' Pasture Composition

        Dim listPC = From x In wabDB.Ref_WA_PastureCompositions
                    Order By x.WA_PastureCompositionID

        Dim listPastureComposition As List(Of IDDescription(Of Integer, String)) = (From pc In listPC
                                                        Select New IDDescription(Of Integer, String)(pc.WA_PastureCompositionID, pc.Description)).ToList

        Dim tblPastureCompositionSelect As New DataTable
        tblPastureCompositionSelect.Columns.Add("ID", System.Type.GetType("System.Int32"))
        tblPastureCompositionSelect.Columns.Add("Description", System.Type.GetType("System.String"))
        Dim rowPastureComposition As DataRow

        For Each itemBK As IDDescription(Of Integer, String) In listPastureComposition

            rowPastureComposition = tblPastureCompositionSelect.NewRow
            rowPastureComposition("ID") = itemBK.ID
            rowPastureComposition("Description") = itemBK.Description
            tblPastureCompositionSelect.Rows.Add(rowPastureComposition)
            tblPastureCompositionSelect.AcceptChanges()

        Next

        rowPastureComposition = tblPastureCompositionSelect.NewRow
        rowPastureComposition("ID") = 0
        rowPastureComposition("Description") = "[Select Pasture Composition]"
        tblPastureCompositionSelect.Rows.InsertAt(rowPastureComposition, 0)
        tblPastureCompositionSelect.AcceptChanges()
        cboPastureComposition.DataSource = tblPastureCompositionSelect
        cboPastureComposition.DisplayMember = "Description"
        cboPastureComposition.ValueMember = "ID"


        '' Rainfall Zone
        Dim listRZ = From x In wabDB.Ref_WA_RainfallZones
                        Order By x.WA_RainfallZoneID

        Dim listRainfallZone As List(Of IDDescription(Of Integer, String)) = (From rz In listRZ
                                                        Select New IDDescription(Of Integer, String)(rz.WA_RainfallZoneID, rz.Description)).ToList

        Dim tblRainfallZoneSelect As New DataTable
        tblRainfallZoneSelect.Columns.Add("ID", System.Type.GetType("System.Int32"))
        tblRainfallZoneSelect.Columns.Add("Description", System.Type.GetType("System.String"))
        Dim rowRainfallZone As DataRow

        For Each itemBK As IDDescription(Of Integer, String) In listRainfallZone

            rowRainfallZone = tblRainfallZoneSelect.NewRow
            rowRainfallZone("ID") = itemBK.ID
            rowRainfallZone("Description") = itemBK.Description
            tblRainfallZoneSelect.Rows.Add(rowRainfallZone)
            tblRainfallZoneSelect.AcceptChanges()

        Next

        rowRainfallZone = tblRainfallZoneSelect.NewRow
        rowRainfallZone("ID") = 0
        rowRainfallZone("Description") = "[Select Rainfall Zone]"
        tblRainfallZoneSelect.Rows.InsertAt(rowRainfallZone, 0)
        tblRainfallZoneSelect.AcceptChanges()
        cboRainfall.DataSource = tblRainfallZoneSelect
        cboRainfall.DisplayMember = "Description"
        cboRainfall.ValueMember = "ID"


        '' Show first tab 
        TabControl_Main.SelectedTabIndex = 0

        ' Constructs a fresh model from scenario 1 of the evaluation. This replaces the object
        ' taken from Extra in the constructor.
        m_WABAcrePasture = New EvaluationModel.EvaluationModelWABAcrePasture(m_localRecommendationEvaluation(1))


        ' Each value is copied in its own Try with an empty Catch. A value that cannot be shown
        ' leaves its control unchanged and does not stop the rest.
        Try
            txtStockingRateTarget.Text = m_WABAcrePasture.StockingRateTarget
        Catch ex As Exception
        End Try

        Try
            txtSoilBuildUpDepth.Text = m_WABAcrePasture.TargetSoilBuildupRate
        Catch ex As Exception
        End Try
        Try
            txtBuildUpPd.Text = m_WABAcrePasture.BuildUpPeriod
        Catch ex As Exception
        End Try

        Try
            cboPastureComposition.SelectedValue = m_WABAcrePasture.PastureComposition
        Catch ex As Exception
        End Try

        Try
            cboRainfall.SelectedValue = m_WABAcrePasture.RainfallZone
        Catch ex As Exception
        End Try

        Try
            ' Soil texture is set last among the combos. Like the other two, a value that is not
            ' among the bound IDs is ignored silently.
            cboSoilTexture.SelectedValue = m_WABAcrePasture.SoilTexture
        Catch ex As Exception
        End Try


        ' recalculate reads the combo and text values just set. Its exception is swallowed so the
        ' form still opens, and the lab results and grid below are still filled.
        Try
            recalculate()
        Catch ex As Exception
        End Try
        m_localRecommendationSoilMate.displayLabResults(grid_LabResults)
        displayEvalModelProperties()
    End Sub

    ''' <summary>
    ''' Copies the four analyte readings (K, P, PBI, S) and their status text from the current model
    ''' into the result and status labels.
    ''' </summary>
    Private Sub showAnalyteStatus()
        lblResultK.Text = m_WABAcrePasture.KColwell
        lblResultP.Text = m_WABAcrePasture.PColwell
        lblResultPBI.Text = m_WABAcrePasture.PBI
        lblResultS.Text = m_WABAcrePasture.SKCl40

        lblStatusK.Text = m_WABAcrePasture.KStatus
        lblStatusP.Text = m_WABAcrePasture.PStatus
        lblStatusPBI.Text = m_WABAcrePasture.PBIStatus
        lblStatusS.Text = m_WABAcrePasture.SStatus
    End Sub
    ''' <summary>
    ''' Sizes the grid to its fixed header rows plus one row per model property, then fills the
    ''' Property, Value and Units columns by name. With 1 fixed row and 12 properties, the count
    ''' becomes 13 and rows 1 to 12 are filled. Setting the count first also removes rows left over
    ''' from a longer earlier list.
    ''' </summary>
    Private Sub displayEvalModelProperties()
        Dim evalModelProperties As List(Of EvalModelProperty)

        evalModelProperties = m_WABAcrePasture.getProperties()

        grdModel.Rows.Count = grdModel.Rows.Fixed + evalModelProperties.Count

        Dim rowCtr As Integer = grdModel.Rows.Fixed
        For Each [property] As EvalModelProperty In evalModelProperties
            grdModel.Item(rowCtr, "Property") = [property].Property
            grdModel.Item(rowCtr, "Value") = [property].Value
            grdModel.Item(rowCtr, "Units") = [property].Units
            rowCtr += 1
        Next

    End Sub

    ''' <summary>
    ''' Searches evaluation scenarios 1 to 5 and stops at the first one whose evaluation contains
    ''' the pasture model, so at most five lookups run. An exception before that scenario's model
    ''' is loaded is caught and the loop moves to the next index; one after it is passed to the
    ''' caller. If no scenario matches, m_WABAcrePasture keeps its
    ''' previous object and the status labels show that object's values.
    ''' </summary>
    Private Sub recalculate()
        Dim found As Boolean = False
        Dim loaded As Boolean = False
        Dim i As Integer = 1
        ' The loop ends once a scenario matches or i passes 5. If scenario 3 matches, found
        ' becomes True, i moves to 4, and the loop stops.
        While Not (found Or i > 5)
            Try
                ' Indexing a scenario that is not present throws before loaded is set, so the
                ' Catch below moves on to the next index.
                Dim evaluationScenario As Recommendation.localRecommendationEvaluationScenario = m_localRecommendationEvaluation(i)
                If evaluationScenario.localRecommendationEvaluation.Evaluation.EvalModelExists(Recommendation.EvalModels.SoilMate_WABAcrePasture) Then
                    m_WABAcrePasture = evaluationScenario.loadEvaluationModel(Recommendation.EvalModels.SoilMate_WABAcrePasture)
                    loaded = True
                    If Not m_WABAcrePasture.SoilTexture.HasValue Then
                        If cboSoilTexture.SelectedValue <> 0 Then
                            m_WABAcrePasture.SoilTexture = CType(cboSoilTexture.SelectedValue, Integer?)
                        End If
                    End If
                    ' The combo value is written whatever the model held before, so the texture
                    ' used in the calculation always follows the combo.
                    m_WABAcrePasture.SoilTexture = CType(cboSoilTexture.SelectedValue, Integer?)
                    m_WABAcrePasture.RainfallZone = CInt(cboRainfall.SelectedValue)
                    m_WABAcrePasture.PastureComposition = CInt(cboPastureComposition.SelectedValue)
                    ' CDec and CInt are applied to the raw control values. On the saveDetail path
                    ' invalidParams has already checked them. On the displayDetail path they are
                    ' unchecked, and a failure here is rethrown because loaded is already True.
                    m_WABAcrePasture.StockingRateTarget = CDec(txtStockingRateTarget.Text)
                    m_WABAcrePasture.TargetSoilBuildupRate = CDec(txtSoilBuildUpDepth.Text)
                    m_WABAcrePasture.BuildUpPeriod = CDec(txtBuildUpPd.Text)
                    ' All inputs are assigned before loadResults and calculateModel, so the
                    ' calculation uses the current form values. The analyte update runs on the
                    ' computed results.
                    m_WABAcrePasture.loadResults()
                    m_WABAcrePasture.calculateModel()
                    m_WABAcrePasture.updateAnalyte(Recommendation.AnalyteUpdateModes.Update)
                    found = True
                End If
            Catch ex As Exception
                ' A bare Throw passes the original exception up with its stack trace. Errors
                ' before the model loaded are swallowed instead.
                If loaded Then Throw
            End Try
            i += 1
        End While

        showAnalyteStatus()

    End Sub

    ''' <summary>
    ''' Validates, recalculates, writes the inputs and computed model values to the row keyed by
    ''' RecommendationSoilMateID (inserting it if absent), then recalculates again. Returns False
    ''' only for a validation, calculation or database failure. A failed second recalculation is reported but
    ''' still returns True.
    ''' </summary>
    Private Function saveDetail(ByVal IsPrint As Boolean) As Boolean

        Dim hasChanged As Boolean = False

        ' Valid params

        hasChanged = invalidParams()

        If hasChanged Then
            ' Validation failures set m_lastError here. A database failure shows its own message
            ' below and sets m_lastError to that message for button_Close.
            m_lastError = "Validation errors"
            Return False
        End If




        Try

            ' Recalculate

            recalculate()

            Dim wabDB As New WABroadacre.linq.WABroadacre_linqDataContext(g_connectionString)

            Dim rec As WABroadacre.linq.RecommendationWBAcrePasture
            Dim wABAcrePastureLinq = wabDB.RecommendationWBAcrePastures

            ' FirstOrDefault yields Nothing when no row exists for this soil-mate ID, which sends
            ' control to the insert branch.
            rec = (From x In wABAcrePastureLinq Where x.RecommendationSoilMateID = m_localRecommendationSoilMate.RecommendationSoilMateID Select x).FirstOrDefault

            ' The existing row is tracked by the data context, so changing its properties and
            ' calling SubmitChanges updates it in place.
            If rec IsNot Nothing Then
                With rec
                    ' SelectedValue is stored as is; validation has already rejected the
                    ' placeholder ID of 0.
                    .WA_RainfallZoneID = cboRainfall.SelectedValue
                    .WA_PastureCompositionID = cboPastureComposition.SelectedValue
                    .StockingRateTarget = CDec(txtStockingRateTarget.Text)
                    ' Several column and property names differ: BuildUpDevPeriod comes from
                    ' txtBuildUpPd, TargetSoilBuildUpDepth from txtSoilBuildUpDepth,
                    ' ColwellCritPBI_* from CritColwellPBI_*, and the K/P ColwellIncrease and
                    ' ColwellTarget columns from KIncrease, KTarget, PIncrease and PTarget.
                    .BuildUpDevPeriod = CDec(txtBuildUpPd.Text)
                    .TargetSoilBuildUpDepth = CDec(txtSoilBuildUpDepth.Text)
                    .RecommendationSoilMateID = m_localRecommendationSoilMate.RecommendationSoilMateID
                    .ColwellCapitalRate_a = m_WABAcrePasture.ColwellCapitalRate_a
                    .ColwellCapitalRate_b = m_WABAcrePasture.ColwellCapitalRate_b
                    .ColwellCapitalRate_c = m_WABAcrePasture.ColwellCapitalRate_c
                    .ColwellCapitalRate_d = m_WABAcrePasture.ColwellCapitalRate_d
                    .ColwellCritPBI_a = m_WABAcrePasture.CritColwellPBI_a
                    .ColwellCritPBI_b = m_WABAcrePasture.CritColwellPBI_b
                    .ColwellCritPBI_c = m_WABAcrePasture.CritColwellPBI_c
                    .KAnnualCapitalRate = m_WABAcrePasture.KAnnualCapitalRate
                    .KCapital = m_WABAcrePasture.KCapital
                    .KColwellIncrease = m_WABAcrePasture.KIncrease
                    .KColwellTarget = m_WABAcrePasture.KTarget
                    .KMaintenanceRate = m_WABAcrePasture.KMaintenanceRate
                    .MaintS = m_WABAcrePasture.RainfallZone_MaintS
                    .PAnnualCapitalRate = m_WABAcrePasture.PAnnualCapitalRate
                    .PastureCritK = m_WABAcrePasture.PastureComposition_CritK
                    .PastureMaintP = m_WABAcrePasture.PastureComposition_MaintP
                    .PastureTargetS = m_WABAcrePasture.PastureComposition_TargetS
                    .PCapital = m_WABAcrePasture.PCapital
                    .PColwellIncrease = m_WABAcrePasture.PIncrease
                    .PColwellTarget = m_WABAcrePasture.PTarget
                    .PMaintenanceRate = m_WABAcrePasture.PMaintenanceRate
                    .Rainfall_a = m_WABAcrePasture.RainfallZone_a
                    .Rainfall_b = m_WABAcrePasture.RainfallZone_b
                    .STarget = m_WABAcrePasture.STarget
                    .TextureCapitalK = m_WABAcrePasture.Texture_CapitalK
                    .TextureCritK = m_WABAcrePasture.Texture_CritK
                    .TextureMaintK = m_WABAcrePasture.Texture_MaintK
                    .SoilTextureID = cboSoilTexture.SelectedValue
                End With
                wabDB.SubmitChanges()
            Else
                ' Same mapping as the update branch, field for field. A column added to one branch
                ' must also be added to the other, or inserts and updates will save different
                ' data.
                Dim recNew As New WABroadacre.linq.RecommendationWBAcrePasture
                With recNew
                    .WA_RainfallZoneID = cboRainfall.SelectedValue
                    .WA_PastureCompositionID = cboPastureComposition.SelectedValue
                    .StockingRateTarget = CDec(txtStockingRateTarget.Text)
                    .BuildUpDevPeriod = CDec(txtBuildUpPd.Text)
                    .TargetSoilBuildUpDepth = CDec(txtSoilBuildUpDepth.Text)
                    .RecommendationSoilMateID = m_localRecommendationSoilMate.RecommendationSoilMateID
                    .ColwellCapitalRate_a = m_WABAcrePasture.ColwellCapitalRate_a
                    .ColwellCapitalRate_b = m_WABAcrePasture.ColwellCapitalRate_b
                    .ColwellCapitalRate_c = m_WABAcrePasture.ColwellCapitalRate_c
                    .ColwellCapitalRate_d = m_WABAcrePasture.ColwellCapitalRate_d
                    .ColwellCritPBI_a = m_WABAcrePasture.CritColwellPBI_a
                    .ColwellCritPBI_b = m_WABAcrePasture.CritColwellPBI_b
                    .ColwellCritPBI_c = m_WABAcrePasture.CritColwellPBI_c
                    .KAnnualCapitalRate = m_WABAcrePasture.KAnnualCapitalRate
                    .KCapital = m_WABAcrePasture.KCapital
                    .KColwellIncrease = m_WABAcrePasture.KIncrease
                    .KColwellTarget = m_WABAcrePasture.KTarget
                    .KMaintenanceRate = m_WABAcrePasture.KMaintenanceRate
                    .MaintS = m_WABAcrePasture.RainfallZone_MaintS
                    .PAnnualCapitalRate = m_WABAcrePasture.PAnnualCapitalRate
                    .PastureCritK = m_WABAcrePasture.PastureComposition_CritK
                    .PastureMaintP = m_WABAcrePasture.PastureComposition_MaintP
                    .PastureTargetS = m_WABAcrePasture.PastureComposition_TargetS
                    .PCapital = m_WABAcrePasture.PCapital
                    .PColwellIncrease = m_WABAcrePasture.PIncrease
                    .PColwellTarget = m_WABAcrePasture.PTarget
                    .PMaintenanceRate = m_WABAcrePasture.PMaintenanceRate
                    .Rainfall_a = m_WABAcrePasture.RainfallZone_a
                    .Rainfall_b = m_WABAcrePasture.RainfallZone_b
                    .STarget = m_WABAcrePasture.STarget
                    .TextureCapitalK = m_WABAcrePasture.Texture_CapitalK
                    .TextureCritK = m_WABAcrePasture.Texture_CritK
                    .TextureMaintK = m_WABAcrePasture.Texture_MaintK
                    .SoilTextureID = cboSoilTexture.SelectedValue
                End With
                wabDB.RecommendationWBAcrePastures.InsertOnSubmit(recNew)
                wabDB.SubmitChanges()
            End If

        Catch ex As Exception
            ' The save is abandoned and False is returned. m_lastError receives the exception text
            ' for the Close handler.
            MsgBox("An error occured trying to save the model parameters : " & ex.Message, MsgBoxStyle.Critical, "Broadacre Model")
            m_lastError = ex.Message
            Return False
        End Try

        Try
            ' The second recalculate runs after the row is committed. A failure here shows a
            ' warning but leaves the save counted as successful.
            recalculate()
        Catch ex As Exception
            MsgBox("Could not recalculate the model : " & ex.Message, MsgBoxStyle.Exclamation, "Broadacre Model")
        End Try
        Return True


    End Function

    ''' <summary>
    ''' Checks the six inputs in a fixed order: soil texture, pasture composition, rainfall zone,
    ''' build-up period, build-up depth, then stocking rate target. It stops at the first failure,
    ''' marks that control and returns True. It returns False only when all six pass.
    ''' </summary>
    Private Function invalidParams() As Boolean

        ' Clearing first removes marks from earlier attempts, so only the control that fails this
        ' time shows an error.
        error_Detail.Clear()

        ' The placeholder rows have ID 0, so these three checks reject both Nothing and 0.
        If cboSoilTexture.SelectedValue Is Nothing OrElse CInt(cboSoilTexture.SelectedValue) = 0 Then
            cboSoilTexture.Focus()
            error_Detail.SetError(cboSoilTexture, "Please select a soil texture.")
            Return True
        End If

        If cboPastureComposition.SelectedValue Is Nothing OrElse CInt(cboPastureComposition.SelectedValue) = 0 Then
            cboPastureComposition.Focus()
            error_Detail.SetError(cboPastureComposition, "Please select a pasture composition.")
            Return True

        End If

        If cboRainfall.SelectedValue Is Nothing OrElse CInt(cboRainfall.SelectedValue) = 0 Then
            cboRainfall.Focus()
            error_Detail.SetError(cboRainfall, "Please select a rainfall zone.")
            Return True

        End If

        ' With Or, both sides are evaluated, and IsNumeric already rejects the empty string. For
        ' example, "12.5" passes, while "abc" and "" fail.
        If txtBuildUpPd.Text = "" Or Not IsNumeric(txtBuildUpPd.Text) Then
            ' Text boxes get SelectAll rather than Focus, so the invalid text is highlighted
            ' without moving focus. The combos above call Focus instead.
            txtBuildUpPd.SelectAll()
            error_Detail.SetError(txtBuildUpPd, "Please enter a valid build up period.")
            Return True

        End If

        If txtSoilBuildUpDepth.Text = "" Or Not IsNumeric(txtSoilBuildUpDepth.Text) Then
            txtSoilBuildUpDepth.SelectAll()
            error_Detail.SetError(txtSoilBuildUpDepth, "Please enter a target soil build up depth.")
            Return True
        End If

        If txtStockingRateTarget.Text = "" Or Not IsNumeric(txtStockingRateTarget.Text) Then
            txtStockingRateTarget.SelectAll()
            error_Detail.SetError(txtStockingRateTarget, "Please enter a valid stocking rate target.")
            Return True
        End If

        Return False

    End Function

End Class
