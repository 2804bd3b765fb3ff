Imports System.IO.StringReader
Imports System.Math
Imports OpenTK
Imports OpenTK.Graphics
Imports OpenTK.Graphics.OpenGL
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports System.Linq
Partial Public Class Viewer
    Inherits System.Windows.Forms.Form

    Friend WithEvents GlControl1 As OpenTK.GLControl
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1002 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents NumericUpDown5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1224 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown6 As System.Windows.Forms.NumericUpDown

    Dim mouseposX As Integer
    Dim mouseposY As Integer
    Dim mouseposXnew As Integer
    Dim mouseposYnew As Integer
    Dim lookat As Matrix4
    Dim perspective As Matrix4
    Dim theta As Double

    Private Sub GlControl1_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GlControl1.MouseClick
        ' The four modes are tested independently. If Pan and Zoom are both 1, one click toggles
        ' Variables.Click twice and leaves it where it was.
        If ActivePan = 1 Then 'If the Pan button has been selected
            ' First click arms dragging and the next disarms it. Zeroing the positions on disarm
            ' clears the anchor, so the next drag captures a fresh one.
            If Variables.Click = 0 Then   'and the user hasn't clinked or double clicked in the GL window yet
                Variables.Click = 1   'Set click to 1 so the mouse click in the GL window is registered
            Else    'If click is 1
                Variables.Click = 0   'Set click to 0 (so that the GL window knows not to register mouse clicks), and set all mouse variables to 0
                mouseposX = 0
                mouseposY = 0
                mouseposXnew = 0
                mouseposYnew = 0
            End If
        End If

        If ActiveZoom = 1 Then 'If the Zoom button has been selected
            If Variables.Click = 0 Then       'and the user hasn't clinked or double clicked in the GL window yet
                Variables.Click = 1       'Set click to 1 so the mouse click in the GL window is registered
            Else    'If click is 1
                Variables.Click = 0   'Set click to 0 (so that the GL window knows not to register mouse clicks), and set all mouse variables to 0
                mouseposX = 0
                mouseposY = 0
                mouseposXnew = 0
                mouseposYnew = 0
            End If
        End If

        ' Zoom to box counts with CountClick, not Variables.Click, so it can run alongside the
        ' other modes.
        If ZoomToBox = 1 Then   'If the ZoomToBox button has been selected
            If CountClick = 0 Then  'and the GL window hasn't been clicked in yet
                CountClick = 1  'Countclick is 1 meaning that the user is on their first click in the ZoomToBox process
                FirstCorner(0) = e.X    'Set the initial corner position in the GL window as the current mouse position in the GL window 
                FirstCorner(1) = e.Y
            ElseIf CountClick = 1 Then  'Second click
                CountClick = 2  'Countclick is 2 meaning that the user is on their second click in the ZoomToBox process
                SecondCorner(0) = e.X   'Set the second corner position in the GL window as the current mouse position in the GL window
                SecondCorner(1) = e.Y
                'Once both corners have been selected, the GL window will change the ortho variables to zoom into the square formed by the two corners.

                If leftIsometricView = 1 Or rightIsometricView = 1 Then
                    ' In the isometric views the horizontal recentring is scaled by 1/Sqrt(2).
                    ' Example: width 800, corners at x = 100 and 300: offset = -400 + 200 = -200,
                    ' or about -141.4 in isometric.
                    translateLeft = translateLeft + 1 / Sqrt(2) * ((-GlControl1.Width) / 2 + Abs(SecondCorner(0) + FirstCorner(0)) / 2)
                    translateUp = translateUp + ((-GlControl1.Height) / 2 + Abs(SecondCorner(1) + FirstCorner(1)) / 2)
                Else
                    translateLeft = translateLeft + ((-GlControl1.Width) / 2 + Abs(SecondCorner(0) + FirstCorner(0)) / 2)
                    translateUp = translateUp + ((-GlControl1.Height) / 2 + Abs(SecondCorner(1) + FirstCorner(1)) / 2)
                End If

                'For the zoom, zoom is a scaling factor for the zoom between two corners (taking a section of the visible area and zooming to it)
                ' A box whose two corners share an X would give a factor of 0 and set all four
                ' bounds to 0, so it keeps the bounds as they are.
                If SecondCorner(0) <> FirstCorner(0) Then
                    ortho(0) = ortho(0) * (Abs(SecondCorner(0) - FirstCorner(0)) / GlControl1.Width) ^ 0.75
                    ' The box's height is ignored. Example: a 200 px wide box in an 800 px control
                    ' gives 0.25^0.75 ≈ 0.354, not 0.25.
                    ortho(1) = ortho(1) * (Abs(SecondCorner(0) - FirstCorner(0)) / GlControl1.Width) ^ 0.75
                    ortho(2) = ortho(2) * (Abs(SecondCorner(0) - FirstCorner(0)) / GlControl1.Width) ^ 0.75
                    ortho(3) = ortho(3) * (Abs(SecondCorner(0) - FirstCorner(0)) / GlControl1.Width) ^ 0.75
                End If
                CountClick = 0
            Else
                ' Any CountClick other than 0 or 1 restarts the box and clears both corners.
                CountClick = 0

                FirstCorner(0) = 0
                FirstCorner(1) = 0
                SecondCorner(0) = 0
                SecondCorner(1) = 0
            End If
        End If

        'The usage of the Rotate button is similar to Pan but is not as complicated
        If ActiveRotation = 1 Then
            If Variables.Click = 0 Then
                Variables.Click = 1
            Else
                Variables.Click = 0
                mouseposX = 0
                mouseposY = 0
                mouseposXnew = 0
                mouseposYnew = 0
            End If
        End If
        ' Repaints after every click, even when no mode is active.
        GlControl1.Invalidate()
    End Sub

    Private Sub GlControl1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GlControl1.MouseMove
        If ActivePan = 1 Then
            If Variables.Click = 1 Then
                ' Zero in both X and Y means no anchor yet. The anchor is taken once per drag and
                ' then held, so each move event adds the full offset from the anchor again, and
                ' the view keeps drifting while the cursor is held away from it. A move at pixel
                ' (0,0) counts as having no anchor.
                If mouseposX = 0 And mouseposY = 0 Then
                    mouseposX = e.X
                    mouseposY = e.Y
                End If
                mouseposXnew = e.X
                mouseposYnew = e.Y

                ' Example: 30 px right of the anchor takes 2 off translateLeft on every move
                ' event. Moving right lowers translateLeft, and moving down lowers translateUp.
                translateLeft = translateLeft + (0 - mouseposXnew + mouseposX) / 15
                translateUp = translateUp + (0 - mouseposYnew + mouseposY) / 15
                GlControl1.Invalidate()
            End If
        End If

        If ActiveZoom = 1 Then
            If Variables.Click = 1 Then
                If mouseposX = 0 And mouseposY = 0 Then
                    mouseposX = e.X
                    mouseposY = e.Y
                End If
                mouseposXnew = e.X
                mouseposYnew = e.Y
                ' Only a move that differs from the anchor in both X and Y changes the zoom, and
                ' only the X offset sets the factor. Example: 30 px left of the anchor multiplies
                ' each bound by 1.01 on every event, and 30 px right by 0.99.
                If mouseposXnew <> mouseposX And mouseposYnew <> mouseposY Then
                    ortho(0) = ortho(0) * (1 + (0 - mouseposXnew + mouseposX) / 3000.0)
                    ortho(1) = ortho(1) * (1 + (0 - mouseposXnew + mouseposX) / 3000.0)
                    ortho(2) = ortho(2) * (1 + (0 - mouseposXnew + mouseposX) / 3000.0)
                    ortho(3) = ortho(3) * (1 + (0 - mouseposXnew + mouseposX) / 3000.0)
                    GlControl1.Invalidate()
                End If
            End If
        End If

        If ActiveRotation = 1 Then
            If Variables.Click = 1 Then
                If mouseposX = 0 And mouseposY = 0 Then
                    mouseposX = e.X
                    mouseposY = e.Y
                End If
                mouseposXnew = e.X
                mouseposYnew = e.Y

                'due to how rotations and translations of the observer in the model scene, due to the observer and model coordinate systems
                'and their orientations, occur along different axes and coordinate systems, I need to translate the entire
                'gl window to the origin such that the observer, the model and the two coordinate systems are all centered at the 
                'origin. Then, the rotate function can act naturally and the initial translation of the entire GL window will be undone

                translateLeft = translateLeft - (30 * 12) / Sqrt(2)
                ' Divided by 15 like the pan, and subject to the same anchor drift.
                rotateLeft = rotateLeft + (0 - mouseposXnew + mouseposX) / 15
                rotateUp = rotateUp + (0 - mouseposYnew + mouseposY) / 15
                translateLeft = translateLeft + (30 * 12) / Sqrt(2)
                GlControl1.Invalidate()
            End If
        End If
    End Sub

    'The Rotation Buttons
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click 'Up
        rotateUp = rotateUp + 10
        GlControl1.Invalidate()
    End Sub
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click 'Down
        rotateUp = rotateUp - 10
        GlControl1.Invalidate()
    End Sub
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click 'Rotate Right
        rotateLeft = rotateLeft + 10
        GlControl1.Invalidate()
    End Sub
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click 'Rotate Left
        rotateLeft = rotateLeft - 10
        GlControl1.Invalidate()
    End Sub

    'The Pan Buttons
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click 'Move up
        translateUp = translateUp + 10
        GlControl1.Invalidate()
    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click 'Move down
        translateUp = translateUp - 10
        GlControl1.Invalidate()
    End Sub
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click 'Move right
        translateLeft = translateLeft + 10
        GlControl1.Invalidate()
    End Sub
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click 'Move left
        translateLeft = translateLeft - 10
        GlControl1.Invalidate()
    End Sub

    'The ZoomIn/Out buttons (button is acting kind of like a mouse scroll)
    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click 'ZoomIn
        If perspectiveView = 1 Then
            ' OpenTK takes fieldOfView in radians and throws if it is above Pi. From 0.3, the
            ' sixth press reaches about 3.42. The empty Catch then keeps the old matrix, but
            ' fieldOfView keeps growing, so Zoom Out presses are needed just to come back under
            ' Pi.
            fieldOfView = fieldOfView * 1.5
        Else
            ' 1.5F is a Single literal, so each bound is scaled by exactly 1.5.
            ortho(0) = ortho(0) * 1.5F
            ortho(1) = ortho(1) * 1.5F
            ortho(2) = ortho(2) * 1.5F
            ortho(3) = ortho(3) * 1.5F
        End If
        Try
            ' Aspect is fixed at 4/3 whatever the control's size. Near and far planes are 1 and
            ' 51000.
            perspective = Matrix4.CreatePerspectiveFieldOfView(fieldOfView, 4 / 3, 1, 51000)
        Catch ex As Exception
        End Try
        GlControl1.Invalidate()
    End Sub
    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click 'ZoomOut
        If perspectiveView = 1 Then
            fieldOfView = fieldOfView / 1.5
        Else
            ortho(0) = ortho(0) / 1.5F
            ortho(1) = ortho(1) / 1.5F
            ortho(2) = ortho(2) / 1.5F
            ortho(3) = ortho(3) / 1.5F
        End If
        Try
            perspective = Matrix4.CreatePerspectiveFieldOfView(fieldOfView, 4 / 3, 1, 51000)
        Catch ex As Exception
        End Try
        GlControl1.Invalidate()
    End Sub

    'Default Views
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click 'FrontView  Camera set at positive z of first element
        ' Exactly one view flag is 1 after any preset. The box zoom reads the two isometric flags.
        frontView = 1
        topView = 0
        bottomView = 0
        leftView = 0
        rightView = 0
        leftIsometricView = 0
        rightIsometricView = 0

        ' Clears any drag anchor so the new preset does not jump on the next move. Variables.Click
        ' is left as it was.
        mouseposX = 0
        mouseposY = 0
        mouseposXnew = 0
        mouseposYnew = 0

        ' An IsCurved other than 0 or 1, or a CurvatureOrientation other than "Left" or "Right",
        ' leaves camera(0) and target(0) as the last view set them.
        If IsCurved = 0 Then
            camera(0) = 0
            target(0) = 0
        ElseIf IsCurved = 1 Then
            If CurvatureOrientation = "Left" Then   'Positive Curvature
                camera(0) = Radius * 12
                target(0) = Radius * 12
            ElseIf CurvatureOrientation = "Right" Then  'Negative Curvature
                camera(0) = -Radius * 12
                target(0) = -Radius * 12
            End If
        End If

        camera(1) = -150    'Applies for both curved / straight
        ' Camera and target share a z, so the line of sight is horizontal and stays off the 0,0,1
        ' up vector. LookAt has no defined orientation when the up vector is parallel to the line
        ' of sight.
        camera(2) = BFT(0) + WD(0) / 2 'Applies to both curved / straight
        ' analysis is 1-based here. With analysis = 0 the index is -1 and the array access throws.
        target(1) = (startsAll(analysis - 1, 0, 0) + endsAll(analysis - 1, 0, 0)) / 2
        target(2) = BFT(0) + WD(0) / 2

        lookat = Matrix4.LookAt(camera(0), camera(1), camera(2), target(0), target(1), target(2), 0, 0, 1)
        fieldOfView = 0.3
        perspective = Matrix4.CreatePerspectiveFieldOfView(fieldOfView, 4 / 3, 1, 51000)

        rotateUp = 0
        rotateLeft = 0
        translateUp = 0
        translateLeft = 0
        ' Bounds are the control's pixel size centred on zero. Example: 800 x 600 gives -400, 400,
        ' -300, 300.
        ortho(0) = -GlControl1.Width / 2
        ortho(1) = GlControl1.Width / 2
        ortho(2) = -GlControl1.Height / 2
        ortho(3) = GlControl1.Height / 2

        GlControl1.Invalidate()
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click 'TopView Camera positive y of first node (this should be the max y)
        frontView = 0
        topView = 1
        bottomView = 0
        leftView = 0
        rightView = 0
        leftIsometricView = 0
        rightIsometricView = 0

        mouseposX = 0
        mouseposY = 0
        mouseposXnew = 0
        mouseposYnew = 0

        If IsCurved = 0 Then
            camera(0) = 0
            target(0) = 0
        ElseIf IsCurved = 1 Then
            If CurvatureOrientation = "Left" Then
                ' Places the view at angle theta/2 on a circle of radius Radius * 12. With
                ' "Right", x is negated but y at 319 is not.
                camera(0) = Radius * 12 * Cos(theta / 2)
                target(0) = Radius * 12 * Cos(theta / 2)
            ElseIf CurvatureOrientation = "Right" Then
                camera(0) = -Radius * 12 * Cos(theta / 2)
                target(0) = -Radius * 12 * Cos(theta / 2)
            End If
        End If

        If IsCurved = 0 Then
            camera(1) = (startsAll(analysis - 1, 0, 0) + endsAll(analysis - 1, 0, 0)) / 2
            target(1) = (startsAll(analysis - 1, 0, 0) + endsAll(analysis - 1, 0, 0)) / 2
        Else
            camera(1) = Radius * 12 * Sin(theta / 2)
            target(1) = Radius * 12 * Sin(theta / 2)
        End If
        ' Height is 4 times the sum, which is 8 times the midpoint used for y. The line of sight
        ' runs along z here, so the up vector must be 0,1,0 and not 0,0,1.
        camera(2) = (startsAll(analysis - 1, 0, 0) + endsAll(analysis - 1, 0, 0)) * 4
        target(2) = BFT(0) + WD(0) / 2

        lookat = Matrix4.LookAt(camera(0), camera(1), camera(2), target(0), target(1), target(2), 0, 1, 0)
        fieldOfView = 0.3
        perspective = Matrix4.CreatePerspectiveFieldOfView(fieldOfView, 4 / 3, 1, 51000)

        rotateUp = 0
        rotateLeft = 0
        translateUp = 0
        translateLeft = 0
        ortho(0) = -GlControl1.Width / 2
        ortho(1) = GlControl1.Width / 2
        ortho(2) = -GlControl1.Height / 2
        ortho(3) = GlControl1.Height / 2

        GlControl1.Invalidate()
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click 'BottomView Camera looking down the negative y
        frontView = 0
        topView = 0
        bottomView = 1
        leftView = 0
        rightView = 0
        leftIsometricView = 0
        rightIsometricView = 0

        mouseposX = 0
        mouseposY = 0
        mouseposXnew = 0
        mouseposYnew = 0

        If IsCurved = 0 Then
            camera(0) = 0
            target(0) = 0
        ElseIf IsCurved = 1 Then
            If CurvatureOrientation = "Left" Then
                camera(0) = Radius * 12
                target(0) = Radius * 12
            ElseIf CurvatureOrientation = "Right" Then
                camera(0) = -Radius * 12
                target(0) = -Radius * 12
            End If
        End If
        camera(1) = (startsAll(analysis - 1, 0, 0) + endsAll(analysis - 1, 0, 0)) / 2
        ' Mirrors the top view below the model, with up flipped to 0,-1,0.
        camera(2) = -(startsAll(analysis - 1, 0, 0) + endsAll(analysis - 1, 0, 0)) * 4
        target(1) = (startsAll(analysis - 1, 0, 0) + endsAll(analysis - 1, 0, 0)) / 2
        target(2) = BFT(0) + WD(0) / 2

        lookat = Matrix4.LookAt(camera(0), camera(1), camera(2), target(0), target(1), target(2), 0, -1, 0)
        fieldOfView = 0.3
        perspective = Matrix4.CreatePerspectiveFieldOfView(fieldOfView, 4 / 3, 1, 51000)

        rotateUp = 0
        rotateLeft = 0
        translateUp = 0
        translateLeft = 0
        ortho(0) = -GlControl1.Width / 2
        ortho(1) = GlControl1.Width / 2
        ortho(2) = -GlControl1.Height / 2
        ortho(3) = GlControl1.Height / 2

        GlControl1.Invalidate()
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click ' Left View Camera set at x = -length and pointed towards +x
        frontView = 0
        topView = 0
        bottomView = 0
        leftView = 1
        rightView = 0
        leftIsometricView = 0
        rightIsometricView = 0

        mouseposX = 0
        mouseposY = 0
        mouseposXnew = 0
        mouseposYnew = 0

        'Note signs work differently for a positive curvature model instead of a straight model because on straight models
        'there isn't a point that is directly curving away from the camera (some point a maximum distance away from the camera).
        'The 0,0,0 point of a straight model is always the closest point to the camera
        If IsCurved = 0 Then
            ' The camera stands back 3 times the sum, or 6 times the midpoint, on the negative x
            ' side.
            camera(0) = -(startsAll(analysis - 1, 0, 0) + endsAll(analysis - 1, 0, 0)) * 3
            target(0) = 0
        ElseIf IsCurved = 1 Then
            If CurvatureOrientation = "Left" Then   'Positive curvature
                camera(0) = Radius * 12 - (startsAll(analysis - 1, 0, 0) + endsAll(analysis - 1, 0, 0)) * 3
                target(0) = Radius * 12
            ElseIf CurvatureOrientation = "Right" Then  'Negative Curvature
                ' Negating the whole expression mirrors the "Left" case. Example: Radius * 12 =
                ' 1200 and sum = 100 give camera -900 and target -1200, against 900 and 1200 for
                ' "Left".
                camera(0) = -(Radius * 12 - (startsAll(analysis - 1, 0, 0) + endsAll(analysis - 1, 0, 0)) * 3)
                target(0) = -Radius * 12
            End If
        End If

        camera(1) = (startsAll(analysis - 1, 0, 0) + endsAll(analysis - 1, 0, 0)) / 2    'Bottom at z axis
        camera(2) = BFT(0) + WD(0) / 2
        target(1) = (startsAll(analysis - 1, 0, 0) + endsAll(analysis - 1, 0, 0)) / 2
        target(2) = BFT(0) + WD(0) / 2

        lookat = Matrix4.LookAt(camera(0), camera(1), camera(2), target(0), target(1), target(2), 0, 0, 1)
        fieldOfView = 0.3
        perspective = Matrix4.CreatePerspectiveFieldOfView(fieldOfView, 4 / 3, 1, 51000)

        rotateUp = 0
        rotateLeft = 0
        translateUp = 0
        translateLeft = 0
        ortho(0) = -GlControl1.Width / 2
        ortho(1) = GlControl1.Width / 2
        ortho(2) = -GlControl1.Height / 2
        ortho(3) = GlControl1.Height / 2

        GlControl1.Invalidate()
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click 'Right View Camera set at x = length and pointed towards -x
        frontView = 0
        topView = 0
        bottomView = 0
        leftView = 0
        rightView = 1
        leftIsometricView = 0
        rightIsometricView = 0

        mouseposX = 0
        mouseposY = 0
        mouseposXnew = 0
        mouseposYnew = 0

        If IsCurved = 0 Then
            camera(0) = (startsAll(analysis - 1, 0, 0) + endsAll(analysis - 1, 0, 0)) * 3
            target(0) = 0
        ElseIf IsCurved = 1 Then
            If CurvatureOrientation = "Left" Then
                camera(0) = Radius * 12 + (startsAll(analysis - 1, 0, 0) + endsAll(analysis - 1, 0, 0)) * 3
                target(0) = Radius * 12
            ElseIf CurvatureOrientation = "Right" Then
                ' Mirrors 455, which puts the camera beyond -Radius * 12 on the far side.
                camera(0) = -(Radius * 12 + (startsAll(analysis - 1, 0, 0) + endsAll(analysis - 1, 0, 0)) * 3)
                target(0) = -Radius * 12
            End If
        End If

        camera(1) = (startsAll(analysis - 1, 0, 0) + endsAll(analysis - 1, 0, 0)) / 2
        camera(2) = BFT(0) + WD(0) / 2
        target(1) = (startsAll(analysis - 1, 0, 0) + endsAll(analysis - 1, 0, 0)) / 2
        target(2) = BFT(0) + WD(0) / 2

        lookat = Matrix4.LookAt(camera(0), camera(1), camera(2), target(0), target(1), target(2), 0, 0, 1)
        fieldOfView = 0.3
        perspective = Matrix4.CreatePerspectiveFieldOfView(fieldOfView, 4 / 3, 1, 51000)

        rotateUp = 0
        rotateLeft = 0
        translateUp = 0
        translateLeft = 0
        ortho(0) = -GlControl1.Width / 2
        ortho(1) = GlControl1.Width / 2
        ortho(2) = -GlControl1.Height / 2
        ortho(3) = GlControl1.Height / 2

        GlControl1.Invalidate()
    End Sub
    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click 'Axis facing Isometric Left View Camera set at x = length and pointed towards -x
        frontView = 0
        topView = 0
        bottomView = 0
        leftView = 0
        rightView = 0
        leftIsometricView = 1
        rightIsometricView = 0

        mouseposX = 0
        mouseposY = 0
        mouseposXnew = 0
        mouseposYnew = 0

        If IsCurved = 0 Then
            ' Fixed offsets of 2000 on x, y and z, whatever the model's length.
            camera(0) = -2000
            target(0) = 0
        ElseIf IsCurved = 1 Then
            If CurvatureOrientation = "Left" Then   'Positive Curvature
                ' The camera's x starts from Radius * 12, but the target's x starts from Radius *
                ' 12 * Cos(theta / 2), so the two differ by more than 2000 once theta is not zero.
                camera(0) = Radius * 12 - 2000
                target(0) = Radius * 12 * Cos(theta / 2)
            ElseIf CurvatureOrientation = "Right" Then  'Negative Curvature
                ' Equals -Radius * 12 - 2000, the mirror of 553, not of 502.
                camera(0) = -(Radius * 12 + 2000)
                target(0) = -Radius * 12 * Cos(theta / 2)
            End If
        End If

        camera(1) = -2000
        camera(2) = 2000
        If IsCurved = 0 Then
            target(1) = (startsAll(analysis - 1, 0, 0) + endsAll(analysis - 1, 0, 0)) / 2
        Else
            target(1) = Radius * 12 * Sin(theta / 2)
        End If
        target(2) = BFT(0) + WD(0) / 2

        lookat = Matrix4.LookAt(camera(0), camera(1), camera(2), target(0), target(1), target(2), 0, 0, 1)
        fieldOfView = 0.3
        perspective = Matrix4.CreatePerspectiveFieldOfView(fieldOfView, 4 / 3, 1, 51000)

        rotateUp = 0
        rotateLeft = 0
        translateUp = 0
        translateLeft = 0
        ortho(0) = -GlControl1.Width / 2
        ortho(1) = GlControl1.Width / 2
        ortho(2) = -GlControl1.Height / 2
        ortho(3) = GlControl1.Height / 2

        GlControl1.Invalidate()
    End Sub
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click 'Axis facing Isometric Right View Camera set at x = length and pointed towards -x
        frontView = 0
        topView = 0
        bottomView = 0
        leftView = 0
        rightView = 0
        leftIsometricView = 0
        rightIsometricView = 1

        mouseposX = 0
        mouseposY = 0
        mouseposXnew = 0
        mouseposYnew = 0

        If IsCurved = 0 Then
            camera(0) = 2000
            target(0) = 0
        ElseIf IsCurved = 1 Then
            If CurvatureOrientation = "Left" Then   'Positive Curvature
                camera(0) = Radius * 12 + 2000
                target(0) = Radius * 12 * Cos(theta / 2)
            ElseIf CurvatureOrientation = "Right" Then  'Negative Curvature
                ' Equals -Radius * 12 + 2000, the mirror of 502.
                camera(0) = -(Radius * 12 - 2000)
                target(0) = -Radius * 12 * Cos(theta / 2)
            End If
        End If

        camera(1) = -2000
        camera(2) = 2000
        If IsCurved = 0 Then
            target(1) = (startsAll(analysis - 1, 0, 0) + endsAll(analysis - 1, 0, 0)) / 2
        Else
            target(1) = Radius * 12 * Sin(theta / 2)
        End If
        target(2) = BFT(0) + WD(0) / 2

        lookat = Matrix4.LookAt(camera(0), camera(1), camera(2), target(0), target(1), target(2), 0, 0, 1)
        fieldOfView = 0.3
        perspective = Matrix4.CreatePerspectiveFieldOfView(fieldOfView, 4 / 3, 1, 51000)

        rotateUp = 0
        rotateLeft = 0
        translateUp = 0
        translateLeft = 0
        ortho(0) = -GlControl1.Width / 2
        ortho(1) = GlControl1.Width / 2
        ortho(2) = -GlControl1.Height / 2
        ortho(3) = GlControl1.Height / 2

        GlControl1.Invalidate()
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        ' CheckedChanged fires on both check and uncheck, so this also runs when the button is
        ' cleared and always forces geometry mode.
        viewGeom = 1
        viewLinearElasticSln = 0
        viewMode = 0
        viewModeDyn = 0
        viewVonMises = 0
        viewXFForces = 0
        viewNLSln = 0
        viewSyy = 0
        viewSxy = 0
        viewSyz = 0
        Label1224.Hide()
        Label5.Text = "Geometry"
        Label6.Text = ""
        Label7.Text = ""
        Label8.Text = ""
        Label16.Text = ""
        viewRainbow = 0
        NumericUpDown1.Hide()
        NumericUpDown3.Hide()
        NumericUpDown4.Hide()
        NumericUpDown5.Hide()
        NumericUpDown6.Hide()
        Label1002.Hide()
        TextBox1.Hide()
        GlControl1.Invalidate()
    End Sub

End Class
