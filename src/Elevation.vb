' Edits the start and end elevation and inclination of every segment between consecutive critical
' points, one tab per girder, over module-level arrays shared with other forms. The grid shows one
' girder at a time with columns for segment number, start station, end station, start elevation,
' end elevation and angle; Button9_Click checks it, and Button4_Click copies the shown tab back
' into Variables.Elevation and Beta. Tab changes reload the grid from those arrays, so edits
' survive only if a save ran first. SaveElevation counts successful saves and chooses, on load,
' whether elevations are rebuilt from cross-section data.
Option Explicit On
Public Class Elevation
    ''' <summary>
    ''' Count of invalid rows from the latest check. Button9_Click and Button4_Click both reset it,
    ''' and Button4_Click saves only when it stays 0.
    ''' </summary>
    Dim hasError As Integer
    Private Sub Elevation_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            Dim newTab As New TabPage
            Dim i As Integer
            ' Rebuilds one tab per girder, so tab index i maps to girder row i in every shared
            ' array.
            TabControl1.TabPages.Clear()
            For i = 1 To Ngirders
                newTab.Text = Convert.ToString(i)
                TabControl1.TabPages.Add(Convert.ToString(i))
            Next
            TabControl1.SelectTab(0)
            TabControl1.SelectedTab.Text = "1"
            ' After an earlier save, girder 0 is refilled. On first entry the values are built and
            ' then pushed to every girder.
            If SaveElevation > 0 Then
                Try

                    ' One row per segment, so n critical points give n - 1 rows.
                    DataGridView1.RowCount = Ncriticalpoints(0) - 1
                    For i = 1 To Ncriticalpoints(0) - 1
                        DataGridView1.Item(0, i - 1).Value = i
                    Next
                    Dim j As Integer = 0
                    ' For prismatic girders without dapped ends, both elevations of segment j are
                    ' the top-flange depth of segment 0's section minus that of segment j's
                    ' section. Segment_Xsection holds 1-based indices, hence the - 1.
                    If IsTapered = 0 And HasDappedEnds = 0 Then
                        Try
                            For j = 0 To Ncriticalpoints(0) - 2
                                DataGridView1.Item(1, j).Value = Criticalpoints(0, j)
                                DataGridView1.Item(2, j).Value = Criticalpoints(0, j + 1)
                                DataGridView1.Item(3, j).Value = BFT(Segment_Xsection(0, 0) - 1) - BFT(Segment_Xsection(0, j) - 1)
                                DataGridView1.Item(4, j).Value = BFT(Segment_Xsection(0, 0) - 1) - BFT(Segment_Xsection(0, j) - 1)
                            Next
                        Catch ex As Exception

                        End Try
                    Else
                        ' Tapered or dapped girders keep the saved elevations instead of
                        ' recomputing them.
                        While j < Ncriticalpoints(0) - 1
                            DataGridView1.Item(1, j).Value = Criticalpoints(0, j)
                            DataGridView1.Item(2, j).Value = Criticalpoints(0, j + 1)

                            DataGridView1.Item(3, j).Value = Variables.Elevation(0, j, 0)
                            DataGridView1.Item(4, j).Value = Variables.Elevation(0, j, 1)
                            j += 1
                        End While
                    End If
                    j = 0
                    While j < Ncriticalpoints(0) - 1
                        ' Inclination in degrees is atan of rise over run, both in inches.
                        DataGridView1.Item(5, j).Value = 180 / Math.PI * Math.Atan(CType((DataGridView1.Item(4, j).Value - DataGridView1.Item(3, j).Value) / ((DataGridView1.Item(2, j).Value * 12.0) - (DataGridView1.Item(1, j).Value * 12.0)), Double))
                        j += 1
                    End While
                Catch ex As Exception

                End Try
            ElseIf SaveElevation = 0 Then
                Try
                    DataGridView1.RowCount = Ncriticalpoints(0) - 1
                    For i = 1 To Ncriticalpoints(0) - 1
                        DataGridView1.Item(0, i - 1).Value = i
                    Next
                    Dim j As Integer = 0

                    ' On first entry a single cross section uses the stored elevations, and
                    ' several cross sections use the top-flange differences.
                    If Nxsections = 1 Then
                        While j < Ncriticalpoints(0) - 1
                            DataGridView1.Item(1, j).Value = Criticalpoints(0, j)
                            DataGridView1.Item(2, j).Value = Criticalpoints(0, j + 1)

                            DataGridView1.Item(3, j).Value = Variables.Elevation(0, j, 0)
                            DataGridView1.Item(4, j).Value = Variables.Elevation(0, j, 1)
                            j += 1
                        End While
                    Else
                        Try
                            For j = 0 To Ncriticalpoints(0) - 2
                                DataGridView1.Item(1, j).Value = Criticalpoints(0, j)
                                DataGridView1.Item(2, j).Value = Criticalpoints(0, j + 1)
                                DataGridView1.Item(3, j).Value = BFT(Segment_Xsection(0, 0) - 1) - BFT(Segment_Xsection(0, j) - 1)
                                DataGridView1.Item(4, j).Value = BFT(Segment_Xsection(0, 0) - 1) - BFT(Segment_Xsection(0, j) - 1)
                            Next
                        Catch ex As Exception

                        End Try
                    End If
                    j = 0
                    While j < Ncriticalpoints(0) - 1
                        DataGridView1.Item(5, j).Value = 180 / Math.PI * Math.Atan(CType((DataGridView1.Item(4, j).Value - DataGridView1.Item(3, j).Value) / ((DataGridView1.Item(2, j).Value * 12.0) - (DataGridView1.Item(1, j).Value * 12.0)), Double))
                        j += 1

                    End While
                    ' Verifies, saves girder 0 and copies it to every other girder, so all tabs
                    ' start from the same profile.
                    Button3_Click(New System.Object, New EventArgs) 'Set values to all girders.
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Resets the grid to girder 0's stations only and leaves the elevation and angle columns
    ''' empty.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim i, k, j As Integer

        Dim newTab As New TabPage
        TabControl1.TabPages.Clear()
        For j = 1 To Ngirders
            newTab.Text = Convert.ToString(j)
            TabControl1.TabPages.Add(Convert.ToString(j))
        Next
        TabControl1.SelectTab(0)
        TabControl1.SelectedTab.Text = "1"
        DataGridView1.Rows.Clear()
        Dim IG As Integer = 0
        i = 0
        k = 0
        Try
            ' With no critical points the grid stays empty.
            If Ncriticalpoints(IG) > 0 Then
                While i < Ncriticalpoints(IG) - 1
                    DataGridView1.Rows.Add()
                    i += 1
                End While
                While k < Ncriticalpoints(IG) - 1
                    DataGridView1.Item(0, k).Value = k + 1
                    DataGridView1.Item(1, k).Value = Criticalpoints(IG, k)
                    DataGridView1.Item(2, k).Value = Criticalpoints(IG, k + 1)
                    k += 1
                End While
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Each finished cell edit tries a silent save. An invalid grid is not written to the arrays.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(sender As Object, e As EventArgs) Handles DataGridView1.CellEndEdit
        Button4_Click(New System.Object, New EventArgs)
    End Sub

    ''' <summary>
    ''' Clicking a tab runs the check, which warns if any elevation is not numeric.
    ''' </summary>
    Private Sub TabControl1_Click(sender As Object, e As EventArgs) Handles TabControl1.Click
        Button9_Click(New System.Object, New EventArgs)
    End Sub

    ''' <summary>
    ''' Hovering checks and saves the tab still on screen before the user switches away.
    ''' </summary>
    Private Sub TabControl1_MouseHover(sender As Object, e As EventArgs) Handles TabControl1.MouseHover
        Button9_Click(New System.Object, New EventArgs)
        Button4_Click(New System.Object, New EventArgs)
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Cancels any pending edit, so a half-typed value is dropped and not carried to the next
        ' girder's grid.
        DataGridView1.CancelEdit()
        DataGridView1.Rows.Clear()
        Dim i, k, tabclick As Integer
        tabclick = TabControl1.SelectedIndex
        i = 0
        k = 0
        Try
            If Ncriticalpoints(tabclick) > 0 Then
                While i < Ncriticalpoints(tabclick) - 1
                    DataGridView1.Rows.Add()
                    i += 1
                End While
                While k < Ncriticalpoints(tabclick) - 1
                    DataGridView1.Item(0, k).Value = k + 1
                    DataGridView1.Item(1, k).Value = Criticalpoints(tabclick, k)
                    DataGridView1.Item(2, k).Value = Criticalpoints(tabclick, k + 1)
                    DataGridView1.Item(3, k).Value = Variables.Elevation(tabclick, k, 0)
                    DataGridView1.Item(4, k).Value = Variables.Elevation(tabclick, k, 1)
                    ' The angle comes from Beta and is not recomputed, so it reflects the last
                    ' save for this girder.
                    DataGridView1.Item(5, k).Value = Beta(tabclick, k)
                    k += 1
                End While
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Copies row 0's elevations to every later row and recomputes each angle. For a 0 to 6 rise
    ''' over stations 0 to 50 the angle is atan(6/600), about 0.57 degrees.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim i As Integer
        Dim tabclick As Integer = TabControl1.SelectedIndex
        Try
            ' Ncriticalpoints - 2 is the index of the last segment row.
            For i = 1 To Ncriticalpoints(tabclick) - 2
                DataGridView1.Item(3, i).Value = DataGridView1.Item(3, 0).Value
                DataGridView1.Item(4, i).Value = DataGridView1.Item(4, 0).Value
                DataGridView1.Item(5, i).Value = 180 / Math.PI * Math.Atan(CType((DataGridView1.Item(4, i).Value - DataGridView1.Item(3, i).Value) / ((DataGridView1.Item(2, i).Value * 12.0) - (DataGridView1.Item(1, i).Value * 12.0)), Double))
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Verifies and saves the shown tab, then copies girder 0's values to girders 1 and up for
    ''' Ncritical_all - 1 segments.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Button9_Click(New System.Object, New EventArgs) 'Verify data.
        Button4_Click(New System.Object, New EventArgs) 'Save data.
        Dim i, j As Integer
        Try
            For i = 1 To Ngirders - 1
                For j = 0 To Ncritical_all - 2
                    Variables.Elevation(i, j, 0) = Variables.Elevation(0, j, 0)
                    Variables.Elevation(i, j, 1) = Variables.Elevation(0, j, 1)
                    Beta(i, j) = Beta(0, j)
                Next
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim i, j As Integer
        Try
            hasError = 0
            For i = 0 To Ncriticalpoints(TabControl1.SelectedIndex) - 2

                ' The test v >= 0 Or v <= 0 holds for any number but fails for NaN. A value that
                ' cannot be compared numerically throws, and the Catch below counts it.
                If (DataGridView1.Item(3, i).Value >= 0 Or DataGridView1.Item(3, i).Value <= 0) And (DataGridView1.Item(4, i).Value >= 0 Or DataGridView1.Item(4, i).Value <= 0) And (DataGridView1.Item(5, i).Value >= 0 Or DataGridView1.Item(5, i).Value <= 0) Then
                Else
                    hasError = hasError + 1
                End If
            Next
        Catch ex As Exception
            hasError = hasError + 1
        End Try

        ' Writes happen only when every row passed. Each success increments SaveElevation, which
        ' Elevation_Load tests.
        If hasError = 0 Then
            Dim tabnum As Integer = TabControl1.SelectedIndex
            For j = 0 To Ncriticalpoints(tabnum) - 2
                Variables.Elevation(tabnum, j, 0) = CType(DataGridView1.Item(3, j).Value, Double)
                Variables.Elevation(tabnum, j, 1) = CType(DataGridView1.Item(4, j).Value, Double)
                Beta(tabnum, j) = CType(DataGridView1.Item(5, j).Value, Double)
            Next
            SaveElevation = SaveElevation + 1
        End If
    End Sub

    ''' <summary>
    ''' Button9_Click's Exit Sub leaves only that handler, so closing goes ahead after a failed
    ''' check. Button4_Click then skips the write.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Button9_Click(New System.Object, New EventArgs) 'Verify data.
        Button4_Click(New System.Object, New EventArgs) 'Save data.
        Close()
        ' The erection-sequence form takes priority when both analysis flags are set.
        If IsErectionAnalysis = 1 Then
            Erection_Sequence.Show()
        ElseIf IsPlacementAnalysis = 1 Then
            Studs.Show()
        End If
    End Sub

    ''' <summary>
    ''' Verifies, saves and returns to the Assignation form.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Button9_Click(New System.Object, New EventArgs) 'Verify data.
        Button4_Click(New System.Object, New EventArgs) 'Save data.
        Close()
        Assignation.Show()
    End Sub

    ''' <summary>
    ''' Recomputes every angle from the shown elevations and stations. A row with equal stations or
    ''' non-numeric cells ends the loop through the Catch, leaving later angles unchanged.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Try
            Dim tabclick As Integer = TabControl1.SelectedIndex
            Dim i As Integer = 0
            While i < Ncriticalpoints(tabclick) - 1

                DataGridView1.Item(5, i).Value = 180 / Math.PI * Math.Atan(CType((DataGridView1.Item(4, i).Value - DataGridView1.Item(3, i).Value) / ((DataGridView1.Item(2, i).Value * 12.0) - (DataGridView1.Item(1, i).Value * 12.0)), Double))
                i += 1
            End While
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Elevation_Help.Show()
    End Sub

    ''' <summary>
    ''' Checks only the elevation columns of the shown tab and warns once, however many rows fail.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Dim j As Integer
        Try
            hasError = 0

            For j = 0 To Ncriticalpoints(TabControl1.SelectedIndex) - 2
                ' A non-numeric value throws, so the Catch counts at most one error and stops
                ' checking later rows.
                If Not ((DataGridView1.Item(3, j).Value >= 0 Or DataGridView1.Item(3, j).Value <= 0) And (DataGridView1.Item(4, j).Value >= 0 Or DataGridView1.Item(4, j).Value <= 0)) Then
                    hasError += 1
                End If
            Next
        Catch ex As Exception
            hasError += 1
        End Try
        If hasError > 0 Then
            MessageBox.Show("Please enter positive, zero or negative elevations", "WelnoRix", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Derives elevations for every girder by chaining segments: each start continues the previous
    ''' end, and each end steps by the change in web depth to the next section.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Dim i, j, k As Integer
        For i = 0 To Ngirders - 1
            For j = 0 To Ncriticalpoints(i) - 2 'critical points
                ' The first segment starts at 0. With web depths 72 and 60 for sections 1 and 2,
                ' its end is 0 + 72 - 60 = 12.
                If j = 0 Then
                    Try
                        Variables.Elevation(i, j, 0) = 0
                        Variables.Elevation(i, j, 1) = Variables.Elevation(i, j, 0) + WD(Segment_Xsection(i, j) - 1) - WD(Segment_Xsection(i, j + 1) - 1)
                    Catch ex As Exception

                    End Try
                Else
                    Try
                        ' A step is added for the change in top-flange depth between consecutive
                        ' sections. With an end of 12 and depths 8 then 6, the next start is 14.
                        Variables.Elevation(i, j, 0) = Variables.Elevation(i, j - 1, 1) + BFT(Segment_Xsection(i, j - 1) - 1) - BFT(Segment_Xsection(i, j) - 1)
                        If j < Ncriticalpoints(i) - 2 Then
                            Variables.Elevation(i, j, 1) = Variables.Elevation(i, j, 0) + WD(Segment_Xsection(i, j) - 1) - WD(Segment_Xsection(i, j + 1) - 1)
                        ElseIf j = Ncriticalpoints(i) - 2 Then
                            ' The last segment slopes only on tapered girders and is otherwise
                            ' level. Its end uses Segment_Xsection at the final critical point.
                            If IsTapered = 1 Then
                                Variables.Elevation(i, j, 1) = Variables.Elevation(i, j, 0) + WD(Segment_Xsection(i, j) - 1) - WD(Segment_Xsection(i, j + 1) - 1)
                            Else
                                ' A failed lookup is swallowed per segment, leaving that entry as
                                ' it was.
                                Variables.Elevation(i, j, 1) = Variables.Elevation(i, j, 0)
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                End If
            Next
        Next
        TabControl1.SelectTab(0)
        TabControl1.SelectedTab.Text = "1"
        DataGridView1.Rows.Clear()
        Dim IG As Integer = 0
        i = 0
        j = 0
        k = 0
        Try
            If Ncriticalpoints(IG) > 0 Then
                While i < Ncriticalpoints(IG) - 1
                    DataGridView1.Rows.Add()
                    i += 1
                End While
                While k < Ncriticalpoints(IG) - 1
                    DataGridView1.Item(0, k).Value = k + 1
                    ' Stations are shown as text with at most one decimal, such as 30.04 becoming
                    ' "30". The angle formula converts them back when multiplying by 12.0.
                    DataGridView1.Item(1, k).Value = Format(Convert.ToSingle(Criticalpoints(IG, k)), "###0.#")
                    DataGridView1.Item(2, k).Value = Format(Convert.ToSingle(Criticalpoints(IG, k + 1)), "###0.#")
                    DataGridView1.Item(3, k).Value = Variables.Elevation(IG, k, 0)
                    DataGridView1.Item(4, k).Value = Variables.Elevation(IG, k, 1)
                    k += 1
                End While
            End If
        Catch ex As Exception

        End Try
        ' Angles are computed only for the grid, which shows girder 0. Beta stays unchanged until
        ' a save.
        Button7_Click(New System.Object, New EventArgs) 'Derive angle of inclination
    End Sub

    ''' <summary>
    ''' Ctrl+V pastes spreadsheet-style tab-separated text into the grid.
    ''' </summary>
    Private Sub DataGridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyDown
        If e.Control AndAlso e.KeyCode = Keys.V Then
            PasteClipboard()
        End If
    End Sub

    Private Sub PasteClipboard()
        Dim s As String
        Dim sl() As String
        Dim sc() As String
        Dim ir As Integer
        Dim ic As Integer
        Dim r As Integer
        Dim c As Integer
        Dim k As Integer
        Try
            s = Clipboard.GetText()

            ' Splitting on CR leaves each LF at the start of the next piece. The trim test skips
            ' pieces that are only an LF, and TrimStart below removes it from the first value.
            sl = s.Split(New Char() {ControlChars.Cr})
            ' Pasting starts at the first selected cell. With none selected, the access throws and
            ' nothing is pasted.
            ir = DataGridView1.SelectedCells(0).RowIndex
            ic = DataGridView1.SelectedCells(0).ColumnIndex

            For r = 0 To sl.Length - 1
                If Not sl(r).Trim(ControlChars.Lf) = "" Then
                    sc = sl(r).Split(New Char() {ControlChars.Tab})
                    c = ic
                    ' A start in column 0 pastes nothing, keeping the segment numbers intact, and
                    ' the row does not advance.
                    If c <= 0 Then
                    Else
                        For k = 0 To sc.Length - 1
                            If c > DataGridView1.ColumnCount - 1 Then
                                Exit For
                            Else
                                ' Extra clipboard rows are dropped once the last grid row is
                                ' filled, and extra values past the last column are dropped per
                                ' line.
                                If ir > DataGridView1.Rows.Count - 1 Then
                                    Exit Sub
                                Else
                                    DataGridView1.Item(c, ir).Value = sc(k).TrimStart
                                End If
                            End If
                            c = c + 1
                        Next
                        ir = ir + 1
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
End Class
