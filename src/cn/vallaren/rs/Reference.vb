' Client-side SOAP proxy for a remote web service. Each operation has a blocking form that sends
' the string argument YY through the inherited Invoke and casts the first returned element to
' String or Byte(). It also has an asynchronous pair that reaches the inherited InvokeAsync with a
' delegate created once and cached in a per-operation field. When a call finishes, the base class
' runs that delegate with an InvokeCompletedEventArgs, and the delegate re-raises it as the
' operation's Completed event, wrapped in a typed arguments class. Callers read Result from those
' classes, which throws first if the call failed or was cancelled.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace cn.vallaren.rs
    
    Partial Public Class WebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Holds the completion callback for LoginStatusAsync; it stays Nothing until the first
        ''' asynchronous call, and that call stores the delegate here so later calls reuse one
        ''' instance instead of building a new one each time.
        ''' </summary>
        Private LoginStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Completion callback for ExportUnitDirectoryAsync, filled lazily on first use in the same
        ''' way as the LoginStatus field above.
        ''' </summary>
        Private ExportUnitDirectoryOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached completion callback for ExecDepartmentUserPowerAsync, set on first asynchronous
        ''' call and reused afterwards.
        ''' </summary>
        Private ExecDepartmentUserPowerOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached completion callback for ExecDepartmentUserPowerBackAsync, created on the first
        ''' asynchronous call.
        ''' </summary>
        Private ExecDepartmentUserPowerBackOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached completion callback for ExecGNUserPowerAsync, created on the first asynchronous
        ''' call.
        ''' </summary>
        Private ExecGNUserPowerOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Turns the base class's untyped completion notice into the LogOutCompleted event, copying
        ''' the results array, error, cancellation flag and caller state into the typed event
        ''' arguments.
        ''' </summary>
        Private Sub OnLogOutOperationCompleted(ByVal arg As Object)
            ' LogOutCompletedEvent is the hidden delegate field Visual Basic creates behind the
            ' LogOutCompleted event; if nobody has subscribed it is Nothing and the completion is
            ' dropped without building any arguments.
            If (Not (Me.LogOutCompletedEvent) Is Nothing) Then
                ' The base class always hands this callback an InvokeCompletedEventArgs boxed as
                ' Object, so the cast recovers Results, Error, Cancelled and UserState.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LogOutCompleted(Me, New LogOutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Declares the SOAPAction header and the request and response namespaces; Literal use with
        ''' Wrapped style means YY is sent as a child element of an element named after the method,
        ''' and the reply is read from a matching wrapper.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/LoginStatus", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LoginStatus(ByVal YY As String) As String
            ' Invoke blocks until the reply arrives, serializes YY as the single request
            ' parameter, and throws on a SOAP fault or transport error, so nothing below runs for
            ' a failed call.
            Dim results() As Object = Me.Invoke("LoginStatus", New Object() {YY})
            ' The first element of the returned array is the method's return value; CType to
            ' String yields Nothing if the reply carried no value.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Convenience overload that starts the call with no caller state, so the completion
        ''' event's UserState will be Nothing.
        ''' </summary>
        Public Overloads Sub LoginStatusAsync(ByVal YY As String)
            Me.LoginStatusAsync(YY, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState travels unchanged to the completion event and is also the key CancelAsync uses
        ''' to find this pending call.
        ''' </summary>
        Public Overloads Sub LoginStatusAsync(ByVal YY As String, ByVal userState As Object)
            ' Creates the bound delegate only once per proxy instance; later calls pass the same
            ' cached object to InvokeAsync.
            If (Me.LoginStatusOperationCompleted Is Nothing) Then
                Me.LoginStatusOperationCompleted = AddressOf Me.OnLoginStatusOperationCompleted
            End If
            ' Returns immediately; the reply is processed later and
            ' OnLoginStatusOperationCompleted is called through the SendOrPostCallback when it
            ' finishes.
            Me.InvokeAsync("LoginStatus", New Object() {YY}, Me.LoginStatusOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when an asynchronous LoginStatus call ends, whether it succeeded, failed or was
        ''' cancelled; the outcome is carried in the arguments rather than thrown here.
        ''' </summary>
        Private Sub OnLoginStatusOperationCompleted(ByVal arg As Object)
            ' Skips the work when LoginStatusCompleted has no handlers, because raising an event
            ' with no subscribers would have no effect.
            If (Not (Me.LoginStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw results array is passed through untouched; the typed arguments class
                ' extracts and casts element 0 only when Result is read.
                RaiseEvent LoginStatusCompleted(Me, New LoginStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The return value is marked base64Binary, so the XML serializer decodes the base64 text
        ''' of the response element into the Byte() array returned here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/ExportUnitDirectory", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ExportUnitDirectory(ByVal YY As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' Synchronous call: the current thread waits for the full response before the byte
            ' array is available.
            Dim results() As Object = Me.Invoke("ExportUnitDirectory", New Object() {YY})
            ' CType to Byte() is a reference conversion, so a reply element of any other type
            ' would raise InvalidCastException here rather than being converted.
            Return CType(results(0),Byte())
        End Function
        
        ''' <summary>
        ''' Starts ExportUnitDirectory without caller state; it is equivalent to passing Nothing as
        ''' userState.
        ''' </summary>
        Public Overloads Sub ExportUnitDirectoryAsync(ByVal YY As String)
            Me.ExportUnitDirectoryAsync(YY, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form of ExportUnitDirectory; the decoded bytes arrive through
        ''' ExportUnitDirectoryCompleted instead of a return value.
        ''' </summary>
        Public Overloads Sub ExportUnitDirectoryAsync(ByVal YY As String, ByVal userState As Object)
            ' Lazy creation keeps one delegate per proxy for this operation, mirroring the
            ' LoginStatus pattern.
            If (Me.ExportUnitDirectoryOperationCompleted Is Nothing) Then
                Me.ExportUnitDirectoryOperationCompleted = AddressOf Me.OnExportUnitDirectoryOperationCompleted
            End If
            ' The operation name string must match the method carrying the
            ' SoapDocumentMethodAttribute, since the base class finds the serialization metadata
            ' by that name.
            Me.InvokeAsync("ExportUnitDirectory", New Object() {YY}, Me.ExportUnitDirectoryOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for ExportUnitDirectory, called back by the base class once the reply
        ''' or error is known.
        ''' </summary>
        Private Sub OnExportUnitDirectoryOperationCompleted(ByVal arg As Object)
            ' No subscribers on ExportUnitDirectoryCompleted means the result is discarded here.
            If (Not (Me.ExportUnitDirectoryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the base-class outcome in ExportUnitDirectoryCompletedEventArgs so
                ' handlers can read a typed Result.
                RaiseEvent ExportUnitDirectoryCompleted(Me, New ExportUnitDirectoryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same document/literal wrapped binding as the other operations; the reply is a
        ''' base64-encoded element decoded to bytes.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/ExecDepartmentUserPower", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ExecDepartmentUserPower(ByVal YY As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' Sends YY as the only parameter and waits for the decoded response array.
            Dim results() As Object = Me.Invoke("ExecDepartmentUserPower", New Object() {YY})
            ' Element 0 holds the decoded bytes; a reply without a value gives Nothing rather than
            ' an empty array.
            Return CType(results(0),Byte())
        End Function
        
        ''' <summary>
        ''' Fire-and-forget starter for ExecDepartmentUserPower with a Nothing userState.
        ''' </summary>
        Public Overloads Sub ExecDepartmentUserPowerAsync(ByVal YY As String)
            Me.ExecDepartmentUserPowerAsync(YY, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form; the outcome reaches subscribers of ExecDepartmentUserPowerCompleted.
        ''' </summary>
        Public Overloads Sub ExecDepartmentUserPowerAsync(ByVal YY As String, ByVal userState As Object)
            If (Me.ExecDepartmentUserPowerOperationCompleted Is Nothing) Then
                Me.ExecDepartmentUserPowerOperationCompleted = AddressOf Me.OnExecDepartmentUserPowerOperationCompleted
            End If
            ' The cached delegate and userState are handed to the base class, which calls the
            ' delegate once the request ends.
            Me.InvokeAsync("ExecDepartmentUserPower", New Object() {YY}, Me.ExecDepartmentUserPowerOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the base-class completion into the typed ExecDepartmentUserPowerCompleted
        ''' event.
        ''' </summary>
        Private Sub OnExecDepartmentUserPowerOperationCompleted(ByVal arg As Object)
            If (Not (Me.ExecDepartmentUserPowerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are forwarded so the arguments' Result getter can throw for
                ' a failed or cancelled call.
                RaiseEvent ExecDepartmentUserPowerCompleted(Me, New ExecDepartmentUserPowerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Binding for ExecDepartmentUserPowerBack: its own SOAPAction, the same namespaces, and a
        ''' base64Binary return.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/ExecDepartmentUserPowerBack", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ExecDepartmentUserPowerBack(ByVal YY As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' Blocking call that waits for the whole response and throws on failure rather than
            ' returning a value.
            Dim results() As Object = Me.Invoke("ExecDepartmentUserPowerBack", New Object() {YY})
            ' Casts the decoded payload back from Object; the array is handed to the caller as
            ' received from Invoke.
            Return CType(results(0),Byte())
        End Function
        
        ''' <summary>
        ''' Starter without caller state; completion is reported with UserState set to Nothing.
        ''' </summary>
        Public Overloads Sub ExecDepartmentUserPowerBackAsync(ByVal YY As String)
            Me.ExecDepartmentUserPowerBackAsync(YY, Nothing)
        End Sub
        
        ''' <summary>
        ''' Queues the ExecDepartmentUserPowerBack request and returns at once; a distinct userState
        ''' per outstanding call lets CancelAsync target one call.
        ''' </summary>
        Public Overloads Sub ExecDepartmentUserPowerBackAsync(ByVal YY As String, ByVal userState As Object)
            If (Me.ExecDepartmentUserPowerBackOperationCompleted Is Nothing) Then
                Me.ExecDepartmentUserPowerBackOperationCompleted = AddressOf Me.OnExecDepartmentUserPowerBackOperationCompleted
            End If
            ' The callback delegate stored in ExecDepartmentUserPowerBackOperationCompleted is
            ' what links this request to its completion handler.
            Me.InvokeAsync("ExecDepartmentUserPowerBack", New Object() {YY}, Me.ExecDepartmentUserPowerBackOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for ExecDepartmentUserPowerBack.
        ''' </summary>
        Private Sub OnExecDepartmentUserPowerBackOperationCompleted(ByVal arg As Object)
            If (Not (Me.ExecDepartmentUserPowerBackCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the typed event on whatever thread or context the base class uses to run
                ' the callback.
                RaiseEvent ExecDepartmentUserPowerBackCompleted(Me, New ExecDepartmentUserPowerBackCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Binding for ExecGNUserPower, again returning a base64Binary element decoded into bytes.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/ExecGNUserPower", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ExecGNUserPower(ByVal YY As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' YY is the only request parameter; the call waits for the response.
            Dim results() As Object = Me.Invoke("ExecGNUserPower", New Object() {YY})
            ' Returns the decoded bytes from the first result slot.
            Return CType(results(0),Byte())
        End Function
        
        ''' <summary>
        ''' Shorthand overload; passes Nothing as userState.
        ''' </summary>
        Public Overloads Sub ExecGNUserPowerAsync(ByVal YY As String)
            Me.ExecGNUserPowerAsync(YY, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form of ExecGNUserPower, reported through ExecGNUserPowerCompleted.
        ''' </summary>
        Public Overloads Sub ExecGNUserPowerAsync(ByVal YY As String, ByVal userState As Object)
            If (Me.ExecGNUserPowerOperationCompleted Is Nothing) Then
                Me.ExecGNUserPowerOperationCompleted = AddressOf Me.OnExecGNUserPowerOperationCompleted
            End If
            ' Starts the request; the cached delegate is called back when it completes.
            Me.InvokeAsync("ExecGNUserPower", New Object() {YY}, Me.ExecGNUserPowerOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Last of the per-operation completion handlers, following the same check-cast-raise
        ''' sequence as the others.
        ''' </summary>
        Private Sub OnExecGNUserPowerOperationCompleted(ByVal arg As Object)
            If (Not (Me.ExecGNUserPowerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the untouched results array so the typed Result property performs the
                ' cast only when a handler asks for it.
                RaiseEvent ExecGNUserPowerCompleted(Me, New ExecGNUserPowerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base member under the same signature and simply forwards to it. Cancelling a
        ''' pending call by its userState makes its completion event report Cancelled = True.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' The base class matches userState against outstanding calls started with that same
            ' object.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing is screened out first so that New Uri below is not given a null argument.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Needs an absolute URI; a relative or malformed string makes this constructor throw
            ' UriFormatException, which is not caught here.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Both conditions must hold; the host comparison ignores case, so "LOCALHOST" and
            ' "localhost" both match "localHost".
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                ' Reached only for localhost on ports 1024 and above.
                Return true
            End If
            Return false
        End Function
        
        ''' <summary>
        ''' Raised by OnLogOutOperationCompleted when an asynchronous LogOut call finishes;
        ''' subscribing is what makes that handler build and raise the arguments.
        ''' </summary>
        Public Event LogOutCompleted As LogOutCompletedEventHandler
        
        ''' <summary>
        ''' Raised when LoginStatusAsync completes; handlers read the String reply from
        ''' LoginStatusCompletedEventArgs.Result.
        ''' </summary>
        Public Event LoginStatusCompleted As LoginStatusCompletedEventHandler
        
        ''' <summary>
        ''' Raised when ExportUnitDirectoryAsync completes, carrying the decoded byte payload.
        ''' </summary>
        Public Event ExportUnitDirectoryCompleted As ExportUnitDirectoryCompletedEventHandler
        
        ''' <summary>
        ''' Raised when ExecDepartmentUserPowerAsync completes.
        ''' </summary>
        Public Event ExecDepartmentUserPowerCompleted As ExecDepartmentUserPowerCompletedEventHandler
        
        ''' <summary>
        ''' Raised when ExecDepartmentUserPowerBackAsync completes.
        ''' </summary>
        Public Event ExecDepartmentUserPowerBackCompleted As ExecDepartmentUserPowerBackCompletedEventHandler
        
        ''' <summary>
        ''' Raised when ExecGNUserPowerAsync completes; each event here stays silent for an
        ''' operation no handler has subscribed to.
        ''' </summary>
        Public Event ExecGNUserPowerCompleted As ExecGNUserPowerCompletedEventHandler
    End Class
    
    ''' <summary>
    ''' Typed completion arguments whose Result is a Byte(). DebuggerStepThrough makes the debugger
    ''' step over these members, and DesignerCategory("code") opens the class in code view rather
    ''' than a designer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetTableData_MultipleCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Keeps the reference to the array received from the base class; only element 0 is ever
        ''' read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly can construct these arguments; the exception,
        ''' cancellation flag and state go to AsyncCompletedEventArgs.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The array reference is stored as given, with no copy made at this point.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Reading Result is the only way to reach the reply; it fails loudly rather than returning
        ''' a default for an unsuccessful call.
        ''' </summary>
        Public ReadOnly Property Result() As Byte()
            Get
                ' Throws TargetInvocationException wrapping Error when the call failed, or
                ' InvalidOperationException when it was cancelled, so the indexing below runs only
                ' for a completed call.
                Me.RaiseExceptionIfNecessary
                ' Reference cast from Object; a Nothing element yields Nothing.
                Return CType(Me.results(0),Byte())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments with a Byte() Result, built the same way as the class above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetDWListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Byte()
            Get
                ' Checked before indexing so a failed call surfaces its own Error instead of a
                ' cast problem.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Byte())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments whose Result is a String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class InsertDWCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' String Result; CType from Object to String converts the stored value, and a Nothing
        ''' element gives Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                ' Cancellation or failure is raised here, before the results array is touched.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' String-valued completion arguments, laid out the same as the others.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetUserPropertyCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Any exception from the call is rethrown wrapped when Result is first read, not
                ' when the event fires.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments with a String Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SetUserPropertyCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The value comes from slot 0 of the results array kept by the constructor.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments carrying a Byte() payload.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetPowerCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Byte()
            Get
                ' The getter throws for every read after a failure, not just the first, since the
                ' base check runs on each call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Byte())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments with a String Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SetPowerCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Friend constructor; the results array is kept alongside the state passed to the base
        ''' class.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Byte()-valued completion arguments.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Get_CTCXCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Byte()
            Get
                Me.RaiseExceptionIfNecessary
                ' A reply whose first element is not a byte array would raise InvalidCastException
                ' here.
                Return CType(Me.results(0),Byte())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments carrying bytes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Get_ALCXCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Byte()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Byte())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments with a Byte() Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Get_UserListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Byte()
            Get
                ' Handlers should check Error or Cancelled first if they want to avoid the
                ' exception this call can throw.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Byte())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments with a String Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class User_DisableCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' String-valued completion arguments.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class VerifyPassCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws for a failed or cancelled call, as in every other arguments class here.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments with a String Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetDWCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments with a String Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetDWNameCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments with a String Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetRQCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments with a String Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SetDWCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments with a String Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SetOptionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments with a String Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetOptionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments with a String Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Save_TableDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments with a String Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class TableDataBackupCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments with a String Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Record_LogCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments whose Result is a byte array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Record_LoadCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Byte()
            Get
                Me.RaiseExceptionIfNecessary
                ' Reference cast of the first result element to Byte().
                Return CType(Me.results(0),Byte())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' String-valued completion arguments.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Record_PagesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' String-valued completion arguments.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Record_ClearCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' String-valued completion arguments.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Record_OtherCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' String-valued completion arguments.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SummaryReportCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' String-valued completion arguments.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class IsEscalationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Last completion arguments class, with a String Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class EscalationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' As in every arguments class, an error or cancellation is raised before the
                ' results array is read.
                Me.RaiseExceptionIfNecessary
                ' Returns slot 0 converted to String; no other slot is read.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
End Namespace
