''' <summary>
''' Edits spring supports for each girder and stores them in shared arrays for the rest of the
''' program. DataGridView1 holds one row per girder with its spring count, TabControl1 has one tab
''' per girder, and DataGridView2 shows the springs of the girder on the selected tab. Button3
''' rebuilds DataGridView2 from the counts, Button9 checks the entries and shows a warning, and
''' Button5 checks them without messages and then saves. Saving writes the selected girder into
''' Variables.Springs(girder, slot, field) and rebuilds the flat Springs_GL, Springs_Y, Springs_XS,
''' Springs_MAG and Springs_DIR arrays. Button6 and Button7 run Button9 and then Button5, and close
''' the form only if the save passed.
''' </summary>
Public Class Springs

    ''' <summary>
    ''' Error counts set by the validators and read by Button6, Button7 and the save branch of
    ''' Button5; zero means the last check passed.
    ''' </summary>
    Dim hasError1 As Integer
    Dim hasError2 As Integer

    ''' <summary>
    ''' On load the form either restores the saved data (SaveSprings &gt; 0) or builds a default of
    ''' one spring per girder.
    ''' </summary>
    Private Sub Springs_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            ' The two copy buttons act on girder 1 versus the rest, so they are shown only when
            ' there is more than one girder.
            If Ngirders > 1 Then
                Button2.Show()
                Button4.Show()
            Else
                Button2.Hide()
                Button4.Hide()
            End If
        Catch ex As Exception
        End Try


        If SaveSprings > 0 Then
            'if the "Save" button has already been pressed

            'update the boxes with the correct number of girders and number of springs
            Try
                ' Restore rebuilds the girder rows, tabs and girder 1's spring rows from Nsprings
                ' and Variables.Springs, not from Button1 and Button3.
                DataGridView1.RowCount = Ngirders
                For i = 1 To Ngirders
                    DataGridView1(0, i - 1).Value = i
                Next
                For i = 0 To Ngirders - 1
                    DataGridView1(1, i).Value = Nsprings(i)
                Next


                Dim newTabPage As New TabPage
                TabControl1.TabPages.Clear()

                ' Tabs are labelled 1 to Ngirders in girder order, so tab index i matches
                ' DataGridView1 row i and first index i of Variables.Springs.
                For i = 1 To Ngirders
                    'Copy the information of the first TabPage
                    newTabPage.Text = Convert.ToString(i)
                    'Add copied TabPage
                    TabControl1.TabPages.Add(Convert.ToString(i))
                Next

                TabControl1.SelectTab(0)
                TabControl1.SelectedTab.Text = "1"


                ' Only girder 1 is loaded here because the first tab is selected; other girders
                ' are loaded when their tab is chosen. With Nsprings(0) = 0 the grid stays empty.
                DataGridView2.Rows.Clear()
                For j = 0 To Nsprings(0) - 1

                    DataGridView2.Rows.Add(1)
                    DataGridView2(0, j).Value = j + 1

                Next
                For j = 0 To Nsprings(0) - 1
                    DataGridView2(1, j).Value = Variables.Springs(0, j, 0)
                    DataGridView2(2, j).Value = Variables.Springs(0, j, 1)
                    DataGridView2(3, j).Value = Variables.Springs(0, j, 2)
                    DataGridView2(4, j).Value = Variables.Springs(0, j, 3)

                Next
            Catch ex As Exception
            End Try


        ElseIf SaveSprings = 0 Then
            'if the "Save" button has not been pressed yet

            'reset values and update the boxes
            Try
                ' Handlers are called directly to reuse their logic; the sender and arguments are
                ' ignored.
                Button1_Click(New Object(), New EventArgs())
            Catch ex As Exception
            End Try

            Try
                For i = 1 To Ngirders
                    ' New data starts with one spring per girder.
                    DataGridView1(1, i - 1).Value = 1
                Next
            Catch ex As Exception
            End Try
            Try
                ' Button3 sizes Nsprings and Variables.Springs when they are Nothing, so the
                ' stored count is 0 and girder 1 gets one blank row.
                Button3_Click(New Object(), New EventArgs())
            Catch ex As Exception
            End Try


            Try
                ' The blank row is filled with the default spring: midspan position (length 40
                ' gives 20), location 5, stiffness 1, direction 1. This is the same default
                ' Button5 gives to empty slots of other girders when saving.
                DataGridView2(1, 0).Value = Lengths(0) / 2
                DataGridView2(2, 0).Value = 5
                DataGridView2(3, 0).Value = 1.0F
                DataGridView2(4, 0).Value = 1
            Catch ex As Exception
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Resets DataGridView1 to one row per girder numbered from 1 and recreates one tab per girder,
    ''' selecting the first. The spring counts in column 1 are left unchanged.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        DataGridView1.RowCount = Ngirders
        For i = 1 To Ngirders
            DataGridView1(0, i - 1).Value = i
        Next

        Dim newTabPage As New TabPage
        TabControl1.TabPages.Clear()

        For i = 1 To Ngirders
            'Copy the information of the first TabPage
            newTabPage.Text = Convert.ToString(i)
            'Add copied TabPage
            TabControl1.TabPages.Add(Convert.ToString(i))
        Next

        TabControl1.SelectTab(0)
        TabControl1.SelectedTab.Text = "1"

    End Sub

    ''' <summary>
    ''' Checks the spring counts and rebuilds DataGridView2 for the selected girder. It runs after
    ''' every DataGridView1 edit.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim i As Integer
        'verifies for the integer value and positive number
        Try

            hasError1 = 0

            For i = 0 To Ngirders - 1
                ' A count passes if it is non-negative and whole: 3 passes, -1 and 2.5 fail. Text
                ' that cannot be compared throws, and the catch adds one error and ends the loop.
                If Not (DataGridView1(1, i).Value >= 0 And Int(DataGridView1(1, i).Value) = DataGridView1(1, i).Value) Then
                    hasError1 = hasError1 + 1
                Else
                    'do nothing
                End If
            Next
        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try

        If hasError1 > 0 Then

            MessageBox.Show("Please enter positive numbers of springs",
            "Girder Designer", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End If

        ' hasError1 is counted again with the same test, and the rebuild below runs only when it
        ' is zero.
        Try

            hasError1 = 0

            For i = 0 To Ngirders - 1
                If DataGridView1(1, i).Value >= 0 And Int(DataGridView1(1, i).Value) = DataGridView1(1, i).Value Then

                Else
                    hasError1 = hasError1 + 1
                End If
            Next
        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try

        'replace the table with the information for the girder
        If hasError1 = 0 Then
            Dim j As Integer

            Try
                'dimension the number of supports and the vertical compression array
                If Nsprings Is Nothing Then
                    ReDim Nsprings(Ngirders - 1)
                End If
                If Variables.Springs Is Nothing Then
                    ' Storage is sized to 101 slots (0 to 100) and 5 fields per girder; the rest
                    ' of the form reads and writes fields 0 to 3 and, in the copy and clear loops,
                    ' slots 0 to 99.
                    ReDim Variables.Springs(Ngirders - 1, 100, 4)
                End If
                ' The selected tab index is also the girder's row in DataGridView1, so the rows
                ' built match the count typed for that girder.
                Dim Springindex = TabControl1.SelectedIndex
                Dim Selectedsprings As Integer = DataGridView1(1, Springindex).Value
                DataGridView2.Rows.Clear()


                ' Rows are created from the count in the grid, which may differ from the saved
                ' count in Nsprings.
                For i = 1 To Selectedsprings

                    DataGridView2.Rows.Add(1)
                    DataGridView2(0, i - 1).Value = i

                Next


                Try
                    ' Saved springs are copied up to the saved count. If the new count is smaller
                    ' (saved 4, typed 2), writing row 2 throws and the inner catch stops the fill
                    ' after rows 0 and 1. If it is larger, the extra rows stay blank.
                    While j < Nsprings(Springindex)


                        DataGridView2(1, j).Value = Variables.Springs(Springindex, j, 0)
                        DataGridView2(2, j).Value = Variables.Springs(Springindex, j, 1)
                        DataGridView2(3, j).Value = Variables.Springs(Springindex, j, 2)
                        DataGridView2(4, j).Value = Variables.Springs(Springindex, j, 3)


                        j += 1


                    End While

                Catch ex As Exception
                End Try


            Catch ex As Exception
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Each finished cell edit in the spring grid runs the silent check and save, so valid edits
    ''' reach Variables.Springs without pressing a button.
    ''' </summary>
    Private Sub DataGridView2_CellEndEdit(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView2.CellEndEdit
        Button5_Click(New Object(), New EventArgs())


    End Sub

    ''' <summary>
    ''' Clicking a tab runs the checks with warnings but saves nothing.
    ''' </summary>
    Private Sub TabControl1_Click(sender As System.Object, e As System.EventArgs) Handles TabControl1.Click

        Button9_Click(New Object(), New EventArgs())

    End Sub

    ''' <summary>
    ''' Hovering over the tabs checks with warnings and then saves the selected girder.
    ''' </summary>
    Private Sub TabControl1_MouseHover(sender As System.Object, e As System.EventArgs) Handles TabControl1.MouseHover

        Button9_Click(New Object(), New EventArgs())
        Button5_Click(New Object(), New EventArgs())

    End Sub

    ''' <summary>
    ''' Shows the springs of the newly selected girder from storage, using the saved count Nsprings
    ''' rather than the count in DataGridView1.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

        ' Any cell still being edited is cancelled before the rows are removed and rebuilt for the
        ' other girder.
        DataGridView2.CancelEdit()
        DataGridView2.Rows.Clear()

        Dim k As Integer
        'Target index
        Dim targetIdx As Integer = TabControl1.SelectedIndex
        Dim i As Integer
        i = 0
        k = 0

        Try

            ' If Nsprings is Nothing or the girder has no saved springs, the grid stays empty; the
            ' exception is swallowed.
            If Nsprings(targetIdx) > 0 Then

                While i < Nsprings(targetIdx)
                    DataGridView2.Rows.Add(1)
                    i = i + 1
                End While

                While k < Nsprings(targetIdx)
                    DataGridView2(0, k).Value = k + 1

                    DataGridView2(1, k).Value = Variables.Springs(targetIdx, k, 0)
                    DataGridView2(2, k).Value = Variables.Springs(targetIdx, k, 1)
                    DataGridView2(3, k).Value = Variables.Springs(targetIdx, k, 2)
                    DataGridView2(4, k).Value = Variables.Springs(targetIdx, k, 3)

                    k = k + 1
                End While

            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Copies girder 1's spring count into every other girder row of DataGridView1. Nsprings
    ''' changes only on the next save.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            For j = 1 To Ngirders - 1
                DataGridView1(1, j).Value = DataGridView1(1, 0).Value
            Next

        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Saves the selected girder, then copies girder 1's stored springs into every other girder.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' The copy below runs whether or not this check and save passed. It reads girder 1 from
        ' storage, so edits still on screen for another tab are saved first.
        Button9_Click(New Object(), New EventArgs())
        Button5_Click(New Object(), New EventArgs())
        Dim j, i As Integer
        i = 0
        j = 1
        'copy girder #1 for all other girders

        Try
            ' Slots 0 to 99 of fields 0 to 3 are copied for girders 2 onward. Nsprings is not
            ' changed, so each girder keeps its own count, and the flat arrays update on the next
            ' save.
            Do While j <= Ngirders - 1
                i = 0
                Do While i <= 99
                    Variables.Springs(j, i, 0) = Variables.Springs(0, i, 0)
                    Variables.Springs(j, i, 1) = Variables.Springs(0, i, 1)
                    Variables.Springs(j, i, 2) = Variables.Springs(0, i, 2)
                    Variables.Springs(j, i, 3) = Variables.Springs(0, i, 3)
                    i += 1
                Loop
                j += 1
            Loop
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Runs the same checks as Button9 in the same order, with no messages. If every check passes,
    ''' it saves counts and springs and rebuilds the flat arrays.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim i As Integer
        'verifies for the integer value and positive number
        Try

            hasError1 = 0

            For i = 0 To Ngirders - 1
                If DataGridView1(1, i).Value >= 0 And Int(DataGridView1(1, i).Value) = DataGridView1(1, i).Value Then

                Else
                    hasError1 = hasError1 + 1
                End If
            Next
        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try

        ' The spring checks run only when every count is valid. Each check resets hasError2 and
        ' runs only if the previous one found nothing.
        If hasError1 = 0 Then

            'if errors were found, they need to be fixed before continuing

            'verifies for its dimension
            Try
                hasError2 = 0
                ' Rows checked are 0 to count − 1 of the selected girder. A count of 3 checks rows
                ' 0 to 2; a missing row throws and counts as one error.
                For i = 0 To DataGridView1(1, TabControl1.SelectedIndex).Value - 1
                    ' Position must lie between 0 and the girder length, ends included.
                    If DataGridView2(1, i).Value >= 0 And DataGridView2(1, i).Value <= Lengths(TabControl1.SelectedIndex) Then

                    Else
                        hasError2 = hasError2 + 1
                    End If
                Next
            Catch ex As Exception
                hasError2 = hasError2 + 1
            End Try

            'verifies for the location across the section
            If hasError2 = 0 Then
                Try
                    hasError2 = 0
                    For i = 0 To DataGridView1(1, TabControl1.SelectedIndex).Value - 1
                        ' Location must equal a whole number from 1 to 17; 2.5 matches none of the
                        ' values and fails.
                        If DataGridView2(2, i).Value = 1 Or DataGridView2(2, i).Value = 2 Or DataGridView2(2, i).Value = 3 Or DataGridView2(2, i).Value = 4 Or DataGridView2(2, i).Value = 5 Or DataGridView2(2, i).Value = 6 Or DataGridView2(2, i).Value = 7 Or DataGridView2(2, i).Value = 8 Or DataGridView2(2, i).Value = 9 Or DataGridView2(2, i).Value = 10 Or DataGridView2(2, i).Value = 11 Or DataGridView2(2, i).Value = 12 Or _
       DataGridView2(2, i).Value = 13 Or DataGridView2(2, i).Value = 14 Or DataGridView2(2, i).Value = 15 Or DataGridView2(2, i).Value = 16 Or DataGridView2(2, i).Value = 17 Then

                        Else
                            hasError2 = hasError2 + 1
                        End If
                    Next
                Catch ex As Exception
                    hasError2 = hasError2 + 1
                End Try
            End If

            'verifies the value of the stiffness

            If hasError2 = 0 Then

                Try
                    hasError2 = 0
                    For i = 0 To DataGridView1(1, TabControl1.SelectedIndex).Value - 1
                        ' Stiffness must be strictly positive, so 0 fails.
                        If DataGridView2(3, i).Value > 0 Then

                        Else
                            hasError2 = hasError2 + 1
                        End If
                    Next
                Catch ex As Exception
                    hasError2 = hasError2 + 1
                End Try
            End If


            'verifies the value of the direction
            If hasError2 = 0 Then
                Try
                    hasError2 = 0
                    For i = 0 To DataGridView1(1, TabControl1.SelectedIndex).Value - 1
                        ' Direction must be 1, 2, 3 or 5; 4 is rejected.
                        If DataGridView2(4, i).Value = 1 _
                        Or DataGridView2(4, i).Value = 2 _
                        Or DataGridView2(4, i).Value = 3 _
                        Or DataGridView2(4, i).Value = 5 Then

                        Else
                            hasError2 = hasError2 + 1
                        End If
                    Next
                Catch ex As Exception
                    hasError2 = hasError2 + 1
                End Try
            End If


            'verifies the rotational bearings
            If hasError2 = 0 Then
                Try
                    hasError2 = 0
                    For i = 0 To DataGridView1(1, TabControl1.SelectedIndex).Value - 1
                        ' A spring with direction 5 is also limited to locations 2, 4, 5, 6 and 8.
                        If DataGridView2(4, i).Value = 5 Then
                            If DataGridView2(2, i).Value = 2 Or DataGridView2(2, i).Value = 4 Or DataGridView2(2, i).Value = 5 Or DataGridView2(2, i).Value = 6 Or DataGridView2(2, i).Value = 8 Then
                            Else
                                hasError2 = hasError2 + 1
                            End If

                        End If
                    Next
                Catch ex As Exception
                    hasError2 = hasError2 + 1
                End Try
            End If


        End If


        'if everything is fine, then save and close
        If hasError1 = 0 And hasError2 = 0 Then

            Try
                For i = 0 To Ngirders - 1
                    ' Counts for every girder are taken from DataGridView1, including girders
                    ' whose tab has not been opened.
                    Nsprings(i) = DataGridView1(1, i).Value

                Next
                ' A count raised on a girder whose tab was not saved covers slots with no spring
                ' (direction 0); they get the default spring at that girder's midspan.
                For i = 0 To Ngirders - 1
                    For k As Integer = 0 To Nsprings(i) - 1
                        If Variables.Springs(i, k, 3) = 0 Then
                            Variables.Springs(i, k, 0) = Lengths(i) / 2
                            Variables.Springs(i, k, 1) = 5
                            Variables.Springs(i, k, 2) = 1.0
                            Variables.Springs(i, k, 3) = 1
                        End If
                    Next
                Next
            Catch ex As Exception
            End Try

            Try
                ' Only the selected girder's springs are taken from DataGridView2; other girders
                ' keep what is already stored.
                Dim targetIdx2 As Integer = TabControl1.SelectedIndex
                Dim targetSpringsNumber As Integer = DataGridView1(1, targetIdx2).Value
                i = 0
                ' Clearing slots 0 to 99 first means a lowered count leaves no old spring behind:
                ' going from 3 to 2 springs resets slot 2 to zeros, and direction 0 marks it as
                ' empty.
                While i < 100
                    Try
                        Variables.Springs(targetIdx2, i, 0) = 0.0
                        Variables.Springs(targetIdx2, i, 1) = 0.0
                        Variables.Springs(targetIdx2, i, 2) = 0.0
                        Variables.Springs(targetIdx2, i, 3) = 0.0

                    Catch ex As Exception

                    End Try

                    i = i + 1

                End While
                i = 0
                ' Cell values are converted to the array's element type on assignment. A missing
                ' row throws and skips the rest of this save, including the flat arrays and
                ' SaveSprings.
                While i < targetSpringsNumber

                    Variables.Springs(targetIdx2, i, 0) = DataGridView2(1, i).Value
                    Variables.Springs(targetIdx2, i, 1) = DataGridView2(2, i).Value
                    Variables.Springs(targetIdx2, i, 2) = DataGridView2(3, i).Value
                    Variables.Springs(targetIdx2, i, 3) = DataGridView2(4, i).Value
                    i += 1

                End While


                ' The flat arrays list every spring girder by girder, in slot order. With Nsprings
                ' = {2, 0, 1}, NspringsAll is 3.
                NspringsAll = 0

                For i = 0 To Ngirders - 1

                    NspringsAll = NspringsAll + Nsprings(i)

                Next

                ' With a total of 0 the bound is -1, which gives an empty array.
                ReDim Springs_GL(NspringsAll - 1)


                Dim j As Integer
                Dim counter As Integer
                i = 0
                j = 0
                counter = 0

                While i < Ngirders
                    j = 0

                    If Nsprings(i) > 0 Then


                        While j < Nsprings(i)

                            ' For {2, 0, 1} this gives Springs_GL = {1, 1, 3}: the 1-based girder
                            ' number of each spring.
                            Springs_GL(counter) = i + 1

                            counter += 1
                            j += 1

                        End While

                    End If

                    i = i + 1

                End While


                ' Field 0, the position along the girder, flattened in the same order as
                ' Springs_GL so index k refers to the same spring in every array.
                ReDim Springs_Y(NspringsAll - 1)

                i = 0
                j = 0
                counter = 0

                While i < Ngirders
                    j = 0

                    If Nsprings(i) > 0 Then


                        While j < Nsprings(i)

                            Springs_Y(counter) = Variables.Springs(i, j, 0)

                            counter += 1
                            j += 1

                        End While

                    End If

                    i = i + 1

                End While

                'Then move onto the other info

                ReDim Springs_XS(NspringsAll - 1)

                ' Field 1, the cross-section location, flattened in the same order.
                i = 0
                j = 0
                counter = 0

                While i < Ngirders
                    j = 0

                    If Nsprings(i) > 0 Then


                        While j < Nsprings(i)

                            Springs_XS(counter) = Variables.Springs(i, j, 1)

                            counter += 1
                            j += 1

                        End While

                    End If

                    i = i + 1
                End While


                ' Field 2, the stiffness, flattened in the same order.
                ReDim Springs_MAG(NspringsAll - 1)

                i = 0
                j = 0
                counter = 0

                While i < Ngirders
                    j = 0

                    If Nsprings(i) > 0 Then


                        While j < Nsprings(i)

                            Springs_MAG(counter) = Variables.Springs(i, j, 2)

                            counter += 1
                            j += 1

                        End While

                    End If

                    i = i + 1
                End While

                ' Field 3, the direction, flattened in the same order.
                ReDim Springs_DIR(NspringsAll - 1)
                i = 0
                j = 0
                counter = 0
                While i < Ngirders
                    j = 0
                    If Nsprings(i) > 0 Then
                        While j < Nsprings(i)
                            Springs_DIR(counter) = Variables.Springs(i, j, 3)
                            counter += 1
                            j += 1
                        End While
                    End If
                    i = i + 1
                End While


                ' A value above zero makes the next load restore this data instead of the
                ' defaults.
                SaveSprings = SaveSprings + 1


                'end of the other arrays

                Try
                    ' m counts girders with at least one spring; HasSprings is 1 if any girder has
                    ' one, otherwise 0.
                    Dim m As Integer
                    m = 0
                    For i = 0 To Ngirders - 1
                        If Nsprings(i) > 0 Then
                            m = m + 1
                        ElseIf Nsprings(i) = 0 Then
                            m = m + 0
                        End If
                    Next
                    If m > 0 Then
                        HasSprings = 1
                    ElseIf m = 0 Then
                        HasSprings = 0
                    End If
                Catch ex As Exception
                End Try

            Catch ex As Exception

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Checks with warnings, saves, and on success closes the form and opens the first form whose
    ''' flag is set.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click

        ' Button5 sets hasError1 and hasError2 again, so the test below reflects the silent save
        ' just made.
        Button9_Click(New Object(), New EventArgs())

        Button5_Click(New Object(), New EventArgs())

        ' The form stays open when the save did not pass.
        If hasError1 + hasError2 > 0 Then Exit Sub
        Me.Close()

        ' Flags are tested in order and only the first one equal to 1 opens a form; Segments opens
        ' when none is set.
        If IsPlacementAnalysis = 1 Then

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
    ''' Checks with warnings, saves, and on success closes the form and opens the first form in the
    ''' chain below whose flag is 1, or Define when none is.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Button9_Click(New Object(), New EventArgs())

        Button5_Click(New Object(), New EventArgs())

        If hasError1 + hasError2 > 0 Then Exit Sub
        Me.Close()
        If HasDappedEnds = 1 Then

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

        ElseIf HasKframes = 1 Then

            Kframes.Show()

        ElseIf HasXframes = 1 Then

            Xframes2.Show()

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

    ''' <summary>
    ''' Opens the help form and leaves this form open.
    ''' </summary>
    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs) Handles Button8.Click

        Springs_Help.Show()

    End Sub

    ''' <summary>
    ''' A finished edit of a spring count rebuilds the spring grid for the selected girder.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.CellEndEdit
        Button3_Click(New Object(), New EventArgs())

    End Sub

    ''' <summary>
    ''' Runs the count check and then the spring checks on the selected girder, in the same order as
    ''' Button5. It stops at the first category with errors and warns about that one, and saves
    ''' nothing.
    ''' </summary>
    Private Sub Button9_Click(sender As System.Object, e As System.EventArgs) Handles Button9.Click

        Dim i As Integer
        'verifies for the integer value and positive number
        Try

            hasError1 = 0

            For i = 0 To Ngirders - 1
                If Not (DataGridView1(1, i).Value >= 0 And Int(DataGridView1(1, i).Value) = DataGridView1(1, i).Value) Then
                    hasError1 = hasError1 + 1
                Else
                End If
            Next
        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try

        If hasError1 > 0 Then

            MessageBox.Show("Please enter positive numbers of springs",
            "Girder Designer", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End If

        ' The spring checks run only when the counts are valid, since the number of rows checked
        ' comes from the count.
        If hasError1 = 0 Then
            'verifies for its dimension
            Try
                hasError2 = 0
                For i = 0 To DataGridView1(1, TabControl1.SelectedIndex).Value - 1
                    If Not (DataGridView2(1, i).Value >= 0 And DataGridView2(1, i).Value <= Lengths(TabControl1.SelectedIndex)) Then
                        hasError2 = hasError2 + 1
                    Else
                    End If
                Next
            Catch ex As Exception
                hasError2 = hasError2 + 1
            End Try

            If hasError2 > 0 Then

                MessageBox.Show("The springs must be located somewhere between the ends of the girder",
                    "Girder Designer", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            End If


            If hasError2 = 0 Then
                'verifies for the location across the section
                Try
                    hasError2 = 0
                    For i = 0 To DataGridView1(1, TabControl1.SelectedIndex).Value - 1

                        ' Same test as in Button5, inverted so that a value outside 1 to 17 adds
                        ' an error.
                        If Not (DataGridView2(2, i).Value = 1 Or DataGridView2(2, i).Value = 2 Or DataGridView2(2, i).Value = 3 Or DataGridView2(2, i).Value = 4 Or DataGridView2(2, i).Value = 5 Or DataGridView2(2, i).Value = 6 Or DataGridView2(2, i).Value = 7 Or DataGridView2(2, i).Value = 8 Or DataGridView2(2, i).Value = 9 Or DataGridView2(2, i).Value = 10 Or DataGridView2(2, i).Value = 11 Or DataGridView2(2, i).Value = 12 Or _
       DataGridView2(2, i).Value = 13 Or DataGridView2(2, i).Value = 14 Or DataGridView2(2, i).Value = 15 Or DataGridView2(2, i).Value = 16 Or DataGridView2(2, i).Value = 17) Then
                            hasError2 = hasError2 + 1
                        Else
                        End If
                    Next
                Catch ex As Exception
                    hasError2 = hasError2 + 1
                End Try

                If hasError2 > 0 Then

                    MessageBox.Show("The springs cross-sectional location must be an integer ranging between '1' and '17', as described in the help figure",
                        "Girder Designer", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                End If

                'verifies the value of the stiffness
                If hasError2 = 0 Then
                    Try
                        hasError2 = 0
                        For i = 0 To DataGridView1(1, TabControl1.SelectedIndex).Value - 1
                            If Not (DataGridView2(3, i).Value > 0) Then
                                hasError2 = hasError2 + 1
                            Else
                            End If
                        Next
                    Catch ex As Exception
                        hasError2 = hasError2 + 1
                    End Try

                    If hasError2 > 0 Then

                        MessageBox.Show("The springs stiffness must be positive",
                            "Girder Designer", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                    End If

                End If


                'verifies the value of the direction
                If hasError2 = 0 Then
                    Try
                        hasError2 = 0
                        For i = 0 To DataGridView1(1, TabControl1.SelectedIndex).Value - 1

                            If Not (DataGridView2(4, i).Value = 1 _
                            Or DataGridView2(4, i).Value = 2 _
                            Or DataGridView2(4, i).Value = 3 _
                            Or DataGridView2(4, i).Value = 5) Then
                                hasError2 = hasError2 + 1
                            Else
                            End If
                        Next
                    Catch ex As Exception
                        hasError2 = hasError2 + 1
                    End Try

                    If hasError2 > 0 Then

                        MessageBox.Show("The springs orientation must be either '1' (translation, x-direction), '2' (translation, y-direction), '3' (translation, z-direction) or '5' (rotation, y-axis)",
                            "Girder Designer", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                    End If

                End If


                'verifies the rotational bearings
                If hasError2 = 0 Then
                    Try
                        hasError2 = 0
                        For i = 0 To DataGridView1(1, TabControl1.SelectedIndex).Value - 1

                            If DataGridView2(4, i).Value = 5 Then

                                If Not (DataGridView2(2, i).Value = 2 Or DataGridView2(2, i).Value = 4 Or DataGridView2(2, i).Value = 5 Or DataGridView2(2, i).Value = 6 Or DataGridView2(2, i).Value = 8) Then
                                    hasError2 = hasError2 + 1
                                Else
                                End If

                            End If
                        Next
                    Catch ex As Exception
                        hasError2 = hasError2 + 1
                    End Try

                    If hasError2 > 0 Then

                        MessageBox.Show("The rotational springs cross-sectional location may only be '2', '4', '5', '6' or '8'",
                            "Girder Designer", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                    End If

                End If

            End If

        End If
    End Sub

    ''' <summary>
    ''' Ctrl+V in the spring grid pastes clipboard text, such as a range copied from a spreadsheet.
    ''' </summary>
    Private Sub DataGridView2_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles DataGridView2.KeyDown
        If e.Control AndAlso e.KeyCode = Keys.V Then
            PasteClipboard()
        End If
    End Sub

    Private Sub PasteClipboard()

        Try

            Dim s = Clipboard.GetText()
            ' Rows split on CR after trailing LFs are removed: "a\tb\r\nc\td\r\n" gives "a\tb",
            ' "\nc\td" and an empty string. The empty line is skipped and the leading LF is
            ' trimmed later.
            Dim lines() As String = s.TrimEnd(ControlChars.Lf).Split(ControlChars.Cr)

            ' Pasting starts at the first selected cell. With no selected cell this throws and the
            ' catch ends the paste silently.
            Dim iRow As Integer = DataGridView2.SelectedCells(0).RowIndex
            Dim iCol As Integer = DataGridView2.SelectedCells(0).ColumnIndex
            Dim i, r, c As Integer

            'parses the information to copy from excel
            For r = 0 To lines.Length - 1
                If lines(r) <> "" Then
                    Dim cells() As String = lines(r).Split(ControlChars.Tab)

                    c = iCol
                    ' A paste anchored in column 0 (the spring number) writes nothing and does not
                    ' move down rows.
                    If c > 0 Then

                        For i = 0 To cells.Length - 1
                            ' Tab-separated values past the last column are dropped for that line
                            ' only; the next line still starts at the anchor column.
                            If c > DataGridView2.ColumnCount - 1 Then Exit For 'skip the external cells
                            ' Lines past the last row end the paste, because rows are never added
                            ' here.
                            If iRow > DataGridView2.Rows.Count - 1 Then Exit Sub
                            With DataGridView2(c, iRow)
                                ' TrimStart with an empty character array trims leading white
                                ' space, which removes the LF left from CRLF line ends. Pasted
                                ' values are checked only by the next check or save.
                                .Value = cells(i).TrimStart(New Char() {})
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
