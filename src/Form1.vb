Public Class Form1
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The new period is preset to the month after the current one.
        Dim d = mDate.AddMonths(1)
        ComboBox1.Items.Clear()
        For y = d.Year - 2 To d.Year + 2
            ComboBox1.Items.Add(y.ToString)
        Next
        ComboBox2.Items.Clear()
        For m = 1 To 12
            ComboBox2.Items.Add(m.ToString)
        Next
        ComboBox1.Text = d.Year.ToString
        ComboBox2.Text = d.Month.ToString
        Label3.Text = "当前报表期间：" & Format(mDate, "yyyy年MM月")
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The period date is the last day of the month, the same convention as the server's.
        mDate = DateStoD(CInt(ComboBox1.Text), CInt(ComboBox2.Text))
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
