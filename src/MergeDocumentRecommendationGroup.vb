' Holds a recommendation group's ID, name, local reference and dates as the attributes of one XML
' element for XmlSerializer. The class has no Specified flags, so the ID and both dates are always
' written, and each of the two strings is written only when it is not Nothing.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
System.SerializableAttribute(),
System.Diagnostics.DebuggerStepThroughAttribute(),
System.ComponentModel.DesignerCategoryAttribute("code"),
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://tempuri.org/SoilMateMerge_v1.xsd")> _
Partial Public Class MergeDocumentRecommendationGroup

    ''' <summary>
    ''' A new group writes RecommendationGroupID="0", and a missing attribute also reads back as 0,
    ''' so 0 cannot mark an absent ID.
    ''' </summary>
    Private recommendationGroupIDField As Integer

    ''' <summary>
    ''' The name is stored exactly as given, with no trimming or length check.
    ''' </summary>
    Private recommendationGroupNameField As String

    Private uniqueRefLocalField As String

    Private dateCreatedField As Date

    Private dateModifiedField As Date


    Public Sub New()
        MyBase.New()
    End Sub
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RecommendationGroupID() As Integer
        Get
            Return Me.recommendationGroupIDField
        End Get
        Set(ByVal value As Integer)
            Me.recommendationGroupIDField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RecommendationGroupName() As String
        Get
            Return Me.recommendationGroupNameField
        End Get
        Set(ByVal value As String)
            Me.recommendationGroupNameField = Value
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
    ''' Both dates are always written as xs:dateTime, so a group never given dates writes the year-1
    ''' minimum in each.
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
