''' <summary>
''' The files the Viewer draws, written by IO.VB from small geometry and result files the test
''' writes as the solver does: the scaled geometry with its support pyramids, the deflected shape
''' and its components, the stress layers drawn on it, a buckling mode and a load increment, and
''' the view's export.
''' </summary>
Public Class ViewerFilesTests
    Inherits ModelTest

    ' A 10 x 20 plate (four corners), a line along its edge, and the solver's support record:
    ' sx, then the support point, the three flags (0 draws the pyramid) and the vectors d2, d3, vert.
    Private Shared ReadOnly PlateAndSupport() As String = {
        "v 0 0 0", "v 10 0 0", "v 10 20 0", "v 0 20 0",
        "l 0 0 0", "l 0 20 0",
        "sx 0 0 0", "sxp 5 0 0.5", "sxf 0 1 1", "sxd 0 1 0", "sxd 1 0 0", "sxd 0 0 1"}

    ' Displacements of the same records in the same order (the support does not move).
    Private Shared ReadOnly PlateDisplacements() As String = {
        "v 0 0 -1", "v 0 0 -2", "v 0 0 0", "v 3 0 -4",
        "l 0 0 0", "l 0 0 -1",
        "sx 0 0 0", "sxp 5 0 0.5", "sxf 0 1 1", "sxd 0 1 0", "sxd 1 0 0", "sxd 0 0 1"}

    ''' <summary>A fresh results folder for step 1 of one step, with the Viewer's load-time settings.</summary>
    Private Shared Sub NewResults()
        ' Main_Load sets this culture; the files are written and read with it.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Dim folder = Path.Combine(Path.GetTempPath(), "dorveto-" & Guid.NewGuid().ToString("N"))
        Variables.Directory = Path.Combine(folder, "model")
        System.IO.Directory.CreateDirectory(Variables.Directory)
        analysis = 1 : mode = 1 : loadIncr = 1
        hp = 10 : sp = 7
        scaleDeflectedShape = 10 : scaleModeShape = 5 : MaxVtoDisplay = 0
        ReDim uvmax(0) : ReDim uv1max(0) : ReDim uv1min(0) : ReDim uv2max(0) : ReDim uv2min(0) : ReDim uv3max(0) : ReDim uv3min(0)
        ReDim vmBottomMax(0) : ReDim vmTopMax(0) : ReDim vmEnvelopeMax(0)
        ReDim syyBottomMax(0) : ReDim syyBottomMin(0) : ReDim syyTopMax(0) : ReDim syyTopMin(0) : ReDim syyEnvelopeMax(0) : ReDim syyEnvelopeMin(0)
        ReDim Xmax(0) : ReDim lambda(0, 99)
    End Sub

    ''' <summary>Writes a result file as the solver does: its records, then " END".</summary>
    Private Shared Sub WriteResult(name As String, records() As String)
        File.WriteAllLines(Variables.Directory & "\" & name, records.Concat({" END"}))
    End Sub

    ''' <summary>The records of a written file, each split into its tokens.</summary>
    Private Shared Function ReadRecords(name As String) As List(Of String())
        Return File.ReadAllLines(Variables.Directory & "\" & name).Select(Function(l) l.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)).ToList()
    End Function

    Private Shared Function Numbers(record() As String, first As Integer, count As Integer) As Double()
        Return record.Skip(first).Take(count).Select(Function(t) Convert.ToDouble(t)).ToArray()
    End Function

    <Fact>
    Public Sub ScaledGeometryKeepsEachRecordAndAddsThePyramidOfEachFreeSupportDirection()
        NewResults()
        ' A stiffener plate keeps its own tag; a second support with every flag set draws nothing.
        WriteResult("GEOMETRY-STEP1.txt", PlateAndSupport.Concat({"vst 0 0 0", "vst 0 0 5", "vst 0 20 5", "vst 0 20 0"}).
                    Concat({"sx 0 0 0", "sxp 5 20 0.5", "sxf 1 1 1", "sxd 0 1 0", "sxd 1 0 0", "sxd 0 0 1"}).ToArray())

        IO.VB.WriteScaledGeometry()

        Dim records = ReadRecords("GEOMETRY_scaled-STEP1.txt")
        Assert.Equal({"v", "v", "v", "v", "l", "l", "vst", "vst", "vst", "vst"}, records.Take(10).Select(Function(r) r(0)))
        Assert.Equal({10.0, 20.0, 0.0}, Numbers(records(2), 1, 3))
        Assert.Equal({0.0, 20.0, 5.0}, Numbers(records(8), 1, 3))
        ' One pyramid, for the first direction: apex at the support point, base hp back along d2,
        ' sp wide across d3 and vert. Four triangles, then the base.
        Dim s3 = records.Where(Function(r) r(0) = "s3").ToList()
        Dim s4 = records.Where(Function(r) r(0) = "s4").ToList()
        Assert.Equal(12, s3.Count)
        Assert.Equal({5.0, 0.0, 0.5}, Numbers(s3(0), 1, 3))
        Assert.Equal({1.5, -10.0, -3.0}, Numbers(s3(1), 1, 3))
        Assert.Equal({1.5, -10.0, 4.0}, Numbers(s3(2), 1, 3))
        Assert.Equal(New Double()() {New Double() {1.5, -10.0, -3.0}, New Double() {1.5, -10.0, 4.0}, New Double() {8.5, -10.0, 4.0}, New Double() {8.5, -10.0, -3.0}},
                     s4.Select(Function(r) Numbers(r, 1, 3)).ToArray())
        Assert.Equal(" END", File.ReadAllLines(Variables.Directory & "\GEOMETRY_scaled-STEP1.txt").Last())
    End Sub

    <Fact>
    Public Sub DeflectedShapeMovesEachPointByTheScaledDisplacementAndColoursItByItsShareOfTheLargest()
        NewResults()
        WriteResult("GEOMETRY-STEP1.txt", PlateAndSupport)
        WriteResult("LINEAR_ELASTIC_SLN-STEP1.txt", PlateDisplacements)

        IO.VB.WriteScaledLinearElasticSln()

        Assert.Equal(5.0F, uvmax(0))
        Dim total = ReadRecords("LINEAR_ELASTIC_SLN_scaled-STEP1.txt")
        Assert.Equal({0.0, 0.0, -10.0, 0.2}, Numbers(total(0), 1, 4))
        Assert.Equal({30.0, 20.0, -40.0, 1.0}, Numbers(total(3), 1, 4))
        Assert.Equal({0.0, 20.0, -10.0, 0.2}, Numbers(total(5), 1, 4))
        ' The support pyramid goes with the deflected shape as with the geometry.
        Assert.Equal(12, total.Where(Function(r) r(0) = "s3").Count())
        ' A component is coloured by its place between the step's least and largest value, which
        ' always include 0; a point with no such component too.
        Dim z = ReadRecords("LINEAR_ELASTIC_SLN_z_scaled-STEP1.txt")
        Assert.Equal(0.75, Convert.ToDouble(z(0)(4)))
        Assert.Equal(1.0, Convert.ToDouble(z(2)(4)))
        Assert.Equal(-4.0F, uv3min(0))
        Assert.Equal(0.0F, uv3max(0))
    End Sub

    <Fact>
    Public Sub VonMisesLayersAreDrawnOnTheDeflectedShapeAsShareOfEachLayerMaximum()
        NewResults()
        WriteResult("GEOMETRY-STEP1.txt", PlateAndSupport)
        WriteResult("LINEAR_ELASTIC_SLN-STEP1.txt", PlateDisplacements)
        WriteResult("VM-STEP1.txt", {"v 1 2 3", "v 2 4 6", "v 4 8 12", "v 0 0 0", "l 1 1 1", "l 2 2 2"})
        IO.VB.WriteScaledLinearElasticSln()

        IO.VB.WriteVonMisesStress()

        Assert.Equal({4.0F, 8.0F, 12.0F}, {vmBottomMax(0), vmTopMax(0), vmEnvelopeMax(0)})
        Dim top = ReadRecords("VM_scaled_top-STEP1.txt")
        Assert.Equal({0.0, 0.0, -10.0, 0.25}, Numbers(top(0), 1, 4))
        Assert.Equal({30.0, 20.0, -40.0, 0.0}, Numbers(top(3), 1, 4))
        Assert.Equal(0.5, Convert.ToDouble(ReadRecords("VM_scaled_bottom-STEP1.txt")(5)(4)))
    End Sub

    <Fact>
    Public Sub WithoutTheScaledDeflectedShapeNoStressFileIsWritten()
        ' The stress views write the deflected shape first: the stress writers read its records.
        NewResults()
        WriteResult("GEOMETRY-STEP1.txt", PlateAndSupport)
        WriteResult("VM-STEP1.txt", {"v 1 2 3", "v 2 4 6", "v 4 8 12", "v 0 0 0", "l 1 1 1", "l 2 2 2"})
        WriteResult("SIGYY-STEP1.txt", {"v 1 2 3", "v 2 4 6", "v 4 8 12", "v 0 0 0", "l 1 1 1", "l 2 2 2"})

        Dim viewer As New Viewer()

        ' Von Mises, then Sigma,yy: each view says that the step has no solution to draw on.
        Dim messages = Press(viewer, "RadioButton4_CheckedChanged").Concat(Press(viewer, "RadioButton7_CheckedChanged")).ToList()

        Assert.False(File.Exists(Variables.Directory & "\VM_scaled_bottom-STEP1.txt"))
        Assert.False(File.Exists(Variables.Directory & "\SIGYY_scaled_bottom-STEP1.txt"))
        Assert.Equal(4, messages.Count)
        Assert.All(messages, Sub(m) Assert.Contains("LINEAR_ELASTIC_SLN", m))
    End Sub

    <Fact>
    Public Sub NormalStressIsColouredBetweenTheLeastAndLargestOfTheLayer()
        NewResults()
        WriteResult("GEOMETRY-STEP1.txt", PlateAndSupport)
        WriteResult("LINEAR_ELASTIC_SLN-STEP1.txt", PlateDisplacements)
        WriteResult("SIGYY-STEP1.txt", {"v -2 1 1", "v 2 1 1", "v 0 1 1", "v 1 1 1", "l -1 1 1", "l 0 1 1"})
        IO.VB.WriteScaledLinearElasticSln()

        IO.VB.WriteSyyStress()

        Assert.Equal({-2.0F, 2.0F}, {syyBottomMin(0), syyBottomMax(0)})
        Dim bottom = ReadRecords("SIGYY_scaled_bottom-STEP1.txt")
        Assert.Equal({0.0, 1.0, 0.5, 0.75, 0.25}, bottom.Take(5).Select(Function(r) Convert.ToDouble(r(4))))
    End Sub

    <Fact>
    Public Sub BucklingModeReadsItsEigenvalueAndMovesThePointsByTheScaledModeShape()
        NewResults()
        WriteResult("GEOMETRY-STEP1.txt", PlateAndSupport)
        ' The eigenvalue, then a line the reader skips, then the mode shape.
        WriteResult("MODE1-STEP1.txt", {"2.5", "mode 1"}.Concat(PlateDisplacements).ToArray())

        IO.VB.WriteScaledModeShape()

        Assert.Equal(2.5F, lambda(0, 0))
        Dim shape = ReadRecords("MODE1_scaled-STEP1.txt")
        Assert.Equal({0.0, 0.0, -5.0, 0.2}, Numbers(shape(0), 1, 4))
        Assert.Equal({15.0, 20.0, -20.0, 1.0}, Numbers(shape(3), 1, 4))
    End Sub

    <Fact>
    Public Sub BucklingViewShowsTheEigenvalueOfTheModeFileItReads()
        NewResults()
        nEigenvalues = {1}
        WriteResult("GEOMETRY-STEP1.txt", PlateAndSupport)
        WriteResult("MODE1-STEP1.txt", {"2.5", "mode 1"}.Concat(PlateDisplacements).ToArray())
        Dim viewer As New Viewer()

        Press(viewer, "RadioButton3_CheckedChanged")

        Assert.Equal("λ = 2.500", viewer.Controls.Find("Label6", True)(0).Text)
    End Sub

    <Fact>
    Public Sub StepChangeShowsThatStepAndItsMaxAndMinInTheViewOnScreen()
        NewResults()
        ReDim uvmax(1) : ReDim uv1max(1) : ReDim uv1min(1) : ReDim uv2max(1) : ReDim uv2min(1) : ReDim uv3max(1) : ReDim uv3min(1)
        ReDim syyBottomMax(1) : ReDim syyBottomMin(1) : ReDim syyTopMax(1) : ReDim syyTopMin(1) : ReDim syyEnvelopeMax(1) : ReDim syyEnvelopeMin(1)
        WriteResult("GEOMETRY-STEP1.txt", PlateAndSupport)
        WriteResult("GEOMETRY-STEP2.txt", PlateAndSupport)
        WriteResult("LINEAR_ELASTIC_SLN-STEP1.txt", PlateDisplacements)
        WriteResult("LINEAR_ELASTIC_SLN-STEP2.txt", {"v 0 0 2", "v 0 0 -6"}.Concat(PlateDisplacements.Skip(2)).ToArray())
        WriteResult("SIGYY-STEP1.txt", {"v 1 2 3", "v 2 4 6", "v 4 8 12", "v 0 0 0", "l 1 1 1", "l 2 2 2"})
        WriteResult("SIGYY-STEP2.txt", {"v 1 2 -5", "v 2 4 6", "v 4 8 7", "v 0 0 0", "l 1 1 1", "l 2 2 2"})
        Dim viewer As New Viewer()
        Dim spinner = Function(name As String) CType(viewer.Controls.Find(name, True)(0), NumericUpDown)
        Dim legend = Function() String.Join(" | ", {"Label10", "Label7", "Label8"}.Select(Function(l) viewer.Controls.Find(l, True)(0).Text))

        ' Uz at step 1, then step 2; Sigma,yy envelope at step 2, then step 1.
        Press(viewer, "RadioButton2_CheckedChanged")
        spinner("NumericUpDown1").Value = 3
        spinner("NumericUpDown2").Value = 2
        Assert.Equal("Step: 2 | Max: 2.000 in | Min: -6.000 in", legend())
        spinner("NumericUpDown4").Value = 3
        Press(viewer, "RadioButton7_CheckedChanged")
        spinner("NumericUpDown2").Value = 1
        Assert.Equal("Step: 1 | Max: 12.000 ksi | Min: 0.000 ksi", legend())
    End Sub

    <Fact>
    Public Sub ZoomToABoxWithNoWidthKeepsTheViewBounds()
        NewResults()
        ortho = {-400.0F, 400.0F, -300.0F, 300.0F}
        FirstCorner = New Integer(1) {} : SecondCorner = New Integer(1) {}
        Dim viewer As New Viewer()
        Press(viewer, "Button22_Click")
        Dim click = viewer.GetType().GetMethod("GlControl1_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)

        ' Two clicks at the same horizontal pixel.
        click.Invoke(viewer, {viewer, New MouseEventArgs(MouseButtons.Left, 1, 100, 50, 0)})
        click.Invoke(viewer, {viewer, New MouseEventArgs(MouseButtons.Left, 1, 100, 80, 0)})

        Assert.Equal({-400.0F, 400.0F, -300.0F, 300.0F}, ortho)
    End Sub

    <Fact>
    Public Sub ExportIntoAFolderThatIsGoneSaysWhyAndBringsTheWindowBack()
        NewResults()
        ' The geometry view is set after the Viewer is built: its spinners' handlers run there.
        Dim viewer As New Viewer()
        Variables.Directory = Path.Combine(Path.GetDirectoryName(Variables.Directory), "gone", "model")
        viewGeom = 1

        ' The capture moves the window off-screen; a failed save still recentres it.
        Dim messages = Press(viewer, "Button31_Click")

        Assert.Single(messages)
        Dim screen = System.Windows.Forms.Screen.GetBounds(viewer)
        Assert.Equal(New Drawing.Point(screen.Width / 2 - viewer.Width / 2, screen.Height / 2 - viewer.Height / 2), viewer.Location)
    End Sub

    <Fact>
    Public Sub LoadIncrementIsScaledIntoItsOwnFile()
        NewResults()
        loadIncr = 2
        WriteResult("GEOMETRY-STEP1.txt", PlateAndSupport)
        WriteResult("NL-SOLUTION-STEP1-INCR2.txt", PlateDisplacements)

        IO.VB.WriteScaledNLSln()

        Dim total = ReadRecords("NL_SLN_scaled-STEP1-INCR2.txt")
        Assert.Equal({30.0, 20.0, -40.0, 1.0}, Numbers(total(3), 1, 4))
        Assert.Equal(5.0F, uvmax(0))
        Assert.Equal(1.0, Convert.ToDouble(ReadRecords("NL_SLN_z_scaled-STEP1-INCR2.txt")(2)(4)))
    End Sub

End Class
