' Stand-in for Excel: the host window (ribbon, active sheet in a grid, sheet tabs, status bar).
Imports System.Drawing
Imports System.Windows.Forms
Imports ClosedXML.Excel
Imports Microsoft.Office.Tools.Ribbon
Imports Xl = Microsoft.Office.Interop.Excel

Namespace ExcelStandIn
    Friend Class HostForm
        Inherits Form
        Private ReadOnly mHost As Host
        Private ReadOnly mRibbon As New TabControl With {.Dock = DockStyle.Top, .Height = 175}
        Private ReadOnly mGrid As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False,
            .AllowUserToResizeRows = False, .SelectionMode = DataGridViewSelectionMode.CellSelect, .RowHeadersWidth = 56}
        Private ReadOnly mSheetTabs As New ToolStrip With {.Dock = DockStyle.Bottom, .GripStyle = ToolStripGripStyle.Hidden}
        Private ReadOnly mStatus As New StatusStrip
        Private ReadOnly mStatusText As New ToolStripStatusLabel
        Private ReadOnly mTimer As New Timer With {.Interval = 300}
        Private ReadOnly mViews As New Dictionary(Of RibbonComponent, Control)
        Private mStamp As Integer = -1, mShown As Xl.Worksheet, mLoading As Boolean, mLastSelection As String

        Friend Sub New(h As Host)
            mHost = h
            Text = "Excel"
            Size = New Size(1200, 800)
            mStatus.Items.Add(mStatusText)
            Controls.Add(mGrid)
            Controls.Add(mSheetTabs)
            Controls.Add(mRibbon)
            Controls.Add(mStatus)
            For Each r In h.Ribbons
                For Each t In r.Tabs
                    AddHandler t.Changed, Sub() BuildRibbon()
                Next
            Next
            BuildRibbon()
            AddHandler mGrid.MouseUp, Sub() OnGridSelection()
            AddHandler mGrid.KeyUp, Sub() OnGridSelection()
            AddHandler mGrid.CellBeginEdit, AddressOf OnBeginEdit
            AddHandler mGrid.CellEndEdit, AddressOf OnEndEdit
            AddHandler mTimer.Tick, Sub() RefreshView()
            AddHandler h.App.QuitRequested, Sub() Close()
            AddHandler FormClosing, Sub() Guard(AddressOf mHost.Shutdown)
            mTimer.Start()
            RefreshView()
        End Sub

        ''' <summary>Runs add-in code; an exception is shown in a message box, as Office does.</summary>
        Private Sub Guard(a As Action)
            Try
                a()
            Catch ex As Exception
                MessageBox.Show(ex.ToString(), "Microsoft Office", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            RefreshView()
        End Sub

        Private Sub DoClick(c As RibbonControl)
            Guard(Sub() mHost.Click(c))
        End Sub

#Region "Ribbon"
        Private Sub BuildRibbon()
            mRibbon.TabPages.Clear()
            For Each r In mHost.Ribbons
                For Each t In r.Tabs.Where(Function(x) x.Visible)
                    Dim page As New TabPage(t.Label)
                    Dim row As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .WrapContents = False, .AutoScroll = True}
                    For Each g In t.Groups
                        Dim box As New GroupBox With {.Text = g.Label}
                        Dim items As New FlowLayoutPanel With {.Location = New Point(4, 16), .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .WrapContents = False}
                        Dim fit = Sub() box.Size = New Size(items.Width + 8, Math.Max(items.Height + 20, 120))
                        AddHandler items.SizeChanged, Sub() fit()
                        For Each c In g.Items
                            items.Controls.Add(Build(c))
                        Next
                        box.Controls.Add(items)
                        fit()
                        Track(g, box)
                        row.Controls.Add(box)
                    Next
                    page.Controls.Add(row)
                    mRibbon.TabPages.Add(page)
                Next
            Next
        End Sub

        Private Function Build(c As RibbonControl) As Control
            Dim v As Control
            If TypeOf c Is RibbonBox Then
                Dim box = CType(c, RibbonBox)
                Dim p As New FlowLayoutPanel With {.AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .WrapContents = False,
                    .FlowDirection = If(box.BoxStyle = RibbonBoxStyle.Vertical, FlowDirection.TopDown, FlowDirection.LeftToRight)}
                For Each k In box.Items
                    p.Controls.Add(Build(k))
                Next
                v = p
            ElseIf TypeOf c Is RibbonLabel Then
                v = New Label With {.AutoSize = True}
            ElseIf TypeOf c Is RibbonSeparator Then
                v = New Label With {.Width = 2, .Height = 80, .BorderStyle = BorderStyle.Fixed3D}
            ElseIf TypeOf c Is RibbonToggleButton Then
                v = New CheckBox With {.Appearance = Appearance.Button, .AutoCheck = False, .AutoSize = True}
                AddHandler v.Click, Sub() DoClick(c)
            ElseIf TypeOf c Is RibbonSplitButton Then
                Dim split = CType(c, RibbonSplitButton)
                Dim p As New FlowLayoutPanel With {.AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .WrapContents = False}
                Dim main As New Button With {.AutoSize = True, .Name = "main"}
                Dim arrow As New Button With {.Text = "▾", .Width = 22}
                AddHandler main.Click, Sub() DoClick(c)
                AddHandler arrow.Click, Sub() ShowMenu(arrow, split.Items)
                p.Controls.Add(main) : p.Controls.Add(arrow)
                v = p
            ElseIf TypeOf c Is RibbonMenu OrElse TypeOf c Is RibbonGallery Then
                Dim b As New Button With {.AutoSize = True}
                AddHandler b.Click, Sub()
                                        If TypeOf c Is RibbonMenu Then ShowMenu(b, CType(c, RibbonMenu).Items) Else ShowGallery(b, CType(c, RibbonGallery))
                                    End Sub
                v = b
            Else
                v = New Button With {.AutoSize = True}
                AddHandler v.Click, Sub() DoClick(c)
            End If
            Track(c, v)
            Return v
        End Function

        Private Sub Track(c As RibbonComponent, v As Control)
            If Not mViews.ContainsKey(c) Then AddHandler c.Changed, Sub() ShowState(c)
            mViews(c) = v
            ShowState(c)
        End Sub

        ''' <summary>Shows a component's Label, Visible, Enabled, Checked and Image on its WinForms control.</summary>
        Private Sub ShowState(c As RibbonComponent)
            Dim v As Control = Nothing
            If Not mViews.TryGetValue(c, v) Then Return
            v.Visible = c.Visible
            If TypeOf c Is RibbonControl Then v.Enabled = CType(c, RibbonControl).Enabled
            Dim target = If(TypeOf c Is RibbonSplitButton, v.Controls("main"), v)
            Dim arrow = If(TypeOf c Is RibbonMenu OrElse TypeOf c Is RibbonGallery, " ▾", "")
            If TypeOf c Is RibbonGroup Then
                v.Text = c.Label
            ElseIf Not TypeOf c Is RibbonBox AndAlso Not TypeOf c Is RibbonSeparator Then
                target.Text = c.Label & arrow
            End If
            If TypeOf c Is RibbonToggleButton Then CType(v, CheckBox).Checked = CType(c, RibbonToggleButton).Checked
            Dim ic = TryCast(c, RibbonImageControl)
            If ic IsNot Nothing AndAlso ic.Image IsNot Nothing AndAlso TypeOf target Is ButtonBase Then
                Dim large = ic.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
                Dim b = CType(target, ButtonBase)
                b.Image = New Bitmap(ic.Image, If(large, 32, 16), If(large, 32, 16))
                b.TextImageRelation = If(large, TextImageRelation.ImageAboveText, TextImageRelation.ImageBeforeText)
            End If
        End Sub

        Private Sub ShowMenu(anchor As Control, items As IList(Of RibbonControl))
            Dim menu As New ContextMenuStrip
            For Each c In items.Where(Function(x) x.Visible)
                If TypeOf c Is RibbonSeparator Then
                    menu.Items.Add(New ToolStripSeparator)
                Else
                    Dim it = menu.Items.Add(c.Label)
                    it.Enabled = c.Enabled
                    Dim ic = TryCast(c, RibbonImageControl)
                    If ic IsNot Nothing AndAlso ic.Image IsNot Nothing Then it.Image = New Bitmap(ic.Image, 16, 16)
                    AddHandler it.Click, Sub() DoClick(c)
                End If
            Next
            menu.Show(anchor, New Point(0, anchor.Height))
        End Sub

        ''' <summary>Picking a gallery item selects it and raises the gallery's Click, as Office does.</summary>
        Private Sub ShowGallery(anchor As Control, g As RibbonGallery)
            Dim menu As New ContextMenuStrip
            For Each item In g.Items
                Dim it As New ToolStripMenuItem(item.Label) With {.Checked = item Is g.SelectedItem}
                AddHandler it.Click, Sub()
                                         g.SelectedItem = item
                                         DoClick(g)
                                     End Sub
                menu.Items.Add(it)
            Next
            menu.Show(anchor, New Point(0, anchor.Height))
        End Sub
#End Region

#Region "Sheet"
        Private ReadOnly Property ActiveSheet As Xl.Worksheet
            Get
                Return mHost.App.ActiveSheet
            End Get
        End Property

        ''' <summary>Redraws the status bar, the sheet tabs and the grid when Excel's state has changed (and screen updating is on).</summary>
        Private Sub RefreshView()
            Dim app = mHost.App
            If app.Stamp = mStamp OrElse Not app.ScreenUpdating OrElse mGrid.IsCurrentCellInEditMode Then Return
            mStamp = app.Stamp
            mStatus.Visible = app.DisplayStatusBar
            mStatusText.Text = If(TypeOf app.StatusBar Is String, CStr(app.StatusBar), "就绪")
            Dim wb = app.ActiveWorkbook
            Text = If(wb Is Nothing, "Excel", wb.Name & " - Excel")
            mSheetTabs.Items.Clear()
            If wb IsNot Nothing Then
                If CBool(wb.Window.DisplayWorkbookTabs) Then
                    For Each ws As Xl.Worksheet In wb.Sheets
                        If ws.Visible <> Xl.XlSheetVisibility.xlSheetVisible Then Continue For
                        Dim b As New ToolStripButton(ws.Name) With {.Checked = ws Is wb.ActiveSheet}
                        AddHandler b.Click, Sub() Guard(Sub() ws.Select())
                        mSheetTabs.Items.Add(b)
                    Next
                End If
                ' All open workbooks share this one window and are switched from this drop-down,
                ' whereas Excel gives each workbook its own window.
                Dim books As New ToolStripDropDownButton("工作簿") With {.Alignment = ToolStripItemAlignment.Right}
                For Each b As Xl.Workbook In app.Workbooks
                    Dim target = b
                    Dim it = CType(books.DropDownItems.Add(b.Name), ToolStripMenuItem)
                    it.Checked = b Is wb
                    AddHandler it.Click, Sub() Guard(Sub() target.Activate())
                Next
                mSheetTabs.Items.Add(books)
            End If
            LoadGrid(ActiveSheet)
        End Sub

        Private Sub LoadGrid(ws As Xl.Worksheet)
            mLoading = True
            mShown = ws
            mGrid.Rows.Clear()
            mGrid.Columns.Clear()
            If ws Is Nothing Then
                mLoading = False
                Return
            End If
            Dim x = ws.XL
            Dim used = x.RangeUsed(XLCellsUsedOptions.All)
            ' At most 5000 rows and 200 columns are shown here: 20 rows and 3 columns beyond the
            ' used range or active cell, with at least 26 columns. Excel's grid spans the whole
            ' sheet, but cells beyond these limits are neither drawn nor selectable in this
            ' window.
            Dim lastRow = Math.Min(Math.Max(ws.ActiveRow, If(used Is Nothing, 0, used.RangeAddress.LastAddress.RowNumber)) + 20, 5000)
            Dim lastCol = Math.Min(Math.Max(Math.Max(ws.ActiveColumn, If(used Is Nothing, 0, used.RangeAddress.LastAddress.ColumnNumber)) + 3, 26), 200)
            For c = 1 To lastCol
                Dim col As New DataGridViewTextBoxColumn With {.HeaderText = XLHelper.GetColumnLetterFromNumber(c), .SortMode = DataGridViewColumnSortMode.NotSortable,
                    .Width = CInt(Math.Max(20, x.Column(c).Width * 8))}
                mGrid.Columns.Add(col)
            Next
            mGrid.Rows.Add(lastRow)
            mGrid.ColumnHeadersVisible = x.ShowRowColHeaders
            mGrid.RowHeadersVisible = x.ShowRowColHeaders
            mGrid.CellBorderStyle = If(x.ShowGridLines, DataGridViewCellBorderStyle.Single, DataGridViewCellBorderStyle.None)
            Dim bold As New System.Drawing.Font(mGrid.Font, FontStyle.Bold)
            For r = 1 To lastRow
                mGrid.Rows(r - 1).HeaderCell.Value = r.ToString()
                mGrid.Rows(r - 1).Height = CInt(Math.Max(18, x.Row(r).Height * 4 / 3))
            Next
            For Each cell In x.CellsUsed(XLCellsUsedOptions.All)
                Dim r = cell.Address.RowNumber, c = cell.Address.ColumnNumber
                If r > lastRow OrElse c > lastCol Then Continue For
                Dim g = mGrid.Rows(r - 1).Cells(c - 1)
                Try
                    g.Value = cell.GetFormattedString()
                Catch ex As Exception
                    g.Value = cell.CachedValue.ToString()
                End Try
                ' Only the fill colour and bold are drawn; font colour, name and size, borders,
                ' alignment and merged cells, which Excel shows, are not reflected in the grid.
                Dim bgr = CInt(If(cell.Style.Fill.PatternType = XLFillPatternValues.None, 16777215, Xl.XlColors.ToBgr(cell.Style.Fill.BackgroundColor, ws.Book.XL)))
                g.Style.BackColor = Color.FromArgb(bgr And 255, (bgr >> 8) And 255, (bgr >> 16) And 255)
                If cell.Style.Font.Bold Then g.Style.Font = bold
                g.ReadOnly = x.IsProtected AndAlso cell.Style.Protection.Locked
            Next
            If x.IsProtected Then
                ' Cells never touched still carry the sheet's default protection (locked).
                For Each gr As DataGridViewRow In mGrid.Rows
                    For Each g As DataGridViewCell In gr.Cells
                        If g.Style.BackColor.IsEmpty AndAlso x.Cell(g.RowIndex + 1, g.ColumnIndex + 1).Style.Protection.Locked Then g.ReadOnly = True
                    Next
                Next
            End If
            mGrid.ClearSelection()
            mGrid.CurrentCell = mGrid.Rows(ws.ActiveRow - 1).Cells(ws.ActiveColumn - 1)
            For Each a As Xl.Range In ws.SelectionRange.Areas
                Dim r2 = Math.Min(a.Row + a.Rows.Count - 1, lastRow), c2 = Math.Min(a.Column + a.Columns.Count - 1, lastCol)
                For r = a.Row To r2
                    For c = a.Column To c2
                        mGrid.Rows(r - 1).Cells(c - 1).Selected = True
                    Next
                Next
            Next
            mLastSelection = ws.SelectionRange.Address(False, False)
            mLoading = False
        End Sub

        ''' <summary>The grid's selected cells as Excel areas ("B2,C3:C4"); Ctrl-selected blocks become separate areas.</summary>
        Private Function SelectionAddress() As String
            Dim cells As New HashSet(Of Point)
            For Each g As DataGridViewCell In mGrid.SelectedCells
                cells.Add(New Point(g.ColumnIndex + 1, g.RowIndex + 1))
            Next
            Dim parts As New List(Of String)
            ' Excel keeps each dragged block as its own area, but here areas are rebuilt from the
            ' set of selected cells, row by row, as the widest then tallest rectangles. For
            ' example, the cells A1, B1 and A2 give "A1:B1,A2": from A1 the run reaches B1, row 2
            ' lacks B2, so the first area stops at row 1. Adjacent blocks can therefore merge, and
            ' an L-shaped block splits.
            For Each p In cells.OrderBy(Function(q) q.Y).ThenBy(Function(q) q.X).ToList()
                If Not cells.Contains(p) Then Continue For
                Dim c2 = p.X, r2 = p.Y
                While cells.Contains(New Point(c2 + 1, p.Y)) : c2 += 1 : End While
                While Enumerable.Range(p.X, c2 - p.X + 1).All(Function(c) cells.Contains(New Point(c, r2 + 1))) : r2 += 1 : End While
                For r = p.Y To r2
                    For c = p.X To c2
                        cells.Remove(New Point(c, r))
                    Next
                Next
                Dim a = XLHelper.GetColumnLetterFromNumber(p.X) & p.Y
                parts.Add(If(c2 = p.X AndAlso r2 = p.Y, a, a & ":" & XLHelper.GetColumnLetterFromNumber(c2) & r2))
            Next
            Return String.Join(",", parts)
        End Function

        ''' <summary>A new selection in the grid selects that Range in Excel, raising SheetSelectionChange.</summary>
        Private Sub OnGridSelection()
            If mLoading OrElse mShown Is Nothing OrElse mGrid.SelectedCells.Count = 0 Then Return
            Dim addr = SelectionAddress()
            If addr = mLastSelection Then Return
            mLastSelection = addr
            Dim ws = mShown
            Guard(Sub()
                      ws.Range(addr).Select()
                      If mGrid.CurrentCell IsNot Nothing Then ws.ActiveRow = mGrid.CurrentCell.RowIndex + 1 : ws.ActiveColumn = mGrid.CurrentCell.ColumnIndex + 1
                  End Sub)
        End Sub

        Private Sub OnBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs)
            mGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = mShown.Range(XLHelper.GetColumnLetterFromNumber(e.ColumnIndex + 1) & (e.RowIndex + 1)).Formula
        End Sub

        ''' <summary>Typing into a cell enters the text as Excel does (numbers, formulas, text).</summary>
        Private Sub OnEndEdit(sender As Object, e As DataGridViewCellEventArgs)
            Dim text = CStr(mGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
            Dim rng = mShown.Range(XLHelper.GetColumnLetterFromNumber(e.ColumnIndex + 1) & (e.RowIndex + 1))
            mStamp = -1
            BeginInvoke(New Action(Sub() Guard(Sub() rng.Value2 = If(text, ""))))
        End Sub
#End Region
    End Class
End Namespace
