Imports Microsoft.Office.Interop.Excel

Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

#Region "跨期查询之多数据一单位"

    ''' <summary>
    ''' 跨期查询之多数据一单位
    ''' </summary>
    Public Sub MultipleDataWithSingleUnits()
        ' The active sheet is kept because the header cells of the new sheet are later read as
        ' addresses on this sheet.
        Dim XlSheet As Worksheet = Globals.ThisAddIn.Application.ActiveSheet
        Dim Form As New SelectPeriod
        ' Cancelling the period dialog ends the query before any web request is made.
        If Form.ShowDialog = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
        ' The selection is sent in the form SelectionAddressToStringRC gives it, together with the
        ' sheet name and the year and month of mDate as strings.
        Dim Result As Byte() = GetWebData.MultipleDataWithSingleUnits(mDW, XlSheet.Name, SelectionAddressToStringRC(mSelection), mSelectPeriod, CurentDatabaseQuestDataTable,
                                                                      CurentDatabaseQuestDepartmentTable, Year(mDate).ToString, Month(mDate).ToString, YYYY)
        Dim Out As String
        Dim iResult As String()
        Out = DecompressString(Result)
        ' A whole reply of "False" or "None" means there is nothing to show, and the method ends
        ' without a message.
        If Out = "False" Or Out = "None" Then
        Else
            ' Pieces are split on backticks. When the first piece is "None", the second piece
            ' holds the reason shown to the user, so such a reply needs at least two pieces.
            iResult = Out.Split(New Char() {"`"c})
            If iResult(0) = "None" Then
                MsgBox("没有返回数据" & vbLf & iResult(1))
            Else
                Dim xlBook As Workbook = Globals.ThisAddIn.Application.Workbooks.Add
                Dim XlSheetMultipleData As Worksheet = xlBook.ActiveSheet
                ' Lets the new workbook paint before the tip is shown.
                System.Windows.Forms.Application.DoEvents()
                ShowTip("正在填充数据.........")
                '关闭屏幕更新，可以提高速度
                XlSheetMultipleData.Application.ScreenUpdating = False
                Dim CellAddress, CellValue As String
                Dim entryCount As Integer = 0
                Dim Rng As Range
                For Each item As String In iResult
                    ' Each piece must be "address,value", for example "B2,1500" puts 1500 in B2. A
                    ' piece with no comma throws here, with screen updating already turned off.
                    CellAddress = item.Split(New Char() {","c})(0)
                    CellValue = item.Split(New Char() {","c})(1)
                    XlSheetMultipleData(CellAddress).Value2 = CellValue
                    entryCount = entryCount + 1
                Next
                ShowTip("")

                ' The box runs from A1 to the used row and column counts, so the data is taken to
                ' start at A1. It gets medium top and bottom edges, thin inside lines and no left,
                ' right or diagonal lines.
                With XlSheetMultipleData(NtoA(1, 1) & ":" & NtoA(XlSheetMultipleData.UsedRange.Rows.Count, XlSheetMultipleData.UsedRange.Columns.Count))
                    .Borders(XlBordersIndex.xlDiagonalDown).LineStyle = Constants.xlNone
                    .Borders(XlBordersIndex.xlDiagonalUp).LineStyle = Constants.xlNone
                    .Borders(XlBordersIndex.xlEdgeLeft).LineStyle = Constants.xlNone
                    With .Borders(XlBordersIndex.xlEdgeTop)
                        .LineStyle = XlLineStyle.xlContinuous
                        .Color = 0
                        .TintAndShade = 0
                        .Weight = Microsoft.Office.Core.XlBorderWeight.xlMedium
                    End With
                    With .Borders(XlBordersIndex.xlEdgeBottom)
                        .LineStyle = XlLineStyle.xlContinuous
                        .Color = 0
                        .TintAndShade = 0
                        .Weight = Microsoft.Office.Core.XlBorderWeight.xlMedium
                    End With
                    .Borders(XlBordersIndex.xlEdgeRight).LineStyle = Constants.xlNone
                    With .Borders(XlBordersIndex.xlInsideVertical)
                        .LineStyle = XlLineStyle.xlContinuous
                        .Color = 0
                        .TintAndShade = 0
                        .Weight = Microsoft.Office.Core.XlBorderWeight.xlThin
                    End With
                    With .Borders(XlBordersIndex.xlInsideHorizontal)
                        .LineStyle = XlLineStyle.xlContinuous
                        .Color = 0
                        .TintAndShade = 0
                        .Weight = Microsoft.Office.Core.XlBorderWeight.xlThin
                    End With
                End With
                Globals.ThisAddIn.Application.ActiveWindow.DisplayGridlines = False

                ' Only row 1 is the header here. It is centred, bold and shaded.
                Rng = XlSheetMultipleData(NtoA(1, 1) & ":" & NtoA(1, XlSheetMultipleData.UsedRange.Columns.Count))
                With Rng
                    .HorizontalAlignment = XlHAlign.xlHAlignCenter
                    .VerticalAlignment = XlVAlign.xlVAlignCenter
                    .Font.Bold = True
                End With
                With Rng.Interior
                    .Pattern = XlPattern.xlPatternSolid
                    .PatternColorIndex = XlPattern.xlPatternAutomatic
                    .Color = 15917529
                    .TintAndShade = 0
                    .PatternTintAndShade = 0
                End With
                ' Column A from row 2 down holds the row labels. They are bold and shaded, and
                ' shown as a four-digit year, 年, a two-digit month and 月.
                Rng = XlSheetMultipleData(NtoA(2, 1) & ":" & NtoA(XlSheetMultipleData.UsedRange.Rows.Count, 1))
                With Rng
                    .Font.Bold = True
                End With
                With Rng.Interior
                    .Pattern = XlPattern.xlPatternSolid
                    .PatternColorIndex = XlPattern.xlPatternAutomatic
                    .Color = 15917529
                    .TintAndShade = 0
                    .PatternTintAndShade = 0
                End With
                With Rng
                    .HorizontalAlignment = Constants.xlCenter
                    .VerticalAlignment = Constants.xlCenter
                    .WrapText = False
                    .Orientation = 0
                    .AddIndent = False
                    .IndentLevel = 0
                    .ShrinkToFit = False
                    .ReadingOrder = Constants.xlContext
                    .MergeCells = False
                End With
                Rng.NumberFormatLocal = "yyyy""年""mm""月"""
                Dim sourceColor As Object
                ' Each header in row 1 is used as a cell address on the source sheet. If that
                ' source cell is unlocked or its fill colour reads "65535", the column from row 2
                ' down gets the Comma style. The loop stops one column short of the last used
                ' column, and a header that is not a valid address throws.
                For i As Integer = 2 To XlSheetMultipleData.UsedRange.Columns.Count - 1
                    sourceColor = XlSheet(XlSheetMultipleData(NtoA(1, i)).Value2).Cells.Interior.Color.ToString
                    If XlSheet(XlSheetMultipleData(NtoA(1, i)).Value2).Locked = False Or sourceColor = "65535" Then
                        XlSheetMultipleData(NtoA(2, i) & ":" & NtoA(XlSheetMultipleData.UsedRange.Rows.Count, i)).Style = "Comma"
                    End If
                Next
                XlSheetMultipleData.UsedRange.Font.Name = "宋体"
                XlSheetMultipleData.UsedRange.Columns.AutoFit()
                ' Every used row gets the same height of 20, after AutoFit has sized the columns.
                Rng = XlSheetMultipleData.Rows("1:" & XlSheetMultipleData.UsedRange.Rows.Count)
                Rng.RowHeight = 20
                XlSheetMultipleData.Name = "多数据一单位跨期间查询"
                XlSheetMultipleData.PageSetup.BlackAndWhite = True
                ' B2 is selected before freezing, so row 1 and column A stay in view while
                ' scrolling.
                XlSheetMultipleData.Range("B2").Select()
                XlSheetMultipleData.Application.ActiveWindow.FreezePanes = True
                XlSheetMultipleData.Application.ScreenUpdating = True

                ' The debug line reports the span from Js1 to Js2, not Js3, together with the
                ' number of pieces written.
                Js3 = Now
                Dim sb As New Text.StringBuilder
                sb.Append("提取数据用时：" & (Js2 - Js1).ToString)
                Debug.Print(sb.ToString & ",共 " & entryCount & " 条数据")
            End If
        End If
    End Sub

#End Region

    Private Sub Button72_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button72.Click
        ' The dialog is modal, so it is disposed only after the user closes it.
        Dim frm As New UserLoginStatus
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub Button73_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button73.Click
        ' KG keeps OpenWorkbook's result, which is False when no file is chosen or the file is
        ' rejected. It then decides through OpenCloseState whether the groups and Tab2 are shown,
        ' and the panel is refreshed last.
        KG = OpenWorkbook()
        OpenCloseState(KG)
        UpdatePanelInformation()
    End Sub

End Class
