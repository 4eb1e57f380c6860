' Validates, saves and displays the sample rows of a purchase-order grid, and handles the form's
' buttons, layout and dialogs. When the cursor changes column within a row that has a barcode,
' grid_Samples_AfterRowColChange validates that row and calls saveRowItem. saveRowItem checks the
' barcode, resolves paddock, season year and test type, and then adds or updates m_POItem in m_PO.
' Moving to another row instead loads that row's item from m_PO into m_POItem, the shared current
' item that launchOptionalForm also edits. validRow marks a failing row with an icon, which the
' MouseMove handler turns into a tooltip, and clicking cells opens the optional-data or
' match-status dialogs.
Imports SoilMate.Data
Partial Public Class frmPurchaseOrder
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Checks the row's fields in a fixed order and stops at the first failure. On failure it puts
    ''' a red icon in the MatchStatus cell and sets m_lastError, so only the first problem is
    ''' reported.
    ''' </summary>
    Private Function validRow(pRow As C1.Win.C1FlexGrid.Row) As Boolean
        Dim valid As Boolean = True
        ' Clearing the icon first means a row that now passes loses any mark left by an earlier
        ' failed check.
        grid_Samples.SetCellImage(pRow.Index, GridColIndex.MatchStatus, Nothing)
        If Not validCell("barcode", pRow, 3) Then
            grid_Samples.SetCellImage(pRow.Index, GridColIndex.MatchStatus, My.Resources.exclamation_small_red)
            m_lastError = "Invalid barcode."
            Return False
        End If
        If Not validCell("sampleDate", pRow, 3) Then
            grid_Samples.SetCellImage(pRow.Index, GridColIndex.MatchStatus, My.Resources.exclamation_small_red)
            m_lastError = "Invalid Sample Date."
            Return False
        End If
        If Not validCell("paddock", pRow, 5) Then
            grid_Samples.SetCellImage(pRow.Index, GridColIndex.MatchStatus, My.Resources.exclamation_small_red)
            m_lastError = "Invalid Paddock."
            Return False
        End If
        If Not validCell("product", pRow, 3) Then
            grid_Samples.SetCellImage(pRow.Index, GridColIndex.MatchStatus, My.Resources.exclamation_small_red)
            m_lastError = "Invalid Product."
            Return False
        End If
        If Not validSoilDetail(pRow) Then
            grid_Samples.SetCellImage(pRow.Index, GridColIndex.MatchStatus, My.Resources.exclamation_small_red)
            m_lastError = "Invalid soil depth details."
            Return False
        End If
        Return valid
    End Function

    ''' <summary>
    ''' Looks up the test type whose Code equals the product code; when none matches, the function
    ''' result is never assigned and stays Nothing.
    ''' </summary>
    Private Function getTestTypeID(pCode As String) As Integer?
        Dim testType = (From x In _smDB.TestTypes
                        Where x.Code = pCode
                        Select x).FirstOrDefault
        If Not testType Is Nothing Then getTestTypeID = testType.TestTypeID
    End Function
    ''' <summary>
    ''' Scans the data rows below the fixed rows and compares barcodes case-insensitively. It stops
    ''' at the first match, returning True only when that match is on a row other than pRowIndex. A
    ''' row with no barcode value is skipped.
    ''' </summary>
    Private Function barcodeExistsInPO(pBarcode As String, pRowIndex As Integer) As Boolean
        Dim exists As Boolean = False
        For Each item As C1.Win.C1FlexGrid.Row In grid_Samples.Rows
            'check all rows, except current
            If item.Index >= grid_Samples.Rows.Fixed Then
                If Not item("barcode") Is Nothing Then
                    If item("barcode").ToString.ToLower = pBarcode.ToLower Then
                        If Not item.Index = pRowIndex Then exists = True
                        Exit For
                    End If
                End If
            End If
        Next

        Return exists
    End Function
    ''' <summary>
    ''' Copies the grid row into m_POItem and stores it in m_PO. Nothing happens unless
    ''' isGridRowValid passes, and a duplicate barcode aborts with a message before any field is
    ''' copied.
    ''' </summary>
    Private Sub saveRowItem(pRow As C1.Win.C1FlexGrid.Row)
        If Me.isGridRowValid(pRow.Index) Then
            With m_POItem
                ' An item without a prelogged ID is checked against the database, and a match is
                ' accepted only when it is the same prelogged record as this row. An item with an
                ' ID is checked only against the other rows of this order.
                If Not .LabTestPreloggedID.HasValue Then
                    'check if the barcode is still available
                    Dim barcodeExists = (From x In _smDB.LabTestPreloggeds
                                         Where x.Barcode = CStr(pRow("barcode"))
                                         Select x).FirstOrDefault
                    If Not barcodeExists Is Nothing Then
                        If Not barcodeExists.LabTestPreloggedID.Equals(pRow("labtestpreloggedid")) Then
                            MsgBox("Barcode already exists in the database, please enter a different barcode.", MsgBoxStyle.Critical, "Order")
                            Exit Sub
                        End If
                    End If
                Else
                    If barcodeExistsInPO(pRow("barcode").ToString, pRow.Index) Then
                        MsgBox("Barcode already exists in this order, please enter a different barcode.", MsgBoxStyle.Critical, "Order")
                        Exit Sub
                    End If
                End If

                ' paddock is dereferenced below without a check, so the row's PaddockID must exist
                ' in Paddocks.
                Dim paddock = (From x In _smDB.Paddocks
                                   Where x.PaddockID = CInt(pRow("PaddockID"))
                                   Select x).FirstOrDefault

                .BarCode = pRow("barcode").ToString
                .DepthFrom = CType(pRow("depthFrom"), Integer?)
                .DepthTo = CType(pRow("depthTo"), Integer?)
                If pRow("EvaluationID") Is Nothing Then
                    .EvaluationID = Nothing
                Else
                    ' An empty-string evaluation cell becomes Nothing, so EvaluationID.HasValue
                    ' stays False and no eval model is looked up.
                    .EvaluationID = IIf(pRow("evaluationID").ToString = "", Nothing, pRow("evaluationid"))
                End If
                ' The eval model is fetched only once; an item that already has one keeps it even
                ' if the evaluation changes.
                If .EvaluationID.HasValue AndAlso Not .EvalModel.HasValue Then .EvalModel = m_PO.getEvalModel(.EvaluationID)
                .Paddock = paddock.PaddockName.ToString
                .SampleDate = CDate(pRow("SampleDate"))

                If m_POItem.SeasonID = Nothing Then
                    'This shouldn't happen, just safety precaution
                    Dim sy As New SeasonYear
                    m_POItem.SeasonID = sy.getDefaultSeason()
                    m_POItem.SeasonYear = Year(Now)
                End If
                ' Finds the SeasonYear record for the item's season and growing year, needed to
                ' resolve the paddock section.
                Dim seasonYearRow = (From x In _smDB.SeasonYears
                                     Where x.SeasonID = m_POItem.SeasonID And x.GrowingYear = m_POItem.SeasonYear
                                     Select x).FirstOrDefault

                Dim seasonYearID As Integer?
                If Not seasonYearRow Is Nothing Then
                    seasonYearID = seasonYearRow.SeasonYearID
                Else
                    ' When no record exists, one is inserted and submitted at once so its
                    ' generated SeasonYearID can be passed to getPaddockSection.
                    Dim sy As New SoilMate.Linq.SeasonYear
                    With sy
                        .GrowingYear = m_POItem.SeasonYear
                        .SeasonID = m_POItem.SeasonID
                    End With
                    _smDB.SeasonYears.InsertOnSubmit(sy)
                    _smDB.SubmitChanges()
                    seasonYearID = sy.SeasonYearID
                End If


                .PaddockSectionID = m_PO.getPaddockSection(pRow("paddockID"), seasonYearID, paddock.PaddockName)
                If Not pRow("parentBarCode") Is Nothing Then .ParentBarcode = pRow("parentBarCode").ToString
                .ProductCode = pRow("product").ToString
                .TestTypeID = getTestTypeID(pRow("product").ToString)
                ' An item that is flagged modified, or whose barcode is already in the order,
                ' replaces the stored copy; otherwise it is added as a new item.
                If m_POItem.isModified Or m_PO.barcodeInCollection(m_POItem.BarCode, Nothing, Nothing) Then
                    'when new , sampledate, season year and season change , the 'new' order items loses their association with the original PO
                    'make sure the original PO is preserved, reason we need to make sure samples get updated
                    m_PO.UpdateItem(m_POItem)
                Else
                    m_PO.AddItem(m_POItem)
                End If
            End With

        End If
    End Sub

    Private Sub grid_Samples_AfterRowColChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grid_Samples.AfterRowColChange
        With grid_Samples
            ' The grid's last row is excluded, so leaving it never validates or saves.
            If e.OldRange.BottomRow < (.Rows.Count - 1) Then
                Dim currRow = .Rows(e.OldRange.BottomRow)
                ' Running validRow here refreshes the row's MatchStatus icon.
                Dim isValid = validRow(currRow)

                If Not currRow("barcode") Is Nothing Then
                    If currRow("barcode").ToString <> "" Then

                        If e.OldRange.BottomRow <> e.NewRange.BottomRow Then
                            'loading new  row/sample
                            Dim nextRow = .Rows(e.NewRange.BottomRow)
                            If Not nextRow("barcode") Is Nothing AndAlso nextRow("barcode").ToString <> "" Then
                                ' findItem returns a Nullable, so PurchaseOrderItem is a
                                ' structure. m_POItem therefore holds a copy, and edits reach m_PO
                                ' only through UpdateItem or AddItem.
                                Dim oItem As Nullable(Of Data.PurchaseOrder.PurchaseOrderItem)
                                oItem = m_PO.findItem(nextRow("barcode").ToString)
                                If oItem IsNot Nothing Then
                                    m_POItem = oItem

                                Else
                                    ' When the order has no item for that barcode, only BarCode is
                                    ' replaced and the other fields of the previous m_POItem are
                                    ' kept.
                                    m_POItem.BarCode = nextRow("barcode").ToString
                                End If

                            End If
                        Else
                            'save the current row
                            saveRowItem(currRow)
                        End If
                    End If

                    displaySummary()
                End If
            End If

        End With
    End Sub
    ''' <summary>
    ''' Shows the m_tip tooltip only while the mouse is over a data row's MatchStatus cell that
    ''' holds an icon. Every other position clears the tooltip.
    ''' </summary>
    Private Sub grid_Samples_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles grid_Samples.MouseMove
        Dim hit As C1.Win.C1FlexGrid.HitTestInfo
        hit = grid_Samples.HitTest(e.X, e.Y)
        'Check that you are at the correct column if you have more than one tooltip.
        If hit.Column = GridColIndex.MatchStatus Then
            If hit.Row >= grid_Samples.Rows.Fixed Then
                Dim currRow As C1.Win.C1FlexGrid.Row = grid_Samples.Rows(hit.Row)
                Dim cr As C1.Win.C1FlexGrid.CellRange = grid_Samples.GetCellRange(hit.Row, GridColIndex.MatchStatus, hit.Row, GridColIndex.MatchStatus)
                If Not grid_Samples.GetCellImage(hit.Row, GridColIndex.MatchStatus) Is Nothing Then
                    C1SuperTooltip1.SetToolTip(Me.grid_Samples, String.Format(m_tip, hit.Row, hit.Column, "xyz"))
                Else
                    C1SuperTooltip1.SetToolTip(Me.grid_Samples, "")
                End If
            End If
        Else
            C1SuperTooltip1.SetToolTip(Me.grid_Samples, "")
        End If
    End Sub
    ''' <summary>
    ''' Builds the HTML markup for a status tooltip; for pStatus "MATCHED" and pBarcode "A1" the
    ''' bold maroon line reads "Barcode A1 is MATCHED".
    ''' </summary>
    Private Function getTooltipText(ByVal pStatus As String, ByVal pBarcode As String) As String

        Dim s As String = ""
        s = "<Table><tr><td><b><font color='maroon'>" & "Barcode " & pBarcode & " is " & pStatus & "</font></b></td></tr>"
        s &= "<tr><td>Click to view details.</td></tr>"
        s &= "</table>"
        Return s
    End Function
    ''' <summary>
    ''' A second handler on the grid's MouseMove: shows a hand cursor over columns 13 and 2 of any
    ''' row below row 0, and the default cursor elsewhere.
    ''' </summary>
    Private Sub frmPurchaseOrder_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles grid_Samples.MouseMove
        Dim r, c As Integer
        r = grid_Samples.MouseRow
        c = grid_Samples.MouseCol
        If r > 0 Then
            If c = 13 OrElse c = 2 Then
                grid_Samples.Cursor = Cursors.Hand
            Else
                grid_Samples.Cursor = Cursors.Default
            End If
        Else
            grid_Samples.Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Mono's Form.OnLayout sizes an AutoSize form to its preferred size (BoundsSpecified.None) also while it
    ''' is maximized; its MDI layout then maximizes it again, and each raises frmPurchaseOrder_Resize, whose
    ''' new heights lay the form out again without end. A maximized or minimized window keeps its bounds, as
    ''' under .NET (minimized, Mono would size its icon to the form's preferred size).
    ''' </summary>
    Protected Overrides Sub SetBoundsCore(x As Integer, y As Integer, width As Integer, height As Integer, specified As BoundsSpecified)
        ' Calls that name explicit bounds, and every call while the window is Normal, still reach
        ' the base implementation.
        If specified = BoundsSpecified.None AndAlso Me.WindowState <> FormWindowState.Normal Then Exit Sub
        MyBase.SetBoundsCore(x, y, width, height, specified)
    End Sub

    ''' <summary>
    ''' Fits GroupBox5 and the grid to the form height. With a form height of 800, GroupBox2 at 200
    ''' and btnXDelete at 30, fH is 800-200-60-100 = 440, so GroupBox5 gets 440 and the grid
    ''' 440-30-50 = 360. If fH is not positive, GroupBox5 keeps its height.
    ''' </summary>
    Private Sub frmPurchaseOrder_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        Dim w, h As Integer
        w = GroupBox5.Width
        h = GroupBox5.Height
        If Me.Width - 100 > 0 Then
            w = Me.Width - 100
        End If

        Dim fH As Integer = Me.Height - GroupBox2.Height - (2 * btnXDelete.Height) - 100
        If fH > 0 Then
            h = fH

        End If
        GroupBox5.Height = h

        grid_Samples.Height = h - btnXDelete.Height - 50
    End Sub

    Private Sub btnSOF_Click(sender As System.Object, e As System.EventArgs) Handles btnSOF.Click
        ' btnSOF prints with False, while btnSOFSIF and btnPrintPO both pass True.
        printOrder(False)
    End Sub

    Private Sub btnSOFSIF_Click(sender As System.Object, e As System.EventArgs) Handles btnSOFSIF.Click
        printOrder(True)
    End Sub

    Private Sub btnPrintPO_Click(sender As System.Object, e As System.EventArgs) Handles btnPrintPO.Click
        printOrder(True)
    End Sub

    Private Sub biClose_Click(sender As System.Object, e As System.EventArgs) Handles biClose.Click
        Me.Close()
    End Sub

    Private Sub btnAddPO_Click(sender As System.Object, e As System.EventArgs) Handles btnAddPO.Click
        If MsgBox("OK to create new PO?" + vbCrLf + "Changes made to the current PO will be discarded if it has not been saved. To save changes made to current PO, click 'Cancel', then save.", MsgBoxStyle.Question + MsgBoxStyle.OkCancel, "Order") = MsgBoxResult.Ok Then
            ' Edit mode 0 marks a new order before resetForm clears the form.
            m_editMode = 0 'new PO
            resetForm()
        End If

    End Sub

    Private Sub btnDeletePO_Click(sender As System.Object, e As System.EventArgs) Handles btnDeletePO.Click
        If MsgBox("Proceed with deleting this order?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Order") = MsgBoxResult.No Then
            Exit Sub
        End If
        Dim success As Boolean
        ' An order with matched tests is refused before deletePO runs.
        If m_PO.hasMatchedTests(m_PO.PONo) Then
            MsgBox("Could not delete this PO as there are matched barcodes detected." + vbCrLf + vbCrLf + "Detach the lab test results before attempting to delete this order.", MsgBoxStyle.Critical, "Delete")
            Exit Sub
        End If
        success = m_PO.deletePO(m_PO.PONo)
        ' Whether or not deletion succeeded, the PO list is reloaded and this form closes.
        If Not success Then MsgBox("An error was encountered trying to delete Order # '" & m_PO.PONo & "'.", MsgBoxStyle.Critical, "Order")

        'reload list
        frmPOList.loadPOList()
        Me.Close()
    End Sub

    Private Sub btnSavePO_Click(sender As System.Object, e As System.EventArgs) Handles btnSavePO.Click
        saveOrder()
    End Sub

    ''' <summary>
    ''' Uses the right column and top row of the new selection to decide which dialog a click on a
    ''' data row opens.
    ''' </summary>
    Private Sub grid_Samples_AfterSelChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grid_Samples.AfterSelChange
        Dim c As Integer = e.NewRange.RightCol
        Dim r As Integer = e.NewRange.TopRow
        If r >= grid_Samples.Rows.Fixed Then

            Select Case c
                Case GridColIndex.OptionalData
                    launchOptionalForm()
                Case GridColIndex.MatchStatus
                    Dim currRow = grid_Samples.Rows(r)
                    launchMatchStatusForm(currRow)
                    Exit Select

            End Select

        End If
    End Sub
    Private Sub launchMatchStatusForm(pRow As C1.Win.C1FlexGrid.Row)

        ' A statusid of 1 shows ATTACHED and 2 shows MATCHED; Nothing or any other value shows NOT
        ' MATCHED.
        Dim s As String = "NOT MATCHED"
        If pRow("statusid") Is Nothing Then
            s = "NOT MATCHED"
        ElseIf pRow("statusid") = 1 Then
            s = "ATTACHED"
        ElseIf pRow("statusid") = 2 Then
            s = "MATCHED"
        End If

        'launch detail form
        Dim frm As New frmMatchStatus(pRow("barcode"), s, If(pRow("labtestpreloggedid") Is Nothing, Nothing, pRow("labtestpreloggedid")))
        Dim result As DialogResult = frm.ShowDialog

        If result = Windows.Forms.DialogResult.OK Then
            'refresh the grid to reflect the change in verification status
            If frm.detachBarcode Then
                Dim cr As C1.Win.C1FlexGrid.CellRange = grid_Samples.GetCellRange(pRow.Index, GridColIndex.MatchStatus, pRow.Index, GridColIndex.MatchStatus)
                cr.Style = grid_Samples.Styles("NoImageBG")
            End If

        End If
    End Sub

    Private Sub launchOptionalForm()

        'launch detail form
        'pass current order item to form
        Dim frm As New frmPurchaseOrderDetail(m_POItem, m_PO)
        Dim result As DialogResult = frm.ShowDialog

        If result = Windows.Forms.DialogResult.OK Then
            m_POItem = frm.POItem
            If m_PO.barcodeInCollection(m_POItem.BarCode, Nothing, Nothing) Then
                m_PO.UpdateItem(m_POItem)
            Else
                m_PO.AddItem(m_POItem)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Pairs a value with display text; because ToString returns the text, list controls that call
    ''' ToString show the text while the value travels with the item.
    ''' </summary>
    Public Class ValueAndText
        ' stores a value (Value property)
        ' and its corresponding text (Text property)
        ' the item ToString method is overridden to return the text
        Private _value As Object
        Private _text As String
        Public Sub New(value As Object, text As String)
            _value = value
            _text = text
        End Sub
        Public Property Value() As Object
            Get
                Return _value
            End Get
            Set(value As Object)
                _value = value
            End Set
        End Property
        Public Property Text() As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
            End Set
        End Property
        Public Overrides Function ToString() As String
            Return _text
        End Function
    End Class

End Class
