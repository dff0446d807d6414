
' Jobs of the session: opening the system (machine licence, login, template).
<Collection("add-in")>
Public Class SessionTests

    <Fact>
    Public Sub OpenSystemLogsInAndWritesThePeriodIntoTheTemplate()
        Session.Open()
        Assert.True(KG)
        Assert.Equal("000", UserID)
        Dim info = Host.App.ActiveWorkbook.Sheets("基础信息")
        Assert.Equal(mDate.ToString("yyyy年MM月"), CStr(info.Range("QJ").Value))
        Assert.False(报表管理插件.Globals.Ribbons.Ribbon1.Button68.Visible)
    End Sub
End Class
