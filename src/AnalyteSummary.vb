''' <summary>
''' Summary of tested paddocks for one farm and season year. The Has functions look up dictionary
''' keys, so each misc type, analyte ID or nutrient ID counts once at most.
''' </summary>
Public Class AnalyteSummary

    Private m_farm As SoilMate.Linq.Farm
    Private m_seasonYear As SoilMate.Linq.SeasonYear
    Private m_reportTestType As ReportTestTypes

    Private m_includeGPS As Boolean
    Private m_includeNutrientRequirements As Boolean
    Private m_includeNutrientRates As Boolean

    Private m_paddockCollection As List(Of SoilMate.AnalyteSummaryPaddock)

    Private m_miscCollection As Dictionary(Of AnalyteSummaryMisc.MiscTypes, AnalyteSummaryMisc)
    Private m_analyteCollection As Dictionary(Of Integer, AnalyteSummaryAnalyte)
    Private m_nutrientCollection As Dictionary(Of Integer, AnalyteSummaryNutrient)
    Private m_nutrients As List(Of SoilMate.Linq.Ref_Analyte)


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
    ''' <summary>
    ''' True only when that exact analyte ID is a key. Having a matching nutrient does not count.
    ''' </summary>
    Public Function HasAnalyte(ByVal AnalyteID As Integer) As Boolean
        Return m_analyteCollection.ContainsKey(AnalyteID)
    End Function

    Public Function HasNutrient(ByVal NutrientID As Integer) As Boolean
        Return m_nutrientCollection.ContainsKey(NutrientID)
    End Function

    ''' <summary>
    ''' Counts the nutrient dictionary, not the Nutrients list, so the two can disagree.
    ''' </summary>
    Public Function HasNutrients() As Boolean
        Return m_nutrientCollection.Count > 0
    End Function

    '*** Available Nutrients
    Public ReadOnly Property Nutrients() As List(Of SoilMate.Linq.Ref_Analyte)
        Get
            Return m_nutrients
        End Get
    End Property

    ''' <summary>
    ''' All is the first member, value 0, so it is also the value of a ReportTestTypes field that
    ''' was never assigned.
    ''' </summary>
    Public Enum ReportTestTypes
        All
        Soil
        Plant
    End Enum

End Class
