''' <summary>
''' Builds flat per-spring lists from the per-girder spring data held in the shared Variables
''' members. It then lets the user set an integer stiffness coefficient and a 0/1 activation flag
''' for every spring, for each analysis and pour. Each tab stands for one column of the
''' two-dimensional ActivateSpring and SpringsCoefficients arrays, and the grid shows the column of
''' the selected tab. Button9_Click checks the grid and warns, while Button2_Click writes the grid
''' into the selected column when every row passes. Each save increments SaveSpringsCombinations,
''' and a positive value tells the next Load to keep the stored values instead of resetting them to
''' 1.
''' </summary>
Public Class ActivateSprings
    ''' <summary>
    ''' Count of grid rows that failed the last check. Button2_Click and Button9_Click both reset it
    ''' to zero at their start, so it only reflects the most recent call.
    ''' </summary>
    Private hasError As Integer
    Private count As Integer = 0
    'Set lists for datagridview
    Private Sub ActivateSprings_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'Set the springs variables based on girder inputs
        Variables.NspringsAll = 0
        ' The total is the sum of the per-girder counts, and every flat array below is sized from
        ' it. Girders with zero springs add nothing.
        For i = 0 To Variables.Ngirders - 1
            Variables.NspringsAll = Variables.NspringsAll + Variables.Nsprings(i)
        Next
        ' Holds the 1-based girder number for each flat spring position. Example: Nsprings = {2,
        ' 0, 1} gives NspringsAll = 3 and Springs_GL = {1, 1, 3}, because girder 2 has no springs
        ' and is skipped.
        ReDim Variables.Springs_GL(0 To Variables.NspringsAll - 1)
        Dim count1 As Integer = 0
        Dim count2 As Integer = 0
        Dim count3 As Integer = 0
        ' count3 runs across all girders as the flat index, while count2 restarts at zero for each
        ' girder as the index into that girder's springs.
        For i = 0 To Variables.Ngirders - 1
            count2 = 0
            If Variables.Nsprings(i) > 0 Then
                While count2 < Variables.Nsprings(i)
                    Variables.Springs_GL(count3) = i + 1
                    count3 = count3 + 1
                    count2 = count2 + 1
                End While
            End If
        Next
        ReDim Variables.Springs_Y(0 To Variables.NspringsAll - 1)
        count1 = 0
        count2 = 0
        count3 = 0
        For i = 0 To Variables.Ngirders - 1
            count2 = 0
            If Variables.Nsprings(i) > 0 Then
                While count2 < Variables.Nsprings(i)
                    ' The same girder-then-spring walk repeats for four attributes, taking slots
                    ' 0, 1, 2 and 3 of the third dimension of Springs. Because the walk order is
                    ' identical, position k in every flat array refers to the same spring.
                    Variables.Springs_Y(count3) = Variables.Springs(i, count2, 0)
                    count3 = count3 + 1
                    count2 = count2 + 1
                End While
            End If
        Next
        ReDim Variables.Springs_XS(0 To Variables.NspringsAll - 1)
        count1 = 0
        count2 = 0
        count3 = 0
        For i = 0 To Variables.Ngirders - 1
            count2 = 0
            If Variables.Nsprings(i) > 0 Then
                While count2 < Variables.Nsprings(i)
                    Variables.Springs_XS(count3) = Variables.Springs(i, count2, 1)
                    count3 = count3 + 1
                    count2 = count2 + 1
                End While
            End If
        Next
        ReDim Variables.Springs_MAG(0 To Variables.NspringsAll - 1)
        count1 = 0
        count2 = 0
        count3 = 0
        For i = 0 To Variables.Ngirders - 1
            count2 = 0
            If Variables.Nsprings(i) > 0 Then
                While count2 < Variables.Nsprings(i)
                    Variables.Springs_MAG(count3) = Variables.Springs(i, count2, 2)
                    count3 = count3 + 1
                    count2 = count2 + 1
                End While
            End If
        Next
        ReDim Variables.Springs_DIR(0 To Variables.NspringsAll - 1)
        count1 = 0
        count2 = 0
        count3 = 0
        For i = 0 To Variables.Ngirders - 1
            count2 = 0
            If Variables.Nsprings(i) > 0 Then
                While count2 < Variables.Nsprings(i)
                    Variables.Springs_DIR(count3) = Variables.Springs(i, count2, 3)
                    count3 = count3 + 1
                    count2 = count2 + 1
                End While
            End If
        Next

        'Add the tab pages
        If Variables.SaveSpringsCombinations > 0 Then
            ' A positive SaveSpringsCombinations means Button2_Click has stored values before. The
            ' existing arrays are kept and only resized to the current spring, analysis and pour
            ' counts.
            Try
                If Variables.ActivateSpring Is Nothing Then
                    ' In this branch the arrays get NspringsAll + 1 rows and one column per
                    ' analysis and per pour.
                    ReDim Variables.ActivateSpring(0 To Variables.NspringsAll, 0 To Variables.Nanalyses + Variables.Npours - 1)
                Else
                    ' ReDim without Preserve would wipe the data, and Preserve cannot change the
                    ' first dimension. The old values therefore pass through a temporary array of
                    ' the new size.
                    Dim dummylist_AS(0 To Variables.NspringsAll, 0 To Variables.Nanalyses + Variables.Npours - 1) As Integer
                    For u = 0 To Variables.NspringsAll
                        For v = 0 To Variables.Nanalyses + Variables.Npours - 1
                            ' Reading past the old bounds throws, and this per-cell catch leaves
                            ' that cell at the Integer default of 0. Example: with 3 old columns
                            ' and 4 new ones, column 3 holds 0 for every spring.
                            Try
                                dummylist_AS(u, v) = Variables.ActivateSpring(u, v)
                            Catch ex As Exception
                            End Try
                        Next
                    Next
                    ' The array is reallocated at the new size and the values are copied back. The
                    ' temporary has exactly these bounds, so the copy-back reads stay in range.
                    ReDim Variables.ActivateSpring(0 To Variables.NspringsAll, 0 To Variables.Nanalyses + Variables.Npours - 1)
                    For u = 0 To Variables.NspringsAll
                        For v = 0 To Variables.Nanalyses + Variables.Npours - 1
                            Try
                                Variables.ActivateSpring(u, v) = dummylist_AS(u, v)
                            Catch ex As Exception
                            End Try
                        Next
                    Next
                End If

                ' The coefficients get the same keep-and-resize step, with the same zero fill for
                ' cells outside the old bounds.
                If Variables.SpringsCoefficients Is Nothing Then
                    ReDim Variables.SpringsCoefficients(0 To Variables.NspringsAll, 0 To Variables.Nanalyses + Variables.Npours - 1)
                Else
                    Dim dummylist(0 To Variables.NspringsAll, 0 To Variables.Nanalyses + Variables.Npours - 1) As Integer
                    For u = 0 To Variables.NspringsAll
                        For v = 0 To Variables.Nanalyses + Variables.Npours - 1
                            Try
                                dummylist(u, v) = Variables.SpringsCoefficients(u, v)
                            Catch ex As Exception
                            End Try
                        Next
                    Next
                    ReDim Variables.SpringsCoefficients(0 To Variables.NspringsAll, 0 To Variables.Nanalyses + Variables.Npours - 1)
                    For u = 0 To Variables.NspringsAll
                        For v = 0 To Variables.Nanalyses + Variables.Npours - 1
                            Try
                                Variables.SpringsCoefficients(u, v) = dummylist(u, v)
                            Catch ex As Exception
                            End Try
                        Next
                    Next
                End If

                'Populate datagrid
                DataGridView1.RowCount = Variables.NspringsAll
                ' The grid opens on the first tab, so it shows column 0 of the stored arrays.
                ' TabControl1_SelectedIndexChanged fills the grid for the other tabs.
                If Variables.NspringsAll > 0 Then
                    For i = 1 To Variables.NspringsAll
                        DataGridView1.Item(0, i - 1).Value = "Spring " & Convert.ToString(i)
                        DataGridView1.Item(1, i - 1).Value = Variables.Springs_GL(i - 1)
                        DataGridView1.Item(2, i - 1).Value = Variables.Springs_Y(i - 1)
                        DataGridView1.Item(3, i - 1).Value = Variables.Springs_XS(i - 1)
                        DataGridView1.Item(4, i - 1).Value = Variables.Springs_MAG(i - 1)
                        DataGridView1.Item(5, i - 1).Value = Variables.Springs_DIR(i - 1)
                        DataGridView1.Item(6, i - 1).Value = Variables.SpringsCoefficients(i - 1, 0)
                        DataGridView1.Item(7, i - 1).Value = Variables.ActivateSpring(i - 1, 0)
                    Next
                End If

                Dim tpage As New TabPage
                ' Pages are added from 2 up to Nanalyses + Npours. Together with the form's first
                ' page, renamed to 1 below, tab index i - 1 matches array column i - 1.
                For i = 2 To Variables.Nanalyses + Variables.Npours
                    tpage.Text = Convert.ToString(i)
                    TabControl1.TabPages.Add(Convert.ToString(i))
                Next
                ' Selecting index 0 and labelling it 1 keeps tab labels 1-based while array
                ' columns stay 0-based.
                TabControl1.SelectTab(0)
                TabControl1.SelectedTab.Text = "1"
            Catch ex As Exception
            End Try

        ElseIf Variables.SaveSpringsCombinations = 0 Then
            Try

                'Add springs combinations variable and setup to default (all springs, kStiffness factor = 1 and activated)
                ReDim Variables.SpringsCoefficients(0 To Variables.NspringsAll - 1, 0 To Variables.Nanalyses + Variables.Npours - 1)
                ReDim Variables.ActivateSpring(0 To Variables.NspringsAll - 1, 0 To Variables.Nanalyses + Variables.Npours - 1)
                ' On a first visit, every spring in every analysis and pour defaults to
                ' coefficient 1 and active 1. Here the arrays have exactly NspringsAll rows.
                For u = 0 To Variables.NspringsAll - 1
                    For v = 0 To Variables.Nanalyses + Variables.Npours - 1
                        Variables.SpringsCoefficients(u, v) = 1
                        Variables.ActivateSpring(u, v) = 1
                    Next
                Next

                DataGridView1.RowCount = Variables.NspringsAll
                If Variables.NspringsAll > 0 Then
                    For i = 1 To Variables.NspringsAll
                        DataGridView1.Item(0, i - 1).Value = "Spring " & Convert.ToString(i)
                        DataGridView1.Item(1, i - 1).Value = Variables.Springs_GL(i - 1)
                        DataGridView1.Item(2, i - 1).Value = Variables.Springs_Y(i - 1)
                        DataGridView1.Item(3, i - 1).Value = Variables.Springs_XS(i - 1)
                        DataGridView1.Item(4, i - 1).Value = Variables.Springs_MAG(i - 1)
                        DataGridView1.Item(5, i - 1).Value = Variables.Springs_DIR(i - 1)
                        ' These grid defaults mirror the values just written to the arrays for
                        ' column 0.
                        DataGridView1.Item(6, i - 1).Value = 1
                        DataGridView1.Item(7, i - 1).Value = 1
                    Next
                End If

                Dim tpage As New TabPage
                For i = 2 To Variables.Nanalyses + Variables.Npours
                    tpage.Text = Convert.ToString(i)
                    TabControl1.TabPages.Add(Convert.ToString(i))
                Next
                TabControl1.SelectTab(0)
                TabControl1.SelectedTab.Text = "1"
            Catch ex As Exception
            End Try
        End If


    End Sub

    'BUTTON RESET IS PRESSED
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            ' Reset only changes what the grid shows: coefficients and flags become 0. Nothing
            ' reaches the arrays until a save runs.
            DataGridView1.RowCount = Variables.NspringsAll
            If Variables.NspringsAll > 0 Then
                For j = 1 To Variables.NspringsAll
                    DataGridView1.Item(0, j - 1).Value = "Spring " & Convert.ToString(j)
                    DataGridView1.Item(1, j - 1).Value = Variables.Springs_GL(j - 1)
                    DataGridView1.Item(2, j - 1).Value = Variables.Springs_Y(j - 1)
                    DataGridView1.Item(3, j - 1).Value = Variables.Springs_XS(j - 1)
                    DataGridView1.Item(4, j - 1).Value = Variables.Springs_MAG(j - 1)
                    DataGridView1.Item(5, j - 1).Value = Variables.Springs_DIR(j - 1)
                    DataGridView1.Item(6, j - 1).Value = 0
                    DataGridView1.Item(7, j - 1).Value = 0
                Next
            End If

            Dim i As Integer
            Dim tpage As New TabPage
            ' All pages are rebuilt, numbered 1 to Nanalyses + Npours, so the tab count again
            ' matches the array columns.
            TabControl1.TabPages.Clear()
            For i = 1 To Variables.Nanalyses + Variables.Npours
                tpage.Text = Convert.ToString(i)
                TabControl1.TabPages.Add(Convert.ToString(i))
            Next
            TabControl1.SelectTab(0)
            TabControl1.SelectedTab.Text = "1"
        Catch ex As Exception
        End Try
    End Sub

    'DataGridView    
    Private Sub DataGridView1_CellEndEdit(sender As Object, e As EventArgs) Handles DataGridView1.CellEndEdit
        ' Finishing a cell edit saves at once into the selected tab's column. The save is skipped
        ' without a message if any row fails the check.
        Button2_Click(New System.Object, New System.EventArgs)
    End Sub

    'TabControl click
    Private Sub TabControl1_Click(sender As Object, e As EventArgs) Handles TabControl1.Click
        ' Clicking the tabs runs the check and shows the warning when the grid holds bad input. It
        ' does not save.
        Button9_Click(New System.Object, New System.EventArgs)
    End Sub

    Private Sub TabControl1_MouseHover(sender As Object, e As EventArgs) Handles TabControl1.MouseHover
        ' Runs the check with its warning first, then saves the grid into the column of the tab
        ' selected at that moment.
        Button9_Click(New System.Object, New System.EventArgs)
        Button2_Click(New System.Object, New System.EventArgs)
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        Dim i, index As Integer
        ' The selected tab index picks the array column. RowCount is not set here, so it relies on
        ' Load or reset having set it to NspringsAll.
        index = TabControl1.SelectedIndex
        'Populate datagrid
        Try
            If Variables.NspringsAll > 0 Then
                For i = 1 To Variables.NspringsAll
                    DataGridView1.Item(0, i - 1).Value = "Spring " & Convert.ToString(i)
                    DataGridView1.Item(1, i - 1).Value = Variables.Springs_GL(i - 1)
                    DataGridView1.Item(2, i - 1).Value = Variables.Springs_Y(i - 1)
                    DataGridView1.Item(3, i - 1).Value = Variables.Springs_XS(i - 1)
                    DataGridView1.Item(4, i - 1).Value = Variables.Springs_MAG(i - 1)
                    DataGridView1.Item(5, i - 1).Value = Variables.Springs_DIR(i - 1)
                    ' A column index past the stored arrays throws. The catch then stops filling
                    ' at that row and leaves the rest of the grid as it was.
                    DataGridView1.Item(6, i - 1).Value = Variables.SpringsCoefficients(i - 1, index)
                    DataGridView1.Item(7, i - 1).Value = Variables.ActivateSpring(i - 1, index)
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub


    'BUTTON SAVE IS PRESSED
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        'Check and Save coefficients
        Try
            ' Errors are counted per failing row. Only a total of zero lets the save below run.
            hasError = 0
            For i = 0 To Variables.NspringsAll - 1
                If Not (((Convert.ToInt32(DataGridView1.Item(6, i).Value) = Convert.ToDouble(DataGridView1.Item(6, i).Value)) And (DataGridView1.Item(6, i).Value >= 0)) And ((Convert.ToInt32(DataGridView1.Item(7, i).Value) = Convert.ToDouble(DataGridView1.Item(7, i).Value)) And ((DataGridView1.Item(7, i).Value = 0) Or (DataGridView1.Item(7, i).Value = 1)))) Then
                    hasError = hasError + 1
                End If
            Next
        Catch ex As Exception
            ' Any conversion failure, such as text that is not a number, adds one more error. It
            ' also ends checking of the remaining rows.
            hasError = hasError + 1
        End Try

        'Save coefficients and active
        If hasError = 0 Then
            Try
                ' Values go only into the column of the selected tab. The cell-edit and hover
                ' handlers call this method so that edits land in the column of the tab shown at
                ' that moment.
                Dim index As Integer = TabControl1.SelectedIndex
                Dim i As Integer
                For i = 0 To Variables.NspringsAll - 1
                    Variables.SpringsCoefficients(i, index) = DataGridView1.Item(6, i).Value
                    Variables.ActivateSpring(i, index) = DataGridView1.Item(7, i).Value
                Next
                ' Each successful save increments the counter. Load only tests whether it is above
                ' zero, which switches Load to keeping the stored arrays.
                Variables.SaveSpringsCombinations = Variables.SaveSpringsCombinations + 1

            Catch ex As Exception
            End Try
        End If
    End Sub

    'BUTTON NEXT IS PRESSED
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        ' The grid is checked with a warning and then saved before leaving. The form still closes
        ' and moves on if the check failed, in which case nothing is stored.
        Button9_Click(New System.Object, New System.EventArgs)
        Button2_Click(New System.Object, New System.EventArgs)

        Me.Close()
        ' The next form is the first one whose flag equals 1, in this order: point loads, wind,
        ' uniform loads, thermal loads, placement, buckling, modal dynamic. With none of these
        ' flags set, Run opens.
        If Variables.HasPointLoads = 1 Then
            PointLoads.Show()
        ElseIf Variables.HasWindLoad = 1 Then
            Wind.Show()
        ElseIf Variables.HasUniformLoads = 1 Then
            UniformLoads.Show()
        ElseIf Variables.HasThermalLoads = 1 Then
            ThermalLoads.Show()
        ElseIf Variables.IsPlacementAnalysis = 1 Then
            Studs.Show()
        ElseIf Variables.IsBucklingAnalysis = 1 Then
            Parameters.Show()
        ElseIf Variables.IsModalDynamicAnalysis = 1 Then
            ModalDynamicAnalysis.Show()
        Else
            Run.Show()
        End If
    End Sub

    'BUTTON BACK IS PRESSED
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        ' The grid is checked and saved the same way as on Next, before the form closes.
        Button9_Click(New System.Object, New System.EventArgs)
        Button2_Click(New System.Object, New System.EventArgs)

        Me.Close()
        ' Going back uses the same first-match rule. For an erection analysis, the flags are tried
        ' in this order: HasExtKframes, HasXframes, HasKframes, HasTempSupports, and then
        ' Erection_Sequence opens. Otherwise Assignation opens.
        If Variables.IsErectionAnalysis = 1 And Variables.HasExtKframes = 1 Then
            ActivateExternalKframes.Show()
        ElseIf (Variables.IsErectionAnalysis = 1 And Variables.HasXframes = 1) Then
            ActivateXframes.Show()
        ElseIf (Variables.IsErectionAnalysis = 1 And Variables.HasKframes = 1) Then
            ActivateKframes.Show()
        ElseIf (Variables.IsErectionAnalysis = 1 And Variables.HasTempSupports = 1) Then
            Activation.Show()
        ElseIf Variables.IsErectionAnalysis = 1 Then
            Erection_Sequence.Show()
        Else
            Assignation.Show()
        End If
    End Sub


    'Button hidden to have the unvisible focus
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click

        Try
            ' This is the same row check as in Button2_Click, but it only reports. A warning
            ' appears when any row fails, and nothing is stored.
            hasError = 0
            For i = 0 To Variables.NspringsAll - 1
                If Not (((Convert.ToInt32(DataGridView1.Item(6, i).Value) = Convert.ToDouble(DataGridView1.Item(6, i).Value)) And (DataGridView1.Item(6, i).Value >= 0)) And ((Convert.ToInt32(DataGridView1.Item(7, i).Value) = Convert.ToDouble(DataGridView1.Item(7, i).Value)) And ((DataGridView1.Item(7, i).Value = 0) Or (DataGridView1.Item(7, i).Value = 1)))) Then
                    hasError = hasError + 1
                End If
            Next
        Catch ex As Exception
            hasError = hasError + 1
        End Try
        ' A single warning covers every failing row, whatever the count.
        If hasError > 0 Then
            System.Windows.Forms.MessageBox.Show("Please enter positive coefficients to magnify the springs stiffness and either '1' or '0' to respectively activate or de-activate the springs", "Girder Bridge", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

End Class
