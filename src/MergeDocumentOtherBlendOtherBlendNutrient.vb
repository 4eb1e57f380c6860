' Holds one nutrient share of a blend, written by XmlSerializer as the attributes of an
' OtherBlendNutrient element inside its parent blend. Only OtherBlendID is optional, through
' OtherBlendIDSpecified. The row ID, NutrientID, NutrientPercent and both dates are always
' written, and reading an element without them leaves their defaults.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
System.SerializableAttribute(),
System.Diagnostics.DebuggerStepThroughAttribute(),
System.ComponentModel.DesignerCategoryAttribute("code"),
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://tempuri.org/SoilMateMerge_v1.xsd")> _
Partial Public Class MergeDocumentOtherBlendOtherBlendNutrient

    ''' <summary>
    ''' Always written, so a row never given an ID writes OtherBlendNutrientID="0".
    ''' </summary>
    Private otherBlendNutrientIDField As Integer

    ''' <summary>
    ''' This value is stored apart from the parent blend's OtherBlendID, and setting one never
    ''' updates the other.
    ''' </summary>
    Private otherBlendIDField As Integer

    ''' <summary>
    ''' Left False, the row's OtherBlendID is omitted, so after a read the row's only tie to its
    ''' blend is its place inside the parent element.
    ''' </summary>
    Private otherBlendIDFieldSpecified As Boolean

    ''' <summary>
    ''' Always written, so an unset row writes NutrientID="0".
    ''' </summary>
    Private nutrientIDField As Integer

    ''' <summary>
    ''' Stored as given: nothing here sums a blend's rows or bounds the value, so 40 and 70 on two
    ''' rows are both kept.
    ''' </summary>
    Private nutrientPercentField As Double

    Private uniqueRefLocalField As String

    Private dateCreatedField As Date

    Private dateModifiedField As Date

    Public Sub New()
        MyBase.New()
    End Sub

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property OtherBlendNutrientID() As Integer
        Get
            Return Me.otherBlendNutrientIDField
        End Get
        Set(ByVal value As Integer)
            Me.otherBlendNutrientIDField = Value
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
    Public Property NutrientID() As Integer
        Get
            Return Me.nutrientIDField
        End Get
        Set(ByVal value As Integer)
            Me.nutrientIDField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property NutrientPercent() As Double
        Get
            Return Me.nutrientPercentField
        End Get
        Set(ByVal value As Double)
            Me.nutrientPercentField = Value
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

    ''' <summary>
    ''' Both dates have no flags and are always written as xs:dateTime, using the year-1 minimum
    ''' when unset.
    ''' </summary>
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
End Class
