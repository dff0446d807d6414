' Declares completion events on a partial class that inherits the .NET SOAP client base class, one
' event for each named remote operation. Each event is typed by its own handler delegate. This
' part holds no logic and no shared state; it only fixes the event names and signatures that
' subscribers bind to.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace cn.vallaren.rs

    Partial Public Class WebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Each event uses its own delegate, named after the event with EventHandler in place of
        ''' Completed, so a handler's parameters come from that delegate rather than from the
        ''' standard EventHandler.
        ''' </summary>
        Public Event SetPowerCompleted As SetPowerCompletedEventHandler

        Public Event Get_CTCXCompleted As Get_CTCXCompletedEventHandler

        Public Event Get_ALCXCompleted As Get_ALCXCompletedEventHandler

        Public Event Get_UserListCompleted As Get_UserListCompletedEventHandler

        Public Event User_DisableCompleted As User_DisableCompletedEventHandler

        Public Event VerifyPassCompleted As VerifyPassCompletedEventHandler

        Public Event GetDWCompleted As GetDWCompletedEventHandler

        Public Event GetDWNameCompleted As GetDWNameCompletedEventHandler

        Public Event GetRQCompleted As GetRQCompletedEventHandler

        Public Event SetDWCompleted As SetDWCompletedEventHandler

        Public Event SetOptionCompleted As SetOptionCompletedEventHandler

        Public Event GetOptionCompleted As GetOptionCompletedEventHandler

        ''' <summary>
        ''' Names keep their underscores and casing because Handles clauses and AddHandler calls
        ''' refer to them exactly as written.
        ''' </summary>
        Public Event Save_TableDataCompleted As Save_TableDataCompletedEventHandler

        Public Event TableDataBackupCompleted As TableDataBackupCompletedEventHandler

        Public Event Record_LogCompleted As Record_LogCompletedEventHandler

        Public Event Record_LoadCompleted As Record_LoadCompletedEventHandler

        Public Event Record_PagesCompleted As Record_PagesCompletedEventHandler

        Public Event Record_ClearCompleted As Record_ClearCompletedEventHandler

        Public Event Record_OtherCompleted As Record_OtherCompletedEventHandler

        Public Event SummaryReportCompleted As SummaryReportCompletedEventHandler

        Public Event IsEscalationCompleted As IsEscalationCompletedEventHandler

        Public Event EscalationCompleted As EscalationCompletedEventHandler

        Public Event CopyLastMonthDataCompleted As CopyLastMonthDataCompletedEventHandler

        Public Event ClearDepartmentDataCompleted As ClearDepartmentDataCompletedEventHandler

        ''' <summary>
        ''' The spelling CreatNewDate stands as declared, and renaming it breaks every subscriber
        ''' that names it.
        ''' </summary>
        Public Event CreatNewDateCompleted As CreatNewDateCompletedEventHandler

    End Class

End Namespace
