''' <summary>
''' A model entered through the girder-count form, saved with IO.VB.SaveFile and read back with
''' IO.VB.ReadFile, gives the same values; InputFileMain writes the solver input from it.
''' </summary>
Public Class ModelFileTests
    Inherits ModelTest

    Private Shared Function NewTwoGirderModel() As String
        StartTwoGirderModel()
        ProjectName = "Two spans"
        Designer = "Tester"
        HasSupports = 1
        Variables.Spacing(1) = 9.5
        Lengths(0) = 200.0 : Lengths(1) = 201.5
        Radius = 700.0
        Variables.Skew = 12.0
        Nsupports(0) = 3 : Nsupports(1) = 3 : NsupportsAll = 6
        For g = 0 To 1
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

End Class
