''' <summary>
''' The geometry steps of the model wizard (Start, Curvature, Skew, Span, Deck) driven through their
''' own handlers: a new model walks the chain, is saved and read back, and each form refuses a wrong
''' entry with a message and keeps the model as it was.
''' </summary>
Public Class GeometryFormsTests
    Inherits ModelTest

    ''' <summary>
    ''' Copies the open forms into a list before closing them. Closing a form removes it from
    ''' Application.OpenForms, so looping over the live collection while it changes would fail.
    ''' </summary>
    Private Shared Sub CloseAllForms()
        For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
            open.Close()
        Next
    End Sub

    ''' <summary>
    ''' Single throws unless exactly one form of type T is open. That way each lookup both finds the
    ''' form the previous step opened and checks that the step opened only one.
    ''' </summary>
    Private Shared Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().Single()
    End Function

    ''' <summary>
    ''' Resets the shared values these tests read to those of a new, unsaved model: NewOrExisting 1,
    ''' every Save flag 0, no features, one girder. A test then does not depend on what an earlier
    ''' test left behind.
    ''' </summary>
    Private Shared Sub NewModel()
        ' Forms are closed first so that OpenForm cannot find a form left open by an earlier test.
        CloseAllForms()
        NewOrExisting = 1
        SaveStart = 0 : SaveCurvature = 0 : SaveSkew = 0 : SaveSpacing = 0 : SaveSpan = 0 : SaveDeck = 0 : SaveDefine = 0
        IsCurved = 0 : IsSkewed = 0 : HasMultipleGirders = 0 : IsPlacementAnalysis = 0 : Ngirders = 1
        ProjectName = Nothing : Designer = Nothing : Radius = 0 : CurvatureOrientation = String.Empty
        Variables.Skew = 0 : Lengths = Nothing : DeckElevation = 0 : DT = 0 : LeftOverhangWidth = 0 : RightOverhangWidth = 0
    End Sub

    <Fact>
    Public Sub NewCurvedPlacementModelWalksTheChainAndReadsBack()
        NewModel()
        Dim start As New Start()
        start.Show()
        start.TextBox1.Text = "Creek crossing"
        start.TextBox2.Text = "A. Designer"
        ' Press returns the messages the handler showed, so an empty result means the entry was
        ' accepted and the chain moved on.
        Assert.Empty(Press(start, "Button1_Click"))

        Dim features = OpenForm(Of Features)()
        For Each row In {0, 2, 3, 18} ' curved, multiple tub girders, bridge supports, placement analysis
            features.DataGridView1(1, row).Value = True
        Next
        Assert.Empty(Press(features, "Button1_Click"))

        ' The forms that follow depend on the ticked features: curved opens Curvature, multiple
        ' girders then opens Spacing, and placement analysis brings in Deck after Span. Skew was
        ' not ticked, so its form is skipped.
        Dim curvature = OpenForm(Of Curvature)()
        curvature.TextBox1.Text = "650"
        curvature.RadioButton2.Checked = True
        Assert.Empty(Press(curvature, "Button1_Click"))

        Dim spacing = OpenForm(Of Spacing)()
        spacing.DataGridView1.Item(1, 0).Value = "12"
        ' On Spacing the step forward is Button2, not Button1 as on the other forms.
        Assert.Empty(Press(spacing, "Button2_Click"))

        Dim span = OpenForm(Of Span)()
        span.DataGridView1.Item(1, 0).Value = "200"
        span.DataGridView1.Item(1, 1).Value = "203.5"
        Assert.Empty(Press(span, "Button1_Click"))

        Dim deck = OpenForm(Of Deck)()
        deck.TextBox1.Text = "2.5"
        deck.TextBox2.Text = "8.5"
        deck.TextBox3.Text = "3.25"
        deck.TextBox4.Text = "2.75"
        Assert.Empty(Press(deck, "Button1_Click"))
        OpenForm(Of Define)()

        ' The "N" format gives 32 hex digits with no hyphens, so each run writes into a folder of
        ' its own.
        Dim folder = Path.Combine(Path.GetTempPath(), "dorveto-" & Guid.NewGuid().ToString("N"))
        System.IO.Directory.CreateDirectory(folder)
        Dim file = Path.Combine(folder, "Model.fenritec")
        IO.VB.SaveFile(file)
        ' Clearing the values between save and read means the checks below pass only if ReadFile
        ' restored them. NewOrExisting is then set to 2 so the forms are shown as for an opened
        ' model.
        NewModel()
        IO.VB.ReadFile(file)
        NewOrExisting = 2

        Dim startAgain As New Start()
        startAgain.Show()
        Assert.Equal({"Creek crossing", "A. Designer"}, {startAgain.TextBox1.Text, startAgain.TextBox2.Text})
        Dim curvatureAgain As New Curvature()
        curvatureAgain.Show()
        Assert.Equal("650", curvatureAgain.TextBox1.Text)
        Assert.True(curvatureAgain.RadioButton2.Checked)
        ' Leaving the girder count box with the count unchanged keeps the read girder lengths.
        Dim spacingAgain As New Spacing()
        spacingAgain.Show()
        Press(spacingAgain, "NumericUpDown1_Leave")
        Dim spanAgain As New Span()
        spanAgain.Show()
        Assert.Equal({"200", "203.5"}, {CStr(spanAgain.DataGridView1.Item(1, 0).Value), CStr(spanAgain.DataGridView1.Item(1, 1).Value)})
        Dim deckAgain As New Deck()
        deckAgain.Show()
        Assert.Equal({"2.5", "8.5", "3.25", "2.75"}, {deckAgain.TextBox1.Text, deckAgain.TextBox2.Text, deckAgain.TextBox3.Text, deckAgain.TextBox4.Text})
        CloseAllForms()
    End Sub

    <Fact>
    Public Sub StartRefusesAnEmptyProjectName()
        NewModel()
        ' The stored name is set beforehand and TextBox1 is left empty, so the checks show that a
        ' refused entry keeps the model as it was.
        ProjectName = "Kept"
        Dim start As New Start()
        start.Show()
        start.TextBox2.Text = "A. Designer"

        Assert.Equal({"Please enter a project name"}, Press(start, "Button1_Click"))
        Assert.Equal("Kept", ProjectName)
        Assert.Equal(0, SaveStart)
        ' No Features form was opened, so a refused Start does not move the chain forward.
        Assert.Empty(Application.OpenForms.OfType(Of Features)())
        CloseAllForms()
    End Sub

    <Fact>
    Public Sub CurvatureRefusesANegativeRadiusAndNoSide_ThenGoesToSpanForOneStraightGirder()
        NewModel()
        IsCurved = 1 : Radius = 500
        Dim curvature As New Curvature()
        curvature.Show()
        curvature.TextBox1.Text = "-5"
        curvature.RadioButton1.Checked = False

        ' Both faults come back from one press, radius first. Radius keeps its preset 500 and
        ' SaveCurvature stays 0.
        Assert.Equal({"Please enter a positive radius", "Please select the orientation of the curvature"}, Press(curvature, "Button1_Click"))
        Assert.Equal(500.0, Radius)
        Assert.Equal(0, SaveCurvature)

        curvature.TextBox1.Text = "800"
        curvature.RadioButton1.Checked = True
        Assert.Empty(Press(curvature, "Button1_Click"))
        ' RadioButton1 stands for "Left", and CStr(800.0) gives "800".
        Assert.Equal({"800", "Left"}, {CStr(Radius), CurvatureOrientation})
        ' With no skew and one girder, Curvature skips both Skew and Spacing and goes straight to
        ' Span.
        OpenForm(Of Span)()
        CloseAllForms()
    End Sub

    <Fact>
    Public Sub SkewRefusesANegativeAngle_ThenBackReturnsToCurvature()
        NewModel()
        ' Skew is qualified as Variables.Skew because Skew here also names the form type.
        IsCurved = 1 : IsSkewed = 1 : Variables.Skew = 10
        Dim skew As New Skew()
        skew.Show()
        skew.TextBox1.Text = "-4"

        Assert.Equal({"Please enter a skew angle of at least 0 and less than 90 degrees"}, Press(skew, "Button1_Click"))
        Assert.Equal(10.0, Variables.Skew)

        skew.TextBox1.Text = "20"
        ' Back stores the accepted angle of 20 before returning, and it returns to Curvature
        ' because IsCurved is 1.
        Assert.Empty(Press(skew, "Button2_Click"))
        Assert.Equal(20.0, Variables.Skew)
        OpenForm(Of Curvature)()
        CloseAllForms()
    End Sub

    <Fact>
    Public Sub SpanRefusesAnEmptyLength_ThenGoesToDefineWithoutPlacement()
        NewModel()
        HasMultipleGirders = 1 : Ngirders = 2 : Lengths = {50.0, 60.0}
        Dim span As New Span()
        span.Show()
        ' Only the second length is cleared. After the accepted press Lengths(0) is 100, not the
        ' preset 50, so the first row held the form's own 100.
        span.DataGridView1.Item(1, 1).Value = ""

        Assert.Equal({"Please enter a positive length for every girder"}, Press(span, "Button1_Click"))
        Assert.Equal({50.0, 60.0}, Lengths)
        Assert.Equal(0, SaveSpan)

        span.DataGridView1.Item(1, 1).Value = "120"
        Assert.Empty(Press(span, "Button1_Click"))
        ' Without placement analysis, Span goes on to Define instead of Deck.
        Assert.Equal({100.0, 120.0}, Lengths)
        OpenForm(Of Define)()
        CloseAllForms()
    End Sub

    <Fact>
    Public Sub DeckRefusesAZeroThicknessAndANegativeOverhang_ThenBackReturnsToSpan()
        NewModel()
        IsPlacementAnalysis = 1 : Lengths = {100.0}
        Dim deck As New Deck()
        deck.Show()
        deck.TextBox2.Text = "0"
        deck.TextBox4.Text = "-1"

        ' DT stays 0 after both faults are reported.
        Assert.Equal({"Please enter a positive deck thickness", "Please enter overhang widths of zero or more"}, Press(deck, "Button1_Click"))
        Assert.Equal(0.0, DT)

        deck.TextBox2.Text = "9"
        deck.TextBox4.Text = "0"
        ' Back also stores the entries. The untouched boxes TextBox1 and TextBox3 give 0 and 3.
        Assert.Empty(Press(deck, "Button2_Click"))
        Assert.Equal({0.0, 9.0, 3.0, 0.0}, {DeckElevation, DT, LeftOverhangWidth, RightOverhangWidth})
        OpenForm(Of Span)()
        CloseAllForms()
    End Sub

    <Fact>
    Public Sub DefineKeepsTheGravityOrientationOfAnOpenedSingleGirderModel()
        NewModel()
        ' This is an opened single-girder model with gravity direction 2. Going back from Define
        ' must not reset that direction.
        NewOrExisting = 2 : GravityOrientation = 2 : E = 29000 : Nu = 0.3 : GammaS = 490 : Lengths = {100.0}
        Dim define As New Define()
        define.Show()

        Assert.Empty(Press(define, "Button2_Click"))
        Assert.Equal(2, GravityOrientation)
        OpenForm(Of Span)()
        CloseAllForms()
    End Sub

End Class
