' Handles the viewer's display controls: spinners that pick the load increment and mode number,
' buttons that toggle projection, axes, supports, labels, colour fill and background, buttons that
' rescale support symbols and deflections, and a button that saves the GL area as a JPEG. Each
' handler changes shared form state (the view flags, scale factors and mode indices), then calls
' the Write routine that matches the active view, then calls GlControl1.Invalidate so the next
' paint uses the new data. The view flags are tested in a fixed ElseIf order, so only the first
' flag equal to 1 is acted on. Mode numbers are one-based in the spinners and are reduced by one
' to index the eigenvalue arrays, as is analysis.
Imports DORVETO.IO

Partial Public Class Viewer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Label10 is recoloured with the other overlay labels when the background flips. PictureBox2–4
    ''' are the set shown on a black background and toggled by the axes button. PictureBox5–7 are
    ''' the set shown on a white background.
    ''' </summary>
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' Stores the chosen load increment and rebuilds the scaled data for the active view. For
    ''' example, increment 3 of 10 shows "Load increment #: 3/10".
    ''' </summary>
    Private Sub NumericUpDown5_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown5.ValueChanged
        loadIncr = NumericUpDown5.Value

        Label1224.Text = "Load increment #: " & Convert.ToString(loadIncr) & "/" & Convert.ToString(NloadIncrements)
        ' Label placement failures are swallowed, so an error here never blocks the redraw below.
        Try
            If viewNLSln = 1 Then
                If loadIncr = NloadIncrements Then
                    ' At the last increment the label sits 6 px further left. With a 800 px wide
                    ' GL control, x becomes 651 instead of 657. A value above NloadIncrements
                    ' leaves the location unchanged.
                    Label1224.Location = New Point(GlControl1.Width - 143 - 6, 24)
                ElseIf loadIncr < NloadIncrements Then
                    Label1224.Location = New Point(GlControl1.Width - 143, 24)
                End If
            End If
        Catch ex As Exception
        End Try

        ' In the NL view with increment 0, the NL branch is skipped and the later flags are still
        ' tested, so nothing may be rebuilt.
        If viewGeom = 1 Then
            WriteScaledGeometry()
        ElseIf viewLinearElasticSln = 1 Then
            WriteScaledLinearElasticSln()
        ElseIf viewNLSln = 1 And loadIncr > 0 Then
            WriteScaledNLSln()
        ElseIf viewMode = 1 Then
            ' Changing the increment resets the buckling view to mode 1. For example, analysis 2
            ' with 4 eigenvalues gives a spinner range of 1..4 and shows lambda(1, 0). Setting
            ' Value to 1 can raise NumericUpDown3_ValueChanged, which also rebuilds the shape.
            If nEigenvalues(analysis - 1) > 0 Then
                NumericUpDown3.Minimum = 1
                NumericUpDown3.Maximum = nEigenvalues(analysis - 1)
                mode = 1
                NumericUpDown3.Value = 1
                WriteScaledModeShape()
                ' "##0.000" always gives three decimals, so 12.3456 is shown as "12.346".
                Label6.Text = "λ = " + Format(lambda(analysis - 1, mode - 1), "##0.000")
            Else : Label6.Text = ""
            End If
        ElseIf viewModeDyn = 1 Then
            If nEigenvaluesDyn(analysis - 1) > 0 Then
                NumericUpDown6.Minimum = 1
                NumericUpDown6.Maximum = nEigenvaluesDyn(analysis - 1)
                modeDyn = 1
                NumericUpDown6.Value = 1
                WriteScaledModeShapeDyn()
                ' Same reset for the dynamic modes. The label shows the value from lambdaDyn
                ' prefixed "f =" instead of "λ =".
                Label6.Text = "f = " + Format(lambdaDyn(analysis - 1, modeDyn - 1), "##0.000")
            Else : Label6.Text = ""
            End If
        ElseIf viewVonMises = 1 Then
            WriteScaledLinearElasticSln()
            WriteVonMisesStress()
        ElseIf viewSyy = 1 Then
            WriteScaledLinearElasticSln()
            WriteSyyStress()
        ElseIf viewSxy = 1 Then
            WriteScaledLinearElasticSln()
            WriteSxyStress()
        ElseIf viewSyz = 1 Then
            WriteScaledLinearElasticSln()
            WriteSyzStress()
        ElseIf viewXFForces = 1 Then
            ReadXFForces()
        End If
        ' The spinner limits are refreshed whatever the view. A failed lookup, such as analysis 0
        ' indexing element -1, is ignored.
        Try
            NumericUpDown3.Maximum = nEigenvalues(analysis - 1)
        Catch ex As Exception
        End Try
        Try
            NumericUpDown6.Maximum = nEigenvaluesDyn(analysis - 1)
        Catch ex As Exception
        End Try
        GlControl1.Invalidate()
    End Sub

    ''' <summary>
    ''' Keeps mode in step with the spinner even outside the buckling view, so switching to that
    ''' view later starts from this mode. Only the buckling view rebuilds the shape and label.
    ''' </summary>
    Private Sub NumericUpDown3_ValueChanged(sender As Object, e As System.EventArgs) Handles NumericUpDown3.ValueChanged
        mode = NumericUpDown3.Value
        If viewMode = 1 Then
            WriteScaledModeShape()
            Label6.Text = "λ = " & Format(lambda(analysis - 1, mode - 1), "##0.000")
        End If
        GlControl1.Invalidate()
    End Sub

    ''' <summary>
    ''' Counterpart for dynamic modes. It updates modeDyn and, in the dynamic-mode view, rebuilds
    ''' the shape and the frequency label from lambdaDyn.
    ''' </summary>
    Private Sub NumericUpDown6_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown6.ValueChanged
        modeDyn = NumericUpDown6.Value
        If viewModeDyn = 1 Then
            WriteScaledModeShapeDyn()
            Label6.Text = "f = " & Format(lambdaDyn(analysis - 1, modeDyn - 1), "##0.000")
        End If
        GlControl1.Invalidate()
    End Sub


    ''' <summary>
    ''' Only sets the projection flag. The paint code reads perspectiveView on the next redraw, and
    ''' Button21 clears it.
    ''' </summary>
    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        perspectiveView = 1
        GlControl1.Invalidate()
    End Sub

    Private Sub Button21_Click(sender As Object, e As EventArgs) Handles Button21.Click
        perspectiveView = 0
        GlControl1.Invalidate()
    End Sub

    ''' <summary>
    ''' Toggles the axes flag along with PictureBox2–4. The background button also shows or hides
    ''' these boxes without reading displayAxes, so the two buttons can leave them out of step.
    ''' </summary>
    Private Sub Button23_Click(sender As Object, e As EventArgs) Handles Button23.Click
        If displayAxes = 0 Then
            displayAxes = 1
            PictureBox2.Show()
            PictureBox3.Show()
            PictureBox4.Show()
        Else
            displayAxes = 0
            PictureBox2.Hide()
            PictureBox3.Hide()
            PictureBox4.Hide()
        End If
        GlControl1.Invalidate()
    End Sub

    ''' <summary>
    ''' Only flips the flag. The support symbols appear or vanish on the next paint.
    ''' </summary>
    Private Sub Button24_Click(sender As Object, e As EventArgs) Handles Button24.Click
        If displaySupports = 0 Then
            displaySupports = 1
        Else
            displaySupports = 0
        End If
        GlControl1.Invalidate()
    End Sub

    ''' <summary>
    ''' Shrinks the support symbol sizes by 2/3 and rebuilds the scaled data for the active view. It
    ''' does nothing while supports are hidden. Shrinking and then growing once returns the sizes
    ''' exactly: 3 becomes 2, and Button26 turns it back into 3. The NL and cross-frame force views
    ''' are not rebuilt here.
    ''' </summary>
    Private Sub Button25_Click(sender As Object, e As EventArgs) Handles Button25.Click
        If displaySupports = 1 Then
            hp = hp * 2 / 3
            sp = sp * 2 / 3
            springL = springL * 2 / 3
            If viewGeom = 1 Then
                WriteScaledGeometry()
            ElseIf viewLinearElasticSln = 1 Then
                WriteScaledLinearElasticSln()
            ElseIf viewMode = 1 Then
                WriteScaledModeShape()
            ElseIf viewModeDyn = 1 Then
                WriteScaledModeShapeDyn()
            ElseIf viewVonMises = 1 Then
                WriteScaledLinearElasticSln()
                WriteVonMisesStress()
            ElseIf viewSyy = 1 Then
                WriteScaledLinearElasticSln()
                WriteSyyStress()
            ElseIf viewSxy = 1 Then
                WriteScaledLinearElasticSln()
                WriteSxyStress()
            ElseIf viewSyz = 1 Then
                WriteScaledLinearElasticSln()
                WriteSyzStress()
            End If
            GlControl1.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Grows the support symbol sizes by 3/2. It is the inverse of Button25 and has the same
    ''' conditions and branch list.
    ''' </summary>
    Private Sub Button26_Click(sender As Object, e As EventArgs) Handles Button26.Click
        If displaySupports = 1 Then
            hp = hp * 3 / 2
            sp = sp * 3 / 2
            springL = springL * 3 / 2
            If viewGeom = 1 Then
                WriteScaledGeometry()
            ElseIf viewLinearElasticSln = 1 Then
                WriteScaledLinearElasticSln()
            ElseIf viewMode = 1 Then
                WriteScaledModeShape()
            ElseIf viewModeDyn = 1 Then
                WriteScaledModeShapeDyn()
            ElseIf viewVonMises = 1 Then
                WriteScaledLinearElasticSln()
                WriteVonMisesStress()
            ElseIf viewSyy = 1 Then
                WriteScaledLinearElasticSln()
                WriteSyyStress()
            ElseIf viewSxy = 1 Then
                WriteScaledLinearElasticSln()
                WriteSxyStress()
            ElseIf viewSyz = 1 Then
                WriteScaledLinearElasticSln()
                WriteSyzStress()
            End If
            GlControl1.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Divides the active view's deflection factor by 1.25, so 100 becomes 80. Button28 multiplies
    ''' by 1.25 and restores 100. All stress views share scaleDeflectedShape with the deformed view.
    ''' If a Write call throws, the Invalidate call is skipped and the error is swallowed.
    ''' </summary>
    Private Sub Button27_Click(sender As Object, e As EventArgs) Handles Button27.Click
        Try
            If viewLinearElasticSln = 1 Then
                scaleDeflectedShape = scaleDeflectedShape / 1.25
                WriteScaledLinearElasticSln()
            ElseIf viewNLSln = 1 Then
                scaleDeflectedShape = scaleDeflectedShape / 1.25
                WriteScaledNLSln()
            ElseIf viewMode = 1 Then
                scaleModeShape = scaleModeShape / 1.25
                WriteScaledModeShape()
            ElseIf viewModeDyn = 1 Then
                scaleModeShapeDyn = scaleModeShapeDyn / 1.25
                WriteScaledModeShapeDyn()
            ElseIf viewVonMises = 1 Then
                scaleDeflectedShape = scaleDeflectedShape / 1.25
                WriteScaledLinearElasticSln()
                WriteVonMisesStress()
            ElseIf viewSyy = 1 Then
                scaleDeflectedShape = scaleDeflectedShape / 1.25
                WriteScaledLinearElasticSln()
                WriteSyyStress()
            ElseIf viewSxy = 1 Then
                scaleDeflectedShape = scaleDeflectedShape / 1.25
                WriteScaledLinearElasticSln()
                WriteSxyStress()
            ElseIf viewSyz = 1 Then
                scaleDeflectedShape = scaleDeflectedShape / 1.25
                WriteScaledLinearElasticSln()
                WriteSyzStress()
            End If
            GlControl1.Invalidate()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Enlarges the active view's deflection factor by 1.25 and rebuilds that view. It is the
    ''' inverse of Button27.
    ''' </summary>
    Private Sub Button28_Click(sender As Object, e As EventArgs) Handles Button28.Click
        Try
            If viewLinearElasticSln = 1 Then
                scaleDeflectedShape = scaleDeflectedShape * 1.25
                WriteScaledLinearElasticSln()
            ElseIf viewNLSln = 1 Then
                scaleDeflectedShape = scaleDeflectedShape * 1.25
                WriteScaledNLSln()
            ElseIf viewMode = 1 Then
                scaleModeShape = scaleModeShape * 1.25
                WriteScaledModeShape()
            ElseIf viewModeDyn = 1 Then
                scaleModeShapeDyn = scaleModeShapeDyn * 1.25
                WriteScaledModeShapeDyn()
            ElseIf viewVonMises = 1 Then
                scaleDeflectedShape = scaleDeflectedShape * 1.25
                WriteScaledLinearElasticSln()
                WriteVonMisesStress()
            ElseIf viewSyy = 1 Then
                scaleDeflectedShape = scaleDeflectedShape * 1.25
                WriteScaledLinearElasticSln()
                WriteSyyStress()
            ElseIf viewSxy = 1 Then
                scaleDeflectedShape = scaleDeflectedShape * 1.25
                WriteScaledLinearElasticSln()
                WriteSxyStress()
            ElseIf viewSyz = 1 Then
                scaleDeflectedShape = scaleDeflectedShape * 1.25
                WriteScaledLinearElasticSln()
                WriteSyzStress()
            End If
            GlControl1.Invalidate()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Swaps the overlay labels between white-on-black and black-on-white, and swaps which
    ''' picture-box set is visible. A flag value other than 0 or 1 changes nothing except the
    ''' redraw.
    ''' </summary>
    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click
        If blackBackground = 1 Then
            blackBackground = 0
            Label5.BackColor = Color.White
            Label5.ForeColor = Color.Black
            Label6.BackColor = Color.White
            Label6.ForeColor = Color.Black
            Label7.BackColor = Color.White
            Label7.ForeColor = Color.Black
            Label8.BackColor = Color.White
            Label8.ForeColor = Color.Black
            Label10.BackColor = Color.White
            Label10.ForeColor = Color.Black
            Label1224.BackColor = Color.White
            Label1224.ForeColor = Color.Black
            Label16.BackColor = Color.White
            Label16.ForeColor = Color.Black
            PictureBox2.Hide()
            PictureBox3.Hide()
            PictureBox4.Hide()
            PictureBox5.Show()
            PictureBox6.Show()
            PictureBox7.Show()
        ElseIf blackBackground = 0 Then
            blackBackground = 1
            Label5.BackColor = Color.Black
            Label5.ForeColor = Color.White
            Label6.BackColor = Color.Black
            Label6.ForeColor = Color.White
            Label7.BackColor = Color.Black
            Label7.ForeColor = Color.White
            Label8.BackColor = Color.Black
            Label8.ForeColor = Color.White
            Label10.BackColor = Color.Black
            Label10.ForeColor = Color.White
            Label1224.BackColor = Color.Black
            Label1224.ForeColor = Color.White
            Label16.BackColor = Color.Black
            Label16.ForeColor = Color.White
            PictureBox2.Show()
            PictureBox3.Show()
            PictureBox4.Show()
            PictureBox5.Hide()
            PictureBox6.Hide()
            PictureBox7.Hide()
        End If
        GlControl1.Invalidate()
    End Sub

    ''' <summary>
    ''' Flips the sign of the active mode-shape scale, which draws the mode in the opposite
    ''' direction. Pressing twice restores the original. Other views are only redrawn.
    ''' </summary>
    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        Try
            If viewMode = 1 Then
                scaleModeShape = scaleModeShape * -1
                WriteScaledModeShape()
            ElseIf viewModeDyn = 1 Then
                scaleModeShapeDyn = scaleModeShapeDyn * -1
                WriteScaledModeShapeDyn()
            End If
            GlControl1.Invalidate()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the labels flag, which is read on the next paint.
    ''' </summary>
    Private Sub Button29_Click(sender As Object, e As EventArgs) Handles Button29.Click
        Try
            If viewLabels = 1 Then
                viewLabels = 0
            Else
                viewLabels = 1
            End If
            GlControl1.Invalidate()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the rainbow flag, which is read on the next paint.
    ''' </summary>
    Private Sub Button30_Click(sender As Object, e As EventArgs) Handles Button30.Click
        Try
            If viewRainbow = 1 Then
                viewRainbow = 0
            Else
                viewRainbow = 1
            End If
            GlControl1.Invalidate()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Saves the GL area as a JPEG in Directory by moving the form, copying the screen and then
    ''' recentring the form.
    ''' </summary>
    Private Sub Button31_Click(sender As Object, e As EventArgs) Handles Button31.Click
        Try
            ' Moves the window so the top-left corner of GlControl1 lands on screen pixel (0,0),
            ' which lets CopyFromScreen read the GL area from the screen origin. sizeX is one side
            ' border and sizeY is the title bar plus the top border, as drawn on screen: 8 and 31
            ' with a usual frame, 0 and 0 with no window manager.
            Dim sizeX As Integer = PointToScreen(Point.Empty).X - Left
            Dim sizeY As Integer = PointToScreen(Point.Empty).Y - Top
            ' For example, an 8 px border and a GL control at x 200 put the form's left edge at
            ' -208.
            SetBounds(0 - sizeX - GlControl1.Location.X, 0 - sizeY - GlControl1.Location.Y, Width, Height)
            ' Only the size of this rectangle is used. The copy always starts at a fixed screen
            ' origin.
            Dim rect As System.Drawing.Rectangle = GlControl1.Bounds
            Dim bmp As Bitmap = New Bitmap(rect.Width, rect.Height, Imaging.PixelFormat.Format24bppRgb)
            Dim gfx As Graphics = Graphics.FromImage(bmp)
            ' When maximised the copy starts at screen pixel (5, 28) instead of the origin. In any
            ' other window state no copy is made.
            If WindowState = FormWindowState.Normal Then
                gfx.CopyFromScreen(0, 0, 0, 0, rect.Size, CopyPixelOperation.SourceCopy)
            ElseIf WindowState = FormWindowState.Maximized Then
                gfx.CopyFromScreen(5, 28, 0, 0, rect.Size, CopyPixelOperation.SourceCopy)
            End If
            gfx.Dispose()
            bmp.Dispose()

            ' This capture is the one written to disk below.
            bmp = New Bitmap(rect.Width, rect.Height, Imaging.PixelFormat.Format24bppRgb)
            gfx = Graphics.FromImage(bmp)
            If WindowState = FormWindowState.Normal Then
                gfx.CopyFromScreen(0, 0, 0, 0, rect.Size, CopyPixelOperation.SourceCopy)
            ElseIf WindowState = FormWindowState.Maximized Then
                gfx.CopyFromScreen(5, 28, 0, 0, rect.Size, CopyPixelOperation.SourceCopy)
            End If
            'note that Bitmap class inherits from Image class
            If viewGeom = 1 Then
                bmp.Save("" + Directory + "\Geometry-Step" + Convert.ToString(analysis) + ".jpeg", Imaging.ImageFormat.Jpeg)
            ElseIf viewLinearElasticSln = 1 Then
                bmp.Save("" + Directory + "\Deformed Shape-Step" + Convert.ToString(analysis) + ".jpeg", Imaging.ImageFormat.Jpeg)
            ElseIf viewMode = 1 Then
                bmp.Save("" + Directory + "\Buckling Mode Shape-" & Convert.ToString(mode) + "-Step" & Convert.ToString(analysis) & ".jpeg", Imaging.ImageFormat.Jpeg)
            ElseIf viewModeDyn = 1 Then
                bmp.Save("" + Directory + "\Dynamic Mode Shape-" & Convert.ToString(modeDyn) + "-Step" & Convert.ToString(analysis) & ".jpeg", Imaging.ImageFormat.Jpeg)
            ElseIf viewVonMises = 1 Then
                bmp.Save("" + Directory + "\Von Mises Stress-Step" + Convert.ToString(analysis) + ".jpeg", Imaging.ImageFormat.Jpeg)
            ElseIf viewSyy = 1 Then
                bmp.Save("" + Directory + "\Sigma-yy-Step" + Convert.ToString(analysis) + ".jpeg", Imaging.ImageFormat.Jpeg)
            ElseIf viewSxy = 1 Then
                bmp.Save("" + Directory + "\Sigma-xy-Step" + Convert.ToString(analysis) + ".jpeg", Imaging.ImageFormat.Jpeg)
            ElseIf viewSyz = 1 Then
                bmp.Save("" + Directory + "\Sigma-yz-Step" + Convert.ToString(analysis) + ".jpeg", Imaging.ImageFormat.Jpeg)
            ElseIf viewXFForces = 1 Then
                bmp.Save("" + Directory + "\Cross-frame Forces-Step" + Convert.ToString(analysis) + ".jpeg", Imaging.ImageFormat.Jpeg)
            ElseIf viewNLSln = 1 Then
                bmp.Save("" & Directory & "\NL-Deformed Shape-Step" & Convert.ToString(analysis) & ".jpeg", Imaging.ImageFormat.Jpeg)
            End If
            gfx.Dispose()
            bmp.Dispose()

            ' Recentres the window after the capture; the Catch does the same when anything above throws.
            SetBounds(Screen.GetBounds(Me).Width / 2 - Width / 2, Screen.GetBounds(Me).Height / 2 - Height / 2, Width, Height, BoundsSpecified.Location)
        Catch ex As Exception
            SetBounds(Screen.GetBounds(Me).Width / 2 - Width / 2, Screen.GetBounds(Me).Height / 2 - Height / 2, Width, Height, BoundsSpecified.Location)
            ' The error message is shown only after the form has been moved back to the centre.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
