Option Strict Off
Option Explicit On

'The glue the Office tools generate: the host creates ThisAddIn, calls Initialize with its
'Application, then CreateRibbonObjects, then raises Startup.
Partial Public Class ThisAddIn
    Inherits Microsoft.Office.Tools.AddInBase

    Friend WithEvents Application As Microsoft.Office.Interop.Excel.Application

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overrides Sub Initialize(ByVal app As Microsoft.Office.Interop.Excel.Application)
        Me.Application = app
        Globals.ThisAddIn = Me
        Globals.Factory = New Microsoft.Office.Tools.Excel.ApplicationFactory
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overrides Function CreateRibbonObjects() As Microsoft.Office.Tools.Ribbon.RibbonBase()
        Dim ribbons As Microsoft.Office.Tools.Ribbon.RibbonBase() = {New Ribbon1()}
        Globals.Ribbons = New ThisRibbonCollection(ribbons)
        Return ribbons
    End Function
End Class

Partial Friend NotInheritable Class Globals

    Private Sub New()
        MyBase.New()
    End Sub

    Friend Shared ThisAddIn As ThisAddIn

    Friend Shared Ribbons As ThisRibbonCollection

    Friend Shared Factory As Microsoft.Office.Tools.Excel.ApplicationFactory
End Class

Partial Friend NotInheritable Class ThisRibbonCollection
    Inherits Microsoft.Office.Tools.Ribbon.RibbonCollectionBase

    <System.Diagnostics.DebuggerNonUserCode()>
    Friend Sub New(ByVal ribbons As System.Collections.Generic.IEnumerable(Of Microsoft.Office.Tools.Ribbon.RibbonBase))
        MyBase.New(ribbons)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Friend ReadOnly Property Ribbon1() As Ribbon1
        Get
            Return Me.GetRibbon(Of Ribbon1)()
        End Get
    End Property
End Class
