' Stores one actual application rate and selection flag of an actual blend for a single
' recommendation evaluation, together with the collection that links each such rate back to its
' blend.
Namespace Recommendation
Public Class localRecommendationBlendActualRate
    ''' <summary>
    ''' Back-references set by localRecommendationBlendActualRateCollection.Add or Insert.
    ''' </summary>
    Public localRecommendationBlendActual As localRecommendationBlendActual
    Public localRecommendationBlendActualRateCollection As localRecommendationBlendActualRateCollection

    ' recommendationBlendActualRateID
    Private m_recommendationBlendActualRateID As Long = -1

    Public Property RecommendationBlendActualRateID() As Long
        Get
            Return m_recommendationBlendActualRateID
        End Get
        Set(ByVal Value As Long)
            m_recommendationBlendActualRateID = Value
        End Set
    End Property
    ' recommendationEvaluationID
    Private m_recommendationEvaluationID As Long = -1

    ''' <summary>
    ''' Key that localRecommendationBlendActual matches to find the rate for an evaluation; -1 until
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
    ''' The owning entry's Rate setter resets Selected to False, and its Selected setter resets this
    ''' value to 0.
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
''' Each localRecommendationBlendActual builds this collection with itself, so every rate added or
''' inserted is linked to that entry; the Item setter does not link.
''' </summary>
Public Class localRecommendationBlendActualRateCollection
    Inherits System.Collections.CollectionBase
    Private _localRecommendationBlendActual As localRecommendationBlendActual

    Public Sub New(ByVal localRecommendationBlendActual As localRecommendationBlendActual)
        MyBase.new()
        _localRecommendationBlendActual = localRecommendationBlendActual
    End Sub

    Public Function Add(ByVal value As localRecommendationBlendActualRate) As Integer

        updateLinks(value)
        Return (List.Add(value))

    End Function

    Default Public Property Item(ByVal index As Integer) As localRecommendationBlendActualRate

        Get

            Return CType(List(index), localRecommendationBlendActualRate)

        End Get

        Set(ByVal value As localRecommendationBlendActualRate)

            List(index) = value

        End Set

    End Property

    Public Sub Insert(ByVal index As Integer, ByVal value As localRecommendationBlendActualRate)

        updateLinks(value)
        List.Insert(index, value)

    End Sub

    Public Function IndexOf(ByVal value As localRecommendationBlendActualRate) As Integer

        Return (List.IndexOf(value))

    End Function

    ''' <summary>
    ''' Assigns both back-references so the rate knows its collection and its actual blend.
    ''' </summary>
    Private Sub updateLinks(ByVal value As localRecommendationBlendActualRate)

        value.localRecommendationBlendActualRateCollection = Me
        value.localRecommendationBlendActual = _localRecommendationBlendActual

    End Sub

End Class
#End Region
End Namespace
