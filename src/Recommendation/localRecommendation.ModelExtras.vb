' Loads the extra, model-specific inputs for a recommendation evaluation scenario, answers whether
' any evaluation in the collection has a lab test or a soil or plant sample, builds the nutrient
' and soil-health report lines, and saves the WA broadacre pasture and grain model values.
' loadRecommendationRALTEVIA loads the evaluation model and then hands off by model to one of two
' loaders, each of which needs exactly one row keyed by the evaluation's
' RecommendationEvaluationID. The query and report methods share
' m_localRecommendationEvaluationCollection and EnterpriseAnalyteCollection, and the two save
' methods key their rows on m_localRecommendationSoilMate. Failures are shown in a message box and
' not thrown, so callers carry on after an error.
Imports SoilMate.Data
Imports SoilMate.EvaluationModel
Imports SoilMate.Excel

Namespace Recommendation
    Partial Public Class localRecommendation

        ''' <summary>
        ''' Load LocalRecommendationEvaluation Data from the Database.
        ''' </summary>
        ''' <remarks>This method is designed to load the data per Evaluation Model. (as opposed to per scenario </remarks>
        Private Sub loadRecommendationRALTEVIA(localRecommendationEvaluationScenario As localRecommendationEvaluationScenario, evalModel As EvalModels)
            ' The loaded model is used here only as a null check. When it is Nothing, a message
            ' box is shown and none of the extra data is loaded.
            Dim evaluationModel = CType(localRecommendationEvaluationScenario.loadEvaluationModel(evalModel), IEvaluationModel)
            If (evaluationModel Is Nothing) Then
                MsgBox("Error processing Evaluation Model " & evalModel.ToString)
            Else
                ' Only the two BNS versions and the Lime model have extra rows. Any other
                ' EvalModels value loads nothing beyond the model itself.
                Select Case evalModel
                    Case EvalModels.RALTEVIA_BNSModel_V1, EvalModels.RALTEVIA_BNSModel_V2
                        loadRecommendationRALTEVIA_BNSModelExtra(localRecommendationEvaluationScenario)
                    Case EvalModels.RALTEVIA_Lime
                        loadRecommendationRALTEVIA_LimeExtra(localRecommendationEvaluationScenario)
                End Select
            End If
        End Sub
        ''' <summary>
        ''' Load LocalRecommendationEvaluation Data from the Database.
        ''' </summary>
        ''' <remarks>This method is designed to load the data for the BN (Grain) SoilMate </remarks>
        Private Sub loadRecommendationRALTEVIA_BNSModelExtra(localRecommendationEvaluationScenario As localRecommendationEvaluationScenario)
            Dim row As DataRow
            Dim rows As DataTable

            Dim Id As Long = localRecommendationEvaluationScenario.localRecommendationEvaluation.RecommendationEvaluationID
            ' Asks for the RecommendationEvaluationCSBPBNSSoil rows whose
            ' RecommendationEvaluationID matches this evaluation.
            rows = m_dataUtil.getData("RecommendationEvaluationCSBPBNSSoil", "RecommendationEvaluationID", Id)
            If (rows Is Nothing) Then
                MsgBox("Error loading record RecommendationEvaluationCSBPBNSSoil")
            Else
                ' Exactly one row is required. Zero rows or several rows both give the "missing"
                ' message, and the scenario's BNS model keeps whatever values it already held.
                If Not (rows.Rows.Count = 1) Then
                    MsgBox("Error record for RecommendationEvaluationCSBPBNSSoil missing")
                Else
                    row = rows.Rows(0)
                    With localRecommendationEvaluationScenario.EvaluationModelCSBPBNSSoil
                        ' Each CLng, CDbl and CBool below needs a non-null column. A DBNull value
                        ' throws an InvalidCastException, and nothing in this method catches it.
                        .advPU0BacreCropID = CLng(row("advPU0BacreCropID"))
                        .advPUm1BacreCropID = CLng(row("advPUm1BacreCropID"))
                        .advPUm2BacreCropID = CLng(row("advPUm2BacreCropID"))

                        .advPU0PastureGrazingUseID = CLng(row("advPU0PastureGrazingUseID"))

                        .advPUm1PastureProduction = CDbl(row("advPUm1PastureProduction"))
                        .advPUm2PastureProduction = CDbl(row("advPUm2PastureProduction"))


                        .advPUm1LupinHIID = CLng(row("advPUm1LupinHIID"))
                        .advPUm2LupinHIID = CLng(row("advPUm2LupinHIID"))

                        .advPUm1PastureLegumePercent = CDbl(row("advPUm1PastureLegumePercent"))
                        .advPUm2PastureLegumePercent = CDbl(row("advPUm2PastureLegumePercent"))
                        .advPU0CropTargetYield = CDbl(row("advPU0CropTargetYield"))
                        .advPU0PastureLegumePercent = CDbl(row("advPU0PastureLegumePercent"))
                        .advPUm1LupinYield = CDbl(row("advPUm1LupinYield"))
                        .advPUm2LupinYield = CDbl(row("advPUm2LupinYield"))

                        .advor_pastv = CDbl(row("advor_pastv"))
                        .EvaluationModelParameterID = CInt(row("EvaluationModelParameterID"))
                        ' The shared parameter object is loaded only when the evaluation has none
                        ' yet. If one is already present, the EvaluationModelParameterID just read
                        ' is stored on the model but not used to reload it.
                        If localRecommendationEvaluationScenario.localRecommendationEvaluation.EvaluationModelParameter Is Nothing Then
                            localRecommendationEvaluationScenario.localRecommendationEvaluation.EvaluationModelParameter = New EvaluationModelParameter
                            localRecommendationEvaluationScenario.localRecommendationEvaluation.EvaluationModelParameter.loadDetail(EditModes.Edit, CLng(.EvaluationModelParameterID))
                        End If
                        .NkgCost = CDbl(row("NkgCost"))
                        .PkgCost = CDbl(row("PkgCost"))
                        .KkgCost = CDbl(row("KkgCost"))
                        .Price = CDbl(row("Price"))
                        .InterestRate = CDbl(row("InterestRate"))
                        .LoanMonths = CDbl(row("LoanMonths"))
                        .OverheadCosts = CDbl(row("OverheadCosts"))

                        .SummerRain = CBool(row("SummerRain"))
                        ' GrainGradeID is stored without conversion, so it can hold a database
                        ' null. For that reason the blank check on the next line comes before the
                        ' CLng.
                        .GrainGradeID = row("GrainGradeID")
                        ' The grain grade is created and loaded only when the evaluation has none
                        ' and the row names one. A blank ID leaves GrainGrade as Nothing.
                        If (localRecommendationEvaluationScenario.localRecommendationEvaluation.GrainGrade Is Nothing) AndAlso Not (DataUtil.isBlank(.GrainGradeID)) Then
                            localRecommendationEvaluationScenario.localRecommendationEvaluation.GrainGrade = New RALTEVIA_GrainGrade
                            localRecommendationEvaluationScenario.localRecommendationEvaluation.GrainGrade.loadDetail(EditModes.Edit, CLng(.GrainGradeID))
                        End If
                    End With
                End If
            End If
        End Sub

        ''' <summary>
        ''' Load LocalRecommendationEvaluation Data from the Database.
        ''' </summary>
        ''' <remarks>This method is designed to load the data for the RALTEVIA SoilMate </remarks>
        Private Sub loadRecommendationRALTEVIA_LimeExtra(localRecommendationEvaluationScenario As localRecommendationEvaluationScenario)
            Dim row As DataRow
            Dim rows As DataTable

            Dim Id As Long = localRecommendationEvaluationScenario.localRecommendationEvaluation.RecommendationEvaluationID
            ' Follows the same one-row rule as the BNS loader, but reads from the Lime table.
            rows = m_dataUtil.getData("RecommendationEvaluationRALTEVIALime", "RecommendationEvaluationID", Id)
            If (rows Is Nothing) Then
                MsgBox("Error loading record RecommendationEvaluationRALTEVIALime")
            Else
                If Not (rows.Rows.Count = 1) Then
                    MsgBox("Error record for RecommendationEvaluationRALTEVIALime missing")
                Else
                    row = rows.Rows(0)
                    ' The Lime model's only extra input, pHDesired, is written onto the scenario
                    ' itself and not onto a model object.
                    With localRecommendationEvaluationScenario
                        .pHDesired = CDbl(row("pHDesired"))
                    End With
                End If
            End If
        End Sub

        ''' <summary>
        ''' Returns a boolean value as to whether a Lab Test has been undertaken. 
        ''' </summary>
        ''' <remarks>This method checks whether a Lab Test is associated with any of the scenarios.</remarks>
        Public Function isLabTest() As Boolean
            ' Returns True at the first evaluation that has a LabTest. An empty collection gives
            ' False.
            For Each localRecommendationEvaluation As localRecommendationEvaluation In m_localRecommendationEvaluationCollection
                If (localRecommendationEvaluation.LabTest IsNot Nothing) Then
                    Return True
                End If
            Next
            Return False
        End Function
        ''' <summary>
        ''' Returns a boolean value as to whether a Soil Recommendation has been undertaken. 
        ''' </summary>
        Public Function isSoilRecommendation() As Boolean
            ' Stops at the first soil sample. A collection that mixes sample types can make both
            ' this check and isPlantRecommendation return True.
            For Each localRecommendationEvaluation As localRecommendationEvaluation In m_localRecommendationEvaluationCollection
                If (localRecommendationEvaluation.SampleType = SampleTypes.Soil) Then
                    Return True
                End If
            Next
            Return False
        End Function
        ''' <summary>
        ''' Returns a boolean value as to whether a Plant Recommendation has been undertaken. 
        ''' </summary>
        Public Function isPlantRecommendation() As Boolean
            ' Mirrors isSoilRecommendation but looks for Plant. An empty collection gives False.
            For Each localRecommendationEvaluation As localRecommendationEvaluation In m_localRecommendationEvaluationCollection
                If (localRecommendationEvaluation.SampleType = SampleTypes.Plant) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' This method creates 2 ArrayList collections (NutrientCollection, SoilHealthCollection) for analytes that have a Graphical Range associated with them based on the prescribed soil/plant test result.
        ''' </summary>
        ''' <param name="NutrientCollection">Byref ArrayList populated with Analytes of Enterprise Analyte Type Nutrient.</param>
        ''' <param name="SoilHealthCollection">Byref ArrayList populated with Analytes of Enterprise Analyte Type Soil Health.</param>
        ''' <param name="isTissue">Boolean value (passed to method) determining whether analyte is a Soil or Plant Analyte.</param>
        Public Sub initGraphicalCollections(ByRef NutrientCollection As ArrayList, ByRef SoilHealthCollection As ArrayList, isTissue As Boolean)
            ' Both ByRef lists are replaced, so anything the caller passed in is dropped and not
            ' added to.
            NutrientCollection = New ArrayList
            SoilHealthCollection = New ArrayList

            ' In tissue mode, hIgnoreAnalyte gathers every AssociatedAnalyteID named by any
            ' enterprise analyte. An analyte whose own ID is in this set is some other analyte's
            ' associated analyte. The ShowAssociatedAnalyte reset happens only in tissue mode.
            Dim hIgnoreAnalyte As Hashtable = New Hashtable
            If isTissue Then
                For Each enterpriseAnalyte As EnterpriseAnalyte In Me.EnterpriseAnalyteCollection
                    enterpriseAnalyte.ShowAssociatedAnalyte = True 'Reset all enterpriseAnalytes to TRUE
                    If Not (DataUtil.isBlank(enterpriseAnalyte.AssociatedAnalyteID)) Then
                        ' An ID that is already present is skipped, so several analytes that share
                        ' one associated analyte add it only once.
                        If hIgnoreAnalyte.ContainsKey(enterpriseAnalyte.AssociatedAnalyteID) Then
                        Else
                            hIgnoreAnalyte.Add(CLng(enterpriseAnalyte.AssociatedAnalyteID), Nothing)
                        End If
                    End If
                Next
            End If
            Dim ignoreAssocAnalyte As New ArrayList
            ' For each enterprise analyte, the loop first decides whether it earns a line by
            ' scanning the evaluations. The first qualifying evaluation sets showLine and stops
            ' the scan.
            For Each enterpriseAnalyte As EnterpriseAnalyte In Me.EnterpriseAnalyteCollection
                Dim showLine As Boolean = False
                Dim isIgnoreAnalyte As Boolean = False
                If isTissue Then isIgnoreAnalyte = hIgnoreAnalyte.ContainsKey(enterpriseAnalyte.AnalyteID)

                For Each localRecommendationEvaluation As localRecommendationEvaluation In m_localRecommendationEvaluationCollection
                    Dim localRecommendationEvaluationAnalyte = localRecommendationEvaluation.Extra.localRecommendationEvaluationAnalyteCollection.getAnalyte(enterpriseAnalyte.AnalyteID)
                    If Not (localRecommendationEvaluationAnalyte Is Nothing) Then
                        If isTissue Then
                            ' In tissue mode only Nutrient analytes can be shown. A Nutrient
                            ' analyte qualifies by a non-zero adjustedGraphRangeID, or by a
                            ' non-blank result when it is not another analyte's associated
                            ' analyte. Case Else cannot undo an earlier True, because every True
                            ' is followed by Exit For.
                            Select Case enterpriseAnalyte.GraphType
                                Case GraphTypes.Nutrient
                                    If (localRecommendationEvaluationAnalyte.adjustedGraphRangeID <> 0) Then
                                        showLine = True
                                        Exit For
                                    Else
                                        ' Example: analyte A has AssociatedAnalyteID 7. If analyte
                                        ' 7 has a result but range ID 0, it is not shown. If
                                        ' analyte 7 has range ID 3, it is shown and is recorded
                                        ' for the final pass.
                                        If Not (DataUtil.isBlank(localRecommendationEvaluationAnalyte.analyteResult)) Then
                                            If Not isIgnoreAnalyte Then
                                                showLine = True
                                                Exit For
                                            End If
                                        End If
                                    End If
                                Case Else
                                    showLine = False
                            End Select
                        Else
                            ' In soil mode only a non-zero adjustedGraphRangeID counts. A result
                            ' without a graph range does not earn a line.
                            If (localRecommendationEvaluationAnalyte.adjustedGraphRangeID <> 0) Then
                                showLine = True
                                Exit For
                            End If
                        End If
                    End If
                Next
                If showLine Then
                    ' isIgnoreAnalyte can only be True in tissue mode, so ignoreAssocAnalyte stays
                    ' empty for soil.
                    If isIgnoreAnalyte Then ignoreAssocAnalyte.Add(enterpriseAnalyte.AnalyteID)
                    ' Each shown analyte gets one line per evaluation, in collection order, even
                    ' for an evaluation with no result for it. In that case the line's analyte
                    ' reference is Nothing.
                    For Each localRecommendationEvaluation As localRecommendationEvaluation In m_localRecommendationEvaluationCollection
                        Dim localRecommendationEvaluationAnalyte = localRecommendationEvaluation.Extra.localRecommendationEvaluationAnalyteCollection.getAnalyte(enterpriseAnalyte.AnalyteID)
                        Dim graphicalReportLine As GraphicalReportLine = New GraphicalReportLine
                        graphicalReportLine.enterpriseAnalyte = enterpriseAnalyte
                        ' PaddockSection must be set on every evaluation, or this line throws.
                        graphicalReportLine.PaddockSection = localRecommendationEvaluation.PaddockSection.PaddockSectionName
                        graphicalReportLine.localRecommendationEvaluationAnalyte = localRecommendationEvaluationAnalyte
                        If isTissue Then
                            If Not (DataUtil.isBlank(enterpriseAnalyte.AssociatedAnalyteID)) Then
                                ' The associated analyte is looked up in the same evaluation as
                                ' the main one and may also be Nothing.
                                localRecommendationEvaluationAnalyte = localRecommendationEvaluation.Extra.localRecommendationEvaluationAnalyteCollection.getAnalyte(CLng(enterpriseAnalyte.AssociatedAnalyteID))
                                graphicalReportLine.localRecommendationEvaluationAnalyteAssociated = localRecommendationEvaluationAnalyte
                            End If
                        End If
                        ' Lines whose GraphType is neither Nutrient nor SoilHealth are built and
                        ' then dropped. In tissue mode only Nutrient analytes reach this point.
                        Select Case enterpriseAnalyte.GraphType
                            Case GraphTypes.Nutrient
                                NutrientCollection.Add(graphicalReportLine)
                            Case GraphTypes.SoilHealth
                                SoilHealthCollection.Add(graphicalReportLine)
                        End Select
                    Next
                End If
            Next

            ' This pass runs after the main loop because ignoreAssocAnalyte is filled there. Every
            ' enterprise analyte that points at an associated analyte which got its own line has
            ' its ShowAssociatedAnalyte flag cleared, and all other analytes keep the True set
            ' earlier.
            For Each uniqueAnalyteIndex As Long In ignoreAssocAnalyte
                For Each enterpriseAnalyte As EnterpriseAnalyte In Me.EnterpriseAnalyteCollection
                    If Not (DataUtil.isBlank(enterpriseAnalyte.AssociatedAnalyteID)) Then
                        If (enterpriseAnalyte.AssociatedAnalyteID = uniqueAnalyteIndex) Then
                            enterpriseAnalyte.ShowAssociatedAnalyte = False 'Ignore associated analyte if result was actually provided.
                        End If
                    End If
                Next
            Next
        End Sub

        ''' <summary>
        ''' Writes the WA pasture model's inputs and lookup-derived values to the single
        ''' RecommendationWBAcrePasture row for this SoilMate recommendation. It updates that row if
        ''' it exists, or inserts one if it does not.
        ''' </summary>
        Private Sub saveWAPasture(iModel As EvaluationModelWABAcrePasture)
            Try
                ' The model is calculated from the inputs it holds (the wizard's or the pasture
                ' window's) before its row is saved, as the pasture window saves it.
                iModel.calculateModel()

                ' Opens a new data context on g_connectionString for each call. FirstOrDefault
                ' takes the first matching row if more than one exists.
                Dim db As New WABroadacre.linq.WABroadacre_linqDataContext(g_connectionString)
                Dim recordValue = (From x In db.RecommendationWBAcrePastures _
                       Where x.RecommendationSoilMateID = m_localRecommendationSoilMate.RecommendationSoilMateID).FirstOrDefault()
                ' A new row gets its key through CInt, which throws on overflow. That exception is
                ' caught below like any other.
                If recordValue Is Nothing Then
                    recordValue = New WABroadacre.linq.RecommendationWBAcrePasture
                    recordValue.RecommendationSoilMateID = CInt(m_localRecommendationSoilMate.RecommendationSoilMateID)
                    db.RecommendationWBAcrePastures.InsertOnSubmit(recordValue)
                End If
                ' The same field set is written whether the row is new or existing. The Double
                ' model values go through CDec to fit the row's decimal columns.
                With recordValue
                    .WA_RainfallZoneID = iModel.RainfallZone
                    .WA_PastureCompositionID = iModel.PastureComposition
                    .SoilTextureID = iModel.SoilTexture
                    .StockingRateTarget = iModel.StockingRateTarget
                    .BuildUpDevPeriod = iModel.BuildUpPeriod
                    .TargetSoilBuildUpDepth = iModel.TargetSoilBuildupRate
                    .ColwellCapitalRate_a = CDec(iModel.ColwellCapitalRate_a)
                    .ColwellCapitalRate_b = CDec(iModel.ColwellCapitalRate_b)
                    .ColwellCapitalRate_c = CDec(iModel.ColwellCapitalRate_c)
                    .ColwellCapitalRate_d = CDec(iModel.ColwellCapitalRate_d)
                    .ColwellCritPBI_a = CDec(iModel.CritColwellPBI_a)
                    .ColwellCritPBI_b = CDec(iModel.CritColwellPBI_b)
                    .ColwellCritPBI_c = CDec(iModel.CritColwellPBI_c)
                    .KAnnualCapitalRate = iModel.KAnnualCapitalRate
                    .KCapital = iModel.KCapital
                    .KColwellIncrease = iModel.KIncrease
                    .KColwellTarget = iModel.KTarget
                    .KMaintenanceRate = iModel.KMaintenanceRate
                    .MaintS = CDec(iModel.RainfallZone_MaintS)
                    .PAnnualCapitalRate = iModel.PAnnualCapitalRate
                    .PastureCritK = CDec(iModel.PastureComposition_CritK)
                    .PastureMaintP = CDec(iModel.PastureComposition_MaintP)
                    .PastureTargetS = CDec(iModel.PastureComposition_TargetS)
                    .PCapital = iModel.PCapital
                    .PColwellIncrease = iModel.PIncrease
                    .PColwellTarget = iModel.PTarget
                    .PMaintenanceRate = iModel.PMaintenanceRate
                    .Rainfall_a = CDec(iModel.RainfallZone_a)
                    .Rainfall_b = CDec(iModel.RainfallZone_b)
                    .STarget = iModel.STarget
                    .TextureCapitalK = CDec(iModel.Texture_CapitalK)
                    .TextureCritK = CDec(iModel.Texture_CritK)
                    .TextureMaintK = CDec(iModel.Texture_MaintK)
                End With
                ' A single SubmitChanges writes either the insert or the update.
                db.SubmitChanges()
            Catch ex As Exception
                ' Any error from the calculation, the query or the submit ends up here. It is
                ' shown and not rethrown, so the caller cannot tell that the save failed.
                MsgBox("An error occured trying to save the model parameters : " & ex.Message, MsgBoxStyle.Critical, "Broadacre Model")
            End Try
        End Sub

        ''' <summary>
        ''' Upserts the WA grain model's values into the RecommendationWBAcreGrain row for this
        ''' SoilMate recommendation. The results are loaded and the model is recalculated before any
        ''' value is copied.
        ''' </summary>
        Private Sub saveWAPKS(iModel As EvaluationModelWABAcreGrain)
            Try
                iModel.loadResults()
                iModel.calculateModel()


                Dim db As New WABroadacre.linq.WABroadacre_linqDataContext(g_connectionString)
                ' FirstOrDefault takes the first matching row, and its absence chooses the insert
                ' branch.
                Dim recordValue = (From x In db.RecommendationWBAcreGrains _
                       Where x.RecommendationSoilMateID = m_localRecommendationSoilMate.RecommendationSoilMateID).FirstOrDefault()

                ' The update and insert branches assign the same field list. A column added to one
                ' branch must be added to the other, or it will only be written on insert or only
                ' on update.
                If Not (recordValue Is Nothing) Then
                    With recordValue
                        .ExpPPrice = CDec(iModel.ExpectedPPrice)
                        .ExpKPrice = CDec(iModel.ExpectedKPrice)
                        .TargetYield = CDec(iModel.TargetYield)

                        .TargetYieldLow = CDec(iModel.TargetYieldLow)
                        .TargetYieldHigh = CDec(iModel.TargetYieldHigh)
                        ' CropType is stored through CDec into RALTEVIABacreCropID.
                        .RALTEVIABacreCropID = CDec(iModel.CropType)
                        .InterestRate = CDec(iModel.InterestRate)
                        .InterestPeriod = CInt(iModel.InterestPeriod)
                        .FutureValueP = CDec(iModel.ResidualValueP)
                        .FutureValueK = CDec(iModel.ResidualValueK)
                        .ExpectedGrainPrice = CDec(iModel.ExpectedGrainPrice)

                        .SWeightedMean = CDec(iModel.SWeightedMean)
                        .PAdjusted = CDec(iModel.PAdjusted)
                        .KAdjusted = CDec(iModel.KAdjusted)

                        .CropPrice = CDec(iModel.CropPrice)
                        ' ModelParameter must be loaded. If it is Nothing, the
                        ' NullReferenceException is caught below and nothing is saved.
                        .CFert_P = CDec(iModel.ModelParameter.CFert_P)
                        .Cst_P = CDec(iModel.ModelParameter.Cst_P)
                        .P_Maint = CDec(iModel.ModelParameter.P_Maint)
                        .CFert_K = CDec(iModel.ModelParameter.Cfert_K)
                        .Cst_K = CDec(iModel.ModelParameter.Cst_K)
                        .K_Maint = CDec(iModel.ModelParameter.K_Maint)
                        .SoilCritS = CDec(iModel.ModelParameter.SoilCritS)
                        .Spec_SUpt = CDec(iModel.ModelParameter.Spec_SUpt)
                        .S_Maint = CDec(iModel.ModelParameter.S_Maint)
                        .WABAcreInt = CDec(iModel.ModelParameter.BAcreInt)
                    End With
                    ' Only the fields changed in the update branch are written, and the row's key
                    ' is left as it was.
                    db.SubmitChanges()
                Else
                    ' Only a new row sets RecommendationSoilMateID, converted with CInt from the
                    ' SoilMate recommendation's ID.
                    Dim recordValue2 As New WABroadacre.linq.RecommendationWBAcreGrain
                    With recordValue2
                        .RecommendationSoilMateID = CInt(m_localRecommendationSoilMate.RecommendationSoilMateID)

                        .ExpPPrice = CDec(iModel.ExpectedPPrice)
                        .ExpKPrice = CDec(iModel.ExpectedKPrice)
                        .TargetYield = CDec(iModel.TargetYield)

                        .TargetYieldLow = CDec(iModel.TargetYieldLow)
                        .TargetYieldHigh = CDec(iModel.TargetYieldHigh)
                        .RALTEVIABacreCropID = CDec(iModel.CropType)
                        .InterestRate = CDec(iModel.InterestRate)
                        .InterestPeriod = CInt(iModel.InterestPeriod)
                        .FutureValueP = CDec(iModel.ResidualValueP)
                        .FutureValueK = CDec(iModel.ResidualValueK)
                        .ExpectedGrainPrice = CDec(iModel.ExpectedGrainPrice)

                        .SWeightedMean = CDec(iModel.SWeightedMean)
                        .PAdjusted = CDec(iModel.PAdjusted)
                        .KAdjusted = CDec(iModel.KAdjusted)

                        .CropPrice = CDec(iModel.CropPrice)
                        .CFert_P = CDec(iModel.ModelParameter.CFert_P)
                        .Cst_P = CDec(iModel.ModelParameter.Cst_P)
                        .P_Maint = CDec(iModel.ModelParameter.P_Maint)
                        .CFert_K = CDec(iModel.ModelParameter.Cfert_K)
                        .Cst_K = CDec(iModel.ModelParameter.Cst_K)
                        .K_Maint = CDec(iModel.ModelParameter.K_Maint)
                        .SoilCritS = CDec(iModel.ModelParameter.SoilCritS)
                        .Spec_SUpt = CDec(iModel.ModelParameter.Spec_SUpt)
                        .S_Maint = CDec(iModel.ModelParameter.S_Maint)
                        .WABAcreInt = CDec(iModel.ModelParameter.BAcreInt)
                    End With
                    db.RecommendationWBAcreGrains.InsertOnSubmit(recordValue2)
                    ' The new row is queued by InsertOnSubmit and written by this SubmitChanges.
                    db.SubmitChanges()
                End If
            Catch ex As Exception
                ' Errors from loadResults, the calculation, the query or the submit are all
                ' reported here and swallowed, the same way as in the pasture save.
                MsgBox("An error occured trying to save the model parameters : " & ex.Message, MsgBoxStyle.Critical, "Broadacre Model")
            End Try
        End Sub



    End Class
End Namespace
