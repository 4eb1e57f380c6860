' Declares a table type enum that is serialized to XML, plus the completion handler delegates for
' the asynchronous calls of a System.Web.Services generated client. Each delegate takes the
' raising object and an event argument type specific to its call. A handler written for one call's
' completion therefore does not fit another call's delegate type, even when the two names differ
' only by a numbered suffix. The enum travels in XML messages, so the XML serializer writes and
' reads its member names, not its numbers.
Namespace SoilMateService

    ''' <summary>
    ''' XmlSerializer writes enum values as member names. Renaming Reference, Evaluation or FPD
    ''' therefore changes the text sent over the wire, and values coming from the other side would
    ''' fail to deserialize.
    ''' </summary>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34230"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>
    Public Enum tableTypes

        ''' <summary>
        ''' This member is zero, so it is also the value of any tableTypes variable or field that
        ''' was never assigned.
        ''' </summary>
        Reference = 0

        ''' <summary>
        ''' The numbers matter only inside the process, for example when casting: CType(1,
        ''' tableTypes) gives Evaluation.
        ''' </summary>
        Evaluation = 1

        ''' <summary>
        ''' A cast from 3 or higher still compiles and runs, but it yields a value with no named
        ''' member, which the XML serializer cannot write by name.
        ''' </summary>
        FPD = 2
    End Enum

    ''' <summary>
    ''' Each of the four getSynchronisationData handlers is a separate type. Subscribing to one
    ''' completion event needs a method whose second parameter matches that event's own argument
    ''' type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>
    Public Delegate Sub getSynchronisationDataBPSMUTCCompletedEventHandler(ByVal sender As Object, ByVal e As getSynchronisationDataBPSMUTCCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>
    Public Delegate Sub getSynchronisationDataCompletedEventHandler(ByVal sender As Object, ByVal e As getSynchronisationDataCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>
    Public Delegate Sub getSynchronisationDataGUID2CompletedEventHandler(ByVal sender As Object, ByVal e As getSynchronisationDataGUID2CompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>
    Public Delegate Sub getSynchronisationDataGUIDCompletedEventHandler(ByVal sender As Object, ByVal e As getSynchronisationDataGUIDCompletedEventArgs)

    ''' <summary>
    ''' getTablesV2 and getTablesV2_2 each have their own handler and argument types, so one handler
    ''' method written for a specific args type cannot serve both events.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>
    Public Delegate Sub getTablesV2CompletedEventHandler(ByVal sender As Object, ByVal e As getTablesV2CompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>
    Public Delegate Sub getTablesV2_2CompletedEventHandler(ByVal sender As Object, ByVal e As getTablesV2_2CompletedEventArgs)

    ''' <summary>
    ''' The getUnpaidLabTest and getUnpaidLabTest2 handlers follow the same one-type-per-call rule
    ''' as the rest of this namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>
    Public Delegate Sub getUnpaidLabTest2CompletedEventHandler(ByVal sender As Object, ByVal e As getUnpaidLabTest2CompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>
    Public Delegate Sub getUnpaidLabTestCompletedEventHandler(ByVal sender As Object, ByVal e As getUnpaidLabTestCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>
    Public Delegate Sub getUserID2CompletedEventHandler(ByVal sender As Object, ByVal e As getUserID2CompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>
    Public Delegate Sub getUserIDCompletedEventHandler(ByVal sender As Object, ByVal e As getUserIDCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>
    Public Delegate Sub getUserMasterDataList2CompletedEventHandler(ByVal sender As Object, ByVal e As getUserMasterDataList2CompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>
    Public Delegate Sub getUserMasterDataListCompletedEventHandler(ByVal sender As Object, ByVal e As getUserMasterDataListCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>
    Public Delegate Sub isClientFileProcessingCompletedEventHandler(ByVal sender As Object, ByVal e As isClientFileProcessingCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>
    Public Delegate Sub isFileNameGuidMatchingCompletedEventHandler(ByVal sender As Object, ByVal e As isFileNameGuidMatchingCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>
    Public Delegate Sub lastCentralDBUpdateCompletedEventHandler(ByVal sender As Object, ByVal e As lastCentralDBUpdateCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>
    Public Delegate Sub payNewLabTest2CompletedEventHandler(ByVal sender As Object, ByVal e As payNewLabTest2CompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>
    Public Delegate Sub payNewLabTestCompletedEventHandler(ByVal sender As Object, ByVal e As payNewLabTestCompletedEventArgs)

    ''' <summary>
    ''' The pushPaddockInspectorData handlers cover the plain call and its GUID, GUID2 and GUID3
    ''' variants, each with its own argument type. Switching a caller between variants means
    ''' changing both the event it subscribes to and its handler's parameter type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>
    Public Delegate Sub pushPaddockInspectorDataCompletedEventHandler(ByVal sender As Object, ByVal e As pushPaddockInspectorDataCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>
    Public Delegate Sub pushPaddockInspectorDataGUID2CompletedEventHandler(ByVal sender As Object, ByVal e As pushPaddockInspectorDataGUID2CompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>
    Public Delegate Sub pushPaddockInspectorDataGUID3CompletedEventHandler(ByVal sender As Object, ByVal e As pushPaddockInspectorDataGUID3CompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>
    Public Delegate Sub pushPaddockInspectorDataGUIDCompletedEventHandler(ByVal sender As Object, ByVal e As pushPaddockInspectorDataGUIDCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>
    Public Delegate Sub pushPaddockInspectorDeletedClientFileCompletedEventHandler(ByVal sender As Object, ByVal e As pushPaddockInspectorDeletedClientFileCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>
    Public Delegate Sub pushPaddockInspectorDeletedClientFileGUID2CompletedEventHandler(ByVal sender As Object, ByVal e As pushPaddockInspectorDeletedClientFileGUID2CompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>
    Public Delegate Sub pushPaddockInspectorDeletedClientFileGUIDCompletedEventHandler(ByVal sender As Object, ByVal e As pushPaddockInspectorDeletedClientFileGUIDCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>
    Public Delegate Sub pushSoilMateSamplerData2CompletedEventHandler(ByVal sender As Object, ByVal e As pushSoilMateSamplerData2CompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>
    Public Delegate Sub pushSoilMateSamplerDataCompletedEventHandler(ByVal sender As Object, ByVal e As pushSoilMateSamplerDataCompletedEventArgs)

    ''' <summary>
    ''' Like the other handlers, this one receives the sender as Object, so a handler that needs the
    ''' raising instance must cast it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>
    Public Delegate Sub reportMobileAppCrashCompletedEventHandler(ByVal sender As Object, ByVal e As reportMobileAppCrashCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>
    Public Delegate Sub webExportV3CompletedEventHandler(ByVal sender As Object, ByVal e As webExportV3CompletedEventArgs)

    ''' <summary>
    ''' webExportV3 and webExportV4 remain two handler types. Moving a caller from one to the other
    ''' means changing the handler's parameter from one args type to the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>
    Public Delegate Sub webExportV4CompletedEventHandler(ByVal sender As Object, ByVal e As webExportV4CompletedEventArgs)

End Namespace
