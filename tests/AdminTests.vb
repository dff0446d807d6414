' Jobs of administration: users, rights, units, options and the operation log.
' Units made here have codes starting 91C and users names starting 91C, apart from other classes.
<Collection("add-in")>
Public Class AdminTests
    ''' <summary>
    ''' Holds the exception caught inside a posted form action, because it cannot surface on the
    ''' form's own loop. Only Drive resets it and rethrows it, so a failure in an answer registered
    ''' with Handle is seen only if a later Drive checks it.
    ''' </summary>
    Private err As Exception

    ''' <summary>Answers the next modal form T: the action runs posted to the form's own loop, so the
    ''' dialogs it opens are answered too; a form still open afterwards is cancelled.</summary>
    Private Sub Handle(Of T As Form)(action As Action(Of T))
        ' Exceptions are kept in err rather than thrown, so they do not escape on the form's loop.
        ' The test thread then sees them when Drive rethrows.
        Answer(Of T)(Sub(f) f.BeginInvoke(New Action(Sub()
                                                        Try
                                                            action(f)
                                                        Catch ex As Exception
                                                            err = ex
                                                        End Try
                                                        ' Without this, a form the action leaves open would
                                                        ' keep ShowDialog waiting, and the click that opened
                                                        ' it would never return. The IsDisposed check covers
                                                        ' actions that already closed or disposed the form.
                                                        If Not f.IsDisposed AndAlso f.DialogResult = DialogResult.None Then f.DialogResult = DialogResult.Cancel
                                                    End Sub)))
    End Sub

    ''' <summary>Clicks the ribbon control and works the modal form T it opens.</summary>
    Private Sub Drive(Of T As Form)(label As String, action As Action(Of T))
        ' Clears a failure left by an earlier step, so only this form's action can fail this call.
        err = Nothing
        Handle(action)
        Click(label)
        ' Drops answers registered here that no form took, such as a password answer for a prompt
        ' that never appeared. Otherwise they would answer a form in a later step or test.
        Answers.Clear()
        ' Rethrows on the test thread with the caught exception as inner, so the assertion or
        ' error raised inside the form action fails the test.
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    Private Sub Password(p As String)
        ' Registers the answer before the click that asks for the password. The caller must call
        ' this just ahead of that click, as the user-delete and log-clear steps do.
        Handle(Of VPass)(Sub(v)
                             v.TextBox1.Text = p
                             v.Button1.PerformClick()
                         End Sub)
    End Sub

    Private Function NewUser(name As String) As String
        ' Takes the next free id from the server, then adds the user. The server reports success
        ' as the string "True", so the assert fails if the add was refused.
        Dim id = GetWebData.User_GetID(YYYY)
        Assert.Equal("True", GetWebData.User_Add(id, name, YYYY))
        Return id
    End Function

    Private Function HasUser(id As String) As Boolean
        ' The decompressed list is comma-separated entries that start with the id and a dash.
        ' Matching on id & "-" keeps "000" from matching an entry for "0001".
        Return DecompressString(GetWebData.Get_UserList(0, YYYY)).Split(","c).Any(Function(u) u.StartsWith(id & "-"))
    End Function

    Private Function CanLogIn(id As String, p As String) As Boolean
        ' The id and password are joined as "id,password" and encrypted with the public key. The
        ' server answers with the string "True" only for a valid pair.
        Return GetWebData.VerifyPass(Cls_RSA.RSAEncrypt(pub_key, id & "," & p)) = "True"
    End Function

    Private Shared Sub Pick(g As DataGridView, id As String)
        For Each r As DataGridViewRow In g.Rows
            ' Both CurrentCell and Selected are set, so code reading the current cell or
            ' SelectedRows sees the row; one test reads SelectedRows(0) right after. If no row
            ' matches, the selection is left as it was.
            If CStr(r.Cells(0).Value) = id Then g.CurrentCell = r.Cells(0) : r.Selected = True
        Next
    End Sub

    Private Shared Function Column(g As DataGridView, i As Integer) As List(Of String)
        ' CStr of an empty cell gives "", so blank cells come back as empty strings rather than
        ' Nothing.
        Return g.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(i).Value)).ToList()
    End Function

    ''' <summary>Unit codes of the period, parents before children.</summary>
    Private Function UnitCodes(d As Date) As List(Of String)
        ' The list is asked for the given period's year and month, not for mDate, so the copy test
        ' can read a period other than the current one.
        Dim s = DecompressString(GetWebData.GetDWList("", "", d.Year.ToString, d.Month.ToString, "本级报表", "[rDepartment]", YYYY))
        ' Entries are split on the backquote, and those without a comma are dropped. The code is
        ' the second comma field up to its first dash; for example, "x,91C00-91C总部" yields
        ' "91C00".
        Return s.Split("`"c).Where(Function(k) k.Contains(",")).Select(Function(k) k.Split(","c)(1).Split("-"c)(0)).ToList()
    End Function

    ''' <summary>Adds a unit of the current period on the server (an existing code is left as it is).</summary>
    Private Sub Unit(kind As String, code As String, name As String, Optional parent As String = "")
        ' The year and month come from mDate, so the unit lands in whatever period the session
        ' currently has. The kind codes "12", "21" and "22" are passed through unchanged.
        GetWebData.InsertDW(kind, code, name, parent, Year(mDate).ToString, Month(mDate).ToString, YYYY)
    End Sub

    ''' <summary>Clicks 单位管理 and returns the (modeless) Form5 it shows.</summary>
    Private Function OpenUnits() As Form5
        Click("单位管理")
        Dim f As Form5 = Nothing
        ' Form5 is modeless, so Click returns while it is still open; the newest open instance is
        ' taken. Assert.NotNull fails if the click showed no Form5.
        Run(Sub() f = Application.OpenForms.OfType(Of Form5)().LastOrDefault())
        Assert.NotNull(f)
        Return f
    End Function

    Private Shared Sub Sel(f As Form5, code As String)
        ' Find searches all levels by node name. Indexing (0) throws if the code is not in the
        ' tree, which fails the test at that step.
        f.TreeView1.SelectedNode = f.TreeView1.Nodes.Find(code, True)(0)
    End Sub

    ''' <summary>Closes a book the job made and brings the report book back.</summary>
    Private Sub CloseBook(book As Microsoft.Office.Interop.Excel.Workbook)
        Run(Sub()
                ' Close(False) discards the generated book without a save prompt. Reactivating the
                ' book at CurBook lets later steps work on the report book again.
                book.Close(False)
                For Each w As Microsoft.Office.Interop.Excel.Workbook In Host.App.Workbooks
                    If w.FullName = CurBook Then w.Activate()
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub AddUserListsItAndOffersItsRights()
        Session.Open()
        Dim id = "", listed = False, offered As New List(Of String)
        ' The answers for forms that the add button opens are registered before Drive clicks. The
        ' first click with an empty name raises the refusal message; the second adds the user.
        Handle(Of fUserAdd)(Sub(f)
                                id = f.TextBox1.Text
                                f.Button1.PerformClick()
                                f.TextBox2.Text = "91C新增"
                                f.Button1.PerformClick()
                            End Sub)
        ' The rights form offered after the add is read and then closed via ToolStripButton1. This
        ' records whether the new user appears as "id-name" in its user list.
        Handle(Of QX)(Sub(f)
                          offered.AddRange(f.ToolStripComboBox1.Items.Cast(Of Object).Select(Function(o) CStr(o)))
                          f.ToolStripButton1.PerformClick()
                      End Sub)
        Drive(Of FUser)("用户管理", Sub(f)
                                        f.ToolStripButton2.PerformClick()
                                        listed = f.DataGridView1.Rows.Cast(Of DataGridViewRow).Any(Function(r) CStr(r.Cells(0).Value) = id AndAlso CStr(r.Cells(1).Value) = "91C新增")
                                        f.ToolStripButton1.PerformClick()
                                    End Sub)
        Assert.True(listed)
        ' The messages must appear in this order: first the refusal for the empty name, then the
        ' offer to set rights after the add.
        Assert.Equal({"用户编号或用户名为空或包含非法字符", "新增了用户，要设置其权限吗"}, Messages)
        Assert.Contains(id & "-91C新增", offered)
        ' A new user can log in with 123456, so that is the starting password.
        Assert.True(CanLogIn(id, "123456"))
        GetWebData.User_Delete(id, YYYY)
    End Sub

    <Fact>
    Public Sub DeleteUserNeedsThePasswordAndNeverTakesTheAdministrator()
        Session.Open()
        Dim id = NewUser("91C删除"), keptAfterWrong = False
        Drive(Of FUser)("用户管理", Sub(f)
                                        ' With no row selected the four row buttons do nothing.
                                        f.DataGridView1.ClearSelection()
                                        For Each b In {f.ToolStripButton3, f.ToolStripButton4, f.ToolStripButton5, f.ToolStripButton6}
                                            b.PerformClick()
                                        Next
                                        ' The administrator "000" is tried first. Its refusal is
                                        ' the first message, and no confirmation is asked for it.
                                        Pick(f.DataGridView1, "000")
                                        f.ToolStripButton3.PerformClick()
                                        Pick(f.DataGridView1, id)
                                        ' With a wrong password the confirmation is still shown,
                                        ' then "密码错误！"; the HasUser check right after proves the
                                        ' user survived.
                                        Password("wrong")
                                        f.ToolStripButton3.PerformClick()
                                        keptAfterWrong = HasUser(id)
                                        Password(AdminPassword)
                                        f.ToolStripButton3.PerformClick()
                                    End Sub)
        ' The confirmation text shows the id and name joined by a comma, and it appears once for
        ' each of the two delete attempts on the new user.
        Assert.Equal({"Administrator用户是系统管理员账户，不能删除", "删除用户 " & id & ",91C删除 吗？", "密码错误！", "删除用户 " & id & ",91C删除 吗？"}, Messages)
        Assert.True(keptAfterWrong)
        Assert.False(HasUser(id))
        Assert.True(HasUser("000"))
    End Sub

    <Fact>
    Public Sub ResetPasswordSetsItTo123456()
        Session.Open()
        Dim id = NewUser("91C重置")
        ' Moves the password away from 123456 first. That way the false-then-true login checks
        ' show the reset button really set it.
        GetWebData.ChangeMyPassword(id, Cls_RSA.RSAEncrypt(pub_key, "123456,Xyz@1234"), Cls_RSA.RSAEncrypt(pub_key, id & ",123456"))
        Assert.False(CanLogIn(id, "123456"))
        Drive(Of FUser)("用户管理", Sub(f)
                                        Pick(f.DataGridView1, id)
                                        f.ToolStripButton4.PerformClick()
                                    End Sub)
        Assert.Equal({"用户'91C重置'的密码已重置为'123456'！"}, Messages)
        Assert.True(CanLogIn(id, "123456"))
        GetWebData.User_Delete(id, YYYY)
    End Sub

    <Fact>
    Public Sub DisabledUserIsMarkedAndCannotLogInUntilEnabled()
        Session.Open()
        Dim id = NewUser("91C禁用"), state = "", offered = True
        Drive(Of FUser)("用户管理", Sub(f)
                                        ' Disabling the administrator yields only "操作失败", and its
                                        ' login still works afterwards.
                                        Pick(f.DataGridView1, "000")
                                        f.ToolStripButton6.PerformClick()
                                        Pick(f.DataGridView1, id)
                                        f.ToolStripButton6.PerformClick()
                                        ' The third column shows the state, "禁用" when disabled and
                                        ' empty after enabling.
                                        state = CStr(f.DataGridView1.SelectedRows(0).Cells(2).Value)
                                    End Sub)
        Assert.Equal({"操作失败"}, Messages)
        Assert.Equal("禁用", state)
        Assert.True(CanLogIn("000", AdminPassword))
        Messages.Clear()
        ' The login form is answered with the disabled user and the default password. A disabled
        ' user is not offered in the list, and its login is refused.
        Handle(Of FLogin)(Sub(f)
                              offered = f.ComboBox1.Items.Contains(id & "-91C禁用")
                              f.ComboBox1.Text = id
                              f.TextBox1.Text = "123456"
                              f.Button1.PerformClick()
                          End Sub)
        ' Call lets the method on the new form be used as a statement. The login is shown modally,
        ' and the answer above works it.
        Run(Sub() Call New FLogin().ShowDialog())
        Assert.False(offered)
        Assert.Equal({"用户名或密码错误！"}, Messages)
        ' After the failed login the session user is still the administrator, so the following
        ' Drive still has full rights.
        Assert.Equal("000", UserID)
        Drive(Of FUser)("用户管理", Sub(f)
                                        Pick(f.DataGridView1, id)
                                        f.ToolStripButton5.PerformClick()
                                        state = CStr(f.DataGridView1.SelectedRows(0).Cells(2).Value)
                                    End Sub)
        Assert.Equal("", state)
        Assert.True(CanLogIn(id, "123456"))
        GetWebData.User_Delete(id, YYYY)
    End Sub

    <Fact>
    Public Sub AdministrationIsRefusedWithoutTheRight()
        Session.Open()
        Dim keep = UserPower(0), shown = False
        ' Removes the code 5003 from the comma-separated first entry. The assert on the message
        ' shows that this entry is what the rights check reads.
        UserPower(0) = String.Join(",", keep.Split(","c).Where(Function(c) c <> "5003"))
        Handle(Of FUser)(Sub(f) shown = True)
        Try
            Click("用户管理")
        Finally
            UserPower(0) = keep
            Answers.Clear()
        End Try
        Assert.Equal({"没有【用户管理】权限！"}, Messages)
        ' The answer never ran, so the form was never shown.
        Assert.False(shown)
    End Sub

    <Fact>
    Public Sub RightsSetForAUserAreSavedOnTheServer()
        Session.Open()
        Unit("12", "91C00", "91C总部")
        Dim id = NewUser("91C权限"), closed = DialogResult.None
        Drive(Of QX)("权限设置", Sub(f)
                                     f.ToolStripComboBox1.SelectedItem = id & "-91C权限"
                                     f.ToolStripMenuItem1.PerformClick()
                                     ' The sheet is found by its text in the list, and the unit by
                                     ' node name. If either is missing, IndexOf gives -1 or Find
                                     ' gives no node, and the step throws.
                                     f.CheckedListBox2.SetItemChecked(f.CheckedListBox2.Items.IndexOf("资产负债表"), True)
                                     f.TreeView1.Nodes.Find("91C00", True)(0).Checked = True
                                     f.ToolStripButton4.PerformClick()
                                     f.ToolStripButton1.PerformClick()
                                     ' Read after ToolStripButton1, so OK means the save closed
                                     ' the form.
                                     closed = f.DialogResult
                                 End Sub)
        Assert.Equal(DialogResult.OK, closed)
        Assert.Equal({"用户91C权限权限保存完毕！"}, Messages)
        ' The stored rights are backquote-separated. Part 0 holds the function codes, part 1 the
        ' sheets and part 3 the unit codes, as the asserts below read them.
        Dim p = DecompressString(GetWebData.GetPower(id, YYYY)).Split("`"c)
        Assert.Contains("1001", p(0).Split(","c))
        Assert.DoesNotContain("5003", p(0).Split(","c))
        Assert.Equal("资产负债表", p(1))
        Assert.Equal("91C00", p(3))
        Dim gn As New List(Of String), sheets As New List(Of String), unitTicked = False
        Drive(Of QX)("权限设置", Sub(f)
                                     f.ToolStripComboBox1.SelectedItem = id & "-91C权限"
                                     ' Items read "code-name", so the part before the dash is
                                     ' compared with the stored codes.
                                     gn = f.CheckedListBox1.CheckedItems.Cast(Of String).Select(Function(k) k.Split("-"c)(0)).ToList()
                                     sheets = f.CheckedListBox2.CheckedItems.Cast(Of String).ToList()
                                     unitTicked = f.TreeView1.Nodes.Find("91C00", True)(0).Checked
                                 End Sub)
        ' Equality here is in order as well, so the ticked items must follow the stored order.
        Assert.Equal(p(0).Split(","c), gn)
        Assert.Equal({"资产负债表"}, sheets)
        Assert.True(unitTicked)
        GetWebData.User_Delete(id, YYYY)
    End Sub

    <Fact>
    Public Sub RightsAreTickedOnlyForTheExactCodesAndSheetsStored()
        Session.Open()
        Dim id = NewUser("91C精确"), keep = UserPower(2)
        ' A catalogue with the group 2005 above 200501, and a right on a sheet of an older template.
        GetWebData.SetPower(id, "200501", "利润表(上年)", "", "", YYYY)
        ' Adds a catalogue entry whose code is a prefix of the stored one. If ticking matched by
        ' prefix, 2005 would be ticked as well and the assert on gn would fail.
        UserPower(2) = keep & ",2005-刷新数据"
        Dim gn As New List(Of String), sheets As New List(Of String)
        Try
            Drive(Of QX)("权限设置", Sub(f)
                                         f.ToolStripComboBox1.SelectedItem = id & "-91C精确"
                                         gn = f.CheckedListBox1.CheckedItems.Cast(Of String).Select(Function(k) k.Split("-"c)(0)).ToList()
                                         sheets = f.CheckedListBox2.CheckedItems.Cast(Of String).ToList()
                                     End Sub)
        Finally
            UserPower(2) = keep
            GetWebData.User_Delete(id, YYYY)
        End Try
        Assert.Equal({"200501"}, gn)
        ' The stored sheet is not in the current sheet list, so nothing is ticked.
        Assert.Empty(sheets)
    End Sub

    <Fact>
    Public Sub RightsAuditListsTheUserOnItsUnit()
        Session.Open()
        Unit("12", "91C00", "91C总部")
        Dim id = NewUser("91C检查")
        ' The third argument is an insert statement that ties the user to unit 91C00 on the
        ' server.
        GetWebData.SetPower(id, "1001", "", "INSERT INTO [UserQX_Department] ([UserID],[DW]) VALUES ('" & id & "','91C00')", "", YYYY)
        ' Button13 builds a workbook, and that book becomes the active one read below.
        Drive(Of QX)("权限设置", Sub(f) f.Button13.PerformClick())
        Dim book = Host.App.ActiveWorkbook
        Try
            Dim ws = book.Sheets("单位权限检查表")
            ' Rows are searched from row 3, over as many rows as the used range counts. First
            ' throws if 91C00 is absent, which fails the test.
            Dim row = Enumerable.Range(3, ws.UsedRange.Rows.Count).First(Function(r) CStr(ws.Range("A" & r).Value2) = "91C00")
            Assert.Contains("91C检查", CStr(ws.Range("C" & row).Value2))
            Assert.Equal("功能权限检查表", CStr(book.Sheets("功能权限检查表").Range("A1").Value2))
        Finally
            CloseBook(book)
            GetWebData.User_Delete(id, YYYY)
        End Try
    End Sub

    <Fact>
    Public Sub AddUnitRefusesBadInputAndAddsAConsolidatedUnitUnderItsParent()
        Session.Open()
        Unit("12", "91C00", "91C总部")
        ' Removes the unit and its two generated children from an earlier run, so the add succeeds
        ' every time.
        For Each c In {"91C10CE", "91C10MG", "91C10"}
            GetWebData.DeleteDepartment(c, mDate, YYYY)
        Next
        Dim f5 = OpenUnits(), text = "", parent = "", children = 0, kept = ""
        Run(Sub()
                ' Each click checks one rule, in order: a dash in the code, an empty name, then no
                ' parent selected. Each refusal adds one message, as the assert shows.
                f5.TextBox1.Text = "91C-10" : f5.TextBox2.Text = "91C合并" : f5.Button1.PerformClick()
                f5.TextBox1.Text = "91C10" : f5.TextBox2.Text = "" : f5.Button1.PerformClick()
                f5.TextBox2.Text = "91C合并" : f5.Button1.PerformClick()
                Sel(f5, "91C00")
                ' With CheckBox1 ticked, the unit is added as consolidated. Its node text gains
                ' "(合并报表)" and it gets two child nodes, seen as children = 2.
                f5.TextBox1.Text = "91C10" : f5.TextBox2.Text = "91C合并" : f5.CheckBox1.Checked = True : f5.Button1.PerformClick()
                Dim n = f5.TreeView1.Nodes.Find("91C10", True)(0)
                text = n.Text : parent = n.Parent.Name : children = n.Nodes.Count
                ' A code the server refuses keeps what was typed.
                f5.TextBox1.Text = "91C10" : f5.TextBox2.Text = "91C重复" : f5.Button1.PerformClick()
                kept = f5.TextBox1.Text & "," & f5.TextBox2.Text
                f5.Button2.PerformClick()
            End Sub)
        ' The last message comes from the duplicate code, after the successful add produced none.
        Assert.Equal({"只能输入字母数字或汉字！", "统一社会信用代码和单位名称不能为空", "请选择一个上级单位", "统一社会信用代码已存在"}, Messages)
        Assert.Equal("91C10,91C重复", kept)
        Assert.Equal("91C10-91C合并(合并报表)", text)
        Assert.Equal("91C00", parent)
        Assert.Equal(2, children)
    End Sub

    <Fact>
    Public Sub AddUnitIsLoggedWithTheUnitsName()
        Session.Open()
        Unit("12", "91C00", "91C总部")
        ' Deleting first makes the add succeed, so a new log row is written on each run.
        GetWebData.DeleteDepartment("91C40", mDate, YYYY)
        Dim f5 = OpenUnits(), notes As New List(Of String)
        Run(Sub()
                Sel(f5, "91C00")
                f5.TextBox1.Text = "91C40" : f5.TextBox2.Text = "91C记名" : f5.Button1.PerformClick()
                f5.Button2.PerformClick()
            End Sub)
        Drive(Of SysLog)("系统操作日志", Sub(f)
                                          f.ToolStripComboBox1.SelectedItem = "增加单位"
                                          notes = Column(f.DataGridView1, 7)
                                      End Sub)
        ' The first grid row must be this add, so the test relies on the log listing the newest
        ' entry first.
        Assert.Equal("91C记名", notes.First())
    End Sub

    <Fact>
    Public Sub DeleteUnitTakesLeavesOnlyAndAnEmptyGroupWhole()
        Session.Open()
        Unit("12", "91C00", "91C总部")
        ' Builds 91C00 with a leaf 91C20 and a consolidated group 91C30 holding 91C31; the group's
        ' 91C30CE node is selected below.
        Unit("22", "91C20", "91C子公司", "91C00")
        Unit("21", "91C30", "91C集团", "91C00")
        Unit("22", "91C31", "91C孙公司", "91C30")
        Dim f5 = OpenUnits()
        Run(Sub()
                ' With no node selected, the first click gives "请选择一个单位！". The consolidated node
                ' and its CE node are then refused while 91C31 exists.
                f5.Button4.PerformClick()
                Sel(f5, "91C30") : f5.Button4.PerformClick()
                Sel(f5, "91C30CE") : f5.Button4.PerformClick()
                Sel(f5, "91C31") : f5.Button4.PerformClick()
                ' Once the leaf 91C31 is gone, deleting the CE node removes the empty group whole,
                ' with no message. The assert on codes starting 91C3 shows this.
                Sel(f5, "91C30CE") : f5.Button4.PerformClick()
                Sel(f5, "91C20") : f5.Button4.PerformClick()
                f5.Button2.PerformClick()
            End Sub)
        Assert.Equal({"请选择一个单位！", "当前选择是合并报表，不能删除，要删除请先删除其下属子公司", "当前合并报表还有子公司，不能删除差额表或母公司"}, Messages)
        Dim left = UnitCodes(mDate)
        Assert.Contains("91C00", left)
        ' Checks on the server, not the tree, that no 91C2 or 91C3 code remains in the period.
        Assert.Empty(left.Where(Function(c) c.StartsWith("91C2") OrElse c.StartsWith("91C3")))
    End Sub

    <Fact>
    Public Sub CopyLastPeriodUnitsFillsAnEmptyPeriod()
        Session.Open()
        Unit("12", "91C00", "91C总部")
        Dim old = Date.Parse(GetWebData.GetRQ(YYYY)), oldDW = mDW, oldName = mDWName
        ' Goes to the first of the current month, two months on, then back one day; a day in any
        ' month gives the last day of the next month.
        Dim d = New Date(old.Year, old.Month, 1).AddMonths(2).AddDays(-1)
        Dim codes = UnitCodes(d)
        ' Reversed, so children are deleted before their parents.
        codes.Reverse()
        For Each c In codes
            GetWebData.DeleteDepartment(c, d, YYYY)
        Next
        ' The server period moves to d while mDate still holds the old period, so the next click
        ' is refused with the mismatch message.
        GetWebData.CreatNewDate(d, YYYY)
        Try
            Click("单位管理")
            Assert.Equal({"当前报表日期与系统报表日期不一致，不能进行此操作"}, Messages)
            ' Aligning mDate with the server period lets the units form open for the empty period.
            mDate = d
            Dim f5 = OpenUnits(), offered = False, copied = False
            Run(Sub()
                    offered = f5.Button5.Visible
                    f5.Button5.PerformClick()
                    ' The copy button shows only while the period has no units. After copying, the
                    ' tree has 91C00 and the button is hidden.
                    copied = f5.TreeView1.Nodes.Find("91C00", True).Length = 1 AndAlso Not f5.Button5.Visible
                    f5.Button2.PerformClick()
                End Sub)
            Assert.Empty(Messages)
            Assert.True(offered)
            Assert.True(copied)
            Assert.Equal(UnitCodes(old), UnitCodes(d))
            ' The current unit becomes the first code of the copied period, the top unit.
            Assert.Equal(UnitCodes(d)(0), mDW)
        Finally
            ' Puts the server period and the session's date and unit back even if an assert
            ' failed.
            GetWebData.CreatNewDate(old, YYYY)
            mDate = old : mDW = oldDW : mDWName = oldName
        End Try
    End Sub

    <Fact>
    Public Sub ExportUnitDirectoryListsEveryUnitByCode()
        Session.Open()
        Unit("12", "91C00", "91C总部")
        Dim n = UnitCodes(mDate).Count
        Dim f5 = OpenUnits()
        Run(Sub()
                f5.Button6.PerformClick()
                f5.Button2.PerformClick()
            End Sub)
        Dim book = Host.App.ActiveWorkbook
        Try
            Dim ws = book.Sheets("单位名录-" & mDate.ToString("yyyy.MM"))
            ' Two header rows come before one row per unit, so the used range is n + 2 rows, with
            ' codes in column B from row 3.
            Assert.Equal(n + 2, CInt(ws.UsedRange.Rows.Count))
            Assert.Contains("91C00", Enumerable.Range(3, n).Select(Function(r) CStr(ws.Range("B" & r).Value2)))
        Finally
            CloseBook(book)
        End Try
    End Sub

    <Fact>
    Public Sub GeneralSettingsSavesAnOptionAndReadsItBack()
        Session.Open()
        ' The option is "是" or "否". The test flips it and saves, reopens to see the form read it
        ' back, then restores the original.
        Dim was = UserProperty(4) = "是", seen = was
        Drive(Of Form4)("综合设置", Sub(f)
                                        f.CheckBox5.Checked = Not was
                                        f.Button1.PerformClick()
                                    End Sub)
        ' Field 4 of the administrator's comma-separated property string on the server must hold
        ' the flipped value.
        Dim stored = GetWebData.GetUserProperty("000", "UserProperty", YYYY).Split(","c)(4)
        Drive(Of Form4)("综合设置", Sub(f)
                                        seen = f.CheckBox5.Checked
                                        f.CheckBox5.Checked = was
                                        f.Button1.PerformClick()
                                    End Sub)
        Assert.Equal(If(was, "否", "是"), stored)
        Assert.Equal(Not was, seen)
        ' The session's copy also follows the restored value, so the save updates it too.
        Assert.Equal(If(was, "是", "否"), UserProperty(4))
    End Sub

    <Fact>
    Public Sub OperationLogShowsAnActionAndFiltersByIt()
        Session.Open()
        ' Opens user management once, so the log surely has a row for that action.
        Click("用户管理")
        Dim ops As New List(Of String), users As New List(Of String)
        Drive(Of SysLog)("系统操作日志", Sub(f)
                                          f.ToolStripComboBox1.SelectedItem = "用户管理"
                                          ops = Column(f.DataGridView1, 3)
                                          users = Column(f.DataGridView1, 2)
                                      End Sub)
        Assert.NotEmpty(ops)
        ' Every row left by the filter is that action, done by the system administrator.
        Assert.All(ops, Sub(o) Assert.Equal("用户管理", o))
        Assert.All(users, Sub(u) Assert.Equal("系统管理员", u))
    End Sub

    <Fact>
    Public Sub ClearLogNeedsThePasswordThenLeavesOnlyItsOwnRow()
        Session.Open()
        ' Ensures the log has rows before clearing.
        Click("用户管理")
        Dim before = 0, afterWrong = 0, afterFilter = -1, ops As New List(Of String)
        Drive(Of SysLog)("系统操作日志", Sub(f)
                                          before = f.DataGridView1.Rows.Count
                                          Password("wrong")
                                          f.ToolStripButton3.PerformClick()
                                          ' The count is read after ToolStripButton2, and it still
                                          ' equals the count before, so the wrong password cleared
                                          ' nothing.
                                          f.ToolStripButton2.PerformClick()
                                          afterWrong = f.DataGridView1.Rows.Count
                                          Password(AdminPassword)
                                          f.ToolStripButton3.PerformClick()
                                          ops = Column(f.DataGridView1, 3)
                                          ' An operation with no rows left empties the grid.
                                          f.ToolStripComboBox1.SelectedItem = "用户管理"
                                          afterFilter = f.DataGridView1.Rows.Count
                                      End Sub)
        Assert.Equal({"确定要删除全部系统日志么？", "密码错误！", "确定要删除全部系统日志么？"}, Messages)
        Assert.True(before > 0)
        Assert.Equal(before, afterWrong)
        ' After clearing, the only row is the clear action itself.
        Assert.Equal({"清空全部日志"}, ops)
        Assert.Equal(0, afterFilter)
    End Sub
End Class
