' Describes one blend with its nutrient rows for XmlSerializer. Scalar values become attributes,
' and each item of the nutrient array becomes a repeated OtherBlendNutrient child element.
' OtherBlendID, FinenessPercent and NeutralisingValue are optional through Specified flags, while
' FPDApplicationTypeID, IsTestType and both dates have none and are always written. The blend and
' each of its rows carry their own OtherBlendID, and nothing here copies the blend's ID into its
' rows.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
System.SerializableAttribute(),
System.Diagnostics.DebuggerStepThroughAttribute(),
System.ComponentModel.DesignerCategoryAttribute("code"),
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://tempuri.org/SoilMateMerge_v1.xsd")> _
Partial Public Class MergeDocumentOtherBlend

    ''' <summary>
    ''' Items are written in array order with no wrapping element around them, and a Nothing array
    ''' writes no OtherBlendNutrient elements.
    ''' </summary>
    Private otherBlendNutrientField() As MergeDocumentOtherBlendOtherBlendNutrient

    Private otherBlendIDField As Integer

    ''' <summary>
    ''' Because the blend's own ID can be left out, a blend built in code writes no OtherBlendID
    ''' until this flag is set True.
    ''' </summary>
    Private otherBlendIDFieldSpecified As Boolean

    Private otherBlendNameField As String

    ''' <summary>
    ''' FinenessPercent is stored as given, with no range check, so 85 stays 85 and is written only
    ''' when FinenessPercentSpecified is True.
    ''' </summary>
    Private finenessPercentField As Double

    Private finenessPercentFieldSpecified As Boolean

    ''' <summary>
    ''' NeutralisingValue follows the same rule as FinenessPercent: it is omitted on write unless
    ''' its flag is True, and reads back as 0 with the flag False when absent.
    ''' </summary>
    Private neutralisingValueField As Double

    Private neutralisingValueFieldSpecified As Boolean

    ''' <summary>
    ''' Always written, even when never set, as FPDApplicationTypeID="0".
    ''' </summary>
    Private fPDApplicationTypeIDField As Integer

    Private uniqueRefLocalField As String

    Private dateCreatedField As Date

    Private dateModifiedField As Date

    ''' <summary>
    ''' Always written as "true" or "false", and a missing attribute reads back as False.
    ''' </summary>
    Private isTestTypeField As Boolean

   
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The getter returns the stored array itself, so editing a row through it edits this blend.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("OtherBlendNutrient")> _
    Public Property OtherBlendNutrient() As MergeDocumentOtherBlendOtherBlendNutrient()
        Get
            Return Me.otherBlendNutrientField
        End Get
        Set(ByVal value As MergeDocumentOtherBlendOtherBlendNutrient())
            Me.otherBlendNutrientField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property OtherBlendID() As Integer
        Get
            Return Me.otherBlendIDField
        End Get
        Set(ByVal value As Integer)
            Me.otherBlendIDField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property OtherBlendIDSpecified() As Boolean
        Get
            Return Me.otherBlendIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.otherBlendIDFieldSpecified = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property OtherBlendName() As String
        Get
            Return Me.otherBlendNameField
        End Get
        Set(ByVal value As String)
            Me.otherBlendNameField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property FinenessPercent() As Double
        Get
            Return Me.finenessPercentField
        End Get
        Set(ByVal value As Double)
            Me.finenessPercentField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property FinenessPercentSpecified() As Boolean
        Get
            Return Me.finenessPercentFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.finenessPercentFieldSpecified = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property NeutralisingValue() As Double
        Get
            Return Me.neutralisingValueField
        End Get
        Set(ByVal value As Double)
            Me.neutralisingValueField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property NeutralisingValueSpecified() As Boolean
        Get
            Return Me.neutralisingValueFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.neutralisingValueFieldSpecified = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property FPDApplicationTypeID() As Integer
        Get
            Return Me.fPDApplicationTypeIDField
        End Get
        Set(ByVal value As Integer)
            Me.fPDApplicationTypeIDField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property UniqueRefLocal() As String
        Get
            Return Me.uniqueRefLocalField
        End Get
        Set(ByVal value As String)
            Me.uniqueRefLocalField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property DateCreated() As Date
        Get
            Return Me.dateCreatedField
        End Get
        Set(ByVal value As Date)
            Me.dateCreatedField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property DateModified() As Date
        Get
            Return Me.dateModifiedField
        End Get
        Set(ByVal value As Date)
            Me.dateModifiedField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property IsTestType() As Boolean
        Get
            Return Me.isTestTypeField
        End Get
        Set(ByVal value As Boolean)
            Me.isTestTypeField = Value
        End Set
    End Property
End Class
