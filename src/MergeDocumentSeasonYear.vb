' Maps one season-year pairing to XML attributes for XmlSerializer: SeasonYearID is always
' written, while GrowingYear and SeasonID are each optional through a Specified flag.
Imports System.Xml.Serialization

''' <summary>
''' Serializable permits runtime serialization, DebuggerStepThrough makes the debugger skip these
''' accessors, and the XmlType attribute marks the type as anonymous in the merge document's
''' namespace.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
System.SerializableAttribute(),
System.Diagnostics.DebuggerStepThroughAttribute(),
System.ComponentModel.DesignerCategoryAttribute("code"),
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://tempuri.org/SoilMateMerge_v1.xsd")> _
Public Class MergeDocumentSeasonYear

    ''' <summary>
    ''' Always written, so an unset record writes SeasonYearID="0".
    ''' </summary>
    Private seasonYearIDField As Integer

    ''' <summary>
    ''' GrowingYear is a plain Integer with no range check; GrowingYear = 7 with
    ''' GrowingYearSpecified False is not written at all.
    ''' </summary>
    Private growingYearField As Integer

    Private growingYearFieldSpecified As Boolean

    ''' <summary>
    ''' SeasonID is written only when SeasonIDSpecified is True, and after a read a False flag means
    ''' the 0 in SeasonID came from a missing attribute.
    ''' </summary>
    Private seasonIDField As Integer

    Private seasonIDFieldSpecified As Boolean

    Public Sub New()
        MyBase.New()
    End Sub

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property SeasonYearID() As Integer
        Get
            Return Me.seasonYearIDField
        End Get
        Set(ByVal value As Integer)
            Me.seasonYearIDField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property GrowingYear() As Integer
        Get
            Return Me.growingYearField
        End Get
        Set(ByVal value As Integer)
            Me.growingYearField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property GrowingYearSpecified() As Boolean
        Get
            Return Me.growingYearFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.growingYearFieldSpecified = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property SeasonID() As Integer
        Get
            Return Me.seasonIDField
        End Get
        Set(ByVal value As Integer)
            Me.seasonIDField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property SeasonIDSpecified() As Boolean
        Get
            Return Me.seasonIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.seasonIDFieldSpecified = Value
        End Set
    End Property
End Class
