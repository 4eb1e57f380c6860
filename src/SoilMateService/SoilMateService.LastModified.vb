' Client-side SOAP proxy members that call remote operations returning client data as bytes,
' data-list timestamps as strings, and client file names. Each operation is offered in up to three
' calling styles, all built on the base class's transport: a blocking call through Invoke, a
' Begin/End pair over BeginInvoke and EndInvoke, and an event-based pair of Async overloads over
' InvokeAsync. In the event style, the Async method stores a completion delegate in a
' per-operation field the first time it runs. That delegate points at a private
' On...OperationCompleted handler, which wraps the framework's InvokeCompletedEventArgs in
' operation-specific args and raises the matching Completed event. In every style the argument
' array must follow the declared parameter order, and element 0 of the returned object array is
' the operation's return value.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SoilMateService
    
    Partial Public Class SoilMateService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Function EndBPAM_getClientData(ByVal asyncResult As System.IAsyncResult) As Byte()
            ' EndInvoke blocks until the request started by the matching Begin call has finished.
            ' It rethrows any transport error or SOAP fault here rather than in the callback. The
            ' IAsyncResult passed in must come from a Begin call for this same operation.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Element 0 holds the return value, and this operation has no out or ByRef values
            ' after it. A Nothing reply gives Nothing. A result of another type makes the cast
            ' throw InvalidCastException, for example when the IAsyncResult came from a call that
            ' returns a string.
            Return CType(results(0),Byte())
        End Function
        
        '''<remarks/>
        Public Overloads Sub BPAM_getClientDataAsync(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal myFromDate As String)
            ' Forwarding Nothing as userState means handlers cannot use UserState to tell calls
            ' apart. Use the longer overload with a distinct state object when several calls may
            ' be in flight at once.
            Me.BPAM_getClientDataAsync(myUserID, clientFileName, myFromDate, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub BPAM_getClientDataAsync(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal myFromDate As String, ByVal userState As Object)
            ' The completion delegate is created only on the first event-based call and then kept
            ' in the field. Every later call on this proxy instance reuses that one delegate.
            If (Me.BPAM_getClientDataOperationCompleted Is Nothing) Then
                Me.BPAM_getClientDataOperationCompleted = AddressOf Me.OnBPAM_getClientDataOperationCompleted
            End If
            ' InvokeAsync returns at once. The stored delegate runs later with an
            ' InvokeCompletedEventArgs, and userState is carried through unchanged so it can be
            ' handed back in the Completed event.
            Me.InvokeAsync("BPAM_getClientData", New Object() {myUserID, clientFileName, myFromDate}, Me.BPAM_getClientDataOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Serves as the callback passed to InvokeAsync, so it runs once per finished event-based
        ''' call. Its arg is the InvokeCompletedEventArgs built by the base class.
        ''' </summary>
        Private Sub OnBPAM_getClientDataOperationCompleted(ByVal arg As Object)
            ' The hidden Event backing field is Nothing while no handler is attached. In that case
            ' the outcome of the call, including any error or cancellation, is dropped without
            ' notice.
            If (Not (Me.BPAM_getClientDataCompletedEvent) Is Nothing) Then
                ' The cast to InvokeCompletedEventArgs cannot be skipped: the callback signature
                ' only hands over an Object, and the typed view is needed to read Results, Error
                ' and Cancelled.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Failures are not thrown at this point. They travel in Error, next to Cancelled
                ' and UserState, for the handler to inspect, and the raw Results array is passed
                ' on for the typed args to read.
                RaiseEvent BPAM_getClientDataCompleted(Me, New BPAM_getClientDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BPAM_getClientDataListLastModifiedByEMail", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BPAM_getClientDataListLastModifiedByEMail(ByVal myEmailAddress As String) As String
            ' The string must equal this method's name, because the base class looks up the SOAP
            ' action, namespaces and Wrapped, Literal style from the attribute on the method of
            ' that name. The call blocks until the reply arrives and throws on a fault.
            Dim results() As Object = Me.Invoke("BPAM_getClientDataListLastModifiedByEMail", New Object() {myEmailAddress})
            ' The reply is a single string. A Nothing result passes through as Nothing, so callers
            ' must handle a missing value themselves.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginBPAM_getClientDataListLastModifiedByEMail(ByVal myEmailAddress As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the same request without blocking. The callback runs when the call completes,
            ' and asyncState comes back as AsyncState on the returned IAsyncResult, which must
            ' later be handed to the End method.
            Return Me.BeginInvoke("BPAM_getClientDataListLastModifiedByEMail", New Object() {myEmailAddress}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndBPAM_getClientDataListLastModifiedByEMail(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Casts element 0 to String. This cast throws if the IAsyncResult belonged to an
            ' operation that returns bytes.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub BPAM_getClientDataListLastModifiedByEMailAsync(ByVal myEmailAddress As String)
            ' Delegates to the two-argument overload with no user state, so all calls made through
            ' this overload report the same Nothing UserState.
            Me.BPAM_getClientDataListLastModifiedByEMailAsync(myEmailAddress, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub BPAM_getClientDataListLastModifiedByEMailAsync(ByVal myEmailAddress As String, ByVal userState As Object)
            If (Me.BPAM_getClientDataListLastModifiedByEMailOperationCompleted Is Nothing) Then
                ' AddressOf binds the handler to this proxy instance. Completions therefore raise
                ' events on the same object whose Async method was called.
                Me.BPAM_getClientDataListLastModifiedByEMailOperationCompleted = AddressOf Me.OnBPAM_getClientDataListLastModifiedByEMailOperationCompleted
            End If
            ' The object array here must match the order used by the synchronous method. A
            ' mismatch would put values into the wrong request elements.
            Me.InvokeAsync("BPAM_getClientDataListLastModifiedByEMail", New Object() {myEmailAddress}, Me.BPAM_getClientDataListLastModifiedByEMailOperationCompleted, userState)
        End Sub
        
        Private Sub OnBPAM_getClientDataListLastModifiedByEMailOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the reply is received but discarded.
            If (Not (Me.BPAM_getClientDataListLastModifiedByEMailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args built here expose the same Results array that
                ' EndBPAM_getClientDataListLastModifiedByEMail would read, so both styles yield
                ' the same string.
                RaiseEvent BPAM_getClientDataListLastModifiedByEMailCompleted(Me, New BPAM_getClientDataListLastModifiedByEMailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BPAM_getClientDataListLastModifiedV2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BPAM_getClientDataListLastModifiedV2(ByVal myUserID As Integer, ByVal myVersionNo As Double) As String
            ' Under the Wrapped, Literal style each argument is written as a child element named
            ' after its parameter. Renaming myUserID or myVersionNo therefore changes the request
            ' the service receives.
            Dim results() As Object = Me.Invoke("BPAM_getClientDataListLastModifiedV2", New Object() {myUserID, myVersionNo})
            ' The returned string is passed back exactly as received; this proxy does no parsing
            ' or checking of it.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginBPAM_getClientDataListLastModifiedV2(ByVal myUserID As Integer, ByVal myVersionNo As Double, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Arguments go in the same order as in the blocking call, user ID first and version
            ' second.
            Return Me.BeginInvoke("BPAM_getClientDataListLastModifiedV2", New Object() {myUserID, myVersionNo}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndBPAM_getClientDataListLastModifiedV2(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Reads element 0 only after EndInvoke has returned. If the call faulted, EndInvoke
            ' has already thrown and this line is never reached.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub BPAM_getClientDataListLastModifiedV2Async(ByVal myUserID As Integer, ByVal myVersionNo As Double)
            ' Passes Nothing as the state object. Two overlapping calls made this way cannot be
            ' told apart in the Completed handler.
            Me.BPAM_getClientDataListLastModifiedV2Async(myUserID, myVersionNo, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub BPAM_getClientDataListLastModifiedV2Async(ByVal myUserID As Integer, ByVal myVersionNo As Double, ByVal userState As Object)
            If (Me.BPAM_getClientDataListLastModifiedV2OperationCompleted Is Nothing) Then
                ' The field is written only while it is Nothing, so the check-then-set runs once
                ' per proxy instance under normal use.
                Me.BPAM_getClientDataListLastModifiedV2OperationCompleted = AddressOf Me.OnBPAM_getClientDataListLastModifiedV2OperationCompleted
            End If
            ' The version is sent as a Double here, while the V2_2 operation declares it as an
            ' Integer. The two operations are not interchangeable without a conversion by the
            ' caller.
            Me.InvokeAsync("BPAM_getClientDataListLastModifiedV2", New Object() {myUserID, myVersionNo}, Me.BPAM_getClientDataListLastModifiedV2OperationCompleted, userState)
        End Sub
        
        Private Sub OnBPAM_getClientDataListLastModifiedV2OperationCompleted(ByVal arg As Object)
            ' Skips building the typed args when nothing listens. RaiseEvent would do nothing in
            ' that case anyway.
            If (Not (Me.BPAM_getClientDataListLastModifiedV2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancelled is copied as is, so a handler should check it and Error before
                ' trusting the result.
                RaiseEvent BPAM_getClientDataListLastModifiedV2Completed(Me, New BPAM_getClientDataListLastModifiedV2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BPAM_getClientDataListLastModifiedV2_2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BPAM_getClientDataListLastModifiedV2_2(ByVal myUserID As Integer, ByVal myVersionNo As Integer, ByVal username As String, ByVal password As String) As String
            ' The username and password are serialized as ordinary elements of the request body
            ' after the ID and version, in that order. Each element is named after its parameter.
            Dim results() As Object = Me.Invoke("BPAM_getClientDataListLastModifiedV2_2", New Object() {myUserID, myVersionNo, username, password})
            ' Element 0 is the only value read. A reply that carries no result element yields
            ' Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginBPAM_getClientDataListLastModifiedV2_2(ByVal myUserID As Integer, ByVal myVersionNo As Integer, ByVal username As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Argument order must stay the same as in the blocking method. Otherwise username and
            ' password would land in each other's elements or beside the wrong data.
            Return Me.BeginInvoke("BPAM_getClientDataListLastModifiedV2_2", New Object() {myUserID, myVersionNo, username, password}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndBPAM_getClientDataListLastModifiedV2_2(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Throws InvalidCastException if the result is not a string, which happens when the
            ' IAsyncResult came from a byte-returning operation.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub BPAM_getClientDataListLastModifiedV2_2Async(ByVal myUserID As Integer, ByVal myVersionNo As Integer, ByVal username As String, ByVal password As String)
            ' A convenience overload that fills in Nothing for userState and then follows the full
            ' path below.
            Me.BPAM_getClientDataListLastModifiedV2_2Async(myUserID, myVersionNo, username, password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub BPAM_getClientDataListLastModifiedV2_2Async(ByVal myUserID As Integer, ByVal myVersionNo As Integer, ByVal username As String, ByVal password As String, ByVal userState As Object)
            If (Me.BPAM_getClientDataListLastModifiedV2_2OperationCompleted Is Nothing) Then
                ' The handler is captured once and reused by every later V2_2 call on this proxy.
                Me.BPAM_getClientDataListLastModifiedV2_2OperationCompleted = AddressOf Me.OnBPAM_getClientDataListLastModifiedV2_2OperationCompleted
            End If
            ' Credentials travel with the other arguments in one object array. None of them are
            ' checked or changed before sending.
            Me.InvokeAsync("BPAM_getClientDataListLastModifiedV2_2", New Object() {myUserID, myVersionNo, username, password}, Me.BPAM_getClientDataListLastModifiedV2_2OperationCompleted, userState)
        End Sub
        
        Private Sub OnBPAM_getClientDataListLastModifiedV2_2OperationCompleted(ByVal arg As Object)
            ' Nothing is raised when no handler is subscribed.
            If (Not (Me.BPAM_getClientDataListLastModifiedV2_2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the four framework values in the operation's own args type, so handlers
                ' for this event receive V2_2-specific args.
                RaiseEvent BPAM_getClientDataListLastModifiedV2_2Completed(Me, New BPAM_getClientDataListLastModifiedV2_2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BPAM_getClientDataListLastModified2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BPAM_getClientDataListLastModified2(ByVal myUserID As Integer, ByVal username As String, ByVal password As String) As String
            ' This operation takes credentials but no version number, in contrast to V2_2. Its
            ' three arguments follow the declared order.
            Dim results() As Object = Me.Invoke("BPAM_getClientDataListLastModified2", New Object() {myUserID, username, password})
            ' Returns the reply string unchanged.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginBPAM_getClientDataListLastModified2(ByVal myUserID As Integer, ByVal username As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The IAsyncResult returned here is the only handle that
            ' EndBPAM_getClientDataListLastModified2 accepts for reading this call's result.
            Return Me.BeginInvoke("BPAM_getClientDataListLastModified2", New Object() {myUserID, username, password}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndBPAM_getClientDataListLastModified2(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Any fault raised by the service surfaces from the EndInvoke line above, before this
            ' cast runs.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub BPAM_getClientDataListLastModified2Async(ByVal myUserID As Integer, ByVal username As String, ByVal password As String)
            ' Forwards with a Nothing userState.
            Me.BPAM_getClientDataListLastModified2Async(myUserID, username, password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub BPAM_getClientDataListLastModified2Async(ByVal myUserID As Integer, ByVal username As String, ByVal password As String, ByVal userState As Object)
            If (Me.BPAM_getClientDataListLastModified2OperationCompleted Is Nothing) Then
                ' Binds the completion handler to this proxy instance on first use.
                Me.BPAM_getClientDataListLastModified2OperationCompleted = AddressOf Me.OnBPAM_getClientDataListLastModified2OperationCompleted
            End If
            ' The callback given here runs once the request completes, whether it succeeded,
            ' failed or was cancelled, and each case is reported through the event args.
            Me.InvokeAsync("BPAM_getClientDataListLastModified2", New Object() {myUserID, username, password}, Me.BPAM_getClientDataListLastModified2OperationCompleted, userState)
        End Sub
        
        Private Sub OnBPAM_getClientDataListLastModified2OperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the completed result and any error are discarded.
            If (Not (Me.BPAM_getClientDataListLastModified2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers must check Error before using the result, because no exception is
                ' thrown on this path.
                RaiseEvent BPAM_getClientDataListLastModified2Completed(Me, New BPAM_getClientDataListLastModified2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BPAM_getClientDataListLastModified", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BPAM_getClientDataListLastModified(ByVal myUserID As Integer) As String
            ' The simplest request in this group: a single integer element named after myUserID,
            ' with no credentials or version attached.
            Dim results() As Object = Me.Invoke("BPAM_getClientDataListLastModified", New Object() {myUserID})
            ' The reply string is passed back unchanged.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginBPAM_getClientDataListLastModified(ByVal myUserID As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the request and returns an IAsyncResult that must be paired with
            ' EndBPAM_getClientDataListLastModified.
            Return Me.BeginInvoke("BPAM_getClientDataListLastModified", New Object() {myUserID}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndBPAM_getClientDataListLastModified(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Reads element 0 after EndInvoke has returned, which means the call completed without
            ' a fault.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub BPAM_getClientDataListLastModifiedAsync(ByVal myUserID As Integer)
            ' Shorter overload that forwards Nothing as userState.
            Me.BPAM_getClientDataListLastModifiedAsync(myUserID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub BPAM_getClientDataListLastModifiedAsync(ByVal myUserID As Integer, ByVal userState As Object)
            If (Me.BPAM_getClientDataListLastModifiedOperationCompleted Is Nothing) Then
                Me.BPAM_getClientDataListLastModifiedOperationCompleted = AddressOf Me.OnBPAM_getClientDataListLastModifiedOperationCompleted
            End If
            ' The argument array holds just the user ID, matching the one-parameter blocking
            ' method.
            Me.InvokeAsync("BPAM_getClientDataListLastModified", New Object() {myUserID}, Me.BPAM_getClientDataListLastModifiedOperationCompleted, userState)
        End Sub
        
        Private Sub OnBPAM_getClientDataListLastModifiedOperationCompleted(ByVal arg As Object)
            ' Skips raising the event when no handler is attached.
            If (Not (Me.BPAM_getClientDataListLastModifiedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Copies the framework's results, error, cancel flag and state into this
                ' operation's args type.
                RaiseEvent BPAM_getClientDataListLastModifiedCompleted(Me, New BPAM_getClientDataListLastModifiedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BPAM_getClientFileName", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BPAM_getClientFileName(ByVal ClientFileNameGUID As String) As String
            ' The GUID is sent as a plain string. The proxy does no format check, so any text
            ' reaches the service as given.
            Dim results() As Object = Me.Invoke("BPAM_getClientFileName", New Object() {ClientFileNameGUID})
            ' Returns the resolved file name string; Nothing if the reply carries none.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginBPAM_getClientFileName(ByVal ClientFileNameGUID As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begins the lookup without blocking the caller.
            Return Me.BeginInvoke("BPAM_getClientFileName", New Object() {ClientFileNameGUID}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndBPAM_getClientFileName(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Casts the completed result to String.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub BPAM_getClientFileNameAsync(ByVal ClientFileNameGUID As String)
            ' Forwards with Nothing as the state object.
            Me.BPAM_getClientFileNameAsync(ClientFileNameGUID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub BPAM_getClientFileNameAsync(ByVal ClientFileNameGUID As String, ByVal userState As Object)
            If (Me.BPAM_getClientFileNameOperationCompleted Is Nothing) Then
                ' The delegate is set up once per proxy instance.
                Me.BPAM_getClientFileNameOperationCompleted = AddressOf Me.OnBPAM_getClientFileNameOperationCompleted
            End If
            ' Only the GUID string is sent.
            Me.InvokeAsync("BPAM_getClientFileName", New Object() {ClientFileNameGUID}, Me.BPAM_getClientFileNameOperationCompleted, userState)
        End Sub
        
        Private Sub OnBPAM_getClientFileNameOperationCompleted(ByVal arg As Object)
            If (Not (Me.BPAM_getClientFileNameCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the framework values in the file-name operation's own args type.
                RaiseEvent BPAM_getClientFileNameCompleted(Me, New BPAM_getClientFileNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BPAM_getClientDataGUID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BPAM_getClientDataGUID(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal myFromDate As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' The return type is marked base64Binary, so the XML serializer decodes the base64
            ' text of the reply element into the byte array found in element 0. Arguments are sent
            ' in declared order: ID, file name, GUID, then the date string.
            Dim results() As Object = Me.Invoke("BPAM_getClientDataGUID", New Object() {myUserID, clientFileName, ClientFileNameGUID, myFromDate})
            ' The decoded bytes are returned as is. No length or content checks are made here.
            Return CType(results(0),Byte())
        End Function
        
        '''<remarks/>
        Public Function BeginBPAM_getClientDataGUID(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal myFromDate As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The date is passed as a string, so its format is whatever the caller supplies. The
            ' proxy does no parsing.
            Return Me.BeginInvoke("BPAM_getClientDataGUID", New Object() {myUserID, clientFileName, ClientFileNameGUID, myFromDate}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndBPAM_getClientDataGUID(ByVal asyncResult As System.IAsyncResult) As Byte()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Yields Nothing when the reply has no data, so callers must test for it before
            ' reading the array.
            Return CType(results(0),Byte())
        End Function
        
        '''<remarks/>
        Public Overloads Sub BPAM_getClientDataGUIDAsync(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal myFromDate As String)
            ' Forwards with a Nothing userState.
            Me.BPAM_getClientDataGUIDAsync(myUserID, clientFileName, ClientFileNameGUID, myFromDate, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub BPAM_getClientDataGUIDAsync(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal myFromDate As String, ByVal userState As Object)
            If (Me.BPAM_getClientDataGUIDOperationCompleted Is Nothing) Then
                Me.BPAM_getClientDataGUIDOperationCompleted = AddressOf Me.OnBPAM_getClientDataGUIDOperationCompleted
            End If
            ' Four arguments, in the same order as the blocking method.
            Me.InvokeAsync("BPAM_getClientDataGUID", New Object() {myUserID, clientFileName, ClientFileNameGUID, myFromDate}, Me.BPAM_getClientDataGUIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnBPAM_getClientDataGUIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.BPAM_getClientDataGUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers receive the raw Results array, and from it the decoded bytes, through
                ' this operation's args type.
                RaiseEvent BPAM_getClientDataGUIDCompleted(Me, New BPAM_getClientDataGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BPAM_getClientDataGUID_Ver", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BPAM_getClientDataGUID_Ver(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal myFromDate As String, ByVal BPAMVersion As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' Same as BPAM_getClientDataGUID plus BPAMVersion as a fifth element. It is a separate
            ' operation with its own SOAP action, not an overload on the wire.
            Dim results() As Object = Me.Invoke("BPAM_getClientDataGUID_Ver", New Object() {myUserID, clientFileName, ClientFileNameGUID, myFromDate, BPAMVersion})
            ' Returns the decoded byte array unchanged.
            Return CType(results(0),Byte())
        End Function
        
        '''<remarks/>
        Public Function BeginBPAM_getClientDataGUID_Ver(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal myFromDate As String, ByVal BPAMVersion As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The five arguments must keep the blocking method's order.
            Return Me.BeginInvoke("BPAM_getClientDataGUID_Ver", New Object() {myUserID, clientFileName, ClientFileNameGUID, myFromDate, BPAMVersion}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndBPAM_getClientDataGUID_Ver(ByVal asyncResult As System.IAsyncResult) As Byte()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Casts element 0 to a byte array. This throws if the IAsyncResult belonged to a
            ' string-returning call.
            Return CType(results(0),Byte())
        End Function
        
        '''<remarks/>
        Public Overloads Sub BPAM_getClientDataGUID_VerAsync(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal myFromDate As String, ByVal BPAMVersion As String)
            ' Forwards with Nothing as userState.
            Me.BPAM_getClientDataGUID_VerAsync(myUserID, clientFileName, ClientFileNameGUID, myFromDate, BPAMVersion, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub BPAM_getClientDataGUID_VerAsync(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal myFromDate As String, ByVal BPAMVersion As String, ByVal userState As Object)
            If (Me.BPAM_getClientDataGUID_VerOperationCompleted Is Nothing) Then
                Me.BPAM_getClientDataGUID_VerOperationCompleted = AddressOf Me.OnBPAM_getClientDataGUID_VerOperationCompleted
            End If
            ' The version string is sent unchanged, next to the other four values.
            Me.InvokeAsync("BPAM_getClientDataGUID_Ver", New Object() {myUserID, clientFileName, ClientFileNameGUID, myFromDate, BPAMVersion}, Me.BPAM_getClientDataGUID_VerOperationCompleted, userState)
        End Sub
        
        Private Sub OnBPAM_getClientDataGUID_VerOperationCompleted(ByVal arg As Object)
            If (Not (Me.BPAM_getClientDataGUID_VerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the Ver-specific Completed event with the copied results and status.
                RaiseEvent BPAM_getClientDataGUID_VerCompleted(Me, New BPAM_getClientDataGUID_VerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BPAM_getClientDataGUID_Ver2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BPAM_getClientDataGUID_Ver2(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal LastSyncDate As String, ByVal BPAMVersion As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' LastSyncDate takes the fourth slot that the other GUID operations give to
            ' myFromDate. Because element names follow parameter names, this request carries a
            ' LastSyncDate element instead.
            Dim results() As Object = Me.Invoke("BPAM_getClientDataGUID_Ver2", New Object() {myUserID, clientFileName, ClientFileNameGUID, LastSyncDate, BPAMVersion})
            ' Returns the base64-decoded payload from element 0.
            Return CType(results(0),Byte())
        End Function
        
        '''<remarks/>
        Public Function BeginBPAM_getClientDataGUID_Ver2(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal LastSyncDate As String, ByVal BPAMVersion As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Argument order here must stay the same as in the blocking Ver2 call.
            Return Me.BeginInvoke("BPAM_getClientDataGUID_Ver2", New Object() {myUserID, clientFileName, ClientFileNameGUID, LastSyncDate, BPAMVersion}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndBPAM_getClientDataGUID_Ver2(ByVal asyncResult As System.IAsyncResult) As Byte()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Any fault from the service is thrown by EndInvoke on the line above, before this
            ' cast.
            Return CType(results(0),Byte())
        End Function
        
        '''<remarks/>
        Public Overloads Sub BPAM_getClientDataGUID_Ver2Async(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal LastSyncDate As String, ByVal BPAMVersion As String)
            ' Forwards with a Nothing userState.
            Me.BPAM_getClientDataGUID_Ver2Async(myUserID, clientFileName, ClientFileNameGUID, LastSyncDate, BPAMVersion, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub BPAM_getClientDataGUID_Ver2Async(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal LastSyncDate As String, ByVal BPAMVersion As String, ByVal userState As Object)
            If (Me.BPAM_getClientDataGUID_Ver2OperationCompleted Is Nothing) Then
                Me.BPAM_getClientDataGUID_Ver2OperationCompleted = AddressOf Me.OnBPAM_getClientDataGUID_Ver2OperationCompleted
            End If
            ' Sends the five values through the event-based path, carrying userState along to the
            ' Completed event.
            Me.InvokeAsync("BPAM_getClientDataGUID_Ver2", New Object() {myUserID, clientFileName, ClientFileNameGUID, LastSyncDate, BPAMVersion}, Me.BPAM_getClientDataGUID_Ver2OperationCompleted, userState)
        End Sub
        
        Private Sub OnBPAM_getClientDataGUID_Ver2OperationCompleted(ByVal arg As Object)
            If (Not (Me.BPAM_getClientDataGUID_Ver2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers should check Error and Cancelled before reading the byte result.
                RaiseEvent BPAM_getClientDataGUID_Ver2Completed(Me, New BPAM_getClientDataGUID_Ver2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BPAM_getClientDataGUID_Ver_ADV", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BPAM_getClientDataGUID_Ver_ADV(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal myFromDate As String, ByVal BPAMVersion As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' Takes the same argument list and order as BPAM_getClientDataGUID_Ver but uses a
            ' different operation name and SOAP action, so the service receives it as a distinct
            ' request.
            Dim results() As Object = Me.Invoke("BPAM_getClientDataGUID_Ver_ADV", New Object() {myUserID, clientFileName, ClientFileNameGUID, myFromDate, BPAMVersion})
            ' Returns the decoded bytes as received.
            Return CType(results(0),Byte())
        End Function
        
        '''<remarks/>
        Public Function BeginBPAM_getClientDataGUID_Ver_ADV(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal myFromDate As String, ByVal BPAMVersion As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the ADV request without blocking.
            Return Me.BeginInvoke("BPAM_getClientDataGUID_Ver_ADV", New Object() {myUserID, clientFileName, ClientFileNameGUID, myFromDate, BPAMVersion}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndBPAM_getClientDataGUID_Ver_ADV(ByVal asyncResult As System.IAsyncResult) As Byte()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Casts the completed result to a byte array.
            Return CType(results(0),Byte())
        End Function
        
        '''<remarks/>
        Public Overloads Sub BPAM_getClientDataGUID_Ver_ADVAsync(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal myFromDate As String, ByVal BPAMVersion As String)
            ' Forwards with Nothing as userState.
            Me.BPAM_getClientDataGUID_Ver_ADVAsync(myUserID, clientFileName, ClientFileNameGUID, myFromDate, BPAMVersion, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub BPAM_getClientDataGUID_Ver_ADVAsync(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal myFromDate As String, ByVal BPAMVersion As String, ByVal userState As Object)
            If (Me.BPAM_getClientDataGUID_Ver_ADVOperationCompleted Is Nothing) Then
                Me.BPAM_getClientDataGUID_Ver_ADVOperationCompleted = AddressOf Me.OnBPAM_getClientDataGUID_Ver_ADVOperationCompleted
            End If
            ' The operation name string must match this method family's name, or the base class
            ' cannot find its SOAP metadata.
            Me.InvokeAsync("BPAM_getClientDataGUID_Ver_ADV", New Object() {myUserID, clientFileName, ClientFileNameGUID, myFromDate, BPAMVersion}, Me.BPAM_getClientDataGUID_Ver_ADVOperationCompleted, userState)
        End Sub
        
        Private Sub OnBPAM_getClientDataGUID_Ver_ADVOperationCompleted(ByVal arg As Object)
            If (Not (Me.BPAM_getClientDataGUID_Ver_ADVCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the ADV-specific Completed event. If no handler was attached, the check
                ' above has already dropped the result.
                RaiseEvent BPAM_getClientDataGUID_Ver_ADVCompleted(Me, New BPAM_getClientDataGUID_Ver_ADVCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
