Public Class StartOrOpen

    ''' <summary>
    ''' Runs when the form loads and prepares it before either button is used.
    ''' </summary>
    Private Sub Main_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Making this form an MDI child keeps it inside the main window; the Start form created by
        ' the new-model path is parented the same way.
        Me.MdiParent = DORVETO.Main
        ' Cleared on each load, so it reads 1 only after one of the handlers below has run to its
        ' end.
        WasLaunchedOK = 0

    End Sub

    ''' <summary>
    ''' Starts a new model: clears every shared model value, closes this form and opens a new Start
    ''' form.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' The Catch below is empty, so an exception anywhere in this block ends the handler with
        ' no message and WasLaunchedOK stays 0.
        Try
            '-- Reset
            NewOrExisting = 1
            ' Every Save* flag goes back to 0, so each step of the model starts in its initial
            ' state.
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
            '--
            ProjectName = ""
            Designer = ""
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
            Radius = 0.0#
            CurvatureOrientation = ""
            Variables.Skew = 0.0#
            ' Ngirders is reset to 1, not 0, so the new model starts with a single girder.
            Ngirders = 1
            ' Assigning Nothing leaves an array variable with no array and gives a numeric
            ' variable zero, so any array cleared here must be created again before it is indexed.
            Lengths = Nothing
            Variables.Spacing = Nothing
            DeckElevation = 0.0#
            DT = 0.0#
            LeftOverhangWidth = 0.0#
            RightOverhangWidth = 0.0#
            StudsSpacing = Nothing
            NStudsPerRow = Nothing
            StudDiameter = Nothing
            Variables.E = 0.0#
            Nu = 0.0#
            GammaS = 0.0#
            fc = 0.0#
            NuC = 0.0#
            GammaC = 0.0#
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
            ' Npours, Nxsections and the *All totals are cleared with 0 rather than Nothing; for a
            ' numeric variable both give zero.
            Npours = 0
            Pour = Nothing
            TimeOfPour = Nothing
            NadditionalKeyPoints = Nothing
            Variables.AdditionalKeyPoints = Nothing
            Ncross_frames = Nothing
            Cross_frames = Nothing
            TopChordA = 0.0#
            BottomChordA = 0.0#
            DiagonalChordA = 0.0#
            LeanOn_Girder = Nothing
            Nkframes = Nothing
            Variables.Kframes = Nothing
            KTopChordA = 0.0#
            KBottomChordA = 0.0#
            KDiagonalChordA = 0.0#
            KframesType = Nothing
            Nlateral_trusses = Nothing
            Lateral_trusses = Nothing
            Lateral_trusses_Orientation = Nothing
            LateralTrussA = 0.0#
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
            XframeThickness = 0.0#
            XframeEccentricity = 0.0#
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

            '-- Close current form
            Close()

            '-- Run
            Dim MyChildForm As New Start
            ' Close has already run above, but the handler keeps executing, so the new Start form
            ' is still created here and parented to DORVETO.Main before it is shown.
            MyChildForm.MdiParent = DORVETO.Main

            ' These repeat the values from the reset, marking the session as a new, never-saved
            ' model just before Start opens.
            NewOrExisting = 1
            SavedBefore = 0

            MyChildForm.Show()

            ' Reached only if nothing above threw.
            WasLaunchedOK = 1
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Opens a saved .fenritec model. The reset runs before the dialog, so the current model is cleared
    ''' even if no file is then read.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        '-- Reset
        NewOrExisting = 1
        ' Same reset list as the new-model path, in the same order; a value added to only one of
        ' the two lists is not cleared on the other path and would carry over from a previous
        ' model.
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
        '--
        ProjectName = ""
        Designer = ""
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
        Radius = 0.0#
        CurvatureOrientation = ""
        Variables.Skew = 0.0#
        ' As on the new-model path, the girder count falls back to 1 rather than 0.
        Ngirders = 1
        Lengths = Nothing
        Variables.Spacing = Nothing
        DeckElevation = 0.0#
        DT = 0.0#
        LeftOverhangWidth = 0.0#
        RightOverhangWidth = 0.0#
        StudsSpacing = Nothing
        NStudsPerRow = Nothing
        StudDiameter = Nothing
        Variables.E = 0.0#
        Nu = 0.0#
        GammaS = 0.0#
        fc = 0.0#
        NuC = 0.0#
        GammaC = 0.0#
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
        TopChordA = 0.0#
        BottomChordA = 0.0#
        DiagonalChordA = 0.0#
        LeanOn_Girder = Nothing
        Nkframes = Nothing
        Variables.Kframes = Nothing
        KTopChordA = 0.0#
        KBottomChordA = 0.0#
        KDiagonalChordA = 0.0#
        KframesType = Nothing
        Nlateral_trusses = Nothing
        Lateral_trusses = Nothing
        Lateral_trusses_Orientation = Nothing
        LateralTrussA = 0.0#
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
        XframeThickness = 0.0#
        XframeEccentricity = 0.0#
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
        '--

        '-- Set openfile dialog
        Dim OpenFileDialog1 As New OpenFileDialog
        ' Everything from here on is guarded: a failure in the dialog, the path split or ReadFile
        ' shows its message and returns, leaving this form open and WasLaunchedOK at 0.
        Try
            ' The dialog opens on the user's Desktop folder each time rather than on the last
            ' folder used.
            OpenFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
            ' Only files with the .fenritec extension are listed.
            OpenFileDialog1.Filter = "UT Bridge Model (*.fenritec)|*.fenritec"

            '-- Get file name
            If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then
                ' Cancelling returns after the reset has already run, so the shared model stays
                ' empty and this form stays open with WasLaunchedOK still 0.
                Return
            End If

            ' A cancelled dialog returns above, so FileName holds the chosen file here.
            FileName = OpenFileDialog1.FileName
            ' Directory keeps the folder of the chosen file, e.g. C:\Models\girder.fenritec gives
            ' C:\Models.
            Directory = FileName.Substring(0, FileName.LastIndexOfAny("\/".ToCharArray()))

            '-- Reads file
            IO.VB.ReadFile(FileName)
            ' Set only after ReadFile returns, so a file that fails to read leaves NewOrExisting
            ' and SavedBefore at the reset values 1 and 0.
            NewOrExisting = 2
            SavedBefore = 1

            ' Shows the project's default Start instance; unlike the new-model path, this handler
            ' sets no MdiParent on it.
            Start.Show()

        Catch ex As Exception
            ' Only the exception's message is shown; FileName, and Directory if the split
            ' succeeded, may already hold the chosen path.
            MessageBox.Show(ex.Message)
            Return
        End Try

        ' Close and WasLaunchedOK = 1 run only after the file was read and Start was shown.
        Close()
        ' This path ends with NewOrExisting 2 and SavedBefore 1, the new-model path with 1 and 0;
        ' both end with WasLaunchedOK 1.
        WasLaunchedOK = 1

    End Sub
End Class
