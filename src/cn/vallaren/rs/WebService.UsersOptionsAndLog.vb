Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace cn.vallaren.rs
    
    Partial Public Class WebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The argument array is matched by position to the parameters of the method this class
        ''' declares under the name "Get_ALCX". That method's SOAP attribute, not this overload,
        ''' sets the action and element names, so the order and count here must stay in step with
        ''' its signature.
        ''' </summary>
        Public Overloads Sub Get_ALCXAsync(ByVal DW As String, ByVal sBiao As String, ByVal Col1 As String, ByVal Col2 As String, ByVal Color1 As String, ByVal Color2 As String, ByVal sYear As String, ByVal sMonth As String, ByVal CurentDataTable As String, ByVal CurentDepartmentTable As String, ByVal YY As String, ByVal userState As Object)
            ' The callback delegate is created on the first async call and reused for every later
            ' call of this operation. Two threads racing here would only store equivalent
            ' delegates.
            If (Me.Get_ALCXOperationCompleted Is Nothing) Then
                ' AddressOf binds the handler to this proxy instance, so the completion event is
                ' raised by the same WebService object that started the call.
                Me.Get_ALCXOperationCompleted = AddressOf Me.OnGet_ALCXOperationCompleted
            End If
            ' InvokeAsync returns at once, and the result comes back through the callback. The
            ' completion is posted to the synchronization context current at this call, so a call
            ' started on the Excel or Windows Forms UI thread completes on that thread. A non-null
            ' userState must not be shared by two pending calls, and it is the key CancelAsync
            ' uses to find this call.
            Me.InvokeAsync("Get_ALCX", New Object() {DW, sBiao, Col1, Col2, Color1, Color2, sYear, sMonth, CurentDataTable, CurentDepartmentTable, YY}, Me.Get_ALCXOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The protocol always passes an InvokeCompletedEventArgs to this callback, so the cast
        ''' cannot fail for calls started by Get_ALCXAsync.
        ''' </summary>
        Private Sub OnGet_ALCXOperationCompleted(ByVal arg As Object)
            ' Get_ALCXCompletedEvent is the backing field VB creates for the Get_ALCXCompleted
            ' event. When nothing is subscribed, the result and any error are dropped without
            ' notice.
            If (Not (Me.Get_ALCXCompletedEvent) Is Nothing) Then
                ' invokeArgs.Results holds the return value at index 0, as in the synchronous
                ' methods. This callback does not unpack it and hands the whole array on.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Service faults and transport failures arrive in invokeArgs.Error and are never
                ' thrown here. Cancelled is set when the call was stopped through CancelAsync.
                ' Subscribers must check both before using the result.
                RaiseEvent Get_ALCXCompleted(Me, New Get_ALCXCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/Get_UserList", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_UserList(ByVal IncludingDisabling As Integer, ByVal YY As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' Invoke blocks the calling thread until the reply arrives or the Timeout property
            ' expires. A SOAP fault is raised as SoapException and a connection failure as
            ' WebException. Called from the Excel UI thread, Excel stops responding until then.
            Dim results() As Object = Me.Invoke("Get_UserList", New Object() {IncludingDisabling, YY})
            ' With no out or ByRef parameters, results holds only the return value, at index 0.
            ' The base64Binary element is decoded back into bytes by the serializer.
            Return CType(results(0),Byte())
        End Function
        
        ''' <summary>
        ''' No userState is passed, so a handler cannot tell this call apart from other pending
        ''' Get_UserList calls.
        ''' </summary>
        Public Overloads Sub Get_UserListAsync(ByVal IncludingDisabling As Integer, ByVal YY As String)
            ' Forwards with Nothing as the state, so a Get_UserListCompleted handler sees
            ' UserState as Nothing for every call started through this overload.
            Me.Get_UserListAsync(IncludingDisabling, YY, Nothing)
        End Sub
        
        ''' <summary>
        ''' All Get_UserList async calls share one completion event. A handler that serves several
        ''' callers must tell them apart by userState.
        ''' </summary>
        Public Overloads Sub Get_UserListAsync(ByVal IncludingDisabling As Integer, ByVal YY As String, ByVal userState As Object)
            ' The field belongs to each proxy instance, so two WebService objects each build their
            ' own callback. The check only saves rebuilding it on later calls of the same object.
            If (Me.Get_UserListOperationCompleted Is Nothing) Then
                Me.Get_UserListOperationCompleted = AddressOf Me.OnGet_UserListOperationCompleted
            End If
            ' IncludingDisabling is sent as an xsd:int element, so the service sees the number
            ' itself, not text.
            Me.InvokeAsync("Get_UserList", New Object() {IncludingDisabling, YY}, Me.Get_UserListOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once per finished Get_UserList call, on the context InvokeAsync captured. It only
        ''' forwards the outcome and never retries or inspects the bytes.
        ''' </summary>
        Private Sub OnGet_UserListOperationCompleted(ByVal arg As Object)
            ' Testing the hidden event field tells whether any handler is attached. RaiseEvent
            ' would do nothing with none attached, and this check also skips building the args
            ' object.
            If (Not (Me.Get_UserListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The byte array inside Results is the same decoded payload the synchronous
                ' Get_UserList would return, because both paths use the metadata of that method.
                RaiseEvent Get_UserListCompleted(Me, New Get_UserListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Three elements go out in the order UserID, Disable, YY inside a User_Disable wrapper.
        ''' The client puts no range on Disable, so any Int32 value is sent as is.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/User_Disable", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_Disable(ByVal UserID As String, ByVal Disable As Integer, ByVal YY As String) As String
            ' The Integer Disable travels as xsd:int. The string reply is returned unchanged, and
            ' its meaning is decided by the service.
            Dim results() As Object = Me.Invoke("User_Disable", New Object() {UserID, Disable, YY})
            ' A missing or nil result element leaves results(0) as Nothing, and CType passes that
            ' through as a Nothing string instead of raising.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub User_DisableAsync(ByVal UserID As String, ByVal Disable As Integer, ByVal YY As String)
            ' Forwards with Nothing as userState, like the other short async overloads in this
            ' class.
            Me.User_DisableAsync(UserID, Disable, YY, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same sequence as Get_UserListAsync: the callback is bound once, then InvokeAsync returns
        ''' at once and the outcome arrives through User_DisableCompleted.
        ''' </summary>
        Public Overloads Sub User_DisableAsync(ByVal UserID As String, ByVal Disable As Integer, ByVal YY As String, ByVal userState As Object)
            If (Me.User_DisableOperationCompleted Is Nothing) Then
                Me.User_DisableOperationCompleted = AddressOf Me.OnUser_DisableOperationCompleted
            End If
            ' This array must mirror the one in User_Disable. InvokeAsync matches values to
            ' elements by position through the User_Disable metadata, so editing one array and not
            ' the other misplaces values.
            Me.InvokeAsync("User_Disable", New Object() {UserID, Disable, YY}, Me.User_DisableOperationCompleted, userState)
        End Sub
        
        Private Sub OnUser_DisableOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the reply to a User_Disable call started here is lost.
            If (Not (Me.User_DisableCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are passed on as they arrive, so a handler must test them
                ' before reading the reply string.
                RaiseEvent User_DisableCompleted(Me, New User_DisableCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' VerifyPass sends YY alone. Every operation in this class ends with a YY string and none
        ''' of these methods stores it, so the caller must supply it again on each call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/VerifyPass", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function VerifyPass(ByVal YY As String) As String
            ' The one-element array maps to the single YY element of the VerifyPass wrapper.
            Dim results() As Object = Me.Invoke("VerifyPass", New Object() {YY})
            ' The reply string is returned as received. Reading it as success or failure is left
            ' to the caller.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub VerifyPassAsync(ByVal YY As String)
            ' Forwards with Nothing as userState, so the handler cannot link the result to a
            ' particular request.
            Me.VerifyPassAsync(YY, Nothing)
        End Sub
        
        Public Overloads Sub VerifyPassAsync(ByVal YY As String, ByVal userState As Object)
            If (Me.VerifyPassOperationCompleted Is Nothing) Then
                Me.VerifyPassOperationCompleted = AddressOf Me.OnVerifyPassOperationCompleted
            End If
            ' Both async overloads end here, so this line holds the only VerifyPassAsync request
            ' path.
            Me.InvokeAsync("VerifyPass", New Object() {YY}, Me.VerifyPassOperationCompleted, userState)
        End Sub
        
        Private Sub OnVerifyPassOperationCompleted(ByVal arg As Object)
            ' When VerifyPassCompleted has no subscriber, this callback finishes without effect.
            If (Not (Me.VerifyPassCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancelled and Error come straight from the protocol and are copied without
                ' change.
                RaiseEvent VerifyPassCompleted(Me, New VerifyPassCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' GetDW sends UserID, sProperty and YY as three string elements, in that order, under a
        ''' GetDW wrapper in the service namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/GetDW", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDW(ByVal UserID As String, ByVal sProperty As String, ByVal YY As String) As String
            ' UserID and sProperty are sent under these exact element names. SetDW uses the same
            ' names for the same values.
            Dim results() As Object = Me.Invoke("GetDW", New Object() {UserID, sProperty, YY})
            ' An empty reply element gives an empty string, and a missing one gives Nothing, so
            ' callers must handle both.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetDWAsync(ByVal UserID As String, ByVal sProperty As String, ByVal YY As String)
            ' Forwards with Nothing as the state to the four-argument overload.
            Me.GetDWAsync(UserID, sProperty, YY, Nothing)
        End Sub
        
        Public Overloads Sub GetDWAsync(ByVal UserID As String, ByVal sProperty As String, ByVal YY As String, ByVal userState As Object)
            ' Bound on the first GetDWAsync call and reused after it.
            If (Me.GetDWOperationCompleted Is Nothing) Then
                Me.GetDWOperationCompleted = AddressOf Me.OnGetDWOperationCompleted
            End If
            ' The order UserID, sProperty, YY must match GetDW, whose signature and attribute
            ' drive serialization.
            Me.InvokeAsync("GetDW", New Object() {UserID, sProperty, YY}, Me.GetDWOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDWOperationCompleted(ByVal arg As Object)
            ' Skips raising when GetDWCompleted has no handler.
            If (Not (Me.GetDWCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The args object carries the result array, any error, the cancel flag and the
                ' caller's state.
                RaiseEvent GetDWCompleted(Me, New GetDWCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' GetDWName sends five strings in the order ID, Y, M, CurentDepartmentTable, YY. The
        ''' parameter names, spelling included, become the element names the service reads.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/GetDWName", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDWName(ByVal ID As String, ByVal Y As String, ByVal M As String, ByVal CurentDepartmentTable As String, ByVal YY As String) As String
            ' Y and M are strings here, so the service does any number parsing and range checking
            ' of the year and month.
            Dim results() As Object = Me.Invoke("GetDWName", New Object() {ID, Y, M, CurentDepartmentTable, YY})
            ' The name string is returned unchanged, and a missing element yields Nothing.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetDWNameAsync(ByVal ID As String, ByVal Y As String, ByVal M As String, ByVal CurentDepartmentTable As String, ByVal YY As String)
            ' Forwards with Nothing as userState.
            Me.GetDWNameAsync(ID, Y, M, CurentDepartmentTable, YY, Nothing)
        End Sub
        
        Public Overloads Sub GetDWNameAsync(ByVal ID As String, ByVal Y As String, ByVal M As String, ByVal CurentDepartmentTable As String, ByVal YY As String, ByVal userState As Object)
            ' Same lazy binding as the other operations in this class.
            If (Me.GetDWNameOperationCompleted Is Nothing) Then
                Me.GetDWNameOperationCompleted = AddressOf Me.OnGetDWNameOperationCompleted
            End If
            ' The five values keep the GetDWName order. Swapping Y and M here would swap them on
            ' the wire with no error on the client.
            Me.InvokeAsync("GetDWName", New Object() {ID, Y, M, CurentDepartmentTable, YY}, Me.GetDWNameOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDWNameOperationCompleted(ByVal arg As Object)
            ' With no subscriber to GetDWNameCompleted, the reply is dropped.
            If (Not (Me.GetDWNameCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers should test Error and Cancelled before reading the result.
                RaiseEvent GetDWNameCompleted(Me, New GetDWNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' GetRQ sends only YY and takes no other input.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/GetRQ", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRQ(ByVal YY As String) As String
            ' A single element, YY, goes inside the GetRQ wrapper.
            Dim results() As Object = Me.Invoke("GetRQ", New Object() {YY})
            ' The reply string is returned as received.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetRQAsync(ByVal YY As String)
            ' Forwards with Nothing as userState.
            Me.GetRQAsync(YY, Nothing)
        End Sub
        
        Public Overloads Sub GetRQAsync(ByVal YY As String, ByVal userState As Object)
            ' Bound once for each proxy instance.
            If (Me.GetRQOperationCompleted Is Nothing) Then
                Me.GetRQOperationCompleted = AddressOf Me.OnGetRQOperationCompleted
            End If
            ' InvokeAsync returns at once, and the result arrives through GetRQCompleted.
            Me.InvokeAsync("GetRQ", New Object() {YY}, Me.GetRQOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetRQOperationCompleted(ByVal arg As Object)
            ' Skips raising when no handler is attached.
            If (Not (Me.GetRQCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four protocol values are passed on without change.
                RaiseEvent GetRQCompleted(Me, New GetRQCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' SetDW sends four strings: UserID, sProperty, sDepartment and YY. Its first two elements
        ''' share their names and order with GetDW.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/SetDW", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetDW(ByVal UserID As String, ByVal sProperty As String, ByVal sDepartment As String, ByVal YY As String) As String
            ' sDepartment is added after UserID and sProperty. The order in the array must match
            ' the declared order, or the values land in the wrong elements.
            Dim results() As Object = Me.Invoke("SetDW", New Object() {UserID, sProperty, sDepartment, YY})
            ' The service's reply string is returned as received, with no check of its content
            ' here.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SetDWAsync(ByVal UserID As String, ByVal sProperty As String, ByVal sDepartment As String, ByVal YY As String)
            ' Forwards with Nothing as the state to the five-argument overload.
            Me.SetDWAsync(UserID, sProperty, sDepartment, YY, Nothing)
        End Sub
        
        Public Overloads Sub SetDWAsync(ByVal UserID As String, ByVal sProperty As String, ByVal sDepartment As String, ByVal YY As String, ByVal userState As Object)
            ' Same lazy binding as GetDWAsync, but this field is separate, so the two operations
            ' never share a callback.
            If (Me.SetDWOperationCompleted Is Nothing) Then
                Me.SetDWOperationCompleted = AddressOf Me.OnSetDWOperationCompleted
            End If
            ' The four values keep the SetDW order. Placing sDepartment before sProperty would
            ' store the values under swapped elements.
            Me.InvokeAsync("SetDW", New Object() {UserID, sProperty, sDepartment, YY}, Me.SetDWOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetDWOperationCompleted(ByVal arg As Object)
            ' With no SetDWCompleted handler, the outcome of the call is lost.
            If (Not (Me.SetDWCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error is set on a fault or a transport failure. Subscribers must check it before
                ' trusting the reply.
                RaiseEvent SetDWCompleted(Me, New SetDWCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' SetOption sends elements named a, b and YY. Because names come from parameters, renaming
        ''' a or b changes what the service receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/SetOption", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetOption(ByVal a As String, ByVal b As String, ByVal YY As String) As String
            ' Three elements go out in the order a, b, YY.
            Dim results() As Object = Me.Invoke("SetOption", New Object() {a, b, YY})
            ' The reply string is returned unchanged.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SetOptionAsync(ByVal a As String, ByVal b As String, ByVal YY As String)
            ' Forwards with Nothing as userState.
            Me.SetOptionAsync(a, b, YY, Nothing)
        End Sub
        
        Public Overloads Sub SetOptionAsync(ByVal a As String, ByVal b As String, ByVal YY As String, ByVal userState As Object)
            ' Bound on the first call of this proxy instance.
            If (Me.SetOptionOperationCompleted Is Nothing) Then
                Me.SetOptionOperationCompleted = AddressOf Me.OnSetOptionOperationCompleted
            End If
            ' The order a, b, YY must match SetOption.
            Me.InvokeAsync("SetOption", New Object() {a, b, YY}, Me.SetOptionOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetOptionOperationCompleted(ByVal arg As Object)
            ' Skips raising when SetOptionCompleted has no subscriber.
            If (Not (Me.SetOptionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The protocol's results, error, cancel flag and state are passed through.
                RaiseEvent SetOptionCompleted(Me, New SetOptionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' GetOption sends elements named a and YY under a GetOption wrapper.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/GetOption", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetOption(ByVal a As String, ByVal YY As String) As String
            ' GetOption sends only a and YY. A value stored through SetOption under the same a is
            ' what the service can look up.
            Dim results() As Object = Me.Invoke("GetOption", New Object() {a, YY})
            ' Returns the option text as received. A missing element gives Nothing, not an empty
            ' string.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetOptionAsync(ByVal a As String, ByVal YY As String)
            ' Forwards with Nothing as userState.
            Me.GetOptionAsync(a, YY, Nothing)
        End Sub
        
        Public Overloads Sub GetOptionAsync(ByVal a As String, ByVal YY As String, ByVal userState As Object)
            ' Same lazy binding as SetOptionAsync, through its own field.
            If (Me.GetOptionOperationCompleted Is Nothing) Then
                Me.GetOptionOperationCompleted = AddressOf Me.OnGetOptionOperationCompleted
            End If
            ' The two values keep the GetOption order.
            Me.InvokeAsync("GetOption", New Object() {a, YY}, Me.GetOptionOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetOptionOperationCompleted(ByVal arg As Object)
            ' With no GetOptionCompleted handler, the reply is dropped.
            If (Not (Me.GetOptionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers read the option from the args only after checking Error and Cancelled.
                RaiseEvent GetOptionCompleted(Me, New GetOptionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Str1 is base64-encoded inside the envelope, so every 3 bytes become 4 characters. A 3 MB
        ''' table therefore sends about 4 MB, and the whole array is held in memory while the
        ''' request is built.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/Save_TableData", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Save_TableData(ByVal sDepartment As String, ByVal sYear As String, ByVal sMonth As String, ByVal BB As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal Str1() As Byte, ByVal sbs As String, ByVal YY As String) As String
            ' Seven values go out in this order: sDepartment, sYear, sMonth, BB, Str1, sbs, YY.
            ' Inserting or reordering a parameter shifts every later element.
            Dim results() As Object = Me.Invoke("Save_TableData", New Object() {sDepartment, sYear, sMonth, BB, Str1, sbs, YY})
            ' The reply string is returned unchanged. A Nothing Str1 sends an empty or nil element
            ' rather than failing here, and what that means is decided by the service.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Str1 has no XmlElement attribute on this overload, yet it still travels as base64,
        ''' because serialization follows the attributed Save_TableData method.
        ''' </summary>
        Public Overloads Sub Save_TableDataAsync(ByVal sDepartment As String, ByVal sYear As String, ByVal sMonth As String, ByVal BB As String, ByVal Str1() As Byte, ByVal sbs As String, ByVal YY As String)
            ' Forwards with Nothing as userState, so overlapping saves cannot be told apart in
            ' Save_TableDataCompleted.
            Me.Save_TableDataAsync(sDepartment, sYear, sMonth, BB, Str1, sbs, YY, Nothing)
        End Sub
        
        Public Overloads Sub Save_TableDataAsync(ByVal sDepartment As String, ByVal sYear As String, ByVal sMonth As String, ByVal BB As String, ByVal Str1() As Byte, ByVal sbs As String, ByVal YY As String, ByVal userState As Object)
            ' Bound once for each proxy instance.
            If (Me.Save_TableDataOperationCompleted Is Nothing) Then
                Me.Save_TableDataOperationCompleted = AddressOf Me.OnSave_TableDataOperationCompleted
            End If
            ' Str1 takes the fifth slot here, as in Save_TableData, so it is encoded as base64 by
            ' the same element definition.
            Me.InvokeAsync("Save_TableData", New Object() {sDepartment, sYear, sMonth, BB, Str1, sbs, YY}, Me.Save_TableDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnSave_TableDataOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the outcome of a save started here is not reported anywhere.
            If (Not (Me.Save_TableDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error carries a fault or a transport failure of the upload. The caller sees no
                ' exception from the async path.
                RaiseEvent Save_TableDataCompleted(Me, New Save_TableDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' TableDataBackup sends three strings in the order sYear, sMonth, YY, with no numeric
        ''' check on the client.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/TableDataBackup", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TableDataBackup(ByVal sYear As String, ByVal sMonth As String, ByVal YY As String) As String
            ' sYear and sMonth go as text, so a value such as "3" or "03" is passed exactly as
            ' written and interpreted by the service.
            Dim results() As Object = Me.Invoke("TableDataBackup", New Object() {sYear, sMonth, YY})
            ' The service's reply string is returned as received.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub TableDataBackupAsync(ByVal sYear As String, ByVal sMonth As String, ByVal YY As String)
            ' Forwards with Nothing as userState.
            Me.TableDataBackupAsync(sYear, sMonth, YY, Nothing)
        End Sub
        
        Public Overloads Sub TableDataBackupAsync(ByVal sYear As String, ByVal sMonth As String, ByVal YY As String, ByVal userState As Object)
            ' Same lazy binding as the other operations in this class.
            If (Me.TableDataBackupOperationCompleted Is Nothing) Then
                Me.TableDataBackupOperationCompleted = AddressOf Me.OnTableDataBackupOperationCompleted
            End If
            ' The array order must match TableDataBackup.
            Me.InvokeAsync("TableDataBackup", New Object() {sYear, sMonth, YY}, Me.TableDataBackupOperationCompleted, userState)
        End Sub
        
        Private Sub OnTableDataBackupOperationCompleted(ByVal arg As Object)
            ' Skips raising when TableDataBackupCompleted has no handler.
            If (Not (Me.TableDataBackupCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four protocol values are passed on without change.
                RaiseEvent TableDataBackupCompleted(Me, New TableDataBackupCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Record_Log sends Str and YY as two string elements under a Record_Log wrapper.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/Record_Log", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Record_Log(ByVal Str As String, ByVal YY As String) As String
            ' Str is sent as one string element. Text that is not valid in XML, such as control
            ' characters, makes serialization fail before anything is sent.
            Dim results() As Object = Me.Invoke("Record_Log", New Object() {Str, YY})
            ' The reply string is returned unchanged.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub Record_LogAsync(ByVal Str As String, ByVal YY As String)
            ' Forwards with Nothing as userState.
            Me.Record_LogAsync(Str, YY, Nothing)
        End Sub
        
        Public Overloads Sub Record_LogAsync(ByVal Str As String, ByVal YY As String, ByVal userState As Object)
            ' Bound on the first Record_LogAsync call.
            If (Me.Record_LogOperationCompleted Is Nothing) Then
                Me.Record_LogOperationCompleted = AddressOf Me.OnRecord_LogOperationCompleted
            End If
            ' Because this path does not block, a log entry may still be in flight when the caller
            ' moves on, and a failure shows up only in the completion event.
            Me.InvokeAsync("Record_Log", New Object() {Str, YY}, Me.Record_LogOperationCompleted, userState)
        End Sub
        
        Private Sub OnRecord_LogOperationCompleted(ByVal arg As Object)
            ' With no Record_LogCompleted handler, a failed log call goes unnoticed.
            If (Not (Me.Record_LogCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are passed through for the handler to check.
                RaiseEvent Record_LogCompleted(Me, New Record_LogCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/Record_Load", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Record_Load(ByVal Y1 As String, ByVal M1 As String, ByVal Y2 As String, ByVal M2 As String, ByVal ToDO As String, ByVal UserID As String, ByVal PageSize As String, ByVal PageID As String, ByVal YY As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' PageSize and PageID go as text, so the client parses or range-checks neither.
            Dim results() As Object = Me.Invoke("Record_Load", New Object() {Y1, M1, Y2, M2, ToDO, UserID, PageSize, PageID, YY})
            ' A missing reply element gives Nothing instead of an empty array, so callers must
            ' test for it before reading a length.
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub Record_LoadAsync(ByVal Y1 As String, ByVal M1 As String, ByVal Y2 As String, ByVal M2 As String, ByVal ToDO As String, ByVal UserID As String, ByVal PageSize As String, ByVal PageID As String, ByVal YY As String)
            ' Forwards with Nothing as userState.
            Me.Record_LoadAsync(Y1, M1, Y2, M2, ToDO, UserID, PageSize, PageID, YY, Nothing)
        End Sub
        
        Public Overloads Sub Record_LoadAsync(ByVal Y1 As String, ByVal M1 As String, ByVal Y2 As String, ByVal M2 As String, ByVal ToDO As String, ByVal UserID As String, ByVal PageSize As String, ByVal PageID As String, ByVal YY As String, ByVal userState As Object)
            ' Bound once for each proxy instance.
            If (Me.Record_LoadOperationCompleted Is Nothing) Then
                Me.Record_LoadOperationCompleted = AddressOf Me.OnRecord_LoadOperationCompleted
            End If
            ' Nine values in the Record_Load order. An extra or missing entry shifts every later
            ' element.
            Me.InvokeAsync("Record_Load", New Object() {Y1, M1, Y2, M2, ToDO, UserID, PageSize, PageID, YY}, Me.Record_LoadOperationCompleted, userState)
        End Sub
        
        Private Sub OnRecord_LoadOperationCompleted(ByVal arg As Object)
            ' Skips raising when Record_LoadCompleted has no subscriber.
            If (Not (Me.Record_LoadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The decoded byte array is inside Results, as in the synchronous call.
                RaiseEvent Record_LoadCompleted(Me, New Record_LoadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Record_Pages has the first seven parameters of Record_Load in the same order, then YY,
        ''' with no PageID, and it returns a string instead of bytes.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/Record_Pages", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Record_Pages(ByVal Y1 As String, ByVal M1 As String, ByVal Y2 As String, ByVal M2 As String, ByVal ToDO As String, ByVal UserID As String, ByVal PageSize As String, ByVal YY As String) As String
            ' Eight values go out, and the order must match the signature above.
            Dim results() As Object = Me.Invoke("Record_Pages", New Object() {Y1, M1, Y2, M2, ToDO, UserID, PageSize, YY})
            ' The reply string is returned unchanged, and any number inside it is left to the
            ' caller to parse.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub Record_PagesAsync(ByVal Y1 As String, ByVal M1 As String, ByVal Y2 As String, ByVal M2 As String, ByVal ToDO As String, ByVal UserID As String, ByVal PageSize As String, ByVal YY As String)
            ' Forwards with Nothing as userState.
            Me.Record_PagesAsync(Y1, M1, Y2, M2, ToDO, UserID, PageSize, YY, Nothing)
        End Sub
        
        Public Overloads Sub Record_PagesAsync(ByVal Y1 As String, ByVal M1 As String, ByVal Y2 As String, ByVal M2 As String, ByVal ToDO As String, ByVal UserID As String, ByVal PageSize As String, ByVal YY As String, ByVal userState As Object)
            ' Same lazy binding as Record_LoadAsync, through its own field.
            If (Me.Record_PagesOperationCompleted Is Nothing) Then
                Me.Record_PagesOperationCompleted = AddressOf Me.OnRecord_PagesOperationCompleted
            End If
            ' The array leaves out PageID, unlike Record_LoadAsync.
            Me.InvokeAsync("Record_Pages", New Object() {Y1, M1, Y2, M2, ToDO, UserID, PageSize, YY}, Me.Record_PagesOperationCompleted, userState)
        End Sub
        
        Private Sub OnRecord_PagesOperationCompleted(ByVal arg As Object)
            ' With no Record_PagesCompleted handler, the reply is dropped.
            If (Not (Me.Record_PagesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four protocol values are passed on without change.
                RaiseEvent Record_PagesCompleted(Me, New Record_PagesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Record_Clear sends only YY, so this call carries no filter of its own.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/Record_Clear", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Record_Clear(ByVal YY As String) As String
            ' A single YY element goes inside the Record_Clear wrapper.
            Dim results() As Object = Me.Invoke("Record_Clear", New Object() {YY})
            ' The reply string is returned as received.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub Record_ClearAsync(ByVal YY As String)
            ' Forwards with Nothing as userState.
            Me.Record_ClearAsync(YY, Nothing)
        End Sub
        
        Public Overloads Sub Record_ClearAsync(ByVal YY As String, ByVal userState As Object)
            ' Bound on the first Record_ClearAsync call.
            If (Me.Record_ClearOperationCompleted Is Nothing) Then
                Me.Record_ClearOperationCompleted = AddressOf Me.OnRecord_ClearOperationCompleted
            End If
            ' The call returns at once, and the outcome is known only through
            ' Record_ClearCompleted.
            Me.InvokeAsync("Record_Clear", New Object() {YY}, Me.Record_ClearOperationCompleted, userState)
        End Sub
        
        Private Sub OnRecord_ClearOperationCompleted(ByVal arg As Object)
            ' Skips raising when no handler is attached.
            If (Not (Me.Record_ClearCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers should check Error before assuming the call took effect.
                RaiseEvent Record_ClearCompleted(Me, New Record_ClearCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Record_Other sends only YY, like Record_Clear, but under its own action and wrapper
        ''' element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/Record_Other", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Record_Other(ByVal YY As String) As String
            ' A single YY element goes inside the Record_Other wrapper.
            Dim results() As Object = Me.Invoke("Record_Other", New Object() {YY})
            ' The reply string is returned unchanged.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub Record_OtherAsync(ByVal YY As String)
            ' Forwards with Nothing as userState.
            Me.Record_OtherAsync(YY, Nothing)
        End Sub
        
        Public Overloads Sub Record_OtherAsync(ByVal YY As String, ByVal userState As Object)
            ' Bound once for each proxy instance.
            If (Me.Record_OtherOperationCompleted Is Nothing) Then
                Me.Record_OtherOperationCompleted = AddressOf Me.OnRecord_OtherOperationCompleted
            End If
            ' InvokeAsync returns at once, and the reply comes back through Record_OtherCompleted.
            Me.InvokeAsync("Record_Other", New Object() {YY}, Me.Record_OtherOperationCompleted, userState)
        End Sub
        
        Private Sub OnRecord_OtherOperationCompleted(ByVal arg As Object)
            ' With no Record_OtherCompleted subscriber, the reply is dropped.
            If (Not (Me.Record_OtherCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four protocol values are copied into the args without change.
                RaiseEvent Record_OtherCompleted(Me, New Record_OtherCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' SummaryReport uploads SummaryReportStr as base64 and YY as text. As with Save_TableData,
        ''' every 3 bytes become 4 characters in the envelope.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/SummaryReport", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SummaryReport(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal SummaryReportStr() As Byte, ByVal YY As String) As String
            ' Two values go out in the order SummaryReportStr, YY.
            Dim results() As Object = Me.Invoke("SummaryReport", New Object() {SummaryReportStr, YY})
            ' The service's reply string is returned as received.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' No userState is passed, so completions of overlapping SummaryReport calls cannot be told
        ''' apart by their state.
        ''' </summary>
        Public Overloads Sub SummaryReportAsync(ByVal SummaryReportStr() As Byte, ByVal YY As String)
            ' Forwards to the overload that also takes a userState, passing Nothing.
            Me.SummaryReportAsync(SummaryReportStr, YY, Nothing)
        End Sub
        
    End Class
    
End Namespace
