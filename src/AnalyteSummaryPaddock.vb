' Builds an in-memory summary of lab results and recommendation amounts for one paddock, split by
' paddock section. AnalyteSummaryPaddock keeps one AnalyteSummaryPaddockSection per section. Each
' lab test analyte passed to UpdatePaddockSection is filed under its section's analyte list. Once
' per lab test, it also adds a barcode, a plant weight or soil depth, and optionally GPS values to
' that section's misc lists. UpdateRecommendation then loads each distinct recommendation and adds
' its per-nutrient application and actual amounts to the section entries that already exist, so
' lab results must be fed in first. ReportAnalyte, ReportMisc and ReportNutrient pair an analyte,
' misc type or nutrient with a MaxHeight and, for analytes and nutrients, a number format built
' from its decimal places.
Option Explicit On

Imports SoilMate.Data
Imports SoilMate.Linq
Imports SoilMate.Recommendation

''' <summary>
''' Root of the summary for one paddock: section entries are created on demand in input order, and
''' recommendations are remembered so each one is applied only once.
''' </summary>
Public Class AnalyteSummaryPaddock

#Region "Declarations"

    Private m_paddock As Linq.Paddock
    ''' <summary>
    ''' Ordered by first appearance; UpdatePaddockSection only ever compares against the last entry,
    ''' so the order of input matters.
    ''' </summary>
    Private m_paddockSectionCollection As New List(Of AnalyteSummaryPaddockSection)
    ''' <summary>
    ''' Keyed by RecommendationID and used as a seen-set, so repeated calls for the same
    ''' recommendation add nothing.
    ''' </summary>
    Private m_recommendationCollection As New Dictionary(Of Integer, SoilMate.Linq.Recommendation)

#End Region

#Region "Constructor(s)"

    Public Sub New(ByVal Paddock As Linq.Paddock)
        m_paddock = Paddock
    End Sub

#End Region

