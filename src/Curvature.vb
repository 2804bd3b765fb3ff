''' <summary>
''' Geometry step for curved bridges: the radius of girder 1 (ft) and the side the bridge curves
''' to, stored as "Left" or "Right". Next and Back both check and store the entries.
''' </summary>
Public Class Curvature
    ''' <summary>
    ''' Set to 1 by any failed check of the current click; only zero lets the form move on.
    ''' </summary>
    Dim hasError As Integer

    Private Sub Curvature_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' For an existing project, or a return to this step, the stored values are restored.
        If NewOrExisting = 2 Or SaveCurvature > 0 Then
            TextBox1.Text = Radius
            RadioButton1.Checked = (CurvatureOrientation = "Left")
            RadioButton2.Checked = (CurvatureOrientation = "Right")
        ElseIf NewOrExisting = 1 And SaveCurvature = 0 Then
            ' First visit in a new project gets a default radius curving to the left.
            TextBox1.Text = 700.0F
            RadioButton1.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Checks the radius and the orientation, with one message for each bad entry, and stores
    ''' them only when both pass.
    ''' </summary>
    Private Sub CheckAndStore()
        Dim radiusEntry As Double
        hasError = 0
        ' An empty box or text that is not a number throws, and counts as a bad radius.
        Try
            radiusEntry = Convert.ToDouble(TextBox1.Text)
            If Not (radiusEntry > 0) Then
                hasError = 1
                MessageBox.Show("Please enter a positive radius", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            hasError = 1
            MessageBox.Show("Please enter a positive radius", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        If Not (RadioButton1.Checked Or RadioButton2.Checked) Then
            hasError = 1
            MessageBox.Show("Please select the orientation of the curvature", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        If hasError = 0 Then
            Radius = radiusEntry
            ' The solver input and the viewer compare these exact strings.
            If RadioButton1.Checked Then
                CurvatureOrientation = "Left"
            Else
                CurvatureOrientation = "Right"
            End If
            ' A nonzero SaveCurvature makes Curvature_Load restore the stored values next time.
            SaveCurvature += 1
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        CheckAndStore()
        If hasError = 0 Then
            Me.Close()
            ' The next step is Skew for skewed models, Spacing for multiple girders, and Span
            ' otherwise, as Features orders them.
            If IsSkewed = 1 Then
                Skew.Show()
            ElseIf HasMultipleGirders = 1 Then
                Spacing.Show()
            Else
                Span.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Back runs the same checks as Next, so the step is not left with invalid values.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        CheckAndStore()
        If hasError = 0 Then
            Me.Close()
            Features.Show()
        End If
    End Sub
End Class
