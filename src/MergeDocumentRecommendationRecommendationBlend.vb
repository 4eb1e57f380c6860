Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://tempuri.org/SoilMateMerge_v1.xsd")> _
Partial Public Class MergeDocumentRecommendationRecommendationEvaluationRecommendationEvaluationRyegrassNSLink

    ''' <summary>
    ''' No Specified flag goes with this field, so XmlSerializer writes it as an attribute every
    ''' time. A value never assigned goes out as 0. An attribute missing from incoming XML also
    ''' leaves 0, so after a read, 0 and "absent" look the same.
    ''' </summary>
    Private recommendationEvaluationRyegrassNSLinkIDField As Integer

    ''' <summary>
    ''' The setter stores any integer. Nothing here checks that it refers to an existing evaluation
    ''' or matches an ID held by any other object in the document.
    ''' </summary>
    Private recommendationEvaluationIDField As Integer

    ''' <summary>
    ''' This is an unrestricted Integer. Nothing limits it to a calendar range, so values such as 0
    ''' or 13 survive serialization and deserialization unchanged.
    ''' </summary>
    Private monthField As Integer

    ''' <summary>
    ''' This is an optional attribute. XmlSerializer writes it only when PastureUtilisatonSpecified
    ''' is True, so assigning a value here without also setting that flag leaves the attribute out
    ''' of the output.
    ''' </summary>
    Private pastureUtilisatonField As Integer

    ''' <summary>
    ''' Starts as False. When reading, XmlSerializer sets it to True only if the attribute is
    ''' present, so it tells a genuine 0 apart from a missing value.
    ''' </summary>
    Private pastureUtilisatonFieldSpecified As Boolean

    ''' <summary>
    ''' This follows the same optional pattern as pasture utilisation. A value of, say, 1500 is
    ''' written only if RequiredBiomassSpecified is also True; otherwise the attribute is dropped.
    ''' </summary>
    Private requiredBiomassField As Integer

    Private requiredBiomassFieldSpecified As Boolean

    ''' <summary>
    ''' This is optional like the two fields above. Its default of 0 is written only when
    ''' GreenFeedSpecified is True.
    ''' </summary>
    Private greenFeedField As Integer

    Private greenFeedFieldSpecified As Boolean

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RecommendationEvaluationRyegrassNSLinkID() As Integer
        Get
            Return Me.recommendationEvaluationRyegrassNSLinkIDField
        End Get
        Set(ByVal value As Integer)
            ' Assigning the ID does not affect any other field. Two objects given the same value
            ' are not detected here.
            Me.recommendationEvaluationRyegrassNSLinkIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RecommendationEvaluationID() As Integer
        Get
            Return Me.recommendationEvaluationIDField
        End Get
        Set(ByVal value As Integer)
            Me.recommendationEvaluationIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Month() As Integer
        Get
            Return Me.monthField
        End Get
        Set(ByVal value As Integer)
            Me.monthField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PastureUtilisaton() As Integer
        Get
            Return Me.pastureUtilisatonField
        End Get
        Set(ByVal value As Integer)
            ' The setter does not change PastureUtilisatonSpecified. Code that builds a document
            ' must set both, or the value is silently omitted when serialized.
            Me.pastureUtilisatonField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PastureUtilisatonSpecified() As Boolean
        Get
            ' XmlIgnore keeps the flag itself out of the XML. XmlSerializer links it to
            ' PastureUtilisaton only through the "Specified" name suffix, so renaming either
            ' property breaks the pairing.
            Return Me.pastureUtilisatonFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pastureUtilisatonFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RequiredBiomass() As Integer
        Get
            Return Me.requiredBiomassField
        End Get
        Set(ByVal value As Integer)
            Me.requiredBiomassField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property RequiredBiomassSpecified() As Boolean
        Get
            Return Me.requiredBiomassFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            ' Setting this to False while RequiredBiomass holds a value suppresses the attribute
            ' on output, but the stored number stays in memory.
            Me.requiredBiomassFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property GreenFeed() As Integer
        Get
            Return Me.greenFeedField
        End Get
        Set(ByVal value As Integer)
            Me.greenFeedField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property GreenFeedSpecified() As Boolean
        Get
            Return Me.greenFeedFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            ' After deserializing an element with no GreenFeed attribute, this stays False and
            ' GreenFeed stays 0.
            Me.greenFeedFieldSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://tempuri.org/SoilMateMerge_v1.xsd")> _
