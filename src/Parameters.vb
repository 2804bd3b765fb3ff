''' <summary>
''' Form that collects buckling-analysis settings for each construction step: a 0/1 flag per row in
''' DataGridView1 and, when AdvancedInterval is 1, an eigenvalue search interval per row in
''' DataGridView2 plus M0 from NumericUpDown1. Every grid and array has Nanalyses + Npours rows.
''' Load restores the grids from RunLambda, LambdaMin and LambdaMax once a save has happened
''' (SaveParameters &gt; 0); otherwise it rebuilds them through Button1_Click. Button3_Click
''' validates the grids and writes them back to the shared arrays, M0 and IsBucklingAnalysis.
''' Button4_Click and Button5_Click call it first and only close and open another form when both
''' error counters end at zero.
''' </summary>
Public Class Parameters
    ''' <summary>
    ''' Count of rows whose flag is neither 0 nor 1, plus one if the scan throws; Button4_Click and
    ''' Button5_Click read it after calling Button3_Click.
    ''' </summary>
    Dim hasError As Integer
    ''' <summary>
    ''' Count of interval rows that fail a check; it is only set nonzero when AdvancedInterval is 1.
    ''' </summary>
    Dim hasError2 As Integer
    Private Sub Parameters_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' SaveParameters above zero means Button3_Click has stored values, so the shared arrays
        ' are meant to hold one entry per row.
        If SaveParameters > 0 Then
            Try
                DataGridView1.RowCount = Nanalyses + Npours
                Dim i As Integer
                ' If an array is shorter than the row count, for example after the number of steps
                ' changed, the index exception ends this Try and the remaining rows stay blank.
                For i = 0 To Nanalyses + Npours - 1
                    DataGridView1.Item(0, i).Value = (i + 1)
                    DataGridView1.Item(1, i).Value = RunLambda(i)
                Next
            Catch ex As Exception
            End Try
            Try
                If AdvancedInterval = 1 Then
                    ' A width of 684 makes room for the interval grid, and 410 hides that area;
                    ' Button7_Click uses the same two widths.
                    Me.Width = 684
                    DataGridView2.Show()
                    DataGridView2.RowCount = Nanalyses + Npours
                    Dim i As Integer
                    For i = 0 To Nanalyses + Npours - 1
                        DataGridView2.Item(0, i).Value = (i + 1)
                        DataGridView2.Item(1, i).Value = LambdaMin(i)
                        DataGridView2.Item(2, i).Value = LambdaMax(i)
                    Next
                    Me.Label1.Show()
                    Me.NumericUpDown1.Show()
                    Me.NumericUpDown1.Value = M0
                Else
                    Me.Width = 410
                    DataGridView2.Hide()
                    ' The hidden grid still gets its rows, so Button7_Click has cells to fill when
                    ' the interval is switched on later.
                    DataGridView2.RowCount = Nanalyses + Npours
                    Dim i As Integer
                    For i = 0 To Nanalyses + Npours - 1
                        DataGridView2.Item(0, i).Value = (i + 1)
                        DataGridView2.Item(1, i).Value = 0.0F
                        DataGridView2.Item(2, i).Value = 0.0F
                    Next
                    Me.Label1.Hide()
                    Me.NumericUpDown1.Hide()
                End If
            Catch ex As Exception
            End Try
        ElseIf SaveParameters = 0 Then
            Try
                ' Button1_Click reallocates the shared arrays and builds the rows. The loop after
                ' it then marks every step as active (1) by default.
                Button1_Click(New Object(), New EventArgs())
            Catch ex As Exception
            End Try
            Try
                Dim i As Integer
                For i = 0 To Nanalyses + Npours - 1
                    DataGridView1.Item(1, i).Value = 1
                Next
            Catch ex As Exception
            End Try
            ' On a first opening the advanced interval always starts off, whatever value was left
            ' in AdvancedInterval.
            AdvancedInterval = 0
            DataGridView2.Hide()
            Me.Label1.Hide()
            Me.NumericUpDown1.Hide()
            Me.Width = 410
        End If
    End Sub

    ''' <summary>
    ''' ReDim without Preserve discards the previous arrays and zero-fills new ones sized to the
    ''' current step count. It then renumbers both grids and zeroes the interval columns, so any
    ''' earlier interval entries are lost.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            ReDim RunLambda(Nanalyses + Npours - 1)
            ReDim LambdaMin(Nanalyses + Npours - 1)
            ReDim LambdaMax(Nanalyses + Npours - 1)
        Catch ex As Exception
        End Try
        DataGridView1.RowCount = Nanalyses + Npours
        Dim i As Integer
        For i = 0 To Nanalyses + Npours - 1
            DataGridView1.Item(0, i).Value = (i + 1)
        Next
        For i = 0 To Nanalyses + Npours - 1
            LambdaMin(i) = 0.0F
            LambdaMax(i) = 0.0F
        Next
        DataGridView2.RowCount = Nanalyses + Npours
        For i = 0 To Nanalyses + Npours - 1
            DataGridView2.Item(0, i).Value = (i + 1)
            DataGridView2.Item(1, i).Value = 0.0F
            DataGridView2.Item(2, i).Value = 0.0F
        Next
    End Sub

    ''' <summary>
    ''' Copies the first row's flag to every other row; the loop starts at 1 because row 0 is the
    ''' source, and with a single row it does nothing.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            Dim i As Integer
            For i = 1 To Nanalyses + Npours - 1
                DataGridView1.Item(1, i).Value = DataGridView1.Item(1, 0).Value
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try
            hasError = 0
            Dim i As Integer
            For i = 0 To Nanalyses + Npours - 1
                ' The cell value is compared late-bound. Text that cannot be compared with a
                ' number throws, and the Catch adds one error and stops the scan.
                If Not (DataGridView1.Item(1, i).Value = 0 Or DataGridView1.Item(1, i).Value = 1) Then
                    hasError = hasError + 1
                End If
            Next
        Catch ex As Exception
            hasError = hasError + 1
        End Try
        If hasError > 0 Then
            MessageBox.Show("Please activate ('1') or de-activate ('0') the buckling analysis at each construction step", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        If hasError = 0 Then
            If AdvancedInterval = 1 Then
                Try
                    hasError2 = 0
                    Dim i As Integer
                    For i = 0 To Nanalyses + Npours - 1
                        ' Both bounds must be zero or more; a row of 0 and 10 passes, -1 and 5
                        ' adds one error.
                        If Not (DataGridView2.Item(1, i).Value >= 0 And DataGridView2.Item(2, i).Value >= 0) Then
                            hasError2 = hasError2 + 1
                        End If
                    Next
                Catch ex As Exception
                    hasError2 = hasError2 + 1
                End Try
                If hasError2 > 0 Then
                    MessageBox.Show("Please enter positive values for the eigenvalue search interval", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                If hasError2 = 0 Then
                    Try
                        hasError2 = 0
                        Dim i As Integer
                        For i = 0 To Nanalyses + Npours - 1
                            ' A row whose bounds are both 0, the basic-mode default, is rejected
                            ' as an empty interval.
                            If DataGridView2.Item(1, i).Value = 0 And DataGridView2.Item(2, i).Value = 0 Then
                                hasError2 = hasError2 + 1
                            End If
                        Next
                    Catch ex As Exception
                        hasError2 = hasError2 + 1
                    End Try
                    If hasError2 > 0 Then
                        MessageBox.Show("The search interval cannot be set at [0,0]", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                End If
            Else
                hasError2 = 0
            End If
        End If
        ' The same checks run again without messages. The counters keep the results of this pass,
        ' which decide the save below and are what Button4_Click and Button5_Click test.
        Try
            hasError = 0
            Dim i As Integer
            For i = 0 To Nanalyses + Npours - 1
                If Not (DataGridView1.Item(1, i).Value = 0 Or DataGridView1.Item(1, i).Value = 1) Then
                    hasError = hasError + 1
                End If
            Next
        Catch ex As Exception
            hasError = hasError + 1
        End Try
        If hasError = 0 Then
            If AdvancedInterval = 1 Then
                Try
                    hasError2 = 0
                    Dim i As Integer
                    For i = 0 To Nanalyses + Npours - 1
                        If Not (DataGridView2.Item(1, i).Value >= 0 And DataGridView2.Item(2, i).Value >= 0) Then
                            hasError2 = hasError2 + 1
                        End If
                    Next
                Catch ex As Exception
                    hasError2 = hasError2 + 1
                End Try
                If hasError2 = 0 Then
                    Try
                        hasError2 = 0
                        Dim i As Integer
                        For i = 0 To Nanalyses + Npours - 1
                            If DataGridView2.Item(1, i).Value = 0 And DataGridView2.Item(2, i).Value = 0 Then
                                hasError2 = hasError2 + 1
                            End If
                        Next
                    Catch ex As Exception
                        hasError2 = hasError2 + 1
                    End Try
                End If
            Else
                hasError2 = 0
            End If
        End If
        ' Values are stored only when both passes found no errors.
        If hasError = 0 And hasError2 = 0 Then
            Try
                ' Arrays are reallocated to the current row count before copying, so a change in
                ' Nanalyses or Npours since the last save is picked up.
                ReDim RunLambda(Nanalyses + Npours - 1)
                ReDim LambdaMin(Nanalyses + Npours - 1)
                ReDim LambdaMax(Nanalyses + Npours - 1)
            Catch ex As Exception
            End Try
            Dim i As Integer = 0
            Try
                For i = 0 To Nanalyses + Npours - 1
                    RunLambda(i) = Convert.ToDouble(DataGridView1.Item(1, i).Value)
                    ' Basic mode stores an interval of [0,0] and M0 = 25, the same defaults
                    ' Button7_Click restores when switching the interval off.
                    If AdvancedInterval = 0 Then
                        LambdaMin(i) = 0.0F
                        LambdaMax(i) = 0.0F
                        M0 = 25
                    ElseIf AdvancedInterval = 1 Then
                        LambdaMin(i) = Convert.ToDouble(DataGridView2.Item(1, i).Value)
                        LambdaMax(i) = Convert.ToDouble(DataGridView2.Item(2, i).Value)
                        M0 = Convert.ToInt32(NumericUpDown1.Value)
                    End If
                Next
                ' Incrementing marks the data as saved, so the next Load fills the grids from the
                ' arrays. If a conversion above throws, the outer Catch returns before this line
                ' and the form stays unsaved.
                SaveParameters = SaveParameters + 1
                Try
                    ' The counter starts at 1 and any positive flag multiplies it by 0 for good.
                    ' For example, flags 0, 1, 0 give 1·1·0·1 = 0, so IsBucklingAnalysis becomes
                    ' 1; all zeros keep 1 and turn it off.
                    Dim counter As Integer = 1
                    Dim j As Integer
                    For j = 0 To Nanalyses + Npours - 1
                        If RunLambda(j) > 0 Then
                            counter = counter * 0
                        ElseIf RunLambda(j) = 0 Then
                            counter = counter * 1
                        End If
                    Next
                    If counter = 1 Then
                        IsBucklingAnalysis = 0
                    ElseIf counter = 0 Then
                        IsBucklingAnalysis = 1
                    End If
                    Return
                Catch ex As Exception
                    Return
                End Try
            Catch ex As Exception
                Return
            End Try
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Button3_Click(New Object(), New EventArgs())
        ' On a validation error the form stays open; Button3_Click has already shown the message.
        If hasError > 0 Or hasError2 > 0 Then Exit Sub
        Me.Close()
        ' The first matching condition wins, so a placement analysis opens Studs before any load
        ' or erection form is considered.
        If IsPlacementAnalysis = 1 Then
            Studs.Show()
        ElseIf HasPointLoads = 1 Or HasWindLoad = 1 Or HasUniformLoads = 1 Or HasThermalLoads = 1 Then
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

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Same validation gate as Button4_Click, leading to the modal, large-displacement or run
        ' form instead.
        Button3_Click(New Object(), New EventArgs())
        If hasError > 0 Or hasError2 > 0 Then Exit Sub
        Me.Close()
        If IsModalDynamicAnalysis = 1 Then
            ModalDynamicAnalysis.Show()
        ElseIf IsLargeDisplacementAnalysis = 1 Then
            Large_Displacement.Show()
        Else
            Run.Show()
        End If
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Parameters_Help.Show()
    End Sub

    ''' <summary>
    ''' Switching on seeds each row with the interval [0,10], which passes both checks in
    ''' Button3_Click. Switching off zeroes the intervals and resets NumericUpDown1 to 25. Either
    ''' way the grid rows must already exist, which Load ensures in both of its branches.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        If AdvancedInterval = 0 Then
            AdvancedInterval = 1
            DataGridView2.Show()
            Dim i As Integer
            For i = 0 To Nanalyses + Npours - 1
                DataGridView2.Item(0, i).Value = (i + 1)
                DataGridView2.Item(1, i).Value = 0.0F
                DataGridView2.Item(2, i).Value = 10.0F
            Next
            Me.Label1.Show()
            Me.NumericUpDown1.Show()
            Me.Width = 684
        ElseIf AdvancedInterval = 1 Then
            AdvancedInterval = 0
            DataGridView2.Hide()
            Me.Label1.Hide()
            Me.NumericUpDown1.Hide()
            Dim i As Integer
            For i = 0 To Nanalyses + Npours - 1
                DataGridView2.Item(0, i).Value = (i + 1)
                DataGridView2.Item(1, i).Value = 0.0F
                DataGridView2.Item(2, i).Value = 0.0F
            Next
            NumericUpDown1.Value = 25
            Me.Width = 410
        End If
    End Sub

End Class
