' Reads per-step result text files and plots one quantity along each girder as point series on one
' of five charts (moment, shear, torsion, top flange and bottom flange lateral bending), then can
' save the chart on screen as a JPEG. The Load handler fills the girder grid, sets the step range,
' clears the placeholder series and draws once through Button1_Click. The radio handlers set the
' five Display flags and choose the visible chart, and the step selector sets SteptoDisplay.
' Button1_Click and Button2_Click both read those flags and SteptoDisplay, together with the
' shared Directory, Ngirders and Lengths. Changing the step or the quantity does not redraw by
' itself; Button1_Click has to run again.
Imports System.IO
Imports System.Drawing.Imaging
Public Class MomentShearDiagrams
    ''' <summary>
    ''' Step number placed in every file name that is read or saved, for example
    ''' "CHARTS-SHEAR-3.txt" when it is 3; only NumericUpDown1_ValueChanged sets it.
    ''' </summary>
    Dim SteptoDisplay As Integer
    ''' <summary>
    ''' The five Display fields are 0/1 flags for which quantity to plot. Button1_Click tests them
    ''' in the order moment, shear, torsion, top flange, bottom flange, so the first flag equal to 1
    ''' decides the branch even if a later flag is also 1.
    ''' </summary>
    Dim DisplayMoment As Integer
    Dim DisplayShear As Integer
    Dim DisplayTorsion As Integer
    Dim DisplayTopFlangeLateralBending As Integer
    Dim DisplayBotFlangeLateralBending As Integer
    ''' <summary>
    ''' Sets up the form and then draws the first chart, so it relies on Nanalyses, Npours,
    ''' Ngirders, Directory and Lengths already being set.
    ''' </summary>
    Private Sub Curvature_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' If this changes RadioButton1's state, its CheckedChanged handler runs at once, which
        ' sets DisplayMoment to 1 and shows Chart1 before the lines below.
        RadioButton1.Checked = True
        RadioButton2.Checked = False
        RadioButton3.Checked = False
        RadioButton4.Checked = False
        RadioButton5.Checked = False

        ' Button1_Click tests DisplayMoment before DisplayShear, so this flag only decides the
        ' first drawing when DisplayMoment is 0.
        DisplayShear = 1
        ' All charts start hidden; each drawing branch of Button1_Click shows its own chart again
        ' once a girder series exists.
        Chart1.Hide()
        Chart2.Hide()
        Chart3.Hide()
        Chart4.Hide()
        Chart5.Hide()

        ' Steps run from 1 up to the sum of the two counts, matching the step numbers in the
        ' CHARTS-*.txt file names.
        NumericUpDown1.Maximum = Nanalyses + Npours
        ' Setting Value raises ValueChanged when it actually changes, and that handler copies it
        ' into SteptoDisplay before the first draw.
        NumericUpDown1.Value = 1

        ' Removes the placeholder series on each chart so that only "Girder n" series appear. This
        ' is not guarded, so every chart must contain a series named "Series1" when the form
        ' loads.
        Chart1.Series("Series1").Points.Clear()
        Chart1.Series.Remove(Chart1.Series("Series1"))
        Chart2.Series("Series1").Points.Clear()
        Chart2.Series.Remove(Chart2.Series("Series1"))
        Chart3.Series("Series1").Points.Clear()
        Chart3.Series.Remove(Chart3.Series("Series1"))
        Chart4.Series("Series1").Points.Clear()
        Chart4.Series.Remove(Chart4.Series("Series1"))
        Chart5.Series("Series1").Points.Clear()
        Chart5.Series.Remove(Chart5.Series("Series1"))

        Try
            Dim i As Integer

            ' Column 0 holds the girder number and column 1 a plot flag; Button1_Click looks up
            ' row (girder number - 1) and plots a girder only while its flag equals 1. Any error
            ' while filling the grid is swallowed, leaving the rows filled so far.
            DataGridView1.RowCount = Ngirders
            For i = 0 To Ngirders - 1 Step 1
                DataGridView1.Item(0, i).Value = i + 1
                ' Every girder starts selected for plotting.
                DataGridView1.Item(1, i).Value = 1
            Next
        Catch ex As Exception

        End Try

        ' Draws the chart for the initial step and flags as if the button had been pressed; the
        ' arguments are placeholders that the handler never reads.
        Button1_Click(New System.Object, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Redraws the chart of the selected quantity for step SteptoDisplay. Each branch removes the
    ''' old girder series, reads the step file line by line into one point series per selected
    ''' girder, tracks the value range, and then sets axes, colours, tooltips and line width. No Try
    ''' wraps the file opening, so a missing file raises an exception out of this handler.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Moment branch; the four branches after it follow the same steps for the other files and
        ' charts.
        If DisplayMoment = 1 Then

            Dim k As Integer
            Dim line As String 'Each line of the txt file is red in the string "line"
            Dim Tokens() As String 'Each line of the txt file is divided into columns
            ' Assigning Nothing to a Double gives 0, so both bounds start at 0.
            Dim MaxMoment As Double = Nothing 'Maximum value of moment (only positive value - below function it is included the min value (only negative values))
            Dim MaxMomentDistance As Double = Nothing
            Dim MinShear As Double = Nothing
            Dim MinMomentDistance As Double = Nothing
            Dim srmom As StreamReader
            Dim delim() As String

            ' Clears the previous drawing. Removing a series that does not exist throws, and that
            ' is swallowed here, for example for girders that were deselected.
            For k = 1 To Ngirders
                Try
                    'Series in the X-Y plot are deleted
                    Chart1.Series.Remove(Chart1.Series("Girder " & Convert.ToString(k)))
                Catch ex As Exception

                End Try
            Next

            'The txt file is wrapped by a StreamReader
            srmom = New StreamReader(Directory & "\CHARTS-MOMENT-" & Convert.ToString(SteptoDisplay) & ".txt")
            ' Each line holds space-separated girder number, distance and value, where the value
            ' may be the text "D-ZONE"; the Using block closes the reader even if parsing throws.
            Using srmom

            delim = New String(0) {" "}

            ' Reading stops at end of file, where ReadLine returns Nothing, or at the first empty
            ' or whitespace-only line, so lines after a blank one are ignored.
            line = srmom.ReadLine()
            While Not String.IsNullOrWhiteSpace(line)

                'Each line is added to the variables Tokens
                Tokens = line.Split(delim, StringSplitOptions.RemoveEmptyEntries)

                ' The girder number must be 1 to Ngirders or the grid lookup throws. A series is
                ' created the first time a girder appears; Series.Add throws on a name that
                ' already exists, so later lines of the same girder end up in the empty Catch.
                If DataGridView1.Item(1, Convert.ToInt32(Tokens(0)) - 1).Value = 1 Then
                    Try
                        'The series of xy data are added to the chart plot
                        Chart1.Series.Add("Girder " & Convert.ToString(Tokens(0)))
                        Chart1.Series("Girder " & Convert.ToString(Tokens(0))).ChartType = DataVisualization.Charting.SeriesChartType.Point
                    Catch ex As Exception

                    End Try
                End If

                ' X is the distance divided by the girder's Lengths entry times 12, giving a 0–1
                ' position: distance 600 with a length of 50 gives 600 / 600 = 1.0. "D-ZONE" rows
                ' get no point.
                If DataGridView1.Item(1, Convert.ToInt32(Tokens(0)) - 1).Value = 1 AndAlso Tokens(2) <> "D-ZONE" Then
                    Chart1.Series("Girder " & Convert.ToString(Tokens(0))).Points.AddXY(Convert.ToDouble(Tokens(1)) / (Lengths((Tokens(0) - 1)) * 12), Convert.ToDouble(Tokens(2)))
                End If

                If Tokens(1) > MaxMomentDistance Then
                    MaxMomentDistance = Tokens(1)
                End If
                If Tokens(1) < MinMomentDistance Then
                    MinMomentDistance = Tokens(1)
                End If
                ' The tokens are strings and are converted to Double for these comparisons; a
                ' "D-ZONE" value is left out of them. The bounds start at 0 (Nothing), so the
                ' maximum is never below 0 and the minimum never above 0, which keeps 0 inside the
                ' Y axis range.
                If Tokens(2) <> "D-ZONE" AndAlso Tokens(2) > MaxMoment Then
                    MaxMoment = Tokens(2)
                End If
                If Tokens(2) <> "D-ZONE" AndAlso Tokens(2) < MinShear Then
                    MinShear = Tokens(2)
                End If

                'Each line of the file is updated
                line = srmom.ReadLine()
            End While

            'The txt files is closed
            srmom.Close()
            End Using


            ' When every value is within 0.1 of zero, the range is widened to -1..1 so the Y axis
            ' has a span and the interval below is not 0: all values 0 gives max 0 and min 0,
            ' which become 1 and -1 with an interval of 0.5.
            If MaxMoment < 0.1! And MinShear > -0.1! Then
                MaxMoment = 1
                MinShear = -1
            End If

            'Properties of the chart are defined
            Chart1.ChartAreas(0).AxisX.LabelStyle.Format = "{0.00}"
            ' Y labels show one decimal and X labels two.
            Chart1.ChartAreas(0).AxisY.LabelStyle.Format = "{0.0}"
            ' Normalized positions fall between 0 and 1, so the X axis is fixed to that range.
            Chart1.ChartAreas(0).AxisX.Minimum = 0
            Chart1.ChartAreas(0).AxisX.Maximum = 1
            ' The Y range is the exact data range, with no margin beyond the extreme values.
            Chart1.ChartAreas(0).AxisY.Maximum = MaxMoment
            Chart1.ChartAreas(0).AxisY.Minimum = MinShear
            Chart1.ChartAreas(0).AxisX.Title = "Normalized length"
            Chart1.ChartAreas(0).AxisY.Title = "Strong axis bending moment (kips*in)"

            Try
                ' Draws the X axis at Y = 0 instead of the bottom, and keeps its labels at the
                ' chart edge rather than on the moved axis.
                Chart1.ChartAreas(0).AxisY.Crossing = 0
                Chart1.ChartAreas(0).AxisX.IsMarksNextToAxis = False
            Catch ex As Exception

            End Try
            Try
                ' Four equal Y steps: max 1200 and min -800 give an interval of 500, with lines at
                ' -800, -300, 200, 700 and 1200.
                Chart1.ChartAreas(0).AxisX.Interval = 0.25
                Chart1.ChartAreas(0).AxisY.Interval = (MaxMoment - MinShear) / 4
            Catch ex As Exception

            End Try
            Try
                ' Girders 1 to 8 get fixed colours so a girder keeps its colour on every chart;
                ' higher girders use the chart's default palette. Each Try skips a girder whose
                ' series was not created.
                Chart1.Series("Girder 1").Color = Color.DarkBlue
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Girder 2").Color = Color.DarkRed
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Girder 3").Color = Color.DarkGreen
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Girder 4").Color = Color.DarkViolet
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Girder 5").Color = Color.DeepSkyBlue
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Girder 6").Color = Color.DarkOrange
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Girder 7").Color = Color.Chartreuse
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Girder 8").Color = Color.Orchid
            Catch ex As Exception

            End Try
            ' Hovering a point shows its X and Y; the keywords are expanded by the chart control.
            ' Series above 15 get no tooltip.
            For positions As Integer = 1 To 15
                Try
                    Chart1.Series("Girder " & Convert.ToString(positions)).ToolTip = "#VALX{},#VALY{}"
                Catch ex As Exception

                End Try
            Next
            ' Thicker series lines. Show sits after BorderWidth in the same Try, so the chart is
            ' shown only if at least one girder series from 1 to Ngirders exists.
            For k = 1 To Ngirders
                Try
                    Chart1.Series("Girder " & Convert.ToString(k)).BorderWidth = 3
                    Chart1.Show()
                Catch ex As Exception

                End Try
            Next

        ElseIf DisplayShear = 1 Then

            ' Shear branch, same steps as the moment branch but on Chart2 and the shear file.
            Dim j As Integer
            Dim line As String
            Dim Tokens() As String
            Dim MaxShear As Double = Nothing
            Dim MinShear As Double = Nothing
            Dim MaxShearDistance As Double = Nothing
            Dim MinShearDistance As Double = Nothing
            Dim srshe As StreamReader
            Dim delim() As String

            For j = 1 To Ngirders
                Try
                    ' Clears last drawing's series; missing ones throw and are ignored.
                    Chart2.Series.Remove(Chart2.Series("Girder " & Convert.ToString(j)))
                Catch ex As Exception

                End Try
            Next

            ' Opens the shear file of the chosen step; a missing file is not caught here.
            srshe = New StreamReader(Directory & "\CHARTS-SHEAR-" & Convert.ToString(SteptoDisplay) & ".txt")
            Using srshe
            delim = New String(0) {" "}
            line = srshe.ReadLine()
            While Not String.IsNullOrWhiteSpace(line)
                Tokens = line.Split(delim, StringSplitOptions.RemoveEmptyEntries)

                ' Creates the girder's series on its first line; duplicates throw and are ignored.
                If DataGridView1.Item(1, Convert.ToInt32(Tokens(0)) - 1).Value = 1 Then
                    Try
                        Chart2.Series.Add("Girder " & Convert.ToString(Tokens(0)))
                        Chart2.Series("Girder " & Convert.ToString(Tokens(0))).ChartType = DataVisualization.Charting.SeriesChartType.Point
                    Catch ex As Exception

                    End Try
                End If
                If DataGridView1.Item(1, Convert.ToInt32(Tokens(0)) - 1).Value = 1 AndAlso Tokens(2) <> "D-ZONE" Then
                    ' Adds the point at normalized position distance / (length * 12); "D-ZONE"
                    ' rows are skipped.
                    Chart2.Series("Girder " & Convert.ToString(Tokens(0))).Points.AddXY(Convert.ToDouble(Tokens(1)) / (Lengths((Tokens(0) - 1)) * 12), Convert.ToDouble(Tokens(2)))
                End If
                If Tokens(1) > MaxShearDistance Then
                    MaxShearDistance = Tokens(1)
                End If
                If Tokens(1) < MinShearDistance Then
                    MinShearDistance = Tokens(1)
                End If
                ' Comparing the text value with a Double converts it to a number; for "D-ZONE" the
                ' conversion throws and the Try leaves the bounds unchanged, with the same effect
                ' as the explicit check in the moment branch.
                Try
                    If Tokens(2) > MaxShear Then
                        MaxShear = Tokens(2)
                    End If
                Catch ex As Exception

                End Try
                Try
                    If Tokens(2) < MinShear Then
                        MinShear = Tokens(2)
                    End If
                Catch ex As Exception

                End Try
                line = srshe.ReadLine()
            End While
            srshe.Close()
            End Using

            ' Same near-zero guard, giving a -1..1 range when all shears are within 0.1 of zero.
            If MaxShear < 0.1! And MinShear > -0.1! Then
                MaxShear = 1
                MinShear = -1
            End If

            Chart2.ChartAreas(0).AxisX.LabelStyle.Format = "{0.00}"
            Chart2.ChartAreas(0).AxisY.LabelStyle.Format = "{0.0}"
            Chart2.ChartAreas(0).AxisX.Minimum = 0
            Chart2.ChartAreas(0).AxisX.Maximum = 1
            ' Y range set to the observed shear extremes, which always include 0 because both
            ' bounds start there.
            Chart2.ChartAreas(0).AxisY.Maximum = MaxShear
            Chart2.ChartAreas(0).AxisY.Minimum = MinShear
            Chart2.ChartAreas(0).AxisX.Title = "Normalized length"
            Chart2.ChartAreas(0).AxisY.Title = "Shear (kips)"
            Try
                ' X axis at Y = 0, labels kept at the edge.
                Chart2.ChartAreas(0).AxisY.Crossing = 0
                Chart2.ChartAreas(0).AxisX.IsMarksNextToAxis = False
            Catch ex As Exception

            End Try
            Try
                Chart2.ChartAreas(0).AxisX.Interval = 0.25
                ' Quarter spacing on both axes, as in the moment chart.
                Chart2.ChartAreas(0).AxisY.Interval = (MaxShear - MinShear) / 4
            Catch ex As Exception

            End Try
            Try
                ' Same fixed colours per girder number as Chart1.
                Chart2.Series("Girder 1").Color = Color.DarkBlue
            Catch ex As Exception

            End Try
            Try
                Chart2.Series("Girder 2").Color = Color.DarkRed
            Catch ex As Exception

            End Try
            Try
                Chart2.Series("Girder 3").Color = Color.DarkGreen
            Catch ex As Exception

            End Try
            Try
                Chart2.Series("Girder 4").Color = Color.DarkViolet
            Catch ex As Exception

            End Try
            Try
                Chart2.Series("Girder 5").Color = Color.DeepSkyBlue
            Catch ex As Exception

            End Try
            Try
                Chart2.Series("Girder 6").Color = Color.DarkOrange
            Catch ex As Exception

            End Try
            Try
                Chart2.Series("Girder 7").Color = Color.Chartreuse
            Catch ex As Exception

            End Try
            Try
                Chart2.Series("Girder 8").Color = Color.Orchid
            Catch ex As Exception

            End Try
            ' Tooltips for series "Girder 1" to "Girder 15".
            For positions As Integer = 1 To 15
                Try
                    Chart2.Series("Girder " & Convert.ToString(positions)).ToolTip = "#VALX{},#VALY{}"
                Catch ex As Exception

                End Try
            Next
            ' Sets line width and shows Chart2 once any girder series exists.
            For j = 1 To Ngirders
                Try
                    Chart2.Series("Girder " & Convert.ToString(j)).BorderWidth = 3
                    Chart2.Show()
                Catch ex As Exception

                End Try
            Next

        ElseIf DisplayTorsion = 1 Then


            ' Torsion branch, drawing on Chart3 from the torsion file.
            Dim i As Integer
            Dim line As String
            Dim Tokens() As String
            Dim MaxTorsion As Double = Nothing
            Dim MinTorsion As Double = Nothing
            Dim MaxTorsionDistance As Double = Nothing
            Dim MinTorsionDistance As Double = Nothing
            Dim srtor As StreamReader
            Dim delim() As String

            For i = 1 To Ngirders
                Try
                    Chart3.Series.Remove(Chart3.Series("Girder " & Convert.ToString(i)))
                Catch ex As Exception

                End Try
            Next

            ' File name is built from Directory and the chosen step number.
            srtor = New StreamReader(Directory & "\CHARTS-TORSION-" & Convert.ToString(SteptoDisplay) & ".txt")
            Using srtor
            delim = New String(0) {" "}

            line = srtor.ReadLine()
            While Not String.IsNullOrWhiteSpace(line)
                Tokens = line.Split(delim, StringSplitOptions.RemoveEmptyEntries)

                ' The series for the girder is created only when its grid flag is 1; later Adds of
                ' the same name throw and are ignored.
                If DataGridView1.Item(1, Convert.ToInt32(Tokens(0)) - 1).Value = 1 Then
                    Try
                        Chart3.Series.Add("Girder " & Convert.ToString(Tokens(0)))
                        Chart3.Series("Girder " & Convert.ToString(Tokens(0))).ChartType = DataVisualization.Charting.SeriesChartType.Point
                    Catch ex As Exception

                    End Try
                End If

                If DataGridView1.Item(1, Convert.ToInt32(Tokens(0)) - 1).Value = 1 AndAlso Tokens(2) <> "D-ZONE" Then
                    ' Plots each non-"D-ZONE" value at the girder's normalized position.
                    Chart3.Series("Girder " & Convert.ToString(Tokens(0))).Points.AddXY(Convert.ToDouble(Tokens(1)) / (Lengths((Tokens(0) - 1)) * 12), Convert.ToDouble(Tokens(2)))
                End If

                If Tokens(1) > MaxTorsionDistance Then
                    MaxTorsionDistance = Tokens(1)
                End If
                If Tokens(1) < MinTorsionDistance Then
                    MinTorsionDistance = Tokens(1)
                End If
                ' Bounds update inside Try so a "D-ZONE" value, which cannot convert to a number,
                ' is skipped.
                Try
                    If Tokens(2) > MaxTorsion Then
                        MaxTorsion = Tokens(2)
                    End If
                Catch ex As Exception

                End Try
                Try
                    If Tokens(2) < MinTorsion Then
                        MinTorsion = Tokens(2)
                    End If
                Catch ex As Exception

                End Try
                line = srtor.ReadLine()
            End While
            srtor.Close()
            End Using

            ' A near-zero torsion range becomes -1..1 so the axis interval is not 0.
            If MaxTorsion < 0.1! And MinTorsion > -0.1! Then
                MaxTorsion = 1
                MinTorsion = -1
            End If

            Chart3.ChartAreas(0).AxisX.LabelStyle.Format = "{0.00}"
            Chart3.ChartAreas(0).AxisY.LabelStyle.Format = "{0.0}"
            Chart3.ChartAreas(0).AxisX.Minimum = 0
            Chart3.ChartAreas(0).AxisX.Maximum = 1
            ' Y range from the torsion extremes, which include 0.
            Chart3.ChartAreas(0).AxisY.Maximum = MaxTorsion
            Chart3.ChartAreas(0).AxisY.Minimum = MinTorsion
            Chart3.ChartAreas(0).AxisX.Title = "Normalized length"
            Chart3.ChartAreas(0).AxisY.Title = "Torsion (kips*in)"
            Try
                Chart3.ChartAreas(0).AxisY.Crossing = 0
                Chart3.ChartAreas(0).AxisX.IsMarksNextToAxis = False
            Catch ex As Exception

            End Try
            Try

                Chart3.ChartAreas(0).AxisX.Interval = 0.25
                ' Y interval is a quarter of the range, for example -200..600 gives 200.
                Chart3.ChartAreas(0).AxisY.Interval = (MaxTorsion - MinTorsion) / 4
            Catch ex As Exception

            End Try
            Try
                ' Girder colours match the other charts.
                Chart3.Series("Girder 1").Color = Color.DarkBlue
            Catch ex As Exception

            End Try
            Try
                Chart3.Series("Girder 2").Color = Color.DarkRed
            Catch ex As Exception

            End Try
            Try
                Chart3.Series("Girder 3").Color = Color.DarkGreen
            Catch ex As Exception

            End Try
            Try
                Chart3.Series("Girder 4").Color = Color.DarkViolet
            Catch ex As Exception

            End Try
            Try
                Chart3.Series("Girder 5").Color = Color.DeepSkyBlue
            Catch ex As Exception

            End Try
            Try
                Chart3.Series("Girder 6").Color = Color.DarkOrange
            Catch ex As Exception

            End Try
            Try
                Chart3.Series("Girder 7").Color = Color.Chartreuse
            Catch ex As Exception

            End Try
            Try
                Chart3.Series("Girder 8").Color = Color.Orchid
            Catch ex As Exception

            End Try
            ' Tooltips for girders 1 to 15.
            For positions As Integer = 1 To 15
                Try
                    Chart3.Series("Girder " & Convert.ToString(positions)).ToolTip = "#VALX{},#VALY{}"
                Catch ex As Exception

                End Try
            Next
            ' Shows Chart3 once a girder series exists.
            For i = 1 To Ngirders
                Try
                    Chart3.Series("Girder " & Convert.ToString(i)).BorderWidth = 3
                    Chart3.Show()
                Catch ex As Exception

                End Try
            Next
        ElseIf DisplayTopFlangeLateralBending = 1 Then

            ' Top flange lateral bending branch, drawing on Chart4.
            Dim i As Integer
            Dim line As String
            Dim Tokens() As String
            Dim MaxLateralBending As Double = Nothing
            Dim MinLateralBending As Double = Nothing
            Dim MaxLateralBendingDistance As Double = Nothing
            Dim MinLateralBendingDistance As Double = Nothing
            Dim srBen As StreamReader
            Dim delim() As String

            For i = 1 To Ngirders
                Try
                    Chart4.Series.Remove(Chart4.Series("Girder " & Convert.ToString(i)))
                Catch ex As Exception

                End Try
            Next

            ' Reads the top flange file of the chosen step.
            srBen = New StreamReader(Directory & "\CHARTS-TOPFLANGE-LATERAL-BENDING-" & Convert.ToString(SteptoDisplay) & ".txt")
            Using srBen
            delim = New String(0) {" "}

            line = srBen.ReadLine()
            While Not String.IsNullOrWhiteSpace(line)
                Tokens = line.Split(delim, StringSplitOptions.RemoveEmptyEntries)

                ' One series per selected girder; repeat creations are swallowed.
                If DataGridView1.Item(1, Convert.ToInt32(Tokens(0)) - 1).Value = 1 Then
                    Try
                        Chart4.Series.Add("Girder " & Convert.ToString(Tokens(0)))
                        Chart4.Series("Girder " & Convert.ToString(Tokens(0))).ChartType = DataVisualization.Charting.SeriesChartType.Point
                    Catch ex As Exception

                    End Try
                End If

                If DataGridView1.Item(1, Convert.ToInt32(Tokens(0)) - 1).Value = 1 AndAlso Tokens(2) <> "D-ZONE" Then
                    ' Points go at distance / (length * 12), leaving out "D-ZONE" rows.
                    Chart4.Series("Girder " & Convert.ToString(Tokens(0))).Points.AddXY(Convert.ToDouble(Tokens(1)) / (Lengths((Tokens(0) - 1)) * 12), Convert.ToDouble(Tokens(2)))
                End If

                If Tokens(1) > MaxLateralBendingDistance Then
                    MaxLateralBendingDistance = Tokens(1)
                End If
                If Tokens(1) < MinLateralBendingDistance Then
                    MinLateralBendingDistance = Tokens(1)
                End If
                ' The Try blocks skip "D-ZONE" values when updating the bounds.
                Try
                    If Tokens(2) > MaxLateralBending Then
                        MaxLateralBending = Tokens(2)
                    End If
                Catch ex As Exception

                End Try
                Try
                    If Tokens(2) < MinLateralBending Then
                        MinLateralBending = Tokens(2)
                    End If
                Catch ex As Exception

                End Try
                line = srBen.ReadLine()
            End While
            srBen.Close()
            End Using

            ' Widens a near-zero range to -1..1.
            If MaxLateralBending < 0.1! And MinLateralBending > -0.1! Then
                MaxLateralBending = 1
                MinLateralBending = -1
            End If

            Chart4.ChartAreas(0).AxisX.LabelStyle.Format = "{0.00}"
            Chart4.ChartAreas(0).AxisY.LabelStyle.Format = "{0.0}"
            Chart4.ChartAreas(0).AxisX.Minimum = 0
            Chart4.ChartAreas(0).AxisX.Maximum = 1
            ' Y range is the observed range of top flange values.
            Chart4.ChartAreas(0).AxisY.Maximum = MaxLateralBending
            Chart4.ChartAreas(0).AxisY.Minimum = MinLateralBending
            Chart4.ChartAreas(0).AxisX.Title = "Normalized length"
            Chart4.ChartAreas(0).AxisY.Title = "Top flange lateral bending moment (kips*in)"
            Try
                Chart4.ChartAreas(0).AxisY.Crossing = 0
                Chart4.ChartAreas(0).AxisX.IsMarksNextToAxis = False
            Catch ex As Exception

            End Try
            Try
                Chart4.ChartAreas(0).AxisX.Interval = 0.25
                ' Quarter intervals on both axes.
                Chart4.ChartAreas(0).AxisY.Interval = (MaxLateralBending - MinLateralBending) / 4
            Catch ex As Exception

            End Try
            Try
                ' Fixed colours for girders 1 to 8.
                Chart4.Series("Girder 1").Color = Color.DarkBlue
            Catch ex As Exception

            End Try
            Try
                Chart4.Series("Girder 2").Color = Color.DarkRed
            Catch ex As Exception

            End Try
            Try
                Chart4.Series("Girder 3").Color = Color.DarkGreen
            Catch ex As Exception

            End Try
            Try
                Chart4.Series("Girder 4").Color = Color.DarkViolet
            Catch ex As Exception

            End Try
            Try
                Chart4.Series("Girder 5").Color = Color.DeepSkyBlue
            Catch ex As Exception

            End Try
            Try
                Chart4.Series("Girder 6").Color = Color.DarkOrange
            Catch ex As Exception

            End Try
            Try
                Chart4.Series("Girder 7").Color = Color.Chartreuse
            Catch ex As Exception

            End Try
            Try
                Chart4.Series("Girder 8").Color = Color.Orchid
            Catch ex As Exception

            End Try
            ' Tooltips for girders 1 to 15.
            For positions As Integer = 1 To 15
                Try
                    Chart4.Series("Girder " & Convert.ToString(positions)).ToolTip = "#VALX{},#VALY{}"
                Catch ex As Exception

                End Try
            Next
            ' Shows Chart4 once a girder series exists.
            For i = 1 To Ngirders
                Try
                    Chart4.Series("Girder " & Convert.ToString(i)).BorderWidth = 3
                    Chart4.Show()
                Catch ex As Exception

                End Try
            Next
        ElseIf DisplayBotFlangeLateralBending = 1 Then

            ' Bottom flange lateral bending branch, drawing on Chart5.
            Dim i As Integer
            Dim line As String
            Dim Tokens() As String
            Dim MaxLateralBending As Double = Nothing
            Dim MinLateralBending As Double = Nothing
            Dim MaxLateralBendingDistance As Double = Nothing
            Dim MinLateralBendingDistance As Double = Nothing
            Dim srBen As StreamReader
            Dim delim() As String

            For i = 1 To Ngirders
                Try
                    Chart5.Series.Remove(Chart5.Series("Girder " & Convert.ToString(i)))
                Catch ex As Exception

                End Try
            Next

            ' Reads the bottom flange file of the chosen step.
            srBen = New StreamReader(Directory & "\CHARTS-BOTTOMFLANGE-LATERAL-BENDING-" & Convert.ToString(SteptoDisplay) & ".txt")
            Using srBen
            delim = New String(0) {" "}

            line = srBen.ReadLine()
            While Not String.IsNullOrWhiteSpace(line)
                Tokens = line.Split(delim, StringSplitOptions.RemoveEmptyEntries)

                ' One series per selected girder; repeat creations are swallowed.
                If DataGridView1.Item(1, Convert.ToInt32(Tokens(0)) - 1).Value = 1 Then
                    Try
                        Chart5.Series.Add("Girder " & Convert.ToString(Tokens(0)))
                        Chart5.Series("Girder " & Convert.ToString(Tokens(0))).ChartType = DataVisualization.Charting.SeriesChartType.Point
                    Catch ex As Exception

                    End Try
                End If

                If DataGridView1.Item(1, Convert.ToInt32(Tokens(0)) - 1).Value = 1 AndAlso Tokens(2) <> "D-ZONE" Then
                    ' Points go at the normalized position, leaving out "D-ZONE" rows.
                    Chart5.Series("Girder " & Convert.ToString(Tokens(0))).Points.AddXY(Convert.ToDouble(Tokens(1)) / (Lengths((Tokens(0) - 1)) * 12), Convert.ToDouble(Tokens(2)))
                End If

                If Tokens(1) > MaxLateralBendingDistance Then
                    MaxLateralBendingDistance = Tokens(1)
                End If
                If Tokens(1) < MinLateralBendingDistance Then
                    MinLateralBendingDistance = Tokens(1)
                End If
                ' The Try blocks skip "D-ZONE" values when updating the bounds.
                Try
                    If Tokens(2) > MaxLateralBending Then
                        MaxLateralBending = Tokens(2)
                    End If
                Catch ex As Exception

                End Try
                Try
                    If Tokens(2) < MinLateralBending Then
                        MinLateralBending = Tokens(2)
                    End If
                Catch ex As Exception

                End Try
                line = srBen.ReadLine()
            End While
            srBen.Close()
            End Using

            ' Widens a near-zero range to -1..1.
            If MaxLateralBending < 0.1! And MinLateralBending > -0.1! Then
                MaxLateralBending = 1
                MinLateralBending = -1
            End If

            Chart5.ChartAreas(0).AxisX.LabelStyle.Format = "{0.00}"
            Chart5.ChartAreas(0).AxisY.LabelStyle.Format = "{0.0}"
            Chart5.ChartAreas(0).AxisX.Minimum = 0
            Chart5.ChartAreas(0).AxisX.Maximum = 1
            ' Y range is the observed range of bottom flange values.
            Chart5.ChartAreas(0).AxisY.Maximum = MaxLateralBending
            Chart5.ChartAreas(0).AxisY.Minimum = MinLateralBending
            Chart5.ChartAreas(0).AxisX.Title = "Normalized length"
            Chart5.ChartAreas(0).AxisY.Title = "Bottom flange lateral bending moment (kips*in)"
            Try
                Chart5.ChartAreas(0).AxisY.Crossing = 0
                Chart5.ChartAreas(0).AxisX.IsMarksNextToAxis = False
            Catch ex As Exception

            End Try
            Try
                Chart5.ChartAreas(0).AxisX.Interval = 0.25
                ' Quarter intervals on both axes.
                Chart5.ChartAreas(0).AxisY.Interval = (MaxLateralBending - MinLateralBending) / 4
            Catch ex As Exception

            End Try
            Try
                ' Fixed colours for girders 1 to 8.
                Chart5.Series("Girder 1").Color = Color.DarkBlue
            Catch ex As Exception

            End Try
            Try
                Chart5.Series("Girder 2").Color = Color.DarkRed
            Catch ex As Exception

            End Try
            Try
                Chart5.Series("Girder 3").Color = Color.DarkGreen
            Catch ex As Exception

            End Try
            Try
                Chart5.Series("Girder 4").Color = Color.DarkViolet
            Catch ex As Exception

            End Try
            Try
                Chart5.Series("Girder 5").Color = Color.DeepSkyBlue
            Catch ex As Exception

            End Try
            Try
                Chart5.Series("Girder 6").Color = Color.DarkOrange
            Catch ex As Exception

            End Try
            Try
                Chart5.Series("Girder 7").Color = Color.Chartreuse
            Catch ex As Exception

            End Try
            Try
                Chart5.Series("Girder 8").Color = Color.Orchid
            Catch ex As Exception

            End Try
            ' Tooltips for girders 1 to 15.
            For positions As Integer = 1 To 15
                Try
                    Chart5.Series("Girder " & Convert.ToString(positions)).ToolTip = "#VALX{},#VALY{}"
                Catch ex As Exception

                End Try
            Next
            ' Shows Chart5 once a girder series exists.
            For i = 1 To Ngirders
                Try
                    Chart5.Series("Girder " & Convert.ToString(i)).BorderWidth = 3
                    Chart5.Show()
                Catch ex As Exception

                End Try
            Next
        End If
    End Sub


    ''' <summary>
    ''' Saves the visible chart as a JPEG in Directory by moving the form so the chart's top-left
    ''' corner lands on screen point (0,0), copying that screen area, and then moving the form back
    ''' to the centre of its screen.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim ClientLength As Integer
        Dim ClientHeight As Integer
        Dim Rectangle As Rectangle
        Dim BMP As Bitmap
        Dim G As Graphics

        Try

            ' Border width on each side as drawn on screen: 8 with a usual frame, 0 with no window
            ' manager.
            ClientLength = PointToScreen(Point.Empty).X - Left
            ' Title bar height plus top border: 31 with a usual frame.
            ClientHeight = PointToScreen(Point.Empty).Y - Top

            ' Places the form so the chart's client position maps to screen (0,0): with a border
            ' of 8, a title height of 31 and the chart at (12, 40), the form goes to (-20, -71),
            ' its client origin to (-12, -40), and the chart to (0, 0).
            If DisplayMoment = 1 Then
                Me.SetBounds(0 - ClientLength - Chart1.Location.X, 0 - ClientHeight - Chart1.Location.Y, Me.Width, Me.Height)
            ElseIf DisplayShear = 1 Then
                Me.SetBounds(0 - ClientLength - Chart2.Location.X, 0 - ClientHeight - Chart2.Location.Y, Me.Width, Me.Height)
            ElseIf DisplayTorsion = 1 Then
                Me.SetBounds(0 - ClientLength - Chart3.Location.X, 0 - ClientHeight - Chart3.Location.Y, Me.Width, Me.Height)
            ElseIf DisplayTorsion = 1 Then
                Me.SetBounds(0 - ClientLength - Chart4.Location.X, 0 - ClientHeight - Chart4.Location.Y, Me.Width, Me.Height)
            ElseIf DisplayTorsion = 1 Then
                Me.SetBounds(0 - ClientLength - Chart5.Location.X, 0 - ClientHeight - Chart5.Location.Y, Me.Width, Me.Height)
            End If

            ' The chart's bounds give the width and height of the bitmap and of the copied screen
            ' area.
            If DisplayMoment = 1 Then
                Rectangle = Chart1.Bounds
            ElseIf DisplayShear = 1 Then
                Rectangle = Chart2.Bounds
            ElseIf DisplayTorsion = 1 Then
                Rectangle = Chart3.Bounds
            ElseIf DisplayTopFlangeLateralBending = 1 Then
                Rectangle = Chart4.Bounds
            ElseIf DisplayBotFlangeLateralBending = 1 Then
                Rectangle = Chart5.Bounds
            End If

            ' CopyFromScreen copies from screen (0,0) into the bitmap at (0,0), which works only
            ' because the form was moved so the chart starts at the screen origin.
            BMP = New Bitmap(Rectangle.Width, Rectangle.Height, Imaging.PixelFormat.Format24bppRgb)
            G = Graphics.FromImage(BMP)
            G.CopyFromScreen(0, 0, 0, 0, Rectangle.Size, CopyPixelOperation.SourceCopy)
            G.Dispose()
            BMP.Dispose()
            BMP = New Bitmap(Rectangle.Width, Rectangle.Height, Imaging.PixelFormat.Format24bppRgb)
            G = Graphics.FromImage(BMP)
            G.CopyFromScreen(0, 0, 0, 0, Rectangle.Size, CopyPixelOperation.SourceCopy)

            ' The file name follows the selected quantity and step, for example
            ' "Chart-Shear-Step3.jpeg" for shear at step 3.
            If DisplayMoment = 1 Then
                BMP.Save(Directory & "\Chart-Moment-Step" & Convert.ToString(SteptoDisplay) & ".jpeg", ImageFormat.Jpeg)
            ElseIf DisplayShear = 1 Then
                BMP.Save(Directory & "\Chart-Shear-Step" & Convert.ToString(SteptoDisplay) & ".jpeg", ImageFormat.Jpeg)
            ElseIf DisplayTorsion = 1 Then
                BMP.Save(Directory & "\Chart-Torsion-Step" & Convert.ToString(SteptoDisplay) & ".jpeg", ImageFormat.Jpeg)
            ElseIf DisplayTopFlangeLateralBending = 1 Then
                BMP.Save(Directory & "\Chart-TopFlange-LateralBending-Step" & Convert.ToString(SteptoDisplay) & ".jpeg", ImageFormat.Jpeg)
            ElseIf DisplayBotFlangeLateralBending = 1 Then
                BMP.Save(Directory & "\Chart-BottomFlange-LateralBending-Step" & Convert.ToString(SteptoDisplay) & ".jpeg", ImageFormat.Jpeg)
            End If
            G.Dispose()
            BMP.Dispose()

            ' Recentres the form; only the location is applied. With a 1920-pixel-wide screen and
            ' an 800-pixel form, X = 960 - 400 = 560.
            Me.SetBounds(Screen.GetBounds(Me).Width / 2 - Me.Width / 2, Screen.GetBounds(Me).Height / 2 - Me.Height / 2, Me.Width, Me.Height, BoundsSpecified.Location)
        Catch ex As Exception
            ' The form is recentred on failure too, so it is not left off screen, and the error
            ' text is shown.
            Me.SetBounds(Screen.GetBounds(Me).Width / 2 - Me.Width / 2, Screen.GetBounds(Me).Height / 2 - Me.Height / 2, Me.Width, Me.Height, BoundsSpecified.Location)
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Only stores the chosen step; the chart is redrawn for it on the next Button1_Click.
    ''' </summary>
    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged
        SteptoDisplay = NumericUpDown1.Value
    End Sub

    ''' <summary>
    ''' Selects moment. Clearing the other buttons runs their handlers, whose Else branches zero
    ''' their flags and hide their charts, so exactly one flag ends up as 1.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked = True Then
            RadioButton2.Checked = False
            RadioButton3.Checked = False
            RadioButton4.Checked = False
            RadioButton5.Checked = False
            DisplayMoment = 1
            DisplayShear = 0
            DisplayTorsion = 0
            DisplayTopFlangeLateralBending = 0
            DisplayBotFlangeLateralBending = 0

            ' Shows Chart1 at once, with whatever it last held, until Button1_Click redraws it.
            Chart1.Show()
            Chart2.Hide()
            Chart3.Hide()
            Chart4.Hide()
            Chart5.Hide()
        Else
            ' When the button is cleared its flag is reset and its chart hidden.
            DisplayMoment = 0

            Chart1.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Selects shear; same pattern as RadioButton1 with Chart2.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked = True Then
            RadioButton1.Checked = False
            RadioButton3.Checked = False
            RadioButton4.Checked = False
            RadioButton5.Checked = False
            DisplayMoment = 0
            DisplayShear = 1
            DisplayTorsion = 0
            DisplayTopFlangeLateralBending = 0
            DisplayBotFlangeLateralBending = 0

            Chart2.Show()
            Chart1.Hide()
            Chart3.Hide()
            Chart4.Hide()
            Chart5.Hide()
        Else
            DisplayShear = 0

            Chart2.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Selects torsion; same pattern with Chart3.
    ''' </summary>
    Private Sub RadioButton3_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton3.CheckedChanged
        If RadioButton3.Checked = True Then
            RadioButton1.Checked = False
            RadioButton2.Checked = False
            RadioButton4.Checked = False
            RadioButton5.Checked = False
            DisplayMoment = 0
            DisplayShear = 0
            DisplayTorsion = 1
            DisplayTopFlangeLateralBending = 0
            DisplayBotFlangeLateralBending = 0

            Chart3.Show()
            Chart1.Hide()
            Chart2.Hide()
            Chart4.Hide()
            Chart5.Hide()
        Else
            DisplayTorsion = 0

            Chart3.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Selects top flange lateral bending; same pattern with Chart4.
    ''' </summary>
    Private Sub RadioButton4_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton4.CheckedChanged
        If RadioButton4.Checked = True Then
            RadioButton1.Checked = False
            RadioButton2.Checked = False
            RadioButton3.Checked = False
            RadioButton5.Checked = False

            DisplayMoment = 0
            DisplayShear = 0
            DisplayTorsion = 0
            DisplayTopFlangeLateralBending = 1
            DisplayBotFlangeLateralBending = 0

            ' Hides every other chart and shows Chart4.
            Chart3.Hide()
            Chart1.Hide()
            Chart2.Hide()
            Chart4.Show()
            Chart5.Hide()
        Else
            DisplayTopFlangeLateralBending = 0

            Chart4.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Selects bottom flange lateral bending; same pattern with Chart5.
    ''' </summary>
    Private Sub RadioButton5_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton5.CheckedChanged
        If RadioButton5.Checked = True Then
            RadioButton1.Checked = False
            RadioButton2.Checked = False
            RadioButton3.Checked = False
            RadioButton4.Checked = False

            DisplayMoment = 0
            DisplayShear = 0
            DisplayTorsion = 0
            DisplayTopFlangeLateralBending = 0
            DisplayBotFlangeLateralBending = 1

            Chart3.Hide()
            Chart1.Hide()
            Chart2.Hide()
            Chart4.Hide()
            Chart5.Show()
        Else
            ' When cleared, the flag is reset and Chart5 hidden.
            DisplayBotFlangeLateralBending = 0

            Chart5.Hide()
        End If
    End Sub
End Class
