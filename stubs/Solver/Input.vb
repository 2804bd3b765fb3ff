' Stand-in for the external finite-element solver that Run.vb starts after IO.VB.InputFileMain has
' written C:\Temp\INPUT_PRO.in. This file reads that input and builds the girders' mesh from the key
' points, mesh sizes, profiles and girder line; Solver.vb analyses it and writes the result files.
Module Model
    Public ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Public Sec As New Dictionary(Of String, List(Of Double))

    ' The numbers of one section, read in order; a section shorter than its own counts is an input error.
    Public Class SectionReader
        Private Vals As List(Of Double), Pos As Integer, Name As String
        Sub New(nm As String)
            Name = nm
            Vals = If(Sec.ContainsKey(nm), Sec(nm), New List(Of Double))
        End Sub
        ReadOnly Property Count As Integer
            Get
                Return Vals.Count
            End Get
        End Property
        Function Num() As Double
            If Pos >= Vals.Count Then Throw New InvalidDataException("section " & Name & " is shorter than its counts")
            Pos += 1
            Return Vals(Pos - 1)
        End Function
        Function Int() As Integer
            Return CInt(Math.Round(Num()))
        End Function
        Function Take(cnt As Integer) As Double()
            Dim a(Math.Max(cnt, 0) - 1) As Double
            For i = 0 To cnt - 1 : a(i) = Num() : Next
            Return a
        End Function
        ' Reads cnt records of nf fields stored field by field (all locations, then all girder lines, ...).
        Function Recs(cnt As Integer, nf As Integer) As List(Of Double())
            Dim r As New List(Of Double())
            For i = 0 To cnt - 1 : r.Add(New Double(nf - 1) {}) : Next
            For f = 0 To nf - 1
                For i = 0 To cnt - 1 : r(i)(f) = Num() : Next
            Next
            Return r
        End Function
    End Class

    Public NG, Orient, NWeb, NBF, Nan, Npo, NSt, NTherm As Integer
    Public Curved As Boolean
    Public Rad, DeckT, OverL, OverR, Es, Nu, GamS, GamC, LTA, StrutA As Double
    Public Offs(), FrA(,), ExtA() As Double
    ' Records: supports {loc, girder, type}; temporary supports {loc, girder, kind, uplift};
    ' frames {loc, girder, type, activation step, 1=K 2=X}; external K-frames {loc1, loc2, bay, activation};
    ' lateral trusses {start, end, girder, orientation}; struts {loc, girder}; point loads {girder, y, xs, P, dir};
    ' uniform loads {start, end, girder, flange, q}; springs {girder, y, xs, k, dir}; boundary conditions
    ' {girder, y, xs, dir, angle}; wind {pressure, girder, direction}.
    Public Sups, TSups, Frames, ExtK, LTs, Struts, PLs, ULs, Sprs, BCs, Winds As List(Of Double())
    Public KP()(), MeshV()(), Elev()(), Pf(,), Starts(,,), Ends(,,), Pours(,,), Comb(,), SprC(,), TSAct(,) As Double
    Public SegPf()() As Integer
    Public StS()() As Double, StSeg()() As Integer
    Public HasBuck, HasDyn, HasLD As Boolean
    Public BuckAdv, BuckM0, DynAdv, DynM0, NInc, TrGL, TrXS, TrDOF As Integer
    Public BuckRun(), BuckMin(), BuckMax(), DynRun(), DynMin(), DynMax(), LDRun(), TrackY As Double

    Sub ReadInput(path As String)
        Dim cur As List(Of Double) = Nothing, ended As Boolean = False
        For Each ln In File.ReadAllLines(path)
            Dim t = ln.Trim(), v As Double
            If t = "" Then Continue For
            Dim isNum = Double.TryParse(t, NumberStyles.Float, Inv, v)
            If Not isNum AndAlso Not Char.IsWhiteSpace(ln(0)) Then
                If t = "END" Then ended = True : Exit For
                cur = New List(Of Double) : Sec(t) = cur
            ElseIf isNum AndAlso cur IsNot Nothing Then
                cur.Add(v)
            End If
        Next
        If Not ended Then Throw New InvalidDataException("no END line: the input file is incomplete")

        Dim q = New SectionReader("RADIUS")
        Curved = New SectionReader("ISCURVED").Int() = 1
        If q.Count >= 2 Then Rad = q.Num() : Orient = q.Int()
        If Rad <= 0 Then Curved = False
        NG = New SectionReader("NGIRDERS").Int()
        q = New SectionReader("SPACING") ' value k is the bay between girders k and k+1; the first is always 0
        Dim spv = If(q.Count >= NG, q.Take(NG), New Double(NG - 1) {})
        ReDim Offs(NG - 1)
        For k = 1 To NG - 1 : Offs(k) = Offs(k - 1) + spv(k) : Next
        q = New SectionReader("DECK") : q.Num() : DeckT = q.Num() : OverL = q.Num() : OverR = q.Num()
        q = New SectionReader("MATERIAL") : Es = q.Num() : Nu = q.Num() : GamS = q.Num() : q.Num() : q.Num() : GamC = q.Num()
        q = New SectionReader("SUPPORTS") : Sups = q.Recs(q.Int(), 3)
        q = New SectionReader("TEMPORARY SUPPORTS") : TSups = q.Recs(q.Int(), 4)
        ReDim FrA(1, 5)
        Frames = New List(Of Double())
        For f = 0 To 1
            q = New SectionReader(If(f = 0, "K-FRAMES", "X-FRAMES"))
            For Each r In q.Recs(q.Int(), 4) : Frames.Add({r(0), r(1), r(2), r(3), f + 1}) : Next
            For a = 0 To 5 : FrA(f, a) = q.Num() : Next ' top, top at supports, bottom, bottom sup., diagonal, diagonal sup.
        Next
        q = New SectionReader("EXTERNAL-K-FRAMES")
        Dim nx = q.Int(), locs = q.Take(2 * nx)
        ExtK = New List(Of Double())
        For i = 0 To nx - 1 : ExtK.Add({locs(2 * i), locs(2 * i + 1), 0, 0}) : Next
        For i = 0 To nx - 1 : ExtK(i)(2) = q.Num() : Next
        For i = 0 To nx - 1 : ExtK(i)(3) = q.Num() : Next
        ExtA = q.Take(6)
        q = New SectionReader("LATERAL TRUSSES") : LTs = q.Recs(q.Int(), 4) : LTA = q.Num()
        q = New SectionReader("STRUTS") : Struts = q.Recs(q.Int(), 2) : StrutA = q.Num()

        q = New SectionReader("KEY POINTS") : q.Num()
        ReDim KP(NG - 1), MeshV(NG - 1), Elev(NG - 1), SegPf(NG - 1)
        For k = 0 To NG - 1
            KP(k) = q.Take(q.Int())
            For i = 0 To KP(k).Length - 1 : KP(k)(i) *= 12 : Next ' key points are in feet
        Next
        q = New SectionReader("MESH") : NWeb = q.Int() : NBF = q.Int()
        For k = 0 To NG - 1 : MeshV(k) = q.Take(KP(k).Length - 1) : Next
        q = New SectionReader("ELEVATION")
        For k = 0 To NG - 1 : Elev(k) = q.Take(2 * (KP(k).Length - 1)) : Next
        q = New SectionReader("CROSS-SECTIONAL PROFILES")
        Dim np = q.Int()
        ReDim Pf(np - 1, 7) ' bfw, bft, wd, wt, tfw, tft, tw (top width), ratio
        For f = 0 To 7
            For p = 0 To np - 1 : Pf(p, f) = q.Num() : Next
        Next
        For k = 0 To NG - 1
            SegPf(k) = New Integer(KP(k).Length - 2) {}
            For i = 0 To KP(k).Length - 2 : SegPf(k)(i) = Math.Max(0, Math.Min(np - 1, q.Int() - 1)) : Next
        Next

        q = New SectionReader("POINT LOADS") : PLs = q.Recs(q.Int(), 5)
        For Each r In PLs : r(1) *= 12 : Next ' point-load stations are written in feet
        q = New SectionReader("UNIFORM LOADS") : ULs = q.Recs(q.Int(), 5)
        q = New SectionReader("SPRINGS") : Sprs = q.Recs(q.Int(), 5)
        q = New SectionReader("GENERAL BOUNDARY CONDITIONS") : BCs = q.Recs(q.Int(), 5)
        q = New SectionReader("WIND LOADS")
        Dim nw = q.Int()
        Winds = New List(Of Double())
        For i = 0 To nw - 1 : Winds.Add(q.Take(3)) : Next
        q = New SectionReader("THERMAL LOADS") : q.Num() : NTherm = q.Int()

        q = New SectionReader("SEQUENCE") : Nan = q.Int()
        Dim nd = q.Int()
        ReDim Starts(Math.Max(Nan, 1) - 1, nd, NG - 1), Ends(Math.Max(Nan, 1) - 1, nd, NG - 1)
        For i = 0 To Nan - 1
            For j = 0 To nd : For k = 0 To NG - 1 : Starts(i, j, k) = q.Num() : Next : Next
            For j = 0 To nd : For k = 0 To NG - 1 : Ends(i, j, k) = q.Num() : Next : Next
        Next
        q = New SectionReader("DECK_PLACEMENT_ANALYSIS") : Npo = q.Int() : q.Take(Npo)
        ReDim Pours(NG - 1, Math.Max(Npo, 1) - 1, 1)
        For k = 0 To NG - 1
            q.Num()
            For i = 0 To Npo - 1 : Pours(k, i, 0) = q.Num() : Pours(k, i, 1) = q.Num() : Next
        Next
        NSt = Nan + Npo
        Dim nl = PLs.Count + Winds.Count + ULs.Count + NTherm
        q = New SectionReader("LOAD COMBINATIONS")
        ReDim Comb(NSt - 1, nl)
        For i = 0 To NSt - 1
            For j = 0 To nl : Comb(i, j) = q.Num() * q.Num() : Next ' coefficient times active flag
        Next
        q = New SectionReader("SPRINGS_ACTIVATION")
        ReDim SprC(NSt - 1, Math.Max(Sprs.Count, 1) - 1)
        For i = 0 To NSt - 1
            For j = 0 To Sprs.Count - 1 : SprC(i, j) = q.Num() * q.Num() : Next
        Next
        q = New SectionReader("ACTIVATION OF TEMPORARY SUPPORTS")
        ReDim TSAct(Math.Max(NSt, 1) - 1, Math.Max(TSups.Count, 1) - 1) ' pour steps keep no temporary support
        For i = 0 To Nan - 1
            For j = 0 To TSups.Count - 1 : TSAct(i, j) = q.Num() : Next
        Next

        HasBuck = Sec.ContainsKey("ANALYSIS")
        If HasBuck Then
            q = New SectionReader("ANALYSIS") : BuckAdv = q.Int() : BuckM0 = q.Int()
            BuckRun = q.Take(NSt) : BuckMin = q.Take(NSt) : BuckMax = q.Take(NSt)
        End If
        HasDyn = Sec.ContainsKey("DYNAMIC")
        If HasDyn Then
            q = New SectionReader("DYNAMIC") : DynAdv = q.Int() : DynM0 = q.Int()
            If q.Count = 3 + 3 * NSt Then q.Num() ' consistent or lumped mass: both give the same beam modes here
            DynRun = q.Take(NSt) : DynMin = q.Take(NSt) : DynMax = q.Take(NSt)
        End If
        HasLD = Sec.ContainsKey("LARGE DISPLACEMENT ANALYSIS")
        If HasLD Then
            q = New SectionReader("LARGE DISPLACEMENT ANALYSIS") : NInc = Math.Max(1, q.Int()) : q.Num() : q.Num()
            LDRun = q.Take(NSt) : TrGL = q.Int() : TrackY = q.Num() * 12 : TrXS = q.Int() : TrDOF = q.Int()
        End If
    End Sub

    ' Stations along each girder: the key points, with each segment cut into elements of about the
    ' segment's mesh size (the file holds half of it).
    Sub BuildStations()
        ReDim StS(NG - 1), StSeg(NG - 1)
        For k = 0 To NG - 1
            Dim s As New List(Of Double), sg As New List(Of Integer)
            For i = 0 To KP(k).Length - 2
                Dim a = KP(k)(i), b = KP(k)(i + 1)
                Dim n = If(MeshV(k)(i) > 0, Math.Max(1, CInt(Math.Round((b - a) / (2 * MeshV(k)(i))))), 1)
                For j = 0 To n - 1 : s.Add(a + (b - a) * j / n) : sg.Add(i) : Next
            Next
            s.Add(KP(k)(KP(k).Length - 1)) : sg.Add(Math.Max(0, KP(k).Length - 2))
            StS(k) = s.ToArray() : StSeg(k) = sg.ToArray()
        Next
    End Sub

    Function Nearest(k As Integer, s As Double) As Integer
        Dim best = 0
        For j = 1 To StS(k).Length - 1
            If Math.Abs(StS(k)(j) - s) < Math.Abs(StS(k)(best) - s) Then best = j
        Next
        Return best
    End Function

    Function Prof(k As Integer, j As Integer) As Integer
        Return SegPf(k)(StSeg(k)(j))
    End Function

    ' Section properties of profile p: {A, centroid z, I, lateral I, exterior top-flange width, enclosed area,
    ' torsion constant J, top-flange z, bottom-flange z, inclined web length}. z = 0 is the bottom of the bottom flange.
    Function Props(p As Integer) As Double()
        Dim bfw = Pf(p, 0), bft = Pf(p, 1), wd = Pf(p, 2), wt = Pf(p, 3), tfw = Pf(p, 4), tft = Pf(p, 5), tw = Pf(p, 6)
        Dim zb0 = bft / 2, zt = bft + wd + tft / 2
        Dim lw = Math.Sqrt((zt - zb0) ^ 2 + ((tw - bfw) / 2) ^ 2)
        Dim a1 = bfw * bft, a2 = 2 * lw * wt, a3 = 2 * tfw * tft, a = a1 + a2 + a3
        Dim zc = (a1 * zb0 + a2 * (zb0 + zt) / 2 + a3 * zt) / a
        Dim iz = a1 * (zb0 - zc) ^ 2 + a2 * ((zt - zb0) ^ 2 / 12 + ((zb0 + zt) / 2 - zc) ^ 2) + a3 * (zt - zc) ^ 2 + bfw * bft ^ 3 / 12
        Dim iy = bft * bfw ^ 3 / 12 + a2 * ((bfw + tw) / 4) ^ 2 + 2 * (tft * tfw ^ 3 / 12 + tfw * tft * (tw / 2) ^ 2)
        Dim a0 = (bfw + tw) / 2 * (zt - zb0)
        Dim j = 4 * a0 * a0 / (bfw / bft + 2 * lw / wt + tw / (2 * tft)) ' the top is closed by the deck or the lateral truss
        Dim we = If(Pf(p, 7) > 0, tfw / (1 + Pf(p, 7)), tfw / 2)
        Return {a, zc, iz, iy, we, a0, j, zt, zb0, lw}
    End Function

    ' Nodes of a cross-section (2E+1 with E = 2 + NWeb + NBF + NWeb + 2 quadratic elements), in the order the
    ' chart forms count them: left top flange from its exterior tip over the web node to its interior tip, left
    ' web down to the bottom flange, bottom flange, right web up to below its top, right top flange from its
    ' interior tip over the web node to its exterior tip. Returns {x, z, part, thickness} per node; parts 0..4 in
    ' that order. Elem gives each element's two end nodes.
    Function PathNodes(p As Integer) As Double(,)
        Dim pr = Props(p), tw = Pf(p, 6), bfw = Pf(p, 0), zt = pr(7), zb = pr(8), we = pr(4), wi = Pf(p, 4) - we
        Dim th() = {Pf(p, 5), Pf(p, 3), Pf(p, 1), Pf(p, 3), Pf(p, 5)}
        ' Straight runs {x from, z from, x to, z to, node steps, part}; each run starts after the last node written.
        Dim runs(,) As Double = {{-tw / 2 - we, zt, -tw / 2, zt, 2, 0}, {-tw / 2, zt, -tw / 2 + wi, zt, 2, 0},
            {-tw / 2, zt, -bfw / 2, zb, 2 * NWeb, 1}, {-bfw / 2, zb, bfw / 2, zb, 2 * NBF, 2},
            {bfw / 2, zb, tw / 2, zt, 2 * NWeb - 1, 3}, {tw / 2 - wi, zt, tw / 2, zt, 2, 4}, {tw / 2, zt, tw / 2 + we, zt, 2, 4}}
        Dim nn = 1 + 2 * (4 + 2 * NWeb + NBF), r(nn - 1, 3) As Double, c = 0
        r(0, 0) = runs(0, 0) : r(0, 1) = runs(0, 1) : r(0, 2) = 0 : r(0, 3) = th(0)
        For ru = 0 To 6
            ' The right web stops one node short of its top, and the right top flange starts at its interior tip.
            Dim steps = CInt(runs(ru, 4)), full = If(ru = 4, 2 * NWeb, steps), first = If(ru = 5, 0, 1)
            For i = first To steps
                c += 1
                Dim f = i / full
                r(c, 0) = runs(ru, 0) + f * (runs(ru, 2) - runs(ru, 0))
                r(c, 1) = runs(ru, 1) + f * (runs(ru, 3) - runs(ru, 1))
                r(c, 2) = runs(ru, 5) : r(c, 3) = th(CInt(runs(ru, 5)))
            Next
        Next
        Return r
    End Function

    ' End nodes of element e of the section: the left web starts at the left web node (2) and the right web ends
    ' at the right web node; every other element joins node 2e to node 2e + 2.
    Function Elem(e As Integer) As Integer()
        Dim ntr = 6 + 4 * NWeb + 2 * NBF
        If e = 2 Then Return {2, 6}
        If e = 2 + 2 * NWeb + NBF - 1 Then Return {2 * e, ntr}
        If e = 2 + 2 * NWeb + NBF Then Return {2 * e, ntr}
        If e = 3 + 2 * NWeb + NBF Then Return {ntr, ntr + 2}
        Return {2 * e, 2 * e + 2}
    End Function

    ' Node of cross-section location 1..17 (1 and 17 exterior top-flange tips, 2 and 16 the web nodes of the top
    ' flanges, 3 and 15 their interior tips, 7 and 11 the bottom corners, 9 the bottom-flange centre), at the
    ' lines where the chart forms read them.
    Function XsNode(loc As Integer) As Integer
        loc = Math.Max(1, Math.Min(17, loc))
        If NWeb = 8 AndAlso NBF = 8 Then
            If loc <= 3 Then Return 2 * (loc - 1)
            If loc <= 15 Then Return 4 + 4 * (loc - 3)
            Return 52 + 2 * (loc - 15)
        End If
        Return 2 * (loc - 1)
    End Function

    Function ElevAt(k As Integer, j As Integer) As Double
        Dim sg = StSeg(k)(j), a = KP(k)(sg), b = KP(k)(Math.Min(sg + 1, KP(k).Length - 1))
        If Elev(k).Length = 0 Then Return 0
        Dim f = If(b > a, (StS(k)(j) - a) / (b - a), 0)
        Return Elev(k)(2 * sg) + f * (Elev(k)(2 * sg + 1) - Elev(k)(2 * sg))
    End Function

    ' Girder k runs along +Y when straight; when curved, on a circle of radius Radius + offset about the origin,
    ' mirrored in x for a right curve. x is the section's lateral coordinate (outward), z is up.
    Function GPos(k As Integer, s As Double, x As Double, z As Double) As Double()
        If Not Curved Then Return {Offs(k) + x, s, z}
        Dim rg = Rad + Offs(k), phi = s / rg, r = rg + x
        If Orient = 2 Then Return {-r * Math.Cos(phi), r * Math.Sin(phi), z}
        Return {r * Math.Cos(phi), r * Math.Sin(phi), z}
    End Function

    ' Turns a vector given as (lateral, along the girder, vertical) into global x, y, z.
    Function GVec(k As Integer, s As Double, ux As Double, uy As Double, uz As Double) As Double()
        If Not Curved Then Return {ux, uy, uz}
        Dim phi = s / (Rad + Offs(k)), c = Math.Cos(phi), sn = Math.Sin(phi)
        If Orient = 2 Then Return {-ux * c + uy * sn, ux * sn + uy * c, uz}
        Return {ux * c - uy * sn, ux * sn + uy * c, uz}
    End Function
End Module
