' Plots the axial forces in cross-frame members for one analysis step as line series, one per bay
' and member kind, read from a step-numbered text file in Variables.Directory. Load sets up the
' step selector and two filter grids, then calls Button1_Click to draw. That handler clears the
' old series, parses the file into points, and fits the axes and styles. NumericUpDown4 only
' stores the chosen step in SteptoDisplay, which both the redraw and the JPEG export in
' Button2_Click read to build their file names, so Button1_Click must run again before the chart
' reflects a new step or new grid values.
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting

Public Class BraceForces
    ''' <summary>
    ''' Step number used in both the input and output file names; set only by
    ''' NumericUpDown4_ValueChanged.
    ''' </summary>
    Dim SteptoDisplay As Integer
    Private Sub Curvature_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Kept hidden until the BorderWidth loop in Button1_Click finds at least one plotted
        ' series.
        Chart1.Hide()
        ' Step choices run from 1 to Nanalyses + Npours, so that sum must be at least 1 or the
        ' next assignment throws outside any Try.
        NumericUpDown4.Maximum = Variables.Nanalyses + Variables.Npours
        ' Setting Value raises ValueChanged when it differs from the current value, which copies 1
        ' into SteptoDisplay before the first draw.
        NumericUpDown4.Value = 1

        Chart1.Series("Series1").Points.Clear()
        ' Drops the designer's default series so that only the per-bay series created by
        ' Button1_Click appear; this line relies on "Series1" existing, since it is not inside a
        ' Try.
        Chart1.Series.Remove(Chart1.Series("Series1"))

        Try 'Filling the datagridview1, which shows the status of all the girders
            ' One row per bay between adjacent girders, e.g. 5 girders give bays 1 to 4, and the
            ' row index is the bay number minus 1. Column 1 acts as a show flag that Button1_Click
            ' compares with 1.
            DataGridView1.RowCount = Variables.Ngirders - 1
            For i = 0 To Variables.Ngirders - 2
                DataGridView1.Item(0, i).Value = i + 1
                DataGridView1.Item(1, i).Value = 1
            Next
        Catch ex As Exception

        End Try

        Try
            ' The row order matters: Button1_Click reads row 0 for diagonals in direction 1, row 1
            ' for direction 2, row 2 for top chords and row 3 for bottom chords.
            DataGridView2.RowCount = 4
            DataGridView2.Item(0, 0).Value = "X-frames diagonals - Direction 1"
            DataGridView2.Item(0, 1).Value = "X-frames diagonals - Direction 2"
            DataGridView2.Item(0, 2).Value = "X-frames top chords"
            DataGridView2.Item(0, 3).Value = "X-frames bottom chords"

            DataGridView2.Item(1, 0).Value = 1
            DataGridView2.Item(1, 1).Value = 1
            DataGridView2.Item(1, 2).Value = 1
            DataGridView2.Item(1, 3).Value = 1
        Catch ex As Exception

        End Try

        ' Draws the chart for the initial step straight away, with every bay and member kind
        ' enabled.
        Button1_Click(New Object, New EventArgs)
    End Sub
    ''' <summary>
    ''' count1 to count4 hold the next x position for bottom chords, top chords, direction 1
    ''' diagonals and direction 2 diagonals respectively; Button1_Click resets all of these counters
    ''' to 1 before each redraw.
    ''' </summary>
    Dim count1 As Integer
    Dim count2 As Integer
    Dim count3 As Integer
    Dim count4 As Integer
    Dim count5 As Integer
    Dim count6 As Integer
    Dim count7 As Integer
    Dim count8 As Integer
    Dim count9 As Integer
    Dim count10 As Integer
    Dim count11 As Integer
    Dim count12 As Integer
    Dim count13 As Integer
    Dim count14 As Integer
    Dim count15 As Integer
    Dim count16 As Integer
    Dim count17 As Integer
    Dim count18 As Integer
    Dim count19 As Integer
    Dim count20 As Integer
    Dim count21 As Integer
    Dim count22 As Integer
    Dim count23 As Integer
    Dim count24 As Integer
    Dim count25 As Integer
    Dim count26 As Integer
    Dim count27 As Integer
    Dim count28 As Integer
    Dim count29 As Integer
    Dim count30 As Integer
    Dim count31 As Integer
    Dim count32 As Integer
    ''' <summary>
    ''' Rebuilds the chart for SteptoDisplay. It removes old series, reads the cross-frame force
    ''' file line by line, appends one point per enabled record, then sets the axis ranges, colours,
    ''' dash styles, tooltips and widths. Any exception that escapes an inner Try, such as a missing
    ''' file or a malformed record, is swallowed by the outer Catch and leaves the chart partly
    ''' built.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        count1 = 1
        count2 = 1
        count3 = 1
        count4 = 1

        count5 = 1
        count6 = 1
        count7 = 1
        count8 = 1

        count9 = 1
        count10 = 1
        count11 = 1
        count12 = 1

        count13 = 1
        count14 = 1
        count15 = 1
        count16 = 1

        count17 = 1
        count18 = 1
        count19 = 1
        count20 = 1

        count21 = 1
        count22 = 1
        count23 = 1
        count24 = 1

        count25 = 1
        count26 = 1
        count27 = 1
        count28 = 1

        count29 = 1
        count30 = 1
        count31 = 1
        count32 = 1

        Try

            ' Each remove sits in its own Try because Series(name) throws when no series has that
            ' name. Clearing them lets Series.Add below succeed again, and that success is what
            ' resets the x counters.
            For j = 1 To Variables.Ngirders - 1


                Try
                    Chart1.Series.Remove(Chart1.Series("Bay " & Convert.ToString(j) & " - X-frames diagonals - Direction 1"))

                Catch ex As Exception

                End Try

                Try
                    Chart1.Series.Remove(Chart1.Series("Bay " & Convert.ToString(j) & " - X-frames diagonals - Direction 2"))

                Catch ex As Exception

                End Try

                Try
                    Chart1.Series.Remove(Chart1.Series("Bay " & Convert.ToString(j) & " - X-frames top chords"))

                Catch ex As Exception

                End Try

                Try
                    Chart1.Series.Remove(Chart1.Series("Bay " & Convert.ToString(j) & " - X-frames bottom chords"))

                Catch ex As Exception

                End Try

            Next

            Dim maxtotal As Double = 0
            Dim maxstep As Double = 0
            Dim maxvalue As Double = 0
            Dim minvalue As Double = 0

            'Reading CROSS-FRAME-FORCES-STEP for x-frames ----------------------------------------------
            Dim breaktoposition As String = ""
            ' A missing step file throws here, and the outer Catch then leaves the chart with its
            ' old series already removed.
            Using objReader As New System.IO.StreamReader(Variables.Directory & "\CROSS-FRAME-FORCES-STEP" & Convert.ToString(SteptoDisplay) & ".txt")

            breaktoposition = "" 'Initialize this variable
            breaktoposition = objReader.ReadLine()

            Dim separators As String() = New String(0) {" "}
            Dim substrings As String()
            ' Stops at end of file (ReadLine returns Nothing, which IsNullOrWhiteSpace treats as
            ' blank), at a blank line, or at a line exactly equal to " END". Or evaluates both
            ' sides, and comparing Nothing with " END" gives False rather than throwing.
            While (Not (String.IsNullOrWhiteSpace(breaktoposition) Or breaktoposition = " END"))

                ' Splitting on spaces with empty entries dropped tolerates column padding. Token 0
                ' marks a cross-frame record ("xf"), token 2 is the member kind 1 to 4, token 9 is
                ' the force, and token 10 is the bay number.
                substrings = breaktoposition.Split(separators, StringSplitOptions.RemoveEmptyEntries)

                ' Kind 1 is plotted as bottom chords only when the bay's row in DataGridView1 and
                ' row 3 of DataGridView2 both hold 1. A bay number larger than the DataGridView1
                ' row count makes the indexer throw and ends the whole redraw.
                If substrings(0) = "xf" And substrings(2) = "1" Then

                    If DataGridView1.Item(1, Convert.ToInt32(substrings(10)) - 1).Value = 1 And DataGridView2.Item(1, 3).Value = 1 Then

                        ' Series.Add throws on a name that already exists, so the counter reset
                        ' and the line chart type apply only to the first record of each bay.
                        ' Later records of that bay skip to the AddXY below. For bay "1", or for
                        ' bays read back to back, this means x keeps counting from the current
                        ' counter value, e.g. bay 2 records give x = 1, 2, 3 and bay 3 restarts at
                        ' 1.
                        Try
                            Chart1.Series.Add("Bay " & Convert.ToString(substrings(10)) & " - X-frames bottom chords")
                            If Convert.ToString(substrings(10)) = "2" Then
                                count1 = 1
                            ElseIf Convert.ToString(substrings(10)) = "3" Then
                                count1 = 1
                            ElseIf Convert.ToString(substrings(10)) = "4" Then
                                count1 = 1
                            ElseIf Convert.ToString(substrings(10)) = "5" Then
                                count1 = 1
                            ElseIf Convert.ToString(substrings(10)) = "6" Then
                                count1 = 1
                            ElseIf Convert.ToString(substrings(10)) = "7" Then
                                count1 = 1
                            ElseIf Convert.ToInt32(substrings(10)) >= 8 Then
                                count1 = 1
                            End If
                            Chart1.Series("Bay " & Convert.ToString(substrings(10)) & " - X-frames bottom chords").ChartType = DataVisualization.Charting.SeriesChartType.Line
                        Catch ex As Exception

                        End Try

                        ' X is the record's running position within the series, not a coordinate
                        ' from the file; the force in token 9 is the y value.
                        Chart1.Series("Bay " & Convert.ToString(substrings(10)) & " - X-frames bottom chords").Points.AddXY(Convert.ToDouble(count1), Convert.ToDouble(substrings(9)))
                        ' maxtotal tracks the largest x used by any series so the x axis can span
                        ' them all.
                        If count1 > maxtotal Then
                            maxtotal = count1
                        End If
                        ' Because maxvalue and minvalue start at 0, the y range always includes
                        ' zero, even when all forces share one sign.
                        If Convert.ToDouble(substrings(9)) > maxvalue Then
                            maxvalue = Convert.ToDouble(substrings(9))
                        End If
                        If Convert.ToDouble(substrings(9)) < minvalue Then
                            minvalue = Convert.ToDouble(substrings(9))
                        End If

                        ' Advances the x position for the next bottom-chord record.
                        count1 = count1 + 1
                    End If
                ElseIf substrings(0) = "xf" And substrings(2) = "2" Then
                    ' Kind 2 is top chords, gated by row 2 of DataGridView2 and handled the same
                    ' way as kind 1, with count2.
                    If DataGridView1.Item(1, Convert.ToInt32(substrings(10)) - 1).Value = 1 And DataGridView2.Item(1, 2).Value = 1 Then

                        Try
                            Chart1.Series.Add("Bay " & Convert.ToString(substrings(10)) & " - X-frames top chords")
                            If Convert.ToString(substrings(10)) = "2" Then
                                count2 = 1
                            ElseIf Convert.ToString(substrings(10)) = "3" Then
                                count2 = 1
                            ElseIf Convert.ToString(substrings(10)) = "4" Then
                                count2 = 1
                            ElseIf Convert.ToString(substrings(10)) = "5" Then
                                count2 = 1
                            ElseIf Convert.ToString(substrings(10)) = "6" Then
                                count2 = 1
                            ElseIf Convert.ToString(substrings(10)) = "7" Then
                                count2 = 1
                            ElseIf Convert.ToInt32(substrings(10)) >= 8 Then
                                count2 = 1
                            End If
                            Chart1.Series("Bay " & Convert.ToString(substrings(10)) & " - X-frames top chords").ChartType = DataVisualization.Charting.SeriesChartType.Line
                        Catch ex As Exception

                        End Try

                        Chart1.Series("Bay " & Convert.ToString(substrings(10)) & " - X-frames top chords").Points.AddXY(Convert.ToDouble(count2), Convert.ToDouble(substrings(9)))
                        If count2 > maxtotal Then
                            maxtotal = count2
                        End If
                        If Convert.ToDouble(substrings(9)) > maxvalue Then
                            maxvalue = Convert.ToDouble(substrings(9))
                        End If
                        If Convert.ToDouble(substrings(9)) < minvalue Then
                            minvalue = Convert.ToDouble(substrings(9))
                        End If
                        count2 = count2 + 1
                    End If

                ElseIf substrings(0) = "xf" And substrings(2) = "3" Then
                    ' Kind 3 is diagonals in direction 1, gated by row 0 of DataGridView2, with
                    ' count3.
                    If DataGridView1.Item(1, Convert.ToInt32(substrings(10)) - 1).Value = 1 And DataGridView2.Item(1, 0).Value = 1 Then

                        Try
                            Chart1.Series.Add("Bay " & Convert.ToString(substrings(10)) & " - X-frames diagonals - Direction 1")
                            If Convert.ToString(substrings(10)) = "2" Then
                                count3 = 1
                            ElseIf Convert.ToString(substrings(10)) = "3" Then
                                count3 = 1
                            ElseIf Convert.ToString(substrings(10)) = "4" Then
                                count3 = 1
                            ElseIf Convert.ToString(substrings(10)) = "5" Then
                                count3 = 1
                            ElseIf Convert.ToString(substrings(10)) = "6" Then
                                count3 = 1
                            ElseIf Convert.ToString(substrings(10)) = "7" Then
                                count3 = 1
                            ElseIf Convert.ToInt32(substrings(10)) >= 8 Then
                                count3 = 1
                            End If
                            Chart1.Series("Bay " & Convert.ToString(substrings(10)) & " - X-frames diagonals - Direction 1").ChartType = DataVisualization.Charting.SeriesChartType.Line
                        Catch ex As Exception

                        End Try

                        Chart1.Series("Bay " & Convert.ToString(substrings(10)) & " - X-frames diagonals - Direction 1").Points.AddXY(Convert.ToDouble(count3), Convert.ToDouble(substrings(9)))
                        If count3 > maxtotal Then
                            maxtotal = count3
                        End If
                        If Convert.ToDouble(substrings(9)) > maxvalue Then
                            maxvalue = Convert.ToDouble(substrings(9))
                        End If
                        If Convert.ToDouble(substrings(9)) < minvalue Then
                            minvalue = Convert.ToDouble(substrings(9))
                        End If
                        count3 = count3 + 1
                    End If
                ElseIf substrings(0) = "xf" And substrings(2) = "4" Then
                    ' Kind 4 is diagonals in direction 2, gated by row 1 of DataGridView2, with
                    ' count4. Records with any other kind, or lines not starting with "xf", are
                    ' skipped.
                    If DataGridView1.Item(1, Convert.ToInt32(substrings(10)) - 1).Value = 1 And DataGridView2.Item(1, 1).Value = 1 Then

                        Try
                            Chart1.Series.Add("Bay " & Convert.ToString(substrings(10)) & " - X-frames diagonals - Direction 2")
                            If Convert.ToString(substrings(10)) = "2" Then
                                count4 = 1
                            ElseIf Convert.ToString(substrings(10)) = "3" Then
                                count4 = 1
                            ElseIf Convert.ToString(substrings(10)) = "4" Then
                                count4 = 1
                            ElseIf Convert.ToString(substrings(10)) = "5" Then
                                count4 = 1
                            ElseIf Convert.ToString(substrings(10)) = "6" Then
                                count4 = 1
                            ElseIf Convert.ToString(substrings(10)) = "7" Then
                                count4 = 1
                            ElseIf Convert.ToInt32(substrings(10)) >= 8 Then
                                count4 = 1
                            End If
                            Chart1.Series("Bay " & Convert.ToString(substrings(10)) & " - X-frames diagonals - Direction 2").ChartType = DataVisualization.Charting.SeriesChartType.Line
                        Catch ex As Exception

                        End Try

                        Chart1.Series("Bay " & Convert.ToString(substrings(10)) & " - X-frames diagonals - Direction 2").Points.AddXY(Convert.ToDouble(count4), Convert.ToDouble(substrings(9)))
                        If count4 > maxtotal Then
                            maxtotal = count4
                        End If
                        If Convert.ToDouble(substrings(9)) > maxvalue Then
                            maxvalue = Convert.ToDouble(substrings(9))
                        End If
                        If Convert.ToDouble(substrings(9)) < minvalue Then
                            minvalue = Convert.ToDouble(substrings(9))
                        End If
                        count4 = count4 + 1
                    End If

                End If


                ' Reading the next line here, at the end of the loop, lets the While test see it
                ' before it is split.
                breaktoposition = objReader.ReadLine()
            End While
            objReader.Close()
            End Using

            ' When every plotted force lies within ±0.01 (or nothing was plotted), the y axis is
            ' widened to -1 to 1 so its range is never close to zero.
            If maxvalue < 0.01F And minvalue > -0.01F Then
                maxvalue = 1
                minvalue = -1
            End If
            ' maxtotal is still 0 only when no point was added. Setting it to 1 gives an x range
            ' of 1 to 1 instead of a maximum below the minimum of 1.
            If (maxtotal = 0 And maxstep = 0) Then
                maxstep = 0
                maxtotal = 1
            End If

            Chart1.ChartAreas(0).AxisX.LabelStyle.Format = "{0}"
            Chart1.ChartAreas(0).AxisY.LabelStyle.Format = "{0.00}"

            Chart1.ChartAreas(0).AxisX.Minimum = 1
            ' Axis limits come from the scan above. For example, 9 cross-frames per bay with
            ' forces from -4 to 12 give x 1 to 9 and y -4 to 12.
            Chart1.ChartAreas(0).AxisX.Maximum = Convert.ToDouble(maxtotal)
            Chart1.ChartAreas(0).AxisY.Maximum = maxvalue
            Chart1.ChartAreas(0).AxisY.Minimum = minvalue
            Chart1.ChartAreas(0).AxisX.Title = "Cross-frame number"
            Chart1.ChartAreas(0).AxisY.Title = "Axial force (kips)"
            Try
                ' Puts the x axis at y = 0, so tension and compression plot on opposite sides of
                ' it.
                Chart1.ChartAreas(0).AxisY.Crossing = 0
                Chart1.ChartAreas(0).AxisX.IsMarksNextToAxis = False
            Catch ex As Exception

            End Try

            Try
                ' Aims for four gridline steps on each axis. With the example above, the x
                ' interval is (9 - 1) / 4 = 2 and the y interval is (12 - -4) / 4 = 4. When
                ' maxtotal is 1, the x interval works out to 0.
                Chart1.ChartAreas(0).AxisX.Interval = (Convert.ToDouble(maxtotal) - 1) / 4
                Chart1.ChartAreas(0).AxisY.Interval = (maxvalue - minvalue) / 4
            Catch ex As Exception

            End Try

            ' Colour identifies the member kind: blue and red for the two diagonal directions,
            ' green for bottom chords, yellow-green for top chords. Only bays 1 to 3 receive these
            ' settings, and each lookup sits in a Try because a bay or kind may be filtered out.
            Try
                Chart1.Series("Bay 1 - X-frames diagonals - Direction 1").Color = Color.MediumBlue
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Bay 1 - X-frames diagonals - Direction 2").Color = Color.Red
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Bay 1 - X-frames bottom chords").Color = Color.Green
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Bay 1 - X-frames top chords").Color = Color.GreenYellow
            Catch ex As Exception

            End Try


            Try
                Chart1.Series("Bay 2 - X-frames diagonals - Direction 1").Color = Color.MediumBlue
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Bay 2 - X-frames diagonals - Direction 2").Color = Color.Red
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Bay 2 - X-frames bottom chords").Color = Color.Green
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Bay 2 - X-frames top chords").Color = Color.GreenYellow
            Catch ex As Exception

            End Try

            Try
                Chart1.Series("Bay 3 - X-frames diagonals - Direction 1").Color = Color.MediumBlue
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Bay 3 - X-frames diagonals - Direction 2").Color = Color.Red
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Bay 3 - X-frames bottom chords").Color = Color.Green
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Bay 3 - X-frames top chords").Color = Color.GreenYellow
            Catch ex As Exception

            End Try

            ' Dash style distinguishes bays that share a colour: solid for bay 1, dashed for bay
            ' 2, dash-dot for bay 3.
            Try
                Chart1.Series("Bay 1 - X-frames diagonals - Direction 1").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Bay 1 - X-frames diagonals - Direction 2").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Bay 1 - X-frames bottom chords").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Bay 1 - X-frames top chords").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            Catch ex As Exception

            End Try

            Try
                Chart1.Series("Bay 2 - X-frames diagonals - Direction 1").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Bay 2 - X-frames diagonals - Direction 2").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Bay 2 - X-frames bottom chords").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Bay 2 - X-frames top chords").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
            Catch ex As Exception

            End Try

            Try
                Chart1.Series("Bay 3 - X-frames diagonals - Direction 1").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.DashDot
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Bay 3 - X-frames diagonals - Direction 2").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.DashDot
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Bay 3 - X-frames bottom chords").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.DashDot
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Bay 3 - X-frames top chords").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.DashDot
            Catch ex As Exception

            End Try

            ' Tooltips show the point's x and y, comma separated, for bays 1 to 8 only.
            For i = 1 To 8
                Try
                    Chart1.Series("Bay " & Convert.ToString(i) & " - X-frames diagonals - Direction 1").ToolTip = "#VALX{},#VALY{}"
                Catch ex As Exception

                End Try
                Try
                    Chart1.Series("Bay " & Convert.ToString(i) & " - X-frames diagonals - Direction 2").ToolTip = "#VALX{},#VALY{}"
                Catch ex As Exception

                End Try
                Try
                    Chart1.Series("Bay " & Convert.ToString(i) & " - X-frames bottom chords").ToolTip = "#VALX{},#VALY{}"
                Catch ex As Exception

                End Try
                Try
                    Chart1.Series("Bay " & Convert.ToString(i) & " - X-frames top chords").ToolTip = "#VALX{},#VALY{}"
                Catch ex As Exception

                End Try

            Next
            ' Thicker lines apply to every bay up to Ngirders. Chart1.Show runs only after a
            ' series lookup succeeds, so on the first draw the chart stays hidden when no series
            ' was created.
            For i = 1 To Variables.Ngirders
                Try
                    Chart1.Series("Bay " & Convert.ToString(i) & " - X-frames diagonals - Direction 1").BorderWidth = 3
                    Chart1.Show()
                Catch ex As Exception

                End Try

                Try
                    Chart1.Series("Bay " & Convert.ToString(i) & " - X-frames diagonals - Direction 2").BorderWidth = 3
                    Chart1.Show()
                Catch ex As Exception

                End Try

                Try
                    Chart1.Series("Bay " & Convert.ToString(i) & " - X-frames bottom chords").BorderWidth = 3
                    Chart1.Show()
                Catch ex As Exception

                End Try

                Try
                    Chart1.Series("Bay " & Convert.ToString(i) & " - X-frames top chords").BorderWidth = 3
                    Chart1.Show()
                Catch ex As Exception

                End Try
            Next
            Try
                ' Hides the x axis numbers, so the label format set above has no visible effect on
                ' that axis.
                Chart1.ChartAreas(0).AxisX.LabelStyle.Enabled = False
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Saves the chart as a JPEG by capturing the screen, not by rendering the control, so the
    ''' chart must be on screen and uncovered when this runs.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            ' The side border is half the gap between the outer and client widths, and the title
            ' bar is the remaining height gap minus one border. For example, Width 816 and
            ' ClientSize.Width 800 give 8; Height 639 and ClientSize.Height 600 give 31.
            Dim heightdiff As Integer = (Width - ClientSize.Width) / 2
            Dim titlebarheight As Integer = Height - ClientSize.Height - heightdiff
            ' Moves the form so the chart's top-left corner lands at screen point (0, 0). With a
            ' chart at (12, 40), the form goes to (-20, -71), and -20 + 8 + 12 = 0 horizontally.
            SetBounds(0 - heightdiff - Chart1.Location.X, 0 - titlebarheight - Chart1.Location.Y, Width, Height)

            Dim bounds As Rectangle = Chart1.Bounds
            Dim bitmap As Bitmap
            bitmap = New Bitmap(bounds.Width, bounds.Height, Imaging.PixelFormat.Format24bppRgb)
            Dim g As Graphics = Graphics.FromImage(bitmap)
            ' Copies a chart-sized block from the screen origin, which after the move is exactly
            ' the chart.
            g.CopyFromScreen(0, 0, 0, 0, bounds.Size, CopyPixelOperation.SourceCopy)
            g.Dispose()
            bitmap.Dispose()

            bitmap = New Bitmap(bounds.Width, bounds.Height, Imaging.PixelFormat.Format24bppRgb)
            g = Graphics.FromImage(bitmap)
            g.CopyFromScreen(0, 0, 0, 0, bounds.Size, CopyPixelOperation.SourceCopy)
            ' The output name carries the current SteptoDisplay, and an existing file with that
            ' name is replaced.
            bitmap.Save(Variables.Directory & "\Chart-Brace-Forces-Step" & Convert.ToString(SteptoDisplay) & ".jpeg", System.Drawing.Imaging.ImageFormat.Jpeg)
            g.Dispose()
            bitmap.Dispose()

            ' Re-centres the form on its screen; e.g. a 1920-pixel-wide screen and an 816-pixel
            ' form give a left edge of 552.
            SetBounds((Screen.GetBounds(Me).Width / 2) - (Me.Width / 2), (Screen.GetBounds(Me).Height / 2) - (Me.Height / 2), Width, Height, BoundsSpecified.Location)

        Catch ex As Exception
            ' Restores the form on failure too, so it is not left partly off screen, then reports
            ' the error.
            SetBounds((Screen.GetBounds(Me).Width / 2) - (Me.Width / 2), (Screen.GetBounds(Me).Height / 2) - (Me.Height / 2), Width, Height, BoundsSpecified.Location)
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Only records the step. The chart is redrawn for it when Button1_Click runs next, and
    ''' Button2_Click uses it for the JPEG name.
    ''' </summary>
    Private Sub NumericUpDown4_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown4.ValueChanged
        SteptoDisplay = NumericUpDown4.Value
    End Sub
End Class
