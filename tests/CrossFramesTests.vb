''' <summary>
''' The interior K-frame and X-frame forms on a new two-girder model, driven through their own
''' handlers: what Next stores and builds for the solver, the entries they refuse, the wizard steps
''' they open, and the model file and solver input that hold them.
''' </summary>
Public Class CrossFramesTests
    Inherits ModelTest

    ''' <summary>
    ''' A new model with two girders of 120 and 123 ft, interior K- and X-frames switched on and no
    ''' other reference points, so Next and Back lead to the K-/X-frame steps or the fallbacks.
    ''' </summary>
    Private Shared Sub NewTwoGirderModel()
        ' The list is copied before closing because closing a form removes it from OpenForms, and
        ' a test's IsOpen checks must see only the forms its own handlers opened.
        For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
            open.Close()
        Next
        NewOrExisting = 1 : SaveSpacing = 0 : HasMultipleGirders = 1
        SaveKframes = 0 : SaveXframes = 0 : SaveActivateKframes = 0 : SaveActivateXframes = 0
        HasKframes = 1 : HasXframes = 1
        HasSupports = 0 : HasSplices = 0 : HasStiffeners = 0 : HasDiaphragms = 0 : HasLateralT = 0
        HasStruts = 0 : HasExtStiffeners = 0 : HasExtDiaphragms = 0 : HasExtKframes = 0
        HasTempSupports = 0 : HasDappedEnds = 0 : HasSprings = 0 : IsPlacementAnalysis = 0
        HasAdditionalSupports = 0 : HasAdditionalKeyPoints = 0 : IsErectionAnalysis = 0 : Nanalyses = 0
        ' Spacing is shown and closed only to run its Load, which sizes the per-girder arrays; the
        ' lengths go in afterwards so they land in those arrays.
        Dim spacingForm As New Spacing()
        spacingForm.Show()
        spacingForm.Close()
        Lengths(0) = 120.0 : Lengths(1) = 123.0
    End Sub

    ''' <summary>
    ''' Visible is required as well, so a form that a handler hid does not count as the step it
    ''' opened.
    ''' </summary>
    Private Shared Function IsOpen(name As String) As Boolean
        Return Application.OpenForms.Cast(Of Form)().Any(Function(f) f.Name = name And f.Visible)
    End Function

    <Fact>
    Public Sub KframesEnteredOnANewModelReachTheSolverInput()
        NewTwoGirderModel()
        Dim form As New Kframes()
        form.Show()
        ' Defaults: two K-frames per girder at the third points of girder 1, type 1.
        Assert.Equal(40.0, CDbl(form.DataGridView2.Item(1, 0).Value))
        ' Column 1 of DataGridView1 holds each girder's count; raising girder 1 to 3 and ending
        ' the edit gives its location grid a third row, which then gets 100 ft and type 2.
        form.DataGridView1.Item(1, 0).Value = "3"
        Assert.Empty(Press(form, "DataGridView1_CellEndEdit"))
        form.DataGridView2.Item(1, 2).Value = "100"
        form.DataGridView2.Item(2, 2).Value = "2"
        form.TextBox1.Text = "5.5"
        form.TextBox5.Text = "3.25"

        ' Button4 is Next; an empty list means it showed no message.
        Assert.Empty(Press(form, "Button4_Click"))

        Assert.True(IsOpen("Xframes2"))
        ' Girder 1 holds 3 frames (40, 80, 100) and girder 2 keeps its two defaults (40, 80), so
        ' the flat lists run girder 1 first and NkframesAll is 3 + 2 = 5.
        Assert.Equal(New Integer() {3, 2}, Nkframes)
        Assert.Equal(5, NkframesAll)
        Assert.Equal(1, HasKframes)
        Assert.Equal(New Double() {40, 80, 100, 40, 80}, Kframes_Y)
        ' Girder lines are stored from 0 here but written from 1 in the solver input.
        Assert.Equal(New Integer() {0, 0, 0, 1, 1}, Kframes_GL)
        Assert.Equal(New Integer() {1, 1, 2, 1, 1}, Kframes_Type)
        Assert.Equal(New Integer() {0, 0, 0, 0, 0}, ActivateKF)
        ' TextBox1 feeds KTopChordA and TextBox5 feeds KDiagonalChordASup.
        Assert.Equal(5.5, KTopChordA)
        Assert.Equal(3.25, KDiagonalChordASup)

        ' The solver input of this new model is written from the lists the form built.
        Nxframes(0) = 0 : Nxframes(1) = 0 : NxframesAll = 0 : Xframes_Y = Nothing
        ' The key-point counts are sized to the two girders before the solver input is written.
        ReDim Ncriticalpoints(1)
        ' A GUID in the name keeps repeated or parallel runs from sharing a file.
        Dim file = Path.Combine(Path.GetTempPath(), "cross-frames-" & Guid.NewGuid().ToString("N") & ".in")
        IO.VB.InputFileMain(file)
        ' Line ends are folded to LF so the expected text matches whichever break the writer uses.
        Dim text = System.IO.File.ReadAllText(file).Replace(vbCrLf, vbLf)
        System.IO.File.Delete(file)
        ' Locations are written in inches: 40, 80 and 100 ft times 12 give 480, 960 and 1200.
        Assert.Contains("K-FRAMES" & vbLf & vbLf & "   number" & vbLf & "   5" & vbLf & vbLf &
                        "   location" & vbLf & "   480" & vbLf & "   960" & vbLf & "   1200" & vbLf & "   480" & vbLf & "   960" & vbLf & vbLf &
                        "   girder line" & vbLf & "   1" & vbLf & "   1" & vbLf & "   1" & vbLf & "   2" & vbLf & "   2" & vbLf & vbLf &
                        "   type" & vbLf & "   1" & vbLf & "   1" & vbLf & "   2" & vbLf & "   1" & vbLf & "   1" & vbLf, text)
        ' The top chord area appears on two lines in a row, and both carry the 5.5 typed in
        ' TextBox1.
        Assert.Contains("   top chord area" & vbLf & "   5.5" & vbLf & "   5.5" & vbLf, text)
    End Sub

    <Fact>
    Public Sub XframesComeBackFromTheModelFileAndTheActivationFormListsThem()
        NewTwoGirderModel()
        Dim kform As New Kframes()
        kform.Show()
        ' Next with the default K-frames leads to the X-frame form because HasXframes is 1.
        Assert.Empty(Press(kform, "Button4_Click"))
        ' Next brings the X-frame form; girder 2 gets a single X-frame of type 2 at 61.5 ft.
        Dim form = Application.OpenForms.OfType(Of Xframes2)().Single()
        ' Row 1 is girder 2, whose X-frame count drops to 1.
        form.DataGridView1.Item(1, 1).Value = "1"
        Assert.Empty(Press(form, "DataGridView1_CellEndEdit"))
        ' Tab 1 switches the location grid to girder 2, so row 0 is that girder's single frame.
        form.TabControl1.SelectedIndex = 1
        form.DataGridView2.Item(1, 0).Value = "61.5"
        form.DataGridView2.Item(2, 0).Value = "2"
        Assert.Empty(Press(form, "DataGridView2_CellEndEdit"))
        Assert.Empty(Press(form, "Button4_Click"))
        ' Girder 1 keeps its default frames at 40 and 80 ft, and girder 2 adds only 61.5.
        Assert.Equal(New Double() {40, 80, 61.5}, Xframes_Y)
        Assert.Equal(New Integer() {0, 0, 1}, Xframes_GL)

        ' One folder holds both the model file and INPUT_PRO.in, so a single recursive delete
        ' removes both.
        Dim folder = Path.Combine(Path.GetTempPath(), "dorveto-" & Guid.NewGuid().ToString("N"))
        System.IO.Directory.CreateDirectory(folder)
        Dim file = Path.Combine(folder, "Model.fenritec")
        IO.VB.SaveFile(file)
        ' These values are cleared before ReadFile, so the checks below pass only if the file
        ' restores them.
        Nxframes = Nothing : Xframes = Nothing : XframesType = Nothing : XTopChordA = 0
        Nkframes = Nothing : Variables.Kframes = Nothing : SaveXframes = 0 : SaveActivateXframes = 0
        XBottomChordA = 0 : XTopChordASup = 0 : XBottomChordASup = 0 : XDiagonalChordASup = 0
        IO.VB.ReadFile(file)
        ' 2 marks an opened model rather than a new one.
        NewOrExisting = 2
        ' Run writes the solver input of an opened model from the per-girder lists read back.
        Dim input = Path.Combine(folder, "INPUT_PRO.in")
        ReDim Ncriticalpoints(1)
        IO.VB.InputFileMain(input)
        Dim text = System.IO.File.ReadAllText(input).Replace(vbCrLf, vbLf)
        System.IO.Directory.Delete(folder, True)
        ' 61.5 ft times 12 gives 738 in; the activation steps and the 4.75 chord areas are
        ' defaults, since none were typed.
        Assert.Contains("X-FRAMES" & vbLf & vbLf & "   number" & vbLf & "   3" & vbLf & vbLf &
                        "   location" & vbLf & "   480" & vbLf & "   960" & vbLf & "   738" & vbLf & vbLf &
                        "   girder line" & vbLf & "   1" & vbLf & "   1" & vbLf & "   2" & vbLf & vbLf &
                        "   type" & vbLf & "   1" & vbLf & "   1" & vbLf & "   2" & vbLf & vbLf &
                        "   activation" & vbLf & "   0" & vbLf & "   0" & vbLf & "   0" & vbLf & vbLf &
                        "   top chord area" & vbLf & "   4.75" & vbLf & "   4.75" & vbLf & vbLf &
                        "   bottom chord area" & vbLf & "   4.75" & vbLf & "   4.75" & vbLf & vbLf &
                        "   diagonal chord area" & vbLf & "   4.75" & vbLf & "   4.75" & vbLf, text)

        ' The read-back lists are indexed by girder, then by frame: Xframes(1, 0) is girder 2's
        ' only frame.
        Assert.Equal(New Integer() {2, 1}, Nxframes)
        Assert.Equal(61.5, Xframes(1, 0))
        Assert.Equal(2, XframesType(1, 0))
        Assert.Equal(4.75, XTopChordA)
        ' The K-frames, saved with their defaults, come back as two per girder.
        Assert.Equal(New Integer() {2, 2}, Nkframes)
        Assert.Equal(80.0, Variables.Kframes(1, 1))

        Dim reopened As New Xframes2()
        reopened.Show()
        ' The grid starts on tab 0, girder 1, so it shows that girder's two rows.
        Assert.Equal(2, reopened.DataGridView2.RowCount)
        Assert.Equal(1, CInt(reopened.DataGridView1.Item(1, 1).Value))
        reopened.TabControl1.SelectedIndex = 1
        Assert.Equal(61.5, CDbl(reopened.DataGridView2.Item(1, 0).Value))
        reopened.Close()

        ' The activation form uses the same tab-per-girder layout: tab 0 lists 40 and 80, and tab
        ' 1 lists 61.5.
        Dim activation As New ActivateXframes()
        activation.Show()
        Assert.Equal(40.0, CDbl(activation.DataGridView1.Item(1, 0).Value))
        Assert.Equal(80.0, CDbl(activation.DataGridView1.Item(1, 1).Value))
        activation.TabControl1.SelectedIndex = 1
        Assert.Equal(61.5, CDbl(activation.DataGridView1.Item(1, 0).Value))
        activation.Close()
    End Sub

    <Fact>
    Public Sub AnOpenedModelTakesMoreKframesThanItsFileHeld()
        NewTwoGirderModel()
        Dim first As New Kframes()
        first.Show()
        Assert.Empty(Press(first, "Button4_Click"))
        ' One path serves both save and read rounds and is deleted at the end.
        Dim file = Path.Combine(Path.GetTempPath(), "dorveto-" & Guid.NewGuid().ToString("N") & ".model")
        IO.VB.SaveFile(file)
        IO.VB.ReadFile(file)
        NewOrExisting = 2
        ' The file held 4 K-frames, so reading it back sized each girder's list 0 to 4.
        Assert.Equal(4, UBound(Variables.Kframes, 2))

        Dim form As New Kframes()
        form.Show()
        ' Girder 1 goes from 2 to 6 K-frames, past the upper bound of 4 that ReadFile set, so the
        ' lists must grow.
        form.DataGridView1.Item(1, 0).Value = "6"
        Assert.Empty(Press(form, "DataGridView1_CellEndEdit"))
        ' The four added K-frames get their locations; their type starts as 1.
        For row = 2 To 5
            ' Rows 2 to 5 get 40, 60, 80 and 100 ft; row 5 is the 100 ft checked below.
            form.DataGridView2.Item(1, row).Value = CStr(row * 20)
        Next
        Assert.Empty(Press(form, "Button4_Click"))
        ' Six frames on girder 1 plus girder 2's two give 8.
        Assert.Equal(8, NkframesAll)
        Assert.Equal(100.0, Variables.Kframes(0, 5))
        Assert.Equal(1, KframesType(0, 5))

        ' A second save and read shows the enlarged list survives the file.
        IO.VB.SaveFile(file)
        IO.VB.ReadFile(file)
        System.IO.File.Delete(file)
        Assert.Equal(New Integer() {6, 2}, Nkframes)
        Assert.Equal(100.0, Variables.Kframes(0, 5))
    End Sub

    <Fact>
    Public Sub WrongEntriesAreRefusedWithAMessage()
        NewTwoGirderModel()
        Dim form As New Kframes()
        form.Show()

        ' A fractional count is refused just as a negative one is.
        form.DataGridView1.Item(1, 1).Value = "2.5"
        Assert.Contains("Please enter positive number of K-frames", Press(form, "Button4_Click"))
        form.DataGridView1.Item(1, 1).Value = "2"

        ' 120.5 ft is past girder 1's 120 ft end; 120 itself is then accepted as the end.
        form.DataGridView2.Item(1, 1).Value = "120.5"
        Assert.Contains("The K-frames must be located somewhere between the ends of the girder", Press(form, "Button4_Click"))
        form.DataGridView2.Item(1, 1).Value = "120"

        ' Button7 is Back, which checks the frame type as Next does.
        form.DataGridView2.Item(2, 0).Value = "3"
        Assert.Contains("The K-frame type must be specified as '1' or '2'", Press(form, "Button7_Click"))
        form.DataGridView2.Item(2, 0).Value = "1"

        ' A zero diagonal area is refused.
        form.TextBox5.Text = "0"
        Assert.Contains("The chord and diagonal areas of the K-frames must be strictly positive", Press(form, "Button4_Click"))

        ' Each refusal kept the form open and left the stored K-frames as they were.
        Assert.True(form.Visible)
        ' Nothing typed before a refusal reached the stored values, so the defaults remain.
        Assert.Equal(New Integer() {2, 2}, Nkframes)
        Assert.Equal(80.0, Variables.Kframes(0, 1))
        Assert.Equal(1, KframesType(0, 0))
        Assert.Equal(4.75, KDiagonalChordA)
        ' No refusal moved on to the X-frame step.
        Assert.False(IsOpen("Xframes2"))

        Dim xform As New Xframes2()
        xform.Show()
        ' A location before the girder start is refused, and the stored default of 40 ft stays.
        xform.DataGridView2.Item(1, 0).Value = "-1"
        Assert.Contains("The X-frames must be located somewhere between the ends of the girder", Press(xform, "Button4_Click"))
        Assert.Equal(40.0, Xframes(0, 0))
    End Sub

    <Fact>
    Public Sub NextAndBackFollowTheWizardChain()
        ' Each case rebuilds the model, which also closes the form the last case opened.
        NewTwoGirderModel()
        Dim kform As New Kframes()
        kform.Show()
        ' With no diaphragms switched on, Back from the K-frames returns to Define.
        Press(kform, "Button7_Click")
        Assert.True(IsOpen("Define"))

        NewTwoGirderModel()
        HasDiaphragms = 1
        kform = New Kframes()
        kform.Show()
        Press(kform, "Button7_Click")
        Assert.True(IsOpen("Diaphragms"))

        NewTwoGirderModel()
        ' With X-frames off, Next skips their step and goes to Struts.
        HasXframes = 0 : HasStruts = 1
        kform = New Kframes()
        kform.Show()
        Press(kform, "Button4_Click")
        Assert.True(IsOpen("Struts"))

        NewTwoGirderModel()
        Dim xform As New Xframes2()
        xform.Show()
        ' Back from the X-frames leads to the K-frame form.
        Press(xform, "Button7_Click")
        Assert.True(IsOpen("Kframes"))

        NewTwoGirderModel()
        HasLateralT = 1
        xform = New Xframes2()
        xform.Show()
        Press(xform, "Button4_Click")
        Assert.True(IsOpen("LateralTrusses"))
    End Sub

    <Fact>
    Public Sub NextWithADiaphragmBeyondTheGirderKeepsTheFormAndTheEntry()
        NewTwoGirderModel()
        ' The diaphragm form is switched on so its own Next can be pressed.
        HasDiaphragms = 1
        Dim form As New Diaphragms()
        form.Show()
        ' 121 ft lies past girder 1's 120 ft end.
        form.DataGridView2.Item(1, 0).Value = "121"
        Assert.Contains("The diaphragms must be located somewhere between the ends of the girder", Press(form, "Button4_Click"))
        Assert.True(form.Visible)
        Assert.Equal("121", CStr(form.DataGridView2.Item(1, 0).Value))
    End Sub

End Class
