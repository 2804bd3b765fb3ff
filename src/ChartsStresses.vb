''' <summary>
''' Plots stress results read from text files in Directory, with one chart for each stress kind (von
''' Mises, Syy, Sxy, Syz). Each chart shows stress against normalized girder length, with one point
''' series per girder. The radio buttons set one of the Display flags, the numeric controls pick the
''' step file, the line within each record block and the value column, and the grid's second column
''' picks which girders are drawn. Button1 rebuilds the selected chart from its file and shows only
''' that chart; the load handler removes the designer series, fills the grid and calls Button1 once
''' so a chart appears on opening. Button2 moves the form so the shown chart sits at the screen
''' origin, captures that area as a JPEG next to the data files and re-centres the form.
''' </summary>
Public Class ChartsStresses

    ''' <summary>
    ''' Index from 1 to 17, set through NumericUpDown2, that selects which line inside each block of
    ''' a stress file is read; it also appears in the exported image name.
    ''' </summary>
    Dim LocationOnXSection As Integer
    ''' <summary>
    ''' Step number copied from NumericUpDown1; it picks the CHARTS-*-STRESSES-&lt;step&gt;.txt file
    ''' that Button1 reads and names the image that Button2 saves.
    ''' </summary>
    Dim SteptoDisplay As Integer
    Dim LocationtoDisplay As Single
    ''' <summary>
    ''' The radio button handlers set each of these to 1 or 0, and after any handler runs at most
    ''' one of them is 1. Button1 and Button2 test them in the order VM, Syy, Sxy, Syz.
    ''' </summary>
    Dim DisplayVM As Integer
    Dim DisplaySyy As Integer
    Dim DisplaySxy As Integer
    Dim DisplaySyz As Integer

    Private Sub Curvature_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Checking RadioButton1 runs its CheckedChanged handler, which clears the other flags;
        ' DisplayVM is also set directly so the first draw takes the von Mises branch.
        RadioButton1.Checked = True
        RadioButton2.Checked = False
        RadioButton3.Checked = False
        RadioButton4.Checked = False
        DisplayVM = 1
        ' All charts start hidden; Button1 shows only the chart it has just drawn.
        Chart1.Hide()
        Chart2.Hide()
        Chart3.Hide()
        Chart4.Hide()

        NumericUpDown1.Maximum = Nanalyses + Npours
        NumericUpDown2.Maximum = 17
        NumericUpDown1.Value = 1
        NumericUpDown2.Value = 9
        ' The column choice is read as points(1 + value): 1 reads points(2), 2 reads points(3) and
        ' the default 3 reads points(4).
        NumericUpDown3.Value = 3

        ' The designer's Series1 is removed from each chart so that only the per-girder series
        ' added by Button1 remain.
        Chart1.Series("Series1").Points.Clear()
        Chart1.Series.Remove(Chart1.Series("Series1"))
        Chart2.Series("Series1").Points.Clear()
        Chart2.Series.Remove(Chart2.Series("Series1"))
        Chart3.Series("Series1").Points.Clear()
        Chart3.Series.Remove(Chart3.Series("Series1"))
        Chart4.Series("Series1").Points.Clear()
        Chart4.Series.Remove(Chart4.Series("Series1"))

        Try
            ' Builds one grid row per girder. Column 0 holds the girder number and column 1 holds
            ' the show flag, where 1 means the girder's points are plotted, and every girder
            ' starts shown. Any exception while filling the grid is swallowed so the form still
            ' opens.
            DataGridView1.RowCount = Ngirders

            For i As Integer = 0 To Ngirders - 1 Step 1
                DataGridView1(0, i).Value = i + 1
                DataGridView1(1, i).Value = 1
            Next i
        Catch ex As Exception

        End Try

        ' Draws the first chart through the same path as a click, using the defaults set above.
        Call Button1_Click(New Object, New EventArgs)

    End Sub

    ''' <summary>
    ''' Rebuilds the chart of the selected stress kind. Each branch drops the old per-girder series
    ''' and moves to the chosen location's line in the step file. It then reads one record per
    ''' block, plotting normalized position against the chosen column and tracking the extremes for
    ''' the Y axis.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' CHART OF THE VON MISES STRESESS COMPUTED FOR EACH LAYER ALONG THE LENGTH OF THE GIRDERS

        If DisplayVM = 1 Then

            ' Series are found by the name "Girder n". The lookup throws when no such series
            ' exists, and the empty Catch ignores it, so every earlier point is discarded before
            ' the file is read again.
            For i = 1 To Ngirders Step 1 ' Remove the series if the series exists (case where another stress was previously displayed)
                Try
                    Chart1.Series.Remove(Chart1.Series("Girder " & Convert.ToString(i)))
                Catch ex As Exception

                End Try
            Next i


            ' Reading file

            Dim MyFile As System.IO.StreamReader
            Dim Txtline As String
            Dim points() As String
            Dim DelimiterChar() As String = {" "}

            Dim MaximumValue As Double
            Dim MaximumCoordinate As Double
            Dim MinimumValue As Double
            Dim MinimumCoordinate As Double

            ' Nothing gives 0.0 for a Double, so the Y range always includes zero. For example,
            ' stresses from 5 to 20 end with a minimum of 0, not 5.
            MaximumValue = Nothing
            MaximumCoordinate = Nothing
            MinimumValue = Nothing
            MinimumCoordinate = Nothing

            ' The Using block disposes the reader. A missing file makes the StreamReader
            ' constructor throw out of this handler, because no Try surrounds it.
            MyFile = New System.IO.StreamReader(Directory & "\" & "CHARTS-VM-STRESSES-" & Convert.ToString(SteptoDisplay) & ".txt")
            Using MyFile
            Txtline = ""

            If NWebElts = 4 And NBFElts = 4 Then

                For i = 1 To 2 * LocationOnXSection - 1 Step 1 ' Reading the file
                    Txtline = MyFile.ReadLine()
                Next i

            ElseIf NWebElts = 8 And NBFElts = 8 Then

                If LocationOnXSection <= 3 Then
                    For i = 1 To 2 * LocationOnXSection - 1 Step 1 ' Reading the file
                        Txtline = MyFile.ReadLine()
                    Next i

                ElseIf LocationOnXSection <= 15 Then

                    For i = 1 To 5 Step 1
                        Txtline = MyFile.ReadLine()
                    Next i

                    For i = 1 To 4 * (LocationOnXSection - 3) Step 1
                        Txtline = MyFile.ReadLine()
                    Next i

                Else
                    For i = 1 To 53 Step 1
                        Txtline = MyFile.ReadLine()
                    Next i

                    For i = 1 To 2 * (LocationOnXSection - 15) Step 1
                        Txtline = MyFile.ReadLine()
                    Next i
                End If

            End If

            ' Reads records until ReadLine returns Nothing at the end of the file or a blank line
            ' is met. If neither element layout matches, Txtline stays empty and no points are
            ' plotted.
            Do While Not String.IsNullOrWhiteSpace(Txtline)
                ' Fields are separated by spaces and repeated spaces are dropped. points(0) is the
                ' girder number, points(1) is the position along the girder, and the later fields
                ' are the stress values chosen by NumericUpDown3.
                points = Txtline.Split(DelimiterChar, StringSplitOptions.RemoveEmptyEntries)
                ' Girder n maps to grid row n-1, and only girders whose show flag is 1 get a
                ' series. Adding a name that already exists throws, so the Catch lets later
                ' records of the same girder reuse the series made by its first record.
                If DataGridView1(1, Convert.ToInt32(points(0)) - 1).Value = 1 Then
                    Try
                        Chart1.Series.Add("Girder " & Convert.ToString(points(0)))
                        Chart1.Series("Girder " & Convert.ToString(points(0))).ChartType = DataVisualization.Charting.SeriesChartType.Point

                    Catch ex As Exception

                    End Try
                End If
                If DataGridView1(1, Convert.ToInt32(points(0)) - 1).Value = 1 Then
                    ' X is the position divided by 12 times the girder's length. For example,
                    ' position 600 on a girder of length 100 gives 600 / 1200 = 0.5, which falls
                    ' inside the fixed 0 to 1 axis.
                    Chart1.Series("Girder " & Convert.ToString(points(0))).Points.AddXY(Convert.ToDouble(points(1)) / (Lengths(points(0) - 1) * 12), Convert.ToDouble(points((1 + NumericUpDown3.Value))))
                End If
                ' Skips a whole block so the next record is the same location in the next block.
                ' The tracking below still reads points, which holds the record just plotted.
                If NWebElts = 4 And NBFElts = 4 Then
                    For i = 1 To 33 Step 1
                        Txtline = MyFile.ReadLine()
                    Next i
                ElseIf NWebElts = 8 And NBFElts = 8 Then
                    For i = 1 To 57 Step 1
                        Txtline = MyFile.ReadLine()
                    Next i
                End If

                If CDbl(points(1)) > MaximumCoordinate Then
                    MaximumCoordinate = CDbl(points(1))
                End If
                If CDbl(points(1)) < MinimumCoordinate Then
                    MinimumCoordinate = CDbl(points(1))
                End If
                ' The extremes cover every record in the file, including girders whose show flag
                ' is off, because this tracking sits outside the show-flag test.
                If CDbl(points((1 + NumericUpDown3.Value))) > MaximumValue Then
                    MaximumValue = CDbl(points((1 + NumericUpDown3.Value)))
                End If
                If CDbl(points((1 + NumericUpDown3.Value))) < MinimumValue Then
                    MinimumValue = CDbl(points((1 + NumericUpDown3.Value)))
                End If

            Loop

            MyFile.Close()
            End Using


            'CHART

            If MaximumValue < 0.01F And MinimumValue > -0.01F Then ' In case the stress is equal to zero
                ' Both extremes start at 0, so this only fires when every value lies strictly
                ' between -0.01 and 0.01. The axis then spans -1 to 1 instead of having zero
                ' height.
                MaximumValue = 1
                MinimumValue = -1
            End If

            Chart1.ChartAreas(0).AxisX.LabelStyle.Format = "{0.0}"
            Chart1.ChartAreas(0).AxisY.LabelStyle.Format = "{0.0}"
            ' X is fixed to 0 to 1 because positions are normalized by length; Y uses the extremes
            ' tracked above.
            Chart1.ChartAreas(0).AxisX.Minimum = 0
            Chart1.ChartAreas(0).AxisX.Maximum = 1
            Chart1.ChartAreas(0).AxisY.Maximum = MaximumValue
            Chart1.ChartAreas(0).AxisY.Minimum = MinimumValue
            Chart1.ChartAreas(0).AxisX.Title = "Normalized length"
            Chart1.ChartAreas(0).AxisY.Title = "Von Mises stress (ksi)"

            Try
                ' A Y crossing of 0 draws the X axis at zero stress. These settings are wrapped so
                ' that a rejected value does not stop the rest of the setup.
                Chart1.ChartAreas(0).AxisY.Crossing = 0
                Chart1.ChartAreas(0).AxisX.IsMarksNextToAxis = False
            Catch ex As Exception

            End Try

            Try
                Chart1.ChartAreas(0).AxisX.Interval = 0.25
                ' Four Y steps across the range: extremes of -4 and 20 give a step of 6, and the
                ' -1 to 1 fallback gives 0.5.
                Chart1.ChartAreas(0).AxisY.Interval = (MaximumValue - MinimumValue) / 4
            Catch ex As Exception

            End Try

            Try
                ' Girders 1 to 8 get fixed colours. A girder above 8 keeps the chart's default
                ' colour, and a girder with no series only reaches the empty Catch.
                Chart1.Series("Girder 1").Color = Drawing.Color.DarkBlue
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Girder 2").Color = Drawing.Color.DarkRed
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Girder 3").Color = Drawing.Color.DarkGreen
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Girder 4").Color = Drawing.Color.DarkViolet
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Girder 5").Color = Drawing.Color.DeepSkyBlue
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Girder 6").Color = Drawing.Color.DarkOrange
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Girder 7").Color = Drawing.Color.Chartreuse
            Catch ex As Exception

            End Try
            Try
                Chart1.Series("Girder 8").Color = Drawing.Color.Orchid
            Catch ex As Exception

            End Try

            For i = 1 To 15 Step 1
                Try
                    ' The tooltip shows a point's X and Y. Names up to Girder 15 are tried, and
                    ' missing ones are skipped.
                    Chart1.Series("Girder " & Convert.ToString(i)).ToolTip = "#VALX{},#VALY{}"
                Catch ex As Exception

                End Try
            Next i

            For i = 1 To Ngirders Step 1
                Try
                    ' A series exists only for a shown girder that had at least one record, so the
                    ' Catch passes over the rest.
                    Chart1.Series("Girder " & Convert.ToString(i)).BorderWidth = 3
                Catch ex As Exception

                End Try
            Next i

        ElseIf DisplaySyy = 1 Then

            ' RELATED TO SYY

            For i = 1 To Ngirders Step 1 ' Remove the series if the series exists (case where another stress was previously displayed)
                Try
                    ' Clears only the Syy chart; Chart1, Chart3 and Chart4 keep their series until
                    ' their own branch runs again.
                    Chart2.Series.Remove(Chart2.Series("Girder " & Convert.ToString(i)))
                Catch ex As Exception

                End Try
            Next i

            Dim MyFile As System.IO.StreamReader
            Dim Txtline As String
            Dim points() As String
            Dim DelimiterChar() As String = {" "}

            Dim MaximumValue As Double
            Dim MaximumCoordinate As Double
            Dim MinimumValue As Double
            Dim MinimumCoordinate As Double

            MaximumValue = Nothing
            MaximumCoordinate = Nothing
            MinimumValue = Nothing
            MinimumCoordinate = Nothing

            ' This file has the same layout as the von Mises file. The skip and block logic below
            ' matches the other three branches, so a location means the same line in every stress
            ' file.
            MyFile = New System.IO.StreamReader(Directory & "\CHARTS-SIGYY-STRESSES-" & Convert.ToString(SteptoDisplay) & ".txt")
            Using MyFile
            Txtline = ""

            If NWebElts = 4 And NBFElts = 4 Then

                For i = 1 To 2 * LocationOnXSection - 1 Step 1 ' Reading the file
                    Txtline = MyFile.ReadLine()
                Next i

            ElseIf NWebElts = 8 And NBFElts = 8 Then

                If LocationOnXSection <= 3 Then
                    For i = 1 To 2 * LocationOnXSection - 1 Step 1 ' Reading the file
                        Txtline = MyFile.ReadLine()
                    Next i

                ElseIf LocationOnXSection <= 15 Then

                    For i = 1 To 5 Step 1
                        Txtline = MyFile.ReadLine()
                    Next i

                    For i = 1 To 4 * (LocationOnXSection - 3) Step 1
                        Txtline = MyFile.ReadLine()
                    Next i

                Else
                    For i = 1 To 53 Step 1
                        Txtline = MyFile.ReadLine()
                    Next i

                    For i = 1 To 2 * (LocationOnXSection - 15) Step 1
                        Txtline = MyFile.ReadLine()
                    Next i
                End If

            End If

            Do While Not String.IsNullOrWhiteSpace(Txtline)
                points = Txtline.Split(DelimiterChar, StringSplitOptions.RemoveEmptyEntries)
                If DataGridView1(1, Convert.ToInt32(points(0)) - 1).Value = 1 Then
                    Try
                        Chart2.Series.Add("Girder " & Convert.ToString(points(0)))
                        Chart2.Series("Girder " & Convert.ToString(points(0))).ChartType = DataVisualization.Charting.SeriesChartType.Point

                    Catch ex As Exception

                    End Try
                End If
                If DataGridView1(1, Convert.ToInt32(points(0)) - 1).Value = 1 Then
                    ' Girder numbers start at 1, so both Lengths and the grid are indexed by the
                    ' number minus 1.
                    Chart2.Series("Girder " & Convert.ToString(points(0))).Points.AddXY(Convert.ToDouble(points(1)) / (Lengths(points(0) - 1) * 12), Convert.ToDouble(points((1 + NumericUpDown3.Value))))
                End If
                If NWebElts = 4 And NBFElts = 4 Then
                    For i = 1 To 33 Step 1
                        Txtline = MyFile.ReadLine()
                    Next i
                ElseIf NWebElts = 8 And NBFElts = 8 Then
                    For i = 1 To 57 Step 1
                        Txtline = MyFile.ReadLine()
                    Next i
                End If

                If CDbl(points(1)) > MaximumCoordinate Then
                    MaximumCoordinate = CDbl(points(1))
                End If
                If CDbl(points(1)) < MinimumCoordinate Then
                    MinimumCoordinate = CDbl(points(1))
                End If
                If CDbl(points((1 + NumericUpDown3.Value))) > MaximumValue Then
                    MaximumValue = CDbl(points((1 + NumericUpDown3.Value)))
                End If
                If CDbl(points((1 + NumericUpDown3.Value))) < MinimumValue Then
                    MinimumValue = CDbl(points((1 + NumericUpDown3.Value)))
                End If

            Loop

            MyFile.Close()
            End Using


            'CHART

            If MaximumValue < 0.01F And MinimumValue > -0.01F Then ' In case the stress is equal to zero
                ' For example, values between -0.005 and 0.008 fall inside the band, so the axis
                ' becomes -1 to 1.
                MaximumValue = 1
                MinimumValue = -1
            End If

            Chart2.ChartAreas(0).AxisX.LabelStyle.Format = "{0.0}"
            Chart2.ChartAreas(0).AxisY.LabelStyle.Format = "{0.0}"
            Chart2.ChartAreas(0).AxisX.Minimum = 0
            Chart2.ChartAreas(0).AxisX.Maximum = 1
            Chart2.ChartAreas(0).AxisY.Maximum = MaximumValue
            Chart2.ChartAreas(0).AxisY.Minimum = MinimumValue
            Chart2.ChartAreas(0).AxisX.Title = "Normalized length"
            Chart2.ChartAreas(0).AxisY.Title = "Syy stress (ksi)"

            Try
                Chart2.ChartAreas(0).AxisY.Crossing = 0
                Chart2.ChartAreas(0).AxisX.IsMarksNextToAxis = False
            Catch ex As Exception

            End Try

            Try
                Chart2.ChartAreas(0).AxisX.Interval = 0.25
                ' For example, extremes of -2 and 6 give a step of 2.
                Chart2.ChartAreas(0).AxisY.Interval = (MaximumValue - MinimumValue) / 4
            Catch ex As Exception

            End Try

            Try
                Chart2.Series("Girder 1").Color = Drawing.Color.DarkBlue
            Catch ex As Exception

            End Try
            Try
                Chart2.Series("Girder 2").Color = Drawing.Color.DarkRed
            Catch ex As Exception

            End Try
            Try
                Chart2.Series("Girder 3").Color = Drawing.Color.DarkGreen
            Catch ex As Exception

            End Try
            Try
                Chart2.Series("Girder 4").Color = Drawing.Color.DarkViolet
            Catch ex As Exception

            End Try
            Try
                Chart2.Series("Girder 5").Color = Drawing.Color.DeepSkyBlue
            Catch ex As Exception

            End Try
            Try
                Chart2.Series("Girder 6").Color = Drawing.Color.DarkOrange
            Catch ex As Exception

            End Try
            Try
                Chart2.Series("Girder 7").Color = Drawing.Color.Chartreuse
            Catch ex As Exception

            End Try
            Try
                Chart2.Series("Girder 8").Color = Drawing.Color.Orchid
            Catch ex As Exception

            End Try

            For i = 1 To 15 Step 1
                Try
                    Chart2.Series("Girder " & Convert.ToString(i)).ToolTip = "#VALX{},#VALY{}"
                Catch ex As Exception

                End Try
            Next i

            For i = 1 To Ngirders Step 1
                Try
                    Chart2.Series("Girder " & Convert.ToString(i)).BorderWidth = 3
                Catch ex As Exception

                End Try
            Next i

        ElseIf DisplaySxy = 1 Then

            ' RELATED TO SXY

            For i = 1 To Ngirders Step 1 ' Remove the series if the series exists (case where another stress was previously displayed)
                Try
                    ' Removal covers only the names Girder 1 to Girder Ngirders.
                    Chart3.Series.Remove(Chart3.Series("Girder " & Convert.ToString(i)))
                Catch ex As Exception

                End Try
            Next i

            Dim MyFile As System.IO.StreamReader
            Dim Txtline As String
            Dim points() As String
            Dim DelimiterChar() As String = {" "}

            Dim MaximumValue As Double
            Dim MaximumCoordinate As Double
            Dim MinimumValue As Double
            Dim MinimumCoordinate As Double

            MaximumValue = Nothing
            MaximumCoordinate = Nothing
            MinimumValue = Nothing
            MinimumCoordinate = Nothing

            ' Reads the shear file of the same step through the same Directory prefix.
            MyFile = New System.IO.StreamReader(Directory & "\" & "CHARTS-SIGXY-STRESSES-" & Convert.ToString(SteptoDisplay) & ".txt")
            Using MyFile
            Txtline = ""

            If NWebElts = 4 And NBFElts = 4 Then

                ' For example, with the 4-element layout L = 1 reads one line and keeps the very
                ' first line of the file.
                For i = 1 To 2 * LocationOnXSection - 1 Step 1 ' Reading the file
                    Txtline = MyFile.ReadLine()
                Next i

            ElseIf NWebElts = 8 And NBFElts = 8 Then

                If LocationOnXSection <= 3 Then
                    For i = 1 To 2 * LocationOnXSection - 1 Step 1 ' Reading the file
                        Txtline = MyFile.ReadLine()
                    Next i

                ElseIf LocationOnXSection <= 15 Then

                    For i = 1 To 5 Step 1
                        Txtline = MyFile.ReadLine()
                    Next i

                    For i = 1 To 4 * (LocationOnXSection - 3) Step 1
                        Txtline = MyFile.ReadLine()
                    Next i

                Else
                    For i = 1 To 53 Step 1
                        Txtline = MyFile.ReadLine()
                    Next i

                    For i = 1 To 2 * (LocationOnXSection - 15) Step 1
                        Txtline = MyFile.ReadLine()
                    Next i
                End If

            End If

            Do While Not String.IsNullOrWhiteSpace(Txtline)
                points = Txtline.Split(DelimiterChar, StringSplitOptions.RemoveEmptyEntries)
                If DataGridView1(1, Convert.ToInt32(points(0)) - 1).Value = 1 Then
                    Try
                        Chart3.Series.Add("Girder " & Convert.ToString(points(0)))
                        Chart3.Series("Girder " & Convert.ToString(points(0))).ChartType = DataVisualization.Charting.SeriesChartType.Point

                    Catch ex As Exception

                    End Try
                End If
                If DataGridView1(1, Convert.ToInt32(points(0)) - 1).Value = 1 Then
                    ' Each record adds one point, so a girder and position that appear twice in
                    ' the file give two points on top of each other.
                    Chart3.Series("Girder " & Convert.ToString(points(0))).Points.AddXY(Convert.ToDouble(points(1)) / (Lengths(points(0) - 1) * 12), Convert.ToDouble(points((1 + NumericUpDown3.Value))))
                End If
                If NWebElts = 4 And NBFElts = 4 Then
                    For i = 1 To 33 Step 1
                        Txtline = MyFile.ReadLine()
                    Next i
                ElseIf NWebElts = 8 And NBFElts = 8 Then
                    ' The same stride of 33 or 57 applies to every stress file, so all four charts
                    ' sample the same positions for a given location.
                    For i = 1 To 57 Step 1
                        Txtline = MyFile.ReadLine()
                    Next i
                End If

                If CDbl(points(1)) > MaximumCoordinate Then
                    MaximumCoordinate = CDbl(points(1))
                End If
                If CDbl(points(1)) < MinimumCoordinate Then
                    MinimumCoordinate = CDbl(points(1))
                End If
                If CDbl(points((1 + NumericUpDown3.Value))) > MaximumValue Then
                    MaximumValue = CDbl(points((1 + NumericUpDown3.Value)))
                End If
                If CDbl(points((1 + NumericUpDown3.Value))) < MinimumValue Then
                    MinimumValue = CDbl(points((1 + NumericUpDown3.Value)))
                End If

            Loop

            MyFile.Close()
            End Using


            'CHART

            If MaximumValue < 0.01F And MinimumValue > -0.01F Then ' In case the stress is equal to zero
                MaximumValue = 1
                MinimumValue = -1
            End If

            Chart3.ChartAreas(0).AxisX.LabelStyle.Format = "{0.0}"
            Chart3.ChartAreas(0).AxisY.LabelStyle.Format = "{0.0}"
            Chart3.ChartAreas(0).AxisX.Minimum = 0
            Chart3.ChartAreas(0).AxisX.Maximum = 1
            Chart3.ChartAreas(0).AxisY.Maximum = MaximumValue
            Chart3.ChartAreas(0).AxisY.Minimum = MinimumValue
            Chart3.ChartAreas(0).AxisX.Title = "Normalized length"
            Chart3.ChartAreas(0).AxisY.Title = "Sxy stress (ksi)"

            Try
                Chart3.ChartAreas(0).AxisY.Crossing = 0
                Chart3.ChartAreas(0).AxisX.IsMarksNextToAxis = False
            Catch ex As Exception

            End Try

            Try
                Chart3.ChartAreas(0).AxisX.Interval = 0.25
                Chart3.ChartAreas(0).AxisY.Interval = (MaximumValue - MinimumValue) / 4
            Catch ex As Exception

            End Try

            Try
                Chart3.Series("Girder 1").Color = Drawing.Color.DarkBlue
            Catch ex As Exception

            End Try
            Try
                Chart3.Series("Girder 2").Color = Drawing.Color.DarkRed
            Catch ex As Exception

            End Try
            Try
                Chart3.Series("Girder 3").Color = Drawing.Color.DarkGreen
            Catch ex As Exception

            End Try
            Try
                Chart3.Series("Girder 4").Color = Drawing.Color.DarkViolet
            Catch ex As Exception

            End Try
            Try
                Chart3.Series("Girder 5").Color = Drawing.Color.DeepSkyBlue
            Catch ex As Exception

            End Try
            Try
                Chart3.Series("Girder 6").Color = Drawing.Color.DarkOrange
            Catch ex As Exception

            End Try
            Try
                Chart3.Series("Girder 7").Color = Drawing.Color.Chartreuse
            Catch ex As Exception

            End Try
            Try
                Chart3.Series("Girder 8").Color = Drawing.Color.Orchid
            Catch ex As Exception

            End Try

            For i = 1 To 15 Step 1
                Try
                    Chart3.Series("Girder " & Convert.ToString(i)).ToolTip = "#VALX{},#VALY{}"
                Catch ex As Exception

                End Try
            Next i

            For i = 1 To Ngirders Step 1
                Try
                    Chart3.Series("Girder " & Convert.ToString(i)).BorderWidth = 3
                Catch ex As Exception

                End Try
            Next i

        ElseIf DisplaySyz = 1 Then

            ' Mirrors the other branches, but uses Chart4 and the SIGYZ file.
            For i = 1 To Ngirders Step 1 ' Remove the series if the series exists (case where another stress was previously displayed)
                Try
                    Chart4.Series.Remove(Chart4.Series("Girder " & Convert.ToString(i)))
                Catch ex As Exception

                End Try
            Next i

            Dim MyFile As System.IO.StreamReader
            Dim Txtline As String
            Dim points() As String
            Dim DelimiterChar() As String = {" "}

            Dim MaximumValue As Double
            Dim MaximumCoordinate As Double
            Dim MinimumValue As Double
            Dim MinimumCoordinate As Double

            MaximumValue = Nothing
            MaximumCoordinate = Nothing
            MinimumValue = Nothing
            MinimumCoordinate = Nothing

            ' The name takes the step number as typed; for example, step 4 opens
            ' CHARTS-SIGYZ-STRESSES-4.txt in Directory.
            MyFile = New System.IO.StreamReader(Directory & "\" & "CHARTS-SIGYZ-STRESSES-" & Convert.ToString(SteptoDisplay) & ".txt")
            Using MyFile
            Txtline = ""

            If NWebElts = 4 And NBFElts = 4 Then

                For i = 1 To 2 * LocationOnXSection - 1 Step 1 ' Reading the file
                    Txtline = MyFile.ReadLine()
                Next i

            ElseIf NWebElts = 8 And NBFElts = 8 Then

                If LocationOnXSection <= 3 Then
                    For i = 1 To 2 * LocationOnXSection - 1 Step 1 ' Reading the file
                        Txtline = MyFile.ReadLine()
                    Next i

                ElseIf LocationOnXSection <= 15 Then

                    For i = 1 To 5 Step 1
                        Txtline = MyFile.ReadLine()
                    Next i

                    For i = 1 To 4 * (LocationOnXSection - 3) Step 1
                        Txtline = MyFile.ReadLine()
                    Next i

                Else
                    For i = 1 To 53 Step 1
                        Txtline = MyFile.ReadLine()
                    Next i

                    For i = 1 To 2 * (LocationOnXSection - 15) Step 1
                        Txtline = MyFile.ReadLine()
                    Next i
                End If

            End If

            Do While Not String.IsNullOrWhiteSpace(Txtline)
                points = Txtline.Split(DelimiterChar, StringSplitOptions.RemoveEmptyEntries)
                If DataGridView1(1, Convert.ToInt32(points(0)) - 1).Value = 1 Then
                    Try
                        Chart4.Series.Add("Girder " & Convert.ToString(points(0)))
                        Chart4.Series("Girder " & Convert.ToString(points(0))).ChartType = DataVisualization.Charting.SeriesChartType.Point

                    Catch ex As Exception

                    End Try
                End If
                If DataGridView1(1, Convert.ToInt32(points(0)) - 1).Value = 1 Then
                    ' The normalized position is not clamped, so a position beyond 12 times the
                    ' length maps past 1 and falls outside the fixed X axis.
                    Chart4.Series("Girder " & Convert.ToString(points(0))).Points.AddXY(Convert.ToDouble(points(1)) / (Lengths(points(0) - 1) * 12), Convert.ToDouble(points((1 + NumericUpDown3.Value))))
                End If
                If NWebElts = 4 And NBFElts = 4 Then
                    For i = 1 To 33 Step 1
                        Txtline = MyFile.ReadLine()
                    Next i
                ElseIf NWebElts = 8 And NBFElts = 8 Then
                    For i = 1 To 57 Step 1
                        Txtline = MyFile.ReadLine()
                    Next i
                End If

                If CDbl(points(1)) > MaximumCoordinate Then
                    MaximumCoordinate = CDbl(points(1))
                End If
                If CDbl(points(1)) < MinimumCoordinate Then
                    MinimumCoordinate = CDbl(points(1))
                End If
                If CDbl(points((1 + NumericUpDown3.Value))) > MaximumValue Then
                    MaximumValue = CDbl(points((1 + NumericUpDown3.Value)))
                End If
                If CDbl(points((1 + NumericUpDown3.Value))) < MinimumValue Then
                    MinimumValue = CDbl(points((1 + NumericUpDown3.Value)))
                End If

            Loop

            MyFile.Close()
            End Using


            'CHART

            If MaximumValue < 0.01F And MinimumValue > -0.01F Then ' In case the stress is equal to zero
                MaximumValue = 1
                MinimumValue = -1
            End If

            Chart4.ChartAreas(0).AxisX.LabelStyle.Format = "{0.0}"
            Chart4.ChartAreas(0).AxisY.LabelStyle.Format = "{0.0}"
            Chart4.ChartAreas(0).AxisX.Minimum = 0
            Chart4.ChartAreas(0).AxisX.Maximum = 1
            Chart4.ChartAreas(0).AxisY.Maximum = MaximumValue
            Chart4.ChartAreas(0).AxisY.Minimum = MinimumValue
            Chart4.ChartAreas(0).AxisX.Title = "Normalized length"
            Chart4.ChartAreas(0).AxisY.Title = "Syz stress (ksi)"

            Try
                Chart4.ChartAreas(0).AxisY.Crossing = 0
                Chart4.ChartAreas(0).AxisX.IsMarksNextToAxis = False
            Catch ex As Exception

            End Try

            Try
                Chart4.ChartAreas(0).AxisX.Interval = 0.25
                ' The interval follows the extremes after the zero fallback, so it is never zero.
                Chart4.ChartAreas(0).AxisY.Interval = (MaximumValue - MinimumValue) / 4
            Catch ex As Exception

            End Try

            Try
                Chart4.Series("Girder 1").Color = Drawing.Color.DarkBlue
            Catch ex As Exception

            End Try
            Try
                Chart4.Series("Girder 2").Color = Drawing.Color.DarkRed
            Catch ex As Exception

            End Try
            Try
                Chart4.Series("Girder 3").Color = Drawing.Color.DarkGreen
            Catch ex As Exception

            End Try
            Try
                Chart4.Series("Girder 4").Color = Drawing.Color.DarkViolet
            Catch ex As Exception

            End Try
            Try
                Chart4.Series("Girder 5").Color = Drawing.Color.DeepSkyBlue
            Catch ex As Exception

            End Try
            Try
                Chart4.Series("Girder 6").Color = Drawing.Color.DarkOrange
            Catch ex As Exception

            End Try
            Try
                Chart4.Series("Girder 7").Color = Drawing.Color.Chartreuse
            Catch ex As Exception

            End Try
            Try
                Chart4.Series("Girder 8").Color = Drawing.Color.Orchid
            Catch ex As Exception

            End Try

            For i = 1 To 15 Step 1
                Try
                    Chart4.Series("Girder " & Convert.ToString(i)).ToolTip = "#VALX{},#VALY{}"
                Catch ex As Exception

                End Try
            Next i

            For i = 1 To Ngirders Step 1
                Try
                    Chart4.Series("Girder " & Convert.ToString(i)).BorderWidth = 3
                Catch ex As Exception

                End Try
            Next i

        End If

        ' Shows only the chart whose flag is set. If no flag is 1, nothing was drawn and the
        ' visibility stays as it was.
        If DisplayVM = 1 Then
            Chart1.Show()
            Chart2.Hide()
            Chart3.Hide()
            Chart4.Hide()
        ElseIf DisplaySyy = 1 Then
            Chart2.Show()
            Chart1.Hide()
            Chart3.Hide()
            Chart4.Hide()
        ElseIf DisplaySxy = 1 Then
            Chart3.Show()
            Chart1.Hide()
            Chart2.Hide()
            Chart4.Hide()
        ElseIf DisplaySyz = 1 Then
            Chart4.Show()
            Chart1.Hide()
            Chart2.Hide()
            Chart3.Hide()
        End If

    End Sub

    ''' <summary>
    ''' Exports the shown chart by screen capture: it moves the form so the chart's top-left corner
    ''' sits at screen point (0,0), copies that area and saves it as a JPEG.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        ' EXPORTATION OF THE CHART

        Try

            ' borderWidth is the side border and borderHeight the title bar and top border, as
            ' drawn on screen: 8 and 31 with a usual frame, 0 and 0 with no window manager.
            Dim borderWidth As Integer = PointToScreen(Point.Empty).X - Left
            Dim borderHeight As Integer = PointToScreen(Point.Empty).Y - Top

            If DisplayVM = 1 Then
                ' For example, with borderWidth 8, borderHeight 31 and the chart at (12, 40), the
                ' form moves to (-20, -71), which puts the chart's corner at screen (0,0). The
                ' offset uses Chart1 for von Mises and Chart2's location for every other stress
                ' kind.
                Me.SetBounds(0 - borderWidth - Chart1.Location.X, 0 - borderHeight - Chart1.Location.Y, Me.Width, Me.Height)
            Else
                Me.SetBounds(0 - borderWidth - Chart2.Location.X, 0 - borderHeight - Chart2.Location.Y, Me.Width, Me.Height)
            End If

            Dim bounds As Rectangle

            ' Only the chosen chart's size is used. If no flag is set, bounds stays empty and the
            ' Bitmap constructor throws, which the Catch reports.
            If DisplayVM = 1 Then
                bounds = Chart1.Bounds
            ElseIf DisplaySyy = 1 Then
                bounds = Chart2.Bounds
            ElseIf DisplaySxy = 1 Then
                bounds = Chart3.Bounds
            ElseIf DisplaySyz = 1 Then
                bounds = Chart4.Bounds
            End If

            Dim DrawingArea As New Bitmap(bounds.Width, bounds.Height, Imaging.PixelFormat.Format24bppRgb)
            Dim DrawingGraphics As Graphics = Graphics.FromImage(DrawingArea)
            ' Copies from the screen origin, where the chart now lies. This capture is disposed
            ' and repeated below, and only the second bitmap is saved.
            DrawingGraphics.CopyFromScreen(0, 0, 0, 0, bounds.Size, CopyPixelOperation.SourceCopy)
            DrawingGraphics.Dispose()
            DrawingArea.Dispose()

            DrawingArea = New Bitmap(bounds.Width, bounds.Height, Imaging.PixelFormat.Format24bppRgb)
            DrawingGraphics = Graphics.FromImage(DrawingArea)
            DrawingGraphics.CopyFromScreen(0, 0, 0, 0, bounds.Size, CopyPixelOperation.SourceCopy)

            If DisplayVM = 1 Then
                ' The image is saved next to the data files and named by stress kind, step and
                ' location, for example Chart-Syy-Step2-Loc9.jpeg.
                DrawingArea.Save(Directory & "\Chart-VMStress-Step" & Convert.ToString(SteptoDisplay) & "-Loc" & Convert.ToString(LocationOnXSection) & ".jpeg", Imaging.ImageFormat.Jpeg)
            ElseIf DisplaySyy = 1 Then
                DrawingArea.Save(Directory & "\Chart-Syy-Step" & Convert.ToString(SteptoDisplay) & "-Loc" & Convert.ToString(LocationOnXSection) & ".jpeg", Imaging.ImageFormat.Jpeg)
            ElseIf DisplaySxy = 1 Then
                DrawingArea.Save(Directory & "\Chart-Sxy-Step" & Convert.ToString(SteptoDisplay) & "-Loc" & Convert.ToString(LocationOnXSection) & ".jpeg", Imaging.ImageFormat.Jpeg)
            ElseIf DisplaySyz = 1 Then
                DrawingArea.Save(Directory & "\Chart-Syz-Step" & Convert.ToString(SteptoDisplay) & "-Loc" & Convert.ToString(LocationOnXSection) & ".jpeg", Imaging.ImageFormat.Jpeg)
            End If
            DrawingGraphics.Dispose()
            DrawingArea.Dispose()

            ' Centres the form on its screen; BoundsSpecified.Location means only the position
            ' changes.
            Me.SetBounds(CInt(Screen.GetBounds(Me).Width / 2 - Me.Width / 2), CInt(Screen.GetBounds(Me).Height / 2 - Me.Height / 2), Me.Width, Me.Height, BoundsSpecified.Location)

        Catch ex As Exception
            ' The form is re-centred on any failure before the message appears, so it is not left
            ' partly off-screen.
            Me.SetBounds(CInt(Screen.GetBounds(Me).Width / 2 - Me.Width / 2), CInt(Screen.GetBounds(Me).Height / 2 - Me.Height / 2), Me.Width, Me.Height, BoundsSpecified.Location)
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged
        ' The Decimal value is converted to Integer here. Nothing is redrawn until Button1 is
        ' clicked again.
        SteptoDisplay = NumericUpDown1.Value
    End Sub

    Private Sub NumericUpDown2_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown2.ValueChanged
        ' Takes effect on the next Button1 or Button2 click.
        LocationOnXSection = NumericUpDown2.Value
    End Sub

    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged
        ' Keeps the flags exclusive: checking this button unchecks the other three, whose own
        ' handlers then clear their flags, and the flags are also set directly here. Unchecking
        ' clears only this button's flag.
        If RadioButton1.Checked Then
            RadioButton2.Checked = False
            RadioButton3.Checked = False
            RadioButton4.Checked = False
            DisplayVM = 1
            DisplaySyy = 0
            DisplaySxy = 0
            DisplaySyz = 0
        Else
            DisplayVM = 0
        End If
    End Sub

    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged
        ' Selects Syy; as with the other buttons, the chart changes only on the next Button1
        ' click.
        If RadioButton2.Checked Then
            RadioButton1.Checked = False
            RadioButton3.Checked = False
            RadioButton4.Checked = False
            DisplaySyy = 1
            DisplayVM = 0
            DisplaySxy = 0
            DisplaySyz = 0
        Else
            DisplaySyy = 0
        End If
    End Sub

    Private Sub RadioButton3_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton3.CheckedChanged
        ' Selects Sxy the same way.
        If RadioButton3.Checked Then
            RadioButton1.Checked = False
            RadioButton2.Checked = False
            RadioButton4.Checked = False
            DisplaySxy = 1
            DisplayVM = 0
            DisplaySyy = 0
            DisplaySyz = 0
        Else
            DisplaySxy = 0
        End If
    End Sub

    Private Sub RadioButton4_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton4.CheckedChanged
        ' Selects Syz the same way.
        If RadioButton4.Checked Then
            RadioButton1.Checked = False
            RadioButton2.Checked = False
            RadioButton3.Checked = False
            DisplaySyz = 1
            DisplayVM = 0
            DisplaySyy = 0
            DisplaySxy = 0
        Else
            DisplaySyz = 0
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' My.Forms gives the default instance of the help form, so repeated clicks show that same
        ' instance.
        My.Forms.ChartsStresses_Help.Show()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Shows a message only; it explains the value chosen in NumericUpDown3 and changes no
        ' state.
        MessageBox.Show("The stress distribution may be displayed at the bottom integration layer ('1') or the top integration layer ('2'). Additionally, the envelope of both absolute values may also be displayed ('3').", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Class
