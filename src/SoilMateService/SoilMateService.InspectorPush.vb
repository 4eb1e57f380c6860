' Wraps operations of a remote SOAP service as methods on a client proxy. Most operations come in
' up to four call styles: a blocking call through Invoke, a Begin/End pair through BeginInvoke and
' EndInvoke, and an event-based Async call through InvokeAsync, whose private handler raises a
' matching Completed event. The get operations return a string array, and the push operations send
' an XML string and return a nullable date. Each style names its operation by the same string, and
' that string must equal the attributed synchronous method's name, because the base class reads
' the SOAP metadata from that method. The state the methods share is the lazily cached completion
' delegates and the event backing fields. Option Strict Off allows late binding and implicit
' narrowing, but every result below is converted explicitly with CType.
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
        ''' This is the completion callback that InvokeAsync uses for the v1 GUID operation. The
        ''' base class calls it through the synchronization context captured when the call started,
        ''' passing an InvokeCompletedEventArgs that holds the response values, any error, the
        ''' cancel flag and the caller's userState.
        ''' </summary>
        Private Sub OngetPaddockInspectorClientFileGUIDv1OperationCompleted(ByVal arg As Object)
            ' Checks the event's backing field first, so that no args object is built when no
            ' handler is attached. With no handler, RaiseEvent alone would also do nothing.
            If (Not (Me.getPaddockInspectorClientFileGUIDv1CompletedEvent) Is Nothing) Then
                ' The argument arrives typed as Object because SendOrPostCallback takes Object. A
                ' wrong type would show up only at run time, as an InvalidCastException.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes Results, Error, Cancelled and UserState through unchanged. A handler must
                ' therefore check Error and Cancelled before it trusts the result values.
                RaiseEvent getPaddockInspectorClientFileGUIDv1Completed(Me, New getPaddockInspectorClientFileGUIDv1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getPaddockInspectorClientFileGUID2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getPaddockInspectorClientFileGUID2(ByVal email As String, ByVal username As String, ByVal password As String) As String()
            ' Invoke finds the attributed method by this name and serializes the three arguments
            ' by position into a wrapped literal request named after the operation. It sends the
            ' request with the attribute's SOAPAction, waits for the reply, and throws a SOAP
            ' fault as a SoapException. The array order must match this method's parameter order.
            Dim results() As Object = Me.Invoke("getPaddockInspectorClientFileGUID2", New Object() {email, username, password})
            ' Element 0 of the response array is the return value. A nil result element
            ' deserializes to Nothing, so callers must check for Nothing as well as for an empty
            ' array before reading Length.
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Function BegingetPaddockInspectorClientFileGUID2(ByVal email As String, ByVal username As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the same request and returns at once. The callback runs on a worker thread
            ' when the reply arrives, and asyncState comes back as IAsyncResult.AsyncState. Keep
            ' the returned handle for the matching End method.
            Return Me.BeginInvoke("getPaddockInspectorClientFileGUID2", New Object() {email, username, password}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndgetPaddockInspectorClientFileGUID2(ByVal asyncResult As System.IAsyncResult) As String()
            ' Blocks until the started request finishes, then returns the deserialized values or
            ' rethrows its error. A handle started by a push operation would put a date in element
            ' 0, and the String() cast below would then fail.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same first-element conversion as the blocking call, so Nothing is possible here too.
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Overloads Sub getPaddockInspectorClientFileGUID2Async(ByVal email As String, ByVal username As String, ByVal password As String)
            ' Passes Nothing as userState, so the Completed event's UserState is Nothing.
            ' Overlapping calls started this way cannot be told apart in the handler.
            Me.getPaddockInspectorClientFileGUID2Async(email, username, password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getPaddockInspectorClientFileGUID2Async(ByVal email As String, ByVal username As String, ByVal password As String, ByVal userState As Object)
            ' The completion delegate is created on first use and stored on the instance. Every
            ' later Async call of this operation reuses that one delegate instead of allocating
            ' another.
            If (Me.getPaddockInspectorClientFileGUID2OperationCompleted Is Nothing) Then
                ' Binds the cached delegate to the handler that turns the base class's
                ' InvokeCompletedEventArgs into this operation's Completed event.
                Me.getPaddockInspectorClientFileGUID2OperationCompleted = AddressOf Me.OngetPaddockInspectorClientFileGUID2OperationCompleted
            End If
            ' Queues the request and returns immediately. The Completed event is raised only if a
            ' handler is attached when the call finishes, so a handler added afterwards never sees
            ' this result.
            Me.InvokeAsync("getPaddockInspectorClientFileGUID2", New Object() {email, username, password}, Me.getPaddockInspectorClientFileGUID2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles completion of the three-argument GUID2 query. The string array, when present, is
        ''' element 0 of the Results it forwards.
        ''' </summary>
        Private Sub OngetPaddockInspectorClientFileGUID2OperationCompleted(ByVal arg As Object)
            If (Not (Me.getPaddockInspectorClientFileGUID2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error is set for both SOAP faults and transport failures. Cancelled is True
                ' after CancelAsync is called with this call's userState.
                RaiseEvent getPaddockInspectorClientFileGUID2Completed(Me, New getPaddockInspectorClientFileGUID2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getPaddockInspectorDeletedClientFile", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getPaddockInspectorDeletedClientFile(ByVal email As String, ByVal myDateFrom As String) As String()
            ' myDateFrom travels as a String, not a Date, so the client does no parsing or culture
            ' conversion. The text is sent exactly as given, and the server alone interprets its
            ' format.
            Dim results() As Object = Me.Invoke("getPaddockInspectorDeletedClientFile", New Object() {email, myDateFrom})
            ' Expects a string array back; a Nothing result passes through CType unchanged.
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Function BegingetPaddockInspectorDeletedClientFile(ByVal email As String, ByVal myDateFrom As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' This Begin/End pair uses no field of this class, so it can be mixed with the
            ' event-based Async methods on the same proxy instance.
            Return Me.BeginInvoke("getPaddockInspectorDeletedClientFile", New Object() {email, myDateFrom}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndgetPaddockInspectorDeletedClientFile(ByVal asyncResult As System.IAsyncResult) As String()
            ' Any failure of the started request is rethrown here, not in the callback, so the
            ' exception surfaces wherever End is called.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Overloads Sub getPaddockInspectorDeletedClientFileAsync(ByVal email As String, ByVal myDateFrom As String)
            ' Forwards to the overload that does the work, with a Nothing userState.
            Me.getPaddockInspectorDeletedClientFileAsync(email, myDateFrom, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getPaddockInspectorDeletedClientFileAsync(ByVal email As String, ByVal myDateFrom As String, ByVal userState As Object)
            ' This path, unlike the Begin method, needs the cached delegate, because InvokeAsync
            ' reports completion through a SendOrPostCallback rather than an AsyncCallback.
            If (Me.getPaddockInspectorDeletedClientFileOperationCompleted Is Nothing) Then
                Me.getPaddockInspectorDeletedClientFileOperationCompleted = AddressOf Me.OngetPaddockInspectorDeletedClientFileOperationCompleted
            End If
            ' The argument array is built now, so later changes to the caller's variables do not
            ' alter the queued request.
            Me.InvokeAsync("getPaddockInspectorDeletedClientFile", New Object() {email, myDateFrom}, Me.getPaddockInspectorDeletedClientFileOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once for each completed, failed or cancelled Async call of this operation.
        ''' </summary>
        Private Sub OngetPaddockInspectorDeletedClientFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.getPaddockInspectorDeletedClientFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState is the object given to the Async overload, or Nothing when the shorter
                ' overload was used.
                RaiseEvent getPaddockInspectorDeletedClientFileCompleted(Me, New getPaddockInspectorDeletedClientFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getPaddockInspectorDeletedClientFileGUID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getPaddockInspectorDeletedClientFileGUID(ByVal email As String, ByVal myDateFrom As String) As String()
            ' Takes the same parameters as the non-GUID deleted-file query but is a separate
            ' operation, with its own SOAPAction and request element. The server therefore answers
            ' it through a different operation.
            Dim results() As Object = Me.Invoke("getPaddockInspectorDeletedClientFileGUID", New Object() {email, myDateFrom})
            ' For example, a reply with two string items yields a two-element array, and a nil
            ' reply yields Nothing.
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Function BegingetPaddockInspectorDeletedClientFileGUID(ByVal email As String, ByVal myDateFrom As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' callback may be Nothing. In that case the caller waits on the returned handle's
            ' AsyncWaitHandle or simply calls End, which blocks until completion.
            Return Me.BeginInvoke("getPaddockInspectorDeletedClientFileGUID", New Object() {email, myDateFrom}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndgetPaddockInspectorDeletedClientFileGUID(ByVal asyncResult As System.IAsyncResult) As String()
            ' Call this once for each Begin call to observe the request's outcome and release its
            ' resources.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Overloads Sub getPaddockInspectorDeletedClientFileGUIDAsync(ByVal email As String, ByVal myDateFrom As String)
            ' Short overload with no state object, for callers that run one request at a time.
            Me.getPaddockInspectorDeletedClientFileGUIDAsync(email, myDateFrom, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getPaddockInspectorDeletedClientFileGUIDAsync(ByVal email As String, ByVal myDateFrom As String, ByVal userState As Object)
            ' The cached delegate for this operation is separate from the one for the non-GUID
            ' query, so each operation's completions reach only its own event.
            If (Me.getPaddockInspectorDeletedClientFileGUIDOperationCompleted Is Nothing) Then
                Me.getPaddockInspectorDeletedClientFileGUIDOperationCompleted = AddressOf Me.OngetPaddockInspectorDeletedClientFileGUIDOperationCompleted
            End If
            ' Returns before any network traffic completes. Results arrive only through the
            ' Completed event.
            Me.InvokeAsync("getPaddockInspectorDeletedClientFileGUID", New Object() {email, myDateFrom}, Me.getPaddockInspectorDeletedClientFileGUIDOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Builds the args for the GUID variant of the deleted-file query from the base class's
        ''' completion data.
        ''' </summary>
        Private Sub OngetPaddockInspectorDeletedClientFileGUIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.getPaddockInspectorDeletedClientFileGUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getPaddockInspectorDeletedClientFileGUIDCompleted(Me, New getPaddockInspectorDeletedClientFileGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getPaddockInspectorDeletedClientFileGUID2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getPaddockInspectorDeletedClientFileGUID2(ByVal email As String, ByVal myDateFrom As String, ByVal username As String, ByVal password As String) As String()
            ' Sends username and password after email and myDateFrom, as ordinary request body
            ' elements in that order. Swapping the last two array entries would send each value
            ' under the other's element name.
            Dim results() As Object = Me.Invoke("getPaddockInspectorDeletedClientFileGUID2", New Object() {email, myDateFrom, username, password})
            ' As with the other queries, the result is a string array or Nothing.
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Function BegingetPaddockInspectorDeletedClientFileGUID2(ByVal email As String, ByVal myDateFrom As String, ByVal username As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' All four values are captured into the request array before the call returns, and the
            ' credentials travel with every request.
            Return Me.BeginInvoke("getPaddockInspectorDeletedClientFileGUID2", New Object() {email, myDateFrom, username, password}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndgetPaddockInspectorDeletedClientFileGUID2(ByVal asyncResult As System.IAsyncResult) As String()
            ' Throws here if the server rejected the request, for example with a SOAP fault. The
            ' caller then gets no array.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Overloads Sub getPaddockInspectorDeletedClientFileGUID2Async(ByVal email As String, ByVal myDateFrom As String, ByVal username As String, ByVal password As String)
            ' Delegates to the five-argument overload with a Nothing userState.
            Me.getPaddockInspectorDeletedClientFileGUID2Async(email, myDateFrom, username, password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getPaddockInspectorDeletedClientFileGUID2Async(ByVal email As String, ByVal myDateFrom As String, ByVal username As String, ByVal password As String, ByVal userState As Object)
            ' The Nothing check makes the first Async call create the delegate. Later calls reuse
            ' it, even when several calls overlap.
            If (Me.getPaddockInspectorDeletedClientFileGUID2OperationCompleted Is Nothing) Then
                Me.getPaddockInspectorDeletedClientFileGUID2OperationCompleted = AddressOf Me.OngetPaddockInspectorDeletedClientFileGUID2OperationCompleted
            End If
            ' Passing distinct userState objects to overlapping calls lets the Completed handler
            ' match each result to its request.
            Me.InvokeAsync("getPaddockInspectorDeletedClientFileGUID2", New Object() {email, myDateFrom, username, password}, Me.getPaddockInspectorDeletedClientFileGUID2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the credentialed deleted-file query. It forwards the base class's
        ''' results to the event.
        ''' </summary>
        Private Sub OngetPaddockInspectorDeletedClientFileGUID2OperationCompleted(ByVal arg As Object)
            If (Not (Me.getPaddockInspectorDeletedClientFileGUID2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getPaddockInspectorDeletedClientFileGUID2Completed(Me, New getPaddockInspectorDeletedClientFileGUID2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/pushPaddockInspectorDataGUID2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function pushPaddockInspectorDataGUID2(ByVal myXML As String, ByVal userEmail As String, ByVal ClientFileName As String, ByVal ClientFileNameGUID As String, ByVal username As String, ByVal password As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> System.Nullable(Of Date)
            ' Sends the XML payload as a plain string element, so the serializer escapes its
            ' markup as text and the server must parse it back. The six values go in this order:
            ' payload, user email, client file name, its GUID, username and password.
            Dim results() As Object = Me.Invoke("pushPaddockInspectorDataGUID2", New Object() {myXML, userEmail, ClientFileName, ClientFileNameGUID, username, password})
            ' The return element is nillable. A nil reply becomes a Nullable(Of Date) with
            ' HasValue False, and a real date becomes a value. Reading Value without checking
            ' HasValue throws InvalidOperationException.
            Return CType(results(0),System.Nullable(Of Date))
        End Function
        
        '''<remarks/>
        Public Function BeginpushPaddockInspectorDataGUID2(ByVal myXML As String, ByVal userEmail As String, ByVal ClientFileName As String, ByVal ClientFileNameGUID As String, ByVal username As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the six-argument push without blocking. The payload and credentials are in
            ' the array before this method returns.
            Return Me.BeginInvoke("pushPaddockInspectorDataGUID2", New Object() {myXML, userEmail, ClientFileName, ClientFileNameGUID, username, password}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndpushPaddockInspectorDataGUID2(ByVal asyncResult As System.IAsyncResult) As System.Nullable(Of Date)
            ' Converting the boxed element back to Nullable(Of Date) works both for a boxed Date
            ' and for Nothing, so a missing date does not throw here.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Nullable(Of Date))
        End Function
        
        '''<remarks/>
        Public Overloads Sub pushPaddockInspectorDataGUID2Async(ByVal myXML As String, ByVal userEmail As String, ByVal ClientFileName As String, ByVal ClientFileNameGUID As String, ByVal username As String, ByVal password As String)
            ' Adds a Nothing userState and delegates.
            Me.pushPaddockInspectorDataGUID2Async(myXML, userEmail, ClientFileName, ClientFileNameGUID, username, password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub pushPaddockInspectorDataGUID2Async(ByVal myXML As String, ByVal userEmail As String, ByVal ClientFileName As String, ByVal ClientFileNameGUID As String, ByVal username As String, ByVal password As String, ByVal userState As Object)
            ' Each push operation has its own cached delegate, so its completions raise only its
            ' own event.
            If (Me.pushPaddockInspectorDataGUID2OperationCompleted Is Nothing) Then
                Me.pushPaddockInspectorDataGUID2OperationCompleted = AddressOf Me.OnpushPaddockInspectorDataGUID2OperationCompleted
            End If
            ' The queued push sends the whole payload in one request; nothing is split or
            ' streamed.
            Me.InvokeAsync("pushPaddockInspectorDataGUID2", New Object() {myXML, userEmail, ClientFileName, ClientFileNameGUID, username, password}, Me.pushPaddockInspectorDataGUID2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises the push Completed event. Its results carry the nullable date when the call
        ''' succeeded.
        ''' </summary>
        Private Sub OnpushPaddockInspectorDataGUID2OperationCompleted(ByVal arg As Object)
            If (Not (Me.pushPaddockInspectorDataGUID2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent pushPaddockInspectorDataGUID2Completed(Me, New pushPaddockInspectorDataGUID2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/pushPaddockInspectorDataGUID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function pushPaddockInspectorDataGUID(ByVal myXML As String, ByVal userEmail As String, ByVal ClientFileName As String, ByVal ClientFileNameGUID As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> System.Nullable(Of Date)
            ' Four-argument push without credentials. The payload, email, file name and GUID fill
            ' the request in that order.
            Dim results() As Object = Me.Invoke("pushPaddockInspectorDataGUID", New Object() {myXML, userEmail, ClientFileName, ClientFileNameGUID})
            ' Returns Nothing, with no value, when the server answers with a nil date.
            Return CType(results(0),System.Nullable(Of Date))
        End Function
        
        '''<remarks/>
        Public Function BeginpushPaddockInspectorDataGUID(ByVal myXML As String, ByVal userEmail As String, ByVal ClientFileName As String, ByVal ClientFileNameGUID As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begin variant of the four-argument push. Pair it only with
            ' EndpushPaddockInspectorDataGUID.
            Return Me.BeginInvoke("pushPaddockInspectorDataGUID", New Object() {myXML, userEmail, ClientFileName, ClientFileNameGUID}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndpushPaddockInspectorDataGUID(ByVal asyncResult As System.IAsyncResult) As System.Nullable(Of Date)
            ' Rethrows any error from the started push, then converts element 0 to a nullable
            ' date.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Nullable(Of Date))
        End Function
        
        '''<remarks/>
        Public Overloads Sub pushPaddockInspectorDataGUIDAsync(ByVal myXML As String, ByVal userEmail As String, ByVal ClientFileName As String, ByVal ClientFileNameGUID As String)
            ' Forwards with a Nothing userState.
            Me.pushPaddockInspectorDataGUIDAsync(myXML, userEmail, ClientFileName, ClientFileNameGUID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub pushPaddockInspectorDataGUIDAsync(ByVal myXML As String, ByVal userEmail As String, ByVal ClientFileName As String, ByVal ClientFileNameGUID As String, ByVal userState As Object)
            ' Creates the delegate on the first Async push of this kind only.
            If (Me.pushPaddockInspectorDataGUIDOperationCompleted Is Nothing) Then
                Me.pushPaddockInspectorDataGUIDOperationCompleted = AddressOf Me.OnpushPaddockInspectorDataGUIDOperationCompleted
            End If
            ' Queues the push. Its outcome is reported only through the Completed event.
            Me.InvokeAsync("pushPaddockInspectorDataGUID", New Object() {myXML, userEmail, ClientFileName, ClientFileNameGUID}, Me.pushPaddockInspectorDataGUIDOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the completion data for the four-argument GUID push into its own args type.
        ''' </summary>
        Private Sub OnpushPaddockInspectorDataGUIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.pushPaddockInspectorDataGUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent pushPaddockInspectorDataGUIDCompleted(Me, New pushPaddockInspectorDataGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/pushPaddockInspectorDataGUID3", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function pushPaddockInspectorDataGUID3(ByVal myXML As String, ByVal userEmail As String, ByVal ClientFileName As String, ByVal ClientFileNameGUID As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> System.Nullable(Of Date)
            ' Takes the same four arguments as pushPaddockInspectorDataGUID but names a different
            ' operation. The SOAPAction header and wrapper element therefore differ, and the
            ' server routes the request separately.
            Dim results() As Object = Me.Invoke("pushPaddockInspectorDataGUID3", New Object() {myXML, userEmail, ClientFileName, ClientFileNameGUID})
            ' A nil reply again maps to a nullable date with no value.
            Return CType(results(0),System.Nullable(Of Date))
        End Function
        
        '''<remarks/>
        Public Function BeginpushPaddockInspectorDataGUID3(ByVal myXML As String, ByVal userEmail As String, ByVal ClientFileName As String, ByVal ClientFileNameGUID As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Only the operation name distinguishes this Begin call from the GUID push with the
            ' same arguments.
            Return Me.BeginInvoke("pushPaddockInspectorDataGUID3", New Object() {myXML, userEmail, ClientFileName, ClientFileNameGUID}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndpushPaddockInspectorDataGUID3(ByVal asyncResult As System.IAsyncResult) As System.Nullable(Of Date)
            ' Waits for and unwraps the GUID3 push result.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Nullable(Of Date))
        End Function
        
        '''<remarks/>
        Public Overloads Sub pushPaddockInspectorDataGUID3Async(ByVal myXML As String, ByVal userEmail As String, ByVal ClientFileName As String, ByVal ClientFileNameGUID As String)
            ' Forwards with a Nothing userState.
            Me.pushPaddockInspectorDataGUID3Async(myXML, userEmail, ClientFileName, ClientFileNameGUID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub pushPaddockInspectorDataGUID3Async(ByVal myXML As String, ByVal userEmail As String, ByVal ClientFileName As String, ByVal ClientFileNameGUID As String, ByVal userState As Object)
            ' Lazily creates the GUID3 completion delegate.
            If (Me.pushPaddockInspectorDataGUID3OperationCompleted Is Nothing) Then
                Me.pushPaddockInspectorDataGUID3OperationCompleted = AddressOf Me.OnpushPaddockInspectorDataGUID3OperationCompleted
            End If
            ' The operation string must match the synchronous method's name exactly, or the base
            ' class cannot find the SOAP metadata.
            Me.InvokeAsync("pushPaddockInspectorDataGUID3", New Object() {myXML, userEmail, ClientFileName, ClientFileNameGUID}, Me.pushPaddockInspectorDataGUID3OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises the GUID3 Completed event when a handler is attached.
        ''' </summary>
        Private Sub OnpushPaddockInspectorDataGUID3OperationCompleted(ByVal arg As Object)
            If (Not (Me.pushPaddockInspectorDataGUID3CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent pushPaddockInspectorDataGUID3Completed(Me, New pushPaddockInspectorDataGUID3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/pushPaddockInspectorData", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function pushPaddockInspectorData(ByVal myXML As String, ByVal userEmail As String, ByVal ClientFileName As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> System.Nullable(Of Date)
            ' Three-argument push with no GUID and no credentials: payload, email and client file
            ' name, in that order.
            Dim results() As Object = Me.Invoke("pushPaddockInspectorData", New Object() {myXML, userEmail, ClientFileName})
            ' Same nullable-date conversion as the other push operations.
            Return CType(results(0),System.Nullable(Of Date))
        End Function
        
        '''<remarks/>
        Public Function BeginpushPaddockInspectorData(ByVal myXML As String, ByVal userEmail As String, ByVal ClientFileName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begins the three-argument push without blocking the caller.
            Return Me.BeginInvoke("pushPaddockInspectorData", New Object() {myXML, userEmail, ClientFileName}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndpushPaddockInspectorData(ByVal asyncResult As System.IAsyncResult) As System.Nullable(Of Date)
            ' Completes the three-argument push, or throws its error.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Nullable(Of Date))
        End Function
        
        '''<remarks/>
        Public Overloads Sub pushPaddockInspectorDataAsync(ByVal myXML As String, ByVal userEmail As String, ByVal ClientFileName As String)
            ' Delegates with a Nothing userState.
            Me.pushPaddockInspectorDataAsync(myXML, userEmail, ClientFileName, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub pushPaddockInspectorDataAsync(ByVal myXML As String, ByVal userEmail As String, ByVal ClientFileName As String, ByVal userState As Object)
            ' Lazily creates the delegate for this push.
            If (Me.pushPaddockInspectorDataOperationCompleted Is Nothing) Then
                Me.pushPaddockInspectorDataOperationCompleted = AddressOf Me.OnpushPaddockInspectorDataOperationCompleted
            End If
            ' Queues the three-argument push. The handler below reports its result.
            Me.InvokeAsync("pushPaddockInspectorData", New Object() {myXML, userEmail, ClientFileName}, Me.pushPaddockInspectorDataOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards completion of the three-argument push to its Completed event.
        ''' </summary>
        Private Sub OnpushPaddockInspectorDataOperationCompleted(ByVal arg As Object)
            If (Not (Me.pushPaddockInspectorDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent pushPaddockInspectorDataCompleted(Me, New pushPaddockInspectorDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/pushPaddockInspectorDeletedClientFile", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function pushPaddockInspectorDeletedClientFile(ByVal myXML As String, ByVal userEmail As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> System.Nullable(Of Date)
            ' Pushes an XML payload for deleted client files with only the user email. There is no
            ' file name, because the payload itself is the only content sent.
            Dim results() As Object = Me.Invoke("pushPaddockInspectorDeletedClientFile", New Object() {myXML, userEmail})
            ' Nothing means the server returned a nil date.
            Return CType(results(0),System.Nullable(Of Date))
        End Function
        
        '''<remarks/>
        Public Function BeginpushPaddockInspectorDeletedClientFile(ByVal myXML As String, ByVal userEmail As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the deleted-file push and returns a handle for
            ' EndpushPaddockInspectorDeletedClientFile.
            Return Me.BeginInvoke("pushPaddockInspectorDeletedClientFile", New Object() {myXML, userEmail}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndpushPaddockInspectorDeletedClientFile(ByVal asyncResult As System.IAsyncResult) As System.Nullable(Of Date)
            ' Blocks until the deleted-file push finishes.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Nullable(Of Date))
        End Function
        
        '''<remarks/>
        Public Overloads Sub pushPaddockInspectorDeletedClientFileAsync(ByVal myXML As String, ByVal userEmail As String)
            ' Delegates with a Nothing userState.
            Me.pushPaddockInspectorDeletedClientFileAsync(myXML, userEmail, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub pushPaddockInspectorDeletedClientFileAsync(ByVal myXML As String, ByVal userEmail As String, ByVal userState As Object)
            ' Creates the deleted-file push delegate once per proxy instance.
            If (Me.pushPaddockInspectorDeletedClientFileOperationCompleted Is Nothing) Then
                Me.pushPaddockInspectorDeletedClientFileOperationCompleted = AddressOf Me.OnpushPaddockInspectorDeletedClientFileOperationCompleted
            End If
            ' Queues the deleted-file push.
            Me.InvokeAsync("pushPaddockInspectorDeletedClientFile", New Object() {myXML, userEmail}, Me.pushPaddockInspectorDeletedClientFileOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises the deleted-file push Completed event.
        ''' </summary>
        Private Sub OnpushPaddockInspectorDeletedClientFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.pushPaddockInspectorDeletedClientFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent pushPaddockInspectorDeletedClientFileCompleted(Me, New pushPaddockInspectorDeletedClientFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/pushPaddockInspectorDeletedClientFileGUID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function pushPaddockInspectorDeletedClientFileGUID(ByVal myXML As String, ByVal userEmail As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> System.Nullable(Of Date)
            ' Same two arguments as the plain deleted-file push but a separate GUID operation on
            ' the server.
            Dim results() As Object = Me.Invoke("pushPaddockInspectorDeletedClientFileGUID", New Object() {myXML, userEmail})
            ' Converts the nillable date in element 0 of the response.
            Return CType(results(0),System.Nullable(Of Date))
        End Function
        
        '''<remarks/>
        Public Function BeginpushPaddockInspectorDeletedClientFileGUID(ByVal myXML As String, ByVal userEmail As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begin variant of the GUID deleted-file push.
            Return Me.BeginInvoke("pushPaddockInspectorDeletedClientFileGUID", New Object() {myXML, userEmail}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndpushPaddockInspectorDeletedClientFileGUID(ByVal asyncResult As System.IAsyncResult) As System.Nullable(Of Date)
            ' Waits for the GUID deleted-file push and rethrows any error.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Nullable(Of Date))
        End Function
        
        '''<remarks/>
        Public Overloads Sub pushPaddockInspectorDeletedClientFileGUIDAsync(ByVal myXML As String, ByVal userEmail As String)
            ' Delegates with a Nothing userState.
            Me.pushPaddockInspectorDeletedClientFileGUIDAsync(myXML, userEmail, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub pushPaddockInspectorDeletedClientFileGUIDAsync(ByVal myXML As String, ByVal userEmail As String, ByVal userState As Object)
            ' Creates the GUID deleted-file delegate on first use.
            If (Me.pushPaddockInspectorDeletedClientFileGUIDOperationCompleted Is Nothing) Then
                Me.pushPaddockInspectorDeletedClientFileGUIDOperationCompleted = AddressOf Me.OnpushPaddockInspectorDeletedClientFileGUIDOperationCompleted
            End If
            ' Queues the GUID deleted-file push.
            Me.InvokeAsync("pushPaddockInspectorDeletedClientFileGUID", New Object() {myXML, userEmail}, Me.pushPaddockInspectorDeletedClientFileGUIDOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises the Completed event for the GUID deleted-file push.
        ''' </summary>
        Private Sub OnpushPaddockInspectorDeletedClientFileGUIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.pushPaddockInspectorDeletedClientFileGUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent pushPaddockInspectorDeletedClientFileGUIDCompleted(Me, New pushPaddockInspectorDeletedClientFileGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/pushPaddockInspectorDeletedClientFileGUID2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function pushPaddockInspectorDeletedClientFileGUID2(ByVal myXML As String, ByVal userEmail As String, ByVal username As String, ByVal password As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> System.Nullable(Of Date)
            ' Credentialed deleted-file push. The payload, email, username and password go in that
            ' order, and the reply is a nullable date.
            Dim results() As Object = Me.Invoke("pushPaddockInspectorDeletedClientFileGUID2", New Object() {myXML, userEmail, username, password})
            ' HasValue False on the result means the server sent a nil date.
            Return CType(results(0),System.Nullable(Of Date))
        End Function
        
        '''<remarks/>
        Public Function BeginpushPaddockInspectorDeletedClientFileGUID2(ByVal myXML As String, ByVal userEmail As String, ByVal username As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the credentialed deleted-file push. Its handle belongs to the End method
            ' below.
            Return Me.BeginInvoke("pushPaddockInspectorDeletedClientFileGUID2", New Object() {myXML, userEmail, username, password}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndpushPaddockInspectorDeletedClientFileGUID2(ByVal asyncResult As System.IAsyncResult) As System.Nullable(Of Date)
            ' Finishes the credentialed deleted-file push, rethrowing a fault or transport error,
            ' and returns the nullable date from element 0.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Nullable(Of Date))
        End Function
        
    End Class
    
End Namespace
