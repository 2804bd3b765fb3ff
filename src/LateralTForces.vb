' Plots axial forces (kips) of lateral truss, strut and X-frame diagonal members for one analysis
' step, read from a step-numbered text file, as one line series per girder and member category on
' Chart1, and can save the chart as a JPEG image. On load, two filter grids are filled with
' on-flags for every girder and category, and then the redraw handler is called. The step spinner
' only stores its value in SteptoDisplay. Both the redraw and the save read SteptoDisplay to build
' their file names. During a redraw, the series are rebuilt from the file, and the class-level
' counters give each member its x position; the counters are reset at the start of every redraw.
Imports System.Windows.Forms.DataVisualization.Charting

Public Class LateralTForces
    ''' <summary>
    ''' Step number selected in NumericUpDown4; it forms the input file name in Button1_Click and
    ''' the image file name in Button2_Click.
    ''' </summary>
    Dim SteptoDisplay As Integer
    ''' <summary>
    ''' count1 to count5 are the next x position for, in order, lateral trusses direction 1, lateral
    ''' trusses direction 2, struts, X-frame diagonals direction 1 and X-frame diagonals direction
    ''' 2.
    ''' </summary>
    Dim count1, count2, count3, count4, count5, count6, count7, count8, count9, count10 As Integer 'Point counter for chart
    ''' <summary>
    ''' Hides the chart until the redraw finds a series to show, prepares the spinner and both
    ''' filter grids, then draws with every girder and category switched on.
    ''' </summary>
    Private Sub Curvature_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Chart1.Hide()
        ' The largest selectable step is the analysis count plus the pour count, e.g. 3 analyses
        ' and 2 pours allow step 5.
        NumericUpDown4.Maximum = Variables.Nanalyses + Variables.Npours
        ' When this changes the spinner's value, its ValueChanged handler runs and sets
        ' SteptoDisplay to 1 before the redraw at the end of this method.
        NumericUpDown4.Value = 1
        Chart1.Series("Series1").Points.Clear()
        ' The designer's default series is removed, so the chart holds only the named girder
        ' series that the redraw creates and later looks up by name.
        Chart1.Series.Remove(Chart1.Series("Series1"))

        Try
            'Populate DataGridView1
            DataGridView1.RowCount = Variables.Ngirders
            ' Row i describes girder i + 1: column 0 shows its number and column 1 holds its flag.
            ' The redraw plots a girder's lines only where that flag cell equals 1, reading row
            ' girder - 1.
            For i = 0 To Variables.Ngirders - 1
                DataGridView1.Item(0, i).Value = i + 1
                DataGridView1.Item(1, i).Value = 1
            Next
        Catch ex As Exception

        End Try
        Try
            'Populate DataGridView2
            DataGridView2.RowCount = 5
            ' The row order is fixed because the redraw reads the flags by row index: 0 and 1 for
            ' lateral truss directions, 2 for struts, 3 and 4 for X-frame diagonal directions.
            DataGridView2.Item(0, 0).Value = "Lateral trusses - Direction 1"
            DataGridView2.Item(0, 1).Value = "Lateral trusses - Direction 2"
            DataGridView2.Item(0, 2).Value = "Struts"
            DataGridView2.Item(0, 3).Value = "X-frames diagonals - Direction 1"
            DataGridView2.Item(0, 4).Value = "X-frames diagonals - Direction 2"

            DataGridView2.Item(1, 0).Value = 1
            DataGridView2.Item(1, 1).Value = 1
            DataGridView2.Item(1, 2).Value = 1
            DataGridView2.Item(1, 3).Value = 1
            DataGridView2.Item(1, 4).Value = 1
        Catch ex As Exception

        End Try

        ' Draws the first chart with the default filters and the current step.
        Button1_Click(New [Object], New EventArgs)

    End Sub

    ''' <summary>
    ''' Rebuilds the chart. It removes the old series, reads one force line per member from the step
    ''' file, adds each line that passes both filter grids as a point to its girder and category
    ''' series, and then sets the axes and the styles.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' Starting at 1 puts the first member of each category at x = 1, matching AxisX.Minimum
        ' set further down.
        count1 = 1 'reset count for next line
        count2 = 1 'reset count for next line
        count3 = 1 'reset count for next line
        count4 = 1 'reset count for next line
        count5 = 1 'reset count for next line
        count6 = 1 'reset count for next line
        count7 = 1 'reset count for next line
        count8 = 1 'reset count for next line
        count9 = 1 'reset count for next line
        count10 = 1 'reset count for next line

        ' Any uncaught failure in here, such as a missing file, a non-numeric field or a girder
        ' number with no grid row, ends the whole redraw silently. Series already built keep their
        ' points, and the axes keep their old settings.
        Try

            ' Looking up a series name that is not in the chart throws, and the empty Catch skips
            ' it, so this removal works whatever subset of series the previous draw created.
            For i = 1 To Variables.Ngirders

                Try
                    Chart1.Series.Remove(Chart1.Series("Girder " + Convert.ToString(i) + " - Lateral trusses - Direction 1"))
                Catch ex As Exception

                End Try
                Try
                    Chart1.Series.Remove(Chart1.Series("Girder " + Convert.ToString(i) + " - Lateral trusses - Direction 2"))
                Catch ex As Exception

                End Try
                Try
                    Chart1.Series.Remove(Chart1.Series("Girder " + Convert.ToString(i) + " - Struts"))
                Catch ex As Exception

                End Try
                Try
                    Chart1.Series.Remove(Chart1.Series("Girder " + Convert.ToString(i) + " - X-frames diagonals - Direction 1"))
                Catch ex As Exception

                End Try
                Try
                    Chart1.Series.Remove(Chart1.Series("Girder " + Convert.ToString(i) + " - X-frames diagonals - Direction 2"))
                Catch ex As Exception

                End Try

            Next

            ' posmax tracks the largest x used. xmax and negmax track the largest and smallest
            ' force. All start at 0, so the Y range always includes zero.
            Dim posmax = 0.0 'Initialize minimum and max for Y axis
            Dim xmax = 0.0 'Initialize minimum and max for Y axis            
            Dim negmax = 0.0  'Initialize minimum and max for Y axis
            Dim ymin = 0.0 'Initialize minimum and max for Y axis
            Dim dum As String
            Dim split As String()
            ' With RemoveEmptyEntries, a run of spaces between columns counts as one separator.
            Dim delimiterChars As String() = {" "}
            ' Step 3, for example, reads CROSS-FRAME-FORCES-STEP3.txt inside Variables.Directory.
            Using sr As New System.IO.StreamReader((Variables.Directory) + "\CROSS-FRAME-FORCES-STEP" + Convert.ToString(SteptoDisplay) + ".txt")
            dum = ""
            dum = sr.ReadLine
            ' Reading stops at end of file, at the first blank or whitespace-only line, or at a
            ' line that is exactly " END" with one leading space.
            While Not (String.IsNullOrWhiteSpace(dum) Or dum = " END")

                ' Fields used: 0 is the member tag (lt, st, xf), 2 is the xf subtype, 9 is the
                ' axial force, 10 is the 1-based girder number and 11 is the lt direction. An lt
                ' line needs at least 12 fields and any other line at least 11, because every
                ' operand of And and Or is evaluated.
                split = dum.Split(delimiterChars, StringSplitOptions.RemoveEmptyEntries)

                'LT1 and LT2
                If split(0) = "lt" Then
                    ' A line is plotted as direction 1 only when three things hold: its girder's
                    ' flag is 1, its direction field is "1" and the row 0 category flag is 1.
                    If (DataGridView1.Item(1, Convert.ToInt32(split(10)) - 1).Value = 1 And split(11) = "1") And DataGridView2.Item(1, 0).Value = 1 Then
                        Try
                            ' Adding a name that already exists throws, so only the first line of
                            ' each girder and category pair gets past this call; later lines skip
                            ' the reset and the chart type and just add their point.
                            Chart1.Series.Add("Girder " + Convert.ToString(split(10)) + " - Lateral trusses - Direction 1")
                            ' The shared counter restarts when the series of girder 2 or a later
                            ' girder is first created, so each girder's members are numbered from
                            ' 1 again and sit on the same x positions as girder 1's.
                            If Convert.ToInt32(split(10)) > 1 Then count1 = 1

                            Chart1.Series("Girder " + Convert.ToString(split(10)) + " - Lateral trusses - Direction 1").ChartType = DataVisualization.Charting.SeriesChartType.Line
                        Catch ex As Exception

                        End Try
                        ' Example: girder 1 has direction-1 forces 5, -2 and 7, giving points
                        ' (1,5), (2,-2) and (3,7), and count1 ends at 4. Girder 2's first line
                        ' creates its series and resets count1, so its first point is again at x =
                        ' 1.
                        Chart1.Series("Girder " + Convert.ToString(split(10)) + " - Lateral trusses - Direction 1").Points.AddXY(Convert.ToDouble(count1), Convert.ToDouble(split(9)))
                        ' posmax is shared by all categories, so the X axis spans the longest
                        ' series drawn.
                        If count1 > posmax Then posmax = count1
                        If Convert.ToDouble(split(9)) > xmax Then xmax = Convert.ToDouble(split(9))
                        If Convert.ToDouble(split(9)) < negmax Then negmax = Convert.ToDouble(split(9))

                        count1 = count1 + 1 'Increment count for next point

                    ElseIf (DataGridView1.Item(1, Convert.ToInt32(split(10)) - 1).Value = 1 And split(11) = "2") And DataGridView2.Item(1, 1).Value = 1 Then
                        Try
                            Chart1.Series.Add("Girder " + Convert.ToString(split(10)) + " - Lateral trusses - Direction 2")
                            ' Same per-girder restart as direction 1, using count2.
                            If Convert.ToInt32(split(10)) > 1 Then count2 = 1

                            Chart1.Series("Girder " + Convert.ToString(split(10)) + " - Lateral trusses - Direction 2").ChartType = DataVisualization.Charting.SeriesChartType.Line
                        Catch ex As Exception

                        End Try
                        Chart1.Series("Girder " + Convert.ToString(split(10)) + " - Lateral trusses - Direction 2").Points.AddXY(Convert.ToDouble(count2), Convert.ToDouble(split(9)))
                        If count2 > posmax Then posmax = count2
                        If Convert.ToDouble(split(9)) > xmax Then xmax = Convert.ToDouble(split(9))
                        If Convert.ToDouble(split(9)) < negmax Then negmax = Convert.ToDouble(split(9))

                        count2 = count2 + 1
                    End If

                    'ST and XF
                ElseIf split(0) = "st" Or split(0) = "xf" And split(2) = "2" Then
                    ' No direction field is checked here; only the girder flag and the row 2
                    ' category flag matter.
                    If DataGridView1.Item(1, Convert.ToInt32(split(10)) - 1).Value = 1 And DataGridView2.Item(1, 2).Value = 1 Then
                        Try
                            Chart1.Series.Add("Girder " + Convert.ToString(split(10)) + " - Struts")
                            If Convert.ToInt32(split(10)) > 1 Then count3 = 1
                            Chart1.Series("Girder " + Convert.ToString(split(10)) + " - Struts").ChartType = DataVisualization.Charting.SeriesChartType.Line
                        Catch ex As Exception

                        End Try
                        Chart1.Series("Girder " + Convert.ToString(split(10)) + " - Struts").Points.AddXY(Convert.ToDouble(count3), Convert.ToDouble(split(9)))
                        If count3 > posmax Then posmax = count3
                        If Convert.ToDouble(split(9)) > xmax Then xmax = Convert.ToDouble(split(9))
                        If Convert.ToDouble(split(9)) < negmax Then negmax = Convert.ToDouble(split(9))

                        count3 = count3 + 1 'Increment count for next point
                    End If

                ElseIf split(0) = "xf" And (split(2) = "3" Or split(2) = "4") Then
                    If (DataGridView1.Item(1, Convert.ToInt32(split(10)) - 1).Value = 1 And split(2) = "3") And DataGridView2.Item(1, 3).Value = 1 Then
                        Try
                            Chart1.Series.Add("Girder " + Convert.ToString(split(10)) + " - X-frames diagonals - Direction 1")
                            If Convert.ToInt32(split(10)) > 1 Then count4 = 1
                            Chart1.Series("Girder " + Convert.ToString(split(10)) + " - X-frames diagonals - Direction 1").ChartType = DataVisualization.Charting.SeriesChartType.Line
                        Catch ex As Exception

                        End Try
                        Chart1.Series("Girder " + Convert.ToString(split(10)) + " - X-frames diagonals - Direction 1").Points.AddXY(Convert.ToDouble(count4), Convert.ToDouble(split(9)))
                        If count4 > posmax Then posmax = count4
                        If Convert.ToDouble(split(9)) > xmax Then xmax = Convert.ToDouble(split(9))
                        If Convert.ToDouble(split(9)) < negmax Then negmax = Convert.ToDouble(split(9))

                        count4 = count4 + 1 'Increment count for next point
                    ElseIf (DataGridView1.Item(1, Convert.ToInt32(split(10)) - 1).Value = 1 And split(2) = "4") And DataGridView2.Item(1, 4).Value = 1 Then
                        Try
                            Chart1.Series.Add("Girder " + Convert.ToString(split(10)) + " - X-frames diagonals - Direction 2")
                            If Convert.ToInt32(split(10)) > 1 Then count5 = 1
                            Chart1.Series("Girder " + Convert.ToString(split(10)) + " - X-frames diagonals - Direction 2").ChartType = DataVisualization.Charting.SeriesChartType.Line
                        Catch ex As Exception

                        End Try
                        Chart1.Series("Girder " + Convert.ToString(split(10)) + " - X-frames diagonals - Direction 2").Points.AddXY(Convert.ToDouble(count5), Convert.ToDouble(split(9)))
                        If count5 > posmax Then posmax = count5
                        If Convert.ToDouble(split(9)) > xmax Then xmax = Convert.ToDouble(split(9))
                        If Convert.ToDouble(split(9)) < negmax Then negmax = Convert.ToDouble(split(9))

                        count5 = count5 + 1 'Increment count for next point
                    End If

                End If

                dum = sr.ReadLine

            End While

            sr.Close()
            End Using


            ' If every force lies within ±0.01, including when no points were read, the Y axis is
            ' set to -1 to 1 so it still has height. For example, forces 0.004 and -0.002 give -1
            ' to 1.
            If xmax < 0.01F And negmax > -0.01F Then
                xmax = 1
                negmax = -1
            End If

            ' With no points posmax is still 0, so the X axis is given the range 1 to 1.
            If posmax = 0 And ymin = 0 Then
                ymin = 0
                posmax = 1
            End If

            Chart1.ChartAreas(0).AxisX.LabelStyle.Format = "{0}"
            Chart1.ChartAreas(0).AxisY.LabelStyle.Format = "{0.00}"
            Chart1.ChartAreas(0).AxisX.Minimum = 1
            Chart1.ChartAreas(0).AxisX.Maximum = Convert.ToDouble(posmax)
            Chart1.ChartAreas(0).AxisY.Maximum = xmax
            Chart1.ChartAreas(0).AxisY.Minimum = negmax

            Chart1.ChartAreas(0).AxisX.Title = "Member number"
            Chart1.ChartAreas(0).AxisY.Title = "Axial force (kips)"

            Try
                ' Crossing at 0 draws the X axis along the zero-force line, so tension and
                ' compression sit on opposite sides. Marks not next to the axis stay at the chart
                ' area edge.
                Chart1.ChartAreas(0).AxisY.Crossing = 0
                Chart1.ChartAreas(0).AxisX.IsMarksNextToAxis = False
            Catch ex As Exception

            End Try
            Try
                ' Four intervals on each axis. For example, posmax 9 gives an X interval of 2 (1,
                ' 3, 5, 7, 9), and forces from -20 to 40 give a Y interval of 15.
                Chart1.ChartAreas(0).AxisX.Interval = (Convert.ToDouble(posmax) - 1) / 4 'change Interval on the x-axis
                Chart1.ChartAreas(0).AxisY.Interval = (xmax - negmax) / 4
            Catch ex As Exception

            End Try

            ' Only girders 1 and 2 are styled: the color follows the category and is the same for
            ' both girders. Each lookup has its own Try because a series that was not drawn
            ' throws.
            Try
                Chart1.Series("Girder 1 - Lateral trusses - Direction 1").Color = Color.MediumBlue
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Girder 1 - Lateral trusses - Direction 2").Color = Color.Red
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Girder 1 - Struts").Color = Color.DarkGreen
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Girder 1 - X-frames diagonals - Direction 1").Color = Color.Green
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Girder 1 - X-frames diagonals - Direction 2").Color = Color.GreenYellow
            Catch ex As Exception

            End Try

            Try
                Chart1.Series("Girder 2 - Lateral trusses - Direction 1").Color = Color.MediumBlue
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Girder 2 - Lateral trusses - Direction 2").Color = Color.Red
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Girder 2 - Struts").Color = Color.DarkGreen
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Girder 2 - X-frames diagonals - Direction 1").Color = Color.Green
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Girder 2 - X-frames diagonals - Direction 2").Color = Color.GreenYellow
            Catch ex As Exception

            End Try

            ' Girder 1 lines are solid and girder 2 lines dashed, so the two girders can be told
            ' apart where they share a color.
            Try
                Chart1.Series("Girder 1 - Lateral trusses - Direction 1").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Girder 1 - Lateral trusses - Direction 2").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Girder 1 - Struts").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Girder 1 - X-frames diagonals - Direction 1").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Girder 1 - X-frames diagonals - Direction 2").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            Catch ex As Exception

            End Try

            Try
                Chart1.Series("Girder 2 - Lateral trusses - Direction 1").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Girder 2 - Lateral trusses - Direction 2").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Girder 2 - Struts").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Girder 2 - X-frames diagonals - Direction 1").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Girder 2 - X-frames diagonals - Direction 2").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
            Catch ex As Exception

            End Try


            ' The keywords #VALX and #VALY make the hover tip show a point's member number and
            ' force; only girders 1 and 2 get this tip.
            For i = 1 To 2
                Try
                    Chart1.Series("Girder " + Convert.ToString(i) + " - Lateral trusses - Direction 1").ToolTip = "#VALX{},#VALY{}"
                Catch ex As Exception

                End Try
                Try
                    Chart1.Series("Girder " + Convert.ToString(i) + " - Lateral trusses - Direction 2").ToolTip = "#VALX{},#VALY{}"
                Catch ex As Exception

                End Try
                Try
                    Chart1.Series("Girder " + Convert.ToString(i) + " - Struts").ToolTip = "#VALX{},#VALY{}"
                Catch ex As Exception

                End Try
                Try
                    Chart1.Series("Girder " + Convert.ToString(i) + " - X-frames diagonals - Direction 1").ToolTip = "#VALX{},#VALY{}"
                Catch ex As Exception

                End Try
                Try
                    Chart1.Series("Girder " + Convert.ToString(i) + " - X-frames diagonals - Direction 2").ToolTip = "#VALX{},#VALY{}"
                Catch ex As Exception

                End Try
            Next

            ' Every girder's series gets width 3. Show runs only after a series is found, so the
            ' chart hidden on load appears once at least one series exists.
            For i = 1 To Variables.Ngirders
                Try
                    Chart1.Series("Girder " + Convert.ToString(i) + " - Lateral trusses - Direction 1").BorderWidth = 3
                    Chart1.Show()
                Catch ex As Exception

                End Try
                Try
                    Chart1.Series("Girder " + Convert.ToString(i) + " - Lateral trusses - Direction 2").BorderWidth = 3
                    Chart1.Show()
                Catch ex As Exception

                End Try
                Try
                    Chart1.Series("Girder " + Convert.ToString(i) + " - Struts").BorderWidth = 3
                    Chart1.Show()
                Catch ex As Exception

                End Try
                Try
                    Chart1.Series("Girder " + Convert.ToString(i) + " - X-frames diagonals - Direction 1").BorderWidth = 3
                    Chart1.Show()
                Catch ex As Exception

                End Try
                Try
                    Chart1.Series("Girder " + Convert.ToString(i) + " - X-frames diagonals - Direction 2").BorderWidth = 3
                    Chart1.Show()
                Catch ex As Exception

                End Try
            Next

            Try
                ' The member-number labels are hidden; for girders 1 and 2 the number remains
                ' readable in the tooltips.
                Chart1.ChartAreas(0).AxisX.LabelStyle.Enabled = False
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Saves the chart as a screenshot. It moves the form so that Chart1's top-left corner sits at
    ''' screen position (0,0), copies that screen area, saves it, and then re-centers the form.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Try
            ' The border and title bar as drawn on screen: 8 and 31 with a usual frame, 0 and 0
            ' with no window manager.
            Dim frameHeight As Integer = PointToScreen(Point.Empty).X - Left
            Dim titlebarHeight As Integer = PointToScreen(Point.Empty).Y - Top

            ' With Chart1's Location taken relative to the form's client area, the client origin
            ' lands at minus Chart1's offset. Example: border 8, title bar 31 and chart at (12,
            ' 40) put the form at (-20, -71), so the chart starts at screen (0,0).
            Me.SetBounds(-frameHeight - Chart1.Location.X, -titlebarHeight - Chart1.Location.Y, Me.Width, Me.Height)
            Dim rct As Rectangle = Chart1.Bounds
            ' This first capture is disposed without being saved; only bitmap b below is written.
            Dim w As New Bitmap(rct.Width, rct.Height, Imaging.PixelFormat.Format24bppRgb)
            Dim g As Graphics = Graphics.FromImage(w)
            g.CopyFromScreen(0, 0, 0, 0, rct.Size, CopyPixelOperation.SourceCopy)
            g.Dispose()
            w.Dispose()
            Dim b As New Bitmap(rct.Width, rct.Height, Imaging.PixelFormat.Format24bppRgb)
            g = Graphics.FromImage(b)
            ' The capture takes whatever is painted at screen (0,0) in the chart's size, so the
            ' form must be on top there.
            g.CopyFromScreen(0, 0, 0, 0, rct.Size, CopyPixelOperation.SourceCopy)
            ' The image is named by the current step, e.g. Chart-Brace-Forces-Step3.jpeg in
            ' Variables.Directory.
            b.Save(Variables.Directory + "\Chart-Brace-Forces-Step" + Convert.ToString(SteptoDisplay) + ".jpeg", System.Drawing.Imaging.ImageFormat.Jpeg)
            g.Dispose()
            b.Dispose()
            ' Centers the form: a 1920-wide screen and an 800-wide form give x = 560. The
            ' divisions give Doubles that are converted to Integer on the call, and
            ' BoundsSpecified.Location keeps the size unchanged.
            Me.SetBounds(Screen.GetBounds(Me).Width / 2 - Me.Width / 2, Screen.GetBounds(Me).Height / 2 - Me.Height / 2, Me.Width, Me.Height, BoundsSpecified.Location)
        Catch ex As Exception
            ' The form is centered on failure too, so it is not left off-screen at the capture
            ' position before the message is shown.
            Me.SetBounds(Screen.GetBounds(Me).Width / 2 - Me.Width / 2, Screen.GetBounds(Me).Height / 2 - Me.Height / 2, Me.Width, Me.Height, BoundsSpecified.Location)
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub NumericUpDown4_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown4.ValueChanged
        ' Only stores the step; the chart is not redrawn until Button1 is clicked, while Button2
        ' uses the new number straight away for the image name.
        SteptoDisplay = Convert.ToInt32(NumericUpDown4.Value)
    End Sub
End Class
