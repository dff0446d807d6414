' Ribbon handlers and helpers that read coloured cells from report worksheets, turn them into
' delimited record text and send it through GetWebData. The handlers also cover print preview,
' escalation, archiving, starting a new report and setting the period. SaveAlla and Button18_Click
' share one save path: walk each UsedRange, keep cells of three fill colours whose value is
' non-zero or non-blank, and append one parenthesised tuple per cell ending in a backtick. The
' tuples are then regrouped into batches of 1000 before CompressString and Save_TableData. Most
' handlers first run a chain of checks (CheckUserPower_GN, department, IsCurBook, IsCurVer,
' IsCurDate) and exit on the first failure. Shared state such as mDW, mDWName, mDate, YYYY, Js1 to
' Js3 and sSheetSelect lives outside these methods; Button25_Click rewrites mDW, mDWName and
' sysAccoutDate for every later call.
Imports System.Text
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Office.Interop.Excel
Imports System.Windows.Forms

Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    ''' <summary>
    ''' Saves the chosen sheets in one upload. With List True, SheetSelect is shown modally, and any
    ''' result other than OK skips collection and upload. The timing text and the closing message
    ''' box still run in that case and report 0 records.
    ''' </summary>
    Public Sub SaveAlla(Optional List As Boolean = True)
        Dim ofrm As Form7 = Nothing
        Try
            Dim isNoError = True
            Dim str_dw = mDW
            Dim r As Integer, c As Integer
            Dim value As String
            Dim value_d As Double
            Dim cellcolor As String
            Dim celladdress As String
            Dim counter As Integer = 0
            Dim str_year = Year(mDate).ToString
            Dim str_month = Month(mDate).ToString
            Dim sheetlist As String = ""
            Dim sb As New StringBuilder

            ' Filled before the dialog, so that with List False every sheet of the workbook is
            ' saved.
            sSheetSelect = AllBiao()

            If List Then
                Dim frmSheetSelect As New SheetSelect
                If frmSheetSelect.ShowDialog() = DialogResult.OK Then
                    isNoError = True
                Else
                    isNoError = False
                End If
            End If
            Record("全部保存", sSheetSelect)
            Dim sheetnames As String() = sSheetSelect.Split(",")
            ' Builds the quoted, comma-separated sheet list for the server; sheets A and B'C
            ' become 'A','B''C'.
            sheetlist = "'" & String.Join("','", Array.ConvertAll(sheetnames, Function(n As String) SqlText(n))) & "'"

            ' Js1 and Js2 are reassigned around the upload when there is data, so the summary
            ' lines at the end measure from whichever assignment ran last.
            Js1 = Now()

            If isNoError Then
                ofrm = New Form7
                ofrm.Show()
                ofrm.Refresh()
                Dim os As New Worksheet
                Dim sheetlistmm As Integer = 0
                Dim sarray As String() = sheetnames
                Dim slength As Integer = sarray.Length

                sb.Clear()
                For Each s In sarray
                    Dim s1 As String = s
                    ' Cells of this sheet are never collected, though its name stays in sheetlist
                    ' when selected.
                    If s1 <> "报表稽核" Then
                        os = CType(Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(s1), Worksheet)
                        ' The progress count is shown before incrementing, so the first sheet
                        ' appears as 0/slength.
                        ShowTip("正在生成中间数据 " & sheetlistmm & "/" & slength & " " & os.Name)
                        sheetlistmm += 1
                        ''遍历已使用的区域
                        For Each rg As Range In os.UsedRange
                            r = rg.Row
                            c = rg.Column
                            ' Iterating UsedRange yields single cells, so the default absolute
                            ' address such as $B$3 becomes B3.
                            celladdress = rg.Address(, , XlReferenceStyle.xlA1).Replace("$", "")
                            cellcolor = rg.Interior.Color.ToString
                            ' Strips the characters used as delimiters below (backtick, comma) and
                            ' others, plus all spaces, so a cell value cannot split a record.
                            ' Appending "" turns an empty Value2 into an empty string.
                            value = (rg.Value2 & "").ToString.Replace("`", "").Replace("~", "").Replace("'", "").Replace(",", "").Replace("|", "").Replace(";", "").Replace(" ", "")

                            ' Val reads the leading numeric part, so "12.5" gives 12.5 and "abc"
                            ' gives 0. Zero values are never sent.
                            If cellcolor = "16777215" Then '白色
                                value_d = Val(value)
                                If value_d <> 0 Then
                                    ' Row 3, column 2 on sheet S1 holding 12.5 produces
                                    ' ('DW','S1',Y,M,3,2,'12.5','数字','B','B3') followed by a
                                    ' backtick terminator.
                                    sb.Append("('DW','" & SqlText(s1) & "'" & ",Y,M," & r & "," & c & ",'" & value_d.ToString() & "','数字','B','" & celladdress & "')`")
                                    counter += 1
                                End If
                            ElseIf cellcolor = "13434828" Then

                                If Trim(value) <> "" Then
                                    sb.Append("('DW','" & SqlText(s1) & "'" & ",Y,M," & r & "," & c & ",'" & SqlText(Trim(value)) & "','文本','B','" & celladdress & "')`")
                                    counter += 1
                                End If
                            ElseIf cellcolor = "65535" Then '黄色
                                ' Formula cells use Value2 directly rather than the cleaned string
                                ' and are rounded to six places; 1/3 is sent as 0.333333, and
                                ' anything below 0.0000005 rounds to 0 and is dropped.
                                value_d = Math.Round(Val(rg.Value2), 6)
                                If value_d <> 0 Then
                                    sb.Append("('DW','" & SqlText(s1) & "'" & ",Y,M," & r & "," & c & ",'" & value_d.ToString("0.000000") & "','公式','B','" & celladdress & "')`")
                                    counter += 1
                                End If
                            End If
                        Next
                    End If
                Next
                Js2 = Now()
                If sb.Length > 0 Then
                    ' Removes the final backtick so that Split returns no empty last element.
                    sb.Remove(sb.Length - 1, 1)
                    Dim sb_pic As New StringBuilder
                    Dim sb_value As String() = sb.ToString().Split("`")

                    Dim Setnum As Integer = 0
                    ' Re-joins tuples with commas and, after every 1000th, swaps that comma for a
                    ' backtick. 2500 tuples therefore become batches of 1000, 1000 and 500.
                    For Each s As String In sb_value
                        sb_pic.Append(s & ",")
                        Setnum += 1
                        If (Setnum = 1000) Then
                            Setnum = 0
                            sb_pic.Remove(sb_pic.Length - 1, 1)
                            sb_pic.Append("`")
                        End If
                    Next
                    If sb_pic.Length > 0 Then
                        ' Drops the trailing separator, whether a comma or, with an exact multiple
                        ' of 1000 tuples, a backtick.
                        sb_pic.Remove(sb_pic.Length - 1, 1)
                        ShowTip("服务器正在保存数据...........")
                        Js1 = Now()

                        Dim gzip_bytes = CompressString(sb_pic.ToString())
                        ' Save_TableData returns the string "True" on success; any other text is
                        ' treated as an error message and shown as the tip.
                        Dim sa = GetWebData.Save_TableData(str_dw, str_year, str_month, CurrentSampleTableVersion, gzip_bytes, sheetlist, YYYY)
                        Js2 = Now()
                        Debug.Print("保存全部表用时：" & (Js2 - Js1).ToString & ",共 " & counter & " 条记录")
                        If sa <> "True" Then
                            ShowTip(sa)
                            Debug.Print(sa)
                        Else
                            ShowTip("")
                        End If
                    End If
                Else
                    ShowTip("")
                End If
                ofrm.Dispose()
                ' Marking the workbook Saved stops Excel from prompting about unsaved changes
                ' after the server save.
                Globals.ThisAddIn.Application.ActiveWorkbook.Saved = True
            End If
            Js3 = Now()
            Dim s_t As New StringBuilder
            s_t.Append("生成中间数据用时：" & (Js2 - Js1).ToString & vbLf)
            s_t.Append("保存数据用时：" & (Js3 - Js2).ToString & vbLf)
            s_t.Append("总用时：" & (Js3 - Js1).ToString & vbLf)
            ' When UserProperty(4) equals 是, the summary message box is not shown.
            If UserProperty(4) <> "是" Then
                MsgBox("本级报表保存完毕，本次更新" & counter & "条记录", MsgBoxStyle.SystemModal)
            End If
        Catch ex As Exception
            ' ofrm is still Nothing if the failure happened before the progress form was created.
            ' Errors here are reported through ShowTip instead of being rethrown.
            If ofrm IsNot Nothing Then ofrm.Dispose()
            ShowTip(ex.Message)
        End Try
    End Sub

    '保存表单
    Private Sub Button18_Click(sender As Object, e As RibbonControlEventArgs) Handles Button18.Click
        ' Saves only the active sheet. Beyond the shared checks, it refuses when IsEscalation is
        ' true or CheckUserPower_BB rejects the sheet name.
        If False = CheckUserPower_GN(sender.label, True) Then
            Exit Sub
        End If
        If CheckUserPower_Department(mDW, True) = False Then
            Exit Sub
        End If
        If IsEscalation() Then
            Exit Sub
        End If
        If IsCurBook() = False Then
            Exit Sub
        End If
        '软件版本与表单版本检查一致
        If IsCurVer() = False Then
            Exit Sub
        End If

        If IsCurDate() = False Then
            Exit Sub
        End If

        Dim tmp_SheetSelect As Worksheet = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet

        If CheckUserPower_BB(tmp_SheetSelect.Name, True) = False Then
            Exit Sub
        End If

        Dim ofrm As New Form7
        ofrm.Show()
        ofrm.Refresh()
        Dim r As Integer, c As Integer
        Dim value As String
        Dim value_d As Double
        Dim cellcolor As String
        Dim celladdress As String
        Dim counter As Integer = 0
        Dim str_year = Year(mDate).ToString
        Dim str_month = Month(mDate).ToString
        Dim tmp_ws1 As Worksheet = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets("基础信息")
        Dim str_dw = mDW
        Dim str_sheetname = tmp_SheetSelect.Name

        Dim sb As New StringBuilder
        sb.Clear()
        ' On the 报表稽核 sheet nothing is collected, so only ShowTip("") and a 0-record message
        ' follow.
        If str_sheetname <> "报表稽核" Then
            Dim Current_Sheet = CType(Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(str_sheetname), Worksheet)
            ShowTip("正在保存 " & Current_Sheet.Name)
            ''遍历已使用的区域
            For Each rg As Range In Current_Sheet.UsedRange
                r = rg.Row
                c = rg.Column
                celladdress = rg.Address(, , XlReferenceStyle.xlA1).Replace("$", "")
                cellcolor = rg.Interior.Color.ToString
                value = (rg.Value2 & "").ToString.Replace("`", "").Replace("~", "").Replace("'", "").Replace(",", "").Replace("|", "").Replace(";", "").Replace(" ", "")

                If cellcolor = "16777215" Then '白色
                    value_d = Val(value)
                    If value_d <> 0 Then
                        sb.Append("('DW','" & SqlText(str_sheetname) & "'" & ",Y,M," & r & "," & c & ",'" & value_d.ToString() & "','数字','B','" & celladdress & "')`")
                        counter += 1
                    End If
                ElseIf cellcolor = "13434828" Then
                    If Trim(value) <> "" Then
                        sb.Append("('DW','" & SqlText(str_sheetname) & "'" & ",Y,M," & r & "," & c & ",'" & SqlText(Trim(value)) & "','文本','B','" & celladdress & "')`")
                        counter += 1
                    End If
                ElseIf cellcolor = "65535" Then '黄色
                    value_d = Math.Round(Val(rg.Value2), 6)
                    If value_d <> 0 Then
                        sb.Append("('DW','" & SqlText(str_sheetname) & "'" & ",Y,M," & r & "," & c & ",'" & value_d.ToString("0.000000") & "','公式','B','" & celladdress & "')`")
                        counter += 1
                    End If
                End If
            Next
        End If

        Try
            If sb.Length > 0 Then
                ShowTip("正在保存数据...........")
                ' Same trailing-backtick removal and batching into groups of 1000 as in SaveAlla.
                sb.Remove(sb.Length - 1, 1)
                Dim sb_pic As New StringBuilder
                Dim sb_value As String() = sb.ToString().Split("`")

                Dim Setnum As Integer = 0
                For Each s As String In sb_value
                    sb_pic.Append(s & ",")
                    Setnum += 1
                    If (Setnum = 1000) Then
                        Setnum = 0
                        sb_pic.Remove(sb_pic.Length - 1, 1)
                        sb_pic.Append("`")
                    End If
                Next
                If (sb_pic.Length > 0) Then
                    sb_pic.Remove(sb_pic.Length - 1, 1)
                    Js1 = Now()

                    Dim gzip_bytes = CompressString(sb_pic.ToString())
                    ' The sheet list sent here is the single quoted name, in the same format
                    ' SaveAlla builds for many sheets.
                    Dim sa = GetWebData.Save_TableData(str_dw, str_year, str_month, CurrentSampleTableVersion, gzip_bytes, "'" & SqlText(str_sheetname) & "'", YYYY)
                    Js2 = Now()
                    Debug.Print("保存当前表用时：" & (Js2 - Js1).ToString)
                    If sa <> "True" Then
                        ShowTip(sa)
                    Else
                        ShowTip("")
                    End If
                End If
            Else
                ShowTip("")
            End If
        Catch ex As Exception
            ' Unlike SaveAlla, this handler disposes the progress form and rethrows the exception.
            ofrm.Dispose()
            Throw
        End Try

        ofrm.Dispose()
        If UserProperty(4) <> "是" Then
            MsgBox("本级报表 【" & str_sheetname & "】 保存完毕，本次更新" & counter & "条记录", MsgBoxStyle.SystemModal)
        End If
        ' Logged after the upload whether the server answered "True" or returned an error text.
        Record("保存当前", str_dw & "-" & str_sheetname)
    End Sub
    '打印
    Private Sub Button19_Click(sender As Object, e As RibbonControlEventArgs) Handles Button19.Click
        If False = CheckUserPower_GN(sender.label, True) Then
            Exit Sub
        End If
        If CheckUserPower_Department(mDW, True) = False Then
            Exit Sub
        End If
        '判断是否是当前有效报表
        If IsCurBook() = False Then
            Exit Sub
        End If
        Dim ts_Sheet As Worksheet = CType(Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet, Worksheet)
        ' BlackAndWhite stays set on the sheet's page setup after the preview closes.
        With ts_Sheet.PageSetup
            .BlackAndWhite = True
        End With
        ts_Sheet.PrintPreview()
        Record("打印当前报表", ts_Sheet.Name)
    End Sub

    Private Shared Function SqlText(text As String) As String
        ' Treats Nothing as empty and doubles single quotes, so O'Neil becomes O''Neil inside a
        ' quoted literal.
        Return If(text, "").Replace("'", "''")
    End Function

    Public Function AllBiao() As String
        Dim List As String = ""

        ' Concatenates every sheet name followed by a comma, for example S1,S2, before the last
        ' comma is cut.
        For Each BGB As Worksheet In Globals.ThisAddIn.Application.ActiveWorkbook.Sheets

            List = List & BGB.Name & ","
        Next
        List = List.Substring(0, List.Length - 1)
        Return List
    End Function

    Public Function IsCurVer() As Boolean
        Dim isNoError = True
        ' A mismatch between the system and current sample table versions shows a message and
        ' returns False.
        If SystemSampleTableVersion <> CurrentSampleTableVersion Then
            MsgBox("打开样表版本与系统在用样表版本不一致，不能进行此操作")
            isNoError = False
        End If
        Return isNoError
    End Function


    '检查差额表和母公司报表是否上报，如果上面没有上报则提示报错
    Public Function IsCheckPost() As Boolean
        Dim dwstr As String = GetDWName(mDW)
        ' GetDWName returns a comma-separated string, and the third field decides the unit type.
        ' At least three fields are needed, and a non-numeric field reads as 0 and passes.
        Dim dws = dwstr.Split(",")
        Dim isNoError As Boolean = True
        If (Val(dws(2)) = 1) Then '差额表
            MsgBox("当前为差额表报表，不能单独上报！")
            isNoError = False
            Return isNoError
        End If
        If (Val(dws(2)) = 2) Then '母公司合并
            MsgBox("当前为母公司报表，不能单独上报！")
            isNoError = False
            Return isNoError
        End If
        Return isNoError
    End Function

    Private Sub Button1_Click_1(sender As Object, e As RibbonControlEventArgs) Handles Button1.Click

        If False = CheckUserPower_GN(sender.label, True) Then
            Exit Sub
        End If

        If CheckUserPower_Department(mDW, True) = False Then
            Exit Sub
        End If

        '判断是否是当前有效报表
        If IsCurBook() = False Then
            Exit Sub
        End If

        If IsCurVer() = False Then
            Exit Sub
        End If

        If IsCurDate() = False Then
            Exit Sub
        End If

        If IsCheckPost() = False Then '判断是否为差额表和母公司表，如果母公司或者差额表则不能上报
            Exit Sub
        End If

        ' The first call passes False. The answer "True" means done and "False" means failure. Any
        ' other text is acted on only when it contains 未完成合并不能上报, and other texts end the handler
        ' without a message.
        Dim ret = GetWebData.Escalation(mDW, False, YYYY)

        If ret <> "True" And ret <> "False" Then
            If ret.IndexOf("未完成合并不能上报") >= 0 Then
                If MsgBox(ret & vbLf & "继续上报吗？", vbYesNo) = MsgBoxResult.Yes Then
                    ' The retry passes True after the user confirms; only the literal "False" is
                    ' treated as failure.
                    Dim ret2 = GetWebData.Escalation(mDW, True, YYYY)
                    If ret2 = "False" Then
                        MsgBox(ret2)
                    Else
                        Record("上报报表", mDWName & "及其直接下级单位")
                        MsgBox("当前单位及其直接下属单位上报完成！")
                    End If
                End If
            End If
        ElseIf ret = "False" Then
            MsgBox(ret)
        Else
            Record("上报报表", mDWName & "及其直接下级单位")
            MsgBox("当前单位及其直接下属单位上报完成！")
        End If

    End Sub

    Private Sub Button22_Click(sender As Object, e As RibbonControlEventArgs) Handles Button22.Click
        If False = CheckUserPower_GN(sender.label, True) Then
            Exit Sub
        End If

        '判断是否是当前有效报表
        If IsCurBook() = False Then
            Exit Sub
        End If

        '软件版本与表单版本检查一致
        If IsCurVer() = False Then
            Exit Sub
        End If

        If IsCurDate() = False Then
            Exit Sub
        End If

        If MsgBox("确定要进行存档操作吗？", vbYesNo) = MsgBoxResult.No Then
            Exit Sub
        End If

        Dim str_year = Year(mDate).ToString
        Dim str_month = Month(mDate).ToString

        ShowTip("存在进行报表存档，请稍候..........")

        ' Even when the backup returns an error text, the completion message and Record still run
        ' afterwards.
        Dim retstr = GetWebData.TableDataBackup(str_year, str_month, YYYY)
        If retstr <> "True" Then
            MsgBox(retstr)
        End If

        ShowTip("")
        MsgBox("本级报表存档完毕", MsgBoxStyle.SystemModal)
        Record("报表存档", "")
    End Sub

    ''单位-及其下级-新建报表-功能
    Private Sub Button23_Click(sender As Object, e As RibbonControlEventArgs) Handles Button23.Click
        If False = CheckUserPower_GN(sender.label, True) Then
            Exit Sub
        End If

        '判断当前工作簿是否是报表
        If IsCurBook() = False Then
            Exit Sub
        End If
        ' Nothing is cleared unless Form2 returns OK.
        Dim frmArchive As New Form2
        If frmArchive.ShowDialog <> DialogResult.OK Then
            Exit Sub
        End If
        '清空前期数据
        Try
            ' ClearAllTableB is tried first, and any exception falls back to ClearAllTableA with
            ' the same arguments.
            ClearAllTableB(True, True)
        Catch ex As Exception
            ClearAllTableA(True, True)
        End Try

        ' Writes the period as yyyy年MM月 and yyyy年MM月dd日, plus the unit name, into named ranges on
        ' the 基础信息 sheet.
        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets("基础信息").Range("QJ").Value = mDate.ToString("yyyy年MM月")
        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets("基础信息").Range("BBQJ").Value = mDate.ToString("yyyy年MM月dd日")
        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets("基础信息").Range("DW").Value = mDWName
        ' The XYDM write is wrapped in an empty Catch so that a workbook without that named range
        ' still completes.
        Try
            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets("基础信息").Range("XYDM").Value = mDW
        Catch ex As Exception

        End Try
    End Sub
    '设置期间
    Private Sub Button25_Click(sender As Object, e As RibbonControlEventArgs) Handles Button25.Click
        If False = CheckUserPower_GN(sender.label, True) Then
            Exit Sub
        End If

        If IsCurBook() = False Then
            Exit Sub
        End If

        Dim frmNewPeriod As New Form1
        Dim dr As DialogResult
        dr = frmNewPeriod.ShowDialog
        If dr <> DialogResult.OK Then
            Exit Sub
        Else
            ShowTip("正在设置新的报表期间，需要清空当前数据表，请稍候............")
            ' Asks the server to create the period for the current mDate. Only the reply "True"
            ' moves sysAccoutDate to mDate and continues.
            Dim ret = GetWebData.CreatNewDate(mDate, YYYY)
            If ret <> "True" Then
                MsgBox(ret)
            Else
                sysAccoutDate = mDate
                dr = MsgBox("复制上期单位单位名录吗？", vbYesNo)
                If dr = DialogResult.Yes Then
                    ShowTip("正在复制上期单位单位名录，请稍候............")
                    Dim s = GetWebData.CopyTheDirectoryOfPreviousUnits(mDate, YYYY)
                    ' A successful reply has the form True,code-name; True,001-Head sets mDW to
                    ' 001 and mDWName to Head. Any other reply clears both.
                    Dim Arr As String() = s.Split(",")
                    If Arr(0) <> "True" Then
                        MsgBox(s)
                        mDW = ""
                        mDWName = ""

                    Else
                        Dim Arr_1 As String() = Arr(1).Split("-")
                        mDW = Arr_1(0)
                        mDWName = Arr_1(1)
                    End If
                Else
                    mDW = ""
                    mDWName = ""
                End If
                ' Clears the tables, refreshes the panel and writes the new period and unit into
                ' 基础信息, as Button23_Click does.
                ClearAllTableA(True, True)
                UpdatePanelInformation()
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets("基础信息").Range("QJ").Value = mDate.ToString("yyyy年MM月")
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets("基础信息").Range("BBQJ").Value = mDate.ToString("yyyy年MM月dd日")
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets("基础信息").Range("DW").Value = mDWName
                Try
                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets("基础信息").Range("XYDM").Value = mDW
                Catch ex As Exception

                End Try
                Record("设置报表日期", mDate.ToString("yyyy-MM-dd"))
            End If
        End If
    End Sub

End Class
