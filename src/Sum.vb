Public Class Sum
    ''' <summary>
    ''' 按列求和: in each area of the selection the bottom cell of every column gets the SUM of the
    ''' selected cells above it (B3:B11 gives B11 = SUM(B3:B10)). 按行求和: the rightmost cell of
    ''' every row gets the SUM of the selected cells to its left.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            Dim ws As Microsoft.Office.Interop.Excel.Worksheet = Globals.ThisAddIn.Application.ActiveSheet
            For Each a As String In mSelectionAddress.Split(",")
                Dim rg As Microsoft.Office.Interop.Excel.Range = ws.Range(a)
                Dim r1 As Integer = rg.Row, c1 As Integer = rg.Column
                Dim r2 As Integer = r1 + rg.Rows.Count - 1, c2 As Integer = c1 + rg.Columns.Count - 1
                If RadioButton1.Checked Then
                    If r2 = r1 Then Continue For
                    For c = c1 To c2
                        ws.Range(NtoA(r2, c)).Formula = "=SUM(" & NtoA(r1, c) & ":" & NtoA(r2 - 1, c) & ")"
                    Next
                Else
                    If c2 = c1 Then Continue For
                    For r = r1 To r2
                        ws.Range(NtoA(r, c2)).Formula = "=SUM(" & NtoA(r, c1) & ":" & NtoA(r, c2 - 1) & ")"
                    Next
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