Partial Public Class MergeDocumentRecommendationRecommendationBlendActual

    ''' <summary>
    ''' Because of XmlElement, each array item is written as a repeated
    ''' RecommendationBlendActualRate child directly inside this element, with no wrapping list
    ''' element. If the array is Nothing, no rate children are written.
    ''' </summary>
    Private recommendationBlendActualRateField() As MergeDocumentRecommendationRecommendationBlendActualRecommendationBlendActualRate

    Private recommendationBlendActualIDField As Integer

    Private recommendationIDField As Integer

    Private fPDBlendIDField As Integer

    ''' <summary>
    ''' The FPD blend ID and the other blend ID each have their own Specified flag. Either, both or
    ''' neither may therefore appear, and nothing in this class requires exactly one.
    ''' </summary>
    Private fPDBlendIDFieldSpecified As Boolean

    Private otherBlendIDField As Integer

    Private otherBlendIDFieldSpecified As Boolean

    ''' <summary>
    ''' This field, along with the timing comment, application type and sequence fields after it,
    ''' has no Specified flag. All of them are always written, as 0 when never assigned.
    ''' </summary>
    Private applicationCommentIDField As Integer

    Private timingCommentIDField As Integer

    Private fPDApplicationTypeIDField As Integer

    ''' <summary>
    ''' Sequence is only a stored number. Items are serialized in array order, not sorted by this
    ''' value, and duplicate sequences are accepted.
    ''' </summary>
    Private sequenceField As Integer

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("RecommendationBlendActualRate")> _
    Public Property RecommendationBlendActualRate() As MergeDocumentRecommendationRecommendationBlendActualRecommendationBlendActualRate()
        Get
            ' Returns the stored array reference itself, not a copy. Changing an element through
            ' the result changes this object directly.
            Return Me.recommendationBlendActualRateField
        End Get
        Set(ByVal value As MergeDocumentRecommendationRecommendationBlendActualRecommendationBlendActualRate())
            ' Stores the caller's array as given, including Nothing. Later changes the caller
            ' makes to that same array show through this property.
            Me.recommendationBlendActualRateField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RecommendationBlendActualID() As Integer
        Get
            Return Me.recommendationBlendActualIDField
        End Get
        Set(ByVal value As Integer)
            Me.recommendationBlendActualIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RecommendationID() As Integer
        Get
            Return Me.recommendationIDField
        End Get
        Set(ByVal value As Integer)
            Me.recommendationIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property FPDBlendID() As Integer
        Get
            Return Me.fPDBlendIDField
        End Get
        Set(ByVal value As Integer)
            Me.fPDBlendIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property FPDBlendIDSpecified() As Boolean
        Get
            Return Me.fPDBlendIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            ' Rules for FPDBlendID: if this is False, it is left out of the XML even when a
            ' nonzero value is stored.
            Me.fPDBlendIDFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property OtherBlendID() As Integer
        Get
            Return Me.otherBlendIDField
        End Get
        Set(ByVal value As Integer)
            Me.otherBlendIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property OtherBlendIDSpecified() As Boolean
        Get
            Return Me.otherBlendIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            ' For OtherBlendID: when reading, this flag becomes True only if the attribute was
            ' present in the source.
            Me.otherBlendIDFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ApplicationCommentID() As Integer
        Get
            Return Me.applicationCommentIDField
        End Get
        Set(ByVal value As Integer)
            Me.applicationCommentIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property TimingCommentID() As Integer
        Get
            Return Me.timingCommentIDField
        End Get
        Set(ByVal value As Integer)
            Me.timingCommentIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property FPDApplicationTypeID() As Integer
        Get
            Return Me.fPDApplicationTypeIDField
        End Get
        Set(ByVal value As Integer)
            Me.fPDApplicationTypeIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Sequence() As Integer
        Get
            Return Me.sequenceField
        End Get
        Set(ByVal value As Integer)
            ' The setter accepts negative or repeated values without complaint.
            Me.sequenceField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://tempuri.org/SoilMateMerge_v1.xsd")> _
Partial Public Class MergeDocumentRecommendationRecommendationBlendActualRecommendationBlendActualRate

    Private recommendationBlendActualRateIDField As Integer

    ''' <summary>
    ''' This ID is stored separately from the containing blend actual's own ID. Nothing keeps the
    ''' two equal if either is changed after the rate is added to the array.
    ''' </summary>
    Private recommendationBlendActualIDField As Integer

    Private recommendationEvaluationIDField As Integer

    ''' <summary>
    ''' A Double is written as text through XmlConvert rules, so NaN and the infinities appear as
    ''' "NaN", "INF" and "-INF" rather than causing an error.
    ''' </summary>
    Private rateField As Double

    ''' <summary>
    ''' This Boolean has no Specified flag, so it is always written as "true" or "false". When
    ''' reading, the xs:boolean forms "1" and "0" are also accepted.
    ''' </summary>
    Private selectedField As Boolean

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RecommendationBlendActualRateID() As Integer
        Get
            Return Me.recommendationBlendActualRateIDField
        End Get
        Set(ByVal value As Integer)
            Me.recommendationBlendActualRateIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RecommendationBlendActualID() As Integer
        Get
            Return Me.recommendationBlendActualIDField
        End Get
        Set(ByVal value As Integer)
            Me.recommendationBlendActualIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RecommendationEvaluationID() As Integer
        Get
            Return Me.recommendationEvaluationIDField
        End Get
        Set(ByVal value As Integer)
            Me.recommendationEvaluationIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Rate() As Double
        Get
            Return Me.rateField
        End Get
        Set(ByVal value As Double)
            ' No range check is made here, so a negative rate or 0 is stored and serialized
            ' exactly as given.
            Me.rateField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Selected() As Boolean
        Get
            Return Me.selectedField
        End Get
        Set(ByVal value As Boolean)
            Me.selectedField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://tempuri.org/SoilMateMerge_v1.xsd")> _
Partial Public Class MergeDocumentRecommendationRecommendationBlend

    ''' <summary>
    ''' This mirrors the array in the actual-blend class. Each item becomes a repeated
    ''' RecommendationBlendRate child element with no wrapper, and a Nothing array produces no
    ''' children.
    ''' </summary>
    Private recommendationBlendRateField() As MergeDocumentRecommendationRecommendationBlendRecommendationBlendRate

    Private recommendationBlendIDField As Integer

    Private recommendationIDField As Integer

    Private fPDBlendIDField As Integer

    ''' <summary>
    ''' Starts False, so FPDBlendID is left out of the output unless this flag is set alongside it.
    ''' </summary>
    Private fPDBlendIDFieldSpecified As Boolean

    Private otherBlendIDField As Integer

    Private otherBlendIDFieldSpecified As Boolean

    Private applicationCommentIDField As Integer

    Private timingCommentIDField As Integer

    Private fPDApplicationTypeIDField As Integer

    ''' <summary>
    ''' As in the actual-blend class, this is written as 0 when unset and has no effect on the order
    ''' in which the rate array is written.
    ''' </summary>
    Private sequenceField As Integer

    ''' <summary>
    ''' The actual-blend class has no member like this crop cycle ID, so it exists only on this
    ''' planned-blend shape.
    ''' </summary>
    Private sugar_CropCycleIDField As Integer

    ''' <summary>
    ''' When reading, this turns True only if the Sugar_CropCycleID attribute appears. A blend
    ''' without it keeps 0 and False.
    ''' </summary>
    Private sugar_CropCycleIDFieldSpecified As Boolean

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("RecommendationBlendRate")> _
    Public Property RecommendationBlendRate() As MergeDocumentRecommendationRecommendationBlendRecommendationBlendRate()
        Get
            ' The caller receives the live array. Replacing an element in it replaces it in this
            ' blend as well.
            Return Me.recommendationBlendRateField
        End Get
        Set(ByVal value As MergeDocumentRecommendationRecommendationBlendRecommendationBlendRate())
            ' A Nothing array is accepted here. Code that reads this property must allow for
            ' Nothing.
            Me.recommendationBlendRateField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RecommendationBlendID() As Integer
        Get
            Return Me.recommendationBlendIDField
        End Get
        Set(ByVal value As Integer)
            Me.recommendationBlendIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RecommendationID() As Integer
        Get
            Return Me.recommendationIDField
        End Get
        Set(ByVal value As Integer)
            Me.recommendationIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property FPDBlendID() As Integer
        Get
            Return Me.fPDBlendIDField
        End Get
        Set(ByVal value As Integer)
            Me.fPDBlendIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property FPDBlendIDSpecified() As Boolean
        Get
            Return Me.fPDBlendIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.fPDBlendIDFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property OtherBlendID() As Integer
        Get
            Return Me.otherBlendIDField
        End Get
        Set(ByVal value As Integer)
            Me.otherBlendIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property OtherBlendIDSpecified() As Boolean
        Get
            Return Me.otherBlendIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            ' Clearing this flag hides OtherBlendID on the next serialization without resetting
            ' the stored number.
            Me.otherBlendIDFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ApplicationCommentID() As Integer
        Get
            Return Me.applicationCommentIDField
        End Get
        Set(ByVal value As Integer)
            Me.applicationCommentIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property TimingCommentID() As Integer
        Get
            Return Me.timingCommentIDField
        End Get
        Set(ByVal value As Integer)
            Me.timingCommentIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property FPDApplicationTypeID() As Integer
        Get
            Return Me.fPDApplicationTypeIDField
        End Get
        Set(ByVal value As Integer)
            Me.fPDApplicationTypeIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Sequence() As Integer
        Get
            Return Me.sequenceField
        End Get
        Set(ByVal value As Integer)
            Me.sequenceField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Sugar_CropCycleID() As Integer
        Get
            Return Me.sugar_CropCycleIDField
        End Get
        Set(ByVal value As Integer)
            ' Assigning the crop cycle ID alone is not enough for it to be written;
            ' Sugar_CropCycleIDSpecified must also be True.
            Me.sugar_CropCycleIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property Sugar_CropCycleIDSpecified() As Boolean
        Get
            ' Because the name pairs this flag with Sugar_CropCycleID, XmlSerializer both reads
            ' and sets it.
            Return Me.sugar_CropCycleIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.sugar_CropCycleIDFieldSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://tempuri.org/SoilMateMerge_v1.xsd")> _
Partial Public Class MergeDocumentRecommendationRecommendationBlendRecommendationBlendRate

    ''' <summary>
    ''' Always written. A rate that was never given an ID goes out as 0, and several such rates in
    ''' one array would all share 0.
    ''' </summary>
    Private recommendationBlendRateIDField As Integer

    ''' <summary>
    ''' This is a free-standing copy of the parent blend's ID. It is not updated when the containing
    ''' blend's RecommendationBlendID changes.
    ''' </summary>
    Private recommendationBlendIDField As Integer

    ''' <summary>
    ''' An integer with no Specified flag, always serialized. Nothing ties it to an existing
    ''' evaluation object.
    ''' </summary>
    Private recommendationEvaluationIDField As Integer

    ''' <summary>
    ''' Same Double handling as the actual-rate class. A value such as 12.5 round-trips as text,
    ''' with no range or unit check.
    ''' </summary>
    Private rateField As Double

    ''' <summary>
    ''' Always written as "true" or "false". Nothing here prevents several rates in one blend from
    ''' all being marked selected.
    ''' </summary>
    Private selectedField As Boolean

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RecommendationBlendRateID() As Integer
        Get
            Return Me.recommendationBlendRateIDField
        End Get
        Set(ByVal value As Integer)
            Me.recommendationBlendRateIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RecommendationBlendID() As Integer
        Get
            Return Me.recommendationBlendIDField
        End Get
        Set(ByVal value As Integer)
            Me.recommendationBlendIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RecommendationEvaluationID() As Integer
        Get
            Return Me.recommendationEvaluationIDField
        End Get
        Set(ByVal value As Integer)
            Me.recommendationEvaluationIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Rate() As Double
        Get
            Return Me.rateField
        End Get
        Set(ByVal value As Double)
            ' The setter stores the Double as given. Negative values and NaN are accepted and
            ' later written out.
            Me.rateField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Selected() As Boolean
        Get
            Return Me.selectedField
        End Get
        Set(ByVal value As Boolean)
            ' Changing this does not update the Selected state of other rates in the same blend.
            Me.selectedField = value
        End Set
    End Property
End Class
