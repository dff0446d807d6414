' Stand-in for Excel (Microsoft.Office.Interop.Excel): Workbook, Sheets, Names and Name, backed by a ClosedXML workbook.
Imports System.IO
Imports System.Runtime.InteropServices
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel
    Public Class Workbook
        Friend ReadOnly App As Application
        Friend ReadOnly XL As XLWorkbook
        Friend ReadOnly Window As Window
        Private ReadOnly mSheets As New Dictionary(Of IXLWorksheet, Worksheet)
        Private mActiveSheet As Worksheet
        Private mName As String, mFullName As String

        Public Property Saved As Boolean

        Friend Sub New(app As Application, xl As XLWorkbook, name As String, fullName As String)
            Me.App = app : Me.XL = xl : mName = name : mFullName = fullName
            Window = New Window(Me)
            Dim first = xl.Worksheets.FirstOrDefault(Function(s) s.TabActive AndAlso s.Visibility = XLWorksheetVisibility.Visible)
            If first Is Nothing Then first = xl.Worksheets.First(Function(s) s.Visibility = XLWorksheetVisibility.Visible)
            mActiveSheet = Wrap(first)
            Saved = True
        End Sub

        Friend Function Wrap(x As IXLWorksheet) As Worksheet
            Dim ws As Worksheet = Nothing
            If Not mSheets.TryGetValue(x, ws) Then
                ws = New Worksheet(Me, x)
                mSheets(x) = ws
            End If
            Return ws
        End Function

        Public ReadOnly Property Application As Application
            Get
                Return App
            End Get
        End Property

        Public ReadOnly Property Name As String
            Get
                Return mName
            End Get
        End Property

        Public ReadOnly Property FullName As String
            Get
                Return If(mFullName, mName)
            End Get
        End Property

        Public ReadOnly Property Path As String
            Get
                Return If(mFullName Is Nothing, "", IO.Path.GetDirectoryName(mFullName))
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As Object
            Get
                Return mActiveSheet
            End Get
        End Property

        Friend Sub SetActiveSheet(ws As Worksheet)
            If mActiveSheet Is ws Then Return
            mActiveSheet = ws
            If App.mActive Is Me Then App.OnSheetActivate(ws)
        End Sub

        Public ReadOnly Property Sheets As Sheets
            Get
                Return New Sheets(Me)
            End Get
        End Property

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return New Sheets(Me)
            End Get
        End Property

        Public ReadOnly Property Names As Names
            Get
                Return New Names(Me)
            End Get
        End Property

        Public ReadOnly Property ProtectStructure As Boolean
            Get
                Return XL.IsProtected AndAlso (CType(XL, IXLWorkbook).Protection.AllowedElements And XLWorkbookProtectionElements.Structure) = 0
            End Get
        End Property

        Public ReadOnly Property ProtectWindows As Boolean
            Get
                Return XL.IsProtected AndAlso (CType(XL, IXLWorkbook).Protection.AllowedElements And XLWorkbookProtectionElements.Windows) = 0
            End Get
        End Property

        Public Sub Protect(Optional Password As Object = Nothing, Optional [Structure] As Object = Nothing, Optional Windows As Object = Nothing)
            Dim allowed = XLWorkbookProtectionElements.Everything
            If [Structure] Is Nothing OrElse CBool([Structure]) Then allowed = allowed And Not XLWorkbookProtectionElements.Structure
            If Windows IsNot Nothing AndAlso CBool(Windows) Then allowed = allowed And Not XLWorkbookProtectionElements.Windows
            If Password Is Nothing OrElse CStr(Password) = "" Then
                XL.Protect(allowed)
            Else
                XL.Protect(CStr(Password), XLProtectionAlgorithm.Algorithm.SimpleHash, allowed)
            End If
            App.Touch()
        End Sub

        Public Sub Unprotect(Optional Password As Object = Nothing)
            Try
                If Password Is Nothing OrElse CStr(Password) = "" Then XL.Unprotect() Else XL.Unprotect(CStr(Password))
            Catch ex As Exception
                Throw New COMException("密码不正确。", ex)
            End Try
            App.Touch()
        End Sub

        Public Sub Activate()
            App.Activate(Me)
        End Sub

        ''' <summary>Closes the book (saving first when SaveChanges is True); another open book becomes active.</summary>
        Public Sub Close(Optional SaveChanges As Object = Nothing, Optional Filename As Object = Nothing, Optional RouteWorkbook As Object = Nothing)
            ' When SaveChanges is omitted, this stub closes the book without saving and without
            ' asking. Excel instead asks the user whether to save a book that has unsaved changes.
            If SaveChanges IsNot Nothing AndAlso CBool(SaveChanges) Then
                If Filename IsNot Nothing Then SaveAs(CStr(Filename)) Else Save()
            End If
            App.Workbooks.Books.Remove(Me)
            If App.mActive Is Me Then
                App.mActive = Nothing
                App.Activate(App.Workbooks.Books.LastOrDefault())
                App.Touch()
            End If
            XL.Dispose()
        End Sub

        Public Sub Save()
            If mFullName Is Nothing Then Throw New COMException("工作簿尚未保存到文件。")
            SaveTo(mFullName)
        End Sub

        Public Sub SaveAs(Filename As Object)
            Dim full = IO.Path.GetFullPath(CStr(Filename))
            SaveTo(full)
            mFullName = full : mName = IO.Path.GetFileName(full)
            App.Touch()
        End Sub

        Public Sub SaveCopyAs(Filename As Object)
            SaveTo(IO.Path.GetFullPath(CStr(Filename)))
        End Sub

        Private Sub SaveTo(file As String)
            For Each s In XL.Worksheets
                s.TabActive = s Is mActiveSheet.XL
                s.TabSelected = s.TabActive
                Dim ws = Wrap(s)
                s.ActiveCell = s.Cell(ws.ActiveRow, ws.ActiveColumn)
            Next
            Using ms As New MemoryStream
                XL.SaveAs(ms)
                IO.File.WriteAllBytes(file, ms.ToArray())
            End Using
            Saved = True
        End Sub

        ''' <summary>Printing is Excel's renderer; the stand-in prints nothing.</summary>
        Public Sub PrintOutEx(Optional From As Object = Nothing, Optional [To] As Object = Nothing, Optional Copies As Object = Nothing, Optional Preview As Object = Nothing,
                              Optional ActivePrinter As Object = Nothing, Optional PrintToFile As Object = Nothing, Optional Collate As Object = Nothing,
                              Optional PrToFileName As Object = Nothing, Optional IgnorePrintAreas As Object = Nothing)
        End Sub
    End Class

    Public Class Sheets
        Implements IEnumerable
        Private ReadOnly mBook As Workbook

        Friend Sub New(book As Workbook)
            mBook = book
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mBook.XL.Worksheets.Count
            End Get
        End Property

        ''' <summary>A sheet by name or by 1-based position; an unknown name throws.</summary>
        Default Public ReadOnly Property Item(Index As Object) As Object
            Get
                Dim x As IXLWorksheet = Nothing
                If TypeOf Index Is String Then
                    If Not mBook.XL.TryGetWorksheet(CStr(Index), x) Then Throw New COMException("下标越界: " & CStr(Index))
                Else
                    ' A position with no sheet fails with whatever ClosedXML raises here, not the
                    ' COMException that Excel raises for a subscript out of range.
                    x = mBook.XL.Worksheet(CInt(Index))
                End If
                Return mBook.Wrap(x)
            End Get
        End Property

        ''' <summary>Adds Count sheets before/after the given sheet (default: before the active one); the new sheet becomes active.</summary>
        Public Function Add(Optional Before As Object = Nothing, Optional After As Object = Nothing, Optional Count As Object = Nothing, Optional Type As Object = Nothing) As Object
            If mBook.ProtectStructure Then Throw New COMException("工作簿受保护，不能更改。")
            Dim pos As Integer
            If After IsNot Nothing Then
                pos = CType(After, Worksheet).XL.Position + 1
            ElseIf Before IsNot Nothing Then
                pos = CType(Before, Worksheet).XL.Position
            Else
                pos = CType(mBook.ActiveSheet, Worksheet).XL.Position
            End If
            ' The Type argument is ignored, so only worksheets are ever added. In Excel, Type can
            ' ask for other sheet kinds, such as a chart.
            Dim n = If(Count Is Nothing, 1, CInt(Count))
            Dim added As Worksheet = Nothing
            For i = 1 To n
                Dim k = mBook.XL.Worksheets.Count + 1
                Dim x As IXLWorksheet = Nothing
                While mBook.XL.TryGetWorksheet("Sheet" & k, x)
                    k += 1
                End While
                added = mBook.Wrap(mBook.XL.AddWorksheet("Sheet" & k, pos + i - 1))
            Next
            mBook.Saved = False
            mBook.SetActiveSheet(added)
            Return added
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mBook.XL.Worksheets.OrderBy(Function(s) s.Position).Select(Function(s) mBook.Wrap(s)).ToArray().GetEnumerator()
        End Function
    End Class

    Public Class Names
        Implements IEnumerable
        Private ReadOnly mBook As Workbook

        Friend Sub New(book As Workbook)
            mBook = book
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                ' Only workbook-level names are counted and listed here. Excel's Workbook.Names
                ' also includes names scoped to a single sheet.
                Return mBook.XL.DefinedNames.Count()
            End Get
        End Property

        ''' <summary>A workbook-level defined name by name or 1-based index; a missing one throws.</summary>
        Default Public ReadOnly Property Item(Index As Object, Optional IndexLocal As Object = Nothing, Optional RefersTo As Object = Nothing) As Name
            Get
                Dim dn As IXLDefinedName = Nothing
                If TypeOf Index Is String Then
                    If Not mBook.XL.DefinedNames.TryGetValue(CStr(Index), dn) Then Throw New COMException("名称不存在: " & CStr(Index))
                Else
                    ' An index outside 1 to Count fails with a .NET exception from ElementAt, not
                    ' the COMException that Excel raises.
                    dn = mBook.XL.DefinedNames.ElementAt(CInt(Index) - 1)
                End If
                Return New Name(mBook, dn)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mBook.XL.DefinedNames.Select(Function(d) New Name(mBook, d)).ToArray().GetEnumerator()
        End Function
    End Class

    Public Class Name
        Private ReadOnly mBook As Workbook
        Private ReadOnly mDefinedName As IXLDefinedName

        Friend Sub New(book As Workbook, dn As IXLDefinedName)
            mBook = book : mDefinedName = dn
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return mDefinedName.Name
            End Get
        End Property

        Public ReadOnly Property RefersTo As String
            Get
                Return "=" & mDefinedName.RefersTo
            End Get
        End Property

        Public ReadOnly Property RefersToRange As Range
            Get
                Return Range.FromRanges(mBook, mDefinedName.Ranges)
            End Get
        End Property
    End Class
End Namespace
