' Fills this form's nitrogen transfer efficiency boxes (target, low and high) and its harvest
' index, either by looking them up in the database or by restoring values saved earlier. The
' lookup path first finds the CropLocation row for the evaluation's crop and the sample's
' location. It then reads one CropLocationNEfficency row for each of three protein values. Those
' protein boxes are usually filled by the oil handlers below, which subtract the oil figure from
' 63. The form fields m_tmpHI, m_tmpNTE, m_tmpNTELow and m_tmpNTEHigh carry values between the two
' paths of displayNitrogenEfficienciesDefault.
Partial Public Class frmEvalModelSMNPlanNGrain
    Inherits System.Windows.Forms.Form

    Private Enum GRAIN_CROP_TYPE
        Canola = 6
        WACanola = 252
    End Enum

    ''' <summary>
    ''' When mySetting is False, it clears and locks the harvest index and growth stage, then fills
    ''' the efficiency boxes from the database. When mySetting is True, it restores the saved
    ''' efficiencies, unlocks the harvest index and sets it from the crop type.
    ''' </summary>
    Private Sub displayNitrogenEfficienciesDefault(ByVal mySetting As Boolean)
        Dim mySql As String
        Dim myCropLocationID As Integer
        Dim myDataTable As DataTable, myDataRow As DataRow

        If mySetting = False Then
            text_HarvestIndex.Text = ""
            text_HarvestIndex.Enabled = False
            combo_growthStage.Enabled = False
            ' Without a location, myCropLocationID stays 0 and the efficiency queries below run
            ' with CropLocationID = 0.
            If m_localRecommendationSoilMate.LocationID.HasValue Then
                mySql = "SELECT Top 1 * FROM CropLocation"
                mySql += " WHERE CropID = " & m_localRecommendationEvaluation.Evaluation.CropID
                ' The row for the sample's location comes first; the crop's shared row (no location) is the fallback.
                mySql += " AND (LocationID = " & m_localRecommendationSoilMate.LocationID.Value & " OR LocationID IS NULL) ORDER BY LocationID DESC"
                myDataTable = m_dataUtil.getData(mySql)
                If myDataTable Is Nothing Then
                    MessageBox.Show("Error getting CropLocation - " & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                ElseIf myDataTable.Rows.Count > 1 Then
                    MessageBox.Show("Error getting CropLocation - To many entries ", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ElseIf myDataTable.Rows.Count = 1 Then
                    myDataRow = myDataTable.Rows(0)
                    myCropLocationID = myDataRow("CropLocationID")
                End If
            End If
            ' IsNumeric must pass before CDbl runs on the box's text. If the box is empty or not a
            ' number, the target efficiency keeps its current text.
            If text_TargetProtein.Text <> "" And IsNumeric(text_TargetProtein.Text) Then
                ' Picks the row with the highest GrainProtein that does not exceed the target. For
                ' example, with rows at 10, 11 and 12 and a target of 11.5, it picks the row at
                ' 11. If the target is below every row, nothing is returned and the box is left
                ' unchanged.
                mySql = "SELECT Top 1 * FROM CropLocationNEfficency"
                mySql += " WHERE CropLocationID = " & myCropLocationID
                ' InvariantCulture keeps a decimal point in the SQL number whatever the user's
                ' locale is.
                mySql += " AND  GrainProtein <= " & CDbl(text_TargetProtein.Text).ToString(System.Globalization.CultureInfo.InvariantCulture)
                mySql += " ORDER BY GrainProtein Desc"
                myDataTable = m_dataUtil.getData(mySql)
                If myDataTable Is Nothing Then
                    MessageBox.Show("Error getting CropLocationNEfficency - " & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                ElseIf myDataTable.Rows.Count = 1 Then
                    myDataRow = myDataTable.Rows(0)

                    ' The efficiency is fertiliser use efficiency times the harvest index, shown
                    ' as a rounded percentage. For example, 0.5 × 0.8 × 100 = 40.
                    text_OverrideNTransferEfficiency.Text = Math.Round(myDataRow("NFertUseEfficency") * myDataRow("NHarvestIndex") * 100, 0)
                    text_HarvestIndex.Text = myDataRow("NHarvestIndex") * 100
                    ' Saved so the mySetting True path can restore this harvest index for crop
                    ' types other than the two fixed ones.
                    m_tmpHI = myDataRow("NHarvestIndex") * 100

                End If
            End If

            ' Same lookup for the low efficiency, keyed on the value the low-oil handler writes
            ' into this box.
            If text_KRateModel.Text <> "" And IsNumeric(text_KRateModel.Text) Then
                mySql = "SELECT Top 1 * FROM CropLocationNEfficency"
                mySql += " WHERE CropLocationID = " & myCropLocationID
                mySql += " AND  GrainProtein <= " & CDbl(text_KRateModel.Text).ToString(System.Globalization.CultureInfo.InvariantCulture)
                mySql += " ORDER BY GrainProtein DESC"
                myDataTable = m_dataUtil.getData(mySql)
                If myDataTable Is Nothing Then
                    MessageBox.Show("Error getting CropLocationNEfficency (Low) - " & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                ElseIf myDataTable.Rows.Count = 1 Then
                    myDataRow = myDataTable.Rows(0)
                    text_OverrideNTransferEfficiencyLow.Text = Math.Round(myDataRow("NFertUseEfficency") * myDataRow("NHarvestIndex") * 100, 0)
                End If
            End If
            ' Same lookup for the high efficiency.
            If text_TargetProteinHigh.Text <> "" And IsNumeric(text_TargetProteinHigh.Text) Then
                mySql = "SELECT Top 1 * FROM CropLocationNEfficency"
                mySql += " WHERE CropLocationID = " & myCropLocationID
                mySql += " AND  GrainProtein <= " & CDbl(text_TargetProteinHigh.Text).ToString(System.Globalization.CultureInfo.InvariantCulture)
                mySql += " ORDER BY GrainProtein DESC"
                myDataTable = m_dataUtil.getData(mySql)
                If myDataTable Is Nothing Then
                    MessageBox.Show("Error getting CropLocationNEfficency (High) - " & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                ElseIf myDataTable.Rows.Count = 1 Then
                    myDataRow = myDataTable.Rows(0)
                    text_OverrideNTransferEfficiencyHigh.Text = Math.Round(myDataRow("NFertUseEfficency") * myDataRow("NHarvestIndex") * 100, 0)
                End If
            End If

        Else
            text_OverrideNTransferEfficiency.Text = m_tmpNTE
            text_OverrideNTransferEfficiencyLow.Text = m_tmpNTELow
            text_OverrideNTransferEfficiencyHigh.Text = m_tmpNTEHigh
            text_HarvestIndex.Enabled = True

            Dim myCropTypeID As Integer? = Nothing

            ' If CropTypeID is Nothing, both comparisons below give Nothing, which If treats as
            ' False, so the saved m_tmpHI is used.
            myCropTypeID = m_localRecommendationEvaluation.Evaluation.CropTypeID
            If myCropTypeID = Recommendation.CropTypes.Winter_Cereal Then
                text_HarvestIndex.Text = 45
            Else
                If myCropTypeID = Recommendation.CropTypes.Legume_Oilseeds_Fibres Then
                    text_HarvestIndex.Text = 30
                Else
                    text_HarvestIndex.Text = m_tmpHI
                End If
            End If


            combo_growthStage.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the sample has no associated samples and its depth-to is 10 or less.
    ''' For example, a single sample to 10 gives True, and one to 15 gives False.
    ''' </summary>
    Private Function surfaceSampleOnly() As Boolean
        surfaceSampleOnly = False

        If m_localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection.Count > 0 Then
            Return False
        End If

        If m_localRecommendationSoilMate.SampleDepthTo > 10 Then
            Return False
        End If
        Return True
    End Function


    Private Sub text_TargetOil_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_TargetOil.TextChanged
        If IsNumeric(text_TargetOil.Text) Then

            ' Copying the oil value into the low and high boxes fires their own TextChanged
            ' handlers, which fill the low and high protein boxes.
            text_TargetOilLow.Text = text_TargetOil.Text
            text_TargetOilHigh.Text = text_TargetOil.Text
            ' The string is converted to a number for the subtraction, so an oil value of 42 gives
            ' a protein of 21.
            text_TargetProtein.Text = 63 - text_TargetOil.Text
        End If
    End Sub


    Private Sub text_TargetOilLow_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_TargetOilLow.TextChanged
        If IsNumeric(text_TargetOilLow.Text) Then
            text_KRateModel.Text = 63 - text_TargetOilLow.Text
        End If
    End Sub


    Private Sub text_TargetOilHigh_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_TargetOilHigh.TextChanged
        If IsNumeric(text_TargetOilHigh.Text) Then
            text_TargetProteinHigh.Text = 63 - text_TargetOilHigh.Text
        End If
    End Sub


    Private Sub text_OverrideNTransferEfficiency_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_OverrideNTransferEfficiency.TextChanged
        ' Only empty boxes are seeded from the main efficiency, so low or high values that are
        ' already there are kept.
        If text_OverrideNTransferEfficiencyLow.Text = "" Then
            text_OverrideNTransferEfficiencyLow.Text = text_OverrideNTransferEfficiency.Text
        End If
        If text_OverrideNTransferEfficiencyHigh.Text = "" Then
            text_OverrideNTransferEfficiencyHigh.Text = text_OverrideNTransferEfficiency.Text
        End If
    End Sub

End Class
