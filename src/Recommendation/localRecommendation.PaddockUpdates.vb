' Copies the current recommendation onto every paddock linked to its SoilMate record, so that each
' paddock keeps its own recommendation in step with the source. For a paddock that has no copy
' yet, it finds or creates a paddock-wide management zone and section, then creates a
' recommendation, an evaluation, analytes and a SoilMate record, and stores the new SoilMate ID on
' the link row. For a paddock that already has a copy, it overwrites that copy's SoilMate fields.
' Both paths then sync the comments, upsert the evaluation analytes by analyte ID, and replace the
' paddock's blends and blend rates with copies of the source's. All entity work goes through one
' LINQ to SQL data context and is submitted step by step; blend deletion goes through a stored
' procedure instead.
Imports SoilMate.Common
Imports SoilMate.ExceptionHelper
Imports SoilMate.Recommendation.Common

Namespace Recommendation
Partial Public Class localRecommendation

#Region "UpdatePaddockRecommendations"

    ''' <summary>
    ''' Reads m_localRecommendationSoilMate, m_recommendation and
    ''' m_localRecommendationEvaluationCollection, and writes m_lastError when a blend delete fails.
    ''' Item 0 of the evaluation collection is indexed without a check when a copy is created and
    ''' whenever the source has blends, so the collection must not be empty then. Calling it again
    ''' is repeatable: linked paddocks take the update branch, analytes are matched by ID, and
    ''' blends are deleted and rebuilt.
    ''' </summary>
    Private Sub UpdatePaddockRecommendations()

        ' One context serves the whole run, so an entity changed in one branch is saved by any
        ' later SubmitChanges on it, not only by the submit right after the change.
        Dim dc As New Linq.SoilMate_LinqDataContext(modMain.g_connectionString)

        ' lPaddockSectionID is only assigned in the creation branch and is only read there.
        Dim lPaddockID As Integer = 0
        Dim lPaddockSectionID As Integer = 0

        ' generate initial paddock list
        Dim lPaddock = (From x In dc.RecommendationSoilMatePaddocks Where x.RecommendationSoilMateID = Me.m_localRecommendationSoilMate.RecommendationSoilMateID).ToList()

        ' The lab test is assumed to exist, because its PaddockSectionID is read on the next line
        ' without a null check; these two queries run even when the paddock list is empty.
        Dim lLabTest = (From x In dc.LabTests Where x.LabTestID = Me.m_localRecommendationSoilMate.LabTestID).FirstOrDefault()
        ' lMZ is reached through a paddock section, so its PaddockSections holds at least that
        ' section and the .First() calls below always find one, though First may be a different
        ' section of the same zone.
        Dim lMZ = (From x In dc.PaddockSections Where x.PaddockSectionID = lLabTest.PaddockSectionID Select x.ManagementZone).FirstOrDefault()

        ' Set in both branches to the paddock's own RecommendationSoilMateID; every lookup after
        ' the If block keys off this value.
        Dim lPaddockRecommendationID As Integer = 0

        ' Each link row is one paddock; an empty list writes nothing.
        For Each l_RecommendationSoilMatePaddock In lPaddock

            lPaddockID = l_RecommendationSoilMatePaddock.PaddockID

            ' Only the creation branch uses the paddock row, for its name, notes and area, so it
            ' must exist when that branch runs.
            Dim lPaddock1 = (From x In dc.Paddocks Where x.PaddockID = lPaddockID).FirstOrDefault()

            ' Nothing means this paddock has no copy yet; the branch ends by storing the new
            ' SoilMate ID on this row, so later runs take the Else branch.
            If l_RecommendationSoilMatePaddock.Paddock_RecommendationSoilMateID Is Nothing Then
                ' generate recommendations tree
                ' create the 'all of' Management Zone (if it doesn't exist)
                Dim lMaxMZID As Integer = 0

                ' Matches on season year and paddock only, so the first matching zone is reused
                ' whatever its name, not just an "All of" zone.
                Dim lMasterMZ = (From x In dc.ManagementZones Where x.SeasonYearID = lMZ.SeasonYearID And x.PaddockID = lPaddockID).FirstOrDefault()

                If lMasterMZ Is Nothing Then

                    Dim lNewMZ As New Linq.ManagementZone

                    With lNewMZ
                        .PaddockID = lPaddockID
                        .SeasonYearID = lMZ.SeasonYearID
                        ' For a paddock named North the zone becomes "All of North".
                        .ManagementZoneName = "All of " & lPaddock1.PaddockName
                        .GeneralNotes = lPaddock1.GeneralNotes
                        .FertilizerNotes = lPaddock1.FertilizerNotes
                        .Area = lPaddock1.Area
                        .DateCreated = Now
                        .DateModified = Now
                    End With

                    dc.ManagementZones.InsertOnSubmit(lNewMZ)
                    ' Submitting here makes LINQ to SQL fill in the generated ManagementZoneID,
                    ' which the next line reads and the section lookup needs.
                    dc.SubmitChanges()

                    lMaxMZID = lNewMZ.ManagementZoneID

                Else
                    lMaxMZID = lMasterMZ.ManagementZoneID
                End If

                ' create the 'all of' Paddock Section (if it doesn't exist)
                Dim lMasterPS = (From x In dc.PaddockSections Where x.ManagementZoneID = lMaxMZID).FirstOrDefault()
                ' Any existing section in the zone is reused; a new one is only made when the zone
                ' has none.
                If lMasterPS Is Nothing Then

                    Dim lNewPS As New Linq.PaddockSection

                    With lNewPS
                        .ManagementZoneID = lMaxMZID
                        .PaddockSectionName = "All of " & lPaddock1.PaddockName
                        ' The new section takes crop, location, area and soil texture from the
                        ' first section of the lab test's zone, not from the paddock.
                        .CropID = lMZ.PaddockSections.First().CropID
                        .CropOther = lMZ.PaddockSections.First().CropOther
                        .CropVariety = lMZ.PaddockSections.First().CropVariety
                        .LatitudeGPS = lMZ.PaddockSections.First().LatitudeGPS
                        .LongitudeGPS = lMZ.PaddockSections.First().LongitudeGPS
                        .Altitude = lMZ.PaddockSections.First().Altitude
                        .GridReference = lMZ.PaddockSections.First().GridReference
                        .Area = lMZ.PaddockSections.First().Area
                        .AreaPercent = lMZ.PaddockSections.First().AreaPercent
                        .DateCreated = Now
                        .DateModified = Now
                        .SoilTextureID = lMZ.PaddockSections.First().SoilTextureID
                    End With

                    dc.PaddockSections.InsertOnSubmit(lNewPS)
                    ' Submitted so that PaddockSectionID is generated before the evaluation below
                    ' refers to it.
                    dc.SubmitChanges()

                    lPaddockSectionID = lNewPS.PaddockSectionID
                Else
                    lPaddockSectionID = lMasterPS.PaddockSectionID
                End If

                Dim lRecommendation As New Linq.Recommendation
                With lRecommendation
                    ' The copy's name is the source name with the paddock name in brackets, so
                    ' "Spring N" for paddock North becomes "Spring N (North)".
                    .RecommendationName = m_recommendation.RecommendationName & " (" & lPaddock1.PaddockName & ")"
                    .AdviserID = g_currentUserAdviserID
                    .EvaluationComments = m_recommendation.EvaluationComments
                    .RecommendationComments = m_recommendation.RecommendationComments
                    ' Status and version are fixed at 2 for every copy, whatever the source
                    ' recommendation holds.
                    .RecommendationStatusID = 2
                    .BaseRecommendationID = Nothing
                    .RecommendationVersion = 2
                    .ImplementationComments = m_recommendation.ImplementationComments
                    .DateCreated = Now
                    .DateModified = Now
                End With

                dc.Recommendations.InsertOnSubmit(lRecommendation)
                ' Submitted so that RecommendationID is available to link the evaluation and the
                ' SoilMate record.
                dc.SubmitChanges()


                Dim lNewRecommendationEvaluation As New Linq.RecommendationEvaluation

                With lNewRecommendationEvaluation
                    .RecommendationID = lRecommendation.RecommendationID
                    .LabTestID = lLabTest.LabTestID
                    ' The EvaluationID comes from item 0 of the local evaluation collection, so
                    ' that collection must hold at least one item.
                    .EvaluationID = m_localRecommendationEvaluationCollection(0).EvaluationID
                    .PaddockSectionID = lPaddockSectionID
                    ' Target yield comes from the local SoilMate record, while crop details come
                    ' from the first section of the lab test's zone.
                    .TargetYield = m_localRecommendationSoilMate.TargetYield
                    .CropID = lMZ.PaddockSections.First().CropID
                    .CropOther = lMZ.PaddockSections.First().CropOther
                    .CropVariety = lMZ.PaddockSections.First().CropVariety
                End With

                dc.RecommendationEvaluations.InsertOnSubmit(lNewRecommendationEvaluation)
                dc.SubmitChanges()

                ' Takes analytes from every evaluation of the source recommendation; this query is
                ' still live and is enumerated by the loop.
                Dim lAnalytesToCopy = (From x In dc.RecommendationEvaluationAnalytes Where x.RecommendationEvaluation.RecommendationID = Me.m_recommendation.ID)

                For Each lAnalyteToCopy In lAnalytesToCopy

                    Dim lNewAnalyte As New Linq.RecommendationEvaluationAnalyte
                    With lNewAnalyte
                        .RecommendationEvaluationID = lNewRecommendationEvaluation.RecommendationEvaluationID
                        .AnalyteID = lAnalyteToCopy.AnalyteID
                        ' Fixed source and mode IDs are used here; the upsert loop below then
                        ' updates these rows by analyte ID but leaves these two columns as set
                        ' here.
                        .AnalyteSourceID = 2
                        .EvalModelIOModeID = 3
                        .ActualAnalyteStatus = lAnalyteToCopy.ActualAnalyteStatus
                        .AnalyteResult = lAnalyteToCopy.AnalyteResult
                        .ActualApplyAmount = lAnalyteToCopy.ActualApplyAmount
                        .ActualComment = lAnalyteToCopy.ActualComment
                        .AdjustedAnalyteStatus = lAnalyteToCopy.AdjustedAnalyteStatus
                        .AdjustedApplyAmount = lAnalyteToCopy.AdjustedApplyAmount
                        .AdjustedComment = lAnalyteToCopy.AdjustedComment

                        .ActualAnalyteStatus2 = lAnalyteToCopy.ActualAnalyteStatus2
                        .ActualAnalyteStatus3 = lAnalyteToCopy.ActualAnalyteStatus3
                        .ActualApplyAmount2 = lAnalyteToCopy.ActualApplyAmount2
                        .ActualApplyAmount3 = lAnalyteToCopy.ActualApplyAmount3
                        .ActualComment2 = lAnalyteToCopy.ActualComment2
                        .ActualComment3 = lAnalyteToCopy.ActualComment3

                        .AdjustedAnalyteStatus2 = lAnalyteToCopy.AdjustedAnalyteStatus2
                        .AdjustedAnalyteStatus3 = lAnalyteToCopy.AdjustedAnalyteStatus3
                        .AdjustedApplyAmount2 = lAnalyteToCopy.AdjustedApplyAmount2
                        .AdjustedApplyAmount3 = lAnalyteToCopy.AdjustedApplyAmount3
                        .AdjustedComment2 = lAnalyteToCopy.AdjustedComment2
                        .AdjustedComment3 = lAnalyteToCopy.AdjustedComment3

                        .ActualAnalyteStatus4 = lAnalyteToCopy.ActualAnalyteStatus4
                        .ActualAnalyteStatus5 = lAnalyteToCopy.ActualAnalyteStatus5
                        .ActualApplyAmount4 = lAnalyteToCopy.ActualApplyAmount4
                        .ActualApplyAmount5 = lAnalyteToCopy.ActualApplyAmount5
                        .ActualComment4 = lAnalyteToCopy.ActualComment4
                        .ActualComment5 = lAnalyteToCopy.ActualComment5

                        .AdjustedAnalyteStatus4 = lAnalyteToCopy.AdjustedAnalyteStatus4
                        .AdjustedAnalyteStatus5 = lAnalyteToCopy.AdjustedAnalyteStatus5
                        .AdjustedApplyAmount4 = lAnalyteToCopy.AdjustedApplyAmount4
                        .AdjustedApplyAmount5 = lAnalyteToCopy.AdjustedApplyAmount5
                        .AdjustedComment4 = lAnalyteToCopy.AdjustedComment4
                        .AdjustedComment5 = lAnalyteToCopy.AdjustedComment5

                    End With
                    dc.RecommendationEvaluationAnalytes.InsertOnSubmit(lNewAnalyte)
                    ' Each analyte row is submitted as it is added, so the same analyte from a
                    ' second source evaluation is inserted again here.
                    dc.SubmitChanges()

                Next

                ' recommendation soilmate
                Dim lRecommendationSoilMate1 = (From x In dc.RecommendationSoilMates Where x.RecommendationID = Me.m_recommendation.ID).FirstOrDefault()
                ' The source SoilMate record is found by the source recommendation ID and is read
                ' without a null check, so it is assumed to exist.
                Dim lNewRecommendationSoilMate As New Linq.RecommendationSoilMate
                With lNewRecommendationSoilMate
                    ' The new record links to the new recommendation; every other field below is
                    ' copied from the source, and this field list must match the update list in
                    ' the Else branch.
                    .RecommendationID = lRecommendation.RecommendationID

                    .Sequence = lRecommendationSoilMate1.Sequence
                    .LabTestPreloggedID = lRecommendationSoilMate1.LabTestPreloggedID
                    .LocationID = lRecommendationSoilMate1.LocationID
                    .LocationSoilID = lRecommendationSoilMate1.LocationSoilID
                    .SampleDate = lRecommendationSoilMate1.SampleDate
                    .PlantingDate = lRecommendationSoilMate1.PlantingDate
                    .HarvestDate = lRecommendationSoilMate1.HarvestDate
                    .SampleDepthFrom = lRecommendationSoilMate1.SampleDepthFrom
                    .SampleDepthTo = lRecommendationSoilMate1.SampleDepthTo
                    .BulkDensity = lRecommendationSoilMate1.BulkDensity
                    .TargetYield = lRecommendationSoilMate1.TargetYield
                    .TargetProtein = lRecommendationSoilMate1.TargetProtein
                    .Comments = lRecommendationSoilMate1.Comments
                    .SoilTextureID = lRecommendationSoilMate1.SoilTextureID
                    .DistrictID = lRecommendationSoilMate1.DistrictID
                    .DistrictYieldPotential = lRecommendationSoilMate1.DistrictYieldPotential
                    .AvgBlockYield = lRecommendationSoilMate1.AvgBlockYield
                    .AdjustedYieldPotential = lRecommendationSoilMate1.AdjustedYieldPotential
                    .NonTestedNitricK = lRecommendationSoilMate1.NonTestedNitricK
                    .Sugar_CropClassID = lRecommendationSoilMate1.Sugar_CropClassID
                    .Sugar_PlantTypeID = lRecommendationSoilMate1.Sugar_PlantTypeID
                    .Sugar_LegumeCropID = lRecommendationSoilMate1.Sugar_LegumeCropID
                    .LegumeCropHarvested = lRecommendationSoilMate1.LegumeCropHarvested
                    .Sugar_DryMass_RateID = lRecommendationSoilMate1.Sugar_DryMass_RateID
                    .Irrigation = lRecommendationSoilMate1.Irrigation
                    .IrrigationVolume = lRecommendationSoilMate1.IrrigationVolume
                    .N_Concentration = lRecommendationSoilMate1.N_Concentration
                    .N_Estimate = lRecommendationSoilMate1.N_Estimate
                    .S_Concentration = lRecommendationSoilMate1.S_Concentration
                    .S_Estimate = lRecommendationSoilMate1.S_Estimate
                    .K_Concentration = lRecommendationSoilMate1.K_Concentration
                    .K_Estimate = lRecommendationSoilMate1.K_Estimate
                    .Sugar_MillByProductID = lRecommendationSoilMate1.Sugar_MillByProductID
                    .Sugar_MillByProduct_AppRate = lRecommendationSoilMate1.Sugar_MillByProduct_AppRate

                End With

                dc.RecommendationSoilMates.InsertOnSubmit(lNewRecommendationSoilMate)
                dc.SubmitChanges()

                ' Storing the new SoilMate ID on the link row and submitting it is what makes
                ' later runs update this copy instead of creating another one.
                lPaddockRecommendationID = lNewRecommendationSoilMate.RecommendationSoilMateID
                l_RecommendationSoilMatePaddock.Paddock_RecommendationSoilMateID = lPaddockRecommendationID
                dc.SubmitChanges()

            Else
                ' The paddock already has a copy, so its stored SoilMate ID is used.
                lPaddockRecommendationID = l_RecommendationSoilMatePaddock.Paddock_RecommendationSoilMateID.Value

                ' update existing recommendation
                Dim lPaddockRecommendationSoilMate = (From x In dc.RecommendationSoilMates Where x.RecommendationID = Me.m_recommendation.ID).FirstOrDefault()
                ' lParentRecommendationSoilMate is the record whose ID is stored on the link row;
                ' its fields are overwritten from the source record found just above.
                Dim lParentRecommendationSoilMate = (From x In dc.RecommendationSoilMates Where x.RecommendationSoilMateID = lPaddockRecommendationID).FirstOrDefault()

                ' These assignments are not submitted here; the SubmitChanges after the comment
                ' update below saves them, because the same context tracks this entity.
                With lParentRecommendationSoilMate
                    .Sequence = lPaddockRecommendationSoilMate.Sequence
                    .LabTestPreloggedID = lPaddockRecommendationSoilMate.LabTestPreloggedID
                    .LocationID = lPaddockRecommendationSoilMate.LocationID
                    .LocationSoilID = lPaddockRecommendationSoilMate.LocationSoilID
                    .SampleDate = lPaddockRecommendationSoilMate.SampleDate
                    .PlantingDate = lPaddockRecommendationSoilMate.PlantingDate
                    .HarvestDate = lPaddockRecommendationSoilMate.HarvestDate
                    .SampleDepthFrom = lPaddockRecommendationSoilMate.SampleDepthFrom
                    .SampleDepthTo = lPaddockRecommendationSoilMate.SampleDepthTo
                    .BulkDensity = lPaddockRecommendationSoilMate.BulkDensity
                    .TargetYield = lPaddockRecommendationSoilMate.TargetYield
                    .TargetProtein = lPaddockRecommendationSoilMate.TargetProtein
                    .Comments = lPaddockRecommendationSoilMate.Comments
                    .SoilTextureID = lPaddockRecommendationSoilMate.SoilTextureID
                    .DistrictID = lPaddockRecommendationSoilMate.DistrictID
                    .DistrictYieldPotential = lPaddockRecommendationSoilMate.DistrictYieldPotential
                    .AvgBlockYield = lPaddockRecommendationSoilMate.AvgBlockYield
                    .AdjustedYieldPotential = lPaddockRecommendationSoilMate.AdjustedYieldPotential
                    .NonTestedNitricK = lPaddockRecommendationSoilMate.NonTestedNitricK
                    .Sugar_CropClassID = lPaddockRecommendationSoilMate.Sugar_CropClassID
                    .Sugar_PlantTypeID = lPaddockRecommendationSoilMate.Sugar_PlantTypeID
                    .Sugar_LegumeCropID = lPaddockRecommendationSoilMate.Sugar_LegumeCropID
                    .LegumeCropHarvested = lPaddockRecommendationSoilMate.LegumeCropHarvested
                    .Sugar_DryMass_RateID = lPaddockRecommendationSoilMate.Sugar_DryMass_RateID
                    .Irrigation = lPaddockRecommendationSoilMate.Irrigation
                    .IrrigationVolume = lPaddockRecommendationSoilMate.IrrigationVolume
                    .N_Concentration = lPaddockRecommendationSoilMate.N_Concentration
                    .N_Estimate = lPaddockRecommendationSoilMate.N_Estimate
                    .S_Concentration = lPaddockRecommendationSoilMate.S_Concentration
                    .S_Estimate = lPaddockRecommendationSoilMate.S_Estimate
                    .K_Concentration = lPaddockRecommendationSoilMate.K_Concentration
                    .K_Estimate = lPaddockRecommendationSoilMate.K_Estimate
                    .Sugar_MillByProductID = lPaddockRecommendationSoilMate.Sugar_MillByProductID
                    .Sugar_MillByProduct_AppRate = lPaddockRecommendationSoilMate.Sugar_MillByProduct_AppRate

                End With
            End If

            ' update the evaluation comments and recommendation comments
            Dim lRecommendationSoilMate = (From x In dc.RecommendationSoilMates Where x.RecommendationSoilMateID = lPaddockRecommendationID).FirstOrDefault()
            ' Takes the first evaluation of the paddock's recommendation; in the creation branch
            ' this is the evaluation just inserted.
            Dim lRecommendationEvaluation = (From x In dc.RecommendationEvaluations Where x.RecommendationID = lRecommendationSoilMate.RecommendationID).FirstOrDefault()

            ' The comments and modified date are set through the SoilMate record's Recommendation,
            ' so they reach the paddock's recommendation and not the source.
            With lRecommendationSoilMate.Recommendation
                .EvaluationComments = m_recommendation.EvaluationComments
                .ImplementationComments = m_recommendation.ImplementationComments
                .DateModified = Now
                .RecommendationComments = m_recommendation.RecommendationComments
            End With

            ' Saves these comment changes and any SoilMate field changes made in the Else branch.
            dc.SubmitChanges()

            ' evaluation analytes

            Dim lPaddockEvalAnalytes = (From x In dc.RecommendationEvaluationAnalytes Where x.RecommendationEvaluation.RecommendationID = Me.m_recommendation.ID)

            ' Upserts each source analyte into the paddock's evaluation, matched by analyte ID; if
            ' the source has one analyte ID in several evaluations, the last one enumerated wins.
            For Each lPaddockEvalAnalyte In lPaddockEvalAnalytes

                Dim lAnalyteID As Integer = 0
                lAnalyteID = lPaddockEvalAnalyte.AnalyteID

                ' does record already exist?
                Dim lPaddockEvalAnalyte1 = (From x In dc.RecommendationEvaluationAnalytes Where x.RecommendationEvaluation.RecommendationID = lRecommendationSoilMate.RecommendationID And x.RecommendationEvaluationID = lRecommendationEvaluation.RecommendationEvaluationID And x.AnalyteID = lAnalyteID).FirstOrDefault()

                ' No matching row means the analyte is new to the paddock, so it is inserted with
                ' every column copied from the source.
                If lPaddockEvalAnalyte1 Is Nothing Then
                    ' add new record
                    Dim lNewAnalyte As New Linq.RecommendationEvaluationAnalyte
                    With lNewAnalyte
                        .RecommendationEvaluationID = lRecommendationEvaluation.RecommendationEvaluationID
                        .AnalyteID = lPaddockEvalAnalyte.AnalyteID
                        ' Unlike the creation branch, this insert copies the source's
                        ' AnalyteSourceID and EvalModelIOModeID.
                        .AnalyteSourceID = lPaddockEvalAnalyte.AnalyteSourceID
                        .EvalModelIOModeID = lPaddockEvalAnalyte.EvalModelIOModeID
                        .ActualAnalyteStatus = lPaddockEvalAnalyte.ActualAnalyteStatus
                        .AnalyteResult = lPaddockEvalAnalyte.AnalyteResult
                        .ActualApplyAmount = lPaddockEvalAnalyte.ActualApplyAmount
                        .ActualComment = lPaddockEvalAnalyte.ActualComment
                        .AdjustedAnalyteStatus = lPaddockEvalAnalyte.AdjustedAnalyteStatus
                        .AdjustedApplyAmount = lPaddockEvalAnalyte.AdjustedApplyAmount
                        .AdjustedComment = lPaddockEvalAnalyte.AdjustedComment

                        .ActualAnalyteStatus2 = lPaddockEvalAnalyte.ActualAnalyteStatus2
                        .ActualAnalyteStatus3 = lPaddockEvalAnalyte.ActualAnalyteStatus3
                        .ActualApplyAmount2 = lPaddockEvalAnalyte.ActualApplyAmount2
                        .ActualApplyAmount3 = lPaddockEvalAnalyte.ActualApplyAmount3
                        .ActualComment2 = lPaddockEvalAnalyte.ActualComment2
                        .ActualComment3 = lPaddockEvalAnalyte.ActualComment3

                        .AdjustedAnalyteStatus2 = lPaddockEvalAnalyte.AdjustedAnalyteStatus2
                        .AdjustedAnalyteStatus3 = lPaddockEvalAnalyte.AdjustedAnalyteStatus3
                        .AdjustedApplyAmount2 = lPaddockEvalAnalyte.AdjustedApplyAmount2
                        .AdjustedApplyAmount3 = lPaddockEvalAnalyte.AdjustedApplyAmount3
                        .AdjustedComment2 = lPaddockEvalAnalyte.AdjustedComment2
                        .AdjustedComment3 = lPaddockEvalAnalyte.AdjustedComment3

                        .ActualAnalyteStatus4 = lPaddockEvalAnalyte.ActualAnalyteStatus4
                        .ActualAnalyteStatus5 = lPaddockEvalAnalyte.ActualAnalyteStatus5
                        .ActualApplyAmount4 = lPaddockEvalAnalyte.ActualApplyAmount4
                        .ActualApplyAmount5 = lPaddockEvalAnalyte.ActualApplyAmount5
                        .ActualComment4 = lPaddockEvalAnalyte.ActualComment4
                        .ActualComment5 = lPaddockEvalAnalyte.ActualComment5

                        .AdjustedAnalyteStatus4 = lPaddockEvalAnalyte.AdjustedAnalyteStatus4
                        .AdjustedAnalyteStatus5 = lPaddockEvalAnalyte.AdjustedAnalyteStatus5
                        .AdjustedApplyAmount4 = lPaddockEvalAnalyte.AdjustedApplyAmount4
                        .AdjustedApplyAmount5 = lPaddockEvalAnalyte.AdjustedApplyAmount5
                        .AdjustedComment4 = lPaddockEvalAnalyte.AdjustedComment4
                        .AdjustedComment5 = lPaddockEvalAnalyte.AdjustedComment5

                    End With
                    dc.RecommendationEvaluationAnalytes.InsertOnSubmit(lNewAnalyte)
                    dc.SubmitChanges()

                Else
                    ' update existing record
                    With lPaddockEvalAnalyte1
                        ' The update leaves AnalyteID, AnalyteSourceID and EvalModelIOModeID
                        ' untouched and overwrites only the result, status, apply amount and
                        ' comment columns.
                        .ActualAnalyteStatus = lPaddockEvalAnalyte.ActualAnalyteStatus
                        .AnalyteResult = lPaddockEvalAnalyte.AnalyteResult
                        .ActualApplyAmount = lPaddockEvalAnalyte.ActualApplyAmount
                        .ActualComment = lPaddockEvalAnalyte.ActualComment
                        .AdjustedAnalyteStatus = lPaddockEvalAnalyte.AdjustedAnalyteStatus
                        .AdjustedApplyAmount = lPaddockEvalAnalyte.AdjustedApplyAmount
                        .AdjustedComment = lPaddockEvalAnalyte.AdjustedComment

                        .ActualAnalyteStatus2 = lPaddockEvalAnalyte.ActualAnalyteStatus2
                        .ActualAnalyteStatus3 = lPaddockEvalAnalyte.ActualAnalyteStatus3
                        .ActualApplyAmount2 = lPaddockEvalAnalyte.ActualApplyAmount2
                        .ActualApplyAmount3 = lPaddockEvalAnalyte.ActualApplyAmount3
                        .ActualComment2 = lPaddockEvalAnalyte.ActualComment2
                        .ActualComment3 = lPaddockEvalAnalyte.ActualComment3

                        .AdjustedAnalyteStatus2 = lPaddockEvalAnalyte.AdjustedAnalyteStatus2
                        .AdjustedAnalyteStatus3 = lPaddockEvalAnalyte.AdjustedAnalyteStatus3
                        .AdjustedApplyAmount2 = lPaddockEvalAnalyte.AdjustedApplyAmount2
                        .AdjustedApplyAmount3 = lPaddockEvalAnalyte.AdjustedApplyAmount3
                        .AdjustedComment2 = lPaddockEvalAnalyte.AdjustedComment2
                        .AdjustedComment3 = lPaddockEvalAnalyte.AdjustedComment3

                        .ActualAnalyteStatus4 = lPaddockEvalAnalyte.ActualAnalyteStatus4
                        .ActualAnalyteStatus5 = lPaddockEvalAnalyte.ActualAnalyteStatus5
                        .ActualApplyAmount4 = lPaddockEvalAnalyte.ActualApplyAmount4
                        .ActualApplyAmount5 = lPaddockEvalAnalyte.ActualApplyAmount5
                        .ActualComment4 = lPaddockEvalAnalyte.ActualComment4
                        .ActualComment5 = lPaddockEvalAnalyte.ActualComment5

                        .AdjustedAnalyteStatus4 = lPaddockEvalAnalyte.AdjustedAnalyteStatus4
                        .AdjustedAnalyteStatus5 = lPaddockEvalAnalyte.AdjustedAnalyteStatus5
                        .AdjustedApplyAmount4 = lPaddockEvalAnalyte.AdjustedApplyAmount4
                        .AdjustedApplyAmount5 = lPaddockEvalAnalyte.AdjustedApplyAmount5
                        .AdjustedComment4 = lPaddockEvalAnalyte.AdjustedComment4
                        .AdjustedComment5 = lPaddockEvalAnalyte.AdjustedComment5

                    End With
                    ' Each updated analyte is submitted before the next lookup.
                    dc.SubmitChanges()
                End If
            Next

            ' | update the recommendation blends
            ' v

            ' first, remove ALL the recommendation blends rates

            Dim lDeletableRecommendationBlendsRates = From x In dc.RecommendationBlendRates Where x.RecommendationBlend.RecommendationID = lRecommendationSoilMate.RecommendationID

            ' The rates are deleted first; they hold a RecommendationBlendID, so clearing them
            ' leaves no rate pointing at a blend that is about to be removed.
            dc.RecommendationBlendRates.DeleteAllOnSubmit(lDeletableRecommendationBlendsRates)

            dc.SubmitChanges()


            ' then delete ALL the recommendations blends
            Dim lDeletableRecommendationBlends = (From x In dc.RecommendationBlends Where x.RecommendationID = lRecommendationSoilMate.RecommendationID Select x.RecommendationBlendID).ToList

            ' A one-element parameter array; its slot is replaced with the current blend ID before
            ' each call, so the initial 0 is never sent.
            Dim lParameter(0) As System.Data.SqlClient.SqlParameter
            lParameter(0) = New System.Data.SqlClient.SqlParameter("@RecommendationBlendID", 0)
            ' Passing no transaction means each delete call runs on its own, outside the data
            ' context's SubmitChanges.
            Dim lTransaction As System.Data.SqlClient.SqlTransaction = Nothing
            For Each lRecommendationBlendID In lDeletableRecommendationBlends
                lParameter(0) = New System.Data.SqlClient.SqlParameter("@RecommendationBlendID", lRecommendationBlendID)
                ' Each blend ID is deleted by the stored procedure; an empty ID list means it is
                ' never called.
                Dim lOK As Boolean = m_dataUtil.executeSP("sp_RecommendationBlend_Delete", lParameter, lTransaction)
                ' A failed delete only records the error and the loop goes on, so m_lastError
                ' keeps the last failure and the copying below still runs.
                If lOK = False Then
                    Me.m_lastError = m_dataUtil.lastError
                End If
            Next

            ' now add the blends and their blend rates


            Dim lNewRecommendationBlends = From x In dc.RecommendationBlends Where x.RecommendationID = Me.m_recommendation.ID

            ' Each source blend gets a new blend under the paddock's recommendation, with one
            ' rate.
            For Each l_newRecommendationBlend In lNewRecommendationBlends
                ' save the recommendations blends

                Dim lNewRecommendationBlendID As Integer = 0

                ' save the recommendation blends
                Dim lNewBlend As New Linq.RecommendationBlend
                With lNewBlend
                    .RecommendationID = lRecommendationSoilMate.RecommendationID
                    .FPDBlendID = l_newRecommendationBlend.FPDBlendID
                    .OtherBlendID = l_newRecommendationBlend.OtherBlendID
                    .ApplicationCommentID = l_newRecommendationBlend.ApplicationCommentID
                    .TimingCommentID = l_newRecommendationBlend.TimingCommentID
                    .FPDApplicationTypeID = l_newRecommendationBlend.FPDApplicationTypeID
                    .Sequence = l_newRecommendationBlend.Sequence
                    .Sugar_CropCycleID = l_newRecommendationBlend.Sugar_CropCycleID
                End With

                dc.RecommendationBlends.InsertOnSubmit(lNewBlend)
                ' Submitted so that the generated RecommendationBlendID can be read on the next
                ' line.
                dc.SubmitChanges()

                lNewRecommendationBlendID = lNewBlend.RecommendationBlendID

                ' A zero ID means no key came back, and then no rate row is added for this blend.
                If lNewRecommendationBlendID = 0 Then

                Else
                    ' save the recommendation blend rates
                    Dim lNewRate As Double = 0
                    ' A rate of 0 and Selected = False are kept when the source has no rate row
                    ' for this blend.
                    Dim lSelected As Boolean = False

                    ' Only the source rate recorded against the first local evaluation is used;
                    ' rates for other evaluations are not copied.
                    Dim l_newRecommendationBlendRate = (From x In dc.RecommendationBlendRates Where x.RecommendationBlendID = l_newRecommendationBlend.RecommendationBlendID And x.RecommendationEvaluationID = Me.m_localRecommendationEvaluationCollection(0).RecommendationEvaluationID).FirstOrDefault()

                    If l_newRecommendationBlendRate Is Nothing Then
                        ' nothing
                    Else
                        ' Otherwise the source values are used, so a source rate of 150 selected
                        ' gives a paddock rate of 150 selected.
                        lNewRate = l_newRecommendationBlendRate.Rate
                        lSelected = l_newRecommendationBlendRate.Selected
                    End If


                    Dim lNewItem As New Linq.RecommendationBlendRate
                    With lNewItem
                        .RecommendationBlendID = lNewRecommendationBlendID
                        ' The rate is tied to the paddock's evaluation found earlier, not to the
                        ' source evaluation.
                        .RecommendationEvaluationID = lRecommendationEvaluation.RecommendationEvaluationID
                        .Rate = lNewRate
                        .Selected = lSelected
                    End With
                    dc.RecommendationBlendRates.InsertOnSubmit(lNewItem)
                    ' Each rate is submitted with its blend, so after the loop the paddock has one
                    ' rate per copied blend.
                    dc.SubmitChanges()

                End If

            Next


        Next

    End Sub

#End Region

End Class
End Namespace
