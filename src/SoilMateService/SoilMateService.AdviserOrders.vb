' Client-side SOAP proxy calls for one remote web service, built on the SoapHttpClientProtocol
' base class. An operation is offered in up to three calling styles. A synchronous function
' serializes its arguments through Invoke and casts the first returned value. A Begin/End pair
' wraps BeginInvoke and EndInvoke for IAsyncResult callers. An Async overload pair hands
' InvokeAsync a cached completion delegate, whose handler turns the framework's
' InvokeCompletedEventArgs into an operation-specific event. All styles identify the operation by
' a string naming the attributed synchronous method, which supplies the SOAP action and wrapping,
' so that method's name and parameter order must stay in step with the strings and object arrays
' used beside it.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SoilMateService
    
    Partial Public Class SoilMateService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as the user state, so handlers receive Nothing
        ''' in UserState and cannot use it to tell overlapping calls of this operation apart.
        ''' </summary>
        Public Overloads Sub pushPaddockInspectorDeletedClientFileGUID2Async(ByVal myXML As String, ByVal userEmail As String, ByVal username As String, ByVal password As String)
            Me.pushPaddockInspectorDeletedClientFileGUID2Async(myXML, userEmail, username, password, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the call without blocking the caller. InvokeAsync finds the method of this class
        ''' named by the string, takes its SOAP metadata, and sends the four values as that method's
        ''' parameters. The completion delegate is posted through the synchronization context
        ''' current when the call began, so a UI caller gets its event back on its own thread.
        ''' </summary>
        Public Overloads Sub pushPaddockInspectorDeletedClientFileGUID2Async(ByVal myXML As String, ByVal userEmail As String, ByVal username As String, ByVal password As String, ByVal userState As Object)
            ' The completion delegate is built on first use and kept in the field, so later calls
            ' reuse one instance instead of creating a new delegate each time.
            If (Me.pushPaddockInspectorDeletedClientFileGUID2OperationCompleted Is Nothing) Then
                Me.pushPaddockInspectorDeletedClientFileGUID2OperationCompleted = AddressOf Me.OnpushPaddockInspectorDeletedClientFileGUID2OperationCompleted
            End If
            ' Values are matched to request elements by position, so the array order must match
            ' the parameter order of the method named by the string.
            Me.InvokeAsync("pushPaddockInspectorDeletedClientFileGUID2", New Object() {myXML, userEmail, username, password}, Me.pushPaddockInspectorDeletedClientFileGUID2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once InvokeAsync has finished, whether the call succeeded, faulted or was
        ''' cancelled; a fault is not thrown here but carried inside arg.
        ''' </summary>
        Private Sub OnpushPaddockInspectorDeletedClientFileGUID2OperationCompleted(ByVal arg As Object)
            ' pushPaddockInspectorDeletedClientFileGUID2CompletedEvent is the hidden delegate
            ' field Visual Basic generates for the event. Testing it skips building event
            ' arguments when nobody subscribed, which means the outcome and any error of an
            ' unsubscribed call are dropped without notice.
            If (Not (Me.pushPaddockInspectorDeletedClientFileGUID2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied into the typed arguments as
                ' they stand; when Error is set or Cancelled is True the results cannot be relied
                ' on, so handlers should check those two first.
                RaiseEvent pushPaddockInspectorDeletedClientFileGUID2Completed(Me, New pushPaddockInspectorDeletedClientFileGUID2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The attribute gives the SOAP action and makes the body a literal element named after the
        ''' operation, wrapping one child element per parameter named after that parameter. Renaming
        ''' a parameter therefore changes the XML the server receives. The Begin and Async variants
        ''' below reuse this attribute through the name string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/PASource_Login", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PASource_Login(ByVal BOSUserID As Integer, ByVal userEmail As String, ByVal password As String, ByVal isSignUp As Boolean) As Boolean
            ' Invoke blocks until the response arrives and returns the out values with the return
            ' value at index 0. A SOAP fault surfaces here as an exception, not as a False result.
            Dim results() As Object = Me.Invoke("PASource_Login", New Object() {BOSUserID, userEmail, password, isSignUp})
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Begin half of the IAsyncResult pattern. The callback may run on a worker thread once the
        ''' response is ready, and asyncState comes back as the result's AsyncState.
        ''' </summary>
        Public Function BeginPASource_Login(ByVal BOSUserID As Integer, ByVal userEmail As String, ByVal password As String, ByVal isSignUp As Boolean, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("PASource_Login", New Object() {BOSUserID, userEmail, password, isSignUp}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Expects the IAsyncResult returned by BeginPASource_Login. EndInvoke waits if the call is
        ''' still running and rethrows any fault raised during it.
        ''' </summary>
        Public Function EndPASource_Login(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as user state, like the other single-state overloads.
        ''' </summary>
        Public Overloads Sub PASource_LoginAsync(ByVal BOSUserID As Integer, ByVal userEmail As String, ByVal password As String, ByVal isSignUp As Boolean)
            Me.PASource_LoginAsync(BOSUserID, userEmail, password, isSignUp, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy-delegate pattern as the other Async methods; the outcome comes only through
        ''' the PASource_LoginCompleted event, never as a return value.
        ''' </summary>
        Public Overloads Sub PASource_LoginAsync(ByVal BOSUserID As Integer, ByVal userEmail As String, ByVal password As String, ByVal isSignUp As Boolean, ByVal userState As Object)
            If (Me.PASource_LoginOperationCompleted Is Nothing) Then
                Me.PASource_LoginOperationCompleted = AddressOf Me.OnPASource_LoginOperationCompleted
            End If
            Me.InvokeAsync("PASource_Login", New Object() {BOSUserID, userEmail, password, isSignUp}, Me.PASource_LoginOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises PASource_LoginCompleted only when a handler is attached, passing along the
        ''' boolean result together with the error, cancellation and user state.
        ''' </summary>
        Private Sub OnPASource_LoginOperationCompleted(ByVal arg As Object)
            If (Not (Me.PASource_LoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PASource_LoginCompleted(Me, New PASource_LoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' zipFile travels as base64 text, which makes the request about a third larger than the
        ''' bytes: a 3-byte array becomes 4 characters, and a 30,000-byte archive becomes 40,000
        ''' characters.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/PASource_Upload", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PASource_Upload(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal zipFile() As Byte, ByVal email As String, ByVal BOSUserID As Integer) As String
            ' The order is zip bytes, email, BOSUserID, mirroring the parameter list above;
            ' swapping email and BOSUserID would not compile-check, since the array is typed
            ' Object.
            Dim results() As Object = Me.Invoke("PASource_Upload", New Object() {zipFile, email, BOSUserID})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Same three values in the same order as the synchronous call; the name string ties this
        ''' call to the attributed PASource_Upload for its SOAP metadata.
        ''' </summary>
        Public Function BeginPASource_Upload(ByVal zipFile() As Byte, ByVal email As String, ByVal BOSUserID As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("PASource_Upload", New Object() {zipFile, email, BOSUserID}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Returns the server's string reply taken from index 0; any fault from the call is
        ''' rethrown here rather than in the Begin method.
        ''' </summary>
        Public Function EndPASource_Upload(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub PASource_UploadAsync(ByVal zipFile() As Byte, ByVal email As String, ByVal BOSUserID As Integer)
            Me.PASource_UploadAsync(zipFile, email, BOSUserID, Nothing)
        End Sub
        
        ''' <summary>
        ''' The byte array is captured in the argument array as a reference, so the caller should
        ''' not change its contents until the completion event arrives.
        ''' </summary>
        Public Overloads Sub PASource_UploadAsync(ByVal zipFile() As Byte, ByVal email As String, ByVal BOSUserID As Integer, ByVal userState As Object)
            If (Me.PASource_UploadOperationCompleted Is Nothing) Then
                Me.PASource_UploadOperationCompleted = AddressOf Me.OnPASource_UploadOperationCompleted
            End If
            Me.InvokeAsync("PASource_Upload", New Object() {zipFile, email, BOSUserID}, Me.PASource_UploadOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the string reply, error, cancellation flag and user state to
        ''' PASource_UploadCompleted subscribers.
        ''' </summary>
        Private Sub OnPASource_UploadOperationCompleted(ByVal arg As Object)
            If (Not (Me.PASource_UploadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PASource_UploadCompleted(Me, New PASource_UploadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The return element is declared nullable, so the server can answer with no ID. That reply
        ''' arrives as Nothing rather than as zero.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getAdviserID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getAdviserID(ByVal email As String, ByVal loginName As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> System.Nullable(Of Integer)
            Dim results() As Object = Me.Invoke("getAdviserID", New Object() {email, loginName})
            ' CType to Nullable(Of Integer) keeps a nil reply as Nothing. For example, a returned
            ' 42 gives HasValue True and Value 42, while a nil element gives HasValue False, and
            ' reading Value then throws, so callers must test HasValue first.
            Return CType(results(0),System.Nullable(Of Integer))
        End Function
        
        ''' <summary>
        ''' Sends email and loginName in that order, matching getAdviserID's parameters.
        ''' </summary>
        Public Function BegingetAdviserID(ByVal email As String, ByVal loginName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getAdviserID", New Object() {email, loginName}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Same nullable cast as the synchronous call, so a nil reply is Nothing here too.
        ''' </summary>
        Public Function EndgetAdviserID(ByVal asyncResult As System.IAsyncResult) As System.Nullable(Of Integer)
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Nullable(Of Integer))
        End Function
        
        Public Overloads Sub getAdviserIDAsync(ByVal email As String, ByVal loginName As String)
            Me.getAdviserIDAsync(email, loginName, Nothing)
        End Sub
        
        ''' <summary>
        ''' Caches the completion delegate on first use, then queues the two-value request;
        ''' getAdviserIDCompleted reports the nullable result.
        ''' </summary>
        Public Overloads Sub getAdviserIDAsync(ByVal email As String, ByVal loginName As String, ByVal userState As Object)
            If (Me.getAdviserIDOperationCompleted Is Nothing) Then
                Me.getAdviserIDOperationCompleted = AddressOf Me.OngetAdviserIDOperationCompleted
            End If
            Me.InvokeAsync("getAdviserID", New Object() {email, loginName}, Me.getAdviserIDOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Skips building arguments when getAdviserIDCompleted has no subscribers.
        ''' </summary>
        Private Sub OngetAdviserIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.getAdviserIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getAdviserIDCompleted(Me, New getAdviserIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same request and reply shape as getAdviserID, two strings in and a nullable integer out;
        ''' only the operation name string separates them, so the strings must not be mixed up.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getContactID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getContactID(ByVal email As String, ByVal loginName As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> System.Nullable(Of Integer)
            Dim results() As Object = Me.Invoke("getContactID", New Object() {email, loginName})
            ' A nil reply becomes Nothing and a numeric reply becomes that value, for example 7
            ' gives HasValue True and Value 7.
            Return CType(results(0),System.Nullable(Of Integer))
        End Function
        
        Public Function BegingetContactID(ByVal email As String, ByVal loginName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getContactID", New Object() {email, loginName}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Rethrows any fault from the call; otherwise returns the nullable contact value, which
        ''' may be Nothing.
        ''' </summary>
        Public Function EndgetContactID(ByVal asyncResult As System.IAsyncResult) As System.Nullable(Of Integer)
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Nullable(Of Integer))
        End Function
        
        Public Overloads Sub getContactIDAsync(ByVal email As String, ByVal loginName As String)
            Me.getContactIDAsync(email, loginName, Nothing)
        End Sub
        
        ''' <summary>
        ''' Shares the lazy-delegate pattern; getContactIDCompleted carries the nullable result back
        ''' on the starting context.
        ''' </summary>
        Public Overloads Sub getContactIDAsync(ByVal email As String, ByVal loginName As String, ByVal userState As Object)
            If (Me.getContactIDOperationCompleted Is Nothing) Then
                Me.getContactIDOperationCompleted = AddressOf Me.OngetContactIDOperationCompleted
            End If
            Me.InvokeAsync("getContactID", New Object() {email, loginName}, Me.getContactIDOperationCompleted, userState)
        End Sub
        
        Private Sub OngetContactIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.getContactIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getContactIDCompleted(Me, New getContactIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Three values in order: season ID, year, then email. The nullable reply lets the server
        ''' return no value, which the caller sees as Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/checkGrowingSeason", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function checkGrowingSeason(ByVal pSeasonID As Integer, ByVal pYear As Integer, ByVal pEmail As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> System.Nullable(Of Integer)
            Dim results() As Object = Me.Invoke("checkGrowingSeason", New Object() {pSeasonID, pYear, pEmail})
            ' The integer parameters go as XML numbers and pEmail as text; the reply is cast to a
            ' nullable integer, so callers should test HasValue before using it.
            Return CType(results(0),System.Nullable(Of Integer))
        End Function
        
        ''' <summary>
        ''' Keeps the same argument order as checkGrowingSeason so the server reads season, year and
        ''' email correctly.
        ''' </summary>
        Public Function BegincheckGrowingSeason(ByVal pSeasonID As Integer, ByVal pYear As Integer, ByVal pEmail As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("checkGrowingSeason", New Object() {pSeasonID, pYear, pEmail}, callback, asyncState)
        End Function
        
        Public Function EndcheckGrowingSeason(ByVal asyncResult As System.IAsyncResult) As System.Nullable(Of Integer)
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Nullable(Of Integer))
        End Function
        
        Public Overloads Sub checkGrowingSeasonAsync(ByVal pSeasonID As Integer, ByVal pYear As Integer, ByVal pEmail As String)
            Me.checkGrowingSeasonAsync(pSeasonID, pYear, pEmail, Nothing)
        End Sub
        
        ''' <summary>
        ''' The outcome arrives through checkGrowingSeasonCompleted; with no handler attached the
        ''' result is discarded.
        ''' </summary>
        Public Overloads Sub checkGrowingSeasonAsync(ByVal pSeasonID As Integer, ByVal pYear As Integer, ByVal pEmail As String, ByVal userState As Object)
            If (Me.checkGrowingSeasonOperationCompleted Is Nothing) Then
                Me.checkGrowingSeasonOperationCompleted = AddressOf Me.OncheckGrowingSeasonOperationCompleted
            End If
            Me.InvokeAsync("checkGrowingSeason", New Object() {pSeasonID, pYear, pEmail}, Me.checkGrowingSeasonOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the framework arguments in checkGrowingSeasonCompletedEventArgs only when someone
        ''' is listening.
        ''' </summary>
        Private Sub OncheckGrowingSeasonOperationCompleted(ByVal arg As Object)
            If (Not (Me.checkGrowingSeasonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent checkGrowingSeasonCompleted(Me, New checkGrowingSeasonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A single tableTypes value selects the request. The reply element is deserialized into a
        ''' tableData object before the cast below.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getTablesV2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getTablesV2(ByVal tableType As tableTypes) As tableData
            ' The one-element array carries tableType as the only request child element.
            Dim results() As Object = Me.Invoke("getTablesV2", New Object() {tableType})
            Return CType(results(0),tableData)
        End Function
        
        ''' <summary>
        ''' Begin form of getTablesV2; the tableData result is read later through EndgetTablesV2.
        ''' </summary>
        Public Function BegingetTablesV2(ByVal tableType As tableTypes, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getTablesV2", New Object() {tableType}, callback, asyncState)
        End Function
        
        Public Function EndgetTablesV2(ByVal asyncResult As System.IAsyncResult) As tableData
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),tableData)
        End Function
        
        Public Overloads Sub getTablesV2Async(ByVal tableType As tableTypes)
            Me.getTablesV2Async(tableType, Nothing)
        End Sub
        
        ''' <summary>
        ''' Creates the completion delegate once, then queues the one-value request;
        ''' getTablesV2Completed delivers the tableData.
        ''' </summary>
        Public Overloads Sub getTablesV2Async(ByVal tableType As tableTypes, ByVal userState As Object)
            If (Me.getTablesV2OperationCompleted Is Nothing) Then
                Me.getTablesV2OperationCompleted = AddressOf Me.OngetTablesV2OperationCompleted
            End If
            Me.InvokeAsync("getTablesV2", New Object() {tableType}, Me.getTablesV2OperationCompleted, userState)
        End Sub
        
        Private Sub OngetTablesV2OperationCompleted(ByVal arg As Object)
            If (Not (Me.getTablesV2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getTablesV2Completed(Me, New getTablesV2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same table request as getTablesV2, plus username and password, which travel as ordinary
        ''' elements in the request body, in that order after tableType.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getTablesV2_2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getTablesV2_2(ByVal tableType As tableTypes, ByVal username As String, ByVal password As String) As tableData
            ' Order is tableType, username, password; reversing the two strings would send each
            ' value under the other's element name.
            Dim results() As Object = Me.Invoke("getTablesV2_2", New Object() {tableType, username, password})
            Return CType(results(0),tableData)
        End Function
        
        ''' <summary>
        ''' Begin form with the same three values; the callback and asyncState are not sent to the
        ''' server.
        ''' </summary>
        Public Function BegingetTablesV2_2(ByVal tableType As tableTypes, ByVal username As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getTablesV2_2", New Object() {tableType, username, password}, callback, asyncState)
        End Function
        
        Public Function EndgetTablesV2_2(ByVal asyncResult As System.IAsyncResult) As tableData
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),tableData)
        End Function
        
        Public Overloads Sub getTablesV2_2Async(ByVal tableType As tableTypes, ByVal username As String, ByVal password As String)
            Me.getTablesV2_2Async(tableType, username, password, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy-delegate pattern; the credentials are kept in the argument array until the
        ''' request is sent.
        ''' </summary>
        Public Overloads Sub getTablesV2_2Async(ByVal tableType As tableTypes, ByVal username As String, ByVal password As String, ByVal userState As Object)
            If (Me.getTablesV2_2OperationCompleted Is Nothing) Then
                Me.getTablesV2_2OperationCompleted = AddressOf Me.OngetTablesV2_2OperationCompleted
            End If
            Me.InvokeAsync("getTablesV2_2", New Object() {tableType, username, password}, Me.getTablesV2_2OperationCompleted, userState)
        End Sub
        
        Private Sub OngetTablesV2_2OperationCompleted(ByVal arg As Object)
            If (Not (Me.getTablesV2_2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getTablesV2_2Completed(Me, New getTablesV2_2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one boolean and returns the server's boolean reply. A fault throws instead of
        ''' returning False, so False here is the server's own answer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SetFullDownload", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetFullDownload(ByVal isFull As Boolean) As Boolean
            Dim results() As Object = Me.Invoke("SetFullDownload", New Object() {isFull})
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Begin form of SetFullDownload; EndSetFullDownload returns the server's boolean.
        ''' </summary>
        Public Function BeginSetFullDownload(ByVal isFull As Boolean, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SetFullDownload", New Object() {isFull}, callback, asyncState)
        End Function
        
        Public Function EndSetFullDownload(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub SetFullDownloadAsync(ByVal isFull As Boolean)
            Me.SetFullDownloadAsync(isFull, Nothing)
        End Sub
        
        ''' <summary>
        ''' The result arrives through SetFullDownloadCompleted on the context captured at this
        ''' call.
        ''' </summary>
        Public Overloads Sub SetFullDownloadAsync(ByVal isFull As Boolean, ByVal userState As Object)
            If (Me.SetFullDownloadOperationCompleted Is Nothing) Then
                Me.SetFullDownloadOperationCompleted = AddressOf Me.OnSetFullDownloadOperationCompleted
            End If
            Me.InvokeAsync("SetFullDownload", New Object() {isFull}, Me.SetFullDownloadOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetFullDownloadOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetFullDownloadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetFullDownloadCompleted(Me, New SetFullDownloadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The reply is base64 text that the serializer decodes into bytes, so the returned array
        ''' is the raw payload. For example, 40,000 characters of base64 decode to 30,000 bytes.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/webExportV3", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function webExportV3(ByVal AdviserID As Integer) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            Dim results() As Object = Me.Invoke("webExportV3", New Object() {AdviserID})
            ' The cast yields the decoded array, or Nothing if the reply element is nil.
            Return CType(results(0),Byte())
        End Function
        
        ''' <summary>
        ''' Begin form of webExportV3; EndwebExportV3 returns the decoded byte array.
        ''' </summary>
        Public Function BeginwebExportV3(ByVal AdviserID As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("webExportV3", New Object() {AdviserID}, callback, asyncState)
        End Function
        
        Public Function EndwebExportV3(ByVal asyncResult As System.IAsyncResult) As Byte()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub webExportV3Async(ByVal AdviserID As Integer)
            Me.webExportV3Async(AdviserID, Nothing)
        End Sub
        
        ''' <summary>
        ''' Large byte replies are fully decoded before webExportV3Completed is raised, so handlers
        ''' receive the complete array at once.
        ''' </summary>
        Public Overloads Sub webExportV3Async(ByVal AdviserID As Integer, ByVal userState As Object)
            If (Me.webExportV3OperationCompleted Is Nothing) Then
                Me.webExportV3OperationCompleted = AddressOf Me.OnwebExportV3OperationCompleted
            End If
            Me.InvokeAsync("webExportV3", New Object() {AdviserID}, Me.webExportV3OperationCompleted, userState)
        End Sub
        
        Private Sub OnwebExportV3OperationCompleted(ByVal arg As Object)
            If (Not (Me.webExportV3CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent webExportV3Completed(Me, New webExportV3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as webExportV3, an adviser ID in and base64 bytes out. The two differ only in
        ''' the operation name string, which picks the SOAP action, so the strings must not be
        ''' swapped.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/webExportV4", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function webExportV4(ByVal AdviserID As Integer) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' AdviserID is sent as the sole child element of the wrapped request.
            Dim results() As Object = Me.Invoke("webExportV4", New Object() {AdviserID})
            Return CType(results(0),Byte())
        End Function
        
        Public Function BeginwebExportV4(ByVal AdviserID As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("webExportV4", New Object() {AdviserID}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Rethrows any fault, then returns the decoded bytes from index 0.
        ''' </summary>
        Public Function EndwebExportV4(ByVal asyncResult As System.IAsyncResult) As Byte()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub webExportV4Async(ByVal AdviserID As Integer)
            Me.webExportV4Async(AdviserID, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy-delegate pattern; webExportV4Completed carries the byte array.
        ''' </summary>
        Public Overloads Sub webExportV4Async(ByVal AdviserID As Integer, ByVal userState As Object)
            If (Me.webExportV4OperationCompleted Is Nothing) Then
                Me.webExportV4OperationCompleted = AddressOf Me.OnwebExportV4OperationCompleted
            End If
            Me.InvokeAsync("webExportV4", New Object() {AdviserID}, Me.webExportV4OperationCompleted, userState)
        End Sub
        
        Private Sub OnwebExportV4OperationCompleted(ByVal arg As Object)
            If (Not (Me.webExportV4CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent webExportV4Completed(Me, New webExportV4CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the header as one string and returns a Long taken from the reply, a 64-bit value
        ''' wider than the Integer IDs used by other operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SavePOHeader", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SavePOHeader(ByVal poHeader As String) As Long
            Dim results() As Object = Me.Invoke("SavePOHeader", New Object() {poHeader})
            ' The cast expects the reply to hold a 64-bit integer; a fault would already have been
            ' thrown by Invoke.
            Return CType(results(0),Long)
        End Function
        
        ''' <summary>
        ''' Begin form; EndSavePOHeader returns the Long from the reply.
        ''' </summary>
        Public Function BeginSavePOHeader(ByVal poHeader As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SavePOHeader", New Object() {poHeader}, callback, asyncState)
        End Function
        
        Public Function EndSavePOHeader(ByVal asyncResult As System.IAsyncResult) As Long
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Long)
        End Function
        
        Public Overloads Sub SavePOHeaderAsync(ByVal poHeader As String)
            Me.SavePOHeaderAsync(poHeader, Nothing)
        End Sub
        
        ''' <summary>
        ''' SavePOHeaderCompleted carries the Long result back on the context captured here.
        ''' </summary>
        Public Overloads Sub SavePOHeaderAsync(ByVal poHeader As String, ByVal userState As Object)
            If (Me.SavePOHeaderOperationCompleted Is Nothing) Then
                Me.SavePOHeaderOperationCompleted = AddressOf Me.OnSavePOHeaderOperationCompleted
            End If
            Me.InvokeAsync("SavePOHeader", New Object() {poHeader}, Me.SavePOHeaderOperationCompleted, userState)
        End Sub
        
        Private Sub OnSavePOHeaderOperationCompleted(ByVal arg As Object)
            If (Not (Me.SavePOHeaderCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SavePOHeaderCompleted(Me, New SavePOHeaderCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' poID is declared nullable with IsNullable set, so Nothing is sent as an explicit nil
        ''' element rather than left out. For example, poID = 17 sends 17, while Nothing sends a nil
        ''' poID.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SavePODetailOverwrite", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SavePODetailOverwrite(ByVal poDetail As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal poID As System.Nullable(Of Integer)) As Boolean
            ' Order is poDetail then poID, matching the parameter list; the server's boolean reply
            ' is returned.
            Dim results() As Object = Me.Invoke("SavePODetailOverwrite", New Object() {poDetail, poID})
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Keeps the same two values and order as the synchronous overwrite call.
        ''' </summary>
        Public Function BeginSavePODetailOverwrite(ByVal poDetail As String, ByVal poID As System.Nullable(Of Integer), ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SavePODetailOverwrite", New Object() {poDetail, poID}, callback, asyncState)
        End Function
        
        Public Function EndSavePODetailOverwrite(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub SavePODetailOverwriteAsync(ByVal poDetail As String, ByVal poID As System.Nullable(Of Integer))
            Me.SavePODetailOverwriteAsync(poDetail, poID, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy-delegate pattern; the boolean outcome arrives through
        ''' SavePODetailOverwriteCompleted.
        ''' </summary>
        Public Overloads Sub SavePODetailOverwriteAsync(ByVal poDetail As String, ByVal poID As System.Nullable(Of Integer), ByVal userState As Object)
            If (Me.SavePODetailOverwriteOperationCompleted Is Nothing) Then
                Me.SavePODetailOverwriteOperationCompleted = AddressOf Me.OnSavePODetailOverwriteOperationCompleted
            End If
            Me.InvokeAsync("SavePODetailOverwrite", New Object() {poDetail, poID}, Me.SavePODetailOverwriteOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Skips building arguments when SavePODetailOverwriteCompleted has no subscribers.
        ''' </summary>
        Private Sub OnSavePODetailOverwriteOperationCompleted(ByVal arg As Object)
            If (Not (Me.SavePODetailOverwriteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SavePODetailOverwriteCompleted(Me, New SavePODetailOverwriteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same parameters and nil handling for poID as SavePODetailOverwrite, but a different SOAP
        ''' action, so the name string decides which server operation runs.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SavePODetail", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SavePODetail(ByVal poDetail As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal poID As System.Nullable(Of Integer)) As Boolean
            ' A Nothing poID goes out as a nil element, exactly as in the overwrite variant.
            Dim results() As Object = Me.Invoke("SavePODetail", New Object() {poDetail, poID})
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Begin form with poDetail and poID in order; EndSavePODetail returns the boolean.
        ''' </summary>
        Public Function BeginSavePODetail(ByVal poDetail As String, ByVal poID As System.Nullable(Of Integer), ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SavePODetail", New Object() {poDetail, poID}, callback, asyncState)
        End Function
        
        Public Function EndSavePODetail(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub SavePODetailAsync(ByVal poDetail As String, ByVal poID As System.Nullable(Of Integer))
            Me.SavePODetailAsync(poDetail, poID, Nothing)
        End Sub
        
        ''' <summary>
        ''' The completion delegate is created once and reused; the outcome comes back through its
        ''' handler rather than as a return value.
        ''' </summary>
        Public Overloads Sub SavePODetailAsync(ByVal poDetail As String, ByVal poID As System.Nullable(Of Integer), ByVal userState As Object)
            If (Me.SavePODetailOperationCompleted Is Nothing) Then
                Me.SavePODetailOperationCompleted = AddressOf Me.OnSavePODetailOperationCompleted
            End If
            ' Queues the two-value request under the SavePODetail action, leaving the caller
            ' unblocked.
            Me.InvokeAsync("SavePODetail", New Object() {poDetail, poID}, Me.SavePODetailOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
