''' <summary>
''' A form for switching each temporary support on (1) or off (0) for each analysis, with one tab
''' per analysis and one grid row per support across all girders. On load the grid is filled from
''' the flattened support arrays TempSupports_GL and TempSupports_Y. The third column holds either
''' the flags saved earlier or a default of 1. Selecting a tab copies that analysis's row of
''' TempSupportsActive into the grid. Editing a cell or a save validates every flag and writes the
''' column back into the selected tab's row, counting successes in SaveActivation. Both navigation
''' buttons rebuild the flattened arrays from the per-girder data, close this form and open the next
''' one, chosen by the analysis flags.
''' </summary>
Public Class Activation

    ''' <summary>
    ''' Count of third-column cells that failed the 0/1 check in the latest pass of Button9_Click or
    ''' Button1_Click. Button4_Click stops when it is nonzero.
    ''' </summary>
    Private hasError As Integer

    Private Sub Activation_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' A positive count means Button1_Click has saved at least once, so TempSupportsActive
        ' holds flags to restore. Otherwise every support starts active.
        If SaveActivation > 0 Then
            Try

                ' Grid row i matches index i of the flattened arrays. The Try discards any
                ' failure, for example arrays that have not been sized yet.
                DataGridView1.RowCount = NtempSupportsAll
                For i = 0 To NtempSupportsAll - 1
                    ' TempSupports_GL holds a 0-based girder index, so index 0 is shown as girder
                    ' 1.
                    DataGridView1.Item(0, i).Value = TempSupports_GL(i) + 1 'show girder number
                Next
                For i = 0 To NtempSupportsAll - 1
                    DataGridView1.Item(1, i).Value = TempSupports_Y(i) 'show temporary support location
                Next

            Catch ex As Exception

            End Try

            ' A separate Try keeps the first two columns filled even if reading the flags fails.
            Try
                For i = 0 To NtempSupportsAll - 1
                    ' These are the first analysis's flags, because tab 0 is selected below.
                    DataGridView1.Item(2, i).Value = TempSupportsActive(0, i)
                Next
            Catch ex As Exception

            End Try

            Dim t As TabPage
            t = New TabPage

            Dim tabnumber As Integer

            ' Tabs are labelled 1 to Nanalyses, and tab index i maps to the first dimension of
            ' TempSupportsActive.
            TabControl1.TabPages.Clear()
            For tabnumber = 1 To Nanalyses

                t.Text = Convert.ToString(tabnumber)
                TabControl1.TabPages.Add(Convert.ToString(tabnumber))

            Next

            TabControl1.SelectTab(0)
            TabControl1.SelectedTab.Text = "1"

        ElseIf SaveActivation = 0 Then
            ' Nothing has been saved yet: the same listing is shown, but each support defaults to
            ' active.
            Try

                DataGridView1.RowCount = NtempSupportsAll
                For i = 0 To NtempSupportsAll - 1
                    DataGridView1.Item(0, i).Value = TempSupports_GL(i) + 1 'show girder number
                Next
                For i = 0 To NtempSupportsAll - 1
                    DataGridView1.Item(1, i).Value = TempSupports_Y(i) 'show temporary support location
                Next

            Catch ex As Exception

            End Try

            Try
                For i = 0 To NtempSupportsAll - 1
                    DataGridView1.Item(2, i).Value = 1 'activation
                Next
            Catch ex As Exception

            End Try

            Dim t As TabPage
            t = New TabPage

            Dim tabnumber As Integer

            TabControl1.TabPages.Clear()
            For tabnumber = 1 To Nanalyses

                t.Text = Convert.ToString(tabnumber)
                TabControl1.TabPages.Add(Convert.ToString(tabnumber))

            Next

            TabControl1.SelectTab(0)
            TabControl1.SelectedTab.Text = "1"

        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        Try
            ' ReDim without Preserve drops the saved flags of every analysis, so each entry
            ' returns to its element type's default. The grid then shows those values for the
            ' first analysis.
            ReDim TempSupportsActive(Nanalyses - 1, NtempSupportsAll - 1)
        Catch ex As Exception

        End Try

        Try
            DataGridView1.RowCount = NtempSupportsAll
            For j = 0 To NtempSupportsAll - 1
                DataGridView1.Item(0, j).Value = TempSupports_GL(j) + 1
                DataGridView1.Item(1, j).Value = TempSupports_Y(j)
                DataGridView1.Item(2, j).Value = TempSupportsActive(0, j)
            Next
        Catch ex As Exception

        End Try

    End Sub

    Private Sub DataGridView1_CellEndEdit(sender As Object, e As EventArgs) Handles DataGridView1.CellEndEdit
        ' Validating and saving after each edit stores the change in the current tab's row before
        ' the user can switch tabs.
        Button1_Click(New Object, New EventArgs)
    End Sub


    Private Sub TabControl1_Click(sender As Object, e As EventArgs) Handles TabControl1.Click
        'Here we are validatng the values 
        Button9_Click(New Object, New EventArgs)
    End Sub

    Private Sub TabControl1_MouseHover(sender As Object, e As EventArgs) Handles TabControl1.MouseHover
        'Here we are validatng the values 
        Button9_Click(New Object, New EventArgs)
        'Here we are saving the values and also validatng the values 
        Button1_Click(New Object, New EventArgs)
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        Dim t As Integer
        Dim TabNumberActivation As Integer

        ' SelectedIndex is 0-based like the array's first dimension, so the tab labelled "1" reads
        ' row 0.
        TabNumberActivation = TabControl1.SelectedIndex

        t = 0

        ' If TempSupportsActive is unallocated or too small, the exception is discarded and rows
        ' not yet reached keep their previous values.
        Try
            While t < NtempSupportsAll

                DataGridView1.Item(2, t).Value = TempSupportsActive(TabNumberActivation, t)
                t = t + 1

            End While

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        'Here we are validatng the values 
        Dim row As Integer
        Dim TabNumberActivation As Integer
        Dim A As Integer

        Try
            ' Reset on every call so the count covers only this pass.
            hasError = 0
            For A = 0 To NtempSupportsAll - 1

                ' A cell that is empty, 0 or 1 passes. Text that cannot be compared as a number
                ' throws, and the Catch counts it as one error without checking the remaining
                ' rows.
                If DataGridView1.Item(2, A).Value = 0 Or DataGridView1.Item(2, A).Value = 1 Then
                    'do not increment hasError
                Else
                    hasError = hasError + 1
                End If
            Next
        Catch ex As Exception
            hasError = hasError + 1
        End Try


        'If NO Errors, then save the value
        If hasError = 0 Then

            ' Only a pass with no errors reaches this save, and only a save that completes without
            ' an exception increments SaveActivation, which the Load handler checks.
            Try

                TabNumberActivation = TabControl1.SelectedIndex

                ' Allocates the array if neither Button3 nor an earlier save has sized it.
                If TempSupportsActive Is Nothing Then ReDim TempSupportsActive(Nanalyses - 1, NtempSupportsAll - 1)

                For row = 0 To NtempSupportsAll - 1

                    ' If NtempSupportsAll has grown since the array was sized, this index is out
                    ' of range. The Catch then counts an error and leaves before SaveActivation is
                    ' incremented.
                    TempSupportsActive(TabNumberActivation, row) = DataGridView1.Item(2, row).Value

                Next

            Catch ex As Exception
                hasError = hasError + 1
                Exit Sub
            End Try

            'increment the value
            SaveActivation = SaveActivation + 1
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Button9_Click(New Object, New EventArgs)

        Button1_Click(New Object, New EventArgs)

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer

        ' The total is the sum of the per-girder counts, for example NtempSupports {2,0,1} gives
        ' 3.
        NtempSupportsAll = 0
        i = 0
        While i < Ngirders
            NtempSupportsAll = NtempSupportsAll + NtempSupports(i)
            i = i + 1
        End While

        'declaration of the array
        ReDim TempSupports_Y(NtempSupportsAll - 1)

        ' k runs across all girders while j restarts for each girder. With counts {2,0,1}, entries
        ' (0,0), (0,1) and (2,0) land at k = 0, 1 and 2.
        i = 0
        j = 0
        k = 0


        While i < Ngirders
            j = 0
            If NtempSupports(i) > 0 Then
                While j < NtempSupports(i)

                    TempSupports_Y(k) = Variables.TempSupports(i, j)
                    k = k + 1
                    j = j + 1
                End While
            End If
            i = i + 1
        End While


        'girder number
        ReDim TempSupports_GL(NtempSupportsAll - 1)

        i = 0
        j = 0
        k = 0


        While i < Ngirders
            j = 0
            If NtempSupports(i) > 0 Then
                While j < NtempSupports(i)

                    ' With counts {2,0,1} this gives {0,0,2}, which the grid shows as girders 1, 1
                    ' and 3.
                    TempSupports_GL(k) = i
                    k = k + 1
                    j = j + 1
                End While
            End If
            i = i + 1
        End While

        'shoring or holding down support        
        ReDim TempSupports_ShoreOrHold(NtempSupportsAll - 1)

        i = 0
        j = 0
        k = 0


        While i < Ngirders
            j = 0
            If NtempSupports(i) > 0 Then
                While j < NtempSupports(i)

                    TempSupports_ShoreOrHold(k) = TempSupportsShoreOrHold(i, j)
                    k = k + 1
                    j = j + 1
                End While
            End If
            i = i + 1
        End While


        'magnitude

        ReDim TempSupports_Mag(NtempSupportsAll - 1)

        i = 0
        j = 0
        k = 0


        While i < Ngirders
            j = 0
            If NtempSupports(i) > 0 Then
                While j < NtempSupports(i)

                    TempSupports_Mag(k) = TempSupportsMag(i, j)
                    k = k + 1
                    j = j + 1
                End While
            End If
            i = i + 1
        End While

        ' The first matching condition below decides which single form opens after this one
        ' closes.
        Me.Close()

        If IsErectionAnalysis = 1 Then

            Erection_Sequence.Show()

        Else

            If IsTapered = 1 Or HasDappedEnds = 1 Or HasSplices = 1 Then
                ' Non-erection runs go to Elevation when the girders are tapered, have dapped ends
                ' or have splices, and to Assignation otherwise.
                Elevation.Show()
            Else
                Assignation.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Button9_Click shows the warning, then Button1_Click repeats the check and saves.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        'Here we are validatng the values 
        Button9_Click(New Object, New EventArgs)

        'Here we are saving the values and also validatng the values 
        Button1_Click(New Object, New EventArgs)
        ' Button1_Click resets hasError, so this tests only its own check.
        If hasError > 0 Then Exit Sub

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer

        ' Rebuilt with the same flattening as Button2_Click, so the arrays follow the current
        ' per-girder counts.
        NtempSupportsAll = 0
        i = 0
        While i < Ngirders
            NtempSupportsAll = NtempSupportsAll + NtempSupports(i)
            i = i + 1
        End While

        'declaration of the array
        ReDim TempSupports_Y(NtempSupportsAll - 1)

        i = 0
        j = 0
        k = 0


        While i < Ngirders
            j = 0
            If NtempSupports(i) > 0 Then
                While j < NtempSupports(i)

                    TempSupports_Y(k) = Variables.TempSupports(i, j)
                    k = k + 1
                    j = j + 1
                End While
            End If
            i = i + 1
        End While


        'girder number
        ReDim TempSupports_GL(NtempSupportsAll - 1)

        i = 0
        j = 0
        k = 0


        While i < Ngirders
            j = 0
            If NtempSupports(i) > 0 Then
                While j < NtempSupports(i)

                    TempSupports_GL(k) = i
                    k = k + 1
                    j = j + 1
                End While
            End If
            i = i + 1
        End While

        'shoring or holding down support        
        ReDim TempSupports_ShoreOrHold(NtempSupportsAll - 1)

        i = 0
        j = 0
        k = 0


        While i < Ngirders
            j = 0
            If NtempSupports(i) > 0 Then
                While j < NtempSupports(i)

                    TempSupports_ShoreOrHold(k) = TempSupportsShoreOrHold(i, j)
                    k = k + 1
                    j = j + 1
                End While
            End If
            i = i + 1
        End While


        'magnitude

        ReDim TempSupports_Mag(NtempSupportsAll - 1)

        i = 0
        j = 0
        k = 0


        While i < Ngirders
            j = 0
            If NtempSupports(i) > 0 Then
                While j < NtempSupports(i)

                    TempSupports_Mag(k) = TempSupportsMag(i, j)
                    k = k + 1
                    j = j + 1
                End While
            End If
            i = i + 1
        End While

        Me.Close()

        ' The frame forms apply only to erection analyses, and only the first true branch runs.
        ' For example, an erection analysis with both K-frames and X-frames opens only
        ' ActivateKframes.
        If IsErectionAnalysis = 1 And HasKframes = 1 Then

            ActivateKframes.Show()

        ElseIf IsErectionAnalysis = 1 And HasXframes = 1 Then

            ActivateXframes.Show()

        ElseIf IsErectionAnalysis = 1 And HasExtKframes = 1 Then
            ActivateExternalKframes.Show()

        ElseIf HasSprings = 1 Then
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

    ''' <summary>
    ''' Runs the same 0/1 check as Button1_Click but only warns and never saves.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        'Here we are validatng the values 
        Dim row As Integer

        Try
            hasError = 0
            For row = 0 To NtempSupportsAll - 1

                If Not (DataGridView1.Item(2, row).Value = 0 Or DataGridView1.Item(2, row).Value = 1) Then
                    hasError = hasError + 1
                End If
            Next
        Catch ex As Exception
            hasError = hasError + 1
        End Try


        If hasError > 0 Then
            ' One message is shown however many cells failed.
            MessageBox.Show("Please properly activate ('1') or de-activate ('0') the temporary supports", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub


End Class
