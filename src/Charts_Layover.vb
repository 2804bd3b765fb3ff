' Plots girder layover against normalized length for one chosen step and exports the plotted chart
' as a JPEG image. On load the form fills a grid with one row per girder and a plot flag, sets the
' step range, then draws once by calling the redraw handler directly. The step and the analysis
' type live in two fields that the up-down controls update; the redraw reads both to choose which
' text files under Directory to parse and how to style the series. First-order data becomes line
' series named "Girder n", second-order data becomes point series named "Girder n (NL)", and the
' combined option draws both sets on the same chart. The export moves the form so the chart sits
' at the screen origin, captures the screen, saves the image and then re-centres the form.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>
''' Nanalyses, Npours, Ngirders, Lengths and Directory are used here but not declared in this class,
''' so their values come from elsewhere in the program.
''' </summary>
Public Class Charts_Layover

    ''' <summary>
    ''' Step number that is put into the data and image file names. Only NumericUpDown4_ValueChanged
    ''' writes it, and a new value takes effect only when the chart is redrawn.
    ''' </summary>
    Dim SteptoDisplay As Integer
    ''' <summary>
    ''' Holds the exact text of DomainUpDown1. Button1_Click acts only on "First-order",
    ''' "Second-order" or "Both first-order and second-order". Any other text clears the girder
    ''' series and draws nothing new.
    ''' </summary>
    Dim AnalysisType As String

    ''' <summary>
    ''' Prepares the controls, then draws the default chart with first-order data, step 1 and every
    ''' girder flagged.
    ''' </summary>
    Private Sub ChartsLayover_Load(sender As Object, e As System.EventArgs) _
Handles MyBase.Load

        ' Set here because DomainUpDown1_SelectedItemChanged only fires when the user picks an
        ' item, so the first draw needs a starting value.
        AnalysisType = "First-order"

        ' The chart stays hidden until Button1_Click gives at least one girder series a border
        ' width and calls Show, so an empty or failed load never shows a blank chart.
        Chart1.Hide()

        '------------------------------------------------------------------------
        'Define the maximum number of steps in the numeric box
        NumericUpDown4.Maximum = Nanalyses + Npours

        'Define the default step to display (step 1)
        NumericUpDown4.Value = 1

        'Check if there's any existing chart from previous runs
        Chart1.Series("Series1").Points.Clear()
        ' Removes the designer's default series so only girder series remain. These two calls sit
        ' outside any Try, so "Series1" must still exist when the form loads.
        Chart1.Series.Remove(Chart1.Series("Series1"))

        'Define specific properties of this chart (e.g. series visible by default)
        Try
            ' Column 0 holds the 1-based girder number and column 1 holds the plot flag.
            ' Button1_Click looks up row (girder number - 1) and plots a girder only when its flag
            ' equals 1. An exception here, such as a negative row count, is swallowed and leaves
            ' the grid partly filled.
            DataGridView1.RowCount = Ngirders

            ' With Ngirders = 0 this loop does not run and the grid stays empty.
            For i = 0 To Ngirders - 1
                DataGridView1.Item(0, i).Value = i + 1
                DataGridView1.Item(1, i).Value = 1
            Next
        Catch ex As Exception

        End Try

        ' Calls the click handler directly with throwaway arguments so the first chart appears
        ' without a button press. Both arguments are ignored by that handler.
        Button1_Click(New Object, New EventArgs)

    End Sub

    ''' <summary>
    ''' Rebuilds the chart from the step and analysis type held in the fields. It removes old girder
    ''' series, parses the matching file or files, adds one series per flagged girder, fits the axes
    ''' to the data and styles the series. The outer Try swallows any failure, such as a missing
    ''' file or a bad line; in that case the old series are already gone, and whatever was parsed
    ''' before the error stays on the chart.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, _
