' Sends SOAP requests in document/literal, wrapped style to the endpoint set on the inherited
' client protocol, for five operations: one returns a string and four return raw XML nodes. Each
' operation comes in three forms that share the same argument array: a blocking call, a Begin/End
' pair built on IAsyncResult, and an event-based Async overload that reports through a completion
' event. The blocking and End forms both take element zero of the returned object array and cast
' it to the declared type. The Async forms create their completion delegate on the first call and
' store it in a field, so later calls reuse the same delegate. An End method must receive the
' IAsyncResult returned by the matching Begin call on this same instance.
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
        ''' The attribute sets the SOAPAction header and wraps the parameters in an element named
        ''' after the operation in the tempuri.org namespace, so the server sees pEmail and pUserID
        ''' as child elements in that order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getHashGUID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getHashGUID(ByVal pEmail As String, ByVal pUserID As Integer) As String
            ' The object array must list the arguments in the same order as the method's
            ' parameters, because Invoke matches them to the parameters by position before it
            ' serializes them.
            Dim results() As Object = Me.Invoke("getHashGUID", New Object() {pEmail, pUserID})
            ' Element zero holds the deserialized return value; if the response carries no value
            ' it is Nothing, and the cast then returns Nothing rather than an empty string.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Starts the request without blocking; the caller gets the result by passing the returned
        ''' IAsyncResult to EndgetHashGUID, and callback may be Nothing if the caller prefers to
        ''' wait on the handle.
        ''' </summary>
        Public Function BegingetHashGUID(ByVal pEmail As String, ByVal pUserID As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getHashGUID", New Object() {pEmail, pUserID}, callback, asyncState)
        End Function
        
        Public Function EndgetHashGUID(ByVal asyncResult As System.IAsyncResult) As String
            ' EndInvoke blocks until the response arrives and throws any fault or transport error
            ' from the call here, not in the Begin method.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so the completion event cannot tell calls made this way
        ''' apart by state.
        ''' </summary>
        Public Overloads Sub getHashGUIDAsync(ByVal pEmail As String, ByVal pUserID As Integer)
            Me.getHashGUIDAsync(pEmail, pUserID, Nothing)
        End Sub
        
        Public Overloads Sub getHashGUIDAsync(ByVal pEmail As String, ByVal pUserID As Integer, ByVal userState As Object)
            ' The delegate is built only once, on the first Async call, and every later call
            ' reuses the same instance from the field.
            If (Me.getHashGUIDOperationCompleted Is Nothing) Then
                Me.getHashGUIDOperationCompleted = AddressOf Me.OngetHashGUIDOperationCompleted
            End If
            ' InvokeAsync returns at once; when the call finishes, the delegate runs with an
            ' InvokeCompletedEventArgs that holds the results, any error and the userState given
            ' here.
            Me.InvokeAsync("getHashGUID", New Object() {pEmail, pUserID}, Me.getHashGUIDOperationCompleted, userState)
        End Sub
        
        Private Sub OngetHashGUIDOperationCompleted(ByVal arg As Object)
            ' With no handler attached to the event, the result is discarded, including any error,
            ' so failures in a call nobody listens to are lost without notice.
            If (Not (Me.getHashGUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The error and cancellation flags are passed to the typed arguments instead of
                ' being thrown, so handlers must check Error before they read the result.
                RaiseEvent getHashGUIDCompleted(Me, New getHashGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same wrapped literal binding as the hash call; the response body is returned as an XML
        ''' node, not mapped to a typed object.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getPaddockInspectorRecTemplate", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getPaddockInspectorRecTemplate(ByVal email As String, ByVal myFromDate As String) As System.Xml.XmlNode
            ' myFromDate is sent as a plain string with no client-side date formatting, so the
            ' server sees exactly the text the caller supplies.
            Dim results() As Object = Me.Invoke("getPaddockInspectorRecTemplate", New Object() {email, myFromDate})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Pair with EndgetPaddockInspectorRecTemplate on the same instance to get the XML node.
        ''' </summary>
        Public Function BegingetPaddockInspectorRecTemplate(ByVal email As String, ByVal myFromDate As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getPaddockInspectorRecTemplate", New Object() {email, myFromDate}, callback, asyncState)
        End Function
        
        Public Function EndgetPaddockInspectorRecTemplate(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            ' Any exception from the remote call is raised here; a missing result turns into
            ' Nothing through the cast.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Calls the full overload with a Nothing userState.
        ''' </summary>
        Public Overloads Sub getPaddockInspectorRecTemplateAsync(ByVal email As String, ByVal myFromDate As String)
            Me.getPaddockInspectorRecTemplateAsync(email, myFromDate, Nothing)
        End Sub
        
        Public Overloads Sub getPaddockInspectorRecTemplateAsync(ByVal email As String, ByVal myFromDate As String, ByVal userState As Object)
            ' Builds the completion delegate lazily, the same way the hash operation does, and
            ' stores it for reuse.
            If (Me.getPaddockInspectorRecTemplateOperationCompleted Is Nothing) Then
                Me.getPaddockInspectorRecTemplateOperationCompleted = AddressOf Me.OngetPaddockInspectorRecTemplateOperationCompleted
            End If
            Me.InvokeAsync("getPaddockInspectorRecTemplate", New Object() {email, myFromDate}, Me.getPaddockInspectorRecTemplateOperationCompleted, userState)
        End Sub
        
        Private Sub OngetPaddockInspectorRecTemplateOperationCompleted(ByVal arg As Object)
            ' Completion is dropped without notice when no handler is attached to
            ' getPaddockInspectorRecTemplateCompleted.
            If (Not (Me.getPaddockInspectorRecTemplateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed event arguments get the raw results array and the status flags
                ' unchanged from the base callback.
                RaiseEvent getPaddockInspectorRecTemplateCompleted(Me, New getPaddockInspectorRecTemplateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This variant adds username and password, which go into the SOAP body as ordinary
        ''' elements next to email and myFromDate rather than through transport credentials.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getPaddockInspectorRecTemplate2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getPaddockInspectorRecTemplate2(ByVal email As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String) As System.Xml.XmlNode
            ' The order in the array is email, myFromDate, username, password; swapping entries
            ' would send the values under the wrong element names.
            Dim results() As Object = Me.Invoke("getPaddockInspectorRecTemplate2", New Object() {email, myFromDate, username, password})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' The four operation arguments come first, then the callback and caller state for the
        ''' IAsyncResult pattern.
        ''' </summary>
        Public Function BegingetPaddockInspectorRecTemplate2(ByVal email As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getPaddockInspectorRecTemplate2", New Object() {email, myFromDate, username, password}, callback, asyncState)
        End Function
        
        Public Function EndgetPaddockInspectorRecTemplate2(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            ' Blocks until the call ends and throws any failure from the request.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Calls the full overload with a Nothing userState.
        ''' </summary>
        Public Overloads Sub getPaddockInspectorRecTemplate2Async(ByVal email As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String)
            Me.getPaddockInspectorRecTemplate2Async(email, myFromDate, username, password, Nothing)
        End Sub
        
        Public Overloads Sub getPaddockInspectorRecTemplate2Async(ByVal email As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String, ByVal userState As Object)
            If (Me.getPaddockInspectorRecTemplate2OperationCompleted Is Nothing) Then
                Me.getPaddockInspectorRecTemplate2OperationCompleted = AddressOf Me.OngetPaddockInspectorRecTemplate2OperationCompleted
            End If
            ' The credential values travel with every asynchronous request in the same way as in
            ' the blocking call.
            Me.InvokeAsync("getPaddockInspectorRecTemplate2", New Object() {email, myFromDate, username, password}, Me.getPaddockInspectorRecTemplate2OperationCompleted, userState)
        End Sub
        
        Private Sub OngetPaddockInspectorRecTemplate2OperationCompleted(ByVal arg As Object)
            ' With no subscribers the completed call is ignored, whatever its outcome.
            If (Not (Me.getPaddockInspectorRecTemplate2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the base results and status into the typed event arguments.
                RaiseEvent getPaddockInspectorRecTemplate2Completed(Me, New getPaddockInspectorRecTemplate2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes a table name next to the email and the from date; the three values are sent as
        ''' child elements of the wrapped request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getPaddockInspectorMdbDataByTable", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getPaddockInspectorMdbDataByTable(ByVal email As String, ByVal tableName As String, ByVal myFromDate As String) As System.Xml.XmlNode
            ' Argument order is email, tableName, myFromDate, matching the parameter list.
            Dim results() As Object = Me.Invoke("getPaddockInspectorMdbDataByTable", New Object() {email, tableName, myFromDate})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BegingetPaddockInspectorMdbDataByTable(ByVal email As String, ByVal tableName As String, ByVal myFromDate As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the table request without blocking; finish it with
            ' EndgetPaddockInspectorMdbDataByTable.
            Return Me.BeginInvoke("getPaddockInspectorMdbDataByTable", New Object() {email, tableName, myFromDate}, callback, asyncState)
        End Function
        
        Public Function EndgetPaddockInspectorMdbDataByTable(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Returns the first result cast to an XML node, or Nothing when the response carries
            ' no node.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Calls the full overload with a Nothing userState.
        ''' </summary>
        Public Overloads Sub getPaddockInspectorMdbDataByTableAsync(ByVal email As String, ByVal tableName As String, ByVal myFromDate As String)
            Me.getPaddockInspectorMdbDataByTableAsync(email, tableName, myFromDate, Nothing)
        End Sub
        
        Public Overloads Sub getPaddockInspectorMdbDataByTableAsync(ByVal email As String, ByVal tableName As String, ByVal myFromDate As String, ByVal userState As Object)
            ' The delegate is created on first use and reused for every later table request.
            If (Me.getPaddockInspectorMdbDataByTableOperationCompleted Is Nothing) Then
                Me.getPaddockInspectorMdbDataByTableOperationCompleted = AddressOf Me.OngetPaddockInspectorMdbDataByTableOperationCompleted
            End If
            Me.InvokeAsync("getPaddockInspectorMdbDataByTable", New Object() {email, tableName, myFromDate}, Me.getPaddockInspectorMdbDataByTableOperationCompleted, userState)
        End Sub
        
        Private Sub OngetPaddockInspectorMdbDataByTableOperationCompleted(ByVal arg As Object)
            ' The handler does nothing unless code has subscribed to
            ' getPaddockInspectorMdbDataByTableCompleted.
            If (Not (Me.getPaddockInspectorMdbDataByTableCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Carries the error, cancellation flag and userState through so handlers can match
                ' a result to its request.
                RaiseEvent getPaddockInspectorMdbDataByTableCompleted(Me, New getPaddockInspectorMdbDataByTableCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Credentialed form of the table query; it adds username and password after myFromDate in
        ''' the wrapped request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getPaddockInspectorMdbDataByTable2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getPaddockInspectorMdbDataByTable2(ByVal email As String, ByVal tableName As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String) As System.Xml.XmlNode
            ' The five values are sent by position: email, tableName, myFromDate, username,
            ' password.
            Dim results() As Object = Me.Invoke("getPaddockInspectorMdbDataByTable2", New Object() {email, tableName, myFromDate, username, password})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BegingetPaddockInspectorMdbDataByTable2(ByVal email As String, ByVal tableName As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The five operation arguments come before the callback and asyncState.
            Return Me.BeginInvoke("getPaddockInspectorMdbDataByTable2", New Object() {email, tableName, myFromDate, username, password}, callback, asyncState)
        End Function
        
        Public Function EndgetPaddockInspectorMdbDataByTable2(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Rethrows any failure from the call and casts element zero to an XML node.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Calls the full overload with a Nothing userState.
        ''' </summary>
        Public Overloads Sub getPaddockInspectorMdbDataByTable2Async(ByVal email As String, ByVal tableName As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String)
            Me.getPaddockInspectorMdbDataByTable2Async(email, tableName, myFromDate, username, password, Nothing)
        End Sub
        
        Public Overloads Sub getPaddockInspectorMdbDataByTable2Async(ByVal email As String, ByVal tableName As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String, ByVal userState As Object)
            ' Stores the completion delegate the first time, so repeated calls share one instance.
            If (Me.getPaddockInspectorMdbDataByTable2OperationCompleted Is Nothing) Then
                Me.getPaddockInspectorMdbDataByTable2OperationCompleted = AddressOf Me.OngetPaddockInspectorMdbDataByTable2OperationCompleted
            End If
            ' The completion delegate stored in the field gets the base completion arguments when
            ' the request finishes.
            Me.InvokeAsync("getPaddockInspectorMdbDataByTable2", New Object() {email, tableName, myFromDate, username, password}, Me.getPaddockInspectorMdbDataByTable2OperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
