' Handles evaluation choice, depth ordering of profile samples, and the save, print and upload
' buttons of the prelogged lab test order form. Evaluation choices travel as "text [id]" strings:
' listAssociatedEvaluations builds pipe-separated combo lists, getEvalIDFromRow parses the id back
' out, and validateEvaluation rejects barcoded rows whose choice is empty or has id 0. Every save
' button goes through SaveOnly, which calls saveDetail and then stores many field values as
' settings. Only after that succeeds does the button print, upload or close. The methods share
' form state such as m_labTestPreloggedUtil, m_paddock, m_organisation and m_sampleTypeID.
Imports SoilMate.LabTest

Partial Public Class frmDetailLabTestPrelogged2

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pairs any value with display text; ToString returns the text, so a list or combo holding
    ''' these items shows the text while the value stays available.
    ''' </summary>
    Public Class ValueAndText

#Region "Properties"
        Private _value As Object
        Private _text As String
#End Region

#Region "Constructors"
        Public Sub New(ByVal value As Object, ByVal text As String)
            _value = value
            _text = text
        End Sub
#End Region

#Region "Public"
        Public Property Value() As Object
            Get
                Return _value
            End Get
            Set(ByVal value As Object)
                _value = value
            End Set
        End Property

        Public Property Text() As String
            Get
                Return _text
            End Get
            Set(ByVal value As String)
                _text = value
            End Set
        End Property

        ''' <summary>
        ''' Override Me.ToString()
        ''' </summary>
        Public Overrides Function ToString() As String
            Return _text
        End Function
#End Region

    End Class

#Region "Enumerations"
    ''' <summary>
    ''' Crop type enumerations
    ''' </summary>
    Public Enum CROP_TYPE
        ''' <summary>
        ''' Values are given explicitly starting at 1, so no member equals 0, the value an enum
        ''' variable holds before it is assigned.
        ''' </summary>
        Grass = 1
        Legume = 2
        Horticulture = 3
    End Enum

    ''' <summary>
    ''' Crop class enumerations
    ''' </summary>
    Public Enum CROP_CLASS
        ''' <summary>
        ''' Numbered from 1 like CROP_TYPE, so a zero value matches no member.
        ''' </summary>
        CROP_REPLANT = 1
        CROP_RATOON = 2
        CROP_PLANT = 3
    End Enum
#End Region

#Region "Controls"
#End Region

#Region "Member Variables"
#End Region

#Region "Properties"

