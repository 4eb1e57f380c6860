' Client-side SOAP proxy methods for a remote web service covering client-file data, table data,
' string lists, a processing-status check and document saves. Each operation is exposed three
' ways: a blocking call through Invoke, a Begin/End pair over IAsyncResult, and an event-based
' Async method. The Async method's completion goes through a private handler into an
' operation-specific Completed event. The operation name string passed to Invoke, BeginInvoke and
' InvokeAsync ties every variant back to the attributed blocking method, whose SOAP action,
' namespaces and literal wrapped style the base class reads. Each operation's completion delegate
' is stored on the instance and created on its first event-based call.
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
        ''' The server uses the SOAPAction value to pick the operation, and the Literal/Wrapped
        ''' settings put the parameters inside a single element named after the operation, as child
        ''' elements in the order declared below.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BPAM_getClientDataGUID_Ver_ADV2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BPAM_getClientDataGUID_Ver_ADV2(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal myFromDate As String, ByVal BPAMVersion As String) As String
            ' Invoke looks this method up by the string name to read its attribute, so the string
            ' must equal the method's own name. Values are paired with parameters by position, so
            ' the array must follow the parameter order exactly. The call blocks until the
            ' response is parsed, and a server fault surfaces as a SoapException.
            Dim results() As Object = Me.Invoke("BPAM_getClientDataGUID_Ver_ADV2", New Object() {myUserID, clientFileName, ClientFileNameGUID, myFromDate, BPAMVersion})
            ' Invoke returns the return value at index 0, followed by any out parameters; with
            ' none here the array holds one element. A missing response element deserializes to
            ' Nothing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Starts the same request without blocking; the caller keeps the returned IAsyncResult and
        ''' hands it to the matching End method, which is where the result or any failure is
        ''' delivered.
        ''' </summary>
        Public Function BeginBPAM_getClientDataGUID_Ver_ADV2(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal myFromDate As String, ByVal BPAMVersion As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' No SOAP attribute sits on this method; the operation name string makes BeginInvoke
            ' reuse the metadata of the blocking method above, so the two names must stay in step.
            Return Me.BeginInvoke("BPAM_getClientDataGUID_Ver_ADV2", New Object() {myUserID, clientFileName, ClientFileNameGUID, myFromDate, BPAMVersion}, callback, asyncState)
        End Function
        
        Public Function EndBPAM_getClientDataGUID_Ver_ADV2(ByVal asyncResult As System.IAsyncResult) As String
            ' EndInvoke waits if the request has not finished yet and rethrows any exception
            ' raised while sending or parsing. Errors from the Begin call therefore appear here
            ' rather than in the callback.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Convenience overload with no user state; the result arrives only through the Completed
        ''' event, never as a return value.
        ''' </summary>
        Public Overloads Sub BPAM_getClientDataGUID_Ver_ADV2Async(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal myFromDate As String, ByVal BPAMVersion As String)
            Me.BPAM_getClientDataGUID_Ver_ADV2Async(myUserID, clientFileName, ClientFileNameGUID, myFromDate, BPAMVersion, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes back unchanged as UserState on the event arguments and is the value
        ''' CancelAsync accepts, so callers use it to tell overlapping calls apart.
        ''' </summary>
        Public Overloads Sub BPAM_getClientDataGUID_Ver_ADV2Async(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal myFromDate As String, ByVal BPAMVersion As String, ByVal userState As Object)
            ' The completion delegate is built once per proxy instance and reused by every later
            ' event-based call to this operation; it points at the private handler below, never
            ' directly at caller code.
            If (Me.BPAM_getClientDataGUID_Ver_ADV2OperationCompleted Is Nothing) Then
                Me.BPAM_getClientDataGUID_Ver_ADV2OperationCompleted = AddressOf Me.OnBPAM_getClientDataGUID_Ver_ADV2OperationCompleted
            End If
            ' InvokeAsync returns at once. When the response is parsed, the stored delegate is
            ' called through the synchronization context captured at this point. In a UI program
            ' the Completed event is therefore raised on the thread that started the call.
            Me.InvokeAsync("BPAM_getClientDataGUID_Ver_ADV2", New Object() {myUserID, clientFileName, ClientFileNameGUID, myFromDate, BPAMVersion}, Me.BPAM_getClientDataGUID_Ver_ADV2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the base class's completion arguments typed as Object and converts them into
        ''' this operation's own event arguments.
        ''' </summary>
        Private Sub OnBPAM_getClientDataGUID_Ver_ADV2OperationCompleted(ByVal arg As Object)
            ' The event's hidden backing field is Nothing when no handler is attached; the check
            ' skips building event arguments in that case, and the result is then dropped.
            If (Not (Me.BPAM_getClientDataGUID_Ver_ADV2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed through as received; when
                ' Error is set or Cancelled is True, Results carries no usable return value.
                RaiseEvent BPAM_getClientDataGUID_Ver_ADV2Completed(Me, New BPAM_getClientDataGUID_Ver_ADV2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The return value is marked base64Binary, so the response element's text is decoded from
        ''' base64 into bytes; for example the text AQID becomes the three bytes 1, 2 and 3.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BPAM_getClientDataGUID2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BPAM_getClientDataGUID2(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' username and password travel as ordinary elements in the request body alongside the
            ' other four values, so this array must hold six elements in parameter order.
            Dim results() As Object = Me.Invoke("BPAM_getClientDataGUID2", New Object() {myUserID, clientFileName, ClientFileNameGUID, myFromDate, username, password})
            ' The array is Nothing when the response element is absent, so callers check for
            ' Nothing before reading Length.
            Return CType(results(0),Byte())
        End Function
        
        ''' <summary>
        ''' callback may be Nothing, in which case the caller waits on or polls the returned
        ''' IAsyncResult before calling EndBPAM_getClientDataGUID2.
        ''' </summary>
        Public Function BeginBPAM_getClientDataGUID2(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("BPAM_getClientDataGUID2", New Object() {myUserID, clientFileName, ClientFileNameGUID, myFromDate, username, password}, callback, asyncState)
        End Function
        
        Public Function EndBPAM_getClientDataGUID2(ByVal asyncResult As System.IAsyncResult) As Byte()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub BPAM_getClientDataGUID2Async(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String)
            Me.BPAM_getClientDataGUID2Async(myUserID, clientFileName, ClientFileNameGUID, myFromDate, username, password, Nothing)
        End Sub
        
        ''' <summary>
        ''' Each operation keeps its own completion delegate field and event, so event-based calls
        ''' to different operations can be pending on one instance together, each reporting through
        ''' its own event.
        ''' </summary>
        Public Overloads Sub BPAM_getClientDataGUID2Async(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String, ByVal userState As Object)
            If (Me.BPAM_getClientDataGUID2OperationCompleted Is Nothing) Then
                Me.BPAM_getClientDataGUID2OperationCompleted = AddressOf Me.OnBPAM_getClientDataGUID2OperationCompleted
            End If
            Me.InvokeAsync("BPAM_getClientDataGUID2", New Object() {myUserID, clientFileName, ClientFileNameGUID, myFromDate, username, password}, Me.BPAM_getClientDataGUID2OperationCompleted, userState)
        End Sub
        
        Private Sub OnBPAM_getClientDataGUID2OperationCompleted(ByVal arg As Object)
            ' Only subscribers of BPAM_getClientDataGUID2Completed are notified; handlers on other
            ' operations' events never see this result.
            If (Not (Me.BPAM_getClientDataGUID2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BPAM_getClientDataGUID2Completed(Me, New BPAM_getClientDataGUID2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The result is a String() built from repeated child elements of the response. An empty
        ''' response element gives a zero-length array, while an absent one gives Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BPAM_getBinaryDataFTP", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BPAM_getBinaryDataFTP(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal TableName As String, ByVal myFromDate As String) As String()
            ' The five values are positional. Swapping TableName and myFromDate here would still
            ' compile, since both are strings, but would send each value in the other's element.
            Dim results() As Object = Me.Invoke("BPAM_getBinaryDataFTP", New Object() {myUserID, clientFileName, ClientFileNameGUID, TableName, myFromDate})
            ' CType to String() converts the boxed array reference; it fails at run time only if
            ' the deserialized value is not a string array.
            Return CType(results(0),String())
        End Function
        
        Public Function BeginBPAM_getBinaryDataFTP(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal TableName As String, ByVal myFromDate As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("BPAM_getBinaryDataFTP", New Object() {myUserID, clientFileName, ClientFileNameGUID, TableName, myFromDate}, callback, asyncState)
        End Function
        
        Public Function EndBPAM_getBinaryDataFTP(ByVal asyncResult As System.IAsyncResult) As String()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' If the call failed, EndInvoke throws before this cast runs, so a returned array
            ' always comes from a successful response.
            Return CType(results(0),String())
        End Function
        
        Public Overloads Sub BPAM_getBinaryDataFTPAsync(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal TableName As String, ByVal myFromDate As String)
            Me.BPAM_getBinaryDataFTPAsync(myUserID, clientFileName, ClientFileNameGUID, TableName, myFromDate, Nothing)
        End Sub
        
        Public Overloads Sub BPAM_getBinaryDataFTPAsync(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal TableName As String, ByVal myFromDate As String, ByVal userState As Object)
            If (Me.BPAM_getBinaryDataFTPOperationCompleted Is Nothing) Then
                Me.BPAM_getBinaryDataFTPOperationCompleted = AddressOf Me.OnBPAM_getBinaryDataFTPOperationCompleted
            End If
            ' For example, starting two calls with userState values 1 and 2 lets a handler read
            ' UserState to match each response to its request, whichever finishes first.
            Me.InvokeAsync("BPAM_getBinaryDataFTP", New Object() {myUserID, clientFileName, ClientFileNameGUID, TableName, myFromDate}, Me.BPAM_getBinaryDataFTPOperationCompleted, userState)
        End Sub
        
        Private Sub OnBPAM_getBinaryDataFTPOperationCompleted(ByVal arg As Object)
            ' As with the other handlers, nothing is raised and no arguments are built unless a
            ' handler is attached to BPAM_getBinaryDataFTPCompleted.
            If (Not (Me.BPAM_getBinaryDataFTPCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BPAM_getBinaryDataFTPCompleted(Me, New BPAM_getBinaryDataFTPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returning System.Xml.XmlNode makes the serializer hand back the response content as raw
        ''' XML instead of mapping it to a typed object, so callers navigate its elements
        ''' themselves.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BPAM_getDataByTable", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BPAM_getDataByTable(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal tableName As String, ByVal myFromDate As String) As System.Xml.XmlNode
            ' Unlike the GUID operations above, this request carries no file GUID and no
            ' credentials: four values only.
            Dim results() As Object = Me.Invoke("BPAM_getDataByTable", New Object() {myUserID, clientFileName, tableName, myFromDate})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginBPAM_getDataByTable(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal tableName As String, ByVal myFromDate As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("BPAM_getDataByTable", New Object() {myUserID, clientFileName, tableName, myFromDate}, callback, asyncState)
        End Function
        
        Public Function EndBPAM_getDataByTable(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The node returned here is the same kind of raw XML the blocking call gives, so code
            ' can switch between the two styles without changing how it reads the result.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub BPAM_getDataByTableAsync(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal tableName As String, ByVal myFromDate As String)
            Me.BPAM_getDataByTableAsync(myUserID, clientFileName, tableName, myFromDate, Nothing)
        End Sub
        
        Public Overloads Sub BPAM_getDataByTableAsync(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal tableName As String, ByVal myFromDate As String, ByVal userState As Object)
            If (Me.BPAM_getDataByTableOperationCompleted Is Nothing) Then
                Me.BPAM_getDataByTableOperationCompleted = AddressOf Me.OnBPAM_getDataByTableOperationCompleted
            End If
            ' Only four values plus the state go to InvokeAsync; the completion delegate and
            ' userState are not part of the request body.
            Me.InvokeAsync("BPAM_getDataByTable", New Object() {myUserID, clientFileName, tableName, myFromDate}, Me.BPAM_getDataByTableOperationCompleted, userState)
        End Sub
        
        Private Sub OnBPAM_getDataByTableOperationCompleted(ByVal arg As Object)
            If (Not (Me.BPAM_getDataByTableCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BPAM_getDataByTableCompleted(Me, New BPAM_getDataByTableCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BPAM_getDataByTable2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BPAM_getDataByTable2(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal tableName As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String) As System.Xml.XmlNode
            ' Same four values as BPAM_getDataByTable followed by username and password; the two
            ' requests differ only in these two elements and in the operation name and action.
            Dim results() As Object = Me.Invoke("BPAM_getDataByTable2", New Object() {myUserID, clientFileName, tableName, myFromDate, username, password})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginBPAM_getDataByTable2(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal tableName As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("BPAM_getDataByTable2", New Object() {myUserID, clientFileName, tableName, myFromDate, username, password}, callback, asyncState)
        End Function
        
        Public Function EndBPAM_getDataByTable2(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub BPAM_getDataByTable2Async(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal tableName As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String)
            Me.BPAM_getDataByTable2Async(myUserID, clientFileName, tableName, myFromDate, username, password, Nothing)
        End Sub
        
        Public Overloads Sub BPAM_getDataByTable2Async(ByVal myUserID As Integer, ByVal clientFileName As String, ByVal tableName As String, ByVal myFromDate As String, ByVal username As String, ByVal password As String, ByVal userState As Object)
            If (Me.BPAM_getDataByTable2OperationCompleted Is Nothing) Then
                ' This field is independent of the one used by BPAM_getDataByTable, so attaching a
                ' handler for one of the two operations never reports results of the other.
                Me.BPAM_getDataByTable2OperationCompleted = AddressOf Me.OnBPAM_getDataByTable2OperationCompleted
            End If
            Me.InvokeAsync("BPAM_getDataByTable2", New Object() {myUserID, clientFileName, tableName, myFromDate, username, password}, Me.BPAM_getDataByTable2OperationCompleted, userState)
        End Sub
        
        Private Sub OnBPAM_getDataByTable2OperationCompleted(ByVal arg As Object)
            If (Not (Me.BPAM_getDataByTable2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BPAM_getDataByTable2Completed(Me, New BPAM_getDataByTable2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The only operation here returning Boolean. The response text is read as an XML Schema
        ''' boolean, so true or 1 becomes True and false or 0 becomes False.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/isClientFileProcessing", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function isClientFileProcessing(ByVal ClientFileName As String, ByVal ClientFileGUID As String) As Boolean
            ' In wrapped literal style each request element is named after the attributed method's
            ' parameter. ClientFileName and ClientFileGUID must therefore keep this exact spelling
            ' and case, because renaming a parameter changes the request the server receives.
            Dim results() As Object = Me.Invoke("isClientFileProcessing", New Object() {ClientFileName, ClientFileGUID})
            ' CType unboxes the Boolean; under Option Strict Off a Nothing in results(0) would
            ' convert to False rather than throw.
            Return CType(results(0),Boolean)
        End Function
        
        Public Function BeginisClientFileProcessing(ByVal ClientFileName As String, ByVal ClientFileGUID As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("isClientFileProcessing", New Object() {ClientFileName, ClientFileGUID}, callback, asyncState)
        End Function
        
        Public Function EndisClientFileProcessing(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub isClientFileProcessingAsync(ByVal ClientFileName As String, ByVal ClientFileGUID As String)
            Me.isClientFileProcessingAsync(ClientFileName, ClientFileGUID, Nothing)
        End Sub
        
        Public Overloads Sub isClientFileProcessingAsync(ByVal ClientFileName As String, ByVal ClientFileGUID As String, ByVal userState As Object)
            If (Me.isClientFileProcessingOperationCompleted Is Nothing) Then
                Me.isClientFileProcessingOperationCompleted = AddressOf Me.OnisClientFileProcessingOperationCompleted
            End If
            ' With only two string values, a Nothing file name or GUID is left out of the request
            ' rather than sent empty, since the serializer omits elements for null references
            ' here.
            Me.InvokeAsync("isClientFileProcessing", New Object() {ClientFileName, ClientFileGUID}, Me.isClientFileProcessingOperationCompleted, userState)
        End Sub
        
        Private Sub OnisClientFileProcessingOperationCompleted(ByVal arg As Object)
            If (Not (Me.isClientFileProcessingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent isClientFileProcessingCompleted(Me, New isClientFileProcessingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' docbinaryarray is marked base64Binary, so the bytes are sent as base64 text. Every 3
        ''' bytes of input become 4 characters; for example a 300-byte document adds 400 characters
        ''' to the message.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GC_SaveDocument", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GC_SaveDocument(ByVal AppName As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal docbinaryarray() As Byte, ByVal docname As String, ByVal UserID As Integer) As String
            ' The parameter order here, application name, bytes, document name, then user ID,
            ' differs from the BPAM operations, which start with the user ID.
            Dim results() As Object = Me.Invoke("GC_SaveDocument", New Object() {AppName, docbinaryarray, docname, UserID})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This method has no base64 attribute of its own; encoding still follows the attribute on
        ''' the blocking method's parameter, found through the operation name.
        ''' </summary>
        Public Function BeginGC_SaveDocument(ByVal AppName As String, ByVal docbinaryarray() As Byte, ByVal docname As String, ByVal UserID As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GC_SaveDocument", New Object() {AppName, docbinaryarray, docname, UserID}, callback, asyncState)
        End Function
        
        Public Function EndGC_SaveDocument(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GC_SaveDocumentAsync(ByVal AppName As String, ByVal docbinaryarray() As Byte, ByVal docname As String, ByVal UserID As Integer)
            Me.GC_SaveDocumentAsync(AppName, docbinaryarray, docname, UserID, Nothing)
        End Sub
        
        Public Overloads Sub GC_SaveDocumentAsync(ByVal AppName As String, ByVal docbinaryarray() As Byte, ByVal docname As String, ByVal UserID As Integer, ByVal userState As Object)
            If (Me.GC_SaveDocumentOperationCompleted Is Nothing) Then
                Me.GC_SaveDocumentOperationCompleted = AddressOf Me.OnGC_SaveDocumentOperationCompleted
            End If
            Me.InvokeAsync("GC_SaveDocument", New Object() {AppName, docbinaryarray, docname, UserID}, Me.GC_SaveDocumentOperationCompleted, userState)
        End Sub
        
        Private Sub OnGC_SaveDocumentOperationCompleted(ByVal arg As Object)
            If (Not (Me.GC_SaveDocumentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event arguments carry the server's returned string when the call succeeded;
                ' nothing in this handler inspects or parses it.
                RaiseEvent GC_SaveDocumentCompleted(Me, New GC_SaveDocumentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same as GC_SaveDocument with username and password appended after UserID; the string
        ''' result is returned exactly as deserialized, with no parsing here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GC_SaveDocument2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GC_SaveDocument2(ByVal AppName As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal docbinaryarray() As Byte, ByVal docname As String, ByVal UserID As Integer, ByVal username As String, ByVal password As String) As String
            ' Six values in parameter order: swapping docname and username would still compile,
            ' since both are strings, but would store the document under the wrong name.
            Dim results() As Object = Me.Invoke("GC_SaveDocument2", New Object() {AppName, docbinaryarray, docname, UserID, username, password})
            Return CType(results(0),String)
        End Function
        
        Public Function BeginGC_SaveDocument2(ByVal AppName As String, ByVal docbinaryarray() As Byte, ByVal docname As String, ByVal UserID As Integer, ByVal username As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GC_SaveDocument2", New Object() {AppName, docbinaryarray, docname, UserID, username, password}, callback, asyncState)
        End Function
        
        Public Function EndGC_SaveDocument2(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GC_SaveDocument2Async(ByVal AppName As String, ByVal docbinaryarray() As Byte, ByVal docname As String, ByVal UserID As Integer, ByVal username As String, ByVal password As String)
            Me.GC_SaveDocument2Async(AppName, docbinaryarray, docname, UserID, username, password, Nothing)
        End Sub
        
        Public Overloads Sub GC_SaveDocument2Async(ByVal AppName As String, ByVal docbinaryarray() As Byte, ByVal docname As String, ByVal UserID As Integer, ByVal username As String, ByVal password As String, ByVal userState As Object)
            If (Me.GC_SaveDocument2OperationCompleted Is Nothing) Then
                Me.GC_SaveDocument2OperationCompleted = AddressOf Me.OnGC_SaveDocument2OperationCompleted
            End If
            ' The byte array is passed by reference into the request values together with the
            ' credentials; the base class serializes all six when it sends the request.
            Me.InvokeAsync("GC_SaveDocument2", New Object() {AppName, docbinaryarray, docname, UserID, username, password}, Me.GC_SaveDocument2OperationCompleted, userState)
        End Sub
        
        Private Sub OnGC_SaveDocument2OperationCompleted(ByVal arg As Object)
            If (Not (Me.GC_SaveDocument2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GC_SaveDocument2Completed(Me, New GC_SaveDocument2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This family identifies the caller by an email string rather than the integer user ID
        ''' used by the BPAM operations, and again returns raw XML.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getPaddockInspectorDataByTable", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getPaddockInspectorDataByTable(ByVal email As String, ByVal clientFileName As String, ByVal tableName As String, ByVal myFromDate As String) As System.Xml.XmlNode
            ' email is a String, so a Nothing value is omitted from the request rather than sent
            ' as empty, while an Integer user ID in other operations always sends a number, 0
            ' included.
            Dim results() As Object = Me.Invoke("getPaddockInspectorDataByTable", New Object() {email, clientFileName, tableName, myFromDate})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BegingetPaddockInspectorDataByTable(ByVal email As String, ByVal clientFileName As String, ByVal tableName As String, ByVal myFromDate As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getPaddockInspectorDataByTable", New Object() {email, clientFileName, tableName, myFromDate}, callback, asyncState)
        End Function
        
        Public Function EndgetPaddockInspectorDataByTable(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub getPaddockInspectorDataByTableAsync(ByVal email As String, ByVal clientFileName As String, ByVal tableName As String, ByVal myFromDate As String)
            Me.getPaddockInspectorDataByTableAsync(email, clientFileName, tableName, myFromDate, Nothing)
        End Sub
        
        Public Overloads Sub getPaddockInspectorDataByTableAsync(ByVal email As String, ByVal clientFileName As String, ByVal tableName As String, ByVal myFromDate As String, ByVal userState As Object)
            If (Me.getPaddockInspectorDataByTableOperationCompleted Is Nothing) Then
                Me.getPaddockInspectorDataByTableOperationCompleted = AddressOf Me.OngetPaddockInspectorDataByTableOperationCompleted
            End If
            ' Completion for this operation is routed only through its own delegate field, set on
            ' the first call just above.
            Me.InvokeAsync("getPaddockInspectorDataByTable", New Object() {email, clientFileName, tableName, myFromDate}, Me.getPaddockInspectorDataByTableOperationCompleted, userState)
        End Sub
        
        Private Sub OngetPaddockInspectorDataByTableOperationCompleted(ByVal arg As Object)
            If (Not (Me.getPaddockInspectorDataByTableCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getPaddockInspectorDataByTableCompleted(Me, New getPaddockInspectorDataByTableCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' ClientFileNameGUID sits between clientFileName and tableName. Because array values are
        ''' matched to parameters by position, the GUID must also be third in each array below.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getPaddockInspectorDataByTableGUID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getPaddockInspectorDataByTableGUID(ByVal email As String, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal tableName As String, ByVal myFromDate As String) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("getPaddockInspectorDataByTableGUID", New Object() {email, clientFileName, ClientFileNameGUID, tableName, myFromDate})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BegingetPaddockInspectorDataByTableGUID(ByVal email As String, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal tableName As String, ByVal myFromDate As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getPaddockInspectorDataByTableGUID", New Object() {email, clientFileName, ClientFileNameGUID, tableName, myFromDate}, callback, asyncState)
        End Function
        
        Public Function EndgetPaddockInspectorDataByTableGUID(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub getPaddockInspectorDataByTableGUIDAsync(ByVal email As String, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal tableName As String, ByVal myFromDate As String)
            Me.getPaddockInspectorDataByTableGUIDAsync(email, clientFileName, ClientFileNameGUID, tableName, myFromDate, Nothing)
        End Sub
        
        Public Overloads Sub getPaddockInspectorDataByTableGUIDAsync(ByVal email As String, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal tableName As String, ByVal myFromDate As String, ByVal userState As Object)
            If (Me.getPaddockInspectorDataByTableGUIDOperationCompleted Is Nothing) Then
                Me.getPaddockInspectorDataByTableGUIDOperationCompleted = AddressOf Me.OngetPaddockInspectorDataByTableGUIDOperationCompleted
            End If
            ' The five values here must stay in the same order as in the blocking and Begin
            ' variants, since all three share the parameter list of the attributed method.
            Me.InvokeAsync("getPaddockInspectorDataByTableGUID", New Object() {email, clientFileName, ClientFileNameGUID, tableName, myFromDate}, Me.getPaddockInspectorDataByTableGUIDOperationCompleted, userState)
        End Sub
        
        Private Sub OngetPaddockInspectorDataByTableGUIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.getPaddockInspectorDataByTableGUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getPaddockInspectorDataByTableGUIDCompleted(Me, New getPaddockInspectorDataByTableGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same five values as getPaddockInspectorDataByTableGUID and also returns an
        ''' XmlNode; only the operation name and SOAP action differ between the two requests.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getPaddockInspectorDataByTableGUIDNoMedia", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getPaddockInspectorDataByTableGUIDNoMedia(ByVal email As String, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal tableName As String, ByVal myFromDate As String) As System.Xml.XmlNode
            ' Because the request shape matches the GUID operation exactly, calling the wrong one
            ' of the two compiles and serializes without error; only the server's response tells
            ' them apart.
            Dim results() As Object = Me.Invoke("getPaddockInspectorDataByTableGUIDNoMedia", New Object() {email, clientFileName, ClientFileNameGUID, tableName, myFromDate})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BegingetPaddockInspectorDataByTableGUIDNoMedia(ByVal email As String, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal tableName As String, ByVal myFromDate As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getPaddockInspectorDataByTableGUIDNoMedia", New Object() {email, clientFileName, ClientFileNameGUID, tableName, myFromDate}, callback, asyncState)
        End Function
        
        Public Function EndgetPaddockInspectorDataByTableGUIDNoMedia(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            ' EndInvoke is only valid with an IAsyncResult from
            ' BegingetPaddockInspectorDataByTableGUIDNoMedia on this instance; the name of the End
            ' method does not check which Begin produced it.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Starts the event-based call with no user state by forwarding every value unchanged to
        ''' the overload that takes one.
        ''' </summary>
        Public Overloads Sub getPaddockInspectorDataByTableGUIDNoMediaAsync(ByVal email As String, ByVal clientFileName As String, ByVal ClientFileNameGUID As String, ByVal tableName As String, ByVal myFromDate As String)
            Me.getPaddockInspectorDataByTableGUIDNoMediaAsync(email, clientFileName, ClientFileNameGUID, tableName, myFromDate, Nothing)
        End Sub
        
    End Class
    
End Namespace
