''' <summary>
''' Shows a girder's segments between consecutive critical points in a grid, one tab per girder, and
''' lets the user give each segment a cross-section profile number. The values live in shared state
''' (Ncriticalpoints, Criticalpoints, Segment_Xsection, Nxsections, Ngirders, SaveAssignation).
''' Button9_Click checks the current tab's grid and warns on bad numbers. Button3_Click runs the
''' same check silently and, only if every row passes, writes the grid into Segment_Xsection and
''' increments SaveAssignation. Most handlers call Button9 and then Button3, so the user is warned
''' before a save is attempted, and Button5 then copies girder 0's assignment to the other girders.
''' </summary>
Public Class Assignation
    ''' <summary>
    ''' Count of invalid rows from the last check by Button9_Click or Button3_Click; Button3 saves
    ''' only when it is 0.
    ''' </summary>
    Private hasError As Integer
    Private Sub Assignation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A positive SaveAssignation means an assignment was saved before, so the grid is rebuilt
        ' from Segment_Xsection. Zero means first entry, so every segment defaults to profile 1.
        ' Negative values do nothing.
        If SaveAssignation > 0 Then
            'no girders with single profiles    
            Try
                ' With one girder there are no other girders to copy girder 0's assignment to.
                If Ngirders = 1 Then Button5.Hide()
            Catch ex As Exception
            End Try
            Try
                Dim i As Integer
                Dim j As Integer
                Dim u As Integer
                Dim tp As New TabPage
                TabControl1.TabPages.Clear() 'Empties the object
                For u = 1 To Ngirders
                    tp.Text = Convert.ToString(u)
                    TabControl1.TabPages.Add(Convert.ToString(u))
                Next
                TabControl1.SelectTab(0)
                TabControl1.SelectedTab.Text = "1" 'rename the tab
                ' n critical points bound n-1 segments, so 5 points give 4 rows, and row j spans
                ' Criticalpoints(0, j) to Criticalpoints(0, j + 1).
                DataGridView1.RowCount = Ncriticalpoints(0) - 1
                For i = 1 To Ncriticalpoints(0) - 1
                    DataGridView1.Item(0, i - 1).Value = i
                Next
                For j = 0 To Ncriticalpoints(0) - 2
                    ' "###0.#" keeps at most one decimal, so 12.34 shows as "12.3" and 12 as "12".
                    DataGridView1.Item(1, j).Value = Format(Convert.ToSingle(Criticalpoints(0, j)), "###0.#")
                    DataGridView1.Item(2, j).Value = Format(Convert.ToSingle(Criticalpoints(0, j + 1)), "###0.#")
                    DataGridView1.Item(3, j).Value = Segment_Xsection(0, j)
                Next
                For j = 0 To Ncriticalpoints(0) - 2 'Data gridview segments to box assignation
                    ' 0 is outside the valid range 1..Nxsections, so unassigned segments start at
                    ' profile 1.
                    If DataGridView1.Item(3, j).Value = 0 Then DataGridView1.Item(3, j).Value = 1
                Next
            Catch ex As Exception
            End Try
        ElseIf SaveAssignation = 0 Then
            Try
                ' Rebuilds the tabs and the girder 0 rows before defaults are filled in.
                Button1_Click(New Object(), New EventArgs())
            Catch ex As Exception
            End Try
            Try
                For j As Integer = 0 To Ncriticalpoints(0) - 2 'Data gridview segments to box assignation
                    DataGridView1.Item(3, j).Value = 1
                Next
            Catch ex As Exception
            End Try
            ' Validates and saves the defaults, then copies them to every other girder.
            Button5_Click(New Object(), New EventArgs())
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the tabs and fills the segment bounds for girder 0 only; the profile column is left
    ''' empty.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim j As Integer
        Dim i As Integer
        Dim u As Integer
        Dim tp As New TabPage
        TabControl1.TabPages.Clear() 'Empties the object
        For u = 1 To Ngirders
            tp.Text = Convert.ToString(u)
            TabControl1.TabPages.Add(Convert.ToString(u))
        Next
        TabControl1.SelectTab(0)
        TabControl1.SelectedTab.Text = "1" 'rename the tab
        DataGridView1.Rows.Clear()
        Dim k As Integer = 0
        j = 0
        i = 0
        Try
            ' With no critical points, the grid stays empty.
            If Ncriticalpoints(k) > 0 Then
                Do While j < Ncriticalpoints(k) - 1
                    DataGridView1.Rows.Add(1)
                    j = j + 1
                Loop
                Do While i < Ncriticalpoints(k) - 1
                    DataGridView1.Item(0, i).Value = i + 1
                    DataGridView1.Item(1, i).Value = Format(Convert.ToSingle(Criticalpoints(k, i)), "###0.#")
                    DataGridView1.Item(2, i).Value =
                        Format(Convert.ToSingle(Criticalpoints(k, i + 1)), "###0.#")
                    i = i + 1
                Loop
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object,
        ByVal e As EventArgs) Handles DataGridView1.CellEndEdit
        ' Saves after each edit without a warning; invalid values leave Segment_Xsection
        ' unchanged.
        Button3_Click(New Object(), New EventArgs())
    End Sub
    Private Sub TabControl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        Button9_Click(New Object(), New EventArgs())
    End Sub
    Private Sub TabControl1_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.MouseHover
        Button9_Click(New Object(), New EventArgs())
        Button3_Click(New Object(), New EventArgs())
    End Sub
    ''' <summary>
    ''' Reloads the grid from the stored data of the girder whose tab is now selected. Unsaved grid
    ''' edits for the previous girder are discarded.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        DataGridView1.CancelEdit()
        DataGridView1.Rows.Clear()
        Dim s As Integer = TabControl1.SelectedIndex
        ' SelectedIndex is -1 when no tab is selected, for example after TabPages.Clear, so girder
        ' 0 is shown.
        If s < 0 Then s = 0
        Dim j As Integer = 0
        Dim i As Integer = 0
        Try
            If Ncriticalpoints(s) > 0 Then
                Do While j < Ncriticalpoints(s) - 1
                    DataGridView1.Rows.Add(1)
                    j = j + 1
                Loop
                Do While i < Ncriticalpoints(s) - 1
                    DataGridView1.Item(0, i).Value = i + 1
                    DataGridView1.Item(1, i).Value = Format(Convert.ToSingle(Criticalpoints(s, i)), "###0.#")
                    DataGridView1.Item(2, i).Value = Format(Convert.ToSingle(Criticalpoints(s, i + 1)), "###0.#")
                    DataGridView1.Item(3, i).Value = Segment_Xsection(s, i)
                    i = i + 1
                Loop
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Copies row 0's profile to every other row of the current tab. The copy is stored only when
    ''' Button3_Click runs.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            Dim RowCounter As Integer = 1
            Dim s As Integer = TabControl1.SelectedIndex
            Do While RowCounter < Ncriticalpoints(s) - 1
                DataGridView1.Item(3, RowCounter).Value = DataGridView1.Item(3, 0).Value
                RowCounter = RowCounter + 1
            Loop
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' For each girder i from 1, segments 0..Ncriticalpoints(0)-2 get girder 0's profiles. If
    ''' girder 0 has 5 points and girder 1 has 7, segments 0-3 are copied and 4-5 get
    ''' Segment_Xsection(0, 0).
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Button9_Click(New Object(), New EventArgs())
        Button3_Click(New Object(), New EventArgs())
        Try
            Dim i As Integer
            Dim rowcounter As Integer
            Dim x As Integer
            For i = 1 To Ngirders - 1 'actualizing segment assignation for girders with uniform XSs
                For rowcounter = 0 To Ncriticalpoints(0) - 2
                    Segment_Xsection(i, rowcounter) = Segment_Xsection(0, rowcounter)
                Next
                If Ncriticalpoints(i) > Ncriticalpoints(0) Then
                    For x = Ncriticalpoints(0) - 1 To Ncriticalpoints(i) - 2
                        Segment_Xsection(i, x) = Segment_Xsection(0, 0)
                    Next
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Dim rowcounter As Integer
        Dim s As Integer
        Dim j As Integer
        Try
            hasError = 0
            For rowcounter = 0 To Ncriticalpoints(TabControl1.SelectedIndex) - 2
                If Convert.ToInt32(DataGridView1.Item(3, rowcounter).Value) >= 1 And Convert.ToInt32(DataGridView1.Item(3, rowcounter).Value) <= Nxsections _
                    And Convert.ToInt32(DataGridView1.Item(3, rowcounter).Value) = Convert.ToDouble(DataGridView1.Item(3, rowcounter).Value) Then
                Else
                    hasError = hasError + 1
                End If
            Next
        Catch ex As Exception
            hasError = hasError + 1
        End Try
        If hasError = 0 Then
            Try
                s = TabControl1.SelectedIndex
                For j = 0 To Ncriticalpoints(s) - 2
                    ' Saving is all or nothing: one bad row blocks the whole tab.
                    Segment_Xsection(s, j) = DataGridView1.Item(3, j).Value
                Next
                ' Makes the next Load restore the saved assignment instead of resetting it.
                SaveAssignation += 1
            Catch ex As Exception
            End Try
        End If
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Button9_Click(New Object(), New EventArgs())
        Button3_Click(New Object(), New EventArgs())
        Me.Close()
        ' Opens the next input form. The first true condition wins, so geometry features or
        ' several profiles send the user to Elevation before any load forms.
        If IsTapered = 1 Or HasDappedEnds = 1 Or HasSplices = 1 Or Nxsections > 1 Then
            Elevation.Show()
        ElseIf IsErectionAnalysis = 1 Then
            Erection_Sequence.Show()
        ElseIf HasPointLoads = 1 Then
            PointLoads.Show()
        ElseIf HasWindLoad = 1 Then
            Wind.Show()
        ElseIf HasUniformLoads = 1 Then
            UniformLoads.Show()
        ElseIf HasThermalLoads = 1 Then
            ThermalLoads.Show()
        ElseIf IsPlacementAnalysis = 1 Then
            Studs.Show()
        End If
    End Sub
    ''' <summary>
    ''' Saves like Button4, then returns to Definition.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Button9_Click(New Object(), New EventArgs())
        Button3_Click(New Object(), New EventArgs())
        Me.Close()
        Definition.Show()
    End Sub
    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        Assignation_Help.Show()
    End Sub
    ''' <summary>
    ''' Same check as Button3_Click, but it only warns; it stores nothing.
    ''' </summary>
    Private Sub Button9_Click(sender As System.Object, e As System.EventArgs) Handles Button9.Click
        Dim rowcounter As Integer
        Try
            hasError = 0
            For rowcounter = 0 To Ncriticalpoints(TabControl1.SelectedIndex) - 2
                If Convert.ToInt32(DataGridView1.Item(3, rowcounter).Value) >= 1 And Convert.ToInt32(DataGridView1.Item(3, rowcounter).Value) <= Nxsections _
                    And Convert.ToInt32(DataGridView1.Item(3, rowcounter).Value) = Convert.ToDouble(DataGridView1.Item(3, rowcounter).Value) Then
                Else
                    hasError = hasError + 1
                End If
            Next
        Catch ex As Exception
            hasError = hasError + 1
        End Try
        If hasError > 0 Then
            MessageBox.Show("Please assign a profile number between 1 and N, where N is the overall number of different cross-sectional profiles", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub
    'Paste from Clipboard Codes
    Private Sub DataGridView1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyDown
        If e.Control AndAlso e.KeyCode = Keys.V Then
            PasteClipboard()
        End If
    End Sub
    ''' <summary>
    ''' Pastes tab-separated clipboard rows into the grid, starting at the first entry of
    ''' SelectedCells. Each clipboard line fills one grid row.
    ''' </summary>
    Private Sub PasteClipboard()
        Dim s As String
        Dim insertText As String()
        Dim cells As String()
        Dim lineIndex As Integer
        Dim cellIndex As Integer
        Dim startCellIndex As Integer
        Dim charIndex As Integer
        Dim rowIndex As Integer
        Try

            s = Clipboard.GetText()
            ' Windows text "a<CR><LF>b<CR><LF>" loses its last LF and splits on CR into "a",
            ' "<LF>b" and "". The empty last piece is skipped below, and the leading LF is removed
            ' by TrimStart.
            insertText = s.TrimEnd(Chr(10)).Split(Chr(13))
            rowIndex = DataGridView1.SelectedCells.Item(0).RowIndex
            startCellIndex = DataGridView1.SelectedCells.Item(0).ColumnIndex
            For lineIndex = 0 To insertText.Length - 1
                If (insertText(lineIndex) <> "") Then
                    cells = insertText(lineIndex).Split(Chr(9))

                    cellIndex = startCellIndex
                    ' Pasting starting in column 0 changes nothing, so segment numbers cannot be
                    ' overwritten.
                    If cellIndex > 0 Then
                        For charIndex = 0 To cells.Length - 1

                            ' Extra clipboard columns beyond the grid's last column are dropped
                            ' for that line.
                            If (cellIndex > DataGridView1.ColumnCount - 1) Then
                                Exit For
                            End If

                            ' Clipboard lines beyond the last grid row end the paste; earlier
                            ' lines stay written.
                            If (rowIndex > DataGridView1.Rows.Count - 1) Then
                                Return
                            End If

                            With DataGridView1(cellIndex, rowIndex)
                                .Value = cells(charIndex).TrimStart()
                            End With
                            cellIndex = cellIndex + 1
                        Next
                        rowIndex = rowIndex + 1
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
End Class
