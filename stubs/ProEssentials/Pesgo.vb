' Stand-in for the Gigasoft ProEssentials charting control (Pesgo): a plain replacement written for this
' project. It stores what the program sets and hands it back, and draws a plain scientific graph: titles,
' axes with ticks and grid, each shown subset as lines and/or symbols, the annotation table, the zoom-box
' annotations and the on-graph legend. Mouse: drag in the plot to zoom, z key or popup item to undo,
' right click for the custom popup menu, click to move the data cursor, drag the table to move it.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports System.Reflection
Imports Gigasoft.ProEssentials.Enums
Imports Gigasoft.ProEssentials.EventArg
Imports Gigasoft.ProEssentials.Structs

Namespace Gigasoft.ProEssentials

    ''' <summary>
    ''' MakeLayout turns the current property bags into a Lay of rectangles, fonts and axis ranges.
    ''' Paint, hit-test, mouse-down, zoom and RectGraph each build a fresh Lay, so no position is
    ''' cached between calls. UseSize keeps the last size of at least 40 by 40 pixels, so layout
    ''' still works while the control is hidden or minimized. The zoomed view overrides both manual
    ''' and data ranges in Axis until UndoZoom or ResetAll clears it. A drag is classified on
    ''' mouse-down, counts as dragged past 4 pixels, and is applied on mouse-up.
    ''' </summary>
    Public Class Pesgo
        Inherits Control

        Public Event PeZoomIn As EventHandler
        Public Event PeZoomOut As EventHandler
        Public Event PeCustomMenu(sender As Object, e As CustomMenuEventArgs)
        Public Event PePopupMenu As EventHandler
        Public Event PeTAMoved(sender As Object, e As TAMovedEventArgs)
        Public Event PeCursorMoved As EventHandler
        ''' <summary>Declared for the program's handler; the built-in customize dialog is not rebuilt, so it is never raised.</summary>
        Public Event PeCustomizeDlg As EventHandler

        Public ReadOnly Property PeData As New PeDataItems
        Public ReadOnly Property PeGrid As New PeGridItems
        Public ReadOnly Property PeString As New PeStringItems
        Public ReadOnly Property PeUserInterface As New PeUserInterfaceItems
        Public ReadOnly Property PeAnnotation As New PeAnnotationItems
        Public ReadOnly Property PeFont As New PeFontItems
        Public ReadOnly Property PeColor As New PeColorItems
        Public ReadOnly Property PePlot As New PePlotItems
        Public ReadOnly Property PeLegend As New PeLegendItems
        Public ReadOnly Property PeConfigure As New PeConfigureItems
        Public ReadOnly Property PeSpecial As PeSpecialItems
        Public ReadOnly Property PeFunction As FunctionItems

        Private Shared ReadOnly byHandle As New Dictionary(Of IntPtr, Pesgo)
        Private Shared lastHandle As Integer
        Private Shared ReadOnly measure As Graphics = Graphics.FromImage(New Bitmap(1, 1))
        Private Shared ReadOnly palette As Color() = {Color.Blue, Color.Red, Color.Green, Color.Magenta, Color.DarkOrange, Color.Teal, Color.Brown, Color.Purple, Color.Olive}
        Private lastSize As New Drawing.Size(573, 448)          ' used while the control has no size (not shown yet, minimized)
        Private zoomed As Boolean, vx0, vx1, vy0, vy1 As Double ' the zoomed view in data units
        Private dragKind As Integer, dragged As Boolean          ' dragKind 1 = zoom box, 2 = annotation table
        Private downAt, dragTo As Point
        Private popup As ContextMenuStrip

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            SyncLock byHandle
                lastHandle += 1
                ' The handle is a counter that only Lookup maps back to this control, not a handle
                ' the ProEssentials library itself would accept.
                PeSpecial = New PeSpecialItems(New IntPtr(lastHandle))
                byHandle(PeSpecial.HObject) = Me
            End SyncLock
            PeFunction = New FunctionItems(Me)
        End Sub

        ''' <summary>The control a PeSpecial.HObject belongs to.</summary>
        Friend Shared Function Lookup(h As IntPtr) As Pesgo
            Dim g As Pesgo = Nothing
            SyncLock byHandle
                byHandle.TryGetValue(h, g)
            End SyncLock
            Return g
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            SyncLock byHandle
                byHandle.Remove(PeSpecial.HObject)
            End SyncLock
            If disposing AndAlso popup IsNot Nothing Then popup.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        ''' <summary>Every property bag back to its initial values (data included), and no zoom.</summary>
        Friend Sub ResetAll()
            For Each bag As Object In New Object() {PeData, PeGrid, PeString, PeUserInterface, PeAnnotation, PeFont, PeColor, PePlot, PeLegend, PeConfigure}
                Dim fresh = Activator.CreateInstance(bag.GetType())
                For Each f In bag.GetType().GetFields(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
                    f.SetValue(bag, f.GetValue(fresh))
                Next
            Next
            zoomed = False
            dragKind = 0
            Invalidate()
        End Sub

        Private Function UseSize() As Drawing.Size
            If ClientSize.Width >= 40 AndAlso ClientSize.Height >= 40 Then lastSize = ClientSize
            Return lastSize
        End Function

#Region "Layout and scaling"

        ''' <summary>Where everything goes for one drawing size, and the axis ranges.</summary>
        Private Class Lay
            Implements IDisposable
            Public Plot, Title, XLab, YLab, Table As Rectangle
            Public Subs As New List(Of Rectangle), Bots As New List(Of Rectangle), Legend As New List(Of Rectangle)
            Public X0, X1, Y0, Y1, SX, SY As Double
            Public FTitle, FSub, FBot, FLab, FTick, FTable As Font
            Public ColW() As Integer, RowH As Integer
            Public Function PX(x As Double) As Single
                Return CSng(Math.Max(-100000.0, Math.Min(100000.0, Plot.Left + (x - X0) / (X1 - X0) * Plot.Width)))
            End Function
            Public Function PY(y As Double) As Single
                Return CSng(Math.Max(-100000.0, Math.Min(100000.0, Plot.Bottom - (y - Y0) / (Y1 - Y0) * Plot.Height)))
            End Function
            Public Function Cell(r As Integer, c As Integer) As Rectangle
                Dim x = Table.X + 4
                For k = 0 To c - 1
                    x += ColW(k)
                Next
                Return New Rectangle(x, Table.Y + 3 + r * RowH, ColW(c), RowH)
            End Function
            Public Sub Dispose() Implements IDisposable.Dispose
                For Each f In {FTitle, FSub, FBot, FLab, FTick, FTable}
                    f?.Dispose()
                Next
            End Sub
        End Class

        Friend Function RectGraph() As Rectangle
            Dim s = UseSize()
            Using L = MakeLayout(measure, s.Width, s.Height)
                Return L.Plot
            End Using
        End Function

        Private Shared Function MkFont(family As String, px As Single, Optional st As PeFontItems.StyleItems = Nothing) As Font
            Dim fs = FontStyle.Regular
            If st IsNot Nothing Then
                family = st.Font
                If st.Bold Then fs = fs Or FontStyle.Bold
                If st.Italic Then fs = fs Or FontStyle.Italic
                If st.Underline Then fs = fs Or FontStyle.Underline
            End If
            Try
                Return New Font(If(String.IsNullOrEmpty(family), "Arial", family), Math.Max(6.0F, px), fs, GraphicsUnit.Pixel)
            Catch
                Return New Font(FontFamily.GenericSansSerif, Math.Max(6.0F, px), fs, GraphicsUnit.Pixel)
            End Try
        End Function

        Private Shared Function Sz(v As Single) As Single
            Return If(v > 0, Math.Min(v, 4), 1)
        End Function

        ''' <summary>The subtitle (or bottom title) lines that have text.</summary>
        Private Shared Function Titles(first As String, more As PeList(Of String)) As List(Of String)
            Dim l As New List(Of String)
            If first <> "" Then l.Add(first)
            For Each i In more.Keys()
                If more(i).Trim("|"c, " "c) <> "" Then l.Add(more(i))
            Next
            Return l
        End Function

        Private Function MakeLayout(g As Graphics, w As Integer, h As Integer) As Lay
            Dim L As New Lay, s = PeString, fo = PeFont, ta = PeAnnotation.Table
            Dim k = If(fo.FontSize = Enums.FontSize.Large, 1.15F, If(fo.FontSize = Enums.FontSize.Small, 0.85F, 1.0F))
            If Not fo.Fixed Then k *= CSng(Math.Max(0.8, Math.Min(1.4, Math.Min(w, h) / 450.0)))
            L.FTitle = MkFont("", 17 * k * Sz(fo.SizeTitleCntl), fo.MainTitle)
            L.FSub = MkFont("", 13 * k * Sz(fo.SizeMultiSubTitleCntl), fo.SubTitle)
            L.FBot = MkFont("", 12 * k * Sz(fo.SizeMultiBottomTitleCntl), fo.SubTitle)
            L.FLab = MkFont("", 13 * k * Sz(fo.SizeAxisLabelCntl), fo.Label)
            L.FTick = MkFont("Arial", 11 * k)
            L.FTable = MkFont(ta.Font, 12 * k * Math.Max(20, ta.TextSize) / 100)
            Dim top = 6, bot = h - 6, left = 6, right = w - 16
            If s.MainTitle <> "" Then
                L.Title = New Rectangle(0, top, w, L.FTitle.Height)
                top += L.FTitle.Height + 2
            End If
            For Each t In Titles(s.SubTitle, s.MultiSubTitles)
                L.Subs.Add(New Rectangle(0, top, w, L.FSub.Height))
                top += L.FSub.Height
            Next
            For Each t In Titles("", s.MultiBottomTitles)
                bot -= L.FBot.Height
                L.Bots.Add(New Rectangle(0, bot, w, L.FBot.Height))
            Next
            ' The on-graph legend lists every subset, in a row (top/bottom) or a column (left/right).
            Dim n = If(PeLegend.Show, Math.Max(0, PeData.Subsets), 0), loc = PeLegend.Location
            Dim rowH = L.FTick.Height + 4, legY = 0, legX = 0
            Dim ew(n - 1) As Integer
            For i = 0 To n - 1
                ew(i) = 30 + CInt(g.MeasureString(s.SubsetLabels(i), L.FTick).Width)
            Next
            Dim lw = If(n > 0, ew.Max() + 8, 0)
            If n > 0 AndAlso loc = LegendLocation.Top Then legY = top : top += rowH + 2
            If n > 0 AndAlso loc = LegendLocation.Bottom Then bot -= rowH + 2 : legY = bot + 2
            If n > 0 AndAlso loc = LegendLocation.Left Then legX = left : left += lw
            If n > 0 AndAlso loc = LegendLocation.Right Then right -= lw : legX = right + 10
            top += 8
            If s.XAxisLabel <> "" Then
                bot -= L.FLab.Height
                L.XLab = New Rectangle(0, bot, w, L.FLab.Height)
            End If
            bot -= L.FTick.Height + 8
            ScaleData(L)
            If s.YAxisLabel <> "" Then
                L.YLab = New Rectangle(left, top, L.FLab.Height, Math.Max(1, bot - top))
                left += L.FLab.Height + 2
            End If
            Dim tw = 0.0F
            For Each v In Ticks(L.Y0, L.Y1, L.SY)
                tw = Math.Max(tw, g.MeasureString(Fmt(v, L.SY), L.FTick).Width)
            Next
            left += CInt(tw) + 8
            L.Plot = New Rectangle(left, top, Math.Max(10, right - left), Math.Max(10, bot - top))
            Dim x = (w - ew.Sum()) \ 2
            For i = 0 To n - 1
                If loc = LegendLocation.Left OrElse loc = LegendLocation.Right Then
                    L.Legend.Add(New Rectangle(legX, top + i * rowH, lw, rowH))
                Else
                    L.Legend.Add(New Rectangle(x, legY, ew(i), rowH))
                    x += ew(i)
                End If
            Next
            ' The annotation table: its top-left corner is Table.X/Y (moved along while it is dragged).
            If ta.Show AndAlso ta.Rows > 0 AndAlso ta.Columns > 0 Then
                L.RowH = L.FTable.Height + 2
                ReDim L.ColW(ta.Columns - 1)
                For r = 0 To ta.Rows - 1
                    For c = 0 To ta.Columns - 1
                        Dim ty = ta.Type(r, c)
                        Dim cw = If(ta.Text(r, c) <> "", CInt(g.MeasureString(ta.Text(r, c), L.FTable).Width) + 4, If(ty > 12, 2 * L.RowH, If(ty > 0, L.RowH, 0)))
                        L.ColW(c) = Math.Max(L.ColW(c), cw)
                    Next
                Next
                Dim dx = 0, dy = 0
                If dragKind = 2 AndAlso dragged Then dx = dragTo.X - downAt.X : dy = dragTo.Y - downAt.Y
                L.Table = New Rectangle(ta.X + dx, ta.Y + dy, L.ColW.Sum() + 8, ta.Rows * L.RowH + 6)
            End If
            Return L
        End Function

        ''' <summary>Axis ranges: the zoomed view, or the manual ends and the data range of the shown subsets.</summary>
        Private Sub ScaleData(L As Lay)
            Dim d = PeData, c = PeGrid.Configure
            Dim x0 = Double.MaxValue, x1 = Double.MinValue, y0 = Double.MaxValue, y1 = Double.MinValue
            Dim x, y As Double
            For s = 0 To d.Subsets - 1
                If d.SubsetsToShow(s) = 0 Then Continue For
                For p = 0 To d.Points - 1
                    If Not d.GetPt(s, p, x, y) Then Continue For
                    x0 = Math.Min(x0, x) : x1 = Math.Max(x1, x) : y0 = Math.Min(y0, y) : y1 = Math.Max(y1, y)
                Next
            Next
            If x0 > x1 Then x0 = c.ManualMinX : x1 = c.ManualMaxX
            If y0 > y1 Then y0 = c.ManualMinY : y1 = c.ManualMaxY
            Axis(x0, x1, c.ManualScaleControlX, c.ManualMinX, c.ManualMaxX, vx0, vx1, L.X0, L.X1, L.SX)
            Axis(y0, y1, c.ManualScaleControlY, c.ManualMinY, c.ManualMaxY, vy0, vy1, L.Y0, L.Y1, L.SY)
        End Sub

        Private Sub Axis(lo As Double, hi As Double, m As ManualScaleControl, mn As Double, mx As Double, z0 As Double, z1 As Double, ByRef a0 As Double, ByRef a1 As Double, ByRef st As Double)
            Dim fix0 = zoomed OrElse (CInt(m) And 1) <> 0, fix1 = zoomed OrElse (CInt(m) And 2) <> 0
            If zoomed Then
                lo = z0 : hi = z1
            Else
                If fix0 Then lo = mn
                If fix1 Then hi = mx
            End If
            If hi - lo < 0.000001 Then
                If fix1 AndAlso Not fix0 Then lo = hi - 1 Else hi = lo + 1
            End If
            st = Nice((hi - lo) / 8)
            If Not fix0 Then lo = Math.Floor(lo / st) * st
            If Not fix1 Then hi = Math.Ceiling(hi / st) * st
            a0 = lo : a1 = hi
        End Sub

        Private Shared Function Nice(v As Double) As Double
            Dim e = Math.Pow(10, Math.Floor(Math.Log10(v))), f = v / e
            Return If(f <= 1, 1, If(f <= 2, 2, If(f <= 5, 5, 10))) * e
        End Function

        Private Shared Function Ticks(a0 As Double, a1 As Double, st As Double) As List(Of Double)
            Dim l As New List(Of Double), v = Math.Ceiling(a0 / st - 0.000001) * st
            While v <= a1 + st * 0.000001 AndAlso l.Count < 200
                l.Add(If(Math.Abs(v) < st * 0.000001, 0, v))
                v += st
            End While
            Return l
        End Function

        Private Shared Function Fmt(v As Double, st As Double) As String
            Return v.ToString("F" & Math.Max(0, Math.Min(6, CInt(Math.Ceiling(-Math.Log10(st) - 0.000001)))))
        End Function

