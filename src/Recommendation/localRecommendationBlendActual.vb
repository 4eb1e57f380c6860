' Holds one blend as actually applied for a local recommendation, with its actual rate and
' selection flag for each evaluation, and the collection that links such entries to their
' recommendation. localRecommendationBlendActualCollection.Add or Insert sets the
' localRecommendation and collection back-references. Those references must exist before blend
' IDs, Rate or Selected are written, since all of these reach through localRecommendation. Rate
' and Selected turn an integer position into one of the parent recommendation's evaluations. They
' then find or create the localRecommendationBlendActualRate keyed by that evaluation's
' RecommendationEvaluationID.
Imports SoilMate.Data
Imports SoilMate.Recommendation

Namespace Recommendation
Public Class localRecommendationBlendActual
    Implements ILocalBlendSelection

    ''' <summary>
    ''' Set by localRecommendationBlendActualCollection.updateLinks when this entry is added or
    ''' inserted; Nothing before that.
    ''' </summary>
    Public localRecommendation As localRecommendation
    Public localRecommendationBlendActualCollection As localRecommendationBlendActualCollection

    ''' <summary>
    ''' Actual rates for this entry; the collection is constructed with Me, so each rate added or
    ''' inserted through it points back here.
    ''' </summary>
    Private _localRecommendationBlendActualRateCollection As New localRecommendationBlendActualRateCollection(Me)

    ' recommendationBlendActualID
    Private m_recommendationBlendActualID As Long = -1

    Public Property RecommendationBlendActualID() As Long
        Get
            Return m_recommendationBlendActualID
        End Get
        Set(ByVal Value As Long)
            m_recommendationBlendActualID = Value
        End Set
    End Property
    ' applicationCommentID
    Private m_applicationCommentID As Long = -1
    Private m_applicationComment As Data.ApplicationComment = Nothing
    Public Property ApplicationCommentID() As Long Implements ILocalBlendSelection.ApplicationCommentID
        Get
            Return m_applicationCommentID
        End Get
        Set(ByVal Value As Long)
            ' The comment is reloaded only when the ID actually changes; re-assigning the same ID,
            ' including the starting -1, does nothing and may leave ApplicationComment as Nothing.
            If m_applicationCommentID <> Value Then
                m_applicationCommentID = Value
                ' Created on first change for the current user's adviser ID, then kept and
                ' reloaded in edit mode for each later ID.
                If m_applicationComment Is Nothing Then m_applicationComment = New Data.ApplicationComment(Data.ApplicationComment.KeyCols.AdviserID, modMain.g_currentUserAdviserID)
                m_applicationComment.loadDetail(Data.EditModes.Edit, m_applicationCommentID)
            End If
        End Set
    End Property
    Public ReadOnly Property ApplicationComment() As Data.ApplicationComment
        Get
            Return m_applicationComment
        End Get
    End Property
    ' timingCommentID
    Private m_timingCommentID As Long = -1
    Private m_timingComment As Data.TimingComment = Nothing
    Public Property TimingCommentID() As Long Implements ILocalBlendSelection.TimingCommentID
        Get
            Return m_timingCommentID
        End Get
        Set(ByVal Value As Long)
            ' Same rule as ApplicationCommentID: a changed ID lazily creates the TimingComment for
            ' the current adviser and reloads it in edit mode.
            If m_timingCommentID <> Value Then
                m_timingCommentID = Value
                If m_timingComment Is Nothing Then m_timingComment = New Data.TimingComment(Data.TimingComment.KeyCols.AdviserID, modMain.g_currentUserAdviserID)
                m_timingComment.loadDetail(Data.EditModes.Edit, m_timingCommentID)
            End If
        End Set
    End Property
    Public ReadOnly Property TimingComment() As Data.TimingComment
        Get
            Return m_timingComment
        End Get
    End Property
    ' blendSelection
    Private m_blendSelection As BlendSelections = BlendSelections.None

    Public Property BlendSelection() As BlendSelections Implements ILocalBlendSelection.BlendSelection
        Get
            Return m_blendSelection
        End Get
        Set(ByVal Value As BlendSelections)
            m_blendSelection = Value
        End Set
    End Property
    ' FPDBlendID
    Private m_FPDBlendID As Object = DBNull.Value

    Public Property FPDBlendID() As Object Implements ILocalBlendSelection.FPDBlendID
        Get
            Return m_FPDBlendID
        End Get
        Set(ByVal Value As Object)
            ' Values are compared as text, so DBNull and Nothing both equal the empty string and 7
            ' equals "7". Equal values skip the blend lookup entirely.
            If m_FPDBlendID & "" <> Value & "" Then
                m_FPDBlendID = Value
                ' Choosing an FPD blend clears any other blend ID through its field, so only one
                ' getBlend call runs, and m_blend is looked up again in the recommendation's
                ' Blends.
                m_otherBlendID = DBNull.Value
                m_blend = Me.localRecommendation.Blends.getBlend(m_FPDBlendID, BlendSelections.FPDBlend)
            End If
        End Set
    End Property
    ' otherBlendID
    Private m_otherBlendID As Object = DBNull.Value

    Public Property OtherBlendID() As Object Implements ILocalBlendSelection.OtherBlendID
        Get
            Return m_otherBlendID
        End Get
        Set(ByVal Value As Object)
            ' Same as FPDBlendID with the roles swapped: the FPD ID is cleared and the blend is
            ' resolved as an other blend.
            If m_otherBlendID & "" <> Value & "" Then
                m_otherBlendID = Value
                m_FPDBlendID = DBNull.Value
                m_blend = Me.localRecommendation.Blends.getBlend(m_otherBlendID, BlendSelections.OtherBlend)
            End If
        End Set
    End Property
    ' blendID
    Private m_blend As Blend = Nothing

    ''' <summary>
    ''' Changes only through the two blend ID setters; Nothing while no ID has been set to a new
    ''' value.
    ''' </summary>
    Public ReadOnly Property Blend() As Blend
        Get
            Return m_blend
        End Get
    End Property
    ' FPD application type ID
    Private m_FPDApplicationTypeID As Long = -1

    Public Property FPDApplicationTypeID() As Long Implements ILocalBlendSelection.FPDApplicationTypeID
        Get
            Return m_FPDApplicationTypeID
        End Get
        Set(ByVal Value As Long)
            If m_FPDApplicationTypeID <> Value Then
                m_FPDApplicationTypeID = Value
            End If
        End Set
    End Property

    Public Property Rate(ByVal Recommendation As Integer) As Double Implements ILocalBlendSelection.Rate
        Get
            Dim localRecommendationEvaluation As localRecommendationEvaluation = getlocalRecommendationEvaluation(Recommendation)
            Dim localRecommendationBlendActualRate As localRecommendationBlendActualRate
            ' Reads 0 both when the position has no evaluation and when no actual rate exists for
            ' it.
            If localRecommendationEvaluation Is Nothing Then Return 0
            localRecommendationBlendActualRate = getlocalRecommendationBlendActualRate(localRecommendationEvaluation)
            If localRecommendationBlendActualRate Is Nothing Then Return 0
            Return localRecommendationBlendActualRate.Rate
        End Get
        Set(ByVal Value As Double)
            Dim localRecommendationEvaluation As localRecommendationEvaluation = getlocalRecommendationEvaluation(Recommendation)
            Dim localRecommendationBlendActualRate As localRecommendationBlendActualRate
            ' Positions that do not resolve to an evaluation are dropped without error.
            If localRecommendationEvaluation Is Nothing Then Exit Property
            localRecommendationBlendActualRate = getlocalRecommendationBlendActualRate(localRecommendationEvaluation)
            ' Creates the actual rate on first write for this evaluation and adds it first so its
            ' back-references are set. Selected is cleared in both branches, so any rate write
            ' deselects the evaluation.
            If localRecommendationBlendActualRate Is Nothing Then
                localRecommendationBlendActualRate = New localRecommendationBlendActualRate
                localRecommendationBlendActualRateCollection.Add(localRecommendationBlendActualRate)
                localRecommendationBlendActualRate.Rate = Value
                localRecommendationBlendActualRate.Selected = False
                localRecommendationBlendActualRate.RecommendationEvaluationID = localRecommendationEvaluation.RecommendationEvaluationID
            Else
                localRecommendationBlendActualRate.Rate = Value
                localRecommendationBlendActualRate.Selected = False
            End If
        End Set
    End Property

    Public Property Selected(ByVal Recommendation As Integer) As Boolean Implements ILocalBlendSelection.Selected
        Get
            Dim localRecommendationEvaluation As localRecommendationEvaluation = getlocalRecommendationEvaluation(Recommendation)
            Dim localRecommendationBlendActualRate As localRecommendationBlendActualRate
            If localRecommendationEvaluation Is Nothing Then Return False
            localRecommendationBlendActualRate = getlocalRecommendationBlendActualRate(localRecommendationEvaluation)
            If localRecommendationBlendActualRate Is Nothing Then Return False
            Return localRecommendationBlendActualRate.Selected
        End Get
        Set(ByVal value As Boolean)
            Dim localRecommendationEvaluation As localRecommendationEvaluation = getlocalRecommendationEvaluation(Recommendation)
            Dim localRecommendationBlendActualRate As localRecommendationBlendActualRate
            If localRecommendationEvaluation Is Nothing Then Exit Property
            localRecommendationBlendActualRate = getlocalRecommendationBlendActualRate(localRecommendationEvaluation)
            ' Selecting or deselecting zeroes the stored rate in both branches. Example: Rate = 80
            ' followed by Selected = True leaves Rate reading 0, and the reverse order leaves
            ' Selected reading False.
            If localRecommendationBlendActualRate Is Nothing Then
                localRecommendationBlendActualRate = New localRecommendationBlendActualRate
                localRecommendationBlendActualRateCollection.Add(localRecommendationBlendActualRate)
                localRecommendationBlendActualRate.Rate = 0
                localRecommendationBlendActualRate.Selected = value
                localRecommendationBlendActualRate.RecommendationEvaluationID = localRecommendationEvaluation.RecommendationEvaluationID
            Else
                localRecommendationBlendActualRate.Rate = 0
                localRecommendationBlendActualRate.Selected = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Swallows any exception from the evaluation indexer and returns Nothing, which the Rate and
    ''' Selected accessors treat as an absent evaluation.
    ''' </summary>
    Private Function getlocalRecommendationEvaluation(ByVal recommendation As Integer) As localRecommendationEvaluation
        Try
            Return Me.localRecommendation.localRecommendationEvaluationCollection(recommendation)
        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the first actual rate whose RecommendationEvaluationID matches, scanning in list
    ''' order. Because the setters add only when this returns Nothing, they never create a second
    ''' rate for one evaluation.
    ''' </summary>
    Private Function getlocalRecommendationBlendActualRate(ByVal localRecommendationEvaluation As localRecommendationEvaluation) As localRecommendationBlendActualRate
        Dim localRecommendationBlendActualRate As localRecommendationBlendActualRate
        For Each localRecommendationBlendActualRate In Me.localRecommendationBlendActualRateCollection
            If localRecommendationBlendActualRate.RecommendationEvaluationID = localRecommendationEvaluation.RecommendationEvaluationID Then Return localRecommendationBlendActualRate
        Next
        Return Nothing
    End Function

    Public ReadOnly Property localRecommendationBlendActualRateCollection() As localRecommendationBlendActualRateCollection
        Get
            Return _localRecommendationBlendActualRateCollection
        End Get
    End Property
    ''' <summary>
    ''' Requires m_blend to have been resolved through a blend ID setter. Gives True only when the
    ''' blend has an OtherBlend marked as a test type; otherwise False.
    ''' </summary>
    Public Function IsTestType() As Boolean
        If m_blend.OtherBlend IsNot Nothing Then
            If m_blend.OtherBlend.IsTestType Then
                Return True
            Else
                Return False
            End If
        End If
        Return False
    End Function
End Class

#Region "CollectionWrappers"
''' <summary>
''' Typed list of actual blend entries for one localRecommendation, which it holds so that members
''' can be linked to it.
''' </summary>
Public Class localRecommendationBlendActualCollection
    Inherits System.Collections.CollectionBase
    Private _localRecommendation As localRecommendation

    Public Sub New(ByVal localRecommendation As localRecommendation)
        MyBase.new()
        _localRecommendation = localRecommendation
    End Sub

    ''' <summary>
    ''' Sets the entry's links before adding it; Insert links too, while the Item setter replaces an
    ''' entry without linking.
    ''' </summary>
    Public Function Add(ByVal value As localRecommendationBlendActual) As Integer

        updateLinks(value)
        Return (List.Add(value))

    End Function

    Default Public Property Item(ByVal index As Integer) As localRecommendationBlendActual

        Get

            Return CType(List(index), localRecommendationBlendActual)

        End Get

        Set(ByVal value As localRecommendationBlendActual)

            List(index) = value

        End Set

    End Property

    Public Sub Insert(ByVal index As Integer, ByVal value As localRecommendationBlendActual)

        updateLinks(value)
        List.Insert(index, value)

    End Sub

    Public Function IndexOf(ByVal value As localRecommendationBlendActual) As Integer

        Return (List.IndexOf(value))

    End Function

    ''' <summary>
    ''' Ties the entry to this collection and to the owning recommendation, which its lookups depend
    ''' on.
    ''' </summary>
    Private Sub updateLinks(ByVal value As localRecommendationBlendActual)

        value.localRecommendationBlendActualCollection = Me
        value.localRecommendation = _localRecommendation

    End Sub

End Class
#End Region
End Namespace
