' Sends calls to a SOAP web service and returns its replies, offering for each remote operation a
' blocking function plus a pair of event-based asynchronous overloads. A blocking function packs
' its arguments into an object array in parameter order and passes that array, with the operation
' name, to the inherited Invoke. Invoke serializes the wrapped literal request, waits for the
' reply and returns the decoded values, with the operation's return value at index 0. The
' asynchronous overloads start the same request through InvokeAsync and lazily cache one
' completion delegate per operation on the instance. Each completion handler shown converts the
' InvokeCompletedEventArgs into an operation-specific event argument and raises the matching
' Completed event, skipping that work when nobody has subscribed.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace cn.vallaren.rs
    
    Partial Public Class WebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The action string is sent as the SOAPAction header. Literal use with Wrapped style
        ''' places the four arguments, as child elements named after the parameters, inside one
        ''' element named after the operation in the request namespace. Renaming a parameter here
        ''' therefore changes the XML the service receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/SampleTable_Add", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SampleTable_Add(ByVal Describe As String, ByVal VER As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal SampleTable() As Byte, ByVal yy As String) As String
            ' Invoke finds this method by the name string to read its SOAP and serialization
            ' attributes, so the string must equal the function name. The array must follow the
            ' parameter order because values are matched to parameters by position. The
            ' SampleTable bytes are written as base64 text because of the base64Binary attribute.
            Dim results() As Object = Me.Invoke("SampleTable_Add", New Object() {Describe, VER, SampleTable, yy})
            ' Index 0 holds the operation's return value. A SOAP fault or transport error is
            ' thrown by Invoke before this line, so reaching it means the service sent back an
            ' ordinary reply.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as user state. The completed event's UserState is then Nothing, so
        ''' handlers cannot tell apart several overlapping SampleTable_Add calls started through
        ''' this overload.
        ''' </summary>
        Public Overloads Sub SampleTable_AddAsync(ByVal Describe As String, ByVal VER As String, ByVal SampleTable() As Byte, ByVal yy As String)
            Me.SampleTable_AddAsync(Describe, VER, SampleTable, yy, Nothing)
        End Sub
        
        Public Overloads Sub SampleTable_AddAsync(ByVal Describe As String, ByVal VER As String, ByVal SampleTable() As Byte, ByVal yy As String, ByVal userState As Object)
            ' The delegate is built on the first asynchronous call and kept on the instance, so
            ' every later call of this operation reuses the same delegate instead of allocating a
            ' new one.
            If (Me.SampleTable_AddOperationCompleted Is Nothing) Then
                Me.SampleTable_AddOperationCompleted = AddressOf Me.OnSampleTable_AddOperationCompleted
            End If
            ' Returns at once. When the reply arrives, the call fails or it is cancelled,
            ' InvokeAsync calls the cached delegate with an InvokeCompletedEventArgs, posted
            ' through the synchronization context captured when the call started; for a Windows
            ' Forms caller that is its UI thread.
            Me.InvokeAsync("SampleTable_Add", New Object() {Describe, VER, SampleTable, yy}, Me.SampleTable_AddOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the untyped completion callback into the typed SampleTable_AddCompleted event; arg
        ''' is the InvokeCompletedEventArgs that InvokeAsync hands in.
        ''' </summary>
        Private Sub OnSampleTable_AddOperationCompleted(ByVal arg As Object)
            ' SampleTable_AddCompletedEvent is the hidden delegate field that VB keeps for the
            ' event. While no handler is attached, the reply is discarded without building any
            ' event arguments.
            If (Not (Me.SampleTable_AddCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed through unchanged. A failed
                ' or cancelled call has no reply value, so a handler must check Error and
                ' Cancelled before reading the result.
                RaiseEvent SampleTable_AddCompleted(Me, New SampleTable_AddCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The attribute on the return type marks the reply element as base64Binary, so the
        ''' serializer decodes its base64 text into the byte array that Invoke returns.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/SampleTable_DownLoad", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SampleTable_DownLoad(ByVal ver As String, ByVal yy As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' Only ver and yy are sent, in that order. As with every operation here, the name
            ' string must match the function name for Invoke to find its attributes.
            Dim results() As Object = Me.Invoke("SampleTable_DownLoad", New Object() {ver, yy})
            ' The reply value is already a decoded byte array, so this cast only changes its
            ' static type from Object.
            Return CType(results(0),Byte())
        End Function
        
        ''' <summary>
        ''' Passes Nothing as user state, so handlers receive Nothing in UserState for any download
        ''' started through this overload.
        ''' </summary>
        Public Overloads Sub SampleTable_DownLoadAsync(ByVal ver As String, ByVal yy As String)
            Me.SampleTable_DownLoadAsync(ver, yy, Nothing)
        End Sub
        
        Public Overloads Sub SampleTable_DownLoadAsync(ByVal ver As String, ByVal yy As String, ByVal userState As Object)
            ' Uses the same lazy caching as the other operations: one delegate per instance, built
            ' on first use.
            If (Me.SampleTable_DownLoadOperationCompleted Is Nothing) Then
                Me.SampleTable_DownLoadOperationCompleted = AddressOf Me.OnSampleTable_DownLoadOperationCompleted
            End If
            ' The reply bytes reach the handler through SampleTable_DownLoadCompletedEventArgs
            ' instead of a return value, because this call returns before the download finishes.
            Me.InvokeAsync("SampleTable_DownLoad", New Object() {ver, yy}, Me.SampleTable_DownLoadOperationCompleted, userState)
        End Sub
        
        Private Sub OnSampleTable_DownLoadOperationCompleted(ByVal arg As Object)
            ' Skips the cast and the allocation of event arguments when no handler is subscribed
            ' to SampleTable_DownLoadCompleted.
            If (Not (Me.SampleTable_DownLoadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are passed along, so a handler can tell a failed or
                ' cancelled download from a completed one before it touches the bytes.
                RaiseEvent SampleTable_DownLoadCompleted(Me, New SampleTable_DownLoadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A single-argument operation: the wrapped request carries only the yy element, and the
        ''' reply is one string element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/SampleTable_LoadList", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SampleTable_LoadList(ByVal yy As String) As String
            ' The one-element array still has to match the single parameter, because the
            ' serializer pairs values with parameters by position.
            Dim results() As Object = Me.Invoke("SampleTable_LoadList", New Object() {yy})
            ' The list comes back as one string that this method does not parse or check; any
            ' structure inside it is for the caller to interpret.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as user state, so concurrent list requests started through this
        ''' overload look identical to their handler.
        ''' </summary>
        Public Overloads Sub SampleTable_LoadListAsync(ByVal yy As String)
            Me.SampleTable_LoadListAsync(yy, Nothing)
        End Sub
        
        Public Overloads Sub SampleTable_LoadListAsync(ByVal yy As String, ByVal userState As Object)
            ' The first asynchronous list request creates the delegate, and later requests reuse
            ' it.
            If (Me.SampleTable_LoadListOperationCompleted Is Nothing) Then
                Me.SampleTable_LoadListOperationCompleted = AddressOf Me.OnSampleTable_LoadListOperationCompleted
            End If
            Me.InvokeAsync("SampleTable_LoadList", New Object() {yy}, Me.SampleTable_LoadListOperationCompleted, userState)
        End Sub
        
        Private Sub OnSampleTable_LoadListOperationCompleted(ByVal arg As Object)
            ' Nothing happens if no handler is attached to SampleTable_LoadListCompleted; the
            ' reply is dropped.
            If (Not (Me.SampleTable_LoadListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SampleTable_LoadListCompleted(Me, New SampleTable_LoadListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends ID and yy to the SampleTable_Delete action, using the same wrapped literal layout
        ''' as the other operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/SampleTable_Delete", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SampleTable_Delete(ByVal ID As String, ByVal yy As String) As String
            ' ID is placed before yy to match the parameter order that the serializer relies on.
            Dim results() As Object = Me.Invoke("SampleTable_Delete", New Object() {ID, yy})
            ' The service's string reply is returned as it stands. No success or failure code
            ' inside it is examined here, so the caller must check it.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SampleTable_DeleteAsync(ByVal ID As String, ByVal yy As String)
            Me.SampleTable_DeleteAsync(ID, yy, Nothing)
        End Sub
        
        ''' <summary>
        ''' Any userState given here is returned as UserState in SampleTable_DeleteCompleted, which
        ''' lets a handler match a reply to the delete that caused it.
        ''' </summary>
        Public Overloads Sub SampleTable_DeleteAsync(ByVal ID As String, ByVal yy As String, ByVal userState As Object)
            If (Me.SampleTable_DeleteOperationCompleted Is Nothing) Then
                Me.SampleTable_DeleteOperationCompleted = AddressOf Me.OnSampleTable_DeleteOperationCompleted
            End If
            Me.InvokeAsync("SampleTable_Delete", New Object() {ID, yy}, Me.SampleTable_DeleteOperationCompleted, userState)
        End Sub
        
        Private Sub OnSampleTable_DeleteOperationCompleted(ByVal arg As Object)
            If (Not (Me.SampleTable_DeleteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event arguments carry the reply string together with Error, Cancelled and
                ' UserState from the completed call.
                RaiseEvent SampleTable_DeleteCompleted(Me, New SampleTable_DeleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation's parameter is YY, while the sample-table operations use yy. In wrapped
        ''' literal style the element name follows the parameter name, and XML names are
        ''' case-sensitive, so the two are sent as differently named elements.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/PublicIP", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PublicIP(ByVal YY As String) As String
            ' Sends the single YY value under the PublicIP operation name.
            Dim results() As Object = Me.Invoke("PublicIP", New Object() {YY})
            ' Returns the reply string unchanged; an empty or missing reply is passed straight to
            ' the caller.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub PublicIPAsync(ByVal YY As String)
            Me.PublicIPAsync(YY, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the request without blocking and delivers the reply later through
        ''' PublicIPCompleted.
        ''' </summary>
        Public Overloads Sub PublicIPAsync(ByVal YY As String, ByVal userState As Object)
            If (Me.PublicIPOperationCompleted Is Nothing) Then
                Me.PublicIPOperationCompleted = AddressOf Me.OnPublicIPOperationCompleted
            End If
            Me.InvokeAsync("PublicIP", New Object() {YY}, Me.PublicIPOperationCompleted, userState)
        End Sub
        
        Private Sub OnPublicIPOperationCompleted(ByVal arg As Object)
            ' Builds PublicIPCompletedEventArgs only when at least one handler is subscribed.
            If (Not (Me.PublicIPCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PublicIPCompleted(Me, New PublicIPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends HostName, LocalIP, ID and YY as four elements wrapped in a LoginEmpower element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/LoginEmpower", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LoginEmpower(ByVal HostName As String, ByVal LocalIP As String, ByVal ID As String, ByVal YY As String) As String
            ' The array order HostName, LocalIP, ID, YY must stay aligned with the parameter list;
            ' swapping two entries would send each value under the other's element name.
            Dim results() As Object = Me.Invoke("LoginEmpower", New Object() {HostName, LocalIP, ID, YY})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub LoginEmpowerAsync(ByVal HostName As String, ByVal LocalIP As String, ByVal ID As String, ByVal YY As String)
            Me.LoginEmpowerAsync(HostName, LocalIP, ID, YY, Nothing)
        End Sub
        
        ''' <summary>
        ''' Caches its own completion delegate, separate from the other operations, so replies are
        ''' never routed to another operation's event.
        ''' </summary>
        Public Overloads Sub LoginEmpowerAsync(ByVal HostName As String, ByVal LocalIP As String, ByVal ID As String, ByVal YY As String, ByVal userState As Object)
            If (Me.LoginEmpowerOperationCompleted Is Nothing) Then
                Me.LoginEmpowerOperationCompleted = AddressOf Me.OnLoginEmpowerOperationCompleted
            End If
            Me.InvokeAsync("LoginEmpower", New Object() {HostName, LocalIP, ID, YY}, Me.LoginEmpowerOperationCompleted, userState)
        End Sub
        
        Private Sub OnLoginEmpowerOperationCompleted(ByVal arg As Object)
            If (Not (Me.LoginEmpowerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises LoginEmpowerCompleted with the reply, error, cancellation flag and user
                ' state from the finished call.
                RaiseEvent LoginEmpowerCompleted(Me, New LoginEmpowerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes only ID and YY; it is a separate action from SampleTable_Delete even though both
        ''' send an ID.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/LoginEmpower_Delete", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LoginEmpower_Delete(ByVal ID As String, ByVal YY As String) As String
            ' ID comes first and YY second, as in the parameter list.
            Dim results() As Object = Me.Invoke("LoginEmpower_Delete", New Object() {ID, YY})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub LoginEmpower_DeleteAsync(ByVal ID As String, ByVal YY As String)
            Me.LoginEmpower_DeleteAsync(ID, YY, Nothing)
        End Sub
        
        ''' <summary>
        ''' Passing a distinct userState for each call lets handlers of LoginEmpower_DeleteCompleted
        ''' tell overlapping deletions apart.
        ''' </summary>
        Public Overloads Sub LoginEmpower_DeleteAsync(ByVal ID As String, ByVal YY As String, ByVal userState As Object)
            If (Me.LoginEmpower_DeleteOperationCompleted Is Nothing) Then
                Me.LoginEmpower_DeleteOperationCompleted = AddressOf Me.OnLoginEmpower_DeleteOperationCompleted
            End If
            Me.InvokeAsync("LoginEmpower_Delete", New Object() {ID, YY}, Me.LoginEmpower_DeleteOperationCompleted, userState)
        End Sub
        
        Private Sub OnLoginEmpower_DeleteOperationCompleted(ByVal arg As Object)
            If (Not (Me.LoginEmpower_DeleteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LoginEmpower_DeleteCompleted(Me, New LoginEmpower_DeleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns one string for the single YY argument, with the same shape as
        ''' SampleTable_LoadList but sent under a different action.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/LoginEmpower_LoadList", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LoginEmpower_LoadList(ByVal YY As String) As String
            Dim results() As Object = Me.Invoke("LoginEmpower_LoadList", New Object() {YY})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub LoginEmpower_LoadListAsync(ByVal YY As String)
            Me.LoginEmpower_LoadListAsync(YY, Nothing)
        End Sub
        
        Public Overloads Sub LoginEmpower_LoadListAsync(ByVal YY As String, ByVal userState As Object)
            If (Me.LoginEmpower_LoadListOperationCompleted Is Nothing) Then
                Me.LoginEmpower_LoadListOperationCompleted = AddressOf Me.OnLoginEmpower_LoadListOperationCompleted
            End If
            ' Nothing is returned here; the string arrives later in
            ' LoginEmpower_LoadListCompletedEventArgs.
            Me.InvokeAsync("LoginEmpower_LoadList", New Object() {YY}, Me.LoginEmpower_LoadListOperationCompleted, userState)
        End Sub
        
        Private Sub OnLoginEmpower_LoadListOperationCompleted(ByVal arg As Object)
            If (Not (Me.LoginEmpower_LoadListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LoginEmpower_LoadListCompleted(Me, New LoginEmpower_LoadListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends four values: ID, emDepartment, emUserName and YY.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/LoginEmpower_Empower_ON", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LoginEmpower_Empower_ON(ByVal ID As String, ByVal emDepartment As String, ByVal emUserName As String, ByVal YY As String) As String
            ' The serializer pairs values with parameters by position, so the array keeps the
            ' order ID, emDepartment, emUserName, YY.
            Dim results() As Object = Me.Invoke("LoginEmpower_Empower_ON", New Object() {ID, emDepartment, emUserName, YY})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub LoginEmpower_Empower_ONAsync(ByVal ID As String, ByVal emDepartment As String, ByVal emUserName As String, ByVal YY As String)
            Me.LoginEmpower_Empower_ONAsync(ID, emDepartment, emUserName, YY, Nothing)
        End Sub
        
        Public Overloads Sub LoginEmpower_Empower_ONAsync(ByVal ID As String, ByVal emDepartment As String, ByVal emUserName As String, ByVal YY As String, ByVal userState As Object)
            If (Me.LoginEmpower_Empower_ONOperationCompleted Is Nothing) Then
                Me.LoginEmpower_Empower_ONOperationCompleted = AddressOf Me.OnLoginEmpower_Empower_ONOperationCompleted
            End If
            ' Shares no state with LoginEmpower_Empower_OFFAsync; each has its own cached delegate
            ' and its own Completed event.
            Me.InvokeAsync("LoginEmpower_Empower_ON", New Object() {ID, emDepartment, emUserName, YY}, Me.LoginEmpower_Empower_ONOperationCompleted, userState)
        End Sub
        
        Private Sub OnLoginEmpower_Empower_ONOperationCompleted(ByVal arg As Object)
            If (Not (Me.LoginEmpower_Empower_ONCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LoginEmpower_Empower_ONCompleted(Me, New LoginEmpower_Empower_ONCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes only ID and YY, unlike LoginEmpower_Empower_ON, which also sends emDepartment and
        ''' emUserName.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/LoginEmpower_Empower_OFF", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LoginEmpower_Empower_OFF(ByVal ID As String, ByVal YY As String) As String
            ' The array holds ID and YY, matching this operation's two parameters.
            Dim results() As Object = Me.Invoke("LoginEmpower_Empower_OFF", New Object() {ID, YY})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub LoginEmpower_Empower_OFFAsync(ByVal ID As String, ByVal YY As String)
            Me.LoginEmpower_Empower_OFFAsync(ID, YY, Nothing)
        End Sub
        
        Public Overloads Sub LoginEmpower_Empower_OFFAsync(ByVal ID As String, ByVal YY As String, ByVal userState As Object)
            If (Me.LoginEmpower_Empower_OFFOperationCompleted Is Nothing) Then
                Me.LoginEmpower_Empower_OFFOperationCompleted = AddressOf Me.OnLoginEmpower_Empower_OFFOperationCompleted
            End If
            ' The reply string reaches handlers of LoginEmpower_Empower_OFFCompleted.
            Me.InvokeAsync("LoginEmpower_Empower_OFF", New Object() {ID, YY}, Me.LoginEmpower_Empower_OFFOperationCompleted, userState)
        End Sub
        
        Private Sub OnLoginEmpower_Empower_OFFOperationCompleted(ByVal arg As Object)
            If (Not (Me.LoginEmpower_Empower_OFFCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LoginEmpower_Empower_OFFCompleted(Me, New LoginEmpower_Empower_OFFCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns one string for the YY argument, which is sent as the only request element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/Get_PeriodList", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_PeriodList(ByVal YY As String) As String
            Dim results() As Object = Me.Invoke("Get_PeriodList", New Object() {YY})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub Get_PeriodListAsync(ByVal YY As String)
            Me.Get_PeriodListAsync(YY, Nothing)
        End Sub
        
        Public Overloads Sub Get_PeriodListAsync(ByVal YY As String, ByVal userState As Object)
            If (Me.Get_PeriodListOperationCompleted Is Nothing) Then
                Me.Get_PeriodListOperationCompleted = AddressOf Me.OnGet_PeriodListOperationCompleted
            End If
            ' Starts the period-list request without blocking; the result arrives through
            ' Get_PeriodListCompleted.
            Me.InvokeAsync("Get_PeriodList", New Object() {YY}, Me.Get_PeriodListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGet_PeriodListOperationCompleted(ByVal arg As Object)
            If (Not (Me.Get_PeriodListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Get_PeriodListCompleted(Me, New Get_PeriodListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Get_PeriodListA is a separate remote operation with its own SOAPAction, delegate and
        ''' event, even though its signature is the same as Get_PeriodList.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/Get_PeriodListA", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_PeriodListA(ByVal YY As String) As String
            ' Because the name string is Get_PeriodListA, Invoke uses this method's own attribute,
            ' so the request goes to the Get_PeriodListA action and not to Get_PeriodList.
            Dim results() As Object = Me.Invoke("Get_PeriodListA", New Object() {YY})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub Get_PeriodListAAsync(ByVal YY As String)
            Me.Get_PeriodListAAsync(YY, Nothing)
        End Sub
        
        Public Overloads Sub Get_PeriodListAAsync(ByVal YY As String, ByVal userState As Object)
            If (Me.Get_PeriodListAOperationCompleted Is Nothing) Then
                Me.Get_PeriodListAOperationCompleted = AddressOf Me.OnGet_PeriodListAOperationCompleted
            End If
            Me.InvokeAsync("Get_PeriodListA", New Object() {YY}, Me.Get_PeriodListAOperationCompleted, userState)
        End Sub
        
        Private Sub OnGet_PeriodListAOperationCompleted(ByVal arg As Object)
            If (Not (Me.Get_PeriodListACompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Get_PeriodListACompleted(Me, New Get_PeriodListACompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends nine string arguments and receives a byte array decoded from base64. If this
        ''' parameter list and the array below ever disagree, values are sent under the wrong
        ''' element names.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/SingleDataWithMultipleUnits", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SingleDataWithMultipleUnits(ByVal Department As String, ByVal Report As String, ByVal Cell As String, ByVal Period As String, ByVal CurentDataTable As String, ByVal CurentDepartmentTable As String, ByVal Y As String, ByVal M As String, ByVal YY As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' Keep the array in the order Department, Report, Cell, Period, CurentDataTable,
            ' CurentDepartmentTable, Y, M, YY, which is exactly the declared parameter order.
            Dim results() As Object = Me.Invoke("SingleDataWithMultipleUnits", New Object() {Department, Report, Cell, Period, CurentDataTable, CurentDepartmentTable, Y, M, YY})
            ' The bytes are returned exactly as decoded, and this method does not interpret them.
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub SingleDataWithMultipleUnitsAsync(ByVal Department As String, ByVal Report As String, ByVal Cell As String, ByVal Period As String, ByVal CurentDataTable As String, ByVal CurentDepartmentTable As String, ByVal Y As String, ByVal M As String, ByVal YY As String)
            ' Forwards all nine arguments unchanged and adds Nothing as user state.
            Me.SingleDataWithMultipleUnitsAsync(Department, Report, Cell, Period, CurentDataTable, CurentDepartmentTable, Y, M, YY, Nothing)
        End Sub
        
        Public Overloads Sub SingleDataWithMultipleUnitsAsync(ByVal Department As String, ByVal Report As String, ByVal Cell As String, ByVal Period As String, ByVal CurentDataTable As String, ByVal CurentDepartmentTable As String, ByVal Y As String, ByVal M As String, ByVal YY As String, ByVal userState As Object)
            If (Me.SingleDataWithMultipleUnitsOperationCompleted Is Nothing) Then
                Me.SingleDataWithMultipleUnitsOperationCompleted = AddressOf Me.OnSingleDataWithMultipleUnitsOperationCompleted
            End If
            ' The same nine-element array as the blocking call is passed along with the cached
            ' delegate and the caller's userState.
            Me.InvokeAsync("SingleDataWithMultipleUnits", New Object() {Department, Report, Cell, Period, CurentDataTable, CurentDepartmentTable, Y, M, YY}, Me.SingleDataWithMultipleUnitsOperationCompleted, userState)
        End Sub
        
        Private Sub OnSingleDataWithMultipleUnitsOperationCompleted(ByVal arg As Object)
            If (Not (Me.SingleDataWithMultipleUnitsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The decoded byte array reaches handlers through
                ' SingleDataWithMultipleUnitsCompletedEventArgs.
                RaiseEvent SingleDataWithMultipleUnitsCompleted(Me, New SingleDataWithMultipleUnitsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Has the same nine parameters and byte-array reply as SingleDataWithMultipleUnits; only
        ''' the action and operation name differ, and they decide which remote operation runs.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/MultipleDataWithSingleUnits", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MultipleDataWithSingleUnits(ByVal Department As String, ByVal Report As String, ByVal Cell As String, ByVal Period As String, ByVal CurentDataTable As String, ByVal CurentDepartmentTable As String, ByVal Y As String, ByVal M As String, ByVal YY As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' The name string must read MultipleDataWithSingleUnits; reusing the other query's
            ' name would make Invoke read that method's attributes and call the other action.
            Dim results() As Object = Me.Invoke("MultipleDataWithSingleUnits", New Object() {Department, Report, Cell, Period, CurentDataTable, CurentDepartmentTable, Y, M, YY})
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub MultipleDataWithSingleUnitsAsync(ByVal Department As String, ByVal Report As String, ByVal Cell As String, ByVal Period As String, ByVal CurentDataTable As String, ByVal CurentDepartmentTable As String, ByVal Y As String, ByVal M As String, ByVal YY As String)
            Me.MultipleDataWithSingleUnitsAsync(Department, Report, Cell, Period, CurentDataTable, CurentDepartmentTable, Y, M, YY, Nothing)
        End Sub
        
        Public Overloads Sub MultipleDataWithSingleUnitsAsync(ByVal Department As String, ByVal Report As String, ByVal Cell As String, ByVal Period As String, ByVal CurentDataTable As String, ByVal CurentDepartmentTable As String, ByVal Y As String, ByVal M As String, ByVal YY As String, ByVal userState As Object)
            If (Me.MultipleDataWithSingleUnitsOperationCompleted Is Nothing) Then
                Me.MultipleDataWithSingleUnitsOperationCompleted = AddressOf Me.OnMultipleDataWithSingleUnitsOperationCompleted
            End If
            ' Uses its own cached delegate, so completions of the two data queries never cross
            ' events.
            Me.InvokeAsync("MultipleDataWithSingleUnits", New Object() {Department, Report, Cell, Period, CurentDataTable, CurentDepartmentTable, Y, M, YY}, Me.MultipleDataWithSingleUnitsOperationCompleted, userState)
        End Sub
        
        Private Sub OnMultipleDataWithSingleUnitsOperationCompleted(ByVal arg As Object)
            If (Not (Me.MultipleDataWithSingleUnitsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MultipleDataWithSingleUnitsCompleted(Me, New MultipleDataWithSingleUnitsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends six values: UserID, UserName, HostName, PrivateIP, HostSoftVer and YY.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/LogIn", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LogIn(ByVal UserID As String, ByVal UserName As String, ByVal HostName As String, ByVal PrivateIP As String, ByVal HostSoftVer As String, ByVal YY As String) As String
            ' The array order matches the six parameters, because the serializer maps values to
            ' parameters by position.
            Dim results() As Object = Me.Invoke("LogIn", New Object() {UserID, UserName, HostName, PrivateIP, HostSoftVer, YY})
            ' The reply string is returned unchanged, and any login outcome coded in it is for the
            ' caller to check.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub LogInAsync(ByVal UserID As String, ByVal UserName As String, ByVal HostName As String, ByVal PrivateIP As String, ByVal HostSoftVer As String, ByVal YY As String)
            Me.LogInAsync(UserID, UserName, HostName, PrivateIP, HostSoftVer, YY, Nothing)
        End Sub
        
        Public Overloads Sub LogInAsync(ByVal UserID As String, ByVal UserName As String, ByVal HostName As String, ByVal PrivateIP As String, ByVal HostSoftVer As String, ByVal YY As String, ByVal userState As Object)
            If (Me.LogInOperationCompleted Is Nothing) Then
                Me.LogInOperationCompleted = AddressOf Me.OnLogInOperationCompleted
            End If
            ' Starts the login without blocking; its reply is delivered through LogInCompleted.
            Me.InvokeAsync("LogIn", New Object() {UserID, UserName, HostName, PrivateIP, HostSoftVer, YY}, Me.LogInOperationCompleted, userState)
        End Sub
        
        Private Sub OnLogInOperationCompleted(ByVal arg As Object)
            If (Not (Me.LogInCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises LogInCompleted with the reply, error, cancellation flag and user state of
                ' the finished call.
                RaiseEvent LogInCompleted(Me, New LogInCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends UserID and YY under the LogOut action and returns the reply string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/LogOut", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LogOut(ByVal UserID As String, ByVal YY As String) As String
            ' UserID comes first and YY second, matching the parameters.
            Dim results() As Object = Me.Invoke("LogOut", New Object() {UserID, YY})
            ' Returns the service's reply string as it stands.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as user state.
        ''' </summary>
        Public Overloads Sub LogOutAsync(ByVal UserID As String, ByVal YY As String)
            Me.LogOutAsync(UserID, YY, Nothing)
        End Sub
        
        Public Overloads Sub LogOutAsync(ByVal UserID As String, ByVal YY As String, ByVal userState As Object)
            ' Caches the LogOut completion delegate on first use, in the same way as the other
            ' operations.
            If (Me.LogOutOperationCompleted Is Nothing) Then
                Me.LogOutOperationCompleted = AddressOf Me.OnLogOutOperationCompleted
            End If
            ' Returns immediately; the cached delegate receives the InvokeCompletedEventArgs once
            ' the reply arrives, the call fails or it is cancelled.
            Me.InvokeAsync("LogOut", New Object() {UserID, YY}, Me.LogOutOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
