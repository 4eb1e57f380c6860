' Keeps one purchase order's sample items in memory and moves them between that list and the
' SoilMate and WA broadacre databases through LINQ to SQL. The constructor that takes an order
' number fills the list from LabTestPrelogged rows. AddItem, UpdateItem, RemoveItem and
' resetSequence then edit the list, and SaveOrder writes each item back, inserting through addLT
' or updating through updateLT. Both data contexts live as long as the object, and each write
' submits at once, so rows already saved stay saved when a later item fails. Failures in the load,
' save and season or paddock lookups go to ErrorMessage instead of propagating. The remaining
' methods query or change whole orders in the database, upload an order to a web service and print
' it.
Imports SoilMate.Linq
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.IO
Imports System.Linq
Imports System.Xml
Imports System.Xml.Linq
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.Editors
Imports DevComponents.AdvTree
Namespace Data
''' <summary>
''' Both data contexts track every entity they load for the life of an instance, so repeated queries
''' on the same instance hand back the same tracked row objects.
''' </summary>
Public Class PurchaseOrder
#Region " SubClass "

#End Region
#Region " Enums "
    ''' <summary>
    ''' The values 1 to 4 are the codes getStatusCount takes as pStatus. getStatus returns either
    ''' Filled's value or 0, and 0 is not a member here.
    ''' </summary>
    Public Enum POFillStatus
        Filled = 1
        PartialFilled = 2
        Unfilled = 3
        Overfilled = 4
    End Enum

    'Structs
#Region "Structs"

    ''' <summary>
    ''' One extra coordinate pair for an item. loadOrder builds these from LabTestGP rows in
    ''' Sequence order, and the save methods turn each back into a LabTestGP row.
    ''' </summary>
    Public Structure GPSPoint
        Dim Latitude As Double
        Dim Longitude As Double
    End Structure
#End Region

    Private Enum ItemMatchedStatus
        Unmatched = 0
        Matched = 1
    End Enum
    Private Enum ItemAttachedStatus
        Unattached = 0
        Attached = 1
    End Enum
    ''' <summary>
    ''' One row of OrderSummary: a test type, its code and how many list items carry it.
    ''' </summary>
    Structure Summary
        Dim TestTypeID As Integer
        Dim TestCode As String
        Dim Count As Integer
    End Structure
    ''' <summary>
    ''' Because this is a structure, an item is copied whenever it is read from POItemCollection or
    ''' passed to a method. Edits to a copy change nothing in the list until UpdateItem puts it
    ''' back.
    ''' </summary>
    Structure PurchaseOrderItem
        'Will include every combination of 
        ' TestTypes, furthermore it will imiplement additional Commensurate data DBs 
        ' ie: Sugarcane, Grains,Cotton etc

        Dim LabTestPreloggedID As Nullable(Of Integer)  ' Eventual SoilMate ID (For update function)
        ''' <summary>
        ''' The key for findItem, RemoveItem and barcodeInCollection and for database lookups. When
        ''' two items share a barcode, those list lookups act on the first one only.
        ''' </summary>
        Dim BarCode As String
        Dim TestTypeID As Integer                  'New Test ID
        Dim PaddockSectionID As Integer        'PaddockSection (used for audit file)
        Dim SampleDate As Date             ' Used for sort and check replication
        Dim LabID As Integer
        ''' <summary>
        ''' loadOrder derives EvalModel from the models attached to this evaluation.
        ''' </summary>
        Dim EvaluationID As Nullable(Of Integer)
        Dim Description As String
        Dim CropInfo As String
        ''' <summary>
        ''' resetSequence and getSequence order items within a batch by DepthFrom and then DepthTo.
        ''' In resetSequence a Nothing depth sorts ahead of any value.
        ''' </summary>
        Dim DepthFrom As Nullable(Of Integer)
        Dim DepthTo As Nullable(Of Integer)
        Dim BulkDensity As Nullable(Of Decimal)

        Dim SeasonID As Integer 'PaddockSection (used for audit file)
        Dim SeasonYear As Integer 'PaddockSection (used for audit file)

        Dim LatitudeGPS As Nullable(Of Double)
        Dim LongitudeGPS As Nullable(Of Double)
        ''' <summary>
        ''' A value here is enough for getStatus to report Filled without a database query.
        ''' </summary>
        Dim LabTestID As Nullable(Of Integer)  ' SoilMate LabTest ID
        'Sub-Classes (for commensurate data)
        Dim GrainData As GrainNData
        Dim CottonData As CotNData
        Dim SugarcaneData As SugarcaneData
        Dim WABAcreGrain As SoilMate.EvaluationModel.EvaluationModelWABAcreGrain
        Dim WABAcrePasture As SoilMate.EvaluationModel.EvaluationModelWABAcrePasture
        ''' <summary>
        ''' Chooses which sub-data is written on save. 17 copies GrainData, 18 CottonData and 20
        ''' SugarcaneData onto the LabTestPrelogged row, while 23 writes WABAcreGrain and 24 writes
        ''' WABAcrePasture to a WA recommendation row. Nothing writes only the common fields.
        ''' </summary>
        Dim EvalModel As Nullable(Of Integer)

        ''' <summary>
        ''' Set by loadOrder from getStatus: the Filled code 1, or 0.
        ''' </summary>
        Dim Status As Integer
        ''' <summary>
        ''' Only True routes a saved item to deleteLT in SaveOrder. False and Nothing both update
        ''' it.
        ''' </summary>
        Dim IsMarkedForDeletion As Nullable(Of Boolean)
        Dim ProductCode As String
        Dim TradingName As String
        Dim Farm As String
        Dim Paddock As String
        ''' <summary>
        ''' Empty or Nothing marks a top-level item. On save a child's parent is resolved to
        ''' ParentLabTestPreloggedID by this barcode. The same barcode also becomes the child's
        ''' GroupTag and its resetSequence batch.
        ''' </summary>
        Dim ParentBarcode As String

        ' TreeViewTag is in the form of ":LatitudeGPS, LongitudeGPS:Description:BulkDensity:GrainSubPaddockID:EvaluationDate      
        Dim TreeViewTag As String  'All data required to add to treeview. Set by produceSelectedTag, called by update and add
        ''' <summary>
        ''' Saved as 0 when Nothing. resetSequence renumbers all items from 0.
        ''' </summary>
        Dim Sequence As Nullable(Of Integer)
        ''' <summary>
        ''' AddItem, UpdateItem and loadOrder each overwrite it with ParentBarcode when there is
        ''' one, and with BarCode otherwise.
        ''' </summary>
        Dim GroupTag As String 'helper field to assist with report sorting
        Dim isModified As Nullable(Of Boolean)
        ''' <summary>
        ''' UpdateItem looks for this barcode first. An item whose barcode was changed therefore
        ''' replaces its old entry instead of being added a second time.
        ''' </summary>
        Dim oldBarcode As String
        ''' <summary>
        ''' On save the row's LabTestGP children are replaced by one row per point. Nothing leaves
        ''' the row with no extra points.
        ''' </summary>
        Dim AdditionalGPS As List(Of GPSPoint)

    End Structure
#End Region 'Structs
#Region " Private Variables "
    Private _poNO As String
    Private _labID As Integer
    ''' <summary>
    ''' POItemCollection returns this list itself, so callers share and can change it directly.
    ''' loadOrder and the default constructor replace it with a new list.
    ''' </summary>
    Private _poItemCollection As New List(Of PurchaseOrderItem)
    ''' <summary>
    ''' These five fields are scratch holders that loadOrder refills for every row. Each item keeps
    ''' the objects built for its own row.
    ''' </summary>
    Private _grainData As GrainNData
    Private _cottonData As CotNData
    Private _sugarCane As SugarcaneData
    Private _waBAcreGrain As SoilMate.EvaluationModel.EvaluationModelWABAcreGrain
    Private _waBAcrePasture As SoilMate.EvaluationModel.EvaluationModelWABAcrePasture
    ''' <summary>
    ''' Both contexts use the same connection string. Each SubmitChanges commits on its own, so an
    ''' insert through one context is not undone if a later write through the other fails.
    ''' </summary>
    Private _smDB As New SoilMate_LinqDataContext(g_connectionString)
    Private _waDB As New WABroadacre.linq.WABroadacre_linqDataContext(g_connectionString)

    ''' <summary>
    ''' Holds only the latest failure text. The constructors set it to empty, and a later successful
    ''' call does not clear it.
    ''' </summary>
    Private _errMsg As String
