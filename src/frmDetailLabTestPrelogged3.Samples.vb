' Manages an order's grid of prelogged lab-test samples: it adds a sample through a modal sample
' dialog, copies that sample's fields into the grid, deletes checked rows and saves the order.
' Sample records live in the shared array m_labTestPreloggedChild, next to the current
' m_labTestPreloggedUtil. The add handler needs SaveSample to run after the dialog returns OK, so
' that the array exists before the handler extends it. Helper functions build "name [id]"
' evaluation strings, check barcode uniqueness in a profile grid and check GPS coordinate text,
' reporting problems through the error_Detail provider. Saving runs saveDetail first and then,
' optionally, a web purchase-order call.
Imports SoilMate.Linq
Partial Public Class frmDetailLabTestPrelogged3
    Inherits System.Windows.Forms.Form

    Private Function validateGrowingSeasonSeason() As Boolean
        Return True
    End Function

    Private Function validateSampleDepthFrom() As Boolean
        Return True
    End Function

    Private Function validateSampleDepthTo() As Boolean
        Return True
    End Function

    Private Function validateGrainSampleDepthFrom() As Boolean
        Return True
    End Function

    Private Function validateGrainSampleDepthTo() As Boolean
        Return True
    End Function

    Private Function validateGrainBulkDensity() As Boolean
        Return True
    End Function

    Private Function validateGrainTargetYield() As Boolean
        Return True
    End Function

    Private Function validateGrainTargetProtein() As Boolean
        Return True
    End Function

    Private Function validateCottonSampleDepthFrom() As Boolean
        Return True
    End Function

    Private Function validateCottonSampleDepthTo() As Boolean
        Return True
    End Function

    Private Function validateCottonBulkDensity() As Boolean
        Return True
    End Function

    Private Function validateCottonTargetYield() As Boolean
        Return True
    End Function

    Private Function validateCottonNAppliedPreplant() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' On invalid text the control's contents are selected so the user can retype, and an error
    ''' message is attached to it. A valid value clears any earlier error by setting an empty
    ''' message. myObj is late bound, so it must expose Text and SelectAll.
    ''' </summary>
    Private Function validateGPSCoordinate(myObj As Object) As Boolean
        If m_dataUtil.validateDecimal(myObj.Text, True, True, True) = False Then
            myObj.SelectAll()
            error_Detail.SetError(myObj, "A valid coordinate must be entered.")
            Return False
        End If
        error_Detail.SetError(myObj, "")
        Return True
    End Function

    ''' <summary>
    ''' Walks every non-fixed row and remembers the first row index of each non-blank barcode in a
    ''' hashtable. Each later repeat has its Status cell set to Duplicate and adds a line to the
    ''' message. For example, barcodes A, B, A give the single message "Barcode 'A' is duplicated"
    ''' and flag only the third row. Blank barcodes are skipped and never count as duplicates.
    ''' </summary>
    Private Function validateBarcodes(grid_AssociatedProfile As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean
        Dim errMsg As String = Nothing
        Dim errSymbol As String = Nothing
        Dim htBarcodes As New Hashtable
        For i As Integer = grid_AssociatedProfile.Rows.Fixed To grid_AssociatedProfile.Rows.Count - 1
            Dim currentRow As C1.Win.C1FlexGrid.Row = grid_AssociatedProfile.Rows(i)
            Dim barcode As String = currentRow("BarCode")
            If Data.DataUtil.isBlank(barcode) = False Then
                If htBarcodes.ContainsKey(barcode) = True Then
                    ' errSymbol starts as Nothing, so the first message has no leading separator;
                    ' every later message is preceded by a newline.
                    errMsg &= errSymbol & "Barcode '" & barcode & "' is duplicated"
                    errSymbol = ControlChars.NewLine
                    currentRow("Status") = "Duplicate"
                Else
                    htBarcodes.Add(barcode, i)
                    ' Only the first occurrence of a barcode is passed to showBarcodeMatchRow;
                    ' duplicates are not.
                    showBarcodeMatchRow(currentRow)
                End If
            End If
        Next
        ' errMsg stays Nothing when no duplicate was found, which is what separates success from
        ' failure here.
        If errMsg IsNot Nothing Then
            error_Detail.SetError(grid_AssociatedProfile, errMsg)
            Return False
        End If

        error_Detail.SetError(grid_AssociatedProfile, "")
        Return True
    End Function
    ''' <summary>
    ''' Joins the integers with commas, so {3, 7, 12} becomes "3,7,12"; an empty list gives an empty
    ''' string.
    ''' </summary>
    Private Function JoinString(lstInt As List(Of Integer)) As String
        Dim lstString = lstInt.ConvertAll(Of String)(Function(i) i.ToString())
        Dim joinedString As String = String.Join(",", lstString.ToArray())
        Return joinedString
    End Function
    ''' <summary>
    ''' Returns "" for a null ID and the fixed text "&lt;No Evaluation&gt; [0]" for zero. Any other
    ''' ID gives "name [id]", built from the first row of the Evaluation lookup with column 2 as the
    ''' name and column 0 as the ID. This is the same "name [id]" shape that
    ''' listAssociatedEvaluations produces.
    ''' </summary>
    Private Function getEvaluation(ByVal EvaluationID As Nullable(Of Integer)) As String
        Dim result As String = ""

        If EvaluationID IsNot Nothing Then
            Select Case EvaluationID
                Case Is <> 0
                    Dim dt As DataTable = m_dataUtil.getData("Evaluation", "EvaluationID", CType(EvaluationID, Long))
                    ' A Nothing table leaves the result as an empty string.
                    If dt IsNot Nothing Then
                        result = dt.Rows(0).Item(2).ToString & " [" & dt.Rows(0).Item(0).ToString & "]"
                    End If
                Case Else
                    result = "<No Evaluation> [0]"
            End Select
        End If

        Return result
    End Function
    ''' <summary>
    ''' Builds a pipe-separated list of the active evaluations linked to any enterprise in the
    ''' user's licence, sorted by name and optionally narrowed to m_sampleTypeID. If defaultValue is
    ''' given, it goes in front. For example, the default "&lt;None&gt;" with evaluations A (4) and
    ''' B (9) gives "&lt;None&gt;|A [4]|B [9]". With no evaluations the result is "&lt;None&gt;|",
    ''' and with no default it is just the joined items.
    ''' </summary>
    Private Function listAssociatedEvaluations(ByVal defaultValue As String) As String
        Dim result As String = ""
        ' Enterprise IDs are matched as text against the pieces of the comma-split licence string.
        Dim limitToEnterprise() As String = Split(g_currentUserLicenceDetail.LicencedEnterprises, ",")
        Dim lstEnterpriseID As List(Of Integer) = (From x In _smDB.EvaluationEnterprises _
                                                   Where limitToEnterprise.Contains(CType(x.EnterpriseID, String)) _
                                                    Select x.EvaluationID).ToList()

        Dim dr = (From x In _smDB.Evaluations Where x.Active = True _
                            And lstEnterpriseID.Contains(x.EvaluationID) Order By x.EvaluationName _
                  )

        Dim lstTest = (From x In dr _
                       Select New With {Key .EvaluationID = x.EvaluationID, _
                                        Key .EvaluationName = x.EvaluationName, _
                                        Key .SampleTypeID = x.SampleTypeID}).ToList

        ' The sample-type filter runs in memory on the list that has already been read, not in the
        ' database query.
        If m_sampleTypeID IsNot Nothing Then
            lstTest = lstTest.Where(Function(x) x.SampleTypeID = m_sampleTypeID).ToList
        End If

        For Each a In lstTest
            If result = "" Then
                result = a.EvaluationName & " [" & a.EvaluationID.ToString & "]"
            Else
                result &= "|" & a.EvaluationName & " [" & a.EvaluationID.ToString & "]"
            End If
        Next

        If defaultValue <> "" Then
            If result <> "" Then
                result = defaultValue & "|" & result
            Else
                result = defaultValue & "|"
            End If
        End If

        Return result
    End Function

    Private Sub ButtonItem2_Click(sender As Object, e As EventArgs) Handles ButtonItem2.Click
        If cboLaboratory.SelectedValue Is DBNull.Value Then
            MsgBox("Please select a Laboratory first.", MsgBoxStyle.Critical, "Laboratory")
            cboLaboratory.Focus()
        Else
            ' An ID of 0 is treated as no laboratory chosen, the same as a DBNull value.
            If cboLaboratory.SelectedValue > 0 Then
                ' A fresh util in Add mode is handed to the dialog to fill in; it becomes the
                ' record for the new sample.
                Dim dr As DialogResult = DialogResult.None
                m_labTestPreloggedUtil = New SoilMate.LabTest.LabTestPreloggedUtil
                m_labTestPreloggedUtil.LoadLabTestPrelogged(Data.EditModes.Add, 0L, Nothing, True, False)

                ' The laboratory ID chosen on this form is passed to the sample dialog.
                Dim newForm As New frmDetailSample(m_labTestPreloggedUtil, True, False, Nothing, cboLaboratory.SelectedValue)
                dr = newForm.ShowDialog

                If dr = Windows.Forms.DialogResult.OK Then
                    'add new row
                    Dim isFirstSample As Boolean = m_labTestPreloggedChild Is Nothing
                    ' isFirstSample has to be captured before this call, because SaveSample
                    ' creates the array when it is Nothing.
                    SaveSample(newForm, True)

                    ' SaveSample creates m_labTestPreloggedChild with the first sample in it, so
                    ' only a later sample is appended here.
                    If Not isFirstSample Then
                    ' Grows the array by one: the items are copied out, the array is ReDimmed to
                    ' one more slot, and the items are copied back. For example, with Count 2,
                    ' ReDim(2) gives three slots, slots 0 and 1 get the old items, and slot 2 gets
                    ' the new util.
                    Dim x(m_labTestPreloggedChild.Count - 1) As LabTest.LabTestPreloggedUtil
                    Dim xCount As Integer = 0
                    For Each a In m_labTestPreloggedChild
                        x(xCount) = a
                        xCount += 1
                    Next
                    ReDim m_labTestPreloggedChild(x.Count)
                    xCount = 0
                    For Each a In x
                        m_labTestPreloggedChild(xCount) = a
                        xCount += 1
                    Next
                    m_labTestPreloggedChild(m_labTestPreloggedChild.Count - 1) = m_labTestPreloggedUtil
                    End If
                    'save row

                    m_labTestPreloggedUtil = New SoilMate.LabTest.LabTestPreloggedUtil
                    ' The util is then reloaded in Edit mode using the ID of the first child's
                    ' record, so later work edits that saved record rather than adding another.
                    m_labTestPreloggedUtil.LoadLabTestPrelogged(Data.EditModes.Edit, m_labTestPreloggedChild(0).LabTestPrelogged.ID, Nothing, True, False)

                End If
                newForm.Dispose()
            Else
                MsgBox("Please select a Laboratory first.", MsgBoxStyle.Critical, "Laboratory")
                cboLaboratory.Focus()
            End If

        End If
    End Sub
    ''' <summary>
    ''' For a new sample a grid row is appended; otherwise row myRow is overwritten, so myRow must
    ''' be supplied when isNew is False. The dialog's values are copied into the named columns, with
    ''' the product and evaluation turned into display text.
    ''' </summary>
    Private Sub SaveSample(myForm As frmDetailSample, isNew As Boolean, Optional myRow As Nullable(Of Integer) = Nothing)
        With grdSamples
            Dim currentRow As C1.Win.C1FlexGrid.Row
            If isNew Then
                .Rows.Add()
                currentRow = .Rows(.Rows.Count - 1)
            Else
                currentRow = .Rows(myRow)
            End If

            currentRow("barcode") = myForm.Barcode
            currentRow("paddock") = myForm.PaddockName
            currentRow("product") = getProductCode(myForm.TestTypeID)
            currentRow("sampleDate") = myForm.SamplingDate
            currentRow("evaluation") = getEvaluation(myForm.EvaluationID)
            currentRow("growingSeason") = myForm.GrowingSeason
            currentRow("growingYear") = myForm.GrowingYear
            currentRow("depthFrom") = myForm.SampleDepthFrom.ToString
            currentRow("depthTo") = myForm.SampleDepthTo.ToString
            currentRow("latitude") = myForm.LatitudeGPS
            currentRow("longitude") = myForm.LongitudeGPS
            currentRow("tradingName") = myForm.OrganisationName
            currentRow("farm") = myForm.FarmName

            ' ctr tracks the array index while the loop walks the children, so the matching slot
            ' can be replaced.
            Dim ctr As Integer = 0
            ' The first sample creates a one-slot array holding the current util. Later calls
            ' replace any child whose barcode equals this row's barcode. A newly added barcode has
            ' no match here, and ButtonItem2_Click appends it afterwards.
            If m_labTestPreloggedChild Is Nothing Then
                ReDim m_labTestPreloggedChild(0)
                m_labTestPreloggedChild(0) = m_labTestPreloggedUtil
            Else
                For Each x As LabTest.LabTestPreloggedUtil In m_labTestPreloggedChild
                    If x.LabTestPrelogged.Barcode = currentRow("barcode") Then
                        m_labTestPreloggedChild(ctr) = m_labTestPreloggedUtil
                    End If
                    ctr += 1
                Next
            End If
        End With
    End Sub

    Private Sub ButtonItem1_Click(sender As Object, e As EventArgs) Handles ButtonItem1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' First checks that at least one data row is ticked, then asks for confirmation, and then
    ''' removes the samples.
    ''' </summary>
    Private Sub ebgButtonDelete_Click(sender As Object, e As EventArgs) Handles ebgButtonDelete.Click
        Dim boolSelected As Boolean = False
        For Each dr As C1.Win.C1FlexGrid.Row In grdSamples.Rows
            ' Index 0 is the header row, so it is skipped.
            If dr.Index > 0 Then
                If CType(dr("delete"), Boolean) = True Then
                    boolSelected = True
                    Exit For
                End If
            End If
        Next
        If boolSelected = False Then
            MsgBox("No selection was made, please check at least one sample to delete.", MsgBoxStyle.Critical)
        Else
            Select Case MsgBox("Proceed to delete selected test(s)?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Delete")
                Case MsgBoxResult.Yes
                    Dim selCount As Integer = 0
                    For Each dr As C1.Win.C1FlexGrid.Row In grdSamples.Rows
                        ' selCount counts the rows visited, so the first row, the header, is
                        ' skipped.
                        If selCount > 0 Then
                            If dr("delete") = True Then
                                'do not change code order
                                Dim errMsg As String = removeSample(dr("barcode"))

                                If errMsg <> "" Then
                                    MsgBox("Could not remove sample " & dr("barcode") & " : " & errMsg, MsgBoxStyle.Critical)
                                Else 'flag for deletion
                                    ' Row selection marks the rows to remove. They are removed in
                                    ' the second loop so that the grid's row collection is not
                                    ' changed while the first loop enumerates it.
                                    dr.Selected = True
                                End If
                            End If
                        End If
                        selCount += 1
                    Next
                    ' Only rows whose removeSample call returned an empty message were selected,
                    ' so samples that failed to remove stay in the grid.
                    For Each dr As C1.Win.C1FlexGrid.Row In grdSamples.Rows.Selected
                        grdSamples.Rows.Remove(dr)
                    Next
            End Select
        End If
    End Sub

    Private Sub ebgButtonSaveChanges_Click(sender As Object, e As EventArgs) Handles ebgButtonSaveChanges.Click
        saveOrder(False) 'true = to save to web; false = do not save to web
    End Sub
    ''' <summary>
    ''' If saveDetail fails, the order is not treated as saved and the error text in m_lastError is
    ''' shown. If the web call fails, only a message is shown: the order still counts as saved and
    ''' DialogResult is set to OK.
    ''' </summary>
    Private Sub saveOrder(Optional saveToWeb As Boolean = True)
        If saveDetail() = True Then
            If saveToWeb = True Then
                Try
                    m_labTestPreloggedUtil.LabTestPrelogged.CreateSoilMateWebPO(m_labTestPreloggedUtil.LabTestPrelogged.ID)
                Catch ex As Exception
                    MsgBox("Could not connect to the Contoso Web services, please try again later.", MsgBoxStyle.Critical, "Save Sample Online")
                End Try
            End If
            Me.DialogResult = DialogResult.OK
            MsgBox("Order successfully saved.", MsgBoxStyle.Information, "Order")
            ' A modal form closes when its DialogResult is set. A non-modal form has to be closed
            ' explicitly.
            If Me.Modal = False Then
                Me.Close()
            End If
        Else
            MsgBox("An error was encountered saving the order : " & vbNewLine & "Error: " & m_lastError)
        End If
    End Sub
    Private Sub closeOrder()
        ' Closes the form only after the user confirms with Yes.
        Select Case MsgBox("Proceed to close the Order form?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Order")
            Case MsgBoxResult.Yes
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' An edit in column 8 is cancelled when a prelogged record with this row's barcode already has
    ''' a LabTestID.
    ''' </summary>
    Private Sub grdSamples_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdSamples.BeforeEdit
        If e.Col = 8 Then
            Dim myBarcode As String = ""
            myBarcode = grdSamples.Rows(e.Row)("barcode")

            Dim lp = (From x In _smDB.LabTestPreloggeds _
                 Where x.Barcode = myBarcode And 0 = False Select x _
                        ).FirstOrDefault
            If lp IsNot Nothing Then
                If lp.LabTestID IsNot Nothing Then
                    e.Cancel = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns the ID of the first farm found with exactly this name, or Nothing when there is
    ''' none.
    ''' </summary>
    Private Function getFarmID(myFarmName As String) As Nullable(Of Integer)
        Dim myfarmID As Nullable(Of Integer)

        Dim farm = (From x In _smDB.Farms _
                   Where x.FarmName = myFarmName And 0 = False Select x _
                   ).FirstOrDefault
        If farm IsNot Nothing Then
            myfarmID = farm.FarmID
        End If
        Return myfarmID
    End Function
End Class
