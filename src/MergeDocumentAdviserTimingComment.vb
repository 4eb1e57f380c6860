Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
System.SerializableAttribute(),
System.Diagnostics.DebuggerStepThroughAttribute(),
System.ComponentModel.DesignerCategoryAttribute("code"),
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://tempuri.org/SoilMateMerge_v1.xsd")> _
Partial Public Class MergeDocumentAdviserTimingComment

    ''' <summary>
    ''' Timing comment, held in the Adviser element as repeated TimingComment children.
    ''' </summary>
    Private timingCommentIDField As Integer

    ''' <summary>
    ''' Backing value for the AdviserID attribute. As an Integer it starts at 0, and whether it
    ''' reaches the XML depends on adviserIDFieldSpecified rather than on the value itself.
    ''' </summary>
    Private adviserIDField As Integer

    ''' <summary>
    ''' Controls the AdviserID attribute on write, and is set True on read when the attribute is
    ''' present. With it False, an AdviserID of 12 is neither written nor restored.
    ''' </summary>
    Private adviserIDFieldSpecified As Boolean

    ''' <summary>
    ''' Abbreviation and the other String attributes have no Specified partner. XmlSerializer leaves
    ''' a Nothing string out of the output, and on read a missing attribute leaves the field
    ''' Nothing.
    ''' </summary>
    Private abbreviationField As String

    Private timingCommentNameField As String

    Private reportSequenceField As Integer

    Private uniqueRefLocalField As String

    ''' <summary>
    ''' Dates are written as xs:dateTime attribute text. With no Specified partner, an unset date is
    ''' written as DateTime.MinValue.
    ''' </summary>
    Private dateCreatedField As Date

    Private dateModifiedField As Date


    ''' <summary>
    ''' XmlSerializer needs this parameterless constructor to create instances on read. It sets no
    ''' fields, so Integers start at 0, Dates at DateTime.MinValue and Strings at Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' TimingCommentID has no Specified partner, so it is always written, and 0 is emitted when it
    ''' was never assigned.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property TimingCommentID() As Integer
        Get
            Return Me.timingCommentIDField
        End Get
        Set(ByVal value As Integer)
            Me.timingCommentIDField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property AdviserID() As Integer
        Get
            Return Me.adviserIDField
        End Get
        Set(ByVal value As Integer)
            ' Assigning a value here leaves AdviserIDSpecified unchanged, so callers that want the
            ' attribute written set both properties.
            Me.adviserIDField = Value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps this flag out of the XML itself. XmlSerializer pairs it with AdviserID
    ''' through the Specified name suffix.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property AdviserIDSpecified() As Boolean
        Get
            Return Me.adviserIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.adviserIDFieldSpecified = Value
        End Set
    End Property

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
    Public Property TimingCommentName() As String
        Get
            Return Me.timingCommentNameField
        End Get
        Set(ByVal value As String)
            Me.timingCommentNameField = Value
        End Set
    End Property

    ''' <summary>
    ''' ReportSequence has no Specified partner and is always written. An unset value is written as
    ''' 0 and cannot be told apart from an explicit 0.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ReportSequence() As Integer
        Get
            Return Me.reportSequenceField
        End Get
        Set(ByVal value As Integer)
            Me.reportSequenceField = Value
        End Set
    End Property

    ''' <summary>
    ''' UniqueRefLocal is carried as plain text with no format check, and a value of Nothing leaves
    ''' the attribute out.
    ''' </summary>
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

    ''' <summary>
    ''' DateModified is independent of DateCreated. Nothing here keeps it later than or equal to
    ''' DateCreated.
    ''' </summary>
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
