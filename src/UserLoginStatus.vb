''' <summary>
''' Shows each user's login status in DataGridView1 and refreshes it on load, on Button1 and on
''' every Timer1 tick, all through GX. GX splits the reply from GetWebData.LoginStatus into
''' backtick-separated rows of comma-separated cells. It compares the fourth cell of each row with
''' the latest version that NewBB downloads, or with SoftVer when that comes back empty. Button2
''' closes the dialog with Cancel.
''' </summary>
Public Class UserLoginStatus

    Private Sub UserLoginStatus_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GX() '更新页面
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        GX() '更新页面
    End Sub
    ''' <summary>
    ''' 更新页面
    ''' </summary>
    Public Sub GX()

        Dim RetV = GetWebData.LoginStatus(YYYY) '获取当前用户数据
        Try
            ' On "False" the old rows stay in the grid, while "None" empties it.
            If RetV = "False" Then
                MsgBox("权限验证失败")
            ElseIf RetV = "None" Then
                Me.DataGridView1.Rows.Clear() '清除以前数据
            Else

                ' The version is fetched once per refresh, so every timer tick downloads the file
                ' again.
                Dim SVer = NewBB()

                Me.DataGridView1.Rows.Clear() '清除以前数据
                Dim DataList = RetV.Split("`"c)

                For Each Data As String In DataList
                    Me.DataGridView1.Rows.Add(Data.Split(","c))
                    If SVer = "" Then SVer = SoftVer
                    ' A record with fewer than four fields throws here, and the catch below clears
                    ' the grid.
                    If Data.Split(","c)(3) <> SVer Then
                        Me.DataGridView1.Rows(Me.DataGridView1.Rows.Count - 1).Cells(3).Style.ForeColor = Color.Red
                        Me.DataGridView1.Rows(Me.DataGridView1.Rows.Count - 1).Cells(3).Value = Me.DataGridView1.Rows(Me.DataGridView1.Rows.Count - 1).Cells(3).Value & "[非最新版]"
                    End If

                Next

            End If
        Catch ex As Exception
            Me.DataGridView1.Rows.Clear() '清除以前数据
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Function NewBB() As String
        Dim SFJT = True '是否继续
        Dim wjlj As String = "D:\RsVer.txt"
        If My.Computer.FileSystem.FileExists(wjlj) = True Then
            My.Computer.FileSystem.DeleteFile(wjlj)
        End If
        Try
            ' The download has no UI, a 10000 ms timeout and overwrite set; any failure leaves an
            ' empty result.
            My.Computer.Network.DownloadFile(My.Settings.VersionFileUrl, wjlj, "", "", False, 10000, True)
        Catch ex As Exception
            SFJT = False
            MsgBox("获取最新版本文件失败!")
        End Try

        Dim xvvB As String
        If SFJT Then
            If My.Computer.FileSystem.FileExists(wjlj) Then
                Dim odr As System.IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(wjlj)
                ' Only the first line is taken as the version.
                xvvB = odr.ReadLine() '最新版
                odr.Close()
            Else
                xvvB = ""
            End If
        Else
            xvvB = ""
        End If

        Return xvvB
    End Function

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        GX()
    End Sub
End Class