#End Region

#Region "Drawing"

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim s = UseSize()
            Render(e.Graphics, s.Width, s.Height)
        End Sub

        ''' <summary>The chart drawn on a new w x h bitmap, laid out as on screen and scaled up to that width.</summary>
        Friend Function Snapshot(w As Integer, h As Integer) As Bitmap
            w = Math.Max(1, w) : h = Math.Max(1, h)
            Dim b As New Bitmap(w, h)
            Dim k = w / UseSize().Width
            Using g = Graphics.FromImage(b)
                g.ScaleTransform(CSng(k), CSng(k))
                Render(g, UseSize().Width, Math.Max(1, CInt(h / k)))
            End Using
            Return b
        End Function

        Private Sub Render(g As Graphics, w As Integer, h As Integer)
            Dim c = PeColor, d = PeData, ta = PeAnnotation.Table, o = PeGrid.Option, cu = PeUserInterface.Cursor
            g.SmoothingMode = If(PeConfigure.AntiAliasGraphics, SmoothingMode.AntiAlias, SmoothingMode.None)
            g.TextRenderingHint = If(PeConfigure.AntiAliasText, TextRenderingHint.AntiAlias, TextRenderingHint.SystemDefault)
            Using L = MakeLayout(g, w, h), fg As New Pen(c.GraphForeground), tk As New Pen(c.TickColor), tb As New SolidBrush(c.Text),
                  xb As New SolidBrush(c.XAxis), yb As New SolidBrush(c.YAxis), sfc As New StringFormat With {.Alignment = StringAlignment.Center}
                Using b As New SolidBrush(c.Desk)
                    g.FillRectangle(b, 0, 0, w, h)
                End Using
                If PeConfigure.BorderTypes <> TABorder.NoBorder Then g.DrawRectangle(fg, 0, 0, w - 1, h - 1)
                Using b As New SolidBrush(c.GraphBackground)
                    g.FillRectangle(b, L.Plot)
                End Using
                If Not PeGrid.InFront Then DrawGrid(g, L)
                g.SetClip(L.Plot)
                For s = 0 To d.Subsets - 1
                    If d.SubsetsToShow(s) <> 0 Then DrawSubset(g, L, s)
                Next
                If PeAnnotation.Show Then DrawBox(g, L)
                Dim cx, cy As Double
                If cu.Mode = CursorMode.DataSquare AndAlso cu.Subset >= 0 AndAlso cu.Subset < d.Subsets AndAlso cu.Point >= 0 AndAlso cu.Point < d.Points AndAlso d.GetPt(cu.Subset, cu.Point, cx, cy) Then
                    g.DrawRectangle(fg, L.PX(cx) - 6, L.PY(cy) - 6, 12, 12)
                End If
                g.ResetClip()
                If PeGrid.InFront Then DrawGrid(g, L)
                g.DrawRectangle(fg, L.Plot)

                ' Axes: tick marks (inside, outside or hidden), tick values and labels.
                For Each v In Ticks(L.X0, L.X1, L.SX)
                    Dim px = L.PX(v)
                    If o.ShowTickMarkX <> ShowTickMarks.TicksHide Then g.DrawLine(tk, px, L.Plot.Bottom, px, L.Plot.Bottom + If(o.ShowTickMarkX = ShowTickMarks.TicksOutside, 4, -5))
                    g.DrawString(Fmt(v, L.SX), L.FTick, xb, px, L.Plot.Bottom + 4, sfc)
                Next
                For Each v In Ticks(L.Y0, L.Y1, L.SY)
                    Dim py = L.PY(v), t = Fmt(v, L.SY)
                    If o.ShowTickMarkY <> ShowTickMarks.TicksHide Then g.DrawLine(tk, L.Plot.Left, py, L.Plot.Left + If(o.ShowTickMarkY = ShowTickMarks.TicksOutside, -4, 5), py)
                    g.DrawString(t, L.FTick, yb, L.Plot.Left - 4 - g.MeasureString(t, L.FTick).Width, py - L.FTick.Height / 2.0F)
                Next
                g.DrawString(PeString.XAxisLabel, L.FLab, xb, L.XLab, sfc)
                If L.YLab.Width > 0 Then
                    Dim st = g.Save()
                    g.TranslateTransform(L.YLab.Left, L.YLab.Bottom)
                    g.RotateTransform(-90)
                    g.DrawString(PeString.YAxisLabel, L.FLab, yb, New RectangleF(0, 0, L.YLab.Height, L.YLab.Width), sfc)
                    g.Restore(st)
                End If

                ' Titles: main title, subtitles and bottom titles ("left|center|right").
                g.DrawString(PeString.MainTitle, L.FTitle, tb, L.Title, sfc)
                Dim subs = Titles(PeString.SubTitle, PeString.MultiSubTitles), bots = Titles("", PeString.MultiBottomTitles)
                For i = 0 To subs.Count - 1
                    DrawParts(g, subs(i), L.FSub, tb, L.Subs(i))
                Next
                For i = 0 To bots.Count - 1
                    DrawParts(g, bots(i), L.FBot, tb, L.Bots(i))
                Next

                ' On-graph legend: a line and/or symbol sample, then the subset label.
                For i = 0 To L.Legend.Count - 1
                    Dim r = L.Legend(i), m = CInt(PePlot.Methods(i)), col = SubsetColor(i), my = r.Y + r.Height / 2.0F
                    Using lp As New Pen(col, LineWidth(PePlot.SubsetLineTypes(i))), tp As New Pen(col), lb As New SolidBrush(col)
                        If m <> 2 Then g.DrawLine(lp, r.X + 2, my, r.X + 24, my)
                        If m = 2 OrElse m = 17 Then DrawSymbol(g, If(PeLegend.SubsetPointTypes.Has(i), PeLegend.SubsetPointTypes(i), PePlot.SubsetPointTypes(i)), New PointF(r.X + 13, my), Radius(), tp, lb)
                    End Using
                    g.DrawString(PeString.SubsetLabels(i), L.FTick, tb, r.X + 28, r.Y + 1)
                Next

                ' Annotation table: text cells, or a symbol (type 1-12 = point type + 1) or a line (higher types).
                If L.Table.Width > 0 Then
                    If ta.Border = TABorder.DropShadow Then g.FillRectangle(Brushes.Gray, L.Table.X + 3, L.Table.Y + 3, L.Table.Width, L.Table.Height)
                    Using b As New SolidBrush(ta.BackColor)
                        g.FillRectangle(b, L.Table)
                    End Using
                    If ta.Border <> TABorder.NoBorder Then g.DrawRectangle(Pens.Black, L.Table)
                    For r = 0 To ta.Rows - 1
                        For k = 0 To ta.Columns - 1
                            Dim cr = L.Cell(r, k), ty = ta.Type(r, k)
                            Using p As New Pen(ta.Color(r, k)), b As New SolidBrush(ta.Color(r, k))
                                If ta.Text(r, k) <> "" Then
                                    g.DrawString(ta.Text(r, k), L.FTable, b, cr.X + 2, cr.Y + 1)
                                ElseIf ty > 12 Then
                                    p.Width = 2
                                    g.DrawLine(p, cr.X + 3, cr.Y + cr.Height \ 2, cr.Right - 3, cr.Y + cr.Height \ 2)
                                ElseIf ty > 0 Then
                                    DrawSymbol(g, ty - 1, New PointF(cr.X + cr.Width / 2.0F, cr.Y + cr.Height / 2.0F), cr.Height * 0.3F, p, b)
                                End If
                            End Using
                        Next
                    Next
                End If

                If dragKind = 1 AndAlso dragged Then
                    Using p As New Pen(Color.Gray) With {.DashStyle = DashStyle.Dash}
                        g.DrawRectangle(p, ZoomBox(L))
                    End Using
                End If
            End Using
        End Sub

        Private Shared Sub DrawParts(g As Graphics, t As String, f As Font, b As Brush, r As Rectangle)
            Dim p = t.Split("|"c), rf As New RectangleF(r.X + 8, r.Y, r.Width - 16, r.Height)
            If p.Length < 3 Then p = {"", t.Replace("|", " "), ""}
            For i = 0 To 2
                Using sf As New StringFormat With {.Alignment = CType(i, StringAlignment)}
                    g.DrawString(p(i), f, b, rf, sf)
                End Using
            Next
        End Sub

        Private Sub DrawGrid(g As Graphics, L As Lay)
            Dim lc = PeGrid.LineControl
            If lc = GridLineControl.None Then Return
            Using p As New Pen(Color.FromArgb(110, PeColor.GraphForeground), If(PeGrid.Style = GridStyle.Thick, 2, 1))
                If PeGrid.Style = GridStyle.Dot Then p.DashStyle = DashStyle.Dot
                If PeGrid.Style = GridStyle.Dash Then p.DashStyle = DashStyle.Dash
                If lc <> GridLineControl.XAxis Then
                    For Each v In Ticks(L.Y0, L.Y1, L.SY)
                        g.DrawLine(p, L.Plot.Left, L.PY(v), L.Plot.Right, L.PY(v))
                    Next
                End If
                If lc <> GridLineControl.YAxis Then
                    For Each v In Ticks(L.X0, L.X1, L.SX)
                        g.DrawLine(p, L.PX(v), L.Plot.Top, L.PX(v), L.Plot.Bottom)
                    Next
                End If
            End Using
        End Sub

        ''' <summary>One subset: lines (broken at null points) and/or symbols, by its plotting method.</summary>
        Private Sub DrawSubset(g As Graphics, L As Lay, s As Integer)
            Dim d = PeData, pl = PePlot, m = CInt(pl.Methods(s)), x, y As Double
            Dim col = If(PeColor.ViewingStyle = ViewingStyle.Color, SubsetColor(s), Color.Black)
            ' Any method number other than 2 and 17 draws as a plain line here, while
            ' ProEssentials also offers other plotting methods for this graph, such as bars and
            ' areas.
            Dim syms = m = 2 OrElse m = 17 OrElse PeColor.ViewingStyle = ViewingStyle.MonoWithSymbols
            Dim perPoint = pl.SubsetForPointTypes.Keys().Any(Function(i) pl.SubsetForPointTypes(i) = s)
            Dim pts As New List(Of PointF), r = Radius()
            Using pen As New Pen(col, LineWidth(pl.SubsetLineTypes(s))), thin As New Pen(col), br As New SolidBrush(col)
                For p = 0 To d.Points
                    If p < d.Points AndAlso d.GetPt(s, p, x, y) Then
                        pts.Add(New PointF(L.PX(x), L.PY(y)))
                        If syms Then DrawSymbol(g, If(perPoint AndAlso pl.PointTypes.Has(s, p), pl.PointTypes(s, p), pl.SubsetPointTypes(s)), pts(pts.Count - 1), r, thin, br)
                    Else
                        If m <> 2 AndAlso pts.Count > 1 Then g.DrawLines(pen, pts.ToArray())
                        pts.Clear()
                    End If
                Next
            End Using
        End Sub

        ''' <summary>The zoom box: a rectangle (types 48, 53) between the corner annotations 46 and 47.</summary>
        Private Sub DrawBox(g As Graphics, L As Lay)
            ' Only the box built from types 46, 47, 48 and 53 is drawn; graph annotations of any
            ' other type are stored but never shown, whereas ProEssentials draws its other
            ' annotation types as symbols, lines or text.
            Dim a = PeAnnotation.Graph, ks = a.Type.Keys()
            Dim tl = ks.Where(Function(i) a.Type(i) = 46).DefaultIfEmpty(-1).First()
            Dim br = ks.Where(Function(i) a.Type(i) = 47).DefaultIfEmpty(-1).First()
            If tl < 0 OrElse br < 0 Then Return
            Dim x1 = L.PX(a.X(tl)), y1 = L.PY(a.Y(tl)), x2 = L.PX(a.X(br)), y2 = L.PY(a.Y(br))
            For Each i In ks.Where(Function(j) a.Type(j) = 48 OrElse a.Type(j) = 53)
                Using p As New Pen(a.Color(i), If(a.Type(i) = 53, 2, 1))
                    g.DrawRectangle(p, Math.Min(x1, x2), Math.Min(y1, y2), Math.Abs(x2 - x1), Math.Abs(y2 - y1))
                End Using
            Next
        End Sub

        ''' <summary>Point types: 0 plus, 1 cross, then dot, square, diamond, up and down triangle (odd = solid).</summary>
        Private Shared Sub DrawSymbol(g As Graphics, t As Integer, c As PointF, r As Single, pen As Pen, br As Brush)
            Dim x = c.X, y = c.Y, p As PointF()
            Select Case t
                Case 0
                    g.DrawLine(pen, x - r, y, x + r, y)
                    g.DrawLine(pen, x, y - r, x, y + r)
                    Return
                Case 1
                    g.DrawLine(pen, x - r, y - r, x + r, y + r)
                    g.DrawLine(pen, x - r, y + r, x + r, y - r)
                    Return
                Case 2, 3
                    If t = 3 Then g.FillEllipse(br, x - r, y - r, 2 * r, 2 * r) Else g.DrawEllipse(pen, x - r, y - r, 2 * r, 2 * r)
                    Return
                Case 4, 5
                    p = {New PointF(x - r, y - r), New PointF(x + r, y - r), New PointF(x + r, y + r), New PointF(x - r, y + r)}
                Case 6, 7
                    p = {New PointF(x, y - r), New PointF(x + r, y), New PointF(x, y + r), New PointF(x - r, y)}
                Case 8, 9
                    p = {New PointF(x, y - r), New PointF(x + r, y + r), New PointF(x - r, y + r)}
                Case Else
                    p = {New PointF(x, y + r), New PointF(x + r, y - r), New PointF(x - r, y - r)}
            End Select
            If t Mod 2 = 1 Then g.FillPolygon(br, p) Else g.DrawPolygon(pen, p)
        End Sub

        Private Function SubsetColor(s As Integer) As Color
            Return If(PeColor.SubsetColors.Has(s), PeColor.SubsetColors(s), palette(Math.Abs(s) Mod palette.Length))
        End Function

        ''' <summary>
        ''' Dash patterns are not drawn: every line type draws solid, with only the width following
        ''' the type, whereas ProEssentials line types include dashed and dotted styles.
        ''' </summary>
        Private Shared Function LineWidth(t As LineType) As Single
            Select Case CInt(t)
                Case 5, 9 : Return 2
                Case 10 : Return 3
                Case 6 : Return 4
                Case Else : Return 1
            End Select
        End Function

        Private Function Radius() As Single
            Return {2.5F, 3.5F, 5.0F, 1.5F}(CInt(PePlot.PointSize) And 3)
        End Function

