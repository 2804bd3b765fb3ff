' Turns one mode-shape result into a displaced, scaled geometry file for a single analysis step
' and mode. WriteScaledModeShape reads the step's geometry file twice: first to count vertex, line
' and beam rows, then to load vertex and line base coordinates. Only then does it open the mode
' file, whose rows it multiplies by scaleModeShape and adds to those coordinates in the same
' positional order. Along the way it stores the mode file's first value into Lambda and the
' largest displacement magnitude into Xmax, both indexed by analysis - 1. The write phase emits v
' and l rows carrying a magnitude normalized by that maximum, then builds faceted shapes around
' each beam from five extra rows the mode file gives per beam. The module values analysis, mode,
' Directory, scaleModeShape, hp and sp must be set before the call, and analysis and mode must be
' at least 1 because they index arrays after one is subtracted.
Namespace IO
Partial Module VB

    ''' <summary>
    ''' Takes no arguments and returns nothing: its inputs are module-level values and three text
    ''' files, and its results are one output file plus entries written into Xmax and Lambda. Any
    ''' exception ends the work at that point and is reported in a message box rather than passed
    ''' on, so a run that fails while reading the mode records can leave Lambda and Xmax already
    ''' updated for this step without a new output file.
    ''' </summary>
    Public Sub WriteScaledModeShape()
        ' The three readers are declared outside the Try and start as Nothing so the Finally block
        ' can tell which of them were opened before a failure.
        Dim reader1 As System.IO.StreamReader = Nothing
        Dim reader2 As System.IO.StreamReader = Nothing
        Dim reader3 As System.IO.StreamReader = Nothing
        Try
            'Animation ----------------------------------------------------------  
            Dim line As String
            ' Tokens of the current row; index 0 is the row tag and indices 1 to 3 are the three
            ' numbers that every handled row must carry.
            Dim lineVariables() As String
            ' One row per geometry entry with x, y, z in columns 0 to 2. Rows are laid out as all
            ' vertices, then all lines, then all beams, and the same row index is used for X and
            ' in the write loops, which label rows purely by these index ranges.
            Dim verticesValue As Single(,)
            '----------------------------------------------------------------------

            Dim numberOfVertives As Integer
            ' Count of l and lt rows; together with the vertex count it fixes where the beam slots
            ' begin, at index numberOfVertives + numberOfLines.
            Dim numberOfLines As Integer
            ' Counts sx rows; it sizes the beam slots at the end of verticesValue and X as well as
            ' the five per-beam arrays declared further down.
            Dim numberOfBeams As Integer
            ' Both are reused: i is the load index in the second geometry pass and later the beam
            ' index in the mode pass; k is the row index in the mode pass and then the loop
            ' variable of the write loops.
            Dim i, k As Integer
            ' Geometry file name for the current step; with analysis = 3 it is Directory followed
            ' by \GEOMETRY-STEP3.txt.
            Dim Fic As String = Directory & "\GEOMETRY-STEP" & Convert.ToString(analysis) & ".txt"
            ' Two readers on the same file give two passes from the start without rewinding:
            ' reader1 only counts, and reader2 loads coordinates once the array has been sized
            ' from those counts.
            reader1 = New System.IO.StreamReader(Fic)
            reader2 = New System.IO.StreamReader(Fic)
            'Modal------------------------------------------------------
            ' The mode file must describe the same analysis step as the geometry file, because its
            ' records are matched to geometry rows by position alone.
            Dim Fic2 As String = Directory & "\MODE" & Convert.ToString(mode) & "-STEP" & Convert.ToString(analysis) & ".txt"
            ' Opened right after the geometry readers, so a missing mode file fails before any
            ' parsing and before Xmax or Lambda is touched.
            reader3 = New System.IO.StreamReader(Fic2)
            '-----------------------------------------------------------
            Dim writer As System.IO.StreamWriter  'Writer

            ' Primes the counting loop; the loop reads its next row at the bottom, so the sentinel
            ' test at the top sees each row before it is split.
            line = reader1.ReadLine
            numberOfVertives = 0
            numberOfLines = 0
            numberOfBeams = 0
            ' Splitting on a single space with RemoveEmptyEntries collapses runs of spaces and
            ' drops leading ones, so ' v  1.5   2   0.25' yields v, 1.5, 2 and 0.25. Tabs are not
            ' separators, and a blank row yields an empty array, so reading lineVariables(0) on it
            ' throws.
            Dim separator() As String = {" "}
            ' The loop ends only on a row that is exactly ' END' with one leading space. If the
            ' file ends without it, ReadLine returns Nothing, which VB compares as an empty
            ' string, so the loop goes on and the Split on Nothing throws, ending in the Catch
            ' below.
            While line <> " END"
                lineVariables = line.Split(separator, StringSplitOptions.RemoveEmptyEntries)
                ' v and vst rows share the vertex count, and l and lt rows share the line count;
                ' under the default Option Compare Binary the tags are case-sensitive, and rows
                ' with any other tag are passed over without being counted.
                If lineVariables(0) = "v" Or lineVariables(0) = "vst" Then
                    numberOfVertives = numberOfVertives + 1
                ElseIf lineVariables(0) = "l" Or lineVariables(0) = "lt" Then
                    numberOfLines = numberOfLines + 1
                ElseIf lineVariables(0) = "sx" Then
                    ' sx rows are only counted here; their coordinates come from the mode file,
                    ' not from the geometry file.
                    numberOfBeams = numberOfBeams + 1
                End If
                line = reader1.ReadLine
            End While
            ' Sizing follows the counting: verticesValue gets numberOfVertives + numberOfLines +
            ' numberOfBeams rows, so 4 vertices, 3 lines and 2 beams give rows 0 to 8, and ReDim
            ' fills every cell with zero.
            reader1.Close()
            'Animation -----------------------------------------------------
            'Vertices coordinates
            ReDim verticesValue(numberOfVertives + numberOfLines + numberOfBeams - 1, 2)
            '--------------------------------------------------------------
            i = 0
            ' Second pass over the same rows fills rows from 0 upward in file order with v, vst, l
            ' and lt coordinates; sx rows are skipped here, so the beam rows keep the zeros from
            ' ReDim until the mode pass.
            line = reader2.ReadLine
            While line <> " END"
                lineVariables = line.Split(separator, StringSplitOptions.RemoveEmptyEntries)
                If lineVariables(0) = "v" Or lineVariables(0) = "vst" Then
                    ' Columns 1 to 3 become x, y and z. Convert.ToSingle parses with the current
                    ' culture, so the file's decimal separator has to match it, and a row with
                    ' fewer than four tokens throws an IndexOutOfRangeException.
                    verticesValue(i, 0) = Convert.ToSingle(lineVariables(1))
                    verticesValue(i, 1) = Convert.ToSingle(lineVariables(2))
                    verticesValue(i, 2) = Convert.ToSingle(lineVariables(3))
                    i = i + 1
                ElseIf lineVariables(0) = "l" Or lineVariables(0) = "lt" Then
                    ' Line rows use the same running index i as vertex rows, so rows are stored in
                    ' file order and are not regrouped; the write loops treat the first
                    ' numberOfVertives rows as vertices and the next numberOfLines rows as lines.
                    verticesValue(i, 0) = Convert.ToSingle(lineVariables(1))
                    verticesValue(i, 1) = Convert.ToSingle(lineVariables(2))
                    verticesValue(i, 2) = Convert.ToSingle(lineVariables(3))
                    i = i + 1
                End If
                line = reader2.ReadLine
            End While
            ' All base coordinates are in place before the first mode record is read.
            reader2.Close()
            ' Both indices restart at zero for the mode pass, where k indexes every record row and
            ' i only beam records.
            k = 0
            i = 0
            ' Xmax for this step is reset before the maximum search, so after the call it holds
            ' the largest raw displacement magnitude of this mode. It has one slot per step, not
            ' per mode, so a later call for another mode of the same step replaces it.
            Variables.Xmax(analysis - 1) = 0

            ' One magnitude per entry, vertices, lines and beams alike, indexed like
            ' verticesValue.
            Dim X(0 To numberOfVertives + numberOfLines + numberOfBeams - 1) As Single
            ' One row per beam holding x, y, z components, indexed by i in the order sx records
            ' appear in the mode file. With no beams the bounds are 0 To -1, giving arrays with no
            ' rows, and the beam write loop runs zero times.
            Dim axisValue(0 To numberOfBeams - 1, 2) As Single
            ' Three integer flags per beam, one per face; a face is written only when its flag is
            ' 0.
            Dim facesValueLoad(0 To numberOfBeams - 1, 2) As Integer
            Dim heightValue(0 To numberOfBeams - 1, 2) As Single
            Dim widthValue(0 To numberOfBeams - 1, 2) As Single
            Dim beamValue(0 To numberOfBeams - 1, 2) As Single


            'Natural angular frequency
            line = reader3.ReadLine
            ' The first row of the mode file must be a lone number; it goes into Lambda at row
            ' analysis - 1 and column mode - 1, and a non-numeric row throws before any record is
            ' read.
            Lambda(analysis - 1, mode - 1) = Convert.ToSingle(line)

            line = reader3.ReadLine  'Two lines to avoid inicial vertives displacements
            ' This read supplies the first record that the loop condition tests.
            line = reader3.ReadLine
            ' Records are matched to verticesValue rows by counting: k advances on each v, vst, l,
            ' lt and sx record, so the nth such record applies to row n - 1. A record with any
            ' other tag is skipped without moving k.
            While line <> " END"
                lineVariables = line.Split(separator, StringSplitOptions.RemoveEmptyEntries)
                If lineVariables(0) = "v" Or lineVariables(0) = "vst" Then
                    ' Vertex records add the scaled displacement to the base coordinate loaded
                    ' from the geometry file. With base (1, 2, 3), displacement (0.1, 0, -0.2) and
                    ' scaleModeShape = 10, the stored point becomes (2, 2, 1).
                    verticesValue(k, 0) = verticesValue(k, 0) + scaleModeShape * Convert.ToSingle(lineVariables(1))
                    verticesValue(k, 1) = verticesValue(k, 1) + scaleModeShape * Convert.ToSingle(lineVariables(2))
                    verticesValue(k, 2) = verticesValue(k, 2) + scaleModeShape * Convert.ToSingle(lineVariables(3))
                    ' X holds the length of the raw, unscaled displacement, so the normalized
                    ' values in the output do not depend on scaleModeShape; a displacement of (3,
                    ' 4, 0) gives X = 5. The ^ operator works in Double, and the result is
                    ' narrowed to Single on assignment.
                    X(k) = (Convert.ToSingle(lineVariables(1)) ^ 2 + Convert.ToSingle(lineVariables(2)) ^ 2 + Convert.ToSingle(lineVariables(3)) ^ 2) ^ 0.5
                    ' X is a square root and so is not negative, and Xmax starts at 0, so Xmax
                    ' ends at 0 only when every magnitude of the step is 0.
                    If X(k) > Xmax(analysis - 1) Then
                        Xmax(analysis - 1) = X(k)
                    End If
                    k = k + 1
                ElseIf lineVariables(0) = "l" Or lineVariables(0) = "lt" Then
                    ' Line records are handled exactly like vertex records, adding to the base
                    ' coordinates from the geometry file and feeding the same maximum.
                    verticesValue(k, 0) = verticesValue(k, 0) + scaleModeShape * Convert.ToSingle(lineVariables(1))
                    verticesValue(k, 1) = verticesValue(k, 1) + scaleModeShape * Convert.ToSingle(lineVariables(2))
                    verticesValue(k, 2) = verticesValue(k, 2) + scaleModeShape * Convert.ToSingle(lineVariables(3))
                    X(k) = (Convert.ToSingle(lineVariables(1)) ^ 2 + Convert.ToSingle(lineVariables(2)) ^ 2 + Convert.ToSingle(lineVariables(3)) ^ 2) ^ 0.5
                    If X(k) > Xmax(analysis - 1) Then
                        Xmax(analysis - 1) = X(k)
                    End If
                    k = k + 1
                ElseIf lineVariables(0) = "sx" Then
                    ' Beam records assign rather than add: the beam rows still hold zeros from
                    ' ReDim, and the stored value is only the scaled displacement, which the write
                    ' phase adds to the beam's axis point from the mode file.
                    verticesValue(k, 0) = scaleModeShape * Convert.ToSingle(lineVariables(1))
                    verticesValue(k, 1) = scaleModeShape * Convert.ToSingle(lineVariables(2))
                    verticesValue(k, 2) = scaleModeShape * Convert.ToSingle(lineVariables(3))
                    ' Beam magnitudes take part in the Xmax search too, even though beam rows
                    ' write no magnitude. A beam moving 20 while the largest vertex moves 10
                    ' therefore caps the vertex and line values in the output at 0.5.
                    X(k) = (Convert.ToSingle(lineVariables(1)) ^ 2 + Convert.ToSingle(lineVariables(2)) ^ 2 + Convert.ToSingle(lineVariables(3)) ^ 2) ^ 0.5
                    If X(k) > Xmax(analysis - 1) Then
                        Xmax(analysis - 1) = X(k)
                    End If
                    ' k moves on here, before the five extra rows below are read, so those rows
                    ' never advance k.
                    k = k + 1
                    'Studying of the start and end points and neighbours afeted by the beam
                    '---------------------
                    'Initial Beam axis +
                    'Beam Height +
                    'Beam Width +     
                    'Beam Faces +                    

                    'Beam geometry position

                    '----------------------
                    line = reader3.ReadLine
                    ' Five rows follow each sx record in fixed order: axis point, face flags, then
                    ' the height, width and beam vectors. Only tokens 1 to 3 are read, so the tags
                    ' of these rows are not checked, and a beam record missing one of them shifts
                    ' every later row by one.
                    lineVariables = line.Split(separator, StringSplitOptions.RemoveEmptyEntries)
                    ' The axis point is the undisplaced base of the beam; in the write phase every
                    ' point of the beam's shapes is built from it plus the beam's scaled
                    ' displacement.
                    axisValue(i, 0) = CSng(lineVariables(1))
                    axisValue(i, 1) = CSng(lineVariables(2))
                    axisValue(i, 2) = CSng(lineVariables(3))
                    '------------------------

                    line = reader3.ReadLine
                    lineVariables = line.Split(separator, StringSplitOptions.RemoveEmptyEntries)
                    ' CInt parses the flags with the current culture and rounds any fractional
                    ' value; a flag of 0 turns the matching face on in the write phase, and any
                    ' other value leaves that face out.
                    facesValueLoad(i, 0) = CInt(lineVariables(1))
                    facesValueLoad(i, 1) = CInt(lineVariables(2))
                    facesValueLoad(i, 2) = CInt(lineVariables(3))

                    line = reader3.ReadLine
                    lineVariables = line.Split(separator, StringSplitOptions.RemoveEmptyEntries)
                    ' Height vector; face 0 pushes its base along it by hp, and faces 1 and 2
                    ' spread their base corners along it by sp / 2.
                    heightValue(i, 0) = CSng(lineVariables(1))
                    heightValue(i, 1) = CSng(lineVariables(2))
                    heightValue(i, 2) = CSng(lineVariables(3))

                    line = reader3.ReadLine
                    lineVariables = line.Split(separator, StringSplitOptions.RemoveEmptyEntries)
                    ' Width vector; it is the push direction for face 1 and a spread direction for
                    ' faces 0 and 2.
                    widthValue(i, 0) = CSng(lineVariables(1))
                    widthValue(i, 1) = CSng(lineVariables(2))
                    widthValue(i, 2) = CSng(lineVariables(3))

                    line = reader3.ReadLine
                    lineVariables = line.Split(separator, StringSplitOptions.RemoveEmptyEntries)
                    ' Beam vector; it is the push direction for face 2 and a spread direction for
                    ' faces 0 and 1.
                    beamValue(i, 0) = CSng(lineVariables(1))
                    beamValue(i, 1) = CSng(lineVariables(2))
                    beamValue(i, 2) = CSng(lineVariables(3))
                    ' i moves to the next beam only after all five rows are read, keeping the
                    ' per-beam arrays in the order of the sx records.
                    i = i + 1
                End If
                ' Advances to the next record; after a beam block this is the row following the
                ' beam vector row.
                line = reader3.ReadLine
            End While
            reader3.Close()

            ' The output name inserts _scaled between the mode number and the step: mode 2 of step
            ' 3 goes to Directory followed by \MODE2_scaled-STEP3.txt. This StreamWriter
            ' constructor creates the file or overwrites an existing one.
            writer = New System.IO.StreamWriter(Directory & "\MODE" & Convert.ToString(mode) & "_scaled-STEP" & Convert.ToString(analysis) & ".txt")
            ' Rows 0 to numberOfVertives - 1 are written as v whatever their input tag, so vst
            ' comes out as v. The format ######0.### keeps at least one integer digit and at most
            ' three decimals, so 12.34567 prints as 12.346 and 0.5 as 0.5.
            For k = 0 To numberOfVertives - 1
                ' The fourth column is X / Xmax, a value from 0 to 1; with X = 5 and Xmax = 10 it
                ' is 0.5. Testing X > 0 first writes 0 for rows that do not move, and a positive X
                ' implies a positive Xmax, so the division never meets a zero divisor.
                If X(k) > 0 Then
                    ' CStr uses the current culture and no fixed number of decimals, unlike the
                    ' Format calls for the coordinates.
                    writer.WriteLine("v" & "    " & Format(verticesValue(k, 0), "######0.###") & "    " & Format(verticesValue(k, 1), "######0.###") & "    " & Format(verticesValue(k, 2), "######0.###") & "    " & CStr(X(k) / Xmax(analysis - 1)))
                Else
                    writer.WriteLine("v" & "    " & Format(verticesValue(k, 0), "######0.###") & "    " & Format(verticesValue(k, 1), "######0.###") & "    " & Format(verticesValue(k, 2), "######0.###") & "    " & CStr(0.0F))
                End If
            Next k
            ' Rows from numberOfVertives to numberOfVertives + numberOfLines - 1 are written as l,
            ' so lt comes out as l; with 4 vertices and 3 lines these are rows 4 to 6.
            For k = numberOfVertives To numberOfVertives + numberOfLines - 1
                If X(k) > 0 Then
                    writer.WriteLine("l" & "    " & Format(verticesValue(k, 0), "######0.###") & "    " & Format(verticesValue(k, 1), "######0.###") & "    " & Format(verticesValue(k, 2), "######0.###") & "    " & CStr(X(k) / Xmax(analysis - 1)))
                Else
                    writer.WriteLine("l" & "    " & Format(verticesValue(k, 0), "######0.###") & "    " & Format(verticesValue(k, 1), "######0.###") & "    " & Format(verticesValue(k, 2), "######0.###") & "    " & CStr(0.0F))
                End If
            Next k

            ' Beam rows follow the lines. k - numberOfVertives - numberOfLines turns the row index
            ' into the index of the per-beam arrays, so with 4 vertices, 3 lines and 2 beams, rows
            ' 7 and 8 map to beams 0 and 1. Beams write no v or l row and no magnitude, only the
            ' shapes built below.
            For k = numberOfVertives + numberOfLines To numberOfVertives + numberOfLines + numberOfBeams - 1
                'VVERTEXT1 VVERTEXT2 VVERTEXT3 VVERTEXT4
                '       1 C1        2 C2
                '       3 C3        4 C4
                ' Faces:
                '         Vertex 1 2 Face 1
                '         Vertex 1 3 Face 2
                '         Vertex 1 2 3 4 Face 3

                If facesValueLoad(k - numberOfVertives - numberOfLines, 0) = 0 Then
                    ' Face 0 is written when its flag is 0. Its first row is the apex: the axis
                    ' point plus the scaled beam displacement, with no hp or sp term. This apex
                    ' opens each three-row s3 group of the face.
                    writer.WriteLine("s3" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0), "######0.###") & "    " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1), "######0.###") & "    " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2), "######0.###"))
                    ' A base corner is apex - hp * push ± sp / 2 * spread1 ± sp / 2 * spread2, per
                    ' component; for face 0 the push vector is height and the spreads are width
                    ' and beam. With apex (0, 0, 0), height (0, 0, 1), width (1, 0, 0), beam (0,
                    ' 1, 0), hp = 2 and sp = 1, this corner, both signs minus, is (-0.5, -0.5,
                    ' -2). VB's / is floating-point division, so sp / 2 keeps its fraction.
                    writer.WriteLine("s3" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0) - hp * heightValue(k - numberOfVertives - numberOfLines, 0) _
                                                           - sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 0) - sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 0), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1) - hp * heightValue(k - numberOfVertives - numberOfLines, 1) _
                                                           - sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 1) - sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 1), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2) - hp * heightValue(k - numberOfVertives - numberOfLines, 2) _
                                                           - sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 2) - sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 2), "######0.###"))
                    ' Closes the first group with the width-minus, beam-plus corner, (-0.5, 0.5,
                    ' -2) in the example above.
                    writer.WriteLine("s3" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0) - hp * heightValue(k - numberOfVertives - numberOfLines, 0) _
                                                           - sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 0) + sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 0), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1) - hp * heightValue(k - numberOfVertives - numberOfLines, 1) _
                                                           - sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 1) + sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 1), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2) - hp * heightValue(k - numberOfVertives - numberOfLines, 2) _
                                                           - sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 2) + sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 2), "######0.###"))

                    ' The second group starts again from the apex and pairs the width-minus,
                    ' beam-plus corner with the width-plus, beam-plus corner, so consecutive
                    ' groups share one corner as they go around the base.
                    writer.WriteLine("s3" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0), "######0.###") & "    " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1), "######0.###") & "    " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2), "######0.###"))
                    writer.WriteLine("s3" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0) - hp * heightValue(k - numberOfVertives - numberOfLines, 0) _
                                                           - sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 0) + sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 0), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1) - hp * heightValue(k - numberOfVertives - numberOfLines, 1) _
                                                           - sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 1) + sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 1), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2) - hp * heightValue(k - numberOfVertives - numberOfLines, 2) _
                                                           - sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 2) + sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 2), "######0.###"))
                    ' Width-plus, beam-plus corner, (0.5, 0.5, -2) in the example.
                    writer.WriteLine("s3" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0) - hp * heightValue(k - numberOfVertives - numberOfLines, 0) _
                                                           + sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 0) + sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 0), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1) - hp * heightValue(k - numberOfVertives - numberOfLines, 1) _
                                                           + sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 1) + sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 1), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2) - hp * heightValue(k - numberOfVertives - numberOfLines, 2) _
                                                           + sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 2) + sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 2), "######0.###"))
                    ' Third group: apex, the width-plus beam-plus corner, then the width-plus
                    ' beam-minus corner.
                    writer.WriteLine("s3" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0), "######0.###") & "    " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1), "######0.###") & "    " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2), "######0.###"))
                    writer.WriteLine("s3" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0) - hp * heightValue(k - numberOfVertives - numberOfLines, 0) _
                                                           + sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 0) + sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 0), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1) - hp * heightValue(k - numberOfVertives - numberOfLines, 1) _
                                                           + sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 1) + sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 1), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2) - hp * heightValue(k - numberOfVertives - numberOfLines, 2) _
                                                           + sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 2) + sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 2), "######0.###"))
                    ' Width-plus, beam-minus corner, (0.5, -0.5, -2) in the example.
                    writer.WriteLine("s3" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0) - hp * heightValue(k - numberOfVertives - numberOfLines, 0) _
                                                           + sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 0) - sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 0), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1) - hp * heightValue(k - numberOfVertives - numberOfLines, 1) _
                                                           + sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 1) - sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 1), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2) - hp * heightValue(k - numberOfVertives - numberOfLines, 2) _
                                                           + sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 2) - sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 2), "######0.###"))
                    ' The fourth group closes the ring by pairing the width-plus, beam-minus
                    ' corner with the first corner again, so the four groups together use each
                    ' edge of the base once.
                    writer.WriteLine("s3" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0), "######0.###") & "    " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1), "######0.###") & "    " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2), "######0.###"))
                    writer.WriteLine("s3" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0) - hp * heightValue(k - numberOfVertives - numberOfLines, 0) _
                                                           + sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 0) - sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 0), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1) - hp * heightValue(k - numberOfVertives - numberOfLines, 1) _
                                                           + sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 1) - sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 1), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2) - hp * heightValue(k - numberOfVertives - numberOfLines, 2) _
                                                           + sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 2) - sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 2), "######0.###"))
                    writer.WriteLine("s3" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0) - hp * heightValue(k - numberOfVertives - numberOfLines, 0) _
                                                           - sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 0) - sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 0), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1) - hp * heightValue(k - numberOfVertives - numberOfLines, 1) _
                                                           - sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 1) - sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 1), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2) - hp * heightValue(k - numberOfVertives - numberOfLines, 2) _
                                                           - sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 2) - sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 2), "######0.###"))

                    ' After the four groups, one s4 row per base corner lists the base in the same
                    ' order around it: minus/minus, minus/plus, plus/plus, plus/minus.
                    writer.WriteLine("s4" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0) - hp * heightValue(k - numberOfVertives - numberOfLines, 0) _
                                                           - sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 0) - sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 0), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1) - hp * heightValue(k - numberOfVertives - numberOfLines, 1) _
                                                           - sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 1) - sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 1), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2) - hp * heightValue(k - numberOfVertives - numberOfLines, 2) _
                                                           - sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 2) - sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 2), "######0.###"))
                    writer.WriteLine("s4" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0) - hp * heightValue(k - numberOfVertives - numberOfLines, 0) _
                                                           - sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 0) + sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 0), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1) - hp * heightValue(k - numberOfVertives - numberOfLines, 1) _
                                                           - sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 1) + sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 1), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2) - hp * heightValue(k - numberOfVertives - numberOfLines, 2) _
                                                           - sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 2) + sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 2), "######0.###"))
                    writer.WriteLine("s4" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0) - hp * heightValue(k - numberOfVertives - numberOfLines, 0) _
                                                           + sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 0) + sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 0), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1) - hp * heightValue(k - numberOfVertives - numberOfLines, 1) _
                                                           + sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 1) + sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 1), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2) - hp * heightValue(k - numberOfVertives - numberOfLines, 2) _
                                                           + sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 2) + sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 2), "######0.###"))
                    ' Last s4 corner of face 0; the flag of face 1 for the same beam is tested
                    ' next.
                    writer.WriteLine("s4" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0) - hp * heightValue(k - numberOfVertives - numberOfLines, 0) _
                                                           + sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 0) - sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 0), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1) - hp * heightValue(k - numberOfVertives - numberOfLines, 1) _
                                                           + sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 1) - sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 1), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2) - hp * heightValue(k - numberOfVertives - numberOfLines, 2) _
                                                           + sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 2) - sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 2), "######0.###"))
                End If

                ' Face 1 uses the same layout with the vectors rotated: the base is pushed by hp
                ' along the width vector, and the corners spread by sp / 2 along the beam vector
                ' (first sign) and the height vector (second sign). With the example values, the
                ' base corners have x = -2 and y and z at ±0.5.
                If facesValueLoad(k - numberOfVertives - numberOfLines, 1) = 0 Then
                    ' Apex of the first group of face 1, the same point as the apex of face 0.
                    writer.WriteLine("s3" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0), "######0.###") & "    " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1), "######0.###") & "    " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2), "######0.###"))

                    ' Beam-minus, height-minus corner, (-2, -0.5, -0.5) in the example.
                    writer.WriteLine("s3" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0) - hp * widthValue(k - numberOfVertives - numberOfLines, 0) _
                                                           - sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 0) - sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 0), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1) - hp * widthValue(k - numberOfVertives - numberOfLines, 1) _
                                                           - sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 1) - sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 1), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2) - hp * widthValue(k - numberOfVertives - numberOfLines, 2) _
                                                           - sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 2) - sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 2), "######0.###"))

                    ' Beam-minus, height-plus corner, (-2, -0.5, 0.5) in the example; it ends the
                    ' first group and is repeated as the first corner of the second group.
                    writer.WriteLine("s3" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0) - hp * widthValue(k - numberOfVertives - numberOfLines, 0) _
                                                           - sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 0) + sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 0), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1) - hp * widthValue(k - numberOfVertives - numberOfLines, 1) _
                                                           - sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 1) + sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 1), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2) - hp * widthValue(k - numberOfVertives - numberOfLines, 2) _
                                                           - sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 2) + sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 2), "######0.###"))

                    writer.WriteLine("s3" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0), "######0.###") & "    " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1), "######0.###") & "    " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2), "######0.###"))
                    writer.WriteLine("s3" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0) - hp * widthValue(k - numberOfVertives - numberOfLines, 0) _
                                                           - sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 0) + sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 0), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1) - hp * widthValue(k - numberOfVertives - numberOfLines, 1) _
                                                           - sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 1) + sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 1), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2) - hp * widthValue(k - numberOfVertives - numberOfLines, 2) _
                                                           - sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 2) + sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 2), "######0.###"))

                    ' Beam-plus, height-plus corner, (-2, 0.5, 0.5) in the example.
                    writer.WriteLine("s3" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0) - hp * widthValue(k - numberOfVertives - numberOfLines, 0) _
                                                           + sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 0) + sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 0), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1) - hp * widthValue(k - numberOfVertives - numberOfLines, 1) _
                                                           + sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 1) + sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 1), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2) - hp * widthValue(k - numberOfVertives - numberOfLines, 2) _
                                                           + sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 2) + sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 2), "######0.###"))
                    writer.WriteLine("s3" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0), "######0.###") & "    " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1), "######0.###") & "    " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2), "######0.###"))

                    writer.WriteLine("s3" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0) - hp * widthValue(k - numberOfVertives - numberOfLines, 0) _
                                                           + sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 0) + sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 0), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1) - hp * widthValue(k - numberOfVertives - numberOfLines, 1) _
                                                           + sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 1) + sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 1), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2) - hp * widthValue(k - numberOfVertives - numberOfLines, 2) _
                                                           + sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 2) + sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 2), "######0.###"))
                    ' Beam-plus, height-minus corner, (-2, 0.5, -0.5) in the example.
                    writer.WriteLine("s3" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0) - hp * widthValue(k - numberOfVertives - numberOfLines, 0) _
                                                           + sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 0) - sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 0), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1) - hp * widthValue(k - numberOfVertives - numberOfLines, 1) _
                                                           + sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 1) - sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 1), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2) - hp * widthValue(k - numberOfVertives - numberOfLines, 2) _
                                                           + sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 2) - sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 2), "######0.###"))
                    writer.WriteLine("s3" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0), "######0.###") & "    " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1), "######0.###") & "    " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2), "######0.###"))
                    writer.WriteLine("s3" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0) - hp * widthValue(k - numberOfVertives - numberOfLines, 0) _
                                                           + sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 0) - sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 0), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1) - hp * widthValue(k - numberOfVertives - numberOfLines, 1) _
                                                           + sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 1) - sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 1), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2) - hp * widthValue(k - numberOfVertives - numberOfLines, 2) _
                                                           + sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 2) - sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 2), "######0.###"))
                    ' Back to the beam-minus, height-minus corner, closing the fourth group of
                    ' face 1.
                    writer.WriteLine("s3" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0) - hp * widthValue(k - numberOfVertives - numberOfLines, 0) _
                                                           - sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 0) - sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 0), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1) - hp * widthValue(k - numberOfVertives - numberOfLines, 1) _
                                                           - sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 1) - sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 1), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2) - hp * widthValue(k - numberOfVertives - numberOfLines, 2) _
                                                           - sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 2) - sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 2), "######0.###"))

                    ' The base of face 1 as one s4 row per corner, in the same order as its
                    ' groups.
                    writer.WriteLine("s4" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0) - hp * widthValue(k - numberOfVertives - numberOfLines, 0) _
                                                           - sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 0) - sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 0), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1) - hp * widthValue(k - numberOfVertives - numberOfLines, 1) _
                                                           - sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 1) - sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 1), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2) - hp * widthValue(k - numberOfVertives - numberOfLines, 2) _
                                                           - sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 2) - sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 2), "######0.###"))
                    writer.WriteLine("s4" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0) - hp * widthValue(k - numberOfVertives - numberOfLines, 0) _
                                                           - sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 0) + sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 0), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1) - hp * widthValue(k - numberOfVertives - numberOfLines, 1) _
                                                           - sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 1) + sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 1), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2) - hp * widthValue(k - numberOfVertives - numberOfLines, 2) _
                                                           - sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 2) + sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 2), "######0.###"))
                    writer.WriteLine("s4" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0) - hp * widthValue(k - numberOfVertives - numberOfLines, 0) _
                                                           + sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 0) + sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 0), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1) - hp * widthValue(k - numberOfVertives - numberOfLines, 1) _
                                                           + sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 1) + sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 1), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2) - hp * widthValue(k - numberOfVertives - numberOfLines, 2) _
                                                           + sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 2) + sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 2), "######0.###"))
                    writer.WriteLine("s4" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0) - hp * widthValue(k - numberOfVertives - numberOfLines, 0) _
                                                           + sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 0) - sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 0), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1) - hp * widthValue(k - numberOfVertives - numberOfLines, 1) _
                                                           + sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 1) - sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 1), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2) - hp * widthValue(k - numberOfVertives - numberOfLines, 2) _
                                                           + sp / 2 * beamValue(k - numberOfVertives - numberOfLines, 2) - sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 2), "######0.###"))

                End If

                ' Face 2 pushes the base by hp along the beam vector and spreads the corners by sp
                ' / 2 along height (first sign) and width (second sign). The flags are tested
                ' independently, so a beam can write none, some or all three faces, each adding
                ' twelve s3 rows and four s4 rows.
                If facesValueLoad(k - numberOfVertives - numberOfLines, 2) = 0 Then
                    writer.WriteLine("s3" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0), "######0.###") & "    " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1), "######0.###") & "    " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2), "######0.###"))

                    ' Height-minus, width-minus corner, (-0.5, -2, -0.5) in the example.
                    writer.WriteLine("s3" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0) - hp * beamValue(k - numberOfVertives - numberOfLines, 0) _
                                                           - sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 0) - sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 0), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1) - hp * beamValue(k - numberOfVertives - numberOfLines, 1) _
                                                           - sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 1) - sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 1), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2) - hp * beamValue(k - numberOfVertives - numberOfLines, 2) _
                                                           - sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 2) - sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 2), "######0.###"))

                    ' Height-minus, width-plus corner, (0.5, -2, -0.5) in the example.
                    writer.WriteLine("s3" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0) - hp * beamValue(k - numberOfVertives - numberOfLines, 0) _
                                                           - sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 0) + sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 0), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1) - hp * beamValue(k - numberOfVertives - numberOfLines, 1) _
                                                           - sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 1) + sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 1), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2) - hp * beamValue(k - numberOfVertives - numberOfLines, 2) _
                                                           - sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 2) + sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 2), "######0.###"))

                    writer.WriteLine("s3" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0), "######0.###") & "    " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1), "######0.###") & "    " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2), "######0.###"))
                    writer.WriteLine("s3" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0) - hp * beamValue(k - numberOfVertives - numberOfLines, 0) _
                                                           - sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 0) + sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 0), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1) - hp * beamValue(k - numberOfVertives - numberOfLines, 1) _
                                                           - sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 1) + sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 1), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2) - hp * beamValue(k - numberOfVertives - numberOfLines, 2) _
                                                           - sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 2) + sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 2), "######0.###"))

                    ' Height-plus, width-plus corner, (0.5, -2, 0.5) in the example.
                    writer.WriteLine("s3" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0) - hp * beamValue(k - numberOfVertives - numberOfLines, 0) _
                                                           + sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 0) + sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 0), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1) - hp * beamValue(k - numberOfVertives - numberOfLines, 1) _
                                                           + sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 1) + sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 1), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2) - hp * beamValue(k - numberOfVertives - numberOfLines, 2) _
                                                           + sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 2) + sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 2), "######0.###"))
                    writer.WriteLine("s3" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0), "######0.###") & "    " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1), "######0.###") & "    " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2), "######0.###"))

                    writer.WriteLine("s3" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0) - hp * beamValue(k - numberOfVertives - numberOfLines, 0) _
                                                           + sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 0) + sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 0), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1) - hp * beamValue(k - numberOfVertives - numberOfLines, 1) _
                                                           + sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 1) + sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 1), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2) - hp * beamValue(k - numberOfVertives - numberOfLines, 2) _
                                                           + sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 2) + sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 2), "######0.###"))
                    ' Height-plus, width-minus corner, (-0.5, -2, 0.5) in the example.
                    writer.WriteLine("s3" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0) - hp * beamValue(k - numberOfVertives - numberOfLines, 0) _
                                                           + sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 0) - sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 0), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1) - hp * beamValue(k - numberOfVertives - numberOfLines, 1) _
                                                           + sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 1) - sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 1), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2) - hp * beamValue(k - numberOfVertives - numberOfLines, 2) _
                                                           + sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 2) - sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 2), "######0.###"))
                    writer.WriteLine("s3" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0), "######0.###") & "    " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1), "######0.###") & "    " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2), "######0.###"))
                    writer.WriteLine("s3" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0) - hp * beamValue(k - numberOfVertives - numberOfLines, 0) _
                                                           + sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 0) - sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 0), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1) - hp * beamValue(k - numberOfVertives - numberOfLines, 1) _
                                                           + sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 1) - sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 1), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2) - hp * beamValue(k - numberOfVertives - numberOfLines, 2) _
                                                           + sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 2) - sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 2), "######0.###"))
                    writer.WriteLine("s3" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0) - hp * beamValue(k - numberOfVertives - numberOfLines, 0) _
                                                           - sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 0) - sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 0), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1) - hp * beamValue(k - numberOfVertives - numberOfLines, 1) _
                                                           - sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 1) - sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 1), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2) - hp * beamValue(k - numberOfVertives - numberOfLines, 2) _
                                                           - sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 2) - sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 2), "######0.###"))

                    ' The base of face 2 as four s4 rows, in the corner order of its groups.
                    writer.WriteLine("s4" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0) - hp * beamValue(k - numberOfVertives - numberOfLines, 0) _
                                                           - sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 0) - sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 0), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1) - hp * beamValue(k - numberOfVertives - numberOfLines, 1) _
                                                           - sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 1) - sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 1), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2) - hp * beamValue(k - numberOfVertives - numberOfLines, 2) _
                                                           - sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 2) - sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 2), "######0.###"))
                    writer.WriteLine("s4" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0) - hp * beamValue(k - numberOfVertives - numberOfLines, 0) _
                                                           - sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 0) + sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 0), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1) - hp * beamValue(k - numberOfVertives - numberOfLines, 1) _
                                                           - sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 1) + sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 1), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2) - hp * beamValue(k - numberOfVertives - numberOfLines, 2) _
                                                           - sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 2) + sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 2), "######0.###"))
                    writer.WriteLine("s4" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0) - hp * beamValue(k - numberOfVertives - numberOfLines, 0) _
                                                           + sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 0) + sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 0), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1) - hp * beamValue(k - numberOfVertives - numberOfLines, 1) _
                                                           + sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 1) + sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 1), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2) - hp * beamValue(k - numberOfVertives - numberOfLines, 2) _
                                                           + sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 2) + sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 2), "######0.###"))
                    writer.WriteLine("s4" & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 0) + verticesValue(k, 0) - hp * beamValue(k - numberOfVertives - numberOfLines, 0) _
                                                           + sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 0) - sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 0), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 1) + verticesValue(k, 1) - hp * beamValue(k - numberOfVertives - numberOfLines, 1) _
                                                           + sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 1) - sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 1), "######0.###") _
                                                 & "   " & Format(axisValue(k - numberOfVertives - numberOfLines, 2) + verticesValue(k, 2) - hp * beamValue(k - numberOfVertives - numberOfLines, 2) _
                                                           + sp / 2 * heightValue(k - numberOfVertives - numberOfLines, 2) - sp / 2 * widthValue(k - numberOfVertives - numberOfLines, 2), "######0.###"))
                End If
            Next k

            ' The output ends with the same ' END' sentinel, leading space included, that the
            ' reading loops here stop on.
            writer.WriteLine(" END")
            ' Closing the writer flushes its buffered rows to disk; the file is not complete until
            ' this runs.
            writer.Close()

        Catch ex As Exception
            ' Every exception lands here, from a missing file to a short row or a parse error;
            ' only its message is shown and nothing is rethrown, so the Sub returns normally to
            ' its caller.
            MessageBox.Show(ex.Message)
        Finally
            ' Close runs again on readers the Try body has already closed; a second Close on a
            ' StreamReader does nothing, and the Nothing test skips readers whose constructor
            ' never ran.
            If reader1 IsNot Nothing Then reader1.Close()
            If reader2 IsNot Nothing Then reader2.Close()
            If reader3 IsNot Nothing Then reader3.Close()
        End Try
    End Sub

End Module
End Namespace
