' Handles the order-entry buttons and barcode editing on a purchase-order form, keeping three
' views of each sample in step: the grid row, the item in m_PO, and the prelogged database record,
' all linked by the barcode string. Deleting, loading and editing an item all start from the
' grid's "barcode" column. loadPOItem fills m_POItem, and btnXEvalParam later reads and updates
' that same item through the evaluation-parameter dialog. Saving and printing both call saveDetail
' first and go on only when it returns True. resetForm rebuilds the grid and the data objects when
' a new order is started.
Partial Public Class frmDetailLabTestPrelogged4
    Inherits System.Windows.Forms.Form

    Private Sub btnXDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnXDelete.Click
        ' Row 0 is the grid's header row, which resetForm also skips, so only indexes above 0 are
        ' real sample rows.
        If grid_Samples.RowSel > 0 Then
            Dim theRow As C1.Win.C1FlexGrid.Row
            Dim str As String = ""
            Dim hasData As Boolean = False

            theRow = grid_Samples.Rows(grid_Samples.RowSel)
            str = theRow("barcode")
            ' An empty barcode marks one of the blank placeholder rows that resetForm creates, so
            ' there is nothing to delete.
            If str <> "" Then

                Dim soilTest As SoilMate.Linq.LabTestPrelogged
                soilTest = (From x In _smDB.LabTestPreloggeds _
                            Where x.Barcode = str _
                            Select x).FirstOrDefault

                ' A barcode that is only in the order and not yet stored has no record here, so
                ' hasData stays False and the row can still be deleted. A stored record blocks
                ' deletion once LabTestID has a value, meaning results are attached.
                If Not soilTest Is Nothing Then
                    If soilTest.LabTestID.HasValue Then hasData = True
                End If
                If hasData = False Then
                    If MsgBox("Proceed to delete the selected barcode?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Barcode") = MsgBoxResult.Yes Then

                        ' The item is removed in three places in turn: the in-memory order, the
                        ' grid row, and the database record. The counter is decremented only after
                        ' a confirmed delete.
                        m_PO.RemoveItem(str)
                        grid_Samples.Rows.Remove(theRow)
                        ' SubmitChanges commits the delete straight away, separately from the Save
                        ' Order button, so answering No to a later save does not bring the record
                        ' back.
                        If Not soilTest Is Nothing Then
                            _smDB.LabTestPreloggeds.DeleteOnSubmit(soilTest)
                            _smDB.SubmitChanges()
                        End If

                        displaySummary()
                        Me.m_itemCtr -= 1
                    End If
                Else
                    MsgBox("Lab test results data exists for this barcode.  To delete this barcode, please detach the lab test results first." & vbNewLine & "Please ensure that backup or hard copies of the recommendations for this barcode exists.", MsgBoxStyle.Information, "Order")
                End If
            Else
                MsgBox("Could not delete an empty row.", MsgBoxStyle.Information, "Barcode")
            End If
        Else
            MsgBox("Please select a barcode to delete.", MsgBoxStyle.Information, "Barcode")
        End If
    End Sub


    Private Sub txtBarcode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBarcode.KeyDown
        Dim barCode As String
        barCode = Me.txtBarcode.Text

        ' The check runs on Return, on Tab, or on that combined key code. It only warns and
        ' refocuses the textbox; it does not clear the text or cancel the key.
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Tab Or e.KeyCode = (Keys.LButton Or Keys.Back Or Keys.Shift) Then
            ' The current order is checked before the database, so a barcode that is already in
            ' this order gets the "edit it from the grid" message rather than the "different
            ' Purchase Order" one.
            If m_PO.barcodeInCollection(barCode, Nothing, Nothing) Then
                MsgBox("Barcode " & Me.txtBarcode.Text & " is already in the order.  To modify this barcode, double-click it from the grid on the left, or highlight then click 'Edit'?", MsgBoxStyle.Information)
                Me.txtBarcode.Focus()
            ElseIf m_PO.barcodeInDB(barCode, Nothing) Then
                MsgBox("Barcode " & Me.txtBarcode.Text & " exists from a different Purchase Order.  Please enter a different barcode.", MsgBoxStyle.Information, "Barcode")
                Me.txtBarcode.Focus()
            End If
        End If

    End Sub

    Private Sub txtBarcode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBarcode.TextChanged

    End Sub


    Private Sub grid_Samples_BeforeEdit1(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grid_Samples.BeforeEdit

    End Sub


    Private Sub grid_Samples_CellButtonClick1(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grid_Samples.CellButtonClick
        ' Column 1 gets ComboList "..." in resetForm, which gives it a cell button. Clicking it on
        ' a non-empty row opens that barcode for editing.
        If e.Col = 1 Then
            Dim theRow As C1.Win.C1FlexGrid.Row

            theRow = grid_Samples.Rows(e.Row)
            If theRow("barcode") <> "" Then
                loadPOItem(True, theRow("barcode"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switches the form into barcode-edit state (barcode buttons on, grid buttons off) and shows
    ''' the first tab. In edit mode the barcode textbox is locked, so the key that links grid, order
    ''' and database cannot change. The found item is kept in m_POItem for btnXEvalParam to use.
    ''' </summary>
    Private Sub loadPOItem(ByVal isEdit As Boolean, ByVal pBarcode As String)
        enableBarcodeButtons(True)
        enableGridButtons(False)

        SuperTabControl1.SelectedTabIndex = 0
        If isEdit Then txtBarcode.Enabled = False
        Dim barCode As String
        m_POItem = m_PO.findItem(pBarcode)
        barCode = m_POItem.BarCode
        ' The controls are filled only when the item has a barcode. Otherwise they keep whatever
        ' they showed before.
        If Not barCode Is Nothing Then
            displayGPS(m_POItem)
            With m_POItem
                Me.txtBarcode.Text = .BarCode
                Me.cboProduct.SelectedValue = .TestTypeID
                setOrgSelection(.PaddockSectionID)

                Me.dteSampleDate.Value = .SampleDate

                'sample type
                If .ParentBarcode IsNot Nothing Then
                    Me.radDeep.Checked = True
                    Dim i As Integer = 0
                    For Each itm As Object In cboSurfaceBarcode.Items
                        If itm.ToString = .ParentBarcode Then cboSurfaceBarcode.SelectedIndex = i
                        i += 1
                    Next
                Else
                    Me.radSurface.Checked = True
                End If

                'crop info
                Me.txtDescription.Text = .Description
                Me.txtCropInfo.Text = .CropInfo

                'sample depth and bulk density
                If .DepthFrom.HasValue Then txtDepthFrom.Text = .DepthFrom.Value
                If .DepthTo.HasValue Then txtDepthTo.Text = .DepthTo.Value
                If .BulkDensity.HasValue Then txtBulkDensity.Text = .BulkDensity.Value

                'gps details
                If .LatitudeGPS.HasValue Then Me.text_LatitudeGPS.Text = .LatitudeGPS.Value
                If .LongitudeGPS.HasValue Then Me.text_LongitudeGPS.Text = .LongitudeGPS.Value

                'evaluation parameter
                If .EvaluationID.HasValue Then
                    Me.cboEvaluation.SelectedValue = .EvaluationID
                Else
                    Me.cboEvaluation.Text = ""
                End If
            End With
        End If

    End Sub

    ''' <summary>
    ''' Walks from the paddock section through ManagementZone, Paddock and Farm to set the
    ''' organisation, farm, paddock and season combos plus the growing year. If no section matches
    ''' the ID, every control is left unchanged.
    ''' </summary>
    Private Sub setOrgSelection(ByVal pPaddockSectionID As Integer)
        Dim psection As SoilMate.Linq.PaddockSection
        psection = (From x In _smDB.PaddockSections _
                              Where x.PaddockSectionID = pPaddockSectionID _
                              Select x).FirstOrDefault
        If Not psection Is Nothing Then
            With psection
                Me.cboTradingName.SelectedValue = .ManagementZone.Paddock.Farm.OrganisationID
                Me.cboFarm.SelectedValue = .ManagementZone.Paddock.FarmID
                Me.cboPaddock.SelectedValue = .ManagementZone.PaddockID
                Me.cboSeason.SelectedValue = .ManagementZone.SeasonYear.SeasonID
                Me.txtSeasonYear.Text = .ManagementZone.SeasonYear.GrowingYear
            End With
        End If
    End Sub

    Private Sub btnXEvalParam_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnXEvalParam.Click
        ' The evaluation model is chosen in a fixed priority order (cotton, then grain, then
        ' sugarcane), so an evaluation linked to both cotton and grain models is treated as
        ' cotton.
        If IsNumeric(Me.cboEvaluation.SelectedValue) Then
            Dim eval As Linq.Evaluation = (From x In _smDB.Evaluations _
                                            Where x.EvaluationID = Me.cboEvaluation.SelectedValue _
                                            Select x).FirstOrDefault

            Dim model As Integer?
            If eval.EvaluationEvalModels.Any(Function(p) p.EvalModelID = Recommendation.EvalModels.SoilMate_NPlanNCotton) Then
                model = Recommendation.EvalModels.SoilMate_NPlanNCotton
            ElseIf eval.EvaluationEvalModels.Any(Function(p) p.EvalModelID = Recommendation.EvalModels.SoilMate_NPlanNGrain) Then
                model = Recommendation.EvalModels.SoilMate_NPlanNGrain
            ElseIf eval.EvaluationEvalModels.Any(Function(p) p.EvalModelID = Recommendation.EvalModels.SoilMate_Sugarcane) Then
                model = Recommendation.EvalModels.SoilMate_Sugarcane
            Else
                model = Nothing
            End If

            ' The model is stored on the item before the dialog opens, so an evaluation with no
            ' supported model clears any earlier model.
            Me.m_POItem.EvalModel = model

            If model.HasValue Then
                Dim dr As DialogResult = DialogResult.None
                Dim p As New frmEvaluationParameter2(model, Me.cboEvaluation.SelectedValue, Nothing)

                p.POItem = Me.m_POItem
                ' The trading name is passed only when the combo holds a real value and not
                ' DBNull.
                If Me.cboTradingName.SelectedValue IsNot DBNull.Value Then
                    p.TradingNameID = Me.cboTradingName.SelectedValue
                End If

                dr = p.ShowDialog()
                ' Only the data block for the chosen model is copied back, and only when the
                ' dialog returns OK or Yes. Cancelling leaves the item's earlier data intact.
                If dr = Windows.Forms.DialogResult.OK Or dr = Windows.Forms.DialogResult.Yes Then
                    Select Case model
                        Case Recommendation.EvalModels.SoilMate_NPlanNCotton
                            Me.m_POItem.CottonData = p.POItem.CottonData
                        Case Recommendation.EvalModels.SoilMate_NPlanNGrain
                            Me.m_POItem.GrainData = p.POItem.GrainData
                        Case Recommendation.EvalModels.SoilMate_Sugarcane
                            Me.m_POItem.SugarcaneData = p.POItem.SugarcaneData
                    End Select
                End If

                ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
                ' here once its results have been read.
                p.Dispose()

            Else
                MsgBox("No parameter available or no evaluation selected.", MsgBoxStyle.Information, "Evaluation Parameter")
            End If
        Else
            MsgBox("No parameter available or no evaluation selected.", MsgBoxStyle.Information, "Evaluation Parameter")
        End If
    End Sub

    Private Sub btnXSaveOrder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnXSaveOrder.Click
        If MsgBox("Proceed to save this order?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Order") = MsgBoxResult.Yes Then
            Me.Cursor = Cursors.WaitCursor
            ' Saving and uploading fail separately. An upload error is reported as "saved but not
            ' uploaded", and the saved order stays in place.
            If saveDetail() Then
                Try
                    m_PO.uploadPO(m_PO.PONo)
                Catch ex As Exception
                    MsgBox("The order was saved but could not be uploaded : " & ex.Message, MsgBoxStyle.Exclamation, "Order")
                End Try

            Else
                MsgBox("An error occured : " & m_lastError, MsgBoxStyle.Critical, "Order")
            End If
            Me.Cursor = Cursors.Default

        End If
    End Sub

    Private Sub btnXExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnXExit.Click
        If MsgBox("Close Purchase Order form?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Order") = MsgBoxResult.Yes Then
            Me.Close()
        End If
    End Sub

    Private Sub btnXNewPO_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnXNewPO.Click
        If MsgBox("OK to create new PO?" & vbNewLine & "Changes made to the current PO will be discarded if it has not been saved. To save changes made to current PO, click 'Cancel', then save.", MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "Order") = MsgBoxResult.Ok Then
            ' The edit mode is reset before the form is cleared, so later saves do not treat the
            ' new order as the one just discarded.
            m_editMode = Data.EditModes.Invalid
            resetForm()
        End If
    End Sub

    Private Sub resetForm()
        Me.txtPurchaseOrderNo.Enabled = True
        Me.txtPurchaseOrderNo.Text = ""
        Me.grid_Samples.Cols.Item(1).ComboList = "..."
        ' Shrinking to the header row and then growing to 25 throws away all sample rows and
        ' leaves 24 fresh ones.
        Me.grid_Samples.Rows.Count = 1
        Me.grid_Samples.Rows.Count = 25
        ' A new order object and new cotton, grain and sugarcane data objects replace the old
        ' ones, so nothing carries over from the discarded order.
        m_PO = New SoilMate.Data.PurchaseOrder
        Me.dteSampleDate.Value = Now
        Me.txtSeasonYear.Text = Year(Now)
        Me.m_GrainData = New SoilMate.Data.GrainNData
        Me.m_CotNData = New SoilMate.Data.CotNData
        Me.m_SugarData = New SoilMate.Data.SugarcaneData
        prepCombos()

        Dim theRow As C1.Win.C1FlexGrid.Row
        ' Each named column is set to "" so the barcode <> "" checks elsewhere see a blank row as
        ' empty.
        For Each theRow In Me.grid_Samples.Rows
            If theRow.Index > 0 Then
                theRow("barcode") = ""
                theRow("product") = ""
                theRow("paddock") = ""
                theRow("tradingName") = ""
                theRow("farm") = ""
                theRow("labtestpreloggedid") = ""
                theRow("parentBarCode") = ""
            End If
        Next

        Me.lblSummary.Text = ""
        Me.txtPurchaseOrderNo.Focus()
    End Sub

    Private Sub btnXPrintSOF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnXPrintSOF.Click
        printOrder(True)
    End Sub

    Private Sub btnSOFOnly_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSOFOnly.Click
        printOrder(False)
    End Sub

    ''' <summary>
    ''' A missing flag is treated as True. The print button passes True, and the SOF-only button
    ''' passes False.
    ''' </summary>
    Private Sub printOrder(Optional ByVal pPrintSIF As Boolean? = Nothing)
        If MsgBox("Proceed to print SIF/SOF form?" & vbNewLine & vbNewLine & "Order will be saved first before the report is generated.", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Order") = MsgBoxResult.Yes Then
            ' The order is saved before printing, and nothing is printed if the save fails, so the
            ' report always reflects stored data.
            If Me.saveDetail Then
                Me.m_PO.printSOFSIF(Me.m_PO.PONo, If(pPrintSIF Is Nothing, True, pPrintSIF))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pairs a stored value with display text. ToString returns the text, so a list control that
    ''' shows items by ToString displays the text while Value carries the key.
    ''' </summary>
    Public Class ValueAndText
        Private _value As Object
        Private _text As String

        Public Sub New(ByVal value As Object, ByVal text As String)
            _value = value
            _text = text
        End Sub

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

            Set(ByVal text As String)
                _text = text
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return _text
        End Function
    End Class

End Class
