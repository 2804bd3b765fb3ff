''' <summary>
''' The Segments form writes the reference points of a model with IO.VB.WriteKeyPointsInputFile and
''' reads the key points back with IO.VB.ReadKeyPointsOutputFile. The generator between the two is not
''' run here: its output file is written by the test, in the working folder, under the same literal
''' name the program reads.
''' </summary>
Public Class SegmentsTests
    Inherits ModelTest

    Const InputName As String = "C:\Temp\INPUT_KEYPOINTS.in"
    Const OutputName As String = "C:\Temp\KEY_POINTS.dat"

    ''' <summary>
    ''' A new two-girder model with supports, splices and one stiffener, and no X-frames or
    ''' additional supports ever entered (their count arrays are Nothing).
    ''' </summary>
    Private Shared Sub NewModel()
        StartTwoGirderModel()
        Lengths(0) = 200.0 : Lengths(1) = 201.5
        HasSupports = 1 : HasSplices = 1 : HasStiffeners = 1 : HasExtDiaphragms = 0 : Npours = 0
        For g = 0 To 1
            Nsupports(g) = 3
            Variables.Supports(g, 0) = 0.0 : Variables.Supports(g, 1) = 100.0 : Variables.Supports(g, 2) = Lengths(g)
            Nsplices(g) = 1
            Variables.Splices(g, 0) = 60.0 + 1.5 * g
        Next
        Nstiffeners(0) = 1 : Variables.Stiffeners(0, 0) = 30.0
        Nxframes = Nothing : NaddSupports = Nothing
        Ncriticalpoints = Nothing : Criticalpoints = Nothing : Ncritical_all = 0
        Mesh = Nothing : Beta = Nothing
        SaveMesh = 0 : SaveAssignation = 0 : SaveElevation = 0 : SaveStuds = 0
        File.Delete(InputName)
        File.Delete(OutputName)
    End Sub

    ''' <summary>
    ''' Shows the form as the menu does. Its Load runs the generator, which is absent here, so the
    ''' message it shows is answered and returned.
    ''' </summary>
    Private Shared Function ShowSegments(form As Segments) As List(Of String)
        Dim messages As New List(Of String)
        Dim closer As New Timer With {.Interval = 50}
        AddHandler closer.Tick,
            Sub()
                For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If open.GetType().FullName.StartsWith("System.Windows.Forms.MessageBox") Then
                        Dim field = open.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                        messages.Add(If(field Is Nothing, open.Text, CStr(field.GetValue(open))))
                        open.Close()
                    End If
                Next
            End Sub
        closer.Start()
        Try
            form.Show()
        Finally
            closer.Stop()
        End Try
        Return messages
    End Function

    ''' <summary>
    ''' The generator's layout: four lines before girder 1's first point, a blank line, the girder
    ''' title and a blank line before each next girder's points.
    ''' </summary>
    Private Shared Sub WriteKeyPoints(ParamArray girders As String())
        Dim lines As New List(Of String) From {" KEY POINTS (ft)"}
        For g = 0 To girders.Length - 1
            lines.Add("")
            lines.Add("    GIRDER " & (g + 1))
            lines.Add("")
            lines.AddRange(girders(g).Split(" "c))
        Next
        lines.Add("")
        File.WriteAllLines(OutputName, lines)
    End Sub

    ''' <summary>
    ''' The numbers after each LOCATION label of one section, per girder.
    ''' </summary>
    Private Shared Function Locations(text As String(), section As String) As List(Of List(Of Double))
        Dim result As New List(Of List(Of Double))
        Dim i = Array.IndexOf(text, section) + 1
        ' The section's lines are indented or blank; the next section's name is not.
        Do While text(i) = "" OrElse text(i).StartsWith(" ")
            If text(i).Trim() = "LOCATION" Then
                result.Add(New List(Of Double))
                i += 1
                Do While text(i).Trim() <> ""
                    result.Last().Add(Double.Parse(text(i), Globalization.CultureInfo.InvariantCulture))
                    i += 1
                Loop
            End If
            i += 1
        Loop
        Return result
    End Function

    <Fact>
    Public Sub InputFileHoldsEveryGirdersReferencePoints()
        NewModel()
        Dim form As New Segments()
        Dim messages = ShowSegments(form)
        ' With no segments, Next does not go on to the mesh.
        Assert.Equal({"Please create the segments first"}, Press(form, "Button4_Click"))
        Assert.True(form.Visible)
        form.Close()

        ' The model is written in full before the generator is looked for.
        Dim text = File.ReadAllLines(InputName)
        Assert.Equal("END", text.Last())
        Assert.Equal({New List(Of Double) From {0.0, 100.0, 200.0}, New List(Of Double) From {0.0, 100.0, 201.5}}, Locations(text, "SUPPORTS"))
        Assert.Equal({New List(Of Double) From {60.0}, New List(Of Double) From {61.5}}, Locations(text, "SPLICES"))
        Assert.Equal({New List(Of Double) From {30.0}, New List(Of Double)}, Locations(text, "STIFFENERS"))
        ' Features never entered are written with no locations for each girder.
        Assert.Equal({New List(Of Double), New List(Of Double)}, Locations(text, "X-FRAMES"))
        Assert.Equal({New List(Of Double), New List(Of Double)}, Locations(text, "GENERAL BOUNDARY CONDITIONS"))

        Dim message = Assert.Single(messages)
        Assert.StartsWith("Please make sure that C:\Temp\", message)
        Assert.Equal(0, Ncritical_all)
    End Sub

    <Fact>
    Public Sub KeyPointsFileGivesTheSegmentsOfEachGirder()
        NewModel()
        Dim form As New Segments()
        ShowSegments(form)
        WriteKeyPoints("0.000 30.000 60.000 100.000 200.000", "0.000 61.500 100.000 150.250 180.000 201.500")

        Assert.Empty(Press(form, "Button3_Click"))

        Assert.Equal(5, Ncriticalpoints(0))
        Assert.Equal(6, Ncriticalpoints(1))
        Assert.Equal("150.250", Criticalpoints(1, 3))
        ' Sized as ReadFile sizes them: one column per segment of the girder with most key points.
        Assert.Equal(6, Ncritical_all)
        Assert.Equal({1, 4}, {UBound(Mesh, 1), UBound(Mesh, 2)})
        Assert.Equal({1, 4, 1}, {UBound(Variables.Elevation, 1), UBound(Variables.Elevation, 2), UBound(Variables.Elevation, 3)})
        Assert.Equal({1, 4}, {UBound(Segment_Xsection, 1), UBound(Segment_Xsection, 2)})
        Assert.Equal({1, 4}, {UBound(StudsSpacing, 1), UBound(NStudsPerRow, 2)})
        Assert.Equal(4, UBound(StudDiameter, 2))
        Assert.Equal(1, UBound(Beta, 1))

        ' Girder 1 has 4 segments; the second runs from the stiffener to the splice.
        Assert.Equal(4, form.DataGridView1.RowCount)
        Assert.Equal({"2", "30", "60"}, {CStr(form.DataGridView1(0, 1).Value), CStr(form.DataGridView1(1, 1).Value), CStr(form.DataGridView1(2, 1).Value)})
        form.TabControl1.SelectTab(1)
        Assert.Equal(5, form.DataGridView1.RowCount)
        Assert.Equal({"150.25", "180"}, {CStr(form.DataGridView1(1, 3).Value), CStr(form.DataGridView1(2, 3).Value)})
        form.Close()
    End Sub

    <Fact>
    Public Sub ValuesPerSegmentStayOnlyWhileTheKeyPointsStay()
        NewModel()
        Dim form As New Segments()
        ShowSegments(form)
        WriteKeyPoints("0.000 100.000 200.000", "0.000 100.000 201.500")
        Press(form, "Button3_Click")
        Mesh(0, 1) = 12.0 : SaveMesh = 1 : SaveStuds = 1

        ' The same key points again: the mesh sizes given stay.
        Press(form, "Button3_Click")
        Assert.Equal(12.0, Mesh(0, 1))
        Assert.Equal(1, SaveMesh)

        ' A new key point on girder 2: every form after this one starts again from its defaults.
        WriteKeyPoints("0.000 100.000 200.000", "0.000 61.500 100.000 201.500")
        Press(form, "Button3_Click")
        Assert.Equal(0.0, Mesh(0, 1))
        Assert.Equal({0, 0, 2}, {SaveMesh, SaveStuds, UBound(Mesh, 2)})
        form.Close()
    End Sub

    <Fact>
    Public Sub UnreadableKeyPointsLeaveTheSegmentsHeldBefore()
        NewModel()
        Dim form As New Segments()
        ShowSegments(form)
        WriteKeyPoints("0.000 100.000 200.000", "0.000 100.000 201.500")
        Press(form, "Button3_Click")

        ' A generator that lists no point for girder 2.
        File.WriteAllLines(OutputName, {" KEY POINTS (ft)", "", "    GIRDER 1", "", "0.000", "200.000", ""})
        Dim message = Assert.Single(Press(form, "Button3_Click"))

        Assert.Equal("No segments could be read from C:\Temp\KEY_POINTS.dat", message)
        Assert.Equal(3, Ncriticalpoints(0))
        Assert.Equal("100.000", Criticalpoints(1, 1))
        Assert.Equal(2, form.DataGridView1.RowCount)
        form.Close()
    End Sub

End Class
