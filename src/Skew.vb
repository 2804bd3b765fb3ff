''' <summary>
''' Geometry step for skewed models: the skew angle of the supports in degrees, kept in
''' Variables.Skew. Next and Back both check and store the entry.
''' </summary>
Public Class Skew
    ''' <summary>
    ''' Set to 1 by a failed check of the current click; only zero lets the form move on.
    ''' </summary>
    Dim hasError As Integer

    Private Sub Skew_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' For an existing project, or a return to this step, the stored angle is restored; a new
        ' project starts with no skew.
        If NewOrExisting = 2 Or SaveSkew > 0 Then
            TextBox1.Text = Variables.Skew
        ElseIf NewOrExisting = 1 And SaveSkew = 0 Then
            TextBox1.Text = 0.0F
        End If
    End Sub

    ''' <summary>
    ''' Accepts an angle from 0 up to, but not including, 90 degrees and stores it.
    ''' </summary>
    Private Sub CheckAndStore()
        Dim skewEntry As Double
        hasError = 0
        ' An empty box or text that is not a number throws, and counts as a bad angle.
        Try
            skewEntry = Convert.ToDouble(TextBox1.Text)
            If Not (skewEntry >= 0 And skewEntry < 90) Then
                hasError = 1
                MessageBox.Show("Please enter a skew angle of at least 0 and less than 90 degrees", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            hasError = 1
            MessageBox.Show("Please enter a skew angle of at least 0 and less than 90 degrees", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        If hasError = 0 Then
            Variables.Skew = skewEntry
            ' A nonzero SaveSkew makes Skew_Load restore the stored angle next time.
            SaveSkew += 1
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        CheckAndStore()
        If hasError = 0 Then
            Me.Close()
            ' Spacing for multiple girders, Span otherwise.
            If HasMultipleGirders = 1 Then
                Spacing.Show()
            Else
                Span.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Back runs the same check as Next, then returns to Curvature for curved models, else to
    ''' Features.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        CheckAndStore()
        If hasError = 0 Then
            Me.Close()
            If IsCurved = 1 Then
                Curvature.Show()
            Else
                Features.Show()
            End If
        End If
    End Sub
End Class
