' Client-side SOAP proxy methods that send requests to a remote web service and return its answers
' as .NET values. Each remote operation is offered in three calling styles: a blocking call
' through Invoke, a Begin/End pair built on IAsyncResult, and an event-based pair of Async
' overloads that ends in a Completed event. The event-based path lazily stores one completion
' delegate per operation in a field, hands it to InvokeAsync, and that delegate wraps the
' framework's InvokeCompletedEventArgs into an operation-specific event argument before raising
' the event. Every style for one operation must send the same method name and the same argument
' order, because the base protocol class matches the object array against the attributed method's
' signature.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SoilMateService
    
    Partial Public Class SoilMateService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The attribute sets the SOAPAction header and the request and response namespaces.
        ''' Literal and Wrapped mean the body holds one getClientFileCreator element whose children
        ''' are the parameters in declaration order. IsNullable on the return lets a nil response
        ''' element come back as Nothing instead of failing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getClientFileCreator", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getClientFileCreator(ByVal ClientFileName As String, ByVal ClientFileNameGUID As String) As <System.Xml.Serialization.XmlElementAttribute([IsNullable]:=true)> System.Nullable(Of Integer)
            ' Invoke blocks until the response arrives. It looks up this method by the name given,
            ' serializes the array positionally against its parameters, and turns a SOAP fault
            ' into an exception.
            Dim results() As Object = Me.Invoke("getClientFileCreator", New Object() {ClientFileName, ClientFileNameGUID})
            ' Slot 0 of the results holds the return value; any out parameters would follow it. A
            ' nil element yields an empty Nullable, so callers must check HasValue before reading
            ' the integer.
            Return CType(results(0),System.Nullable(Of Integer))
        End Function
        
        ''' <summary>
        ''' Starts the same request without blocking. The callback runs when the response arrives,
        ''' and asyncState travels on the returned IAsyncResult for the caller's own use.
        ''' </summary>
        Public Function BegingetClientFileCreator(ByVal ClientFileName As String, ByVal ClientFileNameGUID As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getClientFileCreator", New Object() {ClientFileName, ClientFileNameGUID}, callback, asyncState)
        End Function
        
        Public Function EndgetClientFileCreator(ByVal asyncResult As System.IAsyncResult) As System.Nullable(Of Integer)
            ' EndInvoke waits if the call is still running and rethrows any error the request met.
            ' It needs the IAsyncResult from the matching Begin call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Nullable(Of Integer))
        End Function
        
        ''' <summary>
        ''' Passing Nothing as userState means the caller cannot tell this call apart from others
        ''' when the Completed event fires.
        ''' </summary>
        Public Overloads Sub getClientFileCreatorAsync(ByVal ClientFileName As String, ByVal ClientFileNameGUID As String)
            Me.getClientFileCreatorAsync(ClientFileName, ClientFileNameGUID, Nothing)
        End Sub
        
        Public Overloads Sub getClientFileCreatorAsync(ByVal ClientFileName As String, ByVal ClientFileNameGUID As String, ByVal userState As Object)
            ' The delegate is built on first use and then kept in the field, so later calls reuse
            ' one instance instead of allocating a new one each time.
            If (Me.getClientFileCreatorOperationCompleted Is Nothing) Then
                Me.getClientFileCreatorOperationCompleted = AddressOf Me.OngetClientFileCreatorOperationCompleted
            End If
            ' InvokeAsync returns at once. When the call finishes, the delegate runs through the
            ' synchronization context captured here, so a UI caller gets the event on its own
            ' thread. A non-Nothing userState marks the call and can be passed to CancelAsync.
            Me.InvokeAsync("getClientFileCreator", New Object() {ClientFileName, ClientFileNameGUID}, Me.getClientFileCreatorOperationCompleted, userState)
        End Sub
        
        Private Sub OngetClientFileCreatorOperationCompleted(ByVal arg As Object)
            ' The Event suffix names the backing field Visual Basic generates for the declared
            ' event. Checking it first skips building event arguments when no handler is attached.
            If (Not (Me.getClientFileCreatorCompletedEvent) Is Nothing) Then
                ' InvokeAsync always hands its completion callback an InvokeCompletedEventArgs, so
                ' this cast matches what the base class supplies.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole Results array, the error, the cancelled flag and the caller's
                ' userState are forwarded, so a handler sees the same outcome the blocking call
                ' would have returned or thrown.
                RaiseEvent getClientFileCreatorCompleted(Me, New getClientFileCreatorCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Both Date parameters are written as xs:dateTime elements, and the base64Binary return
        ''' type means the reply carries the bytes as base64 text that the serializer decodes.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getSynchronisationDataSYRARIX", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getSynchronisationDataSYRARIX(ByVal email As String, ByVal FromDate As Date, ByVal ToDate As Date) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' FromDate is sent before ToDate. Both have the same type, so swapping them would
            ' still compile but send a reversed range.
            Dim results() As Object = Me.Invoke("getSynchronisationDataSYRARIX", New Object() {email, FromDate, ToDate})
            ' The decoded byte array is returned as is. Its layout is defined by the server, and
            ' this code does not inspect it.
            Return CType(results(0),Byte())
        End Function
        
        ''' <summary>
        ''' Arguments go out in the same three positions as in the blocking call. Only callback and
        ''' asyncState are extra.
        ''' </summary>
        Public Function BegingetSynchronisationDataSYRARIX(ByVal email As String, ByVal FromDate As Date, ByVal ToDate As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getSynchronisationDataSYRARIX", New Object() {email, FromDate, ToDate}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Reads slot 0 from the finished call. Errors from the request surface here rather than in
        ''' the callback.
        ''' </summary>
        Public Function EndgetSynchronisationDataSYRARIX(ByVal asyncResult As System.IAsyncResult) As Byte()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Byte())
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState, so this call cannot be singled out by CancelAsync.
        ''' </summary>
        Public Overloads Sub getSynchronisationDataSYRARIXAsync(ByVal email As String, ByVal FromDate As Date, ByVal ToDate As Date)
            Me.getSynchronisationDataSYRARIXAsync(email, FromDate, ToDate, Nothing)
        End Sub
        
        ''' <summary>
        ''' Calls started here report through getSynchronisationDataSYRARIXCompleted, with the byte
        ''' array as the result.
        ''' </summary>
        Public Overloads Sub getSynchronisationDataSYRARIXAsync(ByVal email As String, ByVal FromDate As Date, ByVal ToDate As Date, ByVal userState As Object)
            ' Stores the completion delegate once for this operation's event path and reuses it on
            ' later calls.
            If (Me.getSynchronisationDataSYRARIXOperationCompleted Is Nothing) Then
                Me.getSynchronisationDataSYRARIXOperationCompleted = AddressOf Me.OngetSynchronisationDataSYRARIXOperationCompleted
            End If
            ' The same argument array as the blocking call is sent. The result arrives later
            ' through the completion method below.
            Me.InvokeAsync("getSynchronisationDataSYRARIX", New Object() {email, FromDate, ToDate}, Me.getSynchronisationDataSYRARIXOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs on the captured synchronization context after the request ends, whether it
        ''' succeeded, failed or was cancelled.
        ''' </summary>
        Private Sub OngetSynchronisationDataSYRARIXOperationCompleted(ByVal arg As Object)
            If (Not (Me.getSynchronisationDataSYRARIXCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The error and cancelled state travel inside the event arguments rather than
                ' being thrown, so handlers must check them before using the result.
                RaiseEvent getSynchronisationDataSYRARIXCompleted(Me, New getSynchronisationDataSYRARIXCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The single Date is sent as xs:dateTime. How its zone is written depends on the value's
        ''' Kind, so a Utc value and a Local value with the same clock time can reach the server as
        ''' different instants.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getSynchronisationDataBPSMUTC", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getSynchronisationDataBPSMUTC(ByVal email As String, ByVal lastUTCDownloadDate As Date) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' Only email and one date are sent. The server alone decides which data is newer than
            ' that date.
            Dim results() As Object = Me.Invoke("getSynchronisationDataBPSMUTC", New Object() {email, lastUTCDownloadDate})
            ' Slot 0 holds the base64-decoded bytes from the response element.
            Return CType(results(0),Byte())
        End Function
        
        ''' <summary>
        ''' The arguments match the blocking call in order. asyncState is kept on the returned
        ''' IAsyncResult.
        ''' </summary>
        Public Function BegingetSynchronisationDataBPSMUTC(ByVal email As String, ByVal lastUTCDownloadDate As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getSynchronisationDataBPSMUTC", New Object() {email, lastUTCDownloadDate}, callback, asyncState)
        End Function
        
        Public Function EndgetSynchronisationDataBPSMUTC(ByVal asyncResult As System.IAsyncResult) As Byte()
            ' Blocks until the call is complete and rethrows a fault or transport error raised
            ' during the request.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Byte())
        End Function
        
        ''' <summary>
        ''' Starts the event-based call with no userState.
        ''' </summary>
        Public Overloads Sub getSynchronisationDataBPSMUTCAsync(ByVal email As String, ByVal lastUTCDownloadDate As Date)
            Me.getSynchronisationDataBPSMUTCAsync(email, lastUTCDownloadDate, Nothing)
        End Sub
        
        Public Overloads Sub getSynchronisationDataBPSMUTCAsync(ByVal email As String, ByVal lastUTCDownloadDate As Date, ByVal userState As Object)
            ' Lazily creates the completion delegate for this operation, once per proxy instance.
            If (Me.getSynchronisationDataBPSMUTCOperationCompleted Is Nothing) Then
                Me.getSynchronisationDataBPSMUTCOperationCompleted = AddressOf Me.OngetSynchronisationDataBPSMUTCOperationCompleted
            End If
            ' Queues the request and returns at once. Completion is reported only through the
            ' Completed event.
            Me.InvokeAsync("getSynchronisationDataBPSMUTC", New Object() {email, lastUTCDownloadDate}, Me.getSynchronisationDataBPSMUTCOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the framework's completion arguments and turns them into the typed event for
        ''' this operation.
        ''' </summary>
        Private Sub OngetSynchronisationDataBPSMUTCOperationCompleted(ByVal arg As Object)
            If (Not (Me.getSynchronisationDataBPSMUTCCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied into the event, so a handler
                ' can match the result to the call it started.
                RaiseEvent getSynchronisationDataBPSMUTCCompleted(Me, New getSynchronisationDataBPSMUTCCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The string array return maps to a wrapper element in the response whose string children
        ''' become the array entries in document order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getOtherUserListSYRARIX", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getOtherUserListSYRARIX(ByVal email As String) As String()
            ' Sends the one e-mail element and waits for the reply.
            Dim results() As Object = Me.Invoke("getOtherUserListSYRARIX", New Object() {email})
            ' A reference cast of slot 0. The array comes straight from deserialization.
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Non-blocking form of the same single-argument request.
        ''' </summary>
        Public Function BegingetOtherUserListSYRARIX(ByVal email As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getOtherUserListSYRARIX", New Object() {email}, callback, asyncState)
        End Function
        
        Public Function EndgetOtherUserListSYRARIX(ByVal asyncResult As System.IAsyncResult) As String()
            ' Rethrows any failure from the request, and otherwise returns the deserialized array
            ' from slot 0.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Starts the call with Nothing as userState.
        ''' </summary>
        Public Overloads Sub getOtherUserListSYRARIXAsync(ByVal email As String)
            Me.getOtherUserListSYRARIXAsync(email, Nothing)
        End Sub
        
        Public Overloads Sub getOtherUserListSYRARIXAsync(ByVal email As String, ByVal userState As Object)
            ' Builds the shared completion delegate only the first time this operation runs
            ' asynchronously.
            If (Me.getOtherUserListSYRARIXOperationCompleted Is Nothing) Then
                Me.getOtherUserListSYRARIXOperationCompleted = AddressOf Me.OngetOtherUserListSYRARIXOperationCompleted
            End If
            ' Completion is posted back through the captured synchronization context, not returned
            ' from this call.
            Me.InvokeAsync("getOtherUserListSYRARIX", New Object() {email}, Me.getOtherUserListSYRARIXOperationCompleted, userState)
        End Sub
        
        Private Sub OngetOtherUserListSYRARIXOperationCompleted(ByVal arg As Object)
            ' Skips all work when no handler is subscribed to the Completed event.
            If (Not (Me.getOtherUserListSYRARIXCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed event argument receives the raw Results array, which holds the string
                ' array in slot 0.
                RaiseEvent getOtherUserListSYRARIXCompleted(Me, New getOtherUserListSYRARIXCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns identifiers as integers. getSYRARIXUserEmails takes the same e-mail argument but
        ''' returns strings.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getSYRARIXUsers", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getSYRARIXUsers(ByVal email As String) As Integer()
            ' Invoke matches this name to the attributed method above and sends the e-mail as its
            ' only child element.
            Dim results() As Object = Me.Invoke("getSYRARIXUsers", New Object() {email})
            ' Slot 0 is deserialized into an Integer array, so any non-integer element text in the
            ' response fails during deserialization rather than here.
            Return CType(results(0),Integer())
        End Function
        
        ''' <summary>
        ''' The Begin form sends the same one-element argument array.
        ''' </summary>
        Public Function BegingetSYRARIXUsers(ByVal email As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getSYRARIXUsers", New Object() {email}, callback, asyncState)
        End Function
        
        Public Function EndgetSYRARIXUsers(ByVal asyncResult As System.IAsyncResult) As Integer()
            ' Waits for and finishes the call, surfacing any fault as an exception.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer())
        End Function
        
        ''' <summary>
        ''' Uses Nothing as userState, so concurrent calls of this overload cannot be told apart in
        ''' the handler.
        ''' </summary>
        Public Overloads Sub getSYRARIXUsersAsync(ByVal email As String)
            Me.getSYRARIXUsersAsync(email, Nothing)
        End Sub
        
        Public Overloads Sub getSYRARIXUsersAsync(ByVal email As String, ByVal userState As Object)
            ' Reuses one completion delegate per proxy instance across all asynchronous calls of
            ' this operation.
            If (Me.getSYRARIXUsersOperationCompleted Is Nothing) Then
                Me.getSYRARIXUsersOperationCompleted = AddressOf Me.OngetSYRARIXUsersOperationCompleted
            End If
            ' Returns immediately. The result comes through the Completed event on the captured
            ' context.
            Me.InvokeAsync("getSYRARIXUsers", New Object() {email}, Me.getSYRARIXUsersOperationCompleted, userState)
        End Sub
        
        Private Sub OngetSYRARIXUsersOperationCompleted(ByVal arg As Object)
            ' Uses the generated event backing field to see whether anyone is listening.
            If (Not (Me.getSYRARIXUsersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the completed call's outcome unchanged into the typed event arguments.
                RaiseEvent getSYRARIXUsersCompleted(Me, New getSYRARIXUsersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This has the same request shape as getSYRARIXUsers, one e-mail element, but a different
        ''' SOAPAction, so the server treats it as a separate operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getSYRARIXUserEmails", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getSYRARIXUserEmails(ByVal email As String) As String()
            ' The operation name here must stay in step with the attribute's action, since Invoke
            ' finds the method by this string.
            Dim results() As Object = Me.Invoke("getSYRARIXUserEmails", New Object() {email})
            ' Slot 0 holds the string array built from the response's child elements.
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Non-blocking send of the single e-mail argument.
        ''' </summary>
        Public Function BegingetSYRARIXUserEmails(ByVal email As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getSYRARIXUserEmails", New Object() {email}, callback, asyncState)
        End Function
        
        Public Function EndgetSYRARIXUserEmails(ByVal asyncResult As System.IAsyncResult) As String()
            ' Finishes the call and rethrows any error raised during it.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Forwards with no userState.
        ''' </summary>
        Public Overloads Sub getSYRARIXUserEmailsAsync(ByVal email As String)
            Me.getSYRARIXUserEmailsAsync(email, Nothing)
        End Sub
        
        Public Overloads Sub getSYRARIXUserEmailsAsync(ByVal email As String, ByVal userState As Object)
            ' Creates the completion delegate lazily and keeps it for reuse.
            If (Me.getSYRARIXUserEmailsOperationCompleted Is Nothing) Then
                Me.getSYRARIXUserEmailsOperationCompleted = AddressOf Me.OngetSYRARIXUserEmailsOperationCompleted
            End If
            ' Queues the request. The Completed event reports the result or error later.
            Me.InvokeAsync("getSYRARIXUserEmails", New Object() {email}, Me.getSYRARIXUserEmailsOperationCompleted, userState)
        End Sub
        
        Private Sub OngetSYRARIXUserEmailsOperationCompleted(ByVal arg As Object)
            ' Skips building event arguments when there are no subscribers.
            If (Not (Me.getSYRARIXUserEmailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The error and cancelled flag are passed along rather than thrown, so the handler
                ' decides how to react.
                RaiseEvent getSYRARIXUserEmailsCompleted(Me, New getSYRARIXUserEmailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' All seven parameters are strings sent as separate elements in the order declared,
        ''' including the password, which travels in the SOAP body. The XmlNode return hands back
        ''' the raw response XML, leaving its structure for the caller to read.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BPAM_setClientFileOwner", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BPAM_setClientFileOwner(ByVal clientFileName As String, ByVal clientFileGUID As String, ByVal ownerUserID As String, ByVal ownerEmail As String, ByVal requestorUserID As String, ByVal requestorEMail As String, ByVal password As String) As System.Xml.XmlNode
            ' Argument order is the only thing tying each value to its element. Because all seven
            ' are strings, a reordering here would compile and silently send owner values in
            ' requestor slots.
            Dim results() As Object = Me.Invoke("BPAM_setClientFileOwner", New Object() {clientFileName, clientFileGUID, ownerUserID, ownerEmail, requestorUserID, requestorEMail, password})
            ' Slot 0 is the response content as an XmlNode. Its shape is not checked here.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' The same seven strings in the same order, plus callback and asyncState.
        ''' </summary>
        Public Function BeginBPAM_setClientFileOwner(ByVal clientFileName As String, ByVal clientFileGUID As String, ByVal ownerUserID As String, ByVal ownerEmail As String, ByVal requestorUserID As String, ByVal requestorEMail As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("BPAM_setClientFileOwner", New Object() {clientFileName, clientFileGUID, ownerUserID, ownerEmail, requestorUserID, requestorEMail, password}, callback, asyncState)
        End Function
        
        Public Function EndBPAM_setClientFileOwner(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Returns the raw node once the call completes, or rethrows its error.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Forwards all seven strings with Nothing as userState.
        ''' </summary>
        Public Overloads Sub BPAM_setClientFileOwnerAsync(ByVal clientFileName As String, ByVal clientFileGUID As String, ByVal ownerUserID As String, ByVal ownerEmail As String, ByVal requestorUserID As String, ByVal requestorEMail As String, ByVal password As String)
            Me.BPAM_setClientFileOwnerAsync(clientFileName, clientFileGUID, ownerUserID, ownerEmail, requestorUserID, requestorEMail, password, Nothing)
        End Sub
        
        Public Overloads Sub BPAM_setClientFileOwnerAsync(ByVal clientFileName As String, ByVal clientFileGUID As String, ByVal ownerUserID As String, ByVal ownerEmail As String, ByVal requestorUserID As String, ByVal requestorEMail As String, ByVal password As String, ByVal userState As Object)
            ' One completion delegate per proxy instance, created on the first asynchronous call.
            If (Me.BPAM_setClientFileOwnerOperationCompleted Is Nothing) Then
                Me.BPAM_setClientFileOwnerOperationCompleted = AddressOf Me.OnBPAM_setClientFileOwnerOperationCompleted
            End If
            ' The argument array must match the blocking call's order exactly, because the same
            ' attributed method describes both.
            Me.InvokeAsync("BPAM_setClientFileOwner", New Object() {clientFileName, clientFileGUID, ownerUserID, ownerEmail, requestorUserID, requestorEMail, password}, Me.BPAM_setClientFileOwnerOperationCompleted, userState)
        End Sub
        
        Private Sub OnBPAM_setClientFileOwnerOperationCompleted(ByVal arg As Object)
            ' Raises nothing and builds no arguments when no handler is attached.
            If (Not (Me.BPAM_setClientFileOwnerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler receives the raw node inside the Results array along with the error
                ' and cancelled state.
                RaiseEvent BPAM_setClientFileOwnerCompleted(Me, New BPAM_setClientFileOwnerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Three strings are sent as separate elements, with the password among them, and the
        ''' response is returned as an untyped XmlNode.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BPAM_getRelatedUsers", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BPAM_getRelatedUsers(ByVal email As String, ByVal BOSUserID As String, ByVal password As String) As System.Xml.XmlNode
            ' The order is email, BOSUserID, password, matching the parameter list the attribute
            ' describes.
            Dim results() As Object = Me.Invoke("BPAM_getRelatedUsers", New Object() {email, BOSUserID, password})
            ' The caller gets the response XML unchanged and must navigate it itself.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Begin form with the same three strings in the same order.
        ''' </summary>
        Public Function BeginBPAM_getRelatedUsers(ByVal email As String, ByVal BOSUserID As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("BPAM_getRelatedUsers", New Object() {email, BOSUserID, password}, callback, asyncState)
        End Function
        
        Public Function EndBPAM_getRelatedUsers(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            ' Completes the call and returns slot 0, or rethrows the failure.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Starts the event-based call without a userState.
        ''' </summary>
        Public Overloads Sub BPAM_getRelatedUsersAsync(ByVal email As String, ByVal BOSUserID As String, ByVal password As String)
            Me.BPAM_getRelatedUsersAsync(email, BOSUserID, password, Nothing)
        End Sub
        
        Public Overloads Sub BPAM_getRelatedUsersAsync(ByVal email As String, ByVal BOSUserID As String, ByVal password As String, ByVal userState As Object)
            ' Stores the completion delegate on first use for reuse by later calls.
            If (Me.BPAM_getRelatedUsersOperationCompleted Is Nothing) Then
                Me.BPAM_getRelatedUsersOperationCompleted = AddressOf Me.OnBPAM_getRelatedUsersOperationCompleted
            End If
            ' Returns at once. The outcome is delivered through the Completed event.
            Me.InvokeAsync("BPAM_getRelatedUsers", New Object() {email, BOSUserID, password}, Me.BPAM_getRelatedUsersOperationCompleted, userState)
        End Sub
        
        Private Sub OnBPAM_getRelatedUsersOperationCompleted(ByVal arg As Object)
            ' Checks the event's backing field before doing any work.
            If (Not (Me.BPAM_getRelatedUsersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the completed call's results, error, cancelled flag and userState for the
                ' typed event.
                RaiseEvent BPAM_getRelatedUsersCompleted(Me, New BPAM_getRelatedUsersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This takes the same e-mail as getSYRARIXUsers, plus a username and password, each sent as
        ''' its own element. The result type is the same, so the returned IDs are read the same way.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getSYRARIXUsers2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getSYRARIXUsers2(ByVal email As String, ByVal username As String, ByVal password As String) As Integer()
            ' The order is email, then username, then password. All three are strings, so position
            ' alone decides which element each becomes.
            Dim results() As Object = Me.Invoke("getSYRARIXUsers2", New Object() {email, username, password})
            ' Slot 0 is deserialized as an Integer array, just as for the single-argument form.
            Return CType(results(0),Integer())
        End Function
        
        ''' <summary>
        ''' Same three arguments as the blocking form, plus callback and state.
        ''' </summary>
        Public Function BegingetSYRARIXUsers2(ByVal email As String, ByVal username As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getSYRARIXUsers2", New Object() {email, username, password}, callback, asyncState)
        End Function
        
        Public Function EndgetSYRARIXUsers2(ByVal asyncResult As System.IAsyncResult) As Integer()
            ' Waits for completion and surfaces any error raised during the call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer())
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub getSYRARIXUsers2Async(ByVal email As String, ByVal username As String, ByVal password As String)
            Me.getSYRARIXUsers2Async(email, username, password, Nothing)
        End Sub
        
        Public Overloads Sub getSYRARIXUsers2Async(ByVal email As String, ByVal username As String, ByVal password As String, ByVal userState As Object)
            ' Lazily creates the completion delegate for this operation.
            If (Me.getSYRARIXUsers2OperationCompleted Is Nothing) Then
                Me.getSYRARIXUsers2OperationCompleted = AddressOf Me.OngetSYRARIXUsers2OperationCompleted
            End If
            ' Queues the request. The result comes back through the Completed event.
            Me.InvokeAsync("getSYRARIXUsers2", New Object() {email, username, password}, Me.getSYRARIXUsers2OperationCompleted, userState)
        End Sub
        
        Private Sub OngetSYRARIXUsers2OperationCompleted(ByVal arg As Object)
            ' Does nothing when no handler is subscribed.
            If (Not (Me.getSYRARIXUsers2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the raw completion data into the typed event arguments.
                RaiseEvent getSYRARIXUsers2Completed(Me, New getSYRARIXUsers2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The base64Binary attribute on the parameter makes the bytes travel as base64 text, which
        ''' is about four characters for every three bytes. A 3,000-byte document, for example,
        ''' becomes 4,000 characters in the request body. The server's reply is a single string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/PushSMDesktopData", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PushSMDesktopData(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal docbinaryarray() As Byte, ByVal docname As String) As String
            ' The byte array goes first and the document name second, matching the parameter
            ' order.
            Dim results() As Object = Me.Invoke("PushSMDesktopData", New Object() {docbinaryarray, docname})
            ' Slot 0 holds the reply string. Its meaning is defined by the server.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Begin form of the upload. The array is serialized when the request is written, not here.
        ''' </summary>
        Public Function BeginPushSMDesktopData(ByVal docbinaryarray() As Byte, ByVal docname As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("PushSMDesktopData", New Object() {docbinaryarray, docname}, callback, asyncState)
        End Function
        
        Public Function EndPushSMDesktopData(ByVal asyncResult As System.IAsyncResult) As String
            ' Returns the server's string, or rethrows if the upload failed.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Starts the upload with no userState.
        ''' </summary>
        Public Overloads Sub PushSMDesktopDataAsync(ByVal docbinaryarray() As Byte, ByVal docname As String)
            Me.PushSMDesktopDataAsync(docbinaryarray, docname, Nothing)
        End Sub
        
        Public Overloads Sub PushSMDesktopDataAsync(ByVal docbinaryarray() As Byte, ByVal docname As String, ByVal userState As Object)
            ' One completion delegate per proxy instance, created on first use.
            If (Me.PushSMDesktopDataOperationCompleted Is Nothing) Then
                Me.PushSMDesktopDataOperationCompleted = AddressOf Me.OnPushSMDesktopDataOperationCompleted
            End If
            ' Returns before the upload finishes. Completion is reported through the Completed
            ' event.
            Me.InvokeAsync("PushSMDesktopData", New Object() {docbinaryarray, docname}, Me.PushSMDesktopDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnPushSMDesktopDataOperationCompleted(ByVal arg As Object)
            ' Skips building event arguments if nothing is listening.
            If (Not (Me.PushSMDesktopDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the outcome, including any error, to subscribers.
                RaiseEvent PushSMDesktopDataCompleted(Me, New PushSMDesktopDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same base64 upload as PushSMDesktopData, with username and password sent as two more
        ''' string elements after the document name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/PushSMDesktopData2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PushSMDesktopData2(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal docbinaryarray() As Byte, ByVal docname As String, ByVal username As String, ByVal password As String) As String
            ' The order is bytes, name, username, password. The three strings would compile in any
            ' order, so this order must match the parameter list.
            Dim results() As Object = Me.Invoke("PushSMDesktopData2", New Object() {docbinaryarray, docname, username, password})
            ' Slot 0 holds the string reply.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Begin form with the same four arguments in the same order.
        ''' </summary>
        Public Function BeginPushSMDesktopData2(ByVal docbinaryarray() As Byte, ByVal docname As String, ByVal username As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("PushSMDesktopData2", New Object() {docbinaryarray, docname, username, password}, callback, asyncState)
        End Function
        
        Public Function EndPushSMDesktopData2(ByVal asyncResult As System.IAsyncResult) As String
            ' Completes the upload and returns the reply, or rethrows the error.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Starts the event-based upload with Nothing as userState.
        ''' </summary>
        Public Overloads Sub PushSMDesktopData2Async(ByVal docbinaryarray() As Byte, ByVal docname As String, ByVal username As String, ByVal password As String)
            Me.PushSMDesktopData2Async(docbinaryarray, docname, username, password, Nothing)
        End Sub
        
        Public Overloads Sub PushSMDesktopData2Async(ByVal docbinaryarray() As Byte, ByVal docname As String, ByVal username As String, ByVal password As String, ByVal userState As Object)
            ' Lazily creates and keeps the completion delegate.
            If (Me.PushSMDesktopData2OperationCompleted Is Nothing) Then
                Me.PushSMDesktopData2OperationCompleted = AddressOf Me.OnPushSMDesktopData2OperationCompleted
            End If
            ' Queues the upload. The result arrives through the Completed event on the captured
            ' context.
            Me.InvokeAsync("PushSMDesktopData2", New Object() {docbinaryarray, docname, username, password}, Me.PushSMDesktopData2OperationCompleted, userState)
        End Sub
        
        Private Sub OnPushSMDesktopData2OperationCompleted(ByVal arg As Object)
            ' Only builds and raises the event when a handler exists.
            If (Not (Me.PushSMDesktopData2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps results, error, cancelled state and userState into the typed event
                ' arguments.
                RaiseEvent PushSMDesktopData2Completed(Me, New PushSMDesktopData2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The response element is deserialized into a PaidLabTestsData object, so its fields
        ''' follow whatever that type's serialization mapping defines.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/downloadNewLabTest", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function downloadNewLabTest(ByVal strEmail As String) As PaidLabTestsData
            ' Sends only the e-mail string and blocks until the reply arrives.
            Dim results() As Object = Me.Invoke("downloadNewLabTest", New Object() {strEmail})
            ' Slot 0 holds the deserialized PaidLabTestsData instance.
            Return CType(results(0),PaidLabTestsData)
        End Function
        
        ''' <summary>
        ''' Non-blocking form of the same single-argument request.
        ''' </summary>
        Public Function BegindownloadNewLabTest(ByVal strEmail As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("downloadNewLabTest", New Object() {strEmail}, callback, asyncState)
        End Function
        
        Public Function EnddownloadNewLabTest(ByVal asyncResult As System.IAsyncResult) As PaidLabTestsData
            ' Finishes the call and rethrows any error raised during it.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),PaidLabTestsData)
        End Function
        
        ''' <summary>
        ''' Forwards with no userState.
        ''' </summary>
        Public Overloads Sub downloadNewLabTestAsync(ByVal strEmail As String)
            Me.downloadNewLabTestAsync(strEmail, Nothing)
        End Sub
        
        Public Overloads Sub downloadNewLabTestAsync(ByVal strEmail As String, ByVal userState As Object)
            ' Creates the completion delegate once and reuses it.
            If (Me.downloadNewLabTestOperationCompleted Is Nothing) Then
                Me.downloadNewLabTestOperationCompleted = AddressOf Me.OndownloadNewLabTestOperationCompleted
            End If
            ' Returns immediately. The result is reported by the Completed event.
            Me.InvokeAsync("downloadNewLabTest", New Object() {strEmail}, Me.downloadNewLabTestOperationCompleted, userState)
        End Sub
        
        Private Sub OndownloadNewLabTestOperationCompleted(ByVal arg As Object)
            ' Skips raising when no handler is attached.
            If (Not (Me.downloadNewLabTestCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the completion data, including the deserialized result in Results, to
                ' subscribers.
                RaiseEvent downloadNewLabTestCompleted(Me, New downloadNewLabTestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Like downloadNewLabTest, but with username and password added as separate elements, and
        ''' the same PaidLabTestsData result type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/downloadNewLabTest2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function downloadNewLabTest2(ByVal strEmail As String, ByVal username As String, ByVal password As String) As PaidLabTestsData
            ' The order is strEmail, username, password. All are strings, so only position maps
            ' them to the right elements.
            Dim results() As Object = Me.Invoke("downloadNewLabTest2", New Object() {strEmail, username, password})
            ' Slot 0 is the deserialized PaidLabTestsData.
            Return CType(results(0),PaidLabTestsData)
        End Function
        
        ''' <summary>
        ''' Begin form with the same three strings in the same order.
        ''' </summary>
        Public Function BegindownloadNewLabTest2(ByVal strEmail As String, ByVal username As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("downloadNewLabTest2", New Object() {strEmail, username, password}, callback, asyncState)
        End Function
        
        Public Function EnddownloadNewLabTest2(ByVal asyncResult As System.IAsyncResult) As PaidLabTestsData
            ' Waits for completion and rethrows a fault or transport error raised during the call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Returns the deserialized result from slot 0 of the finished call.
            Return CType(results(0),PaidLabTestsData)
        End Function
        
    End Class
    
End Namespace
