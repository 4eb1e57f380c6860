Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace BPAM
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18034"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
    Partial Public Class BPAMHeader
        Inherits System.Web.Services.Protocols.SoapHeader
        
        ''' <summary>
        ''' This class inherits SoapHeader, so these fields travel in the SOAP header, not the
        ''' message body, whenever the header is sent.
        ''' </summary>
        Private usernameField As String
        
        ''' <summary>
        ''' Backing field for symbol. It starts as Nothing, and XmlSerializer writes no element for
        ''' a Nothing string, so the service sees the value as absent rather than empty.
        ''' </summary>
        Private symbolField As String
        
        ''' <summary>
        ''' Holds eMail for the header. An empty string is still written as an empty element, but
        ''' Nothing is left out.
        ''' </summary>
        Private eMailField As String
        
        ''' <summary>
        ''' No XmlElement attribute is set, so XmlSerializer uses the property name as the element
        ''' name. Renaming a property changes the XML the service receives.
        ''' </summary>
        Public Property username() As String
            Get
                ' Returns the stored reference as it is, with no trimming or default applied on
                ' the way out.
                Return Me.usernameField
            End Get
            Set
                ' Stores the value with no check, so Nothing, an empty string or any text is
                ' accepted and later serialized exactly as given.
                Me.usernameField = value
            End Set
        End Property
        
        Public Property symbol() As String
            Get
                Return Me.symbolField
            End Get
            Set
                Me.symbolField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XML names are case sensitive, so this property writes an element spelled eMail; EMail
        ''' would be a different element to the service.
        ''' </summary>
        Public Property eMail() As String
            Get
                Return Me.eMailField
            End Get
            Set
                Me.eMailField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18034"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
    Partial Public Class Login
        
        ''' <summary>
        ''' Login holds three strings and has no behavior of its own. Each one is Nothing until it
        ''' is assigned.
        ''' </summary>
        Private eMailAddressField As String
        
        Private passwordField As String
        
        ''' <summary>
        ''' Only the computer property sets this field; nothing in this class fills it.
        ''' </summary>
        Private computerField As String
        
        Public Property eMailAddress() As String
            Get
                Return Me.eMailAddressField
            End Get
            Set
                ' Nothing here checks the address format, so a malformed value is stored and sent
                ' as it is.
                Me.eMailAddressField = value
            End Set
        End Property
        
        Public Property password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Uses the same plain get and set pattern as the other two Login properties, and the value
        ''' is kept until it is replaced.
        ''' </summary>
        Public Property computer() As String
            Get
                Return Me.computerField
            End Get
            Set
                Me.computerField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18034"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
    Partial Public Class LoginResult
        
        ''' <summary>
        ''' The XML element name comes from the GUID property, not from this field's name.
        ''' </summary>
        Private guIDField As String
        
        ''' <summary>
        ''' account comes back as a String, so any numeric meaning has to be parsed by the caller.
        ''' </summary>
        Private accountField As String
        
        Private runningUtcVerField As String
        
        ''' <summary>
        ''' downloadUrl is kept as raw text. Nothing here checks that it is a well formed address
        ''' before a caller uses it.
        ''' </summary>
        Private downloadUrlField As String
        
        ''' <summary>
        ''' If the response leaves out an element, XmlSerializer leaves the field at its default, 0
        ''' or False.
        ''' </summary>
        Private accountTypeField As Integer
        
        ''' <summary>
        ''' Stays False when the response has no such element, so a missing element reads the same
        ''' as an explicit false.
        ''' </summary>
        Private requirePasswordResetField As Boolean
        
        ''' <summary>
        ''' Follows the same default rule as requirePasswordReset: a missing element leaves it
        ''' False.
        ''' </summary>
        Private applyRollOutField As Boolean
        
        Private feedbackField As String
        
        Public Property GUID() As String
            Get
                Return Me.guIDField
            End Get
            Set
                Me.guIDField = value
            End Set
        End Property
        
        Public Property account() As String
            Get
                Return Me.accountField
            End Get
            Set
                Me.accountField = value
            End Set
        End Property
        
        ''' <summary>
        ''' runningUtcVer and downloadUrl arrive as plain strings, so callers parse and check them
        ''' themselves.
        ''' </summary>
        Public Property runningUtcVer() As String
            Get
                Return Me.runningUtcVerField
            End Get
            Set
                Me.runningUtcVerField = value
            End Set
        End Property
        
        Public Property downloadUrl() As String
            Get
                Return Me.downloadUrlField
            End Get
            Set
                Me.downloadUrlField = value
            End Set
        End Property
        
        ''' <summary>
        ''' If the element holds text that is not a valid integer, XmlSerializer throws while
        ''' reading the response instead of leaving 0.
        ''' </summary>
        Public Property accountType() As Integer
            Get
                Return Me.accountTypeField
            End Get
            Set
                Me.accountTypeField = value
            End Set
        End Property
        
        Public Property requirePasswordReset() As Boolean
            Get
                ' For a Boolean element, XmlSerializer accepts true, false, 1 and 0. Any other
                ' text makes deserialization fail.
                Return Me.requirePasswordResetField
            End Get
            Set
                Me.requirePasswordResetField = value
            End Set
        End Property
        
        Public Property applyRollOut() As Boolean
            Get
                Return Me.applyRollOutField
            End Get
            Set
                Me.applyRollOutField = value
            End Set
        End Property
        
        ''' <summary>
        ''' feedback is free text. Nothing here can mean the element was absent from the response.
        ''' </summary>
        Public Property feedback() As String
            Get
                Return Me.feedbackField
            End Get
            Set
                Me.feedbackField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ComponentModel.Design.Serialization.CodeDomSerializer", "11.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="BPAMAccountManagerSoapBinding", [Namespace]:="http://microsoft.com/webservices/")>  _
    Partial Public Class BPAMAccountManager
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' This value is sent as the BPAMHeader. When it is Nothing, the proxy leaves the header
        ''' out of the call.
        ''' </summary>
        Private BPAMHeaderValueField As BPAMHeader
        
        ''' <summary>
        ''' Login and LoginResult only hold data here. Setting either of them sends nothing to the
        ''' service.
        ''' </summary>
        Private LoginField As Login
        
        ''' <summary>
        ''' Stays Nothing until a LoginResult is assigned through the property below.
        ''' </summary>
        Private LoginResultField As LoginResult
        
        Public Property BPAMHeaderValue() As BPAMHeader
            Get
                Return Me.BPAMHeaderValueField
            End Get
            Set
                ' Assigning a new BPAMHeader replaces the whole header object. Its fields are not
                ' merged with those of the previous object.
                Me.BPAMHeaderValueField = value
            End Set
        End Property
        
        Public Property Login() As Login
            Get
                ' Returns the same Login reference that was stored, so changing fields through the
                ' returned object changes what this proxy holds.
                Return Me.LoginField
            End Get
            Set
                Me.LoginField = value
            End Set
        End Property
        
        Public Property LoginResult() As LoginResult
            Get
                ' Returns the held LoginResult, or Nothing if none was ever assigned, so check for
                ' Nothing before reading its fields.
                Return Me.LoginResultField
            End Get
            Set
                Me.LoginResultField = value
            End Set
        End Property
    End Class
    
End Namespace
