''' <summary>
''' Plots load ratio against displacement for one tracked degree of freedom, read from the result
''' file of the step chosen in NumericUpDown1.
''' </summary>
Public Class Track_DOF

    'Variables for chart contents
    Dim SteptoDisplay As Integer
    Dim DOF_tracked As Integer

    'Variable for chart point counts
    Dim point As Integer

    Private Sub Track_DOF_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        SteptoDisplay = NumericUpDown1.Value
        point = 0

        'Refresh the chart
        Chart1.Hide()
        Chart1.Series("Series1").Points.Clear()
        ' Removing the designer series leaves only the runtime "DOF n" series, so the legend shows
        ' the DOF number.
        Chart1.Series.Remove(Chart1.Series("Series1"))

        'Read in data
        Button1_Click(New Object, New EventArgs)

    End Sub

    'Draw chart
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' Any failure, such as a missing file, a line with fewer than eight fields or an
        ' unparsable number, lands in the empty catch below. The chart then stays hidden, because
        ' it is only shown at the end.
        ' A new read replaces the points of the last one, so another step is not drawn on top of it.
        Chart1.Hide()
        Try
            Chart1.Series("DOF " & DOF_tracked).Points.Clear()
        Catch ex As Exception
        End Try
        Try 'Variables for plot setting
            Dim lower As Double = 0
            Dim upper As Double = 0
            Dim heaviest As Double = 0
            Dim largest As Double = 0

            'Variables for file data input
            Dim file As System.IO.StreamReader
            ' Step 3, for example, reads NL-DOF-TRACKED-STEP3.txt in Variables.Directory.
            Dim line As String
            Dim parts() As String
            Dim delim() As String

            'Layer 1 - Read all lines of the step analysis summary file

            'Open text file
            file = New System.IO.StreamReader(Variables.Directory & "\NL-DOF-TRACKED-STEP" & Convert.ToString(SteptoDisplay) & ".txt")
            Try

            'Set the temporary string as a blank string variable to assure a previous line was not left over
            line = ""

            'Create an array which represents the division of the data in every line
            ReDim delim(0)
            ' Fields are split on spaces, and runs of spaces collapse. Indexes 1 to 7 are girder
            ' line, location in inches, section location, direction, DOF number, load ratio and
            ' displacement.
            delim(0) = " "

            'Set the temporary string as the first line of data
            line = file.ReadLine

            'Section for graphing
            ' - Determine DOF tracked
            ' - Refresh series data

            'Loop to read the rest of the data
            Do Until String.IsNullOrWhiteSpace(line) = True

                'Parse out the components of the lines
                parts = line.Split(delim, StringSplitOptions.RemoveEmptyEntries)

                'Determine which DOF is tracked
                'In order to prevent overwriting when different DOFs are tracked, this determines which DOF is tracked so it can be labeled accordingly
                If DOF_tracked = 0 Then
                    ' Only the first parsed line sets this. It is never reset, so later reads keep
                    ' the first DOF's series name.
                    DOF_tracked = Convert.ToInt32(parts(5))
                End If

                'Create a new series for the DOF and set its properties
                Try
                    ' Adding an existing series name throws. The empty catch lets every line after
                    ' the first reuse the series.
                    Chart1.Series.Add("DOF " & DOF_tracked)
                    Chart1.Series("DOF " & DOF_tracked).ChartType = DataVisualization.Charting.SeriesChartType.Line
                Catch ex As Exception
                End Try

                'Refresh the series
                'Every new step will have a point count of 0.1 so this is used as a starting point
                If parts(6) = "0.1000" Then
                    ' The exact text "0.1000" marks the first load increment. An origin point goes
                    ' in at index 0, so point becomes 1 to keep marker indexes aligned with the
                    ' points added below.
                    point = 0
                    Chart1.Series("DOF " & DOF_tracked).Points.AddXY(0, 0)
                    Chart1.Series("DOF " & DOF_tracked).Points(point).MarkerStyle = DataVisualization.Charting.MarkerStyle.Diamond
                    Chart1.Series("DOF " & DOF_tracked).Points(point).MarkerSize = 14
                    point = 1

                    'Update the display labels to indicate what node is being tracked
                    Label1.Text = "Girder line: " & Convert.ToString(parts(1))
                    ' Inches to feet: 240 becomes 20 ft.
                    Label2.Text = "Location along the girder: " & Convert.ToString(Convert.ToDouble(parts(2)) / 12) & " ft"
                    Label3.Text = "Cross-sectional location: " & Convert.ToString(parts(3))
                    Label4.Text = "Degree of freedom direction: " & Convert.ToString(parts(4))

                End If

                'Add a point with the data from the line
                Chart1.Series("DOF " & DOF_tracked).Points.AddXY(Convert.ToDouble(parts(7)), Convert.ToDouble(parts(6)))
                Chart1.Series("DOF " & DOF_tracked).Points(point).MarkerStyle = DataVisualization.Charting.MarkerStyle.Diamond
                Chart1.Series("DOF " & DOF_tracked).Points(point).MarkerSize = 14

                'Increment the point
                point = point + 1

                'Adjust the limit variables corresponding to the largest displacement value
                If CDbl(parts(7)) > largest Then
                    ' lower and largest start at 0, so the x-axis range always includes zero.
                    largest = parts(7)
                End If
                If CDbl(parts(7)) < lower Then
                    lower = parts(7)
                End If

                'Adjust the limit variables corresponding to the heaviest load value applied
                If CDbl(parts(6)) > heaviest Then
                    heaviest = parts(6)
                End If
                ' upper holds the y-axis minimum and starts at 0, so it only moves for negative
                ' load ratios.
                If CDbl(parts(6)) < upper Then
                    upper = parts(6)
                End If

                'Reset the temporary string to the next line of data
                line = file.ReadLine

            Loop 'Repeat the loop and go to the next line of data

            Finally
                'Close the file
                file.Close()
            End Try

            'Sets a lower limit to the y-axis so that there is always a minimum height to the axis
            If heaviest < 0.0001! And upper > -0.0001! Then
                ' All load ratios are near zero here. A forced range of -0.01 to 0.01 keeps the
                ' y-axis from collapsing to zero height.
                heaviest = 0.01!
                upper = -0.01!
            End If

            'Format axis labels
            Chart1.ChartAreas(0).AxisX.LabelStyle.Format = "{0.00}"
            Chart1.ChartAreas(0).AxisY.LabelStyle.Format = "{0.00}"

            'Determine plot parameters
            Chart1.ChartAreas(0).AxisX.Minimum = lower
            Chart1.ChartAreas(0).AxisX.Maximum = largest
            Chart1.ChartAreas(0).AxisY.Maximum = heaviest
            Chart1.ChartAreas(0).AxisY.Minimum = upper
            Chart1.ChartAreas(0).AxisX.Title = "Displacement (in)"
            Chart1.ChartAreas(0).AxisY.Title = "Load ratio"

            'Certain parameters that can become buggy due to the interaction at later steps are in try blocks.

            'Determine x-axis minimum (location where y-axis intersects with the x-axis)
            Try
                ' Places the y-axis at x = 0 rather than at the axis minimum.
                Chart1.ChartAreas(0).AxisY.Crossing = 0
                Chart1.ChartAreas(0).AxisX.IsMarksNextToAxis = False
            Catch exp As Exception
            End Try

            Try
                'Determine intervals for both axes
                Chart1.ChartAreas(0).AxisX.Interval = (largest - lower) / 4
                Chart1.ChartAreas(0).AxisY.Interval = (heaviest - upper) / 4
            Catch exp As Exception
            End Try

            'Category of labels and values
            Try
                Chart1.Series("DOF " & DOF_tracked).Color = Color.Blue
            Catch exp As Exception
            End Try

            Try
                Chart1.Series("DOF " & DOF_tracked).ToolTip = "#VALX{},#VALY{}"
            Catch exp As Exception
            End Try

            'Display the chart
            Try
                Chart1.Series("DOF " & DOF_tracked).BorderWidth = 3
                Chart1.Show()
            Catch exp As Exception
            End Try

        Catch sav As Exception
        End Try

    End Sub

    'Create a bitmap of the Chart
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Try
            'Variables for window bounds
            Dim borderWidth As Integer
            Dim titleHeight As Integer

            'Calculate the border width
            borderWidth = PointToScreen(Drawing.Point.Empty).X - Left
            titleHeight = PointToScreen(Drawing.Point.Empty).Y - Top

            'Set the bounds of the window
            Me.SetBounds(0 - borderWidth - Me.Chart1.Location.X, 0 - titleHeight - Me.Chart1.Location.Y, Me.Width, Me.Height)

            'Variables for image page size
            Dim bm As Bitmap
            Dim pagesize As Rectangle = Chart1.Bounds

            'Create the bitmap image
            bm = New Bitmap(pagesize.Width, pagesize.Height, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
            Dim pic As Graphics = Graphics.FromImage(bm)
            ' The window was moved so the chart's top-left sits at screen 0,0. Copying that area
            ' captures only the chart, including anything drawn over it.
            pic.CopyFromScreen(0, 0, 0, 0, pagesize.Size, CopyPixelOperation.SourceCopy)
            pic.Dispose()
            bm.Dispose()

            'page two
            bm = New Bitmap(pagesize.Width, pagesize.Height, System.Drawing.Imaging.PixelFormat.Format24bppRgb)

            pic = Graphics.FromImage(bm)
            pic.CopyFromScreen(0, 0, 0, 0, pagesize.Size, CopyPixelOperation.SourceCopy)

            'save image
            bm.Save(Variables.Directory & "\Chart-NL-DOF" & Convert.ToString(DOF_tracked) & "-Step" & Convert.ToString(SteptoDisplay) & ".jpeg", Imaging.ImageFormat.Jpeg) 'writes the image to a file
            pic.Dispose()
            bm.Dispose()

            'Reset the window
            Me.SetBounds((Screen.GetBounds(Me).Width / 2) - (Me.Width / 2), (Screen.GetBounds(Me).Height / 2) - (Me.Height / 2), Me.Width, Me.Height, Windows.Forms.BoundsSpecified.Location)

        Catch exp As Exception
            Me.SetBounds((Screen.GetBounds(Me).Width / 2) - (Me.Width / 2), (Screen.GetBounds(Me).Height / 2) - (Me.Height / 2), Me.Width, Me.Height, Windows.Forms.BoundsSpecified.Location)
            MessageBox.Show(exp.Message)
        End Try

    End Sub

    'Update values on which chart shows
    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged

        ' The Refresh button is hidden, so the chart is read again here for the new step; the
        ' export file name uses it too.
        SteptoDisplay = NumericUpDown1.Value 'update the displayed step automatically upon value change
        Button1_Click(sender, e)

    End Sub

End Class
