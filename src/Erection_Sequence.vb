''' <summary>
''' Edits where each girder's segments start and end at every step of an erection sequence, held in
''' the shared arrays Starts and Ends indexed by step, girder and segment. Segment 0 is the main
''' span and segments 1 to NdroppedInMembers follow. The two spinners set the step and dropped-in
''' counts, and Button1_Click reallocates the arrays and rebuilds one tab per step and two grid
''' columns per segment. Switching tabs reloads the grid for that step, while edits, pastes and
''' copy-down are checked and written back for the selected tab by Button2_Click. Button4 and
''' Button5 check, save, resize other per-step arrays if the step count changed, then close and open
''' another form.
''' </summary>
Public Class Erection_Sequence

    ''' <summary>
    ''' Count of failed girder/segment checks from the latest run of Button2_Click or Button9_Click;
    ''' Button4 and Button5 stop on any value above zero.
    ''' </summary>
    Private hasError As Integer

    ''' <summary>
    ''' With SaveErection above zero the stored counts and step 1's positions are shown without
    ''' reallocating anything; with zero the form starts at one step and no dropped-in members, and
    ''' each girder gets a full-length segment.
    ''' </summary>
    Private Sub Erection_Sequence_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Only Button4 and Button5 set these back to 1, and only when the step count changed, so
        ' opening this form alone leaves them at 0.
        ResetActivationXF = 0
        ResetActivationKF = 0

        ' Each control assignment below sits in its own Try, so a stored count outside a spinner's
        ' range, or a failed tab or grid step, leaves the other steps running.
        If (SaveErection > 0) Then

            Try
                NumericUpDown1.Value = Nanalyses
            Catch ex As Exception

            End Try

            ' Button4 and Button5 compare Nanalyses against this value to decide whether the
            ' arrays sized per step must be reallocated.
            NanalysesOld = Nanalyses

            Try
                NumericUpDown2.Value = NdroppedInMembers
            Catch ex As Exception

            End Try

            Try
                Dim k As Integer
                Dim NewTab As New TabPage


                ' Adding tabs corresponding to the erection analyses
                TabControl1.TabPages.Clear()
                ' Tab index k - 1 is the first index into Starts and Ends, so tab "1" maps to step
                ' 0.
                For k = 1 To Nanalyses
                    NewTab.Text = Convert.ToString(k)
                    TabControl1.TabPages.Add(Convert.ToString(k))
                Next

                ' With Nanalyses at 0 there is no tab to select and this throws; the Catch lets
                ' the grid steps below still run.
                TabControl1.SelectTab(0)
                TabControl1.SelectedTab.Text = "1"

            Catch ex As Exception

            End Try

            Try
                Dim i As Integer

                ' One row per girder; column 0 shows the 1-based girder number and columns 1 and 2
                ' hold segment 0 of step 0.
                DataGridView1.RowCount = Ngirders

                For i = 0 To Ngirders - 1
                    DataGridView1.Item(0, i).Value = i + 1
                Next

                For i = 0 To Ngirders - 1
                    DataGridView1.Item(1, i).Value = Starts(0, i, 0)
                    DataGridView1.Item(2, i).Value = Ends(0, i, 0)
                Next


            Catch ex As Exception

            End Try

            Try
                Dim K1 As Integer

                Dim j As Integer
                Dim i As Integer = 0


                ' Dropped-in member j gets columns 3 + 2j and 4 + 2j, named Column(4 + 2j) and
                ' Column(5 + 2j) and headed by segment j + 2; with two members that is columns 3-4
                ' (Start 2/End 2) and 5-6 (Start 3/End 3), read from segments 1 and 2.
                K1 = 0
                For j = 0 To NdroppedInMembers - 1
                    DataGridView1.Columns.Add("Column" & Convert.ToString(3 + K1 + 1), "Start " & Convert.ToString(j + 2))
                    DataGridView1.Columns.Add("Column" & Convert.ToString(3 + K1 + 2), "End " & Convert.ToString(j + 2))

                    ' The indices 3 + K1 presume each added pair lands right after the three fixed
                    ' columns.
                    DataGridView1.Columns(3 + K1 + 0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    DataGridView1.Columns(3 + K1 + 1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

                    For i = 0 To Ngirders - 1
                        DataGridView1.Item(3 + K1 + 0, i).Value = Starts(0, i, j + 1)
                        DataGridView1.Item(3 + K1 + 1, i).Value = Ends(0, i, j + 1)
                    Next
                    K1 = K1 + 2
                Next
            Catch ex As Exception

            End Try

            Try

                ' With no dropped-in members the first pair reads as the only location; otherwise
                ' it is numbered 1 to match the added "Start 2", "End 2" and so on.
                If (NdroppedInMembers = 0) Then
                    DataGridView1.Columns.Item(1).HeaderText = "Start location"
                    DataGridView1.Columns.Item(2).HeaderText = "End location"
                Else
                    DataGridView1.Columns.Item(1).HeaderText = "Start 1"
                    DataGridView1.Columns.Item(2).HeaderText = "End 1"
                End If

            Catch ex As Exception

            End Try

        ElseIf (SaveErection = 0) Then

            ' Assigning strings to the Decimal Value relies on Visual Basic's implicit conversion.
            NumericUpDown1.Value = "1"
            NumericUpDown2.Value = "0"

            Try
                ' Setting the spinners in code raises neither KeyUp nor Validated, so the rebuild
                ' and allocation are started here directly.
                Button1_Click(New Object(), New EventArgs())
            Catch ex As Exception

            End Try

            Try

                Dim i As Integer
                ' Default segment spans the whole girder, e.g. a girder of length 120 gets 0 to
                ' 120; these sit only in the grid, and Starts and Ends keep their reset values
                ' until Button2_Click saves.
                For i = 1 To Ngirders
                    DataGridView1.Item(1, i - 1).Value = 0
                    DataGridView1.Item(2, i - 1).Value = Lengths(i - 1)
                Next

            Catch ex As Exception

            End Try

        End If


    End Sub
    ''' <summary>
    ''' Rebuilds arrays, tabs, rows and columns from the spinner values; the spinner handlers, Load
    ''' and nothing else call it.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' The counts go straight into the shared globals that every other method here loops over.
        Nanalyses = Convert.ToInt32(NumericUpDown1.Value)
        NdroppedInMembers = Convert.ToInt32(NumericUpDown2.Value)

        ' ReDim without Preserve throws away every stored start and end, and the spinners call
        ' this on a key-up or validation that finds a count changed, so any change to the counts
        ' clears all steps. Each dimension gets one spare slot, because the bounds given are upper
        ' bounds.
        ReDim Starts(Nanalyses, Ngirders, NdroppedInMembers)
        ReDim Ends(Nanalyses, Ngirders, NdroppedInMembers)

        Dim K As Integer
        Dim j As Integer
        Dim i As Integer
        Dim k1 As Integer
        Dim K2 As Integer

        Dim NewTab As New TabPage

        ' Adding tabs corresponding to the erection analyses
        TabControl1.TabPages.Clear()
        For j = 1 To Nanalyses
            NewTab.Text = Convert.ToString(j)
            TabControl1.TabPages.Add(Convert.ToString(j))
        Next

        TabControl1.SelectTab(0)
        TabControl1.SelectedTab.Text = "1"


        ' Rows are recreated so the grid always has exactly Ngirders rows after a girder count
        ' change.
        DataGridView1.Rows.Clear()
        For K2 = 0 To Ngirders - 1
            DataGridView1.Rows.Add(1)
        Next

        For K2 = 0 To Ngirders - 1
            DataGridView1.Item(0, K2).Value = K2 + 1
        Next

        ' Removes earlier dropped-in columns by name, Column4 through Column8; a name not in the
        ' grid throws and is caught, so each removal stands alone.
        For K = 1 To 5
            Try
                DataGridView1.Columns.Remove("Column" & Convert.ToString(3 + K))
            Catch ex As Exception
            End Try
        Next


        k1 = 0
        ' Same column layout as in Load; each Add pair and each fill has its own Try, so a failure
        ' in one does not stop the next pair.
        For j = 0 To NdroppedInMembers - 1


            Try

                DataGridView1.Columns.Add("Column" & Convert.ToString(3 + k1 + 1), "Start " & Convert.ToString(j + 2))
                DataGridView1.Columns.Add("Column" & Convert.ToString(3 + k1 + 2), "End " & Convert.ToString(j + 2))

                DataGridView1.Columns(3 + k1 + 0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                DataGridView1.Columns(3 + k1 + 1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            Catch ex As Exception
            End Try


            Try

                For i = 0 To Ngirders - 1
                    ' The arrays were just reallocated, so these cells show default values, taken
                    ' from step 0 because tab 1 is selected above.
                    DataGridView1.Item(3 + k1 + 0, i).Value = Starts(0, i, j + 1)
                    DataGridView1.Item(3 + k1 + 1, i).Value = Ends(0, i, j + 1)
                Next
            Catch ex As Exception
            End Try

            k1 = k1 + 2
        Next


        Try
            ' Header rule as in Load, reapplied because the counts may have changed.
            If (NdroppedInMembers = 0) Then
                DataGridView1.Columns.Item(1).HeaderText = "Start location"
                DataGridView1.Columns.Item(2).HeaderText = "End location"
            Else
                DataGridView1.Columns.Item(1).HeaderText = "Start 1"
                DataGridView1.Columns.Item(2).HeaderText = "End 1"
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Each finished cell edit silently checks and saves the whole grid for the selected tab; if
    ''' any cell fails, nothing is stored and no message appears.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(sender As Object, e As EventArgs) Handles DataGridView1.CellEndEdit
        Button2_Click(New Object(), New EventArgs())
    End Sub
    ''' <summary>
    ''' Clicking the tab strip runs the warning check on the grid as it stands.
    ''' </summary>
    Private Sub TabControl1_Click(sender As Object, e As EventArgs) Handles TabControl1.Click
        Button9_Click(New Object(), New EventArgs())
    End Sub
    ''' <summary>
    ''' Hovering checks with a warning and saves the grid to the current tab's step before a click
    ''' can switch tabs and reload it; with invalid cells each hover raises the warning box.
    ''' </summary>
    Private Sub TabControl1_MouseHover(sender As Object, e As EventArgs) Handles TabControl1.MouseHover
        Button9_Click(New Object(), New EventArgs())
        Button2_Click(New Object(), New EventArgs())
    End Sub
    ''' <summary>
    ''' Reloads the grid from Starts and Ends for the newly selected step, using the same column
    ''' layout as Button1_Click.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged

        Dim TabActual As Integer
        Dim i As Integer
        Dim j As Integer
        Dim i1 As Integer

        Dim j1 As Integer
        Dim K As Integer


        ' Drops any cell still being edited before its rows are removed.
        DataGridView1.CancelEdit()
        DataGridView1.Rows.Clear()
        TabActual = TabControl1.SelectedIndex

        i = 0
        j = 0
        Try
            For i = 0 To Ngirders - 1
                DataGridView1.Rows.Add(1)
            Next

            For j = 0 To Ngirders - 1
                DataGridView1.Item(0, j).Value = j + 1
                DataGridView1.Item(1, j).Value = Starts(TabActual, j, 0)
                DataGridView1.Item(2, j).Value = Ends(TabActual, j, 0)
            Next

            Try
                ' Segment K (1 to NdroppedInMembers) is read into columns 3 + j1 and 4 + j1, with
                ' j1 = 2(K - 1).
                K = 1
                j1 = 0
                Do While K <= NdroppedInMembers
                    For i1 = 0 To Ngirders - 1
                        DataGridView1.Item(0, i1).Value = i1 + 1
                        DataGridView1.Item(3 + j1 + 0, i1).Value = Starts(TabActual, i1, K)
                        DataGridView1.Item(3 + j1 + 1, i1).Value = Ends(TabActual, i1, K)

                    Next
                    K = K + 1
                    j1 = j1 + 2
                Loop
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try

        'Put the start\end values of the erection sequence to the ones of the
        ' previous tab whenever you add and erection step
        Try
            ' For a later step with no dropped-in members whose first girder has start and end
            ' both 0, the grid shows the previous step's positions; e.g. step 1 holding 0 to 80
            ' for girder 1 shows 0 to 80 here. They are stored only when the grid is next saved.
            If (NewOrExisting = 1) Then
                If (NumericUpDown2.Value = 0) Then
                    If (TabActual > 0) Then
                        If (Starts(TabActual, 0, 0) = 0 And Ends(TabActual, 0, 0) = 0) Then
                            j = 0
                            Do While j < Ngirders
                                DataGridView1.Item(1, j).Value = Starts(TabActual - 1, j, 0)
                                DataGridView1.Item(2, j).Value = Ends(TabActual - 1, j, 0)
                                j = j + 1
                            Loop

                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Copies girder 1's start and end into every other girder for each segment pair; J1 starts at
    ''' 0 by default, so with one dropped-in member columns 1-2 and then 3-4 are copied down.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        Dim K1 As Integer
        Dim J As Integer = 0
        Dim J1 As Integer

        K1 = 0

        Try
            Do While K1 < 1 + NdroppedInMembers
                J = 1

                Do While J < Ngirders
                    DataGridView1.Item(J1 + 1, J).Value = DataGridView1.Item(J1 + 1, 0).Value
                    DataGridView1.Item(J1 + 2, J).Value = DataGridView1.Item(J1 + 2, 0).Value

                    J = J + 1
                Loop

                K1 = K1 + 1
                J1 = J1 + 2

            Loop
        Catch ex As Exception

        End Try

        ' The copies are set in code, which raises no CellEndEdit, so they are checked and saved
        ' here.
        Button2_Click(New Object(), New EventArgs())

    End Sub
    ''' <summary>
    ''' Checks every girder in every segment pair, then writes the grid into the selected step only
    ''' if no check failed.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Dim K As Integer
        Dim J As Integer
        Dim I As Integer
        Dim J1 As Integer

        'Checking for errors

        Try
            hasError = 0
            J1 = 0
            For K = 0 To NdroppedInMembers
                For J = 0 To Ngirders - 1
                    ' A pair passes when start and end both lie in 0 to Lengths(J) and end is not
                    ' before start; with length 100, 20-60 passes while 70-60 and 20-105 fail. The
                    ' Object comparisons convert cell text to numbers, and text that cannot
                    ' convert throws, adding one in the Catch and ending the scan.
                    If ((DataGridView1.Item(1 + J1, J).Value >= 0 And DataGridView1.Item(1 + J1, J).Value <= Lengths(J)) And
                        (DataGridView1.Item(2 + J1, J).Value >= 0 And DataGridView1.Item(2 + J1, J).Value <= Lengths(J)) And (Convert.ToDouble(DataGridView1.Item(2 + J1, J).Value) >= Convert.ToDouble(DataGridView1.Item(1 + J1, J).Value))) Then

                    Else
                        hasError = hasError + 1

                    End If
                Next
                J1 = J1 + 2
            Next
        Catch ex As Exception
            hasError = hasError + 1
        End Try


        'Saving
        If (hasError = 0) Then
            Try

                Dim K1 As Integer
                K1 = TabControl1.SelectedIndex

                K = 0
                J = 0
                I = 0

                Do While K < 1 + NdroppedInMembers
                    J = 0
                    Do While J < Ngirders
                        Starts(K1, J, K) = DataGridView1.Item(1 + I, J).Value
                        Ends(K1, J, K) = DataGridView1.Item(2 + I, J).Value

                        J = J + 1
                    Loop

                    K = K + 1
                    I = I + 2
                Loop

                ' Counts successful saves; Load restores stored data instead of defaults once this
                ' is above zero.
                SaveErection = SaveErection + 1

                Try
                    ' IsErectionAnalysis follows the step count, and Button4 uses it to choose the
                    ' next form.
                    If (Nanalyses > 0) Then
                        IsErectionAnalysis = 1
                    ElseIf (Nanalyses = 0) Then
                        IsErectionAnalysis = 0
                    End If

                Catch ex As Exception

                End Try


            Catch ex As Exception

            End Try
        End If

    End Sub
    ''' <summary>
    ''' Finishes this screen: checks with a warning, saves silently, stops on any failure, then
    ''' resizes dependent arrays and moves on.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click


        ' Errors produce a warning and keep this screen open, and the last valid data stays stored.
        Button9_Click(New Object(), New EventArgs())
        Button2_Click(New Object(), New EventArgs())
        If hasError > 0 Then Exit Sub

        ' Dependent arrays are resized only when the step count differs from the one at load or at
        ' the last Button4 or Button5.
        If (Nanalyses <> NanalysesOld) Then

            Try
                'If activation matrix has zero columns (which is ok for XF analysis) skip the
                'row reallocation
                If Not (TempSupportsActive Is Nothing) Then
                    ' Resized to Nanalyses rows by NtempSupportsAll columns, dropping any stored
                    ' activations; an array never allocated stays Nothing.
                    ReDim TempSupportsActive(Nanalyses - 1, NtempSupportsAll - 1)
                End If

            Catch ex As Exception

            End Try

            Try

                'Added springs and some perimeter agents
                If Not (SpringsCoefficients Is Nothing) Then
                    ' One column per step plus one per pour; e.g. 3 steps and 2 pours give columns
                    ' 0 to 4.
                    ReDim SpringsCoefficients(NspringsAll - 1, Nanalyses + Npours - 1)
                End If

                If Not (ActivateSpring Is Nothing) Then
                    ReDim ActivateSpring(NspringsAll - 1, Nanalyses + Npours - 1)
                End If

            Catch ex As Exception
            End Try


            Try
                'If activation matrix has zero columns (which is ok for self-weight analysis) skip the
                'row reallocation
                If Not (Coefficients Is Nothing) Then
                    ' Rows are 1 + NpointloadsAll + NWindLoads; row 0 is the one filled below.
                    ReDim Coefficients(1 + NpointloadsAll + NWindLoads - 1, Nanalyses + Npours - 1)
                End If

                If Not (ActivateLoad Is Nothing) Then
                    ReDim ActivateLoad(1 + NpointloadsAll + NWindLoads - 1, Nanalyses + Npours - 1)
                End If

                'If we reset it means that we resized the number of analyses and we restart from scratch applying a full self-weight 
                If (HasPointLoads = 0 And HasWindLoad = 0) Then
                    Dim kFull As Integer

                    For kFull = 0 To Nanalyses + Npours - 1
                        Coefficients(0, kFull) = 1
                        ActivateLoad(0, kFull) = 1
                    Next

                End If

            Catch ex As Exception

            End Try

            'Added for the buckling analysis
            Try
                ' Buckling arrays get one entry per step and pour column, the same width as the
                ' load and spring arrays above.
                If (IsBucklingAnalysis = 1) Then

                    ReDim RunLambda(Nanalyses + Npours - 1)
                    ReDim LambdaMin(Nanalyses + Npours - 1)
                    ReDim LambdaMax(Nanalyses + Npours - 1)

                End If
            Catch ex As Exception

            End Try


            ' These flags mark the changed step count for whichever code reads them after this
            ' form closes.
            ResetActivationXF = 1
            ResetActivationKF = 1

        End If

        ' Brings the baseline up to date so a second pass with the same count skips the resizing.
        NanalysesOld = Nanalyses

        ' The first condition that holds picks the next form: erection-related forms first, then
        ' springs, loads, analysis options, and Run when none applies.
        Me.Close()

        If (IsErectionAnalysis And HasTempSupports = 1) Then
            Activation.Show()
        ElseIf (IsErectionAnalysis = 1 And HasKframes = 1) Then
            ActivateKframes.Show()
        ElseIf (IsErectionAnalysis = 1 And HasXframes = 1) Then
            ActivateXframes.Show()
        ElseIf (IsErectionAnalysis = 1 And HasExtKframes = 1) Then
            ActivateExternalKframes.Show()
        ElseIf (HasSprings = 1) Then
            ActivateSprings.Show()
        ElseIf (HasPointLoads = 1) Then
            PointLoads.Show()
        ElseIf (HasWindLoad = 1) Then
            Wind.Show()
        ElseIf (HasUniformLoads = 1) Then
            UniformLoads.Show()
        ElseIf (HasThermalLoads = 1) Then
            ThermalLoads.Show()
        ElseIf (IsPlacementAnalysis = 1) Then
            Studs.Show()
        ElseIf (IsBucklingAnalysis = 1) Then
            Parameters.Show()
        ElseIf (IsModalDynamicAnalysis = 1) Then
            ModalDynamicAnalysis.Show()
        ElseIf (IsLargeDisplacementAnalysis = 1) Then
            Large_Displacement.Show()
        Else
            Run.Show()
        End If

    End Sub
    ''' <summary>
    ''' Same check, save and resize as Button4, but the form opened after closing depends on the
    ''' girder geometry flags.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click

        Button9_Click(New Object(), New EventArgs())

        Button2_Click(New Object(), New EventArgs())
        If hasError > 0 Then Exit Sub

        If (Nanalyses <> NanalysesOld) Then

            Try
                'If activation matrix has zero columns (which is ok for XF analysis) skip the
                'row reallocation
                If Not (TempSupportsActive Is Nothing) Then
                    ReDim TempSupportsActive(Nanalyses - 1, NtempSupportsAll - 1)
                End If

            Catch ex As Exception

            End Try

            Try

                'Added springs and some perimeter agents
                If Not (SpringsCoefficients Is Nothing) Then
                    ReDim SpringsCoefficients(NspringsAll - 1, Nanalyses + Npours - 1)
                End If

                If Not (ActivateSpring Is Nothing) Then
                    ReDim ActivateSpring(NspringsAll - 1, Nanalyses + Npours - 1)
                End If

            Catch ex As Exception
            End Try

            Try
                'If activation matrix has zero columns (which is ok for self-weight analysis) skip the
                'row reallocation
                If Not (Coefficients Is Nothing) Then
                    ReDim Coefficients(1 + NpointloadsAll + NWindLoads - 1, Nanalyses + Npours - 1)
                End If

                If Not (ActivateLoad Is Nothing) Then
                    ReDim ActivateLoad(1 + NpointloadsAll + NWindLoads - 1, Nanalyses + Npours - 1)
                End If

                'If we reset it means that we resized the number of analyses and we restart from scratch applying a full self-weight 
                If (HasPointLoads = 0 And HasWindLoad = 0) Then
                    Dim kFull As Integer

                    For kFull = 0 To Nanalyses + Npours - 1
                        Coefficients(0, kFull) = 1
                        ActivateLoad(0, kFull) = 1
                    Next

                End If

            Catch ex As Exception

            End Try

            'Added for the buckling analysis
            Try
                If (IsBucklingAnalysis = 1) Then

                    ReDim RunLambda(Nanalyses + Npours - 1)
                    ReDim LambdaMin(Nanalyses + Npours - 1)
                    ReDim LambdaMax(Nanalyses + Npours - 1)

                End If
            Catch ex As Exception

            End Try

            ResetActivationXF = 1
            ResetActivationKF = 1
        End If

        NanalysesOld = Nanalyses

        Me.Close()

        ' Tapered girders, dapped ends or splices lead to Elevation; otherwise Assignation opens.
        If (IsTapered = 1 Or HasDappedEnds = 1 Or HasSplices = 1) Then
            Elevation.Show()
        Else
            Assignation.Show()
        End If

    End Sub
    Private Sub NumericUpDown1_Validated(sender As Object, e As EventArgs) Handles NumericUpDown1.Validated
        ' Closing the form can validate every control (Mono does), so only a changed count rebuilds.
        If Nanalyses <> NumericUpDown1.Value Then Button1_Click(New Object(), New EventArgs())
    End Sub
    ''' <summary>
    ''' A key that leaves a changed count, such as an arrow or the Tab after a typed count, rebuilds
    ''' everything and clears the stored positions. A key that changes neither count, such as Tab
    ''' passing through, keeps them.
    ''' </summary>
    Private Sub NumericUpDown1_KeyUp(sender As Object, e As EventArgs) Handles NumericUpDown1.KeyUp
        ' Both counts are compared, because a key in one spinner can follow an unapplied change in
        ' the other.
        If Nanalyses <> NumericUpDown1.Value Or NdroppedInMembers <> NumericUpDown2.Value Then Button1_Click(New Object(), New EventArgs())
    End Sub
    Private Sub NumericUpDown2_Validated(sender As Object, e As EventArgs) Handles NumericUpDown2.Validated
        ' Only the dropped-in count is compared here, the step count being handled by
        ' NumericUpDown1's handlers.
        If NdroppedInMembers <> NumericUpDown2.Value Then Button1_Click(New Object(), New EventArgs())
    End Sub
    Private Sub NumericUpDown2_KeyUp(sender As Object, e As EventArgs) Handles NumericUpDown2.KeyUp
        If Nanalyses <> NumericUpDown1.Value Or NdroppedInMembers <> NumericUpDown2.Value Then Button1_Click(New Object(), New EventArgs())
    End Sub
    ''' <summary>
    ''' Same bounds check as Button2_Click, but it shows a warning and stores nothing; it still
    ''' resets and sets hasError.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click

        Dim K As Integer
        Dim J As Integer
        Dim J1 As Integer

        'Check for errors
        Try
            hasError = 0
            J1 = 0
            For K = 0 To NdroppedInMembers
                For J = 0 To Ngirders - 1
                    If Not ((DataGridView1.Item(1 + J1, J).Value >= 0 And DataGridView1.Item(1 + J1, J).Value <= Lengths(J)) And
                        (DataGridView1.Item(2 + J1, J).Value >= 0 And DataGridView1.Item(2 + J1, J).Value <= Lengths(J)) And (Convert.ToDouble(DataGridView1.Item(2 + J1, J).Value) >= Convert.ToDouble(DataGridView1.Item(1 + J1, J).Value))) Then

                        hasError = hasError + 1

                    End If
                Next
                J1 = J1 + 2
            Next
        Catch ex As Exception
            hasError = hasError + 1
        End Try


        'Error message
        If (hasError > 0) Then
            MessageBox.Show("Please check the start and end locations of each step along the erection sequence", "Girder Studio", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        Exit Sub

    End Sub
    Private Sub DataGridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyDown
        ' The paste sets cell values without CellEndEdit, so the whole grid is checked and saved
        ' right after.
        If (e.Control AndAlso e.KeyCode = Keys.V) Then
            PasteClipboard()
            Button2_Click(New Object(), New EventArgs())
        End If
    End Sub
    ''' <summary>
    ''' Spreads clipboard text over the grid, one clipboard line per row and one tab-separated value
    ''' per column, starting at the first entry of SelectedCells.
    ''' </summary>
    Private Sub PasteClipboard()

        Dim s As String
        Dim r() As String
        Dim i, j, k, rowIndex, colIndex As Integer
        Dim sCells() As String

        Try
            s = Clipboard.GetText

            ' Rows that come out empty or as a bare line feed are skipped below, and TrimStart
            ' removes leading whitespace left from the line break.
            r = s.Split(vbCrLf)

            ' With no selected cell this throws, the Catch ends the paste, and nothing is written.
            rowIndex = DataGridView1.SelectedCells.Item(0).RowIndex
            colIndex = DataGridView1.SelectedCells.Item(0).ColumnIndex

            For i = 0 To r.Length - 1
                If r(i) <> "" AndAlso r(i) <> vbLf Then
                    sCells = r(i).Split(vbTab)
                    j = colIndex
                    ' A paste anchored in column 0, the girder numbers, writes nothing.
                    If (j > 0) Then
                        For k = 0 To sCells.Length - 1
                            ' Values past the last column are dropped for that line, while a line
                            ' past the last row ends the whole paste.
                            If j > DataGridView1.ColumnCount - 1 Then
                                Exit For
                            ElseIf rowIndex > DataGridView1.Rows.Count - 1 Then
                                Exit Sub
                            Else
                                With DataGridView1.Item(j, rowIndex)
                                    ' Setting Value in code does not raise CellEndEdit, so the
                                    ' paste is checked and saved once it ends, in the key handler.
                                    .Value = sCells(k).TrimStart
                                End With
                                j += 1
                            End If
                        Next
                        ' Each following clipboard line goes one row down, starting again at the
                        ' anchor column.
                        rowIndex += 1
                    End If
                End If
            Next
        Catch ex As Exception

        End Try


    End Sub

End Class
