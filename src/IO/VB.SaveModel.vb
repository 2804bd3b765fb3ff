Imports System.IO
Imports OpenTK

Namespace IO
Partial Module VB
    ''' <summary>
    ''' Flattens the per-girder lists into module-level global lists, then overwrites the file at
    ''' InputName4 with labelled sections. The three Try blocks fail separately. A failure while
    ''' flattening still lets the file be written, and a failure while writing leaves whatever was
    ''' written so far and is passed on to the caller.
    ''' </summary>
    Public Sub SaveFile(ByRef InputName4 As String)

        ' Everything up to the first Catch rebuilds module-level totals and flat lists from the
        ' per-girder arrays. If a step throws, the steps before it keep their new values and the
        ' later ones keep whatever was there before the call. The writer below still reads those
        ' totals to choose which sections to emit, so a failure here can change which sections are
        ' written.
        Try
            ' ai walks the girders, in_ walks the entries of one girder and ul is the next free
            ' slot in the flat list being filled. Each pass resets ul to 0, and for the stiffener
            ' passes ul ends equal to the matching total.
            Dim ai As Integer
            Dim in_ As Integer
            Dim ul As Integer

            ' The total is reset before counting, so saving twice does not add the new count onto
            ' the previous call's total.
            NstiffenersAll = 0
            ' With Ngirders = 0 both this loop and every fill loop below run zero times, and each
            ' flat list is sized to -1, which gives an empty array.
            For ai = 0 To Ngirders - 1
                ' A For loop whose upper bound is -1 runs zero times, so a girder with Nstiffeners
                ' = 0 adds nothing to the total.
                For in_ = 0 To Nstiffeners(ai) - 1
                    ' Side 1 or 2 takes one slot in the flattened stiffener lists. Side 3 takes
                    ' two slots, stored as a side-1 entry followed by a side-2 entry. Example:
                    ' sides 1, 3, 2 on one girder give NstiffenersAll = 4 and Stiffeners_LR = 1,
                    ' 1, 2, 2.
                    If StiffenersSide(ai, in_) = 1 Or StiffenersSide(ai, in_) = 2 Then
                        ' This single-slot count is what the side 1/2 branch of each fill pass
                        ' below consumes, one ul step per entry.
                        NstiffenersAll = NstiffenersAll + 1
                    ElseIf StiffenersSide(ai, in_) = 3 Then
                        ' Two slots are reserved here because every fill pass writes both ul and
                        ' ul + 1 for a side-3 entry. Without this, ul + 1 would run past the end
                        ' of the array.
                        NstiffenersAll = NstiffenersAll + 2
                    End If
                Next
            Next

            ' With no stiffeners this is ReDim (-1), which gives an empty array. The fill loops
            ' below then write nothing.
            ReDim Stiffeners_Y(NstiffenersAll - 1)

            ' Each flattened list is filled in its own pass in the same girder-then-stiffener
            ' order. So index ul refers to the same stiffener in Stiffeners_Y, _GL, _LR, STT and
            ' Stiffeners_Width. Any change to the order must be made in every pass.
            ai = 0
            ' The flat index starts at 0 for each pass, so slot ul lines up with the same
            ' stiffener in every list filled below.
            ul = 0
            ' Girders are visited in ascending order. This fixes the order in which each girder's
            ' stiffeners appear in the flat lists.
            Do While ai < Ngirders
                ' in_ restarts at 0 for each girder, so every girder's entries are read from their
                ' first column.
                in_ = 0
                ' in_ is advanced only inside the side 1/2 and side 3 branches. So this loop ends
                ' only if every StiffenersSide(ai, 0 .. Nstiffeners(ai) - 1) is 1, 2 or 3. The
                ' counting loop above skips any other value.
                Do While in_ < Nstiffeners(ai)
                    ' Worked trace with sides 1, 3, 2 at locations 2.0, 5.0, 8.0. Entry 0 takes
                    ' slot 0, entry 1 fills slots 1 and 2, and entry 2 takes slot 3. Stiffeners_Y
                    ' ends as 2.0, 5.0, 5.0, 8.0 with ul = 4.
                    If StiffenersSide(ai, in_) = 1 Or StiffenersSide(ai, in_) = 2 Then
                        ' The location is copied unchanged. Only the slot layout differs from the
                        ' per-girder array.
                        Stiffeners_Y(ul) = Variables.Stiffeners(ai, in_)
                        ul = ul + 1
                        in_ = in_ + 1
                    ElseIf StiffenersSide(ai, in_) = 3 Then
                        ' A side-3 stiffener has one location, and it is copied into both slots so
                        ' each side has a full entry of its own.
                        Stiffeners_Y(ul) = Variables.Stiffeners(ai, in_)
                        Stiffeners_Y(ul + 1) = Variables.Stiffeners(ai, in_)
                        ' Advancing by 2 keeps ul in step with the count of 2 that side 3 added to
                        ' NstiffenersAll.
                        ul = ul + 2
                        in_ = in_ + 1
                    End If
                Loop
                ' After the last girder, ul should equal NstiffenersAll. The totals and the fill
                ' passes use the same side rule, so they agree.
                ai = ai + 1
            Loop


            ' ReDim without Preserve drops the old contents. Each save rebuilds the girder list
            ' from the current per-girder data only.
            ReDim Stiffeners_GL(NstiffenersAll - 1)

            ' This pass repeats the same traversal, so Stiffeners_GL(ul) names the girder of the
            ' stiffener in Stiffeners_Y(ul).
            ai = 0
            ul = 0
            Do While ai < Ngirders
                in_ = 0
                Do While in_ < Nstiffeners(ai)
                    If StiffenersSide(ai, in_) = 1 Or StiffenersSide(ai, in_) = 2 Then
                        ' The _GL lists store the 0-based girder index.
                        Stiffeners_GL(ul) = ai
                        ul = ul + 1
                        in_ = in_ + 1
                    ElseIf StiffenersSide(ai, in_) = 3 Then
                        Stiffeners_GL(ul) = ai
                        Stiffeners_GL(ul + 1) = ai
                        ul = ul + 2
                        in_ = in_ + 1
                    End If
                Loop
                ai = ai + 1
            Loop

            ' The side list is rebuilt in the same order. After this pass every value in it is 1
            ' or 2.
            ReDim Stiffeners_LR(NstiffenersAll - 1)

            ai = 0
            in_ = 0
            ul = 0
            Do While ai < Ngirders
                in_ = 0
                Do While in_ < Nstiffeners(ai)
                    If StiffenersSide(ai, in_) = 1 Or StiffenersSide(ai, in_) = 2 Then
                        ' A single-sided entry keeps its own side code, 1 or 2, as stored per
                        ' girder.
                        Stiffeners_LR(ul) = StiffenersSide(ai, in_)
                        ul = ul + 1
                        in_ = in_ + 1
                    ElseIf StiffenersSide(ai, in_) = 3 Then
                        ' A double-sided stiffener is split here into explicit sides 1 and 2.
                        ' Location, thickness and width are copied into both slots.
                        Stiffeners_LR(ul) = 1
                        ' The side-2 half always follows the side-1 half. So for a split stiffener
                        ' the lower slot is side 1 and the next slot is side 2.
                        Stiffeners_LR(ul + 1) = 2
                        ul = ul + 2
                        in_ = in_ + 1
                    End If
                Loop
                ai = ai + 1
            Loop

            ' STT holds the stiffener thickness for each flat slot. A side-3 thickness is
            ' duplicated into both slots.
            ReDim STT(NstiffenersAll - 1)

            ai = 0
            ul = 0
            Do While ai < Ngirders
                in_ = 0
                Do While in_ < Nstiffeners(ai)
                    If StiffenersSide(ai, in_) = 1 Or StiffenersSide(ai, in_) = 2 Then
                        ' The thickness is copied without change, so a single-sided slot carries
                        ' exactly the per-girder value.
                        STT(ul) = StiffenersThickness(ai, in_)
                        ul = ul + 1
                        in_ = in_ + 1
                    ElseIf StiffenersSide(ai, in_) = 3 Then
                        ' Both halves of a double-sided stiffener get the same thickness. Example:
                        ' thickness 0.5 on side 3 gives STT values 0.5, 0.5.
                        STT(ul) = StiffenersThickness(ai, in_)
                        STT(ul + 1) = StiffenersThickness(ai, in_)
                        ul = ul + 2
                        in_ = in_ + 1
                    End If
                Loop
                ai = ai + 1
            Loop

            ' Stiffeners_Width follows the same slot layout as the other four stiffener lists, so
            ' its length is also NstiffenersAll.
            ReDim Stiffeners_Width(NstiffenersAll - 1)

            ai = 0
            ul = 0
            Do While ai < Ngirders
                in_ = 0
                Do While in_ < Nstiffeners(ai)
                    If StiffenersSide(ai, in_) = 1 Or StiffenersSide(ai, in_) = 2 Then
                        ' The width is copied unchanged for a single-sided entry.
                        Stiffeners_Width(ul) = StiffenersWidth(ai, in_)
                        ul = ul + 1
                        in_ = in_ + 1
                    ElseIf StiffenersSide(ai, in_) = 3 Then
                        Stiffeners_Width(ul) = StiffenersWidth(ai, in_)
                        Stiffeners_Width(ul + 1) = StiffenersWidth(ai, in_)
                        ul = ul + 2
                        in_ = in_ + 1
                    End If
                Loop
                ai = ai + 1
            Loop

            ' External stiffeners follow the same side rule as internal ones: sides 1 and 2 count
            ' once, side 3 counts twice. The same 1, 2 or 3 precondition applies to the Do While
            ' loops below.
            NExtStiffenersAll = 0
            ' The external totals use NExtStiffeners and ExtStiffenersSide. They are independent
            ' of the internal stiffener counts above.
            For ai = 0 To Ngirders - 1
                For in_ = 0 To NExtStiffeners(ai) - 1
                    ' The line continuation only splits the condition. It is the same 1-or-2 test
                    ' as in the internal passes.
                    If ExtStiffenersSide(ai, in_) = 1 Or _
                    ExtStiffenersSide(ai, in_) = 2 Then
                        NExtStiffenersAll = NExtStiffenersAll + 1
                    ElseIf ExtStiffenersSide(ai, in_) = 3 Then
                        NExtStiffenersAll = NExtStiffenersAll + 2
                    End If
                Next
            Next

            ' ExtStiffeners_Y is sized by NExtStiffenersAll, so a side-3 external stiffener again
            ' takes two slots.
            ReDim ExtStiffeners_Y(NExtStiffenersAll - 1)

            ai = 0
            ul = 0
            Do While ai < Ngirders
                in_ = 0
                Do While in_ < NExtStiffeners(ai)
                    If ExtStiffenersSide(ai, in_) = 1 Or _
                        ExtStiffenersSide(ai, in_) = 2 Then
                        ' External locations are copied slot by slot in girder order, in the same
                        ' way as the internal ones.
                        ExtStiffeners_Y(ul) = ExtStiffeners(ai, in_)
                        ul = ul + 1
                        in_ = in_ + 1
                    ElseIf ExtStiffenersSide(ai, in_) = 3 Then
                        ExtStiffeners_Y(ul) = ExtStiffeners(ai, in_)
                        ExtStiffeners_Y(ul + 1) = ExtStiffeners(ai, in_)
                        ul = ul + 2
                        in_ = in_ + 1
                    End If
                Loop
                ai = ai + 1
            Loop

            ' ExtStiffeners_GL stores the 0-based girder index for each external slot, in the same
            ' convention as Stiffeners_GL.
            ReDim ExtStiffeners_GL(NExtStiffenersAll - 1)

            ai = 0
            ul = 0
            Do While ai < Ngirders
                in_ = 0
                Do While in_ < NExtStiffeners(ai)
                    If ExtStiffenersSide(ai, in_) = 1 Or _
                        ExtStiffenersSide(ai, in_) = 2 Then
                        ' ai is stored as is, so the first girder appears as 0 here.
                        ExtStiffeners_GL(ul) = ai
                        ul = ul + 1
                        in_ = in_ + 1
                    ElseIf ExtStiffenersSide(ai, in_) = 3 Then
                        ExtStiffeners_GL(ul) = ai
                        ExtStiffeners_GL(ul + 1) = ai
                        ul = ul + 2
                        in_ = in_ + 1
                    End If
                Loop
                ai = ai + 1
            Loop

            ' External side codes are split in the same way. A side-3 entry becomes a 1 followed
            ' by a 2.
            ReDim ExtStiffeners_LR(NExtStiffenersAll - 1)

            ai = 0
            in_ = 0
            ul = 0
            Do While ai < Ngirders
                in_ = 0
                Do While in_ < NExtStiffeners(ai)
                    If ExtStiffenersSide(ai, in_) = 1 Or _
                        ExtStiffenersSide(ai, in_) = 2 Then
                        ' Single-sided external entries keep their stored code of 1 or 2.
                        ExtStiffeners_LR(ul) = ExtStiffenersSide(ai, in_)
                        ul = ul + 1
                        in_ = in_ + 1
                    ElseIf ExtStiffenersSide(ai, in_) = 3 Then
                        ' Here too the side-1 half is placed before the side-2 half.
                        ExtStiffeners_LR(ul) = 1
                        ExtStiffeners_LR(ul + 1) = 2
                        ul = ul + 2
                        in_ = in_ + 1
                    End If
                Loop
                ai = ai + 1
            Loop

            ' ExtSTT holds external thicknesses per flat slot, with side-3 thicknesses duplicated.
            ReDim ExtSTT(NExtStiffenersAll - 1)

            ai = 0
            ul = 0
            Do While ai < Ngirders
                in_ = 0
                Do While in_ < NExtStiffeners(ai)
                    If ExtStiffenersSide(ai, in_) = 1 Or _
                        ExtStiffenersSide(ai, in_) = 2 Then
                        ' The thickness is copied unchanged for a single-sided external stiffener.
                        ExtSTT(ul) = ExtStiffenersThickness(ai, in_)
                        ul = ul + 1
                        in_ = in_ + 1
                    ElseIf ExtStiffenersSide(ai, in_) = 3 Then
                        ExtSTT(ul) = ExtStiffenersThickness(ai, in_)
                        ExtSTT(ul + 1) = ExtStiffenersThickness(ai, in_)
                        ul = ul + 2
                        in_ = in_ + 1
                    End If
                Loop
                ai = ai + 1
            Loop

            ' External widths complete the set of five external flat lists that share one slot
            ' index.
            ReDim ExtStiffeners_Width(NExtStiffenersAll - 1)

            ai = 0
            ul = 0
            Do While ai < Ngirders
                in_ = 0
                Do While in_ < NExtStiffeners(ai)
                    If ExtStiffenersSide(ai, in_) = 1 Or _
                        ExtStiffenersSide(ai, in_) = 2 Then
                        ' The width is copied unchanged into the single slot.
                        ExtStiffeners_Width(ul) = ExtStiffenersWidth(ai, in_)
                        ul = ul + 1
                        in_ = in_ + 1
                    ElseIf ExtStiffenersSide(ai, in_) = 3 Then
                        ExtStiffeners_Width(ul) = ExtStiffenersWidth(ai, in_)
                        ExtStiffeners_Width(ul + 1) = ExtStiffenersWidth(ai, in_)
                        ul = ul + 2
                        in_ = in_ + 1
                    End If
                Loop
                ai = ai + 1
            Loop

            ' Diaphragms have no side code. Each entry takes exactly one slot, so the total is the
            ' plain sum of Ndiaphragms.
            NdiaphragmsAll = 0
            For ai = 0 To Ngirders - 1
                For in_ = 0 To Ndiaphragms(ai) - 1
                    ' One is added per iteration, so this equals the sum of Ndiaphragms(0) to
                    ' Ndiaphragms(Ngirders - 1). Example: counts 2, 0, 3 give 5.
                    NdiaphragmsAll = NdiaphragmsAll + 1
                Next
            Next

            ' Diaphragms_Y, Diaphragms_GL and DTT are filled in the same girder-then-entry order,
            ' so they share a flat index.
            ReDim Diaphragms_Y(NdiaphragmsAll - 1)

            ai = 0
            ul = 0
            Do While ai < Ngirders
                in_ = 0
                Do While in_ < Ndiaphragms(ai)
                    ' The location is copied one to one. ul simply counts entries across girders.
                    Diaphragms_Y(ul) = Variables.Diaphragms(ai, in_)
                    ul = ul + 1
                    in_ = in_ + 1
                Loop
                ai = ai + 1
            Loop

            ' The diaphragm girder list uses the 0-based ai, like the stiffener lists.
            ReDim Diaphragms_GL(NdiaphragmsAll - 1)

            ai = 0
            ul = 0
            Do While ai < Ngirders
                in_ = 0
                Do While in_ < Ndiaphragms(ai)
                    ' Example: with counts 2, 0, 3, Diaphragms_GL becomes 0, 0, 2, 2, 2.
                    Diaphragms_GL(ul) = ai
                    ul = ul + 1
                    in_ = in_ + 1
                Loop
                ai = ai + 1
            Loop

            ' DTT holds diaphragm thicknesses per flat slot.
            ReDim DTT(NdiaphragmsAll - 1)

            ai = 0
            ul = 0
            Do While ai < Ngirders
                in_ = 0
                Do While in_ < Ndiaphragms(ai)
                    ' Thickness comes from the per-girder Diaphragms_Thickness array at the same
                    ' (girder, entry) position as the location.
                    DTT(ul) = Diaphragms_Thickness(ai, in_)
                    ul = ul + 1
                    in_ = in_ + 1
                Loop
                ai = ai + 1
            Loop

            ' Only girders 0 to Ngirders - 2 are counted, so an entry stored for the last girder
            ' is never included in NExtdiaphragmsAll.
            NExtdiaphragmsAll = 0
            For ai = 0 To Ngirders - 2
                ' Only the count is built for external diaphragms. No flat lists are made for them
                ' here.
                For in_ = 0 To NExtdiaphragms(ai) - 1
                    NExtdiaphragmsAll = NExtdiaphragmsAll + 1
                Next
            Next

            ' The splice total covers every girder and gates the SPLICES section below.
            NsplicesAll = 0
            For ai = 0 To Ngirders - 1
                For in_ = 0 To Nsplices(ai) - 1
                    NsplicesAll = NsplicesAll + 1
                Next
            Next

            ' These totals only count entries; no flattened lists are built for them. They gate
            ' the matching sections written below.
            NkframesAll = 0
            ' The K-frame total is written as the "number" line of the K-FRAMES section and also
            ' gates that section.
            For ai = 0 To Ngirders - 1
                For in_ = 0 To Nkframes(ai) - 1
                    NkframesAll = NkframesAll + 1
                Next
            Next

            ' The X-frame total plays the same part for the X-FRAMES section.
            NxframesAll = 0
            For ai = 0 To Ngirders - 1
                For in_ = 0 To Nxframes(ai) - 1
                    NxframesAll = NxframesAll + 1
                Next
            Next

            ' This count runs over every girder, including the last one.
            NExtKframesAll = 0
            For ai = 0 To Ngirders - 1
                For in_ = 0 To NExtKframes(ai) - 1
                    NExtKframesAll = NExtKframesAll + 1
                Next
            Next

            ' The dapped-end total counts entries, not the two values each entry writes.
            NdappedEndsAll = 0
            For ai = 0 To Ngirders - 1
                For in_ = 0 To NdappedEnds(ai) - 1
                    NdappedEndsAll = NdappedEndsAll + 1
                Next
            Next

            ' The additional key point total only gates the ADDITIONAL KEY POINTS section.
            NadditionalKeyPointsAll = 0
            For ai = 0 To Ngirders - 1
                For in_ = 0 To NadditionalKeyPoints(ai) - 1
                    NadditionalKeyPointsAll = NadditionalKeyPointsAll + 1
                Next
            Next

            ' NspringsAll also sets how many rows are written per step in SPRINGS ACTIVATION.
            NspringsAll = 0
            For ai = 0 To Ngirders - 1
                For in_ = 0 To Nsprings(ai) - 1
                    NspringsAll = NspringsAll + 1
                Next
            Next

            ' The additional-support total gates the GENERAL BOUNDARY CONDITIONS section.
            NAddSupportsAll = 0
            For ai = 0 To Ngirders - 1
                For in_ = 0 To NaddSupports(ai) - 1
                    NAddSupportsAll = NAddSupportsAll + 1
                Next
            Next

            ' NpointloadsAll is one term of the load-row count used for Coefficients and
            ' ActivateLoad in the next Try and in LOAD COMBINATIONS.
            NpointloadsAll = 0
            For ai = 0 To Ngirders - 1
                For in_ = 0 To NpointLoads(ai) - 1
                    NpointloadsAll = NpointloadsAll + 1
                Next
            Next

            NsupportsAll = 0
            ' When Nsupports is Nothing, NsupportsAll stays 0. The Supports_Y, Supports_GL and
            ' Supports_Type lists then keep whatever they held before this call.
            If Not Nsupports Is Nothing Then
                ' Adding Nsupports(ai) directly gives the same total as the one-by-one counting
                ' loops used above.
                For ai = 0 To Ngirders - 1
                    NsupportsAll = NsupportsAll + Nsupports(ai)
                Next

                ' These three lists are rebuilt only inside this If. Their size therefore always
                ' matches the NsupportsAll computed on this call.
                ReDim Supports_Y(NsupportsAll - 1)
                ai = 0
                in_ = 0
                ul = 0
                Do While ai < Ngirders
                    in_ = 0
                    ' The guard only skips girders with no supports. The inner loop would also run
                    ' zero times for a count of 0.
                    If Nsupports(ai) > 0 Then
                        Do While in_ < Nsupports(ai)
                            Supports_Y(ul) = Variables.Supports(ai, in_)
                            ul = ul + 1
                            in_ = in_ + 1
                        Loop
                    End If
                    ai = ai + 1
                Loop

                ' Supports_GL uses the 0-based girder index, in the same order as Supports_Y.
                ReDim Supports_GL(NsupportsAll - 1)

                ai = 0
                in_ = 0
                ul = 0
                Do While ai < Ngirders
                    in_ = 0
                    If Nsupports(ai) > 0 Then
                        Do While in_ < Nsupports(ai)
                            ' Example: support counts 2 and 1 give Supports_GL = 0, 0, 1.
                            Supports_GL(ul) = ai
                            ul = ul + 1
                            in_ = in_ + 1
                        Loop
                    End If
                    ai = ai + 1
                Loop

                ' Supports_Type is filled in the same order, so slot ul carries the type of the
                ' support in Supports_Y(ul).
                ReDim Supports_Type(NsupportsAll - 1)

                ai = 0
                in_ = 0
                ul = 0
                Do While ai < Ngirders
                    in_ = 0
                    If Nsupports(ai) > 0 Then
                        Do While in_ < Nsupports(ai)
                            ' The type value is copied as stored per girder, without any
                            ' conversion.
                            Supports_Type(ul) = SupportsType(ai, in_)
                            ul = ul + 1
                            in_ = in_ + 1
                        Loop
                    End If
                    ai = ai + 1
                Loop
            End If

            ' NlateralTrussesAll is not recomputed in this method. It must already equal the sum
            ' of NlateralTrusses over all girders, or ul runs past the end of these lists.
            ReDim Lateral_T_Y(NlateralTrussesAll - 1, 1)

            ' ul restarts at 0 and rises by one per lateral truss, so rows are filled in
            ' girder-then-entry order.
            ul = 0
            For ai = 0 To Ngirders - 1
                For in_ = 0 To NlateralTrusses(ai) - 1
                    ' Each lateral truss has a start (index 0) and an end (index 1) location,
                    ' copied as a pair into one row.
                    Lateral_T_Y(ul, 0) = Variables.LateralTrusses(ai, in_, 0)
                    Lateral_T_Y(ul, 1) = Variables.LateralTrusses(ai, in_, 1)
                    ul = ul + 1
                Next
            Next

            ' The lateral-truss girder list holds the 0-based ai for each row of Lateral_T_Y.
            ReDim Lateral_T_GL(NlateralTrussesAll - 1)

            ul = 0
            For ai = 0 To Ngirders - 1
                For in_ = 0 To NlateralTrusses(ai) - 1
                    ' Each lateral truss takes one slot. Unlike stiffeners, no entry is
                    ' duplicated.
                    Lateral_T_GL(ul) = ai
                    ul = ul + 1
                Next
            Next

            ' Orientation is flattened in the same order as the start and end rows.
            ReDim Lateral_T_Orientation(NlateralTrussesAll - 1)

            ul = 0
            For ai = 0 To Ngirders - 1
                For in_ = 0 To NlateralTrusses(ai) - 1
                    ' The orientation is copied unchanged from the per-girder array.
                    Lateral_T_Orientation(ul) = LateralTrussesOrientation(ai, in_)
                    ul = ul + 1
                Next
            Next

            ' NstrutsAll is also taken as already set. It must match the sum of Nstruts, as with
            ' the lateral trusses.
            ReDim Struts_Y(NstrutsAll - 1)

            ' Struts are laid out one slot per entry in girder order. Running past NstrutsAll
            ' raises an exception that the Catch below swallows.
            ul = 0
            For ai = 0 To Ngirders - 1
                For in_ = 0 To Nstruts(ai) - 1
                    Struts_Y(ul) = Variables.Struts(ai, in_)
                    ul = ul + 1
                Next
            Next


            ' Struts_GL holds the 0-based girder index of each strut slot.
            ReDim Struts_GL(NstrutsAll - 1)

            ul = 0
            For ai = 0 To Ngirders - 1
                For in_ = 0 To Nstruts(ai) - 1
                    ' Example: strut counts 1, 2 give Struts_GL = 0, 1, 1.
                    Struts_GL(ul) = ai
                    ul = ul + 1
                Next
            Next

            ' Temporary supports are flattened in girder order. The flat index used here is the
            ' same one used for the columns of TempSupportsActive in the activation section.
            NtempSupportsAll = 0
            ' As with supports, the count is added per girder rather than counted one entry at a
            ' time.
            For ai = 0 To Ngirders - 1
                NtempSupportsAll = NtempSupportsAll + NtempSupports(ai)
            Next

            ' Four temporary-support lists are filled below, all using the same slot index.
            ReDim TempSupports_Y(NtempSupportsAll - 1)

            ai = 0
            in_ = 0
            ul = 0
            Do While ai < Ngirders
                in_ = 0
                If NtempSupports(ai) > 0 Then
                    Do While in_ < NtempSupports(ai)
                        ' The location is copied one to one into the flat list.
                        TempSupports_Y(ul) = Variables.TempSupports(ai, in_)
                        ul = ul + 1
                        in_ = in_ + 1
                    Loop
                End If
                ai = ai + 1
            Loop

            ' The temporary-support girder list is 0-based, like the other _GL lists except the
            ' uniform-load one.
            ReDim TempSupports_GL(NtempSupportsAll - 1)

            ai = 0
            in_ = 0
            ul = 0
            Do While ai < Ngirders
                in_ = 0
                If NtempSupports(ai) > 0 Then
                    Do While in_ < NtempSupports(ai)
                        TempSupports_GL(ul) = ai
                        ul = ul + 1
                        in_ = in_ + 1
                    Loop
                End If
                ai = ai + 1
            Loop

            ' The shore-or-hold value for each slot is copied as stored, with no conversion.
            ReDim TempSupports_ShoreOrHold(NtempSupportsAll - 1)

            ai = 0
            in_ = 0
            ul = 0
            Do While ai < Ngirders
                in_ = 0
                If NtempSupports(ai) > 0 Then
                    Do While in_ < NtempSupports(ai)
                        ' Slot ul here matches TempSupports_Y(ul) and TempSupports_GL(ul).
                        TempSupports_ShoreOrHold(ul) = TempSupportsShoreOrHold(ai, in_)
                        ul = ul + 1
                        in_ = in_ + 1
                    Loop
                End If
                ai = ai + 1
            Loop

            ' The magnitude of each temporary support fills the last of the four flat lists.
            ReDim TempSupports_Mag(NtempSupportsAll - 1)

            ai = 0
            in_ = 0
            ul = 0
            Do While ai < Ngirders
                in_ = 0
                If NtempSupports(ai) > 0 Then
                    Do While in_ < NtempSupports(ai)
                        ' The magnitude is copied unchanged.
                        TempSupports_Mag(ul) = TempSupportsMag(ai, in_)
                        ul = ul + 1
                        in_ = in_ + 1
                    Loop
                End If
                ai = ai + 1
            Loop

            ' The uniform-load total is the plain sum of NuniformLoads. It is another term of the
            ' load-row count used in LOAD COMBINATIONS.
            NuniformLoadsAll = 0
            For ai = 0 To Ngirders - 1
                NuniformLoadsAll = NuniformLoadsAll + NuniformLoads(ai)
            Next

            ' The uniform-load flat lists use the _G suffix, and UniformLoads_Y is
            ' two-dimensional.
            ReDim UniformLoads_GL_G(NuniformLoadsAll - 1)

            ai = 0
            in_ = 0
            ul = 0
            Do While ai < Ngirders
                in_ = 0
                If NuniformLoads(ai) > 0 Then
                    Do While in_ < NuniformLoads(ai)
                        ' Unlike the other _GL lists, the uniform-load girder list is 1-based (ai
                        ' + 1). Example: a load on the first girder is stored as 1, not 0.
                        UniformLoads_GL_G(ul) = ai + 1
                        ul = ul + 1
                        in_ = in_ + 1
                    Loop
                End If
                ai = ai + 1
            Loop

            ReDim UniformLoads_GL_G(NuniformLoadsAll - 1)

            ai = 0
            in_ = 0
            ul = 0
            Do While ai < Ngirders
                in_ = 0
                If NuniformLoads(ai) > 0 Then
                    Do While in_ < NuniformLoads(ai)
                        UniformLoads_GL_G(ul) = ai + 1
                        ul = ul + 1
                        in_ = in_ + 1
                    Loop
                End If
                ai = ai + 1
            Loop

            ' UniformLoads_XS_G holds the per-load value that the file writes under the "flange"
            ' label.
            ReDim UniformLoads_XS_G(NuniformLoadsAll - 1)

            ai = 0
            in_ = 0
            ul = 0
            Do While ai < Ngirders
                in_ = 0
                If NuniformLoads(ai) > 0 Then
                    Do While in_ < NuniformLoads(ai)
                        ' The value is copied as stored at the same (girder, entry) position.
                        UniformLoads_XS_G(ul) = UniformLoads_XS(ai, in_)
                        ul = ul + 1
                        in_ = in_ + 1
                    Loop
                End If
                ai = ai + 1
            Loop

            ' The magnitude list uses the same slot index as UniformLoads_XS_G.
            ReDim UniformLoads_Mag_G(NuniformLoadsAll - 1)

            ai = 0
            in_ = 0
            ul = 0
            Do While ai < Ngirders
                in_ = 0
                If NuniformLoads(ai) > 0 Then
                    Do While in_ < NuniformLoads(ai)
                        ' The magnitude is copied unchanged.
                        UniformLoads_Mag_G(ul) = UniformLoads_Mag(ai, in_)
                        ul = ul + 1
                        in_ = in_ + 1
                    Loop
                End If
                ai = ai + 1
            Loop

            ' Column 0 holds the value written under "start" and column 1 the value under "end" in
            ' the UNIFORM LOADS section.
            ReDim UniformLoads_Y(NuniformLoadsAll - 1, 1)

            ai = 0
            in_ = 0
            ul = 0
            Do While ai < Ngirders
                in_ = 0
                If NuniformLoads(ai) > 0 Then
                    Do While in_ < NuniformLoads(ai)
                        ' The start and end values of one load are copied together into row ul, so
                        ' a row never mixes two loads.
                        UniformLoads_Y(ul, 0) = Variables.UniformLoads(ai, in_, 0)
                        UniformLoads_Y(ul, 1) = Variables.UniformLoads(ai, in_, 1)
                        ul = ul + 1
                        in_ = in_ + 1
                    Loop
                End If
                ai = ai + 1
            Loop

        Catch ex As Exception
        End Try


        ' This second Try is independent of the first. It runs even if the flattening failed, and
        ' then it uses whatever totals are in place.
        Try
            Dim acg As Integer

            ' When no combinations exist, the self-weight row gets coefficient 1 and activation 1
            ' for every step, and rows 1 .. NpointloadsAll + NWindLoads + NuniformLoadsAll +
            ' NThermalLoads, which LOAD COMBINATIONS also reads, stay 0 as the combinations form
            ' starts them.
            If Coefficients Is Nothing Then
                ' Example: 2 point loads, 1 wind load, 0 uniform loads, 1 thermal load, Nanalyses
                ' = 3 and Npours = 1 give ReDim Coefficients(4, 3), which is rows 0 to 4 and
                ' columns 0 to 3. An existing Coefficients is kept at its current size and is not
                ' resized here.
                ReDim Coefficients(NpointloadsAll + NWindLoads + NuniformLoadsAll + NThermalLoads, Nanalyses + Npours - 1)
                ReDim ActivateLoad(NpointloadsAll + NWindLoads + NuniformLoadsAll + NThermalLoads, Nanalyses + Npours - 1)
                ' Only row 0 is filled. Every other row keeps the default 0 that ReDim gives.
                For acg = 0 To Nanalyses + Npours - 1
                    Coefficients(0, acg) = 1
                    ActivateLoad(0, acg) = 1
                Next
            End If

        Catch ex As Exception
        End Try


        ' This last Try writes the file. Its Catch rethrows, so unlike the two blocks above, a
        ' failure here reaches the caller.
        Try
            ' False opens the file for overwrite, not append. The whole file is replaced on every
            ' save.
            Using basw As New StreamWriter(InputName4, False)
            ' This fixed heading line is always the first line of the file, followed by one blank
            ' line.
            basw.WriteLine("This is the file that stores all the model parameters")
            basw.WriteLine()
            ' Optional text sections are left out entirely when their value is Nothing.
            If Not ProjectName Is Nothing Then
                basw.WriteLine("PROJECT NAME")
                basw.WriteLine(ProjectName)
                basw.WriteLine()
            End If
            ' DESIGNER follows PROJECT NAME when both are present, and each is followed by a blank
            ' line.
            If Not Designer Is Nothing Then
                basw.WriteLine("DESIGNER")
                basw.WriteLine(Designer)
                basw.WriteLine()
            End If
            ' The FEATURES values carry no labels, so their order and count make up this section's
            ' layout. Inserting or moving a flag changes what each later line means.
            basw.WriteLine("FEATURES")
            ' IsCurved is written here among the flags and again in the ISCURVED section just
            ' below.
            basw.WriteLine(IsCurved)
            basw.WriteLine(IsSkewed)
            basw.WriteLine(HasMultipleGirders)
            basw.WriteLine(HasSupports)
            basw.WriteLine(HasSplices)
            basw.WriteLine(HasStiffeners)
            basw.WriteLine(HasDiaphragms)
            basw.WriteLine(HasKframes)
            basw.WriteLine(HasXframes)
            basw.WriteLine(HasLateralT)
            basw.WriteLine(HasStruts)
            basw.WriteLine(HasExtStiffeners)
            basw.WriteLine(HasExtDiaphragms)
            basw.WriteLine(HasExtKframes)
            basw.WriteLine(HasTempSupports)
            basw.WriteLine(HasDappedEnds)
            basw.WriteLine(HasAdditionalKeyPoints)
            basw.WriteLine(IsErectionAnalysis)
            basw.WriteLine(IsPlacementAnalysis)
            basw.WriteLine(IsBucklingAnalysis)
            basw.WriteLine(HasPointLoads)
            basw.WriteLine(HasWindLoad)
            basw.WriteLine(HasSprings)
            basw.WriteLine(HasAdditionalSupports)
            basw.WriteLine(IsLargeDisplacementAnalysis)
            basw.WriteLine(IsModalDynamicAnalysis)
            basw.WriteLine(HasUniformLoads)
            basw.WriteLine(HasThermalLoads)
            basw.WriteLine()

            ' Each of these small Try blocks swallows its own error, so a failure in one section
            ' leaves any partly written lines in place and writing continues.
            Try
                basw.WriteLine("ISCURVED")
                basw.WriteLine(IsCurved)
                basw.WriteLine()
            Catch ex As Exception
            End Try

            ' Radius and CurvatureOrientation are written without checking IsCurved, so the
            ' section appears in every file that gets this far.
            Try
                basw.WriteLine("RADIUS")
                basw.WriteLine(Radius)
                basw.WriteLine(CurvatureOrientation)
                basw.WriteLine()

            Catch ex As Exception
            End Try

            ' Skew is written as one value with no extra condition.
            Try
                basw.WriteLine("SKEW")
                basw.WriteLine(Variables.Skew)
                basw.WriteLine()
            Catch ex As Exception
            End Try

            ' For an Integer, Nothing is 0, so NGIRDERS is left out when Ngirders is 0.
            If Not Ngirders = Nothing Then
                ' The header, value and blank line form the layout used by the simple sections.
                basw.WriteLine("NGIRDERS")
                basw.WriteLine(Ngirders)
                basw.WriteLine()
            End If
            ' One value is written per girder, so Lengths and Spacing must each hold at least
            ' Ngirders entries.
            If Not Lengths Is Nothing Then
                ' Each girder's length is written on its own line with no label or prefix, in
                ' girder order.
                basw.WriteLine("LENGTHS")
                Dim ain As Integer
                For ain = 0 To Ngirders - 1
                    basw.WriteLine(Lengths(ain))
                Next
                basw.WriteLine()
            End If
            ' SPACING is written in the same way as LENGTHS: one unlabelled value per girder.
            If Not Variables.Spacing Is Nothing Then
                basw.WriteLine("SPACING")
                Dim ain As Integer
                For ain = 0 To Ngirders - 1
                    basw.WriteLine(Variables.Spacing(ain))
                Next
                basw.WriteLine()
            End If
            ' DECK is written only when the deck thickness DT is positive, and MATERIAL only when
            ' E is positive. Either section may be absent from a file.
            If DT > 0 Then
                ' The four deck values are written in a fixed order: elevation, thickness, left
                ' overhang, right overhang.
                basw.WriteLine("DECK")
                basw.WriteLine(DeckElevation)
                basw.WriteLine(DT)
                basw.WriteLine(LeftOverhangWidth)
                basw.WriteLine(RightOverhangWidth)
                basw.WriteLine()
            End If
            If E > 0 Then
                ' The inner Try keeps a failure in the material values from ending the whole save.
                ' The remaining sections are still written.
                Try
                    basw.WriteLine("MATERIAL")
                    basw.WriteLine(E)
                    basw.WriteLine(Nu)
                    basw.WriteLine(GammaS)
                    basw.WriteLine(fc)
                    basw.WriteLine(NuC)
                    basw.WriteLine(GammaC)
                    basw.WriteLine(GravityAdvanced)
                    basw.WriteLine(GravityOrientation)
                    basw.WriteLine()
                Catch ex As Exception
                End Try
            End If

            ' Each per-girder section below is written only when its array exists and its
            ' flattened total is above zero. The total covers all girders, so girders with a count
            ' of 0 still get a block with an empty location list.
            If Not Variables.Supports Is Nothing And NsupportsAll > 0 Then
                ' NsupportsAll comes from the first Try. If that Try failed before computing it,
                ' this check uses the value left from earlier.
                basw.WriteLine("SUPPORTS")
                basw.WriteLine()
                Dim ain As Integer
                For ain = 0 To Ngirders - 1
                    ' Each girder block has a label line, a value line and a blank line for the
                    ' girder number and for the count, then labelled value lists each ended by a
                    ' blank line.
                    basw.WriteLine("   girder number")
                    ' Girder numbers in the file are 1-based (ain + 1), while the arrays are
                    ' 0-based. Values inside blocks are prefixed with three spaces.
                    basw.WriteLine("   " + Convert.ToString(ain + 1))
                    ' Blank lines separate every label group. A reader that parses by position
                    ' must count them too.
                    basw.WriteLine()
                    basw.WriteLine("   number of supports")
                    basw.WriteLine("   " + Convert.ToString(Nsupports(ain)))
                    basw.WriteLine()
                    basw.WriteLine("   location")
                    ' With a count of 0 the "location" label is still written, followed directly
                    ' by its blank line.
                    If Nsupports(ain) > 0 Then
                        Dim con As Integer
                        For con = 0 To Nsupports(ain) - 1
                            ' Convert.ToString on a Double uses the current culture, so the
                            ' decimal separator follows the machine's regional settings.
                            basw.WriteLine("   " + Convert.ToString(Variables.Supports(ain, con)))
                        Next
                    End If
                    basw.WriteLine()
                    basw.WriteLine("   type")
                    If Nsupports(ain) > 0 Then
                        Dim con As Integer
                        For con = 0 To Nsupports(ain) - 1
                            ' Types follow the locations in the same entry order, so the n-th type
                            ' belongs to the n-th location.
                            basw.WriteLine("   " + Convert.ToString(SupportsType(ain, con)))
                        Next
                    End If
                    basw.WriteLine()
                Next
            End If
            ' K-FRAMES also writes a "number" total line before the girder blocks, which SUPPORTS
            ' does not.
            If Not Variables.Kframes Is Nothing And NkframesAll > 0 Then
                basw.WriteLine("K-FRAMES")
                basw.WriteLine()
                basw.WriteLine("   number")
                ' The K-frame section starts with the total over all girders, then repeats count,
                ' location, type and activation for each girder. The chord areas apply to all
                ' K-frames and are written once at the end.
                basw.WriteLine("   " + Convert.ToString(NkframesAll))
                ' The girder blocks follow, covering every girder including those with no
                ' K-frames.
                basw.WriteLine()
                Dim ain As Integer
                For ain = 0 To Ngirders - 1
                    basw.WriteLine("   girder number")
                    basw.WriteLine("   " + Convert.ToString(ain + 1))
                    basw.WriteLine()
                    basw.WriteLine("   number of k-frames")
                    basw.WriteLine("   " + Convert.ToString(Nkframes(ain)))
                    basw.WriteLine()
                    basw.WriteLine("   location")
                    ' There is no count guard here, but a For loop to -1 runs zero times, so a
                    ' girder with no K-frames writes empty lists.
                    Dim con As Integer
                    For con = 0 To Nkframes(ain) - 1
                        basw.WriteLine("   " + Convert.ToString(Variables.Kframes(ain, con)))
                    Next
                    basw.WriteLine()
                    basw.WriteLine("   type")
                    For con = 0 To Nkframes(ain) - 1
                        basw.WriteLine("   " + Convert.ToString(KframesType(ain, con)))
                    Next
                    basw.WriteLine()
                    basw.WriteLine("   activation")
                    For con = 0 To Nkframes(ain) - 1
                        ' Activation values are written in the same entry order as locations and
                        ' types.
                        basw.WriteLine("   " + Convert.ToString(ActivateKFGirder(ain, con)))
                    Next
                    basw.WriteLine()
                Next
                ' The two K-frame areas are written once after all girder blocks, each with its
                ' own label.
                basw.WriteLine("   top chord area")
                basw.WriteLine("   " + Convert.ToString(KTopChordA))
                basw.WriteLine()
                basw.WriteLine("   diagonal chord area")
                basw.WriteLine("   " + Convert.ToString(KDiagonalChordA))
                basw.WriteLine()
            End If

            ' X-FRAMES uses the same layout as K-FRAMES: total, per-girder count, location, type,
            ' activation, then two areas.
            If Not Xframes Is Nothing And NxframesAll > 0 Then
                basw.WriteLine("X-FRAMES")
                basw.WriteLine()
                basw.WriteLine("   number")
                basw.WriteLine("   " + Convert.ToString(NxframesAll))
                basw.WriteLine()
                Dim ain As Integer
                For ain = 0 To Ngirders - 1
                    basw.WriteLine("   girder number")
                    basw.WriteLine("   " + Convert.ToString(ain + 1))
                    basw.WriteLine()
                    basw.WriteLine("   number of x-frames")
                    basw.WriteLine("   " + Convert.ToString(Nxframes(ain)))
                    basw.WriteLine()
                    basw.WriteLine("   location")
                    Dim con As Integer
                    For con = 0 To Nxframes(ain) - 1
                        basw.WriteLine("   " + Convert.ToString(Xframes(ain, con)))
                    Next
                    basw.WriteLine()
                    basw.WriteLine("   type")
                    For con = 0 To Nxframes(ain) - 1
                        basw.WriteLine("   " + Convert.ToString(XframesType(ain, con)))
                    Next
                    basw.WriteLine()
                    basw.WriteLine("   activation")
                    For con = 0 To Nxframes(ain) - 1
                        basw.WriteLine("   " + Convert.ToString(ActivateXFGirder(ain, con)))
                    Next
                    basw.WriteLine()
                Next
                basw.WriteLine("   top chord area")
                basw.WriteLine("   " + Convert.ToString(XTopChordA))
                basw.WriteLine()
                basw.WriteLine("   diagonal chord area")
                basw.WriteLine("   " + Convert.ToString(XDiagonalChordA))
                basw.WriteLine()
            End If

            ' The external K-frame total is written as the section's "number" line and gates the
            ' whole section.
            If Not ExtKframes Is Nothing And NExtKframesAll > 0 Then
                basw.WriteLine("EXTERNAL-K-FRAMES")
                basw.WriteLine()
                basw.WriteLine("   number")
                basw.WriteLine("   " + Convert.ToString(NExtKframesAll))
                basw.WriteLine()
                Dim ain As Integer
                ' External K-frame blocks run only to girder Ngirders - 2, so Ngirders - 1 blocks
                ' are written.
                For ain = 0 To Ngirders - 2
                    basw.WriteLine("   girder number")
                    basw.WriteLine("   " + Convert.ToString(ain + 1))
                    basw.WriteLine()
                    basw.WriteLine("   number of external k-frames")
                    ' Each block gives the number of external K-frames stored for that girder
                    ' index.
                    basw.WriteLine("   " + Convert.ToString(NExtKframes(ain)))
                    basw.WriteLine()
                    basw.WriteLine("   location")
                    Dim con As Integer
                    For con = 0 To NExtKframes(ain) - 1
                        basw.WriteLine("   " + Convert.ToString(ExtKframes(ain, con)))
                    Next
                    basw.WriteLine()
                    basw.WriteLine("   type")
                    For con = 0 To NExtKframes(ain) - 1
                        basw.WriteLine("   " + Convert.ToString(ExtKframesType(ain, con)))
                    Next
                    basw.WriteLine()
                    basw.WriteLine("   activation")
                    For con = 0 To NExtKframes(ain) - 1
                        basw.WriteLine("   " + Convert.ToString(ActivateExtKFGirder(ain, con)))
                    Next
                    basw.WriteLine()
                Next
                ' Each external K-frame area is written as two values, the plain area followed by
                ' its Sup counterpart.
                basw.WriteLine("   top chord area")
                basw.WriteLine("   " + Convert.ToString(ExtKTopChordA))
                basw.WriteLine("   " + Convert.ToString(ExtKTopChordASup))
                basw.WriteLine()
                basw.WriteLine("   bottom chord area")
                basw.WriteLine("   " + Convert.ToString(ExtKBottomChordA))
                basw.WriteLine("   " + Convert.ToString(ExtKBottomChordASup))
                basw.WriteLine()
                basw.WriteLine("   diagonal chord area")
                basw.WriteLine("   " + Convert.ToString(ExtKDiagonalChordA))
                basw.WriteLine("   " + Convert.ToString(ExtKDiagonalChordASup))
                basw.WriteLine()
            End If


            ' NlateralTrussesAll is not recomputed in this method. The value already in place both
            ' gates this section and is written as its total.
            If Not Variables.LateralTrusses Is Nothing And NlateralTrussesAll > 0 Then
                basw.WriteLine("LATERAL TRUSSES")
                basw.WriteLine()
                basw.WriteLine("   number")
                basw.WriteLine("   " + Convert.ToString(NlateralTrussesAll))
                basw.WriteLine()
                Dim ain As Integer
                For ain = 0 To Ngirders - 1
                    ' The block label here is "bay number", but it is numbered and looped over all
                    ' Ngirders in the same way as the girder blocks.
                    basw.WriteLine("   bay number")
                    ' The bay number is 1-based, so ain = 0 is written as 1.
                    basw.WriteLine("   " + Convert.ToString(ain + 1))
                    basw.WriteLine()
                    basw.WriteLine("   number of lateral trusses")
                    basw.WriteLine("   " + Convert.ToString(NlateralTrusses(ain)))
                    basw.WriteLine()
                    basw.WriteLine("   start location")
                    Dim con As Integer
                    For con = 0 To NlateralTrusses(ain) - 1
                        ' Index 0 of LateralTrusses is listed under "start location" and index 1
                        ' under "end location", each as a separate list.
                        basw.WriteLine("   " + Convert.ToString(Variables.LateralTrusses(ain, con, 0)))
                    Next
                    basw.WriteLine()
                    basw.WriteLine("   end location")
                    For con = 0 To NlateralTrusses(ain) - 1
                        basw.WriteLine("   " + Convert.ToString(Variables.LateralTrusses(ain, con, 1)))
                    Next
                    basw.WriteLine()
                    basw.WriteLine("   orientation")
                    For con = 0 To NlateralTrusses(ain) - 1
                        basw.WriteLine("   " + Convert.ToString(LateralTrussesOrientation(ain, con)))
                    Next
                    basw.WriteLine()
                Next
                ' One cross-sectional area applies to every lateral truss and is written after all
                ' blocks.
                basw.WriteLine("   cross-sectional area")
                basw.WriteLine("   " + Convert.ToString(LateralTrussA))
                basw.WriteLine()
            End If

            ' Struts have only a location per entry. One shared area follows the girder blocks.
            If Not Variables.Struts Is Nothing And NstrutsAll > 0 Then
                basw.WriteLine("STRUTS")
                basw.WriteLine()
                basw.WriteLine("   number")
                basw.WriteLine("   " + Convert.ToString(NstrutsAll))
                basw.WriteLine()
                Dim ain As Integer
                For ain = 0 To Ngirders - 1
                    basw.WriteLine("   girder number")
                    basw.WriteLine("   " + Convert.ToString(ain + 1))
                    basw.WriteLine()
                    basw.WriteLine("   number of struts")
                    basw.WriteLine("   " + Convert.ToString(Nstruts(ain)))
                    basw.WriteLine()
                    basw.WriteLine("   location")
                    Dim con As Integer
                    For con = 0 To Nstruts(ain) - 1
                        basw.WriteLine("   " + Convert.ToString(Variables.Struts(ain, con)))
                    Next
                    basw.WriteLine()
                Next
                basw.WriteLine("   cross-sectional area")
                basw.WriteLine("   " + Convert.ToString(StrutsA))
                basw.WriteLine()
            End If
            ' SPLICES has no total line. The per-girder counts are the only counts it writes.
            If Not Variables.Splices Is Nothing And NsplicesAll > 0 Then
                basw.WriteLine("SPLICES")
                basw.WriteLine()
                Dim ain As Integer
                For ain = 0 To Ngirders - 1
                    basw.WriteLine("   girder number")
                    basw.WriteLine("   " + Convert.ToString(ain + 1))
                    basw.WriteLine()
                    basw.WriteLine("   number of splices")
                    basw.WriteLine("   " + Convert.ToString(Nsplices(ain)))
                    basw.WriteLine()
                    basw.WriteLine("   location")
                    If Nsplices(ain) > 0 Then
                        Dim con As Integer
                        For con = 0 To Nsplices(ain) - 1
                            basw.WriteLine("   " + Convert.ToString(Variables.Splices(ain, con)))
                        Next
                    End If
                    basw.WriteLine()
                Next
            End If
            ' The gate uses the expanded total. Example: sides 1, 3, 2 on one girder give
            ' NstiffenersAll = 4, while the block below writes 3 as its count.
            If Not Variables.Stiffeners Is Nothing And NstiffenersAll > 0 Then
                basw.WriteLine("STIFFENERS")
                basw.WriteLine()
                Dim ain As Integer
                For ain = 0 To Ngirders - 1
                    basw.WriteLine("   girder number")
                    basw.WriteLine("   " + Convert.ToString(ain + 1))
                    basw.WriteLine()
                    basw.WriteLine("   number of stiffeners")
                    ' The per-girder count written here is Nstiffeners, the number of stored
                    ' entries, not the number of flattened slots.
                    basw.WriteLine("   " + Convert.ToString(Nstiffeners(ain)))
                    basw.WriteLine()
                    basw.WriteLine("   location")
                    If Nstiffeners(ain) > 0 Then
                        Dim con As Integer
                        For con = 0 To Nstiffeners(ain) - 1
                            ' Locations are written per stored entry, so a double-sided stiffener
                            ' has one location line.
                            basw.WriteLine("   " + Convert.ToString(Variables.Stiffeners(ain, con)))
                        Next
                    End If
                    basw.WriteLine()
                    basw.WriteLine("   orientation")
                    If Nstiffeners(ain) > 0 Then
                        Dim con As Integer
                        For con = 0 To Nstiffeners(ain) - 1
                            ' The file keeps the original per-girder side codes 1, 2 or 3, not the
                            ' expanded flattened form. The flattened lists built above are not
                            ' written anywhere in this file.
                            basw.WriteLine("   " + Convert.ToString(StiffenersSide(ain, con)))
                        Next
                    End If
                    basw.WriteLine()
                    basw.WriteLine("   thickness")
                    If Nstiffeners(ain) > 0 Then
                        Dim con As Integer
                        For con = 0 To Nstiffeners(ain) - 1
                            basw.WriteLine("   " + Convert.ToString(StiffenersThickness(ain, con)))
                        Next
                    End If
                    basw.WriteLine()
                    basw.WriteLine("   width")
                    If Nstiffeners(ain) > 0 Then
                        Dim con As Integer
                        For con = 0 To Nstiffeners(ain) - 1
                            basw.WriteLine("   " + Convert.ToString(StiffenersWidth(ain, con)))
                        Next
                    End If
                    basw.WriteLine()
                Next
            End If

            ' EXTERNAL-STIFFENERS mirrors STIFFENERS, with one block per girder and the same four
            ' labelled lists.
            If Not ExtStiffeners Is Nothing And NExtStiffenersAll > 0 Then
                basw.WriteLine("EXTERNAL-STIFFENERS")
                basw.WriteLine()
                Dim ain As Integer
                For ain = 0 To Ngirders - 1
                    basw.WriteLine("   girder number")
                    basw.WriteLine("   " + Convert.ToString(ain + 1))
                    basw.WriteLine()
                    basw.WriteLine("   number of stiffeners")
                    basw.WriteLine("   " + Convert.ToString(NExtStiffeners(ain)))
                    basw.WriteLine()
                    basw.WriteLine("   location")
                    If NExtStiffeners(ain) > 0 Then
                        Dim con As Integer
                        For con = 0 To NExtStiffeners(ain) - 1
                            basw.WriteLine("   " + Convert.ToString(ExtStiffeners(ain, con)))
                        Next
                    End If
                    basw.WriteLine()
                    basw.WriteLine("   orientation")
                    If NExtStiffeners(ain) > 0 Then
                        Dim con As Integer
                        For con = 0 To NExtStiffeners(ain) - 1
                            ' Stored external side codes are written, including 3 for a
                            ' double-sided entry.
                            basw.WriteLine("   " + Convert.ToString(ExtStiffenersSide(ain, con)))
                        Next
                    End If
                    basw.WriteLine()
                    basw.WriteLine("   thickness")
                    If NExtStiffeners(ain) > 0 Then
                        Dim con As Integer
                        For con = 0 To NExtStiffeners(ain) - 1
                            basw.WriteLine("   " + Convert.ToString(ExtStiffenersThickness(ain, con)))
                        Next
                    End If
                    basw.WriteLine()
                    basw.WriteLine("   width")
                    If NExtStiffeners(ain) > 0 Then
                        Dim con As Integer
                        For con = 0 To NExtStiffeners(ain) - 1
                            basw.WriteLine("   " + Convert.ToString(ExtStiffenersWidth(ain, con)))
                        Next
                    End If
                    basw.WriteLine()
                Next

            End If
            ' DIAPHRAGMS writes a location list and a thickness list for each girder.
            If Not Variables.Diaphragms Is Nothing And NdiaphragmsAll > 0 Then
                basw.WriteLine("DIAPHRAGMS")
                basw.WriteLine()
                Dim ain As Integer
                For ain = 0 To Ngirders - 1
                    basw.WriteLine("   girder number")
                    basw.WriteLine("   " + Convert.ToString(ain + 1))
                    basw.WriteLine()
                    basw.WriteLine("   number of diaphragms")
                    basw.WriteLine("   " + Convert.ToString(Ndiaphragms(ain)))
                    basw.WriteLine()
                    basw.WriteLine("   location")
                    If Ndiaphragms(ain) > 0 Then
                        Dim con As Integer
                        For con = 0 To Ndiaphragms(ain) - 1
                            basw.WriteLine("   " + Convert.ToString(Variables.Diaphragms(ain, con)))
                        Next
                    End If
                    basw.WriteLine()
                    basw.WriteLine("   thickness")
                    If Ndiaphragms(ain) > 0 Then
                        Dim con As Integer
                        For con = 0 To Ndiaphragms(ain) - 1
                            ' Thicknesses are written in the same entry order as the locations
                            ' above them.
                            basw.WriteLine("   " + Convert.ToString(Diaphragms_Thickness(ain, con)))
                        Next
                    End If
                    basw.WriteLine()
                Next
            End If
            ' The gate uses NExtdiaphragmsAll, which was counted over the same girder range that
            ' this section writes.
            If Not ExtDiaphragms Is Nothing And NExtdiaphragmsAll > 0 Then
                basw.WriteLine("EXTERNAL-DIAPHRAGMS")
                basw.WriteLine()
                Dim ain As Integer
                ' External diaphragm blocks also stop at Ngirders - 2, which matches the range
                ' counted into NExtdiaphragmsAll.
                For ain = 0 To Ngirders - 2
                    basw.WriteLine("   girder number")
                    basw.WriteLine("   " + Convert.ToString(ain + 1))
                    basw.WriteLine()
                    basw.WriteLine("   number of diaphragms")
                    ' The count written here is the stored NExtdiaphragms value for this girder
                    ' index.
                    basw.WriteLine("   " + Convert.ToString(NExtdiaphragms(ain)))
                    basw.WriteLine()
                    basw.WriteLine("   location")
                    If NExtdiaphragms(ain) > 0 Then
                        Dim con As Integer
                        For con = 0 To NExtdiaphragms(ain) - 1
                            basw.WriteLine("   " + Convert.ToString(ExtDiaphragms(ain, con)))
                        Next
                    End If
                    basw.WriteLine()
                    basw.WriteLine("   thickness")
                    If NExtdiaphragms(ain) > 0 Then
                        Dim con As Integer
                        For con = 0 To NExtdiaphragms(ain) - 1
                            basw.WriteLine("   " + Convert.ToString(ExtDiaphragms_Thickness(ain, con)))
                        Next
                    End If
                    basw.WriteLine()
                Next
            End If
            ' TEMPORARY SUPPORTS writes three lists per girder: location, shore-or-hold and
            ' magnitude.
            If Not Variables.TempSupports Is Nothing And NtempSupportsAll > 0 Then
                basw.WriteLine("TEMPORARY SUPPORTS")
                basw.WriteLine()
                Dim ain As Integer
                For ain = 0 To Ngirders - 1
                    basw.WriteLine("   girder number")
                    basw.WriteLine("   " + Convert.ToString(ain + 1))
                    basw.WriteLine()
                    basw.WriteLine("   number of temporary supports")
                    basw.WriteLine("   " + Convert.ToString(NtempSupports(ain)))
                    basw.WriteLine()
                    basw.WriteLine("   location")
                    If NtempSupports(ain) > 0 Then
                        Dim con As Integer
                        For con = 0 To NtempSupports(ain) - 1
                            basw.WriteLine("   " + Convert.ToString(Variables.TempSupports(ain, con)))
                        Next
                    End If
                    basw.WriteLine()
                    basw.WriteLine("   shore tower or holding crane")
                    If NtempSupports(ain) > 0 Then
                        Dim con As Integer
                        For con = 0 To NtempSupports(ain) - 1
                            ' The shore-or-hold values are listed in the same entry order as the
                            ' locations.
                            basw.WriteLine("   " + Convert.ToString(TempSupportsShoreOrHold(ain, con)))
                        Next
                    End If
                    basw.WriteLine()
                    basw.WriteLine("   magnitude")
                    If NtempSupports(ain) > 0 Then
                        Dim con As Integer
                        For con = 0 To NtempSupports(ain) - 1
                            basw.WriteLine("   " + Convert.ToString(TempSupportsMag(ain, con)))
                        Next
                    End If
                    basw.WriteLine()
                Next
            End If
            ' Dapped ends are written as pairs. A girder with n entries writes 2n location lines.
            If Not Variables.DappedEnds Is Nothing And NdappedEndsAll > 0 Then
                basw.WriteLine("DAPPED ENDS")
                basw.WriteLine()
                Dim ain As Integer
                For ain = 0 To Ngirders - 1
                    basw.WriteLine("   girder number")
                    basw.WriteLine("   " + Convert.ToString(ain + 1))
                    basw.WriteLine()
                    basw.WriteLine("   number of dapped ends")
                    basw.WriteLine("   " + Convert.ToString(NdappedEnds(ain)))
                    basw.WriteLine()
                    basw.WriteLine("   location")
                    If NdappedEnds(ain) > 0 Then
                        Dim con As Integer
                        For con = 0 To NdappedEnds(ain) - 1
                            ' Each dapped end is written as two consecutive values, index 0 then
                            ' index 1.
                            basw.WriteLine("   " + Convert.ToString(Variables.DappedEnds(ain, con, 0)))
                            basw.WriteLine("   " + Convert.ToString(Variables.DappedEnds(ain, con, 1)))
                        Next
                    End If
                    basw.WriteLine()
                Next
            End If

            ' Deck pours are written whenever Pour exists, even when Npours is 0. Each girder
            ' block then holds Npours pairs of values, index 0 then index 1 of each pour.
            If Not Pour Is Nothing Then
                ' The number of pours and the pour times are written once. The per-girder blocks
                ' then give each pour's two values.
                basw.WriteLine("DECK SEGMENTS ENDS")
                basw.WriteLine()
                basw.WriteLine("   number of pours")
                ' Npours is written even when it is 0. The pour-time list is then empty.
                basw.WriteLine("   " + Convert.ToString(Npours))
                basw.WriteLine()
                basw.WriteLine("   time of pours")
                If Npours > 0 Then
                    Dim ain As Integer
                    For ain = 0 To Npours - 1
                        basw.WriteLine("   " + Convert.ToString(TimeOfPour(ain)))
                    Next
                End If
                basw.WriteLine()
                Dim acc As Integer
                ' acc is the girder and ain the pour. Values are grouped by girder first, then by
                ' pour.
                For acc = 0 To Ngirders - 1
                    basw.WriteLine("   girder number")
                    basw.WriteLine("   " + Convert.ToString(acc + 1))
                    basw.WriteLine()
                    basw.WriteLine("   location")
                    If Npours > 0 Then
                        Dim ain As Integer
                        For ain = 0 To Npours - 1
                            ' Example: Npours = 2 writes four lines per girder: pour 1 index 0,
                            ' pour 1 index 1, pour 2 index 0, pour 2 index 1.
                            basw.WriteLine("   " + Convert.ToString(Pour(acc, ain, 0)))
                            basw.WriteLine("   " + Convert.ToString(Pour(acc, ain, 1)))
                        Next
                    End If
                    basw.WriteLine()
                Next
            End If
            ' ADDITIONAL KEY POINTS writes one location per entry under a single "location" label.
            If Not Variables.AdditionalKeyPoints Is Nothing And NadditionalKeyPointsAll > 0 Then
                basw.WriteLine("ADDITIONAL KEY POINTS")
                basw.WriteLine()
                Dim ain As Integer
                For ain = 0 To Ngirders - 1
                    basw.WriteLine("   girder number")
                    basw.WriteLine("   " + Convert.ToString(ain + 1))
                    basw.WriteLine()
                    basw.WriteLine("   number of additional key points")
                    basw.WriteLine("   " + Convert.ToString(NadditionalKeyPoints(ain)))
                    basw.WriteLine()
                    basw.WriteLine("   location")
                    If NadditionalKeyPoints(ain) > 0 Then
                        Dim con As Integer
                        For con = 0 To NadditionalKeyPoints(ain) - 1
                            basw.WriteLine("   " + Convert.ToString(Variables.AdditionalKeyPoints(ain, con)))
                        Next
                    End If
                    basw.WriteLine()
                Next
            End If

            ' Ncritical_all is written as the maximum number of key points per girder. Each girder
            ' block then gives its own count Ncriticalpoints followed by that many points.
            If Ncritical_all > 0 Then
                basw.WriteLine("KEY POINTS")
                basw.WriteLine()
                basw.WriteLine("   maximum number of key points per girder")
                basw.WriteLine("   " + Convert.ToString(Ncritical_all))
                basw.WriteLine()
                Dim con As Integer
                For con = 0 To Ngirders - 1
                    ' Here the girder number sits on the same line as its label, as "girder # n",
                    ' unlike the "girder number" blocks above.
                    basw.WriteLine("   girder # " + Convert.ToString(con + 1))
                    ' The girder's own key point count comes before its points, so a reader knows
                    ' how many lines follow.
                    basw.WriteLine("   " + Convert.ToString(Ncriticalpoints(con)))
                    basw.WriteLine()
                    Dim pin As Integer
                    For pin = 0 To Ncriticalpoints(con) - 1
                        basw.WriteLine("   " + Criticalpoints(con, pin))
                    Next
                    basw.WriteLine()
                Next
            End If
            ' This blank line is written whether or not KEY POINTS was written.
            basw.WriteLine()
            If Ncritical_all > 0 Then
                ' MESH is gated by the same Ncritical_all > 0 test as KEY POINTS, so the two
                ' sections appear together.
                basw.WriteLine("MESH")
                basw.WriteLine()
                ' The three element counts are written bare, with no three-space prefix.
                basw.WriteLine(Convert.ToString(NWebElts))
                basw.WriteLine(Convert.ToString(NBFElts))
                basw.WriteLine(Convert.ToString(NExtDElts))
                basw.WriteLine()
                Dim con As Integer
                For con = 0 To Ngirders - 1
                    basw.WriteLine("   girder # " + Convert.ToString(con + 1))
                    Dim pin As Integer
                    ' Mesh, Elevation, Segment_Xsection and the stud arrays hold one entry per
                    ' segment between consecutive key points. Example: 5 key points give 4
                    ' segments, so the loop runs pin = 0 to 3.
                    For pin = 0 To Ncriticalpoints(con) - 2
                        ' One mesh value is written per segment. With Ncriticalpoints = 1 the loop
                        ' bound is -1 and no values are written.
                        basw.WriteLine("   " + Convert.ToString(Mesh(con, pin)))
                    Next
                    basw.WriteLine()
                Next
            End If

            ' Nxsections is not recomputed here. It gates the section and sets the length of every
            ' property list.
            If Nxsections > 0 Then
                basw.WriteLine("CROSS-SECTIONAL PROFILES")
                basw.WriteLine()
                basw.WriteLine("   number of cross-sectional profiles")
                ' Eight property lists follow, each Nxsections long, in the order bfw, bft, wd,
                ' wt, tfw, tft, tw, ratio. The order of the lists is part of the layout.
                basw.WriteLine("   " & Nxsections)
                basw.WriteLine()
                basw.WriteLine("   bfw")
                Dim pin As Integer
                For pin = 0 To Nxsections - 1
                    ' Each property list is written under its own label, one value per profile,
                    ' followed by a blank line.
                    basw.WriteLine("   " + Convert.ToString(BFW(pin)))
                Next
                basw.WriteLine()
                basw.WriteLine("   bft")
                For pin = 0 To Nxsections - 1
                    basw.WriteLine("   " + Convert.ToString(BFT(pin)))
                Next
                basw.WriteLine()
                basw.WriteLine("   wd")
                For pin = 0 To Nxsections - 1
                    basw.WriteLine("   " + Convert.ToString(WD(pin)))
                Next
                basw.WriteLine()
                basw.WriteLine("   wt")
                For pin = 0 To Nxsections - 1
                    basw.WriteLine("   " + Convert.ToString(WT(pin)))
                Next
                basw.WriteLine()
                basw.WriteLine("   tfw")
                For pin = 0 To Nxsections - 1
                    basw.WriteLine("   " + Convert.ToString(TFW(pin)))
                Next
                basw.WriteLine()
                basw.WriteLine("   tft")
                For pin = 0 To Nxsections - 1
                    basw.WriteLine("   " + Convert.ToString(TFT(pin)))
                Next
                basw.WriteLine()
                basw.WriteLine("   tw")
                For pin = 0 To Nxsections - 1
                    basw.WriteLine("   " + Convert.ToString(TW(pin)))
                Next
                basw.WriteLine()
                basw.WriteLine("   ratio")
                For pin = 0 To Nxsections - 1
                    basw.WriteLine("   " + Convert.ToString(WidthRatio(pin)))
                Next
                basw.WriteLine()

                ' After the eight property lists, every girder's segments are assigned a profile.
                basw.WriteLine("   assignation to each segment")
                basw.WriteLine()
                Dim con As Integer
                For con = 0 To Ngirders - 1
                    ' This subsection indents six spaces, not the three used elsewhere.
                    basw.WriteLine("      girder # " + Convert.ToString(con + 1))
                    For pin = 0 To Ncriticalpoints(con) - 2
                        ' Segment_Xsection assigns a profile to each segment. The value is written
                        ' as it is stored, with no conversion between 0-based and 1-based.
                        basw.WriteLine("      " & Convert.ToString(Segment_Xsection(con, pin)))
                    Next
                    basw.WriteLine()
                Next
            End If
            If Ncritical_all > 0 Then
                ' ELEVATION uses the same key-point gate and the same per-girder segment loop as
                ' MESH.
                basw.WriteLine("ELEVATION")
                basw.WriteLine()
                Dim con As Integer
                For con = 0 To Ngirders - 1
                    basw.WriteLine("   girder # " + Convert.ToString(con + 1))
                    Dim pin As Integer
                    For pin = 0 To Ncriticalpoints(con) - 2
                        ' Each segment has two elevation values, index 0 then index 1. Example: 4
                        ' segments write 8 lines for that girder.
                        basw.WriteLine("   " + Convert.ToString(Variables.Elevation(con, pin, 0)))
                        basw.WriteLine("   " + Convert.ToString(Variables.Elevation(con, pin, 1)))
                    Next
                    basw.WriteLine()
                Next
            End If

            ' POINT LOADS writes four values per load, grouped under one label per girder.
            If Not Variables.PointLoads Is Nothing And NpointloadsAll > 0 Then
                basw.WriteLine("POINT LOADS")
                basw.WriteLine()
                Dim ain As Integer
                For ain = 0 To Ngirders - 1
                    basw.WriteLine("   girder number")
                    basw.WriteLine("   " + Convert.ToString(ain + 1))
                    basw.WriteLine()
                    basw.WriteLine("   number of point loads")
                    basw.WriteLine("   " + Convert.ToString(NpointLoads(ain)))
                    basw.WriteLine()
                    basw.WriteLine("   location and magnitude")
                    If NpointLoads(ain) > 0 Then
                        Dim con As Integer
                        For con = 0 To NpointLoads(ain) - 1
                            ' Point loads, springs and general supports are each written as four
                            ' consecutive values per entry, indices 0 to 3. The "location and ..."
                            ' label appears once per girder, not once per entry.
                            basw.WriteLine("   " + Convert.ToString(Variables.PointLoads(ain, con, 0)))
                            basw.WriteLine("   " + Convert.ToString(Variables.PointLoads(ain, con, 1)))
                            basw.WriteLine("   " + Convert.ToString(Variables.PointLoads(ain, con, 2)))
                            basw.WriteLine("   " + Convert.ToString(Variables.PointLoads(ain, con, 3)))
                        Next
                    End If
                    basw.WriteLine()
                Next
            End If

            ' SPRINGS uses the same four-value layout as POINT LOADS.
            If Not Variables.Springs Is Nothing And NspringsAll > 0 Then
                basw.WriteLine("SPRINGS")
                basw.WriteLine()

                Dim ain As Integer
                For ain = 0 To Ngirders - 1
                    basw.WriteLine("   girder number")
                    basw.WriteLine("   " + Convert.ToString(ain + 1))
                    basw.WriteLine()
                    basw.WriteLine("   number of springs")
                    basw.WriteLine("   " + Convert.ToString(Nsprings(ain)))
                    basw.WriteLine()
                    basw.WriteLine("   location and magnitude")
                    If Nsprings(ain) > 0 Then
                        Dim con As Integer
                        For con = 0 To Nsprings(ain) - 1
                            basw.WriteLine("   " + Convert.ToString(Variables.Springs(ain, con, 0)))
                            basw.WriteLine("   " + Convert.ToString(Variables.Springs(ain, con, 1)))
                            basw.WriteLine("   " + Convert.ToString(Variables.Springs(ain, con, 2)))
                            basw.WriteLine("   " + Convert.ToString(Variables.Springs(ain, con, 3)))
                        Next
                    End If
                    basw.WriteLine()
                Next
            End If

            ' The "additional supports" data is written under the heading GENERAL BOUNDARY
            ' CONDITIONS, with four values per entry.
            If Not AddSupports Is Nothing And NAddSupportsAll > 0 Then
                basw.WriteLine("GENERAL BOUNDARY CONDITIONS")
                basw.WriteLine()
                Dim ain As Integer
                For ain = 0 To Ngirders - 1
                    basw.WriteLine("   girder number")
                    basw.WriteLine("   " + Convert.ToString(ain + 1))
                    basw.WriteLine()
                    basw.WriteLine("   number of additional supports")
                    basw.WriteLine("   " + Convert.ToString(NaddSupports(ain)))
                    basw.WriteLine()
                    basw.WriteLine("   location and direction")
                    If NaddSupports(ain) > 0 Then
                        Dim con As Integer
                        For con = 0 To NaddSupports(ain) - 1
                            basw.WriteLine("   " + Convert.ToString(AddSupports(ain, con, 0)))
                            basw.WriteLine("   " + Convert.ToString(AddSupports(ain, con, 1)))
                            basw.WriteLine("   " + Convert.ToString(AddSupports(ain, con, 2)))
                            basw.WriteLine("   " + Convert.ToString(AddSupports(ain, con, 3)))
                        Next
                    End If
                    basw.WriteLine()
                Next
            End If

            ' Wind loads are not per girder. The count comes first, then one block per load.
            If NWindLoads > 0 Then
                basw.WriteLine("WIND LOADS")
                basw.WriteLine()
                basw.WriteLine("   " + Convert.ToString(NWindLoads))
                basw.WriteLine()

                Dim ain As Integer
                For ain = 0 To NWindLoads - 1
                    ' The load number is 1-based and sits on the same line as its label.
                    basw.WriteLine("   load number " + Convert.ToString(ain + 1))
                    ' Each wind load writes three values in a fixed order: pressure, girder,
                    ' direction.
                    basw.WriteLine("   " + Convert.ToString(WindPressure(ain)))
                    basw.WriteLine("   " + Convert.ToString(WindGirder(ain)))
                    basw.WriteLine("   " + Convert.ToString(WindDirection(ain)))
                    basw.WriteLine()
                Next
            End If

            ' THERMAL LOADS is always written. With no thermal loads it still holds AlphaTH and a
            ' count of 0, with no DeltaT values after it.
            basw.WriteLine("THERMAL LOADS")
            basw.WriteLine()
            ' AlphaTH comes first, then the count, then the DeltaT values, with no labels between
            ' them.
            basw.WriteLine("   " + Convert.ToString(AlphaTH))
            basw.WriteLine("   " + Convert.ToString(NThermalLoads))
            Dim ath As Integer
            For ath = 0 To NThermalLoads - 1
                basw.WriteLine("   " + Convert.ToString(DeltaT(ath)))
            Next
            basw.WriteLine()

            ' UNIFORM LOADS writes four separate lists per girder: start, end, flange and
            ' magnitude.
            If Not Variables.UniformLoads Is Nothing And NuniformLoadsAll > 0 Then
                basw.WriteLine("UNIFORM LOADS")
                basw.WriteLine()
                Dim ain As Integer
                Dim con As Integer
                For ain = 0 To Ngirders - 1
                    basw.WriteLine("   girder number")
                    basw.WriteLine("   " + Convert.ToString(ain + 1))
                    basw.WriteLine()
                    basw.WriteLine("   number of uniform loads")
                    basw.WriteLine("   " + Convert.ToString(NuniformLoads(ain)))
                    basw.WriteLine()
                    basw.WriteLine("   start")
                    If NuniformLoads(ain) > 0 Then
                        For con = 0 To NuniformLoads(ain) - 1
                            ' Index 0 of each uniform load goes under "start". Index 1 is listed
                            ' separately under "end".
                            basw.WriteLine("   " + Convert.ToString(Variables.UniformLoads(ain, con, 0)))
                        Next
                    End If
                    basw.WriteLine()
                    basw.WriteLine("   end")
                    If NuniformLoads(ain) > 0 Then
                        For con = 0 To NuniformLoads(ain) - 1
                            basw.WriteLine("   " + Convert.ToString(Variables.UniformLoads(ain, con, 1)))
                        Next
                    End If
                    basw.WriteLine()
                    basw.WriteLine("   flange")
                    If NuniformLoads(ain) > 0 Then
                        For con = 0 To NuniformLoads(ain) - 1
                            basw.WriteLine("   " + Convert.ToString(UniformLoads_XS(ain, con)))
                        Next
                    End If
                    basw.WriteLine()
                    basw.WriteLine("   magnitude")
                    If NuniformLoads(ain) > 0 Then
                        For con = 0 To NuniformLoads(ain) - 1
                            basw.WriteLine("   " + Convert.ToString(UniformLoads_Mag(ain, con)))
                        Next
                    End If
                    basw.WriteLine()
                Next
            End If

            ' SEQUENCE is written only when Nanalyses > 0. Pours do not count as sequence steps.
            If Nanalyses > 0 Then
                basw.WriteLine("SEQUENCE")
                basw.WriteLine()
                basw.WriteLine("   number of steps")
                basw.WriteLine("   " + Convert.ToString(Nanalyses))
                basw.WriteLine()
                basw.WriteLine("   number of dropped-in members")
                ' NdroppedInMembers is written once. It fixes how many start and end groups each
                ' step contains.
                basw.WriteLine("   " + Convert.ToString(NdroppedInMembers))
                basw.WriteLine()

                Dim ain As Integer
                For ain = 0 To Nanalyses - 1
                    basw.WriteLine("   step " + Convert.ToString(ain + 1))
                    basw.WriteLine()
                    Dim con As Integer
                    ' The upper bound NdroppedInMembers is inclusive, so each step has
                    ' NdroppedInMembers + 1 start groups and as many end groups. Each group holds
                    ' Ngirders values. Example: NdroppedInMembers = 2 and 3 girders give 3 start
                    ' groups and 3 end groups of 3 values per step.
                    For con = 0 To NdroppedInMembers
                        ' Group numbers in the labels are 1-based, so con = 0 is shown as start
                        ' location 1.
                        basw.WriteLine("      start location " + Convert.ToString(con + 1))
                        Dim pin As Integer
                        For pin = 0 To Ngirders - 1
                            ' Starts and Ends are indexed (step, girder, group). The girder index
                            ' runs fastest in the file.
                            basw.WriteLine("      " + CStr(Starts(ain, pin, con)))
                        Next
                        basw.WriteLine()
                    Next
                    For con = 0 To NdroppedInMembers
                        basw.WriteLine("      end location " + Convert.ToString(con + 1))
                        Dim pin As Integer
                        For pin = 0 To Ngirders - 1
                            ' End groups use the same layout as start groups, with one value per
                            ' girder.
                            basw.WriteLine("      " + CStr(Ends(ain, pin, con)))
                        Next
                        basw.WriteLine()
                    Next
                Next
                basw.WriteLine()

            End If

            ' Load combinations cover Nanalyses + Npours steps, more than the Nanalyses steps in
            ' SEQUENCE. Each step writes a coefficient/activation pair for row 0, then one pair
            ' per load row. Example: 2 point loads, 1 wind load, 0 uniform loads and 1 thermal
            ' load give 5 pairs, or 10 lines, per step.
            If Nanalyses > 0 Or Npours > 0 Then
                ' This section is written if either count is positive, so a model with pours but
                ' no analyses still gets combinations.
                basw.WriteLine("LOAD COMBINATIONS")
                basw.WriteLine()

                Dim ain As Integer
                For ain = 0 To Nanalyses + Npours - 1
                    basw.WriteLine("   step " + Convert.ToString(ain + 1))
                    basw.WriteLine()
                    ' Row 0 is always written first, before the loop over the other rows.
                    basw.WriteLine("   " + Convert.ToString(Coefficients(0, ain)))
                    basw.WriteLine("   " + Convert.ToString(ActivateLoad(0, ain)))
                    Dim con As Integer
                    For con = 0 To NpointloadsAll + NWindLoads + NuniformLoadsAll + NThermalLoads - 1
                        ' con + 1 skips row 0, which was written just above. Coefficients and
                        ' ActivateLoad need at least NpointloadsAll + NWindLoads +
                        ' NuniformLoadsAll + NThermalLoads + 1 rows and Nanalyses + Npours
                        ' columns. When the second Try created them, their sizes match exactly.
                        basw.WriteLine("   " + Convert.ToString(Coefficients(con + 1, ain)))
                        basw.WriteLine("   " + Convert.ToString(ActivateLoad(con + 1, ain)))
                    Next
                    basw.WriteLine()
                Next
            End If

            ' Spring activation is written only when SaveSpringsCombinations is positive. Its
            ' first index is the flattened spring index, counted girder by girder in the same
            ' order as NspringsAll.
            If NspringsAll > 0 And SaveSpringsCombinations > 0 Then
                ' Rows run over the flattened spring index and columns over the Nanalyses + Npours
                ' steps.
                basw.WriteLine("SPRINGS ACTIVATION")
                basw.WriteLine()

                Dim ain As Integer
                For ain = 0 To Nanalyses + Npours - 1
                    basw.WriteLine("   step " + Convert.ToString(ain + 1))
                    basw.WriteLine()
                    Dim con As Integer
                    For con = 0 To NspringsAll - 1
                        ' Each spring writes its coefficient and then its activation, a pair of
                        ' lines per spring per step.
                        basw.WriteLine("   " + Convert.ToString(SpringsCoefficients(con, ain)))
                        basw.WriteLine("   " + Convert.ToString(ActivateSpring(con, ain)))
                    Next
                    basw.WriteLine()
                Next
            End If

            If Not Variables.TempSupports Is Nothing And NtempSupportsAll > 0 Then
                ' NtempSupportsAll also sets the column count below, so TempSupportsActive must
                ' have at least that many columns.
                basw.WriteLine("ACTIVATION OF TEMPORARY SUPPORTS")
                ' The total count here is written bare, with no prefix. Rows cover only the
                ' Nanalyses steps, not Npours, and columns follow the flattened temporary-support
                ' order built above.
                basw.WriteLine(Convert.ToString(NtempSupportsAll))
                basw.WriteLine()
                Dim con As Integer
                For con = 0 To Nanalyses - 1
                    basw.WriteLine("   step " + Convert.ToString(con + 1))
                    Dim pon As Integer
                    For pon = 0 To NtempSupportsAll - 1
                        ' Values for one step are written in the flattened temporary-support
                        ' order, one per line.
                        basw.WriteLine("   " + Convert.ToString(TempSupportsActive(con, pon)))
                    Next
                    basw.WriteLine()
                Next
            End If

            ' STUDS is written only for a placement analysis with key points present. It holds
            ' three values per segment: spacing, studs per row and diameter.
            If Ncritical_all > 0 And IsPlacementAnalysis = 1 Then
                ' The per-girder blocks reuse the key-point segment loop, so each girder writes
                ' three lines per segment.
                basw.WriteLine("STUDS")
                basw.WriteLine()
                Dim con As Integer
                For con = 0 To Ngirders - 1
                    basw.WriteLine("   girder # " + Convert.ToString(con + 1))
                    Dim pin As Integer
                    For pin = 0 To Ncriticalpoints(con) - 2
                        ' The order per segment is fixed: spacing, then studs per row, then
                        ' diameter.
                        basw.WriteLine("   " + Convert.ToString(StudsSpacing(con, pin)))
                        basw.WriteLine("   " + Convert.ToString(NStudsPerRow(con, pin)))
                        basw.WriteLine("   " + Convert.ToString(StudDiameter(con, pin)))
                    Next
                    basw.WriteLine()
                Next
            End If

            ' M0 > 0 gates the whole buckling block. AdvancedInterval and M0 are written only when
            ' RunLambda also exists.
            If Not RunLambda Is Nothing And M0 > 0 Then
                ' ANALYSIS needs both RunLambda and a positive M0. If either is missing the header
                ' and run flags are left out.
                basw.WriteLine("ANALYSIS")
                basw.WriteLine()
                ' AdvancedInterval and M0 are written bare, with no labels and no three-space
                ' prefix.
                basw.WriteLine(Convert.ToString(AdvancedInterval))
                basw.WriteLine(Convert.ToString(M0))
                basw.WriteLine("   run analysis")
                Dim acc As Integer
                For acc = 0 To Nanalyses + Npours - 1
                    ' One run flag is written per step over Nanalyses + Npours steps, so RunLambda
                    ' must hold at least that many entries.
                    basw.WriteLine("   " + Convert.ToString(RunLambda(acc)))
                Next
                basw.WriteLine()
            End If
            ' lambda_min and lambda_max have no section header of their own. They are written
            ' right after the ANALYSIS block under the same M0 > 0 condition, with one value per
            ' step over Nanalyses + Npours.
            If Not LambdaMin Is Nothing And M0 > 0 Then
                ' Each of these lists is written only if its own array exists, so lambda_min can
                ' appear without lambda_max and the other way round.
                basw.WriteLine("   lambda_min")
                Dim acc As Integer
                For acc = 0 To Nanalyses + Npours - 1
                    basw.WriteLine("   " + Convert.ToString(LambdaMin(acc)))
                Next
                basw.WriteLine()
            End If

            If Not LambdaMax Is Nothing And M0 > 0 Then
                basw.WriteLine("   lambda_max")
                Dim acc As Integer
                For acc = 0 To Nanalyses + Npours - 1
                    basw.WriteLine("   " + Convert.ToString(LambdaMax(acc)))
                Next
                basw.WriteLine()
            End If

            ' The DYNAMIC block uses the same layout as ANALYSIS, with ConsistentOrLumped added
            ' after M0Dyn. Its lambda_min and lambda_max parts are gated by IsModalDynamicAnalysis
            ' = 1.
            If Not RunLambdaDyn Is Nothing And IsModalDynamicAnalysis = 1 Then
                ' DYNAMIC is gated by RunLambdaDyn and IsModalDynamicAnalysis = 1, not by M0Dyn.
                basw.WriteLine("DYNAMIC")
                basw.WriteLine()
                basw.WriteLine(Convert.ToString(AdvancedIntervalDyn))
                basw.WriteLine(Convert.ToString(M0Dyn))
                ' ConsistentOrLumped is passed straight to WriteLine, so it is written in its
                ' default text form.
                basw.WriteLine(ConsistentOrLumped)
                basw.WriteLine("   run analysis")
                Dim acc As Integer
                For acc = 0 To Nanalyses + Npours - 1
                    basw.WriteLine("   " + Convert.ToString(RunLambdaDyn(acc)))
                Next
                basw.WriteLine()
            End If
            ' The dynamic lambda lists use the same per-step layout as the buckling lists above.
            If Not LambdaMinDyn Is Nothing And IsModalDynamicAnalysis = 1 Then
                basw.WriteLine("   lambda_min")
                Dim acc As Integer
                For acc = 0 To Nanalyses + Npours - 1
                    basw.WriteLine("   " + Convert.ToString(LambdaMinDyn(acc)))
                Next
                basw.WriteLine()
            End If

            If Not LambdaMaxDyn Is Nothing And IsModalDynamicAnalysis = 1 Then
                basw.WriteLine("   lambda_max")
                Dim acc As Integer
                For acc = 0 To Nanalyses + Npours - 1
                    basw.WriteLine("   " + Convert.ToString(LambdaMaxDyn(acc)))
                Next
                basw.WriteLine()
            End If

            ' The large displacement settings are written only when LD exists and
            ' IsLargeDisplacementAnalysis is 1. LD holds one value per step. The tracked degree of
            ' freedom is given by four values: girder, location, cross-section entry and dof.
            If Not LD Is Nothing And IsLargeDisplacementAnalysis = 1 Then
                ' This section is left out unless both LD exists and the flag is 1.
                basw.WriteLine("LARGE DISPLACEMENT ANALYSIS")
                basw.WriteLine()
                ' The three solver settings are written in a fixed order: increments, maximum
                ' iterations, tolerance.
                basw.WriteLine("   " + Convert.ToString(NloadIncrements))
                basw.WriteLine("   " + Convert.ToString(NmaxIterations))
                basw.WriteLine("   " + Convert.ToString(Tolerance))
                basw.WriteLine()
                basw.WriteLine("   perform large displacement analysis")
                Dim acc As Integer
                For acc = 0 To Nanalyses + Npours - 1
                    basw.WriteLine("   " + Convert.ToString(LD(acc)))
                Next
                basw.WriteLine()
                basw.WriteLine("   dof to be tracked")
                ' The four tracking values follow the "dof to be tracked" label in a fixed order.
                basw.WriteLine("   " + Convert.ToString(Track_GL))
                basw.WriteLine("   " + Convert.ToString(Track_Y))
                basw.WriteLine("   " + Convert.ToString(Track_XS))
                basw.WriteLine("   " + Convert.ToString(Variables.Track_DOF))
                basw.WriteLine()
            End If

            ' END is the last line of every completed file.
            basw.WriteLine("END")
            ' End Using closes the file and flushes the buffered text, also when a write above fails.
            End Using
        Catch ex As Exception
            ' Throw with no operand rethrows the same exception with its original stack trace. The
            ' Using block has already closed the file by this point.
            Throw
        End Try
    End Sub
End Module
End Namespace
