' Stand-in (替身) for the report web service of 报表管理插件: the asmx-style SOAP endpoint
' /WebService.asmx (namespace http://vallaren.cn/) that the add-in's proxy cn.vallaren.rs.WebService
' calls, plus the version file /soft/RsVer.txt. It keeps its data in an SQLite file.
'   dotnet run --project stubs/Server -- --urls http://127.0.0.1:8090 [--db path]
'   dotnet run --project stubs/Server -- approve <HostName> [--db path]   (approves a recorded machine)

Module Program
    Public Db As String = "rs.db"

    Sub Main(args As String())
        Dim i = Array.IndexOf(args, "--db")
        If i >= 0 AndAlso i + 1 < args.Length Then Db = args(i + 1)
        Init()
        If args.Length > 0 AndAlso args(0) = "approve" Then
            Dim host = If(args.Length > 1, args(1), "")
            Dim r = Q("SELECT ID,IP FROM Mac WHERE Host=@0", host)
            If r.Count = 0 Then
                Console.WriteLine("没有主机名为 " & host & " 的登录请求记录，未授权任何机器。")
                Environment.ExitCode = 1
                Return
            End If
            X("UPDATE Mac SET St=1 WHERE Host=@0", host)
            For Each k In r
                Console.WriteLine("已授权机器 " & k(0) & "（主机名 " & host & "，内网IP " & k(1) & "）")
            Next
            Return
        End If
        Dim builder = WebApplication.CreateBuilder(args)
        builder.Services.AddSoapCore()
        builder.Services.AddHttpContextAccessor()
        builder.Services.AddSingleton(Of WebService)()
        Dim app = builder.Build()
        CType(app, IApplicationBuilder).UseSoapEndpoint(Of WebService)(
            Sub(o As SoapCoreOptions)
                o.Path = "/WebService.asmx"
                o.SoapSerializer = SoapSerializer.XmlSerializer
                o.EncoderOptions = {New SoapEncoderOptions With {.MessageVersion = Channels.MessageVersion.Soap11}}
                o.GenerateSoapActionWithoutContractName = True
            End Sub)
        ' The published version: an operator edits RsVer.txt beside the store to publish another.
        Dim ver = IO.Path.Combine(IO.Path.GetDirectoryName(IO.Path.GetFullPath(Db)), "RsVer.txt")
        If Not IO.File.Exists(ver) Then IO.File.WriteAllText(ver, "20240408" & vbCrLf)
        app.MapGet("/soft/RsVer.txt", New Func(Of String)(Function() IO.File.ReadAllText(ver)))
        app.Run()
    End Sub
End Module

