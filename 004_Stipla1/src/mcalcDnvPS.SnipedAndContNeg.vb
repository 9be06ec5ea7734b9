Option Strict Off
Option Explicit On


Imports Globals.GlobalStipla
Imports Globals.GlobalParameter

Partial Public Module mcalcDnvPS
    ''' <summary>
    ''' Computes the governing buckling utilisation factor of a stiffened plate for three cases: a
    ''' sniped stiffener with positive moment, a sniped stiffener with negative moment, and a
    ''' continuous stiffener with negative moment. Each function reads module-level inputs such as
    ''' nsd, ne, zz, myy, the resistances and m1min, m2max or m2min, which must be set before the
    ''' call. It stores stiffener-side and plate-side factors in the shared uf1s, uf1p, uf2s and
    ''' uf2p, and returns the largest factor. For each check it fills ResPS report arrays: slot 0
    ''' holds the formula, slot 1 the substituted values, slot 2 the result, slot 3 the limit text
    ''' with its equation reference and slot 4 the bare limit.
    ''' </summary>
    Public Function CalcStiffSnipedPos(ByRef dnv As Globals.GlobalStipla.sStipla)
        Dim uf As Single
        Dim sConc As String

        ' The sniped case has no span-1 checks, so slot 0 of the span-1 arrays is blanked; their
        ' other slots keep whatever an earlier continuous-case call wrote.
        ResPS.RP_StBuckSt1(0) = ""
        ResPS.RP_StBuckPl1(0) = ""
        ' The plain axial ratio takes part in the maximum; for example 300/1000 gives 0.30.
        uf = nsd / ne
        ResPS.RP_StBuck(0) = "UF = Nsd/Ne = " & Format(nsd, "0.0") & "/" & Format(ne, "0.0") & " = "
        ResPS.RP_StBuck(2) = Format(uf, "0.00")
        ResPS.RP_StBuck(3) = " < " & Format(ufAllowRP, "0.00") & " (Eq 6.63)"
        ' CStr keeps the limit at full precision, unlike the two-decimal text in slot 3.
        ResPS.RP_StBuck(4) = CStr(ufAllowRP)
        ' The divisor (1 - nsd/ne) amplifies the bending term; nsd/ne = 0.3 gives a factor of
        ' 1/0.7 ≈ 1.43. If nsd equals ne, Single division yields infinity rather than an
        ' exception.
        uf2s = nsd / nksrd - 2 * nsd / nrd + (m2max + nsd * zz) / mstrd / (1 - nsd / ne) + myy
        ResPS.RP_StBuckSt2(0) = "UF2s=Nsd/NksRd-2*NSd/NRd+(MSd+NSd*z)/(MstRd*(1-Nsd/Ne))+u = "
        ' The substituted-values line is built in the same order as the formula text. Forces and
        ' moments use one decimal, and zz and myy use three.
        sConc = Format(nsd, "0.0") & "/" & Format(nksrd, "0.0") & "-2*"
        sConc = sConc & Format(nsd, "0.0") & "/" & Format(nrd, "0.0") & "+"
        sConc = sConc & "(" & Format(m2max, "0.0") & "+" & Format(nsd, "0.0") & "*"
        sConc = sConc & Format(zz, "0.000") & ")/(" & Format(mstrd, "0.0") & "*(1-" & Format(nsd, "0.0")
        ResPS.RP_StBuckSt2(1) = sConc & "/" & Format(ne, "0.0") & "))+" & Format(myy, "0.000") & " = "
        ResPS.RP_StBuckSt2(2) = Format(uf2s, "0.00")
        ResPS.RP_StBuckSt2(3) = " < " & Format(ufAllowRP, "0.00") & " (Eq 6.64)"
        ResPS.RP_StBuckSt2(4) = CStr(ufAllowRP)
        ' In this case the -2*Nsd/NRd term appears only on the stiffener side, not on the plate
        ' side.
        uf2p = nsd / nkprd + (m2max + nsd * zz) / mprd / (1 - nsd / ne) + myy
        ResPS.RP_StBuckPl2(0) = "UF2p=Nsd/NkpRd+(MSd+NSd*z)/(MpRd*(1-Nsd/Ne))+u = "
        sConc = Format(nsd, "0.0") & "/" & Format(nkprd, "0.0") & "+"
        sConc = sConc & "(" & Format(m2max, "0.0") & "+" & Format(nsd, "0.0") & "*"
        sConc = sConc & Format(zz, "0.000") & ")/(" & Format(mprd, "0.0") & "*(1-" & Format(nsd, "0.0")
        ResPS.RP_StBuckPl2(1) = sConc & "/" & Format(ne, "0.0") & "))+" & Format(myy, "0.000") & " = "
        ResPS.RP_StBuckPl2(2) = Format(uf2p, "0.00")
        ResPS.RP_StBuckPl2(3) = " < " & Format(ufAllowRP, "0.00") & " (Eq 6.65)"
        ResPS.RP_StBuckPl2(4) = CStr(ufAllowRP)

        ' Example: uf 0.40, uf2s 0.85 and uf2p 0.72 return 0.85.
        If uf2s > uf Then uf = uf2s
        If uf2p > uf Then uf = uf2p

        ' The function declares no return type, so with Option Strict Off the Single goes back as
        ' Object.
        Return uf
    End Function

    Public Function CalcStiffSnipedNeg(ByRef dnv As Globals.GlobalStipla.sStipla)
        Dim uf As Single
        Dim sConc As String

        ' The axial-ratio line is blanked too, because this case reports no Nsd/Ne check.
        ResPS.RP_StBuckSt1(0) = ""
        ResPS.RP_StBuckPl1(0) = ""
        ResPS.RP_StBuck(0) = ""
        ' The branch chooses the sign so that the bending numerator is never negative. With nsd
        ' 200 and zz 0.1, nsd*zz = 20: m2min 50 takes Eq 6.66/6.67 with 50-20 = 30, while m2min 10
        ' takes Eq 6.68/6.69 with 20-10 = 10.
        If m2min >= nsd * zz Then
            ' When the moment governs, the -2*Nsd/NRd term moves to the plate side and ms2rd
            ' replaces mstrd.
            uf2s = nsd / nksrd + (m2min - nsd * zz) / ms2rd / (1.0! - nsd / ne) + myy
            ResPS.RP_StBuckSt2(0) = "UF2s=Nsd/NksRd+(MSd-NSd*z)/(Ms2Rd*(1-Nsd/Ne))+u = "
            sConc = Format(nsd, "0.0") & "/" & Format(nksrd, "0.0") & "+"
            sConc = sConc & "(" & Format(m2min, "0.0") & "-" & Format(nsd, "0.0") & "*"
            sConc = sConc & Format(zz, "0.000") & ")/(" & Format(ms2rd, "0.0") & "*(1-" & Format(nsd, "0.0")
            ResPS.RP_StBuckSt2(1) = sConc & "/" & Format(ne, "0.0") & "))+" & Format(myy, "0.000") & " = "
            ResPS.RP_StBuckSt2(2) = Format(uf2s, "0.00")
            ResPS.RP_StBuckSt2(3) = " < " & Format(ufAllowRP, "0.00") & " (Eq 6.66)"
            ResPS.RP_StBuckSt2(4) = CStr(ufAllowRP)
            uf2p = nsd / nkprd - 2 * nsd / nrd + (m2min - nsd * zz) / mprd / (1.0! - nsd / ne) + myy
            ResPS.RP_StBuckPl2(0) = "UF2p=Nsd/NkpRd-2*NSd/NRd+(MSd-NSd*z)/(MpRd*(1-Nsd/Ne))+u = "
            sConc = Format(nsd, "0.0") & "/" & Format(nkprd, "0.0") & "-2*"
            sConc = sConc & Format(nsd, "0.0") & "/" & Format(nrd, "0.0") & "+"
            sConc = sConc & "(" & Format(m2min, "0.0") & "-" & Format(nsd, "0.0") & "*"
            sConc = sConc & Format(zz, "0.000") & ")/(" & Format(mprd, "0.0") & "*(1-" & Format(nsd, "0.0")
            ResPS.RP_StBuckPl2(1) = sConc & "/" & Format(ne, "0.0") & "))+" & Format(myy, "0.000") & " = "
            ResPS.RP_StBuckPl2(2) = Format(uf2p, "0.00")
            ResPS.RP_StBuckPl2(3) = " < " & Format(ufAllowRP, "0.00") & " (Eq 6.67)"
            ResPS.RP_StBuckPl2(4) = CStr(ufAllowRP)
        Else
            ' When the axial eccentricity governs, the terms match the positive sniped case with
            ' the moment subtracted.
            uf2s = nsd / nksrd - 2 * nsd / nrd + (nsd * zz - m2min) / mstrd / (1.0! - nsd / ne) + myy
            ResPS.RP_StBuckSt2(0) = "UF2s=Nsd/NksRd-2*NSd/NRd+(NSd*z-MSd)/(MstRd*(1-Nsd/Ne))+u = "
            sConc = Format(nsd, "0.0") & "/" & Format(nksrd, "0.0") & "-2*"
            sConc = sConc & Format(nsd, "0.0") & "/" & Format(nrd, "0.0") & "+"
            sConc = sConc & "(" & Format(nsd, "0.0") & "*" & Format(zz, "0.000") & "-"
            sConc = sConc & Format(m2min, "0.0") & ")/(" & Format(mstrd, "0.0") & "*(1-" & Format(nsd, "0.0")
            ResPS.RP_StBuckSt2(1) = sConc & "/" & Format(ne, "0.0") & "))+" & Format(myy, "0.000") & " = "
            ResPS.RP_StBuckSt2(2) = Format(uf2s, "0.00")
            ResPS.RP_StBuckSt2(3) = " < " & Format(ufAllowRP, "0.00") & " (Eq 6.68)"
            ResPS.RP_StBuckSt2(4) = CStr(ufAllowRP)
            uf2p = nsd / nkprd + (nsd * zz - m2min) / mprd / (1.0! - nsd / ne) + myy
            ResPS.RP_StBuckPl2(0) = "UF2p=Nsd/NkpRd+(NSd*z-MSd)/(MpRd*(1-Nsd/Ne))+u = "
            sConc = Format(nsd, "0.0") & "/" & Format(nkprd, "0.0") & "+"
            sConc = sConc & "(" & Format(nsd, "0.0") & "*" & Format(zz, "0.000") & "-"
            sConc = sConc & Format(m2min, "0.0") & ")/(" & Format(mprd, "0.0") & "*(1-" & Format(nsd, "0.0")
            ResPS.RP_StBuckPl2(1) = sConc & "/" & Format(ne, "0.0") & "))+" & Format(myy, "0.000") & " = "
            ResPS.RP_StBuckPl2(2) = Format(uf2p, "0.00")
            ResPS.RP_StBuckPl2(3) = " < " & Format(ufAllowRP, "0.00") & " (Eq 6.69)"
            ResPS.RP_StBuckPl2(4) = CStr(ufAllowRP)
        End If
        ' The maximum starts from uf2s rather than Nsd/Ne, so the axial ratio never governs in
        ' this case.
        uf = uf2s
        If uf2p > uf Then uf = uf2p
        Return uf
    End Function

    Public Function CalcStiffContNeg(ByVal dnv As Globals.GlobalStipla.sStipla)
        Dim uf As Single
        Dim sConc As String

        ' The continuous case checks Nsd/Ne plus four interaction factors: span 1 at the stiffener
        ' and plate, then span 2 at each.
        uf = nsd / ne
        ResPS.RP_StBuck(0) = "UF = Nsd/Ne = " & Format(nsd, "0.0") & "/" & Format(ne, "0.0") & " = "
        ResPS.RP_StBuck(2) = Format(uf, "0.00")
        ResPS.RP_StBuck(3) = " < " & Format(ufAllowRP, "0.00") & " (Eq 6.76)"
        ResPS.RP_StBuck(4) = CStr(ufAllowRP)
        ' The span-1 checks use m1min added to nsd*zz with the span-1 resistances; the span-2
        ' checks below subtract nsd*zz from m2min.
        uf1s = nsd / nks1rd - 2 * nsd / n1rd + (m1min + nsd * zz) / mst1rd / (1 - nsd / ne) + myy
        ResPS.RP_StBuckSt1(0) = "UF1s=Nsd/Nks1Rd-2*NSd/N1Rd+(M1Sd+NSd*z)/(Mst1Rd*(1-Nsd/Ne))+u = "
        sConc = Format(nsd, "0.0") & "/" & Format(nks1rd, "0.0") & "-2*"
        sConc = sConc & Format(nsd, "0.0") & "/" & Format(n1rd, "0.0") & "+"
        sConc = sConc & "(" & Format(m1min, "0.0") & "+" & Format(nsd, "0.0") & "*"
        sConc = sConc & Format(zz, "0.000") & ")/(" & Format(mst1rd, "0.0") & "*(1-" & Format(nsd, "0.0")
        ResPS.RP_StBuckSt1(1) = sConc & "/" & Format(ne, "0.0") & "))+" & Format(myy, "0.000") & " = "
        ResPS.RP_StBuckSt1(2) = Format(uf1s, "0.00")
        ResPS.RP_StBuckSt1(3) = " < " & Format(ufAllowRP, "0.00") & " (Eq 6.77)"
        ResPS.RP_StBuckSt1(4) = CStr(ufAllowRP)
        uf1p = nsd / nkp1rd + (m1min + nsd * zz) / mp1rd / (1 - nsd / ne) + myy
        ResPS.RP_StBuckPl1(0) = "UF1p=Nsd/Nkp1Rd+(M1Sd+NSd*z)/(Mp1Rd*(1-Nsd/Ne))+u = "
        sConc = Format(nsd, "0.0") & "/" & Format(nkp1rd, "0.0") & "+"
        sConc = sConc & "(" & Format(m1min, "0.0") & "+" & Format(nsd, "0.0") & "*"
        sConc = sConc & Format(zz, "0.000") & ")/(" & Format(mp1rd, "0.0") & "*(1-" & Format(nsd, "0.0")
        ResPS.RP_StBuckPl1(1) = sConc & "/" & Format(ne, "0.0") & "))+" & Format(myy, "0.000") & " = "
        ResPS.RP_StBuckPl1(2) = Format(uf1p, "0.00")
        ResPS.RP_StBuckPl1(3) = " < " & Format(ufAllowRP, "0.00") & " (Eq 6.78)"
        ResPS.RP_StBuckPl1(4) = CStr(ufAllowRP)
        ' On span 2 the -2*Nsd/NRd term is on the plate side, mirroring span 1, where it is on the
        ' stiffener side.
        uf2s = nsd / nksrd + (m2min - nsd * zz) / ms2rd / (1 - nsd / ne) + myy
        ResPS.RP_StBuckSt2(0) = "UF2s=Nsd/Nks2Rd+(M2Sd-NSd*z)/(Ms2Rd*(1-Nsd/Ne))+u = "
        sConc = Format(nsd, "0.0") & "/" & Format(nksrd, "0.0") & "+"
        sConc = sConc & "(" & Format(m2min, "0.0") & "-" & Format(nsd, "0.0") & "*"
        sConc = sConc & Format(zz, "0.000") & ")/(" & Format(ms2rd, "0.0") & "*(1-" & Format(nsd, "0.0")
        ResPS.RP_StBuckSt2(1) = sConc & "/" & Format(ne, "0.0") & "))+" & Format(myy, "0.000") & " = "
        ResPS.RP_StBuckSt2(2) = Format(uf2s, "0.00")
        ResPS.RP_StBuckSt2(3) = " < " & Format(ufAllowRP, "0.00") & " (Eq 6.79)"
        ResPS.RP_StBuckSt2(4) = CStr(ufAllowRP)
        uf2p = nsd / nkprd - 2 * nsd / nrd + (m2min - nsd * zz) / mprd / (1 - nsd / ne) + myy
        ResPS.RP_StBuckPl2(0) = "UF2p=Nsd/Nkp2Rd-2*NSd/NRd+(M2Sd-NSd*z)/(Mp2Rd*(1-Nsd/Ne))+u = "
        sConc = Format(nsd, "0.0") & "/" & Format(nkprd, "0.0") & "-2*"
        sConc = sConc & Format(nsd, "0.0") & "/" & Format(nrd, "0.0") & "+"
        sConc = sConc & "(" & Format(m2min, "0.0") & "-" & Format(nsd, "0.0") & "*"
        sConc = sConc & Format(zz, "0.000") & ")/(" & Format(mprd, "0.0") & "*(1-" & Format(nsd, "0.0")
        ResPS.RP_StBuckPl2(1) = sConc & "/" & Format(ne, "0.0") & "))+" & Format(myy, "0.000") & " = "
        ResPS.RP_StBuckPl2(2) = Format(uf2p, "0.00")
        ResPS.RP_StBuckPl2(3) = " < " & Format(ufAllowRP, "0.00") & " (Eq 6.80)"
        ResPS.RP_StBuckPl2(4) = CStr(ufAllowRP)

        ' The result is the largest of the five values; every factor also stays in its shared
        ' variable for later use.
        If uf1s > uf Then uf = uf1s
        If uf1p > uf Then uf = uf1p

        If uf2s > uf Then uf = uf2s
        If uf2p > uf Then uf = uf2p

        Return uf
    End Function

End Module
