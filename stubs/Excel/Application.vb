' Stand-in for Excel (Microsoft.Office.Interop.Excel): Application, Workbooks and Window.
Imports System.IO
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel
    Public Class Application
        Public Event SheetSelectionChange(Sh As Object, Target As Range)
        Public Event SheetActivate(Sh As Object)
        Public Event WorkbookActivate(Wb As Workbook)
        Friend Event QuitRequested As EventHandler

        Private mStatusBar As Object = False
        Friend mActive As Workbook
        ''' <summary>Counts changes to what the host window shows (book, sheet, cells, status bar).</summary>
        Friend Stamp As Integer

        Public ReadOnly Property Workbooks As Workbooks
        ''' <summary>
        ''' ScreenUpdating, CellDragAndDrop, DisplayFormulaBar and DisplayStatusBar are only stored,
        ''' and nothing in this class acts on them, whereas Excel applies each of them to its own
        ''' window.
        ''' </summary>
        Public Property ScreenUpdating As Boolean = True
        Public Property EnableEvents As Boolean = True
        Public Property DisplayAlerts As Boolean = True
        Public Property CellDragAndDrop As Boolean = True
        Public Property DisplayFormulaBar As Object = True
        Public Property DisplayStatusBar As Boolean = True

        Public Sub New()
            Workbooks = New Workbooks(Me)
        End Sub

        ''' <summary>Text shown in the status bar, or False for Excel's own text.</summary>
        Public Property StatusBar As Object
            Get
                Return mStatusBar
            End Get
            Set(value As Object)
                mStatusBar = If(TypeOf value Is String AndAlso value <> "", value, False)
                Touch()
            End Set
        End Property

        Public ReadOnly Property ActiveWorkbook As Workbook
            Get
                Return mActive
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As Object
            Get
                Return mActive?.ActiveSheet
            End Get
        End Property

        Public ReadOnly Property ActiveWindow As Window
            Get
                Return mActive?.Window
            End Get
        End Property

        Public ReadOnly Property ActiveCell As Range
            Get
                Dim ws As Worksheet = ActiveSheet
                Return ws?.ActiveCellRange
            End Get
        End Property

        Public ReadOnly Property Selection As Object
            Get
                Dim ws As Worksheet = ActiveSheet
                Return ws?.SelectionRange
            End Get
        End Property

        ''' <summary>
        ''' Every book is closed without saving and without a prompt, whatever DisplayAlerts holds,
        ''' whereas Excel asks about unsaved changes while DisplayAlerts is True.
        ''' </summary>
        Public Sub Quit()
            For Each wb In Workbooks.Books.ToArray()
                wb.Close(False)
            Next
            RaiseEvent QuitRequested(Me, EventArgs.Empty)
        End Sub

        Friend Sub Touch()
            Stamp += 1
        End Sub

        Friend Sub Activate(wb As Workbook)
            If mActive Is wb Then Return
            mActive = wb
            If wb IsNot Nothing AndAlso EnableEvents Then RaiseEvent WorkbookActivate(wb)
            Touch()
        End Sub

        Friend Sub OnSheetActivate(ws As Worksheet)
            If EnableEvents Then RaiseEvent SheetActivate(ws)
            Touch()
        End Sub

        Friend Sub OnSelectionChange(ws As Worksheet, target As Range)
            If EnableEvents Then RaiseEvent SheetSelectionChange(ws, target)
            Touch()
        End Sub
    End Class

    Public Class Workbooks
        Implements IEnumerable
        Private ReadOnly mApp As Application
        Friend ReadOnly Books As New List(Of Workbook)
        Private mNewCount As Integer

        Friend Sub New(app As Application)
            mApp = app
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Books.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As Workbook
            Get
                If TypeOf Index Is String Then Return Books.First(Function(w) String.Equals(w.Name, Index, StringComparison.OrdinalIgnoreCase))
                Return Books(CInt(Index) - 1)
            End Get
        End Property

        ''' <summary>A new workbook with one sheet; it becomes the active workbook.</summary>
        Public Function Add(Optional Template As Object = Nothing) As Workbook
            ' Template is ignored, so the new book always has one empty sheet, whereas Excel
            ' builds the book from the template file it is given.
            mNewCount += 1
            Dim x As New XLWorkbook
            x.AddWorksheet("Sheet1")
            Return Register(New Workbook(mApp, x, "工作簿" & mNewCount, Nothing))
        End Function

        ''' <summary>Opens an .xlsx file (or activates it when already open); it becomes the active workbook.</summary>
        Public Function Open(Filename As String) As Workbook
            ' Only files that ClosedXML can read will load here; Excel itself also opens .xls,
            ' .csv and other formats.
            Dim full = Path.GetFullPath(Filename)
            Dim wb = Books.FirstOrDefault(Function(w) String.Equals(w.FullName, full, StringComparison.OrdinalIgnoreCase))
            If wb IsNot Nothing Then
                wb.Activate()
                Return wb
            End If
            ' Loaded from memory so that the file may be moved or deleted while the book is open.
            Dim x As New XLWorkbook(New MemoryStream(File.ReadAllBytes(full)))
            Return Register(New Workbook(mApp, x, Path.GetFileName(full), full))
        End Function

        Private Function Register(wb As Workbook) As Workbook
            Books.Add(wb)
            mApp.Activate(wb)
            Return wb
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Books.ToArray().GetEnumerator()
        End Function
    End Class

    ''' <summary>The workbook's window; what it shows belongs to the active sheet.</summary>
    Public Class Window
        Private ReadOnly mBook As Workbook

        Friend Sub New(book As Workbook)
            mBook = book
        End Sub

        Private ReadOnly Property Sheet As Worksheet
            Get
                Return mBook.ActiveSheet
            End Get
        End Property

        ''' <summary>
        ''' This value is only stored, so the sheet tabs are not affected, unlike Excel, which hides
        ''' or shows them.
        ''' </summary>
        Public Property DisplayWorkbookTabs As Object = True

        Public Property DisplayGridlines As Boolean
            Get
                Return Sheet.XL.ShowGridLines
            End Get
            Set(value As Boolean)
                Sheet.XL.ShowGridLines = value
                mBook.App.Touch()
            End Set
        End Property

        Public Property DisplayHeadings As Boolean
            Get
                Return Sheet.XL.ShowRowColHeaders
            End Get
            Set(value As Boolean)
                Sheet.XL.ShowRowColHeaders = value
                mBook.App.Touch()
            End Set
        End Property

        ''' <summary>Freezing splits above and left of the active cell, as Excel does.</summary>
        Public Property FreezePanes As Boolean
            Get
                Return Sheet.XL.SheetView.SplitRow > 0 OrElse Sheet.XL.SheetView.SplitColumn > 0
            End Get
            Set(value As Boolean)
                If value Then
                    Sheet.XL.SheetView.Freeze(Sheet.ActiveRow - 1, Sheet.ActiveColumn - 1)
                Else
                    Sheet.XL.SheetView.Freeze(0, 0)
                End If
                mBook.App.Touch()
            End Set
        End Property
    End Class
End Namespace
