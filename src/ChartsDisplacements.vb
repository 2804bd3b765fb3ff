' Plots girder displacements from a results text file as a scatter chart with one series per
' girder, and can save the chart area as a JPEG. Three NumericUpDown handlers copy the selected
' load step, displacement component and cross-section location into form fields. Button1_Click
' reads those fields to pick the file and the starting line, and the export file name is built
' from them too. Load sets the defaults, fills the girder grid and draws the first chart. The
' grid's second column controls which girders get a series.
Imports System.Windows.Forms.DataVisualization.Charting

Public Class ChartsDisplacements
    'Variables required to export the graph to an image
    Dim LocationOnXSection, SteptoDisplay, DispComponenttoDisplay As Integer


    Private Sub Curvature_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Chart1.Hide()
        ' The component range 1 to 4 matches the plotting code: 1 to 3 pick a single column and 4
        ' plots the magnitude.
        NumericUpDown2.Maximum = 4
        NumericUpDown4.Maximum = Nanalyses + Npours
        ' Setting these values raises ValueChanged whenever they differ from the current value,
        ' which fills the fields before the Button1_Click call below.
        NumericUpDown2.Value = 3
        NumericUpDown3.Value = 9
        NumericUpDown4.Value = 1
        Chart1.Series("Series1").Points.Clear()
        ' Removes the designer's default series so that only "Girder n" series appear.
        Chart1.Series.Remove(Chart1.Series("Series1"))
        Try
            DataGridView1.RowCount = Ngirders
            For ii = 0 To Ngirders - 1
                DataGridView1.Item(0, ii).Value = ii + 1
                ' A 1 in column 1 marks the girder as shown; Button1_Click compares against
                ' exactly 1.
                DataGridView1.Item(1, ii).Value = 1
            Next
        Catch ex As Exception
        End Try
        Button1_Click(New Object(), New EventArgs())
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            For ii = 1 To Ngirders
                Try
                    ' Clears series from any earlier plot. Remove throws for a name that does not
                    ' exist, so the failure is swallowed per girder.
                    Chart1.Series.Remove(Chart1.Series("Girder " & Convert.ToString(ii)))
                Catch ex As Exception
                End Try
            Next
            Dim raw As String
            Dim spl As String()
            Dim NormlenToDisplayMin, NormlenToDisplayMax As Double
            Dim DispToDisplayMax, DispToDisplayMin, Disp As Double
            NormlenToDisplayMin = 0
            NormlenToDisplayMax = 0
            DispToDisplayMin = 0
            DispToDisplayMax = 0
            Disp = 0
            Using strmread As New System.IO.StreamReader(Directory & "\CHARTS-DISPLACEMENTS-" & Convert.ToString(SteptoDisplay) & ".txt")
            raw = ""
            ' The following moves the reader to the correct location
            If NWebElts = 4 And NBFElts = 4 Then
                For rr = 1 To (2 * LocationOnXSection - 1)
                    raw = strmread.ReadLine()
                Next
            ElseIf NWebElts = 8 And NBFElts = 8 Then
                If LocationOnXSection <= 3 Then
                    For rr = 1 To (2 * LocationOnXSection - 1)
                        raw = strmread.ReadLine()
                    Next
                ElseIf LocationOnXSection <= 15 Then
                    For rr = 1 To (5)
                        raw = strmread.ReadLine()
                    Next
                    ' The three branches join up. For location 3, 2*3-1 = 5 reads; for 5, 5+4*2 =
                    ' 13; for 15, 5+48 = 53; for 16, 53+2 = 55.
                    For rr = 1 To (4 * (LocationOnXSection - 3))
                        raw = strmread.ReadLine()
                    Next
                Else
                    For rr = 1 To (53)
                        raw = strmread.ReadLine()
                    Next
                    For rr = 1 To (2 * (LocationOnXSection - 15))
                        raw = strmread.ReadLine()
                    Next
                End If
            End If
            Dim separators As String() = New String() {" "}
            ' ReadLine returns Nothing at end of file, and IsNullOrWhiteSpace treats that like a
            ' blank line, so the loop ends at either one.
            Do While String.IsNullOrWhiteSpace(raw) = False
                spl = raw.Split(separators, StringSplitOptions.RemoveEmptyEntries)
                If DataGridView1.Item(1, Convert.ToInt32(spl(0)) - 1).Value = 1 Then
                    Try
                        ' Add throws if a series with that name already exists, so the later lines
                        ' for the same girder fall through to the catch and keep plotting into it.
                        Chart1.Series.Add("Girder " & Convert.ToString(spl(0)))
                        Chart1.Series("Girder " & Convert.ToString(spl(0))).ChartType = DataVisualization.Charting.SeriesChartType.Point
                    Catch ex As Exception

                    End Try
                End If
                If DataGridView1.Item(1, Convert.ToInt32(spl(0)) - 1).Value = 1 Then
                    If DispComponenttoDisplay <> 4 Then
                        ' Column 1 is divided by the girder's Lengths entry times 12 to give the X
                        ' value. For components 1 to 3, Y is column 1+component, so component 1
                        ' reads column 2.
                        Chart1.Series("Girder " & Convert.ToString(spl(0))).Points.AddXY(Convert.ToDouble(spl(1)) / (Lengths(spl(0) - 1) * 12), Convert.ToDouble(spl(1 + DispComponenttoDisplay)))
                    Else
                        ' Component 4 plots the Euclidean magnitude of columns 2 to 4. Disp keeps
                        ' this value for the range tracking below.
                        Disp = Math.Sqrt((Convert.ToDouble(spl(2)) ^ 2) + (Convert.ToDouble(spl(3)) ^ 2) + (Convert.ToDouble(spl(4)) ^ 2))
                        Chart1.Series("Girder " & Convert.ToString(spl(0))).Points.AddXY(Convert.ToDouble(spl(1)) / (Lengths(spl(0) - 1) * 12), Disp)
                    End If
                End If
                ' Reads ahead a fixed block; its last line becomes the next record, or ends the
                ' loop if it is blank or past the end of the file.
                If NWebElts = 4 And NBFElts = 4 Then
                    For yy = 1 To 33
                        raw = strmread.ReadLine()
                    Next
                ElseIf NWebElts = 8 And NBFElts = 8 Then
                    For yy = 1 To 57
                        raw = strmread.ReadLine()
                    Next
                End If
                If CDbl(spl(1)) > NormlenToDisplayMax Then
                    NormlenToDisplayMax = CDbl(spl(1))
                End If
                If CDbl(spl(1)) < NormlenToDisplayMin Then
                    NormlenToDisplayMin = CDbl(spl(1))
                End If
                If DispComponenttoDisplay <> 4 Then
                    ' Because both extremes start at 0, the Y range always includes zero.
                    If CDbl(spl(1 + DispComponenttoDisplay)) > DispToDisplayMax Then DispToDisplayMax = CDbl(spl(1 + DispComponenttoDisplay))
                Else
                    If Disp > DispToDisplayMax Then DispToDisplayMax = Disp
                End If
                If DispComponenttoDisplay <> 4 Then
                    If CDbl(spl(1 + DispComponenttoDisplay)) < DispToDisplayMin Then DispToDisplayMin = CDbl(spl(1 + DispComponenttoDisplay))
                Else
                    If Disp < DispToDisplayMin Then DispToDisplayMin = Disp
                End If
            Loop
            strmread.Close()
            End Using

            ' A nearly flat plot gets a fixed -1 to 1 range. For example, data between -0.005 and
            ' 0.008 would otherwise give an interval near zero.
            If DispToDisplayMax < 0.01! And DispToDisplayMin > -0.01! Then
                DispToDisplayMax = 1
                DispToDisplayMin = -1
            End If


            Chart1.ChartAreas(0).AxisX.LabelStyle.Format = "{0.00}"
            Chart1.ChartAreas(0).AxisY.LabelStyle.Format = "{0.00}"
            Chart1.ChartAreas(0).AxisX.Minimum = 0
            Chart1.ChartAreas(0).AxisX.Maximum = 1
            Chart1.ChartAreas(0).AxisY.Maximum = DispToDisplayMax
            Chart1.ChartAreas(0).AxisY.Minimum = DispToDisplayMin
            Chart1.ChartAreas(0).AxisX.Title = "Normalized length"
            Chart1.ChartAreas(0).AxisY.Title = "Displacement (in)"
            Try
                ' The X axis is drawn at Y = 0, and its labels stay at the edge of the plot area
                ' instead of next to the axis.
                Chart1.ChartAreas(0).AxisY.Crossing = 0
                Chart1.ChartAreas(0).AxisX.IsMarksNextToAxis = False
            Catch ex As Exception
            End Try
            Try
                Chart1.ChartAreas(0).AxisX.Interval = 0.25
                ' Four Y intervals across the range, e.g. max 2 and min -1 gives 0.75.
                Chart1.ChartAreas(0).AxisY.Interval = (DispToDisplayMax - DispToDisplayMin) / 4
            Catch ex As Exception
            End Try
            Try
                ' Girders 1 to 8 get fixed colours. A missing series throws and is skipped; other
                ' girders keep the chart's palette colours.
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
            For ii = 1 To 15
                Try
                    ' The tooltip shows the X and Y values of the point under the cursor.
                    Chart1.Series("Girder " & Convert.ToString(ii)).ToolTip = "#VALX{},#VALY{}"
                Catch ex As Exception
                End Try
            Next
            For ii = 1 To Ngirders
                Try
                    Chart1.Series("Girder " & Convert.ToString(ii)).BorderWidth = 3
                    ' The chart is shown once any girder series exists; it was hidden at load.
                    Chart1.Show()
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            Dim leftOffset, topOffset As Integer
            ' Border and title-bar sizes as drawn on screen: 8 and 31 with a usual frame, 0 and 0
            ' with no window manager.
            leftOffset = PointToScreen(Point.Empty).X - Left
            topOffset = PointToScreen(Point.Empty).Y - Top
            ' Moves the form so that the chart's top-left corner sits at the screen origin. That
            ' way CopyFromScreen from (0,0) captures exactly the chart's bounds.
            Me.SetBounds(0 - leftOffset - Chart1.Location.X, 0 - topOffset - Chart1.Location.Y, Me.Width, Me.Height)
            Dim Rectangle1 As Rectangle
            Dim ImageBitmap1 As Bitmap
            Dim Graphic1 As System.Drawing.Graphics
            Rectangle1 = Chart1.Bounds
            ImageBitmap1 = New Bitmap(Rectangle1.Width, Rectangle1.Height, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
            Graphic1 = System.Drawing.Graphics.FromImage(ImageBitmap1)
            Graphic1.CopyFromScreen(0, 0, 0, 0, Rectangle1.Size, CopyPixelOperation.SourceCopy)
            Graphic1.Dispose()
            ImageBitmap1.Dispose()
            ImageBitmap1 = New Bitmap(Rectangle1.Width, Rectangle1.Height, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
            Graphic1 = System.Drawing.Graphics.FromImage(ImageBitmap1)
            Graphic1.CopyFromScreen(0, 0, 0, 0, Rectangle1.Size, CopyPixelOperation.SourceCopy)
            Try
                ' The file name encodes step, component and location, so different views save to
                ' different files. The same view overwrites its earlier file.
                ImageBitmap1.Save(Directory & "\Chart-Disp-Step" & Convert.ToString(SteptoDisplay) & "-Comp" & Convert.ToString(DispComponenttoDisplay) & "-Loc" & Convert.ToString(LocationOnXSection) & ".jpeg", System.Drawing.Imaging.ImageFormat.Jpeg)
            Finally
                Graphic1.Dispose()
                ImageBitmap1.Dispose()
            End Try
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' Runs even after an error: it re-centres the form on its screen, undoing the move
            ' made for the capture.
            Me.SetBounds(Screen.GetBounds(Me).Width / 2 - Me.Width / 2, Screen.GetBounds(Me).Height / 2 - Me.Height / 2, Me.Width, Me.Height, BoundsSpecified.Location)
        End Try
    End Sub

    Private Sub NumericUpDown4_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown4.ValueChanged
        SteptoDisplay = Convert.ToInt32(NumericUpDown4.Value)
    End Sub

    Private Sub NumericUpDown2_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown2.ValueChanged
        DispComponenttoDisplay = Convert.ToInt32(NumericUpDown2.Value)
    End Sub

    Private Sub NumericUpDown3_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown3.ValueChanged
        LocationOnXSection = Convert.ToInt32(NumericUpDown3.Value)
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ChartsDisplacements_Help2.Show()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ChartsDisplacements_Help1.Show()
    End Sub

End Class