#Region "Properties"

    Public ReadOnly Property Paddock() As Linq.Paddock
        Get
            Return m_paddock
        End Get
    End Property

    Public ReadOnly Property PaddockSectionCollection() As List(Of AnalyteSummaryPaddockSection)
        Get
            Return m_paddockSectionCollection
        End Get
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Reuses the last section entry when its PaddockSectionID matches and appends a new one
    ''' otherwise. Input must therefore be grouped by section: the sequence A, B, A yields three
    ''' entries, two of them for A, and the ID lookup in UpdateRecommendation finds only the first
    ''' of those.
    ''' </summary>
    Public Sub UpdatePaddockSection(ByVal LabTestAnalyte As Linq.LabTestAnalyte, ByVal AnalyteSummary As AnalyteSummary)
        Dim paddockSection As AnalyteSummaryPaddockSection
        If m_paddockSectionCollection.Count = 0 OrElse
           m_paddockSectionCollection(m_paddockSectionCollection.Count - 1).PaddockSection.PaddockSectionID <> LabTestAnalyte.LabTest.PaddockSection.PaddockSectionID Then
            paddockSection = New AnalyteSummaryPaddockSection(LabTestAnalyte.LabTest.PaddockSection)
            m_paddockSectionCollection.Add(paddockSection)
        Else
            paddockSection = m_paddockSectionCollection(m_paddockSectionCollection.Count - 1)
        End If
        ' The analyte result is recorded on every call, while UpdateMisc ignores every analyte of
        ' a lab test after its first.
        paddockSection.UpdateAnalyte(LabTestAnalyte)
        paddockSection.UpdateMisc(LabTestAnalyte, AnalyteSummary)

    End Sub

    ''' <summary>
    ''' Adds one recommendation's nutrient amounts to the section summaries. Sections are matched by
    ''' ID against those already built from lab results, so evaluations for sections with no lab
    ''' results are dropped.
    ''' </summary>
    Public Sub UpdateRecommendation(ByVal Recommendation As SoilMate.Linq.Recommendation, ByVal AnalyteSummary As AnalyteSummary)
        ' The ID is stored before loading. A recommendation that fails to load therefore shows its
        ' error once, and later calls for it return here without retrying.
        If m_recommendationCollection.ContainsKey(Recommendation.RecommendationID) Then Exit Sub
        m_recommendationCollection.Add(Recommendation.RecommendationID, Recommendation)

        Dim dataRecommendation As New SoilMate.Data.Recommendation
        ' On either load failure the user sees the error and this recommendation contributes no
        ' amounts.
        If dataRecommendation.loadDetail(SoilMate.Data.EditModes.Edit, Recommendation.RecommendationID) = False Then
            MessageBox.Show("Recommendation ID " & Recommendation.RecommendationID & "Load Error: " & dataRecommendation.LastError, _
                            ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim localRecommendation As New localRecommendation(RecommendationTypes.RALTEVIA)
        If localRecommendation.loadRecommendation(dataRecommendation) = False Then
            MessageBox.Show("Recommendation ID " & Recommendation.RecommendationID & " '" & dataRecommendation.RecommendationName & "' Error: " & localRecommendation.LastError, _
                            ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim colNutrients As ArrayList = Nothing
        Dim colNutrientCalcMethods As ArrayList = Nothing
        Dim controlsAvailable As Boolean
        localRecommendation.initGraphicalCollections(colNutrients, colNutrientCalcMethods, False)
        If colNutrients.Count > 0 And colNutrientCalcMethods.Count = 0 Then
            controlsAvailable = True
        Else
            controlsAvailable = False
        End If

        For Each localRecommendationEvaluation As localRecommendationEvaluation In localRecommendation.localRecommendationEvaluationCollection
            ' FirstOrDefault gives Nothing when no lab result created an entry for the
            ' evaluation's section, and that evaluation is skipped.
            Dim sectionSummary As AnalyteSummaryPaddockSection = (From PaddockSection As AnalyteSummaryPaddockSection In m_paddockSectionCollection
                                                                  Where PaddockSection.PaddockSection.PaddockSectionID = localRecommendationEvaluation.PaddockSection.ID).FirstOrDefault

            If sectionSummary IsNot Nothing Then

                Dim applicationAmount As Double = 0
                Dim actualAmount As Double = 0

                ' Only nutrients chosen on the AnalyteSummary are totalled. Each Include flag
                ' switches on one of the two amounts, and an amount left off stays 0.
                For Each nutrient As SoilMate.Linq.Ref_Analyte In AnalyteSummary.Nutrients
                    applicationAmount = 0
                    actualAmount = 0

                    If AnalyteSummary.IncludeNutrientRequirements Then applicationAmount = DataUtil.convDouble(localRecommendationEvaluation.getApplyAmount(nutrient.AnalyteID, nutrient.NutrientID.Value), 0)
                    If AnalyteSummary.IncludeNutrientRates Then actualAmount = localRecommendationEvaluation.getActualAmount(nutrient.NutrientID)
                    ' When both amounts are zero no nutrient entry is created. HasNutrient then
                    ' stays False for that section unless another evaluation or recommendation
                    ' supplies a non-zero amount.
                    If applicationAmount <> 0 Or actualAmount <> 0 Then
                        ' The values are given here in the reverse order of UpdateNutrient's
                        ' parameter names, and UpdateNutrient reverses them again when calling
                        ' UpdateResult. As a result, applicationAmount ends up in ApplyTotal and
                        ' actualAmount in ActualTotal.
                        sectionSummary.UpdateNutrient(nutrient, actualAmount, applicationAmount)
                    End If

                Next
            End If
        Next

        localRecommendation = Nothing
        dataRecommendation = Nothing

    End Sub

#End Region

End Class

''' <summary>
''' Per-section bucket of analyte results, misc values and nutrient totals, each keyed so that
''' repeated updates extend an existing entry rather than duplicating it.
''' </summary>
Public Class AnalyteSummaryPaddockSection

#Region "Declarations"

    Private m_paddockSection As Linq.PaddockSection
    Private m_analyteCollection As New Dictionary(Of Integer, AnalyteSummaryAnalyte)
    ''' <summary>
    ''' Lab tests already handled by UpdateMisc. A lab test arrives once per analyte, so without
    ''' this check its misc values would be added once per analyte.
    ''' </summary>
    Private m_labTestCollection As New Dictionary(Of Integer, Linq.LabTest)
    ''' <summary>
    ''' One entry per MiscType, each holding a list of strings with one value per lab test that
    ''' produced that type.
    ''' </summary>
    Private m_miscCollection As New Dictionary(Of AnalyteSummaryMisc.MiscTypes, AnalyteSummaryMisc)
    ''' <summary>
    ''' Keyed by the nutrient's AnalyteID, not its NutrientID.
    ''' </summary>
    Private m_nutrientCollection As New Dictionary(Of Integer, AnalyteSummaryNutrient)

