
' Jobs of archiving, periods, template versions and the queries across units and archived months.
' The units are 91Q集团 (91QG) with 91Q甲公司 (91QA) and 91Q乙公司 (91QB) under it; archived months lie in
' 1991, which no other test uses. The system period, the in-use version and the session are put back.
<Collection("add-in")>
Public Class ArchiveQueryTests
    ''' <summary>
    ''' The sheet that Arrange stores B3 and B4 for. The tests activate it before they save, refresh
    ''' or query, and the drill-down names its result sheet after it, for example 资产负债表-yyyy.MM.
    ''' </summary>
    Private Const Sheet As String = "资产负债表"

    Private ReadOnly Property rb As Ribbon1
        Get
            Return 报表管理插件.Globals.Ribbons.Ribbon1
        End Get
    End Property

    ''' <summary>
    ''' xUnit makes a new instance for each Fact, so every test starts with Session.Open run again.
    ''' </summary>
    Public Sub New()
        Session.Open()
    End Sub

    ''' <summary>The three units in period y.m; 资产负债表 B3 = m*100+k and B4 = m*1000+k (k = 1, 2, 3), archived if asked.</summary>
    Private Sub Arrange(y As Integer, m As Integer, Optional archive As Boolean = False)
        ' 91QG goes in as kind 12 with no parent, and 91QA and 91QB go in as kind 22 under it.
        ' Queries across units are expected to list them as group first, then 91Q甲公司, then 91Q乙公司.
        GetWebData.InsertDW("12", "91QG", "91Q集团", "", y, m, YYYY)
        GetWebData.InsertDW("22", "91QA", "91Q甲公司", "91QG", y, m, YYYY)
        GetWebData.InsertDW("22", "91QB", "91Q乙公司", "91QG", y, m, YYYY)
        ' k numbers the units 1, 2, 3 in loop order. For m = 3, 91QG stores B3 = 301 and B4 =
        ' 3001, and 91QB stores B3 = 303 and B4 = 3003. The tests' expected numbers come from
        ' this.
        Dim k = 0
        For Each dw In {"91QG", "91QA", "91QB"}
            k += 1
            ' Each tuple is a row and a column (3,2 is B3; 4,2 is B4) with the value as text and
            ' the type 数字. The batch is compressed and saved as version V1 for 资产负债表 only.
            GetWebData.Save_TableData(dw, y, m, "V1", CompressString("('DW','" & Sheet & "',Y,M,3,2,'" & (m * 100 + k) & "','数字','B','B3'),('DW','" & Sheet & "',Y,M,4,2,'" & (m * 1000 + k) & "','数字','B','B4')"), "'" & Sheet & "'", YYYY)
        Next
        ' Archiving comes after the data is saved, so the archive holds the B3/B4 values that
        ' loaded months and cross-period queries read back.
        If archive Then GetWebData.TableDataBackup(y, m, YYYY)
        ' As at the next login: the administrator's rights cover the new units and sheets.
        UserPower = GetPower(UserID)
    End Sub

    ''' <summary>Removes the units (and their data) from a period, so other classes find it as before.</summary>
    Private Sub Drop(d As Date)
        ' The subsidiaries are deleted before 91QG, the reverse of Arrange's insert order.
        For Each dw In {"91QA", "91QB", "91QG"}
            GetWebData.DeleteDepartment(dw, d, YYYY)
        Next
    End Sub

    ''' <summary>
    ''' Reads a named cell of 基础信息 in the active book as text. The tests use QJ for the period, BBQJ
    ''' for the full date and DW for the unit name.
    ''' </summary>
    Private Function Info(name As String) As String
        Return CStr(Host.App.ActiveWorkbook.Sheets("基础信息").Range(name).Value)
    End Function

    ''' <summary>
    ''' Value2 gives numbers as Double, which is why the tests compare with CDbl or with literals
    ''' such as 301.0.
    ''' </summary>
    Private Function Cell(address As String) As Object
        Return Host.App.ActiveSheet.Range(address).Value2
    End Function

    ''' <summary>
    ''' The selection decides which cells a query takes and which query buttons are enabled.
    ''' ColumnQueryTakesExactlyTwoCells reads Button20 right after calling this.
    ''' </summary>
    Private Sub SelectOnSheet(address As String)
        Run(Sub()
                Host.App.ActiveWorkbook.Sheets(Sheet).Activate()
                Host.SelectRange(address)
            End Sub)
    End Sub

    ''' <summary>
    ''' Messages is emptied first so the asserts see only what this click produced. This is for
    ''' ribbon controls clicked directly, such as Button56.
    ''' </summary>
    Private Sub ClickControl(c As Object)
        Messages.Clear()
        Run(Sub() Host.Click(c))
    End Sub

    Private Sub OpenLocal(file As String)
        ' Mono reuses the file dialog's window: the answering timer must first see it closed.
        Threading.Thread.Sleep(300)
        ' Relative names resolve through Data, while a rooted path, such as the temp plain book,
        ' is used as given.
        AnswerFile(If(IO.Path.IsPathRooted(file), file, Data(file)))
        Click("打开本地样表")
    End Sub

    ''' <summary>Closes the books a query made; the report book becomes active again.</summary>
    Private Sub CloseQueryBooks()
        Run(Sub()
                ' ToList takes a snapshot, so closing books does not change the collection being
                ' looped over.
                For Each wb In Host.App.Workbooks.Cast(Of Object).ToList()
                    ' Close(False) discards changes, so no save prompt appears. Only the report
                    ' book CurBook stays open.
                    If wb.FullName <> CurBook Then wb.Close(False)
                Next
            End Sub)
    End Sub

    ''' <summary>Ends a query test: the query books closed, the unit back, the current period without the units.</summary>
    Private Sub Leave(dw0 As String)
        ' Books are closed first so the report book is active again. Then the unit is restored,
        ' and the query units are dropped from mDate, the period the query tests arranged them in.
        CloseQueryBooks()
        mDW = dw0
        Drop(mDate)
    End Sub

    ''' <summary>
    ''' Queues an answer for a form of type T. It runs after the answering timer's tick (which Mono
    ''' does not re-enter), so the dialogs it opens are answered too; a failure closes the form.
    ''' </summary>
    Private Sub Safe(Of T As Form)(action As Action(Of T))
        ' BeginInvoke posts the action to the form's message loop, so it runs after the current
        ' tick returns. Message boxes it raises can then be answered by the timer.
        Answer(Of T)(Sub(f) f.BeginInvoke(Sub()
                                              Try
                                                  action(f)
                                              Catch ex As Exception
                                                  Messages.Add("FAIL " & ex.Message)
                                                  ' Cancel ends the dialog so the test does not hang.
                                                  ' The FAIL text in Messages makes the later asserts
                                                  ' on Messages fail visibly.
                                                  f.DialogResult = DialogResult.Cancel
                                              End Try
                                          End Sub))
    End Sub

    ''' <summary>Queues the answer of 设置报表期间's Form1: the year and month of d.</summary>
    Private Sub AnswerPeriod(d As Date)
        ' The combos are set by item text, with the month not zero-padded: March is "3".
        Safe(Of Form1)(Sub(f)
                           f.ComboBox1.SelectedItem = d.Year.ToString
                           f.ComboBox2.SelectedItem = d.Month.ToString
                           f.Button1.PerformClick()
                       End Sub)
    End Sub

    ''' <summary>
    ''' Month nodes are keyed like "1991.3". Find searches all levels and (0) throws if the month is
    ''' missing, which Safe turns into a FAIL message. With no months given, only Button4 is
    ''' clicked.
    ''' </summary>
    Private Sub Tick(f As SelectPeriod, ParamArray months() As String)
        For Each k In months
            f.TreeView2.Nodes.Find(k, True)(0).Checked = True
        Next
        f.Button4.PerformClick()
    End Sub

    <Fact>
    Public Sub ArchiveStoresThePeriodOnlyAfterYes()
        Dim d0 = mDate, y = Year(d0).ToString, m = Month(d0).ToString
        ' had records whether the current period was already archived. The archive is deleted so
        ' the 否 case starts with nothing stored, and the Finally block puts the store back as it
        ' was found.
        Dim had = GetWebData.WhetherToArchive(d0, "", YYYY) = "True"
        Try
            If had Then GetWebData.DeleteFiles(y, m, YYYY)
            ' The first 套表存档 gets 否 at its prompt and must leave nothing stored. The second click
            ' is expected to archive.
            Reply(DialogResult.No)
            Click("套表存档")
            Assert.Equal("False", GetWebData.WhetherToArchive(d0, "", YYYY))
            Click("套表存档")
            Assert.Contains("本级报表存档完毕", Messages)
            ' The period list is backtick-separated "year,month,version" entries. Year and month
            ' come from ToString without padding, for example 1991,3,V1.
            Assert.Contains(y & "," & m & ",V1", GetWebData.Get_PeriodListA(YYYY).Split("`"c))
        Finally
            If had Then GetWebData.TableDataBackup(y, m, YYYY) Else GetWebData.DeleteFiles(y, m, YYYY)
        End Try
    End Sub

    <Fact>
    Public Sub LoadArchivedMonthThenReturnToCurrentPeriod()
        Arrange(1991, 3, True)
        Dim d0 = mDate, dw0 = mDW
        Safe(Of Form2)(Sub(f)
                           ' Selecting the month node and pressing Button2 loads that archived
                           ' month in place of the current period.
                           f.TreeView1.SelectedNode = f.TreeView1.Nodes.Find("1991.3", True)(0)
                           f.Button2.PerformClick()
                       End Sub)
        Click("档案管理")
        Try
            Assert.Equal("1991年03月", Info("QJ"))
            Assert.Equal("91Q集团", Info("DW"))
            ' While an archived month is loaded, Button62 is expected instead of Button23, and the
            ' editing buttons are expected disabled.
            Assert.True(rb.Button62.Visible AndAlso Not rb.Button23.Visible)
            Assert.False(rb.Button17.Enabled OrElse rb.Button18.Enabled OrElse rb.Button22.Enabled OrElse rb.Button25.Enabled OrElse rb.Button5.Enabled)
            ' Loading reads the archive tables.
            Run(Sub() Host.App.ActiveWorkbook.Sheets(Sheet).Activate())
            Click("刷新全部数据")
            ' 301 = 3*100 + 1, the B3 of 91QG (k = 1), the unit the load made current.
            Assert.Equal(301.0, CDbl(Cell("B3")))
        Finally
            ' In Finally, so a failed assert still leaves the session in the current period rather
            ' than 1991.3.
            Click("返回当前期间")
        End Try
        Assert.Equal(d0, mDate)
        Assert.Equal(dw0, mDW)
        Assert.Equal(d0.ToString("yyyy年MM月"), Info("QJ"))
        Assert.Equal("本级报表", CurentDatabaseQuestDataTable)
        Assert.True(rb.Button23.Visible AndAlso Not rb.Button62.Visible)
        Assert.True(rb.Button17.Enabled AndAlso rb.Button18.Enabled AndAlso rb.Button22.Enabled AndAlso rb.Button25.Enabled AndAlso rb.Button5.Enabled)
        Assert.Equal(CurBook, Host.App.ActiveWorkbook.FullName)
    End Sub

    <Fact>
    Public Sub LoadArchivedMonthRefusedByTheServerKeepsTheCurrentPeriod()
        Arrange(1991, 3, True)
        ' The period, the unit name and the token are kept so they can be restored whatever the
        ' dialog does.
        Dim d0 = mDate, name0 = mDWName, yy0 = YYYY
        ' The session's credential is no longer accepted, as after a password reset elsewhere.
        Safe(Of Form2)(Sub(f)
                           f.TreeView1.SelectedNode = f.TreeView1.Nodes.Find("1991.3", True)(0)
                           ' The token is swapped only around the Button2 click, so only the load
                           ' is refused. It is restored before Button1 closes the form.
                           YYYY = Cls_RSA.RSAEncrypt(pub_key, "000,Old@2024")
                           f.Button2.PerformClick()
                           YYYY = yy0
                           f.Button1.PerformClick()
                       End Sub)
        Try
            Click("档案管理")
        Finally
            YYYY = yy0 : mDWName = name0
        End Try
        ' The refused load shows the server's reply False as its only message, and the period and
        ' both query tables stay at their current values.
        Assert.Equal({"False"}, Messages)
        Assert.Equal(d0, mDate)
        Assert.Equal("本级报表", CurentDatabaseQuestDataTable)
        Assert.Equal("[rDepartment]", CurentDatabaseQuestDepartmentTable)
    End Sub

    <Fact>
    Public Sub DeleteArchiveNeedsAMonthAndThePassword()
        ' Two months are archived so that deleting 1991.9 leaves 1991.3 and the year node in
        ' place.
        Arrange(1991, 3, True)
        Arrange(1991, 9, True)
        Dim yearOff As Boolean, keptAfterWrong As String = "", gone As Boolean
        ' The two VPass answers are used in order, one for each Button3 click below. The first
        ' enters a wrong password, then closes with Button2; the second enters the administrator's
        ' password.
        Safe(Of VPass)(Sub(f)
                           f.TextBox1.Text = "Wrong@2024"
                           f.Button1.PerformClick()
                           f.Button2.PerformClick()
                       End Sub)
        Safe(Of VPass)(Sub(f)
                           f.TextBox1.Text = AdminPassword
                           f.Button1.PerformClick()
                       End Sub)
        Safe(Of Form2)(Sub(f)
                           ' Find with False searches only the top level, so this is the year
                           ' node. With a year selected, both load and delete are expected
                           ' disabled.
                           f.TreeView1.SelectedNode = f.TreeView1.Nodes.Find("1991", False)(0)
                           yearOff = Not f.Button2.Enabled AndAlso Not f.Button3.Enabled
                           f.TreeView1.SelectedNode = f.TreeView1.Nodes.Find("1991.9", True)(0)
                           f.Button3.PerformClick()
                           ' Read between the two deletes: after the wrong password the month must
                           ' still report archived.
                           keptAfterWrong = GetWebData.WhetherToArchive(New Date(1991, 9, 30), "", YYYY)
                           f.Button3.PerformClick()
                           ' After the right password the month node is gone from the tree, and
                           ' the server check below confirms it.
                           gone = f.TreeView1.Nodes.Find("1991.9", True).Length = 0
                           f.Button1.PerformClick()
                       End Sub)
        Click("档案管理")
        Assert.True(yearOff)
        Assert.Contains("密码错误！", Messages)
        Assert.Equal("True", keptAfterWrong)
        Assert.True(gone)
        Assert.Equal("False", GetWebData.WhetherToArchive(New Date(1991, 9, 30), "", YYYY))
    End Sub

    <Fact>
    Public Sub SetNewPeriodCopiesTheUnitListOnYes()
        Dim d0 = mDate, dw0 = mDW, name0 = mDWName
        ' p is November of the year after the current one. Units are arranged in October of that
        ' year, the month before p, so there is a unit list for the period change to copy.
        Dim p = DateStoD(d0.Year + 1, 11)
        Arrange(p.Year, 10)
        Try
            AnswerPeriod(p)
            Click("设置报表期间")
            ' GetRQ returns the system period as yyyy-MM-dd. QJ and BBQJ on 基础信息 must follow it.
            Assert.Equal(p.ToString("yyyy-MM-dd"), GetWebData.GetRQ(YYYY))
            Assert.Equal(p.ToString("yyyy年MM月"), Info("QJ"))
            Assert.Equal(p.ToString("yyyy年MM月dd日"), Info("BBQJ"))
            Assert.Equal("91Q集团", Info("DW"))
            ' Back to the period found, with 否 at the copy prompt: no unit.
            AnswerPeriod(d0)
            Reply(DialogResult.No)
            Click("设置报表期间")
            Assert.Equal(d0.ToString("yyyy-MM-dd"), GetWebData.GetRQ(YYYY))
            Assert.Equal(d0.ToString("yyyy年MM月"), Info("QJ"))
            ' & "" turns an empty cell's Nothing into "" for the comparison.
            Assert.Equal("", Info("DW") & "")
        Finally
            ' The server period and the session globals are reset first. The units are then
            ' dropped from both October and p, since the copy put them into p.
            GetWebData.CreatNewDate(d0, YYYY)
            mDate = d0 : mDW = dw0 : mDWName = name0
            Drop(DateStoD(p.Year, 10))
            Drop(p)
        End Try
    End Sub

    <Fact>
    Public Sub ReturnToCurrentPeriodAfterANewPeriodGoesToTheNewPeriod()
        Dim d0 = mDate, dw0 = mDW
        Dim p = DateStoD(d0.Year + 1, 11)
        Arrange(p.Year, 10)
        Arrange(1991, 3, True)
        Try
            AnswerPeriod(p)
            Click("设置报表期间")
            Safe(Of Form2)(Sub(f)
                               f.TreeView1.SelectedNode = f.TreeView1.Nodes.Find("1991.3", True)(0)
                               f.Button2.PerformClick()
                           End Sub)
            Click("档案管理")
            ' After 设置报表期间 changed the period, 返回当前期间 from an archived month is expected to go to
            ' p, not d0. The save below checks that p accepts data.
            Click("返回当前期间")
            Assert.Equal(p.ToString("yyyy年MM月"), Info("QJ"))
            Run(Sub() Host.App.ActiveWorkbook.Sheets(Sheet).Activate())
            Click("保存当前")
            Assert.StartsWith("本级报表 【" & Sheet & "】 保存完毕", Messages.Single())
        Finally
            GetWebData.CreatNewDate(d0, YYYY)
            ' These globals are set before the second 返回当前期间, so that it brings the session back
            ' to d0 and its unit.
            sysAccoutDate = d0 : OldDW = dw0
            Click("返回当前期间")
            Drop(DateStoD(p.Year, 10))
            Drop(p)
        End Try
    End Sub

    <Fact>
    Public Sub SetInUseVersionTakesTheOpenTemplatesVersionOnYes()
        Dim v0 = GetOption("当前报表版本")
        Try
            ' template2.xlsx carries version V2. The first Button56 gets 否 and must leave the
            ' option unchanged; the second takes V2 and updates Label7.
            OpenLocal("template2.xlsx")
            Reply(DialogResult.No)
            ClickControl(rb.Button56)
            Assert.Equal(v0, GetOption("当前报表版本"))
            ClickControl(rb.Button56)
            Assert.Equal("V2", GetOption("当前报表版本"))
            Assert.Equal("在用样表版本：V2", rb.Label7.Label)
        Finally
            ' The option, the global and the open template are all put back, so later tests save
            ' as the original version.
            SetOption("当前报表版本", v0)
            SystemSampleTableVersion = v0
            OpenLocal("template.xlsx")
        End Try
    End Sub

    <Fact>
    Public Sub OpenLocalTemplateRefusesAPlainBookAndTakesTheVersionOfATemplate()
        ' A new empty book saved to the temp folder has none of the template's marks, so opening
        ' it must be refused.
        Dim plain = IO.Path.Combine(IO.Path.GetTempPath(), "91Q-plain.xlsx")
        Run(Sub()
                Dim wb = Host.App.Workbooks.Add()
                wb.SaveAs(plain)
                wb.Close(False)
            End Sub)
        Try
            OpenLocal(plain)
            Assert.Equal({"打开的电子表格非系统专用报表样式"}, Messages)
            ' After the refusal KG stays False and Button68 is expected visible.
            Assert.False(KG)
            Assert.True(rb.Button68.Visible)
            OpenLocal("template2.xlsx")
            Assert.True(KG)
            Assert.Equal("V2", CurrentSampleTableVersion)
            Assert.Equal(Data("template2.xlsx"), Host.App.ActiveWorkbook.FullName)
        Finally
            ' template.xlsx is reopened so later tests start with the usual template.
            OpenLocal("template.xlsx")
        End Try
    End Sub

    <Fact>
    Public Sub SampleTableUploadListDownloadDelete()
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "91QV.xlsx")
        ' The file is deleted first so the byte comparison can only pass on a fresh download.
        IO.File.Delete(file)
        Dim offered = "", listed = "", left = ""
        ' The queued path answers the save dialog of the download below.
        AnswerFile(file)
        Safe(Of SampleTableManagement)(Sub(f)
                                           offered = f.TextBox1.Text & "|" & f.TextBox2.Text
                                           ' The first upload is made with an empty version, which
                                           ' must give the "请选择样表文件并填写版本！" message first.
                                           f.TextBox2.Text = ""
                                           f.ToolStripButton2.PerformClick()
                                           f.TextBox2.Text = "91QV"
                                           f.TextBox3.Text = "91Q测试"
                                           f.ToolStripButton2.PerformClick()
                                           ' Column 1 holds the version and column 2 the
                                           ' description entered as TextBox3.
                                           Dim row = f.DataGridView1.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(r) CStr(r.Cells(1).Value) = "91QV")
                                           If row IsNot Nothing Then
                                               listed = CStr(row.Cells(2).Value)
                                               f.DataGridView1.ClearSelection()
                                               row.Selected = True
                                               ' ToolStripButton3 and then ToolStripButton4 act on
                                               ' the selected row. The asserts expect a download to
                                               ' file followed by the row's deletion.
                                               f.ToolStripButton3.PerformClick()
                                               f.ToolStripButton4.PerformClick()
                                           End If
                                           left = String.Join(",", f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)))
                                           f.ToolStripButton1.PerformClick()
                                       End Sub)
        Click("样表文件管理")
        Assert.Equal(CurBook & "|V1", offered)
        Assert.Equal("请选择样表文件并填写版本！", Messages(0))
        Assert.Equal("91Q测试", listed)
        Assert.Contains("下载完毕！", Messages)
        ' The download must equal the current book's file, the one the form offered for upload.
        Assert.Equal(IO.File.ReadAllBytes(CurBook), IO.File.ReadAllBytes(file))
        Assert.DoesNotContain("91QV", left.Split(","c))
        ' An empty reply means the server no longer holds version 91QV.
        Assert.Equal("None", If(GetWebData.SampleTable_DownLoad("91QV", YYYY).Length = 0, "None", "found"))
    End Sub

    <Fact>
    Public Sub DrillDownListsTheUnitAndItsSubsidiaries()
        ' Units are arranged in the current period without archiving, so values follow m: with m =
        ' 5, 91QA's B3 is 502.
        Arrange(mDate.Year, mDate.Month)
        Dim dw0 = mDW, m = mDate.Month
        Try
            mDW = "91QG"
            SelectOnSheet("B3:B4")
            Click("穿透查询")
            Assert.Equal(Sheet & "-" & mDate.ToString("yyyy.MM"), Host.App.ActiveSheet.Name)
            ' Row 2 lists the selected addresses as column heads, and rows 3 to 5 list the units
            ' in Arrange's order.
            Assert.Equal({"B3", "B4"}, {Cell("B2"), Cell("C2")})
            Assert.Equal({"91Q集团", "91Q甲公司", "91Q乙公司"}, {Cell("A3"), Cell("A4"), Cell("A5")})
            ' B4 is 91QA's B3 (m*100 + 2) and C5 is 91QB's B4 (m*1000 + 3).
            Assert.Equal(m * 100 + 2, CDbl(Cell("B4")))
            Assert.Equal(m * 1000 + 3, CDbl(Cell("C5")))
            CloseQueryBooks()
            ' A unit that is not in the period's directory.
            mDW = "91QX"
            SelectOnSheet("B3")
            Click("穿透查询")
            Assert.StartsWith("没有返回数据", Messages.Single())
            ' A reply of False, as when the session's credential is no longer accepted, closes the progress form.
            Dim yy0 = YYYY
            YYYY = Cls_RSA.RSAEncrypt(pub_key, "000,Old@2024")
            Try
                ' With a refused token no message is shown, and the progress form Form7 must not
                ' be left open.
                Click("穿透查询")
            Finally
                YYYY = yy0
            End Try
            Assert.Empty(Messages)
            Assert.Empty(Application.OpenForms.OfType(Of Form7))
        Finally
            Leave(dw0)
        End Try
    End Sub

    <Fact>
    Public Sub ColumnQueryTakesExactlyTwoCells()
        Arrange(mDate.Year, mDate.Month)
        Dim dw0 = mDW, m = mDate.Month
        Try
            mDW = "91QG"
            SelectOnSheet("A3:C3")
            ' Three cells disable 按列查询 and two separate cells enable it.
            Assert.False(rb.Button20.Enabled)
            SelectOnSheet("A3,B3")
            Assert.True(rb.Button20.Enabled)
            Click("按列查询")
            Assert.Equal(Sheet, Host.App.ActiveSheet.Range("A1").Value2 & "")
            ' Units run across row 1 from B and items down column A. C3 is 91QA's B3.
            Assert.Equal({"91Q集团", "91Q甲公司", "91Q乙公司"}, {Cell("B1"), Cell("C1"), Cell("D1")})
            Assert.Equal("项目一", Cell("A3"))
            Assert.Equal(m * 100 + 2, CDbl(Cell("C3")))
            Assert.Equal(m * 1000 + 3, CDbl(Cell("D4")))
        Finally
            Leave(dw0)
        End Try
    End Sub

    <Fact>
    Public Sub SingleCellAcrossUnitsAndArchivedMonths()
        Arrange(mDate.Year, mDate.Month)
        Arrange(1991, 3, True)
        Arrange(1991, 6, True)
        ' books lets the cancelled query be checked: it must open no workbook.
        Dim dw0 = mDW, books = Host.App.Workbooks.Count
        Try
            mDW = "91QG"
            SelectOnSheet("B3")
            ' Nothing ticked: the dialog closes as Cancel and no query runs.
            Safe(Of SelectPeriod)(Sub(f) Tick(f))
            Click("单数据多单位跨期间查询")
            Assert.Equal(books, Host.App.Workbooks.Count)
            Safe(Of SelectPeriod)(Sub(f) Tick(f, "1991.3", "1991.6"))
            Click("单数据多单位跨期间查询")
            Assert.Equal("单数据多单位跨期间查询", Host.App.ActiveSheet.Name)
            ' Month headers here are not zero-padded. Row 5 is 91QB, whose B3 is 303 in March and
            ' 603 in June.
            Assert.Equal({"1991年3月", "1991年6月"}, {Cell("B2"), Cell("C2")})
            Assert.Equal("91Q乙公司", Cell("A5"))
            Assert.Equal({303.0, 603.0}, {CDbl(Cell("B5")), CDbl(Cell("C5"))})
        Finally
            Leave(dw0)
        End Try
    End Sub

    <Fact>
    Public Sub SeveralCellsOfOneUnitAcrossArchivedMonths()
        Arrange(mDate.Year, mDate.Month)
        Arrange(1991, 3, True)
        Arrange(1991, 6, True)
        Dim dw0 = mDW
        Try
            mDW = "91QA"
            SelectOnSheet("B3:B4")
            Safe(Of SelectPeriod)(Sub(f) Tick(f, "1991.3", "1991.6"))
            Click("多数据一单位跨期间查询")
            Assert.Equal("多数据一单位跨期间查询", Host.App.ActiveSheet.Name)
            Assert.Equal({"91Q甲公司", "B3", "B4"}, {Cell("A1"), Cell("B1"), Cell("C1")})
            ' 91QA is k = 2, so March gives 302 and 3002 and June gives 602 and 6002. Rows are
            ' months and columns are the selected cells.
            Assert.Equal({302.0, 3002.0, 602.0, 6002.0}, {CDbl(Cell("B2")), CDbl(Cell("C2")), CDbl(Cell("B3")), CDbl(Cell("C3"))})
            ' The server's month text "1991-03-01" becomes a date, shown in the month format.
            Assert.Equal({"1991年03月", "1991年06月"}, {Host.App.ActiveSheet.Range("A2").Text, Host.App.ActiveSheet.Range("A3").Text})
        Finally
            Leave(dw0)
        End Try
    End Sub
End Class
