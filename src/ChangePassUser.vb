' Lets the signed-in user change their own password. Each edit of TextBox2 rewrites Label4 with
' the strength rules the new password fails. Button1 goes ahead only when both new-password boxes
' are filled, they match and Label4 is empty. It then sends the old and new passwords,
' comma-joined and encrypted with pub_key, to the service. On success it rebuilds YYYY and records
' the change, then closes with OK.
Imports System.Text
Public Class ChangePassUser
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If TextBox2.Text = "" Or TextBox3.Text = "" Then
            MsgBox("新密码不能为空！")
            Exit Sub
        End If
        If TextBox2.Text <> TextBox3.Text Then
            MsgBox("两次新密码不一致！")
            Exit Sub
        End If
        ' Label4 is empty only when every rule checked by IsStrongPassword passed.
        If Label4.Text <> "" Then
            MsgBox("新密码不符合要求！")
            Exit Sub
        End If
        Dim strkey = Cls_RSA.RSAEncrypt(pub_key, TextBox1.Text & "," & TextBox2.Text)
        Dim s = GetWebData.ChangeMyPassword(UserID, strkey, YYYY)
        ' Any reply other than the exact text "True" is shown to the user as the error.
        If s <> "True" Then
            MsgBox(s)
            Exit Sub
        End If
        ' YYYY is then built from the new password, since later service calls pass it in.
        YYYY = Cls_RSA.RSAEncrypt(pub_key, UserID & "," & TextBox2.Text)
        Record("更改本人密码", UserName)
        MsgBox("密码更改完毕！")
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub ChangePass_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = Me.Text & " - " & UserName
    End Sub

    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged
        Label4.Text = IsStrongPassword(sender.text)
    End Sub
    ''' <summary>
    ''' Returns an empty string when P passes all eight checks. Otherwise it returns one line for
    ''' each failed rule, so "abc" lists the missing digit, capital and special character, the short
    ''' length and more.
    ''' </summary>
    Public Function IsStrongPassword(ByVal P As String) As String
        Dim s As New StringBuilder
        If IsPasswordStrong_Digit(P) = False Then s.Append("未包含数字" & vbLf)
        If IsPasswordStrong_Capital(P) = False Then s.Append("未包含大写字母" & vbLf)
        If IsPasswordStrong_Lowercase(P) = False Then s.Append("未包含小写字母" & vbLf)
        If IsPasswordStrong_Special(P) = False Then s.Append("未包含特殊字符!@#$^&?_" & vbLf)
        If IsPasswordStrong_Length(P) = False Then s.Append("长度不足8位" & vbLf)
        If IsPasswordStrong_Start(P) = False Then s.Append("未以字母开头" & vbLf)
        If IsPasswordStrong_comma(P) = False Then s.Append("不能有逗号" & vbLf)
        If IsPasswordStrong_Space(P) = False Then s.Append("不能有空格")
        Return s.ToString
    End Function
End Class
