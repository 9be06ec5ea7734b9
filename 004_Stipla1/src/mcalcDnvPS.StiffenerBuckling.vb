Imports Globals
Imports Globals.GlobalParameter
Imports Globals.GlobalStipla

Partial Public Module mcalcDnvPS
    ''' <summary>
    ''' Runs the buckling check for one stiffened panel, using module-level inputs and results and
    ''' copying the buckling length and moment factors into dnv. It first derives buckling lengths
    ''' from lateral pressure, then three torsional strengths (fr, fr04, fr08) and two column
    ''' strengths (fks, fkp), all through the same square-root reduction curve. Axial and bending
    ''' resistances and the moments from psd ± p0 are then set before the continuous or sniped
    ''' positive and negative routines run. Finally it takes the largest partial factor as ufMaxB
    ''' and fills the ResPS report lines for shear, stiffener inertia and deflection.
    ''' </summary>
    Public Sub CalcStiffBuck(ByRef dnv As GlobalStipla.sStipla)
        Dim fyEff As Single
        Dim p As Single
        Dim q As Single
        Dim stiffcontact As Single
        Dim lamdaTors, lks_temp, stTEMP As Single
        Dim mu, phi As Single
        Dim resultText As String
        Dim mc As Single

        ' -2 is below any utilisation, so a factor that no routine below writes cannot win the
        ' maximum taken at the end.
        uf1s = -2
        uf1p = -2
        uf2s = -2
        uf2p = -2

        If responsecont = 0 Then
            lk = lkc
        Else
            lk = lks
        End If

        c0 = GlobalVariables.pi ^ 2 * E / 12 / 0.91
        stiffcontact = E / 2.6


        ' The smaller of wep and wes is used, so pf is set by the weaker side.
        If wep < wes Then
            p = wep
        Else
            p = wes
        End If

        pf = 12 * p * fys / (l ^ 2 * gm * sm)
        ' lkr shrinks linearly with |psd/pf|: psd/pf = 0.4 gives lkr = 0.8·l.
        lkr = l * (1 - 0.5 * Math.Abs(psd / pf))

        ' Floors lkr at half of l, which is reached once |psd/pf| is 1 or more.
        If lkr < 0.5 * l Then lkr = 0.5 * l

        ' Defaults apply only when the matching flag is 0; otherwise lkc, mcf, mcs, lks and msf
        ' keep the values already held.
        If responsecontrec = 0 Then
            lkc = lkr
            mcf = 24
            mcs = 12
        End If
        If responsesnipedrec = 0 Then
            lks = l
            msf = 8
        End If


        ' Chosen again after the defaults above, so lk reflects any lkc or lks just set.
        If responsecont = 0 Then
            lk = lkc
        Else
            lk = lks
        End If

        dnv.lk = lk
        dnv.mc1 = mcs
        dnv.mc2 = mcf
        dnv.ms2 = msf

        ' q is the mean of ufp1 and ufp2, capped at 1, and is kept as ufpdet.
        q = (ufp1 + ufp2) / 2
        If q > 1 Then q = 1
        ufpdet = q


        ' For types 4 and 5 stTEMP is 0, so cc uses the full sth.
        If responsestiff = 4 Or responsestiff = 5 Then
            stTEMP = 0
        Else
            stTEMP = sttf
        End If


        ' cc scales with √(1−q) and is 0 once q reaches 1. beta then goes from 1 (cc = 0) towards
        ' 3; for example, cc = 0.2 gives 0.8/0.4 = 2.
        If q < 1 Then
            cc = (sth - stTEMP) / sm * (t / sttw) ^ 3 * Math.Sqrt(1 - q)
        Else
            cc = 0
        End If


        fe = GlobalVariables.pi ^ 2 * E * ie ^ 2 / lk ^ 2
        beta = (3 * cc + 0.2) / (cc + 0.2)

        ' Type 9 subtracts two sttf from sth, and types 4 and 5 use no flange terms. Other types
        ' leave fet untouched, but only types below 7 or equal to 9 read it.
        Select Case responsestiff
            Case 0 To 3, 6
                fet = beta * (staw + (sttf / sttw) ^ 2 * staf) * stiffcontact * (sttw / (sth - sttf)) ^ 2 / (staw + 3 * staf)
                fet = fet + GlobalVariables.pi ^ 2 * E * stiz / (staw / 3 + staf) / lt / lt
            Case 9
                fet = beta * (staw + (sttf / sttw) ^ 2 * staf) * stiffcontact * (sttw / (sth - 2 * sttf)) ^ 2 / (staw + 3 * staf)
                fet = fet + GlobalVariables.pi ^ 2 * E * stiz / (staw / 3 + staf) / lt / lt
            Case 4 To 5
                fet = (beta + 2 * (sth / lt) ^ 2) * stiffcontact * (sttw / sth) ^ 2
        End Select

        ' For lamdaTors ≤ 0.6 the full fys holds. Above that, with phi = 1 + mu + λ²: at λ = 1,
        ' phi = 2.14, √(4.5796−4) ≈ 0.761, so fr ≈ 0.689·fys.
        If responsestiff < 7 Or responsestiff = 9 Then
            lamdaTors = Math.Sqrt(fys / fet)
            mu = 0.35 * (lamdaTors - 0.6)
            phi = 1 + mu + lamdaTors ^ 2
            If lamdaTors > 0.6 Then
                fr = fys * (phi - Math.Sqrt(phi ^ 2 - 4 * lamdaTors ^ 2)) / 2 / lamdaTors ^ 2
            Else
                fr = fys
            End If
        Else
            fr = fys
        End If


        ' Same curve form with threshold 0.2 and factor 0.34 + 0.08·zt/ie, applied to fr rather
        ' than fys, gives fks.
        lamdast = Math.Sqrt(fr / fe)
        mu = (0.34 + 0.08 * zt / ie) * (lamdast - 0.2)
        phi = 1 + mu + lamdast ^ 2
        If lamdast > 0.2 Then
            fks = fr * (phi - Math.Sqrt(phi ^ 2 - 4 * lamdast ^ 2)) / 2 / lamdast ^ 2
        Else
            fks = fr
        End If


        ' Repeats the torsional strength with length min(lt, 0.4·l) to get fr04, which feeds
        ' ms1rd.
        If lt < 0.4 * l Then
            lks_temp = lt
        Else
            lks_temp = 0.4 * l
        End If

        Select Case responsestiff
            Case 0 To 3, 6
                fet = beta * (staw + (sttf / sttw) ^ 2 * staf) * stiffcontact * (sttw / (sth - sttf)) ^ 2 / (staw + 3 * staf)
                fet = fet + GlobalVariables.pi ^ 2 * E * stiz / (staw / 3 + staf) / lks_temp ^ 2
            Case 9
                fet = beta * (staw + (sttf / sttw) ^ 2 * staf) * stiffcontact * (sttw / (sth - 2 * sttf)) ^ 2 / (staw + 3 * staf)
                fet = fet + GlobalVariables.pi ^ 2 * E * stiz / (staw / 3 + staf) / lks_temp ^ 2
            Case 4 To 5
                fet = (beta + 2 * (sth / lks_temp) ^ 2) * stiffcontact * (sttw / sth) ^ 2
        End Select


        If (responsestiff < 7) Or (responsestiff = 9) Then
            lamdaTors = Math.Sqrt(fys / fet)
            mu = 0.35 * (lamdaTors - 0.6)

            phi = 1 + mu + lamdaTors ^ 2
            If lamdaTors > 0.6 Then
                fr04 = fys * (phi - Math.Sqrt(phi ^ 2 - 4 * lamdaTors ^ 2)) / 2 / lamdaTors ^ 2
            Else
                fr04 = fys
            End If
        Else
            fr04 = fys
        End If
        '---------------3.1.1.4------------------------------------------------
        If lt < 0.8 * l Then
            lks_temp = lt
        Else
            lks_temp = 0.8 * l
        End If

        ' Same again with min(lt, 0.8·l) for fr08, which feeds ms2rd.
        Select Case responsestiff
            Case 0 To 3, 6
                fet = beta * (staw + (sttf / sttw) ^ 2 * staf) * stiffcontact * (sttw / (sth - sttf)) ^ 2 / (staw + 3 * staf)
                fet = fet + GlobalVariables.pi ^ 2 * E * stiz / (staw / 3 + staf) / lks_temp ^ 2
            Case 9
                fet = beta * (staw + (sttf / sttw) ^ 2 * staf) * stiffcontact * (sttw / (sth - 2 * sttf)) ^ 2 / (staw + 3 * staf)
                fet = fet + GlobalVariables.pi ^ 2 * E * stiz / (staw / 3 + staf) / lks_temp ^ 2
            Case 4 To 5
                fet = (beta + 2 * (sth / lks_temp) ^ 2) * stiffcontact * (sttw / sth) ^ 2
        End Select


        If responsestiff < 7 Or responsestiff = 9 Then
            lamdaTors = Math.Sqrt(fys / fet)
            mu = 0.35 * (lamdaTors - 0.6)

            phi = 1 + mu + lamdaTors ^ 2
            If lamdaTors > 0.6 Then
                fr08 = fys * (phi - Math.Sqrt(phi ^ 2 - 4 * lamdaTors ^ 2)) / 2 / lamdaTors ^ 2
            Else
                fr08 = fys
            End If
        Else
            fr08 = fys
        End If

        ' Area-weighted yield: sta = 2000, t·se = 6000, fys = 355 and fyp = 235 give
        ' 2,120,000/8000 = 265.
        fyEff = (fyp * t * se + fys * sta) / (sta + t * se)

        ' The plate-side column curve uses fyEff and zp in place of fr and zt.
        lamdapl = Math.Sqrt(fyEff / fe)
        mu = (0.34 + 0.08 * zp / ie) * (lamdapl - 0.2)

        phi = 1 + mu + lamdapl ^ 2
        If lamdapl > 0.2 Then
            fkp = fyEff * (phi - Math.Sqrt(phi ^ 2 - 4 * lamdapl ^ 2)) / 2 / lamdapl ^ 2
        Else
            fkp = fyEff
        End If

        ' mc depends on the end condition and scales both c01 and c02.
        If responsecont = 0 Then
            mc = 13.3
        Else
            mc = 8.9
        End If

        ' kc and c0 are formed separately for spacings s1 and s2 and combined below.
        kc1 = 2 * (1 + Math.Sqrt(1 + 10.9 * stis / t ^ 3 / s1))
        c01 = wes * fyp * mc / kc1 / E / t ^ 2 / s1

        kc2 = 2 * (1 + Math.Sqrt(1 + 10.9 * stis / t ^ 3 / s2))
        c02 = wes * fyp * mc / kc2 / E / t ^ 2 / s2

        p01 = Sigysd614 * c01
        p02 = Sigysd614 * c02

        ' p0 averages p01 and p02 weighted by half of each spacing, divided by sm.
        p0 = (p01 * s1 / 2 + p02 * s2 / 2) / sm

        ' The moments bracket psd by ±p0 and take absolute values; m2 divides by mcf when
        ' continuous and by msf when sniped.
        psdmax = psd + p0
        psdmin = psd - p0
        m1max = Math.Abs(psdmax * sm * l ^ 2 / mcs / 1000 ^ 2)
        m1min = Math.Abs(psdmin * sm * l ^ 2 / mcs / 1000 ^ 2)
        If responsecont = 0 Then
            m2max = Math.Abs(psdmax * sm * l ^ 2 / mcf / 1000 ^ 2)
            m2min = Math.Abs(psdmin * sm * l ^ 2 / mcf / 1000 ^ 2)
        Else
            m2max = Math.Abs(psdmax * sm * l ^ 2 / msf / 1000 ^ 2)
            m2min = Math.Abs(psdmin * sm * l ^ 2 / msf / 1000 ^ 2)
        End If

        ' Every resistance is divided by gm and scaled by 1000; moments are scaled by 1000².
        nksrd = ae * fks / gm / 1000
        nkprd = ae * fkp / gm / 1000
        nks1rd = ae1 * fks / gm / 1000
        nkp1rd = ae1 * fkp / gm / 1000
        nrd = (sta * fys + se * t * fyp) / gm / 1000
        n1rd = (sta1 * fys + se * t * fyp) / gm / 1000

        ' ne is an Euler force from lk/ie, consistent with fe above.
        ne = GlobalVariables.pi ^ 2 * E * ae / (lk / ie) ^ 2 / 1000

        mst1rd = wes1 * fys / gm / 1000 ^ 2
        mstrd = wes * fys / gm / 1000 ^ 2
        mprd = wep * fyp / gm / 1000 ^ 2
        mp1rd = wep1 * fyp / gm / 1000 ^ 2

        ' ms1rd and ms2rd both use wes1 but the two reduced strengths fr04 and fr08.
        ms1rd = wes1 * fr04 / gm / 1000 ^ 2
        ms2rd = wes1 * fr08 / gm / 1000 ^ 2

        ' Any other setting leaves myy at its previous value.
        Select Case GlobalSetupStipla.SetupStipla.respStiffMethod
            Case 1
                myy = (TauSd / taurd) ^ 2
            Case 2
                myy = 0
            Case 3
                myy = (TauSd / taurdy) ^ 2
        End Select
        ' A side is evaluated only when its bound has that sign. The larger routine is then called
        ' once more, so shared state last written comes from the governing side; a tie runs the
        ' negative routine.
        Select Case responsecont
            Case 0
                Dim ufpos, ufneg As Single
                ufpos = 0
                ufneg = 0
                If psdmax >= 0 Then ufpos = CalcStiffContPos(dnv)

                If psdmin < 0 Then ufneg = CalcStiffContNeg(dnv)
                If ufpos > ufneg Then
                    uf = CalcStiffContPos(dnv)
                Else
                    uf = CalcStiffContNeg(dnv)
                End If


            Case 1
                Dim ufpos, ufneg As Single
                ufpos = 0
                ufneg = 0
                ' For sniped ends the positive side needs psdmax strictly above 0, whereas the
                ' continuous case accepts 0.
                If psdmax > 0 Then ufpos = CalcStiffSnipedPos(dnv)

                If psdmin < 0 Then ufneg = CalcStiffSnipedNeg(dnv)

                If ufpos > ufneg Then
                    uf = CalcStiffSnipedPos(dnv)
                Else
                    uf = CalcStiffSnipedNeg(dnv)

                End If
        End Select

        ' ufMaxB stays -2 if none of the four factors was written.
        ufmax = uf1s
        If uf1p > ufmax Then ufmax = uf1p
        If uf2s > ufmax Then ufmax = uf2s
        If uf2p > ufmax Then ufmax = uf2p
        ufMaxB = ufmax


        ' Shear lines are written only for a nonzero ufv; with response_shear = 0 the limit shown
        ' and stored in index 5 is half of ufAllowRP.
        If ufv <> 0 Then
            ResPS.RP_StShear(0) = "Vsd/Vrd = "
            ResPS.RP_StShear(1) = Format(vsd, "0.0") & "/" & Format(vrd, "0.0") & " = "
            ResPS.RP_StShear(2) = Format(ufv, "0.00")
            If response_shear = 0 Then
                ResPS.RP_StShear(3) = " < " & Format(0.5 * ufAllowRP, "0.00") & "  (Eq 6.86)"
                ResPS.RP_StShear(5) = 0.5 * ufAllowRP
            Else
                ResPS.RP_StShear(3) = " < " & Format(ufAllowRP * 1, "0.00") & "  (Eq 6.86)"
                ResPS.RP_StShear(5) = ufAllowRP
            End If
        End If
        ' The web reduction note appears only when ufv exceeds 0.5, response_shear is 1 and the
        ' ends are continuous.
        If (ufv > 0.5) And response_shear = 1 And responsecont = 0 Then
            resultText = " (Webarea reduced by "
            ResPS.RP_StShear(4) = resultText & Format(sttwred, "0.0") & " %)"
        End If


        ' response_TransLong selects the Isr formula and the equation label; index 4 holds the
        ' numeric limit.
        If response_TransLong = 1 Then
            Isr = 0.3 * l * sm ^ 2 * t * (2.5 * l / sm - 2 * sm / l) * fys / E
            ResPS.RP_StStiff(3) = " < " & Format(ufAllowRP, "0.00") & "  (Eq 8.3)"
        Else
            Isr = 0.25 * l ^ 2 * (sta + sm * t) * fys / E

            ResPS.RP_StStiff(3) = " < " & Format(ufAllowRP, "0.00") & "  (Eq 8.4)"
        End If

        ' ufis is required over available inertia, so a value above 1 means iy_stiff is short.
        ufis = Isr / iy_stiff
        ResPS.RP_StStiff(0) = "Isr/Is = "
        ResPS.RP_StStiff(1) = Format(Isr, "0.000E+0") & "/" & Format(iy_stiff, "0.000E+0") & " = "
        ResPS.RP_StStiff(2) = Format(ufis, "0.00")
        ResPS.RP_StStiff(4) = ufAllowRP

        '---------------------------------------------------
        '          Deformation
        '---------------------------------------------------

        Dim ufDeform As Single
        ' Continuous ends use the 1/384 deflection factor, and other ends are scaled by 5.
        ufDeform = Math.Abs(psd) * sm * l ^ 4 / (384 * E * iy_yield)
        If responsecont <> 0 Then ufDeform = 5 * ufDeform
        ' Skipping zero deflection also keeps the l/ufDeform ratio from dividing by zero.
        If ufDeform <> 0 Then

            If responsecont = 0 Then
                ResPS.RP_StDeform(0) = "Deformation y = psd*(s1+s2)/2*l^4/(384*E*Iyeff) = "
            Else
                ResPS.RP_StDeform(0) = "Deformation y = 5*psd*(s1+s2)/2*l^4/(384*E*Iyeff) = "
            End If
            If responsecont = 0 Then
                resultText = Format(Math.Abs(psd), "0.00") & "*(" & Format(s1, "00") & "+" & Format(s2, "00") & ")/2*"
            Else
                resultText = "5*" & Format(Math.Abs(psd), "0.00") & "*(" & Format(s1, "00") & "+" & Format(s2, "00") & ")/2*"
            End If
            ResPS.RP_StDeform(1) = resultText & Format(l, "00") & "^4/(384*E*" & Format(iy_yield, "00.0E+0") & ") = "
            ResPS.RP_StDeform(2) = Format(ufDeform, "0.0") & " mm "
            ResPS.RP_StDeform(3) = " ==> l/" & Format(l / ufDeform, "00")
        End If

    End Sub

End Module