#End Region

#Region "Hit-testing"

        ''' <summary>What lies at client pixel (x, y): table cell with HotSpot set, legend entry, data point, title or axis label.</summary>
        Friend Function Hit(x As Integer, y As Integer) As HotSpotData
            Dim pt As New Point(x, y), hs = PeUserInterface.HotSpot, ta = PeAnnotation.Table, s = UseSize()
            Using L = MakeLayout(measure, s.Width, s.Height)
                If L.Table.Contains(pt) Then
                    For r = 0 To ta.Rows - 1
                        For c = 0 To ta.Columns - 1
                            If ta.HotSpot(r, c) AndAlso L.Cell(r, c).Contains(pt) Then Return New HotSpotData With {.Type = CType(23 + ta.Working, HotSpotType), .Data1 = r, .Data2 = c}
                        Next
                    Next
                End If
                If hs.Subset Then
                    For i = 0 To L.Legend.Count - 1
                        If L.Legend(i).Contains(pt) Then Return New HotSpotData With {.Type = HotSpotType.Subset, .Data1 = i}
                    Next
                End If
                If hs.Data Then
                    Dim sp, pp As Integer
                    Nearest(L, pt, {4, 7, 10}(Math.Max(0, Math.Min(2, CInt(hs.Size)))), sp, pp)
                    If sp >= 0 Then Return New HotSpotData With {.Type = HotSpotType.DataPoint, .Data1 = sp, .Data2 = pp}
                End If
                Dim kind = HotSpotType.None
                If hs.Title AndAlso L.Title.Contains(pt) Then kind = HotSpotType.MainTitle
                If hs.MultiSubTitle AndAlso L.Subs.Any(Function(r) r.Contains(pt)) Then kind = HotSpotType.MultiSubTitle
                If hs.MultiBottomTitle AndAlso L.Bots.Any(Function(r) r.Contains(pt)) Then kind = HotSpotType.MultiBottomTitle
                If hs.AxisLabel AndAlso L.YLab.Contains(pt) Then kind = HotSpotType.YAxisLabel
                If hs.AxisLabel AndAlso L.XLab.Contains(pt) Then kind = HotSpotType.XAxisLabel
                Return New HotSpotData With {.Type = kind, .Data1 = If(kind = HotSpotType.None, -1, 0), .Data2 = -1}
            End Using
        End Function

        ''' <summary>The shown, non-null point inside the plot nearest to pt within maxD pixels (sp = -1 if none).</summary>
        Private Sub Nearest(L As Lay, pt As Point, maxD As Double, ByRef sp As Integer, ByRef pp As Integer)
            Dim d = PeData, best = maxD * maxD, x, y As Double
            Dim area = Rectangle.Inflate(L.Plot, 1, 1)
            sp = -1 : pp = -1
            For s = 0 To d.Subsets - 1
                If d.SubsetsToShow(s) = 0 Then Continue For
                For p = 0 To d.Points - 1
                    If Not d.GetPt(s, p, x, y) Then Continue For
                    Dim px = L.PX(x), py = L.PY(y), dd = (px - pt.X) ^ 2 + (py - pt.Y) ^ 2
                    If dd <= best AndAlso area.Contains(CInt(px), CInt(py)) Then best = dd : sp = s : pp = p
                Next
            Next
        End Sub

