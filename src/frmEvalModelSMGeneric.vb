' Lets the user edit sodium base saturation, exchangeable hydrogen, comments and a grid of base
' fertilisers for the first evaluation in a recommendation collection, then outputs, prints,
' exports or emails it. On load the fertiliser grid is filled from blends saved in the database
' for the recommendation, or from a fresh model calculation when none are saved yet. Every action
' first runs saveDetail, which validates both percentages, copies the inputs onto the SoilMate
' recommendation, rebuilds the model's base fertiliser list from the grid and replaces the saved
' blend rows. Editing any grid cell recalculates the kg per tonne and element columns from the
' application rates.
Imports System.Windows.Forms
Imports System.IO
Imports System.Xml.XPath
Imports System.Xml.Linq


Public Class frmEvalModelSMGeneric

    ''' <summary>
    ''' Owner of the evaluation being edited; item 0 supplies both the evaluation and the generic
    ''' model, so the collection must hold at least one item.
    ''' </summary>
    Private m_localRecommendationEvaluationCollection As Recommendation.localRecommendationEvaluationCollection
    ''' <summary>
    ''' Passed unchanged to the printed and emailed report.
    ''' </summary>
    Private m_scenario As Integer
    Private m_localRecommendation As Recommendation.localRecommendation
    Private m_localRecommendationEvaluation As Recommendation.localRecommendationEvaluation
    Private m_localRecommendationSoilMate As Recommendation.localRecommendationSoilMate
    Private m_evaluationModelSMNPlanNGrain As EvaluationModel.EvaluationModelSMNPlanNGrain
    ''' <summary>
    ''' Model taken from item 0's Extra; the grid is written into its BaseFertiliserCollection on
    ''' every save, and it supplies comments and output properties.
    ''' </summary>
    Private m_evaluationModelSMGeneric As EvaluationModel.EvaluationModelSMSoilGeneric
    Private m_location As Data.Location
    ''' <summary>
    ''' Set only when the SoilMate recommendation carries a soil ID, otherwise left Nothing.
    ''' </summary>
    Private m_locationSoilID As Integer?
    ''' <summary>
    ''' Reason for the last failed save, shown by the Close button.
    ''' </summary>
    Private m_lastError As String
    Private m_dataUtil As New Data.DataUtil
    Private m_tmpNTE As String
    Private m_tmpNTELow As String
    Private m_tmpNTEHigh As String
    Private m_tmpHI As String

    Public Sub New(ByVal localRecommendationEvaluationCollection As Recommendation.localRecommendationEvaluationCollection, ByVal scenario As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.Icon = g_iconRecommendation

        'add any initialization after the InitializeComponent() call.
        m_localRecommendationEvaluationCollection = localRecommendationEvaluationCollection
        m_scenario = scenario
        m_localRecommendation = m_localRecommendationEvaluationCollection.localRecommendation
        m_localRecommendationSoilMate = m_localRecommendation.localRecommendationSoilMate
        m_localRecommendationEvaluation = m_localRecommendationEvaluationCollection.Item(0)
        ' Both this model and the evaluation above come from the same first item, so they stay in
        ' step.
        m_evaluationModelSMGeneric = m_localRecommendationEvaluationCollection.Item(0).Extra.EvaluationModelSMSoilGeneric
        m_location = Nothing
        m_locationSoilID = Nothing

        ' A soil ID takes precedence: the location is loaded and the soil ID kept; with only a
        ' location ID the location is loaded and the soil ID stays Nothing; with neither, both
        ' stay Nothing.
        If Not m_localRecommendationSoilMate.LocationSoilID Is Nothing Then
            m_location = New Data.Location
            m_location.loadDetail(Data.EditModes.Edit, m_localRecommendationSoilMate.LocationID)
            m_locationSoilID = m_localRecommendationSoilMate.LocationSoilID
        ElseIf Not m_localRecommendationSoilMate.LocationID Is Nothing Then
            m_location = New Data.Location
            m_location.loadDetail(Data.EditModes.Edit, m_localRecommendationSoilMate.LocationID)
        End If
    End Sub

    Private Sub frmEvalModelSMGeneric_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The window title is built from a reference table lookup rather than hard coded.
        Me.Text = "Evaluation Model: " & m_dataUtil.getRefText("Ref_EvalModel", 21)
        displayDetail()
    End Sub

    Private Sub button_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Close.Click
        ' The dialog closes with OK only after a successful save; a failed save keeps the form
        ' open and reports m_lastError.
        If saveDetail(False) Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            ' When shown modally, setting DialogResult already closes the form, so Close is only
            ' needed for a modeless form.
            If Not Me.Modal Then Me.Close()
        Else
            MsgBox("Error updating details" & vbCrLf & "Error: " & m_lastError)
        End If
    End Sub

    Private Sub button_Calculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Calculate.Click
        ' Saving first rebuilds the model's base fertiliser list from the grid, so the model holds
        ' the user's current rows when calculateModel runs.
        If saveDetail(False) Then
            m_evaluationModelSMGeneric.calculateModel()
            displayEvalModelProperties()
        End If
    End Sub

    Private Sub button_Preview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Preview.Click
        ' Preview and Export take the same path: save, then build the spreadsheet report from the
        ' first evaluation in the collection.
        If saveDetail(True) Then
            Dim report As xlsReport_Generic_MISARA
            Try
                Cursor = Cursors.WaitCursor
                report = New xlsReport_Generic_MISARA
                report.GenerateReport(m_localRecommendationEvaluationCollection(0), True)
            Catch ex As Exception
                MsgBox("Error occured trying to launch report: " & ex.Message, MsgBoxStyle.OkOnly, "Project Error")
            Finally
                Cursor = Cursors.Default
                ' The cursor is reset in Finally so an error in the report does not leave the wait
                ' cursor showing.
                report = Nothing
            End Try
        End If
    End Sub
    Private Sub button_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Print.Click
        If saveDetail(True) Then
            Dim report As rptNPlanNGrain
            Try
                Cursor = Cursors.WaitCursor
                ' The printed report is built from the whole collection and the scenario, unlike
                ' the spreadsheet report, which takes only item 0.
                report = New rptNPlanNGrain(m_localRecommendationEvaluationCollection, m_scenario)
                report.Run(False)
                report.Document.Print(True, False)
            Catch ex As Exception
                MsgBox("Error printing report: " & ex.Message)
            Finally
                report = Nothing
                Cursor = Cursors.Default
            End Try
        End If
    End Sub
    Private Sub button_Export_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Export.Click
        If saveDetail(True) Then
            Dim report As xlsReport_Generic_MISARA
            Try
                Cursor = Cursors.WaitCursor
                report = New xlsReport_Generic_MISARA
                report.GenerateReport(m_localRecommendationEvaluationCollection(0), True)
            Catch ex As Exception
                MsgBox("Error occured trying to launch report: " & ex.Message, MsgBoxStyle.OkOnly, "Project Error")
            Finally
                Cursor = Cursors.Default
                report = Nothing
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Renders the printable report to a temporary PDF, hands it to the email helper as Report.pdf,
    ''' then deletes the file whether or not sending worked. Unlike the other output buttons, it
    ''' does not save first.
    ''' </summary>
    Private Sub button_Email_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Email.Click

        Dim strFileName As String
        Dim report As rptNPlanNGrain
        Dim pdf As New DataDynamics.ActiveReports.Export.Pdf.PdfExport

        ' GetTempFileName creates an empty file with a unique name; its name is reused with a .pdf
        ' extension and the placeholder is then deleted.
        Dim strTempFile As String = Path.GetTempFileName
        ' GetTempFileName already returns a full path, so Combine returns it unchanged and only
        ' the extension changes.
        strFileName = Path.ChangeExtension(Path.Combine(Path.GetTempPath, strTempFile), ".pdf")
        File.Delete(strTempFile)

        Try
            report = New rptNPlanNGrain(m_localRecommendationEvaluationCollection, m_scenario)
            report.Run(False)

            pdf.Version = CType(2, DataDynamics.ActiveReports.Export.Pdf.PdfVersion)
            pdf.Export(report.Document, strFileName)

            pdf = Nothing

        Catch ex As Exception
            MsgBox("Error exporting PDF file - " & ex.Message)
            ' A failed export returns here, so no email is attempted; the Finally block still runs
            ' first.
            Return
        Finally
            report = Nothing
            pdf = Nothing
        End Try

        Try
            SoilMate.Email.SendEmail(strFileName, "Report.pdf", "", "Report PDF")
        Catch ex As Exception
            MsgBox("Error Sending Email - " & ex.Message)
        Finally
            ' Errors deleting the temporary PDF are swallowed so they cannot hide the result of
            ' the send.
            Try
                File.Delete(strFileName)
            Catch
            End Try
        End Try


    End Sub


    Private Sub TabItem_Outputs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabItem_Outputs.Click
        ' The outputs tab shows only what the model holds after the inputs are saved; if
        ' validation fails, the grid is left as it was.
        If saveDetail(False) Then
            displayEvalModelProperties()
        End If
    End Sub

    ''' <summary>
    ''' Always opens on the first tab; the two text boxes show the stored percentages and the lab
    ''' results grid is filled by the recommendation itself.
    ''' </summary>
    Private Sub displayDetail()
        TabControl_Main.SelectedTabIndex = 0
        text_SodiumBaseSaturation.Text = m_localRecommendationSoilMate.SodiumBaseSatPct
        text_ExchangeableHyrdrogen.Text = m_localRecommendationSoilMate.ExchHPct
        m_localRecommendationSoilMate.displayLabResults(grid_LabResults)
        displayBaseFertilisers()
    End Sub
    Private Sub displayBaseFertilisers()
        Dim drcoll As List(Of SoilMate.Linq.RecommendationBlendGeneric)
        Dim db As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)

        ' Blends are stored against the parent recommendation ID, found from the SoilMate record;
        ' with no match FirstOrDefault gives the default value, and the blend query then matches
        ' on that.
        Dim idRecommendationNPlanNGrain = (From x In db.RecommendationSoilMates
                         Where x.RecommendationSoilMateID = m_localRecommendationSoilMate.RecommendationSoilMateID
                         Select x.RecommendationID).FirstOrDefault()

        drcoll = (From x In db.RecommendationBlendGenerics
             Where x.RecommendationID = idRecommendationNPlanNGrain
              Select x).ToList()

        'If there are no recommendation blends yet, run the recommendation and display the results
        If drcoll.Count() <= 0 Then
            Dim baseFertiliserCollection As New List(Of GenericBaseFertiliser)


            'calculate model, get collection of base fertilisers, populate grid with results
            m_evaluationModelSMGeneric.calculateModel()
            baseFertiliserCollection = m_evaluationModelSMGeneric.BaseFertiliserCollection
            grid_Recommendation.Rows.Count = grid_Recommendation.Rows.Fixed + baseFertiliserCollection.Count
            Dim r As Integer = grid_Recommendation.Rows.Fixed
            For Each fert As GenericBaseFertiliser In baseFertiliserCollection
                grid_Recommendation(r, "baseFertiliser") = fert.BaseFertiliser
                grid_Recommendation(r, "apply") = fert.ApplicationRate
                grid_Recommendation(r, "kgTonne") = Format(fert.KgTon, "##,###.#0")
                ' The model keeps the element share as a fraction, so it is multiplied by 100 for
                ' display; saveBaseFertilisers divides it back.
                grid_Recommendation(r, "pctElement") = Format(fert.PctElementBase * 100, "##,###.#0")
                grid_Recommendation(r, "costPerTonne") = fert.Cost
                grid_Recommendation(r, "pctFactor") = fert.PctFactor
                r += 1
            Next

        Else 'get saved blends and results

            grid_Recommendation.Rows.Count = grid_Recommendation.Rows.Fixed + drcoll.Count()
            Dim r As Integer = grid_Recommendation.Rows.Fixed
            ' Despite its name this is a Decimal total of all saved application rates, needed
            ' before any row's kg per tonne can be worked out.
            Dim intAppRate As Decimal = 0
            For Each fert In drcoll
                intAppRate = intAppRate + CType(fert.ApplicationRate, Decimal)
            Next

            For Each p In drcoll
                grid_Recommendation(r, "baseFertiliser") = p.BaseFertiliser
                grid_Recommendation(r, "apply") = p.ApplicationRate
                ' Kg per tonne is each blend's share of the total rate scaled to 1000; for rates
                ' 300 and 200 the total is 500, giving 600 and 400.
                grid_Recommendation(r, "kgTonne") = Format(getKgTonne(p.ApplicationRate, intAppRate), "##,###.#0")
                ' Saved ElementBase is already a percentage, so unlike the model branch it is
                ' shown without scaling.
                grid_Recommendation(r, "pctElement") = Format(p.ElementBase, "##,###.#0")
                grid_Recommendation(r, "costPerTonne") = p.Cost
                grid_Recommendation(r, "pctFactor") = p.PctFactor
                r += 1
            Next

        End If
        ' Comments already saved on the recommendation win over the model's comments; a Nothing
        ' value compares equal to "" in VB, so it also falls back to the model.
        If m_localRecommendationSoilMate.Comments <> "" Then
            text_comments.Text = m_localRecommendationSoilMate.Comments
        Else
            text_comments.Text = m_evaluationModelSMGeneric.Comments
        End If

    End Sub
    ''' <summary>
    ''' Returns AppRate scaled to a 1000 kg tonne; when the total is zero the function is never
    ''' assigned and returns the Decimal default, 0.
    ''' </summary>
    Private Function getKgTonne(ByVal AppRate As Decimal, ByVal AppRateTotal As Decimal) As Decimal
        If AppRateTotal <> 0 Then
            getKgTonne = AppRate * (1000 / AppRateTotal)
        End If
    End Function

    Private Sub displayEvalModelProperties()
        'List the input parameters and calculation results
        Dim listEvalModelProperties As List(Of EvalModelProperty)
        ' One grid row per property the model reports, showing property, value and units in the
        ' model's order.
        listEvalModelProperties = m_evaluationModelSMGeneric.getProperties()

        grdModel.Rows.Count = grdModel.Rows.Fixed + listEvalModelProperties.Count
        Dim r As Integer = grdModel.Rows.Fixed
        For Each ep As EvalModelProperty In listEvalModelProperties
            grdModel(r, "Property") = ep.Property
            grdModel(r, "Value") = ep.Value
            grdModel(r, "Units") = ep.Units
            r += 1
        Next
    End Sub
    Private Function saveDetail(ByVal IsPrint As Boolean) As Boolean
        Dim blnError As Boolean = False

        ' Or rather than OrElse makes both validators run, so both fields get their error markers
        ' in one pass.
        blnError = blnError Or (Not validateSodiumBaseSat())
        blnError = blnError Or (Not validateExchH())

        If blnError Then
            m_lastError = "Validation errors"
            Return False
        End If

        ' The text boxes have passed validation, so they convert to decimals; the values are
        ' written onto the recommendation before the blends are saved.
        m_localRecommendationSoilMate.SodiumBaseSatPct = Data.DataUtil.convToNullableDecimal(text_SodiumBaseSaturation.Text)
        m_localRecommendationSoilMate.ExchHPct = Data.DataUtil.convToNullableDecimal(text_ExchangeableHyrdrogen.Text)
        m_localRecommendationSoilMate.Comments = text_comments.Text
        ' Every successful save also rewrites the blend rows in the database, including saves made
        ' only to calculate or show outputs.
        saveBaseFertilisers()
        Return True
    End Function
    Private Sub saveBaseFertilisers()
        Dim drnewrecblendcoll As IQueryable(Of SoilMate.Linq.RecommendationBlendGeneric)
        Dim db As SoilMate.Linq.SoilMate_LinqDataContext
        Dim r As Integer
        Dim intRecNum As Integer

        Dim baseFertiliserCollection As New List(Of GenericBaseFertiliser)

        Dim bf As GenericBaseFertiliser

        r = grid_Recommendation.Rows.Fixed

        ' Cleared first so repeated saves do not append the same grid rows to the model again.
        m_evaluationModelSMGeneric.BaseFertiliserCollection.Clear()

        'get all the results out of the grid
        Dim row As C1.Win.C1FlexGrid.Row

        ' Only rows below the fixed header rows hold fertilisers.
        For i As Integer = r To grid_Recommendation.Rows.Count - 1
            row = grid_Recommendation.Rows(i)

            bf = New GenericBaseFertiliser
            With bf
                .BaseFertiliser = row("baseFertiliser")
                .ApplicationRate = row("apply")
                .KgTon = row("kgTonne")
                ' The grid shows the element as a percentage; the model stores it as a fraction,
                ' so 46 in the grid becomes 0.46.
                .PctElementBase = row("pctElement") / 100
                .Cost = row("costPerTonne")
                .PctFactor = row("pctFactor")
            End With
            m_evaluationModelSMGeneric.BaseFertiliserCollection.Add(bf)

        Next

        db = New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)

        ' Same lookup as displayBaseFertilisers, so saved blends are found again on the next load.
        intRecNum = (From x In db.RecommendationSoilMates
                                       Where x.RecommendationSoilMateID = Me.m_localRecommendationSoilMate.RecommendationSoilMateID
                                       Select x.RecommendationID).FirstOrDefault


        drnewrecblendcoll = (From x In db.RecommendationBlendGenerics
                                         Where x.RecommendationID = intRecNum
                                         Select x)


        If Not drnewrecblendcoll Is Nothing Then
            ' Existing blends for this recommendation are removed and committed before the new set
            ' is inserted, so the database ends up holding exactly the grid's rows.
            db.RecommendationBlendGenerics.DeleteAllOnSubmit(drnewrecblendcoll)
            db.SubmitChanges()
        End If

        For Each bf In m_evaluationModelSMGeneric.BaseFertiliserCollection
            Dim drrecblend As New SoilMate.Linq.RecommendationBlendGeneric
            With drrecblend
                .RecommendationID = intRecNum
                .BaseFertiliser = bf.BaseFertiliser
                .ApplicationRate = bf.ApplicationRate
                .Cost = bf.Cost
                ' Converted back to a percentage so the stored value matches what the saved-blend
                ' branch of displayBaseFertilisers displays unscaled.
                .ElementBase = bf.PctElementBase * 100
                .PctFactor = bf.PctFactor
            End With
            db.RecommendationBlendGenerics.InsertOnSubmit(drrecblend)
        Next

        db.SubmitChanges()

        db = Nothing


    End Sub

    ''' <summary>
    ''' Accepts only text that validateDecimal passes and that lies between 0 and 100 inclusive; on
    ''' failure the text is selected for retyping and the error marker set.
    ''' </summary>
    Private Function validateSodiumBaseSat() As Boolean
        If Not m_dataUtil.validateDecimal(text_SodiumBaseSaturation.Text, False, True, True) Then
            text_SodiumBaseSaturation.SelectAll()
            error_Detail.SetError(text_SodiumBaseSaturation, "A valid Sodium Base Saturation % must be entered.")
            Return False
        End If
        If CType(text_SodiumBaseSaturation.Text, Decimal) < 0 Or CType(text_SodiumBaseSaturation.Text, Decimal) > 100 Then
            text_SodiumBaseSaturation.SelectAll()
            error_Detail.SetError(text_SodiumBaseSaturation, "Please enter a value between 1 and 100.")
            Return False
        End If
        ' An empty message clears any marker left by an earlier failed attempt.
        error_Detail.SetError(text_SodiumBaseSaturation, "")
        Return True

    End Function
    ''' <summary>
    ''' Same rule and error handling as validateSodiumBaseSat, applied to exchangeable hydrogen.
    ''' </summary>
    Private Function validateExchH() As Boolean
        If Not m_dataUtil.validateDecimal(text_ExchangeableHyrdrogen.Text, False, True, True) Then
            text_ExchangeableHyrdrogen.SelectAll()
            error_Detail.SetError(text_ExchangeableHyrdrogen, "A valid Exchangeable Hydrogen % must be entered.")
            Return False
        End If
        If CType(text_ExchangeableHyrdrogen.Text, Decimal) < 0 Or CType(text_ExchangeableHyrdrogen.Text, Decimal) > 100 Then
            text_ExchangeableHyrdrogen.SelectAll()
            error_Detail.SetError(text_ExchangeableHyrdrogen, "Please enter a value between 1 and 100.")
            Return False
        End If
        error_Detail.SetError(text_ExchangeableHyrdrogen, "")
        Return True

    End Function

    Private Sub text_Comments_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_comments.TextChanged

    End Sub

    ''' <summary>
    ''' Any edited cell, not only the rate column, triggers a full recalculation of the derived
    ''' columns.
    ''' </summary>
    Private Sub grid_Recommendation_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grid_Recommendation.AfterEdit
        recalcRates()
    End Sub

    ''' <summary>
    ''' Two passes are needed: the first totals every rate, since each row's derived values depend
    ''' on its share of that total.
    ''' </summary>
    Private Sub recalcRates()
        Dim totalRate As Double

        totalRate = 0
        For r As Integer = grid_Recommendation.Rows.Fixed To grid_Recommendation.Rows.Count - 1
            Dim row As C1.Win.C1FlexGrid.Row = grid_Recommendation.Rows(r)
            totalRate += row("apply")
        Next

        Dim totalPctElement As Double
        Dim kgTonne As Double
        Dim pctElement As Double

        totalPctElement = 0
        kgTonne = 0
        pctElement = 0
        For r As Integer = grid_Recommendation.Rows.Fixed To grid_Recommendation.Rows.Count - 1
            Dim row As C1.Win.C1FlexGrid.Row = grid_Recommendation.Rows(r)
            If totalRate <> 0 Then
                ' Kg per tonne is rounded to a whole number, for example 300 of a 500 total gives
                ' 600.
                kgTonne = Math.Round(row("apply") * (1000 / totalRate))
            Else
                kgTonne = 0
            End If
            totalPctElement += kgTonne
            ' Element is the row's rate share times its factor, rounded to 3 places: 300 of 500
            ' with factor 46 gives 27.6; a zero factor or zero total gives 0.
            If row("pctFactor") <> 0 AndAlso totalRate <> 0 Then
                pctElement = Math.Round((row("apply") / totalRate) * row("pctFactor"), 3)
            Else
                pctElement = 0
            End If
            row("kgTonne") = kgTonne
            row("pctElement") = pctElement
        Next
    End Sub
End Class
