' Defines the object model that XmlSerializer maps to and from a Recommendation element of an
' export document. The model is one recommendation with repeated evaluation, RALTEVIA and blend
' children, an optional SoilMate child, and rate rows nested inside each blend. Every property is
' a plain pass-through to a private field, so the XML shape comes entirely from the attributes on
' the properties: arrays become repeated elements and scalars become XML attributes. Optional
' value-type attributes are paired with an ignored XxxSpecified Boolean, which the serializer
' reads when writing and sets when reading, so a value and its flag must be set together. No
' member checks or links data; ID cross-references between classes are plain integers that callers
' keep consistent.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

''' <summary>
''' Serializable allows runtime serialization of instances, and DebuggerStepThrough makes the
''' debugger step over these accessors. DesignerCategory("code") keeps Visual Studio from opening
''' the file in a designer. AnonymousType:=True marks the class as the inline type of its element,
''' so it has no named schema type of its own.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class ExportDocumentRecommendation

    ''' <summary>
    ''' The array is held by reference. Writing emits one RecommendationEvaluation element per
    ''' entry, directly under Recommendation with no wrapper element, and a Nothing array emits
    ''' none. Reading gathers the repeated elements into a new array in document order.
    ''' </summary>
    Private recommendationEvaluationField() As ExportDocumentRecommendationRecommendationEvaluation

    ''' <summary>
    ''' Follows the same repeated-element rule as the evaluation array; each entry becomes one
    ''' RecommendationRALTEVIA child element.
    ''' </summary>
    Private recommendationRALTEVIAField() As ExportDocumentRecommendationRecommendationRALTEVIA

    ''' <summary>
    ''' Each entry becomes one RecommendationBlend child, and each blend carries its own nested
    ''' array of rate rows.
    ''' </summary>
    Private recommendationBlendField() As ExportDocumentRecommendationRecommendationBlend

    ''' <summary>
    ''' This is a single object rather than an array, so at most one SoilMate child is written;
    ''' Nothing writes no element.
    ''' </summary>
    Private recommendationSoilMateField As ExportDocumentRecommendationRecommendationSoilMate

    ''' <summary>
    ''' Has no Specified partner, so the attribute is always written. A Recommendation that never
    ''' had this set still serializes as RecommendationID="0".
    ''' </summary>
    Private recommendationIDField As Integer

    Private recommendationGroupIDField As Integer

    ''' <summary>
    ''' Backs RecommendationGroupIDSpecified. While False, RecommendationGroupID is left out of the
    ''' XML whatever its value.
    ''' </summary>
    Private recommendationGroupIDFieldSpecified As Boolean

    Private adviserIDField As Integer

    Private adviserIDFieldSpecified As Boolean

    Private recommendationStatusIDField As Integer

    Private recommendationStatusIDFieldSpecified As Boolean

    Private baseRecommendationIDField As Integer

    Private baseRecommendationIDFieldSpecified As Boolean

    ''' <summary>
    ''' String attributes need no Specified flag: a Nothing string is omitted, while an empty string
    ''' is written as an attribute with an empty value.
    ''' </summary>
    Private recommendationNameField As String

    Private evaluationCommentsField As String

    Private recommendationCommentsField As String

    Private implementationCommentsField As String

    ''' <summary>
    ''' Defaults to Date.MinValue and is written only while dateCreatedFieldSpecified is True, so an
    ''' unset date never reaches the XML by accident.
    ''' </summary>
    Private dateCreatedField As Date

    Private dateCreatedFieldSpecified As Boolean

    Private dateModifiedField As Date

    Private dateModifiedFieldSpecified As Boolean

    Private recommendationVersionField As Integer

    Private recommendationVersionFieldSpecified As Boolean

    ''' <summary>
    ''' XmlElementAttribute on an array property gives flat repetition: three entries produce three
    ''' sibling RecommendationEvaluation elements rather than one container element holding three
    ''' items.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("RecommendationEvaluation")> _
    Public Property RecommendationEvaluation() As ExportDocumentRecommendationRecommendationEvaluation()
        Get
            ' Returns the stored array itself, so changing an entry through this getter changes
            ' this recommendation's data.
            Return Me.recommendationEvaluationField
        End Get
        Set(ByVal value As ExportDocumentRecommendationRecommendationEvaluation())
            ' Replaces the whole array. The serializer uses this setter on read to store the array
            ' it built from the repeated elements.
            Me.recommendationEvaluationField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("RecommendationRALTEVIA")> _
    Public Property RecommendationRALTEVIA() As ExportDocumentRecommendationRecommendationRALTEVIA()
        Get
            Return Me.recommendationRALTEVIAField
        End Get
        Set(ByVal value As ExportDocumentRecommendationRecommendationRALTEVIA())
            Me.recommendationRALTEVIAField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("RecommendationBlend")> _
    Public Property RecommendationBlend() As ExportDocumentRecommendationRecommendationBlend()
        Get
            Return Me.recommendationBlendField
        End Get
        Set(ByVal value As ExportDocumentRecommendationRecommendationBlend())
            Me.recommendationBlendField = value
        End Set
    End Property

    ''' <summary>
    ''' Has no XmlElementAttribute, so the serializer's default mapping applies: it becomes a child
    ''' element named after the property. A Nothing value writes no element, and a missing element
    ''' on read leaves this Nothing.
    ''' </summary>
    Public Property RecommendationSoilMate() As ExportDocumentRecommendationRecommendationSoilMate
        Get
            Return Me.recommendationSoilMateField
        End Get
        Set(ByVal value As ExportDocumentRecommendationRecommendationSoilMate)
            Me.recommendationSoilMateField = value
        End Set
    End Property

    ''' <summary>
    ''' The Integer is written as an attribute in invariant form, for example 42 becomes
    ''' RecommendationID="42".
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RecommendationID() As Integer
        Get
            Return Me.recommendationIDField
        End Get
        Set(ByVal value As Integer)
            Me.recommendationIDField = value
        End Set
    End Property

    ''' <summary>
    ''' Written only when RecommendationGroupIDSpecified is True. Setting this to 7 while the flag
    ''' stays False still produces no RecommendationGroupID attribute.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RecommendationGroupID() As Integer
        Get
            Return Me.recommendationGroupIDField
        End Get
        Set(ByVal value As Integer)
            Me.recommendationGroupIDField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML. The serializer pairs it with
    ''' RecommendationGroupID purely by the "Specified" name suffix, and that pairing breaks if
    ''' either property is renamed alone.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property RecommendationGroupIDSpecified() As Boolean
        Get
            Return Me.recommendationGroupIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            ' During deserialization the serializer calls this setter with True when the
            ' RecommendationGroupID attribute is present. When the attribute is absent, the flag
            ' stays False and the ID stays 0.
            Me.recommendationGroupIDFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Optional attribute gated by AdviserIDSpecified. For example, reading AdviserID="12" yields
    ''' AdviserID 12 with AdviserIDSpecified True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property AdviserID() As Integer
        Get
            Return Me.adviserIDField
        End Get
        Set(ByVal value As Integer)
            Me.adviserIDField = value
        End Set
    End Property

    ''' <summary>
    ''' Controls whether AdviserID is written. Writing code that assigns AdviserID must also set
    ''' this to True, or the value is silently dropped from the output.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property AdviserIDSpecified() As Boolean
        Get
            Return Me.adviserIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.adviserIDFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Optional status number, stored and written as a bare integer with no check against any list
    ''' of statuses.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RecommendationStatusID() As Integer
        Get
            Return Me.recommendationStatusIDField
        End Get
        Set(ByVal value As Integer)
            Me.recommendationStatusIDField = value
        End Set
    End Property

    ''' <summary>
    ''' Gates RecommendationStatusID in both directions, with the same presence rule as the other
    ''' Specified flags in this class.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property RecommendationStatusIDSpecified() As Boolean
        Get
            Return Me.recommendationStatusIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.recommendationStatusIDFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Optional reference to another recommendation's ID. Nothing here checks that it differs from
    ''' RecommendationID or that such a recommendation exists in the document.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property BaseRecommendationID() As Integer
        Get
            Return Me.baseRecommendationIDField
        End Get
        Set(ByVal value As Integer)
            Me.baseRecommendationIDField = value
        End Set
    End Property

    ''' <summary>
    ''' Distinguishes "no base recommendation" (False) from a base ID that happens to be 0 (True,
    ''' written as BaseRecommendationID="0").
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property BaseRecommendationIDSpecified() As Boolean
        Get
            Return Me.baseRecommendationIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.baseRecommendationIDFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Written as an XML attribute. The XML writer escapes characters such as quotes, ampersands
    ''' and angle brackets, and the reader restores them.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RecommendationName() As String
        Get
            Return Me.recommendationNameField
        End Get
        Set(ByVal value As String)
            Me.recommendationNameField = value
        End Set
    End Property

    ''' <summary>
    ''' All three comment strings are attributes of the Recommendation element rather than child
    ''' elements, so their text lives inside the start tag.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property EvaluationComments() As String
        Get
            Return Me.evaluationCommentsField
        End Get
        Set(ByVal value As String)
            Me.evaluationCommentsField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RecommendationComments() As String
        Get
            Return Me.recommendationCommentsField
        End Get
        Set(ByVal value As String)
            Me.recommendationCommentsField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ImplementationComments() As String
        Get
            Return Me.implementationCommentsField
        End Get
        Set(ByVal value As String)
            Me.implementationCommentsField = value
        End Set
    End Property

    ''' <summary>
    ''' Written as xs:dateTime text. The time-zone suffix in that text follows the Date's Kind, so
    ''' local, UTC and unspecified values serialize differently.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property DateCreated() As Date
        Get
            Return Me.dateCreatedField
        End Get
        Set(ByVal value As Date)
            Me.dateCreatedField = value
        End Set
    End Property

    ''' <summary>
    ''' Leaving this False omits DateCreated; reading a document without the attribute leaves
    ''' DateCreated at Date.MinValue.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property DateCreatedSpecified() As Boolean
        Get
            Return Me.dateCreatedFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.dateCreatedFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Optional modification date with the same format and gating as DateCreated. Nothing compares
    ''' it with DateCreated.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property DateModified() As Date
        Get
            Return Me.dateModifiedField
        End Get
        Set(ByVal value As Date)
            Me.dateModifiedField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property DateModifiedSpecified() As Boolean
        Get
            Return Me.dateModifiedFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.dateModifiedFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Optional integer version of the recommendation, gated by RecommendationVersionSpecified.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RecommendationVersion() As Integer
        Get
            Return Me.recommendationVersionField
        End Get
        Set(ByVal value As Integer)
            Me.recommendationVersionField = value
        End Set
    End Property

    ''' <summary>
    ''' Last of the presence flags in this class. Each optional value-type attribute of
    ''' Recommendation has exactly one such partner.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property RecommendationVersionSpecified() As Boolean
        Get
            Return Me.recommendationVersionFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.recommendationVersionFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' One entry of the Recommendation's RecommendationEvaluation array. It carries its own ID, which
''' rate rows in the blends refer back to, plus optional lab test, evaluation, paddock section, crop
''' and yield attributes.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class ExportDocumentRecommendationRecommendationEvaluation

    ''' <summary>
    ''' Has no Specified flag, so it is always written. Rate rows match against this number, so it
    ''' should be set before export.
    ''' </summary>
    Private recommendationEvaluationIDField As Integer

    ''' <summary>
    ''' Unlike the parent Recommendation, this RecommendationID is optional here and is written only
    ''' when RecommendationIDSpecified is True. Nothing checks it against the enclosing
    ''' Recommendation's ID.
    ''' </summary>
    Private recommendationIDField As Integer

    Private recommendationIDFieldSpecified As Boolean

    Private labTestIDField As Integer

    Private labTestIDFieldSpecified As Boolean

    Private evaluationIDField As Integer

    Private evaluationIDFieldSpecified As Boolean

    Private paddockSectionIDField As Integer

    Private paddockSectionIDFieldSpecified As Boolean

    ''' <summary>
    ''' Double value gated by targetYieldFieldSpecified. The serializer formats it in invariant
    ''' culture, so 2.5 is written as "2.5" whatever the machine's locale.
    ''' </summary>
    Private targetYieldField As Double

    Private targetYieldFieldSpecified As Boolean

    Private cropIDField As Integer

    Private cropIDFieldSpecified As Boolean

    ''' <summary>
    ''' Free-text crop alongside the numeric CropID. Both may be present or absent together; nothing
    ''' enforces that only one is used.
    ''' </summary>
    Private cropOtherField As String

    Private cropVarietyField As String

    ''' <summary>
    ''' Optional Sequence attribute. Serialization order is the array order, not this value, so a
    ''' Sequence of 3 on the first array entry still makes it the first element written.
    ''' </summary>
    Private sequenceField As Integer

    Private sequenceFieldSpecified As Boolean

    ''' <summary>
    ''' Always-present key of the evaluation. RecommendationBlendRate.RecommendationEvaluationID
    ''' holds copies of this value.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RecommendationEvaluationID() As Integer
        Get
            Return Me.recommendationEvaluationIDField
        End Get
        Set(ByVal value As Integer)
            Me.recommendationEvaluationIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RecommendationID() As Integer
        Get
            Return Me.recommendationIDField
        End Get
        Set(ByVal value As Integer)
            Me.recommendationIDField = value
        End Set
    End Property

    ''' <summary>
    ''' While False, the evaluation's RecommendationID is omitted even if it is non-zero.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property RecommendationIDSpecified() As Boolean
        Get
            Return Me.recommendationIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.recommendationIDFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Optional lab test reference, written only with LabTestIDSpecified set.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property LabTestID() As Integer
        Get
            Return Me.labTestIDField
        End Get
        Set(ByVal value As Integer)
            Me.labTestIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property LabTestIDSpecified() As Boolean
        Get
            Return Me.labTestIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.labTestIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property EvaluationID() As Integer
        Get
            Return Me.evaluationIDField
        End Get
        Set(ByVal value As Integer)
            Me.evaluationIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property EvaluationIDSpecified() As Boolean
        Get
            Return Me.evaluationIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.evaluationIDFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Optional paddock section reference, gated the same way as the other optional IDs.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PaddockSectionID() As Integer
        Get
            Return Me.paddockSectionIDField
        End Get
        Set(ByVal value As Integer)
            Me.paddockSectionIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PaddockSectionIDSpecified() As Boolean
        Get
            Return Me.paddockSectionIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.paddockSectionIDFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' A Double attribute. Values such as NaN or infinity are written as their XML Schema spellings
    ''' rather than locale text.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property TargetYield() As Double
        Get
            Return Me.targetYieldField
        End Get
        Set(ByVal value As Double)
            Me.targetYieldField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property TargetYieldSpecified() As Boolean
        Get
            Return Me.targetYieldFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.targetYieldFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property CropID() As Integer
        Get
            Return Me.cropIDField
        End Get
        Set(ByVal value As Integer)
            Me.cropIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property CropIDSpecified() As Boolean
        Get
            Return Me.cropIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.cropIDFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Written only when not Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property CropOther() As String
        Get
            Return Me.cropOtherField
        End Get
        Set(ByVal value As String)
            Me.cropOtherField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property CropVariety() As String
        Get
            Return Me.cropVarietyField
        End Get
        Set(ByVal value As String)
            Me.cropVarietyField = value
        End Set
    End Property

    ''' <summary>
    ''' Gated by SequenceSpecified. Nothing keeps Sequence values unique across the array.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Sequence() As Integer
        Get
            Return Me.sequenceField
        End Get
        Set(ByVal value As Integer)
            Me.sequenceField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property SequenceSpecified() As Boolean
        Get
            Return Me.sequenceFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.sequenceFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' One entry of the Recommendation's RecommendationRALTEVIA array: a set of yes/no answers and
''' free-text notes attached to a recommendation. Almost every Boolean has a Specified partner, so a
''' question can be left unanswered (attribute absent) as well as answered true or false. String
''' answers need no flag and are omitted when Nothing.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class ExportDocumentRecommendationRecommendationRALTEVIA

    ''' <summary>
    ''' Optional here, gated by recommendationIDFieldSpecified, and not checked against the
    ''' enclosing Recommendation.
    ''' </summary>
    Private recommendationIDField As Integer

    Private recommendationIDFieldSpecified As Boolean

    ''' <summary>
    ''' Field names here start with a lowercase first letter of the property name, so
    ''' vRTCompoundField backs VRTCompound.
    ''' </summary>
    Private vRTCompoundField As Boolean

    ''' <summary>
    ''' Distinguishes an unanswered VRTCompound from an answered False. Without this flag, a False
    ''' value and a missing attribute would look the same in memory.
    ''' </summary>
    Private vRTCompoundFieldSpecified As Boolean

    Private patchOutTDFertilizersField As Boolean

    Private patchOutTDFertilizersFieldSpecified As Boolean

    Private patchOutTDAmendmentsField As Boolean

    Private patchOutTDAmendmentsFieldSpecified As Boolean

    Private vRTTDFertilizersField As Boolean

    Private vRTTDFertilizersFieldSpecified As Boolean

    Private vRTTDAmendmentsField As Boolean

    Private vRTTDAmendmentsFieldSpecified As Boolean

    ''' <summary>
    ''' Free-text attribute, omitted when Nothing.
    ''' </summary>
    Private pastFertilizerUseField As String

    Private originalVegetationField As String

    Private irrigationUsedField As Boolean

    Private irrigationUsedFieldSpecified As Boolean

    Private foliarSpray3MonthField As Boolean

    Private foliarSpray3MonthFieldSpecified As Boolean

    Private fertilizerAmendment3MonthField As Boolean

    Private fertilizerAmendment3MonthFieldSpecified As Boolean

    Private growthProblemsObservedField As Boolean

    Private growthProblemsObservedFieldSpecified As Boolean

    Private addFertField As Boolean

    Private addFertFieldSpecified As Boolean

    Private addFertVRTField As Boolean

    Private addFertVRTFieldSpecified As Boolean

    Private foliarField As Boolean

    Private foliarFieldSpecified As Boolean

    Private foliarPatchOutField As Boolean

    Private foliarPatchOutFieldSpecified As Boolean

    ''' <summary>
    ''' FertAmendThisSeason and FertHerbInLastMonth are strings with no Specified partner, unlike
    ''' the neighbouring Boolean answers.
    ''' </summary>
    Private fertAmendThisSeasonField As String

    Private fertHerbInLastMonthField As String

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RecommendationID() As Integer
        Get
            Return Me.recommendationIDField
        End Get
        Set(ByVal value As Integer)
            Me.recommendationIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property RecommendationIDSpecified() As Boolean
        Get
            Return Me.recommendationIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.recommendationIDFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Booleans are written as "true" or "false". For example, VRTCompound False with
    ''' VRTCompoundSpecified True writes VRTCompound="false", while a False flag writes nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property VRTCompound() As Boolean
        Get
            Return Me.vRTCompoundField
        End Get
        Set(ByVal value As Boolean)
            Me.vRTCompoundField = value
        End Set
    End Property

    ''' <summary>
    ''' Set to True by the serializer when the VRTCompound attribute is read. Writing code must set
    ''' it to emit the attribute.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property VRTCompoundSpecified() As Boolean
        Get
            Return Me.vRTCompoundFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.vRTCompoundFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Same Boolean-plus-flag pattern as VRTCompound. Each pair here is independent, and no
    ''' combination of flags is checked.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PatchOutTDFertilizers() As Boolean
        Get
            Return Me.patchOutTDFertilizersField
        End Get
        Set(ByVal value As Boolean)
            Me.patchOutTDFertilizersField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PatchOutTDFertilizersSpecified() As Boolean
        Get
            Return Me.patchOutTDFertilizersFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.patchOutTDFertilizersFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PatchOutTDAmendments() As Boolean
        Get
            Return Me.patchOutTDAmendmentsField
        End Get
        Set(ByVal value As Boolean)
            Me.patchOutTDAmendmentsField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PatchOutTDAmendmentsSpecified() As Boolean
        Get
            Return Me.patchOutTDAmendmentsFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.patchOutTDAmendmentsFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property VRTTDFertilizers() As Boolean
        Get
            Return Me.vRTTDFertilizersField
        End Get
        Set(ByVal value As Boolean)
            Me.vRTTDFertilizersField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property VRTTDFertilizersSpecified() As Boolean
        Get
            Return Me.vRTTDFertilizersFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.vRTTDFertilizersFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property VRTTDAmendments() As Boolean
        Get
            Return Me.vRTTDAmendmentsField
        End Get
        Set(ByVal value As Boolean)
            Me.vRTTDAmendmentsField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property VRTTDAmendmentsSpecified() As Boolean
        Get
            Return Me.vRTTDAmendmentsFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.vRTTDAmendmentsFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PastFertilizerUse() As String
        Get
            Return Me.pastFertilizerUseField
        End Get
        Set(ByVal value As String)
            Me.pastFertilizerUseField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property OriginalVegetation() As String
        Get
            Return Me.originalVegetationField
        End Get
        Set(ByVal value As String)
            Me.originalVegetationField = value
        End Set
    End Property

    ''' <summary>
    ''' When the attribute is absent, IrrigationUsed stays False, so check IrrigationUsedSpecified
    ''' before treating False as an answer.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property IrrigationUsed() As Boolean
        Get
            Return Me.irrigationUsedField
        End Get
        Set(ByVal value As Boolean)
            Me.irrigationUsedField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IrrigationUsedSpecified() As Boolean
        Get
            Return Me.irrigationUsedFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.irrigationUsedFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property FoliarSpray3Month() As Boolean
        Get
            Return Me.foliarSpray3MonthField
        End Get
        Set(ByVal value As Boolean)
            Me.foliarSpray3MonthField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property FoliarSpray3MonthSpecified() As Boolean
        Get
            Return Me.foliarSpray3MonthFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.foliarSpray3MonthFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property FertilizerAmendment3Month() As Boolean
        Get
            Return Me.fertilizerAmendment3MonthField
        End Get
        Set(ByVal value As Boolean)
            Me.fertilizerAmendment3MonthField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property FertilizerAmendment3MonthSpecified() As Boolean
        Get
            Return Me.fertilizerAmendment3MonthFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.fertilizerAmendment3MonthFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property GrowthProblemsObserved() As Boolean
        Get
            Return Me.growthProblemsObservedField
        End Get
        Set(ByVal value As Boolean)
            Me.growthProblemsObservedField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property GrowthProblemsObservedSpecified() As Boolean
        Get
            Return Me.growthProblemsObservedFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.growthProblemsObservedFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' AddFert and AddFertVRT are separate flags. Nothing prevents AddFertVRT being True while
    ''' AddFert is False.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property AddFert() As Boolean
        Get
            Return Me.addFertField
        End Get
        Set(ByVal value As Boolean)
            Me.addFertField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property AddFertSpecified() As Boolean
        Get
            Return Me.addFertFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.addFertFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property AddFertVRT() As Boolean
        Get
            Return Me.addFertVRTField
        End Get
        Set(ByVal value As Boolean)
            Me.addFertVRTField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property AddFertVRTSpecified() As Boolean
        Get
            Return Me.addFertVRTFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.addFertVRTFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Foliar and FoliarPatchOut follow the same independent Boolean-plus-flag pattern.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Foliar() As Boolean
        Get
            Return Me.foliarField
        End Get
        Set(ByVal value As Boolean)
            Me.foliarField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property FoliarSpecified() As Boolean
        Get
            Return Me.foliarFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.foliarFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property FoliarPatchOut() As Boolean
        Get
            Return Me.foliarPatchOutField
        End Get
        Set(ByVal value As Boolean)
            Me.foliarPatchOutField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property FoliarPatchOutSpecified() As Boolean
        Get
            Return Me.foliarPatchOutFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.foliarPatchOutFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Written as an attribute only when not Nothing. An empty string is written as an empty
    ''' attribute, which is distinct from absent.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property FertAmendThisSeason() As String
        Get
            Return Me.fertAmendThisSeasonField
        End Get
        Set(ByVal value As String)
            Me.fertAmendThisSeasonField = value
        End Set
    End Property

    ''' <summary>
    ''' Final RALTEVIA attribute; it behaves like FertAmendThisSeason.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property FertHerbInLastMonth() As String
        Get
            Return Me.fertHerbInLastMonthField
        End Get
        Set(ByVal value As String)
            Me.fertHerbInLastMonthField = value
        End Set
    End Property
End Class

''' <summary>
''' One entry of the Recommendation's RecommendationBlend array. It names a blend by one of two
''' optional IDs, carries optional comment, timing and application-type references, and holds a
''' nested array of per-evaluation rates.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class ExportDocumentRecommendationRecommendationBlend

    ''' <summary>
    ''' Each entry is written as a RecommendationBlendRate child element inside this blend element.
    ''' The element is written after this blend's attributes, and a Nothing array writes none.
    ''' </summary>
    Private recommendationBlendRateField() As ExportDocumentRecommendationRecommendationBlendRecommendationBlendRate

    ''' <summary>
    ''' Always written. Rate rows carry this value in their own RecommendationBlendID, but nothing
    ''' here keeps the two equal.
    ''' </summary>
    Private recommendationBlendIDField As Integer

    ''' <summary>
    ''' Unlike in the evaluation and RALTEVIA classes, this RecommendationID has no Specified
    ''' partner, so it is always written, 0 included.
    ''' </summary>
    Private recommendationIDField As Integer

    ''' <summary>
    ''' FPDBlendID and OtherBlendID are each optional and independently flagged. Both, either or
    ''' neither may be written, since no member checks the combination.
    ''' </summary>
    Private fPDBlendIDField As Integer

    Private fPDBlendIDFieldSpecified As Boolean

    Private otherBlendIDField As Integer

    Private otherBlendIDFieldSpecified As Boolean

    ''' <summary>
    ''' Optional comment references, written only when their own Specified flags are True.
    ''' </summary>
    Private applicationCommentIDField As Integer

    Private applicationCommentIDFieldSpecified As Boolean

    Private timingCommentIDField As Integer

    Private timingCommentIDFieldSpecified As Boolean

    ''' <summary>
    ''' Optional application type reference, gated by fPDApplicationTypeIDFieldSpecified.
    ''' </summary>
    Private fPDApplicationTypeIDField As Integer

    Private fPDApplicationTypeIDFieldSpecified As Boolean

    Private sequenceField As Integer

    Private sequenceFieldSpecified As Boolean

    ''' <summary>
    ''' Repeated child elements named RecommendationBlendRate; three rates give three sibling
    ''' elements directly inside this blend.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("RecommendationBlendRate")> _
    Public Property RecommendationBlendRate() As ExportDocumentRecommendationRecommendationBlendRecommendationBlendRate()
        Get
            ' Returns the stored array itself, not a copy, so edits through it reach this blend.
            Return Me.recommendationBlendRateField
        End Get
        Set(ByVal value As ExportDocumentRecommendationRecommendationBlendRecommendationBlendRate())
            Me.recommendationBlendRateField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RecommendationBlendID() As Integer
        Get
            Return Me.recommendationBlendIDField
        End Get
        Set(ByVal value As Integer)
            Me.recommendationBlendIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RecommendationID() As Integer
        Get
            Return Me.recommendationIDField
        End Get
        Set(ByVal value As Integer)
            Me.recommendationIDField = value
        End Set
    End Property

    ''' <summary>
    ''' Written only with FPDBlendIDSpecified True. A blend read without the attribute has
    ''' FPDBlendID 0 and the flag False.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property FPDBlendID() As Integer
        Get
            Return Me.fPDBlendIDField
        End Get
        Set(ByVal value As Integer)
            Me.fPDBlendIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property FPDBlendIDSpecified() As Boolean
        Get
            Return Me.fPDBlendIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.fPDBlendIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property OtherBlendID() As Integer
        Get
            Return Me.otherBlendIDField
        End Get
        Set(ByVal value As Integer)
            Me.otherBlendIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property OtherBlendIDSpecified() As Boolean
        Get
            Return Me.otherBlendIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.otherBlendIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ApplicationCommentID() As Integer
        Get
            Return Me.applicationCommentIDField
        End Get
        Set(ByVal value As Integer)
            Me.applicationCommentIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ApplicationCommentIDSpecified() As Boolean
        Get
            Return Me.applicationCommentIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.applicationCommentIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property TimingCommentID() As Integer
        Get
            Return Me.timingCommentIDField
        End Get
        Set(ByVal value As Integer)
            Me.timingCommentIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property TimingCommentIDSpecified() As Boolean
        Get
            Return Me.timingCommentIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.timingCommentIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property FPDApplicationTypeID() As Integer
        Get
            Return Me.fPDApplicationTypeIDField
        End Get
        Set(ByVal value As Integer)
            Me.fPDApplicationTypeIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property FPDApplicationTypeIDSpecified() As Boolean
        Get
            Return Me.fPDApplicationTypeIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.fPDApplicationTypeIDFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Optional Sequence attribute. As with evaluations, output order follows the array, not this
    ''' number.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Sequence() As Integer
        Get
            Return Me.sequenceField
        End Get
        Set(ByVal value As Integer)
            Me.sequenceField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property SequenceSpecified() As Boolean
        Get
            Return Me.sequenceFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.sequenceFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' One rate row inside a blend. It links the blend (RecommendationBlendID) to an evaluation
''' (RecommendationEvaluationID) with a numeric Rate. None of its four attributes has a Specified
''' partner, so every attribute is written on each row, with zeros when unset.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class ExportDocumentRecommendationRecommendationBlendRecommendationBlendRate

    Private recommendationBlendRateIDField As Integer

    ''' <summary>
    ''' Should match the enclosing blend's RecommendationBlendID. The serializer copies it as given
    ''' and does not fill it from the parent.
    ''' </summary>
    Private recommendationBlendIDField As Integer

    ''' <summary>
    ''' Refers to a RecommendationEvaluation.RecommendationEvaluationID in the same recommendation.
    ''' A rate row with this set to 5 belongs to the evaluation whose key is 5, but nothing checks
    ''' that such an evaluation exists.
    ''' </summary>
    Private recommendationEvaluationIDField As Integer

    ''' <summary>
    ''' Always written, so an unset rate still appears as Rate="0" and cannot be told apart from a
    ''' real zero rate.
    ''' </summary>
    Private rateField As Double

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RecommendationBlendRateID() As Integer
        Get
            Return Me.recommendationBlendRateIDField
        End Get
        Set(ByVal value As Integer)
            Me.recommendationBlendRateIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RecommendationBlendID() As Integer
        Get
            Return Me.recommendationBlendIDField
        End Get
        Set(ByVal value As Integer)
            Me.recommendationBlendIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RecommendationEvaluationID() As Integer
        Get
            Return Me.recommendationEvaluationIDField
        End Get
        Set(ByVal value As Integer)
            Me.recommendationEvaluationIDField = value
        End Set
    End Property

    ''' <summary>
    ''' Formatted in invariant culture; for example 12.75 is written as Rate="12.75" and read back
    ''' to the same Double.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Rate() As Double
        Get
            Return Me.rateField
        End Get
        Set(ByVal value As Double)
            ' Stores the value as given; negative or non-finite rates are accepted and written
            ' unchanged.
            Me.rateField = value
        End Set
    End Property
End Class
