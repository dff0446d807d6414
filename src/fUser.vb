''' <summary>
''' Manages user accounts from a grid: loading the list from a web service, adding, deleting,
''' resetting passwords, enabling and disabling users. Each row action copies the selected row's ID
''' and name into the two fields and calls a GetWebData method with YYYY. A "True" reply makes the
''' action reload the grid through LoadList and log the action and user name through Record. Any
''' other reply is shown to the user, and the grid is left as it was.
''' </summary>
Public Class FUser
    Private mUserID As String
    Private mUserName As String
    Dim append As Boolean = False
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        ' The permissions dialog is offered only if a user was added while this form was open; the
        ' form closes with OK either way.
        If append Then
            If MsgBox("新增了用户，要设置其权限吗", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dim pFUser_QX As New QX
                pFUser_QX.ShowDialog()
                pFUser_QX.Dispose()
            End If
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Dispose()
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Dim pFUser_Add As New fUserAdd

        ' The flag is set only when the add dialog returns OK, so a cancelled add neither triggers
        ' the permissions prompt nor reloads the list.
        If pFUser_Add.ShowDialog() = DialogResult.OK Then
            append = True
            LoadList()
        End If
        pFUser_Add.Dispose()
    End Sub

    Private Sub LoadList()

        ' The list request is authenticated with the logged-in user's credential.
        Dim compressedList As Byte() = GetWebData.Get_UserList(0, YYYY)
        Dim subResult As String = DecompressString(compressedList)
        ' The reply is either "False", "None", or comma-separated records; on the first two the
        ' text is shown and the old rows stay in the grid.
        If subResult <> "False" And subResult <> "None" Then
            Dim userRecords As String() = subResult.Split(New Char() {","c})
            DataGridView1.Rows.Clear()
            For Each userRecord In userRecords
                ' Each record has the form ID-Name-Flag, so "001-Tom-1" fills a row with 001 and
                ' Tom and marks it "禁用" because the flag is "1".
                Dim UserID As String = userRecord.Split(New Char() {"-"c})(0)
                Dim UserName As String = userRecord.Split(New Char() {"-"c})(1)
                Dim UserDisabled As String = userRecord.Split(New Char() {"-"c})(2)
                DataGridView1.Rows.Add(UserID, UserName, IIf(UserDisabled = "1", "禁用", ""))
            Next
        Else
            MsgBox(subResult)
        End If
    End Sub

    Private Sub FUser_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadList()
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        ' With no row selected nothing is done.
        If DataGridView1.SelectedRows.Count = 0 Then Exit Sub
        mUserID = DataGridView1.SelectedRows(0).Cells(0).Value
        mUserName = DataGridView1.SelectedRows(0).Cells(1).Value
        ' Either check alone blocks the delete, so a row with ID "000" or named "Administrator" is
        ' refused.
        If mUserID = "000" Or mUserName = "Administrator" Then
            MsgBox("Administrator用户是系统管理员账户，不能删除")
            Exit Sub
        End If
        If MsgBox("删除用户 " & mUserID & "," & mUserName & " 吗？", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' The service call runs only after the VPass dialog returns OK, and that dialog is
            ' disposed whether or not it was confirmed.
            Dim pVPass As New VPass
            If pVPass.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim subResult As String = GetWebData.User_Delete(mUserID, YYYY)
                If subResult <> "True" Then
                    MsgBox(subResult)
                Else
                    LoadList()
                    Record("删除用户", mUserName)
                End If
            End If
            pVPass.Dispose()
        End If

    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        If DataGridView1.SelectedRows.Count = 0 Then Exit Sub
        mUserID = DataGridView1.SelectedRows(0).Cells(0).Value
        mUserName = DataGridView1.SelectedRows(0).Cells(1).Value
        Dim subResult As String = GetWebData.User_ResetPass(mUserID, YYYY)
        If subResult <> "True" Then
            MsgBox(subResult)
        Else
            ' The row index is taken before the reload clears the grid, and the row at that same
            ' index is selected again afterwards.
            Dim sr As Integer = DataGridView1.CurrentRow.Index
            LoadList()
            DataGridView1.Rows(sr).Selected = True
            Record("重置用户密码", mUserName)
            ' The password in this message is fixed text and is not read from the service reply.
            MsgBox("用户'" & mUserName & "'的密码已重置为'123456'！")
        End If
    End Sub

    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick

    End Sub

    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        If DataGridView1.SelectedRows.Count = 0 Then Exit Sub
        mUserID = DataGridView1.SelectedRows(0).Cells(0).Value
        mUserName = DataGridView1.SelectedRows(0).Cells(1).Value
        ' The second argument is 0 here and 1 in the handler below; the logged action text marks 0
        ' as enable and 1 as disable.
        Dim subResult As String = GetWebData.User_Disable(mUserID, 0, YYYY)
        If subResult <> "True" Then
            MsgBox(subResult)
        Else
            Dim sr As Integer = DataGridView1.CurrentRow.Index
            LoadList()
            DataGridView1.Rows(sr).Selected = True
            Record("启用用户", mUserName)
        End If
    End Sub

    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        If DataGridView1.SelectedRows.Count = 0 Then Exit Sub
        mUserID = DataGridView1.SelectedRows(0).Cells(0).Value
        mUserName = DataGridView1.SelectedRows(0).Cells(1).Value
        Dim subResult As String = GetWebData.User_Disable(mUserID, 1, YYYY)
        If subResult <> "True" Then
            ' Unlike the enable handler, a failed disable shows a fixed message instead of the
            ' service reply.
            MsgBox("操作失败")
        Else
            Dim sr As Integer = DataGridView1.CurrentRow.Index
            LoadList()
            DataGridView1.Rows(sr).Selected = True
            Record("禁用用户", mUserName)
        End If
    End Sub
End Class
