' Saves the sugar-cane evaluation inputs from the form and updates which paddocks are linked to
' the current recommendation. saveDetail first runs every field validator and stops if any fail.
' It then copies the control values onto m_localRecommendationSoilMate and opens a LINQ data
' context on g_connectionString. Next it adds a link row for each paddock in the selected list.
' For each paddock in the other list it removes the link row and the recommendation data behind
' it. It ends by calling recalculate, so recalculation sees the updated links.
#Region "Using directives"
Imports SqlAccess = SoilMate.Data.SqlAccess
Imports SqlXml = SoilMate.Data.SqlXml
Imports SoilMate.Data
Imports SoilMate.Data.SqlLookups
Imports SoilMate.SampleImports
Imports SoilMate.Data.AccessTypes.Geometries
Imports SoilMate.Data.SqlTypes
Imports SoilMate.Data.AccessTypes.Geometries.Spatial
Imports TelraRen.ConversionHelper
Imports SoilMate.Data.Gps
Imports TelraRen
Imports SoilMate.Linq
#End Region

Partial Public Class frmEvalModelSMSugar
    Inherits System.Windows.Forms.Form

    Private Function saveDetail(ByVal IsPrint As Boolean) As Boolean
        Dim isInvalid As Boolean = False
        Dim item As Object

        ' Or, not OrElse, is used so every validator runs even after an earlier one fails.
        ' isInvalid ends False only if all ten pass.
        isInvalid = isInvalid Or Not validateDistrict()
        isInvalid = isInvalid Or Not validateCropClass()
        isInvalid = isInvalid Or Not validateCropType()
        isInvalid = isInvalid Or Not validateLegumeType()
        isInvalid = isInvalid Or Not validateDryMassRating()
        isInvalid = isInvalid Or Not validateIrrigation()
        isInvalid = isInvalid Or Not validateIrrigationK()
        isInvalid = isInvalid Or Not validateIrrigationN()
        isInvalid = isInvalid Or Not validateIrrigationS()
        isInvalid = isInvalid Or Not validateMillByProductRate()
        If isInvalid Then
            ' On failure nothing has been copied or written yet. The caller gets False and can
            ' read the reason from m_lastError.
            m_lastError = "Validation errors"
            Return False
        End If


        ' SelectedItem(0) takes the first field of the selected combo row as the stored value. The
        ' same pattern is used for each combo below, including the mill by-product rate.
        m_localRecommendationSoilMate.Sugar_DistrictID = DataUtil.convToNullableInteger(combo_District.SelectedItem(0))
        ' Text boxes are converted to nullable values, so a blank box can be stored as no value
        ' instead of zero.
        m_localRecommendationSoilMate.Sugar_DefaultYieldPotential = DataUtil.convNullableDouble(text_DYP.Text)
        m_localRecommendationSoilMate.Sugar_AverageBlockYield = DataUtil.convNullableDouble(text_ABY.Text)
        m_localRecommendationSoilMate.Sugar_AdjustedYieldPotential = DataUtil.convNullableDouble(Text_ADYP.Text)
        m_localRecommendationSoilMate.Sugar_CropClassID = DataUtil.convToNullableInteger(Combo_CropClass.SelectedItem(0))
        m_localRecommendationSoilMate.Sugar_DryMass_RateID = DataUtil.convToNullableInteger(Combo_DryMassRating.SelectedItem(0))
        m_localRecommendationSoilMate.Sugar_Harvested = DataUtil.convToNullableBoolean(Combo_Harvested.SelectedItem(0))
        m_localRecommendationSoilMate.Sugar_Irrigation = DataUtil.convToNullableBoolean(Combo_Irrigation.SelectedItem(0))
        m_localRecommendationSoilMate.Sugar_IrrigationVolume = DataUtil.convToNullableDecimal(text_IrrigationVolume.Text)
        m_localRecommendationSoilMate.Sugar_KConcentration = DataUtil.convToNullableDecimal(Text_KConcentration.Text)
        m_localRecommendationSoilMate.Sugar_KEstimate = DataUtil.convToNullableDecimal(text_KEstimate.Text)
        m_localRecommendationSoilMate.Sugar_LegumeCropID = DataUtil.convToNullableInteger(Combo_LegumeCrop.SelectedItem(0))
        m_localRecommendationSoilMate.Sugar_MillByProductID = DataUtil.convToNullableInteger(combo_millbyproduct.SelectedItem(0))
        m_localRecommendationSoilMate.Sugar_MillByProductRate = DataUtil.convToNullableDecimal(Combo_MillByProductRate.SelectedItem(0))
        m_localRecommendationSoilMate.Sugar_NConcentration = DataUtil.convToNullableDecimal(Text_NConcentration.Text)
        m_localRecommendationSoilMate.Sugar_NEstimate = DataUtil.convToNullableDecimal(text_NEstimate.Text)
        m_localRecommendationSoilMate.Sugar_PlantTypeID = DataUtil.convToNullableInteger(Combo_PlantType.SelectedItem(0))
        m_localRecommendationSoilMate.Sugar_SConcentration = DataUtil.convToNullableDecimal(Text_SConcentration.Text)
        m_localRecommendationSoilMate.Sugar_SEstimate = DataUtil.convToNullableDecimal(text_SEstimate.Text)

        ' An empty box is set to Nothing directly rather than passed to the converter.
        If text_NonTestedNitricK.Text = "" Then
            m_localRecommendationSoilMate.NonTestedNitricK = Nothing
        Else
            m_localRecommendationSoilMate.NonTestedNitricK = DataUtil.convToNullableDecimal(text_NonTestedNitricK.Text)
        End If


        ' Values are copied onto the in-memory object only. No submit in this method writes these
        ' fields.
        m_localRecommendationSoilMate.Comments = text_Comments.Text
        m_localRecommendationSoilMate.UpdateRecommendation = chkUpdateRecommendation.Checked

        ' One context is shared by both loops. Link rows inserted in the first loop are therefore
        ' already in the database when the second loop queries.
        Dim dataContext As New SoilMate_LinqDataContext(g_connectionString)
        ' This ensures each selected paddock has a link row. Existing rows are left unchanged, so
        ' saving again adds no duplicates. For example, if paddock 12 is already linked and 15 is
        ' not, only 15 gets a new row.
        For Each item In lbxSelectedPaddocks.Items
            ' item.value is read late-bound and must convert to an Integer, or CInt throws.
            Dim paddockId As Integer = CInt(item.value)
            Dim recommendationSoilMatePaddock = (From x In dataContext.RecommendationSoilMatePaddocks _
                                                 Where x.RecommendationSoilMateID = m_localRecommendationSoilMate.RecommendationSoilMateID And
                                                 x.PaddockID = paddockId Select x).FirstOrDefault
            If recommendationSoilMatePaddock Is Nothing Then
                Dim recommendationMappingPaddockSugar As RecommendationSoilMatePaddock = New RecommendationSoilMatePaddock
                With recommendationMappingPaddockSugar
                    .RecommendationSoilMateID = m_localRecommendationSoilMate.RecommendationSoilMateID
                    ' Created and modified dates are both set to the current time on insert.
                    .CreatedDate = Now
                    .ModifiedDate = Now
                    .PaddockID = paddockId
                End With

                dataContext.RecommendationSoilMatePaddocks.InsertOnSubmit(recommendationMappingPaddockSugar)
                ' Each insert is submitted at once, not batched at the end of the loop.
                dataContext.SubmitChanges()
            End If
        Next

        ' Paddocks in the available list lose any link to this recommendation. A paddock with no
        ' link row is skipped.
        For Each item In lbxPaddocks.Items
            Dim paddockId As Integer = CInt(item.value)
            Dim mappingPaddockSoilMate = (From x In dataContext.RecommendationSoilMatePaddocks _
                                                 Where x.RecommendationSoilMateID = m_localRecommendationSoilMate.RecommendationSoilMateID And
                                                 x.PaddockID = paddockId Select x).FirstOrDefault
            If Not mappingPaddockSoilMate Is Nothing Then ' Just delete mapping record
                ' The linked recommendation is found through the link row's
                ' Paddock_RecommendationSoilMateID. This lookup is done before the link row is
                ' deleted.
                Dim recommendationSoilMate = (From x In dataContext.RecommendationSoilMates Where x.RecommendationSoilMateID = mappingPaddockSoilMate.Paddock_RecommendationSoilMateID Select x).FirstOrDefault
                dataContext.RecommendationSoilMatePaddocks.DeleteOnSubmit(mappingPaddockSoilMate)
                dataContext.SubmitChanges()

                ' Dependent data is deleted child first: blend rates, blends, evaluation analytes,
                ' evaluations, SoilMate records, then the recommendation itself. Each step is
                ' submitted before the next, so rows that reference a parent are removed before
                ' that parent.
                If Not recommendationSoilMate Is Nothing Then
                    Dim recommendationBlendRate = From x In dataContext.RecommendationBlendRates Where x.RecommendationBlend.Recommendation.RecommendationID = recommendationSoilMate.RecommendationID Select x
                    dataContext.RecommendationBlendRates.DeleteAllOnSubmit(recommendationBlendRate)

                    dataContext.SubmitChanges()

                    Dim recommendationBLend = From x In dataContext.RecommendationBlends Where x.RecommendationID = recommendationSoilMate.RecommendationID Select x

                    dataContext.RecommendationBlends.DeleteAllOnSubmit(recommendationBLend)

                    dataContext.SubmitChanges()

                    Dim recommendationEvaluationAnalytes = From x In dataContext.RecommendationEvaluationAnalytes Where x.RecommendationEvaluation.Recommendation.RecommendationID = recommendationSoilMate.RecommendationID Select x

                    dataContext.RecommendationEvaluationAnalytes.DeleteAllOnSubmit(recommendationEvaluationAnalytes)

                    dataContext.SubmitChanges()

                    Dim recomendationEvaluation = From x In dataContext.RecommendationEvaluations Where x.RecommendationID = recommendationSoilMate.RecommendationID Select x

                    dataContext.RecommendationEvaluations.DeleteAllOnSubmit(recomendationEvaluation)

                    dataContext.SubmitChanges()

                    ' Every RecommendationSoilMates row that shares this RecommendationID is
                    ' removed, not only the one found through the link.
                    Dim recomendationSoilMateDelete = From x In dataContext.RecommendationSoilMates Where x.RecommendationID = recommendationSoilMate.RecommendationID Select x

                    dataContext.RecommendationSoilMates.DeleteAllOnSubmit(recomendationSoilMateDelete)

                    dataContext.SubmitChanges()

                    Dim recommendationRecord = (From x In dataContext.Recommendations Where x.RecommendationID = recommendationSoilMate.RecommendationID Select x).FirstOrDefault
                    dataContext.Recommendations.DeleteOnSubmit(recommendationRecord)
                    dataContext.SubmitChanges()
                End If
            End If
        Next
        ' Recalculation runs after all link inserts and deletions have been submitted.
        recalculate()
        Return True
    End Function

End Class
