Imports System.Windows.Forms
Imports Microsoft.Office.Tools.Ribbon
Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Ribbon1))
        Me.Tab1 = Me.Factory.CreateRibbonTab()
        Me.Group8 = Me.Factory.CreateRibbonGroup()
        Me.Button17 = Me.Factory.CreateRibbonButton()
        Me.Button18 = Me.Factory.CreateRibbonButton()
        Me.Separator5 = Me.Factory.CreateRibbonSeparator()
        Me.Menu5 = Me.Factory.CreateRibbonMenu()
        Me.Button19 = Me.Factory.CreateRibbonButton()
        Me.Button30 = Me.Factory.CreateRibbonButton()
        Me.Button61 = Me.Factory.CreateRibbonButton()
        Me.Group9 = Me.Factory.CreateRibbonGroup()
        Me.Button63 = Me.Factory.CreateRibbonButton()
        Me.Gallery1 = Me.Factory.CreateRibbonGallery()
        Me.Button29 = Me.Factory.CreateRibbonButton()
        Me.Button60 = Me.Factory.CreateRibbonButton()
        Me.Separator3 = Me.Factory.CreateRibbonSeparator()
        Me.Box2 = Me.Factory.CreateRibbonBox()
        Me.Button4 = Me.Factory.CreateRibbonButton()
        Me.SplitButton2 = Me.Factory.CreateRibbonSplitButton()
        Me.Button49 = Me.Factory.CreateRibbonButton()
        Me.Button64 = Me.Factory.CreateRibbonButton()
        Me.SplitButton1 = Me.Factory.CreateRibbonSplitButton()
        Me.Button28 = Me.Factory.CreateRibbonButton()
        Me.Button55 = Me.Factory.CreateRibbonButton()
        Me.Group14 = Me.Factory.CreateRibbonGroup()
        Me.Button11 = Me.Factory.CreateRibbonButton()
        Me.Button20 = Me.Factory.CreateRibbonButton()
        Me.Menu6 = Me.Factory.CreateRibbonMenu()
        Me.Button70 = Me.Factory.CreateRibbonButton()
        Me.Button71 = Me.Factory.CreateRibbonButton()
        Me.Group7 = Me.Factory.CreateRibbonGroup()
        Me.Button1 = Me.Factory.CreateRibbonButton()
        Me.Button2 = Me.Factory.CreateRibbonButton()
        Me.Group11 = Me.Factory.CreateRibbonGroup()
        Me.Button22 = Me.Factory.CreateRibbonButton()
        Me.Button23 = Me.Factory.CreateRibbonButton()
        Me.Button62 = Me.Factory.CreateRibbonButton()
        Me.Group12 = Me.Factory.CreateRibbonGroup()
        Me.Button25 = Me.Factory.CreateRibbonButton()
        Me.Separator16 = Me.Factory.CreateRibbonSeparator()
        Me.Menu4 = Me.Factory.CreateRibbonMenu()
        Me.Button51 = Me.Factory.CreateRibbonButton()
        Me.Separator13 = Me.Factory.CreateRibbonSeparator()
        Me.Button5 = Me.Factory.CreateRibbonButton()
        Me.Separator17 = Me.Factory.CreateRibbonSeparator()
        Me.Button3 = Me.Factory.CreateRibbonButton()
        Me.Button53 = Me.Factory.CreateRibbonButton()
        Me.Button52 = Me.Factory.CreateRibbonButton()
        Me.Separator15 = Me.Factory.CreateRibbonSeparator()
        Me.Button72 = Me.Factory.CreateRibbonButton()
        Me.Button54 = Me.Factory.CreateRibbonButton()
        Me.Separator6 = Me.Factory.CreateRibbonSeparator()
        Me.Button56 = Me.Factory.CreateRibbonButton()
        Me.Button65 = Me.Factory.CreateRibbonButton()
        Me.Button73 = Me.Factory.CreateRibbonButton()
        Me.Separator14 = Me.Factory.CreateRibbonSeparator()
        Me.Button26 = Me.Factory.CreateRibbonButton()
        Me.Separator2 = Me.Factory.CreateRibbonSeparator()
        Me.Button50 = Me.Factory.CreateRibbonButton()
        Me.Button59 = Me.Factory.CreateRibbonButton()
        Me.Button57 = Me.Factory.CreateRibbonButton()
        Me.Button58 = Me.Factory.CreateRibbonButton()
        Me.Group13 = Me.Factory.CreateRibbonGroup()
        Me.Box6 = Me.Factory.CreateRibbonBox()
        Me.Label6 = Me.Factory.CreateRibbonLabel()
        Me.Label7 = Me.Factory.CreateRibbonLabel()
        Me.Label5 = Me.Factory.CreateRibbonLabel()
        Me.Separator12 = Me.Factory.CreateRibbonSeparator()
        Me.Box5 = Me.Factory.CreateRibbonBox()
        Me.Label3 = Me.Factory.CreateRibbonLabel()
        Me.Label4 = Me.Factory.CreateRibbonLabel()
        Me.Label8 = Me.Factory.CreateRibbonLabel()
        Me.Box4 = Me.Factory.CreateRibbonBox()
        Me.Label10 = Me.Factory.CreateRibbonLabel()
        Me.Label9 = Me.Factory.CreateRibbonLabel()
        Me.Label11 = Me.Factory.CreateRibbonLabel()
        Me.Group10 = Me.Factory.CreateRibbonGroup()
        Me.Button68 = Me.Factory.CreateRibbonButton()
        Me.Button69 = Me.Factory.CreateRibbonButton()
        Me.Button21 = Me.Factory.CreateRibbonButton()
        Me.Tab2 = Me.Factory.CreateRibbonTab()
        Me.Group3 = Me.Factory.CreateRibbonGroup()
        Me.Button12 = Me.Factory.CreateRibbonButton()
        Me.Button13 = Me.Factory.CreateRibbonButton()
        Me.Button24 = Me.Factory.CreateRibbonButton()
        Me.Group1 = Me.Factory.CreateRibbonGroup()
        Me.Button6 = Me.Factory.CreateRibbonButton()
        Me.Button16 = Me.Factory.CreateRibbonButton()
        Me.Group4 = Me.Factory.CreateRibbonGroup()
        Me.Button7 = Me.Factory.CreateRibbonButton()
        Me.Button8 = Me.Factory.CreateRibbonButton()
        Me.Separator8 = Me.Factory.CreateRibbonSeparator()
        Me.Button33 = Me.Factory.CreateRibbonButton()
        Me.Button35 = Me.Factory.CreateRibbonButton()
        Me.Separator7 = Me.Factory.CreateRibbonSeparator()
        Me.Button31 = Me.Factory.CreateRibbonButton()
        Me.Button32 = Me.Factory.CreateRibbonButton()
        Me.Separator11 = Me.Factory.CreateRibbonSeparator()
        Me.Button14 = Me.Factory.CreateRibbonButton()
        Me.Group2 = Me.Factory.CreateRibbonGroup()
        Me.Button15 = Me.Factory.CreateRibbonButton()
        Me.Box3 = Me.Factory.CreateRibbonBox()
        Me.Menu2 = Me.Factory.CreateRibbonMenu()
        Me.Button45 = Me.Factory.CreateRibbonButton()
        Me.Button46 = Me.Factory.CreateRibbonButton()
        Me.Button47 = Me.Factory.CreateRibbonButton()
        Me.Button48 = Me.Factory.CreateRibbonButton()
        Me.Menu1 = Me.Factory.CreateRibbonMenu()
        Me.Button41 = Me.Factory.CreateRibbonButton()
        Me.Button42 = Me.Factory.CreateRibbonButton()
        Me.Button43 = Me.Factory.CreateRibbonButton()
        Me.Button44 = Me.Factory.CreateRibbonButton()
        Me.Menu3 = Me.Factory.CreateRibbonMenu()
        Me.Button34 = Me.Factory.CreateRibbonButton()
        Me.Button39 = Me.Factory.CreateRibbonButton()
        Me.Button40 = Me.Factory.CreateRibbonButton()
        Me.Button66 = Me.Factory.CreateRibbonButton()
        Me.Separator10 = Me.Factory.CreateRibbonSeparator()
        Me.Button27 = Me.Factory.CreateRibbonButton()
        Me.Separator9 = Me.Factory.CreateRibbonSeparator()
        Me.Box1 = Me.Factory.CreateRibbonBox()
        Me.Button36 = Me.Factory.CreateRibbonButton()
        Me.Button37 = Me.Factory.CreateRibbonButton()
        Me.Button38 = Me.Factory.CreateRibbonButton()
        Me.Separator4 = Me.Factory.CreateRibbonSeparator()
        Me.ToggleButton2 = Me.Factory.CreateRibbonToggleButton()
        Me.Button67 = Me.Factory.CreateRibbonButton()
        Me.Group5 = Me.Factory.CreateRibbonGroup()
        Me.Button9 = Me.Factory.CreateRibbonButton()
        Me.Button10 = Me.Factory.CreateRibbonButton()
        Me.ToggleButton3 = Me.Factory.CreateRibbonToggleButton()
        Me.Group6 = Me.Factory.CreateRibbonGroup()
        Me.Label1 = Me.Factory.CreateRibbonLabel()
        Me.Label2 = Me.Factory.CreateRibbonLabel()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Tab1.SuspendLayout()
        Me.Group8.SuspendLayout()
        Me.Group9.SuspendLayout()
        Me.Box2.SuspendLayout()
        Me.Group14.SuspendLayout()
        Me.Group7.SuspendLayout()
        Me.Group11.SuspendLayout()
        Me.Group12.SuspendLayout()
        Me.Group13.SuspendLayout()
        Me.Box6.SuspendLayout()
        Me.Box5.SuspendLayout()
        Me.Box4.SuspendLayout()
        Me.Group10.SuspendLayout()
        Me.Tab2.SuspendLayout()
        Me.Group3.SuspendLayout()
        Me.Group1.SuspendLayout()
        Me.Group4.SuspendLayout()
        Me.Group2.SuspendLayout()
        Me.Box3.SuspendLayout()
        Me.Box1.SuspendLayout()
        Me.Group5.SuspendLayout()
        Me.Group6.SuspendLayout()
        Me.SuspendLayout()
        '
        'Tab1
        '
        Me.Tab1.Groups.Add(Me.Group8)
        Me.Tab1.Groups.Add(Me.Group9)
        Me.Tab1.Groups.Add(Me.Group14)
        Me.Tab1.Groups.Add(Me.Group7)
        Me.Tab1.Groups.Add(Me.Group11)
        Me.Tab1.Groups.Add(Me.Group12)
        Me.Tab1.Groups.Add(Me.Group13)
        Me.Tab1.Groups.Add(Me.Group10)
        Me.Tab1.Label = "报表管理系统"
        Me.Tab1.Name = "Tab1"
        '
        'Group8
        '
        Me.Group8.Items.Add(Me.Button17)
        Me.Group8.Items.Add(Me.Button18)
        Me.Group8.Items.Add(Me.Separator5)
        Me.Group8.Items.Add(Me.Menu5)
        Me.Group8.Items.Add(Me.Button61)
        Me.Group8.Label = "保存与打印"
        Me.Group8.Name = "Group8"
        Me.Group8.Visible = False
        '
        'Button17
        '
        Me.Button17.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button17.Label = "全部保存"
        Me.Button17.Name = "Button17"
        Me.Button17.OfficeImageId = "SaveAll"
        Me.Button17.ShowImage = True
        '
        'Button18
        '
        Me.Button18.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button18.Label = "保存当前"
        Me.Button18.Name = "Button18"
        Me.Button18.OfficeImageId = "ThemeSaveCurrent"
        Me.Button18.ShowImage = True
        '
        'Separator5
        '
        Me.Separator5.Name = "Separator5"
        '
        'Menu5
        '
        Me.Menu5.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Menu5.Items.Add(Me.Button19)
        Me.Menu5.Items.Add(Me.Button30)
        Me.Menu5.ItemSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Menu5.Label = "打印"
        Me.Menu5.Name = "Menu5"
        Me.Menu5.OfficeImageId = "Magnifier"
        Me.Menu5.ShowImage = True
        '
        'Button19
        '
        Me.Button19.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button19.Label = "打印当前报表"
        Me.Button19.Name = "Button19"
        Me.Button19.OfficeImageId = "Magnifier"
        Me.Button19.ShowImage = True
        '
        'Button30
        '
        Me.Button30.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button30.Label = "打印所有报表"
        Me.Button30.Name = "Button30"
        Me.Button30.OfficeImageId = "FilePrint"
        Me.Button30.ShowImage = True
        '
        'Button61
        '
        Me.Button61.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button61.Label = "导出Excel"
        Me.Button61.Name = "Button61"
        Me.Button61.OfficeImageId = "FileCompatibilityChecker"
        Me.Button61.ShowImage = True
        '
        'Group9
        '
        Me.Group9.Items.Add(Me.Button63)
        Me.Group9.Items.Add(Me.Gallery1)
        Me.Group9.Items.Add(Me.Button29)
        Me.Group9.Items.Add(Me.Button60)
        Me.Group9.Items.Add(Me.Separator3)
        Me.Group9.Items.Add(Me.Box2)
        Me.Group9.Label = "数据管理"
        Me.Group9.Name = "Group9"
        Me.Group9.Visible = False
        '
        'Button63
        '
        Me.Button63.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button63.Label = "单位"
        Me.Button63.Name = "Button63"
        Me.Button63.OfficeImageId = "OrganizationChartLayoutRightHanging"
        Me.Button63.ShowImage = True
        '
        'Gallery1
        '
        Me.Gallery1.ColumnCount = 1
        Me.Gallery1.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Gallery1.ItemImageSize = New System.Drawing.Size(24, 24)
        Me.Gallery1.Label = "报表"
        Me.Gallery1.Name = "Gallery1"
        Me.Gallery1.OfficeImageId = "QuerySelectQueryType"
        Me.Gallery1.ShowImage = True
        Me.Gallery1.ShowItemSelection = True
        '
        'Button29
        '
        Me.Button29.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button29.Label = "合并数据"
        Me.Button29.Name = "Button29"
        Me.Button29.OfficeImageId = "OutlineGroup"
        Me.Button29.ShowImage = True
        '
        'Button60
        '
        Me.Button60.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button60.Label = "复制上期"
        Me.Button60.Name = "Button60"
        Me.Button60.OfficeImageId = "CompareAndCombine"
        Me.Button60.ShowImage = True
        '
        'Separator3
        '
        Me.Separator3.Name = "Separator3"
        '
        'Box2
        '
        Me.Box2.BoxStyle = Microsoft.Office.Tools.Ribbon.RibbonBoxStyle.Vertical
        Me.Box2.Items.Add(Me.Button4)
        Me.Box2.Items.Add(Me.SplitButton2)
        Me.Box2.Items.Add(Me.SplitButton1)
        Me.Box2.Name = "Box2"
        '
        'Button4
        '
        Me.Button4.Label = "删除单位数据"
        Me.Button4.Name = "Button4"
        Me.Button4.OfficeImageId = "SharePointSiteRecycleBin"
        Me.Button4.ShowImage = True
        '
        'SplitButton2
        '
        Me.SplitButton2.Items.Add(Me.Button49)
        Me.SplitButton2.Items.Add(Me.Button64)
        Me.SplitButton2.Label = "清除当前内容"
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton2.OfficeImageId = "TableStyleClear"
        '
        'Button49
        '
        Me.Button49.Label = "清除当前内容"
        Me.Button49.Name = "Button49"
        Me.Button49.OfficeImageId = "TableStyleClear"
        Me.Button49.ShowImage = True
        '
        'Button64
        '
        Me.Button64.Label = "清除全部内容"
        Me.Button64.Name = "Button64"
        Me.Button64.OfficeImageId = "ContactCardClear"
        Me.Button64.ShowImage = True
        '
        'SplitButton1
        '
        Me.SplitButton1.Items.Add(Me.Button28)
        Me.SplitButton1.Items.Add(Me.Button55)
        Me.SplitButton1.Label = "刷新当前数据"
        Me.SplitButton1.Name = "SplitButton1"
        Me.SplitButton1.OfficeImageId = "ResultsPaneRefresh"
        '
        'Button28
        '
        Me.Button28.Label = "刷新当前数据"
        Me.Button28.Name = "Button28"
        Me.Button28.OfficeImageId = "ResultsPaneRefresh"
        Me.Button28.ShowImage = True
        '
        'Button55
        '
        Me.Button55.Label = "刷新全部数据"
        Me.Button55.Name = "Button55"
        Me.Button55.OfficeImageId = "SendReceiveAll"
        Me.Button55.ShowImage = True
        '
        'Group14
        '
        Me.Group14.Items.Add(Me.Button11)
        Me.Group14.Items.Add(Me.Button20)
        Me.Group14.Items.Add(Me.Menu6)
        Me.Group14.Label = "数据查询"
        Me.Group14.Name = "Group14"
        Me.Group14.Visible = False
        '
        'Button11
        '
        Me.Button11.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button11.Label = "穿透查询"
        Me.Button11.Name = "Button11"
        Me.Button11.OfficeImageId = "WhatIfAnalysisMenu"
        Me.Button11.ShowImage = True
        '
        'Button20
        '
        Me.Button20.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button20.Enabled = False
        Me.Button20.Label = "按列查询"
        Me.Button20.Name = "Button20"
        Me.Button20.OfficeImageId = "DatasheetColumnLookup"
        Me.Button20.ShowImage = True
        Me.Button20.SuperTip = "按Ctrl分别选中固定列和数据列所在的两个单元格"
        '
        'Menu6
        '
        Me.Menu6.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Menu6.Items.Add(Me.Button70)
        Me.Menu6.Items.Add(Me.Button71)
        Me.Menu6.Label = "跨期查询"
        Me.Menu6.Name = "Menu6"
        Me.Menu6.OfficeImageId = "AdpDiagramTableModesMenu"
        Me.Menu6.ShowImage = True
        '
        'Button70
        '
        Me.Button70.Label = "单数据多单位跨期间查询"
        Me.Button70.Name = "Button70"
        Me.Button70.ShowImage = True
        '
        'Button71
        '
        Me.Button71.Label = "多数据一单位跨期间查询"
        Me.Button71.Name = "Button71"
        Me.Button71.ShowImage = True
        '
        'Group7
        '
        Me.Group7.Items.Add(Me.Button1)
        Me.Group7.Items.Add(Me.Button2)
        Me.Group7.Label = "上报与退回"
        Me.Group7.Name = "Group7"
        Me.Group7.Visible = False
        '
        'Button1
        '
        Me.Button1.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button1.Label = "上报报表"
        Me.Button1.Name = "Button1"
        Me.Button1.OfficeImageId = "MailMergeStartEnvelopes"
        Me.Button1.ShowImage = True
        '
        'Button2
        '
        Me.Button2.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button2.Label = "退回上报"
        Me.Button2.Name = "Button2"
        Me.Button2.OfficeImageId = "MailMergeStartEmail"
        Me.Button2.ShowImage = True
        '
        'Group11
        '
        Me.Group11.Items.Add(Me.Button22)
        Me.Group11.Items.Add(Me.Button23)
        Me.Group11.Items.Add(Me.Button62)
        Me.Group11.Label = "档案管理"
        Me.Group11.Name = "Group11"
        Me.Group11.Visible = False
        '
        'Button22
        '
        Me.Button22.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button22.Label = "套表存档"
        Me.Button22.Name = "Button22"
        Me.Button22.OfficeImageId = "RulesToCheck"
        Me.Button22.ShowImage = True
        '
        'Button23
        '
        Me.Button23.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button23.Label = "档案管理"
        Me.Button23.Name = "Button23"
        Me.Button23.OfficeImageId = "RulesManager"
        Me.Button23.ShowImage = True
        '
        'Button62
        '
        Me.Button62.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button62.Label = "返回当前期间"
        Me.Button62.Name = "Button62"
        Me.Button62.OfficeImageId = "TaskMoveBackFourWeeks"
        Me.Button62.ShowImage = True
        Me.Button62.Visible = False
        '
        'Group12
        '
        Me.Group12.Items.Add(Me.Button25)
        Me.Group12.Items.Add(Me.Separator16)
        Me.Group12.Items.Add(Me.Menu4)
        Me.Group12.Label = "其他"
        Me.Group12.Name = "Group12"
        Me.Group12.Visible = False
        '
        'Button25
        '
        Me.Button25.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button25.Label = "设置报表期间"
        Me.Button25.Name = "Button25"
        Me.Button25.OfficeImageId = "MeetingsToolViewByMonth"
        Me.Button25.ShowImage = True
        '
        'Separator16
        '
        Me.Separator16.Name = "Separator16"
        '
        'Menu4
        '
        Me.Menu4.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Menu4.Items.Add(Me.Button51)
        Me.Menu4.Items.Add(Me.Separator13)
        Me.Menu4.Items.Add(Me.Button5)
        Me.Menu4.Items.Add(Me.Separator17)
        Me.Menu4.Items.Add(Me.Button3)
        Me.Menu4.Items.Add(Me.Button53)
        Me.Menu4.Items.Add(Me.Button52)
        Me.Menu4.Items.Add(Me.Separator15)
        Me.Menu4.Items.Add(Me.Button72)
        Me.Menu4.Items.Add(Me.Button54)
        Me.Menu4.Items.Add(Me.Separator6)
        Me.Menu4.Items.Add(Me.Button56)
        Me.Menu4.Items.Add(Me.Button65)
        Me.Menu4.Items.Add(Me.Button73)
        Me.Menu4.Items.Add(Me.Separator14)
        Me.Menu4.Items.Add(Me.Button26)
        Me.Menu4.Items.Add(Me.Separator2)
        Me.Menu4.Items.Add(Me.Button50)
        Me.Menu4.Items.Add(Me.Button59)
        Me.Menu4.Items.Add(Me.Button57)
        Me.Menu4.Items.Add(Me.Button58)
        Me.Menu4.Label = "选项"
        Me.Menu4.Name = "Menu4"
        Me.Menu4.OfficeImageId = "GroupListViewsManage"
        Me.Menu4.ShowImage = True
        '
        'Button51
        '
        Me.Button51.Label = "综合设置"
        Me.Button51.Name = "Button51"
        Me.Button51.OfficeImageId = "MoreControlsDialog"
        Me.Button51.ShowImage = True
        '
        'Separator13
        '
        Me.Separator13.Name = "Separator13"
        '
        'Button5
        '
        Me.Button5.Label = "单位管理"
        Me.Button5.Name = "Button5"
        Me.Button5.OfficeImageId = "XmlSchema"
        Me.Button5.ShowImage = True
        '
        'Separator17
        '
        Me.Separator17.Name = "Separator17"
        '
        'Button3
        '
        Me.Button3.Label = "用户管理"
        Me.Button3.Name = "Button3"
        Me.Button3.OfficeImageId = "QuickSearchNotToCcMe"
        Me.Button3.ShowImage = True
        '
        'Button53
        '
        Me.Button53.Label = "更改密码"
        Me.Button53.Name = "Button53"
        Me.Button53.OfficeImageId = "NeedPassword"
        Me.Button53.ShowImage = True
        '
        'Button52
        '
        Me.Button52.Image = CType(resources.GetObject("Button52.Image"), System.Drawing.Image)
        Me.Button52.Label = "权限设置"
        Me.Button52.Name = "Button52"
        Me.Button52.ShowImage = True
        '
        'Separator15
        '
        Me.Separator15.Name = "Separator15"
        '
        'Button72
        '
        Me.Button72.Label = "用户登录状态"
        Me.Button72.Name = "Button72"
        Me.Button72.ShowImage = True
        '
        'Button54
        '
        Me.Button54.Label = "登录授权管理"
        Me.Button54.Name = "Button54"
        Me.Button54.OfficeImageId = "JunkEmailSafeListsMenu"
        Me.Button54.ShowImage = True
        '
        'Separator6
        '
        Me.Separator6.Name = "Separator6"
        '
        'Button56
        '
        Me.Button56.Label = "设置当前报表版本"
        Me.Button56.Name = "Button56"
        Me.Button56.OfficeImageId = "NewTasksNoDate"
        Me.Button56.ShowImage = True
        Me.Button56.Visible = False
        '
        'Button65
        '
        Me.Button65.Label = "样表文件管理"
        Me.Button65.Name = "Button65"
        Me.Button65.OfficeImageId = "GroupQueryType"
        Me.Button65.ShowImage = True
        '
        'Button73
        '
        Me.Button73.Label = "打开本地样表"
        Me.Button73.Name = "Button73"
        Me.Button73.OfficeImageId = "GroupQueryType"
        Me.Button73.ShowImage = True
        '
        'Separator14
        '
        Me.Separator14.Name = "Separator14"
        '
        'Button26
        '
        Me.Button26.Label = "系统操作日志"
        Me.Button26.Name = "Button26"
        Me.Button26.ShowImage = True
        '
        'Separator2
        '
        Me.Separator2.Name = "Separator2"
        '
        'Button50
        '
        Me.Button50.Image = My.Resources.Resources._535bfbaa6c01488d8ce78b51bd071a87
        Me.Button50.Label = "全表随机填数（测试用）"
        Me.Button50.Name = "Button50"
        Me.Button50.ShowImage = True
        '
        'Button59
        '
        Me.Button59.Label = "检查更新....."
        Me.Button59.Name = "Button59"
        Me.Button59.OfficeImageId = "ViewOnlineConnection"
        Me.Button59.ShowImage = True
        '
        'Button57
        '
        Me.Button57.Label = "在线使用帮助"
        Me.Button57.Name = "Button57"
        Me.Button57.OfficeImageId = "ShapeHelp"
        Me.Button57.ShowImage = True
        '
        'Button58
        '
        Me.Button58.Label = "关于...."
        Me.Button58.Name = "Button58"
        Me.Button58.ShowImage = True
        '
        'Group13
        '
        Me.Group13.Items.Add(Me.Box6)
        Me.Group13.Items.Add(Me.Separator12)
        Me.Group13.Items.Add(Me.Box5)
        Me.Group13.Items.Add(Me.Box4)
        Me.Group13.Label = "信息"
        Me.Group13.Name = "Group13"
        Me.Group13.Visible = False
        '
        'Box6
        '
        Me.Box6.BoxStyle = Microsoft.Office.Tools.Ribbon.RibbonBoxStyle.Vertical
        Me.Box6.Items.Add(Me.Label6)
        Me.Box6.Items.Add(Me.Label7)
        Me.Box6.Items.Add(Me.Label5)
        Me.Box6.Name = "Box6"
        '
        'Label6
        '
        Me.Label6.Label = "6"
        Me.Label6.Name = "Label6"
        '
        'Label7
        '
        Me.Label7.Label = "7"
        Me.Label7.Name = "Label7"
        '
        'Label5
        '
        Me.Label5.Label = "5"
        Me.Label5.Name = "Label5"
        '
        'Separator12
        '
        Me.Separator12.Name = "Separator12"
        '
        'Box5
        '
        Me.Box5.BoxStyle = Microsoft.Office.Tools.Ribbon.RibbonBoxStyle.Vertical
        Me.Box5.Items.Add(Me.Label3)
        Me.Box5.Items.Add(Me.Label4)
        Me.Box5.Items.Add(Me.Label8)
        Me.Box5.Name = "Box5"
        '
        'Label3
        '
        Me.Label3.Label = "3"
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        Me.Label4.Label = "4"
        Me.Label4.Name = "Label4"
        '
        'Label8
        '
        Me.Label8.Label = "8"
        Me.Label8.Name = "Label8"
        '
        'Box4
        '
        Me.Box4.BoxStyle = Microsoft.Office.Tools.Ribbon.RibbonBoxStyle.Vertical
        Me.Box4.Items.Add(Me.Label10)
        Me.Box4.Items.Add(Me.Label9)
        Me.Box4.Items.Add(Me.Label11)
        Me.Box4.Name = "Box4"
        Me.Box4.Visible = False
        '
        'Label10
        '
        Me.Label10.Label = "插件版本：2023.05.26"
        Me.Label10.Name = "Label10"
        Me.Label10.Visible = False
        '
        'Label9
        '
        Me.Label9.Label = "作　　者：王明 "
        Me.Label9.Name = "Label9"
        Me.Label9.Visible = False
        '
        'Label11
        '
        Me.Label11.Label = "作　　者：王明 "
        Me.Label11.Name = "Label11"
        Me.Label11.Visible = False
        '
        'Group10
        '
        Me.Group10.Items.Add(Me.Button68)
        Me.Group10.Items.Add(Me.Button69)
        Me.Group10.Items.Add(Me.Button21)
        Me.Group10.Name = "Group10"
        '
        'Button68
        '
        Me.Button68.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button68.Image = My.Resources.Resources._ON
        Me.Button68.Label = "开启报表系统"
        Me.Button68.Name = "Button68"
        Me.Button68.ShowImage = True
        '
        'Button69
        '
        Me.Button69.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button69.Image = My.Resources.Resources.OFF
        Me.Button69.Label = "关闭报表系统"
        Me.Button69.Name = "Button69"
        Me.Button69.ShowImage = True
        Me.Button69.Visible = False
        '
        'Button21
        '
        Me.Button21.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button21.Label = "定义表格区域名称"
        Me.Button21.Name = "Button21"
        Me.Button21.ShowImage = True
        Me.Button21.Visible = False
        '
        'Tab2
        '
        Me.Tab2.Groups.Add(Me.Group3)
        Me.Tab2.Groups.Add(Me.Group1)
        Me.Tab2.Groups.Add(Me.Group4)
        Me.Tab2.Groups.Add(Me.Group2)
        Me.Tab2.Groups.Add(Me.Group5)
        Me.Tab2.Groups.Add(Me.Group6)
        Me.Tab2.Label = "报表定义"
        Me.Tab2.Name = "Tab2"
        Me.Tab2.Visible = False
        '
        'Group3
        '
        Me.Group3.Items.Add(Me.Button12)
        Me.Group3.Items.Add(Me.Button13)
        Me.Group3.Items.Add(Me.Button24)
        Me.Group3.Label = "表格颜色"
        Me.Group3.Name = "Group3"
        '
        'Button12
        '
        Me.Button12.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button12.Label = "固定内容"
        Me.Button12.Name = "Button12"
        Me.Button12.OfficeImageId = "QueryCrosstab"
        Me.Button12.ShowImage = True
        '
        'Button13
        '
        Me.Button13.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button13.Label = "填报内容"
        Me.Button13.Name = "Button13"
        Me.Button13.OfficeImageId = "TableDrawTable"
        Me.Button13.ShowImage = True
        '
        'Button24
        '
        Me.Button24.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button24.Image = CType(resources.GetObject("Button24.Image"), System.Drawing.Image)
        Me.Button24.Label = "公式部分"
        Me.Button24.Name = "Button24"
        Me.Button24.ShowImage = True
        '
        'Group1
        '
        Me.Group1.Items.Add(Me.Button6)
        Me.Group1.Items.Add(Me.Button16)
        Me.Group1.Label = "报表框线"
        Me.Group1.Name = "Group1"
        '
        'Button6
        '
        Me.Button6.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button6.Label = "表格画线"
        Me.Button6.Name = "Button6"
        Me.Button6.OfficeImageId = "BordersAll"
        Me.Button6.ShowImage = True
        '
        'Button16
        '
        Me.Button16.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button16.Label = "取消画线"
        Me.Button16.Name = "Button16"
        Me.Button16.OfficeImageId = "BorderNone"
        Me.Button16.ShowImage = True
        '
        'Group4
        '
        Me.Group4.Items.Add(Me.Button7)
        Me.Group4.Items.Add(Me.Button8)
        Me.Group4.Items.Add(Me.Separator8)
        Me.Group4.Items.Add(Me.Button33)
        Me.Group4.Items.Add(Me.Button35)
        Me.Group4.Items.Add(Me.Separator7)
        Me.Group4.Items.Add(Me.Button31)
        Me.Group4.Items.Add(Me.Button32)
        Me.Group4.Items.Add(Me.Separator11)
        Me.Group4.Items.Add(Me.Button14)
        Me.Group4.Label = "单元格格式"
        Me.Group4.Name = "Group4"
        '
        'Button7
        '
        Me.Button7.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button7.Label = "文本格式"
        Me.Button7.Name = "Button7"
        Me.Button7.OfficeImageId = "TextSmallCaps"
        Me.Button7.ShowImage = True
        '
        'Button8
        '
        Me.Button8.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.Label = "会计数字"
        Me.Button8.Name = "Button8"
        Me.Button8.ShowImage = True
        '
        'Separator8
        '
        Me.Separator8.Name = "Separator8"
        '
        'Button33
        '
        Me.Button33.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button33.Label = "增加序号"
        Me.Button33.Name = "Button33"
        Me.Button33.OfficeImageId = "Numbering"
        Me.Button33.ShowImage = True
        '
        'Button35
        '
        Me.Button35.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button35.Label = "删除序号"
        Me.Button35.Name = "Button35"
        Me.Button35.OfficeImageId = "AlignJustify"
        Me.Button35.ShowImage = True
        '
        'Separator7
        '
        Me.Separator7.Name = "Separator7"
        '
        'Button31
        '
        Me.Button31.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button31.Label = "增加缩进"
        Me.Button31.Name = "Button31"
        Me.Button31.OfficeImageId = "IndentIncrease"
        Me.Button31.ShowImage = True
        '
        'Button32
        '
        Me.Button32.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button32.Label = "减少缩进"
        Me.Button32.Name = "Button32"
        Me.Button32.OfficeImageId = "IndentDecrease"
        Me.Button32.ShowImage = True
        '
        'Separator11
        '
        Me.Separator11.Name = "Separator11"
        '
        'Button14
        '
        Me.Button14.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button14.Label = "合并居中"
        Me.Button14.Name = "Button14"
        Me.Button14.OfficeImageId = "MergeCenter"
        Me.Button14.ShowImage = True
        '
        'Group2
        '
        Me.Group2.Items.Add(Me.Button15)
        Me.Group2.Items.Add(Me.Box3)
        Me.Group2.Items.Add(Me.Separator10)
        Me.Group2.Items.Add(Me.Button27)
        Me.Group2.Items.Add(Me.Separator9)
        Me.Group2.Items.Add(Me.Box1)
        Me.Group2.Items.Add(Me.Separator4)
        Me.Group2.Items.Add(Me.ToggleButton2)
        Me.Group2.Items.Add(Me.Button67)
        Me.Group2.Label = "其他"
        Me.Group2.Name = "Group2"
        '
        'Button15
        '
        Me.Button15.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button15.Label = "设置求和公式"
        Me.Button15.Name = "Button15"
        Me.Button15.OfficeImageId = "TotalsMenu"
        Me.Button15.ShowImage = True
        '
        'Box3
        '
        Me.Box3.BoxStyle = Microsoft.Office.Tools.Ribbon.RibbonBoxStyle.Vertical
        Me.Box3.Items.Add(Me.Menu2)
        Me.Box3.Items.Add(Me.Menu1)
        Me.Box3.Items.Add(Me.Menu3)
        Me.Box3.Name = "Box3"
        '
        'Menu2
        '
        Me.Menu2.Items.Add(Me.Button45)
        Me.Menu2.Items.Add(Me.Button46)
        Me.Menu2.Items.Add(Me.Button47)
        Me.Menu2.Items.Add(Me.Button48)
        Me.Menu2.Label = "四舍五入转换"
        Me.Menu2.Name = "Menu2"
        '
        'Button45
        '
        Me.Button45.Image = CType(resources.GetObject("Button45.Image"), System.Drawing.Image)
        Me.Button45.Label = "四舍五入个数为 0"
        Me.Button45.Name = "Button45"
        Me.Button45.ShowImage = True
        '
        'Button46
        '
        Me.Button46.Image = CType(resources.GetObject("Button46.Image"), System.Drawing.Image)
        Me.Button46.Label = "四舍五入 0 位小数"
        Me.Button46.Name = "Button46"
        Me.Button46.ShowImage = True
        '
        'Button47
        '
        Me.Button47.Image = CType(resources.GetObject("Button47.Image"), System.Drawing.Image)
        Me.Button47.Label = "四舍五入 1 位小数"
        Me.Button47.Name = "Button47"
        Me.Button47.ShowImage = True
        '
        'Button48
        '
        Me.Button48.Image = CType(resources.GetObject("Button48.Image"), System.Drawing.Image)
        Me.Button48.Label = "四舍五入 2 位小数"
        Me.Button48.Name = "Button48"
        Me.Button48.ShowImage = True
        '
        'Menu1
        '
        Me.Menu1.Items.Add(Me.Button41)
        Me.Menu1.Items.Add(Me.Button42)
        Me.Menu1.Items.Add(Me.Button43)
        Me.Menu1.Items.Add(Me.Button44)
        Me.Menu1.Label = "万元级转换"
        Me.Menu1.Name = "Menu1"
        '
        'Button41
        '
        Me.Button41.Image = CType(resources.GetObject("Button41.Image"), System.Drawing.Image)
        Me.Button41.Label = "万元个位为零"
        Me.Button41.Name = "Button41"
        Me.Button41.ShowImage = True
        '
        'Button42
        '
        Me.Button42.Image = CType(resources.GetObject("Button42.Image"), System.Drawing.Image)
        Me.Button42.Label = "万元取整"
        Me.Button42.Name = "Button42"
        Me.Button42.ShowImage = True
        '
        'Button43
        '
        Me.Button43.Image = CType(resources.GetObject("Button43.Image"), System.Drawing.Image)
        Me.Button43.Label = "万元一位小数"
        Me.Button43.Name = "Button43"
        Me.Button43.ShowImage = True
        '
        'Button44
        '
        Me.Button44.Image = CType(resources.GetObject("Button44.Image"), System.Drawing.Image)
        Me.Button44.Label = "万元两位小数"
        Me.Button44.Name = "Button44"
        Me.Button44.ShowImage = True
        '
        'Menu3
        '
        Me.Menu3.Items.Add(Me.Button34)
        Me.Menu3.Items.Add(Me.Button39)
        Me.Menu3.Items.Add(Me.Button40)
        Me.Menu3.Items.Add(Me.Button66)
        Me.Menu3.Label = "设置关键字"
        Me.Menu3.Name = "Menu3"
        '
        'Button34
        '
        Me.Button34.Label = "设置单位名称"
        Me.Button34.Name = "Button34"
        Me.Button34.ShowImage = True
        '
        'Button39
        '
        Me.Button39.Label = "设置会计期间"
        Me.Button39.Name = "Button39"
        Me.Button39.ShowImage = True
        '
        'Button40
        '
        Me.Button40.Label = "设置基准日"
        Me.Button40.Name = "Button40"
        Me.Button40.ShowImage = True
        '
        'Button66
        '
        Me.Button66.Label = "设置报表版本"
        Me.Button66.Name = "Button66"
        Me.Button66.ShowImage = True
        '
        'Separator10
        '
        Me.Separator10.Name = "Separator10"
        '
        'Button27
        '
        Me.Button27.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button27.Label = "冻结窗格"
        Me.Button27.Name = "Button27"
        Me.Button27.OfficeImageId = "FreezePanes"
        Me.Button27.ShowImage = True
        '
        'Separator9
        '
        Me.Separator9.Name = "Separator9"
        '
        'Box1
        '
        Me.Box1.BoxStyle = Microsoft.Office.Tools.Ribbon.RibbonBoxStyle.Vertical
        Me.Box1.Items.Add(Me.Button36)
        Me.Box1.Items.Add(Me.Button37)
        Me.Box1.Items.Add(Me.Button38)
        Me.Box1.Name = "Box1"
        '
        'Button36
        '
        Me.Button36.Label = "删除全部空格"
        Me.Button36.Name = "Button36"
        '
        'Button37
        '
        Me.Button37.Label = "删除左边空格"
        Me.Button37.Name = "Button37"
        '
        'Button38
        '
        Me.Button38.Label = "删除右边空格"
        Me.Button38.Name = "Button38"
        '
        'Separator4
        '
        Me.Separator4.Name = "Separator4"
        '
        'ToggleButton2
        '
        Me.ToggleButton2.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.ToggleButton2.Label = "合并标志"
        Me.ToggleButton2.Name = "ToggleButton2"
        Me.ToggleButton2.OfficeImageId = "PivotGroupItems"
        Me.ToggleButton2.ShowImage = True
        '
        'Button67
        '
        Me.Button67.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button67.Label = "增加新表"
        Me.Button67.Name = "Button67"
        Me.Button67.OfficeImageId = "GroupDatasheetRelationships"
        Me.Button67.ShowImage = True
        '
        'Group5
        '
        Me.Group5.Items.Add(Me.Button9)
        Me.Group5.Items.Add(Me.Button10)
        Me.Group5.Items.Add(Me.ToggleButton3)
        Me.Group5.Label = "解锁/加锁工作表"
        Me.Group5.Name = "Group5"
        '
        'Button9
        '
        Me.Button9.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button9.Label = "锁定表格"
        Me.Button9.Name = "Button9"
        Me.Button9.OfficeImageId = "GroupChangesExcel"
        Me.Button9.ShowImage = True
        '
        'Button10
        '
        Me.Button10.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button10.Label = "解锁表格"
        Me.Button10.Name = "Button10"
        Me.Button10.OfficeImageId = "GroupChangesExcel"
        Me.Button10.ShowImage = True
        '
        'ToggleButton3
        '
        Me.ToggleButton3.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.ToggleButton3.Label = "工作薄锁定解锁"
        Me.ToggleButton3.Name = "ToggleButton3"
        Me.ToggleButton3.OfficeImageId = "ReviewProtectWorkbookMenu"
        Me.ToggleButton3.ShowImage = True
        '
        'Group6
        '
        Me.Group6.Items.Add(Me.Label1)
        Me.Group6.Items.Add(Me.Label2)
        Me.Group6.Label = "说明"
        Me.Group6.Name = "Group6"
        '
        'Label1
        '
        Me.Label1.Label = "此面板的功能可以满足一般的报表定义"
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        Me.Label2.Label = "定义表格后一定要给所有报表和工作薄锁上"
        Me.Label2.Name = "Label2"
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem2})
        Me.MenuItem1.Text = "fsafdsa"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 0
        Me.MenuItem2.Text = "fdsafds"
        '
        'Ribbon1
        '
        Me.Name = "Ribbon1"
        Me.RibbonType = "Microsoft.Excel.Workbook"
        Me.Tabs.Add(Me.Tab1)
        Me.Tabs.Add(Me.Tab2)
        Me.Tab1.ResumeLayout(False)
        Me.Tab1.PerformLayout()
        Me.Group8.ResumeLayout(False)
        Me.Group8.PerformLayout()
        Me.Group9.ResumeLayout(False)
        Me.Group9.PerformLayout()
        Me.Box2.ResumeLayout(False)
        Me.Box2.PerformLayout()
        Me.Group14.ResumeLayout(False)
        Me.Group14.PerformLayout()
        Me.Group7.ResumeLayout(False)
        Me.Group7.PerformLayout()
        Me.Group11.ResumeLayout(False)
        Me.Group11.PerformLayout()
        Me.Group12.ResumeLayout(False)
        Me.Group12.PerformLayout()
        Me.Group13.ResumeLayout(False)
        Me.Group13.PerformLayout()
        Me.Box6.ResumeLayout(False)
        Me.Box6.PerformLayout()
        Me.Box5.ResumeLayout(False)
        Me.Box5.PerformLayout()
        Me.Box4.ResumeLayout(False)
        Me.Box4.PerformLayout()
        Me.Group10.ResumeLayout(False)
        Me.Group10.PerformLayout()
        Me.Tab2.ResumeLayout(False)
        Me.Tab2.PerformLayout()
        Me.Group3.ResumeLayout(False)
        Me.Group3.PerformLayout()
        Me.Group1.ResumeLayout(False)
        Me.Group1.PerformLayout()
        Me.Group4.ResumeLayout(False)
        Me.Group4.PerformLayout()
        Me.Group2.ResumeLayout(False)
        Me.Group2.PerformLayout()
        Me.Box3.ResumeLayout(False)
        Me.Box3.PerformLayout()
        Me.Box1.ResumeLayout(False)
        Me.Box1.PerformLayout()
        Me.Group5.ResumeLayout(False)
        Me.Group5.PerformLayout()
        Me.Group6.ResumeLayout(False)
        Me.Group6.PerformLayout()
        Me.ResumeLayout(False)

    End Sub


End Class
