''' <summary>
''' Each help button of the model and chart forms opens its help window with its text, and the
''' calling form stays open with the entries it had.
''' </summary>
Public Class HelpWindowsTests
    Inherits ModelTest

    ''' <summary>
    ''' What the user sees of a form: every control's text and every grid cell.
    ''' </summary>
    Private Shared Function Entries(control As Control) As String
        Dim text = control.Name & "=" & control.Text & ";"
        Dim grid = TryCast(control, DataGridView)
        If grid IsNot Nothing Then
            For Each row As DataGridViewRow In grid.Rows
                For Each cell As DataGridViewCell In row.Cells
                    text &= Convert.ToString(cell.Value) & ","
                Next
            Next
        End If
        For Each child As Control In control.Controls
            text &= Entries(child)
        Next
        Return text
    End Function

    <Fact>
    Public Sub EveryHelpButtonOpensItsWindowAndLeavesTheFormAsItWas()
        ' A new one-girder model with three key points, one profile and the results of one step
        ' computed with 4 web and 4 bottom flange elements.
        NewOrExisting = 1 : Ngirders = 1 : HasMultipleGirders = 0 : Lengths = {100.0}
        IsPlacementAnalysis = 0 : IsTapered = 0 : HasDappedEnds = 0 : GravityAdvanced = 0
        SaveDefine = 0 : SaveDefinition = 0 : SaveAssignation = 0 : SaveElevation = 0
        SaveSprings = 0 : SavePointLoads = 0 : Nsprings = Nothing : Variables.Springs = Nothing
        NpointLoads = Nothing : Variables.PointLoads = Nothing
        Nxsections = 1 : WD = {36.0} : BFT = {0.4375}
        Ncriticalpoints = {3} : Ncritical_all = 3
        ReDim Criticalpoints(0, 2) : Criticalpoints(0, 0) = "0" : Criticalpoints(0, 1) = "50" : Criticalpoints(0, 2) = "100"
        ReDim Segment_Xsection(0, 1) : Segment_Xsection(0, 0) = 1 : Segment_Xsection(0, 1) = 1
        ReDim Variables.Elevation(0, 1, 1) : ReDim Beta(0, 1)
        Nanalyses = 1 : Npours = 0 : NWebElts = 4 : NBFElts = 4
        Variables.Directory = Path.Combine(Path.GetTempPath(), "dorveto-" & Guid.NewGuid().ToString("N"))
        System.IO.Directory.CreateDirectory(Variables.Directory)
        ' Each line: girder, position along it (in), then the three values of the chart.
        Dim lines = Enumerable.Repeat("1 600 0.1 0.2 0.3", 33)
        File.WriteAllLines(Variables.Directory & "\CHARTS-VM-STRESSES-1.txt", lines)
        File.WriteAllLines(Variables.Directory & "\CHARTS-DISPLACEMENTS-1.txt", lines)

        Dim define As New Define()
        define.Show()
        ' The gravity direction and its help button appear with the Advanced option.
        FormDriver.Press(define, "Button3_Click")

        Dim cases = New Object()() {
            New Object() {New Springs(), "Button8_Click", GetType(Springs_Help), "'2', '4', '5', '6' or '8'"},
            New Object() {New PointLoads(), "Button8_Click", GetType(PointLoads_Help), "'17' the right top flange exterior tip"},
            New Object() {New Elevation(), "Button8_Click", GetType(Elevation_Help), "Inclination angle (deg)"},
            New Object() {New Definition(), "Button6_Click", GetType(Definition_Help), "Interior / Exterior flange width ratio"},
            New Object() {define, "Button4_Click", GetType(Define_Help), "only be used for single girder systems"},
            New Object() {New Assignation(), "Button7_Click", GetType(Assignation_Help), "a whole" & vbNewLine & "number from 1 to N"},
            New Object() {New ChartsStresses(), "Button3_Click", GetType(ChartsStresses_Help), "'9'  the bottom flange mid-width"},
            New Object() {New ChartsDisplacements(), "Button4_Click", GetType(ChartsDisplacements_Help1), "'7'  the left web to bottom flange node"},
            New Object() {New ChartsDisplacements(), "Button3_Click", GetType(ChartsDisplacements_Help2), "'4'  the total displacement"}}

        For Each item In cases
            Dim caller As Form = item(0)
            Dim helpType As Type = item(2)
            caller.Show()
            Dim before = Entries(caller)

            Dim messages = FormDriver.Press(caller, item(1))

            Dim help = Application.OpenForms.OfType(Of Form)().Single(Function(f) f.GetType() Is helpType)
            Assert.Empty(messages)
            Assert.True(help.Visible)
            Assert.Equal("Help", help.Text)
            Assert.Contains(CStr(item(3)), help.Controls("Label1").Text)
            Assert.False(caller.IsDisposed)
            Assert.True(caller.Visible)
            Assert.Equal(before, Entries(caller))

            help.Close()
            Assert.Equal(before, Entries(caller))
            caller.Close()
        Next
    End Sub

End Class
