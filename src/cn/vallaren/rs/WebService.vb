' Acts as a SOAP client proxy for the service bound as WebServiceSoap, relying on the
' SoapHttpClientProtocol base for HTTP transport and XML serialization. The constructor takes the
' endpoint from application settings and chooses a starting credential mode. The Url and
' UseDefaultCredentials properties shadow the base members and share the
' useDefaultCredentialsSetExplicitly flag. Through that flag, default credentials that were
' switched on automatically are switched off again when the endpoint moves away from a local
' file-system service, while a caller's own credential choice is kept. Each operation has a
' matching callback field and completion event.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace cn.vallaren.rs
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="WebServiceSoap", [Namespace]:="http://vallaren.cn/")>  _
    Partial Public Class WebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each OperationCompleted field holds a SendOrPostCallback, the System.Threading delegate
        ''' that takes one Object state and is the form a SynchronizationContext posts. These fields
        ''' are not assigned in the code shown here, so each one stays Nothing until it is set.
        ''' </summary>
        Private GetTableData_MultipleOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDWListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private InsertDWOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUserPropertyOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetUserPropertyOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPowerOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetPowerOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Get_CTCXOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Get_ALCXOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Get_UserListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private User_DisableOperationCompleted As System.Threading.SendOrPostCallback
        
        Private VerifyPassOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDWOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDWNameOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetRQOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetDWOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetOptionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetOptionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Save_TableDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TableDataBackupOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Record_LogOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Record_LoadOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Record_PagesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Record_ClearOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Record_OtherOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SummaryReportOperationCompleted As System.Threading.SendOrPostCallback
        
        Private IsEscalationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EscalationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CopyLastMonthDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ClearDepartmentDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreatNewDateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReturnReportOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ChangeMyPasswordOperationCompleted As System.Threading.SendOrPostCallback
        
        Private WhetherToArchiveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CopyTheDirectoryOfPreviousUnitsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteDepartmentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteFilesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private User_DeleteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private User_ResetPassOperationCompleted As System.Threading.SendOrPostCallback
        
        Private User_AddOperationCompleted As System.Threading.SendOrPostCallback
        
        Private User_GetIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCurDataVerOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SampleTable_AddOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SampleTable_DownLoadOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SampleTable_LoadListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SampleTable_DeleteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PublicIPOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LoginEmpowerOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LoginEmpower_DeleteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LoginEmpower_LoadListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LoginEmpower_Empower_ONOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LoginEmpower_Empower_OFFOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Get_PeriodListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Get_PeriodListAOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SingleDataWithMultipleUnitsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MultipleDataWithSingleUnitsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LogInOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This is the last per-operation callback field. It follows the same pattern as the fields
        ''' above and starts as Nothing.
        ''' </summary>
        Private LogOutOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This flag is True once credentials have been chosen on purpose, either by a caller or by
        ''' the constructor's non-local branch. While it stays False, the Url setter may reset
        ''' default credentials that were switched on automatically.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' The base constructor has to run first so the base protocol state exists before Url
            ' and UseDefaultCredentials are assigned.
            MyBase.New
            ' Assigning Me.Url calls the shadowing setter below, not the base property directly.
            ' The endpoint comes from a generated application-settings entry.
            Me.Url = My.MySettings.Default.报表管理插件_cn_vallaren_rs_WebService
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment goes through the shadowing setter, which sets
                ' useDefaultCredentialsSetExplicitly to True. The next line must run after it to
                ' put the flag back to False and mark this choice as automatic. If the two lines
                ' were swapped, the flag would stay True and a later move to a remote URL would
                ' keep default credentials.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local URL, no automatic choice was made, so the flag is set to True.
                ' As a result, later Url changes never alter UseDefaultCredentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' The getter passes the value straight through from the base. The setter adds credential
        ''' handling and then stores the new value.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three tests must hold: the current MyBase.Url (still the old value, because
                ' it is read before the assignment below) is local, credentials were not chosen
                ' explicitly, and the new value is not local. For example, moving from a local
                ' endpoint to a remote one after the constructor's automatic choice switches
                ' default credentials off.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writing to MyBase rather than Me skips the shadowing setter, so
                    ' useDefaultCredentialsSetExplicitly stays False.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' This shadows the base property so that every assignment made through this class is
        ''' recorded as explicit.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Setting the flag after any assignment, True or False, stops the Url setter from
                ' later overriding the caller's choice.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event GetTableData_MultipleCompleted As GetTableData_MultipleCompletedEventHandler
        
        '''<remarks/>
        Public Event GetDWListCompleted As GetDWListCompletedEventHandler
        
        '''<remarks/>
        Public Event InsertDWCompleted As InsertDWCompletedEventHandler
        
        '''<remarks/>
        Public Event GetUserPropertyCompleted As GetUserPropertyCompletedEventHandler
        
        '''<remarks/>
        Public Event SetUserPropertyCompleted As SetUserPropertyCompletedEventHandler
        
        '''<remarks/>
        Public Event GetPowerCompleted As GetPowerCompletedEventHandler
        
    End Class
    
End Namespace
