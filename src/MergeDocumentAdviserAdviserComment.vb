' Holds one comment entry nested under an adviser, which XmlSerializer reads and writes with every
' value as an attribute. AdviserID and Favourite each pair with a Specified flag, so they can be
' absent from the XML, while the comment ID and both dates are always written. Code that builds
' entries must set both a value and its flag, and code that reads entries should test the flag
' before trusting the value.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
System.SerializableAttribute(),
System.Diagnostics.DebuggerStepThroughAttribute(),
System.ComponentModel.DesignerCategoryAttribute("code"),
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://tempuri.org/SoilMateMerge_v1.xsd")> _
Partial Public Class MergeDocumentAdviserAdviserComment

    Private adviserCommentIDField As Integer

    Private adviserIDField As Integer

    ''' <summary>
    ''' The serializer never writes this flag as an attribute of its own, but it reads the flag by
    ''' name: when False, AdviserID is left out whatever it holds, and after a read the flag is True
    ''' only if the attribute was present.
    ''' </summary>
    Private adviserIDFieldSpecified As Boolean

    Private adviserCommentNameField As String

    Private categoryField As String

    Private commentField As String

    Private favouriteField As Boolean

    Private favouriteFieldSpecified As Boolean

    Private uniqueRefLocalField As String

    Private dateCreatedField As Date

    Private dateModifiedField As Date


    Public Sub New()
        MyBase.New()
    End Sub

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property AdviserCommentID() As Integer
        Get
            Return Me.adviserCommentIDField
        End Get
        Set(ByVal value As Integer)
            Me.adviserCommentIDField = Value
        End Set
    End Property

    ''' <summary>
    ''' Example: AdviserID = 7 with AdviserIDSpecified still False writes no AdviserID attribute, so
    ''' the 7 is lost on a round trip.
    ''' </summary>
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
    ''' AdviserCommentName, Category and Comment are free strings, each dropped from the output when
    ''' Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property AdviserCommentName() As String
        Get
            Return Me.adviserCommentNameField
        End Get
        Set(ByVal value As String)
            Me.adviserCommentNameField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Category() As String
        Get
            Return Me.categoryField
        End Get
        Set(ByVal value As String)
            Me.categoryField = Value
        End Set
    End Property

    ''' <summary>
    ''' The brackets only escape the identifier, so the XML attribute is still named Comment.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property [Comment]() As String
        Get
            Return Me.commentField
        End Get
        Set(ByVal value As String)
            Me.commentField = Value
        End Set
    End Property

    ''' <summary>
    ''' Favourite is written only when FavouriteSpecified is True; after a read, False with the flag
    ''' True means an explicit false, while False with the flag False means the attribute was
    ''' missing.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Favourite() As Boolean
        Get
            Return Me.favouriteField
        End Get
        Set(ByVal value As Boolean)
            Me.favouriteField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property FavouriteSpecified() As Boolean
        Get
            Return Me.favouriteFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.favouriteFieldSpecified = Value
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
    ''' DateCreated and DateModified have no flags, so both are always written, as the year-1
    ''' minimum when never set.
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
