Imports Globals

Public Module DnvPlateCalculator2
    ''' <summary>
    ''' The material step runs first so that Mat.fyk is filled. Its result is cast back into
    ''' GlobalStipla.dnvP2, which calc_control then updates in place.
    ''' </summary>
    Public Sub calcDnvP2()


        Dim R = Material.mMaterial.CalcMaterialStipla(GlobalStipla.dnvP2)

        GlobalStipla.dnvP2 = CType(R, GlobalStipla.sStipla)

        calc_control(GlobalStipla.dnvP2)
    End Sub

    ''' <summary>
    ''' Classifies the axial stress pattern from the two end stresses sigxA and sigxB. It computes a
    ''' buckling reduction chi and the unity factor, then writes the result text and the effective
    ''' widths into dnvP.
    ''' </summary>
    Public Sub calc_control(ByRef dnvP As GlobalStipla.sStipla)
        Dim sigxD As Single

        ' Circumferential membrane stress
        Dim Lc As Single ' Distance between girders
        Lc = dnvP.s

        ' Unstiffened cylindrical shell 
        Dim t As Single
        t = dnvP.t

        ' Axial membrane stress 
        Dim sigxA As Single, sigxB As Single
        sigxA = dnvP.sigxA
        sigxB = dnvP.sigxB

        ' The minimum end stress is the most compressive one. It is used only for the optional
        ' epsilon scaling.
        sigxD = Math.Min(sigxA, sigxB)


        ' Buckling part 

        'Tension and compressive axial forces

        ' Material
        Dim fyk As Single
        fyk = dnvP.Mat.fyk

        Dim E As Single
        E = GlobalMaterial.MatSteel.Ek
        Dim epsilon As Single
        ' For example, fyk 235 gives epsilon 1, and fyk 355 gives sqrt(0.662) = 0.814.
        epsilon = (Math.Sqrt(Math.Abs(235 / fyk)))

        ' Material factor
        Dim gm As Single
        gm = GlobalSetupStipla.SetupStipla.gm

        ' Under LRFD the allowable unity factor is 1; otherwise it is n0Basic*gm.
        If GlobalSetupStipla.SetupStipla.respLRFD Then
            GlobalParameter.ufAllowRP = 1
        Else
            GlobalParameter.ufAllowRP = GlobalSetupStipla.SetupStipla.n0Basic * GlobalSetupStipla.SetupStipla.gm
        End If

        ' If sigxD is 0, this scaling makes epsilon infinite and lambdap 0.
        If dnvP.respEpsilon Then
            epsilon = epsilon * (Math.Sqrt(Math.Abs((fyk / gm) / sigxD)))
        End If

        Dim sigxj As Single
        Dim xx As Single
        Dim Cn As Single
        Dim chi As Single
        Dim lambdap As Single
        Dim sigmeq As Single
        Dim sigm1 As Single
        Dim sigm2 As Single
        Dim UFxp As Single


        'Check buckling
        Dim posx As Integer

        Dim sigxm As Single
        ' Stress ratio and governing end stress
        If sigxA >= sigxB Then
            If sigxB <> 0 Then
                xx = sigxA / sigxB
            Else
                xx = 1
            End If
            sigxm = sigxB
        Else
            If sigxA <> 0 Then
                xx = sigxB / sigxA
            Else
                xx = 1
            End If
            sigxm = sigxA
        End If

        ' posx 1 means both ends compressive with B governing, and 3 means A governing. 2 and 4
        ' mean mixed signs. 5 means no compression, including both ends 0.
        If (sigxA >= 0) And (sigxB >= 0) Then
            posx = 5
        ElseIf ((sigxA <= 0) And (sigxB <= 0)) Then
            If sigxB <= sigxA Then
                posx = 1
            ElseIf sigxA < sigxB Then
                posx = 3
            End If
        ElseIf (sigxA >= 0 And sigxB < 0) Then
            posx = 2
        ElseIf (sigxA < 0 And sigxB >= 0) Then
            posx = 4
        Else
            posx = 5
        End If

        Select Case posx
            Case 1 To 2
                ' Buckling due to tension and computation case quasi tension
                'amd due to compression and equal to ends of cylindrical shell
                If (xx > -3 And xx <= 1) Then
                    Cn = 0.57 - 0.21 * xx + 0.07 * xx ^ 2
                Else
                    Cn = 1
                End If
                ' For example, Lc 700, t 10, epsilon 1 and Cn 0.4825 give lambdap = 2.465/0.695 =
                ' 3.55. Then chi = 3.36/12.6 = 0.27. At lambdap 0.749 the formula gives exactly 1,
                ' so chi is continuous.
                lambdap = Lc / t / 28.4 / epsilon / (Math.Sqrt(Cn))

                If lambdap <= 0.749 Then
                    chi = 1
                Else
                    chi = (lambdap - 0.188) / lambdap ^ 2
                End If

                sigxj = chi * fyk / gm
                sigxm = Math.Abs(sigxm)

                ' Calculate Unity factors
                UFxp = sigxm / sigxj
                dnvP.resBuckling(0) = "UF = Sigx/SigxRd = "
                dnvP.resBuckling(1) = Format(sigxm, "0.0") & "/" & Format(sigxj, "0.0") & " = "
                dnvP.resBuckling(2) = Format(UFxp, "0.00")
                dnvP.resBuckling(3) = " < " & Format(GlobalParameter.ufAllowRP, "0.00") & "  (Ch 6.7)"
                dnvP.resBuckling(4) = GlobalParameter.ufAllowRP


                ' With xx ≤ 0, sigmeq = Lc/(1 - xx); for example, xx -1 halves Lc. In this case
                ' sigm1 adds back the remaining Lc - sigmeq.
                If xx > 0 Then
                    sigm2 = chi * Lc
                    sigm1 = sigm2
                    sigmeq = Lc
                Else
                    sigmeq = Lc / (1 - xx)
                    sigm2 = chi * sigmeq
                    sigm1 = Lc - sigmeq + sigm2
                End If

            Case 3 To 4
                ' Buckling due to compression
                If xx >= 0 Then
                    ' For xx below 0, the quadratic raises Cn, which lowers lambdap. For example,
                    ' xx -1 gives 1.7 + 5 + 17.1 = 23.8.
                    Cn = 0.578 / (0.34 + xx)
                Else
                    Cn = 1.7 - 5 * xx + 17.1 * xx ^ 2
                End If
                lambdap = Lc / t / 28.4 / epsilon / Math.Sqrt(Cn)

                If lambdap <= 0.749 Then
                    chi = 1
                Else
                    chi = (lambdap - 0.188) / lambdap ^ 2
                End If

                sigxj = chi * fyk / gm
                sigxm = Math.Abs(sigxm)

                ' Calculate Unity Factrs
                UFxp = sigxm / sigxj
                dnvP.resBuckling(0) = "UF = Sigx/SigxRd = "
                dnvP.resBuckling(1) = Format(sigxm, "0.0") & "/" & Format(sigxj, "0.0") & " = "
                dnvP.resBuckling(2) = Format(UFxp, "0.00")
                dnvP.resBuckling(3) = " < " & Format(GlobalParameter.ufAllowRP, "0.00") & "  (Ch 6.7)"
                dnvP.resBuckling(4) = GlobalParameter.ufAllowRP


                If xx > 0 Then
                    sigm2 = chi * Lc
                    sigm1 = sigm2
                    sigmeq = Lc
                Else
                    sigmeq = Lc / (1 - xx)
                    sigm2 = chi * sigmeq
                    sigm1 = sigm2
                End If

            Case 5
                ' sigm1, sigm2, sigmeq and chi keep their zero defaults here, so bhole, be1 and cx
                ' become 0. resBuckling(4) is left unchanged.
                dnvP.resBuckling(0) = "No Buckling "
                dnvP.resBuckling(1) = ""
                dnvP.resBuckling(2) = "0"
                dnvP.resBuckling(3) = ""

        End Select


        dnvP.bhole = sigmeq - sigm2
        dnvP.be1 = sigm1
        ' l is always twice s, whatever the stress case.
        dnvP.l = 2 * dnvP.s
        dnvP.cx = chi

    End Sub

End Module
