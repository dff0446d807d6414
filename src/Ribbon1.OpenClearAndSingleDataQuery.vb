' Handles the report ribbon's actions: opening a report template workbook, switching ribbon groups
' on or off, clearing report contents, opening admin dialogs, and running a cross-period query
' whose server reply is written into a new workbook. Most click handlers first pass permission
' checks on the button label, department and sheet name, then log the action through Record before
' doing the work. OpenWorkbook leaves CurBook holding the opened path on success and empty text
' otherwise. OpenCloseState decides which of the ON/OFF buttons shows and passes the same flag to
' ShouHide, so the button and the groups stay in step.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools.Ribbon
Imports System.Windows.Forms

Partial Public Class Ribbon1
    Inherits RibbonBase

#Region "定位打开文件"
    ''' <summary>
    ''' Returns False when the dialog is cancelled or when opening the file or reading its name BB
    ''' fails. It returns True otherwise, even if closing the previous workbook failed.
    ''' </summary>
    Public Function OpenWorkbook() As Boolean
        Dim Result As Boolean = True
        ' Clearing FileName stops the previous choice from being offered again.
        OpenFileDialog1.Filter = "电子表格文件|*.xlsx"
        OpenFileDialog1.Title = "选择一个报表样表"
        OpenFileDialog1.Multiselect = False
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Try
                ' Closes the active workbook before the new one opens. Any error here is swallowed
                ' so the open still goes ahead.
                If Globals.ThisAddIn.Application.Workbooks.Count > 0 Then
                    Globals.ThisAddIn.Application.ActiveWorkbook.Close()
                End If
            Catch ex As Exception
            End Try
            Try
                Globals.ThisAddIn.Application.Workbooks.Open(OpenFileDialog1.FileName)
                CurBook = OpenFileDialog1.FileName

                ' Reading the workbook name "BB" throws when the name is missing, which sends a
                ' workbook that isn't a template into the Catch. When the name exists, its cell
                ' value becomes the template version.
                CurrentSampleTableVersion = Globals.ThisAddIn.Application.ActiveWorkbook.Names.Item("BB").RefersToRange.Value2
            Catch ex As Exception
                MsgBox("打开的电子表格非系统专用报表样式")
                ' Only the chosen file is closed, and only when it did open.
                If Globals.ThisAddIn.Application.ActiveWorkbook IsNot Nothing AndAlso Globals.ThisAddIn.Application.ActiveWorkbook.FullName = OpenFileDialog1.FileName Then
                    Globals.ThisAddIn.Application.ActiveWorkbook.Close()
                End If
                CurBook = ""
                Result = False
            End Try
            ' Runs on both the success and the failure path once a file has been chosen. It turns
            ' events back on and keeps cell drag-and-drop off.
            Globals.ThisAddIn.Application.EnableEvents = True
            Globals.ThisAddIn.Application.CellDragAndDrop = False
        Else
            Result = False
            CurBook = ""
        End If

        Return Result
    End Function
#End Region
#Region "隐藏对象按钮"
    ''' <summary>
    ''' Only shows these controls; nothing in this method hides them again.
    ''' </summary>
    Public Sub AccessOrSqlserverButtonState()
        Button3.Visible = True
        Button52.Visible = True
        Button53.Visible = True
        Button20.Visible = True
        Separator13.Visible = True
    End Sub
#End Region
#Region "打开/关闭函数"
    ''' <summary>
    ''' When Y is True, the OFF button (Button69) and the groups are shown and the ON button is
    ''' hidden. When Y is False, the reverse happens. Both images are reassigned on every call.
    ''' </summary>
    Public Sub OpenCloseState(Y As Boolean)
        Button68.Image = My.Resources._ON
        Button69.Image = My.Resources.OFF
        If Y Then
            Button68.Visible = False
            Button69.Visible = True
        Else
            Button68.Visible = True
            Button69.Visible = False
        End If
        ShouHide(Y)
    End Sub
#End Region
#Region "按钮可见性设置"
    ''' <summary>
    ''' With no argument, Y defaults to False and every listed group and Tab2 is hidden.
    ''' </summary>
    Public Sub ShouHide(Optional Y As Boolean = False)
        Group8.Visible = Y
        Group9.Visible = Y
        Group7.Visible = Y
        Group11.Visible = Y
        Group12.Visible = Y
        Group13.Visible = Y
        Group14.Visible = Y
        Tab2.Visible = Y
    End Sub
