' Saves the associated-profile grid rows as child prelogged lab test records and fills the
' supporting lookups, combos and barcode status text for this form. The save walks every non-fixed
' grid row with a barcode, copies grid and form values onto the row's LabTestPreloggedChild, and
' writes each one through the caller's SqlTransaction. It also re-links any matched lab test to
' the paddock section in that same transaction. Other helpers resolve the organisation, farm and
' paddock chain from a tree node, set product combo lists, report barcode match status and bind
' ID/Description lists to combo boxes.
Imports C1.Win.C1FlexGrid
Partial Public Class frmDetailLabTestPrelogged4
    Inherits System.Windows.Forms.Form

#Region " --- PROPERTIES --- "


#End Region

#Region " --- PRIVATE METHODS --- "

    ''' <summary>
    ''' Returns False at the first failing row and sets m_lastError, so rows before it have already
    ''' been written through trn. On success, currentIDs gets each saved record's ID appended with
    ''' commas, so IDs 5 and 9 give "5,9". Rows with a blank BarCode are skipped and add no ID.
    ''' </summary>
    Private Function saveDetailAssociatedProfile(ByVal grid_AssociatedProfile As C1.Win.C1FlexGrid.C1FlexGrid, _
                                                    ByVal trn As System.Data.SqlClient.SqlTransaction, _
                                                    ByVal PaddockSectionID As Long, _
                                                    ByVal dateModified As DateTime, _
                                                    ByRef currentIDs As String) As Boolean

        Dim delim As String = ""

        'Loop through Grid
        For rowIndex As Integer = grid_AssociatedProfile.Rows.Fixed To grid_AssociatedProfile.Rows.Count - 1

            ' UserData must hold a LabTestPreloggedChild for each row with a barcode, because the
            ' code below dereferences it without a check.
            Dim child As LabTest.LabTestPreloggedChild = grid_AssociatedProfile.Rows(rowIndex).UserData

            'get all the data - validate
            'package it up into an LabTestPrelogged
            'save it

            Dim r1 As Row = grid_AssociatedProfile.Rows(rowIndex)

            If Data.DataUtil.isBlank(r1("BarCode")) = False Then

                'either add or edit LabTestPrelogged depending on if it's been saved/loaded or not
                If Not child.LabTestPrelogged.EditMode = Data.EditModes.Edit Then child.LabTestPrelogged.loadDetail(Data.EditModes.Add, 0)
                'set parent details
                child.LabTestPrelogged.ParentLabTestPreloggedID = m_labTestPreloggedUtil.LabTestPrelogged.ID
                ' Sequence is the grid row index, so with one fixed header row the first data row
                ' is saved with Sequence 1.
                child.LabTestPrelogged.Sequence = rowIndex
                child.LabTestPrelogged.Description = m_labTestPreloggedUtil.LabTestPrelogged.Description
                child.LabTestPrelogged.Barcode = r1("BarCode")
                child.LabTestPrelogged.PaddockSectionID = CInt(PaddockSectionID)

                'see if there is an existing LabTest
                Dim lt = _smDB.LabTests.Where(Function(x) x.Barcode = child.LabTestPrelogged.Barcode).Select(Function(x) x).FirstOrDefault 'find matching labtest by barcode
                If lt IsNot Nothing Then
                    child.LabTestPrelogged.LabTestID = lt.LabTestID
                Else : child.LabTestPrelogged.LabTestID = Nothing
                End If
                child.LabTestPrelogged.SampleDepthFrom = Data.DataUtil.convNullableDecimal(r1("SampleDepthFrom"))
                child.LabTestPrelogged.SampleDepthTo = Data.DataUtil.convNullableDecimal(r1("SampleDepthTo"))
                child.LabTestPrelogged.BulkDensity = Data.DataUtil.convNullableDecimal(r1("BulkDensity"))
                child.LabTestPrelogged.PurchaseOrderNo = Me.txtPurchaseOrderNo.Text
                child.LabTestPrelogged.LabID = Data.DataUtil.convNullableInteger(Me.cboLaboratory.SelectedValue)

                'TestType/Product
                If r1("Product").ToString <> "" Then child.LabTestPrelogged.TestTypeID = getProductID(r1("Product")) : m_lastError = ""
                If r1("Product").ToString = "" Then m_lastError = "Associated Error (" & rowIndex & "): No product specified." : Return False

                'Evaluation - ignore name appended with "[# of profile samples]"
                If r1("Evaluation") IsNot Nothing Then
                    ' Evaluation text that is blank or carries the "[0]" sample-count suffix
                    ' leaves EvaluationID as it was; any other text is resolved to an ID through
                    ' getEvalIDFromRow.
                    If r1("Evaluation").ToString <> "" And r1("evaluation") <> "<No Evaluation> [0]" And r1("Evaluation").ToString.Contains("[0]") = False Then child.LabTestPrelogged.EvaluationID = getEvalIDFromRow(r1("Evaluation"))
                End If

                'save LabTestPrelogged
                child.LabTestPrelogged.UpdateDateModified(dateModified)
                ' The modified date is stamped before updateDetail so it is written in the same
                ' statement as the rest of the row.
                If child.LabTestPrelogged.updateDetail(trn) = False Then
                    m_lastError = "Associated Error (" & rowIndex & "):" & child.LabTestPrelogged.LastError
                    Return False
                Else
                    'add the ID in
                    currentIDs &= delim & child.LabTestPrelogged.ID
                    delim = ","
                End If

                'if there is a match with the BarCode
                'then update the PaddockSectionID of the matched lab test
                If child.MatchedLabTest = True Then
                    ' Uses child.MatchedLabTestID, not the barcode lookup above, and writes the
                    ' new PaddockSectionID inside the same transaction, so both writes share one
                    ' commit or rollback.
                    Dim lts As New Data.LabTest(Data.LabTest.ResultSources.SoilMate)
                    If lts.loadDetail(Data.EditModes.Edit, child.MatchedLabTestID) = False Then
                        m_lastError = "Error loading associated (" & rowIndex & ") Lab Test - " & lts.LastError
                        Return False
                    Else
                        lts.PaddockSectionID = PaddockSectionID
                        If lts.updateDetail(trn) = False Then
                            m_lastError = "Error updating Associated Lab Test - " & lts.LastError
                            Return False
                        End If
                    End If
                End If

            End If

        Next

        Return True

    End Function

    Private Function getProductID(ByVal product As String) As Integer

        Return 0

    End Function

    ''' <summary>
    ''' Reads the code from column index 1 of the first TestType row for the given ID. It returns ""
    ''' when ProductID has no value or when the table is Nothing or empty.
    ''' </summary>
    Private Function getProductCode(ByVal ProductID As Nullable(Of Integer)) As String

        Dim Code As String = ""

        'get product code
        If ProductID.HasValue = True Then
            Dim dt As DataTable = m_dataUtil.getData("TestType", "TestTypeID", ProductID.Value)
            If dt IsNot Nothing Then
                If dt.Rows.Count > 0 Then
                    Code = dt.Rows(0)(1).ToString

                End If
            End If
        End If

        Return Code

    End Function

    ''' <summary>
    ''' Looks up the product code the same way as getProductCode and sets the combo list of this
    ''' row's Product cell in grid_Samples from listAssociatedProducts. When no TestType row
    ''' matches, Code stays "".
    ''' </summary>
    Private Sub setSelectedProduct(ByVal productID As Integer, ByVal Row As Row)

        Dim Code As String = ""
        Dim dt As New DataTable

        'get product code
        dt = m_dataUtil.getData("TestType", "TestTypeID", productID)
        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then Code = dt.Rows(0)(1).ToString

        grid_Samples.GetCellRange(Row.Index, grid_Samples.Cols("Product").Index).StyleNew.ComboList = listAssociatedProducts(Code)

    End Sub

    ''' <summary>
    ''' First walks up from the selected node type, so a Paddock ID loads its farm and that farm's
    ''' organisation, while an unknown or missing node clears all three. It then fills downward: a
    ''' level still empty is set only when exactly one candidate exists. For example, a Farm
    ''' selection whose farm has one paddock also selects that paddock.
    ''' </summary>
    Private Sub populateFarmPaddock(ByVal explorer As Data.Explorer, _
                                    ByVal ID As Long)

        'set the farm and paddock details from the current paddock node selection in the nettreeview on the form
        'populate the organisation, farm and paddock controls accordingly
        'set the controls to be disabled if a paddock node is selected in the current nettreeview
        'if no paddock node is selected then populate comboboxes and set these accordingly
        'enable when a paddock node is selected

        If explorer Is Nothing Then
            m_paddock = Nothing
            m_farm = Nothing
            m_organisation = Nothing
        ElseIf TypeOf explorer Is Data.Organisation Then
            m_paddock = Nothing
            m_farm = Nothing
            m_organisation = New Data.Organisation
            m_organisation.loadDetail(Data.EditModes.Edit, ID)
        ElseIf TypeOf explorer Is Data.Farm Then
            m_paddock = Nothing
            m_farm = New Data.Farm
            m_farm.loadDetail(Data.EditModes.Edit, ID)
            m_organisation = New Data.Organisation
            m_organisation.loadDetail(Data.EditModes.Edit, m_farm.OrganisationID)
        ElseIf TypeOf explorer Is Data.Paddock Then
            m_paddock = New Data.Paddock
            m_paddock.loadDetail(Data.EditModes.Edit, ID)
            m_farm = New Data.Farm
            m_farm.loadDetail(Data.EditModes.Edit, m_paddock.FarmID)
            m_organisation = New Data.Organisation
            m_organisation.loadDetail(Data.EditModes.Edit, m_farm.OrganisationID)
        Else
            m_paddock = Nothing
            m_farm = Nothing
            m_organisation = Nothing
        End If

        ' The three checks run in this order because each one needs the level above it. A single
        ' organisation found here can then yield a single farm and a single paddock in the same
        ' pass.
        If m_organisation Is Nothing Then
            'populate single organisation
            Dim dt As DataTable = m_dataUtil.getData("Organisation", "")
            If dt.Rows.Count = 1 Then
                m_organisation = New Data.Organisation
                m_organisation.loadDetail(Data.EditModes.Edit, CLng(dt.Rows(0)("OrganisationID")))
            End If
        End If
        If m_organisation IsNot Nothing And m_farm Is Nothing Then
            'populate single farm
            Dim dt As DataTable = m_dataUtil.getData("Farm", "OrganisationID", m_organisation.ID)
            If dt.Rows.Count = 1 Then
                m_farm = New Data.Farm
                m_farm.loadDetail(Data.EditModes.Edit, CLng(dt.Rows(0)("FarmID")))
            End If
        End If
        If m_farm IsNot Nothing And m_paddock Is Nothing Then
            'populate single paddock
            Dim dt As DataTable = m_dataUtil.getData("Paddock", "FarmID", m_farm.ID)
            If dt.Rows.Count = 1 Then
                m_paddock = New Data.Paddock
                m_paddock.loadDetail(Data.EditModes.Edit, CLng(dt.Rows(0)("PaddockID")))
            End If
        End If

        'set the selected values on the combo box controls
        displayDetailFarmPaddock()

    End Sub

    ''' <summary>
    ''' Starts every depth, yield, protein and density value at zero and asks m_labTestPreloggedUtil
    ''' for the target yield and protein for m_location and m_evaluation. No later step here depends
    ''' on its success flag.
    ''' </summary>
    Private Sub populateDefaults(ByVal Model As Models)

        Dim Depth_From As Decimal = 0
        Dim Depth_To As Decimal = 0
        Dim TargetYield As Decimal = 0
        Dim TargetProtein As Decimal = 0
        Dim Bulk_Density As Decimal = 0
        Dim BD_Default As Decimal = 0

        'get target yield/protein
        If m_labTestPreloggedUtil.getDefaultTargetYieldProtein(m_location, m_evaluation, TargetYield, TargetProtein) = True Then

        End If

        Dim NO3_0_10cm As Decimal = 0
        Dim NO3_10_60cm As Decimal = 0
        Dim NO3_60_90cm As Decimal = 0
        Dim NO3_0_60cm As Decimal = 0

    End Sub

#Region " --- BARCODE DUPLICATE METHODS --- "

    Private Sub showBarcodeMatch()

    End Sub

    ''' <summary>
    ''' Rows without UserData are left unchanged. Rows whose child has an attached lab result show
    ''' "Attached", and all others show the text from getBarcodeMatch.
    ''' </summary>
    Private Sub showBarcodeMatchRow(Row As Row)

        'only set the match if the Barcode is unattached
        If Row.UserData Is Nothing Then Exit Sub
        If CType(Row.UserData, LabTest.LabTestPreloggedChild).AttachedLabResult = True Then
            Row("Status") = "Attached"
        Else
            Row("Status") = getBarcodeMatch(Row("Barcode"))
        End If

    End Sub

    ''' <summary>
    ''' A blank barcode gives "", and a match reported by matchBarcodeLabTest gives "Barcode match
    ''' exists". Otherwise the result is whatever text the call left in barcodeMatchDesc, which
    ''' starts as Nothing.
    ''' </summary>
    Private Function getBarcodeMatch(ByVal Barcode As String) As String

        Dim labTestID As Long = Nothing
        Dim barcodeMatchDesc As String = Nothing

        'check for a blank barcode
        If Data.DataUtil.isBlank(Barcode) Then
            Return ""
        Else
            'call labtestpreloggerUtil matchBarcodeLabTest function and set the barcode match status and return
            If m_labTestPreloggedUtil.matchBarcodeLabTest(Barcode, labTestID, barcodeMatchDesc) Then
                Return "Barcode match exists"
            Else
                Return barcodeMatchDesc
            End If
        End If

    End Function

