''' <summary>
''' The chart forms read the result files a run leaves in the model folder: each test writes small
''' files as the solver does, opens the form as the menu does and checks the series it plotted, then
''' picks another location, step or girder and checks the chart read again.
''' </summary>
Public Class ChartsTests
    Inherits ModelTest

    ''' <summary>
    ''' A run's model values for a model of two girders, 10 ft and 20 ft long, of three steps, whose
    ''' cross-sections have the given number of web and flange elements; results go to a new folder.
    ''' </summary>
    Private Shared Sub NewRun(elements As Integer)
        ' Main_Load sets this culture; the files are written and read with it.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Variables.Directory = Path.Combine(Path.GetTempPath(), "dorveto-" & Guid.NewGuid().ToString("N"), "model")
        System.IO.Directory.CreateDirectory(Path.GetDirectoryName(Variables.Directory))
        Ngirders = 2
        Lengths = {10.0, 20.0}
        NWebElts = elements : NBFElts = elements
        Nanalyses = 3 : Npours = 0
    End Sub

    ''' <summary>Writes a result file under the name Run gives it in the model folder.</summary>
    Private Shared Sub WriteResult(name As String, lines As IEnumerable(Of String))
        File.WriteAllLines(Variables.Directory & "\" & name, lines)
    End Sub

    ' Girder 1 has stations at 0, 60 and 120 in, girder 2 at 0 and 240 in.
    Private Shared ReadOnly Stations As Double()() = {New Double() {1, 0}, New Double() {1, 60}, New Double() {1, 120}, New Double() {2, 0}, New Double() {2, 240}}

    ''' <summary>
    ''' A cross-section result file: one block of lines per station, line k of a block holding node k
    ''' of the cross-section as "girder station value1 value2 value3".
    ''' </summary>
    Private Shared Function Blocks(blockLines As Integer, values As Func(Of Double, Double, Integer, Double())) As List(Of String)
        Dim lines As New List(Of String)
        For Each s In Stations
            For k = 1 To blockLines
                lines.Add(s(0) & " " & s(1).ToString("0.000000") & " " & String.Join(" ", values(s(0), s(1), k).Select(Function(v) v.ToString("0.000000"))))
            Next
        Next
        Return lines
    End Function

    ''' <summary>The points of a series as (x, y) pairs, rounded to 6 decimals.</summary>
    Private Shared Function Points(chart As DataVisualization.Charting.Chart, series As String) As Double()()
        Return chart.Series(series).Points.Select(Function(p) New Double() {Math.Round(p.XValue, 6), Math.Round(p.YValues(0), 6)}).ToArray()
    End Function

    Private Shared Function SeriesNames(chart As DataVisualization.Charting.Chart) As String()
        Return chart.Series.Select(Function(s) s.Name).OrderBy(Function(n) n).ToArray()
    End Function

    <Fact>
    Public Sub DisplacementsPlotTheChosenComponentAtTheChosenNodeAlongEachGirder()
        NewRun(4)
        ' Node k moves k/100 in x, station/1000 in y and -k * girder/10 in z; step 2 moves twice as much.
        For st = 1 To 2
            Dim f = st
            WriteResult("CHARTS-DISPLACEMENTS-" & st & ".txt", Blocks(33, Function(g, y, k) {f * k / 100, f * y / 1000, -f * k * g / 10}))
        Next

        Dim form As New ChartsDisplacements()
        form.Show()

        ' At load: step 1, vertical component (3), location 9, which is line 17 of a 33-line block.
        Assert.True(form.Chart1.Visible)
        Assert.Equal({"Girder 1", "Girder 2"}, SeriesNames(form.Chart1))
        Assert.Equal(New Double()() {New Double() {0, -1.7}, New Double() {0.5, -1.7}, New Double() {1, -1.7}}, Points(form.Chart1, "Girder 1"))
        Assert.Equal(New Double()() {New Double() {0, -3.4}, New Double() {1, -3.4}}, Points(form.Chart1, "Girder 2"))

        ' Location 1 of step 2, the total displacement: line 1, sqrt(0.02² + (2y/1000)² + 0.2²).
        form.NumericUpDown3.Value = 1
        form.NumericUpDown4.Value = 2
        form.NumericUpDown2.Value = 4
        Press(form, "Button1_Click")
        Assert.Equal(New Double()() {New Double() {0, Math.Round(Math.Sqrt(0.02 ^ 2 + 0.2 ^ 2), 6)},
                                     New Double() {0.5, Math.Round(Math.Sqrt(0.02 ^ 2 + 0.12 ^ 2 + 0.2 ^ 2), 6)},
                                     New Double() {1, Math.Round(Math.Sqrt(0.02 ^ 2 + 0.24 ^ 2 + 0.2 ^ 2), 6)}}, Points(form.Chart1, "Girder 1"))
        form.Close()
    End Sub

    <Fact>
    Public Sub DisplacementsLeaveOutAGirderWhoseDisplayIsNotOne()
        NewRun(4)
        WriteResult("CHARTS-DISPLACEMENTS-1.txt", Blocks(33, Function(g, y, k) {0, 0, -k * g / 10}))
        Dim form As New ChartsDisplacements()
        form.Show()

        form.DataGridView1.Item(1, 0).Value = "0"
        Assert.Empty(Press(form, "Button1_Click"))

        Assert.Equal({"Girder 2"}, SeriesNames(form.Chart1))
        form.Close()
    End Sub

    <Fact>
    Public Sub StressesPlotTheChosenStressLayerAndNodeOfTheChosenStep()
        NewRun(8)
        ' Node k of a 57-line block: bottom layer k, top layer k * 10, envelope station/12; each
        ' stress file and step adds its own offset.
        Dim files = {"VM", "SIGYY", "SIGXY", "SIGYZ"}
        For i = 0 To 3
            For st = 1 To 3
                Dim offset = (i + 1) * 1000 + st * 100
                WriteResult("CHARTS-" & files(i) & "-STRESSES-" & st & ".txt", Blocks(57, Function(g, y, k) {offset + k, offset + k * 10, offset + y / 12}))
            Next
        Next

        Dim form As New ChartsStresses()
        form.Show()

        ' At load: von Mises, step 1, location 9 (line 29 with 8 elements), envelope layer (3).
        Assert.True(form.Chart1.Visible)
        Assert.Equal(New Double()() {New Double() {0, 1100}, New Double() {0.5, 1105}, New Double() {1, 1110}}, Points(form.Chart1, "Girder 1"))

        ' Syy, step 3, location 16 (line 53 + 2 = 55), bottom layer.
        form.RadioButton2.Checked = True
        form.NumericUpDown1.Value = 3
        form.NumericUpDown2.Value = 16
        form.NumericUpDown3.Value = 1
        Press(form, "Button1_Click")
        Assert.True(form.Chart2.Visible)
        Assert.False(form.Chart1.Visible)
        Assert.Equal(New Double()() {New Double() {0, 2355}, New Double() {0.5, 2355}, New Double() {1, 2355}}, Points(form.Chart2, "Girder 1"))
        Assert.Equal(New Double()() {New Double() {0, 2355}, New Double() {1, 2355}}, Points(form.Chart2, "Girder 2"))

        ' Location 2 (line 3) of Syz, top layer.
        form.RadioButton4.Checked = True
        form.NumericUpDown2.Value = 2
        form.NumericUpDown3.Value = 2
        Press(form, "Button1_Click")
        Assert.Equal(New Double()() {New Double() {0, 4330}, New Double() {1, 4330}}, Points(form.Chart4, "Girder 2"))
        form.Close()
    End Sub

    <Fact>
    Public Sub StressLayerHelpExplainsTheThreeLayers()
        NewRun(4)
        WriteResult("CHARTS-VM-STRESSES-1.txt", Blocks(33, Function(g, y, k) {1, 2, 3}))
        Dim form As New ChartsStresses()
        form.Show()

        Dim messages = Press(form, "Button4_Click")

        Assert.Equal(1, messages.Count)
        Assert.Contains("bottom integration layer ('1')", messages(0))
        Assert.Contains("envelope", messages(0))
        form.Close()
    End Sub

    <Fact>
    Public Sub StressesOfAlmostZeroKeepAnAxisFromMinusOneToOne()
        NewRun(4)
        WriteResult("CHARTS-VM-STRESSES-1.txt", Blocks(33, Function(g, y, k) {0, 0, 0.001}))
        Dim form As New ChartsStresses()
        form.Show()

        Assert.Equal(-1.0, form.Chart1.ChartAreas(0).AxisY.Minimum)
        Assert.Equal(1.0, form.Chart1.ChartAreas(0).AxisY.Maximum)
        Assert.Equal(0.5, form.Chart1.ChartAreas(0).AxisY.Interval)
        Assert.Equal(0.001, Points(form.Chart1, "Girder 1")(0)(1))
        form.Close()
    End Sub

    <Fact>
    Public Sub MomentAndShearDiagramsPlotEachGirderAndLeaveOutTheDappedZone()
        NewRun(4)
        WriteResult("CHARTS-MOMENT-1.txt", {"1 0.000000 0.000000", "1 60.000000 150.500000", "1 120.000000 0.000000", "2 0.000000 0.000000", "2 240.000000 -20.000000"})
        WriteResult("CHARTS-SHEAR-2.txt", {"1 0.000000 12.000000", "1 60.000000 D-ZONE", "1 120.000000 -12.000000", "2 0.000000 4.000000", "2 240.000000 -4.000000"})

        Dim form As New MomentShearDiagrams()
        form.Show()

        Assert.True(form.Chart1.Visible)
        Assert.Equal(New Double()() {New Double() {0, 0}, New Double() {0.5, 150.5}, New Double() {1, 0}}, Points(form.Chart1, "Girder 1"))
        Assert.Equal(New Double()() {New Double() {0, 0}, New Double() {1, -20}}, Points(form.Chart1, "Girder 2"))
        Assert.Equal(150.5, form.Chart1.ChartAreas(0).AxisY.Maximum)
        Assert.Equal(-20.0, form.Chart1.ChartAreas(0).AxisY.Minimum)

        ' The shear of step 2, with girder 2 left out.
        form.RadioButton2.Checked = True
        form.NumericUpDown1.Value = 2
        form.DataGridView1.Item(1, 1).Value = "0"
        Press(form, "Button1_Click")
        Assert.True(form.Chart2.Visible)
        Assert.False(form.Chart1.Visible)
        Assert.Equal({"Girder 1"}, SeriesNames(form.Chart2))
        Assert.Equal(New Double()() {New Double() {0, 12}, New Double() {1, -12}}, Points(form.Chart2, "Girder 1"))
        form.Close()
    End Sub

    <Fact>
    Public Sub MomentDiagramLeavesTheDappedZoneOutOfItsRange()
        NewRun(4)
        WriteResult("CHARTS-MOMENT-1.txt", {"1 0.000000 0.000000", "1 60.000000 D-ZONE", "1 120.000000 -30.000000"})

        Dim form As New MomentShearDiagrams()
        form.Show()

        Assert.Equal(New Double()() {New Double() {0, 0}, New Double() {1, -30}}, Points(form.Chart1, "Girder 1"))
        Assert.Equal(-30.0, form.Chart1.ChartAreas(0).AxisY.Minimum)
        form.Close()
    End Sub

    ' Cross-frame force records as the solver writes them: kind, member, sub-type, the two end points,
    ' the axial force, the girder and, for lateral trusses, the direction.
    Private Shared Function Member(kind As String, subType As Integer, force As Double, girder As Integer, Optional direction As String = "") As String
        Return kind & " 1 " & subType & " 0.000000 0.000000 61.500000 50.000000 60.000000 61.500000 " & force.ToString("0.000000") & " " & girder & If(direction = "", "", " " & direction)
    End Function

    <Fact>
    Public Sub BraceForcesPlotEachMemberTypeOfEachGirderInFileOrder()
        NewRun(4)
        WriteResult("CROSS-FRAME-FORCES-STEP1.txt", {
            Member("kf", 2, 99, 1),
            Member("lt", 0, -1.5, 1, "1"), Member("lt", 0, 2.5, 1, "2"), Member("lt", 0, -3.5, 1, "1"),
            Member("st", 2, -4, 1), Member("xf", 2, -5, 1), Member("xf", 3, 6, 1), Member("xf", 4, -6, 1),
            Member("lt", 0, 7, 2, "1"), Member("lt", 0, 8, 2, "1"),
            " END", Member("lt", 0, 100, 1, "1")})
        WriteResult("CROSS-FRAME-FORCES-STEP2.txt", {Member("lt", 0, -9, 1, "1"), " END"})

        Dim form As New LateralTForces()
        form.Show()

        Assert.True(form.Chart1.Visible)
        Assert.Equal({"Girder 1 - Lateral trusses - Direction 1", "Girder 1 - Lateral trusses - Direction 2", "Girder 1 - Struts",
                      "Girder 1 - X-frames diagonals - Direction 1", "Girder 1 - X-frames diagonals - Direction 2",
                      "Girder 2 - Lateral trusses - Direction 1"}, SeriesNames(form.Chart1))
        Assert.Equal(New Double()() {New Double() {1, -1.5}, New Double() {2, -3.5}}, Points(form.Chart1, "Girder 1 - Lateral trusses - Direction 1"))
        Assert.Equal(New Double()() {New Double() {1, -4}, New Double() {2, -5}}, Points(form.Chart1, "Girder 1 - Struts"))
        Assert.Equal(New Double()() {New Double() {1, 6}}, Points(form.Chart1, "Girder 1 - X-frames diagonals - Direction 1"))
        ' Girder 2's members are numbered from 1 again.
        Assert.Equal(New Double()() {New Double() {1, 7}, New Double() {2, 8}}, Points(form.Chart1, "Girder 2 - Lateral trusses - Direction 1"))
        Assert.Equal(8.0, form.Chart1.ChartAreas(0).AxisY.Maximum)
        Assert.Equal(-6.0, form.Chart1.ChartAreas(0).AxisY.Minimum)

        ' Struts left out, then step 2.
        form.DataGridView2.Item(1, 2).Value = "0"
        Press(form, "Button1_Click")
        Assert.DoesNotContain("Girder 1 - Struts", SeriesNames(form.Chart1))
        form.NumericUpDown4.Value = 2
        Press(form, "Button1_Click")
        Assert.Equal({"Girder 1 - Lateral trusses - Direction 1"}, SeriesNames(form.Chart1))
        Assert.Equal(New Double()() {New Double() {1, -9}}, Points(form.Chart1, "Girder 1 - Lateral trusses - Direction 1"))
        form.Close()
    End Sub

    <Fact>
    Public Sub BraceForcesNumberTheMembersOfEveryGirderFromOne()
        NewRun(4)
        Ngirders = 3
        WriteResult("CROSS-FRAME-FORCES-STEP1.txt", {
            Member("st", 2, 1, 1), Member("st", 2, 2, 1), Member("st", 2, 3, 2), Member("st", 2, 4, 3), Member("st", 2, 5, 3), " END"})

        Dim form As New LateralTForces()
        form.Show()

        Assert.Equal(New Double()() {New Double() {1, 4}, New Double() {2, 5}}, Points(form.Chart1, "Girder 3 - Struts"))
        Assert.Equal(2.0, form.Chart1.ChartAreas(0).AxisX.Maximum)
        form.Close()
    End Sub

    <Fact>
    Public Sub CrossFrameForcesFollowEachMemberTypeToggleAndNumberEachBayFromOne()
        NewRun(4)
        Ngirders = 10
        ' Sub-type 1 is the bottom chord, 2 the top chord and 3 the first diagonal.
        WriteResult("CROSS-FRAME-FORCES-STEP1.txt", {
            Member("xf", 1, -1, 1), Member("xf", 2, 2, 1), Member("xf", 3, 3, 1), Member("xf", 3, 4, 1),
            Member("xf", 3, 5, 9), Member("xf", 3, 6, 9), " END"})

        Dim form As New BraceForces()
        form.Show()

        ' Bay 9's cross-frames are numbered from 1 again, as bay 1's are.
        Assert.Equal(New Double()() {New Double() {1, 5}, New Double() {2, 6}}, Points(form.Chart1, "Bay 9 - X-frames diagonals - Direction 1"))

        ' The top chords left out: the bottom chords stay.
        form.DataGridView2.Item(1, 2).Value = "0"
        Press(form, "Button1_Click")
        Assert.Equal({"Bay 1 - X-frames bottom chords", "Bay 1 - X-frames diagonals - Direction 1", "Bay 9 - X-frames diagonals - Direction 1"}, SeriesNames(form.Chart1))
        form.Close()
    End Sub

    <Fact>
    Public Sub TrackedDofPlotsLoadRatioAgainstDisplacementOfTheChosenStep()
        NewRun(4)
        Nanalyses = 2
        ' Step 2 is the large displacement step: increment, girder, station, node, direction, DOF,
        ' load ratio and displacement.
        WriteResult("NL-DOF-TRACKED-STEP2.txt", {"1 2 240.000000 9 3 3417 0.1000 -0.050000", "2 2 240.000000 9 3 3417 0.2000 -0.110000", "3 2 240.000000 9 3 3417 0.3000 -0.180000"})

        Dim form As New Track_DOF()
        form.Show()
        ' Step 1 has no tracked DOF: nothing is shown.
        Assert.False(form.Chart1.Visible)

        form.NumericUpDown1.Value = 2
        Assert.True(form.Chart1.Visible)
        Assert.Equal(New Double()() {New Double() {0, 0}, New Double() {-0.05, 0.1}, New Double() {-0.11, 0.2}, New Double() {-0.18, 0.3}}, Points(form.Chart1, "DOF 3417"))
        Assert.True(form.Chart1.Series("DOF 3417").Points.All(Function(p) p.MarkerStyle = DataVisualization.Charting.MarkerStyle.Diamond))
        Assert.Equal("Girder line: 2", form.Label1.Text)
        Assert.Equal("Location along the girder: 20 ft", form.Label2.Text)

        ' Another step hides the chart; coming back draws the same curve once.
        form.NumericUpDown1.Value = 1
        Assert.False(form.Chart1.Visible)
        form.NumericUpDown1.Value = 2
        Assert.Equal(4, form.Chart1.Series("DOF 3417").Points.Count)
        form.Close()
    End Sub

End Class
