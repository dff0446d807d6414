' Lets the user pick reporting periods from a tree of years and their periods, then hands the
' picked keys back as one comma-separated string. On load, LoadTree fills TreeView2 from the
' period list service. The buttons only change check marks: on every node, on quarter ends, on
' period 12, or on the selected node's period. Button4 then reads the checked child nodes into
' mSelectPeriod, and sets Cancel if none are checked.
Imports System.Text
Public Class SelectPeriod

    Private Sub SelectPeriod_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadTree(TreeView2)
    End Sub
    Sub LoadTree(TreeView As TreeView)

        ' Js1 and Js2 bracket the service call so its duration can be printed below.
        Js1 = Now
        '获取期间
        Dim GetPeriodList = GetWebData.Get_PeriodListA("").Split("`")

        Js2 = Now
        If GetPeriodList(0) <> "False" And GetPeriodList(0) <> "None" Then
            TreeView.Nodes.Clear()
            Dim NodesIndex, NodesBIndex As Integer
            For Each mstr In GetPeriodList
                Dim rYear = mstr.Split(",")(0)
                Dim rPeriod = mstr.Split(",")(1)
                Dim rVersionID = mstr.Split(",")(2)
                ' Year nodes are keyed by the year, so later entries for the same year reuse the
                ' existing node.
                NodesIndex = TreeView.Nodes.IndexOfKey(rYear)
                If NodesIndex = -1 Then TreeView.Nodes.Add(rYear, rYear & "年")

                NodesIndex = TreeView.Nodes.IndexOfKey(rYear)
                ' Child keys take the form "year.period", such as "2024.3". The later selection
                ' methods split on the dot to read the period, and a repeated year and period is
                ' added only once.
                NodesBIndex = TreeView.Nodes(NodesIndex).Nodes.IndexOfKey(rYear & "." & rPeriod)
                If NodesBIndex = -1 Then TreeView.Nodes(NodesIndex).Nodes.Add(rYear & "." & rPeriod, rPeriod & "月 [ 报表版本:" & rVersionID & " ]")
            Next
            ' Only the last year node added is expanded.
            If TreeView.Nodes.Count > 0 Then TreeView.Nodes(TreeView.Nodes.Count - 1).Expand()

            Debug.Print("获取期间数据用时：" & (Js2 - Js1).ToString)
        Else
            If GetPeriodList.Length > 1 Then MsgBox(GetPeriodList(1))
        End If

    End Sub


    ''' <summary>
    ''' YN chooses the action: 1 checks, 2 unchecks and 3 inverts. Any other value changes nothing,
    ''' but the method still recurses through every level.
    ''' </summary>
    Private Sub AllNode(Nodes As TreeNodeCollection, YN As Integer)
        For Each aNode As TreeNode In Nodes
            If YN = 1 Then
                aNode.Checked = True
            ElseIf YN = 2 Then
                aNode.Checked = False
            ElseIf YN = 3 Then
                aNode.Checked = Not aNode.Checked
            End If
            If aNode.Nodes.Count > 0 Then AllNode(aNode.Nodes, YN)
        Next
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        AllNode(TreeView2.Nodes, 1)
    End Sub
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        AllNode(TreeView2.Nodes, 3)
    End Sub

    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        AllNode(TreeView2.Nodes, 2)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        For Each aNode As TreeNode In TreeView2.Nodes
            If aNode.Nodes.Count > 0 Then AllNodeA(aNode.Nodes)
        Next
    End Sub
    Private Sub AllNodeA(Nodes As TreeNodeCollection)
        For Each aNode As TreeNode In Nodes
            Dim nPeriod = aNode.Name.Split(".")(1)
            ' The commas around both values force a whole-value match. For "2", the search string
            ' ",2," is not found in ",3,6,9,12,", even though "12" contains a 2.
            If ",3,6,9,12,".IndexOf("," & nPeriod & ",") >= 0 Then
                aNode.Checked = True
            Else
                aNode.Checked = False
            End If
        Next
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        For Each aNode As TreeNode In TreeView2.Nodes
            If aNode.Nodes.Count > 0 Then AllNodeB(aNode.Nodes)
        Next
    End Sub
    Private Sub AllNodeB(Nodes As TreeNodeCollection)
        For Each aNode As TreeNode In Nodes
            Dim nPeriod = aNode.Name.Split(".")(1)
            If nPeriod = "12" Then
                aNode.Checked = True
            Else
                aNode.Checked = False
            End If
        Next
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim SelectedNode = TreeView2.SelectedNode
        ' A year node has no dot in its name, so only a period node can set the period to match.
        If SelectedNode Is Nothing OrElse SelectedNode.Name.IndexOf(".") < 0 Then Exit Sub
        Dim m1 = SelectedNode.Name.Split(".")(1)
        For Each aNode As TreeNode In TreeView2.Nodes
            If aNode.Nodes.Count > 0 Then AllNodeC(aNode.Nodes, m1)
        Next
    End Sub
    Private Sub AllNodeC(Nodes As TreeNodeCollection, m1 As String)
        For Each aNode As TreeNode In Nodes
            Dim nPeriod = aNode.Name.Split(".")(1)
            ' Periods are compared as text, so one period is checked in every year.
            If nPeriod = m1 Then
                aNode.Checked = True
            Else
                aNode.Checked = False
            End If
        Next
    End Sub
    Private Sub TreeView2_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView2.AfterSelect
        Button5.Enabled = True

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim sb As New StringBuilder
        For Each aNode As TreeNode In TreeView2.Nodes
            If aNode.Nodes.Count > 0 Then
                Dim checkedKeys = AllNodeD(aNode.Nodes)
                ' A comma is added only when this year has checked periods. Years with none
                ' therefore leave no empty entries.
                If checkedKeys <> "" Then checkedKeys = checkedKeys & ","
                sb.Append(checkedKeys)
            End If
        Next
        ' Checking 2023.3 and 2024.12 gives "2023.3,2024.12". The check marks on year nodes are
        ' never read.
        If sb.Length > 0 Then sb.Remove(sb.Length - 1, 1) Else Me.DialogResult = DialogResult.Cancel
        mSelectPeriod = sb.ToString
    End Sub

    Private Function AllNodeD(Nodes As TreeNodeCollection) As String
        Dim sb As New StringBuilder
        For Each aNode As TreeNode In Nodes
            If aNode.Checked Then sb.Append(aNode.Name & ",")
        Next
        If sb.Length > 0 Then sb.Remove(sb.Length - 1, 1)
        Return sb.ToString
    End Function


End Class
