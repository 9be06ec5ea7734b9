Imports Globals

Partial Public Module mcalcDnvPS
    ''' <summary>
    ''' Runs the plate checks once per call. It reads every input from GlobalParameter and writes
    ''' report rows into GlobalStipla.ResPS. It resets ufy to 0 and does not set it again here.
    ''' RP_PlLateral receives the worst of six lateral-pressure rows. OS_PlThick receives either the
    ''' larger of two thickness rows or, when psd is 0, a row built from ReH alone.
    ''' </summary>
    Public Sub CalcPlateYield()
        Dim i As Integer
        Dim vmpa As Single
        Dim vmpa2 As Single
        Dim tmin As Single
        Dim vub1, vub2, vub3 As Single
        Dim DisplayMessage As String
        ' The Do block ends with an unconditional Exit Do, so the body runs exactly once.
        Do
            GlobalParameter.ufy = 0
            GlobalParameter.uft = 0
            Dim axphit As Single
            Dim ayphit As Single
            Dim asigma As Single
            Dim atau As Single
            Dim asigmajd As Single
            Dim axs1t As Single
            Dim ays1t As Single
            Dim asigmas1d As Single
            Dim axphi2t As Single
            Dim ayphi2t As Single
            Dim atau2 As Single
            Dim asigma2jd As Single
            Dim axs2t As Single
            Dim ays2t As Single
            Dim asigmas2d As Single
            Dim s1s1t As Single
            Dim s1s1d As Single
            Dim re1s1d As Single
            Dim s1s2d As Single
            Dim re2s1d As Single
            Dim re2s2d As Single
            Dim s12t As Single
            Dim s12d As Single
            'Calculation of stresses in most critical point of 12 plate
            'element 11 sig1, sig2; sig1, sig3; sig1, sig3
            axphit = GlobalParameter.sigx1 + (0.4 * GlobalParameter.s1) / (GlobalParameter.l / 2) * (GlobalParameter.sigx2 - GlobalParameter.sigx1)
            ' These lines interpolate stresses on the s1 side. The a-values sit 0.4*s1 from the
            ' first end, between the 1 and 2 stresses over half of l. The s1-values sit at l −
            ' 0.4*s1, between the 2 and 3 stresses. Example: s1 = 800 and l = 3000 give the
            ' fraction 320/1500 = 0.213, so sigx1 = 100 and sigx2 = 160 give axphit = 100 +
            ' 0.213*60 = 112.8.
            axs1t = GlobalParameter.sigx2 + ((GlobalParameter.l / 2) - 0.4 * GlobalParameter.s1) / (GlobalParameter.l / 2) * (GlobalParameter.sigx3 - GlobalParameter.sigx2)
            ayphit = GlobalParameter.sigy1 + (0.4 * GlobalParameter.s1) / (GlobalParameter.l / 2) * (GlobalParameter.sigy2 - GlobalParameter.sigy1)
            ays1t = GlobalParameter.sigy2 + ((GlobalParameter.l / 2) - 0.4 * GlobalParameter.s1) / (GlobalParameter.l / 2) * (GlobalParameter.sigy3 - GlobalParameter.sigy2)
            atau = GlobalParameter.Tau1 + (0.4 * GlobalParameter.s1) / (GlobalParameter.l / 2) * (GlobalParameter.Tau2 - GlobalParameter.Tau1)
            s1s1t = GlobalParameter.Tau2 + ((GlobalParameter.l / 2) - 0.4 * GlobalParameter.s1) / (GlobalParameter.l / 2) * (GlobalParameter.Tau3 - GlobalParameter.Tau2)
            'at first edge s1
            asigmajd = CType(Math.Sqrt(Math.Pow(axphit, 2) + Math.Pow(ayphit, 2) - axphit * ayphit + 3 * Math.Pow(atau, 2)), Single)
            ' Each of the three s1 points gets the von Mises equivalent stress sqrt(sx² + sy² −
            ' sx*sy + 3*tau²). asigmajd is near the start, asigmas1d uses the 2 stresses exactly,
            ' and s1s1d is near the end. Example: sx = 100, sy = 0, tau = 0 gives 100; with tau =
            ' 20 it gives sqrt(10000 + 1200) ≈ 105.8.
            asigmas1d = CType(Math.Sqrt(Math.Pow(GlobalParameter.sigx2, 2) + Math.Pow(GlobalParameter.sigy2, 2) - GlobalParameter.sigx2 * GlobalParameter.sigy2 + 3 * Math.Pow(GlobalParameter.Tau2, 2)), Single)
            s1s1d = CType(Math.Sqrt(Math.Pow(axs1t, 2) + Math.Pow(ays1t, 2) - axs1t * ays1t + 3 * Math.Pow(s1s1t, 2)), Single)

            'calculation of stresses in most critical point of 22 plate
            'sig1, sig2; sig1, sig3; sig1, sig3
            axphi2t = GlobalParameter.sigx1 + (0.4 * GlobalParameter.s2) / (GlobalParameter.l / 2) * (GlobalParameter.sigx2 - GlobalParameter.sigx1)
            ' The same interpolations are done for the s2 side. Only the offset 0.4*s2 changes;
            ' the end stresses are shared with the s1 side.
            axs2t = GlobalParameter.sigx2 + ((GlobalParameter.l / 2) - 0.4 * GlobalParameter.s2) / (GlobalParameter.l / 2) * (GlobalParameter.sigx3 - GlobalParameter.sigx2)
            ayphi2t = GlobalParameter.sigy1 + (0.4 * GlobalParameter.s2) / (GlobalParameter.l / 2) * (GlobalParameter.sigy2 - GlobalParameter.sigy1)
            ays2t = GlobalParameter.sigy2 + ((GlobalParameter.l / 2) - 0.4 * GlobalParameter.s2) / (GlobalParameter.l / 2) * (GlobalParameter.sigy3 - GlobalParameter.sigy2)
            atau2 = GlobalParameter.Tau1 + (0.4 * GlobalParameter.s2) / (GlobalParameter.l / 2) * (GlobalParameter.Tau2 - GlobalParameter.Tau1)
            s12t = GlobalParameter.Tau2 + ((GlobalParameter.l / 2) - 0.4 * GlobalParameter.s2) / (GlobalParameter.l / 2) * (GlobalParameter.Tau3 - GlobalParameter.Tau2)
            'at first edge s2
            asigma2jd = CType(Math.Sqrt(Math.Pow(axphi2t, 2) + Math.Pow(ayphi2t, 2) - axphi2t * ayphi2t + 3 * Math.Pow(atau2, 2)), Single)
            ' The mid-length point uses sigx2, sigy2 and Tau2 with no offset, so its equivalent
            ' stress does not depend on s1 or s2 and the s1 value applies here too.
            asigmas2d = asigmas1d
            s12d = CType(Math.Sqrt(Math.Pow(axs2t, 2) + Math.Pow(ays2t, 2) - axs2t * ays2t + 3 * Math.Pow(s12t, 2)), Single)

            'point La - uf=p/pRd
            'equation 3.1 + 3.2
            Dim uf1, uf2, uf3, uf4, uf5, uf6 As Single
            ' Each array is one report row. Index 0 is the label, 1 the psd/pRd text, 2 the
            ' formatted UF, 3 the allowable text and 4 the allowable value. Indices 5 and 6 give
            ' the checked point's position along l and across s1/s2. Numbers stored in 4 to 6
            ' become text by implicit conversion.
            Dim ResUF1(6) As String
            Dim ResUF2(6) As String
            Dim ResUF3(6) As String
            Dim ResUF4(6) As String
            Dim ResUF5(6) As String
            Dim ResUF6(6) As String
            ' When psd is 0 this block is skipped. uf1 to uf6 then keep their default 0 and the
            ' arrays keep Nothing entries, and the selection below still stores one of them.
            If GlobalParameter.psd <> 0 Then
                'First edge s1
                Dim ResX1ITemp As Single
                Dim ResX2ITemp As Single
                Dim dum As Single
                Dim diff As Single
                Dim dgphi As Single
                Dim ResK As Single

                ' Computes pRd at one point. X1 = 1 − (sigjd/fyp)², and each direction factor is
                ' X1 divided by sqrt(1 − 0.75(s/fyp)² − 3(tau/fyp)²). ResK = 4*fyp/gm*(t/sp1)²*(x
                ' factor + (sp1/l)²*y factor). Example: with no in-plane stress, fyp = 355, gm =
                ' 1.15, t = 12, sp1 = 600 and l = 3000 give 1234.8*0.0004*1.04 ≈ 0.514, so psd =
                ' 0.2 gives uf1 ≈ 0.39.
                ResX1ITemp = (1 - (asigmajd / GlobalParameter.fyp) ^ 2)
                ' A negative root argument makes Math.Sqrt return NaN, and the NaN carries into
                ' uf. Every comparison with NaN is false, so a NaN uf never replaces another. A
                ' NaN uf2, being the starting value, is never replaced.
                dum = Math.Sqrt(1 - 0.75 * (axphit / GlobalParameter.fyp) ^ 2 - 3 * (atau / GlobalParameter.fyp) ^ 2)
                ResX2ITemp = ResX1ITemp / dum
                dum = Math.Sqrt(1 - 0.75 * (ayphit / GlobalParameter.fyp) ^ 2 - 3 * (atau / GlobalParameter.fyp) ^ 2)
                diff = ResX1ITemp / dum
                dgphi = GlobalParameter.t / GlobalParameter.sp1
                ResK = 4 * GlobalParameter.fyp / GlobalParameter.gm * dgphi ^ 2 * (ResX2ITemp + (GlobalParameter.sp1 / GlobalParameter.l) ^ 2 * diff)
                ' Math.Abs makes the ratio independent of the sign of psd.
                uf1 = Math.Abs(GlobalParameter.psd / ResK)

                ResUF1(0) = "Point La - UF = p/pRd = "
                ResUF1(1) = Format(GlobalParameter.psd, "0.000") & "/" & Format(ResK, "0.000") & " = "
                ResUF1(2) = Format(uf1, "0.00")
                ResUF1(3) = " < " & Format(GlobalParameter.ufAllowRP, "0.00") & " (Eq 3.1)"
                ResUF1(4) = GlobalParameter.ufAllowRP
                ' This point sits 0.4*s1 along l, at mid-width of s1.
                ResUF1(5) = 0.4 * GlobalParameter.s1
                ResUF1(6) = 0.5 * GlobalParameter.s1

                'second edge s1
                ResX1ITemp = (1 - (asigmas1d / GlobalParameter.fyp) ^ 2)
                dum = Math.Sqrt(1 - 0.75 * (GlobalParameter.sigx2 / GlobalParameter.fyp) ^ 2 - 3 * (GlobalParameter.Tau2 / GlobalParameter.fyp) ^ 2)
                ResX2ITemp = ResX1ITemp / dum
                dum = Math.Sqrt(1 - 0.75 * (GlobalParameter.sigy2 / GlobalParameter.fyp) ^ 2 - 3 * (GlobalParameter.Tau2 / GlobalParameter.fyp) ^ 2)
                diff = ResX1ITemp / dum
                dgphi = GlobalParameter.t / GlobalParameter.sp1
                ResK = 4 * GlobalParameter.fyp / GlobalParameter.gm * dgphi ^ 2 * (ResX2ITemp + (GlobalParameter.sp1 / GlobalParameter.l) ^ 2 * diff)
                uf2 = Math.Abs(GlobalParameter.psd / ResK)

                ResUF2(0) = "Point La - UF = p/pRd = "
                ResUF2(1) = Format(GlobalParameter.psd, "0.000") & "/" & Format(ResK, "0.000") & " = "
                ResUF2(2) = Format(uf2, "0.00")
                ResUF2(3) = " < " & Format(GlobalParameter.ufAllowRP, "0.00") & " (Eq 3.1)"
                ResUF2(4) = GlobalParameter.ufAllowRP
                ResUF2(5) = 0.5 * GlobalParameter.l
                ResUF2(6) = 0.5 * GlobalParameter.s1

                'third edge s1
                ResX1ITemp = (1 - (s1s1d / GlobalParameter.fyp) ^ 2)
                dum = Math.Sqrt(1 - 0.75 * (axs1t / GlobalParameter.fyp) ^ 2 - 3 * (s1s1t / GlobalParameter.fyp) ^ 2)
                ResX2ITemp = ResX1ITemp / dum
                dum = Math.Sqrt(1 - 0.75 * (ays1t / GlobalParameter.fyp) ^ 2 - 3 * (s1s1t / GlobalParameter.fyp) ^ 2)
                diff = ResX1ITemp / dum
                dgphi = GlobalParameter.t / GlobalParameter.sp1
                ResK = 4 * GlobalParameter.fyp / GlobalParameter.gm * dgphi ^ 2 * (ResX2ITemp + (GlobalParameter.sp1 / GlobalParameter.l) ^ 2 * diff)
                uf3 = Math.Abs(GlobalParameter.psd / ResK)

                ResUF3(0) = "Point La - UF = p/pRd = "
                ResUF3(1) = Format(GlobalParameter.psd, "0.000") & "/" & Format(ResK, "0.000") & " = "
                ResUF3(2) = Format(uf3, "0.00")
                ResUF3(3) = " < " & Format(GlobalParameter.ufAllowRP, "0.00") & " (Eq 3.1)"
                ResUF3(4) = GlobalParameter.ufAllowRP
                ResUF3(5) = GlobalParameter.l - 0.4 * GlobalParameter.s1
                ResUF3(6) = 0.5 * GlobalParameter.s1

                'first edge s2
                ResX1ITemp = (1 - (asigma2jd / GlobalParameter.fyp) ^ 2)
                dum = Math.Sqrt(1 - 0.75 * (axphi2t / GlobalParameter.fyp) ^ 2 - 3 * (atau2 / GlobalParameter.fyp) ^ 2)
                ResX2ITemp = ResX1ITemp / dum
                dum = Math.Sqrt(1 - 0.75 * (ayphi2t / GlobalParameter.fyp) ^ 2 - 3 * (atau2 / GlobalParameter.fyp) ^ 2)
                diff = ResX1ITemp / dum
                dgphi = GlobalParameter.t / GlobalParameter.sp2
                ResK = 4 * GlobalParameter.fyp / GlobalParameter.gm * dgphi ^ 2 * (ResX2ITemp + (GlobalParameter.sp2 / GlobalParameter.l) ^ 2 * diff)
                uf4 = Math.Abs(GlobalParameter.psd / ResK)

                ResUF4(0) = "Point La - UF = p/pRd = "
                ResUF4(1) = Format(GlobalParameter.psd, "0.000") & "/" & Format(ResK, "0.000") & " = "
                ResUF4(2) = Format(uf4, "0.00")
                ResUF4(3) = " < " & Format(GlobalParameter.ufAllowRP, "0.00") & " (Eq 3.1)"
                ResUF4(4) = GlobalParameter.ufAllowRP
                ResUF4(5) = 0.4 * GlobalParameter.s2
                ResUF4(6) = GlobalParameter.s1 + 0.5 * GlobalParameter.s2

                'second edge s2
                ResX1ITemp = (1 - (asigmas2d / GlobalParameter.fyp) ^ 2)
                dum = Math.Sqrt(1 - 0.75 * (GlobalParameter.sigx2 / GlobalParameter.fyp) ^ 2 - 3 * (GlobalParameter.Tau2 / GlobalParameter.fyp) ^ 2)
                ResX2ITemp = ResX1ITemp / dum
                dum = Math.Sqrt(1 - 0.75 * (GlobalParameter.sigy2 / GlobalParameter.fyp) ^ 2 - 3 * (GlobalParameter.Tau2 / GlobalParameter.fyp) ^ 2)
                diff = ResX1ITemp / dum
                dgphi = GlobalParameter.t / GlobalParameter.sp2
                ResK = 4 * GlobalParameter.fyp / GlobalParameter.gm * dgphi ^ 2 * (ResX2ITemp + (GlobalParameter.sp2 / GlobalParameter.l) ^ 2 * diff)
                uf5 = Math.Abs(GlobalParameter.psd / ResK)

                ResUF5(0) = "Point La - UF = p/pRd = "
                ResUF5(1) = Format(GlobalParameter.psd, "0.000") & "/" & Format(ResK, "0.000") & " = "
                ResUF5(2) = Format(uf5, "0.00")
                ResUF5(3) = " < " & Format(GlobalParameter.ufAllowRP, "0.00") & " (Eq 3.1)"
                ResUF5(4) = GlobalParameter.ufAllowRP
                ResUF5(5) = 0.5 * GlobalParameter.l
                ResUF5(6) = GlobalParameter.s1 + 0.5 * GlobalParameter.s2

                'third edge s2
                ResX1ITemp = (1 - (s12d / GlobalParameter.fyp) ^ 2)
                dum = Math.Sqrt(1 - 0.75 * (axs2t / GlobalParameter.fyp) ^ 2 - 3 * (s12t / GlobalParameter.fyp) ^ 2)
                ResX2ITemp = ResX1ITemp / dum
                dum = Math.Sqrt(1 - 0.75 * (ays2t / GlobalParameter.fyp) ^ 2 - 3 * (s12t / GlobalParameter.fyp) ^ 2)
                diff = ResX1ITemp / dum
                dgphi = GlobalParameter.t / GlobalParameter.sp2
                ResK = 4 * GlobalParameter.fyp / GlobalParameter.gm * dgphi ^ 2 * (ResX2ITemp + (GlobalParameter.sp2 / GlobalParameter.l) ^ 2 * diff)
                uf6 = Math.Abs(GlobalParameter.psd / ResK)

                ResUF6(0) = "Point La - UF = p/pRd = "
                ResUF6(1) = Format(GlobalParameter.psd, "0.000") & "/" & Format(ResK, "0.000") & " = "
                ResUF6(2) = Format(uf6, "0.00")
                ResUF6(3) = " < " & Format(GlobalParameter.ufAllowRP, "0.00") & " (Eq 3.1)"
                ResUF6(4) = GlobalParameter.ufAllowRP
                ResUF6(5) = GlobalParameter.l - 0.4 * GlobalParameter.s2
                ResUF6(6) = GlobalParameter.s1 + 0.5 * GlobalParameter.s2

            End If
            ' Keeps the largest of the six UFs and its row. It starts from the mid-length s1 point
            ' and replaces only on a strictly larger value, so a tie keeps the earlier row in the
            ' order 2, 1, 3, 4, 5, 6. Example: 0.31, 0.35, 0.28, 0.40, 0.35, 0.29 selects uf4 =
            ' 0.40.
            Dim ufLa As Single
            ufLa = uf2
            GlobalStipla.ResPS.RP_PlLateral = ResUF2
            If uf1 > uf2 Then
                ufLa = uf1
                GlobalStipla.ResPS.RP_PlLateral = ResUF1
            End If
            If uf3 > ufLa Then
                ufLa = uf3
                GlobalStipla.ResPS.RP_PlLateral = ResUF3
            End If
            If uf4 > ufLa Then
                ufLa = uf4
                GlobalStipla.ResPS.RP_PlLateral = ResUF4
            End If
            If uf5 > ufLa Then
                ufLa = uf5
                GlobalStipla.ResPS.RP_PlLateral = ResUF5
            End If
            If uf6 > ufLa Then
                ufLa = uf6
                GlobalStipla.ResPS.RP_PlLateral = ResUF6
            End If

            'point C - uf = tmin/t
            'equation 3.8
            'secondary stiffener
            'plate above
            Dim vResUFAComp1(6) As String
            Dim vResUFAComp2(6) As String
            ' ires names the point with the governing equivalent stress. The first digit is the
            ' side (1 for s1, 2 for s2). The second digit is the position: 1 near the start, 2 at
            ' mid-length, 3 near the end.
            Dim ires As String
            'von mises stress with uf
            re1s1d = CType(Math.Sqrt(Math.Pow(GlobalParameter.sigx1, 2) + Math.Pow(GlobalParameter.sigy1, 2) - GlobalParameter.sigx1 * GlobalParameter.sigy1 + 3 * Math.Pow(GlobalParameter.Tau1, 2)), Single)
            ' s1s2d combines sigx2 with sigy1 and Tau1.
            s1s2d = CType(Math.Sqrt(Math.Pow(GlobalParameter.sigx2, 2) + Math.Pow(GlobalParameter.sigy1, 2) - GlobalParameter.sigx2 * GlobalParameter.sigy1 + 3 * Math.Pow(GlobalParameter.Tau1, 2)), Single)
            re2s1d = CType(Math.Sqrt(Math.Pow(GlobalParameter.sigx1, 2) + Math.Pow(GlobalParameter.sigy3, 2) - GlobalParameter.sigx1 * GlobalParameter.sigy3 + 3 * Math.Pow(GlobalParameter.Tau1, 2)), Single)
            re2s2d = CType(Math.Sqrt(Math.Pow(GlobalParameter.sigx2, 2) + Math.Pow(GlobalParameter.sigy3, 2) - GlobalParameter.sigx2 * GlobalParameter.sigy3 + 3 * Math.Pow(GlobalParameter.Tau1, 2)), Single)
            ' Picks the largest of the three s1 equivalent stresses. It starts from mid-length and
            ' replaces only on a strictly larger value.
            asigma = asigmas1d
            ires = "12"
            If asigmajd > asigma Then
                asigma = asigmajd
                ires = "11"
            End If
            If s1s1d > asigma Then
                asigma = s1s1d
                ires = "13"
            End If
            Dim ResfWTemp As Single
            Dim ResU1Temp As Single
            Dim ResSigRED1Temp As Single
            ' The factor 1.2 − s1/(2.1*l) is clamped to the range 0.72 to 1. Example: s1 = 800 and
            ' l = 3000 give 1.073, which is capped at 1. s1 = 3000 and l = 1000 give −0.23, which
            ' is raised to 0.72.
            ResfWTemp = 1.2 - GlobalParameter.s1 / (2.1 * GlobalParameter.l)
            If ResfWTemp > 1 Then ResfWTemp = 1
            If ResfWTemp < 0.72 Then ResfWTemp = 0.72
            ' ResU1Temp falls to zero as asigma reaches ReHd. At or beyond that point the root
            ' below divides by zero or gets a negative argument, which makes vmpa Infinity or NaN.
            ResU1Temp = 1.3 * (1 - asigma / GlobalParameter.ReHd)
            ' The factor is 1 when responsefpp is 0 and 0.5 for any other value. The s2 side
            ' reuses it unchanged.
            If GlobalParameter.responsefpp = 0 Then
                ResSigRED1Temp = 1
            Else
                ResSigRED1Temp = 0.5
            End If
            ' Required thickness is 0.0158*fW*s1*sqrt(1000*|psd|/(factor*U1*ReHd)). Example: fW =
            ' 1, s1 = 600, psd = 0.2, factor 1, ReHd = 355 and asigma = 100 give U1 = 0.934 and
            ' sqrt(200/331.5) = 0.777. That makes vmpa ≈ 7.36, so t = 12 gives uft ≈ 0.61.
            vmpa = CType(0.0158 * ResfWTemp * GlobalParameter.s1 * Math.Sqrt(1000 * Math.Abs(GlobalParameter.psd) / (ResSigRED1Temp * ResU1Temp * GlobalParameter.ReHd)), Single)
            ' The s2 result below overwrites uft, and the selection at the end stores the ratio
            ' of the reported row.
            GlobalParameter.uft = vmpa / GlobalParameter.t
            vResUFAComp1(0) = "Point: " & ires & ":  Sigjd = "
            DisplayMessage = Format(asigma, "0.0") & " MPa  UF = tmin/t = "
            vResUFAComp1(1) = DisplayMessage & Format(vmpa, "0.00") & "/" & Format(GlobalParameter.t, "0.00") & " = "
            vResUFAComp1(2) = Format(GlobalParameter.uft, "0.00")
            vResUFAComp1(3) = " < " & Format(GlobalParameter.ufAllowOSyield, "0.00")
            vResUFAComp1(4) = CStr(GlobalParameter.ufAllowOSyield)
            'plate below
            asigma = asigmas2d
            ires = "22"
            If asigma2jd > asigma Then
                asigma = asigma2jd
                ires = "21"
            End If
            If s12d > asigma Then
                asigma = s12d
                ires = "23"
            End If
            ResfWTemp = 1.2 - GlobalParameter.s2 / (2.1 * GlobalParameter.l)
            If ResfWTemp > 1 Then ResfWTemp = 1
            If ResfWTemp < 0.72 Then ResfWTemp = 0.72
            ResU1Temp = 1.3 * (1 - asigma / GlobalParameter.ReHd)
            vmpa2 = CType(0.0158 * ResfWTemp * GlobalParameter.s2 * Math.Sqrt(1000 * Math.Abs(GlobalParameter.psd) / (ResSigRED1Temp * ResU1Temp * GlobalParameter.ReHd)), Single)
            GlobalParameter.uft = vmpa2 / GlobalParameter.t
            vResUFAComp2(0) = "Point: " & ires & ":  Sigjd = "
            DisplayMessage = Format(asigma, "0.0") & " MPa  UF = tmin/t = "
            vResUFAComp2(1) = DisplayMessage & Format(vmpa2, "0.00") & "/" & Format(GlobalParameter.t, "0.00") & " = "
            vResUFAComp2(2) = Format(GlobalParameter.uft, "0.00")
            vResUFAComp2(3) = " < " & Format(GlobalParameter.ufAllowOSyield, "0.00")
            vResUFAComp2(4) = CStr(GlobalParameter.ufAllowOSyield)

            ' When psd is 0, the fixed requirement 107.1/sqrt(ReH) replaces the pressure-based
            ' thickness; it uses ReH, not ReHd. Example: ReH = 355 gives tmin ≈ 5.68, so t = 12
            ' gives 0.47. This branch writes single elements, so OS_PlThick must already be an
            ' array with at least five entries.
            If GlobalParameter.psd = 0 Then
                tmin = CType(107.1 / Math.Sqrt(GlobalParameter.ReH), Single)
                GlobalParameter.uft = tmin / GlobalParameter.t
                GlobalStipla.ResPS.OS_PlThick(0) = "Primary structure: UF = tmin/t = "
                GlobalStipla.ResPS.OS_PlThick(1) = Format(tmin, "0.00") & "/" & Format(GlobalParameter.t, "0.00") & " = "
                GlobalStipla.ResPS.OS_PlThick(2) = Format(tmin / GlobalParameter.t, "0.00")
                GlobalStipla.ResPS.OS_PlThick(3) = " < " & Format(GlobalParameter.ufAllowOSyield, "0.00")
                GlobalStipla.ResPS.OS_PlThick(4) = CStr(GlobalParameter.ufAllowOSyield)
            Else
                ' The side needing the larger thickness is reported. On a tie the s2 row is used.
                If vmpa > vmpa2 Then
                    GlobalParameter.uft = vmpa / GlobalParameter.t
                    GlobalStipla.ResPS.OS_PlThick = vResUFAComp1
                Else
                    GlobalStipla.ResPS.OS_PlThick = vResUFAComp2
                End If
            End If
            Exit Do
        Loop
    End Sub
    ''' <summary>
    ''' Builds four interaction curves over trial values of zz. For each trial it takes the largest
    ''' of the four curves, and it returns the lowest such value over all trials. With no return
    ''' type declared, the Single ufmax comes back as an Object.
    ''' </summary>
    Public Function CalcStiffBuckOptNeg(ByVal dnv As GlobalStipla.sStipla)
        Dim ResNR1 As Single = -2
        Dim ResNR2 As Single = -2
        Dim ResNR3 As Single = -2
        Dim ResNR4 As Single = -2
        Dim ResUF As Single
        Dim ResUFMIN As Single
        Dim zz As Single
        Dim RpFinal As Single
        Dim psifac As Single
        ' ufmax starts at 2, so a trial is kept only if its largest curve value is below 2. If
        ' none is, or the range is empty, the function returns 2 and GlobalParameter.zz keeps its
        ' earlier value.
        GlobalParameter.ufmax = 2
        GlobalParameter.ufmin = 0
        ' The four lists are replaced on every call, so they hold only this call's curves, with
        ' one point per trial.
        GlobalStipla.uf_1s = New List(Of GlobalStipla.DnvGraphPoint)
        GlobalStipla.uf_1p = New List(Of GlobalStipla.DnvGraphPoint)
        GlobalStipla.uf_2s = New List(Of GlobalStipla.DnvGraphPoint)
        GlobalStipla.uf_2p = New List(Of GlobalStipla.DnvGraphPoint)
        Dim i As Integer

        ' Trials run over the integers from −zstiff to zplate − 1, with zz = (i + 1)*0.001.
        ' Example: zstiff = 50 and zplate = 10 give 60 trials, with zz running from −0.049 to
        ' 0.010. The plotted x is i, not zz.
        For i = -GlobalParameter.zstiff To GlobalParameter.zplate - 1
            zz = CType((i * 0.001) + 0.001, Single)
            ' Curves 1s and 1p add nsd*zz to m1min, while 2s and 2p subtract it from m2min. With
            ' positive nsd and positive divisors, the first pair rises and the second falls as zz
            ' grows, so the lowest maximum lies near where they cross. Each moment term is
            ' amplified by 1/(1 − nsd/ne), and nsd equal to ne divides by zero.
            ResNR1 = GlobalParameter.nsd / GlobalParameter.nks1rd - 2 * GlobalParameter.nsd / GlobalParameter.n1rd + (GlobalParameter.m1min + GlobalParameter.nsd * zz) / GlobalParameter.mst1rd / (1 - GlobalParameter.nsd / GlobalParameter.ne) + GlobalParameter.myy
            Dim pnt As GlobalStipla.DnvGraphPoint
            pnt.x = CType(i, Single)
            pnt.y = ResNR1
            GlobalStipla.uf_1s.Add(pnt)
            ResNR2 = GlobalParameter.nsd / GlobalParameter.nkp1rd + (GlobalParameter.m1min + GlobalParameter.nsd * zz) / GlobalParameter.mp1rd / (1 - GlobalParameter.nsd / GlobalParameter.ne) + GlobalParameter.myy
            pnt.y = ResNR2
            GlobalStipla.uf_1p.Add(pnt)
            ResNR3 = GlobalParameter.nsd / GlobalParameter.nksrd + (GlobalParameter.m2min - GlobalParameter.nsd * zz) / GlobalParameter.ms2rd / (1 - GlobalParameter.nsd / GlobalParameter.ne) + GlobalParameter.myy
            pnt.y = ResNR3
            GlobalStipla.uf_2s.Add(pnt)
            ResNR4 = GlobalParameter.nsd / GlobalParameter.nkprd - 2 * GlobalParameter.nsd / GlobalParameter.nrd + (GlobalParameter.m2min - GlobalParameter.nsd * zz) / GlobalParameter.mprd / (1 - GlobalParameter.nsd / GlobalParameter.ne) + GlobalParameter.myy
            pnt.y = ResNR4
            GlobalStipla.uf_2p.Add(pnt)
            ' Here ufmin serves as scratch space. After these four lines it holds the largest of
            ' the four curve values for this trial.
            GlobalParameter.ufmin = ResNR1
            If ResNR2 > GlobalParameter.ufmin Then GlobalParameter.ufmin = ResNR2
            If ResNR3 > GlobalParameter.ufmin Then GlobalParameter.ufmin = ResNR3
            If ResNR4 > GlobalParameter.ufmin Then GlobalParameter.ufmin = ResNR4
            ' The test is strictly smaller, so on equal values the earliest, most negative zz is
            ' kept. Example: trial maxima of 0.95, 0.88 and 0.91 keep 0.88 and its zz.
            If GlobalParameter.ufmin < GlobalParameter.ufmax Then
                GlobalParameter.ufmax = GlobalParameter.ufmin
                GlobalParameter.zz = zz
            End If
        Next
        Return GlobalParameter.ufmax
    End Function
End Module
