' Fills the sugarcane combo boxes on the evaluation form and then restores any saved sugarcane
' selections. Reference lookups from _smDB are projected to ID/Description pairs and passed to
' PopulateSugarCombo with a placeholder caption. The Yes/No and application-rate choices are fixed
' DataTables bound directly to their combos. Dependent controls are switched on or off through the
' enableLegume, enableHarvested, enableDryMassRating and enableAppRate helpers. The code reads
' _smDB, mPOItem, m_tradingNameID and m_farmID, so these need to be set before it runs.
Partial Public Class frmEvaluationParameter2
    Inherits System.Windows.Forms.Form


#Region "Sugarcane"

    ''' <summary>
    ''' Every lookup is built first, then one of two branches runs: restore the selections saved in
    ''' mPOItem.SugarcaneData, or reset every combo to its placeholder.
    ''' </summary>
    Private Sub loadSugarcaneCombos()
        ' mValue is reused for each nullable saved ID, and 0 is passed when the ID is Nothing. The
        ' no-data branch passes the same 0.
        Dim mValue As Integer = 0

        'Sugar - District
        Dim mSugarDistricts = (From mSysUser In _smDB.Ref_SugarDistricts Order By mSysUser.DistrictName
              Select ID = mSysUser.SugarDistrictID, Description = mSysUser.DistrictName).ToList

        'Sugar - Crop Class
        Dim mCropClasses = (From mSysUser In _smDB.Ref_Sugar_CropClasses Order By mSysUser.Description
              Select ID = mSysUser.Sugar_CropClassID, Description = mSysUser.Description).ToList

        'Sugar - Plant Type
        Dim mPlantTypes = (From mSysUser In _smDB.Ref_Sugar_PlantTypes Order By mSysUser.Description
              Select ID = mSysUser.Sugar_PlantTypeID, Description = mSysUser.Description).ToList

        'Sugar - Legume Crop
        Dim mLegumeCrops = (From mSysUser In _smDB.Ref_Sugar_LegumeCrops Order By mSysUser.Description
              Select ID = mSysUser.Sugar_LegumeCropID, Description = mSysUser.Description).ToList

        'Sugar Harvested
        Dim mTable As New DataTable

        ' These column names must match the ValueMember and DisplayMember set below, or binding
        ' fails.
        mTable.Columns.Add("ID", GetType(Integer))
        mTable.Columns.Add("Description", GetType(String))

        Dim dRow As DataRow

        dRow = mTable.NewRow
        ' The IDs 0 and 1 are the values the Boolean CropHarvested maps to later: True selects 1
        ' and False selects 0.
        dRow("ID") = 0
        dRow("Description") = "No"
        mTable.Rows.Add(dRow)
        mTable.AcceptChanges()

        dRow = mTable.NewRow
        dRow("ID") = 1
        dRow("Description") = "Yes"
        mTable.Rows.Add(dRow)
        mTable.AcceptChanges()

        ' DataSource is assigned before ValueMember and DisplayMember, so both member names
        ' resolve against this table's columns.
        Combo_Harvested.DataSource = mTable
        Combo_Harvested.ValueMember = "ID"
        Combo_Harvested.DisplayMember = "Description"

        'Sugar - Dry Mass Rate
        Dim mDryMassList = (From mSysUser In _smDB.Ref_Sugar_DryMass_Rates Order By mSysUser.DryMassRate
              Select ID = mSysUser.Sugar_DryMass_RateID, Description = mSysUser.Description & "(" & mSysUser.DryMassRate.ToString & ")").ToList

        'Sugar Irrigation
        Dim mIrrigationTable As New DataTable

        ' Built the same way as the Harvested table, so Irrigation True/False maps to 1/0 in the
        ' same manner.
        mIrrigationTable.Columns.Add("ID", GetType(Integer))
        mIrrigationTable.Columns.Add("Description", GetType(String))

        Dim mIrrigationRow As DataRow

        mIrrigationRow = mIrrigationTable.NewRow
        mIrrigationRow("ID") = 0
        mIrrigationRow("Description") = "No"
        mIrrigationTable.Rows.Add(mIrrigationRow)
        mIrrigationTable.AcceptChanges()

        mIrrigationRow = mIrrigationTable.NewRow
        mIrrigationRow("ID") = 1
        mIrrigationRow("Description") = "Yes"
        mIrrigationTable.Rows.Add(mIrrigationRow)
        mIrrigationTable.AcceptChanges()

        Combo_Irrigation.DataSource = mIrrigationTable
        Combo_Irrigation.ValueMember = "ID"
        Combo_Irrigation.DisplayMember = "Description"

        ' Unlike the other lookups, this one is ordered by ID rather than by description. It is
        ' later given "[None]" as its placeholder instead of "[Select]".
        Dim mMillByProductList = (From mSysUser In _smDB.Ref_Sugar_MillByProducts Order By mSysUser.Sugar_MillByProductID
              Select ID = mSysUser.Sugar_MillByProductID, Description = mSysUser.Description).ToList

        Dim mMillByProductTable As New DataTable

        mMillByProductTable.Columns.Add("ID", GetType(Integer))
        mMillByProductTable.Columns.Add("Description", GetType(String))

        Dim mMillByProductRow As DataRow

        mMillByProductRow = mMillByProductTable.NewRow
        mMillByProductRow("ID") = 0
        mMillByProductRow("Description") = "[Select]"
        mMillByProductTable.Rows.Add(mMillByProductRow)
        mMillByProductTable.AcceptChanges()

        mMillByProductRow = mMillByProductTable.NewRow
        ' Each rate ID is the upper bound of its band: 100 for "< 100", 200 for "100 - 200" and
        ' 300 for "200 - 300". A saved MillByProductAppRate of 200 therefore selects "100 - 200",
        ' and 0 selects "[Select]".
        mMillByProductRow("ID") = 100
        mMillByProductRow("Description") = "< 100"
        mMillByProductTable.Rows.Add(mMillByProductRow)
        mMillByProductTable.AcceptChanges()

        mMillByProductRow = mMillByProductTable.NewRow
        mMillByProductRow("ID") = 200
        mMillByProductRow("Description") = "100 - 200"
        mMillByProductTable.Rows.Add(mMillByProductRow)
        mMillByProductTable.AcceptChanges()

        mMillByProductRow = mMillByProductTable.NewRow
        mMillByProductRow("ID") = 300
        mMillByProductRow("Description") = "200 - 300"
        mMillByProductTable.Rows.Add(mMillByProductRow)
        mMillByProductTable.AcceptChanges()

        Combo_MillByProductRate.DataSource = mMillByProductTable
        Combo_MillByProductRate.ValueMember = "ID"
        Combo_MillByProductRate.DisplayMember = "Description"

        ' No ToList is called here, so this query is deferred and runs when PopulateSugarCombo
        ' enumerates it. It returns only the farms of the organisation given by m_tradingNameID.
        Dim mFarmList = (From mSysUser In _smDB.Farms Where mSysUser.Organisation.OrganisationID = m_tradingNameID
                         Order By mSysUser.FarmName
                         Select ID = mSysUser.FarmID, Description = mSysUser.FarmName)


        ' With no saved sugarcane record, control goes to the Else branch, which resets every
        ' combo.
        If mPOItem.SugarcaneData IsNot Nothing Then
            With mPOItem.SugarcaneData
                If .DistrictID IsNot Nothing Then
                    mValue = .DistrictID
                Else
                    mValue = 0
                End If
                PopulateSugarCombo(mSugarDistricts, combo_District, mValue, "[Select]")


                If .CropClassID IsNot Nothing Then
                    mValue = .CropClassID
                Else
                    mValue = 0
                End If
                PopulateSugarCombo(mCropClasses, Combo_CropClass, mValue, "[Select]")

                If .PlantTypeID IsNot Nothing Then
                    mValue = .PlantTypeID
                Else
                    mValue = 0
                End If
                PopulateSugarCombo(mPlantTypes, Combo_PlantType, mValue, "[Select]")

                If .LegumeCropID IsNot Nothing Then
                    mValue = .LegumeCropID
                Else
                    mValue = 0
                End If
                PopulateSugarCombo(mLegumeCrops, Combo_LegumeCrop, mValue, "[Select]")

                ' The legume ID is converted to Boolean?, so any nonzero ID (for example 3)
                ' enables the three legume-related controls, and 0 disables them. A Nothing ID
                ' leaves their enabled state as it was.
                If .LegumeCropID IsNot Nothing Then
                    If CType(.LegumeCropID, Boolean?) Then
                        enableLegume(True)
                        enableHarvested(True)
                        enableDryMassRating(True)
                    Else
                        enableLegume(False)
                        enableHarvested(False)
                        enableDryMassRating(False)
                    End If
                End If

                ' When CropHarvested is Nothing, SelectedValue is not set, so the combo keeps the
                ' row selected by binding.
                If .CropHarvested IsNot Nothing Then
                    If .CropHarvested = True Then
                        Combo_Harvested.SelectedValue = 1
                    Else
                        Combo_Harvested.SelectedValue = 0
                    End If
                End If


                If .DryMassRateID IsNot Nothing Then
                    mValue = .DryMassRateID
                Else
                    mValue = 0
                End If
                PopulateSugarCombo(mDryMassList, Combo_DryMassRating, mValue, "[Select]")


                If .Irrigation IsNot Nothing Then
                    If .Irrigation = True Then
                        Combo_Irrigation.SelectedValue = 1
                    Else
                        Combo_Irrigation.SelectedValue = 0
                    End If
                End If

                If .MillByProductID IsNot Nothing Then
                    mValue = .MillByProductID
                Else
                    mValue = 0
                End If
                PopulateSugarCombo(mMillByProductList, combo_millbyproduct, mValue, "[None]")

                If .MillByProductAppRate IsNot Nothing Then
                    ' The saved rate is matched against the 0/100/200/300 IDs built above.
                    Combo_MillByProductRate.SelectedValue = .MillByProductAppRate
                End If

                ' The application-rate control is enabled only when a mill by-product ID is saved,
                ' whatever rate value is stored.
                If .MillByProductID IsNot Nothing Then
                    enableAppRate(True)
                Else
                    enableAppRate(False)
                End If
                ' The farm selection comes from m_farmID, not from SugarcaneData. The Else branch
                ' passes 0 instead.
                PopulateSugarCombo(mFarmList, cboFarm, m_farmID, "[Select]")
            End With
        Else
            ' The reset order mirrors the restore branch, so every combo ends in a defined state
            ' even when no data was saved.
            PopulateSugarCombo(mSugarDistricts, combo_District, 0, "[Select]")
            PopulateSugarCombo(mCropClasses, Combo_CropClass, 0, "[Select]")
            PopulateSugarCombo(mPlantTypes, Combo_PlantType, 0, "[Select]")
            PopulateSugarCombo(mLegumeCrops, Combo_LegumeCrop, 0, "[Select]")
            enableLegume(False)
            enableHarvested(False)
            enableDryMassRating(False)
            ' Harvested and Irrigation are set explicitly to 0 ("No") rather than left at whatever
            ' row binding selected.
            Combo_Harvested.SelectedValue = 0
            PopulateSugarCombo(mDryMassList, Combo_DryMassRating, 0, "[Select]")
            Combo_Irrigation.SelectedValue = 0
            PopulateSugarCombo(mMillByProductList, combo_millbyproduct, 0, "[None]")
            enableAppRate(False)
            PopulateSugarCombo(mFarmList, cboFarm, 0, "[Select]")
        End If
    End Sub


#End Region

End Class