#End Region

#Region "Constructor(s)"

    Public Sub New(ByVal PaddockSection As Linq.PaddockSection)
        m_paddockSection = PaddockSection
    End Sub

#End Region

#Region "Properties"

    Public ReadOnly Property PaddockSection() As Linq.PaddockSection
        Get
            Return m_paddockSection
        End Get
    End Property

    Public ReadOnly Property MiscCollection() As Dictionary(Of AnalyteSummaryMisc.MiscTypes, AnalyteSummaryMisc)
        Get
            Return m_miscCollection
        End Get
    End Property

    Public ReadOnly Property AnalyteCollection() As Dictionary(Of Integer, AnalyteSummaryAnalyte)
        Get
            Return m_analyteCollection
        End Get
    End Property

    Public ReadOnly Property NutrientCollection() As Dictionary(Of Integer, AnalyteSummaryNutrient)
        Get
            Return m_nutrientCollection
        End Get
    End Property

#End Region

#Region "Methods"

    Public Function HasMisc(ByVal MiscType As AnalyteSummaryMisc.MiscTypes) As Boolean
        Return m_miscCollection.ContainsKey(MiscType)
    End Function

    ''' <summary>
    ''' Returns Nothing rather than throwing when the type is absent; GetAnalyte and GetNutrient
    ''' follow the same pattern.
    ''' </summary>
    Public Function GetMisc(ByVal MiscType As AnalyteSummaryMisc.MiscTypes) As AnalyteSummaryMisc
        If HasMisc(MiscType) Then Return m_miscCollection.Item(MiscType)
        Return Nothing
    End Function

    Public Function HasAnalyte(ByVal AnalyteID As Integer) As Boolean
        Return m_analyteCollection.ContainsKey(AnalyteID)
    End Function

    Public Function GetAnalyte(ByVal AnalyteID As Integer) As AnalyteSummaryAnalyte
        If HasAnalyte(AnalyteID) Then Return m_analyteCollection.Item(AnalyteID)
        Return Nothing
    End Function

    Public Function HasNutrient(ByVal AnalyteID As Integer) As Boolean
        Return m_nutrientCollection.ContainsKey(AnalyteID)
    End Function

    Public Function GetNutrient(ByVal AnalyteID As Integer) As AnalyteSummaryNutrient
        If HasNutrient(AnalyteID) Then Return m_nutrientCollection.Item(AnalyteID)
        Return Nothing
    End Function

    ''' <summary>
    ''' Groups results by AnalyteID: the first result for an ID creates the entry from its
    ''' Ref_Analyte, and later ones only append.
    ''' </summary>
    Public Sub UpdateAnalyte(ByVal LabTestAnalyte As Linq.LabTestAnalyte)
        Dim analyteID As Integer = LabTestAnalyte.AnalyteID

        Dim analyte As AnalyteSummaryAnalyte
        If Not HasAnalyte(analyteID) Then
            analyte = New AnalyteSummaryAnalyte(LabTestAnalyte.Ref_Analyte)
            m_analyteCollection.Add(analyteID, analyte)
        Else
            analyte = m_analyteCollection.Item(analyteID)
        End If
        analyte.UpdateResult(LabTestAnalyte)

    End Sub

    ''' <summary>
    ''' Records misc values once per lab test: the barcode, then either the per-plant weight or the
    ''' soil depth, then GPS values when requested.
    ''' </summary>
    Public Sub UpdateMisc(ByVal LabTestAnalyte As Linq.LabTestAnalyte, ByVal AnalyteSummary As AnalyteSummary)
        If m_labTestCollection.ContainsKey(LabTestAnalyte.LabTestID) Then Exit Sub
        Dim labTest As Linq.LabTest = LabTestAnalyte.LabTest

        Dim depth As String = ""

        ' The barcode is added and the test marked as seen before the branches below run. An
        ' exception in them still leaves the test counted, so it is not processed again.
        Me.updateMiscType(AnalyteSummaryMisc.MiscTypes.Barcode, labTest.ReportRef.ToString)
        m_labTestCollection.Add(LabTestAnalyte.LabTestID, labTest)

        ' A total weight of 250 over 4 plants gives "62.50". A plant test lacking either
        ' weight or count falls to the soil branch, which reads LabTestRALTEVIASoil without a
        ' Nothing check.
        If labTest.LabTestRALTEVIAPlant IsNot Nothing AndAlso labTest.LabTestRALTEVIAPlant.PlantWeight.HasValue AndAlso labTest.LabTestRALTEVIAPlant.PlantCount.HasValue Then
            'Take the total plant weigh divide by the numer of plants
            Me.updateMiscType(AnalyteSummaryMisc.MiscTypes.PlantWeight, (labTest.LabTestRALTEVIAPlant.PlantWeight.Value / labTest.LabTestRALTEVIAPlant.PlantCount.Value).ToString("0.00"))

        Else
            ' SampleDepthFrom 0 and SampleDepthTo 10 give "0 - 10". A To of 10 alone gives " -
            ' 10", and neither value gives an empty string, which is still added as an entry.
            If labTest.LabTestRALTEVIASoil.SampleDepthFrom.HasValue Then depth &= labTest.LabTestRALTEVIASoil.SampleDepthFrom.ToString
            If labTest.LabTestRALTEVIASoil.SampleDepthTo.HasValue Then depth &= " - " & labTest.LabTestRALTEVIASoil.SampleDepthTo.ToString
            Me.updateMiscType(AnalyteSummaryMisc.MiscTypes.Depth, depth)
            depth = ""
        End If


        ' GPS values are added only when both converted coordinates are non-blank, so a section's
        ' GPS lists can be shorter than its Barcode list.
        If AnalyteSummary.IncludeGPS Then

            If labTest IsNot Nothing Then

                Dim GPSDatumItem As GPSDatumItem = Nothing
                Dim GPSGridItem As GPSGridItem = Nothing
                Dim GPSFormatItem As GPSFormatItem = Nothing

                GPSHelper.GetGPSCoordinateSystem(labTest, GPSDatumItem, GPSGridItem, GPSFormatItem)

                Dim strGPS_Latitude As String = Nothing
                Dim strGPS_Longitude As String = Nothing
                Dim GPSZone As String = Nothing

                GPSHelper.getGPSValues(labTest.LatitudeGPS, labTest.LongitudeGPS, GPSDatumItem.Datum, GPSGridItem.Grid, GPSFormatItem.GPSFormat, strGPS_Latitude, strGPS_Longitude, GPSZone)

                If DataUtil.isBlank(strGPS_Latitude) = False And DataUtil.isBlank(strGPS_Longitude) = False Then
                    ' In EastingNorthing format the latitude and longitude strings are stored as
                    ' northing and easting, together with the grid and zone. Every other format
                    ' stores datum, latitude and longitude instead.
                    Select Case GPSFormatItem.GPSFormat

                        Case GPSHelper.GPSFormats.EastingNorthing
                            Me.updateMiscType(AnalyteSummaryMisc.MiscTypes.GPSGrid, GPSGridItem.ToString)
                            Me.updateMiscType(AnalyteSummaryMisc.MiscTypes.GPSNorthing, strGPS_Latitude)
                            Me.updateMiscType(AnalyteSummaryMisc.MiscTypes.GPSEasting, strGPS_Longitude)
                            Me.updateMiscType(AnalyteSummaryMisc.MiscTypes.GPSZone, GPSZone)

                        Case Else
                            Me.updateMiscType(AnalyteSummaryMisc.MiscTypes.GPSDatum, GPSDatumItem.ToString)
                            Me.updateMiscType(AnalyteSummaryMisc.MiscTypes.GPSLatitude, strGPS_Latitude)
                            Me.updateMiscType(AnalyteSummaryMisc.MiscTypes.GPSLongitude, strGPS_Longitude)

                    End Select

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Appends Value to the list for MiscType, creating the list on first use, so values keep the
    ''' order in which lab tests were processed.
    ''' </summary>
    Private Sub updateMiscType(ByVal MiscType As AnalyteSummaryMisc.MiscTypes, ByVal Value As String)
        Dim miscSummary As AnalyteSummaryMisc

        If m_miscCollection.ContainsKey(MiscType) Then
            miscSummary = m_miscCollection.Item(MiscType)
        Else
            miscSummary = New AnalyteSummaryMisc(MiscType)
            m_miscCollection.Add(MiscType, miscSummary)
        End If
        miscSummary.ResultCollection.Add(Value)

    End Sub

    ''' <summary>
    ''' Totals are keyed by AnalyteID, so amounts for the same nutrient from several evaluations or
    ''' recommendations add up in one entry.
    ''' </summary>
    Public Sub UpdateNutrient(ByVal Nutrient As Ref_Analyte, ByVal ApplyAmount As Double, ByVal ActualAmount As Double)
        Dim nutrientSummary As AnalyteSummaryNutrient

        If m_nutrientCollection.ContainsKey(Nutrient.AnalyteID) Then
            nutrientSummary = m_nutrientCollection.Item(Nutrient.AnalyteID)
        Else
            nutrientSummary = New AnalyteSummaryNutrient(Nutrient)
            m_nutrientCollection.Add(Nutrient.AnalyteID, nutrientSummary)
        End If
        nutrientSummary.UpdateResult(ActualAmount, ApplyAmount)

    End Sub

