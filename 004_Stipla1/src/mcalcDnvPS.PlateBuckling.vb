Imports System.Math
Imports Globals

Partial Public Module mcalcDnvPS

    ''' <summary>
    ''' Checks the plate field of a stiffened panel and writes every input and result through shared
    ''' GlobalParameter fields, so all panel data must be set before the call. First it finds shear
    ''' buckling stresses for the plate spans and a tension-field shear, which is added to the axial
    ''' force. It then averages the longitudinal forces at three points into SigxSd. Next it derives
    ''' an equivalent slenderness and plate strength for the fields of spacing sp1 and sp2. Last it
    ''' finds the transverse-stress and shear utilisations and fills the ResPS report arrays.
    ''' </summary>
    Public Sub CalcPlateBuck()

        'CALCULATES capacity of supported plate in RP-section

        GlobalParameter.ufpb1 = 0.0#
        GlobalParameter.ufpb2 = 0.0#


        'Buckling resistance of the unreinforced plate
        If GlobalParameter.l > GlobalParameter.lg Then
            ' Example: l = 3000, lg = 1500 gives ratio 2, so kg = 5.34*4 + 4 = 25.36.
            GlobalParameter.kg = 5.34 * Pow(GlobalParameter.l / GlobalParameter.lg, 2.0) + 4
        Else
            GlobalParameter.kg = 5.34 + 4 * Pow(GlobalParameter.l / GlobalParameter.lg, 2.0)
        End If
        ' With that kg and t = 12, l = 3000, E = 210000: 0.904*210000*(0.004)^2 = 3.037, times
        ' 25.36 gives taucrg ≈ 77.0.
        GlobalParameter.taucrg = CSng(GlobalParameter.kg * 0.904 * GlobalParameter.E * Pow(GlobalParameter.t / GlobalParameter.l, 2))
        'Buckling resistance of the reinforced plate
        If GlobalParameter.l < GlobalParameter.spm Then
            GlobalParameter.kl = 5.34 * Pow(GlobalParameter.spm / GlobalParameter.l, 2.0) + 4
        Else
            GlobalParameter.kl = 5.34 + 4 * Pow(GlobalParameter.spm / GlobalParameter.l, 2.0)
        End If
        GlobalParameter.taucrl = CSng(GlobalParameter.kl * 0.904 * GlobalParameter.E * Pow(GlobalParameter.t / GlobalParameter.spm, 2))
        'Shear correction factor
        If Abs(GlobalParameter.TauSd) > GlobalParameter.taucrl / GlobalParameter.gm Then
            GlobalParameter.tautf = Abs(GlobalParameter.TauSd) - GlobalParameter.taucrg
        Else
            GlobalParameter.tautf = 0.0
        End If
        ' Only the Automatic setting keeps tautf; any other setting removes the tension-field term
        ' from nsd below.
        If GlobalSetupStipla.SetupStipla.respStiffMethod <> stiffnerLateelBuckling.Automatic Then
            GlobalParameter.tautf = 0.0
        End If
        Dim ix As Integer
        Dim a As Single
        Dim b As Single
        Dim c As Single
        Dim lamda As Single
        Dim lamdap As Single
        Dim lamdae As Single
        Dim fep As Single
        Dim k As Single
        Dim sigy As Single
        Dim sigx As Single
        Dim tau As Single
        Dim alpha As Single
        Dim sigxyt As Single
        Dim sigyd As Single
        Dim sigxyd As Single
        Dim sigxyc As Single
        Dim taus As Single
        Dim sigxys As Single
        Dim sigxyeff As Single
        Dim sigx1 As Single
        Dim sigx2 As Single
        Dim sigx3 As Single
        Dim nset As Single
        Dim x As Single
        Dim z As Single
        Dim Msd As Single
        Dim tauvy As Single
        Dim tauvs As Single
        Dim cpl As Single
        Dim cs As Single
        Dim naOffset As Single
        ' Each stress is turned into a force on the effective area sm*t + sta. The sign is flipped
        ' so compression is positive, and tension is clipped to zero.
        sigx1 = -GlobalParameter.sigx1 * (GlobalParameter.sm * GlobalParameter.t + GlobalParameter.sta)
        If sigx1 < 0 Then sigx1 = 0
        sigx2 = -GlobalParameter.sigx2 * (GlobalParameter.sm * GlobalParameter.t + GlobalParameter.sta)
        If sigx2 < 0 Then sigx2 = 0
        sigx3 = -GlobalParameter.sigx3 * (GlobalParameter.sm * GlobalParameter.t + GlobalParameter.sta)
        If sigx3 < 0 Then sigx3 = 0
        ' Weighted 0.2/0.6/0.2 over the three points. For forces 100, 200, 100 this gives 20 + 120
        ' + 20 = 160, plus the tension-field force tautf*sm*t.
        GlobalParameter.nsd = 0.2 * sigx1 + 0.6 * sigx2 + 0.2 * sigx3 + GlobalParameter.tautf * GlobalParameter.sm * GlobalParameter.t
        ' SigxSd must be taken before nsd is divided by 1000 on the next line, otherwise the
        ' stress would be scaled down as well.
        GlobalParameter.SigxSd = GlobalParameter.nsd / (GlobalParameter.t * GlobalParameter.sm + GlobalParameter.sta)
        GlobalParameter.nsd = CSng(GlobalParameter.nsd / 1000)
        sigx = GlobalParameter.SigxSd
        sigy = GlobalParameter.SigySd

        ' von Mises equivalent stress of the combined longitudinal, transverse and shear stresses.
        alpha = Sqrt(sigx ^ 2 + sigy ^ 2 - sigx * sigy + 3.0 * GlobalParameter.TauSd ^ 2)
        ' Elastic buckling stresses for the sp1 field in the x, y and shear directions, all
        ' scaling with (t/sp1)^2.
        a = 3.62 * GlobalParameter.E * (GlobalParameter.t / GlobalParameter.sp1) ^ 2  ' assuming a>sp for large panel
        b = 0.9 * GlobalParameter.E * (GlobalParameter.t / GlobalParameter.sp1) ^ 2
        c = 5.0 * GlobalParameter.E * (GlobalParameter.t / GlobalParameter.sp1) ^ 2
        ' Interaction exponent; there is no guard here, unlike the sp2 pass.
        k = 2.0 - GlobalParameter.sp1 / GlobalParameter.l
        x = Pow(Max(0.0F, sigx) / a, k) + Pow(Max(0.0F, sigy) / b, k) + Pow(Abs(GlobalParameter.TauSd) / c, k)
        ' If alpha is zero, lamda keeps its earlier value (zero on the first pass), so fep becomes
        ' fyp and ufp1 becomes 0.
        If alpha <> 0 Then
            lamda = GlobalParameter.fyp / alpha * Pow(x, 1 / k)
        End If
        ' The expression above yields lamda squared, hence the root. Example: lamda = 1 gives fep
        ' = fyp/√2 ≈ 0.707*fyp.
        lamda = CSng(Sqrt(lamda))
        fep = GlobalParameter.fyp / Sqrt(1 + lamda ^ 4)
        GlobalParameter.ufp1 = alpha / fep
        GlobalParameter.fepdet1 = fep
        GlobalParameter.lamdaedet1 = lamda
        ' Shear reduction factor; it is real only while |TauSd| ≤ fyp/√3. Example: fyp = 355,
        ' TauSd = 100 gives 1 - 3*(0.2817)^2 = 0.762, so z ≈ 0.873.
        z = CSng(Sqrt(1 - 3 * (Abs(GlobalParameter.TauSd) / GlobalParameter.fyp) ^ 2))

        GlobalParameter.sigyrd1 = GlobalParameter.sigyR1 / GlobalParameter.gm
        GlobalParameter.sigyrd2 = GlobalParameter.sigyR2 / GlobalParameter.gm
        ' Transverse tension gives zero utilisation, which also leaves the report block below
        ' unfilled.
        If (sigy < 0.0) Then
            GlobalParameter.ufpb1 = 0.0 : GlobalParameter.ufpb2 = 0.0
        Else
            GlobalParameter.ufpb1 = sigy / (GlobalParameter.sigyrd1 * z) : GlobalParameter.ufpb2 = sigy / (GlobalParameter.sigyrd2 * z)
        End If

        If GlobalParameter.ufpb1 <> 0.0 Then
            ' Different s1 and s2 need separate PL1 and PL2 lines; equal values share one combined
            ' line and leave RP_Pl2Buck untouched.
            If GlobalParameter.s1 <> GlobalParameter.s2 Then
                GlobalStipla.ResPS.RP_Pl1Buck(0) = "PL1: Buckling - UF = SigySd/(ksp*SigyRd) = "
                GlobalStipla.ResPS.RP_Pl1Buck(1) = Format(sigy, "0.0") + "/(" + Format(z, "0.00") + "*" + Format(GlobalParameter.sigyrd1, "0.0") + ") = "
                GlobalStipla.ResPS.RP_Pl1Buck(2) = Format(GlobalParameter.ufpb1, "0.00")
                GlobalStipla.ResPS.RP_Pl1Buck(3) = " < " + Format(GlobalParameter.ufAllowRP, "0.00") + "  (Eq 6.84)"
                ' Index 4 holds the numeric allowed utilisation, and indexes 0–3 hold display
                ' text.
                GlobalStipla.ResPS.RP_Pl1Buck(4) = GlobalParameter.ufAllowRP
                GlobalStipla.ResPS.RP_Pl2Buck(0) = "PL2: Buckling - UF = SigySd/(ksp*SigyRd) = "
                GlobalStipla.ResPS.RP_Pl2Buck(1) = Format(sigy, "0.0") + "/(" + Format(z, "0.00") + "*" + Format(GlobalParameter.sigyrd2, "0.0") + ") = "
                GlobalStipla.ResPS.RP_Pl2Buck(2) = Format(GlobalParameter.ufpb2, "0.00")
                GlobalStipla.ResPS.RP_Pl2Buck(3) = " < " + Format(GlobalParameter.ufAllowRP, "0.00") + "  (Eq 6.84)"
                GlobalStipla.ResPS.RP_Pl2Buck(4) = GlobalParameter.ufAllowRP
            Else
                GlobalStipla.ResPS.RP_Pl1Buck(0) = "PL1/PL2: Buckling - UF = SigySd/(ksp*SigyRd) = "
                GlobalStipla.ResPS.RP_Pl1Buck(1) = Format(sigy, "0.0") + "/(" + Format(z, "0.00") + "*" + Format(GlobalParameter.sigyrd1, "0.0") + ") = "
                GlobalStipla.ResPS.RP_Pl1Buck(2) = Format(GlobalParameter.ufpb1, "0.00")
                GlobalStipla.ResPS.RP_Pl1Buck(3) = " < " + Format(GlobalParameter.ufAllowRP, "0.00") + "  (Eq 6.84)"
                GlobalStipla.ResPS.RP_Pl1Buck(4) = GlobalParameter.ufAllowRP

            End If
        End If

        ' Same alpha as the first pass, since sigx, sigy and TauSd have not changed.
        alpha = Sqrt(sigx ^ 2 + sigy ^ 2 - sigx * sigy + 3.0 * GlobalParameter.TauSd ^ 2)
        a = CSng(3.62 * GlobalParameter.E * (GlobalParameter.t / GlobalParameter.sp2) ^ 2)  ' assuming a>sp for large panel
        b = CSng(0.9 * GlobalParameter.E * (GlobalParameter.t / GlobalParameter.sp2) ^ 2)
        c = CSng(5.0 * GlobalParameter.E * (GlobalParameter.t / GlobalParameter.sp2) ^ 2)
        k = CSng(2.0 - GlobalParameter.sp2 / GlobalParameter.l)
        ' The clamp keeps the exponent positive when sp2 ≥ 2*l, so 1/k stays finite.
        If k <= 0 Then k = 0.01
        x = CSng(Pow(Max(0.0F, sigx) / a, k) + Pow(Max(0.0F, sigy) / b, k) + Pow(Abs(GlobalParameter.TauSd) / c, k))
        If alpha <> 0 Then
            lamda = CSng(GlobalParameter.fyp / alpha * Pow(x, 1 / k))
        End If
        lamda = CSng(Sqrt(lamda))
        fep = CSng(GlobalParameter.fyp / Sqrt(1 + lamda ^ 4))
        GlobalParameter.ufp2 = alpha / fep
        GlobalParameter.fepdet2 = fep
        GlobalParameter.lamdaedet2 = lamda

        ' Shear yield resistance fyp/√3 divided by the material factor.
        GlobalParameter.taurdy = CSng(GlobalParameter.fyp / Sqrt(3) / GlobalParameter.gm)
        GlobalParameter.taurdl = GlobalParameter.taucrl / GlobalParameter.gm
        ' Neutral-axis offset of the plate-plus-stiffener section from plate mid-thickness; the
        ' stiffener area sta acts at stez + t/2.
        naOffset = GlobalParameter.sta * (GlobalParameter.stez + GlobalParameter.t / 2.0) / (GlobalParameter.sta + GlobalParameter.sm * GlobalParameter.t)
        ' Parallel-axis moment of inertia: plate own term, stiffener own term stiy, and the two
        ' area offsets from naOffset.
        GlobalParameter.stis = CSng(GlobalParameter.sm * GlobalParameter.t * GlobalParameter.t * GlobalParameter.t / 12.0 + GlobalParameter.stiy + GlobalParameter.sta * Pow(GlobalParameter.stez + GlobalParameter.t / 2.0 - naOffset, 2.0) + GlobalParameter.sm * GlobalParameter.t * Pow(naOffset, 2.0))
        cpl = CSng(Pow(GlobalParameter.t, 3.0) * GlobalParameter.sm / 10.9)
        ' cs grows with the fourth root of cpl*stis^3 and falls with l^2.
        cs = CSng(36.0 * GlobalParameter.E / GlobalParameter.sm / GlobalParameter.t / Pow(GlobalParameter.l, 2.0) * Pow(cpl * Pow(GlobalParameter.stis, 3.0), 0.25))
        GlobalParameter.taurds = CSng(cs / GlobalParameter.gm)
        ' taurd ends as the smallest of taurdy, taurdl and taurds, in that comparison order.
        GlobalParameter.taurd = GlobalParameter.taurdy
        If GlobalParameter.taurd > GlobalParameter.taurdl Then GlobalParameter.taurd = GlobalParameter.taurdl
        If GlobalParameter.taurd > GlobalParameter.taurds Then GlobalParameter.taurd = GlobalParameter.taurds
        ' The reported utilisation divides the magnitude of TauSd by taurdy alone, not by taurd.
        GlobalParameter.uf = Abs(GlobalParameter.TauSd) / GlobalParameter.taurdy
        ' The shear lines are always written, unlike the buckling lines, which depend on ufpb1.
        GlobalStipla.ResPS.RP_PlShear(0) = "PL: Shear - UF = TauSd/TauRdy = "
        GlobalStipla.ResPS.RP_PlShear(1) = Format(GlobalParameter.TauSd, "0.0") + "/" + Format(GlobalParameter.taurdy, "#0.0") + " = "
        GlobalStipla.ResPS.RP_PlShear(2) = Format(GlobalParameter.uf, "0.00")
        GlobalStipla.ResPS.RP_PlShear(3) = " < " + Format(GlobalParameter.ufAllowRP, "0.00") + "  (Eq 6.83)"
        GlobalStipla.ResPS.RP_PlShear(4) = GlobalParameter.ufAllowRP
    End Sub

End Module
