Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SoilMateService
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
    Partial Public Class AuthenticationHeader
        Inherits System.Web.Services.Protocols.SoapHeader
        
        ''' <summary>
        ''' This class inherits SoapHeader. It is sent only while AuthenticationHeaderValue on the
        ''' proxy is set.
        ''' </summary>
        Private usernameField As String
        
        ''' <summary>
        ''' Holds the password next to username. The two are set independently, so a header can go
        ''' out with one filled and the other still Nothing.
        ''' </summary>
        Private passwordField As String
        
        ''' <summary>
        ''' These names are lower case because XmlSerializer writes property names as element names.
        ''' Renaming one changes what the service reads.
        ''' </summary>
        Public Property username() As String
            Get
                ' Returns the stored value unchanged; the header object does no lookup and applies
                ' no default.
                Return Me.usernameField
            End Get
            Set
                ' Accepts any value, including Nothing. A Nothing string is left out of the
                ' serialized header rather than sent as an empty element.
                Me.usernameField = value
            End Set
        End Property
        
        Public Property password() As String
            Get
                ' Reads passwordField directly. The value stays in this object as given until the
                ' field is overwritten or the header object is released.
                Return Me.passwordField
            End Get
            Set
                ' There is no trimming or validation, so leading or trailing spaces are sent
                ' exactly as they were entered.
                Me.passwordField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
    Partial Public Class MobileHeader
        Inherits System.Web.Services.Protocols.SoapHeader
        
        ''' <summary>
        ''' This is a second header, independent of AuthenticationHeader. Both can be set on the
        ''' same proxy and sent together.
        ''' </summary>
        Private usernameField As String
        
        ''' <summary>
        ''' This symbol field is separate from BPAMHeader.symbol in the BPAM namespace, and the two
        ''' types share no state.
        ''' </summary>
        Private symbolField As String
        
        ''' <summary>
        ''' productKey travels as text, and its format is not checked here.
        ''' </summary>
        Private productKeyField As String
        
        ''' <summary>
        ''' guidHeader is a String, not a Guid, so the client applies no format check.
        ''' </summary>
        Private guidHeaderField As String
        
        ''' <summary>
        ''' MobileHeader.username has its own field, so setting AuthenticationHeader.username does
        ''' not fill this one. Fill each header separately.
        ''' </summary>
        Public Property username() As String
            Get
                Return Me.usernameField
            End Get
            Set
                Me.usernameField = value
            End Set
        End Property
        
        Public Property symbol() As String
            Get
                ' Returns symbolField with no conversion.
                Return Me.symbolField
            End Get
            Set
                Me.symbolField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The property name productKey, with its exact casing, becomes the element name, so
        ''' renaming it changes the XML the service receives.
        ''' </summary>
        Public Property productKey() As String
            Get
                Return Me.productKeyField
            End Get
            Set
                ' Stores the key as given. An empty string is written as an empty element, while
                ' Nothing is omitted.
                Me.productKeyField = value
            End Set
        End Property
        
        Public Property guidHeader() As String
            Get
                ' Returns the raw text. A caller that needs a Guid must parse it, for example with
                ' Guid.TryParse, and handle the case where parsing fails.
                Return Me.guidHeaderField
            End Get
            Set
                ' Any string is accepted here, including one that does not parse as a Guid.
                Me.guidHeaderField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ComponentModel.Design.Serialization.CodeDomSerializer", "11.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="SoilMateServiceOLDSoap", [Namespace]:="http://webservice.example/SoilMateService/")>  _
    Partial Public Class SoilMateServiceOLD1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' A header property left as Nothing means that header is not sent. Set the needed headers
        ''' before starting a call.
        ''' </summary>
        Private AuthenticationHeaderValueField As AuthenticationHeader
        
        ''' <summary>
        ''' Starts as Nothing, like AuthenticationHeaderValueField, so a new proxy carries neither
        ''' header until each one is set.
        ''' </summary>
        Private MobileHeaderValueField As MobileHeader
        
        Public Property AuthenticationHeaderValue() As AuthenticationHeader
            Get
                ' Returns the held header object itself, so later edits to its fields show up in
                ' every later read of this property.
                Return Me.AuthenticationHeaderValueField
            End Get
            Set
                ' Replacing the header object discards the fields of the earlier one; nothing is
                ' copied over.
                Me.AuthenticationHeaderValueField = value
            End Set
        End Property
        
        Public Property MobileHeaderValue() As MobileHeader
            Get
                ' Returns Nothing until a MobileHeader has been assigned.
                Return Me.MobileHeaderValueField
            End Get
            Set
                ' The two header properties are set independently. Setting MobileHeaderValue
                ' leaves AuthenticationHeaderValue as it was.
                Me.MobileHeaderValueField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Every delegate below has this shape. sender is the proxy, and e is the args type for that
    ''' one operation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub BPAM_SaveDocument2CompletedEventHandler(ByVal sender As Object, ByVal e As BPAM_SaveDocument2CompletedEventArgs)
    
    ''' <summary>
    ''' Reading e.Result throws when e.Error is set or e.Cancelled is True, so check those two
    ''' first.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub BPAM_SaveDocumentCompletedEventHandler(ByVal sender As Object, ByVal e As BPAM_SaveDocumentCompletedEventArgs)
    
    ''' <summary>
    ''' When the call is started on a Windows Forms UI thread, the completion is raised back on that
    ''' thread. Do not block that thread waiting for it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub BPAM_getBinaryDataFTPCompletedEventHandler(ByVal sender As Object, ByVal e As BPAM_getBinaryDataFTPCompletedEventArgs)
    
    ''' <summary>
    ''' Each variant has its own args type, so a handler written for one variant cannot be attached
    ''' to another.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub BPAM_getClientDataCompletedEventHandler(ByVal sender As Object, ByVal e As BPAM_getClientDataCompletedEventArgs)
    
    ''' <summary>
    ''' The GUID and GUID2 forms are separate operations, so match the handler to the exact Async
    ''' method called.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub BPAM_getClientDataGUID2CompletedEventHandler(ByVal sender As Object, ByVal e As BPAM_getClientDataGUID2CompletedEventArgs)
    
    ''' <summary>
    ''' A matching handler takes sender As Object and this operation's args type. Under Visual Basic
    ''' relaxed delegate conversion, a Sub with no parameters can also be attached, but it then
    ''' cannot reach the result or the error.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub BPAM_getClientDataGUIDCompletedEventHandler(ByVal sender As Object, ByVal e As BPAM_getClientDataGUIDCompletedEventArgs)
    
    ''' <summary>
    ''' Ver2 and the Ver type below are separate delegate types. AddressOf converts a matching Sub
    ''' to whichever type the event expects.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub BPAM_getClientDataGUID_Ver2CompletedEventHandler(ByVal sender As Object, ByVal e As BPAM_getClientDataGUID_Ver2CompletedEventArgs)
    
    ''' <summary>
    ''' sender is typed Object, so a handler has to cast it to the proxy type before it can use
    ''' proxy members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub BPAM_getClientDataGUID_VerCompletedEventHandler(ByVal sender As Object, ByVal e As BPAM_getClientDataGUID_VerCompletedEventArgs)
    
    ''' <summary>
    ''' The Ver_ADV and Ver_ADV2 forms are also distinct, with separate completion types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub BPAM_getClientDataGUID_Ver_ADV2CompletedEventHandler(ByVal sender As Object, ByVal e As BPAM_getClientDataGUID_Ver_ADV2CompletedEventArgs)
    
    ''' <summary>
    ''' A delegate of this type can hold several handlers. They run in the order they were added,
    ''' and an exception thrown by one stops the ones after it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub BPAM_getClientDataGUID_Ver_ADVCompletedEventHandler(ByVal sender As Object, ByVal e As BPAM_getClientDataGUID_Ver_ADVCompletedEventArgs)
    
    ''' <summary>
    ''' There are five ListLastModified variants, each paired only with its own args type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub BPAM_getClientDataListLastModified2CompletedEventHandler(ByVal sender As Object, ByVal e As BPAM_getClientDataListLastModified2CompletedEventArgs)
    
    ''' <summary>
    ''' ByEMail has its own args type, distinct from the other ListLastModified forms around it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub BPAM_getClientDataListLastModifiedByEMailCompletedEventHandler(ByVal sender As Object, ByVal e As BPAM_getClientDataListLastModifiedByEMailCompletedEventArgs)
    
    ''' <summary>
    ''' Adding the same handler twice makes it run twice for one completion. RemoveHandler removes
    ''' one occurrence at a time.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub BPAM_getClientDataListLastModifiedCompletedEventHandler(ByVal sender As Object, ByVal e As BPAM_getClientDataListLastModifiedCompletedEventArgs)
    
    ''' <summary>
    ''' The V2 and V2_2 types differ only in their args type, and that alone makes them
    ''' incompatible.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub BPAM_getClientDataListLastModifiedV2CompletedEventHandler(ByVal sender As Object, ByVal e As BPAM_getClientDataListLastModifiedV2CompletedEventArgs)
    
    ''' <summary>
    ''' A handler of this type is a Sub and returns nothing, so any result it wants to keep must be
    ''' stored somewhere else, such as a field on the form.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub BPAM_getClientDataListLastModifiedV2_2CompletedEventHandler(ByVal sender As Object, ByVal e As BPAM_getClientDataListLastModifiedV2_2CompletedEventArgs)
    
    ''' <summary>
    ''' getClientFileName completions use this type, and the sender passed in is the object that
    ''' raises the event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub BPAM_getClientFileNameCompletedEventHandler(ByVal sender As Object, ByVal e As BPAM_getClientFileNameCompletedEventArgs)
    
    ''' <summary>
    ''' With several DataByTable calls running at once, completions can arrive in any order.
    ''' e.UserState tells which call finished.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub BPAM_getDataByTable2CompletedEventHandler(ByVal sender As Object, ByVal e As BPAM_getDataByTable2CompletedEventArgs)
    
    ''' <summary>
    ''' A handler written for DataByTable2 cannot be attached here, even when the handler body would
    ''' be identical.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub BPAM_getDataByTableCompletedEventHandler(ByVal sender As Object, ByVal e As BPAM_getDataByTableCompletedEventArgs)
    
    ''' <summary>
    ''' While attached, a delegate holds a reference to its target object. A form method left
    ''' attached keeps that form reachable until RemoveHandler runs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub BPAM_getRelatedUsersCompletedEventHandler(ByVal sender As Object, ByVal e As BPAM_getRelatedUsersCompletedEventArgs)
    
    ''' <summary>
    ''' getUserClientDataList2 and the plain form below complete through different delegate types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub BPAM_getUserClientDataList2CompletedEventHandler(ByVal sender As Object, ByVal e As BPAM_getUserClientDataList2CompletedEventArgs)
    
    ''' <summary>
    ''' The plain getUserClientDataList handler type. Its parameter types must match exactly, or be
    ''' wider under relaxed conversion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub BPAM_getUserClientDataListCompletedEventHandler(ByVal sender As Object, ByVal e As BPAM_getUserClientDataListCompletedEventArgs)
    
    ''' <summary>
    ''' The GUID2 and GUID forms of getUserClientDataList are separate types, so each needs its own
    ''' AddHandler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub BPAM_getUserClientDataListGUID2CompletedEventHandler(ByVal sender As Object, ByVal e As BPAM_getUserClientDataListGUID2CompletedEventArgs)
    
    ''' <summary>
    ''' Handlers of this type receive only the GUID form's args.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub BPAM_getUserClientDataListGUIDCompletedEventHandler(ByVal sender As Object, ByVal e As BPAM_getUserClientDataListGUIDCompletedEventArgs)
    
    ''' <summary>
    ''' A completion is raised even when the call fails. Any server error arrives in e.Error, not as
    ''' a thrown exception.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub BPAM_setClientFileOwnerCompletedEventHandler(ByVal sender As Object, ByVal e As BPAM_setClientFileOwnerCompletedEventArgs)
    
    ''' <summary>
    ''' GC_ and BPAM_ SaveDocument handlers are different types, even though the rest of their names
    ''' match.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub GC_SaveDocument2CompletedEventHandler(ByVal sender As Object, ByVal e As GC_SaveDocument2CompletedEventArgs)
    
    ''' <summary>
    ''' The GC_SaveDocument handler type is separate from both BPAM_SaveDocument and the unprefixed
    ''' SaveDocument handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub GC_SaveDocumentCompletedEventHandler(ByVal sender As Object, ByVal e As GC_SaveDocumentCompletedEventArgs)
    
    ''' <summary>
    ''' The type name is the operation name followed by CompletedEventHandler, so renaming either
    ''' breaks the pairing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub MobileLoginCompletedEventHandler(ByVal sender As Object, ByVal e As MobileLoginCompletedEventArgs)
    
    ''' <summary>
    ''' PASource_Login completes through this type. The prefix is part of the name and has to match
    ''' the operation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub PASource_LoginCompletedEventHandler(ByVal sender As Object, ByVal e As PASource_LoginCompletedEventArgs)
    
    ''' <summary>
    ''' PASource_Upload has its own handler type, separate from PASource_Login even though both
    ''' share the prefix.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub PASource_UploadCompletedEventHandler(ByVal sender As Object, ByVal e As PASource_UploadCompletedEventArgs)
    
    ''' <summary>
    ''' PushSMDesktopData and PushSMDesktopData2 use different args types, so one handler cannot
    ''' serve both.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub PushSMDesktopData2CompletedEventHandler(ByVal sender As Object, ByVal e As PushSMDesktopData2CompletedEventArgs)
    
    ''' <summary>
    ''' The plain PushSMDesktopData handler type. Its args type differs from the one used by the 2
    ''' form above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub PushSMDesktopDataCompletedEventHandler(ByVal sender As Object, ByVal e As PushSMDesktopDataCompletedEventArgs)
    
    ''' <summary>
    ''' SaveDocument without a prefix is a third handler type, separate from the BPAM_ and GC_
    ''' SaveDocument types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub SaveDocumentCompletedEventHandler(ByVal sender As Object, ByVal e As SaveDocumentCompletedEventArgs)
    
    ''' <summary>
    ''' SavePODetail and SavePODetailOverwrite are separate operations, each with its own handler
    ''' type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub SavePODetailCompletedEventHandler(ByVal sender As Object, ByVal e As SavePODetailCompletedEventArgs)
    
    ''' <summary>
    ''' A SavePODetailOverwrite handler cannot be attached where a SavePODetail handler is expected,
    ''' or the other way round.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub SavePODetailOverwriteCompletedEventHandler(ByVal sender As Object, ByVal e As SavePODetailOverwriteCompletedEventArgs)
    
    ''' <summary>
    ''' SavePOHeader has its own type. One method can only serve several of these types if its
    ''' parameters are wide enough, or if it has none, under relaxed conversion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub SavePOHeaderCompletedEventHandler(ByVal sender As Object, ByVal e As SavePOHeaderCompletedEventArgs)
    
    ''' <summary>
    ''' The SavePreRecommendation handler type takes the usual Object sender and an args type of its
    ''' own.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub SavePreRecommendationCompletedEventHandler(ByVal sender As Object, ByVal e As SavePreRecommendationCompletedEventArgs)
    
    ''' <summary>
    ''' Delegate types are matched by type, not by signature. Two types with the same parameter list
    ''' still cannot be assigned to each other directly, so this type cannot be swapped for another.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub SetFullDownloadCompletedEventHandler(ByVal sender As Object, ByVal e As SetFullDownloadCompletedEventArgs)
    
    ''' <summary>
    ''' The lower-case operation names keep their case in these type names, which follow the
    ''' service's operation names.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub checkGrowingSeasonCompletedEventHandler(ByVal sender As Object, ByVal e As checkGrowingSeasonCompletedEventArgs)
    
    ''' <summary>
    ''' The plain and 2 forms of deleteClientFileName complete through separate handler types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub deleteClientFileName2CompletedEventHandler(ByVal sender As Object, ByVal e As deleteClientFileName2CompletedEventArgs)
    
    ''' <summary>
    ''' The args type of the plain deleteClientFileName handler is not interchangeable with that of
    ''' the 2 form above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub deleteClientFileNameCompletedEventHandler(ByVal sender As Object, ByVal e As deleteClientFileNameCompletedEventArgs)
    
    ''' <summary>
    ''' Each downloadNewLabTest completion carries its result only in e.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub downloadNewLabTest2CompletedEventHandler(ByVal sender As Object, ByVal e As downloadNewLabTest2CompletedEventArgs)
    
    ''' <summary>
    ''' The plain downloadNewLabTest form, separate from downloadNewLabTest2.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub downloadNewLabTestCompletedEventHandler(ByVal sender As Object, ByVal e As downloadNewLabTestCompletedEventArgs)
    
    ''' <summary>
    ''' The getAdviserID handler type. A lambda attached with AddHandler cannot later be removed by
    ''' passing an identical looking lambda, because each lambda creates a new delegate, so keep a
    ''' reference if it must be detached.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getAdviserIDCompletedEventHandler(ByVal sender As Object, ByVal e As getAdviserIDCompletedEventArgs)
    
    ''' <summary>
    ''' The getSYRARIXUserEmails handler type; the name is kept exactly as written.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getSYRARIXUserEmailsCompletedEventHandler(ByVal sender As Object, ByVal e As getSYRARIXUserEmailsCompletedEventArgs)
    
    ''' <summary>
    ''' getSYRARIXUsers2 and getSYRARIXUsers use separate types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getSYRARIXUsers2CompletedEventHandler(ByVal sender As Object, ByVal e As getSYRARIXUsers2CompletedEventArgs)
    
    ''' <summary>
    ''' The plain getSYRARIXUsers handler type, paired only with its own args type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getSYRARIXUsersCompletedEventHandler(ByVal sender As Object, ByVal e As getSYRARIXUsersCompletedEventArgs)
    
    ''' <summary>
    ''' The getClientFileCreator handler type. Delegate.Combine throws ArgumentException if it is
    ''' asked to join this type with a different delegate type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getClientFileCreatorCompletedEventHandler(ByVal sender As Object, ByVal e As getClientFileCreatorCompletedEventArgs)
    
    ''' <summary>
    ''' The getContactID handler type. If the call was started off the UI thread, the handler does
    ''' not run on the UI thread and has to use Control.Invoke to update controls.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getContactIDCompletedEventHandler(ByVal sender As Object, ByVal e As getContactIDCompletedEventArgs)
    
    ''' <summary>
    ''' getDeletedData2 and the plain getDeletedData below are separate types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getDeletedData2CompletedEventHandler(ByVal sender As Object, ByVal e As getDeletedData2CompletedEventArgs)
    
    ''' <summary>
    ''' The plain getDeletedData handler type, distinct from the PaddockInspector and
    ''' SoilMateSampler deleted data types further down.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getDeletedDataCompletedEventHandler(ByVal sender As Object, ByVal e As getDeletedDataCompletedEventArgs)
    
    ''' <summary>
    ''' The getExistingPOs handler type, used with the standard Object sender.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getExistingPOsCompletedEventHandler(ByVal sender As Object, ByVal e As getExistingPOsCompletedEventArgs)
    
    ''' <summary>
    ''' The getHashGUID handler type. To run each attached handler separately and keep one failure
    ''' from stopping the rest, call GetInvocationList and invoke the entries one by one.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getHashGUIDCompletedEventHandler(ByVal sender As Object, ByVal e As getHashGUIDCompletedEventArgs)
    
    ''' <summary>
    ''' The getOtherUserListSYRARIX handler type, paired with its own args type only.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getOtherUserListSYRARIXCompletedEventHandler(ByVal sender As Object, ByVal e As getOtherUserListSYRARIXCompletedEventArgs)
    
    ''' <summary>
    ''' The PaddockInspector ClientFile variants, plain, GUID, GUID2 and GUIDv1, each need their
    ''' matching handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getPaddockInspectorClientFileCompletedEventHandler(ByVal sender As Object, ByVal e As getPaddockInspectorClientFileCompletedEventArgs)
    
    ''' <summary>
    ''' The GUID2 form of the PaddockInspector client file handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getPaddockInspectorClientFileGUID2CompletedEventHandler(ByVal sender As Object, ByVal e As getPaddockInspectorClientFileGUID2CompletedEventArgs)
    
    ''' <summary>
    ''' The GUID form, distinct from GUID2 above and GUIDv1 below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getPaddockInspectorClientFileGUIDCompletedEventHandler(ByVal sender As Object, ByVal e As getPaddockInspectorClientFileGUIDCompletedEventArgs)
    
    ''' <summary>
    ''' The GUIDv1 form completes through this type only.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getPaddockInspectorClientFileGUIDv1CompletedEventHandler(ByVal sender As Object, ByVal e As getPaddockInspectorClientFileGUIDv1CompletedEventArgs)
    
    ''' <summary>
    ''' The plain PaddockInspector DataByTable handler type, separate from BPAM_getDataByTable and
    ''' getSoilMateSamplerDataByTable.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getPaddockInspectorDataByTableCompletedEventHandler(ByVal sender As Object, ByVal e As getPaddockInspectorDataByTableCompletedEventArgs)
    
    ''' <summary>
    ''' The GUID2 form of PaddockInspector DataByTable.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getPaddockInspectorDataByTableGUID2CompletedEventHandler(ByVal sender As Object, ByVal e As getPaddockInspectorDataByTableGUID2CompletedEventArgs)
    
    ''' <summary>
    ''' The GUID form of PaddockInspector DataByTable, separate from its MediaOnly and NoMedia
    ''' variants below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getPaddockInspectorDataByTableGUIDCompletedEventHandler(ByVal sender As Object, ByVal e As getPaddockInspectorDataByTableGUIDCompletedEventArgs)
    
    ''' <summary>
    ''' MediaOnly and NoMedia are separate operations with separate completion types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getPaddockInspectorDataByTableGUIDMediaOnlyCompletedEventHandler(ByVal sender As Object, ByVal e As getPaddockInspectorDataByTableGUIDMediaOnlyCompletedEventArgs)
    
    ''' <summary>
    ''' The NoMedia handler type cannot be attached where the MediaOnly type is expected.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getPaddockInspectorDataByTableGUIDNoMediaCompletedEventHandler(ByVal sender As Object, ByVal e As getPaddockInspectorDataByTableGUIDNoMediaCompletedEventArgs)
    
    ''' <summary>
    ''' The DeletedClientFile and DeletedData handlers come in plain, GUID and GUID2 forms, and none
    ''' of them can be swapped for another.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getPaddockInspectorDeletedClientFileCompletedEventHandler(ByVal sender As Object, ByVal e As getPaddockInspectorDeletedClientFileCompletedEventArgs)
    
    ''' <summary>
    ''' The GUID2 form of the deleted client file handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getPaddockInspectorDeletedClientFileGUID2CompletedEventHandler(ByVal sender As Object, ByVal e As getPaddockInspectorDeletedClientFileGUID2CompletedEventArgs)
    
    ''' <summary>
    ''' The GUID form of the deleted client file handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getPaddockInspectorDeletedClientFileGUIDCompletedEventHandler(ByVal sender As Object, ByVal e As getPaddockInspectorDeletedClientFileGUIDCompletedEventArgs)
    
    ''' <summary>
    ''' The plain PaddockInspector deleted data handler type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getPaddockInspectorDeletedDataCompletedEventHandler(ByVal sender As Object, ByVal e As getPaddockInspectorDeletedDataCompletedEventArgs)
    
    ''' <summary>
    ''' The GUID2 form of the PaddockInspector deleted data handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getPaddockInspectorDeletedDataGUID2CompletedEventHandler(ByVal sender As Object, ByVal e As getPaddockInspectorDeletedDataGUID2CompletedEventArgs)
    
    ''' <summary>
    ''' The GUID form of the PaddockInspector deleted data handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getPaddockInspectorDeletedDataGUIDCompletedEventHandler(ByVal sender As Object, ByVal e As getPaddockInspectorDeletedDataGUIDCompletedEventArgs)
    
    ''' <summary>
    ''' The Mdb DataByTable2 type is distinct from both the plain Mdb form and the non Mdb
    ''' DataByTable types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getPaddockInspectorMdbDataByTable2CompletedEventHandler(ByVal sender As Object, ByVal e As getPaddockInspectorMdbDataByTable2CompletedEventArgs)
    
    ''' <summary>
    ''' The plain Mdb DataByTable handler type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getPaddockInspectorMdbDataByTableCompletedEventHandler(ByVal sender As Object, ByVal e As getPaddockInspectorMdbDataByTableCompletedEventArgs)
    
    ''' <summary>
    ''' getPaddockInspectorRecTemplate2 and the plain form below use different args types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getPaddockInspectorRecTemplate2CompletedEventHandler(ByVal sender As Object, ByVal e As getPaddockInspectorRecTemplate2CompletedEventArgs)
    
    ''' <summary>
    ''' The plain RecTemplate handler type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getPaddockInspectorRecTemplateCompletedEventHandler(ByVal sender As Object, ByVal e As getPaddockInspectorRecTemplateCompletedEventArgs)
    
    ''' <summary>
    ''' The result arrives only through e.Result, after the Error and Cancelled checks.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getServerDateTimeCompletedEventHandler(ByVal sender As Object, ByVal e As getServerDateTimeCompletedEventArgs)
    
    ''' <summary>
    ''' The SoilMateSampler handlers pair one to one with their operations, including the 2 forms.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getSoilMateSamplerDataByTable2CompletedEventHandler(ByVal sender As Object, ByVal e As getSoilMateSamplerDataByTable2CompletedEventArgs)
    
    ''' <summary>
    ''' The plain getSoilMateSamplerDataByTable type, separate from the 2 form above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getSoilMateSamplerDataByTableCompletedEventHandler(ByVal sender As Object, ByVal e As getSoilMateSamplerDataByTableCompletedEventArgs)
    
    ''' <summary>
    ''' getSoilMateSamplerData differs from the DataByTable forms around it and has its own args
    ''' type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getSoilMateSamplerDataCompletedEventHandler(ByVal sender As Object, ByVal e As getSoilMateSamplerDataCompletedEventArgs)
    
    ''' <summary>
    ''' The 2 form of getSoilMateSamplerDeletedData.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getSoilMateSamplerDeletedData2CompletedEventHandler(ByVal sender As Object, ByVal e As getSoilMateSamplerDeletedData2CompletedEventArgs)
    
    ''' <summary>
    ''' The plain getSoilMateSamplerDeletedData handler type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getSoilMateSamplerDeletedDataCompletedEventHandler(ByVal sender As Object, ByVal e As getSoilMateSamplerDeletedDataCompletedEventArgs)
    
    ''' <summary>
    ''' getSoilMateSamplerRefData2 is separate from the RefDataByTable types that follow.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getSoilMateSamplerRefData2CompletedEventHandler(ByVal sender As Object, ByVal e As getSoilMateSamplerRefData2CompletedEventArgs)
    
    ''' <summary>
    ''' The 2 form of getSoilMateSamplerRefDataByTable.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getSoilMateSamplerRefDataByTable2CompletedEventHandler(ByVal sender As Object, ByVal e As getSoilMateSamplerRefDataByTable2CompletedEventArgs)
    
    ''' <summary>
    ''' The plain getSoilMateSamplerRefDataByTable handler type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getSoilMateSamplerRefDataByTableCompletedEventHandler(ByVal sender As Object, ByVal e As getSoilMateSamplerRefDataByTableCompletedEventArgs)
    
    ''' <summary>
    ''' The plain getSoilMateSamplerRefData handler type, paired with the 2 form above only by name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getSoilMateSamplerRefDataCompletedEventHandler(ByVal sender As Object, ByVal e As getSoilMateSamplerRefDataCompletedEventArgs)
    
    ''' <summary>
    ''' A failed call still raises this handler, with e.Error set.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getStartKeyRangeCompletedEventHandler(ByVal sender As Object, ByVal e As getStartKeyRangeCompletedEventArgs)
    
    ''' <summary>
    ''' getSynchronisationData2 and getSynchronisationDataSYRARIX are separate operations with distinct
    ''' args types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getSynchronisationData2CompletedEventHandler(ByVal sender As Object, ByVal e As getSynchronisationData2CompletedEventArgs)
    
    ''' <summary>
    ''' The SYRARIX synchronisation handler type. A handler attached for getSynchronisationData2 is
    ''' not raised for this operation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getSynchronisationDataSYRARIXCompletedEventHandler(ByVal sender As Object, ByVal e As getSynchronisationDataSYRARIXCompletedEventArgs)
    
End Namespace
