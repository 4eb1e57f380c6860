' Typed list of associated lab tests that, on Add, Insert and the Item setter, stamps each item
' with this collection and its owning localRecommendation, which the items need for their analyte
' lookups.
Namespace Recommendation
Public Class localRecommendationSoilMateAssociatedCollection
    Inherits CollectionBase
    Private m_localRecommendation As localRecommendation

    Public Sub New(ByVal localRecommendation As localRecommendation)
        Me.m_localRecommendation = localRecommendation
    End Sub

    Public Function Add(ByVal value As localRecommendationSoilMateAssociated) As Integer
        updateLinks(value)
        Return (MyBase.List.Add(value))
    End Function

    Default Public Property Item(ByVal index As Integer) As localRecommendationSoilMateAssociated
        Get
            Return CType(MyBase.List(index), localRecommendationSoilMateAssociated)
        End Get
        Set(ByVal value As localRecommendationSoilMateAssociated)
            updateLinks(value)
            MyBase.List(index) = value
        End Set
    End Property

    Public Sub Insert(ByVal index As Integer, ByVal value As localRecommendationSoilMateAssociated)
        updateLinks(value)
        MyBase.List.Insert(index, value)
    End Sub

    Public Function IndexOf(ByVal value As localRecommendationSoilMateAssociated) As Integer
        Return MyBase.List.IndexOf(value)
    End Function

    ''' <summary>
    ''' Links are set only here, so items removed through CollectionBase's RemoveAt or Clear keep
    ''' their references, and a Nothing value throws before the list is touched.
    ''' </summary>
    Private Sub updateLinks(ByVal value As localRecommendationSoilMateAssociated)
        value.localRecommendationSoilMateAssociatedCollection = Me
        value.localRecommendation = Me.m_localRecommendation
    End Sub
End Class
End Namespace
