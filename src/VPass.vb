''' <summary>
''' Dialog that asks the logged-in user to re-enter their password. It sends "UserID,password",
''' RSA-encrypted with pub_key, to the server. It closes with OK only when the server replies
''' exactly "True".
''' </summary>
Public Class VPass
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If TextBox1.Text = "" Then
            MsgBox("密码不能为空！")
            Exit Sub
        End If
        ' The password is checked by the server against the logged-in user.
        If GetWebData.VerifyPass(Cls_RSA.RSAEncrypt(pub_key, UserID & "," & TextBox1.Text)) <> "True" Then
            MsgBox("密码错误！")
            ' After a wrong password the box is cleared and refocused, so the user can retry
            ' without reopening the dialog.
            TextBox1.Text = ""
            TextBox1.Focus()
            Exit Sub
        End If
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub VPass_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Adds the user's name to the title so it shows whose password is being asked for.
        Me.Text = Me.Text & " - " & UserName
    End Sub
End Class
