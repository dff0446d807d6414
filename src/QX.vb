Imports System.Text
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
''' <summary>
''' Form for viewing and editing one user's rights. The rights cover four things: the function list,
''' the sheets of the active workbook, and the two unit trees. Rights are read through
''' GetWebData.GetPower and saved through GetWebData.SetPower. Button13 builds a separate workbook
''' of check sheets from three further GetWebData calls.
''' </summary>
Public Class QX
    ''' <summary>
    ''' Reloads the shared UserPower for UserID before closing. LoadGN builds the function list from
    ''' UserPower(2), so the next time this form opens it offers the refreshed set.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        UserPower = GetPower(UserID)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Dispose()
    End Sub
    Private Sub QX_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The user list arrives compressed as comma-separated "code-name" entries. Entries whose
        ' code is "000" are left out. Every entry needs at least one "-", otherwise AS2(1) throws
        ' and the load stops.
        Dim SD As String = DecompressString(GetWebData.Get_UserList(1, YYYY))
        Dim AS1 As String() = SD.Split(",")
        ToolStripComboBox1.Items.Clear()
        Dim AS2() As String
        For Each A As String In AS1
            AS2 = A.Split("-")
            If AS2(0) <> "000" Then
                ToolStripComboBox1.Items.Add(AS2(0) & "-" & AS2(1))
            End If
        Next
        ' Items were just cleared, so SelectedIndex is -1 here. Setting it to 0 raises
        ' SelectedIndexChanged, which runs LoadQX while the function list, sheet list and trees
        ' are still unfilled or hold earlier contents.
        If ToolStripComboBox1.Items.Count > 0 Then
            ToolStripComboBox1.SelectedIndex = 0
        End If
        ' The function list, sheet list and both trees must be filled before the rights are
        ' applied, because LoadQX only checks items and nodes that already exist.
        Call LoadGN()
        Call LoadTable()
        Call Load_Department(TreeView1, TreeView2)
        ' The index is already 0, so assigning it again raises no SelectedIndexChanged. The
        ' explicit LoadQX call is what applies the selected user's rights to the now-filled
        ' controls.
        If Not ToolStripComboBox1.Items.Count < 1 Then
            ToolStripComboBox1.SelectedIndex = 0
            Call LoadQX()
        End If
    End Sub
    ''' <summary>
    ''' Reads the selected user's stored rights and sets every check box and tree node to match. Any
    ''' unsaved edits made for the previously selected user are overwritten. The user code is the
    ''' combo text before its first "-".
    ''' </summary>
    Private Sub LoadQX()
        Dim VX As Byte() = GetWebData.GetPower(ToolStripComboBox1.Text.Split("-")(0), YYYY)
        Dim SD As String = DecompressString(VX)
        ' The decompressed text is backtick-separated. Field 0 holds function codes, field 1 holds
        ' sheet names, and fields 3 and 4 hold unit codes for TreeView1 and TreeView2. Each field
        ' is comma-separated. At least five fields are needed, or D(4) throws.
        Dim D As String() = SD.Split("`")
        Dim GN As String = D(0)
        Dim BG As String = D(1)
        Dim DW1 As String = D(3)
        Dim DW2 As String = D(4)
        If GN <> "" Then
            If CheckedListBox1.Items.Count > 0 Then
                For i As Integer = 0 To CheckedListBox1.Items.Count - 1
                    ' Function items read "code-name" and only the code is compared, by whole
                    ' element. With GN "1001,1002", item "1001-x" is checked, while an item with
                    ' code "100" is not.
                    If Array.IndexOf(GN.Split(","), CheckedListBox1.Items(i).split("-")(0)) >= 0 Then
                        CheckedListBox1.SetItemChecked(i, True)
                    Else
                        CheckedListBox1.SetItemChecked(i, False)
                    End If
                Next
            End If
        Else
            If CheckedListBox1.Items.Count > 0 Then
                For i As Integer = 0 To CheckedListBox1.Items.Count - 1
                    CheckedListBox1.SetItemChecked(i, False)
                Next
            End If
        End If
        If BG <> "" Then
            If CheckedListBox2.Items.Count > 0 Then
                For i As Integer = 0 To CheckedListBox2.Items.Count - 1
                    ' Sheet items are compared by their full name, because LoadTable adds bare
                    ' sheet names.
                    If Array.IndexOf(BG.Split(","), CheckedListBox2.Items(i)) >= 0 Then
                        CheckedListBox2.SetItemChecked(i, True)
                    Else
                        CheckedListBox2.SetItemChecked(i, False)
                    End If
                Next
            End If
        Else
            If CheckedListBox2.Items.Count > 0 Then
                For i As Integer = 0 To CheckedListBox2.Items.Count - 1
                    CheckedListBox2.SetItemChecked(i, False)
                Next
            End If
        End If
        ' An empty unit field clears every node in the tree (mode 2), instead of leaving the
        ' previous user's checks in place.
        If DW1 <> "" Then
            Call AllNodeCheckSet(TreeView1.Nodes, DW1.Split(","))
        Else
            Call AllNode(TreeView1.Nodes, 2)
        End If
        If DW2 <> "" Then
            Call AllNodeCheckSet(TreeView2.Nodes, DW2.Split(","))
        Else
            Call AllNode(TreeView2.Nodes, 2)
        End If
    End Sub
    ''' <summary>
    ''' Offers exactly the entries in UserPower(2), so a function not listed there cannot be checked
    ''' or saved from this form. An empty UserPower(2) still adds one blank item, because splitting
    ''' an empty string yields one empty element.
    ''' </summary>
    Private Sub LoadGN()
        Dim AS1 As String() = UserPower(2).Split(",")
        CheckedListBox1.Items.Clear()
        For Each gn As String In AS1
            CheckedListBox1.Items.Add(gn)
        Next
    End Sub
    Private Sub LoadTable()
        CheckedListBox2.Items.Clear()
        ' Needs an open active workbook. When ActiveWorkbook is Nothing, enumerating its Sheets
        ' throws.
        For Each Sheet As Microsoft.Office.Interop.Excel.Worksheet In Globals.ThisAddIn.Application.ActiveWorkbook.Sheets
            CheckedListBox2.Items.Add(Sheet.Name)
        Next
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Checks every function item.
        For i As Integer = 0 To CheckedListBox1.Items.Count - 1
            CheckedListBox1.SetItemChecked(i, True)
        Next
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Clears every function item.
        For i As Integer = 0 To CheckedListBox1.Items.Count - 1
            CheckedListBox1.SetItemChecked(i, False)
        Next
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Inverts each function item's check state.
        For i As Integer = 0 To CheckedListBox1.Items.Count - 1
            CheckedListBox1.SetItemChecked(i, CheckedListBox1.GetItemChecked(i) = False)
        Next
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Inverts each sheet item's check state.
        For i As Integer = 0 To CheckedListBox2.Items.Count - 1
            CheckedListBox2.SetItemChecked(i, CheckedListBox2.GetItemChecked(i) = False)
        Next
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' Clears every sheet item.
        For i As Integer = 0 To CheckedListBox2.Items.Count - 1
            CheckedListBox2.SetItemChecked(i, False)
        Next
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ' Checks every sheet item.
        For i As Integer = 0 To CheckedListBox2.Items.Count - 1
            CheckedListBox2.SetItemChecked(i, True)
        Next
    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        ' Gathers all four parts of the rights from the current check states. The two unit parts
        ' arrive as ready-made INSERT statements, or as empty strings when nothing is checked in
        ' that tree.
        Dim GN As String = GetChecklistBoX1()
        Dim BG As String = GetChecklistBoX2()
        Dim DW1 As String = GetUnitPowerSql()
        Dim DW2 As String = GetUnitBackPowerSql()
        Dim VX As String = GetWebData.SetPower(ToolStripComboBox1.Text.Split("-")(0), GN, BG, DW1, DW2, YYYY)
        Dim AS1 As String() = VX.Split("`")
        ' SetPower returns the literal "True" on success. Any other reply is shown to the user as
        ' the error text, and nothing is logged.
        If VX <> "True" Then MsgBox(VX) : Exit Sub
        ' The name shown and logged is the combo text between the first and second "-".
        MsgBox("用户" & ToolStripComboBox1.Text.Split("-")(1) & "权限保存完毕！")
        Call Record("修改用户权限", ToolStripComboBox1.Text.Split("-")(1))
    End Sub
    ''' <summary>
    ''' Joins the codes of the checked function items with commas. For checked "1001-A" and "2002-B"
    ''' the result is "1001,2002". With nothing checked it returns an empty string, because the
    ''' trailing-comma removal only runs on a non-empty builder.
    ''' </summary>
    Private Function GetChecklistBoX1() As String
        Dim SR As New System.Text.StringBuilder
        For i As Integer = 0 To CheckedListBox1.CheckedItems.Count - 1
            SR.Append(CheckedListBox1.CheckedItems(i).split("-")(0) & ",")
        Next
        If SR.Length > 0 Then
            SR.Remove(SR.Length - 1, 1)
        End If
        Return SR.ToString
    End Function
    ''' <summary>
    ''' Joins the full names of the checked sheets with commas, trimming the final comma the same
    ''' way GetChecklistBoX1 does.
    ''' </summary>
    Private Function GetChecklistBoX2() As String
        Dim SR As New System.Text.StringBuilder
        For i As Integer = 0 To CheckedListBox2.CheckedItems.Count - 1
            SR.Append(CheckedListBox2.CheckedItems(i) & ",")
        Next
        If SR.Length > 0 Then
            SR.Remove(SR.Length - 1, 1)
        End If
        Return SR.ToString
    End Function
    ''' <summary>
    ''' 得到单位选中的项转换为字符串
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetUnitPowerSql() As String
        ' AllNodeCheckGet returns tuples that each end in a comma. That final comma is cut before
        ' the INSERT prefix is added. For user "U01-Name" with "A1-X" and "B2-Y" checked, the
        ' result is "INSERT INTO [UserQX_Department] ([UserID],[DW]) VALUES
        ' ('U01','A1'),('U01','B2')".
        Dim SR As New System.Text.StringBuilder
        SR.Append(AllNodeCheckGet(TreeView1.Nodes))
        If SR.Length > 0 Then
            SR.Remove(SR.Length - 1, 1)
            SR.Insert(0, "INSERT INTO [UserQX_Department] ([UserID],[DW]) VALUES ")
        End If
        Return SR.ToString
    End Function
    ''' <summary>
    ''' 得到单位退回选中的项转换为字符串
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetUnitBackPowerSql() As String
        ' Same construction as GetUnitPowerSql, but over TreeView2 and into
        ' [UserQX_Department_back].
        Dim SR As New System.Text.StringBuilder
        SR.Append(AllNodeCheckGet(TreeView2.Nodes))
        If SR.Length > 0 Then
            SR.Remove(SR.Length - 1, 1)
            SR.Insert(0, "INSERT INTO [UserQX_Department_back] ([UserID],[DW]) VALUES ")
        End If
        Return SR.ToString
    End Function
    ''' <summary>
    ''' Walks the tree depth-first, visiting each parent before its children. It emits one
    ''' "('user','unit')," tuple per checked node. A checked parent and its children are emitted
    ''' independently, so checking a parent does not stand for its subtree.
    ''' </summary>
    Private Function AllNodeCheckGet(ByVal Nodes As TreeNodeCollection) As String
        Dim SR As New System.Text.StringBuilder
        For Each node As TreeNode In Nodes
            ' Single quotes are doubled so that codes stay inside their SQL string literals. Both
            ' the user code and the unit code are taken as the text before the first "-".
            If node.Checked Then SR.Append("('" & ToolStripComboBox1.Text.Split("-")(0).Replace("'", "''") & "','" & node.Text.Split("-")(0).Replace("'", "''") & "'),")
            If node.Nodes.Count > 0 Then SR.Append(AllNodeCheckGet(node.Nodes))
        Next
        Return SR.ToString
    End Function
    ''' <summary>
    ''' Recursively sets each node's check state to whether its code, the text before the first "-",
    ''' is an element of D. Nodes not listed are unchecked. The returned empty string is not used by
    ''' any caller here.
    ''' </summary>
    Private Function AllNodeCheckSet(ByVal Nodes As TreeNodeCollection, ByVal D() As String) As String
        For Each node As TreeNode In Nodes
            If Array.IndexOf(D, node.Text.Split("-")(0)) >= 0 Then
                node.Checked = True
            Else
                node.Checked = False
            End If
            If node.Nodes.Count > 0 Then Call AllNodeCheckSet(node.Nodes, D)
        Next
        Return ""
    End Function
    Private Sub ToolStripComboBox1_Click(sender As Object, e As EventArgs) Handles ToolStripComboBox1.Click

    End Sub

    Private Sub ToolStripComboBox1_DropDownStyleChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox1.DropDownStyleChanged

    End Sub

    ''' <summary>
    ''' Changing the selected user reloads that user's rights into every control.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        Call LoadQX()
    End Sub
    ''' <summary>
    ''' YN selects the operation: 1 checks, 2 clears, 3 inverts each node's state. Any other value
    ''' changes nothing but still recurses through the whole tree.
    ''' </summary>
    Private Sub AllNode(ByVal Nodes As TreeNodeCollection, ByVal YN As Integer)
        For Each node As TreeNode In Nodes
            If YN = 1 Then
                node.Checked = True
            ElseIf YN = 2 Then
                node.Checked = False
            ElseIf YN = 3 Then
                node.Checked = Not node.Checked
            End If
            If node.Nodes.Count > 0 Then
                AllNode(node.Nodes, YN)
            End If
        Next
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        ' Checks every unit in TreeView1.
        Call AllNode(TreeView1.Nodes, 1)
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        ' Clears every unit in TreeView1.
        Call AllNode(TreeView1.Nodes, 2)
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        ' Inverts every unit in TreeView1.
        Call AllNode(TreeView1.Nodes, 3)
    End Sub
    ''' <summary>
    ''' Fills both unit trees with identical nodes from one unit list. TreeViewB always receives the
    ''' same adds as TreeViewA, which is why the parent found in TreeViewA can be matched by
    ''' position in TreeViewB. The function returns True even when loading fails.
    ''' </summary>
    Public Function Load_Department(ByVal TreeViewA As TreeView, ByVal TreeViewB As TreeView) As Boolean
        Try
            ' The date text from GetRQ must contain a "-". Its first two parts are passed on as Y
            ' and M.
            Dim RQ As String = GetWebData.GetRQ(YYYY)
            Dim Y As String = RQ.Split("-")(0)
            Dim M As String = RQ.Split("-")(1)
            Dim VX As Byte() = GetWebData.GetDWList("", "", Y, M, "本级报表", "[rDepartment]", YYYY)
            Dim S As String = DecompressString(VX)
            ' Rows are backtick-separated as "parentKey,code-name". Each node's key is its code
            ' and its text is the whole "code-name".
            Dim AS1 As String() = S.Split("`")
            TreeViewA.BeginUpdate()
            TreeViewA.Nodes.Clear()
            TreeViewB.BeginUpdate()
            TreeViewB.Nodes.Clear()
            Dim NA1() As TreeNode
            Dim NA2() As TreeNode
            For Each A In AS1
                If A <> "" Then
                    ' Find searches all levels by node key. A row whose parent key is not yet in
                    ' the tree is added at root level, so parents must come before their children
                    ' in the list. Example: row "x,1000-HQ" becomes a root node keyed "1000", and
                    ' a later row "1000,1001-Branch" becomes its child. When keys repeat, the
                    ' first match is used.
                    NA1 = TreeViewA.Nodes.Find(A.Split(",")(0), True)
                    NA2 = TreeViewB.Nodes.Find(A.Split(",")(0), True)
                    If NA1.Length > 0 Then
                        NA1(0).Nodes.Add(A.Split(",")(1).Split("-")(0), A.Split(",")(1))
                        NA2(0).Nodes.Add(A.Split(",")(1).Split("-")(0), A.Split(",")(1))
                    Else
                        TreeViewA.Nodes.Add(A.Split(",")(1).Split("-")(0), A.Split(",")(1))
                        TreeViewB.Nodes.Add(A.Split(",")(1).Split("-")(0), A.Split(",")(1))
                    End If
                End If
            Next
            ' Expanding happens before EndUpdate, so the trees repaint only once.
            TreeViewA.ExpandAll()
            TreeViewB.ExpandAll()
            TreeViewA.EndUpdate()
            TreeViewB.EndUpdate()
            ShowTip("")
        Catch ex As Exception
            ' EndUpdate runs here as well, so the trees are not left with painting suspended after
            ' an error.
            TreeViewA.EndUpdate()
            TreeViewB.EndUpdate()
            MsgBox(ex.Message)
        End Try
        Return True
    End Function
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        ' Checks every unit in TreeView2.
        Call AllNode(TreeView2.Nodes, 1)
    End Sub

    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        ' Clears every unit in TreeView2.
        Call AllNode(TreeView2.Nodes, 2)
    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        ' Inverts every unit in TreeView2.
        Call AllNode(TreeView2.Nodes, 3)
    End Sub

    Private Sub TabControl1_Selected(sender As Object, e As TabControlEventArgs) Handles TabControl1.Selected
        ' ToolStripButton3 is shown only while the first tab is selected.
        If e.TabPageIndex = 0 Then
            ToolStripButton3.Visible = True
        Else
            ToolStripButton3.Visible = False
        End If
    End Sub

    Private Sub TabPage1_Click(sender As Object, e As EventArgs) Handles TabPage1.Click

    End Sub
    ''' <summary>
    ''' 快捷设置权限
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        ' Replaces all function checks with a fixed preset. Each code is tested as code & ","
        ' against the list, which ends in a comma so that its last code matches too. This is a
        ' substring test, so a code matches when it is the tail of any listed code: "003" matches
        ' through "1003,".
        Dim GNQX As String = "1001,1002,1003,1004,1005,2001,2002,200501,200502,2006,200701,200702,2008,3002,4002,5004,5006,600203,"
        If CheckedListBox1.Items.Count > 0 Then
            For i As Integer = 0 To CheckedListBox1.Items.Count - 1
                If GNQX.IndexOf(CheckedListBox1.Items(i).split("-")(0) & ",") >= 0 Then
                    CheckedListBox1.SetItemChecked(i, True)
                Else
                    CheckedListBox1.SetItemChecked(i, False)
                End If
            Next
        End If
    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        ' Same preset mechanism as the other quick-set items, with a different code list. Unlisted
        ' functions are unchecked.
        Dim GNQX As String = "1001,1002,1003,1004,1005,2001,2002,2003,200401,200402,200403,200404,200501,200502,2006,200701,200702,2008,3002,3003,4002,5004,5006,600203,"
        If CheckedListBox1.Items.Count > 0 Then
            For i As Integer = 0 To CheckedListBox1.Items.Count - 1
                If GNQX.IndexOf(CheckedListBox1.Items(i).split("-")(0) & ",") >= 0 Then
                    CheckedListBox1.SetItemChecked(i, True)
                Else
                    CheckedListBox1.SetItemChecked(i, False)
                End If
            Next
        End If
    End Sub

    Private Sub 集团总部一般业务员ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 集团总部一般业务员ToolStripMenuItem.Click
        ' Same preset mechanism, with its own code list.
        Dim GNQX As String = "1001,1002,1003,1004,1005,2001,2002,2003,200401,200402,200403,200404,200501,200502,200701,200702,2008,3002,4002,5004,5006,600203,"
        If CheckedListBox1.Items.Count > 0 Then
            For i As Integer = 0 To CheckedListBox1.Items.Count - 1
                If GNQX.IndexOf(CheckedListBox1.Items(i).split("-")(0) & ",") >= 0 Then
                    CheckedListBox1.SetItemChecked(i, True)
                Else
                    CheckedListBox1.SetItemChecked(i, False)
                End If
            Next
        End If
    End Sub

    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        ' Same preset mechanism, with the longest code list of the presets.
        Dim GNQX As String = "1001,1002,1003,1004,1005,2001,2002,2003,200401,200402,200403,200404,200501,200502,2006,200701,200702,2008,3002,3003,4001,4002,400201,5001,5002,5003,500301,5004,500402,5005,5006,5007,6001,6002,600201,600202,600203,6003,"
        If CheckedListBox1.Items.Count > 0 Then
            For i As Integer = 0 To CheckedListBox1.Items.Count - 1
                If GNQX.IndexOf(CheckedListBox1.Items(i).split("-")(0) & ",") >= 0 Then
                    CheckedListBox1.SetItemChecked(i, True)
                Else
                    CheckedListBox1.SetItemChecked(i, False)
                End If
            Next
        End If
    End Sub

    Private Sub 集团总部系统管理员ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 集团总部系统管理员ToolStripMenuItem.Click
        ' Same preset mechanism, with its own code list.
        Dim GNQX As String = "1003,1004,1005,2001,2002,200401,200402,200403,200404,200501,200502,200701,200702,4002,5004,5006,600203,"
        If CheckedListBox1.Items.Count > 0 Then
            For i As Integer = 0 To CheckedListBox1.Items.Count - 1
                If GNQX.IndexOf(CheckedListBox1.Items(i).split("-")(0) & ",") >= 0 Then
                    CheckedListBox1.SetItemChecked(i, True)
                Else
                    CheckedListBox1.SetItemChecked(i, False)
                End If
            Next
        End If
    End Sub

    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        ' Builds a new workbook with up to three check sheets, one per server query. A reply of
        ' "False" or "None" skips that sheet. Screen updating stays off until all three sections
        ' have run.
        Dim VX As Byte() = GetWebData.ExecDepartmentUserPower(YYYY)
        Dim S As String = DecompressString(VX)
        Dim MyBook As Microsoft.Office.Interop.Excel.Workbook = Globals.ThisAddIn.Application.Workbooks.Add()
        MyBook.Application.ScreenUpdating = False
        If S = "False" Then
        ElseIf S = "None" Then
        Else
            ' The first sheet reuses the sheet that the new workbook starts with.
            Dim MySheet As Microsoft.Office.Interop.Excel.Worksheet = MyBook.ActiveSheet
            System.Windows.Forms.Application.DoEvents()
            Try
                Call ShowTip("正在填充数据.........")
                ' Data rows start at row 3, because Y starts at 2 and is incremented before each
                ' new row. Rows 1 and 2 are left for the title and the headers.
                Dim DW_Last As String = ""
                Dim X As Integer = 1
                Dim Y As Integer = 2
                ' Rows read "code,name,right". Adjacent rows with the same code are merged into
                ' one sheet row, with the rights joined in column 3. For
                ' "A,Alpha,1001`A,Alpha,1002`B,Beta,1001", row 3 holds A | Alpha | 1001,1002 and
                ' row 4 holds B | Beta | 1001. Grouping relies on the reply being ordered by code.
                ' A row with fewer than three fields throws, and the error is shown by the Catch.
                For Each A In S.Split("`")
                    Dim DW1 As String = A.Split(",")(0)
                    Dim DW2 As String = A.Split(",")(1)
                    Dim GN As String = A.Split(",")(2)
                    If DW_Last <> DW1 Then
                        Y = Y + 1
                        X = 1
                        ' The leading apostrophe makes Excel store the code as text.
                        MySheet.Range(NtoA(Y, X)).Value2 = "'" & DW1
                        X = X + 1
                        MySheet.Range(NtoA(Y, X)).Value2 = DW2
                        X = X + 1
                        MySheet.Range(NtoA(Y, X)).Value2 = GN
                        DW_Last = DW1
                    Else
                        ' X stays at 3 after a new row is written, so later rights for the same
                        ' unit are appended to the rights cell.
                        MySheet.Range(NtoA(Y, X)).Value2 = MySheet.Range(NtoA(Y, X)).Value2 & "," & GN
                    End If
                Next
                Call ShowTip("")
                MySheet.Range(NtoA(1, 1)).Value2 = "单位权限检查表"
                MySheet.Range(NtoA(2, 1)).Value2 = "统一社会信用代码"
                MySheet.Range(NtoA(2, 2)).Value2 = "单位名称"
                MySheet.Range(NtoA(2, 3)).Value2 = "权限"
                ' UsedRange.Rows.Count serves as the last row number, which works because the
                ' title in row 1 makes the used range start at row 1.
                With MySheet.Range(NtoA(2, 1) & ":" & NtoA(MySheet.UsedRange.Rows.Count, MySheet.UsedRange.Columns.Count))
                    .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
                    .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
                    .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
                    With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop)
                        .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        .Color = 0
                        .TintAndShade = 0
                        .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlMedium
                    End With
                    With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom)
                        .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        .Color = 0
                        .TintAndShade = 0
                        .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlMedium
                    End With
                    .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
                    With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideVertical)
                        .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        .Color = 0
                        .TintAndShade = 0
                        .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                    End With
                    With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideHorizontal)
                        .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        .Color = 0
                        .TintAndShade = 0
                        .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                    End With
                End With
                ' DisplayGridlines acts on the active window. MySheet is the active sheet at this
                ' point, so the setting applies to it.
                Globals.ThisAddIn.Application.ActiveWindow.DisplayGridlines = False
                With MySheet.Range(NtoA(2, 1) & ":" & NtoA(2, MySheet.UsedRange.Columns.Count))
                    .HorizontalAlignment = XlHAlign.xlHAlignCenter
                    .VerticalAlignment = XlVAlign.xlVAlignCenter
                    .Font.Bold = True
                    .Interior.Pattern = XlPattern.xlPatternSolid
                    .Interior.PatternColorIndex = XlPattern.xlPatternAutomatic
                    .Interior.Color = 15917529
                    .Interior.TintAndShade = 0
                    .Interior.PatternTintAndShade = 0
                End With
                ' Row 2 down to the last row in column A are bolded and then shaded, so the code
                ' column stands out like the header row.
                With MySheet.Range(NtoA(2, 1) & ":" & NtoA(MySheet.UsedRange.Rows.Count, 1))
                    .Font.Bold = True
                End With
                With MySheet.Range(NtoA(2, 1) & ":" & NtoA(MySheet.UsedRange.Rows.Count, 1))
                    .Interior.Pattern = XlPattern.xlPatternSolid
                    .Interior.PatternColorIndex = XlPattern.xlPatternAutomatic
                    .Interior.Color = 15917529
                    .Interior.TintAndShade = 0
                    .Interior.PatternTintAndShade = 0
                End With
                MySheet.UsedRange.Font.Name = "宋体"

                ' Column widths are fitted before the title is merged, so the long title does not
                ' widen column A.
                MySheet.UsedRange.Columns.AutoFit()
                With MySheet.Rows("1:1")
                    .RowHeight = 26
                End With
                With MySheet.Rows("2:" & MySheet.UsedRange.Rows.Count)
                    .RowHeight = 20
                End With
                MySheet.Name = "单位权限检查表"
                With MySheet.Range(NtoA(1, 1) & ":" & NtoA(1, MySheet.UsedRange.Columns.Count))
                    .Merge()
                    .HorizontalAlignment = XlHAlign.xlHAlignCenter
                    .VerticalAlignment = XlVAlign.xlVAlignCenter
                    .Font.Bold = True
                    .Font.Size = 20
                End With
                With MySheet.PageSetup
                    .BlackAndWhite = True
                End With
                ' Freezing at B3 keeps the title, the header row and the code column in view while
                ' scrolling.
                MySheet.Range("B3").Select()
                MySheet.Application.ActiveWindow.FreezePanes = True
                Js3 = Now
                Me.DialogResult = DialogResult.OK
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
        VX = GetWebData.ExecDepartmentUserPowerBack(YYYY)
        S = DecompressString(VX)
        If S = "False" Then
        ElseIf S = "None" Then
        Else
            ' Each new sheet is added after the active sheet and becomes the active sheet. This
            ' keeps the sheets in query order and lets the ActiveWindow settings below apply to
            ' the new sheet.
            Dim MySheet As Microsoft.Office.Interop.Excel.Worksheet = MyBook.Sheets.Add(After:=MyBook.ActiveSheet)
            System.Windows.Forms.Application.DoEvents()
            Try
                Call ShowTip("正在填充数据.........")
                Dim DW_Last As String = ""
                Dim X As Integer = 1
                Dim Y As Integer = 2
                ' Uses the same adjacent-row grouping as the first sheet, over the reply from
                ' ExecDepartmentUserPowerBack.
                For Each A In S.Split("`")
                    Dim DW1 As String = A.Split(",")(0)
                    Dim DW2 As String = A.Split(",")(1)
                    Dim GN As String = A.Split(",")(2)
                    If DW_Last <> DW1 Then
                        Y = Y + 1
                        X = 1
                        MySheet.Range(NtoA(Y, X)).Value2 = "'" & DW1
                        X = X + 1
                        MySheet.Range(NtoA(Y, X)).Value2 = DW2
                        X = X + 1
                        MySheet.Range(NtoA(Y, X)).Value2 = GN
                        DW_Last = DW1
                    Else
                        MySheet.Range(NtoA(Y, X)).Value2 = MySheet.Range(NtoA(Y, X)).Value2 & "," & GN
                    End If
                Next
                Call ShowTip("")
                ' Only the title and the sheet name differ from the first sheet's layout.
                MySheet.Range(NtoA(1, 1)).Value2 = "单位退回权限检查表"
                MySheet.Range(NtoA(2, 1)).Value2 = "统一社会信用代码"
                MySheet.Range(NtoA(2, 2)).Value2 = "单位名称"
                MySheet.Range(NtoA(2, 3)).Value2 = "权限"
                With MySheet.Range(NtoA(2, 1) & ":" & NtoA(MySheet.UsedRange.Rows.Count, MySheet.UsedRange.Columns.Count))
                    .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
                    .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
                    .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
                    With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop)
                        .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        .Color = 0
                        .TintAndShade = 0
                        .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlMedium
                    End With
                    With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom)
                        .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        .Color = 0
                        .TintAndShade = 0
                        .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlMedium
                    End With
                    .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
                    With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideVertical)
                        .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        .Color = 0
                        .TintAndShade = 0
                        .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                    End With
                    With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideHorizontal)
                        .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        .Color = 0
                        .TintAndShade = 0
                        .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                    End With
                End With
                Globals.ThisAddIn.Application.ActiveWindow.DisplayGridlines = False
                With MySheet.Range(NtoA(2, 1) & ":" & NtoA(2, MySheet.UsedRange.Columns.Count))
                    .HorizontalAlignment = XlHAlign.xlHAlignCenter
                    .VerticalAlignment = XlVAlign.xlVAlignCenter
                    .Font.Bold = True
                    .Interior.Pattern = XlPattern.xlPatternSolid
                    .Interior.PatternColorIndex = XlPattern.xlPatternAutomatic
                    .Interior.Color = 15917529
                    .Interior.TintAndShade = 0
                    .Interior.PatternTintAndShade = 0
                End With
                With MySheet.Range(NtoA(2, 1) & ":" & NtoA(MySheet.UsedRange.Rows.Count, 1))
                    .Font.Bold = True
                End With
                With MySheet.Range(NtoA(2, 1) & ":" & NtoA(MySheet.UsedRange.Rows.Count, 1))
                    .Interior.Pattern = XlPattern.xlPatternSolid
                    .Interior.PatternColorIndex = XlPattern.xlPatternAutomatic
                    .Interior.Color = 15917529
                    .Interior.TintAndShade = 0
                    .Interior.PatternTintAndShade = 0
                End With
                MySheet.UsedRange.Font.Name = "宋体"

                MySheet.UsedRange.Columns.AutoFit()
                With MySheet.Rows("1:1")
                    .RowHeight = 26
                End With
                With MySheet.Rows("2:" & MySheet.UsedRange.Rows.Count)
                    .RowHeight = 20
                End With
                MySheet.Name = "单位退回权限检查表"
                With MySheet.Range(NtoA(1, 1) & ":" & NtoA(1, MySheet.UsedRange.Columns.Count))
                    .Merge()
                    .HorizontalAlignment = XlHAlign.xlHAlignCenter
                    .VerticalAlignment = XlVAlign.xlVAlignCenter
                    .Font.Bold = True
                    .Font.Size = 20
                End With
                With MySheet.PageSetup
                    .BlackAndWhite = True
                End With
                MySheet.Range("B3").Select()
                MySheet.Application.ActiveWindow.FreezePanes = True
                Js3 = Now
                Me.DialogResult = DialogResult.OK
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
        VX = GetWebData.ExecGNUserPower(YYYY)
        S = DecompressString(VX)
        If S = "False" Then
        ElseIf S = "None" Then
        Else
            ' The third sheet lays out each backtick row as-is. Row X of the reply goes to sheet
            ' row X+3, and field Y goes to column Y+1. For "1001,Name,U1,U2", row 3 holds 1001 |
            ' Name | U1 | U2. Rows may have different numbers of fields.
            Dim MySheet As Microsoft.Office.Interop.Excel.Worksheet = MyBook.Sheets.Add(After:=MyBook.ActiveSheet)
            System.Windows.Forms.Application.DoEvents()
            Try
                Call ShowTip("正在填充数据.........")
                Dim AS1 As String() = S.Split("`")
                For X As Integer = 0 To AS1.Count - 1
                    Dim AS2 As String() = AS1(X).Split(",")
                    For Y As Integer = 0 To AS2.Count - 1
                        ' The cell is empty before this write, so appending to its current Value2
                        ' just stores the field.
                        MySheet.Range(NtoA(X + 1 + 2, Y + 1)).Value2 = MySheet.Range(NtoA(X + 1 + 2, Y + 1)).Value2 & AS2(Y)
                    Next
                Next
                Call ShowTip("")
                MySheet.Range(NtoA(1, 1)).Value2 = "功能权限检查表"
                MySheet.Range(NtoA(2, 1)).Value2 = "功能编号"
                MySheet.Range(NtoA(2, 2)).Value2 = "功能名称"
                MySheet.Range(NtoA(2, 3)).Value2 = "权限"
                ' The third header cell is merged across every column that holds rights, because
                ' each row can spread rights over several columns.
                With MySheet.Range(NtoA(2, 3) & ":" & NtoA(2, MySheet.UsedRange.Columns.Count))
                    .Merge()
                End With
                With MySheet.Range(NtoA(2, 1) & ":" & NtoA(MySheet.UsedRange.Rows.Count, MySheet.UsedRange.Columns.Count))
                    .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
                    .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
                    .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
                    With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop)
                        .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        .Color = 0
                        .TintAndShade = 0
                        .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlMedium
                    End With
                    With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom)
                        .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        .Color = 0
                        .TintAndShade = 0
                        .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlMedium
                    End With
                    .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
                    With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideVertical)
                        .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        .Color = 0
                        .TintAndShade = 0
                        .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                    End With
                    With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideHorizontal)
                        .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        .Color = 0
                        .TintAndShade = 0
                        .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                    End With
                End With
                Globals.ThisAddIn.Application.ActiveWindow.DisplayGridlines = False
                With MySheet.Range(NtoA(2, 1) & ":" & NtoA(2, MySheet.UsedRange.Columns.Count))
                    .HorizontalAlignment = XlHAlign.xlHAlignCenter
                    .VerticalAlignment = XlVAlign.xlVAlignCenter
                    .Font.Bold = True
                    .Interior.Pattern = XlPattern.xlPatternSolid
                    .Interior.PatternColorIndex = XlPattern.xlPatternAutomatic
                    .Interior.Color = 15917529
                    .Interior.TintAndShade = 0
                    .Interior.PatternTintAndShade = 0
                End With
                ' Here both the code and name columns are bolded, left-aligned and shaded, unlike
                ' the first two sheets, which style column A only.
                With MySheet.Range(NtoA(2, 1) & ":" & NtoA(MySheet.UsedRange.Rows.Count, 2))
                    .HorizontalAlignment = XlHAlign.xlHAlignLeft
                    .VerticalAlignment = XlVAlign.xlVAlignCenter
                    .Font.Bold = True
                End With
                With MySheet.Range(NtoA(2, 1) & ":" & NtoA(MySheet.UsedRange.Rows.Count, 2))
                    .Interior.Pattern = XlPattern.xlPatternSolid
                    .Interior.PatternColorIndex = XlPattern.xlPatternAutomatic
                    .Interior.Color = 15917529
                    .Interior.TintAndShade = 0
                    .Interior.PatternTintAndShade = 0
                End With
                MySheet.UsedRange.Font.Name = "宋体"

                MySheet.UsedRange.Columns.AutoFit()
                With MySheet.Rows("1:1")
                    .RowHeight = 26
                End With
                With MySheet.Rows("2:" & MySheet.UsedRange.Rows.Count)
                    .RowHeight = 20
                End With
                MySheet.Name = "功能权限检查表"
                With MySheet.Range(NtoA(1, 1) & ":" & NtoA(1, MySheet.UsedRange.Columns.Count))
                    .Merge()
                    .HorizontalAlignment = XlHAlign.xlHAlignCenter
                    .VerticalAlignment = XlVAlign.xlVAlignCenter
                    .Font.Bold = True
                    .Font.Size = 20
                End With
                With MySheet.PageSetup
                    .BlackAndWhite = True
                End With
                ' Freezing at C3 keeps the code and name columns in view as well as the top two
                ' rows.
                MySheet.Range("C3").Select()
                MySheet.Application.ActiveWindow.FreezePanes = True
                Js3 = Now
                Me.DialogResult = DialogResult.OK
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
        ' Each sheet section catches its own errors, so this restore runs after all three
        ' sections. The new workbook is then brought to the front.
        MyBook.Application.ScreenUpdating = True
        With MyBook
            .Activate()
        End With
    End Sub
End Class
