' Acts as the main MDI window of the program. On load it shows the start form, sets the culture to
' en-US, and copies two executables and two DLLs into C:\Temp from the install folder under
' Program Files (x86), warning if either executable is still missing. Each menu handler opens one
' input, analysis or result form, or shows a notice, and every handler except Close acts only when
' the shared flag WasLaunchedOK equals 1. New and Open first clear the shared model variables: the
' Save flags, the Has/Is switches, and the counts and arrays, some of them reached through
' Variables. Save and Save As write those same variables through SaveFile, and SavedBefore decides
' whether Save asks for a folder or reuses FileName.
Imports System
Imports System.IO
Imports System.Globalization
Imports System.Threading
Imports DORVETO.IO

''' <summary>
''' Serves as the MDI parent. The start form, the early model forms and the temporary support,
''' activation and elevation forms get MdiParent = Me and stay inside this window. The forms for
''' features, loads and results further down are shown as separate top-level windows.
''' </summary>
Public Class Main

    'MDI CONTAINER ********************************************************************
    Private Sub Main_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'STARTUP SPLASH SCREEN ************************************************************
        Try
            ' StartOrOpen is used through its default instance, so this shows the shared form
            ' rather than a new one. Any failure here is swallowed so that loading continues
            ' without it.
            StartOrOpen.MdiParent = Me
            StartOrOpen.Show()
        Catch ex As Exception
        End Try
        ' Blocks the UI thread for 2000 ms before the culture is set and the files are copied, so
        ' the rest of Load runs only after this pause.
        System.Threading.Thread.Sleep(2000)

        'ALLOW CORRECT DECIMAL POINTS ON OTHER LAGUAGES
        Application.CurrentCulture = New CultureInfo("EN-US")

        'FIND FENRITEC.EXE, IF NOT FOUND COPY TO C: ********************************************
        Try
            ' Copies only when the file is missing from C:\Temp and present in the install folder.
            ' An existing copy in C:\Temp is never replaced, so a newer installed executable is
            ' used only after the temp copy is deleted. Any error is swallowed here, and the check
            ' further down reports a file that is still missing.
            If My.Computer.FileSystem.FileExists("C:\Temp\FENRITEC.exe") = False Then
                If My.Computer.FileSystem.FileExists("C:\Program Files (x86)\MelriVan\UT Bridge\FENRITEC.exe") = True Then
                    My.Computer.FileSystem.CopyFile("C:\Program Files (x86)\MelriVan\UT Bridge\FENRITEC.exe", "C:\Temp\FENRITEC.exe")
                End If
            End If
        Catch ex As Exception
        End Try

        Try
            ' Has its own Try so that a failure while copying the first executable does not stop
            ' this copy, and the reverse.
            If My.Computer.FileSystem.FileExists("C:\Temp\FENRITEC_Segments.exe") = False Then
                If My.Computer.FileSystem.FileExists("C:\Program Files (x86)\MelriVan\UT Bridge\FENRITEC_Segments.exe") = True Then
                    My.Computer.FileSystem.CopyFile("C:\Program Files (x86)\MelriVan\UT Bridge\FENRITEC_Segments.exe", "C:\Temp\FENRITEC_Segments.exe")
                End If
            End If
        Catch ex As Exception
        End Try

        ' Runs after both copy attempts, so the message appears only when the file is still
        ' absent, or when the existence check itself throws.
        Try
            If My.Computer.FileSystem.FileExists("C:\Temp\FENRITEC.exe") = False Then
                MsgBox("Please make sure that FENRITEC.exe was correctly copied to C:\Temp\", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            MsgBox("Please make sure that FENRITEC.exe was correctly copied to C:\Temp\", MsgBoxStyle.Information)
        End Try

        ' Gives the same check and message for the second executable, kept separate so that each
        ' missing file gets its own notice.
        Try
            If My.Computer.FileSystem.FileExists("C:\Temp\FENRITEC_Segments.exe") = False Then
                MsgBox("Please make sure that FENRITEC_Segments.exe was correctly copied to C:\Temp\", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            MsgBox("Please make sure that FENRITEC_Segments.exe was correctly copied to C:\Temp\", MsgBoxStyle.Information)
        End Try

        'COPY DLLs
        Try
            ' The two DLLs are copied with the same rule as the executables. Unlike them, a
            ' missing DLL produces no message.
            If My.Computer.FileSystem.FileExists("C:\Temp\libifcoremdd.dll") = False Then
                If My.Computer.FileSystem.FileExists("C:\Program Files (x86)\MelriVan\UT Bridge\libifcoremdd.dll") = True Then
                    My.Computer.FileSystem.CopyFile("C:\Program Files (x86)\MelriVan\UT Bridge\libifcoremdd.dll", "C:\Temp\libifcoremdd.dll")
                End If
            End If
        Catch ex As Exception
        End Try

        Try
            If My.Computer.FileSystem.FileExists("C:\Temp\libiomp5md.dll") = False Then
                If My.Computer.FileSystem.FileExists("C:\Program Files (x86)\MelriVan\UT Bridge\libiomp5md.dll") = True Then
                    My.Computer.FileSystem.CopyFile("C:\Program Files (x86)\MelriVan\UT Bridge\libiomp5md.dll", "C:\Temp\libiomp5md.dll")
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    'MODEL FILE TOOLS ************************************************
    Private Sub CurvatureToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CurvatureToolStripMenuItem.Click
        ' Every model handler below opens a new instance on each click, so clicking twice gives
        ' two copies of the same form, each an MDI child of this window.
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New Curvature
            ' Set the Parent Form of the Child window.
            newMDIChild.MdiParent = Me
            ' Display the new form.
            newMDIChild.Show()
        End If
    End Sub
    ''' <summary>
    ''' Only shows a notice that skewed geometry is not supported. No form opens, and the skew value
    ''' stays as New or Open left it.
    ''' </summary>
    Private Sub SkewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SkewToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            MsgBox("This version of the program cannot model skewed tub girder bridges", MsgBoxStyle.Information)
        End If
    End Sub
    ''' <summary>
    ''' Opens the span form inside this window under the same launch check.
    ''' </summary>
    Private Sub SpanToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SpanToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New Span
            ' Set the Parent Form of the Child window.
            newMDIChild.MdiParent = Me
            ' Display the new form.
            newMDIChild.Show()
        End If
    End Sub
    ''' <summary>
    ''' Opens the supports form as an MDI child.
    ''' </summary>
    Private Sub SupportsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SupportsToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New Supports
            ' Set the Parent Form of the Child window.
            newMDIChild.MdiParent = Me
            ' Display the new form.
            newMDIChild.Show()
        End If
    End Sub
    ''' <summary>
    ''' Opens the splices form as an MDI child.
    ''' </summary>
    Private Sub SplicesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SplicesToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New Splices
            ' Set the Parent Form of the Child window.
            newMDIChild.MdiParent = Me
            ' Display the new form.
            newMDIChild.Show()
        End If
    End Sub


    ''' <summary>
    ''' Opens the Definition form. This handler is wired to DefinitionToolStripMenuItem, which is a
    ''' different item from DefinitionToolStripMenuItem1, the one that opens Define.
    ''' </summary>
    Private Sub DefineToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DefinitionToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New Definition
            ' Set the Parent Form of the Child window.
            newMDIChild.MdiParent = Me
            ' Display the new form.
            newMDIChild.Show()
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is wired to CreateToolStripMenuItem and opens the Create
    ''' form.
    ''' </summary>
    Private Sub SegmentsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CreateToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New Create
            ' Set the Parent Form of the Child window.
            newMDIChild.MdiParent = Me
            ' Display the new form.
            newMDIChild.Show()
        End If
    End Sub

    ''' <summary>
    ''' Opens the stiffeners form as an MDI child.
    ''' </summary>
    Private Sub StiffenersToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StiffenersToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New Stiffeners
            ' Set the Parent Form of the Child window.
            newMDIChild.MdiParent = Me
            ' Display the new form.
            newMDIChild.Show()
        End If
    End Sub
    ''' <summary>
    ''' Opens the erection sequence form as an MDI child.
    ''' </summary>
    Private Sub ErectionSequenceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ErectionSequenceToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New Erection_Sequence
            ' Set the Parent Form of the Child window.
            newMDIChild.MdiParent = Me
            ' Display the new form.
            newMDIChild.Show()
        End If
    End Sub
    ''' <summary>
    ''' Opens the Run form inside this window. Like every other handler, it does nothing unless
    ''' WasLaunchedOK is 1.
    ''' </summary>
    Private Sub RunToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles RunToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New Run
            ' Set the Parent Form of the Child window.
            newMDIChild.MdiParent = Me
            ' Display the new form.
            newMDIChild.Show()
        End If
    End Sub


    ''' <summary>
    ''' Opens the spacing form as an MDI child.
    ''' </summary>
    Private Sub SpacingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SpacingToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New Spacing
            ' Set the Parent Form of the Child window.
            newMDIChild.MdiParent = Me
            ' Display the new form.
            newMDIChild.Show()
        End If
    End Sub

    ''' <summary>
    ''' Opens the Assignation form as an MDI child.
    ''' </summary>
    Private Sub AssignationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AssignationToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New Assignation
            ' Set the Parent Form of the Child window.
            newMDIChild.MdiParent = Me
            ' Display the new form.
            newMDIChild.Show()
        End If
    End Sub

    ''' <summary>
    ''' Wired to SegmentsToolStripMenuItem1 and opens the Segments form, which is different from the
    ''' Create form opened above.
    ''' </summary>
    Private Sub SegmentsToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles SegmentsToolStripMenuItem1.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New Segments
            ' Set the Parent Form of the Child window.
            newMDIChild.MdiParent = Me
            ' Display the new form.
            newMDIChild.Show()
        End If
    End Sub

    ''' <summary>
    ''' Opens the Define form, which is separate from the Definition form opened by
    ''' DefinitionToolStripMenuItem.
    ''' </summary>
    Private Sub DefinitionToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles DefinitionToolStripMenuItem1.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New Define
            ' Set the Parent Form of the Child window.
            newMDIChild.MdiParent = Me
            ' Display the new form.
            newMDIChild.Show()
        End If
    End Sub
    ''' <summary>
    ''' Opens the Parameters form as an MDI child.
    ''' </summary>
    Private Sub ParametersToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ParametersToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New Parameters
            ' Set the Parent Form of the Child window.
            newMDIChild.MdiParent = Me
            ' Display the new form.
            newMDIChild.Show()
        End If
    End Sub
    Private Sub ReactionsToolStripMenuItem_Click(sender As Object, e As EventArgs)
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New Reactions
            ' Set the Parent Form of the Child window.
            newMDIChild.MdiParent = Me
            ' Display the new form.
            newMDIChild.Show()
        End If
    End Sub

    ''' <summary>
    ''' Opens the lateral trusses form as an MDI child.
    ''' </summary>
    Private Sub LateralTrussesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LateralTrussesToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New LateralTrusses
            ' Set the Parent Form of the Child window.
            newMDIChild.MdiParent = Me
            ' Display the new form.
            newMDIChild.Show()
        End If
    End Sub

    ''' <summary>
    ''' Save never asks for a location once a path is known, and it writes to whatever FileName
    ''' holds.
    ''' </summary>
    Private Sub SaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            ' SavedBefore is 0 after New and at start, so the first Save goes through Save As to
            ' choose a folder. Save As then sets SavedBefore to 1.
            If SavedBefore = 0 Then
                SaveAsToolStripMenuItem_Click(sender, e)
            Else
                Try
                    ' Overwrites the file that the last Save As or Open set in FileName. A failure
                    ' is reported, and FileName and SavedBefore stay unchanged.
                    SaveFile(FileName)
                Catch ex As Exception
                    MsgBox("The model could not be saved: " & ex.Message, MsgBoxStyle.Exclamation)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' The name chosen in the dialog is used as a folder, and the model is always written as
    ''' Model.fenritec inside it. For example, choosing Desktop\Bridge1 writes Desktop\Bridge1\Model.fenritec.
    ''' </summary>
    Private Sub SaveAsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveAsToolStripMenuItem.Click
        ' The chosen name becomes the folder in both branches. The only difference is that a
        ' missing folder is created first.
        If WasLaunchedOK = 1 Then
            Try
                Dim newm As New System.Windows.Forms.SaveFileDialog
                newm.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
                newm.ShowDialog()
                ' If the dialog is cancelled, FileName is an empty string, so Directory becomes
                ' empty. DirectoryExists then returns False, and CreateDirectory on the empty path
                ' throws. The Catch below stays silent because Directory is empty.
                Directory = newm.FileName

                ' Example: choosing Desktop\Bridge1 when that folder exists skips creation, and
                ' the model is written into it. A Model file already in that folder is
                ' overwritten.
                If My.Computer.FileSystem.DirectoryExists(Directory) Then
                    FileName = Directory & "\" & "Model" & ".fenritec"
                    SaveFile(FileName)
                    ' Set only after SaveFile returns. If the write throws, SavedBefore keeps its
                    ' previous value, so the next Save reopens this dialog when no path had been
                    ' saved before.
                    SavedBefore = 1
                Else
                    My.Computer.FileSystem.CreateDirectory(Directory)
                    FileName = Directory & "\" & "Model" & ".fenritec"
                    SaveFile(FileName)
                    SavedBefore = 1
                End If
            Catch ex As Exception
                ' The message is shown only when a name was actually chosen, so a cancelled dialog
                ' ends without any notice.
                If Not String.IsNullOrEmpty(Directory) Then
                    MsgBox("The model could not be saved: " & ex.Message, MsgBoxStyle.Exclamation)
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns every shared model variable to its starting value, then opens a fresh start form.
    ''' Any unsaved model is discarded without a prompt.
    ''' </summary>
    Private Sub NewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Try
                ' NewOrExisting = 1 marks the model as new. Open sets it to 2 only after a file
                ' has been read successfully.
                NewOrExisting = 1
                ' Resetting SavedBefore to 0 makes the next Save go through Save As, so the new
                ' model cannot silently overwrite the file of the previous one.
                SavedBefore = 0
                ' Each Save flag is cleared so that no section of the previous model counts as
                ' saved for the new one.
                SaveStart = 0
                SaveCurvature = 0
                SaveSkew = 0
                SaveSpan = 0
                SaveSpacing = 0
                SaveDeck = 0
                SaveDefine = 0
                SaveSupports = 0
                SaveSplices = 0
                SaveStiffeners = 0
                SaveXframes = 0
                SaveKframes = 0
                SaveLateralT = 0
                SaveTempSupports = 0
                SaveDappedEnds = 0
                SaveDeckPlacement = 0
                SaveAdditionalKeyPoints = 0
                SaveMesh = 0
                SaveDefinition = 0
                SaveAssignation = 0
                SaveElevation = 0
                SaveErection = 0
                SaveStuds = 0
                SaveParameters = 0
                SavePointLoads = 0
                SaveCombinations = 0
                SaveWindLoad = 0
                SaveSprings = 0
                SaveSpringsCombinations = 0

                ' Project details are reset to empty strings rather than Nothing.
                ProjectName = String.Empty
                Designer = String.Empty

                ' The feature switches are 0/1 values, and all of them start off, so no optional
                ' part of the previous model carries over.
                IsSkewed = 0
                IsTapered = 0
                HasMultipleGirders = 0
                HasSplices = 0
                HasStiffeners = 0
                HasXframes = 0
                HasKframes = 0
                HasLateralT = 0
                HasTempSupports = 0
                HasDappedEnds = 0
                HasAdditionalKeyPoints = 0
                IsErectionAnalysis = 0
                IsPlacementAnalysis = 0
                IsBucklingAnalysis = 0
                HasPointLoads = 0
                HasWindLoad = 0
                HasSprings = 0

                IsCurved = 0
                Radius = 0
                CurvatureOrientation = String.Empty
                Variables.Skew = 0
                ' Ngirders starts at 1 rather than 0, so a new model begins with a single girder.
                Ngirders = 1
                ' Assigning Nothing resets each variable to the default for its type: null for
                ' arrays and references, and zero for numeric values.
                Lengths = Nothing
                Variables.Spacing = Nothing
                DeckElevation = 0
                DT = 0
                LeftOverhangWidth = 0
                RightOverhangWidth = 0

                StudsSpacing = Nothing
                NStudsPerRow = Nothing
                StudDiameter = Nothing

                Variables.E = 0
                Nu = 0
                GammaS = 0

                fc = 0
                NuC = 0
                GammaC = 0

                Nsupports = Nothing
                Variables.Supports = Nothing
                SupportsType = Nothing

                NtempSupports = Nothing
                Variables.TempSupports = Nothing

                NdappedEnds = Nothing
                Variables.DappedEnds = Nothing

                Nsplices = Nothing
                Variables.Splices = Nothing

                RunPlacementAnalysis = 0
                Npours = 0
                Pour = Nothing
                TimeOfPour = Nothing

                NadditionalKeyPoints = Nothing
                Variables.AdditionalKeyPoints = Nothing

                Ncross_frames = Nothing
                Cross_frames = Nothing
                TopChordA = 0
                BottomChordA = 0
                DiagonalChordA = 0
                LeanOn_Girder = Nothing

                Nkframes = Nothing
                Variables.Kframes = Nothing
                KTopChordA = 0
                KBottomChordA = 0
                KDiagonalChordA = 0
                KframesType = Nothing

                Nlateral_trusses = Nothing
                Lateral_trusses = Nothing
                Lateral_trusses_Orientation = Nothing
                LateralTrussA = 0

                Nstiffeners = Nothing
                Variables.Stiffeners = Nothing
                StiffenersSide = Nothing
                StiffenersThickness = Nothing

                ' The cross-section arrays TFW through BFT are cleared along with their count
                ' Nxsections, so the count and the arrays stay consistent.
                Nxsections = 0
                TFW = Nothing
                TFT = Nothing
                WD = Nothing
                WT = Nothing
                BFW = Nothing
                BFT = Nothing

                NpointLoads = Nothing
                Variables.PointLoads = Nothing

                Nsprings = Nothing
                Variables.Springs = Nothing

                NspringsAll = 0

                NWindLoads = 0
                WindPressure = Nothing
                WindGirder = Nothing

                Coefficients = Nothing
                ActivateLoad = Nothing

                SpringsCoefficients = Nothing
                ActivateSpring = Nothing

                ' Analysis bookkeeping and derived per-girder lists are cleared too, so results of
                ' the previous model are not mixed with the new one.
                Nanalyses = 0
                NdroppedInMembers = 0

                Starts = Nothing
                Ends = Nothing

                Ncriticalpoints = Nothing
                Criticalpoints = Nothing
                Ncritical_all = 0

                NstiffenersAll = 0
                Stiffeners_Y = Nothing
                Stiffeners_GL = Nothing
                Stiffeners_LR = Nothing
                STT = Nothing

                NsupportsAll = 0
                Supports_Y = Nothing
                Supports_GL = Nothing
                Supports_Type = Nothing

                NtempSupportsAll = 0
                TempSupports_Y = Nothing
                TempSupports_GL = Nothing
                TempSupportsActive = Nothing

                NxframesAll = 0
                Xframes_Y = Nothing
                Xframes_GL = Nothing
                Xframes_LeanOn = Nothing

                NkframesAll = 0
                ' Variables.Kframes and KframesType are assigned Nothing a second time here. This
                ' has no further effect.
                Variables.Kframes = Nothing
                KframesType = Nothing

                NlateralTrussesAll = 0
                Lateral_T_Y = Nothing
                Lateral_T_GL = Nothing
                Lateral_T_Orientation = Nothing

                NpointloadsAll = 0
                PointLoads_GL = Nothing
                PointLoads_Y = Nothing
                PointLoads_XS = Nothing
                PointLoads_MAG = Nothing
                PointLoads_DIR = Nothing

                Springs_GL = Nothing
                Springs_Y = Nothing
                Springs_XS = Nothing
                Springs_MAG = Nothing
                Springs_DIR = Nothing

                ' Per-bay cross-frame data and the cross-frame advanced options are reset along
                ' with the per-girder lists above.
                NxframesBay = Nothing
                XframesBay = Nothing
                LeanOn_Bay = Nothing

                XframeAdvanced = 0
                XframeThickness = 0
                XframeEccentricity = 0

                NlateralTrusses = Nothing
                Variables.LateralTrusses = Nothing
                LateralTrussesOrientation = Nothing

                Mesh = Nothing
                Segment_Xsection = Nothing

                ' Elevation and the lambda settings are the last shared values cleared before the
                ' start form opens.
                Variables.Elevation = Nothing
                Beta = Nothing
                LambdaMin = Nothing
                LambdaMax = Nothing
                RunLambda = Nothing

                ' A new Start instance is created and placed inside this window, unlike Open,
                ' which shows the default Start instance.
                Dim newMDIChild As New Start
                ' Set the Parent Form of the Child window.
                newMDIChild.MdiParent = Me
                ' Display the new form.
                NewOrExisting = 1
                ' NewOrExisting and SavedBefore are set again just before the form is shown. They
                ' already hold these values from the top of the Try.
                SavedBefore = 0

                ' Any exception in the reset or in showing the form is swallowed, so the menu item
                ' may appear to do nothing if something fails.
                newMDIChild.Show()
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' This is the only handler here that does not check WasLaunchedOK, so the window can always be
    ''' closed.
    ''' </summary>
    Private Sub CloseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' The model is cleared before the dialog opens. Cancelling the dialog or failing to read the
    ''' file therefore leaves an empty model, not the previous one.
    ''' </summary>
    Private Sub OpenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            ' The reset matches the one in New, except that Kframes and KframesType are not
            ' assigned again further down.
            NewOrExisting = 1
            SavedBefore = 0
            SaveStart = 0
            SaveCurvature = 0
            SaveSkew = 0
            SaveSpan = 0
            SaveSpacing = 0
            SaveDeck = 0
            SaveDefine = 0
            SaveSupports = 0
            SaveSplices = 0
            SaveStiffeners = 0
            SaveXframes = 0
            SaveKframes = 0
            SaveLateralT = 0
            SaveTempSupports = 0
            SaveDappedEnds = 0
            SaveDeckPlacement = 0
            SaveAdditionalKeyPoints = 0
            SaveMesh = 0

            SaveDefinition = 0
            SaveAssignation = 0
            SaveElevation = 0
            SaveErection = 0
            SaveStuds = 0
            SaveParameters = 0
            SavePointLoads = 0
            SaveCombinations = 0
            SaveWindLoad = 0
            SaveSprings = 0
            SaveSpringsCombinations = 0

            ProjectName = String.Empty
            Designer = String.Empty

            IsSkewed = 0
            IsTapered = 0
            HasMultipleGirders = 0
            HasSplices = 0
            HasStiffeners = 0
            HasXframes = 0
            HasKframes = 0
            HasLateralT = 0
            HasTempSupports = 0
            HasDappedEnds = 0
            HasAdditionalKeyPoints = 0
            IsErectionAnalysis = 0
            IsPlacementAnalysis = 0
            IsBucklingAnalysis = 0
            HasPointLoads = 0
            HasWindLoad = 0
            HasSprings = 0

            IsCurved = 0
            Radius = 0
            CurvatureOrientation = String.Empty
            Variables.Skew = 0
            Ngirders = 1
            Lengths = Nothing
            Variables.Spacing = Nothing
            DeckElevation = 0
            DT = 0
            LeftOverhangWidth = 0
            RightOverhangWidth = 0

            StudsSpacing = Nothing
            NStudsPerRow = Nothing
            StudDiameter = Nothing

            Variables.E = 0
            Nu = 0
            GammaS = 0

            fc = 0
            NuC = 0
            GammaC = 0

            Nsupports = Nothing
            Variables.Supports = Nothing
            SupportsType = Nothing

            NtempSupports = Nothing
            Variables.TempSupports = Nothing

            NdappedEnds = Nothing
            Variables.DappedEnds = Nothing

            Nsplices = Nothing
            Variables.Splices = Nothing

            RunPlacementAnalysis = 0
            Npours = 0
            Pour = Nothing
            TimeOfPour = Nothing

            NadditionalKeyPoints = Nothing
            Variables.AdditionalKeyPoints = Nothing

            Ncross_frames = Nothing
            Cross_frames = Nothing
            TopChordA = 0
            BottomChordA = 0
            DiagonalChordA = 0
            LeanOn_Girder = Nothing

            Nkframes = Nothing
            Variables.Kframes = Nothing
            KTopChordA = 0
            KBottomChordA = 0
            KDiagonalChordA = 0
            KframesType = Nothing

            Nlateral_trusses = Nothing
            Lateral_trusses = Nothing
            Lateral_trusses_Orientation = Nothing
            LateralTrussA = 0

            Nstiffeners = Nothing
            Variables.Stiffeners = Nothing
            StiffenersSide = Nothing
            StiffenersThickness = Nothing

            Nxsections = 0
            TFW = Nothing
            TFT = Nothing
            WD = Nothing
            WT = Nothing
            BFW = Nothing
            BFT = Nothing

            NpointLoads = Nothing
            Variables.PointLoads = Nothing

            Nsprings = Nothing
            Variables.Springs = Nothing

            NspringsAll = 0

            NWindLoads = 0
            WindPressure = Nothing
            WindGirder = Nothing

            Coefficients = Nothing
            ActivateLoad = Nothing

            SpringsCoefficients = Nothing
            ActivateSpring = Nothing

            Nanalyses = 0
            NdroppedInMembers = 0

            Starts = Nothing
            Ends = Nothing

            Ncriticalpoints = Nothing
            Criticalpoints = Nothing
            Ncritical_all = 0

            NstiffenersAll = 0
            Stiffeners_Y = Nothing
            Stiffeners_GL = Nothing
            Stiffeners_LR = Nothing
            STT = Nothing

            NsupportsAll = 0
            Supports_Y = Nothing
            Supports_GL = Nothing
            Supports_Type = Nothing

            NtempSupportsAll = 0
            TempSupports_Y = Nothing
            TempSupports_GL = Nothing
            TempSupportsActive = Nothing

            NxframesAll = 0
            Xframes_Y = Nothing
            Xframes_GL = Nothing
            Xframes_LeanOn = Nothing

            NkframesAll = 0

            NlateralTrussesAll = 0
            Lateral_T_Y = Nothing
            Lateral_T_GL = Nothing
            Lateral_T_Orientation = Nothing

            NpointloadsAll = 0
            PointLoads_GL = Nothing
            PointLoads_Y = Nothing
            PointLoads_XS = Nothing
            PointLoads_MAG = Nothing
            PointLoads_DIR = Nothing

            Springs_GL = Nothing
            Springs_Y = Nothing
            Springs_XS = Nothing
            Springs_MAG = Nothing
            Springs_DIR = Nothing

            NxframesBay = Nothing
            XframesBay = Nothing
            LeanOn_Bay = Nothing

            XframeAdvanced = 0
            XframeThickness = 0
            XframeEccentricity = 0

            NlateralTrusses = Nothing
            Variables.LateralTrusses = Nothing
            LateralTrussesOrientation = Nothing

            Mesh = Nothing
            Segment_Xsection = Nothing

            Variables.Elevation = Nothing
            Beta = Nothing
            LambdaMin = Nothing
            LambdaMax = Nothing
            RunLambda = Nothing

            ' The dialog opens on the desktop and shows only files with the model extension, which
            ' is the same extension Save As writes.
            Dim newOpen As New OpenFileDialog
            Try
                newOpen.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
                ' Only .fenritec files are listed.
                newOpen.Filter = "UT Bridge Model (*.fenritec)|*.fenritec"
                newOpen.ShowDialog()
                ' On cancel FileName is empty. Substring then throws, so ReadFile and the
                ' flags below are skipped and NewOrExisting stays 1.
                FileName = newOpen.FileName

                ' Directory holds the folder of the opened file, the same value Save As would set:
                ' the part before the last separator, a backslash as Save As writes it or a slash.
                Directory = FileName.Substring(0, FileName.LastIndexOfAny("\/".ToCharArray()))

                ' ReadFile fills the shared variables that were just cleared. If it throws, the
                ' lines below are skipped, so NewOrExisting stays 1 and SavedBefore stays 0.
                ReadFile(FileName)
                ' NewOrExisting = 2 marks the model as loaded from a file, in contrast to the
                ' value 1 set by New.
                NewOrExisting = 2
                ' After a successful read, Save writes straight back to the opened file instead of
                ' asking for a folder.
                SavedBefore = 1
                ' Start is shown through its default instance and is not given MdiParent here.
                ' New, by contrast, creates a child instance.
                Start.Show()

            Catch ex As Exception
                ' An empty FileName means the dialog was cancelled, so no message is shown. Any
                ' other failure, such as an unreadable file, is reported.
                If Not String.IsNullOrEmpty(FileName) Then
                    MsgBox("The model could not be opened: " & ex.Message, MsgBoxStyle.Exclamation)
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The Viewer form is shown without an MDI parent, so it opens as a separate window that can
    ''' move outside this one.
    ''' </summary>
    Private Sub ViewerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ViewerToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIchild As New Viewer
            newMDIchild.Show()
        End If
    End Sub

    ''' <summary>
    ''' Opens the temporary supports input form inside this window.
    ''' </summary>
    Private Sub TemporarySupportsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TemporarySupportsToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New TempSupports
            ' Set the Parent Form of the Child window.
            newMDIChild.MdiParent = Me
            ' Display the new form.
            newMDIChild.Show()
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this second temporary supports item opens the Activation form as an MDI
    ''' child.
    ''' </summary>
    Private Sub TemporarySupportsToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles TemporarySupportsToolStripMenuItem1.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New Activation
            ' Set the Parent Form of the Child window.
            newMDIChild.MdiParent = Me
            ' Display the new form.
            newMDIChild.Show()
        End If
    End Sub

    ''' <summary>
    ''' Opens the elevation form inside this window. It is the last form in this class that is given
    ''' MdiParent.
    ''' </summary>
    Private Sub ElevationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ElevationToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New Elevation
            ' Set the Parent Form of the Child window.
            newMDIChild.MdiParent = Me
            ' Display the new form.
            newMDIChild.Show()
        End If
    End Sub

    ''' <summary>
    ''' Only shows a notice that dapped ends are not supported. No form opens.
    ''' </summary>
    Private Sub DappedEndsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DappedEndsToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            MsgBox("This version of the program cannot model dapped ends", MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' Each click creates a new displacement chart window outside the MDI area.
    ''' </summary>
    Private Sub DisplacementsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DisplacementsToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIchild As New ChartsDisplacements
            newMDIchild.Show()
        End If
    End Sub

    ''' <summary>
    ''' Each click creates a new stress chart window outside the MDI area.
    ''' </summary>
    Private Sub StressesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StressesToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIchild As New ChartsStresses
            newMDIchild.Show()
        End If
    End Sub

    Private Sub MomentDiagramToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MomentDiagramToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            ' MomentShearDiagrams is shown through its default instance, so repeated clicks bring
            ' back the same window instead of creating new ones.
            MomentShearDiagrams.Show()
        End If
    End Sub

    ''' <summary>
    ''' Opens the form for additional key points as a separate window.
    ''' </summary>
    Private Sub ExtraKeyPointsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExtraKeyPointsToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New AdditionalKeyPoints
            newMDIChild.Show()
        End If
    End Sub

    ''' <summary>
    ''' Opens the deck placement form as a separate window.
    ''' </summary>
    Private Sub DeckPlacementToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeckPlacementToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIchild As New Deck_Placement
            newMDIchild.Show()
        End If
    End Sub

    ''' <summary>
    ''' Opens the deck form as a separate window.
    ''' </summary>
    Private Sub DeckToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeckToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIchild As New Deck
            newMDIchild.Show()
        End If
    End Sub

    ''' <summary>
    ''' Opens the studs form as a separate window.
    ''' </summary>
    Private Sub StudsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StudsToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New Studs
            newMDIChild.Show()
        End If
    End Sub

    ''' <summary>
    ''' Opens the Features form as a separate window.
    ''' </summary>
    Private Sub FeaturesToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles FeaturesToolStripMenuItem1.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New Features
            newMDIChild.Show()
        End If
    End Sub

    ''' <summary>
    ''' Opens the point loads form as a separate window.
    ''' </summary>
    Private Sub PointLoadsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PointLoadsToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New PointLoads
            newMDIChild.Show()
        End If
    End Sub

    ''' <summary>
    ''' Opens the load combinations form as a separate window.
    ''' </summary>
    Private Sub CombinationsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CombinationsToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New Combinations
            newMDIChild.Show()
        End If
    End Sub

    ''' <summary>
    ''' Opens the wind load form as a separate window.
    ''' </summary>
    Private Sub WindLoadToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WindLoadToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New Wind
            newMDIChild.Show()
        End If
    End Sub
    ''' <summary>
    ''' Opens the springs input form as a separate window.
    ''' </summary>
    Private Sub SpringsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SpringsToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New Springs
            newMDIChild.Show()
        End If
    End Sub

    ''' <summary>
    ''' Wired to the second springs item and opens ActivateSprings rather than the springs input
    ''' form.
    ''' </summary>
    Private Sub SpringsToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles SpringsToolStripMenuItem1.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New ActivateSprings
            newMDIChild.Show()
        End If
    End Sub

    ''' <summary>
    ''' Opens the Kframes input form as a separate window.
    ''' </summary>
    Private Sub KframesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KframesToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New Kframes
            newMDIChild.Show()
        End If
    End Sub

    ''' <summary>
    ''' Opens the additional supports form as a separate window.
    ''' </summary>
    Private Sub AdditionalSupportsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AdditionalSupportsToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New Additional_Supports
            newMDIChild.Show()
        End If
    End Sub

    ''' <summary>
    ''' Only shows a notice that large displacement analysis is unavailable. The handler below shows
    ''' the same text for a second menu item.
    ''' </summary>
    Private Sub LargeDisplacementAnalysisToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LargeDisplacementAnalysisToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            MsgBox("Large displacement analysis is not available on this version of the program. Note that second order effects are typically small for tub girder systems", MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' Gives the same notice as the handler above, for the other menu item that names large
    ''' displacement.
    ''' </summary>
    Private Sub LargeDisplacementToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LargeDisplacementToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            MsgBox("Large displacement analysis is not available on this version of the program. Note that second order effects are typically small for tub girder systems", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub XframesToolStripMenuItem_Click(sender As Object, e As EventArgs)
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New ActivateXframes
            newMDIChild.Show()
        End If
    End Sub

    ''' <summary>
    ''' Opens the modal dynamic analysis form as a separate window.
    ''' </summary>
    Private Sub ModalDynamicAnalysisToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModalDynamicAnalysisToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New ModalDynamicAnalysis
            newMDIChild.Show()
        End If
    End Sub

    ''' <summary>
    ''' Wired to the second Kframes item and opens ActivateKframes.
    ''' </summary>
    Private Sub KframesToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles KframesToolStripMenuItem1.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New ActivateKframes
            newMDIChild.Show()
        End If
    End Sub

    ''' <summary>
    ''' Opens the interior diaphragms form as a separate window.
    ''' </summary>
    Private Sub InteriorDiaphragmsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InteriorDiaphragmsToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New Diaphragms
            newMDIChild.Show()
        End If
    End Sub

    ''' <summary>
    ''' Opens the struts form as a separate window.
    ''' </summary>
    Private Sub StrutsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StrutsToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New Struts
            newMDIChild.Show()
        End If
    End Sub

    ''' <summary>
    ''' Opens the external stiffeners form as a separate window.
    ''' </summary>
    Private Sub ExternalStiffenersToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExternalStiffenersToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New ExternalStiffeners
            newMDIChild.Show()
        End If
    End Sub

    ''' <summary>
    ''' Opens the external diaphragms form as a separate window.
    ''' </summary>
    Private Sub ExternalDiaphragmsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExternalDiaphragmsToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New ExternalDiaphragms
            newMDIChild.Show()
        End If
    End Sub

    ''' <summary>
    ''' Opens the external Kframes input form as a separate window.
    ''' </summary>
    Private Sub ExternalKframesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExternalKframesToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New ExternalKframes
            newMDIChild.Show()
        End If
    End Sub

    ''' <summary>
    ''' Wired to the second external Kframes item and opens ActivateExternalKframes.
    ''' </summary>
    Private Sub ExternalKframesToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ExternalKframesToolStripMenuItem1.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New ActivateExternalKframes
            newMDIChild.Show()
        End If
    End Sub

    ''' <summary>
    ''' Opens the uniform loads form as a separate window.
    ''' </summary>
    Private Sub UniformLoadsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UniformLoadsToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New UniformLoads
            newMDIChild.Show()
        End If
    End Sub

    ''' <summary>
    ''' The interior X-frames input item opens Xframes2.
    ''' </summary>
    Private Sub InteriorXframesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InteriorXframesToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New Xframes2
            newMDIChild.Show()
        End If
    End Sub

    ''' <summary>
    ''' The second interior X-frames item opens ActivateXframes.
    ''' </summary>
    Private Sub InteriorXframesToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles InteriorXframesToolStripMenuItem1.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New ActivateXframes
            newMDIChild.Show()
        End If
    End Sub

    ''' <summary>
    ''' Opens the form for lateral truss and strut forces as a separate window.
    ''' </summary>
    Private Sub LateralTrussAndStrutForcesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LateralTrussAndStrutForcesToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New LateralTForces
            newMDIChild.Show()
        End If
    End Sub

    ''' <summary>
    ''' Opens the ThermalLoads form for the temperature loads item, as a separate window.
    ''' </summary>
    Private Sub TemperatureLoadsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TemperatureLoadsToolStripMenuItem.Click
        If WasLaunchedOK = 1 Then
            Dim newMDIChild As New ThermalLoads
            newMDIChild.Show()
        End If
    End Sub
End Class
