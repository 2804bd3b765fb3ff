Imports System.IO
Imports System.Math

Namespace IO
Partial Module VB

    ''' <summary>
    ''' Turns the per-girder model data held in shared module variables into the flat,
    ''' count-prefixed lists of a plain-text solver input, then writes that text to the path in
    ''' InputName. It rebuilds the flat arrays first, and only when NewOrExisting is 2. It then
    ''' seeds default load-combination arrays if none exist. Last, it writes every section in a
    ''' fixed order that ends in END. InputName is only read, and any file already at that path is
    ''' replaced rather than appended to.
    ''' </summary>
    Sub InputFileMain(ByRef InputName As String)

        ' The writer is opened only after all the array building is done, so nothing reaches disk
        ' while the flat lists are being rebuilt. The Finally at the end of the method closes it
        ' whether or not a write throws.
        Dim OutputFile As StreamWriter
        ' h is the running write position in whichever flat array is being filled. Every pass
        ' resets it to 0, and after a full pass it equals that group's overall count.
        Dim h As Integer
        ' i serves as the girder index, as the bay index for external members, and as the plain
        ' row index in the write loops. No loop relies on the value a previous loop left in it.
        Dim i As Integer
        Dim j As Integer
        ' k is used only as the girder index in the per-girder write blocks and as the innermost
        ' girder loop of the SEQUENCE section.
        Dim k As Integer
        ' tempa scales an external member's station onto the end stored in column 0, and tempb
        ' onto the end stored in column 1. Both are Single, so each ratio carries Single precision
        ' before it multiplies the station.
        Dim tempa As Single, tempb As Single


        ' The flat lists are rebuilt only when NewOrExisting is 2; for any other value the file is
        ' written from the flat arrays as they already are. An exception anywhere in this block
        ' ends it silently, and every later list keeps its previous contents.
        If NewOrExisting = 2 Then
            ' Every member group below has the same shape: a counting pass sets the overall count,
            ' then one fill pass per field follows. Each fill pass starts with a ReDim that
            ' discards the old array and zero-fills a new one sized from that count. The writer
            ' later uses these same counts as loop bounds, so each count and its arrays come from
            ' the same rebuild.
            Try
                ' Counting pass. A stiffener on side 1 or 2 adds one record and a side-3 stiffener
                ' adds two, one per face. Other side values add nothing. Example: one girder with
                ' sides 1, 3, 2 gives NstiffenersAll = 4.
                NstiffenersAll = 0
                ' i walks girders 0 to Ngirders - 1, so Nstiffeners and the first dimension of
                ' StiffenersSide need at least Ngirders entries.
                i = 0
                Do While i < Ngirders
                    j = 0
                    ' Here j advances after the If, unlike in the fill passes, so this counting
                    ' loop finishes for any side value. A value other than 1, 2 or 3 simply adds
                    ' nothing to the count.
                    Do While j < Nstiffeners(i)
                        ' Or is VB's non-short-circuit operator, so both comparisons are
                        ' evaluated. Each one only reads the array, so the outcome matches OrElse.
                        If StiffenersSide(i, j) = 1 Or StiffenersSide(i, j) = 2 Then
                            NstiffenersAll = NstiffenersAll + 1
                        ElseIf StiffenersSide(i, j) = 3 Then
                            NstiffenersAll = NstiffenersAll + 2
                        End If
                        j += 1
                    Loop
                    i += 1
                Loop

                ' When the count is zero, ReDim to -1 gives an empty array. The write loops below
                ' then run zero times.
                ReDim Stiffeners_Y(NstiffenersAll - 1)
                ' This fill pass must visit stiffeners in exactly the order the counting pass did.
                ' Only then does h end at NstiffenersAll and stay inside the array just allocated.
                i = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    ' j only advances inside the side 1/2 and side 3 branches. Every
                    ' StiffenersSide value read here must therefore be 1, 2 or 3, or this loop
                    ' never ends.
                    Do While j < Nstiffeners(i)
                        If StiffenersSide(i, j) = 1 Or StiffenersSide(i, j) = 2 Then
                            ' All five stiffener passes must walk girders and stiffeners in the
                            ' same order. Only then does index h refer to the same record in
                            ' Stiffeners_Y, Stiffeners_GL, Stiffeners_LR, STT and
                            ' Stiffeners_Width.
                            Stiffeners_Y(h) = Variables.Stiffeners(i, j)
                            ' A one-sided stiffener takes a single slot, so h and j both advance
                            ' by one.
                            h += 1
                            j += 1
                        ElseIf StiffenersSide(i, j) = 3 Then
                            Stiffeners_Y(h) = Variables.Stiffeners(i, j)
                            Stiffeners_Y(h + 1) = Variables.Stiffeners(i, j)
                            ' The two records of a both-sides stiffener fill slots h and h + 1. h
                            ' therefore jumps by two while j moves to the next stiffener of the
                            ' same girder.
                            h += 2
                            j += 1
                        End If
                    Loop
                    i += 1
                Loop

                ' Stiffeners_GL holds the 0-based girder index. For one girder with sides 1, 3, 2
                ' it becomes 0, 0, 0, 0, and the writer turns each into 1.
                ReDim Stiffeners_GL(NstiffenersAll - 1)
                i = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    Do While j < Nstiffeners(i)
                        If StiffenersSide(i, j) = 1 Or StiffenersSide(i, j) = 2 Then
                            Stiffeners_GL(h) = i
                            h += 1
                            j += 1
                        ElseIf StiffenersSide(i, j) = 3 Then
                            Stiffeners_GL(h) = i
                            Stiffeners_GL(h + 1) = i
                            h += 2
                            j += 1
                        End If
                    Loop
                    i += 1
                Loop

                ' For one-sided stiffeners the orientation is taken from the side code itself.
                ' After this pass Stiffeners_LR therefore holds only 1 and 2.
                ReDim Stiffeners_LR(NstiffenersAll - 1)
                i = 0
                j = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    Do While j < Nstiffeners(i)
                        If StiffenersSide(i, j) = 1 Or StiffenersSide(i, j) = 2 Then
                            ' Example: sides 1, 3, 2 on one girder give orientations 1, 1, 2, 2.
                            ' The middle pair comes from the side-3 split in the next branch.
                            Stiffeners_LR(h) = StiffenersSide(i, j)
                            h += 1
                            j += 1
                        ElseIf StiffenersSide(i, j) = 3 Then
                            ' A side-3 stiffener is split into two one-sided records at the same
                            ' station: orientation 1 first, then 2. Location, girder, thickness
                            ' and width pass through the stiffeners in the same order and emit the
                            ' pair in that same order, so index h names the same plate in every
                            ' array.
                            Stiffeners_LR(h) = 1
                            Stiffeners_LR(h + 1) = 2
                            h += 2
                            j += 1
                        End If
                    Loop
                    i += 1
                Loop


                ' STT repeats the entered thickness on both records of a side-3 stiffener, so both
                ' faces are written with the same plate thickness.
                ReDim STT(NstiffenersAll - 1)
                i = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    Do While j < Nstiffeners(i)
                        If StiffenersSide(i, j) = 1 Or StiffenersSide(i, j) = 2 Then
                            ' The thickness is copied as entered. No unit scaling happens here or
                            ' when STT is written.
                            STT(h) = StiffenersThickness(i, j)
                            h += 1
                            j += 1
                        ElseIf StiffenersSide(i, j) = 3 Then
                            STT(h) = StiffenersThickness(i, j)
                            STT(h + 1) = StiffenersThickness(i, j)
                            h += 2
                            j += 1
                        End If
                    Loop
                    i += 1
                Loop


                ' Stiffeners_Width duplicates values the same way STT does: both faces of a side-3
                ' stiffener carry the entered width.
                ReDim Stiffeners_Width(NstiffenersAll - 1)
                i = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    Do While j < Nstiffeners(i)
                        If StiffenersSide(i, j) = 1 Or StiffenersSide(i, j) = 2 Then
                            Stiffeners_Width(h) = StiffenersWidth(i, j)
                            h += 1
                            j += 1
                        ElseIf StiffenersSide(i, j) = 3 Then
                            Stiffeners_Width(h) = StiffenersWidth(i, j)
                            Stiffeners_Width(h + 1) = StiffenersWidth(i, j)
                            h += 2
                            j += 1
                        End If
                    Loop
                    i += 1
                Loop

                ' External stiffeners use the same side rules as internal ones: sides 1 and 2 give
                ' one record, side 3 gives two, and j advances only for sides 1 to 3.
                NExtStiffenersAll = 0
                ' The external counts read NExtStiffeners and ExtStiffenersSide, which also need
                ' at least Ngirders entries in their first dimension.
                i = 0
                Do While i < Ngirders
                    j = 0
                    Do While j < NExtStiffeners(i)
                        If ExtStiffenersSide(i, j) = 1 Or ExtStiffenersSide(i, j) = 2 Then
                            NExtStiffenersAll = NExtStiffenersAll + 1
                        ElseIf ExtStiffenersSide(i, j) = 3 Then
                            NExtStiffenersAll = NExtStiffenersAll + 2
                        End If
                        j += 1
                    Loop
                    i += 1
                Loop

                ' ExtStiffeners_Y is filled in the same girder-then-stiffener order as the count,
                ' with side-3 stations duplicated, so h ends at NExtStiffenersAll.
                ReDim ExtStiffeners_Y(NExtStiffenersAll - 1)
                i = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    Do While j < NExtStiffeners(i)
                        If ExtStiffenersSide(i, j) = 1 Or ExtStiffenersSide(i, j) = 2 Then
                            ExtStiffeners_Y(h) = ExtStiffeners(i, j)
                            h += 1
                            j += 1
                        ElseIf ExtStiffenersSide(i, j) = 3 Then
                            ExtStiffeners_Y(h) = ExtStiffeners(i, j)
                            ExtStiffeners_Y(h + 1) = ExtStiffeners(i, j)
                            h += 2
                            j += 1
                        End If
                    Loop
                    i += 1
                Loop

                ' ExtStiffeners_GL stores the 0-based girder index. It gains 1 only when written.
                ReDim ExtStiffeners_GL(NExtStiffenersAll - 1)
                i = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    Do While j < NExtStiffeners(i)
                        If ExtStiffenersSide(i, j) = 1 Or ExtStiffenersSide(i, j) = 2 Then
                            ExtStiffeners_GL(h) = i
                            h += 1
                            j += 1
                        ElseIf ExtStiffenersSide(i, j) = 3 Then
                            ExtStiffeners_GL(h) = i
                            ExtStiffeners_GL(h + 1) = i
                            h += 2
                            j += 1
                        End If
                    Loop
                    i += 1
                Loop

                ReDim ExtStiffeners_LR(NExtStiffenersAll - 1)
                i = 0
                j = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    Do While j < NExtStiffeners(i)
                        If ExtStiffenersSide(i, j) = 1 Or ExtStiffenersSide(i, j) = 2 Then
                            ' One-sided external stiffeners copy their side code, so
                            ' ExtStiffeners_LR holds only 1 and 2.
                            ExtStiffeners_LR(h) = ExtStiffenersSide(i, j)
                            h += 1
                            j += 1
                        ElseIf ExtStiffenersSide(i, j) = 3 Then
                            ' A both-sides external stiffener becomes orientation 1 then
                            ' orientation 2. This matches the pairing order of the location,
                            ' girder, thickness and width arrays.
                            ExtStiffeners_LR(h) = 1
                            ExtStiffeners_LR(h + 1) = 2
                            h += 2
                            j += 1
                        End If
                    Loop
                    i += 1
                Loop


                ' ExtSTT carries the entered thickness for each record and is written without
                ' scaling.
                ReDim ExtSTT(NExtStiffenersAll - 1)
                i = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    Do While j < NExtStiffeners(i)
                        If ExtStiffenersSide(i, j) = 1 Or ExtStiffenersSide(i, j) = 2 Then
                            ExtSTT(h) = ExtStiffenersThickness(i, j)
                            h += 1
                            j += 1
                        ElseIf ExtStiffenersSide(i, j) = 3 Then
                            ExtSTT(h) = ExtStiffenersThickness(i, j)
                            ExtSTT(h + 1) = ExtStiffenersThickness(i, j)
                            h += 2
                            j += 1
                        End If
                    Loop
                    i += 1
                Loop


                ' Widths are duplicated for both faces of a side-3 external stiffener, so the
                ' array matches ExtStiffeners_Y slot for slot.
                ReDim ExtStiffeners_Width(NExtStiffenersAll - 1)
                i = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    Do While j < NExtStiffeners(i)
                        If ExtStiffenersSide(i, j) = 1 Or ExtStiffenersSide(i, j) = 2 Then
                            ExtStiffeners_Width(h) = ExtStiffenersWidth(i, j)
                            h += 1
                            j += 1
                        ElseIf ExtStiffenersSide(i, j) = 3 Then
                            ExtStiffeners_Width(h) = ExtStiffenersWidth(i, j)
                            ExtStiffeners_Width(h + 1) = ExtStiffenersWidth(i, j)
                            h += 2
                            j += 1
                        End If
                    Loop
                    i += 1
                Loop

                ' Internal diaphragms give one record each, with no side split.
                NdiaphragmsAll = 0
                ' Ndiaphragms needs one count for each of the Ngirders girders. A zero count adds
                ' nothing.
                i = 0
                Do While i < Ngirders
                    j = 0
                    Do While j < Ndiaphragms(i)
                        NdiaphragmsAll += 1
                        j += 1
                    Loop
                    i += 1
                Loop

                ' Stations are listed girder by girder in entry order. Example: counts 2 and 1
                ' give three slots, and the third belongs to girder 1.
                ReDim Diaphragms_Y(NdiaphragmsAll - 1)
                i = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    Do While j < Ndiaphragms(i)
                        Diaphragms_Y(h) = Variables.Diaphragms(i, j)
                        h += 1
                        j += 1
                    Loop
                    i += 1
                Loop

                ' Diaphragms_GL pairs each station with its 0-based girder index. For counts 2 and
                ' 1 it holds 0, 0, 1, which is written as 1, 1, 2.
                ReDim Diaphragms_GL(NdiaphragmsAll - 1)
                i = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    Do While j < Ndiaphragms(i)
                        Diaphragms_GL(h) = i
                        h += 1
                        j += 1
                    Loop
                    i += 1
                Loop

                ' DTT copies each diaphragm's thickness into the same slot as its station and
                ' girder.
                ReDim DTT(NdiaphragmsAll - 1)
                i = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    Do While j < Ndiaphragms(i)
                        DTT(h) = Diaphragms_Thickness(i, j)
                        h += 1
                        j += 1
                    Loop
                    i += 1
                Loop

                ' NExtdiaphragmsAll is the number of external diaphragms over all bays. Each one
                ' produces one row with two stations.
                NExtdiaphragmsAll = 0
                i = 0
                ' External diaphragms sit between adjacent girders, so i here is a bay index and
                ' stops at Ngirders - 2. Bay i joins girder i and girder i + 1.
                Do While i < Ngirders - 1
                    j = 0
                    ' NExtdiaphragms is indexed by bay, so it needs at least Ngirders - 1 entries.
                    ' With a single girder there are no bays and the count stays 0.
                    Do While j < NExtdiaphragms(i)
                        NExtdiaphragmsAll += 1
                        j += 1
                    Loop
                    i += 1
                Loop

                ' For a curved girder the bay station is scaled onto each girder of the bay by the
                ' ratio of that girder's radius to the bay centreline radius. In bay 0 the inner
                ' girder sits at Radius and the outer at Radius + Spacing(1), with the centreline
                ' at Radius + Spacing(1)/2. For Radius = 500 and Spacing(1) = 10, tempa = 500/505
                ' = 0.9901 and tempb = 510/505 = 1.0099, so a station of 100 becomes 99.01 at end
                ' 0 and 100.99 at end 1.
                If IsCurved = 1 And CurvatureOrientation = "Left" And HasExtDiaphragms = 1 And NExtdiaphragmsAll > 0 Then
                    ' The ReDims zero-fill both arrays before the loop. If anything throws part
                    ' way through, the rows not yet reached hold 0 and the empty Catch swallows
                    ' the error.
                    Try
                        ' Column 0 holds the station on the first girder of the bay and column 1
                        ' the station on the second girder.
                        ReDim ExtDiaphragms_Y(NExtdiaphragmsAll - 1, 1)
                        ' This per-bay copy is indexed by bay and position within the bay. Its
                        ' second bound, NExtdiaphragmsAll, covers every j a single bay can reach.
                        ReDim ExtDiaphragmsGirder(Ngirders - 1, NExtdiaphragmsAll, 1)
                        ' h is the flat row for the next external diaphragm. It runs on across
                        ' bays, so rows stay in bay-then-position order, the same order
                        ' ExtDiaphragms_GL and ExtDTT use below.
                        h = 0
                        ' Only bays 0, 1 and 2 have a ratio formula. Each formula is built from
                        ' Radius and the spacings of the bays before and inside that bay.
                        For i = 0 To Ngirders - 2
                            For j = 0 To NExtdiaphragms(i) - 1
                                ' Both ratios are cleared for every diaphragm, so a value from the
                                ' previous iteration is never carried over.
                                tempa = 0
                                tempb = 0
                                If i = 0 Then
                                    ' Bay 0 takes its width from Spacing(1), bay 1 from Spacing(2)
                                    ' and bay 2 from Spacing(3). Each bay's inner radius is Radius
                                    ' plus the widths of the bays before it.
                                    tempa = (Radius / (Radius + Variables.Spacing(1) / 2))
                                    ' Bay 0 results are rounded to three decimals with Math.Round,
                                    ' whose default rounds an exact half to the even digit;
                                    ' 99.0099 becomes 99.01. Bays 1 and 2 keep the unrounded
                                    ' product.
                                    ExtDiaphragms_Y(h, 0) = Round(ExtDiaphragms(i, j) * tempa, 3)
                                    tempb = (Radius + Variables.Spacing(1)) / (Radius + Variables.Spacing(1) / 2)
                                    ExtDiaphragms_Y(h, 1) = Round(ExtDiaphragms(i, j) * tempb, 3)
                                ElseIf i = 1 Then
                                    ' Bay 1 spans from radius Radius + Spacing(1) to Radius +
                                    ' Spacing(1) + Spacing(2), with its centreline halfway. For
                                    ' Radius 500, Spacing(1) 10 and Spacing(2) 12, tempa = 510/516
                                    ' = 0.98837 and tempb = 522/516 = 1.01163. A station of 100
                                    ' becomes 98.837 and 101.163.
                                    tempa = (Radius + Variables.Spacing(1)) / (Radius + Variables.Spacing(1) + Variables.Spacing(2) / 2)
                                    ExtDiaphragms_Y(h, 0) = ExtDiaphragms(i, j) * tempa
                                    tempb = (Radius + Variables.Spacing(1) + Variables.Spacing(2)) / (Radius + Variables.Spacing(1) + Variables.Spacing(2) / 2)
                                    ExtDiaphragms_Y(h, 1) = ExtDiaphragms(i, j) * tempb
                                ElseIf i = 2 Then
                                    ' Bay 2 adds Spacing(3). With the numbers above and Spacing(3)
                                    ' 8, its edges are 522 and 530 around a centreline of 526.
                                    ' That gives tempa = 0.99240 and tempb = 1.00760.
                                    tempa = (Radius + Variables.Spacing(1) + Variables.Spacing(2)) / (Radius + Variables.Spacing(1) + Variables.Spacing(2) + Variables.Spacing(3) / 2)
                                    ExtDiaphragms_Y(h, 0) = ExtDiaphragms(i, j) * tempa
                                    tempb = (Radius + Variables.Spacing(1) + Variables.Spacing(2) + Variables.Spacing(3)) / (Radius + Variables.Spacing(1) + Variables.Spacing(2) + Variables.Spacing(3) / 2)
                                    ExtDiaphragms_Y(h, 1) = ExtDiaphragms(i, j) * tempb
                                End If
                                ' ExtDiaphragmsGirder receives the same two stations, keyed by bay
                                ' and position within the bay. Code that knows the bay and
                                ' position can read them without the flat row h.
                                ExtDiaphragmsGirder(i, j, 0) = ExtDiaphragms_Y(h, 0)
                                ExtDiaphragmsGirder(i, j, 1) = ExtDiaphragms_Y(h, 1)
                                ' h advances once per diaphragm in every bay, so after both loops
                                ' it equals NExtdiaphragmsAll.
                                h += 1
                            Next j
                        Next i
                    Catch ex As Exception
                    End Try
                ElseIf IsCurved = 1 And CurvatureOrientation = "Right" And HasExtDiaphragms = 1 And NExtdiaphragmsAll > 0 Then
                    ' The right-curvature branch sizes and fills both arrays exactly as the left
                    ' branch does. Only the bay-0 ratios differ.
                    Try
                        ReDim ExtDiaphragms_Y(NExtdiaphragmsAll - 1, 1)
                        ReDim ExtDiaphragmsGirder(Ngirders - 1, NExtdiaphragmsAll, 1)
                        h = 0
                        For i = 0 To Ngirders - 2
                            For j = 0 To NExtdiaphragms(i) - 1
                                tempa = 0
                                tempb = 0
                                If i = 0 Then
                                    ' For right curvature the two bay-0 ratios swap ends: column 0
                                    ' gets the outer ratio (greater than 1) and column 1 the inner
                                    ' ratio (less than 1). The other bays keep the same order as
                                    ' the left case.
                                    tempa = (Radius + Variables.Spacing(1)) / (Radius + Variables.Spacing(1) / 2)
                                    ' For Radius 500 and Spacing(1) 10, a station of 100 becomes
                                    ' 100.99 in column 0 and 99.01 in column 1, the mirror of the
                                    ' left case.
                                    ExtDiaphragms_Y(h, 0) = Round(ExtDiaphragms(i, j) * tempa, 3)
                                    tempb = (Radius / (Radius + Variables.Spacing(1) / 2))
                                    ExtDiaphragms_Y(h, 1) = Round(ExtDiaphragms(i, j) * tempb, 3)
                                ElseIf i = 1 Then
                                    ' Bays 1 and 2 use the same formulas as for left curvature, so
                                    ' for them column 0 keeps the inner ratio.
                                    tempa = (Radius + Variables.Spacing(1)) / (Radius + Variables.Spacing(1) + Variables.Spacing(2) / 2)
                                    ExtDiaphragms_Y(h, 0) = ExtDiaphragms(i, j) * tempa
                                    tempb = (Radius + Variables.Spacing(1) + Variables.Spacing(2)) / (Radius + Variables.Spacing(1) + Variables.Spacing(2) / 2)
                                    ExtDiaphragms_Y(h, 1) = ExtDiaphragms(i, j) * tempb
                                ElseIf i = 2 Then
                                    tempa = (Radius + Variables.Spacing(1) + Variables.Spacing(2)) / (Radius + Variables.Spacing(1) + Variables.Spacing(2) + Variables.Spacing(3) / 2)
                                    ExtDiaphragms_Y(h, 0) = ExtDiaphragms(i, j) * tempa
                                    tempb = (Radius + Variables.Spacing(1) + Variables.Spacing(2) + Variables.Spacing(3)) / (Radius + Variables.Spacing(1) + Variables.Spacing(2) + Variables.Spacing(3) / 2)
                                    ExtDiaphragms_Y(h, 1) = ExtDiaphragms(i, j) * tempb
                                End If
                                ExtDiaphragmsGirder(i, j, 0) = ExtDiaphragms_Y(h, 0)
                                ExtDiaphragmsGirder(i, j, 1) = ExtDiaphragms_Y(h, 1)
                                h += 1
                            Next j
                        Next i
                    Catch ex As Exception
                    End Try
                ElseIf IsCurved = 0 Then
                    ' The straight branch is chosen by IsCurved alone and does not look at
                    ' HasExtDiaphragms or the count. With no external diaphragms the inner loops
                    ' run zero times and the arrays are left with no rows.
                    Try
                        ' With no curvature every factor is 1, so both ends take the station
                        ' exactly as entered.
                        ReDim ExtDiaphragms_Y(NExtdiaphragmsAll - 1, 1)
                        ReDim ExtDiaphragmsGirder(Ngirders - 1, NExtdiaphragmsAll, 1)
                        h = 0
                        For i = 0 To Ngirders - 2
                            For j = 0 To NExtdiaphragms(i) - 1
                                ' Both factors are 1, so the three bay branches below produce
                                ' identical results. Each station is copied unchanged into both
                                ' columns.
                                tempa = 1
                                tempb = 1
                                If i = 0 Then
                                    ExtDiaphragms_Y(h, 0) = ExtDiaphragms(i, j) * tempa
                                    ExtDiaphragms_Y(h, 1) = ExtDiaphragms(i, j) * tempb
                                ElseIf i = 1 Then
                                    ExtDiaphragms_Y(h, 0) = ExtDiaphragms(i, j) * tempa
                                    ExtDiaphragms_Y(h, 1) = ExtDiaphragms(i, j) * tempb
                                ElseIf i = 2 Then
                                    ExtDiaphragms_Y(h, 0) = ExtDiaphragms(i, j) * tempa
                                    ExtDiaphragms_Y(h, 1) = ExtDiaphragms(i, j) * tempb
                                End If
                                ExtDiaphragmsGirder(i, j, 0) = ExtDiaphragms_Y(h, 0)
                                ExtDiaphragmsGirder(i, j, 1) = ExtDiaphragms_Y(h, 1)
                                h += 1
                            Next j
                        Next i
                    Catch ex As Exception
                    End Try
                End If

                ' The stored value is the 0-based bay index. It is written with +1, so the bay
                ' between girders 1 and 2 appears as 1.
                ReDim ExtDiaphragms_GL(NExtdiaphragmsAll - 1)
                ' This walk uses the same bay-then-position order as the location rows, so
                ' ExtDiaphragms_GL(h) names the bay of row h.
                i = 0
                h = 0
                Do While i < Ngirders - 1
                    j = 0
                    Do While j < NExtdiaphragms(i)
                        ExtDiaphragms_GL(h) = i
                        h += 1
                        j += 1
                    Loop
                    i += 1
                Loop

                ' ExtDTT takes one thickness per external diaphragm, in the same row order as the
                ' locations and bay numbers.
                ReDim ExtDTT(NExtdiaphragmsAll - 1)
                i = 0
                h = 0
                Do While i < Ngirders - 1
                    j = 0
                    Do While j < NExtdiaphragms(i)
                        ExtDTT(h) = ExtDiaphragms_Thickness(i, j)
                        h += 1
                        j += 1
                    Loop
                    i += 1
                Loop

                ' Nkframes gives the K-frame count per girder. Their sum sizes every K-frame array
                ' below.
                NkframesAll = 0
                i = 0
                Do While i < Ngirders
                    j = 0
                    Do While j < Nkframes(i)
                        NkframesAll += 1
                        j += 1
                    Loop
                    i += 1
                Loop

                ' Kframes_Y holds stations in girder-then-entry order. Each is scaled ×12 when
                ' written.
                ReDim Kframes_Y(NkframesAll - 1)
                i = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    Do While j < Nkframes(i)
                        Kframes_Y(h) = Variables.Kframes(i, j)
                        h += 1
                        j += 1
                    Loop
                    i += 1
                Loop

                ' Kframes_GL stores each frame's 0-based girder index, and 1 is added when it is
                ' written.
                ReDim Kframes_GL(NkframesAll - 1)
                i = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    Do While j < Nkframes(i)
                        Kframes_GL(h) = i
                        h += 1
                        j += 1
                    Loop
                    i += 1
                Loop

                ' Kframes_Type copies each frame's type value as entered, and the value is written
                ' unchanged.
                ReDim Kframes_Type(NkframesAll - 1)
                i = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    Do While j < Nkframes(i)
                        Kframes_Type(h) = KframesType(i, j)
                        h += 1
                        j += 1
                    Loop
                    i += 1
                Loop

                ' The activation flags follow the same girder-then-frame order as Kframes_Y, so
                ' index h matches across all K-frame arrays.
                ReDim ActivateKF(NkframesAll - 1)
                ' This pass uses For loops where the others use Do While, but the visit order is
                ' the same girder-then-frame order. A girder with zero frames adds no slot,
                ' because For j = 0 To -1 runs zero times.
                h = 0
                For i = 0 To Ngirders - 1
                    For j = 0 To Nkframes(i) - 1
                        ActivateKF(h) = ActivateKFGirder(i, j)
                        h += 1
                    Next j
                Next i

                ' X-frames follow the K-frame layout: one count, then location, girder, type and
                ' activation arrays filled in matching order.
                NxframesAll = 0
                i = 0
                Do While i < Ngirders
                    j = 0
                    Do While j < Nxframes(i)
                        NxframesAll += 1
                        j += 1
                    Loop
                    i += 1
                Loop

                ' Xframes_Y lists X-frame stations girder by girder. They are scaled ×12 only when
                ' written.
                ReDim Xframes_Y(NxframesAll - 1)
                i = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    Do While j < Nxframes(i)
                        Xframes_Y(h) = Xframes(i, j)
                        h += 1
                        j += 1
                    Loop
                    i += 1
                Loop

                ' Xframes_GL stores 0-based girder indexes, which are written with 1 added.
                ReDim Xframes_GL(NxframesAll - 1)
                i = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    Do While j < Nxframes(i)
                        Xframes_GL(h) = i
                        h += 1
                        j += 1
                    Loop
                    i += 1
                Loop

                ' X-frame type values are copied as entered.
                ReDim Xframes_Type(NxframesAll - 1)
                i = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    Do While j < Nxframes(i)
                        Xframes_Type(h) = XframesType(i, j)
                        h += 1
                        j += 1
                    Loop
                    i += 1
                Loop

                ' One activation flag is copied per X-frame, in the same girder-then-frame order
                ' as Xframes_Y.
                ReDim ActivateXF(NxframesAll - 1)
                h = 0
                For i = 0 To Ngirders - 1
                    For j = 0 To Nxframes(i) - 1
                        ActivateXF(h) = ActivateXFGirder(i, j)
                        h += 1
                    Next j
                Next i

                ' This count and the girder-line, type and activation passes walk all Ngirders
                ' entries of NExtKframes. The location passes below walk only bays 0 to Ngirders -
                ' 2.
                NExtKframesAll = 0
                i = 0
                Do While i < Ngirders
                    j = 0
                    Do While j < NExtKframes(i)
                        NExtKframesAll += 1
                        j += 1
                    Loop
                    i += 1
                Loop

                ' External K-frames use the same radius-ratio mapping as external diaphragms. For
                ' Radius 500 and Spacing(1) 10, a bay-0 station of 100 becomes 99.01 on the inner
                ' girder and 100.99 on the outer one.
                If IsCurved = 1 And CurvatureOrientation = "Left" And HasExtKframes = 1 And NExtKframesAll > 0 Then
                    ' As with external diaphragms, an exception inside leaves the rows not yet
                    ' reached at zero, and the exception is ignored.
                    Try
                        ' Column 0 and column 1 hold the frame's station on the first and second
                        ' girder of its bay.
                        ReDim ExtKframes_Y(NExtKframesAll - 1, 1)
                        ' ExtKframesGirder is keyed by bay, position within the bay and end, and
                        ' receives the same values as the flat row.
                        ReDim ExtKframesGirder(Ngirders - 1, NExtKframesAll, 1)
                        h = 0
                        For i = 0 To Ngirders - 2
                            For j = 0 To NExtKframes(i) - 1
                                tempa = 0
                                tempb = 0
                                If i = 0 Then
                                    tempa = (Radius / (Radius + Variables.Spacing(1) / 2))
                                    ' Only bay 0 is rounded to three decimals. Bays 1 and 2 keep
                                    ' the full product.
                                    ExtKframes_Y(h, 0) = Round(ExtKframes(i, j) * tempa, 3)
                                    tempb = (Radius + Variables.Spacing(1)) / (Radius + Variables.Spacing(1) / 2)
                                    ExtKframes_Y(h, 1) = Round(ExtKframes(i, j) * tempb, 3)
                                ElseIf i = 1 Then
                                    tempa = (Radius + Variables.Spacing(1)) / (Radius + Variables.Spacing(1) + Variables.Spacing(2) / 2)
                                    ' For Radius 500, Spacing(1) 10 and Spacing(2) 12, bay 1
                                    ' scales a station of 100 to 98.837 and 101.163, with no
                                    ' rounding.
                                    ExtKframes_Y(h, 0) = ExtKframes(i, j) * tempa
                                    tempb = (Radius + Variables.Spacing(1) + Variables.Spacing(2)) / (Radius + Variables.Spacing(1) + Variables.Spacing(2) / 2)
                                    ExtKframes_Y(h, 1) = ExtKframes(i, j) * tempb
                                ElseIf i = 2 Then
                                    tempa = (Radius + Variables.Spacing(1) + Variables.Spacing(2)) / (Radius + Variables.Spacing(1) + Variables.Spacing(2) + Variables.Spacing(3) / 2)
                                    ExtKframes_Y(h, 0) = ExtKframes(i, j) * tempa
                                    tempb = (Radius + Variables.Spacing(1) + Variables.Spacing(2) + Variables.Spacing(3)) / (Radius + Variables.Spacing(1) + Variables.Spacing(2) + Variables.Spacing(3) / 2)
                                    ExtKframes_Y(h, 1) = ExtKframes(i, j) * tempb
                                End If
                                ' Both columns are mirrored into ExtKframesGirder before h moves
                                ' on to the next frame.
                                ExtKframesGirder(i, j, 0) = ExtKframes_Y(h, 0)
                                ExtKframesGirder(i, j, 1) = ExtKframes_Y(h, 1)
                                h += 1
                            Next j
                        Next i
                    Catch ex As Exception
                    End Try
                ElseIf IsCurved = 1 And CurvatureOrientation = "Right" And HasExtKframes = 1 And NExtKframesAll > 0 Then
                    ' Right curvature swaps only the bay-0 ratios, as it does for external
                    ' diaphragms.
                    Try
                        ReDim ExtKframes_Y(NExtKframesAll - 1, 1)
                        ReDim ExtKframesGirder(Ngirders - 1, NExtKframesAll, 1)
                        h = 0
                        For i = 0 To Ngirders - 2
                            For j = 0 To NExtKframes(i) - 1
                                tempa = 0
                                tempb = 0
                                If i = 0 Then
                                    ' Column 0 gets the outer ratio, so for Radius 500 and
                                    ' Spacing(1) 10 a station of 100 becomes 100.99.
                                    tempa = (Radius + Variables.Spacing(1)) / (Radius + Variables.Spacing(1) / 2)
                                    ExtKframes_Y(h, 0) = Round(ExtKframes(i, j) * tempa, 3)
                                    tempb = (Radius / (Radius + Variables.Spacing(1) / 2))
                                    ExtKframes_Y(h, 1) = Round(ExtKframes(i, j) * tempb, 3)
                                ElseIf i = 1 Then
                                    tempa = (Radius + Variables.Spacing(1)) / (Radius + Variables.Spacing(1) + Variables.Spacing(2) / 2)
                                    ExtKframes_Y(h, 0) = ExtKframes(i, j) * tempa
                                    tempb = (Radius + Variables.Spacing(1) + Variables.Spacing(2)) / (Radius + Variables.Spacing(1) + Variables.Spacing(2) / 2)
                                    ExtKframes_Y(h, 1) = ExtKframes(i, j) * tempb
                                ElseIf i = 2 Then
                                    tempa = (Radius + Variables.Spacing(1) + Variables.Spacing(2)) / (Radius + Variables.Spacing(1) + Variables.Spacing(2) + Variables.Spacing(3) / 2)
                                    ExtKframes_Y(h, 0) = ExtKframes(i, j) * tempa
                                    tempb = (Radius + Variables.Spacing(1) + Variables.Spacing(2) + Variables.Spacing(3)) / (Radius + Variables.Spacing(1) + Variables.Spacing(2) + Variables.Spacing(3) / 2)
                                    ExtKframes_Y(h, 1) = ExtKframes(i, j) * tempb
                                End If
                                ExtKframesGirder(i, j, 0) = ExtKframes_Y(h, 0)
                                ExtKframesGirder(i, j, 1) = ExtKframes_Y(h, 1)
                                h += 1
                            Next j
                        Next i
                    Catch ex As Exception
                    End Try
                ElseIf IsCurved = 0 Then
                    ' The straight case copies every station unchanged into both columns and both
                    ' arrays.
                    Try
                        ReDim ExtKframes_Y(NExtKframesAll - 1, 1)
                        ReDim ExtKframesGirder(Ngirders - 1, NExtKframesAll, 1)
                        h = 0
                        For i = 0 To Ngirders - 2
                            For j = 0 To NExtKframes(i) - 1
                                tempa = 1
                                tempb = 1
                                If i = 0 Then
                                    ExtKframes_Y(h, 0) = ExtKframes(i, j) * tempa
                                    ExtKframes_Y(h, 1) = ExtKframes(i, j) * tempb
                                ElseIf i = 1 Then
                                    ExtKframes_Y(h, 0) = ExtKframes(i, j) * tempa
                                    ExtKframes_Y(h, 1) = ExtKframes(i, j) * tempb
                                ElseIf i = 2 Then
                                    ExtKframes_Y(h, 0) = ExtKframes(i, j) * tempa
                                    ExtKframes_Y(h, 1) = ExtKframes(i, j) * tempb
                                End If
                                ExtKframesGirder(i, j, 0) = ExtKframes_Y(h, 0)
                                ExtKframesGirder(i, j, 1) = ExtKframes_Y(h, 1)
                                h += 1
                            Next j
                        Next i
                    Catch ex As Exception
                    End Try
                End If

                ' ExtKframes_GL holds each frame's index i from the same walk as the count, so it
                ' has exactly NExtKframesAll slots.
                ReDim ExtKframes_GL(NExtKframesAll - 1)
                i = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    Do While j < NExtKframes(i)
                        ExtKframes_GL(h) = i
                        h += 1
                        j += 1
                    Loop
                    i += 1
                Loop

                ' ExtKframes_Type is filled in the same order as ExtKframes_GL.
                ReDim ExtKframes_Type(NExtKframesAll - 1)
                i = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    Do While j < NExtKframes(i)
                        ExtKframes_Type(h) = ExtKframesType(i, j)
                        h += 1
                        j += 1
                    Loop
                    i += 1
                Loop

                ' The activation flags follow the girder-line order, one flag per external
                ' K-frame.
                ReDim ActivateExtKF(NExtKframesAll - 1)
                h = 0
                For i = 0 To Ngirders - 1
                    For j = 0 To NExtKframes(i) - 1
                        ActivateExtKF(h) = ActivateExtKFGirder(i, j)
                        h += 1
                    Next j
                Next i

                ' The support count is reset here and rebuilt from Nsupports. The SUPPORTS section
                ' writes this value as its number.
                NsupportsAll = 0
                ' If Nsupports was never allocated, NsupportsAll stays 0 and the Supports arrays
                ' are not resized. The SUPPORTS section then writes a count of 0 and no rows.
                If Not Nsupports Is Nothing Then
                    i = 0
                    Do While i < Ngirders
                        ' The per-girder counts are added directly, so the total is the sum of
                        ' Nsupports(0) to Nsupports(Ngirders - 1).
                        NsupportsAll += Nsupports(i)
                        i += 1
                    Loop

                    ' Supports_Y gathers each girder's support stations in order. Example: with 2,
                    ' 0 and 1 supports on three girders, the three slots come from girder 0,
                    ' girder 0 and girder 2.
                    ReDim Supports_Y(NsupportsAll - 1)
                    i = 0
                    j = 0
                    h = 0
                    Do While i < Ngirders
                        j = 0
                        ' The guard skips girders with no supports. The inner loop would run zero
                        ' times anyway, so the result is the same either way.
                        If Nsupports(i) > 0 Then
                            Do While j < Nsupports(i)
                                Supports_Y(h) = Variables.Supports(i, j)
                                h += 1
                                j += 1
                            Loop
                        End If
                        i += 1
                    Loop

                    ' For that example Supports_GL holds 0, 0, 2, which is written as 1, 1, 3.
                    ReDim Supports_GL(NsupportsAll - 1)
                    i = 0
                    j = 0
                    h = 0
                    Do While i < Ngirders
                        j = 0
                        If Nsupports(i) > 0 Then
                            Do While j < Nsupports(i)
                                Supports_GL(h) = i
                                h += 1
                                j += 1
                            Loop
                        End If
                        i += 1
                    Loop

                    ' Supports_Type carries each support's type code through unchanged.
                    ReDim Supports_Type(NsupportsAll - 1)
                    i = 0
                    j = 0
                    h = 0
                    Do While i < Ngirders
                        j = 0
                        If Nsupports(i) > 0 Then
                            Do While j < Nsupports(i)
                                Supports_Type(h) = SupportsType(i, j)
                                h += 1
                                j += 1
                            Loop
                        End If
                        i += 1
                    Loop
                End If

                ' NlateralTrussesAll and NstrutsAll are not recounted in this routine. They must
                ' already equal the sum of the per-girder counts, or these loops run past the
                ' arrays.
                ReDim Lateral_T_Y(NlateralTrussesAll - 1, 1)
                ' h restarts for lateral trusses, and the per-girder NlateralTrusses counts drive
                ' the walk.
                h = 0
                For i = 0 To Ngirders - 1
                    For j = 0 To NlateralTrusses(i) - 1
                        ' Each truss has a start station in column 0 and an end station in column
                        ' 1. The writer emits the two columns as separate blocks, each scaled ×12.
                        Lateral_T_Y(h, 0) = Variables.LateralTrusses(i, j, 0)
                        Lateral_T_Y(h, 1) = Variables.LateralTrusses(i, j, 1)
                        h += 1
                    Next j
                Next i

                ' Lateral_T_GL stores the 0-based girder index, which is written with 1 added.
                ReDim Lateral_T_GL(NlateralTrussesAll - 1)
                h = 0
                For i = 0 To Ngirders - 1
                    For j = 0 To NlateralTrusses(i) - 1
                        Lateral_T_GL(h) = i
                        h += 1
                    Next j
                Next i

                ' Orientation values are copied as entered and written unchanged.
                ReDim Lateral_T_Orientation(NlateralTrussesAll - 1)
                h = 0
                For i = 0 To Ngirders - 1
                    For j = 0 To NlateralTrusses(i) - 1
                        Lateral_T_Orientation(h) = LateralTrussesOrientation(i, j)
                        h += 1
                    Next j
                Next i

                ' Each strut has a single station, gathered in girder-then-entry order.
                ReDim Struts_Y(NstrutsAll - 1)
                h = 0
                For i = 0 To Ngirders - 1
                    For j = 0 To Nstruts(i) - 1
                        Struts_Y(h) = Variables.Struts(i, j)
                        h += 1
                    Next j
                Next i

                ' Struts_GL stores 0-based girder indexes, which gain 1 on write.
                ReDim Struts_GL(NstrutsAll - 1)
                h = 0
                For i = 0 To Ngirders - 1
                    For j = 0 To Nstruts(i) - 1
                        Struts_GL(h) = i
                        h += 1
                    Next j
                Next i

                ' Temporary support counts are summed per girder. A girder with zero adds nothing
                ' and is skipped in the copy loops below.
                NtempSupportsAll = 0
                ' NtempSupports needs one count per girder.
                i = 0
                Do While i < Ngirders
                    NtempSupportsAll += NtempSupports(i)
                    i += 1
                Loop

                ' TempSupports_Y gathers temporary support stations in girder order. They are
                ' written ×12.
                ReDim TempSupports_Y(NtempSupportsAll - 1)
                i = 0
                j = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    If NtempSupports(i) > 0 Then
                        Do While j < NtempSupports(i)
                            TempSupports_Y(h) = Variables.TempSupports(i, j)
                            h += 1
                            j += 1
                        Loop
                    End If
                    i += 1
                Loop


                ' TempSupports_GL stores 0-based girder indexes, which are written with 1 added.
                ReDim TempSupports_GL(NtempSupportsAll - 1)
                i = 0
                j = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    If NtempSupports(i) > 0 Then
                        Do While j < NtempSupports(i)
                            TempSupports_GL(h) = i
                            h += 1
                            j += 1
                        Loop
                    End If
                    i += 1
                Loop


                ' The shore-or-hold value is copied per support and written as stored.
                ReDim TempSupports_ShoreOrHold(NtempSupportsAll - 1)
                i = 0
                j = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    If NtempSupports(i) > 0 Then
                        Do While j < NtempSupports(i)
                            TempSupports_ShoreOrHold(h) = TempSupportsShoreOrHold(i, j)
                            h += 1
                            j += 1
                        Loop
                    End If
                    i += 1
                Loop

                ' TempSupports_Mag is copied per support, with no scaling here or on write.
                ReDim TempSupports_Mag(NtempSupportsAll - 1)
                i = 0
                j = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    If NtempSupports(i) > 0 Then
                        Do While j < NtempSupports(i)
                            TempSupports_Mag(h) = TempSupportsMag(i, j)
                            h += 1
                            j += 1
                        Loop
                    End If
                    i += 1
                Loop

                ' The point-load total also sets rows of the default load-combination arrays and
                ' bounds the LOAD COMBINATIONS loop.
                NpointloadsAll = 0
                i = 0
                Do While i < Ngirders
                    NpointloadsAll += NpointLoads(i)
                    i += 1
                Loop

                ReDim PointLoads_GL(NpointloadsAll - 1)
                i = 0
                j = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    If NpointLoads(i) > 0 Then
                        Do While j < NpointLoads(i)
                            ' These girder numbers are stored 1-based (i + 1) and written
                            ' unchanged. Point loads, uniform loads, springs and general boundary
                            ' conditions follow this rule. Supports, stiffeners, diaphragms,
                            ' frames, trusses and struts store 0-based indexes and add 1 when
                            ' written. Keep each array on its own side of this split, or girder
                            ' numbers in the file shift by one.
                            PointLoads_GL(h) = i + 1
                            h += 1
                            j += 1
                        Loop
                    End If
                    i += 1
                Loop

                ' Slot 0 of Variables.PointLoads is copied as the station. The next three passes
                ' copy slots 1, 2 and 3 in the order the POINT LOADS section writes them.
                ReDim PointLoads_Y(NpointloadsAll - 1)
                i = 0
                j = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    If NpointLoads(i) > 0 Then
                        Do While j < NpointLoads(i)
                            PointLoads_Y(h) = Variables.PointLoads(i, j, 0)
                            h += 1
                            j += 1
                        Loop
                    End If
                    i += 1
                Loop

                ' Slot 1 is copied as the cross-sectional location.
                ReDim PointLoads_XS(NpointloadsAll - 1)
                i = 0
                j = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    If NpointLoads(i) > 0 Then
                        Do While j < NpointLoads(i)
                            PointLoads_XS(h) = Variables.PointLoads(i, j, 1)
                            h += 1
                            j += 1
                        Loop
                    End If
                    i += 1
                Loop


                ' Slot 2 is copied as the magnitude.
                ReDim PointLoads_MAG(NpointloadsAll - 1)
                i = 0
                j = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    If NpointLoads(i) > 0 Then
                        Do While j < NpointLoads(i)
                            PointLoads_MAG(h) = Variables.PointLoads(i, j, 2)
                            h += 1
                            j += 1
                        Loop
                    End If
                    i += 1
                Loop


                ' Slot 3 is copied as the direction.
                ReDim PointLoads_DIR(NpointloadsAll - 1)
                i = 0
                j = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    If NpointLoads(i) > 0 Then
                        Do While j < NpointLoads(i)
                            PointLoads_DIR(h) = Variables.PointLoads(i, j, 3)
                            h += 1
                            j += 1
                        Loop
                    End If
                    i += 1
                Loop

                ' NuniformLoadsAll also adds rows to the load-combination arrays.
                NuniformLoadsAll = 0
                i = 0
                Do While i < Ngirders
                    NuniformLoadsAll += NuniformLoads(i)
                    i += 1
                Loop


                ' Uniform-load girder numbers are stored 1-based, like point loads, and are
                ' written without adding 1.
                ReDim UniformLoads_GL_G(NuniformLoadsAll - 1)
                i = 0
                j = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    If NuniformLoads(i) > 0 Then
                        Do While j < NuniformLoads(i)
                            UniformLoads_GL_G(h) = i + 1
                            h += 1
                            j += 1
                        Loop
                    End If
                    i += 1
                Loop

                ReDim UniformLoads_GL_G(NuniformLoadsAll - 1)
                i = 0
                j = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    If NuniformLoads(i) > 0 Then
                        Do While j < NuniformLoads(i)
                            UniformLoads_GL_G(h) = i + 1
                            h += 1
                            j += 1
                        Loop
                    End If
                    i += 1
                Loop

                ' UniformLoads_XS_G takes each load's value from UniformLoads_XS and is written
                ' under the "flange" label.
                ReDim UniformLoads_XS_G(NuniformLoadsAll - 1)
                i = 0
                j = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    If NuniformLoads(i) > 0 Then
                        Do While j < NuniformLoads(i)
                            UniformLoads_XS_G(h) = UniformLoads_XS(i, j)
                            h += 1
                            j += 1
                        Loop
                    End If
                    i += 1
                Loop

                ' Magnitudes are stored as entered. The division by 144 happens only when they are
                ' written.
                ReDim UniformLoads_Mag_G(NuniformLoadsAll - 1)
                i = 0
                j = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    If NuniformLoads(i) > 0 Then
                        Do While j < NuniformLoads(i)
                            UniformLoads_Mag_G(h) = UniformLoads_Mag(i, j)
                            h += 1
                            j += 1
                        Loop
                    End If
                    i += 1
                Loop

                ' Each load has two columns: column 0 is the start station and column 1 is the end
                ' station, both from Variables.UniformLoads.
                ReDim UniformLoads_Y(NuniformLoadsAll - 1, 1)
                i = 0
                j = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    If NuniformLoads(i) > 0 Then
                        Do While j < NuniformLoads(i)
                            UniformLoads_Y(h, 0) = Variables.UniformLoads(i, j, 0)
                            UniformLoads_Y(h, 1) = Variables.UniformLoads(i, j, 1)
                            h += 1
                            j += 1
                        Loop
                    End If
                    i += 1
                Loop

                ' Nsprings holds the count per girder. The total also bounds the spring rows of
                ' SPRINGS_ACTIVATION.
                NspringsAll = 0
                i = 0
                Do While i < Ngirders
                    NspringsAll += Nsprings(i)
                    i += 1
                Loop

                ' Spring girder numbers are stored 1-based and are written without adding 1.
                ReDim Springs_GL(NspringsAll - 1)
                i = 0
                j = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    If Nsprings(i) > 0 Then
                        Do While j < Nsprings(i)
                            Springs_GL(h) = i + 1
                            h += 1
                            j += 1
                        Loop
                    End If
                    i += 1
                Loop

                ' Slot 0 of Variables.Springs is the station, which is written ×12.
                ReDim Springs_Y(NspringsAll - 1)
                i = 0
                j = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    If Nsprings(i) > 0 Then
                        Do While j < Nsprings(i)
                            Springs_Y(h) = Variables.Springs(i, j, 0)
                            h += 1
                            j += 1
                        Loop
                    End If
                    i += 1
                Loop

                ' Slot 1 is the cross-sectional location, which is written unscaled.
                ReDim Springs_XS(NspringsAll - 1)
                i = 0
                j = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    If Nsprings(i) > 0 Then
                        Do While j < Nsprings(i)
                            Springs_XS(h) = Variables.Springs(i, j, 1)
                            h += 1
                            j += 1
                        Loop
                    End If
                    i += 1
                Loop

                ' Slot 2 is the magnitude.
                ReDim Springs_MAG(NspringsAll - 1)
                i = 0
                j = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    If Nsprings(i) > 0 Then
                        Do While j < Nsprings(i)
                            Springs_MAG(h) = Variables.Springs(i, j, 2)
                            h += 1
                            j += 1
                        Loop
                    End If
                    i += 1
                Loop

                ' Slot 3 is the direction.
                ReDim Springs_DIR(NspringsAll - 1)
                i = 0
                j = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    If Nsprings(i) > 0 Then
                        Do While j < Nsprings(i)
                            Springs_DIR(h) = Variables.Springs(i, j, 3)
                            h += 1
                            j += 1
                        Loop
                    End If
                    i += 1
                Loop


                ' NaddSupports gives the general boundary condition count for each girder.
                NAddSupportsAll = 0
                i = 0
                Do While i < Ngirders
                    NAddSupportsAll += NaddSupports(i)
                    i += 1
                Loop

                ' General boundary condition girder numbers are stored 1-based and are written
                ' without adding 1.
                ReDim AddSupports_GL(NAddSupportsAll - 1)
                i = 0
                j = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    If NaddSupports(i) > 0 Then
                        Do While j < NaddSupports(i)
                            AddSupports_GL(h) = i + 1
                            h += 1
                            j += 1
                        Loop
                    End If
                    i += 1
                Loop


                ' Slot 0 of AddSupports is the station, which is written ×12.
                ReDim AddSupports_Y(NAddSupportsAll - 1)
                i = 0
                j = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    If NaddSupports(i) > 0 Then
                        Do While j < NaddSupports(i)
                            AddSupports_Y(h) = AddSupports(i, j, 0)
                            h += 1
                            j += 1
                        Loop
                    End If
                    i += 1
                Loop

                ' Slot 1 is the cross-sectional location.
                ReDim AddSupports_XS(NAddSupportsAll - 1)
                i = 0
                j = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    If NaddSupports(i) > 0 Then
                        Do While j < NaddSupports(i)
                            AddSupports_XS(h) = AddSupports(i, j, 1)
                            h += 1
                            j += 1
                        Loop
                    End If
                    i += 1
                Loop

                ' Slot 2 is the direction.
                ReDim AddSupports_DIR(NAddSupportsAll - 1)
                i = 0
                j = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    If NaddSupports(i) > 0 Then
                        Do While j < NaddSupports(i)
                            AddSupports_DIR(h) = AddSupports(i, j, 2)
                            h += 1
                            j += 1
                        Loop
                    End If
                    i += 1
                Loop

                ' Slot 3 is the angle, which is written as stored.
                ReDim AddSupports_ANG(NAddSupportsAll - 1)
                i = 0
                j = 0
                h = 0
                Do While i < Ngirders
                    j = 0
                    If NaddSupports(i) > 0 Then
                        Do While j < NaddSupports(i)
                            AddSupports_ANG(h) = AddSupports(i, j, 3)
                            h += 1
                            j += 1
                        Loop
                    End If
                    i += 1
                Loop

            Catch ex As Exception
            End Try
        End If

        ' If no load combination was set, the self-weight row gets ones for every analysis step
        ' and every pour, with each entry active, and each load's row stays 0, as the combinations
        ' form starts it. Example: Nanalyses 3 and Npours 2 give five columns, the self-weight
        ' holding coefficient 1 and flag 1. An array that already exists is kept at whatever size
        ' it has.
        Try
            If Coefficients Is Nothing Then
                ' Rows run from 0 to the load total, so there is one more row than there are
                ' loads. Example: 2 point, 1 wind, 0 uniform and 1 thermal loads give rows 0 to 4.
                ' ActivateLoad is reallocated in the same step, so it is replaced here even if it
                ' already held values.
                ReDim Coefficients(NpointloadsAll + NWindLoads + NuniformLoadsAll + NThermalLoads, Nanalyses + Npours - 1)
                ReDim ActivateLoad(NpointloadsAll + NWindLoads + NuniformLoadsAll + NThermalLoads, Nanalyses + Npours - 1)
                ' dxy walks every column, so the default turns on row 0 for all analysis steps and
                ' pours.
                Dim dxy As Integer
                For dxy = 0 To Nanalyses + Npours - 1
                    Coefficients(0, dxy) = 1
                    ActivateLoad(0, dxy) = 1
                Next dxy
            End If
        Catch ex As Exception
        End Try

        '*****************************************************************************************
        '***********************_____Writes_the_Input_File_to_the_directory______*****************
        '*****************************************************************************************
        OutputFile = New StreamWriter(InputName, False)
        ' There is no Catch here, so an exception from a write leaves the file holding only what
        ' was written so far. The Finally still closes it, and the exception passes on to the
        ' caller. Numbers are formatted with the current culture, which is the default for
        ' Convert.ToString and WriteLine on numeric values.
        Try
        ' The first line is free text. The section keywords, the indentation and the blank lines
        ' that follow form the file layout, so their order must stay as written.
        OutputFile.WriteLine("This is the input file required for the FORTRAN processor")
        OutputFile.WriteLine()

        ' Scalar sections are written as a keyword line, a value line and a blank line.
        OutputFile.WriteLine("ISTAPERED")
        OutputFile.WriteLine(IsTapered)
        OutputFile.WriteLine()
        OutputFile.WriteLine("HASDAPPEDENDS")
        OutputFile.WriteLine(HasDappedEnds)
        OutputFile.WriteLine()

        OutputFile.WriteLine("ISCURVED")
        OutputFile.WriteLine(IsCurved)
        OutputFile.WriteLine()
        OutputFile.WriteLine("RADIUS")
        ' If anything inside throws, the orientation line is not written and the RADIUS block
        ' holds one value instead of two.
        Try
            ' Radius is converted from feet to inches; 500 becomes 6000.
            OutputFile.WriteLine(Radius * 12)
            ' The orientation code follows the radius: 1 for "Left", 2 for "Right" and 0 for any
            ' other value, including a straight layout.
            If CurvatureOrientation = "Left" Then
                OutputFile.WriteLine("1")
            ElseIf CurvatureOrientation = "Right" Then
                OutputFile.WriteLine("2")
            Else
                OutputFile.WriteLine("0")
            End If
        Catch ex As Exception
        End Try
        OutputFile.WriteLine()

        OutputFile.WriteLine("SKEW")
        ' Skew is converted from degrees to radians, and its sign is flipped only for right
        ' curvature. A 30-degree skew writes 0.5236, or -0.5236 when the curve turns right.
        If CurvatureOrientation <> "Right" Then
            OutputFile.WriteLine(Variables.Skew * PI / 180.0)
        Else 'just negative for right
            OutputFile.WriteLine(-Variables.Skew * PI / 180.0)
        End If
        OutputFile.WriteLine()

        OutputFile.WriteLine("NGIRDERS")
        ' NGIRDERS sets how many values the per-girder blocks that follow must hold, such as
        ' LENGTHS and SPACING.
        OutputFile.WriteLine(Ngirders)
        OutputFile.WriteLine()

        OutputFile.WriteLine("LENGTHS")
        For i = 0 To (Ngirders - 1)
            ' Each girder length is converted from feet to inches; 100 writes 1200.
            OutputFile.WriteLine(Lengths(i) * 12)
        Next i
        OutputFile.WriteLine()

        OutputFile.WriteLine("SPACING")
        ' A failure in here leaves the SPACING block short, and writing carries on with DECK.
        Try
            If CurvatureOrientation <> "Right" Then
                For i = 0 To (Ngirders - 1)
                    ' One spacing is written per girder, indexes 0 to Ngirders - 1, so Spacing
                    ' needs Ngirders entries.
                    OutputFile.WriteLine(Convert.ToString((Variables.Spacing(i) * 12)))
                Next i
            Else 'Switch the order so it lines up in the program
                ' For right curvature the first spacing stays in place and the rest are written in
                ' reverse. Example with four girders: Spacing(0), Spacing(3), Spacing(2),
                ' Spacing(1). Each value goes out ×12.
                For i = 0 To (Ngirders - 1)
                    If i = 0 Then
                        OutputFile.WriteLine(Convert.ToString(Variables.Spacing(i) * 12)) 'Preserve First Space between girders 1 and 2
                    Else
                        ' For i from 1 upward, the index Ngirders - 1 - (i - 1) counts down from
                        ' Ngirders - 1 to 1. With three girders, i = 1 reads Spacing(2) and i = 2
                        ' reads Spacing(1).
                        OutputFile.WriteLine(Convert.ToString(Variables.Spacing(Ngirders - 1 - (i - 1)) * 12)) 'The rest of the spaces switched so girder two is the first and the last is the last
                    End If
                Next i
            End If
        Catch ex As Exception
        End Try
        OutputFile.WriteLine()

        OutputFile.WriteLine("DECK")
        ' DeckElevation and DT are written as stored. Only the two overhang widths are scaled ×12.
        OutputFile.WriteLine(DeckElevation)
        OutputFile.WriteLine(DT)
        ' The overhang widths become inches; 3 writes 36.
        OutputFile.WriteLine(LeftOverhangWidth * 12)
        OutputFile.WriteLine(RightOverhangWidth * 12)
        OutputFile.WriteLine()

        ' The section writes E, Nu, the scaled GammaS, fc, NuC, the scaled GammaC, GravityAdvanced
        ' and GravityOrientation, one per line, with no labels between them.
        OutputFile.WriteLine("MATERIAL")
        OutputFile.WriteLine(E)
        OutputFile.WriteLine(Nu)
        ' Unit weight is divided by 1728 (cubic inches per cubic foot) and then by 1000. A steel
        ' value of 490 writes about 0.0002836, and the concrete value 150 writes about 0.0000868.
        OutputFile.WriteLine(GammaS / 1728.0 / 1000.0)
        OutputFile.WriteLine(fc)
        OutputFile.WriteLine(NuC)
        OutputFile.WriteLine(GammaC / 1728.0 / 1000.0)
        OutputFile.WriteLine(GravityAdvanced)
        OutputFile.WriteLine(GravityOrientation)
        OutputFile.WriteLine()

        OutputFile.WriteLine("SUPPORTS")
        OutputFile.WriteLine()
        ' The indented labels inside member sections are written literally, and each is followed
        ' by its block of values.
        OutputFile.WriteLine("   number")
        ' Each member section writes its count first, then one block per field, with one indented
        ' value per line. Every block must list exactly the count written here.
        OutputFile.WriteLine("   " & Convert.ToString(NsupportsAll))
        OutputFile.WriteLine()
        OutputFile.WriteLine("   location")
        ' The location block loops NsupportsAll times. When Nsupports was never allocated that
        ' count is zero, so Supports_Y is not read.
        For i = 0 To (NsupportsAll - 1)
            ' Support stations are converted from feet to inches; 60 writes 720.
            OutputFile.WriteLine("   " & Convert.ToString(Supports_Y(i) * 12))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   girder line")
        For i = 0 To (NsupportsAll - 1)
            ' Supports_GL holds 0-based girder indexes, so 1 is added to write girder numbers
            ' starting at 1.
            OutputFile.WriteLine("   " & Convert.ToString(Supports_GL(i) + 1))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   type")
        For i = 0 To (NsupportsAll - 1)
            ' Type codes are written as stored, with no offset.
            OutputFile.WriteLine("   " & Convert.ToString(Supports_Type(i)))
        Next i
        OutputFile.WriteLine()

        OutputFile.WriteLine("TEMPORARY SUPPORTS")
        OutputFile.WriteLine()
        OutputFile.WriteLine("   number")
        OutputFile.WriteLine("   " & Convert.ToString(NtempSupportsAll))
        OutputFile.WriteLine()
        OutputFile.WriteLine("   location")
        ' Temporary support stations are written ×12, like permanent ones.
        For i = 0 To (NtempSupportsAll - 1)
            OutputFile.WriteLine("   " & Convert.ToString(TempSupports_Y(i) * 12))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   girder line")
        For i = 0 To (NtempSupportsAll - 1)
            ' TempSupports_GL holds 0-based indexes, so 1 is added.
            OutputFile.WriteLine("   " & Convert.ToString(TempSupports_GL(i) + 1))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   shore tower or holding crane")
        For i = 0 To (NtempSupportsAll - 1)
            OutputFile.WriteLine("   " & Convert.ToString(TempSupports_ShoreOrHold(i)))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   magnitude")
        For i = 0 To (NtempSupportsAll - 1)
            ' The magnitude is written as stored.
            OutputFile.WriteLine("   " & Convert.ToString(TempSupports_Mag(i)))
        Next i
        OutputFile.WriteLine()

        OutputFile.WriteLine("STIFFENERS")
        OutputFile.WriteLine()
        OutputFile.WriteLine("   number")
        OutputFile.WriteLine("   " & Convert.ToString(NstiffenersAll))
        OutputFile.WriteLine()
        OutputFile.WriteLine("   location")
        ' Each side-3 stiffener appears here twice with the same station.
        For i = 0 To (NstiffenersAll - 1)
            OutputFile.WriteLine("   " & Convert.ToString(Stiffeners_Y(i) * 12))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   girder line")
        For i = 0 To (NstiffenersAll - 1)
            OutputFile.WriteLine("   " & Convert.ToString(Stiffeners_GL(i) + 1))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   orientation")
        For i = 0 To (NstiffenersAll - 1)
            ' The orientation block lists 1 or 2 per record and pairs with the location block slot
            ' by slot.
            OutputFile.WriteLine("   " & Convert.ToString(Stiffeners_LR(i)))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   thickness")
        For i = 0 To (NstiffenersAll - 1)
            ' STT and Stiffeners_Width values are written as entered.
            OutputFile.WriteLine("   " & Convert.ToString(STT(i)))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   width")
        For i = 0 To (NstiffenersAll - 1)
            OutputFile.WriteLine("   " & Convert.ToString(Stiffeners_Width(i)))
        Next i
        OutputFile.WriteLine()

        OutputFile.WriteLine("EXTERNAL-STIFFENERS")
        OutputFile.WriteLine()
        OutputFile.WriteLine("   number")
        OutputFile.WriteLine("   " & Convert.ToString(NExtStiffenersAll))
        OutputFile.WriteLine()
        OutputFile.WriteLine("   location")
        ' External stiffener stations are written ×12, with side-3 entries appearing twice.
        For i = 0 To (NExtStiffenersAll - 1)
            OutputFile.WriteLine("   " & Convert.ToString(ExtStiffeners_Y(i) * 12))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   girder line")
        For i = 0 To (NExtStiffenersAll - 1)
            OutputFile.WriteLine("   " & Convert.ToString(ExtStiffeners_GL(i) + 1))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   orientation")
        For i = 0 To (NExtStiffenersAll - 1)
            OutputFile.WriteLine("   " & Convert.ToString(ExtStiffeners_LR(i)))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   thickness")
        For i = 0 To (NExtStiffenersAll - 1)
            OutputFile.WriteLine("   " & Convert.ToString(ExtSTT(i)))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   width")
        For i = 0 To (NExtStiffenersAll - 1)
            OutputFile.WriteLine("   " & Convert.ToString(ExtStiffeners_Width(i)))
        Next i
        OutputFile.WriteLine()

        OutputFile.WriteLine("DIAPHRAGMS")
        OutputFile.WriteLine()
        OutputFile.WriteLine("   number")
        OutputFile.WriteLine("   " & Convert.ToString(NdiaphragmsAll))
        OutputFile.WriteLine()
        OutputFile.WriteLine("   location")
        ' Diaphragm stations are written ×12, one line per diaphragm.
        For i = 0 To (NdiaphragmsAll - 1)
            OutputFile.WriteLine("   " & Convert.ToString(Diaphragms_Y(i) * 12))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   girder line")
        For i = 0 To (NdiaphragmsAll - 1)
            ' Adding 1 turns the stored girder index into a girder number that starts at 1.
            OutputFile.WriteLine("   " & Convert.ToString(Diaphragms_GL(i) + 1))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   thickness")
        For i = 0 To (NdiaphragmsAll - 1)
            OutputFile.WriteLine("   " & Convert.ToString(DTT(i)))
        Next i
        OutputFile.WriteLine()

        OutputFile.WriteLine("EXTERNAL-DIAPHRAGMS")
        OutputFile.WriteLine()
        ' In this section the NExtDElts value comes before the "number" label, unlike every other
        ' member section. The solver input layout depends on this placement.
        OutputFile.WriteLine(Convert.ToString(NExtDElts))
        OutputFile.WriteLine("   number")
        OutputFile.WriteLine("   " & Convert.ToString(NExtdiaphragmsAll))
        OutputFile.WriteLine()
        OutputFile.WriteLine("   location")
        For i = 0 To (NExtdiaphragmsAll - 1)
            ' Each external diaphragm writes two location lines, end 0 then end 1, interleaved per
            ' diaphragm: d1 end 0, d1 end 1, d2 end 0 and so on. Every location is converted from
            ' feet to inches by ×12.
            OutputFile.WriteLine("   " & Convert.ToString(ExtDiaphragms_Y(i, 0) * 12))
            OutputFile.WriteLine("   " & Convert.ToString(ExtDiaphragms_Y(i, 1) * 12))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   girder line")
        ' The girder-line block has one line per external diaphragm, half as many lines as the
        ' location block above.
        For i = 0 To (NExtdiaphragmsAll - 1)
            OutputFile.WriteLine("   " & Convert.ToString(ExtDiaphragms_GL(i) + 1))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   thickness")
        ' ExtDTT supplies one thickness per external diaphragm.
        For i = 0 To (NExtdiaphragmsAll - 1)
            OutputFile.WriteLine("   " & Convert.ToString(ExtDTT(i)))
        Next i
        OutputFile.WriteLine()

        OutputFile.WriteLine("K-FRAMES")
        OutputFile.WriteLine()
        OutputFile.WriteLine("   number")
        OutputFile.WriteLine("   " & Convert.ToString(NkframesAll))
        OutputFile.WriteLine()
        OutputFile.WriteLine("   location")
        ' K-frame stations are written ×12 in the order they were gathered.
        For i = 0 To (NkframesAll - 1)
            OutputFile.WriteLine("   " & Convert.ToString(Kframes_Y(i) * 12))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   girder line")
        For i = 0 To (NkframesAll - 1)
            ' Kframes_GL is 0-based, so 1 is added.
            OutputFile.WriteLine("   " & Convert.ToString(Kframes_GL(i) + 1))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   type")
        For i = 0 To (NkframesAll - 1)
            OutputFile.WriteLine("   " & Convert.ToString(Kframes_Type(i)))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   activation")
        ' Activation flags are written one per frame, as stored.
        For i = 0 To (NkframesAll - 1)
            OutputFile.WriteLine("   " & Convert.ToString(ActivateKF(i)))
        Next i
        OutputFile.WriteLine()
        ' The chord areas are section-wide values, not per-frame lists.
        OutputFile.WriteLine("   top chord area")
        ' Each frame chord writes two areas: the general value first, then the Sup value.
        OutputFile.WriteLine("   " & Convert.ToString(KTopChordA))
        OutputFile.WriteLine("   " & Convert.ToString(KTopChordASup))
        OutputFile.WriteLine()
        OutputFile.WriteLine("   bottom chord area")
        OutputFile.WriteLine("   " & Convert.ToString(KBottomChordA))
        OutputFile.WriteLine("   " & Convert.ToString(KBottomChordASup))
        OutputFile.WriteLine()
        OutputFile.WriteLine("   diagonal chord area")
        OutputFile.WriteLine("   " & Convert.ToString(KDiagonalChordA))
        OutputFile.WriteLine("   " & Convert.ToString(KDiagonalChordASup))
        OutputFile.WriteLine()

        OutputFile.WriteLine("X-FRAMES")
        OutputFile.WriteLine()
        OutputFile.WriteLine("   number")
        OutputFile.WriteLine("   " & Convert.ToString(NxframesAll))
        OutputFile.WriteLine()
        OutputFile.WriteLine("   location")
        For i = 0 To (NxframesAll - 1)
            OutputFile.WriteLine("   " & Convert.ToString(Xframes_Y(i) * 12))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   girder line")
        For i = 0 To (NxframesAll - 1)
            OutputFile.WriteLine("   " & Convert.ToString(Xframes_GL(i) + 1))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   type")
        For i = 0 To (NxframesAll - 1)
            OutputFile.WriteLine("   " & Convert.ToString(Xframes_Type(i)))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   activation")
        For i = 0 To (NxframesAll - 1)
            OutputFile.WriteLine("   " & Convert.ToString(ActivateXF(i)))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   top chord area")
        ' X-frame chord areas use the same pair layout as the K-frame ones.
        OutputFile.WriteLine("   " & Convert.ToString(XTopChordA))
        OutputFile.WriteLine("   " & Convert.ToString(XTopChordASup))
        OutputFile.WriteLine()
        OutputFile.WriteLine("   bottom chord area")
        OutputFile.WriteLine("   " & Convert.ToString(XBottomChordA))
        OutputFile.WriteLine("   " & Convert.ToString(XBottomChordASup))
        OutputFile.WriteLine()
        OutputFile.WriteLine("   diagonal chord area")
        OutputFile.WriteLine("   " & Convert.ToString(XDiagonalChordA))
        OutputFile.WriteLine("   " & Convert.ToString(XDiagonalChordASup))
        OutputFile.WriteLine()

        OutputFile.WriteLine("EXTERNAL-K-FRAMES")
        OutputFile.WriteLine()
        OutputFile.WriteLine("   number")
        OutputFile.WriteLine("   " & Convert.ToString(NExtKframesAll))
        OutputFile.WriteLine()
        OutputFile.WriteLine("   location")
        For i = 0 To (NExtKframesAll - 1)
            ' Two location lines per external K-frame, one for each girder of the bay, interleaved
            ' per frame.
            OutputFile.WriteLine("   " & Convert.ToString(ExtKframes_Y(i, 0) * 12))
            OutputFile.WriteLine("   " & Convert.ToString(ExtKframes_Y(i, 1) * 12))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   girder line")
        ' ExtKframes_GL holds 0-based indexes, so 1 is added. This block has one line per frame,
        ' while the location block above has two.
        For i = 0 To (NExtKframesAll - 1)
            OutputFile.WriteLine("   " & Convert.ToString(ExtKframes_GL(i) + 1))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   activation")
        ' ActivateExtKF flags follow the girder-line order.
        For i = 0 To (NExtKframesAll - 1)
            OutputFile.WriteLine("   " & Convert.ToString(ActivateExtKF(i)))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   top chord area")
        OutputFile.WriteLine("   " & Convert.ToString(ExtKTopChordA))
        OutputFile.WriteLine("   " & Convert.ToString(ExtKTopChordASup))
        OutputFile.WriteLine()
        OutputFile.WriteLine("   bottom chord area")
        OutputFile.WriteLine("   " & Convert.ToString(ExtKBottomChordA))
        OutputFile.WriteLine("   " & Convert.ToString(ExtKBottomChordASup))
        OutputFile.WriteLine()
        OutputFile.WriteLine("   diagonal chord area")
        OutputFile.WriteLine("   " & Convert.ToString(ExtKDiagonalChordA))
        OutputFile.WriteLine("   " & Convert.ToString(ExtKDiagonalChordASup))
        OutputFile.WriteLine()

        OutputFile.WriteLine("LATERAL TRUSSES")
        OutputFile.WriteLine()
        OutputFile.WriteLine("   number")
        OutputFile.WriteLine("   " & Convert.ToString(NlateralTrussesAll))
        OutputFile.WriteLine()
        OutputFile.WriteLine("   start location")
        For i = 0 To (NlateralTrussesAll - 1)
            ' All start stations are written as one block, then all end stations as a second
            ' block. This differs from the interleaved pairs of the external members.
            OutputFile.WriteLine("   " & Convert.ToString(Lateral_T_Y(i, 0) * 12))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   end location")
        For i = 0 To (NlateralTrussesAll - 1)
            OutputFile.WriteLine("   " & Convert.ToString(Lateral_T_Y(i, 1) * 12))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   girder line")
        For i = 0 To (NlateralTrussesAll - 1)
            OutputFile.WriteLine("   " & Convert.ToString(Lateral_T_GL(i) + 1))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   orientation")
        For i = 0 To (NlateralTrussesAll - 1)
            OutputFile.WriteLine("   " & Convert.ToString(Lateral_T_Orientation(i)))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   cross-sectional area")
        ' One area applies to every lateral truss.
        OutputFile.WriteLine("   " & Convert.ToString(LateralTrussA))
        OutputFile.WriteLine()

        OutputFile.WriteLine("STRUTS")
        OutputFile.WriteLine()
        OutputFile.WriteLine("   number")
        OutputFile.WriteLine("   " & Convert.ToString(NstrutsAll))
        OutputFile.WriteLine()
        OutputFile.WriteLine("   location")
        For i = 0 To (NstrutsAll - 1)
            OutputFile.WriteLine("   " & Convert.ToString(Struts_Y(i) * 12))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   girder line")
        For i = 0 To (NstrutsAll - 1)
            OutputFile.WriteLine("   " & Convert.ToString(Struts_GL(i) + 1))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   cross-sectional area")
        ' One area applies to every strut.
        OutputFile.WriteLine("   " & Convert.ToString(StrutsA))
        OutputFile.WriteLine()

        OutputFile.WriteLine("KEY POINTS")
        OutputFile.WriteLine()
        OutputFile.WriteLine("   maximum number of key points per girder")
        ' A girder with n key points has n - 1 segments. That is why the mesh, elevation, segment
        ' assignment and stud loops stop at Ncriticalpoints(k) - 2. Example: 5 key points give 4
        ' segment lines per field.
        OutputFile.WriteLine("   " & Convert.ToString(Ncritical_all))
        OutputFile.WriteLine()
        For k = 0 To (Ngirders - 1)
            OutputFile.WriteLine("   girder # " & Convert.ToString(k + 1))
            OutputFile.WriteLine("   " & Convert.ToString(Ncriticalpoints(k)))
            OutputFile.WriteLine()
            For i = 0 To (Ncriticalpoints(k) - 1)
                ' Key points are joined with "&" and written as stored, with no ×12 scaling,
                ' unlike member stations.
                OutputFile.WriteLine("   " & Criticalpoints(k, i))
            Next i
            OutputFile.WriteLine()
        Next k

        OutputFile.WriteLine("MESH")
        OutputFile.WriteLine()
        ' NWebElts and NBFElts are written bare, ahead of the per-girder mesh blocks.
        OutputFile.WriteLine(Convert.ToString(NWebElts))
        OutputFile.WriteLine(Convert.ToString(NBFElts))
        OutputFile.WriteLine()

        ' Each girder writes one mesh value per segment, which is n - 1 values for n key points.
        For k = 0 To (Ngirders - 1)
            OutputFile.WriteLine("   girder # " & Convert.ToString(k + 1))
            For i = 0 To (Ncriticalpoints(k) - 2)
                ' Mesh values are halved with "/", which gives a floating result for integral
                ' operands. 8 writes 4 and 7 writes 3.5.
                OutputFile.WriteLine("   " & Convert.ToString(Mesh(k, i) / 2))
            Next i
            OutputFile.WriteLine()
        Next k

        OutputFile.WriteLine("ELEVATION")
        OutputFile.WriteLine()
        For k = 0 To (Ngirders - 1)
            OutputFile.WriteLine("   girder # " & Convert.ToString(k + 1))
            For i = 0 To (Ncriticalpoints(k) - 2)
                ' Elevations are written as stored, two per segment, so a girder with 5 key points
                ' writes 8 elevation lines.
                OutputFile.WriteLine("   " & Convert.ToString(Variables.Elevation(k, i, 0)))
                ' Each segment writes two elevation values, index 0 then index 1.
                OutputFile.WriteLine("   " & Convert.ToString(Variables.Elevation(k, i, 1)))
            Next i
            OutputFile.WriteLine()
        Next k

        OutputFile.WriteLine("CROSS-SECTIONAL PROFILES")
        OutputFile.WriteLine()
        OutputFile.WriteLine("   number of cross-sectional profiles")
        ' The "&" converts Nxsections to text the same way Convert.ToString does in the lines
        ' around it.
        OutputFile.WriteLine("   " & Nxsections)
        OutputFile.WriteLine()
        OutputFile.WriteLine("   bfw")
        ' Each profile field writes Nxsections lines, so profile p sits at the same position in
        ' all eight blocks.
        For i = 0 To (Nxsections - 1)
            OutputFile.WriteLine("   " & Convert.ToString(BFW(i)))
        Next i
        OutputFile.WriteLine()

        OutputFile.WriteLine("   bft")
        For i = 0 To (Nxsections - 1)
            OutputFile.WriteLine("   " & Convert.ToString(BFT(i)))
        Next i
        OutputFile.WriteLine()

        OutputFile.WriteLine("   wd")
        For i = 0 To (Nxsections - 1)
            OutputFile.WriteLine("   " & Convert.ToString(WD(i)))
        Next i
        OutputFile.WriteLine()

        OutputFile.WriteLine("   wt")
        For i = 0 To (Nxsections - 1)
            OutputFile.WriteLine("   " & Convert.ToString(WT(i)))
        Next i
        OutputFile.WriteLine()

        OutputFile.WriteLine("   tfw")
        For i = 0 To (Nxsections - 1)
            OutputFile.WriteLine("   " & Convert.ToString(TFW(i)))
        Next i
        OutputFile.WriteLine()

        OutputFile.WriteLine("   tft")
        For i = 0 To (Nxsections - 1)
            OutputFile.WriteLine("   " & Convert.ToString(TFT(i)))
        Next i
        OutputFile.WriteLine()

        OutputFile.WriteLine("   tw")
        For i = 0 To (Nxsections - 1)
            OutputFile.WriteLine("   " & Convert.ToString(TW(i)))
        Next i
        OutputFile.WriteLine()

        OutputFile.WriteLine("   ratio")
        For i = 0 To (Nxsections - 1)
            ' WidthRatio values are written as stored.
            OutputFile.WriteLine("   " & Convert.ToString(WidthRatio(i)))
        Next i
        OutputFile.WriteLine()

        OutputFile.WriteLine("   assignation to each segment")
        OutputFile.WriteLine()

        For k = 0 To (Ngirders - 1)
            OutputFile.WriteLine("      girder # " & Convert.ToString(k + 1))
            For i = 0 To (Ncriticalpoints(k) - 2)
                ' Each segment line names the cross-sectional profile it uses from the list
                ' written above. Its value must lie within the Nxsections profiles.
                OutputFile.WriteLine("      " & Convert.ToString(Segment_Xsection(k, i)))
            Next i
            OutputFile.WriteLine()
        Next k

        OutputFile.WriteLine("POINT LOADS")
        OutputFile.WriteLine()
        OutputFile.WriteLine("   overall number of point loads")
        OutputFile.WriteLine("   " & Convert.ToString(NpointloadsAll))
        OutputFile.WriteLine()
        OutputFile.WriteLine("   girder number")
        For i = 0 To (NpointloadsAll - 1)
            ' Point-load girder numbers are already 1-based, so they are written as stored.
            OutputFile.WriteLine("   " & Convert.ToString(PointLoads_GL(i)))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   location along the girder")
        For i = 0 To (NpointloadsAll - 1)
            ' Point-load stations and cross-section values are written exactly as stored.
            OutputFile.WriteLine("   " & Convert.ToString(PointLoads_Y(i)))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   cross-sectional location")
        For i = 0 To (NpointloadsAll - 1)
            OutputFile.WriteLine("   " & Convert.ToString(PointLoads_XS(i)))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   magnitude")
        For i = 0 To (NpointloadsAll - 1)
            ' Magnitudes are written without scaling.
            OutputFile.WriteLine("   " & Convert.ToString(PointLoads_MAG(i)))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   direction")
        For i = 0 To (NpointloadsAll - 1)
            OutputFile.WriteLine("   " & Convert.ToString(PointLoads_DIR(i)))
        Next i
        OutputFile.WriteLine()

        OutputFile.WriteLine("UNIFORM LOADS")
        OutputFile.WriteLine()
        OutputFile.WriteLine("   overall number of uniform loads")
        OutputFile.WriteLine("   " & Convert.ToString(NuniformLoadsAll))
        OutputFile.WriteLine()
        OutputFile.WriteLine("   start")
        For i = 0 To (NuniformLoadsAll - 1)
            ' Uniform-load start and end stations are converted from feet to inches. A load from
            ' 10 to 25 writes 120 and 300.
            OutputFile.WriteLine("   " & Convert.ToString(UniformLoads_Y(i, 0) * 12))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   end")
        For i = 0 To (NuniformLoadsAll - 1)
            ' End stations are converted ×12, like the start stations above.
            OutputFile.WriteLine("   " & Convert.ToString(UniformLoads_Y(i, 1) * 12))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   girder number")
        For i = 0 To (NuniformLoadsAll - 1)
            ' UniformLoads_GL_G is already 1-based.
            OutputFile.WriteLine("   " & Convert.ToString(UniformLoads_GL_G(i)))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   flange")
        For i = 0 To (NuniformLoadsAll - 1)
            ' The flange block carries the values copied from UniformLoads_XS.
            OutputFile.WriteLine("   " & Convert.ToString(UniformLoads_XS_G(i)))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   magnitude")
        For i = 0 To (NuniformLoadsAll - 1)
            ' Uniform-load magnitudes are divided by 144 when written. A stored 0.72 writes 0.005.
            OutputFile.WriteLine("   " & Convert.ToString(UniformLoads_Mag_G(i) / 144))
        Next i
        OutputFile.WriteLine()

        OutputFile.WriteLine("SPRINGS")
        OutputFile.WriteLine()
        OutputFile.WriteLine("   overall number of springs")
        OutputFile.WriteLine("   " & Convert.ToString(NspringsAll))
        OutputFile.WriteLine()
        OutputFile.WriteLine("   girder number")
        For i = 0 To (NspringsAll - 1)
            ' Springs_GL is already 1-based.
            OutputFile.WriteLine("   " & Convert.ToString(Springs_GL(i)))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   location along the girder")
        For i = 0 To (NspringsAll - 1)
            ' Spring stations are converted from feet to inches.
            OutputFile.WriteLine("   " & Convert.ToString(Springs_Y(i) * 12))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   cross-sectional location")
        For i = 0 To (NspringsAll - 1)
            ' The cross-sectional location is written unscaled.
            OutputFile.WriteLine("   " & Convert.ToString(Springs_XS(i)))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   magnitude")
        For i = 0 To (NspringsAll - 1)
            OutputFile.WriteLine("   " & Convert.ToString(Springs_MAG(i)))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   direction")
        For i = 0 To (NspringsAll - 1)
            OutputFile.WriteLine("   " & Convert.ToString(Springs_DIR(i)))
        Next i
        OutputFile.WriteLine()

        OutputFile.WriteLine("GENERAL BOUNDARY CONDITIONS")
        OutputFile.WriteLine()
        OutputFile.WriteLine("   overall number of supports")
        OutputFile.WriteLine("   " & Convert.ToString(NAddSupportsAll))
        OutputFile.WriteLine()
        OutputFile.WriteLine("   girder number")
        For i = 0 To (NAddSupportsAll - 1)
            ' AddSupports_GL is already 1-based.
            OutputFile.WriteLine("   " & Convert.ToString(AddSupports_GL(i)))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   location along the girder")
        For i = 0 To (NAddSupportsAll - 1)
            ' General boundary condition stations are converted from feet to inches.
            OutputFile.WriteLine("   " & Convert.ToString(AddSupports_Y(i) * 12))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   cross-sectional location")
        For i = 0 To (NAddSupportsAll - 1)
            OutputFile.WriteLine("   " & Convert.ToString(AddSupports_XS(i)))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   direction")
        For i = 0 To (NAddSupportsAll - 1)
            OutputFile.WriteLine("   " & Convert.ToString(AddSupports_DIR(i)))
        Next i
        OutputFile.WriteLine()
        OutputFile.WriteLine("   angle")
        For i = 0 To (NAddSupportsAll - 1)
            ' The angle is written as stored. Unlike wind direction, it is not converted to
            ' radians.
            OutputFile.WriteLine("   " & Convert.ToString(AddSupports_ANG(i)))
        Next i
        OutputFile.WriteLine()


        OutputFile.WriteLine("WIND LOADS")
        OutputFile.WriteLine()
        ' The wind count is written bare. Each load then gets a block with its pressure, girder
        ' and direction.
        OutputFile.WriteLine("   " & Convert.ToString(NWindLoads))
        OutputFile.WriteLine()
        For i = 0 To (NWindLoads - 1)
            OutputFile.WriteLine("   load number " & Convert.ToString(i + 1))
            ' Wind pressure is multiplied by the Single literal 0.001 and then divided by 144. A
            ' pressure of 30 writes about 0.000208333. The ×0.001 step carries Single precision.
            OutputFile.WriteLine("   " & Convert.ToString((WindPressure(i) * 0.001F / 144.0)))
            ' WindGirder is written as stored, with no 1 added.
            OutputFile.WriteLine("   " & Convert.ToString(WindGirder(i)))
            ' Wind direction is converted from degrees to radians; 90 writes 1.5708.
            OutputFile.WriteLine("   " & Convert.ToString(WindDirection(i) * PI / 180.0))
            OutputFile.WriteLine()
        Next i

        OutputFile.WriteLine("THERMAL LOADS")
        OutputFile.WriteLine()
        ' The thermal section holds AlphaTH, then the count, then one DeltaT per load, with no
        ' blank lines between them.
        OutputFile.WriteLine("   " & Convert.ToString(AlphaTH))
        OutputFile.WriteLine("   " & Convert.ToString(NThermalLoads))

        For i = 0 To (NThermalLoads - 1)
            OutputFile.WriteLine("   " & Convert.ToString(DeltaT(i)))
        Next i
        OutputFile.WriteLine()

        OutputFile.WriteLine("SEQUENCE")
        OutputFile.WriteLine()
        OutputFile.WriteLine("   number_of_steps")
        ' Nanalyses is the step count. Together with Npours it also sets how many blocks the later
        ' load combination and springs sections write.
        OutputFile.WriteLine("   " & Convert.ToString(Nanalyses))
        OutputFile.WriteLine()
        OutputFile.WriteLine("   number_of_dropped-in_members")
        OutputFile.WriteLine("   " & Convert.ToString(NdroppedInMembers))
        OutputFile.WriteLine()
        ' Every analysis step writes all its start groups first, then all its end groups.
        For i = 0 To (Nanalyses - 1)
            OutputFile.WriteLine("   step " & Convert.ToString(i + 1))
            OutputFile.WriteLine()
            ' The bound is inclusive, so NdroppedInMembers + 1 start groups are written per step.
            ' Example: NdroppedInMembers 2 gives groups 1, 2 and 3. Each group holds one value per
            ' girder, in inches. Starts and Ends need a third bound of at least NdroppedInMembers.
            For j = 0 To NdroppedInMembers
                OutputFile.WriteLine("      start location " & Convert.ToString(j + 1))
                For k = 0 To (Ngirders - 1)
                    ' Starts is indexed by step, girder and member group, and each value is scaled
                    ' ×12.
                    OutputFile.WriteLine("      " & CStr(Starts(i, k, j) * 12))
                Next k
                OutputFile.WriteLine()
            Next j
            ' Ends uses the same index order and range as Starts.
            For j = 0 To NdroppedInMembers
                OutputFile.WriteLine("      end location " & Convert.ToString(j + 1))
                For k = 0 To (Ngirders - 1)
                    OutputFile.WriteLine("      " & CStr(Ends(i, k, j) * 12))
                Next k
                OutputFile.WriteLine()
            Next j
        Next i
        OutputFile.WriteLine()

        OutputFile.WriteLine("DECK_PLACEMENT_ANALYSIS")
        OutputFile.WriteLine()
        OutputFile.WriteLine("   number of pours")
        ' Npours also adds a column to the combination, spring, buckling, dynamic and large
        ' displacement lists that follow.
        OutputFile.WriteLine("   " & Convert.ToString(Npours))
        OutputFile.WriteLine()
        OutputFile.WriteLine("   time of pours")
        ' With zero pours the label is still written with no times after it. Each girder still
        ' gets its number and an empty location block, so the section keeps its shape.
        If Npours > 0 Then
            For i = 0 To Npours - 1
                ' Pour times are written as stored.
                OutputFile.WriteLine("   " & Convert.ToString(TimeOfPour(i)))
            Next i
        End If
        OutputFile.WriteLine()
        ' For each girder, every pour lists a start station and an end station.
        For k = 0 To (Ngirders - 1)
            OutputFile.WriteLine("   girder number")
            OutputFile.WriteLine("   " & Convert.ToString(k + 1))
            OutputFile.WriteLine()
            OutputFile.WriteLine("   location")
            If Npours > 0 Then
                For i = 0 To Npours - 1
                    ' Each pour writes a start and an end station for this girder, both converted
                    ' ×12.
                    OutputFile.WriteLine("   " & Convert.ToString(Pour(k, i, 0) * 12))
                    OutputFile.WriteLine("   " & Convert.ToString(Pour(k, i, 1) * 12))
                Next i
            End If
            OutputFile.WriteLine()
        Next k

        OutputFile.WriteLine("LOAD COMBINATIONS")
        OutputFile.WriteLine()
        ' There is one block per analysis step and per pour, Nanalyses + Npours in all. Each block
        ' writes row 0 and then one row per load. Coefficients and ActivateLoad must have at least
        ' 1 + (point + wind + uniform + thermal) rows and Nanalyses + Npours columns.
        For i = 0 To (Nanalyses + Npours - 1)
            OutputFile.WriteLine("   step " & Convert.ToString(i + 1))
            OutputFile.WriteLine()
            ' Row 0 of each column goes first, value then flag, before the per-load rows.
            OutputFile.WriteLine("   " & Convert.ToString(Coefficients(0, i)))
            OutputFile.WriteLine("   " & Convert.ToString(ActivateLoad(0, i)))
            ' Here j runs from 0 to the load total minus 1 and reads rows j + 1. With four loads
            ' it reads rows 1 to 4.
            For j = 0 To (NpointloadsAll + NWindLoads + NuniformLoadsAll + NThermalLoads - 1)
                OutputFile.WriteLine("   " & Convert.ToString(Coefficients(j + 1, i)))
                OutputFile.WriteLine("   " & Convert.ToString(ActivateLoad(j + 1, i)))
            Next j
            OutputFile.WriteLine()
        Next i

        OutputFile.WriteLine("SPRINGS_ACTIVATION")
        OutputFile.WriteLine()
        For i = 0 To (Nanalyses + Npours - 1)
            OutputFile.WriteLine("   step " & Convert.ToString(i + 1))
            OutputFile.WriteLine()
            ' SpringsCoefficients and ActivateSpring are indexed (spring, step) and cover
            ' Nanalyses + Npours steps. Each spring writes its coefficient line first and its flag
            ' line second.
            For j = 0 To (NspringsAll - 1)
                ' In each step, spring j writes its coefficient and then its flag.
                OutputFile.WriteLine("   " & Convert.ToString(SpringsCoefficients(j, i)))
                OutputFile.WriteLine("   " & Convert.ToString(ActivateSpring(j, i)))
            Next j
            OutputFile.WriteLine()
        Next i

        OutputFile.WriteLine("ACTIVATION OF TEMPORARY SUPPORTS")
        OutputFile.WriteLine()
        ' Temporary supports are switched per analysis step only; pours are not included here.
        ' TempSupportsActive is indexed (step, support), the reverse of the (spring, step) order
        ' used by SpringsCoefficients.
        For i = 0 To (Nanalyses - 1)
            OutputFile.WriteLine("   step " & Convert.ToString(i + 1))
            For j = 0 To (NtempSupportsAll - 1)
                ' One flag line is written per temporary support in each analysis step.
                OutputFile.WriteLine("   " & Convert.ToString(TempSupportsActive(i, j)))
            Next j
            OutputFile.WriteLine()
        Next i

        ' Studs are written only when key points exist and a placement analysis is requested. Each
        ' segment writes three lines: spacing in inches, studs per row and stud diameter.
        If Ncritical_all <> 0 And IsPlacementAnalysis = 1 Then
            ' The STUDS heading exists only when this condition holds.
            OutputFile.WriteLine("STUDS")
            OutputFile.WriteLine()
            For i = 0 To (Ngirders - 1)
                OutputFile.WriteLine("   girder # " & Convert.ToString(i + 1))
                ' One entry per segment, so the loop stops at Ncriticalpoints(i) - 2.
                For j = 0 To (Ncriticalpoints(i) - 2)
                    ' Stud spacing is scaled ×12. The stud count and diameter are written as
                    ' stored.
                    OutputFile.WriteLine("   " & Convert.ToString(StudsSpacing(i, j) * 12))
                    OutputFile.WriteLine("   " & Convert.ToString(NStudsPerRow(i, j)))
                    OutputFile.WriteLine("   " & Convert.ToString(StudDiameter(i, j)))
                Next j
                OutputFile.WriteLine()
            Next
        End If

        ' The buckling section is present only when IsBucklingAnalysis = 1. Each of its run,
        ' lambda_min and lambda_max lists holds one line per analysis step and per pour.
        If IsBucklingAnalysis = 1 Then
            OutputFile.WriteLine("ANALYSIS")
            OutputFile.WriteLine()
            ' AdvancedInterval and M0 are written bare, with no label, ahead of the per-step
            ' lists.
            OutputFile.WriteLine(Convert.ToString(AdvancedInterval))
            OutputFile.WriteLine(Convert.ToString(M0))
            OutputFile.WriteLine("   run")
            ' RunLambda holds one flag per step and per pour.
            For i = 0 To (Nanalyses + Npours - 1)
                OutputFile.WriteLine("   " & Convert.ToString(RunLambda(i)))
            Next i

            OutputFile.WriteLine()
            OutputFile.WriteLine("   lambda_min")
            For i = 0 To (Nanalyses + Npours - 1)
                ' LambdaMin and LambdaMax are written as stored, unlike the DYNAMIC section, which
                ' transforms its bounds.
                OutputFile.WriteLine("   " & Convert.ToString(LambdaMin(i)))
            Next i

            OutputFile.WriteLine()
            OutputFile.WriteLine("   lambda_max")
            For i = 0 To (Nanalyses + Npours - 1)
                OutputFile.WriteLine("   " & Convert.ToString(LambdaMax(i)))
            Next i
            OutputFile.WriteLine()
        End If

        '********************************
        '*************DYNAMICS***********
        '********************************
        If IsModalDynamicAnalysis = 1 Then
            OutputFile.WriteLine("DYNAMIC")
            OutputFile.WriteLine()
            ' AdvancedIntervalDyn and M0Dyn are written bare, as in the ANALYSIS section.
            OutputFile.WriteLine(Convert.ToString(AdvancedIntervalDyn))
            OutputFile.WriteLine(Convert.ToString(M0Dyn))
            ' The mass option writes 1 for "Consistent" and 2 for "Lumped". Any other text writes
            ' no line at all, so every later value in this section moves up one line.
            If ConsistentOrLumped = "Consistent" Then
                OutputFile.WriteLine("1")
            ElseIf ConsistentOrLumped = "Lumped" Then
                OutputFile.WriteLine("2")
            End If
            OutputFile.WriteLine("   run")
            For i = 0 To (Nanalyses + Npours - 1)
                ' RunLambdaDyn holds one flag per step and per pour.
                OutputFile.WriteLine("   " & Convert.ToString(RunLambdaDyn(i)))
            Next i

            OutputFile.WriteLine()
            OutputFile.WriteLine("   lambda_min")
            For i = 0 To (Nanalyses + Npours - 1)
                ' Each bound is written as (2π·value)², which is the squared angular frequency
                ' when the value is in cycles per unit time. A value of 1 writes 39.478 and a
                ' value of 2 writes 157.91.
                OutputFile.WriteLine("   " & Convert.ToString((((2 * PI * LambdaMinDyn(i)) ^ 2))))
            Next i

            OutputFile.WriteLine()
            OutputFile.WriteLine("   lambda_max")
            For i = 0 To (Nanalyses + Npours - 1)
                ' The upper bound gets the same transform: a value of 0.5 writes π², about 9.8696.
                OutputFile.WriteLine("   " & Convert.ToString((((2 * PI * LambdaMaxDyn(i)) ^ 2))))
            Next i
            OutputFile.WriteLine()
        End If

        '********************************
        '*LARGE DISPLACEMENT ANALYSIS****
        '********************************
        If IsLargeDisplacementAnalysis = 1 Then
            ' The large displacement section writes its increment count, iteration cap and
            ' tolerance first. Then it writes one flag per step and pour, followed by the single
            ' tracked degree of freedom as girder, station, cross-section location and DOF.
            OutputFile.WriteLine("LARGE DISPLACEMENT ANALYSIS")
            OutputFile.WriteLine()
            ' The increment count, iteration cap and tolerance are written as stored.
            OutputFile.WriteLine("   " & Convert.ToString(NloadIncrements))
            OutputFile.WriteLine("   " & Convert.ToString(NmaxIterations))
            OutputFile.WriteLine("   " & Convert.ToString(Tolerance))
            OutputFile.WriteLine()
            OutputFile.WriteLine("   perform large displacement analysis")
            For i = 0 To (Nanalyses + Npours - 1)
                ' LD holds one flag per step and per pour.
                OutputFile.WriteLine("   " & Convert.ToString(LD(i)))
            Next i
            OutputFile.WriteLine()
            OutputFile.WriteLine("   dof to be tracked")
            ' Track_GL is written as stored with no 1 added, and Track_Y is written without ×12.
            OutputFile.WriteLine("   " & Convert.ToString(Track_GL))
            OutputFile.WriteLine("   " & Convert.ToString(Track_Y))
            OutputFile.WriteLine("   " & Convert.ToString(Track_XS))
            OutputFile.WriteLine("   " & Convert.ToString(Variables.Track_DOF))
            OutputFile.WriteLine()
        End If
        ' END closes the data and comes after every optional section.
        OutputFile.WriteLine("END")

        Finally
        ' Close flushes the buffered text and releases the file. It runs even when a write throws.
        OutputFile.Close()
        End Try

    End Sub
End Module
End Namespace
