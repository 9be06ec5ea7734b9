Imports Globals

Partial Public Module GirderCalculator

    Public Sub CalcGirderYield(ByRef dnv As GlobalStipla.sStipla)

        Dim platePoint, girderPoint As String
        Dim sig, sigb1, sigb2, sigvmd, sigv1, sigv2, sigv3, sigyzd, sigs1, sigs2, sigs3 As Single

        ' When responsecont and response_12 are both 0, points 1, 2 and 3 are all checked and the
        ' worst one is reported. Any other combination checks point 2 alone, using the msf moment
        ' factor.
        If (GlobalParameter.responsecont = 0 And GlobalParameter.response_12 = 0) Then
            ' calculate unity factor


            ' Stress for response 12

            'PosP
            sigb1 = (GlobalParameter.psd * GlobalParameter.lm * GlobalParameter.lg ^ 2 / GlobalParameter.mcs + GlobalParameter.M1 * 1000000.0) / GlobalParameter.wep_yield1
            ' sigb1 is the bending stress at point 1. It is the pressure moment psd*lm*lg^2/mcs
            ' plus M1 scaled by 1,000,000, divided by wep_yield1. Adding sigy1 gives the total
            ' transverse stress.
            sig = GlobalParameter.sigy1 + sigb1

            ' Plane-stress von Mises combination. For example, sig 100, sigx 50 and Tau 0 give
            ' sqrt(10000 + 2500 - 5000) = 86.6.
            sigv1 = Math.Sqrt(sig ^ 2 + GlobalParameter.sigx1 ^ 2 - sig * GlobalParameter.sigx1 + 3 * GlobalParameter.Tau1 ^ 2)
            sig = GlobalParameter.sigy3 + sigb1
            sigv3 = Math.Sqrt(sig ^ 2 + GlobalParameter.sigx3 ^ 2 - sig * GlobalParameter.sigx3 + 3 * GlobalParameter.Tau3 ^ 2)


            '-------------------
            'PosS
            sigb2 = (-GlobalParameter.psd * GlobalParameter.lm * GlobalParameter.lg ^ 2 / GlobalParameter.mcf + GlobalParameter.M2 * 1000000.0) / GlobalParameter.wep_yield2

            ' Point 2 uses the sigb2 just computed, which has a negated pressure term, mcf, M2 and
            ' wep_yield2.
            sig = GlobalParameter.sigy2 + sigb2
            sigv2 = Math.Sqrt(sig ^ 2 + GlobalParameter.sigx2 ^ 2 - sig * GlobalParameter.sigx2 + 3 * GlobalParameter.Tau2 ^ 2)



            '-------------------
            platePoint = "1"
            ' Keep the largest equivalent stress. The comparisons are strict, so on a tie the
            ' lower point number stays in platePoint, which labels the printed result.
            sigvmd = sigv1
            If sigv2 > sigvmd Then
                platePoint = "2"
                sigvmd = sigv2
            End If
            If sigv3 > sigvmd Then
                platePoint = "3"
                sigvmd = sigv3
            End If


            ' For example, sigvmd 200, fyp 355 and gm 1.15 give 200/355*1.15 = 0.65.
            GlobalParameter.ufyp = sigvmd / GlobalParameter.fyp * GlobalParameter.gm

            '------------------------------------------
            'Hogg Side
            'PosP - NegS
            sigb1 = (-GlobalParameter.psd * GlobalParameter.lm * GlobalParameter.lg ^ 2 / GlobalParameter.mcs - GlobalParameter.M1 * 1000000.0) / GlobalParameter.weg_yield1

            'Sagg Side
            'PosP - NegS
            sigb2 = (GlobalParameter.psd * GlobalParameter.lm * GlobalParameter.lg ^ 2 / GlobalParameter.mcf - GlobalParameter.M2 * 1000000.0) / GlobalParameter.weg_yield2
            '-------------
            sigs1 = Math.Abs(GlobalParameter.sigy1 + sigb1)
            ' On the hogging side, both the pressure and end-moment terms change sign and the
            ' weg_yield moduli are used. Only magnitudes are compared, so tension and compression
            ' count alike.
            sigs2 = Math.Abs(GlobalParameter.sigy2 + sigb2)

            ' PosP
            sigs3 = Math.Abs(GlobalParameter.sigy3 + sigb1)

            '-------------------------
            girderPoint = "1"
            sigyzd = sigs1
            If sigs2 > sigyzd Then
                girderPoint = "2"
                sigyzd = sigs2
            End If
            If (sigs3 > sigyzd) Then
                girderPoint = "3"
                sigyzd = sigs3
            End If

            ' For example, sigyzd 150, Cs 0.8 and ReH 355 give 150/284 = 0.53.
            GlobalParameter.ufys = sigyzd / (GlobalParameter.Cs * GlobalParameter.ReH)
        Else   ' for response 1 
            'stress SETBB

            sigb2 = (-GlobalParameter.psd * GlobalParameter.lm * GlobalParameter.lg ^ 2 / GlobalParameter.msf + GlobalParameter.M2 * 1000000.0) / GlobalParameter.wep_yield2
            ' Response 1 path: only point 2 is evaluated, with msf in place of mcf.
            sig = GlobalParameter.sigy2 + sigb2
            sigvmd = Math.Sqrt(sig ^ 2 + GlobalParameter.sigx2 ^ 2 - sig * GlobalParameter.sigx2 + 3 * GlobalParameter.Tau2 ^ 2)
            platePoint = "2"

            ' In this path the divisor is Cvm*ReH, unlike the fyp/gm form used for the three-point
            ' check.
            GlobalParameter.ufyp = sigvmd / (GlobalParameter.Cvm * GlobalParameter.ReH)

            '------------------------------------------
            'Sagg Side
            'PosP - NegS

            girderPoint = "2"
            sigb2 = (GlobalParameter.psd * GlobalParameter.lm * GlobalParameter.lg ^ 2 / GlobalParameter.msf - GlobalParameter.M2 * 1000000.0) / GlobalParameter.weg_yield2
            '-------------
            sigyzd = Math.Abs(GlobalParameter.sigy2 + sigb2)
            GlobalParameter.ufys = sigyzd / (GlobalParameter.Cs * GlobalParameter.ReH)
        End If


        ' Elements 0-3 are display text pieces. Element 4 holds the allowable value itself rather
        ' than formatted text.
        GlobalStipla.ResG.OS_GiYieldPl(0) = "Point " & platePoint & "p: UF = Sigvmd/(Cvm*ReH) = "
        GlobalStipla.ResG.OS_GiYieldPl(1) = Format(sigvmd, "0.0") & "/(" & Format(GlobalParameter.Cvm, "0.00") & "*"
        GlobalStipla.ResG.OS_GiYieldPl(1) = GlobalStipla.ResG.OS_GiYieldPl(1) & Format(GlobalParameter.ReH, "#0") & ") = "
        GlobalStipla.ResG.OS_GiYieldPl(2) = Format(GlobalParameter.UFyp, "0.00")
        GlobalStipla.ResG.OS_GiYieldPl(3) = " < " & Format(GlobalParameter.ufAllowOSyield, "0.00")
        GlobalStipla.ResG.OS_GiYieldPl(4) = GlobalParameter.ufAllowOSyield

        GlobalStipla.ResG.OS_GiYieldSt(0) = "Point " & girderPoint & "g: UF = Sigb/(Cs*Reh) = "
        GlobalStipla.ResG.OS_GiYieldSt(1) = Format(sigyzd, "0.0") & "/(" & Format(GlobalParameter.Cs, "0.00") & "*"
        GlobalStipla.ResG.OS_GiYieldSt(1) = GlobalStipla.ResG.OS_GiYieldSt(1) & Format(GlobalParameter.ReH, "#0") & ") = "
        GlobalStipla.ResG.OS_GiYieldSt(2) = Format(GlobalParameter.UFys, "0.00")
        GlobalStipla.ResG.OS_GiYieldSt(3) = " < " & Format(GlobalParameter.ufAllowOS, "0.00")
        GlobalStipla.ResG.OS_GiYieldSt(4) = GlobalParameter.ufAllowOS

        ' buckling

        Dim tol2, tol3 As Single


        sigyzd = Math.Abs(GlobalParameter.sigy1)

        If (GlobalParameter.responsecont = 0 And GlobalParameter.response_12 = 0) Then
            ' Each entry holds a required plate-side section modulus for one point. It is later
            ' divided by the actual modulus to give ufzp.
            Dim unity_zp(2) As Single

            'PosP
            platePoint = "1"
            sigv1 = Math.Sqrt(GlobalParameter.sigy1 ^ 2 + GlobalParameter.sigx1 ^ 2 - GlobalParameter.sigy1 * GlobalParameter.sigx1 + 3 * GlobalParameter.Tau1 ^ 2)
            ' The pressure moment is divided by the residual capacity ReHd*(1 - sigv1/ReHd) = ReHd
            ' - sigv1. For example, lg 5000, lm 3000, psd 0.1 and mcs 12 give 6.25e8. With ReHd
            ' 300 and sigv1 100, the result is 6.25e8/200 = 3.125e6. At or above ReHd no modulus
            ' suffices, so the requirement is taken as infinite.
            unity_zp(0) = (GlobalParameter.lg ^ 2 * GlobalParameter.lm * Math.Abs(GlobalParameter.psd) / GlobalParameter.mcs / (1 - sigv1 / GlobalParameter.ReHd) / GlobalParameter.ReHd)
            If sigv1 >= GlobalParameter.ReHd Then unity_zp(0) = Single.PositiveInfinity

            'SagP
            platePoint = "2"
            sigv2 = Math.Sqrt(GlobalParameter.sigy2 ^ 2 + GlobalParameter.sigx2 ^ 2 - GlobalParameter.sigy2 * GlobalParameter.sigx2 + 3 * GlobalParameter.Tau2 ^ 2)
            unity_zp(1) = (GlobalParameter.lg ^ 2 * GlobalParameter.lm * Math.Abs(GlobalParameter.psd) / GlobalParameter.mcf / (1 - sigv2 / GlobalParameter.ReHd) / GlobalParameter.ReHd)
            If sigv2 >= GlobalParameter.ReHd Then unity_zp(1) = Single.PositiveInfinity

            ' set zp = max
            platePoint = "3"
            sigv3 = Math.Sqrt(GlobalParameter.sigy3 ^ 2 + GlobalParameter.sigx3 ^ 2 - GlobalParameter.sigy3 * GlobalParameter.sigx3 + 3 * GlobalParameter.Tau3 ^ 2)

            unity_zp(2) = (GlobalParameter.lg ^ 2 * GlobalParameter.lm * Math.Abs(GlobalParameter.psd) / GlobalParameter.mcs / (1 - sigv3 / GlobalParameter.ReHd) / GlobalParameter.ReHd)
            If sigv3 >= GlobalParameter.ReHd Then unity_zp(2) = Single.PositiveInfinity
            ' The search starts at point 3 and is overridden only by a strictly larger point 2,
            ' then point 1, so ties favour 3. Points 1 and 3 divide by wep_yield1 and point 2 by
            ' wep_yield2.
            tol2 = unity_zp(2)
            sigvmd = sigv3
            GlobalParameter.ufzp = tol2 / GlobalParameter.wep_yield1


            If unity_zp(1) > tol2 Then
                platePoint = "2"
                tol2 = unity_zp(1)
                sigvmd = sigv2
                GlobalParameter.ufzp = tol2 / GlobalParameter.wep_yield2
            End If
            If unity_zp(0) > tol2 Then
                platePoint = "1"
                tol2 = unity_zp(0)
                sigvmd = sigv1
                GlobalParameter.ufzp = tol2 / GlobalParameter.wep_yield1
            End If


            'Hogg Side
            'Pos P-neg S
            Dim unity_zs(1) As Single

            girderPoint = "1"
            sigyzd = Math.Abs(GlobalParameter.sigy1)

            ' The stiffener side reduces capacity by the transverse stress magnitude alone, not by
            ' the von Mises value.
            unity_zs(0) = (GlobalParameter.lg ^ 2 * GlobalParameter.lm * Math.Abs(GlobalParameter.psd) / GlobalParameter.mcs / (1 - sigyzd / GlobalParameter.ReHd) / GlobalParameter.ReHd)
            If sigyzd >= GlobalParameter.ReHd Then unity_zs(0) = Single.PositiveInfinity

            girderPoint = "3"
            sigyzd = Math.Abs(GlobalParameter.sigy3)

            unity_zs(1) = (GlobalParameter.lg ^ 2 * GlobalParameter.lm * Math.Abs(GlobalParameter.psd) / GlobalParameter.mcs / (1 - sigyzd / GlobalParameter.ReHd) / GlobalParameter.ReHd)
            If sigyzd >= GlobalParameter.ReHd Then unity_zs(1) = Single.PositiveInfinity

            'Sagg Side
            'Pos P - Neg S

            girderPoint = "2"
            sigyzd = Math.Abs(GlobalParameter.sigy2)


            ' Point 2 seeds tol3 with mcf. Points 3 and 1 replace it only when strictly larger,
            ' and their ufzs is taken against weg_yield1.
            tol3 = (GlobalParameter.lg ^ 2 * GlobalParameter.lm * Math.Abs(GlobalParameter.psd) / GlobalParameter.mcf / (1 - sigyzd / GlobalParameter.ReHd) / GlobalParameter.ReHd)
            If sigyzd >= GlobalParameter.ReHd Then tol3 = Single.PositiveInfinity
            GlobalParameter.ufzs = tol3 / GlobalParameter.weg_yield2

            If unity_zs(1) > tol3 Then
                girderPoint = "3"
                tol3 = unity_zs(1)
                GlobalParameter.ufzs = unity_zs(1) / GlobalParameter.weg_yield1
            End If
            If unity_zs(0) > tol3 Then
                girderPoint = "1"
                tol3 = unity_zs(0)
                GlobalParameter.ufzs = tol3 / GlobalParameter.weg_yield1
            End If
        Else
            ' Single-point path: point 2 with msf supplies both the plate and stiffener
            ' requirements.
            sigvmd = Math.Sqrt(GlobalParameter.sigy2 ^ 2 + GlobalParameter.sigx2 ^ 2 - GlobalParameter.sigy2 * GlobalParameter.sigx2 + 3 * GlobalParameter.Tau2 ^ 2)
            platePoint = "2"
            tol2 = (GlobalParameter.lg ^ 2 * GlobalParameter.lm * Math.Abs(GlobalParameter.psd) / GlobalParameter.msf / (1 - sigvmd / GlobalParameter.ReHd) / GlobalParameter.ReHd)
            If sigvmd >= GlobalParameter.ReHd Then tol2 = Single.PositiveInfinity
            GlobalParameter.ufzp = tol2 / GlobalParameter.wep_yield2

            girderPoint = "2"
            sigyzd = Math.Abs(GlobalParameter.sigy2)

            tol3 = (GlobalParameter.lg ^ 2 * GlobalParameter.lm * Math.Abs(GlobalParameter.psd) / GlobalParameter.msf / (1 - sigyzd / GlobalParameter.ReHd) / GlobalParameter.ReHd)
            If sigyzd >= GlobalParameter.ReHd Then tol3 = Single.PositiveInfinity
            GlobalParameter.ufzs = tol3 / GlobalParameter.weg_yield2

        End If


        GlobalStipla.ResG.OS_GiZpl(0) = "Point " & platePoint & "p: Sigjd = " & Format(sigvmd, "0.0") & " MPa  UF = Zs/Wp  = "
        ' The printed divisor follows platePoint, so it matches the modulus used for ufzp: wep_yield2
        ' only for point 2.
        If platePoint = "2" Then
            GlobalStipla.ResG.OS_GiZpl(1) = Format(tol2, "0.000E+0") & "/" & Format(GlobalParameter.wep_yield2, "0.000E+0") & " = "
        Else
            GlobalStipla.ResG.OS_GiZpl(1) = Format(tol2, "0.000E+0") & "/" & Format(GlobalParameter.wep_yield1, "0.000E+0") & " = "
        End If
        GlobalStipla.ResG.OS_GiZpl(2) = Format(GlobalParameter.ufzp, "0.00")
        GlobalStipla.ResG.OS_GiZpl(3) = " < " & Format(GlobalParameter.ufAllowOS, "0.00")
        GlobalStipla.ResG.OS_GiZpl(4) = GlobalParameter.ufAllowOS


        GlobalStipla.ResG.OS_GiZst(0) = "Point " & girderPoint & "g: Sigxd = " & Format(sigyzd, "0.0") & " MPa  UF = Zs/Ws  = "
        If girderPoint = "2" Then
            GlobalStipla.ResG.OS_GiZst(1) = Format(tol3, "0.000E+0") & "/" & Format(GlobalParameter.weg_yield2, "0.000E+0") & " = "
        Else
            GlobalStipla.ResG.OS_GiZst(1) = Format(tol3, "0.000E+0") & "/" & Format(GlobalParameter.weg_yield1, "0.000E+0") & " = "
        End If
        GlobalStipla.ResG.OS_GiZst(2) = Format(GlobalParameter.ufzs, "0.00")
        GlobalStipla.ResG.OS_GiZst(3) = " < " & Format(GlobalParameter.ufAllowOS, "0.00")
        GlobalStipla.ResG.OS_GiZst(4) = GlobalParameter.ufAllowOS

        ' zs_req keeps the larger of the plate-side and stiffener-side required moduli.
        GlobalParameter.zs_req = tol3
        If tol2 > tol3 Then GlobalParameter.zs_req = tol2

        ' Shear
        If GlobalParameter.response_12 <> 1 Then GlobalStipla.ResG.OS_GiShear(0) = ""

        Dim aswt1, asws1, aswt, av, artm, cr, sw As Single
        ' aswt is the larger bending stress magnitude at point 1 on the plate (wep_yield1) and
        ' hogging (weg_yield1) sides. With responsecont nonzero it is 0, leaving the full shear
        ' capacity.
        If GlobalParameter.responsecont = 0 Then
            aswt1 = Math.Abs((GlobalParameter.psd * GlobalParameter.lm * GlobalParameter.lg ^ 2 / GlobalParameter.mcs + GlobalParameter.M1 * 1000000.0) / GlobalParameter.wep_yield1)
            asws1 = Math.Abs((-GlobalParameter.psd * GlobalParameter.lm * GlobalParameter.lg ^ 2 / GlobalParameter.mcs - GlobalParameter.M1 * 1000000.0) / GlobalParameter.weg_yield1)
            aswt = Math.Max(aswt1, asws1)
        Else
            aswt = 0
        End If

        ' Shear capacity reduced by the bending stress. For example, ReHd 300 and aswt 180 give
        ' 0.577*sqrt(90000 - 32400) = 0.577*240 = 138.5. If aswt exceeds ReHd, Math.Sqrt returns
        ' NaN, which carries into av and sw.
        artm = 0.577 * Math.Sqrt(GlobalParameter.ReHd ^ 2 - aswt ^ 2)
        cr = 0.5
        ' The 0.01 and the 100 cancel, so av = cr*|psd|*lm*lg/artm. For example,
        ' 0.5*0.1*3000*5000/138.5 ≈ 5415.
        av = 0.01 * cr * Math.Abs(GlobalParameter.psd) * GlobalParameter.lm * GlobalParameter.lg / artm * 100
        ' sw is the ratio of required web area to the actual web area staw.
        sw = av / GlobalParameter.staw

        ' Updates result print 
        GlobalStipla.ResG.OS_GiShear(0) = "Web area: Awreq/Aw = "
        GlobalStipla.ResG.OS_GiShear(1) = Format(av, "0.000E+0") & "/" & Format(GlobalParameter.staw, "0.000E+0") & " = "
        GlobalStipla.ResG.OS_GiShear(2) = Format(sw, "0.00")
        GlobalStipla.ResG.OS_GiShear(3) = " < " & Format(GlobalParameter.ufAllowOS, "0.00")
        GlobalStipla.ResG.OS_GiShear(4) = GlobalParameter.ufAllowOS

    End Sub
    ''' <summary>
    ''' Reduces the three point values in GlobalParameter to single design values: PlGig, M1fem,
    ''' M2fem, TauSd, SigxSd and SigySd.
    ''' </summary>
    Public Sub CalcStressDNVG()

        'Stress fpr pressure side ( one point stress buckling cheked only for pressure side)
        '  upscrit stress

        GlobalParameter.PlGig = GlobalParameter.stg + GlobalParameter.lm * GlobalParameter.t * 7850 / 1000000.0

        'find max of Mg1 and Mg3
        GlobalParameter.M1fem = Math.Max(GlobalParameter.Mg1, GlobalParameter.Mg3)
        ' find min of M1 and M3 for wep sagging wep M2
        GlobalParameter.M2fem = GlobalParameter.Mg2
        ' If the moments have opposite signs, M2fem becomes Mg2 - M1fem; for example, -50 and 80
        ' give -130. Otherwise it is the larger magnitude. With M1fem 0, the Single division gives
        ' ±Infinity or NaN. Only -Infinity takes the subtracting branch; NaN and +Infinity take
        ' the Else branch.
        If GlobalStipla.dnvG.respGirdCont = False Then
            If GlobalParameter.M2fem / GlobalParameter.M1fem <= 0 Then
                GlobalParameter.M2fem = GlobalParameter.M2fem - GlobalParameter.M1fem
            Else
                GlobalParameter.M2fem = Math.Max(Math.Abs(GlobalParameter.M2fem), Math.Abs(GlobalParameter.M1fem))
            End If
        End If

        ' The absolute value is taken after averaging, so signs can cancel. For example, 30, -30
        ' and 30 give 10.
        GlobalParameter.TauSd = Math.Abs((GlobalParameter.Tau1 + GlobalParameter.Tau2 + GlobalParameter.Tau3) / 3)


        ' Candidate axial stresses are sigx2 and its midpoints toward sigx1 and sigx3. For
        ' example, -40, -10 and 20 give -25, -10 and 5, and the minimum is -25.
        Dim sigxMid1 As Single = GlobalParameter.sigx2 + 0.5 * (GlobalParameter.sigx1 - GlobalParameter.sigx2)
        Dim sigx12 As Single = GlobalParameter.sigx2 + 0.5 * (GlobalParameter.sigx3 - GlobalParameter.sigx2)
        GlobalParameter.SigxSd = Math.Min(sigxMid1, GlobalParameter.sigx2)
        GlobalParameter.SigxSd = Math.Min(GlobalParameter.SigxSd, sigx12)
        ' Only compression (negative values) is kept; any nonnegative result becomes 0.
        If GlobalParameter.SigxSd >= 0 Then GlobalParameter.SigxSd = 0

        ' The transverse design stress is taken from point 2 only.
        GlobalParameter.SigySd = GlobalParameter.sigy2


    End Sub

End Module
