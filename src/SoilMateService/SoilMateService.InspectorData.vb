' Client-side proxy methods that send SOAP document/literal requests for inspector data, deleted
' records, a starting key value, master-data lists and client-file lists. Each remote operation
' gets up to four entry points: a blocking call, a Begin/End pair, an event-based Async method
' with an optional userState, and a private handler that raises the operation's Completed event.
' All paths funnel into the inherited Invoke, BeginInvoke or InvokeAsync, keyed by the operation
' name string. The instance shares per-operation callback fields and event backing fields across
' calls. An End call must receive the IAsyncResult returned by its own Begin call.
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
        
        '''<remarks/>
        Public Overloads Sub getPaddockInspectorDataByTableGUIDNoMediaAsync(ByVal email As String, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal tableName As String, ByVal myFromDate As String, ByVal userState As Object)
            ' The callback field starts as Nothing and is filled on the first asynchronous call,
            ' so later calls on this instance reuse one delegate instead of building a new one
            ' each time.
            If (Me.getPaddockInspectorDataByTableGUIDNoMediaOperationCompleted Is Nothing) Then
                Me.getPaddockInspectorDataByTableGUIDNoMediaOperationCompleted = AddressOf Me.OngetPaddockInspectorDataByTableGUIDNoMediaOperationCompleted
            End If
            ' The base class finds the operation by this name and maps the array onto request
            ' elements by position, so the five values must stay in parameter order; the call
            ' returns at once and the result arrives later through the cached callback.
            Me.InvokeAsync("getPaddockInspectorDataByTableGUIDNoMedia", New Object() {email, clientFileName, ClientFileNameGUID, tableName, myFromDate}, Me.getPaddockInspectorDataByTableGUIDNoMediaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the request finishes, on the synchronization context captured when it started
        ''' (for a UI app, the UI thread), and turns the untyped completion data into
        ''' operation-specific event arguments.
        ''' </summary>
        Private Sub OngetPaddockInspectorDataByTableGUIDNoMediaOperationCompleted(ByVal arg As Object)
            ' This reads the backing field that VB creates for the event; with no subscribers, the
            ' response and any error are simply discarded.
            If (Not (Me.getPaddockInspectorDataByTableGUIDNoMediaCompletedEvent) Is Nothing) Then
                ' InvokeAsync always passes an InvokeCompletedEventArgs to this callback, so the
                ' cast holds; its Results array carries the decoded return value at index 0.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState are forwarded unchanged so a subscriber can check
                ' for failure or cancellation before reading any result.
                RaiseEvent getPaddockInspectorDataByTableGUIDNoMediaCompleted(Me, New getPaddockInspectorDataByTableGUIDNoMediaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getPaddockInspectorDataByTableGUIDMediaOnly", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getPaddockInspectorDataByTableGUIDMediaOnly(ByVal email As String, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal tableName As String, ByVal myFromDate As String) As String()
            ' Blocks the calling thread until the response is parsed; a SOAP fault or transport
            ' failure is thrown from Invoke, so the return line never runs on failure.
            Dim results() As Object = Me.Invoke("getPaddockInspectorDataByTableGUIDMediaOnly", New Object() {email, clientFileName, ClientFileNameGUID, tableName, myFromDate})
            ' Index 0 holds the deserialized return value; a nil element in the response casts to
            ' Nothing, so callers should test the array before indexing it.
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Function BegingetPaddockInspectorDataByTableGUIDMediaOnly(ByVal email As String, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal tableName As String, ByVal myFromDate As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the same request without blocking; callback fires when the response is ready,
            ' and asyncState comes back on the IAsyncResult for the caller's own bookkeeping.
            Return Me.BeginInvoke("getPaddockInspectorDataByTableGUIDMediaOnly", New Object() {email, clientFileName, ClientFileNameGUID, tableName, myFromDate}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndgetPaddockInspectorDataByTableGUIDMediaOnly(ByVal asyncResult As System.IAsyncResult) As String()
            ' EndInvoke waits if the request is still running and rethrows any error raised during
            ' it, so failures started by the Begin half surface here.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The string array is unwrapped from index 0 exactly as in the blocking form.
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Overloads Sub getPaddockInspectorDataByTableGUIDMediaOnlyAsync(ByVal email As String, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal tableName As String, ByVal myFromDate As String)
            ' Passes Nothing as userState, so a handler cannot tell overlapping calls made through
            ' this overload apart.
            Me.getPaddockInspectorDataByTableGUIDMediaOnlyAsync(email, clientFileName, ClientFileNameGUID, tableName, myFromDate, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getPaddockInspectorDataByTableGUIDMediaOnlyAsync(ByVal email As String, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal tableName As String, ByVal myFromDate As String, ByVal userState As Object)
            ' Same lazy one-time creation of the completion delegate as the other Async methods;
            ' the field belongs to this operation only.
            If (Me.getPaddockInspectorDataByTableGUIDMediaOnlyOperationCompleted Is Nothing) Then
                Me.getPaddockInspectorDataByTableGUIDMediaOnlyOperationCompleted = AddressOf Me.OngetPaddockInspectorDataByTableGUIDMediaOnlyOperationCompleted
            End If
            ' userState is the key the base class uses to track the pending call, and CancelAsync
            ' needs it; a value already in use by a pending call is rejected.
            Me.InvokeAsync("getPaddockInspectorDataByTableGUIDMediaOnly", New Object() {email, clientFileName, ClientFileNameGUID, tableName, myFromDate}, Me.getPaddockInspectorDataByTableGUIDMediaOnlyOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called by the base class once the media-only request completes, succeeds, fails or is
        ''' cancelled.
        ''' </summary>
        Private Sub OngetPaddockInspectorDataByTableGUIDMediaOnlyOperationCompleted(ByVal arg As Object)
            ' Skipping the raise when nobody listens means an error from this call goes unnoticed
            ' unless a handler is attached before the call starts.
            If (Not (Me.getPaddockInspectorDataByTableGUIDMediaOnlyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed event arguments receive the whole Results array, not just element 0,
                ' so their own accessor does the final unwrapping.
                RaiseEvent getPaddockInspectorDataByTableGUIDMediaOnlyCompleted(Me, New getPaddockInspectorDataByTableGUIDMediaOnlyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getPaddockInspectorDataByTableGUID2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getPaddockInspectorDataByTableGUID2(ByVal email As String, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal tableName As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String) As System.Xml.XmlNode
            ' Seven values go out in this order: email, clientFileName, ClientFileNameGUID,
            ' tableName, myFromDate, username, password; swapping username and password would send
            ' each value under the wrong element name.
            Dim results() As Object = Me.Invoke("getPaddockInspectorDataByTableGUID2", New Object() {email, clientFileName, ClientFileNameGUID, tableName, myFromDate, username, password})
            ' The response body comes back as a raw XmlNode rather than typed objects, so callers
            ' must navigate its child elements themselves.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Function BegingetPaddockInspectorDataByTableGUID2(ByVal email As String, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal tableName As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same seven-value array as the blocking form, with callback and asyncState appended
            ' for the asynchronous-result pattern.
            Return Me.BeginInvoke("getPaddockInspectorDataByTableGUID2", New Object() {email, clientFileName, ClientFileNameGUID, tableName, myFromDate, username, password}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndgetPaddockInspectorDataByTableGUID2(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            ' Any exception raised during the request is rethrown here, not inside the Begin call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' As in the blocking form, the node at index 0 is returned as is, and a nil response
            ' yields Nothing.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getPaddockInspectorDataByTableGUID2Async(ByVal email As String, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal tableName As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String)
            ' Forwards to the overload below with a Nothing userState.
            Me.getPaddockInspectorDataByTableGUID2Async(email, clientFileName, ClientFileNameGUID, tableName, myFromDate, username, password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getPaddockInspectorDataByTableGUID2Async(ByVal email As String, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal tableName As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String, ByVal userState As Object)
            ' The delegate is created once per instance and then reused for every later call of
            ' this operation.
            If (Me.getPaddockInspectorDataByTableGUID2OperationCompleted Is Nothing) Then
                Me.getPaddockInspectorDataByTableGUID2OperationCompleted = AddressOf Me.OngetPaddockInspectorDataByTableGUID2OperationCompleted
            End If
            ' The credential values travel as ordinary message parameters in the request, in the
            ' same positions as for the blocking call.
            Me.InvokeAsync("getPaddockInspectorDataByTableGUID2", New Object() {email, clientFileName, ClientFileNameGUID, tableName, myFromDate, username, password}, Me.getPaddockInspectorDataByTableGUID2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the credentialed table query; it runs once per finished
        ''' asynchronous call.
        ''' </summary>
        Private Sub OngetPaddockInspectorDataByTableGUID2OperationCompleted(ByVal arg As Object)
            ' Subscribers must be attached before the call finishes; a handler added afterwards
            ' never sees this result.
            If (Not (Me.getPaddockInspectorDataByTableGUID2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passing invokeArgs.UserState through lets a subscriber match this event to the
                ' call that started it.
                RaiseEvent getPaddockInspectorDataByTableGUID2Completed(Me, New getPaddockInspectorDataByTableGUID2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getPaddockInspectorDeletedData", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getPaddockInspectorDeletedData(ByVal email As String, ByVal clientFileName As String, ByVal myFromDate As String) As System.Xml.XmlNode
            ' Only three values are sent here: email, clientFileName and myFromDate, with no GUID
            ' or table name.
            Dim results() As Object = Me.Invoke("getPaddockInspectorDeletedData", New Object() {email, clientFileName, myFromDate})
            ' The deleted-record data arrives as one XmlNode taken from index 0 of the results.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Function BegingetPaddockInspectorDeletedData(ByVal email As String, ByVal clientFileName As String, ByVal myFromDate As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Non-blocking counterpart of the three-value deleted-data request.
            Return Me.BeginInvoke("getPaddockInspectorDeletedData", New Object() {email, clientFileName, myFromDate}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndgetPaddockInspectorDeletedData(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            ' Must receive the IAsyncResult returned by the matching Begin call; a result from
            ' another operation would be unwrapped with the wrong return type.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Returns Nothing when the response element is nil.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getPaddockInspectorDeletedDataAsync(ByVal email As String, ByVal clientFileName As String, ByVal myFromDate As String)
            ' Convenience overload with no userState.
            Me.getPaddockInspectorDeletedDataAsync(email, clientFileName, myFromDate, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getPaddockInspectorDeletedDataAsync(ByVal email As String, ByVal clientFileName As String, ByVal myFromDate As String, ByVal userState As Object)
            ' The per-operation callback field is filled only once, when it is still Nothing.
            If (Me.getPaddockInspectorDeletedDataOperationCompleted Is Nothing) Then
                Me.getPaddockInspectorDeletedDataOperationCompleted = AddressOf Me.OngetPaddockInspectorDeletedDataOperationCompleted
            End If
            ' Three-element argument array, in the same order as the blocking call.
            Me.InvokeAsync("getPaddockInspectorDeletedData", New Object() {email, clientFileName, myFromDate}, Me.getPaddockInspectorDeletedDataOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs after the deleted-data request completes and re-raises the result as a typed event.
        ''' </summary>
        Private Sub OngetPaddockInspectorDeletedDataOperationCompleted(ByVal arg As Object)
            ' Skips the event when nothing is subscribed.
            If (Not (Me.getPaddockInspectorDeletedDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event arguments carry the results array plus the error, cancel flag and
                ' state from the base class.
                RaiseEvent getPaddockInspectorDeletedDataCompleted(Me, New getPaddockInspectorDeletedDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getPaddockInspectorDeletedDataGUID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getPaddockInspectorDeletedDataGUID(ByVal email As String, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal myFromDate As String) As System.Xml.XmlNode
            ' Four values are sent: email, clientFileName, ClientFileNameGUID and myFromDate, so
            ' this variant adds the GUID to the plain deleted-data request.
            Dim results() As Object = Me.Invoke("getPaddockInspectorDeletedDataGUID", New Object() {email, clientFileName, ClientFileNameGUID, myFromDate})
            ' The XmlNode at index 0 is the whole deserialized response value.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Function BegingetPaddockInspectorDeletedDataGUID(ByVal email As String, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal myFromDate As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begins the four-value GUID request; the result is collected through the End method
            ' below.
            Return Me.BeginInvoke("getPaddockInspectorDeletedDataGUID", New Object() {email, clientFileName, ClientFileNameGUID, myFromDate}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndgetPaddockInspectorDeletedDataGUID(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            ' Blocks until completion if needed and rethrows request errors.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Casts the first result element to XmlNode; a nil element gives Nothing.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getPaddockInspectorDeletedDataGUIDAsync(ByVal email As String, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal myFromDate As String)
            ' Delegates to the userState overload, passing Nothing.
            Me.getPaddockInspectorDeletedDataGUIDAsync(email, clientFileName, ClientFileNameGUID, myFromDate, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getPaddockInspectorDeletedDataGUIDAsync(ByVal email As String, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal myFromDate As String, ByVal userState As Object)
            ' Lazily binds the handler so one delegate serves every asynchronous GUID deleted-data
            ' call.
            If (Me.getPaddockInspectorDeletedDataGUIDOperationCompleted Is Nothing) Then
                Me.getPaddockInspectorDeletedDataGUIDOperationCompleted = AddressOf Me.OngetPaddockInspectorDeletedDataGUIDOperationCompleted
            End If
            ' The array order must match the four-parameter blocking form because elements are
            ' matched by position.
            Me.InvokeAsync("getPaddockInspectorDeletedDataGUID", New Object() {email, clientFileName, ClientFileNameGUID, myFromDate}, Me.getPaddockInspectorDeletedDataGUIDOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the GUID deleted-data request.
        ''' </summary>
        Private Sub OngetPaddockInspectorDeletedDataGUIDOperationCompleted(ByVal arg As Object)
            ' A call that fails while no handler is attached loses its error here.
            If (Not (Me.getPaddockInspectorDeletedDataGUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the untyped completion data in the operation-specific event arguments.
                RaiseEvent getPaddockInspectorDeletedDataGUIDCompleted(Me, New getPaddockInspectorDeletedDataGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getStartKeyRange", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getStartKeyRange(ByVal email As String, ByVal isMobile As Boolean, ByVal deviceID As String) As Integer
            ' isMobile is boxed into the Object array as a Boolean and serialized as a boolean
            ' element; the reply is a single integer.
            Dim results() As Object = Me.Invoke("getStartKeyRange", New Object() {email, isMobile, deviceID})
            ' CType of Nothing to Integer yields 0, so a nil result would be indistinguishable
            ' from a real 0.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Function BegingetStartKeyRange(ByVal email As String, ByVal isMobile As Boolean, ByVal deviceID As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the key request without blocking; the same three values are sent.
            Return Me.BeginInvoke("getStartKeyRange", New Object() {email, isMobile, deviceID}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndgetStartKeyRange(ByVal asyncResult As System.IAsyncResult) As Integer
            ' Waits for the key request and rethrows any failure it produced.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Unboxes the integer at index 0; the same Nothing-to-0 conversion applies here.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getStartKeyRangeAsync(ByVal email As String, ByVal isMobile As Boolean, ByVal deviceID As String)
            ' Calls the full overload with a Nothing userState.
            Me.getStartKeyRangeAsync(email, isMobile, deviceID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getStartKeyRangeAsync(ByVal email As String, ByVal isMobile As Boolean, ByVal deviceID As String, ByVal userState As Object)
            ' The delegate is created on the first asynchronous key request and kept on the
            ' instance.
            If (Me.getStartKeyRangeOperationCompleted Is Nothing) Then
                Me.getStartKeyRangeOperationCompleted = AddressOf Me.OngetStartKeyRangeOperationCompleted
            End If
            ' Sends email, isMobile and deviceID in that order and returns immediately.
            Me.InvokeAsync("getStartKeyRange", New Object() {email, isMobile, deviceID}, Me.getStartKeyRangeOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises the typed completion event for the key request when it finishes.
        ''' </summary>
        Private Sub OngetStartKeyRangeOperationCompleted(ByVal arg As Object)
            ' Without subscribers the returned integer is thrown away.
            If (Not (Me.getStartKeyRangeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState is passed back so callers that issued several key requests can match
                ' each result.
                RaiseEvent getStartKeyRangeCompleted(Me, New getStartKeyRangeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getPaddockInspectorDeletedDataGUID2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getPaddockInspectorDeletedDataGUID2(ByVal email As String, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String) As System.Xml.XmlNode
            ' Six values: the four GUID deleted-data arguments followed by username and password,
            ' in that order.
            Dim results() As Object = Me.Invoke("getPaddockInspectorDeletedDataGUID2", New Object() {email, clientFileName, ClientFileNameGUID, myFromDate, username, password})
            ' Returns the response XmlNode from index 0.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Function BegingetPaddockInspectorDeletedDataGUID2(ByVal email As String, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Non-blocking form of the credentialed deleted-data request with the same six-value
            ' order.
            Return Me.BeginInvoke("getPaddockInspectorDeletedDataGUID2", New Object() {email, clientFileName, ClientFileNameGUID, myFromDate, username, password}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndgetPaddockInspectorDeletedDataGUID2(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            ' Completes the credentialed request; errors from the call are thrown here.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same XmlNode unwrapping as the blocking form.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getPaddockInspectorDeletedDataGUID2Async(ByVal email As String, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String)
            ' Forwards with Nothing as userState.
            Me.getPaddockInspectorDeletedDataGUID2Async(email, clientFileName, ClientFileNameGUID, myFromDate, username, password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getPaddockInspectorDeletedDataGUID2Async(ByVal email As String, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String, ByVal userState As Object)
            ' One delegate per instance, created when first needed.
            If (Me.getPaddockInspectorDeletedDataGUID2OperationCompleted Is Nothing) Then
                Me.getPaddockInspectorDeletedDataGUID2OperationCompleted = AddressOf Me.OngetPaddockInspectorDeletedDataGUID2OperationCompleted
            End If
            ' Positional six-value array; reordering it would misassign the credentials.
            Me.InvokeAsync("getPaddockInspectorDeletedDataGUID2", New Object() {email, clientFileName, ClientFileNameGUID, myFromDate, username, password}, Me.getPaddockInspectorDeletedDataGUID2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Finishes the credentialed deleted-data call by raising its Completed event.
        ''' </summary>
        Private Sub OngetPaddockInspectorDeletedDataGUID2OperationCompleted(ByVal arg As Object)
            ' No event is raised, and no error is reported, when nothing is subscribed.
            If (Not (Me.getPaddockInspectorDeletedDataGUID2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Results array, error, cancel flag and state are all carried into the typed
                ' arguments.
                RaiseEvent getPaddockInspectorDeletedDataGUID2Completed(Me, New getPaddockInspectorDeletedDataGUID2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getUserMasterDataList", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getUserMasterDataList(ByVal email As String) As String()
            ' The only argument is email; the reply is a string array.
            Dim results() As Object = Me.Invoke("getUserMasterDataList", New Object() {email})
            ' Index 0 holds the list; a nil reply becomes Nothing rather than an empty array.
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Function BegingetUserMasterDataList(ByVal email As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the master-data request with a one-element argument array.
            Return Me.BeginInvoke("getUserMasterDataList", New Object() {email}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndgetUserMasterDataList(ByVal asyncResult As System.IAsyncResult) As String()
            ' Waits for and unwraps the master-data reply, rethrowing any request error.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Overloads Sub getUserMasterDataListAsync(ByVal email As String)
            ' Forwards to the userState overload with Nothing.
            Me.getUserMasterDataListAsync(email, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getUserMasterDataListAsync(ByVal email As String, ByVal userState As Object)
            ' Binds the completion handler on first use only.
            If (Me.getUserMasterDataListOperationCompleted Is Nothing) Then
                Me.getUserMasterDataListOperationCompleted = AddressOf Me.OngetUserMasterDataListOperationCompleted
            End If
            ' A one-element array still has to be wrapped in an Object array for the base class.
            Me.InvokeAsync("getUserMasterDataList", New Object() {email}, Me.getUserMasterDataListOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raised path for the completed master-data request.
        ''' </summary>
        Private Sub OngetUserMasterDataListOperationCompleted(ByVal arg As Object)
            ' Returns quietly if nobody handles the event.
            If (Not (Me.getUserMasterDataListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed event arguments take the full Results array, not just element 0.
                RaiseEvent getUserMasterDataListCompleted(Me, New getUserMasterDataListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getUserMasterDataList2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getUserMasterDataList2(ByVal email As String, ByVal username As String, ByVal password As String) As String()
            ' Adds username and password after email; the three values are matched to request
            ' elements by position.
            Dim results() As Object = Me.Invoke("getUserMasterDataList2", New Object() {email, username, password})
            ' Unwraps the string array returned by the credentialed list request.
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Function BegingetUserMasterDataList2(ByVal email As String, ByVal username As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begins the three-value credentialed list request.
            Return Me.BeginInvoke("getUserMasterDataList2", New Object() {email, username, password}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndgetUserMasterDataList2(ByVal asyncResult As System.IAsyncResult) As String()
            ' Collects the result of the matching Begin call and rethrows any error it hit.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Overloads Sub getUserMasterDataList2Async(ByVal email As String, ByVal username As String, ByVal password As String)
            ' Calls the four-argument overload with a Nothing userState.
            Me.getUserMasterDataList2Async(email, username, password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getUserMasterDataList2Async(ByVal email As String, ByVal username As String, ByVal password As String, ByVal userState As Object)
            ' The delegate is created once and then reused for later calls.
            If (Me.getUserMasterDataList2OperationCompleted Is Nothing) Then
                Me.getUserMasterDataList2OperationCompleted = AddressOf Me.OngetUserMasterDataList2OperationCompleted
            End If
            ' Same three-value order as the blocking call; the result arrives through the handler
            ' below.
            Me.InvokeAsync("getUserMasterDataList2", New Object() {email, username, password}, Me.getUserMasterDataList2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the completed credentialed list call into its typed event.
        ''' </summary>
        Private Sub OngetUserMasterDataList2OperationCompleted(ByVal arg As Object)
            ' Nothing is raised without a subscriber.
            If (Not (Me.getUserMasterDataList2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getUserMasterDataList2Completed(Me, New getUserMasterDataList2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getPaddockInspectorClientFile", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getPaddockInspectorClientFile(ByVal email As String) As String()
            ' Sends only email and expects a string array of client files.
            Dim results() As Object = Me.Invoke("getPaddockInspectorClientFile", New Object() {email})
            ' The client-file list is element 0 of the results.
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Function BegingetPaddockInspectorClientFile(ByVal email As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Non-blocking client-file request with the same single argument.
            Return Me.BeginInvoke("getPaddockInspectorClientFile", New Object() {email}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndgetPaddockInspectorClientFile(ByVal asyncResult As System.IAsyncResult) As String()
            ' Rethrows request errors and unwraps the string array.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Overloads Sub getPaddockInspectorClientFileAsync(ByVal email As String)
            ' Convenience overload without userState.
            Me.getPaddockInspectorClientFileAsync(email, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getPaddockInspectorClientFileAsync(ByVal email As String, ByVal userState As Object)
            ' Creates the client-file completion delegate only if none exists yet.
            If (Me.getPaddockInspectorClientFileOperationCompleted Is Nothing) Then
                Me.getPaddockInspectorClientFileOperationCompleted = AddressOf Me.OngetPaddockInspectorClientFileOperationCompleted
            End If
            ' Returns at once; the result is delivered by the handler below on the captured
            ' context.
            Me.InvokeAsync("getPaddockInspectorClientFile", New Object() {email}, Me.getPaddockInspectorClientFileOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles completion of the client-file request.
        ''' </summary>
        Private Sub OngetPaddockInspectorClientFileOperationCompleted(ByVal arg As Object)
            ' The result is discarded when no handler is attached.
            If (Not (Me.getPaddockInspectorClientFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, cancellation and state come straight from the base class's completion
                ' arguments.
                RaiseEvent getPaddockInspectorClientFileCompleted(Me, New getPaddockInspectorClientFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getPaddockInspectorClientFileGUID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getPaddockInspectorClientFileGUID(ByVal email As String) As String()
            ' Same single email argument as the plain client-file request, with the same
            ' string-array reply type.
            Dim results() As Object = Me.Invoke("getPaddockInspectorClientFileGUID", New Object() {email})
            ' Returns element 0, or Nothing for a nil reply.
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Function BegingetPaddockInspectorClientFileGUID(ByVal email As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begins the GUID client-file request without blocking.
            Return Me.BeginInvoke("getPaddockInspectorClientFileGUID", New Object() {email}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndgetPaddockInspectorClientFileGUID(ByVal asyncResult As System.IAsyncResult) As String()
            ' Completes the GUID client-file request and rethrows any failure.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Overloads Sub getPaddockInspectorClientFileGUIDAsync(ByVal email As String)
            ' Passes Nothing as userState to the overload below.
            Me.getPaddockInspectorClientFileGUIDAsync(email, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getPaddockInspectorClientFileGUIDAsync(ByVal email As String, ByVal userState As Object)
            ' Lazily creates the delegate for this operation.
            If (Me.getPaddockInspectorClientFileGUIDOperationCompleted Is Nothing) Then
                Me.getPaddockInspectorClientFileGUIDOperationCompleted = AddressOf Me.OngetPaddockInspectorClientFileGUIDOperationCompleted
            End If
            ' Single-value argument array sent under this operation's name.
            Me.InvokeAsync("getPaddockInspectorClientFileGUID", New Object() {email}, Me.getPaddockInspectorClientFileGUIDOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises the typed Completed event for the GUID client-file request.
        ''' </summary>
        Private Sub OngetPaddockInspectorClientFileGUIDOperationCompleted(ByVal arg As Object)
            ' Skips the raise when the event has no subscribers.
            If (Not (Me.getPaddockInspectorClientFileGUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getPaddockInspectorClientFileGUIDCompleted(Me, New getPaddockInspectorClientFileGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getPaddockInspectorClientFileGUIDv1", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getPaddockInspectorClientFileGUIDv1(ByVal email As String) As System.Xml.XmlNode
            ' Takes only email but returns an XmlNode instead of a string array, so callers read
            ' the client files from XML elements.
            Dim results() As Object = Me.Invoke("getPaddockInspectorClientFileGUIDv1", New Object() {email})
            ' The XmlNode at index 0 is returned as delivered.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Function BegingetPaddockInspectorClientFileGUIDv1(ByVal email As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begins the XML-returning client-file request.
            Return Me.BeginInvoke("getPaddockInspectorClientFileGUIDv1", New Object() {email}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndgetPaddockInspectorClientFileGUIDv1(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            ' Waits for the matching Begin call and rethrows its errors.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Casts element 0 to XmlNode; a nil element gives Nothing.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getPaddockInspectorClientFileGUIDv1Async(ByVal email As String)
            ' Forwards with a Nothing userState.
            Me.getPaddockInspectorClientFileGUIDv1Async(email, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getPaddockInspectorClientFileGUIDv1Async(ByVal email As String, ByVal userState As Object)
            ' On the first call the completion delegate is bound to this operation's handler and
            ' kept for reuse.
            If (Me.getPaddockInspectorClientFileGUIDv1OperationCompleted Is Nothing) Then
                Me.getPaddockInspectorClientFileGUIDv1OperationCompleted = AddressOf Me.OngetPaddockInspectorClientFileGUIDv1OperationCompleted
            End If
            ' Sends the email as a one-element array and returns immediately; completion is routed
            ' through the cached delegate with userState attached.
            Me.InvokeAsync("getPaddockInspectorClientFileGUIDv1", New Object() {email}, Me.getPaddockInspectorClientFileGUIDv1OperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
