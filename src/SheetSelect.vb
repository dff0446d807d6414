''' <summary>
''' Dialog for choosing sheets, which uses the shared string sSheetSelect for both input and output
''' as comma-separated names. Confirming writes back only the checked names, in list order, and
''' returns OK. Cancel leaves sSheetSelect as it was.
''' </summary>
Public Class SheetSelect
    Private Sub SheetSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The caller presets sSheetSelect to every sheet of the book; all start checked.
        CheckedListBox1.Items.Clear()
        For Each n In sSheetSelect.Split(",")
            ' Empty pieces from doubled or trailing commas are skipped.
            If n <> "" Then CheckedListBox1.Items.Add(n, True)
        Next
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Rejecting an empty selection keeps sSheetSelect from ever being written back as an empty
        ' string.
        If CheckedListBox1.CheckedItems.Count = 0 Then
            MsgBox("请至少选择一个工作表！")
            Exit Sub
        End If
        Dim a As New List(Of String)
        For Each n In CheckedListBox1.CheckedItems
            a.Add(n.ToString)
        Next
        sSheetSelect = String.Join(",", a)
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
