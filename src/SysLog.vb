''' <summary>
''' Shows the system operation log one page at a time, with filters for start and end year and
''' month, operation, user and page size. On load, the filter lists are filled from a
''' backtick-separated reply of GetWebData.Record_Other, and then the page count is fetched. Any
''' filter change reruns GETPageCount, which rebuilds the page list. Choosing a page, or pressing
''' the refresh button, runs Log_Load to fetch, decompress and show that page's rows. The loaded
''' flag stops both fetches while the lists are still being filled. Another button clears the whole
''' log after a permission check, a Yes/No prompt and a VPass dialog.
''' </summary>
Public Class SysLog
    Private Y1 As String
    Private M1 As String
    Private Y2 As String
    Private M2 As String
    Private ToDO As String
    Private sUser As String
    Private sPageSize As String
    Private sPageID As String
    Private loaded As Boolean

    Private Sub SysLog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Record("查看系统操作日志", "")

        ' Setting SelectedIndex below raises the SelectedIndexChanged handlers, which call
        ' GETPageCount. With loaded False, those calls return at once, so nothing is fetched from
        ' a half-filled set of filters.
        loaded = False

        ' The reply is split into at least four parts, each a comma list: years, months,
        ' operations and users. A reply with fewer parts makes the indexing below throw.
        Dim sDates() As String = GetWebData.Record_Other(YYYY).Split("`")

        ToolStripComboBox3.Items.Clear() '年度起
        ToolStripComboBox5.Items.Clear() '年度止
        For Each s As String In sDates(0).Split(",")
            ToolStripComboBox3.Items.Add(s)
            ToolStripComboBox5.Items.Add(s)
        Next
        ToolStripComboBox4.Items.Clear() '月度起
        ToolStripComboBox6.Items.Clear() '月度止
        For Each s As String In sDates(1).Split(",")
            ToolStripComboBox4.Items.Add(s)
            ToolStripComboBox6.Items.Add(s)
        Next

        ToolStripComboBox1.Items.Clear() '操作响列表
        ToolStripComboBox1.Items.Add("全部")
        For Each s As String In sDates(2).Split(",")
            ToolStripComboBox1.Items.Add(s)
        Next

        ToolStripComboBox2.Items.Clear() '操作人列表
        ToolStripComboBox2.Items.Add("全部")
        For Each s As String In sDates(3).Split(",")
            ToolStripComboBox2.Items.Add(s)
        Next

        ToolStripComboBox8.Items.Clear() '每页大小
        ToolStripComboBox8.Items.Add("30")
        ToolStripComboBox8.Items.Add("50")
        ToolStripComboBox8.Items.Add("100")
        ToolStripComboBox8.Items.Add("150")
        ToolStripComboBox8.Items.Add("200")
        ToolStripComboBox8.SelectedIndex = 0

        ' Start and end both default to the last year and the last month in their lists, so the
        ' first view covers a single month.
        If ToolStripComboBox3.Items.Count > 0 Then ToolStripComboBox3.SelectedIndex = ToolStripComboBox3.Items.Count - 1
        If ToolStripComboBox5.Items.Count > 0 Then ToolStripComboBox5.SelectedIndex = ToolStripComboBox5.Items.Count - 1
        If ToolStripComboBox4.Items.Count > 0 Then ToolStripComboBox4.SelectedIndex = ToolStripComboBox4.Items.Count - 1
        If ToolStripComboBox6.Items.Count > 0 Then ToolStripComboBox6.SelectedIndex = ToolStripComboBox6.Items.Count - 1
        If ToolStripComboBox1.Items.Count > 0 Then ToolStripComboBox1.SelectedIndex = 0 '操作响列表
        If ToolStripComboBox2.Items.Count > 0 Then ToolStripComboBox2.SelectedIndex = 0 '操作人列表

        loaded = True

        ' Because loaded is now True, this single call does the real work. It counts the pages,
        ' and selecting page 1 in ToolStripComboBox7 then triggers Log_Load.
        GETPageCount()
    End Sub

    Private Sub Log_Load()
        If loaded = False Then
            Exit Sub
        End If

        Y1 = ToolStripComboBox3.Text
        M1 = ToolStripComboBox4.Text
        Y2 = ToolStripComboBox5.Text
        M2 = ToolStripComboBox6.Text
        ' IIf evaluates both branches. The visible choice 全部 is turned into an empty string, which
        ' the server call receives as "no filter".
        ToDO = IIf(ToolStripComboBox1.Text = "全部", "", ToolStripComboBox1.Text)
        sUser = IIf(ToolStripComboBox2.Text = "全部", "", ToolStripComboBox2.Text)
        sPageSize = ToolStripComboBox8.Text
        sPageID = ToolStripComboBox7.Text

        ' sPageID is also required here. After a zero-page count it is empty, so no fetch happens.
        If Y1 <> "" And Y2 <> "" And M1 <> "" And M2 <> "" And sPageSize <> "" And sPageID <> "" Then
            Js1 = Now
            Dim compressedData As Byte() = GetWebData.Record_Load(Y1, M1, Y2, M2, ToDO, sUser, sPageSize, sPageID, YYYY)
            Dim logText As String = DecompressString(compressedData)
            Js2 = Now
            ' A reply of "False" or "None" means no rows, and the grid is simply emptied.
            If logText <> "False" And logText <> "None" Then
                Debug.Print("获取日志明细用时：" & (Js2 - Js1).ToString)
                DataGridView1.Rows.Clear()

                ' Records are separated by backticks and fields by commas, and a running row
                ' number is put in front of each record. For example, "a,b`c,d" becomes the rows
                ' 1,a,b and 2,c,d.
                Dim ss() As String = logText.Split("`")
                Dim aID As Integer = 1
                For Each s As String In ss
                    s = aID & "," & s

                    DataGridView1.Rows.Add(s.Split(","))

                    aID = aID + 1
                Next
                DataGridView1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
            Else
                DataGridView1.Rows.Clear()
            End If
        End If
    End Sub

    Private Sub GETPageCount()
        If loaded = False Then
            Exit Sub
        End If

        Y1 = ToolStripComboBox3.Text
        M1 = ToolStripComboBox4.Text
        Y2 = ToolStripComboBox5.Text
        M2 = ToolStripComboBox6.Text
        ToDO = IIf(ToolStripComboBox1.Text = "全部", "", ToolStripComboBox1.Text)
        sUser = IIf(ToolStripComboBox2.Text = "全部", "", ToolStripComboBox2.Text)
        sPageSize = ToolStripComboBox8.Text

        If Y1 <> "" And Y2 <> "" And M1 <> "" And M2 <> "" And sPageSize <> "" Then
            Js1 = Now
            Dim sPageCount As String = GetWebData.Record_Pages(Y1, M1, Y2, M2, ToDO, sUser, sPageSize, YYYY)
            Js2 = Now
            Debug.Print("获最日志总页数用时：" & (Js2 - Js1).ToString)

            ToolStripComboBox7.Items.Clear() '页码
            ' Val gives 0 for a non-numeric reply, so no pages are listed and Log_Load has no page
            ' to ask for, and the grid is emptied.
            Dim aN As Integer = Val(sPageCount)
            For i = 1 To aN
                ToolStripComboBox7.Items.Add(i)
            Next
            ' Moving from -1 to index 0 raises ToolStripComboBox7's SelectedIndexChanged, so page
            ' 1 is loaded right here.
            If ToolStripComboBox7.Items.Count > 0 Then ToolStripComboBox7.SelectedIndex = 0 Else DataGridView1.Rows.Clear()
            sPageID = ToolStripComboBox7.Text
        End If
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        ' Setting DialogResult closes the form when it is shown with ShowDialog.
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub ToolStripComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        GETPageCount()
    End Sub

    Private Sub ToolStripComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        GETPageCount()
    End Sub

    Private Sub ToolStripComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox3.SelectedIndexChanged
        GETPageCount()
    End Sub

    Private Sub ToolStripComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox4.SelectedIndexChanged
        GETPageCount()
    End Sub

    Private Sub ToolStripComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox5.SelectedIndexChanged
        GETPageCount()
    End Sub

    Private Sub ToolStripComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox6.SelectedIndexChanged
        GETPageCount()
    End Sub

    Private Sub ToolStripComboBox8_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox8.SelectedIndexChanged
        GETPageCount()
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Log_Load()
    End Sub

    Private Sub ToolStripComboBox7_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox7.SelectedIndexChanged
        Log_Load()
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        ' The clicked button's caption, read late-bound through sender, is the name passed to
        ' CheckUserPower_GN.
        If Not CheckUserPower_GN(sender.text, True) Then Exit Sub

        ' Clearing happens only if all three gates pass: the permission check, a Yes answer and an
        ' OK from VPass.
        If MsgBox("确定要删除全部系统日志么？", vbYesNo) = vbYes Then
            Dim VPass As New VPass
            If VPass.ShowDialog() = DialogResult.OK Then
                GetWebData.Record_Clear(YYYY)
                Record("清空全部日志", "")
                ' Counting the pages again after clearing rebuilds the page list and the grid from
                ' the emptied log.
                GETPageCount()
            End If
        End If
    End Sub

End Class
