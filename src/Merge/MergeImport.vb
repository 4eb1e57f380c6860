' Gathers the state of one merge import: the document being imported, an untyped attribute table,
' a dictionary of value collections keyed by table name, and 24 named per-table value collections.
' The named collections start as Nothing and only exist after InitialiseImport runs, so it must be
' called before values are added to them. Each collection ignores repeated TableIDs through
' TableValueCollection.Add, so a table's entries stay distinct while the import is assembled.
Imports System.Collections
Imports SoilMate.Linq

Namespace Merge
Public Class MergeImport
    ''' <summary>
    ''' Set by the caller; neither the constructor nor InitialiseImport assigns it.
    ''' </summary>
    Public MergeDocument As MergeDocument
    ''' <summary>
    ''' Untyped Hashtable; InitialiseImport leaves it and TableTableValueCollection untouched, so
    ''' their contents survive a re-initialisation.
    ''' </summary>
    Public TableTableAttributeCollection As New Hashtable
    Public TableTableValueCollection As New TableTableValueCollection

    ''' <summary>
    ''' Does nothing, so every named table collection below is still Nothing at this point.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Replaces each named per-table collection with a new empty one, so calling it again discards
    ''' any values gathered earlier.
    ''' </summary>
    Public Sub InitialiseImport()
        TableValueCollectionSeasonYear = New TableValueCollection
        TableValueCollectionEvaluationModelParameter = New TableValueCollection
        TableValueCollectionOrganisation = New TableValueCollection
        TableValueCollectionFarm = New TableValueCollection
        TableValueCollectionPaddock = New TableValueCollection
        TableValueCollectionManagementZone = New TableValueCollection
        TableValueCollectionPaddockSection = New TableValueCollection
        TableValueCollectionContact = New TableValueCollection
        TableValueCollectionRecommendation = New TableValueCollection
        TableValueCollectionRecommendationGroup = New TableValueCollection
        TableValueCollectionAdviser = New TableValueCollection
        TableValueCollectionAdviserComment = New TableValueCollection
        TableValueCollectionApplicationComment = New TableValueCollection
        TableValueCollectionTimingComment = New TableValueCollection
        TableValueCollectionLabTestGroup = New TableValueCollection
        TableValueCollectionLabTestGroupRALTEVIA = New TableValueCollection
        TableValueCollectionLabTest = New TableValueCollection
        TableValueCollectionLabTestRALTEVIA = New TableValueCollection
        TableValueCollectionLabTestRALTEVIAPlant = New TableValueCollection
        TableValueCollectionLabTestRALTEVIASoil = New TableValueCollection
        TableValueCollectionLabTestAnalyte = New TableValueCollection
        TableValueCollectionLabTestPrelogged = New TableValueCollection
        TableValueCollectionOtherBlend = New TableValueCollection
        TableValueCollectionOtherBlendNutrient = New TableValueCollection

    End Sub

    ''' <summary>
    ''' One collection per table, each holding a TableID only once.
    ''' </summary>
    Public TableValueCollectionSeasonYear As TableValueCollection
    Public TableValueCollectionEvaluationModelParameter As TableValueCollection
    Public TableValueCollectionOrganisation As TableValueCollection
    Public TableValueCollectionFarm As TableValueCollection
    Public TableValueCollectionPaddock As TableValueCollection
    Public TableValueCollectionManagementZone As TableValueCollection
    Public TableValueCollectionPaddockSection As TableValueCollection
    Public TableValueCollectionContact As TableValueCollection
    Public TableValueCollectionRecommendation As TableValueCollection
    Public TableValueCollectionRecommendationGroup As TableValueCollection
    Public TableValueCollectionAdviser As TableValueCollection
    Public TableValueCollectionAdviserComment As TableValueCollection
    Public TableValueCollectionApplicationComment As TableValueCollection
    Public TableValueCollectionTimingComment As TableValueCollection
    Public TableValueCollectionLabTestGroup As TableValueCollection
    Public TableValueCollectionLabTest As TableValueCollection
    Public TableValueCollectionLabTestRALTEVIA As TableValueCollection
    Public TableValueCollectionLabTestRALTEVIAPlant As TableValueCollection
    Public TableValueCollectionLabTestRALTEVIASoil As TableValueCollection
    Public TableValueCollectionLabTestAnalyte As TableValueCollection
    Public TableValueCollectionLabTestGroupRALTEVIA As TableValueCollection
    Public TableValueCollectionLabTestPrelogged As TableValueCollection
    Public TableValueCollectionOtherBlend As TableValueCollection
    Public TableValueCollectionOtherBlendNutrient As TableValueCollection
End Class

End Namespace
