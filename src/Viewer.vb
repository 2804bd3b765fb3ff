' Prepares a results viewer for a girder analysis when the form loads. It shows only the controls
' for the analysis types that were run and sizes the per-step result arrays. It builds combined
' start/end arrays that cover analysis steps and pour steps, then deletes stale scaled output
' files for every step. It then sets the camera and projection matrices, counts the load-increment
' and mode files on disk, and sets default display values. All of this reads and writes fields
' shared with the rest of the class, such as Nanalyses, Npours, Ngirders, Directory and analysis,
' and later steps depend on values set by earlier ones.
Imports System.Drawing.Imaging
Imports System.IO
Imports OpenTK.Graphics.OpenGL
Imports System.Runtime.InteropServices
Imports OpenTK
Imports OpenTK.Input

Partial Public Class Viewer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once when the form loads. Every array sized here and every count read from disk is used
    ''' later by the rendering and control handlers.
    ''' </summary>
    Private Sub Viewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Updating GUI
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        'theta
        theta = 0
        ' For a curved model, theta is the arc angle in radians, taken as the first length divided
        ' by the radius. For example, Lengths(0) = 100 and Radius = 500 give theta = 0.2.
        If IsCurved = 1 Then
            theta = Lengths(0) / Radius
        End If

        'initializing mouse pointer positions
        mouseposX = 0 'previous pos
        mouseposY = 0
        mouseposXnew = 0 'new pos
        mouseposYnew = 0

        'initializing variables
        MaxVtoDisplay = 0

        Label1002.Hide()
        TextBox1.Hide()

        NumericUpDown4.Value = 3

        'Switching radio buttons
        If IsLargeDisplacementAnalysis = 0 Then
            ' The large-displacement radio button, its button and its increment selector are shown
            ' only when that analysis flag is nonzero. The buckling and dynamic groups below
            ' follow the same rule.
            RadioButton6.Hide()
            Button46.Hide()
            NumericUpDown5.Hide()
        Else
            RadioButton6.Show()
            Button46.Show()
            NumericUpDown5.Show()
        End If
        If IsBucklingAnalysis = 0 Then
            RadioButton3.Hide()
            NumericUpDown3.Hide()
        Else
            RadioButton3.Show()
            NumericUpDown3.Show()
        End If
        If IsModalDynamicAnalysis = 0 Then
            RadioButton10.Hide()
            NumericUpDown6.Hide()
        Else
            RadioButton10.Show()
            NumericUpDown6.Show()
        End If

        ' Sets the stress toggle button's caption to the Greek sigma.
        Button41.Text = "σ"

        'make label for displaying coordinates of intercepted surface invisible --> then make it pop up in Render when the user generates a 3D view
        Label519.Hide() 'X1 label
        Label520.Hide() 'Y1 label
        Label521.Hide() 'Z1 label
        Label522.Hide() 'X2 label
        Label523.Hide() 'Y2 label
        Label524.Hide() 'Z2 label
        Label525.Hide() 'X3 label
        Label526.Hide() 'Y3 label
        Label527.Hide() 'Z3 label
        Label528.Hide() 'Label X1
        Label529.Hide() 'Label Y1
        Label530.Hide() 'Label Z1
        Label531.Hide() 'Label X2
        Label532.Hide() 'Label Y2
        Label533.Hide() 'Label Z2
        Label534.Hide() 'Label X3
        Label535.Hide() 'Label Y3
        Label536.Hide() 'Label Z3
        Label537.Hide() 'X1 label
        Label538.Hide() 'Y1 label
        Label539.Hide() 'Z1 label
        Label540.Hide() 'X2 label
        Label541.Hide() 'Y2 label
        Label542.Hide() 'Z2 label
        Label543.Hide() 'X3 label
        Label544.Hide() 'Y3 label
        Label545.Hide() 'Z3 label
        Label546.Hide() 'Label X1
        Label547.Hide() 'Label Y1
        Label548.Hide() 'Label Z1
        Label549.Hide() 'Label X2
        Label550.Hide() 'Label Y2
        Label551.Hide() 'Label Z2
        Label552.Hide() 'Label X3
        Label553.Hide() 'Label Y3
        Label554.Hide() 'Label Z3
        Label555.Hide() 'X1 label
        Label556.Hide() 'Y1 label
        Label557.Hide() 'Z1 label
        Label558.Hide() 'X2 label
        Label559.Hide() 'Y2 label
        Label560.Hide() 'Z2 label
        Label561.Hide() 'X3 label
        Label562.Hide() 'Y3 label
        Label563.Hide() 'Z3 label
        Label564.Hide() 'Label X1
        Label565.Hide() 'Label Y1
        Label566.Hide() 'Label Z1
        Label567.Hide() 'Label X2
        Label568.Hide() 'Label Y2
        Label569.Hide() 'Label Z2
        Label570.Hide() 'Label X3
        Label571.Hide() 'Label Y3
        Label572.Hide() 'Label Z3
        Label573.Hide() 'X1 label
        Label574.Hide() 'Y1 label
        Label575.Hide() 'Z1 label
        Label576.Hide() 'X2 label
        Label577.Hide() 'Y2 label
        Label578.Hide() 'Z2 label
        Label579.Hide() 'X3 label
        Label580.Hide() 'Y3 label
        Label581.Hide() 'Z3 label
        Label582.Hide() 'Label X1
        Label583.Hide() 'Label Y1
        Label584.Hide() 'Label Z1
        Label585.Hide() 'Label X2
        Label586.Hide() 'Label Y2
        Label587.Hide() 'Label Z2
        Label588.Hide() 'Label X3
        Label589.Hide() 'Label Y3
        Label590.Hide() 'Label Z3
        Label591.Hide() 'X1 label
        Label592.Hide() 'Y1 label
        Label593.Hide() 'Z1 label
        Label594.Hide() 'X2 label
        Label595.Hide() 'Y2 label
        Label596.Hide() 'Z2 label
        Label597.Hide() 'X3 label
        Label598.Hide() 'Y3 label
        Label599.Hide() 'Z3 label
        Label600.Hide() 'Label X1
        Label601.Hide() 'Label Y1

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'View Settings
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        blackBackground = 1 '1 = black; 0 = white

        XFFontSize = 4 'default = 8 or 10; 5 = 12 or 14; 4 = 10 or 12; 3 = 8 or 10; 2 = 6 or 8; 1 = 4 or 6; sizes smaller than 8 or 10 are not recommended when rendering
        RFontSize = 6 'default = 8 or 10; 7 = 14 or 16; 6 = 12 or 14; 5 = 10 or 12; 4 = 8 or 10; 3 = 6 or 8; 2 = 4 or 6; sizes smaller than 8 or 10 are not recommended when rendering

        'Max/Min Solutions
        ReDim uv1max(Nanalyses + Npours - 1)
        ' Each result array has one slot per analysis step followed by one per pour step, indexed
        ' from 0. For example, Nanalyses = 2 and Npours = 3 give indices 0 to 4, where slots 2 to
        ' 4 are the pours.
        ReDim uv2max(Nanalyses + Npours - 1)
        ReDim uv3max(Nanalyses + Npours - 1)
        ReDim uvmax(Nanalyses + Npours - 1)
        ReDim uv1min(Nanalyses + Npours - 1)
        ReDim uv2min(Nanalyses + Npours - 1)
        ReDim uv3min(Nanalyses + Npours - 1)
        ReDim Xmax(Nanalyses + Npours - 1)
        ' The second dimension holds 100 buckling modes (0 to 99), matching the MODE1 to MODE100
        ' files scanned below. lambdaDyn holds 5 dynamic modes, matching DYN_MODE1 to DYN_MODE5.
        ReDim lambda(Nanalyses + Npours - 1, 99)
        ReDim XmaxDyn(Nanalyses + Npours - 1)
        ReDim lambdaDyn(Nanalyses + Npours - 1, 4)
        ReDim vmBottomMax(Nanalyses + Npours - 1)
        ReDim vmBottomMin(Nanalyses + Npours - 1)
        ReDim vmTopMax(Nanalyses + Npours - 1)
        ReDim vmTopMin(Nanalyses + Npours - 1)
        ReDim vmEnvelopeMax(Nanalyses + Npours - 1)
        ReDim vmEnvelopeMin(Nanalyses + Npours - 1)
        ReDim syyBottomMax(Nanalyses + Npours - 1)
        ReDim syyBottomMin(Nanalyses + Npours - 1)
        ReDim syyTopMax(Nanalyses + Npours - 1)
        ReDim syyTopMin(Nanalyses + Npours - 1)
        ReDim syyEnvelopeMax(Nanalyses + Npours - 1)
        ReDim syyEnvelopeMin(Nanalyses + Npours - 1)
        ReDim sxyBottomMax(Nanalyses + Npours - 1)
        ReDim sxyBottomMin(Nanalyses + Npours - 1)
        ReDim sxyTopMax(Nanalyses + Npours - 1)
        ReDim sxyTopMin(Nanalyses + Npours - 1)
        ReDim sxyEnvelopeMax(Nanalyses + Npours - 1)
        ReDim sxyEnvelopeMin(Nanalyses + Npours - 1)
        ReDim syzBottomMax(Nanalyses + Npours - 1)
        ReDim syzBottomMin(Nanalyses + Npours - 1)
        ReDim syzTopMax(Nanalyses + Npours - 1)
        ReDim syzTopMin(Nanalyses + Npours - 1)
        ReDim syzEnvelopeMax(Nanalyses + Npours - 1)
        ReDim syzEnvelopeMin(Nanalyses + Npours - 1)

        ' Both upper bounds are inclusive in VB. That leaves one spare step slot and lets
        ' NdroppedInMembers itself be used as an index, which the loops below rely on.
        ReDim startsAll(Nanalyses + Npours, Ngirders, NdroppedInMembers)
        ReDim endsAll(Nanalyses + Npours, Ngirders, NdroppedInMembers)

        ' A single Try wraps all the loops. If any exception is raised, filling stops silently and
        ' the remaining entries stay zero.
        Try
            If (Nanalyses > 0) Then
                For analysis As Integer = 0 To Nanalyses - 1
                    For ig As Integer = 0 To Ngirders - 1
                        For iDroppedInMember As Integer = 0 To NdroppedInMembers
                            ' Start and end positions from the analysis results are multiplied by
                            ' 12, the same factor applied to Radius for the camera below.
                            startsAll(analysis, ig, iDroppedInMember) = Starts(analysis, ig, iDroppedInMember) * 12
                            endsAll(analysis, ig, iDroppedInMember) = Ends(analysis, ig, iDroppedInMember) * 12
                        Next
                    Next
                Next
            End If
        Catch ex As Exception
        End Try
        Try
            If (Npours > 0) Then
                ' Pour steps are stored after the analysis steps, so analysis - Nanalyses gives
                ' the pour index. Pour(...,0) is the start and Pour(...,1) is the end. Every
                ' dropped-in member of a girder gets the same pour extent.
                For analysis As Integer = Nanalyses To Nanalyses + Npours - 1
                    For ig As Integer = 0 To Ngirders - 1
                        For iDroppedInMember As Integer = 0 To NdroppedInMembers
                            startsAll(analysis, ig, iDroppedInMember) = Pour(ig, analysis - Nanalyses, 0) * 12
                            endsAll(analysis, ig, iDroppedInMember) = Pour(ig, analysis - Nanalyses, 1) * 12
                        Next
                    Next
                Next
            End If
        Catch ex As Exception
        End Try

        ' Step numbers in the file names are 1-based, running from 1 to Nanalyses + Npours. Each
        ' delete has its own Try, so a missing or locked file does not stop the rest from being
        ' deleted.
        For analysis As Integer = 1 To Nanalyses + Npours
            Try
                My.Computer.FileSystem.DeleteFile(Directory & "\GEOMETRY_scaled-STEP" & Convert.ToString(analysis) & ".txt")
            Catch ex As Exception
            End Try
            Try
                My.Computer.FileSystem.DeleteFile(Directory & "\LINEAR_ELASTIC_SLN_scaled-STEP" & Convert.ToString(analysis) & ".txt")
            Catch ex As Exception
            End Try
            Try
                My.Computer.FileSystem.DeleteFile(Directory & "\LINEAR_ELASTIC_SLN_x_scaled-STEP" & Convert.ToString(analysis) & ".txt")
            Catch ex As Exception
            End Try
            Try
                My.Computer.FileSystem.DeleteFile(Directory & "\LINEAR_ELASTIC_SLN_y_scaled-STEP" & Convert.ToString(analysis) & ".txt")
            Catch ex As Exception
            End Try
            Try
                My.Computer.FileSystem.DeleteFile(Directory & "\LINEAR_ELASTIC_SLN_z_scaled-STEP" & Convert.ToString(analysis) & ".txt")
            Catch ex As Exception
            End Try
            Try
                My.Computer.FileSystem.DeleteFile(Directory & "\NL_SLN_scaled-STEP" & Convert.ToString(analysis) & ".txt")
            Catch ex As Exception
            End Try
            Try
                My.Computer.FileSystem.DeleteFile(Directory & "\NL_SLN_x_scaled-STEP" & Convert.ToString(analysis) & ".txt")
            Catch ex As Exception
            End Try
            Try
                My.Computer.FileSystem.DeleteFile(Directory & "\NL_SLN_y_scaled-STEP" & Convert.ToString(analysis) & ".txt")
            Catch ex As Exception
            End Try
            Try
                My.Computer.FileSystem.DeleteFile(Directory & "\NL_SLN_z_scaled-STEP" & Convert.ToString(analysis) & ".txt")
            Catch ex As Exception
            End Try
            ' Up to 100 scaled buckling-mode files per step are removed, the same range that is
            ' counted further down.
            For iEval As Integer = 1 To 100
                Try
                    My.Computer.FileSystem.DeleteFile(Directory & "\MODE" & Convert.ToString(iEval) & "_scaled-STEP" & Convert.ToString(analysis) & ".txt")
                Catch ex As Exception
                End Try
            Next
            ' Only five dynamic-mode files per step are removed, matching the size of lambdaDyn.
            For iEval As Integer = 1 To 5
                Try
                    My.Computer.FileSystem.DeleteFile(Directory & "\DYN_MODE" & Convert.ToString(iEval) & "_scaled-STEP" & Convert.ToString(analysis) & ".txt")
                Catch ex As Exception
                End Try
            Next

            Try
                My.Computer.FileSystem.DeleteFile(Directory & "\VM_scaled_bottom-STEP" & Convert.ToString(analysis) & ".txt")
            Catch ex As Exception
            End Try
            Try
                My.Computer.FileSystem.DeleteFile(Directory & "\VM_scaled_top-STEP" & Convert.ToString(analysis) & ".txt")
            Catch ex As Exception
            End Try
            Try
                My.Computer.FileSystem.DeleteFile(Directory & "\VM_scaled_envelope-STEP" & Convert.ToString(analysis) & ".txt")
            Catch ex As Exception
            End Try
            Try
                My.Computer.FileSystem.DeleteFile(Directory & "\SIGYY_scaled_bottom-STEP" & Convert.ToString(analysis) & ".txt")
            Catch ex As Exception
            End Try
            Try
                My.Computer.FileSystem.DeleteFile(Directory & "\SIGYY_scaled_top-STEP" & Convert.ToString(analysis) & ".txt")
            Catch ex As Exception
            End Try
            Try
                My.Computer.FileSystem.DeleteFile(Directory & "\SIGYY_scaled_envelope-STEP" & Convert.ToString(analysis) & ".txt")
            Catch ex As Exception
            End Try
            Try
                My.Computer.FileSystem.DeleteFile(Directory & "\SIGXY_scaled_bottom-STEP" & Convert.ToString(analysis) & ".txt")
            Catch ex As Exception
            End Try
            Try
                My.Computer.FileSystem.DeleteFile(Directory & "\SIGXY_scaled_top-STEP" & Convert.ToString(analysis) & ".txt")
            Catch ex As Exception
            End Try
            Try
                My.Computer.FileSystem.DeleteFile(Directory & "\SIGXY_scaled_envelope-STEP" & Convert.ToString(analysis) & ".txt")
            Catch ex As Exception
            End Try
            Try
                My.Computer.FileSystem.DeleteFile(Directory & "\SIGYZ_scaled_bottom-STEP" & Convert.ToString(analysis) & ".txt")
            Catch ex As Exception
            End Try
            Try
                My.Computer.FileSystem.DeleteFile(Directory & "\SIGYZ_scaled_top-STEP" & Convert.ToString(analysis) & ".txt")
            Catch ex As Exception
            End Try
            Try
                My.Computer.FileSystem.DeleteFile(Directory & "\SIGYZ_scaled_envelope-STEP" & Convert.ToString(analysis) & ".txt")
            Catch ex As Exception
            End Try
        Next

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Initializing renderer
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        'creating lookat and perspective view
        If (IsCurved = 0) Then
            ' For a straight model, the camera sits 2000 units toward negative X and looks at X =
            ' 0.
            camera(0) = -2000
            target(0) = 0 'coordinate system is contained on a vertical plane passing at the center of the circle defining the girders spatial location
        ElseIf (IsCurved = 1) Then
            If (CurvatureOrientation = "Left") Then
                ' For a left-curving model, the target X is the arc's mid-angle point,
                ' Radius*12*cos(theta/2). For theta = 0.2 that is about 0.995 of the scaled
                ' radius. Right curvature mirrors this to negative X. Any other orientation string
                ' leaves camera(0) and target(0) unchanged.
                camera(0) = Radius * 12 - 2000
                target(0) = Radius * 12 * Math.Cos(theta / 2)
            ElseIf (CurvatureOrientation = "Right") Then
                camera(0) = -(Radius * 12 + 2000)
                target(0) = -Radius * 12 * Math.Cos(theta / 2)
            End If
        End If
        camera(1) = -2000
        camera(2) = 2000
        If (IsCurved = 0) Then
            ' For a straight model, the target Y is the midpoint of the first girder's first
            ' member for step index analysis - 1. For example, a start of 0 and an end of 1200
            ' give 600.
            target(1) = (startsAll(analysis - 1, 0, 0) + endsAll(analysis - 1, 0, 0)) / 2 'approximation
        Else
            ' For a curved model, the target Y is the Y coordinate of the arc's midpoint,
            ' Radius*12*sin(theta/2).
            target(1) = Radius * 12 * Math.Sin(theta / 2)
        End If
        ' The target height is BFT(0) plus half of WD(0), taken from the first girder.
        target(2) = BFT(0) + WD(0) / 2

        ' The up vector (0,0,1) makes +Z point up on screen.
        lookat = Matrix4.LookAt(camera(0), camera(1), camera(2), target(0), target(1), target(2), 0, 0, 1)

        fieldOfView = 0.3
        ' The field of view is 0.3 radians with a fixed 4:3 aspect ratio. The clip range runs from
        ' 1 to 51000, which must contain the whole model or parts of it will be clipped.
        perspective = Matrix4.CreatePerspectiveFieldOfView(fieldOfView, 4 / 3, 1, 51000)


        Label5.Text = ""
        Label6.Text = ""
        PictureBox1.Hide()
        Label7.Text = ""
        Label8.Text = ""
        NumericUpDown1.Hide()
        Label10.Text = "Step: " & Convert.ToString(analysis)
        NumericUpDown3.Hide()
        NumericUpDown4.Hide()
        Label1224.Hide()
        ' Places the label 143 pixels left of the GL control's right edge, so it tracks the
        ' control's current width.
        Label1224.Location = New Point(GlControl1.Width - 143, 24)
        NumericUpDown5.Hide()
        NumericUpDown6.Hide()
        ' The step selector runs from 1 to the total number of analysis and pour steps.
        NumericUpDown2.Maximum = Nanalyses + Npours
        NumericUpDown2.Value = 1

        ReDim nLoadIncr(Nanalyses + Npours - 1)
        For analysis As Integer = 0 To Nanalyses + Npours - 1
            nLoadIncr(analysis) = 0
        Next
        ' Counts the NL-SOLUTION increment files that exist for each step, checking numbers 1 to
        ' 100. A gap in the numbering still counts the files found after it. The count for step k
        ' is stored at index k - 1.
        For analysis As Integer = 1 To Nanalyses + Npours
            For iIncr As Integer = 1 To 100
                Try
                    If (My.Computer.FileSystem.FileExists(Directory & "\NL-SOLUTION-STEP" & Convert.ToString(analysis) & "-INCR" & Convert.ToString(iIncr) & ".txt")) Then
                        nLoadIncr(analysis - 1) = nLoadIncr(analysis - 1) + 1
                    End If
                Catch ex As Exception
                End Try
            Next
        Next
        Try
            ' Sets the increment selector's maximum from the first step's count. If that count is
            ' 0, setting Value to 1 falls outside the allowed range and throws, and the Try
            ' swallows the exception.
            NumericUpDown5.Maximum = nLoadIncr(0)
            NumericUpDown5.Value = 1
        Catch ex As Exception
        End Try


        RadioButton1.Checked = True
        ' The default view is the geometry of step 1. The later lookups with analysis - 1
        ' therefore read index 0.
        viewGeom = 1
        analysis = 1
        Try
            NumericUpDown3.Value = 1
        Catch ex As Exception
        End Try
        Try
            NumericUpDown6.Value = 1
        Catch ex As Exception
        End Try

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'View Settings
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        perspectiveView = 0 '1 = perspective view; 0 = orthogonal view
        leftIsometricView = 1


        ' The orthographic bounds are centered on the GL control in pixel units. For example, an
        ' 800x600 control gives -400 to 400 and -300 to 300.
        ortho(0) = -GlControl1.Width / 2
        ortho(1) = GlControl1.Width / 2
        ortho(2) = -GlControl1.Height / 2
        ortho(3) = GlControl1.Height / 2
        displayAxes = 1
        displaySupports = 1
        hp = 10
        sp = 7
        springL = 5
        displayPointLoads = 1
        hpl = 10
        spl = 7
        lpl = 15
        viewReactions = 0
        RFontSpace = 15

        ''''''''''''''''''''''''''''''''''''''''''''''''
        'Loading nodal values
        ''''''''''''''''''''''''''''''''''''''''''''''''
        IO.VB.ReadReactions()
        ' Reactions are read and scaled geometry is written only after the stale scaled files
        ' above have been deleted.
        IO.VB.WriteScaledGeometry()

        If (IsCurved = 0) Then
            ' Curved models use a negative mode-shape scale, which flips the sign of the plotted
            ' mode displacement. The deflected-shape scale is the same for both model types.
            scaleModeShape = 5
            scaleModeShapeDyn = 5
            scaleDeflectedShape = 9.313225746154785
        ElseIf (IsCurved = 1) Then
            scaleModeShape = -5
            scaleModeShapeDyn = -5
            scaleDeflectedShape = 9.313225746154785
        End If
        viewLabels = 1
        viewRainbow = 0

        ReDim nEigenvalues(Nanalyses + Npours - 1)
        For analysis As Integer = 0 To Nanalyses + Npours - 1
            nEigenvalues(analysis) = 0
        Next
        ' Counts the buckling-mode files per step, from MODE1 up to MODE100, using the same
        ' 1-based step numbering as the deletions.
        For analysis As Integer = 1 To Nanalyses + Npours
            For iEval As Integer = 1 To 100
                Try
                    If (My.Computer.FileSystem.FileExists(Directory & "\MODE" & Convert.ToString(iEval) & "-STEP" & Convert.ToString(analysis) & ".txt")) Then
                        nEigenvalues(analysis - 1) = nEigenvalues(analysis - 1) + 1
                    End If
                Catch ex As Exception
                End Try
            Next
        Next

        ReDim nEigenvaluesDyn(Nanalyses + Npours - 1)
        For analysis As Integer = 0 To Nanalyses + Npours - 1
            nEigenvaluesDyn(analysis) = 0
        Next
        ' Counts the dynamic-mode files per step, from DYN_MODE1 up to DYN_MODE5.
        For analysis As Integer = 1 To Nanalyses + Npours
            For iEval As Integer = 1 To 5
                Try
                    If (My.Computer.FileSystem.FileExists(Directory & "\DYN_MODE" & Convert.ToString(iEval) & "-STEP" & Convert.ToString(analysis) & ".txt")) Then
                        nEigenvaluesDyn(analysis - 1) = nEigenvaluesDyn(analysis - 1) + 1
                    End If
                Catch ex As Exception
                End Try
            Next
        Next
        Try
            ' Limits the mode selectors to the current step's counts. When there are no steps the
            ' arrays are empty, the index is out of range, and the Try leaves the maxima as they
            ' were.
            NumericUpDown3.Maximum = nEigenvalues(analysis - 1)
        Catch ex As Exception
        End Try
        Try
            NumericUpDown6.Maximum = nEigenvaluesDyn(analysis - 1)
        Catch ex As Exception
        End Try


    End Sub

End Class
