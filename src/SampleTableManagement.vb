''' <summary>
''' Lets the user keep report sample workbooks (.xlsx) on the server, each tagged with a version and
''' a description and scoped by YYYY. On opening, the form proposes the active workbook's path and
''' version, then LoadList fills the grid from the server. Uploading, downloading and deleting each
''' go through GetWebData. Upload and delete reload the list afterwards, so the grid follows the
''' server. The grid's column 0 holds the record ID and column 1 the version, and the download and
''' delete handlers read them by those positions.
''' </summary>
Public Class SampleTableManagement
    Private Sub SampleTableManagement_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The active workbook and its version (workbook name BB) are offered for upload.
        Try
            TextBox1.Text = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
            ' Appending "" turns an empty (Nothing) cell value into an empty string rather than
            ' leaving Nothing in the box.
            TextBox2.Text = Globals.ThisAddIn.Application.ActiveWorkbook.Names.Item("BB").RefersToRange.Value2 & ""
        Catch ex As Exception
        End Try
        LoadList()
    End Sub

    ''' <summary>
    ''' Records are separated by backticks, each "ID,VER,Describe,UploadTime"; "None" means none.
    ''' </summary>
    Private Sub LoadList()
        Dim s As String = GetWebData.SampleTable_LoadList(YYYY)
        ' Clearing first means an empty, "None" or "False" reply leaves an empty grid rather than
        ' stale rows.
        DataGridView1.Rows.Clear()
        If s = "None" Or s = "" Then Exit Sub
        If s = "False" Then
            MsgBox(s)
            Exit Sub
        End If
        ' A trailing backtick yields an empty piece, which is skipped; "1,v1,a,t`2,v2,b,t`" gives
        ' two rows.
        For Each i In s.Split("`")
            If i = "" Then Continue For
            ' The limit of 4 puts every comma after the third into the last field: "5,v3,a,b,t"
            ' gives a(2)="a" and a(3)="b,t". A record with fewer than four fields makes a(3)
            ' throw.
            Dim a = i.Split(New Char() {","c}, 4)
            DataGridView1.Rows.Add(a(0), a(1), a(2), a(3))
        Next
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        OpenFileDialog1.Filter = "电子表格文件|*.xlsx"
        OpenFileDialog1.Title = "选择一个报表样表"
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            TextBox1.Text = OpenFileDialog1.FileName
            ' The version is cleared because a newly chosen file's version is unknown, and upload
            ' refuses an empty version.
            TextBox2.Text = ""
        End If
    End Sub

    '上传
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        ' A path and a version are both required; the description in TextBox3 may be empty.
        If TextBox1.Text = "" Or TextBox2.Text = "" Then
            MsgBox("请选择样表文件并填写版本！")
            Exit Sub
        End If
        Dim b() As Byte
        Try
            ' The file may be open in Excel, so it is read with shared access.
            Using fs As New IO.FileStream(TextBox1.Text, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
                ' An empty file gives b(-1), which is a zero-length array.
                ReDim b(CInt(fs.Length) - 1)
                fs.Read(b, 0, b.Length)
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try
        Dim s As String = GetWebData.SampleTable_Add(TextBox3.Text, TextBox2.Text, b, YYYY)
        ' Only the exact reply "True" counts as success; any other text is shown as the error.
        If s <> "True" Then
            MsgBox(s)
            Exit Sub
        End If
        LoadList()
    End Sub

    '下载
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        If DataGridView1.SelectedRows.Count = 0 Then Exit Sub
        ' The version is both the download key and the default file name, so version "v3" suggests
        ' "v3.xlsx".
        Dim ver As String = DataGridView1.SelectedRows(0).Cells(1).Value
        SaveFileDialog1.Filter = "电子表格文件|*.xlsx"
        SaveFileDialog1.FileName = ver & ".xlsx"
        ' The save path is asked for first, so a cancel costs no server call.
        If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim b() As Byte = GetWebData.SampleTable_DownLoad(ver, YYYY)
        If b Is Nothing OrElse b.Length = 0 Then
            MsgBox("没有版本为" & ver & "的样表文件！")
            Exit Sub
        End If
        ' Overwrites any existing file at the chosen path.
        IO.File.WriteAllBytes(SaveFileDialog1.FileName, b)
        MsgBox("下载完毕！")
    End Sub

    '删除
    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        If DataGridView1.SelectedRows.Count = 0 Then Exit Sub
        ' The delete is keyed by ID; the version is only used in the confirmation text.
        Dim id As String = DataGridView1.SelectedRows(0).Cells(0).Value
        Dim ver As String = DataGridView1.SelectedRows(0).Cells(1).Value
        If MsgBox("删除样表版本 " & ver & " 吗？", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        Dim s As String = GetWebData.SampleTable_Delete(id, YYYY)
        ' The list reloads even after a failure so the grid shows what the server now holds.
        If s <> "True" Then MsgBox(s)
        LoadList()
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