#End Region


    ''' <summary>
    ''' List the evaluations and evaluation ids associated with the user's enterprises in the format 'Evaluation Name [EvaluationID]|Evaluation2Name [EvaluationID]'
    ''' This string will be passed into the combobox list for simplicity
    ''' </summary>
    ''' <param name="defaultValue">Default value that will be placed in first position of the list. When set to empty string, nothing is added in front,
    ''' else, a | will be added after the defaultValue and the list of evaluations will follow</param>
    Private Function listAssociatedEvaluations(ByVal defaultValue As String) As String

        Dim output As String = ""

        ' The licence holds enterprise ids as one comma-separated string; splitting gives the set
        ' used to filter evaluation links.
        Dim userEnterprises() As String = Split(g_currentUserLicenceDetail.LicencedEnterprises, ",")

        ' Collects the ids of evaluations linked to any of the user's enterprises; an evaluation
        ' linked to several may appear more than once, which only affects the Contains test below.
        Dim enterprises As List(Of Integer) = (From x As Linq.EvaluationEnterprise In _smDB.EvaluationEnterprises
                                        Where userEnterprises.Contains(x.EnterpriseID)
                                        Select x.EvaluationID).ToList

        'Get the evaluation info, filtering on the following conditions:
        '1. Evaluation active
        '2. Assigned to one of user's enterprises
        Dim evaluationsList = (From x In _smDB.Evaluations
                               Where x.Active = True And enterprises.Contains(x.EvaluationID)
                               Order By x.EvaluationName
                               Select New With {.EvaluationID = x.EvaluationID, .EvaluationName = x.EvaluationName, .SampleTypeID = x.SampleTypeID}).ToList
        'filter to only the evaluations with correct sampletype id when on deep samples
        If m_sampleTypeID.HasValue Then
            ' Applied in memory after ToList, so the sample type filter runs on the already loaded
            ' active evaluations.
            evaluationsList = evaluationsList.Where(Function(x) x.SampleTypeID = m_sampleTypeID).ToList
        End If

        ' Builds "text [id]" entries joined by "|", e.g. evaluations B (5) and C (7) give "B [5]|C
        ' [7]"; getEvalIDFromRow relies on the id sitting in brackets at the end.
        For Each Evaluation In evaluationsList
            If output = "" Then
                output = Evaluation.EvaluationName & " [" & Evaluation.EvaluationID.ToString & "]"
            Else
                output = output & "|" & Evaluation.EvaluationName & " [" & Evaluation.EvaluationID.ToString & "]"
            End If
        Next

        'if default value is not empty, add it to the front of the string
        If defaultValue <> "" Then
            ' With default "A [3]" the result is "A [3]|B [5]|C [7]"; with no evaluations it is "A
            ' [3]|", and an empty default with no evaluations gives "".
            If output <> "" Then
                output = defaultValue & "|" & output
            Else
                output = defaultValue & "|"
            End If

        End If

        listAssociatedEvaluations = output

    End Function

    Private Function validateEvaluation() As Boolean

        ' Only rows that carry a barcode must have an evaluation; rows without one are skipped.
        For i As Integer = grid_Samples.Rows.Fixed To grid_Samples.Rows.Count - 1
            Dim row As C1.Win.C1FlexGrid.Row = grid_Samples.Rows(i)
            If row.Item("Barcode") <> "" Then
                ' An id of 0 in brackets marks "no evaluation", so any text containing "[0]" fails
                ' here as well as the exact placeholder.
                If row.Item("Evaluation") = "" OrElse row.Item("evaluation") = "<No Evaluation> [0]" OrElse
                    row.Item("Evaluation").ToString.Contains("[0]") Then
                    ' The error is attached to the whole grid and names the first failing barcode;
                    ' the loop stops there.
                    error_Detail.SetError(grid_Samples, "An evaluation must be selected for barcode " & row.Item("Barcode") & ".")
                    Return False
                End If
            End If
        Next

        ' Clears an error left by an earlier failed check once every barcoded row passes.
        error_Detail.SetError(grid_Samples, "")
        Return True

    End Function

    Private Sub setSelectedEvaluation(ByVal EvaluationID As Integer, ByVal Row As C1.Win.C1FlexGrid.Row)
        Dim selectedEvaluation As String = ""
        Dim data As New DataTable
        ' Looks up the given evaluation so it can be placed first in this row's combo list.
        data = m_dataUtil.getData("Evaluation", "EvaluationID", EvaluationID)
        If data IsNot Nothing Then
            ' Builds the leading entry from columns 2 and 0 of the first returned row, in the same
            ' "text [id]" shape as the other entries; if no table comes back the list has no
            ' leading entry.
            selectedEvaluation = data.Rows(0)(2).ToString & " [" & data.Rows(0)(0).ToString & "]"
        End If
        Row.Item("Evaluation").ComboList = listAssociatedEvaluations(selectedEvaluation)
    End Sub
    Private Sub autoReorderSamples()
        ' Commits any value still being edited so the comparisons below see the new depth.
        Me.grid_Samples.FinishEditing()
        Dim i As Integer = 0
        Dim j As Integer = 0


        Dim compareVal As Decimal? = Nothing
        ' For each row with a depth, rows below it that have a smaller SampleDepthFrom are moved
        ' up to its position. E.g. depths 30, 10, 20: row 10 moves up giving 10, 30, 20, then at
        ' the next position 20 moves up giving 10, 20, 30.
        For i = Me.grid_Samples.Rows.Fixed To Me.grid_Samples.Rows.Count - 1
            Dim row = Me.grid_Samples.Rows(i)
            compareVal = row.Item("SampleDepthFrom")
            If compareVal IsNot Nothing Then
                ' The last row has nothing below it to compare with.
                If i + 1 > Me.grid_Samples.Rows.Count - 1 Then
                    Exit For
                End If

                'look below per iteration, to see if there is a sample which has a lower SampleDepthFrom relative to current row
                For j = i + 1 To Me.grid_Samples.Rows.Count - 1
                    Dim rowCmp = Me.grid_Samples.Rows(j)
                    ' Rows with no depth are never moved by this pass.
                    If rowCmp.Item("SampleDepthFrom") IsNot Nothing Then
                        If compareVal > rowCmp.Item("SampleDepthFrom") Then
                            Me.grid_Samples.Rows.MoveRange(j, 1, i)
                            ' rowCmp still refers to the moved row, so the comparison value
                            ' becomes the new smallest depth now at position i.
                            compareVal = rowCmp.Item("SampleDepthFrom")
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    Private Sub setMainEvaluation(ByVal Row As C1.Win.C1FlexGrid.Row, ByVal isSurface As Boolean, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)

        If Row.Item("Evaluation") <> "" Then
            ' Yields Nothing for an empty choice or id 0, in which case nothing below runs.
            Dim EvaluationID = getEvalIDFromRow(Row.Item("Evaluation"))
            If EvaluationID.HasValue = True Then
                Dim yield = (From x In _smDB.Evaluations
                                          Where x.EvaluationID = EvaluationID
                                          Select x.TypicalYield).FirstOrDefault

                ' TypicalYield is copied only when the evaluation defines one, so an existing
                ' value is kept otherwise.
                If yield IsNot Nothing Then Row.Item("TypicalYield") = yield

                ' Profile rows open the parameter form for the samples grid and are then re-sorted
                ' by depth; the surface sample uses its own grid and is not reordered.
                If Not isSurface Then
                    showEvalParamForm(grid_Samples, e, False)
                    autoReorderSamples()
                Else
                    showEvalParamForm(grid_SurfaceSample, e, False)
                End If
            End If
        End If


    End Sub
    Private Function getEvalIDFromRow(ByVal rowString As String) As Integer?
        getEvalIDFromRow = Nothing
        Dim [partial] As String = ""
        If rowString <> "" Then
            If rowString.Length > 0 Then
                ' Takes the text between "[" and the final character, so it assumes the string
                ' ends with "]". E.g. "Loam [12]": "[" is at 5, length 9, Substring(6, 2) gives
                ' "12".
                [partial] = rowString.Substring(rowString.IndexOf("[") + 1, rowString.Length - rowString.IndexOf("[") - 2)
                If [partial] <> "" And [partial] <> "0" Then
                    ' The digit string is converted to Integer on return; an empty or "0" id
                    ' leaves the result Nothing.
                    Return [partial]
                End If
            End If
        End If
    End Function
    Private Function SaveOnly() As Boolean
        ' Stays False on the failure path, which only shows the error message.
        SaveOnly = False

        If saveDetail() Then
            'save a setting as last PO number used
            Dim sample As C1.Win.C1FlexGrid.Row = grid_SurfaceSample.Rows(grid_SurfaceSample.Rows.Fixed)

            ' SaveSetting stores each value under the application title and this form's name, so
            ' the next order opened in this form can use them as defaults.
            SaveSetting(ApplicationTitle, Me.Name, "LastPONumberUsed", txtPurchaseOrderNo.Text)
            SaveSetting(ApplicationTitle, Me.Name, "LastLabID", Data.DataUtil.comboValue(cboLaboratory) & "")
            SaveSetting(ApplicationTitle, Me.Name, "LastTestTypeID", getProductID(sample.Item("Product")) & "")
            If date_GrainPlantingDate.ValueObject IsNot Nothing Then SaveSetting(ApplicationTitle, Me.Name, "LastGrainPlantingDate", date_GrainPlantingDate.Value)
            If date_GrainHarvestDate.ValueObject IsNot Nothing Then SaveSetting(ApplicationTitle, Me.Name, "LastGrainHarvestDate", date_GrainHarvestDate.Value)
            If date_SampleDateTime.ValueObject IsNot Nothing Then SaveSetting(ApplicationTitle, Me.Name, "LastSamplingDate", date_SampleDateTime.Value)
            If (sample.Item("SampleDepthFrom") IsNot Nothing) Then SaveSetting(ApplicationTitle, Me.Name, "SampleDepthFrom", sample.Item("SampleDepthFrom"))
            If (sample.Item("SampleDepthTo") IsNot Nothing) Then SaveSetting(ApplicationTitle, Me.Name, "SampleDepthTo", sample.Item("SampleDepthTo"))
            If (sample.Item("BulkDensity") IsNot Nothing) Then SaveSetting(ApplicationTitle, Me.Name, "BulkDensity", sample.Item("BulkDensity"))
            If (sample.Item("Evaluation") IsNot Nothing) Then
                ' Uses the same "no evaluation" tests as validateEvaluation, so .Value is only
                ' read when an id in brackets other than 0 is present.
                If sample.Item("Evaluation") <> "" And sample.Item("evaluation") <> "<No Evaluation> [0]" And Not sample.Item("Evaluation").ToString.Contains("[0]") Then
                    SaveSetting(ApplicationTitle, Me.Name, "EvaluationID", getEvalIDFromRow(sample.Item("Evaluation")).Value)
                End If
            End If
            If m_paddockSection IsNot Nothing Then SaveSetting(ApplicationTitle, Me.Name, "PaddockSectionID", m_paddockSection.ID)
            SaveSetting(ApplicationTitle, Me.Name, "PaddockID", m_paddock.ID)                      'store current sampled paddock ID
            SaveSetting(ApplicationTitle, Me.Name, "FarmID", m_paddock.FarmID)                     'store current farmID (for default values)
            SaveSetting(ApplicationTitle, Me.Name, "OrganisationID", m_organisation.ID)         'store current organisationID (for default values)
            SaveSetting(ApplicationTitle, Me.Name, "Latitude", text_LatitudeGPS.Text)
            SaveSetting(ApplicationTitle, Me.Name, "Longitude", text_LongitudeGPS.Text)
            SaveSetting(ApplicationTitle, Me.Name, "Zone", text_EastingNorthingZone.Text)
            SaveSetting(ApplicationTitle, Me.Name, "SeasonYear", text_GrowingSeasonYear.Text)
            SaveSetting(ApplicationTitle, Me.Name, "Season", Data.DataUtil.comboValue(combo_GrowingSeasonSeason))
            ' A combo with no selection can report Nothing or DBNull; both are skipped so no empty
            ' texture is stored.
            If combo_SoilTexture.SelectedValue IsNot Nothing Then
                If combo_SoilTexture.SelectedValue IsNot DBNull.Value Then
                    SaveSetting(ApplicationTitle, Me.Name, "SoilTexture", Data.DataUtil.comboValue(combo_SoilTexture))
                End If
            End If
            SaveSetting(ApplicationTitle, Me.Name, "CropInfo", txtCropInfo.Text)
            SaveAssociatedProfileSetting(grid_Samples)
            Return True
        Else
            ' Callers show their own failure message afterwards, so the user sees two messages on
            ' a failed save.
            MsgBox("Error updating details" & vbNewLine & "Error: " & m_lastError)
        End If

    End Function

    Private Sub createSMWPO()
        Try
            ' Runs after the local save; if the web call throws, the local record remains saved
            ' and only this message is shown.
            m_labTestPreloggedUtil.LabTestPrelogged.CreateSoilMateWebPO(m_labTestPreloggedUtil.LabTestPrelogged.ID)
        Catch ex As Exception
            MsgBox("Could not connect to the DaltaRex Web services, please try again later.", MsgBoxStyle.Critical, "Save Sample Online")
        End Try
    End Sub
