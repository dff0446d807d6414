Public Class FLogin
    ' User ID -> user name, from the server's user list.
    Private mNames As New Dictionary(Of String, String)

    Private Sub FLogin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The list is fetched before anyone logs in, so it is authenticated with the service secret.
        Dim s = DecompressString(GetWebData.Get_UserList(0, Cls_RSA.RSAEncrypt(pub_key, "valvatra")))
        If s = "False" Or s = "None" Then
            MsgBox(s)
            Exit Sub
        End If
        ComboBox1.Items.Clear()
        For Each i In s.Split(",")
            ' Items are "ID-Name-flag"; flag 1 marks a disabled user, who cannot log in.
            Dim a = i.Split("-")
            mNames(a(0)) = a(1)
            If a(2) <> "1" Then ComboBox1.Items.Add(a(0) & "-" & a(1))
        Next
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The combo holds "ID-Name" items, but a typed plain ID is accepted too.
        Dim id = ComboBox1.Text.Split("-")(0).Trim
        If id = "" Or TextBox1.Text = "" Then
            MsgBox("用户和密码不能为空！")
            Exit Sub
        End If
        Dim yy = Cls_RSA.RSAEncrypt(pub_key, id & "," & TextBox1.Text)
        If GetWebData.VerifyPass(yy) <> "True" Then
            MsgBox("用户名或密码错误！")
            TextBox1.Text = ""
            TextBox1.Focus()
            Exit Sub
        End If
        UserID = id
        UserName = If(mNames.ContainsKey(id), mNames(id), "")
        YYYY = yy
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
