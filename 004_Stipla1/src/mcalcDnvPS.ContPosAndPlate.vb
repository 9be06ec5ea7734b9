Imports Globals
Imports Globals.GlobalStipla

Partial Public Module mcalcDnvPS

    ''' <summary>
    ''' Returns the governing utilisation for a continuous stiffener. It takes the largest of the
    ''' model check Nsd/Ne and the four phase and side interaction factors. All inputs are shared
    ''' module values, not the dnv argument, so the section properties and zz from CalcStiffPlate
    ''' must already be set.
    ''' </summary>
    Public Function CalcStiffContPos(dnv As sStipla) As Object
        'Modelkrav
        Dim uf As Single = nsd / ne
        ' Each report array uses a fixed layout: slot 0 is the formula text, 1 the substituted
        ' numbers, 2 the result, 3 the limit text and 4 the allowed value. The report needs all
        ' five slots filled for every check.
        ResPS.RP_StBuck(0) = "UF = Nsd/Ne = " & Format(nsd, "0.0") & "/" & Format(ne, "0.0") & " = "
        ResPS.RP_StBuck(2) = Format(uf, "0.00")
        ResPS.RP_StBuck(3) = " < " & Format(ufAllowRP, "0.00") & " (Eq 6.71)"

        'Modelkrav knekking 
        ResPS.RP_StBuck(4) = ufAllowRP
        'Fase 1
        'Kasse 1
        uf1s = nsd / nks1rd + (m1max - nsd * zz) / ms1rd / (1 - nsd / ne) + myy

        'print
        ResPS.RP_StBuckSt1(0) = "UF1s=Nsd/Nks1Rd+(M1Sd-NSd*z)/(Ms1Rd*(1-Nsd/Ne))+u = "
        ' The numbers are written in the same order as the formula in slot 0, so the report line
        ' reads term by term against it. For example, with nsd 100 and ne 400, the amplifier
        ' 1/(1-Nsd/Ne) is 1/(1-0.25) = 1.333.
        Dim str As String = Format(nsd, "0.0") & "/" & Format(nks1rd, "0.0") & "+"
        str = str & "(" & Format(m1max, "0.0") & "-" & Format(nsd, "0.0") & "*"
        str = str & Format(zz, "0.000") & ")/(" & Format(ms1rd, "0.0") & "*(1-" & Format(nsd, "0.0")
        ResPS.RP_StBuckSt1(1) = str & "/" & Format(ne, "0.0") & "))+" & Format(myy, "0.000") & " = "
        ResPS.RP_StBuckSt1(2) = Format(uf1s, "0.00")
        ResPS.RP_StBuckSt1(3) = " < " & Format(ufAllowRP, "0.00") & " (Eq 6.72)"

        'Kritiske steder - flangekrum
        ResPS.RP_StBuckSt1(4) = ufAllowRP
        'Plate 1
        uf1p = nsd / nkp1rd - 2 * nsd / n1rd + (m1max - nsd * zz) / mp1rd / (1 - nsd / ne) + myy

        'print
        ResPS.RP_StBuckPl1(0) = "UF1p=Nsd/Nkp1Rd-2*NSd/N1Rd+(M1Sd-Nsd*z*)/(Mp1Rd*(1-Nsd/Ne))+u = "
        ' On the plate side of phase 1, the 2*Nsd/N1Rd term is subtracted. The moment is reduced
        ' by Nsd*z, so with zz = 0 only the applied moment m1max remains.
        str = Format(nsd, "0.0") & "/" & Format(nkp1rd, "0.0") & "-2*"
        str = str & Format(nsd, "0.0") & "/" & Format(n1rd, "0.0") & "+"
        str = str & "(" & Format(m1max, "0.0") & "-" & Format(nsd, "0.0") & "*"
        str = str & Format(zz, "0.000") & ")/(" & Format(mp1rd, "0.0") & "*(1-" & Format(nsd, "0.0")
        ResPS.RP_StBuckPl1(1) = str & "/" & Format(ne, "0.0") & "))+" & Format(myy, "0.000") & " = "
        ResPS.RP_StBuckPl1(2) = Format(uf1p, "0.00")
        ResPS.RP_StBuckPl1(3) = " < " & Format(ufAllowRP, "0.00") & " (Eq 6.73)"

        'Kritiske steder - enkeltplater
        ResPS.RP_StBuckPl1(4) = ufAllowRP
        'Fase 2
        'Kasse 2
        uf2s = nsd / nksrd - 2 * nsd / nrd + (m2max + nsd * zz) / mstrd / (1 - nsd / ne) + myy

        'print
        ResPS.RP_StBuckSt2(0) = "UF2s=Nsd/Nks2Rd-2*NSd/NRd+(M2Sd+NSd*z)/(Mst2Rd*(1-Nsd/Ne))+u = "
        ' Phase 2 adds Nsd*z to the moment instead of subtracting it. It uses the Rd values
        ' without the 1 suffix, which keeps the two phases' resistances separate.
        str = Format(nsd, "0.0") & "/" & Format(nksrd, "0.0") & "-2*"
        str = str & Format(nsd, "0.0") & "/" & Format(nrd, "0.0") & "+"
        str = str & "(" & Format(m2max, "0.0") & "+" & Format(nsd, "0.0") & "*"
        str = str & Format(zz, "0.000") & ")/(" & Format(mstrd, "0.0") & "*(1-" & Format(nsd, "0.0")
        ResPS.RP_StBuckSt2(1) = str & "/" & Format(ne, "0.0") & "))+" & Format(myy, "0.000") & " = "
        ResPS.RP_StBuckSt2(2) = Format(uf2s, "0.00")
        ResPS.RP_StBuckSt2(3) = " < " & Format(ufAllowRP, "0.00") & " (Eq 6.74)"

        'Kritiske steder - flangekrum
        ResPS.RP_StBuckSt2(4) = ufAllowRP
        'Plate 2

        uf2p = nsd / nkprd + (m2max + nsd * zz) / mprd / (1 - nsd / ne) + myy
        'print
        ResPS.RP_StBuckPl2(0) = "UF2p=Nsd/Nkp2Rd+(M2Sd+NSd*z)/(Mp2Rd*(1-Nsd/Ne))+u = "
        str = Format(nsd, "0.0") & "/" & Format(nkprd, "0.0") & "+"
        str = str & "(" & Format(m2max, "0.0") & "+" & Format(nsd, "0.0") & "*"
        str = str & Format(zz, "0.000") & ")/(" & Format(mprd, "0.0") & "*(1-" & Format(nsd, "0.0")
        ResPS.RP_StBuckPl2(1) = str & "/" & Format(ne, "0.0") & "))+" & Format(myy, "0.000") & " = "
        ResPS.RP_StBuckPl2(2) = Format(uf2p, "0.00")
        ResPS.RP_StBuckPl2(3) = " < " & Format(ufAllowRP, "0.00") & " (Eq 6.75)"

        'Kritiske steder - enkeltplater
        ResPS.RP_StBuckPl2(4) = ufAllowRP


        ' The four comparisons keep the largest factor. A check that fails therefore decides the
        ' return value even when the others pass.
        If uf1s > uf Then uf = uf1s
        If uf1p > uf Then uf = uf1p
        If uf2s > uf Then uf = uf2s
        If uf2p > uf Then uf = uf2p
        Return uf


    End Function

    'STIFFENED PANELS
    Public Sub CalcStiffPlate()
        ' Dim sets webreduc to 0 on every call. sttwred stays 0 when no shear reduction is
        ' applied.
        Dim webreduc As Single
        Dim reducfac As Single
        Dim slc As Single
        Dim slk As Single

        'Stiffener web and flange slenderness
        If responsestiff = 4 Or responsestiff = 5 Then
            slc = 0
        Else
            slc = sttf
        End If

        ' This factor scales the slenderness limits below. It is 1 when fys is 235 and falls as
        ' the yield strength rises; for example, fys 355 gives about 0.81.
        slk = Math.Sqrt(235 / fys)

        'PLATE
        'YIELD - EC3 1993-1-5 pkt 4.5
        'PLATE CROSS-SECTIONAL GEOMETRY AND PROPERTIES 

        Dim ae_yield As Single = sta + ce * t
        ' zp_yield is measured from the plate mid-plane, where the plate's own first moment is
        ' zero. For example, sta 1000, stez 100, t 10 and ce 500 give ae 6000 and zp 1000*105/6000
        ' = 17.5. With sth 200, zt is 205 - 17.5 = 187.5.
        Dim zp_yield As Single = sta * (stez + t / 2) / ae_yield
        Dim zt_yield As Single = sth + t / 2 - zp_yield
        iy_yield = ce * t * t * t / 12 + stiy + sta * ((stez + t / 2 - zp_yield) ^ 2) + ce * t * (zp_yield ^ 2)
        wep_yield = iy_yield / zp_yield
        wes_yield = iy_yield / zt_yield

        ' The copies with the suffix 1 are the ones the shear branch reduces. The unreduced moduli
        ' stay available.
        wep_yield1 = wep_yield
        wes_yield1 = wes_yield


        ' These moduli use distances shortened by half the plate thickness and by sttf. The fibres
        ' are therefore taken inside the extreme faces.
        wep_OSshear = iy_yield / (zp_yield - t / 2)
        wes_OSshear = iy_yield / (zt_yield - sttf)

        'PROPERTIES
        ae = sta + se * t
        zp = sta * (stez + t / 2) / ae
        zpp = sta * (stez + t / 2) / (sta + sm * t)
        ' When responsecont is 0, zz is zero, so every Nsd*z term in CalcStiffContPos vanishes.
        ' Otherwise zz is zp divided by 1000. zplate and zstiff are truncated to whole numbers by
        ' Int.
        If responsecont = 0 Then
            zz = 0
            zplate = Int(zp) : zstiff = Int(sth + t / 2 - zp)
        Else
            zz = zp / 1000
        End If
        zt = sth + t / 2 - zp
        iy = se * t * t * t / 12 + stiy + sta * ((stez + t / 2 - zp) ^ 2) + se * t * (zp ^ 2)
        ' This is the radius of gyration, the square root of the moment of inertia over the
        ' effective area.
        ie = Math.Sqrt(iy / ae)
        wep = iy / zp
        wes = iy / zt
        wep1 = wep
        wes1 = wes
        ae1 = ae

        ' This uses width sm with the neutral axis zpp of the sm section.
        iy_stiff = sm * t * t * t / 12 + stiy + sta * ((stez + t / 2 - zpp) ^ 2) + sm * t * (zpp ^ 2)
        'Shear check neglcting intermetiate stiffeners (l0 = 0 , kp = 0 - EC3 1993-1-5 Art 4.5.4)

        vrd = staw * fys / Math.Sqrt(3) / gm / 1000

        ' Shear resistance is the area staz at the shear yield stress fys/√3, divided by gm and by
        ' 1000.
        vrd = staz * fys / Math.Sqrt(3) / gm / 1000

        ' This is the end shear of a span l carrying pressure psd over spacing sm. Abs makes the
        ' check independent of the pressure sign.
        vsd = Math.Abs(psd * sm * l / 2 / 1000)
        ufv = vsd / vrd


        If responsestiff = 7 Or responsestiff = 8 Then reducfac = 2 Else reducfac = 1
        sta1 = sta
        ' The web is reduced only when the shear option is on, the stiffener is not continuous,
        ' and shear utilisation is above one half.
        If ufv > 0.5 And response_shear = 1 And responsecont = 0 Then
            If ufv <= 1 Then
                ' The reduction grows from 0 at ufv 0.5 to 1 at ufv 1; for example, ufv 0.75 gives
                ' (1.5-1)^2 = 0.25. It removes that share of the web's elastic modulus
                ' sttw*sthw²/6 and of its area sttw*sthw. The removal is doubled for stiffener
                ' types 7 and 8.
                webreduc = (2 * vsd / vrd - 1) ^ 2
                wep1 = wep1 - reducfac * webreduc * sttw * sthw ^ 2 / 6
                wes1 = wes1 - reducfac * webreduc * sttw * sthw ^ 2 / 6

                wep_yield1 = wep_yield1 - reducfac * webreduc * sttw * sthw ^ 2 / 6
                wes_yield1 = wes_yield1 - reducfac * webreduc * sttw * sthw ^ 2 / 6

                ae1 = ae1 - reducfac * webreduc * sttw * sthw
                sta1 = sta - reducfac * webreduc * sttw * sthw
            Else
                ' Above full shear utilisation, the factor is capped at 1, so the whole web
                ' contribution is removed.
                webreduc = 1
                wep1 = wep1 - reducfac * webreduc * sttw * sthw ^ 2 / 6
                wes1 = wes1 - reducfac * webreduc * sttw * sthw ^ 2 / 6

                wep_yield1 = wep_yield1 - reducfac * webreduc * sttw * sthw ^ 2 / 6
                wes_yield1 = wes_yield1 - reducfac * webreduc * sttw * sthw ^ 2 / 6

                ae1 = ae1 - reducfac * webreduc * sttw * sthw
                sta1 = sta - reducfac * webreduc * sttw * sthw
            End If
        End If
        sttwred = webreduc * 100

        'Stiffener
        webcontrol = " "
        ' Types 4 and 5 get no web check. webcontrol stays blank, and webslend and weblimit keep
        ' their earlier values. For example, with sttw 10 and fys 235 the limit is 420.
        Select Case responsestiff
            Case 0 To 3, 6, 7, 8
                webslend = sthw
                weblimit = 42 * sttw * slk
                webcontrol = "Web: hw = " & Format(webslend, "0.0") & " <= " & Format(weblimit, "0.0")
            Case 9
                webslend = sthw
                weblimit = 42 * sttw * slk
                webcontrol = "Web: hw = " & Format(webslend, "0.0") & " <= " & Format(weblimit, "0.0")
        End Select

        'Stiffener flange (closed stiffener)
        flangecontrol = " "
        ' Types 0 and 1 take the full outstand stb - sttw. Types 2, 3 and 9 take half of it.
        Select Case responsestiff
            Case 0
                flangeslend = stb - sttw
                flangelimit = 15 * sttf * slk
                flangecontrol = "Flange: c = " & Format(flangeslend, "0.0") & " <= " & Format(flangelimit, "0.0")
            Case 1
                flangeslend = stb - sttw
                flangelimit = 14 * sttf * slk
                flangecontrol = "Flange: c = " & Format(flangeslend, "0.0") & " <= " & Format(flangelimit, "0.0")
            Case 2, 3, 9
                flangeslend = (stb - sttw) / 2
                flangelimit = 14 * sttf * slk
                flangecontrol = "Flange: c = " & Format(flangeslend, "0.0") & " <= " & Format(flangelimit, "0.0")
        End Select

        ' Every type sets the same zmax, ymax and ztp. Only ytp differs: it is shifted by 0.3*stb
        ' for types 0, 1 and 6. A type outside 0 to 9 leaves all of these unchanged.
        Select Case responsestiff
            Case 0
                strr = 2 * sttw
                zmax = t + sth
                ymax = se
                ztp = zp + t / 2
                ytp = se / 2 + 0.3 * stb
            Case 1
                zmax = t + sth
                ymax = se
                ztp = zp + t / 2
                ytp = se / 2 + 0.3 * stb
            Case 2, 3
                zmax = t + sth
                ymax = se
                ztp = zp + t / 2
                ytp = se / 2
            Case 4, 5
                zmax = t + sth
                ymax = se
                ztp = zp + t / 2
                ytp = se / 2
            Case 6
                zmax = t + sth
                ymax = se
                ztp = zp + t / 2
                ytp = se / 2 + 0.3 * stb
            Case 7
                zmax = t + sth
                ymax = se
                ztp = zp + t / 2
                ytp = se / 2
            Case 8
                zmax = t + sth
                ymax = se
                ztp = zp + t / 2
                ytp = se / 2
            Case 9
                zmax = t + sth
                ymax = se
                ztp = zp + t / 2
                ytp = se / 2
        End Select
    End Sub


End Module
