' Stand-in for Excel (Microsoft.Office.Interop.Excel): Range and Areas, backed by ClosedXML cells.
Imports System.Globalization
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel
    Friend Structure Rect
        Public R1, C1, R2, C2 As Integer
        Public Sub New(r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            Me.R1 = Math.Min(r1, r2) : Me.C1 = Math.Min(c1, c2) : Me.R2 = Math.Max(r1, r2) : Me.C2 = Math.Max(c1, c2)
        End Sub
        Public ReadOnly Property Rows As Integer
            Get
                Return R2 - R1 + 1
            End Get
        End Property
        Public ReadOnly Property Cols As Integer
            Get
                Return C2 - C1 + 1
            End Get
        End Property
    End Structure

    Friend Enum RangeKind
        Cells
        Rows
        Columns
    End Enum

    ''' <summary>One or more rectangular areas of a sheet. Rows/Columns ranges count and enumerate whole rows/columns.</summary>
    Public Class Range
        Implements IEnumerable
        Friend ReadOnly Sheet As Worksheet
        Friend ReadOnly Rects As List(Of Rect)
        Friend ReadOnly Kind As RangeKind

        Friend Sub New(sheet As Worksheet, rect As Rect, Optional kind As RangeKind = RangeKind.Cells)
            Me.New(sheet, New List(Of Rect) From {rect}, kind)
        End Sub

        Friend Sub New(sheet As Worksheet, rects As List(Of Rect), Optional kind As RangeKind = RangeKind.Cells)
            Me.Sheet = sheet : Me.Rects = rects : Me.Kind = kind
        End Sub

#Region "Parsing addresses"
        Private Shared ReadOnly CellRx As New Regex("^\$?([A-Z]{1,3})\$?(\d+)(?::\$?([A-Z]{1,3})\$?(\d+))?$", RegexOptions.IgnoreCase)
        Private Shared ReadOnly RowsRx As New Regex("^\$?(\d+):\$?(\d+)$")
        Private Shared ReadOnly ColsRx As New Regex("^\$?([A-Z]{1,3}):\$?([A-Z]{1,3})$", RegexOptions.IgnoreCase)

        ''' <summary>An address ("B3", "$A$1:C9", "1:1", "A:C", "A1,C3:D4") or a defined name. A Range argument stands for its value.</summary>
        Friend Shared Function Parse(ws As Worksheet, arg As Object, Optional rowOffset As Integer = 0, Optional colOffset As Integer = 0) As Range
            If TypeOf arg Is Range Then arg = CType(arg, Range).Value2
            Dim s = CStr(arg).Trim()
            Dim rects As New List(Of Rect)
            For Each part In s.Split(","c)
                Dim p = part.Trim()
                Dim bang = p.LastIndexOf("!"c)
                If bang >= 0 Then
                    If Not String.Equals(p.Substring(0, bang).Trim("'"c), ws.Name, StringComparison.OrdinalIgnoreCase) Then Throw New COMException("引用无效: " & s)
                    p = p.Substring(bang + 1)
                End If
                Dim m = CellRx.Match(p)
                If m.Success Then
                    Dim r1 = CInt(m.Groups(2).Value), c1 = XLHelper.GetColumnNumberFromLetter(m.Groups(1).Value)
                    If m.Groups(3).Success Then
                        rects.Add(New Rect(r1 + rowOffset, c1 + colOffset, CInt(m.Groups(4).Value) + rowOffset, XLHelper.GetColumnNumberFromLetter(m.Groups(3).Value) + colOffset))
                    Else
                        rects.Add(New Rect(r1 + rowOffset, c1 + colOffset, r1 + rowOffset, c1 + colOffset))
                    End If
                    Continue For
                End If
                m = RowsRx.Match(p)
                If m.Success Then
                    rects.Add(New Rect(CInt(m.Groups(1).Value) + rowOffset, 1, CInt(m.Groups(2).Value) + rowOffset, XLHelper.MaxColumnNumber))
                    Continue For
                End If
                m = ColsRx.Match(p)
                If m.Success Then
                    rects.Add(New Rect(1, XLHelper.GetColumnNumberFromLetter(m.Groups(1).Value) + colOffset, XLHelper.MaxRowNumber, XLHelper.GetColumnNumberFromLetter(m.Groups(2).Value) + colOffset))
                    Continue For
                End If
                ' A defined name: sheet-level first, then workbook-level; it must refer to this sheet.
                Dim dn As IXLDefinedName = Nothing
                Dim found = False
                Try
                    found = p <> "" AndAlso (ws.XL.DefinedNames.TryGetValue(p, dn) OrElse ws.Book.XL.DefinedNames.TryGetValue(p, dn))
                Catch ex As ArgumentException
                End Try
                If Not found Then Throw New COMException("引用无效: " & s)
                Dim named = FromRanges(ws.Book, dn.Ranges)
                If named.Sheet IsNot ws Then Throw New COMException("名称 " & p & " 不在工作表 " & ws.Name & " 上")
                rects.AddRange(named.Rects)
            Next
            Return New Range(ws, rects)
        End Function

        Friend Shared Function FromRanges(book As Workbook, ranges As IXLRanges) As Range
            Dim rects As New List(Of Rect)
            Dim ws As Worksheet = Nothing
            For Each r In ranges
                ws = book.Wrap(r.Worksheet)
                rects.Add(New Rect(r.RangeAddress.FirstAddress.RowNumber, r.RangeAddress.FirstAddress.ColumnNumber, r.RangeAddress.LastAddress.RowNumber, r.RangeAddress.LastAddress.ColumnNumber))
            Next
            If ws Is Nothing Then Throw New COMException("名称没有引用单元格")
            Return New Range(ws, rects)
        End Function

        Friend Function Span(other As Range) As Range
            Dim a = Rects(0), b = other.Rects(0)
            Return New Range(Sheet, New Rect(Math.Min(a.R1, b.R1), Math.Min(a.C1, b.C1), Math.Max(a.R2, b.R2), Math.Max(a.C2, b.C2)))
        End Function
#End Region

#Region "Cells of the range"
        Private ReadOnly Property XS As IXLWorksheet
            Get
                Return Sheet.XL
            End Get
        End Property

        Private ReadOnly Property FirstCell As IXLCell
            Get
                Return XS.Cell(Rects(0).R1, Rects(0).C1)
            End Get
        End Property

        Private Iterator Function AllCells() As IEnumerable(Of IXLCell)
            For Each a In Rects
                For r = a.R1 To a.R2
                    For c = a.C1 To a.C2
                        Yield XS.Cell(r, c)
                    Next
                Next
            Next
        End Function

        Private Iterator Function XRanges() As IEnumerable(Of IXLRange)
            For Each a In Rects
                Yield XS.Range(a.R1, a.C1, a.R2, a.C2)
            Next
        End Function

        Private Sub Changed()
            Sheet.Book.Saved = False
            Sheet.Book.App.Touch()
        End Sub

        ''' <summary>Excel refuses to change a locked cell on a protected sheet.</summary>
        Private Sub CheckWritable(c As IXLCell)
            If XS.IsProtected AndAlso c.Style.Protection.Locked Then Throw New COMException("您试图更改的单元格或图表位于受保护的工作表中。")
        End Sub

        ''' <summary>The common value of a property over all cells, or DBNull when the cells differ (as Excel reports mixed formats).</summary>
        Private Function Common(f As Func(Of IXLCell, Object)) As Object
            Dim first As Object = Nothing, seen = False
            For Each c In AllCells()
                Dim v = f(c)
                If Not seen Then
                    first = v : seen = True
                ElseIf Not Equals(first, v) Then
                    Return DBNull.Value
                End If
            Next
            Return first
        End Function
#End Region

#Region "Values and formulas"
        Private Function CellValue(c As IXLCell, asValue2 As Boolean) As Object
            Dim v As XLCellValue
            Try
                v = c.Value
            Catch ex As Exception
                v = c.CachedValue
            End Try
            Select Case v.Type
                Case XLDataType.Blank : Return Nothing
                Case XLDataType.Boolean : Return v.GetBoolean()
                Case XLDataType.Number : Return v.GetNumber()
                Case XLDataType.Text : Return v.GetText()
                Case XLDataType.DateTime : Return If(asValue2, CObj(v.GetDateTime().ToOADate()), v.GetDateTime())
                Case XLDataType.TimeSpan : Return v.GetTimeSpan().TotalDays
                Case Else : Return ErrorCode(v.GetError())
            End Select
        End Function

        Private Shared Function ErrorCode(e As XLError) As Integer
            Select Case e
                Case XLError.NullValue : Return -2146826288
                Case XLError.DivisionByZero : Return -2146826281
                Case XLError.IncompatibleValue : Return -2146826273
                Case XLError.CellReference : Return -2146826265
                Case XLError.NameNotRecognized : Return -2146826259
                Case XLError.NumberInvalid : Return -2146826252
                Case Else : Return -2146826246
            End Select
        End Function

        ''' <summary>One cell gives its value; several give a 1-based 2-D array of the first area, as Excel does.</summary>
        Private Function ReadAll(f As Func(Of IXLCell, Object)) As Object
            Dim a = Rects(0)
            If Rects.Count = 1 AndAlso a.Rows = 1 AndAlso a.Cols = 1 Then Return f(FirstCell)
            Dim arr = System.Array.CreateInstance(GetType(Object), New Integer() {a.Rows, a.Cols}, New Integer() {1, 1})
            For r = 1 To a.Rows
                For c = 1 To a.Cols
                    arr.SetValue(f(XS.Cell(a.R1 + r - 1, a.C1 + c - 1)), r, c)
                Next
            Next
            Return arr
        End Function

        ''' <summary>A scalar goes to every cell; a 2-D array is laid over the first area.</summary>
        Private Sub WriteAll(value As Object, f As Action(Of IXLCell, Object))
            Dim arr = TryCast(value, System.Array)
            If arr IsNot Nothing AndAlso arr.Rank = 2 Then
                Dim a = Rects(0)
                For r = 0 To Math.Min(a.Rows, arr.GetLength(0)) - 1
                    For c = 0 To Math.Min(a.Cols, arr.GetLength(1)) - 1
                        Dim cell = XS.Cell(a.R1 + r, a.C1 + c)
                        CheckWritable(cell)
                        f(cell, arr.GetValue(arr.GetLowerBound(0) + r, arr.GetLowerBound(1) + c))
                    Next
                Next
            Else
                For Each cell In AllCells()
                    CheckWritable(cell)
                    f(cell, value)
                Next
            End If
            Changed()
        End Sub

        ''' <summary>Enters a value as Excel does: "'x" is text, "=..." a formula, numeric text a number (unless the cell is formatted as text "@").</summary>
        Private Shared Sub Enter(c As IXLCell, value As Object)
            c.Style.IncludeQuotePrefix = False
            If value Is Nothing OrElse TypeOf value Is DBNull Then
                c.Value = Blank.Value
            ElseIf TypeOf value Is String Then
                Dim s = CStr(value)
                Dim d As Double, dt As Date
                If s = "" Then
                    c.Value = Blank.Value
                ElseIf s.StartsWith("'") Then
                    c.Value = s.Substring(1)
                    c.Style.IncludeQuotePrefix = True
                ElseIf c.Style.NumberFormat.Format = "@" OrElse c.Style.NumberFormat.NumberFormatId = 49 Then
                    c.Value = s
                ElseIf s.StartsWith("=") AndAlso s.Length > 1 Then
                    c.FormulaA1 = s.Substring(1)
                ElseIf Double.TryParse(s, NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, d) Then
                    c.Value = d
                ElseIf Date.TryParseExact(s, {"yyyy-M-d", "yyyy/M/d"}, CultureInfo.InvariantCulture, DateTimeStyles.None, dt) Then
                    c.Value = dt
                Else
                    c.Value = s
                End If
            ElseIf TypeOf value Is Boolean Then
                c.Value = CBool(value)
            ElseIf TypeOf value Is Date Then
                c.Value = CDate(value)
            Else
                c.Value = Convert.ToDouble(value, CultureInfo.InvariantCulture)
            End If
        End Sub

        ''' <summary>
        ''' The RangeValueDataType argument is ignored in this stub, so Value always returns plain
        ''' cell values; Excel returns XML spreadsheet text for xlRangeValueXMLSpreadsheet.
        ''' </summary>
        Public Property Value(Optional RangeValueDataType As Object = Nothing) As Object
            Get
                Return ReadAll(Function(c) CellValue(c, False))
            End Get
            Set(value As Object)
                WriteAll(value, AddressOf Enter)
            End Set
        End Property

        Public Property Value2 As Object
            Get
                Return ReadAll(Function(c) CellValue(c, True))
            End Get
            Set(value As Object)
                WriteAll(value, AddressOf Enter)
            End Set
        End Property

        Private Function CellFormula(c As IXLCell) As Object
            If c.HasFormula Then Return "=" & c.FormulaA1
            Dim v = CellValue(c, True)
            If v Is Nothing Then Return ""
            If TypeOf v Is Boolean Then Return If(CBool(v), "TRUE", "FALSE")
            If TypeOf v Is Double Then Return CDbl(v).ToString("R", CultureInfo.InvariantCulture)
            Return If(c.Style.IncludeQuotePrefix, "'", "") & v.ToString()
        End Function

        ''' <summary>A formula typed into several cells shifts its relative references per cell, as in Excel.</summary>
        Public Property Formula As Object
            Get
                Return ReadAll(AddressOf CellFormula)
            End Get
            Set(value As Object)
                Dim s = TryCast(value, String)
                If s IsNot Nothing AndAlso s.StartsWith("=") AndAlso s.Length > 1 Then
                    Dim first = FirstCell
                    CheckWritable(first)
                    first.FormulaA1 = s.Substring(1)
                    Dim r1c1 = first.FormulaR1C1
                    For Each c In AllCells()
                        CheckWritable(c)
                        c.FormulaR1C1 = r1c1
                    Next
                    Changed()
                Else
                    WriteAll(value, AddressOf Enter)
                End If
            End Set
        End Property

        Public Property FormulaLocal As Object
            Get
                ' In this stub FormulaLocal is the same as Formula. Excel gives and takes the
                ' formula in the user's language, with localized function names and separators.
                Return Formula
            End Get
            Set(value As Object)
                Formula = value
            End Set
        End Property

        Public ReadOnly Property HasFormula As Object
            Get
                Return Common(Function(c) c.HasFormula)
            End Get
        End Property

        ''' <summary>The displayed text of the first cell.</summary>
        Public ReadOnly Property Text As Object
            Get
                ' This stub always shows the first cell's text. In Excel, a multi-cell range whose
                ' cells display different text gives Null.
                Try
                    Return FirstCell.GetFormattedString()
                Catch ex As Exception
                    Return FirstCell.CachedValue.ToString()
                End Try
            End Get
        End Property

        Public Sub ClearContents()
            WriteAll(Nothing, AddressOf Enter)
        End Sub

        ''' <summary>Replaces text in constants and formulas; on a single cell Excel searches the whole sheet.</summary>
        Public Function Replace(What As Object, Replacement As Object, Optional LookAt As Object = Nothing, Optional SearchOrder As Object = Nothing,
                                Optional MatchCase As Object = Nothing, Optional MatchByte As Object = Nothing, Optional SearchFormat As Object = Nothing,
                                Optional ReplaceFormat As Object = Nothing) As Boolean
            ' In this stub LookAt, MatchCase, SearchOrder, MatchByte and the format arguments are
            ' ignored, and matching is always an ordinal, case-sensitive substring match. Excel
            ' honours these arguments, for example whole-cell matching with xlWhole.
            Dim target = If(Count = 1, Sheet.UsedRange, Me)
            Dim w = CStr(What), rep = CStr(Replacement)
            For Each c In target.AllCells().ToList()
                If c.HasFormula Then
                    If c.FormulaA1.Contains(w) Then c.FormulaA1 = c.FormulaA1.Replace(w, rep)
                ElseIf c.Value.Type = XLDataType.Text AndAlso c.GetText().Contains(w) Then
                    Enter(c, If(c.Style.IncludeQuotePrefix, "'", "") & c.GetText().Replace(w, rep))
                End If
            Next
            Changed()
            Return True
        End Function
#End Region

#Region "Geometry"
        Public ReadOnly Property Application As Application
            Get
                Return Sheet.Book.App
            End Get
        End Property

        Public ReadOnly Property Worksheet As Worksheet
            Get
                Return Sheet
            End Get
        End Property

        Public ReadOnly Property Row As Integer
            Get
                Return Rects(0).R1
            End Get
        End Property

        Public ReadOnly Property Column As Integer
            Get
                Return Rects(0).C1
            End Get
        End Property

        ''' <summary>Cells over all areas; rows or columns for a Rows/Columns range.</summary>
        Public ReadOnly Property Count As Integer
            Get
                Select Case Kind
                    ' Here Rows and Columns counts add up every area. In Excel, Rows and Columns
                    ' of a multi-area range cover only the first area, so their Count is that
                    ' area's count alone.
                    Case RangeKind.Rows : Return Rects.Sum(Function(a) a.Rows)
                    Case RangeKind.Columns : Return Rects.Sum(Function(a) a.Cols)
                    Case Else : Return Rects.Sum(Function(a) a.Rows * a.Cols)
                End Select
            End Get
        End Property

        ''' <summary>The cells over all areas as a Long, so that a whole sheet (2^34 cells) does not overflow.</summary>
        Public ReadOnly Property CountLarge As Object
            Get
                Return Rects.Sum(Function(a) CLng(a.Rows) * a.Cols)
            End Get
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Sheet, Rects)
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return New Range(Sheet, Rects, RangeKind.Rows)
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return New Range(Sheet, Rects, RangeKind.Columns)
            End Get
        End Property

        Public ReadOnly Property Areas As Areas
            Get
                Return New Areas(Me)
            End Get
        End Property

        ''' <summary>An address relative to the top-left cell of this range.</summary>
        Public Function Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Dim r = Parse(Sheet, Cell1, Rects(0).R1 - 1, Rects(0).C1 - 1)
            If Cell2 IsNot Nothing Then r = r.Span(Parse(Sheet, Cell2, Rects(0).R1 - 1, Rects(0).C1 - 1))
            Return r
        End Function

        ''' <summary>Rows(n)/Rows("1:3") on a Rows range, Columns(n)/Columns("A:C") on a Columns range, (row, column) from the top-left otherwise.</summary>
        Default Public ReadOnly Property Item(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Range
            Get
                Dim a = Rects(0)
                If TypeOf RowIndex Is String AndAlso ColumnIndex Is Nothing Then
                    Dim s = CStr(RowIndex)
                    If Kind = RangeKind.Columns AndAlso Not s.Contains(":") AndAlso Regex.IsMatch(s, "^[A-Za-z]+$") Then s = s & ":" & s
                    Return New Range(Sheet, Parse(Sheet, s, a.R1 - 1, a.C1 - 1).Rects, Kind)
                End If
                Select Case Kind
                    Case RangeKind.Rows
                        Dim n = a.R1 + CInt(RowIndex) - 1
                        Return New Range(Sheet, New Rect(n, a.C1, n, a.C2), Kind)
                    Case RangeKind.Columns
                        Dim n = a.C1 + CInt(RowIndex) - 1
                        Return New Range(Sheet, New Rect(a.R1, n, a.R2, n), Kind)
                End Select
                Dim row As Integer, col As Integer
                If ColumnIndex Is Nothing Then
                    Dim i = CInt(RowIndex) - 1
                    row = a.R1 + i \ a.Cols : col = a.C1 + i Mod a.Cols
                Else
                    row = a.R1 + CInt(RowIndex) - 1
                    col = If(TypeOf ColumnIndex Is String, XLHelper.GetColumnNumberFromLetter(CStr(ColumnIndex)), a.C1 + CInt(ColumnIndex) - 1)
                End If
                Return New Range(Sheet, New Rect(row, col, row, col))
            End Get
        End Property

        ''' <summary>Excel's address text: $A$1 by default, "$1:$1" for whole rows, "$A:$A" for whole columns, areas joined by commas.</summary>
        Public ReadOnly Property Address(Optional RowAbsolute As Object = True, Optional ColumnAbsolute As Object = True,
                                         Optional ReferenceStyle As XlReferenceStyle = XlReferenceStyle.xlA1,
                                         Optional External As Object = False, Optional RelativeTo As Object = Nothing) As String
            Get
                Dim ra = RowAbsolute Is Nothing OrElse CBool(RowAbsolute), ca = ColumnAbsolute Is Nothing OrElse CBool(ColumnAbsolute)
                Dim parts As New List(Of String)
                For Each a In Rects
                    ' In this stub R1C1 addresses always come out absolute, whatever RowAbsolute
                    ' and ColumnAbsolute say, and RelativeTo is ignored. In Excel, relative R1C1
                    ' output gives offsets such as R[1]C[2], measured from RelativeTo.
                    If ReferenceStyle = XlReferenceStyle.xlR1C1 Then
                        Dim one = "R" & a.R1 & "C" & a.C1
                        parts.Add(If(a.Rows = 1 AndAlso a.Cols = 1, one, one & ":R" & a.R2 & "C" & a.C2))
                    ElseIf a.C1 = 1 AndAlso a.C2 = XLHelper.MaxColumnNumber Then
                        parts.Add(If(ra, "$", "") & a.R1 & ":" & If(ra, "$", "") & a.R2)
                    ElseIf a.R1 = 1 AndAlso a.R2 = XLHelper.MaxRowNumber Then
                        parts.Add(Col(a.C1, ca) & ":" & Col(a.C2, ca))
                    Else
                        Dim one = Col(a.C1, ca) & If(ra, "$", "") & a.R1
                        parts.Add(If(a.Rows = 1 AndAlso a.Cols = 1, one, one & ":" & Col(a.C2, ca) & If(ra, "$", "") & a.R2))
                    End If
                Next
                Dim s = String.Join(",", parts)
                ' This stub never quotes the workbook and sheet names. Excel wraps the prefix in
                ' single quotes when a name needs them, for example when it holds a space.
                If External IsNot Nothing AndAlso CBool(External) Then s = "[" & Sheet.Book.Name & "]" & Sheet.Name & "!" & s
                Return s
            End Get
        End Property

        Private Shared Function Col(c As Integer, abs As Boolean) As String
            Return If(abs, "$", "") & XLHelper.GetColumnLetterFromNumber(c)
        End Function

        ''' <summary>Selects the range on its sheet (activating the sheet) and raises SheetSelectionChange.</summary>
        Public Function [Select]() As Object
            Sheet.Book.SetActiveSheet(Sheet)
            Sheet.SelectionRange = Me
            Sheet.ActiveRow = Rects(0).R1 : Sheet.ActiveColumn = Rects(0).C1
            Sheet.Book.App.OnSelectionChange(Sheet, Me)
            Return True
        End Function

        ''' <summary>Cells in Excel's order (row by row, area by area); rows or columns for a Rows/Columns range.</summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim items As New List(Of Range)
            For Each a In Rects
                Select Case Kind
                    Case RangeKind.Rows
                        For r = a.R1 To a.R2 : items.Add(New Range(Sheet, New Rect(r, a.C1, r, a.C2), Kind)) : Next
                    Case RangeKind.Columns
                        For c = a.C1 To a.C2 : items.Add(New Range(Sheet, New Rect(a.R1, c, a.R2, c), Kind)) : Next
                    Case Else
                        For r = a.R1 To a.R2
                            For c = a.C1 To a.C2 : items.Add(New Range(Sheet, New Rect(r, c, r, c))) : Next
                        Next
                End Select
            Next
            Return items.GetEnumerator()
        End Function
#End Region

#Region "Formats"
        Public ReadOnly Property Interior As Interior
            Get
                Return New Interior(Me)
            End Get
        End Property

        Public ReadOnly Property Font As Font
            Get
                Return New Font(Me)
            End Get
        End Property

        Public ReadOnly Property Borders As Borders
            Get
                Return New Borders(Me)
            End Get
        End Property

        Friend Function GetStyle(f As Func(Of IXLStyle, Object)) As Object
            Return Common(Function(c) f(c.Style))
        End Function

        Friend Sub SetStyle(f As Action(Of IXLStyle))
            For Each x In XRanges()
                f(x.Style)
            Next
            Changed()
        End Sub

        Friend ReadOnly Property Book As XLWorkbook
            Get
                Return Sheet.Book.XL
            End Get
        End Property

        Friend Function XRange(a As Rect) As IXLRange
            Return XS.Range(a.R1, a.C1, a.R2, a.C2)
        End Function

        Public Property Locked As Object
            Get
                Return GetStyle(Function(s) s.Protection.Locked)
            End Get
            Set(value As Object)
                SetStyle(Sub(s) s.Protection.Locked = CBool(value))
            End Set
        End Property

        Public Property HorizontalAlignment As Object
            Get
                Return GetStyle(Function(s) XlAlign.FromH(s.Alignment.Horizontal))
            End Get
            Set(value As Object)
                SetStyle(Sub(s) s.Alignment.Horizontal = XlAlign.ToH(CInt(value)))
            End Set
        End Property

        Public Property VerticalAlignment As Object
            Get
                Return GetStyle(Function(s) XlAlign.FromV(s.Alignment.Vertical))
            End Get
            Set(value As Object)
                SetStyle(Sub(s) s.Alignment.Vertical = XlAlign.ToV(CInt(value)))
            End Set
        End Property

        Public Property WrapText As Object
            Get
                Return GetStyle(Function(s) s.Alignment.WrapText)
            End Get
            Set(value As Object)
                SetStyle(Sub(s) s.Alignment.WrapText = CBool(value))
            End Set
        End Property

        Public Property Orientation As Object
            Get
                ' This stub passes the value straight through as a rotation in degrees. Excel also
                ' accepts the constants xlHorizontal, xlVertical, xlUpward and xlDownward, which
                ' this stub does not translate.
                Return GetStyle(Function(s) s.Alignment.TextRotation)
            End Get
            Set(value As Object)
                SetStyle(Sub(s) s.Alignment.TextRotation = CInt(value))
            End Set
        End Property

        ''' <summary>Only meaningful for distributed alignment, which the add-in never sets; ClosedXML keeps no such flag.</summary>
        Public WriteOnly Property AddIndent As Object
            Set(value As Object)
            End Set
        End Property

        Public Property IndentLevel As Object
            Get
                Return GetStyle(Function(s) s.Alignment.Indent)
            End Get
            Set(value As Object)
                SetStyle(Sub(s) s.Alignment.Indent = CInt(value))
            End Set
        End Property

        Public Sub InsertIndent(InsertAmount As Integer)
            For Each c In AllCells().ToList()
                c.Style.Alignment.Indent = Math.Max(0, Math.Min(15, c.Style.Alignment.Indent + InsertAmount))
            Next
            Changed()
        End Sub

        Public Property ShrinkToFit As Object
            Get
                Return GetStyle(Function(s) s.Alignment.ShrinkToFit)
            End Get
            Set(value As Object)
                SetStyle(Sub(s) s.Alignment.ShrinkToFit = CBool(value))
            End Set
        End Property

        Public Property ReadingOrder As Integer
            Get
                ' This stub reads only the first cell. Excel gives Null when the cells' reading
                ' orders differ.
                Dim o = FirstCell.Style.Alignment.ReadingOrder
                Return If(o = XLAlignmentReadingOrderValues.LeftToRight, -5003, If(o = XLAlignmentReadingOrderValues.RightToLeft, -5004, Constants.xlContext))
            End Get
            Set(value As Integer)
                SetStyle(Sub(s) s.Alignment.ReadingOrder = If(value = -5003, XLAlignmentReadingOrderValues.LeftToRight,
                                                              If(value = -5004, XLAlignmentReadingOrderValues.RightToLeft, XLAlignmentReadingOrderValues.ContextDependent)))
            End Set
        End Property

        Public Property NumberFormat As Object
            Get
                Return GetStyle(Function(s) If(s.NumberFormat.Format <> "", s.NumberFormat.Format, If(s.NumberFormat.NumberFormatId = 0, "General", BuiltInFormat(s.NumberFormat.NumberFormatId))))
            End Get
            Set(value As Object)
                SetStyle(Sub(s) s.NumberFormat.Format = CStr(value))
            End Set
        End Property

        ''' <summary>Codes of the built-in number formats a template may carry by id only.</summary>
        Private Shared Function BuiltInFormat(id As Integer) As String
            Select Case id
                Case 1 : Return "0"
                Case 2 : Return "0.00"
                Case 3 : Return "#,##0"
                Case 4 : Return "#,##0.00"
                Case 9 : Return "0%"
                Case 10 : Return "0.00%"
                Case 14 : Return "yyyy/m/d"
                Case 43 : Return "_ * #,##0.00_ ;_ * -#,##0.00_ ;_ * ""-""??_ ;_ @_ "
                Case 49 : Return "@"
                Case Else : Return "General"
            End Select
        End Function

        Public Property NumberFormatLocal As Object
            Get
                ' In this stub NumberFormatLocal is the same as NumberFormat. Excel reads and
                ' writes number format codes in the user's locale.
                Return NumberFormat
            End Get
            Set(value As Object)
                NumberFormat = value
            End Set
        End Property

        ''' <summary>Only the built-in "Comma" (千位分隔) style is applied by the add-in: number format 43.</summary>
        Public WriteOnly Property Style As Object
            Set(value As Object)
                ' Only "Comma" and "Normal" are known to this stub, and any other name throws.
                ' Excel accepts every style defined in the workbook. "Normal" here resets only the
                ' number format, while Excel applies all of the style's attributes.
                If String.Equals(CStr(value), "Comma", StringComparison.OrdinalIgnoreCase) Then
                    SetStyle(Sub(s) s.NumberFormat.Format = BuiltInFormat(43))
                ElseIf String.Equals(CStr(value), "Normal", StringComparison.OrdinalIgnoreCase) Then
                    SetStyle(Sub(s) s.NumberFormat.NumberFormatId = 0)
                Else
                    Throw New COMException("样式不存在: " & CStr(value))
                End If
            End Set
        End Property

        Public Property MergeCells As Object
            Get
                Return Common(Function(c) c.IsMerged())
            End Get
            Set(value As Object)
                If CBool(value) Then
                    Merge()
                Else
                    For Each a In Rects
                        For Each m In XS.MergedRanges.Where(Function(x) x.Intersects(XRange(a))).ToList()
                            m.Unmerge()
                        Next
                    Next
                    Changed()
                End If
            End Set
        End Property

        ''' <summary>Merges each area; Excel keeps only the upper-left value.</summary>
        Public Sub Merge(Optional Across As Object = Nothing)
            ' Across is ignored in this stub, so each area becomes a single merged block. In
            ' Excel, Across set to True merges each row of the range separately.
            For Each a In Rects
                Dim x = XRange(a)
                For Each c In x.Cells().Skip(1)
                    c.Value = Blank.Value
                Next
                x.Merge()
            Next
            Changed()
        End Sub

        Public Function AutoFit() As Object
            For Each a In Rects
                ' This stub treats a plain cell range like columns. Excel's AutoFit raises an
                ' error unless the range is made of whole rows or whole columns.
                If Kind = RangeKind.Rows Then
                    XS.Rows(a.R1, a.R2).AdjustToContents()
                Else
                    XS.Columns(a.C1, a.C2).AdjustToContents()
                End If
            Next
            Changed()
            Return True
        End Function

        Public Property RowHeight As Object
            Get
                ' With rows of more than one distinct height, SingleOrDefault throws
                ' InvalidOperationException here. Excel returns Null for a range of mixed heights.
                Return Rects.SelectMany(Function(a) Enumerable.Range(a.R1, a.Rows)).Select(Function(r) CObj(XS.Row(r).Height)).Distinct().SingleOrDefault()
            End Get
            Set(value As Object)
                For Each a In Rects
                    XS.Rows(a.R1, a.R2).Height = CDbl(value)
                Next
                Changed()
            End Set
        End Property

        Public Property ColumnWidth As Object
            Get
                ' Columns of more than one distinct width make SingleOrDefault throw
                ' InvalidOperationException here. Excel returns Null for a range of mixed widths.
                Return Rects.SelectMany(Function(a) Enumerable.Range(a.C1, a.Cols)).Select(Function(c) CObj(XS.Column(c).Width)).Distinct().SingleOrDefault()
            End Get
            Set(value As Object)
                For Each a In Rects
                    XS.Columns(a.C1, a.C2).Width = CDbl(value)
                Next
                Changed()
            End Set
        End Property
#End Region
    End Class

    Public Class Areas
        Implements IEnumerable
        Private ReadOnly mRange As Range

        Friend Sub New(r As Range)
            mRange = r
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mRange.Rects.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Integer) As Range
            Get
                Return New Range(mRange.Sheet, mRange.Rects(Index - 1))
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mRange.Rects.Select(Function(a) New Range(mRange.Sheet, a)).ToList().GetEnumerator()
        End Function
    End Class

    Friend Module XlAlign
        Function FromH(h As XLAlignmentHorizontalValues) As Integer
            Select Case h
                Case XLAlignmentHorizontalValues.Center : Return XlHAlign.xlHAlignCenter
                Case XLAlignmentHorizontalValues.Left : Return XlHAlign.xlHAlignLeft
                Case XLAlignmentHorizontalValues.Right : Return -4152
                Case XLAlignmentHorizontalValues.Justify : Return -4130
                Case XLAlignmentHorizontalValues.Distributed : Return -4117
                Case XLAlignmentHorizontalValues.Fill : Return 5
                Case XLAlignmentHorizontalValues.CenterContinuous : Return 7
                Case Else : Return 1
            End Select
        End Function

        Function ToH(v As Integer) As XLAlignmentHorizontalValues
            Select Case v
                Case XlHAlign.xlHAlignCenter : Return XLAlignmentHorizontalValues.Center
                Case XlHAlign.xlHAlignLeft : Return XLAlignmentHorizontalValues.Left
                Case -4152 : Return XLAlignmentHorizontalValues.Right
                Case -4130 : Return XLAlignmentHorizontalValues.Justify
                Case -4117 : Return XLAlignmentHorizontalValues.Distributed
                Case 5 : Return XLAlignmentHorizontalValues.Fill
                Case 7 : Return XLAlignmentHorizontalValues.CenterContinuous
                Case Else : Return XLAlignmentHorizontalValues.General
            End Select
        End Function

        Function FromV(v As XLAlignmentVerticalValues) As Integer
            Select Case v
                Case XLAlignmentVerticalValues.Center : Return XlVAlign.xlVAlignCenter
                Case XLAlignmentVerticalValues.Top : Return -4160
                Case XLAlignmentVerticalValues.Justify : Return -4130
                Case XLAlignmentVerticalValues.Distributed : Return -4117
                Case Else : Return -4107
            End Select
        End Function

        Function ToV(v As Integer) As XLAlignmentVerticalValues
            Select Case v
                Case XlVAlign.xlVAlignCenter : Return XLAlignmentVerticalValues.Center
                Case -4160 : Return XLAlignmentVerticalValues.Top
                Case -4130 : Return XLAlignmentVerticalValues.Justify
                Case -4117 : Return XLAlignmentVerticalValues.Distributed
                Case Else : Return XLAlignmentVerticalValues.Bottom
            End Select
        End Function
    End Module
End Namespace
