' Stand-in for the external finite-element solver that Run.vb starts and waits for. It reads
' C:\Temp\INPUT_PRO.in and writes, for every erection step and deck pour, the result files that Run.vb
' moves and the viewer and chart forms read. Each girder is analysed as a beam on its supports (vertical,
' lateral and torsion), and the beam results are mapped onto the shell mesh built in Input.vb. Modes come
' from closed forms on the same beams.
Module Solver
    Const Tmp As String = "C:\Temp\"
    Class Mem
        Public Tag As String, Code, K1, J1, N1, K2, J2, N2, Gl, Dir As Integer, Area, Force As Double
    End Class

    Dim Logs As New List(Of String), XfDat As New List(Of String), KfDat As New List(Of String), LtDat As New List(Of String)
    Dim ReacTxt As New List(Of String), EigTxt As New List(Of String), EigDynTxt As New List(Of String)
    Dim PathC As Double()(,), PropC()() As Double
    ' Results of the current step by girder and station.
    Dim Act()() As Boolean
    Dim Dv()(), Dth()(), Mo()(), Sh()(), Ul()(), Ml()(), Tq()(), Tw()(), Mlt()(), Mlb()() As Double
    Dim Reacs As New List(Of Double()) ' {girder, station, lateral, vertical, torque, kind 0 pin 1 roller 2 temporary 3 other}
    Dim Mems As New List(Of Mem)
    Dim NN, NTL, NTR, NBL, NBR, NBC As Integer
    Dim StepLoad, StepReac As Double

    Function Main() As Integer
        Try
            If Path.DirectorySeparatorChar = "\"c Then Directory.CreateDirectory(Tmp)
            ReadInput(Tmp & "INPUT_PRO.in")
            BuildStations()
            Dim np = Pf.GetLength(0)
            ReDim PathC(np - 1), PropC(np - 1)
            For p = 0 To np - 1 : PathC(p) = PathNodes(p) : PropC(p) = Props(p) : Next
            NN = 1 + 2 * (4 + 2 * NWeb + NBF) : NTL = 2 : NBL = 4 + 2 * NWeb : NBC = NBL + NBF : NBR = NBL + 2 * NBF : NTR = NBR + 2 * NWeb + 2
            Logs.Add(String.Format(Inv, "Girders {0}, {1}, erection steps {2}, pours {3}, mesh nodes per station {4}", NG, If(Curved, "curved R = " & Fmt(Rad) & " in", "straight"), Nan, Npo, NN))
            For k = 0 To NG - 1 : Logs.Add(String.Format(Inv, "Girder {0}: {1} key points, {2} stations, length {3} in", k + 1, KP(k).Length, StS(k).Length, Fmt(KP(k)(KP(k).Length - 1)))) : Next
            For st = 0 To NSt - 1 : RunStep(st) : Next
            File.WriteAllLines(Tmp & "XFRAME_FORCES.dat", XfDat)
            File.WriteAllLines(Tmp & "KFRAME_FORCES.dat", KfDat)
            File.WriteAllLines(Tmp & "LATERAL_TRUSSES_FORCES.dat", LtDat)
            File.WriteAllLines(Tmp & "REACTIONS.txt", ReacTxt)
            If HasBuck Then File.WriteAllLines(Tmp & "EIGENVALUES.txt", EigTxt)
            If HasDyn Then File.WriteAllLines(Tmp & "EIGENVALUES_DYNAMIC.txt", EigDynTxt)
            Logs.Add("Normal end")
            File.WriteAllLines(Tmp & "LOG.txt", Logs)
            Return 0
        Catch ex As Exception
            Logs.Add("ERROR: " & ex.Message)
            File.WriteAllLines(Tmp & "LOG.txt", Logs)
            Return 1
        End Try
    End Function

    Function Fmt(x As Double) As String
        Return x.ToString("0.000000", Inv)
    End Function
    Function V3(a() As Double) As String
        Return Fmt(a(0)) & " " & Fmt(a(1)) & " " & Fmt(a(2))
    End Function

    Function IsActive(st As Integer, k As Integer, s As Double) As Boolean
        If st >= Nan Then Return True
        For g = 0 To Starts.GetLength(1) - 1
            Dim a = Math.Min(Starts(st, g, k), Ends(st, g, k)), b = Math.Max(Starts(st, g, k), Ends(st, g, k))
            If b > a AndAlso s >= a - 0.01 AndAlso s <= b + 0.01 Then Return True
        Next
        Return False
    End Function

    Sub RunStep(st As Integer)
        ReDim Act(NG - 1), Dv(NG - 1), Dth(NG - 1), Mo(NG - 1), Sh(NG - 1), Ul(NG - 1), Ml(NG - 1), Tq(NG - 1), Tw(NG - 1), Mlt(NG - 1), Mlb(NG - 1)
        Reacs.Clear() : StepLoad = 0 : StepReac = 0
        For k = 0 To NG - 1
            Dim n = StS(k).Length
            Act(k) = New Boolean(n - 1) {}
            Dv(k) = New Double(n - 1) {} : Dth(k) = New Double(n - 1) {} : Mo(k) = New Double(n - 1) {} : Sh(k) = New Double(n - 1) {}
            Ul(k) = New Double(n - 1) {} : Ml(k) = New Double(n - 1) {} : Tq(k) = New Double(n - 1) {} : Tw(k) = New Double(n - 1) {}
            Mlt(k) = New Double(n - 1) {} : Mlb(k) = New Double(n - 1) {}
            For j = 0 To n - 1 : Act(k)(j) = IsActive(st, k, StS(k)(j)) : Next
            Dim js As New List(Of Integer)
            For j = 0 To n
                If j < n AndAlso Act(k)(j) Then
                    js.Add(j)
                Else
                    If js.Count >= 2 Then SolvePiece(st, k, js)
                    js = New List(Of Integer)
                End If
            Next
        Next
        BuildMembers(st)
        Dim sn = Convert.ToString(st + 1, Inv)
        Logs.Add(String.Format(Inv, "Step {0}: vertical load {1} kip, vertical reactions {2} kip, {3} members, {4} supports", sn, Fmt(StepLoad), Fmt(StepReac), Mems.Count, Reacs.Count))

        WriteRecs("GEOMETRY-STEP" & sn & ".txt", Nothing, Function(k, j, n) Pos(k, j, n))
        WriteRecs("LINEAR_ELASTIC_SLN-STEP" & sn & ".txt", Nothing, Function(k, j, n) Disp(k, j, n))
        WriteStress("VM-STEP" & sn & ".txt", 0) : WriteStress("SIGYY-STEP" & sn & ".txt", 1)
        WriteStress("SIGXY-STEP" & sn & ".txt", 2) : WriteStress("SIGYZ-STEP" & sn & ".txt", 3)
        WriteForces(st)
        WriteCharts(sn)

        ' Buckling: lateral buckling of the top flanges between brace points, one closed form per girder.
        Dim lam1 = Double.PositiveInfinity, cands As New List(Of Double())
        For k = 0 To NG - 1
            Dim sc = 0.0, rt = Double.MaxValue, a = Double.MaxValue, b = Double.MinValue
            For j = 0 To StS(k).Length - 1
                If Not Act(k)(j) Then Continue For
                sc = Math.Max(sc, -Stress(k, j, NTL, 0)(0)) : rt = Math.Min(rt, Pf(Prof(k, j), 4) / Math.Sqrt(12))
                a = Math.Min(a, StS(k)(j)) : b = Math.Max(b, StS(k)(j))
            Next
            If sc <= 0.000001 Then Continue For
            Dim lb = BraceGap(st, k), lam = Math.PI ^ 2 * Es / (lb / rt) ^ 2 / sc
            lam1 = Math.Min(lam1, lam)
            For m = 1 To 5 : cands.Add({lam * m * m, k, m, a, b}) : Next
        Next
        If HasBuck AndAlso BuckRun(st) = 1 Then
            WriteModes(st, cands, BuckAdv, BuckMin(st), BuckMax(st), Math.Min(BuckM0, 5), False)
        End If
        If HasDyn AndAlso DynRun(st) = 1 Then
            Dim dc As New List(Of Double())
            For k = 0 To NG - 1
                Dim rs = Reacs.Where(Function(r) r(0) = k AndAlso r(3) <> 0).Select(Function(r) StS(k)(CInt(r(1)))).Distinct().OrderBy(Function(x) x).ToList()
                For i = 0 To rs.Count - 2
                    Dim jm = Nearest(k, (rs(i) + rs(i + 1)) / 2), pr = PropC(Prof(k, jm)), ln = rs(i + 1) - rs(i)
                    Dim w = pr(0) * GamS + If(st >= Nan, GamC * DeckT * Trib(k), 0)
                    For m = 1 To 5 : dc.Add({m * m * Math.PI / (2 * ln * ln) * Math.Sqrt(Es * pr(2) * 386.09 / w), k, m, rs(i), rs(i + 1)}) : Next
                Next
            Next
            WriteModes(st, dc, DynAdv, DynMin(st), DynMax(st), Math.Min(DynM0, 5), True)
        End If
        If HasLD AndAlso LDRun(st) = 1 Then WriteNL(sn, lam1)
    End Sub

    ' Brace points of a girder (supports, frames, struts, lateral-truss ends and piece ends); the largest gap
    ' between them is the unbraced length of its top flanges.
    Function BraceGap(st As Integer, k As Integer) As Double
        Dim pts As New List(Of Double)
        For j = 0 To StS(k).Length - 1
            If Act(k)(j) AndAlso (j = 0 OrElse Not Act(k)(j - 1) OrElse j = StS(k).Length - 1 OrElse Not Act(k)(j + 1)) Then pts.Add(StS(k)(j))
        Next
        For Each r In Reacs : If r(0) = k Then pts.Add(StS(k)(CInt(r(1))))
        Next
        For Each m In Mems
            If m.K1 = k AndAlso m.Tag <> "lt" Then pts.Add(StS(k)(m.J1))
            If m.K2 = k AndAlso m.Tag <> "lt" Then pts.Add(StS(k)(m.J2))
        Next
        For Each m In Mems : If m.K1 = k AndAlso m.Tag = "lt" Then pts.Add(StS(k)(m.J2))
        Next
        pts.Sort()
        Dim gap = 1.0
        For i = 1 To pts.Count - 1 : gap = Math.Max(gap, pts(i) - pts(i - 1)) : Next
        Return gap
    End Function

    Function Trib(k As Integer) As Double
        Dim p = SegPf(k)(0), half = Pf(p, 6) / 2 + PropC(p)(4)
        Return If(k = 0, half + OverL, (Offs(k) - Offs(k - 1)) / 2) + If(k = NG - 1, half + OverR, (Offs(k + 1) - Offs(k)) / 2)
    End Function

    ' One continuous erected piece of girder k: vertical and lateral Hermite beams and a torsion shaft,
    ' restrained by penalty springs at supports, active shore towers and boundary conditions.
    Sub SolvePiece(st As Integer, k As Integer, js As List(Of Integer))
        Dim n = js.Count, s(n - 1), ei(n - 2), eiy(n - 2), gj(n - 2), qv(n - 2), ql(n - 2), mt(n - 2) As Double
        Dim fv(n - 1), fl(n - 1), ft(n - 1), kv(n - 1), kl(n - 1), kt(n - 1) As Double, rv(n - 1), rl(n - 1) As Integer
        Dim lmin = Double.MaxValue, gm = Es / (2 * (1 + Nu)), rg = Rad + Offs(k)
        For i = 0 To n - 1 : s(i) = StS(k)(js(i)) : Next
        For e = 0 To n - 2
            Dim p = Prof(k, js(e)), pr = PropC(p), le = s(e + 1) - s(e), sm = (s(e) + s(e + 1)) / 2
            lmin = Math.Min(lmin, le)
            ei(e) = Es * pr(2) : eiy(e) = Es * pr(3) : gj(e) = gm * pr(6)
            qv(e) = -Comb(st, 0) * pr(0) * GamS
            For pp = 0 To st - Nan ' wet concrete of this and the earlier pours
                If sm >= Math.Min(Pours(k, pp, 0), Pours(k, pp, 1)) AndAlso sm <= Math.Max(Pours(k, pp, 0), Pours(k, pp, 1)) Then qv(e) -= GamC * DeckT * Trib(k)
            Next
            For i = 0 To ULs.Count - 1 ' pressure on a top flange (1 left, 2 right) or on the bottom flange; negative is down
                Dim ul0 = ULs(i), fc = CInt(ul0(3))
                If CInt(ul0(2)) <> k + 1 OrElse sm < Math.Min(ul0(0), ul0(1)) OrElse sm > Math.Max(ul0(0), ul0(1)) Then Continue For
                Dim qq = Comb(st, 1 + PLs.Count + Winds.Count + i) * ul0(4) * If(fc = 1 OrElse fc = 2, Pf(p, 4), Pf(p, 0))
                qv(e) += qq : mt(e) -= qq * If(fc = 1, -Pf(p, 6) / 2, If(fc = 2, Pf(p, 6) / 2, 0))
            Next
            For i = 0 To Winds.Count - 1 ' horizontal pressure on the girder depth, lateral part of its direction
                If CInt(Winds(i)(1)) = k + 1 Then ql(e) += Comb(st, 1 + PLs.Count + i) * Winds(i)(0) * (Pf(p, 1) + Pf(p, 2) + Pf(p, 5)) * Math.Cos(Winds(i)(2))
            Next
            StepLoad += qv(e) * le
        Next
        Dim inPiece = Function(y As Double) y >= s(0) - 0.5 AndAlso y <= s(n - 1) + 0.5
        Dim near = Function(y As Double) js.IndexOf(Nearest(k, y))
        For i = 0 To PLs.Count - 1
            Dim pl = PLs(i)
            If CInt(pl(0)) <> k + 1 OrElse Not inPiece(pl(1)) OrElse near(pl(1)) < 0 Then Continue For
            Dim nd = near(pl(1)), c = Comb(st, 1 + i) * pl(3), pa = PathC(Prof(k, js(nd))), xn = XsNode(CInt(pl(2)))
            If CInt(pl(4)) = 3 Then fv(nd) += c : ft(nd) -= pa(xn, 0) * c : StepLoad += c
            If CInt(pl(4)) = 1 Then fl(nd) += c : ft(nd) += (pa(xn, 1) - PropC(Prof(k, js(nd)))(1)) * c
        Next
        For i = 0 To Sups.Count - 1
            If CInt(Sups(i)(1)) = k + 1 AndAlso inPiece(Sups(i)(0)) AndAlso near(Sups(i)(0)) >= 0 Then rv(near(Sups(i)(0))) = If(Sups(i)(2) = 1, 1, 2) : rl(near(Sups(i)(0))) = 1
        Next
        For i = 0 To TSups.Count - 1
            Dim t = TSups(i)
            If st >= Nan OrElse TSAct(st, i) = 0 OrElse CInt(t(1)) <> k + 1 OrElse Not inPiece(t(0)) OrElse near(t(0)) < 0 Then Continue For
            If CInt(t(2)) = 2 Then fv(near(t(0))) += t(3) : StepLoad += t(3) Else rv(near(t(0))) = 3 : rl(near(t(0))) = 1
        Next
        For i = 0 To BCs.Count - 1
            Dim b = BCs(i)
            If CInt(b(0)) <> k + 1 OrElse Not inPiece(b(1)) OrElse near(b(1)) < 0 Then Continue For
            If CInt(b(3)) = 3 Then rv(near(b(1))) = 4
            If CInt(b(3)) = 1 Then rl(near(b(1))) = 1
        Next
        For i = 0 To Sprs.Count - 1
            Dim sp = Sprs(i), c = sp(3) * SprC(st, i)
            If CInt(sp(0)) <> k + 1 OrElse Not inPiece(sp(1)) OrElse near(sp(1)) < 0 Then Continue For
            Select Case CInt(sp(4))
                Case 3 : kv(near(sp(1))) += c
                Case 1 : kl(near(sp(1))) += c
                Case 5 : kt(near(sp(1))) += c
            End Select
        Next
        If rv.Count(Function(x) x > 0) < 2 Then rv(0) = 4 : rv(n - 1) = 4 : Logs.Add(String.Format(Inv, "Step {0}, girder {1}: piece {2}-{3} in has fewer than two vertical supports; its ends are held", st + 1, k + 1, Fmt(s(0)), Fmt(s(n - 1))))
        If rl.Count(Function(x) x > 0) < 2 Then rl(0) = 1 : rl(n - 1) = 1
        Dim pv = 10000000.0 * ei.Max() / lmin ^ 3, plt = 10000000.0 * eiy.Max() / lmin ^ 3, ptq = 10000000.0 * gj.Max() / lmin
        For i = 0 To n - 1
            If rv(i) > 0 Then kv(i) += pv : kt(i) += ptq
            If rl(i) > 0 Then kl(i) += plt
        Next
        Dim v(), th(), mm(), vv(), u(), thu(), mu(), vu(), phi(), tt() As Double
        Beam(s, ei, qv, fv, kv, v, th, mm, vv)
        Beam(s, eiy, ql, fl, kl, u, thu, mu, vu)
        For e = 0 To n - 2 ' curvature turns the bending moment into a distributed torque M/R
            If Curved Then mt(e) += (mm(e) + mm(e + 1)) / 2 / rg
        Next
        Shaft(s, gj, mt, ft, kt, phi, tt)
        For i = 0 To n - 1
            Dim j = js(i), pr = PropC(Prof(k, j)), d = pr(7) - pr(8), p = Prof(k, j)
            Dv(k)(j) = v(i) : Dth(k)(j) = th(i) : Mo(k)(j) = mm(i) : Sh(k)(j) = vv(i)
            Ul(k)(j) = u(i) : Ml(k)(j) = mu(i) : Tq(k)(j) = tt(i) : Tw(k)(j) = phi(i)
            Dim radial = If(Curved, mm(i) * MeanFrameSpacing(k, s) ^ 2 / (10 * rg * d), 0)
            Mlt(k)(j) = mu(i) * Pf(p, 5) * Pf(p, 4) ^ 3 / 12 / pr(3) + radial / 2
            Mlb(k)(j) = mu(i) * Pf(p, 1) * Pf(p, 0) ^ 3 / 12 / pr(3) - radial
            If rv(i) > 0 OrElse rl(i) > 0 Then
                Dim rz = If(rv(i) > 0, -pv * v(i), 0)
                Reacs.Add({k, j, If(rl(i) > 0, -plt * u(i), 0), rz, If(rv(i) > 0, -ptq * phi(i), 0), If(rv(i) = 0, 3, rv(i) - 1)})
                StepReac += rz
            End If
        Next
    End Sub

    ' Mean spacing of the internal frames of girder k, or the piece length when it has none.
    Function MeanFrameSpacing(k As Integer, s() As Double) As Double
        Dim nf = Frames.Where(Function(f) CInt(f(1)) = k + 1).Count()
        Return (s(s.Length - 1) - s(0)) / (nf + 1)
    End Function

    Sub Beam(s() As Double, ei() As Double, q() As Double, fn() As Double, kn() As Double, ByRef v() As Double, ByRef th() As Double, ByRef mm() As Double, ByRef vv() As Double)
        Dim n = s.Length, a(2 * n - 1, 2 * n - 1), b(2 * n - 1) As Double
        For e = 0 To n - 2
            Dim ke = Ke4(s(e + 1) - s(e), ei(e)), fe = Fe4(s(e + 1) - s(e), q(e))
            For r = 0 To 3
                b(2 * e + r) += fe(r)
                For c = 0 To 3 : a(2 * e + r, 2 * e + c) += ke(r, c) : Next
            Next
        Next
        For i = 0 To n - 1 : b(2 * i) += fn(i) : a(2 * i, 2 * i) += kn(i) : Next
        Dim d = Solve(a, b, 3)
        ReDim v(n - 1), th(n - 1), mm(n - 1), vv(n - 1)
        For i = 0 To n - 1 : v(i) = d(2 * i) : th(i) = d(2 * i + 1) : Next
        For e = 0 To n - 2 ' end forces give the sagging-positive moment and the shear at both ends
            Dim ke = Ke4(s(e + 1) - s(e), ei(e)), fe = Fe4(s(e + 1) - s(e), q(e)), ef(3) As Double
            For r = 0 To 3
                ef(r) = -fe(r)
                For c = 0 To 3 : ef(r) += ke(r, c) * d(2 * e + c) : Next
            Next
            mm(e) += If(e = 0, -ef(1), -ef(1) / 2) : mm(e + 1) += If(e = n - 2, ef(3), ef(3) / 2)
            vv(e) = ef(0) : If e = n - 2 Then vv(e + 1) = -ef(2)
        Next
    End Sub

    Function Ke4(l As Double, ei As Double) As Double(,)
        Dim c = ei / l ^ 3
        Return {{12 * c, 6 * l * c, -12 * c, 6 * l * c}, {6 * l * c, 4 * l * l * c, -6 * l * c, 2 * l * l * c}, {-12 * c, -6 * l * c, 12 * c, -6 * l * c}, {6 * l * c, 2 * l * l * c, -6 * l * c, 4 * l * l * c}}
    End Function
    Function Fe4(l As Double, q As Double) As Double()
        Return {q * l / 2, q * l * l / 12, q * l / 2, -q * l * l / 12}
    End Function

    Sub Shaft(s() As Double, gj() As Double, m() As Double, tn() As Double, kn() As Double, ByRef phi() As Double, ByRef tt() As Double)
        Dim n = s.Length, a(n - 1, n - 1), b(n - 1) As Double
        For e = 0 To n - 2
            Dim c = gj(e) / (s(e + 1) - s(e))
            a(e, e) += c : a(e + 1, e + 1) += c : a(e, e + 1) -= c : a(e + 1, e) -= c
            b(e) += m(e) * (s(e + 1) - s(e)) / 2 : b(e + 1) += m(e) * (s(e + 1) - s(e)) / 2
        Next
        For i = 0 To n - 1 : b(i) += tn(i) : a(i, i) += kn(i) : Next
        phi = Solve(a, b, 1)
        ReDim tt(n - 1)
        For e = 0 To n - 2
            tt(e) = gj(e) * (phi(e + 1) - phi(e)) / (s(e + 1) - s(e))
            If e = n - 2 Then tt(e + 1) = tt(e)
        Next
    End Sub

    ' Banded Gauss elimination of a symmetric positive definite system (half band bw).
    Function Solve(a(,) As Double, b() As Double, bw As Integer) As Double()
        Dim n = b.Length, x(n - 1) As Double
        For c = 0 To n - 1
            For r = c + 1 To Math.Min(n - 1, c + bw)
                Dim f = a(r, c) / a(c, c)
                If f = 0 Then Continue For
                For cc = c To Math.Min(n - 1, c + bw) : a(r, cc) -= f * a(c, cc) : Next
                b(r) -= f * b(c)
            Next
        Next
        For r = n - 1 To 0 Step -1
            x(r) = b(r)
            For cc = r + 1 To Math.Min(n - 1, r + bw) : x(r) -= a(r, cc) * x(cc) : Next
            x(r) /= a(r, r)
        Next
        Return x
    End Function

    Function Pos(k As Integer, j As Integer, n As Integer) As Double()
        Dim pa = PathC(Prof(k, j))
        Return GPos(k, StS(k)(j), pa(n, 0), pa(n, 1) + ElevAt(k, j))
    End Function

    ' Displacement of a mesh node: the beam deflections plus the rigid twist of the section about its centroid.
    Function Disp(k As Integer, j As Integer, n As Integer) As Double()
        If Not Act(k)(j) Then Return {0, 0, 0}
        Dim pa = PathC(Prof(k, j)), zc = PropC(Prof(k, j))(1), x = pa(n, 0), z = pa(n, 1)
        Return GVec(k, StS(k)(j), Ul(k)(j) + Tw(k)(j) * (z - zc), -Dth(k)(j) * (z - zc), Dv(k)(j) - Tw(k)(j) * x)
    End Function

    ' {normal stress along the girder, shear in the flanges (xy), shear in the webs (yz)} at a node; face -1 is the
    ' bottom face of a flange, +1 the top face, 0 the mid-plane.
    Function Stress(k As Integer, j As Integer, n As Integer, face As Integer) As Double()
        If Not Act(k)(j) Then Return {0, 0, 0}
        Dim p = Prof(k, j), pr = PropC(p), pa = PathC(p), x = pa(n, 0), z = pa(n, 1), part = CInt(pa(n, 2)), t = pa(n, 3)
        Dim tw = Pf(p, 6), q = Tq(k)(j) / (2 * pr(5)), m = Mo(k)(j), vs = Sh(k)(j)
        If part <> 1 AndAlso part <> 3 Then z += face * t / 2
        Dim sg = -m * (z - pr(1)) / pr(2) - Ml(k)(j) * x / pr(3), txy = 0.0, tyz = 0.0
        Select Case part
            Case 0, 4
                sg += Mlt(k)(j) * (Math.Abs(x) - tw / 2) * Math.Sign(x) / (Pf(p, 5) * Pf(p, 4) ^ 3 / 12)
                ' VQ/I grows from zero at each tip of the flange towards the web node.
                Dim fromTip = If(Math.Abs(x) < tw / 2, Math.Abs(x) - tw / 2 + Pf(p, 4) - pr(4), tw / 2 + pr(4) - Math.Abs(x))
                txy = vs * fromTip * (pr(7) - pr(1)) / pr(2) * Math.Sign(x)
            Case 2
                sg += Mlb(k)(j) * x / (Pf(p, 1) * Pf(p, 0) ^ 3 / 12)
                txy = -vs * x * (pr(1) - pr(8)) / pr(2) + q / Pf(p, 1)
            Case Else
                tyz = vs / (2 * pr(9) * Pf(p, 3)) + If(part = 1, q, -q) / Pf(p, 3)
        End Select
        Return {sg, txy, tyz}
    End Function

    Sub BuildMembers(st As Integer)
        Mems.Clear()
        Dim onSup = Function(k As Integer, j As Integer) Sups.Any(Function(r) CInt(r(1)) = k + 1 AndAlso Nearest(k, r(0)) = j)
        Dim add = Sub(tag As String, code As Integer, k1 As Integer, j1 As Integer, n1 As Integer, k2 As Integer, j2 As Integer, n2 As Integer, a As Double, fo As Double, gl As Integer, dr As Integer)
                      If Mems.Count < 500 Then Mems.Add(New Mem With {.Tag = tag, .Code = code, .K1 = k1, .J1 = j1, .N1 = n1, .K2 = k2, .J2 = j2, .N2 = n2, .Area = a, .Force = fo, .Gl = gl, .Dir = dr})
                  End Sub
        For Each fr In Frames ' an internal frame carries the torque change over its tributary length as a couple across the box
            Dim k = CInt(fr(1)) - 1, j = Nearest(k, fr(0)), kind = CInt(fr(4)) - 1
            If k < 0 OrElse k >= NG OrElse Not Act(k)(j) OrElse (st < Nan AndAlso fr(3) > st + 1) Then Continue For
            Dim p = Prof(k, j), pr = PropC(p), s = StS(k)(j), ac = Act(k)
            Dim prev = Frames.Where(Function(f2) CInt(f2(1)) = k + 1 AndAlso f2(0) < s - 0.5).Select(Function(f2) f2(0)).DefaultIfEmpty(StS(k)(Array.IndexOf(ac, True))).Max()
            Dim nxt = Frames.Where(Function(f2) CInt(f2(1)) = k + 1 AndAlso f2(0) > s + 0.5).Select(Function(f2) f2(0)).DefaultIfEmpty(StS(k)(Array.LastIndexOf(ac, True))).Min()
            Dim ja = Nearest(k, (prev + s) / 2), jb = Nearest(k, (s + nxt) / 2), sp = (nxt - prev) / 2
            Dim vf = (If(ac(ja), Tq(k)(ja), 0) - If(ac(jb), Tq(k)(jb), 0)) / ((Pf(p, 0) + Pf(p, 6)) / 2), sp2 = If(onSup(k, j), 1, 0)
            Dim nb1 = If(kind = 0, NBC, NBR), nb2 = If(kind = 0, NBC, NBL), pa = PathC(p)
            Dim ld = Math.Sqrt((pa(NTL, 0) - pa(nb1, 0)) ^ 2 + (pa(NTL, 1) - pa(nb1, 1)) ^ 2), sa = (pa(NTL, 1) - pa(nb1, 1)) / ld
            Dim radial = If(Curved, Mo(k)(j) / (pr(7) - pr(8)) * sp / (Rad + Offs(k)) / 2, 0)
            Dim tg = If(kind = 0, "kf", "xf")
            add(tg, 2, k, j, NTL, k, j, NTR, FrA(kind, sp2), -vf / (2 * sa) * Math.Sqrt(1 - sa * sa) - radial, k + 1, 0)
            add(tg, 3, k, j, NTL, k, j, nb1, FrA(kind, 4 + sp2), vf / (2 * sa), k + 1, 0)
            add(tg, 4, k, j, NTR, k, j, nb2, FrA(kind, 4 + sp2), -vf / (2 * sa), k + 1, 0)
        Next
        For Each sr In Struts
            Dim k = CInt(sr(1)) - 1, j = Nearest(k, sr(0))
            If k >= 0 AndAlso k < NG AndAlso Act(k)(j) Then add("st", 2, k, j, NTL, k, j, NTR, StrutA, Nu * Stress(k, j, NTL, 0)(0) * StrutA, k + 1, 0)
        Next
        For Each lt In LTs ' Warren diagonals between the top flanges, panels about one top width long
            Dim k = CInt(lt(2)) - 1
            If k < 0 OrElse k >= NG Then Continue For
            Dim last = -1, side = CInt(lt(3))
            For j = 0 To StS(k).Length - 1
                If Not Act(k)(j) OrElse StS(k)(j) < Math.Min(lt(0), lt(1)) - 0.5 OrElse StS(k)(j) > Math.Max(lt(0), lt(1)) + 0.5 Then Continue For
                Dim p = Prof(k, j), pr = PropC(p)
                If last >= 0 AndAlso (StS(k)(j) - StS(k)(last) >= Pf(p, 6) OrElse j = StS(k).Length - 1 OrElse Not Act(k)(j + 1) OrElse StS(k)(j + 1) > Math.Max(lt(0), lt(1)) + 0.5) Then
                    Dim pl = StS(k)(j) - StS(k)(last), ld = Math.Sqrt(pl * pl + Pf(p, 6) ^ 2), ca = pl / ld
                    Dim sgm = (Stress(k, j, NTL, 0)(0) + Stress(k, last, NTR, 0)(0)) / 2, qs = (Tq(k)(j) + Tq(k)(last)) / 2 / (2 * pr(5))
                    Dim n1 = If(side = 1, NTL, NTR), n2 = If(side = 1, NTR, NTL)
                    add("lt", 0, k, last, n1, k, j, n2, LTA, sgm * LTA * ca * ca + If(side = 1, 1, -1) * qs * ld, k + 1, side)
                    side = 3 - side
                End If
                If last < 0 OrElse StS(k)(j) - StS(k)(last) >= Pf(p, 6) Then last = j
            Next
        Next
        For Each x In ExtK ' external K-frames: axial force from the relative displacement of their ends
            Dim b = CInt(x(2)), k1 = b - 1, k2 = b
            If k1 < 0 OrElse k2 >= NG Then Continue For
            Dim j1 = Nearest(k1, x(0)), j2 = Nearest(k2, x(1))
            If Not Act(k1)(j1) OrElse Not Act(k2)(j2) OrElse (st < Nan AndAlso x(3) > st + 1) Then Continue For
            Dim sp2 = If(onSup(k1, j1), 1, 0), ends(,) As Integer = {{2, NTR, NTL, 0}, {1, NBR, NBL, 2}, {3, NBR, NTL, 4}, {4, NTR, NBL, 4}}
            For i = 0 To 3
                Dim pa = Pos(k1, j1, ends(i, 1)), pb = Pos(k2, j2, ends(i, 2)), ua = Disp(k1, j1, ends(i, 1)), ub = Disp(k2, j2, ends(i, 2))
                Dim ln = Math.Sqrt((pb(0) - pa(0)) ^ 2 + (pb(1) - pa(1)) ^ 2 + (pb(2) - pa(2)) ^ 2), dl = 0.0
                For c = 0 To 2 : dl += (ub(c) - ua(c)) * (pb(c) - pa(c)) / ln : Next
                add("kf", ends(i, 0), k1, j1, ends(i, 1), k2, j2, ends(i, 2), ExtA(ends(i, 3) + sp2), Es * ExtA(ends(i, 3) + sp2) / ln * dl, b, 0)
            Next
        Next
    End Sub

    ' Every field file lists the shell quads (4 corners each), then the member ends, then the supports; the
    ' readers pair records by position, so all of them use this one order.
    Sub WriteRecs(name As String, head() As String, vec As Func(Of Integer, Integer, Integer, Double()))
        Using w As New StreamWriter(Tmp & name)
            If head IsNot Nothing Then
                For Each h In head : w.WriteLine(h) : Next
            End If
            For k = 0 To NG - 1
                For j = 0 To StS(k).Length - 2
                    If Not (Act(k)(j) AndAlso Act(k)(j + 1)) Then Continue For
                    For e = 0 To (NN - 1) \ 2 - 1
                        Dim en = Elem(e), cs() = {j, en(0), j, en(1), j + 1, en(1), j + 1, en(0)}
                        For c = 0 To 3 : w.WriteLine("v " & V3(vec(k, cs(2 * c), cs(2 * c + 1)))) : Next
                    Next
                Next
            Next
            For Each m In Mems
                w.WriteLine(If(m.Tag = "lt", "lt ", "l ") & V3(vec(m.K1, m.J1, m.N1)))
                w.WriteLine(If(m.Tag = "lt", "lt ", "l ") & V3(vec(m.K2, m.J2, m.N2)))
            Next
            For Each r In Reacs
                Dim k = CInt(r(0)), j = CInt(r(1)), s = StS(k)(j), kind = CInt(r(5))
                w.WriteLine("sx " & V3(vec(k, j, NBC)))
                w.WriteLine("sxp " & V3(Pos(k, j, NBC)))
                w.WriteLine("sxf " & If(kind = 0, "0 0 0", If(kind = 3 AndAlso r(3) = 0, "1 0 1", "1 0 0")))
                w.WriteLine("sxd " & V3(GVec(k, s, 0, 1, 0)))
                w.WriteLine("sxd " & V3(GVec(k, s, 1, 0, 0)))
                w.WriteLine("sxd 0 0 1")
            Next
            w.WriteLine(" END")
        End Using
    End Sub

    Function Pick(kind As Integer, a() As Double) As Double
        Return If(kind = 0, Math.Sqrt(a(0) ^ 2 + 3 * (a(1) ^ 2 + a(2) ^ 2)), a(kind - 1))
    End Function

    ' Stress files: bottom face, top face and envelope (the larger magnitude) per quad corner, then per member end.
    Sub WriteStress(name As String, kind As Integer)
        Using w As New StreamWriter(Tmp & name)
            For k = 0 To NG - 1
                For j = 0 To StS(k).Length - 2
                    If Not (Act(k)(j) AndAlso Act(k)(j + 1)) Then Continue For
                    For e = 0 To (NN - 1) \ 2 - 1
                        Dim en = Elem(e), cs() = {j, en(0), j, en(1), j + 1, en(1), j + 1, en(0)}
                        For c = 0 To 3
                            Dim b = Pick(kind, Stress(k, cs(2 * c), cs(2 * c + 1), -1)), t = Pick(kind, Stress(k, cs(2 * c), cs(2 * c + 1), 1))
                            w.WriteLine("v " & Fmt(b) & " " & Fmt(t) & " " & Fmt(If(Math.Abs(b) > Math.Abs(t), b, t)))
                        Next
                    Next
                Next
            Next
            For Each m In Mems
                Dim sa = If(kind = 0, Math.Abs(m.Force / m.Area), If(kind = 1, m.Force / m.Area, 0))
                If m.Area <= 0 Then sa = 0
                For i = 1 To 2 : w.WriteLine(If(m.Tag = "lt", "lt ", "l ") & Fmt(sa) & " " & Fmt(sa) & " " & Fmt(sa)) : Next
            Next
            w.WriteLine(" END")
        End Using
    End Sub

    Sub WriteForces(st As Integer)
        Dim sn = Convert.ToString(st + 1, Inv)
        Using w As New StreamWriter(Tmp & "CROSS-FRAME-FORCES-STEP" & sn & ".txt")
            For i = 0 To Mems.Count - 1
                Dim m = Mems(i), ln = m.Tag & " " & (i + 1) & " " & m.Code & " " & V3(Pos(m.K1, m.J1, m.N1)) & " " & V3(Pos(m.K2, m.J2, m.N2)) & " " & Fmt(m.Force) & " " & m.Gl & If(m.Tag = "lt", " " & m.Dir, "")
                w.WriteLine(ln)
                Dim tbl = If(m.Tag = "xf", XfDat, If(m.Tag = "kf", KfDat, If(m.Tag = "lt", LtDat, Nothing)))
                If tbl IsNot Nothing Then tbl.Add(String.Format(Inv, "step {0} girder/bay {1} member {2} code {3} station {4} in force {5} kip", sn, m.Gl, i + 1, m.Code, Fmt(StS(m.K1)(m.J1)), Fmt(m.Force)))
            Next
            w.WriteLine(" END")
        End Using
        Using w As New StreamWriter(Tmp & "REACTIONS-STEP" & sn & ".txt")
            For i = 0 To Math.Min(Reacs.Count, 50) - 1
                Dim r = Reacs(i), k = CInt(r(0)), j = CInt(r(1)), hz = GVec(k, StS(k)(j), r(2), 0, 0)
                w.WriteLine("r " & V3(Pos(k, j, NBC)) & " " & (k + 1) & " " & Fmt(hz(0)) & " " & Fmt(hz(1)) & " " & Fmt(r(3)) & " " & Fmt(r(4)))
                ReacTxt.Add(String.Format(Inv, "step {0} girder {1} station {2} in  lateral {3}  vertical {4} kip  torque {5} kip-in", sn, k + 1, Fmt(StS(k)(j)), Fmt(r(2)), Fmt(r(3)), Fmt(r(4))))
            Next
            w.WriteLine(" END")
        End Using
    End Sub

    Sub WriteCharts(sn As String)
        Dim names() = {"DISPLACEMENTS", "VM-STRESSES", "SIGYY-STRESSES", "SIGXY-STRESSES", "SIGYZ-STRESSES"}
        For c = 0 To 4
            Using w As New StreamWriter(Tmp & "CHARTS-" & names(c) & "-" & sn & ".txt")
                For k = 0 To NG - 1
                    For j = 0 To StS(k).Length - 1
                        If Not Act(k)(j) Then Continue For
                        For n = 0 To NN - 1 ' one block of 2E+1 lines per station
                            Dim vals = If(c = 0, Disp(k, j, n), New Double() {Pick(c - 1, Stress(k, j, n, -1)), Pick(c - 1, Stress(k, j, n, 0)), Pick(c - 1, Stress(k, j, n, 1))})
                            w.WriteLine((k + 1) & " " & Fmt(StS(k)(j)) & " " & V3(vals))
                        Next
                    Next
                Next
            End Using
        Next
        Dim lines() = {"MOMENT", "SHEAR", "TORSION", "TOPFLANGE-LATERAL-BENDING", "BOTTOMFLANGE-LATERAL-BENDING", "LAYOVERS"}
        For c = 0 To 5
            Using w As New StreamWriter(Tmp & "CHARTS-" & lines(c) & "-" & sn & ".txt")
                For k = 0 To NG - 1
                    For j = 0 To StS(k).Length - 1
                        If Not Act(k)(j) Then Continue For
                        Dim vals() = {Mo(k)(j), Sh(k)(j), Tq(k)(j), Mlt(k)(j), Mlb(k)(j), Layover(k, j, 1)}
                        w.WriteLine((k + 1) & " " & Fmt(StS(k)(j)) & " " & Fmt(vals(c)))
                    Next
                Next
            End Using
        Next
    End Sub

    ' Lateral displacement of the top flange relative to the bottom flange centre.
    Function Layover(k As Integer, j As Integer, amp As Double) As Double
        Dim pa = PathC(Prof(k, j))
        Return amp * Tw(k)(j) * (pa(NTL, 1) - pa(NBC, 1))
    End Function

    ' Buckling modes (lateral sine waves of the top flanges over a girder) or vibration modes (vertical sine
    ' waves over a span), lowest first, keeping only values inside [lmin, lmax] when the advanced interval is on.
    Sub WriteModes(st As Integer, cands As List(Of Double()), adv As Integer, lmin As Double, lmax As Double, nmax As Integer, dyn As Boolean)
        Dim sn = Convert.ToString(st + 1, Inv), cnt = 0
        For Each c In cands.OrderBy(Function(x) x(0))
            Dim chk = If(dyn, (2 * Math.PI * c(0)) ^ 2, c(0))
            If cnt >= nmax OrElse (adv = 1 AndAlso (chk < lmin OrElse chk > lmax)) Then Continue For
            cnt += 1
            Dim km = CInt(c(1)), m = c(2), a = c(3), b = c(4)
            Dim shape = Function(k As Integer, j As Integer, n As Integer) As Double()
                            Dim s = StS(k)(j)
                            If k <> km OrElse Not Act(k)(j) OrElse s < a OrElse s > b OrElse b <= a Then Return {0, 0, 0}
                            Dim sw = Math.Sin(m * Math.PI * (s - a) / (b - a)), pa = PathC(Prof(k, j))
                            If dyn Then Return GVec(k, s, 0, 0, sw)
                            Return GVec(k, s, sw * (pa(n, 1) - pa(NBC, 1)) / (pa(NTL, 1) - pa(NBC, 1)), 0, 0)
                        End Function
            WriteRecs(If(dyn, "DYN_MODE", "MODE") & cnt & "-STEP" & sn & ".txt", {Fmt(c(0)), If(dyn, "frequency (Hz) of vibration mode ", "eigenvalue of buckling mode ") & cnt & ", girder " & (km + 1)}, shape)
            If dyn Then EigDynTxt.Add("step " & sn & " mode " & cnt & " f = " & Fmt(c(0)) & " Hz") Else EigTxt.Add("step " & sn & " mode " & cnt & " lambda = " & Fmt(c(0)))
        Next
    End Sub

    ' Large displacement: each increment scales the linear solution by r / (1 - r / lambda1), with r the load ratio.
    Sub WriteNL(sn As String, lam1 As Double)
        Dim k = Math.Max(0, Math.Min(NG - 1, TrGL - 1)), j = Nearest(k, TrackY), n = XsNode(TrXS), dr = Math.Max(1, Math.Min(3, TrDOF))
        Dim node = 0
        For kk = 0 To k - 1 : node += StS(kk).Length * NN : Next
        node += j * NN + n
        Dim amp = 1.0
        Using w As New StreamWriter(Tmp & "NL-DOF-TRACKED-STEP" & sn & ".txt")
            For inc = 1 To NInc
                Dim r = inc / NInc
                amp = r / Math.Max(0.1, 1 - r / lam1)
                Dim a = amp
                WriteRecs("NL-SOLUTION-STEP" & sn & "-INCR" & inc & ".txt", Nothing, Function(k2, j2, n2) Disp(k2, j2, n2).Select(Function(x) x * a).ToArray())
                w.WriteLine(inc & " " & (k + 1) & " " & Fmt(StS(k)(j)) & " " & TrXS & " " & dr & " " & (3 * node + dr) & " " & r.ToString("0.0000", Inv) & " " & Fmt(Disp(k, j, n)(dr - 1) * amp))
            Next
        End Using
        Using w As New StreamWriter(Tmp & "CHARTS-LAYOVERS-NL-" & sn & ".txt")
            For kk = 0 To NG - 1
                For jj = 0 To StS(kk).Length - 1
                    If Act(kk)(jj) Then w.WriteLine((kk + 1) & " " & Fmt(StS(kk)(jj)) & " " & Fmt(Layover(kk, jj, amp)))
                Next
            Next
        End Using
    End Sub
End Module
