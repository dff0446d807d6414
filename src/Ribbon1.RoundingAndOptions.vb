' Handles a group of ribbon buttons that reshape report cells or open settings dialogs. Each
' rounding button runs the same sequence: a permission check through CheckUserPower_GN, then
' IsCurBook, then MDingYiBaoBiao. Only after all three pass does it rewrite every numeric cell in
' the range at mSelectionAddress on the active sheet. It wraps each formula in ROUND with a scale
' and a digit count, then applies a matching number format. Other buttons fill the selection with
' a fixed name formula, open modal forms, or store the chosen sample table version through
' SetOption, and several log the action through Record.
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports System.Windows.Forms
Imports System.Web
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports Microsoft.Office.Tools.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Net.Mail
Imports Microsoft.VisualBasic.FileIO


Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    ''' <summary>
    ''' Button45 to Button48 and Button41 to Button44 share one body and differ in three places: the
    ''' divisor (1 or 10000), the ROUND digits (-1, 0, 1 or 2) and the decimals in the final format.
    ''' </summary>
    Private Sub Button45_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button45.Click
        ' The same fixed permission name guards all eight rounding buttons and the three
        ' name-formula buttons, so one grant controls them all.
        If CheckUserPower_GN("定义报表相关操作", True) = False Then
            Exit Sub
        End If

        '当前是否为空或保护状态，空则禁用
        If IsCurBook() = False Then Exit Sub '每一个过程都增加判断

        Dim s As Microsoft.Office.Interop.Excel.Worksheet
        Dim r As Microsoft.Office.Interop.Excel.Range
        Dim rr As Microsoft.Office.Interop.Excel.Range

        ' When MDingYiBaoBiao returns False nothing is changed, and the Else branch shows a
        ' message saying the report is protected and styles cannot be defined.
        If MDingYiBaoBiao() = True Then

        s = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet
        ' mSelectionAddress is a stored address string, and it is resolved against whichever sheet
        ' is active at the time of the click.
        r = s.Range(mSelectionAddress)
        ' CountLarge returns a 64-bit count, so very large selections cannot overflow it. A
        ' selection of 100000 cells or more is refused with a message and left untouched,
        ' including its format.
        If r.CountLarge < 100000 Then
            For Each rr In r
                ' And does not short-circuit, so both conditions are always evaluated. Text and
                ' blank cells are skipped. A plain numeric constant also passes because its
                ' Formula is the constant itself, so 123 becomes =round((123)*1/1,-1) and then
                ' shows 120.
                If IsNumeric(rr.Value) And rr.Formula <> "" Then
                    ' The existing formula is wrapped, so "=A1+B1" becomes
                    ' "=round((A1+B1)*1/1,-1)". Digits -1 rounds to tens: 12345 shows as 12350.
                    ' Only the leading "=" is removed, so comparisons such as ">=" stay.
                    rr.Formula = "=round((" & Replace(rr.Formula, "=", "", 1, 1) & ")*1/1,-1)"
                End If
            Next
            ' The format has four sections. Positive and negative values get thousands separators
            ' and no decimals, zero shows as an empty string so zeros appear blank, and text is
            ' left as it is. It is applied to the whole range, not only to the rewritten cells.
            r.NumberFormatLocal = "_ * #,##0_ ;_ * -#,##0_ ;_ * """"_ ;_ @_ "
        Else
            MsgBox("范围太大活太多！不干！")
        End If

        Else
            MsgBox("当前报表是受保护状态，不能定义样式")
        End If
    End Sub

    Private Sub Button46_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button46.Click
        If CheckUserPower_GN("定义报表相关操作", True) = False Then
            Exit Sub
        End If

        '当前是否为空或保护状态，空则禁用
        If IsCurBook() = False Then Exit Sub '每一个过程都增加判断

        Dim s As Microsoft.Office.Interop.Excel.Worksheet
        Dim r As Microsoft.Office.Interop.Excel.Range
        Dim rr As Microsoft.Office.Interop.Excel.Range

        If MDingYiBaoBiao() = True Then

        s = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet
        r = s.Range(mSelectionAddress)
        If r.CountLarge < 100000 Then
            For Each rr In r
                If IsNumeric(rr.Value) And rr.Formula <> "" Then
                    ' Digits 0 rounds to whole units, so a value of 1234.56 becomes 1235.
                    rr.Formula = "=round((" & Replace(rr.Formula, "=", "", 1, 1) & ")*1/1,0)"
                End If
            Next
            r.NumberFormatLocal = "_ * #,##0_ ;_ * -#,##0_ ;_ * """"_ ;_ @_ "
        Else
            MsgBox("范围太大活太多！不干！")
        End If

        Else
            MsgBox("当前报表是受保护状态，不能定义样式")
        End If
    End Sub

    Private Sub Button47_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button47.Click
        If CheckUserPower_GN("定义报表相关操作", True) = False Then
            Exit Sub
        End If

        '当前是否为空或保护状态，空则禁用
        If IsCurBook() = False Then Exit Sub '每一个过程都增加判断

        Dim s As Microsoft.Office.Interop.Excel.Worksheet
        Dim r As Microsoft.Office.Interop.Excel.Range
        Dim rr As Microsoft.Office.Interop.Excel.Range

        If MDingYiBaoBiao() = True Then

        s = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet
        r = s.Range(mSelectionAddress)
        If r.CountLarge < 100000 Then
            For Each rr In r
                If IsNumeric(rr.Value) And rr.Formula <> "" Then
                    ' Digits 1 keeps one decimal, so 1234.56 gives 1234.6, and the format below
                    ' shows one decimal to match.
                    rr.Formula = "=round((" & Replace(rr.Formula, "=", "", 1, 1) & ")*1/1,1)"
                End If
            Next
            r.NumberFormatLocal = "_ * #,##0.0_ ;_ * -#,##0.0_ ;_ * """"_ ;_ @_ "
        Else
            MsgBox("范围太大活太多！不干！")
        End If

        Else
            MsgBox("当前报表是受保护状态，不能定义样式")
        End If
    End Sub

    Private Sub Button48_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button48.Click
        If CheckUserPower_GN("定义报表相关操作", True) = False Then
            Exit Sub
        End If

        '当前是否为空或保护状态，空则禁用
        If IsCurBook() = False Then Exit Sub '每一个过程都增加判断

        Dim s As Microsoft.Office.Interop.Excel.Worksheet
        Dim r As Microsoft.Office.Interop.Excel.Range
        Dim rr As Microsoft.Office.Interop.Excel.Range

        If MDingYiBaoBiao() = True Then

        s = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet
        r = s.Range(mSelectionAddress)
        If r.CountLarge < 100000 Then
            For Each rr In r
                If IsNumeric(rr.Value) And rr.Formula <> "" Then
                    ' Digits 2 turns 1234.567 into 1234.57. Clicking the button again nests
                    ' another ROUND around the previous one, and the value stays the same.
                    rr.Formula = "=round((" & Replace(rr.Formula, "=", "", 1, 1) & ")*1/1,2)"
                End If
            Next
            r.NumberFormatLocal = "_ * #,##0.00_ ;_ * -#,##0.00_ ;_ * """"_ ;_ @_ "
        Else
            MsgBox("范围太大活太多！不干！")
        End If

        Else
            MsgBox("当前报表是受保护状态，不能定义样式")
        End If
    End Sub

    Private Sub Button41_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button41.Click
        If CheckUserPower_GN("定义报表相关操作", True) = False Then
            Exit Sub
        End If

        '当前是否为空或保护状态，空则禁用
        If IsCurBook() = False Then Exit Sub '每一个过程都增加判断

        Dim s As Microsoft.Office.Interop.Excel.Worksheet
        Dim r As Microsoft.Office.Interop.Excel.Range
        Dim rr As Microsoft.Office.Interop.Excel.Range

        If MDingYiBaoBiao() = True Then

        s = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet
        r = s.Range(mSelectionAddress)
        If r.CountLarge < 100000 Then
            For Each rr In r
                If IsNumeric(rr.Value) And rr.Formula <> "" Then
                    ' Dividing by 10000 rescales the value before it is rounded. For example,
                    ' 1234567 becomes 123.4567, and digits -1 rounds that to 120.
                    rr.Formula = "=round((" & Replace(rr.Formula, "=", "", 1, 1) & ")*1/10000,-1)"
                End If
            Next
            r.NumberFormatLocal = "_ * #,##0_ ;_ * -#,##0_ ;_ * """"_ ;_ @_ "
        Else
            MsgBox("范围太大活太多！不干！")
        End If

        Else
            MsgBox("当前报表是受保护状态，不能定义样式")
        End If
    End Sub

    Private Sub Button42_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button42.Click
        If CheckUserPower_GN("定义报表相关操作", True) = False Then
            Exit Sub
        End If

        '当前是否为空或保护状态，空则禁用
        If IsCurBook() = False Then Exit Sub '每一个过程都增加判断

        Dim s As Microsoft.Office.Interop.Excel.Worksheet
        Dim r As Microsoft.Office.Interop.Excel.Range
        Dim rr As Microsoft.Office.Interop.Excel.Range

        If MDingYiBaoBiao() = True Then

        s = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet
        r = s.Range(mSelectionAddress)
        If r.CountLarge < 100000 Then
            For Each rr In r
                If IsNumeric(rr.Value) And rr.Formula <> "" Then
                    ' 1234567 divided by 10000 is 123.4567, and rounding to 0 digits gives 123.
                    rr.Formula = "=round((" & Replace(rr.Formula, "=", "", 1, 1) & ")*1/10000,0)"
                End If
            Next
            r.NumberFormatLocal = "_ * #,##0_ ;_ * -#,##0_ ;_ * """"_ ;_ @_ "
        Else
            MsgBox("范围太大活太多！不干！")
        End If

        Else
            MsgBox("当前报表是受保护状态，不能定义样式")
        End If
    End Sub

    Private Sub Button43_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button43.Click
        If CheckUserPower_GN("定义报表相关操作", True) = False Then
            Exit Sub
        End If

        '当前是否为空或保护状态，空则禁用
        If IsCurBook() = False Then Exit Sub '每一个过程都增加判断

        Dim s As Microsoft.Office.Interop.Excel.Worksheet
        Dim r As Microsoft.Office.Interop.Excel.Range
        Dim rr As Microsoft.Office.Interop.Excel.Range

        If MDingYiBaoBiao() = True Then

        s = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet
        r = s.Range(mSelectionAddress)
        If r.CountLarge < 100000 Then
            For Each rr In r
                If IsNumeric(rr.Value) And rr.Formula <> "" Then
                    ' 123.4567 rounded to one digit gives 123.5, which the one-decimal format
                    ' below displays as is.
                    rr.Formula = "=round((" & Replace(rr.Formula, "=", "", 1, 1) & ")*1/10000,1)"
                End If
            Next
            r.NumberFormatLocal = "_ * #,##0.0_ ;_ * -#,##0.0_ ;_ * """"_ ;_ @_ "
        Else
            MsgBox("范围太大活太多！不干！")
        End If

        Else
            MsgBox("当前报表是受保护状态，不能定义样式")
        End If
    End Sub

    Private Sub Button44_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button44.Click
        If CheckUserPower_GN("定义报表相关操作", True) = False Then
            Exit Sub
        End If

        '当前是否为空或保护状态，空则禁用
        If IsCurBook() = False Then Exit Sub '每一个过程都增加判断

        Dim s As Microsoft.Office.Interop.Excel.Worksheet
        Dim r As Microsoft.Office.Interop.Excel.Range
        Dim rr As Microsoft.Office.Interop.Excel.Range

        If MDingYiBaoBiao() = True Then

        s = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet
        r = s.Range(mSelectionAddress)
        If r.CountLarge < 100000 Then
            For Each rr In r
                If IsNumeric(rr.Value) And rr.Formula <> "" Then
                    ' 123.4567 rounded to two digits gives 123.46, and the format below keeps both
                    ' decimals visible.
                    rr.Formula = "=round((" & Replace(rr.Formula, "=", "", 1, 1) & ")*1/10000,2)"
                End If
            Next
            r.NumberFormatLocal = "_ * #,##0.00_ ;_ * -#,##0.00_ ;_ * """"_ ;_ @_ "
        Else
            MsgBox("范围太大活太多！不干！")
        End If

        Else
            MsgBox("当前报表是受保护状态，不能定义样式")
        End If
    End Sub


    '定义数据单位
    Private Sub Button34_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button34.Click
        If CheckUserPower_GN("定义报表相关操作", True) = False Then
            Exit Sub
        End If

        '当前是否为空或保护状态，空则禁用
        If IsCurBook() = False Then Exit Sub '每一个过程都增加判断

        Dim s As Microsoft.Office.Interop.Excel.Worksheet

        If MDingYiBaoBiao() = True Then
            s = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet
            ' Assigning Formula to the whole range writes =dw into every selected cell at once and
            ' overwrites their content. Excel reads dw as a defined name, and a workbook without
            ' that name shows #NAME?. Unlike the rounding buttons, no cell-count limit applies
            ' here.
            s.Range(mSelectionAddress).Formula = "=dw"
        Else
            MsgBox("当前报表是受保护状态，不能定义样式")
        End If
    End Sub

    '定义期间
    Private Sub Button39_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button39.Click
        If CheckUserPower_GN("定义报表相关操作", True) = False Then
            Exit Sub
        End If

        '当前是否为空或保护状态，空则禁用
        If IsCurBook() = False Then Exit Sub '每一个过程都增加判断

        Dim s As Microsoft.Office.Interop.Excel.Worksheet

        If MDingYiBaoBiao() = True Then
            s = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet
            ' Same pattern as the dw button, writing =qj into every selected cell regardless of
            ' what it held.
            s.Range(mSelectionAddress).Formula = "=qj"
        Else
            MsgBox("当前报表是受保护状态，不能定义样式")
        End If
    End Sub

    '定义报表期间, 2007-1-9
    Private Sub Button40_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button40.Click
        If CheckUserPower_GN("定义报表相关操作", True) = False Then
            Exit Sub
        End If

        '当前是否为空或保护状态，空则禁用
        If IsCurBook() = False Then Exit Sub '每一个过程都增加判断

        Dim s As Microsoft.Office.Interop.Excel.Worksheet

        If MDingYiBaoBiao() = True Then

            s = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet

            ' =bbqj replaces the content of every selected cell, formulas included, with no size
            ' limit.
            s.Range(mSelectionAddress).Formula = "=bbqj"
        Else
            MsgBox("当前报表是受保护状态，不能定义样式")
        End If
    End Sub


    Private Sub Button50_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button50.Click
        ' Unlike the other handlers here, no permission check or IsCurBook check comes before
        ' LoadSheetRand, and the action is logged only after that call returns.
        LoadSheetRand()
        Call Record("全表随机填数", "")
    End Sub

    '系统综合设置
    Private Sub Button51_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button51.Click
        '2013-3-26优化权限
        If CheckUserPower_GN(sender.label, True) = False Then Exit Sub

        ' The permission check above passes sender.label late-bound, so the required right is the
        ' button's caption, and renaming the label changes which permission is needed.
        If IsCurBook() = False Then Exit Sub

        ' Logging happens before the dialog opens, so the action is recorded even if the user
        ' closes Form4 without changes.
        Call Record("综合设置", "")
        Dim frmBase As Form4
        frmBase = New Form4
        ' ShowDialog blocks this ribbon handler until Form4 is closed.
        frmBase.ShowDialog()
    End Sub

    '功能授权
    Private Sub Button52_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button52.Click
        '2013-3-26优化权限
        If CheckUserPower_GN(sender.label, True) = False Then Exit Sub

        If IsCurBook() = False Then Exit Sub

        ' No Record call is made for this dialog, unlike the settings and user-management buttons.
        Dim frmBase As QX
        frmBase = New QX
        frmBase.ShowDialog()
    End Sub

    '设置用户密码
    Private Sub Button3_Click_1(sender As Object, e As RibbonControlEventArgs) Handles Button3.Click
        '2013-3-26优化权限
        If CheckUserPower_GN(sender.label, True) = False Then Exit Sub

        If IsCurBook() = False Then Exit Sub

        Call Record("用户管理", "")

        Dim fu As FUser
        fu = New FUser
        ' FUser is shown modally after the action has already been logged.
        fu.ShowDialog()
    End Sub
    '修改用户密码
    Private Sub Button53_Click(sender As Object, e As RibbonControlEventArgs) Handles Button53.Click
        '2013-3-26优化权限
        If CheckUserPower_GN(sender.label, True) = False Then Exit Sub

        If IsCurBook() = False Then Exit Sub
        ' ChangePassUser opens modally, and as with the authorization button nothing is logged.
        Dim fu As ChangePassUser
        fu = New ChangePassUser
        fu.ShowDialog()

    End Sub


    '设置当前报表表样版本 2017-9-4
    Private Sub Button56_Click_1(sender As Object, e As RibbonControlEventArgs) Handles Button56.Click
        '2013-3-26优化权限
        If CheckUserPower_GN(sender.label, True) = False Then Exit Sub

        If IsCurBook() = False Then Exit Sub
        ' vbLf breaks the prompt into two lines. Only a Yes answer changes the in-use version.
        If MsgBox("设置当前报表版本" & CurrentSampleTableVersion & "为在用版本吗？" & vbLf & "设置后其他版本的报表表样不能执行保存、上报、接收数据及存档等操作。", vbYesNo) = vbYes Then
            ' The version is persisted first. It is then mirrored into SystemSampleTableVersion
            ' before UpdatePanelInformation runs, and the change is logged with the version as its
            ' detail.
            SetOption("当前报表版本", CurrentSampleTableVersion)   '保存设置值
            SystemSampleTableVersion = CurrentSampleTableVersion
            UpdatePanelInformation()
            Call Record("设置当前报表版本", CurrentSampleTableVersion)   '记录
        End If
    End Sub

    '使用帮助
    Private Sub Button57_Click(sender As Object, e As RibbonControlEventArgs) Handles Button57.Click
        ' The help page opens through Process.Start with a web address, which hands it to the
        ' system's default handler. The IsCurBook check still applies, so if it fails nothing
        ' opens.
        If IsCurBook() = False Then Exit Sub

        '打开使用帮助，2020-1-28
        System.Diagnostics.Process.Start("http://help.example/ReportManagementSystem.html")
    End Sub
End Class
