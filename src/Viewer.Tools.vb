' Event handlers for the viewer form that change integer fields used as 0/1 display flags, sizes
' and modes, then ask the OpenGL control to repaint. The layer selector chooses bottom, top or
' envelope for whichever stress view is active, and shows that layer's max and min for the current
' analysis. The point-load size buttons rescale three arrow lengths and then regenerate scaled
' output through IO.VB, choosing the routine from the first view flag that is set. Pan,
' progressive zoom and zoom-to-box are toggles that switch each other off, and each button's image
' shows its state. Most handlers end with GlControl1.Invalidate(), so changes appear on the next
' paint rather than at once.
Partial Public Class Viewer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below can bind to them; the three navigation-mode
    ''' handlers also swap the images on these buttons to show which mode is on.
    ''' </summary>
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents Button43 As System.Windows.Forms.Button
    Friend WithEvents Button44 As System.Windows.Forms.Button

    ''' <summary>
    ''' Maps the spinner value 1, 2 or 3 to bottom layer, top layer or envelope. Only the first
    ''' active view is updated, checked in the order von Mises, Syy, Sxy, Syz. Any other value
    ''' matches no Case and leaves the flags and labels unchanged. If no stress view is active, only
    ''' the magnification label and the repaint run.
    ''' </summary>
    Private Sub NumericUpDown4_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown4.ValueChanged
        'displayed layer
        If viewVonMises = 1 Then
            ' Value is a Decimal, so "Case Is = 1" and "Case 1" compare the same way; both forms
            ' appear below.
            Select Case NumericUpDown4.Value
                Case Is = 1
                    ' Exactly one of the three layer flags is set to 1, so the If chain below
                    ' always takes the branch for the layer just chosen. For example, Value 2 sets
                    ' only the top flag, and the labels then come from vmTopMax and vmTopMin.
                    viewVMBotFace = 1
                    viewVMTopFace = 0
                    viewVMEnvelope = 0
                    ' Label6 is set before the Try, so it shows the new layer even when the Max
                    ' and Min lookup fails.
                    Label6.Text = "Bottom integration layer"
                    ' analysis - 1 turns the current analysis number into a zero-based array
                    ' index. If the arrays are not yet filled or analysis is 0, the indexing
                    ' throws and the empty Catch swallows it. Label7 and Label8 then keep their
                    ' old text.
                    Try
                        If viewVMBotFace = 1 Then
                            ' "###0.000" always shows three decimals. For example, 12.3456 is
                            ' shown as "Max: 12.346 ksi" and 0.5 as "Max: 0.500 ksi".
                            Label7.Text = "Max: " & Format(vmBottomMax(analysis - 1), "###0.000") & " ksi"
                            Label8.Text = "Min: " & Format(vmBottomMin(analysis - 1), "###0.000") & " ksi"
                        ElseIf viewVMTopFace = 1 Then
                            Label7.Text = "Max: " & Format(vmTopMax(analysis - 1), "###0.000") & " ksi"
                            Label8.Text = "Min: " & Format(vmTopMin(analysis - 1), "###0.000") & " ksi"
                        ElseIf viewVMEnvelope = 1 Then
                            Label7.Text = "Max: " & Format(vmEnvelopeMax(analysis - 1), "###0.000") & " ksi"
                            Label8.Text = "Min: " & Format(vmEnvelopeMin(analysis - 1), "###0.000") & " ksi"
                        End If
                    Catch ex As Exception

                    End Try
                ' Same pattern for the top layer: the flags are reset first so the If chain reads
                ' the top arrays.
                Case 2
                    viewVMBotFace = 0
                    viewVMTopFace = 1
                    viewVMEnvelope = 0
                    Label6.Text = "Top integration layer"
                    Try
                        If viewVMBotFace = 1 Then
                            Label7.Text = "Max: " & Format(vmBottomMax(analysis - 1), "###0.000") & " ksi"
                            Label8.Text = "Min: " & Format(vmBottomMin(analysis - 1), "###0.000") & " ksi"
                        ElseIf viewVMTopFace = 1 Then
                            Label7.Text = "Max: " & Format(vmTopMax(analysis - 1), "###0.000") & " ksi"
                            Label8.Text = "Min: " & Format(vmTopMin(analysis - 1), "###0.000") & " ksi"
                        ElseIf viewVMEnvelope = 1 Then
                            Label7.Text = "Max: " & Format(vmEnvelopeMax(analysis - 1), "###0.000") & " ksi"
                            Label8.Text = "Min: " & Format(vmEnvelopeMin(analysis - 1), "###0.000") & " ksi"
                        End If
                    Catch ex As Exception

                    End Try
                ' The envelope case works the same way and reads vmEnvelopeMax and vmEnvelopeMin
                ' at the same analysis index.
                Case 3
                    viewVMBotFace = 0
                    viewVMTopFace = 0
                    viewVMEnvelope = 1
                    Label6.Text = "Envelope"
                    Try
                        If viewVMBotFace = 1 Then
                            Label7.Text = "Max: " & Format(vmBottomMax(analysis - 1), "###0.000") & " ksi"
                            Label8.Text = "Min: " & Format(vmBottomMin(analysis - 1), "###0.000") & " ksi"
                        ElseIf viewVMTopFace = 1 Then
                            Label7.Text = "Max: " & Format(vmTopMax(analysis - 1), "###0.000") & " ksi"
                            Label8.Text = "Min: " & Format(vmTopMin(analysis - 1), "###0.000") & " ksi"
                        ElseIf viewVMEnvelope = 1 Then
                            Label7.Text = "Max: " & Format(vmEnvelopeMax(analysis - 1), "###0.000") & " ksi"
                            Label8.Text = "Min: " & Format(vmEnvelopeMin(analysis - 1), "###0.000") & " ksi"
                        End If
                    Catch ex As Exception

                    End Try
            End Select
        ElseIf viewSyy = 1 Then
            ' The same three-way selection for the Syy view, using its own flags and the syy*
            ' arrays. The von Mises flags are left untouched here.
            Select Case NumericUpDown4.Value
                Case Is = 1
                    viewSyyBotFace = 1
                    viewSyyTopFace = 0
                    viewSyyEnvelope = 0
                    Label6.Text = "Bottom integration layer"
                    Try
                        If viewSyyBotFace = 1 Then
                            ' Values are labelled in ksi here too; the arrays are only formatted,
                            ' not converted.
                            Label7.Text = "Max: " & Format(syyBottomMax(analysis - 1), "###0.000") & " ksi"
                            Label8.Text = "Min: " & Format(syyBottomMin(analysis - 1), "###0.000") & " ksi"
                        ElseIf viewSyyTopFace = 1 Then
                            Label7.Text = "Max: " & Format(syyTopMax(analysis - 1), "###0.000") & " ksi"
                            Label8.Text = "Min: " & Format(syyTopMin(analysis - 1), "###0.000") & " ksi"
                        ElseIf viewSyyEnvelope = 1 Then
                            Label7.Text = "Max: " & Format(syyEnvelopeMax(analysis - 1), "###0.000") & " ksi"
                            Label8.Text = "Min: " & Format(syyEnvelopeMin(analysis - 1), "###0.000") & " ksi"
                        End If
                    Catch ex As Exception

                    End Try
                Case 2
                    viewSyyBotFace = 0
                    viewSyyTopFace = 1
                    viewSyyEnvelope = 0
                    Label6.Text = "Top integration layer"
                    Try
                        If viewSyyBotFace = 1 Then
                            Label7.Text = "Max: " & Format(syyBottomMax(analysis - 1), "###0.000") & " ksi"
                            Label8.Text = "Min: " & Format(syyBottomMin(analysis - 1), "###0.000") & " ksi"
                        ElseIf viewSyyTopFace = 1 Then
                            Label7.Text = "Max: " & Format(syyTopMax(analysis - 1), "###0.000") & " ksi"
                            Label8.Text = "Min: " & Format(syyTopMin(analysis - 1), "###0.000") & " ksi"
                        ElseIf viewSyyEnvelope = 1 Then
                            Label7.Text = "Max: " & Format(syyEnvelopeMax(analysis - 1), "###0.000") & " ksi"
                            Label8.Text = "Min: " & Format(syyEnvelopeMin(analysis - 1), "###0.000") & " ksi"
                        End If
                    Catch ex As Exception

                    End Try
                ' Value 3 selects the Syy envelope. For example, with analysis = 2 the labels read
                ' syyEnvelopeMax(1) and syyEnvelopeMin(1).
                Case 3
                    viewSyyBotFace = 0
                    viewSyyTopFace = 0
                    viewSyyEnvelope = 1
                    Label6.Text = "Envelope"
                    Try
                        If viewSyyBotFace = 1 Then
                            Label7.Text = "Max: " & Format(syyBottomMax(analysis - 1), "###0.000") & " ksi"
                            Label8.Text = "Min: " & Format(syyBottomMin(analysis - 1), "###0.000") & " ksi"
                        ElseIf viewSyyTopFace = 1 Then
                            Label7.Text = "Max: " & Format(syyTopMax(analysis - 1), "###0.000") & " ksi"
                            Label8.Text = "Min: " & Format(syyTopMin(analysis - 1), "###0.000") & " ksi"
                        ElseIf viewSyyEnvelope = 1 Then
                            Label7.Text = "Max: " & Format(syyEnvelopeMax(analysis - 1), "###0.000") & " ksi"
                            Label8.Text = "Min: " & Format(syyEnvelopeMin(analysis - 1), "###0.000") & " ksi"
                        End If
                    Catch ex As Exception

                    End Try
            End Select
        ElseIf viewSxy = 1 Then
            ' The same selection for the Sxy view, using the sxy* arrays and flags.
            Select Case NumericUpDown4.Value
                Case Is = 1
                    viewSxyBotFace = 1
                    viewSxyTopFace = 0
                    viewSxyEnvelope = 0
                    Label6.Text = "Bottom integration layer"
                    Try
                        If viewSxyBotFace = 1 Then
                            Label7.Text = "Max: " & Format(sxyBottomMax(analysis - 1), "###0.000") & " ksi"
                            Label8.Text = "Min: " & Format(sxyBottomMin(analysis - 1), "###0.000") & " ksi"
                        ElseIf viewSxyTopFace = 1 Then
                            Label7.Text = "Max: " & Format(sxyTopMax(analysis - 1), "###0.000") & " ksi"
                            Label8.Text = "Min: " & Format(sxyTopMin(analysis - 1), "###0.000") & " ksi"
                        ElseIf viewSxyEnvelope = 1 Then
                            Label7.Text = "Max: " & Format(sxyEnvelopeMax(analysis - 1), "###0.000") & " ksi"
                            Label8.Text = "Min: " & Format(sxyEnvelopeMin(analysis - 1), "###0.000") & " ksi"
                        End If
                    Catch ex As Exception

                    End Try
                Case 2
                    viewSxyBotFace = 0
                    viewSxyTopFace = 1
                    viewSxyEnvelope = 0
                    Label6.Text = "Top integration layer"
                    Try
                        If viewSxyBotFace = 1 Then
                            Label7.Text = "Max: " & Format(sxyBottomMax(analysis - 1), "###0.000") & " ksi"
                            Label8.Text = "Min: " & Format(sxyBottomMin(analysis - 1), "###0.000") & " ksi"
                        ElseIf viewSxyTopFace = 1 Then
                            Label7.Text = "Max: " & Format(sxyTopMax(analysis - 1), "###0.000") & " ksi"
                            Label8.Text = "Min: " & Format(sxyTopMin(analysis - 1), "###0.000") & " ksi"
                        ElseIf viewSxyEnvelope = 1 Then
                            Label7.Text = "Max: " & Format(sxyEnvelopeMax(analysis - 1), "###0.000") & " ksi"
                            Label8.Text = "Min: " & Format(sxyEnvelopeMin(analysis - 1), "###0.000") & " ksi"
                        End If
                    Catch ex As Exception

                    End Try
                ' Sxy envelope: only viewSxyEnvelope is 1 after these three assignments, so the
                ' third branch below is the one that runs.
                Case 3
                    viewSxyBotFace = 0
                    viewSxyTopFace = 0
                    viewSxyEnvelope = 1
                    Label6.Text = "Envelope"
                    Try
                        If viewSxyBotFace = 1 Then
                            Label7.Text = "Max: " & Format(sxyBottomMax(analysis - 1), "###0.000") & " ksi"
                            Label8.Text = "Min: " & Format(sxyBottomMin(analysis - 1), "###0.000") & " ksi"
                        ElseIf viewSxyTopFace = 1 Then
                            Label7.Text = "Max: " & Format(sxyTopMax(analysis - 1), "###0.000") & " ksi"
                            Label8.Text = "Min: " & Format(sxyTopMin(analysis - 1), "###0.000") & " ksi"
                        ElseIf viewSxyEnvelope = 1 Then
                            Label7.Text = "Max: " & Format(sxyEnvelopeMax(analysis - 1), "###0.000") & " ksi"
                            Label8.Text = "Min: " & Format(sxyEnvelopeMin(analysis - 1), "###0.000") & " ksi"
                        End If
                    Catch ex As Exception

                    End Try

            End Select
        ElseIf viewSyz = 1 Then
            ' The same selection for the Syz view, using the syz* arrays and flags. This is the
            ' last view checked, so it is reached only when the other three view flags are not 1.
            Select Case NumericUpDown4.Value
                Case Is = 1
                    viewSyzBotFace = 1
                    viewSyzTopFace = 0
                    viewSyzEnvelope = 0
                    Label6.Text = "Bottom integration layer"
                    Try
                        If viewSyzBotFace = 1 Then
                            Label7.Text = "Max: " & Format(syzBottomMax(analysis - 1), "###0.000") & " ksi"
                            Label8.Text = "Min: " & Format(syzBottomMin(analysis - 1), "###0.000") & " ksi"
                        ElseIf viewSyzTopFace = 1 Then
                            Label7.Text = "Max: " & Format(syzTopMax(analysis - 1), "###0.000") & " ksi"
                            Label8.Text = "Min: " & Format(syzTopMin(analysis - 1), "###0.000") & " ksi"
                        ElseIf viewSyzEnvelope = 1 Then
                            Label7.Text = "Max: " & Format(syzEnvelopeMax(analysis - 1), "###0.000") & " ksi"
                            Label8.Text = "Min: " & Format(syzEnvelopeMin(analysis - 1), "###0.000") & " ksi"
                        End If
                    Catch ex As Exception

                    End Try
                Case 2
                    viewSyzBotFace = 0
                    viewSyzTopFace = 1
                    viewSyzEnvelope = 0
                    Label6.Text = "Top integration layer"
                    Try
                        If viewSyzBotFace = 1 Then
                            Label7.Text = "Max: " & Format(syzBottomMax(analysis - 1), "###0.000") & " ksi"
                            Label8.Text = "Min: " & Format(syzBottomMin(analysis - 1), "###0.000") & " ksi"
                        ElseIf viewSyzTopFace = 1 Then
                            Label7.Text = "Max: " & Format(syzTopMax(analysis - 1), "###0.000") & " ksi"
                            Label8.Text = "Min: " & Format(syzTopMin(analysis - 1), "###0.000") & " ksi"
                        ElseIf viewSyzEnvelope = 1 Then
                            Label7.Text = "Max: " & Format(syzEnvelopeMax(analysis - 1), "###0.000") & " ksi"
                            Label8.Text = "Min: " & Format(syzEnvelopeMin(analysis - 1), "###0.000") & " ksi"
                        End If
                    Catch ex As Exception

                    End Try
                ' Syz envelope case; a failed lookup here also leaves the Max and Min labels as
                ' they were.
                Case 3
                    viewSyzBotFace = 0
                    viewSyzTopFace = 0
                    viewSyzEnvelope = 1
                    Label6.Text = "Envelope"
                    Try
                        If viewSyzBotFace = 1 Then
                            Label7.Text = "Max: " & Format(syzBottomMax(analysis - 1), "###0.000") & " ksi"
                            Label8.Text = "Min: " & Format(syzBottomMin(analysis - 1), "###0.000") & " ksi"
                        ElseIf viewSyzTopFace = 1 Then
                            Label7.Text = "Max: " & Format(syzTopMax(analysis - 1), "###0.000") & " ksi"
                            Label8.Text = "Min: " & Format(syzTopMin(analysis - 1), "###0.000") & " ksi"
                        ElseIf viewSyzEnvelope = 1 Then
                            Label7.Text = "Max: " & Format(syzEnvelopeMax(analysis - 1), "###0.000") & " ksi"
                            Label8.Text = "Min: " & Format(syzEnvelopeMin(analysis - 1), "###0.000") & " ksi"
                        End If
                    Catch ex As Exception

                    End Try
            End Select
        End If

        'current magnification factor text
        Label16.Text = "Magnification factor: " & Format(scaleDeflectedShape, "####0.0")

        ' The magnification label above is refreshed on every spinner change with one decimal, for
        ' example 150 becomes "150.0". Invalidate only schedules a repaint, so the new layer
        ' choice is drawn on the next paint.
        GlControl1.Invalidate()
    End Sub
    ''' <summary>
    ''' Toggles point-load display. Any value other than 0 becomes 0, so the field stays within 0
    ''' and 1 after the first click.
    ''' </summary>
    Private Sub Button33_Click(sender As Object, e As EventArgs) Handles Button33.Click
        'plot point loads on / off
        If displayPointLoads = 0 Then
            displayPointLoads = 1
        Else
            displayPointLoads = 0
        End If

        GlControl1.Invalidate()
    End Sub
    ''' <summary>
    ''' Enlarges the point-load arrows only while they are displayed; when they are hidden the click
    ''' does nothing, not even a repaint.
    ''' </summary>
    Private Sub Button34_Click(sender As Object, e As EventArgs) Handles Button34.Click
        'increase point load arrow size
        If displayPointLoads = 1 Then
            ' All three lengths scale by the same 3/2 factor, so their proportions are kept.
            ' Button32 uses 2/3, so one click of each brings a length back: 2 becomes 3, then 2
            ' again.
            hpl = hpl * 3 / 2
            spl = spl * 3 / 2
            lpl = lpl * 3 / 2

            ' The view flags are checked in this order, and only the first one set to 1 picks the
            ' rewrite. If none is set, the arrows are resized but only the repaint below runs.
            If viewGeom = 1 Then
                IO.VB.WriteScaledGeometry()
            ElseIf viewLinearElasticSln = 1 Then
                IO.VB.WriteScaledLinearElasticSln()
            ElseIf viewMode = 1 Then
                IO.VB.WriteScaledModeShape()
            ElseIf viewModeDyn = 1 Then
                IO.VB.WriteScaledModeShapeDyn()
            ElseIf viewVonMises = 1 Then
                ' Each stress view rewrites the scaled linear-elastic solution first and then its
                ' own stress output. This order is the same in both arrow-size handlers.
                IO.VB.WriteScaledLinearElasticSln()
                IO.VB.WriteVonMisesStress()
            ElseIf viewSyy = 1 Then
                IO.VB.WriteScaledLinearElasticSln()
                IO.VB.WriteSyyStress()
            ElseIf viewSxy = 1 Then
                IO.VB.WriteScaledLinearElasticSln()
                IO.VB.WriteSxyStress()
            ElseIf viewSyz = 1 Then
                IO.VB.WriteScaledLinearElasticSln()
                IO.VB.WriteSyzStress()
            Else
            End If
            ' Repaint after the scaled output has been rewritten, so the new arrow sizes are
            ' drawn.
            GlControl1.Invalidate()
        End If
    End Sub
    ''' <summary>
    ''' The inverse of Button34: it shrinks the same three lengths by 2/3 and runs the same
    ''' view-dependent rewrite, again only while point loads are shown.
    ''' </summary>
    Private Sub Button32_Click(sender As Object, e As EventArgs) Handles Button32.Click
        'decrease point load arrow size
        If displayPointLoads = 1 Then
            hpl = hpl * 2 / 3
            spl = spl * 2 / 3
            lpl = lpl * 2 / 3

            ' Same priority order as in Button34, so both buttons regenerate the same output for a
            ' given view.
            If viewGeom = 1 Then
                IO.VB.WriteScaledGeometry()
            ElseIf viewLinearElasticSln = 1 Then
                IO.VB.WriteScaledLinearElasticSln()
            ElseIf viewMode = 1 Then
                IO.VB.WriteScaledModeShape()
            ElseIf viewModeDyn = 1 Then
                IO.VB.WriteScaledModeShapeDyn()
            ElseIf viewVonMises = 1 Then
                IO.VB.WriteScaledLinearElasticSln()
                IO.VB.WriteVonMisesStress()
            ElseIf viewSyy = 1 Then
                IO.VB.WriteScaledLinearElasticSln()
                IO.VB.WriteSyyStress()
            ElseIf viewSxy = 1 Then
                IO.VB.WriteScaledLinearElasticSln()
                IO.VB.WriteSxyStress()
            ElseIf viewSyz = 1 Then
                IO.VB.WriteScaledLinearElasticSln()
                IO.VB.WriteSyzStress()
            Else
            End If
            GlControl1.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Steps the XF font size up by 1 and stops once it reaches 24. The repaint runs even when the
    ''' size is already at its limit.
    ''' </summary>
    Private Sub Button35_Click(sender As Object, e As EventArgs) Handles Button35.Click
        'increase XF font
        If XFFontSize <> 24 Then
            XFFontSize = XFFontSize + 1
        End If
        GlControl1.Invalidate()
    End Sub
    ''' <summary>
    ''' Steps the XF font size down by 1 and stops at 1, which together with Button35 keeps the size
    ''' between 1 and 24 when it starts in that range.
    ''' </summary>
    Private Sub Button36_Click(sender As Object, e As EventArgs) Handles Button36.Click
        'decrease XF font
        If XFFontSize <> 1 Then
            XFFontSize = XFFontSize - 1
        End If
        GlControl1.Invalidate()
    End Sub

    ''' <summary>
    ''' Toggles the reaction display between 0 and 1 and repaints.
    ''' </summary>
    Private Sub Button39_Click(sender As Object, e As EventArgs) Handles Button39.Click
        'view reactions
        If viewReactions = 0 Then
            viewReactions = 1
        Else
            viewReactions = 0
        End If
        GlControl1.Invalidate()
    End Sub
    ''' <summary>
    ''' Font size and label spacing change together: the size goes up by 1 and the spacing by a
    ''' factor of 3/2. For example, a spacing of 4 becomes 6. Unlike the XF font buttons, there is
    ''' no limit on these steps.
    ''' </summary>
    Private Sub Button38_Click(sender As Object, e As EventArgs) Handles Button38.Click
        'increase R font
        RFontSize = RFontSize + 1
        RFontSpace = RFontSpace * 3 / 2

        GlControl1.Invalidate()
    End Sub
    ''' <summary>
    ''' Reverses Button38: the size goes down by 1 and the spacing is scaled by 2/3, so one click of
    ''' each restores both values, for example 6 back to 4.
    ''' </summary>
    Private Sub Button37_Click(sender As Object, e As EventArgs) Handles Button37.Click
        'decrease R font size
        RFontSize = RFontSize - 1
        RFontSpace = RFontSpace * 2 / 3
        GlControl1.Invalidate()
    End Sub

    ''' <summary>
    ''' Shows the chart forms through their default instances, so repeated clicks use the same form
    ''' object rather than a new window each time.
    ''' </summary>
    Private Sub Button40_Click(sender As Object, e As EventArgs) Handles Button40.Click
        ChartsDisplacements.Show()
    End Sub
    Private Sub Button41_Click(sender As Object, e As EventArgs) Handles Button41.Click
        ChartsStresses.Show()
    End Sub
    Private Sub Button42_Click(sender As Object, e As EventArgs) Handles Button42.Click
        MomentShearDiagrams.Show()
    End Sub

    ''' <summary>
    ''' Turning pan on clears progressive zoom and zoom-to-box and resets their images, so at most
    ''' one of the three modes is active. The red image marks the active mode. Turning pan off
    ''' affects only pan.
    ''' </summary>
    Private Sub Button43_Click(sender As Object, e As EventArgs) Handles Button43.Click
        'activate the pan function
        If ActivePan = 0 Then
            ActivePan = 1
            Button43.Image = My.Resources.PanRed
            ActiveZoom = 0
            Button44.Image = My.Resources.ProgressiveZoom
            ZoomToBox = 0
            Button22.Image = My.Resources.ZoomToBox
        Else
            ActivePan = 0
            Button43.Image = My.Resources.Pan
        End If
    End Sub
    ''' <summary>
    ''' Same mutual exclusion as pan: switching progressive zoom on turns pan and zoom-to-box off
    ''' and restores their normal images.
    ''' </summary>
    Private Sub Button44_Click(sender As Object, e As EventArgs) Handles Button44.Click
        'activate the progressive zoom function
        If ActiveZoom = 0 Then
            ActiveZoom = 1
            Button44.Image = My.Resources.ProgressiveZoomRed
            ActivePan = 0
            Button43.Image = My.Resources.Pan
            ZoomToBox = 0
            Button22.Image = My.Resources.ZoomToBox
        Else
            ActiveZoom = 0
            Button44.Image = My.Resources.ProgressiveZoom
        End If
    End Sub
    ''' <summary>
    ''' Zoom-to-box also clears pan and progressive zoom when switched on. CountClick is reset both
    ''' when switching on and off, so each box selection starts from a fresh click count.
    ''' </summary>
    Private Sub Button22_Click(sender As Object, e As EventArgs) Handles Button22.Click
        'activate the Zoom to Box function 
        If ZoomToBox = 0 Then
            ZoomToBox = 1
            CountClick = 0
            Button22.Image = My.Resources.ZoomToBoxRed
            ActivePan = 0
            Button43.Image = My.Resources.Pan
            ActiveZoom = 0
            Button44.Image = My.Resources.ProgressiveZoom

        Else
            ZoomToBox = 0
            CountClick = 0
            Button22.Image = My.Resources.ZoomToBox
        End If
    End Sub

    ''' <summary>
    ''' Toggles rotation without changing any button image and without clearing pan or zoom, so
    ''' rotation can be on together with another mode. No repaint is requested.
    ''' </summary>
    Private Sub Button45_Click(sender As Object, e As EventArgs) Handles Button45.Click
        If ActiveRotation = 0 Then
            ActiveRotation = 1
        Else
            ActiveRotation = 0
        End If
    End Sub

End Class
