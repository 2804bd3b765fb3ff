''' <summary>
''' Lets the user set, for every external K-frame of each bay, the erection step at which it becomes
''' active, and stores the result in the shared arrays ActivateExtKFGirder and ActivateExtKF.
''' Button5_Click computes default steps from the member ranges Starts and Ends. The grid shows one
''' bay at a time, picked by tab, and edits are written back to ActivateExtKFGirder by Button1_Click
''' only when every step in the grid is a whole number from 0 to Nanalyses. SaveActivateExtKframes
''' counts successful stores, so that reopening the form keeps the stored steps instead of
''' recomputing them. Button2_Click flattens all bays into ActivateExtKF and opens the next form;
''' Button3_Click goes back.
''' </summary>
Public Class ActivateExternalKframes

    ''' <summary>
    ''' Count of invalid step cells found by the last validation pass in Button1_Click or
    ''' Button4_Click; Button1_Click stores only when it is zero.
    ''' </summary>
    Dim hasError1 As Integer

    Private Sub ActivateKframes_Load(sender As Object, e As EventArgs) Handles Me.Load

        Dim i As Integer
        Dim j As Integer
        Dim AssignationPage As New TabPage

        ' The first branch is taken for an existing project, or once steps have been stored.
        ' Stored steps are kept unless ResetActivationXF = 1 asks for recomputed defaults.
        If NewOrExisting = 2 Or SaveActivateExtKframes > 0 Then

            Try
                If ResetActivationXF = 1 Then
                    Call Button5_Click(New Object(), New EventArgs())
                End If

                TabControl1.TabPages.Clear()

                ' One tab is added per bay, Ngirders - 1 in all. Tab index i - 1 is the first
                ' index into NExtKframes, ExtKframes and ActivateExtKFGirder.
                For i = 1 To Ngirders - 1
                    AssignationPage.Text = Convert.ToString(i)
                    TabControl1.TabPages.Add(Convert.ToString(i))

                Next
                TabControl1.SelectTab(0)
                TabControl1.SelectedTab.Text = "1"
                ' Adding the first tab already filled the grid through SelectedIndexChanged.
                DataGridView1.Rows.Clear()

                ' Grid columns: 0 is the row number from 1, 1 is the frame position, 2 is the
                ' activation step, shown here for bay 0.
                For i = 0 To NExtKframes(0) - 1
                    DataGridView1.Rows.Add(1)
                    DataGridView1(0, i).Value = i + 1
                Next

                For j = 0 To NExtKframes(0) - 1
                    DataGridView1(1, j).Value = ExtKframes(0, j)
                Next

                For j = 0 To NExtKframes(0) - 1
                    DataGridView1(2, j).Value = ActivateExtKFGirder(0, j)
                Next
            Catch ex As Exception

            End Try

        ElseIf NewOrExisting = 1 And SaveActivateExtKframes = 0 Then
            ' A new project with nothing stored yet sizes the flat array and fills default steps
            ' for every bay through Button5_Click.
            ReDim ActivateExtKF(NExtKframesAll - 1)
            Try
                Call Button5_Click(New Object(), New EventArgs())
            Catch ex As Exception

            End Try

            Try
                TabControl1.TabPages.Clear()

                For i = 1 To Ngirders - 1
                    AssignationPage.Text = Convert.ToString(i)
                    TabControl1.TabPages.Add(Convert.ToString(i))

                Next
                TabControl1.SelectTab(0)
                TabControl1.SelectedTab.Text = "1"
                ' Adding the first tab already filled the grid through SelectedIndexChanged.
                DataGridView1.Rows.Clear()

                For i = 0 To NExtKframes(0) - 1
                    DataGridView1.Rows.Add(1)
                    DataGridView1(0, i).Value = i + 1
                Next

                For j = 0 To NExtKframes(0) - 1
                    DataGridView1(1, j).Value = ExtKframes(0, j)
                Next

                For j = 0 To NExtKframes(0) - 1
                    DataGridView1(2, j).Value = ActivateExtKFGirder(0, j)
                Next
            Catch ex As Exception

            End Try

        End If

    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Drops any unfinished cell edit before the rows of the bay being left are removed.
        DataGridView1.CancelEdit()
        DataGridView1.Rows.Clear()
        Dim i As Integer
        ' With no tabs SelectedIndex is -1, so the array access throws, the error is swallowed and
        ' the grid stays empty.
        Dim indexer As Integer = TabControl1.SelectedIndex
        i = 0
        Dim j As Integer = 0

        Try
            If NExtKframes(indexer) > 0 Then
                While (i < NExtKframes(indexer))
                    DataGridView1.Rows.Add(1)
                    DataGridView1(0, i).Value = i + 1
                    i = i + 1

                End While
            End If

        Catch ex As Exception

        End Try

        ' Values are filled in a separate Try, so the numbered rows remain even if reading the
        ' arrays fails.
        Try
            If NExtKframes(indexer) > 0 Then
                While (j < NExtKframes(indexer))
                    DataGridView1(1, j).Value = ExtKframes(indexer, j)
                    DataGridView1(2, j).Value = ActivateExtKFGirder(indexer, j)
                    j = j + 1
                End While
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ' Starts at 1 because row 0 is the source of the copied step.
        Dim iLoop As Integer = 1
        Dim indexer As Integer = TabControl1.SelectedIndex
        Try
            ' Row 0's step is copied to rows 1 and up of the current bay in the grid. It is
            ' stored by Button1_Click below.
            While iLoop < NExtKframes(indexer)
                DataGridView1(2, iLoop).Value = DataGridView1(2, 0).Value
                iLoop = iLoop + 1
            End While
        Catch ex As Exception

        End Try
        ' The copied steps are stored only if every row passes validation.
        Call Button1_Click(New Object(), New EventArgs())

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim i As Integer
        Dim j As Integer
        Dim indexer As Integer
        Try

            hasError1 = 0

            For i = 0 To DataGridView1.RowCount - 1

                ' Accepts whole numbers from 0 to Nanalyses. With Nanalyses = 4, a value of 3
                ' passes, while 5 and 2.5 fail because Int(2.5) = 2. Text that cannot be compared
                ' as a number throws and is counted by the Catch.
                If ((DataGridView1(2, i).Value >= 0 And DataGridView1(2, i).Value <= Nanalyses) And (Int(DataGridView1(2, i).Value) = DataGridView1(2, i).Value)) Then

                Else
                    hasError1 = hasError1 + 1

                End If
            Next


        Catch ex As Exception
            hasError1 = hasError1 + 1

        End Try

        'Errors no mistakes detected
        If hasError1 = 0 Then

            Try

                indexer = TabControl1.SelectedIndex
                Dim OverallNumKframes As Integer = NExtKframes(indexer)


                ' Clears the first 100 slots of this bay. Each slot has its own Try, so indices
                ' past the array's second dimension are just skipped.
                For j = 0 To 99
                    Try
                        ActivateExtKFGirder(indexer, j) = 0

                    Catch ex As Exception

                    End Try
                Next

                ' Copies one grid row per frame; on a failed cast the Catch stops the copy, and
                ' the counter below is not raised.
                For j = 0 To OverallNumKframes - 1

                    ActivateExtKFGirder(indexer, j) = DataGridView1(2, j).Value

                Next

                ' Any positive count makes a later Load keep the stored steps.
                SaveActivateExtKframes = SaveActivateExtKframes + 1
            Catch ex As Exception

            End Try


        End If

    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click

        'Start:------Activate kframes from window------

        Dim i As Integer
        Dim indexer As Integer
        Dim NominalActivation As Integer
        Dim j As Integer
        Dim k As Integer
        Dim l As Integer

        Try

            ' Every girder index from 0 to Ngirders - 1 is visited, and each frame gets its own
            ' default.
            For i = 0 To Ngirders - 1

                For j = 0 To NExtKframes(i) - 1

                    ' NominalActivation is reset only once per frame, and keeps the last matching
                    ' k across later analyses. The check below therefore counts only analyses in
                    ' which a member actually matched.
                    NominalActivation = -1
                    Dim tempActivation As Integer = Nanalyses - 1
                    Dim tempCounter As Integer = 0

                    For k = 0 To Nanalyses - 1

                        ' The member index runs to NdroppedInMembers inclusive.
                        For l = 0 To NdroppedInMembers

                            ' A frame matches when its position lies within the member's closed
                            ' range from Starts to Ends. Zero-length members, where Starts equals
                            ' Ends, are ignored.
                            If ExtKframes(i, j) >= Starts(k, i, l) And ExtKframes(i, j) <= Ends(k, i, l) And Starts(k, i, l) <> Ends(k, i, l) Then

                                NominalActivation = k

                            End If

                            ' tempActivation keeps the lowest analysis k whose member holds this
                            ' frame. For example, a frame first matched at k = 2 is stored as
                            ' step 2 + 1 = 3.
                            If NominalActivation = k And k <= tempActivation Then
                                tempActivation = k
                                tempCounter = tempCounter + 1

                            End If

                        Next

                    Next

                    ' Defaults fall between 0 and Nanalyses, the same range the validation
                    ' accepts; 0 marks a frame that lies in no member.
                    If tempCounter > 0 Then
                        ActivateExtKFGirder(i, j) = tempActivation + 1
                    Else
                        ActivateExtKFGirder(i, j) = 0

                    End If
                Next

            Next

        Catch ex As Exception

        End Try

        ' Redisplays only the currently selected bay with the freshly computed steps.
        DataGridView1.Rows.Clear()
        indexer = TabControl1.SelectedIndex
        i = 0
        Dim temp As Integer = 0

        Try
            If NExtKframes(indexer) > 0 Then
                While (i < NExtKframes(indexer))
                    DataGridView1.Rows.Add(1)
                    DataGridView1(0, i).Value = i + 1
                    i = i + 1

                End While
            End If

        Catch ex As Exception

        End Try

        Try
            If NExtKframes(indexer) > 0 Then
                While (temp < NExtKframes(indexer))

                    DataGridView1(1, temp).Value = ExtKframes(indexer, temp)
                    DataGridView1(2, temp).Value = ActivateExtKFGirder(indexer, temp)
                    temp = temp + 1
                End While
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        ' The user is warned about invalid steps, then the steps are stored only if valid. The
        ' window closes whatever the outcome.
        Call Button4_Click(New Object(), New EventArgs())
        Call Button1_Click(New Object(), New EventArgs())

        'Save activation step of all the girders
        Try
            ' Bays are laid end to end in girder order. With NExtKframes = {2, 3}, slots 0 and 1
            ' hold bay 0 and slots 2 to 4 hold bay 1. If the total exceeds NExtKframesAll, the
            ' Catch stops the copy part way.
            ReDim ActivateExtKF(NExtKframesAll - 1)
            Dim i As Integer
            Dim j As Integer
            j = 0

            For i = 0 To Ngirders - 1

                For k As Integer = 0 To NExtKframes(i) - 1
                    ActivateExtKF(j) = ActivateExtKFGirder(i, k)
                    j = j + 1
                Next

            Next

        Catch ex As Exception

        End Try

        'Data has been saved

        Close()

        ' The first flag set, in this order, chooses the next form; Run is the fallback.
        If HasSprings = 1 Then
            ActivateSprings.Show()

        ElseIf HasPointLoads = 1 Then
            PointLoads.Show()
        ElseIf HasWindLoad = 1 Then
            Wind.Show()
        ElseIf HasUniformLoads = 1 Then
            UniformLoads.Show()
        ElseIf HasThermalLoads = 1 Then
            ThermalLoads.Show()
        ElseIf IsPlacementAnalysis = 1 Then
            Studs.Show()
        ElseIf IsBucklingAnalysis = 1 Then
            Parameters.Show()
        ElseIf IsModalDynamicAnalysis = 1 Then
            ModalDynamicAnalysis.Show()
        ElseIf IsLargeDisplacementAnalysis = 1 Then
            Large_Displacement.Show()
        Else
            Run.Show()
        End If

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Call Button4_Click(New Object(), New EventArgs())
        Call Button1_Click(New Object(), New EventArgs())

        Close()

        ' Goes back to the form that precedes this one, chosen by the same kind of flag order,
        ' after a warning and a store like the one in Button2_Click.
        If (IsErectionAnalysis = 1 And HasXframes = 1) Then
            ActivateXframes.Show()

        ElseIf (IsErectionAnalysis = 1 And HasKframes = 1) Then
            ActivateKframes.Show()
        ElseIf (IsErectionAnalysis = 1 And HasTempSupports = 1) Then
            Activation.Show()

        ElseIf IsErectionAnalysis = 1 Then
            Erection_Sequence.Show()

        ElseIf IsTapered = 1 Or HasDappedEnds = 1 Then
            Elevation.Show()

        Else
            Assignation.Show()
        End If

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        Try
            Dim i As Integer

            hasError1 = 0

            For i = 0 To DataGridView1.RowCount - 1
                If ((DataGridView1(2, i).Value >= 0 And DataGridView1(2, i).Value <= Nanalyses) And (Int(DataGridView1(2, i).Value) = DataGridView1(2, i).Value)) Then

                Else
                    hasError1 = hasError1 + 1
                End If
            Next


        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try

        If hasError1 > 0 Then
            ' Shows the warning only; it neither stores anything nor blocks the caller.
            MessageBox.Show("Please enter a step number between 0 and N, where N is the overall number of steps along the erection sequence", "WelnoRix", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End If

    End Sub

    Private Sub DataGridView1_CellEndEdit(sender As Object, e As EventArgs) Handles DataGridView1.CellEndEdit

        ' Each finished cell edit is stored at once if the whole grid is valid.
        Call Button1_Click(New Object(), New EventArgs())
    End Sub

    Private Sub TabControl1_Click(sender As Object, e As EventArgs) Handles TabControl1.Click
        ' Clicking a tab only warns about invalid steps in the grid; it stores nothing.
        Call Button4_Click(New Object(), New EventArgs())
    End Sub

    Private Sub TabControl1_MouseHover(sender As Object, e As EventArgs) Handles TabControl1.MouseHover
        ' Hovering over the tabs warns, then stores the current bay when it is valid.
        Call Button4_Click(New Object(), New EventArgs())
        Call Button1_Click(New Object(), New EventArgs())

    End Sub


End Class
