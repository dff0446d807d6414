' Stand-in for Excel (Microsoft.Office.Interop.Excel): Interior, Font, Borders and Border of a Range, on ClosedXML styles.
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel
    ''' <summary>Excel colours are BGR numbers (red = 255, yellow = 65535), read back as Double as Excel does.</summary>
    Friend Module XlColors
        Function FromBgr(bgr As Integer) As XLColor
            Return XLColor.FromArgb(bgr And 255, (bgr >> 8) And 255, (bgr >> 16) And 255)
        End Function

        Function ToBgr(c As XLColor, book As XLWorkbook) As Double
            Dim rgb As System.Drawing.Color
            If c.ColorType = XLColorType.Theme Then
                rgb = Tint(book.Theme.ResolveThemeColor(c.ThemeColor).Color, c.ThemeTint)
            Else
                rgb = c.Color
            End If
            Return CInt(rgb.R) Or (CInt(rgb.G) << 8) Or (CInt(rgb.B) << 16)
        End Function

        ''' <summary>Applies an OOXML tint (lighter above 0, darker below) to a theme colour, in HSL.</summary>
        Private Function Tint(c As System.Drawing.Color, t As Double) As System.Drawing.Color
            If t = 0 Then Return c
            Dim h = c.GetHue() / 360.0, s = CDbl(c.GetSaturation()), l = CDbl(c.GetBrightness())
            l = If(t < 0, l * (1 + t), l * (1 - t) + t)
            Dim q = If(l < 0.5, l * (1 + s), l + s - l * s), p = 2 * l - q
            Dim f = Function(x As Double) As Integer
                        If x < 0 Then x += 1
                        If x > 1 Then x -= 1
                        Dim v = If(x < 1 / 6.0, p + (q - p) * 6 * x, If(x < 0.5, q, If(x < 2 / 3.0, p + (q - p) * (2 / 3.0 - x) * 6, p)))
                        Return CInt(Math.Round(v * 255))
                    End Function
            Return System.Drawing.Color.FromArgb(f(h + 1 / 3.0), f(h), f(h - 1 / 3.0))
        End Function
    End Module

    Public Class Interior
        Private ReadOnly mRange As Range

        Friend Sub New(r As Range)
            mRange = r
        End Sub

        ''' <summary>The fill colour; an unfilled cell reads white (16777215); differing cells read DBNull.</summary>
        Public Property Color As Object
            Get
                Dim book = mRange.Book
                Return mRange.GetStyle(Function(s) If(s.Fill.PatternType = XLFillPatternValues.None, 16777215.0, XlColors.ToBgr(s.Fill.BackgroundColor, book)))
            End Get
            Set(value As Object)
                Dim c = XlColors.FromBgr(CInt(value))
                mRange.SetStyle(Sub(s)
                                    s.Fill.PatternType = XLFillPatternValues.Solid
                                    s.Fill.BackgroundColor = c
                                End Sub)
            End Set
        End Property

        ''' <summary>xlPatternSolid (1) fills; xlNone (-4142) removes the fill.</summary>
        Public Property Pattern As Object
            Get
                ' Any pattern other than none reads back as 1 (xlPatternSolid) in this stub,
                ' whereas Excel returns the cell's actual XlPattern constant, such as a hatch or
                ' gray pattern.
                Return mRange.GetStyle(Function(s) If(s.Fill.PatternType = XLFillPatternValues.None, -4142, 1))
            End Get
            Set(value As Object)
                ' Every value other than xlNone counts as solid here: an existing fill is left as
                ' it is and a missing one becomes solid white, so hatched and gray patterns are
                ' never applied, unlike Excel.
                Dim v = CInt(value)
                mRange.SetStyle(Sub(s)
                                    If v = Constants.xlNone Then
                                        s.Fill.PatternType = XLFillPatternValues.None
                                    ElseIf s.Fill.PatternType = XLFillPatternValues.None Then
                                        s.Fill.PatternType = XLFillPatternValues.Solid
                                        s.Fill.BackgroundColor = XLColor.White
                                    End If
                                End Sub)
            End Set
        End Property

        ''' <summary>The pattern colour only matters for hatched patterns, which the add-in never uses (it sets xlPatternAutomatic).</summary>
        Public WriteOnly Property PatternColorIndex As Object
            Set(value As Object)
            End Set
        End Property

        ''' <summary>The add-in only sets 0 (no tint), which is what a plain colour has.</summary>
        Public WriteOnly Property TintAndShade As Object
            Set(value As Object)
            End Set
        End Property

        ''' <summary>
        ''' The value is ignored in this stub, while Excel uses it to lighten or darken the pattern
        ''' colour.
        ''' </summary>
        Public WriteOnly Property PatternTintAndShade As Object
            Set(value As Object)
            End Set
        End Property
    End Class

    Public Class Font
        Private ReadOnly mRange As Range

        Friend Sub New(r As Range)
            mRange = r
        End Sub

        Public Property Bold As Object
            Get
                Return mRange.GetStyle(Function(s) s.Font.Bold)
            End Get
            Set(value As Object)
                mRange.SetStyle(Sub(s) s.Font.Bold = CBool(value))
            End Set
        End Property

        Public Property Color As Object
            Get
                Dim book = mRange.Book
                Return mRange.GetStyle(Function(s) XlColors.ToBgr(s.Font.FontColor, book))
            End Get
            Set(value As Object)
                Dim c = XlColors.FromBgr(CInt(value))
                mRange.SetStyle(Sub(s) s.Font.FontColor = c)
            End Set
        End Property

        Public Property Name As Object
            Get
                Return mRange.GetStyle(Function(s) s.Font.FontName)
            End Get
            Set(value As Object)
                mRange.SetStyle(Sub(s) s.Font.FontName = CStr(value))
            End Set
        End Property

        Public Property Size As Object
            Get
                Return mRange.GetStyle(Function(s) s.Font.FontSize)
            End Get
            Set(value As Object)
                mRange.SetStyle(Sub(s) s.Font.FontSize = CDbl(value))
            End Set
        End Property
    End Class

    Public Class Borders
        Private ReadOnly mRange As Range

        Friend Sub New(r As Range)
            mRange = r
        End Sub

        Default Public ReadOnly Property Item(Index As XlBordersIndex) As Border
            Get
                Return New Border(mRange, Index)
            End Get
        End Property
    End Class

    ''' <summary>One edge kind of a range: the outer edges of each area, the lines between its cells, or the diagonals.</summary>
    Public Class Border
        Private ReadOnly mRange As Range
        Private ReadOnly mIndex As XlBordersIndex
        Private Enum Side
            Left
            Right
            Top
            Bottom
        End Enum

        Friend Sub New(r As Range, index As XlBordersIndex)
            mRange = r : mIndex = index
        End Sub

        ''' <summary>Sets the given side on the cells that carry this edge (both neighbours for inside lines, as Excel stores them).</summary>
        Private Sub Apply(style As XLBorderStyleValues, color As XLColor)
            For Each a In mRange.Rects
                Dim x = mRange.XRange(a)
                Select Case mIndex
                    Case XlBordersIndex.xlEdgeLeft
                        SetSide(x.FirstColumn().Cells(), Side.Left, style, color)
                    Case XlBordersIndex.xlEdgeRight
                        SetSide(x.LastColumn().Cells(), Side.Right, style, color)
                    Case XlBordersIndex.xlEdgeTop
                        SetSide(x.FirstRow().Cells(), Side.Top, style, color)
                    Case XlBordersIndex.xlEdgeBottom
                        SetSide(x.LastRow().Cells(), Side.Bottom, style, color)
                    Case XlBordersIndex.xlInsideVertical
                        If a.Cols > 1 Then
                            SetSide(x.Cells().Where(Function(c) c.Address.ColumnNumber > a.C1), Side.Left, style, color)
                            SetSide(x.Cells().Where(Function(c) c.Address.ColumnNumber < a.C2), Side.Right, style, color)
                        End If
                    Case XlBordersIndex.xlInsideHorizontal
                        If a.Rows > 1 Then
                            SetSide(x.Cells().Where(Function(c) c.Address.RowNumber > a.R1), Side.Top, style, color)
                            SetSide(x.Cells().Where(Function(c) c.Address.RowNumber < a.R2), Side.Bottom, style, color)
                        End If
                    Case Else
                        For Each c In x.Cells()
                            If mIndex = XlBordersIndex.xlDiagonalDown Then c.Style.Border.DiagonalDown = style <> XLBorderStyleValues.None Else c.Style.Border.DiagonalUp = style <> XLBorderStyleValues.None
                            If style <> XLBorderStyleValues.None OrElse Not (c.Style.Border.DiagonalDown Or c.Style.Border.DiagonalUp) Then c.Style.Border.DiagonalBorder = style
                            If color IsNot Nothing Then c.Style.Border.DiagonalBorderColor = color
                        Next
                End Select
            Next
            mRange.Sheet.Book.App.Touch()
        End Sub

        Private Shared Sub SetSide(cells As IEnumerable(Of IXLCell), side As Side, style As XLBorderStyleValues, color As XLColor)
            For Each c In cells
                Dim b = c.Style.Border
                Select Case side
                    Case Side.Left : b.LeftBorder = style : If color IsNot Nothing Then b.LeftBorderColor = color
                    Case Side.Right : b.RightBorder = style : If color IsNot Nothing Then b.RightBorderColor = color
                    Case Side.Top : b.TopBorder = style : If color IsNot Nothing Then b.TopBorderColor = color
                    Case Else : b.BottomBorder = style : If color IsNot Nothing Then b.BottomBorderColor = color
                End Select
            Next
        End Sub

        ''' <summary>
        ''' Only the top-left cell of the first area is read, so a range whose cells differ reports
        ''' that one cell's style, where Excel reports Null.
        ''' </summary>
        Private Function Current() As XLBorderStyleValues
            Dim a = mRange.Rects(0)
            Dim b = mRange.Sheet.XL.Cell(a.R1, a.C1).Style.Border
            Select Case mIndex
                Case XlBordersIndex.xlEdgeLeft, XlBordersIndex.xlInsideVertical : Return b.LeftBorder
                Case XlBordersIndex.xlEdgeRight : Return b.RightBorder
                Case XlBordersIndex.xlEdgeTop, XlBordersIndex.xlInsideHorizontal : Return b.TopBorder
                Case XlBordersIndex.xlEdgeBottom : Return b.BottomBorder
                Case Else : Return b.DiagonalBorder
            End Select
        End Function

        ''' <summary>xlContinuous (1) draws a thin line (or keeps the weight already set); xlNone / xlLineStyleNone (-4142) removes it.</summary>
        Public Property LineStyle As Object
            Get
                ' Any drawn line reads as 1 (xlContinuous) in this stub, where Excel returns the
                ' actual style, such as xlDash or xlDouble.
                Return If(Current() = XLBorderStyleValues.None, -4142, 1)
            End Get
            Set(value As Object)
                ' Any value other than xlLineStyleNone draws a thin solid line over none, dashed
                ' or dotted, and leaves other styles unchanged, so a requested dash, dot or double
                ' style is never applied, unlike Excel.
                If CInt(value) = XlLineStyle.xlLineStyleNone Then
                    Apply(XLBorderStyleValues.None, Nothing)
                ElseIf Current() = XLBorderStyleValues.None OrElse Current() = XLBorderStyleValues.Dashed OrElse Current() = XLBorderStyleValues.Dotted Then
                    Apply(XLBorderStyleValues.Thin, Nothing)
                End If
            End Set
        End Property

        ''' <summary>xlHairline 1, xlThin 2, xlMedium -4138, xlThick 4 (the Excel or the Office Core enum).</summary>
        Public Property Weight As Object
            Get
                Select Case Current()
                    Case XLBorderStyleValues.Hair : Return 1
                    Case XLBorderStyleValues.Medium : Return -4138
                    Case XLBorderStyleValues.Thick : Return 4
                    Case Else : Return 2
                End Select
            End Get
            Set(value As Object)
                Select Case CInt(value)
                    Case XlBorderWeight.xlHairline : Apply(XLBorderStyleValues.Hair, Nothing)
                    Case XlBorderWeight.xlMedium : Apply(XLBorderStyleValues.Medium, Nothing)
                    Case XlBorderWeight.xlThick : Apply(XLBorderStyleValues.Thick, Nothing)
                    Case Else : Apply(XLBorderStyleValues.Thin, Nothing)
                End Select
            End Set
        End Property

        ''' <summary>Colouring an edge without a line draws a thin one, as Excel does.</summary>
        Public Property Color As Object
            Get
                Dim a = mRange.Rects(0)
                Dim b = mRange.Sheet.XL.Cell(a.R1, a.C1).Style.Border
                Dim c As XLColor
                Select Case mIndex
                    Case XlBordersIndex.xlEdgeLeft, XlBordersIndex.xlInsideVertical : c = b.LeftBorderColor
                    Case XlBordersIndex.xlEdgeRight : c = b.RightBorderColor
                    Case XlBordersIndex.xlEdgeTop, XlBordersIndex.xlInsideHorizontal : c = b.TopBorderColor
                    Case XlBordersIndex.xlEdgeBottom : c = b.BottomBorderColor
                    Case Else : c = b.DiagonalBorderColor
                End Select
                Return XlColors.ToBgr(c, mRange.Book)
            End Get
            Set(value As Object)
                Dim cur = Current()
                Apply(If(cur = XLBorderStyleValues.None, XLBorderStyleValues.Thin, cur), XlColors.FromBgr(CInt(value)))
            End Set
        End Property

        ''' <summary>The add-in only sets 0 (no tint).</summary>
        Public WriteOnly Property TintAndShade As Object
            Set(value As Object)
            End Set
        End Property
    End Class
End Namespace
