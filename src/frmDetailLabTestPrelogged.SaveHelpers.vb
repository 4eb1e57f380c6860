Imports SoilMate.Data
Imports SoilMate.Linq


Partial Public Class frmDetailLabTestPrelogged
    Inherits System.Windows.Forms.Form

    Private Sub saveDetaiLocation(ByVal LabTestPrelogged As Data.LabTestPrelogged)
        Dim locationID As Integer? = Nothing
        Dim soilLocationID As Integer? = Nothing

        ' A valid soil location takes priority. The general location is stored only when no soil
        ' location is chosen, so the two IDs are never both set.
        If DataUtil.validateCombo(combo_LocationSoil, False) = True Then
            soilLocationID = combo_LocationSoil.SelectedValue
        Else
            If m_location IsNot Nothing Then locationID = m_location.ID
        End If

        LabTestPrelogged.LocationID = locationID
        LabTestPrelogged.LocationSoilID = soilLocationID
    End Sub

    ''' <summary>
    ''' Sets the section's soil texture from combo_SoilTexture, inside the caller's transaction.
    ''' Returns False with m_lastError set if the update fails.
    ''' </summary>
    Private Function updateSoilTexture(ByVal PaddockSectionID As Integer, ByVal trn As SqlClient.SqlTransaction) As Boolean
        Dim paddockSection As New Data.PaddockSection()
        paddockSection.loadDetail(EditModes.Edit, PaddockSectionID)
        paddockSection.SoilTextureID = combo_SoilTexture.SelectedValue
        If paddockSection.updateDetail(trn) = False Then
            m_lastError = "Error updating Paddock Section  - " & paddockSection.LastError
            Return False
        End If
        Return True
    End Function

    Private Sub saveDetailMatchAssociatedProfile(ByVal grid_AssociatedProfile As C1.Win.C1FlexGrid.C1FlexGrid)
        If grid_AssociatedProfile.Rows.Count > 2 Then
            For i As Integer = grid_AssociatedProfile.Rows.Fixed To (grid_AssociatedProfile.Rows.Count - 1)
                Dim row As C1.Win.C1FlexGrid.Row = grid_AssociatedProfile.Rows(i)

                If row.Item("BarCode") <> "" Then
                    Dim labTestPreloggedChild As LabTest.LabTestPreloggedChild = row.UserData

                    If labTestPreloggedChild IsNot Nothing Then
                        ' The match flag is reset first, so a barcode that no longer matches does
                        ' not keep an earlier match.
                        labTestPreloggedChild.MatchedLabTest = False

                        If labTestPreloggedChild.AttachedLabResult = False Then
                            Dim barcode As String = row.Item("BarCode")

                            If DataUtil.isBlank(barcode) = False Then
                                Dim matchedLabTestID As Long
                                Dim errMessage As String = Nothing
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
    ''' Writes each profile row with a barcode as a child of the current LabTestPrelogged, inside
    ''' the caller's transaction, and appends the saved IDs to currentIDs, for example "12,15,18".
    ''' Returns False on the first failing row, with the reason in m_lastError.
    ''' </summary>
    Private Function saveDetailAssociatedProfile(ByVal grid_AssociatedProfile As C1.Win.C1FlexGrid.C1FlexGrid, _
                                                      ByVal trn As SqlClient.SqlTransaction, ByVal PaddockSectionID As Long, ByVal dateModified As Date, ByRef currentIDs As String) As Boolean
        Dim separator As String = ""

        For i As Integer = grid_AssociatedProfile.Rows.Fixed To (grid_AssociatedProfile.Rows.Count - 1)
            Dim row As C1.Win.C1FlexGrid.Row = grid_AssociatedProfile.Rows(i)
            Dim LabTestPreloggedChild As LabTest.LabTestPreloggedChild = row.UserData

            If DataUtil.isBlank(row.Item("BarCode")) = False Then
                If LabTestPreloggedChild.LabTestPrelogged.EditMode <> EditModes.Edit Then
                    LabTestPreloggedChild.LabTestPrelogged.loadDetail(EditModes.Add, 0)
                End If

                LabTestPreloggedChild.LabTestPrelogged.ParentLabTestPreloggedID = m_labTestPreloggedUtil.LabTestPrelogged.ID
                LabTestPreloggedChild.LabTestPrelogged.Sequence = i
                LabTestPreloggedChild.LabTestPrelogged.Description = m_labTestPreloggedUtil.LabTestPrelogged.Description
                LabTestPreloggedChild.LabTestPrelogged.Barcode = row.Item("BarCode")
                LabTestPreloggedChild.LabTestPrelogged.PaddockSectionID = PaddockSectionID

                ' The first lab test with the same barcode is linked; with none, LabTestID is cleared.
                Dim row_LabTest As Linq.LabTest = (From x In _smDB.LabTests Where x.Barcode = LabTestPreloggedChild.LabTestPrelogged.Barcode Select x).FirstOrDefault
                If row_LabTest IsNot Nothing Then
                    LabTestPreloggedChild.LabTestPrelogged.LabTestID = row_LabTest.LabTestID
                Else
                    LabTestPreloggedChild.LabTestPrelogged.LabTestID = Nothing
                End If

                LabTestPreloggedChild.LabTestPrelogged.SampleDepthFrom = DataUtil.convNullableDecimal(row.Item("SampleDepthFrom"))
                LabTestPreloggedChild.LabTestPrelogged.SampleDepthTo = DataUtil.convNullableDecimal(row.Item("SampleDepthTo"))
                LabTestPreloggedChild.LabTestPrelogged.BulkDensity = DataUtil.convNullableDecimal(row.Item("BulkDensity"))
                LabTestPreloggedChild.LabTestPrelogged.SampleDate = GetControlDate(Me.date_SampleDateTime)
                LabTestPreloggedChild.LabTestPrelogged.PurchaseOrderNo = Me.txtPurchaseOrderNo.Text
                LabTestPreloggedChild.LabTestPrelogged.LabID = DataUtil.convNullableInteger(cboLaboratory.SelectedValue)

                If row.Item("Product") IsNot Nothing AndAlso row.Item("Product").ToString <> "" Then
                    LabTestPreloggedChild.LabTestPrelogged.TestTypeID = getProductID(row.Item("Product"))
                    m_lastError = ""
                Else
                    m_lastError = "Associated Error (" & i & "): No product specified."
                    Return False
                End If

                LabTestPreloggedChild.LabTestPrelogged.UpdateDateModified(dateModified)
                If LabTestPreloggedChild.LabTestPrelogged.updateDetail(trn) = False Then
                    m_lastError = "Associated Error (" & i & "):" & LabTestPreloggedChild.LabTestPrelogged.LastError
                    Return False
                End If

                currentIDs &= separator & LabTestPreloggedChild.LabTestPrelogged.ID
                separator = ","

                ' A matched lab test is moved to the saved paddock section.
                If LabTestPreloggedChild.MatchedLabTest = True Then
                    Dim labTest As New Data.LabTest(Data.LabTest.ResultSources.SoilMate)

                    If labTest.loadDetail(EditModes.Edit, LabTestPreloggedChild.MatchedLabTestID) = False Then
                        m_lastError = "Error loading associated (" & i & ") Lab Test - " & labTest.LastError
                        Return False
                    Else
                        labTest.PaddockSectionID = PaddockSectionID
                        If labTest.updateDetail(trn) = False Then
                            m_lastError = "Error updating Associated Lab Test - " & labTest.LastError
                            Return False
                        End If
                    End If
                End If
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Returns the TestTypeID of the first product in cboProduct whose Code equals the given text,
    ''' or 0 when none matches.
    ''' </summary>
    Private Function getProductID(ByVal product As String) As Integer
        For Each row As Object In cboProduct.Items
            If row IsNot DBNull.Value Then
                If row("Code") IsNot DBNull.Value Then
                    If row("Code") = product Then
                        Return row("TestTypeID")
                    End If
                End If
            End If
        Next

        Return 0
    End Function

    ''' <summary>
    ''' Column 1 of the TestType row is read as the code. Returns "" when ProductID is null or no
    ''' row is found.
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
    ''' The selected explorer node fixes its own level, and its parents are loaded through the
    ''' child's FarmID and OrganisationID. Any level still empty is filled only when exactly one
    ''' candidate exists.
    ''' </summary>
    Private Sub populateFarmPaddock(ByVal explorer As Data.Explorer, ByVal ID As Long)
        If TypeOf explorer Is Data.Organisation Then
            m_paddock = Nothing
            m_farm = Nothing

            m_organisation = New Data.Organisation
            m_organisation.loadDetail(EditModes.Edit, ID)
        ElseIf TypeOf explorer Is Data.Farm Then
            m_paddock = Nothing

            m_farm = New Data.Farm
            m_farm.loadDetail(EditModes.Edit, ID)

            m_organisation = New Data.Organisation
            m_organisation.loadDetail(EditModes.Edit, m_farm.OrganisationID)
        ElseIf TypeOf explorer Is Data.Paddock Then
            m_paddock = New Data.Paddock
            m_paddock.loadDetail(EditModes.Edit, ID)

            m_farm = New Data.Farm
            m_farm.loadDetail(EditModes.Edit, m_paddock.FarmID)

            m_organisation = New Data.Organisation
            m_organisation.loadDetail(EditModes.Edit, m_farm.OrganisationID)
        Else
            m_paddock = Nothing
            m_farm = Nothing
            m_organisation = Nothing
        End If

        If m_organisation Is Nothing Then
            Dim table As DataTable = m_dataUtil.getData("Organisation", "")
            If table.Rows.Count = 1 Then
                m_organisation = New Data.Organisation
                m_organisation.loadDetail(EditModes.Edit, table.Rows(0).Item("OrganisationID"))
            End If
        End If

        If m_organisation IsNot Nothing AndAlso m_farm Is Nothing Then
            Dim table As DataTable = m_dataUtil.getData("Farm", "OrganisationID", m_organisation.ID)
            If table.Rows.Count = 1 Then
                m_farm = New Data.Farm
                m_farm.loadDetail(EditModes.Edit, table.Rows(0).Item("FarmID"))
            End If
        End If

        If m_farm IsNot Nothing AndAlso m_paddock Is Nothing Then
            Dim table As DataTable = m_dataUtil.getData("Paddock", "FarmID", m_farm.ID)
            If table.Rows.Count = 1 Then
                m_paddock = New Data.Paddock
                m_paddock.loadDetail(EditModes.Edit, table.Rows(0).Item("PaddockID"))
            End If
        End If

        displayDetailFarmPaddock()
    End Sub

    ''' <summary>
    ''' Fills the model's target yield (and, for grain, protein) and its bulk densities from the
    ''' location, evaluation and soil location defaults.
    ''' </summary>
    Private Sub populateDefaults(ByVal Model As Models)
        Dim targetProtein As Decimal
        Dim targetYield As Decimal

        If m_labTestPreloggedUtil.getDefaultTargetYieldProtein(m_location, m_evaluation, targetProtein, targetYield) = True Then
            Select Case Model
                Case Models.Grain
                    Me.text_GrainTargetProtein.Text = targetProtein
                    Me.text_GrainTargetYield.Text = targetYield
                Case Models.Cotton
                    Me.text_CottonTargetYield.Text = targetYield
            End Select
        End If

        Dim DefaultBulkDensity As Decimal
        Dim topSoilBulkDensity As Decimal
        Dim subSoilBulkDensity As Decimal
        Dim subSoil2BulkDensity As Decimal

        ' Grid rows 1 to 3 receive the top soil, sub soil and second sub soil densities.
        If m_labTestPreloggedUtil.getDefaultBulkDensity(Me.combo_LocationSoil.SelectedValue, DefaultBulkDensity, topSoilBulkDensity, subSoilBulkDensity, subSoil2BulkDensity) = True Then
            Select Case Model
                Case Models.Grain
                    Me.text_GrainBulkDensity.Text = DefaultBulkDensity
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

    Private Sub showBarcodeMatch()
        ' An attached lab result shows "Attached" without querying for a barcode match.
        If m_labTestPreloggedUtil.AttachedLabResult = True Then
            Me.label_BarcodeMatch.Text = "Attached"
        Else
            Me.label_BarcodeMatch.Text = getBarcodeMatch(Me.text_Barcode.Text)
        End If
    End Sub

    Private Sub showBarcodeMatchRow(ByVal Row As C1.Win.C1FlexGrid.Row)
        ' Rows without a LabTestPreloggedChild in UserData keep their current status.
        Dim labTestPreloggedChild As LabTest.LabTestPreloggedChild = Row.UserData

        If labTestPreloggedChild Is Nothing Then Exit Sub

        If labTestPreloggedChild.AttachedLabResult Then
            Row.Item("Status") = "Attached"
        Else
            Row.Item("Status") = getBarcodeMatch(Row.Item("Barcode"))
        End If
    End Sub

    ''' <summary>
    ''' Returns "" for a blank barcode. Otherwise it returns the match message or the error text
    ''' given by matchBarcodeLabTest.
    ''' </summary>
    Private Function getBarcodeMatch(ByVal Barcode As String) As String
        If DataUtil.isBlank(Barcode) Then Return ""

        Dim errMessage As String = Nothing
        Dim matchedLabTestID As Long

        If m_labTestPreloggedUtil.matchBarcodeLabTest(Barcode, matchedLabTestID, errMessage) = True Then
            Return "Barcode match exists"
        Else
            Return errMessage
        End If
    End Function

    ''' <summary>
    ''' Each item in _myDataSource must expose ID and Description, which are read late-bound. A
    ''' first row with ID 0 shows DefaultText.
    ''' </summary>
    Private Sub PopulateSugarCombo(ByVal _myDataSource As Object, ByVal _myCombo As ComboBox, ByVal _myDefault As Integer, Optional ByVal DefaultText As String = "[Select]")
        Dim tblDescriptions As New DataTable
        tblDescriptions.Columns.Add("ID", GetType(Integer))
        tblDescriptions.Columns.Add("Description", GetType(String))
        Dim r As DataRow

        For Each o In _myDataSource
            r = tblDescriptions.NewRow()
            r("ID") = o.ID
            r("Description") = o.Description
            tblDescriptions.Rows.Add(r)
        Next

        r = tblDescriptions.NewRow()
        r("ID") = 0
        r("Description") = DefaultText
        tblDescriptions.Rows.InsertAt(r, 0)
        tblDescriptions.AcceptChanges()

        _myCombo.DataSource = tblDescriptions
        _myCombo.DisplayMember = "Description"
        _myCombo.ValueMember = "ID"
        _myCombo.SelectedValue = _myDefault
    End Sub

End Class
