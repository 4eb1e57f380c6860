' Handles cell editing in the purchase order's sample grid. BeforeEdit runs first and decides,
' column by column, whether a cell may be edited; it also sets the grid's shared ComboList or
' CellButtonImage for that cell. AfterEdit then checks the new value, copies it into the current
' item m_POItem and ends by calling saveRowItem on the row. For the parent barcode column, the
' combo list offered in BeforeEdit and the check in AfterEdit both come from getParentBarcodes for
' the row's paddock and barcode. setCellStyleBySampleType applies the same soil versus non-soil
' rules to the depth and parent barcode cells after a product is chosen.
Imports C1.Win.C1FlexGrid
Imports eWiz.ProxyHelper
Imports C1.C1Excel
Imports C1.Win.C1InputPanel
Imports System.Data.SqlClient
Imports SoilMate.Data


Partial Class frmPurchaseOrder
    Inherits System.Windows.Forms.Form

#Region " Variables - Class "

#End Region


#Region " Grid Events - Editing (AfterEdit)"

    '########################################################################################################################################################################################################
    '####GRID EVENTS
    '########################################################################################################################################################################################################
    Private Sub grid_Samples_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles grid_Samples.AfterEdit
        Dim currentRow As C1.Win.C1FlexGrid.Row

        ' This runs before any check, so even a rejected edit marks the form as changed.
        m_bJustSaved = False                                        'New/change, - enable the post button
        currentRow = grid_Samples.Rows(e.Row)
        ' Column indexes are looked up by name on every call, so the cases follow the columns
        ' wherever they sit in the grid.
        Select Case e.Col
            Case grid_Samples.Cols("barcode").Index
                ' Three checks reject a barcode: validCell fails, the barcode repeats in another
                ' grid row, or barcodeInDB finds it. A blank labtestpreloggedid is passed as
                ' Nothing. With Or rather than OrElse, all three are evaluated every time, so the
                ' database lookup runs even when an earlier check has already failed.
                If Not validCell("barcode", currentRow, e.Col) Or isDuplicateInGrid(currentRow("barcode"), currentRow.Index) Or m_PO.barcodeInDB(currentRow("barcode"), IIf(currentRow("labtestpreloggedid") = "", Nothing, currentRow("labtestpreloggedID"))) Then
                    ' The message depends on whether the rejected value is blank.
                    If currentRow("barcode") <> "" Then
                        MsgBox("The barcode is invalid." & vbCrLf & vbCrLf & "The barcode number '" & currentRow("barcode") & "' could have been entered previously (within this order or another PO), please check.  ", MsgBoxStyle.Critical, "Order")
                    Else
                        MsgBox("The barcode is invalid." & vbCrLf & vbCrLf & "The barcode number cannot be blank.", MsgBoxStyle.Critical, "Order")
                    End If
                    currentRow("barcode") = "" : e.Cancel = True
                Else
                    ' The item is flagged modified only when it already had a non-empty barcode
                    ' that differs from the new one. For example, "A1" changed to "A2" sets
                    ' isModified and oldBarcode "A1". A first entry over "" leaves isModified
                    ' False.
                    If m_POItem.BarCode <> currentRow("barcode").ToString And m_POItem.BarCode <> "" Then
                        m_POItem.isModified = True
                        m_POItem.oldBarcode = m_POItem.BarCode
                    Else
                        m_POItem.isModified = False
                    End If
                    m_POItem.BarCode = currentRow("barcode").ToString
                    Call setOptionColImage(e.Row, Nothing)

                End If
            Case grid_Samples.Cols("paddock").Index
                ' Only the message and the cancel are conditional; the cell value is still copied
                ' into m_POItem below.
                If Not validCell("paddock", currentRow, e.Col) Then
                    MsgBox("Please select a paddock.", MsgBoxStyle.Critical, "Order")
                    e.Cancel = True
                End If
                m_POItem.Paddock = currentRow("paddock")
                ' Any paddock change drops the previously chosen paddock section.
                m_POItem.PaddockSectionID = Nothing

            Case grid_Samples.Cols("product").Index
                If Not validCell("product", currentRow, e.Col) Then
                    MsgBox("Please select a product.", MsgBoxStyle.Critical, "Order")
                    e.Cancel = True
                End If
                m_POItem.ProductCode = CStr(currentRow("product"))
                ' The test type ID is resolved from the product code, so both item fields change
                ' together.
                m_POItem.TestTypeID = getTestTypeID(currentRow("product"))

            Case grid_Samples.Cols("depthFrom").Index
                Dim tRange As CellRange
                ' This range covers only the parent column's cell in the edited row.
                tRange = grid_Samples.GetCellRange(e.Row, GridColIndex.Parent, e.Row, GridColIndex.Parent)
                ' A depthFrom of 0 or less counts as a top-level sample. The parent cell is greyed
                ' and the parent barcode is cleared in both the grid and the item. For example,
                ' depthFrom 0 clears the parent, while 10 re-enables it.
                If currentRow("depthFrom") <= 0 Then
                    tRange.Style = grid_Samples.Styles("Gray")
                    currentRow("parentBarcode") = ""
                    m_POItem.ParentBarcode = ""
                Else
                    tRange.Style = grid_Samples.Styles("NoImageBG")
                End If
                m_POItem.DepthFrom = currentRow("depthFrom")
            Case grid_Samples.Cols("depthTo").Index
                m_POItem.DepthTo = currentRow("depthTo")

            Case grid_Samples.Cols("parentBarcode").Index
                ' A blank parent barcode skips validation and leaves m_POItem.ParentBarcode as it
                ' was.
                If currentRow("parentBarcode").ToString <> "" Then
                    'Need to make sure tge 'parentbarcode' is in the list; otherwise it breaks the Rebind function
                    Dim barcodes() As String
                    Dim i As Boolean = False
                    ' Options are the pipe-separated string from getParentBarcodes, and they are
                    ' compared case-insensitively with the typed value.
                    barcodes = getParentBarcodes(currentRow("paddockID"), currentRow("barcode")).Split("|")
                    For Each s As String In barcodes
                        If s.ToLower = currentRow("parentBarcode").ToString.ToLower Then
                            i = True
                            Exit For
                        End If
                    Next
                    If i Then
                        m_POItem.ParentBarcode = currentRow("parentBarCode")
                    Else
                        MsgBox("Parent barcode is not valid, please select from the dropdown list.", MsgBoxStyle.Critical, "Parent Barcode")
                        ' On a mismatch, the cell is reset to the first option in the list before
                        ' the edit is cancelled.
                        currentRow("parentBarCode") = barcodes(0)
                        e.Cancel = True
                    End If
                End If
            Case grid_Samples.Cols("sampleDate").Index
                m_POItem.SampleDate = currentRow("sampleDate")
                m_lastSampleDate = m_POItem.SampleDate
            Case grid_Samples.Cols("label").Index
                ' These columns use no dropdown, so the shared ComboList is cleared before the
                ' next cell is edited.
                grid_Samples.ComboList = Nothing
            Case Else
                grid_Samples.ComboList = Nothing
        End Select
        ' This runs for every column, including edits that were cancelled above.
        saveRowItem(currentRow)
    End Sub
    Private Sub updateSummary()
        Dim r As C1.Win.C1FlexGrid.Row
        For Each r In Me.grid_Samples.Rows
            If r.Index >= grid_Samples.Rows.Fixed Then
            End If
        Next
    End Sub

