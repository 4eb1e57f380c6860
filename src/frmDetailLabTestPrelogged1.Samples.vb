' Manages the samples grid of a prelogged lab-test order and the saving, uploading and printing of
' that order. Adding or editing a sample opens frmDetailSample over the shared
' m_labTestPreloggedUtil. SaveSample then copies the dialog's values into a grdSamples row and
' keeps the m_labTestPreloggedChild array in step, matching entries by barcode. After an add,
' m_labTestPreloggedUtil is reloaded in Edit mode from the first child, so later saves act on that
' record. Every save, upload and print path calls saveDetail first and goes on only when it
' returns True, showing m_lastError otherwise.
Imports SoilMate.Common
Imports SoilMate.LabTest
Imports SoilMate.Data
Imports SoilMate.Linq
Imports WABroadacre.linq
Imports C1.Win.C1FlexGrid

Partial Public Class frmDetailLabTestPrelogged1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds a pipe-delimited list of "Name [ID]" entries for active evaluations linked to the
    ''' user's licensed enterprises, sorted by name. For example, evaluations A (3) and B (5) with
    ''' defaultValue "None" give "None|A [3]|B [5]".
    ''' </summary>
    Private Function listAssociatedEvaluations(ByVal defaultValue As String) As String

        Dim retValue As String = ""
        ' Enterprise IDs are matched as exact strings, so each comma-separated part must equal
        ' EnterpriseID.ToString to count.
        Dim bts() As String = Split(g_currentUserLicenceDetail.LicencedEnterprises, ",")
        Dim btt As List(Of Integer) = (From x In _smDB.EvaluationEnterprises
                               Where bts.Contains(x.EnterpriseID.ToString)
                               Select x.EvaluationID).ToList


        Dim lq = (From x In _smDB.Evaluations
                 Where x.Active = True And btt.Contains(x.EvaluationID)
                  Order By x.EvaluationName
                  Select x.EvaluationID, x.EvaluationName, x.SampleTypeID).ToList

        ' When a sample type is set, only evaluations of that type are kept; otherwise every type
        ' is listed.
        If m_sampleTypeID.HasValue Then
            lq = (From x In lq
                     Where x.SampleTypeID = m_sampleTypeID
                     Select x).ToList
        End If

        For Each item In lq
            If retValue = "" Then
                retValue = item.EvaluationName & " [" & item.EvaluationID.ToString & "]"
            Else
                retValue = retValue & "|" & item.EvaluationName & " [" & item.EvaluationID.ToString & "]"
            End If
        Next
        ' A non-empty default always leads the list, and it keeps a trailing pipe even when no
        ' evaluations matched.
        If defaultValue <> "" Then
            If retValue <> "" Then
                retValue = defaultValue & "|" & retValue
            Else
                retValue = defaultValue & "|"
            End If
        End If

        Return retValue


    End Function

    Private Sub ButtonItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem2.Click
        ' The DBNull check must come before the comparison with 0, since comparing DBNull to a
        ' number would throw.
        If cboLaboratory.SelectedValue Is System.DBNull.Value Then
            MsgBox("Please select a Laboratory first.", MsgBoxStyle.Critical, "Laboratory")
            cboLaboratory.Focus()
            Exit Sub
        End If
        If cboLaboratory.SelectedValue = 0 Then
            MsgBox("Please select a Laboratory first.", MsgBoxStyle.Critical, "Laboratory")
            cboLaboratory.Focus()
            Exit Sub
        End If
        If m_farm IsNot Nothing Then
            ' A fresh util in Add mode backs the new sample, so the dialog edits a new record
            ' rather than the order's current one.
            m_labTestPreloggedUtil = New SoilMate.LabTest.LabTestPreloggedUtil()
            m_labTestPreloggedUtil.LoadLabTestPrelogged(EditModes.Add, 0, Nothing, True, False)

            Dim rt As Windows.Forms.DialogResult = Windows.Forms.DialogResult.None

            Dim myForm As New frmDetailSample(m_labTestPreloggedUtil, True, True, m_farm, cboLaboratory.SelectedValue)
            rt = myForm.ShowDialog()

            If rt = Windows.Forms.DialogResult.OK Then
                ' This must be read before SaveSample, because SaveSample creates the one-element
                ' child array on the first sample.
                Dim isFirstSample As Boolean = m_labTestPreloggedChild Is Nothing
                SaveSample(myForm, True)

                ' Grows the array by one and appends the new util. With 2 children, tempArr holds
                ' indexes 0 to 1, ReDim makes indexes 0 to 2, and index 2 gets the new util.
                If Not isFirstSample Then
                Dim tempArr(m_labTestPreloggedChild.Count - 1) As LabTestPreloggedUtil
                Dim counter As Integer = 0
                For Each s In m_labTestPreloggedChild
                    tempArr(counter) = s
                    counter = counter + 1
                Next
                ' ReDim without Preserve clears the array, which is why the elements were copied
                ' to tempArr first.
                ReDim m_labTestPreloggedChild(m_labTestPreloggedChild.Count)
                counter = 0
                For Each s In tempArr
                    m_labTestPreloggedChild(counter) = s
                    counter = counter + 1
                Next
                m_labTestPreloggedChild(m_labTestPreloggedChild.Count - 1) = m_labTestPreloggedUtil
                End If

                ' Afterwards the current util is the first child's record reloaded for editing,
                ' not the sample just added.
                m_labTestPreloggedUtil = New SoilMate.LabTest.LabTestPreloggedUtil()
                m_labTestPreloggedUtil.LoadLabTestPrelogged(EditModes.Edit, m_labTestPreloggedChild(0).LabTestPrelogged.ID, Nothing, True, False)
            End If
            myForm.Dispose()
        Else
            MsgBox("No Farm has been selected yet, please choose a farm before adding samples.", MsgBoxStyle.Critical, "Farm")
        End If

    End Sub

    ''' <summary>
    ''' Writes the dialog's values into a new last row or into row myRow, then updates the child
    ''' array. myRow must be given when isNew is False.
    ''' </summary>
    Private Sub SaveSample(ByVal myForm As frmDetailSample, ByVal isNew As Boolean, Optional ByVal myRow? As Integer = Nothing)

        With grdSamples

            ' Create a new row for editing so we do not have to scroll to see what we are doing
            Dim thisRow As C1.Win.C1FlexGrid.Row
            If isNew Then
                .Rows.Add()
                thisRow = .Rows(.Rows.Count - 1)
            Else
                'update this line instead
                thisRow = .Rows(myRow)
            End If
            thisRow("barcode") = myForm.Barcode
            thisRow("paddock") = myForm.PaddockName
            thisRow("product") = getProductCode(myForm.TestTypeID)
            thisRow("sampleDate") = myForm.SamplingDate

            ' The evaluation cell is written when one is chosen and cleared otherwise.
            If myForm.EvaluationID IsNot Nothing Then
                thisRow("evaluation") = getEvaluation(myForm.EvaluationID)
            Else
                thisRow("evaluation") = Nothing
            End If

            thisRow("growingSeason") = myForm.GrowingSeason
            thisRow("growingYear") = myForm.GrowingYear
            ' Depths are stored as text, and the cell-button handler turns them back into numbers
            ' with CInt.
            thisRow("depthFrom") = myForm.SampleDepthFrom.ToString
            thisRow("depthTo") = myForm.SampleDepthTo.ToString
            thisRow("latitude") = myForm.LatitudeGPS
            thisRow("longitude") = myForm.LongitudeGPS


            Dim Ctr As Integer = 0
            ' The first sample starts the array with the current util.
            If m_labTestPreloggedChild Is Nothing Then
                ReDim m_labTestPreloggedChild(0)
                m_labTestPreloggedChild(0) = m_labTestPreloggedUtil
            Else
                ' Otherwise every child whose barcode equals the row's barcode is replaced by the
                ' current util, so an edited sample replaces its old entry.
                For Each s In m_labTestPreloggedChild
                    If s.LabTestPrelogged.Barcode = thisRow("barcode") Then
                        m_labTestPreloggedChild(Ctr) = m_labTestPreloggedUtil
                    End If
                    Ctr = Ctr + 1
                Next
            End If

        End With

    End Sub

    ''' <summary>
    ''' Cancels edits in column index 8 when a prelogged record with this row's barcode already has
    ''' a LabTestID. Only the first record found with that barcode is checked.
    ''' </summary>
    Private Sub grdSamples_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdSamples.BeforeEdit
        If e.Col = 8 Then
            Dim barcode As String = ""
            barcode = CStr(grdSamples.Rows(e.Row).Item("barcode"))
            Dim lq = (From x In _smDB.LabTestPreloggeds
                      Where x.Barcode = barcode
                      Select x).FirstOrDefault

            If lq IsNot Nothing Then
                If lq.LabTestID IsNot Nothing Then
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    Private Sub grdSamples_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdSamples.CellButtonClick

        ' Column index 1 holds the edit button. The child with the row's barcode becomes the
        ' current util; if none matches, the previous util stays current.
        If e.Col = 1 Then
            If m_farm IsNot Nothing Then
                For Each s In m_labTestPreloggedChild
                    If s.LabTestPrelogged.Barcode = grdSamples.Rows(e.Row).Item("barcode") Then
                        m_labTestPreloggedUtil = s
                        Exit For
                    End If
                Next

                Dim rt As Windows.Forms.DialogResult = Windows.Forms.DialogResult.None
                ' The product code in the grid is mapped back to a test type ID before the dialog
                ' is built, so the dialog starts with the row's product.
                m_labTestPreloggedUtil.LabTestPrelogged.TestTypeID = getProductID(CStr(grdSamples.Rows(e.Row).Item("product")))
                Dim myForm As New frmDetailSample(m_labTestPreloggedUtil, False, True, m_farm, cboLaboratory.SelectedValue)
                ' The dialog is prefilled from the grid cells rather than from the database, so
                ' unsaved grid edits carry over.
                With myForm
                    .Barcode = grdSamples.Rows(e.Row).Item("barcode")
                    .PaddockName = grdSamples.Rows(e.Row).Item("paddock")
                    .TestTypeID = getProductID(CStr(grdSamples.Rows(e.Row).Item("product")))
                    .EvaluationID = getEvalIDFromRow(CStr(grdSamples.Rows(e.Row).Item("evaluation")))
                    .SampleDepthFrom = CInt(grdSamples.Rows(e.Row).Item("depthFrom"))
                    .SampleDepthTo = CInt(grdSamples.Rows(e.Row).Item("depthTo"))
                    .LatitudeGPS = grdSamples.Rows(e.Row).Item("latitude")
                    .LongitudeGPS = grdSamples.Rows(e.Row).Item("longitude")
                    .SamplingDate = grdSamples.Rows(e.Row).Item("sampleDate")
                    .GrowingSeason = grdSamples.Rows(e.Row).Item("growingSeason")
                    .GrowingYear = grdSamples.Rows(e.Row).Item("growingYear")
                End With
                rt = myForm.ShowDialog()
                If rt = Windows.Forms.DialogResult.OK Then
                    ' Overwrites the same grid row and replaces the matching child entries.
                    SaveSample(myForm, False, e.Row)
                End If
                myForm.Dispose()
            Else
                MsgBox("No Farm has been selected yet, please choose a farm before adding samples.", MsgBoxStyle.Critical, "Farm")
            End If
        End If

    End Sub

    Private Sub ebgButtonSaveChanges_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ebgButtonSaveChanges.Click


        ' An upload failure only shows a message; the local save still counts, and the form
        ' reports OK.
        If saveDetail() = True Then
            Try
                m_labTestPreloggedUtil.LabTestPrelogged.CreateSoilMateWebPO(m_labTestPreloggedUtil.LabTestPrelogged.ID)
            Catch ex As Exception
                MsgBox("Could not connect to the Fieldline Web services, please try again later.", MsgBoxStyle.Critical, "Save Sample Online")
            End Try
            Me.DialogResult = Windows.Forms.DialogResult.OK
            ' A modal form is hidden by setting DialogResult alone, so Close is needed only when
            ' the form was shown modelessly.
            If Me.Modal = False Then
                Me.Close()
            End If
        Else
            MsgBox("Error updating details" & vbNewLine & "Error: " & m_lastError)
        End If

    End Sub

    Private Sub ButtonItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves without uploading and closes only on success, leaving the form open to correct errors.
    ''' </summary>
    Private Sub saveOrder()
        If saveDetail() Then
            MsgBox("Order successfully saved.", MsgBoxStyle.Information, "Order")
            Me.Close()
        Else
            MsgBox("An error was encountered saving the order : " & vbNewLine & m_lastError)
        End If
    End Sub

    ''' <summary>
    ''' An upload failure is reported, then the save success message still follows, because the
    ''' local save already succeeded.
    ''' </summary>
    Private Sub saveAndUploadOrder()
        If saveDetail() Then
            Try
                m_labTestPreloggedUtil.LabTestPrelogged.CreateSoilMateWebPO(m_labTestPreloggedUtil.LabTestPrelogged.ID)
            Catch ex As Exception
                MsgBox("Could not connect to the Fieldline Web services, please try again later.", MsgBoxStyle.Critical, "Save Sample Online")
            End Try
            MsgBox("Order successfully saved.", MsgBoxStyle.Information, "Order")
            Me.Close()
        Else
            MsgBox("An error was encountered saving the order : " & vbNewLine & "Error: " & m_lastError)
        End If
    End Sub

    ''' <summary>
    ''' Saves, prints the order, reloads it in Edit mode and opens it in a new instance of this form
    ''' placed behind other windows.
    ''' </summary>
    Private Sub printSIFSOF()

        If saveDetail() Then
            Dim order_id As Integer? = Nothing
            order_id = m_labTestPreloggedUtil.LabTestPrelogged.ID
            ' When the saved record has no ID, the highest LabTestPreloggedID in the table is
            ' taken as the order just saved. First throws if the table is empty.
            If order_id = 0 OrElse Not order_id.HasValue Then
                order_id = (From x In _smDB.LabTestPreloggeds
                                    Order By x.LabTestPreloggedID Descending
                                    Select x.LabTestPreloggedID).First

            End If
            LabTestPreloggedUtil.PrintSIFSOF(order_id, True)

            m_labTestPreloggedUtil = New LabTestPreloggedUtil
            ' If the reload fails, no new form opens, and m_labTestPreloggedUtil is left holding
            ' the unloaded util.
            If Not m_labTestPreloggedUtil.LoadLabTestPrelogged(EditModes.Edit,
                                                                      order_id, Nothing, True, False) Then
                Exit Sub
            End If

            Dim myForm As New frmDetailLabTestPrelogged1(m_labTestPreloggedUtil)

            myForm.Show()
            myForm.SendToBack()

        End If


    End Sub

    Private Sub closeOrder()

        ' Closes only on Yes; No leaves the form and its unsaved grid as they are.
        Dim Ans As MsgBoxResult = MsgBox("Proceed to close the Order form?", vbYesNo + MsgBoxStyle.Question, "Order")

        If Ans = MsgBoxResult.Yes Then
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Same save, ID lookup and print as printSIFSOF, but the reloaded order replaces the current
    ''' util on this form instead of opening a new form.
    ''' </summary>
    Private Sub button_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Print.Click
        If saveDetail() Then
            Dim order_id As Integer? = Nothing
            order_id = m_labTestPreloggedUtil.LabTestPrelogged.ID
            If order_id = 0 OrElse Not order_id.HasValue Then
                order_id = (From x In _smDB.LabTestPreloggeds
                                    Order By x.LabTestPreloggedID Descending
                                    Select x.LabTestPreloggedID).First

            End If
            LabTestPreloggedUtil.PrintSIFSOF(order_id, True)

            m_labTestPreloggedUtil = New LabTestPreloggedUtil
            If Not m_labTestPreloggedUtil.LoadLabTestPrelogged(EditModes.Edit,
                                                                      order_id, Nothing, True, False) Then
                Exit Sub
            End If

        End If
    End Sub

End Class
