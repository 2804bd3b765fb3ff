' Runs an analysis from this form, and its other button goes back to an earlier form. The run
' button first clears old results from the model folder. It then saves the model, into a folder
' chosen on first save, and passes C:\Temp\INPUT_PRO.in to IO.InputFileMain. Next it starts an
' external program and waits for it, counts the mode files it produced per step into nEigenvalues
' and nEigenvaluesDyn, moves result files from C:\Temp into the model folder, deletes other
' leftovers and opens Viewer. The order matters: old results go before the moves so destinations
' are free, and counting happens while the files are still in C:\Temp. Both handlers depend on
' shared state such as Directory, FileName, SavedBefore, Nanalyses, Npours and the analysis flags.
Imports System.IO
Imports System.Runtime.InteropServices
Public Class Run
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Closing the form does not stop this handler; everything below still runs, so a cancelled
        ' dialog or failed save leaves neither this form nor Viewer open.
        Me.Close()

        Try
            ' Clears results of a previous run from the model folder, because the MoveFile calls
            ' below do not overwrite and throw when the destination already exists. A file that
            ' cannot be deleted is skipped by the inner Try, while an error from GetFiles itself,
            ' such as a missing folder, ends both cleanup passes.
            For Each foundFiles As String In My.Computer.FileSystem.GetFiles(Directory, FileIO.SearchOption.SearchTopLevelOnly, "*-STEP*.txt", "CHARTS-*.txt", "LOG.txt", "INPUT_PRO.in", "*-FORCES.dat")
                Try
                    My.Computer.FileSystem.DeleteFile(foundFiles, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
                Catch ex As Exception

                End Try
            Next
            ' Without drive letters (Mono) a name such as Directory & "\LOG.txt" is a file beside the folder, not in it.
            For Each foundFiles As String In My.Computer.FileSystem.GetFiles(System.IO.Path.GetDirectoryName(Directory), FileIO.SearchOption.SearchTopLevelOnly, "*-STEP*.txt", "*CHARTS-*.txt", "*LOG.txt", "*INPUT_PRO.in", "*-FORCES.dat")
                ' Patterns here start with * because the folder is part of each such name;
                ' StartsWith keeps only names built from this exact folder and leaves those of
                ' sibling folders alone.
                If foundFiles.StartsWith(Directory & "\") Then My.Computer.FileSystem.DeleteFile(foundFiles)
            Next
        Catch ex As Exception

        End Try

        Try
            ' SavedBefore = 0 marks a model with no folder yet; once a first save succeeds it
            ' becomes 1 and later runs save straight to FileName.
            If SavedBefore = 0 Then

                Dim directoryPath As New SaveFileDialog
                directoryPath.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
                ' Cancelling ends the run here: the form is already closed and nothing is saved or
                ' solved.
                If directoryPath.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
                ' The dialog's file name is used as a folder, not a file. The model is always
                ' saved as Model.fenritec inside it, and the folder is created when it does not exist.
                Directory = directoryPath.FileName
                ' Both branches save to the same name; the only difference is that a missing
                ' folder is created first.
                If My.Computer.FileSystem.DirectoryExists(Directory) Then
                    FileName = Directory & "\Model.fenritec"
                    IO.SaveFile(FileName)
                    SavedBefore = 1
                Else
                    My.Computer.FileSystem.CreateDirectory(Directory)
                    FileName = Directory & "\Model.fenritec"
                    IO.SaveFile(FileName)
                    SavedBefore = 1
                End If

            Else
                IO.SaveFile(FileName)
            End If
        Catch ex As Exception
            ' Any save error stops the handler before IO.InputFileMain is called, so no analysis
            ' runs on an unsaved model.
            MsgBox(ex.Message)
            Exit Sub
        End Try


        ' The input file and every result file handled below use the fixed folder C:\Temp,
        ' independent of the model folder.
        Dim sPath As String = "C:\Temp"
        Dim file1 As String = "\INPUT_PRO.in"
        Dim path As String = sPath + file1

        'run the 1D stage
        IO.InputFileMain(path)

        ' WaitForExit blocks this handler until the program ends, so its output in C:\Temp is in
        ' place before it is counted and moved.
        Dim actual_process As New System.Diagnostics.Process()
        actual_process.StartInfo.FileName = "C:\Program Files (x86)\Example Vendor\UT Bridge\UTRAP.exe"
        actual_process.Start()
        actual_process.WaitForExit()
        actual_process.Dispose()


        '''''''''''''''''''''''''' SETTING RESULT NOT IN EIGENVALUES
        ReDim nEigenvalues(0 To Nanalyses + Npours - 1)
        ' One slot per step, index = step - 1; every slot starts at 0 so a step with no mode files
        ' reports 0.
        For i = 0 To Nanalyses + Npours - 1
            nEigenvalues(i) = 0
        Next

        ' Counts how many of MODE1 to MODE100 exist for each step; files are counted, not a
        ' contiguous run, so MODE1 and MODE3 for step 2 give nEigenvalues(1) = 2. This must run
        ' before the moves below take the files out of C:\Temp.
        For i = 1 To Nanalyses + Npours
            For j = 1 To 100
                Try
                    If My.Computer.FileSystem.FileExists("C:\Temp\MODE" & Convert.ToString(j) & "-STEP" & Convert.ToString(i) & ".txt") Then
                        nEigenvalues(i - 1) = nEigenvalues(i - 1) + 1
                    End If
                Catch ex As Exception

                End Try
            Next
        Next


        ' Same scheme for dynamic modes, but only DYN_MODE1 to DYN_MODE5 are checked, so each
        ' count lies between 0 and 5.
        ReDim nEigenvaluesDyn(0 To Nanalyses + Npours - 1)
        For i = 0 To Nanalyses + Npours - 1
            nEigenvaluesDyn(i) = 0
        Next

        For i = 1 To Nanalyses + Npours
            For j = 1 To 5
                Try
                    If My.Computer.FileSystem.FileExists("C:\Temp\DYN_MODE" & Convert.ToString(j) & "-STEP" & Convert.ToString(i) & ".txt") Then
                        nEigenvaluesDyn(i - 1) = nEigenvaluesDyn(i - 1) + 1
                    End If
                Catch ex As Exception

                End Try
            Next
        Next

        ' Both deletes share one Try, so if the first file is absent the second is not attempted.
        Try
            My.Computer.FileSystem.DeleteFile("C:\Temp\INPUT_KEYPOINTS.in")
            My.Computer.FileSystem.DeleteFile("C:\Temp\KEY_POINTS.dat")
        Catch ex As Exception

        End Try

        'Move 1D file
        Try
            ' Several moves below wrap the whole step loop in one Try: the first step whose file
            ' is missing or whose destination exists ends that loop, and later steps stay in
            ' C:\Temp. The MODE, DYN_MODE, NL-SOLUTION and NL-DOF-TRACKED moves instead try each
            ' file on its own.
            For i = 1 To Nanalyses + Npours
                My.Computer.FileSystem.MoveFile("C:\Temp\GEOMETRY-STEP" & Convert.ToString(i) & ".txt", Directory & "\GEOMETRY-STEP" & Convert.ToString(i) & ".txt")
            Next
        Catch ex As Exception

        End Try

        Try
            ' The log is kept in the model folder; the cleanup at the top removes it there before
            ' the next run.
            My.Computer.FileSystem.MoveFile("C:\Temp\LOG.txt", Directory & "\LOG.txt")
        Catch ex As Exception

        End Try

        Try
            My.Computer.FileSystem.MoveFile("C:\Temp\INPUT_PRO.in", Directory & "\INPUT_PRO.in")
        Catch ex As Exception

        End Try

        'Move buckling file
        For i = 1 To 100
            ' Each of the 100 x (Nanalyses + Npours) candidate names is tried separately, so
            ' absent modes are simply skipped; with 3 steps that is 300 attempts.
            For j = 1 To Nanalyses + Npours
                Try
                    My.Computer.FileSystem.MoveFile("C:\Temp\MODE" & Convert.ToString(i) & "-STEP" & Convert.ToString(j) & ".txt", Directory & "\MODE" & Convert.ToString(i) & "-STEP" & Convert.ToString(j) & ".txt")
                Catch ex As Exception

                End Try
            Next
        Next


        'Move dynamic file
        For i = 1 To 5
            ' Only five dynamic modes per step are moved, the same range counted above.
            For j = 1 To Nanalyses + Npours
                Try
                    My.Computer.FileSystem.MoveFile("C:\Temp\DYN_MODE" & Convert.ToString(i) & "-STEP" & Convert.ToString(j) & ".txt", Directory & "\DYN_MODE" & Convert.ToString(i) & "-STEP" & Convert.ToString(j) & ".txt")
                Catch ex As Exception

                End Try
            Next
        Next

        Try
            For i = 1 To Nanalyses + Npours
                My.Computer.FileSystem.MoveFile("C:\Temp\LINEAR_ELASTIC_SLN-STEP" & Convert.ToString(i) & ".txt", Directory & "\LINEAR_ELASTIC_SLN-STEP" & Convert.ToString(i) & ".txt")
            Next
        Catch ex As Exception

        End Try

        ' Nonlinear increments are looked for up to INCR100 per step; a higher increment is
        ' neither moved here nor deleted below, where the sweep also stops at 100.
        For i = 1 To Nanalyses + Npours
            For j = 1 To 100
                Try
                    My.Computer.FileSystem.MoveFile("C:\Temp\NL-SOLUTION-STEP" & Convert.ToString(i) & "-INCR" & Convert.ToString(j) & ".txt", Directory & "\NL-SOLUTION-STEP" & Convert.ToString(i) & "-INCR" & Convert.ToString(j) & ".txt")
                Catch ex As Exception

                End Try
            Next
        Next

        Try
            For i = 1 To Nanalyses + Npours
                My.Computer.FileSystem.MoveFile("C:\Temp\VM-STEP" & Convert.ToString(i) & ".txt", Directory & "\VM-STEP" & Convert.ToString(i) & ".txt")
            Next
        Catch ex As Exception

        End Try

        Try
            For i = 1 To Nanalyses + Npours
                My.Computer.FileSystem.MoveFile("C:\Temp\SIGYY-STEP" & Convert.ToString(i) & ".txt", Directory & "\SIGYY-STEP" & Convert.ToString(i) & ".txt")
            Next
        Catch ex As Exception

        End Try

        Try
            For i = 1 To Nanalyses + Npours
                My.Computer.FileSystem.MoveFile("C:\Temp\SIGXY-STEP" & Convert.ToString(i) & ".txt", Directory & "\SIGXY-STEP" & Convert.ToString(i) & ".txt")
            Next
        Catch ex As Exception

        End Try

        Try
            For i = 1 To Nanalyses + Npours
                My.Computer.FileSystem.MoveFile("C:\Temp\SIGYZ-STEP" & Convert.ToString(i) & ".txt", Directory & "\SIGYZ-STEP" & Convert.ToString(i) & ".txt")
            Next
        Catch ex As Exception

        End Try


        Try
            For i = 1 To Nanalyses + Npours
                My.Computer.FileSystem.MoveFile("C:\Temp\CROSS-FRAME-FORCES-STEP" & Convert.ToString(i) & ".txt", Directory & "\CROSS-FRAME-FORCES-STEP" & Convert.ToString(i) & ".txt")
            Next
        Catch ex As Exception

        End Try

        Try
            For i = 1 To Nanalyses + Npours
                My.Computer.FileSystem.MoveFile("C:\Temp\REACTIONS-STEP" & Convert.ToString(i) & ".txt", Directory & "\REACTIONS-STEP" & Convert.ToString(i) & ".txt")
            Next
        Catch ex As Exception

        End Try

        Try
            For i = 1 To Nanalyses + Npours
                My.Computer.FileSystem.MoveFile("C:\Temp\CHARTS-DISPLACEMENTS-" & Convert.ToString(i) & ".txt", Directory & "\CHARTS-DISPLACEMENTS-" & Convert.ToString(i) & ".txt")
            Next
        Catch ex As Exception

        End Try

        Try
            For i = 1 To Nanalyses + Npours
                My.Computer.FileSystem.MoveFile("C:\Temp\CHARTS-VM-STRESSES-" & Convert.ToString(i) & ".txt", Directory & "\CHARTS-VM-STRESSES-" & Convert.ToString(i) & ".txt")
            Next
        Catch ex As Exception

        End Try

        Try
            For i = 1 To Nanalyses + Npours
                My.Computer.FileSystem.MoveFile("C:\Temp\CHARTS-SIGYY-STRESSES-" & Convert.ToString(i) & ".txt", Directory & "\CHARTS-SIGYY-STRESSES-" & Convert.ToString(i) & ".txt")
            Next
        Catch ex As Exception

        End Try

        Try
            For i = 1 To Nanalyses + Npours
                My.Computer.FileSystem.MoveFile("C:\Temp\CHARTS-SIGXY-STRESSES-" & Convert.ToString(i) & ".txt", Directory & "\CHARTS-SIGXY-STRESSES-" & Convert.ToString(i) & ".txt")
            Next
        Catch ex As Exception

        End Try

        Try
            For i = 1 To Nanalyses + Npours
                My.Computer.FileSystem.MoveFile("C:\Temp\CHARTS-SIGYZ-STRESSES-" & Convert.ToString(i) & ".txt", Directory & "\CHARTS-SIGYZ-STRESSES-" & Convert.ToString(i) & ".txt")
            Next
        Catch ex As Exception

        End Try

        Try
            For i = 1 To Nanalyses + Npours
                My.Computer.FileSystem.MoveFile("C:\Temp\CHARTS-MOMENT-" & Convert.ToString(i) & ".txt", Directory & "\CHARTS-MOMENT-" & Convert.ToString(i) & ".txt")
            Next
        Catch ex As Exception

        End Try

        Try
            For i = 1 To Nanalyses + Npours
                My.Computer.FileSystem.MoveFile("C:\Temp\CHARTS-SHEAR-" & Convert.ToString(i) & ".txt", Directory & "\CHARTS-SHEAR-" & Convert.ToString(i) & ".txt")
            Next
        Catch ex As Exception

        End Try

        Try
            For i = 1 To Nanalyses + Npours
                My.Computer.FileSystem.MoveFile("C:\Temp\CHARTS-TORSION-" & Convert.ToString(i) & ".txt", Directory & "\CHARTS-TORSION-" & Convert.ToString(i) & ".txt")
            Next
        Catch ex As Exception

        End Try

        Try
            For i = 1 To Nanalyses + Npours
                My.Computer.FileSystem.MoveFile("C:\Temp\CHARTS-TOPFLANGE-LATERAL-BENDING-" & Convert.ToString(i) & ".txt", Directory & "\CHARTS-TOPFLANGE-LATERAL-BENDING-" & Convert.ToString(i) & ".txt")
            Next
        Catch ex As Exception

        End Try

        Try
            For i = 1 To Nanalyses + Npours
                My.Computer.FileSystem.MoveFile("C:\Temp\CHARTS-BOTTOMFLANGE-LATERAL-BENDING-" & Convert.ToString(i) & ".txt", Directory & "\CHARTS-BOTTOMFLANGE-LATERAL-BENDING-" & Convert.ToString(i) & ".txt")
            Next
        Catch ex As Exception

        End Try

        For i = 1 To Nanalyses + Npours
            Try
                My.Computer.FileSystem.MoveFile("C:\Temp\NL-DOF-TRACKED-STEP" & Convert.ToString(i) & ".txt", Directory & "\NL-DOF-TRACKED-STEP" & Convert.ToString(i) & ".txt")
            Catch ex As Exception

            End Try
        Next


        Try
            ' The target name uses a hyphen where the source uses an underscore, as in the two
            ' moves below; the hyphenated names are the ones the *-FORCES.dat pattern at the top
            ' matches.
            My.Computer.FileSystem.MoveFile("C:\Temp\XFRAME_FORCES.dat", Directory & "\XFRAME-FORCES.dat")
        Catch ex As Exception

        End Try

        Try
            My.Computer.FileSystem.MoveFile("C:\Temp\KFRAME_FORCES.dat", Directory & "\KFRAME-FORCES.dat")
        Catch ex As Exception

        End Try

        Try
            My.Computer.FileSystem.MoveFile("C:\Temp\LATERAL_TRUSSES_FORCES.dat", Directory & "\LATERAL-TRUSSES-FORCES.dat")
        Catch ex As Exception

        End Try

        Try
            ' These summary files are not kept in the model folder; they are only removed from
            ' C:\Temp.
            My.Computer.FileSystem.DeleteFile("C:\Temp\REACTIONS.txt")
        Catch ex As Exception

        End Try

        Try
            My.Computer.FileSystem.DeleteFile("C:\Temp\EIGENVALUES.txt")
        Catch ex As Exception

        End Try

        Try
            My.Computer.FileSystem.DeleteFile("C:\Temp\EIGENVALUES_DYNAMIC.txt")
        Catch ex As Exception

        End Try

        ' Removes per-step leftovers that the moves did not take. The six deletes share one Try,
        ' so the first missing file ends the whole block.
        Try
            For i = 1 To Nanalyses + Npours
                My.Computer.FileSystem.DeleteFile("C:\Temp\GEOMETRY-STEP" & Convert.ToString(i) & ".txt")
                My.Computer.FileSystem.DeleteFile("C:\Temp\LINEAR_ELASTIC_SLN-STEP" & Convert.ToString(i) & ".txt")
                My.Computer.FileSystem.DeleteFile("C:\Temp\VM-STEP" & Convert.ToString(i) & ".txt")
                My.Computer.FileSystem.DeleteFile("C:\Temp\SIGYY-STEP" & Convert.ToString(i) & ".txt")
                My.Computer.FileSystem.DeleteFile("C:\Temp\SIGXY-STEP" & Convert.ToString(i) & ".txt")
                My.Computer.FileSystem.DeleteFile("C:\Temp\SIGYZ-STEP" & Convert.ToString(i) & ".txt")
            Next
        Catch ex As Exception

        End Try

        'Delete buckling files
        For i = 1 To 100
            For j = 1 To Nanalyses + Npours
                Try
                    ' Each delete has its own Try, so missing modes, the usual case after the
                    ' moves, do not stop the sweep.
                    My.Computer.FileSystem.DeleteFile("C:\Temp\MODE" & Convert.ToString(i) & "-STEP" & Convert.ToString(j) & ".txt")
                Catch ex As Exception

                End Try
            Next
        Next


        'Delete dynamic files
        For i = 1 To 5
            For j = 1 To Nanalyses + Npours
                Try
                    My.Computer.FileSystem.DeleteFile("C:\Temp\DYN_MODE" & Convert.ToString(i) & "-STEP" & Convert.ToString(j) & ".txt")
                Catch ex As Exception

                End Try
            Next
        Next

        For i = 1 To Nanalyses + Npours
            For j = 1 To 100
                Try
                    My.Computer.FileSystem.DeleteFile("C:\Temp\NL-SOLUTION-STEP" & Convert.ToString(i) & "-INCR" & Convert.ToString(j) & ".txt")
                Catch ex As Exception

                End Try
            Next
        Next

        For i = 1 To Nanalyses + Npours
            Try
                My.Computer.FileSystem.DeleteFile("C:\Temp\NL-DOF-TRACKED-STEP" & Convert.ToString(i) & ".txt")
            Catch ex As Exception

            End Try
        Next


        ' Reached unless the save was cancelled or failed; errors in the moves and deletes are
        ' swallowed, so Viewer opens even if some results stayed in C:\Temp.
        Viewer.Show()

    End Sub

    ''' <summary>
    ''' Closes this form and reopens the earlier form chosen by the analysis flags. The checks run
    ''' top to bottom and the first true one wins, so a large-displacement analysis goes to
    ''' Large_Displacement whatever else is set, and any load flag takes precedence over the
    ''' erection cases. With no loads, IsErectionAnalysis = 1, HasSprings = 0, HasExtKframes = 0 and
    ''' HasXframes = 1, ActivateXframes opens. Assignation is the fallback.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Me.Close()

        If IsLargeDisplacementAnalysis = 1 Then
            Large_Displacement.Show()
        ElseIf IsModalDynamicAnalysis = 1 Then
            ModalDynamicAnalysis.Show()
        ElseIf IsBucklingAnalysis = 1 Then
            Parameters.Show()
        ElseIf IsPlacementAnalysis = 1 Then
            Studs.Show()
        ElseIf HasPointLoads = 1 Or HasWindLoad = 1 Or HasUniformLoads = 1 Or HasThermalLoads = 1 Then
            Combinations.Show()
        ElseIf IsErectionAnalysis = 1 And HasSprings = 1 Then
            ActivateSprings.Show()
        ElseIf IsErectionAnalysis = 1 And HasExtKframes = 1 Then
            ActivateExternalKframes.Show()
        ElseIf IsErectionAnalysis = 1 And HasXframes = 1 Then
            ActivateXframes.Show()
        ElseIf IsErectionAnalysis = 1 And HasKframes = 1 Then
            ActivateKframes.Show()
        ElseIf IsErectionAnalysis = 1 And HasTempSupports = 1 Then
            Activation.Show()
        ElseIf IsErectionAnalysis = 1 Then
            Erection_Sequence.Show()
        Else
            Assignation.Show()
        End If

    End Sub


End Class
