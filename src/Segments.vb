''' <summary>
''' Reference points &gt; Create segments. The girder ends and the locations of every reference point
''' are written to C:\Temp\INPUT_KEYPOINTS.in, the segment generator sorts them into the key points
''' of each girder in C:\Temp\KEY_POINTS.dat, and the key points are read back. Segment s of a girder
''' runs from its key point s to key point s + 1; the mesh, profile, elevation and studs forms give
''' their values per segment.
''' </summary>
Public Class Segments
    Dim hasError As Integer

    Private Sub Segments_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The reference points may have changed since the last visit, so the key points are made
        ' again each time the form opens.
        Button1_Click(New Object, New EventArgs)
    End Sub

    ''' <summary>
    ''' Create segments: write the reference points, run the generator and wait for it the way Run
    ''' waits for the solver, then read the key points. A step that fails stops the later ones with a
    ''' message, and the segments held before are shown.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Button2_Click(New Object, New EventArgs)
        If hasError = 0 Then
            Dim actual_process As New System.Diagnostics.Process()
            actual_process.StartInfo.FileName = "C:\Temp\FENRITEC_Segments.exe"
            If My.Computer.FileSystem.FileExists(actual_process.StartInfo.FileName) = False Then
                hasError += 1
                MessageBox.Show("Please make sure that " & actual_process.StartInfo.FileName & " was correctly copied to C:\Temp\", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                Try
                    ' An old output file is removed first, so a generator that writes nothing is
                    ' noticed.
                    If My.Computer.FileSystem.FileExists("C:\Temp\KEY_POINTS.dat") Then
                        My.Computer.FileSystem.DeleteFile("C:\Temp\KEY_POINTS.dat")
                    End If
                    actual_process.Start()
                    actual_process.WaitForExit()
                Catch ex As Exception
                    hasError += 1
                    MessageBox.Show("The segment generator " & actual_process.StartInfo.FileName & " could not be run", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End Try
            End If
        End If
        If hasError = 0 Then
            ' Read also shows the new segments.
            Button3_Click(New Object, New EventArgs)
        Else
            ShowSegments()
        End If
    End Sub

    ''' <summary>
    ''' Write: C:\Temp\INPUT_KEYPOINTS.in from the model. WriteKeyPointsInputFile reads a count for
    ''' every girder and every kind of reference point, so a count array the model never sized (the
    ''' feature is absent, or its form was skipped) is sized here with zero counts.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        hasError = 0
        If Nsupports Is Nothing Then ReDim Nsupports(0 To Ngirders - 1)
        If Nkframes Is Nothing Then ReDim Nkframes(0 To Ngirders - 1)
        If Nxframes Is Nothing Then ReDim Nxframes(0 To Ngirders - 1)
        If NExtKframes Is Nothing Then ReDim NExtKframes(0 To Ngirders - 1)
        If Ndiaphragms Is Nothing Then ReDim Ndiaphragms(0 To Ngirders - 1)
        If NExtdiaphragms Is Nothing Then ReDim NExtdiaphragms(0 To Ngirders - 1)
        If NlateralTrusses Is Nothing Then ReDim NlateralTrusses(0 To Ngirders - 1)
        If Nstruts Is Nothing Then ReDim Nstruts(0 To Ngirders - 1)
        If Nsplices Is Nothing Then ReDim Nsplices(0 To Ngirders - 1)
        If Nstiffeners Is Nothing Then ReDim Nstiffeners(0 To Ngirders - 1)
        If NExtStiffeners Is Nothing Then ReDim NExtStiffeners(0 To Ngirders - 1)
        If NtempSupports Is Nothing Then ReDim NtempSupports(0 To Ngirders - 1)
        If NdappedEnds Is Nothing Then ReDim NdappedEnds(0 To Ngirders - 1)
        If NadditionalKeyPoints Is Nothing Then ReDim NadditionalKeyPoints(0 To Ngirders - 1)
        If Nsprings Is Nothing Then ReDim Nsprings(0 To Ngirders - 1)
        If NaddSupports Is Nothing Then ReDim NaddSupports(0 To Ngirders - 1)

        Try
            IO.VB.WriteKeyPointsInputFile("C:\Temp\INPUT_KEYPOINTS.in")
        Catch ex As Exception
            hasError += 1
            MessageBox.Show("The reference points could not be written to C:\Temp\INPUT_KEYPOINTS.in. Please check the reference points of every girder", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Read: the key points from C:\Temp\KEY_POINTS.dat, then what the later forms need. Ncritical_all
    ''' is the largest number of key points on a girder, and the per-segment arrays are sized as
    ''' ReadFile sizes them for an opened model. When every girder keeps the key points it had, the
    ''' mesh sizes, profiles, elevations and studs already given stay; otherwise they are cleared and
    ''' the Mesh, Assignation, Elevation and Studs forms propose their defaults again.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        hasError = 0
        Dim oldNcriticalpoints() As Integer = Ncriticalpoints
        Dim oldCriticalpoints(,) As String = Criticalpoints
        Try
            IO.VB.ReadKeyPointsOutputFile("C:\Temp\KEY_POINTS.dat")
            For i = 0 To Ngirders - 1
                ' Every girder has at least its two ends, and every point must be a number.
                If Ncriticalpoints(i) < 2 Then
                    hasError += 1
                End If
                For j = 0 To Ncriticalpoints(i) - 1
                    Convert.ToDouble(Criticalpoints(i, j))
                Next
            Next
        Catch ex As Exception
            hasError += 1
        End Try
        If hasError > 0 Then
            Ncriticalpoints = oldNcriticalpoints
            Criticalpoints = oldCriticalpoints
            MessageBox.Show("No segments could be read from C:\Temp\KEY_POINTS.dat", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ShowSegments()
            Exit Sub
        End If

        Dim sameKeyPoints As Boolean = oldNcriticalpoints IsNot Nothing And oldCriticalpoints IsNot Nothing And Mesh IsNot Nothing
        Try
            For i = 0 To Ngirders - 1
                If sameKeyPoints AndAlso oldNcriticalpoints(i) = Ncriticalpoints(i) Then
                    For j = 0 To Ncriticalpoints(i) - 1
                        If Convert.ToDouble(oldCriticalpoints(i, j)) <> Convert.ToDouble(Criticalpoints(i, j)) Then
                            sameKeyPoints = False
                        End If
                    Next
                Else
                    sameKeyPoints = False
                End If
            Next
            ' The kept arrays must also fit the current number of girders.
            If sameKeyPoints AndAlso UBound(Mesh, 1) <> Ngirders - 1 Then
                sameKeyPoints = False
            End If
        Catch ex As Exception
            sameKeyPoints = False
        End Try

        ' The result is never below 2, as in Studs.
        Ncritical_all = 2
        For i = 0 To Ngirders - 1
            If Ncriticalpoints(i) > Ncritical_all Then
                Ncritical_all = Ncriticalpoints(i)
            End If
        Next

        If Not sameKeyPoints Then
            ' N key points bound N - 1 segments, so the segment arrays end one column earlier.
            ReDim Mesh(0 To Ngirders - 1, 0 To Ncritical_all - 2)
            ReDim Variables.Elevation(0 To Ngirders - 1, 0 To Ncritical_all - 2, 0 To 1)
            ReDim Segment_Xsection(0 To Ngirders - 1, 0 To Ncritical_all - 2)
            ReDim StudsSpacing(0 To Ngirders - 1, 0 To Ncritical_all - 2)
            ReDim NStudsPerRow(0 To Ngirders - 1, 0 To Ncritical_all - 2)
            ReDim StudDiameter(0 To Ngirders - 1, 0 To Ncritical_all - 2)
            SaveMesh = 0
            SaveAssignation = 0
            SaveElevation = 0
            SaveStuds = 0
        End If
        ' Elevation keeps one distribution parameter per segment; ReadFile sizes it with NGIRDERS.
        If Beta Is Nothing OrElse UBound(Beta, 1) <> Ngirders - 1 Then
            ReDim Beta(0 To Ngirders - 1, 0 To 300)
        End If
        ShowSegments()
    End Sub

    ''' <summary>
    ''' One tab per girder, and the segments of the selected girder in the grid.
    ''' </summary>
    Private Sub ShowSegments()
        'Tabs
        Dim TabControl1_tbPg As New TabPage
        TabControl1.TabPages.Clear()
        For i = 1 To Ngirders
            TabControl1_tbPg.Text = i
            TabControl1.TabPages.Add(i)
        Next
        'All tabs selected by default: 0
        TabControl1.SelectTab(0)
        TabControl1.SelectedTab.Text = "1"
        TabControl1_SelectedIndexChanged(New Object, New EventArgs)
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        'Data grid view
        DataGridView1.CancelEdit()
        DataGridView1.Rows.Clear()
        Dim tab = TabControl1.SelectedIndex
        ' SelectedIndex is -1 when there are no tabs, so girder 0 is used.
        If tab < 0 Then
            tab = 0
        End If
        Try
            If Ncriticalpoints(tab) > 1 Then
                DataGridView1.RowCount = Ncriticalpoints(tab) - 1
                For row = 0 To Ncriticalpoints(tab) - 2
                    DataGridView1(0, row).Value = row + 1
                    DataGridView1(1, row).Value = Format(Convert.ToSingle(Criticalpoints(tab, row)), "###0.###")
                    DataGridView1(2, row).Value = Format(Convert.ToSingle(Criticalpoints(tab, row + 1)), "###0.###")
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' The mesh form needs the segments, so Next waits until they exist.
        If Ncritical_all = 0 Then
            MessageBox.Show("Please create the segments first", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Me.Close()
        Create.Show()
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Me.Close()
        ' The first enabled step in this order is shown, so the order of the checks decides which
        ' step comes before this one. Define is the fallback.
        If HasAdditionalKeyPoints = 1 Then
            AdditionalKeyPoints.Show()
        ElseIf HasAdditionalSupports = 1 Then
            Additional_Supports.Show()
        ElseIf IsPlacementAnalysis = 1 Then
            Deck_Placement.Show()
        ElseIf HasSprings = 1 Then
            Springs.Show()
        ElseIf HasDappedEnds = 1 Then
            DappedEnds.Show()
        ElseIf HasTempSupports = 1 Then
            TempSupports.Show()
        ElseIf HasExtKframes = 1 Then
            ExternalKframes.Show()
        ElseIf HasExtDiaphragms = 1 Then
            ExternalDiaphragms.Show()
        ElseIf HasExtStiffeners = 1 Then
            ExternalStiffeners.Show()
        ElseIf HasStruts = 1 Then
            Struts.Show()
        ElseIf HasLateralT = 1 Then
            LateralTrusses.Show()
        ElseIf HasXframes = 1 Then
            Xframes2.Show()
        ElseIf HasKframes = 1 Then
            Kframes.Show()
        ElseIf HasDiaphragms = 1 Then
            Diaphragms.Show()
        ElseIf HasStiffeners = 1 Then
            Stiffeners.Show()
        ElseIf HasSplices = 1 Then
            Splices.Show()
        ElseIf HasSupports = 1 Then
            Supports.Show()
        Else
            Define.Show()
        End If
    End Sub
End Class
