Imports Globals.GlobalParameter
Imports Globals.GlobalStipla
Imports Globals.GlobalSetupStipla

Partial Public Module GirderCalculator
    ''' <summary>
    ''' Computes the four girder interaction checks at the current zz, writes one report row per
    ''' check and returns the largest of them together with Nysd/ne. Row layout: index 0 is the
    ''' formula label, 1 the substituted values, 2 the result, 3 the allowable text and 4 the
    ''' numeric allowable.
    ''' </summary>
    Function CalcGirderContPos(ByRef dnv As sStipla)
        Dim ufmx As Single
        Dim text1 As String, text1p As String, text2 As String, text2p As String
        ' Starting from Nysd/ne makes Eq 7.19 one of the candidates for the maximum; for example
        ' Nysd=200 and ne=1000 give 0.20. Every later moment term is divided by (1 - Nysd/ne), so
        ' as this ratio nears 1 those terms grow without limit.
        ufmx = Nysd / ne
        ResG.RP_GiBuck(0) = "UF = Nysd/Ne = " & Format(Nysd, "0.0") & "/" & Format(ne, "0.0") & " = "
        ResG.RP_GiBuck(2) = Format(ufmx, "0.00")
        ResG.RP_GiBuck(3) = "  < " & Format(ufAllowRP, "0.00") & " (Eq 7.19)"
        ResG.RP_GiBuck(4) = ufAllowRP

        'stage 1 uf1s------------------------------------------
        uf1s = Nysd / nksrd1 + (m1max - Nysd * zz) / ms1rd / (1 - Nysd / ne) + myy
        ' In stage 1 the eccentric moment Nysd*zz is subtracted from m1max, while in stage 2 it is
        ' added to m2max. A larger zz therefore lowers the stage-1 checks and raises the stage-2
        ' ones.
        ResG.RP_GiBuckSt1(0) = "UF1g=Nysd/NkGRd+(M1Sd-NSd*z)/(Ms1Rd*(1-Nsd/Ne))+my = "
        text1 = Format(Nysd, "0.0") & "/" & Format(nksrd1, "0.0") & "+"
        text1 = text1 & "(" & Format(m1max, "0.0") & "-" & Format(Nysd, "0.0") & "*"
        text1 = text1 & Format(zz, "0.000") & ")/(" & Format(ms1rd, "0.0") & "*(1-" & Format(Nysd, "0.0")
        ResG.RP_GiBuckSt1(1) = text1 & "/" & Format(ne, "0.0") & "))+" & Format(myy, "0.000") & "= "
        ResG.RP_GiBuckSt1(2) = Format(uf1s, "0.00")
        ResG.RP_GiBuckSt1(3) = "  < " & Format(ufAllowRP, "0.00") & " (Eq 7.20)"
        ResG.RP_GiBuckSt1(4) = ufAllowRP

        'stage 1 uf1p------------------------------------------
        uf1p = Nysd / nkprd1 - 2 * Nysd / nrd1 + (m1max - Nysd * zz) / mp1rd / (1 - Nysd / ne) + myy
        ResG.RP_GiBuckPl1(0) = "UF1p=Nsd/NkpRd-2*NSd/NRd+(M1Sd-NSd*z)/(Mp1Rd*(1-Nsd/Ne))+my = "
        text1p = Format(Nysd, "0.0") & "/" & Format(nkprd1, "0.0") & "-2*"
        text1p = text1p & Format(Nysd, "0.0") & "/" & Format(nrd1, "0.0") & "+"
        text1p = text1p & "(" & Format(m1max, "0.0") & "-" & Format(Nysd, "0.0") & "*"
        text1p = text1p & Format(zz, "0.000") & ")/(" & Format(mp1rd, "0.0") & "*(1-" & Format(Nysd, "0.0")
        ResG.RP_GiBuckPl1(1) = text1p & "/" & Format(ne, "0.0") & "))+" & Format(myy, "#0.000") & "= "
        ResG.RP_GiBuckPl1(2) = Format(uf1p, "0.00")
        ResG.RP_GiBuckPl1(3) = "  < " & Format(ufAllowRP, "0.00") & " (Eq 7.21)"
        ResG.RP_GiBuckPl1(4) = ufAllowRP

        'stage 2 uf2s------------------------------------------
        uf2s = Nysd / nksrd - 2 * Nysd / nrd + (m2max + Nysd * zz) / mst2rd / (1 - Nysd / ne) + myy
        ResG.RP_GiBuckSt2(0) = "UF2g=Nsd/NkgRd-2*NSd/NRd+(M2Sd+NSd*z)/(Mst2Rd*(1-Nsd/Ne))+my = "
        text2 = Format(Nysd, "0.0") & "/" & Format(nksrd, "0.0") & "-2*"
        text2 = text2 & Format(Nysd, "0.0") & "/" & Format(nrd, "0.0") & "+"
        text2 = text2 & "(" & Format(m2max, "0.0") & "+" & Format(Nysd, "0.0") & "*"
        text2 = text2 & Format(zz, "0.000") & ")/(" & Format(mst2rd, "0.0") & "*(1-" & Format(Nysd, "0.0")
        ResG.RP_GiBuckSt2(1) = text2 & "/" & Format(ne, "0.0") & "))+" & Format(myy, "#0.000") & "= "
        ResG.RP_GiBuckSt2(2) = Format(uf2s, "0.00")
        ResG.RP_GiBuckSt2(3) = "  < " & Format(ufAllowRP, "0.00") & " (Eq 7.22)"
        ResG.RP_GiBuckSt2(4) = ufAllowRP

        'stage 2 uf2p------------------------------------------
        uf2p = Nysd / nkprd + (m2max + Nysd * zz) / mp2rd / (1 - Nysd / ne) + myy
        ResG.RP_GiBuckPl2(0) = "UF2p=Nsd/NkpRd+(M2Sd+NSd*z)/(Mp2Rd*(1-Nsd/Ne))+my = "
        text2p = Format(Nysd, "0.0") & "/" & Format(nkprd, "0.0") & "+"
        text2p = text2p & "(" & Format(m2max, "0.0") & "+" & Format(Nysd, "0.0") & "*"
        text2p = text2p & Format(zz, "0.000") & ")/(" & Format(mp2rd, "0.0") & "*(1-" & Format(Nysd, "0.0")
        ResG.RP_GiBuckPl2(1) = text2p & "/" & Format(ne, "0.0") & "))+" & Format(myy, "#0.000") & "= "
        ResG.RP_GiBuckPl2(2) = Format(uf2p, "0.00")
        ResG.RP_GiBuckPl2(3) = "  < " & Format(ufAllowRP, "0.00") & " (Eq 7.23)"
        ResG.RP_GiBuckPl2(4) = ufAllowRP

        ' ufmx ends as the largest of the five ratios, and on a tie the earlier one is kept.
        If uf1s > ufmx Then ufmx = uf1s
        If uf1p > ufmx Then ufmx = uf1p
        If uf2s > ufmx Then ufmx = uf2s
        If uf2p > ufmx Then ufmx = uf2p
        ' Only the stage-1 label rows and the two text1 strings are blanked here; the stage-1
        ' values in the other indices and in the returned maximum are left unchanged.
        If response_12 Then
            ResG.RP_GiBuckSt1(0) = ""
            ResG.RP_GiBuckPl1(0) = ""
            text1p1 = ""
            text1s1 = ""
        End If

        Return ufmx
    End Function

    ''' <summary>
    ''' Runs CalcGirderBuck first, then searches for the best eccentricity on each pressure side the
    ''' load allows, and finishes with the detailed check on the winning side.
    ''' </summary>
    Sub CalcGirderBuckOpt(ByRef dnv As sStipla)
        Dim ufpos As Single, ufneg As Single
        Dim zzmin As Single, ufmx As Single
        CalcGirderBuck(dnv)
        ' A side that is not searched keeps 0. Zero pressure satisfies both conditions, so both
        ' sides are searched.
        ufpos = 0
        ufneg = 0
        If psdmax >= 0 Then ufpos = CalcGirderBuckOptPos(dnv) 'returning ufpos & zz value for optimum case
        If psdmin <= 0 Then ufneg = CalcGirderBuckOptNeg(dnv) 'returning ufneg & zz value for optimum case
        ' On a tie the negative side is chosen.
        If ufpos > ufneg Then
            ' The search runs again because the second search overwrote zz and the plot lists.
            ' Running the winning side again restores its zz and curves before the detailed check
            ' reads zz.
            zzmin = CalcGirderBuckOptPos(dnv)
            ufmx = CalcGirderContPos(dnv)
        Else
            zzmin = CalcGirderBuckOptNeg(dnv)
            ufmx = CalcGirderContNeg(dnv)
        End If
        ' At this point ufmax holds what the search just run left, which is its lowest envelope
        ' value, not the ufmx from the detailed check.
        ufMaxB = ufmax 'ufmax is a max uf at best MEd combination
    End Sub

    ''' <summary>
    ''' Scans za in steps of 0.001 from -(zstiff-1)*0.001 up to zplate*0.001. For example, zstiff=3
    ''' and zplate=2 give za = -0.002, -0.001, 0, 0.001, 0.002. At each step it takes the worst of
    ''' the four checks, stores the za with the smallest such value in zz and returns that value. It
    ''' uses m1min and m2min, and the signs of the za terms and the placement of the -2*Nysd/NRd
    ''' terms are swapped compared with the positive search.
    ''' </summary>
    Function CalcGirderBuckOptNeg(ByRef dnv As sStipla)
        Dim uf1sk As Single, uf1pk As Single, uf2sk As Single, uf2pk As Single
        Dim za As Single
        uf1sk = -2
        uf1pk = -2
        uf2sk = -2
        uf2pk = -2
        ' The starting value 2 is a ceiling: if every envelope value is 2 or more, zz is not
        ' changed and 2 is returned.
        ufmax = 2
        ufmin = 0
        ' New lists are made on each call, so the curves hold only the most recent scan. The x
        ' values are the loop index k, not za.
        uf_1s = New List(Of DnvGraphPoint)
        uf_1p = New List(Of DnvGraphPoint)
        uf_2s = New List(Of DnvGraphPoint)
        uf_2p = New List(Of DnvGraphPoint)
        For k As Integer = 0 - zstiff To zplate - 1
            'RESISTANCE SINGLE PLATE
            za = k * 0.001 + 0.001

            uf1sk = Nysd / nksrd1 - 2 * Nysd / nrd1 + (m1min + Nysd * za) / mst1rd / (1 - Nysd / ne) + myy
            Dim pnt As New DnvGraphPoint
            pnt.x = k : pnt.y = uf1sk : uf_1s.Add(pnt)

            uf1pk = Nysd / nkprd1 + (m1min + Nysd * za) / mp1rd / (1 - Nysd / ne) + myy
            pnt.y = uf1pk : uf_1p.Add(pnt)

            uf2sk = Nysd / nksrd + (m2min - Nysd * za) / ms2rd / (1 - Nysd / ne) + myy
            pnt.y = uf2sk : uf_2s.Add(pnt)

            uf2pk = Nysd / nkprd - 2 * Nysd / nrd + (m2min - Nysd * za) / mp2rd / (1 - Nysd / ne) + myy
            pnt.y = uf2pk : uf_2p.Add(pnt)

            ' ufmin is reused here to hold the envelope, the largest of the four ratios at this
            ' za.
            ufmin = uf1sk
            If uf1pk > ufmin Then ufmin = uf1pk
            If uf2sk > ufmin Then ufmin = uf2sk
            If uf2pk > ufmin Then ufmin = uf2pk
            ' The strict comparison keeps the first za on a tie.
            If ufmin < ufmax Then ufmax = ufmin : zz = za
        Next

        Return ufmax
    End Function

    ''' <summary>
    ''' Same scan as the negative search, but with m1max and m2max and the formulas of
    ''' CalcGirderContPos. As a result, the curve values at the chosen zz match what that check
    ''' reports.
    ''' </summary>
    Function CalcGirderBuckOptPos(ByRef dnv As sStipla)
        Dim uf1sk As Single, uf1pk As Single, uf2sk As Single, uf2pk As Single
        Dim za As Single
        uf1sk = -2
        uf1pk = -2
        uf2sk = -2
        uf2pk = -2
        ufmax = 2
        ufmin = 0
        uf_1s = New List(Of DnvGraphPoint)
        uf_1p = New List(Of DnvGraphPoint)
        uf_2s = New List(Of DnvGraphPoint)
        uf_2p = New List(Of DnvGraphPoint)
        For k As Integer = 0 - zstiff To zplate - 1
            'RESISTANCE SINGLE PLATE
            za = k * 0.001 + 0.001

            uf1sk = Nysd / nksrd1 + (m1max - Nysd * za) / ms1rd / (1 - Nysd / ne) + myy
            Dim pnt As New DnvGraphPoint
            pnt.x = k : pnt.y = uf1sk : uf_1s.Add(pnt)

            uf1pk = Nysd / nkprd1 - 2 * Nysd / nrd1 + (m1max - Nysd * za) / mp1rd / (1 - Nysd / ne) + myy
            pnt.y = uf1pk : uf_1p.Add(pnt)

            uf2sk = Nysd / nksrd - 2 * Nysd / nrd + (m2max + Nysd * za) / mst2rd / (1 - Nysd / ne) + myy
            pnt.y = uf2sk : uf_2s.Add(pnt)

            uf2pk = Nysd / nkprd + (m2max + Nysd * za) / mp2rd / (1 - Nysd / ne) + myy
            pnt.y = uf2pk : uf_2p.Add(pnt)

            ufmin = uf1sk
            If uf1pk > ufmin Then ufmin = uf1pk
            If uf2sk > ufmin Then ufmin = uf2sk
            If uf2pk > ufmin Then ufmin = uf2pk
            If ufmin < ufmax Then ufmax = ufmin : zz = za
        Next

        Return ufmax 'return only ufmax
    End Function

    Sub CalcSimplifiedGirder(ByRef dnv As sStipla)

        ' The effective area is 40*t^2 of plating plus the stiffener area sta. Ilimit adds the
        ' plating term 10*t^2*sthw^2, the web term sthw^3*sttw/12 and the flange term
        ' sttf*stb*sthw^2/4.
        Agsimp = 40 * t ^ 2 + sta
        Ilimit = 10 * t ^ 2 * sthw ^ 2 + sthw ^ 3 * sttw / 12 + sttf * stb * sthw ^ 2 / 4

        ' Shear ratio: vsd*1000 over the shear capacity sta*fyk/sqrt(3). After scaling by gm it is
        ' divided by 0.5, so it reaches 1 when the scaled shear is half of that capacity.
        Eq75 = vsd * 1000 / (sta * fyk / Math.Sqrt(3))
        Eq75 = Eq75 * SetupStipla.gm / 0.5
        Eq74 = 0.0625 / Ilimit * sthw * lg ^ 2 * (psd * s1 / fyk + 0.02 * (stas + s1 * t) / s1)
        Eq74 += Nsdsimp / Agsimp
        Eq74 = Eq74 * SetupStipla.gm / 0.85
        Eq73 = 0.125 * sthw * lg ^ 2 * (psd * s1 / fyk + 0.02 * (stas + s1 * t) / s1)
        Eq73 /= Ilimit
        Eq73 *= SetupStipla.gm
        Eq72 = Nsdsimp * 1000 / (0.05 * Agsimp * fyk)
        Eq72 *= SetupStipla.gm
        Eq71 = 25 * lg ^ 2 * fyk * Agsimp / (2072617.354166332 * Ilimit)
        Eq71 *= SetupStipla.gm

        ' Eq71 and Eq72 are combined with Min, so only the smaller of the two counts. For example,
        ' Eq71=0.4, Eq72=0.6, Eq73=0.5 and Eq74=Eq75=0.3 give Eq70=0.5.
        Eq70 = Math.Min(Eq71, Eq72)
        Eq70 = Math.Max(Eq70, Eq73)
        Eq70 = Math.Max(Eq70, Eq74)
        Eq70 = Math.Max(Eq70, Eq75)

        ' The simplified rows use four indices (label, value, allowable text, numeric allowable),
        ' one fewer than the detailed rows. Eq70 itself is not written to any of them.
        ResG.RP_GiBuckSimpl1(0) = "UF = "
        ResG.RP_GiBuckSimpl1(1) = Format(Eq71, "0.00")
        ResG.RP_GiBuckSimpl1(2) = " < " & Format(ufAllowRP, "0.00") & " Eq 7.1"
        ResG.RP_GiBuckSimpl1(3) = ufAllowRP
        ResG.RP_GiBuckSimpl2(0) = "UF = "
        ResG.RP_GiBuckSimpl2(1) = Format(Eq72, "0.00")
        ResG.RP_GiBuckSimpl2(2) = " < " & Format(ufAllowRP, "0.00") & " Eq 7.2"
        ResG.RP_GiBuckSimpl2(3) = ufAllowRP
        ResG.RP_GiBuckSimpl3(0) = "UF = "
        ResG.RP_GiBuckSimpl3(1) = Format(Eq73, "0.00")
        ResG.RP_GiBuckSimpl3(2) = " < " & Format(ufAllowRP, "0.00") & " Eq 7.3"
        ResG.RP_GiBuckSimpl3(3) = ufAllowRP
        ResG.RP_GiBuckSimpl4(0) = "UF = "
        ResG.RP_GiBuckSimpl4(1) = Format(Eq74, "0.00")
        ResG.RP_GiBuckSimpl4(2) = " < " & Format(ufAllowRP, "0.00") & " Eq 7.4"
        ResG.RP_GiBuckSimpl4(3) = ufAllowRP
        ResG.RP_GiBuckSimpl5(0) = "UF = "
        ResG.RP_GiBuckSimpl5(1) = Format(Eq75, "0.00")
        ResG.RP_GiBuckSimpl5(2) = " < " & Format(ufAllowRP, "0.00") & " Eq 7.5"
        ResG.RP_GiBuckSimpl5(3) = ufAllowRP
    End Sub

End Module
