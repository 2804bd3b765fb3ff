''' <summary>
''' Edits stud inputs (spacing, studs per row and diameter) for each segment between consecutive
''' critical points of every girder, with one tab per girder. Values live in shared arrays indexed
''' by girder and segment. The grid holds only the selected girder, and changing tab rebuilds it
''' from those arrays, so grid edits reach the arrays only through Button3_Click, which validates
''' the grid and saves it. Button9_Click repeats the validation only to warn the user. On a first
''' visit (SaveStuds = 0), defaults are written and Button5_Click copies girder 0 to every girder;
''' Button4 and Button6 save, close the form and open a form chosen from shared analysis flags.
''' </summary>
Public Class Studs

    ' Variable
    Dim hasError As Integer

    ' Loading of the form
    Private Sub Create_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' SaveStuds counts successful saves by Button3_Click, so a positive value means the arrays
        ' already hold stud values, which are redisplayed rather than defaulted.
        If SaveStuds > 0 Then

            Try
                ' With a single girder there is nothing to copy girder 0 onto, so that button is
                ' hidden.
                If Ngirders = 1 Then
                    Button5.Hide()
                End If
            Catch ex As Exception

            End Try

            ' One tab per girder, captioned 1 to Ngirders, so tab index i matches girder index i
            ' in the arrays.
            Try
                Dim y As New TabPage
                TabControl1.TabPages.Clear()
                For x As Integer = 1 To Ngirders
                    y.Text = Convert.ToString(x)
                    TabControl1.TabPages.Add(Convert.ToString(x))
                Next
                TabControl1.SelectTab(0)
                TabControl1.SelectedTab.Text = "1"
            Catch ex As Exception

            End Try

            ' Row s is the segment from critical point s to s+1, so a girder with 4 critical
            ' points gets 3 rows. The "###0.#" format keeps at most one decimal, e.g. 37.56 shows
            ' as 37.6 and 120 as 120. Only girder 0 is loaded, matching the first selected tab.
            Try
                DataGridView1.RowCount = Ncriticalpoints(0) - 1
                For s As Integer = 0 To Ncriticalpoints(0) - 2 Step 1
                    DataGridView1.Item(0, s).Value = s + 1
                Next
                For s As Integer = 0 To Ncriticalpoints(0) - 2 Step 1
                    DataGridView1.Item(1, s).Value = Format(Convert.ToSingle(Criticalpoints(0, s)), "###0.#")
                    DataGridView1.Item(2, s).Value = Format(Convert.ToSingle(Criticalpoints(0, s + 1)), "###0.#")
                    DataGridView1.Item(3, s).Value = StudsSpacing(0, s)
                    DataGridView1.Item(4, s).Value = NStudsPerRow(0, s)
                    DataGridView1.Item(5, s).Value = StudDiameter(0, s)
                Next
            Catch ex As Exception

            End Try

            ' If every row shows zero studs per row, the values are treated as never entered and
            ' replaced by defaults of spacing 1, 3 studs per row and diameter 0.75. A single
            ' nonzero count keeps all rows as they are.
            Try
                Dim noinputs As Integer = 1
                Dim s As Integer = 0
                While s < Ncriticalpoints(TabIndex) - 1
                    If DataGridView1.Item(4, s).Value = 0 Then

                    Else
                        noinputs = 0
                    End If
                    s = s + 1
                End While

                If noinputs = 1 Then

                    s = 0
                    While s < Ncriticalpoints(TabIndex) - 1
                        DataGridView1.Item(3, s).Value = CSng(1)
                        DataGridView1.Item(4, s).Value = 3
                        DataGridView1.Item(5, s).Value = CSng(3 / 4)
                        s = s + 1
                    End While
                End If
            Catch ex As Exception

            End Try

        ElseIf SaveStuds = 0 Then

            ' First visit: build the tabs and the location columns of girder 0.
            Try
                Button1_Click(New Object(), New EventArgs())
            Catch ex As Exception

            End Try

            Try
                Dim s As Integer = 0
                While s < Ncriticalpoints(TabIndex) - 1
                    DataGridView1.Item(3, s).Value = CSng(1)
                    DataGridView1.Item(4, s).Value = 3
                    DataGridView1.Item(5, s).Value = CSng(3 / 4)
                    s = s + 1
                End While
            Catch ex As Exception

            End Try

            ' Validates and saves the defaults into girder 0, which raises SaveStuds when they
            ' pass, so the next load takes the first branch. It then copies them to every other
            ' girder.
            Button5_Click(New Object(), New EventArgs())
        End If

    End Sub

    'Button to build the girder tabs and fill the segment locations of the first girder
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' Tabs are rebuilt from scratch, so any selected tab resets to girder 1.
        Dim y As New TabPage
        TabControl1.TabPages.Clear()
        For x As Integer = 1 To Ngirders
            y.Text = Convert.ToString(x)
            TabControl1.TabPages.Add(Convert.ToString(x))
        Next
        TabControl1.SelectTab(0)
        TabControl1.SelectedTab.Text = "1"

        DataGridView1.Rows.Clear()

        Dim index As Integer = 0
        Dim s As Integer = 0
        Dim k As Integer = 0

        Try
            ' With no critical points the grid stays empty; with some, only the number and
            ' location columns are filled and the stud columns are left blank.
            If Ncriticalpoints(index) > 0 Then

                While s < Ncriticalpoints(index) - 1
                    DataGridView1.Rows.Add(1)
                    s = s + 1
                End While

                While k < Ncriticalpoints(index) - 1
                    DataGridView1.Item(0, k).Value = k + 1
                    DataGridView1.Item(1, k).Value = Format(Convert.ToSingle(Criticalpoints(index, k)), "###0.#")
                    DataGridView1.Item(2, k).Value = Format(Convert.ToSingle(Criticalpoints(index, k + 1)), "###0.#")
                    k = k + 1
                End While

            End If
        Catch ex As Exception

        End Try

    End Sub

    'When cell editing ends
    Private Sub DataGridView1_CellEndEdit(sender As Object, e As EventArgs) Handles DataGridView1.CellEndEdit
        ' Each finished cell edit revalidates the whole grid and saves it into the selected
        ' girder's arrays only if every row passes.
        Button3_Click(New Object(), New EventArgs())
    End Sub

    'Check the inputs when a tab is clicked or hovered
    Private Sub TabControl1_Click(sender As Object, e As EventArgs) Handles TabControl1.Click
        ' A click only warns about invalid rows; nothing is saved here.
        Button9_Click(New Object(), New EventArgs())
    End Sub
    Private Sub TabControl1_MouseHover(sender As Object, e As EventArgs) Handles TabControl1.MouseHover
        ' Hovering also saves. This matters because SelectedIndexChanged rebuilds the grid from
        ' the arrays, which drops any grid values not yet saved.
        Button9_Click(New Object(), New EventArgs())
        Button3_Click(New Object(), New EventArgs())
    End Sub

    'Refill data when another tab is selected to show another girder
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged

        ' The pending cell edit is discarded before the rows it belongs to are cleared.
        DataGridView1.CancelEdit()
        DataGridView1.Rows.Clear()

        ' The tab index is the girder index into all the shared arrays.
        Dim index As Integer = TabControl1.SelectedIndex
        Dim s As Integer = 0
        Dim k As Integer = 0

        Try
            If Ncriticalpoints(index) > 0 Then

                While s < Ncriticalpoints(index) - 1
                    DataGridView1.Rows.Add(1)
                    s = s + 1
                End While

                While k < Ncriticalpoints(index) - 1
                    DataGridView1.Item(0, k).Value = k + 1
                    DataGridView1.Item(1, k).Value = Format(Convert.ToSingle(Criticalpoints(index, k)), "###0.#")
                    DataGridView1.Item(2, k).Value = Format(Convert.ToSingle(Criticalpoints(index, k + 1)), "###0.#")
                    ' Unlike Button1_Click, the saved stud values are shown as well.
                    DataGridView1.Item(3, k).Value = StudsSpacing(index, k)
                    DataGridView1.Item(4, k).Value = NStudsPerRow(index, k)
                    DataGridView1.Item(5, k).Value = StudDiameter(index, k)
                    k = k + 1
                End While

            End If
        Catch ex As Exception

        End Try

    End Sub

    'Button Uniform to copy inputs of the first row to all other rows of the current girder
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            Dim k As Integer = TabControl1.SelectedIndex

            ' Row 0 is the source, so copying starts at row 1. Only the grid changes. Because
            ' setting values in code ends no cell edit, the arrays are updated at the next
            ' Button3_Click, for example on hover, Next or Back.
            Dim s As Integer = 1
            While s < Ncriticalpoints(k) - 1
                DataGridView1.Item(3, s).Value = DataGridView1.Item(3, 0).Value
                DataGridView1.Item(4, s).Value = DataGridView1.Item(4, 0).Value
                DataGridView1.Item(5, s).Value = DataGridView1.Item(5, 0).Value
                s = s + 1
            End While
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click

        ' Saves the grid into the selected girder first; the copy below reads only girder 0's
        ' arrays.
        Button9_Click(New Object, New EventArgs)
        Button3_Click(New Object(), New EventArgs())

        'First, find the maximum number of critical points in any girder.
        'This is done to avoid runtime errors if Ncriticalpoints is not the same for every girder.
        Ncritical_all = 2
        ' Ncritical_all becomes the largest critical-point count, never below 2; counts of 4 and 6
        ' give 6.
        For s As Integer = 0 To Ngirders - 1 Step 1
            If Ncriticalpoints(s) > Ncritical_all Then
                Ncritical_all = Ncriticalpoints(s)
            End If
        Next

        'Make all values equal to the first girder, for any existing critical points.
        For x As Integer = 1 To Ngirders - 1 Step 1
            ' Girder 0's segments 0 to Ncriticalpoints(0)-2 are copied onto the same segments of
            ' girder x. Each element has its own Try, so an out-of-range index skips only that
            ' element.
            For y As Integer = 0 To Ncriticalpoints(0) - 2 Step 1
                Try
                    StudsSpacing(x, y) = StudsSpacing(0, y)
                    NStudsPerRow(x, y) = NStudsPerRow(0, y)
                    StudDiameter(x, y) = StudDiameter(0, y)
                Catch ex As Exception

                End Try
            Next
            'Now, assign default values to any critical points not defined for this girder (because they were not defined for girder 0).
            If Ncriticalpoints(x) > Ncriticalpoints(0) Then
                ' Segments that girder x has beyond girder 0 take girder 0's first segment. If
                ' girder 0 has 4 points and girder x has 6, segments 0 to 2 are copied and
                ' segments 3 and 4 get segment 0's values.
                For z As Integer = Ncriticalpoints(0) - 1 To Ncriticalpoints(x) - 2 Step 1
                    Try
                        StudsSpacing(x, z) = StudsSpacing(0, 0)
                        NStudsPerRow(x, z) = NStudsPerRow(0, 0)
                        StudDiameter(x, z) = StudDiameter(0, 0)
                    Catch ex As Exception

                    End Try
                Next
            End If
        Next

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        'Check validity

        Try
            ' hasError is a form field shared with Button9_Click; each check resets it.
            hasError = 0

            Dim s As Integer = 0
            While s < Ncriticalpoints(TabControl1.SelectedIndex) - 1
                ' A row passes when spacing ≥ 0, the stud count is a whole number ≥ 0 (2.5 fails
                ' Int(v) = v) and diameter ≥ 0. Text that cannot be compared with a number throws,
                ' which the Catch counts as an error and which ends the loop.
                If DataGridView1.Item(3, s).Value >= 0 And (Int(DataGridView1.Item(4, s).Value) = DataGridView1.Item(4, s).Value And DataGridView1.Item(4, s).Value >= 0) And DataGridView1.Item(5, s).Value >= 0 Then
                Else
                    hasError = hasError + 1
                End If
                s = s + 1
            End While
        Catch ex As Exception
            hasError = hasError + 1
        End Try

        'If everything is valid, save the entered values to the corresponding variables.

        If hasError = 0 Then
            Try
                ' Saving happens only when no row failed, and only into the selected girder.
                Dim girder As Integer = TabControl1.SelectedIndex
                Dim s As Integer = 0
                While s < (Ncriticalpoints(girder) - 1)
                    StudsSpacing(girder, s) = DataGridView1.Item(3, s).Value
                    NStudsPerRow(girder, s) = DataGridView1.Item(4, s).Value
                    StudDiameter(girder, s) = DataGridView1.Item(5, s).Value
                    s = s + 1
                End While

                ' Any positive count tells the next load that values exist.
                SaveStuds = SaveStuds + 1
            Catch ex As Exception

            End Try
        End If

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Warns about invalid rows, then saves only if all rows pass.
        Button9_Click(New Object(), New EventArgs())
        Button3_Click(New Object(), New EventArgs())
        Me.Close()
        ' The next form is decided by the first analysis flag set, in this order.
        If IsBucklingAnalysis = 1 Then
            Parameters.Show()
        ElseIf IsModalDynamicAnalysis = 1 Then
            ModalDynamicAnalysis.Show()
        Else
            Run.Show()
        End If
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Button9_Click(New Object(), New EventArgs())
        Button3_Click(New Object(), New EventArgs())
        Me.Close()
        ' The form opened is decided by the first matching flag in this order.
        If HasPointLoads = 1 Then
            Combinations.Show()
        ElseIf HasWindLoad = 1 Then
            Wind.Show()
        ElseIf HasPointLoads = 1 Then
            PointLoads.Show()
        ElseIf IsErectionAnalysis = 1 And HasSprings = 1 Then
            ActivateSprings.Show()
        ElseIf IsErectionAnalysis = 1 And HasExtKframes = 1 Then
            ActivateExternalKframes.Show()
        ElseIf IsErectionAnalysis = 1 And HasXframes = 1 Then
            ActivateXframes.Show()
        ElseIf IsErectionAnalysis = 1 And HasKframes = 1 Then
            ActivateKframes.Show()
        ElseIf IsErectionAnalysis = 1 And HasTempSupports = 1 Then
            Activation.Show()
        ElseIf IsErectionAnalysis = 1 Then
            Erection_Sequence.Show()
        Else
            Assignation.Show()
        End If
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click

        'Check validity

        Try
            hasError = 0

            Dim s As Integer = 0
            While s < Ncriticalpoints(TabControl1.SelectedIndex) - 1
                ' This is the same test as in Button3_Click, written negated.
                If Not (DataGridView1.Item(3, s).Value >= 0 And (Int(DataGridView1.Item(4, s).Value) = DataGridView1.Item(4, s).Value And DataGridView1.Item(4, s).Value >= 0) And DataGridView1.Item(5, s).Value >= 0) Then

                    hasError = hasError + 1
                End If
                s = s + 1
            End While
        Catch ex As Exception
            hasError = hasError + 1
        End Try

        'If anything is invalid, warn the user.

        If hasError > 0 Then
            ' Warning only; nothing is saved or blocked here.
            MessageBox.Show("Please enter positive studs spacings, proper numbers of studs per row, and proper studs diameters", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub

    Private Sub DataGridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyDown
        If e.Control And e.KeyCode = Keys.V Then
            ' The custom paste fills several cells from tab-separated clipboard text.
            PasteClipboard()
        End If
    End Sub

    Private Sub PasteClipboard()
        Try
            Dim s As String = Clipboard.GetText
            ' For "a<tab>b CR LF c<tab>d CR LF", trimming the final LF and splitting on CR gives
            ' "a<tab>b", "LF c<tab>d" and "", and the empty line is skipped.
            Dim lines() As String = s.TrimEnd(Chr(10)).Split(Chr(13))
            Dim iStartCol As Integer, iRow As Integer, iCol As Integer
            ' Pasting starts at the first selected cell.
            iRow = DataGridView1.SelectedCells.Item(0).RowIndex
            iStartCol = DataGridView1.SelectedCells.Item(0).ColumnIndex
            For Each stringLine As String In lines
                If stringLine <> "" Then
                    Dim cells() As String = stringLine.Split(Chr(9))
                    iCol = iStartCol
                    ' A paste starting in column 0, the segment number, writes nothing.
                    If iCol > 0 Then
                        Dim stringCell As String
                        For Each stringCell In cells
                            ' Cells beyond the last column are dropped for that line only, and the
                            ' next line continues.
                            If iCol <= DataGridView1.ColumnCount - 1 Then
                                If iRow <= DataGridView1.Rows.Count - 1 Then
                                    With DataGridView1.Item(iCol, iRow)
                                        ' TrimStart removes the LF left at the start of each line
                                        ' after splitting on CR. Pasted values are saved only at
                                        ' the next Button3_Click.
                                        .Value = stringCell.TrimStart
                                    End With
                                    iCol = iCol + 1
                                Else
                                    ' Running out of rows ends the whole paste.
                                    Return
                                End If
                            Else
                                Exit For
                            End If
                        Next
                        iRow = iRow + 1
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

End Class
