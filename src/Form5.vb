' Maintains a tree of reporting units for the period given by mDate and YYYY, with each change
' made through GetWebData calls. Load_Department fetches the unit list and rebuilds TreeView1, and
' every successful add, delete or copy calls it again. Selecting a node copies its code and name
' into TextBox3 and TextBox6, and the add uses that code as the parent. After each reload only one
' of two buttons is shown: Button5 copies the previous period's units into an empty tree, and
' Button6 exports a filled tree to a new Excel workbook.
Imports Excel = Microsoft.Office.Interop.Excel

Public Class Form5
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim sType As String
        Dim sMessage As String
        ' Validation runs on the untrimmed text of both boxes before the emptiness check, and a
        ' failure on either one stops the add.
        If VParams(TextBox1.Text) = False Or VParams(TextBox2.Text) = False Then
            MsgBox("只能输入字母数字或汉字！")
            Exit Sub
        End If
        sType = ""
        ' sType is two digits. The first is 1 when the tree is empty, so no parent is needed, and
        ' 2 otherwise, which requires a parent code in TextBox3. The second is 1 when CheckBox1 is
        ' checked and 2 when it is not. For example, a filled tree with a parent selected and the
        ' box unchecked gives "22".
        If TextBox1.Text.Trim <> "" And TextBox2.Text.Trim <> "" Then
            If TreeView1.Nodes.Count = 0 Then
                If CheckBox1.Checked Then
                    sType = "11"
                Else
                    sType = "12"
                End If
            Else
                If TextBox3.Text <> "" Then
                    If CheckBox1.Checked Then
                        sType = "21"
                    Else
                        sType = "22"
                    End If
                Else
                    MsgBox("请选择一个上级单位")
                    Exit Sub
                End If
            End If
            ' InsertDW reports success with the exact string "True"; any other text is shown to
            ' the user as the error, and nothing is recorded.
            sMessage = GetWebData.InsertDW(sType, TextBox1.Text.Trim, TextBox2.Text.Trim, TextBox3.Text.Trim, Year(mDate), Month(mDate), YYYY)
            If sMessage <> "True" Then
                MsgBox(sMessage)
                Exit Sub
            End If
            Record("增加单位", TextBox2.Text)
            ' The reload clears TextBox1, TextBox2 and CheckBox1 but not TextBox3, so the
            ' previously chosen parent code stays in place.
            Load_Department()
        Else
            MsgBox("统一社会信用代码和单位名称不能为空")
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Dispose()
    End Sub

    Private Sub Form5_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Load_Department()
    End Sub
    Public Function Load_Department() As Boolean
        Dim sMonth As String
        Dim b() As Byte
        Dim ss() As String
        Dim tFound() As TreeNode
        Dim s As String

        Try
            s = Year(mDate).ToString
            sMonth = Month(mDate).ToString
            ' The server returns compressed bytes. After decompression they form
            ' backtick-separated records of the form "parentKey,code-name".
            b = GetWebData.GetDWList("", "", s, sMonth, "本级报表", "[rDepartment]", YYYY)
            s = DecompressString(b)
            ss = s.Split("`")

            TreeView1.BeginUpdate()
            TreeView1.Nodes.Clear()
            ' Nesting depends on order: a record becomes a child only if its parent key already
            ' exists in the tree. For example, "X,A1-Group" becomes a root node (no node has key
            ' X), and a later "A1,B2-Sub" is added under it.
            For Each s In ss
                ' Skips empty entries, such as the one left by a trailing separator.
                If s = "" Then Continue For
                tFound = TreeView1.Nodes.Find(s.Split(",")(0), True)
                If tFound.Length > 0 Then
                    ' A node's key is the code before the first dash and its text is the full
                    ' "code-name". Later lookups by key and by text split both depend on this
                    ' layout.
                    tFound(0).Nodes.Add(s.Split(",")(1).Split("-")(0), s.Split(",")(1))
                    Continue For
                End If
                TreeView1.Nodes.Add(s.Split(",")(1).Split("-")(0), s.Split(",")(1))
                Continue For
            Next
            TreeView1.ExpandAll()
            If TreeView1.Nodes.Count > 0 Then TreeView1.TopNode = TreeView1.Nodes(0)
            TreeView1.EndUpdate()
            ' Copying the previous period is offered only while the tree is empty, and exporting
            ' only once it has units.
            If TreeView1.Nodes.Count > 0 Then
                Button5.Visible = False
                Button6.Visible = True
            Else
                Button5.Visible = True
                Button6.Visible = False
            End If

            TextBox1.Text = ""
            TextBox2.Text = ""
            CheckBox1.Checked = False
            TextBox1.Select()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Returns True in every case, including after a caught exception, so callers cannot detect
        ' a failure from the result.
        Return True
    End Function

    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        ' Node text must contain a dash. Index 1 takes only the part between the first and second
        ' dash.
        TextBox3.Text = TreeView1.SelectedNode.Text.Split("-")(0)
        TextBox6.Text = TreeView1.SelectedNode.Text.Split("-")(1)
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim t As TreeNode

        ' Matches node keys, which hold codes, not the display text.
        t = FindNode1(TreeView1.Nodes, TextBox5.Text)
        If Not t Is Nothing Then
            MsgBox(t.Text)
        End If
    End Sub

    Public Function FindNode1(ByVal nodes As TreeNodeCollection, ByVal s As String) As TreeNode
        Dim c() As TreeNode

        ' The True argument searches every depth. Only the first match is returned, and Nothing
        ' when there is none.
        c = nodes.Find(s, True)
        If c.Length > 0 Then
            Return c(0)
        End If
        Return Nothing
    End Function


    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click

    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged

    End Sub

    Private Sub Label3_Click(sender As Object, e As EventArgs) Handles Label3.Click

    End Sub

    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim DWName As String, DWCode As String
        Dim mResult As Boolean, sMessage As String
        Dim TreeN As TreeNode, ParentDWCode As String

        If Not TreeView1.SelectedNode Is Nothing Then
            DWName = TreeView1.SelectedNode.Text.Split("-")(1)
            DWCode = TreeView1.SelectedNode.Text.Split("-")(0)
            mResult = False
            ' Only leaf nodes can be deleted. A node with children is refused with a message.
            If Not TreeView1.SelectedNode.Nodes.Count > 0 Then
                ' A leaf whose name contains either marker text is handled as part of its parent
                ' group rather than deleted alone.
                If DWName.IndexOf("差额表") >= 0 Or DWName.IndexOf("母公司") >= 0 Then
                    If Not TreeView1.SelectedNode.Parent Is Nothing Then
                        ' If the parent has more than two children, other units remain, so the
                        ' marker leaf is kept. With two or fewer, the whole group is removed.
                        If TreeView1.SelectedNode.Parent.Nodes.Count > 2 Then
                            MsgBox("当前合并报表还有子公司，不能删除差额表或母公司")
                        Else
                            ' Every child of the parent is deleted, including the selected one,
                            ' and then the parent itself. Failures are only shown and do not stop
                            ' the loop.
                            For Each TreeN In TreeView1.SelectedNode.Parent.Nodes
                                sMessage = GetWebData.DeleteDepartment(TreeN.Text.Split("-")(0), mDate, YYYY)
                                If sMessage <> "True" Then
                                    MsgBox(sMessage)
                                End If
                            Next
                            ParentDWCode = TreeView1.SelectedNode.Parent.Text.Split("-")(0)
                            sMessage = GetWebData.DeleteDepartment(ParentDWCode, mDate, YYYY)
                            If sMessage <> "True" Then
                                MsgBox(sMessage)
                            End If
                            ' Set even if some of the deletes above failed, so the tree is
                            ' reloaded to show what the server now holds.
                            mResult = True
                        End If
                    Else
                        sMessage = GetWebData.DeleteDepartment(DWCode, mDate, YYYY)
                        If sMessage <> "True" Then
                            MsgBox(sMessage)
                        Else
                            mResult = True
                        End If
                    End If
                Else
                    sMessage = GetWebData.DeleteDepartment(DWCode, mDate, YYYY)
                    If sMessage <> "True" Then
                        MsgBox(sMessage)
                    Else
                        mResult = True
                    End If
                End If
            Else
                MsgBox("当前选择是合并报表，不能删除，要删除请先删除其下属子公司")
            End If
            ' DWName was read before the reload, so the logged name is still correct after the
            ' tree is rebuilt.
            If mResult = True Then
                Load_Department()
                Record("删除单位", DWName)
            End If
        Else
            MsgBox("请选择一个单位！")
        End If
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim s As String

        ' A successful reply has the form "True,code-name" and sets the module-level mDW and
        ' mDWName. Any other reply clears both and is shown as text.
        s = GetWebData.CopyTheDirectoryOfPreviousUnits(mDate, YYYY)
        If s.Split(",")(0) <> "True" Then
            mDW = ""
            mDWName = ""
            MsgBox(s)
        Else
            mDW = s.Split(",")(1).Split("-")(0)
            mDWName = s.Split(",")(1).Split("-")(1)
            Load_Department()
            Record("复制上期单位", "")
        End If
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Dim iRow As Integer
        Dim cellAddress, cellValue
        Dim sData As String
        Dim s1 As String
        Dim eBook As Excel.Workbook
        Dim eSheet2 As Excel.Worksheet
        Dim Excelrange As Excel.Range
        Dim Sb As Text.StringBuilder

        ' The reply is decompressed into backtick-separated "index,code,name" records. The strings
        ' "False" and "None" end the export without a message.
        sData = DecompressString(GetWebData.ExportUnitDirectory(YYYY))
        If sData = "False" Or sData = "None" Then
            Exit Sub
        End If
        eBook = Globals.ThisAddIn.Application.Workbooks.Add
        eSheet2 = eBook.ActiveSheet
        System.Windows.Forms.Application.DoEvents()
        ShowTip("正在填充数据.........")
        ' Screen updating stays off while cells are filled and formatted, and is turned back on
        ' near the end.
        eSheet2.Application.ScreenUpdating = False
        iRow = 3
        Dim iCol0 As Integer
        iCol0 = 0

        ' Data starts at row 3 because rows 1 and 2 are filled later with the title and the column
        ' headers.
        For Each s1 In Split(sData, "`")
            cellAddress = NtoA(iRow, 1)
            cellValue = s1.Split(",")(0)
            eSheet2.Range(cellAddress).Value2 = cellValue
            cellAddress = NtoA(iRow, 2)
            cellValue = s1.Split(",")(1)
            ' The leading apostrophe makes Excel store the code as text, so it is not converted to
            ' a number.
            eSheet2.Range(cellAddress).Value2 = "'" & cellValue
            cellAddress = NtoA(iRow, 3)
            cellValue = s1.Split(",")(2)
            eSheet2.Range(cellAddress).Value2 = cellValue
            iRow += 1
        Next
        ShowTip("")

        eSheet2.Range(NtoA(1, 1)).Value2 = "单位名录-" & mDate.ToString("yyyy.MM")
        eSheet2.Range(NtoA(2, 1)).Value2 = "序号"
        eSheet2.Range(NtoA(2, 2)).Value2 = "统一社会信用代码"
        eSheet2.Range(NtoA(2, 3)).Value2 = "单位名称"

        ' UsedRange starts at A1 here, so its row count equals the last row. For example, 5
        ' records fill rows 3 to 7, and this range becomes A2:C7.
        Excelrange = eSheet2.Range(NtoA(2, 1) & ":" & NtoA(eSheet2.UsedRange.Rows.Count, eSheet2.UsedRange.Columns.Count))
        Excelrange.Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Excel.Constants.xlNone
        Excelrange.Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.Constants.xlNone
        Excelrange.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.Constants.xlNone
        With Excelrange.Borders(Excel.XlBordersIndex.xlEdgeTop)
            .LineStyle = Excel.XlLineStyle.xlContinuous
            .Color = 0
            .TintAndShade = 0
            .Weight = Excel.XlBorderWeight.xlMedium
        End With
        With Excelrange.Borders(Excel.XlBordersIndex.xlEdgeBottom)
            .LineStyle = Excel.XlLineStyle.xlContinuous
            .Color = 0
            .TintAndShade = 0
            .Weight = Excel.XlBorderWeight.xlMedium
        End With
        Excelrange.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.Constants.xlNone
        With Excelrange.Borders(Excel.XlBordersIndex.xlInsideVertical)
            .LineStyle = Excel.XlLineStyle.xlContinuous
            .Color = 0
            .TintAndShade = 0
            .Weight = Excel.XlBorderWeight.xlThin
        End With
        With Excelrange.Borders(Excel.XlBordersIndex.xlInsideHorizontal)
            .LineStyle = Excel.XlLineStyle.xlContinuous
            .Color = 0
            .TintAndShade = 0
            .Weight = Excel.XlBorderWeight.xlThin
        End With
        Globals.ThisAddIn.Application.ActiveWindow.DisplayGridlines = False

        Excelrange = eSheet2.Range(NtoA(2, 1) & ":" & NtoA(2, eSheet2.UsedRange.Columns.Count))
        With Excelrange
            .HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            .VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            .Font.Bold = True
        End With
        With Excelrange.Interior()
            .Pattern = Excel.XlPattern.xlPatternSolid
            .PatternColorIndex = Excel.XlPattern.xlPatternAutomatic
            .Color = 15917529
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With

        ' Column 1 from row 3 down holds the index values and is made bold and centred.
        Excelrange = eSheet2.Range(NtoA(3, 1) & ":" & NtoA(eSheet2.UsedRange.Rows.Count, 1))
        With Excelrange
            .Font.Bold = True
            .HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            .VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        End With

        eSheet2.UsedRange.Font.Name = "宋体"
        eSheet2.UsedRange.Columns.AutoFit()
        Excelrange = eSheet2.Rows("1:1")
        Excelrange.RowHeight = 26
        ' Row 1 holds the title and is set taller. All header and data rows share a height of 20.
        Excelrange = eSheet2.Rows("2:" & eSheet2.UsedRange.Rows.Count)
        Excelrange.RowHeight = 20

        eSheet2.Name = "单位名录-" & mDate.ToString("yyyy.MM")
        Excelrange = eSheet2.Range(NtoA(1, 1) & ":" & NtoA(1, eSheet2.UsedRange.Columns.Count))
        ' The title is merged across all used columns after the columns have been auto-fitted.
        Excelrange.Merge()

        With Excelrange
            .HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            .VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            .Font.Bold = True
            .Font.Size = 20
        End With

        With eSheet2.PageSetup
            .BlackAndWhite = True
        End With

        ' Selecting A3 before freezing keeps rows 1 and 2 in view while the user scrolls.
        eSheet2.Range("a3").Select()
        eSheet2.Application.ActiveWindow.FreezePanes = True
        eSheet2.Application.ScreenUpdating = True
        Js3 = Now
        Sb = New Text.StringBuilder
        Sb.Append("提取数据用时：" & (Js2 - Js1).ToString)
        Debug.Print(Sb.ToString & ",共 " & iCol0 & " 条数据")

    End Sub
End Class