#End Region

End Class

''' <summary>
''' All results for one analyte within one section, in the order they arrived.
''' </summary>
Public Class AnalyteSummaryAnalyte

#Region "Declarations"

    Private m_analyte As Ref_Analyte
    Private m_resultCollection As New List(Of Linq.LabTestAnalyte)

#End Region

#Region "Constructor(s)"

    Public Sub New(ByVal Analyte As Ref_Analyte)
        m_analyte = Analyte
    End Sub

#End Region

#Region "Properties"

    Public ReadOnly Property Analyte() As Ref_Analyte
        Get
            Return m_analyte
        End Get
    End Property

    Public Sub UpdateResult(ByVal LabTestAnalyte As Linq.LabTestAnalyte)
        m_resultCollection.Add(LabTestAnalyte)
    End Sub

    Public ReadOnly Property ResultCollection() As List(Of Linq.LabTestAnalyte)
        Get
            Return m_resultCollection
        End Get
    End Property

#End Region

End Class

''' <summary>
''' Holds the text values of one misc type for a section, plus the shared labels used by ReportMisc.
''' </summary>
Public Class AnalyteSummaryMisc

#Region "Enumerators"

    ''' <summary>
    ''' Members take the default values 0 through 9 in declaration order; MiscTypeDescription prints
    ''' that number for types it has no text for.
    ''' </summary>
    Public Enum MiscTypes
        PlantWeight
        GPSGrid
        GPSNorthing
        GPSEasting
        GPSZone
        GPSDatum
        GPSLatitude
        GPSLongitude
        Barcode
        Depth
    End Enum

