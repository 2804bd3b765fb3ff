' Draws the model viewer's OpenGL frame and keeps its layout fitted to the window size. The size
' handler sizes GlControl1 and moves the labels and side panel between a fixed layout and a
' maximized one. The paint handler works in a fixed order. It loads the projection and modelview
' matrices from the shared camera values, then draws the one scaled result file chosen by the view
' flags. It swaps buffers and then, if asked, writes reaction or member-force numbers at pixel
' positions that ScreenPoint finds through the same matrices.
Imports OpenTK.Graphics
Imports OpenTK.Graphics.OpenGL
Imports OpenTK
Imports OpenTK.Input
Imports System.Threading.Thread
Imports System.Drawing
Partial Public Class Viewer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to 1 when the form was last seen maximized, so the next non-maximized size change puts
    ''' back the fixed layout once and sets it to 0.
    ''' </summary>
    Dim maximized As Integer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox

    Private Sub Viewer_SizeChanged(sender As Object, e As EventArgs) Handles MyBase.SizeChanged
        If WindowState = FormWindowState.Maximized Then
            GlControl1.Location = New Point(5, 5)
            ' The width follows from the height at a 4:3 ratio. For example, a form 850 high gives
            ' a control 800 high and 800 * 4 / 3 = 1066.67, which the Integer property rounds to
            ' 1067.
            GlControl1.Height = Me.Height - 50                      '965
            GlControl1.Width = GlControl1.Height * 4 / 3            '1280
            GroupBox1.Location = New Point(GlControl1.Width + 8, GroupBox1.Location.Y)
            ' These labels are placed from the control's right and bottom edges, so they move with
            ' it when it is resized.
            Label16.Location = New Point(GlControl1.Width - 144, GlControl1.Height - 21)
            Label10.Location = New Point(GlControl1.Width - 64, 11)
            Label1224.Location = New Point(GlControl1.Width - 143, 24)
            Try
                ' When the last load increment of a nonlinear solution is shown, this label sits 6
                ' pixels further left. An error while reading these shared values leaves the
                ' default position in place.
                If viewNLSln = 1 AndAlso loadIncr = NloadIncrements Then
                    Label1224.Location = New Point(GlControl1.Width - 143 - 6, 24)
                End If
            Catch ex As Exception
            End Try

            maximized = 1
        ElseIf maximized = 1 Then
            GlControl1.Location = New Point(5, 5)
            GlControl1.Height = 645                                 '645   
            GlControl1.Width = 860
            GroupBox1.Location = New Point(870, -1)
            Label16.Location = New Point(GlControl1.Width - 144, GlControl1.Height - 21)
            Label10.Location = New Point(GlControl1.Width - 64, 11)
            Label1224.Location = New Point(GlControl1.Width - 143, 24)
            Try
                If viewNLSln = 1 AndAlso loadIncr = NloadIncrements Then
                    Label1224.Location = New Point(GlControl1.Width - 143 - 6, 24)
                End If
            Catch ex As Exception
            End Try

            maximized = 0
        End If
     
    End Sub
    Private Sub Button46_Click(sender As Object, e As EventArgs) Handles Button46.Click
        Track_DOF.Show()
    End Sub

    ''' <summary>
    ''' Draws one frame: the camera the view buttons computed (the ortho box or the perspective,
    ''' then the pan and rotate values and lookat), then the scaled file of the view whose flag is 1
    ''' for the current step. Each Write* routine has written that file before asking for the
    ''' repaint.
    ''' </summary>
    Private Sub GlControl1_Paint(sender As Object, e As PaintEventArgs) Handles GlControl1.Paint
        ' The step file suffix comes from the analysis number: analysis 2 gives "-STEP2.txt".
        Dim step1 As String = "-STEP" & Convert.ToString(analysis) & ".txt"

        ' The context must be made current before any GL call, or the calls go to whatever context
        ' was last current.
        GlControl1.MakeCurrent()
        GL.Viewport(0, 0, GlControl1.Width, GlControl1.Height)
        If blackBackground = 1 Then
            GL.ClearColor(Color.Black)
        Else
            GL.ClearColor(Color.White)
        End If
        GL.Clear(ClearBufferMask.ColorBufferBit Or ClearBufferMask.DepthBufferBit)
        GL.Enable(EnableCap.DepthTest)

        GL.MatrixMode(MatrixMode.Projection)
        If perspectiveView = 1 Then
            GL.LoadMatrix(perspective)
        Else
            GL.LoadIdentity()
            ' The near and far planes at -51000 and 51000 give the orthographic box its depth, so
            ' geometry outside that range is clipped.
            GL.Ortho(ortho(0), ortho(1), ortho(2), ortho(3), -51000, 51000)
        End If

        ' Pan moves the picture on screen; rotation turns the model about the target, which sits
        ' at the camera distance straight ahead of the eye.
        Dim distance As Single = (New Vector3(camera(0) - target(0), camera(1) - target(1), camera(2) - target(2))).Length
        GL.MatrixMode(MatrixMode.Modelview)
        GL.LoadIdentity()
        ' Reading the calls from the bottom up: lookat places the eye, the model is moved by
        ' distance, rotated about the origin, moved back, and then panned. The result is a turn
        ' about the target.
        GL.Translate(-translateLeft, translateUp, -distance)
        GL.Rotate(rotateUp, 1, 0, 0)
        GL.Rotate(rotateLeft, 0, 1, 0)
        GL.Translate(0, 0, distance)
        GL.MultMatrix(lookat)

        If viewRainbow = 1 Then
            PictureBox1.Show()
        Else
            PictureBox1.Hide()
        End If

        ' A file that is missing or cut short leaves the frame empty instead of stopping the viewer.
        Try
            ' The first view flag set to 1 in this chain picks the file. If none is set, nothing
            ' is drawn and the frame only clears.
            If viewGeom = 1 Then
                IO.VB.ReadGEOMFile(Directory & "\GEOMETRY_scaled" & step1)
            ElseIf viewLinearElasticSln = 1 Then
                If viewX = 1 Then
                    IO.VB.ReadLINFile(Directory & "\LINEAR_ELASTIC_SLN_x_scaled" & step1)
                ElseIf viewY = 1 Then
                    IO.VB.ReadLINFile(Directory & "\LINEAR_ELASTIC_SLN_y_scaled" & step1)
                ElseIf viewZ = 1 Then
                    IO.VB.ReadLINFile(Directory & "\LINEAR_ELASTIC_SLN_z_scaled" & step1)
                Else
                    IO.VB.ReadLINFile(Directory & "\LINEAR_ELASTIC_SLN_scaled" & step1)
                End If
            ElseIf viewNLSln = 1 Then
                ' A nonlinear result also names its load increment. Analysis 1 with loadIncr 3
                ' gives "-STEP1-INCR3.txt".
                Dim incr1 As String = "-STEP" & Convert.ToString(analysis) & "-INCR" & Convert.ToString(loadIncr) & ".txt"
                If viewX = 1 Then
                    IO.VB.ReadNLFile(Directory & "\NL_SLN_x_scaled" & incr1)
                ElseIf viewY = 1 Then
                    IO.VB.ReadNLFile(Directory & "\NL_SLN_y_scaled" & incr1)
                ElseIf viewZ = 1 Then
                    IO.VB.ReadNLFile(Directory & "\NL_SLN_z_scaled" & incr1)
                Else
                    IO.VB.ReadNLFile(Directory & "\NL_SLN_scaled" & incr1)
                End If
            ElseIf viewMode = 1 Then
                IO.VB.ReadMODEFile(Directory & "\MODE" & Convert.ToString(mode) & "_scaled" & step1)
            ElseIf viewModeDyn = 1 Then
                IO.VB.ReadMODEDYNFile(Directory & "\DYN_MODE" & Convert.ToString(modeDyn) & "_scaled" & step1)
            ElseIf viewVonMises = 1 Then
                If viewVMBotFace = 1 Then
                    IO.VB.ReadVMFile(Directory & "\VM_scaled_bottom" & step1)
                ElseIf viewVMTopFace = 1 Then
                    IO.VB.ReadVMFile(Directory & "\VM_scaled_top" & step1)
                Else
                    IO.VB.ReadVMFile(Directory & "\VM_scaled_envelope" & step1)
                End If
            ElseIf viewSyy = 1 Then
                If viewSyyBotFace = 1 Then
                    IO.VB.ReadSyyFile(Directory & "\SIGYY_scaled_bottom" & step1)
                ElseIf viewSyyTopFace = 1 Then
                    IO.VB.ReadSyyFile(Directory & "\SIGYY_scaled_top" & step1)
                Else
                    IO.VB.ReadSyyFile(Directory & "\SIGYY_scaled_envelope" & step1)
                End If
            ElseIf viewSxy = 1 Then
                If viewSxyBotFace = 1 Then
                    IO.VB.ReadSxyFile(Directory & "\SIGXY_scaled_bottom" & step1)
                ElseIf viewSxyTopFace = 1 Then
                    IO.VB.ReadSxyFile(Directory & "\SIGXY_scaled_top" & step1)
                Else
                    IO.VB.ReadSxyFile(Directory & "\SIGXY_scaled_envelope" & step1)
                End If
            ElseIf viewSyz = 1 Then
                If viewSyzBotFace = 1 Then
                    IO.VB.ReadSyzFile(Directory & "\SIGYZ_scaled_bottom" & step1)
                ElseIf viewSyzTopFace = 1 Then
                    IO.VB.ReadSyzFile(Directory & "\SIGYZ_scaled_top" & step1)
                Else
                    IO.VB.ReadSyzFile(Directory & "\SIGYZ_scaled_envelope" & step1)
                End If
            ElseIf viewXFForces = 1 Then
                ' The members of the step over its undeformed mesh.
                IO.VB.ReadGEOMFile(Directory & "\GEOMETRY" & step1)
                IO.VB.ReadXFForces()
            End If
        Catch ex As Exception
        End Try

        ' The numbers below are drawn with the form's Graphics after the swap, so they lie over
        ' the finished GL picture.
        GlControl1.SwapBuffers()

        ' Values written over the picture at their points: the support reactions while Reactions
        ' is on, and the member forces in the cross-frame view while Labels is on.
        If viewReactions = 1 Or (viewXFForces = 1 And viewLabels = 1) Then
            ' Each array holds 16 values, the column-major 4x4 matrix that GL returns.
            Dim mv(15), pr(15) As Single
            GL.GetFloat(GetPName.ModelviewMatrix, mv)
            GL.GetFloat(GetPName.ProjectionMatrix, pr)
            ' OpenTK multiplies row vectors, so modelview times projection takes a model point
            ' straight to clip space, the same path GL used for the frame.
            Dim toClip As Matrix4 = New Matrix4(mv(0), mv(1), mv(2), mv(3), mv(4), mv(5), mv(6), mv(7), mv(8), mv(9), mv(10), mv(11), mv(12), mv(13), mv(14), mv(15)) *
                New Matrix4(pr(0), pr(1), pr(2), pr(3), pr(4), pr(5), pr(6), pr(7), pr(8), pr(9), pr(10), pr(11), pr(12), pr(13), pr(14), pr(15))
            Dim textBrush As Brush = Brushes.White
            ' The text colour is the opposite of the background so it stays readable.
            If blackBackground = 0 Then textBrush = Brushes.Black
            Dim at As PointF
            If viewReactions = 1 Then
                ' Variables.Reactions(i, 3..6) are Rx, Ry, Rz (kips) and Mz (kip-in), one line each.
                Dim names() As String = {"Rx = ", "Ry = ", "Rz = ", "Mz = "}
                ' The size is twice RFontSize with a floor of 2 points, so RFontSize 0 or less
                ' still gives a 2-point font.
                Dim rFont As New Font("Microsoft Sans Serif", Math.Max(2, 2 * RFontSize))
                For i As Integer = 0 To Nreactions - 1
                    at = ScreenPoint(toClip, Variables.Reactions(i, 0), Variables.Reactions(i, 1), Variables.Reactions(i, 2))
                    For j As Integer = 0 To 3
                        ' The four values stack downward RFontSpace pixels apart from the
                        ' projected point. Format with "##0.00" writes 3.1 as "3.10".
                        e.Graphics.DrawString(names(j) & Format(Variables.Reactions(i, 3 + j), "##0.00"), rFont, textBrush, at.X, at.Y + j * RFontSpace)
                    Next
                Next
            End If
            If viewXFForces = 1 And viewLabels = 1 Then
                ' The axial force (kips) at the middle of each member.
                Dim xfFont As New Font("Microsoft Sans Serif", Math.Max(2, 2 * XFFontSize + 2))
                For i As Integer = 0 To Nbraces - 1
                    ' Columns 2–4 and 5–7 hold the two end points of a member. Their average is
                    ' the point where column 8's value is written.
                    at = ScreenPoint(toClip, (XFForces(i, 2) + XFForces(i, 5)) / 2, (XFForces(i, 3) + XFForces(i, 6)) / 2, (XFForces(i, 4) + XFForces(i, 7)) / 2)
                    e.Graphics.DrawString(Format(XFForces(i, 8), "##0.00"), xfFont, textBrush, at.X, at.Y)
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pixel position in GlControl1 of a model point, through the matrices of the frame drawn.
    ''' </summary>
    Private Function ScreenPoint(toClip As Matrix4, x As Single, y As Single, z As Single) As PointF
        ' Row vector times toClip gives clip coordinates, matching how toClip was built.
        Dim clip As Vector4 = Vector4.Transform(New Vector4(x, y, z, 1), toClip)
        ' Dividing by W gives device coordinates from -1 to 1. X maps to 0..Width, and Y is
        ' flipped because pixel rows grow downward. A point at clip X/W = 0 and Y/W = 1 lands at
        ' (Width/2, 0).
        Return New PointF((clip.X / clip.W + 1) / 2 * GlControl1.Width, (1 - clip.Y / clip.W) / 2 * GlControl1.Height)
    End Function

End Class
