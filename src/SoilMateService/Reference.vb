' Wraps four remote SOAP operations of a soil sampler service in a client proxy, together with the
' XML-serializable data classes and completion argument classes exchanged with that service. Three
' of the operations can be called three ways: blocking through Invoke, as a Begin/End pair in
' IAsyncResult style, or through an Async method that later raises a Completed event;
' getSoilMateSamplerDeletedData appears here only in its Async form. On the Async path each
' operation caches one callback delegate on first use, and the base class calls it when the
' request ends. The callback repackages the raw result array, error, cancel flag and user state
' into typed event arguments before raising the event. The completion argument classes here hold
' that raw array and release element zero only after checking for an error or cancellation.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SoilMateService
    
    Partial Public Class SoilMateService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Nothing until getSoilMateSamplerDeletedDataAsync first runs, which fills it and reuses
        ''' it for every later call. The base class invokes it on completion, which leads into
        ''' OngetSoilMateSamplerDeletedDataOperationCompleted.
        ''' </summary>
        Private getSoilMateSamplerDeletedDataOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Lazily filled by the five-argument getSoilMateSamplerDeletedData2Async and shared by all
        ''' later calls of that operation; it points at
        ''' OngetSoilMateSamplerDeletedData2OperationCompleted.
        ''' </summary>
        Private getSoilMateSamplerDeletedData2OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Set on the first pushSoilMateSamplerDataAsync call and kept for the life of the proxy,
        ''' so each push completion goes through the same delegate instance.
        ''' </summary>
        Private pushSoilMateSamplerDataOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the completion delegate for pushSoilMateSamplerData2Async once the first call has
        ''' created it.
        ''' </summary>
        Private pushSoilMateSamplerData2OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Raised after an asynchronous getSoilMateSamplerDeletedData call ends, whether it
        ''' succeeded, failed or was cancelled; no event arguments are built when no handler is
        ''' attached at that moment.
        ''' </summary>
        Public Event getSoilMateSamplerDeletedDataCompleted As getSoilMateSamplerDeletedDataCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for getSoilMateSamplerDeletedData2Async; handlers receive an XmlNode
        ''' result through the typed arguments only after checking Error and Cancelled.
        ''' </summary>
        Public Event getSoilMateSamplerDeletedData2Completed As getSoilMateSamplerDeletedData2CompletedEventHandler
        
        ''' <summary>
        ''' Completion event for pushSoilMateSamplerDataAsync, reached in success, failure and
        ''' cancellation alike.
        ''' </summary>
        Public Event pushSoilMateSamplerDataCompleted As pushSoilMateSamplerDataCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for pushSoilMateSamplerData2Async, raised from
        ''' OnpushSoilMateSamplerData2OperationCompleted.
        ''' </summary>
        Public Event pushSoilMateSamplerData2Completed As pushSoilMateSamplerData2CompletedEventHandler
        
        ''' <summary>
        ''' Starts the request without blocking and returns at once; the outcome arrives later
        ''' through getSoilMateSamplerDeletedDataCompleted. userState comes back unchanged in the
        ''' event arguments and is also the value CancelAsync takes to pick this call.
        ''' </summary>
        Public Overloads Sub getSoilMateSamplerDeletedDataAsync(ByVal email As String, ByVal myFromDate As String, ByVal userState As Object)
            ' Builds the callback delegate only once, so repeated calls share one instance instead
            ' of allocating a new one each time.
            If (Me.getSoilMateSamplerDeletedDataOperationCompleted Is Nothing) Then
                Me.getSoilMateSamplerDeletedDataOperationCompleted = AddressOf Me.OngetSoilMateSamplerDeletedDataOperationCompleted
            End If
            ' The operation name string is how the base class finds the SOAP method's metadata,
            ' and the array must follow that method's parameter order, email then myFromDate,
            ' because values map to request elements by position.
            Me.InvokeAsync("getSoilMateSamplerDeletedData", New Object() {email, myFromDate}, Me.getSoilMateSamplerDeletedDataOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Callback run by the base class when the request ends; arg is the
        ''' InvokeCompletedEventArgs it assembled for this call.
        ''' </summary>
        Private Sub OngetSoilMateSamplerDeletedDataOperationCompleted(ByVal arg As Object)
            ' The event's hidden backing field is Nothing while no handler is subscribed, so in
            ' that case the result is dropped and the cast below never runs.
            If (Not (Me.getSoilMateSamplerDeletedDataCompletedEvent) Is Nothing) Then
                ' Recovers the result array, error, cancel flag and user state that the base class
                ' gathered for this call.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are forwarded unchanged, so handlers must check them before
                ' touching the typed result.
                RaiseEvent getSoilMateSamplerDeletedDataCompleted(Me, New getSoilMateSamplerDeletedDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Document/literal, wrapped: the four arguments travel as child elements of one wrapper
        ''' element named after the operation in the request namespace, and the first argument is
        ''' sent as the SOAPAction header.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getSoilMateSamplerDeletedData2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getSoilMateSamplerDeletedData2(ByVal email As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String) As System.Xml.XmlNode
            ' Blocks until the response arrives; a SOAP fault surfaces as an exception from
            ' Invoke, not as a return value. Invoke looks the method up by this name string, so
            ' renaming the function means changing the string too.
            Dim results() As Object = Me.Invoke("getSoilMateSamplerDeletedData2", New Object() {email, myFromDate, username, password})
            ' Element zero of the result array is the return value; later elements would hold out
            ' parameters, and this operation declares none.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Starts the same request in IAsyncResult style; callback fires when it ends, and
        ''' asyncState is exposed as AsyncState on the returned result.
        ''' </summary>
        Public Function BegingetSoilMateSamplerDeletedData2(ByVal email As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Argument order here must match getSoilMateSamplerDeletedData2 exactly, since
            ' BeginInvoke uses that method's metadata under the same name.
            Return Me.BeginInvoke("getSoilMateSamplerDeletedData2", New Object() {email, myFromDate, username, password}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Must receive the IAsyncResult returned by BegingetSoilMateSamplerDeletedData2; it waits
        ''' if the call is still running and rethrows any error the request hit.
        ''' </summary>
        Public Function EndgetSoilMateSamplerDeletedData2(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            ' Called once per Begin call; the returned array has the same layout as the one from
            ' the blocking Invoke.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Overload that passes Nothing as userState, so the completion event reports a UserState
        ''' of Nothing.
        ''' </summary>
        Public Overloads Sub getSoilMateSamplerDeletedData2Async(ByVal email As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String)
            Me.getSoilMateSamplerDeletedData2Async(email, myFromDate, username, password, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking form of getSoilMateSamplerDeletedData2; the result lands in
        ''' getSoilMateSamplerDeletedData2Completed.
        ''' </summary>
        Public Overloads Sub getSoilMateSamplerDeletedData2Async(ByVal email As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String, ByVal userState As Object)
            ' Delegate created on first use only, then reused by every later call of this
            ' operation.
            If (Me.getSoilMateSamplerDeletedData2OperationCompleted Is Nothing) Then
                Me.getSoilMateSamplerDeletedData2OperationCompleted = AddressOf Me.OngetSoilMateSamplerDeletedData2OperationCompleted
            End If
            ' The four values go in the same order as in the blocking call; swapping username and
            ' password here would silently send them in the wrong elements.
            Me.InvokeAsync("getSoilMateSamplerDeletedData2", New Object() {email, myFromDate, username, password}, Me.getSoilMateSamplerDeletedData2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the base class's completion data into
        ''' getSoilMateSamplerDeletedData2CompletedEventArgs for subscribers.
        ''' </summary>
        Private Sub OngetSoilMateSamplerDeletedData2OperationCompleted(ByVal arg As Object)
            ' Skips all work when no handler is attached to
            ' getSoilMateSamplerDeletedData2Completed.
            If (Not (Me.getSoilMateSamplerDeletedData2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getSoilMateSamplerDeletedData2Completed(Me, New getSoilMateSamplerDeletedData2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same document/literal wrapped binding as the other operations, with its own SOAPAction
        ''' value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/pushSoilMateSamplerData", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function pushSoilMateSamplerData(ByVal myXML As String, ByVal userEmail As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> System.Nullable(Of Date)
            ' myXML travels as an ordinary string element, so the serializer escapes its markup
            ' rather than embedding it as child nodes.
            Dim results() As Object = Me.Invoke("pushSoilMateSamplerData", New Object() {myXML, userEmail})
            ' The return element may be nil, which IsNullable on the return type allows; the cast
            ' then yields a Nullable(Of Date) with no value rather than throwing.
            Return CType(results(0),System.Nullable(Of Date))
        End Function
        
        ''' <summary>
        ''' IAsyncResult form of pushSoilMateSamplerData; pair every call with one
        ''' EndpushSoilMateSamplerData.
        ''' </summary>
        Public Function BeginpushSoilMateSamplerData(ByVal myXML As String, ByVal userEmail As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("pushSoilMateSamplerData", New Object() {myXML, userEmail}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Blocks until the request finishes and rethrows any failure; a nil response gives a
        ''' Nullable with HasValue False.
        ''' </summary>
        Public Function EndpushSoilMateSamplerData(ByVal asyncResult As System.IAsyncResult) As System.Nullable(Of Date)
            ' Same result array layout as the blocking Invoke path.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Nullable(Of Date))
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so handlers cannot tell concurrent calls started through
        ''' this overload apart by UserState.
        ''' </summary>
        Public Overloads Sub pushSoilMateSamplerDataAsync(ByVal myXML As String, ByVal userEmail As String)
            Me.pushSoilMateSamplerDataAsync(myXML, userEmail, Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns at once; pushSoilMateSamplerDataCompleted reports the nullable date or the error
        ''' later.
        ''' </summary>
        Public Overloads Sub pushSoilMateSamplerDataAsync(ByVal myXML As String, ByVal userEmail As String, ByVal userState As Object)
            ' First call creates the delegate; later calls reuse it.
            If (Me.pushSoilMateSamplerDataOperationCompleted Is Nothing) Then
                Me.pushSoilMateSamplerDataOperationCompleted = AddressOf Me.OnpushSoilMateSamplerDataOperationCompleted
            End If
            ' The order myXML then userEmail must match the declared parameters of
            ' pushSoilMateSamplerData.
            Me.InvokeAsync("pushSoilMateSamplerData", New Object() {myXML, userEmail}, Me.pushSoilMateSamplerDataOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Entered on completion of every pushSoilMateSamplerDataAsync call, including failed and
        ''' cancelled ones.
        ''' </summary>
        Private Sub OnpushSoilMateSamplerDataOperationCompleted(ByVal arg As Object)
            ' No subscriber means nothing else happens here.
            If (Not (Me.pushSoilMateSamplerDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent pushSoilMateSamplerDataCompleted(Me, New pushSoilMateSamplerDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Wrapped literal binding; the four parameters appear under one element named after
        ''' pushSoilMateSamplerData2.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/pushSoilMateSamplerData2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function pushSoilMateSamplerData2(ByVal myXML As String, ByVal userEmail As String, ByVal username As String, ByVal password As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> System.Nullable(Of Date)
            ' username and password are sent as two extra body elements alongside the XML and
            ' email, in this exact order.
            Dim results() As Object = Me.Invoke("pushSoilMateSamplerData2", New Object() {myXML, userEmail, username, password})
            ' A nil return element becomes an empty Nullable(Of Date) instead of an exception.
            Return CType(results(0),System.Nullable(Of Date))
        End Function
        
        ''' <summary>
        ''' Begin half of the IAsyncResult pair for pushSoilMateSamplerData2.
        ''' </summary>
        Public Function BeginpushSoilMateSamplerData2(ByVal myXML As String, ByVal userEmail As String, ByVal username As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("pushSoilMateSamplerData2", New Object() {myXML, userEmail, username, password}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' End half; blocks if needed and rethrows errors from the request.
        ''' </summary>
        Public Function EndpushSoilMateSamplerData2(ByVal asyncResult As System.IAsyncResult) As System.Nullable(Of Date)
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Nullable(Of Date))
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState to the full overload.
        ''' </summary>
        Public Overloads Sub pushSoilMateSamplerData2Async(ByVal myXML As String, ByVal userEmail As String, ByVal username As String, ByVal password As String)
            Me.pushSoilMateSamplerData2Async(myXML, userEmail, username, password, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking push with credentials; the outcome is delivered through
        ''' pushSoilMateSamplerData2Completed.
        ''' </summary>
        Public Overloads Sub pushSoilMateSamplerData2Async(ByVal myXML As String, ByVal userEmail As String, ByVal username As String, ByVal password As String, ByVal userState As Object)
            ' Lazy one-time creation of the completion delegate.
            If (Me.pushSoilMateSamplerData2OperationCompleted Is Nothing) Then
                Me.pushSoilMateSamplerData2OperationCompleted = AddressOf Me.OnpushSoilMateSamplerData2OperationCompleted
            End If
            ' The argument array must keep the parameter order of pushSoilMateSamplerData2.
            Me.InvokeAsync("pushSoilMateSamplerData2", New Object() {myXML, userEmail, username, password}, Me.pushSoilMateSamplerData2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Builds pushSoilMateSamplerData2CompletedEventArgs from the base class's completion data.
        ''' </summary>
        Private Sub OnpushSoilMateSamplerData2OperationCompleted(ByVal arg As Object)
            ' Does nothing when no handler is subscribed.
            If (Not (Me.pushSoilMateSamplerData2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent pushSoilMateSamplerData2Completed(Me, New pushSoilMateSamplerData2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base member so it is visible on this type, and only forwards to the base
        ''' implementation, which cancels the pending Async call registered under the same
        ''' userState. That call's Completed event then reports Cancelled as True.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns True only for a URL whose host equals localhost, ignoring case, and whose port
        ''' is 1024 or higher. For example, host LOCALHOST on port 8080 gives True, while localhost
        ''' on port 80, or any other host on port 8080, gives False.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Guards the Uri constructor below, which throws on Nothing.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Throws UriFormatException for a string that is not an absolute URI, so such input
            ' reaches the caller as an exception rather than as False.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' When the URL states no port, Uri supplies the scheme default, 80 for http or 443 for
            ' https, both below 1024, so these fall through to False.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            ' Reached for any other host or for a port below 1024.
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Carries two byte arrays and an error string as one XML type in the service namespace; no
    ''' member checks or links the three values, so any of them may be Nothing on its own.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34230"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class tableData
        
        ''' <summary>
        ''' Backing store for datasetData; Nothing leaves the element out of the serialized XML.
        ''' </summary>
        Private datasetDataField() As Byte
        
        ''' <summary>
        ''' Backing store for datasetSchema, serialized as base64 text like datasetData.
        ''' </summary>
        Private datasetSchemaField() As Byte
        
        ''' <summary>
        ''' Plain text; nothing here makes it depend on the two arrays being empty or Nothing.
        ''' </summary>
        Private datasetErrorField As String
        
        ''' <summary>
        ''' base64Binary makes XmlSerializer write the bytes as base64 text; for example, three
        ''' bytes become four characters, and four bytes become eight characters with padding.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property datasetData() As Byte()
            Get
                Return Me.datasetDataField
            End Get
            Set
                Me.datasetDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same base64 encoding as datasetData; the two arrays are serialized independently, and no
        ''' length or content relation between them is enforced.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property datasetSchema() As Byte()
            Get
                Return Me.datasetSchemaField
            End Get
            Set
                Me.datasetSchemaField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Serialized as an ordinary string element, omitted when Nothing.
        ''' </summary>
        Public Property datasetError() As String
            Get
                Return Me.datasetErrorField
            End Get
            Set
                Me.datasetErrorField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Groups a PaymentInfo record with card fields and a direct debit account for serialization.
    ''' Every card field, expiration month and year included, is a plain String, so format and range
    ''' are left entirely to the code that fills or reads it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34230"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class PaymentData
        
        ''' <summary>
        ''' Nested record serialized as a child element; Nothing omits it.
        ''' </summary>
        Private paymentInfoField As PaymentInfo
        
        ''' <summary>
        ''' Kept as text, so spaces or dashes are sent exactly as given.
        ''' </summary>
        Private creditCardNumberField As String
        
        Private creditCardCVVField As String
        
        ''' <summary>
        ''' Stored as text, so a value such as 07 keeps its leading zero through the round trip.
        ''' </summary>
        Private creditCardExpirationMonthField As String
        
        ''' <summary>
        ''' Also text; two-digit and four-digit years are both accepted as-is.
        ''' </summary>
        Private creditCardExpirationYearField As String
        
        Private creditCardHolderNameField As String
        
        ''' <summary>
        ''' Nested account record; nothing here requires either it or the card fields to be set.
        ''' </summary>
        Private directDebitCustomerAccountField As DirectDebitCustomerData
        
        ''' <summary>
        ''' Property and type share the name PaymentInfo; XmlSerializer uses the property name for
        ''' the element.
        ''' </summary>
        Public Property PaymentInfo() As PaymentInfo
            Get
                Return Me.paymentInfoField
            End Get
            Set
                Me.paymentInfoField = value
            End Set
        End Property
        
        Public Property CreditCardNumber() As String
            Get
                Return Me.creditCardNumberField
            End Get
            Set
                Me.creditCardNumberField = value
            End Set
        End Property
        
        Public Property CreditCardCVV() As String
            Get
                Return Me.creditCardCVVField
            End Get
            Set
                Me.creditCardCVVField = value
            End Set
        End Property
        
        Public Property CreditCardExpirationMonth() As String
            Get
                Return Me.creditCardExpirationMonthField
            End Get
            Set
                Me.creditCardExpirationMonthField = value
            End Set
        End Property
        
        Public Property CreditCardExpirationYear() As String
            Get
                Return Me.creditCardExpirationYearField
            End Get
            Set
                Me.creditCardExpirationYearField = value
            End Set
        End Property
        
        Public Property CreditCardHolderName() As String
            Get
                Return Me.creditCardHolderNameField
            End Get
            Set
                Me.creditCardHolderNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Element named DirectDebitCustomerAccount holding a DirectDebitCustomerData record.
        ''' </summary>
        Public Property DirectDebitCustomerAccount() As DirectDebitCustomerData
            Get
                Return Me.directDebitCustomerAccountField
            End Get
            Set
                Me.directDebitCustomerAccountField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Integer and Decimal members are value types, so they are always written to XML, as 0 when
    ''' unset, while the String member is omitted when Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34230"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class PaymentInfo
        
        ''' <summary>
        ''' Defaults to 0, which is still serialized.
        ''' </summary>
        Private paymentIDField As Integer
        
        ''' <summary>
        ''' Text reference; omitted when Nothing.
        ''' </summary>
        Private onlinePaymentNoField As String
        
        ''' <summary>
        ''' Decimal keeps exact base-10 amounts, such as 12.50, without binary rounding.
        ''' </summary>
        Private totalAmountField As Decimal
        
        ''' <summary>
        ''' Nothing here ties GSTAmount to TotalAmount; any relation between them is kept by the
        ''' code that fills both.
        ''' </summary>
        Private gSTAmountField As Decimal
        
        Public Property PaymentID() As Integer
            Get
                Return Me.paymentIDField
            End Get
            Set
                Me.paymentIDField = value
            End Set
        End Property
        
        Public Property OnlinePaymentNo() As String
            Get
                Return Me.onlinePaymentNoField
            End Get
            Set
                Me.onlinePaymentNoField = value
            End Set
        End Property
        
        Public Property TotalAmount() As Decimal
            Get
                Return Me.totalAmountField
            End Get
            Set
                Me.totalAmountField = value
            End Set
        End Property
        
        Public Property GSTAmount() As Decimal
            Get
                Return Me.gSTAmountField
            End Get
            Set
                Me.gSTAmountField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Pairs two string identifiers for an account; both may be Nothing, in which case their
    ''' elements are omitted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34230"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class DirectDebitCustomerData
        
        ''' <summary>
        ''' Free text; no format is checked here.
        ''' </summary>
        Private gatewayCustomerIDField As String
        
        Private accountField As String
        
        Public Property GatewayCustomerID() As String
            Get
                Return Me.gatewayCustomerIDField
            End Get
            Set
                Me.gatewayCustomerIDField = value
            End Set
        End Property
        
        Public Property Account() As String
            Get
                Return Me.accountField
            End Get
            Set
                Me.accountField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes one lab test line. Date members are value types, so unset dates are still sent, as
    ''' DateTime.MinValue, and readers cannot tell them from a real date by absence.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34230"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class LabTestData
        
        Private sampleBarCodeField As String
        
        Private testCodeField As String
        
        Private testTypeField As String
        
        ''' <summary>
        ''' Non-nullable, so a missing element on read leaves DateTime.MinValue.
        ''' </summary>
        Private receivedDateField As Date
        
        ''' <summary>
        ''' Same default rule as ReceivedDate; no ordering between the dates is enforced.
        ''' </summary>
        Private analysisDateField As Date
        
        ''' <summary>
        ''' Independent of the other two dates.
        ''' </summary>
        Private createdDateField As Date
        
        Private purchaseOrderNoField As String
        
        ''' <summary>
        ''' Free text status; no fixed set of values is defined here.
        ''' </summary>
        Private statusField As String
        
        ''' <summary>
        ''' Defaults to 0 when the element is absent.
        ''' </summary>
        Private labTestIDField As Integer
        
        ''' <summary>
        ''' Amount and GSTAmount are stored separately; no total is derived from them here.
        ''' </summary>
        Private amountField As Decimal
        
        Private gSTAmountField As Decimal
        
        Public Property SampleBarCode() As String
            Get
                Return Me.sampleBarCodeField
            End Get
            Set
                Me.sampleBarCodeField = value
            End Set
        End Property
        
        Public Property TestCode() As String
            Get
                Return Me.testCodeField
            End Get
            Set
                Me.testCodeField = value
            End Set
        End Property
        
        Public Property TestType() As String
            Get
                Return Me.testTypeField
            End Get
            Set
                Me.testTypeField = value
            End Set
        End Property
        
        Public Property ReceivedDate() As Date
            Get
                Return Me.receivedDateField
            End Get
            Set
                Me.receivedDateField = value
            End Set
        End Property
        
        Public Property AnalysisDate() As Date
            Get
                Return Me.analysisDateField
            End Get
            Set
                Me.analysisDateField = value
            End Set
        End Property
        
        Public Property CreatedDate() As Date
            Get
                Return Me.createdDateField
            End Get
            Set
                Me.createdDateField = value
            End Set
        End Property
        
        Public Property PurchaseOrderNo() As String
            Get
                Return Me.purchaseOrderNoField
            End Get
            Set
                Me.purchaseOrderNoField = value
            End Set
        End Property
        
        Public Property Status() As String
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        Public Property LabTestID() As Integer
            Get
                Return Me.labTestIDField
            End Get
            Set
                Me.labTestIDField = value
            End Set
        End Property
        
        Public Property Amount() As Decimal
            Get
                Return Me.amountField
            End Get
            Set
                Me.amountField = value
            End Set
        End Property
        
        Public Property GSTAmount() As Decimal
            Get
                Return Me.gSTAmountField
            End Get
            Set
                Me.gSTAmountField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Bundles a payment record with arrays of lab tests and direct debit accounts; the arrays are
    ''' independent, and either may be Nothing or empty.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34230"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class UnpaidLabTestsData
        
        Private paymentInfoField As PaymentInfo
        
        ''' <summary>
        ''' Under default XmlSerializer rules the array becomes a wrapper element holding one
        ''' LabTestData element per item; Nothing leaves the wrapper out, while an empty array
        ''' writes it with no children.
        ''' </summary>
        Private unpaidLabTestListField() As LabTestData
        
        ''' <summary>
        ''' Same wrapper rule, with one DirectDebitCustomerData element per item.
        ''' </summary>
        Private directDebitCustomerAccountListField() As DirectDebitCustomerData
        
        Public Property PaymentInfo() As PaymentInfo
            Get
                Return Me.paymentInfoField
            End Get
            Set
                Me.paymentInfoField = value
            End Set
        End Property
        
        Public Property UnpaidLabTestList() As LabTestData()
            Get
                Return Me.unpaidLabTestListField
            End Get
            Set
                Me.unpaidLabTestListField = value
            End Set
        End Property
        
        Public Property DirectDebitCustomerAccountList() As DirectDebitCustomerData()
            Get
                Return Me.directDebitCustomerAccountListField
            End Get
            Set
                Me.directDebitCustomerAccountListField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds a status string, an error message and a byte payload; no rule here ties Data being
    ''' present to a given Status.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34230"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class PaidLabTestsData
        
        Private statusField As String
        
        Private errorMessageField As String
        
        ''' <summary>
        ''' Raw bytes, sent as base64 text through the Data property.
        ''' </summary>
        Private dataField() As Byte
        
        Public Property Status() As String
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        Public Property ErrorMessage() As String
            Get
                Return Me.errorMessageField
            End Get
            Set
                Me.errorMessageField = value
            End Set
        End Property
        
        ''' <summary>
        ''' base64Binary encoding; for example, six bytes become eight characters.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property Data() As Byte()
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments carrying a String result; the base class keeps the error, cancel flag
    ''' and user state, while this class keeps the raw result array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getHashGUIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the array reference passed in, not a copy, so later changes to that array show
        ''' through Result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend limits construction to this assembly; results may be Nothing when an error or
        ''' cancellation ends the call, which is why Result checks first.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws TargetInvocationException wrapping Error when the call failed, or
                ' InvalidOperationException when it was cancelled, so the index below is reached
                ' only after success.
                Me.RaiseExceptionIfNecessary
                ' With Option Strict Off this cast converts at run time; a nil string element
                ' arrives as Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments whose Result is an XmlNode taken from element zero of the result array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getPaddockInspectorRecTemplateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Passes error, cancel flag and user state to the base class and keeps only the result
        ''' array.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' Guards the read: a failed or cancelled call throws here instead of returning a
                ' node.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same shape as the previous class, for an operation whose name ends in 2; Result is an
    ''' XmlNode.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getPaddockInspectorRecTemplate2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' Throws for an error or cancellation before the cast runs.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments returning an XmlNode.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getPaddockInspectorMdbDataByTableCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' Any error or cancellation reported by the base class is thrown here.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments returning an XmlNode; reading Result repeats the error check on every
    ''' access.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getPaddockInspectorMdbDataByTable2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' Error or cancellation throws before element zero is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments whose Result is Boolean.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class isFileNameGuidMatchingCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                ' Stops with an exception on error or cancellation, so False is never returned in
                ' place of a failure.
                Me.RaiseExceptionIfNecessary
                ' Converts element zero at run time; a Nothing element would convert to False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments with a Boolean Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class deleteClientFileNameCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                ' Checks Error and Cancelled before the conversion.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Boolean-result completion arguments for an operation whose name ends in 2.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class deleteClientFileName2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                ' Same guard as the other Result properties.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments whose Result is a byte array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getSynchronisationDataGUIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Byte()
            Get
                ' Throws on error or cancellation instead of returning Nothing.
                Me.RaiseExceptionIfNecessary
                ' Returns the array stored in results, not a copy, so changes made by one handler
                ' are seen by the next.
                Return CType(Me.results(0),Byte())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Byte array result, with the same layout as the previous class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getSynchronisationDataGUID2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Byte()
            Get
                ' Error and cancellation checks come before the cast.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Byte())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments with a String Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class BPAM_SaveDocumentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws for a failed or cancelled call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' String-result completion arguments for an operation whose name ends in 2.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class BPAM_SaveDocument2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Same guard before reading element zero.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments whose Result is a String array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class BPAM_getUserClientDataListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String()
            Get
                ' Throws on error or cancellation.
                Me.RaiseExceptionIfNecessary
                ' A nil array element arrives as Nothing, which callers must handle before
                ' iterating.
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' String array result, mirroring the previous class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class BPAM_getUserClientDataList2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String()
            Get
                ' Same guard before the cast.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' String array result for an operation whose name ends in GUID.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class BPAM_getUserClientDataListGUIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String()
            Get
                ' Error or cancellation throws here.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' String array result for the GUID2 operation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class BPAM_getUserClientDataListGUID2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String()
            Get
                ' Checks completion state before exposing the array.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments whose Result is a byte array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class BPAM_getClientDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Byte()
            Get
                ' Throws on error or cancellation before the array is read.
                Me.RaiseExceptionIfNecessary
                ' Hands back the stored array itself; Nothing if the response carried no data.
                Return CType(Me.results(0),Byte())
            End Get
        End Property
    End Class
End Namespace
