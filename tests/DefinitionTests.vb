' Jobs of the tab 报表定义: each test works on a sheet of its own added by 增加新表, and
' the fixture reopens the template at the end, so other classes find it as described.
Public Class TemplateReopener
    Implements IDisposable

    ''' <summary>
    ''' Runs once after the last test of the class, as an xUnit class fixture. It closes whichever
    ''' workbook is active without saving, so the scratch sheets are discarded, and then reopens the
    ''' session for the classes that follow.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Run(Sub() Host.App.ActiveWorkbook.Close(False))
        Session.Open()
    End Sub
End Class

''' <summary>
''' Classes that share this collection name form one xUnit collection and run one after another,
''' never in parallel, so they never drive the host application at the same time.
''' </summary>
<Collection("add-in")>
Public Class DefinitionTests
    Implements IClassFixture(Of TemplateReopener)

    ''' <summary>
    ''' Every definition job is expected to show exactly this message when the sheet is protected;
    ''' ProtectedSheetRefusesTheDefinitionJobs compares against it.
    ''' </summary>
    Private Const Refused As String = "当前报表是受保护状态，不能定义样式"

    ''' <summary>Opens the session and adds a scratch sheet (增加新表), which becomes the active sheet.</summary>
    Private Shared Function NewSheet() As Object
        Session.Open()
        Click("增加新表")
        ' The returned reference lets a test keep reading its own sheet after later clicks change
        ' which sheet or workbook is active.
        Return Host.App.ActiveSheet
    End Function

    Private Shared Sub Sel(address As String)
        ' Tests select through the host because the ribbon jobs act on the current selection
        ' rather than on a range passed in.
        Run(Sub() Host.SelectRange(address))
    End Sub

    Private Shared Sub Put(ws As Object, address As String, value As Object)
        ' A string that starts with "=" is entered as a formula, which the numbering and space
        ' tests rely on.
        Run(Sub() ws.Range(address).Value = value)
    End Sub

    ''' <summary>Answers the next VPass with this password (a wrong one is followed by 取消).</summary>
    Private Shared Sub AnswerPass(password As String)
        ' The answer has to be registered before the Click that shows the modal VPass dialog.
        Answer(Of VPass)(Sub(f)
                             f.TextBox1.Text = password
                             ' Clicked from the dialog's own loop, so that the timer can answer its message box.
                             f.BeginInvoke(Sub()
                                               f.Button1.PerformClick()
                                               ' Without the second click, a refused password would
                                               ' leave the modal dialog open and the Click would
                                               ' not return.
                                               If f.DialogResult <> DialogResult.OK Then f.Button2.PerformClick()
                                           End Sub)
                         End Sub)
    End Sub

    ''' <summary>Log rows of this operation in the current month, as the server counts them.</summary>
    Private Shared Function LogCount(op As String) As Integer
        ' The same year and month are passed as both start and end, so the count covers only this
        ' month for this operation. Val gives 0 for text that is not numeric. Tests read the count
        ' before and after a job and expect exactly one new row.
        Return CInt(Val(GetWebData.Record_Pages(Now.Year, Now.Month, Now.Year, Now.Month, op, "", "1", YYYY)))
    End Function

    <Fact>
    Public Sub AddSheetInsertsAfterTheActiveOne()
        Session.Open()
        Dim wb = Host.App.ActiveWorkbook
        Dim count = wb.Sheets.Count
        Dim before As Object = Host.App.ActiveSheet
        ' This is the 1-based position of the active sheet. For example, if it is the 3rd of 5
        ' sheets, the new sheet must be the 4th of 6.
        Dim pos = Enumerable.Range(1, count).First(Function(i) wb.Sheets(i).Name = before.Name)
        Click("增加新表")
        Assert.Equal(count + 1, wb.Sheets.Count)
        Assert.Equal(CStr(Host.App.ActiveSheet.Name), CStr(wb.Sheets(pos + 1).Name))
        Assert.StartsWith("Sheet", CStr(Host.App.ActiveSheet.Name))
    End Sub

    <Fact>
    Public Sub CellRolesGetTheirFillAndLock()
        Dim ws = NewSheet()
        ' Each role goes to its own range. Input cells must come out unlocked so they stay
        ' writable once the sheet is protected, as LockAndUnlockTheSheet shows by writing B1.
        Sel("A1:A2") : Click("固定内容")
        Sel("B1:B2") : Click("填报内容")
        Sel("C1") : Click("公式部分")
        Assert.Equal(15917529.0, ws.Range("A1:A2").Interior.Color)
        Assert.True(CBool(ws.Range("A1:A2").Locked))
        Assert.Equal(16777215.0, ws.Range("B1:B2").Interior.Color)
        Assert.False(CBool(ws.Range("B1:B2").Locked))
        Assert.Equal(65535.0, ws.Range("C1").Interior.Color)
        Assert.True(CBool(ws.Range("C1").Locked))
    End Sub

    <Fact>
    Public Sub BordersAreDrawnAndRemoved()
        Dim ws = NewSheet()
        Sel("A1:B2") : Click("表格画线")
        Assert.Equal(CInt(Microsoft.Office.Interop.Excel.XlBorderWeight.xlMedium), ws.Range("A1").Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).Weight)
        Assert.Equal(CInt(Microsoft.Office.Interop.Excel.XlBorderWeight.xlMedium), ws.Range("B2").Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).Weight)
        Assert.Equal(CInt(Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin), ws.Range("B1").Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideVertical).Weight)
        Assert.Equal(CInt(Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin), ws.Range("A2").Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideHorizontal).Weight)
        Assert.Equal(CInt(Microsoft.Office.Interop.Excel.Constants.xlNone), ws.Range("A1").Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle)
        ' Drawing lines also hides the window's gridlines.
        Assert.False(Host.App.ActiveWindow.DisplayGridlines)
        ' This acts on A1:B2, which is still selected. It removes both the edges and the inner
        ' lines and shows the gridlines again.
        Click("取消画线")
        Assert.Equal(CInt(Microsoft.Office.Interop.Excel.Constants.xlNone), ws.Range("A1").Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle)
        Assert.Equal(CInt(Microsoft.Office.Interop.Excel.Constants.xlNone), ws.Range("A2").Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideHorizontal).LineStyle)
        Assert.True(Host.App.ActiveWindow.DisplayGridlines)
    End Sub

    <Fact>
    Public Sub TextAndAccountingFormats()
        Dim ws = NewSheet()
        ' The text format is set before the value is written, so Excel keeps "0012" as text
        ' instead of turning it into the number 12.
        Sel("A1") : Click("文本格式")
        Put(ws, "A1", "0012")
        Assert.Equal("0012", ws.Range("A1").Value)
        Assert.Equal(13434828.0, ws.Range("A1").Interior.Color)
        Assert.False(CBool(ws.Range("A1").Locked))
        Put(ws, "B1", 1234.5)
        Sel("B1") : Click("会计数字")
        ' Contains is used because the accounting format pads the displayed text around 1,234.50.
        Assert.Contains("1,234.50", CStr(ws.Range("B1").Text))
        Assert.Equal(16777215.0, ws.Range("B1").Interior.Color)
    End Sub

    <Fact>
    Public Sub NumberingIsAddedAndRemoved()
        Dim ws = NewSheet()
        Put(ws, "A1", "收入") : Put(ws, "A2", "成本") : Put(ws, "A3", "利润")
        ' Prefixes follow the row order in the selection: A1 gets "1.", A2 gets "2.", and A3 gets
        ' "3.".
        Sel("A1:A3") : Click("增加序号")
        Assert.Equal("1.收入,2.成本,3.利润", String.Join(",", ws.Range("A1").Value, ws.Range("A2").Value, ws.Range("A3").Value))
        ' A4 holds a formula that yields text. 删除序号 must strip the prefixes from A1:A3 but leave
        ' A4 as a formula.
        Put(ws, "A4", "=""合计""")
        Sel("A1:A4") : Click("删除序号")
        Assert.Equal("收入,成本,利润", String.Join(",", ws.Range("A1").Value, ws.Range("A2").Value, ws.Range("A3").Value))
        Assert.True(CBool(ws.Range("A4").HasFormula))
    End Sub

    <Fact>
    Public Sub IndentGoesUpAndStopsAtZero()
        Dim ws = NewSheet()
        Put(ws, "A1", "项目")
        Sel("A1")
        Click("增加缩进") : Click("增加缩进")
        Assert.Equal(2, ws.Range("A1").IndentLevel)
        ' Three decreases starting from 2 are expected to stop at 0.
        Click("减少缩进") : Click("减少缩进") : Click("减少缩进")
        Assert.Equal(0, ws.Range("A1").IndentLevel)
    End Sub

    <Fact>
    Public Sub MergeAndCentreKeepsTheUpperLeftValue()
        Dim ws = NewSheet()
        Put(ws, "A1", "标题") : Put(ws, "C1", "x")
        Sel("A1:D1") : Click("合并居中")
        Assert.True(CBool(ws.Range("A1:D1").MergeCells))
        Assert.Equal(CInt(Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter), ws.Range("A1").HorizontalAlignment)
        Assert.Equal("标题", ws.Range("A1").Value)
        ' Merging keeps only the upper-left value, so the "x" in C1 is gone afterwards.
        Assert.Null(ws.Range("C1").Value)
    End Sub

    <Fact>
    Public Sub SumFormPutsSumsInTheLastRow()
        Dim ws = NewSheet()
        Put(ws, "B3", 1) : Put(ws, "B4", 2) : Put(ws, "B5", 3) : Put(ws, "C3", 10)
        ' Row 6, the last row of B3:C6, receives the sums of rows 3 to 5 in each column: B6 =
        ' 1+2+3 = 6, and C6 = 10 because only C3 holds a value.
        Sel("B3:C6") : Click("设置求和公式")
        Run(Sub()
                ' Single throws unless exactly one Sum form is open after the click.
                Dim f = Application.OpenForms.OfType(Of Sum).Single()
                f.Button1.PerformClick()
                f.Button2.PerformClick()
            End Sub)
        Assert.Equal("=SUM(B3:B5)", ws.Range("B6").Formula)
        Assert.Equal(6.0, ws.Range("B6").Value)
        Assert.Equal(10.0, ws.Range("C6").Value)
    End Sub

    <Fact>
    Public Sub RoundingWrapsNumbersInRound()
        Dim ws = NewSheet()
        Put(ws, "A1", 12345) : Put(ws, "A2", "文字") : Put(ws, "A4", "=IF(1>=1,15,0)")
        ' Each number or formula is wrapped as ROUND((x)*1/1,-1): 12345 becomes 12350. Text in A2
        ' and the empty A3 are left alone. ToUpper makes the formula comparison case-insensitive.
        Sel("A1:A4") : Click("四舍五入个数为 0")
        Assert.Equal("=ROUND((12345)*1/1,-1)", CStr(ws.Range("A1").Formula).ToUpper)
        Assert.Equal("=ROUND((IF(1>=1,15,0))*1/1,-1)", CStr(ws.Range("A4").Formula).ToUpper)
        Assert.Equal(12350.0, ws.Range("A1").Value)
        Assert.Equal("文字", ws.Range("A2").Value)
        Assert.Null(ws.Range("A3").Value)
        ' Reading NumberFormat over A1:A3 returns a single string only when all three cells share
        ' it, so the format is applied to the blank and text cells too.
        Assert.Equal("_ * #,##0_ ;_ * -#,##0_ ;_ * """"_ ;_ @_ ", ws.Range("A1:A3").NumberFormat)
    End Sub

    <Fact>
    Public Sub WanYuanDividesBy10000()
        Dim ws = NewSheet()
        Put(ws, "A1", 123456)
        Sel("A1") : Click("万元取整")
        ' 123456*1/10000 = 12.3456, and ROUND(...,0) makes it 12.
        Assert.Equal("=ROUND((123456)*1/10000,0)", CStr(ws.Range("A1").Formula).ToUpper)
        Assert.Equal(12.0, ws.Range("A1").Value)
    End Sub

    <Fact>
    Public Sub KeywordFormulasShowTheBasicInformation()
        Dim ws = NewSheet()
        Dim info = Host.App.ActiveWorkbook.Sheets("基础信息")
        Sel("A1") : Click("设置单位名称")
        Sel("A2:A3") : Click("设置会计期间")
        Sel("A4") : Click("设置基准日")
        Sel("A5") : Click("设置报表版本")
        ' With A2:A3 selected, the keyword formula is read from A3. Its value must match the month
        ' of mDate, which is the same value SessionTests expects in QJ on 基础信息.
        Assert.Equal("=qj", CStr(ws.Range("A3").Formula).ToLower)
        Assert.Equal("=dw", CStr(ws.Range("A1").Formula).ToLower)
        Assert.Equal(mDate.ToString("yyyy年MM月"), CStr(ws.Range("A3").Value))
        ' The base date cell must show whatever the BBQJ range on 基础信息 holds.
        Assert.Equal(info.Range("BBQJ").Value, ws.Range("A4").Value)
        Assert.Equal("V1", CStr(ws.Range("A5").Value))
    End Sub

    <Fact>
    Public Sub FreezePanesToggles()
        NewSheet()
        Sel("B3") : Click("冻结窗格")
        Assert.True(Host.App.ActiveWindow.FreezePanes)
        ' A second click with no new selection turns the freeze off again.
        Click("冻结窗格")
        Assert.False(Host.App.ActiveWindow.FreezePanes)
    End Sub

    <Fact>
    Public Sub SpacesAreRemoved()
        Dim ws = NewSheet()
        ' A1 has leading spaces, an inner space and a trailing full-width space. The later result
        ' "ab" shows that all of them are removed.
        Put(ws, "A1", "  a b　") : Put(ws, "A3", "  x  ")
        Sel("A1")
        ' With a single cell selected, the job first asks whether to clear the whole sheet.
        ' Answering No must leave A1 unchanged, and the question must be the only message shown.
        Reply(DialogResult.No) : Click("删除全部空格")
        Assert.Equal({"选择单元格只有一个，会清所整表所有空格，继续吗？"}, Messages.ToArray())
        Assert.Equal("  a b　", ws.Range("A1").Value)
        ' With two cells selected there is no question, and the job runs on the selection.
        Sel("A1:A2") : Click("删除全部空格")
        Assert.Equal("ab", ws.Range("A1").Value)
        Sel("A3") : Click("删除左边空格")
        Assert.Equal("x  ", ws.Range("A3").Value)
        Click("删除右边空格")
        Assert.Equal("x", ws.Range("A3").Value)
        ' A formula stays a formula.
        Put(ws, "A4", "=""  y  """)
        ' Both trims must keep A4 as a formula rather than replacing it with its trimmed result.
        Sel("A4") : Click("删除左边空格") : Click("删除右边空格")
        Assert.True(CBool(ws.Range("A4").HasFormula))
    End Sub

    <Fact>
    Public Sub MergeFlagColoursTheTab()
        Dim ws = NewSheet()
        Click("合并标志")
        Assert.Equal(5296274.0, ws.Tab.Color)
        Click("合并标志")
        ' Excel reports False as the tab colour once the colour is cleared, so the second click
        ' removes the colour that the first one set.
        Assert.Equal(False, ws.Tab.Color)
        Assert.False(报表管理插件.Globals.Ribbons.Ribbon1.ToggleButton2.Checked)
    End Sub

    <Fact>
    Public Sub LockAndUnlockTheSheet()
        Dim ws = NewSheet()
        ' The log operation includes the sheet name, so the count before locking covers this sheet
        ' only.
        Dim op = "锁定工作表" & ws.Name, logged = LogCount(op)
        ' B1 is made an input cell, so after locking a write to B1 succeeds while a write to the
        ' still-locked A1 throws.
        Sel("B1") : Click("填报内容")
        AnswerPass(AdminPassword) : Click("锁定表格")
        Try
            Assert.True(CBool(ws.ProtectContents))
            Assert.Equal(logged + 1, LogCount(op))
            Assert.False(报表管理插件.Globals.Ribbons.Ribbon1.Button13.Enabled)
            Assert.True(报表管理插件.Globals.Ribbons.Ribbon1.Button10.Enabled)
            Put(ws, "B1", 5)
            Assert.ThrowsAny(Of Exception)(Sub() Put(ws, "A1", 5))
        Finally
            AnswerPass(AdminPassword) : Click("解锁表格")
        End Try
        Assert.False(CBool(ws.ProtectContents))
        Assert.True(报表管理插件.Globals.Ribbons.Ribbon1.Button13.Enabled)
        Put(ws, "A1", 5)
    End Sub

    <Fact>
    Public Sub WorkbookLockBlocksTheMergeFlagAndCancelRevertsTheToggle()
        Dim ws = NewSheet()
        Dim wb = Host.App.ActiveWorkbook
        Dim toggle = 报表管理插件.Globals.Ribbons.Ribbon1.ToggleButton3
        Dim logged = LogCount("加锁工作薄")
        ' No password answer is queued here, so the click must leave the toggle unchecked and the
        ' structure unprotected.
        Click("工作薄锁定解锁")
        Assert.False(toggle.Checked)
        Assert.False(wb.ProtectStructure)
        AnswerPass(AdminPassword) : Click("工作薄锁定解锁")
        Try
            Assert.True(wb.ProtectStructure)
            Assert.Equal(logged + 1, LogCount("加锁工作薄"))
            ' While the structure is protected, the merge flag is refused: its toggle stays
            ' unchecked and the tab stays uncoloured.
            Click("合并标志")
            Assert.Equal({"工作薄保护中，不能操作！"}, Messages.ToArray())
            Assert.False(报表管理插件.Globals.Ribbons.Ribbon1.ToggleButton2.Checked)
            Assert.Equal(False, ws.Tab.Color)
            ' A second unqueued click reverts the toggle to checked and leaves the protection in
            ' place.
            Click("工作薄锁定解锁")
            Assert.True(toggle.Checked)
            Assert.True(wb.ProtectStructure)
        Finally
            AnswerPass(AdminPassword) : Click("工作薄锁定解锁")
        End Try
        Assert.False(toggle.Checked)
        Assert.False(wb.ProtectStructure)
    End Sub

    <Fact>
    Public Sub RandomFillFillsTheWhiteInputCells()
        Session.Open()
        Assert.True(报表管理插件.Globals.Ribbons.Ribbon1.Button50.Visible)
        ' This test uses the template's own sheet instead of a scratch sheet. B3 is emptied first,
        ' so the fill has to write a number into a blank input cell, while the formula in B5 and
        ' the text in B6 must survive.
        Dim ws = Host.App.ActiveWorkbook.Sheets("资产负债表")
        Dim text = ws.Range("B6").Value, logged = LogCount("全表随机填数")
        Put(ws, "B3", Nothing)
        Click("全表随机填数（测试用）")
        Assert.IsType(Of Double)(ws.Range("B3").Value)
        Assert.IsType(Of Double)(ws.Range("B4").Value)
        Assert.True(CBool(ws.Range("B5").HasFormula))
        Assert.Equal(text, ws.Range("B6").Value)
        Assert.Equal(logged + 1, LogCount("全表随机填数"))
    End Sub

    <Fact>
    Public Sub ProtectedSheetRefusesTheDefinitionJobs()
        Dim ws = NewSheet()
        Put(ws, "A1", 12345)
        AnswerPass(AdminPassword) : Click("锁定表格")
        Try
            ' Each iteration expects Messages to hold only this click's refusal.
            For Each label In {"固定内容", "表格画线", "会计数字", "增加序号", "合并居中", "设置求和公式", "四舍五入个数为 0", "设置会计期间", "冻结窗格", "删除全部空格"}
                Sel("A1") : Click(label)
                Assert.Equal({Refused}, Messages.ToArray())
            Next
            ' The unchanged value shows that neither rounding nor numbering ran, and no Sum form
            ' was left open.
            Assert.Equal(12345.0, ws.Range("A1").Value)
            Assert.Empty(Application.OpenForms.OfType(Of Sum))
        Finally
            AnswerPass(AdminPassword) : Click("解锁表格")
        End Try
    End Sub

    <Fact>
    Public Sub WrongPasswordLeavesTheSheetUnlocked()
        Dim ws = NewSheet()
        AnswerPass("wrong") : Click("锁定表格")
        Assert.Equal({"密码错误！"}, Messages.ToArray())
        ' AnswerPass dismissed the dialog after the wrong password, so the sheet stays
        ' unprotected.
        Assert.False(CBool(ws.ProtectContents))
    End Sub

    <Fact>
    Public Sub TooLargeSelectionsAreRefused()
        Dim ws = NewSheet()
        Put(ws, "A1", "  收入")
        Sel("A:A")
        ' A whole column holds 1,048,576 cells. Numbering refuses it with its own message, while
        ' the three jobs in the loop share another message. The selection carries over between the
        ' clicks.
        Click("增加序号")
        Assert.Equal({"活有点多，少选点"}, Messages.ToArray())
        For Each label In {"四舍五入 0 位小数", "万元取整", "删除左边空格"}
            Click(label)
            Assert.Equal({"范围太大活太多！不干！"}, Messages.ToArray())
        Next
        ' The whole sheet holds more cells than an Integer counts.
        Sel("1:1048576")
        ' 1,048,576 rows × 16,384 columns gives 17,179,869,184 cells, far beyond Integer.MaxValue
        ' of 2,147,483,647.
        Click("删除左边空格")
        Assert.Equal({"范围太大活太多！不干！"}, Messages.ToArray())
        ' The leading spaces in A1 survive, so neither refusal trimmed anything.
        Assert.Equal("  收入", ws.Range("A1").Value)
    End Sub

    <Fact>
    Public Sub DefinitionJobsNeedTheRightAndTheReportWorkbook()
        Dim ws = NewSheet()
        ' The rights string is saved before blanking it, and Finally puts it back so the later
        ' clicks and tests keep their rights.
        Dim rights = UserPower(0)
        Sel("A1")
        UserPower(0) = ""
        Try
            Click("固定内容")
            Assert.Equal({"没有【定义报表相关操作】权限！"}, Messages.ToArray())
        Finally
            UserPower(0) = rights
        End Try
        Dim report = Host.App.ActiveWorkbook
        ' The added blank workbook becomes active, so the job sees a workbook other than the
        ' report. Finally closes the blank and activates the report again.
        Run(Sub() Host.App.Workbooks.Add())
        Try
            Click("固定内容")
            Assert.Equal({"当前工作簿不是报表系统打开的报表，不能进行此操作！"}, Messages.ToArray())
        Finally
            Run(Sub()
                    Host.App.ActiveWorkbook.Close(False)
                    report.Activate()
                End Sub)
        End Try
        ' A1 does not carry the fill that 固定内容 gives in CellRolesGetTheirFillAndLock, so neither
        ' refused click changed it.
        Assert.Equal(16777215.0, ws.Range("A1").Interior.Color)
    End Sub
End Class