#End Region

#Region "Declarations"

    Private m_miscType As MiscTypes
    Private m_resultCollection As New List(Of String)

#End Region

#Region "Constructor(s)"

    Public Sub New(ByVal MiscType As MiscTypes)
        m_miscType = MiscType
    End Sub

#End Region

#Region "Properties"

    Public ReadOnly Property MiscType() As MiscTypes
        Get
            Return m_miscType
        End Get
    End Property

    Public Sub UpdateResult(ByVal Value As String)
        m_resultCollection.Add(Value)
    End Sub

    Public ReadOnly Property ResultCollection() As List(Of String)
        Get
            Return m_resultCollection
        End Get
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Barcode and Depth have no case of their own and fall to Case Else, giving "Misc Type:
    ''' (8)Barcode" and "Misc Type: (9)Depth".
    ''' </summary>
    Public Shared Function MiscTypeDescription(ByVal MiscType As MiscTypes) As String

        Select Case MiscType
            Case MiscTypes.PlantWeight : Return "Plant weight (g)"

            Case MiscTypes.GPSGrid : Return "GPS Grid"
            Case MiscTypes.GPSNorthing : Return "GPS Northing"
            Case MiscTypes.GPSEasting : Return "GPS Easting"
            Case MiscTypes.GPSZone : Return "GPS Zone"
            Case MiscTypes.GPSDatum : Return "GPS Datum"
            Case MiscTypes.GPSLatitude : Return "GPS Latitude"
            Case MiscTypes.GPSLongitude : Return "GPS Longitude"

            Case Else
                Return "Misc Type: (" & CInt(MiscType) & ")" & MiscType.ToString
        End Select

    End Function

#End Region

End Class

''' <summary>
''' Running totals for one nutrient in one section; both start at 0 and each UpdateResult adds to
''' them.
''' </summary>
Public Class AnalyteSummaryNutrient

#Region "Declarations"

    Private m_nutrient As Ref_Analyte
    Private m_applyTotal As Double
    Private m_actualTotal As Double

#End Region

