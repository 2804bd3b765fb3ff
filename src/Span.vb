''' <summary>
''' Geometry step that sets the length of every girder in ft, one grid row per girder. This is the
''' one place that fills Lengths(0 To Ngirders - 1). Next and Back both check and store the rows.
''' </summary>
Public Class Span
    ''' <summary>
    ''' Counts the rows that failed the check of the current click; only zero lets the form move on.
    ''' </summary>
    Dim hasError As Integer

    Private Sub Span_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DataGridView1.RowCount = Ngirders
        For i = 0 To Ngirders - 1
            DataGridView1.Item(0, i).Value = i + 1
        Next
        ' For an existing project, or a return to this step, the stored lengths are restored. A
        ' Lengths array shorter than the girder count (Spacing changed the count) leaves the
        ' remaining rows empty.
        If NewOrExisting = 2 Or SaveSpan > 0 Then
            Try
                For i = 0 To Ngirders - 1
                    DataGridView1.Item(1, i).Value = Lengths(i)
                Next
            Catch ex As Exception

            End Try
        ElseIf NewOrExisting = 1 And SaveSpan = 0 Then
            ' A new project starts every girder at 100 ft. The value is a Double, so the cell
            ' takes a typed length with decimals.
            For i = 0 To Ngirders - 1
                DataGridView1.Item(1, i).Value = 100.0
            Next
        End If
    End Sub

    ''' <summary>
    ''' Every length must be a positive number; one message names all the rows at fault. The
    ''' lengths are stored only when every row passes.
    ''' </summary>
    Private Sub CheckAndStore()
        Dim lengthEntries(0 To Ngirders - 1) As Double
        hasError = 0
        For i = 0 To Ngirders - 1
            ' Text that is not a number throws and an untouched cell converts to 0; both count as a
            ' bad length.
            Try
                lengthEntries(i) = Convert.ToDouble(DataGridView1.Item(1, i).Value)
                If Not (lengthEntries(i) > 0) Then
                    hasError += 1
                End If
            Catch ex As Exception
                hasError += 1
            End Try
        Next
        If hasError > 0 Then
            MessageBox.Show("Please enter a positive length for every girder", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            Lengths = lengthEntries
            ' A nonzero SaveSpan makes Span_Load restore the stored lengths next time.
            SaveSpan += 1
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        CheckAndStore()
        If hasError = 0 Then
            Me.Close()
            ' Placement studies describe the deck next; Define's Back returns there too.
            If IsPlacementAnalysis = 1 Then
                Deck.Show()
            Else
                Define.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Back runs the same check as Next, then returns to the first earlier step that applies.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        CheckAndStore()
        If hasError = 0 Then
            Me.Close()
            If HasMultipleGirders = 1 Then
                Spacing.Show()
            ElseIf IsSkewed = 1 Then
                Skew.Show()
            ElseIf IsCurved = 1 Then
                Curvature.Show()
            Else
                Features.Show()
            End If
        End If
    End Sub
End Class
