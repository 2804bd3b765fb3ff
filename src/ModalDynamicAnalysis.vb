''' <summary>
''' Lets the user set, for each construction step (one row per step, Nanalyses + Npours rows),
''' whether a modal dynamic analysis runs, plus the mass matrix type and an optional eigenvalue
''' search interval with an M0 value, all kept in shared Variables fields. Load either rebuilds the
''' grids from those fields after an earlier save, or calls Button1_Click and fills defaults.
''' Button3_Click validates the grids, writes the values back and sets IsModalDynamicAnalysis.
''' Button4 and Button5 run that save, close the form and open another one chosen from Variables
''' flags, while Button7 switches the interval grid on or off and resizes the form.
''' </summary>
Public Class ModalDynamicAnalysis

    ''' <summary>
    ''' Counters shared by the two validation passes in Button3_Click: hasError counts bad flags in
    ''' DataGridView1, hasError2 counts bad interval cells in DataGridView2, and values are stored
    ''' only when both end at 0.
    ''' </summary>
    Dim hasError, hasError2 As Integer

    Private Sub ModalDynamicAnalysis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Each successful save increments SaveModalDynamicAnalysis, so a positive value means the
        ' Variables arrays hold user data to restore, and 0 means the form has never been saved.
        If Variables.SaveModalDynamicAnalysis > 0 Then

            'Recording the variables obtained during the last analyis
            DomainUpDown1.Text = Variables.ConsistentOrLumped

            ' The empty Catch means a missing or too short RunLambdaDyn array ends the loop at the
            ' failing row with no message, leaving the later rows unfilled.
            Try
                ' One row per step: with Nanalyses = 3 and Npours = 2 the grid gets 5 rows,
                ' indexed 0 to 4 and labelled 1 to 5.
                DataGridView1.RowCount = Variables.Nanalyses + Variables.Npours

                Dim j As Integer
                For j = 0 To (Variables.Nanalyses + Variables.Npours) - 1
                    'DataGridView1[COLUMNA, FILA]
                    DataGridView1.Item(0, j).Value = j + 1 'Assigns the position [CURRENT ROW, 0] a value
                    DataGridView1.Item(1, j).Value = Variables.RunLambdaDyn(j)
                Next
            Catch ex As Exception
            End Try

            Try
                ' The interval grid and M0 control reappear only if the advanced interval was on
                ' at the last save; the width switches between the narrow (410) and wide (684)
                ' layouts.
                If Variables.AdvancedIntervalDyn = 1 Then

                    'Extending the dimenssions of the form
                    Me.Width = 684

                    'Prepare datagrid
                    DataGridView2.Show()
                    DataGridView2.RowCount = Variables.Nanalyses + Variables.Npours
                    Dim j As Integer
                    For j = 0 To (Variables.Nanalyses + Variables.Npours) - 1
                        'DataGridView2[COLUMNA, FILA]
                        DataGridView2.Item(0, j).Value = j + 1 'Assigns the position [CURRENT ROW, 0] a value

                        DataGridView2.Item(1, j).Value = Variables.LambdaMinDyn(j)
                        DataGridView2.Item(2, j).Value = Variables.LambdaMaxDyn(j)
                    Next

                    Label1.Show()
                    NumericUpDown1.Show()
                    ' NumericUpDown throws if M0Dyn lies outside its Minimum/Maximum, and the
                    ' surrounding Catch swallows that.
                    NumericUpDown1.Value = Variables.M0Dyn

                Else
                    'Nothing recorded. Erase the datagrids and write the variables

                    'Recovering the initial dimenssions of the form
                    Me.Width = 410

                    'Prepare datagrid
                    DataGridView2.Hide()
                    ' Rows are still created and zeroed while the grid is hidden, so its row count
                    ' stays matched to the step count.
                    DataGridView2.RowCount = Variables.Nanalyses + Variables.Npours
                    Dim j As Integer
                    For j = 0 To (Variables.Nanalyses + Variables.Npours) - 1
                        'DataGridView2[COLUMNA, FILA]
                        DataGridView2.Item(0, j).Value = j + 1 'Assigns the position [CURRENT ROW, 0] a value
                        DataGridView2.Item(1, j).Value = 0.0F
                        DataGridView2.Item(2, j).Value = 0.0F
                    Next

                    Label1.Hide()
                    NumericUpDown1.Hide()

                End If
            Catch ex As Exception
            End Try

        ElseIf Variables.SaveModalDynamicAnalysis = 0 Then
            'This is the first time we arrive to the form.

            'Default mass matrix
            DomainUpDown1.Text = "Consistent"

            Try
                ' Button1_Click allocates the three Variables arrays and sets the grid row counts,
                ' and it must run first because the loop below writes into DataGridView1 rows that
                ' exist only after that.
                Button1_Click(New Object(), New EventArgs())
            Catch ex As Exception
            End Try

            Try
                Dim j As Integer
                ' Every step starts activated (flag 1), and the user de-activates a step by
                ' entering 0.
                For j = 0 To (Variables.Nanalyses + Variables.Npours) - 1
                    'DataGridView1[COLUMNA, FILA]
                    DataGridView1.Item(1, j).Value = 1    'Default
                Next
            Catch ex As Exception
            End Try

            ' A first visit always opens in the narrow layout with the advanced interval off.
            Variables.AdvancedIntervalDyn = 0
            DataGridView2.Hide()
            Label1.Hide()
            NumericUpDown1.Hide()
            Me.Width = 410

        End If

    End Sub

    ''' <summary>
    ''' Any values already in the arrays are discarded. This method writes only the row numbers into
    ''' DataGridView1, not its flag column.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'To reset the datagrids


        Try
            ' VB array bounds are upper indices, so New Integer(N - 1) {} holds N elements, and N
            ' = 0 gives an empty array.
            Variables.RunLambdaDyn = New Integer((Variables.Nanalyses + Variables.Npours) - 1) {}
            Variables.LambdaMinDyn = New Double((Variables.Nanalyses + Variables.Npours) - 1) {}
            Variables.LambdaMaxDyn = New Double((Variables.Nanalyses + Variables.Npours) - 1) {}
        Catch ex As Exception
        End Try

        Dim i As Integer

        DataGridView1.RowCount = Variables.Nanalyses + Variables.Npours
        For i = 0 To Variables.Nanalyses + Variables.Npours - 1 Step 1
            'DataGridView1[COLUMNA, FILA]
            DataGridView1.Item(0, i).Value = i + 1 'Assigns the position [CURRENT ROW, 0] a value
        Next

        'Initializing variables

        For i = 0 To Variables.Nanalyses + Variables.Npours - 1 Step 1
            Variables.LambdaMinDyn(i) = 0
            Variables.LambdaMaxDyn(i) = 0
        Next


        DataGridView2.RowCount = Variables.Nanalyses + Variables.Npours
        For i = 0 To Variables.Nanalyses + Variables.Npours - 1 Step 1
            'DataGridView2[COLUMNA, FILA]
            DataGridView2.Item(0, i).Value = i + 1 'Assigns the position [CURRENT ROW, 0] a value
            DataGridView2.Item(1, i).Value = 0.0F
            DataGridView2.Item(2, i).Value = 0.0F
        Next

    End Sub

    ''' <summary>
    ''' Copies the first row's flag to every later row, so the loop starts at index 1, and with a
    ''' single step it does nothing.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        'To uniformize the datagrid

        Try
            Dim j As Integer
            For j = 1 To (Variables.Nanalyses + Variables.Npours) - 1
                'DataGridView1[COLUMNA, FILA]
                DataGridView1.Item(1, j).Value = DataGridView1.Item(1, 0).Value    'The rest of the datagird equals the first one (first row)
            Next
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Runs the checks twice. The first pass shows a warning for each rule that fails, and the
    ''' second repeats the same checks silently, with its counts alone deciding whether the
    ''' Variables fields are overwritten. On any error nothing is stored and the previously saved
    ''' values remain.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        'To save the results

        Try

            hasError = 0
            Dim j As Integer
            For j = 0 To Variables.Nanalyses + Variables.Npours - 1
                ' Each flag must equal 0 or 1, so a 2 adds one error. A cell that cannot be
                ' compared as a number throws, and the Catch below adds one more error and ends
                ' the loop early.
                If Not (DataGridView1.Item(1, j).Value = 0 Or DataGridView1.Item(1, j).Value = 1) Then hasError += 1
            Next

        Catch exr As Exception
            hasError += 1
        End Try


        If hasError > 0 Then

            MessageBox.Show("Please activate ('1') or de-activate ('0') the modal dynamic analysis at each construction step" _
                            , "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End If


        If hasError = 0 Then


            ' This point is reached only with valid flags. When the advanced interval is off,
            ' hasError2 is forced to 0, so the flag check alone decides.
            If Variables.AdvancedIntervalDyn = 1 Then

                Try
                    hasError2 = 0
                    Dim j As Integer
                    For j = 0 To Variables.Nanalyses + Variables.Npours - 1
                        ' Both bounds must be non-negative whole numbers. Int(2.5) = 2 differs
                        ' from 2.5, so 2.5 fails, while 0 and 100 pass.
                        If Not ((DataGridView2.Item(1, j).Value >= 0 And (Int(DataGridView2.Item(1, j).Value)) = DataGridView2.Item(1, j).Value) And _
                               (DataGridView2.Item(2, j).Value >= 0 And (Int(DataGridView2.Item(2, j).Value)) = DataGridView2.Item(2, j).Value)) Then

                            hasError2 += 1
                        End If
                    Next
                Catch exr As Exception
                    hasError2 += 1
                End Try

                If hasError2 > 0 Then
                    MessageBox.Show("Please enter positive values for the eigenvalue search interval" _
                   , "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Warning)


                End If


                ' Runs only if every bound passed. An interval of exactly [0, 0] on any row is
                ' rejected, while [0, 100] is accepted.
                If hasError2 = 0 Then
                    Try
                        hasError2 = 0
                        Dim j As Integer
                        For j = 0 To Variables.Nanalyses + Variables.Npours - 1
                            If (DataGridView2.Item(1, j).Value = 0 And DataGridView2.Item(2, j).Value = 0) Then
                                hasError2 += 1
                            End If
                        Next
                    Catch exr As Exception
                        hasError2 += 1
                    End Try

                    If hasError2 > 0 Then
                        MessageBox.Show("The search interval cannot be set at [0,0]" _
                   , "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Warning)


                    End If
                End If

            Else
                hasError2 = 0

            End If

        End If


        ' The silent pass recomputes the flag rule from the grid.
        Try

            hasError = 0
            Dim j As Integer
            For j = 0 To Variables.Nanalyses + Variables.Npours - 1
                If (DataGridView1.Item(1, j).Value = 0 Or DataGridView1.Item(1, j).Value = 1) Then
                Else
                    hasError += 1
                End If
            Next

        Catch exr As Exception
            hasError += 1
        End Try


        ' Same interval rules and order as the first pass, without messages.
        If hasError = 0 Then

            If Variables.AdvancedIntervalDyn = 1 Then

                Try
                    hasError2 = 0
                    Dim j As Integer
                    For j = 0 To Variables.Nanalyses + Variables.Npours - 1
                        If ((DataGridView2.Item(1, j).Value >= 0 And (Int(DataGridView2.Item(1, j).Value)) = DataGridView2.Item(1, j).Value) And _
                               (DataGridView2.Item(2, j).Value >= 0 And (Int(DataGridView2.Item(2, j).Value)) = DataGridView2.Item(2, j).Value)) Then

                        Else
                            hasError2 += 1
                        End If
                    Next
                Catch exr As Exception
                    hasError2 += 1
                End Try

                If hasError2 = 0 Then
                    Try
                        hasError2 = 0
                        Dim j As Integer
                        For j = 0 To Variables.Nanalyses + Variables.Npours - 1
                            If Not (DataGridView2.Item(1, j).Value = 0 And DataGridView2.Item(2, j).Value = 0) Then

                            Else
                                hasError2 += 1
                            End If
                        Next
                    Catch exr As Exception
                        hasError2 += 1
                    End Try
                End If

            Else
                hasError2 = 0

            End If

        End If

        If hasError = 0 And hasError2 = 0 Then
            Try
                ' The arrays are reallocated before filling, so their length always matches the
                ' current step count.
                Variables.RunLambdaDyn = New Integer((Variables.Nanalyses + Variables.Npours) - 1) {}
                Variables.LambdaMinDyn = New Double((Variables.Nanalyses + Variables.Npours) - 1) {}
                Variables.LambdaMaxDyn = New Double((Variables.Nanalyses + Variables.Npours) - 1) {}

            Catch ex As Exception
            End Try

            Dim j As Integer
            j = 0
            Try
                For j = 0 To Variables.Nanalyses + Variables.Npours - 1

                    Variables.RunLambdaDyn(j) = Convert.ToDouble(DataGridView1.Item(1, j).Value) ' Assign the values of each one of the columns of the datagrid to the variable

                    If Variables.AdvancedIntervalDyn = 0 Then

                        Variables.LambdaMinDyn(j) = 0
                        Variables.LambdaMaxDyn(j) = 0
                        ' Without the advanced interval, every step stores the interval [0, 0] and
                        ' M0Dyn falls back to 25, the same value Button7_Click restores when the
                        ' interval is switched off.
                        Variables.M0Dyn = 25

                    ElseIf Variables.AdvancedIntervalDyn = 1 Then

                        Variables.LambdaMinDyn(j) = Convert.ToDouble(DataGridView2.Item(1, j).Value)
                        Variables.LambdaMaxDyn(j) = Convert.ToDouble(DataGridView2.Item(2, j).Value)
                        ' M0Dyn is a single value for all steps and is written again on each pass
                        ' of the loop.
                        Variables.M0Dyn = Convert.ToInt32(NumericUpDown1.Value)

                    End If
                Next

                Variables.ConsistentOrLumped = DomainUpDown1.Text

                ' Records the save, so the next Load takes the restore branch instead of resetting
                ' the form.
                Variables.SaveModalDynamicAnalysis += 1

                Dim ProductOfAllRunLambdaDyn, i As Integer

                Try 'To know if a modal dynamic analysis is going to be performed in any step
                    ' Works as a logical OR over the flags: the product starts at 1, and any step
                    ' with a positive flag multiplies it by 0. Flags [0, 1, 0] give 1 × 1 × 0 × 1
                    ' = 0, so IsModalDynamicAnalysis becomes 1. Flags [0, 0], or no steps at all,
                    ' leave it at 1, and the analysis is switched off.
                    ProductOfAllRunLambdaDyn = 1
                    For i = 0 To Variables.Nanalyses + Variables.Npours - 1
                        If Variables.RunLambdaDyn(i) > 0 Then
                            ProductOfAllRunLambdaDyn *= 0
                        ElseIf Variables.RunLambdaDyn(i) = 0 Then
                            ProductOfAllRunLambdaDyn *= 1
                        End If
                    Next

                    If ProductOfAllRunLambdaDyn = 1 Then 'We have arrived to this point and no step is activated

                        Variables.IsModalDynamicAnalysis = 0 'We set 0 because we don't want to perform modal dynamic analysis at any step

                    ElseIf ProductOfAllRunLambdaDyn = 0 Then 'We have arrived to this point and at least one term of the sum equals 1 (algebra)

                        Variables.IsModalDynamicAnalysis = 1 'We set 1 because we want to perform modal dynamic analysis at least in one step

                    End If
                Catch ex As Exception
                End Try

            Catch ex As Exception
            End Try
        End If

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        ' Saves first. The form then closes and another opens whether or not validation passed,
        ' and on failure the old Variables values remain.
        Button3_Click(New Object(), New EventArgs())
        Me.Close()

        ' The form to open is chosen by the first test that matches, in this order, with
        ' Assignation as the fallback.
        If Variables.IsBucklingAnalysis = 1 Then

            Parameters.Show()

        ElseIf Variables.IsPlacementAnalysis = 1 Then
            Studs.Show()
        ElseIf (Variables.HasPointLoads = 1 Or Variables.HasWindLoad = 1 Or Variables.HasUniformLoads = 1 Or Variables.HasThermalLoads = 1) Then
            Combinations.Show()
        ElseIf Variables.HasWindLoad = 1 Then
            Wind.Show()
        ElseIf Variables.HasPointLoads = 1 Then
            PointLoads.Show()
        ElseIf Variables.IsErectionAnalysis = 1 And Variables.HasSprings = 1 Then
            ActivateSprings.Show()
        ElseIf Variables.IsErectionAnalysis = 1 And Variables.HasExtKframes = 1 Then
            ActivateExternalKframes.Show()
        ElseIf Variables.IsErectionAnalysis = 1 And Variables.HasXframes = 1 Then
            ActivateXframes.Show()
        ElseIf Variables.IsErectionAnalysis = 1 And Variables.HasKframes = 1 Then
            ActivateKframes.Show()
        ElseIf Variables.IsErectionAnalysis = 1 And Variables.HasTempSupports = 1 Then
            Activation.Show()
        ElseIf Variables.IsErectionAnalysis = 1 Then
            Erection_Sequence.Show()
        Else
            Assignation.Show()
        End If

    End Sub

    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Same save-then-close sequence as Button4_Click. Large_Displacement opens next only when
        ' a large displacement analysis is set, and Run otherwise.
        Button3_Click(New Object(), New EventArgs())
        Me.Close()

        If Variables.IsLargeDisplacementAnalysis = 1 Then
            Large_Displacement.Show()
        Else
            Run.Show()
        End If

    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Parameters_Help.Show()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

        ' Turning the interval on shows the grid and M0 control and fills each row with the
        ' interval [0, 100], which passes the save checks unchanged.
        If Variables.AdvancedIntervalDyn = 0 Then
            Variables.AdvancedIntervalDyn = 1

            DataGridView2.Show()

            Dim j As Integer
            For j = 0 To (Variables.Nanalyses + Variables.Npours) - 1
                'DataGridView2[COLUMNA, FILA]
                DataGridView2.Item(0, j).Value = j + 1 'Assigns the position [CURRENT ROW, 0] a value
                DataGridView2.Item(1, j).Value = 0.0F
                DataGridView2.Item(2, j).Value = 100.0F
            Next

            Label1.Show()
            NumericUpDown1.Show()

            'Expands the window
            Me.Width = 684

        ElseIf Variables.AdvancedIntervalDyn = 1 Then
            ' Turning it off hides the controls, zeroes the grid and resets M0 to 25, matching
            ' what the save stores when the advanced interval is off.
            Variables.AdvancedIntervalDyn = 0

            DataGridView2.Hide()
            Label1.Hide()
            NumericUpDown1.Hide()

            Dim j As Integer
            For j = 0 To (Variables.Nanalyses + Variables.Npours) - 1
                'DataGridView2[COLUMNA, FILA]
                DataGridView2.Item(0, j).Value = j + 1 'Assigns the position [CURRENT ROW, 0] a value
                DataGridView2.Item(1, j).Value = 0.0F
                DataGridView2.Item(2, j).Value = 0.0F
            Next
            NumericUpDown1.Value = 25

            Me.Width = 410

        End If


    End Sub


End Class
