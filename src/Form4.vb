''' <summary>
''' Edits the user's 是/否 properties with check boxes. Saving sends the eight items, comma-joined, to
''' the server. Only on success does it reload UserProperty through GetUserProperty1 and close with
''' OK.
''' </summary>
Public Class Form4
    Private Sub Form4_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' UserProperty holds 8 "是"/"否" items; 5 and 6 have no check box and are sent back as they are.
        CheckBox1.Checked = (UserProperty(0) = "是")
        CheckBox2.Checked = (UserProperty(1) = "是")
        CheckBox3.Checked = (UserProperty(2) = "是")
        CheckBox4.Checked = (UserProperty(3) = "是")
        CheckBox5.Checked = (UserProperty(4) = "是")
        CheckBox6.Checked = (UserProperty(7) = "是")
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Dim p(7) gives eight slots, indexes 0 to 7, matching the layout of UserProperty.
        Dim p(7) As String
        p(0) = IIf(CheckBox1.Checked, "是", "否")
        p(1) = IIf(CheckBox2.Checked, "是", "否")
        p(2) = IIf(CheckBox3.Checked, "是", "否")
        p(3) = IIf(CheckBox4.Checked, "是", "否")
        p(4) = IIf(CheckBox5.Checked, "是", "否")
        p(5) = UserProperty(5)
        p(6) = UserProperty(6)
        p(7) = IIf(CheckBox6.Checked, "是", "否")
        Dim s As String = GetWebData.SetUserProperty(UserID, String.Join(",", p), YYYY)
        ' Any reply other than "True" is shown and the form stays open, so UserProperty is left
        ' unchanged.
        If s <> "True" Then
            MsgBox(s)
            Exit Sub
        End If
        GetUserProperty1()
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
