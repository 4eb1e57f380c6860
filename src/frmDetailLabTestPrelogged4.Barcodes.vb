' Code in this part of the order form looks up evaluations for sample rows, saves the order detail
' and remembers the last-used choices, runs the draft, print and upload buttons, and lets the user
' add purchase-order barcode items and see them as a parent/child tree in grid_Samples. Each of
' the three save buttons calls SaveOnly first, and only on success goes on to close, print or
' upload. To enter a barcode, btnXAddBarcode_Click starts a new item and unlocks the barcode
' controls. btnXSaveBarcode_Click then runs saveBarcode, which validates with requiredDataComplete
' before it saves the item and refreshes the grid and summary. refreshItems copies the items into
' grid rows and then calls drawSampleTree, which uses isParent and getParentLevel to set node
' levels and colours.
Imports C1.Win.C1FlexGrid
Imports System.Math
Imports DevComponents.Editors
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Partial Public Class frmDetailLabTestPrelogged4
    Inherits System.Windows.Forms.Form



#Region "evaluation"
    ''' <summary>
    ''' Does nothing unless the Evaluation cell has text from which an ID can be parsed. Surface
    ''' rows only get the typical yield copied, while other rows also open the parameter form and
    ''' reorder the samples.
    ''' </summary>
    Private Sub setMainEvaluation(Row As Row, isSurface As Boolean, e As C1.Win.C1FlexGrid.RowColEventArgs)
        If Row("Evaluation") <> "" Then

            Dim evalID As Nullable(Of Integer) = getEvalIDFromRow(Row("Evaluation"))
            If evalID.HasValue = True Then
                ' Only non-deleted evaluations match, and FirstOrDefault returns Nothing when none
                ' does, so in that case the row keeps its existing TypicalYield.
                Dim typicalYield As String = (From x In _smDB.Evaluations Where x.EvaluationID = evalID And x.IsDeleted = False Select evalTypicalYield = x.TypicalYield).FirstOrDefault
                If Not typicalYield Is Nothing Then
                    Row("TypicalYield") = typicalYield
                End If
                'check if this have a default parameter value
                If Not isSurface Then
                    showEvalParamForm(grid_Samples, e, False)
                    'check for a duplicate evaluation and reorder the samples
                    autoReorderSamples()
                Else
                    'do nothing
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Takes the text between the first "[" and the final character as the ID, which assumes the
    ''' cell text ends with "]". Returns Nothing for empty text or an ID of "0".
    ''' </summary>
    Private Function getEvalIDFromRow(ByVal rowString As String) As Nullable(Of Integer)
        Dim evaluationID As Nullable(Of Integer) = Nothing
        Dim evaluationIDString As String = ""
        If rowString <> "" Then
            If rowString.Length > 0 Then
                ' Example: for "Basic [12]" IndexOf("[") is 6 and Length is 10, so the start is 7
                ' and the count is 10 - 6 - 2 = 2, giving "12". If there is no "[", IndexOf gives
                ' -1 and the result is everything but the last character.
                evaluationIDString = rowString.Substring(rowString.IndexOf("[") + 1, (rowString.Length - rowString.IndexOf("[")) - 2)
                ' Excluding "0" means the "<No Evaluation> [0]" entry gives no ID.
                If evaluationIDString <> "" And evaluationIDString <> "0" Then
                    evaluationID = evaluationIDString
                End If
            End If
        End If

        Return evaluationID
    End Function

#End Region

#Region "Detail Saving and Order PO"

    ''' <summary>
    ''' Runs saveDetail first, and only after it succeeds stores the current values with SaveSetting
    ''' under the application title and this form's name, so they can be used as defaults later. On
    ''' failure it shows m_lastError and returns False.
    ''' </summary>
    Private Function SaveOnly() As Boolean
        Dim bsuccess As Boolean = False
        'save the detail first
        'this function will also save the sample if it has not been saved

        If saveDetail() Then
            SaveSetting(ApplicationTitle(), Me.Name, "LastPONumberUsed", txtPurchaseOrderNo.Text)
            SaveSetting(ApplicationTitle(), Me.Name, "LastLabID", Data.DataUtil.comboValue(cboLaboratory) & "")
            ' Rows(Rows.Fixed) is the first data row below the fixed header rows, so the
            ' remembered defaults come from the first sample only.
            Dim r As C1.Win.C1FlexGrid.Row = grid_Samples.Rows(grid_Samples.Rows.Fixed)

            SaveSetting(ApplicationTitle(), Me.Name, "LastTestTypeID", getProductID(r("Product")) & "")
            ' Each setting is written only when the cell holds a value, so an empty cell leaves
            ' the earlier saved value in place.
            If r("SampleDepthFrom") IsNot Nothing Then SaveSetting(ApplicationTitle(), Me.Name, "SampleDepthFrom", r("SampleDepthFrom"))
            If r("SampleDepthTo") IsNot Nothing Then SaveSetting(ApplicationTitle(), Me.Name, "SampleDepthTo", r("SampleDepthTo"))
            If r("BulkDensity") IsNot Nothing Then SaveSetting(ApplicationTitle(), Me.Name, "BulkDensity", r("BulkDensity"))
            If r("Evaluation") IsNot Nothing Then
                ' Skips empty text and any "[0]" entry, so for normal "Name [n]" text
                ' getEvalIDFromRow returns a value before .Value is read.
                If r("Evaluation") <> "" And r("evaluation") <> "<No Evaluation> [0]" And Not r("Evaluation").ToString.Contains("[0]") Then

                    SaveSetting(ApplicationTitle(), Me.Name, "EvaluationID", getEvalIDFromRow(r("Evaluation")).Value & "")
                End If
            End If
            ' The paddock section is optional, but m_paddock and m_organisation are read without a
            ' check, so both must be set before saving.
            If Not m_paddockSection Is Nothing Then
                SaveSetting(ApplicationTitle(), Me.Name, "PaddockSectionID", m_paddockSection.ID & "")
            End If
            SaveSetting(ApplicationTitle(), Me.Name, "PaddockID", m_paddock.ID & "")
            SaveSetting(ApplicationTitle(), Me.Name, "FarmID", m_paddock.FarmID & "")

            SaveSetting(ApplicationTitle(), Me.Name, "OrganisationID", m_organisation.ID & "")

            SaveAssociatedProfileSetting(grid_Samples)
            bsuccess = True

        Else
            MsgBox("Error updating details" & vbNewLine & "Error: " & m_lastError)
        End If

        Return bsuccess

    End Function

    ''' <summary>
    ''' Any exception from the web purchase-order call is caught and reported as a connection
    ''' problem. The local save has already finished by then, so the order stays saved.
    ''' </summary>
    Private Sub createSMWPO()
        Try
            m_labTestPreloggedUtil.LabTestPrelogged.CreateSoilMateWebPO(m_labTestPreloggedUtil.LabTestPrelogged.ID)

        Catch ex As Exception
            MsgBox("Could not connect to the Fieldlink Web services, please try again later.", MsgBoxStyle.Critical, "Save Sample Online")
        End Try
    End Sub

    ''' <summary>
    ''' The ID is copied before Close because m_labTestPreloggedUtil is then replaced. The saved
    ''' record is reloaded in edit mode and opened in frmDetailLabTestPrelogged2 behind other
    ''' windows.
    ''' </summary>
    Private Sub printSIFSOF()
        Dim ltpID As Nullable(Of Integer) = Nothing
        ltpID = m_labTestPreloggedUtil.LabTestPrelogged.ID
        LabTest.LabTestPreloggedUtil.PrintSIFSOF(ltpID, True)

        Me.Close()
        m_labTestPreloggedUtil = New LabTest.LabTestPreloggedUtil
        If m_labTestPreloggedUtil.LoadLabTestPrelogged(Data.EditModes.Edit, ltpID, Nothing, True, False) Then
            Dim f As New frmDetailLabTestPrelogged2(m_labTestPreloggedUtil)
            f.Show()
            f.SendToBack()
        End If
    End Sub

    ''' <summary>
    ''' Setting DialogResult is enough to close a modal dialog, so Close is called only when the
    ''' form is shown non-modally.
    ''' </summary>
    Private Sub btnSaveDraft_Click(sender As Object, e As EventArgs)
        If SaveOnly() Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            If Me.Modal = False Then Me.Close()
        Else
            MsgBox("Failed to save order detail.", MsgBoxStyle.Critical, "Order")
        End If
    End Sub

    Private Sub button_Print_Click(sender As Object, e As EventArgs)
        If SaveOnly() Then
            printSIFSOF()
            Me.DialogResult = Windows.Forms.DialogResult.OK
            If Me.Modal = False Then Me.Close()
        Else
            MsgBox("Failed to save order detail.", MsgBoxStyle.Critical, "Order")
        End If
    End Sub


    ''' <summary>
    ''' The upload is attempted only after the local save succeeds, and an upload failure still
    ''' leaves DialogResult as OK.
    ''' </summary>
    Private Sub btnSaveUpload_Click(sender As Object, e As EventArgs)
        If SaveOnly() Then
            createSMWPO()
            Me.DialogResult = Windows.Forms.DialogResult.OK
            If Me.Modal = False Then Me.Close()
        Else
            MsgBox("Failed to save order detail.", MsgBoxStyle.Critical, "Order")
        End If
    End Sub

    Private Sub closeOrder()
        If MsgBox("Proceed to close the Order form?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Order") = MsgBoxResult.Yes Then
            Me.Close()
        End If
    End Sub
    Private Sub btnCloseForm_Click(sender As Object, e As EventArgs)
        closeOrder()
    End Sub

#End Region

    Private Sub tab_Main_Click(sender As Object, e As EventArgs)

    End Sub


    ''' <summary>
    ''' Both Enter and Tab trigger the purchase-order check.
    ''' </summary>
    Private Sub txtPurchaseOrderNo_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPurchaseOrderNo.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Or e.KeyCode = System.Windows.Forms.Keys.Tab Then
            CheckPO()
        End If
    End Sub

    ''' <summary>
    ''' A numeric SelectedValue means a laboratory has been chosen. Each new item's Sequence is the
    ''' counter times 10, so the third item added gets 30.
    ''' </summary>
    Private Sub btnXAddBarcode_Click(sender As Object, e As EventArgs) Handles btnXAddBarcode.Click
        If IsNumeric(cboLaboratory.SelectedValue) Then
            SuperTabControl1.Enabled = True
            txtBarcode.Text = ""

            m_POItem = New Data.PurchaseOrder.PurchaseOrderItem
            m_itemCtr += 1
            m_POItem.Sequence = m_itemCtr * 10
            enableGridButtons(False)
            ' Grid buttons stay disabled while barcode editing is open, until the barcode is saved
            ' or cancelled.
            enableBarcodeButtons(True)
            displayGPS(Nothing)
        Else
            MsgBox("Please select a laboratory first.", MsgBoxStyle.Exclamation, "Add Barcode")
        End If

    End Sub
    Private Sub enableGridButtons(ByVal pEnable As Boolean)
        btnXAddBarcode.Enabled = pEnable
        btnXDelete.Enabled = pEnable

    End Sub
    ''' <summary>
    ''' txtBarcode is enabled whatever pEnable is, and only the buttons and tab control follow the
    ''' flag.
    ''' </summary>
    Private Sub enableBarcodeButtons(ByVal pEnable As Boolean)
        btnXSaveBarcode.Enabled = pEnable
        btnXSaveAddNew.Enabled = pEnable
        btnXCancel.Enabled = pEnable
        txtBarcode.Enabled = True
        SuperTabControl1.Enabled = pEnable

    End Sub
    Private Sub alertLabel(ByVal pLabel As Label, ByVal pMissing As Boolean)
        If pMissing = True Then
            pLabel.ForeColor = Color.Red
        Else
            pLabel.ForeColor = Color.Black

        End If
    End Sub

    ''' <summary>
    ''' All labels are reset to black first, so fields the user has since filled lose their red
    ''' mark. Every check then runs instead of stopping at the first failure, so all missing fields
    ''' are marked at once.
    ''' </summary>
    Private Function requiredDataComplete() As Boolean
        Dim pok As Boolean = True
        alertLabel(lblPO, False)
        alertLabel(lblBarcode, False)
        alertLabel(lblProduct, False)
        alertLabel(lblSurface, False)
        alertLabel(lblPaddock, False)
        alertLabel(lblSampleDate, False)

        If txtPurchaseOrderNo.Text = "" Then
            alertLabel(lblPO, True)
            pok = False
        End If
        If txtBarcode.Text = "" Then
            alertLabel(lblBarcode, True)
            pok = False
        End If
        If Not IsNumeric(cboProduct.SelectedValue) Then
            alertLabel(lblProduct, True)
            pok = False
        End If
        ' Only deep samples need a surface barcode, and both no selection and an empty selection
        ' count as missing.
        If radDeep.Checked Then
            If cboSurfaceBarcode.SelectedItem IsNot Nothing Then
                If cboSurfaceBarcode.SelectedItem.ToString = "" Then
                    alertLabel(lblSurface, True)
                    pok = False
                End If
            Else
                alertLabel(lblSurface, True)
                pok = False
            End If
        End If
        If Not IsNumeric(cboPaddock.SelectedValue) Then
            alertLabel(lblPaddock, True)
            pok = False
        End If
        If Not IsDate(dteSampleDate.Value) Then
            alertLabel(lblSampleDate, True)
            pok = False
        End If
        Return pok
    End Function

    Private Function saveBarcode() As Boolean
        Dim bSuccess As Boolean = False
        'validate required data is captured
        Try
            ' Failing validation returns False with no message, so the red labels are the only
            ' feedback.
            If requiredDataComplete() = False Then

            Else
                'set PO info in the item object
                If Not m_editMode Then
                    m_PO.PONo = txtPurchaseOrderNo.Text
                    m_PO.LabID = cboLaboratory.SelectedValue

                End If


                savePOItem()


                'refresh new item in grid
                displayPO()


                displaySummary()

                'switch to first tab
                SuperTabControl1.SelectedTabIndex = 0

                bSuccess = True
            End If
        Catch ex As Exception
            MsgBox("Could not add the barcode : " & ex.Message, MsgBoxStyle.Critical, "Order")
            bSuccess = False
        End Try
        Return bSuccess
    End Function
    Private Sub displaySummary()
        ' Counts items per ProductCode, so three items with code A and one with code B give the
        ' lines "3 x A" and "1 x B".
        Dim q = From a In m_PO.POItemCollection Group By a.ProductCode Into g = Group Select ProductCode, ProductCount = g.Count()
        lblSummary.Text = ""
        For Each s In q.ToList
            lblSummary.Text &= s.ProductCount & " x " & s.ProductCode & vbNewLine
        Next
    End Sub

    ''' <summary>
    ''' Controls are locked and the buttons swapped only on success, so after a failed save the user
    ''' stays in barcode editing.
    ''' </summary>
    Private Sub btnXSaveBarcode_Click(sender As Object, e As EventArgs) Handles btnXSaveBarcode.Click
        If saveBarcode() Then
            SuperTabControl1.Enabled = False
            enableGridButtons(True)
            enableBarcodeButtons(False)
        End If


    End Sub

    ''' <summary>
    ''' Writes items sorted by TreeViewTag and then ParentBarcode into consecutive rows from the
    ''' first data row, so the grid must already have at least as many data rows as items.
    ''' </summary>
    Private Sub refreshItems()
        Dim index As Integer = 0
        index = grid_Samples.Rows.Fixed
        Dim q As List(Of Data.PurchaseOrder.PurchaseOrderItem) = (From x In m_PO.POItemCollection Order By x.TreeViewTag, x.ParentBarcode Select x).ToList
        Dim s As Column = grid_Samples.Cols(1)
        ' The "..." ComboList gives column 1 an ellipsis button instead of a dropdown.
        s.ComboList = "..."
        For Each item In q
            With grid_Samples.Rows(index)
                .Item("barcode") = item.BarCode
                .Item("product") = item.ProductCode
                .Item("paddock") = item.Paddock
                .Item("tradingName") = item.TradingName
                .Item("farm") = item.Farm
                .Item("labtestpreloggedid") = item.LabTestPreloggedID
                If Not item.ParentBarcode Is Nothing Then
                    .Item("parentBarCode") = item.ParentBarcode
                End If
                index += 1
            End With
        Next
        drawSampleTree()


    End Sub
    ''' <summary>
    ''' Rows whose barcode text is "barcode" are skipped as headers. Parent rows get RosyBrown with
    ''' white text, child rows get Wheat one level below their parent, and all other rows are made
    ''' non-nodes. Any exception stops the pass without a message.
    ''' </summary>
    Private Sub drawSampleTree()
        Try
            For Each r As Row In grid_Samples.Rows
                If (r("barcode") & "").ToLower <> "barcode" Then
                    If isParent(r("BarCode")) And r("BarCode") <> "" Then
                        r.IsNode = True
                        Dim node As Node = r.Node
                        node.Level = r.Node.Level  'this row is a parent level
                        Dim cr As CellRange = grid_Samples.GetCellRange(r.Index, 1, r.Index, grid_Samples.Cols.Count - 1)
                        Dim cs As CellStyle = cr.StyleNew
                        cs.BackColor = Color.RosyBrown
                        cs.ForeColor = Color.White
                    Else
                        If r("ParentBarcode") IsNot Nothing And r("ParentBarcode") <> "" Then
                            r.IsNode = True
                            ' Example: a child of a level-0 parent gets level 1.
                            r.Node.Level = getParentLevel(r("ParentBarcode")) + 1
                            Dim cr As CellRange = grid_Samples.GetCellRange(r.Index, 1, r.Index, grid_Samples.Cols.Count - 1)
                            Dim cs As CellStyle = cr.StyleNew
                            cs.BackColor = Color.Wheat
                            cs.ForeColor = Color.Black
                        Else
                            r.IsNode = False
                        End If

                    End If
                End If
            Next


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns the node level of the first row whose barcode matches, and skips rows where reading
    ''' the node throws. With no match the function falls through and VB returns 0, so an orphan
    ''' child is placed at level 1.
    ''' </summary>
    Private Function getParentLevel(ByVal pBarcode As String) As Integer
        For Each r In grid_Samples.Rows
            Try
                If r("barcode") = pBarcode Then
                    Return r.Node.Level
                End If
            Catch ex As Exception

            End Try

        Next

    End Function
    ''' <summary>
    ''' A barcode counts as a parent as soon as any item names it as ParentBarcode, and the scan
    ''' stops at the first match.
    ''' </summary>
    Private Function isParent(ByVal pBarcode As String) As Boolean
        Dim pIsParent As Boolean = False
        For Each item In m_PO.POItemCollection
            If item.ParentBarcode = pBarcode Then

                'there is a child, so this is a parent
                pIsParent = True
                Exit For
            End If
        Next

        Return pIsParent
    End Function


End Class
