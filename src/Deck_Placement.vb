''' <summary>
''' Deck pour sequence step. Pour(girder, pour, 0 or 1) holds each girder's start and end location
''' for each pour. TimeOfPour holds each pour's time in hours after pour 1.
''' </summary>
Public Class Deck_Placement

    ''' <summary>
    ''' Error counts shared between handlers: hasError1 for pour times, hasError2 for girder start
    ''' and end cells, and hasError3 for coverage, contiguity and overlap. Back and Next read them
    ''' after the validation handlers set them.
    ''' </summary>
    Private hasError1 As Integer
    Private hasError2 As Integer
    Private hasError3 As Integer

    Private Sub Deck_Placement_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If SaveDeckPlacement > 0 Then
            'Recover previously entered information
            'Number of pours
            Try
                ' A value outside the up-down's range of 1 to 20 throws, and the Catch leaves the
                ' current value in place.
                NumericUpDown1.Value = Npours
            Catch ex As Exception

            End Try

            'Create tabs for pours
            Try
                'Clear tabs
                Dim z As Integer
                Dim tabpage2 As New TabPage
                TabControl1.TabPages.Clear()
                For z = 1 To Npours
                    tabpage2.Text = Convert.ToString(z)
                    ' Tab index z - 1 is the pour index used as the second subscript of Pour. The
                    ' tab text is the 1-based pour number.
                    TabControl1.TabPages.Add(Convert.ToString(z))
                Next
                ' The girder rows are built and filled below, so the grid does not depend on
                ' whether SelectedIndexChanged fires here.
                TabControl1.SelectTab(0)
                TabControl1.SelectedTab.Text = "1"
            Catch ex As Exception

            End Try

            'Rows in DataGridView2
            DataGridView2.Rows.Clear()
            Try
                Dim k As Integer
                For k = 0 To Npours - 1
                    DataGridView2.Rows.Add(1)
                    DataGridView2.Item(0, k).Value = k + 1
                    ' If TimeOfPour has fewer than Npours entries this throws, and the Catch
                    ' leaves the later rows and the pour 1 settings below unset.
                    DataGridView2.Item(1, k).Value = TimeOfPour(k)
                Next
                ' Pour 1 is the time origin, as the help text says, so its time is fixed at 0 and
                ' cannot be edited.
                DataGridView2.Item(1, 0).Value = 0.0F
                DataGridView2.Item(1, 0).ReadOnly = True
            Catch ex As Exception

            End Try

            'Adding rows (girders) in DataGridView1
            DataGridView1.Rows.Clear()
            Try
                Dim k As Integer
                For k = 0 To Ngirders - 1
                    DataGridView1.Rows.Add(1)
                    DataGridView1.Item(0, k).Value = k + 1
                Next
            Catch ex As Exception

            End Try

            Try
                'Adding values in DataGrid1
                Dim k As Integer
                Dim z As Integer
                ' SelectTab(0) above makes this 0, so the grid opens on pour 1.
                z = TabControl1.SelectedIndex
                For k = 0 To Ngirders - 1
                    ' Third subscript of Pour: 0 is the start location and 1 the end location, in
                    ' ft.
                    DataGridView1.Item(1, k).Value = Pour(k, z, 0)
                    DataGridView1.Item(2, k).Value = Pour(k, z, 1)
                Next
            Catch ex As Exception

            End Try

        ElseIf SaveDeckPlacement = 0 Then
            'Load default values

            'Reset deck placement settings
            Try
                ' Builds the pour-time rows from NumericUpDown1's value at this moment and resizes
                ' TimeOfPour. Exceptions are swallowed so the defaults below are still tried.
                NumericUpDown1.Value = 3
                Button6_Click(New Object(), New EventArgs)
            Catch ex As Exception

            End Try

            'Number of pours
            Try
                DataGridView2.Item(1, 0).Value = 0
                DataGridView2.Item(1, 1).Value = 6
                DataGridView2.Item(1, 2).Value = 12
                DataGridView2.Item(1, 0).ReadOnly = True
            Catch ex As Exception

            End Try

            'Create tabs for pours and rows for girders
            Button1_Click(New Object(), New EventArgs)

        End If
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click

        'Reset variables
        Npours = NumericUpDown1.Value
        ' Without Preserve, every earlier pour time is discarded.
        ReDim TimeOfPour(Npours - 1)

        'Adjust number of rows in datagridview2
        DataGridView2.Rows.Clear()
        Dim k As Integer
        For k = 0 To Npours - 1
            DataGridView2.Rows.Add(1)
            DataGridView2.Item(0, k).Value = k + 1
        Next
        DataGridView2.Item(1, 0).Value = 0.0F
        DataGridView2.Item(1, 0).ReadOnly = True

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        'Check Time Of Pours
        Try
            'Check for errors
            hasError1 = 0
            Dim k As Integer
            ' The bound comes from NumericUpDown1, not Npours. If the grid has fewer rows, the
            ' Item access throws and counts as an error.
            For k = 0 To CInt(NumericUpDown1.Value - 1)
                ' A cell that is not a number makes the comparison throw, and the Catch adds one
                ' error and skips the remaining rows. Zero passes, so only negative or unreadable
                ' times are rejected.
                If Not DataGridView2.Item(1, k).Value >= 0 Then
                    hasError1 = hasError1 + 1
                End If
            Next
        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try

        If hasError1 > 0 Then
            MessageBox.Show("Please enter positive numbers for the pour times", "Bridge Analysis", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        Try
            'Check for errors
            hasError1 = 0
            Dim k As Integer
            For k = 0 To CInt(NumericUpDown1.Value - 1)
                ' Recomputes hasError1 from scratch without a message. This value decides whether
                ' the tabs and girder grid are rebuilt.
                If DataGridView2.Item(1, k).Value >= 0 Then
                Else
                    hasError1 = hasError1 + 1
                End If
            Next
        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try


        If hasError1 = 0 Then

            Npours = NumericUpDown1.Value
            ' ReDim resizes Pour, and the start and end locations that still fit are copied back.
            ' This runs whenever the pour times pass the check, which includes each edit of a pour
            ' time (DataGridView2_CellEndEdit) and each change of the pour count
            ' (NumericUpDown1_Validated).
            Dim oldPour(,,) As Double = Pour
            ReDim Pour(Ngirders - 1, Npours - 1, 1)
            If oldPour IsNot Nothing Then
                Dim gi, pj As Integer
                For gi = 0 To Math.Min(oldPour.GetUpperBound(0), Ngirders - 1)
                    For pj = 0 To Math.Min(oldPour.GetUpperBound(1), Npours - 1)
                        Pour(gi, pj, 0) = oldPour(gi, pj, 0)
                        Pour(gi, pj, 1) = oldPour(gi, pj, 1)
                    Next
                Next
            End If

            'Create tabs for pours
            Dim z As Integer
            Dim tabpage2 As New TabPage
            TabControl1.TabPages.Clear()
            For z = 1 To Npours
                tabpage2.Text = Convert.ToString(z)
                TabControl1.TabPages.Add(Convert.ToString(z))
            Next
            TabControl1.SelectTab(0)
            TabControl1.SelectedTab.Text = "1"

            'Export data 
            Dim pourSelection As Integer
            pourSelection = TabControl1.SelectedIndex

            'Adding rows (girders) in DataGridView1
            Dim i As Integer
            DataGridView1.Rows.Clear()
            For i = 1 To Ngirders
                DataGridView1.Rows.Add(1)
                DataGridView1.Item(0, i - 1).Value = i
                DataGridView1.Item(1, i - 1).Value = Pour(i - 1, pourSelection, 0)
                DataGridView1.Item(2, i - 1).Value = Pour(i - 1, pourSelection, 1)
            Next

        End If

    End Sub

    Private Sub DataGridView1_CellEndEdit(sender As Object, e As EventArgs) Handles DataGridView1.CellEndEdit
        ' Saves the edited girder rows into Pour for the selected tab, but only when all checks in
        ' Button3_Click pass.
        Button3_Click(New Object(), New EventArgs)
    End Sub

    Private Sub TabControl1_Click(sender As Object, e As EventArgs) Handles TabControl1.Click
        Button9_Click(New Object(), New EventArgs)
    End Sub

    Private Sub TabControl1_MouseHover(sender As Object, e As EventArgs) Handles TabControl1.MouseHover
        ' Saves the grid into Pour for the tab that is still selected. SelectedIndexChanged
        ' replaces the grid from Pour for the new tab, so grid values not saved before the switch
        ' are lost.
        Button3_Click(New Object(), New EventArgs)
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged

        'Clear DataGridView1
        DataGridView1.CancelEdit()
        DataGridView1.Rows.Clear()

        'Export data 
        Dim pourSelection As Integer
        ' With no tabs, SelectedIndex is -1. Reading Pour for that index, or for a pour beyond its
        ' bounds, throws, and the Catch leaves the rest of the grid empty.
        pourSelection = TabControl1.SelectedIndex

        'Adding rows (girders) in DataGridView1
        Dim i, j As Integer
        i = 0
        j = 0
        Try
            'Adding rows
            Do While i < Ngirders
                DataGridView1.Rows.Add(1)
                i = i + 1
            Loop
            'Adding values
            Do While j < Ngirders
                DataGridView1.Item(0, j).Value = j + 1
                DataGridView1.Item(1, j).Value = Pour(j, pourSelection, 0)
                DataGridView1.Item(2, j).Value = Pour(j, pourSelection, 1)
                j = j + 1
            Loop

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        'Adjust the start and length of each pour to be the same for each girder

        Dim i As Integer
        ' Girder 1's row is the template. With one girder or none, the loop does nothing.
        For i = 1 To Ngirders - 1
            ' Values set in code do not raise CellEndEdit, so the copies are saved into Pour by
            ' the Button3_Click below.
            DataGridView1.Item(1, i).Value = DataGridView1.Item(1, 0).Value
            DataGridView1.Item(2, i).Value = DataGridView1.Item(2, 0).Value
        Next
        Button3_Click(New Object(), New EventArgs)

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        'Check Time Of Pours
        Try
            'Check for errors
            hasError1 = 0
            Dim k As Integer
            For k = 0 To CInt(NumericUpDown1.Value - 1)
                If DataGridView2.Item(1, k).Value >= 0 Then
                Else
                    hasError1 = hasError1 + 1
                End If
            Next
        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try

        If hasError1 = 0 Then
            'Check if pour occurs with the limits of the bridge
            Try
                'Check for errors
                hasError2 = 0
                Dim i As Integer
                For i = 0 To Ngirders - 1
                    ' And evaluates both sides. A cell that is not a number makes the late-bound
                    ' comparison throw, and the Catch counts one error and stops checking the
                    ' remaining girders.
                    If DataGridView1.Item(1, i).Value >= 0 And DataGridView1.Item(1, i).Value <= Lengths(i) Then
                    Else
                        hasError2 = hasError2 + 1
                    End If
                Next
            Catch ex As Exception
                hasError2 = hasError2 + 1
            End Try

            'Check if pour occurs with the limits of the bridge
            If hasError2 = 0 Then
                Try
                    'Check for errors
                    hasError2 = 0
                    Dim i As Integer
                    For i = 0 To Ngirders - 1
                        If DataGridView1.Item(2, i).Value >= 0 And DataGridView1.Item(2, i).Value <= Lengths(i) Then
                        Else
                            hasError2 = hasError2 + 1
                        End If
                    Next
                Catch ex As Exception
                    hasError2 = hasError2 + 1
                End Try
            End If

            'Check that start pour is before end pour (unique to dataGridview1)
            If hasError2 = 0 Then
                Try
                    'Check for errors
                    hasError2 = 0
                    Dim i As Integer
                    For i = 0 To Ngirders - 1
                        If Convert.ToDouble(DataGridView1.Item(2, i).Value) >= Convert.ToDouble(DataGridView1.Item(1, i).Value) Then
                        Else
                            hasError2 = hasError2 + 1
                        End If
                    Next
                Catch ex As Exception
                    hasError2 = hasError2 + 1
                End Try

            End If
        End If

        If hasError1 = 0 And hasError2 = 0 Then
            Try
                ' Zero pours would turn the placement analysis off, but the up-down's minimum is 1,
                ' so a saved placement always turns it on.
                If NumericUpDown1.Value = 0 Then
                    RunPlacementAnalysis = 0
                    IsPlacementAnalysis = 0
                Else
                    RunPlacementAnalysis = 1
                    IsPlacementAnalysis = 1
                End If

                Npours = NumericUpDown1.Value
                Dim i As Integer

                Dim PTS As Integer 'Pour tab selection
                PTS = TabControl1.SelectedIndex

                ' Clears up to 100 girders on the selected pour. Indices past the bounds of Pour
                ' throw and the inner Catch skips them, so only existing entries are zeroed.
                For i = 0 To 99
                    Try
                        Pour(i, PTS, 0) = 0.0F
                        Pour(i, PTS, 1) = 0.0F
                    Catch ex As Exception

                    End Try
                Next

                'Pour (i,#tab of pour,start or end of pour)
                For i = 0 To Ngirders - 1
                    Pour(i, PTS, 0) = DataGridView1.Item(1, i).Value
                    Pour(i, PTS, 1) = DataGridView1.Item(2, i).Value
                Next

                Dim j As Integer
                ' Clears up to 100 pour times the same way.
                For j = 0 To 99
                    Try
                        TimeOfPour(j) = 0.0F
                    Catch ex As Exception

                    End Try
                Next

                For j = 0 To Npours - 1
                    TimeOfPour(j) = DataGridView2.Item(1, j).Value
                Next

                ' A value above zero makes Deck_Placement_Load restore Npours, TimeOfPour and Pour
                ' instead of loading defaults. If any line above throws, the outer Catch skips
                ' this line, so the count is not raised.
                SaveDeckPlacement = SaveDeckPlacement + 1

            Catch ex As Exception

            End Try
        End If

    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click

        Button9_Click(New Object(), New EventArgs)
        ' Button9_Click shows the messages. Button3_Click then recomputes hasError1 and hasError2
        ' without messages, and if both are zero it saves the current tab into Pour and the times
        ' into TimeOfPour. The checks below read those fields.
        Button3_Click(New Object(), New EventArgs)

        'Find the first and last pour for each girder
        If hasError1 = 0 And hasError2 = 0 Then 'Girder placement check

            hasError3 = 0

            'Check that pours cover complete length of deck

            Dim firstPour(Ngirders - 1) As Double
            Dim lastPour(Ngirders - 1) As Double
            Dim i, j As Integer
            For i = 0 To Ngirders - 1
                firstPour(i) = Double.MaxValue
                For j = 0 To Npours - 1
                    If Pour(i, j, 0) < firstPour(i) Then
                        firstPour(i) = Pour(i, j, 0)
                    End If
                    ' lastPour starts at zero, so lastPour ends as the largest pour
                    ' end for the girder. Example: a 100 ft girder with pours ending at 40 and 90
                    ' gives lastPour 90, which is less than 100, and counts one error.
                    If Pour(i, j, 1) > lastPour(i) Then
                        lastPour(i) = Pour(i, j, 1)
                    End If
                Next
                If firstPour(i) > 0.0# Or lastPour(i) < Lengths(i) Then
                    hasError3 = hasError3 + 1
                End If
            Next

            If hasError3 > 0 Then
                MessageBox.Show("The pour sequence must cover the bridge until its ends", "Bridge Analysis", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            'Check that pours are contiguous (no skipped or double pours)
            If hasError3 = 0 Then
                Dim contiguousError As Integer 'Determine if pours are contiguous
                Dim coveredPour As Integer
                contiguousError = 0
                j = 0
                For i = 0 To Ngirders - 1
                    For j = 0 To Npours - 1
                        coveredPour = 0
                        'Cycle through pours. If pour end = pour start, contiguous pour
                        Dim a As Integer
                        For a = 0 To Npours - 1
                            ' A pour is contiguous when its end equals the start of some pour or
                            ' equals the girder length, but not both. Exit For means only the
                            ' first matching start counts. Example on a 100 ft girder: [0,40] and
                            ' [40,100] pass, while [0,40] and [50,100] fail because 40 matches no
                            ' start. Values are compared with =, so they must match exactly.
                            If Pour(i, j, 1) = Pour(i, a, 0) Then
                                coveredPour = coveredPour + 1
                                Exit For
                            End If
                        Next
                        If Pour(i, j, 1) = Lengths(i) Then
                            coveredPour = coveredPour + 1
                        End If
                        'If coveredPour = 1, then contiguous. If != 1, not (aka error)
                        If coveredPour <> 1 Then
                            contiguousError = contiguousError + 1
                        End If
                    Next
                Next
                hasError3 = contiguousError
                If hasError3 > 0 Then
                    MessageBox.Show("There can't be gaps or overlaps between pours", "Bridge Analysis", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If

            'Check that pours do not overlap
            If hasError3 = 0 Then
                Dim x, y, w As Integer 'Check that pours do not overlap
                For x = 0 To Ngirders - 1
                    For y = 0 To Npours - 1
                        For w = 0 To Npours - 1
                            If Not w = y Then
                                ' Each ordered pair of different pours is checked. A start
                                ' strictly inside another pour, a shared start or a shared end
                                ' each count as an error. Example: [0,60] and [40,100] fail
                                ' because 40 lies between 0 and 60. A pair with equal starts or
                                ' equal ends is counted once from each side.
                                If Pour(x, y, 0) > Pour(x, w, 0) And Pour(x, y, 0) < Pour(x, w, 1) Then
                                    hasError3 = hasError3 + 1
                                End If
                                If Pour(x, y, 0) = Pour(x, w, 0) Then
                                    hasError3 = hasError3 + 1
                                End If
                                If Pour(x, y, 1) = Pour(x, w, 1) Then
                                    hasError3 = hasError3 + 1
                                End If
                            End If
                        Next
                    Next
                Next

                If hasError3 > 0 Then
                    MessageBox.Show("There can't be overlaps between pours", "Bridge Analysis", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If


        End If


        ' Runs the same three checks again without messages. The hasError3 from this pass is the
        ' one tested below before moving on.
        If hasError1 = 0 And hasError2 = 0 Then
            hasError3 = 0
            'Check that pours cover complete length of deck (Start location for deck top flange)

            Dim firstPour(Ngirders - 1) As Double
            Dim lastPour(Ngirders - 1) As Double
            Dim i, j As Integer
            For i = 0 To Ngirders - 1
                firstPour(i) = Double.MaxValue
                For j = 0 To Npours - 1
                    If Pour(i, j, 0) < firstPour(i) Then
                        firstPour(i) = Pour(i, j, 0)
                    End If
                    If Pour(i, j, 1) > lastPour(i) Then
                        lastPour(i) = Pour(i, j, 1)
                    End If
                Next
                If firstPour(i) > 0.0# Or lastPour(i) < Lengths(i) Then
                    hasError3 = hasError3 + 1
                End If
            Next
            'Check that pours are contiguous (no skipped or double pours)
            If hasError3 = 0 Then
                Dim contiguousError As Integer 'Determine if pours are contiguous
                Dim coveredPour As Integer
                contiguousError = 0
                j = 0
                For i = 0 To Ngirders - 1
                    For j = 0 To Npours - 1
                        coveredPour = 0
                        'Cycle through pours. If pour end = pour start, contiguous pour
                        Dim a As Integer
                        For a = 0 To Npours - 1
                            If Pour(i, j, 1) = Pour(i, a, 0) Then
                                coveredPour = coveredPour + 1
                                Exit For
                            End If
                        Next
                        If Pour(i, j, 1) = Lengths(i) Then
                            coveredPour = coveredPour + 1
                        End If
                        'If coveredPour = 1, then contiguous. If != 1, not (aka error)
                        If coveredPour <> 1 Then
                            contiguousError = contiguousError + 1
                        End If
                    Next
                Next
                hasError3 = contiguousError
            End If

            If hasError3 = 0 Then
                Dim x, y, w As Integer 'Check that pours do not overlap
                For x = 0 To Ngirders - 1
                    For y = 0 To Npours - 1
                        For w = 0 To Npours - 1
                            If Not w = y Then
                                If Pour(x, y, 0) > Pour(x, w, 0) And Pour(x, y, 0) < Pour(x, w, 1) Then
                                    hasError3 = hasError3 + 1
                                End If
                                If Pour(x, y, 0) = Pour(x, w, 0) Then
                                    hasError3 = hasError3 + 1
                                End If
                                If Pour(x, y, 1) = Pour(x, w, 1) Then
                                    hasError3 = hasError3 + 1
                                End If
                            End If
                        Next
                    Next
                Next
            End If
        End If

        ' Back opens the first step in this order whose Has flag is 1. Define is shown when none
        ' is set.
        If hasError1 = 0 And hasError2 = 0 And hasError3 = 0 Then
            If HasSprings = 1 Then
                My.Forms.Springs.Show()
            Else
                If HasDappedEnds = 1 Then
                    My.Forms.DappedEnds.Show()
                Else
                    If HasTempSupports = 1 Then
                        My.Forms.TempSupports.Show()
                    Else
                        If HasExtKframes = 1 Then
                            My.Forms.ExternalKframes.Show()
                        Else
                            If HasExtDiaphragms = 1 Then
                                My.Forms.ExternalDiaphragms.Show()
                            Else
                                If HasExtStiffeners = 1 Then
                                    My.Forms.ExternalStiffeners.Show()
                                Else
                                    If HasStruts = 1 Then
                                        My.Forms.Struts.Show()
                                    Else
                                        If HasLateralT = 1 Then
                                            My.Forms.LateralTrusses.Show()
                                        Else
                                            If HasXframes = 1 Then
                                                My.Forms.Xframes2.Show()
                                            Else
                                                If HasKframes = 1 Then
                                                    My.Forms.Kframes.Show()
                                                Else
                                                    If HasDiaphragms = 1 Then
                                                        My.Forms.Diaphragms.Show()
                                                    Else
                                                        If HasStiffeners = 1 Then
                                                            My.Forms.Stiffeners.Show()
                                                        Else
                                                            If HasSplices = 1 Then
                                                                My.Forms.Splices.Show()
                                                            Else
                                                                If HasSupports = 1 Then
                                                                    My.Forms.Supports.Show()
                                                                Else
                                                                    My.Forms.Define.Show()
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            Me.Close()
        End If

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        Button9_Click(New Object(), New EventArgs)
        Button3_Click(New Object(), New EventArgs)

        'Find the first and last pour for each girder
        If hasError1 = 0 And hasError2 = 0 Then 'Girder placement check

            hasError3 = 0

            'Check that pours cover complete length of deck

            Dim firstPour(Ngirders - 1) As Double
            Dim lastPour(Ngirders - 1) As Double
            Dim i, j As Integer
            For i = 0 To Ngirders - 1
                firstPour(i) = Double.MaxValue
                For j = 0 To Npours - 1
                    If Pour(i, j, 0) < firstPour(i) Then
                        firstPour(i) = Pour(i, j, 0)
                    End If
                    If Pour(i, j, 1) > lastPour(i) Then
                        lastPour(i) = Pour(i, j, 1)
                    End If
                Next
                If firstPour(i) > 0.0# Or lastPour(i) < Lengths(i) Then
                    hasError3 = hasError3 + 1
                End If
            Next

            If hasError3 > 0 Then
                MessageBox.Show("The pour sequence must cover the bridge until its ends", "Bridge Analysis", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            'Check that pours are contiguous (no skipped or double pours)
            If hasError3 = 0 Then
                Dim contiguousError As Integer 'Determine if pours are contiguous
                Dim coveredPour As Integer
                contiguousError = 0
                j = 0
                For i = 0 To Ngirders - 1
                    For j = 0 To Npours - 1
                        coveredPour = 0
                        'Cycle through pours. If pour end = pour start, contiguous pour
                        Dim a As Integer
                        For a = 0 To Npours - 1
                            If Pour(i, j, 1) = Pour(i, a, 0) Then
                                coveredPour = coveredPour + 1
                                Exit For
                            End If
                        Next
                        If Pour(i, j, 1) = Lengths(i) Then
                            coveredPour = coveredPour + 1
                        End If
                        'If coveredPour = 1, then contiguous. If != 1, not (aka error)
                        If coveredPour <> 1 Then
                            contiguousError = contiguousError + 1
                        End If
                    Next
                Next
                hasError3 = contiguousError
                If hasError3 > 0 Then
                    MessageBox.Show("There can't be gaps or overlaps between pours", "Bridge Analysis", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If

            'Check that pours do not overlap
            If hasError3 = 0 Then
                Dim x, y, w As Integer 'Check that pours do not overlap
                For x = 0 To Ngirders - 1
                    For y = 0 To Npours - 1
                        For w = 0 To Npours - 1
                            If Not w = y Then
                                If Pour(x, y, 0) > Pour(x, w, 0) And Pour(x, y, 0) < Pour(x, w, 1) Then
                                    hasError3 = hasError3 + 1
                                End If
                                If Pour(x, y, 0) = Pour(x, w, 0) Then
                                    hasError3 = hasError3 + 1
                                End If
                                If Pour(x, y, 1) = Pour(x, w, 1) Then
                                    hasError3 = hasError3 + 1
                                End If
                            End If
                        Next
                    Next
                Next

                If hasError3 > 0 Then
                    MessageBox.Show("There can't be overlaps between pours", "Bridge Analysis", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        End If

        'Find the first and last pour for each girder
        If hasError1 = 0 And hasError2 = 0 Then 'Girder placement check

            hasError3 = 0

            'Check that pours cover complete length of deck

            Dim firstPour(Ngirders - 1) As Double
            Dim lastPour(Ngirders - 1) As Double
            Dim i, j As Integer
            For i = 0 To Ngirders - 1
                firstPour(i) = Double.MaxValue
                For j = 0 To Npours - 1
                    If Pour(i, j, 0) < firstPour(i) Then
                        firstPour(i) = Pour(i, j, 0)
                    End If
                    If Pour(i, j, 1) > lastPour(i) Then
                        lastPour(i) = Pour(i, j, 1)
                    End If
                Next
                If firstPour(i) > 0.0# Or lastPour(i) < Lengths(i) Then
                    hasError3 = hasError3 + 1
                End If
            Next
            'Check that pours are contiguous (no skipped or double pours)
            If hasError3 = 0 Then
                Dim contiguousError As Integer 'Determine if pours are contiguous
                Dim coveredPour As Integer
                contiguousError = 0
                j = 0
                For i = 0 To Ngirders - 1
                    For j = 0 To Npours - 1
                        coveredPour = 0
                        'Cycle through pours. If pour end = pour start, contiguous pour
                        Dim a As Integer
                        For a = 0 To Npours - 1
                            If Pour(i, j, 1) = Pour(i, a, 0) Then
                                coveredPour = coveredPour + 1
                                Exit For
                            End If
                        Next
                        If Pour(i, j, 1) = Lengths(i) Then
                            coveredPour = coveredPour + 1
                        End If
                        'If coveredPour = 1, then contiguous. If != 1, not (aka error)
                        If coveredPour <> 1 Then
                            contiguousError = contiguousError + 1
                        End If
                    Next
                Next
                hasError3 = contiguousError
            End If
            'Check that pours do not overlap
            If hasError3 = 0 Then
                Dim x, y, w As Integer 'Check that pours do not overlap
                For x = 0 To Ngirders - 1
                    For y = 0 To Npours - 1
                        For w = 0 To Npours - 1
                            If Not w = y Then
                                If Pour(x, y, 0) > Pour(x, w, 0) And Pour(x, y, 0) < Pour(x, w, 1) Then
                                    hasError3 = hasError3 + 1
                                End If
                                If Pour(x, y, 0) = Pour(x, w, 0) Then
                                    hasError3 = hasError3 + 1
                                End If
                                If Pour(x, y, 1) = Pour(x, w, 1) Then
                                    hasError3 = hasError3 + 1
                                End If
                            End If
                        Next
                    Next
                Next
            End If
        End If

        If hasError1 = 0 And hasError2 = 0 And hasError3 = 0 Then
            ' Close does not end this handler, so the next form is shown after this one has been
            ' closed.
            Me.Close()
            ' Next opens Additional_Supports, else AdditionalKeyPoints, else Segments, depending
            ' on the Has flags.
            If HasAdditionalSupports = 1 Then
                My.Forms.Additional_Supports.Show()
            Else
                If HasAdditionalKeyPoints = 1 Then
                    My.Forms.AdditionalKeyPoints.Show()
                Else
                    My.Forms.Segments.Show()
                End If
            End If
        End If

    End Sub

    Private Sub DataGridView2_CellEndEdit(sender As Object, e As EventArgs) Handles DataGridView2.CellEndEdit
        ' When all times pass, Button1_Click rebuilds the tabs and resizes Pour (see the ReDim
        ' there).
        Button1_Click(New Object(), New EventArgs)
    End Sub

    Private Sub NumericUpDown1_Validated(sender As Object, e As EventArgs) Handles NumericUpDown1.Validated
        ' Validated fires when focus leaves the up-down, not on each arrow click. Button6_Click
        ' resizes the time grid first so that Button1_Click checks the new row count. Mono also
        ' validates it when the form closes and when a grid ends an edit, so only a changed count
        ' rebuilds.
        If Npours <> NumericUpDown1.Value Then
            Button6_Click(New Object(), New EventArgs)
            Button1_Click(New Object(), New EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Validates and shows messages but does not save. Each stage runs only if the one before found
    ''' no error.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click

        'Check Time Of Pours
        Try
            'Check for errors
            hasError1 = 0
            Dim k As Integer
            For k = 0 To CInt(NumericUpDown1.Value - 1)
                If Not DataGridView2.Item(1, k).Value >= 0 Then
                    hasError1 = hasError1 + 1
                End If
            Next
        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try

        If hasError1 > 0 Then
            MessageBox.Show("Please enter positive numbers for the pour times", "Bridge Analysis", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        'Check if pour occurs with the limits of the bridge
        If hasError1 = 0 Then
            Try
                'Check for errors
                hasError2 = 0
                Dim i As Integer
                For i = 0 To Ngirders - 1
                    ' The start must lie between 0 and Lengths(i) for girder i. A Lengths array
                    ' shorter than Ngirders throws and counts as one error.
                    If Not (DataGridView1.Item(1, i).Value >= 0 And DataGridView1.Item(1, i).Value <= Lengths(i)) Then
                        hasError2 = hasError2 + 1
                    End If
                Next
            Catch ex As Exception
                hasError2 = hasError2 + 1
            End Try

            If hasError2 > 0 Then
                MessageBox.Show("The deck placement must take place within the limits of the girder", "Bridge Analysis", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            'Check if pour occurs with the limits of the bridge
            If hasError2 = 0 Then
                Try
                    'Check for errors
                    hasError2 = 0
                    Dim i As Integer
                    For i = 0 To Ngirders - 1
                        If Not (DataGridView1.Item(2, i).Value >= 0 And DataGridView1.Item(2, i).Value <= Lengths(i)) Then
                            hasError2 = hasError2 + 1
                        End If
                    Next
                Catch ex As Exception
                    hasError2 = hasError2 + 1
                End Try
                If hasError2 > 0 Then
                    MessageBox.Show("The deck placement must take place within the limits of the girder", "Bridge Analysis", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If

            'Check that start pour is before end pour (unique to dataGridview1)
            If hasError2 = 0 Then
                Try
                    'Check for errors
                    hasError2 = 0
                    Dim i As Integer
                    For i = 0 To Ngirders - 1
                        ' Equal start and end pass, so a zero-length pour segment is accepted
                        ' here.
                        If Not Convert.ToDouble(DataGridView1.Item(2, i).Value) >= Convert.ToDouble(DataGridView1.Item(1, i).Value) Then
                            hasError2 = hasError2 + 1
                        End If
                    Next
                Catch ex As Exception
                    hasError2 = hasError2 + 1
                End Try
                If hasError2 > 0 Then
                    MessageBox.Show("The start of the pour segment must be located before the end of the pour segment", "Bridge Analysis", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        End If


    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click

        'On click, display help message
        MessageBox.Show("This table specifies, for each pour, how much time has passed since pour #1", "Bridge Analysis", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub DataGridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyDown
        'Create a paste method using CTRL-V
        If e.Control = True AndAlso e.KeyCode = Keys.V Then
            PasteClipboard()
            Button3_Click(New Object(), New EventArgs)
        End If

    End Sub

    Private Sub PasteClipboard()
        Try

            Dim s As String

            s = Clipboard.GetText
            Dim lines() As String = s.TrimEnd(ControlChars.Lf).Split(ControlChars.Cr)

            Dim ss() As String
            Dim row As Integer
            Dim col As Integer
            Dim line As Integer
            Dim cell As Integer
            ' With no selected cell this throws and the Catch drops the whole paste. Pasted values
            ' do not raise CellEndEdit, so the key handler saves them with Button3_Click.
            row = DataGridView1.SelectedCells.Item(0).RowIndex
            col = DataGridView1.SelectedCells.Item(0).ColumnIndex
            For line = 0 To UBound(lines)

                If lines(line) <> "" Then
                    ss = lines(line).Split(ControlChars.Tab)
                    cell = col
                    ' Column 0 holds the read-only girder number, so a paste starting there is
                    ' ignored for that line.
                    If cell > 0 Then
                        For iI = 0 To UBound(ss)
                            ' Fields past the last column are dropped, and rows past the last
                            ' girder end the paste.
                            If cell > DataGridView1.ColumnCount - 1 Then
                                Exit For
                            End If
                            If row > DataGridView1.Rows.Count - 1 Then
                                Exit Sub
                            End If
                            With DataGridView1.Item(cell, row)
                                ' The text is split on CR only, so each line after the first
                                ' begins with the LF of a CRLF pair. TrimStart removes it along
                                ' with any leading spaces.
                                .Value = ss(iI).TrimStart
                            End With
                            cell = cell + 1
                        Next
                        row = row + 1
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

End Class
