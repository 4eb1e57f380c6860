' Carries one application comment belonging to an adviser, with every value mapped to an XML
' attribute for XmlSerializer. Only AdviserID is optional, through AdviserIDSpecified. The other
' values follow the default rules: the ID and dates are always written, and Nothing strings are
' omitted.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
System.SerializableAttribute(),
System.Diagnostics.DebuggerStepThroughAttribute(),
System.ComponentModel.DesignerCategoryAttribute("code"),
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://tempuri.org/SoilMateMerge_v1.xsd")> _
Partial Public Class MergeDocumentAdviserApplicationComment

    Private applicationCommentIDField As Integer

    Private adviserIDField As Integer

    ''' <summary>
    ''' This flag is False after construction, so an entry built in code omits AdviserID until the
    ''' flag is set True; the serializer sets it True only when it reads the attribute.
    ''' </summary>
    Private adviserIDFieldSpecified As Boolean

    Private abbreviationField As String

    Private applicationCommentNameField As String

    Private uniqueRefLocalField As String

    Private dateCreatedField As Date

    Private dateModifiedField As Date

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Always written, so an entry that was never given an ID writes ApplicationCommentID="0".
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ApplicationCommentID() As Integer
        Get
            Return Me.applicationCommentIDField
        End Get
        Set(ByVal value As Integer)
            Me.applicationCommentIDField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property AdviserID() As Integer
        Get
            Return Me.adviserIDField
        End Get
        Set(ByVal value As Integer)
            Me.adviserIDField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property AdviserIDSpecified() As Boolean
        Get
            Return Me.adviserIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.adviserIDFieldSpecified = Value
        End Set
    End Property

    ''' <summary>
    ''' Abbreviation and ApplicationCommentName are independent strings, and nothing here derives
    ''' one from the other or checks their length.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Abbreviation() As String
        Get
            Return Me.abbreviationField
        End Get
        Set(ByVal value As String)
            Me.abbreviationField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ApplicationCommentName() As String
        Get
            Return Me.applicationCommentNameField
        End Get
        Set(ByVal value As String)
            Me.applicationCommentNameField = Value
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
    ''' Both dates lack Specified flags and are always written as xs:dateTime, using the year-1
    ''' minimum when unset.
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