#End Region

#Region " Editing (BeforeEdit) "


    '**********************************************************************************************************************************
    '###### BeforeEdit Code ### 
    '**********************************************************************************************************************************
    Private Function isGridRowValid(ByVal pRowIdx As Integer) As Boolean
        ' Returns validRow's verdict for the grid row at pRowIdx.
        Dim bIsValid As Boolean = False
        Dim tmpRow As C1.Win.C1FlexGrid.Row
        tmpRow = grid_Samples.Rows.Item(pRowIdx)
        If validRow(tmpRow) Then
            bIsValid = True
        End If
        Return bIsValid
    End Function

    Private Sub grid_Samples_BeforeEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles grid_Samples.BeforeEdit
        Dim oBarCodePaddockProduct As BarcodePaddockProduct
        oBarCodePaddockProduct = New BarcodePaddockProduct
        oBarCodePaddockProduct.Row = grid_Samples.Rows.Item(e.Row)
        ' Remembers which row is being edited so that later code can refer to it.
        m_currentRow = e.Row
        Select Case e.Col
            Case grid_Samples.Cols("barcode").Index
                grid_Samples.ComboList = Nothing
                ' Exit Sub lets the edit proceed without changing the cell button image. Setting
                ' e.Cancel blocks typing in the barcode cell.
                If Not (oBarCodePaddockProduct.Row.Item("labtestpreloggedid") Is Nothing) Then
                    'if the User just adds a new row, we want to be able to start typing the barcode, but we don't want to be able to edit submitted rows.
                    If oBarCodePaddockProduct.Row.Item("labtestpreloggedid").ToString <> "" Then
                        e.Cancel = True
                    Else
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If
            ' The depth cells are blocked only when the product resolves to a known test type
            ' whose sample type is not soil. In that case the depths and parent barcode are also
            ' cleared. An unknown product, a missing SampleTypeID or a soil type lets the edit go
            ' ahead.
            Case grid_Samples.Cols("depthFrom").Index, grid_Samples.Cols("depthTo").Index
                If Not oBarCodePaddockProduct.Row.Item("product") Is Nothing Then
                    Dim tTT As Linq.TestType
                    With _smDB
                        ' Take 1 with FirstOrDefault gives Nothing when no test type has this
                        ' code.
                        tTT = (From tt In .TestTypes Where tt.Code = oBarCodePaddockProduct.Row.Item("product").ToString() Take 1).FirstOrDefault
                    End With
                    grid_Samples.ComboList = Nothing
                    If Not tTT Is Nothing Then
                        If Not tTT.SampleTypeID Is Nothing Then
                            If Not tTT.SampleTypeID = SAMPLE_TYPE.SOIL Then
                                oBarCodePaddockProduct.Row.Item("parentBarCode") = ""
                                oBarCodePaddockProduct.Row.Item("depthFrom") = "" : oBarCodePaddockProduct.Row.Item("depthTo") = ""
                                e.Cancel = True
                            Else
                                Exit Sub
                            End If
                        Else
                            Exit Sub
                        End If
                    End If
                End If
                Exit Sub
            Case grid_Samples.Cols("parentBarcode").Index
                If Not oBarCodePaddockProduct.Row.Item("product") Is Nothing Then
                    Dim tTT As Linq.TestType
                    With _smDB
                        tTT = (From tt In .TestTypes Where tt.Code = oBarCodePaddockProduct.Row.Item("product").ToString() Take 1).FirstOrDefault
                    End With
                    If Not tTT Is Nothing Then
                        ' The parent barcode is editable only for a soil test type whose depthFrom
                        ' is above zero, and then the combo list is filled with that row's
                        ' candidates. An unknown test type cancels the edit. A row with no product
                        ' leaves ComboList unchanged.
                        If tTT.SampleTypeID = SAMPLE_TYPE.SOIL And oBarCodePaddockProduct.Row.Item("depthFrom") > 0 Then
                            grid_Samples.ComboList = getParentBarcodes(oBarCodePaddockProduct.Row.Item("paddockID"), oBarCodePaddockProduct.Row.Item("barcode"))
                        Else
                            grid_Samples.ComboList = Nothing
                            e.Cancel = True
                        End If
                    Else
                        e.Cancel = True
                    End If
                End If
            Case grid_Samples.Cols("statusID").Index
                If Not oBarCodePaddockProduct.Row.Item("statusid") Is Nothing Then
                    ' The status value chooses the button image shown beside the cell. Any
                    ' unlisted value shows no image.
                    Select Case CInt(oBarCodePaddockProduct.Row.Item("statusid"))
                        Case 1 'Sample_Result
                            grid_Samples.CellButtonImage = My.Resources.result_attach
                        Case 2 'Sample_Box
                            grid_Samples.CellButtonImage = My.Resources.Test_tubes
                        Case 0 'Unassigned
                            grid_Samples.CellButtonImage = My.Resources.information
                        Case Else
                            grid_Samples.CellButtonImage = Nothing
                    End Select
                Else
                    grid_Samples.CellButtonImage = Nothing
                End If
            Case grid_Samples.Cols("label").Index
                grid_Samples.CellButtonImage = My.Resources.gear_wheel
            ' Lookup columns, including the evaluation column, get a search button and no
            ' dropdown.
            Case grid_Samples.Cols("paddock").Index, grid_Samples.Cols("product").Index, GridColIndex.Evaluation
                grid_Samples.CellButtonImage = My.Resources.magnifying_glass_icon
                grid_Samples.ComboList = Nothing
            Case grid_Samples.Cols("statusid").Index
                grid_Samples.ComboList = Nothing
            Case Else
                grid_Samples.ComboList = Nothing
        End Select
    End Sub

    ''' <summary>
    ''' Does nothing when pTT is Nothing. Otherwise it writes the product code to the row and item,
    ''' and styles the cells from depthFrom through parentBarcode by sample type. Soil rows get
    ''' parent barcode choices, while other rows have their depths and parent cleared.
    ''' </summary>
    Private Sub setCellStyleBySampleType(ByVal pTT As Linq.TestType, ByVal pRow As Integer)
        Dim tRow As C1.Win.C1FlexGrid.Row
        tRow = grid_Samples.Rows.Item(pRow)
        If Not pTT Is Nothing Then
            tRow("product") = pTT.Code
            If pTT.SampleTypeID = SAMPLE_TYPE.SOIL Then
                ' This sets the grid-wide ComboList, which BeforeEdit and AfterEdit also replace
                ' or clear.
                grid_Samples.ComboList = getParentBarcodes(tRow("paddockID"), tRow("barcode"))
                Dim tRange As CellRange
                ' The range spans every column from depthFrom to parentBarcode inclusive, so its
                ' reach depends on the column order.
                tRange = grid_Samples.GetCellRange(pRow, grid_Samples.Cols("depthFrom").Index, pRow, grid_Samples.Cols("parentBarcode").Index)
                tRange.Style = grid_Samples.Styles("NoImageBG")
            Else
                'usual case - bulk samples
                Dim tRange As CellRange
                tRange = grid_Samples.GetCellRange(pRow, grid_Samples.Cols("depthFrom").Index, pRow, grid_Samples.Cols("parentBarcode").Index)
                tRange.Style = grid_Samples.Styles("Gray")
                tRow("parentBarCode") = ""
                ' Depths are set to Nothing here, whereas BeforeEdit clears them with empty
                ' strings.
                tRow("depthFrom") = Nothing : tRow("depthTo") = Nothing
            End If
            ' The item is updated from pTT directly rather than through getTestTypeID as in
            ' AfterEdit.
            m_POItem.ProductCode = pTT.Code
            m_POItem.TestTypeID = pTT.TestTypeID
        End If
    End Sub


#End Region


    End Class
