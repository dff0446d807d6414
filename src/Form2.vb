''' <summary>
''' Shows the archived periods returned by a web call as a two-level tree, with year nodes holding
''' month children, and lets the user delete a period or load it into the workbook. Selecting a
''' month leaf enables the load and delete buttons. Each reload of the tree disables both buttons
''' again. Loading points the shared query-table names at backup tables and sets the shared date and
''' unit, then updates ribbon buttons. If the load fails, the earlier tables, date and unit are put
''' back and the dialog stays open.
''' </summary>
Public Class Form2
    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadTree()
    End Sub

    Public Sub LoadTree()
        ' Js1 and Js2 bracket only the web call, so the timing printed later is fetch time alone.
        Js1 = Now
        ' The reply holds backtick-separated records, each a comma-separated year, month and
        ' version, so "Y,M,V`Y,N,V" gives one year node with two month children.
        Dim ADatas() As String = GetWebData.Get_PeriodListA(YYYY).Split("`")
        Js2 = Now
        ' When nothing is returned the tree is emptied.
        If ADatas(0) <> "None" And ADatas(0) <> "" Then
            TreeView1.Nodes.Clear()
            For Each adata As String In ADatas
                ' A record with fewer than three comma fields makes these indexes throw.
                Dim bYear As String = adata.Split(",")(0)
                Dim bMonth As String = adata.Split(",")(1)
                Dim bVersion As String = adata.Split(",")(2)
                Dim FindID As Integer
                FindID = TreeView1.Nodes.IndexOfKey(bYear)
                If FindID = -1 Then
                    TreeView1.Nodes.Add(bYear, bYear & "年")
                End If
                ' The year node is looked up again after the possible Add, so FindID is valid
                ' whether the node is new or already existed.
                FindID = TreeView1.Nodes.IndexOfKey(bYear)
                ' Month keys take the form "year.month", which the buttons and the selection
                ' handler later split on "." to get the year and month back. For a duplicate
                ' period only the first version is kept.
                Dim Findchildid As Integer = TreeView1.Nodes(FindID).Nodes.IndexOfKey(bYear & "." & bMonth)
                If Findchildid = -1 Then
                    TreeView1.Nodes(FindID).Nodes.Add(bYear & "." & bMonth, bMonth & "月 [ 报表版本:" & bVersion & " ]")
                    If bVersion <> CurrentSampleTableVersion Then
                        ' Add appends, so the node just added is the last child. It is coloured
                        ' red when its version differs from CurrentSampleTableVersion.
                        TreeView1.Nodes(FindID).Nodes(TreeView1.Nodes(FindID).Nodes.Count - 1).ForeColor = Color.Red
                    End If
                End If
            Next
            If TreeView1.Nodes.Count > 0 Then
                TreeView1.Nodes(TreeView1.Nodes.Count - 1).Expand()
            End If
            ' Clearing the tree drops the selection, so the actions stay off until a leaf is
            ' picked again.
            Button2.Enabled = False
            Button3.Enabled = False
            Debug.Print("获取存档数据目录用时：" & (Js2 - Js1).ToString)
        Else
            TreeView1.Nodes.Clear()
            Button2.Enabled = False
            Button3.Enabled = False
            ' On failure the second element, when present, carries the message to show.
            If ADatas.Length > 1 Then
                MsgBox(ADatas(1))
            End If
        End If
    End Sub


    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Each guard exits early in turn: workbook check, permission keyed on the button text,
        ' confirmation, then a VPass dialog that must return OK.
        If Not IsCurBook() Then Exit Sub
        If Not CheckUserPower_GN(sender.text, True) Then Exit Sub
        If MsgBox("删除吗？删除后不可恢复", vbYesNo) = vbYes Then
            Dim okp As New VPass()
            If okp.ShowDialog() <> DialogResult.OK Then Exit Sub
            Dim xYear As String = TreeView1.SelectedNode.Name.Split(".")(0)
            Dim xMonth As String = TreeView1.SelectedNode.Name.Split(".")(1)
            ' Only the exact reply "True" counts as success. Any other reply is shown, and the
            ' tree is left unchanged.
            Dim okResult As String = GetWebData.DeleteFiles(xYear, xMonth, YYYY)
            If okResult <> "True" Then
                MsgBox(okResult)
                Exit Sub
            End If
            Record("删除指定年月数据", TreeView1.SelectedNode.Name)
            LoadTree()
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim xYear As Integer = TreeView1.SelectedNode.Name.Split(".")(0)
        Dim xMonth As Integer = TreeView1.SelectedNode.Name.Split(".")(1)
        ' The table names are switched before GetDWList, so the unit list comes from the backup
        ' tables.
        CurentDatabaseQuestDataTable = "[TableDataBackup]"
        CurentDatabaseQuestDepartmentTable = "[rDepartmentBackup]"

        ' The current unit and date are saved so the failure branch can restore them.
        OldDW = mDW
        Dim OldDate As Date = mDate
        mDate = DateStoD(xYear, xMonth)
        Js1 = Now
        Dim compressedDWList = GetWebData.GetDWList(UserID, "", Year(mDate).ToString, Month(mDate).ToString, CurentDatabaseQuestDataTable, CurentDatabaseQuestDepartmentTable, YYYY)
        Dim DWListStr = DecompressString(compressedDWList)
        Js2 = Now
        Debug.Print("获取单位列表用时：" & (Js2 - Js1).ToString)
        ' Any occurrence of "False" in the reply is treated as an error. It is shown, and then the
        ' restore branch runs.
        If DWListStr.IndexOf("False") >= 0 Then
            MsgBox(DWListStr)
        End If
        If DWListStr <> "None" And DWListStr.IndexOf("False") < 0 Then
            Dim DWList() As String = DWListStr.Split("`")
            ' The second comma field of the first record is split on "-" into code and name:
            ' "a,01-X" gives mDW "01" and mDWName "X".
            mDW = DWList(0).Split(",")(1).Split("-")(0)  ' 一个用户只对应一个单位
            mDWName = DWList(0).Split(",")(1).Split("-")(1)  ' 一个用户只对应一个单位
            '开始改变工作表可见性
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.Ribbons.Ribbon1.Button62.Visible = True
            Globals.Ribbons.Ribbon1.Button23.Visible = False
            Globals.Ribbons.Ribbon1.Button17.Enabled = False
            Globals.Ribbons.Ribbon1.Button18.Enabled = False
            ' Button29 is enabled only when the unit name contains 合并报表 and the loaded period
            ' equals sysAccoutDate.
            If mDWName.IndexOf("合并报表") >= 0 And Date.Compare(sysAccoutDate, mDate) = 0 Then
                Globals.Ribbons.Ribbon1.Button29.Enabled = True
            Else
                Globals.Ribbons.Ribbon1.Button29.Enabled = False
            End If
            Globals.Ribbons.Ribbon1.Button60.Enabled = False
            Globals.Ribbons.Ribbon1.Button4.Enabled = False
            Globals.Ribbons.Ribbon1.Button1.Enabled = False
            Globals.Ribbons.Ribbon1.Button2.Enabled = False
            Globals.Ribbons.Ribbon1.Button22.Enabled = False
            Globals.Ribbons.Ribbon1.Button25.Enabled = False
            Globals.Ribbons.Ribbon1.Button5.Enabled = False
            Globals.Ribbons.Ribbon1.Button56.Enabled = False
            Globals.ThisAddIn.Application.ScreenUpdating = True
            UpdatePanelInformation()
            Record("调入指定年月数据", xYear & "-" & xMonth)
        Else
            ' An error or no unit list for that period: the live period, tables and unit come back
            ' and the dialog stays open.
            CurentDatabaseQuestDataTable = "本级报表"
            CurentDatabaseQuestDepartmentTable = "[rDepartment]"
            mDate = OldDate
            mDW = OldDW
            ' The unit name is the first comma field of GetDWName's reply.
            mDWName = GetDWName(mDW).Split(",")(0)
            Exit Sub
        End If
        ' The dialog closes with OK only when a unit list came back.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub TreeView1_AfterSelect_1(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        ' Only childless month leaves enable the actions. Year nodes always have at least one
        ' child.
        If TreeView1.SelectedNode.Nodes.Count = 0 Then
            Button2.Enabled = True
            Button3.Enabled = True
            Button2.Text = "调入" & TreeView1.SelectedNode.Name.Split(".")(0) & "年" & TreeView1.SelectedNode.Name.Split(".")(1) & "月数据"
        Else
            Button2.Enabled = False
            Button3.Enabled = False
            Button2.Text = "调入数据"
        End If
    End Sub
End Class
