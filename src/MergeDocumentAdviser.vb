' Holds one adviser record that XmlSerializer reads and writes as a single element in the merge
' document's namespace. Simple values become attributes, and the three comment arrays become
' repeated child elements. Every property only stores and returns its field, with no checks, so a
' new object has zero IDs, Nothing strings and arrays, False for Active, and Date.MinValue for
' both dates. None of the Integer, Boolean or Date attributes here has a Specified companion, so
' they are always written, and reading an element that lacks one leaves the default in place.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://tempuri.org/SoilMateMerge_v1.xsd")> _
Partial Public Class MergeDocumentAdviser

    ''' <summary>
    ''' Written as one AdviserComment element per item, with no wrapping element, and a Nothing
    ''' array writes none; each item carries its own AdviserID, and nothing here keeps that in step
    ''' with this adviser's AdviserID.
    ''' </summary>
    Private adviserCommentField() As MergeDocumentAdviserAdviserComment

    Private applicationCommentField() As MergeDocumentAdviserApplicationComment

    ''' <summary>
    ''' TimingComment elements follow the AdviserComment and ApplicationComment elements in the
    ''' output, matching the order the properties are declared.
    ''' </summary>
    Private timingCommentField() As MergeDocumentAdviserTimingComment

    Private adviserIDField As Integer

    Private passwordField() As Byte

    Private loginNameField As String

    Private contactIDField As Integer

    Private uniqueRefGlobalField As String

    Private uniqueRefLocalField As String

    Private dateCreatedField As Date

    Private dateModifiedField As Date

    Private activeField As Boolean

    ''' <summary>
    ''' MyBase.New only runs Object's constructor, so every field starts at its type default until
    ''' set.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The getter hands back the stored array itself, so changing an item through it changes this
    ''' adviser, while assigning a new array replaces the old one whole.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("AdviserComment")> _
    Public Property AdviserComment() As MergeDocumentAdviserAdviserComment()
        Get
            Return Me.adviserCommentField
        End Get
        Set(ByVal value As MergeDocumentAdviserAdviserComment())
            Me.adviserCommentField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("ApplicationComment")> _
    Public Property ApplicationComment() As MergeDocumentAdviserApplicationComment()
        Get
            Return Me.applicationCommentField
        End Get
        Set(ByVal value As MergeDocumentAdviserApplicationComment())
            Me.applicationCommentField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("TimingComment")> _
    Public Property TimingComment() As MergeDocumentAdviserTimingComment()
        Get
            Return Me.timingCommentField
        End Get
        Set(ByVal value As MergeDocumentAdviserTimingComment())
            Me.timingCommentField = Value
        End Set
    End Property

    ''' <summary>
    ''' AdviserID is always emitted: a new adviser writes AdviserID="0", and reading an element
    ''' without the attribute also gives 0, so 0 cannot mark an absent ID.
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

    ''' <summary>
    ''' The bytes are carried as base64 text in the attribute, so three bytes become four
    ''' characters; a Nothing array leaves the attribute out entirely.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="base64Binary")> _
    Public Property Password() As Byte()
        Get
            Return Me.passwordField
        End Get
        Set(ByVal value As Byte())
            Me.passwordField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property LoginName() As String
        Get
            Return Me.loginNameField
        End Get
        Set(ByVal value As String)
            Me.loginNameField = Value
        End Set
    End Property

    ''' <summary>
    ''' ContactID has the same name and type as the key on MergeDocumentContact, but no lookup or
    ''' check ties the two together here.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ContactID() As Integer
        Get
            Return Me.contactIDField
        End Get
        Set(ByVal value As Integer)
            Me.contactIDField = Value
        End Set
    End Property

    ''' <summary>
    ''' UniqueRefGlobal and UniqueRefLocal are plain strings, each left out of the output when
    ''' Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property UniqueRefGlobal() As String
        Get
            Return Me.uniqueRefGlobalField
        End Get
        Set(ByVal value As String)
            Me.uniqueRefGlobalField = Value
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
    ''' Dates are written as xs:dateTime text, and an unset date writes the year-1 minimum value
    ''' rather than being omitted.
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

    ''' <summary>
    ''' Active is written as "true" or "false" and reads back as False when the attribute is absent.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Active() As Boolean
        Get
            Return Me.activeField
        End Get
        Set(ByVal value As Boolean)
            Me.activeField = Value
        End Set
    End Property
End Class
