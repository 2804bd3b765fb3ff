''' <summary>
''' Analysis > Run: IO.VB.InputFileMain writes the solver input of a model entered as the wizard
''' forms store it, and Run counts the mode files the solver left in C:\Temp and moves the result
''' files into the model folder. Run starts the solver at a fixed path and waits for it in the same
''' handler, so a program must stand there: the setup puts a copy of the built stand-in at that path,
''' which it reads from src/Run.vb. The files the tests check are written by the tests themselves.
''' </summary>
Public Class RunTests
    Inherits ModelTest

    ''' <summary>
    ''' Two straight girders of 200 ft on supports at 0, 100 and 200 ft, two profiles, one erection
    ''' step and one point load per girder, stored as the wizard forms store them; the Combinations
    ''' form's Load then lists the loads and its Save stores the combination of the user's grid.
    ''' </summary>
    Private Shared Sub NewTwoSpanModel()
        StartTwoGirderModel()
        Variables.Spacing(1) = 10.0
        HasSupports = 1 : IsErectionAnalysis = 1 : HasPointLoads = 1
        E = 29000 : Nu = 0.3 : GammaS = 490
        ReDim Ncriticalpoints(1) : ReDim Criticalpoints(1, 2)
        ReDim Mesh(1, 1) : ReDim Segment_Xsection(1, 1) : ReDim Variables.Elevation(1, 1, 1)
        Ncritical_all = 3 : NWebElts = 4 : NBFElts = 4
        ReDim Nxframes(1) : ReDim NaddSupports(1) ' as the Segments form's Next leaves them for a model with none
        For g = 0 To 1
            Lengths(g) = 200.0
            Nsupports(g) = 3 : SupportsType(g, 0) = 1
            Ncriticalpoints(g) = 3
            For s = 0 To 2
                Variables.Supports(g, s) = 100.0 * s
                Criticalpoints(g, s) = (100.0 * s).ToString("0.000")
            Next
            For s = 0 To 1
                Mesh(g, s) = 18 : Segment_Xsection(g, s) = s + 1
            Next
            Variables.Elevation(g, 1, 0) = -0.3125 : Variables.Elevation(g, 1, 1) = -0.3125
            NpointLoads(g) = 1
        Next
        Nxsections = 2
        TFW = {12, 12, 0} : TFT = {0.4375, 0.4375, 0} : WD = {36, 36, 0} : WT = {0.4375, 0.4375, 0}
        BFW = {45, 45, 0} : BFT = {0.4375, 0.75, 0} : TW = {63, 63, 0} : WidthRatio = {1, 1, 0}
        Variables.PointLoads(0, 0, 0) = 50 : Variables.PointLoads(0, 0, 1) = 5 : Variables.PointLoads(0, 0, 2) = -20 : Variables.PointLoads(0, 0, 3) = 3
        Variables.PointLoads(1, 0, 0) = 150 : Variables.PointLoads(1, 0, 1) = 5 : Variables.PointLoads(1, 0, 2) = -10 : Variables.PointLoads(1, 0, 3) = 3
        Nanalyses = 1 : NdroppedInMembers = 0
        ReDim Starts(1, 2, 0) : ReDim Ends(1, 2, 0)
        Ends(0, 0, 0) = 200.0 : Ends(0, 1, 0) = 200.0
        Dim combinations As New Combinations()
        combinations.Show()
        Dim grid = CType(combinations.Controls.Find("DataGridView1", True)(0), DataGridView)
        For row = 0 To 2
            grid.Item(6, row).Value = 1 : grid.Item(7, row).Value = 1
        Next
        Press(combinations, "Button3_Click")
        combinations.Close()
    End Sub

    ''' <summary>The numbers listed under a section keyword, up to the next keyword.</summary>
    Private Shared Function Section(lines As String(), keyword As String) As String()
        Dim values As New List(Of String)
        Dim i = Array.IndexOf(lines, keyword) + 1
        Assert.True(i > 0, keyword & " is missing")
        Dim x As Double
        Do While i < lines.Length AndAlso (lines(i).StartsWith(" ") OrElse lines(i) = "" OrElse Double.TryParse(lines(i), x))
            If Double.TryParse(lines(i).Trim(), x) Then values.Add(lines(i).Trim())
            i += 1
        Loop
        Return values.ToArray()
    End Function

    <Fact>
    Public Sub InputFileMainWritesTheModelsSections()
        NewTwoSpanModel()
        ' As Run does: the model is saved (which also lists the supports of all girders), then written.
        IO.VB.SaveFile(Path.GetTempFileName())
        Dim input = Path.GetTempFileName()
        IO.VB.InputFileMain(input)
        Dim lines = File.ReadAllLines(input)

        Assert.Equal({"2"}, Section(lines, "NGIRDERS"))
        Assert.Equal({"2400", "2400"}, Section(lines, "LENGTHS"))
        Assert.Equal({"0", "120"}, Section(lines, "SPACING"))
        ' Supports: count, locations in inches, 1-based girder lines, types (1 pin, 0 roller).
        Assert.Equal(Split("6 0 1200 2400 0 1200 2400 1 1 1 2 2 2 1 0 0 1 0 0"), Section(lines, "SUPPORTS"))
        ' Key points stay in feet, as the segment generator wrote them.
        Assert.Equal(Split("3 3 0.000 100.000 200.000 3 0.000 100.000 200.000"), Section(lines, "KEY POINTS"))
        ' Element counts across the web and bottom flange, then half the mesh size of each segment.
        Assert.Equal(Split("4 4 9 9 9 9"), Section(lines, "MESH"))
        Dim profiles = Section(lines, "CROSS-SECTIONAL PROFILES")
        Assert.Equal(Split("2 45 45 0.4375 0.75"), profiles.Take(5).ToArray())
        Assert.Equal(Split("1 2 1 2"), profiles.Skip(profiles.Length - 4).ToArray())
        ' Point loads: count, girder, location (ft), cross-section point, magnitude, direction.
        Assert.Equal(Split("2 1 2 50 150 5 5 -20 -10 3 3"), Section(lines, "POINT LOADS"))
        ' One step: both girders erected from 0 to 200 ft; every load active with factor 1.
        Assert.Equal(Split("1 0 0 0 2400 2400"), Section(lines, "SEQUENCE"))
        Assert.Equal(Split("1 1 1 1 1 1"), Section(lines, "LOAD COMBINATIONS"))
        Assert.Equal("END", lines.Last())
    End Sub

    ''' <summary>
    ''' Puts a copy of the built solver stand-in where Run starts it: the path named in src/Run.vb, which
    ''' under Mono is looked for at the root (drive dropped) and opened under its literal name in the
    ''' working folder.
    ''' </summary>
    Private Shared Sub PlaceSolver()
        Dim root = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(root, "src", "Run.vb"))
            root = Path.GetDirectoryName(root.TrimEnd("/"c))
        Loop
        Dim built = Path.Combine(root, "stubs", "Solver", "bin", "Debug", "net48", "Solver.exe")
        Assert.True(File.Exists(built), "build the stand-in first (scripts/start.sh does): " & built)
        Dim solver = System.Text.RegularExpressions.Regex.Match(File.ReadAllText(Path.Combine(root, "src", "Run.vb")), """(C:\\[^""]*\.exe)""").Groups(1).Value
        File.Copy(built, solver, True)
        Dim rooted = "/" & solver.Substring(3).Replace("\", "/")
        If Not File.Exists(rooted) Then
            System.IO.Directory.CreateDirectory(Path.GetDirectoryName(rooted))
            File.Copy(built, rooted)
        End If
    End Sub

    <Fact>
    Public Sub RunCountsTheModesAndMovesTheResultsIntoTheModelFolder()
        PlaceSolver()
        NewTwoSpanModel()
        Variables.Directory = Path.Combine(Path.GetTempPath(), "run-" & Guid.NewGuid().ToString("N"))
        System.IO.Directory.CreateDirectory(Variables.Directory)
        FileName = Variables.Directory & "\Model"
        SavedBefore = 1
        ' A result of an earlier run of this model, and the modes a solver run with buckling leaves.
        File.WriteAllText(Variables.Directory & "\MODE3-STEP1.txt", "old")
        ' A file of the user's own in the chosen folder.
        File.WriteAllText(Variables.Directory & "\notes.txt", "mine")
        For Each name In {"MODE1-STEP1.txt", "MODE2-STEP1.txt", "DYN_MODE1-STEP1.txt"}
            File.WriteAllText("C:\Temp\" & name, name)
        Next

        Dim run As New Run()
        run.Show()
        Press(run, "Button1_Click")
        ' What the run and the viewer left queued is handled here, not during the next test's message boxes.
        For k = 1 To 20
            Application.DoEvents() : Threading.Thread.Sleep(25)
        Next

        Assert.Equal({2}, nEigenvalues)
        Assert.Equal({1}, nEigenvaluesDyn)
        For Each name In {"MODE1-STEP1.txt", "MODE2-STEP1.txt", "DYN_MODE1-STEP1.txt"}
            Assert.Equal(name, File.ReadAllText(Variables.Directory & "\" & name))
            Assert.False(File.Exists("C:\Temp\" & name))
        Next
        Assert.False(File.Exists(Variables.Directory & "\MODE3-STEP1.txt"))
        Assert.Equal("mine", File.ReadAllText(Variables.Directory & "\notes.txt"))
        ' The input and the model stay with the results; the solver's input no longer in C:\Temp.
        Assert.Contains("POINT LOADS", File.ReadAllLines(Variables.Directory & "\INPUT_PRO.in"))
        Assert.False(File.Exists("C:\Temp\INPUT_PRO.in"))
        Assert.True(File.Exists(FileName))
    End Sub

End Class
