''' <summary>
''' The workbook-data half of the module: loading the unit's stored values into the report
''' sheets, clearing the entered data, consolidation, the test fill, the template download,
''' the definition tab's button state and the selection formats. Module1.vb holds the session
''' state and the web wrappers.
''' </summary>
''' <remarks>
''' An input cell is what SaveAlla reads as entered data: fill white 16777215 (数字) or light
''' green 13434828 (文本), no formula and not locked (填报内容 and 文本格式 unlock, 固定内容 and
''' 公式部分 lock). Yellow 65535 cells keep their formulas. The 报表稽核 sheet is skipped, as in
''' SaveAlla.
''' </remarks>
Partial Module Module1

#Region "读取数据"
    ''' <summary>Fills every report sheet with the stored values of unit dw for the period y/m.</summary>
    Public Sub LoadSheetAll(dw As String, y As String, m As String)
        Dim sheets As New List(Of Microsoft.Office.Interop.Excel.Worksheet)
        For Each ws As Microsoft.Office.Interop.Excel.Worksheet In Globals.ThisAddIn.Application.ActiveWorkbook.Sheets
            If ws.Name <> "报表稽核" Then sheets.Add(ws)
        Next
        LoadSheets(sheets, dw, y, m)
        ' The sheets show the unit through the names DW/XYDM of 基础信息, so a unit switch rewrites them.
        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets("基础信息").Range("DW").Value = mDWName
        Try
            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets("基础信息").Range("XYDM").Value = mDW
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>The same for the active sheet only.</summary>
    Public Sub LoadSheetCurrent(dw As String, y As String, m As String)
        Dim ws As Microsoft.Office.Interop.Excel.Worksheet = Globals.ThisAddIn.Application.ActiveSheet
        Dim sheets As New List(Of Microsoft.Office.Interop.Excel.Worksheet)
        If ws.Name <> "报表稽核" Then sheets.Add(ws)
        LoadSheets(sheets, dw, y, m)
    End Sub

    ''' <summary>
    ''' Clears the input cells of the sheets, then writes the stored records back. A record is
    ''' "address,type,value,sheet" (records separated by backticks; the sheet comes last because
    ''' its name may hold commas). 数字 goes in as a number, 文本 as text; 公式 records are
    ''' skipped because those cells compute them.
    ''' </summary>
    Private Sub LoadSheets(sheets As List(Of Microsoft.Office.Interop.Excel.Worksheet), dw As String, y As String, m As String)
        If sheets.Count = 0 Then Exit Sub
        Dim byName As New Dictionary(Of String, Microsoft.Office.Interop.Excel.Worksheet)
        Dim names As New List(Of String)
        For Each ws In sheets
            byName(ws.Name) = ws
            names.Add("'" & ws.Name.Replace("'", "''") & "'")
        Next
        ShowTip("正在从数据库中读取数据.........")
        Dim data As String = DecompressString(GetWebData.GetTableData_Multiple(dw, String.Join(",", names), y, m, CurentDatabaseQuestDataTable, YYYY))
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            For Each ws In sheets
                ClearSheet(ws)
            Next
            ShowTip("正在填充数据.........")
            If data <> "False" And data <> "None" Then
                For Each rec As String In data.Split("`"c)
                    Dim f As String() = rec.Split(New Char() {","c}, 4)
                    If f.Length = 4 AndAlso byName.ContainsKey(f(3)) AndAlso f(1) <> "公式" Then
                        Dim cell As Microsoft.Office.Interop.Excel.Range = byName(f(3)).Range(f(0))
                        If IsInputCell(cell) Then
                            If f(1) = "数字" Then
                                cell.Value2 = Val(f(2))
                            Else
                                ' The apostrophe keeps a text such as "0012" or "2024" from turning into a number.
                                cell.Value2 = "'" & f(2)
                            End If
                        End If
                    End If
                Next
            End If
        Finally
            Globals.ThisAddIn.Application.ScreenUpdating = True
            ShowTip("")
        End Try
    End Sub

    ''' <summary>
    ''' 合并数据: the server replaces the consolidated unit's 数字 and 公式 cells with the sums
    ''' of its direct subordinate units, then the sheets are reloaded.
    ''' </summary>
    Public Sub LoadSheetSumSQL(y As String, m As String)
        ShowTip("正在合并下级单位数据，请稍候..........")
        Dim ret As String = GetWebData.SummaryReport(CompressString(mDW & "," & y & "," & m), YYYY)
        ShowTip("")
        If ret <> "True" Then
            MsgBox(ret)
            Exit Sub
        End If
        LoadSheetAll(mDW, y, m)
    End Sub

    ''' <summary>全表随机填数（测试用）: random numbers into every numeric input cell.</summary>
    Public Sub LoadSheetRand()
        Dim rnd As New Random
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            For Each ws As Microsoft.Office.Interop.Excel.Worksheet In Globals.ThisAddIn.Application.ActiveWorkbook.Sheets
                If ws.Name <> "报表稽核" Then
                    ShowTip("正在填数 " & ws.Name)
                    For Each rg As Microsoft.Office.Interop.Excel.Range In ws.UsedRange
                        If rg.Interior.Color.ToString = "16777215" AndAlso IsInputCell(rg) Then
                            rg.Value2 = Math.Round(rnd.NextDouble() * 100000, 2)
                        End If
                    Next
                End If
            Next
        Finally
            Globals.ThisAddIn.Application.ScreenUpdating = True
            ShowTip("")
        End Try
    End Sub
#End Region

#Region "清除数据"
    ''' <summary>
    ''' Clears the entered data of every report sheet, writing each sheet's cells in a few
    ''' multi-area blocks. Callers fall back to ClearAllTableA when this throws.
    ''' Tip shows the progress in the status bar; Saved marks the workbook as in step with the
    ''' server (a new period, an archive, a deleted unit), False when the user only cleared it.
    ''' </summary>
    Public Sub ClearAllTableB(Optional Tip As Boolean = True, Optional Saved As Boolean = True)
        ClearAll(Tip, Saved, True)
    End Sub

    ''' <summary>The same, one cell at a time.</summary>
    Public Sub ClearAllTableA(Optional Tip As Boolean = True, Optional Saved As Boolean = True)
        ClearAll(Tip, Saved, False)
    End Sub

    ''' <summary>清除当前内容: clears the entered data of the active sheet; Tip shows the progress.</summary>
    Public Sub ClearCurrentTable(Tip As Boolean)
        Dim ws As Microsoft.Office.Interop.Excel.Worksheet = Globals.ThisAddIn.Application.ActiveSheet
        If ws.Name = "报表稽核" Then Exit Sub
        If Tip Then ShowTip("正在清除 " & ws.Name)
        ClearSheet(ws)
        ShowTip("")
    End Sub

    Private Sub ClearAll(Tip As Boolean, Saved As Boolean, fast As Boolean)
        Dim wb As Microsoft.Office.Interop.Excel.Workbook = Globals.ThisAddIn.Application.ActiveWorkbook
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            For Each ws As Microsoft.Office.Interop.Excel.Worksheet In wb.Sheets
                If ws.Name <> "报表稽核" Then
                    If Tip Then ShowTip("正在清除 " & ws.Name)
                    If fast Then ClearSheetBlocks(ws) Else ClearSheetCells(ws)
                End If
            Next
        Finally
            Globals.ThisAddIn.Application.ScreenUpdating = True
            ShowTip("")
        End Try
        If Saved Then wb.Saved = True
    End Sub

    ''' <summary>Clears one sheet: the block write first, cell by cell when that throws.</summary>
    Private Sub ClearSheet(ws As Microsoft.Office.Interop.Excel.Worksheet)
        Try
            ClearSheetBlocks(ws)
        Catch ex As Exception
            ClearSheetCells(ws)
        End Try
    End Sub

    ''' <summary>
    ''' Collects the filled input cells, then empties them with one Range per block of addresses
    ''' ("B3,C5,D7"), each address list kept under Excel's 255-character limit.
    ''' </summary>
    Private Sub ClearSheetBlocks(ws As Microsoft.Office.Interop.Excel.Worksheet)
        Dim list As New List(Of String)
        For Each rg As Microsoft.Office.Interop.Excel.Range In ws.UsedRange
            If IsFilledInput(rg) Then list.Add(rg.Address.Replace("$", ""))
        Next
        Dim part As String = ""
        For Each a As String In list
            If part.Length + a.Length >= 250 Then
                ws.Range(part).Value2 = ""
                part = ""
            End If
            part = IIf(part = "", a, part & "," & a)
        Next
        If part <> "" Then ws.Range(part).Value2 = ""
    End Sub

    Private Sub ClearSheetCells(ws As Microsoft.Office.Interop.Excel.Worksheet)
        For Each rg As Microsoft.Office.Interop.Excel.Range In ws.UsedRange
            If IsFilledInput(rg) Then rg.Value2 = ""
        Next
    End Sub

    ''' <summary>An input cell holding something. Empty cells are left alone (the inner cells of a merge among them).</summary>
    Private Function IsFilledInput(rg As Microsoft.Office.Interop.Excel.Range) As Boolean
        Return (rg.Value2 & "") <> "" AndAlso IsInputCell(rg)
    End Function

    ''' <summary>White (数字) or light green (文本), no formula, not locked.</summary>
    Private Function IsInputCell(rg As Microsoft.Office.Interop.Excel.Range) As Boolean
        Dim c As String = rg.Interior.Color.ToString
        Return (c = "16777215" Or c = "13434828") AndAlso Not CBool(rg.HasFormula) AndAlso Not CBool(rg.Locked)
    End Function
#End Region

#Region "样表"
    ''' <summary>
    ''' At login: downloads the template of the version in use, saves it in the temp folder and
    ''' opens it as OpenWorkbook does. False when the server has no such template (the caller then
    ''' lets the user pick a local file) or it cannot be opened; showMsg shows why it failed.
    ''' </summary>
    Public Function DownLoadNewSampleTable(showMsg As Boolean) As Boolean
        If SystemSampleTableVersion = "" Then Return False
        Dim b As Byte() = GetWebData.SampleTable_DownLoad(SystemSampleTableVersion, YYYY)
        If b Is Nothing OrElse b.Length = 0 Then Return False
        Dim app As Microsoft.Office.Interop.Excel.Application = Globals.ThisAddIn.Application
        Dim ver As String = SystemSampleTableVersion
        For Each ch As Char In IO.Path.GetInvalidFileNameChars()
            ver = ver.Replace(ch, "_"c)
        Next
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "报表样表_" & ver & ".xlsx")
        Try
            ' Only one report workbook is kept open, as in OpenWorkbook.
            If app.Workbooks.Count > 0 Then app.ActiveWorkbook.Close(False)
        Catch ex As Exception
        End Try
        Dim opened As Boolean = False
        Try
            IO.File.WriteAllBytes(path, b)
            app.Workbooks.Open(path)
            opened = True
            CurBook = path
            CurrentSampleTableVersion = app.ActiveWorkbook.Names.Item("BB").RefersToRange.Value2
        Catch ex As Exception
            If showMsg Then MsgBox("下载的报表样表不能打开：" & ex.Message)
            Try
                If opened Then app.ActiveWorkbook.Close(False)
            Catch ex2 As Exception
            End Try
            CurBook = ""
            Return False
        Finally
            app.EnableEvents = True
            app.CellDragAndDrop = False
        End Try
        Return True
    End Function
#End Region

#Region "报表定义按钮状态"
    ''' <summary>
    ''' The 报表定义 buttons work only while the sheet is unprotected (MDingYiBaoBiao), so they
    ''' are enabled only then; 锁定表格/解锁表格 follow the protection, 工作薄锁定解锁 the
    ''' workbook structure lock and 合并标志 the sheet's tab mark 5296274.
    ''' </summary>
    Public Sub CreatTableButtonState(ws As Microsoft.Office.Interop.Excel.Worksheet)
        Dim free As Boolean = Not ws.ProtectContents
        With Globals.Ribbons.Ribbon1
            For Each b As Microsoft.Office.Tools.Ribbon.RibbonButton In New Microsoft.Office.Tools.Ribbon.RibbonButton() {
                    .Button12, .Button13, .Button24, .Button6, .Button16, .Button7, .Button8, .Button33, .Button35,
                    .Button31, .Button32, .Button14, .Button15, .Button45, .Button46, .Button47, .Button48,
                    .Button41, .Button42, .Button43, .Button44, .Button34, .Button39, .Button40, .Button66,
                    .Button27, .Button36, .Button37, .Button38}
                b.Enabled = free
            Next
            .Button9.Enabled = free
            .Button10.Enabled = Not free
            .ToggleButton3.Checked = Globals.ThisAddIn.Application.ActiveWorkbook.ProtectStructure
            .ToggleButton2.Checked = (ws.Tab.Color = 5296274)
        End With
    End Sub
#End Region

#Region "选区地址"
    ''' <summary>Every cell of every area as A1 without "$", comma-joined: "B3,C3,B4" (Get_CTCX RowCol).</summary>
    Public Function SelectionAddressToString(sel As Microsoft.Office.Interop.Excel.Range) As String
        Dim list As New List(Of String)
        For Each c As Microsoft.Office.Interop.Excel.Range In sel
            list.Add(c.Address.Replace("$", ""))
        Next
        Return String.Join(",", list)
    End Function

    ''' <summary>Every cell as R&lt;row&gt;C&lt;col&gt;, comma-joined: "R3C2,R3C3" (MultipleDataWithSingleUnits Cell).</summary>
    Public Function SelectionAddressToStringRC(sel As Microsoft.Office.Interop.Excel.Range) As String
        Dim list As New List(Of String)
        For Each c As Microsoft.Office.Interop.Excel.Range In sel
            list.Add("R" & c.Row & "C" & c.Column)
        Next
        Return String.Join(",", list)
    End Function
#End Region
End Module
