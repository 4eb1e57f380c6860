' Helpers that fill the sugarcane evaluation form's paddock list, model grid and combo boxes.
' ResetListPaddocks offers the paddocks of the chosen farm, or of the farm owning the evaluation's
' management zone. It leaves out the evaluation's own paddock and those already picked, and
' enables the select button only when something remains. displayEvalModelProperties loads the
' scenario's sugarcane model once, then writes its properties into grdModel, merging the plant and
' ratoon variants of one metric into a single row with one column per crop stage. LoadCombo and
' PopulateSugarCombo fill combo boxes, the latter putting a zero-ID prompt row first.
Imports System
Imports System.Type
Imports System.Data
Imports System.Data.DataRow
Imports System.Data.DataTable
Imports System.Collections
Imports C1.Win.C1FlexGrid
Imports SoilMate.Reports
Imports SoilMate.LookupTable
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class frmEvalModelSMSugar
    Inherits System.Windows.Forms.Form

    Private Sub ResetListPaddocks()
        ' Populate Paddock list box if there is at least one available.
        Dim dc As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)
        Dim farmID As Integer

        lbxPaddocks.Items.Clear()

        farmID = 0
        If cboFarm.SelectedItem IsNot Nothing Then
            ' The farm ID is taken from the first field of the selected combo item.
            farmID = CInt(cboFarm.SelectedItem(0))
        Else
            ' With no farm chosen, the farm owning the evaluation's management zone is used;
            ' FirstOrDefault yields 0 when no zone matches, which lists no paddocks.
            farmID = (From x In dc.ManagementZones
                      Where x.ManagementZoneID = m_localRecommendationEvaluation.PaddockSection.ManagementZoneID
                      Select paddockFarmID = x.Paddock.Farm.FarmID).FirstOrDefault()
        End If

        ' Find the paddocks with the valid farmID but not currently selected.
        Dim selectedPaddocks As New System.Collections.Generic.List(Of Integer)()
        ' Already selected items are collected by value so the query below can exclude them.
        For Each li In lbxSelectedPaddocks.Items
            selectedPaddocks.Add(li.value)
        Next

        ' The subquery drops the evaluation's own paddock. Distinct removes repeated ID and name
        ' pairs. The shown name appends the farm name, e.g. paddock "Block A" on farm "Home" shows
        ' as "Block A(Home)".
        Dim query = (From x In dc.Paddocks Where x.FarmID = farmID And x.PaddockID <> (From y In dc.ManagementZones Where y.ManagementZoneID = m_localRecommendationEvaluation.PaddockSection.ManagementZoneID Select y.PaddockID).FirstOrDefault() And Not selectedPaddocks.Contains(x.PaddockID) Select New With {x.PaddockID, .PaddockName = x.PaddockName & "(" & x.Farm.FarmName & ")"}).Distinct().ToList()

        If query.Count > 0 Then
            For Each obj In query
                Dim item As New Data.ValueAndText(obj.PaddockID, obj.PaddockName)
                lbxPaddocks.Items.Add(item)
            Next
        End If

        ' The select button is only usable while there is at least one paddock to move.
        If lbxPaddocks.Items.Count <= 0 Then
            button_SelectPaddock.Enabled = False
        Else
            button_SelectPaddock.Enabled = True
        End If
    End Sub
    Private Function getCommonPropertyName(ByVal myPropertyName As String) As String
        ' This function removes the ratoon number in metric description.
        ' E.g. # harvested tonnes (Plant) -> # harvested tonnes
        Dim myCommonPropertyName As String = ""
        ' Suffixes are removed together with their leading space, e.g. "Yield (1st Ratoon)"
        ' becomes "Yield", so all crop stages of one metric share a name.
        myCommonPropertyName = Replace(myPropertyName, " (Plant)", "")
        myCommonPropertyName = Replace(myCommonPropertyName, " (1st Ratoon)", "")
        myCommonPropertyName = Replace(myCommonPropertyName, " (2nd Ratoon)", "")
        myCommonPropertyName = Replace(myCommonPropertyName, " (3rd Ratoon)", "")
        myCommonPropertyName = Replace(myCommonPropertyName, " (4th Ratoon)", "")

        Return myCommonPropertyName
    End Function

    Private Sub displayEvalModelProperties()
        ' This sub routine loads sugarcane EvalModelProperty to grdModel
        Dim myPreviousPropertyName As String = ""
        Dim myCurrentPropertyName As String = ""

        Try
            ' If EvaluationModelSMSugarcane has not been instantiated, takes the scenario's model
            ' (loaded with its results), the one that recalculate updates.
            If m_evaluationModelSMSugarcane Is Nothing Then
                ' The model is cached in the field, so later calls reuse it rather than reloading
                ' it.
                m_evaluationModelSMSugarcane = m_localRecommendationEvaluation.Item(m_scenario).loadEvaluationModel(Recommendation.EvalModels.SoilMate_Sugarcane)
            End If

            ' Get evaluation results
            Dim myEvaluatioModelSMSugarcaneProperties = m_evaluationModelSMSugarcane.getProperties

            ' The grid is sized for one row per property; when variants merge into one row, the
            ' trailing rows stay blank.
            grdModel.Rows.Count = grdModel.Rows.Fixed + myEvaluatioModelSMSugarcaneProperties.Count

            Dim myIndex As Integer = grdModel.Rows.Fixed 'cursor row
            For Each myProp In myEvaluatioModelSMSugarcaneProperties
                myCurrentPropertyName = getCommonPropertyName(myProp.Property)

                ' The cursor moves down only when the common name changes, and never for the first
                ' property. For "Yield (Plant)", "Yield (1st Ratoon)", "Cost", both yields fill
                ' the first data row and "Cost" fills the next. This relies on variants arriving
                ' next to each other.
                If ((myCurrentPropertyName <> myPreviousPropertyName) And (myPreviousPropertyName <> "")) Then myIndex += 1

                grdModel(myIndex, "Property") = myCurrentPropertyName
                grdModel(myIndex, "Units") = myProp.Units

                ' The lower-cased suffix picks the column; a property with no stage suffix goes to
                ' "Value" like the plant crop. A null value leaves the cell untouched.
                If myProp.Property.ToLower.Contains("(plant)") Then
                    If Not (myProp.Value Is Nothing) Then grdModel(myIndex, "Value") = myProp.Value
                ElseIf myProp.Property.ToLower.Contains("(1st ratoon)") Then
                    If Not (myProp.Value Is Nothing) Then grdModel(myIndex, "ratoon1") = myProp.Value
                ElseIf myProp.Property.ToLower.Contains("(2nd ratoon)") Then
                    If Not (myProp.Value Is Nothing) Then grdModel(myIndex, "ratoon2") = myProp.Value
                ElseIf myProp.Property.ToLower.Contains("(3rd ratoon)") Then
                    If Not (myProp.Value Is Nothing) Then grdModel(myIndex, "ratoon3") = myProp.Value
                ElseIf myProp.Property.ToLower.Contains("(4th ratoon)") Then
                    If Not (myProp.Value Is Nothing) Then grdModel(myIndex, "ratoon4") = myProp.Value
                Else
                    If Not (myProp.Value Is Nothing) Then grdModel(myIndex, "Value") = myProp.Value
                End If

                If myPreviousPropertyName <> myCurrentPropertyName Then myPreviousPropertyName = myCurrentPropertyName

            Next
        Catch ex As Exception
            ' The current common name is shown to identify which property failed.
            MsgBox("Error obtaining Sugarcane model property (" & myCurrentPropertyName & ") : " & ex.Message, MsgBoxStyle.Critical, "Sugarcane")
        End Try

    End Sub
    Private Sub LoadCombo(ByVal Combo As System.Windows.Forms.ComboBox, ByVal Table As String, ByVal SelectedID As Object)
        ' The combo is filled from the table's Description column in ascending order, with
        ' SelectedID preselected; on failure, the helper's last error is shown.
        If Not (m_dataUtil.populateCombo(Combo, Table, "Description", Data.SortSequences.Ascending, SelectedID, True)) Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbNewLine & m_dataUtil.lastError, modMain.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub
    Private Sub PopulateSugarCombo(ByVal _myDataSource As Object, ByVal _myCombo As ComboBox, ByVal _myDefault As Integer, Optional ByVal DefaultText As String = "[Select]")
        Dim dt As New System.Data.DataTable
        Dim dr As DataRow

        '' add the key column
        dt.Columns.Add("ID", GetType(Integer))
        '' add the display column
        dt.Columns.Add("Description", GetType(String))

        ' Items are read late-bound, so each one must expose ID and Description members.
        For Each obj In _myDataSource
            dr = dt.NewRow()
            dr("ID") = obj.ID
            dr("Description") = obj.Description
            dt.Rows.Add(dr)
            dt.AcceptChanges()
        Next

        dr = dt.NewRow()
        dr("ID") = 0
        dr("Description") = DefaultText
        ' The prompt row is inserted at position 0 with ID 0, so it heads the list, and a default
        ' of 0 selects it.
        dt.Rows.InsertAt(dr, 0)
        dt.AcceptChanges()

        _myCombo.DataSource = dt
        _myCombo.DisplayMember = "Description"
        _myCombo.ValueMember = "ID"
        ' The default is set after DataSource and ValueMember, so it is matched against the ID
        ' column.
        _myCombo.SelectedValue = _myDefault

    End Sub

End Class
