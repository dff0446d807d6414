''' <summary>
''' Session state of the report system, thin wrappers around the web service, permission and
''' state checks, and small format helpers. The workbook data half is in Module1.WorkbookData.vb.
''' </summary>
Partial Module Module1
    ''' <summary>Current report period (the last day of its month, as the service's GetRQ).</summary>
    Public mDate As Date
    ''' <summary>Code and name of the current unit.</summary>
    Public mDW As String = ""
    Public mDWName As String = ""
    ''' <summary>Credential token: RSA of "UserID,password", the YY of every web call.</summary>
    Public YYYY As String = ""
    Public GetWebData As New cn.vallaren.rs.WebService
    ''' <summary>Timestamps for the debug timing output only.</summary>
    Public Js1 As Date
    Public Js2 As Date
    Public Js3 As Date
    ''' <summary>Last selection on the active sheet, kept by ThisAddIn's SheetSelectionChange.</summary>
    Public mSelectionAddress As String = ""
    Public mSelection As Microsoft.Office.Interop.Excel.Range
    ''' <summary>Version (name BB) of the open template, and the version in use system-wide.</summary>
    Public CurrentSampleTableVersion As String = ""
    Public SystemSampleTableVersion As String = ""
    ''' <summary>True once the system is open with a report workbook.</summary>
    Public KG As Boolean
    ''' <summary>"本级报表"/"[rDepartment]" for the live period, "[TableDataBackup]"/"[rDepartmentBackup]" for an archive.</summary>
    Public CurentDatabaseQuestDataTable As String = "本级报表"
    Public CurentDatabaseQuestDepartmentTable As String = "[rDepartment]"
    ''' <summary>Per-user options, 8 items "是"/"否"; see GetUserProperty1.</summary>
    Public UserProperty() As String
    ''' <summary>GetPower reply: (0) function codes, (1) sheets, (2) "code-name" catalogue, (3) edit units, (4) return units.</summary>
    Public UserPower() As String
    ''' <summary>Comma-joined sheet names chosen in SheetSelect.</summary>
    Public sSheetSelect As String = ""
    Public Const pub_key As String = "PFJTQUtleVZhbHVlPjxNb2R1bHVzPnprcW1ZTkhQTEd4NXdqSWRLbktGQ250dnU3ZHJ0NXp3dEEzMGt3R3NJVEhkR1JuN0p2QlVBQVlBZ0hsbVpMeVBNM2I1MHpuWFpNVDlJOWJlUHVGS0RZQ0VBVWwvUm4yZVhmMEVQRldnSWtwQVNVQ0NlNXh3cnA1dlBsRnhpOEFoNkZ2TlpTQS9aN2FYTURqRExRWlY1dVR1NUxXUHEzL2RoS3ppM0VRdTBqYz08L01vZHVsdXM+PEV4cG9uZW50PkFRQUI8L0V4cG9uZW50PjwvUlNBS2V5VmFsdWU+"
    Public SoftVer As String = ""
    ''' <summary>Machine name, public IP (as the server sees it) and first IPv4 address; sent with Record.</summary>
    Public hostName As String = ""
    Public LocalIP As String = ""
    Public IP As String = ""
    ''' <summary>The logged-in user, set by FLogin.</summary>
    Public UserID As String = ""
    Public UserName As String = ""
    ''' <summary>Full path of the open report workbook; IsCurBook compares ActiveWorkbook.FullName with it.</summary>
    Public CurBook As String = ""
    ''' <summary>The live unit, kept while an archived period is loaded.</summary>
    Public OldDW As String = ""
    ''' <summary>The system's current report date (GetRQ at login).</summary>
    Public sysAccoutDate As Date
    ''' <summary>Periods chosen in SelectPeriod, e.g. "2024.3,2024.6".</summary>
    Public mSelectPeriod As String = ""
    Public DisplayHeadings As Boolean
    ''' <summary>Unit and user chosen in EmpowerDepartmentUser for a machine licence.</summary>
    Public emDepartment As String = ""
    Public emUserName As String = ""

