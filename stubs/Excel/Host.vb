' Stand-in for Excel and the VSTO runtime: the host that loads the add-in as Excel does and shows its ribbon and the active sheet.
Imports System.Reflection
Imports Microsoft.Office.Tools
Imports Microsoft.Office.Tools.Ribbon
Imports XlApplication = Microsoft.Office.Interop.Excel.Application

Namespace ExcelStandIn
    Public Class Host
        Public ReadOnly Property App As XlApplication
        Public ReadOnly Property AddIn As AddInBase
        Public ReadOnly Property Ribbons As RibbonBase()
        Friend Window As HostForm

        Private Sub New(app As XlApplication, addIn As AddInBase, ribbons As RibbonBase())
            Me.App = app : Me.AddIn = addIn : Me.Ribbons = ribbons
            ' Without a window, Application.Quit ends the add-in at once (the window does it when it closes).
            AddHandler app.QuitRequested, Sub() If Window Is Nothing Then Shutdown()
        End Sub

        ''' <summary>Creates Excel's Application, the add-in (ThisAddIn) and its ribbons, raises Load and Startup, and optionally shows the window.</summary>
        Public Shared Function Start(addInAssembly As Assembly, showWindow As Boolean) As Host
            Dim app As New XlApplication
            ' Excel starts with a blank workbook, as when it is launched.
            app.Workbooks.Add()
            Dim t = addInAssembly.GetTypes().First(Function(x) GetType(AddInBase).IsAssignableFrom(x) AndAlso Not x.IsAbstract)
            Dim addIn = CType(Activator.CreateInstance(t, True), AddInBase)
            addIn.Initialize(app)
            Dim ribbons = addIn.CreateRibbonObjects()
            For Each r In ribbons
                r.RaiseLoad()
            Next
            addIn.RaiseStartup()
            Dim h As New Host(app, addIn, ribbons)
            If showWindow Then
                h.Window = New HostForm(h)
                h.Window.Show()
            End If
            Return h
        End Function

        ''' <summary>The first ribbon control (any tab, any depth) whose Label is the given text.</summary>
        Public Function FindControl(label As String) As RibbonControl
            Return AllControls().FirstOrDefault(Function(c) c.Label = label)
        End Function

        Friend Iterator Function AllControls() As IEnumerable(Of RibbonControl)
            For Each r In Ribbons
                For Each t In r.Tabs
                    For Each g In t.Groups
                        For Each c In Flatten(g.Items)
                            Yield c
                        Next
                    Next
                Next
            Next
        End Function

        Private Iterator Function Flatten(items As IEnumerable(Of RibbonControl)) As IEnumerable(Of RibbonControl)
            For Each c In items
                Yield c
                Dim children As IEnumerable(Of RibbonControl) = Nothing
                If TypeOf c Is RibbonBox Then children = CType(c, RibbonBox).Items
                If TypeOf c Is RibbonMenu Then children = CType(c, RibbonMenu).Items
                If TypeOf c Is RibbonSplitButton Then children = CType(c, RibbonSplitButton).Items
                If children IsNot Nothing Then
                    For Each k In Flatten(children)
                        Yield k
                    Next
                End If
            Next
        End Function

        ''' <summary>Raises the control's Click (a toggle button flips Checked first). Exceptions propagate to the caller.</summary>
        Public Sub Click(control As RibbonControl)
            control.PerformClick()
        End Sub

        ''' <summary>Selects the address on the active sheet, raising SheetSelectionChange.</summary>
        Public Sub SelectRange(address As String)
            Dim ws As Microsoft.Office.Interop.Excel.Worksheet = App.ActiveSheet
            ws.Range(address).Select()
        End Sub

        Public Sub Shutdown()
            AddIn.RaiseShutdown()
        End Sub
    End Class

    Module Program
        ''' <summary>Loads part.dll beside the exe (or the assembly named by the first argument) and runs the window.</summary>
        <STAThread>
        Sub Main(args As String())
            System.Windows.Forms.Application.EnableVisualStyles()
            Dim path = If(args.Length > 0, args(0), IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "part.dll"))
            Dim h = Host.Start(Assembly.LoadFrom(IO.Path.GetFullPath(path)), True)
            System.Windows.Forms.Application.Run(h.Window)
        End Sub
    End Module
End Namespace
