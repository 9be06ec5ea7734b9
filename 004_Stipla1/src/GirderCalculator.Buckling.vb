Imports System.Math
Imports Globals

Partial Public Module GirderCalculator

    ''' <summary>
    ''' Runs the whole girder check in one pass over the shared GlobalParameter fields. It resets
    ''' the results, fixes buckling lengths, works out tripping and column strengths, turns in-plane
    ''' stress and shear into an added lateral pressure, and builds the span moments and the force
    ''' and moment resistances. It then hands over to the continuous or sniped routines and fills
    ''' the shear report lines. The blocks must run in this order, because each one reads shared
    ''' fields that an earlier block wrote.
    ''' </summary>
    Public Sub CalcGirderBuck(ByRef dnv As GlobalStipla.sStipla)
        Dim ue As Single
        Dim uep As Double
        Dim ulds As Double
        Dim ulsp As Double
        Dim ulp As Single
        Dim fyeq As Double
        Dim uf2s As Single
        ' Each call starts from the same state. The four utilisation factors are preset to -2 and
        ' every moment field is zeroed, so a branch below that does not set one cannot leave a
        ' value from an earlier run.
        GlobalParameter.uf1s = -2
        GlobalParameter.uf1p = -2
        GlobalParameter.uf2s = -2
        GlobalParameter.uf2p = -2
        GlobalParameter.m1ssds = 0
        GlobalParameter.m2ssds = 0
        GlobalParameter.m1ssd = 0
        GlobalParameter.m1psd = 0
        GlobalParameter.m2ssd = 0
        GlobalParameter.m2psd = 0
        GlobalParameter.m1ssdp = 0
        GlobalParameter.m1psdp = 0
        GlobalParameter.m2ssdp = 0
        GlobalParameter.m2psdp = 0
        If GlobalParameter.responsecont = 0 Then
            GlobalParameter.lk = GlobalParameter.lkc
        Else
            GlobalParameter.lk = GlobalParameter.lks
        End If
        ue = GlobalVariables.pi ^ 2 * GlobalParameter.E / 12 / 0.91
        ulp = GlobalParameter.E / 2.6
        If GlobalParameter.wep2 < GlobalParameter.weg2 Then uep = GlobalParameter.wep2 Else uep = GlobalParameter.weg2
        ulds = 12 * uep * GlobalParameter.fys / (GlobalParameter.lg ^ 2 * GlobalParameter.gm * GlobalParameter.lm)
        GlobalParameter.lkr = GlobalParameter.lg
        ' When no recorded values are chosen, the continuous case falls back to the girder span as
        ' buckling length, with moment coefficients 24 (support) and 12 (field). The sniped case
        ' likewise falls back to span and coefficient 8.
        If GlobalParameter.responsecontrec = 0 Then
            GlobalParameter.lkc = GlobalParameter.lg
            GlobalParameter.mcf = 24
            GlobalParameter.mcs = 12
        End If
        If GlobalParameter.responsesnipedrec = 0 Then
            GlobalParameter.lks = GlobalParameter.lg
            GlobalParameter.msf = 8
        End If
        ' The buckling length is picked again after the defaults above, so lk always reflects
        ' them. A responsecont of 0 selects the continuous length and any other value selects the
        ' sniped length.
        If GlobalParameter.responsecont = 0 Then
            GlobalParameter.lk = GlobalParameter.lkc
        Else
            GlobalParameter.lk = GlobalParameter.lks
        End If
        ' The chosen length and moment coefficients are copied into the caller's record, which is
        ' passed ByRef and handed to the result routines below.
        dnv.lk = GlobalParameter.lk
        dnv.mc1 = GlobalParameter.mcs
        dnv.mc2 = GlobalParameter.mcf
        dnv.ms2 = GlobalParameter.msf
        'Flagning
        Dim m As Single
        Dim n As Single
        Dim g As Single
        Dim trykk As Single
        m = 1
        ' Elastic tripping stress over the full tripping length lt. Girder types below 4 and type
        ' 6 use the flanged-section formula with stiz, and all other types use the web-only
        ' formula with sth and sttw.
        If GlobalParameter.responsegird < 4 Or GlobalParameter.responsegird = 6 Then
            GlobalParameter.fet = GlobalVariables.pi ^ 2 * GlobalParameter.E * GlobalParameter.stiz / (GlobalParameter.staw / 3.0 + GlobalParameter.staf) / GlobalParameter.lt / GlobalParameter.lt
        Else
            GlobalParameter.fet = (m + 2 * (GlobalParameter.sth / GlobalParameter.lt) ^ 2) * ulp * (GlobalParameter.sttw / GlobalParameter.sth) ^ 2
        End If
        ' fet is reused below for the reduced lengths, so the full-length value is kept here in
        ' fETG.
        GlobalParameter.fETG = GlobalParameter.fet
        ' Reduced tripping strength from the slenderness n = sqrt(fys/fet). At n = 0.6 the curve
        ' gives g = 0, trykk = 1.36 and (1.36 - 0.64)/2/0.36 = 1, so both branches meet at fys. At
        ' n = 1 it gives g = 0.14, trykk = 2.14 and ft = 0.689·fys. Types 7 and above are not
        ' reduced.
        If GlobalParameter.responsegird < 7 Then
            n = Sqrt(GlobalParameter.fys / GlobalParameter.fet)
            g = 0.35 * (n - 0.6)
            trykk = 1 + g + n ^ 2
            If n > 0.6 Then
                GlobalParameter.ft = GlobalParameter.fys * (trykk - Sqrt(trykk ^ 2 - 4 * n ^ 2)) / 2 / n ^ 2
            Else
                GlobalParameter.ft = GlobalParameter.fys
            End If
        Else
            GlobalParameter.ft = GlobalParameter.fys
        End If
        GlobalParameter.fTG = GlobalParameter.ft
        ' Tripping-length limit: types 0, 1 and 6 use factor 1.1, types 2 and 3 use 0.55, and
        ' other types keep whatever lgto already holds. If lt is within the limit, the stored
        ' tripping strength fTG is taken as full yield.
        If GlobalParameter.responsegird = 0 Or GlobalParameter.responsegird = 1 Or GlobalParameter.responsegird = 6 Then
            GlobalParameter.lgto = GlobalParameter.stb * 1.1 * Sqrt(GlobalParameter.E * GlobalParameter.staf / (GlobalParameter.fys * (GlobalParameter.staf + GlobalParameter.staw / 3)))
        ElseIf GlobalParameter.responsegird = 2 Or GlobalParameter.responsegird = 3 Then
            GlobalParameter.lgto = GlobalParameter.stb * 0.55 * Sqrt(GlobalParameter.E * GlobalParameter.staf / (GlobalParameter.fys * (GlobalParameter.staf + GlobalParameter.staw / 3)))
        End If
        If GlobalParameter.lt <= GlobalParameter.lgto Then GlobalParameter.fTG = GlobalParameter.fys
        ' ie is the radius of gyration of the effective section, fEG is the Euler stress over the
        ' chosen buckling length, and lamdast is the reduced slenderness against the tripping
        ' strength ft.
        GlobalParameter.ie = Sqrt(GlobalParameter.iy / GlobalParameter.ae)
        GlobalParameter.fEG = GlobalVariables.pi ^ 2 * GlobalParameter.E * (GlobalParameter.ie) ^ 2 / (GlobalParameter.lk) ^ 2
        GlobalParameter.lamdast = Sqrt(GlobalParameter.ft / GlobalParameter.fEG)
        ' Column curve on the stiffener side, with imperfection growing with zt/ie. At lamdast =
        ' 0.2 it gives trykk = 1.04 and (1.04 - 0.96)/2/0.04 = 1, so fks meets ft at the
        ' threshold.
        g = (0.34 + 0.08 * GlobalParameter.zt / GlobalParameter.ie) * (GlobalParameter.lamdast - 0.2)
        trykk = 1 + g + (GlobalParameter.lamdast) ^ 2
        If GlobalParameter.lamdast > 0.2 Then
            GlobalParameter.fks = GlobalParameter.ft * (trykk - Sqrt(trykk ^ 2 - 4 * (GlobalParameter.lamdast) ^ 2)) / 2 / (GlobalParameter.lamdast) ^ 2
        Else
            GlobalParameter.fks = GlobalParameter.ft
        End If
        ' Tripping strength repeated over a length capped at 0.4·lg. For example, lt = 3000 and lg
        ' = 5000 give ue = 2000. The result ulds feeds the stiffener-side moment resistance ms1rd
        ' further down.
        If GlobalParameter.lt < 0.4 * GlobalParameter.lg Then ue = GlobalParameter.lt Else ue = 0.4 * GlobalParameter.lg
        If GlobalParameter.responsegird < 4 Or GlobalParameter.responsegird = 6 Then
            GlobalParameter.fet = GlobalVariables.pi ^ 2 * GlobalParameter.E * GlobalParameter.stiz / (GlobalParameter.staw / 3.0 + GlobalParameter.staf) / ue / ue
        Else
            GlobalParameter.fet = (m + 2 * (GlobalParameter.sth / ue) ^ 2) * ulp * (GlobalParameter.sttw / GlobalParameter.sth) ^ 2
        End If
        ' This block is gated on responsegird with the same limit of 7 as the full-length block.
        If GlobalParameter.responsegird < 7 Then
            n = Sqrt(GlobalParameter.fys / GlobalParameter.fet)
            g = 0.35 * (n - 0.6)
            trykk = 1 + g + n ^ 2
            If n > 0.6 Then
                ulds = GlobalParameter.fys * (trykk - Sqrt(trykk ^ 2 - 4 * n ^ 2)) / 2 / n ^ 2
            Else
                ulds = GlobalParameter.fys
            End If
        Else
            ulds = GlobalParameter.fys
        End If
        ' Same tripping calculation with the length capped at 0.8·lg. The result ulsp feeds ms2rd.
        ' After this, fet holds the 0.8·lg value and not the full-length one saved in fETG.
        If GlobalParameter.lt < 0.8 * GlobalParameter.lg Then ue = GlobalParameter.lt Else ue = 0.8 * GlobalParameter.lg
        If GlobalParameter.responsegird < 4 Or GlobalParameter.responsegird = 6 Then
            GlobalParameter.fet = GlobalVariables.pi ^ 2 * GlobalParameter.E * GlobalParameter.stiz / (GlobalParameter.staw / 3.0 + GlobalParameter.staf) / ue / ue
        Else
            GlobalParameter.fet = (m + 2 * (GlobalParameter.sth / ue) ^ 2) * ulp * (GlobalParameter.sttw / GlobalParameter.sth) ^ 2
        End If
        If GlobalParameter.responsegird < 7 Then
            n = Sqrt(GlobalParameter.fys / GlobalParameter.fet)
            g = 0.35 * (n - 0.6)
            trykk = 1 + g + n ^ 2
            If n > 0.6 Then
                ulsp = GlobalParameter.fys * (trykk - Sqrt(trykk ^ 2 - 4 * n ^ 2)) / 2 / n ^ 2
            Else
                ulsp = GlobalParameter.fys
            End If
        Else
            ulsp = GlobalParameter.fys
        End If
        ' Area-weighted yield of the plate strip (t·le) and the stiffener area sta. For example,
        ' fyp = 235 and fys = 355 with equal areas give fyeq = 295.
        fyeq = (GlobalParameter.fyp * GlobalParameter.t * GlobalParameter.le + GlobalParameter.fys * GlobalParameter.sta) / (GlobalParameter.sta + GlobalParameter.t * GlobalParameter.le)
        GlobalParameter.lamdapl = Sqrt(fyeq / GlobalParameter.fEG)
        ' Column curve on the plate side, using zp and fyeq. It takes the same form as the
        ' stiffener-side curve, with the same 0.2 threshold.
        g = (0.34 + 0.08 * GlobalParameter.zp / GlobalParameter.ie) * (GlobalParameter.lamdapl - 0.2)
        trykk = 1 + g + (GlobalParameter.lamdapl) ^ 2
        If GlobalParameter.lamdapl > 0.2 Then
            GlobalParameter.fkp = fyeq * (trykk - Sqrt(trykk ^ 2 - 4 * (GlobalParameter.lamdapl) ^ 2)) / 2 / (GlobalParameter.lamdapl) ^ 2
        Else
            GlobalParameter.fkp = fyeq
        End If
        Dim taux As Single
        Dim taul As Single
        Dim lamdap As Single
        Dim lamdastar As Single
        Dim lengste As Single
        ' Left field: elastic shear buckling stress of the plate over lp1 (taux), and the same
        ' stress scaled to lpp (taul).
        taux = 18 * GlobalParameter.E / GlobalParameter.t / (GlobalParameter.lp1) ^ 2 * (GlobalParameter.t * GlobalParameter.stis / GlobalParameter.sp) ^ 0.75
        taul = taux * (GlobalParameter.lp1) ^ 2 / (GlobalParameter.lpp) ^ 2
        ' Shear strength is 0.6·fyp while lamdap < 1, and is divided by lamdap² above that. For
        ' example, lamdap = 2 gives 0.15·fyp.
        lamdap = Sqrt(0.6 * GlobalParameter.fyp / taul)
        If lamdap < 1 Then GlobalParameter.taucrg = GlobalParameter.fyp * 0.6 Else GlobalParameter.taucrg = GlobalParameter.fyp * 0.6 / lamdap ^ 2
        ' With responsecontstiff at 0 the girder shear limit taucrg is zero, so any positive TauSd
        ' gives a non-zero c below.
        If GlobalParameter.responsecontstiff = 0 Then GlobalParameter.taucrg = 0.0#
        lamdap = Sqrt(0.6 * GlobalParameter.fyp / taux)
        If lamdap < 1 Then GlobalParameter.taucrl = GlobalParameter.fyp * 0.6 Else GlobalParameter.taucrl = GlobalParameter.fyp * 0.6 / lamdap ^ 2
        lamdastar = Sqrt(GlobalParameter.fyp / GlobalParameter.fEG)
        ' q is clamped to the range 0 to 1. For example, lamdastar = 0.9 gives q = 0.7, and
        ' lamdastar below 0.2 gives q = 0.
        GlobalParameter.q = lamdastar - 0.2
        If GlobalParameter.q > 1 Then GlobalParameter.q = 1
        If GlobalParameter.q < 0 Then GlobalParameter.q = 0
        ' c adds shear only for the part of TauSd above taucrg, squared relative to taucrl. If
        ' TauSd is at or below taucrg, c is 0.
        If GlobalParameter.TauSd > GlobalParameter.taucrg Then
            GlobalParameter.c = GlobalParameter.q * (7 - 5 * (GlobalParameter.s1 / GlobalParameter.l1) ^ 2) * ((GlobalParameter.TauSd - GlobalParameter.taucrg) / GlobalParameter.taucrl) ^ 2
        Else
            GlobalParameter.c = 0
        End If
        ' Equivalent lateral pressure p01 from in-plane load on the left field. A negative SigxSd
        ' brings in its magnitude and the lower bound lengste. Otherwise only the c·TauSd part
        ' remains, which is 0 when c is 0.
        If GlobalParameter.SigxSd < 0 Then
            GlobalParameter.p01 = 0.4 * (GlobalParameter.t + GlobalParameter.stas / GlobalParameter.s1) * GlobalParameter.fyp / GlobalParameter.sthw / (1 - GlobalParameter.s1 / GlobalParameter.lg) / GlobalParameter.E * (GlobalParameter.lg / GlobalParameter.l1) ^ 2 * (Abs(GlobalParameter.SigxSd) + GlobalParameter.c * GlobalParameter.TauSd)
            lengste = 0.02 * (GlobalParameter.t + GlobalParameter.stas / GlobalParameter.s1) / GlobalParameter.l1 * (Abs(GlobalParameter.SigxSd) + GlobalParameter.c * GlobalParameter.TauSd)
            If GlobalParameter.p01 < lengste Then GlobalParameter.p01 = lengste
        Else
            GlobalParameter.p01 = 0.4 * (GlobalParameter.t + GlobalParameter.stas / GlobalParameter.s1) * GlobalParameter.fyp / GlobalParameter.sthw / (1 - GlobalParameter.s1 / GlobalParameter.lg) / GlobalParameter.E * (GlobalParameter.lg / GlobalParameter.l1) ^ 2 * GlobalParameter.c * GlobalParameter.TauSd
        End If
        'bløe høyre felt
        taux = 18 * GlobalParameter.E / GlobalParameter.t / (GlobalParameter.lp2) ^ 2 * (GlobalParameter.t * GlobalParameter.stis / GlobalParameter.sp) ^ 0.75
        ' Right field: the same shear and pressure steps as the left field, using lp2 and l2, with
        ' the result stored in p02.
        taul = taux * (GlobalParameter.lp2) ^ 2 / (GlobalParameter.lpp) ^ 2
        lamdap = Sqrt(0.6 * GlobalParameter.fyp / taul)
        If lamdap < 1 Then GlobalParameter.taucrg = GlobalParameter.fyp * 0.6 Else GlobalParameter.taucrg = GlobalParameter.fyp * 0.6 / lamdap ^ 2
        If GlobalParameter.responsecontstiff = 0 Then GlobalParameter.taucrg = 0.0#
        lamdap = Sqrt(0.6 * GlobalParameter.fyp / taux)
        If lamdap < 1 Then GlobalParameter.taucrl = GlobalParameter.fyp * 0.6 Else GlobalParameter.taucrl = GlobalParameter.fyp * 0.6 / lamdap ^ 2
        lamdastar = Sqrt(GlobalParameter.fyp / GlobalParameter.fEG)
        GlobalParameter.q = lamdastar - 0.2
        If GlobalParameter.q > 1 Then GlobalParameter.q = 1
        If GlobalParameter.q < 0 Then GlobalParameter.q = 0
        If GlobalParameter.TauSd > GlobalParameter.taucrg Then
            GlobalParameter.c = GlobalParameter.q * (7 - 5 * (GlobalParameter.s1 / GlobalParameter.l2) ^ 2) * ((GlobalParameter.TauSd - GlobalParameter.taucrg) / GlobalParameter.taucrl) ^ 2
        Else
            GlobalParameter.c = 0
        End If
        If GlobalParameter.SigxSd < 0 Then
            GlobalParameter.p02 = 0.4 * (GlobalParameter.t + GlobalParameter.stas / GlobalParameter.s1) * GlobalParameter.fyp / GlobalParameter.sthw / (1 - GlobalParameter.s1 / GlobalParameter.lg) / GlobalParameter.E * (GlobalParameter.lg / GlobalParameter.l2) ^ 2 * (Abs(GlobalParameter.SigxSd) + GlobalParameter.c * GlobalParameter.TauSd)
            lengste = 0.02 * (GlobalParameter.t + GlobalParameter.stas / GlobalParameter.s1) / GlobalParameter.l2 * (Abs(GlobalParameter.SigxSd) + GlobalParameter.c * GlobalParameter.TauSd)
            If GlobalParameter.p02 < lengste Then GlobalParameter.p02 = lengste
        Else
            GlobalParameter.p02 = 0.4 * (GlobalParameter.t + GlobalParameter.stas / GlobalParameter.s1) * GlobalParameter.fyp / GlobalParameter.sthw / (1 - GlobalParameter.s1 / GlobalParameter.lg) / GlobalParameter.E * (GlobalParameter.lg / GlobalParameter.l2) ^ 2 * GlobalParameter.c * GlobalParameter.TauSd
        End If
        GlobalParameter.p0 = (GlobalParameter.p01 + GlobalParameter.p02) / 2
        ' Equivalent pressure weighted by half of each adjacent field over lm. For example, p01 =
        ' 10, p02 = 20, l1 = 2000, l2 = 4000 and lm = 3000 give (10000 + 40000)/3000 = 16.67.
        GlobalParameter.p0 = (GlobalParameter.p01 * GlobalParameter.l1 / 2 + GlobalParameter.p02 * GlobalParameter.l2 / 2) / GlobalParameter.lm
        ' Two load cases, with the equivalent pressure added to and taken from the lateral
        ' pressure. psdmin may turn negative, and that sign selects the negative-pressure routines
        ' below.
        GlobalParameter.psdmax = GlobalParameter.psd + GlobalParameter.p0
        GlobalParameter.psdmin = GlobalParameter.psd - GlobalParameter.p0
        ' Field moment psd·lm·lg²/mcs scaled by 1e6. For example, 0.1·3000·5000²/12/1e6 = 625. The
        ' absolute value drops the sign.
        GlobalParameter.m1max = Abs(GlobalParameter.psdmax * GlobalParameter.lm * GlobalParameter.lg ^ 2 / GlobalParameter.mcs / 1000000.0)
        GlobalParameter.m1min = Abs(GlobalParameter.psdmin * GlobalParameter.lm * GlobalParameter.lg ^ 2 / GlobalParameter.mcs / 1000000.0)
        ' The FEM moment magnitude is added and the sum is multiplied by the setup's reduction
        ' factor.
        GlobalParameter.m1max = (GlobalParameter.m1max + Abs(GlobalParameter.M1fem)) * GlobalSetupStipla.SetupStipla.GirderReductionMomenFactor
        GlobalParameter.m1min = (GlobalParameter.m1min + Abs(GlobalParameter.M1fem)) * GlobalSetupStipla.SetupStipla.GirderReductionMomenFactor
        ' Support moment uses mcf for a continuous girder and msf for a sniped one.
        If GlobalParameter.responsecont = 0 Then
            'da setter vi m2max til maxmom Cont_r
            GlobalParameter.m2max = Abs(GlobalParameter.psdmax * GlobalParameter.lm * GlobalParameter.lg ^ 2 / GlobalParameter.mcf / 1000000.0)
            GlobalParameter.m2min = Abs(GlobalParameter.psdmin * GlobalParameter.lm * GlobalParameter.lg ^ 2 / GlobalParameter.mcf / 1000000.0)
        Else
            GlobalParameter.m2max = Abs(GlobalParameter.psdmax * GlobalParameter.lm * GlobalParameter.lg ^ 2 / GlobalParameter.msf / 1000000.0)
            GlobalParameter.m2min = Abs(GlobalParameter.psdmin * GlobalParameter.lm * GlobalParameter.lg ^ 2 / GlobalParameter.msf / 1000000.0)
        End If
        ' The reduction factor is applied to the support moment only in the continuous case; the
        ' sniped case adds the FEM moment unreduced.
        If GlobalParameter.responsecont = 0 Then
            'da setter vi m2max til maxmom Cont_r
            GlobalParameter.m2max = (GlobalParameter.m2max + Abs(GlobalParameter.M2fem)) * GlobalSetupStipla.SetupStipla.GirderReductionMomenFactor
            GlobalParameter.m2min = (GlobalParameter.m2min + Abs(GlobalParameter.M2fem)) * GlobalSetupStipla.SetupStipla.GirderReductionMomenFactor
        Else
            GlobalParameter.m2max = GlobalParameter.m2max + Abs(GlobalParameter.M2fem)
            GlobalParameter.m2min = GlobalParameter.m2min + Abs(GlobalParameter.M2fem)
        End If
        ' In-plane forces over the effective width lm·t plus staref. Compressive (negative) sigy
        ' gives a positive force, and tension is clipped to 0.
        GlobalParameter.Ng1 = -GlobalParameter.sigy1 * (GlobalParameter.lm * GlobalParameter.t + GlobalParameter.staref)
        If GlobalParameter.Ng1 < 0 Then GlobalParameter.Ng1 = 0
        GlobalParameter.Ng2 = -GlobalParameter.sigy2 * (GlobalParameter.lm * GlobalParameter.t + GlobalParameter.staref)
        If GlobalParameter.Ng2 < 0 Then GlobalParameter.Ng2 = 0
        GlobalParameter.Ng3 = -GlobalParameter.sigy3 * (GlobalParameter.lm * GlobalParameter.t + GlobalParameter.staref)
        If GlobalParameter.Ng3 < 0 Then GlobalParameter.Ng3 = 0
        ' Weighted axial force. For example, Ng1 = 10, Ng2 = 20 and Ng3 = 10 give 2 + 12 + 2 = 16
        ' before the division by 1000.
        GlobalParameter.Nysd = 0.2 * GlobalParameter.Ng1 + 0.6 * GlobalParameter.Ng2 + 0.2 * GlobalParameter.Ng3
        GlobalParameter.Nysd = GlobalParameter.Nysd / 1000# 'Convert to Tonn
        'Convert all forces to tonn
        GlobalParameter.Ng1 = GlobalParameter.Ng1 / 1000
        GlobalParameter.Ng2 = GlobalParameter.Ng2 / 1000
        GlobalParameter.Ng3 = GlobalParameter.Ng3 / 1000
        Dim Ng12 As Single
        Dim Ng23 As Single
        Dim ResultText As String
        ' Nsdsimp is the largest of the Ng1–Ng2 mean, Ng2 and Ng3.
        Ng12 = (GlobalParameter.Ng1 + GlobalParameter.Ng2) / 2
        Ng23 = (GlobalParameter.Ng2 + GlobalParameter.Ng3) / 2
        GlobalParameter.Nsdsimp = Ng12
        GlobalParameter.Nsdsimp = Max(GlobalParameter.Nsdsimp, GlobalParameter.Ng2)
        GlobalParameter.Nsdsimp = Max(GlobalParameter.Nsdsimp, GlobalParameter.Ng3)
        ' Axial buckling resistances on the stiffener side (fks) and plate side (fkp), computed
        ' for both effective areas aen and aen1. They are divided by the material factor gm and by
        ' 1000 to match the force units.
        GlobalParameter.nksrd = GlobalParameter.aen * GlobalParameter.fks / GlobalParameter.gm / 1000#
        GlobalParameter.nkprd = GlobalParameter.aen * GlobalParameter.fkp / GlobalParameter.gm / 1000#
        GlobalParameter.nksrd1 = GlobalParameter.aen1 * GlobalParameter.fks / GlobalParameter.gm / 1000#
        GlobalParameter.nkprd1 = GlobalParameter.aen1 * GlobalParameter.fkp / GlobalParameter.gm / 1000#
        ' Cross-section resistance: the stiffener area less the ineffective part (ae - aen), at
        ' fys, plus the plate strip at fyp.
        GlobalParameter.nrd = ((GlobalParameter.sta - (GlobalParameter.ae - GlobalParameter.aen)) * GlobalParameter.fys + GlobalParameter.le * GlobalParameter.t * GlobalParameter.fyp) / GlobalParameter.gm / 1000#
        GlobalParameter.nrd1 = ((GlobalParameter.sta - (GlobalParameter.ae - GlobalParameter.aen1)) * GlobalParameter.fys + GlobalParameter.le * GlobalParameter.t * GlobalParameter.fyp) / GlobalParameter.gm / 1000#
        ' Euler force of the effective section over lk, in the same divided-by-1000 units.
        GlobalParameter.ne = GlobalVariables.pi ^ 2 * GlobalParameter.E * GlobalParameter.iy / (GlobalParameter.lk) ^ 2 / 1000
        ' Moment resistances in the same 1e6 scaling as the moments. Both stiffener-side values
        ' use weg1, ms1rd with the 0.4·lg tripping strength and ms2rd with the 0.8·lg one.
        GlobalParameter.ms1rd = GlobalParameter.weg1 * ulds / GlobalParameter.gm / 1000000.0
        GlobalParameter.ms2rd = GlobalParameter.weg1 * ulsp / GlobalParameter.gm / 1000000.0
        GlobalParameter.mst1rd = GlobalParameter.weg1 * GlobalParameter.fys / GlobalParameter.gm / 1000000.0
        GlobalParameter.mst2rd = GlobalParameter.weg2 * GlobalParameter.fys / GlobalParameter.gm / 1000000.0
        GlobalParameter.mp1rd = GlobalParameter.wep1 * GlobalParameter.fyp / GlobalParameter.gm / 1000000.0
        GlobalParameter.mp2rd = GlobalParameter.wep2 * GlobalParameter.fyp / GlobalParameter.gm / 1000000.0
        ' Shear resistance is the smallest of the yield limit, taucrl/gm and the overall limit
        ' from taux. Because the right-field block ran last, taucrl here is the right-field value.
        GlobalParameter.taurdy = GlobalParameter.fyp / Sqrt(3) / GlobalParameter.gm
        GlobalParameter.taurdl = GlobalParameter.taucrl / GlobalParameter.gm
        Dim taus As Single
        ' taux is rebuilt here as the overall shear buckling stress over lm, from the plate term
        ' taus and stis.
        taus = GlobalParameter.t ^ 3 * GlobalParameter.s1 / 10.9
        taux = 36 * GlobalParameter.E / GlobalParameter.s1 / GlobalParameter.t / GlobalParameter.lm ^ 2 * (taus * GlobalParameter.stis ^ 3) ^ 0.25#
        GlobalParameter.taurds = taux / GlobalParameter.gm
        GlobalParameter.taurd = GlobalParameter.taurdy
        If GlobalParameter.taurd > GlobalParameter.taucrl / GlobalParameter.gm Then GlobalParameter.taurd = GlobalParameter.taucrl / GlobalParameter.gm
        If GlobalParameter.taurd > taux / GlobalParameter.gm Then GlobalParameter.taurd = taux / GlobalParameter.gm

        ' Shear interaction term myy: method 1 uses the governing shear resistance, method 2
        ' ignores shear, and method 3 uses the yield limit only. Any other method value leaves myy
        ' unchanged.
        Select Case GlobalSetupStipla.SetupStipla.respGirdMethod
            Case 1
                GlobalParameter.myy = (GlobalParameter.TauSd / GlobalParameter.taurd) ^ 2
            Case 2
                GlobalParameter.myy = 0.0#
            Case 3 'Variant (NB tik med DnV PI på sluttscheme)
                GlobalParameter.myy = (GlobalParameter.TauSd / GlobalParameter.taurdy) ^ 2
        End Select

        ' Continuous girders use the Cont routines, and sniped girders (responsecont = 1) use the
        ' Sniped routines. Other values run neither.
        Select Case GlobalParameter.responsecont
            Case 0
                Dim cont1 As Single = 0.0#
                Dim cont2 As Single = 0.0#
                ' The positive-pressure check runs when psdmax >= 0, and the negative check runs
                ' when psdmin < 0. A check that does not run scores 0.
                If GlobalParameter.psdmax >= 0 Then
                    cont1 = CalcGirderContPos(dnv)
                End If
                If GlobalParameter.psdmin < 0 Then
                    cont2 = CalcGirderContNeg(dnv)
                End If
                ' The routine with the larger utilisation is called again and its result is kept
                ' in uf2s. On a tie, including when neither ran, the negative routine is the one
                ' called.
                If cont1 > cont2 Then
                    uf2s = CalcGirderContPos(dnv)
                Else
                    uf2s = CalcGirderContNeg(dnv)
                End If
                ' Section control is only done when the setup reduces moments; otherwise its
                ' report line is blanked.
                If GlobalSetupStipla.SetupStipla.GirderReductionMomenFactor < 1 Then
                    CalcGirderSectionControl(dnv)
                Else
                    GlobalStipla.ResG.RP_GiSectControl769(0) = ""
                End If
            Case 1
                Dim snip1 As Single = 0.0#
                Dim snip2 As Single = 0.0#
                ' The sniped branch tests psdmax > 0 strictly, so zero pressure is handled by the
                ' negative routine through the tie rule.
                If GlobalParameter.psdmax > 0 Then
                    snip1 = CalcSnipedPos(dnv)
                End If
                If GlobalParameter.psdmin < 0 Then
                    snip2 = CalcSnipedNeg(dnv)
                End If
                If snip1 > snip2 Then
                    uf2s = CalcSnipedPos(dnv)
                Else
                    uf2s = CalcSnipedNeg(dnv)
                End If
        End Select
        ' The shear report is filled only when the shear utilisation ufv is non-zero.
        If Not GlobalParameter.ufv = 0 Then
            GlobalStipla.ResG.RP_GiBuckShear(0) = "Vsd/Vrd = "
            ResultText = Format(GlobalParameter.vsd, "0.0") & "/" & Format(GlobalParameter.vrd, "0.0") & " = "
            ' The web-area reduction note is added only for a continuous girder with
            ' response_shear = 1 and ufv above 0.5.
            If GlobalParameter.ufv > 0.5 And GlobalParameter.response_shear = 1 And GlobalParameter.responsecont = 0 Then
                ResultText = ResultText & " (Webarea reduced by "
                GlobalStipla.ResG.RP_GiBuckShear(1) = ResultText & Format(GlobalParameter.sttwred, "0.0") & " %)"
            Else
                GlobalStipla.ResG.RP_GiBuckShear(1) = ResultText
            End If
            GlobalStipla.ResG.RP_GiBuckShear(2) = Format(GlobalParameter.ufv, "0.00")
            ' With response_shear at 0 the allowable is half of ufAllowRP; otherwise it is the
            ' full value. Cell 3 holds the text and cell 4 the number.
            If GlobalParameter.response_shear = 0 Then
                GlobalStipla.ResG.RP_GiBuckShear(3) = "  < " & Format(GlobalParameter.ufAllowRP * 0.5, "0.00") & "  (Ch 7.8)"
                GlobalStipla.ResG.RP_GiBuckShear(4) = GlobalParameter.ufAllowRP * 0.5
            Else
                GlobalStipla.ResG.RP_GiBuckShear(3) = "  < " & Format(GlobalParameter.ufAllowRP * 1.0, "0.00") & "  (Ch 7.8)"
                GlobalStipla.ResG.RP_GiBuckShear(4) = GlobalParameter.ufAllowRP
            End If
        End If
        ' A non-zero response_12 blanks the shear label and zeroes ufv after the report cells
        ' above are written. Cells 1 to 4 keep what was written.
        If GlobalParameter.response_12 <> 0 Then
            GlobalStipla.ResG.RP_GiBuckShear(0) = ""
            GlobalParameter.ufv = 0.0#
        End If
    End Sub

End Module
