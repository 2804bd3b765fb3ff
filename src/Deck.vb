''' <summary>
''' Deck step of placement studies: deck elevation and thickness (in) and the left and right
''' overhang widths (ft). Next and Back both check and store the entries.
''' </summary>
Public Class Deck
    ''' <summary>
    ''' Set to 1 by any failed check of the current click; only zero lets the form move on.
    ''' </summary>
    Dim hasError As Integer

    Private Sub Deck_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' For an existing project, or a return to this step, the stored values are restored.
        If NewOrExisting = 2 Or SaveDeck > 0 Then
            TextBox1.Text = DeckElevation
            TextBox2.Text = DT
            TextBox3.Text = LeftOverhangWidth
            TextBox4.Text = RightOverhangWidth
        ElseIf NewOrExisting = 1 And SaveDeck = 0 Then
            ' First visit in a new project gets the defaults, in the units shown by the labels.
            TextBox1.Text = 0.0F
            TextBox2.Text = 8.0F
            TextBox3.Text = 3.0F
            TextBox4.Text = 3.0F
        End If
    End Sub

    ''' <summary>
    ''' Reads one box as a number; an empty box or text that is not a number gives NaN, which every
    ''' check below refuses.
    ''' </summary>
    Private Function Entry(box As TextBox) As Double
        Try
            Return Convert.ToDouble(box.Text)
        Catch ex As Exception
            Return Double.NaN
        End Try
    End Function

    ''' <summary>
    ''' Each bad entry shows its own message. The thickness must be positive, since SaveFile keeps
    ''' the deck only when DT > 0; the elevation and the overhangs may be zero.
    ''' </summary>
    Private Sub CheckAndStore()
        Dim elevationEntry As Double = Entry(TextBox1)
        Dim thicknessEntry As Double = Entry(TextBox2)
        Dim leftEntry As Double = Entry(TextBox3)
        Dim rightEntry As Double = Entry(TextBox4)
        hasError = 0
        If Not (elevationEntry >= 0) Then
            hasError = 1
            MessageBox.Show("Please enter a deck elevation of zero or more", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        If Not (thicknessEntry > 0) Then
            hasError = 1
            MessageBox.Show("Please enter a positive deck thickness", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        If Not (leftEntry >= 0 And rightEntry >= 0) Then
            hasError = 1
            MessageBox.Show("Please enter overhang widths of zero or more", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        If hasError = 0 Then
            DeckElevation = elevationEntry
            DT = thicknessEntry
            LeftOverhangWidth = leftEntry
            RightOverhangWidth = rightEntry
            ' A nonzero SaveDeck makes Deck_Load restore the stored values next time.
            SaveDeck += 1
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        CheckAndStore()
        If hasError = 0 Then
            Me.Close()
            Define.Show()
        End If
    End Sub

    ''' <summary>
    ''' Back runs the same checks as Next, so the step is not left with invalid values.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        CheckAndStore()
        If hasError = 0 Then
            Me.Close()
            Span.Show()
        End If
    End Sub
End Class
