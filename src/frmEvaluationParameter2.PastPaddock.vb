' Fills the past-paddock and manure part of this form and works out a harvest index.
' displayPastPaddockDetails takes three past-paddock crop IDs and four sets of manure type,
' application and rate from one source. That source is either saved settings, when the evaluation
' ID matches one of two stored IDs, or the item's grain or cotton data. It hands each ID to
' LoadCombo, which asks m_dataUtil to fill the combo from a reference table and select that ID.
' getHarvestIndex looks up nitrogen efficiency for m_location and the entered target protein,
' writes the uptake efficiency and harvest index boxes, and returns the looked-up index as a
' percentage.
Imports SoilMate.Data

Partial Public Class frmEvaluationParameter2
    Inherits Form

    Private Sub displayPastPaddockDetails()


        ' All locals start as Nothing, so any value that no source supplies leaves its combo with
        ' no selection and its rate box empty.
        Dim PastPaddockCropID As Nullable(Of Integer) = Nothing
        Dim PUM2PastPaddockCropID As Nullable(Of Integer) = Nothing
        Dim PUM3PastPaddockCropID As Nullable(Of Integer) = Nothing

        Dim PUM1ManureTypeID As Nullable(Of Integer) = Nothing
        Dim PUM1ManureApplicationID As Nullable(Of Integer) = Nothing
        Dim PUM1ManureRate As Nullable(Of Double) = Nothing

        Dim PUM2ManureTypeID As Nullable(Of Integer) = Nothing
        Dim PUM2ManureApplicationID As Nullable(Of Integer) = Nothing
        Dim PUM2ManureRate As Nullable(Of Double) = Nothing

        Dim PUM3ManureTypeID As Nullable(Of Integer) = Nothing
        Dim PUM3ManureApplicationID As Nullable(Of Integer) = Nothing
        Dim PUM3ManureRate As Nullable(Of Double) = Nothing

        Dim PUM4ManureTypeID As Nullable(Of Integer) = Nothing
        Dim PUM4ManureApplicationID As Nullable(Of Integer) = Nothing
        Dim PUM4ManureRate As Nullable(Of Double) = Nothing


        ' Saved settings are read only when the item has no grain, cotton or sugarcane data. An
        ' item with only sugarcane data takes the Else path but matches neither inner branch, so
        ' every value stays Nothing.
        If mPOItem.GrainData Is Nothing And _
           mPOItem.CottonData Is Nothing And _
           mPOItem.SugarcaneData Is Nothing Then   'Grain Cotton

            'I MUST be testing this configuration of the wizard :-)

            Dim configurationForTest1New, configurationForTest2 As Nullable(Of Integer)
            configurationForTest1New = Nothing
            configurationForTest2 = Nothing
            ' Converting a missing setting ("") or a non-numeric one to Integer throws. Each catch
            ' leaves that ID as Nothing instead of failing the screen.
            Try
                configurationForTest1New = GetSetting(ApplicationTitle(), "newSampleDetail", "Evaluation")
            Catch ex As Exception
            End Try
            Try
                configurationForTest2 = GetSetting(ApplicationTitle(), "frmDetailLabTestPrelogged2", "EvaluationID")
            Catch ex As Exception

            End Try


            ' Comparing with a Nothing ID gives Nothing, which If treats as False, so a missing or
            ' unreadable stored ID never matches. The saved values load only when m_evaluationID
            ' equals one of the two stored IDs.
            If ((m_evaluationID = configurationForTest1New) OrElse (m_evaluationID = configurationForTest2)) Then
                ' Each key is read twice. The first read, with default "", tests whether the key
                ' exists, so an absent key is never converted and its local stays Nothing. All
                ' keys sit under this form's Name.
                If (GetSetting(ApplicationTitle(), Me.Name, "PUm1PastPaddockCropID", "") <> "") Then PastPaddockCropID = GetSetting(ApplicationTitle(), Me.Name, "PUm1PastPaddockCropID", "")
                If (GetSetting(ApplicationTitle(), Me.Name, "PUm2PastPaddockCropID", "") <> "") Then PUM2PastPaddockCropID = GetSetting(ApplicationTitle(), Me.Name, "PUm2PastPaddockCropID", "")
                If (GetSetting(ApplicationTitle(), Me.Name, "PUm3PastPaddockCropID", "") <> "") Then PUM3PastPaddockCropID = GetSetting(ApplicationTitle(), Me.Name, "PUm3PastPaddockCropID", "")

                If (GetSetting(ApplicationTitle(), Me.Name, "PUm1ManureTypeID", "") <> "") Then PUM1ManureTypeID = GetSetting(ApplicationTitle(), Me.Name, "PUm1ManureTypeID", "")
                If (GetSetting(ApplicationTitle(), Me.Name, "PUm1ManureApplicationID", "") <> "") Then PUM1ManureApplicationID = GetSetting(ApplicationTitle(), Me.Name, "PUm1ManureApplicationID", "")
                If (GetSetting(ApplicationTitle(), Me.Name, "PUm1ManureRate", "") <> "") Then PUM1ManureRate = GetSetting(ApplicationTitle(), Me.Name, "PUm1ManureRate", "")

                If (GetSetting(ApplicationTitle(), Me.Name, "PUm2ManureTypeID", "") <> "") Then PUM2ManureTypeID = GetSetting(ApplicationTitle(), Me.Name, "PUm2ManureTypeID", "")
                If (GetSetting(ApplicationTitle(), Me.Name, "PUm2ManureApplicationID", "") <> "") Then PUM2ManureApplicationID = GetSetting(ApplicationTitle(), Me.Name, "PUm2ManureApplicationID", "")
                If (GetSetting(ApplicationTitle(), Me.Name, "PUm2ManureRate", "") <> "") Then PUM2ManureRate = GetSetting(ApplicationTitle(), Me.Name, "PUm2ManureRate", "")

                If (GetSetting(ApplicationTitle(), Me.Name, "PUm3ManureTypeID", "") <> "") Then PUM3ManureTypeID = GetSetting(ApplicationTitle(), Me.Name, "PUm3ManureTypeID", "")
                If (GetSetting(ApplicationTitle(), Me.Name, "PUm3ManureApplicationID", "") <> "") Then PUM3ManureApplicationID = GetSetting(ApplicationTitle(), Me.Name, "PUm3ManureApplicationID", "")
                If (GetSetting(ApplicationTitle(), Me.Name, "PUm3ManureRate", "") <> "") Then PUM3ManureRate = GetSetting(ApplicationTitle(), Me.Name, "PUm3ManureRate", "")

                If (GetSetting(ApplicationTitle(), Me.Name, "PUm4ManureTypeID", "") <> "") Then PUM4ManureTypeID = GetSetting(ApplicationTitle(), Me.Name, "PUm4ManureTypeID", "")
                If (GetSetting(ApplicationTitle(), Me.Name, "PUm4ManureApplicationID", "") <> "") Then PUM4ManureApplicationID = GetSetting(ApplicationTitle(), Me.Name, "PUm4ManureApplicationID", "")
                If (GetSetting(ApplicationTitle(), Me.Name, "PUm4ManureRate", "") <> "") Then PUM4ManureRate = GetSetting(ApplicationTitle(), Me.Name, "PUm4ManureRate", "")
            End If

        Else

            ' Grain data is the only source of past-paddock crop IDs, so for a cotton item the
            ' three crop combos get Nothing.
            If mPOItem.GrainData IsNot Nothing Then
                PastPaddockCropID = mPOItem.GrainData.PUM1PastPaddockCropID
                PUM2PastPaddockCropID = mPOItem.GrainData.PUM2PastPaddockCropID
                PUM3PastPaddockCropID = mPOItem.GrainData.PUM3PastPaddockCropID
            End If

            ' Grain takes precedence: when an item has both grain and cotton data, the manure
            ' values come from grain alone.
            If mPOItem.GrainData IsNot Nothing Then
                PUM1ManureTypeID = mPOItem.GrainData.PUM1ManureTypeID
                PUM1ManureApplicationID = mPOItem.GrainData.PUM1ManureApplicationID
                PUM1ManureRate = mPOItem.GrainData.PUM1ManureRate

                PUM2ManureTypeID = mPOItem.GrainData.PUM2ManureTypeID
                PUM2ManureApplicationID = mPOItem.GrainData.PUM2ManureApplicationID

                PUM2ManureRate = mPOItem.GrainData.PUM2ManureRate

                PUM3ManureTypeID = mPOItem.GrainData.PUM3ManureTypeID
                PUM3ManureApplicationID = mPOItem.GrainData.PUM3ManureApplicationID

                PUM3ManureRate = mPOItem.GrainData.PUM3ManureRate

                PUM4ManureTypeID = mPOItem.GrainData.PUM4ManureTypeID
                PUM4ManureApplicationID = mPOItem.GrainData.PUM4ManureApplicationID

                PUM4ManureRate = mPOItem.GrainData.PUM4ManureRate

            ElseIf mPOItem.CottonData IsNot Nothing Then
                ' Reached only when there is no grain data but there is cotton data. It fills all
                ' four manure sets but no crop IDs.
                PUM1ManureTypeID = mPOItem.CottonData.PUM1ManureTypeID
                PUM1ManureApplicationID = mPOItem.CottonData.PUM1ManureApplicationID

                PUM1ManureRate = mPOItem.CottonData.PUM1ManureRate

                PUM2ManureTypeID = mPOItem.CottonData.PUM2ManureTypeID
                PUM2ManureApplicationID = mPOItem.CottonData.PUM2ManureApplicationID

                PUM2ManureRate = mPOItem.CottonData.PUM2ManureRate

                PUM3ManureTypeID = mPOItem.CottonData.PUM3ManureTypeID
                PUM3ManureApplicationID = mPOItem.CottonData.PUM3ManureApplicationID

                PUM3ManureRate = mPOItem.CottonData.PUM3ManureRate

                PUM4ManureTypeID = mPOItem.CottonData.PUM4ManureTypeID
                PUM4ManureApplicationID = mPOItem.CottonData.PUM4ManureApplicationID

                PUM4ManureRate = mPOItem.CottonData.PUM4ManureRate


            End If

        End If


        ' The three crop combos share one reference table, and the manure combos share
        ' Ref_ManureType and Ref_ManureApplication. Each combo is still filled by its own call.
        LoadCombo(Me.combo_PUm1PastPaddockCropID, "Ref_PastPaddockCrop", PastPaddockCropID)
        LoadCombo(Me.combo_PUm2PastPaddockCropID, "Ref_PastPaddockCrop", PUM2PastPaddockCropID)
        LoadCombo(Me.combo_PUm3PastPaddockCropID, "Ref_PastPaddockCrop", PUM3PastPaddockCropID)

        LoadCombo(Me.combo_PUm1ManureTypeID, "Ref_ManureType", PUM1ManureTypeID)
        LoadCombo(Me.combo_PUm1ManureApplicationID, "Ref_ManureApplication", PUM1ManureApplicationID)
        ' A missing rate shows as an empty box. Otherwise CStr formats the Double in the current
        ' culture, so 2.5 may show as 2,5.
        Me.text_PUm1ManureRate.Text = If(PUM1ManureRate Is Nothing, "", CStr(PUM1ManureRate.Value))


        LoadCombo(Me.combo_PUm2ManureTypeID, "Ref_ManureType", PUM2ManureTypeID)
        LoadCombo(Me.combo_PUm2ManureApplicationID, "Ref_ManureApplication", PUM2ManureApplicationID)
        Me.text_PUm2ManureRate.Text = If(PUM2ManureRate Is Nothing, "", CStr(PUM2ManureRate.Value))

        LoadCombo(Me.combo_PUm3ManureTypeID, "Ref_ManureType", PUM3ManureTypeID)
        LoadCombo(Me.combo_PUm3ManureApplicationID, "Ref_ManureApplication", PUM3ManureApplicationID)
        Me.text_PUm3ManureRate.Text = If(PUM3ManureRate Is Nothing, "", CStr(PUM3ManureRate.Value))

        LoadCombo(Me.combo_PUm4ManureTypeID, "Ref_ManureType", PUM4ManureTypeID)
        LoadCombo(Me.combo_PUm4ManureApplicationID, "Ref_ManureApplication", PUM4ManureApplicationID)
        Me.text_PUm4ManureRate.Text = If(PUM4ManureRate Is Nothing, "", CStr(PUM4ManureRate.Value))

    End Sub

    ''' <summary>
    ''' Fills the combo through m_dataUtil, sorted ascending on Description, and selects SelectedID.
    ''' On failure it shows a warning naming the control, the table and m_dataUtil.lastError, then
    ''' carries on.
    ''' </summary>
    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal SelectedID As Object)
        If Not m_dataUtil.populateCombo(Combo, Table, "Description", SortSequences.Ascending, SelectedID, True) Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbNewLine & m_dataUtil.lastError, modMain.ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Same as the overload above, but sorts on a column the caller chooses instead of Description.
    ''' </summary>
    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal SelectedID As Object, ByVal OrderByCol As String)
        If Not m_dataUtil.populateCombo(Combo, Table, OrderByCol, SortSequences.Ascending, SelectedID, True) Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbNewLine & m_dataUtil.lastError, modMain.ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Fills the combo only from rows where WhereCol equals WhereID, taking values from ColID and
    ''' display text from ColDisp. Its last flag is False where the other overloads pass True.
    ''' </summary>
    Private Sub LoadComboPlus(ByVal Combo As ComboBox, ByVal Table As String, ByVal SelectedID As Object, ByVal WhereCol As String, ByVal WhereID As Long, ByVal ColID As String, ByVal ColDisp As String)
        If Not m_dataUtil.populateCombo(Combo, Table, WhereCol, WhereID, ColID, ColDisp, "", SortSequences.Ascending, SelectedID, False) Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbNewLine & m_dataUtil.lastError, modMain.ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub



    ''' <summary>
    ''' Returns Nothing unless the target protein box holds a number and the lookup finds a row.
    ''' text_HarvestIndex is set on every call, but text_UptakeEfficiency only when a row is found.
    ''' </summary>
    Public Function getHarvestIndex(ByVal myHI As String) As Nullable(Of Double)
        Dim returnvalue As Nullable(Of Double) = Nothing

        Dim sql As String = ""

        If text_GrainTargetProtein.Text <> "" And IsNumeric(text_GrainTargetProtein.Text) Then

            ' Top 1 with ORDER BY GrainProtein picks the row with the smallest GrainProtein at or
            ' above the target. For example, rows at 10, 11.5 and 13 with a target of 11 give the
            ' 11.5 row, and a target above every row gives no row.
            sql = "SELECT Top 1 * FROM CropLocationNEfficency"
            sql = sql & " WHERE CropLocationID = " & m_location.ID
            ' Invariant culture keeps a '.' decimal separator in the SQL whatever the user's
            ' locale, so 11,5 typed in a comma locale still reaches the query as 11.5.
            sql = sql & " AND  GrainProtein >= " & CDbl(text_GrainTargetProtein.Text).ToString(System.Globalization.CultureInfo.InvariantCulture)
            sql = sql & " ORDER BY GrainProtein"

            Dim resultTable As DataTable = m_dataUtil.getData(sql)

            ' A Nothing table and an empty table both leave returnvalue as Nothing and
            ' text_UptakeEfficiency unchanged.
            If resultTable Is Nothing Then
                returnvalue = Nothing
            ElseIf resultTable.Rows.Count = 1 Then

                Dim resultRow As DataRow = resultTable.Rows(0)

                ' NHarvestIndex is read as a fraction and returned as a percentage, so 0.7 becomes
                ' 70.
                returnvalue = (CDbl(resultRow("NHarvestIndex")) * 100)

                ' Uptake efficiency is NFertUseEfficency times NHarvestIndex as a whole
                ' percentage: 0.5 × 0.7 × 100 = 35. Math.Round by default rounds halves to even,
                ' so 34.5 shows as 34.
                text_UptakeEfficiency.Text = Math.Round(resultRow("NFertUseEfficency") * resultRow("NHarvestIndex") * 100, 0) ' N UseEfficency

            End If

        End If

        Dim CropType As Nullable(Of Integer) = Nothing
        ' The crop type comes from the crop referenced by the evaluation whose ID is
        ' m_evaluationID, queried through _smDB.
        CropType = (From x In _smDB.Evaluations Where x.EvaluationID = m_evaluationID Select x.Ref_Crop.CropTypeID).FirstOrDefault()

        ' Winter cereals get a fixed harvest index of 45 and legume, oilseed and fibre crops get
        ' 30. Any other type, or a Nothing crop type (a comparison with Nothing counts as False),
        ' shows myHI. This box is set apart from the protein lookup and the returned value.
        If CropType = Recommendation.CropTypes.Winter_Cereal Then
            text_HarvestIndex.Text = 45
        ElseIf CropType = Recommendation.CropTypes.Legume_Oilseeds_Fibres Then
            text_HarvestIndex.Text = 30
        Else
            text_HarvestIndex.Text = myHI
        End If


        ' The caller gets the looked-up index percentage, which can differ from what
        ' text_HarvestIndex now shows.
        Return returnvalue
    End Function

End Class
