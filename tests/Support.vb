
' Test support: the add-in runs on one UI thread on the Excel stand-in, against the server
' stand-in that .ci/run (or the README) starts. MsgBox and ShowDialog block, so a timer on that
' thread answers each modal window: the next queued answer, else Yes for a message box and Cancel
' for a form. Every message box text is kept in Messages.
Public Module Ui
    Private uiThread As Threading.Thread
    Private pump As Form
    Private WithEvents answerer As Timer
    Private ReadOnly handled As New HashSet(Of Form)
    Public ReadOnly Answers As New List(Of KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form)))
    Public ReadOnly Messages As New List(Of String)
    Public Host As ExcelStandIn.Host

    ''' <summary>Runs the action on the UI thread and rethrows what it throws.</summary>
    Public Sub Run(action As Action)
        If uiThread Is Nothing Then
            Dim ready As New Threading.ManualResetEvent(False)
            uiThread = New Threading.Thread(Sub()
                                                pump = New Form With {.ShowInTaskbar = False}
                                                Dim h = pump.Handle
                                                answerer = New Timer With {.Interval = 100, .Enabled = True}
                                                ready.Set()
                                                Application.Run()
                                            End Sub) With {.IsBackground = True}
            uiThread.SetApartmentState(Threading.ApartmentState.STA)
            uiThread.Start()
            ready.WaitOne()
        End If
        Dim failure As Exception = Nothing
        pump.Invoke(Sub()
                        Try
                            action()
                        Catch ex As Exception
                            failure = ex
                        End Try
                    End Sub)
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Private Sub answerer_Tick(sender As Object, e As EventArgs) Handles answerer.Tick
        ' Mono shows a file dialog again in the same window.
        handled.RemoveWhere(Function(f) Not f.Visible)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Modal OrElse Not f.Visible OrElse handled.Contains(f) Then Continue For
            handled.Add(f)
            Dim isMessage = f.GetType().Name.Contains("MessageBox")
            If isMessage Then Messages.Add(MessageText(f))
            If Environment.GetEnvironmentVariable("RS_TRACE") <> "" Then IO.File.AppendAllText(Environment.GetEnvironmentVariable("RS_TRACE"), f.GetType().Name & ": " & If(isMessage, MessageText(f), f.Text) & vbLf)
            Dim match = Answers.FirstOrDefault(Function(a) a.Key(f))
            If match.Value IsNot Nothing Then
                Answers.Remove(match)
                match.Value.Invoke(f)
            Else
                f.DialogResult = If(isMessage, DialogResult.Yes, DialogResult.Cancel)
            End If
        Next
    End Sub

    Private Function MessageText(f As Form) As String
        For Each fi In f.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            If fi.FieldType Is GetType(String) AndAlso fi.Name.ToLower.Contains("text") Then Return CStr(fi.GetValue(f))
        Next
        Return f.Text
    End Function

    ''' <summary>Queues an answer for the next modal form of type T.</summary>
    Public Sub Answer(Of T As Form)(action As Action(Of T))
        Answers.Add(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(Function(f) TypeOf f Is T, Sub(f) action(CType(f, T))))
    End Sub

    ''' <summary>Queues the answer of the next message box.</summary>
    Public Sub Reply(result As DialogResult)
        Answers.Add(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(Function(f) f.GetType().Name.Contains("MessageBox"), Sub(f) f.DialogResult = result))
    End Sub

    ''' <summary>Queues the answer of the next file dialog: this path, Open or Save.</summary>
    Public Sub AnswerFile(path As String)
        Answers.Add(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(Function(f) f.GetType().Name = "DialogForm", Sub(f) ChooseFile(f, path)))
    End Sub

    ''' <summary>Answers Mono's file dialog: types the path and presses Open or Save.</summary>
    Private Sub ChooseFile(f As Form, path As String)
        Dim all As New List(Of Control)
        Dim walk As Action(Of Control) = Nothing
        walk = Sub(c)
                   all.Add(c)
                   For Each k As Control In c.Controls
                       walk(k)
                   Next
               End Sub
        walk(f)
        all.OfType(Of ComboBox).First(Function(c) c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = path
        all.OfType(Of Button).First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
    End Sub

    ''' <summary>Clicks the ribbon control with this label, as a user does.</summary>
    Public Sub Click(label As String)
        Messages.Clear()
        Run(Sub() Host.Click(Host.FindControl(label)))
    End Sub
End Module

' The session every job test starts from: the host started once, this machine approved with the
' server stand-in's operator command, user 000 logged in with the test template open.
Public Module Session
    Public Const AdminPassword As String = "Admin@2024"
    Public ReadOnly Repo As String = FindRepo()

    Private Function FindRepo() As String
        Dim d = AppDomain.CurrentDomain.BaseDirectory
        While Not IO.Directory.Exists(IO.Path.Combine(d, "stubs"))
            d = IO.Path.GetDirectoryName(d.TrimEnd("/"c))
        End While
        Return d
    End Function

    Public Function Data(name As String) As String
        Return IO.Path.Combine(Repo, "tests", "data", name)
    End Function

    ''' <summary>Runs the server stand-in's operator command that approves this machine.</summary>
    Public Function Approve() As Integer
        Dim p = Process.Start(New ProcessStartInfo("dotnet", "stubs/Server/bin/Debug/net10.0/Server.dll approve " & Net.Dns.GetHostName()) With {
            .WorkingDirectory = Repo, .UseShellExecute = False})
        p.WaitForExit()
        Return p.ExitCode
    End Function

    ''' <summary>Queues the answers of a login: FLogin with this user, then the template file if asked.</summary>
    Public Sub AnswerLogin(user As String, password As String, Optional template As String = "template.xlsx")
        Answer(Of FLogin)(Sub(f)
                              f.ComboBox1.Text = user
                              f.TextBox1.Text = password
                              f.Button1.PerformClick()
                          End Sub)
        AnswerFile(Data(template))
    End Sub

    ''' <summary>Brings the add-in to the logged-in state as 000, starting the host if needed.</summary>
    Public Sub Open()
        If Host Is Nothing Then
            Run(Sub() Host = ExcelStandIn.Host.Start(GetType(ThisAddIn).Assembly, False))
            ' A test run of its own may point the add-in at another server stand-in.
            If Environment.GetEnvironmentVariable("RS_URL") <> "" Then
                GetWebData.Url = Environment.GetEnvironmentVariable("RS_URL")
                报表管理插件.My.MySettings.Default("VersionFileUrl") = GetWebData.Url.Replace("WebService.asmx", "soft/RsVer.txt")
            End If
        End If
        If KG AndAlso UserID = "000" AndAlso IsCurBookSilent() Then Exit Sub
        AnswerLogin("000", AdminPassword)
        Click("开启报表系统")
        If Messages.Contains("本机没有登录许可，请联系总部管理员！") Then
            Answers.Clear()
            Approve()
            AnswerLogin("000", AdminPassword)
            Click("开启报表系统")
        End If
        Answers.Clear()
    End Sub

    Private Function IsCurBookSilent() As Boolean
        Return Host.App.Workbooks.Count > 0 AndAlso Host.App.ActiveWorkbook.FullName = CurBook
    End Function
End Module
