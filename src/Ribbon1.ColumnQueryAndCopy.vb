' Ribbon button handlers for report work in the active workbook: building a new workbook from a
' server query over a two-column selection, reloading the current sheet or every sheet, checking
' for a newer release, copying last period's data, and saving a copy of the workbook. Most
' handlers run the same guards before doing anything: a permission check keyed on the clicked
' control's label, often a department check on mDW, and IsCurBook. They share module state such as
' mDW, mDate, mSelectionAddress, YYYY and the timers Js1/Js2, and they log finished actions
' through Record.
Imports Microsoft.Office.Tools.Ribbon

Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    ''' <summary>
    ''' Builds a new workbook from server data for the column range between two selected cells, then
    ''' styles it to look like the source sheet.
    ''' </summary>
    Private Sub Button20_Click(sender As Object, e As RibbonControlEventArgs) Handles Button20.Click
        If CheckUserPower_GN(sender.label, True) = False Then Exit Sub
        If IsCurBook() = False Then Exit Sub

        ' The progress form is shown modeless and refreshed so it paints before the long blocking
        ' work starts; every exit path below disposes it.
        Dim dlg = New Form7
        dlg.Show()

        dlg.Refresh()


        Try

            Dim p_num As Integer = 0
            Dim aSheet As Microsoft.Office.Interop.Excel.Worksheet = Globals.ThisAddIn.Application.ActiveSheet
            Dim mSheetName = aSheet.Name
            Dim mSelect = aSheet.Range(mSelectionAddress)
            Dim r As Microsoft.Office.Interop.Excel.Range
            Dim S_zd As String = ""
            Dim E_zd As String = ""
            Dim S_color As String = ""
            Dim E_color As String = ""
            ' Exactly two cells must be selected; the first one enumerated gives the start column
            ' and colour, the second gives the end column and colour. Any other count disposes the
            ' form and exits quietly.
            If mSelect.Count = 2 Then
                For Each r In mSelect
                    If p_num = 0 Then S_zd = r.Column : S_color = r.Interior.Color
                    If p_num = 1 Then E_zd = r.Column : E_color = r.Interior.Color
                    p_num += 1
                Next

                ShowTip("正在从数据库中提取数据，如果选择的内容较多可能时间会延长......")

                ' The log text joins the sheet name, the year and month of mDate, and the two
                ' column numbers.
                Record("按列查询", mSheetName & Year(mDate).ToString() & "-" & Month(mDate).ToString() & " 列：" & S_zd & "-" & E_zd)

                ' Js1 and Js2 time only the server fetch and decompression; the span is printed to
                ' the debug output after formatting.
                Js1 = Now
                ' The reply comes back compressed and is decompressed into one string; a result of
                ' "False" or "None" is handled as no data.
                Dim NewData = GetWebData.Get_ALCX(mDW, mSheetName, S_zd, E_zd, S_color, E_color, Year(mDate).ToString(), Month(mDate).ToString(), CurentDatabaseQuestDataTable, CurentDatabaseQuestDepartmentTable, YYYY)
                Dim ShuChuStr As String = DecompressString(NewData)

                Js2 = Now

                If ShuChuStr <> "False" And ShuChuStr <> "None" Then
                    ' Entries are separated by backquotes, and each is expected as
                    ' "address,value"; text after a second comma in an entry is not written.
                    Dim SplitStr = ShuChuStr.Split("`")

                    ' A first segment of "None" means the server found nothing, and the second
                    ' segment carries the message shown to the user.
                    If SplitStr(0) = "None" Then
                        MsgBox("没有返回数据" & vbLf & SplitStr(1))
                        Try
                            dlg.Dispose()
                        Catch ex As Exception

                        End Try
                        Exit Sub
                    End If

                    ' Workbooks.Add makes the new book active, so the later ActiveWindow calls act
                    ' on it rather than on the source book.
                    Dim newBook = Globals.ThisAddIn.Application.Workbooks.Add

                    newBook.Application.DisplayStatusBar = True '设置状态栏显示

                    Dim NewSheet As Microsoft.Office.Interop.Excel.Worksheet = newBook.ActiveSheet

                    Application.DoEvents()

                    ' Screen updating is off during the cell-by-cell fill; both the normal path
                    ' and the error handler turn it back on.
                    NewSheet.Application.ScreenUpdating = False

                    Dim cellAddress As String
                    Dim cellValue As String

                    ShowTip("正在填充数据...........")

                    For Each entry In SplitStr
                        cellAddress = entry.Split(",")(0)
                        cellValue = entry.Split(",")(1)
                        NewSheet.Range(cellAddress).Value2 = cellValue
                    Next

                    ShowTip("正在用原来样式格式化表格...........")

                    ' Row 1 keeps the sheet name only when the source cell in that row has the
                    ' local formula "=DW"; otherwise the loop below overwrites it with the source
                    ' value.
                    NewSheet.Range(NtoA(1, 1)).Value2 = mSheetName '第一行是大标题

                    ' Column A copies the labels and font, indent and alignment of the start
                    ' column, row by row over the source sheet's used rows.
                    For p_num = 1 To aSheet.UsedRange.Rows.Count
                        If aSheet.Range(NtoA(p_num, S_zd)).FormulaLocal <> "=DW" Then NewSheet.Range(NtoA(p_num, 1)).Value2 = aSheet.Range(NtoA(p_num, S_zd)).Value2
                        With NewSheet.Range(NtoA(p_num, 1))
                            .Font.Bold = aSheet.Range(NtoA(p_num, S_zd)).Font.Bold
                            .Font.Color = aSheet.Range(NtoA(p_num, S_zd)).Font.Color
                            .IndentLevel = aSheet.Range(NtoA(p_num, S_zd)).IndentLevel
                            .HorizontalAlignment = aSheet.Range(NtoA(p_num, S_zd)).HorizontalAlignment
                        End With
                    Next

                    '设置一下科目开始的行列数值格式

                    NewSheet.Range(NtoA(2, 2) & ":" & NtoA(NewSheet.UsedRange.Rows.Count, NewSheet.UsedRange.Columns.Count)).Style = "Comma"

                    ' Column A takes each row's fill colour from the start column and columns B
                    ' onward take it from the end column; this only runs when the used range
                    ' begins at column A.
                    With NewSheet.UsedRange
                        For p_num = 1 To NewSheet.UsedRange.Rows.Count
                            If .Column = 1 Then
                                .Range(NtoA(p_num, 1)).Interior.Color = aSheet.Range(NtoA(p_num, S_zd)).Interior.Color
                                .Range(NtoA(p_num, 2) & ":" & NtoA(p_num, .Columns.Count)).Interior.Color = aSheet.Range(NtoA(p_num, E_zd)).Interior.Color
                            End If
                        Next
                    End With

                    ' AutoFit here mainly sizes column A, because columns B onward are set to a
                    ' fixed width of 16.08 below.
                    With CType(NewSheet.Columns("A:" & NtoAC(NewSheet.UsedRange.Columns.Count)), Microsoft.Office.Interop.Excel.Range)
                        .AutoFit()
                    End With


                    With NewSheet.Range("A1:" & NtoAC(NewSheet.UsedRange.Columns.Count) & "1")
                        .WrapText = True
                        .HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                    End With


                    CType(NewSheet.Columns("B:" & NtoAC(NewSheet.UsedRange.Columns.Count)), Microsoft.Office.Interop.Excel.Range).ColumnWidth = 16.08
                    ' Row 1 is autofitted after wrapping is enabled, so long header text grows the
                    ' row height instead of widening columns.
                    CType(NewSheet.Rows("1:1"), Microsoft.Office.Interop.Excel.Range).AutoFit()

                    ' FreezePanes splits at the active cell, so selecting B2 first keeps row 1 and
                    ' column A in view while scrolling.
                    NewSheet.Range("B2").Select()
                    NewSheet.Application.ActiveWindow.FreezePanes = True    '冻结窗口


                    '添加边框
                    With NewSheet.UsedRange
                        ' The used range gets medium top and bottom edges, thin inside lines, and
                        ' no left, right or diagonal lines.
                        .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalDown).LineStyle =
                            Microsoft.Office.Interop.Excel.XlLineStyle.xlLineStyleNone
                        .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlLineStyleNone
                        .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlLineStyleNone
                        With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop)
                            .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                            .Color = 0
                            .TintAndShade = 0
                            .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlMedium
                        End With
                        With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom)
                            .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                            .Color = 0
                            .TintAndShade = 0
                            .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlMedium
                        End With
                        .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlLineStyleNone
                        With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideVertical)
                            .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                            .Color = 0
                            .TintAndShade = 0
                            .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                        End With
                        With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideHorizontal)
                            .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                            .Color = 0
                            .TintAndShade = 0
                            .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                        End With
                    End With


                    Globals.ThisAddIn.Application.ActiveWindow.DisplayGridlines = False '去除网格线

                    NewSheet.Application.ScreenUpdating = True
                    dlg.Dispose()
                    Debug.Print("提取数据用时：" & (Js2 - Js1).ToString())
                Else

                    dlg.Dispose()
                    MsgBox("没有数据返回！")

                End If

            Else
                dlg.Dispose()
                Exit Sub
            End If
        Catch ex As Exception
            Try
                dlg.Dispose()
            Catch ex2 As Exception

            End Try
            ' Screen updating is restored here too, because an exception can arrive while it is
            ' switched off.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MsgBox("意外错误，有必要退出系统重新进" & vbLf & ex.Message)
        End Try

        ShowTip("")

    End Sub

    ''' <summary>
    ''' Passes its own sender on, so the permission check uses the split button's label rather than
    ''' Button28's.
    ''' </summary>
    Private Sub SplitButton1_Click(sender As Object, e As RibbonControlEventArgs) Handles SplitButton1.Click
        Button28_Click(sender, e)
    End Sub
    ''' <summary>
    ''' Reloads only the active sheet for the current unit and period after permission, department,
    ''' sheet, workbook and version checks all pass.
    ''' </summary>
    Private Sub Button28_Click(sender As Object, e As RibbonControlEventArgs) Handles Button28.Click
        If CheckUserPower_GN(sender.label, True) = False Then Exit Sub

        If CheckUserPower_Department(mDW, True) = False Then Exit Sub
        Dim asheet As Microsoft.Office.Interop.Excel.Worksheet = Globals.ThisAddIn.Application.ActiveSheet
        If CheckUserPower_BB(asheet.Name, True) = False Then Exit Sub
        If IsCurBook() = False Then Exit Sub
        If CheckVerAsCurData() = False Then Exit Sub

        Js1 = Now
        LoadSheetCurrent(mDW, Year(mDate).ToString(), Month(mDate).ToString())
        Js2 = Now

        ' The sheet is read again after the load, so the log names whichever sheet is active once
        ' loading is done.
        Dim bSheet As Microsoft.Office.Interop.Excel.Worksheet = Globals.ThisAddIn.Application.ActiveSheet

        Record("刷新当前表数据", bSheet.Name)

    End Sub

    ''' <summary>
    ''' Reloads every sheet; a load error is only shown, and the refresh is still logged afterward.
    ''' </summary>
    Private Sub Button55_Click(sender As Object, e As RibbonControlEventArgs) Handles Button55.Click
        If CheckUserPower_GN(sender.label, True) = False Then Exit Sub
        If CheckUserPower_Department(mDW, True) = False Then Exit Sub
        If IsCurBook() = False Then Exit Sub
        If CheckVerAsCurData() = False Then Exit Sub

        Try

            LoadSheetAll(mDW, Year(mDate).ToString(), Month(mDate).ToString())
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Record("刷新全部表数据", mDWName)
    End Sub

    Private Sub Button59_Click(sender As Object, e As RibbonControlEventArgs) Handles Button59.Click
        GX()
    End Sub

    ''' <summary>
    ''' Returns False only when the download throws; with TiShi False, the failure and up-to-date
    ''' messages are suppressed, but a newer release is always announced.
    ''' </summary>
    Private Function GX(Optional TiShi As Boolean = True) As Boolean
        GX = True
        ' The old file is deleted first so that a failed download cannot leave a stale version to
        ' be read below.
        Dim UpDateFile = "D:\RsVer.txt"
        If My.Computer.FileSystem.FileExists(UpDateFile) Then
            My.Computer.FileSystem.DeleteFile(UpDateFile)
        End If
        Try
            ' Empty credentials, no progress UI, a 10000 ms timeout, and overwrite allowed.
            My.Computer.Network.DownloadFile(My.Settings.VersionFileUrl, UpDateFile, "", "", False, 10000, True)
        Catch ex As Exception
            GX = False
            If TiShi = True Then MsgBox("获取版本文件失败，请检查网络")
        End Try

        If My.Computer.FileSystem.FileExists(UpDateFile) Then
            Dim TextContents As System.IO.StreamReader
            TextContents = My.Computer.FileSystem.OpenTextFileReader(UpDateFile)
            Dim ver = TextContents.ReadLine
            TextContents.Close()
            ' Val reads the leading number, so versions compare as decimals: "2.10" gives 2.1,
            ' which is lower than "2.9" giving 2.9, and no update is reported.
            If Val(ver) > Val(SoftVer) Then
                MsgBox("当前版本：" & SoftVer & vbLf & "官网版本：" & ver & vbLf & "已发布新版本，请去网站下载")
                System.Diagnostics.Process.Start("http://reports.example/ReportManagementSystem.html")
            Else
                If TiShi = True Then MsgBox("当前版本：" & SoftVer & vbLf & "官网版本：" & ver & vbLf & "当前已是最新版本")
            End If
        End If
    End Function


    ''' <summary>
    ''' Overwrites this unit's current data with last period's data for the chosen sheets, after the
    ''' guards and a yes/no confirmation.
    ''' </summary>
    Private Sub Button60_Click(sender As Object, e As RibbonControlEventArgs) Handles Button60.Click
        If CheckUserPower_GN(sender.label, True) = False Then Exit Sub
        If CheckUserPower_Department(mDW, True) = False Then Exit Sub
        If IsEscalation() = True Then Exit Sub
        If IsCurBook() = False Then Exit Sub
        If IsCurVer() = False Then
            Exit Sub
        End If
        If IsCurDate() = False Then
            Exit Sub
        End If
        If MsgBox("确认要复制上期数据吗？本操作会删除本单位当前数据，不可恢复！", vbYesNo) = vbYes Then
        Else
            Exit Sub
        End If

        Try
            '复制上期全部表的数据
            Dim quotedSheetNames = ""

            Dim sDong As Boolean = False
            ' sSheetSelect is seeded before the dialog opens; whatever it holds afterward is
            ' logged, even on cancel, and sent to the server only on OK.
            sSheetSelect = AllBiao()
            Dim dlg = New SheetSelect
            If dlg.ShowDialog() = DialogResult.OK Then
                sDong = True
            Else
                sDong = False
            End If

            Record("复制上期数据", sSheetSelect)

            ' Single quotes are doubled before commas become quote-comma-quote, so inserted quotes
            ' are not doubled; "A,B'C" becomes "'A','B''C'".
            quotedSheetNames = "'" & sSheetSelect.Replace("'", "''").Replace(",", "','") & "'"
            If sDong = True Then
                Dim copyResult = GetWebData.CopyLastMonthData(mDW, mDate, quotedSheetNames, CurrentSampleTableVersion, YYYY)
                ' Only the exact string "True" counts as success and triggers a full reload; any
                ' other reply is shown to the user as is.
                If copyResult = "True" Then

                    '更新全部表的数据
                    LoadSheetAll(mDW, Year(mDate).ToString(), Month(mDate).ToString())
                    Record("复制上期数据-" & mDW, "")
                Else
                    MsgBox(copyResult)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Saves a copy of the active workbook, named from the DW cell on the 基础信息 sheet plus the year
    ''' and month of mDate.
    ''' </summary>
    Private Sub Button61_Click(sender As Object, e As RibbonControlEventArgs) Handles Button61.Click
        '导出报表
        If CheckUserPower_GN(sender.label, True) = False Then Exit Sub
        If CheckUserPower_Department(mDW, True) = False Then Exit Sub
        If IsCurBook() = False Then Exit Sub

        Dim cSheet As Microsoft.Office.Interop.Excel.Worksheet = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets("基础信息")
        Dim sDW As String = cSheet.Range("DW").Value2

        SaveFileDialog1.FileName = sDW & "-" & Year(mDate).ToString() & "年" & Month(mDate).ToString() & "月.xlsx"
        SaveFileDialog1.Filter = "Excel文件|*.xlsx"
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            Dim filePath = SaveFileDialog1.FileName
            ' SaveCopyAs writes the file without changing the open workbook's own path or name.
            Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(filePath)
        End If
        ' The export is logged even when the save dialog is cancelled.
        Record("导出报表", "")
    End Sub


End Class
