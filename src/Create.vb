''' <summary>
''' Edits a mesh size for each segment of each girder, plus three element counts, and keeps them in
''' shared values (Mesh, NWebElts, NBFElts, NExtDElts) held outside the form. One tab per girder
''' drives a grid whose rows are the segments between consecutive critical points of that girder,
''' with the size in column 3. Button9 checks the shown grid and warns, while Button3 checks
''' silently and writes the grid to Mesh only when both checks pass; several actions call Button9
''' and then Button3 in that order. A successful store raises SaveMesh, which makes Load restore the
''' stored values instead of applying defaults. Button5 spreads the shown girder's sizes to every
''' other girder.
''' </summary>
Public Class Create
    ''' <summary>
    ''' These are counts from the latest check of the shown girder: hasError counts sizes that are
    ''' not positive or can't be read, and hasError2 counts segments that would get fewer than one
    ''' element. Button5 reads both after Button3 to decide whether to copy.
    ''' </summary>
    Dim hasError, hasError2 As Integer

    Private Sub Create_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Checking whether the model has external diaphragms
        If HasExtDiaphragms = 0 Then
            Label3.Hide()
            NumericUpDown3.Hide()
        Else
            Label3.Show()
            NumericUpDown3.Show()
        End If

        Try
            ' With a single girder there is no other girder to copy sizes to, so the copy button
            ' is hidden.
            If Ngirders = 1 Then
                Button5.Hide()
            End If
        Catch Ex As Exception
        End Try

        ' SaveMesh above zero means Button3 has stored valid sizes at least once, so those are
        ' shown; zero means defaults are applied; a negative value takes neither branch.
        If SaveMesh > 0 Then
            'Reading values from variables
            Try
                Dim TabControl1_tbPg As New TabPage
                TabControl1.TabPages.Clear()
                ' Each tab is titled with its girder number, 1 to Ngirders, because Add turns the
                ' integer into the tab text.
                For i = 1 To Ngirders
                    TabControl1_tbPg.Text = i
                    TabControl1.TabPages.Add(i)
                Next
                'All tabs selected by default: 0
                TabControl1.SelectTab(0)
                TabControl1.SelectedTab.Text = "1"
                ' NumericUpDown throws if a stored count lies outside 4 to 8, such as the 0 of a
                ' model saved before its mesh was set. The tabs are built by then, and the
                ' up-downs keep their 4.
                NumericUpDown1.Value = NWebElts
                NumericUpDown2.Value = NBFElts
                NumericUpDown3.Value = NExtDElts
            Catch Ex As Exception 'Do nothing
            End Try

            'Data grid view
            Try
                ' Only girder 0 is loaded here. n critical points give n-1 segments, so 5 points
                ' give rows 0 to 3, and row 2 runs from Criticalpoints(0,2) to
                ' Criticalpoints(0,3).
                DataGridView1.RowCount = Ncriticalpoints(0) - 1
                For row = 0 To Ncriticalpoints(0) - 2
                    DataGridView1(0, row).Value = row + 1
                Next
                Dim row2 = 0
                Do While row2 < Ncriticalpoints(0) - 1
                    DataGridView1(1, row2).Value = Format(Convert.ToSingle(Criticalpoints(0, row2)), "###0.#")
                    DataGridView1(2, row2).Value = Format(Convert.ToSingle(Criticalpoints(0, row2 + 1)), "###0.#")
                    DataGridView1(3, row2).Value = Mesh(0, row2)
                    row2 += 1
                Loop

                'Data grid view
                row2 = 0
                Do While row2 < Ncriticalpoints(0) - 1
                    ' A stored size of 0 is shown as the default 18, which Button3 would otherwise
                    ' reject as not positive.
                    If DataGridView1(3, row2).Value = 0 Then
                        DataGridView1(3, row2).Value = 18
                    End If
                    row2 += 1
                Loop
            Catch Ex As Exception
            End Try
        ElseIf SaveMesh = 0 Then
            'Default choice
            NWebElts = 4
            ' The up-downs themselves are not set here, and Button3 replaces these counts with the
            ' up-down values when it stores.
            NBFElts = 4
            NExtDElts = 4

            Try
                ' Builds the tabs and fills columns 0 to 2 for girder 0, leaving column 3 to the
                ' loop below.
                Button1_Click(New Object, New EventArgs)
            Catch ex As Exception
            End Try

            Try
                Dim row2 = 0
                Do While row2 < Ncriticalpoints(TabIndex) - 1
                    DataGridView1(3, row2).Value = 18.0F
                    row2 += 1
                Loop
            Catch ex As exception
            End Try

            ' Checks the default 18s with warnings, stores them for the shown girder and copies
            ' them to the others, so every girder starts with sizes and SaveMesh becomes positive.
            Button5_Click(New Object, New EventArgs)
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim TabControl1_tbPg As New TabPage
        'Tabs
        TabControl1.TabPages.Clear()
        For i = 1 To Ngirders
            TabControl1_tbPg.Text = i
            TabControl1.TabPages.Add(i)
        Next
        'All tabs selected by default: 0
        TabControl1.SelectTab(0)
        TabControl1.SelectedTab.Text = "1"

        'Data grid view
        DataGridView1.Rows.Clear()
        Dim row = 0
        Dim row2 = 0
        ' tab is fixed at 0, so this always shows the first girder's segments and leaves column 3
        ' empty.
        Dim tab = 0
        Try
            If Ncriticalpoints(tab) > 0 Then
                Do While row < Ncriticalpoints(tab) - 1
                    DataGridView1.Rows.Add(1)
                    row += 1
                Loop
                Do While row2 < Ncriticalpoints(tab) - 1
                    DataGridView1(0, row2).Value = row2 + 1
                    DataGridView1(1, row2).Value = Format(Convert.ToSingle(Criticalpoints(tab, row2)), "###0.#")
                    DataGridView1(2, row2).Value = Format(Convert.ToSingle(Criticalpoints(tab, row2 + 1)), "###0.#")
                    row2 += 1
                Loop
            End If
        Catch ex As exception
        End Try

    End Sub

    Private Sub DataGridView1_CellEndEdit(sender As Object, e As EventArgs) Handles DataGridView1.CellEndEdit
        ' Each finished cell edit is stored at once when the whole grid is valid; if the grid is
        ' invalid, nothing is stored and no warning appears.
        Button3_Click(New Object, New EventArgs)
    End Sub

    Private Sub TabControl1_Click(sender As Object, e As EventArgs) Handles TabControl1.Click
        ' Clicking a tab only warns; it stores nothing.
        Button9_Click(New Object, New EventArgs)
    End Sub

    Private Sub TabControl1_MouseHover(sender As Object, e As EventArgs) Handles TabControl1.MouseHover
        Button9_Click(New Object, New EventArgs)
        Button3_Click(New Object, New EventArgs)
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        'Data grid view
        DataGridView1.CancelEdit()
        DataGridView1.Rows.Clear()
        Dim tab = TabControl1.SelectedIndex
        Dim row = 0
        Dim row2 = 0
        ' SelectedIndex is -1 when no tab is selected, and girder 0 is used then.
        If tab < 0 Then
            tab = 0
        End If
        Try
            If Ncriticalpoints(tab) > 0 Then
                Do While row < Ncriticalpoints(tab) - 1
                    DataGridView1.Rows.Add(1)
                    row += 1
                Loop
                Do While row2 < Ncriticalpoints(tab) - 1
                    DataGridView1(0, row2).Value = row2 + 1
                    DataGridView1(1, row2).Value = Format(Convert.ToSingle(Criticalpoints(tab, row2)), "###0.#")
                    DataGridView1(2, row2).Value = Format(Convert.ToSingle(Criticalpoints(tab, row2 + 1)), "###0.#")
                    ' Unlike Button1, this fills column 3 from Mesh, so changing tabs shows the
                    ' stored sizes of the newly selected girder.
                    DataGridView1(3, row2).Value = Mesh(tab, row2)
                    row2 += 1
                Loop
            End If
        Catch ex As exception
        End Try

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            ' The loop starts at row 1 because row 0 is the source. The copy changes only the
            ' grid; Mesh changes when Button3 next runs.
            Dim row2 = 1
            Dim tab = TabControl1.SelectedIndex
            Do While row2 < Ncriticalpoints(tab) - 1 'Default for PPs uniform mesh size
                DataGridView1(3, row2).Value = DataGridView1(3, 0).Value
                row2 += 1
            Loop
        Catch ex As exception
        End Try
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' Button9 only shows the warnings and Button3 only stores. The shown girder is saved
        ' before its sizes are copied to the others, and nothing is copied if it is invalid.
        Button9_Click(New Object, New EventArgs)
        Button3_Click(New Object, New EventArgs)
        Dim i, j, k, src As Integer
        If hasError <> 0 Or hasError2 <> 0 Then Exit Sub
        src = TabControl1.SelectedIndex
        If src < 0 Then src = 0
        Try
            For i = 0 To Ngirders - 1
                If i <> src Then
                    ' The copy runs over the shown girder's segment count whatever the target's
                    ' count, so a target with fewer points also receives entries past its last
                    ' segment.
                    For j = 0 To Ncriticalpoints(src) - 2
                        Mesh(i, j) = Mesh(src, j)
                    Next
                    ' A girder with more critical points than the shown girder has segments that
                    ' it lacks. Those extra segments take the size of its first segment.
                    If Ncriticalpoints(i) > Ncriticalpoints(src) Then
                        ' Example: a shown girder with 4 points has 3 segments (j 0 to 2), so a
                        ' girder with 6 points takes Mesh(src,0) for k 3 and 4.
                        For k = Ncriticalpoints(src) - 1 To Ncriticalpoints(i) - 2
                            Mesh(i, k) = Mesh(src, 0)
                        Next
                    End If
                End If
            Next
        Catch ex As exception
        End Try
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim i, col, tab As Integer
        Try
            hasError = 0
            ' An empty cell fails the > 0 test and counts as one error. Text that can't be
            ' compared throws, adds one and ends the loop.
            For i = 0 To Ncriticalpoints(TabControl1.SelectedIndex) - 2
                If DataGridView1(3, i).Value > 0 Then
                Else
                    hasError += 1
                End If
            Next
        Catch ex As Exception
            hasError += 1
        End Try

        ' The element check divides by the size, so it runs only when every size is positive.
        If hasError = 0 Then
            Try
                hasError2 = 0
                For i = 0 To Ncriticalpoints(TabControl1.SelectedIndex) - 2
                    ' Columns 1 and 2 hold formatted text and are converted when subtracted, and
                    ' the length times 12 divided by the size gives the element count. A segment
                    ' from 10.0 to 12.5 with size 18 gives 30/18, about 1.67, and passes; size 36
                    ' gives 0.83 and fails.
                    If ((DataGridView1(2, i).Value - DataGridView1(1, i).Value) * 12.0F) / DataGridView1(3, i).Value >= 1.0F Then
                    Else
                        hasError2 += 1
                    End If
                Next
            Catch ex As Exception
                hasError2 += 1
            End Try

        End If

        If hasError = 0 And hasError2 = 0 Then
            ' The element counts are taken from the up-downs only on a valid store, so they stay
            ' unchanged while the grid has errors.
            NWebElts = NumericUpDown1.Value
            NBFElts = NumericUpDown2.Value
            NExtDElts = NumericUpDown3.Value
            Try
                tab = TabControl1.SelectedIndex
                For col = 0 To Ncriticalpoints(tab) - 2
                    Mesh(tab, col) = DataGridView1(3, col).Value
                Next
                ' SaveMesh counts stores, and any positive value makes Load restore the saved
                ' values.
                SaveMesh += 1
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' If the check fails, the warning shows and nothing is stored, but the form still closes
        ' and the Definition form opens.
        Button9_Click(New Object, New EventArgs)
        Button3_Click(New Object, New EventArgs)
        Me.Close()
        Definition.Show()
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ' Works as Button4 does, except that the Segments form opens next.
        Button9_Click(New Object, New EventArgs)
        Button3_Click(New Object, New EventArgs)
        Me.Close()
        Segments.Show()
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Dim i As Integer
        Try
            hasError = 0
            ' Runs the same checks and counting as Button3, but only shows messages and stores
            ' nothing.
            For i = 0 To Ncriticalpoints(TabControl1.SelectedIndex) - 2
                If Not DataGridView1(3, i).Value > 0 Then
                    hasError += 1
                End If
            Next
        Catch ex As Exception
            hasError += 1
        End Try
        'If a value is not positive, raise warning
        If hasError > 0 Then
            MessageBox.Show("Please enter a positive mesh size for each segment", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        ' When a size is not positive, hasError2 keeps its earlier value; storing and copying are
        ' blocked by hasError anyway.
        If hasError = 0 Then
            Try
                hasError2 = 0
                For i = 0 To Ncriticalpoints(TabControl1.SelectedIndex) - 2
                    If Not ((DataGridView1(2, i).Value - DataGridView1(1, i).Value) * 12.0F) / DataGridView1(3, i).Value >= 1.0F Then
                        hasError2 += 1
                    End If
                Next
            Catch ex As Exception
                hasError2 += 1
            End Try

            If hasError2 > 0 Then
                MessageBox.Show("There must be at least 1 element for each segment. Please check the mesh size", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        End If
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        MessageBox.Show("The approximate mesh size is an estimation of the actual mesh size in case it is not a divisor of the segment length", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    'Paste from Excel
    Private Sub DataGridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyDown
        If e.Control = True AndAlso e.KeyCode = Keys.V Then
            PasteClipboard()
        End If
    End Sub


    Private Sub PasteClipboard()
        Try
            Dim s As String = Clipboard.GetText()
            ' Lines are split on CR only, so the LF of a CRLF stays at the start of the next line,
            ' which the Trim test ignores and TrimStart strips from its first cell.
            ' "18\t24\r\n20\r\n" gives "18\t24", "\n20" and "\n", and the last one is skipped as
            ' empty.
            Dim lines() As String = s.Split(vbCr)
            Dim cells() As String
            ' Pasting starts at the first entry of SelectedCells. With no selection, the exception
            ' is swallowed and nothing is pasted.
            Dim row As Integer = DataGridView1.SelectedCells(0).RowIndex
            Dim col As Integer = DataGridView1.SelectedCells(0).ColumnIndex
            For i As Integer = 0 To lines.Length - 1
                If lines(i).Trim(ControlChars.Lf) <> "" Then
                    cells = lines(i).Split(vbTab)
                    Dim x As Integer = col
                    ' A paste anchored in column 0 skips every line and changes nothing, so the
                    ' numbering column is never written.
                    If x > 0 Then
                        For j As Integer = 0 To cells.Length - 1
                            ' Cells past the last column are dropped, while the first line that
                            ' runs past the last row ends the whole paste.
                            If x > DataGridView1.ColumnCount - 1 Then Exit For
                            If row > DataGridView1.Rows.Count - 1 Then Exit Sub
                            With DataGridView1.Item(x, row)
                                .Value = cells(j).TrimStart()
                            End With
                            x += 1
                        Next
                        row += 1
                    End If
                End If
            Next
        Catch
        End Try
    End Sub
End Class
