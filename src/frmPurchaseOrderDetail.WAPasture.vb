' Fills the WA pasture inputs on the purchase-order detail form and restores their values. Three
' lookup combos are built from reference tables, each with a leading placeholder row of ID 0. The
' values come from the current item's WABAcrePasture record when it exists, and otherwise from the
' last values saved in per-user settings under the form's Name. loadWABAcrePasture binds the
' combos first, because SelectedValue can only match rows once a DataSource is set. Growth stages
' are loaded separately, through a two-step lookup from the item's evaluation to a crop type.
Imports SoilMate.Data.Purchase
Imports Soilmate.Data
Imports SoilMate.Linq
Imports SoilMate.Data.PurchaseOrder
Imports SoilMate.modMain

Partial Public Class frmPurchaseOrderDetail
    Inherits System.Windows.Forms.Form

    Private Sub loadWAPastureCombos()
        ' The join keeps only soil textures that have a K-factor row, and the list is sorted by
        ' description. A texture with several K-factor rows appears once per row.
        With (From x In _waDB.Ref_WA_TextureKFactors Join y In _waDB.Ref_SoilTextures On x.SoilTextureID Equals y.SoilTextureID Order By y.Description Select ID = x.SoilTextureID, y.Description).ToList
            Dim dr As DataRow
            Dim dt As New DataTable
            dt.Columns.Add("ID", GetType(Integer))
            dt.Columns.Add("Description", GetType(String))
            For Each it In .ToList
                dr = dt.NewRow
                dr.Item("ID") = it.ID
                dr.Item("Description") = it.Description
                dt.Rows.Add(dr)
                dt.AcceptChanges()
            Next
            ' The placeholder is inserted at index 0, so it is the item shown right after binding.
            ' Its ID of 0 stands for no choice made.
            dr = dt.NewRow
            dr.Item("ID") = 0
            dr.Item("Description") = "[Select Soil Texture]"
            dt.Rows.InsertAt(dr, 0)
            dt.AcceptChanges()
            cboSoilTexture.DataSource = dt
            cboSoilTexture.DisplayMember = "Description"
            cboSoilTexture.ValueMember = "ID"
        End With

        ' Unlike soil textures, compositions are ordered by ID rather than by description.
        With (From x In _waDB.Ref_WA_PastureCompositions Order By x.WA_PastureCompositionID Select ID = x.WA_PastureCompositionID, x.Description).ToList
            Dim dr As DataRow
            Dim dt As New DataTable
            dt.Columns.Add("ID", GetType(Integer))
            dt.Columns.Add("Description", GetType(String))
            For Each it In .ToList
                dr = dt.NewRow
                dr.Item("ID") = it.ID
                dr.Item("Description") = it.Description
                dt.Rows.Add(dr)
                dt.AcceptChanges()
            Next
            dr = dt.NewRow
            dr.Item("ID") = 0
            dr.Item("Description") = "[Select Pasture Composition]"
            dt.Rows.InsertAt(dr, 0)
            dt.AcceptChanges()
            cboPastureComposition.DataSource = dt
            cboPastureComposition.DisplayMember = "Description"
            cboPastureComposition.ValueMember = "ID"

        End With

        ' Rainfall zones are also ordered by ID.
        With (From x In _waDB.Ref_WA_RainfallZones Order By x.WA_RainfallZoneID Select ID = x.WA_RainfallZoneID, x.Description).ToList
            Dim dr As DataRow
            Dim dt As New DataTable
            dt.Columns.Add("ID", GetType(Integer))
            dt.Columns.Add("Description", GetType(String))

            For Each it In .ToList
                dr = dt.NewRow
                dr.Item("ID") = it.ID
                dr.Item("Description") = it.Description
                dt.Rows.Add(dr)
                dt.AcceptChanges()
            Next
            dr = dt.NewRow
            dr.Item("ID") = 0
            dr.Item("Description") = "[Select Rainfall Zone]"
            dt.Rows.InsertAt(dr, 0)
            dt.AcceptChanges()
            cboRainfall.DataSource = dt
            cboRainfall.DisplayMember = "Description"
            cboRainfall.ValueMember = "ID"
        End With
    End Sub
    Private Sub loadWABAcrePasture()


        loadWAPastureCombos()

        ' Saved values come from the item's own pasture record. Without that record, the last-used
        ' values from settings are restored instead.
        If Me.m_POItem.WABAcrePasture Is Nothing = False Then
            ' Each field has its own Try, so one failing read or assignment leaves only that
            ' control at its default and the rest still load.
            Try
                cboPastureComposition.SelectedValue = Me.m_POItem.WABAcrePasture.PastureComposition
            Catch ex As Exception

            End Try

            Try
                cboRainfall.SelectedValue = Me.m_POItem.WABAcrePasture.RainfallZone
            Catch ex As Exception

            End Try

            Try
                ' If SoilTexture holds no value, reading .Value throws here, and the combo stays
                ' on the placeholder.
                cboSoilTexture.SelectedValue = Me.m_POItem.WABAcrePasture.SoilTexture.Value
            Catch ex As Exception

            End Try

            Try
                Me.txtStockingRateTarget.Text = CStr(Me.m_POItem.WABAcrePasture.StockingRateTarget)
            Catch ex As Exception

            End Try

            Try
                Me.txtSoilBuildUpDepth.Text = CStr(Me.m_POItem.WABAcrePasture.TargetSoilBuildupRate)
            Catch ex As Exception

            End Try

            Try
                txtBuildUpPd.Text = CStr(Me.m_POItem.WABAcrePasture.BuildUpPeriod)
            Catch ex As Exception

            End Try

        Else
            loadLastWAPasture()
        End If
    End Sub
    Private Sub loadLastWAPasture()
        Try
            ' An empty default means the key was never saved. For example, a stored "3" selects
            ' the row with ID 3. A non-numeric value makes CInt throw, and the single outer Try
            ' then skips every restore that follows.
            If GetSetting(ApplicationTitle, Name, "WASoilTexture", "") <> "" Then
                cboSoilTexture.SelectedValue = CInt(GetSetting(ApplicationTitle, Name, "WASoilTexture", ""))
            End If

            If GetSetting(ApplicationTitle, Name, "WAPastureComposition", "") <> "" Then
                cboPastureComposition.SelectedValue = CInt(GetSetting(ApplicationTitle, Name, "WAPastureComposition", ""))
            End If

            If GetSetting(ApplicationTitle, Name, "WARainfallZone", "") <> "" Then
                cboRainfall.SelectedValue = CInt(GetSetting(ApplicationTitle, Name, "WARainfallZone", ""))
            End If

            If GetSetting(ApplicationTitle, Name, "StockingRateTarget", "") <> "" Then
                ' The text boxes take the stored strings exactly as saved, without parsing.
                txtStockingRateTarget.Text = GetSetting(ApplicationTitle, Name, "StockingRateTarget", "")
            End If

            If GetSetting(ApplicationTitle, Name, "SoilBuildUpDepth", "") <> "" Then
                txtSoilBuildUpDepth.Text = GetSetting(ApplicationTitle, Name, "SoilBuildUpDepth", "")
            End If

            If GetSetting(ApplicationTitle, Name, "BuildUpPd", "") <> "" Then
                txtBuildUpPd.Text = GetSetting(ApplicationTitle, Name, "BuildUpPd", "")
            End If

        Catch ex As Exception
        End Try

    End Sub
    Private Sub loadGrowthStages()
        ' The list is cleared first, so that when no crop type is found the combo is left empty
        ' rather than holding stale stages.
        Me.combo_growthStage.Items.Clear()
        ' cropTypeID holds the evaluation's CropID, and cropID then holds that crop's CropTypeID,
        ' which is what populateGrowthStage receives.
        Dim cropTypeID = (From ev In _smDB.Evaluations Where ev.EvaluationID = m_POItem.EvaluationID Select evCropID = ev.CropID).FirstOrDefault
        Dim cropID As Integer? = (From c In _smDB.Ref_Crops Where c.CropID = cropTypeID Select cCropTypeID = c.CropTypeID).FirstOrDefault

        ' Growth stages are filled only when the lookup produced a value.
        If cropID IsNot Nothing Then
            SoilMate.Data.GrainN.populateGrowthStage(Me.combo_growthStage, CInt(cropID))
        End If
    End Sub
End Class
