''' <summary>
''' Gathers a farm's lab test results for one season into per-paddock summary objects and records
''' which misc types, analytes and nutrients occur anywhere, so callers can walk PaddockCollection
''' and ask the Has methods what to show. All the work happens in the constructor. It loads the
''' nutrient reference analytes, then reads the matching lab test analytes in paddock order and
''' groups consecutive rows into AnalyteSummaryPaddock objects. It optionally feeds each paddock its
''' recommendations, then merges the section dictionaries into the summary's own. The summary passes
''' itself to UpdatePaddockSection and UpdateRecommendation, so the flags and Nutrients set earlier
''' in the constructor are already in place when those run.
''' </summary>
Public Class AnalyteSummary

    Private m_farm As SoilMate.Linq.Farm
    Private m_seasonYear As SoilMate.Linq.SeasonYear
    Private m_reportTestType As ReportTestTypes

    Private m_includeGPS As Boolean
    Private m_includeNutrientRequirements As Boolean
    Private m_includeNutrientRates As Boolean

    ''' <summary>
    ''' Paddocks in the order their first row arrives from the sorted query, that is by paddock name
    ''' and then paddock ID; empty when no lab test matches.
    ''' </summary>
    Private m_paddockCollection As List(Of SoilMate.AnalyteSummaryPaddock)

    ''' <summary>
    ''' These three dictionaries are the union of the section dictionaries, merged at the end of the
    ''' constructor; for a key seen in several sections the value from the first paddock and section
    ''' in order is kept.
    ''' </summary>
    Private m_miscCollection As Dictionary(Of AnalyteSummaryMisc.MiscTypes, AnalyteSummaryMisc)
    Private m_analyteCollection As Dictionary(Of Integer, AnalyteSummaryAnalyte)
    Private m_nutrientCollection As Dictionary(Of Integer, AnalyteSummaryNutrient)
    ''' <summary>
    ''' Every nutrient-type reference analyte that has a NutrientID, in AnalyteOrder, loaded whether
    ''' or not any result uses it and whatever ReportTestType is.
    ''' </summary>
    Private m_nutrients As List(Of SoilMate.Linq.Ref_Analyte)

    ''' <summary>
    ''' Collects the lab test results of the farm's paddocks in the season year (soil: sample type
    ''' 1, plant: sample types 2 and 3), then the nutrient amounts of the current recommendations
    ''' (status 2) that evaluate lab tests of those paddock sections.
    ''' </summary>
    Public Sub New(ByVal Farm As SoilMate.Linq.Farm, ByVal SeasonYear As SoilMate.Linq.SeasonYear, ByVal ReportTestType As ReportTestTypes, _
                   ByVal IncludeGPS As Boolean, ByVal IncludeNutrientRequirements As Boolean, ByVal IncludeNutrientRates As Boolean)
        m_farm = Farm
        m_seasonYear = SeasonYear
        m_reportTestType = ReportTestType
        m_includeGPS = IncludeGPS
        m_includeNutrientRequirements = IncludeNutrientRequirements
        m_includeNutrientRates = IncludeNutrientRates

        m_paddockCollection = New List(Of SoilMate.AnalyteSummaryPaddock)
        m_miscCollection = New Dictionary(Of AnalyteSummaryMisc.MiscTypes, AnalyteSummaryMisc)
        m_analyteCollection = New Dictionary(Of Integer, AnalyteSummaryAnalyte)
        m_nutrientCollection = New Dictionary(Of Integer, AnalyteSummaryNutrient)

        ' One data context serves the nutrient query, the lab test query and every per-paddock
        ' recommendation query below.
        Dim db As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)
        m_nutrients = (From x In db.Ref_Analytes Where x.AnalyteTypeID = Data.AnalyteTypes.Nutrient And x.NutrientID IsNot Nothing Order By x.AnalyteOrder Select x).ToList

        ' Results arrive grouped by paddock and section, as UpdatePaddockSection needs.
        Dim labTestAnalytes As List(Of SoilMate.Linq.LabTestAnalyte) = _
            (From x In db.LabTestAnalytes _
             Where x.LabTest.PaddockSection.ManagementZone.Paddock.FarmID = Farm.FarmID _
                And x.LabTest.PaddockSection.ManagementZone.SeasonYearID = SeasonYear.SeasonYearID _
                And (ReportTestType = ReportTestTypes.All _
                     Or (ReportTestType = ReportTestTypes.Soil And x.LabTest.TestType.SampleTypeID = Data.AnalyteTypes.Soil) _
                     Or (ReportTestType = ReportTestTypes.Plant And (x.LabTest.TestType.SampleTypeID = Data.AnalyteTypes.Plant Or x.LabTest.TestType.SampleTypeID = Data.AnalyteTypes.PlantSap))) _
             Order By x.LabTest.PaddockSection.ManagementZone.Paddock.PaddockName, x.LabTest.PaddockSection.ManagementZone.PaddockID, _
                      x.LabTest.PaddockSectionID, x.LabTestID, x.Ref_Analyte.AnalyteOrder _
             Select x).ToList

        ' Holds the paddock currently being filled. PaddockID is the second sort key, so all rows
        ' of one paddock are adjacent even when two paddocks share a name, and comparing with the
        ' previous row is enough: rows for paddock IDs 5, 5, 3 give two objects, not three.
        Dim paddock As SoilMate.AnalyteSummaryPaddock = Nothing
        For Each labTestAnalyte As SoilMate.Linq.LabTestAnalyte In labTestAnalytes
            Dim paddockID As Integer = labTestAnalyte.LabTest.PaddockSection.ManagementZone.PaddockID
            If paddock Is Nothing OrElse paddock.Paddock.PaddockID <> paddockID Then
                paddock = New SoilMate.AnalyteSummaryPaddock(labTestAnalyte.LabTest.PaddockSection.ManagementZone.Paddock)
                m_paddockCollection.Add(paddock)
            End If
            paddock.UpdatePaddockSection(labTestAnalyte, Me)
        Next

        ' Skipped when neither flag is set, so paddocks then carry lab results only and no
        ' recommendation query runs.
        If IncludeNutrientRequirements Or IncludeNutrientRates Then
            For Each paddock In m_paddockCollection
                ' Only sections that already received lab results are searched, because the
                ' section list comes from the grouping loop above.
                Dim sectionIDs As List(Of Integer) = (From x In paddock.PaddockSectionCollection Select x.PaddockSection.PaddockSectionID).ToList
                ' Distinct matters because a recommendation that evaluates lab tests from two
                ' sections of the paddock would otherwise come back twice and be passed to
                ' UpdateRecommendation twice.
                Dim recommendations As List(Of SoilMate.Linq.Recommendation) = _
                    (From x In db.RecommendationEvaluations _
                     Where x.Recommendation.RecommendationStatusID = 2 And sectionIDs.Contains(x.LabTest.PaddockSectionID) _
                     Select x.Recommendation Distinct).ToList
                For Each recommendation As SoilMate.Linq.Recommendation In recommendations
                    paddock.UpdateRecommendation(recommendation, Me)
                Next
            Next
        End If

        ' The summary holds each misc type, analyte and nutrient found in any section.
        For Each paddock In m_paddockCollection
            For Each section As AnalyteSummaryPaddockSection In paddock.PaddockSectionCollection
                For Each item In section.MiscCollection
                    ' ContainsKey keeps the first value for a key; the Has methods only test keys,
                    ' so which value is kept does not change their answers.
                    If Not m_miscCollection.ContainsKey(item.Key) Then m_miscCollection.Add(item.Key, item.Value)
                Next
                For Each item In section.AnalyteCollection
                    If Not m_analyteCollection.ContainsKey(item.Key) Then m_analyteCollection.Add(item.Key, item.Value)
                Next
                For Each item In section.NutrientCollection
                    If Not m_nutrientCollection.ContainsKey(item.Key) Then m_nutrientCollection.Add(item.Key, item.Value)
                Next
            Next
        Next
    End Sub


    Public ReadOnly Property Farm() As SoilMate.Linq.Farm
        Get
            Return m_farm
        End Get
    End Property
    Public ReadOnly Property SeasonYear() As SoilMate.Linq.SeasonYear
        Get
            Return m_seasonYear
        End Get
    End Property

    Public ReadOnly Property ReportTestType As ReportTestTypes
        Get
            Return m_reportTestType
        End Get
    End Property

    Public ReadOnly Property IncludeGPS() As Boolean
        Get
            Return m_includeGPS
        End Get
    End Property
    Public ReadOnly Property IncludeNutrientRequirements() As Boolean
        Get
            Return m_includeNutrientRequirements
        End Get
    End Property
    Public ReadOnly Property IncludeNutrientRates() As Boolean
        Get
            Return m_includeNutrientRates
        End Get
    End Property

    Public ReadOnly Property PaddockCollection() As List(Of SoilMate.AnalyteSummaryPaddock)
        Get
            Return m_paddockCollection
        End Get
    End Property

    Public Function HasMisc(ByVal MiscType As AnalyteSummaryMisc.MiscTypes) As Boolean
        Return m_miscCollection.ContainsKey(MiscType)
    End Function
    Public Function HasAnalyte(ByVal AnalyteID As Integer) As Boolean
        Return m_analyteCollection.ContainsKey(AnalyteID)
    End Function

    Public Function HasNutrient(ByVal NutrientID As Integer) As Boolean
        Return m_nutrientCollection.ContainsKey(NutrientID)
    End Function

    Public Function HasNutrients() As Boolean
        ' True when at least one section contributed a nutrient entry during the merge; with no
        ' matching lab results it is False.
        Return m_nutrientCollection.Count > 0
    End Function

    '*** Available Nutrients
    Public ReadOnly Property Nutrients() As List(Of SoilMate.Linq.Ref_Analyte)
        Get
            Return m_nutrients
        End Get
    End Property

    ''' <summary>
    ''' Plant selects both the Plant and PlantSap sample types in the lab test query; All applies no
    ''' sample-type filter.
    ''' </summary>
    Public Enum ReportTestTypes
        All
        Soil
        Plant
    End Enum

End Class
