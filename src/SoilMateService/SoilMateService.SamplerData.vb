' Calls a remote SOAP service over HTTP. For each named operation it builds an argument array and
' hands it to the SoapHttpClientProtocol base class, which sends it as a wrapped, literal document
' request and returns the reply as a results array. Each operation comes in up to three forms: a
' blocking call that returns the first result, a Begin/End pair using IAsyncResult, and
' event-driven Async overloads whose completion passes through a private handler into a public
' Completed event. Each operation's Async overloads keep one completion delegate in a field that
' is filled on first use. Operations ending in 2 append a username and password after their other
' arguments, and the sampler queries return raw XmlNode trees instead of typed objects.
Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SoilMateService
    
    Partial Public Class SoilMateService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Starts downloadNewLabTest2 without a caller token, so completion is reported only
        ''' through the downloadNewLabTest2Completed event.
        ''' </summary>
        Public Overloads Sub downloadNewLabTest2Async(ByVal strEmail As String, ByVal username As String, ByVal password As String)
            ' Passes Nothing as userState, so the completion event's UserState is Nothing and this
            ' call cannot be told apart by its state from other calls that pass no token.
            Me.downloadNewLabTest2Async(strEmail, username, password, Nothing)
        End Sub
        
        ''' <summary>
        ''' Event-based start of downloadNewLabTest2. It returns at once, and the reply later
        ''' reaches OndownloadNewLabTest2OperationCompleted, which raises the public event.
        ''' </summary>
        Public Overloads Sub downloadNewLabTest2Async(ByVal strEmail As String, ByVal username As String, ByVal password As String, ByVal userState As Object)
            ' The delegate is created once and kept in the field, so every later call reuses the
            ' same instance. Two threads racing here would each store an equivalent delegate bound
            ' to the same handler.
            If (Me.downloadNewLabTest2OperationCompleted Is Nothing) Then
                Me.downloadNewLabTest2OperationCompleted = AddressOf Me.OndownloadNewLabTest2OperationCompleted
            End If
            ' The name string must match a SOAP-attributed method of this class, because the base
            ' class looks up serialization details by that name. The array is matched to that
            ' method's parameters by position. The base class captures the current synchronization
            ' context and posts the completion callback back to it, for example to the UI thread
            ' in a forms application.
            Me.InvokeAsync("downloadNewLabTest2", New Object() {strEmail, username, password}, Me.downloadNewLabTest2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once the base class has the reply or the failure. It turns the generic completion
        ''' arguments into the operation-specific event arguments.
        ''' </summary>
        Private Sub OndownloadNewLabTest2OperationCompleted(ByVal arg As Object)
            ' downloadNewLabTest2CompletedEvent is the hidden backing field that Visual Basic
            ' creates for the downloadNewLabTest2Completed event. With no subscribers it is
            ' Nothing, and the result, including any error, is dropped without notice.
            If (Not (Me.downloadNewLabTest2CompletedEvent) Is Nothing) Then
                ' The base class hands this handler InvokeCompletedEventArgs. The cast would throw
                ' only if the handler were called with some other argument type.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds the reply array, Error the exception from transport or a SOAP
                ' fault, Cancelled whether the call was cancelled, and UserState the token given
                ' at the start. All four are passed on unchanged.
                RaiseEvent downloadNewLabTest2Completed(Me, New downloadNewLabTest2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Blocking call of getUnpaidLabTest. The attribute fixes the SOAPAction header, puts
        ''' request and response in one namespace, writes parameters as literal XML rather than
        ''' SOAP-encoded, and wraps them in one element named after the operation, so strEmail
        ''' becomes a child of that element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getUnpaidLabTest", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getUnpaidLabTest(ByVal strEmail As String) As UnpaidLabTestsData
            ' Blocks the calling thread until the HTTP reply arrives. A SOAP fault surfaces as
            ' SoapException and a transport failure as WebException, and both propagate out of
            ' this function.
            Dim results() As Object = Me.Invoke("getUnpaidLabTest", New Object() {strEmail})
            ' The return value sits at index 0 of the results array, ahead of any out parameters.
            ' If the reply has no result element, CType of Nothing yields Nothing rather than
            ' throwing.
            Return CType(results(0),UnpaidLabTestsData)
        End Function
        
        ''' <summary>
        ''' Starts getUnpaidLabTest without blocking. The callback runs when the reply arrives, and
        ''' asyncState comes back through the returned IAsyncResult's AsyncState.
        ''' </summary>
        Public Function BegingetUnpaidLabTest(ByVal strEmail As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The returned IAsyncResult must later be passed to EndgetUnpaidLabTest to collect the
            ' result and surface any error.
            Return Me.BeginInvoke("getUnpaidLabTest", New Object() {strEmail}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Finishes a call begun by BegingetUnpaidLabTest. Calling it before the reply arrives
        ''' blocks until the reply is in.
        ''' </summary>
        Public Function EndgetUnpaidLabTest(ByVal asyncResult As System.IAsyncResult) As UnpaidLabTestsData
            ' EndInvoke rethrows any failure of the call, so exceptions appear here rather than in
            ' the Begin call or the callback.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The result is typed by this End method, not by the Begin call. An IAsyncResult from
            ' a different operation's Begin call would reach this cast with another result type
            ' and fail.
            Return CType(results(0),UnpaidLabTestsData)
        End Function
        
        ''' <summary>
        ''' Token-less start of getUnpaidLabTest. The outcome is available only through the
        ''' getUnpaidLabTestCompleted event.
        ''' </summary>
        Public Overloads Sub getUnpaidLabTestAsync(ByVal strEmail As String)
            ' Passes Nothing as the token, the same as every other two-form Async pair in this
            ' class.
            Me.getUnpaidLabTestAsync(strEmail, Nothing)
        End Sub
        
        ''' <summary>
        ''' The userState given here returns unchanged in the event arguments, which lets one
        ''' handler match replies to the calls that caused them.
        ''' </summary>
        Public Overloads Sub getUnpaidLabTestAsync(ByVal strEmail As String, ByVal userState As Object)
            ' One delegate serves all concurrent getUnpaidLabTestAsync calls; calls are told apart
            ' only by userState.
            If (Me.getUnpaidLabTestOperationCompleted Is Nothing) Then
                Me.getUnpaidLabTestOperationCompleted = AddressOf Me.OngetUnpaidLabTestOperationCompleted
            End If
            ' Uses a one-element array because getUnpaidLabTest takes only strEmail. A length that
            ' differs from the attributed method's parameter count would break serialization.
            Me.InvokeAsync("getUnpaidLabTest", New Object() {strEmail}, Me.getUnpaidLabTestOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for getUnpaidLabTestAsync, posted to the context captured when the
        ''' call started.
        ''' </summary>
        Private Sub OngetUnpaidLabTestOperationCompleted(ByVal arg As Object)
            ' Checks the event's backing field, so with no subscriber the returned
            ' UnpaidLabTestsData or error is dropped.
            If (Not (Me.getUnpaidLabTestCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event arguments receive the whole Results array, and the typed reply is read
                ' from its first slot.
                RaiseEvent getUnpaidLabTestCompleted(Me, New getUnpaidLabTestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Variant of getUnpaidLabTest that also sends username and password as two more wrapped
        ''' child elements after strEmail. They travel as ordinary elements of the SOAP body, not as
        ''' HTTP authentication.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getUnpaidLabTest2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getUnpaidLabTest2(ByVal strEmail As String, ByVal username As String, ByVal password As String) As UnpaidLabTestsData
            ' For example, getUnpaidLabTest2("e", "u", "p") builds the array {"e", "u", "p"},
            ' written as strEmail, username and password elements in that order.
            Dim results() As Object = Me.Invoke("getUnpaidLabTest2", New Object() {strEmail, username, password})
            ' Same result type as getUnpaidLabTest, so callers can handle both replies the same
            ' way.
            Return CType(results(0),UnpaidLabTestsData)
        End Function
        
        ''' <summary>
        ''' The Begin form takes callback and asyncState after the three operation arguments, and
        ''' only the first three enter the request.
        ''' </summary>
        Public Function BegingetUnpaidLabTest2(ByVal strEmail As String, ByVal username As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getUnpaidLabTest2", New Object() {strEmail, username, password}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Finishes BegingetUnpaidLabTest2; EndInvoke rethrows any fault before the cast is
        ''' reached.
        ''' </summary>
        Public Function EndgetUnpaidLabTest2(ByVal asyncResult As System.IAsyncResult) As UnpaidLabTestsData
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),UnpaidLabTestsData)
        End Function
        
        ''' <summary>
        ''' Token-less form that forwards to the four-argument overload.
        ''' </summary>
        Public Overloads Sub getUnpaidLabTest2Async(ByVal strEmail As String, ByVal username As String, ByVal password As String)
            Me.getUnpaidLabTest2Async(strEmail, username, password, Nothing)
        End Sub
        
        ''' <summary>
        ''' Follows the same lazy delegate and InvokeAsync pattern as getUnpaidLabTestAsync, but
        ''' sends the credentials as well.
        ''' </summary>
        Public Overloads Sub getUnpaidLabTest2Async(ByVal strEmail As String, ByVal username As String, ByVal password As String, ByVal userState As Object)
            If (Me.getUnpaidLabTest2OperationCompleted Is Nothing) Then
                Me.getUnpaidLabTest2OperationCompleted = AddressOf Me.OngetUnpaidLabTest2OperationCompleted
            End If
            ' The argument order here must match the synchronous getUnpaidLabTest2 parameters,
            ' because the base class serializes by position against that method.
            Me.InvokeAsync("getUnpaidLabTest2", New Object() {strEmail, username, password}, Me.getUnpaidLabTest2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handler that raises getUnpaidLabTest2Completed once the reply is in.
        ''' </summary>
        Private Sub OngetUnpaidLabTest2OperationCompleted(ByVal arg As Object)
            ' Without subscribers, nothing is raised and the reply is dropped.
            If (Not (Me.getUnpaidLabTest2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the base class's completion data on unchanged in the typed event
                ' arguments.
                RaiseEvent getUnpaidLabTest2Completed(Me, New getUnpaidLabTest2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a PaymentData object together with the email and returns PaidLabTestsData. With
        ''' literal use, XmlSerializer writes the object, so its public members and any XML
        ''' serialization attributes on them decide the element layout.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/payNewLabTest", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function payNewLabTest(ByVal strEmail As String, ByVal paymentData As PaymentData) As PaidLabTestsData
            ' The array is matched to strEmail and paymentData by position, so reordering it
            ' breaks the request.
            Dim results() As Object = Me.Invoke("payNewLabTest", New Object() {strEmail, paymentData})
            ' The reply is read from index 0 and cast to PaidLabTestsData; a reply without a
            ' result element gives Nothing.
            Return CType(results(0),PaidLabTestsData)
        End Function
        
        ''' <summary>
        ''' The Begin form sends the same two arguments; callback and asyncState stay on the client.
        ''' </summary>
        Public Function BeginpayNewLabTest(ByVal strEmail As String, ByVal paymentData As PaymentData, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("payNewLabTest", New Object() {strEmail, paymentData}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Must receive the IAsyncResult from BeginpayNewLabTest; it blocks until that reply is in
        ''' and rethrows its failure.
        ''' </summary>
        Public Function EndpayNewLabTest(ByVal asyncResult As System.IAsyncResult) As PaidLabTestsData
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),PaidLabTestsData)
        End Function
        
        ''' <summary>
        ''' Token-less start of payNewLabTest.
        ''' </summary>
        Public Overloads Sub payNewLabTestAsync(ByVal strEmail As String, ByVal paymentData As PaymentData)
            Me.payNewLabTestAsync(strEmail, paymentData, Nothing)
        End Sub
        
        ''' <summary>
        ''' Event-based payNewLabTest. The PaymentData reference goes into the argument array and is
        ''' serialized when the request is sent, so changes made to it after this call returns may
        ''' or may not appear in the request.
        ''' </summary>
        Public Overloads Sub payNewLabTestAsync(ByVal strEmail As String, ByVal paymentData As PaymentData, ByVal userState As Object)
            ' Fills payNewLabTestOperationCompleted on first use; later calls reuse it.
            If (Me.payNewLabTestOperationCompleted Is Nothing) Then
                Me.payNewLabTestOperationCompleted = AddressOf Me.OnpayNewLabTestOperationCompleted
            End If
            ' The userState is handed to the base class and comes back in the completion
            ' arguments.
            Me.InvokeAsync("payNewLabTest", New Object() {strEmail, paymentData}, Me.payNewLabTestOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises payNewLabTestCompleted with the PaidLabTestsData reply or the error.
        ''' </summary>
        Private Sub OnpayNewLabTestOperationCompleted(ByVal arg As Object)
            ' The reply is dropped when no handler is attached.
            If (Not (Me.payNewLabTestCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent payNewLabTestCompleted(Me, New payNewLabTestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Adds username and password after paymentData. As in every 2 operation here, the
        ''' credentials come after the operation's own arguments.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/payNewLabTest2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function payNewLabTest2(ByVal strEmail As String, ByVal paymentData As PaymentData, ByVal username As String, ByVal password As String) As PaidLabTestsData
            ' For example, payNewLabTest2("e", pd, "u", "p") sends four wrapped elements in the
            ' order strEmail, paymentData, username, password.
            Dim results() As Object = Me.Invoke("payNewLabTest2", New Object() {strEmail, paymentData, username, password})
            Return CType(results(0),PaidLabTestsData)
        End Function
        
        ''' <summary>
        ''' Six parameters, of which only the first four are sent; callback and asyncState steer
        ''' completion.
        ''' </summary>
        Public Function BeginpayNewLabTest2(ByVal strEmail As String, ByVal paymentData As PaymentData, ByVal username As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("payNewLabTest2", New Object() {strEmail, paymentData, username, password}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Collects the PaidLabTestsData from a BeginpayNewLabTest2 call.
        ''' </summary>
        Public Function EndpayNewLabTest2(ByVal asyncResult As System.IAsyncResult) As PaidLabTestsData
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),PaidLabTestsData)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing token to the five-argument overload.
        ''' </summary>
        Public Overloads Sub payNewLabTest2Async(ByVal strEmail As String, ByVal paymentData As PaymentData, ByVal username As String, ByVal password As String)
            Me.payNewLabTest2Async(strEmail, paymentData, username, password, Nothing)
        End Sub
        
        ''' <summary>
        ''' Event-based payNewLabTest2 with an optional caller token.
        ''' </summary>
        Public Overloads Sub payNewLabTest2Async(ByVal strEmail As String, ByVal paymentData As PaymentData, ByVal username As String, ByVal password As String, ByVal userState As Object)
            If (Me.payNewLabTest2OperationCompleted Is Nothing) Then
                Me.payNewLabTest2OperationCompleted = AddressOf Me.OnpayNewLabTest2OperationCompleted
            End If
            ' The four-element array keeps the order of the synchronous payNewLabTest2 signature.
            Me.InvokeAsync("payNewLabTest2", New Object() {strEmail, paymentData, username, password}, Me.payNewLabTest2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Adapts the base completion arguments into payNewLabTest2CompletedEventArgs.
        ''' </summary>
        Private Sub OnpayNewLabTest2OperationCompleted(ByVal arg As Object)
            ' Skips raising when nothing subscribes, so results and errors are then lost.
            If (Not (Me.payNewLabTest2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent payNewLabTest2Completed(Me, New payNewLabTest2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns the response content as a raw XmlNode instead of a typed object, so callers must
        ''' walk the XML themselves. myFromDate is sent as a plain string, and this code neither
        ''' checks nor converts its format.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getSoilMateSamplerData", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getSoilMateSamplerData(ByVal email As String, ByVal myFromDate As String) As System.Xml.XmlNode
            ' Sends email and myFromDate as two wrapped child elements of getSoilMateSamplerData.
            Dim results() As Object = Me.Invoke("getSoilMateSamplerData", New Object() {email, myFromDate})
            ' Because the result is untyped XML, a change in the server's reply shape does not
            ' break this cast; it shows up only where callers read the node.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Non-blocking start of getSoilMateSamplerData; pair it with EndgetSoilMateSamplerData.
        ''' </summary>
        Public Function BegingetSoilMateSamplerData(ByVal email As String, ByVal myFromDate As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getSoilMateSamplerData", New Object() {email, myFromDate}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Blocks until the Begin call's reply is in, then returns its XmlNode or rethrows its
        ''' failure.
        ''' </summary>
        Public Function EndgetSoilMateSamplerData(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Token-less event-based start of getSoilMateSamplerData.
        ''' </summary>
        Public Overloads Sub getSoilMateSamplerDataAsync(ByVal email As String, ByVal myFromDate As String)
            Me.getSoilMateSamplerDataAsync(email, myFromDate, Nothing)
        End Sub
        
        ''' <summary>
        ''' The completion delegate is shared by all getSoilMateSamplerDataAsync calls on this
        ''' instance.
        ''' </summary>
        Public Overloads Sub getSoilMateSamplerDataAsync(ByVal email As String, ByVal myFromDate As String, ByVal userState As Object)
            If (Me.getSoilMateSamplerDataOperationCompleted Is Nothing) Then
                Me.getSoilMateSamplerDataOperationCompleted = AddressOf Me.OngetSoilMateSamplerDataOperationCompleted
            End If
            ' The argument order email, myFromDate matches the synchronous signature.
            Me.InvokeAsync("getSoilMateSamplerData", New Object() {email, myFromDate}, Me.getSoilMateSamplerDataOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises getSoilMateSamplerDataCompleted with the XmlNode reply.
        ''' </summary>
        Private Sub OngetSoilMateSamplerDataOperationCompleted(ByVal arg As Object)
            ' No subscriber means no event, and the node is discarded.
            If (Not (Me.getSoilMateSamplerDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getSoilMateSamplerDataCompleted(Me, New getSoilMateSamplerDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Like getSoilMateSamplerData, but TableName goes between email and myFromDate and is
        ''' passed as given; what it selects is decided by the service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getSoilMateSamplerDataByTable", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getSoilMateSamplerDataByTable(ByVal email As String, ByVal TableName As String, ByVal myFromDate As String) As System.Xml.XmlNode
            ' For example, ("e", "T", "d") becomes the elements email, TableName and myFromDate,
            ' in that order.
            Dim results() As Object = Me.Invoke("getSoilMateSamplerDataByTable", New Object() {email, TableName, myFromDate})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Begin form that sends the three query arguments.
        ''' </summary>
        Public Function BegingetSoilMateSamplerDataByTable(ByVal email As String, ByVal TableName As String, ByVal myFromDate As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getSoilMateSamplerDataByTable", New Object() {email, TableName, myFromDate}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Returns the XmlNode for a BegingetSoilMateSamplerDataByTable call.
        ''' </summary>
        Public Function EndgetSoilMateSamplerDataByTable(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Forwards to the four-argument overload with a Nothing token.
        ''' </summary>
        Public Overloads Sub getSoilMateSamplerDataByTableAsync(ByVal email As String, ByVal TableName As String, ByVal myFromDate As String)
            Me.getSoilMateSamplerDataByTableAsync(email, TableName, myFromDate, Nothing)
        End Sub
        
        ''' <summary>
        ''' Event-based table query.
        ''' </summary>
        Public Overloads Sub getSoilMateSamplerDataByTableAsync(ByVal email As String, ByVal TableName As String, ByVal myFromDate As String, ByVal userState As Object)
            If (Me.getSoilMateSamplerDataByTableOperationCompleted Is Nothing) Then
                Me.getSoilMateSamplerDataByTableOperationCompleted = AddressOf Me.OngetSoilMateSamplerDataByTableOperationCompleted
            End If
            ' Uses the same three-element order as the synchronous call.
            Me.InvokeAsync("getSoilMateSamplerDataByTable", New Object() {email, TableName, myFromDate}, Me.getSoilMateSamplerDataByTableOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises getSoilMateSamplerDataByTableCompleted when a handler is attached.
        ''' </summary>
        Private Sub OngetSoilMateSamplerDataByTableOperationCompleted(ByVal arg As Object)
            If (Not (Me.getSoilMateSamplerDataByTableCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getSoilMateSamplerDataByTableCompleted(Me, New getSoilMateSamplerDataByTableCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Table query with credentials, which go last after myFromDate.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getSoilMateSamplerDataByTable2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getSoilMateSamplerDataByTable2(ByVal email As String, ByVal TableName As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String) As System.Xml.XmlNode
            ' Five-element array: email, TableName, myFromDate, username, password.
            Dim results() As Object = Me.Invoke("getSoilMateSamplerDataByTable2", New Object() {email, TableName, myFromDate, username, password})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Seven parameters, of which the first five are sent.
        ''' </summary>
        Public Function BegingetSoilMateSamplerDataByTable2(ByVal email As String, ByVal TableName As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getSoilMateSamplerDataByTable2", New Object() {email, TableName, myFromDate, username, password}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Collects the XmlNode reply of BegingetSoilMateSamplerDataByTable2.
        ''' </summary>
        Public Function EndgetSoilMateSamplerDataByTable2(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Token-less form of the credentialed table query.
        ''' </summary>
        Public Overloads Sub getSoilMateSamplerDataByTable2Async(ByVal email As String, ByVal TableName As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String)
            Me.getSoilMateSamplerDataByTable2Async(email, TableName, myFromDate, username, password, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the query and returns at once.
        ''' </summary>
        Public Overloads Sub getSoilMateSamplerDataByTable2Async(ByVal email As String, ByVal TableName As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String, ByVal userState As Object)
            If (Me.getSoilMateSamplerDataByTable2OperationCompleted Is Nothing) Then
                Me.getSoilMateSamplerDataByTable2OperationCompleted = AddressOf Me.OngetSoilMateSamplerDataByTable2OperationCompleted
            End If
            ' The order of the five arguments must follow the synchronous signature.
            Me.InvokeAsync("getSoilMateSamplerDataByTable2", New Object() {email, TableName, myFromDate, username, password}, Me.getSoilMateSamplerDataByTable2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises the matching Completed event with the node or the error.
        ''' </summary>
        Private Sub OngetSoilMateSamplerDataByTable2OperationCompleted(ByVal arg As Object)
            If (Not (Me.getSoilMateSamplerDataByTable2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getSoilMateSamplerDataByTable2Completed(Me, New getSoilMateSamplerDataByTable2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Reference-data counterpart of getSoilMateSamplerData, with the same email and myFromDate
        ''' arguments and an XmlNode reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getSoilMateSamplerRefData", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getSoilMateSamplerRefData(ByVal email As String, ByVal myFromDate As String) As System.Xml.XmlNode
            ' Sends two wrapped elements under getSoilMateSamplerRefData.
            Dim results() As Object = Me.Invoke("getSoilMateSamplerRefData", New Object() {email, myFromDate})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Non-blocking form; complete it with EndgetSoilMateSamplerRefData.
        ''' </summary>
        Public Function BegingetSoilMateSamplerRefData(ByVal email As String, ByVal myFromDate As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getSoilMateSamplerRefData", New Object() {email, myFromDate}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Rethrows any fault from the Begin call before casting.
        ''' </summary>
        Public Function EndgetSoilMateSamplerRefData(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing token.
        ''' </summary>
        Public Overloads Sub getSoilMateSamplerRefDataAsync(ByVal email As String, ByVal myFromDate As String)
            Me.getSoilMateSamplerRefDataAsync(email, myFromDate, Nothing)
        End Sub
        
        ''' <summary>
        ''' Event-based reference-data query.
        ''' </summary>
        Public Overloads Sub getSoilMateSamplerRefDataAsync(ByVal email As String, ByVal myFromDate As String, ByVal userState As Object)
            If (Me.getSoilMateSamplerRefDataOperationCompleted Is Nothing) Then
                Me.getSoilMateSamplerRefDataOperationCompleted = AddressOf Me.OngetSoilMateSamplerRefDataOperationCompleted
            End If
            ' Reuses the lazily created completion delegate.
            Me.InvokeAsync("getSoilMateSamplerRefData", New Object() {email, myFromDate}, Me.getSoilMateSamplerRefDataOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises getSoilMateSamplerRefDataCompleted with the returned node.
        ''' </summary>
        Private Sub OngetSoilMateSamplerRefDataOperationCompleted(ByVal arg As Object)
            If (Not (Me.getSoilMateSamplerRefDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getSoilMateSamplerRefDataCompleted(Me, New getSoilMateSamplerRefDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Reference-data query with username and password appended after myFromDate.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getSoilMateSamplerRefData2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getSoilMateSamplerRefData2(ByVal email As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String) As System.Xml.XmlNode
            ' Four-element array in the order email, myFromDate, username, password.
            Dim results() As Object = Me.Invoke("getSoilMateSamplerRefData2", New Object() {email, myFromDate, username, password})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Begin form sending the four arguments.
        ''' </summary>
        Public Function BegingetSoilMateSamplerRefData2(ByVal email As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getSoilMateSamplerRefData2", New Object() {email, myFromDate, username, password}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Returns the XmlNode of BegingetSoilMateSamplerRefData2.
        ''' </summary>
        Public Function EndgetSoilMateSamplerRefData2(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Token-less event-based start.
        ''' </summary>
        Public Overloads Sub getSoilMateSamplerRefData2Async(ByVal email As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String)
            Me.getSoilMateSamplerRefData2Async(email, myFromDate, username, password, Nothing)
        End Sub
        
        ''' <summary>
        ''' Event-based start with an optional token.
        ''' </summary>
        Public Overloads Sub getSoilMateSamplerRefData2Async(ByVal email As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String, ByVal userState As Object)
            If (Me.getSoilMateSamplerRefData2OperationCompleted Is Nothing) Then
                Me.getSoilMateSamplerRefData2OperationCompleted = AddressOf Me.OngetSoilMateSamplerRefData2OperationCompleted
            End If
            ' Array order must match the synchronous getSoilMateSamplerRefData2.
            Me.InvokeAsync("getSoilMateSamplerRefData2", New Object() {email, myFromDate, username, password}, Me.getSoilMateSamplerRefData2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises the Completed event only when a handler is attached.
        ''' </summary>
        Private Sub OngetSoilMateSamplerRefData2OperationCompleted(ByVal arg As Object)
            If (Not (Me.getSoilMateSamplerRefData2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getSoilMateSamplerRefData2Completed(Me, New getSoilMateSamplerRefData2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Reference-data query limited by TableName, which is placed between email and myFromDate.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getSoilMateSamplerRefDataByTable", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getSoilMateSamplerRefDataByTable(ByVal email As String, ByVal TableName As String, ByVal myFromDate As String) As System.Xml.XmlNode
            ' Three wrapped elements, in the signature's order.
            Dim results() As Object = Me.Invoke("getSoilMateSamplerRefDataByTable", New Object() {email, TableName, myFromDate})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Begin form of the table-limited reference query.
        ''' </summary>
        Public Function BegingetSoilMateSamplerRefDataByTable(ByVal email As String, ByVal TableName As String, ByVal myFromDate As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getSoilMateSamplerRefDataByTable", New Object() {email, TableName, myFromDate}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Collects the node for BegingetSoilMateSamplerRefDataByTable.
        ''' </summary>
        Public Function EndgetSoilMateSamplerRefDataByTable(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing token.
        ''' </summary>
        Public Overloads Sub getSoilMateSamplerRefDataByTableAsync(ByVal email As String, ByVal TableName As String, ByVal myFromDate As String)
            Me.getSoilMateSamplerRefDataByTableAsync(email, TableName, myFromDate, Nothing)
        End Sub
        
        ''' <summary>
        ''' Event-based table-limited reference query.
        ''' </summary>
        Public Overloads Sub getSoilMateSamplerRefDataByTableAsync(ByVal email As String, ByVal TableName As String, ByVal myFromDate As String, ByVal userState As Object)
            If (Me.getSoilMateSamplerRefDataByTableOperationCompleted Is Nothing) Then
                Me.getSoilMateSamplerRefDataByTableOperationCompleted = AddressOf Me.OngetSoilMateSamplerRefDataByTableOperationCompleted
            End If
            ' Sends the same three arguments as the blocking call.
            Me.InvokeAsync("getSoilMateSamplerRefDataByTable", New Object() {email, TableName, myFromDate}, Me.getSoilMateSamplerRefDataByTableOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler that raises getSoilMateSamplerRefDataByTableCompleted.
        ''' </summary>
        Private Sub OngetSoilMateSamplerRefDataByTableOperationCompleted(ByVal arg As Object)
            If (Not (Me.getSoilMateSamplerRefDataByTableCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getSoilMateSamplerRefDataByTableCompleted(Me, New getSoilMateSamplerRefDataByTableCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Credentialed form of the table-limited reference query, with username and password last.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getSoilMateSamplerRefDataByTable2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getSoilMateSamplerRefDataByTable2(ByVal email As String, ByVal TableName As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String) As System.Xml.XmlNode
            ' Five elements: email, TableName, myFromDate, username, password.
            Dim results() As Object = Me.Invoke("getSoilMateSamplerRefDataByTable2", New Object() {email, TableName, myFromDate, username, password})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Only the five query arguments are sent; callback and asyncState stay on the client.
        ''' </summary>
        Public Function BegingetSoilMateSamplerRefDataByTable2(ByVal email As String, ByVal TableName As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getSoilMateSamplerRefDataByTable2", New Object() {email, TableName, myFromDate, username, password}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Blocks until the reply of BegingetSoilMateSamplerRefDataByTable2 is in.
        ''' </summary>
        Public Function EndgetSoilMateSamplerRefDataByTable2(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Token-less start of the credentialed reference query.
        ''' </summary>
        Public Overloads Sub getSoilMateSamplerRefDataByTable2Async(ByVal email As String, ByVal TableName As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String)
            Me.getSoilMateSamplerRefDataByTable2Async(email, TableName, myFromDate, username, password, Nothing)
        End Sub
        
        ''' <summary>
        ''' Event-based credentialed reference query.
        ''' </summary>
        Public Overloads Sub getSoilMateSamplerRefDataByTable2Async(ByVal email As String, ByVal TableName As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String, ByVal userState As Object)
            If (Me.getSoilMateSamplerRefDataByTable2OperationCompleted Is Nothing) Then
                Me.getSoilMateSamplerRefDataByTable2OperationCompleted = AddressOf Me.OngetSoilMateSamplerRefDataByTable2OperationCompleted
            End If
            ' Argument order follows the synchronous signature.
            Me.InvokeAsync("getSoilMateSamplerRefDataByTable2", New Object() {email, TableName, myFromDate, username, password}, Me.getSoilMateSamplerRefDataByTable2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises the Completed event with the node or the error.
        ''' </summary>
        Private Sub OngetSoilMateSamplerRefDataByTable2OperationCompleted(ByVal arg As Object)
            If (Not (Me.getSoilMateSamplerRefDataByTable2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getSoilMateSamplerRefDataByTable2Completed(Me, New getSoilMateSamplerRefDataByTable2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Asks for deleted sampler records since myFromDate and returns them as a raw XmlNode. It
        ''' takes the same two arguments as getSoilMateSamplerData.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getSoilMateSamplerDeletedData", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getSoilMateSamplerDeletedData(ByVal email As String, ByVal myFromDate As String) As System.Xml.XmlNode
            ' Two wrapped elements, email and myFromDate, under getSoilMateSamplerDeletedData.
            Dim results() As Object = Me.Invoke("getSoilMateSamplerDeletedData", New Object() {email, myFromDate})
            ' A reply without a result element gives Nothing.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Non-blocking form; complete it with EndgetSoilMateSamplerDeletedData.
        ''' </summary>
        Public Function BegingetSoilMateSamplerDeletedData(ByVal email As String, ByVal myFromDate As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getSoilMateSamplerDeletedData", New Object() {email, myFromDate}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Rethrows any failure of the Begin call, then returns the node.
        ''' </summary>
        Public Function EndgetSoilMateSamplerDeletedData(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Token-less event-based start of the deleted-data query.
        ''' </summary>
        Public Overloads Sub getSoilMateSamplerDeletedDataAsync(ByVal email As String, ByVal myFromDate As String)
            ' Forwards with a Nothing token to the three-argument overload of
            ' getSoilMateSamplerDeletedDataAsync.
            Me.getSoilMateSamplerDeletedDataAsync(email, myFromDate, Nothing)
        End Sub
        
    End Class
    
End Namespace
