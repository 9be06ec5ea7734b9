Imports Globals
Imports Globals.GlobalMaterial
Imports Globals.GlobalParameter
Imports Globals.GlobalStipla
Imports Material.mMaterial

Public Module DnvPlateCalculator
    ''' <summary>
    ''' Runs the material step before the check because CalculateDnvPlateCheck reads the yield
    ''' strength from dnvP.Mat.fyk. The value returned by CalcMaterialStipla replaces the shared
    ''' dnvP1 before dnvP1 is passed on.
    ''' </summary>
    Public Sub calcDnvP1()
        '*** Part 1 DNV-OS-C101 2,12,2021
        dnvP1 = CalcMaterialStipla(dnvP1)

        CalculateDnvPlateCheck(dnvP1)
    End Sub

    ''' <summary>
    ''' dnvP is passed ByRef, so the report arrays, the respLateral flag and the effective widths
    ''' written here reach the caller. Steps run in this order: design factors, stresses at the mid,
    ''' interpolated and corner points, lateral capacity, yield utilisation, one buckling case, then
    ''' effective widths. ufAllowRP, ufAllowOSyield and Cvm are shared fields that this method
    ''' overwrites before it formats them into the report.
    ''' </summary>
    Public Sub CalculateDnvPlateCheck(ByRef dnvP As sStipla)
        '*** Part 1 DNV-OS-C101 2,12,2021
        '***   Ch 4.5 Lateral Loaded Plate Panels
        '***   Ch 6 Buckling Strength Check of Plates and Girders
        '***   Ch 7.4 Prying Action

        Dim uf As Single
        Dim t, Cd, Ck As Single
        Dim pointSigvm2 As String
        Dim eta, k, lamda, Cx, phiE, Cc, betaC, psi As Single
        Dim sigx_a, sigx_b, sigy_a, sigy_c, sigvmB, sigvmC, sigvmD, tau, pd_A, pd_C As Single
        Dim sigxm, sigym, pdm, sigxMean, sigyMean As Single
        Dim sigxpda, sigxpdb, sigypda, sigypdc, pdpda, pdpdc As Single     'x= independent, e.g. for Lateral
        Dim s, L, t1, ReH, E, gm, Sigxsd, Sigysd As Single
        Dim xLen, sigyInt, pdSd As Single

        '*** Input
        s = dnvP.s                  'Plate width
        L = dnvP.l                  'Panel length
        t1 = dnvP.t                 'Plate thickness
        sigx_a = dnvP.sigxA
        sigx_b = dnvP.sigxB
        sigy_a = dnvP.sigyA
        sigy_c = dnvP.sigyC
        tau = dnvP.tau
        pd_A = dnvP.pdA
        pd_C = dnvP.pdC
        ' Every capacity and ratio below divides by ReH. All arithmetic is floating point, so a
        ' zero yield gives infinite or NaN results rather than an exception.
        ReH = dnvP.Mat.fyk

        '*** Material and Safety Parameters

        Dim eps As Single = Math.Sqrt(Math.Abs(235 / ReH))
        Dim sigymd, fyd As Single
        gm = GlobalSetupStipla.SetupStipla.gm
        E = MatSteel.Ek


        ' In LRFD every allowable is 1. WSD replaces the lateral and buckling allowable with
        ' n0Basic*gm; for example, 0.6 and 1.15 give 0.69. sigymd is ReH in both modes, so the
        ' yield utilisation depends on the mode only through Cvm.
        If GlobalSetupStipla.SetupStipla.respLRFD Then                              'LRFD Resp Factor
            ufAllowRP = 1
            ufAllowOSyield = 1
            Cvm = GlobalSetupStipla.SetupStipla.CvmLRFD
            sigymd = ReH
            fyd = ReH / GlobalSetupStipla.SetupStipla.gm
        Else                                                                        'WSD
            ufAllowRP = GlobalSetupStipla.SetupStipla.n0Basic * GlobalSetupStipla.SetupStipla.gm
            Cvm = GlobalSetupStipla.SetupStipla.CvmWSD
            ufAllowOSyield = 1
            sigymd = ReH
            fyd = ReH * GlobalSetupStipla.SetupStipla.n0Basic
        End If

        '*************************************************
        '*** 4.5 Lateral Loaded Plate Panels

        '**** Stress and Pressure at Mid Point of Plate Panel
        '- 4.5.2
        '- 4.5.3

        '*** Sigma Mid in direction of x and y

        If Math.Abs(sigx_a) > Math.Abs(sigx_b) Then
            ' Keeps the end value with the larger magnitude, sign included. On equal magnitudes
            ' sigx_b wins, so -100 against 100 gives 100.
            sigxm = sigx_a
        Else
            sigxm = sigx_b
        End If
        If Math.Abs(sigy_a) > Math.Abs(sigy_c) Then
            sigym = sigy_a
        Else
            sigym = sigy_c
        End If

        '*** Interpolation Sigma and Pressure with Panel Length 40% < X < 60%

        Dim sigxm2B As Single
        Dim sigxm2C As Single

        ' Linear interpolation at 40 % and 60 % along the x gradient. With sigx_a = -100 and
        ' sigx_b = -50 this gives -80 and -70.
        sigxm2B = sigx_a + 0.4 * (sigx_b - sigx_a)            'Calculate in direction of x
        sigxm2C = sigx_a + 0.6 * (sigx_b - sigx_a)

        ' These copies let points 2 to 4 below pair the 40 % and 60 % x values with the y values
        ' near end A or end C.
        sigxpda = sigxm2B
        sigxpdb = sigxm2C

        Dim sigym2B As Single
        Dim sigym2C As Single
        Dim pdm2B As Single
        Dim pdm2C As Single

        ' In y the sample sits 0.4*s/L from each end, not at a fixed fraction. With s = 800 and L
        ' = 2400 that is 13.3 % from A and, below, 86.7 %. Pressure is interpolated at the same
        ' positions, so each point's stress and pressure belong together.
        sigym2B = sigy_a + 0.4 * dnvP.s / dnvP.l * (sigy_c - sigy_a)
        pdm2B = pd_A + 0.4 * dnvP.s / dnvP.l * (pd_C - pd_A)

        sigypda = sigym2B
        pdpda = pdm2B

        sigym2C = sigy_a + (1 - 0.4 * dnvP.s / dnvP.l) * (sigy_c - sigy_a)
        pdm2C = pd_A + (1 - 0.4 * dnvP.s / dnvP.l) * (pd_C - pd_A)

        sigypdc = sigym2C
        pdpdc = pdm2C

        '*** Mean Stresses
        sigxMean = (sigx_a + sigx_b) / 2
        ' These means feed only the Mid point of the yield check further down.
        sigyMean = (sigy_a + sigy_c) / 2

        '*** Stress Ratio psi and Design Stress in Direction of x
        If sigx_a >= sigx_b Then
            If sigx_b <> 0 Then
                psi = sigx_a / sigx_b
            Else
                psi = 1
            End If
            Sigxsd = sigx_b
        Else
            If sigx_a <> 0 Then
                psi = sigx_b / sigx_a
            Else
                psi = 1
            End If
            Sigxsd = sigx_a
        End If
        If psi > 2 Then psi = 2

        '*** Design Stress in Direction of y and Pressure
        xLen = 0.5 * s
        If xLen > 0.25 * L Then xLen = 0.25 * L
        If sigy_a <> sigy_c Then
            ' Example: sigy_a = -60, sigy_c = -20 and xLen = 400 give -53.3. That is not above
            ' 0.75*(-60) = -45, so it is kept. With sigy_c = 60 the interpolation gives -40, so
            ' Sigysd is capped at -45 and xLen moves to where the gradient reaches it:
            ' |2400*(-15)/(-120)| = 300.
            If sigy_a < sigy_c Then
                sigyInt = sigy_a + xLen * (sigy_c - sigy_a) / L
                If sigyInt > 0.75 * sigy_a Then
                    Sigysd = 0.75 * sigy_a
                    xLen = Math.Abs(L * (sigy_a - Sigysd) / (sigy_a - sigy_c))
                Else
                    Sigysd = sigyInt
                End If
            Else
                sigyInt = sigy_c + xLen * (sigy_a - sigy_c) / L
                If sigyInt > 0.75 * sigy_c Then
                    Sigysd = 0.75 * sigy_c
                    xLen = Math.Abs(L * (sigy_c - Sigysd) / (sigy_c - sigy_a))
                Else
                    Sigysd = sigyInt
                End If
            End If
        Else
            Sigysd = sigy_a
        End If
        ' When both y ends are tensile the mean replaces any interpolated value.
        If sigy_a > 0 And sigy_c > 0 Then Sigysd = (sigy_a + sigy_c) / 2
        ' VB's And binds tighter than Or, so this reads as equal ends, or both ends tensile.
        ' Otherwise the pressure is interpolated at xLen from the lower-stress end, the same
        ' position Sigysd was read at, including an xLen moved by the cap.
        If sigy_a = sigy_c Or sigy_a > 0 And sigy_c > 0 Then
            pdSd = (pd_A + pd_C) / 2
        ElseIf sigy_a < sigy_c Then
            pdSd = pd_A + xLen * (pd_C - pd_A) / L
        Else
            pdSd = pd_C + xLen * (pd_A - pd_C) / L
        End If
        pdm = pdSd

        '*************************************************
        '*** Ch 4.5 Lateral Loaded Plate Panels

        '*** Equivalent Stress at Mid Point and Points 1 to 4
        Dim sigvm_m As Single
        Dim sigvmC1, sigvmC2, sigvmC3, sigvmC4 As Single

        ' Von Mises form sqrt(sx^2 + sy^2 - sx*sy + 3*tau^2). For example, sx = -100, sy = -50 and
        ' tau = 0 give sqrt(7500) = 86.6. Points 1 to 4 pair the x values at 40/60 % with the y
        ' values near A or near C.
        sigvm_m = Math.Sqrt((sigxm ^ 2) + (sigym ^ 2) - sigxm * sigym + 3 * tau ^ 2)
        sigvmC1 = Math.Sqrt((sigxm2B ^ 2) + (sigym2B ^ 2) - sigxm2B * sigym2B + 3 * tau ^ 2)
        sigvmC2 = Math.Sqrt((sigxm2C ^ 2) + (sigypda ^ 2) - sigxm2C * sigypda + 3 * tau ^ 2)
        sigvmC3 = Math.Sqrt((sigxpdb ^ 2) + (sigym2C ^ 2) - sigxpdb * sigym2C + 3 * tau ^ 2)
        sigvmC4 = Math.Sqrt((sigxpda ^ 2) + (sigypdc ^ 2) - sigxpda * sigypdc + 3 * tau ^ 2)

        '*** Lateral Pressure Capacity
        Dim ciVm, sqX, sqY, facX, facY As Single
        Dim pdczr, pRd1, pRd2, pRd3, pRd4 As Single

        '*** Mid Point
        ciVm = 1 - (sigvm_m / ReH) ^ 2
        sqX = Math.Sqrt(1 - 0.75 * (sigxm / ReH) ^ 2 - 3 * (tau / ReH) ^ 2)
        facX = ciVm / sqX
        sqY = Math.Sqrt(1 - 0.75 * (sigym / ReH) ^ 2 - 3 * (tau / ReH) ^ 2)
        facY = ciVm / sqY
        pdczr = 4 * ReH / gm * (t1 / s) ^ 2 * (facX + (s / L) ^ 2 * facY)

        '*** Point 1
        ciVm = 1 - (sigvmC1 / ReH) ^ 2
        sqX = Math.Sqrt(1 - 0.75 * (sigxm2B / ReH) ^ 2 - 3 * (tau / ReH) ^ 2)
        facX = ciVm / sqX
        sqY = Math.Sqrt(1 - 0.75 * (sigym2B / ReH) ^ 2 - 3 * (tau / ReH) ^ 2)
        facY = ciVm / sqY
        pRd1 = 4 * ReH / gm * (t1 / s) ^ 2 * (facX + (s / L) ^ 2 * facY)

        '*** Point 2
        ciVm = 1 - (sigvmC2 / ReH) ^ 2
        sqX = Math.Sqrt(1 - 0.75 * (sigxm2C / ReH) ^ 2 - 3 * (tau / ReH) ^ 2)
        facX = ciVm / sqX
        sqY = Math.Sqrt(1 - 0.75 * (sigypda / ReH) ^ 2 - 3 * (tau / ReH) ^ 2)
        facY = ciVm / sqY
        pRd2 = 4 * ReH / gm * (t1 / s) ^ 2 * (facX + (s / L) ^ 2 * facY)

        '*** Point 3
        ciVm = 1 - (sigvmC3 / ReH) ^ 2
        sqX = Math.Sqrt(1 - 0.75 * (sigxpdb / ReH) ^ 2 - 3 * (tau / ReH) ^ 2)
        facX = ciVm / sqX
        sqY = Math.Sqrt(1 - 0.75 * (sigym2C / ReH) ^ 2 - 3 * (tau / ReH) ^ 2)
        facY = ciVm / sqY
        pRd3 = 4 * ReH / gm * (t1 / s) ^ 2 * (facX + (s / L) ^ 2 * facY)

        '*** Point 4
        ciVm = 1 - (sigvmC4 / ReH) ^ 2
        sqX = Math.Sqrt(1 - 0.75 * (sigxpda / ReH) ^ 2 - 3 * (tau / ReH) ^ 2)
        facX = ciVm / sqX
        sqY = Math.Sqrt(1 - 0.75 * (sigypdc / ReH) ^ 2 - 3 * (tau / ReH) ^ 2)
        facY = ciVm / sqY
        pRd4 = 4 * ReH / gm * (t1 / s) ^ 2 * (facX + (s / L) ^ 2 * facY)

        '*** UF according 4.5
        Dim uf_lateralC, uf_lateralC1, uf_lateralC2, uf_lateralC3, uf_lateralC4 As Single

        ' If neither end carries positive pressure, no lateral check is reported. respLateral is
        ' cleared and the resLateral arrays are not written by this call.
        If pd_A <= 0 And pd_C <= 0 Then
            uf_lateralC = 0
            dnvP.respLateral = False
        Else
            ' The worst end pressure is measured against the mid-point capacity. In every result
            ' array, index 5 holds the allowable value itself next to its formatted text in index
            ' 4.
            uf_lateralC = Math.Max(pd_A, pd_C) / pdczr
            dnvP.respLateral = True
            'Stress and Interpolated
            dnvP.resLateral(0) = "Sigj = " & Format(sigvm_m, "0.0") & " MPa"
            dnvP.resLateral(1) = "UF = p/pRd = "
            dnvP.resLateral(2) = Format(Math.Max(pd_A, pd_C), "0.000") & "/" & Format(pdczr, "0.000") & " = "
            dnvP.resLateral(3) = Format(uf_lateralC, "0.00")
            dnvP.resLateral(4) = " < " & Format(ufAllowRP, "0.00") + "  (Ch 5)"
            dnvP.resLateral(5) = ufAllowRP

            '*** Point 1
            uf_lateralC1 = pdm2B / pRd1
            dnvP.resLateral1(0) = "Sigj1 = " & Format(sigvmC1, "0.0") & " MPa"
            dnvP.resLateral1(1) = "UF = pSd/pRd = "
            dnvP.resLateral1(2) = Format(pdm2B, "0.000") & "/" & Format(pRd1, "0.000") & " = "
            dnvP.resLateral1(3) = Format(uf_lateralC1, "0.00")
            dnvP.resLateral1(4) = " < " & Format(ufAllowRP, "0.00") + "  (Ch 5)"
            dnvP.resLateral1(5) = ufAllowRP

            '*** Point 2
            uf_lateralC2 = pdpda / pRd2
            dnvP.resLateral2(0) = "Sigj2 = " & Format(sigvmC2, "0.0") & " MPa"
            dnvP.resLateral2(1) = "UF = pSd/pRd = "
            dnvP.resLateral2(2) = Format(pdpda, "0.000") & "/" & Format(pRd2, "0.000") & " = "
            dnvP.resLateral2(3) = Format(uf_lateralC2, "0.00")
            dnvP.resLateral2(4) = " < " & Format(ufAllowRP, "0.00") + "  (Ch 5)"
            dnvP.resLateral2(5) = ufAllowRP

            '*** Point 3
            uf_lateralC3 = pdm2C / pRd3
            dnvP.resLateral3(0) = "Sigj3 = " & Format(sigvmC3, "0.0") & " MPa"
            dnvP.resLateral3(1) = "UF = pSd/pRd = "
            dnvP.resLateral3(2) = Format(pdm2C, "0.000") & "/" & Format(pRd3, "0.000") & " = "
            dnvP.resLateral3(3) = Format(uf_lateralC3, "0.00")
            dnvP.resLateral3(4) = " < " & Format(ufAllowRP, "0.00") + "  (Ch 5)"
            dnvP.resLateral3(5) = ufAllowRP

            '*** Point 4
            uf_lateralC4 = pdpdc / pRd4
            dnvP.resLateral4(0) = "Sigj4 = " & Format(sigvmC4, "0.0") & " MPa"
            dnvP.resLateral4(1) = "UF = pSd/pRd = "
            dnvP.resLateral4(2) = Format(pdpdc, "0.000") & "/" & Format(pRd4, "0.000") & " = "
            dnvP.resLateral4(3) = Format(uf_lateralC4, "0.00")
            dnvP.resLateral4(4) = " < " & Format(ufAllowRP, "0.00") + "  (Ch 5)"
            dnvP.resLateral4(5) = ufAllowRP
        End If

        '*** Check for Ch 6 Buckling Strength all Points
        Dim sigvmMAX As Single

        ' Corner points combine the ends as A = (x_a, y_a), B = (x_b, y_a), C = (x_a, y_c) and D =
        ' (x_b, y_c); Mid uses the means. Because the comparison is strict, a tie keeps the
        ' earlier point label.
        sigvmMAX = Math.Sqrt((sigx_a ^ 2) + (sigy_a ^ 2) - sigx_a * sigy_a + 3 * tau ^ 2)
        pointSigvm2 = "A"
        sigvmB = Math.Sqrt((sigx_b ^ 2) + (sigy_a ^ 2) - sigx_b * sigy_a + 3 * tau ^ 2)
        If sigvmMAX < sigvmB Then
            sigvmMAX = sigvmB
            pointSigvm2 = "B"
        End If
        sigvmC = Math.Sqrt((sigx_a ^ 2) + (sigy_c ^ 2) - sigx_a * sigy_c + 3 * tau ^ 2)
        If sigvmMAX < sigvmC Then
            sigvmMAX = sigvmC
            pointSigvm2 = "C"
        End If
        sigvmD = Math.Sqrt((sigx_b ^ 2) + (sigy_c ^ 2) - sigx_b * sigy_c + 3 * tau ^ 2)
        If sigvmMAX < sigvmD Then
            sigvmMAX = sigvmD
            pointSigvm2 = "D"
        End If
        Dim sigvmM As Single
        sigvmM = Math.Sqrt((sigxMean ^ 2) + (sigyMean ^ 2) - sigxMean * sigyMean + 3 * tau ^ 2)
        If sigvmMAX < sigvmM Then
            sigvmMAX = sigvmM
            pointSigvm2 = "Mid"
        End If

        '*** UF 4.5
        uf = sigvmMAX / (Cvm * sigymd)
        dnvP.resStress(0) = "UF = Sigvmd/(Cvm*ReH) = "
        Dim resText As String
        resText = Format(sigvmMAX, "0.0") & "/(" & Format(Cvm, "0.00") & "*"
        resText = resText & Format(sigymd, "#0") & ") = "
        dnvP.resStress(1) = resText
        dnvP.resStress(2) = Format(uf, "0.00")
        dnvP.resStress(3) = " < " & Format(ufAllowOSyield, "0.00") + "  (Point " & pointSigvm2 & ")"
        dnvP.resStress(4) = ufAllowOSyield

        'Ch 6.2.2 Requirements Buckling
        '*** Cases (1)-(8) 1 = (sigx_a<0 + sigx_b<0) + (sigy_a=0) + (sigy_c=0) + (tau=0) & (sigx_a=sigx_b) 
        '*** Cases (9)-(12) sigy_a(+sigy_c) = (sigx_a=0) + (sigx_b=0) + (tau=0) & (sigx_a=sigx_b) 
        Dim Case1 As Integer
        ' Branches are tried in order and the first match wins. The order is: pure x compression
        ' (1 uniform, 5 with gradient), pure y compression (2 uniform, 6 with gradient), pure
        ' shear (3), both directions uniform (4), then any gradient (7). All-zero stresses fail 1
        ' to 3, which need compression or shear, and land in Case 4. Uniform x compression alone
        ' matches Case 1 before Case 4.
        If (sigx_a < 0 Or sigx_b < 0) And sigy_a = 0 And sigy_c = 0 And tau = 0 Then
            If sigx_a = sigx_b Then
                Case1 = 1
            Else
                Case1 = 5
            End If
        ElseIf (sigy_a < 0 Or sigy_c < 0) And sigx_a = 0 And sigx_b = 0 And tau = 0 Then
            If sigy_a = sigy_c Then
                Case1 = 2
            Else
                Case1 = 6
            End If
        ElseIf sigy_a = 0 And sigy_c = 0 And sigx_a = 0 And sigx_b = 0 And tau <> 0 Then
            Case1 = 3
        ElseIf sigx_a = sigx_b And sigy_a = sigy_c Then
            Case1 = 4
        ElseIf sigy_a <> sigy_c Or sigx_a <> sigx_b Then                                        'Tension/Tension Zones
            Case1 = 7
        ElseIf sigx_a >= 0 And sigx_b >= 0 And sigy_a >= 0 And sigy_c >= 0 Then                 'No Buckling
            Case1 = 8
        Else
            Case1 = 8
        End If

        ' eta_t set in the buckling cases is also read again by the effective-width step after the
        ' Select.
        Dim eta_t As Single
        Dim sigxRd, sigyRd, tau_k, tau_Rd, a As Single

        'Ch 6 Buckling Strength Check of Plates and Girders
        'Ch 6.2.3 Uniaxial Compression in Direction of Long Side
        '*** Interaction Formulas
        '*** Calculation eta Buckling UF
        '*** 6.2.3.3 Elastic Buckling Stress and 6.2.3.4 Actual Buckling Stress in Direction of Long Side

        Select Case Case1

            Case 1
                k = 42
                '*** 6.2.3.4 DNV 1-1, Ch 6, 5, 3
                t = 0.525 * s / t1 * Math.Sqrt((ReH / E))
                If t <= 0.673 Then
                    eta_t = 1
                Else
                    eta_t = (t - 0.22) / (t ^ 2)
                End If
                If eta_t > 1 Then eta_t = 1
                sigxRd = eta_t * ReH / gm
                ' Only the magnitude is checked against the resistance, because a compressive
                ' design stress arrives negative.
                Sigxsd = Math.Abs(Sigxsd)
                eta = Sigxsd / sigxRd
                dnvP.resBuckling(0) = "UF = Sigx/SigxRd = "
                dnvP.resBuckling(1) = Format(Sigxsd, "0.0") & "/" & Format(sigxRd, "0.0") & " = "
                dnvP.resBuckling(2) = Format(eta, "0.00")
                dnvP.resBuckling(3) = " < " & Format(ufAllowRP, "0.00") + "  (Ch 6.2)"
                dnvP.resBuckling(4) = ufAllowRP


            Case 2
                k = 5.4
                '*** DNV 1-1, Ch 6, 5, 5.1
                '*** 6.3.2 Buckling Reduction factor, Ch 6.5.6.2 for sigx_a>0, etc.
                lamda = 0.05 * s / t1 - 0.75        'Slenderness ratio-Fig.3
                If lamda < 0 Then lamda = 0
                '*** 6.3.2 Reduction Factor Cx
                If pdSd = 0 Then
                    Cx = 1
                Else
                    If pdm <= 2 * (t1 / s) ^ 2 * ReH Then
                        Cx = 1
                    Else
                        ' Cx falls linearly with design pressure and is floored at 0. For example,
                        ' lamda 2.58, pdSd 0.5, ReH 355 and t1/s 0.015 give 1 - 2.58*(0.00141 -
                        ' 0.00045) = 0.998.
                        Cx = 1 - lamda * (pdSd / ReH - 2 * (t1 / s) ^ 2)
                    End If
                End If
                If Cx < 0 Then Cx = 0
                '*** 6.3.2 Slenderness Ratio lamdap
                '*** Fig.5 Coefficient (not formular)
                'Notes ken = 1 for longitudinal stiffeners
                '***-Fig.4
                t = (1.1 * s / t1) * Math.Sqrt((ReH / E))
                betaC = 0.21 * (t - 0.2)                          'Fig.5
                If t <= 0.2 Then
                    Cc = 1
                Else
                    If t < 2 Then
                        phiE = 1 + betaC + t ^ 2
                        Cc = (0.5 / t ^ 2) * (phiE - Math.Sqrt(phiE ^ 2 - 4 * t ^ 2))
                    Else
                        Cc = (0.5 / (t ^ 2)) + 0.07
                    End If
                End If
                '*** Fig.6 Axial Capacity of Longitudinal Stiffeners
                sigyRd = (1.3 * t1 / L * Math.Sqrt((E / ReH)) + Cc * (1 - 1.3 * t1 / L * Math.Sqrt((E / ReH)))) * ReH * Cx / gm
                Sigysd = Math.Abs(Sigysd)
                eta = Sigysd / sigyRd
                dnvP.resBuckling(0) = "UF = Sigy/SigyRd = "
                dnvP.resBuckling(1) = Format(Sigysd, "0.0") & "/" & Format(sigyRd, "0.0") & " = "
                dnvP.resBuckling(2) = Format(eta, "0.00")
                dnvP.resBuckling(3) = " < " & Format(ufAllowRP, "0.00") + "  (Ch 6.3)"
                dnvP.resBuckling(4) = ufAllowRP

            Case 3
                k = 70
                '*** 6.4 Shear Check
                '*** Fig.7 tau_k Shear Buckling Coefficient for Web of Longitudinal Girder
                tau_k = 5.34 + 4 * (s / L) ^ 2            'Fig.7
                '*** DNV 1-1, Ch 6, 5, 4.2
                t = 0.795 * s / t1 * Math.Sqrt(ReH / E / tau_k)
                If t <= 0.8 Then
                    Ck = 1
                ElseIf t <= 1.2 Then
                    Ck = 1 - 0.625 * (t - 0.8)                                  'Fig.8
                Else
                    Ck = 0.9 / t
                End If
                tau_Rd = (Ck / gm) * ReH / Math.Sqrt(3)                         '6.8.4.2 
                eta = Math.Abs(tau) / tau_Rd
                dnvP.resBuckling(0) = "UF = Tau/TauRd = "
                dnvP.resBuckling(1) = Format(tau, "0.0") & "/" & Format(tau_Rd, "0.0") & " = "
                dnvP.resBuckling(2) = Format(eta, "0.00")
                dnvP.resBuckling(3) = " < " & Format(ufAllowRP, "0.00") + "  (Ch 6.4)"
                dnvP.resBuckling(4) = ufAllowRP

            ' Both directions are uniform here. A direction that is not compressive keeps its
            ' plain yield resistance ReH/gm, through eta_t = 1 for x and the override below for y.
            Case 4
                k = 5.4
                t = 0.525 * s / t1 * Math.Sqrt((ReH / E))
                If t <= 0.673 Then
                    eta_t = 1
                Else
                    eta_t = (t - 0.22) / (t ^ 2)
                End If
                If eta_t > 1 Then eta_t = 1
                If Sigxsd >= 0 Then eta_t = 1
                sigxRd = eta_t * ReH / gm
                lamda = 0.05 * s / t1 - 0.75        'Slenderness ratio-Fig.3
                If lamda < 0 Then lamda = 0
                '*** 6.3.2 Reduction Factor Cx
                If pdSd = 0 Then
                    Cx = 1
                Else
                    If pdm <= 2 * (t1 / s) ^ 2 * ReH Then
                        Cx = 1
                    Else
                        Cx = 1 - lamda * (pdSd / ReH - 2 * (t1 / s) ^ 2)
                    End If
                End If
                If Cx < 0 Then Cx = 0
                '*** 6.3.2 Slenderness Ratio lamdap
                '*** Fig.5 Coefficient (not formular)
                'Notes ken = 1 for longitudinal stiffeners
                '***-Fig.4
                t = (1.1 * s / t1) * Math.Sqrt((ReH / E))
                betaC = 0.21 * (t - 0.2)                          'Fig.5
                If t <= 0.2 Then
                    Cc = 1
                Else
                    If t < 2 Then
                        phiE = 1 + betaC + t ^ 2
                        Cc = (0.5 / t ^ 2) * (phiE - Math.Sqrt(phiE ^ 2 - 4 * t ^ 2))
                    Else
                        Cc = (0.5 / (t ^ 2)) + 0.07
                    End If
                End If
                '*** Fig.6 Axial Capacity of Longitudinal Stiffeners
                sigyRd = (1.3 * t1 / L * Math.Sqrt((E / ReH)) + Cc * (1 - 1.3 * t1 / L * Math.Sqrt((E / ReH)))) * ReH * Cx / gm
                If Sigysd >= 0 Then sigyRd = ReH / gm
                ' The Ck curve depends only on the sign of Sigysd. A non-negative value uses 1 -
                ' 0.625(t - 0.8) and then 0.9/t; a compressive value uses 1 - 0.8(t - 0.8) and
                ' then 1/t^2. At t = 0.906 these give 0.934 and 0.915.
                If Sigysd >= 0 Then
                    '*** 6.4 Shear Check
                    '*** Fig.7 tau_k Shear Buckling Coefficient for Web of Longitudinal Girder
                    tau_k = 5.34 + 4 * (s / L) ^ 2            'Fig.7
                    '*** DNV 1-1, Ch 6, 5, 4.2
                    t = 0.795 * s / t1 * Math.Sqrt(ReH / E / tau_k)
                    If t <= 0.8 Then
                        Ck = 1
                    ElseIf t <= 1.2 Then
                        Ck = 1 - 0.625 * (t - 0.8)                                  'Fig.8
                    Else
                        Ck = 0.9 / t
                    End If
                    tau_Rd = (Ck / gm) * ReH / Math.Sqrt(3)                         '6.8.4.2 
                Else
                    '*** 6.4 Shear Check
                    '*** Fig.7 tau_k Shear Buckling Coefficient for Web of Longitudinal Girder
                    tau_k = 5.34 + 4 * (s / L) ^ 2            'Fig.7
                    '*** DNV 1-1, Ch 6, 5, 4.2
                    t = 0.795 * s / t1 * Math.Sqrt(ReH / E / tau_k)
                    If t <= 0.8 Then
                        Ck = 1
                    ElseIf t <= 1.2 Then
                        Ck = 1 - 0.8 * (t - 0.8)                                  'Fig.8
                    Else
                        Ck = 1 / t ^ 2
                    End If
                    tau_Rd = (Ck / gm) * ReH / Math.Sqrt(3)                         '6.8.4.2 
                End If
                'Interaction Sigma-Tau, DNV OS-C101 Ch 6 Section 5.6 (6.5.82)
                If Sigxsd >= 0 Or Sigysd >= 0 Then
                    a = 1
                Else
                    If (s / t1) <= 120 Then
                        a = 1 - s / 120 / t1
                    Else
                        a = 0
                    End If
                End If
                ' Flipping both signs does not change eta, because the squares and the product of
                ' the two ratios are unchanged. It only shows compression as positive in the
                ' report and in the dnvP.sigysd stored at the end.
                Sigxsd = -Sigxsd
                Sigysd = -Sigysd
                ' Example: ratios 0.5 and 0.3 with a = 0.444 and no shear give 0.25 + 0.09 -
                ' 0.444*0.15 = 0.273.
                eta = (Sigxsd / sigxRd) ^ 2 + (Sigysd / sigyRd) ^ 2
                eta = eta - a * (Sigxsd / sigxRd) * (Sigysd / sigyRd)
                eta = eta + (tau / tau_Rd) ^ 2
                dnvP.resBuckling(0) = "UF = (Sigx/SigxRd)^2+(Sigy/SigyRd)^2"
                dnvP.resBuckling(0) = dnvP.resBuckling(0) & "-ci(Sigx/SigxRd)(Sigy/SigyRd)+(Tau/TauRd)^2 = "
                dnvP.resBuckling(1) = "(" & Format(Sigxsd, "0.0") & "/" & Format(sigxRd, "0.0") & ")^2"
                dnvP.resBuckling(1) = dnvP.resBuckling(1) & "+(" & Format(Sigysd, "0.0") & "/" & Format(sigyRd, "0.0") & ")^2"
                dnvP.resBuckling(1) = dnvP.resBuckling(1) & "-" & Format(a, "0.00")
                dnvP.resBuckling(1) = dnvP.resBuckling(1) & "(" & Format(Sigxsd, "0.0") & "/" & Format(sigxRd, "0.0") & ")"
                dnvP.resBuckling(1) = dnvP.resBuckling(1) & "(" & Format(Sigysd, "0.0") & "/" & Format(sigyRd, "0.0") & ")"
                dnvP.resBuckling(1) = dnvP.resBuckling(1) & "+(" & Format(tau, "0.0") & "/" & Format(tau_Rd, "0.0") & ")^2 = "
                dnvP.resBuckling(2) = Format(eta, "0.00")
                dnvP.resBuckling(3) = " < " & Format(ufAllowRP, "0.00") + "  (Ch 6.5)"
                dnvP.resBuckling(4) = ufAllowRP

            ' Cd follows psi. psi = 0.5 gives 8.2/1.55 = 5.29, psi = 0 takes the middle branch and
            ' gives 7.81, and psi = -1 gives 5.98*4 = 23.9.
            Case 5
                k = 42
                '*** Buckling about reduction factor alphacr
                If psi > 0 Then
                    Cd = 8.2 / (psi + 1.05)
                ElseIf psi <= -1 Then
                    Cd = 5.98 * (1 - psi) ^ 2
                Else
                    Cd = 7.81 - 6.29 * psi + 9.78 * psi ^ 2
                End If
                '** 6.2.3.3 Elastic Buckling Stress and 6.2.3.4 Actual Buckling Stress in Direction of Long Side
                t = (s / t1) / 28.4 / eps / Math.Sqrt(Cd)
                If t <= 0.673 Then
                    eta_t = 1
                Else
                    eta_t = (t - 0.055 * (3 + psi)) / (t ^ 2)
                End If
                If eta_t > 1 Then eta_t = 1
                sigxRd = eta_t * ReH / gm
                Sigxsd = Math.Abs(Sigxsd)
                eta = Sigxsd / sigxRd
                dnvP.resBuckling(0) = "UF = Sigx/SigxRd = "
                dnvP.resBuckling(1) = Format(Sigxsd, "0.0") & "/" & Format(sigxRd, "0.0") & " = "
                dnvP.resBuckling(2) = Format(eta, "0.00")
                dnvP.resBuckling(3) = " < " & Format(ufAllowRP, "0.00") + "  (Ch 6.6)"
                dnvP.resBuckling(4) = ufAllowRP

            ' The calculation is the same as Case 2; only the label written to the report differs.
            Case 6
                k = 5.4
                '*** DNV 1-1, Ch 6, 5, 5.1
                '*** 6.3.2 Buckling Reduction factor, Ch 6.5.6.2 for sigx_a>0, etc.
                lamda = 0.05 * s / t1 - 0.75        'Slenderness ratio-Fig.3
                If lamda < 0 Then lamda = 0
                '*** 6.3.2 Reduction Factor Cx
                If pdSd = 0 Then
                    Cx = 1
                Else
                    If pdm <= 2 * (t1 / s) ^ 2 * ReH Then
                        Cx = 1
                    Else
                        Cx = 1 - lamda * (pdSd / ReH - 2 * (t1 / s) ^ 2)
                    End If
                End If
                If Cx < 0 Then Cx = 0
                '*** 6.3.2 Slenderness Ratio lamdap
                '*** Fig.5 Coefficient (not formular)
                'Notes ken = 1 for longitudinal stiffeners
                '***-Fig.4
                t = (1.1 * s / t1) * Math.Sqrt((ReH / E))
                betaC = 0.21 * (t - 0.2)                          'Fig.5
                If t <= 0.2 Then
                    Cc = 1
                Else
                    If t < 2 Then
                        phiE = 1 + betaC + t ^ 2
                        Cc = (0.5 / t ^ 2) * (phiE - Math.Sqrt(phiE ^ 2 - 4 * t ^ 2))
                    Else
                        Cc = (0.5 / (t ^ 2)) + 0.07
                    End If
                End If
                '*** Fig.6 Axial Capacity of Longitudinal Stiffeners
                sigyRd = (1.3 * t1 / L * Math.Sqrt((E / ReH)) + Cc * (1 - 1.3 * t1 / L * Math.Sqrt((E / ReH)))) * ReH * Cx / gm
                Sigysd = Math.Abs(Sigysd)
                eta = Sigysd / sigyRd
                dnvP.resBuckling(0) = "UF = SigySd/SigyRd = "
                dnvP.resBuckling(1) = Format(Sigysd, "0.0") & "/" & Format(sigyRd, "0.0") & " = "
                dnvP.resBuckling(2) = Format(eta, "0.00")
                dnvP.resBuckling(3) = " < " & Format(ufAllowRP, "0.00") + "  (Ch 6.3/6.8)"
                dnvP.resBuckling(4) = ufAllowRP

            ' The gradient case combines the Case 5 x resistance, the Case 2 y resistance, and the
            ' Case 4 shear and interaction. A direction is reset to plain yield only when both of
            ' its raw end stresses are non-negative.
            Case 7
                k = 5.4
                '*** Buckling about reduction factor alphacr
                If psi > 0 Then
                    Cd = 8.2 / (psi + 1.05)
                ElseIf psi <= -1 Then
                    Cd = 5.98 * (1 - psi) ^ 2
                Else
                    Cd = 7.81 - 6.29 * psi + 9.78 * psi ^ 2
                End If
                '** 6.2.3.3 Elastic Buckling Stress and 6.2.3.4 Actual Buckling Stress in Direction of Long Side
                t = (s / t1) / 28.4 / eps / Math.Sqrt(Cd)
                If t <= 0.673 Then
                    eta_t = 1
                Else
                    eta_t = (t - 0.055 * (3 + psi)) / (t ^ 2)
                End If
                If eta_t > 1 Then eta_t = 1
                If sigx_a >= 0 And sigx_b >= 0 Then eta_t = 1
                sigxRd = eta_t * ReH / gm

                lamda = 0.05 * s / t1 - 0.75        'Slenderness ratio-Fig.3
                If lamda < 0 Then lamda = 0
                '*** 6.3.2 Reduction Factor Cx
                If pdSd = 0 Then
                    Cx = 1
                Else
                    If pdm <= 2 * (t1 / s) ^ 2 * ReH Then
                        Cx = 1
                    Else
                        Cx = 1 - lamda * (pdSd / ReH - 2 * (t1 / s) ^ 2)
                    End If
                End If
                If Cx < 0 Then Cx = 0
                '*** 6.3.2 Slenderness Ratio lamdap
                '*** Fig.5 Coefficient (not formular)
                'Notes ken = 1 for longitudinal stiffeners
                '***-Fig.4
                t = (1.1 * s / t1) * Math.Sqrt((ReH / E))
                betaC = 0.21 * (t - 0.2)                          'Fig.5
                If t <= 0.2 Then
                    Cc = 1
                Else
                    If t < 2 Then
                        phiE = 1 + betaC + t ^ 2
                        Cc = (0.5 / t ^ 2) * (phiE - Math.Sqrt(phiE ^ 2 - 4 * t ^ 2))
                    Else
                        Cc = (0.5 / (t ^ 2)) + 0.07
                    End If
                End If
                '*** Fig.6 Axial Capacity of Longitudinal Stiffeners
                sigyRd = (1.3 * t1 / L * Math.Sqrt((E / ReH)) + Cc * (1 - 1.3 * t1 / L * Math.Sqrt((E / ReH)))) * ReH * Cx / gm
                If sigy_a >= 0 And sigy_c >= 0 Then sigyRd = ReH / gm


                If Sigysd >= 0 Then
                    '*** 6.4 Shear Check
                    '*** Fig.7 tau_k Shear Buckling Coefficient for Web of Longitudinal Girder
                    tau_k = 5.34 + 4 * (s / L) ^ 2            'Fig.7
                    '*** DNV 1-1, Ch 6, 5, 4.2
                    t = 0.795 * s / t1 * Math.Sqrt(ReH / E / tau_k)
                    If t <= 0.8 Then
                        Ck = 1
                    ElseIf t <= 1.2 Then
                        Ck = 1 - 0.625 * (t - 0.8)                                  'Fig.8
                    Else
                        Ck = 0.9 / t
                    End If
                    tau_Rd = (Ck / gm) * ReH / Math.Sqrt(3)                         '6.8.4.2 
                Else
                    '*** 6.4 Shear Check
                    '*** Fig.7 tau_k Shear Buckling Coefficient for Web of Longitudinal Girder
                    tau_k = 5.34 + 4 * (s / L) ^ 2            'Fig.7
                    '*** DNV 1-1, Ch 6, 5, 4.2
                    t = 0.795 * s / t1 * Math.Sqrt(ReH / E / tau_k)
                    If t <= 0.8 Then
                        Ck = 1
                    ElseIf t <= 1.2 Then
                        Ck = 1 - 0.8 * (t - 0.8)                                  'Fig.8
                    Else
                        Ck = 1 / t ^ 2
                    End If
                    tau_Rd = (Ck / gm) * ReH / Math.Sqrt(3)                         '6.8.4.2 
                End If

                'Interaction Sigma-Tau, DNV OS-C101 Ch 6 Section 5.6 (6.5.82)
                If Sigxsd >= 0 Or Sigysd >= 0 Then
                    a = 1
                Else
                    If (s / t1) <= 120 Then
                        a = 1 - s / 120 / t1
                    Else
                        a = 0
                    End If
                End If
                ' As in Case 4, the sign flip leaves eta unchanged and only affects the report and
                ' the stored sigysd.
                Sigxsd = -Sigxsd
                Sigysd = -Sigysd
                eta = (Sigxsd / sigxRd) ^ 2 + (Sigysd / sigyRd) ^ 2
                eta = eta - a * (Sigxsd / sigxRd) * (Sigysd / sigyRd)
                eta = eta + (tau / tau_Rd) ^ 2
                dnvP.resBuckling(0) = "UF = (Sigx/SigxRd)^2+(Sigy/SigyRd)^2"
                dnvP.resBuckling(0) = dnvP.resBuckling(0) & "-ci(Sigx/SigxRd)(Sigy/SigyRd)+(Tau/TauRd)^2 = "
                dnvP.resBuckling(1) = "(" & Format(Sigxsd, "0.0") & "/" & Format(sigxRd, "0.0") & ")^2"
                dnvP.resBuckling(1) = dnvP.resBuckling(1) & "+(" & Format(Sigysd, "0.0") & "/" & Format(sigyRd, "0.0") & ")^2"
                dnvP.resBuckling(1) = dnvP.resBuckling(1) & "-" & Format(a, "0.00")
                dnvP.resBuckling(1) = dnvP.resBuckling(1) & "(" & Format(Sigxsd, "0.0") & "/" & Format(sigxRd, "0.0") & ")"
                dnvP.resBuckling(1) = dnvP.resBuckling(1) & "(" & Format(Sigysd, "0.0") & "/" & Format(sigyRd, "0.0") & ")"
                dnvP.resBuckling(1) = dnvP.resBuckling(1) & "+(" & Format(tau, "0.0") & "/" & Format(tau_Rd, "0.0") & ")^2 = "
                dnvP.resBuckling(2) = Format(eta, "0.00")
                dnvP.resBuckling(3) = " < " & Format(ufAllowRP, "0.00") + "  (Ch 6.5)"
                dnvP.resBuckling(4) = ufAllowRP
            ' Only text slots 0 to 3 are cleared; index 4 is not written here.
            Case 8
                dnvP.resBuckling(0) = "No Buckling "
                dnvP.resBuckling(1) = ""
                dnvP.resBuckling(2) = ""
                dnvP.resBuckling(3) = ""

        End Select


        '****************************************
        '*** 7.2.3 Prying Action

        '*** Effective width, Fig.18, Case sigx>0 and sigx<0
        Dim cx1, bc, beff, bhole, be1, be2, bComp As Single
        ' When neither x end is compressive, no widths are computed. The width locals stay 0, so
        ' every stored width is 0 and cx becomes 1.
        If sigx_a >= 0 And sigx_b >= 0 Then
            eta_t = 1
        Else
            '*** Ch 6.2.3.8 Reduction ...
            If psi >= 0 Then
                ' eta_t is the reduction left in it by the buckling case above. For example, eta_t
                ' 0.675, s 800 and psi 0.5 give bc = 540, beff = 2/4.5*540 = 240 and bhole = 300.
                bc = eta_t * s
                beff = (2 / (5 - psi)) * bc
                bhole = bc - beff
                cx1 = 0
                bComp = s
                If sigx_a < sigx_b Then
                    be1 = beff
                    be2 = s - bhole
                Else
                    be1 = bhole
                    be2 = s - beff
                End If
            Else
                ' With a stress reversal only the compressed part s/(1 - psi) is reduced. For
                ' example, psi -0.5 and s 800 give bComp = 533, and with eta_t = 1 the result is
                ' beff = 213, bhole = 320 and cx1 = 267.
                bComp = s / (1 - psi)
                bc = eta_t * bComp
                beff = 0.4 * bc
                bhole = 0.6 * bc
                cx1 = s - bComp
                If sigx_a < sigx_b Then
                    be1 = beff
                    be2 = bComp - bhole
                Else
                    be1 = cx1 + bhole
                    be2 = s - beff
                End If
            End If
        End If

        ' Stored fields take bComp, bc, bc minus bc (written as dnvP.bc - dnvP.beff), beff and
        ' bhole in that order.
        dnvP.bc = bComp
        dnvP.beff = bc                                  'beff partially efficient
        dnvP.bhole = dnvP.bc - dnvP.beff                'bchole partially ineffective
        dnvP.be1 = beff
        dnvP.be2 = bhole
        dnvP.cx = eta_t
        ' ax records xLen after any move caused by the 0.75 cap in the y design-stress step.
        dnvP.ax = xLen
        ' The stored sigysd is whatever the buckling case left. It is the absolute value in Cases
        ' 2 and 6, sign-flipped in Cases 4 and 7, and the interpolated or mean value otherwise.
        dnvP.sigysd = Sigysd

    End Sub



End Module
