''' <summary>
''' A dialog for picking a unit from a tree that is fetched from a web service and filtered by the
''' text in TextBox1. Load_Department rebuilds the tree when the form loads and after each valid
''' filter change. Button1 checks the user's unit permission, stores the chosen code and name in the
''' shared mDW and mDWName, calls SetDepartment and closes with OK. Button2 cancels.
''' currentUnitNodes lets AfterSelect undo the icon marking that loading applies.
''' </summary>
Public Class SelectDW
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
    Private Sub SelectDW_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Load_Department()
    End Sub
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        ' Rejected filter text only shows a message, so the tree keeps its previous contents.
        If VParams(TextBox1.Text) = False Then
            MsgBox("只能输入字母数字或汉字！")
            Exit Sub
        End If
        Load_Department()
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If TreeView1.SelectedNode Is Nothing Then
            Exit Sub
        End If
        ' Node text is split on "-": for "A01-Sales", A01 is checked and stored as the code and
        ' Sales as the name.
        If CheckUserPower_Department(TreeView1.SelectedNode.Text.Split("-")(0), True) = True Then '判断有没有单位权限
            mDW = TreeView1.SelectedNode.Text.Split("-")(0)
            mDWName = TreeView1.SelectedNode.Text.Split("-")(1)
            SetDepartment(mDW)
            Me.DialogResult = DialogResult.OK
        Else
            Exit Sub
        End If
    End Sub
#Region "树形"
    Function Load_Department() As Boolean
        Try
            Dim ts1 As Date, ts2 As Date
            Dim tnn() As TreeNode
            Dim YY As String = Year(mDate).ToString
            Dim MM As String = Month(mDate).ToString
            ts1 = Now
            ' The year and month come from mDate; the reply is compressed bytes that are unpacked
            ' to text.
            Dim tmpFileByte() As Byte = GetWebData.GetDWList(UserID, TextBox1.Text, YY, MM, CurentDatabaseQuestDataTable, CurentDatabaseQuestDepartmentTable, YYYY)
            Dim dwListText As String = DecompressString(tmpFileByte)
            ts2 = Now
            ' The replies "False" and "None" are treated as no result and just empty the tree.
            If dwListText <> "False" And dwListText <> "None" Then
                ' Records are separated by backticks. In each record, field 0 is the parent key
                ' and field 1 is the display text, whose part before "-" becomes the node's own
                ' key.
                Dim records() As String = dwListText.Split("`")
                TreeView1.BeginUpdate()
                TreeView1.Nodes.Clear()
                Dim ssID, ssName, ssN As String
                For Each dwRecord As String In records
                    If dwRecord <> "" Then
                        ssID = dwRecord.Split(",")(0)
                        ssName = dwRecord.Split(",")(1)
                        ssN = dwRecord.Split(",")(1).Split("-")(0)
                        ' A record goes under its parent only if that parent is already in the
                        ' tree; otherwise it becomes a root node.
                        tnn = TreeView1.Nodes.Find(ssID, True)
                        If tnn.Length > 0 Then
                            tnn(0).Nodes.Add(ssN, ssName)
                        Else
                            TreeView1.Nodes.Add(ssN, ssName)
                        End If
                    End If
                Next
                TreeView1.ExpandAll()
                If TreeView1.Nodes.Count > 0 Then
                    TreeView1.TopNode = TreeView1.Nodes(0)
                End If
                ' Marks the current unit's node; currentUnitNodes is kept so AfterSelect can restore
                ' its normal icon.
                currentUnitNodes = TreeView1.Nodes.Find(mDW, True)
                If currentUnitNodes.Length > 0 Then
                    currentUnitNodes(0).ImageIndex = 1
                End If
                TreeView1.EndUpdate()
                Debug.Print("获取单位名录用时:" & (ts2 - ts1).ToString)
            Else
                TreeView1.Nodes.Clear()
            End If
        Catch ex As Exception
            ' Ends any BeginUpdate that ran before the exception.
            TreeView1.EndUpdate()
            MsgBox(ex.Message)
        End Try
        ' Returns True whether or not loading succeeded.
        Return True
    End Function
    Dim currentUnitNodes() As TreeNode
    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        ' Restores the normal icon of the unit that was marked during loading.
        If currentUnitNodes IsNot Nothing AndAlso currentUnitNodes.Length > 0 Then
            currentUnitNodes(0).ImageIndex = 0
        End If
        e.Node.SelectedImageIndex = 1
    End Sub
    Private Sub TreeView1_Leave(sender As Object, e As EventArgs) Handles TreeView1.Leave

    End Sub
    Private Sub TreeView1_BeforeSelect(sender As Object, e As TreeViewCancelEventArgs) Handles TreeView1.BeforeSelect

    End Sub
#End Region
End Class
