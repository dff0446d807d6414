''' <summary>
''' Dialog that adds a user through GetWebData: the ID box is filled from the server on load,
''' Button1 submits both text boxes and closes with OK only on a "True" reply, and Button2 cancels.
''' </summary>
Public Class fUserAdd
    Private Sub fUserAdd_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The server proposes the next free user ID.
        TextBox1.Text = GetWebData.User_GetID(YYYY)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim s As String = GetWebData.User_Add(TextBox1.Text, TextBox2.Text, YYYY)
        ' Any other reply is shown as it is, and the dialog stays open.
        If s <> "True" Then
            MsgBox(s)
            Exit Sub
        End If
        Record("增加用户", TextBox2.Text)
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
