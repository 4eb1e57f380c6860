' Holds one blend chosen for a local recommendation, with its rate and selection flag for each
' evaluation, and the collection that links such blends to their recommendation. A blend gets its
' localRecommendation and collection back-references from localRecommendationBlendCollection.Add
' or Insert. Those references must exist before FPDBlendID, OtherBlendID, Rate or Selected are
' written, because each of these reaches through localRecommendation. Rate and Selected take an
' integer position in the recommendation's evaluation collection and look up that evaluation. They
' then find or create the localRecommendationBlendRate whose RecommendationEvaluationID matches
' it.
Imports System.ComponentModel
Imports SoilMate.Data
Imports SoilMate.Recommendation

Namespace Recommendation
Public Class localRecommendationBlend
    Implements ILocalBlendSelection

    ''' <summary>
    ''' Back-references filled in by localRecommendationBlendCollection.updateLinks; they stay
    ''' Nothing until the blend is added to or inserted into that collection.
    ''' </summary>
    Public localRecommendation As localRecommendation
    Public localRecommendationBlendCollection As localRecommendationBlendCollection

    ''' <summary>
    ''' Per-evaluation rates for this blend; the collection is built with Me, so each rate it
    ''' receives is linked back to this blend.
    ''' </summary>
    Private m_localRecommendationBlendRateCollection As New localRecommendationBlendRateCollection(Me)

    Private m_CropCycleID As Nullable(Of Int32)
    ' recommendationBlendID
    Private m_recommendationBlendID As Long = -1

    Public Property RecommendationBlendID() As Long
        Get
            Return m_recommendationBlendID
        End Get
        Set(ByVal Value As Long)
            m_recommendationBlendID = Value
        End Set
    End Property
    ' applicationCommentID
    Private m_applicationCommentID As Long = -1
    Private m_applicationComment As SoilMate.Data.ApplicationComment = Nothing
    Public Property ApplicationCommentID() As Long Implements ILocalBlendSelection.ApplicationCommentID
        Get
            Return m_applicationCommentID
        End Get
        Set(ByVal Value As Long)
            ' Only a changed ID triggers a load, so assigning the current value again (including
            ' the initial -1) leaves ApplicationComment as it was, possibly Nothing.
            If m_applicationCommentID <> Value Then
                m_applicationCommentID = Value
                ' The comment object is created once, keyed on the current user's adviser ID, and
                ' is reused and reloaded for every later ID change rather than replaced.
                If m_applicationComment Is Nothing Then m_applicationComment = New SoilMate.Data.ApplicationComment(Data.ApplicationComment.KeyCols.AdviserID, modMain.g_currentUserAdviserID)
                m_applicationComment.loadDetail(Data.EditModes.Edit, m_applicationCommentID)
            End If
        End Set
    End Property
    Public ReadOnly Property ApplicationComment() As SoilMate.Data.ApplicationComment
        Get
            Return m_applicationComment
        End Get
    End Property
    ' timingCommentID
    Private m_timingCommentID As Long = -1
    Private m_timingComment As SoilMate.Data.TimingComment = Nothing
    Public Property TimingCommentID() As Long Implements ILocalBlendSelection.TimingCommentID
        Get
            Return m_timingCommentID
        End Get
        Set(ByVal Value As Long)
            ' Same pattern as ApplicationCommentID: load only on change, create the TimingComment
            ' once for the current adviser, and reload it in edit mode for each new ID.
            If m_timingCommentID <> Value Then
                m_timingCommentID = Value
                If m_timingComment Is Nothing Then m_timingComment = New SoilMate.Data.TimingComment(Data.TimingComment.KeyCols.AdviserID, modMain.g_currentUserAdviserID)
                m_timingComment.loadDetail(Data.EditModes.Edit, m_timingCommentID)
            End If
        End Set
    End Property
    Public ReadOnly Property TimingComment() As SoilMate.Data.TimingComment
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
            ' Compares the string forms, so DBNull and Nothing both count as empty and a number
            ' matches its text; an unchanged value skips the lookup. Example: with FPDBlendID
            ' holding 12, assigning "12" leaves m_blend untouched.
            If m_FPDBlendID & "" <> Value & "" Then
                m_FPDBlendID = Value
                ' FPD and other blend IDs exclude each other. The other ID is cleared through its
                ' field, so no second getBlend call happens, and m_blend is re-resolved from the
                ' recommendation's Blends as an FPD blend.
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
            ' Mirror of the FPDBlendID setter: clears the FPD ID and resolves m_blend as an other
            ' blend.
            If m_otherBlendID & "" <> Value & "" Then
                m_otherBlendID = Value
                m_FPDBlendID = DBNull.Value
                m_blend = Me.localRecommendation.Blends.getBlend(m_otherBlendID, BlendSelections.OtherBlend)
            End If
        End Set
    End Property
    Public Property CropCycleID() As Nullable(Of Int32)
        Get
            Return m_CropCycleID
        End Get
        Set(Value As Nullable(Of Int32))
            m_CropCycleID = Value
        End Set
    End Property
    ' blendID
    Private m_blend As Blend = Nothing

    ''' <summary>
    ''' Assigned only by the FPDBlendID and OtherBlendID setters; Nothing until one of them sees a
    ''' changed value.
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
    Public Property RateLink() As Double
        Get
            Return m_rateLink
        End Get
        Set(ByVal Value As Double)
            m_rateLink = Value
        End Set
    End Property
    Private m_rateLink As Double

    Public Property Rate(ByVal Recommendation As Integer) As Double Implements ILocalBlendSelection.Rate
        Get
            Dim localRecommendationEvaluation As localRecommendationEvaluation = getlocalRecommendationEvaluation(Recommendation)
            Dim localRecommendationBlendRate As localRecommendationBlendRate
            ' Returns 0 when the position has no evaluation or this blend holds no rate for it, so
            ' a missing rate reads the same as a zero rate.
            If localRecommendationEvaluation Is Nothing Then Return 0
            localRecommendationBlendRate = getlocalRecommendationBlendRate(localRecommendationEvaluation)
            If localRecommendationBlendRate Is Nothing Then Return 0
            Return localRecommendationBlendRate.Rate
        End Get
        Set(ByVal Value As Double)
            Dim localRecommendationEvaluation As localRecommendationEvaluation = getlocalRecommendationEvaluation(Recommendation)
            Dim localRecommendationBlendRate As localRecommendationBlendRate
            ' A position the evaluation collection cannot resolve is ignored silently.
            If localRecommendationEvaluation Is Nothing Then Exit Property
            localRecommendationBlendRate = getlocalRecommendationBlendRate(localRecommendationEvaluation)
            ' Creates the rate for this evaluation on first write, adding it before filling its
            ' fields so it is linked to this blend. Both branches clear Selected, so writing a
            ' rate deselects that evaluation.
            If localRecommendationBlendRate Is Nothing Then
                localRecommendationBlendRate = New localRecommendationBlendRate
                localRecommendationBlendRateCollection.Add(localRecommendationBlendRate)
                localRecommendationBlendRate.Rate = Value
                localRecommendationBlendRate.Selected = False
                localRecommendationBlendRate.RecommendationEvaluationID = localRecommendationEvaluation.RecommendationEvaluationID

            Else
                localRecommendationBlendRate.Rate = Value
                localRecommendationBlendRate.Selected = False
            End If
        End Set
    End Property

    Public Property Selected(ByVal Recommendation As Integer) As Boolean Implements ILocalBlendSelection.Selected
        Get
            Dim localRecommendationEvaluation As localRecommendationEvaluation = getlocalRecommendationEvaluation(Recommendation)
            Dim localRecommendationBlendRate As localRecommendationBlendRate
            If localRecommendationEvaluation Is Nothing Then Return False
            localRecommendationBlendRate = getlocalRecommendationBlendRate(localRecommendationEvaluation)
            If localRecommendationBlendRate Is Nothing Then Return False
            Return localRecommendationBlendRate.Selected
        End Get
        Set(ByVal value As Boolean)
            Dim localRecommendationEvaluation As localRecommendationEvaluation = getlocalRecommendationEvaluation(Recommendation)
            Dim localRecommendationBlendRate As localRecommendationBlendRate
            If localRecommendationEvaluation Is Nothing Then Exit Property
            localRecommendationBlendRate = getlocalRecommendationBlendRate(localRecommendationEvaluation)
            ' Both branches reset the stored rate to 0, so for one evaluation the last write wins.
            ' After Rate = 150 then Selected = True, Rate reads 0; after Selected = True then Rate
            ' = 150, Selected reads False.
            If localRecommendationBlendRate Is Nothing Then
                localRecommendationBlendRate = New localRecommendationBlendRate
                localRecommendationBlendRateCollection.Add(localRecommendationBlendRate)
                localRecommendationBlendRate.Rate = 0
                localRecommendationBlendRate.Selected = value
                localRecommendationBlendRate.RecommendationEvaluationID = localRecommendationEvaluation.RecommendationEvaluationID
            Else
                localRecommendationBlendRate.Rate = 0
                localRecommendationBlendRate.Selected = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Any exception from the evaluation collection's indexer, such as an out-of-range position,
    ''' becomes Nothing, which Rate and Selected treat as no evaluation.
    ''' </summary>
    Private Function getlocalRecommendationEvaluation(ByVal recommendation As Integer) As localRecommendationEvaluation
        Try
            Return Me.localRecommendation.localRecommendationEvaluationCollection(recommendation)
        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Linear scan returning the first rate whose RecommendationEvaluationID matches. The Rate and
    ''' Selected setters add a rate only when none is found, so through them each evaluation gets at
    ''' most one.
    ''' </summary>
    Private Function getlocalRecommendationBlendRate(ByVal localRecommendationEvaluation As localRecommendationEvaluation) As localRecommendationBlendRate
        Dim localRecommendationBlendRate As localRecommendationBlendRate
        For Each localRecommendationBlendRate In Me.localRecommendationBlendRateCollection
            If localRecommendationBlendRate.RecommendationEvaluationID = localRecommendationEvaluation.RecommendationEvaluationID Then Return localRecommendationBlendRate
        Next
        Return Nothing
    End Function

    Public ReadOnly Property localRecommendationBlendRateCollection() As localRecommendationBlendRateCollection
        Get
            Return m_localRecommendationBlendRateCollection
        End Get
    End Property
    ''' <summary>
    ''' m_blend must already be resolved by setting FPDBlendID or OtherBlendID. Returns True only
    ''' when the blend carries an OtherBlend that reports IsTestType; a blend without OtherBlend
    ''' gives False.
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
''' Typed list of blends for one localRecommendation; it is built with that recommendation so
''' members can be linked back to it.
''' </summary>
Public Class localRecommendationBlendCollection
    Inherits System.Collections.CollectionBase

    Private m_localRecommendation As localRecommendation

    Public Sub New(ByVal localRecommendation As localRecommendation)
        MyBase.new()
        m_localRecommendation = localRecommendation
    End Sub

    ''' <summary>
    ''' Links the blend before storing it. Insert does the same, but the Item setter stores the
    ''' value without linking.
    ''' </summary>
    Public Function Add(ByVal value As localRecommendationBlend) As Integer

        updateLinks(value)
        Return (List.Add(value))

    End Function

    Default Public Property Item(ByVal index As Integer) As localRecommendationBlend

        Get

            Return CType(List(index), localRecommendationBlend)

        End Get

        Set(ByVal value As localRecommendationBlend)

            List(index) = value

        End Set

    End Property

    Public Sub Insert(ByVal index As Integer, ByVal value As localRecommendationBlend)

        updateLinks(value)
        List.Insert(index, value)

    End Sub

    Public Function IndexOf(ByVal value As localRecommendationBlend) As Integer

        Return (List.IndexOf(value))

    End Function

    ''' <summary>
    ''' Points the blend at this collection and at the owning recommendation, which its blend
    ''' lookups and rate accessors go through.
    ''' </summary>
    Private Sub updateLinks(ByVal value As localRecommendationBlend)

        value.localRecommendationBlendCollection = Me
        value.localRecommendation = m_localRecommendation

    End Sub

End Class
#End Region
End Namespace
