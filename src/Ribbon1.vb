' Partial ribbon class that declares event-bound buttons, menus and toggles, plus a click handler
' that runs a chain of permission and state checks before timing a full save. The date check is
' public, so code outside this handler can call it too.
Imports Microsoft.Office.Tools.Ribbon

Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    ''' <summary>
    ''' WithEvents lets Handles clauses bind click handlers directly to these controls.
    ''' </summary>
    Friend WithEvents Button28 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button55 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button59 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button60 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button61 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button62 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button63 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents ToggleButton2 As Microsoft.Office.Tools.Ribbon.RibbonToggleButton
    Friend WithEvents Button66 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button67 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents ToggleButton3 As Microsoft.Office.Tools.Ribbon.RibbonToggleButton
    Friend WithEvents Button68 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button69 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button49 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button64 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button21 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button58 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button26 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button65 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button54 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Menu6 As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Button70 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button71 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button72 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button73 As Microsoft.Office.Tools.Ribbon.RibbonButton

    ''' <summary>
    ''' Compares only the yyyy-MM-dd text of GetRQ and mDate, so two times on the same calendar day
    ''' count as equal; on a mismatch it warns the user and returns False.
    ''' </summary>
    Public Function IsCurDate() As Boolean
        Dim isSameDate As Boolean = True
        ' Date.Parse throws if GetRQ is not a parseable date, so a bad value ends in an exception
        ' rather than a False result.
        If Date.Parse(GetRQ).ToString("yyyy-MM-dd") <> mDate.ToString("yyyy-MM-dd") Then MsgBox("当前报表日期与系统报表日期不一致，不能进行此操作") : isSameDate = False
        Return isSameDate
    End Function
    ''' <summary>
    ''' Each guard exits on the first failing check, so later checks and the save run only when
    ''' every earlier one passes.
    ''' </summary>
    Private Sub Button17_Click(sender As Object, e As RibbonControlEventArgs) Handles Button17.Click

        ' The clicked control's label is what gets checked against the user's permissions.
        If CheckUserPower_GN(sender.label, True) = False Then Exit Sub
        If CheckUserPower_Department(mDW, True) = False Then Exit Sub
        If IsEscalation() = True Then Exit Sub
        If IsCurBook() = False Then Exit Sub
        If IsCurVer() = False Then Exit Sub
        If IsCurDate() = False Then Exit Sub

        ' Js1 and Js2 bracket SaveAlla, recording the wall-clock start and end of the save.
        Js1 = Now
        SaveAlla(True)
        Js2 = Now

    End Sub

End Class
