Imports Globals
Imports Globals.GlobalParameter
Imports Globals.GlobalStipla

Partial Public Module GirderCalculator


#Region "Stringers Negative"

    'Berechnung nach Eurucode 3 [EN1993], H.C. Rubert, Skript "Vorbemessung und Konstruktion von Stahlhochbauten" [Rub], Kapitel 17.4 Vereinfachte Stingerberechnung

    Function CalcGirderContNeg(ByRef dnv As GlobalStipla.sStipla)

        ' Holds the running maximum: it starts as the axial ratio Nysd/ne and is raised by each
        ' chord check below, so the returned value is the largest of all five utilizations.
        Dim uf1 As Single
        Dim TextM As String

        ' 3.9.2 Profile und Blechtraeger
        ' überdrückte Traeger (30% nach unten und 10% nach oben)
        ' 3.9.2.1 Kippen
        ' 3.9.2.2 klassifiziertes Profil

        uf1 = Nysd / ne 'siehe 7.70ff


        '***********************************************
        ResG.RP_GiBuck(0) = "UF = Nsd/Ne = " & Format(Nysd, "0.0") & "/" & Format(ne, "0.0") & " = " '2.1
        ' Each report row uses fixed slots: 0 the formula, 1 the values put into it, 2 the result
        ' at two decimals, 3 the limit text with its equation tag, 4 the limit itself. This row
        ' puts formula and values together in slot 0 and leaves slot 1 unwritten. Example: Nysd =
        ' 100 and ne = 400 give uf1 = 0.25, shown as "0.25".
        ResG.RP_GiBuck(2) = Format(uf1, "0.00") '2.1
        ResG.RP_GiBuck(3) = "  < " & Format(ufAllowRP, "0.00") & " (Eq 7.24)"    '2.1
        ResG.RP_GiBuck(4) = ufAllowRP    '2.1  for export to Excel
        '***********************************************

        'Untergurtstab:
        uf1s = Nysd / nksrd1 - 2 * Nysd / nrd1 + (m1min + Nysd * zz) / mst1rd / (1 - Nysd / ne) + myy

        '***********************************************
        ResG.RP_GiBuckSt1(0) = "UF1g=Nsd/NkgRd-2*NSd/NRd+(M1Sd+NSd*z)/(Mst1Rd*(1-Nsd/Ne))+my = " '
        ' Built piece by piece so the values text mirrors the slot 0 formula term by term. Format
        ' follows the current culture's decimal separator. zz is shown with three decimals, the
        ' forces and moments with one.
        TextM = Format(Nysd, "0.0") & "/" & Format(nksrd1, "0.0") & "-2*"
        TextM = TextM & Format(Nysd, "0.0") & "/" & Format(nrd1, "0.0") & "+"
        TextM = TextM & "(" & Format(m1min, "0.0") & "+" & Format(Nysd, "0.0") & "*"
        TextM = TextM & Format(zz, "0.000") & ")/(" & Format(mst1rd, "0.0") & "*(1-" & Format(Nysd, "0.0")
        ' The factor 1/(1 - Nysd/ne) enlarges the moment term as the axial force nears ne. With
        ' Nysd = 200 and ne = 400 it is 2, doubling (m1min + Nysd*zz)/mst1rd. At Nysd = ne its
        ' denominator is zero.
        ResG.RP_GiBuckSt1(1) = TextM & "/" & Format(ne, "0.0") & "))+" & Format(myy, "#0.000") & "= "
        ResG.RP_GiBuckSt1(2) = Format(uf1s, "0.00")    '2.1 '3.0
        ResG.RP_GiBuckSt1(3) = "  < " & Format(ufAllowRP, "0.00") & " (Eq 7.25)"    '2.1
        ' Slot 4 gets ufAllowRP directly, without the Format used for slot 3, so the export column
        ' carries the bare limit rather than the text with its equation tag.
        ResG.RP_GiBuckSt1(4) = ufAllowRP    '2.1  for export to Excel
        '***********************************************

        'Obergurtstab:
        uf1p = Nysd / nkprd1 + (m1min + Nysd * zz) / mp1rd / (1 - Nysd / ne) + myy

        '3.4
        '*******************************
        ResG.RP_GiBuckPl1(0) = "UF1p=Nsd/NkpRd+(M1Sd+NSd*z)/(Mp1Rd*(1-Nsd/Ne))+my= " '3.4
        ' Unlike the lower chord text for the first stringer, this one has no -2*Nsd/NRd term and
        ' divides by mp1rd. Nothing ties the text to the uf1p formula above, so both must be
        ' changed together.
        TextM = Format(Nysd, "0.0") & "/" & Format(nkprd1, "0.0") & "+"
        TextM = TextM & "(" & Format(m1min, "0.0") & "+" & Format(Nysd, "0.0") & "*"
        TextM = TextM & Format(zz, "0.000") & ")/(" & Format(mp1rd, "0.0") & "*(1-" & Format(Nysd, "0.0")
        ResG.RP_GiBuckPl1(1) = TextM & "/" & Format(ne, "0.0") & "))+" & Format(myy, "#0.000") & "= "
        ' Rounding to two decimals is for display only; the unrounded uf1p enters the maximum
        ' below.
        ResG.RP_GiBuckPl1(2) = Format(uf1p, "0.00")  '2.1
        ResG.RP_GiBuckPl1(3) = "  < " & Format(ufAllowRP, "0.00") & " (Eq 7.26)"    '2.1
        ResG.RP_GiBuckPl1(4) = ufAllowRP    '2.1  for export to Excel
        '***********************************************

        '3.3
        '2 Untergurtstab:
        uf2s = Nysd / nksrd + (m2min - Nysd * zz) / ms2rd / (1 - Nysd / ne) + myy


        '***********************************************
        ResG.RP_GiBuckSt2(0) = "UF2g=Nsd/NkgRd+(M2Sd-NSd*z)/(Ms2Rd*(1-Nsd/Ne))+my = " '1.2
        ' The second stringer checks subtract Nysd*zz from m2min, where the first stringer adds it
        ' to m1min. The -2*Nsd/NRd term also moves from the lower chord to the upper chord. With
        ' m2min = 50, Nysd = 100 and zz = 0.2, the moment term uses 50 - 20 = 30.
        TextM = Format(Nysd, "0.0") & "/" & Format(nksrd, "0.0") & "+"
        TextM = TextM & "(" & Format(m2min, "0.0") & "-" & Format(Nysd, "0.0") & "*"
        TextM = TextM & Format(zz, "0.000") & ")/(" & Format(ms2rd, "0.0") & "*(1-" & Format(Nysd, "0.0")
        ResG.RP_GiBuckSt2(1) = TextM & "/" & Format(ne, "0.0") & "))+" & Format(myy, "#0.000") & " = "
        ResG.RP_GiBuckSt2(2) = Format(uf2s, "0.00")    '1.2 '3.0
        ResG.RP_GiBuckSt2(3) = "  < " & Format(ufAllowRP, "0.00") & " (Eq 7.27)"    '1.2
        ResG.RP_GiBuckSt2(4) = ufAllowRP    '1.2  for export to Excel
        '***********************************************

        '2 Obergurtstab:
        uf2p = Nysd / nkprd - 2 * Nysd / nrd + (m2min - Nysd * zz) / mp2rd / (1 - Nysd / ne) + myy

        '***********************************************
        ResG.RP_GiBuckPl2(0) = "UF2p=Nsd/NkpRd-2*NSd/NRd+(M2Sd-NSd*z)/(Mp2Rd*(1-Nsd/Ne))+my = " '1.1  4.0.45 IDEA:31.68
        ' nkprd and nrd carry no suffix here, while the first stringer uses nkprd1 and nrd1, so
        ' the two stringers read separate resistances.
        TextM = Format(Nysd, "0.0") & "/" & Format(nkprd, "0.0") & "-2*"
        TextM = TextM & Format(Nysd, "0.0") & "/" & Format(nrd, "0.0") & "+"
        TextM = TextM & "(" & Format(m2min, "0.0") & "-" & Format(Nysd, "0.0") & "*"
        TextM = TextM & Format(zz, "0.000") & ")/(" & Format(mp2rd, "0.0") & "*(1-" & Format(Nysd, "0.0")
        ResG.RP_GiBuckPl2(1) = TextM & "/" & Format(ne, "0.0") & "))+" & Format(myy, "#0.000") & " = "
        ResG.RP_GiBuckPl2(2) = Format(uf2p, "0.00")    '1.1 '3.0
        ResG.RP_GiBuckPl2(3) = "  < " & Format(ufAllowRP, "0.00") & " (Eq 7.28)"    '1.1
        ResG.RP_GiBuckPl2(4) = ufAllowRP    '1.1  for export to Excel
        '***********************************************

        'Kontrolle aller Tragfaehigkeiten
        If uf1s > uf1 Then uf1 = uf1s
        ' A plain maximum over the axial ratio and the four chord checks; ufAllowRP is only
        ' printed, never compared, in this function. Example: 0.25, 0.8, 0.6, 0.9 and 0.7 give
        ' 0.9.
        If uf1p > uf1 Then uf1 = uf1p
        If uf2s > uf1 Then uf1 = uf2s
        If uf2p > uf1 Then uf1 = uf2p

        ' When response_12 is set, the first stringer rows lose their formula text, and the
        ' spreadsheet texts text1p1 and text1s1 are blanked. However, uf1s and uf1p have already
        ' entered the maximum, so they still shape the returned value.
        If response_12 Then ' apago obergurt
            'entfallener Stringer
            ResG.RP_GiBuckSt1(0) = ""  'spalte leeren
            ResG.RP_GiBuckPl1(0) = ""  'spalte leeren
            text1p1 = ""  'Text für Exceloutput leeren
            text1s1 = ""  'Text für Exceloutput leeren
        End If
        ' The function has no As clause, so the Single comes back typed as Object.
        Return uf1

    End Function

    'Zusaetzliche Tragfaehigkeitsnachweise fwenn Schneide2 = keine Schneide ist (senkrecht):
    Function CalcSnipedNeg(ByRef dnv As GlobalStipla.sStipla)

        ' Plays the same running-maximum role as in the continuous case, but only three values
        ' feed it: Nysd/ne and the two second stringer chords.
        Dim uf1 As Single
        Dim TextM As String

        ' Only the second stringer is checked, so the first stringer formula labels are blanked.
        ' Their other slots keep whatever an earlier call wrote.
        ResG.RP_GiBuckSt1(0) = "" 'ausgeblendet bzw. gelöscht
        ResG.RP_GiBuckPl1(0) = "" 'ausgeblendet bzw. gelöscht

        '3.4
        '*******************************
        'SN-Neg und SN-Pos: Bei Schneiden, die senkrecht zur Stringerrichtung wirken. [Rub] S.216ff
        If m2min >= Nysd * z Then
            'SN-Neg = FALSE: Bei Schneiden, die senkrecht zur Stringerrichtung wirken. [Rub] S.216ff
            uf1 = Nysd / ne 'siehe 7.70ff
            ' The enclosing test compares m2min with Nysd*z and picks the sign of the moment term.
            ' With m2min = 50, Nysd = 100 and z = 0.3, 50 >= 30 takes this branch and the chords
            ' use m2min - Nysd*zz; otherwise the chords use Nysd*zz - m2min. Both branches fill
            ' the same rows and differ in equation tags, 7.11 to 7.13 versus 7.14 to 7.16.
            ResG.RP_GiBuck(0) = "UF = Nsd/Ne  = " & Format(Nysd, "0.0") & "/" & Format(ne, "0.0") & " = "
            ResG.RP_GiBuck(2) = Format(uf1, "0.00")
            ResG.RP_GiBuck(3) = "  < " & Format(ufAllowRP, "0.00") & " (Eq 7.11)"    '2.1
            ResG.RP_GiBuck(4) = ufAllowRP    '2.1  for export to Excel

            'Untergurt
            uf2s = Nysd / nksrd + (m2min - Nysd * zz) / ms2rd / (1 - Nysd / ne)
            ' Unlike the continuous check, no +my term is added here, and the values text ends at
            ' ")) = " without it.
            ResG.RP_GiBuckSt2(0) = "UF2g=Nsd/NkgRd+(M2Sd-NSd*z)/(Ms2Rd*(1-Nsd/Ne))  = " '1.2
            TextM = Format(Nysd, "0.0") & "/" & Format(nksrd, "0.0") & "+"
            TextM = TextM & "(" & Format(m2min, "0.0") & "-" & Format(Nysd, "0.0") & "*"
            TextM = TextM & Format(zz, "0.000") & ")/(" & Format(ms2rd, "0.0") & "*(1-" & Format(Nysd, "0.0")
            ResG.RP_GiBuckSt2(1) = TextM & "/" & Format(ne, "0.0") & ")) = "
            ResG.RP_GiBuckSt2(2) = Format(uf2s, "0.00")    '1.2 '3.0
            ResG.RP_GiBuckSt2(3) = "  < " & Format(ufAllowRP, "0.00") & " (Eq 7.12)"    '1.2
            ResG.RP_GiBuckSt2(4) = ufAllowRP    '1.2  for export to Excel

            'Obergurt
            uf2p = Nysd / nkprd - 2 * Nysd / nrd + (m2min - Nysd * zz) / mp2rd / (1 - Nysd / ne)
            ' In this branch the -2*Nsd/NRd reduction stays on the upper chord. The label reads
            ' MpRd, while the value used is mp2rd.
            ResG.RP_GiBuckPl2(0) = "UF2p=Nsd/NkpRd-2*NSd/NRd+(M2Sd-NSd*z)/(MpRd*(1-Nsd/Ne))  = " '1.1   4.0.51 IDEA:31.71
            TextM = Format(Nysd, "0.0") & "/" & Format(nkprd, "0.0") & "-2*"
            TextM = TextM & Format(Nysd, "0.0") & "/" & Format(nrd, "0.0") & "+"
            TextM = TextM & "(" & Format(m2min, "0.0") & "-" & Format(Nysd, "0.0") & "*"
            TextM = TextM & Format(zz, "0.000") & ")/(" & Format(mp2rd, "0.0") & "*(1-" & Format(Nysd, "0.0")
            ResG.RP_GiBuckPl2(1) = TextM & "/" & Format(ne, "0.0") & ")) = "
            ResG.RP_GiBuckPl2(2) = Format(uf2p, "0.00")    '1.1 '3.0
            ResG.RP_GiBuckPl2(3) = "  < " & Format(ufAllowRP, "0.00") & " (Eq 7.13)"    '1.1
            ResG.RP_GiBuckPl2(4) = ufAllowRP    '1.1  for export to Excel

        Else
            'SN-Neg = TRUE: Übertragung analog zu [Rub S.216ff], falls die Schneide senkrecht angebracht ist.
            uf1 = Nysd / ne 'siehe 7.70ff
            ' The axial ratio is the same as in the other branch; only the equation tag changes.
            ResG.RP_GiBuck(0) = "UF = Nsd/Ne  = " & Format(Nysd, "0.0") & "/" & Format(ne, "0.0") & " = "
            ResG.RP_GiBuck(2) = Format(uf1, "0.00")
            ResG.RP_GiBuck(3) = "  < " & Format(ufAllowRP, "0.00") & " (Eq 7.14)"    '2.1
            ResG.RP_GiBuck(4) = ufAllowRP    '2.1  for export to Excel

            'Untergurt
            uf2s = Nysd / nksrd - 2 * Nysd / nrd + (Nysd * zz - m2min) / mst2rd / (1 - Nysd / ne)
            ' With the moment term reversed, the -2*Nsd/NRd reduction moves to the lower chord,
            ' and the divisor is mst2rd instead of ms2rd.
            ResG.RP_GiBuckSt2(0) = "UF2g=Nsd/NksRd-2*NSd/NRd+(NSd*z-M2Sd)/(MgRd*(1-Nsd/Ne)) = " '1.2
            TextM = Format(Nysd, "0.0") & "/" & Format(nksrd, "0.0") & "-2*"
            TextM = TextM & Format(Nysd, "0.0") & "/" & Format(nrd, "0.0") & "+"
            TextM = TextM & "(" & Format(Nysd, "0.0") & "*" & Format(zz, "0.000") & "-"
            TextM = TextM & Format(m2min, "0.0") & ")/(" & Format(mst2rd, "0.0") & "*(1-" & Format(Nysd, "0.0")
            ResG.RP_GiBuckSt2(1) = TextM & "/" & Format(ne, "0.0") & ")) = "
            ResG.RP_GiBuckSt2(2) = Format(uf2s, "0.00")    '1.2 '3.0
            ResG.RP_GiBuckSt2(3) = "  < " & Format(ufAllowRP, "0.00") & " (Eq 7.15)"    '1.2
            ResG.RP_GiBuckSt2(4) = ufAllowRP    '1.2  for export to Excel

            'Obergurt
            uf2p = Nysd / nkprd + (Nysd * zz - m2min) / mp2rd / (1 - Nysd / ne)
            ' The upper chord keeps only the buckling and moment terms. Its values text ends
            ' without a "+", so the next line supplies "+(".
            ResG.RP_GiBuckPl2(0) = "UF2p=Nsd/NkpRd+(NSd*z-M2Sd)/(MpRd*(1-Nsd/Ne)) = "
            TextM = Format(Nysd, "0.0") & "/" & Format(nkprd, "0.0")
            TextM = TextM & "+(" & Format(Nysd, "0.0") & "*" & Format(zz, "0.000") & "-"
            TextM = TextM & Format(m2min, "0.0") & ")/(" & Format(mp2rd, "0.0") & "*(1-" & Format(Nysd, "0.0")
            ResG.RP_GiBuckPl2(1) = TextM & "/" & Format(ne, "0.0") & ")) = "
            ResG.RP_GiBuckPl2(2) = Format(uf2p, "0.00")    '1.1 '3.0
            ResG.RP_GiBuckPl2(3) = "  < " & Format(ufAllowRP, "0.00") & " (Eq 7.16)"    '1.1
            ResG.RP_GiBuckPl2(4) = ufAllowRP    '1.1  for export to Excel

        End If


        'Kontrolle aller Tragfaehigkeiten
        If uf2s > uf1 Then uf1 = uf2s
        ' uf1s and uf1p take no part here, so values they hold from an earlier call never raise
        ' this result.
        If uf2p > uf1 Then uf1 = uf2p
        Return uf1

    End Function

    'derzeit ungenuetzt:
    Function CalcSnipedPos(ByRef dnv As GlobalStipla.sStipla)

        ' Positive-moment counterpart of CalcSnipedNeg: it uses m2max and adds Nysd*zz to it in
        ' both chords, with no branch on the sign.
        Dim uf1 As Single
        Dim TextM As String

        ResG.RP_GiBuckSt1(0) = "" 'ausgeblendet bzw. gelöscht
        ResG.RP_GiBuckPl1(0) = "" 'ausgeblendet bzw. gelöscht

        uf1 = Nysd / ne 'siehe 7.70ff
        ResG.RP_GiBuck(0) = "UF =Nsd/Ne = " & Format(Nysd, "0.0") & "/" & Format(ne, "0.0") & " = " '2.1
        ResG.RP_GiBuck(2) = Format(uf1, "0.00") '2.1
        ResG.RP_GiBuck(3) = "  < " & Format(ufAllowRP, "0.00") & " (Eq 7.8)"    '2.1
        ResG.RP_GiBuck(4) = ufAllowRP    '2.1  for export to Excel

        'Untergurt
        uf2s = Nysd / nksrd - 2 * Nysd / nrd + (m2max + Nysd * zz) / mst2rd / (1 - Nysd / ne)
        ' Example: m2max = 40, Nysd = 100, zz = 0.2, mst2rd = 120 and ne = 400 give a moment part
        ' of (40 + 20)/120/(1 - 0.25) = 0.5/0.75 ≈ 0.667. Nysd/nksrd - 2*Nysd/nrd is added to
        ' that.
        ResG.RP_GiBuckSt2(0) = "UF2g=Nsd/NksRd-2*NSd/NRd+(M2Sd+NSd*z)/(MstRd*(1-Nsd/Ne)) = " '1.2
        TextM = Format(Nysd, "0.0") & "/" & Format(nksrd, "0.0") & "-2*"
        TextM = TextM & Format(Nysd, "0.0") & "/" & Format(nrd, "0.0") & "+"
        TextM = TextM & "(" & Format(m2max, "0.0") & "+" & Format(Nysd, "0.0") & "*"
        TextM = TextM & Format(zz, "0.000") & ")/(" & Format(mst2rd, "0.0") & "*(1-" & Format(Nysd, "0.0") & "/" & Format(ne, "0.0") & ")) = "
        ResG.RP_GiBuckSt2(1) = TextM
        ResG.RP_GiBuckSt2(2) = Format(uf2s, "0.00")    '1.2
        ResG.RP_GiBuckSt2(3) = "  < " & Format(ufAllowRP, "0.00") & " (Eq 7.9)"    '1.2
        ResG.RP_GiBuckSt2(4) = ufAllowRP    '1.2  for export to Excel

        'Obergurt
        uf2p = Nysd / nkprd + (m2max + Nysd * zz) / mp2rd / (1 - Nysd / ne)
        ResG.RP_GiBuckPl2(0) = "UF2p=Nsd/NkpRd+(M2Sd+NSd*z)/(MpRd*(1-Nsd/Ne))  = " '1.1
        TextM = Format(Nysd, "0.0") & "/" & Format(nkprd, "0.0") & "+"
        TextM = TextM & "(" & Format(m2max, "0.0") & "+" & Format(Nysd, "0.0") & "*"
        TextM = TextM & Format(zz, "0.000") & ")/(" & Format(mp2rd, "0.0") & "*(1-" & Format(Nysd, "0.0") & "/" & Format(ne, "0.0") & ")) = "
        ResG.RP_GiBuckPl2(1) = TextM
        ResG.RP_GiBuckPl2(2) = Format(uf2p, "0.00")    '1.1
        ResG.RP_GiBuckPl2(3) = "  < " & Format(ufAllowRP, "0.00") & " (Eq 7.10)"    '1.1
        ResG.RP_GiBuckPl2(4) = ufAllowRP    '1.1  for export to Excel

        'Kontrolle aller Tragfaehigkeiten
        If uf2s > uf1 Then uf1 = uf2s
        ' uf1 still holds the Nysd/ne ratio written to RP_GiBuck, so that ratio is displayed and
        ' also enters the returned maximum.
        If uf2p > uf1 Then uf1 = uf2p
        Return uf1

    End Function
#End Region

End Module