Module Store
    Const PRIV = "PFJTQUtleVZhbHVlPjxNb2R1bHVzPnprcW1ZTkhQTEd4NXdqSWRLbktGQ250dnU3ZHJ0NXp3dEEzMGt3R3NJVEhkR1JuN0p2QlVBQVlBZ0hsbVpMeVBNM2I1MHpuWFpNVDlJOWJlUHVGS0RZQ0VBVWwvUm4yZVhmMEVQRldnSWtwQVNVQ0NlNXh3cnA1dlBsRnhpOEFoNkZ2TlpTQS9aN2FYTURqRExRWlY1dVR1NUxXUHEzL2RoS3ppM0VRdTBqYz08L01vZHVsdXM+PEV4cG9uZW50PkFRQUI8L0V4cG9uZW50PjxQPjZBRFhyOTkwajE5d2plYU1XQ0FFU0I4U1JEbGlVSVhITDhiN3VXT1JWdjNPaUk3dkV5bkttS1Qra2NIQUxEWXNJdi83QkVBa213blJ0WDRhKzArdDF3PT08L1A+PFE+NDZEK2N3S2NiTGhTOHlVNGUzL0JIbnNRd3g0RWRQS200ZGNHYnQyVHZueUdmSzlzOXRRY3VmaG1yOVM4OG02V2dmZUptOUxxTHdLcG1KUFBqUVd5b1E9PTwvUT48RFA+a3VhZHE3M28xek9PV0R0b0dCREZ4VWp2VHdXcXkrTzVPUFpjdzRsWktPVHlscU15bkVhMUFxeE9pTXBPdlcvYnlKbWZQcFRDMk95QnZkTElrT0psNXc9PTwvRFA+PERRPlJCY2doaDY5MC9lL09HUmw1T3R1UlVQaTI3cmE4bkN6WXRNRFpaNTZWM3pBYmdPN3dJbnFuZWFrTU95ZUtKYlVCc1NaTVRlQ1BkVzZEWjRKYzlIRWdRPT08L0RRPjxJbnZlcnNlUT51UXJmNTVJWkZ1dTJVbkNTSDlndW02WHplWXV3NmgxVWRXSnh1YURzY1A0K1VxRzVPdXZuTU9JSDhoYk5zVXVMMC9kT0Q0VUY5aGpPRXpsNkE4dTNnUT09PC9JbnZlcnNlUT48RD5DMDlLYWRwMjJqK2tPVUpZR1FDb1RKZlIyMS9GOXc0U29EeDNvU3VoVFR5WG00MnlHRU5xeDRtTXMzNTBYNmQ2emw2Q2VkTWMvUGhUeklnMkxRcGE3ZU5mMXUvS0JLbnlRRHYxdGsrWlIzNXZtSDdmM3NlZVdxT2R3UWVkRUxQZ2RoSnp5eEsrU3BTd21ERU84U0hwczB3U2V1RVNzT0RDOGhtUnFQOGNmOEU9PC9EPjwvUlNBS2V5VmFsdWU+"
    Public Const SECRET = "valvatra"
    ' The function catalogue (GetPower part 2): every name the add-in checks with CheckUserPower_GN.
    Public Const CAT = "1001-全部保存,1002-保存当前,1003-打印当前报表,1004-打印所有报表,1005-导出Excel,2001-单位,2002-报表,2003-合并数据,200401-穿透查询,200402-按列查询,200403-单数据多单位跨期间查询,200404-多数据一单位跨期间查询,200501-刷新当前数据,200502-刷新全部数据,2006-复制上期,200701-清除当前内容,200702-清除全部内容,2008-删除单位数据,3002-上报报表,3003-退回上报,4001-套表存档,4002-档案管理,4003-返回当前期间,4004-删除档案,5001-设置报表期间,5002-单位管理,5003-用户管理,5004-综合设置,5005-登录授权管理,5006-更改密码,5007-权限设置,5008-设置当前报表版本,6001-样表文件管理,6002-系统操作日志,6003-定义报表相关操作,6004-清空全部日志"
    Public ReadOnly Codes As String() = CAT.Split(","c).Select(Function(k) k.Split("-"c)(0)).ToArray()

    Sub Init()
        Dim d = Date.Today
        X("CREATE TABLE IF NOT EXISTS Users(UserID TEXT PRIMARY KEY, UserName TEXT, Pwd TEXT, Disabled INT DEFAULT 0, GN TEXT DEFAULT '', BB TEXT DEFAULT '', Host TEXT DEFAULT '', Ver TEXT DEFAULT '', LT TEXT DEFAULT '', Pub TEXT DEFAULT '', Priv TEXT DEFAULT '', Online INT DEFAULT 0);
CREATE TABLE IF NOT EXISTS UOpt(U TEXT, K TEXT, V TEXT, PRIMARY KEY(U,K));
CREATE TABLE IF NOT EXISTS QX(U TEXT, DW TEXT, B INT);
CREATE TABLE IF NOT EXISTS Dept(A INT, Y INT, M INT, Code TEXT, Name TEXT, Parent TEXT, Kind INT, UNIQUE(A,Y,M,Code));
CREATE TABLE IF NOT EXISTS Data(A INT, DW TEXT, S TEXT, Y INT, M INT, R INT, C INT, V TEXT, T TEXT, F TEXT, Ad TEXT, UNIQUE(A,DW,Y,M,S,Ad));
CREATE TABLE IF NOT EXISTS Arc(Y INT, M INT, BB TEXT, T TEXT, PRIMARY KEY(Y,M));
CREATE TABLE IF NOT EXISTS Esc(DW TEXT, Y INT, M INT, PRIMARY KEY(DW,Y,M));
CREATE TABLE IF NOT EXISTS Mrg(DW TEXT, Y INT, M INT, PRIMARY KEY(DW,Y,M));
CREATE TABLE IF NOT EXISTS Opt(K TEXT PRIMARY KEY, V TEXT);
CREATE TABLE IF NOT EXISTS Log(ID INTEGER PRIMARY KEY, T TEXT, Y INT, M INT, U TEXT, Op TEXT, Dev TEXT, Pub TEXT, Priv TEXT, D TEXT);
CREATE TABLE IF NOT EXISTS Mac(ID TEXT PRIMARY KEY, Host TEXT, IP TEXT, St INT DEFAULT 0, Dept TEXT DEFAULT '', UName TEXT DEFAULT '', T TEXT);
CREATE TABLE IF NOT EXISTS Tpl(ID INTEGER PRIMARY KEY, VER TEXT, Des TEXT, B BLOB, T TEXT);
INSERT OR IGNORE INTO Users(UserID,UserName,Pwd,GN) VALUES('000','系统管理员','Admin@2024',@0);
INSERT OR IGNORE INTO Opt VALUES('#RQ',@1);", String.Join(",", Codes), New Date(d.Year, d.Month, Date.DaysInMonth(d.Year, d.Month)).ToString("yyyy-MM-dd"))
    End Sub

#Region "SQLite"
    Function Run(c As SqliteConnection, sql As String, ParamArray a() As Object) As List(Of Object())
        Using cmd = c.CreateCommand()
            cmd.CommandText = sql
            For i = 0 To a.Length - 1
                cmd.Parameters.AddWithValue("@" & i, If(a(i), ""))
            Next
            Dim r As New List(Of Object())
            Using reader = cmd.ExecuteReader()
                Do
                    While reader.Read()
                        Dim values(reader.FieldCount - 1) As Object
                        reader.GetValues(values)
                        r.Add(values)
                    End While
                Loop While reader.NextResult()
            End Using
            Return r
        End Using
    End Function

    Function Conn() As SqliteConnection
        Dim c As New SqliteConnection("Data Source=" & Db)
        c.Open()
        Return c
    End Function

    Function Q(sql As String, ParamArray a() As Object) As List(Of Object())
        Using c = Conn()
            Return Run(c, sql, a)
        End Using
    End Function

    Sub X(sql As String, ParamArray a() As Object)
        Q("BEGIN;" & sql & ";COMMIT;", a)
    End Sub

    ''' <summary>First column of the first row as text, "" when there is none.</summary>
    Function S1(sql As String, ParamArray a() As Object) As String
        Dim r = Q(sql, a)
        Return If(r.Count > 0 AndAlso Not IsDBNull(r(0)(0)), CStr(r(0)(0)), "")
    End Function

    Function Jn(r As IEnumerable(Of Object()), Optional sep As String = ",") As String
        Return String.Join(sep, r.Select(Function(k) CStr(k(0))))
    End Function
#End Region

#Region "Helpers"
    ''' <summary>Cls_RSA.RSADecrypt: swap characters 2 and 3 back, base64, RSA PKCS#1 v1.5, UTF-8. Nothing on failure.</summary>
    Function Dec(s As String) As String
        Try
            s = s.Substring(0, 1) & s.Substring(2, 1) & s.Substring(1, 1) & s.Substring(3)
            Using r = RSA.Create()
                r.FromXmlString(Encoding.UTF8.GetString(Convert.FromBase64String(PRIV)))
                Return Encoding.UTF8.GetString(r.Decrypt(Convert.FromBase64String(s), RSAEncryptionPadding.Pkcs1))
            End Using
        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>The caller of YY: a user ID, "*" for the service secret, "" when not accepted.</summary>
    Function Who(yy As String) As String
        Dim p = Dec(yy)
        If p Is Nothing Then Return ""
        If p = SECRET Then Return "*"
        Dim i = p.IndexOf(","c)
        If i <= 0 Then Return ""
        If S1("SELECT COUNT(*) FROM Users WHERE UserID=@0 AND Pwd=@1 AND Disabled=0", p.Substring(0, i), p.Substring(i + 1)) = "0" Then Return ""
        Return p.Substring(0, i)
    End Function

    Function UserName(id As String) As String
        Return S1("SELECT UserName FROM Users WHERE UserID=@0", id)
    End Function

    Function Z(s As String) As Byte()
        Using ms As New MemoryStream()
            Using g As New GZipStream(ms, CompressionMode.Compress)
                Dim b = Encoding.UTF8.GetBytes(s)
                g.Write(b, 0, b.Length)
            End Using
            ' .NET writes no bytes at all for an empty text; the client reads no bytes as "False".
            Return If(s = "", New Byte() {&H1F, &H8B, 8, 0, 0, 0, 0, 0, 0, 3, 3, 0, 0, 0, 0, 0, 0, 0, 0, 0}, ms.ToArray())
        End Using
    End Function

    Function UZ(b As Byte()) As String
        Using r As New StreamReader(New GZipStream(New MemoryStream(b), CompressionMode.Decompress), Encoding.UTF8)
            Return r.ReadToEnd()
        End Using
    End Function

    Function Nz(s As String) As String
        Return If(s, "")
    End Function

    Function Ni(s As String) As Integer
        Return CInt(Val(Nz(s)))
    End Function

    Function Now1() As String
        Return Now.ToString("yyyy-MM-dd HH:mm:ss")
    End Function

    ''' <summary>Text for a comma/backtick separated reply field.</summary>
    Function Fld(s As String) As String
        Return Nz(s).Replace(",", "、").Replace("`", "")
    End Function

    Function Bad(s As String) As Boolean
        Return Nz(s).Trim() = "" OrElse Nz(s).IndexOfAny({","c, "`"c, "-"c, "'"c}) >= 0
    End Function

    ''' <summary>The whitelisted table-name arguments: 0 live, 1 archive, -1 refused.</summary>
    Function Arch(t As String) As Integer
        Select Case t
            Case "本级报表", "[rDepartment]" : Return 0
            Case "[TableDataBackup]", "[rDepartmentBackup]" : Return 1
        End Select
        Return -1
    End Function

    ''' <summary>The system report date (GetRQ).</summary>
    Function RQ() As Date
        Return Date.Parse(S1("SELECT V FROM Opt WHERE K='#RQ'"), CultureInfo.InvariantCulture)
    End Function

    ''' <summary>SQL-literal tuples "('a','b''c',1,...)", quote-aware; anything between tuples is skipped.</summary>
    Function Tuples(s As String) As List(Of List(Of String))
        Dim r As New List(Of List(Of String)), cur As List(Of String) = Nothing, f As New StringBuilder, p = 0
        s = Nz(s)
        While p < s.Length
            Dim ch = s(p)
            If cur Is Nothing Then
                If ch = "("c Then cur = New List(Of String) : f.Clear()
            ElseIf ch = "'"c Then
                p += 1
                While p < s.Length
                    If s(p) = "'"c Then
                        If p + 1 < s.Length AndAlso s(p + 1) = "'"c Then f.Append("'"c) : p += 1 Else Exit While
                    Else
                        f.Append(s(p))
                    End If
                    p += 1
                End While
            ElseIf ch = ","c OrElse ch = ")"c Then
                cur.Add(f.ToString()) : f.Clear()
                If ch = ")"c Then r.Add(cur) : cur = Nothing
            ElseIf Not Char.IsWhiteSpace(ch) Then
                f.Append(ch)
            End If
            p += 1
        End While
        Return r
    End Function

    ''' <summary>A quoted sheet list "'表1','表2'".</summary>
    Function Names(s As String) As List(Of String)
        Return If(Tuples("(" & Nz(s) & ")").FirstOrDefault(), New List(Of String))
    End Function

    ''' <summary>The unit directory of a period, parents before children: {Code, Name, Parent, Kind}.</summary>
    Function Units(a As Integer, y As Integer, m As Integer) As List(Of Object())
        Return Q("SELECT Code,Name,Parent,Kind FROM Dept WHERE A=@0 AND Y=@1 AND M=@2 ORDER BY rowid", a, y, m)
    End Function

    Function Subs(u As List(Of Object()), code As String, deep As Boolean) As List(Of Object())
        Dim r As New List(Of Object())
        For Each k In u.Where(Function(x) CStr(x(2)) = code).ToList()
            r.Add(k)
            If deep Then r.AddRange(Subs(u, CStr(k(0)), True))
        Next
        Return r
    End Function

    ''' <summary>The unit itself followed by its direct (or all) subordinates; Nothing when it is not in the directory.</summary>
    Function Tree(a As Integer, y As Integer, m As Integer, code As String, deep As Boolean) As List(Of Object())
        Dim u = Units(a, y, m), s = u.FirstOrDefault(Function(x) CStr(x(0)) = Nz(code))
        If s Is Nothing Then Return Nothing
        Dim r As New List(Of Object()) From {s}
        r.AddRange(Subs(u, Nz(code), deep))
        Return r
    End Function

    Function Col(n As Integer) As String
        Dim s = ""
        While n > 0
            n -= 1
            s = ChrW(65 + n Mod 26) & s
            n \= 26
        End While
        Return s
    End Function

    ''' <summary>Periods "2024.3,2024.6" as {year, month}.</summary>
    Function Periods(s As String) As List(Of Integer())
        Return Nz(s).Split(","c).Where(Function(k) k.Contains("."c)).Select(Function(k) New Integer() {Ni(k.Split("."c)(0)), Ni(k.Split("."c)(1))}).Where(Function(k) k(1) >= 1 AndAlso k(1) <= 12).ToList()
    End Function

    Function Cell(a As Integer, dw As Object, sheet As String, y As Integer, m As Integer, ad As String) As String
        Return Fld(S1("SELECT V FROM Data WHERE A=@0 AND DW=@1 AND S=@2 AND Y=@3 AND M=@4 AND Ad=@5", a, dw, sheet, y, m, ad))
    End Function

    Function Num(s As Object) As Double
        Dim d As Double
        Double.TryParse(CStr(s), NumberStyles.Float, CultureInfo.InvariantCulture, d)
        Return d
    End Function

    ''' <summary>Stored data changed for a unit: its consolidated parent is no longer merged.</summary>
    Sub Touch(dw As String, y As Integer, m As Integer)
        X("DELETE FROM Mrg WHERE Y=@1 AND M=@2 AND DW=(SELECT Parent FROM Dept WHERE A=0 AND Y=@1 AND M=@2 AND Code=@0)", dw, y, m)
    End Sub

    Sub SetOpt(k As String, v As String)
        X("INSERT OR REPLACE INTO Opt VALUES(@0,@1)", k, Nz(v))
    End Sub

    ''' <summary>Sheet names of all stored templates (xl/workbook.xml) and of all stored data.</summary>
    Function AllSheets() As IEnumerable(Of String)
        Dim r As New List(Of String)
        For Each k In Q("SELECT B FROM Tpl")
            Try
                Using z As New ZipArchive(New MemoryStream(CType(k(0), Byte())))
                    Dim workbookXml = New StreamReader(z.GetEntry("xl/workbook.xml").Open()).ReadToEnd()
                    For Each mt As Match In Regex.Matches(workbookXml, "<(\w+:)?sheet\s[^>]*?\bname=""([^""]*)""")
                        r.Add(Net.WebUtility.HtmlDecode(mt.Groups(2).Value))
                    Next
                End Using
            Catch
            End Try
        Next
        r.AddRange(Q("SELECT DISTINCT S FROM Data").Select(Function(k) CStr(k(0))))
        Return r.Distinct()
    End Function

    ''' <summary>GN`BB`catalogue`edit units`return units; the administrator 000 holds everything.</summary>
    Function Power(u As String) As String
        If u = "000" Then
            Dim dw = Jn(Q("SELECT DISTINCT Code FROM Dept ORDER BY Code"))
            Return String.Join(",", Codes) & "`" & String.Join(",", AllSheets()) & "`" & CAT & "`" & dw & "`" & dw
        End If
        Dim r = Q("SELECT GN,BB FROM Users WHERE UserID=@0", u)
        Return If(r.Count > 0, r(0)(0) & "`" & r(0)(1), "`") & "`" & CAT & "`" &
            Jn(Q("SELECT DW FROM QX WHERE U=@0 AND B=0 ORDER BY rowid", u)) & "`" & Jn(Q("SELECT DW FROM QX WHERE U=@0 AND B=1 ORDER BY rowid", u))
    End Function

    Function CanEdit(u As String, dw As String) As Boolean
        Return u = "000" OrElse S1("SELECT COUNT(*) FROM QX WHERE U=@0 AND DW=@1 AND B=0", u, dw) <> "0"
    End Function

    ''' <summary>ExecDepartmentUserPower(Back): "unitCode,unitName,user" sorted by unit code.</summary>
    Function DeptPower(b As Integer) As Byte()
        Dim d = RQ()
        Dim r = Q("SELECT q.DW, IFNULL((SELECT Name FROM Dept WHERE A=0 AND Y=@1 AND M=@2 AND Code=q.DW),''), u.UserName FROM QX q JOIN Users u ON u.UserID=q.U WHERE q.B=@0 ORDER BY q.DW, q.rowid", b, d.Year, d.Month)
        Return Z(If(r.Count = 0, "None", String.Join("`", r.Select(Function(k) k(0) & "," & k(1) & "," & k(2)))))
    End Function

    Function LogWhere(Y1 As String, M1 As String, Y2 As String, M2 As String) As String
        Return " FROM Log WHERE Y*100+M BETWEEN " & (Ni(Y1) * 100 + Ni(M1)) & " AND " & (Ni(Y2) * 100 + Ni(M2)) & " AND (@0='' OR Op=@0) AND (@1='' OR U=@1)"
    End Function
#End Region
End Module

<ServiceContract(Namespace:="http://vallaren.cn/")>
Public Class WebService
    Private ReadOnly H As IHttpContextAccessor

    Public Sub New(h As IHttpContextAccessor)
        Me.H = h
    End Sub

    Private Function Ip() As String
        Dim a = H.HttpContext?.Connection.RemoteIpAddress
        Return If(a Is Nothing, "", a.MapToIPv4().ToString())
    End Function

#Region "Session and machine licensing"
    <OperationContract>
    Public Function LoginEmpower(HostName As String, LocalIP As String, ID As String, YY As String) As String
        If Who(YY) = "" OrElse Nz(ID) = "" Then Return "False"
        If S1("SELECT St FROM Mac WHERE ID=@0", ID) = "1" Then Return "True"
        X("INSERT INTO Mac(ID,Host,IP,T) VALUES(@0,@1,@2,@3) ON CONFLICT(ID) DO UPDATE SET Host=@1,IP=@2,T=@3", ID, Fld(HostName), Fld(LocalIP), Now1())
        Return "False"
    End Function

    <OperationContract>
    Public Function PublicIP(YY As String) As String
        Return If(Who(YY) = "", "False", Ip())
    End Function

    <OperationContract>
    Public Function LogIn(UserID As String, UserName As String, HostName As String, PrivateIP As String, HostSoftVer As String, YY As String) As String
        Dim w = Who(YY)
        If w = "" OrElse w <> Nz(UserID) Then Return "False"
        X("UPDATE Users SET Host=@1,Ver=@2,LT=@3,Pub=@4,Priv=@5,Online=1 WHERE UserID=@0", w, Fld(HostName), Fld(HostSoftVer), Now1(), Ip(), Fld(PrivateIP))
        Return "True"
    End Function

    <OperationContract>
    Public Function LogOut(UserID As String, YY As String) As String
        If Who(YY) = "" Then Return "False"
        X("UPDATE Users SET Online=0 WHERE UserID=@0", UserID)
        Return "True"
    End Function

    <OperationContract>
    Public Function LoginStatus(YY As String) As String
        If Who(YY) = "" Then Return "False"
        Dim r = Q("SELECT UserID||','||UserName||','||Host||','||Ver||','||LT||','||Pub||','||Priv FROM Users WHERE Online=1 ORDER BY UserID")
        Return If(r.Count = 0, "None", Jn(r, "`"))
    End Function

    <OperationContract>
    Public Function VerifyPass(YY As String) As String
        Dim w = Who(YY)
        Return If(w <> "" AndAlso w <> "*", "True", "False")
    End Function

    <OperationContract>
    Public Function ChangeMyPassword(UserID As String, t1 As String, YY As String) As String
        If Who(YY) = "" Then Return "False"
        Dim p = Dec(t1)
        If p Is Nothing OrElse p.IndexOf(","c) < 0 Then Return "密码数据错误"
        Dim k = p.IndexOf(","c)
        If S1("SELECT COUNT(*) FROM Users WHERE UserID=@0 AND Pwd=@1", UserID, p.Substring(0, k)) = "0" Then Return "旧密码错误"
        If p.Substring(k + 1) = "" Then Return "新密码不能为空"
        X("UPDATE Users SET Pwd=@1 WHERE UserID=@0", UserID, p.Substring(k + 1))
        Return "True"
    End Function

    <OperationContract>
    Public Function LoginEmpower_LoadList(YY As String) As String
        If Who(YY) = "" Then Return "False"
        Dim r = Q("SELECT ID||','||Host||','||IP||','||(CASE St WHEN 1 THEN '已授权' ELSE '未授权' END)||','||Dept||','||UName||','||T FROM Mac ORDER BY T")
        Return If(r.Count = 0, "None", Jn(r, "`"))
    End Function

    ''' <summary>Approve, revoke or delete a machine: only a logged-in user, never the service secret.</summary>
    Private Function Mac(YY As String, sql As String, ParamArray a() As Object) As String
        Dim w = Who(YY)
        If w = "" OrElse w = "*" Then Return "False"
        Return If(S1(sql & ";SELECT changes()", a) = "0", "没有该机器的登录记录", "True")
    End Function

    <OperationContract>
    Public Function LoginEmpower_Empower_ON(ID As String, emDepartment As String, emUserName As String, YY As String) As String
        Return Mac(YY, "UPDATE Mac SET St=1,Dept=@1,UName=@2 WHERE ID=@0", ID, Fld(emDepartment), Fld(emUserName))
    End Function

    <OperationContract>
    Public Function LoginEmpower_Empower_OFF(ID As String, YY As String) As String
        Return Mac(YY, "UPDATE Mac SET St=0 WHERE ID=@0", ID)
    End Function

    <OperationContract>
    Public Function LoginEmpower_Delete(ID As String, YY As String) As String
        Return Mac(YY, "DELETE FROM Mac WHERE ID=@0", ID)
    End Function
#End Region

#Region "Users"
    <OperationContract>
    Public Function Get_UserList(IncludingDisabling As Integer, YY As String) As Byte()
        If Who(YY) = "" Then Return Z("False")
        Dim r = Q("SELECT UserID||'-'||UserName||'-'||Disabled FROM Users ORDER BY UserID")
        Return Z(If(r.Count = 0, "None", Jn(r)))
    End Function

    <OperationContract>
    Public Function User_GetID(YY As String) As String
        If Who(YY) = "" Then Return "False"
        Dim k = 1
        While S1("SELECT COUNT(*) FROM Users WHERE UserID=@0", k.ToString("000")) <> "0"
            k += 1
        End While
        Return k.ToString("000")
    End Function

    <OperationContract>
    Public Function User_Add(T1 As String, T2 As String, YY As String) As String
        If Who(YY) = "" Then Return "False"
        If Bad(T1) OrElse Bad(T2) Then Return "用户编号或用户名为空或包含非法字符"
        If S1("SELECT COUNT(*) FROM Users WHERE UserID=@0", T1.Trim()) <> "0" Then Return "用户编号已存在"
        X("INSERT INTO Users(UserID,UserName,Pwd) VALUES(@0,@1,'123456')", T1.Trim(), T2.Trim())
        Return "True"
    End Function

    <OperationContract>
    Public Function User_Disable(UserID As String, Disable As Integer, YY As String) As String
        If Who(YY) = "" Then Return "False"
        If UserID = "000" Then Return "系统管理员不能禁用"
        If S1("UPDATE Users SET Disabled=@1 WHERE UserID=@0;SELECT changes()", UserID, If(Disable = 1, 1, 0)) = "0" Then Return "用户不存在"
        If Disable = 1 Then X("UPDATE Users SET Online=0 WHERE UserID=@0", UserID)
        Return "True"
    End Function

    <OperationContract>
    Public Function User_Delete(mUserID As String, YY As String) As String
        If Who(YY) = "" Then Return "False"
        If mUserID = "000" Then Return "系统管理员不能删除"
        If S1("DELETE FROM Users WHERE UserID=@0;SELECT changes()", mUserID) = "0" Then Return "用户不存在"
        X("DELETE FROM QX WHERE U=@0;DELETE FROM UOpt WHERE U=@0", mUserID)
        Return "True"
    End Function

    <OperationContract>
    Public Function User_ResetPass(mUserID As String, YY As String) As String
        If Who(YY) = "" Then Return "False"
        Return If(S1("UPDATE Users SET Pwd='123456' WHERE UserID=@0;SELECT changes()", mUserID) = "0", "用户不存在", "True")
    End Function

    <OperationContract>
    Public Function GetUserProperty(UserID As String, Str As String, YY As String) As String
        If Who(YY) = "" Then Return "False"
        Dim v = S1("SELECT V FROM UOpt WHERE U=@0 AND K='UserProperty'", UserID)
        Return If(v = "", "否,是,是,是,否,否,否,否", v)
    End Function

    <OperationContract>
    Public Function SetUserProperty(UserID As String, Str As String, YY As String) As String
        If Who(YY) = "" Then Return "False"
        X("INSERT OR REPLACE INTO UOpt VALUES(@0,'UserProperty',@1)", UserID, Str)
        Return "True"
    End Function

    <OperationContract>
    Public Function GetDW(UserID As String, sProperty As String, YY As String) As String
        If Who(YY) = "" Then Return ""
        Return S1("SELECT V FROM UOpt WHERE U=@0 AND K=@1", UserID, sProperty)
    End Function

    <OperationContract>
    Public Function SetDW(UserID As String, sProperty As String, sDepartment As String, YY As String) As String
        If Who(YY) = "" Then Return "False"
        X("INSERT OR REPLACE INTO UOpt VALUES(@0,@1,@2)", UserID, sProperty, sDepartment)
        Return "True"
    End Function
#End Region

#Region "Rights"
    <OperationContract>
    Public Function GetPower(UserID As String, YY As String) As Byte()
        If Who(YY) = "" Then Return Z("False")
        Return Z(Power(Nz(UserID)))
    End Function

    <OperationContract>
    Public Function SetPower(UserID As String, GNQuanXian As String, BBQuanXian As String, DWQuanXian As String, BackQuanXian As String, YY As String) As String
        If Who(YY) = "" Then Return "False"
        Using c = Conn()
            Run(c, "BEGIN;UPDATE Users SET GN=@1,BB=@2 WHERE UserID=@0;DELETE FROM QX WHERE U=@0", UserID, GNQuanXian, BBQuanXian)
            For b = 0 To 1
                For Each t In Tuples(If(b = 0, DWQuanXian, BackQuanXian)).Where(Function(k) k.Count = 2 AndAlso k(0) = UserID)
                    Run(c, "INSERT INTO QX VALUES(@0,@1,@2)", UserID, t(1), b)
                Next
            Next
            Run(c, "COMMIT")
        End Using
        Return "True"
    End Function

    <OperationContract>
    Public Function ExecDepartmentUserPower(YY As String) As Byte()
        Return If(Who(YY) = "", Z("False"), DeptPower(0))
    End Function

    <OperationContract>
    Public Function ExecDepartmentUserPowerBack(YY As String) As Byte()
        Return If(Who(YY) = "", Z("False"), DeptPower(1))
    End Function

    <OperationContract>
    Public Function ExecGNUserPower(YY As String) As Byte()
        If Who(YY) = "" Then Return Z("False")
        Dim us = Q("SELECT UserID,UserName,GN FROM Users ORDER BY UserID")
        Return Z(String.Join("`", CAT.Split(","c).Select(Function(f) String.Join(",", {f.Replace("-", ",")}.Concat(
            us.Where(Function(u) CStr(u(0)) = "000" OrElse CStr(u(2)).Split(","c).Contains(f.Split("-"c)(0))).Select(Function(u) CStr(u(1))))))))
    End Function
#End Region

#Region "Units"
    <OperationContract>
    Public Function GetDWList(UserID As String, DW As String, Y As String, M As String, CurentDataTable As String, CurentDepartmentTable As String, YY As String) As Byte()
        Dim a = Arch(CurentDepartmentTable)
        If Who(YY) = "" OrElse a < 0 Then Return Z("False")
        Dim u = Units(a, Ni(Y), Ni(M)), uid = Nz(UserID), f = Nz(DW)
        If uid <> "" AndAlso uid <> "000" Then
            Dim ok As New HashSet(Of String)(Q("SELECT DW FROM QX WHERE U=@0 AND B=0", uid).Select(Function(k) CStr(k(0))))
            Dim inc As New HashSet(Of String), keep As New List(Of Object())
            For Each k In u
                If ok.Contains(CStr(k(0))) OrElse inc.Contains(CStr(k(2))) Then inc.Add(CStr(k(0))) : keep.Add(k)
            Next
            u = keep
        End If
        u = u.Where(Function(k) CStr(k(0)).Contains(f) OrElse CStr(k(1)).Contains(f)).ToList()
        If u.Count = 0 Then Return Z(If(uid = "", "", "None"))
        ' A root's parent key "#" matches no unit code (TreeView.Find refuses an empty key).
        Return Z(String.Join("`", u.Select(Function(k) If(CStr(k(2)) = "", "#", CStr(k(2))) & "," & k(0) & "-" & k(1))))
    End Function

    <OperationContract>
    Public Function GetDWName(ID As String, Y As String, M As String, CurentDepartmentTable As String, YY As String) As String
        Dim a = Arch(CurentDepartmentTable)
        If Who(YY) = "" OrElse a < 0 Then Return ",,0"
        Dim r = Q("SELECT Name||','||Parent||','||Kind FROM Dept WHERE A=@0 AND Y=@1 AND M=@2 AND Code=@3", a, Ni(Y), Ni(M), ID)
        Return If(r.Count = 0, ",,0", CStr(r(0)(0)))
    End Function

    <OperationContract>
    Public Function InsertDW(a As String, t1 As String, t2 As String, t3 As String, Y As String, M As String, YY As String) As String
        If Who(YY) = "" Then Return "False"
        If Not {"11", "12", "21", "22"}.Contains(a) Then Return "请选择一个上级单位"
        If Bad(t1) OrElse Bad(t2) Then Return "统一社会信用代码或单位名称为空或包含非法字符"
        Dim yi = Ni(Y), mi = Ni(M), code = t1.Trim(), nm = t2.Trim(), p = If(a(0) = "2"c, Nz(t3).Trim(), "")
        Dim has = Function(c As String) S1("SELECT COUNT(*) FROM Dept WHERE A=0 AND Y=@0 AND M=@1 AND Code=@2", yi, mi, c) <> "0"
        If has(code) OrElse (a(1) = "1"c AndAlso (has(code & "CE") OrElse has(code & "MG"))) Then Return "统一社会信用代码已存在"
        If p <> "" AndAlso Not has(p) Then Return "上级单位不存在"
        Dim ins = "INSERT INTO Dept(A,Y,M,Code,Name,Parent,Kind) VALUES(0,@0,@1,"
        If a(1) = "1"c Then
            X(ins & "@2,@3||'(合并报表)',@4,0);" & ins & "@2||'CE',@3||'差额表',@2,1);" & ins & "@2||'MG',@3||'母公司',@2,2)", yi, mi, code, nm, p)
        Else
            X(ins & "@2,@3,@4,0)", yi, mi, code, nm, p)
        End If
        Return "True"
    End Function

    <OperationContract>
    Public Function DeleteDepartment(v As String, mDate As Date, YY As String) As String
        If Who(YY) = "" Then Return "False"
        Dim yi = mDate.Year, mi = mDate.Month
        If S1("SELECT COUNT(*) FROM Dept WHERE A=0 AND Y=@0 AND M=@1 AND Code=@2", yi, mi, v) = "0" Then Return "单位不存在"
        If S1("SELECT COUNT(*) FROM Dept WHERE A=0 AND Y=@0 AND M=@1 AND Parent=@2", yi, mi, v) <> "0" Then Return "该单位还有下级单位，不能删除"
        X("DELETE FROM Dept WHERE A=0 AND Y=@0 AND M=@1 AND Code=@2;DELETE FROM Data WHERE A=0 AND Y=@0 AND M=@1 AND DW=@2;DELETE FROM Esc WHERE Y=@0 AND M=@1 AND DW=@2;DELETE FROM Mrg WHERE Y=@0 AND M=@1 AND DW=@2", yi, mi, v)
        Return "True"
    End Function

    <OperationContract>
    Public Function CopyTheDirectoryOfPreviousUnits(mDate As Date, YY As String) As String
        If Who(YY) = "" Then Return "False"
        Dim yi = mDate.Year, mi = mDate.Month
        If Units(0, yi, mi).Count > 0 Then Return "当前期间已有单位名录，不能复制"
        Dim p = Q("SELECT Y,M FROM Dept WHERE A=0 AND Y*100+M<@0 ORDER BY Y*100+M DESC LIMIT 1", yi * 100 + mi)
        If p.Count = 0 Then Return "没有可复制的上期单位名录"
        X("INSERT INTO Dept(A,Y,M,Code,Name,Parent,Kind) SELECT 0,@0,@1,Code,Name,Parent,Kind FROM Dept WHERE A=0 AND Y=@2 AND M=@3 ORDER BY rowid", yi, mi, p(0)(0), p(0)(1))
        Dim f = Units(0, yi, mi)(0)
        Return "True," & f(0) & "-" & f(1)
    End Function

    <OperationContract>
    Public Function ExportUnitDirectory(YY As String) As Byte()
        If Who(YY) = "" Then Return Z("False")
        Dim d = RQ(), u = Units(0, d.Year, d.Month)
        Return Z(If(u.Count = 0, "None", String.Join("`", u.Select(Function(k, n) (n + 1) & "," & k(0) & "," & k(1)))))
    End Function
#End Region

#Region "Period, archive, version, options"
    <OperationContract>
    Public Function GetRQ(YY As String) As String
        Return If(Who(YY) = "", "False", RQ().ToString("yyyy-MM-dd"))
    End Function

    <OperationContract>
    Public Function CreatNewDate(mDate As Date, YY As String) As String
        If Who(YY) = "" Then Return "False"
        SetOpt("#RQ", mDate.ToString("yyyy-MM-dd"))
        Return "True"
    End Function

    <OperationContract>
    Public Function TableDataBackup(sYear As String, sMonth As String, YY As String) As String
        If Who(YY) = "" Then Return "False"
        Dim yi = Ni(sYear), mi = Ni(sMonth), v = GetCurDataVer(sYear, sMonth, YY)
        X("DELETE FROM Data WHERE A=1 AND Y=@0 AND M=@1;DELETE FROM Dept WHERE A=1 AND Y=@0 AND M=@1;" &
          "INSERT INTO Data(A,DW,S,Y,M,R,C,V,T,F,Ad) SELECT 1,DW,S,Y,M,R,C,V,T,F,Ad FROM Data WHERE A=0 AND Y=@0 AND M=@1;" &
          "INSERT INTO Dept(A,Y,M,Code,Name,Parent,Kind) SELECT 1,Y,M,Code,Name,Parent,Kind FROM Dept WHERE A=0 AND Y=@0 AND M=@1 ORDER BY rowid;" &
          "INSERT OR REPLACE INTO Arc VALUES(@0,@1,@2,@3)", yi, mi, If(v = "", GetOption("当前报表版本", YY), v), Now1())
        Return "True"
    End Function

    <OperationContract>
    Public Function Get_PeriodListA(YY As String) As String
        If Nz(YY) <> "" AndAlso Who(YY) = "" Then Return "None`权限验证失败"
        Dim r = Q("SELECT Y||','||M||','||BB FROM Arc ORDER BY Y,M")
        Return If(r.Count = 0, "None`暂无存档数据", Jn(r, "`"))
    End Function

    <OperationContract>
    Public Function DeleteFiles(Y As String, M As String, YY As String) As String
        If Who(YY) = "" Then Return "False"
        If S1("DELETE FROM Arc WHERE Y=@0 AND M=@1;SELECT changes()", Ni(Y), Ni(M)) = "0" Then Return "该期间没有存档数据"
        X("DELETE FROM Data WHERE A=1 AND Y=@0 AND M=@1;DELETE FROM Dept WHERE A=1 AND Y=@0 AND M=@1", Ni(Y), Ni(M))
        Return "True"
    End Function

    <OperationContract>
    Public Function WhetherToArchive(d As Date, BB As String, YY As String) As String
        If Who(YY) = "" Then Return "False"
        Return If(S1("SELECT COUNT(*) FROM Arc WHERE Y=@0 AND M=@1", d.Year, d.Month) = "0", "False", "True")
    End Function

    <OperationContract>
    Public Function GetCurDataVer(Y As String, M As String, YY As String) As String
        If Who(YY) = "" Then Return "False"
        Return S1("SELECT V FROM Opt WHERE K=@0", "#Ver." & Ni(Y) & "." & Ni(M))
    End Function

    <OperationContract>
    Public Function GetOption(a As String, YY As String) As String
        If Who(YY) = "" Then Return "False"
        Return S1("SELECT V FROM Opt WHERE K=@0", "O:" & a)
    End Function

    <OperationContract>
    Public Function SetOption(a As String, b As String, YY As String) As String
        If Who(YY) = "" Then Return "False"
        SetOpt("O:" & a, b)
        Return "True"
    End Function
#End Region

#Region "Report data"
    <OperationContract>
    Public Function Save_TableData(sDepartment As String, sYear As String, sMonth As String, BB As String, Str1 As Byte(), sbs As String, YY As String) As String
        Dim w = Who(YY)
        If w = "" OrElse w = "*" Then Return "False"
        Dim yi = Ni(sYear), mi = Ni(sMonth)
        If S1("SELECT COUNT(*) FROM Dept WHERE A=0 AND Y=@0 AND M=@1 AND Code=@2", yi, mi, sDepartment) = "0" Then Return "当前单位在本期间不存在"
        If Not CanEdit(w, sDepartment) Then Return "没有当前单位的编辑权限"
        If IsEscalation(sDepartment, sYear, sMonth, YY) = "True" Then Return "当前单位已上报，不能保存"
        Dim recs As List(Of List(Of String))
        Try
            recs = Tuples(UZ(Str1))
        Catch ex As Exception
            Return "数据格式错误"
        End Try
        Using c = Conn()
            Run(c, "BEGIN")
            For Each s In Names(sbs)
                Run(c, "DELETE FROM Data WHERE A=0 AND DW=@0 AND Y=@1 AND M=@2 AND S=@3", sDepartment, yi, mi, s)
            Next
            For Each t In recs.Where(Function(k) k.Count >= 10)
                Run(c, "INSERT OR REPLACE INTO Data(A,DW,S,Y,M,R,C,V,T,F,Ad) VALUES(0,@0,@1,@2,@3,@4,@5,@6,@7,@8,@9)", sDepartment, t(1), yi, mi, Ni(t(4)), Ni(t(5)), t(6), t(7), t(8), t(9))
            Next
            Run(c, "COMMIT")
        End Using
        SetOpt("#Ver." & yi & "." & mi, BB)
        Touch(sDepartment, yi, mi)
        Return "True"
    End Function

    <OperationContract>
    Public Function GetTableData_Multiple(sDepartment As String, sTable As String, sYear As String, sMonth As String, CurentDataTable As String, YY As String) As Byte()
        Dim a = Arch(CurentDataTable)
        If Who(YY) = "" OrElse a < 0 Then Return Z("False")
        Dim sh = Names(sTable)
        Dim r = Q("SELECT Ad,T,V,S FROM Data WHERE A=@0 AND DW=@1 AND Y=@2 AND M=@3 ORDER BY S,R,C", a, sDepartment, Ni(sYear), Ni(sMonth)).
            Where(Function(k) Nz(sTable).Trim() = "" OrElse sh.Contains(CStr(k(3)))).Select(Function(k) k(0) & "," & k(1) & "," & k(2) & "," & k(3)).ToList()
        Return Z(If(r.Count = 0, "None", String.Join("`", r)))
    End Function

    <OperationContract>
    Public Function CopyLastMonthData(mDW As String, mDate As Date, sbs As String, BB As String, YY As String) As String
        If Who(YY) = "" Then Return "False"
        Dim yi = mDate.Year, mi = mDate.Month, p = mDate.AddMonths(-1), sh = Names(sbs)
        If Not sh.Any(Function(s) S1("SELECT COUNT(*) FROM Data WHERE A=0 AND DW=@0 AND Y=@1 AND M=@2 AND S=@3", mDW, p.Year, p.Month, s) <> "0") Then Return "上期没有可复制的数据"
        Using c = Conn()
            Run(c, "BEGIN")
            For Each s In sh
                Run(c, "DELETE FROM Data WHERE A=0 AND DW=@0 AND Y=@1 AND M=@2 AND S=@3;INSERT INTO Data(A,DW,S,Y,M,R,C,V,T,F,Ad) SELECT 0,DW,S,@1,@2,R,C,V,T,F,Ad FROM Data WHERE A=0 AND DW=@0 AND Y=@4 AND M=@5 AND S=@3", mDW, yi, mi, s, p.Year, p.Month)
            Next
            Run(c, "COMMIT")
        End Using
        SetOpt("#Ver." & yi & "." & mi, BB)
        Touch(mDW, yi, mi)
        Return "True"
    End Function

    <OperationContract>
    Public Function ClearDepartmentData(mdw As String, mdate As Date, YY As String) As String
        If Who(YY) = "" Then Return "False"
        X("DELETE FROM Data WHERE A=0 AND DW=@0 AND Y=@1 AND M=@2", mdw, mdate.Year, mdate.Month)
        Touch(mdw, mdate.Year, mdate.Month)
        Return "True"
    End Function

    <OperationContract>
    Public Function SummaryReport(SummaryReportStr As Byte(), YY As String) As String
        If Who(YY) = "" Then Return "False"
        Dim p As String()
        Try
            p = UZ(SummaryReportStr).Split(","c)
        Catch ex As Exception
            Return "数据格式错误"
        End Try
        If p.Length < 3 Then Return "数据格式错误"
        Dim dw = p(0), yi = Ni(p(1)), mi = Ni(p(2))
        Dim kids = Q("SELECT Code FROM Dept WHERE A=0 AND Y=@0 AND M=@1 AND Parent=@2", yi, mi, dw)
        If kids.Count = 0 Then Return "当前单位没有下级单位，不能合并"
        Dim sum As New Dictionary(Of String, Object())
        For Each k In kids
            For Each r In Q("SELECT S,R,C,T,V,Ad FROM Data WHERE A=0 AND DW=@0 AND Y=@1 AND M=@2 AND T IN ('数字','公式')", k(0), yi, mi)
                Dim key = r(0) & vbTab & r(5)
                If Not sum.ContainsKey(key) Then sum(key) = New Object() {r(0), r(1), r(2), r(3), 0.0, r(5)}
                sum(key)(4) = CDbl(sum(key)(4)) + Num(r(4))
            Next
        Next
        Using c = Conn()
            Run(c, "BEGIN;DELETE FROM Data WHERE A=0 AND DW=@0 AND Y=@1 AND M=@2 AND T IN ('数字','公式')", dw, yi, mi)
            For Each v In sum.Values
                Dim d = Math.Round(CDbl(v(4)), 6)
                If d <> 0 Then Run(c, "INSERT OR IGNORE INTO Data(A,DW,S,Y,M,R,C,V,T,F,Ad) VALUES(0,@0,@1,@2,@3,@4,@5,@6,@7,'B',@8)", dw, v(0), yi, mi, v(1), v(2),
                    If(CStr(v(3)) = "公式", d.ToString("0.000000", CultureInfo.InvariantCulture), d.ToString(CultureInfo.InvariantCulture)), v(3), v(5))
            Next
            Run(c, "INSERT OR IGNORE INTO Mrg VALUES(@0,@1,@2);COMMIT", dw, yi, mi)
        End Using
        Return "True"
    End Function

    <OperationContract>
    Public Function Escalation(mDW As String, WeiDiXiao As Boolean, YY As String) As String
        If Who(YY) = "" Then Return "False"
        Dim d = RQ(), yi = d.Year, mi = d.Month
        If S1("SELECT COUNT(*) FROM Dept WHERE A=0 AND Y=@0 AND M=@1 AND Code=@2", yi, mi, mDW) = "0" Then Return "False"
        Dim kids = Q("SELECT Code FROM Dept WHERE A=0 AND Y=@0 AND M=@1 AND Parent=@2", yi, mi, mDW)
        If kids.Count > 0 AndAlso Not WeiDiXiao AndAlso S1("SELECT COUNT(*) FROM Mrg WHERE DW=@0 AND Y=@1 AND M=@2", mDW, yi, mi) = "0" Then Return "当前单位未完成合并不能上报"
        For Each k In kids.Append(New Object() {mDW})
            X("INSERT OR IGNORE INTO Esc VALUES(@0,@1,@2)", k(0), yi, mi)
        Next
        Return "True"
    End Function

    <OperationContract>
    Public Function IsEscalation(sDepartment As String, sYear As String, sMonth As String, YY As String) As String
        If Who(YY) = "" Then Return "False"
        Return If(S1("SELECT COUNT(*) FROM Esc WHERE DW=@0 AND Y=@1 AND M=@2", sDepartment, Ni(sYear), Ni(sMonth)) = "0", "False", "True")
    End Function

    <OperationContract>
    Public Function ReturnReport(t As String, m As String, v1 As String, YY As String) As String
        Dim w = Who(YY)
        If w = "" OrElse w = "*" Then Return "False"
        If w <> "000" AndAlso S1("SELECT COUNT(*) FROM QX WHERE U=@0 AND DW=@1 AND B=1", w, t) = "0" Then Return "没有退回该单位上报的权限"
        X("DELETE FROM Esc WHERE DW=@0 AND Y=@1 AND M=@2", t, Ni(m), Ni(v1))
        Return "True"
    End Function
#End Region

#Region "Templates"
    <OperationContract>
    Public Function SampleTable_Add(Describe As String, VER As String, SampleTable As Byte(), yy As String) As String
        If Who(yy) = "" Then Return "False"
        If Nz(VER).Trim() = "" OrElse SampleTable Is Nothing OrElse SampleTable.Length = 0 Then Return "版本号或样表文件为空"
        X("DELETE FROM Tpl WHERE VER=@0;INSERT INTO Tpl(VER,Des,B,T) VALUES(@0,@1,@2,@3)", Fld(VER.Trim()), Fld(Describe), SampleTable, Now1())
        Return "True"
    End Function

    <OperationContract>
    Public Function SampleTable_LoadList(yy As String) As String
        If Who(yy) = "" Then Return "False"
        Dim r = Q("SELECT ID||','||VER||','||Des||','||T FROM Tpl ORDER BY ID")
        Return If(r.Count = 0, "None", Jn(r, "`"))
    End Function

    <OperationContract>
    Public Function SampleTable_DownLoad(ver As String, yy As String) As Byte()
        Dim r = If(Who(yy) = "", New List(Of Object()), Q("SELECT B FROM Tpl WHERE VER=@0", ver))
        Return If(r.Count = 0, New Byte() {}, CType(r(0)(0), Byte()))
    End Function

    <OperationContract>
    Public Function SampleTable_Delete(ID As String, yy As String) As String
        If Who(yy) = "" Then Return "False"
        X("DELETE FROM Tpl WHERE ID=@0", Ni(ID))
        Return "True"
    End Function
#End Region

#Region "Operation log"
    <OperationContract>
    Public Function Record_Log(Str As String, YY As String) As String
        Dim w = Who(YY)
        If w = "" Then Return "False"
        Dim p = Nz(Str).Split(New Char() {","c}, 5).Concat({"", "", "", "", ""}).Take(5).Select(Function(k) k.Replace("`", "")).ToArray()
        X("INSERT INTO Log(T,Y,M,U,Op,Dev,Pub,Priv,D) VALUES(@0,@1,@2,@3,@4,@5,@6,@7,@8)", Now1(), Now.Year, Now.Month, If(w = "*", "", UserName(w)), Fld(p(3)), Fld(p(0)), Fld(p(1)), Fld(p(2)), Fld(p(4)))
        Return "True"
    End Function

    <OperationContract>
    Public Function Record_Other(YY As String) As String
        If Who(YY) = "" Then Return "False"
        Dim ys = Jn(Q("SELECT DISTINCT Y FROM Log ORDER BY Y")), ms = Jn(Q("SELECT DISTINCT M FROM Log ORDER BY M"))
        If ys = "" Then ys = Now.Year.ToString() : ms = Now.Month.ToString()
        Return ys & "`" & ms & "`" & Jn(Q("SELECT DISTINCT Op FROM Log WHERE Op<>'' ORDER BY Op")) & "`" & Jn(Q("SELECT DISTINCT U FROM Log WHERE U<>'' ORDER BY U"))
    End Function

    <OperationContract>
    Public Function Record_Pages(Y1 As String, M1 As String, Y2 As String, M2 As String, ToDO As String, UserID As String, PageSize As String, YY As String) As String
        If Who(YY) = "" Then Return "False"
        Dim n = CInt(S1("SELECT COUNT(*)" & LogWhere(Y1, M1, Y2, M2), Nz(ToDO), Nz(UserID))), s = Math.Max(1, Ni(PageSize))
        Return ((n + s - 1) \ s).ToString()
    End Function

    <OperationContract>
    Public Function Record_Load(Y1 As String, M1 As String, Y2 As String, M2 As String, ToDO As String, UserID As String, PageSize As String, PageID As String, YY As String) As Byte()
        If Who(YY) = "" Then Return Z("False")
        Dim s = Math.Max(1, Ni(PageSize))
        Dim r = Q("SELECT T||','||U||','||Op||','||Dev||','||Pub||','||Priv||','||D" & LogWhere(Y1, M1, Y2, M2) & " ORDER BY ID DESC LIMIT @2 OFFSET @3", Nz(ToDO), Nz(UserID), s, (Math.Max(1, Ni(PageID)) - 1) * s)
        Return Z(If(r.Count = 0, "None", Jn(r, "`")))
    End Function

    <OperationContract>
    Public Function Record_Clear(YY As String) As String
        If Who(YY) = "" Then Return "False"
        X("DELETE FROM Log")
        Return "True"
    End Function
#End Region

#Region "Queries"
    <OperationContract>
    Public Function Get_CTCX(DW As String, mBiao As String, mYear As String, mMonth As String, RowCol As String, child As Boolean, CurentDataTable As String, CurentDepartmentTable As String, YY As String) As Byte()
        Dim a = Arch(CurentDataTable), au = Arch(CurentDepartmentTable)
        If Who(YY) = "" OrElse a < 0 OrElse au < 0 Then Return Z("False")
        Dim yi = Ni(mYear), mi = Ni(mMonth), us = Tree(au, yi, mi, DW, child)
        Dim cs = Nz(RowCol).Replace("$", "").Split(","c).Where(Function(k) k.Trim() <> "").ToArray()
        If us Is Nothing Then Return Z("None`当前单位在该期间的单位名录中不存在")
        If cs.Length = 0 Then Return Z("None`没有选择单元格")
        Dim o As New List(Of String) From {"A2,单位"}
        For j = 0 To cs.Length - 1
            o.Add(Col(j + 2) & "2," & cs(j))
        Next
        For r = 0 To us.Count - 1
            o.Add("A" & (r + 3) & "," & us(r)(1))
            For j = 0 To cs.Length - 1
                Dim v = Cell(a, us(r)(0), mBiao, yi, mi, cs(j))
                If v <> "" Then o.Add(Col(j + 2) & (r + 3) & "," & v)
            Next
        Next
        Return Z(String.Join("`", o))
    End Function

    <OperationContract>
    Public Function Get_ALCX(DW As String, sBiao As String, Col1 As String, Col2 As String, Color1 As String, Color2 As String, sYear As String, sMonth As String, CurentDataTable As String, CurentDepartmentTable As String, YY As String) As Byte()
        Dim a = Arch(CurentDataTable), au = Arch(CurentDepartmentTable)
        If Who(YY) = "" OrElse a < 0 OrElse au < 0 Then Return Z("False")
        Dim yi = Ni(sYear), mi = Ni(sMonth), us = Tree(au, yi, mi, DW, False)
        If us Is Nothing Then Return Z("None`当前单位在该期间的单位名录中不存在")
        If Ni(Col2) < 1 Then Return Z("None`没有选择数据列")
        Dim o As New List(Of String)
        For k = 0 To us.Count - 1
            o.Add(Col(k + 2) & "1," & us(k)(1))
            For Each r In Q("SELECT R,V FROM Data WHERE A=@0 AND DW=@1 AND S=@2 AND Y=@3 AND M=@4 AND C=@5 AND R>1 ORDER BY R", a, us(k)(0), sBiao, yi, mi, Ni(Col2))
                o.Add(Col(k + 2) & r(0) & "," & Fld(CStr(r(1))))
            Next
        Next
        Return Z(String.Join("`", o))
    End Function

    <OperationContract>
    Public Function SingleDataWithMultipleUnits(Department As String, Report As String, Cell As String, Period As String, CurentDataTable As String, CurentDepartmentTable As String, Y As String, M As String, YY As String) As Byte()
        Dim au = Arch(CurentDepartmentTable)
        If Who(YY) = "" OrElse au < 0 OrElse Arch(CurentDataTable) < 0 Then Return Z("False")
        Dim us = Tree(au, Ni(Y), Ni(M), Department, True), ps = Periods(Period), c = Nz(Cell).Replace("$", "")
        If us Is Nothing Then Return Z("None`当前单位在该期间的单位名录中不存在")
        If ps.Count = 0 Then Return Z("None`没有选择存档期间")
        Dim o As New List(Of String) From {"A1," & Fld(Report) & "!" & c, "A2,单位"}
        For j = 0 To ps.Count - 1
            o.Add(Col(j + 2) & "2," & ps(j)(0) & "年" & ps(j)(1) & "月")
        Next
        For r = 0 To us.Count - 1
            o.Add("A" & (r + 3) & "," & us(r)(1))
            For j = 0 To ps.Count - 1
                Dim v = Store.Cell(1, us(r)(0), Report, ps(j)(0), ps(j)(1), c)
                If v <> "" Then o.Add(Col(j + 2) & (r + 3) & "," & v)
            Next
        Next
        Return Z(String.Join("`", o))
    End Function

    <OperationContract>
    Public Function MultipleDataWithSingleUnits(Department As String, Report As String, Cell As String, Period As String, CurentDataTable As String, CurentDepartmentTable As String, Y As String, M As String, YY As String) As Byte()
        Dim au = Arch(CurentDepartmentTable)
        If Who(YY) = "" OrElse au < 0 OrElse Arch(CurentDataTable) < 0 Then Return Z("False")
        Dim cs = Regex.Matches(Nz(Cell), "R(\d+)C(\d+)").Select(Function(k) Col(CInt(k.Groups(2).Value)) & k.Groups(1).Value).ToList(), ps = Periods(Period)
        If cs.Count = 0 Then Return Z("None`没有选择单元格")
        If ps.Count = 0 Then Return Z("None`没有选择存档期间")
        Dim nm = GetDWName(Department, Y, M, CurentDepartmentTable, YY).Split(","c)(0)
        Dim o As New List(Of String) From {"A1," & If(nm = "", Fld(Department), nm)}
        For j = 0 To cs.Count - 1
            o.Add(Col(j + 2) & "1," & cs(j))
        Next
        For r = 0 To ps.Count - 1
            o.Add("A" & (r + 2) & "," & ps(r)(0) & "-" & ps(r)(1).ToString("00") & "-01")
            For j = 0 To cs.Count - 1
                Dim v = Store.Cell(1, Department, Report, ps(r)(0), ps(r)(1), cs(j))
                If v <> "" Then o.Add(Col(j + 2) & (r + 2) & "," & v)
            Next
        Next
        Return Z(String.Join("`", o))
    End Function
#End Region
End Class
