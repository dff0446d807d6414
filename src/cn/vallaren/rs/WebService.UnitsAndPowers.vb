' Client-side proxy methods that call remote SOAP operations over HTTP, with one group of methods
' per operation. Each group has three entry points: a blocking method that passes its arguments to
' Invoke in declared order and casts the first result; a short Async overload that forwards with
' no user state; and a full Async overload that lazily creates a per-instance completion delegate
' and hands the call to InvokeAsync. When an asynchronous call finishes, the matching private
' On...OperationCompleted method wraps the framework's completion data in an operation-specific
' event-args object. It then raises that operation's Completed event, so handlers must be attached
' before the call starts. Option Strict Off permits implicit narrowing conversions anywhere in the
' file.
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
        
        '''<remarks/>
        Public Event Get_PeriodListACompleted As Get_PeriodListACompletedEventHandler
        
        '''<remarks/>
        Public Event SingleDataWithMultipleUnitsCompleted As SingleDataWithMultipleUnitsCompletedEventHandler
        
        '''<remarks/>
        Public Event MultipleDataWithSingleUnitsCompleted As MultipleDataWithSingleUnitsCompletedEventHandler
        
        '''<remarks/>
        Public Event LogInCompleted As LogInCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/GetTableData_Multiple", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTableData_Multiple(ByVal sDepartment As String, ByVal sTable As String, ByVal sYear As String, ByVal sMonth As String, ByVal CurentDataTable As String, ByVal YY As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' Invoke serializes the six strings into a wrapped, document-literal request named
            ' after the operation and blocks until the response arrives. It returns the
            ' deserialized output values; a SOAP fault or transport failure surfaces here as an
            ' exception, not as a return value. The array order must match the parameter order the
            ' service expects.
            Dim results() As Object = Me.Invoke("GetTableData_Multiple", New Object() {sDepartment, sTable, sYear, sMonth, CurentDataTable, YY})
            ' Element 0 holds the operation's return value. The base64Binary mapping carries the
            ' bytes as base64 text on the wire and hands them back already decoded. A Nothing
            ' response stays Nothing after the cast.
            Return CType(results(0),Byte())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetTableData_MultipleAsync(ByVal sDepartment As String, ByVal sTable As String, ByVal sYear As String, ByVal sMonth As String, ByVal CurentDataTable As String, ByVal YY As String)
            ' Forwards with a Nothing user state, so a completion handler cannot tell this call
            ' apart from other calls started the same way.
            Me.GetTableData_MultipleAsync(sDepartment, sTable, sYear, sMonth, CurentDataTable, YY, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetTableData_MultipleAsync(ByVal sDepartment As String, ByVal sTable As String, ByVal sYear As String, ByVal sMonth As String, ByVal CurentDataTable As String, ByVal YY As String, ByVal userState As Object)
            ' The callback delegate is created on first use and then reused by every later
            ' asynchronous call of this operation on the same proxy instance.
            If (Me.GetTableData_MultipleOperationCompleted Is Nothing) Then
                Me.GetTableData_MultipleOperationCompleted = AddressOf Me.OnGetTableData_MultipleOperationCompleted
            End If
            ' InvokeAsync returns immediately. When the response, fault or cancellation arrives,
            ' the callback receives an InvokeCompletedEventArgs carrying the results, error,
            ' cancelled flag and this userState.
            Me.InvokeAsync("GetTableData_Multiple", New Object() {sDepartment, sTable, sYear, sMonth, CurentDataTable, YY}, Me.GetTableData_MultipleOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once per finished asynchronous call; arg is typed Object only to fit the callback
        ''' signature and is always cast back to InvokeCompletedEventArgs.
        ''' </summary>
        Private Sub OnGetTableData_MultipleOperationCompleted(ByVal arg As Object)
            ' Tests the event's hidden backing delegate so the args object is built only when a
            ' handler is attached; with none, the result is silently discarded.
            If (Not (Me.GetTableData_MultipleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied unchanged, so a failure
                ' reaches handlers through the args object rather than as an exception thrown
                ' here.
                RaiseEvent GetTableData_MultipleCompleted(Me, New GetTableData_MultipleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/GetDWList", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDWList(ByVal UserID As String, ByVal DW As String, ByVal Y As String, ByVal M As String, ByVal CurentDataTable As String, ByVal CurentDepartmentTable As String, ByVal YY As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' Seven strings are sent in this exact order. For example, GetDWList with seven
            ' arguments produces a seven-element array whose positions line up with the service's
            ' seven wrapped request elements.
            Dim results() As Object = Me.Invoke("GetDWList", New Object() {UserID, DW, Y, M, CurentDataTable, CurentDepartmentTable, YY})
            ' The cast assumes the first result is a byte array; any other non-Nothing type raises
            ' InvalidCastException.
            Return CType(results(0),Byte())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetDWListAsync(ByVal UserID As String, ByVal DW As String, ByVal Y As String, ByVal M As String, ByVal CurentDataTable As String, ByVal CurentDepartmentTable As String, ByVal YY As String)
            ' Supplies Nothing as the user state and otherwise passes every argument through
            ' unchanged to the eight-argument overload.
            Me.GetDWListAsync(UserID, DW, Y, M, CurentDataTable, CurentDepartmentTable, YY, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetDWListAsync(ByVal UserID As String, ByVal DW As String, ByVal Y As String, ByVal M As String, ByVal CurentDataTable As String, ByVal CurentDepartmentTable As String, ByVal YY As String, ByVal userState As Object)
            ' Lazy creation means the first asynchronous call allocates the delegate, and later
            ' calls skip this branch.
            If (Me.GetDWListOperationCompleted Is Nothing) Then
                Me.GetDWListOperationCompleted = AddressOf Me.OnGetDWListOperationCompleted
            End If
            ' The same argument array as the blocking version is used, so both paths send
            ' identical requests.
            Me.InvokeAsync("GetDWList", New Object() {UserID, DW, Y, M, CurentDataTable, CurentDepartmentTable, YY}, Me.GetDWListOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for GetDWList; it does nothing beyond translating the framework
        ''' arguments into the operation's own event args.
        ''' </summary>
        Private Sub OnGetDWListOperationCompleted(ByVal arg As Object)
            ' Without an attached handler, the returned bytes and any error are dropped at this
            ' point.
            If (Not (Me.GetDWListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args object exposes the byte-array result to handlers, alongside the
                ' error, cancelled flag and user state.
                RaiseEvent GetDWListCompleted(Me, New GetDWListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/InsertDW", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function InsertDW(ByVal a As String, ByVal t1 As String, ByVal t2 As String, ByVal t3 As String, ByVal Y As String, ByVal M As String, ByVal YY As String) As String
            ' The service receives a, t1, t2, t3, Y, M and YY as separate string elements, in the
            ' order given.
            Dim results() As Object = Me.Invoke("InsertDW", New Object() {a, t1, t2, t3, Y, M, YY})
            ' The return value is a string rather than bytes, so no base64 decoding applies; the
            ' cast simply unboxes the first result.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub InsertDWAsync(ByVal a As String, ByVal t1 As String, ByVal t2 As String, ByVal t3 As String, ByVal Y As String, ByVal M As String, ByVal YY As String)
            ' Convenience overload for callers that start at most one InsertDW call at a time and
            ' need no state back.
            Me.InsertDWAsync(a, t1, t2, t3, Y, M, YY, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub InsertDWAsync(ByVal a As String, ByVal t1 As String, ByVal t2 As String, ByVal t3 As String, ByVal Y As String, ByVal M As String, ByVal YY As String, ByVal userState As Object)
            ' Shares the pattern used by every operation here: one delegate per operation per
            ' proxy instance, created on demand.
            If (Me.InsertDWOperationCompleted Is Nothing) Then
                Me.InsertDWOperationCompleted = AddressOf Me.OnInsertDWOperationCompleted
            End If
            ' The result string arrives later through InsertDWCompleted, not through any return
            ' value of this method.
            Me.InvokeAsync("InsertDW", New Object() {a, t1, t2, t3, Y, M, YY}, Me.InsertDWOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Invoked once for each InsertDWAsync call, whether it succeeded, failed or was cancelled.
        ''' </summary>
        Private Sub OnInsertDWOperationCompleted(ByVal arg As Object)
            ' The guard skips building event args when nothing is listening.
            If (Not (Me.InsertDWCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Any error from the service call travels inside the args object, so handlers
                ' should inspect Error before using the result.
                RaiseEvent InsertDWCompleted(Me, New InsertDWCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/GetUserProperty", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUserProperty(ByVal UserID As String, ByVal Str As String, ByVal YY As String) As String
            ' Only three values are sent, UserID, Str and YY, in that order.
            Dim results() As Object = Me.Invoke("GetUserProperty", New Object() {UserID, Str, YY})
            ' A missing return element yields Nothing, which the cast passes through unchanged.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetUserPropertyAsync(ByVal UserID As String, ByVal Str As String, ByVal YY As String)
            ' Passes Nothing as userState, which is what handlers will see in the completion args.
            Me.GetUserPropertyAsync(UserID, Str, YY, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetUserPropertyAsync(ByVal UserID As String, ByVal Str As String, ByVal YY As String, ByVal userState As Object)
            ' The delegate is assigned once and kept for the lifetime of the proxy instance.
            If (Me.GetUserPropertyOperationCompleted Is Nothing) Then
                Me.GetUserPropertyOperationCompleted = AddressOf Me.OnGetUserPropertyOperationCompleted
            End If
            ' The operation name given here must match the name on the blocking method's SOAP
            ' attribute, or the framework cannot find the method's metadata.
            Me.InvokeAsync("GetUserProperty", New Object() {UserID, Str, YY}, Me.GetUserPropertyOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Translates the framework completion data into GetUserPropertyCompletedEventArgs.
        ''' </summary>
        Private Sub OnGetUserPropertyOperationCompleted(ByVal arg As Object)
            ' The check keeps a call with no listener from allocating args that would never be
            ' read.
            If (Not (Me.GetUserPropertyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState is handed back exactly as it was given to GetUserPropertyAsync,
                ' letting a caller match results to requests.
                RaiseEvent GetUserPropertyCompleted(Me, New GetUserPropertyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/SetUserProperty", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetUserProperty(ByVal UserID As String, ByVal Str As String, ByVal YY As String) As String
            ' Same argument shape as GetUserProperty, but it calls a separate remote operation.
            Dim results() As Object = Me.Invoke("SetUserProperty", New Object() {UserID, Str, YY})
            ' The string result is whatever text the service returns; this code does not interpret
            ' it.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SetUserPropertyAsync(ByVal UserID As String, ByVal Str As String, ByVal YY As String)
            ' Forwards to the four-argument overload with no user state.
            Me.SetUserPropertyAsync(UserID, Str, YY, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SetUserPropertyAsync(ByVal UserID As String, ByVal Str As String, ByVal YY As String, ByVal userState As Object)
            ' A single delegate serves every asynchronous SetUserProperty call made on this
            ' instance.
            If (Me.SetUserPropertyOperationCompleted Is Nothing) Then
                Me.SetUserPropertyOperationCompleted = AddressOf Me.OnSetUserPropertyOperationCompleted
            End If
            ' This call does not block; the outcome arrives through SetUserPropertyCompleted.
            Me.InvokeAsync("SetUserProperty", New Object() {UserID, Str, YY}, Me.SetUserPropertyOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for SetUserProperty calls.
        ''' </summary>
        Private Sub OnSetUserPropertyOperationCompleted(ByVal arg As Object)
            ' If no handler is attached when the call finishes, the outcome is lost even if a
            ' handler is added later.
            If (Not (Me.SetUserPropertyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' All four completion values are copied unchanged into the typed args object.
                RaiseEvent SetUserPropertyCompleted(Me, New SetUserPropertyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/GetPower", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPower(ByVal UserID As String, ByVal YY As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' Two strings are sent, and the reply is a base64Binary element decoded into bytes.
            Dim results() As Object = Me.Invoke("GetPower", New Object() {UserID, YY})
            ' The first result is cast to a byte array; Nothing passes through unchanged.
            Return CType(results(0),Byte())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetPowerAsync(ByVal UserID As String, ByVal YY As String)
            ' Starts GetPower with a Nothing user state.
            Me.GetPowerAsync(UserID, YY, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetPowerAsync(ByVal UserID As String, ByVal YY As String, ByVal userState As Object)
            ' The delegate is created only on the first asynchronous GetPower call.
            If (Me.GetPowerOperationCompleted Is Nothing) Then
                Me.GetPowerOperationCompleted = AddressOf Me.OnGetPowerOperationCompleted
            End If
            ' GetPowerCompleted is raised when this call completes.
            Me.InvokeAsync("GetPower", New Object() {UserID, YY}, Me.GetPowerOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the completion data for GetPower.
        ''' </summary>
        Private Sub OnGetPowerOperationCompleted(ByVal arg As Object)
            ' The event-args object is built only when a handler is attached.
            If (Not (Me.GetPowerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args object exposes the byte result to handlers.
                RaiseEvent GetPowerCompleted(Me, New GetPowerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/SetPower", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetPower(ByVal UserID As String, ByVal GNQuanXian As String, ByVal BBQuanXian As String, ByVal DWQuanXian As String, ByVal BackQuanXian As String, ByVal YY As String) As String
            ' Six strings are sent, UserID, GNQuanXian, BBQuanXian, DWQuanXian, BackQuanXian and
            ' YY, in exactly this order, which the service relies on.
            Dim results() As Object = Me.Invoke("SetPower", New Object() {UserID, GNQuanXian, BBQuanXian, DWQuanXian, BackQuanXian, YY})
            ' The reply is a plain string taken from the first result.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SetPowerAsync(ByVal UserID As String, ByVal GNQuanXian As String, ByVal BBQuanXian As String, ByVal DWQuanXian As String, ByVal BackQuanXian As String, ByVal YY As String)
            ' Appends Nothing as the seventh argument's user state and forwards.
            Me.SetPowerAsync(UserID, GNQuanXian, BBQuanXian, DWQuanXian, BackQuanXian, YY, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SetPowerAsync(ByVal UserID As String, ByVal GNQuanXian As String, ByVal BBQuanXian As String, ByVal DWQuanXian As String, ByVal BackQuanXian As String, ByVal YY As String, ByVal userState As Object)
            ' Same lazy, once-per-instance delegate setup as the other operations.
            If (Me.SetPowerOperationCompleted Is Nothing) Then
                Me.SetPowerOperationCompleted = AddressOf Me.OnSetPowerOperationCompleted
            End If
            ' The argument array mirrors the blocking SetPower call exactly.
            Me.InvokeAsync("SetPower", New Object() {UserID, GNQuanXian, BBQuanXian, DWQuanXian, BackQuanXian, YY}, Me.SetPowerOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for SetPower calls.
        ''' </summary>
        Private Sub OnSetPowerOperationCompleted(ByVal arg As Object)
            ' Without a listener, the string result and any error are discarded.
            If (Not (Me.SetPowerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers receive the error, cancelled flag and user state alongside the result.
                RaiseEvent SetPowerCompleted(Me, New SetPowerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/Get_CTCX", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_CTCX(ByVal DW As String, ByVal mBiao As String, ByVal mYear As String, ByVal mMonth As String, ByVal RowCol As String, ByVal child As Boolean, ByVal CurentDataTable As String, ByVal CurentDepartmentTable As String, ByVal YY As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' The Boolean child is boxed into the Object array and serialized as an XML boolean,
            ' while all other values travel as strings. The array holds nine values, in parameter
            ' order.
            Dim results() As Object = Me.Invoke("Get_CTCX", New Object() {DW, mBiao, mYear, mMonth, RowCol, child, CurentDataTable, CurentDepartmentTable, YY})
            ' The result is the decoded byte content of the first returned element.
            Return CType(results(0),Byte())
        End Function
        
        '''<remarks/>
        Public Overloads Sub Get_CTCXAsync(ByVal DW As String, ByVal mBiao As String, ByVal mYear As String, ByVal mMonth As String, ByVal RowCol As String, ByVal child As Boolean, ByVal CurentDataTable As String, ByVal CurentDepartmentTable As String, ByVal YY As String)
            ' Forwards the nine values plus a Nothing user state to the ten-argument overload.
            Me.Get_CTCXAsync(DW, mBiao, mYear, mMonth, RowCol, child, CurentDataTable, CurentDepartmentTable, YY, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Get_CTCXAsync(ByVal DW As String, ByVal mBiao As String, ByVal mYear As String, ByVal mMonth As String, ByVal RowCol As String, ByVal child As Boolean, ByVal CurentDataTable As String, ByVal CurentDepartmentTable As String, ByVal YY As String, ByVal userState As Object)
            ' The delegate is created once and reused for later Get_CTCX calls.
            If (Me.Get_CTCXOperationCompleted Is Nothing) Then
                Me.Get_CTCXOperationCompleted = AddressOf Me.OnGet_CTCXOperationCompleted
            End If
            ' The boxed Boolean is sent the same way as in the blocking call, so both paths send
            ' identical requests.
            Me.InvokeAsync("Get_CTCX", New Object() {DW, mBiao, mYear, mMonth, RowCol, child, CurentDataTable, CurentDepartmentTable, YY}, Me.Get_CTCXOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for Get_CTCX calls.
        ''' </summary>
        Private Sub OnGet_CTCXOperationCompleted(ByVal arg As Object)
            ' The args object is skipped when no handler is attached.
            If (Not (Me.Get_CTCXCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args object carries the byte result, error, cancelled flag and user
                ' state.
                RaiseEvent Get_CTCXCompleted(Me, New Get_CTCXCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/Get_ALCX", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_ALCX(ByVal DW As String, ByVal sBiao As String, ByVal Col1 As String, ByVal Col2 As String, ByVal Color1 As String, ByVal Color2 As String, ByVal sYear As String, ByVal sMonth As String, ByVal CurentDataTable As String, ByVal CurentDepartmentTable As String, ByVal YY As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' Eleven values are sent, all strings, in parameter order. Col1 and Col2, and Color1
            ' and Color2, sit next to each other, so swapping either pair here would swap them on
            ' the service side.
            Dim results() As Object = Me.Invoke("Get_ALCX", New Object() {DW, sBiao, Col1, Col2, Color1, Color2, sYear, sMonth, CurentDataTable, CurentDepartmentTable, YY})
            ' The first result is cast to a byte array.
            Return CType(results(0),Byte())
        End Function
        
        '''<remarks/>
        Public Overloads Sub Get_ALCXAsync(ByVal DW As String, ByVal sBiao As String, ByVal Col1 As String, ByVal Col2 As String, ByVal Color1 As String, ByVal Color2 As String, ByVal sYear As String, ByVal sMonth As String, ByVal CurentDataTable As String, ByVal CurentDepartmentTable As String, ByVal YY As String)
            ' Supplies a Nothing user state and forwards the eleven arguments unchanged to the
            ' twelve-argument overload.
            Me.Get_ALCXAsync(DW, sBiao, Col1, Col2, Color1, Color2, sYear, sMonth, CurentDataTable, CurentDepartmentTable, YY, Nothing)
        End Sub
        
    End Class
    
End Namespace
