''' <summary>
''' External diaphragms and external K-frames entered on their own forms, one tab per bay between
''' the two girders: what the forms refuse, what they store, and how SaveFile, ReadFile,
''' InputFileMain and the activation form take it.
''' </summary>
Public Class ExternalBracingTests
    Inherits ModelTest

    ''' <summary>
    ''' A new two-girder model (arrays sized by the girder-count form's Load) curved to the left:
    ''' girder 1 at Radius 700 ft, girder 2 one bay (10 ft) further out, so the bay centre line is
    ''' at 705 ft and a bay station s lies at s·700/705 on girder 1 and s·710/705 on girder 2.
    ''' </summary>
    Private Shared Sub NewCurvedTwoGirderModel()
        StartTwoGirderModel()
        Variables.Spacing(1) = 10.0
        IsCurved = 1 : Radius = 700.0 : CurvatureOrientation = "Left"
        Lengths(0) = 140.0 : Lengths(1) = 142.0
        SaveExtDiaphragms = 0 : SaveExtKframes = 0 : SaveActivateExtKframes = 0
        HasExtDiaphragms = 0 : HasExtKframes = 0 : HasExtStiffeners = 0
        ExtDiaphragms_Thickness = Nothing : ExtKframesType = Nothing : ActivateExtKFGirder = Nothing
        NExtDElts = 4
        ' The girder ends as the only key points, as Create segments gives them for this model.
        Ncritical_all = 2 : Ncriticalpoints = {2, 2}
        ReDim Criticalpoints(1, 300)
        Criticalpoints(0, 1) = "140" : Criticalpoints(1, 1) = "142"
        ReDim Mesh(1, 0), Segment_Xsection(1, 0), Variables.Elevation(1, 0, 1), StudsSpacing(1, 0), NStudsPerRow(1, 0), StudDiameter(1, 0)
    End Sub

    Private Shared Sub Type(grid As DataGridView, col As Integer, row As Integer, text As String)
        grid.Item(col, row).Value = text
    End Sub

    <Fact>
    Public Sub FramesEnteredOnTheFormsComeBackAfterSaveAndOpenAndReachTheKeyPointAndSolverInputs()
        NewCurvedTwoGirderModel()

        Dim diaphragms As New ExternalDiaphragms()
        diaphragms.Show()
        Type(diaphragms.DataGridView1, 1, 0, "3")
        Assert.Empty(Press(diaphragms, "DataGridView1_CellEndEdit"))
        Type(diaphragms.DataGridView2, 1, 0, "0") : Type(diaphragms.DataGridView2, 2, 0, "0.5")
        Type(diaphragms.DataGridView2, 1, 1, "70.5") : Type(diaphragms.DataGridView2, 2, 1, "0.5")
        Type(diaphragms.DataGridView2, 1, 2, "141") : Type(diaphragms.DataGridView2, 2, 2, "0.625")
        Assert.Empty(Press(diaphragms, "DataGridView2_CellEndEdit"))
        diaphragms.Close()

        Dim kframes As New ExternalKframes()
        kframes.Show()
        Type(kframes.DataGridView1, 1, 0, "2")
        Press(kframes, "DataGridView1_CellEndEdit")
        Type(kframes.DataGridView2, 1, 0, "47") : Type(kframes.DataGridView2, 2, 0, "1")
        Type(kframes.DataGridView2, 1, 1, "94") : Type(kframes.DataGridView2, 2, 1, "2")
        kframes.TextBox6.Text = "6.5"
        Assert.Empty(Press(kframes, "DataGridView2_CellEndEdit"))
        kframes.Close()

        Assert.Equal(1, HasExtDiaphragms)
        Assert.Equal(1, HasExtKframes)
        Assert.Equal(3, NExtdiaphragmsAll)
        Assert.Equal(2, NExtKframesAll)
        ' The lists InputFileMain writes for a new model, mapped by the radius ratio.
        Assert.Equal(Math.Round(70.5 * CSng(700 / 705), 3), ExtDiaphragms_Y(1, 0))
        Assert.Equal(Math.Round(70.5 * CSng(710 / 705), 3), ExtDiaphragms_Y(1, 1))
        Assert.Equal(0.625, ExtDTT(2))
        Assert.Equal(New Integer() {1, 2}, ExtKframes_Type)
        Assert.Equal(New Integer() {0, 0}, ExtKframes_GL)
        Dim folder = Path.Combine(Path.GetTempPath(), "dorveto-" & Guid.NewGuid().ToString("N"))
        System.IO.Directory.CreateDirectory(folder)
        Dim newModelInput = Path.Combine(folder, "NEW.in")
        IO.VB.InputFileMain(newModelInput)

        Nkframes = {0, 0} : Nxframes = {0, 0} : NlateralTrusses = {0, 0} : Nstruts = {0, 0} : Nsplices = {0, 0} : Nstiffeners = {0, 0}
        NExtStiffeners = {0, 0} : NtempSupports = {0, 0} : NdappedEnds = {0, 0} : NadditionalKeyPoints = {0, 0} : Nsprings = {0, 0} : NaddSupports = {0, 0}
        IO.VB.WriteKeyPointsInputFile(Path.Combine(folder, "NEW_KEYPOINTS.in"))

        ' Save As, then Open, then Create segments' key-point input.
        Dim file = Path.Combine(folder, "Model.fenritec")
        IO.VB.SaveFile(file)
        ExtDiaphragms = Nothing : ExtKframes = Nothing : NExtdiaphragms = Nothing : NExtKframes = Nothing
        ExtDiaphragmsGirder = Nothing : ExtKframesGirder = Nothing : NExtdiaphragmsAll = 0
        SaveExtDiaphragms = 0 : SaveExtKframes = 0 : ExtKDiagonalChordASup = 0
        IO.VB.ReadFile(file)
        NewOrExisting = 2
        IO.VB.WriteKeyPointsInputFile(Path.Combine(folder, "KEYPOINTS.in"))
        Assert.Equal(System.IO.File.ReadAllLines(Path.Combine(folder, "NEW_KEYPOINTS.in")), System.IO.File.ReadAllLines(Path.Combine(folder, "KEYPOINTS.in")))

        Dim reopened As New ExternalDiaphragms()
        reopened.Show()
        Assert.Equal(3, CInt(reopened.DataGridView1.Item(1, 0).Value))
        Assert.Equal(141.0, CDbl(reopened.DataGridView2.Item(1, 2).Value))
        Assert.Equal(0.625, CDbl(reopened.DataGridView2.Item(2, 2).Value))
        reopened.Close()
        Dim reopenedK As New ExternalKframes()
        reopenedK.Show()
        Assert.Equal(94.0, CDbl(reopenedK.DataGridView2.Item(1, 1).Value))
        Assert.Equal(2, CInt(reopenedK.DataGridView2.Item(2, 1).Value))
        Assert.Equal("6.5", reopenedK.TextBox6.Text)
        reopenedK.Close()

        ' Activation > External K-frames lists the bay's frames with their steps.
        Dim activation As New ActivateExternalKframes()
        activation.Show()
        Assert.Equal(2, activation.DataGridView1.RowCount)
        Assert.Equal(47.0, CDbl(activation.DataGridView1.Item(1, 0).Value))
        Assert.Equal(1, CInt(activation.DataGridView1.Item(2, 1).Value))
        activation.Close()

        ' The solver input holds both frames on each girder of the bay, in inches.
        Dim input = Path.Combine(folder, "INPUT_PRO.in")
        IO.VB.InputFileMain(input)
        Dim lines = System.IO.File.ReadAllLines(input).Select(Function(l) l.Trim()).ToList()
        Dim k = lines.IndexOf("EXTERNAL-K-FRAMES")
        Assert.Equal("2", lines(k + 3))
        Assert.Equal(Convert.ToString(Math.Round(94 * CSng(700 / 705), 3) * 12), lines(k + 8))
        Assert.Equal(Convert.ToString(Math.Round(94 * CSng(710 / 705), 3) * 12), lines(k + 9))
        Assert.Equal("6.5", lines(lines.IndexOf("diagonal chord area", k) + 2))
        Dim d = lines.IndexOf("EXTERNAL-DIAPHRAGMS")
        Assert.Equal("3", lines(d + 4))
        Assert.Equal("0.625", lines(lines.IndexOf("thickness", d) + 3))
        ' The new model's input, written from the lists the forms built, has the same sections.
        Dim before = System.IO.File.ReadAllLines(newModelInput).Select(Function(l) l.Trim()).ToList()
        Dim b = before.IndexOf("EXTERNAL-DIAPHRAGMS")
        Assert.Equal(lines.Skip(d).Take(k - d).ToArray(), before.Skip(b).Take(before.IndexOf("EXTERNAL-K-FRAMES") - b).ToArray())
        b = before.IndexOf("EXTERNAL-K-FRAMES")
        Assert.Equal(lines.Skip(k).Take(30).ToArray(), before.Skip(b).Take(30).ToArray())
    End Sub

    <Fact>
    Public Sub WrongExternalDiaphragmEntriesAreRefusedWithAMessageAndNotStored()
        NewCurvedTwoGirderModel()
        Dim form As New ExternalDiaphragms()
        form.Show()
        ' The bay is 141 ft long on its centre line; 141.5 ft would fall past the end of girder 1.
        Type(form.DataGridView2, 1, 1, "141.5")
        Dim messages = Press(form, "Button9_Click")
        Press(form, "Button3_Click")
        Assert.Equal("The external diaphragms must be located between the ends of the bay, from 0 to 141 ft along its centre line", Assert.Single(messages))
        Assert.Equal(141.0, ExtDiaphragms(0, 1))

        Type(form.DataGridView2, 1, 1, "100") : Type(form.DataGridView2, 2, 1, "0")
        messages = Press(form, "Button9_Click")
        Press(form, "Button3_Click")
        Assert.Equal("The thickness of the external diaphragms must be strictly positive", Assert.Single(messages))
        Assert.Equal(141.0, ExtDiaphragms(0, 1))

        Type(form.DataGridView1, 1, 0, "1.5")
        Assert.Equal("Please enter positive numbers of external diaphragms", Assert.Single(Press(form, "DataGridView1_CellEndEdit")))
        Assert.Equal(2, NExtdiaphragms(0))
        form.Close()
    End Sub

    <Fact>
    Public Sub WrongExternalKframeEntriesAreRefusedWithAMessageAndNotStored()
        NewCurvedTwoGirderModel()
        Dim form As New ExternalKframes()
        form.Show()
        Type(form.DataGridView2, 2, 0, "3")
        Dim messages = Press(form, "Button9_Click")
        Press(form, "Button3_Click")
        Assert.Equal("The type of an external K-frame must be 1 (intermediate) or 2 (at a support)", Assert.Single(messages))
        Assert.Equal(1, ExtKframesType(0, 0))

        Type(form.DataGridView2, 2, 0, "2")
        form.TextBox2.Text = "-1"
        messages = Press(form, "Button9_Click")
        Press(form, "Button3_Click")
        Assert.Equal("The cross-sectional areas of the external K-frames must be strictly positive", Assert.Single(messages))
        Assert.Equal(1, ExtKframesType(0, 0))
        Assert.Equal(4.75, ExtKBottomChordA)
        form.Close()
    End Sub

    <Fact>
    Public Sub AKframeAddedAfterOpenStartsActiveInStepOneAndKeptFramesKeepTheirSteps()
        NewCurvedTwoGirderModel()
        IsCurved = 0 : CurvatureOrientation = ""
        Dim form As New ExternalKframes()
        form.Show()
        form.Close()
        ActivateExtKFGirder(0, 1) = 3
        Dim folder = Path.Combine(Path.GetTempPath(), "dorveto-" & Guid.NewGuid().ToString("N"))
        System.IO.Directory.CreateDirectory(folder)
        Dim file = Path.Combine(folder, "Model.fenritec")
        IO.VB.SaveFile(file)
        IO.VB.ReadFile(file)
        NewOrExisting = 2

        ' ReadFile sizes the arrays to the two saved frames; a third one is added on the form.
        Dim reopened As New ExternalKframes()
        reopened.Show()
        Type(reopened.DataGridView1, 1, 0, "3")
        Press(reopened, "DataGridView1_CellEndEdit")
        Type(reopened.DataGridView2, 1, 2, "120")
        Assert.Empty(Press(reopened, "DataGridView2_CellEndEdit"))
        reopened.Close()
        Assert.Equal(New Integer() {1, 3, 1}, ActivateExtKF)
        Assert.Equal(1, ExtKframesType(0, 2))

        ' A straight bridge maps every station unchanged onto both girders of the bay: the default
        ' frames at the third points of the 140 ft bay, then the added one at 120 ft, in inches.
        Dim input = Path.Combine(folder, "INPUT_PRO.in")
        IO.VB.InputFileMain(input)
        Dim lines = System.IO.File.ReadAllLines(input).Select(Function(l) l.Trim()).ToList()
        Dim k = lines.IndexOf("EXTERNAL-K-FRAMES")
        Assert.Equal(New String() {"3", "", "location", "560.004", "560.004", "1119.996", "1119.996", "1440", "1440"}, lines.Skip(k + 3).Take(9).ToArray())
        Assert.Equal(New String() {"activation", "1", "3", "1"}, lines.Skip(lines.IndexOf("activation", k)).Take(4).ToArray())
    End Sub

    <Fact>
    Public Sub OnARightCurvedBridgeGirderOneIsTheOuterSideOfTheBay()
        NewCurvedTwoGirderModel()
        CurvatureOrientation = "Right"
        Lengths(0) = 142.0 : Lengths(1) = 140.0
        Dim form As New ExternalKframes()
        form.Show()
        form.Close()
        ' The default frames sit at the third points of the 141 ft bay centre line.
        Assert.Equal(Math.Round(47 * CSng(710 / 705), 3), ExtKframes_Y(0, 0))
        Assert.Equal(Math.Round(47 * CSng(700 / 705), 3), ExtKframes_Y(0, 1))
        Assert.Equal(ExtKframes_Y(1, 0), ExtKframesGirder(0, 1, 0))
    End Sub

End Class
