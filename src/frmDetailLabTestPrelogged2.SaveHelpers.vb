' Partial form code that moves data between this form's controls and the prelogged lab test
' objects, and fills organisation, farm, paddock and default values into the form.
' saveDetailMatchAssociatedProfile sets the MatchedLabTest and MatchedLabTestID flags on each
' associated-profile grid row. saveDetailAssociatedProfile later reads those flags to move a
' matched lab test onto the paddock section, so matching has to run before saving for the flags to
' be current. Shared state includes m_labTestPreloggedUtil for barcode matching and the parent
' record, m_lastError for failure text, and m_dataUtil for table lookups. populateFarmPaddock
' fills m_organisation, m_farm and m_paddock from an explorer node and then shows them.
Partial Public Class frmDetailLabTestPrelogged2
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' At most one of the two IDs is set. A soil location selection that passes validateCombo wins
    ''' and leaves LocationID null. Otherwise m_location's ID is used, and both stay null when
    ''' m_location is Nothing.
    ''' </summary>
    Private Sub saveDetaiLocation(ByVal LabTestPrelogged As Data.LabTestPrelogged)
        Dim locationID As Integer? = Nothing
        Dim soilLocationID As Integer? = Nothing

        If Data.DataUtil.validateCombo(combo_LocationSoil, False) = True Then
            soilLocationID = combo_LocationSoil.SelectedValue
        Else
            If m_location IsNot Nothing Then locationID = m_location.ID
        End If

        LabTestPrelogged.LocationID = locationID
        LabTestPrelogged.LocationSoilID = soilLocationID
    End Sub

    ''' <summary>
    ''' Recomputes the barcode match flags for every grid row whose UserData holds a child. A grid
    ''' with two rows or fewer is skipped completely, so its children keep whatever flags they
    ''' already had.
    ''' </summary>
    Private Sub saveDetailMatchAssociatedProfile(ByVal grid_AssociatedProfile As C1.Win.C1FlexGrid.C1FlexGrid)
        If grid_AssociatedProfile.Rows.Count > 2 Then
            For i As Integer = grid_AssociatedProfile.Rows.Fixed To (grid_AssociatedProfile.Rows.Count - 1)
                Dim row As C1.Win.C1FlexGrid.Row = grid_AssociatedProfile.Rows(i)

                If row.Item("BarCode") <> "" Then
                    Dim labTestPreloggedChild As LabTest.LabTestPreloggedChild = row.UserData

                    If labTestPreloggedChild IsNot Nothing Then
                        ' Cleared before matching so that a barcode which no longer matches does
                        ' not keep a match from an earlier pass. Children with an attached lab
                        ' result always end up False.
                        labTestPreloggedChild.MatchedLabTest = False

                        If labTestPreloggedChild.AttachedLabResult = False Then
                            Dim barcode As String = row.Item("BarCode")

                            If Data.DataUtil.isBlank(barcode) = False Then
                                Dim matchedLabTestID As Long
                                Dim errMessage As String = Nothing
                                ' The matched ID comes back through the ByRef argument. The error
                                ' text is not used here.
                                If m_labTestPreloggedUtil.matchBarcodeLabTest(barcode, matchedLabTestID, errMessage) = True Then
                                    labTestPreloggedChild.MatchedLabTest = True
                                    labTestPreloggedChild.MatchedLabTestID = matchedLabTestID
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Saves each grid row that has a barcode as a child prelogged record under the current parent.
    ''' It stops at the first failure, returning False with m_lastError set, and rows already
    ''' committed stay saved. currentIDs gets the saved IDs, comma-separated: starting empty, rows
    ''' saving IDs 12, 15 and 18 leave it as "12,15,18".
    ''' </summary>
    Private Function saveDetailAssociatedProfile(ByVal grid_AssociatedProfile As C1.Win.C1FlexGrid.C1FlexGrid, _
                                                      ByVal trn As SqlClient.SqlTransaction, ByVal PaddockSectionID As Long, ByVal dateModified As Date, ByRef currentIDs As String) As Boolean
        Dim separator As String = ""

        For i As Integer = grid_AssociatedProfile.Rows.Fixed To (grid_AssociatedProfile.Rows.Count - 1)
            Dim row As C1.Win.C1FlexGrid.Row = grid_AssociatedProfile.Rows(i)
            ' The cast is applied to every row, but the child is only used on rows that have a
            ' barcode.
            Dim LabTestPreloggedChild As LabTest.LabTestPreloggedChild = row.UserData

            If Data.DataUtil.isBlank(row.Item("BarCode")) = False Then
                ' A child that is not already loaded for editing is reset to add mode with ID 0,
                ' so updateDetail inserts a new record instead of updating one.
                If LabTestPreloggedChild.LabTestPrelogged.EditMode <> Data.EditModes.Edit Then
                    LabTestPreloggedChild.LabTestPrelogged.loadDetail(Data.EditModes.Add, 0)
                End If

                LabTestPreloggedChild.LabTestPrelogged.ParentLabTestPreloggedID = m_labTestPreloggedUtil.LabTestPrelogged.ID
                ' Sequence is the raw grid row index, counting the fixed rows. With one fixed row,
                ' the first data row gets 1.
                LabTestPreloggedChild.LabTestPrelogged.Sequence = i
                LabTestPreloggedChild.LabTestPrelogged.Description = m_labTestPreloggedUtil.LabTestPrelogged.Description
                LabTestPreloggedChild.LabTestPrelogged.Barcode = row.Item("BarCode")
                LabTestPreloggedChild.LabTestPrelogged.PaddockSectionID = PaddockSectionID

                ' The child is linked by an exact barcode lookup in _smDB. LabTestID is cleared
                ' when no lab test carries the barcode, so an earlier link does not survive.
                Dim row_LabTest As Linq.LabTest = (From x In _smDB.LabTests Where x.Barcode = LabTestPreloggedChild.LabTestPrelogged.Barcode Select x).FirstOrDefault
                If row_LabTest IsNot Nothing Then
                    LabTestPreloggedChild.LabTestPrelogged.LabTestID = row_LabTest.LabTestID
                Else
                    LabTestPreloggedChild.LabTestPrelogged.LabTestID = Nothing
                End If

                ' Depths and bulk density come from the row. Sample date, purchase order and
                ' laboratory come from the form header and are the same for every child.
                LabTestPreloggedChild.LabTestPrelogged.SampleDepthFrom = Data.DataUtil.convNullableDecimal(row.Item("SampleDepthFrom"))
                LabTestPreloggedChild.LabTestPrelogged.SampleDepthTo = Data.DataUtil.convNullableDecimal(row.Item("SampleDepthTo"))
                LabTestPreloggedChild.LabTestPrelogged.BulkDensity = Data.DataUtil.convNullableDecimal(row.Item("BulkDensity"))
                LabTestPreloggedChild.LabTestPrelogged.SampleDate = GetControlDate(Me.date_SampleDateTime)
                LabTestPreloggedChild.LabTestPrelogged.PurchaseOrderNo = Me.txtPurchaseOrderNo.Text
                LabTestPreloggedChild.LabTestPrelogged.LabID = Data.DataUtil.convNullableInteger(cboLaboratory.SelectedValue)

                ' A row with a barcode but no product aborts the whole save at this row.
                ' getProductID yields 0 for a code that is not in cboProduct.
                If row.Item("Product").ToString <> "" Then
                    LabTestPreloggedChild.LabTestPrelogged.TestTypeID = getProductID(row.Item("Product"))
                    m_lastError = ""
                Else
                    m_lastError = "Associated Error (" & i & "): No product specified."
                    Return False
                End If

                ' Empty text, the "<No Evaluation> [0]" placeholder, or any text containing "[0]"
                ' leave EvaluationID as it was. Only other values are parsed by getEvalIDFromRow.
                If row.Item("Evaluation") IsNot Nothing AndAlso _
                    row.Item("Evaluation").ToString <> "" AndAlso _
                    row.Item("evaluation") <> "<No Evaluation> [0]" AndAlso _
                    row.Item("Evaluation").ToString.Contains("[0]") = False Then
                    LabTestPreloggedChild.LabTestPrelogged.EvaluationID = getEvalIDFromRow(row.Item("Evaluation"))
                End If

                LabTestPreloggedChild.LabTestPrelogged.UpdateDateModified(dateModified)
                ' A new transaction is opened for each row and replaces the one passed in. The
                ' child update and any matched lab test update then commit or roll back together
                ' as a unit per row.
                trn = Data.DataUtil.OpenTransaction(m_lastError)

                If LabTestPreloggedChild.LabTestPrelogged.updateDetail(trn) = False Then
                    m_lastError = "Associated Error (" & i & "):" & LabTestPreloggedChild.LabTestPrelogged.LastError
                    trn.Rollback()
                    Data.DataUtil.CloseTransaction(trn)
                    Return False
                End If

                ' The separator starts empty, so the first saved ID is appended without a leading
                ' comma.
                currentIDs &= separator & LabTestPreloggedChild.LabTestPrelogged.ID
                separator = ","

                ' This reads the flag set by saveDetailMatchAssociatedProfile. The existing lab
                ' test with the matching barcode is moved to the same paddock section inside this
                ' row's transaction.
                If LabTestPreloggedChild.MatchedLabTest = True Then
                    ' load lab test and update paddockSectionID
                    Dim labTest As New Data.LabTest(Data.LabTest.ResultSources.SoilMate)

                    If labTest.loadDetail(Data.EditModes.Edit, LabTestPreloggedChild.MatchedLabTestID) = False Then
                        m_lastError = "Error loading associated (" & i & ") Lab Test - " & labTest.LastError
                        trn.Rollback()
                        Data.DataUtil.CloseTransaction(trn)
                        Return False
                    Else
                        labTest.PaddockSectionID = PaddockSectionID
                        If labTest.updateDetail(trn) = False Then
                            m_lastError = "Error updating Associated Lab Test - " & labTest.LastError
                            trn.Rollback()
                            Data.DataUtil.CloseTransaction(trn)
                            Return False
                        End If
                    End If
                End If

                ' Committed per row, so each successful row is durable even if a later row fails.
                trn.Commit()
                Data.DataUtil.CloseTransaction(trn)
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Linear search of cboProduct.Items for the first item whose Code equals the given text,
    ''' returning its TestTypeID. It returns 0 when nothing matches. Items are read late-bound by
    ''' column name, so they must expose Code and TestTypeID.
    ''' </summary>
    Private Function getProductID(ByVal product As String) As Integer
        Dim productID As Integer = 0

        For Each row As Object In cboProduct.Items
            If row IsNot DBNull.Value Then
                If row("code") IsNot DBNull.Value Then
                    If row("Code") = product Then
                        productID = row("TestTypeID")
                        Return productID
                    End If
                End If
            End If
        Next

        Return productID
    End Function

    ''' <summary>
    ''' Returns the second column of the first TestType row for the ID. It returns "" when the ID is
    ''' null, the lookup gives Nothing, or no row is found.
    ''' </summary>
    Private Function getProductCode(ByVal ProductID As Integer?) As String
        Dim productCode As String = ""

        If ProductID.HasValue = True Then
            Dim tblProduct As DataTable = m_dataUtil.getData("TestType", "TestTypeID", ProductID.Value)
            If tblProduct IsNot Nothing Then
                If tblProduct.Rows.Count > 0 Then
                    productCode = tblProduct.Rows(0).Item(1).ToString
                End If
            End If
        End If

        Return productCode
    End Function

    ''' <summary>
    ''' Limits the row's Product cell drop-down to the list built by listAssociatedProducts for this
    ''' product's code. The code is "" when the lookup returns Nothing.
    ''' </summary>
    Private Sub setSelectedProduct(ByVal productID As Integer, ByVal Row As C1.Win.C1FlexGrid.Row)
        Dim productCode As String = ""

        Dim tblProduct As New DataTable
        tblProduct = m_dataUtil.getData("TestType", "TestTypeID", productID)
        If tblProduct IsNot Nothing Then
            productCode = tblProduct.Rows(0).Item(1).ToString
        End If

        Row.Item("Product").ComboList = listAssociatedProducts(productCode)
    End Sub

    ''' <summary>
    ''' The explorer's type sets the starting level, and the parents above it are loaded by walking
    ''' up. Example: a Farm node with ID 7 loads farm 7 and its organisation, and leaves the paddock
    ''' empty.
    ''' </summary>
    Private Sub populateFarmPaddock(ByVal explorer As Data.Explorer, ByVal ID As Long)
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

        ' Then the remaining levels are filled downward only where the choice is unambiguous. If
        ' exactly one organisation exists it is used; if that organisation has exactly one farm it
        ' is used; and the same rule applies to paddocks.
        If m_organisation Is Nothing Then
            Dim table As DataTable = m_dataUtil.getData("Organisation", "")
            If table.Rows.Count = 1 Then
                m_organisation = New Data.Organisation
                m_organisation.loadDetail(Data.EditModes.Edit, table.Rows(0).Item("OrganisationID"))
            End If
        End If

        ' Continuing the Farm example, if farm 7 has exactly one paddock, that paddock is selected
        ' by the next block.
        If m_organisation IsNot Nothing And m_farm Is Nothing Then
            Dim table As DataTable = m_dataUtil.getData("Farm", "OrganisationID", m_organisation.ID)
            If table.Rows.Count = 1 Then
                m_farm = New Data.Farm
                m_farm.loadDetail(Data.EditModes.Edit, table.Rows(0).Item("FarmID"))
            End If
        End If

        If m_farm IsNot Nothing And m_paddock Is Nothing Then
            Dim table As DataTable = m_dataUtil.getData("Paddock", "FarmID", m_farm.ID)
            If table.Rows.Count = 1 Then
                m_paddock = New Data.Paddock
                m_paddock.loadDetail(Data.EditModes.Edit, table.Rows(0).Item("PaddockID"))
            End If
        End If

        displayDetailFarmPaddock()
    End Sub

    ''' <summary>
    ''' Fills target and bulk density fields for the chosen model, but only when the matching
    ''' default lookup returns True. Otherwise the fields keep their current text.
    ''' </summary>
    Private Sub populateDefaults(ByVal Model As Models)
        Dim targetProtein As Decimal
        Dim targetYield As Decimal

        ' Nothing assigned to a Decimal is 0, so the Low and High boxes are set to the text of 0.
        Dim targetProteinLow As Decimal = Nothing
        Dim targetProteinHigh As Decimal = Nothing
        Dim targetYieldLow As Decimal = Nothing
        Dim targetYieldHigh As Decimal = Nothing

        If m_labTestPreloggedUtil.getDefaultTargetYieldProtein(m_location, m_evaluation, targetProtein, targetYield) = True Then
            Select Case Model
                Case Models.Grain
                    Me.text_GrainTargetProtein.Text = targetProtein
                    Me.text_GrainTargetYield.Text = targetYield
                    Me.text_GrainTargetProteinLow.Text = targetProteinLow
                    Me.text_GrainTargetYieldLow.Text = targetYieldLow
                    Me.text_GrainTargetProteinHigh.Text = targetProteinHigh
                    Me.text_GrainTargetYieldHigh.Text = targetYieldHigh
                ' For cotton only the target yield is filled. Protein targets are not used.
                Case Models.Cotton
                    Me.text_CottonTargetYield.Text = targetYield
            End Select
        End If

        Dim DefaultBulkDensity As Decimal = Nothing
        Dim topSoilBulkDensity As Decimal = Nothing
        Dim subSoilBulkDensity As Decimal = Nothing
        Dim subSoil2BulkDensity As Decimal = Nothing

        ' Defaults depend on the soil location currently selected, so it should be chosen before
        ' this call.
        If m_labTestPreloggedUtil.getDefaultBulkDensity(Me.combo_LocationSoil.SelectedValue, DefaultBulkDensity, topSoilBulkDensity, subSoilBulkDensity, subSoil2BulkDensity) = True Then
            Select Case Model
                Case Models.Grain
                    Me.text_GrainBulkDensity.Text = DefaultBulkDensity
                    ' Grid rows 1 to 3 are written as the topsoil, subsoil and second subsoil
                    ' layers, in that order.
                    Me.grid_GrainAssociatedProfile.Item(1, "BulkDensity") = topSoilBulkDensity
                    Me.grid_GrainAssociatedProfile.Item(2, "BulkDensity") = subSoilBulkDensity
                    Me.grid_GrainAssociatedProfile.Item(3, "BulkDensity") = subSoil2BulkDensity
                Case Models.Cotton
                    Me.text_CottonBulkDensity.Text = DefaultBulkDensity
                    Me.grid_CottonAssociatedProfile.Item(1, "BulkDensity") = topSoilBulkDensity
                    Me.grid_CottonAssociatedProfile.Item(2, "BulkDensity") = subSoilBulkDensity
                    Me.grid_CottonAssociatedProfile.Item(3, "BulkDensity") = subSoil2BulkDensity
            End Select
        End If
    End Sub

    ''' <summary>
    ''' An attached lab result takes priority over the barcode lookup.
    ''' </summary>
    Private Sub showBarcodeMatch()
        If m_labTestPreloggedUtil.AttachedLabResult = True Then
            Me.label_BarcodeMatch.Text = "Attached"
        Else
            Me.label_BarcodeMatch.Text = getBarcodeMatch(Me.text_Barcode.Text)
        End If
    End Sub

    ''' <summary>
    ''' Writes the match text into the row's Status cell. Rows without a child in UserData are left
    ''' unchanged.
    ''' </summary>
    Private Sub showBarcodeMatchRow(ByVal Row As C1.Win.C1FlexGrid.Row)
        Dim labTestPreloggedChild As LabTest.LabTestPreloggedChild = Row.UserData

        If labTestPreloggedChild Is Nothing Then
            Exit Sub
        Else
            If labTestPreloggedChild.AttachedLabResult Then
                Row.Item("Status") = "Attached"
            Else
                Row.Item("Status") = getBarcodeMatch(Row.Item("Barcode"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns "" for a blank barcode and a fixed message when a lab test matches. Otherwise it
    ''' returns whatever error text matchBarcodeLabTest supplied.
    ''' </summary>
    Private Function getBarcodeMatch(ByVal Barcode As String) As String
        If Data.DataUtil.isBlank(Barcode) Then
            Return ""
        Else
            Dim errMessage As String = Nothing
            Dim matchedLabTestID As Long = Nothing

            If m_labTestPreloggedUtil.matchBarcodeLabTest(Barcode, matchedLabTestID, errMessage) = True Then
                Return "Barcode match exists"
            Else
                Return errMessage
            End If
        End If
    End Function

    Private Sub PopulateSugarCombo(ByVal _myDataSource As Object, ByVal _myCombo As ComboBox, ByVal _myDefault As Integer, Optional ByVal DefaultText As String = "[Select]")
        ' creates a datatable (tblDescriptions) and adds the rows defined in the iEnumerable passed in
        ' assumes the object and sets the description using .ID & .Description

        Dim tblDescriptions As New DataTable
        tblDescriptions.Columns.Add("ID", GetType(Integer))
        tblDescriptions.Columns.Add("Description", GetType(String))
        Dim r As DataRow

        ' Each item is read late-bound, so it must expose ID and Description members.
        For Each o In _myDataSource
            r = tblDescriptions.NewRow()
            r("ID") = o.ID
            r("Description") = o.Description
            tblDescriptions.Rows.Add(r)
            tblDescriptions.AcceptChanges()
        Next

        'Adds the Default row to the datatable
        r = tblDescriptions.NewRow()
        r("ID") = 0
        r("Description") = DefaultText
        ' The default row goes in at index 0, so it shows first with ID 0. Passing 0 as _myDefault
        ' therefore selects DefaultText.
        tblDescriptions.Rows.InsertAt(r, 0)
        tblDescriptions.AcceptChanges()

        'Populates the combo box and sets the DefaultValue
        _myCombo.DataSource = tblDescriptions
        _myCombo.DisplayMember = "Description"
        _myCombo.ValueMember = "ID"
        ' The value is set after DataSource and ValueMember so that it is matched against the ID
        ' column.
        _myCombo.SelectedValue = _myDefault

    End Sub

End Class