ByVal e As System.EventArgs) Handles Button1.Click

        Dim i, j As Integer
        Dim line As String
        Dim parts() As String
        Dim str_reader As StreamReader
        Dim separators() As String

        ' maximumy and minimumy track the y range that the axis limits are taken from.
        Dim maximumy, minimumy, sumy1, sumx1, maximumx As Double

        'Clear any existing series from previous runs
        Try
            ' Removal is done by name, and Chart1.Series(name) throws when the series is absent.
            ' The inner Try lets the loop go on past girders that were not plotted last time.
            For i = 1 To Ngirders

                Try
                    Chart1.Series.Remove(Chart1.Series("Girder " + Convert.ToString(i)))
                Catch ex As Exception
                End Try

            Next

            'Clear any existing series from previous runs
            For j = 1 To Ngirders

                Try
                    Chart1.Series.Remove(Chart1.Series("Girder " + Convert.ToString(j) + " (NL)"))
                Catch ex As Exception
                End Try

            Next

            'Calculate data
            sumx1 = 0
            sumy1 = 0

            ' Both limits start at 0, so the y axis always includes zero even when every layover
            ' has the same sign.
            minimumy = 0
            maximumy = 0

            maximumx = 0
            ' In this branch only the first-order file "CHARTS-LAYOVERS-<step>.txt" is read.
            If AnalysisType = "First-order" Then
                'Create the objects for finding files and opening them
                str_reader = New StreamReader(Directory + "\CHARTS-LAYOVERS-" + _
    Convert.ToString(SteptoDisplay) + ".txt")
                ' Each line holds whitespace-separated fields: girder number (1-based), position
                ' along the girder and layover. Reading stops at end of file or at the first blank
                ' or whitespace-only line, so anything after a blank line is ignored.
                Using str_reader

                line = ""

                'Read the next line
                line = str_reader.ReadLine()

                'Define the delimiter as spaces
                separators = New String(0) {" "}

                'Loop through every line until the end of the file
                Do While Not (String.IsNullOrWhiteSpace(line))
                    'Remove the extra spaces to prevent errors
                    parts = line.Split(separators, StringSplitOptions.RemoveEmptyEntries)

                    ' A girder number above the grid's row count, or below 1, makes the item
                    ' lookup throw. The outer Catch then ends the whole redraw.
                    If DataGridView1.Item(1, Convert.ToInt32(parts(0)) - 1).Value = 1 Then
                        Try
                            ' SeriesCollection.Add throws for a name that already exists. Only the
                            ' first line for a girder creates its series; later lines for that
                            ' girder land in the Catch.
                            Chart1.Series.Add("Girder " + Convert.ToString(parts(0)))
                            Chart1.Series("Girder " + Convert.ToString(parts(0))).ChartType = DataVisualization.Charting.SeriesChartType.Line
                        Catch ex As Exception

                        End Try
                    End If

                    ' X is the position divided by 12 times the girder's entry in Lengths, so it
                    ' runs from 0 to 1 along the girder. For example, a Lengths value of 100 and a
                    ' position of 600 give 600 / 1200 = 0.5.
                    If DataGridView1.Item(1, Convert.ToInt32(parts(0)) - 1).Value = 1 Then _
                        Chart1.Series("Girder " + Convert.ToString(parts(0))).Points.AddXY((Convert.ToDouble(parts(1)) / (Lengths(parts(0) - 1) * 12)), Convert.ToDouble(parts(2)))

                    'Read the next line
                    line = str_reader.ReadLine()

                    ' The comparison converts the string field to a number implicitly. Lines for
                    ' unflagged girders still widen the range, so the y axis fits every girder in
                    ' the file.
                    If parts(2) < minimumy Then minimumy = parts(2)
                    If parts(2) > maximumy Then maximumy = parts(2)

                Loop

                'Close the file
                str_reader.Close()
                End Using

                ' When every value lies within ±0.01 of zero, the axis falls back to −1 to 1. This
                ' keeps the y interval below from becoming zero or too small to label.
                If maximumy < 0.01F And minimumy > -0.01F Then
                    maximumy = 1
                    minimumy = -1
                End If

                ' Tick labels on both axes show two decimal places.
                Chart1.ChartAreas(0).AxisX.LabelStyle.Format = "{0.00}"
                Chart1.ChartAreas(0).AxisY.LabelStyle.Format = "{0.00}"

                Chart1.ChartAreas(0).AxisX.Minimum = 0

                ' The x axis is fixed to 0–1 to match the normalized position. A point beyond the
                ' girder's length would fall outside the plot area.
                Chart1.ChartAreas(0).AxisX.Maximum = 1
                Chart1.ChartAreas(0).AxisY.Maximum = maximumy
                Chart1.ChartAreas(0).AxisY.Minimum = minimumy
                Chart1.ChartAreas(0).AxisX.Title = "Normalized length"

                Chart1.ChartAreas(0).AxisY.Title = "Layover (in)"

                ' Crossing = 0 draws the x axis line at zero layover, and the tick marks stay at
                ' the plot edge, not on that line.
                Try
                    Chart1.ChartAreas(0).AxisY.Crossing = 0
                    Chart1.ChartAreas(0).AxisX.IsMarksNextToAxis = False
                Catch ex As Exception
                End Try

                Try
                    Chart1.ChartAreas(0).AxisX.Interval = 0.25
                    ' The y range is split into four equal steps. For example, a maximum of 2 and
                    ' a minimum of −0.5 give an interval of 0.625, and the 1/−1 fallback gives
                    ' 0.5.
                    Chart1.ChartAreas(0).AxisY.Interval = ((maximumy - minimumy) / 4)
                Catch ex As Exception

                End Try

                ' Girders 1 to 8 get fixed colours, one Try each so an absent series is skipped.
                ' Higher girder numbers keep the chart's default palette colours.
                Try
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
                ' Tooltips are set for girder names 1 to 15 whatever the value of Ngirders; names
                ' with no series just throw and are skipped.
                For i = 1 To 15
                    Try
                        Chart1.Series("Girder " + Convert.ToString(i)).ToolTip = "#VALX{},#VALY{}"
                    Catch ex As Exception

                    End Try
                Next

                ' Show sits inside the Try after BorderWidth, so it runs only if at least one
                ' girder series exists.
                For i = 1 To Ngirders

                    Try
                        Chart1.Series("Girder " + Convert.ToString(i)).BorderWidth = 3
                        Chart1.Show()
                    Catch ex As Exception
                    End Try

                Next

                ' The dash style is set explicitly so first-order series draw as solid lines.
                For i = 1 To Ngirders

                    Try
                        Chart1.Series("Girder " + Convert.ToString(i)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
                    Catch ex As Exception
                    End Try

                Next

            End If

            ' Reads "CHARTS-LAYOVERS-NL-<step>.txt" in the same three-field format. Its series get
            ' the " (NL)" suffix and the Point chart type, so they never share a name with
            ' first-order series.
            If AnalysisType = "Second-order" Then
                'Create the objects for finding files and opening them
                str_reader = New StreamReader(Directory + "\CHARTS-LAYOVERS-NL-" + _
    Convert.ToString(SteptoDisplay) + ".txt")
                Using str_reader

                line = ""

                'Read the next line
                line = str_reader.ReadLine()

                'Define the delimiter as spaces
                separators = New String(0) {" "}

                'Loop through every line until the end of the file
                Do While Not (String.IsNullOrWhiteSpace(line))
                    'Remove the extra spaces to prevent errors
                    parts = line.Split(separators, StringSplitOptions.RemoveEmptyEntries)

                    If DataGridView1.Item(1, Convert.ToInt32(parts(0)) - 1).Value = 1 Then
                        Try
                            Chart1.Series.Add("Girder " + Convert.ToString(parts(0)) + " (NL)")
                            ' A second-order girder uses the same colour as its first-order series
                            ' (girders 1–8), and the two differ only by name suffix and chart
                            ' type.
                            Chart1.Series("Girder " + Convert.ToString(parts(0)) + " (NL)").ChartType = DataVisualization.Charting.SeriesChartType.Point
                        Catch ex As Exception

                        End Try
                    End If

                    ' Same normalization as the first-order case: position / (Lengths(girder − 1)
                    ' × 12).
                    If DataGridView1.Item(1, Convert.ToInt32(parts(0)) - 1).Value = 1 Then _
                        Chart1.Series("Girder " + Convert.ToString(parts(0)) + " (NL)").Points.AddXY((Convert.ToDouble(parts(1)) / (Lengths(parts(0) - 1) * 12)), Convert.ToDouble(parts(2)))

                    'Read the next line
                    line = str_reader.ReadLine()

                    If parts(2) > maximumy Then maximumy = parts(2)
                    If parts(2) < minimumy Then minimumy = parts(2)

                Loop

                'Close the file
                str_reader.Close()
                End Using

                If maximumy < 0.01F And minimumy > -0.01F Then
                    maximumy = 1
                    minimumy = -1
                End If

                Chart1.ChartAreas(0).AxisX.LabelStyle.Format = "{0.00}"
                Chart1.ChartAreas(0).AxisY.LabelStyle.Format = "{0.00}"

                Chart1.ChartAreas(0).AxisX.Minimum = 0

                Chart1.ChartAreas(0).AxisX.Maximum = 1
                Chart1.ChartAreas(0).AxisY.Maximum = maximumy
                Chart1.ChartAreas(0).AxisY.Minimum = minimumy
                Chart1.ChartAreas(0).AxisX.Title = "Normalized length"

                Chart1.ChartAreas(0).AxisY.Title = "Layover (in)"

                Try
                    Chart1.ChartAreas(0).AxisY.Crossing = 0
                    Chart1.ChartAreas(0).AxisX.IsMarksNextToAxis = False
                Catch ex As Exception
                End Try

                Try
                    Chart1.ChartAreas(0).AxisX.Interval = 0.25
                    Chart1.ChartAreas(0).AxisY.Interval = ((maximumy - minimumy) / 4)
                Catch ex As Exception

                End Try

                Try
                    Chart1.Series("Girder 1 (NL)").Color = Drawing.Color.DarkBlue
                Catch ex As Exception

                End Try
                Try
                    Chart1.Series("Girder 2 (NL)").Color = Drawing.Color.DarkRed
                Catch ex As Exception
                End Try
                Try
                    Chart1.Series("Girder 3 (NL)").Color = Drawing.Color.DarkGreen

                Catch ex As Exception
                End Try
                Try
                    Chart1.Series("Girder 4 (NL)").Color = Drawing.Color.DarkViolet

                Catch ex As Exception
                End Try
                Try
                    Chart1.Series("Girder 5 (NL)").Color = Drawing.Color.DeepSkyBlue

                Catch ex As Exception

                End Try
                Try
                    Chart1.Series("Girder 6 (NL)").Color = Drawing.Color.DarkOrange

                Catch ex As Exception

                End Try
                Try
                    Chart1.Series("Girder 7 (NL)").Color = Drawing.Color.Chartreuse

                Catch ex As Exception

                End Try
                Try
                    Chart1.Series("Girder 8 (NL)").Color = Drawing.Color.Orchid

                Catch ex As Exception

                End Try

                For i = 1 To 15
                    Try
                        Chart1.Series("Girder " + Convert.ToString(i) + " (NL)").ToolTip = "#VALX{},#VALY{}"
                    Catch ex As Exception

                    End Try
                Next

                For i = 1 To Ngirders

                    Try
                        Chart1.Series("Girder " + Convert.ToString(i) + " (NL)").BorderWidth = 3
                        Chart1.Show()

                    Catch ex As Exception
                    End Try

                Next

            End If

            ' Draws the first-order file as line series first, then adds the second-order file as
            ' point series on the same chart and axes. Neither set removes the other.
            If AnalysisType = "Both first-order and second-order" Then
                'Create the objects for finding files and opening them
                str_reader = New StreamReader(Directory + "\CHARTS-LAYOVERS-" + _
    Convert.ToString(SteptoDisplay) + ".txt")
                Using str_reader

                line = ""

                'Read the next line
                line = str_reader.ReadLine()

                'Define the delimiter as spaces
                separators = New String(0) {" "}

                'Loop through every line until the end of the file
                Do While Not (String.IsNullOrWhiteSpace(line))
                    'Remove the extra spaces to prevent errors
                    parts = line.Split(separators, StringSplitOptions.RemoveEmptyEntries)

                    If DataGridView1.Item(1, Convert.ToInt32(parts(0)) - 1).Value = 1 Then
                        Try
                            Chart1.Series.Add("Girder " + Convert.ToString(parts(0)))
                            Chart1.Series("Girder " + Convert.ToString(parts(0))).ChartType = DataVisualization.Charting.SeriesChartType.Line
                        Catch ex As Exception

                        End Try
                    End If

                    If DataGridView1.Item(1, Convert.ToInt32(parts(0)) - 1).Value = 1 Then _
                        Chart1.Series("Girder " + Convert.ToString(parts(0))).Points.AddXY((Convert.ToDouble(parts(1)) / (Lengths(parts(0) - 1) * 12)), Convert.ToDouble(parts(2)))

                    'Read the next line
                    line = str_reader.ReadLine()

                    If parts(2) > maximumy Then maximumy = parts(2)
                    If parts(2) < minimumy Then minimumy = parts(2)

                Loop

                'Close the file
                str_reader.Close()
                End Using

                If maximumy < 0.01F And minimumy > -0.01F Then
                    maximumy = 1
                    minimumy = -1
                End If

                Chart1.ChartAreas(0).AxisX.LabelStyle.Format = "{0.00}"
                Chart1.ChartAreas(0).AxisY.LabelStyle.Format = "{0.00}"

                Chart1.ChartAreas(0).AxisX.Minimum = 0

                Chart1.ChartAreas(0).AxisX.Maximum = 1
                Chart1.ChartAreas(0).AxisY.Maximum = maximumy
                Chart1.ChartAreas(0).AxisY.Minimum = minimumy
                Chart1.ChartAreas(0).AxisX.Title = "Normalized length"

                Chart1.ChartAreas(0).AxisY.Title = "Layover (in)"

                Try
                    Chart1.ChartAreas(0).AxisY.Crossing = 0
                    Chart1.ChartAreas(0).AxisX.IsMarksNextToAxis = False
                Catch ex As Exception
                End Try

                Try
                    Chart1.ChartAreas(0).AxisX.Interval = 0.25
                    Chart1.ChartAreas(0).AxisY.Interval = ((maximumy - minimumy) / 4)
                Catch ex As Exception

                End Try

                Try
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
                For i = 1 To 15
                    Try
                        Chart1.Series("Girder " + Convert.ToString(i)).ToolTip = "#VALX{},#VALY{}"
                    Catch ex As Exception

                    End Try
                Next

                For i = 1 To Ngirders

                    Try
                        Chart1.Series("Girder " + Convert.ToString(i)).BorderWidth = 3
                        Chart1.Show()
                    Catch ex As Exception
                    End Try

                Next

                For i = 1 To Ngirders

                    Try
                        Chart1.Series("Girder " + Convert.ToString(i)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
                    Catch ex As Exception
                    End Try

                Next


                'Create the objects for finding files and opening them
                str_reader = New StreamReader(Directory + "\CHARTS-LAYOVERS-NL-" + _
    Convert.ToString(SteptoDisplay) + ".txt")
                ' maximumy and minimumy are not reset before this second file, so the final y axis
                ' covers the range of both files together.
                Using str_reader

                line = ""

                'Read the next line
                line = str_reader.ReadLine()

                'Define the delimiter as spaces
                separators = New String(0) {" "}

                'Loop through every line until the end of the file
                Do While Not (String.IsNullOrWhiteSpace(line))
                    'Remove the extra spaces to prevent errors
                    parts = line.Split(separators, StringSplitOptions.RemoveEmptyEntries)

                    If DataGridView1.Item(1, Convert.ToInt32(parts(0)) - 1).Value = 1 Then
                        Try
                            Chart1.Series.Add("Girder " + Convert.ToString(parts(0)) + " (NL)")
                            Chart1.Series("Girder " + Convert.ToString(parts(0)) + " (NL)").ChartType = DataVisualization.Charting.SeriesChartType.Point
                        Catch ex As Exception

                        End Try
                    End If

                    If DataGridView1.Item(1, Convert.ToInt32(parts(0)) - 1).Value = 1 Then _
                        Chart1.Series("Girder " + Convert.ToString(parts(0)) + " (NL)").Points.AddXY((Convert.ToDouble(parts(1)) / (Lengths(parts(0) - 1) * 12)), Convert.ToDouble(parts(2)))

                    'Read the next line
                    line = str_reader.ReadLine()

                    If parts(2) > maximumy Then maximumy = parts(2)
                    If parts(2) < minimumy Then minimumy = parts(2)

                Loop

                'Close the file
                str_reader.Close()
                End Using

                ' This check runs on the combined range, so the ±1 fallback applies only when both
                ' files stay within ±0.01.
                If maximumy < 0.01F And minimumy > -0.01F Then
                    maximumy = 1
                    minimumy = -1
                End If

                Chart1.ChartAreas(0).AxisX.LabelStyle.Format = "{0.00}"
                Chart1.ChartAreas(0).AxisY.LabelStyle.Format = "{0.00}"

                Chart1.ChartAreas(0).AxisX.Minimum = 0

                Chart1.ChartAreas(0).AxisX.Maximum = 1
                Chart1.ChartAreas(0).AxisY.Maximum = maximumy
                Chart1.ChartAreas(0).AxisY.Minimum = minimumy
                Chart1.ChartAreas(0).AxisX.Title = "Normalized length"

                Chart1.ChartAreas(0).AxisY.Title = "Layover (in)"

                Try
                    Chart1.ChartAreas(0).AxisY.Crossing = 0
                    Chart1.ChartAreas(0).AxisX.IsMarksNextToAxis = False
                Catch ex As Exception
                End Try

                Try
                    Chart1.ChartAreas(0).AxisX.Interval = 0.25
                    Chart1.ChartAreas(0).AxisY.Interval = ((maximumy - minimumy) / 4)
                Catch ex As Exception

                End Try

                Try
                    Chart1.Series("Girder 1 (NL)").Color = Drawing.Color.DarkBlue
                Catch ex As Exception

                End Try
                Try
                    Chart1.Series("Girder 2 (NL)").Color = Drawing.Color.DarkRed
                Catch ex As Exception
                End Try
                Try
                    Chart1.Series("Girder 3 (NL)").Color = Drawing.Color.DarkGreen

                Catch ex As Exception
                End Try
                Try
                    Chart1.Series("Girder 4 (NL)").Color = Drawing.Color.DarkViolet

                Catch ex As Exception
                End Try
                Try
                    Chart1.Series("Girder 5 (NL)").Color = Drawing.Color.DeepSkyBlue

                Catch ex As Exception

                End Try
                Try
                    Chart1.Series("Girder 6 (NL)").Color = Drawing.Color.DarkOrange

                Catch ex As Exception

                End Try
                Try
                    Chart1.Series("Girder 7 (NL)").Color = Drawing.Color.Chartreuse

                Catch ex As Exception

                End Try
                Try
                    Chart1.Series("Girder 8 (NL)").Color = Drawing.Color.Orchid

                Catch ex As Exception

                End Try

                For i = 1 To 15
                    Try
                        Chart1.Series("Girder " + Convert.ToString(i) + " (NL)").ToolTip = "#VALX{},#VALY{}"
                    Catch ex As Exception

                    End Try
                Next

                For i = 1 To Ngirders

                    Try
                        Chart1.Series("Girder " + Convert.ToString(i) + " (NL)").BorderWidth = 3
                        Chart1.Show()

                    Catch ex As Exception
                    End Try

                Next

            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Saves the chart as "Chart-Layover-Step&lt;step&gt;.jpeg" in Directory by copying pixels from
    ''' the screen, not by asking the chart to render itself. Anything drawn over the chart's screen
    ''' area at that moment ends up in the image.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles _
Button2.Click

        Try

            'This code supports the first and second steps of exporting charts
            Dim frameWidth As Integer = ((Me.Width - Me.ClientSize.Width) / 2)
            ' The window's border width is half of the difference between the outer width and the
            ' client width. The caption height is the outer height minus the client height minus
            ' the bottom border. For example, a width of 816 with a client width of 800 gives 8,
            ' and a height of 639 with a client height of 600 gives 39 − 8 = 31.
            Dim captionHeight As Integer = Me.Height - Me.ClientSize.Height - frameWidth
            ' Moves the form so the chart's top-left corner lands at screen point (0,0). With the
            ' numbers above and the chart at (12,40), the form goes to (−20,−71), and −20 + 8 + 12
            ' = 0, −71 + 31 + 40 = 0. This only lines up when Chart1.Location is measured from the
            ' form's client area.
            Me.SetBounds((-frameWidth) - Chart1.Location.X, (-captionHeight) - Chart1.Location.Y, Me.Width, Me.Height)

            'The second step is to copy the chart exact size
            Dim ChartSize As Rectangle = Chart1.Bounds
            ' The captured image is stored at 24 bits per pixel, 8 bits per channel.
            Dim bp16 As New Bitmap(ChartSize.Width, ChartSize.Height, Imaging.PixelFormat.Format24bppRgb)
            ' The first capture is thrown away and only the second one below is saved.
            Dim g16 As Graphics = Graphics.FromImage(bp16)
            ' Copies a region the size of the chart from screen origin (0,0), which holds the
            ' chart only because of the move above.
            g16.CopyFromScreen(0, 0, 0, 0, ChartSize.Size, CopyPixelOperation.SourceCopy)
            g16.Dispose()
            bp16.Dispose()

            ' Same 24-bit RGB capture as before. This bitmap is saved before it is disposed.
            bp16 = New Bitmap(ChartSize.Width, ChartSize.Height, Imaging.PixelFormat.Format24bppRgb)
            g16 = Graphics.FromImage(bp16)
            g16.CopyFromScreen(0, 0, 0, 0, ChartSize.Size, CopyPixelOperation.SourceCopy)
            ' Save overwrites any existing image for the same step.
            bp16.Save(Directory + "\Chart-Layover-Step" + Convert.ToString(SteptoDisplay) + ".jpeg", ImageFormat.Jpeg)
            g16.Dispose()
            bp16.Dispose()

            ' Centres the form using the width and height of the screen that contains it, keeping
            ' the current size.
            Me.SetBounds((Screen.GetBounds(Me).Width / 2) - (Me.Width / 2), (Screen.GetBounds(Me).Height / 2) - (Me.Height / 2), Me.Width, Me.Height, BoundsSpecified.Location)

        Catch ex As Exception
            ' The failure path also re-centres the form so it is not left partly off-screen, then
            ' shows the error text.
            Me.SetBounds((Screen.GetBounds(Me).Width / 2) - (Me.Width / 2), (Screen.GetBounds(Me).Height / 2) - (Me.Height / 2), Me.Width, Me.Height, BoundsSpecified.Location)
            MessageBox.Show(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Only records the step. The chart shows the new step after the next Button1 click, and the
    ''' export file name changes at once.
    ''' </summary>
    Private Sub NumericUpDown4_ValueChanged(sender As Object, e As System.EventArgs) Handles NumericUpDown4.ValueChanged
        SteptoDisplay = Convert.ToInt32(NumericUpDown4.Value)
    End Sub

    ''' <summary>
    ''' Copies the displayed text as is. Button1_Click matches it against exact strings, so the item
    ''' texts must match the three strings that method tests for.
    ''' </summary>
    Private Sub DomainUpDown1_SelectedItemChanged(sender As System.Object, e As System.EventArgs) Handles DomainUpDown1.SelectedItemChanged
        AnalysisType = DomainUpDown1.Text
    End Sub

End Class