#Region "Print"
    Private Sub printSIFSOF()
        Dim labTestPrelogged2ID As Integer? = Nothing
        ' The id is captured before the form closes and the utility object is replaced, since both
        ' are needed to reopen the record.
        labTestPrelogged2ID = m_labTestPreloggedUtil.LabTestPrelogged.ID
        LabTestPreloggedUtil.PrintSIFSOF(labTestPrelogged2ID, True)

        Me.Close()
        m_labTestPreloggedUtil = New LabTestPreloggedUtil
        ' Reloads the saved record in edit mode into a fresh utility; if loading fails no new form
        ' is opened.
        If Not m_labTestPreloggedUtil.LoadLabTestPrelogged(Data.EditModes.Edit, labTestPrelogged2ID, Nothing, True, False) Then
            Exit Sub
        End If

        Dim labTestPrelogged2 As frmDetailLabTestPrelogged2 = New frmDetailLabTestPrelogged2(m_labTestPreloggedUtil)
        labTestPrelogged2.Show()
        ' The reopened form is sent behind other windows, so the printed output is shown in front
        ' of it.
        labTestPrelogged2.SendToBack()
    End Sub
#End Region

#Region "Save Buttons"
    Private Sub btnSaveDraft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveDraft.Click
        If SaveOnly() Then
            ' Setting DialogResult closes a modal form by itself; a non-modeless form is closed
            ' explicitly below.
            Me.DialogResult = DialogResult.OK
            If Me.Modal = False Then
                Me.Close()
            End If
        Else
            MsgBox("Failed to save order detail.", MsgBoxStyle.Critical, "Order")
        End If
    End Sub
#Region "Print"
    Private Sub button_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Print.Click
        If SaveOnly() Then
            ' Printing happens only after a successful save, so the printed forms reflect the
            ' stored record.
            printSIFSOF()
            Me.DialogResult = DialogResult.OK
            If Me.Modal = False Then
                Me.Close()
            End If
        Else
            MsgBox("Failed to save order detail.", MsgBoxStyle.Critical, "Order")
        End If
    End Sub
#End Region
    Private Sub btnSaveUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveUpload.Click
        If SaveOnly() Then
            ' Uploading happens only after a successful local save; an upload failure does not
            ' stop the form from closing.
            createSMWPO()
            Me.DialogResult = DialogResult.OK
            If Me.Modal = False Then
                Me.Close()
            End If
        Else
            MsgBox("Failed to save order detail.", MsgBoxStyle.Critical, "Order")
        End If
    End Sub
#End Region


    Private Sub closeOrder()
        ' The form closes only on Yes; No leaves it open with unsaved edits still in place.
        If (MsgBox("Proceed to close the Order form?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Order") = MsgBoxResult.Yes) Then
            Me.Close()
        End If
    End Sub

    Private Sub btnCloseForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCloseForm.Click
        closeOrder()
    End Sub

End Class
