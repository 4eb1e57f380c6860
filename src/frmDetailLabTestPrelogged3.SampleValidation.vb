' Helpers for the prelogged lab test form that load lookup combos, swap a combo for a read-only
' text box, and check the samples grid before saving. Checks read rows of grdSamples or a passed
' grid, skip header rows, and report failures through error_Detail on grdSamples, appending
' m_dataUtil.lastError. Each call of validateSampleCell sets or clears that one grid error, so a
' later check replaces any message left by an earlier one. Database lookups use _smDB for test
' types and existing prelogged records, while per-evaluation input checks are chosen by the
' evaluation model named in each row.
Partial Public Class frmDetailLabTestPrelogged3
    Inherits Form

#Region " Windows Form Designer generated code "

#End Region

#Region " Declarations "

#End Region

    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal SelectedID As Object, _
                          ByVal whereColumn As String, ByVal whereID As Long, ByVal ColID As String, ByVal ColDesc As String)

        ' populateCombo fills the combo sorted ascending and preselects SelectedID; a False return
        ' is only reported to the user, and the combo is left as the utility left it.
        If Not m_dataUtil.populateCombo(Combo, Table, whereColumn, whereID, ColID, ColDesc, "", Data.SortSequences.Ascending, SelectedID, True) Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbCrLf & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub

    ''' <summary>
    ''' The text box takes the combo's size, location and tab index and joins the same parent, so it
    ''' sits exactly over the combo; the combo is only hidden, not removed, so its value stays
    ''' readable. The combo must already have a parent, or the Add call fails with a
    ''' NullReferenceException.
    ''' </summary>
    Private Function MakeTextBoxFromComboBox(ByVal combo As ComboBox, ByVal value As String) As TextBox

        'Create a TextBox to replace a ComboBox
        Dim txtNew As New TextBox
        txtNew.Size = combo.Size
        txtNew.Location = combo.Location
        txtNew.ReadOnly = True
        txtNew.Text = value
        txtNew.TabIndex = combo.TabIndex
        combo.Parent.Controls.Add(txtNew)

        'hide combo
        combo.Visible = False

        'Return the new textBox
        Return txtNew

    End Function

    ''' <summary>
    ''' Each row with a barcode and an evaluation runs its model's checks once per row; because And
    ''' is used rather than AndAlso, every check still runs after one fails, and the result is False
    ''' if any check fails for any row.
    ''' </summary>
    Private Function checkEvaluations(ByVal myGrid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal ValidateFail As Boolean) As Boolean

        checkEvaluations = True

        Dim Evaluation As Recommendation.Evaluation = Nothing
        Dim evalID As Integer?

        'loop rows in the grid and validate the evaluation inputs where possible
        For Each myRow As C1.Win.C1FlexGrid.Row In myGrid.Rows
            ' Rows below Rows.Fixed are header rows and are skipped.
            If myRow.Index >= myGrid.Rows.Fixed Then
                If myRow("Barcode") <> "" Then

                    'Get the evaluation
                    Evaluation = Nothing
                    If myRow("Evaluation") <> "" Then
                        evalID = getEvalIDFromRow(myRow("Evaluation"))
                        Evaluation = New Recommendation.Evaluation(evalID)
                    End If

                    'Carry out the validation based on evaluation model?
                    If Evaluation IsNot Nothing Then
                        'Barley
                        If Evaluation.EvalModelExists(Recommendation.EvalModels.SoilMate_NPlanNGrain) Then
                            checkEvaluations = checkEvaluations And validateGrainSampleDepthFrom()
                            checkEvaluations = checkEvaluations And validateGrainSampleDepthTo()
                            checkEvaluations = checkEvaluations And validateGrainBulkDensity()
                            checkEvaluations = checkEvaluations And validateGrainTargetYield()
                            checkEvaluations = checkEvaluations And validateGrainTargetProtein()
                            'cotton
                        ElseIf Evaluation.EvalModelExists(Recommendation.EvalModels.SoilMate_NPlanNCotton) Then
                            checkEvaluations = checkEvaluations And validateCottonSampleDepthFrom()
                            checkEvaluations = checkEvaluations And validateCottonSampleDepthTo()
                            checkEvaluations = checkEvaluations And validateCottonBulkDensity()
                            checkEvaluations = checkEvaluations And validateCottonTargetYield()
                            checkEvaluations = checkEvaluations And validateCottonNAppliedPreplant()
                        End If


                    End If

                End If
            End If
        Next

    End Function

    ''' <summary>
    ''' Columns are checked in a fixed order and the first failure returns, so the user sees one
    ''' message at a time; only growingYear is also checked as a number.
    ''' </summary>
    Private Function validateSampleCells() As Boolean

        validateSampleCells = True

        If Not validateSampleCell("tradingname") Then Return False      'Trading Name
        If Not validateSampleCell("farm") Then Return False             'Farm
        If Not validateSampleCell("paddock") Then Return False          'Paddock
        If Not validateSampleCell("sampleDate") Then Return False       'Sample Date
        If Not validateSampleCell("growingSeason") Then Return False    'Growing Season
        If Not validateSampleCell("growingYear", True) Then Return False 'Year
        If Not validateSampleCell("barcode") Then Return False          'Barcode

        If Not validateSampleCell("product") Then Return False          'test name

        'Validate depth columns
        Dim oTestType As SoilMate.Linq.TestType
        ' After the required columns pass, each row whose test type has sample type ID 1 must have
        ' numeric depthFrom and depthTo; product codes not found in TestTypes skip the depth
        ' check.
        Dim sProduct As String = ""
        For Each oRow As C1.Win.C1FlexGrid.Row In grdSamples.Rows       'ProductID
            If oRow.Index <> grdSamples.Rows.Fixed - 1 Then
                sProduct = oRow("product")
                ' This runs one database query per grid row.
                oTestType = (From x In _smDB.TestTypes Where x.Code = sProduct).FirstOrDefault()
                If oTestType IsNot Nothing Then
                    If oTestType.Ref_SampleType.SampleTypeID = 1 Then
                        If Not IsNumeric(oRow("depthFrom")) Then error_Detail.SetError(grdSamples, "A numeric sample depth (from) must be entered." & vbCrLf & m_dataUtil.lastError) : Return False 'depth from - soil samples only
                        If Not IsNumeric(oRow("depthTo")) Then error_Detail.SetError(grdSamples, "A numeric sample depth (to) must be entered." & vbCrLf & m_dataUtil.lastError) : Return False   'depth to - soil samples only
                    End If
                End If
            End If
        Next

        Return True

    End Function


    ''' <summary>
    ''' Scans the non-header rows and stops at the first empty value, or with numericCheck the first
    ''' non-numeric one; for example "20x" fails IsNumeric while "2020" passes.
    ''' </summary>
    Private Function validateSampleCell(ByVal myColumnName As String, Optional ByVal numericCheck As Boolean = False) As Boolean

        validateSampleCell = True

        Dim sValue As String = ""
        Dim errorText As String = ""

        'check for entry
        For Each oRow As C1.Win.C1FlexGrid.Row In grdSamples.Rows
            If oRow.Index <> grdSamples.Rows.Fixed - 1 Then
                sValue = oRow(myColumnName)
                If sValue = "" Then
                    validateSampleCell = False
                    Exit For
                Else
                    If numericCheck Then
                        If Not IsNumeric(sValue) Then
                            validateSampleCell = False
                            Exit For
                        End If
                    End If
                End If
            End If
        Next

        'set error text
        Select Case myColumnName.ToLower
            Case "tradingname"
                errorText = "A Trading Name must be entered."
            Case "farm"
                errorText = "A Farm must be entered."
            Case "paddock"
                errorText = "A Paddock must be entered."
            Case "sampledate"
                errorText = "A valid Sample Date must be entered."
            Case "latitude"
                errorText = "A latitude data must be entered."
            Case "longitude"
                errorText = "A longitude data must be entered."
            Case "barcode"
                errorText = "A barcode must be entered."
                ' showBarcodeMatch runs whenever the barcode column is checked, whether or not the
                ' entry check passed.
                Call showBarcodeMatch()          'validate barcodes
            Case "depthfrom"
                errorText = "A numeric sample depth (from) must be entered."
            Case "depthto"
                errorText = "A numeric sample depth (to) must be entered."
            Case "product"
                errorText = "A product/test must be entered."
            Case "growingseason"
                errorText = "A growing season must be entered."
            Case "growingyear"
                errorText = "A growing season year must be entered."
        End Select

        'display error msg
        If Not validateSampleCell Then
            error_Detail.SetError(grdSamples, errorText & vbCrLf & m_dataUtil.lastError)
        Else
            error_Detail.SetError(grdSamples, "")
        End If

    End Function

    ''' <summary>
    ''' Compares every non-header row's barcode with every other row's, so the work grows with the
    ''' square of the row count; two empty barcodes also count as duplicates.
    ''' </summary>
    Private Function validateDuplicateBarcodes() As Boolean

        'This validation is for records where dups are not permitted.

        Dim blnSuccess As Boolean = True
        Dim sBarcode As String = ""

        'loop grid rows and check to see if barcodes are duplicated in grid
        For Each oRow As C1.Win.C1FlexGrid.Row In grdSamples.Rows
            If oRow.Index >= grdSamples.Rows.Fixed Then
                sBarcode = oRow("barcode")
                For Each myRow As C1.Win.C1FlexGrid.Row In grdSamples.Rows
                    If myRow.Index >= grdSamples.Rows.Fixed Then
                        If myRow("barcode") = sBarcode And myRow.Index <> oRow.Index Then
                            blnSuccess = False
                            error_Detail.SetError(grdSamples, "Duplicate barcode detected: " & sBarcode & "." & vbCrLf & m_dataUtil.lastError)
                            Exit For
                        End If
                    End If
                Next
                ' The first duplicate found ends both loops, leaving its message on the grid and
                ' returning False.
                If Not blnSuccess Then Exit For
                ' A stored prelog with this barcode counts as a match if it has a different test
                ' type or purchase order number, or is already linked to a lab test.
                Dim result As SoilMate.Linq.LabTestPrelogged = (From x In _smDB.LabTestPreloggeds Where x.Barcode = sBarcode And _
                                                                ((x.TestTypeID <> getProductID(oRow("product")) Or x.PurchaseOrderNo <> txtPurchaseOrderNo.Text) Or x.LabTestID.HasValue = True)).FirstOrDefault()
                ' A match only shows a warning and does not change the result; a warning from a
                ' later row replaces an earlier one.
                If result IsNot Nothing Then
                    'Match Barcode, but other values don't match, therefore its a prelog
                    error_Detail.SetError(grdSamples, "WARNING: Barcode exists for a different PO or product - " & sBarcode & "." & vbCrLf & m_dataUtil.lastError)
                End If
            End If
        Next

        Return blnSuccess

    End Function


    Private Function prelogExists(ByVal myBarcode As String) As Boolean

        prelogExists = True

        ' True for any stored prelog with this barcode, whatever its product, purchase order or
        ' lab test link.
        Dim prelogResult As SoilMate.Linq.LabTestPrelogged = (From x In _smDB.LabTestPreloggeds Where x.Barcode = myBarcode).FirstOrDefault()
        If prelogResult Is Nothing Then prelogExists = False

    End Function


End Class
