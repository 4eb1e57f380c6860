' Client code for calling SOAP web services over HTTP: a Service1 proxy with three operations, and
' a set of result holders that pass the outcome of an asynchronous call to event handlers. Each
' Service1 operation can be called four ways: a blocking call through Invoke, a Begin/End pair
' built on IAsyncResult, or two event-based Async overloads. The Async overloads start
' InvokeAsync, send completion through a cached SendOrPostCallback, and raise a Completed event
' that carries one of the CompletedEventArgs types. Each CompletedEventArgs keeps the raw results
' array and unpacks element 0 only when Result is read, after rethrowing any error or
' cancellation.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


Namespace SoilMateService
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getUnpaidLabTest2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results array from the finished call. Element 0 holds the operation's return value,
        ''' and the array is read only through Result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly can build one. The exception, cancelled flag and
        ''' user state go to AsyncCompletedEventArgs, which exposes them as Error, Cancelled and
        ''' UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Reading Result after a failed or cancelled call throws instead of returning a value, so
        ''' handlers should check Error and Cancelled first.
        ''' </summary>
        Public ReadOnly Property Result() As UnpaidLabTestsData
            Get
                ' RaiseExceptionIfNecessary throws a TargetInvocationException wrapping Error when
                ' an error was recorded, or an InvalidOperationException when Cancelled is True.
                ' The cast on the next line runs only after a successful call.
                Me.RaiseExceptionIfNecessary
                ' If element 0 is not an UnpaidLabTestsData, CType throws InvalidCastException. A
                ' Nothing element comes back as Nothing.
                Return CType(Me.results(0),UnpaidLabTestsData)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class payNewLabTestCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same layout as the class above. Only the type that Result casts to differs.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Typed as PaidLabTestsData, the same type that payNewLabTest2CompletedEventArgs returns,
        ''' so handlers for either call can share code that reads Result.
        ''' </summary>
        Public ReadOnly Property Result() As PaidLabTestsData
            Get
                ' Rethrows the stored error or a cancellation before any cast is attempted.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),PaidLabTestsData)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class payNewLabTest2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Shares its return type with payNewLabTestCompletedEventArgs above.
        ''' </summary>
        Public ReadOnly Property Result() As PaidLabTestsData
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast runs each time Result is read, so reading it twice returns the same
                ' object and casts it twice.
                Return CType(Me.results(0),PaidLabTestsData)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getSoilMateSamplerDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The result is an XmlNode, so the handler gets an XML fragment rather than a typed object
        ''' and must navigate its elements itself.
        ''' </summary>
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                Me.RaiseExceptionIfNecessary
                ' A null element 0 yields Nothing, which a handler that goes straight to child
                ' nodes would hit as a NullReferenceException.
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getSoilMateSamplerDataByTableCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Same XmlNode shape as getSoilMateSamplerDataCompletedEventArgs.
        ''' </summary>
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getSoilMateSamplerDataByTable2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Another XmlNode result. Only the class name separates it from the two classes above.
        ''' </summary>
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getSoilMateSamplerRefDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Returns an XmlNode, like the other sampler data holders in this namespace.
        ''' </summary>
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getSoilMateSamplerRefData2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Same pattern: error check first, then a cast of element 0 to XmlNode.
        ''' </summary>
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getSoilMateSamplerRefDataByTableCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' XmlNode result, unpacked only when read.
        ''' </summary>
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getSoilMateSamplerRefDataByTable2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' XmlNode result, with the error and cancellation check first.
        ''' </summary>
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getSoilMateSamplerDeletedDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Same pattern, with an XmlNode result.
        ''' </summary>
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getSoilMateSamplerDeletedData2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Same pattern, with an XmlNode result.
        ''' </summary>
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class pushSoilMateSamplerDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The Result type is a Nullable Date rather than an XML node.
        ''' </summary>
        Public ReadOnly Property Result() As System.Nullable(Of Date)
            Get
                Me.RaiseExceptionIfNecessary
                ' If element 0 is Nothing, CType yields a Nullable with HasValue False instead of
                ' throwing. A boxed Date unboxes into a Nullable that holds it.
                Return CType(Me.results(0),System.Nullable(Of Date))
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class pushSoilMateSamplerData2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Nullable(Of Date)
            Get
                Me.RaiseExceptionIfNecessary
                ' Same Nullable Date unboxing as pushSoilMateSamplerDataCompletedEventArgs.
                Return CType(Me.results(0),System.Nullable(Of Date))
            End Get
        End Property
    End Class
    
End Namespace

Namespace VerifyLicense
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="Service1Soap", [Namespace]:="http://tempuri.org/")>  _
    Partial Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion delegate for HelloWorldAsync. It is created on first use and reused by every
        ''' later call, so repeated calls do not allocate new delegates.
        ''' </summary>
        Private HelloWorldOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached completion delegate for CheckLicenceAsync, set lazily like the one above.
        ''' </summary>
        Private CheckLicenceOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached completion delegate for VerifyLicenseAsync.
        ''' </summary>
        Private VerifyLicenseOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only when the constructor turned UseDefaultCredentials on automatically for a
        ''' local Url. It becomes True whenever a caller sets UseDefaultCredentials, and the
        ''' constructor also sets it True for a non-local Url. The Url setter reads it to decide
        ''' whether the automatic choice may be undone.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' The default Url names localhost with no port, so Uri.Port is 80 for http. Since 80
            ' is below 1024, IsLocalFileSystemWebService returns False and the Else branch runs.
            Me.Url = "http://localhost/CheckLicense/service1.asmx"
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment goes through the shadowing property below, which sets the flag
                ' to True. The next line therefore resets it to False to mark the choice as
                ' automatic.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows, not Overrides. Code holding this object through a base-class reference calls
        ''' the base Url directly and skips the credential check in this setter.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Tests the old Url before it is replaced. Example: old Url on localhost port 8080
                ' with credentials set automatically, new Url on a remote host port 80. All three
                ' tests pass and default credentials are dropped. If a caller had set
                ' UseDefaultCredentials, the flag is True and that choice is kept.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes MyBase directly so the flag stays False. Going through
                    ' Me.UseDefaultCredentials would mark the choice as explicit.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Assigned last, because the condition above must see the previous Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that any assignment through this class is recorded as
        ''' explicit.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Once True, later Url changes never alter UseDefaultCredentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised from OnHelloWorldOperationCompleted. InvokeAsync posts the completion through the
        ''' synchronization context captured when the call started.
        ''' </summary>
        Public Event HelloWorldCompleted As HelloWorldCompletedEventHandler
        
        Public Event CheckLicenceCompleted As CheckLicenceCompletedEventHandler
        
        Public Event VerifyLicenseCompleted As VerifyLicenseCompletedEventHandler
        
        ''' <summary>
        ''' The SOAP action and namespaces must match the service's contract. Wrapped literal style
        ''' sends the parameters inside one element named after the operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/HelloWorld", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloWorld() As String
            ' New Object(-1) {} is a zero-length array, because HelloWorld takes no parameters.
            ' Invoke finds this method's SOAP metadata by the name string, so the string must
            ' match the method name.
            Dim results() As Object = Me.Invoke("HelloWorld", New Object(-1) {})
            ' results(0) is the return value. A SOAP fault from the server makes Invoke throw
            ' before this line runs.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Returns at once. The caller must later pass the IAsyncResult to EndHelloWorld to get the
        ''' value or the failure.
        ''' </summary>
        Public Function BeginHelloWorld(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("HelloWorld", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndHelloWorld(ByVal asyncResult As System.IAsyncResult) As String
            ' EndInvoke blocks until the call finishes and rethrows any failure from it.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub HelloWorldAsync()
            ' Passes Nothing as user state, so the event's UserState is Nothing.
            Me.HelloWorldAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes back in the event args and is the key that CancelAsync matches.
        ''' </summary>
        Public Overloads Sub HelloWorldAsync(ByVal userState As Object)
            If (Me.HelloWorldOperationCompleted Is Nothing) Then
                Me.HelloWorldOperationCompleted = AddressOf Me.OnHelloWorldOperationCompleted
            End If
            Me.InvokeAsync("HelloWorld", New Object(-1) {}, Me.HelloWorldOperationCompleted, userState)
        End Sub
        
        Private Sub OnHelloWorldOperationCompleted(ByVal arg As Object)
            ' HelloWorldCompletedEvent is the hidden field VB creates behind the
            ' HelloWorldCompleted event. Checking it skips building the args when no handler is
            ' attached.
            If (Not (Me.HelloWorldCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands the callback an InvokeCompletedEventArgs as a plain Object, so
                ' it is cast back here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Web.Services resolves through Imports System, so these are the same types as the fully
        ''' qualified names on HelloWorld.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckLicence", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckLicence(ByVal UserEmail As String, ByVal ProductType As Integer, ByVal ProductKey As String, ByVal UnlockKey As String) As String
            ' Values must stay in the order UserEmail, ProductType, ProductKey, UnlockKey. Invoke
            ' pairs them with this method's declared parameters by position.
            Dim results() As Object = Me.Invoke("CheckLicence", New Object() {UserEmail, ProductType, ProductKey, UnlockKey})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Builds the same argument array as CheckLicence, with callback and asyncState added for
        ''' the IAsyncResult pattern.
        ''' </summary>
        Public Function BeginCheckLicence(ByVal UserEmail As String, ByVal ProductType As Integer, ByVal ProductKey As String, ByVal UnlockKey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("CheckLicence", New Object() {UserEmail, ProductType, ProductKey, UnlockKey}, callback, asyncState)
        End Function
        
        Public Function EndCheckLicence(ByVal asyncResult As System.IAsyncResult) As String
            ' Rethrows any failure of the call started by BeginCheckLicence.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CheckLicenceAsync(ByVal UserEmail As String, ByVal ProductType As Integer, ByVal ProductKey As String, ByVal UnlockKey As String)
            ' Overload with no user state. It forwards with Nothing.
            Me.CheckLicenceAsync(UserEmail, ProductType, ProductKey, UnlockKey, Nothing)
        End Sub
        
        Public Overloads Sub CheckLicenceAsync(ByVal UserEmail As String, ByVal ProductType As Integer, ByVal ProductKey As String, ByVal UnlockKey As String, ByVal userState As Object)
            If (Me.CheckLicenceOperationCompleted Is Nothing) Then
                ' Same lazy caching as for HelloWorld.
                Me.CheckLicenceOperationCompleted = AddressOf Me.OnCheckLicenceOperationCompleted
            End If
            ' The argument order must match the blocking CheckLicence call.
            Me.InvokeAsync("CheckLicence", New Object() {UserEmail, ProductType, ProductKey, UnlockKey}, Me.CheckLicenceOperationCompleted, userState)
        End Sub
        
        Private Sub OnCheckLicenceOperationCompleted(ByVal arg As Object)
            ' Skips the work when no handler is attached to CheckLicenceCompleted.
            If (Not (Me.CheckLicenceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes along the results array, error, cancelled flag and user state. Nothing is
                ' unpacked until a handler reads Result.
                RaiseEvent CheckLicenceCompleted(Me, New CheckLicenceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The return element is read as base64 text and decoded into a Byte array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/VerifyLicense", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function VerifyLicense(ByVal UserEmail As String, ByVal ProductType As Integer, ByVal ProductKey As String, ByVal UnlockKey As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' Same four arguments in the same order as CheckLicence, under a different operation
            ' name.
            Dim results() As Object = Me.Invoke("VerifyLicense", New Object() {UserEmail, ProductType, ProductKey, UnlockKey})
            ' Element 0 is already decoded into bytes, so the cast only changes the static type.
            Return CType(results(0),Byte())
        End Function
        
        Public Function BeginVerifyLicense(ByVal UserEmail As String, ByVal ProductType As Integer, ByVal ProductKey As String, ByVal UnlockKey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The asynchronous counterpart of VerifyLicense. Its result comes from
            ' EndVerifyLicense.
            Return Me.BeginInvoke("VerifyLicense", New Object() {UserEmail, ProductType, ProductKey, UnlockKey}, callback, asyncState)
        End Function
        
        Public Function EndVerifyLicense(ByVal asyncResult As System.IAsyncResult) As Byte()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Returns the decoded bytes, or rethrows the call's failure.
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub VerifyLicenseAsync(ByVal UserEmail As String, ByVal ProductType As Integer, ByVal ProductKey As String, ByVal UnlockKey As String)
            ' Forwards with Nothing as user state.
            Me.VerifyLicenseAsync(UserEmail, ProductType, ProductKey, UnlockKey, Nothing)
        End Sub
        
        Public Overloads Sub VerifyLicenseAsync(ByVal UserEmail As String, ByVal ProductType As Integer, ByVal ProductKey As String, ByVal UnlockKey As String, ByVal userState As Object)
            If (Me.VerifyLicenseOperationCompleted Is Nothing) Then
                ' Created once and reused, like the other completion delegates.
                Me.VerifyLicenseOperationCompleted = AddressOf Me.OnVerifyLicenseOperationCompleted
            End If
            ' Starts the call. The result arrives later through VerifyLicenseCompleted.
            Me.InvokeAsync("VerifyLicense", New Object() {UserEmail, ProductType, ProductKey, UnlockKey}, Me.VerifyLicenseOperationCompleted, userState)
        End Sub
        
        Private Sub OnVerifyLicenseOperationCompleted(ByVal arg As Object)
            ' Returns silently when no handler is attached to VerifyLicenseCompleted.
            If (Not (Me.VerifyLicenseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler reads the bytes through VerifyLicenseCompletedEventArgs.Result.
                RaiseEvent VerifyLicenseCompleted(Me, New VerifyLicenseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base, which cancels the pending InvokeAsync call started with the same
        ''' userState object. That call's event args then report Cancelled, so reading Result
        ''' throws.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing returns False before the Uri constructor can run.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed string makes the Uri constructor throw UriFormatException.
            ' The exception propagates to the Service1 constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Both tests must hold. localhost on port 8080 gives True, localhost on default port
            ' 80 gives False, and a remote host on port 8080 gives False. The host comparison
            ' ignores case.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class HelloWorldCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' String result of HelloWorldAsync, read after the error check.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing element returns Nothing rather than an empty string.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class CheckLicenceCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' String result of CheckLicenceAsync. Only Error and Cancelled distinguish a failed call
        ''' from an empty answer.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Casts element 0 to String after RaiseExceptionIfNecessary has passed.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class VerifyLicenseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Byte array result of VerifyLicenseAsync, already decoded from base64.
        ''' </summary>
        Public ReadOnly Property Result() As Byte()
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast returns the array held in results(0).
                Return CType(Me.results(0),Byte())
            End Get
        End Property
    End Class
    
End Namespace
