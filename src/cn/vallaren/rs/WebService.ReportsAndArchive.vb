' Client-side SOAP proxy: blocking functions send one request through Invoke and return the single
' string reply, and Async subs start the same request through InvokeAsync without waiting. The
' async path runs in a fixed order. An overload without userState forwards with Nothing. The full
' overload stores a callback delegate in the operation's OperationCompleted field on first use and
' starts the call. When the reply arrives, the matching private On...OperationCompleted handler
' packs the outcome into typed event args and raises the ...Completed event. For each operation,
' the state these members share is that delegate field and the backing field of the event.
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
        ''' Starts SummaryReport without blocking. SummaryReportStr and YY go into the object array
        ''' in that order, which must match the server's parameter order because Invoke serializes
        ''' values by position. The sub returns at once, and the outcome reaches callers only
        ''' through the SummaryReportCompleted event.
        ''' </summary>
        Public Overloads Sub SummaryReportAsync(ByVal SummaryReportStr() As Byte, ByVal YY As String, ByVal userState As Object)
            ' The callback delegate is built only when the field is still Nothing. Every later
            ' SummaryReportAsync call on this proxy reuses it, so all pending SummaryReport calls
            ' finish through the same handler.
            If (Me.SummaryReportOperationCompleted Is Nothing) Then
                Me.SummaryReportOperationCompleted = AddressOf Me.OnSummaryReportOperationCompleted
            End If
            ' InvokeAsync delivers its callback through the synchronization context captured when
            ' the call starts, so in a UI application the handler and event run on the calling
            ' thread. A Nothing userState lets several calls be pending at once. A non-Nothing
            ' userState must differ from those of other pending calls, or InvokeAsync raises an
            ' error; that same value is the key CancelAsync uses.
            Me.InvokeAsync("SummaryReport", New Object() {SummaryReportStr, YY}, Me.SummaryReportOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once per finished, failed or cancelled SummaryReport call. The parameter is typed
        ''' Object because the handler is invoked as a SendOrPostCallback.
        ''' </summary>
        Private Sub OnSummaryReportOperationCompleted(ByVal arg As Object)
            ' SummaryReportCompletedEvent is the implicit delegate field Visual Basic creates for
            ' the SummaryReportCompleted event. With no subscriber, the cast and the args object
            ' are skipped and the reply is dropped.
            If (Not (Me.SummaryReportCompletedEvent) Is Nothing) Then
                ' The cast holds because InvokeAsync passes its callback an
                ' InvokeCompletedEventArgs. A server fault or transport failure arrives in Error
                ' rather than being thrown here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are handed on unchanged. A subscriber
                ' therefore sees the fault or cancellation flags alongside whatever results exist.
                RaiseEvent SummaryReportCompleted(Me, New SummaryReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The attribute fixes the wire contract. The first string becomes the SOAPAction header,
        ''' and request and response elements use the given namespace. With Literal use and Wrapped
        ''' style, arguments are written as child elements of a wrapper named after the operation,
        ''' using the parameter names as element names. Renaming sDepartment, sYear, sMonth or YY
        ''' changes the XML the server receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/IsEscalation", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IsEscalation(ByVal sDepartment As String, ByVal sYear As String, ByVal sMonth As String, ByVal YY As String) As String
            ' Invoke finds this method's metadata by the name string, so the string must equal the
            ' function name. It blocks until the reply arrives and throws on failure, for example
            ' a SoapException for a server fault, instead of returning. IsEscalation("a", "b",
            ' "c", "d") sends four elements in exactly that order.
            Dim results() As Object = Me.Invoke("IsEscalation", New Object() {sDepartment, sYear, sMonth, YY})
            ' The reply has one value, the return string, at index 0. A nil reply element gives
            ' Nothing here rather than an exception.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passing Nothing as userState means the completion event's UserState is Nothing, and this
        ''' call cannot be told apart from other pending IsEscalation calls.
        ''' </summary>
        Public Overloads Sub IsEscalationAsync(ByVal sDepartment As String, ByVal sYear As String, ByVal sMonth As String, ByVal YY As String)
            Me.IsEscalationAsync(sDepartment, sYear, sMonth, YY, Nothing)
        End Sub
        
        ''' <summary>
        ''' Takes the same four arguments as the blocking IsEscalation, plus a caller-chosen
        ''' userState that comes back untouched in IsEscalationCompletedEventArgs.
        ''' </summary>
        Public Overloads Sub IsEscalationAsync(ByVal sDepartment As String, ByVal sYear As String, ByVal sMonth As String, ByVal YY As String, ByVal userState As Object)
            ' Caching the delegate in the field avoids allocating a new callback on each call. The
            ' handler stays fixed for the life of this proxy instance.
            If (Me.IsEscalationOperationCompleted Is Nothing) Then
                Me.IsEscalationOperationCompleted = AddressOf Me.OnIsEscalationOperationCompleted
            End If
            ' The argument array mirrors the synchronous version exactly. Changing the order here
            ' without changing it in IsEscalation would send the two paths different XML for the
            ' same inputs.
            Me.InvokeAsync("IsEscalation", New Object() {sDepartment, sYear, sMonth, YY}, Me.IsEscalationOperationCompleted, userState)
        End Sub
        
        Private Sub OnIsEscalationOperationCompleted(ByVal arg As Object)
            ' Checks the implicit backing field of IsEscalationCompleted, which is Nothing until
            ' some code adds a handler.
            If (Not (Me.IsEscalationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The string reply sits at Results(0) for the args class to expose. When Error is
                ' set, that result should not be trusted.
                RaiseEvent IsEscalationCompleted(Me, New IsEscalationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Uses the same binding settings as IsEscalation. WeiDiXiao is a Boolean and is serialized
        ''' as an XML boolean, so the element text is true or false.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/Escalation", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Escalation(ByVal mDW As String, ByVal WeiDiXiao As Boolean, ByVal YY As String) As String
            ' Values are matched to parameters by position. A value in the wrong slot is written
            ' under another parameter's element name, or fails to serialize when its type does not
            ' match.
            Dim results() As Object = Me.Invoke("Escalation", New Object() {mDW, WeiDiXiao, YY})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub EscalationAsync(ByVal mDW As String, ByVal WeiDiXiao As Boolean, ByVal YY As String)
            ' Forwards with userState Nothing, so several EscalationAsync calls from this overload
            ' can be pending at once without a duplicate-state error.
            Me.EscalationAsync(mDW, WeiDiXiao, YY, Nothing)
        End Sub
        
        ''' <summary>
        ''' Completion of this call is reported only through EscalationCompleted. Nothing is
        ''' returned to the caller here.
        ''' </summary>
        Public Overloads Sub EscalationAsync(ByVal mDW As String, ByVal WeiDiXiao As Boolean, ByVal YY As String, ByVal userState As Object)
            If (Me.EscalationOperationCompleted Is Nothing) Then
                Me.EscalationOperationCompleted = AddressOf Me.OnEscalationOperationCompleted
            End If
            ' The call is queued and this sub returns before the request is sent or answered.
            ' Exceptions from the remote side surface later in the event's Error.
            Me.InvokeAsync("Escalation", New Object() {mDW, WeiDiXiao, YY}, Me.EscalationOperationCompleted, userState)
        End Sub
        
        Private Sub OnEscalationOperationCompleted(ByVal arg As Object)
            ' A handler added after the reply arrives does not receive this result, because the
            ' check happens at completion time.
            If (Not (Me.EscalationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EscalationCompleted(Me, New EscalationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' mDate is a Date and is written as an XML dateTime. The full date and time value is sent,
        ''' including any time-of-day part, and depending on the value's Kind a time-zone offset may
        ''' be added.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/CopyLastMonthData", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CopyLastMonthData(ByVal mDW As String, ByVal mDate As Date, ByVal sbs As String, ByVal BB As String, ByVal YY As String) As String
            ' CopyLastMonthData("a", someDate, "b", "c", "d") builds a five-element array in
            ' parameter order. The server's string reply comes back as results(0).
            Dim results() As Object = Me.Invoke("CopyLastMonthData", New Object() {mDW, mDate, sbs, BB, YY})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CopyLastMonthDataAsync(ByVal mDW As String, ByVal mDate As Date, ByVal sbs As String, ByVal BB As String, ByVal YY As String)
            ' Short overload: the five operation arguments pass through in order, with Nothing
            ' appended as userState.
            Me.CopyLastMonthDataAsync(mDW, mDate, sbs, BB, YY, Nothing)
        End Sub
        
        Public Overloads Sub CopyLastMonthDataAsync(ByVal mDW As String, ByVal mDate As Date, ByVal sbs As String, ByVal BB As String, ByVal YY As String, ByVal userState As Object)
            ' The test and assignment are not locked. Two threads racing here would each assign an
            ' equivalent delegate to the same handler.
            If (Me.CopyLastMonthDataOperationCompleted Is Nothing) Then
                Me.CopyLastMonthDataOperationCompleted = AddressOf Me.OnCopyLastMonthDataOperationCompleted
            End If
            ' userState travels beside the request, not inside it. The server never sees it; it
            ' only comes back in CopyLastMonthDataCompletedEventArgs.
            Me.InvokeAsync("CopyLastMonthData", New Object() {mDW, mDate, sbs, BB, YY}, Me.CopyLastMonthDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnCopyLastMonthDataOperationCompleted(ByVal arg As Object)
            If (Not (Me.CopyLastMonthDataCompletedEvent) Is Nothing) Then
                ' The conversion from Object to InvokeCompletedEventArgs uses CType. Any other
                ' argument type would throw InvalidCastException at this point.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CopyLastMonthDataCompleted(Me, New CopyLastMonthDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The lower-case names mdw and mdate are the element names the server gets. Under Wrapped
        ''' literal style, their casing matters on the wire.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/ClearDepartmentData", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ClearDepartmentData(ByVal mdw As String, ByVal mdate As Date, ByVal YY As String) As String
            ' Three values go out: a string, a Date serialized as dateTime, and YY.
            Dim results() As Object = Me.Invoke("ClearDepartmentData", New Object() {mdw, mdate, YY})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ClearDepartmentDataAsync(ByVal mdw As String, ByVal mdate As Date, ByVal YY As String)
            ' Delegates to the userState overload, so the delegate caching and completion logic
            ' live in one place for ClearDepartmentData.
            Me.ClearDepartmentDataAsync(mdw, mdate, YY, Nothing)
        End Sub
        
        Public Overloads Sub ClearDepartmentDataAsync(ByVal mdw As String, ByVal mdate As Date, ByVal YY As String, ByVal userState As Object)
            ' The field is checked before each call, so it is assigned once per proxy instance and
            ' never reset by this code.
            If (Me.ClearDepartmentDataOperationCompleted Is Nothing) Then
                Me.ClearDepartmentDataOperationCompleted = AddressOf Me.OnClearDepartmentDataOperationCompleted
            End If
            Me.InvokeAsync("ClearDepartmentData", New Object() {mdw, mdate, YY}, Me.ClearDepartmentDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnClearDepartmentDataOperationCompleted(ByVal arg As Object)
            ' Skipping work when there are no subscribers means an unobserved failure of
            ' ClearDepartmentData is silently lost.
            If (Not (Me.ClearDepartmentDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ClearDepartmentDataCompleted(Me, New ClearDepartmentDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The operation name string, CreatNewDate, is used as it stands in the SOAPAction, the
        ''' wrapper element and the Invoke call. All three must keep the same spelling to reach the
        ''' server's method.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/CreatNewDate", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreatNewDate(ByVal mDate As Date, ByVal YY As String) As String
            ' Sends just two values, mDate and YY. The server's single string reply is the
            ' function result.
            Dim results() As Object = Me.Invoke("CreatNewDate", New Object() {mDate, YY})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CreatNewDateAsync(ByVal mDate As Date, ByVal YY As String)
            ' userState Nothing means CancelAsync has no key with which to target this particular
            ' call.
            Me.CreatNewDateAsync(mDate, YY, Nothing)
        End Sub
        
        Public Overloads Sub CreatNewDateAsync(ByVal mDate As Date, ByVal YY As String, ByVal userState As Object)
            If (Me.CreatNewDateOperationCompleted Is Nothing) Then
                Me.CreatNewDateOperationCompleted = AddressOf Me.OnCreatNewDateOperationCompleted
            End If
            ' Like the other Async subs, this starts the call and returns immediately. The result
            ' is only available in CreatNewDateCompleted.
            Me.InvokeAsync("CreatNewDate", New Object() {mDate, YY}, Me.CreatNewDateOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreatNewDateOperationCompleted(ByVal arg As Object)
            ' Checks the backing field of CreatNewDateCompleted rather than calling RaiseEvent
            ' directly, which avoids building event args nobody reads.
            If (Not (Me.CreatNewDateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreatNewDateCompleted(Me, New CreatNewDateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' All four parameters t, m, v1 and YY are strings. Their names become the XML element
        ''' names under this wrapped literal binding.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/ReturnReport", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReturnReport(ByVal t As String, ByVal m As String, ByVal v1 As String, ByVal YY As String) As String
            ' ReturnReport("a", "b", "c", "d") builds the array {t, m, v1, YY} and waits on the
            ' network for the reply string.
            Dim results() As Object = Me.Invoke("ReturnReport", New Object() {t, m, v1, YY})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ReturnReportAsync(ByVal t As String, ByVal m As String, ByVal v1 As String, ByVal YY As String)
            Me.ReturnReportAsync(t, m, v1, YY, Nothing)
        End Sub
        
        ''' <summary>
        ''' The userState given here is the one reported back in ReturnReportCompletedEventArgs.
        ''' Reusing a state object that is still pending makes InvokeAsync refuse the call.
        ''' </summary>
        Public Overloads Sub ReturnReportAsync(ByVal t As String, ByVal m As String, ByVal v1 As String, ByVal YY As String, ByVal userState As Object)
            If (Me.ReturnReportOperationCompleted Is Nothing) Then
                Me.ReturnReportOperationCompleted = AddressOf Me.OnReturnReportOperationCompleted
            End If
            Me.InvokeAsync("ReturnReport", New Object() {t, m, v1, YY}, Me.ReturnReportOperationCompleted, userState)
        End Sub
        
        Private Sub OnReturnReportOperationCompleted(ByVal arg As Object)
            ' Without a subscriber to ReturnReportCompleted, the reply returned by the server is
            ' never read.
            If (Not (Me.ReturnReportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ReturnReportCompleted(Me, New ReturnReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' UserID, t1 and YY are sent as plain string elements in the SOAP body. Any protection of
        ''' the values depends on the transport configured for this proxy's Url.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/ChangeMyPassword", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ChangeMyPassword(ByVal UserID As String, ByVal t1 As String, ByVal YY As String) As String
            ' Blocks the calling thread until the server answers or the proxy's Timeout elapses. A
            ' timeout surfaces as a WebException.
            Dim results() As Object = Me.Invoke("ChangeMyPassword", New Object() {UserID, t1, YY})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ChangeMyPasswordAsync(ByVal UserID As String, ByVal t1 As String, ByVal YY As String)
            ' Forwards with userState Nothing, matching the pattern of the other short overloads
            ' in this class.
            Me.ChangeMyPasswordAsync(UserID, t1, YY, Nothing)
        End Sub
        
        Public Overloads Sub ChangeMyPasswordAsync(ByVal UserID As String, ByVal t1 As String, ByVal YY As String, ByVal userState As Object)
            ' Delegate creation for ChangeMyPassword is lazy, like every other operation in this
            ' file; the field stays assigned afterwards.
            If (Me.ChangeMyPasswordOperationCompleted Is Nothing) Then
                Me.ChangeMyPasswordOperationCompleted = AddressOf Me.OnChangeMyPasswordOperationCompleted
            End If
            Me.InvokeAsync("ChangeMyPassword", New Object() {UserID, t1, YY}, Me.ChangeMyPasswordOperationCompleted, userState)
        End Sub
        
        Private Sub OnChangeMyPasswordOperationCompleted(ByVal arg As Object)
            ' The event is raised on the context captured at call time, so handlers that touch UI
            ' controls run on the thread that started the call.
            If (Not (Me.ChangeMyPasswordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ChangeMyPasswordCompleted(Me, New ChangeMyPasswordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' d is a Date and BB a string; the XML elements carry exactly these names.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/WhetherToArchive", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function WhetherToArchive(ByVal d As Date, ByVal BB As String, ByVal YY As String) As String
            ' The reply is a string, not a Boolean. Callers must interpret the text the server
            ' returns.
            Dim results() As Object = Me.Invoke("WhetherToArchive", New Object() {d, BB, YY})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub WhetherToArchiveAsync(ByVal d As Date, ByVal BB As String, ByVal YY As String)
            Me.WhetherToArchiveAsync(d, BB, YY, Nothing)
        End Sub
        
        ''' <summary>
        ''' Full async overload for WhetherToArchive. The delegate field is filled once and the call
        ''' is queued with the caller's userState.
        ''' </summary>
        Public Overloads Sub WhetherToArchiveAsync(ByVal d As Date, ByVal BB As String, ByVal YY As String, ByVal userState As Object)
            If (Me.WhetherToArchiveOperationCompleted Is Nothing) Then
                Me.WhetherToArchiveOperationCompleted = AddressOf Me.OnWhetherToArchiveOperationCompleted
            End If
            Me.InvokeAsync("WhetherToArchive", New Object() {d, BB, YY}, Me.WhetherToArchiveOperationCompleted, userState)
        End Sub
        
        Private Sub OnWhetherToArchiveOperationCompleted(ByVal arg As Object)
            ' Cancelled is true when the call was cancelled through CancelAsync with this call's
            ' userState. That flag is passed through to the event args.
            If (Not (Me.WhetherToArchiveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent WhetherToArchiveCompleted(Me, New WhetherToArchiveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Only two elements, mDate and YY, are sent. The reply is a single string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/CopyTheDirectoryOfPreviousUnits", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CopyTheDirectoryOfPreviousUnits(ByVal mDate As Date, ByVal YY As String) As String
            ' The Invoke name is the method's own name, which is also the SOAPAction suffix above.
            ' Renaming the function requires changing this string to match.
            Dim results() As Object = Me.Invoke("CopyTheDirectoryOfPreviousUnits", New Object() {mDate, YY})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CopyTheDirectoryOfPreviousUnitsAsync(ByVal mDate As Date, ByVal YY As String)
            ' Short overload with userState Nothing, delegating to the full
            ' CopyTheDirectoryOfPreviousUnitsAsync.
            Me.CopyTheDirectoryOfPreviousUnitsAsync(mDate, YY, Nothing)
        End Sub
        
        Public Overloads Sub CopyTheDirectoryOfPreviousUnitsAsync(ByVal mDate As Date, ByVal YY As String, ByVal userState As Object)
            ' Same lazy caching as the other operations, keeping one callback per proxy instance.
            If (Me.CopyTheDirectoryOfPreviousUnitsOperationCompleted Is Nothing) Then
                Me.CopyTheDirectoryOfPreviousUnitsOperationCompleted = AddressOf Me.OnCopyTheDirectoryOfPreviousUnitsOperationCompleted
            End If
            Me.InvokeAsync("CopyTheDirectoryOfPreviousUnits", New Object() {mDate, YY}, Me.CopyTheDirectoryOfPreviousUnitsOperationCompleted, userState)
        End Sub
        
        Private Sub OnCopyTheDirectoryOfPreviousUnitsOperationCompleted(ByVal arg As Object)
            If (Not (Me.CopyTheDirectoryOfPreviousUnitsCompletedEvent) Is Nothing) Then
                ' Converts the callback argument before building
                ' CopyTheDirectoryOfPreviousUnitsCompletedEventArgs from its four properties.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CopyTheDirectoryOfPreviousUnitsCompleted(Me, New CopyTheDirectoryOfPreviousUnitsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The parameter named v goes out as an element named v. Renaming it would change the
        ''' request XML.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/DeleteDepartment", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteDepartment(ByVal v As String, ByVal mDate As Date, ByVal YY As String) As String
            ' DeleteDepartment sends {v, mDate, YY} and returns the server's string. Failures
            ' throw here instead of coming back as a value.
            Dim results() As Object = Me.Invoke("DeleteDepartment", New Object() {v, mDate, YY})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub DeleteDepartmentAsync(ByVal v As String, ByVal mDate As Date, ByVal YY As String)
            ' userState Nothing allows several DeleteDepartment calls to be pending together.
            Me.DeleteDepartmentAsync(v, mDate, YY, Nothing)
        End Sub
        
        Public Overloads Sub DeleteDepartmentAsync(ByVal v As String, ByVal mDate As Date, ByVal YY As String, ByVal userState As Object)
            If (Me.DeleteDepartmentOperationCompleted Is Nothing) Then
                Me.DeleteDepartmentOperationCompleted = AddressOf Me.OnDeleteDepartmentOperationCompleted
            End If
            ' Once started, the call's outcome is delivered only to DeleteDepartmentCompleted
            ' subscribers present at completion time.
            Me.InvokeAsync("DeleteDepartment", New Object() {v, mDate, YY}, Me.DeleteDepartmentOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteDepartmentOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteDepartmentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteDepartmentCompleted(Me, New DeleteDepartmentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Y, M and YY are all strings. With wrapped literal style, the names Y and M are the
        ''' element names on the wire.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/DeleteFiles", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteFiles(ByVal Y As String, ByVal M As String, ByVal YY As String) As String
            ' DeleteFiles("a", "b", "c") sends three string elements in that order and blocks
            ' until the reply.
            Dim results() As Object = Me.Invoke("DeleteFiles", New Object() {Y, M, YY})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub DeleteFilesAsync(ByVal Y As String, ByVal M As String, ByVal YY As String)
            Me.DeleteFilesAsync(Y, M, YY, Nothing)
        End Sub
        
        Public Overloads Sub DeleteFilesAsync(ByVal Y As String, ByVal M As String, ByVal YY As String, ByVal userState As Object)
            If (Me.DeleteFilesOperationCompleted Is Nothing) Then
                Me.DeleteFilesOperationCompleted = AddressOf Me.OnDeleteFilesOperationCompleted
            End If
            ' Queues DeleteFiles with the cached callback. Errors reach the event's Error
            ' property, not the caller of this sub.
            Me.InvokeAsync("DeleteFiles", New Object() {Y, M, YY}, Me.DeleteFilesOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteFilesOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteFilesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteFilesCompleted(Me, New DeleteFilesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The underscore in User_Delete is part of the operation name and the SOAPAction. It must
        ''' stay identical in the attribute and in the Invoke string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/User_Delete", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_Delete(ByVal mUserID As String, ByVal YY As String) As String
            ' Sends mUserID and YY and returns the reply string from index 0.
            Dim results() As Object = Me.Invoke("User_Delete", New Object() {mUserID, YY})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub User_DeleteAsync(ByVal mUserID As String, ByVal YY As String)
            Me.User_DeleteAsync(mUserID, YY, Nothing)
        End Sub
        
        ''' <summary>
        ''' The same userState rules apply as for every InvokeAsync call in this class: Nothing, or
        ''' a value unique among pending calls.
        ''' </summary>
        Public Overloads Sub User_DeleteAsync(ByVal mUserID As String, ByVal YY As String, ByVal userState As Object)
            If (Me.User_DeleteOperationCompleted Is Nothing) Then
                Me.User_DeleteOperationCompleted = AddressOf Me.OnUser_DeleteOperationCompleted
            End If
            Me.InvokeAsync("User_Delete", New Object() {mUserID, YY}, Me.User_DeleteOperationCompleted, userState)
        End Sub
        
        Private Sub OnUser_DeleteOperationCompleted(ByVal arg As Object)
            ' With no handler attached to User_DeleteCompleted, the result of the call is
            ' discarded.
            If (Not (Me.User_DeleteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent User_DeleteCompleted(Me, New User_DeleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same two-parameter shape as User_Delete. Only the action name and the operation differ.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/User_ResetPass", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_ResetPass(ByVal mUserID As String, ByVal YY As String) As String
            ' Blocks until the reply. A SOAP fault from the server surfaces here as a thrown
            ' exception.
            Dim results() As Object = Me.Invoke("User_ResetPass", New Object() {mUserID, YY})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub User_ResetPassAsync(ByVal mUserID As String, ByVal YY As String)
            Me.User_ResetPassAsync(mUserID, YY, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts User_ResetPass and returns at once. The reply arrives through
        ''' User_ResetPassCompleted.
        ''' </summary>
        Public Overloads Sub User_ResetPassAsync(ByVal mUserID As String, ByVal YY As String, ByVal userState As Object)
            If (Me.User_ResetPassOperationCompleted Is Nothing) Then
                Me.User_ResetPassOperationCompleted = AddressOf Me.OnUser_ResetPassOperationCompleted
            End If
            Me.InvokeAsync("User_ResetPass", New Object() {mUserID, YY}, Me.User_ResetPassOperationCompleted, userState)
        End Sub
        
        Private Sub OnUser_ResetPassOperationCompleted(ByVal arg As Object)
            ' Checks the implicit event field of User_ResetPassCompleted before doing any work.
            If (Not (Me.User_ResetPassCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent User_ResetPassCompleted(Me, New User_ResetPassCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' T1 and T2 keep their upper-case names as XML element names. The server must expect
        ''' exactly these.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/User_Add", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_Add(ByVal T1 As String, ByVal T2 As String, ByVal YY As String) As String
            ' User_Add("a", "b", "c") sends a three-element array {T1, T2, YY}.
            Dim results() As Object = Me.Invoke("User_Add", New Object() {T1, T2, YY})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub User_AddAsync(ByVal T1 As String, ByVal T2 As String, ByVal YY As String)
            Me.User_AddAsync(T1, T2, YY, Nothing)
        End Sub
        
        ''' <summary>
        ''' Caches the callback for User_Add and forwards the caller's userState unchanged.
        ''' </summary>
        Public Overloads Sub User_AddAsync(ByVal T1 As String, ByVal T2 As String, ByVal YY As String, ByVal userState As Object)
            If (Me.User_AddOperationCompleted Is Nothing) Then
                Me.User_AddOperationCompleted = AddressOf Me.OnUser_AddOperationCompleted
            End If
            Me.InvokeAsync("User_Add", New Object() {T1, T2, YY}, Me.User_AddOperationCompleted, userState)
        End Sub
        
        Private Sub OnUser_AddOperationCompleted(ByVal arg As Object)
            ' Builds User_AddCompletedEventArgs only when the event has at least one subscriber.
            If (Not (Me.User_AddCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent User_AddCompleted(Me, New User_AddCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes only YY, so the request wrapper holds a single child element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/User_GetID", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_GetID(ByVal YY As String) As String
            ' The one-element array {YY} must still be an array, because Invoke always expects an
            ' object array of parameters.
            Dim results() As Object = Me.Invoke("User_GetID", New Object() {YY})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub User_GetIDAsync(ByVal YY As String)
            ' Short overload with userState Nothing, delegating to the two-argument
            ' User_GetIDAsync.
            Me.User_GetIDAsync(YY, Nothing)
        End Sub
        
        Public Overloads Sub User_GetIDAsync(ByVal YY As String, ByVal userState As Object)
            If (Me.User_GetIDOperationCompleted Is Nothing) Then
                Me.User_GetIDOperationCompleted = AddressOf Me.OnUser_GetIDOperationCompleted
            End If
            ' Queues User_GetID. The string reply is reported in User_GetIDCompletedEventArgs.
            Me.InvokeAsync("User_GetID", New Object() {YY}, Me.User_GetIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnUser_GetIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.User_GetIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent User_GetIDCompleted(Me, New User_GetIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Y, M and YY are strings with the same element names as in DeleteFiles, but they are sent
        ''' under the GetCurDataVer wrapper and action.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vallaren.cn/GetCurDataVer", RequestNamespace:="http://vallaren.cn/", ResponseNamespace:="http://vallaren.cn/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCurDataVer(ByVal Y As String, ByVal M As String, ByVal YY As String) As String
            ' GetCurDataVer("a", "b", "c") sends three string elements and returns the reply
            ' string from results(0).
            Dim results() As Object = Me.Invoke("GetCurDataVer", New Object() {Y, M, YY})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetCurDataVerAsync(ByVal Y As String, ByVal M As String, ByVal YY As String)
            Me.GetCurDataVerAsync(Y, M, YY, Nothing)
        End Sub
        
        ''' <summary>
        ''' Full async overload for GetCurDataVer. The delegate field is filled once and reused for
        ''' every later call.
        ''' </summary>
        Public Overloads Sub GetCurDataVerAsync(ByVal Y As String, ByVal M As String, ByVal YY As String, ByVal userState As Object)
            If (Me.GetCurDataVerOperationCompleted Is Nothing) Then
                Me.GetCurDataVerOperationCompleted = AddressOf Me.OnGetCurDataVerOperationCompleted
            End If
            Me.InvokeAsync("GetCurDataVer", New Object() {Y, M, YY}, Me.GetCurDataVerOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCurDataVerOperationCompleted(ByVal arg As Object)
            ' Checks whether GetCurDataVerCompleted has subscribers before casting and raising.
            If (Not (Me.GetCurDataVerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The last completion handler in this file, identical in shape to the others. It
                ' passes Results, Error, Cancelled and UserState through unchanged.
                RaiseEvent GetCurDataVerCompleted(Me, New GetCurDataVerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
