' Switches the viewer between result views and analysis steps. Each radio-button handler clears
' every other view flag, shows only the spinners its view uses, and fills the legend labels from
' per-step arrays. Most handlers also regenerate the scaled data that the drawing code reads, and
' each ends by invalidating the GL control so it repaints. The step spinner reruns this work for
' whichever view flag is set, so the display follows the new step. Per-step arrays are indexed
' with analysis - 1, and label lookups sit in Try blocks whose Catch leaves the labels as they
' were.
Imports OpenTK
Imports OpenTK.Graphics.OpenGL

Imports System.Math
Imports System.Drawing.Imaging
Imports DORVETO.IO

Partial Public Class Viewer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets the Handles clause of NumericUpDown2_ValueChanged bind to this spinner. Its
    ''' value becomes the 1-based analysis step that the handlers below use to index their per-step
    ''' arrays.
    ''' </summary>
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown

    ''' <summary>
    ''' Displacement view of the linear elastic solution, drawn with the rainbow color scale. It
    ''' resets the component spinner to 4, which is the norm.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged
        ' Only one primary view flag is left at 1. NumericUpDown2_ValueChanged tests these flags
        ' in order, so a second flag left at 1 would send step changes to the wrong view.
        viewLinearElasticSln = 1
        viewGeom = 0
        viewMode = 0
        viewModeDyn = 0
        viewVonMises = 0
        viewReactions = 0
        viewXFForces = 0
        viewRainbow = 1
        viewNLSln = 0
        viewSyy = 0
        viewSxy = 0
        viewSyz = 0

        ' The scaled buffer is written after the flags are set and before the labels, which show
        ' the maximum it reads.
        WriteScaledLinearElasticSln()

        Label5.Text = "Linear elastic analysis - Displacements"
        Label6.Text = "||U||"

        ' uvmax holds one value per step, so with analysis = 1 this reads uvmax(0). The minimum of
        ' a norm is shown as 0 rather than read from the data.
        Try
            Label7.Text = "Max: " & Format(uvmax(analysis - 1), "###0.000") & " in"
            Label8.Text = "Min: " & Convert.ToString(0.0F) & " in"

        Catch ex As Exception
        End Try

        Label16.Text = "Magnification factor: " & Format(scaleDeflectedShape, "####0.0")

        NumericUpDown1.Show()
        ' Setting 4 raises NumericUpDown1_ValueChanged only when the value actually changes. That
        ' is why the labels above are also written here, for the case where the spinner already
        ' shows 4.
        NumericUpDown1.Value = 4

        ' The mode, layer, increment and dynamic-mode spinners belong to other views, so only the
        ' component spinner stays visible.
        NumericUpDown3.Hide()
        NumericUpDown4.Hide()
        NumericUpDown5.Hide()
        NumericUpDown6.Hide()

        Label1224.Hide()
        Label1002.Hide()
        TextBox1.Hide()

        ' Invalidate queues a repaint, and the GL paint code reads the flags and scaled data set
        ' above.
        GlControl1.Invalidate()

    End Sub

    ''' <summary>
    ''' Buckling mode view: it has no rainbow legend and no component spinner, and the mode number
    ''' comes from NumericUpDown3 instead.
    ''' </summary>
    Private Sub RadioButton3_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton3.CheckedChanged
        Try
        viewMode = 1
        viewModeDyn = 0
        viewGeom = 0
        viewLinearElasticSln = 0
            viewVonMises = 0
            viewRainbow = 0
        viewXFForces = 0
        viewReactions = 0
        viewNLSln = 0
        viewSyy = 0
        viewSxy = 0
        viewSyz = 0


        Label5.Text = "Buckling mode shape"
        Label7.Text = ""
        Label8.Text = ""
        Label16.Text = ""

        NumericUpDown1.Hide()
        NumericUpDown3.Show()

        NumericUpDown4.Hide()
        NumericUpDown5.Hide()
        NumericUpDown6.Hide()

        Label1224.Hide()
        Label1002.Hide()
        TextBox1.Hide()

        ' A step with no buckling eigenvalues gets no mode-shape write and an empty λ label.
        ' Otherwise mode keeps its last value, so with analysis = 2 and mode = 3 the label reads
        ' lambda(1, 2). Minimum is raised to 1 because mode - 1 indexes the array.
        If nEigenvalues(analysis - 1) > 0 Then
            NumericUpDown3.Minimum = 1
            WriteScaledModeShape()
            Label6.Text = "λ = " & Format(lambda(analysis - 1, mode - 1), "##0.000")
        Else
            Label6.Text = ""
        End If

            GlControl1.Invalidate()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Dynamic mode view, built like the buckling view but using nEigenvaluesDyn, lambdaDyn,
    ''' modeDyn and NumericUpDown6. Its label shows a frequency f rather than λ.
    ''' </summary>
    Private Sub RadioButton10_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton10.CheckedChanged
        Try
            viewMode = 0
            viewModeDyn = 1
            viewGeom = 0
            viewLinearElasticSln = 0
            viewVonMises = 0
            viewRainbow = 0
            viewXFForces = 0
            viewReactions = 0
            viewNLSln = 0
            viewSyy = 0
            viewSxy = 0
            viewSyz = 0

            Label5.Text = "Dynamic mode shape"
            Label7.Text = ""
            Label8.Text = ""
            Label16.Text = ""

            NumericUpDown1.Hide()
            NumericUpDown3.Hide()
            NumericUpDown4.Hide()
            NumericUpDown5.Hide()
            NumericUpDown6.Show()

            Label1224.Hide()
            Label1002.Hide()
            TextBox1.Hide()

            ' As with buckling modes, the scaled shape is written only when this step has dynamic
            ' eigenvalues, and modeDyn - 1 indexes lambdaDyn.
            If nEigenvaluesDyn(analysis - 1) > 0 Then
                NumericUpDown6.Minimum = 1
                WriteScaledModeShapeDyn()
                Label6.Text = "f = " & Format(lambdaDyn(analysis - 1, modeDyn - 1), "##0.000")
            Else
                Label6.Text = ""
            End If

            GlControl1.Invalidate()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Von Mises stress view. The layer flags come from NumericUpDown4 before anything is written,
    ''' because both WriteVonMisesStress and the Max and Min labels depend on the chosen layer.
    ''' </summary>
    Private Sub RadioButton4_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton4.CheckedChanged
        viewMode = 0
        viewModeDyn = 0
        viewGeom = 0
        viewLinearElasticSln = 0
        viewVonMises = 1
        viewReactions = 0
        viewXFForces = 0
        viewRainbow = 1
        viewNLSln = 0
        viewSyy = 0
        viewSxy = 0
        viewSyz = 0
        ' Value 1 picks the bottom integration layer, 2 the top layer and 3 the envelope. Any
        ' other value leaves all three layer flags as they were.
        If NumericUpDown4.Value = 1 Then
            viewVMBotFace = 1
            viewVMTopFace = 0
            viewVMEnvelope = 0
        ElseIf NumericUpDown4.Value = 2 Then
            viewVMTopFace = 1
            viewVMBotFace = 0
            viewVMEnvelope = 0
        ElseIf NumericUpDown4.Value = 3 Then
            viewVMEnvelope = 1
            viewVMBotFace = 0
            viewVMTopFace = 0
        End If

        Label5.Text = "Von Mises stress"
        If viewVMBotFace = 1 Then
            Label6.Text = "Bottom integration layer"
        ElseIf viewVMTopFace = 1 Then
            Label6.Text = "Top integration layer"
        ElseIf viewVMEnvelope = 1 Then
            Label6.Text = "Envelope"
        End If
        Label16.Text = ""
        Label1224.Hide()
        Label1002.Hide()

        ' TextBox1 gets MaxVtoDisplay only when it is positive and is cleared otherwise. The
        ' number is converted to text implicitly, and the box stays hidden in this view.
        If MaxVtoDisplay > 0.0 Then
            TextBox1.Text = MaxVtoDisplay
        Else
            TextBox1.Text = ""
        End If
        TextBox1.Hide()

        ' Stresses are drawn on the deflected shape, whose scaled file the stress writers read.
        WriteScaledLinearElasticSln()
        WriteVonMisesStress()

        ' Each layer has its own per-step Max and Min arrays; for example, the top layer of step 3
        ' reads vmTopMax(2) and vmTopMin(2).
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

        Label16.Text = "Magnification factor: " & Format(scaleDeflectedShape, "####0.0")

        NumericUpDown1.Hide()
        NumericUpDown3.Hide()
        ' NumericUpDown4 is the only spinner shown, so the layer can still be changed while this
        ' view is active.
        NumericUpDown4.Show()
        NumericUpDown5.Hide()
        NumericUpDown6.Hide()

        GlControl1.Invalidate()
    End Sub

    ''' <summary>
    ''' Sigma,yy view. It follows the same sequence as the von Mises view, with its own layer flags,
    ''' writer and Max and Min arrays.
    ''' </summary>
    Private Sub RadioButton7_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton7.CheckedChanged
        viewMode = 0
        viewModeDyn = 0
        viewGeom = 0
        viewLinearElasticSln = 0
        viewVonMises = 0
        viewReactions = 0
        viewXFForces = 0
        viewRainbow = 1
        viewNLSln = 0
        viewSyy = 1
        viewSxy = 0
        viewSyz = 0
        ' Uses the same mapping as the von Mises view: 1 is bottom, 2 is top and 3 is envelope,
        ' and other values keep the previous layer flags.
        If NumericUpDown4.Value = 1 Then
            viewSyyBotFace = 1
            viewSyyTopFace = 0
            viewSyyEnvelope = 0
        ElseIf NumericUpDown4.Value = 2 Then
            viewSyyTopFace = 1
            viewSyyBotFace = 0
            viewSyyEnvelope = 0
        ElseIf NumericUpDown4.Value = 3 Then
            viewSyyEnvelope = 1
            viewSyyBotFace = 0
            viewSyyTopFace = 0
        End If

        Label5.Text = "Sigma,yy"
        If viewSyyBotFace = 1 Then
            Label6.Text = "Bottom integration layer"
        ElseIf viewSyyTopFace = 1 Then
            Label6.Text = "Top integration layer"
        ElseIf viewSyyEnvelope = 1 Then
            Label6.Text = "Envelope"
        End If
        Label16.Text = ""
        Label1224.Hide()
        Label1002.Hide()

        If MaxVtoDisplay > 0.0 Then
            TextBox1.Text = MaxVtoDisplay
        Else
            TextBox1.Text = ""
        End If
        TextBox1.Hide()

        ' The deflected shape is rewritten first, as in the von Mises view, then WriteSyyStress
        ' writes the layer chosen above.
        WriteScaledLinearElasticSln()
        WriteSyyStress()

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

        Label16.Text = "Magnification factor: " & Format(scaleDeflectedShape, "####0.0")

        NumericUpDown1.Hide()
        NumericUpDown3.Hide()
        NumericUpDown4.Show()
        NumericUpDown5.Hide()
        NumericUpDown6.Hide()

        GlControl1.Invalidate()
    End Sub

    ''' <summary>
    ''' Sigma,xy view, built like the Sigma,yy view with its own layer flags, WriteSxyStress and the
    ''' sxy Max and Min arrays.
    ''' </summary>
    Private Sub RadioButton8_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton8.CheckedChanged
        viewMode = 0
        viewModeDyn = 0
        viewGeom = 0
        viewLinearElasticSln = 0
        viewVonMises = 0
        viewReactions = 0
        viewXFForces = 0
        viewRainbow = 1
        viewNLSln = 0
        viewSyy = 0
        viewSxy = 1
        viewSyz = 0
        If NumericUpDown4.Value = 1 Then
            viewSxyBotFace = 1
            viewSxyTopFace = 0
            viewSxyEnvelope = 0
        ElseIf NumericUpDown4.Value = 2 Then
            viewSxyTopFace = 1
            viewSxyBotFace = 0
            viewSxyEnvelope = 0
        ElseIf NumericUpDown4.Value = 3 Then
            viewSxyEnvelope = 1
            viewSxyBotFace = 0
            viewSxyTopFace = 0
        End If

        Label5.Text = "Sigma,xy"
        If viewSxyBotFace = 1 Then
            Label6.Text = "Bottom integration layer"
        ElseIf viewSxyTopFace = 1 Then
            Label6.Text = "Top integration layer"
        ElseIf viewSxyEnvelope = 1 Then
            Label6.Text = "Envelope"
        End If
        Label16.Text = ""
        Label1224.Hide()
        Label1002.Hide()

        If MaxVtoDisplay > 0.0 Then
            TextBox1.Text = MaxVtoDisplay
        Else
            TextBox1.Text = ""
        End If
        TextBox1.Hide()

        ' The shape is written before the stress, in the same order as the other stress views.
        WriteScaledLinearElasticSln()
        WriteSxyStress()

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

        Label16.Text = "Magnification factor: " & Format(scaleDeflectedShape, "####0.0")

        NumericUpDown1.Hide()
        NumericUpDown3.Hide()
        NumericUpDown4.Show()
        NumericUpDown5.Hide()
        NumericUpDown6.Hide()

        GlControl1.Invalidate()
    End Sub

    ''' <summary>
    ''' Sigma,yz view, built like the Sigma,yy view with its own layer flags, WriteSyzStress and the
    ''' syz Max and Min arrays.
    ''' </summary>
    Private Sub RadioButton9_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton9.CheckedChanged
        viewMode = 0
        viewModeDyn = 0
        viewGeom = 0
        viewLinearElasticSln = 0
        viewVonMises = 0
        viewReactions = 0
        viewXFForces = 0
        viewRainbow = 1
        viewNLSln = 0
        viewSyy = 0
        viewSxy = 0
        viewSyz = 1
        If NumericUpDown4.Value = 1 Then
            viewSyzBotFace = 1
            viewSyzTopFace = 0
            viewSyzEnvelope = 0
        ElseIf NumericUpDown4.Value = 2 Then
            viewSyzTopFace = 1
            viewSyzBotFace = 0
            viewSyzEnvelope = 0
        ElseIf NumericUpDown4.Value = 3 Then
            viewSyzEnvelope = 1
            viewSyzBotFace = 0
            viewSyzTopFace = 0
        End If

        Label5.Text = "Sigma,yz"
        If viewSyzBotFace = 1 Then
            Label6.Text = "Bottom integration layer"
        ElseIf viewSyzTopFace = 1 Then
            Label6.Text = "Top integration layer"
        ElseIf viewSyzEnvelope = 1 Then
            Label6.Text = "Envelope"
        End If
        Label16.Text = ""
        Label1224.Hide()
        Label1002.Hide()

        If MaxVtoDisplay > 0.0 Then
            TextBox1.Text = MaxVtoDisplay
        Else
            TextBox1.Text = ""
        End If
        TextBox1.Hide()

        ' The shape is written before the stress, in the same order as the other stress views.
        WriteScaledLinearElasticSln()
        WriteSyzStress()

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

        Label16.Text = "Magnification factor: " & Format(scaleDeflectedShape, "####0.0")

        NumericUpDown1.Hide()
        NumericUpDown3.Hide()
        NumericUpDown4.Show()
        NumericUpDown5.Hide()
        NumericUpDown6.Hide()

        GlControl1.Invalidate()
    End Sub

    ''' <summary>
    ''' Nonlinear solution view. It shows the increment spinner NumericUpDown5 alongside the
    ''' component spinner.
    ''' </summary>
    Private Sub RadioButton6_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton6.CheckedChanged
        viewMode = 0
        viewModeDyn = 0
        viewGeom = 0
        viewLinearElasticSln = 0
        viewVonMises = 0
        viewReactions = 0
        viewXFForces = 0
        viewNLSln = 1
        viewRainbow = 1
        viewSyy = 0
        viewSxy = 0
        viewSyz = 0

        Label5.Text = "Linear elastic analysis - Displacements"
        Label6.Text = "||U||"

        Label16.Text = "Magnification factor: " & Format(scaleDeflectedShape, "####0.0")

        TextBox1.Hide()
        ' As in the linear elastic view, setting 4 selects the norm through
        ' NumericUpDown1_ValueChanged when the value changes.
        NumericUpDown1.Show()
        NumericUpDown1.Value = 4

        NumericUpDown3.Hide()
        NumericUpDown4.Hide()
        NumericUpDown5.Show()
        NumericUpDown6.Hide()

        ' Reports the current increment over the total, so loadIncr = 3 and NloadIncrements = 10
        ' display as "3/10".
        Label1224.Text = "Load increment #: " & Convert.ToString(loadIncr) & "/" & Convert.ToString(NloadIncrements)
        Label1224.Show()

        ' Steps run without large displacement have no increment files to scale.
        If nLoadIncr(analysis - 1) > 0 Then WriteScaledNLSln()

        ' The legend reads the same uvmax array for this step as the linear elastic view does.
        Try
            Label7.Text = "Max: " & Format(uvmax(analysis - 1), "###0.000") & " in"
            Label8.Text = "Min: " & Convert.ToString(0.0F) & " in"

        Catch ex As Exception
        End Try

        GlControl1.Invalidate()

    End Sub

    ''' <summary>
    ''' Cross-frame force view: it has no rainbow legend and no spinners, and it writes no data. The
    ''' forces for a new step are read by ReadXFForces in the step handler.
    ''' </summary>
    Private Sub RadioButton5_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton5.CheckedChanged
        Try
        viewMode = 0
        viewModeDyn = 0
        viewGeom = 0
        viewLinearElasticSln = 0
        viewVonMises = 0
            viewRainbow = 0
            viewXFForces = 1
            viewReactions = 0
            viewNLSln = 0
            viewSyy = 0
            viewSxy = 0
            viewSyz = 0

            Label5.Text = "Cross-frame forces"
            Label7.Text = ""
            Label8.Text = ""
            Label16.Text = ""

            NumericUpDown1.Hide()
            NumericUpDown3.Hide()
            NumericUpDown4.Hide()
            NumericUpDown5.Hide()
            NumericUpDown6.Hide()

            Label1224.Hide()
            Label1002.Hide()
            TextBox1.Hide()


            GlControl1.Invalidate()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Selects the displacement component. Values 1, 2 and 3 pick Ux, Uy and Uz, each with its own
    ''' per-step Max and Min arrays, and 4 picks the norm, whose minimum is shown as 0. Each branch
    ''' sets the four flags so that exactly one of them is 1.
    ''' </summary>
    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged
        If NumericUpDown1.Value = 1 Then
            viewX = 1
            viewY = 0
            viewZ = 0
            viewNorm = 0
            Label6.Text = "Ux"
            Try
                Label7.Text = "Max: " & Format(uv1max(analysis - 1), "###0.000") & " in"
                Label8.Text = "Min: " & Format(uv1min(analysis - 1), "###0.000") & " in"
            Catch ex As Exception
            End Try
        ElseIf NumericUpDown1.Value = 2 Then
            viewX = 0
            viewY = 1
            viewZ = 0
            viewNorm = 0
            Label6.Text = "Uy"
            Try
                Label7.Text = "Max: " & Format(uv2max(analysis - 1), "###0.000") & " in"
                Label8.Text = "Min: " & Format(uv2min(analysis - 1), "###0.000") & " in"
            Catch ex As Exception
            End Try
        ElseIf NumericUpDown1.Value = 3 Then
            viewX = 0
            viewY = 0
            viewZ = 1
            viewNorm = 0
            Label6.Text = "Uz"
            Try
                Label7.Text = "Max: " & Format(uv3max(analysis - 1), "###0.000") & " in"
                Label8.Text = "Min: " & Format(uv3min(analysis - 1), "###0.000") & " in"
            Catch ex As Exception
            End Try
        ElseIf NumericUpDown1.Value = 4 Then
            viewX = 0
            viewY = 0
            viewZ = 0
            viewNorm = 1
            Label6.Text = "||U||"
            Try
                Label7.Text = "Max: " & Format(uvmax(analysis - 1), "###0.000") & " in"
                Label8.Text = "Min: " & Convert.ToString(0.0F) & " in"

            Catch ex As Exception
            End Try
        End If

        ' The magnification label is refreshed for every component, since all of them read the one
        ' scaleDeflectedShape value.
        Label16.Text = "Magnification factor: " & Format(scaleDeflectedShape, "####0.0")

        GlControl1.Invalidate()
    End Sub

    ''' <summary>
    ''' Step change: it reads the step's reactions, then redoes the work of whichever view is active
    ''' so that view shows the new step.
    ''' </summary>
    Private Sub NumericUpDown2_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown2.ValueChanged
        ' The spinner value is the 1-based step, so a value of 2 makes every array below read
        ' index 1.
        analysis = Convert.ToInt32(NumericUpDown2.Value)
        Label10.Text = "Step: " & Convert.ToString(analysis)

        ReadReactions()
        ' The branches are tested in this order and the first flag set to 1 wins. The nonlinear
        ' view has no branch here and is refreshed through NumericUpDown5 at the end.
        If viewGeom = 1 Then
            WriteScaledGeometry()
        ElseIf viewLinearElasticSln = 1 Then
            WriteScaledLinearElasticSln()
            ' The component handler sets the Max and Min of this step from what the writer read.
            NumericUpDown1_ValueChanged(sender, e)
        ElseIf viewMode = 1 Then
            ' A new step can have a different number of modes. So the mode is reset to 1 and the
            ' spinner is bounded by this step's count before the shape is written.
            If nEigenvalues(analysis - 1) > 0 Then
                NumericUpDown3.Minimum = 1
                NumericUpDown3.Maximum = nEigenvalues(analysis - 1)
                mode = 1
                NumericUpDown3.Value = 1
                WriteScaledModeShape()
                Label6.Text = "λ = " & Format(lambda(analysis - 1, mode - 1), "##0.000")
            Else
                Label6.Text = ""
            End If
        ElseIf viewModeDyn = 1 Then
            ' The dynamic modes are reset the same way: modeDyn goes back to 1 and the spinner is
            ' bounded by this step's nEigenvaluesDyn.
            If nEigenvaluesDyn(analysis - 1) > 0 Then
                NumericUpDown6.Minimum = 1
                NumericUpDown6.Maximum = nEigenvaluesDyn(analysis - 1)
                modeDyn = 1
                NumericUpDown6.Value = 1
                WriteScaledModeShapeDyn()
                Label6.Text = "f = " & Format(lambdaDyn(analysis - 1, modeDyn - 1), "##0.000")
            Else
                Label6.Text = ""
            End If
        ElseIf viewVonMises = 1 Then
            ' Each stress view's handler writes this step for its layer and sets its Max and Min.
            RadioButton4_CheckedChanged(sender, e)
        ElseIf viewSyy = 1 Then
            RadioButton7_CheckedChanged(sender, e)
        ElseIf viewSxy = 1 Then
            RadioButton8_CheckedChanged(sender, e)
        ElseIf viewSyz = 1 Then
            RadioButton9_CheckedChanged(sender, e)
        ElseIf viewXFForces = 1 Then
            ' Cross-frame forces are read for the new step here, since the force view's own
            ' handler reads nothing.
            ReadXFForces()
        End If

        Try
            ' The mode bounds are set whatever the view, so that a mode view opened later starts
            ' within this step's range. Each assignment sits in its own Try, so a failure in one
            ' does not skip the others.
            NumericUpDown3.Maximum = nEigenvalues(analysis - 1)
        Catch ex As Exception
        End Try
        Try
            NumericUpDown6.Maximum = nEigenvaluesDyn(analysis - 1)
        Catch ex As Exception
        End Try
        ' The load-increment spinner follows the step as at load: its change rewrites the
        ' increment of the active view.
        Try
            ' If this step has no increments, Maximum becomes 0 and setting Value to 1 throws. The
            ' Catch absorbs that, leaving the spinner where the Maximum change put it.
            NumericUpDown5.Maximum = nLoadIncr(analysis - 1)
            NumericUpDown5.Value = 1
        Catch ex As Exception
        End Try

        GlControl1.Invalidate()
    End Sub

End Class
