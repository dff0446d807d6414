''' <summary>
''' Manages login requests from client machines. It lists them from the server and lets the user
''' authorize, revoke or delete the selected record. Each action is keyed by the record ID in the
''' first column. After every action the grid is reloaded from the server, so it shows the server's
''' state rather than local edits.
''' </summary>
Public Class LoginEmpower
    Private Sub LoginEmpower_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadList()
    End Sub

    ''' <summary>
    ''' Records are separated by backticks, each "ID,HostName,LocalIP,State,Department,UserName,
    ''' RequestTime"; "None" means none.
    ''' </summary>
    Private Sub LoadList()
        Dim s As String = GetWebData.LoginEmpower_LoadList(YYYY)
        DataGridView1.Rows.Clear()
        ' An empty reply is treated like "None" and leaves the grid empty without a message.
        If s = "None" Or s = "" Then Exit Sub
        If s = "False" Then
            MsgBox(s)
            Exit Sub
        End If
        For Each i In s.Split("`")
            If i = "" Then Continue For
            ' Splitting into at most seven parts keeps any commas inside the last field,
            ' RequestTime. A record with fewer than seven fields makes the indexing below throw.
            Dim a = i.Split(New Char() {","c}, 7)
            DataGridView1.Rows.Add(a(0), a(1), a(2), a(3), a(4), a(5), a(6))
        Next
    End Sub

    '授权: the unit and user noted for the machine come from EmpowerDepartmentUser.
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        If DataGridView1.SelectedRows.Count = 0 Then Exit Sub
        Dim id As String = DataGridView1.SelectedRows(0).Cells(0).Value
        Dim f As New EmpowerDepartmentUser
        ' emDepartment and emUserName are read only after the dialog returns OK, so cancelling
        ' sends nothing.
        If f.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim s As String = GetWebData.LoginEmpower_Empower_ON(id, emDepartment, emUserName, YYYY)
        If s <> "True" Then MsgBox(s)
        LoadList()
    End Sub

    '取消授权
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        If DataGridView1.SelectedRows.Count = 0 Then Exit Sub
        Dim s As String = GetWebData.LoginEmpower_Empower_OFF(DataGridView1.SelectedRows(0).Cells(0).Value, YYYY)
        If s <> "True" Then MsgBox(s)
        LoadList()
    End Sub

    '删除
    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        If DataGridView1.SelectedRows.Count = 0 Then Exit Sub
        If MsgBox("删除主机 " & DataGridView1.SelectedRows(0).Cells(1).Value & " 的登录记录吗？", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        Dim s As String = GetWebData.LoginEmpower_Delete(DataGridView1.SelectedRows(0).Cells(0).Value, YYYY)
        If s <> "True" Then MsgBox(s)
        LoadList()
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