#End Region ' Private Variables
#Region " Public Functions "
    Public ReadOnly Property ErrorMessage As String
        Get
            Return _errMsg
        End Get
    End Property
    Public ReadOnly Property POItemCollection As List(Of PurchaseOrderItem)
        Get
            Return _poItemCollection
        End Get
    End Property
    Public Property LabID As Integer
        Get
            Return _labID
        End Get
        Set(value As Integer)
            _labID = value
        End Set
    End Property
    Public Property PONo() As String
        Get
            Return _poNO
        End Get
        Set(ByVal value As String)
            _poNO = value
        End Set
    End Property

    ''' <summary>
    ''' Reports Filled only for an item that has a LabTestPreloggedID and either a LabTestID or a
    ''' LabTestPrelogged row with the same barcode. Every other item gets 0. Inside loadOrder each
    ''' barcode comes from an existing row, so the lookup finds that row and every loaded item reads
    ''' as Filled.
    ''' </summary>
    Private Function getStatus(ByVal pPOItem As PurchaseOrderItem) As Nullable(Of Integer)
        If pPOItem.LabTestPreloggedID.HasValue Then
            If pPOItem.LabTestID.HasValue Then
                Return Integer.Parse(POFillStatus.Filled)
            Else
                'Find in LabTestPrelogged
                Dim lPrelogged = (From x In _smDB.LabTestPreloggeds Where x.Barcode = pPOItem.BarCode).FirstOrDefault
                If lPrelogged IsNot Nothing Then
                    Return Integer.Parse(POFillStatus.Filled)
                Else
                    Return 0
                End If
            End If
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Returns the ID of the first LabTestPrelogged row with this barcode, or Nothing when no row
    ''' has it. getPreloggedID relies on this to turn a parent barcode into an ID.
    ''' </summary>
    Public Function getLabTestPreloggedID(ByVal pBarcode As String) As Nullable(Of Integer)
        getLabTestPreloggedID = Nothing
        Dim lLT = (From x In _smDB.LabTestPreloggeds Where x.Barcode = pBarcode).FirstOrDefault()
        If lLT IsNot Nothing Then
            getLabTestPreloggedID = lLT.LabTestPreloggedID
        End If
    End Function
    ''' <summary>
    ''' The same lookup against LabTests: the first matching LabTestID, or Nothing when the barcode
    ''' has no lab test.
    ''' </summary>
    Public Function getLabTestID(ByVal pBarcode As String) As Nullable(Of Integer)
        getLabTestID = Nothing
        Dim lLT = (From x In _smDB.LabTests Where x.Barcode = pBarcode).FirstOrDefault()
        If lLT IsNot Nothing Then
            getLabTestID = lLT.LabTestID
        End If
    End Function
    ''' <summary>
    ''' loadOrder makes the same choice but tests 18 before 17. An evaluation that carries both
    ''' models therefore gets 17 here and 18 there.
    ''' </summary>
    Public Function getEvalModel(ByVal pEvalID As Integer) As Nullable(Of Integer)
        Dim lEval As SoilMate.Linq.Evaluation = (From x In _smDB.Evaluations Where x.EvaluationID = pEvalID).FirstOrDefault
        getEvalModel = Nothing
        If lEval IsNot Nothing Then
            ' The first match wins in the order 17, 18, 20, 23, 24, tested on
            ' EvalModelID. Nothing is returned when the evaluation is missing or has
            ' none of these.
            If lEval.EvaluationEvalModels.Any(Function(g) g.EvalModelID.Equals(17)) Then
                Return New Nullable(Of Integer)(17)
            ElseIf lEval.EvaluationEvalModels.Any(Function(g) g.EvalModelID.Equals(18)) Then
                Return New Nullable(Of Integer)(18)
            ElseIf lEval.EvaluationEvalModels.Any(Function(g) g.EvalModelID.Equals(20)) Then
                Return New Nullable(Of Integer)(20)
            ElseIf lEval.EvaluationEvalModels.Any(Function(g) g.EvalModelID.Equals(23)) Then
                Return New Nullable(Of Integer)(23)
            ElseIf lEval.EvaluationEvalModels.Any(Function(g) g.EvalModelID.Equals(24)) Then
                Return New Nullable(Of Integer)(24)
            Else
                Return Nothing

            End If
        End If
    End Function
    ''' <summary>
    ''' Writes an already saved item back to the database. Models 23 and 24 update only the WA
    ''' recommendation row. Any other model, including Nothing, updates the LabTestPrelogged row
    ''' with the model fields and the common fields. An exception stops this item only: it is
    ''' recorded in _errMsg and SaveOrder moves on to the next item.
    ''' </summary>
    Private Sub updateLT(ByVal pPOItem As PurchaseOrderItem)
        Try
            ' When EvalModel is Nothing both flags are Nothing, which OrElse and If treat as
            ' False, so such an item takes the LabTestPrelogged branch.
            Dim lIsSugarcane As Nullable(Of Boolean) = pPOItem.EvalModel = 23
            Dim lIsCotton As Nullable(Of Boolean) = pPOItem.EvalModel = 24
            If lIsSugarcane OrElse lIsCotton Then
                If pPOItem.EvalModel = 23 Then
                    ' Takes the newest grain recommendation, the one with the highest
                    ' RecoBAcreGrainID, for this prelogged row that has no
                    ' RecommendationSoilMateID yet. If there is none, nothing is written for this
                    ' item and no error is set.
                    Dim lRecoGrain As WABroadacre.linq.RecommendationWBAcreGrain = (From x In _waDB.RecommendationWBAcreGrains Order By x.RecoBAcreGrainID Descending Where x.LabTestPreloggedID = pPOItem.LabTestPreloggedID And x.RecommendationSoilMateID Is Nothing).FirstOrDefault
                    If lRecoGrain IsNot Nothing Then
                        With lRecoGrain
                            .RALTEVIABacreCropID = pPOItem.WABAcreGrain.CropType
                            .TargetYield = pPOItem.WABAcreGrain.TargetYield
                            .TargetYieldLow = pPOItem.WABAcreGrain.TargetYieldLow
                            .TargetYieldHigh = pPOItem.WABAcreGrain.TargetYieldHigh
                            .ExpectedGrainPrice = pPOItem.WABAcreGrain.ExpectedGrainPrice
                            .ExpKPrice = pPOItem.WABAcreGrain.ExpectedKPrice
                            .ExpPPrice = pPOItem.WABAcreGrain.ExpectedPPrice
                            .FutureValueK = pPOItem.WABAcreGrain.ResidualValueK
                            .FutureValueP = pPOItem.WABAcreGrain.ResidualValueP
                            .InterestPeriod = pPOItem.WABAcreGrain.InterestPeriod
                            .InterestRate = pPOItem.WABAcreGrain.InterestRate
                        End With
                        ' Commits through the WA context only. The LabTestPrelogged row is not
                        ' changed in this branch.
                        _waDB.SubmitChanges()
                    End If

                ElseIf pPOItem.EvalModel = 24 Then
                    ' The same rule for pasture rows: the newest by RecoBAcrePastureID that still
                    ' has no RecommendationSoilMateID.
                    Dim lRecoPasture As WABroadacre.linq.RecommendationWBAcrePasture = (From x In _waDB.RecommendationWBAcrePastures Order By x.RecoBAcrePastureID Descending Where x.LabTestPreloggedID = pPOItem.LabTestPreloggedID And x.RecommendationSoilMateID Is Nothing).FirstOrDefault
                    If lRecoPasture IsNot Nothing Then
                        With lRecoPasture
                            .WA_PastureCompositionID = pPOItem.WABAcrePasture.PastureComposition
                            .WA_RainfallZoneID = pPOItem.WABAcrePasture.RainfallZone
                            .StockingRateTarget = pPOItem.WABAcrePasture.StockingRateTarget
                            .TargetSoilBuildUpDepth = pPOItem.WABAcrePasture.TargetSoilBuildupRate
                            .BuildUpDevPeriod = pPOItem.WABAcrePasture.BuildUpPeriod
                            .SoilTextureID = pPOItem.WABAcrePasture.SoilTexture
                        End With
                        _waDB.SubmitChanges()
                    End If
                End If
            Else

                ' Loads the row by its ID. A missing row makes the whole update a silent no-op.
                Dim loLT As SoilMate.Linq.LabTestPrelogged = (From x In _smDB.LabTestPreloggeds Where (x.LabTestPreloggedID = pPOItem.LabTestPreloggedID)).FirstOrDefault

                If loLT IsNot Nothing Then
                    With loLT

                        ' These branches read the sub-data without a Nothing check. A Nothing
                        ' GrainData, CottonData or SugarcaneData raises an exception, and the
                        ' Catch records it in _errMsg.
                        If pPOItem.EvalModel = 17 Then
                            .HarvestDate = pPOItem.GrainData.HarvestDate
                            .HarvestIndexAvg = pPOItem.GrainData.HarvestIndexAvg
                            .InCropN = pPOItem.GrainData.InCropN
                            .LocationID = pPOItem.GrainData.LocationID
                            .LocationSoilID = pPOItem.GrainData.LocationSoilID
                            .PlantingDate = pPOItem.GrainData.PlantingDate
                            .PUm1ManureApplicationID = pPOItem.GrainData.PUM1ManureApplicationID
                            .PUm2ManureApplicationID = pPOItem.GrainData.PUM2ManureApplicationID
                            .PUm3ManureApplicationID = pPOItem.GrainData.PUM3ManureApplicationID
                            .PUm4ManureApplicationID = pPOItem.GrainData.PUM4ManureApplicationID
                            .PUm1ManureRate = pPOItem.GrainData.PUM1ManureRate
                            .PUm2ManureRate = pPOItem.GrainData.PUM2ManureRate
                            .PUm3ManureRate = pPOItem.GrainData.PUM3ManureRate
                            .PUm4ManureRate = pPOItem.GrainData.PUM4ManureRate
                            .PUm1ManureTypeID = pPOItem.GrainData.PUM1ManureTypeID
                            .PUm2ManureTypeID = pPOItem.GrainData.PUM2ManureTypeID
                            .PUm3ManureTypeID = pPOItem.GrainData.PUM3ManureTypeID
                            .PUm4ManureTypeID = pPOItem.GrainData.PUM4ManureTypeID
                            .PUm1PastPaddockCropID = pPOItem.GrainData.PUM1PastPaddockCropID
                            .PUm2PastPaddockCropID = pPOItem.GrainData.PUM2PastPaddockCropID
                            .PUm3PastPaddockCropID = pPOItem.GrainData.PUM3PastPaddockCropID
                            .TargetYieldLow = pPOItem.GrainData.TargetYieldLow
                            .TargetYield = pPOItem.GrainData.TargetYield
                            .TargetYieldHigh = pPOItem.GrainData.TargetYieldHigh
                            .TargetProteinLow = pPOItem.GrainData.TargetProteinLow
                            .TargetProtein = pPOItem.GrainData.TargetProtein
                            .TargetProteinHigh = pPOItem.GrainData.TargetProteinHigh
                            .OverrideNTransferEfficiency = pPOItem.GrainData.UptakeEfficiency
                            .ZaddocksDays = pPOItem.GrainData.ZaddockDays
                        ElseIf pPOItem.EvalModel = 18 Then 'Cotton
                            .HarvestDate = pPOItem.CottonData.HarvestDate
                            .ClimateID = pPOItem.CottonData.ClimateID
                            .Cotton_BuildUp_Period_K = pPOItem.CottonData.BuildUpPeriodK
                            .Cotton_BuildUp_Period_P = pPOItem.CottonData.BuildUpPeriodP
                            .Cotton_GreenManure_FactorID = pPOItem.CottonData.GreenManureFactorID
                            .Cotton_PreviousCrop_FactorID = pPOItem.CottonData.PreviousCropFactorID
                            .Cotton_ProductionTypeID = pPOItem.CottonData.ProductionTypeID
                            .Cotton_SoilStructure_FactorID = pPOItem.CottonData.SoilStructureFactorID
                            .Cotton_SoilType_FactorID = pPOItem.CottonData.SoilTypeFactorID
                            .CottonNAppliedPreplant = pPOItem.CottonData.AppliedPrePlant
                            .LocationID = pPOItem.CottonData.LocationID
                            .LocationSoilID = pPOItem.CottonData.LocationSoilID
                            .PlantingDate = pPOItem.CottonData.PlantingDate
                            .PUm1ManureApplicationID = pPOItem.CottonData.PUM1ManureApplicationID
                            .PUm2ManureApplicationID = pPOItem.CottonData.PUM2ManureApplicationID
                            .PUm3ManureApplicationID = pPOItem.CottonData.PUM3ManureApplicationID
                            .PUm4ManureApplicationID = pPOItem.CottonData.PUM4ManureApplicationID
                            .PUm1ManureRate = pPOItem.CottonData.PUM1ManureRate
                            .PUm2ManureRate = pPOItem.CottonData.PUM2ManureRate
                            .PUm3ManureRate = pPOItem.CottonData.PUM3ManureRate
                            .PUm4ManureRate = pPOItem.CottonData.PUM4ManureRate
                            .PUm1ManureTypeID = pPOItem.CottonData.PUM1ManureTypeID
                            .PUm2ManureTypeID = pPOItem.CottonData.PUM2ManureTypeID
                            .PUm3ManureTypeID = pPOItem.CottonData.PUM3ManureTypeID
                            .PUm4ManureTypeID = pPOItem.CottonData.PUM4ManureTypeID
                            .TargetYieldLow = pPOItem.CottonData.TargetYieldLow
                            .TargetYield = pPOItem.CottonData.TargetYield
                            .TargetYieldHigh = pPOItem.CottonData.TargetYieldHigh
                        ElseIf pPOItem.EvalModel = 20 Then
                            .AdjustedYieldPotential = pPOItem.SugarcaneData.AdjustedYieldPotential
                            .AvgBlockYield = pPOItem.SugarcaneData.AvgBlockYield
                            .DistrictID = pPOItem.SugarcaneData.DistrictID
                            .DistrictYieldPotential = pPOItem.SugarcaneData.DistrictYieldPotential
                            .Irrigation = pPOItem.SugarcaneData.Irrigation
                            .IrrigationVolume = pPOItem.SugarcaneData.IrrigationVolume
                            .K_Concentration = pPOItem.SugarcaneData.KConcentration
                            .K_Estimate = pPOItem.SugarcaneData.KEstimate
                            .LegumeCropHarvested = pPOItem.SugarcaneData.CropHarvested
                            .N_Concentration = pPOItem.SugarcaneData.NConcentration
                            .N_Estimate = pPOItem.SugarcaneData.NEstimate
                            .NonTestedNitricK = pPOItem.SugarcaneData.NonTestedNitricK
                            .Sugar_CropClassID = pPOItem.SugarcaneData.CropClassID
                            .Sugar_PlantTypeID = pPOItem.SugarcaneData.PlantTypeID
                            .Sugar_LegumeCropID = pPOItem.SugarcaneData.LegumeCropID
                            .Sugar_DryMass_RateID = pPOItem.SugarcaneData.DryMassRateID
                            .S_Concentration = pPOItem.SugarcaneData.SConcentration
                            .S_Estimate = pPOItem.SugarcaneData.SEstimate
                            .Sugar_MillByProductID = pPOItem.SugarcaneData.MillByProductID
                            .Sugar_MillByProduct_AppRate = pPOItem.SugarcaneData.MillByProductAppRate

                        End If

                        ' The common fields are written for every model after the model fields. An
                        ' item with EvalModel Nothing still gets its depths, coordinates and
                        ' description updated.
                        .BulkDensity = pPOItem.BulkDensity
                        .CropInfo = pPOItem.CropInfo
                        .DateModified = Date.UtcNow
                        ' An empty or Nothing description is stored as the barcode in square
                        ' brackets, so barcode AB12 with no description is saved as [AB12].
                        .Description = IIf(pPOItem.Description Is Nothing Or pPOItem.Description = "", "[" & pPOItem.BarCode & "]", pPOItem.Description)

                        .EvaluationID = pPOItem.EvaluationID

                        ' The batch ID is set to the row's own ID.
                        .LabTestPreloggedIDBatch = loLT.LabTestPreloggedID
                        .LatitudeGPS = pPOItem.LatitudeGPS
                        .LongitudeGPS = pPOItem.LongitudeGPS
                        .PaddockSectionID = pPOItem.PaddockSectionID
                        .SampleDate = pPOItem.SampleDate
                        .SampleDepthFrom = pPOItem.DepthFrom
                        .SampleDepthTo = pPOItem.DepthTo
                        ' Resolved by barcode against the database, so the parent must already be
                        ' saved. SaveOrder orders top-level items first for this reason. An empty
                        ' parent barcode gives Nothing.
                        .ParentLabTestPreloggedID = getPreloggedID(pPOItem.ParentBarcode)

                        ' Both updateLT and addLT write PreLogTypeID 4 on every row.
                        .PreLogTypeID = 4
                        .Sequence = pPOItem.Sequence.GetValueOrDefault()
                        ' ToList takes a snapshot so that removing from LabTestGPs doesn't disturb
                        ' the loop. All old points are dropped and then rebuilt from
                        ' AdditionalGPS.
                        For Each g In .LabTestGPs.ToList()
                            .LabTestGPs.Remove(g)
                        Next
                        Dim intGPSID As Integer = 0
                        If pPOItem.AdditionalGPS IsNot Nothing Then
                            For Each lGPS In pPOItem.AdditionalGPS
                                ' Each point gets a fresh random GPSID from returnNewGPSID, which
                                ' checks only the IDs already stored in the database.
                                intGPSID = returnNewGPSID()
                                .LabTestGPs.Add(New SoilMate.Linq.LabTestGP With {.GPSID = intGPSID, .LatitudeGPS = lGPS.Latitude, .LongitudeGPS = lGPS.Longitude})
                            Next
                        End If

                    End With

                    ' A single SubmitChanges writes the field changes and the GPS replacement
                    ' together.
                    _smDB.SubmitChanges()
                End If
            End If

        Catch ex As Exception
            ' Naming the barcode in the message lets a maintainer tell which item of a batch save
            ' failed.
            _errMsg = "Exception occured updating barcode " & pPOItem.BarCode & " : " & ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' Both Nothing and empty mean no parent, because VB's &lt;&gt; treats Nothing as equal to an
    ''' empty string.
    ''' </summary>
    Private Function getPreloggedID(ByVal pBarcode As String) As Nullable(Of Integer)
        Dim llID As Nullable(Of Integer) = Nothing
        If pBarcode <> "" Then llID = getLabTestPreloggedID(pBarcode)
        Return llID


    End Function
    ''' <summary>
    ''' Inserts a new LabTestPrelogged row for an item that has no LabTestPreloggedID yet. For
    ''' models 23 and 24 it then inserts a linked WA recommendation row. Each model block runs only
    ''' when the matching sub-data object is present, so a missing object leaves those columns unset
    ''' instead of raising.
    ''' </summary>
    Private Sub addLT(ByVal pPOItem As PurchaseOrderItem)
        Try

            Dim lNewLT As New SoilMate.Linq.LabTestPrelogged
            With lNewLT
                Dim lEvalModel As Nullable(Of Integer) = pPOItem.EvalModel

                ' When EvalModel is Nothing every comparison yields Nothing, which AndAlso treats
                ' as False, so no model block runs.
                If lEvalModel = 17 AndAlso pPOItem.GrainData IsNot Nothing Then 'Grain
                    .HarvestDate = pPOItem.GrainData.HarvestDate
                    .HarvestIndexAvg = pPOItem.GrainData.HarvestIndexAvg
                    .InCropN = pPOItem.GrainData.InCropN
                    .LocationID = pPOItem.GrainData.LocationID
                    .LocationSoilID = pPOItem.GrainData.LocationSoilID
                    .PlantingDate = pPOItem.GrainData.PlantingDate
                    .PUm1ManureApplicationID = pPOItem.GrainData.PUM1ManureApplicationID
                    .PUm2ManureApplicationID = pPOItem.GrainData.PUM2ManureApplicationID
                    .PUm3ManureApplicationID = pPOItem.GrainData.PUM3ManureApplicationID
                    .PUm4ManureApplicationID = pPOItem.GrainData.PUM4ManureApplicationID
                    .PUm1ManureRate = pPOItem.GrainData.PUM1ManureRate
                    .PUm2ManureRate = pPOItem.GrainData.PUM2ManureRate
                    .PUm3ManureRate = pPOItem.GrainData.PUM3ManureRate
                    .PUm4ManureRate = pPOItem.GrainData.PUM4ManureRate
                    .PUm1ManureTypeID = pPOItem.GrainData.PUM1ManureTypeID
                    .PUm2ManureTypeID = pPOItem.GrainData.PUM2ManureTypeID
                    .PUm3ManureTypeID = pPOItem.GrainData.PUM3ManureTypeID
                    .PUm4ManureTypeID = pPOItem.GrainData.PUM4ManureTypeID
                    .PUm1PastPaddockCropID = pPOItem.GrainData.PUM1PastPaddockCropID
                    .PUm2PastPaddockCropID = pPOItem.GrainData.PUM2PastPaddockCropID
                    .PUm3PastPaddockCropID = pPOItem.GrainData.PUM3PastPaddockCropID
                    .TargetYieldLow = pPOItem.GrainData.TargetYieldLow
                    .TargetYield = pPOItem.GrainData.TargetYield
                    .TargetYieldHigh = pPOItem.GrainData.TargetYieldHigh
                    .TargetProteinLow = pPOItem.GrainData.TargetProteinLow
                    .TargetProtein = pPOItem.GrainData.TargetProtein
                    .TargetProteinHigh = pPOItem.GrainData.TargetProteinHigh
                    .OverrideNTransferEfficiency = pPOItem.GrainData.UptakeEfficiency
                    .ZaddocksDays = pPOItem.GrainData.ZaddockDays
                ElseIf lEvalModel = 18 AndAlso pPOItem.CottonData IsNot Nothing Then 'Cotton
                    .HarvestDate = pPOItem.CottonData.HarvestDate
                    .ClimateID = pPOItem.CottonData.ClimateID
                    .Cotton_BuildUp_Period_K = pPOItem.CottonData.BuildUpPeriodK
                    .Cotton_BuildUp_Period_P = pPOItem.CottonData.BuildUpPeriodP
                    .Cotton_GreenManure_FactorID = pPOItem.CottonData.GreenManureFactorID
                    .Cotton_PreviousCrop_FactorID = pPOItem.CottonData.PreviousCropFactorID
                    .Cotton_ProductionTypeID = pPOItem.CottonData.ProductionTypeID
                    .Cotton_SoilStructure_FactorID = pPOItem.CottonData.SoilStructureFactorID
                    .Cotton_SoilType_FactorID = pPOItem.CottonData.SoilTypeFactorID
                    .CottonNAppliedPreplant = pPOItem.CottonData.AppliedPrePlant
                    .LocationID = pPOItem.CottonData.LocationID
                    .LocationSoilID = pPOItem.CottonData.LocationSoilID
                    .PlantingDate = pPOItem.CottonData.PlantingDate
                    .PUm1ManureApplicationID = pPOItem.CottonData.PUM1ManureApplicationID
                    .PUm2ManureApplicationID = pPOItem.CottonData.PUM2ManureApplicationID
                    .PUm3ManureApplicationID = pPOItem.CottonData.PUM3ManureApplicationID
                    .PUm4ManureApplicationID = pPOItem.CottonData.PUM4ManureApplicationID
                    .PUm1ManureRate = pPOItem.CottonData.PUM1ManureRate
                    .PUm2ManureRate = pPOItem.CottonData.PUM2ManureRate
                    .PUm3ManureRate = pPOItem.CottonData.PUM3ManureRate
                    .PUm4ManureRate = pPOItem.CottonData.PUM4ManureRate
                    .PUm1ManureTypeID = pPOItem.CottonData.PUM1ManureTypeID
                    .PUm2ManureTypeID = pPOItem.CottonData.PUM2ManureTypeID
                    .PUm3ManureTypeID = pPOItem.CottonData.PUM3ManureTypeID
                    .PUm4ManureTypeID = pPOItem.CottonData.PUM4ManureTypeID
                    .TargetYieldLow = pPOItem.CottonData.TargetYieldLow
                    .TargetYield = pPOItem.CottonData.TargetYield
                    .TargetYieldHigh = pPOItem.CottonData.TargetYieldHigh
                ElseIf lEvalModel = 20 AndAlso pPOItem.SugarcaneData IsNot Nothing Then
                    .AdjustedYieldPotential = pPOItem.SugarcaneData.AdjustedYieldPotential
                    .AvgBlockYield = pPOItem.SugarcaneData.AvgBlockYield
                    .DistrictID = pPOItem.SugarcaneData.DistrictID
                    .DistrictYieldPotential = pPOItem.SugarcaneData.DistrictYieldPotential
                    .Irrigation = pPOItem.SugarcaneData.Irrigation
                    .IrrigationVolume = pPOItem.SugarcaneData.IrrigationVolume
                    .K_Concentration = pPOItem.SugarcaneData.KConcentration
                    .K_Estimate = pPOItem.SugarcaneData.KEstimate
                    .LegumeCropHarvested = pPOItem.SugarcaneData.CropHarvested
                    .N_Concentration = pPOItem.SugarcaneData.NConcentration
                    .N_Estimate = pPOItem.SugarcaneData.NEstimate
                    .NonTestedNitricK = pPOItem.SugarcaneData.NonTestedNitricK
                    .Sugar_CropClassID = pPOItem.SugarcaneData.CropClassID
                    .Sugar_PlantTypeID = pPOItem.SugarcaneData.PlantTypeID
                    .Sugar_LegumeCropID = pPOItem.SugarcaneData.LegumeCropID
                    .Sugar_DryMass_RateID = pPOItem.SugarcaneData.DryMassRateID
                    .S_Concentration = pPOItem.SugarcaneData.SConcentration
                    .S_Estimate = pPOItem.SugarcaneData.SEstimate
                    .Sugar_MillByProductID = pPOItem.SugarcaneData.MillByProductID
                    .Sugar_MillByProduct_AppRate = pPOItem.SugarcaneData.MillByProductAppRate

                End If

                ' LabID and PurchaseOrderNo come from this object, not from the item. LabID and
                ' PONo must therefore be set before SaveOrder adds new items.
                .Barcode = pPOItem.BarCode
                .LabID = _labID
                .PurchaseOrderNo = _poNO
                .TestTypeID = pPOItem.TestTypeID
                .BulkDensity = pPOItem.BulkDensity
                .CropInfo = pPOItem.CropInfo
                .DateModified = Date.UtcNow
                .Description = IIf(pPOItem.Description Is Nothing Or pPOItem.Description = "", "[" & pPOItem.BarCode & "]", pPOItem.Description)

                .EvaluationID = pPOItem.EvaluationID

                .LatitudeGPS = pPOItem.LatitudeGPS
                .LongitudeGPS = pPOItem.LongitudeGPS
                .PaddockSectionID = pPOItem.PaddockSectionID
                .SampleDate = pPOItem.SampleDate
                .SampleDepthFrom = pPOItem.DepthFrom
                .SampleDepthTo = pPOItem.DepthTo
                .ParentLabTestPreloggedID = getPreloggedID(pPOItem.ParentBarcode)

                .PreLogTypeID = 4
                .Sequence = pPOItem.Sequence.GetValueOrDefault()
                For Each g In .LabTestGPs
                    .LabTestGPs.Remove(g)
                Next
                Dim intGPSID As Integer = 0
                ' Each extra point becomes a LabTestGP child with a random unused GPSID and is
                ' inserted together with the parent row.
                If pPOItem.AdditionalGPS IsNot Nothing Then
                    For Each lGPS In pPOItem.AdditionalGPS
                        intGPSID = returnNewGPSID()
                        .LabTestGPs.Add(New SoilMate.Linq.LabTestGP With {.GPSID = intGPSID, .LatitudeGPS = lGPS.Latitude, .LongitudeGPS = lGPS.Longitude})
                    Next
                End If

            End With
            ' The prelogged row is submitted before the WA row is built, because the WA row reads
            ' lNewLT.LabTestPreloggedID only after SubmitChanges. If the WA insert then fails, the
            ' prelogged row stays in the database and only _errMsg shows the failure.
            _smDB.LabTestPreloggeds.InsertOnSubmit(lNewLT)

            _smDB.SubmitChanges()
            'addition of waDB recommendation record based on LabTestPreloggedID
            'note record will be updated with RecommendationSoilMateId after this in pre-recommendation step

            Dim lIsSugarcane As Nullable(Of Boolean) = pPOItem.EvalModel = 23
            Dim lIsCotton As Nullable(Of Boolean) = pPOItem.EvalModel = 24
            If lIsSugarcane OrElse lIsCotton Then
                ' The WA insert happens only when the matching WA object is present. Otherwise the
                ' item gets a prelogged row and no recommendation row.
                If pPOItem.EvalModel = 23 AndAlso pPOItem.WABAcreGrain IsNot Nothing Then
                    'Add record to WA grain table
                    Dim NewR As New WABroadacre.linq.RecommendationWBAcreGrain
                    With NewR
                        .LabTestPreloggedID = lNewLT.LabTestPreloggedID

                        .RALTEVIABacreCropID = pPOItem.WABAcreGrain.CropType
                        .TargetYield = pPOItem.WABAcreGrain.TargetYield
                        .TargetYieldLow = pPOItem.WABAcreGrain.TargetYieldLow
                        .TargetYieldHigh = pPOItem.WABAcreGrain.TargetYieldHigh
                        ' The price fields are converted to Decimal here, while updateLT assigns
                        ' the same fields without a conversion.
                        .ExpectedGrainPrice = CType(pPOItem.WABAcreGrain.ExpectedGrainPrice, Decimal)
                        .ExpKPrice = CType(pPOItem.WABAcreGrain.ExpectedKPrice, Decimal)
                        .ExpPPrice = CType(pPOItem.WABAcreGrain.ExpectedPPrice, Decimal)
                        .FutureValueK = pPOItem.WABAcreGrain.ResidualValueK
                        .FutureValueP = pPOItem.WABAcreGrain.ResidualValueP
                        .InterestPeriod = pPOItem.WABAcreGrain.InterestPeriod
                        .InterestRate = pPOItem.WABAcreGrain.InterestRate

                    End With
                    _waDB.RecommendationWBAcreGrains.InsertOnSubmit(NewR)
                    _waDB.SubmitChanges()
                ElseIf pPOItem.EvalModel = 24 AndAlso pPOItem.WABAcrePasture IsNot Nothing Then
                    'Add record to WA pasture table
                    Dim NewR As New WABroadacre.linq.RecommendationWBAcrePasture
                    With NewR
                        .LabTestPreloggedID = lNewLT.LabTestPreloggedID

                        .WA_PastureCompositionID = pPOItem.WABAcrePasture.PastureComposition
                        .WA_RainfallZoneID = pPOItem.WABAcrePasture.RainfallZone
                        .StockingRateTarget = pPOItem.WABAcrePasture.StockingRateTarget
                        .TargetSoilBuildUpDepth = pPOItem.WABAcrePasture.TargetSoilBuildupRate
                        .BuildUpDevPeriod = pPOItem.WABAcrePasture.BuildUpPeriod
                        .SoilTextureID = pPOItem.WABAcrePasture.SoilTexture

                    End With
                    _waDB.RecommendationWBAcrePastures.InsertOnSubmit(NewR)
                    _waDB.SubmitChanges()

                End If
            End If

        Catch ex As Exception
            _errMsg = "Error adding the barcode " & pPOItem.BarCode & " : " & ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' Renumbers every item from 0 in batch order. Items are grouped by their parent barcode, or
    ''' their own barcode for top-level items, then sorted by DepthFrom, DepthTo and barcode.
    ''' Example: parent P at 0–10, its child Q at 10–30 and a separate item R at 0–10 get batches P,
    ''' P, R and sequences 0, 1, 2.
    ''' </summary>
    Public Sub resetSequence()
        'Reset the sequence number based on DepthFrom
        Dim linner = (From x In _poItemCollection Select x, Batch = If(x.ParentBarcode = "", x.BarCode, x.ParentBarcode)).ToList

        Dim lOutPut = (From y In linner
                    Order By y.Batch, y.x.DepthFrom, y.x.DepthTo, y.x.BarCode
                    Select y).ToList
        ' lOutPut is a snapshot of copies taken before the loop, so UpdateItem can change the list
        ' while this loop runs.
        Dim i As Integer = 0
        For Each x In lOutPut
            Dim lItem As PurchaseOrderItem = x.x
            lItem.Sequence = i
            ' UpdateItem removes the entry found by oldBarcode or BarCode and appends the
            ' renumbered copy, so the items are re-appended in sequence order.
            UpdateItem(lItem)
            i = i + 1
        Next
    End Sub
    ''' <summary>
    ''' Draws random IDs inside the range set by the first DBVersion row, falling back to 1 through
    ''' 40000000, until it finds one that no LabTestGP row uses. With the fallback range,
    ''' Floor(40000000 * Rnd()) gives 0 to 39999999, and adding 1 gives 1 to 40000000. A DBVersion
    ''' row must exist, because its fields are read directly.
    ''' </summary>
    Public Function returnNewGPSID() As Integer
        Dim lID As Integer = 0
        Dim lDBVersion As SoilMate.Linq.DBVersion = (From x In _smDB.DBVersions Select x).FirstOrDefault
        Dim lFrom As Nullable(Of Integer) = Nothing
        Dim lTo As Nullable(Of Integer) = Nothing
        If lDBVersion.IDSeriesFrom.HasValue Then lFrom = lDBVersion.IDSeriesFrom Else lFrom = 1
        If lDBVersion.IDSeriesTo.HasValue Then lTo = lDBVersion.IDSeriesTo Else lTo = 40000000
        Dim lFound = False
        ' Each try costs one database query. The loop has no limit on tries and ends only when it
        ' draws a free ID.
        While lFound = False
            lID = CInt(Math.Floor((lTo.Value - lFrom.Value + 1) * Rnd())) + lFrom
            'Check to see if lid is in LabTestGP|GPSID
            Dim lLT As SoilMate.Linq.LabTestGP = (From x In _smDB.LabTestGPs Where x.GPSID = lID).FirstOrDefault
            If lLT Is Nothing Then
                lFound = True
                Exit While
            End If


        End While
        Return lID
    End Function
    ''' <summary>
    ''' Returns the position of the last item whose DepthFrom is at least pDepthFrom, among the
    ''' items that match the barcode or the parent relationships below. Example: depths 0, 10 and 30
    ''' with pDepthFrom 10 qualify at positions 1 and 2, so the result is 2. No candidates at all
    ''' gives 0. Candidates with none qualifying give Nothing. A Nothing depth on either side never
    ''' qualifies.
    ''' </summary>
    Public Function getSequence(ByVal pBarcode As String, ByVal pParentBarcode As String, ByVal pDepthFrom As Nullable(Of Integer), ByVal pDepthTo As Nullable(Of Integer)) As Nullable(Of Integer)
        Dim llValue As Nullable(Of Integer) = Nothing
        ' When pParentBarcode is empty, x.ParentBarcode = pParentBarcode matches every top-level
        ' item, because VB string equality treats Nothing and empty as equal.
        Dim linner = From x In _poItemCollection Where (x.BarCode = pBarcode Or x.BarCode = pParentBarcode Or x.ParentBarcode = pParentBarcode)

        ' Sorting on TreeViewTag comes first, so the depths decide order only among items whose
        ' tags are equal.
        Dim ll = (From y In linner Order By y.TreeViewTag, y.DepthFrom, y.DepthTo Select y).ToList()
        Dim i As Integer = 0
        For Each x In ll
            If pDepthFrom <= x.DepthFrom Then
                llValue = i
            End If
            i = i + 1
        Next

        If llValue Is Nothing And ll.Count <= 0 Then
            llValue = 0
        End If
        Return llValue

    End Function
    Private Sub deleteLT(ByVal pPOItem As PurchaseOrderItem)
        'Code does not allow barcodes with lab data to be removed from a PO

    End Sub
    ''' <summary>
    ''' Items are passed ByVal as structures, so an ID produced by addLT is not written back to
    ''' _poItemCollection. LabTestPreloggedID alone decides insert versus update for each item.
    ''' Items without a parent barcode are saved first, so a child finds its parent's row by barcode.
    ''' </summary>
    Public Sub SaveOrder()

        ' An item whose ParentBarcode is Nothing compares as not different from empty, so it sorts
        ' with the top-level items.
        For Each lPO In _poItemCollection.OrderBy(Function(x) x.ParentBarcode <> "")

            ' addLT and updateLT catch their own errors, so one failed item doesn't stop the loop.
            ' ErrorMessage then holds only the last failure.
            If lPO.LabTestPreloggedID.HasValue = True Then
                'find record and delete
                If lPO.IsMarkedForDeletion = True Then
                    deleteLT(lPO)
                Else
                    updateLT(lPO)
                End If
            Else
                addLT(lPO)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Removes every character outside the ranges A-Z, a-z and 0-9, so PO-12/3 becomes PO123.
    ''' Replace strips an offending character everywhere it occurs, so a later repeat of it finds
    ''' nothing left to remove. A Nothing input makes Count throw, and the empty Catch turns that
    ''' into a Nothing result.
    ''' </summary>
    Public Function fixOrderNo(ByVal pPONo As String) As String
        Dim pPONoNew As String = pPONo
        Try
            Dim lChar As Char
            For i = 0 To pPONo.Count - 1
                lChar = pPONo(i)
                ' The pattern matches a one-character string only when that character falls
                ' outside those ranges.
                If lChar Like "*[!A-Za-z0-9]*" Then
                    pPONoNew = Replace(pPONoNew, lChar, "")
                End If
            Next
        Catch ex As Exception

        End Try
        Return pPONoNew
    End Function
    ''' <summary>
    ''' Returns a copy of the first item with this barcode, or Nothing. Because it is a copy,
    ''' changes to it take effect only through UpdateItem.
    ''' </summary>
    Public Function findItem(pBarcode As String) As PurchaseOrderItem?
        findItem = Nothing
        'find Object and return in array
        For Each lPOItem In _poItemCollection
            If lPOItem.BarCode = pBarcode Then
                Return lPOItem
            End If
        Next
    End Function
