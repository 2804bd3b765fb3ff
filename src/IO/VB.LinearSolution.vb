Namespace IO
Partial Module VB
    ''' <summary>
    ''' Reads the geometry and linear elastic solution files for step `analysis` and writes four
    ''' display files for that step: x, y, z and total displacement. Positions are moved by
    ''' scaleDeflectedShape times the displacement. Colour values are normalised per step into the
    ''' module arrays at index analysis - 1, so analysis must be at least 1 and within their bounds.
    ''' Both input files must end with a line that is exactly " END". Their records must appear in
    ''' the same order, grouped as all v/vst/t records, then all l/lt records, then all sx records.
    ''' </summary>
    Sub WriteScaledLinearElasticSln()
        ' Everything below, the inner Try/Finally included, runs under this handler. An exception
        ' from opening a file, parsing a token or writing a line ends up in the Catch at the
        ' bottom. The Catch shows only the message, and the Sub then returns normally, so a caller
        ' gets no error back. Output files that were closed before the exception stay on disk as
        ' written. The step extreme arrays may hold values from a partly read solution file,
        ' because they are reset before the solution loop and updated record by record.
        Try

        ' Each of these holds the current text of one reader: line1 for the counting pass, line11
        ' for the storing pass and line2 for the solution pass. Each loop tests its own variable
        ' against the END sentinel, so the three walks never disturb one another.
        Dim line1, line11, line2 As String
        ' dum1, dum2 and dum3 become the counts of point records (v, vst, t), line records (l, lt)
        ' and sx records. Every array below is sized from them. i is the shared index of all the
        ' write loops. kk numbers sx records from 0 while the solution file is read and indexes
        ' every per-sx array.
        Dim dum1, dum2, dum3, i, kk As Integer
        ' This holds three integer flags per sx record, taken from the second line after each sx
        ' record. A 0 in column 0, 1 or 2 switches on the pyramid built on d2, d3 or vert for that
        ' record in all four output files. Any other value leaves that pyramid out.
        Dim nd(,) As Integer
        ' dum4 is the row cursor of the storing pass and dum5 the row cursor of the solution pass.
        ' Both start at 0. dum4 moves once per point or line record. dum5 moves for those and also
        ' once per sx record, so it can reach the full row count.
        Dim dum4, dum5 As Integer
        ' This reader only counts records. It is closed as soon as the counts are known, before
        ' any array is built.
        Dim file1 As System.IO.StreamReader
        ' The geometry is read in two passes because the arrays are sized from counts that are
        ' known only after a full read. Two readers are opened on the same file. StreamReader
        ' opens for reading with shared read access, so both may be open at once.
        file1 = New System.IO.StreamReader(Directory & "\GEOMETRY-STEP" & Convert.ToString(analysis) & ".txt")
        ' The second reader is not touched until the counts are final. It then supplies the
        ' undeformed coordinates that fill the point and line rows of verts1.
        Dim file11 As System.IO.StreamReader
        ' It opens the same path as file1, so both readers see the same bytes, provided the file
        ' is not replaced between the two reads.
        file11 = New System.IO.StreamReader(Directory & "\GEOMETRY-STEP" & Convert.ToString(analysis) & ".txt")
        ' It is declared outside the inner Try so that the Finally block can reach it. If the
        ' constructor below throws, the variable is still Nothing, and the Finally therefore tests
        ' it before calling Dispose.
        Dim file2 As System.IO.StreamReader
        ' This Try starts only after both geometry readers have been constructed, so its Finally
        ' can dispose them without a Nothing test. Calling Dispose on a reader that was already
        ' closed by the normal path does not throw. The explicit Close calls and the Dispose calls
        ' in the Finally therefore work together.
        Try
        ' The solution file is walked by the same running row index as the geometry, so it must
        ' hold the same v/vst/t, l/lt and sx records in the same order. Each of its sx lines must
        ' be followed by exactly five further lines. More matching records than the geometry
        ' counted would push the row index past the arrays sized from the geometry.
        file2 = New System.IO.StreamReader(Directory & "\LINEAR_ELASTIC_SLN-STEP" & Convert.ToString(analysis) & ".txt")
        ' The first line is read before the loop and each later line at the bottom of it. The END
        ' test therefore always sees the line that is about to be split, and the sentinel itself
        ' is never tokenised.
        line1 = file1.ReadLine()
        ' All three counters are set to zero here, so every call counts the geometry file from
        ' scratch.
        dum1 = 0
        dum2 = 0
        dum3 = 0

        ' The loop ends only on a line that is exactly " END", with one leading space and nothing
        ' after it. At end of file ReadLine returns Nothing, which VB compares as an empty string.
        ' The loop then continues, and the Split on Nothing throws.
        While line1 <> " END"
            ' The array is declared inside the loop, so each line gets a fresh token array, and no
            ' token from an earlier line can remain in aword.
            Dim aword() As String
            ' RemoveEmptyEntries treats runs of spaces as one separator, so column widths do not
            ' matter. A blank or all-space line gives an empty array, and aword(0) is then out of
            ' range. No blank lines may appear before " END".
            aword = line1.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)

            ' vst is counted with v, and both are written back as v. Records with any tag other
            ' than v, vst, t, l, lt or sx are neither counted nor stored. The solution loop skips
            ' them as well, so they do not shift the row index.
            If aword(0) = "v" Or aword(0) = "vst" Or aword(0) = "t" Then
                ' A point record advances only the point count. Provided the groups are in order,
                ' it will occupy one of rows 0 to dum1 - 1.
                dum1 = dum1 + 1

            ElseIf aword(0) = "l" Or aword(0) = "lt" Then
                ' Line records are counted apart from points because the writers place them in
                ' rows dum1 to dum1 + dum2 - 1 and tag them l whatever their input tag was.
                dum2 = dum2 + 1

            ElseIf aword(0) = "sx" Then
                ' Only the sx header line is counted here. The five lines that follow it in the
                ' geometry file go through the same tag tests as any other line, so they add to a
                ' count only if their own first token is one of the six tags.
                dum3 = dum3 + 1

            End If
            ' The read comes after the tag tests, so the END line is seen by the While condition
            ' and never reaches the Split.
            line1 = file1.ReadLine()

        End While

        ' The counts are final here. Every array below is sized from dum1, dum2 and dum3.
        file1.Close()

        ' Rows are filled in file order, but every writer below reads rows 0 to dum1 - 1 as
        ' v/vst/t, the next dum2 rows as l/lt and the last dum3 rows as sx. That mapping holds
        ' only when the files list the three groups in that order. For example, an l record placed
        ' before a v record would be written with a v/t tag test that matches neither flag, so it
        ' produces no line. When all counts are zero the upper bound is -1, which gives an empty
        ' array and no error.
        Dim verts1((dum1 + dum2 + dum3 - 1), 2) As Single
        ' This is the row cursor for storing geometry. It must walk the same sequence as the
        ' counting pass, and it does because the test below accepts exactly the five point and
        ' line tags that were counted into dum1 and dum2.
        dum4 = 0

        ' The second pass starts from the top of the file through the other reader. file1 is
        ' already closed, but file11 has not read anything yet.
        line11 = file11.ReadLine()

        ' Both geometry passes stop at the same sentinel line. As long as the file is unchanged
        ' between the two reads, the rows filled here therefore never exceed the counts.
        While line11 <> " END"

            Dim aword11() As String
            ' The split is the same as in the counting pass, so the token that decides the tag is
            ' identical in both passes. For example, "  v   1.5  2  0" gives the tokens v, 1.5, 2
            ' and 0 in both.
            aword11 = line11.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)

            ' This test must stay in step with the counting test above. A tag accepted by one pass
            ' and not by the other would put dum4 and the array sizes out of step, and the rows
            ' would no longer match their records.
            If aword11(0) = "v" Or aword11(0) = "vst" Or aword11(0) = "t" Then
                ' Convert.ToSingle parses with the current culture. A geometry file written under
                ' a different decimal separator parses to different numbers. Every v/vst/t and
                ' l/lt line needs at least four tokens.
                verts1(dum4, 0) = Convert.ToSingle(aword11(1))
                ' For a geometry line "v 1 2 3" this row becomes (1, 2, 3). The solution pass
                ' later adds the scaled displacement to exactly these values.
                verts1(dum4, 1) = Convert.ToSingle(aword11(2))
                verts1(dum4, 2) = Convert.ToSingle(aword11(3))
                ' After the loop dum4 equals dum1 + dum2 whatever the order of records, because sx
                ' records never advance it. Only the row each record lands on depends on the
                ' order.
                dum4 = dum4 + 1

            ElseIf aword11(0) = "l" Or aword11(0) = "lt" Then
                ' Line records store their coordinates exactly as points do. What tells them apart
                ' later is the row range they fall in and flag 0 from the solution pass.
                verts1(dum4, 0) = Convert.ToSingle(aword11(1))
                verts1(dum4, 1) = Convert.ToSingle(aword11(2))
                verts1(dum4, 2) = Convert.ToSingle(aword11(3))
                ' This uses the same shared cursor as points, so a line record placed between two
                ' point records would occupy a row inside the point range.
                dum4 = dum4 + 1

            End If

            ' The read is at the bottom of the loop for the same reason as in the counting pass:
            ' the sentinel is tested before it could be split.
            line11 = file11.ReadLine()

        End While

        ' After this Close only the solution reader remains open. From here on the geometry values
        ' live in verts1.
        file11.Close()

        ' dum5 runs through the same row sequence as dum4 did, so each solution record lands on
        ' the row of its geometry record.
        dum5 = 0

        ' kk counts sx records only, starting at 0, and indexes d1, d2, d3, vert and nd.
        kk = 0
        ' The extremes for this step are reset on every call, so values from an earlier run of the
        ' same step do not carry over. Starting at 0 means every min is at most 0 and every max is
        ' at least 0. A step whose x components are all positive, say 1 and 3, still gets min 0,
        ' and 1 then maps to 1 / 3, not 0.
        uvmax(analysis - 1) = 0.0F
        ' Each min and max pair holds the smallest and largest raw component along one axis for
        ' this step. The pair fixes the 0 to 1 scale of the matching component file. The arrays
        ' live at module level, so the values remain after this Sub returns.
        uv1max(analysis - 1) = 0.0F
        ' The minima start at 0 like the maxima. This is why only a negative component can ever
        ' lower a minimum.
        uv1min(analysis - 1) = 0.0F
        uv2max(analysis - 1) = 0.0F
        uv2min(analysis - 1) = 0.0F
        uv3max(analysis - 1) = 0.0F
        uv3min(analysis - 1) = 0.0F
        ' These are indexed like verts1. sx rows also receive values, but those values never enter
        ' the extremes or any written value column.
        Dim uv(dum1 + dum2 + dum3 - 1), uv1(dum1 + dum2 + dum3 - 1), uv2(dum1 + dum2 + dum3 - 1), uv3(dum1 + dum2 + dum3 - 1) As Single

        ' Flag per row: 1 for v/vst, 2 for t, 0 for l/lt and sx. The point writers emit a line
        ' only for flags 1 and 2.
        Dim dum(dum1 + dum2 + dum3 - 1) As Single

        ' The first solution line is read before the per-sx arrays are dimensioned. The order has
        ' no effect, because none of those arrays is used until the loop below.
        line2 = file2.ReadLine()
        ' These arrays are sized by the sx count and indexed by kk. With no sx records the upper
        ' bound is -1, which gives empty arrays, and the sx write loops do not run.
        Dim vert((dum3 - 1), 2) As Single

        ' nd was declared without bounds, so it gets its size only here.
        ReDim nd(dum3 - 1, 2)
        ' For each sx record d1 is the support point, and d2 and d3 are two direction vectors.
        ' Together with vert they give the apex position and the three axes that each pyramid is
        ' built on.
        Dim d1((dum3 - 1), 2), d2((dum3 - 1), 2), d3((dum3 - 1), 2) As Single

        ' The loop ends on the same " END" rule as the geometry reader. Every record before it
        ' must have a tag token.
        While line2 <> " END"

            Dim aword2() As String
            ' Tokens are split as in the geometry passes, so token 0 is the tag and tokens 1 to 3
            ' are the x, y and z displacement components. Convert.ToSingle throws a
            ' FormatException on a non-numeric token, and that ends the Sub through the outer
            ' Catch.
            aword2 = line2.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)

            ' v, vst and t are grouped because they share all the arithmetic below. The only
            ' difference between them is the flag chosen by the inner test.
            If aword2(0) = "v" Or aword2(0) = "vst" Or aword2(0) = "t" Then

                If aword2(0) = "v" Or aword2(0) = "vst" Then
                    ' v and vst share flag 1, so output cannot tell them apart.
                    dum(dum5) = 1

                ElseIf aword2(0) = "t" Then
                    ' t keeps its own flag so that its output line carries the t tag.
                    dum(dum5) = 2

                End If

                ' Worked example: x = 10, ux = 0.002 and scaleDeflectedShape = 500 give a written
                ' x of 11. Only positions are scaled; uv1 to uv3 below keep the raw components for
                ' colouring.
                verts1(dum5, 0) = verts1(dum5, 0) + scaleDeflectedShape * Convert.ToSingle(aword2(1))
                ' Each axis is shifted on its own. With scaleDeflectedShape = 0 the written
                ' positions equal the undeformed geometry, while the colour values are unchanged,
                ' because they come from the raw components stored next.
                verts1(dum5, 1) = verts1(dum5, 1) + scaleDeflectedShape * Convert.ToSingle(aword2(2))
                verts1(dum5, 2) = verts1(dum5, 2) + scaleDeflectedShape * Convert.ToSingle(aword2(3))

                ' Raw components are stored unscaled, so the colour values do not depend on
                ' scaleDeflectedShape.
                uv1(dum5) = Convert.ToSingle(aword2(1))
                ' For a line "v 0.002 -0.001 0" the three raw components are 0.002, -0.001 and 0.
                ' These exact values feed the y and z extremes and value columns.
                uv2(dum5) = Convert.ToSingle(aword2(2))
                uv3(dum5) = Convert.ToSingle(aword2(3))

                ' Total displacement magnitude. For example, (3, 4, 0) gives 5. The ^ operator
                ' yields a Double, which is narrowed to Single on assignment. Because it is a
                ' magnitude it is never negative, so the total file divides by uvmax alone with no
                ' min term.
                uv(dum5) = (Convert.ToSingle(aword2(1)) ^ 2 + Convert.ToSingle(aword2(2)) ^ 2 + Convert.ToSingle(aword2(3)) ^ 2) ^ 0.5

                ' Only v/vst/t and l/lt records update the step extremes. sx records never do, so
                ' shell displacements cannot widen the colour range.
                If uv(dum5) > uvmax(analysis - 1) Then

                    ' This is a running maximum of the magnitude. For magnitudes arriving as 2,
                    ' then 5, then 3, uvmax becomes 2, then 5, and stays 5. The total file later
                    ' divides every point and line magnitude by it.
                    uvmax(analysis - 1) = uv(dum5)
                End If

                ' The minimum tests use strict less-than, so a component equal to the current
                ' minimum leaves it as it is. Since every minimum starts at 0, only negative
                ' components ever lower it.
                If uv1(dum5) < uv1min(analysis - 1) Then
                    uv1min(analysis - 1) = uv1(dum5)

                End If

                ' In the same way, since every maximum starts at 0, only positive components ever
                ' raise it. For x components 0.5, -0.2 and 0.1 the x range ends as -0.2 to 0.5.
                If uv1(dum5) > uv1max(analysis - 1) Then
                    uv1max(analysis - 1) = uv1(dum5)
                End If

                ' This is the running y minimum, kept the same way as the x one.
                If uv2(dum5) < uv2min(analysis - 1) Then
                    uv2min(analysis - 1) = uv2(dum5)

                End If

                ' This is the running y maximum. Its pair with uv2min is what the y file divides
                ' by.
                If uv2(dum5) > uv2max(analysis - 1) Then
                    uv2max(analysis - 1) = uv2(dum5)

                End If

                ' This is the running z minimum.
                If uv3(dum5) < uv3min(analysis - 1) Then
                    uv3min(analysis - 1) = uv3(dum5)

                End If

                ' This is the running z maximum. The z file normalises against this pair.
                If uv3(dum5) > uv3max(analysis - 1) Then
                    uv3max(analysis - 1) = uv3(dum5)

                End If


                ' dum5 advances once per v/vst/t record, matching the geometry pass.
                dum5 = dum5 + 1

            ElseIf aword2(0) = "l" Or aword2(0) = "lt" Then

                ' Line records are handled like points except for flag 0. Their tag is chosen by
                ' row position when writing, not by this flag.
                dum(dum5) = 0

                ' Line rows are deformed the same way as points: the undeformed coordinate from
                ' the geometry pass plus scaleDeflectedShape times the displacement. For x = 2, ux
                ' = -0.01 and a scale of 100 the stored x is 1.
                verts1(dum5, 0) = verts1(dum5, 0) + scaleDeflectedShape * Convert.ToSingle(aword2(1))
                verts1(dum5, 1) = verts1(dum5, 1) + scaleDeflectedShape * Convert.ToSingle(aword2(2))
                verts1(dum5, 2) = verts1(dum5, 2) + scaleDeflectedShape * Convert.ToSingle(aword2(3))

                ' The raw components are stored here as for points and are used only for
                ' colouring.
                uv1(dum5) = Convert.ToSingle(aword2(1))
                uv2(dum5) = Convert.ToSingle(aword2(2))
                uv3(dum5) = Convert.ToSingle(aword2(3))

                ' This is the same magnitude formula as for points. Line and point magnitudes
                ' therefore share one uvmax, so the largest line displacement can set the scale
                ' that every point value is divided by.
                uv(dum5) = (Convert.ToSingle(aword2(1)) ^ 2 + Convert.ToSingle(aword2(2)) ^ 2 + Convert.ToSingle(aword2(3)) ^ 2) ^ 0.5

                ' A line magnitude larger than every point magnitude becomes the step maximum
                ' here.
                If uv(dum5) > uvmax(analysis - 1) Then

                    uvmax(analysis - 1) = uv(dum5)
                End If

                ' Line components widen the same x range that the points use, so a line can shift
                ' where every point value lands between 0 and 1.
                If uv1(dum5) < uv1min(analysis - 1) Then
                    uv1min(analysis - 1) = uv1(dum5)

                End If

                If uv1(dum5) > uv1max(analysis - 1) Then
                    uv1max(analysis - 1) = uv1(dum5)
                End If

                ' This is the y minimum, updated from line records.
                If uv2(dum5) < uv2min(analysis - 1) Then
                    uv2min(analysis - 1) = uv2(dum5)

                End If

                If uv2(dum5) > uv2max(analysis - 1) Then
                    uv2max(analysis - 1) = uv2(dum5)

                End If

                ' This is the z minimum, updated from line records.
                If uv3(dum5) < uv3min(analysis - 1) Then
                    uv3min(analysis - 1) = uv3(dum5)

                End If

                If uv3(dum5) > uv3max(analysis - 1) Then
                    uv3max(analysis - 1) = uv3(dum5)

                End If


                ' dum5 advances once per l/lt record, matching the geometry pass.
                dum5 = dum5 + 1

            ElseIf aword2(0) = "sx" Then

                ' Flag 0, and no extremes are updated for sx records.
                dum(dum5) = 0

                ' Assignment here, not addition. The second geometry pass never stored sx rows, so
                ' each of these rows is still zero and holds only the scaled displacement. The
                ' point itself comes from d1 and is added when the outline is written.
                verts1(dum5, 0) = scaleDeflectedShape * Convert.ToSingle(aword2(1))
                ' For a displacement of (0, 0.02, 0) and scaleDeflectedShape = 50 this row becomes
                ' (0, 1, 0). Every outline point of this record is then drawn 1 higher in y than
                ' its d1 support point.
                verts1(dum5, 1) = scaleDeflectedShape * Convert.ToSingle(aword2(2))
                verts1(dum5, 2) = scaleDeflectedShape * Convert.ToSingle(aword2(3))

                uv1(dum5) = Convert.ToSingle(aword2(1))
                uv2(dum5) = Convert.ToSingle(aword2(2))
                uv3(dum5) = Convert.ToSingle(aword2(3))

                ' The magnitude is computed as for the other records but is not compared with
                ' uvmax, in line with the rule that sx records leave the step range alone.
                uv(dum5) = (Convert.ToSingle(aword2(1)) ^ 2 + Convert.ToSingle(aword2(2)) ^ 2 + Convert.ToSingle(aword2(3)) ^ 2) ^ 0.5
                ' The row index advances before the five follow lines are read, so the next record
                ' lands on the next row.
                dum5 = dum5 + 1

                ' The five lines after an sx record are consumed here without checking their tag
                ' or testing for " END". Token 0 of each is skipped and tokens 1 to 3 are taken.
                ' If the file ends or reaches " END" inside this group, aword2(1) is out of range,
                ' because " END" splits to a single token.
                line2 = file2.ReadLine()

                ' This is the first follow line. Its tokens 1 to 3 become d1, the undeformed
                ' support point. The outline apex is d1 plus the scaled displacement stored in
                ' this record's row.
                aword2 = line2.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)
                ' Assigning a string to a Single uses VB's implicit conversion, which also follows
                ' the current culture.
                d1(kk, 0) = aword2(1)
                ' The string is converted to Single implicitly. A token that is not a number
                ' throws here, and the error reaches the outer Catch like any other parse failure.
                d1(kk, 1) = aword2(2)
                d1(kk, 2) = aword2(3)

                ' This is the second follow line, holding the three flags that decide which of the
                ' three pyramids are written.
                line2 = file2.ReadLine()
                aword2 = line2.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)
                ' The nd values are converted to Integer. Each is compared with 0 later to decide
                ' which pyramids are written.
                nd(kk, 0) = aword2(1)
                ' Each flag column is stored separately. For flags 0, 1 and 0 the pyramids built
                ' on d2 and on vert are written for this record, and the one built on d3 is not.
                nd(kk, 1) = aword2(2)
                nd(kk, 2) = aword2(3)

                ' This is the third follow line: d2, the direction of the first pyramid's axis,
                ' which also spans the bases of the other two.
                line2 = file2.ReadLine()
                aword2 = line2.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)
                d2(kk, 0) = aword2(1)
                d2(kk, 1) = aword2(2)
                d2(kk, 2) = aword2(3)

                ' This is the fourth follow line: d3, the axis of the second pyramid.
                line2 = file2.ReadLine()
                aword2 = line2.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)
                d3(kk, 0) = aword2(1)
                d3(kk, 1) = aword2(2)
                d3(kk, 2) = aword2(3)

                ' This is the fifth follow line: vert, the axis of the third pyramid. kk still
                ' refers to the current record here and moves only after all five rows are stored.
                line2 = file2.ReadLine()
                aword2 = line2.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)
                vert(kk, 0) = aword2(1)
                vert(kk, 1) = aword2(2)
                vert(kk, 2) = aword2(3)

                ' The write loops recover this ordinal as i - dum1 - dum2. That matches kk only
                ' when every sx row follows all point and line rows.
                kk = kk + 1

            End If

            ' After an sx record this read moves past the fifth follow line to the next record.
            line2 = file2.ReadLine()
        End While

        ' Every value needed for writing is now in memory. The input files are not reopened.
        file2.Close()

        ' This is the writer for the x-component file. The same point rows, line rows and outline
        ' are written three more times below, with only the value column changing.
        Dim line21 As System.IO.StreamWriter
        ' StreamWriter with only a path creates the file or overwrites it. The previous x file for
        ' this step is replaced.
        line21 = New System.IO.StreamWriter(Directory & "\LINEAR_ELASTIC_SLN_x_scaled-STEP" & Convert.ToString(analysis) & ".txt")

        ' Rows 0 to dum1 - 1 hold the v/vst/t records, and each line's tag comes from the flag.
        For i = 0 To dum1 - 1
            ' The guard keeps the divisor from being zero: the range always contains 0, so it is
            ' empty only when every x component is 0. Worked example: x components -2, 0, 1 and 3
            ' give min -2 and max 3, so 1 maps to (1 + 2) / 5 = 0.6, 0 maps to 0.4, -2 maps to 0
            ' and 3 maps to 1.
            If uv1max(analysis - 1) <> uv1min(analysis - 1) Then
                ' dum is a Single array, but it only ever holds the exact values 0, 1 and 2, so
                ' these equality tests are exact. A flag 1 row writes a v line and a flag 2 row a
                ' t line. The two branches differ only in that tag.
                If dum(i) = 1 Then
                    ' "######0.###" writes at most three decimals and at least one integer digit.
                    ' For example, 12.34567 becomes "12.346" and 3 becomes "3". The value column
                    ' is written with CStr at full Single precision, and both follow the current
                    ' culture.
                    line21.WriteLine("v" + "    " + Format(verts1(i, 0), "######0.###") + "    " + Format(verts1(i, 1), "######0.###") + "    " + Format(verts1(i, 2), "######0.###") + "    " + (CStr((uv1(i) - uv1min(analysis - 1)) / (uv1max(analysis - 1) - uv1min(analysis - 1)))))

                ElseIf dum(i) = 2 Then
                    ' The value column is the same normalised x component as in the v branch. For
                    ' example, with min -1 and max 1, an x component of 0 is written as 0.5.
                    line21.WriteLine("t" + "    " + Format(verts1(i, 0), "######0.###") + "    " + Format(verts1(i, 1), "######0.###") + "    " + Format(verts1(i, 2), "######0.###") + "    " + (CStr((uv1(i) - uv1min(analysis - 1)) / (uv1max(analysis - 1) - uv1min(analysis - 1)))))

                End If
            Else
                ' With every x component 0 there is no range, and each point is written as 0.
                ' CStr(0.0F) produces "0".
                If dum(i) = 1 Then
                    ' The coordinates are still formatted to three decimals here; only the value
                    ' column is forced to 0. A coordinate of 2.0004 is written as 2, because the
                    ' rounded 2.000 loses its trailing zeros under the # placeholders.
                    line21.WriteLine("v" + "    " + Format(verts1(i, 0), "######0.###") + "    " + Format(verts1(i, 1), "######0.###") + "    " + Format(verts1(i, 2), "######0.###") + "    " + (CStr(0.0F)))

                ElseIf dum(i) = 2 Then
                    line21.WriteLine("t" + "    " + Format(verts1(i, 0), "######0.###") + "    " + Format(verts1(i, 1), "######0.###") + "    " + Format(verts1(i, 2), "######0.###") + "    " + (CStr(0.0F)))

                End If
            End If


        Next

        ' These rows are always written with the l tag. The flag is not consulted.
        For i = dum1 To dum1 + dum2 - 1
            ' Line rows share the x extremes with the points, so a line and a point with the same
            ' x component get the same value.
            If uv1max(analysis - 1) <> uv1min(analysis - 1) Then
                line21.WriteLine("l" + "    " + Format(verts1(i, 0), "######0.###") + "    " + Format(verts1(i, 1), "######0.###") + "    " + Format(verts1(i, 2), "######0.###") + "    " + (CStr((uv1(i) - uv1min(analysis - 1)) / (uv1max(analysis - 1) - uv1min(analysis - 1)))))
            Else
                ' With no x range the line rows also get 0, matching the points.
                line21.WriteLine("l" + "    " + Format(verts1(i, 0), "######0.###") + "    " + Format(verts1(i, 1), "######0.###") + "    " + Format(verts1(i, 2), "######0.###") + "    " + (CStr(0.0F)))
            End If
        Next

        ' Each sx record writes only outline points: s3 triangle corners and s4 quad corners with
        ' no value column. These lines are identical in all four output files. The sx point itself
        ' is never written. Each of the three nd values that equals 0 adds one four-sided pyramid,
        ' so an sx record writes between 0 and 48 lines.
        For i = dum1 + dum2 To dum1 + dum2 + dum3 - 1

            ' With P = d1 + verts1 and h = sp / 2, this block builds a pyramid with apex P. Its
            ' square base is centred at P - hp * d2, with corners at centre ± h * d3 ± h * vert.
            ' Worked example: P = (0, 0, 0), d2 = (1, 0, 0), d3 = (0, 1, 0), vert = (0, 0, 1), hp
            ' = 2, sp = 1. The centre is (-2, 0, 0) and the corners are (-2, ±0.5, ±0.5). The four
            ' triangles each pair P with one base edge.
            If nd(i - dum1 - dum2, 0) = 0 Then
                ' Apex line. Its coordinates are separated by four spaces and the corner lines by
                ' three. A reader that splits on runs of spaces, as this method does, sees the
                ' same tokens.
                line21.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))
                ' Base corner with both offsets negative. The same corner appears again as the
                ' third line of the fourth triangle and as the first s4 corner.
                line21.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))
                ' This is the corner with d3 negative and vert positive, (-,+). With the example
                ' vectors it is (-2, -0.5, 0.5). This line and the two before it form the first
                ' triangle: P, (-,-), (-,+).
                line21.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                ' The apex is written again to start the second triangle, P, (-,+), (+,+). Each
                ' triangle repeats the apex line, so every three consecutive s3 lines of this
                ' block form one complete triangle.
                line21.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                ' This repeats (-,+), the edge the second triangle shares with the first.
                line21.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                ' This is the (+,+) corner, with both offsets added. With the example vectors it
                ' is (-2, 0.5, 0.5).
                line21.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                ' The apex starts the third triangle: P, (+,+), (+,-).
                line21.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                line21.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                ' This is the (+,-) corner, with d3 positive and vert negative. In the example it
                ' is (-2, 0.5, -0.5).
                line21.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                ' The apex starts the fourth triangle, P, (+,-), (-,-). Its last corner goes back
                ' to the first one, closing the fan around the base.
                line21.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                line21.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                line21.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                ' The base quad lists its corners in the order (-,-), (-,+), (+,+), (+,-) for the
                ' d3 and vert signs. This walks round the square rather than across it, so
                ' consecutive corners share an edge.
                line21.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                line21.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                line21.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                ' This is the last base corner, (+,-), which completes the 16 lines of one
                ' pyramid: twelve s3 and four s4.
                line21.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

            End If

            ' Same pyramid as the nd(., 0) block with the roles rotated. The base centre is P - hp
            ' * d3, and the base is spanned by ± h * vert and ± h * d2. Each triangle again pairs
            ' P with one base edge, visiting the corners in the order (-,-), (-,+), (+,+), (+,-).
            If nd(i - dum1 - dum2, 1) = 0 Then

                ' This is the apex of the d3 pyramid. It uses the same expression d1 + verts1 as
                ' the first block, so all three pyramids of one record meet at one point.
                line21.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                ' In this block the first sign applies to vert and the second to d2. With the
                ' example vectors, hp = 2 and sp = 1, the centre is (0, -2, 0) and this (-,-)
                ' corner is (-0.5, -2, -0.5).
                line21.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                ' This is (-,+): vert negative and d2 positive, giving (0.5, -2, -0.5) in the
                ' example.
                line21.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                line21.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                line21.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                ' This is (+,+), giving (0.5, -2, 0.5) in the example.
                line21.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                line21.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                line21.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                ' This is (+,-), giving (-0.5, -2, 0.5) in the example.
                line21.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                line21.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                line21.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                ' The fan returns to (-,-), closing the fourth triangle of the d3 pyramid.
                line21.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                ' This is the base quad of the d3 pyramid, in the same walking order as its
                ' triangles.
                line21.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                line21.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                line21.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                ' This is the last corner of the d3 base.
                line21.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))


            End If


            ' Third rotation. The base centre is P - hp * vert, and the base is spanned by ± h *
            ' d2 and ± h * d3. With the example vectors from the x file, hp = 2 and sp = 1, the
            ' centre is (0, 0, -2) and the corners are (±0.5, ±0.5, -2).
            If nd(i - dum1 - dum2, 2) = 0 Then

                ' This is the apex of the vert pyramid, which begins its four triangles.
                line21.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                ' Here the first sign applies to d2 and the second to d3. In the example this
                ' (-,-) corner is (-0.5, -0.5, -2).
                line21.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                ' This is (-,+), giving (-0.5, 0.5, -2) in the example.
                line21.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                line21.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                line21.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                ' This is (+,+), giving (0.5, 0.5, -2) in the example.
                line21.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                line21.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                line21.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                ' This is (+,-), giving (0.5, -0.5, -2) in the example.
                line21.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                line21.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                line21.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                line21.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                ' This is the base quad of the vert pyramid, in the same order as its triangles.
                line21.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                line21.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                line21.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                line21.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

            End If

        Next

        ' The closing line uses the same " END" sentinel, including the leading space, that this
        ' method requires of its inputs.
        line21.WriteLine(" END")

        ' Close flushes the buffered lines. The file is complete only after this call.
        line21.Close()

        ' This is the writer for the y-component file. Its row ranges, flags and outline follow
        ' the x writer line for line, and only the divisor pair changes.
        Dim line22 As System.IO.StreamWriter
        ' Same layout as the x file. Only the value column changes, using uv2 and the y extremes.
        line22 = New System.IO.StreamWriter(Directory & "\LINEAR_ELASTIC_SLN_y_scaled-STEP" + Convert.ToString(analysis) + ".txt")

        For i = 0 To dum1 - 1
            ' The guard works as in the x file: uv2max - uv2min is zero only when every y
            ' component is 0.
            If uv2max(analysis - 1) <> uv2min(analysis - 1) Then
                If dum(i) = 1 Then
                    ' An example for y: components -4 and 4 give min -4 and max 4, so a y
                    ' component of 2 is written as (2 + 4) / 8 = 0.75.
                    line22.WriteLine("v" + "    " + Format(verts1(i, 0), "######0.###") + "    " + Format(verts1(i, 1), "######0.###") + "    " + Format(verts1(i, 2), "######0.###") + "    " + CStr((uv2(i) - uv2min(analysis - 1)) / (uv2max(analysis - 1) - uv2min(analysis - 1))))

                ElseIf dum(i) = 2 Then
                    line22.WriteLine("t" + "    " + Format(verts1(i, 0), "######0.###") + "    " + Format(verts1(i, 1), "######0.###") + "    " + Format(verts1(i, 2), "######0.###") + "    " + CStr((uv2(i) - uv2min(analysis - 1)) / (uv2max(analysis - 1) - uv2min(analysis - 1))))

                End If
            Else
                If dum(i) = 1 Then
                    ' With no y range each point is written as 0, as in the x file.
                    line22.WriteLine("v" + "    " + Format(verts1(i, 0), "######0.###") + "    " + Format(verts1(i, 1), "######0.###") + "    " + Format(verts1(i, 2), "######0.###") + "    " + CStr(0.0F))

                ElseIf dum(i) = 2 Then
                    ' A t point with no y range also gets 0, matching the v branch.
                    line22.WriteLine("t" + "    " + Format(verts1(i, 0), "######0.###") + "    " + Format(verts1(i, 1), "######0.###") + "    " + Format(verts1(i, 2), "######0.###") + "    " + CStr(0.0F))

                End If
            End If

        Next

        ' Line rows are again tagged by position, not by flag.
        For i = dum1 To dum1 + dum2 - 1
            ' The line rows use the y extremes, which they share with the points.
            If uv2max(analysis - 1) <> uv2min(analysis - 1) Then
                line22.WriteLine("l" + "    " + Format(verts1(i, 0), "######0.###") + "    " + Format(verts1(i, 1), "######0.###") + "    " + Format(verts1(i, 2), "######0.###") + "    " + (CStr((uv2(i) - uv2min(analysis - 1)) / (uv2max(analysis - 1) - uv2min(analysis - 1)))))
            Else
                line22.WriteLine("l" + "    " + Format(verts1(i, 0), "######0.###") + "    " + Format(verts1(i, 1), "######0.###") + "    " + Format(verts1(i, 2), "######0.###") + "    " + (CStr(0.0F)))
            End If
        Next

        ' The shell outline lines are the same as in the x file; shell points carry no value
        ' column.
        For i = dum1 + dum2 To dum1 + dum2 + dum3 - 1

            ' Pyramid based on d2, as in the x file.
            If nd(i - dum1 - dum2, 0) = 0 Then
                ' This is the apex line as in the x file. It is the same displaced point d1 +
                ' verts1, so the outline coincides in all four files.
                line22.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))
                line22.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))
                line22.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                line22.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                line22.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                line22.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                line22.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                line22.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                line22.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                line22.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                line22.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                ' This is the (-,-) corner that closes the fourth triangle of the d2 pyramid in
                ' the y file.
                line22.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                ' This is the base quad. All four output files carry these identical lines, so a
                ' change to the outline here must be repeated in the other three writers to keep
                ' the files alike.
                line22.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                line22.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                line22.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                line22.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

            End If

            ' Pyramid based on d3, as in the x file.
            If nd(i - dum1 - dum2, 1) = 0 Then

                ' This is the d3 pyramid of the y file, with the same corners and order as in the
                ' x file.
                line22.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                line22.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                line22.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                line22.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                line22.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                line22.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                line22.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                line22.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                line22.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                line22.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                line22.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                line22.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                ' This is the d3 base quad in the y file.
                line22.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                line22.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                line22.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                line22.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))


            End If


            ' Pyramid based on vert, as in the x file.
            If nd(i - dum1 - dum2, 2) = 0 Then

                ' This is the vert pyramid of the y file, with the same corners as in the x file.
                line22.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                line22.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                line22.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                line22.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                line22.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                line22.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                line22.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                line22.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                line22.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                line22.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                line22.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                line22.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                ' This is the vert base quad in the y file.
                line22.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                line22.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                line22.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                line22.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))


            End If

        Next

        ' The same sentinel as the x file.
        line22.WriteLine(" END")

        ' Close flushes the y file before the z writer opens, so a failure in the z file leaves
        ' the y file complete.
        line22.Close()

        ' This is the writer for the z-component file. Its structure is unchanged, and it uses the
        ' uv3 pair.
        Dim line23 As System.IO.StreamWriter

        ' Same layout again, with uv3 and the z extremes in the value column.
        line23 = New System.IO.StreamWriter(Directory & "\LINEAR_ELASTIC_SLN_z_scaled-STEP" + Convert.ToString(analysis) + ".txt")

        For i = 0 To dum1 - 1
            ' The guard keeps uv3max - uv3min above zero, as in the x file.
            If uv3max(analysis - 1) <> uv3min(analysis - 1) Then
                If dum(i) = 1 Then
                    ' An example for z: components 0 and -6 give min -6 and max 0, so 0 is written
                    ' as 1 and -6 as 0.
                    line23.WriteLine("v" + "    " + Format(verts1(i, 0), "######0.###") + "    " + Format(verts1(i, 1), "######0.###") + "    " + Format(verts1(i, 2), "######0.###") + "    " + CStr((uv3(i) - uv3min(analysis - 1)) / (uv3max(analysis - 1) - uv3min(analysis - 1))))

                ElseIf dum(i) = 2 Then
                    ' A t point uses the same normalisation as a v point.
                    line23.WriteLine("t" + "    " + Format(verts1(i, 0), "######0.###") + "    " + Format(verts1(i, 1), "######0.###") + "    " + Format(verts1(i, 2), "######0.###") + "    " + CStr((uv3(i) - uv3min(analysis - 1)) / (uv3max(analysis - 1) - uv3min(analysis - 1))))

                End If

            Else

                If dum(i) = 1 Then
                    ' With no z range each point is written as 0.
                    line23.WriteLine("v" + "    " + Format(verts1(i, 0), "######0.###") + "    " + Format(verts1(i, 1), "######0.###") + "    " + Format(verts1(i, 2), "######0.###") + "    " + (CStr(0.0F)))

                ElseIf dum(i) = 2 Then
                    line23.WriteLine("t" + "    " + Format(verts1(i, 0), "######0.###") + "    " + Format(verts1(i, 1), "######0.###") + "    " + Format(verts1(i, 2), "######0.###") + "    " + (CStr(0.0F)))

                End If

            End If

        Next

        ' These are the line rows of the z file, written with the l tag whatever the input tag
        ' was.
        For i = dum1 To dum1 + dum2 - 1
            If uv3max(analysis - 1) <> uv3min(analysis - 1) Then
                ' The z range is shared with the points, as in the other component files.
                line23.WriteLine("l" + "    " + Format(verts1(i, 0), "######0.###") + "    " + Format(verts1(i, 1), "######0.###") + "    " + Format(verts1(i, 2), "######0.###") + "    " + (CStr((uv3(i) - uv3min(analysis - 1)) / (uv3max(analysis - 1) - uv3min(analysis - 1)))))
            Else
                line23.WriteLine("l" + "    " + Format(verts1(i, 0), "######0.###") + "    " + Format(verts1(i, 1), "######0.###") + "    " + Format(verts1(i, 2), "######0.###") + "    " + (CStr(0.0F)))
            End If
        Next

        ' The outline points are the same as in the other files.
        For i = dum1 + dum2 To dum1 + dum2 + dum3 - 1

            ' The z file repeats the d2 pyramid when flag column 0 is 0.
            If nd(i - dum1 - dum2, 0) = 0 Then

                line23.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))
                line23.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                line23.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                line23.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                line23.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                line23.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                line23.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                line23.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                line23.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                line23.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                line23.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                line23.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                line23.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                line23.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                line23.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                line23.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

            End If

            ' The z file repeats the d3 pyramid when flag column 1 is 0.
            If nd(i - dum1 - dum2, 1) = 0 Then

                line23.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                line23.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                line23.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                line23.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                line23.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                line23.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                line23.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                line23.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                line23.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                line23.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                line23.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                line23.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                line23.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                line23.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                line23.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                line23.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))


            End If


            ' The z file repeats the vert pyramid when flag column 2 is 0.
            If nd(i - dum1 - dum2, 2) = 0 Then

                line23.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                line23.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                line23.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                line23.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                line23.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                line23.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                line23.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                line23.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                line23.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                line23.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                line23.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                line23.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                line23.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                line23.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                line23.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                line23.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))


            End If

        Next

        ' The same sentinel as the other files.
        line23.WriteLine(" END")

        ' Closing here completes the z file before the total file is created.
        line23.Close()

        ' This is the writer for the total displacement file, the last of the four.
        Dim file3 As System.IO.StreamWriter
        ' The total file needs no min, because magnitudes start at 0. Values run from 0 at rest to
        ' 1 at the largest point or line displacement of the step.
        file3 = New System.IO.StreamWriter(Directory & "\LINEAR_ELASTIC_SLN_scaled-STEP" + Convert.ToString(analysis) + ".txt")

        For i = 0 To dum1 - 1
            ' A nonzero magnitude implies uvmax is at least that magnitude and so above zero,
            ' which keeps the division defined. The result lies between 0 and 1. For example, 5
            ' against a step maximum of 10 gives 0.5.
            If uv(i) <> 0.0F Then
                If dum(i) = 1 Then
                    ' Only uvmax divides here. A magnitude equal to the step maximum gives exactly
                    ' 1. For (3, 4, 0) against a maximum of 8 the value is 0.625.
                    file3.WriteLine("v" + "    " + Format(verts1(i, 0), "######0.###") + "    " + Format(verts1(i, 1), "######0.###") + "    " + Format(verts1(i, 2), "######0.###") + "    " + CStr(uv(i) / uvmax(analysis - 1)))

                ElseIf dum(i) = 2 Then
                    file3.WriteLine("t" + "    " + Format(verts1(i, 0), "######0.###") + "    " + Format(verts1(i, 1), "######0.###") + "    " + Format(verts1(i, 2), "######0.###") + "    " + CStr(uv(i) / uvmax(analysis - 1)))

                End If
            Else

                If dum(i) = 1 Then
                    ' A point with zero magnitude gets 0 directly, so no division takes place when
                    ' uvmax could still be 0.
                    file3.WriteLine("v" + "    " + Format(verts1(i, 0), "######0.###") + "    " + Format(verts1(i, 1), "######0.###") + "    " + Format(verts1(i, 2), "######0.###") + "    " + CStr(0.0F))

                ElseIf dum(i) = 2 Then
                    file3.WriteLine("t" + "    " + Format(verts1(i, 0), "######0.###") + "    " + Format(verts1(i, 1), "######0.###") + "    " + Format(verts1(i, 2), "######0.###") + "    " + CStr(0.0F))

                End If

            End If

        Next

        ' These are the line rows of the total file. They use the same uvmax as the points.
        For i = dum1 To dum1 + dum2 - 1

            ' The line records test > 0 where the point records test <> 0. uv is a square root and
            ' never negative, so both tests select the same rows.
            If uv(i) > 0.0F Then
                ' For a line magnitude of 2 against a step maximum of 8 the value column is 0.25.
                file3.WriteLine("l" + "    " + Format(verts1(i, 0), "######0.###") + "    " + Format(verts1(i, 1), "######0.###") + "    " + Format(verts1(i, 2), "######0.###") + "    " + CStr(uv(i) / uvmax(analysis - 1)))
            Else
                file3.WriteLine("l" + "    " + Format(verts1(i, 0), "######0.###") + "    " + Format(verts1(i, 1), "######0.###") + "    " + Format(verts1(i, 2), "######0.###") + "    " + CStr(0.0F))
            End If
        Next

        ' The outline points are the same as in the component files.
        For i = dum1 + dum2 To dum1 + dum2 + dum3 - 1

            ' The total file ends with the same outline blocks as the component files.
            If nd(i - dum1 - dum2, 0) = 0 Then

                file3.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))
                file3.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))
                file3.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                file3.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                file3.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                file3.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                file3.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                file3.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                file3.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                file3.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                file3.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                file3.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                file3.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                file3.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                file3.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

                file3.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2), "######0.###"))

            End If

            ' This is the d3 pyramid in the total file.
            If nd(i - dum1 - dum2, 1) = 0 Then

                file3.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                file3.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))
                file3.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                file3.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                file3.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                file3.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                file3.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                file3.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                file3.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                file3.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                file3.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                file3.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                file3.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                file3.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) - (sp / 2) * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) - (sp / 2) * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) - (sp / 2) * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                file3.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

                file3.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * d3(i - dum1 - dum2, 0) + (sp / 2) * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * d3(i - dum1 - dum2, 1) + (sp / 2) * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * d3(i - dum1 - dum2, 2) + (sp / 2) * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2), "######0.###"))

            End If


            ' This is the vert pyramid in the total file.
            If nd(i - dum1 - dum2, 2) = 0 Then

                file3.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                file3.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                file3.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                file3.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                file3.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                file3.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                file3.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                file3.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                file3.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                file3.WriteLine("s3   " + Format(d1(i - dum1 - dum2, 0) + verts1(i, 0), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 1) + verts1(i, 1), "######0.###") + "    " + Format(d1(i - dum1 - dum2, 2) + verts1(i, 2), "######0.###"))

                file3.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                file3.WriteLine("s3   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                file3.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                file3.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) - (sp / 2) * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) - (sp / 2) * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) - (sp / 2) * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                file3.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0) + (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1) + (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2) + (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

                ' This is the last base corner. The END line follows once every sx row is done.
                file3.WriteLine("s4   " + Format((d1(i - dum1 - dum2, 0) + verts1(i, 0)) - hp * vert(i - dum1 - dum2, 0) + (sp / 2) * d2(i - dum1 - dum2, 0) - (sp / 2) * d3(i - dum1 - dum2, 0), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 1) + verts1(i, 1)) - hp * vert(i - dum1 - dum2, 1) + (sp / 2) * d2(i - dum1 - dum2, 1) - (sp / 2) * d3(i - dum1 - dum2, 1), "######0.###") + "   " + Format((d1(i - dum1 - dum2, 2) + verts1(i, 2)) - hp * vert(i - dum1 - dum2, 2) + (sp / 2) * d2(i - dum1 - dum2, 2) - (sp / 2) * d3(i - dum1 - dum2, 2), "######0.###"))

            End If

        Next

        ' The same sentinel as the other files.
        file3.WriteLine(" END")

        ' The last of the four files is complete once this flush runs.
        file3.Close()
        Finally
            ' In the normal path this reader is already closed, and this call has no further
            ' effect. After an exception it releases the file before control reaches the outer
            ' Catch.
            file1.Dispose()
            ' The second geometry reader is handled in the same way.
            file11.Dispose()
            ' The solution reader may never have been opened, which is why only this one is tested
            ' for Nothing.
            If file2 IsNot Nothing Then file2.Dispose()
        End Try
        Catch ex As Exception
            ' Only the message text is shown. The exception type and stack trace are not.
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the geometry file for step `analysis` and writes GEOMETRY_scaled-STEP&lt;analysis&gt;.txt,
    ''' the file ReadGEOMFile draws: every v/vst/t/l/lt record at its undeformed position, tag kept,
    ''' then the support pyramids (s3 triangles and s4 bases, sized by hp and sp) of each sx record,
    ''' then " END". As in the solution files, each sx record is followed by five lines: the support
    ''' point, the three flags (0 draws the pyramid for that direction), and the vectors d2, d3 and
    ''' vert; token 0 of these lines is skipped.
    ''' </summary>
    Sub WriteScaledGeometry()
        ' As in the solution writer, any exception ends in a message box, and the Sub then returns
        ' normally.
        Try

        ' This holds the current line of the single geometry pass.
        Dim line1 As String
        Dim aword1() As String
        ' i indexes base corners, j axes and k the three directions, each of which is also one
        ' pyramid.
        Dim i, j, k As Integer
        ' Rows 0, 1 and 2 hold d2, d3 and vert. The pyramid for flag k has its base at P - hp * row
        ' k, spanned by rows k + 1 and k + 2 (wrapping), as in the solution writers.
        Dim dirs(2, 2), p(2) As Single
        ' These are the flags of the current sx record. They are overwritten for each record, so
        ' nothing carries over between records.
        Dim nd(2) As Integer
        ' Base corners in the order (-,-), (-,+), (+,+), (+,-): each triangle pairs P with one base
        ' edge and the s4 quad walks round the base.
        Dim sgn1() As Integer = {-1, -1, 1, 1}
        ' This is paired with sgn1 by index: corner 0 is (-1, -1), 1 is (-1, +1), 2 is (+1, +1)
        ' and 3 is (+1, -1). Neighbouring indices differ in one sign only, which is why corners i
        ' and i + 1 share a base edge.
        Dim sgn2() As Integer = {-1, 1, 1, -1}
        ' These are the four base corners of the pyramid being built. They are recomputed for each
        ' k, so one array serves all three pyramids.
        Dim corner(3, 2) As Single
        Dim file1 As System.IO.StreamReader
        ' One pass is enough here because nothing is sized from counts. Records are written as
        ' they are read.
        file1 = New System.IO.StreamReader(Directory & "\GEOMETRY-STEP" & Convert.ToString(analysis) & ".txt")
        Dim file2 As System.IO.StreamWriter
        ' Overwritten on every call, like the other scaled files.
        file2 = New System.IO.StreamWriter(Directory & "\GEOMETRY_scaled-STEP" & Convert.ToString(analysis) & ".txt")
        ' The pyramids follow every element record in the output, so they are kept until the end.
        Dim supports As New System.Text.StringBuilder

        line1 = file1.ReadLine()
        ' The same " END" rule as the other readers: no blank line may come before it.
        While line1 <> " END"
            ' Tokens are split as in the other readers, so token 0 is the tag.
            aword1 = line1.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)

            ' Records are written in file order, so unlike WriteScaledLinearElasticSln this method
            ' does not need the point, line and sx groups in a fixed order. No displacement is
            ' added, so for 1.23456 the output is 1.235.
            If aword1(0) = "v" Or aword1(0) = "vst" Or aword1(0) = "t" Or aword1(0) = "l" Or aword1(0) = "lt" Then
                ' The tag is kept, so stiffener plates (vst) keep their own colour.
                file2.WriteLine(aword1(0) + "    " + Format(Convert.ToSingle(aword1(1)), "######0.###") + "    " + Format(Convert.ToSingle(aword1(2)), "######0.###") + "    " + Format(Convert.ToSingle(aword1(3)), "######0.###"))

            ElseIf aword1(0) = "sx" Then
                ' The five lines after an sx record: P, the flags, then d2, d3 and vert.
                aword1 = file1.ReadLine().Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)
                ' Tokens 1 to 3 of the first follow line give P. The coordinates on the sx line
                ' itself are not read.
                For j = 0 To 2
                    p(j) = Convert.ToSingle(aword1(j + 1))
                Next
                aword1 = file1.ReadLine().Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)
                For j = 0 To 2
                    ' Convert.ToInt32 accepts only integer text here. A value such as 1.5 throws a
                    ' FormatException, which ends the Sub through the Catch.
                    nd(j) = Convert.ToInt32(aword1(j + 1))
                Next
                ' Rows are filled in file order: k = 0 takes the third follow line (d2), k = 1 the
                ' fourth (d3) and k = 2 the fifth (vert). If the file ends inside the group,
                ' ReadLine returns Nothing and the Split throws.
                For k = 0 To 2
                    aword1 = file1.ReadLine().Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)
                    For j = 0 To 2
                        dirs(k, j) = Convert.ToSingle(aword1(j + 1))
                    Next
                Next

                ' k selects the axis. k = 0 uses d2 with spanning rows d3 and vert, k = 1 uses d3
                ' with vert and d2, and k = 2 uses vert with d2 and d3. This matches the three
                ' blocks of the solution writers, with the same sign order.
                For k = 0 To 2
                    If nd(k) = 0 Then
                        For i = 0 To 3
                            For j = 0 To 2
                                ' A worked example: P = (0, 0, 0), rows (1, 0, 0), (0, 1, 0) and
                                ' (0, 0, 1), hp = 2, sp = 1, k = 0 and i = 0 give the corner (0,
                                ' 0, 0) - 2·(1, 0, 0) - 0.5·(0, 1, 0) - 0.5·(0, 0, 1) = (-2, -0.5,
                                ' -0.5).
                                corner(i, j) = p(j) - hp * dirs(k, j) + sgn1(i) * (sp / 2) * dirs((k + 1) Mod 3, j) + sgn2(i) * (sp / 2) * dirs((k + 2) Mod 3, j)
                            Next
                        Next
                        ' Each pass writes one triangle: P, corner i and corner (i + 1) Mod 4. For
                        ' i = 3 the second corner wraps to corner 0 and closes the fan, so each
                        ' pyramid gives twelve s3 lines.
                        For i = 0 To 3
                            ' The apex is the undeformed support point, separated by four spaces
                            ' like the apex lines of the solution writers.
                            supports.AppendLine("s3   " + Format(p(0), "######0.###") + "    " + Format(p(1), "######0.###") + "    " + Format(p(2), "######0.###"))
                            supports.AppendLine("s3   " + Format(corner(i, 0), "######0.###") + "   " + Format(corner(i, 1), "######0.###") + "   " + Format(corner(i, 2), "######0.###"))
                            supports.AppendLine("s3   " + Format(corner((i + 1) Mod 4, 0), "######0.###") + "   " + Format(corner((i + 1) Mod 4, 1), "######0.###") + "   " + Format(corner((i + 1) Mod 4, 2), "######0.###"))
                        Next
                        ' These are four s4 lines, one per corner, in the order computed above.
                        For i = 0 To 3
                            supports.AppendLine("s4   " + Format(corner(i, 0), "######0.###") + "   " + Format(corner(i, 1), "######0.###") + "   " + Format(corner(i, 2), "######0.###"))
                        Next
                    End If
                Next

            End If

            ' The next read comes after the five follow lines have been consumed, so it lands on
            ' the next record.
            line1 = file1.ReadLine()
        End While

        file1.Close()

        ' The collected pyramids are written after all element records and before the END line.
        file2.Write(supports.ToString())
        file2.WriteLine(" END")
        ' Close flushes the element records and pyramids, and the file is complete only after this
        ' call.
        file2.Close()
        Catch ex As Exception
            ' Only the message is shown. The Sub then returns as it does after a successful run.
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Module
End Namespace
