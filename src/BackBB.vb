''' <summary>
''' Lets the user take back units' submitted reports for the period mDate. On load it lists each
''' unit in UserPower(4) with its name and submission state. The return button calls ReturnReport
''' for every checked unit, records each success, and then rebuilds the list so the states refresh.
''' </summary>
Public Class BackBB
    Private Sub BackBB_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label1.Text = "期间：" & mDate.ToString("yyyy年MM月")
        LoadList()
    End Sub

    ''' <summary>
    ''' Lists the units in UserPower(4) (the user's return rights) with their names from the unit
    ''' directory of the period and whether each has been submitted.
    ''' </summary>
    Private Sub LoadList()
        ' Year and month are sent as plain numbers, so month 3 is sent as "3", not "03".
        Dim y = Year(mDate).ToString, m = Month(mDate).ToString
        Dim names As New Dictionary(Of String, String)
        Try
            Dim s = DecompressString(GetWebData.GetDWList("", "", y, m, "本级报表", "[rDepartment]", YYYY))
            ' Records read "parentKey,code-name".
            For Each i In s.Split("`")
                If i = "" Or i.IndexOf(",") < 0 Then Continue For
                Dim t = i.Split(",")(1)
                ' Records without a comma are skipped. Only the second comma field is used. In
                ' "k,12-Name-x" the code is "12" and the name is "Name-x", because only the first
                ' dash splits the two.
                If t.IndexOf("-") > 0 Then names(t.Split("-")(0)) = t.Substring(t.IndexOf("-") + 1)
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' If the directory fetch fails, names stays empty, so units are still listed but with a
        ' blank name.
        ListView1.Items.Clear()
        For Each dw In UserPower(4).Split(",")
            If dw = "" Then Continue For
            Dim it = ListView1.Items.Add(dw)
            it.SubItems.Add(If(names.ContainsKey(dw), names(dw), ""))
            it.SubItems.Add(IIf(GetWebData.IsEscalation(dw, y, m, YYYY) = "True", "已上报", "未上报"))
        Next
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If ListView1.CheckedItems.Count = 0 Then
            MsgBox("请勾选要退回的单位！")
            Exit Sub
        End If
        If MsgBox("退回所选单位" & mDate.ToString("yyyy年MM月") & "的上报吗？", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        For Each it As ListViewItem In ListView1.CheckedItems
            Dim s As String = GetWebData.ReturnReport(it.Text, Year(mDate).ToString, Month(mDate).ToString, YYYY)
            If s <> "True" Then
                MsgBox(s)
            Else
                Record("退回上报", it.Text & " " & it.SubItems(1).Text)
            End If
        Next
        LoadList()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