#End Region

    ''' <summary>
    ''' Each item of _myDataSource is read late-bound for ID and Description, so any object exposing
    ''' those two members works. A placeholder row with ID 0 and DefaultText is inserted at index 0,
    ''' so passing 0 as _myDefault selects the placeholder.
    ''' </summary>
    Private Sub PopulateSugarCombo(ByVal _myDataSource As Object, _
                                      ByVal _myCombo As System.Windows.Forms.ComboBox, _
                                      ByVal _myDefault As Integer, Optional DefaultText As String = "[Select]")
        Dim _dt As New DataTable
        _dt.Columns.Add("ID", GetType(Integer))
        _dt.Columns.Add("Description", GetType(String))
        Dim _dr As DataRow
        For Each _member In (_myDataSource)
            _dr = _dt.NewRow
            _dr.Item("ID") = _member.ID
            _dr.Item("Description") = _member.Description
            _dt.Rows.Add(_dr)
            _dt.AcceptChanges()
        Next
        _dr = _dt.NewRow
        _dr.Item("ID") = 0
        _dr.Item("Description") = DefaultText
        _dt.Rows.InsertAt(_dr, 0)
        _dt.AcceptChanges()
        ' DataSource is assigned before DisplayMember and ValueMember, and SelectedValue is set
        ' last so it is matched against the ID column.
        _myCombo.DataSource = _dt
        _myCombo.DisplayMember = "Description"
        _myCombo.ValueMember = "ID"
        _myCombo.SelectedValue = _myDefault
    End Sub

#End Region

End Class
