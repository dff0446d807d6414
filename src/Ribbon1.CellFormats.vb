' Ribbon handlers that format, number, trim, merge, lock and print the active worksheet. Almost
' every handler runs the same gates in order: a permission check, IsCurBook, then MDingYiBaoBiao,
' which allows edits only while the sheet's contents are unprotected. Most handlers act on the
' range named by the shared field mSelectionAddress on the active sheet, not on Excel's live
' selection. Button9 and Button10 switch protection on and off, so they decide which of the other
' handlers can run. Button30 prints the workbook and does not check protection.
Imports System.Windows.Forms.DialogResult
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices

Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase
    ''' <summary>
    ''' Resets the fill on the stored range and unlocks its cells. Locked only takes effect once the
    ''' sheet is protected, so after Button9 protects the sheet these cells stay editable while the
    ''' rest stay fixed.
    ''' </summary>
    Private Sub Button13_Click_1(sender As Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button13.Click
        If Not CheckUserPower_GN("定义报表相关操作", True) Then Exit Sub '检查当前是否有指定权限
        If Not IsCurBook() Then Exit Sub
        If MDingYiBaoBiao() = True Then
            '恢复单元格格式
            Dim ws As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet
            ' mSelectionAddress must hold an address that is valid on the sheet that is active
            ' now; the handler does not check it before calling Range.
            With ws.Range(mSelectionAddress)
                With .Interior
                    .Pattern = Excel.XlPattern.xlPatternSolid
                    .PatternColorIndex = Excel.XlPattern.xlPatternAutomatic
                    .Color = 16777215
                    .TintAndShade = 0
                    .PatternTintAndShade = 0
                End With
                .Locked = False
            End With
        Else
            MsgBox("当前报表是受保护状态，不能定义样式", vbOKOnly)
        End If
    End Sub

    ''' <summary>
    ''' Marks the stored range as a text input area. It sets text number format, justified
    ''' horizontal and centred vertical alignment, no wrap, indent or merge, and a solid fill, then
    ''' unlocks the cells so they can still be filled in after protection.
    ''' </summary>
    Private Sub Button7_Click_1(sender As Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button7.Click
        If Not CheckUserPower_GN("定义报表相关操作", True) Then Exit Sub '检查当前是否有指定权限
        If Not IsCurBook() Then Exit Sub
        If MDingYiBaoBiao() = True Then
            Dim ws As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet
            With ws.Range(mSelectionAddress)
                ' "@" is the text number format, so values typed afterwards, such as "001", are
                ' kept as typed instead of being turned into numbers.
                .NumberFormatLocal = "@"
                .HorizontalAlignment = Excel.Constants.xlBoth
                .VerticalAlignment = Excel.Constants.xlCenter
                .WrapText = False
                .Orientation = 0
                .AddIndent = False
                .IndentLevel = 0
                .ShrinkToFit = False
                .ReadingOrder = Excel.Constants.xlContext
                .MergeCells = False
                With .Interior
                    .Pattern = Excel.XlPattern.xlPatternSolid
                    .PatternColorIndex = Excel.XlPattern.xlPatternAutomatic
                    .Color = 13434828
                    .TintAndShade = 0
                    .PatternTintAndShade = 0
                End With
                .Locked = False
            End With
        Else
            MsgBox("当前报表是受保护状态，不能定义样式", vbOKOnly)
        End If
    End Sub

    ''' <summary>
    ''' Applies the Comma style and then a custom format with thousands separators and two decimals.
    ''' For example, 1234.5 shows as 1,234.50, and a zero shows as a dash. Unlike Button7 and
    ''' Button13, it leaves the Locked state as it was.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button8.Click
        If Not CheckUserPower_GN("定义报表相关操作", True) Then Exit Sub '检查当前是否有指定权限
        If Not IsCurBook() Then Exit Sub
        If MDingYiBaoBiao() = True Then
            Dim ws As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet
            With ws.Range(mSelectionAddress)
                .Style = "Comma"
                .NumberFormatLocal = "_ * #,##0.00_ ;_ * -#,##0.00_ ;_ * ""-""??_ ;_ @_ "
                With .Interior
                    .Pattern = Excel.XlPattern.xlPatternSolid
                    .PatternColorIndex = Excel.XlPattern.xlPatternAutomatic
                    .Color = 16777215
                    .TintAndShade = 0
                    .PatternTintAndShade = 0
                End With
            End With
        Else
            MsgBox("当前报表是受保护状态，不能定义样式", vbOKOnly)
        End If
    End Sub

    ''' <summary>
    ''' Protects the active sheet, but only after the VPass dialog returns OK. It writes a log entry
    ''' through Record before protecting and refreshes the ribbon buttons afterwards through
    ''' CreatTableButtonState. Once the sheet is protected, MDingYiBaoBiao returns False and the
    ''' formatting handlers refuse to run.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button9.Click
        If Not CheckUserPower_GN("定义报表相关操作", True) Then Exit Sub '检查当前是否有指定权限
        If Not IsCurBook() Then Exit Sub
        Dim f As New VPass
        If f.ShowDialog() = DialogResult.OK Then
            ' Screen updating is turned off only around the protect call and restored straight
            ' after it.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Dim ws As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet
            Call Record("锁定工作表" & ws.Name, "")
            ws.Protect("<SHEET_PASSWORD>")
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Call CreatTableButtonState(ws) '新加动态按钮控制
        End If
    End Sub

    ''' <summary>
    ''' Mirror of Button9: confirms through VPass, logs, unprotects with the same password string,
    ''' and then refreshes the button states so the formatting handlers work again.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button10.Click
        If Not CheckUserPower_GN("定义报表相关操作", True) Then Exit Sub '检查当前是否有指定权限
        If Not IsCurBook() Then Exit Sub
        Dim f As New VPass
        If f.ShowDialog() = DialogResult.OK Then
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Dim ws As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet
            Call Record("解锁工作表" & ws.Name, "")
            ws.Unprotect("<SHEET_PASSWORD>")
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Call CreatTableButtonState(ws) '新加动态按钮控制
        End If
    End Sub
    ''' <summary>
    ''' Clears alignment, wrap, indent and merge settings and centres the text, then merges the
    ''' stored range into one cell. MergeCells is set to False before Merge so that any existing
    ''' merged areas are undone first and the whole range is merged afresh.
    ''' </summary>
    Private Sub Button14_Click_1(sender As Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button14.Click
        If Not CheckUserPower_GN("定义报表相关操作", True) Then Exit Sub '检查当前是否有指定权限
        If Not IsCurBook() Then Exit Sub
        If MDingYiBaoBiao() = True Then
            Dim ws As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet
            With ws.Range(mSelectionAddress)
                .HorizontalAlignment = Excel.Constants.xlCenter
                .VerticalAlignment = Excel.Constants.xlCenter
                .WrapText = False
                .Orientation = 0
                .AddIndent = False
                .IndentLevel = 0
                .ShrinkToFit = False
                .ReadingOrder = Excel.Constants.xlContext
                .MergeCells = False

                .Merge()
            End With
        Else
            MsgBox("当前报表是受保护状态，不能定义样式", vbOKOnly)
        End If

    End Sub
    ''' <summary>
    ''' Returns True only when the active sheet's contents are not protected. It reads the active
    ''' sheet on every call, so the result always follows the sheet that is active at that moment.
    ''' </summary>
    Public Function MDingYiBaoBiao() As Boolean
        Dim m_ws As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet
        MDingYiBaoBiao = Not m_ws.ProtectContents '无锁状态可以定义报表，否则不能
    End Function

    ''' <summary>
    ''' Opens the Sum form modelessly with Show, so this handler returns at once and the form's own
    ''' code does the work.
    ''' </summary>
    Private Sub Button15_Click_1(sender As Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button15.Click
        If Not CheckUserPower_GN("定义报表相关操作", True) Then Exit Sub '检查当前是否有指定权限
        If Not IsCurBook() Then Exit Sub
        If MDingYiBaoBiao() = True Then
            Dim f As New Sum
            f.Show()
        Else
            MsgBox("当前报表是受保护状态，不能定义样式", vbOKOnly)
        End If
    End Sub

    ''' <summary>
    ''' Toggles freeze panes on the active window. Excel freezes at the position of the active cell,
    ''' so where the split lands depends on the selection when the button is pressed.
    ''' </summary>
    Private Sub Button27_Click_1(sender As Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button27.Click
        If Not CheckUserPower_GN("定义报表相关操作", True) Then Exit Sub '检查当前是否有指定权限
        If Not IsCurBook() Then Exit Sub
        If MDingYiBaoBiao() = True Then
            With Globals.ThisAddIn.Application.ActiveWindow
                .FreezePanes = Not .FreezePanes
            End With
        Else
            MsgBox("当前报表是受保护状态，不能定义样式", vbOKOnly)
        End If
    End Sub

    ''' <summary>
    ''' Uses different gates from the other handlers: the permission name comes from the clicked
    ''' control's label, the department in mDW must also have rights, and the protection state is
    ''' not checked.
    ''' </summary>
    Private Sub Button30_Click(sender As Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button30.Click
        If Not CheckUserPower_GN(sender.label, True) Then Exit Sub '检查当前是否有指定权限
        If Not CheckUserPower_Department(mDW, True) Then Exit Sub '检查当前部门是否有权限
        If Not IsCurBook() Then Exit Sub
        ' The sheet is captured before printing so that its name is still known after the print
        ' preview has run.
        Dim ws As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet

        ' The fourth argument, Preview, is True, so Excel shows the print preview for the whole
        ' workbook rather than sending it straight to the printer.
        Globals.ThisAddIn.Application.ActiveWorkbook.PrintOutEx(, , , True, , , , True) '打印当前工作薄
        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(ws.Name).select '打印后选择原来的工作表
        Call Record("工作薄打印", "")
    End Sub

    ''' <summary>
    ''' Raises the indent of every cell in the stored range by one level.
    ''' </summary>
    Private Sub Button31_Click(sender As Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button31.Click
        If Not CheckUserPower_GN("定义报表相关操作", True) Then Exit Sub '检查当前是否有指定权限
        If Not IsCurBook() Then Exit Sub
        If MDingYiBaoBiao() = True Then
            Dim ws As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet
            With ws.Range(mSelectionAddress)

                .InsertIndent(1)

            End With
        Else
            MsgBox("当前报表是受保护状态，不能定义样式", vbOKOnly)
        End If
    End Sub

    ''' <summary>
    ''' Lowers the indent by one level, and only when IndentLevel is above zero, so the level never
    ''' goes below zero.
    ''' </summary>
    Private Sub Button32_Click(sender As Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button32.Click
        If Not CheckUserPower_GN("定义报表相关操作", True) Then Exit Sub    '检查当前是否有指定权限
        If Not IsCurBook() Then Exit Sub
        ' From here on, any runtime error is ignored and execution carries on with the next
        ' statement, so a failing read of IndentLevel or a failing InsertIndent call shows no
        ' message.
        On Error Resume Next
        If MDingYiBaoBiao() = True Then
            Dim ws As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet
            With ws.Range(mSelectionAddress)
                If .IndentLevel > 0 Then
                    .InsertIndent(-1)
                End If
            End With
        Else
            MsgBox("当前报表是受保护状态，不能定义样式", vbOKOnly)
        End If
    End Sub

    ''' <summary>
    ''' Puts running numbers in front of cell values. Cells are numbered in the order Excel
    ''' enumerates them. For example, "Apple" and "Pear" become "1.Apple" and "2.Pear", and an empty
    ''' cell becomes "3.". Button35 undoes this prefix through QuXiaoXuHao.
    ''' </summary>
    Private Sub Button33_Click(sender As Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button33.Click
        If Not CheckUserPower_GN("定义报表相关操作", True) Then Exit Sub '检查当前是否有指定权限
        If Not IsCurBook() Then Exit Sub
        If MDingYiBaoBiao() = True Then
            Dim ws As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet
            With ws.Range(mSelectionAddress)
                ' Ranges of 10000 cells or more are refused with a message, which keeps the
                ' cell-by-cell COM writes bounded.
                If .CountLarge < 10000 Then
                    Dim i As Integer = 1
                    For Each cell As Excel.Range In .Cells
                        cell.Value() = i & "." & cell.Value
                        i = i + 1
                    Next
                Else
                    MsgBox("活有点多，少选点", vbOKOnly)

                End If
            End With
        Else
            MsgBox("当前报表是受保护状态，不能定义样式", vbOKOnly)
        End If
    End Sub

    ''' <summary>
    ''' Removes the numbering that Button33 adds. Like Button33, it refuses ranges of 10000 cells or
    ''' more.
    ''' </summary>
    Private Sub Button35_Click(sender As Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button35.Click
        If Not CheckUserPower_GN("定义报表相关操作", True) Then Exit Sub '检查当前是否有指定权限
        If Not IsCurBook() Then Exit Sub
        If MDingYiBaoBiao() = True Then
            Dim ws As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet
            With ws.Range(mSelectionAddress)
                If .CountLarge < 10000 Then
                    For Each cell As Excel.Range In .Cells
                        ' Formula cells are left as they are. Empty cells are written back as an
                        ' empty string. Other cells go through QuXiaoXuHao.
                        If Not cell.HasFormula Then cell.Value() = If(cell.Value() IsNot Nothing AndAlso cell.Value().ToString().Length > 0, QuXiaoXuHao(cell.Value().ToString()), "")
                    Next
                Else
                    MsgBox("活有点多，少选点", vbOKOnly)

                End If
            End With
        Else
            MsgBox("当前报表是受保护状态，不能定义样式", vbOKOnly)
        End If
    End Sub

    ''' <summary>
    ''' Drops the leading number before the first dot when that part is numeric, and rejoins the
    ''' remaining parts with dots. For example, "3.Apple" becomes "Apple", and "12.3.5" becomes
    ''' "3.5". "A.B" and "Apple" come back unchanged, as does ".5", because an empty first part is
    ''' not numeric. A plain decimal such as "1.5" is split too and yields "5".
    ''' </summary>
    Public Function QuXiaoXuHao(ByVal s As String) As String
        Dim result As String = ""
        Dim segments() As String = s.Split(".")
        If segments.Count > 1 Then
            If IsNumeric(segments(0)) Then
                For i As Integer = 1 To segments.Count - 1
                    result = result & segments(i) & "."
                Next
                ' Removes the dot added after the last segment. segments.Count > 1 guarantees at
                ' least one segment was appended, so result is never empty here.
                result = result.Substring(0, result.Length - 1)
            Else
                result = s
            End If
        Else
            result = s
        End If

        QuXiaoXuHao = result
    End Function

    ''' <summary>
    ''' Removes both ordinary spaces and full-width spaces from the stored range through Excel's
    ''' Replace.
    ''' </summary>
    Private Sub Button36_Click(sender As Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button36.Click
        If Not CheckUserPower_GN("定义报表相关操作", True) Then Exit Sub '检查当前是否有指定权限
        If Not IsCurBook() Then Exit Sub
        If MDingYiBaoBiao() = True Then
            Dim ws As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet
            With ws.Range(mSelectionAddress)
                ' A single-cell range needs confirmation first because, as the prompt says, the
                ' replace then clears spaces across the whole sheet. If the user declines, nothing
                ' is changed.
                If .CountLarge = 1 Then
                    If MsgBox("选择单元格只有一个，会清所整表所有空格，继续吗？", vbYesNo) = MsgBoxResult.Yes Then
                        Call .Replace(" ", "")
                        Call .Replace("　", "")
                    End If
                Else
                    Call .Replace(" ", "")
                    Call .Replace("　", "")
                End If

            End With
        Else
            MsgBox("当前报表是受保护状态，不能定义样式", vbOKOnly)
        End If
    End Sub

    ''' <summary>
    ''' Strips leading spaces from each non-formula cell in ranges under 100000 cells.
    ''' </summary>
    Private Sub Button37_Click(sender As Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button37.Click
        If Not CheckUserPower_GN("定义报表相关操作", True) Then Exit Sub '检查当前是否有指定权限
        If Not IsCurBook() Then Exit Sub
        If MDingYiBaoBiao() = True Then
            Dim ws As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet
            With ws.Range(mSelectionAddress)
                ' LTrim removes leading ordinary spaces only, and formula cells are left as they
                ' are. This button allows up to 100000 cells, ten times the limit used for
                ' numbering.
                If .CountLarge < 100000 Then
                    For Each cell As Excel.Range In .Cells
                        If Not cell.HasFormula Then cell.Value() = LTrim(cell.Value)
                    Next
                Else
                    MsgBox("范围太大活太多！不干！", vbOKOnly)
                End If
            End With
        Else
            MsgBox("当前报表是受保护状态，不能定义样式", vbOKOnly)
        End If
    End Sub

    ''' <summary>
    ''' Same as Button37 but uses RTrim, so only trailing ordinary spaces are removed. Formula cells
    ''' are left as they are, and ranges of 100000 cells or more are refused.
    ''' </summary>
    Private Sub Button38_Click(sender As Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button38.Click
        If Not CheckUserPower_GN("定义报表相关操作", True) Then Exit Sub '检查当前是否有指定权限
        If Not IsCurBook() Then Exit Sub
        If MDingYiBaoBiao() = True Then
            Dim ws As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet
            With ws.Range(mSelectionAddress)
                If .CountLarge < 100000 Then
                    For Each cell As Excel.Range In .Cells
                        If Not cell.HasFormula Then cell.Value() = RTrim(cell.Value)
                    Next
                Else
                    MsgBox("范围太大活太多！不干！", vbOKOnly)
                End If
            End With
        Else
            MsgBox("当前报表是受保护状态，不能定义样式", vbOKOnly)
        End If
    End Sub

End Class
