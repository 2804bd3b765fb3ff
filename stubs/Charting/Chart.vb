' Stand-in for System.Windows.Forms.DataVisualization.Charting.Chart, whose Mono build draws nothing
' and throws NotImplementedException. This control draws its chart areas (grid, axis lines at their
' crossings, formatted tick labels, axis titles), its series (lines in their colour, width and dash
' style, point markers) and its legends, and shows a series' ToolTip when the mouse is over a point.
' The elements it draws are in Elements.vb.

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Public ReadOnly Property ChartAreas As ChartNamedElementCollection(Of ChartArea)
        Public ReadOnly Property Legends As ChartNamedElementCollection(Of Legend)
        Public ReadOnly Property Series As SeriesCollection

        ' Colours of series whose Color is left empty, by position in Series.
        Private Shared ReadOnly Palette As Color() = {Color.RoyalBlue, Color.DarkOrange, Color.Crimson,
            Color.SeaGreen, Color.MediumPurple, Color.SaddleBrown, Color.HotPink, Color.Gray, Color.Olive, Color.Teal}

        Private initializing As Boolean
        Private ReadOnly tip As New ToolTip()
        Private tipText As String = ""
        ' Where each point was drawn last, for the tool tips.
        Private ReadOnly drawnPoints As New List(Of Tuple(Of PointF, Series, DataPoint))

        Public Sub New()
            ChartAreas = New ChartNamedElementCollection(Of ChartArea)(Me)
            Legends = New ChartNamedElementCollection(Of Legend)(Me)
            Series = New SeriesCollection(Me)
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or
                     ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.White
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            initializing = False
            Invalidate()
        End Sub

        ''' <summary>Called when an area, legend, series or point is added or removed: redraw.</summary>
        Friend Sub Changed()
            If Not initializing Then Invalidate()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then tip.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        ' A series goes to the area and legend it names, or to the first one when the name is unknown.
        Private Function AreaOf(s As Series) As ChartArea
            Dim found = ChartAreas.FirstOrDefault(Function(a) a.Name = s.ChartArea)
            Return If(found, ChartAreas.FirstOrDefault())
        End Function

        Private Function LegendOf(s As Series) As Legend
            Dim found = Legends.FirstOrDefault(Function(l) l.Name = s.Legend)
            Return If(found, Legends.FirstOrDefault())
        End Function

        Private Function ColorOf(s As Series) As Color
            ' A series with an empty Color takes its colour from the fixed list above, by its
            ' position in Series; this stub has no Palette property, whereas the library's Chart
            ' picks these colours from its Palette property.
            Return If(s.Color.IsEmpty, Palette(Series.IndexOf(s) Mod Palette.Length), s.Color)
        End Function

        Private Function PenOf(s As Series) As Pen
            Dim p As New Pen(ColorOf(s), Math.Max(1, s.BorderWidth))
            p.DashStyle = If(s.BorderDashStyle = ChartDashStyle.Dash, DashStyle.Dash,
                             If(s.BorderDashStyle = ChartDashStyle.DashDot, DashStyle.DashDot, DashStyle.Solid))
            Return p
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g = e.Graphics
            g.SmoothingMode = SmoothingMode.AntiAlias
            drawnPoints.Clear()
            Dim free = ClientRectangle
            free.Inflate(-6, -6)

            ' Legends: boxes stacked at the top right, one line per series.
            Dim lineHeight = Font.Height + 4
            Dim listed = Legends.Select(Function(l) Series.Where(Function(s) LegendOf(s) Is l).ToList()).ToList()
            If listed.Any(Function(entries) entries.Count > 0) Then
                Dim textWidth = Series.Max(Function(s) g.MeasureString(s.Name, Font).Width)
                Dim width = CInt(Math.Min(free.Width * 0.4, textWidth + 40))
                Dim top = free.Top
                For Each entries In listed.Where(Function(l) l.Count > 0)
                    Dim box As New Rectangle(free.Right - width, top, width, Math.Min(entries.Count * lineHeight + 6, free.Bottom - top))
                    DrawLegend(g, box, entries, lineHeight)
                    top = box.Bottom + 6
                Next
                free.Width -= width + 8
            End If

            ' Chart areas share the rest, stacked from the top.
            For i = 0 To ChartAreas.Count - 1
                Dim h = free.Height \ ChartAreas.Count
                DrawArea(g, ChartAreas(i), New Rectangle(free.Left, free.Top + i * h, free.Width, h))
            Next
        End Sub

        Private Sub DrawLegend(g As Graphics, box As Rectangle, entries As List(Of Series), lineHeight As Integer)
            g.FillRectangle(Brushes.White, box)
            g.DrawRectangle(Pens.DarkGray, box)
            g.SetClip(box)
            Dim trim As New StringFormat() With {.Trimming = StringTrimming.EllipsisCharacter, .FormatFlags = StringFormatFlags.NoWrap}
            For i = 0 To entries.Count - 1
                Dim s = entries(i)
                Dim y = box.Top + 3 + i * lineHeight + lineHeight \ 2
                If s.ChartType = SeriesChartType.Line Then
                    Using p = PenOf(s)
                        g.DrawLine(p, box.Left + 5, y, box.Left + 29, y)
                    End Using
                Else
                    DrawMarker(g, MarkerStyle.None, 7, ColorOf(s), New PointF(box.Left + 17, y))
                End If
                g.DrawString(s.Name, Font, Brushes.Black, New RectangleF(box.Left + 34, y - Font.Height / 2, box.Width - 36, Font.Height + 2), trim)
            Next
            g.ResetClip()
        End Sub

        Private Sub DrawMarker(g As Graphics, style As MarkerStyle, size As Integer, c As Color, at As PointF)
            Dim r = size / 2.0F
            Using b As New SolidBrush(c)
                If style = MarkerStyle.Diamond Then
                    g.FillPolygon(b, {New PointF(at.X, at.Y - r), New PointF(at.X + r, at.Y), New PointF(at.X, at.Y + r), New PointF(at.X - r, at.Y)})
                Else
                    g.FillEllipse(b, at.X - r, at.Y - r, size, size)
                End If
            End Using
        End Sub

        Private Sub DrawArea(g As Graphics, area As ChartArea, bounds As Rectangle)
            Dim ax = area.AxisX, ay = area.AxisY
            Dim mine = Series.Where(Function(s) AreaOf(s) Is area).ToList()
            Dim pts = mine.SelectMany(Function(s) s.Points).Where(Function(p) Not (Double.IsNaN(p.XValue) OrElse Double.IsNaN(p.YValue))).ToList()
            If pts.Count > 0 Then
                ax.Fit(pts.Min(Function(p) p.XValue), pts.Max(Function(p) p.XValue))
                ay.Fit(pts.Min(Function(p) p.YValue), pts.Max(Function(p) p.YValue))
            Else
                ax.Fit(Double.NaN, Double.NaN)
                ay.Fit(Double.NaN, Double.NaN)
            End If
            Dim xTicks = ax.Ticks(), yTicks = ay.Ticks()
            Dim fh = Font.Height

            ' Room for the Y labels and title at the left, the X labels and title below.
            Dim yLabelWidth = 0.0F
            If ay.LabelStyle.Enabled Then yLabelWidth = yTicks.Max(Function(v) g.MeasureString(ay.FormatLabel(v), Font).Width)
            Dim left = bounds.Left + If(ay.Title <> "", fh + 4, 0) + yLabelWidth + 6
            Dim right = bounds.Right - If(ax.LabelStyle.Enabled, g.MeasureString(ax.FormatLabel(xTicks.Last()), Font).Width / 2, 0) - 2
            Dim bottom = bounds.Bottom - If(ax.Title <> "", fh + 4, 0) - If(ax.LabelStyle.Enabled, fh + 6, 0) - 2
            Dim plot = RectangleF.FromLTRB(left, bounds.Top + fh \ 2 + 2, Math.Max(left + 10, right), Math.Max(bounds.Top + fh + 12, bottom))
            Dim toX = Function(v As Double) CSng(Math.Max(-100000.0, Math.Min(100000.0, plot.Left + (v - ax.Low) / (ax.High - ax.Low) * plot.Width)))
            Dim toY = Function(v As Double) CSng(Math.Max(-100000.0, Math.Min(100000.0, plot.Bottom - (v - ay.Low) / (ay.High - ay.Low) * plot.Height)))

            ' Grid.
            For Each v In xTicks
                g.DrawLine(Pens.Gainsboro, toX(v), plot.Top, toX(v), plot.Bottom)
            Next
            For Each v In yTicks
                g.DrawLine(Pens.Gainsboro, plot.Left, toY(v), plot.Right, toY(v))
            Next
            g.DrawRectangle(Pens.DarkGray, plot.X, plot.Y, plot.Width, plot.Height)

            ' Axis lines: the X axis at AxisY.Crossing, the Y axis at AxisX.Crossing (by default the edges).
            Dim xAxisAt = If(Double.IsNaN(ay.Crossing), plot.Bottom, Math.Max(plot.Top, Math.Min(plot.Bottom, toY(ay.Crossing))))
            Dim yAxisAt = If(Double.IsNaN(ax.Crossing), plot.Left, Math.Max(plot.Left, Math.Min(plot.Right, toX(ax.Crossing))))
            g.DrawLine(Pens.Black, plot.Left, xAxisAt, plot.Right, xAxisAt)
            g.DrawLine(Pens.Black, yAxisAt, plot.Top, yAxisAt, plot.Bottom)

            ' Tick marks and labels, next to the axis line or at the plot's edge.
            Dim xMarksAt = If(ax.IsMarksNextToAxis, xAxisAt, plot.Bottom)
            Dim yMarksAt = If(ay.IsMarksNextToAxis, yAxisAt, plot.Left)
            Dim centred As New StringFormat() With {.Alignment = StringAlignment.Center}
            Dim rightAligned As New StringFormat() With {.Alignment = StringAlignment.Far, .LineAlignment = StringAlignment.Center}
            For Each v In xTicks
                g.DrawLine(Pens.Black, toX(v), xMarksAt, toX(v), xMarksAt + 4)
                If ax.LabelStyle.Enabled Then g.DrawString(ax.FormatLabel(v), Font, Brushes.Black, toX(v), xMarksAt + 5, centred)
            Next
            For Each v In yTicks
                g.DrawLine(Pens.Black, yMarksAt - 4, toY(v), yMarksAt, toY(v))
                If ay.LabelStyle.Enabled Then g.DrawString(ay.FormatLabel(v), Font, Brushes.Black, yMarksAt - 5, toY(v), rightAligned)
            Next

            ' Axis titles: the X title centred below, the Y title turned up along the left edge.
            If ax.Title <> "" Then g.DrawString(ax.Title, Font, Brushes.Black, plot.Left + plot.Width / 2, bounds.Bottom - fh - 2, centred)
            If ay.Title <> "" Then
                Dim state = g.Save()
                g.TranslateTransform(bounds.Left, plot.Top + plot.Height / 2)
                g.RotateTransform(-90)
                g.DrawString(ay.Title, Font, Brushes.Black, 0, 0, centred)
                g.Restore(state)
            End If

            ' Series, clipped to the plot.
            g.SetClip(plot)
            For Each s In mine
                Dim shown = s.Points.Where(Function(p) Not (Double.IsNaN(p.XValue) OrElse Double.IsNaN(p.YValue))).ToList()
                Dim at = shown.Select(Function(p) New PointF(toX(p.XValue), toY(p.YValue))).ToList()
                If s.ChartType = SeriesChartType.Line AndAlso at.Count > 1 Then
                    Using p = PenOf(s)
                        g.DrawLines(p, at.ToArray())
                    End Using
                End If
                For i = 0 To shown.Count - 1
                    ' A point chart marks every point, a line only those given a marker style.
                    If s.ChartType = SeriesChartType.Point OrElse shown(i).MarkerStyle <> MarkerStyle.None Then
                        DrawMarker(g, shown(i).MarkerStyle, shown(i).MarkerSize, ColorOf(s), at(i))
                    End If
                    If plot.Contains(at(i)) Then drawnPoints.Add(Tuple.Create(at(i), s, shown(i)))
                Next
            Next
            g.ResetClip()
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim text = ""
            Dim nearest = 36.0F
            For Each hit In drawnPoints
                Dim d = (hit.Item1.X - e.X) ^ 2 + (hit.Item1.Y - e.Y) ^ 2
                If d <= nearest AndAlso hit.Item2.ToolTip <> "" Then
                    nearest = d
                    Dim p = hit.Item3
                    ' Only #VALX and #VALY, each with an optional {format}, are replaced here, and
                    ' any other keyword, such as the library's #SERIESNAME or #INDEX, stays in the
                    ' tool tip as literal text.
                    text = Regex.Replace(hit.Item2.ToolTip, "#VAL([XY])(?:\{([^}]*)\})?",
                        Function(m) If(m.Groups(1).Value = "X", p.XValue, p.YValue).ToString(m.Groups(2).Value))
                End If
            Next
            If text <> tipText Then
                tipText = text
                If text = "" Then tip.Hide(Me) Else tip.Show(text, Me, e.X + 12, e.Y + 16)
            End If
        End Sub

    End Class

End Namespace
