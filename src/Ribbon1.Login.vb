' Ribbon click handlers for an Excel reporting add-in. They cover login, reopening the report
' template, choosing a unit, marking and locking sheets, adding sheets and leaving Excel. Login
' runs through Button68: LoginEmpower checks this machine's licence with GetWebData, using the
' host name, the first IPv4 address and the per-host GUID from V_Windows. FLogin then runs, after
' which the handler loads the period, unit, permissions and preferences, gets the template and
' fills Gallery1. The other handlers rely on shared fields set during login, such as mDate, mDW,
' mDWName, sysAccoutDate, CurBook, KG and UserProperty, so login has to run first.
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.VisualBasic.FileIO
Imports System.Text
Imports System.Security.Cryptography
Imports System.Diagnostics
Imports System.Net
Imports System.Net.Sockets
Imports System.Text.RegularExpressions
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Ribbon1
    Inherits RibbonBase

    Private Sub Button62_Click(ByVal sender As System.Object, ByVal e As RibbonControlEventArgs) Handles Button62.Click
        ' The button's own label is used as the function name for the permission check; sender is
        ' Object, so .label is late-bound.
        If CheckUserPower_GN(sender.label) = False Then
            Exit Sub
        End If
        If IsCurBook() = False Then
            Exit Sub
        End If
        ' The handler resets to the own-level tables, the login account date and OldDW, so the
        ' template reopens on the logged-in unit and period.
        CurentDatabaseQuestDataTable = "本级报表"
        CurentDatabaseQuestDepartmentTable = "[rDepartment]"
        mDate = sysAccoutDate
        mDW = OldDW
        ' Only the text before the first comma is kept, so a result of "A,B" gives "A".
        mDWName = GetDWName(mDW).Split(",")(0)
        ' The path is held locally and written back after Open, so CurBook ends up pointing at the
        ' reopened file.
        Dim mCurBook As String = CurBook
        Try
            If Globals.ThisAddIn.Application.Workbooks.Count > 0 Then
                ' Setting Saved first means Close(False) discards edits without prompting. Any
                ' error is ignored and CurBook is still opened.
                Globals.ThisAddIn.Application.ActiveWorkbook.Saved = True
                Globals.ThisAddIn.Application.ActiveWorkbook.Close(False)
            End If
        Catch ex As Exception

        End Try
        Globals.ThisAddIn.Application.Workbooks.Open(mCurBook)
        CurBook = mCurBook
        ' The version comes from the workbook name BB; if the template lacks that name, this line
        ' throws.
        CurrentSampleTableVersion = Globals.ThisAddIn.Application.ActiveWorkbook.Names.Item("BB").RefersToRange.Value2
        UpdatePanelInformation()
        Globals.ThisAddIn.Application.EnableEvents = True

        Globals.ThisAddIn.Application.CellDragAndDrop = False
        ' ClearAllTableA runs only when ClearAllTableB throws.
        Try
            ClearAllTableB()
        Catch ex As Exception
            ClearAllTableA()
        End Try
        ' QJ gets the year and two-digit month and BBQJ also gets the day. These writes are
        ' unguarded, so a missing name stops the handler, unlike XYDM below.
        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets("基础信息").
                            Range("QJ").Value = mDate.ToString("yyyy年MM月")
        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets("基础信息").
                            Range("BBQJ").Value = mDate.ToString("yyyy年MM月dd日")

        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets("基础信息").
                                Range("DW").Value = mDWName
        ' The XYDM write is wrapped so that templates without that name still finish the setup.
        Try
            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets("基础信息").
                               Range("XYDM").Value = mDW
        Catch ex As Exception

        End Try


        UpdatePanelInformation()

        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.Ribbons.Ribbon1.Button62.Visible = False
        Globals.Ribbons.Ribbon1.Button23.Visible = True
        Globals.Ribbons.Ribbon1.Button17.Enabled = True
        Globals.Ribbons.Ribbon1.Button18.Enabled = True
        ' mDate was set to sysAccoutDate above, so here Button29 depends only on the unit name
        ' containing 合并报表.
        If (mDWName.IndexOf("合并报表") >= 0) And sysAccoutDate = mDate Then
            Globals.Ribbons.Ribbon1.Button29.Enabled = True
        Else
            Globals.Ribbons.Ribbon1.Button29.Enabled = False
        End If

        Globals.Ribbons.Ribbon1.Button60.Enabled = True
        Globals.Ribbons.Ribbon1.Button4.Enabled = True
        Globals.Ribbons.Ribbon1.Button1.Enabled = True
        Globals.Ribbons.Ribbon1.Button2.Enabled = True
        Globals.Ribbons.Ribbon1.Button22.Enabled = True
        Globals.Ribbons.Ribbon1.Button25.Enabled = True
        Globals.Ribbons.Ribbon1.Button5.Enabled = True
        Globals.Ribbons.Ribbon1.Button56.Enabled = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Button63_Click(ByVal sender As System.Object, ByVal e As RibbonControlEventArgs) Handles Button63.Click
        If CheckUserPower_GN(sender.label) = False Then
            Exit Sub
        End If
        If IsCurBook() = False Then
            Exit Sub
        End If

        ' After OK, LoadSheetAll receives year and month as unpadded strings, so month 3 is passed
        ' as "3".
        Dim frm As New SelectDW
        If frm.ShowDialog = DialogResult.OK Then
            LoadSheetAll(mDW, Year(mDate).ToString, Month(mDate).ToString)
            UpdatePanelInformation()
            Record("选择单位", mDWName)
        End If
        frm.Dispose()
    End Sub

    Private Sub ToggleButton2_Click(ByVal sender As System.Object, ByVal e As RibbonControlEventArgs) Handles ToggleButton2.Click
        If CheckUserPower_GN("定义报表相关操作") = False Then
            Exit Sub
        End If
        If IsCurBook() = False Then
            Exit Sub
        End If
        ' When the structure or windows are protected, the toggle's Checked state is flipped back
        ' so the ribbon matches the unchanged sheet.
        If Globals.ThisAddIn.Application.ActiveWorkbook.ProtectStructure Or Globals.ThisAddIn.Application.ActiveWorkbook.ProtectWindows Then
            MsgBox("工作薄保护中，不能操作！")
            sender.checked = Not (sender.checked)
            Exit Sub
        End If
        Dim mWorksheet As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveSheet
        ' The tab colour toggles between 5296274 and no colour. Button68 checks the same value to
        ' pick a gallery icon for marked sheets.
        If mWorksheet.Tab.Color = 5296274 Then
            mWorksheet.Tab.Color = False
        Else
            mWorksheet.Tab.Color = 5296274
        End If
    End Sub

    Private Sub Button66_Click(ByVal sender As System.Object, ByVal e As RibbonControlEventArgs) Handles Button66.Click
        If IsCurBook() = False Then
            Exit Sub
        End If
        If CheckUserPower_GN("定义报表相关操作") = False Then
            Exit Sub
        End If
        ' The formula =bb is written into the range at mSelectionAddress only when MDingYiBaoBiao
        ' returns True.
        If MDingYiBaoBiao() = True Then
            Dim myWorksheet As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet
            myWorksheet.Range(mSelectionAddress).Formula = "=bb"
        Else
            MsgBox("当前报表是受保护状态，不能定义样式")
        End If
    End Sub

    Private Sub ToggleButton3_Click(ByVal sender As System.Object, ByVal e As RibbonControlEventArgs) Handles ToggleButton3.Click
        If CheckUserPower_GN("定义报表相关操作") = False Then
            Exit Sub
        End If
        ' Checked has already changed when Click fires, so it holds the requested state; on cancel
        ' it is flipped back.
        Dim frm As New VPass
        If frm.ShowDialog = DialogResult.OK Then
            If Globals.Ribbons.Ribbon1.ToggleButton3.Checked = True Then
                Globals.ThisAddIn.Application.ActiveWorkbook.Protect("WORKBOOK_PASSWORD", True, True)
                Record("加锁工作薄")
            Else
                Globals.ThisAddIn.Application.ActiveWorkbook.Unprotect("WORKBOOK_PASSWORD")
                Record("解锁工作薄")
            End If
            CreatTableButtonState(Globals.ThisAddIn.Application.ActiveSheet)
        Else
            Globals.Ribbons.Ribbon1.ToggleButton3.Checked = Not Globals.Ribbons.Ribbon1.ToggleButton3.Checked
        End If
    End Sub

    Private Sub Button67_Click(ByVal sender As System.Object, ByVal e As RibbonControlEventArgs) Handles Button67.Click

        With Globals.ThisAddIn.Application.ActiveWorkbook
            ' One sheet is added right after the active sheet, with no permission or workbook
            ' check.
            .Sheets.Add([After]:=Globals.ThisAddIn.Application.ActiveSheet, Count:=1)

        End With
    End Sub

    ''' <summary>
    ''' 登录验证
    ''' </summary>
    ''' <returns></returns>
    Private Function LoginEmpower() As Boolean
        Dim result As Boolean = False

        hostName = Dns.GetHostName()
        Dim myIP As IPHostEntry = Dns.GetHostEntry(hostName)
        ' LocalIP takes the first IPv4 address; if there is none, it keeps whatever value it had
        ' before.
        For Each i As IPAddress In myIP.AddressList
            '检查ip地址     
            If i.AddressFamily = Sockets.AddressFamily.InterNetwork Then
                LocalIP = i.ToString
                Exit For
            End If
        Next

        ' The same ciphertext serves as the credential for both the licence call and the PublicIP
        ' lookup. Only the exact string "True" counts as success.
        Dim ss As String = Cls_RSA.RSAEncrypt(pub_key, "valvatra")
        Dim myResult As String = GetWebData.LoginEmpower(hostName, LocalIP, V_Windows(), ss)
        If myResult = "True" Then
            result = True
            IP = GetWebData.PublicIP(ss)
            Debug.Print(IP)
        Else
            result = False
        End If
        Return result
    End Function
    ''' <summary>
    ''' 检查字符串是不是IP。
    ''' </summary>
    ''' <param name="ip"></param>
    ''' <returns>true 是IP，false 不是IP</returns>
    ''' <remarks></remarks>
    Public Function IsIP(ByVal ip As String) As Boolean
        ' Each octet is 0–255 and a single leading zero passes, so "07" is accepted while "256"
        ' and "007" are rejected.
        Dim myRegex As Regex = New Regex("^((25[0-5]|2[0-4][0-9]|1?[0-9]?[0-9])[.]){3}(25[0-5]|2[0-4][0-9]|1?[0-9]?[0-9])$")

        Return myRegex.IsMatch(ip)
    End Function
    Public Function GetRegex(ByVal source As String, ByVal pattern As String) As String


        Dim myRegex As Regex = New Regex(pattern)

        ' Returns the first match's text, or an empty string when nothing matches.
        Return myRegex.Match(source).ToString
    End Function

    Public Function V_Windows() As String

        Dim MDKey As String
        ' The subkey name is derived from an MD5 of the host name, giving each host its own key.
        ' LoginEmpower sets hostName before calling this.
        MDKey = Cls_RSA.GetMd5(hostName & "ucdos", 32)
        Dim guid As String = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\Excel插件" & MDKey, "GUID", "")
        ' A fresh timestamp hash is computed on every call but stored only when no GUID exists, so
        ' later calls return the stored value.
        Dim md5 = Cls_RSA.GetMd5(Now.ToString("yyyy.MM.dd HH:mm:ss.ffff"), 32)

        If (guid = "") Then
            Dim regKey As Microsoft.Win32.RegistryKey
            regKey = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE", True)
            regKey = regKey.CreateSubKey("Excel插件" & MDKey)
            regKey.SetValue("GUID", md5)
            guid = md5
        End If
        Debug.Print(guid)
        Return guid
    End Function
    Private Sub Button68_Click(ByVal sender As System.Object, ByVal e As RibbonControlEventArgs) Handles Button68.Click
        ' Without a licence for this machine, the login form is never shown.
        If LoginEmpower() = False Then
            MsgBox("本机没有登录许可，请联系总部管理员！")
            Exit Sub
        End If
        OpenCloseState(True)
        Dim loginForm As New FLogin
        If loginForm.ShowDialog = DialogResult.OK Then
            ' After OK, the version string and user details are sent via GetWebData.LogIn. On
            ' cancel, the active workbook is closed, a blank one is added, CurBook is cleared and
            ' KG is set to False.
            SoftVer = "20240408"
            GetWebData.LogIn(userID, userName, hostName, LocalIP, SoftVer, YYYY)

        Else
            OpenCloseState(False)
            Globals.ThisAddIn.Application.ActiveWorkbook.Close()

            Globals.ThisAddIn.Application.Workbooks.Add()
            CurBook = ""
            KG = False
            Exit Sub
        End If
        ' Timestamps a1 to a11 mark each stage for the timing report printed at the end.
        Dim a1 As Date = Now
        CurentDatabaseQuestDataTable = "本级报表"
        CurentDatabaseQuestDepartmentTable = "[rDepartment]"
        ' sysAccoutDate keeps the login date so that Button62 can later return to it.
        mDate = GetRQ()
        sysAccoutDate = mDate
        mDW = GetDW()
        mDWName = GetDWName(mDW).Split(",")(0)
        UserPower = GetPower(userID)
        GetUserProperty1()

        Dim a2 As Date = Now
        ''''''''''''下载最新报表版本
        SystemSampleTableVersion = GetOption("当前报表版本")
        ' When DownLoadNewSampleTable returns False, the local template is opened and its result
        ' becomes KG; a True return sets KG directly.
        If DownLoadNewSampleTable(True) = False Then
            KG = OpenWorkbook()
        Else
            KG = True
        End If

        OpenCloseState(KG)


        Dim a4 As Date = Now
        If KG = False Then
            OpenCloseState(KG)
            Exit Sub
        End If

        ''''''报表版本稽查
        If SystemSampleTableVersion <> CurrentSampleTableVersion Then
            ' Only users holding 设置当前报表版本 may adopt the opened version as the in-use one; others
            ' just get a view-only notice.
            If CheckUserPower_GN("设置当前报表版本", False) = True Then
                If MsgBox("当前打开报表样表版本非在用版本!" & vbLf &
                      "设置当前报表版本" & CurrentSampleTableVersion & "为在用版本吗？", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    SetOption("当前报表版本", CurrentSampleTableVersion)
                    SystemSampleTableVersion = CurrentSampleTableVersion
                End If
            Else
                MsgBox("当前打开报表样表版本非在用版本！只可以查看当前样表版本的历史数据")

            End If
        End If
        Dim a5 As Date = Now
        Globals.ThisAddIn.Application.ScreenUpdating = False

        ' Each UserProperty slot is on when its value is "是". Slot 2 is the formula bar, 3 is
        ' headings, 1 is sheet tabs and 0 is reloading the last unit.
        Globals.ThisAddIn.Application.DisplayFormulaBar = (UserProperty(2) = "是")
        DisplayHeadings = (UserProperty(3) = "是") '显示行列号
        Globals.ThisAddIn.Application.ActiveWindow.DisplayWorkbookTabs = (UserProperty(1) = "是") '显示工作表标签

        Dim a6 As Date = Now
        Dim mWorksheet As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet
        ' DisplayHeadings applies to the window's active sheet, so each sheet is selected in turn,
        ' then the original sheet is reselected.
        For Each ps As Excel.Worksheet In Globals.ThisAddIn.Application.ActiveWorkbook.Sheets

            ps.Select()
            Globals.ThisAddIn.Application.ActiveWindow.DisplayHeadings = DisplayHeadings
        Next
        mWorksheet.Select()
        Dim a7 As Date = Now
        ''下拉菜单中加入报表名称'''
        Gallery1.Items.Clear()
        ' Only visible sheets are listed. 报表稽核 and 基础信息 get fixed icons, tabs coloured by
        ' ToggleButton2 get the signature icon, and all other sheets get FileNew.
        For Each sheet As Excel.Worksheet In Globals.ThisAddIn.Application.ActiveWorkbook.Sheets
            If sheet.Visible = Excel.XlSheetVisibility.xlSheetVisible Then
                Dim sheet_name As String = sheet.Name
                Dim new_dropdown_item As RibbonDropDownItem = Me.Factory.CreateRibbonDropDownItem
                new_dropdown_item.Label = sheet_name
                If sheet_name = "报表稽核" Then
                    new_dropdown_item.OfficeImageId = "ReviewJapaneseConsistencyChecker"
                ElseIf sheet_name = "基础信息" Then
                    new_dropdown_item.OfficeImageId = "SetStartPage"

                ElseIf sheet.Tab.Color = "5296274" Then
                    new_dropdown_item.OfficeImageId = "ControlPropertyDigitalSignatures"
                Else
                    new_dropdown_item.OfficeImageId = "FileNew"
                End If
                Gallery1.Items.Add(new_dropdown_item)
            End If
        Next
        Dim a8 As Date = Now

        ''下拉菜单中当前报表默认高亮选中报表名称
        Dim itemToSelect As RibbonDropDownItem = Me.Gallery1.Items(0)
        '使用查找方式查找
        For Each item As RibbonDropDownItem In Me.Gallery1.Items
            Dim curWorksheet As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet
            If item.Label = curWorksheet.Name Then
                itemToSelect = item
                Exit For
            End If

        Next
        Gallery1.SelectedItem = itemToSelect

        Dim a9 As Date = Now
        ''启动即打开上次关闭时的单位
        If UserProperty(0) = "是" Then
            ' The last unit is reloaded only when both the code and the name are non-empty.
            If mDW <> "" Then
                If mDWName <> "" Then
                    LoadSheetAll(mDW, Year(mDate).ToString, Month(mDate).ToString)

                End If
            End If
        End If

        UpdatePanelInformation()
        Dim a10 As Date = Now
        Button62.Visible = False
        ''设置菜单可用程度
        Dim myWorkbook As Excel.Workbook = Globals.ThisAddIn.Application.ActiveWorkbook
        ' The workbook is marked saved before GX. The cell writes below can mark it changed again.
        myWorkbook.Saved = True
        GX()
        Dim a11 As Date = Now
        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets("基础信息").
                             Range("QJ").Value = mDate.ToString("yyyy年MM月")
        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets("基础信息").
                            Range("BBQJ").Value = mDate.ToString("yyyy年MM月dd日")

        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets("基础信息").
                                Range("DW").Value = mDWName
        Try
            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets("基础信息").
                               Range("XYDM").Value = mDW
        Catch ex As Exception

        End Try
        Globals.ThisAddIn.Application.ScreenUpdating = True

        myWorkbook.Application.CellDragAndDrop = False

        ' Button50 is shown only for user ID "000".
        If userID = "000" Then
            Button50.Visible = True
        Else
            Button50.Visible = False
        End If
        Button56.Visible = CheckUserPower_GN("设置当前报表版本", False)
        Record("登录系统")
        Dim sb As New System.Text.StringBuilder
        ' Each line pairs a label with the interval between adjacent timestamps; the last line is
        ' the total from a1 to a11.
        sb.Append("              获取权限及个性化设置：" & (a2 - a1).ToString & vbLf)
        sb.Append("                    下载并打开报表：" & (a4 - a2).ToString & vbLf)
        sb.Append("                      当前报表版本：" & (a5 - a4).ToString & vbLf)
        sb.Append("            获取默认单位和当前日期：" & (a6 - a5).ToString & vbLf)
        sb.Append("                  报是否显示行列头：" & (a7 - a6).ToString & vbLf)
        sb.Append("          动态增加所有有报表到菜单：" & (a8 - a7).ToString & vbLf)
        sb.Append("            确定菜单报表中的选中项：" & (a9 - a8).ToString & vbLf)
        sb.Append("进入系统自动调入上次编辑单位的报表：" & (a10 - a9).ToString & vbLf)
        sb.Append("                    启动后检查更新：" & (a11 - a10).ToString & vbLf)
        sb.Append("                      登录后总用时：" & (a11 - a1).ToString & vbLf)
        Debug.Print(sb.ToString)
    End Sub

    Private Sub Button69_Click(ByVal sender As System.Object, ByVal e As RibbonControlEventArgs) Handles Button69.Click
        ' With more than one workbook open, only the active one closes; otherwise Excel itself
        ' quits.
        If Globals.ThisAddIn.Application.Workbooks.Count > 1 Then
            Globals.ThisAddIn.Application.ActiveWorkbook.Close()

        Else
            Globals.ThisAddIn.Application.Quit()
        End If
    End Sub

End Class
