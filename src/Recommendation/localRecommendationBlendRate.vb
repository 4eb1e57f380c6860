' Stores one recommended application rate and selection flag of a blend for a single
' recommendation evaluation, plus the collection that links each rate to its blend.
Namespace Recommendation
Public Class localRecommendationBlendRate
    ''' <summary>
    ''' Back-references set by localRecommendationBlendRateCollection.Add or Insert.
    ''' </summary>
    Public localRecommendationBlend As localRecommendationBlend
    Public localRecommendationBlendRateCollection As localRecommendationBlendRateCollection

    ' recommendationBlendRateID
    Private m_recommendationBlendRateID As Long = -1

    Public Property RecommendationBlendRateID() As Long
        Get
            Return m_recommendationBlendRateID
        End Get
        Set(ByVal Value As Long)
            m_recommendationBlendRateID = Value
        End Set
    End Property
    ' recommendationEvaluationID
    Private m_recommendationEvaluationID As Long = -1

    ''' <summary>
    ''' Key that localRecommendationBlend matches to locate the rate for an evaluation; -1 until
    ''' assigned.
    ''' </summary>
    Public Property RecommendationEvaluationID() As Long
        Get
            Return m_recommendationEvaluationID
        End Get
        Set(ByVal Value As Long)
            m_recommendationEvaluationID = Value
        End Set
    End Property
    ' rate
    Private m_rate As Double = 0D

    ''' <summary>
    ''' The owning blend's Rate setter clears Selected, and its Selected setter sets this back to 0.
    ''' </summary>
    Public Property Rate() As Double
        Get
            Return m_rate
        End Get
        Set(ByVal Value As Double)
            m_rate = Value
        End Set
    End Property
    ' selected
    Private m_selected As Boolean = False

    Public Property Selected() As Boolean
        Get
            Return m_selected
        End Get
        Set(ByVal Value As Boolean)
            m_selected = Value
        End Set
    End Property

End Class

#Region "CollectionWrappers"
''' <summary>
''' Built by each localRecommendationBlend with itself, so rates added or inserted are linked to
''' that blend; the Item setter stores without linking.
''' </summary>
Public Class localRecommendationBlendRateCollection
    Inherits System.Collections.CollectionBase
    Private _localRecommendationBlend As localRecommendationBlend

    Public Sub New(ByVal localRecommendationBlend As localRecommendationBlend)
        MyBase.new()
        _localRecommendationBlend = localRecommendationBlend
    End Sub

    Public Function Add(ByVal value As localRecommendationBlendRate) As Integer

        updateLinks(value)
        Return (List.Add(value))

    End Function

    Default Public Property Item(ByVal index As Integer) As localRecommendationBlendRate

        Get

            Return CType(List(index), localRecommendationBlendRate)

        End Get

        Set(ByVal value As localRecommendationBlendRate)

            List(index) = value

        End Set

    End Property

    Public Sub Insert(ByVal index As Integer, ByVal value As localRecommendationBlendRate)

        updateLinks(value)
        List.Insert(index, value)

    End Sub

    Public Function IndexOf(ByVal value As localRecommendationBlendRate) As Integer

        Return (List.IndexOf(value))

    End Function

    ''' <summary>
    ''' Points the rate at this collection and at the owning blend.
    ''' </summary>
    Private Sub updateLinks(ByVal value As localRecommendationBlendRate)

        value.localRecommendationBlendRateCollection = Me
        value.localRecommendationBlend = _localRecommendationBlend

    End Sub

End Class
#End Region
End Namespace
