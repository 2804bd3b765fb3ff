''' <summary>
''' K-frame activation steps and uniform loads entered through their forms reach the model file and
''' the solver input; the large displacement form stores its settings; the reactions form lists a
''' step's reactions file. Wrong entries are refused with a message. Supports, springs and point
''' loads counted on a girder keep that girder's own defaults, and the erection sequence keeps the
''' positions typed, pasted or copied down.
''' </summary>
Public Class ActivationAndLoadsTests
    Inherits ModelTest

    ''' <summary>
    ''' A two-girder model (200 and 201.5 ft, three supports each) from the girder-count form, with
    ''' three erection steps, two K-frames on girder 1 and one on girder 2 as ReadFile leaves them
    ''' after Open, and every later form of the wizard switched off.
    ''' </summary>
    Private Shared Function NewModel() As String
        StartTwoGirderModel()
        Variables.Spacing(1) = 9.5
        Lengths(0) = 200.0 : Lengths(1) = 201.5
        HasSupports = 1
        Nsupports(0) = 3 : Nsupports(1) = 3 : NsupportsAll = 6
        For g = 0 To 1
            Variables.Supports(g, 0) = 0.0 : Variables.Supports(g, 1) = 100.0 : Variables.Supports(g, 2) = Lengths(g)
            For s = 0 To 2
                SupportsType(g, s) = 1
            Next
        Next

        IsErectionAnalysis = 1 : Nanalyses = 3 : Npours = 0 : NdroppedInMembers = 0
        ReDim Starts(Nanalyses, Ngirders, NdroppedInMembers)
        ReDim Ends(Nanalyses, Ngirders, NdroppedInMembers)
        HasKframes = 1 : NkframesAll = 3
        Nkframes(0) = 2 : Nkframes(1) = 1
        ReDim Variables.Kframes(1, NkframesAll) : ReDim KframesType(1, NkframesAll) : ReDim ActivateKFGirder(1, NkframesAll)
        Variables.Kframes(0, 0) = 50.0 : Variables.Kframes(0, 1) = 150.0 : Variables.Kframes(1, 0) = 75.0
        For Each f In {New Integer() {0, 0}, New Integer() {0, 1}, New Integer() {1, 0}}
            KframesType(f(0), f(1)) = 1 : ActivateKFGirder(f(0), f(1)) = 1
        Next
        KTopChordA = 5.0 : KDiagonalChordA = 4.0
        SaveActivateKframes = 0 : ResetActivationKF = 0

        HasXframes = 0 : HasExtKframes = 0 : HasSprings = 0 : HasPointLoads = 0 : HasWindLoad = 0
        HasThermalLoads = 0 : IsPlacementAnalysis = 0 : IsBucklingAnalysis = 0
        IsModalDynamicAnalysis = 0 : IsLargeDisplacementAnalysis = 0
        NpointLoads(0) = 0 : NpointLoads(1) = 0 : NWindLoads = 0 : NThermalLoads = 0
        SaveCombinations = 0 : Coefficients = Nothing : ActivateLoad = Nothing
        HasUniformLoads = 1 : SaveUniformLoads = 0 : NuniformLoads = Nothing : NuniformLoadsAll = 0
        Variables.UniformLoads = Nothing : UniformLoads_XS = Nothing : UniformLoads_Mag = Nothing

        Dim folder = Path.Combine(Path.GetTempPath(), "dorveto-" & Guid.NewGuid().ToString("N"))
        System.IO.Directory.CreateDirectory(folder)
        Return folder
    End Function

    Private Shared Function Grid(form As Form, name As String) As DataGridView
        Return CType(form.Controls(name), DataGridView)
    End Function

    Private Shared Function IsOpen(typeName As String) As Boolean
        Return Application.OpenForms.Cast(Of Form)().Any(Function(f) f.GetType().Name = typeName)
    End Function

    ''' <summary>
    ''' The non-blank lines of the solver input from the line fromKey up to, not including, toKey.
    ''' </summary>
    Private Shared Function Section(input As String, fromKey As String, toKey As String) As String()
        Dim lines = System.IO.File.ReadAllLines(input).Where(Function(l) l.Trim() <> "").ToList()
        Dim first = lines.IndexOf(fromKey)
        Return lines.Skip(first).Take(lines.IndexOf(toKey, first) - first).ToArray()
    End Function

    <Fact>
    Public Sub KframeStepsSetPerGirderReachTheModelFileAndTheSolverInput()
        Dim folder = NewModel()
        NewOrExisting = 2
        Dim form As New ActivateKframes()
        form.Show()
        Dim steps = Grid(form, "DataGridView1")
        Assert.Equal(2, steps.RowCount)
        Assert.Equal(150.0, steps.Item(1, 1).Value)

        steps.Item(2, 1).Value = "2"
        FormDriver.Press(form, "DataGridView1_CellEndEdit")
        CType(form.Controls("TabControl1"), TabControl).SelectedIndex = 1
        Assert.Equal(75.0, steps.Item(1, 0).Value)
        steps.Item(2, 0).Value = "3"
        Assert.Empty(FormDriver.Press(form, "Button2_Click"))

        ' Next flattens girder by girder and leads on to the uniform loads, the next form switched on.
        Assert.Equal(New Integer() {1, 2, 3}, ActivateKF)
        Assert.True(IsOpen("UniformLoads"))

        Dim file = Path.Combine(folder, "Model.fenritec")
        IO.VB.SaveFile(file)
        ActivateKFGirder = Nothing : Nkframes = Nothing
        IO.VB.ReadFile(file)
        Assert.Equal(2, ActivateKFGirder(0, 1))
        Assert.Equal(3, ActivateKFGirder(1, 0))
        Assert.Equal(1, SaveActivateKframes)

        ' The solver input written after Open lists one step per K-frame, girder by girder.
        Dim input = Path.Combine(folder, "INPUT_PRO.in")
        IO.VB.InputFileMain(input)
        Dim kframes = Section(input, "K-FRAMES", "X-FRAMES")
        Assert.Equal({"   activation", "   1", "   2", "   3", "   top chord area"}, kframes.Skip(Array.IndexOf(kframes, "   activation")).Take(5))
    End Sub

    <Fact>
    Public Sub KframeStepBeyondTheSequenceIsRefusedAndTheFormStays()
        NewModel()
        Dim form As New ActivateKframes()
        form.Show()
        Grid(form, "DataGridView1").Item(2, 0).Value = "4"

        Dim messages = FormDriver.Press(form, "Button2_Click")

        Assert.Equal({"Please enter a step number between 0 and N, where N is the overall number of steps along the erection sequence"}, messages)
        Assert.True(form.Visible)
        Assert.False(IsOpen("Run"))
    End Sub

    <Fact>
    Public Sub ChangedSequenceResetsKframeStepsToTheFirstStepErectingThem()
        NewModel()
        NewOrExisting = 2
        ActivateKFGirder(0, 1) = 3
        ' Girder 1 is erected up to 100 ft in step 1 and whole in step 2; girder 2 whole in step 1.
        Starts(0, 0, 0) = 0 : Ends(0, 0, 0) = 100.0 : Starts(1, 0, 0) = 0 : Ends(1, 0, 0) = 200.0
        Starts(0, 1, 0) = 0 : Ends(0, 1, 0) = 201.5
        ResetActivationKF = 1

        Dim form As New ActivateKframes()
        form.Show()

        Assert.Equal(1, ActivateKFGirder(0, 0))
        Assert.Equal(2, ActivateKFGirder(0, 1))
        Assert.Equal(1, ActivateKFGirder(1, 0))
        Assert.Equal(2, Grid(form, "DataGridView1").Item(2, 1).Value)
        Assert.Equal(0, ResetActivationKF)
    End Sub

    <Fact>
    Public Sub StepLeftInEditIsDroppedOnATabChange()
        NewModel()
        NewOrExisting = 2
        Dim form As New ActivateKframes()
        form.Show()
        Dim steps = Grid(form, "DataGridView1")
        Dim tabs = CType(form.Controls("TabControl1"), TabControl)
        ' Mono refuses an emptied step and keeps the cell in edit.
        steps.CurrentCell = steps.Item(2, 0)
        steps.BeginEdit(True)
        steps.EditingControl.Text = ""
        Assert.False(steps.EndEdit())

        tabs.SelectedIndex = 1
        steps.CurrentCell = steps.Item(1, 0)
        tabs.SelectedIndex = 0

        Assert.Equal(1, steps.Item(2, 0).Value)
        Assert.Equal(1, ActivateKFGirder(0, 0))
    End Sub

    <Fact>
    Public Sub UniformLoadsEnteredPerGirderReachTheModelFileAndTheSolverInput()
        Dim folder = NewModel()
        Dim form As New UniformLoads()
        form.Show()
        Dim counts = Grid(form, "DataGridView1")
        Dim loads = Grid(form, "DataGridView2")
        ' The default is one load over the whole girder on the left top flange.
        Assert.Equal({"0", "200", "1", "-0.05"}, Enumerable.Range(1, 4).Select(Function(c) Convert.ToString(loads.Item(c, 0).Value)))

        counts.Item(1, 0).Value = "2"
        FormDriver.Press(form, "DataGridView1_CellEndEdit")
        Assert.Equal(2, loads.RowCount)
        loads.Item(1, 1).Value = "50" : loads.Item(2, 1).Value = "120" : loads.Item(3, 1).Value = "2" : loads.Item(4, 1).Value = "-0.2"
        FormDriver.Press(form, "DataGridView2_CellEndEdit")
        Assert.Empty(FormDriver.Press(form, "Button6_Click"))

        ' With no thermal loads, Next leads to the combinations, which size their rows by the loads.
        Assert.True(IsOpen("Combinations"))
        Assert.Equal(3, NuniformLoadsAll)
        Assert.Equal(1, HasUniformLoads)
        Assert.Equal(New Integer() {1, 1, 2}, UniformLoads_GL_G)
        Assert.Equal(New Integer() {1, 2, 1}, UniformLoads_XS_G)
        Assert.Equal(New Double() {-0.05, -0.2, -0.05}, UniformLoads_Mag_G)
        Assert.Equal(120.0, UniformLoads_Y(1, 1))
        Assert.Equal(201.5, UniformLoads_Y(2, 1))

        Dim file = Path.Combine(folder, "Model.fenritec")
        IO.VB.SaveFile(file)
        NuniformLoads = Nothing : Variables.UniformLoads = Nothing : NuniformLoadsAll = 0 : SaveUniformLoads = 0
        IO.VB.ReadFile(file)
        Assert.Equal(2, NuniformLoads(0))
        Assert.Equal(50.0, Variables.UniformLoads(0, 1, 0))
        Assert.Equal(2, UniformLoads_XS(0, 1))
        Assert.Equal(-0.2, UniformLoads_Mag(0, 1))
        Assert.Equal(3, NuniformLoadsAll)

        ' The solver input written after Open holds the loads in inches and the magnitudes over 144.
        NewOrExisting = 2
        Dim input = Path.Combine(folder, "INPUT_PRO.in")
        IO.VB.InputFileMain(input)
        Assert.Equal({"UNIFORM LOADS", "   overall number of uniform loads", "   3",
                      "   start", "   0", "   600", "   0", "   end", "   2400", "   1440", "   2418",
                      "   girder number", "   1", "   1", "   2", "   flange", "   1", "   2", "   1",
                      "   magnitude", "   " & Convert.ToString(-0.05 / 144), "   " & Convert.ToString(-0.2 / 144), "   " & Convert.ToString(-0.05 / 144)},
                     Section(input, "UNIFORM LOADS", "SPRINGS"))
    End Sub

    <Fact>
    Public Sub LoadsSavedBeforeTheCombinationsAreWrittenInactive()
        ' The wizard is left at the loads form: the combinations form never sized its arrays.
        Dim folder = NewModel()
        Dim form As New UniformLoads()
        form.Show()
        Assert.Empty(FormDriver.Press(form, "Button5_Click"))

        ' Each step activates the self-weight, as before, and the two loads stay off.
        Dim file = Path.Combine(folder, "Model.fenritec")
        IO.VB.SaveFile(file)
        IO.VB.ReadFile(file)
        Assert.Equal({1.0, 0.0, 0.0}, Enumerable.Range(0, 3).Select(Function(row) CDbl(Coefficients(row, 2))))

        Coefficients = Nothing : ActivateLoad = Nothing
        NewOrExisting = 2
        Dim input = Path.Combine(folder, "INPUT_PRO.in")
        IO.VB.InputFileMain(input)
        Assert.Equal({"LOAD COMBINATIONS", "   step 1", "   1", "   1", "   0", "   0", "   0", "   0"},
                     Section(input, "LOAD COMBINATIONS", "   step 2"))
    End Sub

    <Theory>
    <InlineData("1", "0", "250", "1", "-0.05", "The uniform loads must start and end between the ends of the girder, and end after they start")>
    <InlineData("1", "120", "50", "1", "-0.05", "The uniform loads must start and end between the ends of the girder, and end after they start")>
    <InlineData("1", "0", "200", "3", "-0.05", "The flange must be either '1' (left top flange) or '2' (right top flange)")>
    <InlineData("1", "0", "200", "1", "0", "The uniform loads magnitude must be strictly positive or negative")>
    <InlineData("1.5", "0", "200", "1", "-0.05", "Please enter positive whole numbers of uniform loads")>
    Public Sub WrongUniformLoadIsRefusedWithAMessage(count As String, start As String, [end] As String, flange As String, magnitude As String, expected As String)
        NewModel()
        Dim form As New UniformLoads()
        form.Show()
        Dim loads = Grid(form, "DataGridView2")
        loads.Item(1, 0).Value = start : loads.Item(2, 0).Value = [end] : loads.Item(3, 0).Value = flange : loads.Item(4, 0).Value = magnitude
        Grid(form, "DataGridView1").Item(1, 0).Value = count

        Assert.Equal({expected}, FormDriver.Press(form, "Button6_Click"))
        Assert.True(form.Visible)
        Assert.Equal(0, SaveUniformLoads)
    End Sub

    <Fact>
    Public Sub LoadsNeverEnteredOnAnotherGirderAreRefused()
        NewModel()
        Dim form As New UniformLoads()
        form.Show()
        ' Girder 2 gets a second load in the counts, but its row is never filled in.
        Grid(form, "DataGridView1").Item(1, 1).Value = "2"

        Assert.Equal({"The uniform loads must start and end between the ends of the girder, and end after they start"}, FormDriver.Press(form, "Button6_Click"))
        Assert.Equal(1, CType(form.Controls("TabControl1"), TabControl).SelectedIndex)
        Assert.True(form.Visible)
    End Sub

    <Fact>
    Public Sub LargeDisplacementSettingsAreStoredAndAZeroToleranceRefused()
        NewModel()
        IsLargeDisplacementAnalysis = 1 : SaveLargeDisplacement = 0 : LD = Nothing
        Dim form As New Large_Displacement()
        form.Show()
        Dim box = CType(form.Controls("TextBox1"), TextBox)
        box.Text = "0"
        Assert.Equal({"Please enter a strictly positive tolerance"}, FormDriver.Press(form, "Button5_Click"))
        Assert.Equal(0, SaveLargeDisplacement)

        box.Text = "0.0005"
        Grid(form, "DataGridView1").Item(1, 0).Value = "0"
        CType(form.Controls("NumericUpDown3"), NumericUpDown).Value = 2
        CType(form.Controls("TextBox2"), TextBox).Text = "100.75"
        Assert.Empty(FormDriver.Press(form, "Button5_Click"))

        Assert.Equal(New Integer() {0, 1, 1}, LD)
        Assert.Equal(0.0005, Tolerance)
        Assert.Equal(10, NloadIncrements)
        Assert.Equal(2, Track_GL)
        Assert.Equal(100.75, Track_Y)
        Assert.Equal(1, SaveLargeDisplacement)
        Assert.True(IsOpen("Run"))
    End Sub

    <Fact>
    Public Sub ReactionsFormListsTheStepReactions()
        Dim folder = NewModel()
        Variables.Directory = folder
        Variables.analysis = 2
        System.IO.File.WriteAllText(folder & "\REACTIONS-STEP2.txt",
            "r 0.0 0.0 0.0 1 0.5 -1.5 120.25 0.0" & vbCrLf & "r 10.0 2400.0 0.0 2 0.0 0.0 98.5 3.0" & vbCrLf & " END" & vbCrLf)

        Dim form As New Reactions()
        form.Show()

        Dim list = Grid(form, "DataGridView1")
        Assert.Equal(2, list.RowCount)
        Assert.Equal(2400.0F, CSng(list.Item(2, 1).Value))
        Assert.Equal(120.25F, CSng(list.Item(6, 0).Value))
        Assert.Equal(3.0F, CSng(list.Item(7, 1).Value))
        Assert.Equal("Construction step: 2", form.Controls("Label1").Text)

        ' The Viewer reads the reactions of each step it moves to; step 1 has none to draw.
        Dim viewer As New Viewer()
        Dim steps = CType(viewer.Controls.Find("NumericUpDown2", True)(0), NumericUpDown)
        steps.Value = 2
        Assert.Equal(2, Variables.Nreactions)
        steps.Value = 1
        Assert.Equal(0, Variables.Nreactions)
    End Sub

    <Fact>
    Public Sub NewXframeStepsStartAtTheFirstStepErectingThemAndUniformStepsAreKept()
        NewModel()
        HasXframes = 1 : Nxframes = {2, 1} : NxframesAll = 3
        ReDim Xframes(1, NxframesAll) : ReDim ActivateXFGirder(1, NxframesAll)
        Xframes(0, 0) = 50.0 : Xframes(0, 1) = 150.0 : Xframes(1, 0) = 75.0
        ' Girder 1 is erected up to 100 ft in step 1 and whole in step 2; girder 2 whole in step 2.
        Starts(0, 0, 0) = 0 : Ends(0, 0, 0) = 100.0 : Starts(1, 0, 0) = 0 : Ends(1, 0, 0) = 200.0
        Starts(1, 1, 0) = 0 : Ends(1, 1, 0) = 201.5

        Dim form As New ActivateXframes()
        form.Show()
        Assert.Equal(New Double() {1, 2, 2}, {ActivateXFGirder(0, 0), ActivateXFGirder(0, 1), ActivateXFGirder(1, 0)})
        Dim steps = Grid(form, "DataGridView1")
        Assert.Equal(2, steps.RowCount)

        ' Uniform copies row 1's step to the girder's other rows, and a tab change keeps them.
        steps.Item(2, 0).Value = "3"
        Assert.Empty(FormDriver.Press(form, "Button6_Click"))
        Dim tabs = CType(form.Controls("TabControl1"), TabControl)
        tabs.SelectedIndex = 1
        tabs.SelectedIndex = 0
        Assert.Equal(New Double() {3, 3}, {ActivateXFGirder(0, 0), ActivateXFGirder(0, 1)})
    End Sub

    <Fact>
    Public Sub SupportCountEditedOnGirderTwosTabKeepsItsOwnLayout()
        NewModel()
        Dim form As New Supports()
        form.Show()
        Dim tabs = CType(form.Controls("TabControl1"), TabControl)
        tabs.SelectedIndex = 1
        Grid(form, "DataGridView1").Item(1, 1).Value = "3"
        Assert.Empty(FormDriver.Press(form, "DataGridView1_CellEndEdit"))

        ' Back on girder 2's tab, its stored supports are the default layout over its own length.
        tabs.SelectedIndex = 0
        tabs.SelectedIndex = 1
        Dim rows = Grid(form, "DataGridView2")
        Assert.Equal({"0", "100.75", "201.5"}, Enumerable.Range(0, 3).Select(Function(row) Convert.ToString(rows.Item(1, row).Value)))
        Assert.Equal({"1", "0", "0"}, Enumerable.Range(0, 3).Select(Function(row) Convert.ToString(rows.Item(2, row).Value)))
    End Sub

    ''' <summary>
    ''' Girder 1's default row is saved on its tab; girder 2, never shown, is then given two rows.
    ''' </summary>
    Private Shared Sub SaveWithTwoRowsOnGirderTwo(form As Form)
        Assert.Empty(FormDriver.Press(form, "DataGridView2_CellEndEdit"))
        Grid(form, "DataGridView1").Item(1, 1).Value = "2"
        Assert.Empty(FormDriver.Press(form, "DataGridView1_CellEndEdit"))
        Assert.Empty(FormDriver.Press(form, "DataGridView2_CellEndEdit"))
    End Sub

    <Fact>
    Public Sub SpringsCountedOnAGirderNeverShownGetTheDefaultSpring()
        NewModel()
        Dim form As New Springs()
        form.Show()
        SaveWithTwoRowsOnGirderTwo(form)

        Assert.Equal(New Integer() {1, 2, 2}, Springs_GL)
        Assert.Equal(New Double() {100.0, 100.75, 100.75}, Springs_Y)
        Assert.Equal(New Integer() {5, 5, 5}, Springs_XS)
        Assert.Equal(New Double() {1.0, 1.0, 1.0}, Springs_MAG)
        Assert.Equal(New Integer() {1, 1, 1}, Springs_DIR)
    End Sub

    <Fact>
    Public Sub PointLoadsCountedOnAGirderNeverShownGetTheDefaultLoad()
        NewModel()
        Dim form As New PointLoads()
        form.Show()
        SaveWithTwoRowsOnGirderTwo(form)

        ' Girder 2's tab shows two default loads at its midspan, and its check passes.
        CType(form.Controls("TabControl1"), TabControl).SelectedIndex = 1
        Dim rows = Grid(form, "DataGridView2")
        For row As Integer = 0 To 1
            Assert.Equal({"100.75", "5", "-1", "3"}, Enumerable.Range(1, 4).Select(Function(c) Convert.ToString(rows.Item(c, row).Value)))
        Next
        Assert.Empty(FormDriver.Press(form, "Button9_Click"))
    End Sub

    ''' <summary>
    ''' The erection sequence form reopened on NewModel's three steps, girder 1 erected to 100 ft in
    ''' step 1 and whole in step 2.
    ''' </summary>
    Private Shared Function NewErectionForm() As Erection_Sequence
        NewModel()
        SaveErection = 1
        Ends(0, 0, 0) = 100.0 : Ends(1, 0, 0) = 200.0
        Dim form As New Erection_Sequence()
        form.Show()
        Return form
    End Function

    <Fact>
    Public Sub ErectionStepsAreKeptWhenAKeyLeavesTheCountsAsTheyWere()
        Dim form = NewErectionForm()
        ' Tab released on each spinner, as focus passes through it.
        FormDriver.Press(form, "NumericUpDown1_KeyUp")
        FormDriver.Press(form, "NumericUpDown2_KeyUp")
        Assert.Equal(3, form.TabControl1.TabCount)
        Assert.Equal({100.0, 200.0}, {Ends(0, 0, 0), Ends(1, 0, 0)})

        ' A count typed in the first spinner still rebuilds when Tab lands on the second.
        form.NumericUpDown1.Value = 2
        FormDriver.Press(form, "NumericUpDown2_KeyUp")
        Assert.Equal(2, form.TabControl1.TabCount)
    End Sub

    <Fact>
    Public Sub ErectionEndTypedWithMoreDigitsThanItsStartIsSaved()
        Dim form = NewErectionForm()
        form.DataGridView1.Item(1, 0).Value = "9" : form.DataGridView1.Item(2, 0).Value = "10"
        Assert.Empty(FormDriver.Press(form, "Button9_Click"))
        FormDriver.Press(form, "DataGridView1_CellEndEdit")
        Assert.Equal({9.0, 10.0}, {Starts(0, 0, 0), Ends(0, 0, 0)})
    End Sub

    <Fact>
    Public Sub ErectionValuesPastedOrCopiedDownAreKeptOnATabChange()
        Dim form = NewErectionForm()
        Dim grid = form.DataGridView1
        grid.CurrentCell = grid.Item(1, 0)
        FormDriver.Paste(form, "20" & vbTab & "150")
        form.TabControl1.SelectedIndex = 1
        form.TabControl1.SelectedIndex = 0
        Assert.Equal({20.0, 150.0}, {Starts(0, 0, 0), Ends(0, 0, 0)})

        ' Uniform copies girder 1's pair to girder 2.
        FormDriver.Press(form, "Button3_Click")
        form.TabControl1.SelectedIndex = 1
        form.TabControl1.SelectedIndex = 0
        Assert.Equal({20.0, 150.0}, {Starts(0, 1, 0), Ends(0, 1, 0)})
    End Sub

End Class
