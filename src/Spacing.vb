''' <summary>
''' Lets the user set the girder count and the spacing of each bay between adjacent girders, keeping
''' both in shared module state. Grid row i holds the spacing stored at Variables.Spacing(i + 1),
''' while Spacing(0) is held at zero. Button1_Click does the resizing: it rebuilds the spacing
''' array, every per-girder feature array and the grid rows. The load handler and the count box's
''' key and leave handlers call it. Button2 and Button4 read and validate the grid, mark the form as
''' visited through SaveSpacing, and open the next form.
''' </summary>
Public Class Spacing

    ''' <summary>
    ''' Number of non-positive spacings found by the last check; Button2_Click stays on this form
    ''' while it is above zero.
    ''' </summary>
    Dim hasError As Integer

    Private Sub Spacing_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' An existing model, or a return visit to this form, shows the stored values. When
        ' SaveSpacing is 0 and NewOrExisting is neither 1 nor 2, the form is left as designed.
        If NewOrExisting = 2 Or SaveSpacing > 0 Then
            'load if existing
            Try
                NumericUpDown1.Value = Ngirders
                ' One row per bay, so 4 girders give 3 rows labelled 1 to 3; with a single girder
                ' RowCount becomes 0.
                DataGridView1.RowCount = Ngirders - 1
                For i = 0 To Ngirders - 2
                    DataGridView1.Item(0, i).Value = i + 1
                Next
                For i = 0 To Ngirders - 2
                    DataGridView1.Item(1, i).Value = Variables.Spacing(i + 1)
                Next
            Catch ex As Exception

            End Try
        Else 'if new, set defaults to some reasonable values
            ' A first visit on a new model sizes everything through Button1_Click, then fills each
            ' bay with a default spacing of 10.0.
            If NewOrExisting = 1 And SaveSpacing = 0 Then
                If HasMultipleGirders = 1 Then
                    NumericUpDown1.Value = "2"
                Else
                    NumericUpDown1.Value = "1"
                End If
                Try
                    ' Called directly, before any grid rows exist, so the default loop below has
                    ' rows to write into.
                    Button1_Click(New Object(), New EventArgs())
                Catch ex As Exception

                End Try
                Try
                    For i = 1 To Ngirders - 1
                        DataGridView1.Item(1, i - 1).Value = 10.0
                    Next
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click

        Try
            ' Spacing(0) is fixed at 0, so entries 1 to Ngirders - 1 line up with the grid rows.
            Ngirders = Convert.ToInt32(NumericUpDown1.Value)
            ReDim Variables.Spacing(0 To Ngirders - 1)
            Variables.Spacing(0) = 0
        Catch ex As Exception

        End Try

        Try
            ' ReDim without Preserve discards earlier contents, so changing the count clears every
            ' feature already entered for every girder. Each girder gets slots 0 to 100, that is
            ' 101 entries, per feature list.
            ReDim Lengths(0 To Ngirders - 1)
            ReDim Nsupports(0 To Ngirders - 1)
            ReDim Variables.Supports(0 To Ngirders - 1, 0 To 100)
            ReDim SupportsType(0 To Ngirders - 1, 0 To 100)
            ReDim Nsplices(0 To Ngirders - 1)
            ReDim Variables.Splices(0 To Ngirders - 1, 0 To 100)
            ReDim Nstiffeners(0 To Ngirders - 1)
            ReDim Variables.Stiffeners(0 To Ngirders - 1, 0 To 100)
            ReDim StiffenersSide(0 To Ngirders - 1, 0 To 100)
            ReDim StiffenersThickness(0 To Ngirders - 1, 0 To 100)
            ReDim NExtStiffeners(0 To Ngirders - 1)
            ReDim ExtStiffeners(0 To Ngirders - 1, 0 To 100)
            ReDim ExtStiffenersSide(0 To Ngirders - 1, 0 To 100)
            ReDim ExtStiffenersThickness(0 To Ngirders - 1, 0 To 100)
            ReDim Ndiaphragms(0 To Ngirders - 1)
            ReDim Variables.Diaphragms(0 To Ngirders - 1, 0 To 100)
            ReDim NExtdiaphragms(0 To Ngirders - 1)
            ReDim ExtDiaphragms(0 To Ngirders - 1, 0 To 100)
            ReDim Nkframes(0 To Ngirders - 1)
            ReDim Variables.Kframes(0 To Ngirders - 1, 0 To 100)
            ReDim NExtKframes(0 To Ngirders - 1)
            ReDim ExtKframes(0 To Ngirders - 1, 0 To 100)
            ReDim NlateralTrusses(0 To Ngirders - 1)
            ReDim Variables.LateralTrusses(0 To Ngirders - 1, 0 To 100, 0 To 2)
            ReDim Nstruts(0 To Ngirders - 1)
            ReDim Variables.Struts(0 To Ngirders - 1, 0 To 100)
            ReDim NtempSupports(0 To Ngirders - 1)
            ReDim Variables.TempSupports(0 To Ngirders - 1, 0 To 100)
            ReDim TempSupportsShoreOrHold(0 To Ngirders - 1, 0 To 100)
            ReDim TempSupportsMag(0 To Ngirders - 1, 0 To 100)
            ReDim NdappedEnds(0 To Ngirders - 1)
            ReDim Variables.DappedEnds(0 To Ngirders - 1, 0 To 100, 0 To 1)
            ReDim Nsprings(0 To Ngirders - 1)
            ReDim Variables.Springs(0 To Ngirders - 1, 0 To 100, 0 To 4)
            ReDim NadditionalKeyPoints(0 To Ngirders - 1)
            ReDim Variables.AdditionalKeyPoints(0 To Ngirders - 1, 0 To 100)
            ReDim NpointLoads(0 To Ngirders - 1)
            ReDim Variables.PointLoads(0 To Ngirders - 1, 0 To 100, 0 To 4)
        Catch ex As Exception

        End Try

        ' With one girder the grid rows are left untouched, so rows from an earlier, larger count
        ' can still be showing.
        If Ngirders > 1 Then
            DataGridView1.RowCount = Ngirders - 1
            For i = 0 To Ngirders - 2
                DataGridView1.Item(0, i).Value = i + 1
            Next
        End If
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        'This button will populate all spacings with the first spacing value
        For i = 1 To Ngirders - 2
            ' Loops up to Ngirders - 2, the stored count, not the current box value. If the box
            ' was changed without a resize, some rows can be skipped or an index can fail.
            DataGridView1.Item(1, i).Value = DataGridView1.Item(1, 0).Value
        Next
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click

        Try

            ' Re-dimensioning clears any spacings stored earlier, so the grid is the only source
            ' for the values read back below.
            Ngirders = Convert.ToInt32(NumericUpDown1.Value)
            ReDim Variables.Spacing(0 To Ngirders - 1)
            Variables.Spacing(0) = 0


        Catch ex As Exception

        End Try

        Try
            ' Sets HasMultipleGirders from the box; the load handler uses it on a new model to
            ' pick the default count of 2 or 1.
            If NumericUpDown1.Value > 1 Then
                HasMultipleGirders = 1
            ElseIf NumericUpDown1.Value = 1 Then
                HasMultipleGirders = 0
            End If

        Catch ex As Exception

        End Try

        'Read in values to Spacing array
        Try
            If Ngirders > 1 Then
                For i = 1 To (Ngirders - 1)
                    ' A blank cell converts to 0 and fails the check below. Text that is not a
                    ' number throws and ends the loop, so the later bays stay at 0.
                    Variables.Spacing(i) = Convert.ToDouble(DataGridView1.Item(1, i - 1).Value)
                Next

            End If
        Catch ex As Exception

        End Try

        'Verify that there are no negative spacing values
        Try
            hasError = 0

            For i = 1 To Ngirders - 1
                ' Not (x > 0) also rejects zero. A message box appears for each bad bay, so two
                ' bad bays give two warnings.
                If Not (Variables.Spacing(i) > 0) Then
                    hasError = hasError + 1
                    MessageBox.Show("Please enter a positive spacing", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            Next

        Catch ex As Exception
            hasError = 1
            MessageBox.Show("Please enter a positive spacing", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

        Try
            ' Counts again without messages, so hasError holds exactly the number of non-positive
            ' spacings. An index error sets it to 1.
            hasError = 0

            For i = 1 To Ngirders - 1
                If Variables.Spacing(i) > 0 Then 'do nothing
                Else
                    hasError = hasError + 1
                End If
            Next

        Catch ex As Exception
            hasError = 1

        End Try

        'Iterate counter to give code a way to determine if this form has been visited
        If hasError > 0 Then
            Exit Sub
        End If

        ' SaveSpacing is only incremented after every spacing passes. Later loads of this form
        ' then show the stored values instead of the defaults.
        SaveSpacing = SaveSpacing + 1

        Me.Close()
        ' Span is opened as the next form once the spacing form has closed.
        Span.Show()
    End Sub

    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        'Read in number of girders and instantiates spacing array
        Try
            ' Follows the same reading path as Button2_Click, but this handler leads to a
            ' different next form.
            Ngirders = Convert.ToInt32(NumericUpDown1.Value)
            ReDim Variables.Spacing(0 To Ngirders - 1)
            Variables.Spacing(0) = 0

        Catch ex As Exception

        End Try

        Try
            If NumericUpDown1.Value > 1 Then
                HasMultipleGirders = 1
            ElseIf NumericUpDown1.Value = 1 Then
                HasMultipleGirders = 0
            End If
        Catch ex As Exception

        End Try

        'Read in values to Spacing array
        Try
            If Ngirders > 1 Then
                For i = 1 To Ngirders - 1
                    'DataGridView1 is displaying two columns: Bay number and Spacing (specified by user). They correspond to spacings LEFT and RIGHT of the girders
                    Variables.Spacing(i) = Convert.ToDouble(DataGridView1.Item(1, i - 1).Value)

                    'The spacings in the first column of DataGridView are READ ONLY and contain the bay number only
                Next
            End If

            'Iterate counter to give code a way to determine if this form has been visited
            SaveSpacing = SaveSpacing + 1

        Catch ex As Exception

        End Try

        'Verify that there are no negative spacing values
        Try

            ' The warnings use the spacings just read. hasError is not zeroed before this pass,
            ' but the pass below resets and recounts it.
            For i = 1 To Ngirders - 1
                If Not (Variables.Spacing(i) > 0) Then
                    hasError = hasError + 1
                    MessageBox.Show("Please enter a positive spacing", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            Next

        Catch ex As Exception
            hasError = 1
            MessageBox.Show("Please enter a positive spacing", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

        Try
            hasError = 0

            For i = 1 To Ngirders - 1
                If Variables.Spacing(i) > 0 Then 'do nothing
                Else
                    hasError = hasError + 1
                End If
            Next

        Catch ex As Exception
            hasError = 1

        End Try

        ' The next form is chosen from the geometry flags. A skewed bridge goes to Skew even when
        ' it is also curved, and otherwise a curved one goes to Curvature.
        Me.Close()
        If IsSkewed = 1 Then
            Skew.Show()
        ElseIf IsCurved = 1 Then
            Curvature.Show()
        Else
            Features.Show()
        End If
    End Sub

    Private Sub NumericUpDown1_KeyPress(sender As Object, e As System.EventArgs) Handles NumericUpDown1.KeyPress
        ' A key press in the count box resizes all per-girder arrays, which clears them, only when
        ' the count differs from Ngirders.
        If Convert.ToInt32(NumericUpDown1.Value) <> Ngirders Then
            ' Compares against the stored count, so pressing a key that leaves the value unchanged
            ' keeps all entered data.
            Call Button1_Click(New Object, New EventArgs)
        End If

    End Sub

    Private Sub NumericUpDown1_Leave(sender As Object, e As System.EventArgs) Handles NumericUpDown1.Leave
        ' Leaving the box runs the same check, which catches changes made with the spin arrows or
        ' by typing without a later key press.
        If Convert.ToInt32(NumericUpDown1.Value) <> Ngirders Then
            Call Button1_Click(New Object, New EventArgs)
        End If
    End Sub
End Class
