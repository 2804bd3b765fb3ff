' Writes a displaced copy of a model for one dynamic mode, scaling the mode-file offsets by
' scaleModeShapeDyn. The geometry file for the current analysis step supplies base coordinates for
' rows tagged v/vst and l/lt. The mode file supplies one offset per entry, which is added to the
' matching base row. The work runs in a fixed order: count rows by tag to size the arrays, read
' the base coordinates, read the mode file, then write the output. The mode pass also stores the
' file's first value in lambdaDyn and the largest offset magnitude in XmaxDyn. Points are written
' with their magnitude divided by that maximum, and each sx entry becomes up to three
' pyramid-and-square groups of facets.
Imports System.IO

Namespace IO
Partial Module VB


    ''' <summary>
    ''' Takes no arguments. The inputs are module-level values (Directory, analysis, modeDyn,
    ''' scaleModeShapeDyn, hp, sp) and two text files whose names are built from them. The results
    ''' go to lambdaDyn and XmaxDyn at index analysis - 1 and to a new file, so analysis and modeDyn
    ''' must be 1-based.
    ''' </summary>
    Sub WriteScaledModeShapeDyn()

        ' Any exception ends the method with its message. Causes include a missing file, a blank
        ' line (Split then returns no entries, so index 0 fails), a file without the " END" line
        ' (ReadLine returns Nothing), or more mode entries than geometry rows. The output file may
        ' then be incomplete or empty.
        Dim DatStreamRead1 As StreamReader = Nothing, DatStreamRead2 As StreamReader = Nothing, DatStreamRead3 As StreamReader = Nothing
        ' The readers are declared before the Try so the Finally block can close whichever ones
        ' were opened when an exception leaves part way. Closing a reader that the Try already
        ' closed has no further effect, so the two sets of Close calls do not clash.
        Try
            Dim line, lineSplit(), lineGeom, lineGeomSplit() As String
            ' c is the write index into coord during the geometry pass, and count is the same
            ' index during the mode pass. cS is the next free row of the sx arrays. lines, linee
            ' and cV walk the three output ranges.
            Dim c, cV, cS, lines, linee, count As Integer
            Dim nrV, nrL, nrS As Integer
            ' The geometry file is opened twice because a StreamReader reads forward only. The
            ' first reader counts rows so the arrays can be sized, and the second starts again at
            ' the top to fill them.
            DatStreamRead1 = New StreamReader(Directory + "\GEOMETRY-STEP" + Convert.ToString(analysis) + ".txt")
            DatStreamRead3 = New StreamReader(Directory + "\GEOMETRY-STEP" + Convert.ToString(analysis) + ".txt")
            ' For modeDyn 2 and analysis 3 the inputs are DYN_MODE2-STEP3.txt and
            ' GEOMETRY-STEP3.txt, both inside Directory.
            DatStreamRead2 = New StreamReader(Directory + "\DYN_MODE" + Convert.ToString(modeDyn) + "-STEP" + Convert.ToString(analysis) + ".txt")
            line = DatStreamRead1.ReadLine()
            nrV = 0
            nrL = 0
            nrS = 0
            ' Splitting on one space with RemoveEmptyEntries collapses runs of spaces and drops
            ' leading ones, so " v  1.0   2.0 3.0" becomes v, 1.0, 2.0, 3.0. Tabs are not treated
            ' as separators.
            Dim delim1() As String = {" "}
            ' The terminator must equal " END" exactly, with its single leading space, and so must
            ' the one in the mode file. A line reading just END does not stop the loop.
            While line <> " END"
                lineSplit = line.Split(delim1, StringSplitOptions.RemoveEmptyEntries)
                ' Only column 0 is examined, and rows with any other tag are skipped without being
                ' counted. nrS sizes both the sx arrays and the tail of coord that the mode pass
                ' fills for sx entries.
                If lineSplit(0) = "v" Or lineSplit(0) = "vst" Then
                    nrV = nrV + 1
                ElseIf lineSplit(0) = "l" Or lineSplit(0) = "lt" Then
                    nrL = nrL + 1
                ElseIf lineSplit(0) = "sx" Then
                    nrS = nrS + 1
                End If
                line = DatStreamRead1.ReadLine()
            End While
            DatStreamRead1.Close()
            ' VB upper bounds are inclusive, so subtracting 1 gives exactly one row per counted
            ' entry. For example, nrV = 4, nrL = 2 and nrS = 1 give coord(6, 2), which is 7 rows
            ' of 3 components. With all counts at zero the bound is -1 and the array is empty.
            Dim coord(nrV + nrL + nrS - 1, 2) As Single
            c = 0
            ' The second pass stores only v/vst and l/lt rows, in file order. Any row left over
            ' for sx entries stays at zero until the mode pass assigns it.
            lineGeom = DatStreamRead3.ReadLine()
            While lineGeom <> " END"
                lineGeomSplit = lineGeom.Split(delim1, StringSplitOptions.RemoveEmptyEntries)
                If lineGeomSplit(0) = "v" Or lineGeomSplit(0) = "vst" Then
                    ' Convert.ToSingle parses using the current culture's number format, so the
                    ' decimal separator in the file must match it.
                    coord(c, 0) = Convert.ToSingle(lineGeomSplit(1))
                    coord(c, 1) = Convert.ToSingle(lineGeomSplit(2))
                    coord(c, 2) = Convert.ToSingle(lineGeomSplit(3))
                    c = c + 1
                ElseIf lineGeomSplit(0) = "l" Or lineGeomSplit(0) = "lt" Then
                    coord(c, 0) = Convert.ToSingle(lineGeomSplit(1))
                    coord(c, 1) = Convert.ToSingle(lineGeomSplit(2))
                    coord(c, 2) = Convert.ToSingle(lineGeomSplit(3))
                    c = c + 1
                End If
                lineGeom = DatStreamRead3.ReadLine()
            End While
            DatStreamRead3.Close()
            ' XmaxDyn for this step is reset so that it reflects only this mode file. Magnitudes
            ' are never negative, so zero is a valid starting floor, and it stays zero when every
            ' offset is zero.
            count = 0
            cS = 0
            Variables.XmaxDyn(analysis - 1) = 0
            ' X holds the magnitude of each unscaled offset, indexed in mode-file order, and is
            ' later used to normalize the written rows.
            Dim X(nrV + nrL + nrS - 1) As Single
            line = DatStreamRead2.ReadLine()
            ' These arrays hold one row of three components per sx entry, filled from the five
            ' lines that follow each sx line. With nrS = 0 they have no rows.
            Dim hs(nrS - 1, 2) As Single
            Dim facesSx(nrS - 1, 2) As Integer
            Dim us(nrS - 1, 2), vs(nrS - 1, 2), ws(nrS - 1, 2) As Single
            ' The whole first line is parsed as a single number and stored at lambdaDyn(analysis -
            ' 1, modeDyn - 1).
            lambdaDyn(analysis - 1, modeDyn - 1) = Convert.ToSingle(line)
            ' The second line is read and discarded. The next read fetches the third line, which
            ' is the first line the loop handles.
            line = DatStreamRead2.ReadLine()
            line = DatStreamRead2.ReadLine()
            ' count pairs each mode entry with the coord row the geometry pass filled at the same
            ' position. The offsets therefore land on the right points only when both files list
            ' their entries in the same order.
            While line <> " END"
                '// TEXT FILE READER      
                lineSplit = line.Split(delim1, StringSplitOptions.RemoveEmptyEntries)
                If lineSplit(0) = "v" Or lineSplit(0) = "vst" Then
                    ' The offset is scaled and added to the base position. For example, base (1,
                    ' 2, 3), offset (0.1, 0, -0.2) and scale 10 give (2, 2, 1).
                    coord(count, 0) = coord(count, 0) + scaleModeShapeDyn * Convert.ToSingle(lineSplit(1))
                    coord(count, 1) = coord(count, 1) + scaleModeShapeDyn * Convert.ToSingle(lineSplit(2))
                    coord(count, 2) = coord(count, 2) + scaleModeShapeDyn * Convert.ToSingle(lineSplit(3))
                    ' The magnitude uses the unscaled offset, so scaleModeShapeDyn changes
                    ' positions but not the normalized values written later. For the offset above,
                    ' sqrt(0.01 + 0 + 0.04) is about 0.2236.
                    X(count) = (Convert.ToSingle(lineSplit(1)) ^ 2 + Convert.ToSingle(lineSplit(2)) ^ 2 + Convert.ToSingle(lineSplit(3)) ^ 2) ^ 0.5
                    ' The strict comparison keeps a running maximum, so XmaxDyn ends as the
                    ' largest magnitude seen.
                    If (X(count) > XmaxDyn(analysis - 1)) Then
                        XmaxDyn(analysis - 1) = X(count)
                    End If
                    count = count + 1
                ElseIf lineSplit(0) = "l" Or lineSplit(0) = "lt" Then
                    coord(count, 0) = coord(count, 0) + scaleModeShapeDyn * Convert.ToSingle(lineSplit(1))
                    coord(count, 1) = coord(count, 1) + scaleModeShapeDyn * Convert.ToSingle(lineSplit(2))
                    coord(count, 2) = coord(count, 2) + scaleModeShapeDyn * Convert.ToSingle(lineSplit(3))
                    X(count) = (Convert.ToSingle(lineSplit(1)) ^ 2 + Convert.ToSingle(lineSplit(2)) ^ 2 + Convert.ToSingle(lineSplit(3)) ^ 2) ^ 0.5
                    If (X(count) > XmaxDyn(analysis - 1)) Then
                        XmaxDyn(analysis - 1) = X(count)
                    End If
                    count = count + 1
                ElseIf lineSplit(0) = "sx" Then
                    ' sx offsets are assigned rather than added, so these coord rows hold only the
                    ' scaled offset. hs supplies the base position when the shapes are written.
                    coord(count, 0) = scaleModeShapeDyn * Convert.ToSingle(lineSplit(1))
                    coord(count, 1) = scaleModeShapeDyn * Convert.ToSingle(lineSplit(2))
                    coord(count, 2) = scaleModeShapeDyn * Convert.ToSingle(lineSplit(3))
                    ' sx magnitudes also take part in XmaxDyn. They can therefore lower the
                    ' normalized values of v and l rows even though X for sx rows is never
                    ' written.
                    X(count) = (Convert.ToSingle(lineSplit(1)) ^ 2 + Convert.ToSingle(lineSplit(2)) ^ 2 + Convert.ToSingle(lineSplit(3)) ^ 2) ^ 0.5
                    If (X(count) > XmaxDyn(analysis - 1)) Then
                        XmaxDyn(analysis - 1) = X(count)
                    End If
                    count = count + 1
                    ' Each sx line must be followed by exactly five lines, in this order: hs,
                    ' facesSx, us, vs, ws. These reads skip the END check, so the five lines must
                    ' come before the terminator.
                    line = DatStreamRead2.ReadLine()
                    lineSplit = line.Split(delim1, StringSplitOptions.RemoveEmptyEntries)
                    ' Column 0 of each of these five lines is ignored. Columns 1 to 3 are
                    ' converted implicitly from String to Single, or to Integer for facesSx.
                    hs(cS, 0) = lineSplit(1)
                    hs(cS, 1) = lineSplit(2)
                    hs(cS, 2) = lineSplit(3)
                    line = DatStreamRead2.ReadLine()
                    lineSplit = line.Split(delim1, StringSplitOptions.RemoveEmptyEntries)
                    ' The three facesSx values are flags for the us, vs and ws directions. The
                    ' output below draws the facets for a direction only when its flag is 0.
                    facesSx(cS, 0) = lineSplit(1)
                    facesSx(cS, 1) = lineSplit(2)
                    facesSx(cS, 2) = lineSplit(3)
                    line = DatStreamRead2.ReadLine()
                    lineSplit = line.Split(delim1, StringSplitOptions.RemoveEmptyEntries)
                    us(cS, 0) = lineSplit(1)
                    us(cS, 1) = lineSplit(2)
                    us(cS, 2) = lineSplit(3)
                    line = DatStreamRead2.ReadLine()
                    lineSplit = line.Split(delim1, StringSplitOptions.RemoveEmptyEntries)
                    vs(cS, 0) = lineSplit(1)
                    vs(cS, 1) = lineSplit(2)
                    vs(cS, 2) = lineSplit(3)
                    line = DatStreamRead2.ReadLine()
                    lineSplit = line.Split(delim1, StringSplitOptions.RemoveEmptyEntries)
                    ws(cS, 0) = lineSplit(1)
                    ws(cS, 1) = lineSplit(2)
                    ws(cS, 2) = lineSplit(3)
                    ' cS advances once per sx entry, so hs, facesSx, us, vs and ws keep the file
                    ' order of sx entries. The output recovers that order through cV - nrV - nrL.
                    cS = cS + 1
                End If
                ' This read advances past the current entry, and after an sx entry it moves past
                ' the fifth extra line.
                line = DatStreamRead2.ReadLine()
            End While
            DatStreamRead2.Close()
            ' The output name adds _scaled to the mode file name, for example
            ' DYN_MODE2_scaled-STEP3.txt. An existing file with that name is replaced.
            Dim DatStream As New StreamWriter(Directory + "\DYN_MODE" + Convert.ToString(modeDyn) + "_scaled-STEP" + Convert.ToString(analysis) + ".txt")
            ' The output label comes from the index range, not from the tag that was read. Rows 0
            ' to nrV - 1 are written as v, the next nrL as l, and the rest as sx shapes. Labels
            ' therefore match the input only when the files list all v/vst rows first, then l/lt,
            ' then sx. vst and lt come out as plain v and l.
            For lines = 0 To nrV - 1
                ' X > 0 implies XmaxDyn >= X > 0, so the division is always defined, and a zero
                ' magnitude writes 0 instead. For example, X = 5 with XmaxDyn = 10 writes 0.5.
                ' This last column is joined with &, so it uses default number formatting rather
                ' than the three-decimal pattern.
                If (X(lines) > 0.0) Then
                    ' The pattern "######0.###" keeps at least one integer digit and rounds to at
                    ' most three decimals, so 0.12345 is written as 0.123.
                    DatStream.WriteLine("v    " + Format(coord(lines, 0), "######0.###") + "    " + Format(coord(lines, 1), "######0.###") + "    " + Format(coord(lines, 2), "######0.###") + "    " & X(lines) / XmaxDyn(analysis - 1))
                Else
                    DatStream.WriteLine("v    " + Format(coord(lines, 0), "######0.###") + "    " + Format(coord(lines, 1), "######0.###") + "    " + Format(coord(lines, 2), "######0.###") + "    " & 0.0F)
                End If
            Next lines
            ' This range covers the l rows that follow the v rows. It is empty when nrL is 0.
            For linee = nrV To nrL + nrV - 1
                If (X(linee) > 0.0) Then
                    DatStream.WriteLine("l    " + Format(coord(linee, 0), "######0.###") + "    " + Format(coord(linee, 1), "######0.###") + "    " + Format(coord(linee, 2), "######0.###") + "    " & X(linee) / XmaxDyn(analysis - 1))
                Else
                    DatStream.WriteLine("l    " + Format(coord(linee, 0), "######0.###") + "    " + Format(coord(linee, 1), "######0.###") + "    " + Format(coord(linee, 2), "######0.###") + "    " & 0.0F)
                End If
            Next linee
            ' cV walks the sx rows at the end of coord, and cV - nrV - nrL maps each one to its
            ' 0-based row in hs, facesSx, us, vs and ws. Each base point P is hs plus the scaled
            ' offset in coord.
            For cV = nrV + nrL To nrL + nrV + nrS - 1
                ' For the us direction, the four corners are P - hp*us ± sp/2*vs ± sp/2*ws. For
                ' example, P = (0,0,0), us = (1,0,0), vs = (0,1,0), ws = (0,0,1), hp = 2 and sp =
                ' 1 give corners (-2,-0.5,-0.5), (-2,-0.5,0.5), (-2,0.5,0.5) and (-2,0.5,-0.5).
                If (facesSx(cV - nrV - nrL, 0) = 0) Then

                    ' Each group of three s3 lines is one triangle, from apex P to two
                    ' neighbouring corners. The four triangles go round the square in the order
                    ' (-,-), (-,+), (+,+), (+,-) and back to (-,-), making a pyramid. Apex lines
                    ' use four-space gaps and corner lines three, which a space-split reader
                    ' treats alike.
                    DatStream.WriteLine("s3   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0), "######0.###") + "    " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1), "######0.###") + "    " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2), "######0.###"))
                    DatStream.WriteLine("s3   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0) - hp * us(cV - nrV - nrL, 0) - sp / 2 * vs(cV - nrV - nrL, 0) - sp / 2 * ws(cV - nrV - nrL, 0), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1) - hp * us(cV - nrV - nrL, 1) - sp / 2 * vs(cV - nrV - nrL, 1) - sp / 2 * ws(cV - nrV - nrL, 1), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2) - hp * us(cV - nrV - nrL, 2) - sp / 2 * vs(cV - nrV - nrL, 2) - sp / 2 * ws(cV - nrV - nrL, 2), "######0.###"))
                    DatStream.WriteLine("s3   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0) - hp * us(cV - nrV - nrL, 0) - sp / 2 * vs(cV - nrV - nrL, 0) + sp / 2 * ws(cV - nrV - nrL, 0), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1) - hp * us(cV - nrV - nrL, 1) - sp / 2 * vs(cV - nrV - nrL, 1) + sp / 2 * ws(cV - nrV - nrL, 1), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2) - hp * us(cV - nrV - nrL, 2) - sp / 2 * vs(cV - nrV - nrL, 2) + sp / 2 * ws(cV - nrV - nrL, 2), "######0.###"))
                    DatStream.WriteLine("s3   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0), "######0.###") + "    " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1), "######0.###") + "    " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2), "######0.###"))
                    DatStream.WriteLine("s3   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0) - hp * us(cV - nrV - nrL, 0) - sp / 2 * vs(cV - nrV - nrL, 0) + sp / 2 * ws(cV - nrV - nrL, 0), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1) - hp * us(cV - nrV - nrL, 1) - sp / 2 * vs(cV - nrV - nrL, 1) + sp / 2 * ws(cV - nrV - nrL, 1), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2) - hp * us(cV - nrV - nrL, 2) - sp / 2 * vs(cV - nrV - nrL, 2) + sp / 2 * ws(cV - nrV - nrL, 2), "######0.###"))
                    DatStream.WriteLine("s3   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0) - hp * us(cV - nrV - nrL, 0) + sp / 2 * vs(cV - nrV - nrL, 0) + sp / 2 * ws(cV - nrV - nrL, 0), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1) - hp * us(cV - nrV - nrL, 1) + sp / 2 * vs(cV - nrV - nrL, 1) + sp / 2 * ws(cV - nrV - nrL, 1), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2) - hp * us(cV - nrV - nrL, 2) + sp / 2 * vs(cV - nrV - nrL, 2) + sp / 2 * ws(cV - nrV - nrL, 2), "######0.###"))
                    DatStream.WriteLine("s3   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0), "######0.###") + "    " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1), "######0.###") + "    " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2), "######0.###"))
                    DatStream.WriteLine("s3   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0) - hp * us(cV - nrV - nrL, 0) + sp / 2 * vs(cV - nrV - nrL, 0) + sp / 2 * ws(cV - nrV - nrL, 0), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1) - hp * us(cV - nrV - nrL, 1) + sp / 2 * vs(cV - nrV - nrL, 1) + sp / 2 * ws(cV - nrV - nrL, 1), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2) - hp * us(cV - nrV - nrL, 2) + sp / 2 * vs(cV - nrV - nrL, 2) + sp / 2 * ws(cV - nrV - nrL, 2), "######0.###"))
                    DatStream.WriteLine("s3   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0) - hp * us(cV - nrV - nrL, 0) + sp / 2 * vs(cV - nrV - nrL, 0) - sp / 2 * ws(cV - nrV - nrL, 0), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1) - hp * us(cV - nrV - nrL, 1) + sp / 2 * vs(cV - nrV - nrL, 1) - sp / 2 * ws(cV - nrV - nrL, 1), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2) - hp * us(cV - nrV - nrL, 2) + sp / 2 * vs(cV - nrV - nrL, 2) - sp / 2 * ws(cV - nrV - nrL, 2), "######0.###"))
                    DatStream.WriteLine("s3   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0), "######0.###") + "    " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1), "######0.###") + "    " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2), "######0.###"))
                    DatStream.WriteLine("s3   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0) - hp * us(cV - nrV - nrL, 0) + sp / 2 * vs(cV - nrV - nrL, 0) - sp / 2 * ws(cV - nrV - nrL, 0), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1) - hp * us(cV - nrV - nrL, 1) + sp / 2 * vs(cV - nrV - nrL, 1) - sp / 2 * ws(cV - nrV - nrL, 1), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2) - hp * us(cV - nrV - nrL, 2) + sp / 2 * vs(cV - nrV - nrL, 2) - sp / 2 * ws(cV - nrV - nrL, 2), "######0.###"))
                    DatStream.WriteLine("s3   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0) - hp * us(cV - nrV - nrL, 0) - sp / 2 * vs(cV - nrV - nrL, 0) - sp / 2 * ws(cV - nrV - nrL, 0), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1) - hp * us(cV - nrV - nrL, 1) - sp / 2 * vs(cV - nrV - nrL, 1) - sp / 2 * ws(cV - nrV - nrL, 1), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2) - hp * us(cV - nrV - nrL, 2) - sp / 2 * vs(cV - nrV - nrL, 2) - sp / 2 * ws(cV - nrV - nrL, 2), "######0.###"))
                    ' These four s4 lines list the same corners in the same cyclic order, so they
                    ' form the square base that closes the pyramid. Each drawn direction writes 12
                    ' s3 lines and 4 s4 lines.
                    DatStream.WriteLine("s4   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0) - hp * us(cV - nrV - nrL, 0) - sp / 2 * vs(cV - nrV - nrL, 0) - sp / 2 * ws(cV - nrV - nrL, 0), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1) - hp * us(cV - nrV - nrL, 1) - sp / 2 * vs(cV - nrV - nrL, 1) - sp / 2 * ws(cV - nrV - nrL, 1), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2) - hp * us(cV - nrV - nrL, 2) - sp / 2 * vs(cV - nrV - nrL, 2) - sp / 2 * ws(cV - nrV - nrL, 2), "######0.###"))
                    DatStream.WriteLine("s4   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0) - hp * us(cV - nrV - nrL, 0) - sp / 2 * vs(cV - nrV - nrL, 0) + sp / 2 * ws(cV - nrV - nrL, 0), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1) - hp * us(cV - nrV - nrL, 1) - sp / 2 * vs(cV - nrV - nrL, 1) + sp / 2 * ws(cV - nrV - nrL, 1), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2) - hp * us(cV - nrV - nrL, 2) - sp / 2 * vs(cV - nrV - nrL, 2) + sp / 2 * ws(cV - nrV - nrL, 2), "######0.###"))
                    DatStream.WriteLine("s4   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0) - hp * us(cV - nrV - nrL, 0) + sp / 2 * vs(cV - nrV - nrL, 0) + sp / 2 * ws(cV - nrV - nrL, 0), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1) - hp * us(cV - nrV - nrL, 1) + sp / 2 * vs(cV - nrV - nrL, 1) + sp / 2 * ws(cV - nrV - nrL, 1), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2) - hp * us(cV - nrV - nrL, 2) + sp / 2 * vs(cV - nrV - nrL, 2) + sp / 2 * ws(cV - nrV - nrL, 2), "######0.###"))
                    DatStream.WriteLine("s4   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0) - hp * us(cV - nrV - nrL, 0) + sp / 2 * vs(cV - nrV - nrL, 0) - sp / 2 * ws(cV - nrV - nrL, 0), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1) - hp * us(cV - nrV - nrL, 1) + sp / 2 * vs(cV - nrV - nrL, 1) - sp / 2 * ws(cV - nrV - nrL, 1), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2) - hp * us(cV - nrV - nrL, 2) + sp / 2 * vs(cV - nrV - nrL, 2) - sp / 2 * ws(cV - nrV - nrL, 2), "######0.###"))
                End If
                ' This is the same 16-line pattern with vs as the axis and ws and us as the spread
                ' directions, taken in that role order for the corner signs.
                If (facesSx(cV - nrV - nrL, 1) = 0) Then
                    DatStream.WriteLine("s3   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0), "######0.###") + "    " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1), "######0.###") + "    " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2), "######0.###"))
                    DatStream.WriteLine("s3   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0) - hp * vs(cV - nrV - nrL, 0) - sp / 2 * ws(cV - nrV - nrL, 0) - sp / 2 * us(cV - nrV - nrL, 0), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1) - hp * vs(cV - nrV - nrL, 1) - sp / 2 * ws(cV - nrV - nrL, 1) - sp / 2 * us(cV - nrV - nrL, 1), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2) - hp * vs(cV - nrV - nrL, 2) - sp / 2 * ws(cV - nrV - nrL, 2) - sp / 2 * us(cV - nrV - nrL, 2), "######0.###"))
                    DatStream.WriteLine("s3   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0) - hp * vs(cV - nrV - nrL, 0) - sp / 2 * ws(cV - nrV - nrL, 0) + sp / 2 * us(cV - nrV - nrL, 0), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1) - hp * vs(cV - nrV - nrL, 1) - sp / 2 * ws(cV - nrV - nrL, 1) + sp / 2 * us(cV - nrV - nrL, 1), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2) - hp * vs(cV - nrV - nrL, 2) - sp / 2 * ws(cV - nrV - nrL, 2) + sp / 2 * us(cV - nrV - nrL, 2), "######0.###"))
                    DatStream.WriteLine("s3   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0), "######0.###") + "    " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1), "######0.###") + "    " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2), "######0.###"))
                    DatStream.WriteLine("s3   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0) - hp * vs(cV - nrV - nrL, 0) - sp / 2 * ws(cV - nrV - nrL, 0) + sp / 2 * us(cV - nrV - nrL, 0), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1) - hp * vs(cV - nrV - nrL, 1) - sp / 2 * ws(cV - nrV - nrL, 1) + sp / 2 * us(cV - nrV - nrL, 1), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2) - hp * vs(cV - nrV - nrL, 2) - sp / 2 * ws(cV - nrV - nrL, 2) + sp / 2 * us(cV - nrV - nrL, 2), "######0.###"))
                    DatStream.WriteLine("s3   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0) - hp * vs(cV - nrV - nrL, 0) + sp / 2 * ws(cV - nrV - nrL, 0) + sp / 2 * us(cV - nrV - nrL, 0), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1) - hp * vs(cV - nrV - nrL, 1) + sp / 2 * ws(cV - nrV - nrL, 1) + sp / 2 * us(cV - nrV - nrL, 1), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2) - hp * vs(cV - nrV - nrL, 2) + sp / 2 * ws(cV - nrV - nrL, 2) + sp / 2 * us(cV - nrV - nrL, 2), "######0.###"))
                    DatStream.WriteLine("s3   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0), "######0.###") + "    " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1), "######0.###") + "    " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2), "######0.###"))
                    DatStream.WriteLine("s3   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0) - hp * vs(cV - nrV - nrL, 0) + sp / 2 * ws(cV - nrV - nrL, 0) + sp / 2 * us(cV - nrV - nrL, 0), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1) - hp * vs(cV - nrV - nrL, 1) + sp / 2 * ws(cV - nrV - nrL, 1) + sp / 2 * us(cV - nrV - nrL, 1), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2) - hp * vs(cV - nrV - nrL, 2) + sp / 2 * ws(cV - nrV - nrL, 2) + sp / 2 * us(cV - nrV - nrL, 2), "######0.###"))
                    DatStream.WriteLine("s3   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0) - hp * vs(cV - nrV - nrL, 0) + sp / 2 * ws(cV - nrV - nrL, 0) - sp / 2 * us(cV - nrV - nrL, 0), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1) - hp * vs(cV - nrV - nrL, 1) + sp / 2 * ws(cV - nrV - nrL, 1) - sp / 2 * us(cV - nrV - nrL, 1), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2) - hp * vs(cV - nrV - nrL, 2) + sp / 2 * ws(cV - nrV - nrL, 2) - sp / 2 * us(cV - nrV - nrL, 2), "######0.###"))
                    DatStream.WriteLine("s3   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0), "######0.###") + "    " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1), "######0.###") + "    " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2), "######0.###"))
                    DatStream.WriteLine("s3   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0) - hp * vs(cV - nrV - nrL, 0) + sp / 2 * ws(cV - nrV - nrL, 0) - sp / 2 * us(cV - nrV - nrL, 0), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1) - hp * vs(cV - nrV - nrL, 1) + sp / 2 * ws(cV - nrV - nrL, 1) - sp / 2 * us(cV - nrV - nrL, 1), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2) - hp * vs(cV - nrV - nrL, 2) + sp / 2 * ws(cV - nrV - nrL, 2) - sp / 2 * us(cV - nrV - nrL, 2), "######0.###"))
                    DatStream.WriteLine("s3   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0) - hp * vs(cV - nrV - nrL, 0) - sp / 2 * ws(cV - nrV - nrL, 0) - sp / 2 * us(cV - nrV - nrL, 0), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1) - hp * vs(cV - nrV - nrL, 1) - sp / 2 * ws(cV - nrV - nrL, 1) - sp / 2 * us(cV - nrV - nrL, 1), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2) - hp * vs(cV - nrV - nrL, 2) - sp / 2 * ws(cV - nrV - nrL, 2) - sp / 2 * us(cV - nrV - nrL, 2), "######0.###"))
                    DatStream.WriteLine("s4   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0) - hp * vs(cV - nrV - nrL, 0) - sp / 2 * ws(cV - nrV - nrL, 0) - sp / 2 * us(cV - nrV - nrL, 0), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1) - hp * vs(cV - nrV - nrL, 1) - sp / 2 * ws(cV - nrV - nrL, 1) - sp / 2 * us(cV - nrV - nrL, 1), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2) - hp * vs(cV - nrV - nrL, 2) - sp / 2 * ws(cV - nrV - nrL, 2) - sp / 2 * us(cV - nrV - nrL, 2), "######0.###"))
                    DatStream.WriteLine("s4   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0) - hp * vs(cV - nrV - nrL, 0) - sp / 2 * ws(cV - nrV - nrL, 0) + sp / 2 * us(cV - nrV - nrL, 0), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1) - hp * vs(cV - nrV - nrL, 1) - sp / 2 * ws(cV - nrV - nrL, 1) + sp / 2 * us(cV - nrV - nrL, 1), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2) - hp * vs(cV - nrV - nrL, 2) - sp / 2 * ws(cV - nrV - nrL, 2) + sp / 2 * us(cV - nrV - nrL, 2), "######0.###"))
                    DatStream.WriteLine("s4   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0) - hp * vs(cV - nrV - nrL, 0) + sp / 2 * ws(cV - nrV - nrL, 0) + sp / 2 * us(cV - nrV - nrL, 0), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1) - hp * vs(cV - nrV - nrL, 1) + sp / 2 * ws(cV - nrV - nrL, 1) + sp / 2 * us(cV - nrV - nrL, 1), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2) - hp * vs(cV - nrV - nrL, 2) + sp / 2 * ws(cV - nrV - nrL, 2) + sp / 2 * us(cV - nrV - nrL, 2), "######0.###"))
                    DatStream.WriteLine("s4   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0) - hp * vs(cV - nrV - nrL, 0) + sp / 2 * ws(cV - nrV - nrL, 0) - sp / 2 * us(cV - nrV - nrL, 0), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1) - hp * vs(cV - nrV - nrL, 1) + sp / 2 * ws(cV - nrV - nrL, 1) - sp / 2 * us(cV - nrV - nrL, 1), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2) - hp * vs(cV - nrV - nrL, 2) + sp / 2 * ws(cV - nrV - nrL, 2) - sp / 2 * us(cV - nrV - nrL, 2), "######0.###"))
                End If
                ' This is the same pattern again, with ws as the axis and us and vs spreading the
                ' corners. An sx entry whose three flags are all nonzero writes no lines.
                If (facesSx(cV - nrV - nrL, 2) = 0) Then
                    DatStream.WriteLine("s3   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0), "######0.###") + "    " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1), "######0.###") + "    " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2), "######0.###"))
                    DatStream.WriteLine("s3   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0) - hp * ws(cV - nrV - nrL, 0) - sp / 2 * us(cV - nrV - nrL, 0) - sp / 2 * vs(cV - nrV - nrL, 0), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1) - hp * ws(cV - nrV - nrL, 1) - sp / 2 * us(cV - nrV - nrL, 1) - sp / 2 * vs(cV - nrV - nrL, 1), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2) - hp * ws(cV - nrV - nrL, 2) - sp / 2 * us(cV - nrV - nrL, 2) - sp / 2 * vs(cV - nrV - nrL, 2), "######0.###"))
                    DatStream.WriteLine("s3   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0) - hp * ws(cV - nrV - nrL, 0) - sp / 2 * us(cV - nrV - nrL, 0) + sp / 2 * vs(cV - nrV - nrL, 0), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1) - hp * ws(cV - nrV - nrL, 1) - sp / 2 * us(cV - nrV - nrL, 1) + sp / 2 * vs(cV - nrV - nrL, 1), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2) - hp * ws(cV - nrV - nrL, 2) - sp / 2 * us(cV - nrV - nrL, 2) + sp / 2 * vs(cV - nrV - nrL, 2), "######0.###"))
                    DatStream.WriteLine("s3   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0), "######0.###") + "    " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1), "######0.###") + "    " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2), "######0.###"))
                    DatStream.WriteLine("s3   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0) - hp * ws(cV - nrV - nrL, 0) - sp / 2 * us(cV - nrV - nrL, 0) + sp / 2 * vs(cV - nrV - nrL, 0), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1) - hp * ws(cV - nrV - nrL, 1) - sp / 2 * us(cV - nrV - nrL, 1) + sp / 2 * vs(cV - nrV - nrL, 1), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2) - hp * ws(cV - nrV - nrL, 2) - sp / 2 * us(cV - nrV - nrL, 2) + sp / 2 * vs(cV - nrV - nrL, 2), "######0.###"))
                    DatStream.WriteLine("s3   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0) - hp * ws(cV - nrV - nrL, 0) + sp / 2 * us(cV - nrV - nrL, 0) + sp / 2 * vs(cV - nrV - nrL, 0), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1) - hp * ws(cV - nrV - nrL, 1) + sp / 2 * us(cV - nrV - nrL, 1) + sp / 2 * vs(cV - nrV - nrL, 1), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2) - hp * ws(cV - nrV - nrL, 2) + sp / 2 * us(cV - nrV - nrL, 2) + sp / 2 * vs(cV - nrV - nrL, 2), "######0.###"))
                    DatStream.WriteLine("s3   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0), "######0.###") + "    " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1), "######0.###") + "    " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2), "######0.###"))
                    DatStream.WriteLine("s3   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0) - hp * ws(cV - nrV - nrL, 0) + sp / 2 * us(cV - nrV - nrL, 0) + sp / 2 * vs(cV - nrV - nrL, 0), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1) - hp * ws(cV - nrV - nrL, 1) + sp / 2 * us(cV - nrV - nrL, 1) + sp / 2 * vs(cV - nrV - nrL, 1), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2) - hp * ws(cV - nrV - nrL, 2) + sp / 2 * us(cV - nrV - nrL, 2) + sp / 2 * vs(cV - nrV - nrL, 2), "######0.###"))
                    DatStream.WriteLine("s3   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0) - hp * ws(cV - nrV - nrL, 0) + sp / 2 * us(cV - nrV - nrL, 0) - sp / 2 * vs(cV - nrV - nrL, 0), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1) - hp * ws(cV - nrV - nrL, 1) + sp / 2 * us(cV - nrV - nrL, 1) - sp / 2 * vs(cV - nrV - nrL, 1), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2) - hp * ws(cV - nrV - nrL, 2) + sp / 2 * us(cV - nrV - nrL, 2) - sp / 2 * vs(cV - nrV - nrL, 2), "######0.###"))
                    DatStream.WriteLine("s3   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0), "######0.###") + "    " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1), "######0.###") + "    " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2), "######0.###"))
                    DatStream.WriteLine("s3   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0) - hp * ws(cV - nrV - nrL, 0) + sp / 2 * us(cV - nrV - nrL, 0) - sp / 2 * vs(cV - nrV - nrL, 0), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1) - hp * ws(cV - nrV - nrL, 1) + sp / 2 * us(cV - nrV - nrL, 1) - sp / 2 * vs(cV - nrV - nrL, 1), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2) - hp * ws(cV - nrV - nrL, 2) + sp / 2 * us(cV - nrV - nrL, 2) - sp / 2 * vs(cV - nrV - nrL, 2), "######0.###"))
                    DatStream.WriteLine("s3   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0) - hp * ws(cV - nrV - nrL, 0) - sp / 2 * us(cV - nrV - nrL, 0) - sp / 2 * vs(cV - nrV - nrL, 0), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1) - hp * ws(cV - nrV - nrL, 1) - sp / 2 * us(cV - nrV - nrL, 1) - sp / 2 * vs(cV - nrV - nrL, 1), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2) - hp * ws(cV - nrV - nrL, 2) - sp / 2 * us(cV - nrV - nrL, 2) - sp / 2 * vs(cV - nrV - nrL, 2), "######0.###"))
                    DatStream.WriteLine("s4   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0) - hp * ws(cV - nrV - nrL, 0) - sp / 2 * us(cV - nrV - nrL, 0) - sp / 2 * vs(cV - nrV - nrL, 0), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1) - hp * ws(cV - nrV - nrL, 1) - sp / 2 * us(cV - nrV - nrL, 1) - sp / 2 * vs(cV - nrV - nrL, 1), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2) - hp * ws(cV - nrV - nrL, 2) - sp / 2 * us(cV - nrV - nrL, 2) - sp / 2 * vs(cV - nrV - nrL, 2), "######0.###"))
                    DatStream.WriteLine("s4   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0) - hp * ws(cV - nrV - nrL, 0) - sp / 2 * us(cV - nrV - nrL, 0) + sp / 2 * vs(cV - nrV - nrL, 0), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1) - hp * ws(cV - nrV - nrL, 1) - sp / 2 * us(cV - nrV - nrL, 1) + sp / 2 * vs(cV - nrV - nrL, 1), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2) - hp * ws(cV - nrV - nrL, 2) - sp / 2 * us(cV - nrV - nrL, 2) + sp / 2 * vs(cV - nrV - nrL, 2), "######0.###"))
                    DatStream.WriteLine("s4   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0) - hp * ws(cV - nrV - nrL, 0) + sp / 2 * us(cV - nrV - nrL, 0) + sp / 2 * vs(cV - nrV - nrL, 0), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1) - hp * ws(cV - nrV - nrL, 1) + sp / 2 * us(cV - nrV - nrL, 1) + sp / 2 * vs(cV - nrV - nrL, 1), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2) - hp * ws(cV - nrV - nrL, 2) + sp / 2 * us(cV - nrV - nrL, 2) + sp / 2 * vs(cV - nrV - nrL, 2), "######0.###"))
                    DatStream.WriteLine("s4   " + Format(hs(cV - nrV - nrL, 0) + coord(cV, 0) - hp * ws(cV - nrV - nrL, 0) + sp / 2 * us(cV - nrV - nrL, 0) - sp / 2 * vs(cV - nrV - nrL, 0), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 1) + coord(cV, 1) - hp * ws(cV - nrV - nrL, 1) + sp / 2 * us(cV - nrV - nrL, 1) - sp / 2 * vs(cV - nrV - nrL, 1), "######0.###") + "   " + Format(hs(cV - nrV - nrL, 2) + coord(cV, 2) - hp * ws(cV - nrV - nrL, 2) + sp / 2 * us(cV - nrV - nrL, 2) - sp / 2 * vs(cV - nrV - nrL, 2), "######0.###"))
                End If
            Next cV
            ' The output ends with the same " END" terminator, including its leading space, that
            ' the readers in this file test for.
            DatStream.WriteLine(" END")
            ' Closing the writer flushes its buffer. The file is only complete once this runs.
            DatStream.Close()
        Catch ex As Exception
            ' Only the exception message is shown, and the method then returns normally without
            ' rethrowing.
            MessageBox.Show(ex.Message)
        Finally
            ' These closes release any reader still open after an early exit. On the normal path
            ' they repeat the closes made in the Try.
            If DatStreamRead1 IsNot Nothing Then DatStreamRead1.Close()
            If DatStreamRead2 IsNot Nothing Then DatStreamRead2.Close()
            If DatStreamRead3 IsNot Nothing Then DatStreamRead3.Close()
        End Try
    End Sub

End Module
End Namespace
