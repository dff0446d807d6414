Public Class ThisAddIn

    Private Sub ThisAddIn_Startup() Handles Me.Startup
        ' Until the report system is opened only 开启报表系统 is offered.
        Globals.Ribbons.Ribbon1.OpenCloseState(False)
        Globals.Ribbons.Ribbon1.AccessOrSqlserverButtonState()
    End Sub

    Private Sub ThisAddIn_Shutdown() Handles Me.Shutdown
        ' The logged-in user is logged out on the server; a failure must not stop Excel closing.
        If UserID <> "" Then
            Try
                GetWebData.LogOut(UserID, YYYY)
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub Application_SheetSelectionChange(ByVal Sh As Object, ByVal Target As Microsoft.Office.Interop.Excel.Range) Handles Application.SheetSelectionChange
        ' The ribbon's cell commands work on this stored selection.
        mSelection = Target
        mSelectionAddress = Target.Address
        ' 按列查询 takes exactly two Ctrl-selected cells.
        Globals.Ribbons.Ribbon1.Button20.Enabled = (Target.CountLarge = 2)
    End Sub

    Private Sub Application_SheetActivate(ByVal Sh As Object) Handles Application.SheetActivate
        ' While the system is open the ribbon follows the active sheet.
        If KG = False Then Exit Sub
        CreatTableButtonState(Sh)
        For Each item As Microsoft.Office.Tools.Ribbon.RibbonDropDownItem In Globals.Ribbons.Ribbon1.Gallery1.Items
            If item.Label = Sh.Name Then
                Globals.Ribbons.Ribbon1.Gallery1.SelectedItem = item
                Exit For
            End If
        Next
        Me.Application.ActiveWindow.DisplayHeadings = DisplayHeadings
    End Sub

End Class
