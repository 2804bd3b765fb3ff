''' <summary>
''' Interior and external web stiffeners entered through their forms on a two-girder model: kept by
''' SaveFile and ReadFile, written by InputFileMain, and wrong entries refused with a message.
''' </summary>
Public Class StiffenersTests
    Inherits ModelTest

    ''' <summary>
    ''' Fixed path for the solver input: SolverValues writes it, reads it and deletes it on every
    ''' call, so each read sees the model as it stands then.
    ''' </summary>
    Private Const SolverInput As String = "C:\Temp\INPUT_PRO.in"

    ''' <summary>
    ''' A new two-girder model, 120 ft and 118 ft long, sized by the girder-count form, with no
    ''' other reference points, so Next from a stiffener form goes to the segments step.
    ''' </summary>
    Private Shared Sub NewTwoGirderModel()
        StartTwoGirderModel()
        ' Lengths are in feet; the solver file gives them in inches, so 120 becomes 1440 and 118
        ' becomes 1416.
        Lengths(0) = 120.0 : Lengths(1) = 118.0
        SaveStiffeners = 0 : SaveExtStiffeners = 0 : StiffenersWidth = Nothing : ExtStiffenersWidth = Nothing
        HasSupports = 0 : HasSplices = 0 : HasStiffeners = 0 : HasDiaphragms = 0 : HasKframes = 0
        HasXframes = 0 : HasLateralT = 0 : HasStruts = 0 : HasExtStiffeners = 0 : HasExtDiaphragms = 0
        HasExtKframes = 0 : HasTempSupports = 0 : HasDappedEnds = 0 : HasSprings = 0
        IsPlacementAnalysis = 0 : HasAdditionalSupports = 0 : HasAdditionalKeyPoints = 0
    End Sub

    ''' <summary>
    ''' A missing control name gives Nothing, and the next .Item call then throws a
    ''' NullReferenceException.
    ''' </summary>
    Private Shared Function Grid(form As Form, name As String) As DataGridView
        Return CType(form.Controls(name), DataGridView)
    End Function

    ''' <summary>
    ''' Types one girder's rows (location, web, thickness, width) into grid 2 and ends the edit.
    ''' </summary>
    Private Shared Sub TypeRows(form As Form, rows As String()())
        ' Each row needs at least four entries; entry col goes to grid column col + 1, and column
        ' 0 is never written.
        For row As Integer = 0 To rows.Length - 1
            For col As Integer = 0 To 3
                Grid(form, "DataGridView2").Item(col + 1, row).Value = rows(row)(col)
            Next
        Next
        ' The end-edit handler is raised once, after every typed cell is in place, not once per
        ' cell.
        Press(form, "DataGridView2_CellEndEdit")
    End Sub

    Private Shared Function SaveAndOpen() As String
        ' A GUID in "N" form (32 hex digits, no hyphens) gives each call its own folder, so saved
        ' models never overwrite one another.
        Dim folder = Path.Combine(Path.GetTempPath(), "dorveto-" & Guid.NewGuid().ToString("N"))
        System.IO.Directory.CreateDirectory(folder)
        Dim file = Path.Combine(folder, "Model.fenritec")
        IO.VB.SaveFile(file)
        ' Clearing these arrays before ReadFile means the asserts that follow can pass only if
        ' ReadFile filled them again.
        Nstiffeners = Nothing : Variables.Stiffeners = Nothing : StiffenersSide = Nothing
        NExtStiffeners = Nothing : ExtStiffeners = Nothing : ExtStiffenersSide = Nothing
        IO.VB.ReadFile(file)
        NewOrExisting = 2
        Return file
    End Function

    ''' <summary>
    ''' Writes the solver input for the opened model and returns the values listed under one label
    ''' of one section, e.g. ("STIFFENERS", "location").
    ''' </summary>
    Private Shared Function SolverValues(keyword As String, label As String) As String()
        IO.VB.InputFileMain(SolverInput)
        Dim lines = System.IO.File.ReadAllLines(SolverInput).ToList()
        System.IO.File.Delete(SolverInput)
        ' Lines are matched whole, so "STIFFENERS" never matches "EXTERNAL-STIFFENERS". The label,
        ' indented by three spaces, is looked for from the keyword on. The values are the trimmed
        ' lines that follow it, up to the first empty line.
        Dim at = lines.IndexOf("   " & label, lines.IndexOf(keyword))
        Return lines.Skip(at + 1).TakeWhile(Function(l) l <> "").Select(Function(l) l.Trim()).ToArray()
    End Function

    ''' <summary>
    ''' Next shows the segments step when no later reference point is set; it is closed again.
    ''' </summary>
    Private Shared Sub CloseNextForm()
        ' ToList copies the open forms first, because closing a form while looping over OpenForms
        ' itself would change that collection mid-loop.
        For Each open In Application.OpenForms.OfType(Of Segments)().ToList()
            open.Close()
        Next
    End Sub

    <Fact>
    Public Sub StiffenersOnTwoGirdersAreSavedReadBackAndWrittenForTheSolver()
        NewTwoGirderModel()
        Dim form As New Stiffeners()
        form.Show()
        ' The new model starts with a stiffener at each end of each girder, on both webs.
        Assert.Equal(120.0, Variables.Stiffeners(0, 1))
        Assert.Equal(118.0, Variables.Stiffeners(1, 1))
        Assert.Equal(8, NstiffenersAll)

        ' Column 1 of row 0 is girder 1's count, raised here from 2 to 3.
        Grid(form, "DataGridView1").Item(1, 0).Value = "3"
        Press(form, "DataGridView1_CellEndEdit")
        TypeRows(form, {New String() {"0", "3", "0.5", "6"}, New String() {"60", "1", "0.625", "7"}, New String() {"120", "3", "0.5", "6"}})
        ' Tab 1 puts girder 2 in grid 2, so the next rows are typed for the second girder.
        CType(form.Controls("TabControl1"), TabControl).SelectedIndex = 1
        TypeRows(form, {New String() {"0", "2", "0.5", "6"}, New String() {"118", "3", "0.75", "8"}})
        Assert.Empty(Press(form, "Button4_Click"))
        CloseNextForm()
        Assert.Equal(1, HasStiffeners)
        ' Still 8, counting a web-3 stiffener as two plates. Girder 1 has 0 (3), 60 (1) and 120
        ' (3), which is 2+1+2=5. Girder 2 has 0 (2) and 118 (3), which is 1+2=3.
        Assert.Equal(8, NstiffenersAll)

        SaveAndOpen()
        Assert.Equal(New Integer() {3, 2}, Nstiffeners)
        Assert.Equal(60.0, Variables.Stiffeners(0, 1))
        Assert.Equal(1.0, StiffenersSide(0, 1))
        Assert.Equal(0.625, StiffenersThickness(0, 1))
        Assert.Equal(7.0, StiffenersWidth(0, 1))
        Assert.Equal(118.0, Variables.Stiffeners(1, 1))
        Assert.Equal(0.75, StiffenersThickness(1, 1))
        Assert.Equal(8.0, StiffenersWidth(1, 1))

        ' A stiffener on both webs is written as two plates; locations in inches, girders from 1.
        Assert.Equal({"8"}, SolverValues("STIFFENERS", "number"))
        ' Traced in inches: 60 ft × 12 = 720, 120 × 12 = 1440, 118 × 12 = 1416.
        Assert.Equal({"0", "0", "720", "1440", "1440", "0", "1416", "1416"}, SolverValues("STIFFENERS", "location"))
        Assert.Equal({"1", "1", "1", "1", "1", "2", "2", "2"}, SolverValues("STIFFENERS", "girder line"))
        ' Web 3 becomes orientations 1 and 2, while webs 1 and 2 keep their own number.
        Assert.Equal({"1", "2", "1", "1", "2", "2", "1", "2"}, SolverValues("STIFFENERS", "orientation"))
        Assert.Equal({"0.5", "0.5", "0.625", "0.5", "0.5", "0.5", "0.75", "0.75"}, SolverValues("STIFFENERS", "thickness"))
        Assert.Equal({"6", "6", "7", "6", "6", "6", "8", "8"}, SolverValues("STIFFENERS", "width"))
    End Sub

    <Fact>
    Public Sub ExternalStiffenersOnTwoGirdersAreSavedReadBackAndWrittenForTheSolver()
        NewTwoGirderModel()
        Dim form As New ExternalStiffeners()
        form.Show()
        ' Row 1 is girder 2; its count is set to the single stiffener typed for it below.
        Grid(form, "DataGridView1").Item(1, 1).Value = "1"
        Press(form, "DataGridView1_CellEndEdit")
        TypeRows(form, {New String() {"10", "1", "0.5", "6"}, New String() {"110", "2", "0.5", "6"}})
        CType(form.Controls("TabControl1"), TabControl).SelectedIndex = 1
        TypeRows(form, {New String() {"50", "3", "0.625", "8"}})
        Assert.Empty(Press(form, "Button4_Click"))
        CloseNextForm()
        Assert.Equal(1, HasExtStiffeners)
        ' Here 4 = 1 (10 ft, web 1) + 1 (110 ft, web 2) + 2 (50 ft, web 3 on girder 2).
        Assert.Equal(4, NExtStiffenersAll)

        SaveAndOpen()
        Assert.Equal(New Integer() {2, 1}, NExtStiffeners)
        Assert.Equal(110.0, ExtStiffeners(0, 1))
        Assert.Equal(2.0, ExtStiffenersSide(0, 1))
        ' Girder 2's only stiffener sits at index 0.
        Assert.Equal(0.625, ExtStiffenersThickness(1, 0))
        Assert.Equal(8.0, ExtStiffenersWidth(1, 0))

        ' In inches, 10 ft gives 120, 110 ft gives 1320, and 50 ft gives 600 once for each web.
        Assert.Equal({"120", "1320", "600", "600"}, SolverValues("EXTERNAL-STIFFENERS", "location"))
        Assert.Equal({"1", "1", "2", "2"}, SolverValues("EXTERNAL-STIFFENERS", "girder line"))
        Assert.Equal({"1", "2", "1", "2"}, SolverValues("EXTERNAL-STIFFENERS", "orientation"))
        Assert.Equal({"6", "6", "8", "8"}, SolverValues("EXTERNAL-STIFFENERS", "width"))
    End Sub

    <Fact>
    Public Sub ALocationBeyondTheGirderOrAWebOtherThan1To3IsRefusedWithAMessage()
        NewTwoGirderModel()
        Dim form As New Stiffeners()
        form.Show()
        CType(form.Controls("TabControl1"), TabControl).SelectedIndex = 1
        ' 125 ft lies past the 118 ft end of girder 2.
        Grid(form, "DataGridView2").Item(1, 1).Value = "125"
        Dim messages = Press(form, "Button9_Click")
        Press(form, "Button3_Click")
        Assert.Equal({"The stiffeners must be located somewhere between the ends of the girder"}, messages)
        ' The refused location is not stored, so the end stiffener stays at 118.
        Assert.Equal(118.0, Variables.Stiffeners(1, 1))

        Grid(form, "DataGridView2").Item(1, 1).Value = "100"
        ' Column 2 is the web; 4 is outside 1 to 3.
        Grid(form, "DataGridView2").Item(2, 1).Value = "4"
        messages = Press(form, "Button4_Click")
        ' A refused entry leaves the form open.
        Assert.False(form.IsDisposed)
        CloseNextForm()
        Assert.Equal({"The stiffeners must be placed on the left web ('1'), on the right web ('2') or on both webs ('3')"}, messages)
        Assert.Equal(118.0, Variables.Stiffeners(1, 1))
        ' Neither the location 100 nor the web 4 reached the model arrays.
        Assert.Equal(3.0, StiffenersSide(1, 1))
    End Sub

    <Fact>
    Public Sub ACountRaisedOnAGirderNotShownGivesItsNewStiffenersAWebSoSavingEnds()
        NewTwoGirderModel()
        Dim form As New Stiffeners()
        form.Show()
        ' The count of girder 2 is raised while tab 0, girder 1, is shown.
        Grid(form, "DataGridView1").Item(1, 1).Value = "4"
        Press(form, "DataGridView1_CellEndEdit")
        form.Close()
        ' The added stiffener at index 3 gets web 3 although its grid was never shown.
        Assert.Equal(3.0, StiffenersSide(1, 3))
        Dim file = Path.Combine(Path.GetTempPath(), "dorveto-" & Guid.NewGuid().ToString("N") & ".fenritec")
        ' SaveFile runs on a task with a 20 s limit, so a save that never ends fails the test
        ' instead of hanging it.
        Dim saving = Threading.Tasks.Task.Run(Sub() IO.VB.SaveFile(file))
        Assert.True(saving.Wait(TimeSpan.FromSeconds(20)), "SaveFile did not end")
        ' The four existing end plates plus two added stiffeners on both webs give 8 + 4 = 12.
        Assert.Equal(12, NstiffenersAll)
    End Sub

End Class
