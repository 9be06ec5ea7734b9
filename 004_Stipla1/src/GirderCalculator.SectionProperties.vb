Imports Globals

Partial Public Module GirderCalculator


    ''' <summary>
    ''' Works entirely through shared GlobalParameter fields. It reads the plate, stiffener and load
    ''' inputs, then writes areas, neutral axes, section moduli, cross-section classes, shear
    ''' utilization and plot extents in that order, so later blocks depend on values written
    ''' earlier; for example, zp from the le pass and ez from the plastic block feed every web
    ''' classification. Moduli ending in 1 and 2 start equal, and each may be replaced by an
    ''' effective-web value for its own web class; only the ones ending in 1 receive the high-shear
    ''' reduction.
    ''' </summary>
    Public Sub calcgirder()
        Dim plateWidthEq, totalArea, ua As Single
        Dim L45, psi, hw, kstiff, eps, sFactor, Snrr As Single
        Dim iyrep, zpr, zpn As Single
        ' rho is reused: first as the effective-width factor in the class 4 web blocks, later as
        ' the shear reduction factor.
        Dim rho, hweff, ue, ul, puz, dea, aeff As Single


        Dim lamp, rFactor, kp, naDist As Single
        Dim ro_c As Single


        ' eps scales every slenderness limit below by the stiffener yield strength; fys = 235
        ' gives 1, fys = 355 gives about 0.814, so a stronger steel tightens all limits.
        eps = Math.Sqrt(235 / GlobalParameter.fys)

        ' rFactor lowers the 72·eps web limit and the 0.83 kstiff bound in the plastic block, and
        ' is the sFactor value for the stockiest webs: 1.2 below 400, 1.05 from 400 up.
        If GlobalParameter.fys < 400 Then
            rFactor = 1.2
        Else
            rFactor = 1.05
        End If


        ' First pass uses the full plate width ce for the gross yield section. zp is the
        ' stiffener's first moment about the plate mid-plane divided by the total area, since the
        ' stiffener centroid lies stez + t/2 above that plane and the plate centroid lies on it.
        ' Example: sta = 2000, stez = 100, t = 10, ce = 600 gives ae = 8000 and zp = 2000 × 105 /
        ' 8000 = 26.25.
        GlobalParameter.ae = GlobalParameter.sta + GlobalParameter.ce * GlobalParameter.t
        GlobalParameter.ae_yield = GlobalParameter.ae
        GlobalParameter.zp = GlobalParameter.sta * (GlobalParameter.stez + GlobalParameter.t / 2) / GlobalParameter.ae
        ' zt is the distance from the neutral axis to the stiffener tip at sth + t/2; with sth =
        ' 200 in the example above it is 205 − 26.25 = 178.75.
        GlobalParameter.zt = GlobalParameter.sth + GlobalParameter.t / 2 - GlobalParameter.zp
        ' Parallel-axis sum: the own inertias of plate and stiffener plus each area times the
        ' square of its centroid's distance from zp.
        GlobalParameter.iy_yield = GlobalParameter.ce * GlobalParameter.t * GlobalParameter.t * GlobalParameter.t / 12 + GlobalParameter.stiy + GlobalParameter.sta * (GlobalParameter.stez + GlobalParameter.t / 2 - GlobalParameter.zp) ^ 2 + GlobalParameter.ce * GlobalParameter.t * GlobalParameter.zp ^ 2

        ' Dividing by zp gives the modulus at the plate side and dividing by zt the modulus at the
        ' stiffener tip, so the side nearer the axis gets the larger modulus.
        GlobalParameter.wep_yield2 = GlobalParameter.iy_yield / GlobalParameter.zp
        GlobalParameter.weg_yield2 = GlobalParameter.iy_yield / GlobalParameter.zt

        ' The 1 copies start equal to the 2 values, but only the 1 set is reduced by high shear
        ' further down, so the 2 set keeps the unreduced value.
        GlobalParameter.wep_yield1 = GlobalParameter.wep_yield2
        GlobalParameter.weg_yield1 = GlobalParameter.weg_yield2

        ' Second pass repeats the centroid and inertia sums with width lewe; its moduli seed
        ' wep1/weg1 and wep2/weg2, which the class 4 web blocks may overwrite. The ae and zp set
        ' here are overwritten by the third pass.
        GlobalParameter.ae = GlobalParameter.sta + GlobalParameter.lewe * GlobalParameter.t
        GlobalParameter.aen = GlobalParameter.ae
        GlobalParameter.zp = GlobalParameter.sta * (GlobalParameter.stez + GlobalParameter.t / 2) / GlobalParameter.ae
        ' zpp uses width lm in the same centroid formula; the later recomputation gives the same
        ' value because none of its inputs change in between.
        GlobalParameter.zpp = GlobalParameter.sta * (GlobalParameter.stez + GlobalParameter.t / 2) / (GlobalParameter.sta + GlobalParameter.lm * GlobalParameter.t)
        GlobalParameter.zt = GlobalParameter.sth + GlobalParameter.t / 2 - GlobalParameter.zp
        Dim iywep_yield As Single
        iywep_yield = GlobalParameter.lewe * GlobalParameter.t * GlobalParameter.t * GlobalParameter.t / 12 + GlobalParameter.stiy + GlobalParameter.sta * (GlobalParameter.stez + GlobalParameter.t / 2 - GlobalParameter.zp) ^ 2 + GlobalParameter.lewe * GlobalParameter.t * GlobalParameter.zp ^ 2

        GlobalParameter.wep2 = iywep_yield / GlobalParameter.zp
        GlobalParameter.weg2 = iywep_yield / GlobalParameter.zt

        GlobalParameter.wep1 = GlobalParameter.wep2
        GlobalParameter.weg1 = GlobalParameter.weg2

        ' Third pass with width le sets the ae, aen, aen1, zp and zt used by the rest of the
        ' routine. aen is later cut for a slender web in compression and aen1 for high shear,
        ' while ae stays gross.
        GlobalParameter.ae = GlobalParameter.sta + GlobalParameter.le * GlobalParameter.t
        GlobalParameter.aen = GlobalParameter.ae
        GlobalParameter.aen1 = GlobalParameter.aen
        GlobalParameter.zp = GlobalParameter.sta * (GlobalParameter.stez + GlobalParameter.t / 2) / GlobalParameter.aen

        GlobalParameter.zpp = GlobalParameter.sta * (GlobalParameter.stez + GlobalParameter.t / 2) / (GlobalParameter.sta + GlobalParameter.lm * GlobalParameter.t)

        ' zplate and zstiff are refreshed only when responsecont is 0; otherwise they keep what
        ' they held before, and zz carries zp divided by 1000 instead. Int rounds down, so zp =
        ' 26.25 gives zplate = 26.
        If GlobalParameter.responsecont = 0 Then
            GlobalParameter.zz = 0
            GlobalParameter.zplate = Int(GlobalParameter.zp)
            GlobalParameter.zstiff = Int(GlobalParameter.sth + GlobalParameter.t / 2 - GlobalParameter.zp)
        Else
            GlobalParameter.zz = GlobalParameter.zp / 1000
        End If
        GlobalParameter.zt = GlobalParameter.sth + GlobalParameter.t / 2 - GlobalParameter.zp
        ' Same parallel-axis sum using width le and the final zp.
        GlobalParameter.iy = GlobalParameter.le * GlobalParameter.t * GlobalParameter.t * GlobalParameter.t / 12 + GlobalParameter.stiy + GlobalParameter.sta * (GlobalParameter.stez + GlobalParameter.t / 2 - GlobalParameter.zp) ^ 2 + GlobalParameter.le * GlobalParameter.t * GlobalParameter.zp ^ 2

        '' plastic

        plateWidthEq = GlobalParameter.fyp / GlobalParameter.fys * GlobalParameter.le

        ' plateWidthEq, set just above, scales the plate width by fyp/fys so the plate can be
        ' balanced as if it had the stiffener's yield strength; le = 600 with fyp = 355 and fys =
        ' 235 gives about 906. The plastic neutral axis ez splits totalArea in half and is
        ' measured from the plate's outer face.
        totalArea = GlobalParameter.sta + plateWidthEq * GlobalParameter.t
        ' Each layout finds ez by where half the area falls, then sums area times lever arm about
        ' ez to get wp. Layouts 0–3 and 6 have one web plus a flange strip of width stb − sttw, 4
        ' and 5 a web alone, 7 two walls between a bottom and a top strip of width stb and
        ' thickness sttw, and 8 two webs of height sth − sttw under one such top strip.
        Select Case GlobalParameter.responsegird
            Case 0, 1, 2, 3, 6
                ' If the equivalent plate alone exceeds half the area, ez lies inside the plate
                ' and the plate contributes two rectangles, ez below and t − ez above the axis.
                If plateWidthEq * GlobalParameter.t > totalArea / 2 Then
                    GlobalParameter.ez = totalArea / 2 / plateWidthEq
                    GlobalParameter.wp = plateWidthEq / 2 * (GlobalParameter.ez ^ 2 + (GlobalParameter.t - GlobalParameter.ez) ^ 2) + GlobalParameter.sth * GlobalParameter.sttw * (GlobalParameter.sth / 2 + GlobalParameter.t - GlobalParameter.ez) + (GlobalParameter.stb - GlobalParameter.sttw) * GlobalParameter.sttf * (GlobalParameter.sth + GlobalParameter.t - GlobalParameter.ez - GlobalParameter.sttf / 2)
                Else
                    ' Otherwise ez lies in the web, and the web height needed above the plate is
                    ' the missing half-area divided by sttw. Example: sta = 2000, plate equivalent
                    ' area 1500, sttw = 10, t = 10: half is 1750, so ez = 250 / 10 + 10 = 35.
                    GlobalParameter.ez = (totalArea / 2 - plateWidthEq * GlobalParameter.t) / GlobalParameter.sttw + GlobalParameter.t
                    GlobalParameter.wp = plateWidthEq * GlobalParameter.t * (GlobalParameter.ez - GlobalParameter.t / 2) + GlobalParameter.sttw * (GlobalParameter.ez - GlobalParameter.t) ^ 2 / 2 + GlobalParameter.sttw * (GlobalParameter.sth + GlobalParameter.t - GlobalParameter.ez) ^ 2 / 2 + (GlobalParameter.stb - GlobalParameter.sttw) * GlobalParameter.sttf * (GlobalParameter.sth + GlobalParameter.t - GlobalParameter.ez - GlobalParameter.sttf / 2)
                End If
                ' A web slenderness sthw/sttw below 72·eps/rFactor keeps sFactor at 1; with eps =
                ' 1 and rFactor = 1.2 the limit is 60.
                If GlobalParameter.sthw / GlobalParameter.sttw < 72 * eps / rFactor Then
                    sFactor = 1
                Else
                    ' Above that limit sFactor follows three ranges of kstiff and falls as the web
                    ' gets more slender. The pieces meet at their bounds: at kstiff =
                    ' 0.83/rFactor, 0.83/kstiff equals rFactor, and at 1.08 both later formulas
                    ' give about 0.77.
                    kstiff = 0.011574074074074073 / eps * GlobalParameter.sthw / GlobalParameter.sttw
                    If kstiff < 0.83 / rFactor Then
                        sFactor = rFactor
                    ElseIf kstiff < 1.08 Then
                        sFactor = 0.83 / kstiff
                    Else
                        sFactor = 1.37 / (0.7 + kstiff)
                    End If
                End If
            ' Flat-bar layouts have no flange term, so the plastic sums keep only plate and web
            ' rectangles, and no sFactor is computed for them.
            Case 4, 5
                If plateWidthEq * GlobalParameter.t > totalArea / 2 Then
                    GlobalParameter.ez = totalArea / 2 / plateWidthEq
                    GlobalParameter.wp = plateWidthEq / 2 * (GlobalParameter.ez ^ 2 + (GlobalParameter.t - GlobalParameter.ez) ^ 2) + GlobalParameter.sth * GlobalParameter.sttw * (GlobalParameter.sth / 2 + GlobalParameter.t - GlobalParameter.ez)
                Else
                    GlobalParameter.ez = (totalArea / 2 - plateWidthEq * GlobalParameter.t) / GlobalParameter.sttw + GlobalParameter.t
                    GlobalParameter.wp = plateWidthEq * GlobalParameter.t * (GlobalParameter.ez - GlobalParameter.t / 2) + GlobalParameter.sttw * (GlobalParameter.ez - GlobalParameter.t) ^ 2 / 2 + GlobalParameter.sttw * (GlobalParameter.sth + GlobalParameter.t - GlobalParameter.ez) ^ 2 / 2
                End If
            ' Layout 7 needs three ranges for ez: in the plate, in the bottom strip between t and
            ' t + sttw, or in the two walls above it.
            Case 7
                If plateWidthEq * GlobalParameter.t > totalArea / 2 Then
                    GlobalParameter.ez = totalArea / 2 / plateWidthEq
                    GlobalParameter.wp = plateWidthEq / 2 * (GlobalParameter.ez ^ 2 + (GlobalParameter.t - GlobalParameter.ez) ^ 2) + GlobalParameter.stb * GlobalParameter.sttw * (GlobalParameter.t + GlobalParameter.sttw / 2 - GlobalParameter.ez) + 2 * GlobalParameter.sttw * (GlobalParameter.sth - 2 * GlobalParameter.sttw) * (GlobalParameter.sth / 2 + GlobalParameter.t - GlobalParameter.ez) + GlobalParameter.stb * GlobalParameter.sttw * (GlobalParameter.sth + GlobalParameter.t - GlobalParameter.sttw / 2 - GlobalParameter.ez)
                ElseIf plateWidthEq * GlobalParameter.t + GlobalParameter.stb * GlobalParameter.sttw > totalArea / 2 Then
                    ' In the bottom strip the missing half-area is spread over width stb, while
                    ' the walls and top strip stay wholly above ez.
                    GlobalParameter.ez = (totalArea / 2 - plateWidthEq * GlobalParameter.t) / GlobalParameter.stb + GlobalParameter.t
                    GlobalParameter.wp = plateWidthEq * GlobalParameter.t * (GlobalParameter.ez - GlobalParameter.t / 2) + GlobalParameter.stb * (GlobalParameter.ez - GlobalParameter.t) ^ 2 / 2 + GlobalParameter.stb * (GlobalParameter.t + GlobalParameter.sttw - GlobalParameter.ez) ^ 2 / 2
                    GlobalParameter.wp = GlobalParameter.wp + 2 * GlobalParameter.sttw * (GlobalParameter.sth - 2 * GlobalParameter.sttw) * (GlobalParameter.sth / 2 + GlobalParameter.t - GlobalParameter.ez) + GlobalParameter.stb * GlobalParameter.sttw * (GlobalParameter.sth + GlobalParameter.t - GlobalParameter.sttw / 2 - GlobalParameter.ez)

                Else
                    ' In the walls both walls share the remaining area, hence the divisor 2·sttw,
                    ' and ez counts from the top of the bottom strip at t + sttw.
                    GlobalParameter.ez = (totalArea / 2 - plateWidthEq * GlobalParameter.t - GlobalParameter.stb * GlobalParameter.sttw) / (2 * GlobalParameter.sttw) + GlobalParameter.t + GlobalParameter.sttw
                    GlobalParameter.wp = plateWidthEq * GlobalParameter.t * (GlobalParameter.ez - GlobalParameter.t / 2) + GlobalParameter.stb * GlobalParameter.sttw * (GlobalParameter.ez - GlobalParameter.t - GlobalParameter.sttw / 2)
                    GlobalParameter.wp = GlobalParameter.wp + 2 * GlobalParameter.sttw * (GlobalParameter.ez - GlobalParameter.t - GlobalParameter.sttw) ^ 2 / 2 + 2 * GlobalParameter.sttw * (GlobalParameter.sth + GlobalParameter.t - GlobalParameter.sttw - GlobalParameter.ez) ^ 2 / 2 + GlobalParameter.stb * GlobalParameter.sttw * (GlobalParameter.sth + GlobalParameter.t - GlobalParameter.sttw / 2 - GlobalParameter.ez)

                End If

                ' Same slenderness limit and sFactor ranges as for the single-web layouts.
                If GlobalParameter.sthw / GlobalParameter.sttw < 72 * eps / rFactor Then
                    sFactor = 1
                Else
                    kstiff = 0.011574074074074073 / eps * GlobalParameter.sthw / GlobalParameter.sttw
                    If kstiff < 0.83 / rFactor Then
                        sFactor = rFactor
                    ElseIf kstiff < 1.08 Then
                        sFactor = 0.83 / kstiff
                    Else
                        sFactor = 1.37 / (0.7 + kstiff)
                    End If
                End If
            ' Layout 8 has no bottom strip, so ez passes straight from the plate into the two
            ' webs, which start at t.
            Case 8
                If plateWidthEq * GlobalParameter.t > totalArea / 2 Then
                    GlobalParameter.ez = totalArea / 2 / plateWidthEq
                    GlobalParameter.wp = plateWidthEq / 2 * (GlobalParameter.ez ^ 2 + (GlobalParameter.t - GlobalParameter.ez) ^ 2) + 2 * GlobalParameter.sttw * (GlobalParameter.sth - GlobalParameter.sttw) * ((GlobalParameter.sth - GlobalParameter.sttw) / 2 + GlobalParameter.t - GlobalParameter.ez) + GlobalParameter.stb * GlobalParameter.sttw * (GlobalParameter.sth + GlobalParameter.t - GlobalParameter.sttw / 2 - GlobalParameter.ez)
                Else
                    GlobalParameter.ez = (totalArea / 2 - plateWidthEq * GlobalParameter.t) / (2 * GlobalParameter.sttw) + GlobalParameter.t
                    GlobalParameter.wp = plateWidthEq * GlobalParameter.t * (GlobalParameter.ez - GlobalParameter.t / 2) + 2 * GlobalParameter.sttw * (GlobalParameter.ez - GlobalParameter.t) ^ 2 / 2 + 2 * GlobalParameter.sttw * (GlobalParameter.sth + GlobalParameter.t - GlobalParameter.sttw - GlobalParameter.ez) ^ 2 / 2 + GlobalParameter.stb * GlobalParameter.sttw * (GlobalParameter.sth + GlobalParameter.t - GlobalParameter.sttw / 2 - GlobalParameter.ez)

                End If

                If GlobalParameter.sthw / GlobalParameter.sttw < 72 * eps / rFactor Then
                    sFactor = 1
                Else
                    kstiff = 0.011574074074074073 / eps * GlobalParameter.sthw / GlobalParameter.sttw
                    If kstiff < 0.83 / rFactor Then
                        sFactor = rFactor
                    ElseIf kstiff < 1.08 Then
                        sFactor = 0.83 / kstiff
                    Else
                        sFactor = 1.37 / (0.7 + kstiff)
                    End If
                End If

        End Select

        ' Both web classes go through ClwPos with the elastic axis height naDist (zp taken from
        ' the plate's top face instead of its mid-plane) and the plastic axis height hw = ez − t.
        ' For webclass2 both heights are measured from the web's far end, as sthw minus each.
        Select Case GlobalParameter.responsegird
            Case 0, 1, 2, 3, 6, 7, 8
                naDist = GlobalParameter.zp - GlobalParameter.t / 2
                hw = GlobalParameter.ez - GlobalParameter.t
                GlobalParameter.webclass2 = ClwPos(GlobalParameter.sthw - naDist, GlobalParameter.sthw - hw, GlobalParameter.sthw, GlobalParameter.sttw, eps)

            ' Flat bars are classed directly: psi is the web part between the plate and the
            ' plastic axis as a fraction of sthw, and the class 1 and 2 limits scale with
            ' 1/psi^1.5.
            Case 4, 5
                hw = GlobalParameter.ez - GlobalParameter.t
                psi = hw / GlobalParameter.sthw
                ' The floor of 0.001 is needed because ez at or inside the plate makes hw zero or
                ' negative, which would break the division and the square root below.
                If psi <= 0 Then psi = 0.001
                ' Example: psi = 0.5 gives psi^1.5 ≈ 0.354, so the class 1 limit is about 28.3·eps
                ' and the class 2 limit about 31.1·eps.
                If GlobalParameter.slh <= 10 * eps / (psi * Math.Sqrt(psi)) Then
                    GlobalParameter.webclass2 = 1
                ElseIf GlobalParameter.slh <= 11 * eps / (psi * Math.Sqrt(psi)) Then
                    GlobalParameter.webclass2 = 2
                ElseIf GlobalParameter.slh <= 23 * eps * Math.Sqrt(23.8) Then
                    GlobalParameter.webclass2 = 3
                Else
                    GlobalParameter.webclass2 = 4
                End If
        End Select

        Select Case GlobalParameter.responsegird
            Case 0, 1, 2, 3, 6, 7, 8
                naDist = GlobalParameter.zp - GlobalParameter.t / 2
                hw = GlobalParameter.ez - GlobalParameter.t
                GlobalParameter.webclass1 = ClwPos(naDist, hw, GlobalParameter.sthw, GlobalParameter.sttw, eps)
            Case 4, 5
                hw = GlobalParameter.ez - GlobalParameter.t
                ' Here psi uses the web part above the plastic axis and is capped at 1, which
                ' happens when ez lies in the plate and hw is negative.
                psi = (GlobalParameter.sthw - hw) / GlobalParameter.sthw
                If psi > 1 Then
                    psi = 1
                End If
                naDist = GlobalParameter.zp - GlobalParameter.t / 2
                ' L45 is minus the web part below the elastic axis over the part above it.
                ' Example: naDist = 20, sthw = 200 gives L45 ≈ −0.111, ro_c ≈ 0.594 and a class 3
                ' limit of about 23 × 0.771·eps ≈ 17.7·eps.
                L45 = -naDist / (GlobalParameter.sthw - naDist)
                ro_c = 0.57 - 0.21 * L45 + 0.07 * L45 ^ 2
                If GlobalParameter.slh <= 10 * eps / psi Then
                    GlobalParameter.webclass1 = 1
                ElseIf GlobalParameter.slh <= 11 * eps / psi Then
                    GlobalParameter.webclass1 = 2
                ElseIf GlobalParameter.slh <= 23 * eps * Math.Sqrt(ro_c) Then
                    GlobalParameter.webclass1 = 3
                Else
                    GlobalParameter.webclass1 = 4
                End If

        End Select

        ' webclassn uses fixed limits that do not depend on either neutral axis; it drives the
        ' axial effective-area cut below.
        Select Case GlobalParameter.responsegird
            Case 0, 1, 2, 3, 6, 7, 8
                If GlobalParameter.slh <= 33 * eps Then
                    GlobalParameter.webclassn = 1
                ElseIf GlobalParameter.slh <= 38 * eps Then
                    GlobalParameter.webclassn = 2
                ElseIf GlobalParameter.slh <= 42 * eps Then
                    GlobalParameter.webclassn = 3
                Else
                    GlobalParameter.webclassn = 4
                End If
            ' Flat-bar webs get the tighter 10, 11 and 15·eps limits.
            Case 4, 5
                If GlobalParameter.slh <= 10 * eps Then
                    GlobalParameter.webclassn = 1
                ElseIf GlobalParameter.slh <= 11 * eps Then
                    GlobalParameter.webclassn = 2
                ElseIf GlobalParameter.slh <= 15 * eps Then
                    GlobalParameter.webclassn = 3
                Else
                    GlobalParameter.webclassn = 4
                End If
        End Select

        ' Flange class from slb: layouts 0–3 and 6 use 9, 10 and 14·eps, flat bars have no flange
        ' and get class 1, and layouts 7 and 8, whose top strip spans between two webs, use the
        ' same limits as webclassn.
        Select Case GlobalParameter.responsegird
            Case 0, 6
                If GlobalParameter.slb <= 9 * eps Then
                    GlobalParameter.flangeclass1 = 1
                ElseIf GlobalParameter.slb <= 10 * eps Then
                    GlobalParameter.flangeclass1 = 2
                ElseIf GlobalParameter.slb <= 14 * eps Then
                    GlobalParameter.flangeclass1 = 3
                Else
                    GlobalParameter.flangeclass1 = 4
                End If
            Case 1, 2, 3
                If GlobalParameter.slb <= 9 * eps Then
                    GlobalParameter.flangeclass1 = 1
                ElseIf GlobalParameter.slb <= 10 * eps Then
                    GlobalParameter.flangeclass1 = 2
                ElseIf GlobalParameter.slb <= 14 * eps Then
                    GlobalParameter.flangeclass1 = 3
                Else
                    GlobalParameter.flangeclass1 = 4
                End If
            Case 4, 5
                GlobalParameter.flangeclass1 = 1
            Case 7, 8
                If GlobalParameter.slb <= 33 * eps Then
                    GlobalParameter.flangeclass1 = 1
                ElseIf GlobalParameter.slb <= 38 * eps Then
                    GlobalParameter.flangeclass1 = 2
                ElseIf GlobalParameter.slb <= 42 * eps Then
                    GlobalParameter.flangeclass1 = 3
                Else
                    GlobalParameter.flangeclass1 = 4
                End If
        End Select

        ' nd takes each gross area at its own yield strength, divided by gm and scaled by 1/1000;
        ' sta = 2000, fys = 355, le = 600, t = 10, fyp = 355, gm = 1.15 gives about 2470. It uses
        ' gross areas, not aen.
        GlobalParameter.nd = (GlobalParameter.sta * GlobalParameter.fys + GlobalParameter.le * GlobalParameter.t * GlobalParameter.fyp) / GlobalParameter.gm / 1000

        ' For a class 4 web under the fixed-limit check with responseclass 0, kp = 4 gives the web
        ' slenderness lamp, and ua is the remaining fraction of the web area. The lost part (1 −
        ' ua)·sttw·sthw is removed from ae to give aen and aen1.
        If GlobalParameter.responseclass = 0 And GlobalParameter.webclassn = 4 Then
            kp = 4

            lamp = GlobalParameter.sthw / GlobalParameter.sttw / (28.4 * eps * Math.Sqrt(kp))

            ' Example: sthw/sttw = 60, eps = 0.814 gives lamp ≈ 1.30 and ua ≈ 0.64. At lamp =
            ' 0.673 the formula gives almost exactly 1, so the two branches meet.
            If lamp > 0.673 Then
                ua = (lamp - 0.22) / lamp ^ 2
            Else
                ua = 1
            End If

            'compute
            GlobalParameter.aen = GlobalParameter.ae - (1 - ua) * GlobalParameter.sttw * GlobalParameter.sthw
            GlobalParameter.aen1 = GlobalParameter.aen

        End If

        ' Class 4 web for the 1 moduli. The web part above the elastic axis, hw = sthw − naDist,
        ' is taken as compressed; its ineffective height dea is removed, and a new centroid and
        ' inertia replace wep1 and weg1.
        If GlobalParameter.responseclass = 0 And GlobalParameter.webclass1 = 4 Then

            hw = GlobalParameter.sthw - naDist

            ' kp has three ranges of L45: L45 > 0 only when naDist is negative, and L45 < −1 when
            ' naDist exceeds hw. Example: L45 = −0.111 uses the middle formula, so kp ≈ 7.81 +
            ' 0.70 + 0.12 = 8.63.
            L45 = -naDist / hw
            If L45 > 0 Then
                kp = 8.2 / (1.05 + L45)
            ElseIf L45 < -1 Then
                kp = 5.98 / (1 - L45) ^ 2
            Else
                kp = 7.81 - 6.29 * L45 + 9.78 * L45 ^ 2
            End If

            lamp = GlobalParameter.sthw / GlobalParameter.sttw / (28.4 * eps * Math.Sqrt(kp))
            If lamp <= 0.673 Then
                rho = 1
            Else
                rho = (lamp - 0.055 * (3 + L45)) / lamp ^ 2
            End If

            ' The effective compressed height is split 0.4 at the web's far end (ue) and 0.6 next
            ' to the axis (ul). The hole of height dea lies between them, and the tensile part
            ' puz, equal to naDist, stays fully effective.
            hweff = rho * hw
            ue = 0.4 * hweff
            ul = 0.6 * hweff
            puz = GlobalParameter.sthw - hw
            dea = (1 - rho) * hw
            aeff = GlobalParameter.ae - dea * GlobalParameter.sttw
            ' Snrr is the first moment of flange and full web about the plate mid-plane; the plate
            ' adds nothing because its centroid lies on that plane. The hole's moment, centred
            ' sthw − ue − dea/2 above the plate top, is then removed before dividing by aeff.
            Snrr = GlobalParameter.stb * GlobalParameter.sttf * (GlobalParameter.sth + GlobalParameter.t / 2 - GlobalParameter.sttf / 2) + GlobalParameter.sthw * GlobalParameter.sttw * (GlobalParameter.sthw / 2 + GlobalParameter.t / 2)
            Snrr = Snrr - dea * GlobalParameter.sttw * (GlobalParameter.sthw - ue + GlobalParameter.t / 2 - dea / 2)
            zpn = Snrr / aeff
            ' iyrep sums the own inertias of the flange, the top web strip ue, the lower web strip
            ' puz + ul and the lewe plate, then adds each piece's area times its squared distance
            ' from zpn.
            iyrep = (GlobalParameter.stb * GlobalParameter.sttf ^ 3 + GlobalParameter.sttw * ue ^ 3 + GlobalParameter.sttw * (puz + ul) ^ 3) / 12 + GlobalParameter.lewe * GlobalParameter.t ^ 3 / 12
            iyrep = iyrep + GlobalParameter.lewe * GlobalParameter.t * zpn ^ 2 + GlobalParameter.stb * GlobalParameter.sttf * (GlobalParameter.sthw + GlobalParameter.t / 2 + GlobalParameter.sttf / 2 - zpn) ^ 2
            iyrep = iyrep + ue * GlobalParameter.sttw * (GlobalParameter.sthw + GlobalParameter.t / 2 - ue / 2 - zpn) ^ 2
            iyrep = iyrep + (puz + ul) * GlobalParameter.sttw * ((puz + ul) / 2 + GlobalParameter.t / 2 - zpn) ^ 2
            zpr = GlobalParameter.sth + GlobalParameter.t / 2 - zpn
            ' zpn and zpr play the roles of zp and zt for the effective section, so these values
            ' replace the lewe-based wep1 and weg1 set earlier.
            GlobalParameter.wep1 = iyrep / zpn
            GlobalParameter.weg1 = iyrep / zpr
        End If

        ' Mirror case for the 2 moduli. The web part below the elastic axis, hw = naDist, is
        ' compressed, so ue lies next to the plate with the hole just above it, while puz = sthw −
        ' naDist is the tensile part at the far end.
        If GlobalParameter.responseclass = 0 And GlobalParameter.webclass2 = 4 Then

            hw = naDist
            L45 = -(GlobalParameter.sthw - naDist) / hw
            If L45 > 0 Then
                kp = 8.2 / (1.05 + L45)
            ElseIf L45 < -1 Then
                kp = 5.98 / (1 - L45) ^ 2
            Else
                kp = 7.81 - 6.29 * L45 + 9.78 * L45 ^ 2
            End If

            lamp = GlobalParameter.sthw / GlobalParameter.sttw / (28.4 * eps * Math.Sqrt(kp))
            If lamp <= 0.673 Then
                rho = 1
            Else
                rho = (lamp - 0.055 * (3 + L45)) / lamp ^ 2
            End If
            hweff = rho * hw
            ue = 0.4 * hweff
            ul = 0.6 * hweff
            puz = GlobalParameter.sthw - hw
            dea = (1 - rho) * hw
            aeff = GlobalParameter.ae - dea * GlobalParameter.sttw
            Snrr = GlobalParameter.stb * GlobalParameter.sttf * (GlobalParameter.sth + GlobalParameter.t / 2 - GlobalParameter.sttf / 2) + GlobalParameter.sthw * GlobalParameter.sttw * (GlobalParameter.sthw / 2 + GlobalParameter.t / 2)
            ' The hole centre here lies t/2 + ue + dea/2 above the plate mid-plane.
            Snrr = Snrr - dea * GlobalParameter.sttw * (ue + GlobalParameter.t / 2 + dea / 2)
            zpn = Snrr / aeff
            iyrep = (GlobalParameter.stb * GlobalParameter.sttf ^ 3 + GlobalParameter.sttw * ue ^ 3 + GlobalParameter.sttw * (puz + ul) ^ 3) / 12 + GlobalParameter.lewe * GlobalParameter.t ^ 3 / 12
            iyrep = iyrep + GlobalParameter.lewe * GlobalParameter.t * zpn ^ 2 + GlobalParameter.stb * GlobalParameter.sttf * (GlobalParameter.sthw + GlobalParameter.t / 2 + GlobalParameter.sttf / 2 - zpn) ^ 2
            ' The strip ue is measured from the plate top, and the remaining strip puz + ul begins
            ' above ue plus the hole.
            iyrep = iyrep + ue * GlobalParameter.sttw * (zpn - GlobalParameter.t / 2 - ue / 2) ^ 2
            iyrep = iyrep + (puz + ul) * GlobalParameter.sttw * ((puz + ul) / 2 + dea + ue + GlobalParameter.t / 2 - zpn) ^ 2
            zpr = GlobalParameter.sth + GlobalParameter.t / 2 - zpn
            GlobalParameter.wep2 = iyrep / zpn
            GlobalParameter.weg2 = iyrep / zpr

        End If

        GlobalParameter.ufv = 0
        GlobalParameter.vrd = GlobalParameter.staw * GlobalParameter.fys / Math.Sqrt(3) / GlobalParameter.gm / 1000
        ' Shear resistance: area staz at fys/√3, divided by gm and scaled by 1/1000 in the same
        ' way as nd.
        GlobalParameter.vrd = GlobalParameter.staz * GlobalParameter.fys / Math.Sqrt(3) / GlobalParameter.gm / 1000

        ' vsd adds half of psd·lm·lg, scaled by 1/1000, to v1 and takes the magnitude, so the sign
        ' of the total does not matter; ufv is its ratio to vrd.
        GlobalParameter.vsd = Math.Abs(GlobalParameter.psd * GlobalParameter.lm * GlobalParameter.lg / 2 / 1000 + GlobalParameter.v1)

        GlobalParameter.ufv = GlobalParameter.vsd / GlobalParameter.vrd
        rho = 0


        ' The high-shear reduction applies only when utilization exceeds 0.5, with response_shear
        ' = 1 and responsecont = 0. rho = (2·ufv − 1)² is 0 at 0.5 and 1 at 1, so the reduction
        ' starts from nothing; ufv = 0.75 gives 0.25. Above 1, rho is held at 1.
        If GlobalParameter.ufv > 0.5 And GlobalParameter.response_shear = 1 And GlobalParameter.responsecont = 0 Then
            If GlobalParameter.ufv <= 1 Then
                rho = (2 * GlobalParameter.vsd / GlobalParameter.vrd - 1) ^ 2
                ' rho·sttw·sthw²/6 is the elastic modulus of a web rectangle of thickness sttw and
                ' height sthw, scaled by rho. It is taken off all four 1 moduli, while the 2
                ' moduli stay as they were.
                GlobalParameter.wep1 = GlobalParameter.wep1 - rho * GlobalParameter.sttw * GlobalParameter.sthw ^ 2 / 6

                GlobalParameter.weg1 = GlobalParameter.weg1 - rho * GlobalParameter.sttw * GlobalParameter.sthw ^ 2 / 6
                GlobalParameter.wep_yield1 = GlobalParameter.wep_yield1 - rho * GlobalParameter.sttw * GlobalParameter.sthw ^ 2 / 6
                GlobalParameter.weg_yield1 = GlobalParameter.weg_yield1 - rho * GlobalParameter.sttw * GlobalParameter.sthw ^ 2 / 6
                ' aen1 is rebuilt from aen, so it keeps any class 4 web cut made above and loses
                ' rho times the web area; rho = 0.25, sttw = 10, sthw = 200 removes 500.
                GlobalParameter.aen1 = GlobalParameter.aen - rho * GlobalParameter.sttw * GlobalParameter.sthw
            Else
                rho = 1
                GlobalParameter.wep1 = GlobalParameter.wep1 - rho * GlobalParameter.sttw * GlobalParameter.sthw ^ 2 / 6
                GlobalParameter.weg1 = GlobalParameter.weg1 - rho * GlobalParameter.sttw * GlobalParameter.sthw ^ 2 / 6
                GlobalParameter.wep_yield1 = GlobalParameter.wep_yield1 - rho * GlobalParameter.sttw * GlobalParameter.sthw ^ 2 / 6
                GlobalParameter.weg_yield1 = GlobalParameter.weg_yield1 - rho * GlobalParameter.sttw * GlobalParameter.sthw ^ 2 / 6
                GlobalParameter.aen1 = GlobalParameter.aen - rho * GlobalParameter.sttw * GlobalParameter.sthw
            End If
        End If
        ' sttwred gives rho as a percentage, so 0.25 becomes 25.
        GlobalParameter.sttwred = rho * 100
        ' For every layout, zmax is the full height t + sth and ymax the plate width le; ztp
        ' shifts zp from the plate mid-plane to the plate's outer face by adding t/2.
        Select Case GlobalParameter.responsegird
            Case 0 '' halv rute rf
                ' Only layout 0 sets strr, to twice the web thickness.
                GlobalParameter.strr = 2 * GlobalParameter.sttw ''''''' randstiv redusert med 2*t_w
                GlobalParameter.zmax = GlobalParameter.t + GlobalParameter.sth
                GlobalParameter.ymax = GlobalParameter.le
                GlobalParameter.ztp = GlobalParameter.zp + GlobalParameter.t / 2
                ' Layouts 0, 1 and 6 offset ytp sideways from mid-plate by 0.3·stb; the other
                ' layouts keep it at le/2.
                GlobalParameter.ytp = GlobalParameter.le / 2 + 0.3 * GlobalParameter.stb
            Case 1 '' halv rute rf
                GlobalParameter.zmax = GlobalParameter.t + GlobalParameter.sth
                GlobalParameter.ymax = GlobalParameter.le
                GlobalParameter.ztp = GlobalParameter.zp + GlobalParameter.t / 2
                GlobalParameter.ytp = GlobalParameter.le / 2 + 0.3 * GlobalParameter.stb
            Case 2, 3 '' halv rute rf
                GlobalParameter.zmax = GlobalParameter.t + GlobalParameter.sth
                GlobalParameter.ymax = GlobalParameter.le
                GlobalParameter.ztp = GlobalParameter.zp + GlobalParameter.t / 2
                GlobalParameter.ytp = GlobalParameter.le / 2 ' Feltet mellom arkene
            Case 4, 5 '' hele rute rf
                GlobalParameter.zmax = GlobalParameter.t + GlobalParameter.sth
                GlobalParameter.ymax = GlobalParameter.le
                GlobalParameter.ztp = GlobalParameter.zp + GlobalParameter.t / 2
                GlobalParameter.ytp = GlobalParameter.le / 2 ' Feltet mellom arkene
            Case 6 'hel rute GL
                GlobalParameter.zmax = GlobalParameter.t + GlobalParameter.sth
                GlobalParameter.ymax = GlobalParameter.le
                GlobalParameter.ztp = GlobalParameter.zp + GlobalParameter.t / 2
                GlobalParameter.ytp = GlobalParameter.le / 2 + 0.3 * GlobalParameter.stb
            Case 7 'hel rute or
                GlobalParameter.zmax = GlobalParameter.t + GlobalParameter.sth
                GlobalParameter.ymax = GlobalParameter.le
                GlobalParameter.ztp = GlobalParameter.zp + GlobalParameter.t / 2
                GlobalParameter.ytp = GlobalParameter.le / 2 ' Feltet mellom arkene
            Case 8 ' hel rute gl
                GlobalParameter.zmax = GlobalParameter.t + GlobalParameter.sth
                GlobalParameter.ymax = GlobalParameter.le
                GlobalParameter.ztp = GlobalParameter.zp + GlobalParameter.t / 2
                GlobalParameter.ytp = GlobalParameter.le / 2 ' Feltet mellom arkene

        End Select
    End Sub


End Module
