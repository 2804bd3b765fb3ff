''' <summary>
''' Settings of the large displacement analysis: load increments, iteration cap and tolerance, the
''' steps it runs in (one 0/1 flag per construction step and pour, as for the modal analysis), and
''' the one degree of freedom whose load-displacement path the solver tracks.
''' </summary>
Public Class Large_Displacement

    ''' <summary>
    ''' Number of invalid entries found by the last check; 0 means the form passed.
    ''' </summary>
    Dim hasError As Integer

    Private Sub Large_Displacement_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The tracked girder is one of the model's girders.
        NumericUpDown3.Maximum = Math.Max(Ngirders, 1)

        ' Any save, or a model file holding the section, restores the stored settings; otherwise
        ' the designer's defaults stay and every step runs.
        If SaveLargeDisplacement > 0 And Not LD Is Nothing Then

            Try
                NumericUpDown1.Value = NloadIncrements
                NumericUpDown2.Value = NmaxIterations
                TextBox1.Text = Convert.ToString(Tolerance)
                NumericUpDown3.Value = Track_GL
                TextBox2.Text = Convert.ToString(Track_Y)
                NumericUpDown4.Value = Track_XS
                NumericUpDown5.Value = Variables.Track_DOF
            Catch ex As Exception
            End Try

            Try
                DataGridView1.RowCount = Nanalyses + Npours
                Dim j As Integer
                For j = 0 To Nanalyses + Npours - 1
                    DataGridView1.Item(0, j).Value = j + 1
                    ' If the stored array is shorter than the grid (the steps changed), the
                    ' exception ends the loop and the remaining rows stay empty.
                    DataGridView1.Item(1, j).Value = LD(j)
                Next
            Catch ex As Exception
            End Try

        Else

            Try
                Button1_Click(New Object(), New EventArgs())
            Catch ex As Exception
            End Try

        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'To reset the datagrid: one row per construction step and pour, each run by default

        DataGridView1.RowCount = Nanalyses + Npours
        Dim i As Integer
        For i = 0 To Nanalyses + Npours - 1
            DataGridView1.Item(0, i).Value = i + 1
            DataGridView1.Item(1, i).Value = 1
        Next

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        'To uniformize the datagrid: every row takes the first row's value

        Try
            Dim j As Integer
            For j = 1 To Nanalyses + Npours - 1
                DataGridView1.Item(1, j).Value = DataGridView1.Item(1, 0).Value
            Next
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Checks every entry, warning about the first rule broken, and stores the settings only when
    ''' all pass. Back and Next run it and stay on the form when hasError is above 0.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        'To save the settings

        Dim message As String = Nothing

        hasError = 0
        Try
            Dim j As Integer
            For j = 0 To Nanalyses + Npours - 1
                If Not (DataGridView1.Item(1, j).Value = 0 Or DataGridView1.Item(1, j).Value = 1) Then hasError += 1
            Next
        Catch ex As Exception
            hasError += 1
        End Try
        If hasError > 0 Then
            message = "Please activate ('1') or de-activate ('0') the large displacement analysis at each construction step"
        End If

        Dim tol As Double
        If message Is Nothing Then
            If Not (Double.TryParse(TextBox1.Text, tol) AndAlso tol > 0) Then
                hasError += 1
                message = "Please enter a strictly positive tolerance"
            End If
        End If

        Dim location As Double
        If message Is Nothing Then
            ' The tracked location lies on the chosen girder, ends included.
            If Not (Double.TryParse(TextBox2.Text, location) AndAlso location >= 0 And location <= Lengths(Convert.ToInt32(NumericUpDown3.Value) - 1)) Then
                hasError += 1
                message = "The tracked degree of freedom must lie somewhere between the ends of its girder"
            End If
        End If

        If hasError > 0 Then
            MessageBox.Show(message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        NloadIncrements = Convert.ToInt32(NumericUpDown1.Value)
        NmaxIterations = Convert.ToInt32(NumericUpDown2.Value)
        Tolerance = tol

        ' LD is recreated at the current step count, as ReadFile sizes it.
        ReDim LD(Nanalyses + Npours - 1)
        Dim i As Integer
        Dim runs As Integer = 0
        For i = 0 To Nanalyses + Npours - 1
            LD(i) = Convert.ToInt32(DataGridView1.Item(1, i).Value)
            runs += LD(i)
        Next

        ' The girder is stored 1-based, as the solver input writes it as it is.
        Track_GL = Convert.ToInt32(NumericUpDown3.Value)
        Track_Y = location
        Track_XS = Convert.ToInt32(NumericUpDown4.Value)
        Variables.Track_DOF = Convert.ToInt32(NumericUpDown5.Value)

        ' As for the modal analysis, the analysis stays on only while at least one step runs it.
        If runs > 0 Then
            IsLargeDisplacementAnalysis = 1
        Else
            IsLargeDisplacementAnalysis = 0
        End If

        ' The next Load takes the restore branch once this is above 0.
        SaveLargeDisplacement += 1

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        'Back
        Button3_Click(New Object(), New EventArgs())
        If hasError > 0 Then Exit Sub
        Me.Close()

        ' The first true condition picks the previous screen, as Run's Back does after this form.
        If IsModalDynamicAnalysis = 1 Then
            ModalDynamicAnalysis.Show()
        ElseIf IsBucklingAnalysis = 1 Then
            Parameters.Show()
        ElseIf IsPlacementAnalysis = 1 Then
            Studs.Show()
        ElseIf HasPointLoads = 1 Or HasWindLoad = 1 Or HasUniformLoads = 1 Or HasThermalLoads = 1 Then
            Combinations.Show()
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

    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
        'Next
        Button3_Click(New Object(), New EventArgs())
        If hasError > 0 Then Exit Sub
        Me.Close()

        Run.Show()

    End Sub

End Class
