' Provides typed client calls to remote SOAP operations that match a client file name to its GUID,
' delete client files, fetch synchronisation data, save documents and list a user's client data.
' Each operation comes in up to three forms that all run through the inherited
' SoapHttpClientProtocol: a blocking call through Invoke, a Begin/End pair built on IAsyncResult,
' and an event-based Async call. The Async form caches a callback delegate in a field, and that
' callback reaches a private handler that raises a typed Completed event. Arguments travel as an
' Object array whose order must match the declared parameter list, and the first result element is
' cast to the return type. Operations whose names end in 2 send the same data plus a username and
' password at the end of the argument list.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SoilMateService
    
    Partial Public Class SoilMateService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion handler for the event-based getPaddockInspectorMdbDataByTable2 call.
        ''' InvokeAsync hands it an InvokeCompletedEventArgs boxed as Object and posts it through
        ''' the AsyncOperation captured when the call started, so a UI caller receives it on its own
        ''' thread.
        ''' </summary>
        Private Sub OngetPaddockInspectorMdbDataByTable2OperationCompleted(ByVal arg As Object)
            ' Testing the event's hidden backing delegate avoids building event arguments when no
            ' handler is attached. With no subscriber, the outcome of the call is dropped, and
            ' that includes any error.
            If (Not (Me.getPaddockInspectorMdbDataByTable2CompletedEvent) Is Nothing) Then
                ' The cast relies on InvokeAsync always passing InvokeCompletedEventArgs; any
                ' other argument type would throw InvalidCastException here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed on unchanged, so a handler
                ' must check Error and Cancelled before it reads the result.
                RaiseEvent getPaddockInspectorMdbDataByTable2Completed(Me, New getPaddockInspectorMdbDataByTable2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sets the SOAP action and the request and response namespaces. With Literal use and
        ''' Wrapped style, the arguments become child elements of one wrapper element named after
        ''' the operation, and the element names come from the parameter names, so renaming a
        ''' parameter changes the XML that is sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/isFileNameGuidMatching", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function isFileNameGuidMatching(ByVal clientFileName As String, ByVal ClientFileNameGUID As String) As Boolean
            ' Invoke finds the serialization metadata by this method-name string, so the string
            ' must match the operation name. The array must follow the parameter order. The call
            ' blocks until the reply is read and throws, for example a SoapException, when the
            ' server returns a fault.
            Dim results() As Object = Me.Invoke("isFileNameGuidMatching", New Object() {clientFileName, ClientFileNameGUID})
            ' results(0) holds the unwrapped return value; CType unboxes it to Boolean.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Starts the same request without blocking. The callback runs when the reply is ready, and
        ''' asyncState comes back on the returned IAsyncResult.AsyncState.
        ''' </summary>
        Public Function BeginisFileNameGuidMatching(ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("isFileNameGuidMatching", New Object() {clientFileName, ClientFileNameGUID}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Must be given the IAsyncResult returned by BeginisFileNameGuidMatching. It waits if the
        ''' request is still running and rethrows any exception raised during the exchange, so
        ''' errors appear here, not in Begin.
        ''' </summary>
        Public Function EndisFileNameGuidMatching(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state. If several calls made through this overload overlap,
        ''' their Completed events cannot be told apart by UserState.
        ''' </summary>
        Public Overloads Sub isFileNameGuidMatchingAsync(ByVal clientFileName As String, ByVal ClientFileNameGUID As String)
            Me.isFileNameGuidMatchingAsync(clientFileName, ClientFileNameGUID, Nothing)
        End Sub
        
        Public Overloads Sub isFileNameGuidMatchingAsync(ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal userState As Object)
            ' The callback delegate is created on first use and kept in the field, so every later
            ' call reuses that one instance.
            If (Me.isFileNameGuidMatchingOperationCompleted Is Nothing) Then
                Me.isFileNameGuidMatchingOperationCompleted = AddressOf Me.OnisFileNameGuidMatchingOperationCompleted
            End If
            ' Returns at once. When the reply arrives, the cached callback runs
            ' OnisFileNameGuidMatchingOperationCompleted, which raises
            ' isFileNameGuidMatchingCompleted with userState attached.
            Me.InvokeAsync("isFileNameGuidMatching", New Object() {clientFileName, ClientFileNameGUID}, Me.isFileNameGuidMatchingOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the raw completion argument into the typed isFileNameGuidMatching event arguments,
        ''' but only when a handler is listening.
        ''' </summary>
        Private Sub OnisFileNameGuidMatchingOperationCompleted(ByVal arg As Object)
            If (Not (Me.isFileNameGuidMatchingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event arguments carry the raw Results array, so the Boolean answer sits at
                ' index 0 whenever Error is Nothing.
                RaiseEvent isFileNameGuidMatchingCompleted(Me, New isFileNameGuidMatchingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same wrapped literal binding as the other operations. myUserID becomes an XML integer
        ''' element and the two file-name strings become text elements.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/deleteClientFileName", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function deleteClientFileName(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal ClientFileNameGUID As String) As Boolean
            ' Arguments go in the order user ID, file name, GUID. Reordering them would make the
            ' values fail serialization against the declared parameter types, or send them under
            ' the wrong element names.
            Dim results() As Object = Me.Invoke("deleteClientFileName", New Object() {myUserID, clientFileName, ClientFileNameGUID})
            ' The Boolean comes back exactly as the server sends it; this method adds no check of
            ' its own.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Non-blocking form of deleteClientFileName; pair it with EnddeleteClientFileName to get
        ''' the result or the exception.
        ''' </summary>
        Public Function BegindeleteClientFileName(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("deleteClientFileName", New Object() {myUserID, clientFileName, ClientFileNameGUID}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Blocks until the matching BegindeleteClientFileName request finishes and then unboxes
        ''' the Boolean reply; any failure is thrown here.
        ''' </summary>
        Public Function EnddeleteClientFileName(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Convenience overload that forwards Nothing as user state to the full Async overload.
        ''' </summary>
        Public Overloads Sub deleteClientFileNameAsync(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal ClientFileNameGUID As String)
            Me.deleteClientFileNameAsync(myUserID, clientFileName, ClientFileNameGUID, Nothing)
        End Sub
        
        Public Overloads Sub deleteClientFileNameAsync(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal userState As Object)
            ' Creates the completion delegate only once, so overlapping calls share the same
            ' callback and are told apart only by userState.
            If (Me.deleteClientFileNameOperationCompleted Is Nothing) Then
                Me.deleteClientFileNameOperationCompleted = AddressOf Me.OndeleteClientFileNameOperationCompleted
            End If
            ' The argument array must match the one built in deleteClientFileName, because both
            ' send the same operation.
            Me.InvokeAsync("deleteClientFileName", New Object() {myUserID, clientFileName, ClientFileNameGUID}, Me.deleteClientFileNameOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the deleteClientFileName completion and raises the typed event when a handler
        ''' is attached.
        ''' </summary>
        Private Sub OndeleteClientFileNameOperationCompleted(ByVal arg As Object)
            If (Not (Me.deleteClientFileNameCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error is set when the request failed or the server returned a fault. Handlers
                ' should test it before they read the result.
                RaiseEvent deleteClientFileNameCompleted(Me, New deleteClientFileNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Authenticated variant of deleteClientFileName: the message has two more text elements,
        ''' username and password, after the GUID.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/deleteClientFileName2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function deleteClientFileName2(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal username As String, ByVal password As String) As Boolean
            ' The credentials come after the three shared arguments, in declaration order;
            ' changing that order would swap the values between elements.
            Dim results() As Object = Me.Invoke("deleteClientFileName2", New Object() {myUserID, clientFileName, ClientFileNameGUID, username, password})
            ' Unboxes the Boolean reply, as the unauthenticated variant does.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Begin form of the authenticated delete. The five request values are packed in the same
        ''' order as in the synchronous call.
        ''' </summary>
        Public Function BegindeleteClientFileName2(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal username As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("deleteClientFileName2", New Object() {myUserID, clientFileName, ClientFileNameGUID, username, password}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Ends a BegindeleteClientFileName2 request and unboxes its Boolean result; server faults
        ''' are rethrown here.
        ''' </summary>
        Public Function EnddeleteClientFileName2(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards to the full overload with Nothing as userState.
        ''' </summary>
        Public Overloads Sub deleteClientFileName2Async(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal username As String, ByVal password As String)
            Me.deleteClientFileName2Async(myUserID, clientFileName, ClientFileNameGUID, username, password, Nothing)
        End Sub
        
        Public Overloads Sub deleteClientFileName2Async(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal username As String, ByVal password As String, ByVal userState As Object)
            ' Caches the completion delegate on first use, as the other Async methods do.
            If (Me.deleteClientFileName2OperationCompleted Is Nothing) Then
                Me.deleteClientFileName2OperationCompleted = AddressOf Me.OndeleteClientFileName2OperationCompleted
            End If
            ' Sends the five values and returns immediately. The result arrives through
            ' OndeleteClientFileName2OperationCompleted.
            Me.InvokeAsync("deleteClientFileName2", New Object() {myUserID, clientFileName, ClientFileNameGUID, username, password}, Me.deleteClientFileName2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Adapts the generic completion argument for the authenticated delete into its typed
        ''' event.
        ''' </summary>
        Private Sub OndeleteClientFileName2OperationCompleted(ByVal arg As Object)
            If (Not (Me.deleteClientFileName2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four completion fields are forwarded as received; nothing is retried or
                ' converted here.
                RaiseEvent deleteClientFileName2Completed(Me, New deleteClientFileName2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The return value is marked base64Binary, so the bytes arrive as base64 text in the
        ''' response and the serializer decodes them back into a Byte array. FromDate and ToDate are
        ''' serialized as XML dateTime values.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getSynchronisationDataGUID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getSynchronisationDataGUID(ByVal AppName As String, ByVal email As String, ByVal ClientFileNameGUID As String, ByVal FromDate As Date, ByVal ToDate As Date) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' The argument order, application name, email, GUID and then the two dates, must match
            ' the parameter list exactly.
            Dim results() As Object = Me.Invoke("getSynchronisationDataGUID", New Object() {AppName, email, ClientFileNameGUID, FromDate, ToDate})
            ' CType of a Nothing entry gives Nothing rather than throwing, so callers should test
            ' the array before they use it.
            Return CType(results(0),Byte())
        End Function
        
        ''' <summary>
        ''' Begin form of the synchronisation-data request. The date range is packed in the same
        ''' order as in the blocking call.
        ''' </summary>
        Public Function BegingetSynchronisationDataGUID(ByVal AppName As String, ByVal email As String, ByVal ClientFileNameGUID As String, ByVal FromDate As Date, ByVal ToDate As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getSynchronisationDataGUID", New Object() {AppName, email, ClientFileNameGUID, FromDate, ToDate}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Waits for the matching Begin call and casts the decoded payload to Byte(); it may be
        ''' Nothing, as in the blocking form.
        ''' </summary>
        Public Function EndgetSynchronisationDataGUID(ByVal asyncResult As System.IAsyncResult) As Byte()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Byte())
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub getSynchronisationDataGUIDAsync(ByVal AppName As String, ByVal email As String, ByVal ClientFileNameGUID As String, ByVal FromDate As Date, ByVal ToDate As Date)
            Me.getSynchronisationDataGUIDAsync(AppName, email, ClientFileNameGUID, FromDate, ToDate, Nothing)
        End Sub
        
        Public Overloads Sub getSynchronisationDataGUIDAsync(ByVal AppName As String, ByVal email As String, ByVal ClientFileNameGUID As String, ByVal FromDate As Date, ByVal ToDate As Date, ByVal userState As Object)
            ' Lazily creates and caches the completion delegate for this operation.
            If (Me.getSynchronisationDataGUIDOperationCompleted Is Nothing) Then
                Me.getSynchronisationDataGUIDOperationCompleted = AddressOf Me.OngetSynchronisationDataGUIDOperationCompleted
            End If
            ' Queues the request. The decoded byte payload reaches the handler through the
            ' Completed event's results.
            Me.InvokeAsync("getSynchronisationDataGUID", New Object() {AppName, email, ClientFileNameGUID, FromDate, ToDate}, Me.getSynchronisationDataGUIDOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises getSynchronisationDataGUIDCompleted only if a handler is attached; otherwise the
        ''' payload is discarded.
        ''' </summary>
        Private Sub OngetSynchronisationDataGUIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.getSynchronisationDataGUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is passed unchanged, so the Byte array stays at index 0 for the typed
                ' event arguments.
                RaiseEvent getSynchronisationDataGUIDCompleted(Me, New getSynchronisationDataGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Authenticated variant of getSynchronisationDataGUID; username and password follow ToDate
        ''' in the message.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getSynchronisationDataGUID2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getSynchronisationDataGUID2(ByVal AppName As String, ByVal email As String, ByVal ClientFileNameGUID As String, ByVal FromDate As Date, ByVal ToDate As Date, ByVal username As String, ByVal password As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' Seven arguments in declaration order, with the credentials last; the date values are
            ' still serialized as dateTime.
            Dim results() As Object = Me.Invoke("getSynchronisationDataGUID2", New Object() {AppName, email, ClientFileNameGUID, FromDate, ToDate, username, password})
            ' Unboxes the decoded base64 payload; a Nothing entry gives Nothing.
            Return CType(results(0),Byte())
        End Function
        
        ''' <summary>
        ''' Begin form of the authenticated synchronisation request; asyncState is returned
        ''' unchanged on the IAsyncResult.
        ''' </summary>
        Public Function BegingetSynchronisationDataGUID2(ByVal AppName As String, ByVal email As String, ByVal ClientFileNameGUID As String, ByVal FromDate As Date, ByVal ToDate As Date, ByVal username As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getSynchronisationDataGUID2", New Object() {AppName, email, ClientFileNameGUID, FromDate, ToDate, username, password}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Completes the matching Begin call and returns the payload bytes, or throws the error
        ''' that ended the request.
        ''' </summary>
        Public Function EndgetSynchronisationDataGUID2(ByVal asyncResult As System.IAsyncResult) As Byte()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Byte())
        End Function
        
        ''' <summary>
        ''' Forwards all seven values with Nothing as userState.
        ''' </summary>
        Public Overloads Sub getSynchronisationDataGUID2Async(ByVal AppName As String, ByVal email As String, ByVal ClientFileNameGUID As String, ByVal FromDate As Date, ByVal ToDate As Date, ByVal username As String, ByVal password As String)
            Me.getSynchronisationDataGUID2Async(AppName, email, ClientFileNameGUID, FromDate, ToDate, username, password, Nothing)
        End Sub
        
        Public Overloads Sub getSynchronisationDataGUID2Async(ByVal AppName As String, ByVal email As String, ByVal ClientFileNameGUID As String, ByVal FromDate As Date, ByVal ToDate As Date, ByVal username As String, ByVal password As String, ByVal userState As Object)
            ' The completion delegate is built once and kept in the field for reuse.
            If (Me.getSynchronisationDataGUID2OperationCompleted Is Nothing) Then
                Me.getSynchronisationDataGUID2OperationCompleted = AddressOf Me.OngetSynchronisationDataGUID2OperationCompleted
            End If
            ' Queues the authenticated request. Its completion is handled by
            ' OngetSynchronisationDataGUID2OperationCompleted.
            Me.InvokeAsync("getSynchronisationDataGUID2", New Object() {AppName, email, ClientFileNameGUID, FromDate, ToDate, username, password}, Me.getSynchronisationDataGUID2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the completion into getSynchronisationDataGUID2Completed when a handler is
        ''' attached.
        ''' </summary>
        Private Sub OngetSynchronisationDataGUID2OperationCompleted(ByVal arg As Object)
            If (Not (Me.getSynchronisationDataGUID2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw results, error, cancellation flag and user state are forwarded as
                ' received.
                RaiseEvent getSynchronisationDataGUID2Completed(Me, New getSynchronisationDataGUID2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' barrDoc is marked base64Binary, so the whole document is base64-encoded inside the
        ''' request body. Base64 turns every 3 bytes into 4 characters, so a 3 MB document becomes
        ''' about 4 MB of text before the SOAP envelope is added.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BPAM_SaveDocument", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BPAM_SaveDocument(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal barrDoc() As Byte) As String
            ' The byte array is the only argument; the reply is a single String taken from
            ' results(0).
            Dim results() As Object = Me.Invoke("BPAM_SaveDocument", New Object() {barrDoc})
            ' The String is returned exactly as sent; no format check is done on it here.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Begin form of the document upload. The full encoded document is built into the request
        ''' before it is sent.
        ''' </summary>
        Public Function BeginBPAM_SaveDocument(ByVal barrDoc() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("BPAM_SaveDocument", New Object() {barrDoc}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Finishes the upload started by BeginBPAM_SaveDocument and returns the server's String
        ''' reply, or rethrows the failure.
        ''' </summary>
        Public Function EndBPAM_SaveDocument(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub BPAM_SaveDocumentAsync(ByVal barrDoc() As Byte)
            Me.BPAM_SaveDocumentAsync(barrDoc, Nothing)
        End Sub
        
        Public Overloads Sub BPAM_SaveDocumentAsync(ByVal barrDoc() As Byte, ByVal userState As Object)
            ' Caches the completion delegate the first time an asynchronous upload is started.
            If (Me.BPAM_SaveDocumentOperationCompleted Is Nothing) Then
                Me.BPAM_SaveDocumentOperationCompleted = AddressOf Me.OnBPAM_SaveDocumentOperationCompleted
            End If
            ' Queues the upload. barrDoc should not be changed until completion, because the
            ' request may still be reading it.
            Me.InvokeAsync("BPAM_SaveDocument", New Object() {barrDoc}, Me.BPAM_SaveDocumentOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises BPAM_SaveDocumentCompleted with the server's String reply, but only when a
        ''' handler is attached.
        ''' </summary>
        Private Sub OnBPAM_SaveDocumentOperationCompleted(ByVal arg As Object)
            If (Not (Me.BPAM_SaveDocumentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled travel with the result, so a failed upload is reported
                ' through the event, not by an exception.
                RaiseEvent BPAM_SaveDocumentCompleted(Me, New BPAM_SaveDocumentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Authenticated upload: the encoded document is followed by username and password
        ''' elements.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BPAM_SaveDocument2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BPAM_SaveDocument2(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal barrDoc() As Byte, ByVal username As String, ByVal password As String) As String
            ' The document comes first and the credentials follow, matching the parameter order.
            Dim results() As Object = Me.Invoke("BPAM_SaveDocument2", New Object() {barrDoc, username, password})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Begin form of the authenticated upload; the three values are packed in declaration
        ''' order.
        ''' </summary>
        Public Function BeginBPAM_SaveDocument2(ByVal barrDoc() As Byte, ByVal username As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("BPAM_SaveDocument2", New Object() {barrDoc, username, password}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Ends a BeginBPAM_SaveDocument2 call and returns its String reply.
        ''' </summary>
        Public Function EndBPAM_SaveDocument2(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub BPAM_SaveDocument2Async(ByVal barrDoc() As Byte, ByVal username As String, ByVal password As String)
            Me.BPAM_SaveDocument2Async(barrDoc, username, password, Nothing)
        End Sub
        
        Public Overloads Sub BPAM_SaveDocument2Async(ByVal barrDoc() As Byte, ByVal username As String, ByVal password As String, ByVal userState As Object)
            ' Creates the completion delegate once and reuses it for later uploads.
            If (Me.BPAM_SaveDocument2OperationCompleted Is Nothing) Then
                Me.BPAM_SaveDocument2OperationCompleted = AddressOf Me.OnBPAM_SaveDocument2OperationCompleted
            End If
            ' Queues the authenticated upload and returns at once.
            Me.InvokeAsync("BPAM_SaveDocument2", New Object() {barrDoc, username, password}, Me.BPAM_SaveDocument2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises the typed completion event for the authenticated upload when a handler is
        ''' attached.
        ''' </summary>
        Private Sub OnBPAM_SaveDocument2OperationCompleted(ByVal arg As Object)
            If (Not (Me.BPAM_SaveDocument2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The completion fields are passed on unchanged to
                ' BPAM_SaveDocument2CompletedEventArgs.
                RaiseEvent BPAM_SaveDocument2Completed(Me, New BPAM_SaveDocument2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a String array. In literal encoding the list arrives as repeated string elements
        ''' inside one result element and is rebuilt as a String array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BPAM_getUserClientDataList", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BPAM_getUserClientDataList(ByVal myUserID As Integer) As String()
            ' Only the user ID is sent; the reply list is whatever the server returns for that ID.
            Dim results() As Object = Me.Invoke("BPAM_getUserClientDataList", New Object() {myUserID})
            ' CType of a Nothing entry gives Nothing, so callers should allow for Nothing as well
            ' as an empty array.
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Begin form of the client data list request.
        ''' </summary>
        Public Function BeginBPAM_getUserClientDataList(ByVal myUserID As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("BPAM_getUserClientDataList", New Object() {myUserID}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Completes the list request and casts the result to String(), rethrowing any failure.
        ''' </summary>
        Public Function EndBPAM_getUserClientDataList(ByVal asyncResult As System.IAsyncResult) As String()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub BPAM_getUserClientDataListAsync(ByVal myUserID As Integer)
            Me.BPAM_getUserClientDataListAsync(myUserID, Nothing)
        End Sub
        
        Public Overloads Sub BPAM_getUserClientDataListAsync(ByVal myUserID As Integer, ByVal userState As Object)
            ' Builds the completion delegate on first use.
            If (Me.BPAM_getUserClientDataListOperationCompleted Is Nothing) Then
                Me.BPAM_getUserClientDataListOperationCompleted = AddressOf Me.OnBPAM_getUserClientDataListOperationCompleted
            End If
            ' Queues the list request. The array is delivered through
            ' BPAM_getUserClientDataListCompleted.
            Me.InvokeAsync("BPAM_getUserClientDataList", New Object() {myUserID}, Me.BPAM_getUserClientDataListOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises the typed list event only when a handler is attached.
        ''' </summary>
        Private Sub OnBPAM_getUserClientDataListOperationCompleted(ByVal arg As Object)
            If (Not (Me.BPAM_getUserClientDataListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BPAM_getUserClientDataListCompleted(Me, New BPAM_getUserClientDataListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Authenticated form of BPAM_getUserClientDataList; username and password follow the user
        ''' ID.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BPAM_getUserClientDataList2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BPAM_getUserClientDataList2(ByVal myUserID As Integer, ByVal username As String, ByVal password As String) As String()
            ' Three arguments in declaration order: user ID, then the credentials.
            Dim results() As Object = Me.Invoke("BPAM_getUserClientDataList2", New Object() {myUserID, username, password})
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Begin form of the authenticated list request.
        ''' </summary>
        Public Function BeginBPAM_getUserClientDataList2(ByVal myUserID As Integer, ByVal username As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("BPAM_getUserClientDataList2", New Object() {myUserID, username, password}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Ends the authenticated list request and returns the String array, which may be Nothing.
        ''' </summary>
        Public Function EndBPAM_getUserClientDataList2(ByVal asyncResult As System.IAsyncResult) As String()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub BPAM_getUserClientDataList2Async(ByVal myUserID As Integer, ByVal username As String, ByVal password As String)
            Me.BPAM_getUserClientDataList2Async(myUserID, username, password, Nothing)
        End Sub
        
        Public Overloads Sub BPAM_getUserClientDataList2Async(ByVal myUserID As Integer, ByVal username As String, ByVal password As String, ByVal userState As Object)
            ' Caches the completion delegate for reuse across calls.
            If (Me.BPAM_getUserClientDataList2OperationCompleted Is Nothing) Then
                Me.BPAM_getUserClientDataList2OperationCompleted = AddressOf Me.OnBPAM_getUserClientDataList2OperationCompleted
            End If
            ' Queues the authenticated list request and returns immediately.
            Me.InvokeAsync("BPAM_getUserClientDataList2", New Object() {myUserID, username, password}, Me.BPAM_getUserClientDataList2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises BPAM_getUserClientDataList2Completed when a handler is attached.
        ''' </summary>
        Private Sub OnBPAM_getUserClientDataList2OperationCompleted(ByVal arg As Object)
            If (Not (Me.BPAM_getUserClientDataList2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BPAM_getUserClientDataList2Completed(Me, New BPAM_getUserClientDataList2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Uses the same request shape as BPAM_getUserClientDataList, a single user ID, but targets
        ''' a separate operation that also returns a String array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BPAM_getUserClientDataListGUID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BPAM_getUserClientDataListGUID(ByVal myUserID As Integer) As String()
            ' The operation name string decides which remote method runs, because both list calls
            ' send identical arguments.
            Dim results() As Object = Me.Invoke("BPAM_getUserClientDataListGUID", New Object() {myUserID})
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Begin form of the GUID list request.
        ''' </summary>
        Public Function BeginBPAM_getUserClientDataListGUID(ByVal myUserID As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("BPAM_getUserClientDataListGUID", New Object() {myUserID}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Completes the GUID list request and casts the reply to String().
        ''' </summary>
        Public Function EndBPAM_getUserClientDataListGUID(ByVal asyncResult As System.IAsyncResult) As String()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub BPAM_getUserClientDataListGUIDAsync(ByVal myUserID As Integer)
            Me.BPAM_getUserClientDataListGUIDAsync(myUserID, Nothing)
        End Sub
        
        Public Overloads Sub BPAM_getUserClientDataListGUIDAsync(ByVal myUserID As Integer, ByVal userState As Object)
            ' Creates the completion delegate once per client instance.
            If (Me.BPAM_getUserClientDataListGUIDOperationCompleted Is Nothing) Then
                Me.BPAM_getUserClientDataListGUIDOperationCompleted = AddressOf Me.OnBPAM_getUserClientDataListGUIDOperationCompleted
            End If
            ' Queues the GUID list request; the result is delivered through the matching Completed
            ' event.
            Me.InvokeAsync("BPAM_getUserClientDataListGUID", New Object() {myUserID}, Me.BPAM_getUserClientDataListGUIDOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises BPAM_getUserClientDataListGUIDCompleted when a handler is attached.
        ''' </summary>
        Private Sub OnBPAM_getUserClientDataListGUIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.BPAM_getUserClientDataListGUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BPAM_getUserClientDataListGUIDCompleted(Me, New BPAM_getUserClientDataListGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Authenticated form of the GUID list request, with the credentials after the user ID.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BPAM_getUserClientDataListGUID2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BPAM_getUserClientDataListGUID2(ByVal myUserID As Integer, ByVal username As String, ByVal password As String) As String()
            ' Three arguments in parameter order; the reply is a String array at results(0).
            Dim results() As Object = Me.Invoke("BPAM_getUserClientDataListGUID2", New Object() {myUserID, username, password})
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Begin form of the authenticated GUID list request.
        ''' </summary>
        Public Function BeginBPAM_getUserClientDataListGUID2(ByVal myUserID As Integer, ByVal username As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("BPAM_getUserClientDataListGUID2", New Object() {myUserID, username, password}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Ends the request and returns its String array, rethrowing any failure.
        ''' </summary>
        Public Function EndBPAM_getUserClientDataListGUID2(ByVal asyncResult As System.IAsyncResult) As String()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub BPAM_getUserClientDataListGUID2Async(ByVal myUserID As Integer, ByVal username As String, ByVal password As String)
            Me.BPAM_getUserClientDataListGUID2Async(myUserID, username, password, Nothing)
        End Sub
        
        Public Overloads Sub BPAM_getUserClientDataListGUID2Async(ByVal myUserID As Integer, ByVal username As String, ByVal password As String, ByVal userState As Object)
            ' Caches the completion delegate on first use.
            If (Me.BPAM_getUserClientDataListGUID2OperationCompleted Is Nothing) Then
                Me.BPAM_getUserClientDataListGUID2OperationCompleted = AddressOf Me.OnBPAM_getUserClientDataListGUID2OperationCompleted
            End If
            ' Queues the authenticated GUID list request.
            Me.InvokeAsync("BPAM_getUserClientDataListGUID2", New Object() {myUserID, username, password}, Me.BPAM_getUserClientDataListGUID2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises the typed completion event when a handler is attached.
        ''' </summary>
        Private Sub OnBPAM_getUserClientDataListGUID2OperationCompleted(ByVal arg As Object)
            If (Not (Me.BPAM_getUserClientDataListGUID2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BPAM_getUserClientDataListGUID2Completed(Me, New BPAM_getUserClientDataListGUID2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The starting date here is a String, unlike the Date parameters of
        ''' getSynchronisationDataGUID. It is sent exactly as given, with no date conversion, so the
        ''' caller decides its text format. The reply is base64-decoded bytes.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BPAM_getClientData", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BPAM_getClientData(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal myFromDate As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' Arguments go in the order user ID, file name, from-date text, matching the
            ' declaration.
            Dim results() As Object = Me.Invoke("BPAM_getClientData", New Object() {myUserID, clientFileName, myFromDate})
            ' Returns the decoded payload; a Nothing entry gives Nothing.
            Return CType(results(0),Byte())
        End Function
        
        ''' <summary>
        ''' Begin form of the client data request. The request starts here, and its result is read
        ''' through the IAsyncResult it returns.
        ''' </summary>
        Public Function BeginBPAM_getClientData(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal myFromDate As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The values are packed in the same order as in BPAM_getClientData, so both forms send
            ' the same message.
            Return Me.BeginInvoke("BPAM_getClientData", New Object() {myUserID, clientFileName, myFromDate}, callback, asyncState)
        End Function
        
    End Class
    
End Namespace