#Region "List functions"
    ''' <summary>
    ''' Appends without checking for an existing barcode. UpdateItem removes the old entry before
    ''' calling this method.
    ''' </summary>
    Public Sub AddItem(pPOItem As PurchaseOrderItem)
        If pPOItem.ParentBarcode = "" Then
            pPOItem.GroupTag = pPOItem.BarCode
        Else
            pPOItem.GroupTag = pPOItem.ParentBarcode
        End If
        _poItemCollection.Add(pPOItem)
    End Sub
    ''' <summary>
    ''' Removes only the first item with this barcode, and ignores a barcode that is not in the
    ''' list. The database row is left untouched.
    ''' </summary>
    Public Sub RemoveItem(pBarcode As String)
        Dim lIndex As Nullable(Of Integer) = Nothing  'by default
        For i As Integer = 0 To _poItemCollection.Count - 1
            If _poItemCollection(i).BarCode = pBarcode Then
                lIndex = i
                Exit For
            End If
        Next
        'Remove at identified index
        If lIndex.HasValue Then
            _poItemCollection.RemoveAt(lIndex)
        End If
    End Sub
    Public Sub UpdateItem(pPOItem As PurchaseOrderItem)
        'This method updates the collection according to the PurchaseOrderItem passed.
        'The existing (if any) will be removed and the updated one added

        If pPOItem.ParentBarcode = "" Then
            pPOItem.GroupTag = pPOItem.BarCode
        Else
            pPOItem.GroupTag = pPOItem.ParentBarcode
        End If

        ' oldBarcode is tried before BarCode so that a renamed item replaces its old entry. When
        ' neither barcode is found the item is simply added, and in every case it ends up at the
        ' end of the list.
        If Not findItem(pPOItem.oldBarcode) Is Nothing Then
            RemoveItem(pPOItem.oldBarcode)
        ElseIf Not findItem(pPOItem.BarCode) Is Nothing Then
            RemoveItem(pPOItem.BarCode)
        End If

        AddItem(pPOItem)

    End Sub
    ''' <summary>
    ''' Starts an empty order. PONo and LabID should be set before SaveOrder, because addLT copies
    ''' both onto every new row.
    ''' </summary>
    Public Sub New()
        _errMsg = ""
        _poNO = ""
        _poItemCollection = New List(Of PurchaseOrderItem)
    End Sub
    ''' <summary>
    ''' Loads every LabTestPrelogged row of the order. Load errors end up in ErrorMessage instead of
    ''' being thrown.
    ''' </summary>
    Public Sub New(ByVal mPONo As String)
        _errMsg = ""
        _poNO = mPONo
        loadOrder(_poNO)

    End Sub
    ''' <summary>
    ''' Builds one item per LabTestPrelogged row of the order, looking up paddock, farm, season and
    ''' sub-data for each row. Rows are sorted by a group key, which is the parent's ID for a child
    ''' and the row's own ID otherwise, and then by ID. Example: rows 5, 9, child 6 of 5 and child
    ''' 10 of 5 come out as 5, 6, 10, 9.
    ''' </summary>
    Private Sub loadOrder(ByVal mPONo As String)
        Try
            Dim lPOCollection = (From x In _smDB.LabTestPreloggeds Where x.PurchaseOrderNo = mPONo Select x, LT = If(x.ParentLabTestPreloggedID.HasValue, x.ParentLabTestPreloggedID, x.LabTestPreloggedID)).ToList
            lPOCollection = (From y In lPOCollection Order By y.LT, y.x.LabTestPreloggedID).ToList

            ' An order with no rows makes First throw. The Catch records the error and the list
            ' stays empty.
            If Not lPOCollection Is Nothing Then
                ' The lab for the whole order is taken from the first row only.
                _labID = CType(lPOCollection.First.x.LabID, Integer)

                _poItemCollection = New List(Of PurchaseOrderItem)
                Dim llSampleDate As Nullable(Of Date) = Nothing
                For Each pItem In lPOCollection
                    Dim lPOItem As New PurchaseOrderItem

                    Dim lParentBarcode As String = ""
                    ' New sub-data objects are built from each row's ID and handed to that item,
                    ' so no two items share them.
                    _sugarCane = New SugarcaneData(pItem.x.LabTestPreloggedID)
                    _cottonData = New CotNData(pItem.x.LabTestPreloggedID)
                    _grainData = New GrainNData(pItem.x.LabTestPreloggedID)
                    _waBAcreGrain = New SoilMate.EvaluationModel.EvaluationModelWABAcreGrain(pItem.x.LabTestPreloggedID)
                    _waBAcrePasture = New SoilMate.EvaluationModel.EvaluationModelWABAcrePasture(pItem.x.LabTestPreloggedID)

                    ' A second query turns the parent ID into a barcode. The result is empty when
                    ' the row has no parent.
                    lParentBarcode = getBarcodeFromPreloggedID(pItem.x.ParentLabTestPreloggedID)

                    lPOItem.LabTestPreloggedID = pItem.x.LabTestPreloggedID
                    If lParentBarcode <> "" Then
                        lPOItem.ParentBarcode = getBarcodeFromPreloggedID(pItem.x.ParentLabTestPreloggedID)
                    End If
                    lPOItem.TestTypeID = pItem.x.TestTypeID
                    lPOItem.BarCode = pItem.x.Barcode
                    If pItem.x.PaddockSectionID.HasValue Then
                        lPOItem.PaddockSectionID = pItem.x.PaddockSectionID
                        lPOItem.Paddock = pItem.x.PaddockSection.ManagementZone.Paddock.PaddockName
                        lPOItem.Farm = pItem.x.PaddockSection.ManagementZone.Paddock.Farm.FarmName
                        lPOItem.TradingName = pItem.x.PaddockSection.ManagementZone.Paddock.Farm.Organisation.OrganisationName
                        lPOItem.SeasonID = pItem.x.PaddockSection.ManagementZone.SeasonYear.SeasonID
                        lPOItem.SeasonYear = pItem.x.PaddockSection.ManagementZone.SeasonYear.GrowingYear

                    Else

                        ' A row without a paddock section shows a warning and borrows the paddock
                        ' of the highest-ID prelogged row that has one, from any order. The
                        ' substitution exists only in memory until the order is saved.
                        MsgBox("The paddock for the barcode '" & pItem.x.Barcode & "' is not valid.  The last paddock used will be assigned, please make necessary adjustments on the order.", MsgBoxStyle.Information, "Paddock")
                        Dim ltmpLT = (From x In _smDB.LabTestPreloggeds Where x.PaddockSectionID IsNot Nothing Order By x.LabTestPreloggedID Descending).FirstOrDefault
                        lPOItem.PaddockSectionID = ltmpLT.PaddockSectionID
                        lPOItem.Paddock = ltmpLT.PaddockSection.ManagementZone.Paddock.PaddockName
                        lPOItem.Farm = ltmpLT.PaddockSection.ManagementZone.Paddock.Farm.FarmName
                        lPOItem.TradingName = ltmpLT.PaddockSection.ManagementZone.Paddock.Farm.Organisation.OrganisationName
                        lPOItem.SeasonID = ltmpLT.PaddockSection.ManagementZone.SeasonYear.SeasonID
                        lPOItem.SeasonYear = ltmpLT.PaddockSection.ManagementZone.SeasonYear.GrowingYear
                    End If


                    ' Falls back first to the earliest date seen on a previous row of this order,
                    ' then to the current time. Example: rows dated Nothing, D, Nothing get Now,
                    ' D, D, because llSampleDate keeps the first date it sees.
                    lPOItem.SampleDate = IIf(pItem.x.SampleDate.HasValue, pItem.x.SampleDate, IIf(llSampleDate.HasValue, llSampleDate, Now()))
                    lPOItem.SugarcaneData = _sugarCane
                    lPOItem.CottonData = _cottonData
                    lPOItem.GrainData = _grainData
                    lPOItem.WABAcreGrain = _waBAcreGrain
                    lPOItem.WABAcrePasture = _waBAcrePasture
                    lPOItem.EvaluationID = pItem.x.EvaluationID
                    lPOItem.DepthFrom = pItem.x.SampleDepthFrom
                    lPOItem.DepthTo = pItem.x.SampleDepthTo
                    lPOItem.BulkDensity = pItem.x.BulkDensity
                    lPOItem.LongitudeGPS = pItem.x.LongitudeGPS
                    lPOItem.LatitudeGPS = pItem.x.LatitudeGPS
                    lPOItem.LabTestID = pItem.x.LabTestID
                    lPOItem.Description = pItem.x.Description
                    lPOItem.CropInfo = pItem.x.CropInfo
                    lPOItem.ProductCode = pItem.x.TestType.Code
                    lPOItem.Sequence = pItem.x.Sequence
                    lPOItem.Status = getStatus(lPOItem)
                    lPOItem.Description = pItem.x.Description
                    ' Picks the first model found in the order 18, 17, 20, 23, 24. An item without
                    ' an EvaluationID keeps EvalModel as Nothing.
                    If pItem.x.EvaluationID.HasValue Then
                        Dim lEval = (From x In _smDB.Evaluations Where x.EvaluationID = CType(pItem.x.EvaluationID, Integer)).FirstOrDefault
                        If lEval.EvaluationEvalModels.Any(Function(p) p.EvalModelID = 18) Then
                            lPOItem.EvalModel = 18
                        ElseIf lEval.EvaluationEvalModels.Any(Function(p) p.EvalModelID = 17) Then
                            lPOItem.EvalModel = 17
                        ElseIf lEval.EvaluationEvalModels.Any(Function(p) p.EvalModelID = 20) Then
                            lPOItem.EvalModel = 20
                        ElseIf lEval.EvaluationEvalModels.Any(Function(p) p.EvalModelID = 23) Then
                            lPOItem.EvalModel = 23
                        ElseIf lEval.EvaluationEvalModels.Any(Function(p) p.EvalModelID = 24) Then
                            lPOItem.EvalModel = 24
                        Else
                            lPOItem.EvalModel = Nothing
                        End If

                    End If
                    'Use the parent barcode as group tag for sorting if there is one, otherwise the item's own barcode
                    lPOItem.GroupTag = IIf(lPOItem.ParentBarcode <> "", lPOItem.ParentBarcode, lPOItem.BarCode)
                    ' Extra GPS points are loaded in Sequence order. An item with none keeps
                    ' AdditionalGPS as Nothing.
                    If Not pItem.x.LabTestGPs Is Nothing Then
                        If pItem.x.LabTestGPs.Count > 0 Then
                            Dim lGPS As New GPSPoint
                            Dim laGPS As New List(Of GPSPoint)
                            Dim l = (From x In pItem.x.LabTestGPs Order By x.Sequence Select x).ToList
                            For Each g In l
                                lGPS = New GPSPoint
                                lGPS.Latitude = g.LatitudeGPS
                                lGPS.Longitude = g.LongitudeGPS
                                laGPS.Add(lGPS)
                            Next
                            lPOItem.AdditionalGPS = laGPS
                        End If
                    End If


                    _poItemCollection.Add(lPOItem)
                    If Not llSampleDate.HasValue Then
                        llSampleDate = pItem.x.SampleDate
                    End If

                Next

            End If

        Catch ex As Exception
            _errMsg = "Error loading the PO detail : " & ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' Returns the barcode of the row with this ID, or an empty string when no row matches.
    ''' </summary>
    Private Function getBarcodeFromPreloggedID(ByVal pID As Nullable(Of Integer)) As String
        'This function is not a multi use function
        Dim lStr As String = ""
        Dim l = (From x In _smDB.LabTestPreloggeds Where x.LabTestPreloggedID = pID).FirstOrDefault
        If Not l Is Nothing Then lStr = l.Barcode
        Return lStr
    End Function
    ''' <summary>
    ''' Counts the in-memory items per test type and joins each count to TestTypes to get the code.
    ''' A group whose TestTypeID has no TestType row is dropped. Example: three items of type 5 and
    ''' one of type 7 give (5, 3) and (7, 1), each with its code.
    ''' </summary>
    Public Function OrderSummary() As List(Of Summary)
        'Returns the quantity of POItems per type of test summary
        Dim summaries As New List(Of Summary)

        ' Count(y.TestTypeID <> Nothing) counts items whose TestTypeID is not 0, since Nothing for
        ' an Integer is 0.
        Dim x = (From y In _poItemCollection
                 Group By TestTypeID = y.TestTypeID Into Group, ProductCount = Count(y.TestTypeID <> Nothing)
                 Select TestTypeID, ProductCount).ToList

        ' x is already a List, so this join runs in memory against the TestTypes table.
        Dim innerJoin = (From p In x
                         Join t In _smDB.TestTypes
                         On p.TestTypeID Equals t.TestTypeID
                         Select p.TestTypeID, p.ProductCount, t.Code).ToList
        For Each item In innerJoin
            Dim lsummary As New Summary
            lsummary.TestCode = item.Code
            lsummary.TestTypeID = item.TestTypeID
            lsummary.Count = item.ProductCount
            summaries.Add(lsummary)
        Next
        Return summaries
    End Function
    ''' <summary>
    ''' Returns the season year ID for this season and growing year. It creates a new SoilMate row
    ''' when the SeasonYear helper reports no match. On an exception the message goes to _errMsg and
    ''' Nothing is returned.
    ''' </summary>
    Public Function getSeasonYearID(ByVal pSeasonID As Integer, ByVal pYear As Integer) As Nullable(Of Integer)
        Dim lResult As Nullable(Of Integer) = Nothing
        Try
            Dim lSeasonYear As New SeasonYear
            If lSeasonYear.getSeasonYear(pYear, pSeasonID) Then
                Return lSeasonYear.ID
            Else
                Dim lNewSeasonYear As New SoilMate.Linq.SeasonYear
                With lNewSeasonYear
                    .SeasonID = pSeasonID
                    .GrowingYear = pYear
                End With
                _smDB.SeasonYears.InsertOnSubmit(lNewSeasonYear)
                _smDB.SubmitChanges()
                ' The new row's ID can be read once SubmitChanges has inserted it.
                Return lNewSeasonYear.SeasonYearID
            End If
        Catch ex As Exception
            _errMsg = ex.Message

        End Try
        Return lResult

    End Function
    ''' <summary>
    ''' Returns the first paddock section whose management zone belongs to this paddock and season
    ''' year. When there is none, it creates a zone and a section, both named "All of" plus the
    ''' paddock name (for example All of North), and gives the section CropID 1.
    ''' </summary>
    Public Function getPaddockSection(ByVal pPaddockID As Integer, ByVal pSeasonYearID As Integer, ByVal pPaddockName As String) As Nullable(Of Integer)
        Dim lResult As Nullable(Of Integer) = Nothing
        Try
            Dim lPaddock As SoilMate.Linq.PaddockSection = (From x In _smDB.PaddockSections Where x.ManagementZone.PaddockID = pPaddockID And x.ManagementZone.SeasonYearID = pSeasonYearID).FirstOrDefault

            If Not lPaddock Is Nothing Then
                lResult = lPaddock.PaddockSectionID
                ' Exit Try jumps past End Try to the Return.
                Exit Try
            Else
                'Need to do multiple insert to tables
                Dim lMZone As New SoilMate.Linq.ManagementZone
                With lMZone
                    .PaddockID = pPaddockID
                    .SeasonYearID = pSeasonYearID
                    .ManagementZoneName = "All of " & pPaddockName
                    .DateCreated = Now()
                    .DateModified = Now()
                End With
                _smDB.ManagementZones.InsertOnSubmit(lMZone)
                ' The zone is submitted on its own first, and the section is then attached to it
                ' and submitted. If the second submit fails, the zone remains in the database and
                ' Nothing is returned.
                _smDB.SubmitChanges()
                Dim lPaddockSection As New SoilMate.Linq.PaddockSection()
                With lPaddockSection
                    .CropID = 1
                    .DateCreated = Now()
                    .DateModified = Now()
                    .ManagementZone = lMZone
                    .PaddockSectionName = "All of " & pPaddockName
                End With
                _smDB.PaddockSections.InsertOnSubmit(lPaddockSection)
                _smDB.SubmitChanges()
                lResult = lPaddockSection.PaddockSectionID

            End If
        Catch ex As Exception
            _errMsg = "Error getting Paddock Section ID : " & ex.Message
        End Try
        Return lResult
    End Function
    ''' <summary>
    ''' Tells whether an item in the list already uses this barcode. When pID is given, an item
    ''' whose LabTestPreloggedID equals pID is ignored, so an item doesn't clash with itself. In
    ''' that case an unsaved item with a Nothing ID never counts either, because comparing with
    ''' Nothing yields Nothing, which If treats as False. Example: items X with ID 12 and X with ID
    ''' 15, checked with pID 12, give True.
    ''' </summary>
    Public Function barcodeInCollection(ByVal pBarcode As String, Optional ByVal pID As Nullable(Of Integer) = Nothing, Optional ByVal pRowID As Nullable(Of Integer) = Nothing) As Boolean
        barcodeInCollection = False
        For Each y In _poItemCollection
            If y.BarCode = pBarcode Then
                If pID.HasValue Then
                    If pID.Value <> y.LabTestPreloggedID Then
                        barcodeInCollection = True
                        Exit For
                    End If
                Else
                    barcodeInCollection = True
                    Exit For
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Examines only the first LabTestPrelogged row with this barcode. With pID, that row counts
    ''' only when its ID differs, so a saved item that passes its own ID gets False.
    ''' </summary>
    Public Function barcodeInDB(ByVal pBarcode As String, Optional ByVal pID As Nullable(Of Integer) = Nothing) As Boolean
        barcodeInDB = False
        Dim lPO As SoilMate.Linq.LabTestPrelogged = (From x In _smDB.LabTestPreloggeds Where x.Barcode = pBarcode).FirstOrDefault
        If Not lPO Is Nothing Then
            If pID.HasValue Then
                If pID.Value <> lPO.LabTestPreloggedID Then
                    barcodeInDB = True
                End If
            Else
                barcodeInDB = True
            End If
        End If
    End Function
    ''' <summary>
    ''' True only when the order's rows form exactly one test-type group and every row in it has a
    ''' TestTypeID. Example: four rows all of type 3 give Qty 4 and FillCt 4, so the result is True.
    ''' Two test types, rows all without a type, or no rows at all give False.
    ''' </summary>
    Public Function isFilled(ByVal pPONo As String) As Boolean
        isFilled = False
        'Do linq to figure out fill status

        Dim l = (From x In _smDB.LabTestPreloggeds
                 Where x.PurchaseOrderNo = pPONo
                 Group By x.TestTypeID Into Qty = Count(), F = Where(x.TestTypeID.HasValue)).ToList
        Dim lFill = From x In l
                    Select x.TestTypeID, x.Qty, FillCt = x.F.Count
                    Distinct
        If lFill.Count = 1 Then
            If lFill.First.Qty = lFill.First.FillCt Then
                isFilled = True
            End If
        End If

    End Function

    ''' <summary>
    ''' Builds rptSOF for the order and shows its preview, with pPrintSIF defaulting to True when
    ''' omitted. The list passed to the report holds the order's PurchaseOrderNo once per row. Any
    ''' preview error is swallowed, and Finally restores the cursor.
    ''' </summary>
    Public Sub printSOFSIF(ByVal pPoNo As String, Optional pPrintSIF As Nullable(Of Boolean) = Nothing)
        Cursor.Current = Cursors.WaitCursor
        Dim lBarcodes As List(Of String) = (From x In _smDB.LabTestPreloggeds Where x.PurchaseOrderNo = pPoNo Select x.PurchaseOrderNo).ToList()
        Dim lrptSOF As New rptSOF(lBarcodes, If(pPrintSIF.HasValue = False, True, pPrintSIF))
        Try
            printPreview(lrptSOF, True, True, True)
        Catch ex As Exception

        Finally
            Cursor.Current = Cursors.Default
            lrptSOF = Nothing
        End Try

    End Sub
    ''' <summary>
    ''' Uploads an order in three steps through the SoilMate web service: a header, then detail
    ''' counts tied to the returned header ID, then the pre-recommendation data. The later two steps
    ''' run only when the header call returns a nonzero ID. Each of those two records its own
    ''' failure in _errMsg without stopping the other.
    ''' </summary>
    Public Sub uploadPO(ByVal pPONo As String)
        Dim lSQL As String = ""
        ' The adviser email and enterprise ID are passed as parameters and selected as constant
        ' columns, so the header XML carries them next to the order number. TOP 1 keeps a single
        ' header row. A Nothing email or order number is sent as an empty string.
        lSQL = "SELECT Top 1 PurchaseOrderNo, @AdviserEmail AdviserEmail, @EnterpriseID EnterpriseID From LabTestPrelogged  Where PurchaseOrderNo = @PurchaseOrderNo"
        Dim pHeaderData As DataSet = New DataSet()
        Dim dataadapter As SqlDataAdapter = New SqlDataAdapter(lSQL, g_connectionString)
        dataadapter.SelectCommand.Parameters.AddWithValue("@AdviserEmail", If(g_currentUserLicenceDetail.licenceAdviser.email, ""))
        dataadapter.SelectCommand.Parameters.AddWithValue("@EnterpriseID", g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID)
        dataadapter.SelectCommand.Parameters.AddWithValue("@PurchaseOrderNo", If(pPONo, ""))

        Dim memStream As New MemoryStream()
        Dim lXML As String = ""
        Try
            dataadapter.Fill(pHeaderData, "POHeader")
            pHeaderData.WriteXml(memStream)
            ' ReadAll rewinds the stream before reading, so the XML just written is read from the
            ' start.
            lXML = ReadAll(memStream)
            'Use cornerpost SavePOHeader
            Dim cp As New SoilMate.SoilMateService.SoilMateService
            Dim lPOHeaderID As Int64 = 0
            ' A zero ID skips both remaining uploads and sets no message.
            lPOHeaderID = cp.SavePOHeader(lXML)
            If lPOHeaderID <> 0 Then
                'Sucessful creation of online po header
                lSQL = "Select a.TestTypeID,TT.Code NMSTestCode, count(*) TestQuantity " &
                       " From LabTestPrelogged a left join TestType TT " &
                       " on a.TestTypeID=TT.TestTypeID " &
                       " Where a.PurchaseOrderNo = @PurchaseOrderNo Group By a.TestTypeID,tt.code"
                ' The detail rows are counts per test type with the test code from TestType. The
                ' left join keeps rows whose type has no TestType entry, with a null code.
                Dim pDetailData As DataSet = New DataSet()
                Dim pPreRecData As DataSet = New DataSet()
                dataadapter = New SqlDataAdapter(lSQL, g_connectionString)
                dataadapter.SelectCommand.Parameters.AddWithValue("@PurchaseOrderNo", If(pPONo, ""))
                dataadapter.Fill(pDetailData, "PODetail")

                memStream = New MemoryStream()
                pDetailData.WriteXml(memStream)

                Dim bOK As Boolean = False
                Try
                    lXML = ReadAll(memStream)
                    ' The pre-recommendation step below runs whether or not this call succeeds.
                    bOK = cp.SavePODetail(lXML, lPOHeaderID)

                Catch ex As Exception
                    _errMsg = " Could not create online PO for lab test matching (" & ex.Message & ")"
                End Try
                memStream = Nothing
                memStream = New MemoryStream()
                Try
                    ' Runs the stored procedure for the order and the adviser email. Its result
                    ' set is uploaded as XML under the table name PreRec.
                    lSQL = "EXEC SP_PO_FOR_PRE_RECOMMENDATION2 @PurchaseOrderNo, @AdviserEmail"
                    dataadapter = New SqlDataAdapter(lSQL, g_connectionString)
                    dataadapter.SelectCommand.Parameters.AddWithValue("@PurchaseOrderNo", If(pPONo, ""))
                    dataadapter.SelectCommand.Parameters.AddWithValue("@AdviserEmail", If(g_currentUserLicenceDetail.licenceAdviser.email, ""))
                    dataadapter.Fill(pPreRecData, "PreRec")
                    pPreRecData.WriteXml(memStream)
                    lXML = ReadAll(memStream)
                    bOK = cp.SavePreRecommendation(lXML)
                Catch ex As Exception
                    _errMsg = " Could not create pre-recommendation logging online. (" & ex.Message & ")"
                End Try

            End If

        Catch ex As Exception
            ' A failure before or during the header upload ends the method without setting
            ' _errMsg.
            Exit Sub
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Rewinds to read the whole stream as text, then restores the old position so the stream can
    ''' still be written to. The reader is left undisposed, because disposing it would close
    ''' memStream too.
    ''' </summary>
    Private Function ReadAll(ByVal memStream As MemoryStream) As String
        Dim o_pos As Long = memStream.Position
        memStream.Position = 0

        Dim sr As StreamReader = New StreamReader(memStream)
        Dim str As String = sr.ReadToEnd()

        memStream.Position = o_pos
        Return str
    End Function
    ''' <summary>
    ''' Counts the orders in one fill state, using the list from SP_PO_List_Status and optionally
    ''' narrowing it to one order in memory. pStatus uses the POFillStatus codes: 1 when fill equals
    ''' order, 4 when fill is above order, 2 when fill is below order but not zero, and 3 when fill
    ''' is zero. Example: fill 3 of 5 counts under 2, and an order with both quantities 0 counts
    ''' under both 1 and 3. Any other code returns 0.
    ''' </summary>
    Public Function getStatusCount(ByVal pStatus As Integer, Optional ByVal pPONo As String = "") As Integer
        getStatusCount = 0
        ' The procedure is called with an empty argument, and all filtering happens afterwards in
        ' memory.
        Dim l = (From x In _smDB.SP_PO_List_Status("") Select x).ToList()
        If pPONo <> "" Then
            l = (From x In l Where x.PurchaseOrderNo = pPONo Select x).ToList()
        End If
        Dim lpo = (From x In l Select x.PurchaseOrderNo, MSum = x.FillQty, PSum = x.OrderQty).ToList

        Select Case pStatus
            Case 1
                Return (From x In lpo Where x.MSum = x.PSum Select x.PurchaseOrderNo).Count
            Case 4
                Return (From x In lpo Where x.MSum > x.PSum Select x.PurchaseOrderNo).Count
            Case 2
                Return (From x In lpo Where x.MSum < x.PSum And x.MSum <> 0).Count
            Case 3
                Return (From x In lpo Where x.MSum = 0).Count
        End Select


    End Function
    ''' <summary>
    ''' Reads the evaluation through DataUtil.getData and formats the first row as its third column
    ''' followed by its first column in square brackets. A Nothing ID, or a Nothing table, gives an
    ''' empty string.
    ''' </summary>
    Public Function getEvaluation(ByVal EvaluationID As Nullable(Of Integer)) As String
        Dim lresult As String = ""
        If EvaluationID.HasValue Then
            Dim lData As New DataUtil
            Dim ltable = lData.getData("Evaluation", "EvaluationID", EvaluationID)
            If Not ltable Is Nothing Then
                lresult = ltable.Rows(0)(2).ToString & " [" & ltable.Rows(0)(0).ToString & "]"
            End If
        End If
        Return lresult
    End Function
    ''' <summary>
    ''' True when any row of the order already has a LabTestID, that is, when it is matched to a lab
    ''' test.
    ''' </summary>
    Public Function hasMatchedTests(ByVal pPONo As String) As Boolean
        hasMatchedTests = False
        Dim l As List(Of SoilMate.Linq.LabTestPrelogged) = (From x In _smDB.LabTestPreloggeds Where x.PurchaseOrderNo = pPONo And x.LabTestID IsNot Nothing).ToList
        If l.Count > 0 Then
            hasMatchedTests = True
        End If
    End Function
    ''' <summary>
    ''' Deletes every LabTestPrelogged row of the order in one submit, then reports the deleted IDs
    ''' through DataUtil.sendDeletionToCornerPost. The IDs are copied before the delete so they are
    ''' still at hand afterwards. Any exception returns False, including one raised after the submit
    ''' has already removed the rows.
    ''' </summary>
    Public Function deletePO(ByVal pPONo As String) As Boolean
        deletePO = False
        Dim lPOs As List(Of SoilMate.Linq.LabTestPrelogged) = (From x In _smDB.LabTestPreloggeds Where x.PurchaseOrderNo = pPONo).ToList
        Dim ltmp As List(Of Integer) = (From x In lPOs Select x.LabTestPreloggedID).ToList
        Try
            _smDB.LabTestPreloggeds.DeleteAllOnSubmit(Of SoilMate.Linq.LabTestPrelogged)(lPOs)
            _smDB.SubmitChanges()
            DataUtil.sendDeletionToCornerPost("LabTestPrelogged", ltmp)

            deletePO = True
        Catch ex As Exception
            deletePO = False
        End Try

    End Function
#End Region
#End Region
End Class

End Namespace
