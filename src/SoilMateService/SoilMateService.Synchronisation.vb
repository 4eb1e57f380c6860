' Client-side SOAP proxy operations for a remote service, each exposed in up to three calling
' styles over the base SoapHttpClientProtocol. The first is a blocking method that sends the
' request and casts the first returned element. The second is a Begin/End pair following the
' IAsyncResult pattern. The third is an event-based Async method whose completion passes through a
' private handler into a public Completed event. Arguments travel as a positional object array
' whose order must match the declaring method's parameters, and the first element of the returned
' object array is the return value.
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
        Private Sub OnSavePODetailOperationCompleted(ByVal arg As Object)
            ' SavePODetailCompletedEvent is the hidden backing delegate of the
            ' SavePODetailCompleted event, so Nothing means no handler is attached and the outcome
            ' of the call, including any error, is dropped without a trace.
            If (Not (Me.SavePODetailCompletedEvent) Is Nothing) Then
                ' The base class always hands the callback given to InvokeAsync an
                ' InvokeCompletedEventArgs, which is what makes this direct cast hold; wiring this
                ' handler to any other source would throw InvalidCastException here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied into the typed args. This
                ' handler is posted through the AsyncOperation created when the call started, so
                ' with a UI synchronisation context the event is raised on the thread that began
                ' the call.
                RaiseEvent SavePODetailCompleted(Me, New SavePODetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getExistingPOs", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getExistingPOs(ByVal email As String) As String()
            ' Invoke looks up the proxy method by the name given, serialises the array
            ' positionally into the wrapped request element and blocks until the response arrives.
            ' On failure it throws, for example a SoapException for a server fault or a
            ' WebException for a transport error, rather than returning a value.
            Dim results() As Object = Me.Invoke("getExistingPOs", New Object() {email})
            ' results(0) holds the deserialised return value. If the response carries no result
            ' element this is Nothing, and CType keeps it as Nothing for a String array, so
            ' callers should check before indexing.
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Function BegingetExistingPOs(ByVal email As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' BeginInvoke starts the same request without blocking and returns the IAsyncResult
            ' that must later be passed to EndgetExistingPOs. The callback is not marshalled to
            ' the caller's context, so it may run on a worker thread.
            Return Me.BeginInvoke("getExistingPOs", New Object() {email}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndgetExistingPOs(ByVal asyncResult As System.IAsyncResult) As String()
            ' EndInvoke waits if the request is still in flight and rethrows any fault at this
            ' point, so errors from the Begin call only surface when the End method is called.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same cast as the blocking method, so both paths give identical results for the same
            ' response.
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Overloads Sub getExistingPOsAsync(ByVal email As String)
            ' With Nothing as userState, the call carries no token that would let a Completed
            ' handler tell it apart from other calls or let CancelAsync target it specifically.
            Me.getExistingPOsAsync(email, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getExistingPOsAsync(ByVal email As String, ByVal userState As Object)
            ' The completion delegate is created once per proxy instance and cached in this field,
            ' so later calls hand the base class the same callback instead of allocating a new
            ' one.
            If (Me.getExistingPOsOperationCompleted Is Nothing) Then
                ' Points the cached callback at the private handler below, which is the only route
                ' from InvokeAsync back to the getExistingPOsCompleted event.
                Me.getExistingPOsOperationCompleted = AddressOf Me.OngetExistingPOsOperationCompleted
            End If
            ' InvokeAsync returns at once. The email value is serialised exactly as in the
            ' blocking call, and completion is posted back through the AsyncOperation tied to
            ' userState.
            Me.InvokeAsync("getExistingPOs", New Object() {email}, Me.getExistingPOsOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OngetExistingPOsOperationCompleted(ByVal arg As Object)
            ' Same subscriber check as the other handlers: with no handler on
            ' getExistingPOsCompleted, the returned String array and any error are discarded.
            If (Not (Me.getExistingPOsCompletedEvent) Is Nothing) Then
                ' The cast depends on the base class contract for InvokeAsync callbacks, not on
                ' anything checked here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' When Error is set the call failed and Results carries nothing usable, so
                ' subscribers should inspect Error and Cancelled before reading the typed result.
                RaiseEvent getExistingPOsCompleted(Me, New getExistingPOsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SavePreRecommendation", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SavePreRecommendation(ByVal poDetail As String) As Boolean
            ' poDetail is sent as a single text element. Any structure inside the string is opaque
            ' to this proxy and must already be encoded by the caller.
            Dim results() As Object = Me.Invoke("SavePreRecommendation", New Object() {poDetail})
            ' CType of Nothing to Boolean yields False, so a response without a result value reads
            ' the same as an explicit False from the server.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginSavePreRecommendation(ByVal poDetail As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The operation name string must match the synchronous method's name exactly, because
            ' the base class reads that method's SOAP attribute to build the request. Renaming
            ' SavePreRecommendation without updating this string would break this call at run
            ' time, not at compile time.
            Return Me.BeginInvoke("SavePreRecommendation", New Object() {poDetail}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndSavePreRecommendation(ByVal asyncResult As System.IAsyncResult) As Boolean
            ' Must receive the IAsyncResult returned by BeginSavePreRecommendation, and rethrows
            ' any failure of that request here.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The same Nothing-to-False conversion as the blocking call applies.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SavePreRecommendationAsync(ByVal poDetail As String)
            ' Convenience overload that passes Nothing as userState, with the same limits on
            ' telling concurrent calls apart.
            Me.SavePreRecommendationAsync(poDetail, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SavePreRecommendationAsync(ByVal poDetail As String, ByVal userState As Object)
            ' Lazy initialisation of the per-operation callback field. Each operation has its own
            ' field, so handlers for different operations never mix.
            If (Me.SavePreRecommendationOperationCompleted Is Nothing) Then
                ' Binds the cached delegate to OnSavePreRecommendationOperationCompleted, which
                ' turns the raw completion into the typed event.
                Me.SavePreRecommendationOperationCompleted = AddressOf Me.OnSavePreRecommendationOperationCompleted
            End If
            ' The argument array here must stay in the same order as in the blocking and Begin
            ' methods, since all three feed the same SOAP method description.
            Me.InvokeAsync("SavePreRecommendation", New Object() {poDetail}, Me.SavePreRecommendationOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnSavePreRecommendationOperationCompleted(ByVal arg As Object)
            ' Without a SavePreRecommendationCompleted subscriber, both the Boolean result and any
            ' exception are silently lost.
            If (Not (Me.SavePreRecommendationCompletedEvent) Is Nothing) Then
                ' arg is the base class's InvokeCompletedEventArgs for this call.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState is passed through unchanged, so a caller that started several saves
                ' can match each completion to its request.
                RaiseEvent SavePreRecommendationCompleted(Me, New SavePreRecommendationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getDeletedData", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getDeletedData(ByVal AdviserID As Integer) As String()
            ' AdviserID is boxed into the object array and written as an xsd:int element, so the
            ' full Integer range, including negatives, can be sent.
            Dim results() As Object = Me.Invoke("getDeletedData", New Object() {AdviserID})
            ' The response array is cast directly. An absent result element gives Nothing rather
            ' than an empty array.
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Function BegingetDeletedData(ByVal AdviserID As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same positional single-argument array as the blocking call; only the completion
            ' mechanism differs.
            Return Me.BeginInvoke("getDeletedData", New Object() {AdviserID}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndgetDeletedData(ByVal asyncResult As System.IAsyncResult) As String()
            ' Blocks the calling thread if the request has not finished yet.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Identical cast to getDeletedData, so both styles agree on Nothing versus empty.
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Overloads Sub getDeletedDataAsync(ByVal AdviserID As Integer)
            ' Forwards with a Nothing userState.
            Me.getDeletedDataAsync(AdviserID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getDeletedDataAsync(ByVal AdviserID As Integer, ByVal userState As Object)
            ' The callback field is filled only on first use; later calls reuse the same delegate.
            If (Me.getDeletedDataOperationCompleted Is Nothing) Then
                ' Binds the cached callback to OngetDeletedDataOperationCompleted.
                Me.getDeletedDataOperationCompleted = AddressOf Me.OngetDeletedDataOperationCompleted
            End If
            ' Starts the request and returns immediately. The outcome arrives only through
            ' getDeletedDataCompleted.
            Me.InvokeAsync("getDeletedData", New Object() {AdviserID}, Me.getDeletedDataOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OngetDeletedDataOperationCompleted(ByVal arg As Object)
            ' Nothing attached to getDeletedDataCompleted means the result is dropped.
            If (Not (Me.getDeletedDataCompletedEvent) Is Nothing) Then
                ' Relies on the base class always passing InvokeCompletedEventArgs.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args wrap the raw Results array; subscribers should check Error first.
                RaiseEvent getDeletedDataCompleted(Me, New getDeletedDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getDeletedData2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getDeletedData2(ByVal AdviserID As Integer, ByVal UserName As String, ByVal Password As String) As String()
            ' The positional order AdviserID, UserName, Password becomes the child element order.
            ' Swapping the two strings in this array would send each under the other's element
            ' name with no compile-time error.
            Dim results() As Object = Me.Invoke("getDeletedData2", New Object() {AdviserID, UserName, Password})
            ' Returns the String array, or Nothing when the response has no result element.
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Function BegingetDeletedData2(ByVal AdviserID As Integer, ByVal UserName As String, ByVal Password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Must list the three values in the same order as the blocking call.
            Return Me.BeginInvoke("getDeletedData2", New Object() {AdviserID, UserName, Password}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndgetDeletedData2(ByVal asyncResult As System.IAsyncResult) As String()
            ' Rethrows any SOAP or transport fault from the matching Begin call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same cast as getDeletedData2.
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Overloads Sub getDeletedData2Async(ByVal AdviserID As Integer, ByVal UserName As String, ByVal Password As String)
            ' Forwards to the four-argument overload with no userState.
            Me.getDeletedData2Async(AdviserID, UserName, Password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getDeletedData2Async(ByVal AdviserID As Integer, ByVal UserName As String, ByVal Password As String, ByVal userState As Object)
            ' Reuses the cached delegate after the first call.
            If (Me.getDeletedData2OperationCompleted Is Nothing) Then
                ' Binds the cached callback to OngetDeletedData2OperationCompleted.
                Me.getDeletedData2OperationCompleted = AddressOf Me.OngetDeletedData2OperationCompleted
            End If
            ' The argument order must match the blocking method, as above.
            Me.InvokeAsync("getDeletedData2", New Object() {AdviserID, UserName, Password}, Me.getDeletedData2OperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OngetDeletedData2OperationCompleted(ByVal arg As Object)
            ' Completion is discarded unless getDeletedData2Completed has a handler.
            If (Not (Me.getDeletedData2CompletedEvent) Is Nothing) Then
                ' The cast relies on the InvokeAsync callback contract.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState pass through unchanged into the typed args.
                RaiseEvent getDeletedData2Completed(Me, New getDeletedData2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MobileLogin", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MobileLogin(ByVal myEmail As String, ByVal myPassword As String) As Integer
            ' myEmail and myPassword become two child elements of the wrapped request, in that
            ' order.
            Dim results() As Object = Me.Invoke("MobileLogin", New Object() {myEmail, myPassword})
            ' CType turns a missing value into 0, so an absent result cannot be told apart from a
            ' returned 0.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Function BeginMobileLogin(ByVal myEmail As String, ByVal myPassword As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The same two-element array as the blocking call, started without waiting.
            Return Me.BeginInvoke("MobileLogin", New Object() {myEmail, myPassword}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndMobileLogin(ByVal asyncResult As System.IAsyncResult) As Integer
            ' Waits for the Begin call to finish and rethrows any failure.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The same Integer conversion applies, including Nothing becoming 0.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub MobileLoginAsync(ByVal myEmail As String, ByVal myPassword As String)
            ' Forwards with userState Nothing.
            Me.MobileLoginAsync(myEmail, myPassword, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub MobileLoginAsync(ByVal myEmail As String, ByVal myPassword As String, ByVal userState As Object)
            ' The delegate is created once and cached.
            If (Me.MobileLoginOperationCompleted Is Nothing) Then
                ' Routes completions to OnMobileLoginOperationCompleted.
                Me.MobileLoginOperationCompleted = AddressOf Me.OnMobileLoginOperationCompleted
            End If
            ' Returns at once. The Integer result reaches callers only through
            ' MobileLoginCompleted.
            Me.InvokeAsync("MobileLogin", New Object() {myEmail, myPassword}, Me.MobileLoginOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnMobileLoginOperationCompleted(ByVal arg As Object)
            ' Without a MobileLoginCompleted subscriber, the result and any fault are dropped.
            If (Not (Me.MobileLoginCompletedEvent) Is Nothing) Then
                ' arg is the InvokeCompletedEventArgs for this request.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers should read Error before using the result, because a failed call
                ' carries no value.
                RaiseEvent MobileLoginCompleted(Me, New MobileLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getSynchronisationData", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getSynchronisationData(ByVal AppName As String, ByVal email As String, ByVal FromDate As Date, ByVal ToDate As Date) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' FromDate and ToDate are written as xsd:dateTime, and the serializer writes an offset
            ' according to each value's Kind. A Utc value ends in Z, a Local value carries the
            ' machine's offset and an Unspecified value carries none, so the same clock time can
            ' denote different instants to the server.
            Dim results() As Object = Me.Invoke("getSynchronisationData", New Object() {AppName, email, FromDate, ToDate})
            ' The base64Binary attribute on the return makes the serializer decode the result
            ' element's base64 text into these bytes. The byte count is about three quarters of
            ' the text length: 400 characters give 300 bytes, or fewer when the text ends in
            ' padding.
            Return CType(results(0),Byte())
        End Function
        
        '''<remarks/>
        Public Function BegingetSynchronisationData(ByVal AppName As String, ByVal email As String, ByVal FromDate As Date, ByVal ToDate As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same four-element array in the same order as the blocking call.
            Return Me.BeginInvoke("getSynchronisationData", New Object() {AppName, email, FromDate, ToDate}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndgetSynchronisationData(ByVal asyncResult As System.IAsyncResult) As Byte()
            ' Rethrows any fault from the matching Begin call when invoked.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Returns the decoded bytes, or Nothing if the response has no result element.
            Return CType(results(0),Byte())
        End Function
        
        '''<remarks/>
        Public Overloads Sub getSynchronisationDataAsync(ByVal AppName As String, ByVal email As String, ByVal FromDate As Date, ByVal ToDate As Date)
            ' Forwards with a Nothing userState.
            Me.getSynchronisationDataAsync(AppName, email, FromDate, ToDate, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getSynchronisationDataAsync(ByVal AppName As String, ByVal email As String, ByVal FromDate As Date, ByVal ToDate As Date, ByVal userState As Object)
            ' The callback field is filled on first use only.
            If (Me.getSynchronisationDataOperationCompleted Is Nothing) Then
                ' Routes completions to OngetSynchronisationDataOperationCompleted.
                Me.getSynchronisationDataOperationCompleted = AddressOf Me.OngetSynchronisationDataOperationCompleted
            End If
            ' The Date arguments are serialised exactly as in the blocking call, so the same Kind
            ' rule applies.
            Me.InvokeAsync("getSynchronisationData", New Object() {AppName, email, FromDate, ToDate}, Me.getSynchronisationDataOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OngetSynchronisationDataOperationCompleted(ByVal arg As Object)
            ' No getSynchronisationDataCompleted subscriber means the downloaded bytes are
            ' discarded.
            If (Not (Me.getSynchronisationDataCompletedEvent) Is Nothing) Then
                ' Cast under the InvokeAsync callback contract.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args carry the raw Results array holding the byte array.
                RaiseEvent getSynchronisationDataCompleted(Me, New getSynchronisationDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getSynchronisationData2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getSynchronisationData2(ByVal AppName As String, ByVal email As String, ByVal FromDate As Date, ByVal ToDate As Date, ByVal UserName As String, ByVal Password As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' Six positional values: the four of getSynchronisationData followed by UserName and
            ' Password. Reordering them would mislabel elements without any compile-time error.
            Dim results() As Object = Me.Invoke("getSynchronisationData2", New Object() {AppName, email, FromDate, ToDate, UserName, Password})
            ' Base64 decoding as in getSynchronisationData; the bytes are returned as received.
            Return CType(results(0),Byte())
        End Function
        
        '''<remarks/>
        Public Function BegingetSynchronisationData2(ByVal AppName As String, ByVal email As String, ByVal FromDate As Date, ByVal ToDate As Date, ByVal UserName As String, ByVal Password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Must keep the six-value order of the blocking call.
            Return Me.BeginInvoke("getSynchronisationData2", New Object() {AppName, email, FromDate, ToDate, UserName, Password}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndgetSynchronisationData2(ByVal asyncResult As System.IAsyncResult) As Byte()
            ' Waits for and rethrows any failure from the Begin call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same byte array cast.
            Return CType(results(0),Byte())
        End Function
        
        '''<remarks/>
        Public Overloads Sub getSynchronisationData2Async(ByVal AppName As String, ByVal email As String, ByVal FromDate As Date, ByVal ToDate As Date, ByVal UserName As String, ByVal Password As String)
            ' Forwards with userState Nothing.
            Me.getSynchronisationData2Async(AppName, email, FromDate, ToDate, UserName, Password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getSynchronisationData2Async(ByVal AppName As String, ByVal email As String, ByVal FromDate As Date, ByVal ToDate As Date, ByVal UserName As String, ByVal Password As String, ByVal userState As Object)
            ' The delegate is cached after its first creation.
            If (Me.getSynchronisationData2OperationCompleted Is Nothing) Then
                ' Routes completions to OngetSynchronisationData2OperationCompleted.
                Me.getSynchronisationData2OperationCompleted = AddressOf Me.OngetSynchronisationData2OperationCompleted
            End If
            ' Argument order matches the other two calling styles.
            Me.InvokeAsync("getSynchronisationData2", New Object() {AppName, email, FromDate, ToDate, UserName, Password}, Me.getSynchronisationData2OperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OngetSynchronisationData2OperationCompleted(ByVal arg As Object)
            ' The result is dropped when getSynchronisationData2Completed has no handler.
            If (Not (Me.getSynchronisationData2CompletedEvent) Is Nothing) Then
                ' The cast relies on the InvokeAsync callback contract.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Outcome fields are passed to subscribers as given.
                RaiseEvent getSynchronisationData2Completed(Me, New getSynchronisationData2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getUserID2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getUserID2(ByVal email As String, ByVal username As String, ByVal password As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> System.Nullable(Of Integer)
            ' email, username and password are sent as three elements in that order.
            Dim results() As Object = Me.Invoke("getUserID2", New Object() {email, username, password})
            ' IsNullable on the return means a nil result element deserialises to Nothing. CType
            ' keeps that as a Nullable with HasValue False, so callers must check HasValue, since
            ' reading Value on it throws InvalidOperationException.
            Return CType(results(0),System.Nullable(Of Integer))
        End Function
        
        '''<remarks/>
        Public Function BegingetUserID2(ByVal email As String, ByVal username As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same three-element array as the blocking call.
            Return Me.BeginInvoke("getUserID2", New Object() {email, username, password}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndgetUserID2(ByVal asyncResult As System.IAsyncResult) As System.Nullable(Of Integer)
            ' Rethrows any fault from the Begin call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same Nullable cast: a nil result still arrives as HasValue False.
            Return CType(results(0),System.Nullable(Of Integer))
        End Function
        
        '''<remarks/>
        Public Overloads Sub getUserID2Async(ByVal email As String, ByVal username As String, ByVal password As String)
            ' Forwards with a Nothing userState.
            Me.getUserID2Async(email, username, password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getUserID2Async(ByVal email As String, ByVal username As String, ByVal password As String, ByVal userState As Object)
            ' The callback is created once and cached.
            If (Me.getUserID2OperationCompleted Is Nothing) Then
                ' Routes completions to OngetUserID2OperationCompleted.
                Me.getUserID2OperationCompleted = AddressOf Me.OngetUserID2OperationCompleted
            End If
            ' Returns at once. The Nullable result arrives through getUserID2Completed.
            Me.InvokeAsync("getUserID2", New Object() {email, username, password}, Me.getUserID2OperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OngetUserID2OperationCompleted(ByVal arg As Object)
            ' Without a getUserID2Completed subscriber, the result is dropped.
            If (Not (Me.getUserID2CompletedEvent) Is Nothing) Then
                ' Cast under the InvokeAsync callback contract.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers receive the Nullable inside Results and still need the HasValue
                ' check.
                RaiseEvent getUserID2Completed(Me, New getUserID2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getUserID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getUserID(ByVal email As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> System.Nullable(Of Integer)
            ' A single email element is sent; unlike getUserID2, no username or password travels
            ' with it.
            Dim results() As Object = Me.Invoke("getUserID", New Object() {email})
            ' A nil result becomes a Nullable without a value, as in getUserID2.
            Return CType(results(0),System.Nullable(Of Integer))
        End Function
        
        '''<remarks/>
        Public Function BegingetUserID(ByVal email As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the same one-argument request asynchronously.
            Return Me.BeginInvoke("getUserID", New Object() {email}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndgetUserID(ByVal asyncResult As System.IAsyncResult) As System.Nullable(Of Integer)
            ' Rethrows any failure from the Begin call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same Nullable handling as the blocking call.
            Return CType(results(0),System.Nullable(Of Integer))
        End Function
        
        '''<remarks/>
        Public Overloads Sub getUserIDAsync(ByVal email As String)
            ' Forwards with userState Nothing.
            Me.getUserIDAsync(email, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getUserIDAsync(ByVal email As String, ByVal userState As Object)
            ' The delegate is cached on first use.
            If (Me.getUserIDOperationCompleted Is Nothing) Then
                ' Routes completions to OngetUserIDOperationCompleted.
                Me.getUserIDOperationCompleted = AddressOf Me.OngetUserIDOperationCompleted
            End If
            ' Returns immediately; the result comes back through getUserIDCompleted.
            Me.InvokeAsync("getUserID", New Object() {email}, Me.getUserIDOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OngetUserIDOperationCompleted(ByVal arg As Object)
            ' The completion is dropped without a getUserIDCompleted subscriber.
            If (Not (Me.getUserIDCompletedEvent) Is Nothing) Then
                ' Cast under the InvokeAsync callback contract.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState lets a caller match each reply to its email.
                RaiseEvent getUserIDCompleted(Me, New getUserIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/lastCentralDBUpdate", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function lastCentralDBUpdate(ByVal email As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> System.Nullable(Of Date)
            ' A single email element is sent; the reply may be nil.
            Dim results() As Object = Me.Invoke("lastCentralDBUpdate", New Object() {email})
            ' A nil reply gives a Nullable(Of Date) with HasValue False. The Kind of a present
            ' value follows the offset in the xsd:dateTime text.
            Return CType(results(0),System.Nullable(Of Date))
        End Function
        
        '''<remarks/>
        Public Function BeginlastCentralDBUpdate(ByVal email As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same single-argument array as the blocking call.
            Return Me.BeginInvoke("lastCentralDBUpdate", New Object() {email}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndlastCentralDBUpdate(ByVal asyncResult As System.IAsyncResult) As System.Nullable(Of Date)
            ' Rethrows any fault from the Begin call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same Nullable(Of Date) conversion as the blocking call.
            Return CType(results(0),System.Nullable(Of Date))
        End Function
        
        '''<remarks/>
        Public Overloads Sub lastCentralDBUpdateAsync(ByVal email As String)
            ' Forwards with a Nothing userState.
            Me.lastCentralDBUpdateAsync(email, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub lastCentralDBUpdateAsync(ByVal email As String, ByVal userState As Object)
            ' The callback is created once and reused.
            If (Me.lastCentralDBUpdateOperationCompleted Is Nothing) Then
                ' Routes completions to OnlastCentralDBUpdateOperationCompleted.
                Me.lastCentralDBUpdateOperationCompleted = AddressOf Me.OnlastCentralDBUpdateOperationCompleted
            End If
            ' Returns at once; the date arrives through lastCentralDBUpdateCompleted.
            Me.InvokeAsync("lastCentralDBUpdate", New Object() {email}, Me.lastCentralDBUpdateOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnlastCentralDBUpdateOperationCompleted(ByVal arg As Object)
            ' With no lastCentralDBUpdateCompleted handler, the reply is discarded.
            If (Not (Me.lastCentralDBUpdateCompletedEvent) Is Nothing) Then
                ' Cast under the InvokeAsync callback contract.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers should check Error, then HasValue, before using the date.
                RaiseEvent lastCentralDBUpdateCompleted(Me, New lastCentralDBUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/reportMobileAppCrash", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function reportMobileAppCrash(ByVal email As String, ByVal report As String) As Integer
            ' report is sent as one text element, so any structure inside it is up to the caller.
            Dim results() As Object = Me.Invoke("reportMobileAppCrash", New Object() {email, report})
            ' A missing value becomes 0 through CType.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Function BeginreportMobileAppCrash(ByVal email As String, ByVal report As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same two-element array as the blocking call.
            Return Me.BeginInvoke("reportMobileAppCrash", New Object() {email, report}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndreportMobileAppCrash(ByVal asyncResult As System.IAsyncResult) As Integer
            ' Rethrows any failure from the Begin call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same Integer conversion as the blocking call.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub reportMobileAppCrashAsync(ByVal email As String, ByVal report As String)
            ' Forwards with userState Nothing.
            Me.reportMobileAppCrashAsync(email, report, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub reportMobileAppCrashAsync(ByVal email As String, ByVal report As String, ByVal userState As Object)
            ' The delegate is cached on first use.
            If (Me.reportMobileAppCrashOperationCompleted Is Nothing) Then
                ' Routes completions to OnreportMobileAppCrashOperationCompleted.
                Me.reportMobileAppCrashOperationCompleted = AddressOf Me.OnreportMobileAppCrashOperationCompleted
            End If
            ' Fire-and-forget unless a reportMobileAppCrashCompleted handler is attached.
            Me.InvokeAsync("reportMobileAppCrash", New Object() {email, report}, Me.reportMobileAppCrashOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnreportMobileAppCrashOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, even a failed report goes unnoticed.
            If (Not (Me.reportMobileAppCrashCompletedEvent) Is Nothing) Then
                ' Cast under the InvokeAsync callback contract.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error on the typed args is the only place an asynchronous failure of this report
                ' surfaces.
                RaiseEvent reportMobileAppCrashCompleted(Me, New reportMobileAppCrashCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SaveDocument", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SaveDocument(ByVal AppName As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal docbinaryarray() As Byte, ByVal docname As String) As Boolean
            ' The base64Binary attribute makes docbinaryarray travel as base64 text, which is four
            ' characters per three bytes. A 300-byte document becomes 400 characters, and a 1-byte
            ' document becomes 4 characters including padding.
            Dim results() As Object = Me.Invoke("SaveDocument", New Object() {AppName, docbinaryarray, docname})
            ' A missing value becomes False through CType.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginSaveDocument(ByVal AppName As String, ByVal docbinaryarray() As Byte, ByVal docname As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The Begin method carries no base64 attribute of its own, but the base class builds
            ' the request from the SaveDocument method's description, so the encoding is the same.
            Return Me.BeginInvoke("SaveDocument", New Object() {AppName, docbinaryarray, docname}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndSaveDocument(ByVal asyncResult As System.IAsyncResult) As Boolean
            ' Rethrows any fault from the Begin call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same Boolean conversion as the blocking call.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SaveDocumentAsync(ByVal AppName As String, ByVal docbinaryarray() As Byte, ByVal docname As String)
            ' Forwards with a Nothing userState.
            Me.SaveDocumentAsync(AppName, docbinaryarray, docname, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SaveDocumentAsync(ByVal AppName As String, ByVal docbinaryarray() As Byte, ByVal docname As String, ByVal userState As Object)
            ' The callback is created once and reused.
            If (Me.SaveDocumentOperationCompleted Is Nothing) Then
                ' Routes completions to OnSaveDocumentOperationCompleted.
                Me.SaveDocumentOperationCompleted = AddressOf Me.OnSaveDocumentOperationCompleted
            End If
            ' The bytes are encoded exactly as in the blocking call, because the same method
            ' description drives serialisation.
            Me.InvokeAsync("SaveDocument", New Object() {AppName, docbinaryarray, docname}, Me.SaveDocumentOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnSaveDocumentOperationCompleted(ByVal arg As Object)
            ' The save result is dropped when SaveDocumentCompleted has no handler.
            If (Not (Me.SaveDocumentCompletedEvent) Is Nothing) Then
                ' Cast under the InvokeAsync callback contract.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState lets callers match each completion to the document they sent.
                RaiseEvent SaveDocumentCompleted(Me, New SaveDocumentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getServerDateTime", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getServerDateTime() As Date
            ' New Object(-1) {} is a zero-length array, because a Visual Basic array bound is the
            ' last index and -1 leaves no elements. This matches the operation's empty parameter
            ' list.
            Dim results() As Object = Me.Invoke("getServerDateTime", New Object(-1) {})
            ' The Date comes from xsd:dateTime text, and its Kind follows the offset written by
            ' the server.
            Return CType(results(0),Date)
        End Function
        
        '''<remarks/>
        Public Function BegingetServerDateTime(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The same empty argument array is sent asynchronously.
            Return Me.BeginInvoke("getServerDateTime", New Object(-1) {}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndgetServerDateTime(ByVal asyncResult As System.IAsyncResult) As Date
            ' Rethrows any fault from the Begin call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same Date cast as the blocking call.
            Return CType(results(0),Date)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getServerDateTimeAsync()
            ' Forwards with userState Nothing.
            Me.getServerDateTimeAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getServerDateTimeAsync(ByVal userState As Object)
            ' The callback is created once and cached.
            If (Me.getServerDateTimeOperationCompleted Is Nothing) Then
                ' Routes completions to OngetServerDateTimeOperationCompleted.
                Me.getServerDateTimeOperationCompleted = AddressOf Me.OngetServerDateTimeOperationCompleted
            End If
            ' Because the reply arrives some time after the request, the returned time is already
            ' stale by at least the round-trip delay.
            Me.InvokeAsync("getServerDateTime", New Object(-1) {}, Me.getServerDateTimeOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OngetServerDateTimeOperationCompleted(ByVal arg As Object)
            ' Without a getServerDateTimeCompleted subscriber, the time is discarded.
            If (Not (Me.getServerDateTimeCompletedEvent) Is Nothing) Then
                ' Cast under the InvokeAsync callback contract.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers read the Date from the typed args after checking Error.
                RaiseEvent getServerDateTimeCompleted(Me, New getServerDateTimeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