#Region "Web wrappers"
    ''' <summary>The system report date as "yyyy-MM-dd".</summary>
    Public Function GetRQ() As String
        Return GetWebData.GetRQ(YYYY)
    End Function

    ''' <summary>The unit the user chose last (SetDepartment), or "".</summary>
    Public Function GetDW() As String
        Return GetWebData.GetDW(UserID, "DW", YYYY)
    End Function

    Public Sub SetDepartment(dw As String)
        GetWebData.SetDW(UserID, "DW", dw, YYYY)
    End Sub

    ''' <summary>"name,field1,kind" of the unit in the current period and unit table.</summary>
    Public Function GetDWName(dw As String) As String
        Return GetWebData.GetDWName(dw, Year(mDate).ToString, Month(mDate).ToString, CurentDatabaseQuestDepartmentTable, YYYY)
    End Function

    Public Function GetPower(userID As String) As String()
        Return DecompressString(GetWebData.GetPower(userID, YYYY)).Split("`"c)
    End Function

    ''' <summary>
    ''' Fills UserProperty: (0) reload the last unit, (1) sheet tabs, (2) formula bar, (3) headings,
    ''' (4) no "保存完毕" message, (7) drill-down includes subordinate units. A short reply gives
    ''' the defaults.
    ''' </summary>
    Public Sub GetUserProperty1()
        UserProperty = GetWebData.GetUserProperty(UserID, "UserProperty", YYYY).Split(","c)
        If UserProperty.Length < 8 Then UserProperty = "否,是,是,是,否,否,否,否".Split(","c)
    End Sub

    Public Function GetOption(key As String) As String
        Return GetWebData.GetOption(key, YYYY)
    End Function

    Public Sub SetOption(key As String, value As String)
        GetWebData.SetOption(key, value, YYYY)
    End Sub

    ''' <summary>
    ''' Writes a log entry "host,publicIP,localIP,action,detail"; the server takes the user from
    ''' YYYY. A failed write never stops the caller.
    ''' </summary>
    Public Sub Record(action As String, Optional detail As String = "")
        Try
            GetWebData.Record_Log(hostName & "," & IP & "," & LocalIP & "," & action & "," & detail, YYYY)
        Catch ex As Exception
            Debug.Print("Record: " & ex.Message)
        End Try
    End Sub
#End Region

#Region "Checks"
    ''' <summary>
    ''' True when the user holds the function named gnName: its code, looked up in the
    ''' "code-name" catalogue UserPower(2), is in UserPower(0).
    ''' </summary>
    Public Function CheckUserPower_GN(gnName As String, Optional showMsg As Boolean = True) As Boolean
        For Each item As String In UserPower(2).Split(","c)
            Dim p As Integer = item.IndexOf("-")
            If p > 0 AndAlso item.Substring(p + 1) = gnName Then
                If Array.IndexOf(UserPower(0).Split(","c), item.Substring(0, p)) >= 0 Then Return True
            End If
        Next
        If showMsg Then MsgBox("没有【" & gnName & "】权限！")
        Return False
    End Function

    ''' <summary>True when the unit dw is one the user may edit (UserPower(3)).</summary>
    Public Function CheckUserPower_Department(dw As String, Optional showMsg As Boolean = True) As Boolean
        If dw <> "" AndAlso Array.IndexOf(UserPower(3).Split(","c), dw) >= 0 Then Return True
        If showMsg Then MsgBox(IIf(dw = "", "请先选择单位！", "没有单位【" & dw & "】的权限！"))
        Return False
    End Function

    ''' <summary>True when the sheet is one of the user's reports (UserPower(1)).</summary>
    Public Function CheckUserPower_BB(sheetName As String, Optional showMsg As Boolean = True) As Boolean
        If sheetName <> "" AndAlso Array.IndexOf(UserPower(1).Split(","c), sheetName) >= 0 Then Return True
        If showMsg Then MsgBox("没有报表【" & sheetName & "】的权限！")
        Return False
    End Function

    ''' <summary>True when the active workbook is the report workbook opened by the system (CurBook).</summary>
    Public Function IsCurBook() As Boolean
        Dim ok As Boolean = False
        Try
            Dim wb As Microsoft.Office.Interop.Excel.Workbook = Globals.ThisAddIn.Application.ActiveWorkbook
            ok = wb IsNot Nothing AndAlso CurBook <> "" AndAlso String.Equals(wb.FullName, CurBook, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            ok = False
        End Try
        If Not ok Then MsgBox("当前工作簿不是报表系统打开的报表，不能进行此操作！")
        Return ok
    End Function

    ''' <summary>True when the current unit's report of this period is already submitted (上报).</summary>
    Public Function IsEscalation() As Boolean
        If GetWebData.IsEscalation(mDW, Year(mDate).ToString, Month(mDate).ToString, YYYY) = "True" Then
            MsgBox("单位【" & mDWName & "】本期报表已上报，不能进行此操作！")
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' True when this period's stored data was saved with the open template version, or when no
    ''' version is stored yet.
    ''' </summary>
    Public Function CheckVerAsCurData() As Boolean
        Dim v As String = GetWebData.GetCurDataVer(Year(mDate).ToString, Month(mDate).ToString, YYYY)
        If v = "" Or v = CurrentSampleTableVersion Then Return True
        MsgBox("本期数据的报表版本" & v & "与打开样表版本" & CurrentSampleTableVersion & "不一致，不能进行此操作")
        Return False
    End Function
