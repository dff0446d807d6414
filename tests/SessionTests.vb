' Jobs of the session: opening the system (machine licence, login, template), closing it, the
' password, machine licences, who is logged in, about, help and the update check; and the rights
' checks the other jobs rest on.
<Collection("add-in")>
Public Class SessionTests
    ' A user with few rights: 保存当前 on 资产负债表 of unit 91TA01 only; the unit remembered is 91TA02.
    Const Limited = "991"

    Private Shared Sub LogInAgain(user As String, password As String)
        ' Answers are cleared before queuing so that a leftover answer cannot reach the login
        ' dialog. They are cleared again afterwards so that unused answers do not leak into later
        ' steps.
        Answers.Clear()
        AnswerLogin(user, password)
        Click("开启报表系统")
        Answers.Clear()
    End Sub

    ' Back to 000 logged in with the template open.
    Private Shared Sub Restore()
        Answers.Clear()
        Session.Open()
    End Sub

    Private Shared Function Verify(user As String, password As String) As String
        ' The server receives "user,password" encrypted with the public key and returns the text
        ' "True" or "False", which the tests compare as strings.
        Return GetWebData.VerifyPass(Cls_RSA.RSAEncrypt(pub_key, user & "," & password))
    End Function

    Private Shared Sub ArrangeLimitedUser()
        ' The user must exist before the password reset, the rights grant and the remembered unit
        ' are set. The reset password is the one the later logins use.
        GetWebData.User_Add(Limited, "限权员", YYYY)
        GetWebData.User_ResetPass(Limited, YYYY)
        GetWebData.SetPower(Limited, "1002", "资产负债表", "INSERT INTO [UserQX_Department] ([UserID],[DW]) VALUES ('991','91TA01')", "", YYYY)
        GetWebData.SetDW(Limited, "DW", "91TA02", YYYY)
    End Sub

    <Fact>
    Public Sub OpenSystemLogsInAndWritesThePeriodIntoTheTemplate()
        Session.Open()
        ' After opening, the session flag is set and the administrator "000" is logged in, and
        ' Button68 is hidden; it becomes visible again whenever the system ends up closed.
        Assert.True(KG)
        Assert.Equal("000", UserID)
        Dim info = Host.App.ActiveWorkbook.Sheets("基础信息")
        Assert.Equal(mDate.ToString("yyyy年MM月"), CStr(info.Range("QJ").Value))
        Assert.False(报表管理插件.Globals.Ribbons.Ribbon1.Button68.Visible)
    End Sub

    <Fact>
    Public Sub RevokedMachineIsRefusedUntilGrantedForAUnitAndUser()
        Session.Open()
        ' A unit is added for the year and month of mDate so that the grant dialog can offer
        ' 甲测试单位.
        GetWebData.InsertDW("12", "91TA0001", "甲测试单位", "", Year(mDate).ToString, Month(mDate).ToString, YYYY)
        Dim id = 报表管理插件.Globals.Ribbons.Ribbon1.V_Windows()
        Dim pick As Func(Of LoginEmpower, DataGridViewRow) =
            Function(f)
                ' The grid row of this machine is found by the identifier from V_Windows and made
                ' current, so the toolbar buttons act on it.
                Dim r = f.DataGridView1.Rows.Cast(Of DataGridViewRow).First(Function(x) CStr(x.Cells(0).Value) = id)
                f.DataGridView1.CurrentCell = r.Cells(0)
                Return r
            End Function
        Dim states As New List(Of String)
        Try
            ' 取消授权, then 开启 is refused.
            Answer(Of LoginEmpower)(Sub(f) f.BeginInvoke(Sub()
                                                              pick(f)
                                                              f.ToolStripButton3.PerformClick()
                                                              states.Add(pick(f).Cells(3).Value)
                                                              f.ToolStripButton1.PerformClick()
                                                          End Sub))
            Click("登录授权管理")
            Click("开启报表系统")
            Assert.Equal({"本机没有登录许可，请联系总部管理员！"}, Messages)
            ' 授权: 备注信息 取消 grants nothing; 确认 grants with the unit and user noted.
            Answer(Of LoginEmpower)(Sub(f) f.BeginInvoke(Sub()
                                                              pick(f)
                                                              ' The first grant is answered with Button1 on the
                                                              ' unit and user dialog, which must leave the state
                                                              ' 未授权. The second grant chooses a unit and user and
                                                              ' confirms with Button2.
                                                              Answer(Of EmpowerDepartmentUser)(Sub(d) d.Button1.PerformClick())
                                                              f.ToolStripButton2.PerformClick()
                                                              states.Add(pick(f).Cells(3).Value)
                                                              Answer(Of EmpowerDepartmentUser)(Sub(d)
                                                                                                   d.ComboBox1.SelectedItem = "甲测试单位"
                                                                                                   d.ComboBox2.SelectedItem = "系统管理员"
                                                                                                   d.Button2.PerformClick()
                                                                                               End Sub)
                                                              f.ToolStripButton2.PerformClick()
                                                              Dim r = pick(f)
                                                              states.Add(r.Cells(3).Value & "," & r.Cells(4).Value & "," & r.Cells(5).Value)
                                                              f.ToolStripButton1.PerformClick()
                                                          End Sub))
            Click("登录授权管理")
            ' The three states show the machine after revoking, after the cancelled grant and
            ' after the confirmed grant, in that order.
            Assert.Equal({"未授权", "未授权", "已授权,甲测试单位,系统管理员"}, states)
            LogInAgain("000", AdminPassword)
            Assert.DoesNotContain("本机没有登录许可，请联系总部管理员！", Messages)
            Assert.True(KG)
        Finally
            ' Approval and a logged-in template are restored whatever failed above.
            Session.Approve()
            Restore()
        End Try
    End Sub

    <Fact>
    Public Sub LoginWithAFileThatDoesNotOpenLeavesTheSystemClosed()
        Session.Open()
        Dim bad = IO.Path.Combine(IO.Path.GetTempPath(), "91T-bad.xlsx")
        ' Plain text with an .xlsx name gives a file that cannot open as a report.
        IO.File.WriteAllText(bad, "no workbook")
        ' The report book is the only one open, so closing it leaves none active.
        Run(Sub()
                For Each wb In Host.App.Workbooks.Cast(Of Object).ToList()
                    If wb.FullName <> CurBook Then wb.Close(False)
                Next
            End Sub)
        Try
            Answers.Clear()
            ' Login succeeds but the file is not a report, so the system stays closed and Button68
            ' stays visible.
            AnswerLogin("000", AdminPassword, bad)
            Click("开启报表系统")
            Assert.Equal({"打开的电子表格非系统专用报表样式"}, Messages)
            Assert.False(KG)
            Assert.True(报表管理插件.Globals.Ribbons.Ribbon1.Button68.Visible)
        Finally
            Restore()
        End Try
    End Sub

    <Fact>
    Public Sub LoginRefusesAWrongPasswordAndCancelLeavesABlankBook()
        Session.Open()
        Try
            Answers.Clear()
            ' The first submit uses a wrong password and must show the error. The second submit
            ' uses the right one, so the dialog closes and the queued template file opens.
            Answer(Of FLogin)(Sub(f) f.BeginInvoke(Sub()
                                                        f.ComboBox1.Text = "000"
                                                        f.TextBox1.Text = "Wrong@2024"
                                                        f.Button1.PerformClick()
                                                        f.TextBox1.Text = AdminPassword
                                                        f.Button1.PerformClick()
                                                    End Sub))
            AnswerFile(Data("template.xlsx"))
            Click("开启报表系统")
            Assert.Equal("用户名或密码错误！", Messages(0))
            Assert.True(KG)
            Answers.Clear()
            ' A second click with nothing queued ends with the system closed and a single unsaved
            ' blank workbook, whose empty Path shows it was never saved.
            Click("开启报表系统")
            Dim ribbon = 报表管理插件.Globals.Ribbons.Ribbon1
            Assert.False(KG)
            Assert.Equal("", CurBook)
            Assert.Equal(1, Host.App.Workbooks.Count)
            Assert.Equal("", Host.App.ActiveWorkbook.Path)
            Assert.True(ribbon.Button68.Visible)
            Assert.False(ribbon.Button69.Visible)
        Finally
            Restore()
        End Try
    End Sub

    <Fact>
    Public Sub CloseSystemClosesTheReportThenQuitsAndLogsOut()
        Session.Open()
        Try
            Dim report = Host.App.ActiveWorkbook
            Run(Sub()
                    ' An extra workbook is added and the report is made active again, so the first
                    ' close has two workbooks to choose from.
                    Host.App.Workbooks.Add()
                    report.Activate()
                End Sub)
            Click("关闭报表系统")
            ' The first close removes only the report. The second close removes the rest and logs
            ' out, so the backtick-separated status rows no longer hold a row for "000".
            Assert.Equal(1, Host.App.Workbooks.Count)
            Assert.NotEqual(CurBook, Host.App.ActiveWorkbook.FullName)
            Click("关闭报表系统")
            Assert.Equal(0, Host.App.Workbooks.Count)
            Assert.DoesNotContain(GetWebData.LoginStatus(YYYY).Split("`"c), Function(r) r.StartsWith("000,"))
        Finally
            Restore()
        End Try
    End Sub

    <Fact>
    Public Sub ChangePasswordThenTheNewOneLogsIn()
        Session.Open()
        Const NewPass = "Abc@1234"
        Try
            Answer(Of ChangePassUser)(Sub(f) f.BeginInvoke(Sub()
                                                                f.TextBox1.Text = AdminPassword
                                                                f.TextBox2.Text = NewPass
                                                                f.TextBox3.Text = NewPass
                                                                f.Button1.PerformClick()
                                                            End Sub))
            Click("更改密码")
            Assert.Equal({"密码更改完毕！"}, Messages)
            Assert.Equal("True", Verify("000", NewPass))
            Assert.Equal("False", Verify("000", AdminPassword))
            ' The job must also have replaced YYYY with the new credentials, since the test itself
            ' has not changed YYYY before this check.
            Assert.Equal("True", GetWebData.VerifyPass(YYYY))
        Finally
            ' The password is changed back with an "old,new" pair, and YYYY is rebuilt in the same
            ' "user,password" shape.
            GetWebData.ChangeMyPassword("000", Cls_RSA.RSAEncrypt(pub_key, NewPass & "," & AdminPassword), YYYY)
            YYYY = Cls_RSA.RSAEncrypt(pub_key, "000," & AdminPassword)
        End Try
    End Sub

    <Fact>
    Public Sub ChangePasswordRefusesEmptyMismatchedWeakOrWrongOld()
        Session.Open()
        Dim weak = "", bad = ""
        ' Label4 is read right after TextBox2 changes, so it lists the rules the typed password
        ' breaks. The submits run in order: empty new password, mismatch, weak password, then a
        ' wrong old password. Button2 then closes the dialog.
        Answer(Of ChangePassUser)(Sub(f) f.BeginInvoke(Sub()
                                                            f.TextBox1.Text = AdminPassword
                                                            f.Button1.PerformClick()
                                                            f.TextBox2.Text = "Abc@1234"
                                                            f.TextBox3.Text = "Abc@1235"
                                                            f.Button1.PerformClick()
                                                            f.TextBox2.Text = "abc"
                                                            f.TextBox3.Text = "abc"
                                                            weak = f.Label4.Text
                                                            f.Button1.PerformClick()
                                                            f.TextBox2.Text = "1A b,c@d"
                                                            bad = f.Label4.Text
                                                            f.TextBox1.Text = "Wrong@2024"
                                                            f.TextBox2.Text = "Abc@1234"
                                                            f.TextBox3.Text = "Abc@1234"
                                                            f.Button1.PerformClick()
                                                            f.Button2.PerformClick()
                                                        End Sub))
        Click("更改密码")
        Assert.Equal({"新密码不能为空！", "两次新密码不一致！", "新密码不符合要求！"}, Messages.Take(3))
        Assert.Equal(4, Messages.Count)
        Assert.NotEqual("密码更改完毕！", Messages(3))
        ' "abc" breaks four rules, each on its own line: no digit, no upper-case letter, no
        ' special character and under eight characters.
        Assert.Equal("未包含数字" & vbLf & "未包含大写字母" & vbLf & "未包含特殊字符!@#$^&?_" & vbLf & "长度不足8位" & vbLf, weak)
        ' "1A b,c@d" starts with a digit and holds a comma and a space.
        Assert.Equal("未以字母开头" & vbLf & "不能有逗号" & vbLf & "不能有空格", bad)
        Assert.Equal("True", Verify("000", AdminPassword))
    End Sub

    <Fact>
    Public Sub LoginStatusListsUsersAndMarksAnOlderVersion()
        Session.Open()
        ArrangeLimitedUser()
        ' The limited user logged in from another machine with an older build.
        GetWebData.LogIn(Limited, "限权员", "PC-B", "10.0.0.2", "20230101", Cls_RSA.RSAEncrypt(pub_key, Limited & ",123456"))
        Dim rows As New List(Of String), dialog As UserLoginStatus = Nothing
        Answer(Of UserLoginStatus)(Sub(f)
                                       dialog = f
                                       For Each r As DataGridViewRow In f.DataGridView1.Rows
                                           rows.Add(r.Cells(0).Value & "," & r.Cells(2).Value & "," & r.Cells(3).Value)
                                       Next
                                       f.Button2.PerformClick()
                                   End Sub)
        Click("用户登录状态")
        ' Button2 must close and dispose the dialog without any message.
        Assert.True(dialog.IsDisposed)
        Assert.Empty(Messages)
        Assert.Contains("000," & hostName & ",20240408", rows)
        Assert.Contains(Limited & ",PC-B,20230101[非最新版]", rows)
    End Sub

    <Fact>
    Public Sub LoginStatusMarksTheUserRedWhenANewerVersionIsPublished()
        Session.Open()
        Dim file = IO.Path.Combine(Repo, "RsVer.txt"), published = IO.File.ReadAllText(file)
        Dim version = "", red = False
        Answer(Of UserLoginStatus)(Sub(f)
                                       Dim r = f.DataGridView1.Rows.Cast(Of DataGridViewRow).First(Function(k) CStr(k.Cells(0).Value) = "000")
                                       version = CStr(r.Cells(3).Value)
                                       red = r.Cells(3).Style.ForeColor = Drawing.Color.Red
                                       f.Button2.PerformClick()
                                   End Sub)
        Try
            ' A later published version is written into the repository file, so even the current
            ' build counts as outdated and its cell turns red. Finally restores the file.
            IO.File.WriteAllText(file, "20991231" & vbCrLf)
            Click("用户登录状态")
        Finally
            IO.File.WriteAllText(file, published)
        End Try
        Assert.Equal("20240408[非最新版]", version)
        Assert.True(red)
    End Sub

    <Fact>
    Public Sub AboutShowsTheSoftwareVersion()
        Session.Open()
        Dim version = ""
        Answer(Of About)(Sub(f)
                             version = f.Label4.Text
                             f.Button1.PerformClick()
                         End Sub)
        Click("关于....")
        Assert.Equal("软件版本：20240408", version)
    End Sub

    <Fact>
    Public Sub HelpIsRefusedOnAWorkbookThatIsNotTheReport()
        Session.Open()
        Dim blank As Object = Nothing
        Try
            Run(Sub() blank = Host.App.Workbooks.Add())
            Click("在线使用帮助")
            Assert.Equal({"当前工作簿不是报表系统打开的报表，不能进行此操作！"}, Messages)
        Finally
            If blank IsNot Nothing Then Run(Sub() blank.Close(False))
        End Try
    End Sub

    <Fact>
    Public Sub CheckUpdateSaysLatestOrThatTheFileCannotBeFetched()
        Session.Open()
        ' The setting is saved first and restored in Finally, because the second check points it
        ' at a local address where the fetch fails.
        Dim url = 报表管理插件.My.MySettings.Default("VersionFileUrl")
        Try
            Click("检查更新.....")
            Assert.Equal({"当前版本：20240408" & vbLf & "官网版本：20240408" & vbLf & "当前已是最新版本"}, Messages)
            报表管理插件.My.MySettings.Default("VersionFileUrl") = "http://127.0.0.1:9/soft/RsVer.txt"
            Click("检查更新.....")
            Assert.Equal({"获取版本文件失败，请检查网络"}, Messages)
        Finally
            报表管理插件.My.MySettings.Default("VersionFileUrl") = url
        End Try
    End Sub

    <Fact>
    Public Sub UserWithoutTheRightIsRefusedTheFunctionTheUnitAndTheSheet()
        Session.Open()
        ArrangeLimitedUser()
        Try
            LogInAgain(Limited, "123456")
            Assert.Equal(Limited, UserID)
            Click("登录授权管理")
            ' The limited user lacks the rights for 登录授权管理.
            Assert.Equal({"没有【登录授权管理】权限！"}, Messages)
            Click("保存当前")
            ' The unit check comes first and refuses the remembered unit 91TA02.
            Assert.Equal({"没有单位【91TA02】的权限！"}, Messages)
            mDW = "91TA01"
            Run(Sub() Host.App.ActiveWorkbook.Sheets("利润表").Activate())
            ' Once mDW names the granted unit, the check moves on to the sheet and refuses 利润表,
            ' since only 资产负债表 was granted.
            Click("保存当前")
            Assert.Equal({"没有报表【利润表】的权限！"}, Messages)
        Finally
            Restore()
        End Try
    End Sub
End Class
