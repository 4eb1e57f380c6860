' Holds one contact's name, company, phone, address and email details as the attributes of a
' single XML element for XmlSerializer. No member has a Specified companion. As a result,
' ContactID and both dates are always written and read back as defaults when missing, while each
' string is written only when it is not Nothing. The properties only store and return values, with
' no formatting, trimming or validation, so whatever text is set appears in the attribute exactly
' as given, apart from XML escaping by the serializer.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
System.SerializableAttribute(),
System.Diagnostics.DebuggerStepThroughAttribute(),
System.ComponentModel.DesignerCategoryAttribute("code"),
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://tempuri.org/SoilMateMerge_v1.xsd")> _
Partial Public Class MergeDocumentContact

    ''' <summary>
    ''' ContactID is always emitted, so an unset contact writes ContactID="0", and 0 after a read
    ''' may mean the attribute was missing.
    ''' </summary>
    Private contactIDField As Integer

    Private surnameField As String

    ''' <summary>
    ''' Email, Fax and the three phone fields are free text with no format check; characters such as
    ''' &amp; or &lt; are escaped by the serializer on write and restored on read.
    ''' </summary>
    Private emailField As String

    Private faxField As String

    Private phoneMobileField As String

    Private phoneHomeField As String

    Private phoneWorkField As String

    ''' <summary>
    ''' Country, Postcode, State, City and Address are separate attributes, and nothing here
    ''' combines them or checks them against each other.
    ''' </summary>
    Private countryField As String

    Private postcodeField As String

    Private stateField As String

    Private cityField As String

    Private addressField As String

    Private companyField As String

    ''' <summary>
    ''' FirstName and Surname are stored apart, and no full name is built from them here.
    ''' </summary>
    Private firstNameField As String

    Private uniqueRefLocalField As String

    ''' <summary>
    ''' DateModified is declared before DateCreated, so its attribute is written first, unlike the
    ''' other merge classes; readers that match attributes by name are unaffected.
    ''' </summary>
    Private dateModifiedField As Date

    Private dateCreatedField As Date

    ''' <summary>
    ''' Branch is the last attribute written and, like the other strings, is omitted when Nothing.
    ''' </summary>
    Private branchField As String

    Public Sub New()
        MyBase.New()
    End Sub
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ContactID() As Integer
        Get
            Return Me.contactIDField
        End Get
        Set(ByVal value As Integer)
            Me.contactIDField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Surname() As String
        Get
            Return Me.surnameField
        End Get
        Set(ByVal value As String)
            Me.surnameField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Email() As String
        Get
            Return Me.emailField
        End Get
        Set(ByVal value As String)
            Me.emailField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Fax() As String
        Get
            Return Me.faxField
        End Get
        Set(ByVal value As String)
            Me.faxField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PhoneMobile() As String
        Get
            Return Me.phoneMobileField
        End Get
        Set(ByVal value As String)
            Me.phoneMobileField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PhoneHome() As String
        Get
            Return Me.phoneHomeField
        End Get
        Set(ByVal value As String)
            Me.phoneHomeField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PhoneWork() As String
        Get
            Return Me.phoneWorkField
        End Get
        Set(ByVal value As String)
            Me.phoneWorkField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Country() As String
        Get
            Return Me.countryField
        End Get
        Set(ByVal value As String)
            Me.countryField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Postcode() As String
        Get
            Return Me.postcodeField
        End Get
        Set(ByVal value As String)
            Me.postcodeField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property State() As String
        Get
            Return Me.stateField
        End Get
        Set(ByVal value As String)
            Me.stateField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property City() As String
        Get
            Return Me.cityField
        End Get
        Set(ByVal value As String)
            Me.cityField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Address() As String
        Get
            Return Me.addressField
        End Get
        Set(ByVal value As String)
            Me.addressField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Company() As String
        Get
            Return Me.companyField
        End Get
        Set(ByVal value As String)
            Me.companyField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property FirstName() As String
        Get
            Return Me.firstNameField
        End Get
        Set(ByVal value As String)
            Me.firstNameField = Value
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
    ''' Both dates are always written as xs:dateTime, so a contact never given dates writes the
    ''' year-1 minimum in each.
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
    Public Property Branch() As String
        Get
            Return Me.branchField
        End Get
        Set(ByVal value As String)
            Me.branchField = Value
        End Set
    End Property
End Class