#End Region

#Region "Formats"
    ''' <summary>GZip of the UTF-8 text; DecompressString is the inverse.</summary>
    Public Function CompressString(s As String) As Byte()
        Dim b() As Byte = System.Text.Encoding.UTF8.GetBytes(If(s, ""))
        Using ms As New IO.MemoryStream
            Using gz As New IO.Compression.GZipStream(ms, IO.Compression.CompressionMode.Compress)
                gz.Write(b, 0, b.Length)
            End Using
            Return ms.ToArray()
        End Using
    End Function

    ''' <summary>A missing or empty reply gives "False", as a failed request does.</summary>
    Public Function DecompressString(b As Byte()) As String
        If b Is Nothing OrElse b.Length = 0 Then Return "False"
        Using gz As New IO.Compression.GZipStream(New IO.MemoryStream(b), IO.Compression.CompressionMode.Decompress),
              sr As New IO.StreamReader(gz, System.Text.Encoding.UTF8)
            Return sr.ReadToEnd()
        End Using
    End Function

    ''' <summary>Row and column numbers to an A1 address without "$": NtoA(2, 3) = "C2".</summary>
    Public Function NtoA(row As Integer, col As Integer) As String
        Return NtoAC(col) & row
    End Function

    ''' <summary>Column number to letters: 1 = "A", 27 = "AA".</summary>
    Public Function NtoAC(col As Integer) As String
        Dim s As String = ""
        Do While col > 0
            s = Chr(65 + (col - 1) Mod 26) & s
            col = (col - 1) \ 26
        Loop
        Return s
    End Function

    ''' <summary>True when s holds only letters, digits or Chinese characters (or nothing). The caller shows the message.</summary>
    Public Function VParams(s As String) As Boolean
        Return System.Text.RegularExpressions.Regex.IsMatch(s, "^[A-Za-z0-9\u4e00-\u9fa5]*$")
    End Function

    ''' <summary>The period date of a year and month: the last day of the month, as GetRQ.</summary>
    Public Function DateStoD(year As Integer, month As Integer) As Date
        Return New Date(year, month, Date.DaysInMonth(year, month))
    End Function

    Public Function IsPasswordStrong_Digit(P As String) As Boolean
        Return P Like "*[0-9]*"
    End Function

    Public Function IsPasswordStrong_Capital(P As String) As Boolean
        Return P Like "*[A-Z]*"
    End Function

    Public Function IsPasswordStrong_Lowercase(P As String) As Boolean
        Return P Like "*[a-z]*"
    End Function

    Public Function IsPasswordStrong_Special(P As String) As Boolean
        Return P Like "*[@#$^&?_!]*"
    End Function

    Public Function IsPasswordStrong_Length(P As String) As Boolean
        Return Len(P) >= 8
    End Function

    Public Function IsPasswordStrong_Start(P As String) As Boolean
        Return P Like "[A-Za-z]*"
    End Function

    ''' <summary>No comma: the password is comma-joined with the user ID inside the RSA text.</summary>
    Public Function IsPasswordStrong_comma(P As String) As Boolean
        Return InStr(P, ",") = 0
    End Function

    Public Function IsPasswordStrong_Space(P As String) As Boolean
        Return InStr(P, " ") = 0
    End Function
#End Region

#Region "Status bar and ribbon panel"
    ''' <summary>Shows a progress text in Excel's status bar; "" gives the bar back to Excel.</summary>
    Public Sub ShowTip(msg As String)
        Globals.ThisAddIn.Application.StatusBar = IIf(msg = "", False, msg)
    End Sub

    ''' <summary>Refreshes the ribbon's 信息 group: unit, period, user, open and in-use versions, data tables.</summary>
    Public Sub UpdatePanelInformation()
        With Globals.Ribbons.Ribbon1
            .Label3.Label = "当前单位：" & mDWName
            .Label4.Label = "报表期间：" & mDate.ToString("yyyy年MM月")
            .Label5.Label = "当前用户：" & UserName
            .Label6.Label = "打开样表版本：" & CurrentSampleTableVersion
            .Label7.Label = "在用样表版本：" & SystemSampleTableVersion
            .Label8.Label = IIf(CurentDatabaseQuestDataTable = "[TableDataBackup]", "数据来源：存档数据", "数据来源：当前数据")
        End With
    End Sub
#End Region
End Module
