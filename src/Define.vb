''' <summary>
''' Collects steel material properties (elastic modulus, Poisson's ratio, mass density), the
''' concrete properties when a placement analysis is active, and a gravity orientation, and stores
''' them in shared program-wide variables. On load, the form either restores the stored values or
''' fills in fixed defaults. Button1 and Button2 both copy the inputs into the shared variables and
''' run the same validation. On success, each adds one to SaveDefine, closes the form and opens
''' another form: Button1 picks the first enabled feature form, and Button2 opens Deck, Spacing or
''' Span. Button3 toggles a wider layout that reveals the gravity control, and Button4 opens a help
''' form.
''' </summary>
Public Class Define
    ''' <summary>
    ''' Set to 1 by any failed material check. It is cleared only by the combined check in each
    ''' click handler, and otherwise keeps its value between clicks on the same form instance.
    ''' </summary>
    Dim hasError As Integer
    ''' <summary>
    ''' Counts gravity-orientation violations. It is reset to 0 at the start of each validation
    ''' pass.
    ''' </summary>
    Dim hasError2 As Integer

    Private Sub Define_Load(sender As Object, args As EventArgs) Handles MyBase.Load
        ' The three concrete inputs and their labels are visible only when IsPlacementAnalysis is
        ' 1. Otherwise they are hidden but still hold text.
        If IsPlacementAnalysis = 1 Then
            TextBox4.Show()
            TextBox5.Show()
            TextBox6.Show()
            Label5.Show()
            Label6.Show()
            Label7.Show()
            Label8.Show()
            Label12.Show()
            Label14.Show()
        Else
            TextBox4.Hide()
            TextBox5.Hide()
            TextBox6.Hide()
            Label5.Hide()
            Label6.Hide()
            Label7.Hide()
            Label8.Hide()
            Label12.Hide()
            Label14.Hide()
        End If

        ' Restores values for an existing project, or after this form has been saved at least
        ' once. If any assignment throws, the Try stops there and the later boxes keep their
        ' designer text. For example, setting NumericUpDown1.Value outside its Minimum and Maximum
        ' raises an ArgumentOutOfRangeException and is silently swallowed.
        If NewOrExisting = 2 Or SaveDefine > 0 Then
            Try
                TextBox1.Text = E
                TextBox2.Text = Nu
                TextBox3.Text = GammaS
                TextBox4.Text = fc
                TextBox5.Text = NuC
                TextBox6.Text = GammaC
                NumericUpDown1.Value = GravityOrientation
            Catch ex As Exception

            End Try
        ElseIf NewOrExisting = 1 And SaveDefine = 0 Then
            Try
                ' Used only for a new project that has not been saved yet. The Single literals are
                ' implicitly converted to text, and the advanced gravity control and its help
                ' button start hidden.
                TextBox1.Text = 29000.0F
                TextBox2.Text = 0.3F
                TextBox3.Text = 490.0F
                TextBox4.Text = 5.0F
                TextBox5.Text = 0.2F
                TextBox6.Text = 150.0F
                Button3.Show()
                Label10.Hide()
                NumericUpDown1.Hide()
                Button4.Hide()
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub Button1_Click(sender As Object, args As EventArgs) Handles Button1.Click
        ' If one box cannot be converted, the rest of this block is skipped, a message is shown
        ' and the form stays open.
        Try
            ' All six boxes are read even when the concrete boxes are hidden, so their default or
            ' restored text must still convert.
            E = TextBox1.Text
            Nu = TextBox2.Text
            GammaS = TextBox3.Text
            fc = TextBox4.Text
            NuC = TextBox5.Text
            GammaC = TextBox6.Text
            GravityOrientation = NumericUpDown1.Value
        Catch ex As Exception
            MessageBox.Show("Please enter numeric material values", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
        ' Each property is checked in its own Try, so several failures show several message boxes
        ' one after another before the method decides.
        Try
            If Not (E > 0) Then
                hasError = 1
                MessageBox.Show("Please enter a positive steel modulus of elasticity", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            hasError = 1
            MessageBox.Show("Please enter a positive steel modulus of elasticity", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        Try
            ' Accepts the range 0 up to, but not including, 0.51. For example, 0.5 and 0.505 pass,
            ' while 0.51 and -0.1 set hasError.
            If Not (Nu >= 0 And Nu < 0.51) Then
                hasError = 1
                MessageBox.Show("Please enter a positive steel Poisson's ratio, inferior to 0.5", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            hasError = 1
            MessageBox.Show("Please enter a positive steel Poisson's ratio, inferior to 0.5", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        Try
            If Not (GammaS > 0) Then
                hasError = 1
                MessageBox.Show("Please enter a positive steel mass density", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            hasError = 1
            MessageBox.Show("Please enter a positive steel mass density", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        ' Concrete properties are validated only for a placement analysis, matching which boxes
        ' Define_Load shows.
        If IsPlacementAnalysis = 1 Then
            Try
                If Not (fc > 0) Then
                    hasError = 1
                    MessageBox.Show("Please enter a positive 28-day concrete strength", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            Catch ex As Exception
                hasError = 1
                MessageBox.Show("Please enter a positive 28-day concrete strength", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
            Try
                If Not (NuC >= 0 And NuC < 0.51) Then
                    hasError = 1
                    MessageBox.Show("Please enter a positive concrete Poisson's ratio, inferior to 0.5", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            Catch ex As Exception
                hasError = 1
                MessageBox.Show("Please enter a positive concrete Poisson's ratio, inferior to 0.5", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
            Try
                If Not (GammaC > 0) Then
                    hasError = 1
                    MessageBox.Show("Please enter a positive concrete mass density", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            Catch ex As Exception
                hasError = 1
                MessageBox.Show("Please enter a positive concrete mass density", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End If
        Try
            hasError2 = 0
            ' The warning message appears only for orientations 2 and 3.
            If HasMultipleGirders = 1 AndAlso (GravityOrientation = 2 Or GravityOrientation = 3) Then
                hasError2 += 1
                MessageBox.Show("Non-default gravity orientations may only be considered for single girder systems", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            hasError2 += 1
            MessageBox.Show("Non-default gravity orientations may only be considered for single girder systems", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try


        Try
            ' This is the only place hasError returns to 0. It re-tests every condition above, so
            ' a click that follows an earlier failure can still succeed. For example, a first
            ' click with E = 0 sets hasError, and a second click with E = 29000 and valid values
            ' clears it. For a placement analysis, all three concrete conditions must hold as
            ' well.
            If E > 0 AndAlso (Nu >= 0 And Nu < 0.51) AndAlso GammaS > 0 Then
                If IsPlacementAnalysis = 1 Then
                    If fc > 0 Then
                        If (NuC >= 0 And NuC < 0.51) AndAlso GammaC > 0 Then
                            hasError = 0
                        End If
                    End If
                Else
                    hasError = 0
                End If
            End If
        Catch ex As Exception

        End Try
        Try
            ' Any orientation other than 1 on a multi-girder system blocks saving. For
            ' orientations 2 and 3, hasError2 reaches 2 after the earlier check. Any other non-1
            ' value blocks without a message.
            If HasMultipleGirders = 1 AndAlso GravityOrientation <> 1 Then
                hasError2 += 1
            End If
        Catch ex As Exception
            hasError2 += 1
        End Try
        ' Both flags must be zero to proceed. Any failure leaves the form open with the user's
        ' entries already copied into the shared variables.
        If hasError = 0 And hasError2 = 0 Then
            ' A nonzero SaveDefine makes the next Define_Load restore the stored values instead of
            ' applying the defaults.
            SaveDefine += 1
            Me.Close()
            ' Opens the form for the first feature flag equal to 1, in this fixed order. Only one
            ' form is opened even when several flags are set.
            If HasSupports = 1 Then
                Supports.Show()
            ElseIf HasSplices = 1 Then
                Splices.Show()
            ElseIf HasStiffeners = 1 Then
                Stiffeners.Show()
            ElseIf HasDiaphragms = 1 Then
                Diaphragms.Show()
            ElseIf HasKframes = 1 Then
                Kframes.Show()
            ElseIf HasLateralT = 1 Then
                LateralTrusses.Show()
            ElseIf HasStruts = 1 Then
                Struts.Show()
            ElseIf HasExtStiffeners = 1 Then
                ExternalStiffeners.Show()
            ElseIf HasExtDiaphragms = 1 Then
                ExternalDiaphragms.Show()
            ElseIf HasExtKframes = 1 Then
                ExternalKframes.Show()
            ElseIf HasTempSupports = 1 Then
                TempSupports.Show()
            ElseIf HasDappedEnds = 1 Then
                DappedEnds.Show()
            ElseIf HasSprings = 1 Then
                Springs.Show()
            ElseIf IsPlacementAnalysis = 1 Then
                Deck_Placement.Show()
            ElseIf HasAdditionalSupports = 1 Then
                Additional_Supports.Show()
            ElseIf HasAdditionalKeyPoints = 1 Then
                AdditionalKeyPoints.Show()
            Else
                ' Reached only when none of the flags above is 1.
                Segments.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the same input copy and validation as Button1_Click. Only the form opened on success
    ''' differs.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, args As EventArgs) Handles Button2.Click
        Try
            E = TextBox1.Text
            Nu = TextBox2.Text
            GammaS = TextBox3.Text
            fc = TextBox4.Text
            NuC = TextBox5.Text
            GammaC = TextBox6.Text
            GravityOrientation = NumericUpDown1.Value
        Catch ex As Exception
            MessageBox.Show("Please enter numeric material values", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
        ' Each check shows its own message, as in Button1_Click.
        Try
            If Not (E > 0) Then
                hasError = 1
                MessageBox.Show("Please enter a positive steel modulus of elasticity", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            hasError = 1
            MessageBox.Show("Please enter a positive steel modulus of elasticity", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        Try
            If Not (Nu >= 0 And Nu < 0.51) Then
                hasError = 1
                MessageBox.Show("Please enter a positive steel Poisson's ratio, inferior to 0.5", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            hasError = 1
            MessageBox.Show("Please enter a positive steel Poisson's ratio, inferior to 0.5", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        Try
            If Not (GammaS > 0) Then
                hasError = 1
                MessageBox.Show("Please enter a positive steel mass density", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            hasError = 1
            MessageBox.Show("Please enter a positive steel mass density", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        If IsPlacementAnalysis = 1 Then
            Try
                If Not (fc > 0) Then
                    hasError = 1
                    MessageBox.Show("Please enter a positive 28-day concrete strength", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            Catch ex As Exception
                hasError = 1
                MessageBox.Show("Please enter a positive 28-day concrete strength", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
            Try
                If Not (NuC >= 0 And NuC < 0.51) Then
                    hasError = 1
                    MessageBox.Show("Please enter a positive concrete Poisson's ratio, inferior to 0.5", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            Catch ex As Exception
                hasError = 1
                MessageBox.Show("Please enter a positive concrete Poisson's ratio, inferior to 0.5", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
            Try
                If Not (GammaC > 0) Then
                    hasError = 1
                    MessageBox.Show("Please enter a positive concrete mass density", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            Catch ex As Exception
                hasError = 1
                MessageBox.Show("Please enter a positive concrete mass density", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End If
        Try
            hasError2 = 0
            If HasMultipleGirders = 1 AndAlso (GravityOrientation = 2 Or GravityOrientation = 3) Then
                hasError2 += 1
                MessageBox.Show("Non-default gravity orientations may only be considered for single girder systems", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            hasError2 += 1
            MessageBox.Show("Non-default gravity orientations may only be considered for single girder systems", "UT Bridge", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try


        ' Clears hasError only when every property checked above is valid, so a correction on a
        ' later click lets the form proceed.
        Try
            If E > 0 AndAlso (Nu >= 0 And Nu < 0.51) AndAlso GammaS > 0 Then
                If IsPlacementAnalysis = 1 Then
                    If fc > 0 Then
                        If (NuC >= 0 And NuC < 0.51) AndAlso GammaC > 0 Then
                            hasError = 0
                        End If
                    End If
                Else
                    hasError = 0
                End If
            End If
        Catch ex As Exception

        End Try
        ' Blocks any orientation other than 1 when there are multiple girders, including values
        ' that produced no message.
        Try
            If HasMultipleGirders = 1 AndAlso GravityOrientation <> 1 Then
                hasError2 += 1
            End If
        Catch ex As Exception
            hasError2 += 1
        End Try
        If hasError = 0 And hasError2 = 0 Then
            SaveDefine += 1
            Me.Close()
            ' Deck takes precedence for a placement analysis. Otherwise Spacing opens for
            ' multi-girder systems and Span for the rest.
            If IsPlacementAnalysis = 1 Then
                Deck.Show()
            ElseIf HasMultipleGirders = 1 Then
                Spacing.Show()
            Else
                Span.Show()
            End If
        End If

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' GravityAdvanced toggles between a 498-pixel-wide form that shows the orientation control
        ' and a 325-pixel form that hides it.
        If GravityAdvanced = 0 Then
            Me.Width = 498
            GravityAdvanced = 1
            Label10.Show()
            NumericUpDown1.Show()
            If NewOrExisting = 2 Or SaveDefine > 0 Then
                Try
                    ' Falls back to orientation 1 when the stored value cannot be assigned to the
                    ' control.
                    NumericUpDown1.Value = GravityOrientation
                Catch ex As Exception
                    NumericUpDown1.Value = 1
                End Try
            ElseIf NewOrExisting = 1 And SaveDefine = 0 Then
                NumericUpDown1.Value = 1
            End If
            Button4.Show()
        ElseIf GravityAdvanced = 1 Then
            ' Collapsing resets both the shared GravityOrientation and the control to 1, so a
            ' hidden control never carries a non-default orientation into validation.
            Me.Width = 325
            GravityAdvanced = 0

            GravityOrientation = 1
            NumericUpDown1.Value = 1
            Label10.Hide()
            NumericUpDown1.Hide()
            Button4.Hide()
        End If
    End Sub

    Private Sub NumericUpDown1_Validated(sender As Object, e As EventArgs) Handles NumericUpDown1.Validated
        ' Writes the orientation to the shared variable as soon as the control loses focus after
        ' validating, even if neither save button is clicked afterwards.
        GravityOrientation = NumericUpDown1.Value
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Opens the help form without blocking this form.
        Define_Help.Show()
    End Sub
End Class
