' Fills the past paddock section of the evaluation form and works out a harvest index. For a new
' sample, displayPastPaddockDetails takes three past crops and four manure rows from per-user
' registry settings, and for an existing sample from the prelogged lab test record. It passes
' every combo through LoadCombo, which delegates to m_dataUtil.populateCombo and warns if that
' fails. getHarvestIndex looks up a nitrogen efficiency row for m_location and the target grain
' protein, updates the uptake efficiency box, and sets the harvest index box from the crop type of
' m_evaluationID.
Imports SoilMate.LabTest
Imports SoilMate.Data
Imports System.Data.Linq.SqlClient
Imports System.Data.Linq
Imports SoilMate.Linq
Imports SoilMate.Enums

Partial Public Class frmEvaluationParameter
    Inherits System.Windows.Forms.Form

#Region "Pasture/Paddock Details"

    ''' <summary>
    ''' Fills the three past paddock crops and four manure rows. A new sample gets saved user
    ''' settings, but only when its evaluation matches the one last saved. An existing sample gets
    ''' its stored values. Any value left Nothing leaves its combo unselected or its text box empty.
    ''' </summary>
    Private Sub displayPastPaddockDetails()
        ' Paddock Num 1
        ' Paddock Num 2
        ' Paddock Num 3
        Dim pPUm1PastPaddockCropID? As Integer = Nothing
        Dim pPUm2PastPaddockCropID? As Integer = Nothing
        Dim pPUm3PastPaddockCropID? As Integer = Nothing

        ' Each manure row holds a type, an application method and a rate; the rate is a Double?
        ' because it goes to a text box rather than a combo.
        Dim pPUm1ManureTypeID? As Integer = Nothing
        Dim pPUm1ManureApplicationID? As Integer = Nothing
        Dim pPUm1ManureRate As Double? = Nothing

        Dim pPUm2ManureTypeID? As Integer = Nothing
        Dim pPUm2ManureApplicationID? As Integer = Nothing
        Dim pPUm2ManureRate As Double? = Nothing
        Dim pPUm3ManureTypeID? As Integer = Nothing
        Dim pPUm3ManureApplicationID? As Integer = Nothing
        Dim pPUm3ManureRate As Double? = Nothing
        Dim pPUm4ManureTypeID? As Integer = Nothing
        Dim pPUm4ManureApplicationID? As Integer = Nothing
        Dim pPUm4ManureRate As Double? = Nothing


        ' First time for a new sample, load from settings
        If (m_labTestPreloggedUtil.LabTestPrelogged.EditMode = EditModes.Add) Then

            ' If either setting is missing or not an integer, CInt throws and the catch leaves the
            ' value Nothing. Each read has its own Try, so a failure on the first does not skip the second.
            ' Comparing an Integer with Nothing is not True, so with no usable setting nothing is
            ' loaded and every field starts empty.
            Dim newSamLastEvaluationID? As Integer = Nothing
            Dim lastEvaluationID? As Integer = Nothing
            Try
                newSamLastEvaluationID = CInt(GetSetting(ApplicationTitle(), "newSampleDetail", "Evaluation", ""))
            Catch ex As Exception
            End Try
            Try
                lastEvaluationID = CInt(GetSetting(ApplicationTitle(), "frmDetailLabTestPrelogged2", "EvaluationID", ""))
            Catch ex As Exception
            End Try

            ' Is this the first loading of the form or have we changed samples?
            If (m_evaluationID = newSamLastEvaluationID) OrElse (m_evaluationID = lastEvaluationID) Then
                ' Each setting is read twice, once to test for an empty string and once to convert
                ' it; an empty string means the key was never saved, so the value stays Nothing.
                ' Keys sit under Me.Name, so every copy of this form shares them.
                If GetSetting(ApplicationTitle(), Me.Name, "PUm1PastPaddockCropID", "") <> "" Then pPUm1PastPaddockCropID = CInt(GetSetting(ApplicationTitle(), Me.Name, "PUm1PastPaddockCropID", ""))
                If GetSetting(ApplicationTitle(), Me.Name, "PUm2PastPaddockCropID", "") <> "" Then pPUm2PastPaddockCropID = CInt(GetSetting(ApplicationTitle(), Me.Name, "PUm2PastPaddockCropID", ""))
                If GetSetting(ApplicationTitle(), Me.Name, "PUm3PastPaddockCropID", "") <> "" Then pPUm3PastPaddockCropID = CInt(GetSetting(ApplicationTitle(), Me.Name, "PUm3PastPaddockCropID", ""))

                If GetSetting(ApplicationTitle(), Me.Name, "PUm1ManureTypeID", "") <> "" Then pPUm1ManureTypeID = CInt(GetSetting(ApplicationTitle(), Me.Name, "PUm1ManureTypeID", ""))
                If GetSetting(ApplicationTitle(), Me.Name, "PUm1ManureApplicationID", "") <> "" Then pPUm1ManureApplicationID = CInt(GetSetting(ApplicationTitle(), Me.Name, "PUm1ManureApplicationID", ""))
                ' CDbl parses with the current culture, so a rate saved as text is read back the
                ' way the user's locale writes numbers.
                If GetSetting(ApplicationTitle(), Me.Name, "PUm1ManureRate", "") <> "" Then pPUm1ManureRate = CDbl(GetSetting(ApplicationTitle(), Me.Name, "PUm1ManureRate", ""))
                If GetSetting(ApplicationTitle(), Me.Name, "PUm2ManureTypeID", "") <> "" Then pPUm2ManureTypeID = CInt(GetSetting(ApplicationTitle(), Me.Name, "PUm2ManureTypeID", ""))
                If GetSetting(ApplicationTitle(), Me.Name, "PUm2ManureApplicationID", "") <> "" Then pPUm2ManureApplicationID = CInt(GetSetting(ApplicationTitle(), Me.Name, "PUm2ManureApplicationID", ""))
                If GetSetting(ApplicationTitle(), Me.Name, "PUm2ManureRate", "") <> "" Then pPUm2ManureRate = CDbl(GetSetting(ApplicationTitle(), Me.Name, "PUm2ManureRate", ""))
                If GetSetting(ApplicationTitle(), Me.Name, "PUm3ManureTypeID", "") <> "" Then pPUm3ManureTypeID = CInt(GetSetting(ApplicationTitle(), Me.Name, "PUm3ManureTypeID", ""))
                If GetSetting(ApplicationTitle(), Me.Name, "PUm3ManureApplicationID", "") <> "" Then pPUm3ManureApplicationID = CInt(GetSetting(ApplicationTitle(), Me.Name, "PUm3ManureApplicationID", ""))
                If GetSetting(ApplicationTitle(), Me.Name, "PUm3ManureRate", "") <> "" Then pPUm3ManureRate = CDbl(GetSetting(ApplicationTitle(), Me.Name, "PUm3ManureRate", ""))
                If GetSetting(ApplicationTitle(), Me.Name, "PUm4ManureTypeID", "") <> "" Then pPUm4ManureTypeID = CInt(GetSetting(ApplicationTitle(), Me.Name, "PUm4ManureTypeID", ""))
                If GetSetting(ApplicationTitle(), Me.Name, "PUm4ManureApplicationID", "") <> "" Then pPUm4ManureApplicationID = CInt(GetSetting(ApplicationTitle(), Me.Name, "PUm4ManureApplicationID", ""))
                If GetSetting(ApplicationTitle(), Me.Name, "PUm4ManureRate", "") <> "" Then pPUm4ManureRate = CDbl(GetSetting(ApplicationTitle(), Me.Name, "PUm4ManureRate", ""))

            End If

        Else
            ' Load from Database for existing sample
            With m_labTestPreloggedUtil.LabTestPrelogged
                ' Nullable columns are copied as they are, so a value missing in the database
                ' reaches LoadCombo as Nothing and leaves that combo unselected.
                pPUm1PastPaddockCropID = .PUm1PastPaddockCropID
                pPUm2PastPaddockCropID = .PUm2PastPaddockCropID
                pPUm3PastPaddockCropID = .PUm3PastPaddockCropID
                pPUm1ManureTypeID = .PUm1ManureTypeID
                pPUm1ManureApplicationID = .PUm1ManureApplicationID
                ' A missing stored rate stays Nothing through this conversion, so the text box
                ' below ends up empty rather than showing 0.
                pPUm1ManureRate = CType(.PUm1ManureRate, Double?)
                pPUm2ManureTypeID = .PUm2ManureTypeID
                pPUm2ManureApplicationID = .PUm2ManureApplicationID
                pPUm2ManureRate = CType(.PUm2ManureRate, Double?)
                pPUm3ManureTypeID = .PUm3ManureTypeID
                pPUm3ManureApplicationID = .PUm3ManureApplicationID
                pPUm3ManureRate = CType(.PUm3ManureRate, Double?)
                pPUm4ManureTypeID = .PUm4ManureTypeID
                pPUm4ManureApplicationID = .PUm4ManureApplicationID
                pPUm4ManureRate = CType(.PUm4ManureRate, Double?)

            End With
        End If

        ' All three past crop combos use the same reference table; the Integer? is passed to an
        ' Object parameter, so Nothing arrives as Nothing.
        LoadCombo(combo_PUm1PastPaddockCropID, "Ref_PastPaddockCrop", pPUm1PastPaddockCropID)
        LoadCombo(combo_PUm2PastPaddockCropID, "Ref_PastPaddockCrop", pPUm2PastPaddockCropID)
        LoadCombo(combo_PUm3PastPaddockCropID, "Ref_PastPaddockCrop", pPUm3PastPaddockCropID)

        LoadCombo(combo_PUm1ManureTypeID, "Ref_ManureType", pPUm1ManureTypeID)
        LoadCombo(combo_PUm1ManureApplicationID, "Ref_ManureApplication", pPUm1ManureApplicationID)
        ' The two-argument If returns the rate when it has a value, else ""; a rate of 2.5 is
        ' shown in the current culture's number format.
        text_PUm1ManureRate.Text = If(pPUm1ManureRate, "")
        LoadCombo(combo_PUm2ManureTypeID, "Ref_ManureType", pPUm2ManureTypeID)
        LoadCombo(combo_PUm2ManureApplicationID, "Ref_ManureApplication", pPUm2ManureApplicationID)
        text_PUm2ManureRate.Text = If(pPUm2ManureRate, "")
        LoadCombo(combo_PUm3ManureTypeID, "Ref_ManureType", pPUm3ManureTypeID)
        LoadCombo(combo_PUm3ManureApplicationID, "Ref_ManureApplication", pPUm3ManureApplicationID)
        text_PUm3ManureRate.Text = If(pPUm3ManureRate, "")
        LoadCombo(combo_PUm4ManureTypeID, "Ref_ManureType", pPUm4ManureTypeID)
        LoadCombo(combo_PUm4ManureApplicationID, "Ref_ManureApplication", pPUm4ManureApplicationID)
        text_PUm4ManureRate.Text = If(pPUm4ManureRate, "")

    End Sub

#End Region

    ''' <summary>
    ''' Asks populateCombo for the table sorted ascending by Description with SelectedID
    ''' preselected; if it returns False, shows a warning with m_dataUtil.lastError and carries on,
    ''' so loading the form is never stopped.
    ''' </summary>
    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal SelectedID As Object)
        'Load the combo with the rows of the table ordered by description

        If Not m_dataUtil.populateCombo(Combo, Table, "Description", SortSequences.Ascending, SelectedID, True) Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbNewLine & m_dataUtil.lastError, _
                             ApplicationTitle(), _
                             MessageBoxButtons.OK, _
                             MessageBoxIcon.Warning)
        End If
    End Sub
    ''' <summary>
    ''' Same as the other overload, but the caller chooses the sort column.
    ''' </summary>
    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal SelectedID As Object, ByVal OrderByCol As String)
        'Load the combo with the rows of the table ordered by the given column
        If Not m_dataUtil.populateCombo(Combo, Table, OrderByCol, SortSequences.Ascending, SelectedID, True) Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbNewLine & m_dataUtil.lastError, _
                             ApplicationTitle(), _
                             MessageBoxButtons.OK, _
                             MessageBoxIcon.Warning)
        End If

    End Sub
    ''' <summary>
    ''' Passes the filter column and value, together with the two column names, to the longer
    ''' populateCombo overload; on failure it warns in the same way as LoadCombo.
    ''' </summary>
    Private Sub LoadComboPlus(ByVal Combo As ComboBox, ByVal Table As String, ByVal SelectedID As Object, ByVal WhereCol As String, ByVal WhereID As Long, ByVal ColID As String, ByVal ColDisp As String)
        'Load the combo with the rows of the table filtered by the given column
        If Not m_dataUtil.populateCombo(Combo, Table, WhereCol, WhereID, ColID, ColDisp, "", SortSequences.Ascending, SelectedID, False) Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbNewLine & m_dataUtil.lastError, _
                             ApplicationTitle(), _
                             MessageBoxButtons.OK, _
                             MessageBoxIcon.Warning)
        End If

    End Sub

    ''' <summary>
    ''' Returns NHarvestIndex × 100 from the matching efficiency row, or Nothing when no lookup is
    ''' made or nothing matches. The harvest index text box is set separately from crop type or
    ''' myHI, so the value shown and the value returned can differ.
    ''' </summary>
    Public Function getHarvestIndex(ByVal myHI As String) As Double?
        Dim tcHI As Double? = Nothing
        Dim mySQL As String = ""
        ' The lookup runs only when the target protein is non-empty and numeric and a location is
        ' set; otherwise tcHI stays Nothing and the uptake efficiency box is left as it is.
        If text_GrainTargetProtein.Text <> "" And IsNumeric(text_GrainTargetProtein.Text) AndAlso m_location IsNot Nothing Then

            ' Try with user specified value.
            mySQL = "SELECT Top 1 * FROM CropLocationNEfficency"
            mySQL &= " WHERE CropLocationID = " & m_location.ID
            ' CDbl reads the box in the user's culture, and InvariantCulture then writes it with a
            ' "." decimal point for the SQL; a target of 11,5 on a comma locale becomes 11.5 in
            ' the query.
            mySQL &= " AND  GrainProtein >= " & CDbl(text_GrainTargetProtein.Text).ToString(System.Globalization.CultureInfo.InvariantCulture)
            ' Top 1 with ascending order picks the lowest GrainProtein at or above the target:
            ' with rows at 10, 12 and 14 and a target of 11, the row at 12 is used.
            mySQL &= " ORDER BY GrainProtein"

            Dim locData = m_dataUtil.getData(mySQL)

            ' Both a Nothing result and a table with no rows leave tcHI as Nothing.
            If locData Is Nothing Then
                tcHI = Nothing
            ElseIf locData.Rows.Count = 1 Then
                Dim row As DataRow = locData.Rows(0)
                ' For example, an NHarvestIndex of 0.4 gives 40.
                tcHI = CDbl(row.Item("NHarvestIndex")) * 100
                ' Uptake efficiency is NFertUseEfficency × NHarvestIndex × 100, rounded to a whole
                ' number: 0.5 × 0.4 × 100 = 20. Math.Round uses banker's rounding by default, so
                ' 22.5 becomes 22.
                text_UptakeEfficiency.Text = Math.Round(row.Item("NFertUseEfficency") * row.Item("NHarvestIndex") * 100, 0)  ' NUptakeEfficiency
            End If

        End If

        ' FirstOrDefault gives Nothing when no evaluation matches m_evaluationID; comparing
        ' Nothing below is not True, so the code falls through to myHI.
        Dim cropType As Integer? = _smDB.Evaluations.Where(Function(x) x.EvaluationID = m_evaluationID).Select(Function(x) x.Ref_Crop.CropTypeID).FirstOrDefault()
        If cropType = Recommendation.CropTypes.Winter_Cereal Then
            ' Winter cereals always show 45 and legumes, oilseeds and fibres always show 30,
            ' whatever myHI or the lookup gave.
            text_HarvestIndex.Text = 45
        ElseIf cropType = Recommendation.CropTypes.Legume_Oilseeds_Fibres Then
            text_HarvestIndex.Text = 30
        Else
            text_HarvestIndex.Text = myHI
        End If

        ' The returned value comes only from the efficiency lookup, never from the fixed crop type
        ' values.
        Return tcHI
    End Function

End Class
