''' <summary>
''' A model entered through the girder-count form, saved with IO.VB.SaveFile and read back with
''' IO.VB.ReadFile, gives the same values and the Mesh form a tab per girder; InputFileMain writes
''' the solver input from it.
''' </summary>
Public Class ModelFileTests
    Inherits ModelTest

    ''' <summary>
    ''' Builds a two-girder model with values that differ between the girders, then returns a new
    ''' empty temp folder for the file. The indexing here needs Spacing, Lengths, Nsupports,
    ''' Supports and SupportsType already sized for two girders.
    ''' </summary>
    Private Shared Function NewTwoGirderModel() As String
        StartTwoGirderModel()
        ProjectName = "Two spans"
        Designer = "Tester"
        HasSupports = 1
        Variables.Spacing(1) = 9.5
        Lengths(0) = 200.0 : Lengths(1) = 201.5
        Radius = 700.0
        Variables.Skew = 12.0
        ' NsupportsAll is the sum of the per-girder counts, 3 + 3.
        Nsupports(0) = 3 : Nsupports(1) = 3 : NsupportsAll = 6
        For g = 0 To 1
            ' Each girder's last support sits at its own length, 200 or 201.5. Reading back 201.5
            ' for girder 2 therefore shows the girders were not mixed up.
            Variables.Supports(g, 0) = 0.0 : Variables.Supports(g, 1) = 100.0 : Variables.Supports(g, 2) = Lengths(g)
            For s = 0 To 2
                SupportsType(g, s) = 1
            Next
        Next
        Dim folder = Path.Combine(Path.GetTempPath(), "dorveto-" & Guid.NewGuid().ToString("N"))
        System.IO.Directory.CreateDirectory(folder)
        Return folder
    End Function

    <Fact>
    Public Sub SavedModelReadsBackTheSameValues()
        Dim folder = NewTwoGirderModel()
        Dim file = Path.Combine(folder, "Model.fenritec")
        IO.VB.SaveFile(file)

        ' Clearing to Nothing or 0 before the read means each assertion below proves the file
        ' supplied that value.
        ProjectName = Nothing : Ngirders = 0 : Lengths = Nothing : Variables.Spacing = Nothing
        Variables.Skew = 0 : Radius = 0 : Variables.Supports = Nothing : Nsupports = Nothing
        IO.VB.ReadFile(file)

        Assert.Equal("Two spans", ProjectName)
        Assert.Equal("Tester", Designer)
        Assert.Equal(2, Ngirders)
        Assert.Equal(New Double() {200.0, 201.5}, Lengths)
        Assert.Equal(9.5, Variables.Spacing(1))
        Assert.Equal(700.0, Radius)
        Assert.Equal(12.0, Variables.Skew)
        Assert.Equal(3, Nsupports(1))
        Assert.Equal(100.0, Variables.Supports(1, 1))
        Assert.Equal(201.5, Variables.Supports(1, 2))
    End Sub

    <Fact>
    Public Sub ModelSavedBeforeItsMeshOpensTheMeshFormWithATabPerGirder()
        Dim file = Path.Combine(NewTwoGirderModel(), "Model.fenritec")
        ' Girder 1 has 2 key points and girder 2 has 3. Ncritical_all is the larger count, and the
        ' shorter row is padded with "".
        Ncritical_all = 3 : Ncriticalpoints = {2, 3} : ReDim Mesh(1, 1), Variables.Elevation(1, 1, 1)
        Criticalpoints = New String(,) {{"0.000", "200.000", ""}, {"0.000", "100.000", "201.500"}}
        IO.VB.SaveFile(file)
        IO.VB.ReadFile(file)
        ' After reading, SaveMesh is 1 and NWebElts 0, even though no mesh was entered.
        Assert.Equal({1, 0}, {SaveMesh, NWebElts})

        Dim form As New Create()
        form.Show()
        Assert.Equal({"1", "2"}, form.TabControl1.TabPages.Cast(Of TabPage)().Select(Function(t) t.Text))
        form.TabControl1.SelectTab(1)
        ' The sizes go into the second tab, girder 2. Button4 stores them in row 1 of Mesh and
        ' sets NWebElts to 4.
        form.DataGridView1(3, 0).Value = 12.0 : form.DataGridView1(3, 1).Value = 24.0
        Press(form, "Button4_Click")
        Assert.Equal({12.0, 24.0, 4.0}, {Mesh(1, 0), Mesh(1, 1), NWebElts})
    End Sub

    <Fact>
    Public Sub ModelFileWithoutItsEndLineReadsToItsLastLine()
        Dim file = Path.Combine(NewTwoGirderModel(), "Model.fenritec")
        IO.VB.SaveFile(file)
        Dim lines = System.IO.File.ReadAllLines(file)
        Assert.Equal("END", lines.Last())
        ' The saved file ends with END. Rewriting it without that line checks that ReadFile stops
        ' at the file's end and still gets the values.
        System.IO.File.WriteAllLines(file, lines.Take(lines.Length - 1))
        Ngirders = 0 : Radius = 0
        IO.VB.ReadFile(file)
        ' Ngirders sits in a Double array with Radius, so it is compared as 2.0.
        Assert.Equal({2.0, 700.0}, {Ngirders, Radius})
    End Sub

End Class
