Imports Globals

Partial Public Module mcalcDnvPS

    ''' <summary>
    ''' Tries every stiffener offset z in steps of one thousandth, from (1 - zstiff)/1000 up to
    ''' zplate/1000. Each step computes four utilisation factors and appends them as points to
    ''' uf_1s, uf_1p, uf_2s and uf_2p. It keeps the step whose largest factor is smallest, storing
    ''' that factor in ufmax and its z in zz. ufmax starts at 2.0, so if no step falls below 2.0 the
    ''' function returns 2.0 and leaves zz unchanged.
    ''' </summary>
    Public Function CalcStiffBuckOptPos(dnv As sStipla)
        Dim ufs1Pos, ufp1Pos, ufs2Pos, ufp2Pos As Single
        Dim z As Single
        Dim ufdnv As DnvGraphPoint

        ufs1Pos = -2
        ufp1Pos = -2
        ufs2Pos = -2
        ufp2Pos = -2
        ufmax = 2.0
        ufmin = 0
        uf_1s = New List(Of DnvGraphPoint)
        uf_1p = New List(Of DnvGraphPoint)
        uf_2s = New List(Of DnvGraphPoint)
        uf_2p = New List(Of DnvGraphPoint)

        'Für jedes Delta z wird ein Ausnutzungsgrad berechnet
        For iz As Integer = -zstiff To zplate - 1
            ' Example: iz = -5 gives z = -0.004, and iz = 0 gives z = 0.001.
            z = iz * 0.001 + 0.001
            '---------------------------------------------------------------------------------------'
            'Stegdruck 1:stegseitig
            ufs1Pos = nsd / nks1rd + (m1max - nsd * z) / ms1rd / (1 - nsd / ne) + myy
            ' x is set once per step and reused for the points added to all four lists.
            ufdnv.x = iz : ufdnv.y = ufs1Pos : uf_1s.Add(ufdnv)
            'Stegdruck 1:plattenseitig
            ufp1Pos = nsd / nkp1rd - 2 * nsd / n1rd + (m1max - nsd * z) / mp1rd / (1 - nsd / ne) + myy
            ufdnv.y = ufp1Pos : uf_1p.Add(ufdnv)
            'Stegdruck 2:stegseitig
            ufs2Pos = nsd / nksrd - 2 * nsd / nrd + (m2max + nsd * z) / mstrd / (1 - nsd / ne) + myy
            ufdnv.y = ufs2Pos : uf_2s.Add(ufdnv)
            'Stegdruck 2:plattenseitig
            ufp2Pos = nsd / nkprd + (m2max + nsd * z) / mprd / (1 - nsd / ne) + myy
            ufdnv.y = ufp2Pos : uf_2p.Add(ufdnv)
            '---------------------------------------------------------------------------------------'

            'Maximale Ausnutzung finden
            ufmin = ufs1Pos
            If ufp1Pos > ufmin Then ufmin = ufp1Pos
            If ufs2Pos > ufmin Then ufmin = ufs2Pos
            If ufp2Pos > ufmin Then ufmin = ufp2Pos

            ' The strict comparison keeps the first z found when several steps tie.
            If ufmin < ufmax Then
                ufmax = ufmin
                zz = z
            End If

        Next

        Return ufmax
    End Function

    ''' <summary>
    ''' Runs CalcStiffBuck first. Then it scans positions for positive pressure when psdmax &gt;= 0
    ''' and for negative pressure when psdmin &lt;= 0, so both run when the range spans zero. The
    ''' side with the higher utilisation is scanned again so that ufmax and zz belong to it, and
    ''' equal values go to the negative side.
    ''' </summary>
    Public Sub CalcStiffBuckOpt(ByVal dnv As sStipla)

        Dim ufpos, ufneg As Single

        'Versteifung an allen Stützstellen bis zur maximalen Ausnutzung ermittelt
        CalcStiffBuck(dnv)

        ufpos = 0
        ufneg = 0

        If psdmax >= 0 Then 'Den Nullschnitt berücksichtigen
            ufpos = CalcStiffBuckOptPos(dnv)
        End If

        If psdmin <= 0 Then
            'Den Nullschnitt berücksichtigen
            ufneg = CalcStiffBuckOptNeg(dnv)
        End If

        'Versteifung starten
        Dim ufsel As Single

        If ufpos > ufneg Then
            ufsel = CalcStiffBuckOptPos(dnv)
            ufsel = CalcStiffContPos(dnv)
        Else
            ufsel = CalcStiffBuckOptNeg(dnv)
            ufsel = CalcStiffContNeg(dnv)

        End If

        ' ufmax at this point comes from the last scan run in the branch above.
        ufMaxB = ufmax

    End Sub

    ''' <summary>
    ''' Derives the design stresses from the three sampled values of each stress component.
    ''' </summary>
    Sub CalcStress()

        'Plattenspannung aus Grundplatte und Verstärkung
        PlStg = stg + sm * t * 7850 / 1000000.0

        'Schubspannung
        TauSd = Math.Abs((Tau1 + Tau2 + Tau3) / 3)

        'Axialspannung aus Normalkraft in Blech

        If (sigy1 <= 0 Or sigy2 <= 0 Or sigy3 <= 0) Then
            ' When any sigy is zero or negative, the extremes are negated so compression counts as
            ' positive. Example: sigy = -100, -60, 20 gives Sigy1Sd = 100 and Sigy2Sd = -20.
            Sigy1Sd = Math.Min(sigy1, sigy2) : Sigy1Sd = Math.Min(Sigy1Sd, sigy3) : Sigy1Sd = -Sigy1Sd
            Sigy2Sd = Math.Max(sigy1, sigy2) : Sigy2Sd = Math.Max(Sigy2Sd, sigy3) : Sigy2Sd = -Sigy2Sd
        Else
            Sigy1Sd = 0.0 : Sigy2Sd = 0.0
        End If

        'Berechnung Spannung in y-Richtung bei Beulberechnung (Kap. 6.1.4)
        psi614 = Sigy2Sd / Sigy1Sd
        ' Without transverse compression (Sigy1Sd = 0) psi614 is 0/0, and Sigysd614 is 0.
        If (psi614 <= -1.5) Or Sigy1Sd = 0 Then
            Sigysd614 = 0.0
        Else
            ' With the example above, psi614 = -0.2, giving (0.6 - 0.08) * 100 = 52.
            Sigysd614 = (0.6 + 0.4 * psi614) * Sigy1Sd
        End If

        'Axialspannung aus  Normalkraft in Steifen
        SigySd = sigy2
        SigySd = Math.Min(SigySd, 0.75 * sigy1) '(14.39 unterer Wert)
        SigySd = Math.Min(SigySd, 0.75 * sigy3)
        ' In VB, 1 / 4 is floating division (0.25). Example: sigy1 = -100, sigy2 = -60, sigy3 = 20
        ' gives candidates -60, -75, 15 and -40 + 30 = -10, so the minimum is -75 and SigySd
        ' becomes 75.
        SigySd = Math.Min(SigySd, (sigy1 + sigy3) / 2 + 1 / 4 * Math.Abs(sigy1 - sigy3))
        SigySd = -SigySd

    End Sub

    Sub CalcStress_old()

        'Plattenspannung aus Grundplatte und Verstärkung
        PlStg = stg + sm * t * 7850 / 1000000.0

        'Schubspannung
        TauSd = Math.Abs((Tau1 + Tau2 + Tau3) / 3)

        'Axialspannung aus Normalkraft in Blech

        If (sigy1 <= 0 Or sigy2 <= 0 Or sigy3 <= 0) Then
            ' Max of the negated values, negated back, is the minimum, so Sigy1Sd keeps the
            ' smallest sigy with its own sign and Sigy2Sd the largest.
            Sigy1Sd = Math.Max(-sigy1, -sigy2) : Sigy1Sd = Math.Max(Sigy1Sd, -sigy3) : Sigy1Sd = -Sigy1Sd
            Sigy2Sd = Math.Min(-sigy1, -sigy2) : Sigy2Sd = Math.Min(Sigy2Sd, -sigy3) : Sigy2Sd = -Sigy2Sd
        Else
            Sigy1Sd = 0.0 : Sigy2Sd = 0.0
        End If

        'Berechnung Spannung in y-Richtung bei Beulberechnung (Kap. 6.1.4)
        psi614 = Sigy2Sd / Sigy1Sd
        If (psi614 <= -1.5) Then
            Sigysd614 = 0.0
        Else
            Sigysd614 = -(0.6 + 0.4 * psi614) * Sigy1Sd
        End If

        'Axialspannung aus  Normalkraft in Steifen
        SigySd = Math.Abs(-sigy2)
        ' Keeps the largest magnitude among the candidates, so SigySd is never negative.
        SigySd = Math.Max(SigySd, Math.Abs(-0.75 * sigy1)) '(14.39 unterer Wert)
        SigySd = Math.Max(SigySd, Math.Abs(-0.75 * sigy3))
        SigySd = Math.Max(SigySd, Math.Abs((-sigy1 - sigy3) / 2 + 1 / 4 * Math.Abs(sigy1 - sigy3)))

        'Axialspannung aus Normalkraft in Blech

        sigxs = sigx2 'Sigxs =a für die Stegmitte und a/2 für die Stegränder

        '---------------------------------------------------------------------------------
        'S.154 5.12 Berechnung der Plattenausnutzung bei Spannungsfeldbehandlung

        sigxsdp1 = sigx2 'Sigxs =a für die Stegmitte und a/2 für die Stegränder
        Dim sigxx As Single
        Dim l05 As Single
        ' Half the spacing s1, capped at a quarter of l. Example: s1 = 0.6, l = 2 gives l05 = 0.3.
        l05 = 0.5 * s1
        If l05 > 0.25 * l Then l05 = 0.25 * l

        If (sigy1 <> sigy3) Then
            If (sigy1 < sigy3) Then
                ' Interpolates sigy linearly at distance l05 from the sigy1 end. Example: sigy1 =
                ' -100, sigy3 = 20, l = 2 gives -100 + 0.3*120/2 = -82, which is not above -75, so
                ' sigysdp1 = -82.
                sigxx = sigy1 + l05 * (sigy3 - sigy1) / l
                If sigxx > 0.75 * sigy1 Then
                    sigysdp1 = 0.75 * sigy1 : l05 = Math.Abs(l * (sigy1 - sigysdp1) / (sigy1 - sigy3))
                Else
                    sigysdp1 = sigxx
                End If
            Else
                sigxx = sigy3 + l05 * (sigy1 - sigy3) / l
                If sigxx > 0.75 * sigy3 Then
                    sigysdp1 = 0.75 * sigy3 : l05 = Math.Abs(l * (sigy3 - sigysdp1) / (sigy3 - sigy1))
                Else
                    sigysdp1 = sigxx
                End If
            End If
        Else
            sigysdp1 = sigy1
        End If
        ' When both ends are in tension, the mean replaces the interpolated value.
        If (sigy1 > 0 And sigy3 > 0) Then sigysdp1 = (sigy1 + sigy3) / 2

        sigxsdp2 = sigx2 'Sigxs =a für die Stegmitte und a/2 für die Stegränder

        ' Same procedure as above for the s2 side, writing sigysdp2.
        l05 = 0.5 * s2
        If l05 > 0.25 * l Then l05 = 0.25 * l

        If (sigy1 <> sigy3) Then
            If (sigy1 < sigy3) Then
                sigxx = sigy1 + l05 * (sigy3 - sigy1) / l
                If sigxx > 0.75 * sigy1 Then
                    sigysdp2 = 0.75 * sigy1 : l05 = Math.Abs(l * (sigy1 - sigysdp2) / (sigy1 - sigy3))
                Else
                    sigysdp2 = sigxx
                End If
            Else
                sigxx = sigy3 + l05 * (sigy1 - sigy3) / l
                If sigxx > 0.75 * sigy3 Then
                    sigysdp2 = 0.75 * sigy3 : l05 = Math.Abs(l * (sigy3 - sigysdp2) / (sigy3 - sigy1))
                Else
                    sigysdp2 = sigxx
                End If
            End If
        Else
            sigysdp2 = sigy1
        End If
        If (sigy1 > 0 And sigy3 > 0) Then sigysdp2 = (sigy1 + sigy3) / 2


    End Sub


End Module
