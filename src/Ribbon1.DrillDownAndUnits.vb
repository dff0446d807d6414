' Ribbon click handlers for the report workbook. Each handler first runs permission and
' workbook-state checks and returns quietly when one fails, then selects a sheet, runs a
' drill-down query, opens a form, merges, deletes the current unit's data, or styles the selected
' range. The drill-down path works as follows: CTSQL sends the active sheet's name, the year and
' month of mDate and the current selection to GetWebData.Get_CTCX. It decompresses the reply,
' writes its address/value items into a new workbook, and formats that sheet. The style buttons
' lock cells and give them fills that CTSQL later reads back from the source sheet to decide how
' each output column is filled and styled. The shared values mDate, mDW, mSelectionAddress and
' YYYY are read here but never assigned.
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Office.Interop.Excel
Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    ''' <summary>
    ''' Activates the sheet whose name equals the chosen gallery item's label, then records the
    ''' choice. Record runs only after the selection succeeds.
    ''' </summary>
    Private Sub Gallery1_Click(sender As Object, e As RibbonControlEventArgs) Handles Gallery1.Click
        ' The permission key is the clicked control's own label, so renaming the button changes
        ' which permission it checks.
        If CheckUserPower_GN(sender.label, True) = False Then
            Return
        End If
        If IsCurBook() = False Then
            Return
        End If
        Call Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Gallery1.SelectedItem.Label).select
        Record("选择报表", Gallery1.SelectedItem.Label)
    End Sub

    ''' <summary>
    ''' Drill-down entry point. CTSQL resets Js1 itself before the server call, so the Js1 set here
    ''' is overwritten and Js3 marks the end of the whole run.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As RibbonControlEventArgs) Handles Button11.Click
        If CheckUserPower_GN(sender.label, True) = False Then
            Return
        End If
        If IsCurBook() = False Then
            Return
        End If
        Js1 = Now
        CTSQL()
        Js3 = Now
    End Sub
    ''' <summary>
    ''' Builds a new workbook from the server's drill-down reply for the active sheet and selection.
    ''' Form7 is shown first and is disposed on every exit path: no reply, a "None" item, success,
    ''' or exception.
    ''' </summary>
    Sub CTSQL()
        Dim F7 As New Form7
        F7.Show()
        ' Refresh paints the form before the blocking server call starts.
        F7.Refresh()
        Dim replyBytes As Byte(), reply As String
        Try
            Dim mSheet As Worksheet, mLastWS As String
            mSheet = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet
            mLastWS = mSheet.Name
            Dim Y, M As String
            ' Year and Month give unpadded text, so month 3 is logged as "-3", not "-03" as in the
            ' yyyy.MM title used later.
            Y = Year(mDate)
            M = Month(mDate)
            Record("穿透查询", mLastWS + Y + "-" + M)
            ShowTip("正在从数据库中提取数据，如果选择的内容较多可能时间会延长......")
            Js1 = Now
            ' The UserProperty(7) comparison is passed as a Boolean flag. YYYY and the two table
            ' names travel with the request unchanged.
            replyBytes = GetWebData.Get_CTCX(mDW, mLastWS, Y, M, SelectionAddressToString(mSelection), UserProperty(7) = "是", CurentDatabaseQuestDataTable, CurentDatabaseQuestDepartmentTable, YYYY)
            reply = DecompressString(replyBytes)
            Js2 = Now
            ' A whole reply of "False" or "None" skips the output with no message; the progress
            ' form still closes.
            If Not (reply = "False") And Not (reply = "None") Then

                Dim m_Cell, m_Value As String
                Dim cellItems() As String
                Dim nW As Workbook
                Dim mColor As String
                ' Each item is expected to be "address,value", for example "C5,100", which puts
                ' 100 into C5 of the new sheet.
                cellItems = reply.Split("`")
                ' The server signals no data with a first item "None" followed by a reason item,
                ' and cellItems(1) needs that second item.
                If cellItems(0) = "None" Then
                    Try
                        F7.Dispose()
                    Catch ex As Exception

                    End Try

                    MsgBox("没有返回数据" + vbLf + cellItems(1))
                    Exit Sub
                End If
                ' Workbooks.Add activates the new workbook, so the later ActiveWindow calls affect
                ' its window and not the source sheet's window.
                nW = Globals.ThisAddIn.Application.Workbooks.Add
                Dim nWs As Worksheet
                nWs = nW.ActiveSheet
                ' Lets pending window messages run before screen updating is switched off.
                System.Windows.Forms.Application.DoEvents()
                ShowTip("正在填充数据.........")
                nWs.Application.ScreenUpdating = False
                Dim mZS As Integer
                ' Only the first two comma fields are used, so a value that contains a comma is
                ' cut at that comma. An item with no comma throws and ends in the outer Catch with
                ' a message.
                For Each cell As String In cellItems
                    m_Cell = cell.Split(",")(0)
                    m_Value = cell.Split(",")(1)
                    nWs.Range(m_Cell).Value2 = m_Value
                    mZS += 1
                Next
                Dim mM As Integer
                Dim mM1 As Integer
                ' Row 2 of the new sheet holds, from column 2 onward, addresses on the source
                ' sheet. In these NtoA calls the first argument is the row and the second is the
                ' column.
                For mM = 2 To nWs.UsedRange.Columns.Count
                    mColor = mSheet.Range(nWs.Range(NtoA(2, mM))).Cells.Interior.Color.ToString
                    ' A column is treated as a label column when its source cell is locked and its
                    ' fill is not 65535. Rows 3 and down are then overwritten with that source
                    ' cell's trimmed value. Columns that fail this test keep the server values.
                    If mSheet.Range(nWs.Range(NtoA(2, mM)).Value2).Locked = True And mColor <> "65535" Then
                        For mM1 = 3 To nWs.UsedRange.Rows.Count + 1
                            nWs.Range(NtoA(mM1, mM)).Value2 = Trim(mSheet.Range(nWs.Range(NtoA(2, mM)).Value2).Value2)
                        Next
                    End If
                Next
                ShowTip("")
                Dim M1 As Integer
                ' The title goes into A1 as the source sheet name, a hyphen and mDate in yyyy.MM
                ' form. The same text later becomes the sheet name.
                nWs.Range(NtoA(1, 1)).Value2 = mLastWS + "-" + mDate.ToString("yyyy.MM")
                ' Frames everything from A2 to the last used cell: medium lines on top and bottom,
                ' thin lines inside, and no left, right or diagonal lines. Button6 applies the
                ' same pattern.
                With nWs.Range(NtoA(2, 1) + ":" + NtoA(nWs.UsedRange.Rows.Count, nWs.UsedRange.Columns.Count))
                    .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
                    .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
                    .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
                    With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop)
                        .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        .Color = 0
                        .TintAndShade = 0
                        .Weight = Microsoft.Office.Core.XlBorderWeight.xlMedium
                    End With
                    With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom)
                        .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        .Color = 0
                        .TintAndShade = 0
                        .Weight = Microsoft.Office.Core.XlBorderWeight.xlMedium
                    End With
                    .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
                    With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideVertical)
                        .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        .Color = 0
                        .TintAndShade = 0
                        .Weight = Microsoft.Office.Core.XlBorderWeight.xlThin
                    End With
                    With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideHorizontal)
                        .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        .Color = 0
                        .TintAndShade = 0
                        .Weight = Microsoft.Office.Core.XlBorderWeight.xlThin
                    End With
                End With
                Globals.ThisAddIn.Application.ActiveWindow.DisplayGridlines = False
                ' Row 2, the address header row, is centred, bold and filled with 15917529.
                ' Button12 uses the same fill when it marks locked cells.
                With nWs.Range(NtoA(2, 1) + ":" + NtoA(2, nWs.UsedRange.Columns.Count))
                    .HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                    .VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                    .Font.Bold = True
                    With .Interior
                        .Pattern = Microsoft.Office.Interop.Excel.XlPattern.xlPatternSolid
                        .PatternColorIndex = Microsoft.Office.Interop.Excel.XlPattern.xlPatternAutomatic
                        .Color = 15917529
                        .TintAndShade = 0
                        .PatternTintAndShade = 0
                    End With
                End With
                ' Column A, from row 2 down, gets the same bold text and fill as the header row.
                With nWs.Range(NtoA(2, 1) + ":" + NtoA(nWs.UsedRange.Rows.Count, 1))
                    With .Font
                        .Bold = True
                    End With
                    With .Interior
                        .Pattern = Microsoft.Office.Interop.Excel.XlPattern.xlPatternSolid
                        .PatternColorIndex = Microsoft.Office.Interop.Excel.XlPattern.xlPatternAutomatic
                        .Color = 15917529
                        .TintAndShade = 0
                        .PatternTintAndShade = 0
                    End With
                End With
                For M1 = 2 To nWs.UsedRange.Columns.Count
                    mColor = mSheet.Range(nWs.Range(NtoA(2, M1))).Cells.Interior.Color.ToString
                    If mSheet.Range(nWs.Range(NtoA(2, M1))).Locked = False Or mColor = "65535" Then
                        With nWs.Range(NtoA(3, M1) + ":" + NtoA(nWs.UsedRange.Rows.Count, M1))
                            .Style = "Comma"
                        End With
                    End If
                Next
                nWs.UsedRange.Font.Name = "宋体"  ''设置字体
                nWs.UsedRange.Columns.AutoFit() ''自适应宽度
                With nWs.Rows("1:1")
                    .RowHeight = 26
                End With
                ' Row 2 down to the last used row gets a height of 20. The title row above was set
                ' to 26.
                With nWs.Rows("2:" & nWs.UsedRange.Rows.Count)
                    .RowHeight = 20
                End With
                ' An invalid or over-long sheet name makes Excel throw. The Catch then disposes
                ' the form, turns screen updating back on and shows the error.
                nWs.Name = mLastWS + "-" + mDate.ToString("yyyy.MM")
                ' The title row is merged across all used columns only after AutoFit. This keeps
                ' the long title from widening column A.
                With nWs.Range(NtoA(1, 1) + ":" + NtoA(1, nWs.UsedRange.Columns.Count))
                    .Merge()
                    .HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                    .VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                    .Font.Bold = True
                    .Font.Size = 20
                End With
                With nWs.PageSetup
                    .BlackAndWhite = True
                End With
                ' Selecting B3 before FreezePanes freezes rows 1 to 2 and column A, which keeps
                ' the title, the address row and the row labels visible.
                nWs.Range("B3").Select()
                nWs.Application.ActiveWindow.FreezePanes = True
                nWs.Application.ScreenUpdating = True
                Js3 = Now

                ' The fetch time Js2 minus Js1 and the item count mZS go only to the debug output.
                ' The user sees nothing.
                Dim sb As New Text.StringBuilder
                sb.Append("提取数据用时：" & (Js2 - Js1).ToString)
                Debug.Print(sb.ToString & ",共 " & mZS & " 条数据")
                F7.Dispose()


            Else
                F7.Dispose()
            End If

        Catch ex As Exception
            ' The inner Try keeps a failing Dispose from hiding the original error message below.
            Try
                F7.Dispose()
            Catch ex1 As Exception

            End Try
            Globals.ThisAddIn.Application.ScreenUpdating = True

            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The checks run in a fixed order: permission, IsEscalation (which must be False), IsCurBook,
    ''' IsCurVer, then IsCurDate. Any failure stops the handler before BackBB opens as a modal
    ''' dialog.
    ''' </summary>
    Private Sub Button2_Click_1(sender As Object, e As RibbonControlEventArgs) Handles Button2.Click
        If CheckUserPower_GN(sender.label, True) = False Then
            Return
        End If
        If IsEscalation() = True Then
            Exit Sub
        End If
        If IsCurBook() = False Then
            Exit Sub
        End If
        If IsCurVer() = False Then
            Exit Sub
        End If
        If IsCurDate() = False Then
            Exit Sub
        End If

        Dim frmBackBB As New BackBB
        frmBackBB.ShowDialog()

    End Sub

    ''' <summary>
    ''' Adds a department permission check on mDW to the same gate sequence, then calls
    ''' LoadSheetSumSQL with the unpadded year and month of mDate as text.
    ''' </summary>
    Private Sub Button29_Click(sender As Object, e As RibbonControlEventArgs) Handles Button29.Click
        If CheckUserPower_GN(sender.label, True) = False Then
            Return
        End If
        If CheckUserPower_Department(mDW, True) = False Then
            Return
        End If
        If IsEscalation() = True Then
            Exit Sub
        End If
        If IsCurBook() = False Then
            Exit Sub
        End If
        If IsCurVer() = False Then
            Exit Sub
        End If
        If IsCurDate() = False Then
            Exit Sub
        End If
        Js1 = Now

        LoadSheetSumSQL(Year(mDate).ToString, Month(mDate).ToString)
        Js2 = Now
        Record("合并报表", "")
    End Sub

    ''' <summary>
    ''' Deletes the current unit's data for mDate on the server, but only after the user answers Yes
    ''' to the confirmation prompt. IsCurVer is not part of this handler's checks.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As RibbonControlEventArgs) Handles Button4.Click
        If CheckUserPower_GN(sender.label, True) = False Then
            Return
        End If
        If CheckUserPower_Department(mDW, True) = False Then
            Return
        End If
        If IsEscalation() = True Then
            Exit Sub
        End If

        If IsCurBook() = False Then
            Exit Sub
        End If

        If IsCurDate() = False Then
            Exit Sub
        End If

        If MsgBox("从数据库中删除当前单位数据后无法恢复，确定要这样做吗？", vbYesNo) = vbYes Then
            Dim ret As String = GetWebData.ClearDepartmentData(mDW, mDate, YYYY)
            ' Any reply other than the exact text "True" is shown to the user as returned.
            If Not (ret = "True") Then
                MsgBox(ret)
            End If
            ' The panel refresh, the ClearAllTableA call and the log entry run whether or not the
            ' server reply was "True".
            UpdatePanelInformation()
            ClearAllTableA(True, True)
            Record("删除当前单位的数据", mDW + "-" + mDate.ToString)

        End If

    End Sub

    ''' <summary>
    ''' Needs only the permission and date checks, not IsCurBook, and opens Form5 modelessly so the
    ''' workbook stays usable.
    ''' </summary>
    Private Sub Button5_Click_1(sender As Object, e As RibbonControlEventArgs) Handles Button5.Click
        If CheckUserPower_GN(sender.label, True) = False Then
            Return
        End If
        If IsCurDate() = False Then
            Exit Sub
        End If
        Dim F5 As New Form5
        F5.Show()
    End Sub
    Private Sub Button6_Click(sender As Object, e As RibbonControlEventArgs) Handles Button6.Click
        ' All four styling buttons check the same fixed permission key rather than their own
        ' labels, so one permission controls them all.
        If CheckUserPower_GN("定义报表相关操作", True) = False Then
            Return
        End If
        If (IsCurBook() = False) Then
            Exit Sub
        End If

        ' MDingYiBaoBiao decides whether the active sheet may be styled. When it returns False,
        ' the user gets a message and nothing changes.
        If MDingYiBaoBiao() Then
            '定义线
            Dim ws As Worksheet = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet
            ' Draws the same frame pattern that CTSQL gives its output table on the stored
            ' selection address, then hides gridlines in the active window.
            With ws.Range(mSelectionAddress)
                .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
                .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
                .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
                With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop)
                    .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                    .Color = 0
                    .TintAndShade = 0
                    .Weight = Microsoft.Office.Core.XlBorderWeight.xlMedium
                End With
                With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom)
                    .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                    .Color = 0
                    .TintAndShade = 0
                    .Weight = Microsoft.Office.Core.XlBorderWeight.xlMedium
                End With
                .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
                With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideVertical)
                    .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                    .Color = 0
                    .TintAndShade = 0
                    .Weight = Microsoft.Office.Core.XlBorderWeight.xlThin
                End With
                With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideHorizontal)
                    .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                    .Color = 0
                    .TintAndShade = 0
                    .Weight = Microsoft.Office.Core.XlBorderWeight.xlThin
                End With
            End With
            Globals.ThisAddIn.Application.ActiveWindow.DisplayGridlines = False
        Else
            MsgBox("当前报表是受保护状态，不能定义样式")
        End If
    End Sub

    Private Sub Button16_Click_1(sender As Object, e As RibbonControlEventArgs) Handles Button16.Click
        If CheckUserPower_GN("定义报表相关操作", True) = False Then
            Return
        End If
        If (IsCurBook() = False) Then
            Exit Sub
        End If

        If MDingYiBaoBiao() Then
            Dim ws As Worksheet = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet
            ' Undoes Button6: every edge, inside line and diagonal on the selection is cleared and
            ' gridlines are shown again.
            With ws.Range(mSelectionAddress)
                .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
                .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
                .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
                .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
                .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
                .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
                .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideVertical).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
                .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
            End With
            Globals.ThisAddIn.Application.ActiveWindow.DisplayGridlines = True
        Else
            MsgBox("当前报表是受保护状态，不能定义样式")
        End If
    End Sub

    Private Sub Button12_Click(sender As Object, e As RibbonControlEventArgs) Handles Button12.Click
        If CheckUserPower_GN("定义报表相关操作", True) = False Then
            Return
        End If
        If (IsCurBook() = False) Then
            Exit Sub
        End If
        If MDingYiBaoBiao() Then
            Dim ws As Worksheet = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet
            ' Locks the selection with the 15917529 fill. In CTSQL, a row-2 address that points at
            ' such a cell marks a label column, whose source value is copied down.
            With ws.Range(mSelectionAddress)
                With .Interior
                    .Pattern = Microsoft.Office.Interop.Excel.XlPattern.xlPatternSolid
                    .PatternColorIndex = Microsoft.Office.Interop.Excel.XlPattern.xlPatternAutomatic
                    .Color = 15917529
                    .TintAndShade = 0
                    .PatternTintAndShade = 0
                End With
                .Locked = True
            End With
        Else
            MsgBox("当前报表是受保护状态，不能定义样式")
        End If
    End Sub

    Private Sub Button24_Click(sender As Object, e As RibbonControlEventArgs) Handles Button24.Click
        If CheckUserPower_GN("定义报表相关操作", True) = False Then
            Return
        End If
        If (IsCurBook() = False) Then
            Exit Sub
        End If
        If MDingYiBaoBiao() Then
            Dim ws As Worksheet = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet
            ' Locks the selection with the 65535 fill. CTSQL excludes this fill from label
            ' columns, so these cells stay data columns with the Comma style even though they are
            ' locked.
            With ws.Range(mSelectionAddress)
                With .Interior
                    .Pattern = Microsoft.Office.Interop.Excel.XlPattern.xlPatternSolid
                    .PatternColorIndex = Microsoft.Office.Interop.Excel.XlPattern.xlPatternAutomatic
                    .Color = 65535
                    .TintAndShade = 0
                    .PatternTintAndShade = 0
                End With
                .Locked = True
            End With
        Else
            MsgBox("当前报表是受保护状态，不能定义样式")
        End If
    End Sub

End Class
