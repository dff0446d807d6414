' Stand-in for Excel (Microsoft.Office.Interop.Excel): Worksheet, PageSetup and Tab, backed by a ClosedXML worksheet.
Imports System.Runtime.InteropServices
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel
    Public Class Worksheet
        Friend ReadOnly Book As Workbook
        Friend ReadOnly XL As IXLWorksheet
        Friend ActiveRow As Integer = 1, ActiveColumn As Integer = 1
        Friend SelectionRange As Range

        ''' <summary>`New Worksheet` compiles against the real interop; such an object belongs to no workbook and is never used.</summary>
        Public Sub New()
        End Sub

        Friend Sub New(book As Workbook, xl As IXLWorksheet)
            Me.Book = book : Me.XL = xl
            Dim c = xl.ActiveCell
            If c IsNot Nothing Then ActiveRow = c.Address.RowNumber : ActiveColumn = c.Address.ColumnNumber
            SelectionRange = ActiveCellRange
        End Sub

        Friend ReadOnly Property ActiveCellRange As Range
            Get
                Return New Range(Me, New Rect(ActiveRow, ActiveColumn, ActiveRow, ActiveColumn))
            End Get
        End Property

        Public ReadOnly Property Application As Application
            Get
                Return Book.App
            End Get
        End Property

        Public ReadOnly Property Parent As Object
            Get
                Return Book
            End Get
        End Property

        ''' <summary>Excel's naming rules apply: 1-31 characters, none of : \ / ? * [ ], unique in the book.</summary>
        Public Property Name As String
            Get
                Return XL.Name
            End Get
            Set(value As String)
                If value Is Nothing OrElse value.Length = 0 OrElse value.Length > 31 OrElse value.IndexOfAny(":\/?*[]".ToCharArray()) >= 0 OrElse
                   value.StartsWith("'") OrElse value.EndsWith("'") Then Throw New COMException("工作表名称无效: " & value)
                If Book.ProtectStructure Then Throw New COMException("工作簿受保护，不能更改。")
                Dim other As IXLWorksheet = Nothing
                If Book.XL.TryGetWorksheet(value, other) AndAlso other IsNot XL Then Throw New COMException("工作表名称已被占用: " & value)
                XL.Name = value
                Book.App.Touch()
            End Set
        End Property

        Public Function Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Dim r = Excel.Range.Parse(Me, Cell1)
            If Cell2 IsNot Nothing Then r = r.Span(Excel.Range.Parse(Me, Cell2))
            Return r
        End Function

        ''' <summary>ws(x) is read as ws.Range(x), as the add-in uses it.</summary>
        Default Public ReadOnly Property Item(Cell As Object) As Range
            Get
                Return Range(Cell)
            End Get
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, New Rect(1, 1, XLHelper.MaxRowNumber, XLHelper.MaxColumnNumber))
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return New Range(Me, New Rect(1, 1, XLHelper.MaxRowNumber, XLHelper.MaxColumnNumber), RangeKind.Rows)
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return New Range(Me, New Rect(1, 1, XLHelper.MaxRowNumber, XLHelper.MaxColumnNumber), RangeKind.Columns)
            End Get
        End Property

        ''' <summary>From the first to the last used (or formatted) cell; $A$1 on an empty sheet.</summary>
        Public ReadOnly Property UsedRange As Range
            Get
                Dim u = XL.RangeUsed(XLCellsUsedOptions.All)
                If u Is Nothing Then Return New Range(Me, New Rect(1, 1, 1, 1))
                Return New Range(Me, New Rect(u.RangeAddress.FirstAddress.RowNumber, u.RangeAddress.FirstAddress.ColumnNumber,
                                              u.RangeAddress.LastAddress.RowNumber, u.RangeAddress.LastAddress.ColumnNumber))
            End Get
        End Property

        Public ReadOnly Property PageSetup As PageSetup
            Get
                Return New PageSetup(XL)
            End Get
        End Property

        Public ReadOnly Property Tab As Tab
            Get
                Return New Tab(Me)
            End Get
        End Property

        Public Property Visible As XlSheetVisibility
            Get
                Select Case XL.Visibility
                    Case XLWorksheetVisibility.Hidden : Return XlSheetVisibility.xlSheetHidden
                    Case XLWorksheetVisibility.VeryHidden : Return XlSheetVisibility.xlSheetVeryHidden
                    Case Else : Return XlSheetVisibility.xlSheetVisible
                End Select
            End Get
            Set(value As XlSheetVisibility)
                ' This stub does not check what Excel checks before changing visibility. Excel
                ' raises an error when this would hide the last visible sheet, or when the
                ' workbook's structure is protected.
                XL.Visibility = If(value = XlSheetVisibility.xlSheetHidden, XLWorksheetVisibility.Hidden,
                                   If(value = XlSheetVisibility.xlSheetVeryHidden, XLWorksheetVisibility.VeryHidden, XLWorksheetVisibility.Visible))
                Book.App.Touch()
            End Set
        End Property

        Public ReadOnly Property ProtectContents As Boolean
            Get
                Return XL.IsProtected
            End Get
        End Property

        Public Sub Protect(Optional Password As Object = Nothing, Optional DrawingObjects As Object = Nothing, Optional Contents As Object = Nothing,
                           Optional Scenarios As Object = Nothing, Optional UserInterfaceOnly As Object = Nothing)
            ' Only Password is used. DrawingObjects, Contents, Scenarios and UserInterfaceOnly are
            ' ignored, so for example UserInterfaceOnly:=True does not leave the sheet open to
            ' code as it does in Excel.
            Dim allowed = XLSheetProtectionElements.SelectLockedCells Or XLSheetProtectionElements.SelectUnlockedCells
            If Password Is Nothing OrElse CStr(Password) = "" Then
                XL.Protect(allowed)
            Else
                XL.Protect(CStr(Password), XLProtectionAlgorithm.Algorithm.SimpleHash, allowed)
            End If
            Book.App.Touch()
        End Sub

        Public Sub Unprotect(Optional Password As Object = Nothing)
            Try
                If Password Is Nothing OrElse CStr(Password) = "" Then XL.Unprotect() Else XL.Unprotect(CStr(Password))
            Catch ex As Exception
                Throw New COMException("密码不正确。", ex)
            End Try
            Book.App.Touch()
        End Sub

        ''' <summary>Makes this the active sheet of its workbook (raising SheetActivate when that changes).</summary>
        Public Sub [Select](Optional Replace As Object = Nothing)
            ' Replace is ignored, so this never adds the sheet to a group of selected sheets. In
            ' Excel, Replace:=False extends the current selection instead of replacing it.
            Book.SetActiveSheet(Me)
        End Sub

        Public Sub Activate()
            Book.SetActiveSheet(Me)
        End Sub

        ''' <summary>Print preview is Excel's renderer; the stand-in shows nothing.</summary>
        Public Sub PrintPreview(Optional EnableChanges As Object = Nothing)
        End Sub
    End Class

    Public Class PageSetup
        Private ReadOnly mSheet As IXLWorksheet

        Friend Sub New(sheet As IXLWorksheet)
            mSheet = sheet
        End Sub

        Public Property BlackAndWhite As Boolean
            Get
                Return mSheet.PageSetup.BlackAndWhite
            End Get
            Set(value As Boolean)
                mSheet.PageSetup.BlackAndWhite = value
            End Set
        End Property
    End Class

    Public Class Tab
        Private ReadOnly mSheet As Worksheet

        Friend Sub New(sheet As Worksheet)
            mSheet = sheet
        End Sub

        ''' <summary>The tab colour as a BGR integer; False when the tab has no colour (set False to clear it).</summary>
        Public Property Color As Object
            Get
                Dim c = mSheet.XL.TabColor
                If c Is Nothing OrElse Not c.HasValue Then Return False
                Return XlColors.ToBgr(c, mSheet.Book.XL)
            End Get
            Set(value As Object)
                If TypeOf value Is Boolean AndAlso Not CBool(value) Then
                    mSheet.XL.TabColor = XLColor.NoColor
                Else
                    mSheet.XL.TabColor = XlColors.FromBgr(CInt(value))
                End If
                mSheet.Book.App.Touch()
            End Set
        End Property
    End Class
End Namespace
