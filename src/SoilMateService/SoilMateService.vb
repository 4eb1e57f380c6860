Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SoilMateService
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="SoilMateServiceSoap", [Namespace]:="http://tempuri.org/")>  _
    Partial Public Class SoilMateService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each operation keeps its own SendOrPostCallback field, private to this instance, so two
        ''' proxies never share a callback. A SendOrPostCallback takes a single Object state
        ''' argument, so everything a completion needs has to travel inside that one object. A field
        ''' that was never assigned is Nothing, and invoking it without a check throws
        ''' NullReferenceException.
        ''' </summary>
        Private getHashGUIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getPaddockInspectorRecTemplateOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Numbered variants such as this one have their own field and their own event, separate
        ''' from the unnumbered operation. A callback or handler wired to one never runs when the
        ''' other completes.
        ''' </summary>
        Private getPaddockInspectorRecTemplate2OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' These fields are Private, so only code inside this class can read or assign them. A
        ''' derived class or a caller cannot install its own callback here and has to learn of a
        ''' completion through the matching Public event declared further down.
        ''' </summary>
        Private getPaddockInspectorMdbDataByTableOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getPaddockInspectorMdbDataByTable2OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' SendOrPostCallback is also the delegate type that the inherited
        ''' SoapHttpClientProtocol.InvokeAsync accepts for its completion callback. Changing a field
        ''' to any other delegate type would stop it from being passed there directly.
        ''' </summary>
        Private isFileNameGuidMatchingOperationCompleted As System.Threading.SendOrPostCallback
        
        Private deleteClientFileNameOperationCompleted As System.Threading.SendOrPostCallback
        
        Private deleteClientFileName2OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' A SynchronizationContext runs a SendOrPostCallback given to Post later, without blocking
        ''' the caller, and runs one given to Send before Send returns. Under Windows Forms the
        ''' context's thread is the UI thread. The default context runs a posted callback on a
        ''' thread-pool thread.
        ''' </summary>
        Private getSynchronisationDataGUIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getSynchronisationDataGUID2OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Visual Basic names are case-insensitive. A new member whose name differed from one of
        ''' these only by letter case, for example in its prefix, would collide with it at compile
        ''' time instead of becoming a separate field.
        ''' </summary>
        Private BPAM_SaveDocumentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BPAM_SaveDocument2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private BPAM_getUserClientDataListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BPAM_getUserClientDataList2OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The GUID and GUID2 list variants are separate from the plain List and List2 fields
        ''' above, which gives four independent callbacks for one family of calls.
        ''' </summary>
        Private BPAM_getUserClientDataListGUIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BPAM_getUserClientDataListGUID2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private BPAM_getClientDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BPAM_getClientDataListLastModifiedByEMailOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BPAM_getClientDataListLastModifiedV2OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The underscore in V2_2 is part of the identifier, so this field is independent of the V2
        ''' field above. Removing the underscore would give yet another name,
        ''' BPAM_getClientDataListLastModifiedV22, not the V2 one.
        ''' </summary>
        Private BPAM_getClientDataListLastModifiedV2_2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private BPAM_getClientDataListLastModified2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private BPAM_getClientDataListLastModifiedOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BPAM_getClientFileNameOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BPAM_getClientDataGUIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BPAM_getClientDataGUID_VerOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BPAM_getClientDataGUID_Ver2OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' _Ver, _Ver2, _Ver_ADV and _Ver_ADV2 are four unrelated fields that only share a prefix.
        ''' Assigning one leaves the other three as they were.
        ''' </summary>
        Private BPAM_getClientDataGUID_Ver_ADVOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BPAM_getClientDataGUID_Ver_ADV2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private BPAM_getClientDataGUID2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private BPAM_getBinaryDataFTPOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BPAM_getDataByTableOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BPAM_getDataByTable2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private isClientFileProcessingOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GC_SaveDocument, BPAM_SaveDocument and the plain SaveDocument field further down are
        ''' three separate members despite the shared word, and each has its own callback and its
        ''' own event.
        ''' </summary>
        Private GC_SaveDocumentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GC_SaveDocument2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getPaddockInspectorDataByTableOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getPaddockInspectorDataByTableGUIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The NoMedia and MediaOnly variants have separate fields and separate events. Code that
        ''' needs both must wait for both completions, and nothing in this class puts the two in a
        ''' fixed order.
        ''' </summary>
        Private getPaddockInspectorDataByTableGUIDNoMediaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getPaddockInspectorDataByTableGUIDMediaOnlyOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getPaddockInspectorDataByTableGUID2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getPaddockInspectorDeletedDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getPaddockInspectorDeletedDataGUIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getStartKeyRangeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getPaddockInspectorDeletedDataGUID2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getUserMasterDataListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getUserMasterDataList2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getPaddockInspectorClientFileOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getPaddockInspectorClientFileGUIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GUIDv1 is its own member, distinct from GUID and GUID2. Because names are
        ''' case-insensitive, writing it as GUIDV1 elsewhere still names this same field.
        ''' </summary>
        Private getPaddockInspectorClientFileGUIDv1OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getPaddockInspectorClientFileGUID2OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The get and push DeletedClientFile families use different fields. Completing a get never
        ''' invokes a push callback, and a push never invokes a get callback.
        ''' </summary>
        Private getPaddockInspectorDeletedClientFileOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getPaddockInspectorDeletedClientFileGUIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getPaddockInspectorDeletedClientFileGUID2OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Declaration order has no effect on behaviour here, so GUID2 coming before GUID and GUID3
        ''' carries no meaning. Each of the three still has its own field.
        ''' </summary>
        Private pushPaddockInspectorDataGUID2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private pushPaddockInspectorDataGUIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private pushPaddockInspectorDataGUID3OperationCompleted As System.Threading.SendOrPostCallback
        
        Private pushPaddockInspectorDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private pushPaddockInspectorDeletedClientFileOperationCompleted As System.Threading.SendOrPostCallback
        
        Private pushPaddockInspectorDeletedClientFileGUIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private pushPaddockInspectorDeletedClientFileGUID2OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' No lock guards these fields. Reading or writing a reference field is atomic in .NET, so
        ''' a thread sees either the old delegate or the new one, never a mix. Nothing here orders
        ''' two threads that assign the same field at once.
        ''' </summary>
        Private PASource_LoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PASource_UploadOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getAdviserIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getContactIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private checkGrowingSeasonOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getTablesV2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getTablesV2_2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetFullDownloadOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' webExportV3 and webExportV4 are separate fields, so a completion routed through one
        ''' never reaches the other's callback.
        ''' </summary>
        Private webExportV3OperationCompleted As System.Threading.SendOrPostCallback
        
        Private webExportV4OperationCompleted As System.Threading.SendOrPostCallback
        
        Private SavePOHeaderOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' SavePODetailOverwrite and SavePODetail keep distinct callbacks, so the two save calls
        ''' can be told apart by which callback runs, even though both names concern purchase-order
        ''' details.
        ''' </summary>
        Private SavePODetailOverwriteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SavePODetailOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getExistingPOsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SavePreRecommendationOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' getDeletedData and getDeletedData2 are separate from the getPaddockInspectorDeletedData
        ''' fields above. The shared words tie none of them together.
        ''' </summary>
        Private getDeletedDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getDeletedData2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private MobileLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getSynchronisationDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getSynchronisationData2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getUserID2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getUserIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private lastCentralDBUpdateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private reportMobileAppCrashOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SaveDocumentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getServerDateTimeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getClientFileCreatorOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The SYRARIX and BPSMUTC suffixes make these fields separate from getSynchronisationData,
        ''' its 2 variant and the GUID pair above. None of them shares a callback with another.
        ''' </summary>
        Private getSynchronisationDataSYRARIXOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getSynchronisationDataBPSMUTCOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getOtherUserListSYRARIXOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getSYRARIXUsersOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getSYRARIXUserEmailsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BPAM_setClientFileOwnerOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BPAM_getRelatedUsersOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getSYRARIXUsers2OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' PushSMDesktopData starts with a capital P while the pushPaddockInspector fields start in
        ''' lower case. That difference carries no meaning in Visual Basic; the names stay distinct
        ''' only because the rest of each name differs.
        ''' </summary>
        Private PushSMDesktopDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PushSMDesktopData2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private downloadNewLabTestOperationCompleted As System.Threading.SendOrPostCallback
        
        Private downloadNewLabTest2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getUnpaidLabTestOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getUnpaidLabTest2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private payNewLabTestOperationCompleted As System.Threading.SendOrPostCallback
        
        Private payNewLabTest2OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' getSoilMateSamplerData, its two ByTable variants and the four RefData fields below are
        ''' seven separate callbacks. None is shared between a sampler data call and a reference
        ''' data call.
        ''' </summary>
        Private getSoilMateSamplerDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getSoilMateSamplerDataByTableOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getSoilMateSamplerDataByTable2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getSoilMateSamplerRefDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getSoilMateSamplerRefData2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getSoilMateSamplerRefDataByTableOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Like the fields above it, this one is matched below by an event with the same stem,
        ''' getSoilMateSamplerRefDataByTable2Completed.
        ''' </summary>
        Private getSoilMateSamplerRefDataByTable2OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' A Boolean field starts False, so this reads False for every new proxy until something
        ''' assigns it.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Each event is typed by its own CompletedEventHandler delegate. A delegate type under
        ''' exactly the name used here must exist, or the class does not compile. Renaming an
        ''' operation means renaming its callback field, its event and that delegate together.
        ''' RaiseEvent does nothing when no handler is attached, so an operation can complete with
        ''' no listener and no error. Handlers run synchronously, in the order they were added, on
        ''' whichever thread raises the event. An exception thrown by one handler stops the handlers
        ''' after it from running.
        ''' </summary>
        Public Event getHashGUIDCompleted As getHashGUIDCompletedEventHandler
        
        ''' <summary>
        ''' A handler bound to an instance method keeps that object reachable for as long as this
        ''' proxy lives. A form that subscribes should remove its handlers when it closes, or it
        ''' cannot be collected while the proxy is alive.
        ''' </summary>
        Public Event getPaddockInspectorRecTemplateCompleted As getPaddockInspectorRecTemplateCompletedEventHandler
        
        ''' <summary>
        ''' Adding the same handler twice makes it run twice for each completion. RemoveHandler
        ''' removes only one of those occurrences.
        ''' </summary>
        Public Event getPaddockInspectorRecTemplate2Completed As getPaddockInspectorRecTemplate2CompletedEventHandler
        
        ''' <summary>
        ''' For each Public Event, Visual Basic generates a hidden backing field named after the
        ''' event plus Event, here getPaddockInspectorMdbDataByTableCompletedEvent. No other member
        ''' of this class may take such a name.
        ''' </summary>
        Public Event getPaddockInspectorMdbDataByTableCompleted As getPaddockInspectorMdbDataByTableCompletedEventHandler
        
        Public Event getPaddockInspectorMdbDataByTable2Completed As getPaddockInspectorMdbDataByTable2CompletedEventHandler
        
        ''' <summary>
        ''' Code outside this class can only use AddHandler and RemoveHandler on these events.
        ''' RaiseEvent is allowed only inside the class, so no caller can raise a completion itself.
        ''' </summary>
        Public Event isFileNameGuidMatchingCompleted As isFileNameGuidMatchingCompletedEventHandler
        
        Public Event deleteClientFileNameCompleted As deleteClientFileNameCompletedEventHandler
        
        Public Event deleteClientFileName2Completed As deleteClientFileName2CompletedEventHandler
        
        ''' <summary>
        ''' A consumer can instead declare a WithEvents variable of this type and write Handles on a
        ''' method, such as Handles proxy.getSynchronisationDataGUIDCompleted. Assigning another
        ''' proxy to that variable detaches such handlers from the old instance and attaches them to
        ''' the new one.
        ''' </summary>
        Public Event getSynchronisationDataGUIDCompleted As getSynchronisationDataGUIDCompletedEventHandler
        
        Public Event getSynchronisationDataGUID2Completed As getSynchronisationDataGUID2CompletedEventHandler
        
        Public Event BPAM_SaveDocumentCompleted As BPAM_SaveDocumentCompletedEventHandler
        
        Public Event BPAM_SaveDocument2Completed As BPAM_SaveDocument2CompletedEventHandler
        
        Public Event BPAM_getUserClientDataListCompleted As BPAM_getUserClientDataListCompletedEventHandler
        
        Public Event BPAM_getUserClientDataList2Completed As BPAM_getUserClientDataList2CompletedEventHandler
        
        Public Event BPAM_getUserClientDataListGUIDCompleted As BPAM_getUserClientDataListGUIDCompletedEventHandler
        
        Public Event BPAM_getUserClientDataListGUID2Completed As BPAM_getUserClientDataListGUID2CompletedEventHandler
        
        ''' <summary>
        ''' A handler must match the event's delegate signature, though relaxed delegate conversion
        ''' lets a Sub with no parameters be attached. Such a handler learns only that the event was
        ''' raised, not what its arguments carried.
        ''' </summary>
        Public Event BPAM_getClientDataCompleted As BPAM_getClientDataCompletedEventHandler
        
        Public Event BPAM_getClientDataListLastModifiedByEMailCompleted As BPAM_getClientDataListLastModifiedByEMailCompletedEventHandler
        
        Public Event BPAM_getClientDataListLastModifiedV2Completed As BPAM_getClientDataListLastModifiedV2CompletedEventHandler
        
        Public Event BPAM_getClientDataListLastModifiedV2_2Completed As BPAM_getClientDataListLastModifiedV2_2CompletedEventHandler
        
        Public Event BPAM_getClientDataListLastModified2Completed As BPAM_getClientDataListLastModified2CompletedEventHandler
        
        Public Event BPAM_getClientDataListLastModifiedCompleted As BPAM_getClientDataListLastModifiedCompletedEventHandler
        
        Public Event BPAM_getClientFileNameCompleted As BPAM_getClientFileNameCompletedEventHandler
        
        ''' <summary>
        ''' Subscriptions belong to one proxy instance. A handler attached to one SoilMateService
        ''' object sees nothing raised by another instance, even for the same operation.
        ''' </summary>
        Public Event BPAM_getClientDataGUIDCompleted As BPAM_getClientDataGUIDCompletedEventHandler
        
        Public Event BPAM_getClientDataGUID_VerCompleted As BPAM_getClientDataGUID_VerCompletedEventHandler
        
        Public Event BPAM_getClientDataGUID_Ver2Completed As BPAM_getClientDataGUID_Ver2CompletedEventHandler
        
        Public Event BPAM_getClientDataGUID_Ver_ADVCompleted As BPAM_getClientDataGUID_Ver_ADVCompletedEventHandler
        
        Public Event BPAM_getClientDataGUID_Ver_ADV2Completed As BPAM_getClientDataGUID_Ver_ADV2CompletedEventHandler
        
        Public Event BPAM_getClientDataGUID2Completed As BPAM_getClientDataGUID2CompletedEventHandler
        
        Public Event BPAM_getBinaryDataFTPCompleted As BPAM_getBinaryDataFTPCompletedEventHandler
        
        Public Event BPAM_getDataByTableCompleted As BPAM_getDataByTableCompletedEventHandler
        
        Public Event BPAM_getDataByTable2Completed As BPAM_getDataByTable2CompletedEventHandler
        
        ''' <summary>
        ''' A handler here that starts the same operation again begins a new call while the current
        ''' raise is still in progress. That call's completion returns through this same event, so
        ''' such a handler needs its own stop condition or it keeps re-issuing.
        ''' </summary>
        Public Event isClientFileProcessingCompleted As isClientFileProcessingCompletedEventHandler
        
        Public Event GC_SaveDocumentCompleted As GC_SaveDocumentCompletedEventHandler
        
        Public Event GC_SaveDocument2Completed As GC_SaveDocument2CompletedEventHandler
        
        Public Event getPaddockInspectorDataByTableCompleted As getPaddockInspectorDataByTableCompletedEventHandler
        
        ''' <summary>
        ''' A caller that issues the plain DataByTable call and the GUID call together receives two
        ''' independent raises, one on each event, in whatever order the calls finish.
        ''' </summary>
        Public Event getPaddockInspectorDataByTableGUIDCompleted As getPaddockInspectorDataByTableGUIDCompletedEventHandler
        
        Public Event getPaddockInspectorDataByTableGUIDNoMediaCompleted As getPaddockInspectorDataByTableGUIDNoMediaCompletedEventHandler
        
        Public Event getPaddockInspectorDataByTableGUIDMediaOnlyCompleted As getPaddockInspectorDataByTableGUIDMediaOnlyCompletedEventHandler
        
        ''' <summary>
        ''' RemoveHandler with a delegate that was never added does nothing and raises no error. A
        ''' form can therefore remove its handlers on close without tracking whether they were
        ''' attached.
        ''' </summary>
        Public Event getPaddockInspectorDataByTableGUID2Completed As getPaddockInspectorDataByTableGUID2CompletedEventHandler
        
        Public Event getPaddockInspectorDeletedDataCompleted As getPaddockInspectorDeletedDataCompletedEventHandler
        
        Public Event getPaddockInspectorDeletedDataGUIDCompleted As getPaddockInspectorDeletedDataGUIDCompletedEventHandler
        
        Public Event getStartKeyRangeCompleted As getStartKeyRangeCompletedEventHandler
        
        Public Event getPaddockInspectorDeletedDataGUID2Completed As getPaddockInspectorDeletedDataGUID2CompletedEventHandler
        
        Public Event getUserMasterDataListCompleted As getUserMasterDataListCompletedEventHandler
        
        Public Event getUserMasterDataList2Completed As getUserMasterDataList2CompletedEventHandler
        
        Public Event getPaddockInspectorClientFileCompleted As getPaddockInspectorClientFileCompletedEventHandler
        
        Public Event getPaddockInspectorClientFileGUIDCompleted As getPaddockInspectorClientFileGUIDCompletedEventHandler
        
        Public Event getPaddockInspectorClientFileGUIDv1Completed As getPaddockInspectorClientFileGUIDv1CompletedEventHandler
        
        Public Event getPaddockInspectorClientFileGUID2Completed As getPaddockInspectorClientFileGUID2CompletedEventHandler
        
        Public Event getPaddockInspectorDeletedClientFileCompleted As getPaddockInspectorDeletedClientFileCompletedEventHandler
        
        Public Event getPaddockInspectorDeletedClientFileGUIDCompleted As getPaddockInspectorDeletedClientFileGUIDCompletedEventHandler
        
        Public Event getPaddockInspectorDeletedClientFileGUID2Completed As getPaddockInspectorDeletedClientFileGUID2CompletedEventHandler
        
        ''' <summary>
        ''' The three push variants raise three separate events. A caller waiting for a push to
        ''' finish must subscribe to the event that matches the method it called, or its handler
        ''' never fires.
        ''' </summary>
        Public Event pushPaddockInspectorDataGUID2Completed As pushPaddockInspectorDataGUID2CompletedEventHandler
        
        Public Event pushPaddockInspectorDataGUIDCompleted As pushPaddockInspectorDataGUIDCompletedEventHandler
        
        Public Event pushPaddockInspectorDataGUID3Completed As pushPaddockInspectorDataGUID3CompletedEventHandler
        
        Public Event pushPaddockInspectorDataCompleted As pushPaddockInspectorDataCompletedEventHandler
        
        Public Event pushPaddockInspectorDeletedClientFileCompleted As pushPaddockInspectorDeletedClientFileCompletedEventHandler
        
        Public Event pushPaddockInspectorDeletedClientFileGUIDCompleted As pushPaddockInspectorDeletedClientFileGUIDCompletedEventHandler
        
        Public Event pushPaddockInspectorDeletedClientFileGUID2Completed As pushPaddockInspectorDeletedClientFileGUID2CompletedEventHandler
        
        ''' <summary>
        ''' An exception thrown by a handler here does not go back to the code that began the call.
        ''' It propagates on whichever thread raised the event, through the code that raised it.
        ''' </summary>
        Public Event PASource_LoginCompleted As PASource_LoginCompletedEventHandler
        
        Public Event PASource_UploadCompleted As PASource_UploadCompletedEventHandler
        
        Public Event getAdviserIDCompleted As getAdviserIDCompletedEventHandler
        
        Public Event getContactIDCompleted As getContactIDCompletedEventHandler
        
        Public Event checkGrowingSeasonCompleted As checkGrowingSeasonCompletedEventHandler
        
        ''' <summary>
        ''' Two delegates made with AddressOf for the same method on the same object compare equal.
        ''' RemoveHandler with a fresh AddressOf expression therefore removes a handler added
        ''' earlier the same way.
        ''' </summary>
        Public Event getTablesV2Completed As getTablesV2CompletedEventHandler
        
        Public Event getTablesV2_2Completed As getTablesV2_2CompletedEventHandler
        
        ''' <summary>
        ''' RaiseEvent for this event invokes only the handlers on this event. Nothing declared here
        ''' links it to the table or synchronisation events, which a caller has to wait on
        ''' separately.
        ''' </summary>
        Public Event SetFullDownloadCompleted As SetFullDownloadCompletedEventHandler
        
        Public Event webExportV3Completed As webExportV3CompletedEventHandler
        
        Public Event webExportV4Completed As webExportV4CompletedEventHandler
        
        Public Event SavePOHeaderCompleted As SavePOHeaderCompletedEventHandler
        
        Public Event SavePODetailOverwriteCompleted As SavePODetailOverwriteCompletedEventHandler
        
        Public Event SavePODetailCompleted As SavePODetailCompletedEventHandler
        
        ''' <summary>
        ''' This event and the purchase-order save events above it are independent. Handling one
        ''' gives no signal that any other purchase-order call has finished, so a caller that needs
        ''' a save to finish before it reads must wait for the save's own event first.
        ''' </summary>
        Public Event getExistingPOsCompleted As getExistingPOsCompletedEventHandler
        
        Public Event SavePreRecommendationCompleted As SavePreRecommendationCompletedEventHandler
        
        Public Event getDeletedDataCompleted As getDeletedDataCompletedEventHandler
        
        Public Event getDeletedData2Completed As getDeletedData2CompletedEventHandler
        
        ''' <summary>
        ''' AddHandler with a lambda creates a new delegate each time, so RemoveHandler with a
        ''' second lambda of the same text removes nothing. Store the delegate in a variable if it
        ''' must be detached later.
        ''' </summary>
        Public Event MobileLoginCompleted As MobileLoginCompletedEventHandler
        
        Public Event getSynchronisationDataCompleted As getSynchronisationDataCompletedEventHandler
        
        Public Event getSynchronisationData2Completed As getSynchronisationData2CompletedEventHandler
        
        Public Event getUserID2Completed As getUserID2CompletedEventHandler
        
        Public Event getUserIDCompleted As getUserIDCompletedEventHandler
        
        ''' <summary>
        ''' A Shared method can also be attached as a handler. Unlike an instance-method handler, it
        ''' keeps no object reachable through this proxy.
        ''' </summary>
        Public Event lastCentralDBUpdateCompleted As lastCentralDBUpdateCompletedEventHandler
        
        Public Event reportMobileAppCrashCompleted As reportMobileAppCrashCompletedEventHandler
        
        Public Event SaveDocumentCompleted As SaveDocumentCompletedEventHandler
        
        Public Event getServerDateTimeCompleted As getServerDateTimeCompletedEventHandler
        
        Public Event getClientFileCreatorCompleted As getClientFileCreatorCompletedEventHandler
        
        Public Event getSynchronisationDataSYRARIXCompleted As getSynchronisationDataSYRARIXCompletedEventHandler
        
        Public Event getSynchronisationDataBPSMUTCCompleted As getSynchronisationDataBPSMUTCCompletedEventHandler
        
        Public Event getOtherUserListSYRARIXCompleted As getOtherUserListSYRARIXCompletedEventHandler
        
        Public Event getSYRARIXUsersCompleted As getSYRARIXUsersCompletedEventHandler
        
        Public Event getSYRARIXUserEmailsCompleted As getSYRARIXUserEmailsCompletedEventHandler
        
        ''' <summary>
        ''' A handler running on a thread other than the UI thread cannot touch Windows Forms
        ''' controls directly. It must go through Control.Invoke or BeginInvoke, unless the event is
        ''' raised on the UI thread.
        ''' </summary>
        Public Event BPAM_setClientFileOwnerCompleted As BPAM_setClientFileOwnerCompletedEventHandler
        
        Public Event BPAM_getRelatedUsersCompleted As BPAM_getRelatedUsersCompletedEventHandler
        
        Public Event getSYRARIXUsers2Completed As getSYRARIXUsers2CompletedEventHandler
        
        ''' <summary>
        ''' Delegates are immutable and RaiseEvent reads the invocation list once. A handler added
        ''' while this event is being raised first runs on the next raise, not the current one.
        ''' </summary>
        Public Event PushSMDesktopDataCompleted As PushSMDesktopDataCompletedEventHandler
        
        Public Event PushSMDesktopData2Completed As PushSMDesktopData2CompletedEventHandler
        
        Public Event downloadNewLabTestCompleted As downloadNewLabTestCompletedEventHandler
        
        Public Event downloadNewLabTest2Completed As downloadNewLabTest2CompletedEventHandler
        
        Public Event getUnpaidLabTestCompleted As getUnpaidLabTestCompletedEventHandler
        
        Public Event getUnpaidLabTest2Completed As getUnpaidLabTest2CompletedEventHandler
        
        ''' <summary>
        ''' Each lab-test event here is separate from its numbered twin. A handler on
        ''' payNewLabTestCompleted does not observe payNewLabTest2, and the same holds for the
        ''' download and unpaid pairs above.
        ''' </summary>
        Public Event payNewLabTestCompleted As payNewLabTestCompletedEventHandler
        
        Public Event payNewLabTest2Completed As payNewLabTest2CompletedEventHandler
        
        ''' <summary>
        ''' For the same reason, a handler removed during a raise still runs for the raise already
        ''' in progress. The removal takes effect from the next raise.
        ''' </summary>
        Public Event getSoilMateSamplerDataCompleted As getSoilMateSamplerDataCompletedEventHandler
        
        Public Event getSoilMateSamplerDataByTableCompleted As getSoilMateSamplerDataByTableCompletedEventHandler
        
        Public Event getSoilMateSamplerDataByTable2Completed As getSoilMateSamplerDataByTable2CompletedEventHandler
        
        Public Event getSoilMateSamplerRefDataCompleted As getSoilMateSamplerRefDataCompletedEventHandler
        
        Public Event getSoilMateSamplerRefData2Completed As getSoilMateSamplerRefData2CompletedEventHandler
        
        Public Event getSoilMateSamplerRefDataByTableCompleted As getSoilMateSamplerRefDataByTableCompletedEventHandler
        
        ''' <summary>
        ''' The events run from getHashGUIDCompleted to here in the same order as the callback
        ''' fields above, one per field. A field and its event can therefore be checked by position.
        ''' </summary>
        Public Event getSoilMateSamplerRefDataByTable2Completed As getSoilMateSamplerRefDataByTable2CompletedEventHandler
        
    End Class
    
End Namespace
