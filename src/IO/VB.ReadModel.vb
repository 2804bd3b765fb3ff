' Loads a structural model whose data is organised per girder from a line-oriented text file into
' the shared variables of the VB module, one section at a time. ReadFile discards a two-line
' header, then reads one line at a time as a section keyword and hands control to the matching
' Case. That Case consumes the section's lines in a fixed positional order and usually sets a Save
' flag to 1 to record that the section was present. Counts read in early sections size the arrays
' that later sections fill, so NGIRDERS must come before every per-girder section, KEY POINTS
' before the segment-based sections, and DECK SEGMENTS ENDS, SEQUENCE and the load sections before
' the sections that size arrays from their totals. Once the file has been read and closed,
' external K-frame and external diaphragm solver lists are built.
Namespace IO
Partial Module VB
    ''' <summary>
    ''' Reads the whole model in one forward pass with no seeking back, so every section must be
    ''' laid out exactly as its Case expects, or all later reads shift. Nothing is reset before
    ''' reading: module variables and Save flags left over from an earlier load keep their values
    ''' whenever the new file omits a section. A missing file makes the StreamReader constructor
    ''' throw before anything is read.
    ''' </summary>
    Public Sub ReadFile(ByRef FileName As String)

        ' The reader is disposed when the Using block ends, including when a conversion or index
        ' error escapes from a section, so a failed load leaves the file closed but the module
        ' state only partly updated.
        Using Reader As New System.IO.StreamReader(FileName)

        ' The first two lines are discarded without being checked, so parsing always starts at the
        ' third line whatever those two contain.
        Reader.ReadLine()
        Reader.ReadLine()

        Dim Keyword As String

        Do

            ' Lines that match no section are skipped one at a time. The loop ends at a line
            ' reading exactly END, or at the end of the stream, where ReadLine returns Nothing.
            Keyword = Reader.ReadLine()

            ' Keywords are compared with ordinary string equality, so case, spacing and trailing
            ' whitespace must match exactly. A keyword written as Deck, or with a trailing space,
            ' falls through every Case and is skipped like any other unmatched line, and the lines
            ' of its section body are then scanned one by one as candidate keywords.
            Select Case Keyword

                Case "PROJECT NAME"

                    ProjectName = Reader.ReadLine()
                    ' Most single-value sections end by reading and discarding one more line, the
                    ' separator after each block. Because the main loop skips unmatched lines
                    ' anyway, an extra blank line between sections does no harm, but a missing one
                    ' inside a section would be taken as data.
                    Reader.ReadLine()

                Case "DESIGNER"

                    Designer = Reader.ReadLine()
                    Reader.ReadLine()

                Case "FEATURES"

                    ' The 28 feature flags are read positionally in exactly this order, one per
                    ' line and with no labels, so inserting or dropping a flag shifts every flag
                    ' after it. Each line is converted implicitly to the type of its target, so a
                    ' numeric or boolean target needs text that VB can convert, or the assignment
                    ' throws.
                    IsCurved = Reader.ReadLine()
                    IsSkewed = Reader.ReadLine()
                    HasMultipleGirders = Reader.ReadLine()
                    HasSupports = Reader.ReadLine()
                    HasSplices = Reader.ReadLine()
                    HasStiffeners = Reader.ReadLine()
                    HasDiaphragms = Reader.ReadLine()
                    HasKframes = Reader.ReadLine()
                    HasXframes = Reader.ReadLine()
                    HasLateralT = Reader.ReadLine()
                    HasStruts = Reader.ReadLine()
                    HasExtStiffeners = Reader.ReadLine()
                    HasExtDiaphragms = Reader.ReadLine()
                    HasExtKframes = Reader.ReadLine()
                    HasTempSupports = Reader.ReadLine()
                    HasDappedEnds = Reader.ReadLine()
                    HasAdditionalKeyPoints = Reader.ReadLine()
                    IsErectionAnalysis = Reader.ReadLine()
                    IsPlacementAnalysis = Reader.ReadLine()
                    IsBucklingAnalysis = Reader.ReadLine()
                    HasPointLoads = Reader.ReadLine()
                    HasWindLoad = Reader.ReadLine()
                    HasSprings = Reader.ReadLine()
                    HasAdditionalSupports = Reader.ReadLine()
                    IsLargeDisplacementAnalysis = Reader.ReadLine()
                    IsModalDynamicAnalysis = Reader.ReadLine()
                    HasUniformLoads = Reader.ReadLine()
                    HasThermalLoads = Reader.ReadLine()
                    Reader.ReadLine()

                Case "ISCURVED"

                    ' IsCurved can be set both here and in FEATURES, and whichever section appears
                    ' later in the file wins, because each assignment simply overwrites the module
                    ' variable.
                    IsCurved = Reader.ReadLine()
                    Reader.ReadLine()

                Case "RADIUS"

                    ' Two lines in order, the radius and then the curvature orientation, followed
                    ' by the separator line.
                    Radius = Reader.ReadLine()
                    CurvatureOrientation = Reader.ReadLine()
                    Reader.ReadLine()

                Case "SKEW"

                    Variables.Skew = Reader.ReadLine()
                    Reader.ReadLine()

                Case "NGIRDERS"

                    ' Ngirders sets the size of nearly every per-girder array, and each ReDim
                    ' below is without Preserve, so reaching this section discards any per-girder
                    ' values already read. It must therefore come before LENGTHS, SPACING,
                    ' SUPPORTS and every other section that indexes by girder. A section placed
                    ' earlier would index arrays that are empty or still sized from a previous
                    ' load.
                    Ngirders = Reader.ReadLine()

                    ' Per-girder lists use a fixed second dimension of 0 To 100, which gives 101
                    ' slots per girder. A section that declares more entries than that for one
                    ' girder throws IndexOutOfRangeException while filling the array. Beta, the
                    ' lateral truss orientations and the three-dimensional arrays have their own
                    ' fixed bounds.
                    ReDim Lengths(0 To Ngirders - 1)
                    ReDim Variables.Spacing(0 To Ngirders - 1)
                    ReDim Ncriticalpoints(0 To Ngirders - 1)
                    ReDim Nsupports(0 To Ngirders - 1)
                    ReDim NtempSupports(0 To Ngirders - 1)
                    ReDim Nsplices(0 To Ngirders - 1)
                    ReDim NadditionalKeyPoints(0 To Ngirders - 1)
                    ReDim Nstiffeners(0 To Ngirders - 1)
                    ReDim NExtStiffeners(0 To Ngirders - 1)
                    ReDim Ndiaphragms(0 To Ngirders - 1)
                    ReDim Variables.Diaphragms(0 To Ngirders - 1, 0 To 100)
                    ReDim Diaphragms_Thickness(0 To Ngirders - 1, 0 To 100)
                    ' Arrays sized 0 To Ngirders - 2 hold one entry per bay between adjacent
                    ' girders: with 4 girders there are 3 bays, at indexes 0 to 2. With a single
                    ' girder the bound becomes 0 To -1, which gives an empty array, and the
                    ' matching bay loops in the external sections run zero times.
                    ReDim NExtdiaphragms(0 To Ngirders - 2)
                    ReDim ExtDiaphragms(0 To Ngirders - 2, 0 To 100)
                    ReDim ExtDiaphragms_Thickness(0 To Ngirders - 2, 0 To 100)
                    ReDim Ncross_frames(0 To Ngirders - 1)
                    ReDim Nxframes(0 To Ngirders - 1)
                    ReDim Nkframes(0 To Ngirders - 1)
                    ReDim NExtKframes(0 To Ngirders - 1)
                    ReDim Nlateral_trusses(0 To Ngirders - 1)
                    ReDim Nstruts(0 To Ngirders - 1)
                    ReDim Variables.Supports(0 To Ngirders - 1, 0 To 100)
                    ReDim Variables.TempSupports(0 To Ngirders - 1, 0 To 100)
                    ReDim TempSupportsShoreOrHold(0 To Ngirders - 1, 0 To 100)
                    ReDim TempSupportsMag(0 To Ngirders - 1, 0 To 100)
                    ReDim NdappedEnds(0 To Ngirders - 1)
                    ' Dapped ends keep two values per entry in the last dimension, filled from
                    ' consecutive lines in the DAPPED ENDS section.
                    ReDim Variables.DappedEnds(0 To Ngirders - 1, 0 To 100, 0 To 1)
                    ReDim Beta(0 To Ngirders - 1, 0 To 300)
                    ReDim SupportsType(0 To Ngirders - 1, 0 To 100)
                    ReDim Variables.Splices(0 To Ngirders - 1, 0 To 100)
                    ReDim Variables.AdditionalKeyPoints(0 To Ngirders - 1, 0 To 100)
                    ReDim Variables.Stiffeners(0 To Ngirders - 1, 0 To 100)
                    ReDim StiffenersSide(0 To Ngirders - 1, 0 To 100)
                    ReDim StiffenersThickness(0 To Ngirders - 1, 0 To 100)
                    ReDim StiffenersWidth(0 To Ngirders - 1, 0 To 100)
                    ReDim ExtStiffeners(0 To Ngirders - 1, 0 To 100)
                    ReDim ExtStiffenersSide(0 To Ngirders - 1, 0 To 100)
                    ReDim ExtStiffenersThickness(0 To Ngirders - 1, 0 To 100)
                    ReDim ExtStiffenersWidth(0 To Ngirders - 1, 0 To 100)
                    ReDim NxframesBay(0 To Ngirders - 2)
                    ReDim NlateralTrusses(0 To Ngirders - 1)
                    ReDim LateralTrussesOrientation(0 To Ngirders - 1, 0 To 400)
                    ReDim NpointLoads(0 To Ngirders - 1)
                    ' Point loads and springs reserve five slots per entry (0 To 4), and their
                    ' sections fill indexes 0 to 3. Additional supports reserve exactly four.
                    ReDim Variables.PointLoads(0 To Ngirders - 1, 0 To 100, 0 To 4)
                    ReDim Nsprings(0 To Ngirders - 1)
                    ReDim Variables.Springs(0 To Ngirders - 1, 0 To 100, 0 To 4)
                    ReDim NaddSupports(0 To Ngirders - 1)
                    ReDim AddSupports(0 To Ngirders - 1, 0 To 100, 0 To 3)
                    ReDim NuniformLoads(0 To Ngirders - 1)
                    ReDim Variables.UniformLoads(0 To Ngirders - 1, 0 To 100, 0 To 1)
                    ReDim UniformLoads_XS(0 To Ngirders - 1, 0 To 100)
                    ReDim UniformLoads_Mag(0 To Ngirders - 1, 0 To 100)

                    Reader.ReadLine()

                Case "LENGTHS"

                    ' Reads one length per girder with no count line, so the number of value lines
                    ' must equal Ngirders exactly. With 3 girders the section is three values
                    ' followed by the separator.
                    For i = 0 To Ngirders - 1
                        Lengths(i) = Reader.ReadLine()
                    Next

                    Reader.ReadLine()

                Case "SPACING"

                    For i = 0 To Ngirders - 1
                        Variables.Spacing(i) = Reader.ReadLine()
                    Next

                    Reader.ReadLine()


                Case "DECK"

                    DeckElevation = Reader.ReadLine()
                    DT = Reader.ReadLine()
                    LeftOverhangWidth = Reader.ReadLine()
                    RightOverhangWidth = Reader.ReadLine()
                    Reader.ReadLine()

                Case "MATERIAL"

                    ' Eight material and gravity values, read positionally with no labels between
                    ' them, followed by the separator.
                    E = Reader.ReadLine()
                    Nu = Reader.ReadLine()
                    GammaS = Reader.ReadLine()
                    fc = Reader.ReadLine()
                    NuC = Reader.ReadLine()
                    GammaC = Reader.ReadLine()
                    GravityAdvanced = Reader.ReadLine()
                    GravityOrientation = Reader.ReadLine()
                    Reader.ReadLine()

                Case "SUPPORTS"

                    ' SUPPORTS opens with one discarded line, then one block per girder. In this
                    ' common layout each girder block starts with four discarded label lines, then
                    ' the count, two more label lines and one line per entry. Sections with
                    ' several lists repeat the two-labels-plus-values pattern for each further
                    ' list and close with one separator line. For a girder with 2 supports this
                    ' section reads 4 + 1 + 2 + 2 + 2 + 2 + 1 = 14 lines.
                    Reader.ReadLine()

                    For i = 0 To Ngirders - 1

                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()

                        ' Nsupports(i) bounds both inner loops. A count of 0 makes them run zero
                        ' times, while their label lines are still consumed.
                        Nsupports(i) = Reader.ReadLine()

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To Nsupports(i) - 1
                            Variables.Supports(i, j) = Reader.ReadLine()
                        Next

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To Nsupports(i) - 1
                            SupportsType(i, j) = Reader.ReadLine()
                        Next

                        Reader.ReadLine()

                    Next

                    ' No closing line is read after the last girder block; if the file has one,
                    ' the main loop reads it as a keyword and skips it. Like every Save flag in
                    ' this routine, SaveSupports is only ever set to 1 here and never cleared.
                    SaveSupports = 1

                Case "K-FRAMES"

                    Reader.ReadLine()
                    Reader.ReadLine()

                    ' NkframesAll sizes the second dimension as 0 To NkframesAll, which gives each
                    ' girder NkframesAll + 1 slots, and no per-girder count Nkframes(i) that
                    ' follows may exceed that. The three arrays are re-created here, so a file
                    ' with two K-FRAMES sections keeps only the second.
                    NkframesAll = Reader.ReadLine()

                    ReDim Variables.Kframes(0 To Ngirders - 1, 0 To NkframesAll)
                    ReDim KframesType(0 To Ngirders - 1, 0 To NkframesAll)
                    ReDim ActivateKFGirder(0 To Ngirders - 1, 0 To NkframesAll)

                    Reader.ReadLine()

                    For i = 0 To Ngirders - 1

                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()

                        ' The per-girder block follows the SUPPORTS layout but holds three lists,
                        ' each preceded by two label lines: positions, types and activation flags.
                        Nkframes(i) = Reader.ReadLine()

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To Nkframes(i) - 1
                            Variables.Kframes(i, j) = Convert.ToDouble(Reader.ReadLine())
                        Next

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To Nkframes(i) - 1
                            KframesType(i, j) = Reader.ReadLine()
                        Next

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To Nkframes(i) - 1
                            ActivateKFGirder(i, j) = Reader.ReadLine()
                        Next

                        Reader.ReadLine()

                    Next

                    Reader.ReadLine()
                    ' The area block is one label line, the top chord area, two label lines, the
                    ' diagonal area and one closing line.
                    KTopChordA = Reader.ReadLine()
                    Reader.ReadLine()
                    Reader.ReadLine()
                    KDiagonalChordA = Reader.ReadLine()
                    Reader.ReadLine()
                    ' Only these two areas are kept, so the bottom chord and "Sup" areas the solver
                    ' input also lists take them, as the K-frame form sets them.
                    KBottomChordA = KTopChordA
                    KTopChordASup = KTopChordA
                    KBottomChordASup = KTopChordA
                    KDiagonalChordASup = KDiagonalChordA

                    SaveKframes = 1 'indicates that the variable does exist in the file
                    SaveActivateKframes = 1 'indicates that the variable does exist in the file

                Case "X-FRAMES"

                    Reader.ReadLine()
                    Reader.ReadLine()

                    ' X-FRAMES repeats the K-FRAMES layout exactly: a total count that sizes 0 To
                    ' NxframesAll slots per girder, then per-girder blocks of positions, types and
                    ' activation flags, then the two area values with the same copying into the
                    ' bottom chord and Sup areas.
                    NxframesAll = Reader.ReadLine()

                    ReDim Xframes(0 To Ngirders - 1, 0 To NxframesAll)
                    ReDim XframesType(0 To Ngirders - 1, 0 To NxframesAll)
                    ReDim ActivateXFGirder(0 To Ngirders - 1, 0 To NxframesAll)

                    Reader.ReadLine()

                    For i = 0 To Ngirders - 1

                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()

                        Nxframes(i) = Reader.ReadLine()

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To Nxframes(i) - 1
                            Xframes(i, j) = Convert.ToDouble(Reader.ReadLine())
                        Next

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To Nxframes(i) - 1
                            XframesType(i, j) = Reader.ReadLine()
                        Next

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To Nxframes(i) - 1
                            ActivateXFGirder(i, j) = Reader.ReadLine()
                        Next

                        Reader.ReadLine()

                    Next

                    Reader.ReadLine()

                    XTopChordA = Reader.ReadLine()

                    Reader.ReadLine()
                    Reader.ReadLine()

                    XDiagonalChordA = Reader.ReadLine()

                    Reader.ReadLine()
                    XBottomChordA = XTopChordA
                    XTopChordASup = XTopChordA
                    XBottomChordASup = XTopChordA
                    XDiagonalChordASup = XDiagonalChordA

                    SaveXframes = 1 'indicates that the variable does exist in the file
                    SaveActivateXframes = 1 'indicates that the variable does exist in the file

                Case "EXTERNAL-K-FRAMES"

                    Reader.ReadLine()
                    Reader.ReadLine()

                    ' External K-frames are stored per bay, so their arrays and loop use Ngirders
                    ' - 2 as the upper bound. With 3 girders two bay blocks are read and with 1
                    ' girder none, but the count, header and area lines are still consumed.
                    NExtKframesAll = Reader.ReadLine()

                    ReDim ExtKframes(0 To Ngirders - 2, 0 To NExtKframesAll)
                    ReDim ExtKframesType(0 To Ngirders - 2, 0 To NExtKframesAll)
                    ReDim ActivateExtKFGirder(0 To Ngirders - 2, 0 To NExtKframesAll)

                    Reader.ReadLine()

                    For i = 0 To Ngirders - 2

                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()

                        NExtKframes(i) = Reader.ReadLine()

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To NExtKframes(i) - 1
                            ExtKframes(i, j) = Convert.ToDouble(Reader.ReadLine())
                        Next

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To NExtKframes(i) - 1
                            ExtKframesType(i, j) = CInt(Convert.ToDouble(Reader.ReadLine()))
                        Next

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To NExtKframes(i) - 1
                            ActivateExtKFGirder(i, j) = Reader.ReadLine()
                        Next

                        Reader.ReadLine()

                    Next

                    Reader.ReadLine()

                    ' Unlike the K-FRAMES and X-FRAMES sections, each area here is followed
                    ' directly by its own Sup value. Three pairs are read (top, bottom and
                    ' diagonal), with two label lines between pairs and one closing line after the
                    ' last.
                    ExtKTopChordA = Reader.ReadLine()
                    ExtKTopChordASup = Reader.ReadLine()

                    Reader.ReadLine()
                    Reader.ReadLine()

                    ExtKBottomChordA = Reader.ReadLine()
                    ExtKBottomChordASup = Reader.ReadLine()

                    Reader.ReadLine()
                    Reader.ReadLine()

                    ExtKDiagonalChordA = Reader.ReadLine()
                    ExtKDiagonalChordASup = Reader.ReadLine()

                    Reader.ReadLine()

                    SaveExtKframes = 1 'indicates that the variable does exist in the file
                    SaveActivateExtKframes = 1 'indicates that the variable does exist in the file

                Case "LATERAL TRUSSES"

                    Reader.ReadLine()
                    Reader.ReadLine()

                    NlateralTrussesAll = Reader.ReadLine()

                    ReDim Variables.LateralTrusses(0 To Ngirders - 1, 0 To NlateralTrussesAll, 0 To 1)

                    Reader.ReadLine()

                    For i = 0 To Ngirders - 1

                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()

                        NlateralTrusses(i) = Reader.ReadLine()

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To NlateralTrusses(i) - 1
                            Variables.LateralTrusses(i, j, 0) = Convert.ToDouble(Reader.ReadLine())
                        Next

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To NlateralTrusses(i) - 1
                            Variables.LateralTrusses(i, j, 1) = Reader.ReadLine()
                        Next

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To NlateralTrusses(i) - 1
                            LateralTrussesOrientation(i, j) = Reader.ReadLine()
                        Next

                        Reader.ReadLine()

                    Next

                    Reader.ReadLine()

                    LateralTrussA = Reader.ReadLine()

                    Reader.ReadLine()

                    SaveLateralT = 1 'indicates that the variable does exist in the file

                Case "STRUTS"

                    Reader.ReadLine()
                    Reader.ReadLine()

                    ' Struts follow the same count-sized pattern as the frame sections but carry
                    ' only a position list per girder, followed by a single area value, StrutsA,
                    ' that is shared by all struts.
                    NstrutsAll = Reader.ReadLine()

                    ReDim Variables.Struts(0 To Ngirders - 1, 0 To NstrutsAll)

                    Reader.ReadLine()

                    For i = 0 To Ngirders - 1

                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()

                        Nstruts(i) = Reader.ReadLine()

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To Nstruts(i) - 1
                            Variables.Struts(i, j) = Convert.ToDouble(Reader.ReadLine())
                        Next

                        Reader.ReadLine()

                    Next

                    Reader.ReadLine()

                    StrutsA = Reader.ReadLine()

                    Reader.ReadLine()

                    SaveStruts = 1 'indicates that the variable does exist in the file

                Case "SPLICES"

                    ' Splices, like supports, fill the fixed 101-slot arrays created in NGIRDERS,
                    ' have no total count line, and each girder block holds only the position
                    ' list.
                    Reader.ReadLine()

                    For i = 0 To Ngirders - 1

                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()

                        Nsplices(i) = Reader.ReadLine()

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To Nsplices(i) - 1
                            Variables.Splices(i, j) = Reader.ReadLine()
                        Next

                        Reader.ReadLine()

                    Next

                    SaveSplices = 1 'indicates that the variable does exist in the file

                Case "STIFFENERS"

                    Reader.ReadLine()

                    ' Each stiffener is described by four parallel lists read one after another:
                    ' positions, side, thickness and width. Entry j of every list belongs to the
                    ' same stiffener, so each list must have exactly Nstiffeners(i) value lines.
                    For i = 0 To Ngirders - 1

                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()

                        Nstiffeners(i) = Reader.ReadLine()

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To Nstiffeners(i) - 1
                            Variables.Stiffeners(i, j) = Reader.ReadLine()
                        Next

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To Nstiffeners(i) - 1
                            StiffenersSide(i, j) = Reader.ReadLine()
                        Next

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To Nstiffeners(i) - 1
                            StiffenersThickness(i, j) = Reader.ReadLine()
                        Next

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To Nstiffeners(i) - 1
                            StiffenersWidth(i, j) = Reader.ReadLine()
                        Next

                        Reader.ReadLine()

                    Next

                    SaveStiffeners = 1 'indicates that the variable does exist in the file

                Case "EXTERNAL-STIFFENERS"

                    Reader.ReadLine()

                    ' External stiffeners use the same four-list layout, but they are indexed by
                    ' girder (0 To Ngirders - 1) rather than by bay like the other external
                    ' members.
                    For i = 0 To Ngirders - 1

                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()

                        NExtStiffeners(i) = Reader.ReadLine()

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To NExtStiffeners(i) - 1
                            ExtStiffeners(i, j) = Reader.ReadLine()
                        Next

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To NExtStiffeners(i) - 1
                            ExtStiffenersSide(i, j) = Reader.ReadLine()
                        Next

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To NExtStiffeners(i) - 1
                            ExtStiffenersThickness(i, j) = Reader.ReadLine()
                        Next

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To NExtStiffeners(i) - 1
                            ExtStiffenersWidth(i, j) = Reader.ReadLine()
                        Next

                        Reader.ReadLine()

                    Next

                    SaveExtStiffeners = 1 'indicates that the variable does exist in the file

                Case "DIAPHRAGMS"

                    Reader.ReadLine()

                    ' Diaphragm blocks hold two parallel lists, positions and then thicknesses,
                    ' paired by index j.
                    For i = 0 To Ngirders - 1

                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()

                        Ndiaphragms(i) = Reader.ReadLine()

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To Ndiaphragms(i) - 1
                            Variables.Diaphragms(i, j) = Reader.ReadLine()
                        Next

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To Ndiaphragms(i) - 1
                            Diaphragms_Thickness(i, j) = Reader.ReadLine()
                        Next

                        Reader.ReadLine()

                    Next

                    SaveDiaphragms = 1 'indicates that the variable does exist in the file

                Case "EXTERNAL-DIAPHRAGMS"

                    Reader.ReadLine()
                    ' The total is reset before the per-bay counts are summed, so it reflects only
                    ' this file: with bays holding 2 and 4 diaphragms it ends at 6. The loop runs
                    ' per bay, 0 To Ngirders - 2.
                    NExtdiaphragmsAll = 0

                    For i = 0 To Ngirders - 2

                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()

                        NExtdiaphragms(i) = Reader.ReadLine()
                        NExtdiaphragmsAll += NExtdiaphragms(i)

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To NExtdiaphragms(i) - 1
                            ExtDiaphragms(i, j) = Reader.ReadLine()
                        Next

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To NExtdiaphragms(i) - 1
                            ExtDiaphragms_Thickness(i, j) = Reader.ReadLine()
                        Next

                        Reader.ReadLine()

                    Next

                    SaveExtDiaphragms = 1 'indicates that the variable does exist in the file

                Case "TEMPORARY SUPPORTS"

                    Reader.ReadLine()

                    For i = 0 To Ngirders - 1

                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()

                        NtempSupports(i) = Reader.ReadLine()

                        Reader.ReadLine()
                        Reader.ReadLine()

                        ' Three parallel lists per girder (positions, a shore-or-hold value and a
                        ' magnitude), paired by index j.
                        For j = 0 To NtempSupports(i) - 1
                            Variables.TempSupports(i, j) = Reader.ReadLine()
                        Next

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To NtempSupports(i) - 1
                            TempSupportsShoreOrHold(i, j) = Reader.ReadLine()
                        Next

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To NtempSupports(i) - 1
                            TempSupportsMag(i, j) = Reader.ReadLine()
                        Next

                        Reader.ReadLine()

                    Next

                    SaveTempSupports = 1 'indicates that the variable does exist in the file

                Case "DAPPED ENDS"

                    Reader.ReadLine()

                    For i = 0 To Ngirders - 1

                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()

                        NdappedEnds(i) = Reader.ReadLine()

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To NdappedEnds(i) - 1
                            ' Each dapped end takes two consecutive lines, stored at indexes 0 and
                            ' 1 of the last dimension, so a girder with 2 dapped ends reads four
                            ' value lines.
                            Variables.DappedEnds(i, j, 0) = Reader.ReadLine()
                            Variables.DappedEnds(i, j, 1) = Reader.ReadLine()
                        Next

                        Reader.ReadLine()

                    Next

                    SaveDappedEnds = 1 'indicates that the variable does exist in the file

                Case "DECK SEGMENTS ENDS"

                    Reader.ReadLine()
                    Reader.ReadLine()

                    ' Npours is used well beyond this section. SEQUENCE, ANALYSIS, DYNAMIC, LARGE
                    ' DISPLACEMENT ANALYSIS, LOAD COMBINATIONS and SPRINGS ACTIVATION all size
                    ' arrays or loop over Nanalyses + Npours entries, so this section must be read
                    ' before them. If the file has no such section, Npours keeps whatever value it
                    ' already held.
                    Npours = Reader.ReadLine()

                    Reader.ReadLine()
                    Reader.ReadLine()

                    ' Pour keeps two values per girder and pour. An Npours of 0 gives bounds of 0
                    ' To -1 and an empty array, and both loops then read nothing but their label
                    ' lines.
                    ReDim Pour(0 To Ngirders - 1, 0 To Npours - 1, 0 To 1)

                    ReDim TimeOfPour(0 To Npours - 1)

                    ' The times are read once for the whole model, one per pour, before the
                    ' per-girder blocks.
                    For j = 0 To Npours - 1
                        TimeOfPour(j) = Reader.ReadLine
                    Next

                    Reader.ReadLine()

                    For i = 0 To Ngirders - 1

                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()

                        ' Each pour contributes two consecutive lines per girder. With 3 pours, a
                        ' girder block is four label lines, six values and one separator.
                        For j = 0 To Npours - 1
                            Pour(i, j, 0) = Reader.ReadLine()
                            Pour(i, j, 1) = Reader.ReadLine()
                        Next

                        Reader.ReadLine()

                    Next

                    SaveDeckPlacement = 1 'indicates that the variable does exist in the file

                Case "ADDITIONAL KEY POINTS"

                    Reader.ReadLine()

                    For i = 0 To Ngirders - 1

                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()

                        NadditionalKeyPoints(i) = Reader.ReadLine()

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To NadditionalKeyPoints(i) - 1
                            Variables.AdditionalKeyPoints(i, j) = Reader.ReadLine()
                        Next

                        Reader.ReadLine()

                    Next

                    SaveAdditionalKeyPoints = 1 'indicates that the variable does exist in the file

                Case "KEY POINTS"

                    Reader.ReadLine()
                    Reader.ReadLine()

                    ' Ncritical_all sizes the key point array to that many points per girder, and
                    ' every per-segment array to one fewer, because n points bound n - 1 segments:
                    ' with 5 points the segment arrays run 0 To 3. MESH, ELEVATION, the segment
                    ' assignation in CROSS-SECTIONAL PROFILES and STUDS all loop to
                    ' Ncriticalpoints(i) - 2, so they depend on this section coming first. No Save
                    ' flag is set for this section.
                    Ncritical_all = Reader.ReadLine()

                    ReDim Criticalpoints(0 To Ngirders - 1, 0 To Ncritical_all - 1)
                    ReDim Mesh(0 To Ngirders - 1, 0 To Ncritical_all - 2)
                    ReDim Variables.Elevation(0 To Ngirders - 1, 0 To Ncritical_all - 2, 0 To 1)
                    ReDim Segment_Xsection(0 To Ngirders - 1, 0 To Ncritical_all - 2)
                    ReDim StudsSpacing(0 To Ngirders - 1, 0 To Ncritical_all - 2)
                    ReDim NStudsPerRow(0 To Ngirders - 1, 0 To Ncritical_all - 2)
                    ReDim StudDiameter(0 To Ngirders - 1, 0 To Ncritical_all - 2)

                    Reader.ReadLine()
                    Reader.ReadLine()

                    For i = 0 To Ngirders - 1

                        ' This block differs from the common per-girder layout. The count comes
                        ' first with no label lines before it, then one label line, the points and
                        ' two closing lines. Ncriticalpoints(i) may be smaller than Ncritical_all,
                        ' which leaves unused trailing slots.
                        Ncriticalpoints(i) = Reader.ReadLine()

                        Reader.ReadLine()

                        For j = 0 To Ncriticalpoints(i) - 1
                            Criticalpoints(i, j) = Reader.ReadLine()
                        Next

                        Reader.ReadLine()
                        Reader.ReadLine()

                    Next

                Case "MESH"

                    Reader.ReadLine()

                    ' Three element counts come first, read once for the whole model. Then, for
                    ' each girder, there are two label lines and one value per segment.
                    NWebElts = Reader.ReadLine()

                    NBFElts = Reader.ReadLine()

                    NExtDElts = Reader.ReadLine()

                    For i = 0 To Ngirders - 1

                        Reader.ReadLine()
                        Reader.ReadLine()

                        ' The bound Ncriticalpoints(i) - 2 gives one value per segment, so a
                        ' girder with a single key point has no segments and reads no values.
                        For j = 0 To Ncriticalpoints(i) - 2
                            Mesh(i, j) = Reader.ReadLine()
                        Next

                    Next

                    Reader.ReadLine()

                    SaveMesh = 1 'indicates that the variable does exist in the file

                Case "ELEVATION"

                    For i = 0 To Ngirders - 1

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To Ncriticalpoints(i) - 2
                            ' Two values per segment, at indexes 0 and 1, so a girder with 4 key
                            ' points has 3 segments and reads six value lines.
                            Variables.Elevation(i, j, 0) = Reader.ReadLine()
                            Variables.Elevation(i, j, 1) = Reader.ReadLine()
                        Next

                    Next

                    Reader.ReadLine()

                    SaveElevation = 1 'indicates that the variable does exist in the file

                Case "CROSS-SECTIONAL PROFILES"

                    Reader.ReadLine()

                    ' Keyword2 is declared inside this Case block, so its scope ends with the
                    ' block and SEQUENCE can declare its own.
                    Dim Keyword2 As String

                    ' Sub-keywords must match exactly, including the three leading spaces. Lines
                    ' that match none are skipped, and the loop ends after the segment
                    ' assignation or at the end of the stream, so that block must be the last one
                    ' in this section.
                    Do

                        Keyword2 = Reader.ReadLine

                        Select Case Keyword2

                            Case "   number of cross-sectional profiles"

                                ' Nxsections must be read before any property block, because each
                                ' block loops to Nxsections - 1 over the arrays created here. The
                                ' property blocks may then appear in any order, and each one
                                ' overwrites its whole array.
                                Nxsections = Reader.ReadLine

                                ReDim BFW(0 To Nxsections - 1)
                                ReDim BFT(0 To Nxsections - 1)
                                ReDim TFW(0 To Nxsections - 1)
                                ReDim TFT(0 To Nxsections - 1)
                                ReDim WD(0 To Nxsections - 1)
                                ReDim WT(0 To Nxsections - 1)
                                ReDim TW(0 To Nxsections - 1)
                                ReDim WidthRatio(0 To Nxsections - 1)

                                Reader.ReadLine()

                                SaveDefinition = 1 'indicates that the variable does exist in file

                            Case "   bfw"

                                For i = 0 To Nxsections - 1
                                    BFW(i) = Convert.ToDouble(Reader.ReadLine())
                                Next

                                Reader.ReadLine()

                            Case "   bft"

                                For i = 0 To Nxsections - 1
                                    BFT(i) = Convert.ToDouble(Reader.ReadLine())
                                Next

                                Reader.ReadLine()

                            Case "   tfw"

                                For i = 0 To Nxsections - 1
                                    TFW(i) = Convert.ToDouble(Reader.ReadLine())
                                Next

                                Reader.ReadLine()

                            Case "   tft"

                                For i = 0 To Nxsections - 1
                                    TFT(i) = Convert.ToDouble(Reader.ReadLine())
                                Next

                                Reader.ReadLine()

                            Case "   wd"

                                For i = 0 To Nxsections - 1
                                    WD(i) = Convert.ToDouble(Reader.ReadLine())
                                Next

                                Reader.ReadLine()

                            Case "   wt"

                                For i = 0 To Nxsections - 1
                                    WT(i) = Convert.ToDouble(Reader.ReadLine())
                                Next

                                Reader.ReadLine()

                            Case "   tw"

                                For i = 0 To Nxsections - 1
                                    TW(i) = Convert.ToDouble(Reader.ReadLine())
                                Next

                                Reader.ReadLine()

                            Case "   ratio"

                                For i = 0 To Nxsections - 1
                                    WidthRatio(i) = Convert.ToDouble(Reader.ReadLine())
                                Next

                                Reader.ReadLine()

                            Case "   assignation to each segment"

                                Reader.ReadLine()

                                ' Each girder block here is one label line, one profile reference
                                ' per segment and one closing line.
                                For i = 0 To Ngirders - 1
                                    Reader.ReadLine()

                                    For j = 0 To Ncriticalpoints(i) - 2
                                        Segment_Xsection(i, j) = Reader.ReadLine()
                                    Next

                                    Reader.ReadLine()
                                Next

                                SaveAssignation = 1 'indicates that the variable does exist in file

                        End Select

                    Loop Until Keyword2 = "   assignation to each segment" Or Keyword2 Is Nothing

                Case "POINT LOADS"

                    Reader.ReadLine()

                    For i = 0 To Ngirders - 1

                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()

                        ' Each point load takes four consecutive lines, stored at indexes 0 to 3.
                        NpointLoads(i) = Reader.ReadLine()

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To NpointLoads(i) - 1
                            Variables.PointLoads(i, j, 0) = Reader.ReadLine()
                            Variables.PointLoads(i, j, 1) = Reader.ReadLine()
                            Variables.PointLoads(i, j, 2) = Reader.ReadLine()
                            Variables.PointLoads(i, j, 3) = Reader.ReadLine()
                        Next

                        Reader.ReadLine()

                    Next

                    ' NpointloadsAll is recomputed from zero as the sum of the per-girder counts:
                    ' with counts 2, 0 and 1 it is 3. LOAD COMBINATIONS uses it to size its rows,
                    ' so this section must be read before that one.
                    NpointloadsAll = 0

                    For i = 0 To Ngirders - 1
                        NpointloadsAll = NpointloadsAll + NpointLoads(i)
                    Next

                    SavePointLoads = 1

                Case "SPRINGS"

                    Reader.ReadLine()

                    For i = 0 To Ngirders - 1

                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()

                        Nsprings(i) = Reader.ReadLine()

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To Nsprings(i) - 1
                            Variables.Springs(i, j, 0) = Reader.ReadLine()
                            Variables.Springs(i, j, 1) = Reader.ReadLine()
                            Variables.Springs(i, j, 2) = Reader.ReadLine()
                            Variables.Springs(i, j, 3) = Reader.ReadLine()
                        Next

                        Reader.ReadLine()

                    Next

                    ' NspringsAll is the sum over all girders and sets the number of rows in
                    ' SPRINGS ACTIVATION.
                    NspringsAll = 0

                    For i = 0 To Ngirders - 1
                        NspringsAll = NspringsAll + Nsprings(i)
                    Next

                    SaveSprings = 1

                Case "GENERAL BOUNDARY CONDITIONS"

                    Reader.ReadLine()

                    For i = 0 To Ngirders - 1

                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()

                        ' Each additional support takes four consecutive values, at indexes 0 to 3
                        ' of AddSupports, and NAddSupportsAll is summed below in the same way as
                        ' the other totals.
                        NaddSupports(i) = Reader.ReadLine()

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To NaddSupports(i) - 1
                            AddSupports(i, j, 0) = Reader.ReadLine()
                            AddSupports(i, j, 1) = Reader.ReadLine()
                            AddSupports(i, j, 2) = Reader.ReadLine()
                            AddSupports(i, j, 3) = Reader.ReadLine()
                        Next

                        Reader.ReadLine()

                    Next

                    NAddSupportsAll = 0

                    For i = 0 To Ngirders - 1
                        NAddSupportsAll = NAddSupportsAll + NaddSupports(i)
                    Next

                    SaveAdditionalSupports = 1

                Case "WIND LOADS"

                    Reader.ReadLine()

                    ' Wind loads are listed as one flat sequence rather than per girder. After the
                    ' count, each load is two label lines followed by pressure, girder and
                    ' direction. NWindLoads also adds to the number of LOAD COMBINATIONS rows, and
                    ' a count of 0 leaves the three arrays empty.
                    NWindLoads = Reader.ReadLine

                    ReDim WindPressure(0 To NWindLoads - 1)
                    ReDim WindGirder(0 To NWindLoads - 1)
                    ReDim WindDirection(0 To NWindLoads - 1)

                    For i = 0 To NWindLoads - 1
                        Reader.ReadLine()
                        Reader.ReadLine()
                        WindPressure(i) = Reader.ReadLine()
                        WindGirder(i) = Reader.ReadLine()
                        WindDirection(i) = Reader.ReadLine()
                    Next

                    Reader.ReadLine()

                    SaveWindLoad = 1

                Case "THERMAL LOADS"

                    Reader.ReadLine()

                    ' AlphaTH comes before the count, and each thermal load is a single value
                    ' line. NThermalLoads adds to the number of LOAD COMBINATIONS rows.
                    AlphaTH = Reader.ReadLine

                    NThermalLoads = Reader.ReadLine

                    ReDim DeltaT(0 To NThermalLoads - 1)

                    For i = 0 To NThermalLoads - 1
                        DeltaT(i) = Reader.ReadLine
                    Next

                    Reader.ReadLine()

                    SaveThermalLoads = 1

                Case "UNIFORM LOADS"

                    Reader.ReadLine()

                    For i = 0 To Ngirders - 1

                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()

                        ' Four parallel lists per girder, matched by entry j: two values stored in
                        ' UniformLoads at indexes 0 and 1, then the cross-section list and the
                        ' magnitude list.
                        NuniformLoads(i) = Reader.ReadLine()

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To NuniformLoads(i) - 1
                            Variables.UniformLoads(i, j, 0) = Reader.ReadLine()
                        Next

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To NuniformLoads(i) - 1
                            Variables.UniformLoads(i, j, 1) = Reader.ReadLine()
                        Next

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To NuniformLoads(i) - 1
                            UniformLoads_XS(i, j) = Reader.ReadLine()
                        Next

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To NuniformLoads(i) - 1
                            UniformLoads_Mag(i, j) = Reader.ReadLine()
                        Next

                        Reader.ReadLine()

                    Next

                    ' Summed for the LOAD COMBINATIONS row count, in the same way as the other
                    ' load totals.
                    NuniformLoadsAll = 0

                    For i = 0 To Ngirders - 1
                        NuniformLoadsAll = NuniformLoadsAll + NuniformLoads(i)
                    Next

                    SaveUniformLoads = 1

                Case "SEQUENCE"

                    Reader.ReadLine()

                    Dim Keyword2 As String

                    ' This inner loop reads labelled sub-blocks until it meets a line that is
                    ' neither sub-keyword. Case Else handles that line as the start of the step
                    ' data, after which the loop ends. The number of steps must come before the
                    ' number of dropped-in members, because the latter sizes arrays with
                    ' Nanalyses.
                    Do

                        Keyword2 = Reader.ReadLine()

                        Select Case Keyword2

                            Case "   number of steps"

                                ' Nanalyses is the number of steps. Together with Npours, it sets
                                ' the stage count used by the lambda, combination, springs
                                ' activation and large-displacement arrays.
                                Nanalyses = Reader.ReadLine()

                                Reader.ReadLine()

                            Case "   number of dropped-in members"

                                NdroppedInMembers = Reader.ReadLine()

                                ' The member dimension runs 0 To NdroppedInMembers, one slot more
                                ' than the count, and the step loops below fill all of them: with
                                ' 1 dropped-in member, each step holds two rows of Ngirders values
                                ' for Starts and two for Ends.
                                ReDim Starts(0 To Nanalyses - 1, 0 To Ngirders - 1, 0 To NdroppedInMembers)
                                ReDim Ends(0 To Nanalyses - 1, 0 To Ngirders - 1, 0 To NdroppedInMembers)

                                ' These six arrays hold one entry per stage, Nanalyses + Npours in
                                ' all, so 4 steps and 2 pours give indexes 0 to 5. ANALYSIS and
                                ' DYNAMIC fill these arrays but do not create them, so this
                                ' sub-block must be read before either of those sections.
                                ReDim LambdaMin(0 To Nanalyses + Npours - 1)
                                ReDim LambdaMax(0 To Nanalyses + Npours - 1)
                                ReDim RunLambda(0 To Nanalyses + Npours - 1)

                                ReDim LambdaMinDyn(0 To Nanalyses + Npours - 1)
                                ReDim LambdaMaxDyn(0 To Nanalyses + Npours - 1)
                                ReDim RunLambdaDyn(0 To Nanalyses + Npours - 1)

                                Reader.ReadLine()

                            Case Else

                                ' The line that reached Case Else is consumed as the first line of
                                ' the step data and is not stored. Each step then reads two label
                                ' lines, the Starts rows and the Ends rows, where each row is
                                ' Ngirders values followed by two lines. With 2 steps, 1
                                ' dropped-in member and 3 girders, a step reads 2 + 10 + 10 = 22
                                ' lines, or 44 in all.
                                For i = 0 To Nanalyses - 1

                                    Reader.ReadLine()
                                    Reader.ReadLine()

                                    For j = 0 To NdroppedInMembers
                                        For k = 0 To Ngirders - 1
                                            Starts(i, k, j) = Reader.ReadLine()
                                        Next
                                        Reader.ReadLine()
                                        Reader.ReadLine()
                                    Next

                                    For j = 0 To NdroppedInMembers
                                        For k = 0 To Ngirders - 1
                                            Ends(i, k, j) = Reader.ReadLine()
                                        Next
                                        Reader.ReadLine()
                                        Reader.ReadLine()
                                    Next

                                Next

                        End Select

                    Loop Until Keyword2 <> "   number of steps" And Keyword2 <> "   number of dropped-in members"

                    SaveErection = 1 'indicates that the variable does exist in file

                Case "LOAD COMBINATIONS"

                    ' There is one row for index 0 plus one for every point, wind, uniform and
                    ' thermal load, and one column per stage. With 3 point loads, 1 wind load, 2
                    ' uniform loads and no thermal loads, the upper row bound is 1 + 3 + 1 + 2 + 0
                    ' - 1 = 6, which gives seven rows. The totals come from earlier sections, so
                    ' this section must follow them; no line is read before the arrays are sized.
                    ReDim Coefficients(0 To 1 + NpointloadsAll + NWindLoads + NuniformLoadsAll + NThermalLoads - 1, 0 To Nanalyses + Npours - 1)
                    ReDim ActivateLoad(0 To 1 + NpointloadsAll + NWindLoads + NuniformLoadsAll + NThermalLoads - 1, 0 To Nanalyses + Npours - 1)

                    For i = 0 To Nanalyses + Npours - 1

                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()

                        ' For each stage, three label lines come before the values. Row 0 is read
                        ' on its own, then each further row as a coefficient line followed by its
                        ' activation line, so a stage with seven rows reads 3 + 14 lines.
                        Coefficients(0, i) = Reader.ReadLine()
                        ActivateLoad(0, i) = Reader.ReadLine()

                        For j = 1 To NpointloadsAll + NWindLoads + NuniformLoadsAll + NThermalLoads
                            Coefficients(j, i) = Reader.ReadLine()
                            ActivateLoad(j, i) = Reader.ReadLine()
                        Next

                    Next

                    Reader.ReadLine()

                    SaveCombinations = 1 'indicates that the variable does exist in file

                Case "SPRINGS ACTIVATION"

                    ' Springs activation uses the same stage-by-column layout as LOAD
                    ' COMBINATIONS, but with one row per spring. With no springs, NspringsAll is
                    ' 0, the arrays are empty, and each stage reads only its three label lines.
                    ReDim SpringsCoefficients(0 To NspringsAll - 1, 0 To Nanalyses + Npours - 1)
                    ReDim ActivateSpring(0 To NspringsAll - 1, 0 To Nanalyses + Npours - 1)

                    For i = 0 To Nanalyses + Npours - 1

                        Reader.ReadLine()
                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To NspringsAll - 1
                            SpringsCoefficients(j, i) = Reader.ReadLine()
                            ActivateSpring(j, i) = Reader.ReadLine()
                        Next

                    Next

                    Reader.ReadLine()

                    SaveSpringsCombinations = 1 'indicates that the variable does exist in file

                Case "ACTIVATION OF TEMPORARY SUPPORTS"

                    ' The total count of temporary supports is read directly after the keyword
                    ' rather than derived from the per-girder counts, and the rows cover Nanalyses
                    ' only, without the pour stages. Each step is one label line, one value per
                    ' temporary support and one closing line.
                    NtempSupportsAll = Reader.ReadLine()

                    Reader.ReadLine()

                    ReDim TempSupportsActive(0 To Nanalyses - 1, 0 To NtempSupportsAll - 1)

                    For i = 0 To Nanalyses - 1
                        Reader.ReadLine()

                        For j = 0 To NtempSupportsAll - 1
                            TempSupportsActive(i, j) = Reader.ReadLine()
                        Next

                        Reader.ReadLine()

                    Next

                    SaveActivation = 1 'indicates that the variable does exist in file

                Case "STUDS"

                    ' Three values per segment, in order: spacing, studs per row and diameter.
                    ' They go into arrays sized by KEY POINTS.
                    For i = 0 To Ngirders - 1

                        Reader.ReadLine()
                        Reader.ReadLine()

                        For j = 0 To Ncriticalpoints(i) - 2
                            StudsSpacing(i, j) = Reader.ReadLine()
                            NStudsPerRow(i, j) = Reader.ReadLine()
                            StudDiameter(i, j) = Reader.ReadLine()
                        Next

                    Next

                    Reader.ReadLine()

                    SaveStuds = 1

                Case "ANALYSIS"

                    Reader.ReadLine()

                    AdvancedInterval = Convert.ToInt32(Reader.ReadLine())
                    M0 = Convert.ToInt32(Reader.ReadLine())

                    Reader.ReadLine()

                    For i = 0 To Nanalyses + Npours - 1
                        RunLambda(i) = CInt(Convert.ToDouble(Reader.ReadLine))
                    Next

                    Reader.ReadLine()
                    Reader.ReadLine()

                    For i = 0 To Nanalyses + Npours - 1
                        LambdaMin(i) = Convert.ToDouble(Reader.ReadLine)
                    Next

                    Reader.ReadLine()
                    Reader.ReadLine()

                    For i = 0 To Nanalyses + Npours - 1
                        ' No closing line is read after the last maximum; if the file has one, the
                        ' main loop reads it as a keyword and skips it.
                        LambdaMax(i) = Convert.ToDouble(Reader.ReadLine)
                    Next

                    SaveParameters = 1 'indicates that the variable does exist in file

                Case "DYNAMIC"

                    Reader.ReadLine

                    ' DYNAMIC mirrors ANALYSIS, with its own interval, M0 and three per-stage
                    ' lists, plus ConsistentOrLumped, which is read between the settings and the
                    ' first list.
                    AdvancedIntervalDyn = Convert.ToInt32(Reader.ReadLine)
                    M0Dyn = Convert.ToInt32(Reader.ReadLine)

                    ConsistentOrLumped = Reader.ReadLine

                    Reader.ReadLine

                    For i = 0 To Nanalyses + Npours - 1
                        RunLambdaDyn(i) = CInt(Convert.ToDouble(Reader.ReadLine))
                    Next

                    Reader.ReadLine
                    Reader.ReadLine

                    For i = 0 To Nanalyses + Npours - 1
                        LambdaMinDyn(i) = Convert.ToDouble(Reader.ReadLine)
                    Next

                    Reader.ReadLine
                    Reader.ReadLine

                    For i = 0 To Nanalyses + Npours - 1
                        LambdaMaxDyn(i) = Convert.ToDouble(Reader.ReadLine)
                    Next

                    SaveModalDynamicAnalysis = 1

                Case "LARGE DISPLACEMENT ANALYSIS"

                    ' LD is re-created each time this section is read, sized from the current
                    ' Nanalyses and Npours. Each stage value must be integer text for
                    ' Convert.ToInt32.
                    ReDim LD(0 To Nanalyses + Npours - 1)

                    Reader.ReadLine()

                    NloadIncrements = Convert.ToInt32(Reader.ReadLine())

                    NmaxIterations = Convert.ToInt32(Reader.ReadLine())

                    Tolerance = Convert.ToDouble(Reader.ReadLine())

                    Reader.ReadLine()
                    Reader.ReadLine()

                    For i = 0 To Nanalyses + Npours - 1
                        LD(i) = Convert.ToInt32(Reader.ReadLine)
                    Next

                    Reader.ReadLine()
                    Reader.ReadLine()

                    ' The four tracking values use strict converters: Track_Y accepts decimal
                    ' text, while Track_GL, Track_XS and Track_DOF must be integers.
                    Track_GL = Convert.ToInt32(Reader.ReadLine())

                    Track_Y = Convert.ToDouble(Reader.ReadLine())
                    Track_XS = Convert.ToInt32(Reader.ReadLine())
                    Variables.Track_DOF = Convert.ToInt32(Reader.ReadLine())

                    Reader.ReadLine()

                    SaveLargeDisplacement = 1

            End Select

        Loop Until Keyword = "END" Or Keyword Is Nothing

        Reader.Close()

        End Using
        ' Both builders run after the Using block, so the file is closed and every section has
        ' been read before either one starts. They are called on every load, whether or not the
        ' file had external K-frame or external diaphragm sections.
        Call New ExternalKframes().BuildSolverLists()
        Call New ExternalDiaphragms().BuildSolverLists()

    End Sub
End Module
End Namespace
