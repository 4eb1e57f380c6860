' Handles button clicks in the purchase order's sample grid by sending each clicked column to its
' own dialog: paddock selection, a search form for test type or evaluation, the optional-data
' form, or the match-status form. The click handler writes the chosen values into both the grid
' row and the current order item m_POItem. It then stores that item back into m_PO, either by
' updating or adding it, or through saveRowItem. It reads m_PO and m_POItem as already set and
' does not load them from the clicked row. The helper functions look up test types, paddocks and
' evaluations through _smDB to style cells, build paddock display text, gather candidate parent
' barcodes and check whether a row's soil depth detail or a named cell is filled in.
Imports SoilMate.Data
Imports SoilMate.Linq

Partial Public Class frmPurchaseOrder
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' formID picks the dialog: 1 is the test type search, 2 is paddock selection and 3 is the
    ''' evaluation search. paddockID is reused as the preselected ID for whichever dialog opens, so
    ''' it can hold a test type or evaluation ID. The OptionalData and MatchStatus columns are
    ''' handled entirely inside the Select and leave formID empty, so none of the code after it runs
    ''' for them.
    ''' </summary>
    Private Sub grid_Samples_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grid_Samples.CellButtonClick
        Dim formID As Integer? = Nothing
        Dim pLabId As Integer? = Nothing
        Dim productName As String = ""
        ' Starts as False and takes the checkbox value only for the Evaluation column, where it is
        ' passed to the search form.
        Dim fav As Boolean? = False
        Dim paddockID As Integer? = Nothing
        Dim sampleType As String
        Dim objStatus As frmMatchStatus
        Dim dr As C1.Win.C1FlexGrid.CellRange
        Dim status As DialogResult
        Dim paddock As String
        Dim seasonYearID As Integer

        With grid_Samples.Rows(e.Row)

            ' Row 0 is the header row, so a click there does nothing.
            If e.Row = 0 Then Exit Sub

            Select Case e.Col

                Case GridColIndex.Paddock
                    formID = 2
                    paddockID = grid_Samples.Rows(e.Row).Item("paddockID")
                Case GridColIndex.Product
                    formID = 1
                    pLabId = m_PO.LabID
                    ' For the Product column, the search is preselected with the item's current
                    ' test type.
                    paddockID = m_POItem.TestTypeID
                Case GridColIndex.Evaluation
                    'product
                    formID = 3
                    ' The evaluation search needs a product in the row; without one the user is
                    ' told and no dialog opens.
                    If .Item("product") IsNot Nothing Then
                        productName = .Item("product")
                        fav = chkFav.Checked
                        paddockID = m_POItem.EvaluationID
                    Else
                        MsgBox("Please select a product first.", MsgBoxStyle.Information, "Order")
                        Exit Sub
                    End If
                Case GridColIndex.OptionalData
                    launchOptionalForm()
                Case GridColIndex.MatchStatus
                    'Status
                    sampleType = "NOT MATCHED"
                    ' statusid maps as follows: Nothing gives NOT MATCHED, 1 gives ATTACHED and 2
                    ' gives MATCHED; any other value keeps the NOT MATCHED default.
                    If .Item("statusid") Is Nothing Then
                        sampleType = "NOT MATCHED"
                    ElseIf .Item("statusid") = 1 Then
                        sampleType = "ATTACHED"
                    ElseIf .Item("statusid") = 2 Then
                        sampleType = "MATCHED"
                    End If

                    objStatus = New frmMatchStatus(.Item("barcode"), sampleType, .Item("labtestpreloggedid"))
                    status = objStatus.ShowDialog()

                    ' Only when the dialog returns OK and asks to detach is the status cell
                    ' restyled to "NoImageBG"; the row's statusid value is left as it is.
                    If status = Windows.Forms.DialogResult.OK Then
                        'detach barcode
                        If objStatus.detachBarcode Then
                            dr = grid_Samples.GetCellRange(e.Row, GridColIndex.MatchStatus, e.Row, GridColIndex.MatchStatus)
                            dr.Style = grid_Samples.Styles("NoImageBG")
                        End If
                    End If
            End Select

            If formID.HasValue Then
                'Setup the correct form
                If formID = 2 Then
                    '' *********************************************************************************************
                    '' PADDOCK SELECTION
                    '' *********************************************************************************************
                    Dim selectedPaddockID As Long

                    Dim objExpo As Data.Explorer = Nothing
                    Dim stat As System.Windows.Forms.DialogResult
                    Dim objForm As New frmPaddockSelection
                    ' Opens the paddock dialog on the row's current paddock when one is known.
                    If paddockID.HasValue Then objForm.SelectedID = paddockID

                    stat = objForm.ShowDialog()
                    If stat = Windows.Forms.DialogResult.OK Then
                        objExpo = objForm.SelectedExplorer
                        selectedPaddockID = objForm.SelectedID
                    End If
                    ' SelectedExplorer and SelectedID are read before Dispose, because nothing is
                    ' read from the form after this point.
                    objForm.Dispose()
                    Application.DoEvents()
                    ' The item is saved only when the dialog returned OK and gave back an
                    ' explorer.
                    If stat = Windows.Forms.DialogResult.OK And objExpo IsNot Nothing Then
                        ' A selected ID of 0 leaves the row's paddock as it was, but the item is
                        ' still written back to m_PO below.
                        If selectedPaddockID = 0 Then
                            'do not split samples
                        Else
                            displayOrgSelection(selectedPaddockID, e.Row)
                            With grid_Samples.Rows(e.Row)
                                paddock = (From x In _smDB.Paddocks
                                            Where x.PaddockID = selectedPaddockID
                                            Select x.PaddockName).FirstOrDefault
                                ' The season year lookup needs both SeasonID and SeasonYear, so
                                ' defaults are applied first if either is 0.
                                If m_POItem.SeasonID = 0 Or m_POItem.SeasonYear = 0 Then
                                    setDefaultItemSeason()
                                End If
                                seasonYearID = m_PO.getSeasonYearID(m_POItem.SeasonID, m_POItem.SeasonYear)
                                ' The paddock section is resolved from the paddock ID, the season
                                ' year and the paddock name looked up above.
                                m_POItem.PaddockSectionID = m_PO.getPaddockSection(selectedPaddockID, seasonYearID, paddock)
                                m_POItem.Paddock = paddock
                                ' displayOrgSelection has already set paddockID when the paddock
                                ' exists; this sets it regardless and keeps m_PaddockID in step.
                                .Item("paddockID") = selectedPaddockID
                                m_PaddockID = selectedPaddockID
                            End With
                        End If

                        'Update item in collection
                        If m_PO.barcodeInCollection(m_POItem.BarCode, Nothing, Nothing) Then
                            ' The barcode decides between update and add, so an item already in
                            ' m_PO is replaced rather than appended.
                            m_PO.UpdateItem(m_POItem)
                        Else
                            m_PO.AddItem(m_POItem)
                        End If
                    End If

                Else
                    '' *********************************************************************************************
                    '' PAGE SELECTION
                    '' *********************************************************************************************
                    'pass the fav selection to the search form
                    Dim objSearch As New frmSearch(formID, m_LabID, productName, fav)

                    'Pre-populate the Search Form Textfield if the sample is a soil test sample
                    If paddockID.HasValue Then objSearch.ReturnID = paddockID.ToString
                    ' On OK, ReturnID holds the chosen record's ID as a string.
                    Dim stat As System.Windows.Forms.DialogResult = objSearch.ShowDialog()
                    If stat = Windows.Forms.DialogResult.OK Then
                        ' sType is Nothing when no test type has that ID, and it is passed on as
                        ' it is.
                        If formID = 1 Then
                            'Sample Type
                            Dim sType = (From x In _smDB.TestTypes
                                            Where x.TestTypeID = CInt(objSearch.ReturnID)
                                            Select x).FirstOrDefault
                            setCellStyleBySampleType(sType, grid_Samples.Rows(e.Row).Index)
                        ElseIf formID = 3 Then
                            'Product
                            If objSearch.ReturnID <> "0" Then
                                Dim objEval = (From x In _smDB.Evaluations
                                                    Where x.EvaluationID = CInt(objSearch.ReturnID)
                                                    Select x).FirstOrDefault

                                If objEval IsNot Nothing Then
                                    .Item("evaluationID") = objEval.EvaluationID
                                    .Item("evaluation") = objEval.EvaluationName & " [" & objEval.EvaluationID.ToString & "]"
                                    m_POItem.EvaluationID = objEval.EvaluationID

                                    ' The models are checked in a fixed order and the first match
                                    ' wins; for example, an evaluation linked to both NPlanNGrain
                                    ' and Sugarcane gets NPlanNGrain. A match also marks the
                                    ' OptionalData cell with the "options" style. With no match,
                                    ' EvalModel is cleared but the cell style is not reset.
                                    If objEval.EvaluationEvalModels.Any(Function(p) p.EvalModelID = Recommendation.EvalModels.SoilMate_NPlanNCotton) Then
                                        m_POItem.EvalModel = Recommendation.EvalModels.SoilMate_NPlanNCotton
                                        setCellBackground(e.Row, GridColIndex.OptionalData, "options")
                                    ElseIf objEval.EvaluationEvalModels.Any(Function(p) p.EvalModelID = Recommendation.EvalModels.SoilMate_NPlanNGrain) Then
                                        m_POItem.EvalModel = Recommendation.EvalModels.SoilMate_NPlanNGrain
                                        setCellBackground(e.Row, GridColIndex.OptionalData, "options")
                                    ElseIf objEval.EvaluationEvalModels.Any(Function(p) p.EvalModelID = Recommendation.EvalModels.SoilMate_Sugarcane) Then
                                        m_POItem.EvalModel = Recommendation.EvalModels.SoilMate_Sugarcane
                                        setCellBackground(e.Row, GridColIndex.OptionalData, "options")
                                    ElseIf objEval.EvaluationEvalModels.Any(Function(p) p.EvalModelID = Recommendation.EvalModels.SoilMate_WABAcreGrain) Then
                                        m_POItem.EvalModel = Recommendation.EvalModels.SoilMate_WABAcreGrain
                                        setCellBackground(e.Row, GridColIndex.OptionalData, "options")
                                    ElseIf objEval.EvaluationEvalModels.Any(Function(p) p.EvalModelID = Recommendation.EvalModels.SoilMate_WABAcrePasture) Then
                                        m_POItem.EvalModel = Recommendation.EvalModels.SoilMate_WABAcrePasture
                                        setCellBackground(e.Row, GridColIndex.OptionalData, "options")
                                    Else
                                        m_POItem.EvalModel = Nothing
                                    End If
                                End If

                            Else

                                .Item("evaluationID") = Nothing
                                .Item("evaluation") = ""
                                m_POItem.EvalModel = Nothing
                                m_POItem.EvaluationID = Nothing

                            End If
                        End If

                        'Update item in collection, with the section of the row's paddock as a grid edit saves it
                        saveRowItem(grid_Samples.Rows(e.Row))

                    End If

                End If
            End If

        End With
    End Sub

    ''' <summary>
    ''' Applies a named grid style to a single cell; the name must be one of the grid's styles.
    ''' </summary>
    Private Sub setCellBackground(pRow As Integer, pCol As Integer, pStyle As String)
        Dim r As C1.Win.C1FlexGrid.CellRange
        r = grid_Samples.GetCellRange(pRow, pCol, pRow, pCol)
        r.Style = grid_Samples.Styles(pStyle)
    End Sub


    ''' <summary>
    ''' Matches the product against test type codes without regard to case. An empty product or an
    ''' unknown code gives False.
    ''' </summary>
    Private Function isSoilTest(pProduct As String) As Boolean
        Dim soilTest As Boolean = False
        If pProduct <> "" Then
            Dim objTest = (From x In _smDB.TestTypes
                            Where x.Code.ToLower = pProduct.ToLower
                            Select x).FirstOrDefault
            If objTest IsNot Nothing Then
                If objTest.SampleTypeID = SAMPLE_TYPE.SOIL Then soilTest = True
            End If
        End If
        Return soilTest
    End Function

    ''' <summary>
    ''' Builds a pipe-joined list of top-level soil samples in the same paddock, each with no parent
    ''' barcode and a depthFrom of 0, leaving out pBarcode itself. For example, if rows B1 and B2
    ''' qualify the result is "|B1|B2" with a leading pipe; if none do it is "".
    ''' </summary>
    Private Function getParentBarcodes(pPaddockID As Integer, pBarcode As String) As String
        getParentBarcodes = ""
        ' Get Availible Paddock Barcodes without parents - Top level samples
        For Each r As C1.Win.C1FlexGrid.Row In grid_Samples.Rows
            ' Skips the fixed header rows.
            If r.Index >= grid_Samples.Rows.Fixed Then
                If r.Item("product") IsNot Nothing Then
                    ' And does not short-circuit, so isSoilTest queries the database for every row
                    ' with a product, even when an earlier condition already failed.
                    If CInt(r.Item("paddockID")) = pPaddockID And r.Item("parentBarCode") = "" And r.Item("barcode") <> pBarcode And isSoilTest(r.Item("product")) Then
                        If IsNumeric(r.Item("depthFrom")) Then
                            If CInt(r.Item("depthfrom")) = 0 Then
                                getParentBarcodes = getParentBarcodes & "|" & r.Item("barcode")
                            End If
                        End If
                    End If
                End If
            End If
        Next
    End Function


    ''' <summary>
    ''' Shows the paddock as "Name [Organisation - Farm]" and sets paddockID; if the ID matches no
    ''' paddock, the row is left unchanged.
    ''' </summary>
    Private Sub displayOrgSelection(pPaddockID As Integer, pRow As Integer)
        With grid_Samples.Rows(pRow)
            Dim paddockName = (From x In _smDB.Paddocks
                                        Where x.PaddockID = pPaddockID
                                        Select x).FirstOrDefault
            If paddockName IsNot Nothing Then
                .Item("paddockID") = pPaddockID
                .Item("Paddock") = paddockName.PaddockName & " [" & paddockName.Farm.Organisation.OrganisationName & " - " & paddockName.Farm.FarmName & "]"
            End If
        End With
    End Sub

    ''' <summary>
    ''' Gives False only for a soil test row with depthFrom above 0 and no parent barcode. For
    ''' example, depthFrom 10 with no parent gives False, depthFrom 0 gives True, and a product that
    ''' matches no test type gives True.
    ''' </summary>
    Private Function validSoilDetail(pRow As C1.Win.C1FlexGrid.Row) As Boolean
        'set default valid to TRUE, only set to FALSE if soil sample and depth > 0
        validSoilDetail = True
        Dim objTest = (From x In _smDB.TestTypes
                        Where x.Code = CStr(pRow.Item("product"))
                        Select x).FirstOrDefault
        If objTest IsNot Nothing Then
            If objTest.SampleTypeID = SAMPLE_TYPE.SOIL Then
                If pRow.Item("depthFrom") IsNot Nothing Then
                    If CInt(pRow.Item("depthFrom")) > 0 Then
                        If pRow.Item("parentBarCode") Is Nothing Then
                            Return False
                        End If
                    End If
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' A cell counts as valid only if it holds a value whose text is not empty; both Nothing and ""
    ''' give False.
    ''' </summary>
    Private Function validCell(pCell As String, pRow As C1.Win.C1FlexGrid.Row, pCellIdx As Integer) As Boolean
        Dim val As Boolean = True

        If pRow.Item(pCell) Is Nothing Then
            val = False
        Else
            If pRow.Item(pCell).ToString = "" Then
                val = False
            End If
        End If

        Return val
    End Function

End Class
