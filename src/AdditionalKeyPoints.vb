''' <summary>
''' Edits the additional key points of each girder. DataGridView1 holds one row per girder with its
''' count of points, TabControl1 has one tab per girder, and DataGridView2 lists the locations for
''' the girder whose tab is selected. The data lives in shared state outside the form:
''' NadditionalKeyPoints holds the counts, and Variables.AdditionalKeyPoints holds the locations,
''' indexed by girder and then by point. Button9 and Button3 check the grids and report problems in
''' message boxes, while Button5 checks silently and writes the grids into the shared arrays only
''' when both checks pass. Cell edits, hovering over the tabs and both exit buttons all pass through
''' these handlers, so the selected girder's grid is stored before a tab change clears DataGridView2
''' and reloads it from the arrays.
''' </summary>
Public Class AdditionalKeyPoints
    ''' <summary>
    ''' Number of invalid entries found by the last check of the counts in DataGridView1. Button6
    ''' reads it after calling Button9 to decide whether to leave the form.
    ''' </summary>
    Dim hasError1 As Integer
    ''' <summary>
    ''' Number of out-of-range locations found by the last check of DataGridView2. It is reset only
    ''' when the count check passes, so after a failed count check it keeps the value from an
    ''' earlier run.
    ''' </summary>
    Dim hasError2 As Integer

    Private Sub AdditionalKeyPoints_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' A positive value means Button5 has saved at least once, since only Button5 raises it. In
        ' that case the grids are rebuilt from the stored arrays instead of the defaults.
        If SaveAdditionalKeyPoints > 0 Then

            'HORIZONTAL DIVISION LIMITED TO THREE GIRDERS
            Try
                ' Buttons 2 and 4 copy girder 1's data to the other girders, so they are only
                ' offered when there is more than one girder.
                If Ngirders > 1 Then
                    Button2.Show()
                    Button4.Show()
                Else
                    Button2.Hide()
                    Button4.Hide()
                End If
            Catch ex As Exception
            End Try

            Try
                Dim i As Integer
                ' Rebuilds the girder table: column 0 gets the girder number 1..N and column 1
                ' gets the saved count for each girder.
                DataGridView1.RowCount = Ngirders
                For i = 1 To Ngirders
                    DataGridView1(0, i - 1).Value = i
                Next

                Dim j As Integer
                For j = 0 To Ngirders - 1
                    DataGridView1(1, j).Value = NadditionalKeyPoints(j)
                Next

                Dim k As Integer
                Dim dataGridTab As New TabPage
                TabControl1.TabPages.Clear()
                ' Adds one tab per girder, captioned "1".."N". The tab index therefore equals the
                ' zero-based girder index that the arrays use.
                For j = 1 To Ngirders
                    dataGridTab.Text = Convert.ToString(j)
                    TabControl1.TabPages.Add(Convert.ToString(j))
                Next

                TabControl1.SelectTab(0)
                TabControl1.SelectedTab.Text = "1"

                DataGridView2.Rows.Clear()
                ' Shows girder 1's saved points, because tab 0 is the one selected. Any failure,
                ' such as an unallocated array, is swallowed and leaves the grids partly filled.
                For k = 0 To NadditionalKeyPoints(0) - 1
                    DataGridView2.Rows.Add(1)
                    DataGridView2(0, k).Value = k + 1
                Next

                For k = 0 To NadditionalKeyPoints(0) - 1
                    DataGridView2(1, k).Value = Variables.AdditionalKeyPoints(0, k)
                Next

            Catch ex As Exception
            End Try



        ElseIf SaveAdditionalKeyPoints = 0 Then

            'CREATE GIRDER NUMBER ROWS
            Try
                ' Builds the girder rows and tabs. Each girder then gets a default of two
                ' additional key points.
                Call Button1_Click(New Object, New EventArgs)
            Catch ex As Exception
            End Try

            'INITIALIZE NUMBER OF ADDITIONAL KEY POINTS
            Try
                For i = 1 To Ngirders
                    DataGridView1(1, i - 1).Value = 2
                Next
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'INITIALIZE GIRDER NUMBER
        Dim i As Integer
        ' Sizes the girder table to Ngirders and writes the girder numbers. Column 1 (the counts)
        ' is left to the caller.
        DataGridView1.RowCount = Ngirders

        For i = 1 To Ngirders
            DataGridView1(0, i - 1).Value = i
        Next

        'INITIALIZE GIRDER NUMBER IN TABS
        Dim j As Integer
        Dim dataGridTab As New TabPage
        ' Clears and recreates the tabs so their number always matches Ngirders. The first tab is
        ' then selected, which is what Load relies on to show girder 1.
        TabControl1.TabPages.Clear()

        For j = 1 To Ngirders
            dataGridTab.Text = Convert.ToString(j)
            TabControl1.TabPages.Add(Convert.ToString(j))
        Next

        TabControl1.SelectTab(0)
        TabControl1.SelectedTab.Text = "1"
    End Sub

    ''' <summary>
    ''' Runs after each edit of DataGridView1. It checks the counts, then rebuilds DataGridView2
    ''' with one row per key point of the selected girder and fills it with whatever locations are
    ''' already stored.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        'CHECK FOR ERRORS
        Dim i As Integer
        Dim m As Integer
        Dim j As Integer
        Dim TabNumber As Integer
        Dim NumberOfKeyPoints As Integer


        'NUMBER OF ADDITIONAL KEY POINTS INPUT
        Try
            hasError1 = 0
            For i = 0 To Ngirders - 1
                ' A count passes only if it is a non-negative whole number. For example, 2.5 fails
                ' because Int(2.5) gives 2, and -1 fails the first test. A non-numeric value
                ' throws, and the Catch counts one error and skips the remaining rows.
                If Not (DataGridView1(1, i).Value >= 0 And Int(DataGridView1(1, i).Value) = DataGridView1(1, i).Value) Then
                    hasError1 += 1
                End If
            Next
        Catch ex As Exception
            hasError1 += 1
        End Try
        If hasError1 > 0 Then
            MessageBox.Show("Please enter positive numbers of additional reference points", "Girder Studio", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        'ADDITIONAL KEY POINT LOCATION INPUT
        Try
            hasError1 = 0
            For j = 0 To Ngirders - 1
                If DataGridView1(1, j).Value >= 0 And Int(DataGridView1(1, j).Value) = DataGridView1(1, j).Value Then
                Else
                    hasError1 += 1
                End If
            Next
        Catch ex As Exception
            hasError1 += 1
        End Try


        If hasError1 = 0 Then

            'CREATE ADDITIONALKEYPOINTS AND NADDITIONALKEYPOINTS
            If NadditionalKeyPoints Is Nothing Then
                ReDim NadditionalKeyPoints(0 To Ngirders - 1)
            End If

            If Variables.AdditionalKeyPoints Is Nothing Then
                ReDim Variables.AdditionalKeyPoints(0 To Ngirders - 1, 0 To 100) 'the farest location is Length + End1
            End If

            TabNumber = TabControl1.SelectedIndex
            ' The new row count comes from the grid, not from the saved count, so changing a count
            ' immediately changes how many location rows are offered.
            NumberOfKeyPoints = DataGridView1(1, TabNumber).Value
            'CREATE NUMBER OF KEY POINT ROWS IN DATAGRIDVIEW2
            DataGridView2.Rows.Clear()

            For m = 1 To NumberOfKeyPoints
                DataGridView2.Rows.Add(1)
                DataGridView2(0, m - 1).Value = m
            Next


            'INPUT THE KEY POINT DATA 
            Dim l As Integer
            Try
                ' Copies up to the saved count. If the saved count is larger than the new number
                ' of rows, the indexer throws once the rows run out and the Catch ends the copy.
                While l < NadditionalKeyPoints(TabNumber)
                    DataGridView2(1, l).Value = Variables.AdditionalKeyPoints(TabNumber, l)
                    l += 1
                End While
            Catch ex As Exception
            End Try
        End If

    End Sub

    Private Sub DataGridView2_CellEndEdit(sender As Object, e As EventArgs) Handles DataGridView2.CellEndEdit
        ' Each finished edit of a location triggers a silent check-and-save of the selected
        ' girder.
        Call Button5_Click(New Object, New EventArgs)
    End Sub

    Private Sub TabControl1_Click(sender As Object, e As EventArgs) Handles TabControl1.Click
        Call Button9_Click(New Object, New EventArgs)
    End Sub

    Private Sub TabControl1_MouseHover(sender As Object, e As EventArgs) Handles TabControl1.MouseHover
        ' Checking and then saving while the pointer rests on the tab strip stores the current
        ' girder's locations before a click on another tab makes SelectedIndexChanged discard
        ' DataGridView2's contents.
        Call Button9_Click(New Object, New EventArgs)
        Call Button5_Click(New Object, New EventArgs)
    End Sub

    ''' <summary>
    ''' Reloads DataGridView2 from the stored arrays for the newly selected girder. Anything typed
    ''' but not yet saved by Button5 is lost here.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        Dim TabNumber As Integer
        Dim x As Integer
        Dim y As Integer

        'CLEAR THE DATAGRID VIEW
        DataGridView2.CancelEdit()
        DataGridView2.Rows.Clear()

        TabNumber = TabControl1.SelectedIndex

        'INITIALIZATION
        x = 0
        y = 0

        Try
            ' Uses the saved count, not the count currently in DataGridView1. If
            ' NadditionalKeyPoints has not been allocated, the exception is swallowed and the grid
            ' stays empty.
            If NadditionalKeyPoints(TabNumber) > 0 Then

                'SET EMPTY ROWS
                While x < NadditionalKeyPoints(TabNumber)
                    DataGridView2.Rows.Add(1)
                    x += 1
                End While


                'INPUT DATA INTO CELLS
                While y < NadditionalKeyPoints(TabNumber)
                    DataGridView2(0, y).Value = y + 1
                    DataGridView2(1, y).Value = Variables.AdditionalKeyPoints(TabNumber, y)
                    y += 1
                End While
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        'Cange all values to the value of girder 1
        Try
            Dim i As Integer
            For i = 1 To Ngirders - 1
                ' Copies only the count of girder 1 into the other rows of DataGridView1. The
                ' stored locations are left unchanged.
                DataGridView1(1, i).Value = DataGridView1(1, 0).Value
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        ' Checks and saves the selected girder first, so the copy below uses what is currently in
        ' the grid when girder 1 is the one shown.
        Call Button9_Click(New Object, New EventArgs)
        Call Button5_Click(New Object, New EventArgs)

        'COPY ROWS: i is dimension 1
        Dim i As Integer

        'COPY COLUMNS: k is dimension 2
        Dim k As Integer

        Try
            'COPY GIRDER COLUMNS
            For i = 1 To Ngirders - 1
                ' Overwrites slots 0..99 of every other girder with girder 1's locations. The
                ' counts in NadditionalKeyPoints are not changed here.
                For k = 0 To 99

                    'COPY CELL
                    Variables.AdditionalKeyPoints(i, k) = Variables.AdditionalKeyPoints(0, k)
                Next
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Silent check-and-save for the selected girder, with no message boxes. It assumes both shared
    ''' arrays are already allocated, which Button3, Button6 and Button7 ensure.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        'CHECK FOR ERRORS
        Dim i As Integer
        Dim j As Integer
        Dim m As Integer
        Dim k As Integer
        Dim TabNumber As Integer
        Dim NumberOfKeyPoints As Integer

        'NUMBER OF ADDITIONAL KEY POINTS INPUT
        Try
            hasError1 = 0
            For i = 0 To Ngirders - 1
                If DataGridView1(1, i).Value >= 0 And Int(DataGridView1(1, i).Value) = DataGridView1(1, i).Value Then
                Else
                    hasError1 += 1
                End If
            Next
        Catch ex As Exception
            hasError1 += 1
        End Try

        'ADDITIONAL KEY POINT LOCATION INPUT
        If hasError1 = 0 Then
            Try
                hasError2 = 0
                ' Each location must lie between 0 and the selected girder's length, inclusive. If
                ' DataGridView2 has fewer rows than the count, the missing row throws and is
                ' counted as an error, so nothing is saved.
                For k = 0 To DataGridView1(1, TabControl1.SelectedIndex).Value - 1
                    If DataGridView2(1, k).Value >= 0 And DataGridView2(1, k).Value <= Lengths(TabControl1.SelectedIndex) Then
                    Else
                        hasError2 += 1
                    End If
                Next
            Catch ex As Exception
                hasError2 += 1
            End Try
        End If

        If hasError1 = 0 And hasError2 = 0 Then
            'DEFINE VERTICAL POSITIONING
            For j = 0 To Ngirders - 1
                ' Counts are written for every girder, but locations only for the selected one.
                ' Example: counts 2, 3, 0 give NadditionalKeyPointsAll = 5 and
                ' HasAdditionalKeyPoints = 1.
                NadditionalKeyPoints(j) = DataGridView1(1, j).Value
            Next

            NadditionalKeyPointsAll = 0
            For j = 0 To Ngirders - 1
                NadditionalKeyPointsAll = NadditionalKeyPointsAll + NadditionalKeyPoints(j)
            Next

            'DEFINE HORIZONTAL CNTL POINTS
            'CANCEL PREVIOUS DATA
            'ADD YPOSITION INPUT
            TabNumber = TabControl1.SelectedIndex  '0...n
            NumberOfKeyPoints = DataGridView1(1, TabNumber).Value 'THE LAST LINE IS NOT INCLUDED
            'Cancel all previous data in the Add key points
            i = 0
            ' Clears the girder's slots first so that a shorter list does not leave locations from
            ' an earlier, longer one behind.
            While i < 100
                Try
                    Variables.AdditionalKeyPoints(TabNumber, i) = 0
                Catch ex As Exception
                End Try
                i += 1
            End While
            'ADD YPOSITION INPUT
            i = 0
            While i < NumberOfKeyPoints
                Variables.AdditionalKeyPoints(TabNumber, i) = DataGridView2(1, i).Value
                i += 1
            End While
            SaveAdditionalKeyPoints = SaveAdditionalKeyPoints + 1

            'CHECK IF ANY ADDITIONAL KEY POINT EXISTS FOR ANY GIRDER
            Try
                Dim count As Integer
                count = 0
                For m = 0 To Ngirders - 1
                    If NadditionalKeyPoints(m) > 0 Then
                        count += 1
                    ElseIf NadditionalKeyPoints(m) = 0 Then
                        count += 0
                    End If
                Next

                If count > 0 Then
                    HasAdditionalKeyPoints = 1
                ElseIf count = 0 Then
                    HasAdditionalKeyPoints = 0
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Allocates the arrays if needed, then runs the check with messages and stays on the form if
    ''' either check failed. Otherwise it saves, closes the form and opens Segments.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If NadditionalKeyPoints Is Nothing Then
            ReDim NadditionalKeyPoints(0 To Ngirders - 1)
        End If

        If Variables.AdditionalKeyPoints Is Nothing Then
            ReDim Variables.AdditionalKeyPoints(0 To Ngirders - 1, 0 To 100) 'the farest location is Length + End1
        End If

        'SAVE LAST GIRDERS/REGIONS DATA
        Button9_Click(New Object, New EventArgs)
        If hasError1 > 0 Or hasError2 > 0 Then
            Exit Sub
        End If
        Button5_Click(New Object, New EventArgs)

        Me.Close()
        Segments.Show()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        If NadditionalKeyPoints Is Nothing Then
            ReDim NadditionalKeyPoints(0 To Ngirders - 1)
        End If

        If Variables.AdditionalKeyPoints Is Nothing Then
            ReDim Variables.AdditionalKeyPoints(0 To Ngirders - 1, 0 To 100) 'the farest location is Length + End1
        End If

        'SAVE LAST GIRDERS/REGIONS DATA
        Call Button9_Click(New Object, New EventArgs)
        Call Button5_Click(New Object, New EventArgs)

        Me.Close()
        ' The form to open is the first one in this fixed order whose flag equals 1. If no flag is
        ' set, Define is opened.
        If HasAdditionalSupports = 1 Then
            Additional_Supports.Show()
        ElseIf IsPlacementAnalysis = 1 Then
            Deck_Placement.Show()
        ElseIf HasSprings = 1 Then
            Springs.Show()
        ElseIf HasDappedEnds = 1 Then
            DappedEnds.Show()
        ElseIf HasTempSupports = 1 Then
            TempSupports.Show()
        ElseIf HasExtKframes = 1 Then
            ExternalKframes.Show()
        ElseIf HasExtDiaphragms = 1 Then
            ExternalDiaphragms.Show()
        ElseIf HasExtStiffeners = 1 Then
            ExternalStiffeners.Show()
        ElseIf HasStruts = 1 Then
            Struts.Show()
        ElseIf HasLateralT = 1 Then
            LateralTrusses.Show()
        ElseIf HasXframes = 1 Then
            Xframes2.Show()
        ElseIf HasKframes = 1 Then
            Kframes.Show()
        ElseIf HasDiaphragms = 1 Then
            Diaphragms.Show()
        ElseIf HasStiffeners = 1 Then
            Stiffeners.Show()
        ElseIf HasSplices = 1 Then
            Splices.Show()
        ElseIf HasSupports = 1 Then
            Supports.Show()
        Else
            Define.Show()
        End If
    End Sub

    Private Sub DataGridView1_CellEndEdit(sender As Object, e As EventArgs) Handles DataGridView1.CellEndEdit
        'CHECK FOR ERRORS
        Call Button3_Click(New Object, New EventArgs)
    End Sub

    ''' <summary>
    ''' The same checks as Button5, but each failing check shows its own warning and nothing is
    ''' saved. The results stay in hasError1 and hasError2 for callers such as Button6.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        'CHECK FOR ERRORS
        Dim i As Integer
        Dim j As Integer

        'NUMBER OF ADDITIONAL KEY POINTS INPUT
        Try
            hasError1 = 0
            For i = 0 To Ngirders - 1
                If Not (DataGridView1(1, i).Value >= 0 And Int(DataGridView1(1, i).Value) = DataGridView1(1, i).Value) Then
                    hasError1 += 1
                End If
            Next
        Catch ex As Exception
            hasError1 += 1
        End Try
        If hasError1 > 0 Then
            MessageBox.Show("Please enter positive numbers of additional reference points", "Girder Studio", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If


        'ADDITIONAL KEY POINT LOCATION INPUT
        If hasError1 = 0 Then
            Try
                hasError2 = 0
                For j = 0 To DataGridView1(1, TabControl1.SelectedIndex).Value - 1
                    If Not (DataGridView2(1, j).Value >= 0 And DataGridView2(1, j).Value <= Lengths(TabControl1.SelectedIndex)) Then
                        hasError2 += 1
                    End If
                Next
            Catch ex As Exception
                hasError2 += 1
            End Try
            If hasError2 > 0 Then
                MessageBox.Show("The additional reference points must be located somewhere between the ends of the girder", "Girder Studio", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub

    Private Sub DataGridView2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView2.KeyDown
        ' Ctrl+V in DataGridView2 pastes spreadsheet-style text starting at the selected cell.
        If (e.Control = True AndAlso e.KeyCode = Keys.V) Then
            PasteClipboard()
        End If
    End Sub


    Private Sub PasteClipboard()
        Dim s As String
        Dim lines As [String]()
        Dim cells As String()
        Dim i As Integer
        Dim j As Integer
        Dim iRow As Integer, iCol As Integer

        Try
            s = Clipboard.GetText()
            ' Splitting on CR alone leaves the LF of a CR LF pair at the start of the next line.
            ' The Trim test skips lines that hold only that LF, and TrimStart removes it from the
            ' first cell. For example, "1.5" CR LF "2.0" CR LF puts 1.5 and 2.0 into two
            ' consecutive rows.
            lines = s.Split(ControlChars.Cr)
            ' With no cell selected, this indexer throws and the Catch ends the paste silently.
            iRow = DataGridView2.SelectedCells.Item(0).RowIndex
            iCol = DataGridView2.SelectedCells.Item(0).ColumnIndex
            For i = 0 To lines.Length - 1
                If lines(i).Trim() <> "" Then
                    cells = lines(i).Split(ControlChars.Tab)

                    j = iCol
                    ' Pasting is allowed only when it starts beyond column 0, which holds the
                    ' point numbers. Tab-separated values fill columns to the right until the last
                    ' column is reached.
                    If j > 0 Then
                        For k = 0 To cells.Length - 1
                            ' check if cell index is within column count
                            If j > DataGridView2.ColumnCount - 1 Then Exit For

                            ' check if row index is within row count
                            If iRow > DataGridView2.Rows.Count - 1 Then
                                Exit Sub
                            End If

                            With DataGridView2(j, iRow)
                                .Value = cells(k).TrimStart()
                            End With
                            j += 1

                        Next
                        iRow += 1
                    End If
                End If
            Next
        Catch
        End Try
    End Sub
End Class
