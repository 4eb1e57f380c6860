' Handles the purchase-order screen's order-level actions and upkeep of the sample grid: deleting
' barcodes, saving and uploading, printing, resetting for a new order, and pre-filling rows as
' they are added. The grid grid_Samples and the order object m_PO are kept in step by barcode, and
' the grid lookups here compare barcodes case-insensitively. Saving pushes any grid row missing
' from m_PO's collection into it first, then runs saveDetail, uploads, and reloads the order and
' the PO list. Printing also saves first. Each new grid row gets a fresh m_POItem with default
' season and sample date, then copies most values from the row above.
Imports SoilMate.Common
Imports SoilMate.Data
Imports C1.Win.C1FlexGrid
Imports SoilMate.Linq
Imports eWiz.Linq.Extensions
Imports eWiz.Linq
Imports C1.Win.C1Input
Imports C1.C1Excel
Imports System.Windows.Forms
Imports DevComponents.DotNetBar


Partial Public Class frmPurchaseOrder
    Inherits System.Windows.Forms.Form

#Region "Member"




#End Region

    ''' <summary>
    ''' Applies the "options" background to the row's optional-data cell through setCellBackground.
    ''' </summary>
    Private Sub setOptionColImage(ByVal pRow As Integer, Optional ByVal pEvalID As Integer? = Nothing)
        setCellBackground(pRow, GridColIndex.OptionalData, "options")
    End Sub

    ''' <summary>
    ''' Turns rows into tree nodes. A barcode that is a parent in m_PO keeps its node level, and a
    ''' child is placed one level below its parent's row. Other rows are not nodes. Header-like rows
    ''' whose barcode reads "barcode" are skipped. Any exception silently ends the whole pass.
    ''' </summary>
    Private Sub drawSampleTree()
        Try
            For Each r As Row In grid_Samples.Rows
                If r.Item("barcode") IsNot Nothing AndAlso r.Item("barcode").ToString.ToLower <> "barcode" Then
                    If isParent(r.Item("BarCode")) And r.Item("BarCode") <> "" Then
                        r.IsNode = True
                        With r.Node
                            .Level = r.Node.Level
                        End With
                    Else
                        If r.Item("ParentBarcode") IsNot Nothing And r.Item("ParentBarcode") <> "" Then
                            r.IsNode = True
                            ' getParentLevel returns 0 when the parent barcode is not in the grid,
                            ' so such a child is drawn at level 1.
                            r.Node.Level = getParentLevel(r.Item("ParentBarcode")) + 1
                        Else
                            r.IsNode = False
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            'do nothing
        End Try
    End Sub

    ''' <summary>
    ''' Linear scan of all grid rows, header included. Rows that throw on comparison are skipped. If
    ''' nothing matches, the function ends without a Return and yields Integer's default 0.
    ''' </summary>
    Private Function getParentLevel(ByVal pBarcode As String) As Integer
        For Each r In grid_Samples.Rows
            Try
                If r("barcode") = pBarcode Then
                    With CType(r.Node, Node)
                        .Level = r.Node.Level
                    End With
                    Return r.Node.Level
                End If
            Catch ex As Exception
                'do nothing
            End Try
        Next
    End Function

    ''' <summary>
    ''' Scans the order's item collection, not the grid, so a barcode counts as a parent only once a
    ''' child item has been stored in m_PO with that ParentBarcode. The comparison is
    ''' case-sensitive.
    ''' </summary>
    Private Function isParent(ByVal pBarcode As String) As Boolean
        'check if there are barcodes belonging to this parent
        Dim b As Boolean = False
        For Each itm In m_PO.POItemCollection
            If itm.ParentBarcode = pBarcode Then
                b = True
                Exit For
            End If
        Next
        Return b
    End Function

    Private Sub txtPurchaseOrderNo_LostFocus1(sender As Object, e As EventArgs) Handles txtPurchaseOrderNo.LostFocus
        CheckPO()
    End Sub

    Private Sub cboLaboratory_SelectedIndexChanged1(sender As Object, e As EventArgs) Handles cboLaboratory.SelectedIndexChanged
        ' The sender is accessed late-bound. Only a numeric selected value updates m_LabID, so a
        ' blank or non-numeric selection keeps the previous lab.
        If sender.selectedvalue IsNot Nothing AndAlso IsNumeric(sender.selectedvalue.ToString) Then
            m_LabID = sender.selectedValue
        End If
    End Sub

    ''' <summary>
    ''' Returns the first data row whose barcode matches case-insensitively, ignoring fixed rows, or
    ''' Nothing when there is no match.
    ''' </summary>
    Private Function getGridGrow(ByVal pBarcode As String) As Row
        Dim gRow As Row = Nothing
        For Each gr As Row In grid_Samples.Rows
            If gr.Index >= grid_Samples.Rows.Fixed Then
                If gr.Item("barcode") IsNot Nothing AndAlso gr.Item("barcode").ToString.ToLower = pBarcode.ToLower Then
                    gRow = gr
                    Exit For
                End If
            End If
        Next
        Return gRow
    End Function

    Private Sub btnXDelete_Click(sender As Object, _
      e As EventArgs) Handles btnXDelete.Click
        ' Collects every data row ticked in the "delete" column along with its parent barcode.
        Dim barcodes As New List(Of BarcodeDelete)
        For Each sampleRow As Row In grid_Samples.Rows
            If sampleRow.Index >= grid_Samples.Rows.Fixed Then
                If sampleRow.Item("delete") = True Then
                    Dim barcodeD As New BarcodeDelete
                    barcodeD.Barcode = sampleRow.Item("barcode")
                    barcodeD.ParentBarcode = sampleRow.Item("parentBarCode")
                    barcodes.Add(barcodeD)
                End If
            End If
        Next
        ' Descending order puts rows that have a parent barcode ahead of rows with an empty one,
        ' so children are removed before top-level barcodes. For example, parents "B7" and "" are
        ' processed as "B7" first, then "".
        barcodes = (From x As BarcodeDelete In barcodes _
                     Order By x.ParentBarcode Descending _
                     Select x).ToList

        Dim gRow As Row
        If barcodes.Count > 0 Then
            If MsgBox("Proceed to delete the selected barcode(s)?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Order") = MsgBoxResult.Yes Then
                ' Each barcode is handled on its own. A refusal for one barcode shows a message
                ' and moves on to the next, and each prelog deletion is submitted to the database
                ' straight away.
                For Each b In barcodes

                    Dim bp As String = ""
                    Dim bExist As Boolean = False
                    bp = b.Barcode
                    If bp <> "" Then
                        Dim labTestPrelog As Linq.LabTestPrelogged

                        gRow = getGridGrow(bp)

                        labTestPrelog = _
                            (From x In _smDB.LabTestPreloggeds _
                             Where x.Barcode = bp).FirstOrDefault

                        If labTestPrelog IsNot Nothing Then
                            ' A prelog row with a LabTestID means lab results are attached, and
                            ' that blocks the delete.
                            If labTestPrelog.LabTestID.HasValue Then
                                bExist = True
                            End If
                        End If

                        'test if result exist for the barcode
                        'if not then allow delete
                        If bExist = False Then
                            m_PO.RemoveItem(bp)
                            'remove the prelog 
                            If labTestPrelog IsNot Nothing Then
                                _smDB.LabTestPreloggeds.DeleteOnSubmit(labTestPrelog)
                                _smDB.SubmitChanges()
                            End If
                            If gRow IsNot Nothing Then
                                grid_Samples.Rows.Remove(gRow)
                            End If
                        Else
                            MsgBox("Lab test results data exists for barcode '" & bp & "'.  To delete this barcode, please detach the lab test results first." & _
                                    vbCrLf & "Please ensure that backup or hard copies of the recommendations for this barcode exists.", MsgBoxStyle.Information, "Order")

                        End If
                    Else
                        MsgBox("Could not delete an empty row.", MsgBoxStyle.Information, "Barcode")
                    End If

                Next
                ' The summary and item list are refreshed once, after every selected barcode has
                ' been processed.
                displaySummary()
                refreshItems()
            End If
        Else
            MsgBox("No item was selected." & vbCrLf & vbCrLf & "Please select at least one barcode to delete.", MsgBoxStyle.Critical, "Order")
        End If

    End Sub

    ''' <summary>
    ''' Pushes each grid row whose barcode is not found in m_PO's collection back into it through
    ''' saveRowItem, so saveDetail sees every row on screen.
    ''' </summary>
    Private Sub recheckItemsInCollection()
        ' If the item has been removed from the collection, need to save it back without affecting modified/created details
        For Each r As Row In grid_Samples.Rows
            If r.Index >= grid_Samples.Rows.Fixed Then
                If Not r.Item("barcode") Is Nothing Then
                    If m_PO.barcodeInCollection(r.Item("barcode"), Nothing, Nothing) = False Then
                        Me.saveRowItem(r)
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs in a set order: collection recheck, saveDetail, upload, PO list refresh, then reloading
    ''' the order from its number. An upload failure only changes the status label, and the local
    ''' save stands. m_bJustSaved is set after any confirmed attempt, whether or not it succeeded.
    ''' </summary>
    Private Sub saveOrder()
        If MsgBox("Proceed to save this order?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Order") = MsgBoxResult.Yes Then
            Me.Cursor = Cursors.WaitCursor
            grid_Samples.Select(1, 1)
            c1LblMsg.Visible = True
            c1LblMsg.Text = "Validating barcodes..."
            ' DoEvents lets the status label repaint before the long-running save work starts.
            Application.DoEvents()
            recheckItemsInCollection()
            If saveDetail() = False Then
                c1LblMsg.Text = "Order could not be saved."
                MsgBox("An error occured : " & m_lastError, MsgBoxStyle.Critical, "Order")
            Else
                Try
                    c1LblMsg.Text = "Order saved. Attempting to upload to server, please wait..."
                    Application.DoEvents()
                    m_PO.uploadPO(m_PO.PONo)
                    frmPOList.loadPOList()
                    loadOrder(m_PO.PONo)
                    c1LblMsg.Text = "Completed."
                Catch ex As Exception
                    c1LblMsg.Text = "Could not upload to server at this time, please try again later. (" & ex.Message & ")"
                End Try
            End If
            Me.Cursor = Cursors.Default
            m_bJustSaved = True
        End If

    End Sub

    Private Sub btnXSaveOrder_Click(sender As Object, e As EventArgs) Handles btnXSaveOrder.Click
        saveOrder()
    End Sub

    Private Sub btnXExit_Click(sender As Object, e As EventArgs) Handles btnXExit.Click
        If MsgBox("Proceed to close the the Purchase Order screen?" & vbCrLf & vbCrLf & _
                  "Please ensure that changes have been saved before closing this screen.", _
                  MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Order") = MsgBoxResult.Yes Then
            Me.Close()
        End If
    End Sub

    Private Sub btnXNewPO_Click(sender As Object, e As EventArgs) Handles btnXNewPO.Click
        If MsgBox("OK to create new PO?" & vbCrLf & _
                  "Changes made to the current PO will be discarded if it has not been saved. To save changes made to current PO, click 'Cancel', then save.", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "Order") = MsgBoxResult.Ok Then
            m_editMode = 0 'new PO
            resetForm()
        End If
    End Sub

    Private Sub resetForm()
        Dim tmpRow As Row
        txtPurchaseOrderNo.Enabled = True
        txtPurchaseOrderNo.Text = ""

        ' The fixed header row only: the grid's new-row template below it is the blank entry row.
        grid_Samples.Rows.Count = 1
        ' Doubles the header height and wraps its text so long column captions fit on two lines.
        grid_Samples.Rows(0).Height = 2 * grid_Samples.Rows.DefaultSize
        grid_Samples.Styles("Fixed").WordWrap = True

        tmpRow = grid_Samples.Rows(1)
        tmpRow.Item("delete") = False
        tmpRow.Item("barcode") = ""
        tmpRow.Item("sampleDate") = Now()
        tmpRow.Item("evaluation") = ""
        tmpRow.Item("product") = ""
        tmpRow.Item("TradingName") = ""
        tmpRow.Item("Farm") = ""
        tmpRow.Item("Paddock") = ""
        tmpRow.Item("labtestpreloggedid") = ""
        tmpRow.Item("parentBarcode") = ""
        tmpRow.Item("paddockID") = ""
        tmpRow.Item("evaluationID") = ""
        ' The cleared row starts as unmatched with MatchStatus.None.
        Me.setCellBackground(tmpRow.Index, GridColIndex.MatchStatus, "unmatched")
        tmpRow.Item("statusID") = MatchStatus.None
        tmpRow.Item("depthFrom") = ""
        tmpRow.Item("depthTo") = ""
        ' Replaces the order object, which discards any unsaved items of the previous PO.
        m_PO = New Data.PurchaseOrder()
        lblSummary.Text = ""
        txtPurchaseOrderNo.Focus()
        ' m_editMode is treated as a Boolean: zero, as set by New PO, disables the add and delete
        ' PO buttons and re-enables lab selection.
        If m_editMode Then 'editing an existing PO
            btnAddPO.Enabled = True
            btnDeletePO.Enabled = True
        Else
            btnAddPO.Enabled = False
            btnDeletePO.Enabled = False
            cboLaboratory.Enabled = True
        End If
    End Sub

    Private Sub btnXPrintSOF_Click(sender As Object, e As EventArgs) Handles btnXPrintSOF.Click
        printOrder(True)
    End Sub

    Private Sub btnSOFOnly_Click(sender As Object, e As EventArgs) Handles btnSOFOnly.Click
        printOrder(False)
    End Sub

    ''' <summary>
    ''' The order is saved before printing, and nothing prints if the save fails. An omitted
    ''' pPrintSIF defaults to True. The SIF/SOF button passes True and the SOF-only button passes
    ''' False.
    ''' </summary>
    Private Overloads Sub printOrder(Optional ByVal pPrintSIF As Boolean? = Nothing)
        If MsgBox("Proceed to print SIF/SOF form?" & _
                  vbCrLf & vbCrLf & "Order will be saved first before the report is generated.", _
                  MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Order") = MsgBoxResult.Yes Then
            If saveDetail() = True Then
                m_PO.printSOFSIF(m_PO.PONo, If(pPrintSIF.HasValue = False, True, pPrintSIF))
                m_bJustSaved = True
                frmPOList.loadPOList()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets defaults on the current m_POItem, which is created just before this call when a grid
    ''' row is added.
    ''' </summary>
    Private Sub setDefaultItemSeason()
        Dim sy As New Data.SeasonYear
        m_POItem.SeasonID = sy.getDefaultSeason

        'season year
        If Month(Now) <= 9 Then
            m_POItem.SeasonYear = Year(Now)
        Else
            m_POItem.SeasonYear = Year(Now) + 1
        End If

        m_POItem.Status = 0
    End Sub

    Private Sub setDefaultSampleDate()
        m_POItem.SampleDate = m_lastSampleDate
    End Sub

    ''' <summary>
    ''' Copies the previous data row's entries into the new row, so that consecutive samples only
    ''' need a barcode and depth. Nothing is copied when the previous row is the header. Any error
    ''' leaves the new row partly filled and is ignored.
    ''' </summary>
    Private Sub getLastEntries(ByVal pRowIdx As Integer, ByVal pPrevRowIdx As Integer)
        Try
            If pPrevRowIdx >= grid_Samples.Rows.Fixed Then
                Dim r As Row = grid_Samples.Rows(pRowIdx)
                Dim pRow As Row = grid_Samples.Rows(pPrevRowIdx)
                ' Depth intervals chain together: if the previous row was 0–10, the new row starts
                ' at 10.
                r.Item("depthFrom") = pRow.Item("DepthTo")
                ' The evaluation text is looked up again from the evaluation ID rather than copied
                ' from the previous row's cell.
                r.Item("evaluation") = m_PO.getEvaluation(pRow.Item("EvaluationID"))
                r.Item("product") = pRow.Item("product")
                r.Item("TradingName") = pRow.Item("TradingName")
                r.Item("Farm") = pRow.Item("Farm")
                r.Item("Paddock") = pRow.Item("Paddock")
                r.Item("paddockID") = pRow.Item("PaddockID")
                r.Item("evaluationID") = pRow.Item("EvaluationID")
                r.Item("parentBarcode") = pRow.Item("parentBarcode")

                setOptionColImage(pRowIdx, pRow.Item("EvaluationID"))

                Dim stype As TestType
                ' Looks up the product code's TestType, which may be Nothing, to style the new
                ' row's cells.
                stype = (From x As TestType In _smDB.TestTypes _
                         Where x.Code = r.Item("product").ToString).FirstOrDefault

                setCellStyleBySampleType(stype, pRowIdx)
            End If
        Catch ex As Exception
            ' do nothing
        End Try
    End Sub

    ''' <summary>
    ''' Creates a fresh m_POItem for the new row, applies the default season and sample date, copies
    ''' values from the row above, then updates the summary and scrolls to the new row.
    ''' </summary>
    Private Sub grid_Samples_AfterAddRow(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grid_Samples.AfterAddRow
        Dim r As Row = grid_Samples.Rows(e.Row)
        m_POItem = New Data.PurchaseOrder.PurchaseOrderItem()
        setDefaultItemSeason()
        setDefaultSampleDate()
        r.Item("sampleDate") = m_lastSampleDate
        getLastEntries(e.Row, e.Row - 1)
        displaySummary()
        displayTopRow(e.Row)
    End Sub

    ''' <summary>
    ''' Selects the row at column 0 and scrolls it to the top of the visible area.
    ''' </summary>
    Private Sub displayTopRow(ByVal lRow As Integer)
        With grid_Samples
            .Row = lRow
            .RowSel = lRow
            .Col = 0
            .TopRow = lRow
        End With
    End Sub

    ''' <summary>
    ''' Case-insensitive search that skips row 0 and the row at pIdx itself. It returns True on the
    ''' first other row carrying the same barcode.
    ''' </summary>
    Private Function isDuplicateInGrid(ByVal pBarcode As String, ByVal pIdx As Integer) As Boolean
        Dim bFound As Boolean = False
        For Each sampleRow As Row In grid_Samples.Rows
            If sampleRow.Index > 0 Then
                If Not sampleRow.Item("barcode") Is Nothing Then
                    If sampleRow.Item("barcode").ToString.ToLower = pBarcode.ToLower And sampleRow.Index <> pIdx Then
                        bFound = True
                        Exit For
                    End If
                End If
            End If
        Next

        Return bFound
    End Function

    ''' <summary>
    ''' Blanks the row's barcode cell. Any error while doing so is ignored.
    ''' </summary>
    Private Sub cleanUpDuplicate(ByVal pRow As Row)
        Try
            pRow.Item("barcode") = ""
        Catch ex As Exception
            ' nothing
        End Try
    End Sub

End Class
