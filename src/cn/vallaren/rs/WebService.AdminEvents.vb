' Declares the completion events of a SOAP web service client, one event per remote operation,
' following the .NET event-based asynchronous pattern. Callers attach handlers whose signature is
' fixed by each event's delegate type. Option Strict Off permits late binding and implicit
' narrowing conversions throughout this file.
Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace cn.vallaren.rs
    
    Partial Public Class WebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' In Visual Basic only the declaring class can raise an event, so these events are raised
        ''' from inside WebService; outside code can only add or remove handlers.
        ''' </summary>
        Public Event ReturnReportCompleted As ReturnReportCompletedEventHandler
        
        Public Event ChangeMyPasswordCompleted As ChangeMyPasswordCompletedEventHandler
        
        Public Event WhetherToArchiveCompleted As WhetherToArchiveCompletedEventHandler
        
        Public Event CopyTheDirectoryOfPreviousUnitsCompleted As CopyTheDirectoryOfPreviousUnitsCompletedEventHandler
        
        Public Event DeleteDepartmentCompleted As DeleteDepartmentCompletedEventHandler
        
        Public Event DeleteFilesCompleted As DeleteFilesCompletedEventHandler
        
        Public Event User_DeleteCompleted As User_DeleteCompletedEventHandler
        
        ''' <summary>
        ''' Password reset for a user is a separate event from ChangeMyPassword, so each needs its
        ''' own handler.
        ''' </summary>
        Public Event User_ResetPassCompleted As User_ResetPassCompletedEventHandler
        
        Public Event User_AddCompleted As User_AddCompletedEventHandler
        
        Public Event User_GetIDCompleted As User_GetIDCompletedEventHandler
        
        Public Event GetCurDataVerCompleted As GetCurDataVerCompletedEventHandler
        
        Public Event SampleTable_AddCompleted As SampleTable_AddCompletedEventHandler
        
        Public Event SampleTable_DownLoadCompleted As SampleTable_DownLoadCompletedEventHandler
        
        Public Event SampleTable_LoadListCompleted As SampleTable_LoadListCompletedEventHandler
        
        Public Event SampleTable_DeleteCompleted As SampleTable_DeleteCompletedEventHandler
        
        Public Event PublicIPCompleted As PublicIPCompletedEventHandler
        
        Public Event LoginEmpowerCompleted As LoginEmpowerCompletedEventHandler
        
        Public Event LoginEmpower_DeleteCompleted As LoginEmpower_DeleteCompletedEventHandler
        
        Public Event LoginEmpower_LoadListCompleted As LoginEmpower_LoadListCompletedEventHandler
        
        ''' <summary>
        ''' The ON and OFF grant operations complete through two different events, so a caller that
        ''' uses both must subscribe to each.
        ''' </summary>
        Public Event LoginEmpower_Empower_ONCompleted As LoginEmpower_Empower_ONCompletedEventHandler
        
        Public Event LoginEmpower_Empower_OFFCompleted As LoginEmpower_Empower_OFFCompletedEventHandler
        
        ''' <summary>
        ''' A handler attached after the operation has already completed is not called for that
        ''' earlier result.
        ''' </summary>
        Public Event Get_PeriodListCompleted As Get_PeriodListCompletedEventHandler
        
    End Class
    
End Namespace
