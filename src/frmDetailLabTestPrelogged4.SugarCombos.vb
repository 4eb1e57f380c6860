' Loads the lookup lists and yes/no choices used by the sugar-crop fields of the prelogged lab
' test form, all from one data context that stays open until paddocks are also loaded. For each
' reference list it reads the saved ID from m_labTestPreloggedUtil.LabTestPrelogged, using 0 when
' nothing is stored. The saved legume and mill by-product values switch dependent inputs on or
' off. The yes/no tables go to m_labTestPreloggedUtil.ComboHarvested and ComboDryMassRating.
Imports SoilMate.LabTest

Partial Public Class frmDetailLabTestPrelogged4
    Inherits System.Windows.Forms.Form

#Region " sugar crop specific code "
    Private Sub LoadSugarCombos()
        ' The context must stay open until LoadSugarPaddocks returns, because that call is made
        ' inside this Using block.
        Using db As New Linq.SoilMate_LinqDataContext(g_connectionString)
        Dim id As Integer = 0

        ' district name
        Dim q1 = From c In db.Ref_SugarDistricts Order By c.DistrictName
        ' ToList runs the query at once, so the rows are read while the context is still open.
        Dim list0 = (From x In q1 Select New With {.ID = x.SugarDistrictID, .Description = x.DistrictName}).ToList

        ' Select recent value
        If Me.m_labTestPreloggedUtil.LabTestPrelogged.DistrictID IsNot Nothing Then
            ' A nullable ID is converted only after the Nothing check; a missing value becomes 0.
            id = CInt(Me.m_labTestPreloggedUtil.LabTestPrelogged.DistrictID)
        Else
            id = 0
        End If

        ' crop class
        Dim q2 = From c In db.Ref_Sugar_CropClasses Order By c.Description
        Dim list1 = (From x In q2 Select New With {.ID = x.Sugar_CropClassID, .Description = x.Description}).ToList

        ' Select recent value
        If Me.m_labTestPreloggedUtil.LabTestPrelogged.CropClassID IsNot Nothing Then
            id = CInt(Me.m_labTestPreloggedUtil.LabTestPrelogged.CropClassID)
        Else
            id = 0
        End If

        ' plant type
        Dim q3 = From c In db.Ref_Sugar_PlantTypes Order By c.Description
        Dim list2 = (From x In q3 Select New With {.ID = x.Sugar_PlantTypeID, .Description = x.Description}).ToList

        ' Select recent value
        If Me.m_labTestPreloggedUtil.LabTestPrelogged.PlantTypeID IsNot Nothing Then
            id = CInt(Me.m_labTestPreloggedUtil.LabTestPrelogged.PlantTypeID)
        Else
            id = 0
        End If

        ' legume crop
        Dim q4 = From c In db.Ref_Sugar_LegumeCrops Order By c.Description
        Dim list3 = (From x In q4 Select New With {.ID = x.Sugar_LegumeCropID, .Description = x.Description}).ToList

        ' Select recent value
        If Me.m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropID IsNot Nothing Then
            id = CInt(Me.m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropID)
        Else
            id = 0
        End If
        ' enable ?
        If Me.m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropID IsNot Nothing Then
            ' CBool turns any nonzero ID into True, so ID 3 enables the three inputs and ID 0
            ' disables them.
            Dim tf As Boolean? = CBool(Me.m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropID)
            If tf Then
                enableLegume(True)
                enableHarvested(True)
                enableDryMassRating(True)
            Else
                enableLegume(False)
                enableHarvested(False)
                enableDryMassRating(False)
            End If
        End If

        ' yes / no
        Dim dt As DataTable = New DataTable
        dt.Columns.Add("ID", GetType(Integer))
        dt.Columns.Add("Description", GetType(String))
        Dim row As DataRow = dt.NewRow()
        row("ID") = 0
        row("Description") = "No"
        dt.Rows.Add(row)
        ' AcceptChanges marks the added rows as unchanged, so the table starts with no pending
        ' edits.
        dt.AcceptChanges()
        row = dt.NewRow()
        row("ID") = 1
        row("Description") = "Yes"
        dt.Rows.Add(row)
        dt.AcceptChanges()
        Me.m_labTestPreloggedUtil.ComboHarvested = dt

        ' dry mass rate
        Dim q6 = From c In db.Ref_Sugar_DryMass_Rates Order By c.DryMassRate
        ' The rate is appended to the label, so a row with Description "Low" and DryMassRate 5
        ' shows "Low(5)". Rows are sorted by rate, not by label.
        Dim list4 = (From x In q6 Select New With {.ID = x.Sugar_DryMass_RateID, .Description = x.Description & "(" & x.DryMassRate.ToString & ")"}).ToList

        ' Select recent value
        If Me.m_labTestPreloggedUtil.LabTestPrelogged.DryMassRateID IsNot Nothing Then
            id = CInt(Me.m_labTestPreloggedUtil.LabTestPrelogged.DryMassRateID)
        Else
            id = 0
        End If

        ' yes / no
        dt = New DataTable
        dt.Columns.Add("ID", GetType(Integer))
        dt.Columns.Add("Description", GetType(String))
        row = dt.NewRow()
        row("ID") = 0
        row("Description") = "No"
        dt.Rows.Add(row)
        dt.AcceptChanges()
        row = dt.NewRow()
        row("ID") = 1
        row("Description") = "Yes"
        dt.Rows.Add(row)
        dt.AcceptChanges()
        Me.m_labTestPreloggedUtil.ComboDryMassRating = dt

        ' mill by product
        Dim q5 = From c In db.Ref_Sugar_MillByProducts Order By c.Sugar_MillByProductID
        ' This reuses list0, replacing the district list with a list of the same ID/Description
        ' shape.
        list0 = (From x In q5 Select New With {.ID = x.Sugar_MillByProductID, .Description = x.Description}).ToList

        ' Select recent value
        If Me.m_labTestPreloggedUtil.LabTestPrelogged.MillByProductID IsNot Nothing Then
            id = CInt(Me.m_labTestPreloggedUtil.LabTestPrelogged.MillByProductID)
        Else
            id = 0
        End If

        ' residue applied
        dt = New DataTable
        dt.Columns.Add("ID", GetType(Integer))
        dt.Columns.Add("Description", GetType(String))
        row = dt.NewRow()
        row("ID") = 0
        row("Description") = "[Select]"
        dt.Rows.Add(row)
        dt.AcceptChanges()
        row = dt.NewRow()
        row("ID") = 100
        row("Description") = "< 100"
        dt.Rows.Add(row)
        dt.AcceptChanges()
        row = dt.NewRow()
        row("ID") = 200
        row("Description") = "100 - 200"
        dt.Rows.Add(row)
        dt.AcceptChanges()
        row = dt.NewRow()
        row("ID") = 300
        row("Description") = "200 - 300"
        dt.Rows.Add(row)
        dt.AcceptChanges()

        ' Only the presence of a by-product is checked, so a stored ID of 0 still enables the
        ' application rate.
        If Me.m_labTestPreloggedUtil.LabTestPrelogged.MillByProductID IsNot Nothing Then
            enableAppRate(True)
        Else
            enableAppRate(False)
        End If

        LoadSugarPaddocks()
        End Using
    End Sub

#End Region

End Class
