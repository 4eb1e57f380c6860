' Copies the recommendation open in the wizard onto each paddock in _myPaddocks by writing new
' rows through one LINQ to SQL data context. For each paddock it finds or creates a management
' zone for the source zone's season year. It then finds or creates a paddock section in that zone,
' and only after that builds the recommendation, its evaluation, its analyte rows, its SoilMate
' record and a link row back to the source SoilMate record. Each insert is submitted at once so
' the generated key can feed the next row. Source values come partly from saved database rows and
' partly from the first entry of m_localRecommendation's evaluation collection, so that record
' must already be saved and hold at least one evaluation.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data.OleDb
Imports System.Drawing
Imports c1.win.c1flexgrid
Imports C1.C1Excel
Imports C1.Win.C1Command
Imports C1.Win.C1Input
Imports C1.Win.C1TrueDBGrid
Imports DevComponents.DotNetBar
Imports excel = Microsoft.Office.Interop.Excel
Imports System.Xml.Serialization
Imports System.Xml
Imports SoilMate.ReportsData
Imports SoilMate.Recommendation
Imports SoilMate.ExportData
Imports SoilMate.UserRoles


Partial Public Class frmWizardEvaluationSoilMate  'Template
    Inherits Form

#Region "  Local Data  "
#End Region

#Region "  Get Data  "



#End Region

