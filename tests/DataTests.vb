' Jobs of the report data: save, print, export, refresh, clear, copy last month, delete
' the unit's data, choose a unit or a sheet, merge, submit and return; and the rules they rest on
' (template version, period, an already submitted report). Units are arranged on the server with
' codes 91B…; a job acts on the current unit mDW as the 单位 job leaves it.
<Collection("add-in")>
Public Class DataTests
    Private Const Unit As String = "91B01", UnitName As String = "91B测试单位"

    ''' <summary>
    ''' The session, the unit 91B01 current and without data, 资产负债表 active. 000's sheet rights
    ''' (UserPower(1)) list only sheets the server has seen in a stored template or stored data, so on
    ''' a fresh store data of every template sheet is first stored for a helper unit 91B00.
    ''' </summary>
    Private Sub Arrange()
        Session.Open()
        AddUnit("91B00", "91B表样")
        GetWebData.Save_TableData("91B00", Year(mDate), Month(mDate), CurrentSampleTableVersion, CompressString(String.Join("`",
            {"基础信息", "资产负债表", "利润表"}.Select(Function(s) "('DW','" & s & "',Y,M,3,2,'1','数字','B','B3')"))), "'基础信息','资产负债表','利润表'", YYYY)
        AddUnit(Unit, UnitName)
        GetWebData.ClearDepartmentData(Unit, mDate, YYYY)
        Use(Unit, UnitName)
        Show("资产负债表")
    End Sub

    ''' <summary>Adds a unit as Form5 does (kind 12 root, 11 consolidated root, 22 under parent), not submitted, and reloads the rights.</summary>
    Private Sub AddUnit(code As String, name As String, Optional kind As String = "12", Optional parent As String = "", Optional d As Date = Nothing)
        If d = Nothing Then d = mDate
        GetWebData.InsertDW(kind, code, name, parent, Year(d), Month(d), YYYY)
        GetWebData.ReturnReport(code, Year(d), Month(d), YYYY)
        UserPower = GetPower(UserID)
    End Sub

    ''' <summary>Stores 资产负债表!B3 of a unit on the server, as a save of that sheet does.</summary>
    Private Sub Keep(code As String, value As String, Optional d As Date = Nothing)
        If d = Nothing Then d = mDate
        Assert.Equal("True", GetWebData.Save_TableData(code, Year(d), Month(d), CurrentSampleTableVersion,
            CompressString("('DW','资产负债表',Y,M,3,2,'" & value & "','数字','B','B3')"), "'资产负债表'", YYYY))
    End Sub

    Private Function Stored(code As String) As String
        Return DecompressString(GetWebData.GetTableData_Multiple(code, "", Year(mDate), Month(mDate), "本级报表", YYYY))
    End Function

    Private Sub Use(code As String, name As String)
        mDW = code : mDWName = name
    End Sub

    Private Function Sheet(Optional name As String = "资产负债表") As Object
        Return Host.App.ActiveWorkbook.Sheets(name)
    End Function

    Private Sub Show(name As String)
        Run(Sub() Sheet(name).Select())
    End Sub

    Private Function Cell(address As String, Optional name As String = "资产负债表") As String
        Return Sheet(name).Range(address).Value2 & ""
    End Function

    <Fact>
    Public Sub SaveAllSavesTheSheetsChosenInSheetSelect()
        Arrange()
        Sheet().Range("B3").Value2 = 11
        Sheet("利润表").Range("B3").Value2 = 22
        Answer(Of SheetSelect)(Sub(f)
                                   f.CheckedListBox1.SetItemChecked(f.CheckedListBox1.Items.IndexOf("利润表"), False)
                                   f.Button1.PerformClick()
                               End Sub)
        Click("全部保存")
        Assert.StartsWith("本级报表保存完毕", Messages.Single())
        Dim s = Stored(Unit)
        Assert.Contains("B3,数字,11,资产负债表", s)
        Assert.DoesNotContain("利润表", s)
    End Sub

    <Fact>
    Public Sub PrintSetsTheSheetBlackAndWhite()
        Arrange()
        Show("利润表")
        Sheet("利润表").PageSetup.BlackAndWhite = False
        Click("打印当前报表")
        Assert.True(Sheet("利润表").PageSetup.BlackAndWhite)
        Click("打印所有报表")
        Assert.Equal("利润表", Host.App.ActiveSheet.Name)
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub ExportWritesACopyAndKeepsTheBookOpen()
        Arrange()
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "tB1-导出.xlsx")
        IO.File.Delete(path)
        Sheet().Range("B3").Value2 = 77
        AnswerFile(path)
        Click("导出Excel")
        Assert.Equal(CurBook, Host.App.ActiveWorkbook.FullName)
        Run(Sub() Host.App.Workbooks.Open(path))
        Dim v = Cell("B3")
        Run(Sub() Host.App.ActiveWorkbook.Close(False))
        Assert.Equal("77", v)
        Assert.Equal(CurBook, Host.App.ActiveWorkbook.FullName)
    End Sub

    <Fact>
    Public Sub RefreshGivesTheSavedValuesBack()
        Arrange()
        Sheet().Range("B3").Value2 = 123
        Click("保存当前")
        Assert.StartsWith("本级报表 【资产负债表】 保存完毕", Messages.Single())
        Sheet().Range("B3").Value2 = 999
        Click("刷新当前数据")
        Assert.Equal("123", Cell("B3"))
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheInputCellsOnly()
        Arrange()
        Sheet().Range("B3").Value2 = 5
        Sheet().Range("B6").Value2 = "备注"
        Sheet("利润表").Range("B3").Value2 = 8
        Click("清除当前内容")
        Assert.Equal("", Cell("B3"))
        Assert.Equal("", Cell("B6"))
        Assert.True(CBool(Sheet().Range("B5").HasFormula))
        Assert.NotEqual("", Cell("A3"))
        ' 清除全部内容 asks first; 否 keeps everything.
        Reply(DialogResult.No)
        Click("清除全部内容")
        Assert.Equal("8", Cell("B3", "利润表"))
    End Sub

    <Fact>
    Public Sub CopyLastMonthBringsThePreviousPeriodsData()
        Arrange()
        Dim last = mDate.AddMonths(-1)
        AddUnit(Unit, UnitName, d:=last)
        Keep(Unit, "500", last)
        Sheet().Range("B3").Value2 = 1
        Answer(Of SheetSelect)(Sub(f) f.Button1.PerformClick())
        Click("复制上期")
        Assert.Equal("500", Cell("B3"))
        Assert.Contains("B3,数字,500,资产负债表", Stored(Unit))
    End Sub

    <Fact>
    Public Sub DeleteUnitDataEmptiesServerAndBook()
        Arrange()
        Keep(Unit, "42")
        Sheet().Range("B3").Value2 = 42
        Click("删除单位数据")
        Assert.Equal("None", Stored(Unit))
        Assert.Equal("", Cell("B3"))
    End Sub

    <Fact>
    Public Sub SelectUnitMakesItCurrentAndLoadsItsData()
        Arrange()
        Keep(Unit, "321")
        Use("", "")
        Dim dialog As SelectDW = Nothing
        Answer(Of SelectDW)(Sub(f)
                                dialog = f
                                f.TextBox1.Text = Unit
                                f.TreeView1.SelectedNode = f.TreeView1.Nodes.Find(Unit, True).Single()
                                f.Button1.PerformClick()
                            End Sub)
        Click("单位")
        Assert.True(dialog.IsDisposed)
        Assert.Equal(Unit, mDW)
        Assert.Equal(UnitName, mDWName)
        Assert.Equal("321", Cell("B3"))
        Assert.Equal(UnitName, Cell("B3", "基础信息"))
    End Sub

    <Fact>
    Public Sub SelectReportActivatesTheChosenSheet()
        Arrange()
        Dim g = 报表管理插件.Globals.Ribbons.Ribbon1.Gallery1
        g.SelectedItem = g.Items.First(Function(i) i.Label = "利润表")
        Run(Sub() Host.Click(g))
        Assert.Equal("利润表", Host.App.ActiveSheet.Name)
    End Sub

    <Fact>
    Public Sub MergeSumsTheSubsidiariesIntoTheConsolidatedUnit()
        Arrange()
        AddUnit("91B02", "91B合并", "11")
        AddUnit("91B03", "91B子一", "22", "91B02")
        AddUnit("91B04", "91B子二", "22", "91B02")
        Keep("91B03", "100")
        Keep("91B04", "200")
        Use("91B02", "91B合并(合并报表)")
        Click("合并数据")
        Assert.Equal("300", Cell("B3"))
    End Sub

    <Fact>
    Public Sub SubmittedReportRefusesSavingUntilReturned()
        Arrange()
        AddUnit("91B06", "91B上报单位")
        Use("91B06", "91B上报单位")
        Click("上报报表")
        Assert.Equal({"当前单位及其直接下属单位上报完成！"}, Messages)
        Click("保存当前")
        Assert.Equal({"单位【91B上报单位】本期报表已上报，不能进行此操作！"}, Messages)
        ' Returning is refused while one's own unit is submitted, so it is done from another unit.
        Use(Unit, UnitName)
        Answer(Of BackBB)(Sub(f)
                              f.ListView1.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "91B06").Checked = True
                              ' Posted, so that the answerer can confirm the message box that 退回 shows.
                              f.BeginInvoke(Sub()
                                                f.Button1.PerformClick()
                                                f.Button2.PerformClick()
                                            End Sub)
                          End Sub)
        Click("退回上报")
        Assert.Equal("False", GetWebData.IsEscalation("91B06", Year(mDate), Month(mDate), YYYY))
        Use("91B06", "91B上报单位")
        Click("保存当前")
        Assert.StartsWith("本级报表 【资产负债表】 保存完毕", Messages.Single())
    End Sub

    <Fact>
    Public Sub AnotherTemplateVersionRefusesTheSave()
        Arrange()
        AnswerFile(Data("template2.xlsx"))
        Click("打开本地样表")
        Try
            Assert.Equal("V2", CurrentSampleTableVersion)
            Click("保存当前")
            Assert.Equal({"打开样表版本与系统在用样表版本不一致，不能进行此操作"}, Messages)
        Finally
            KG = False
                Session.Open()
        End Try
    End Sub

    <Fact>
    Public Sub AnotherPeriodOrNoUnitRefusesTheSave()
        Arrange()
        Dim current = mDate
        mDate = DateStoD(current.AddMonths(-1).Year, current.AddMonths(-1).Month)
        Try
            Click("保存当前")
            Assert.Equal({"当前报表日期与系统报表日期不一致，不能进行此操作"}, Messages)
        Finally
            mDate = current
        End Try
        Use("", "")
        Click("保存当前")
        Assert.Equal({"请先选择单位！"}, Messages)
    End Sub
End Class
