' Fills the wizard's lookup combo boxes, restores earlier entries and adds or removes optional
' wizard pages. The pasture setup loads three reference lists into DataTables, each headed by a
' placeholder row with ID 0. It binds them to combos, then restores the values of the latest saved
' pasture recommendation for the current prelogged lab test. The location display fills the
' location-soil combo for the chosen location, then copies that soil's default bulk densities into
' the surface and profile grids. Small helpers wrap the data utility's populateCombo and show a
' warning when loading fails.
Imports SoilMate.Recommendation
Imports SoilMate.Data
Imports SoilMate.LabTest

Partial Public Class frmWizardEvaluationSoilMate
    Inherits System.Windows.Forms.Form

    'Variables


#Region "  Initialise Page, BackDrop Details, Evaluations "
    'Pasture Area
    Private Sub initWABAcrePasture()
        ' A single data context serves every reference-list query and the recommendation lookup in
        ' this method.
        Dim _dc As New WABroadacre.linq.WABroadacre_linqDataContext(g_connectionString)
        ' The inner join lists only soil textures that have a K-factor row, sorted by description
        ' rather than by ID.
        Dim _data = (From c In _dc.Ref_WA_TextureKFactors Join z In _dc.Ref_SoilTextures On c.SoilTextureID Equals z.SoilTextureID
             Order By z.Description Select New With {.ID = c.SoilTextureID, .Description = z.Description}).ToList

        Dim _dr As DataRow
        Dim _dt As New DataTable
        _dt.Columns.Add("ID", GetType(Integer))
        _dt.Columns.Add("Description", GetType(String))
        For Each _ct In _data
            _dr = _dt.NewRow
            _dr("ID") = _ct.ID
            _dr("Description") = _ct.Description
            _dt.Rows.Add(_dr)
            _dt.AcceptChanges()
        Next

        'set to [Select]
        _dr = _dt.NewRow
        _dr("ID") = 0
        _dr("Description") = "[Select Soil Texture]"
        ' The placeholder is inserted after the data rows are added, so it still ends up as the
        ' first item and ID 0 means nothing chosen.
        _dt.Rows.InsertAt(_dr, 0)
        _dt.AcceptChanges()

        cboSoilTexture.DataSource = _dt
        cboSoilTexture.DisplayMember = "Description"
        cboSoilTexture.ValueMember = "ID"


        'Pasture Composition--------------
        Dim _dataPasture = (From c In _dc.Ref_WA_PastureCompositions
         Order By c.WA_PastureCompositionID Select New With {.ID = c.WA_PastureCompositionID, .Description = c.Description}).ToList


        Dim _dtPastureComp = New DataTable
        _dtPastureComp.Columns.Add("ID", GetType(Integer))
        _dtPastureComp.Columns.Add("Description", GetType(String))
        For Each _ct In _dataPasture
            _dr = _dtPastureComp.NewRow
            _dr("ID") = _ct.ID
            _dr("Description") = _ct.Description
            _dtPastureComp.Rows.Add(_dr)
            _dtPastureComp.AcceptChanges()
        Next

        'set to [Select]
        _dr = _dtPastureComp.NewRow
        _dr("ID") = 0
        _dr("Description") = "[Select Pasture Composition]"
        _dtPastureComp.Rows.InsertAt(_dr, 0)
        _dtPastureComp.AcceptChanges()

        cboPastureComposition.DataSource = _dtPastureComp
        cboPastureComposition.DisplayMember = "Description"
        cboPastureComposition.ValueMember = "ID"

        'Rainfall Zone
        Dim _dataRainfall = (From c In _dc.Ref_WA_RainfallZones
         Order By c.WA_RainfallZoneID
         Select New With {.ID = c.WA_RainfallZoneID, .Description = c.Description}).ToList

        Dim _dtRainfallZone = New DataTable
        _dtRainfallZone.Columns.Add("ID", GetType(Integer))
        _dtRainfallZone.Columns.Add("Description", GetType(String))
        For Each _ct In _dataRainfall
            _dr = _dtRainfallZone.NewRow
            _dr("ID") = _ct.ID
            _dr("Description") = _ct.Description
            _dtRainfallZone.Rows.Add(_dr)
            _dtRainfallZone.AcceptChanges()
        Next

        'set to [Select]
        _dr = _dtRainfallZone.NewRow
        _dr("ID") = 0
        _dr("Description") = "[Select Rainfall Zone]"
        _dtRainfallZone.Rows.InsertAt(_dr, 0)
        _dtRainfallZone.AcceptChanges()

        cboRainfall.DataSource = _dtRainfallZone
        cboRainfall.DisplayMember = "Description"
        cboRainfall.ValueMember = "ID"

        'Get Recommendation Details
        Dim _r = (From c In _dc.RecommendationWBAcrePastures Order By c.RecoBAcrePastureID Descending Where ((c.LabTestPreloggedID = Me.m_labTestPreloggedUtil.LabTestPrelogged.ID) And (Not c.RecommendationSoilMateID.HasValue)) Select c).FirstOrDefault
        If _r IsNot Nothing Then
            ' Any exception is swallowed and stops the remaining assignments. If setting the
            ' composition throws, the rainfall zone and the three text boxes keep their defaults.
            Try
                ' If SoilTextureID is null, the combo falls back to the [Select Soil Texture] row
                ' (ID 0) and the later fields are still restored.
                Me.cboSoilTexture.SelectedValue = _r.SoilTextureID.GetValueOrDefault()
                Me.cboPastureComposition.SelectedValue = _r.WA_PastureCompositionID
                Me.cboRainfall.SelectedValue = _r.WA_RainfallZoneID
                Me.txtStockingRateTarget.Text = _r.StockingRateTarget
                Me.txtSoilBuildUpDepth.Text = _r.TargetSoilBuildUpDepth
                Me.txtBuildUpPd.Text = _r.BuildUpDevPeriod
            Catch ex As Exception

            End Try

        End If
    End Sub

    ''' <summary>
    ''' True only when the prelogged test has no child samples and its sampled depth ends at 10 or
    ''' less. For example, 0–10 with no children gives True, and 0–15 gives False.
    ''' </summary>
    Private Function surfaceSampleOnly() As Boolean
        If Me.m_labTestPreloggedUtil.LabTestPreloggedChildCollection.Count > 0 Then Return False
        If Me.m_labTestPreloggedUtil.LabTestPrelogged.SampleDepthTo > 10 Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Works as a toggle through the ByRef flag. If pageAdded is already True, the page is removed
    ''' and the flag stays True. Otherwise the page is inserted at PageAddIndex when the evaluation
    ''' has the model, and the flag is set. When the model is absent, the page is removed and the
    ''' flag is left unchanged.
    ''' </summary>
    Private Sub displayDetailEvaluationAddPage(ByVal evaluation As SoilMate.Recommendation.Evaluation, ByVal evalModel As SoilMate.Recommendation.EvalModels, ByVal TabPage As DevComponents.DotNetBar.WizardPage, ByRef pageAdded As Boolean, ByVal PageAddIndex As Integer)

        If pageAdded = True Then
            displayDetailEvaluationRemovePage(TabPage)
            Exit Sub
        End If

        If evaluation.EvalModelExists(evalModel) = True Then
            ' The Contains check stops the same page being inserted twice when it is already in
            ' the wizard.
            If wizard_Main.WizardPages.Contains(TabPage) = False Then
                wizard_Main.WizardPages.Insert(PageAddIndex, TabPage)
            End If
            pageAdded = True

        Else
            displayDetailEvaluationRemovePage(TabPage)
        End If

    End Sub
    ''' <summary>
    ''' Removes the page only if it is present, so calling this for a page that was never added does
    ''' nothing.
    ''' </summary>
    Private Sub displayDetailEvaluationRemovePage(ByVal TabPage As DevComponents.DotNetBar.WizardPage)
        If wizard_Main.WizardPages.Contains(TabPage) = True Then
            wizard_Main.WizardPages.Remove(TabPage)
        End If
    End Sub

    ''' <summary>
    ''' With no location, the name is cleared and the soil combo is emptied and disabled. Bulk
    ''' densities are refreshed in both cases.
    ''' </summary>
    Private Sub displayDetailLocation()

        If m_location Is Nothing Then
            Me.text_Location.Text = ""
            displayDetailLocationReset()

        Else
            Me.text_Location.Text = m_location.LocationName

            ' Lists LocationSoil rows filtered by this location's ID, with LocationSoilID as the
            ' value and SoilName shown, sorted ascending, and preselects m_locationSoilID. The
            ' combo is enabled only when loading succeeds.
            If m_dataUtil.populateCombo(combo_LocationSoil, "LocationSoil", "LocationID", m_location.ID, "LocationSoilID", "SoilName", "", SortSequences.Ascending, m_locationSoilID, False) = True Then
                combo_LocationSoil.Enabled = True
            Else
                MessageBox.Show("Error: loading combo '" & combo_LocationSoil.Name & "' for Table 'PaddockSection'" & ControlChars.NewLine & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                displayDetailLocationReset()
            End If
        End If

        GetDefaultBulkDensity()

    End Sub
    Private Sub GetDefaultBulkDensity()
        ' Runs only when m_locationSoilID differs from Nothing. Otherwise the grids keep their
        ' current bulk densities.
        If m_locationSoilID <> Nothing AndAlso m_locationSoilID <> Nothing Then
            Dim _DC As New Linq.SoilMate_LinqDataContext(g_connectionString)
            Dim _LS As Linq.LocationSoil = (From x In _DC.LocationSoils Where x.LocationSoilID = (m_locationSoilID) Select x).FirstOrDefault

            If _LS IsNot Nothing Then
                m_defaultBulkDensity = _LS.DefaultBulkDensity1

                ' Rows.Fixed is the count of header rows, so it is also the index of the first
                ' data row. With one header row it is 1, and DefaultBulkDensity1 lands there in
                ' both surface grids.
                Dim _rowID As Integer = grid_grainSurface.Rows.Fixed
                Dim _r As C1.Win.C1FlexGrid.Row = grid_grainSurface.Rows(_rowID)
                _r("BulkDensity") = m_defaultBulkDensity
                _rowID = grid_CottonSurfaceProfile.Rows.Fixed
                _r = grid_CottonSurfaceProfile.Rows(_rowID)
                _r("BulkDensity") = m_defaultBulkDensity

                ' Associated-profile rows 1 to 3 receive DefaultBulkDensity2 to 4. Each Count
                ' check skips a row index the grid lacks, so a three-row grid gets only densities
                ' 2 and 3.
                If grid_GrainAssociatedProfile.Rows.Count > 1 Then
                    grid_GrainAssociatedProfile.Item(1, "BulkDensity") = _LS.DefaultBulkDensity2
                End If
                If grid_GrainAssociatedProfile.Rows.Count > 2 Then
                    grid_GrainAssociatedProfile.Item(2, "BulkDensity") = _LS.DefaultBulkDensity3
                End If
                If grid_GrainAssociatedProfile.Rows.Count > 3 Then
                    grid_GrainAssociatedProfile.Item(3, "BulkDensity") = _LS.DefaultBulkDensity4
                End If

                ' The cotton profile grid gets the same three densities under the same row-count
                ' guards as the grain grid.
                If grid_CottonAssociatedProfile.Rows.Count > 1 Then
                    grid_CottonAssociatedProfile.Item(1, "BulkDensity") = _LS.DefaultBulkDensity2
                End If
                If grid_CottonAssociatedProfile.Rows.Count > 2 Then
                    grid_CottonAssociatedProfile.Item(2, "BulkDensity") = _LS.DefaultBulkDensity3
                End If
                If grid_CottonAssociatedProfile.Rows.Count > 3 Then
                    grid_CottonAssociatedProfile.Item(3, "BulkDensity") = _LS.DefaultBulkDensity4
                End If

            End If


        End If


    End Sub
    Private Sub displayDetailLocationReset()

        ' The data source is cleared first because a bound ComboBox does not allow its Items to be
        ' cleared directly.
        combo_LocationSoil.DataSource = Nothing
        combo_LocationSoil.Items.Clear()
        combo_LocationSoil.Enabled = False

    End Sub

    ''' <summary>
    ''' Loads the combo ordered by Description ascending and preselects SelectedID. On failure it
    ''' warns and shows the utility's lastError.
    ''' </summary>
    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal SelectedID As Object)
        If m_dataUtil.populateCombo(Combo, Table, "Description", SortSequences.Ascending, SelectedID, True) = False Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & ControlChars.NewLine & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' The same as the other overload, except the caller chooses the ordering column.
    ''' </summary>
    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal SelectedID As Object, ByVal OrderByCol As String)
        If m_dataUtil.populateCombo(Combo, Table, OrderByCol, SortSequences.Ascending, SelectedID, True) = False Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & ControlChars.NewLine & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Builds the same placeholder-first ID/Description table as the pasture lists from any
    ''' enumerable source. Items are read late-bound as Object, so each must expose ID and
    ''' Description at run time.
    ''' </summary>
    Private Sub PopulateSugarCombo(ByVal _myDataSource As Object, ByVal _myCombo As ComboBox, ByVal _myDefault As Integer, Optional ByVal DefaultText As String = "[Select]")
        Dim _dr As DataRow
        Dim _dt As New DataTable
        _dt.Columns.Add("ID", GetType(Integer))
        _dt.Columns.Add("Description", GetType(String))
        For Each _ct As Object In _myDataSource
            _dr = _dt.NewRow
            _dr("ID") = _ct.ID
            _dr("Description") = _ct.Description
            _dt.Rows.Add(_dr)
            _dt.AcceptChanges()
        Next

        'set to [Select]
        _dr = _dt.NewRow
        _dr("ID") = 0
        _dr("Description") = DefaultText
        ' The placeholder takes index 0 with ID 0 and the caller's DefaultText.
        _dt.Rows.InsertAt(_dr, 0)
        _dt.AcceptChanges()

        _myCombo.DataSource = _dt
        _myCombo.DisplayMember = "Description"
        _myCombo.ValueMember = "ID"
        ' The selection is applied after binding. Passing 0 as _myDefault selects the placeholder
        ' row.
        _myCombo.SelectedValue = _myDefault
    End Sub

End Class