#End Region

#Region "清除报表内容"
    ''' <summary>
    ''' The guards run in order: function permission by the button label, department mDW, the active
    ''' sheet name, then IsCurBook. The first one to fail exits before anything is cleared, and the
    ''' log entry is written only after the clear.
    ''' </summary>
    Private Sub SplitButton2_Click(sender As Object, e As RibbonControlEventArgs) Handles SplitButton2.Click
        If CheckUserPower_GN(sender.label, True) = False Then Exit Sub
        If CheckUserPower_Department(mDW, True) = False Then Exit Sub

        Dim sheet As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveSheet
        If CheckUserPower_BB(sheet.Name, True) = False Then Exit Sub

        If IsCurBook() = False Then Exit Sub

        ClearCurrentTable(True)
        Record("清除当前报表内容", sheet.Name)
    End Sub

    ''' <summary>
    ''' Forwards its own sender, so the permission check uses Button49's label rather than
    ''' SplitButton2's.
    ''' </summary>
    Private Sub Button49_Click_1(sender As Object, e As RibbonControlEventArgs) Handles Button49.Click
        SplitButton2_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Unlike the single-table clear, there is no sheet-level check here. The user must confirm
    ''' before anything is cleared.
    ''' </summary>
    Private Sub Button64_Click_1(sender As Object, e As RibbonControlEventArgs) Handles Button64.Click
        If CheckUserPower_GN(sender.label, True) = False Then Exit Sub
        If CheckUserPower_Department(mDW, True) = False Then Exit Sub
        If IsCurBook() = False Then Exit Sub

        If MsgBox("清除后无法恢复，确定要这样做吗？", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Js1 = Now
            ' ClearAllTableB is tried first. Any exception falls back to ClearAllTableA with the
            ' same arguments, and Js1 and Js2 bracket the time taken by whichever one ran.
            Try
                ClearAllTableB(True, False)
            Catch ex As Exception
                ClearAllTableA(True, False)
            End Try
            Js2 = Now
            Record("清除全部报表内容", mDWName)
        End If
    End Sub
#End Region

#Region "其他按钮"
    ''' <summary>
    ''' Prints each used cell's interior colour to the debug output and changes nothing in the
    ''' workbook.
    ''' </summary>
    Private Sub Button21_Click_1(sender As Object, e As RibbonControlEventArgs) Handles Button21.Click
        Dim CellColor As Object
        Dim ws As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet
        For Each cell As Excel.Range In ws.UsedRange
            CellColor = cell.Interior.Color.ToString()
            Debug.Print(CellColor)
        Next
    End Sub

    Private Sub Ribbon1_Load(sender As Object, e As RibbonUIEventArgs) Handles MyBase.Load

    End Sub

    Private Sub Button58_Click(sender As Object, e As RibbonControlEventArgs) Handles Button58.Click
        Dim mAbout As New About
        mAbout.ShowDialog()
    End Sub

    Private Sub Button26_Click_1(sender As Object, e As RibbonControlEventArgs) Handles Button26.Click
        If CheckUserPower_GN(sender.label, True) = False Then Exit Sub

        ' This dialog opens without a log entry, while the two admin dialogs below log through
        ' Record first.
        Dim mSysLog As New SysLog
        mSysLog.ShowDialog()
    End Sub

    Private Sub Button65_Click(sender As Object, e As RibbonControlEventArgs) Handles Button65.Click
        If CheckUserPower_GN(sender.label, True) = False Then Exit Sub

        Record("打开样表文件管理", "")
        Dim mSampleTableManagement As New SampleTableManagement
        mSampleTableManagement.ShowDialog()
    End Sub

    Private Sub Button54_Click(sender As Object, e As RibbonControlEventArgs) Handles Button54.Click
        If CheckUserPower_GN(sender.label, True) = False Then Exit Sub

        Record("打开登录授权管理", "")
        Dim mLoginEmpower As New LoginEmpower
        mLoginEmpower.ShowDialog()
    End Sub
#End Region

#Region "单数据多单位跨期间查询"
    ''' <summary>
    ''' Checks the function permission and the active sheet name, logs the action, then runs the
    ''' query.
    ''' </summary>
    Private Sub Button70_Click(sender As Object, e As RibbonControlEventArgs) Handles Button70.Click
        If CheckUserPower_GN(sender.label, True) = False Then Exit Sub

        '20240628 add
        Dim sheet As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveSheet
        If CheckUserPower_BB(sheet.Name, True) = False Then Exit Sub

        Record("单数据多单位跨期间查询", "")

        SingleDataWithMultipleUnits()
    End Sub

    ''' <summary>
    ''' The user picks periods in SelectPeriod, and Cancel stops here. The active cell address loses
    ''' its dollar signs, for example "$C$5" becomes "C5". It is sent with the period, the query
    ''' tables and mDate's year and month, and the reply bytes are decompressed to text. If the text
    ''' is "False" or "None", the method exits with no message. Otherwise the text is split on
    ''' backticks.
    ''' </summary>
    Public Sub SingleDataWithMultipleUnits()
        Dim sheet As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveSheet
        Dim mPeriodForm As New SelectPeriod
        If mPeriodForm.ShowDialog = DialogResult.Cancel Then Exit Sub

        Dim Query As Excel.Range = Globals.ThisAddIn.Application.ActiveCell


        Dim Bytes As Byte() = GetWebData.SingleDataWithMultipleUnits(mDW, sheet.Name, Query.Address.Replace("$", ""), mSelectPeriod, CurentDatabaseQuestDataTable, CurentDatabaseQuestDepartmentTable,
                                                                  Year(mDate).ToString, Month(mDate).ToString, YYYY)

        Dim str As String = DecompressString(Bytes)
        If str <> "False" And str <> "None" Then
            Dim sp As String() = str.Split("`")

            ' A first piece of "None" means the second piece carries the server's explanation,
            ' which is shown to the user.
            If sp(0) = "None" Then
                MsgBox("没有返回数据" & vbLf & sp(1))
                Exit Sub
            End If


            Dim rng As Excel.Range
            ' Results go into a newly added workbook, so the template sheet is left as it was.
            Dim wb As Excel.Workbook = Globals.ThisAddIn.Application.Workbooks.Add
            Dim ws As Excel.Worksheet = wb.ActiveSheet

            Windows.Forms.Application.DoEvents()
            ShowTip("正在填充数据.........")


            ws.Application.ScreenUpdating = False

            Dim Location As String

            Dim DataValue As String

            ''4月26日添加
            Dim DataNum As Integer = 0
            ' Each piece has the form "address,value". For example, "B3,120" writes 120 into B3.
            ' Only the text between the first and second commas is written. A piece without a
            ' comma throws at index 1.
            For Each piece As String In sp

                Location = piece.Split(",")(0)
                DataValue = piece.Split(",")(1)


                ws(Location).Value2 = DataValue

                DataNum += 1
            Next

            ShowTip("")


            ' The bordered block runs from row 1, column 1 to the used range's row and column
            ' counts. It gets medium top and bottom edges and thin inside lines, with no left,
            ' right or diagonal borders.
            With ws.Range(NtoA(1, 1) & ":" & NtoA(ws.UsedRange.Rows.Count, ws.UsedRange.Columns.Count))
                .Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Excel.Constants.xlNone
                .Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.Constants.xlNone
                .Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.Constants.xlNone
                With .Borders(Excel.XlBordersIndex.xlEdgeTop)
                    .LineStyle = Excel.XlLineStyle.xlContinuous
                    .Color = 0
                    .TintAndShade = 0
                    .Weight = Excel.XlBorderWeight.xlMedium
                End With
                With .Borders(Excel.XlBordersIndex.xlEdgeBottom)
                    .LineStyle = Excel.XlLineStyle.xlContinuous
                    .Color = 0
                    .TintAndShade = 0
                    .Weight = Excel.XlBorderWeight.xlMedium
                End With
                .Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.Constants.xlNone
                With .Borders(Excel.XlBordersIndex.xlInsideVertical)
                    .LineStyle = Excel.XlLineStyle.xlContinuous
                    .Color = 0
                    .TintAndShade = 0
                    .Weight = Excel.XlBorderWeight.xlThin
                End With
                With .Borders(Excel.XlBordersIndex.xlInsideHorizontal)
                    .LineStyle = Excel.XlLineStyle.xlContinuous
                    .Color = 0
                    .TintAndShade = 0
                    .Weight = Excel.XlBorderWeight.xlThin
                End With
            End With


            Globals.ThisAddIn.Application.ActiveWindow.DisplayGridlines = False
            ' Rows 1–2 form the header band, which is set bold, centred and shaded.
            rng = ws.Range(NtoA(1, 1) & ":" & NtoA(2, ws.UsedRange.Columns.Count))
            With rng
                .HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                .VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                .Font.Bold = True
            End With

            With rng.Interior
                .Pattern = Excel.XlPattern.xlPatternSolid
                .PatternColorIndex = Excel.XlPattern.xlPatternAutomatic
                .Color = 15917529
                .TintAndShade = 0
                .PatternTintAndShade = 0
            End With
            ' Column 1 from row 3 down holds the row labels, which get the same bold text and
            ' shading.
            rng = ws.Range(NtoA(3, 1) & ":" & NtoA(ws.UsedRange.Rows.Count, 1))
            With rng
                .Font.Bold = True

            End With
            With rng.Interior
                .Pattern = Excel.XlPattern.xlPatternSolid
                .PatternColorIndex = Excel.XlPattern.xlPatternAutomatic
                .Color = 15917529
                .TintAndShade = 0
                .PatternTintAndShade = 0
            End With
            Dim queryColor As Object
            ' The condition looks only at the original query cell: whether it is unlocked, or
            ' whether its colour text equals "65535". So either every data column from 2 onward
            ' gets the Comma style from row 3 down, or none does.
            For i As Integer = 2 To ws.UsedRange.Columns.Count
                queryColor = Query.Cells.Interior.Color.ToString()
                If Query.Locked = False Or queryColor = "65535" Then
                    ws(NtoA(3, i) & ":" & NtoA(ws.UsedRange.Rows.Count, i)).Style = "Comma"
                End If
            Next
            ws.UsedRange.Font.Name = "宋体"

            ws.UsedRange.Columns.AutoFit()

            ' Sets every row from 1 to the used row count to a height of 20.
            rng = ws.Rows("1:" & ws.UsedRange.Rows.Count)
            rng.RowHeight = 20

            ws.Name = "单数据多单位跨期间查询"

            '20240704增加，设置不打印颜色
            ws.PageSetup.BlackAndWhite = True

            ' Selecting B3 before freezing locks rows 1–2 and column A, so the headers and labels
            ' stay visible while scrolling. Screen updating is turned back on only after this.
            ws("B3").Select()
            ws.Application.ActiveWindow.FreezePanes = True
            ws.Application.ScreenUpdating = True
            Js3 = Now()
            Dim strSb As New System.Text.StringBuilder
            strSb.Append("提取数据用时：" & (Js2 - Js1).ToString)
            ' The debug line also reports DataNum, which counts every piece written, including the
            ' first.
            Debug.Print(strSb.ToString & ",共 " & DataNum & " 条数据")
        Else
            Exit Sub
        End If
    End Sub
#End Region

#Region "多数据一单位跨期间查询"
    ''' <summary>
    ''' Runs the same checks and logging as the single-data query, then calls
    ''' MultipleDataWithSingleUnits.
    ''' </summary>
    Private Sub Button71_Click(sender As Object, e As RibbonControlEventArgs) Handles Button71.Click
        If CheckUserPower_GN(sender.label, True) = False Then Exit Sub

        '20240628 add
        Dim sheet As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveSheet
        If CheckUserPower_BB(sheet.Name, True) = False Then Exit Sub

        Record("多数据一单位跨期间查询", "")

        MultipleDataWithSingleUnits()
    End Sub
#End Region

End Class
