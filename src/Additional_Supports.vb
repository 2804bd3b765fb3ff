''' <summary>
''' Collects, for each girder, how many additional supports it has and each support's position along
''' the girder, cross-section location code, direction code and skew angle, and stores them in the
''' shared arrays NaddSupports and AddSupports. DataGridView1 holds one row per girder with its
''' support count, TabControl1 has one tab per girder (tab index equals girder index), and
''' DataGridView2 shows the supports of the selected tab. Button9_Click validates and shows
''' messages, while Button5_Click repeats the checks silently and saves only the selected tab, so
''' navigation calls Button9 then Button5 and stops while hasError1 or hasError2 is non-zero.
''' SaveAdditionalSupports counts saves and tells the Load handler whether to rebuild the grids from
''' the arrays or preset defaults.
''' </summary>
Public Class Additional_Supports
    ''' <summary>
    ''' hasError1 counts bad entries in the support-count column and hasError2 counts bad rows in
    ''' the selected tab's support table; each validation pass resets and refills them, and
    ''' Button6/Button7 read them to block leaving the form.
    ''' </summary>
    Dim hasError1, hasError2 As Integer

    ''' <summary>
    ''' With SaveAdditionalSupports &gt; 0 the grids are rebuilt from the arrays, showing girder 1's
    ''' supports; with 0, every girder is preset to one support and that support gets default
    ''' values, e.g. Lengths(0) = 40 gives location 20, cross-section code 2, direction 3, angle 0.
    ''' A negative counter runs neither branch.
    ''' </summary>
    Private Sub Additional_Supports_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Show the additional copying buttons if more than single-girder analysis
        Try
            ' Copying the first girder's values to other girders is only meaningful when there are
            ' several girders.
            If ngirders > 1 Then
                Button2.Show()
                Button4.Show()
            Else
                Button2.Hide()
                Button4.Hide()
            End If
        Catch ex As Exception
        End Try

        ' Recover the support information if it was stored previously
        '-----------------------------------------------------------
        If SaveAdditionalSupports > 0 Then
            ' A single Try covers the whole rebuild, so an exception (for example NaddSupports
            ' still Nothing) silently leaves the grids partly filled.
            Try
                ' Recover the first dataGridView information
                DataGridView1.RowCount = ngirders
                Dim k As Integer
                For k = 1 To ngirders
                    ' Girder numbers shown to the user start at 1 while the array indexes start at
                    ' 0.
                    DataGridView1.Item(0, k - 1).Value = k
                Next k

                For k = 0 To ngirders - 1
                    ' Counts come from the saved NaddSupports, not from anything typed earlier.
                    DataGridView1(1, k).Value = NaddSupports(k)
                Next k

                ' Recover the TabControl information
                Dim z As Integer
                Dim newTab As New TabPage
                ' Tabs are recreated in girder order so a tab's index can be used directly as the
                ' first index of AddSupports.
                TabControl1.TabPages.Clear()
                For z = 1 To ngirders
                    newTab.Text = Convert.ToString(z)
                    ' TabPages.Add with a string creates a page whose caption is that string.
                    TabControl1.TabPages.Add(Convert.ToString(z))
                Next z
                ' Tab 0 is selected so that the support table filled below belongs to the visible
                ' tab.
                TabControl1.SelectTab(0)
                TabControl1.SelectedTab.Text = "1"

                ' Recover the second dataGridview information for the first tab
                Dim k1 As Integer
                ' row information
                DataGridView2.Rows.Clear()
                ' Rows are sized from girder 0's saved count, matching the tab selected above.
                For k1 = 0 To NaddSupports(0) - 1
                    DataGridView2.Rows.Add(1)
                    DataGridView2.Item(0, k1).Value = k1 + 1
                Next k1
                ' cell information
                For k1 = 0 To NaddSupports(0) - 1
                    ' The third AddSupports index holds 0 location along the girder, 1
                    ' cross-section code, 2 direction code, 3 skew angle.
                    DataGridView2(1, k1).Value = AddSupports(0, k1, 0)
                    DataGridView2(2, k1).Value = AddSupports(0, k1, 1)
                    DataGridView2(3, k1).Value = AddSupports(0, k1, 2)
                    DataGridView2(4, k1).Value = AddSupports(0, k1, 3)
                Next k1
            Catch ex As Exception
            End Try

        ElseIf SaveAdditionalSupports = 0 Then
            ' No support information needs to be recovered,
            ' all "DataGridView" information is initialized

            ' Preset the TabControl1 (one tab per girder)
            Try
                ' Reuses Button1's logic to size DataGridView1 and create one tab per girder.
                Button1_Click(New Object(), New EventArgs())
            Catch ex As Exception
            End Try

            ' Preset the number of supports to 1
            Try
                Dim k As Integer
                For k = 1 To ngirders
                    ' Each girder starts with one support so the default row below has somewhere
                    ' to go.
                    DataGridView1.Item(1, k - 1).Value = 1
                Next k
            Catch ex As Exception
            End Try
            Try
                ' Must run after the counts are preset: Button3 allocates the arrays if needed and
                ' creates the DataGridView2 rows that the defaults are written into.
                Button3_Click(New Object(), New EventArgs())
            Catch ex As Exception
            End Try
            ' Preset the first support information
            Try
                ' Location
                DataGridView2.Item(1, 0).Value = Lengths(0) / 2.0
                ' Location on the cross-section
                DataGridView2.Item(2, 0).Value = 2
                ' Calculation direction
                DataGridView2.Item(3, 0).Value = 3
                ' Skew angle
                DataGridView2.Item(4, 0).Value = 0
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Sizes DataGridView1 to one row per girder, numbers the rows and recreates the tabs; it does
    ''' not touch NaddSupports or AddSupports.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Initialization of the DataGridView1
        DataGridView1.RowCount = ngirders
        Dim j As Integer
        For j = 1 To ngirders
            ' Column 0 only carries the 1-based girder number.
            DataGridView1.Item(0, j - 1).Value = j
        Next j
        ' Initialization of the TabControl1
        Dim k As Integer
        Dim newTab As New TabPage
        TabControl1.TabPages.Clear()
        For k = 1 To ngirders
            newTab.Text = Convert.ToString(k)
            ' The caption is the 1-based girder number.
            TabControl1.TabPages.Add(Convert.ToString(k))
        Next k
        TabControl1.SelectTab(0)
        TabControl1.SelectedTab.Text = "1"
    End Sub

    ''' <summary>
    ''' Validates the count column (with a message), then rebuilds DataGridView2 for the selected
    ''' girder with as many rows as its typed count and refills them from saved data. Example: typed
    ''' count 3 with 2 saved supports gives 3 rows, the first two filled and the third blank.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Update the "Number of additional supports" table if needed

        ' Check that the number of additional suppports is positive
        Try
            hasError1 = 0
            Dim j As Integer
            For j = 0 To ngirders - 1
                ' A count passes only when it is non-negative and whole, e.g. 2.5 fails because
                ' Int(2.5) = 2; a non-numeric entry throws and is counted in the Catch.
                If Not ((DataGridView1(1, j).Value >= 0) And (Int(DataGridView1(1, j).Value) = DataGridView1(1, j).Value)) Then
                    hasError1 = hasError1 + 1
                End If
            Next j
        Catch ex As Exception
            ' An exception stops the loop, so it adds one error no matter how many rows were left
            ' unchecked.
            hasError1 = hasError1 + 1
        End Try
        If hasError1 > 0 Then
            MessageBox.Show("Please enter positive numbers of supports", "WelnoRix", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        Try
            ' Recomputes the same result without a message, since this value decides whether the
            ' table is rebuilt.
            hasError1 = 0
            Dim j As Integer
            For j = 0 To ngirders - 1
                If (DataGridView1(1, j).Value >= 0) And (Int(DataGridView1(1, j).Value) = DataGridView1(1, j).Value) Then

                Else
                    hasError1 = hasError1 + 1
                End If
            Next j
        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try
        If hasError1 = 0 Then

            Try
                ' Allocation happens only once, so saved data survives later calls and the array
                ' size stays at the girder count known at that moment.
                If NaddSupports Is Nothing Then
                    ReDim NaddSupports(ngirders - 1)
                End If
                If AddSupports Is Nothing Then
                    ' Each girder can hold support indexes 0 to 100, each with four values.
                    ReDim AddSupports(ngirders - 1, 100, 3)
                End If
                Dim j, k, num As Integer, i5 As Integer
                ' The selected tab index selects both the DataGridView1 row and the AddSupports
                ' girder slice.
                k = TabControl1.SelectedIndex
                ' The row count follows the count in the grid, which may differ from the saved
                ' NaddSupports value until Button5 saves it.
                num = DataGridView1(1, k).Value
                DataGridView2.Rows.Clear()
                For j = 1 To num
                    DataGridView2.Rows.Add(1)
                    DataGridView2.Item(0, j - 1).Value = j
                Next j

                ' When the typed count is smaller than the saved count, writing past the last row
                ' throws; this inner Try ends only the refill and keeps the rows already filled.
                Try
                    ' Fill the table with existing support data (if any was previously saved)
                    While i5 < NaddSupports(k)
                        ' Columns 1 to 4 map to AddSupports fields 0 to 3.
                        DataGridView2(1, i5).Value = AddSupports(k, i5, 0)    ' Location along the girder
                        DataGridView2(2, i5).Value = AddSupports(k, i5, 1)    ' Location on the CR-Section
                        DataGridView2(3, i5).Value = AddSupports(k, i5, 2)    ' Direction
                        DataGridView2(4, i5).Value = AddSupports(k, i5, 3)    ' Angle
                        i5 = i5 + 1
                    End While
                Catch ex As Exception
                End Try
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Each finished cell edit silently validates and saves the selected tab into the arrays.
    ''' </summary>
    Private Sub DataGridView2_CellEndEdit(sender As Object, e As EventArgs) Handles DataGridView2.CellEndEdit
        Button5_Click(New Object(), New EventArgs())
    End Sub

    Private Sub TabControl1_Click(sender As Object, e As EventArgs) Handles TabControl1.Click
        ' Clicking the tab strip shows validation messages for the table currently displayed.
        Button9_Click(New Object(), New EventArgs())
    End Sub

    Private Sub TabControl1_MouseHover(sender As Object, e As EventArgs) Handles TabControl1.MouseHover
        ' Hovering validates with messages and then saves, so messages can appear just from moving
        ' the mouse over the tabs.
        Button9_Click(New Object(), New EventArgs())
        Button5_Click(New Object(), New EventArgs())
    End Sub

    ''' <summary>
    ''' Reloads DataGridView2 from the arrays for the newly selected girder, using the saved
    ''' NaddSupports count rather than the count typed in DataGridView1.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Clear the tables before filling the data with the new tab information
        DataGridView2.CancelEdit()
        DataGridView2.Rows.Clear()

        ' SelectedIndex is the girder index; the ptab name is kept as is.
        Dim ptab As Integer = TabControl1.SelectedIndex
        Dim i1 As Integer = 0
        Dim i2 As Integer = 0
        Try
            ' A count of zero or less leaves the table empty, and if NaddSupports is Nothing the
            ' exception is swallowed with the same result.
            If NaddSupports(ptab) > 0 Then

                ' Fill the table with existing support data (if any was previously saved)
                While i1 < NaddSupports(ptab)
                    ' All rows are created before any cell is written, so row indexes are valid in
                    ' the second loop.
                    DataGridView2.Rows.Add(1)
                    i1 = i1 + 1
                End While

                While i2 < NaddSupports(ptab)
                    DataGridView2.Item(0, i2).Value = i2 + 1
                    ' Column 0 is renumbered from 1 and columns 1 to 4 take the four stored
                    ' fields.
                    DataGridView2(1, i2).Value = AddSupports(ptab, i2, 0)    ' Location along the girder
                    DataGridView2(2, i2).Value = AddSupports(ptab, i2, 1)    ' Location on the Cross-section
                    DataGridView2(3, i2).Value = AddSupports(ptab, i2, 2)    ' Direction
                    DataGridView2(4, i2).Value = AddSupports(ptab, i2, 3)    ' Skew angle
                    i2 = i2 + 1
                End While
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies girder 1's support count to every other girder's row; only the grid changes, and
    ''' NaddSupports follows on the next Button5 save.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            Dim j As Integer
            For j = 1 To ngirders - 1
                DataGridView1(1, j).Value = DataGridView1(1, 0).Value
            Next j
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Validates and saves the selected tab first, then copies girder 0's support slots into every
    ''' other girder.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Copy information similar between every girder
        Button9_Click(New Object(), New EventArgs())
        Button5_Click(New Object(), New EventArgs())
        Try
            Dim j, j1 As Integer
            For j = 1 To ngirders - 1
                j1 = 0
                Do
                    ' Slots 0 to 99 are copied whether used or not, so other girders' entries
                    ' beyond girder 0's count are overwritten too; their counts still come from
                    ' DataGridView1 on the next save.
                    AddSupports(j, j1, 0) = AddSupports(0, j1, 0)
                    AddSupports(j, j1, 1) = AddSupports(0, j1, 1)
                    AddSupports(j, j1, 2) = AddSupports(0, j1, 2)
                    AddSupports(j, j1, 3) = AddSupports(0, j1, 3)
                    j1 = j1 + 1
                Loop While j1 < 100
            Next j
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Repeats Button9's checks without messages and, only when all pass, saves every girder's
    ''' count and the selected girder's support rows into the arrays.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim j As Integer
        Try
            hasError1 = 0
            For j = 0 To ngirders - 1
                ' Same rule as Button3: a non-negative whole number.
                If (DataGridView1(1, j).Value >= 0) And (Int(DataGridView1(1, j).Value) = DataGridView1(1, j).Value) Then

                Else
                    hasError1 = hasError1 + 1
                End If
            Next j
        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try
        ' hasError2 is reset only inside this block, but the save below needs both counters to be
        ' zero.
        If hasError1 = 0 Then

            ' Checks passed, check the support data
            Try
                ' Check if the values are within the limits
                hasError2 = 0
                ' Rows are checked up to the typed count; if the table has fewer rows the lookup
                ' throws and counts as an error. Example: with Lengths(k) = 30, locations 0 and 30
                ' pass and 31 fails.
                For j = 0 To DataGridView1(1, TabControl1.SelectedIndex).Value - 1
                    If (DataGridView2(1, j).Value >= 0) And (DataGridView2(1, j).Value <= Lengths(TabControl1.SelectedIndex)) Then
                    Else
                        hasError2 = hasError2 + 1
                    End If
                Next j
            Catch ex As Exception
                hasError2 = hasError2 + 1
            End Try
            If hasError2 = 0 Then

                ' Check whether the cross-sectional location values are valid
                Try
                    hasError2 = 0
                    For j = 0 To DataGridView1(1, TabControl1.SelectedIndex).Value - 1
                        ' Only the whole codes 1 to 17 match, so 2.5 or a blank cell fails.
                        If (DataGridView2(2, j).Value = 1 _
                            Or DataGridView2(2, j).Value = 2 _
                            Or DataGridView2(2, j).Value = 3 _
                            Or DataGridView2(2, j).Value = 4 _
                            Or DataGridView2(2, j).Value = 5 _
                            Or DataGridView2(2, j).Value = 6 _
                            Or DataGridView2(2, j).Value = 7 _
                            Or DataGridView2(2, j).Value = 8 _
                            Or DataGridView2(2, j).Value = 9 _
                            Or DataGridView2(2, j).Value = 10 _
                            Or DataGridView2(2, j).Value = 11 _
                            Or DataGridView2(2, j).Value = 12 _
                            Or DataGridView2(2, j).Value = 13 _
                            Or DataGridView2(2, j).Value = 14 _
                            Or DataGridView2(2, j).Value = 15 _
                            Or DataGridView2(2, j).Value = 16 _
                            Or DataGridView2(2, j).Value = 17) Then

                        Else
                            hasError2 = hasError2 + 1
                        End If
                    Next j
                Catch ex As Exception
                    hasError2 = hasError2 + 1
                End Try
            End If

            ' Check whether the calculation direction values are valid
            If hasError2 = 0 Then
                Try
                    hasError2 = 0
                    For j = 0 To DataGridView1(1, TabControl1.SelectedIndex).Value - 1
                        ' Direction must be 1, 2 or 3.
                        If (DataGridView2(3, j).Value = 1 _
                            Or DataGridView2(3, j).Value = 2 _
                            Or DataGridView2(3, j).Value = 3) Then

                        Else
                            hasError2 = hasError2 + 1
                        End If
                    Next j
                Catch ex As Exception
                    hasError2 = hasError2 + 1
                End Try
            End If
        End If

        ' Save the data in case every check passed
        If hasError1 = 0 And hasError2 = 0 Then
            Try
                ' Save the number of additional suppports
                For j = 0 To ngirders - 1
                    ' Counts are saved for all girders, not only for the selected one.
                    NaddSupports(j) = CType(DataGridView1(1, j).Value, Integer)
                Next j
            Catch ex As Exception
            End Try

            Try
                ' Save the data for the specific tabpage (in the DataGridView2)
                Dim num, k, l As Integer
                ' Only the selected girder's supports are saved here; other girders keep whatever
                ' was saved when their tab was last active.
                l = TabControl1.SelectedIndex
                num = DataGridView1(1, l).Value

                ' First clear the data that was previously stored to avoid keeping old data in the array
                For k = 0 To 99
                    ' The Try is per element, so if AddSupports is Nothing each assignment fails
                    ' on its own and the loop still completes.
                    Try
                        ' Clearing first stops stale supports from staying behind when the count
                        ' drops, e.g. going from 3 to 2 zeroes slot 2.
                        AddSupports(l, k, 0) = 0
                        AddSupports(l, k, 1) = 0
                        AddSupports(l, k, 2) = 0
                        AddSupports(l, k, 3) = 0
                    Catch ex As Exception
                    End Try
                Next k

                ' Pass the data from the tables to the big arrays
                For k = 0 To num - 1
                    ' Column 4 (skew angle) is copied without any check.
                    AddSupports(l, k, 0) = DataGridView2(1, k).Value   ' Location along the girder
                    AddSupports(l, k, 1) = DataGridView2(2, k).Value   ' Location on the Cross-section
                    AddSupports(l, k, 2) = DataGridView2(3, k).Value   ' Direction
                    AddSupports(l, k, 3) = DataGridView2(4, k).Value   ' skew angle
                Next k

                ' Increase the counter
                SaveAdditionalSupports = SaveAdditionalSupports + 1

                ' See if there is at least one additional support saved
                Try
                    ' counter holds the number of girders with at least one support.
                    Dim counter As Integer
                    counter = 0
                    For k = 0 To ngirders - 1
                        If NaddSupports(k) > 0 Then
                            counter = counter + 1
                        ElseIf NaddSupports(k) = 0 Then
                            counter = counter + 0
                        End If
                    Next k
                    ' Example: counts (0, 2, 0) give counter 1, so HasAdditionalSupports becomes
                    ' 1; all zeros give 0.
                    If counter > 0 Then
                        HasAdditionalSupports = 1
                    ElseIf counter = 0 Then
                        HasAdditionalSupports = 0
                    End If
                Catch ex As Exception
                End Try


            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Validation messages are shown and a save is attempted; the form stays open when the save
    ''' fails.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ' Button9 shows any message, then Button5 recomputes the same counters and saves, so the
        ' check below reads Button5's result.
        Button9_Click(New Object(), New EventArgs())
        Button5_Click(New Object(), New EventArgs())
        If hasError1 + hasError2 > 0 Then Exit Sub

        ' The next form shown depends on HasAdditionalKeyPoints.
        Me.Close()
        If HasAdditionalKeyPoints = 1 Then
            Call AdditionalKeyPoints.Show()
        Else
            Call Segments.Show()
        End If
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        ' Browse to the previous option
        Button9_Click(New Object(), New EventArgs())
        Button5_Click(New Object(), New EventArgs())
        ' Same guard as Button6: the form stays open while any check fails.
        If hasError1 + hasError2 > 0 Then Exit Sub
        Me.Close()

        ' Closing the actual form
        If IsPlacementAnalysis = 1 Then
            ' Goes back to the first enabled earlier form in this fixed priority order, with
            ' Define as the fallback.
            Call Deck_Placement.Show()
        ElseIf HasSprings = 1 Then
            Call Springs.Show()
        ElseIf HasDappedEnds = 1 Then
            Call DappedEnds.Show()
        ElseIf HasTempSupports = 1 Then
            Call TempSupports.Show()
        ElseIf HasExtKframes = 1 Then
            Call ExternalKframes.Show()
        ElseIf HasExtDiaphragms = 1 Then
            Call ExternalDiaphragms.Show()
        ElseIf HasExtStiffeners = 1 Then
            Call ExternalStiffeners.Show()
        ElseIf HasStruts = 1 Then
            Call Struts.Show()
        ElseIf HasLateralT = 1 Then
            Call LateralTrusses.Show()
        ElseIf HasXframes = 1 Then
            Call Xframes2.Show()
        ElseIf HasKframes = 1 Then
            Call Kframes.Show()
        ElseIf HasDiaphragms = 1 Then
            Call Diaphragms.Show()
        ElseIf HasStiffeners = 1 Then
            Call Stiffeners.Show()
        ElseIf HasSplices = 1 Then
            Call Splices.Show()
        ElseIf HasSupports = 1 Then
            Call Supports.Show()
        Else
            Call Define.Show()
        End If
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        ' Opens the help form; this form stays open.
        Call Additional_Supports_Help.Show()
    End Sub

    ''' <summary>
    ''' Editing a count rebuilds the support table for the selected tab, showing a message when the
    ''' count is invalid.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(sender As Object, e As EventArgs) Handles DataGridView1.CellEndEdit
        ' Update the "Number of additional supports" for each girder
        Button3_Click(New Object(), New EventArgs())
    End Sub

    ''' <summary>
    ''' Runs the checks in order (counts, locations, cross-section codes, directions) and stops at
    ''' the first failing group, so each call shows at most one message.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        ' Check that the number of additional suppports is positive
        Try
            hasError1 = 0
            Dim j As Integer
            For j = 0 To ngirders - 1
                If Not ((DataGridView1(1, j).Value >= 0) And (Int(DataGridView1(1, j).Value) = DataGridView1(1, j).Value)) Then
                    hasError1 = hasError1 + 1
                End If
            Next j
        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try
        If hasError1 > 0 Then
            MessageBox.Show("Please enter positive numbers of supports", "WelnoRix", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        If hasError1 = 0 Then

            ' Check that the location are within the limits
            Dim j, k As Integer
            Try
                hasError2 = 0
                ' The loop bound is the typed count of the selected girder, and each row's
                ' location must lie between 0 and that girder's length.
                For j = 0 To DataGridView1(1, TabControl1.SelectedIndex).Value - 1
                    If Not ((DataGridView2(1, j).Value >= 0) And (DataGridView2(1, j).Value <= Lengths(TabControl1.SelectedIndex))) Then
                        hasError2 = hasError2 + 1
                    End If
                Next j
            Catch ex As Exception
                hasError2 = hasError2 + 1
            End Try
            If hasError2 > 0 Then
                MessageBox.Show("The supports must be located somewhere between the ends of the girder", "WelnoRix", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            ' Check that the location on the cross-section values are valid
            If hasError2 = 0 Then
                Try
                    hasError2 = 0
                    For k = 0 To DataGridView1(1, TabControl1.SelectedIndex).Value - 1
                        ' Not among 1 to 17 counts as an error; non-numeric text throws and is
                        ' counted in the Catch.
                        If Not (DataGridView2(2, k).Value = 1 _
                            Or DataGridView2(2, k).Value = 2 _
                            Or DataGridView2(2, k).Value = 3 _
                            Or DataGridView2(2, k).Value = 4 _
                            Or DataGridView2(2, k).Value = 5 _
                            Or DataGridView2(2, k).Value = 6 _
                            Or DataGridView2(2, k).Value = 7 _
                            Or DataGridView2(2, k).Value = 8 _
                            Or DataGridView2(2, k).Value = 9 _
                            Or DataGridView2(2, k).Value = 10 _
                            Or DataGridView2(2, k).Value = 11 _
                            Or DataGridView2(2, k).Value = 12 _
                            Or DataGridView2(2, k).Value = 13 _
                            Or DataGridView2(2, k).Value = 14 _
                            Or DataGridView2(2, k).Value = 15 _
                            Or DataGridView2(2, k).Value = 16 _
                            Or DataGridView2(2, k).Value = 17) Then

                            hasError2 = hasError2 + 1
                        End If
                    Next k
                Catch ex As Exception
                    hasError2 = hasError2 + 1
                End Try
                If hasError2 > 0 Then
                    MessageBox.Show("The supports cross-sectional location must be an integer ranging between '1' and '17', as described in the help figure", "WelnoRix", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

                ' Check whether the calculation direction values are valid
                If hasError2 = 0 Then
                    Try
                        hasError2 = 0
                        For k = 0 To DataGridView1(1, TabControl1.SelectedIndex).Value - 1
                            ' Same direction rule as Button5: only 1, 2 or 3.
                            If Not (DataGridView2(3, k).Value = 1 _
                                Or DataGridView2(3, k).Value = 2 _
                                Or DataGridView2(3, k).Value = 3) Then

                                hasError2 = hasError2 + 1
                            End If
                        Next k
                    Catch ex As Exception
                        hasError2 = hasError2 + 1
                    End Try
                    If hasError2 > 0 Then
                        MessageBox.Show("The supports orientation must be either '1' (x-direction), '2' (y-direction) or '3' (z-direction)", "WelnoRix", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Ctrl+V in the support table pastes clipboard text into the existing cells.
    ''' </summary>
    Private Sub DataGridView2_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView2.KeyDown
        If e.Control AndAlso e.KeyCode = Keys.V Then PasteClipboard()
    End Sub
    ''' <summary>
    ''' Example: text "12&lt;TAB&gt;2&lt;TAB&gt;3" CR LF "20&lt;TAB&gt;4&lt;TAB&gt;1" pasted at row
    ''' 0, column 1 fills columns 1 to 3 of rows 0 and 1. No rows are added, pasting that starts in
    ''' column 0 writes nothing, and pasted values are neither validated nor saved.
    ''' </summary>
    Private Sub PasteClipboard()
        Try
            Dim s As String = Clipboard.GetText()
            ' Removing the trailing LF and splitting on CR leaves an LF at the start of later
            ' lines (removed by TrimStart below) and a final empty line, which is skipped.
            Dim lines As String() = s.TrimEnd(Chr(10)).Split(Chr(13))
            ' The paste starts at the first selected cell; with no selection the exception is
            ' swallowed and nothing is pasted.
            Dim iRow As Integer = DataGridView2.SelectedCells.Item(0).RowIndex
            Dim iStartCol As Integer = DataGridView2.SelectedCells.Item(0).ColumnIndex
            Dim oCells As DataGridViewCell
            For Each sLine As String In lines

                ' Sometimes the clipboard can have a cr lf on the end
                If (sLine <> "") Then
                    ' Cells within a line are separated by tabs.
                    Dim sCells As String() = sLine.Split(Chr(9))
                    Dim iCol As Integer = iStartCol

                    ' Check for rolls colaspsed
                    If (iCol > 0) Then
                        ' Cells past the last column are dropped for that line, and the next line
                        ' continues on the next row.
                        For Each sCell As String In sCells

                            ' Check for end of dgv columns
                            If (iCol > DataGridView2.ColumnCount - 1) Then
                                Exit For
                            End If

                            ' Check for rows added by the end user
                            If (iRow > DataGridView2.Rows.Count - 1) Then
                                ' Pasting stops entirely once the text runs past the last row of
                                ' the table.
                                Exit Sub
                            End If

                            oCells = DataGridView2.Item(iCol, iRow)

                            ' TrimStart removes the LF left over from the CR LF split.
                            oCells.Value = sCell.TrimStart()
                            iCol = iCol + 1

                        Next
                        iRow = iRow + 1

                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
End Class