#End Region

#Region "Mouse, keys and popup menu"

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If Not Focused Then Focus()
            dragKind = 0
            dragged = False
            If e.Button = Windows.Forms.MouseButtons.Left Then
                downAt = e.Location
                dragTo = e.Location
                Dim s = UseSize()
                Using L = MakeLayout(measure, s.Width, s.Height)
                    If L.Table.Contains(e.Location) AndAlso PeAnnotation.Table.Moveable <> TAMoveable.NotMoveable Then
                        dragKind = 2
                    ElseIf L.Plot.Contains(e.Location) AndAlso PeUserInterface.Allow.Zooming <> AllowZooming.None Then
                        dragKind = 1
                    End If
                End Using
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            If dragKind <> 0 AndAlso e.Button = Windows.Forms.MouseButtons.Left Then
                dragTo = e.Location
                If Math.Abs(dragTo.X - downAt.X) + Math.Abs(dragTo.Y - downAt.Y) > 4 Then dragged = True
                If dragged Then Invalidate()
            End If
            MyBase.OnMouseMove(e)
        End Sub

        ''' <summary>The end of a drag is not a click. In cursor mode a click moves the cursor to the nearest point.</summary>
        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            If dragged Then Return
            Dim cu = PeUserInterface.Cursor, s = UseSize()
            If e.Button = Windows.Forms.MouseButtons.Left AndAlso cu.Mode = CursorMode.DataSquare AndAlso cu.MouseCursorControl Then
                Dim sp, pp As Integer
                Using L = MakeLayout(measure, s.Width, s.Height)
                    If L.Plot.Contains(e.Location) Then Nearest(L, e.Location, Double.MaxValue, sp, pp) Else sp = -1
                End Using
                If sp >= 0 Then
                    cu.Subset = sp
                    cu.Point = pp
                    Invalidate()
                    RaiseEvent PeCursorMoved(Me, EventArgs.Empty)
                End If
            End If
            MyBase.OnMouseClick(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            Dim kind = dragKind
            dragKind = 0
            If e.Button = Windows.Forms.MouseButtons.Right AndAlso PeUserInterface.Allow.Popup Then ShowMenu(e.Location)
            If dragged AndAlso kind = 2 Then
                PeAnnotation.Table.X += dragTo.X - downAt.X
                PeAnnotation.Table.Y += dragTo.Y - downAt.Y
                RaiseEvent PeTAMoved(Me, New TAMovedEventArgs)
            ElseIf dragged AndAlso kind = 1 Then
                DoZoom()
            End If
            Invalidate()
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If e.KeyCode = Keys.Z AndAlso PeUserInterface.Allow.Zooming <> AllowZooming.None Then UndoZoom()
            MyBase.OnKeyDown(e)
        End Sub

        Private Function ZoomBox(L As Lay) As Rectangle
            Dim r = Rectangle.FromLTRB(Math.Min(downAt.X, dragTo.X), Math.Min(downAt.Y, dragTo.Y), Math.Max(downAt.X, dragTo.X), Math.Max(downAt.Y, dragTo.Y))
            r.Intersect(L.Plot)
            If PeUserInterface.Allow.Zooming = AllowZooming.Horizontal Then r = New Rectangle(r.X, L.Plot.Y, r.Width, L.Plot.Height)
            If PeUserInterface.Allow.Zooming = AllowZooming.Vertical Then r = New Rectangle(L.Plot.X, r.Y, L.Plot.Width, r.Height)
            Return r
        End Function

        ''' <summary>Stores the dragged box in PeGrid.Zoom (data units), zooms the view unless ZoomInterfaceOnly, raises PeZoomIn.</summary>
        Private Sub DoZoom()
            Dim s = UseSize(), z = PeGrid.Zoom
            Using L = MakeLayout(measure, s.Width, s.Height)
                Dim r = ZoomBox(L)
                If r.Width < 2 OrElse r.Height < 2 Then Return
                z.MinX = L.X0 + (r.Left - L.Plot.Left) / L.Plot.Width * (L.X1 - L.X0)
                z.MaxX = L.X0 + (r.Right - L.Plot.Left) / L.Plot.Width * (L.X1 - L.X0)
                z.MinY = L.Y0 + (L.Plot.Bottom - r.Bottom) / L.Plot.Height * (L.Y1 - L.Y0)
                z.MaxY = L.Y0 + (L.Plot.Bottom - r.Top) / L.Plot.Height * (L.Y1 - L.Y0)
            End Using
            If PeUserInterface.Allow.ZoomInterfaceOnly <> ZoomInterfaceOnly.Yes Then
                zoomed = True
                vx0 = z.MinX : vx1 = z.MaxX : vy0 = z.MinY : vy1 = z.MaxY
            End If
            Invalidate()
            RaiseEvent PeZoomIn(Me, EventArgs.Empty)
        End Sub

        Private Sub UndoZoom()
            zoomed = False
            Invalidate()
            RaiseEvent PeZoomOut(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' Raises PePopupMenu, then shows the custom items by location (top, above the built-in Undo Zoom,
        ''' below it, bottom). A pick raises PeCustomMenu; check marks are left to the program.
        ''' </summary>
        Friend Sub ShowMenu(at As Point)
            RaiseEvent PePopupMenu(Me, EventArgs.Empty)
            Dim mu = PeUserInterface.Menu, builtIn = False
            If popup IsNot Nothing Then popup.Dispose()
            popup = New ContextMenuStrip
            For Each i In mu.CustomMenuText.Keys().OrderBy(Function(k) CInt(mu.CustomMenuLocation(k)))
                If CInt(mu.CustomMenuLocation(i)) >= 2 AndAlso Not builtIn Then builtIn = AddBuiltIn()
                AddCustom(i)
            Next
            If Not builtIn Then AddBuiltIn()
            If popup.Items.Count > 0 Then popup.Show(Me, at)
        End Sub

        ''' <summary>
        ''' Undo Zoom is the only built-in item, whereas the ProEssentials popup also offers the
        ''' items PeUserInterface.Menu controls, such as viewing style, font size, grid lines and
        ''' legend.
        ''' </summary>
        Private Function AddBuiltIn() As Boolean
            If PeUserInterface.Allow.Zooming <> AllowZooming.None Then
                If popup.Items.Count > 0 AndAlso Not TypeOf popup.Items(popup.Items.Count - 1) Is ToolStripSeparator Then popup.Items.Add(New ToolStripSeparator)
                popup.Items.Add("Undo Zoom", Nothing, Sub() UndoZoom())
            End If
            Return True
        End Function

        Private Sub AddCustom(i As Integer)
            Dim mu = PeUserInterface.Menu, text = mu.CustomMenuText(i), parts = text.Split("|"c)
            If text = "" OrElse mu.CustomMenu(i, 0) = CustomMenu.Hide Then Return
            If text = "|" Then
                popup.Items.Add(New ToolStripSeparator)
                Return
            End If
            Dim head As New ToolStripMenuItem(parts(0)) With {.Enabled = mu.CustomMenu(i, 0) <> CustomMenu.Grayed}
            If parts.Length = 1 Then
                head.Checked = mu.CustomMenuState(i, 0) = CustomMenuState.Checked
                AddHandler head.Click, Sub() RaiseMenu(i, 0)
            End If
            For j = 1 To parts.Length - 1
                Dim k = j
                If mu.CustomMenu(i, k) = CustomMenu.Hide Then Continue For
                Dim it As New ToolStripMenuItem(parts(k)) With {.Checked = mu.CustomMenuState(i, k) = CustomMenuState.Checked, .Enabled = mu.CustomMenu(i, k) <> CustomMenu.Grayed}
                AddHandler it.Click, Sub() RaiseMenu(i, k)
                head.DropDownItems.Add(it)
            Next
            popup.Items.Add(head)
        End Sub

        ''' <summary>Raises PeCustomMenu, then redraws the whole chart with what the program set.</summary>
        Private Sub RaiseMenu(i As Integer, j As Integer)
            RaiseEvent PeCustomMenu(Me, New CustomMenuEventArgs(i, j))
            Invalidate()
        End Sub

#End Region

#Region "Export and printing"

        ''' <summary>Saves the chart, at its screen size, to a PNG, JPEG or BMP file the user picks.</summary>
        Friend Sub Export()
            Using dlg As New SaveFileDialog With {.Filter = "PNG image (*.png)|*.png|JPEG image (*.jpg)|*.jpg|Bitmap image (*.bmp)|*.bmp", .FileName = "Graph.png", .Title = "Export Graph"}
                If dlg.ShowDialog() <> DialogResult.OK Then Return
                Dim s = UseSize()
                Using b = Snapshot(s.Width, s.Height)
                    b.Save(dlg.FileName, If(dlg.FilterIndex = 2, Imaging.ImageFormat.Jpeg, If(dlg.FilterIndex = 3, Imaging.ImageFormat.Bmp, Imaging.ImageFormat.Png)))
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' Prints the chart on one page, fitted to the margins (or w x h hundredths of an inch when both are
        ''' given), after the print dialog when showDialog is True.
        ''' </summary>
        Friend Sub PrintChart(showDialog As Boolean, w As Integer, h As Integer, orientation As DefOrientation)
            Using doc As New PrintDocument With {.DocumentName = "Graph"}
                If orientation <> DefOrientation.DriverDefault Then doc.DefaultPageSettings.Landscape = (orientation = DefOrientation.Landscape)
                AddHandler doc.PrintPage,
                    Sub(sender As Object, e As PrintPageEventArgs)
                        Dim s = UseSize(), m = e.MarginBounds
                        If w > 0 AndAlso h > 0 Then m.Size = New Drawing.Size(w, h)
                        Dim k = Math.Min(m.Width / s.Width, m.Height / s.Height)
                        Dim r As New Rectangle(m.X, m.Y, CInt(s.Width * k), CInt(s.Height * k))
                        Using b = Snapshot(r.Width * 2, r.Height * 2)
                            e.Graphics.DrawImage(b, r)
                        End Using
                    End Sub
                If showDialog Then
                    Using dlg As New PrintDialog With {.Document = doc, .UseEXDialog = True}
                        If dlg.ShowDialog() <> DialogResult.OK Then Return
                    End Using
                End If
                doc.Print()
            End Using
        End Sub

#End Region

    End Class

End Namespace