#Region "  Set Data  "
    ''' <summary>
    ''' Every call adds a new recommendation per paddock, even for a paddock handled before, but the
    ''' zone and section lookups below reuse rows that already exist rather than adding more.
    ''' </summary>
    Private Sub DuplicateRecommendation()
        ' One context tracks every row inserted below, so keys read back from earlier inserts can
        ' be used by later ones in the same pass.
        Dim db As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)
        Dim paddockID As Integer = 0
        Dim paddockSectionID As Integer = 0

        ' Follows the saved RecommendationSoilMate row to its parent Recommendation; if no saved
        ' row has that ID this is Nothing, and the name copy further down throws
        ' NullReferenceException.
        Dim originalRecommendation = (From x In db.RecommendationSoilMates
                                      Where x.RecommendationSoilMateID = m_localRecommendation.localRecommendationSoilMate.RecommendationSoilMateID
                                      Select x.Recommendation).FirstOrDefault

        ' Each entry must hold a value, since i.Value on an empty Integer? raises
        ' InvalidOperationException.
        For Each i As Integer? In _myPaddocks
            paddockID = i.Value

            Dim currentPaddock = (From x In db.Paddocks Where x.PaddockID = paddockID).FirstOrDefault

            Dim zoneID As Integer = 0
            ' Reset from the source section on every pass, because the branch below overwrites
            ' zoneID with the target paddock's zone.
            zoneID = m_localRecommendation.localRecommendationEvaluationCollection(0).PaddockSection.ManagementZoneID

            Dim currentZone = (From x In db.ManagementZones Where x.ManagementZoneID = zoneID Select x).FirstOrDefault

            ' A zone counts as existing when it shares the season year and sits on the target
            ' paddock; its name is not compared. Example: source zone in season year 7, target
            ' paddock 12, so any zone with SeasonYearID 7 and PaddockID 12 is reused.
            Dim existingZone = (From x In db.ManagementZones
                                Where x.SeasonYearID = currentZone.SeasonYearID And x.PaddockID = paddockID
                                Select x).FirstOrDefault

            ' A new zone takes its name and season year from the source zone, but its notes and
            ' area from the target paddock.
            If existingZone Is Nothing Then
                Dim newZone As New SoilMate.Linq.ManagementZone
                With newZone
                    .PaddockID = i.Value
                    .SeasonYearID = currentZone.SeasonYearID
                    .ManagementZoneName = currentZone.ManagementZoneName
                    .GeneralNotes = currentPaddock.GeneralNotes
                    .FertilizerNotes = currentPaddock.FertilizerNotes
                    .Area = currentPaddock.Area
                    .DateCreated = Now
                    .DateModified = Now
                End With
                db.ManagementZones.InsertOnSubmit(newZone)
                ' Submitted here so that ManagementZoneID is filled from the database before the
                ' section lookup filters on it.
                db.SubmitChanges()
                zoneID = newZone.ManagementZoneID
            Else
                zoneID = existingZone.ManagementZoneID
            End If

            ' Takes the first section found in the zone, whatever its crop or name, so in a zone
            ' with several sections the copy attaches to just one of them.
            Dim existingSection = (From x In db.PaddockSections Where x.ManagementZoneID = zoneID Select x).FirstOrDefault

            If existingSection Is Nothing Then
                Dim newSection As New SoilMate.Linq.PaddockSection
                With newSection
                    .ManagementZoneID = zoneID
                    ' Example: a paddock named North gives the section name "All of North".
                    .PaddockSectionName = "All of " & currentPaddock.PaddockName
                    .CropID = m_localRecommendation.localRecommendationEvaluationCollection(0).PaddockSection.CropID
                    .CropOther = m_localRecommendation.localRecommendationEvaluationCollection(0).PaddockSection.CropOther
                    .CropVariety = m_localRecommendation.localRecommendationEvaluationCollection(0).PaddockSection.CropVariety
                    .LatitudeGPS = m_localRecommendation.localRecommendationEvaluationCollection(0).PaddockSection.LatitudeGPS
                    .LongitudeGPS = m_localRecommendation.localRecommendationEvaluationCollection(0).PaddockSection.LongitudeGPS
                    .Altitude = m_localRecommendation.localRecommendationEvaluationCollection(0).PaddockSection.Altitude
                    .GridReference = m_localRecommendation.localRecommendationEvaluationCollection(0).PaddockSection.GridReference
                    ' DBNull values are skipped, leaving Area, AreaPercent and SoilTextureID at
                    ' the new entity's defaults instead of passing DBNull to CType.
                    If Not IsDBNull(m_localRecommendation.localRecommendationEvaluationCollection(0).PaddockSection.Area) Then .Area = CType(m_localRecommendation.localRecommendationEvaluationCollection(0).PaddockSection.Area, Double?)
                    If Not IsDBNull(m_localRecommendation.localRecommendationEvaluationCollection(0).PaddockSection.AreaPercent) Then .AreaPercent = CType(m_localRecommendation.localRecommendationEvaluationCollection(0).PaddockSection.AreaPercent, Double?)
                    .DateCreated = Now
                    .DateModified = Now
                    If Not IsDBNull(m_localRecommendation.localRecommendationEvaluationCollection(0).PaddockSection.SoilTextureID) Then .SoilTextureID = CType(m_localRecommendation.localRecommendationEvaluationCollection(0).PaddockSection.SoilTextureID, Integer?)
                End With
                db.PaddockSections.InsertOnSubmit(newSection)
                db.SubmitChanges()
                paddockSectionID = newSection.PaddockSectionID
            Else
                paddockSectionID = existingSection.PaddockSectionID
            End If

            ' Example: original "Wheat Plan" copied to paddock North is named "Wheat Plan
            ' (North)". Comments are copied, while adviser, status and version are set here: the
            ' adviser is the current user, not the original adviser.
            Dim newRecommendation As New SoilMate.Linq.Recommendation
            With newRecommendation
                .RecommendationName = originalRecommendation.RecommendationName & " (" & currentPaddock.PaddockName & ")"
                .AdviserID = g_currentUserAdviserID
                .EvaluationComments = originalRecommendation.EvaluationComments
                .RecommendationComments = originalRecommendation.RecommendationComments
                .RecommendationStatusID = 1
                .BaseRecommendationID = Nothing
                .RecommendationVersion = 2
                .ImplementationComments = originalRecommendation.ImplementationComments
                .DateCreated = Now
                .DateModified = Now
            End With
            db.Recommendations.InsertOnSubmit(newRecommendation)
            ' The new RecommendationID must exist before the evaluation row can point to it.
            db.SubmitChanges()

            Dim newEvaluation As New SoilMate.Linq.RecommendationEvaluation
            With newEvaluation
                .RecommendationID = newRecommendation.RecommendationID
                ' Lab test, evaluation and crop come from the in-memory first evaluation, not the
                ' database; CInt raises InvalidCastException if one of them holds DBNull or
                ' another value it cannot convert.
                .LabTestID = CInt(m_localRecommendation.localRecommendationEvaluationCollection(0).LabTestID)
                .EvaluationID = CInt(m_localRecommendation.localRecommendationEvaluationCollection(0).EvaluationID)
                .PaddockSectionID = paddockSectionID
                ' Crop and target yield here come from Extra, while the section crop above came
                ' from PaddockSection, so the two can differ.
                .TargetYield = m_localRecommendation.localRecommendationEvaluationCollection(0).Extra.targetYield
                .CropID = CInt(m_localRecommendation.localRecommendationEvaluationCollection(0).Extra.cropID)
                .CropOther = m_localRecommendation.localRecommendationEvaluationCollection(0).Extra.cropOther
                .CropVariety = m_localRecommendation.localRecommendationEvaluationCollection(0).Extra.cropVariety
            End With
            db.RecommendationEvaluations.InsertOnSubmit(newEvaluation)
            db.SubmitChanges()

            ' The filter covers every evaluation of the original recommendation, so if it has more
            ' than one, all their analyte rows end up under the single new evaluation.
            Dim analytes = From x In db.RecommendationEvaluationAnalytes
                           Where x.RecommendationEvaluation.RecommendationID = originalRecommendation.RecommendationID
                           Select x

            ' ToList reads all source rows first, so the query is no longer open when each insert
            ' below is submitted.
            For Each analyte In analytes.ToList()
                Dim newAnalyte As New SoilMate.Linq.RecommendationEvaluationAnalyte
                Try
                    With newAnalyte
                        .RecommendationEvaluationID = newEvaluation.RecommendationEvaluationID
                        .AnalyteID = analyte.AnalyteID
                        ' Source and IO mode are forced to NonTested and Output for every copy.
                        ' All other values are copied as they stand, including the numbered sets 2
                        ' to 5.
                        .AnalyteSourceID = AnalyteSources.NonTested
                        .EvalModelIOModeID = EvalModelIOModes.Output
                        .ActualAnalyteStatus = analyte.ActualAnalyteStatus
                        .AnalyteResult = analyte.AnalyteResult
                        .ActualApplyAmount = analyte.ActualApplyAmount
                        .ActualComment = analyte.ActualComment
                        .AdjustedAnalyteStatus = analyte.AdjustedAnalyteStatus
                        .AdjustedApplyAmount = analyte.AdjustedApplyAmount
                        .AdjustedComment = analyte.AdjustedComment
                        .ActualAnalyteStatus2 = analyte.ActualAnalyteStatus2
                        .ActualAnalyteStatus3 = analyte.ActualAnalyteStatus3
                        .ActualApplyAmount2 = analyte.ActualApplyAmount2
                        .ActualApplyAmount3 = analyte.ActualApplyAmount3
                        .ActualComment2 = analyte.ActualComment2
                        .ActualComment3 = analyte.ActualComment3
                        .AdjustedAnalyteStatus2 = analyte.AdjustedAnalyteStatus2
                        .AdjustedAnalyteStatus3 = analyte.AdjustedAnalyteStatus3
                        .AdjustedApplyAmount2 = analyte.AdjustedApplyAmount2
                        .AdjustedApplyAmount3 = analyte.AdjustedApplyAmount3
                        .AdjustedComment2 = analyte.AdjustedComment2
                        .AdjustedComment3 = analyte.AdjustedComment3
                        .ActualAnalyteStatus4 = analyte.ActualAnalyteStatus4
                        .ActualAnalyteStatus5 = analyte.ActualAnalyteStatus5
                        .ActualApplyAmount4 = analyte.ActualApplyAmount4
                        .ActualApplyAmount5 = analyte.ActualApplyAmount5
                        .ActualComment4 = analyte.ActualComment4
                        .ActualComment5 = analyte.ActualComment5
                        .AdjustedAnalyteStatus4 = analyte.AdjustedAnalyteStatus4
                        .AdjustedAnalyteStatus5 = analyte.AdjustedAnalyteStatus5
                        .AdjustedApplyAmount4 = analyte.AdjustedApplyAmount4
                        .AdjustedApplyAmount5 = analyte.AdjustedApplyAmount5
                        .AdjustedComment4 = analyte.AdjustedComment4
                        .AdjustedComment5 = analyte.AdjustedComment5
                    End With
                    db.RecommendationEvaluationAnalytes.InsertOnSubmit(newAnalyte)
                    ' Submitted one analyte at a time, so when one fails, the analytes before it
                    ' are already submitted.
                    db.SubmitChanges()
                Catch ex As Exception
                    Dim message As String = ""
                    message = ex.Message
                    ' Throw rethrows the same exception with its stack, ending both this loop and
                    ' the paddock loop. The rows submitted earlier in the call are not removed
                    ' here.
                    Throw
                End Try
            Next

            ' Expects one SoilMate row for the original recommendation; if there is none, the copy
            ' below throws NullReferenceException at the first field read.
            Dim originalSoilMate = (From x In db.RecommendationSoilMates
                                    Where x.RecommendationID = originalRecommendation.RecommendationID
                                    Select x).FirstOrDefault

            ' Every listed field is copied unchanged; only RecommendationID points at the new
            ' recommendation.
            Dim newSoilMate As New SoilMate.Linq.RecommendationSoilMate
            With newSoilMate
                .RecommendationID = newRecommendation.RecommendationID
                .Sequence = originalSoilMate.Sequence
                .LabTestPreloggedID = originalSoilMate.LabTestPreloggedID
                .LocationID = originalSoilMate.LocationID
                .LocationSoilID = originalSoilMate.LocationSoilID
                .SampleDate = originalSoilMate.SampleDate
                .PlantingDate = originalSoilMate.PlantingDate
                .HarvestDate = originalSoilMate.HarvestDate
                .SampleDepthFrom = originalSoilMate.SampleDepthFrom
                .SampleDepthTo = originalSoilMate.SampleDepthTo
                .BulkDensity = originalSoilMate.BulkDensity
                .TargetYield = originalSoilMate.TargetYield
                .TargetProtein = originalSoilMate.TargetProtein
                .Comments = originalSoilMate.Comments
                .SoilTextureID = originalSoilMate.SoilTextureID
                .DistrictID = originalSoilMate.DistrictID
                .DistrictYieldPotential = originalSoilMate.DistrictYieldPotential
                .AvgBlockYield = originalSoilMate.AvgBlockYield
                .AdjustedYieldPotential = originalSoilMate.AdjustedYieldPotential
                .NonTestedNitricK = originalSoilMate.NonTestedNitricK
                .Sugar_CropClassID = originalSoilMate.Sugar_CropClassID
                .Sugar_PlantTypeID = originalSoilMate.Sugar_PlantTypeID
                .Sugar_LegumeCropID = originalSoilMate.Sugar_LegumeCropID
                .LegumeCropHarvested = originalSoilMate.LegumeCropHarvested
                .Sugar_DryMass_RateID = originalSoilMate.Sugar_DryMass_RateID
                .Irrigation = originalSoilMate.Irrigation
                .IrrigationVolume = originalSoilMate.IrrigationVolume
                .N_Concentration = originalSoilMate.N_Concentration
                .N_Estimate = originalSoilMate.N_Estimate
                .S_Concentration = originalSoilMate.S_Concentration
                .S_Estimate = originalSoilMate.S_Estimate
                .K_Concentration = originalSoilMate.K_Concentration
                .K_Estimate = originalSoilMate.K_Estimate
                .Sugar_MillByProductID = originalSoilMate.Sugar_MillByProductID
                .Sugar_MillByProduct_AppRate = originalSoilMate.Sugar_MillByProduct_AppRate
                .OverwriteSoilTexture = originalSoilMate.OverwriteSoilTexture
            End With
            db.RecommendationSoilMates.InsertOnSubmit(newSoilMate)
            db.SubmitChanges()

            ' Uses the same filter as the lookup above, so it gives the source row's key. The row
            ' just inserted carries the new RecommendationID and cannot match.
            Dim originalSoilMateID As Integer = (From x In db.RecommendationSoilMates
                                                 Where x.RecommendationID = originalRecommendation.RecommendationID
                                                 Select x.RecommendationSoilMateID).FirstOrDefault

            ' The link row ties the source SoilMate record to its copy for this paddock. The
            ' source key goes in RecommendationSoilMateID and the copy's key goes in
            ' Paddock_RecommendationSoilMateID.
            Dim newSoilMatePaddock As New SoilMate.Linq.RecommendationSoilMatePaddock
            With newSoilMatePaddock
                .RecommendationSoilMateID = originalSoilMateID
                .PaddockID = i.Value
                .Paddock_RecommendationSoilMateID = newSoilMate.RecommendationSoilMateID
                .CreatedDate = Now
                .ModifiedDate = Now
            End With
            db.RecommendationSoilMatePaddocks.InsertOnSubmit(newSoilMatePaddock)
            ' Ends the pass for this paddock with every row submitted before the next paddock
            ' starts.
            db.SubmitChanges()
        Next
    End Sub

#End Region

#Region "  Local Functions  "



#End Region

End Class
