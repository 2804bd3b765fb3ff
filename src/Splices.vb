''' <summary>
''' Edits the number of splices per girder in DataGridView1 and each girder's splice locations in
''' DataGridView2, with one tab per girder choosing which girder's locations are shown. Results go
''' into shared arrays: Nsplices holds the count per girder, and Variables.Splices holds the
''' locations indexed by girder and position; NsplicesAll, HasSplices and SaveSplices are also
''' updated. Grid and tab events route through Button2_Click (counts to location rows),
''' Button9_Click (validation with warnings) and Button3_Click (silent validation, then saving the
''' selected tab). Button4_Click and Button7_Click run Button9_Click then Button3_Click and read the
''' error fields that Button3_Click leaves behind to decide whether the form may close.
''' </summary>
Public Class Splices

    ''' <summary>
    ''' Counts DataGridView1 rows whose splice count is not a non-negative whole number; a caught
    ''' exception adds one and ends the loop.
    ''' </summary>
    Dim hasError1 As Integer
    ''' <summary>
    ''' Counts locations on the selected tab outside 0 to that girder's length; it is reset only
    ''' when hasError1 is zero, so after a count error it keeps its previous value.
    ''' </summary>
    Dim hasError2 As Integer

    Private Sub Splices_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            ' Button5 and Button6 copy girder 1's data to the other girders, so they are only
            ' shown when there is more than one girder.
            If Ngirders > 1 Then
                Button5.Show()
                Button6.Show()
            Else
                Button5.Hide()
                Button6.Hide()
            End If
        Catch ex As Exception
        End Try

        ' A positive SaveSplices means Button3_Click has saved before, so the grids are rebuilt
        ' from the stored arrays; zero means defaults are generated instead.
        If SaveSplices > 0 Then

            Try

                ' Row k-1 of DataGridView1 is girder k: column 0 holds the girder number and
                ' column 1 its splice count.
                DataGridView1.RowCount = Ngirders

                Dim j, i As Integer
                For i = 1 To Ngirders
                    DataGridView1.Item(0, i - 1).Value = i
                Next

                For j = 0 To Ngirders - 1
                    DataGridView1.Item(1, j).Value = Nsplices(j)
                Next

                Dim k As Integer

                Dim newTabPage As New TabPage
                TabControl1.TabPages.Clear()
                ' The tab index matches the girder row index used by Nsplices and by the first
                ' dimension of Variables.Splices.
                For k = 1 To Ngirders
                    newTabPage.Text = Convert.ToString(k)
                    TabControl1.TabPages.Add(Convert.ToString(k))
                Next
                TabControl1.SelectTab(0)
                TabControl1.SelectedTab.Text = "1"

                Dim ll As Integer
                ' Only girder 1's locations are loaded here because tab 0 is the one selected.
                DataGridView2.Rows.Clear()
                For ll = 0 To Nsplices(0) - 1
                    DataGridView2.Rows.Add(1)
                    DataGridView2.Item(0, ll).Value = ll + 1
                Next

                Dim lk As Integer
                For lk = 0 To Nsplices(0) - 1
                    DataGridView2.Item(1, lk).Value = Variables.Splices(0, lk)
                Next

            Catch ex As Exception
            End Try

        ElseIf SaveSplices = 0 Then

            Try
                ' The default path builds rows and tabs, sets every girder to 2 splices, then lets
                ' Button2_Click create the arrays and the location rows for the selected tab.
                Button1_Click(New Object(), New EventArgs())
            Catch ex As Exception
            End Try

            Dim l As Integer
            Try
                For l = 1 To Ngirders
                    DataGridView1.Item(1, l - 1).Value = 2
                Next
            Catch ex As Exception
            End Try

            Try
                Button2_Click(New Object(), New EventArgs())
            Catch ex As Exception
            End Try

            Try
                ' The defaults are third points of girder 1; for example, with Lengths(0) = 90 the
                ' splices sit at 30 and 60.
                DataGridView2.Item(1, 0).Value = 1.0 * Lengths(0) / 3.0
                DataGridView2.Item(1, 1).Value = 2.0 * Lengths(0) / 3.0
            Catch ex As Exception
            End Try

            ' This validates and saves tab 0, then copies girder 1's locations to every other
            ' girder, so all girders start with the same two splices.
            Button6_Click(New Object(), New EventArgs())

        End If

    End Sub

    ''' <summary>
    ''' Sizes DataGridView1 to one row per girder, numbers column 0, recreates one tab per girder
    ''' and selects the first.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        DataGridView1.RowCount = Ngirders

        Dim i As Integer
        For i = 1 To Ngirders
            DataGridView1.Item(0, i - 1).Value = i
        Next

        Dim k As Integer

        Dim newTabPage As New TabPage
        TabControl1.TabPages.Clear()
        For k = 1 To Ngirders
            newTabPage.Text = Convert.ToString(k)
            TabControl1.TabPages.Add(Convert.ToString(k))
        Next
        TabControl1.SelectTab(0)
        TabControl1.SelectedTab.Text = "1"

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        ' The arrays are created only when missing, so stored data survives later calls;
        ' Variables.Splices has 101 slots per girder (0 to 100), but the save and copy loops use
        ' the first 100.
        If Nsplices Is Nothing Then
            ReDim Nsplices(0 To Ngirders - 1)
        End If

        If Variables.Splices Is Nothing Then
            ReDim Variables.Splices(0 To Ngirders - 1, 0 To 100)
        End If

        Dim i As Integer
        Try
            hasError1 = 0
            For i = 0 To Ngirders - 1
                ' A count passes when it is at least 0 and equal to its Int, so 2 passes while 2.5
                ' and -1 fail; a value that cannot be compared throws, and the Catch counts it as
                ' one error.
                If Not ((DataGridView1.Item(1, i).Value >= 0) And (DataGridView1.Item(1, i).Value = Int(DataGridView1.Item(1, i).Value))) Then
                    hasError1 = hasError1 + 1
                End If
            Next
        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try

        If hasError1 > 0 Then
            MessageBox.Show("Please enter positive number of splices (or cross-sectional transition points)", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        Dim j As Integer
        Try
            ' The check runs again without a message, and its result alone decides whether the
            ' counts are copied.
            hasError1 = 0
            For j = 0 To Ngirders - 1
                If Not ((DataGridView1.Item(1, j).Value >= 0) And (DataGridView1.Item(1, j).Value = Int(DataGridView1.Item(1, j).Value))) Then
                    hasError1 = hasError1 + 1
                End If
            Next
        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try

        If hasError1 = 0 Then

            Try
                For j = 0 To Ngirders - 1
                    ' Nsplices is updated only when every count row is valid.
                    Nsplices(j) = DataGridView1.Item(1, j).Value
                Next
            Catch ex As Exception
            End Try

            ' The selected girder gets nsp numbered rows, and the first Nsplices(s) of them are
            ' filled from Variables.Splices. Nsplices(s) has just been set to nsp, so both counts
            ' agree.
            Dim s As Integer = TabControl1.SelectedIndex
            Dim nsp As Integer = DataGridView1.Item(1, s).Value
            Dim k As Integer
            DataGridView2.Rows.Clear()

            For k = 1 To nsp
                DataGridView2.Rows.Add(1)
                DataGridView2.Item(0, k - 1).Value = k
            Next

            Dim l As Integer
            Try
                Do While l < Nsplices(s)
                    DataGridView2.Item(1, l).Value = Variables.Splices(s, l)
                    l = l + 1
                Loop
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Finishing any edit in a location cell validates silently and saves the selected tab.
    ''' </summary>
    Private Sub DataGridView2_CellEndEdit(sender As Object, e As EventArgs) Handles DataGridView2.CellEndEdit
        Button3_Click(New Object(), New EventArgs())
    End Sub

    Private Sub TabControl1_Click(sender As Object, e As EventArgs) Handles TabControl1.Click
        Button9_Click(New Object(), New EventArgs())
    End Sub

    ''' <summary>
    ''' Hovering saves the selected tab's locations. SelectedIndexChanged only reloads and never
    ''' saves, so edits not stored by this or by CellEndEdit are lost when the tab changes.
    ''' </summary>
    Private Sub TabControl1_MouseHover(sender As Object, e As EventArgs) Handles TabControl1.MouseHover
        Button9_Click(New Object(), New EventArgs())
        Button3_Click(New Object(), New EventArgs())
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged

        ' CancelEdit discards an edit in progress rather than committing it; a girder with a count
        ' of zero shows an empty grid.
        DataGridView2.CancelEdit()
        DataGridView2.Rows.Clear()
        Dim s As Integer = TabControl1.SelectedIndex
        Dim k, kk As Integer
        k = 0
        kk = 0

        Try
            If Nsplices(s) > 0 Then
                Do While k < Nsplices(s)
                    DataGridView2.Rows.Add(1)
                    k = k + 1
                Loop
                Do While kk < Nsplices(s)
                    DataGridView2.Item(0, kk).Value = kk + 1
                    DataGridView2.Item(1, kk).Value = Variables.Splices(s, kk)
                    kk = kk + 1
                Loop
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Copies girder 1's count into the other rows of the grid only; Nsplices changes when
    ''' Button2_Click or Button3_Click next reads the grid.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click

        Try
            Dim j As Integer
            For j = 1 To Ngirders - 1
                DataGridView1.Item(1, j).Value = DataGridView1.Item(1, 0).Value
            Next
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Whichever tab is selected, the copy source is girder 1's stored locations, and counts are
    ''' not copied, so matching counts need Button5.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click

        Button9_Click(New Object(), New EventArgs())
        Button3_Click(New Object(), New EventArgs())

        Dim j, k As Integer
        Try
            For j = 1 To Ngirders - 1
                k = 0
                Do While k <= 99
                    Variables.Splices(j, k) = Variables.Splices(0, k)
                    k = k + 1
                Loop
            Next
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        Dim i As Integer
        Try
            hasError1 = 0
            For i = 0 To Ngirders - 1
                If Not ((DataGridView1.Item(1, i).Value >= 0) And (DataGridView1.Item(1, i).Value = Int(DataGridView1.Item(1, i).Value))) Then
                    hasError1 = hasError1 + 1
                End If
            Next
        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try

        Dim j As Integer
        If hasError1 = 0 Then
            Try
                hasError2 = 0
                ' The loop covers the selected girder's count from DataGridView1; with a length of
                ' 90, both 0 and 90 pass but 95 fails. Too few location rows cause an index error,
                ' counted as one.
                For j = 0 To DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1
                    If Not ((DataGridView2.Item(1, j).Value >= 0) And (DataGridView2.Item(1, j).Value <= Lengths(TabControl1.SelectedIndex))) Then
                        hasError2 = hasError2 + 1
                    End If
                Next
            Catch ex As Exception
                hasError2 = hasError2 + 1
            End Try
        End If

        ' Nothing is saved unless both checks pass.
        If hasError1 = 0 And hasError2 = 0 Then

            Try
                For j = 0 To Ngirders - 1
                    Nsplices(j) = DataGridView1.Item(1, j).Value
                Next
            Catch ex As Exception
            End Try

            Try
                ' Totals the counts of all girders; for example, counts 2, 3 and 0 give 5.
                NsplicesAll = 0
                For j = 0 To Ngirders - 1
                    NsplicesAll = NsplicesAll + Nsplices(j)
                Next
            Catch ex As Exception
            End Try

            Try
                Dim s As Integer = TabControl1.SelectedIndex
                Dim nsp As Integer = DataGridView1.Item(1, s).Value
                Dim k As Integer = 0
                ' All 100 slots of the selected girder are zeroed before the first nsp are
                ' written, so lowering a count leaves no old locations behind.
                Do While k < 100
                    Try
                        Variables.Splices(s, k) = 0.0
                    Catch ex As Exception
                    End Try
                    k = k + 1
                Loop
                k = 0
                Do While k < nsp
                    Variables.Splices(s, k) = DataGridView2.Item(1, k).Value
                    k = k + 1
                Loop

                ' SaveSplices counts saves; any positive value makes Splices_Load reload from the
                ' arrays.
                SaveSplices = SaveSplices + 1

                ' HasSplices becomes 1 when any girder has a positive count, otherwise 0.
                Dim t As Integer = 0
                Dim tt As Integer
                Try
                    For tt = 0 To Ngirders - 1
                        If Nsplices(tt) > 0 Then
                            t = t + 1
                        ElseIf Nsplices(tt) = 0 Then
                            t = t + 0
                        End If
                    Next
                    If t > 0 Then
                        HasSplices = 1
                    ElseIf t = 0 Then
                        HasSplices = 0
                    End If
                Catch ex As Exception
                End Try

            Catch ex As Exception
            End Try

        End If

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        ' Checks with warnings, then saves; the form stays open when the checks fail.
        Button9_Click(New Object(), New EventArgs())
        Button3_Click(New Object(), New EventArgs())
        If hasError1 + hasError2 > 0 Then Exit Sub

        ' The next form is the first enabled feature in this fixed order, and Segments is shown
        ' when none is set.
        Me.Close()
        If HasStiffeners = 1 Then
            Stiffeners.Show()
        ElseIf HasDiaphragms = 1 Then
            Diaphragms.Show()
        ElseIf HasKframes = 1 Then
            Kframes.Show()
        ElseIf HasXframes = 1 Then
            Xframes2.Show()
        ElseIf HasLateralT = 1 Then
            LateralTrusses.Show()
        ElseIf HasStruts = 1 Then
            Struts.Show()
        ElseIf HasExtStiffeners = 1 Then
            ExternalStiffeners.Show()
        ElseIf HasExtDiaphragms = 1 Then
            ExternalDiaphragms.Show()
        ElseIf HasExtKframes = 1 Then
            ExternalKframes.Show()
        ElseIf HasTempSupports = 1 Then
            TempSupports.Show()
        ElseIf HasDappedEnds = 1 Then
            DappedEnds.Show()
        ElseIf HasSprings = 1 Then
            Springs.Show()
        ElseIf IsPlacementAnalysis = 1 Then
            Deck_Placement.Show()
        ElseIf HasAdditionalSupports = 1 Then
            Additional_Supports.Show()
        ElseIf HasAdditionalKeyPoints = 1 Then
            AdditionalKeyPoints.Show()
        Else
            Segments.Show()
        End If

    End Sub


    ''' <summary>
    ''' Checks and saves the same way Button4 does, then goes to Supports when HasSupports is 1,
    ''' otherwise to Define.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Button9_Click(New Object(), New EventArgs())
        Button3_Click(New Object(), New EventArgs())
        If hasError1 + hasError2 > 0 Then Exit Sub

        Me.Close()
        If HasSupports = 1 Then
            Supports.Show()
        Else
            Define.Show()
        End If

    End Sub

    ''' <summary>
    ''' Editing a count rebuilds the location rows of the selected tab through Button2_Click.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(sender As Object, e As EventArgs) Handles DataGridView1.CellEndEdit
        Button2_Click(New Object(), New EventArgs())
    End Sub

    ''' <summary>
    ''' Runs the same checks as Button3_Click but shows a warning for each failing check and saves
    ''' nothing.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click

        Dim i As Integer
        Try
            hasError1 = 0
            For i = 0 To Ngirders - 1
                If Not ((DataGridView1.Item(1, i).Value >= 0) And (DataGridView1.Item(1, i).Value = Int(DataGridView1.Item(1, i).Value))) Then
                    hasError1 = hasError1 + 1
                End If
            Next
        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try

        If hasError1 > 0 Then
            MessageBox.Show("Please enter positive number of splices (or cross-sectional transition points)", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        Dim j As Integer
        If hasError1 = 0 Then
            Try
                hasError2 = 0
                For j = 0 To DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1
                    If Not ((DataGridView2.Item(1, j).Value >= 0) And (DataGridView2.Item(1, j).Value <= Lengths(TabControl1.SelectedIndex))) Then
                        hasError2 = hasError2 + 1
                    End If
                Next
            Catch ex As Exception
                hasError2 = hasError2 + 1
            End Try
            If hasError2 > 0 Then
                MessageBox.Show("The splices (or cross-sectional transition points) must be located somewhere between the ends of the girder", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If

    End Sub

    Private Sub DataGridView2_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView2.KeyDown
        ' Ctrl+V in the location grid pastes clipboard text starting at the selected cell.
        If e.Control AndAlso e.KeyCode = Keys.V Then
            PasteClipboard()
        End If
    End Sub

    Private Sub PasteClipboard()
        Dim s As String
        Dim row As String()
        Dim c As Integer
        Dim r As Integer
        Dim iCol As Integer
        Dim iC As Integer
        Dim iRow As Integer
        Dim lines() As String

        Try
            s = Clipboard.GetText()
            ' The text is split into lines; before the empty test each line has any leading line
            ' feed removed, so blank lines, such as one after a final line break, are skipped.
            lines = s.Split(ControlChars.CrLf)
            iRow = DataGridView2.SelectedCells(0).RowIndex
            iCol = DataGridView2.SelectedCells(0).ColumnIndex

            For r = 0 To lines.Length - 1
                If lines(r).TrimStart(ControlChars.Lf) <> "" Then
                    row = lines(r).Split(ControlChars.Tab)
                    c = iCol
                    ' Nothing is pasted when the first selected cell is in column 0, which holds
                    ' the row numbers.
                    If c > 0 Then
                        For iC = 0 To row.Length - 1
                            ' Tab-separated values fill columns to the right, and values past the
                            ' last column are dropped.
                            If c > DataGridView2.ColumnCount - 1 Then
                                Exit For
                            End If
                            ' Pasting stops at the last existing row; no rows are added.
                            If iRow > DataGridView2.Rows.Count - 1 Then
                                Exit Sub
                            End If
                            With DataGridView2(c, iRow)
                                ' Pasted values are stored as trimmed text and are not validated
                                ' or saved until Button3_Click next runs.
                                .Value = row(iC).TrimStart()
                            End With
                            c += 1
                        Next
                        iRow += 1
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

End Class
