''' <summary>
''' Collects point loads for every girder of the bridge model and stores them in the shared
''' NpointLoads and Variables.PointLoads arrays. DataGridView1 holds one row per girder, with the
''' number of loads in column 1. TabControl1 has one tab per girder, and DataGridView2 shows the
''' loads of the selected tab: position, cross-section location, magnitude and direction.
''' Button9_Click checks the input and shows warnings, and Button5_Click checks it silently and then
''' saves. Cell edits, tab events and the navigation buttons call these two, and the navigation
''' buttons read hasError1 and hasError2 afterwards to decide whether the form may close.
''' </summary>
Public Class PointLoads

    ''' <summary>
    ''' Count of girders whose entry in DataGridView1 column 1 is not a whole number of at least
    ''' zero. An exception adds one and ends the loop. Button6_Click and Button7_Click read it after
    ''' validation runs.
    ''' </summary>
    Dim hasError1 As Int32
    ''' <summary>
    ''' Count of failing load rows on the selected tab. Each validation stage resets it, and it is
    ''' left unchanged when hasError1 is nonzero.
    ''' </summary>
    Dim hasError2 As Int32

    ''' <summary>
    ''' Either rebuilds the grids from stored data or, the first time the form opens, seeds one
    ''' default load per girder.
    ''' </summary>
    Private Sub PointLoads_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            ' The buttons that copy girder 1 to the other girders are useful only when there are
            ' at least two girders.
            If Ngirders > 1 Then
                Button2.Show()
                Button4.Show()
            Else
                Button2.Hide()
                Button4.Hide()
            End If
        Catch ex As Exception

        End Try

        ' SavePointLoads is incremented on every successful save in Button5_Click, so a value
        ' above zero means the shared arrays already hold data.
        If SavePointLoads > 0 Then
            'Fill in the current table (constructed while running the modification window)
            Try
                ' Column 0 gets 1-based girder numbers and column 1 the saved counts, so row i
                ' matches girder index i in the arrays.
                DataGridView1.RowCount = Ngirders
                Dim i As Integer
                For i = 1 To Ngirders
                    DataGridView1.Item(0, i - 1).Value = i
                Next
                For i = 0 To Ngirders - 1
                    DataGridView1.Item(1, i).Value = NpointLoads(i)
                Next

                Dim newPage3 As New TabPage
                ' The tabs are rebuilt with titles "1" to Ngirders, so tab index i is girder index
                ' i everywhere else in the form.
                TabControl1.TabPages.Clear()
                For i = 1 To Ngirders
                    newPage3.Text = Convert.ToString(i)
                    TabControl1.TabPages.Add(Convert.ToString(i))
                Next
                TabControl1.SelectTab(0)
                TabControl1.SelectedTab.Text = "1"

                Dim k As Integer
                DataGridView2.Rows.Clear()
                ' Only girder 1 is loaded here to match the selected tab 0. With a saved count of
                ' zero, both loops are skipped and the grid stays empty.
                For k = 0 To NpointLoads(0) - 1
                    DataGridView2.Rows.Add(1)
                    DataGridView2.Item(0, k).Value = k + 1
                Next

                For k = 0 To NpointLoads(0) - 1
                    ' The last index picks the component: 0 = position along the girder, 1 =
                    ' cross-section location, 2 = magnitude, 3 = direction. This matches
                    ' DataGridView2 columns 1 to 4.
                    DataGridView2.Item(1, k).Value = Variables.PointLoads(0, k, 0)
                    DataGridView2.Item(2, k).Value = Variables.PointLoads(0, k, 1)
                    DataGridView2.Item(3, k).Value = Variables.PointLoads(0, k, 2)
                    DataGridView2.Item(4, k).Value = Variables.PointLoads(0, k, 3)
                Next

            Catch ex As Exception
            End Try
        ElseIf SavePointLoads = 0 Then
            'Fill in with default values when opening for the first time
            Try
                ' Each default step has its own Try, so a failure in one step still lets the later
                ' steps run.
                Button1_Click(New Object, New EventArgs)
            Catch ex As Exception
            End Try

            Try
                For j As Integer = 1 To Ngirders
                    ' Each girder starts with one point load.
                    DataGridView1.Item(1, j - 1).Value = 1
                Next
            Catch ex As Exception
            End Try

            Try
                ' Button3_Click allocates the shared arrays if they are Nothing and creates one
                ' DataGridView2 row for the selected tab, so the defaults below have a row to go
                ' into.
                Button3_Click(New Object, New EventArgs)
            Catch ex As Exception
            End Try

            Try
                ' The default load sits at midspan of girder 1, at location 5, magnitude -1,
                ' direction 3. For example, Lengths(0) = 30 gives position 15. Button5_Click uses
                ' the same defaults for unfilled slots.
                DataGridView2.Item(1, 0).Value = Lengths(0) / 2
                DataGridView2.Item(2, 0).Value = 5
                DataGridView2.Item(3, 0).Value = -1.0F
                DataGridView2.Item(4, 0).Value = 3
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Sizes DataGridView1 and the tabs to Ngirders. Column 1 is not written here.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        DataGridView1.RowCount = Ngirders
        '' Fill in the girders numbers to thr DataGridview1
        Dim i As Integer
        For i = 1 To Ngirders
            DataGridView1.Item(0, i - 1).Value = i
        Next

        '' Automatically create the right number of pages for the entire different girders
        Dim newPage As New TabPage
        TabControl1.TabPages.Clear()
        For i = 1 To Ngirders
            newPage.Text = Convert.ToString(i)
            TabControl1.TabPages.Add(Convert.ToString(i))
        Next
        TabControl1.SelectTab(0)
        TabControl1.SelectedTab.Text = "1"

    End Sub

    ''' <summary>
    ''' Validates the counts, shows a warning if any are bad, then prepares DataGridView2 for the
    ''' selected girder.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click 'Continue

        Try
            hasError1 = 0
            Dim i As Integer
            For i = 0 To Ngirders - 1
                ' A value passes if it is at least zero and Int leaves it unchanged. For example,
                ' 2 passes, while 2.5 (Int gives 2) and -1 fail. A value that cannot be compared
                ' throws, and the Catch counts it.
                If Not (DataGridView1.Item(1, i).Value >= 0 And Int(DataGridView1.Item(1, i).Value) = DataGridView1.Item(1, i).Value) Then
                    hasError1 = hasError1 + 1
                End If
            Next
        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try

        If hasError1 > 0 Then
            Dim message = "Please enter positive numbers of point loads"
            MessageBox.Show(message, "Zentra Bridge", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        Try
            ' The same check runs again so that hasError1 decides whether the grid below is
            ' rebuilt.
            hasError1 = 0
            Dim i As Integer
            For i = 0 To Ngirders - 1
                If DataGridView1.Item(1, i).Value >= 0 And Int(DataGridView1.Item(1, i).Value) = DataGridView1.Item(1, i).Value Then
                Else
                    hasError1 = hasError1 + 1
                End If
            Next
        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try


        If hasError1 = 0 Then
            'Empty the Datagridview2...
            If NpointLoads Is Nothing Then
                ReDim NpointLoads(Ngirders - 1)
            End If
            If Variables.PointLoads Is Nothing Then
                ReDim Variables.PointLoads(Ngirders - 1, 100, 4)
            End If

            Dim j As Integer
            Dim i As Integer
            Dim nPoint As Integer
            Dim k As Integer
            i = TabControl1.SelectedIndex 'get the current tab
            ' The row count comes from the count typed in DataGridView1, but the rows are filled
            ' from the saved count NpointLoads(i). For example, typed 3 and saved 1 gives three
            ' rows with only the first filled. If the saved count is larger, writing to a missing
            ' row throws, and the Catch stops the filling.
            nPoint = DataGridView1.Item(1, i).Value 'get the current number of point loads
            DataGridView2.Rows.Clear()
            ''''''
            For j = 1 To nPoint
                DataGridView2.Rows.Add(1)
                DataGridView2.Item(0, j - 1).Value = j
            Next

            'Fill in point loadings..
            Try
                ' k starts at 0 because of Integer default initialisation.
                Do While k < NpointLoads(i)
                    DataGridView2.Item(1, k).Value = Variables.PointLoads(i, k, 0)
                    DataGridView2.Item(2, k).Value = Variables.PointLoads(i, k, 1)
                    DataGridView2.Item(3, k).Value = Variables.PointLoads(i, k, 2)
                    DataGridView2.Item(4, k).Value = Variables.PointLoads(i, k, 3)
                    k = k + 1
                Loop
            Catch ex As Exception
            End Try

        End If
    End Sub

    Private Sub DataGridView2_CellEndEdit(sender As Object, e As EventArgs) Handles DataGridView2.CellEndEdit
        ' Finishing a load cell edit silently validates and saves the current tab, so edits are
        ' stored without pressing save.
        Button5_Click(New Object, New EventArgs)

    End Sub

    Private Sub TabControl1_Click(sender As Object, e As EventArgs) Handles TabControl1.Click

        ' Clicking a tab runs the validation with its warning messages.
        Button9_Click(New Object, New EventArgs)
    End Sub

    Private Sub TabControl1_MouseHover(sender As Object, e As EventArgs) Handles TabControl1.MouseHover

        ' Hovering over the tabs validates with messages and then saves the selected tab.
        Button9_Click(New Object, New EventArgs)

        Button5_Click(New Object, New EventArgs)
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged


        ' Any pending cell edit is dropped before the rows are removed, so no edit is committed
        ' into a row that is being cleared.
        DataGridView2.CancelEdit()
        ' This handler saves nothing itself. Rows of the tab being left are kept only if
        ' Button5_Click already stored them.
        DataGridView2.Rows.Clear()

        Dim j As Integer
        Dim i As Integer
        i = TabControl1.SelectedIndex
        j = 0
        Dim k As Integer
        k = 0
        Try
            ' Rows are rebuilt from the saved count, not from DataGridView1. A selected index of
            ' -1, or an unallocated NpointLoads, throws and leaves the grid empty.
            If NpointLoads(i) > 0 Then
                Do While j < NpointLoads(i)
                    DataGridView2.Rows.Add(1)
                    j = j + 1
                Loop
                Do While k < NpointLoads(i)
                    DataGridView2.Item(0, k).Value = k + 1
                    DataGridView2.Item(1, k).Value = Variables.PointLoads(i, k, 0)
                    DataGridView2.Item(2, k).Value = Variables.PointLoads(i, k, 1)
                    DataGridView2.Item(3, k).Value = Variables.PointLoads(i, k, 2)
                    DataGridView2.Item(4, k).Value = Variables.PointLoads(i, k, 3)
                    k = k + 1
                Loop
            Else
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies girder 1's load count into the other rows of DataGridView1. The loads themselves and
    ''' NpointLoads are not touched until the next save.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Try
            For j As Integer = 1 To Ngirders - 1
                DataGridView1.Item(1, j).Value = DataGridView1.Item(1, 0).Value
            Next

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Validates and saves the selected tab first, then copies girder index 0's stored loads to
    ''' every other girder.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        Button9_Click(New Object, New EventArgs)
        Button5_Click(New Object, New EventArgs)
        Try
            'Copy Point loads from Griders 1 to ... Ngirders
            For i As Integer = 1 To Ngirders - 1
                Dim j As Integer
                j = 0
                Do While j <= 99
                    Variables.PointLoads(i, j, 0) = Variables.PointLoads(0, j, 0)
                    Variables.PointLoads(i, j, 1) = Variables.PointLoads(0, j, 1)
                    Variables.PointLoads(i, j, 2) = Variables.PointLoads(0, j, 2)
                    Variables.PointLoads(i, j, 3) = Variables.PointLoads(0, j, 3)
                    j = j + 1
                Loop
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Silent version of Button9_Click's checks, followed by the save. Nothing is stored unless
    ''' both error counts end at zero.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click 'save

        'First verify that constraints are met
        Try
            hasError1 = 0
            Dim i As Integer
            For i = 0 To Ngirders - 1
                If Not (DataGridView1.Item(1, i).Value >= 0 And Int(DataGridView1.Item(1, i).Value) = DataGridView1.Item(1, i).Value) Then
                    hasError1 = hasError1 + 1
                End If
            Next
        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try

        If hasError1 = 0 Then


            Try
                hasError2 = 0
                Dim j As Integer
                ' The loop bound is the typed count for the selected girder. A row missing from
                ' DataGridView2 throws and is counted as an error.
                For j = 0 To DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1
                    ' The position must lie within the girder, ends included. For example, with
                    ' Lengths(i) = 30, the values 0 and 30 pass and 30.5 fails.
                    If DataGridView2.Item(1, j).Value >= 0 And DataGridView2.Item(1, j).Value <= Lengths(TabControl1.SelectedIndex) Then
                    Else
                        hasError2 = hasError2 + 1
                    End If
                Next
            Catch ex As Exception
                hasError2 = hasError2 + 1
            End Try


            If hasError2 = 0 Then '
                Try
                    hasError2 = 0
                    Dim j As Integer
                    For j = 0 To DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1
                        ' The location must equal a whole number from 1 to 17, so 5.0 passes and
                        ' 5.5 fails.
                        If DataGridView2.Item(2, j).Value = 1 Or DataGridView2.Item(2, j).Value = 2 Or DataGridView2.Item(2, j).Value = 3 _
                            Or DataGridView2.Item(2, j).Value = 4 Or DataGridView2.Item(2, j).Value = 5 Or DataGridView2.Item(2, j).Value = 6 _
                            Or DataGridView2.Item(2, j).Value = 7 Or DataGridView2.Item(2, j).Value = 8 _
                            Or DataGridView2.Item(2, j).Value = 9 Or DataGridView2.Item(2, j).Value = 10 Or DataGridView2.Item(2, j).Value = 11 _
                            Or DataGridView2.Item(2, j).Value = 12 _
                            Or DataGridView2.Item(2, j).Value = 13 Or DataGridView2.Item(2, j).Value = 14 Or DataGridView2.Item(2, j).Value = 15 _
                            Or DataGridView2.Item(2, j).Value = 16 Or DataGridView2.Item(2, j).Value = 17 Then
                        Else
                            hasError2 = hasError2 + 1
                        End If
                    Next
                Catch ex As Exception
                    hasError2 = hasError2 + 1
                End Try
            End If

            If hasError2 = 0 Then
                Try
                    hasError2 = 0
                    Dim j As Integer
                    For j = 0 To DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1
                        ' The magnitude may have either sign but must not be zero.
                        If DataGridView2.Item(3, j).Value > 0 Or DataGridView2.Item(3, j).Value < 0 Then
                        Else
                            hasError2 = hasError2 + 1
                        End If
                    Next
                Catch ex As Exception
                    hasError2 = hasError2 + 1
                End Try
            End If

            If hasError2 = 0 Then
                Try
                    hasError2 = 0
                    Dim j As Integer
                    For j = 0 To DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1
                        ' Only the direction codes 1, 2 and 3 are accepted.
                        If DataGridView2.Item(4, j).Value = 1 Or DataGridView2.Item(4, j).Value = 2 Or DataGridView2.Item(4, j).Value = 3 Then
                        Else
                            hasError2 = hasError2 + 1
                        End If
                    Next
                Catch ex As Exception
                    hasError2 = hasError2 + 1
                End Try
            End If

        End If

        'Then save
        If hasError1 = 0 And hasError2 = 0 Then
            ' Counts are saved for every girder, but load values are saved only for the selected
            ' tab below. If either shared array is still Nothing, this block throws and is
            ' skipped.
            Try
                'The number of point loads for the different girders
                For i As Integer = 0 To Ngirders - 1
                    NpointLoads(i) = DataGridView1.Item(1, i).Value 'DataGridView1: girder number followed by the number of point loads
                Next
                ' A count raised on a girder whose tab was not saved covers slots with no load
                ' (direction 0); they get the default load at that girder's midspan.
                For i As Integer = 0 To Ngirders - 1
                    For k As Integer = 0 To NpointLoads(i) - 1
                        If Variables.PointLoads(i, k, 3) = 0 Then
                            Variables.PointLoads(i, k, 0) = Lengths(i) / 2
                            Variables.PointLoads(i, k, 1) = 5
                            Variables.PointLoads(i, k, 2) = -1.0
                            Variables.PointLoads(i, k, 3) = 3
                        End If
                    Next
                Next
            Catch ex As Exception
            End Try

            'Then array point loads
            Try
                ' All 100 slots of the selected girder are zeroed before the rows are written, so
                ' loads removed by lowering the count do not linger.
                Dim k As Integer
                Dim nPoint As Integer
                Dim i As Integer
                i = TabControl1.SelectedIndex
                nPoint = DataGridView1.Item(1, i).Value
                For k = 0 To 99
                    Try
                        Variables.PointLoads(i, k, 0) = 0
                        Variables.PointLoads(i, k, 1) = 0
                        Variables.PointLoads(i, k, 2) = 0
                        Variables.PointLoads(i, k, 3) = 0
                    Catch ex As Exception
                    End Try
                Next
                ' Grid rows are copied in order, so slot k holds row k+1. The validation above
                ' guarantees at least nPoint rows.
                For k = 0 To nPoint - 1
                    Variables.PointLoads(i, k, 0) = DataGridView2.Item(1, k).Value
                    Variables.PointLoads(i, k, 1) = DataGridView2.Item(2, k).Value
                    Variables.PointLoads(i, k, 2) = DataGridView2.Item(3, k).Value
                    Variables.PointLoads(i, k, 3) = DataGridView2.Item(4, k).Value
                Next

                ' Load_ uses this to choose between rebuilding from the arrays and seeding
                ' defaults.
                SavePointLoads = SavePointLoads + 1

                Try
                    Dim ph1 As Integer
                    ph1 = 0
                    Dim m As Integer
                    For m = 0 To Ngirders - 1
                        ' HasPointLoads becomes 1 if any girder has a count above zero, else 0.
                        ' For example, counts 0, 2, 0 give ph1 = 1, so HasPointLoads is 1.
                        If NpointLoads(m) > 0 Then
                            ph1 = ph1 + 1
                        ElseIf NpointLoads(m) = 0 Then
                            ph1 = ph1 + 0
                        End If
                    Next
                    If ph1 > 0 Then
                        HasPointLoads = 1
                    ElseIf ph1 = 0 Then
                        HasPointLoads = 0
                    End If
                Catch ex As Exception

                End Try

            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click

        ' Validates with messages, then saves. Any error keeps the form open.
        Button9_Click(New Object, New EventArgs)
        Button5_Click(New Object, New EventArgs)

        If hasError1 > 0 Or hasError2 > 0 Then Exit Sub
        Me.Close()
        ' Opens the next form by the first set flag, in this order: wind, uniform, thermal. If
        ' none is set, Combinations opens.
        If HasWindLoad = 1 Then
            Wind.Show()
        ElseIf HasUniformLoads = 1 Then
            UniformLoads.Show()
        ElseIf HasThermalLoads = 1 Then
            ThermalLoads.Show()
        Else
            Combinations.Show()
        End If

    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        ' Same validate-and-save gate as Button6_Click.
        Button9_Click(New Object, New EventArgs)
        Button5_Click(New Object, New EventArgs)

        If hasError1 > 0 Or hasError2 > 0 Then Exit Sub
        Me.Close()

        ' In an erection analysis, the first set flag chooses the form, in this order: springs,
        ' external K-frames, X-frames, K-frames, temporary supports. If none is set,
        ' Erection_Sequence opens. Outside an erection analysis, Assignation opens.
        If IsErectionAnalysis = 1 And HasSprings = 1 Then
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
        Else : Assignation.Show()


        End If
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        PointLoads_Help.Show()
    End Sub

    ''' <summary>
    ''' Editing a count validates all counts with a warning, then rebuilds DataGridView2 for the
    ''' selected tab using the new count.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(sender As Object, e As EventArgs) Handles DataGridView1.CellEndEdit
        'Fill in point loadings..

        Try
            hasError1 = 0
            Dim i As Integer
            For i = 0 To Ngirders - 1
                If Not (DataGridView1.Item(1, i).Value >= 0 And Int(DataGridView1.Item(1, i).Value) = DataGridView1.Item(1, i).Value) Then
                    hasError1 = hasError1 + 1
                End If
            Next
        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try

        If hasError1 > 0 Then
            Dim message = "Please enter positive numbers of point loads"
            MessageBox.Show(message, "Zentra Bridge", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        Try
            hasError1 = 0
            Dim i As Integer
            For i = 0 To Ngirders - 1
                If DataGridView1.Item(1, i).Value >= 0 And Int(DataGridView1.Item(1, i).Value) = DataGridView1.Item(1, i).Value Then
                Else
                    hasError1 = hasError1 + 1
                End If
            Next
        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try


        ''To fill into the point loading dialog
        If hasError1 = 0 Then

            Dim j As Integer
            Dim i As Integer
            Dim nPoint As Integer
            Dim k As Integer

            i = TabControl1.SelectedIndex 'get the current tab
            nPoint = DataGridView1.Item(1, i).Value 'get the current number of point loads
            DataGridView2.Rows.Clear()
            ''''''
            j = 1
            Do While j <= nPoint
                DataGridView2.Rows.Add(1)
                DataGridView2.Item(0, j - 1).Value = j
                j = j + 1
            Loop

            Try
                If NpointLoads(i) > 0 Then
                    ' Only min(saved count, typed count) rows get stored data. For example, saved
                    ' 3 and typed 2 fills both rows, while saved 1 and typed 3 leaves rows 2 and 3
                    ' blank until the user fills them.
                    Do While k < NpointLoads(i) And k < nPoint
                        DataGridView2.Item(0, k).Value = k + 1
                        DataGridView2.Item(1, k).Value = Variables.PointLoads(i, k, 0)
                        DataGridView2.Item(2, k).Value = Variables.PointLoads(i, k, 1)
                        DataGridView2.Item(3, k).Value = Variables.PointLoads(i, k, 2)
                        DataGridView2.Item(4, k).Value = Variables.PointLoads(i, k, 3)
                        k = k + 1
                    Loop
                Else
                End If
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Checks run in stages, and each stage runs only if the earlier ones passed, so at most one
    ''' load warning appears per call.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        'Verify the contraints...

        'First the number of point loads entered are positive intger numbers
        Try
            hasError1 = 0
            Dim i As Integer
            For i = 0 To Ngirders - 1
                If Not (DataGridView1.Item(1, i).Value >= 0 And Int(DataGridView1.Item(1, i).Value) = DataGridView1.Item(1, i).Value) Then
                    hasError1 = hasError1 + 1
                End If
            Next
        Catch ex As Exception
            hasError1 = hasError1 + 1
        End Try

        If hasError1 > 0 Then
            Dim message = "Please enter positive numbers of point loads"
            MessageBox.Show(message, "Zentra Bridge", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        If hasError1 = 0 Then

            Try
                hasError2 = 0
                Dim j As Integer
                ' The row range and the girder length both come from the selected tab.
                For j = 0 To DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1
                    If Not (DataGridView2.Item(1, j).Value >= 0 And DataGridView2.Item(1, j).Value <= Lengths(TabControl1.SelectedIndex)) Then
                        hasError2 = hasError2 + 1
                    End If
                Next
            Catch ex As Exception
                hasError2 = hasError2 + 1
            End Try


            If hasError2 > 0 Then '
                Dim message = "The point loads must be applied somewhere between the ends of the girder"
                MessageBox.Show(message, "Zentra Bridge", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

            '------------------------------------------------------------------------
            'Then check the cross-section location
            If hasError2 = 0 Then '
                Try
                    hasError2 = 0
                    Dim j As Integer
                    For j = 0 To DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1
                        ' The same rule applies as in Button5_Click: a whole number from 1 to 17.
                        If Not (DataGridView2.Item(2, j).Value = 1 Or DataGridView2.Item(2, j).Value = 2 Or DataGridView2.Item(2, j).Value = 3 _
                            Or DataGridView2.Item(2, j).Value = 4 Or DataGridView2.Item(2, j).Value = 5 Or DataGridView2.Item(2, j).Value = 6 _
                            Or DataGridView2.Item(2, j).Value = 7 Or DataGridView2.Item(2, j).Value = 8 _
                            Or DataGridView2.Item(2, j).Value = 9 Or DataGridView2.Item(2, j).Value = 10 Or DataGridView2.Item(2, j).Value = 11 _
                            Or DataGridView2.Item(2, j).Value = 12 _
                            Or DataGridView2.Item(2, j).Value = 13 Or DataGridView2.Item(2, j).Value = 14 Or DataGridView2.Item(2, j).Value = 15 _
                            Or DataGridView2.Item(2, j).Value = 16 Or DataGridView2.Item(2, j).Value = 17) Then '
                            hasError2 = hasError2 + 1
                        End If
                    Next
                Catch ex As Exception
                    hasError2 = hasError2 + 1
                End Try


                If hasError2 > 0 Then
                    Dim message = "The point loads cross-sectional locations must be specified between '1' and '17', as described in the help picture"
                    MessageBox.Show(message, "Zentra Bridge", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                '------------------------------------------------------------------
                'Then check the magnutide for a non-zero number
                If hasError2 = 0 Then
                    Try
                        hasError2 = 0
                        Dim j As Integer
                        For j = 0 To DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1
                            If Not (DataGridView2.Item(3, j).Value > 0 Or DataGridView2.Item(3, j).Value < 0) Then
                                hasError2 = hasError2 + 1
                            End If
                        Next
                    Catch ex As Exception
                        hasError2 = hasError2 + 1
                    End Try


                    If hasError2 > 0 Then
                        Dim message = "The point loads magnitude must be strictly positive or negative"
                        MessageBox.Show(message, "Zentra Bridge", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                End If


                'Then check the direction...
                If hasError2 = 0 Then
                    Try
                        hasError2 = 0
                        Dim j As Integer
                        For j = 0 To DataGridView1.Item(1, TabControl1.SelectedIndex).Value - 1
                            If Not (DataGridView2.Item(4, j).Value = 1 Or DataGridView2.Item(4, j).Value = 2 Or DataGridView2.Item(4, j).Value = 3) Then
                                hasError2 = hasError2 + 1
                            End If
                        Next
                    Catch ex As Exception
                        hasError2 = hasError2 + 1
                    End Try

                    If hasError2 > 0 Then '
                        Dim message = "The point loads direction must be either '1' (x-direction), '2' (y-direction) or '3' (z-direction)"
                        MessageBox.Show(message, "Zentra Bridge", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If

                End If
            End If
        End If

    End Sub

    Private Sub DataGridView2_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView2.KeyDown
        ' Ctrl+V pastes tab-separated clipboard text into DataGridView2.
        If e.Control AndAlso e.KeyCode = Keys.V Then
            PasteClipboard()
        End If
    End Sub

    ''' <summary>
    ''' Pastes rows of tab-separated text starting at the cell at index 0 of SelectedCells. Any
    ''' error is swallowed.
    ''' </summary>
    Private Sub PasteClipboard()
        Try
            Dim s = Clipboard.GetText()
            ' A trailing line feed is removed so that no empty final line is produced. Empty lines
            ' are skipped without advancing the row.
            Dim lines = s.TrimEnd(ControlChars.Lf).Split(vbCrLf)
            Dim r = DataGridView2.SelectedCells(0).RowIndex
            Dim c = DataGridView2.SelectedCells(0).ColumnIndex
            Dim i As Integer
            For i = 0 To lines.Length - 1
                If lines(i) <> "" Then
                    Dim cells = lines(i).Split(vbTab)

                    Dim j = c
                    ' Column 0 holds the load numbers and is never pasted into. Starting there
                    ' skips every line.
                    If j > 0 Then
                        Dim iCol As Integer
                        For iCol = 0 To cells.Length - 1
                            ' Cells beyond the last column are dropped. Rows beyond the last
                            ' existing row end the paste, because no rows are added. Raise the
                            ' count in DataGridView1 first to paste more rows.
                            If j > DataGridView2.ColumnCount - 1 Then
                                Exit For
                            End If
                            If r > DataGridView2.Rows.Count - 1 Then
                                Exit Sub
                            End If
                            With DataGridView2.Item(j, r)
                                ' Leading whitespace is removed from each cell. For example,
                                ' pasting "10\t5" and "20\t6" at row 0, column 1 gives positions
                                ' 10 and 20 with locations 5 and 6.
                                .Value = cells(iCol).TrimStart()
                            End With
                            j += 1
                        Next
                        r += 1
                    End If
                End If
            Next
        Catch

        End Try
    End Sub

End Class
