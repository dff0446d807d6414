''' <summary>
''' Fills ComboBox1 with the department names for the year and month of mDate, and ComboBox2 with
''' user names, both taken from decompressed service replies. Button2 stores the two selections in
''' emDepartment and emUserName and closes the dialog with OK.
''' </summary>
Public Class EmpowerDepartmentUser
    Private Sub EmpowerDepartmentUser_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Load_Department()
    End Sub
    Public Function Load_Department() As Boolean
        Try
            Dim y = Year(mDate).ToString, m = Month(mDate).ToString
            Dim sPublicDataDWList = GetWebData.GetDWList("", "", y, m, "本级报表", "[rDepartment]", YYYY)
            Dim s = DecompressString(sPublicDataDWList)
            Dim a = s.Split("`"), n As String
            ComboBox1.Items.Clear()
            For Each i In a
                ' Takes the second comma field, from its first hyphen up to the next one, so
                ' "x,01-Dept" gives "Dept". A record without these throws, which leaves the list
                ' partly filled.
                n = i.Split(",")(1).Split("-")(1)
                If n.IndexOf("母公司") >= 0 Or n.IndexOf("差额表") >= 0 Then
                    Continue For
                End If
                ' The bracketed suffix is removed unless the name begins with the bare label.
                If n.IndexOf("合并报表") <> 0 Then n = n.Replace("(合并报表)", "")
                ComboBox1.Items.Add(n)
            Next
            If ComboBox1.Items.Count > 0 Then ComboBox1.SelectedIndex = 0
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' This runs outside the Try, so a failure here is not caught by this method.
        Dim strkey = YYYY
        Dim strPublicDataUserList As Byte() = GetWebData.Get_UserList(0, strkey)
        Dim s2 = DecompressString(strPublicDataUserList)
        ' "False" and "None" come back in place of a list and are shown as messages.
        If s2 <> "False" And s2 <> "None" Then
            Dim a = s2.Split(",")
            ComboBox2.Items.Clear()
            For Each i In a
                Dim n = i.Split("-")(1)
                ComboBox2.Items.Add(n)
            Next
            If ComboBox2.Items.Count > 0 Then ComboBox2.SelectedIndex = 0
        Else
            MsgBox(s2)
        End If
        ' Returns True even when either list failed to load.
        Return True
    End Function

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        emDepartment = ComboBox1.Text
        emUserName = ComboBox2.Text
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