#Region "Constructor(s)"

    Public Sub New(ByVal Nutrient As Ref_Analyte)
        m_nutrient = Nutrient
        m_applyTotal = 0
        m_actualTotal = 0
    End Sub

#End Region

#Region "Properties"

    Public ReadOnly Property Nutrient() As Ref_Analyte
        Get
            Return m_nutrient
        End Get
    End Property

    Public Sub UpdateResult(ByVal ApplyAmount As Double, ByVal ActualAmount As Double)
        m_applyTotal += ApplyAmount
        m_actualTotal += ActualAmount
    End Sub

    Public ReadOnly Property ApplyTotal() As Double
        Get
            Return m_applyTotal
        End Get
    End Property

    Public ReadOnly Property ActualTotal() As Double
        Get
            Return m_actualTotal
        End Get
    End Property

#End Region

End Class

''' <summary>
''' Pairs an analyte with a MaxHeight and a .NET number format string built once in the constructor.
''' </summary>
Public Class ReportAnalyte
    Private m_analyte As Ref_Analyte
    Private m_maxHeight As Single
    Private m_reportDecimalPlacesFormat As String

    Public Sub New(ByVal Analyte As Ref_Analyte, ByVal MaxHeight As Single)
        m_analyte = Analyte

        ' ReportDecimalPlaces 2 gives "#,##0.00", so 1234.6 prints as "1,234.60". A value of 0 or
        ' less leaves "#,##0", which prints the same number as "1,235".
        m_reportDecimalPlacesFormat = "#,##0"
        If m_analyte.ReportDecimalPlaces > 0 Then
            m_reportDecimalPlacesFormat &= "." & StrDup(m_analyte.ReportDecimalPlaces, "0")
        End If

        m_maxHeight = MaxHeight
    End Sub

    Public ReadOnly Property Analyte() As Ref_Analyte
        Get
            Return m_analyte
        End Get
    End Property

    Public Property MaxHeight() As Single
        Get
            Return m_maxHeight
        End Get
        Set(value As Single)
            m_maxHeight = value
        End Set
    End Property

    Public ReadOnly Property ReportDecimalPlacesFormat() As String
        Get
            Return m_reportDecimalPlacesFormat
        End Get
    End Property
End Class

''' <summary>
''' Report entry for a misc type; Description is recomputed from MiscTypeDescription each time it is
''' read.
''' </summary>
Public Class ReportMisc
    Private m_miscType As AnalyteSummaryMisc.MiscTypes
    Private m_maxHeight As Single

    Public Sub New(ByVal MiscType As AnalyteSummaryMisc.MiscTypes, ByVal MaxHeight As Single)
        m_miscType = MiscType
        m_maxHeight = MaxHeight
    End Sub

    Public ReadOnly Property MiscType() As AnalyteSummaryMisc.MiscTypes
        Get
            Return m_miscType
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return AnalyteSummaryMisc.MiscTypeDescription(m_miscType)
        End Get
    End Property

    Public Property MaxHeight() As Single
        Get
            Return m_maxHeight
        End Get
        Set(value As Single)
            m_maxHeight = value
        End Set
    End Property
End Class

''' <summary>
''' Same layout and format rule as ReportAnalyte, applied to a nutrient: 3 decimal places give
''' "#,##0.000".
''' </summary>
Public Class ReportNutrient
    Private m_nutrient As Ref_Analyte
    Private m_maxHeight As Single
    Private m_reportDecimalPlacesFormat As String

    Public Sub New(ByVal Nutrient As Ref_Analyte, ByVal MaxHeight As Single)
        m_nutrient = Nutrient

        m_reportDecimalPlacesFormat = "#,##0"
        If m_nutrient.ReportDecimalPlaces > 0 Then
            m_reportDecimalPlacesFormat &= "." & StrDup(m_nutrient.ReportDecimalPlaces, "0")
        End If

        m_maxHeight = MaxHeight
    End Sub

    Public ReadOnly Property Nutrient() As Ref_Analyte
        Get
            Return m_nutrient
        End Get
    End Property

    Public Property MaxHeight() As Single
        Get
            Return m_maxHeight
        End Get
        Set(value As Single)
            m_maxHeight = value
        End Set
    End Property

    Public ReadOnly Property ReportDecimalPlacesFormat() As String
        Get
            Return m_reportDecimalPlacesFormat
        End Get
    End Property
End Class
