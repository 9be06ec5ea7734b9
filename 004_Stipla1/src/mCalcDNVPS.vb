Imports System.Math
Imports Globals
Imports Globals.GlobalSetupStipla
Imports Globals.GlobalParameter

Partial Public Module mcalcDnvPS

    ''' <summary>
    ''' Copies one panel record and the design setup into module-level globals that the calculation
    ''' routines read, so it must run before CalcBeff and CalcBeffYield. Boolean options become 0/1
    ''' integer flags, and True does not always map to 1: respLRFD, respPlateFix, respStiffCont and
    ''' respStiffRec give 0 when True, while respStiffShear and respStiffness give 1.
    ''' </summary>
    Public Sub ConvertdataDNVPS(ByVal dnv As GlobalStipla.sStipla)
        gm = SetupStipla.gm ' safety factor
        ' In LRFD the design yield is fyk divided by the material factor; for example fyk 355 and
        ' gm 1.15 give ReHd about 308.7. In working stress design ReHd is fyk multiplied by
        ' n0Basic instead. Cs carries the matching factor in each mode, so later checks can scale
        ' by Cs either way.
        If SetupStipla.respLRFD = True Then
            ufAllowRP = 1.0  ' will not be used in LRFD
            ufAllowOS = 1.0
            ufAllowOSyield = 1.0
            Cvm = SetupStipla.CvmLRFD
            Cs = 1.0 / SetupStipla.gm
            ufAllowOSyield = 1.0
            ReH = dnv.fyk
            ReHd = dnv.fyk / SetupStipla.gm
        Else
            ufAllowRP = SetupStipla.n0Basic * SetupStipla.gm ' will not be used in lrfd
            ufAllowOS = 1.0
            Cvm = SetupStipla.CvmWSD
            Cs = SetupStipla.n0Basic
            ufAllowOSyield = 1.0
            ReH = dnv.fyk
            ReHd = dnv.fyk * SetupStipla.n0Basic
        End If


        ' use for LFRD
        If SetupStipla.respLRFD = True Then
            response_lrfd = 0
        Else
            response_lrfd = 1
        End If

        If SetupStipla.respPlateFix = True Then 'ss
            responsefpp = 0
        Else
            responsefpp = 1
        End If

        GlobalParameter.E = MatSteel.Ek

        If SetupStipla.respStiffShear = True Then
            response_shear = 1
        Else
            response_shear = 0
        End If

        t = dnv.t
        s1 = dnv.s1
        s2 = dnv.s2
        l = dnv.l
        lt = dnv.lt
        lg = dnv.lg
        fyp = dnv.fyk
        fys = dnv.fyk
        lks = dnv.lk
        lkc = dnv.lk

        ' stiffener
        mcs = dnv.mc1
        mcf = dnv.mc2
        msf = dnv.ms2


        If dnv.respStiffCont = True Then
            responsecont = 0
        Else
            responsecont = 1
        End If

        If dnv.respStiffRec = True Then
            responsecontrec = 0
            responsesnipedrec = 0
        Else
            responsecontrec = 1
            responsesnipedrec = 1
        End If

        If dnv.respStiffness = True Then
            response_Stiffness = 1
        Else
            response_Stiffness = 0
        End If

        If dnv.respTranLong = 0 Then
            response_TransLong = 0           'transstiff
        Else
            response_TransLong = 1
        End If

        ' With detailed stresses the three stations are read separately. Otherwise every station
        ' takes the station-2 value, so later code can still index stations 1 to 3. The pressure
        ' psd is p2 in both cases.
        If dnv.respDetailStress = True Then
            sigx1 = dnv.sigx1
            sigx2 = dnv.sigx2
            sigx3 = dnv.sigx3
            sigy1 = dnv.sigy1
            sigy2 = dnv.sigy2
            sigy3 = dnv.sigy3
            Tau1 = dnv.tau1
            Tau2 = dnv.tau2
            Tau3 = dnv.tau3
            psd = dnv.p2     ' in main page psd is set to p2 for buckling, in center if psd = p1
        Else
            sigx1 = dnv.sigx2
            sigx2 = dnv.sigx2
            sigx3 = dnv.sigx2
            sigy1 = dnv.sigy2
            sigy2 = dnv.sigy2
            sigy3 = dnv.sigy2
            Tau1 = dnv.tau2
            Tau2 = dnv.tau2
            Tau3 = dnv.tau2
            psd = dnv.p2
        End If


        gm = SetupStipla.gm
        ' ssum1 is the full width carried by the stiffener and sm the mean spacing; both come from
        ' the two adjacent plate fields.
        ssum1 = s1 + s2
        sm = (s1 + s2) / 2.0     ' added to scale aperture help-line
        ' respCalc 0 selects plate-only and 1 stiffener-only; any other value, including a
        ' negative one, falls to the combined case 2.
        If dnv.respCalc = 0 Then
            responsebuckling = 0 ' only calc plate
        Else
            If dnv.respCalc = 1 Then
                responsebuckling = 1  ' only calc stiffener
            Else
                responsebuckling = 2 ' calc both plate and stiffener
            End If
        End If

        If dnv.respOptZ = True Then responseoptz = 1 Else responseoptz = 0

    End Sub


    ''' <summary>
    ''' Computes ce, the mean effective plating width under lateral load, from the global span l and
    ''' the spacings s1 and s2 set by ConvertdataDNVPS. The result is left in the global ce; nothing
    ''' is returned.
    ''' </summary>
    Public Sub CalcBeffYield()
        ' Returns beff as part of s
        ' Confirm with Dnv Class Rules, and with source 'Hughes....', app 4, p 511++.
        Dim a1x As Single
        Dim a2x As Single

        ' Coefficient for load out of plane
        ' Source reference Hughes Merchand 4.15,  page 508
        If l / (s1 * Sqrt(3)) > 1 Then
            ' When the aspect term r exceeds 1, the coefficient is 1.12/(1 + 1.75/r^1.6). For
            ' example, l 3000 and s1 600 give r about 2.89, r^1.6 about 5.45 and a1x about 0.85.
            ' The expression passes 1 once r exceeds about 5.3, which is where the cap takes
            ' effect.
            a1x = (l / (s1 * Sqrt(3))) ^ 1.6
            a1x = 1.12 / (1.0 + 1.75 / a1x)
            If a1x > 1 Then a1x = 1
        Else
            a1x = 0.4 + 7.0 * (l / (s1 * Sqrt(3)))
        End If
        If l / (s2 * Sqrt(3)) > 1 Then
            a2x = (l / (s2 * Sqrt(3))) ^ 1.6
            a2x = 1.12 / (1.0 + 1.75 / a2x)
            If a2x > 1 Then a2x = 1
        Else
            a2x = 0.4 + 7.0 * (l / (s2 * Sqrt(3)))
        End If

        ' Effective width of plating including curvature 4.3
        ce = (a1x * s1 + a2x * s2) / 2.0
    End Sub

    ''' <summary>
    ''' Computes the effective plating width se used with the stiffener. Inputs are the clear widths
    ''' sp1 and sp2 (plus sp3 for responsestiff 8), thickness, yield, lateral pressure psd and the
    ''' in-plane design stresses SigxSd and SigySd. Each field gets a longitudinal factor mgb and a
    ''' transverse factor cy, and its effective width is sp*mgb*cy. If the transverse interaction
    ''' has no real root, the routine warns and returns early. se and any values not yet reached
    ''' then keep what an earlier call left.
    ''' </summary>
    Public Sub CalcBeff(ByRef dnv As GlobalStipla.sStipla)
        ' Returns Beff as screen values
        ' plating (smal amount over stiffener assumed not effective = sp1 and sp2)
        ' Beff cx * cy for buckling, plasticity not included

        ' Check if continuus stiffner for Beff calculations
        ' Sp1 and sp2 are screen values , need to check if stiffner has smaller width
        ' than spacing. Smaller value should be used in beff calc
        If responsestiff < 7 Then ' continuous, normal stiff
            ' assume stiffner wide as sa large as sp
            sp1 = s1
            ' Continuous stiffener types (below 7) treat the whole spacing as load-carrying
            ' plating.
            sp2 = s2
        Else
            If responsestiff = 8 Then ' sniped
                ' check if stiffner is smaller than spacing
                sp1 = s1 - stb - 2 * stc 'regular stiffner on both plate s1 = 2s2 o.k.
                ' Type 8 removes the stiffener width stb plus 2*stc from each field and keeps that
                ' strip as a third field sp3; other types from 7 up remove only stb. Widths are
                ' floored at 1 so the slenderness terms below stay positive and finite.
                sp2 = s2 - stb - 2 * stc
                If sp1 < 1 Then sp1 = 1
                If sp2 < 1 Then sp2 = 1  ' should use minimum unstrucured with for calc
                sp3 = stb + 2 * stc
            Else
                sp1 = s1 - stb 'and sniped stiffner has a single stiffnes in middle of plate, stiffner and s1 to breadth of plating
                sp2 = s2 - stb
                If sp1 < 1 Then sp1 = 1
                If sp2 < 1 Then sp2 = 1  ' should use minimum unstrucured with for calc
            End If
        End If
        spm = (sp1 + sp2) / 2.0

        Dim mgb As Single
        Dim q1x As Single
        Dim ub, uc, ud, ue, uf, ug, uh As Single
        Dim lamfs As Single

        ' Plate slenderness for longitudinal compression. Above 0.673 the reduction
        ' (lam-0.22)/lam^2 applies; it is about 1.0 at 0.673, so the two branches meet. For
        ' example sp1 800, t 10, fyp 355 and E 210000 give lam about 1.73 and mgb about 0.51.
        lamfs = 0.525 * sp1 / t * Sqrt(fyp / GlobalParameter.E)
        If lamfs > 0.673 Then ' elasto-plastic
            mgb = (lamfs - 0.22) / (lamfs ^ 2)
        Else ' elastic
            mgb = 1.0
        End If
        ' cx1 and later cx2 keep each field's longitudinal factor outside this routine.
        cx1 = mgb

        Dim lamfs5 As Single
        ' Lateral pressure reduction: lamfs5 is zero for sp/t of 15 or less, and pressure up to
        ' 2*(t/sp)^2*fyp gives no reduction. With t/sp of 1/80 and fyp 355 that threshold is about
        ' 0.111 in the units of fyp. Above it q falls linearly and is floored at 0.
        lamfs5 = 0.05 * sp1 / t - 0.75
        If lamfs5 < 0 Then lamfs5 = 0
        If psd = 0 Then 'ff psd will give q = 1.0
            q1x = 1.0
        Else
            If psd <= 2 * (t / sp1) ^ 2 * fyp Then
                q1x = 1.0
            Else
                q1x = 1.0 - lamfs5 * (psd / fyp - 2.0 * (t / sp1) ^ 2)
            End If
        End If
        If q1x < 0 Then q1x = 0

        Dim lamfsk, sigycp, a1c, n, F1 As Single

        ' Transverse slenderness uses 1.1 instead of 0.525. sigycp is a column-curve reduction
        ' with imperfection factor 0.21: it is 1 up to lamfsk 0.2 and follows a simple closed form
        ' from 2 upward.
        lamfsk = 1.1 * sp1 / t * Sqrt(fyp / GlobalParameter.E)

        a1c = 0.21 * (lamfsk - 0.2)
        If lamfsk <= 0.2 Then
            sigycp = 1.0
        Else
            If lamfsk < 2 Then
                n = 1 + a1c + lamfsk ^ 2
                sigycp = (0.5 / lamfsk ^ 2) * (n - Sqrt(n ^ 2 - 4.0 * lamfsk ^ 2))
            Else
                sigycp = 0.5 / lamfsk ^ 2 + 0.07
            End If
        End If

        ' sigyR1 blends sigycp toward 1 by c = 1.3*t/l*sqrt(E/fyp), so spans that are short
        ' relative to thickness keep more transverse capacity. With t 10, l 3000 and fyp 355, c is
        ' about 0.105. The result is then scaled by yield and the pressure factor.
        sigyR1 = (1.3 * t / l * Sqrt(GlobalParameter.E / fyp) + sigycp * (1.0 - 1.3 * t / l * Sqrt(GlobalParameter.E / fyp))) * fyp * q1x 'editing by Faulkner

        Dim cy1 As Single
        ' Negative SigySd uses the closed form in the ratio SigySd/fyp, which gives 1 at zero
        ' stress. Otherwise F1 weights the coupling term: it is 1 - sp/(120*t) up to sp/t 120 and
        ' 0 beyond, so sp/t 80 gives F1 1/3.
        If SigySd < 0 Then
            cy1 = 0.5 * (Sqrt(4.0 - 3 * (SigySd / fyp) ^ 2) + SigySd / fyp) ' Faulkner suggests a1c
        Else
            If sp1 / t > 120 Then F1 = 0.0 Else F1 = 1 - sp1 / 120 / t
            cy1 = (SigySd / sigyR1) ^ 2 - F1 * SigxSd * SigySd / mgb / fyp / sigyR1 'Union constant b1
            ' cy1 is the square root of 1 minus the interaction term, so a term of 1 or more has
            ' no real root. In that case the limiting SigySd is recomputed and shown negated to
            ' the user. It is also written back to the record, negated plus 0.1, through the ByRef
            ' dnv, and the routine stops.
            If cy1 >= 1.0 Then ' =1 equation is sqrt will failed...
                SigySd = sigyR1 * (1 - F1 * SigxSd * SigySd / mgb / fyp / sigyR1)
                MessageBox.Show(" Cy neg root for plate: 1 , ref eq 7.16, Sigysd <=" & -SigySd, Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                dnv.sigy2 = -SigySd + 0.1
                Return
            Else
                cy1 = Sqrt(1 - cy1)
                If cy1 > 1.0 Then cy1 = 1.0
            End If
        End If
        ' cy1 and cy2 are also published through GlobalParameter for use outside this routine.
        GlobalParameter.cy1 = cy1
        se1 = sp1 * mgb * cy1

        ' Plate 2
        lamfs = 0.525 * sp2 / t * Sqrt(fyp / GlobalParameter.E)
        If lamfs > 0.673 Then ' elasto-plastic
            mgb = (lamfs - 0.22) / (lamfs ^ 2)
        Else ' elastic
            mgb = 1.0
        End If
        cx2 = mgb
        lamfs5 = 0.05 * sp2 / t - 0.75
        If lamfs5 < 0 Then lamfs5 = 0
        If psd = 0 Then 'ff psd will give q = 1.0
            q1x = 1.0
        Else
            If psd <= 2 * (t / sp2) ^ 2 * fyp Then
                q1x = 1.0
            Else
                q1x = 1.0 - lamfs5 * (psd / fyp - 2.0 * (t / sp2) ^ 2)
            End If
        End If

        If q1x < 0 Then q1x = 0

        lamfsk = 1.1 * sp2 / t * Sqrt(fyp / GlobalParameter.E)  ' needed to check if collapse limit state for 7.15 (reduce yield if large inplane buckling)
        a1c = 0.21 * (lamfsk - 0.2)
        If lamfsk <= 0.2 Then
            sigycp = 1.0
        Else
            If lamfsk < 2 Then
                n = 1 + a1c + lamfsk ^ 2
                sigycp = (0.5 / lamfsk ^ 2) * (n - Sqrt(n ^ 2 - 4.0 * lamfsk ^ 2))
            Else
                sigycp = 0.5 / lamfsk ^ 2 + 0.07
            End If
        End If

        sigyR2 = (1.3 * t / l * Sqrt(GlobalParameter.E / fyp) + sigycp * (1.0 - 1.3 * t / l * Sqrt(GlobalParameter.E / fyp))) * fyp * q1x ' editing by Faulkner


        Dim cy2 As Single
        If SigySd < 0 Then
            cy2 = 0.5 * (Sqrt(4.0 - 3 * (SigySd / fyp) ^ 2) + SigySd / fyp) ' Faulkner suggests a1c
        Else
            ' consider non axial fixity av edge stressx on plate
            If sp2 / t > 120 Then F1 = 0.0 Else F1 = 1 - sp2 / 120 / t

            cy2 = (SigySd / sigyR2) ^ 2 - F1 * SigxSd * SigySd / mgb / fyp / sigyR2 'Union constanat b1

            ' On failure the record's sigy2 is rewritten and the routine stops, as for the first
            ' field. Otherwise cy2 is capped at 1, which a negative interaction term would exceed.
            If cy2 >= 1.0 Then
                SigySd = sigyR2 * (1 - F1 * SigxSd * SigySd / mgb / fyp / sigyR2)
                MessageBox.Show(" Cy neg root for plate: 2 , ref eq 7.16, Sigysd <=" & -SigySd, Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                dnv.sigy2 = -SigySd + 0.1
                Return
            Else
                cy2 = Sqrt(1 - cy2)
                If cy2 > 1.0 Then cy2 = 1.0
            End If
        End If
        GlobalParameter.cy2 = cy2
        se2 = sp2 * mgb * cy2
        ' beff stiff3

        Dim se3 As Single
        ' Only type 8 has the third strip sp3, and it runs the same chain. Here the sign tests are
        ' reversed: positive SigySd uses the closed form. On failure the routine warns and returns
        ' without changing the record.
        If responsestiff = 8 Then
            lamfs = 0.525 * sp3 / t * Sqrt(fyp / GlobalParameter.E)
            If lamfs > 0.673 Then ' elasto-plastic
                mgb = (lamfs - 0.22) / (lamfs ^ 2)
            Else ' elastic
                mgb = 1.0
            End If

            lamfs5 = 0.05 * sp3 / t - 0.75
            If lamfs5 < 0 Then lamfs5 = 0
            If psd = 0 Then 'ff psd will give q = 1.0
                q1x = 1.0
            Else
                If psd <= 2 * (t / sp3) ^ 2 * fyp Then
                    q1x = 1.0
                Else
                    q1x = 1.0 - lamfs5 * (psd / fyp - 2.0 * (t / sp3) ^ 2)
                End If
            End If

            If q1x < 0 Then q1x = 0
            lamfsk = 1.1 * sp3 / t * Sqrt(fyp / GlobalParameter.E)  ' needed to check if collapse limit state for 7.15 (reduce yield if large inplane buckling)
            a1c = 0.21 * (lamfsk - 0.2)
            If lamfsk <= 0.2 Then
                sigycp = 1.0
            Else
                If lamfsk < 2 Then
                    n = 1 + a1c + lamfsk ^ 2
                    sigycp = (0.5 / lamfsk ^ 2) * (n - Sqrt(n ^ 2 - 4.0 * lamfsk ^ 2))
                Else
                    sigycp = 0.5 / lamfsk ^ 2 + 0.07
                End If
            End If

            sigyR3 = (1.3 * t / l * Sqrt(GlobalParameter.E / fyp) + sigycp * (1.0 - 1.3 * t / l * Sqrt(GlobalParameter.E / fyp))) * fyp * q1x ' editing by Faulkner


            Dim Cy3 As Single
            If SigySd > 0 Then
                Cy3 = 0.5 * (Sqrt(4.0 - 3 * (-SigySd / fyp) ^ 2) - SigySd / fyp)
            Else
                ' consider non axial fixity av edge stressx on plate
                If sp3 / t > 120 Then F1 = 0.0 Else F1 = 1 - sp3 / 120 / t

                Cy3 = (-SigySd / sigyR3) ^ 2 - F1 * (-SigxSd * -SigySd / mgb / fyp / sigyR3) 'Union constant b1
                If Cy3 >= 1.0 Then
                    MessageBox.Show(" Cy neg root for plate: 1 , ref eq 7.16. Decrease Sigy-stress. ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                    Return
                Else
                    Cy3 = Sqrt(1 - Cy3)
                    If Cy3 > 1.0 Then Cy3 = 1.0
                End If
            End If
            se3 = sp3 * mgb * Cy3

        End If

        ' Each stiffener takes half of each adjoining field, hence the average of se1 and se2.
        ' Type 8 adds the effective strip se3, and the other sniped types add the full stiffener
        ' width stb. For example, se1 404 and se2 380 with a type below 7 give se 392.
        If responsestiff < 7 Then ' continuus stiffnes
            se = (se1 + se2) / 2.0  ' plating effective with beff average
        Else
            If responsestiff = 8 Then
                se = se3 + (se1 + se2) / 2.0  ' plating effective with beff average
            Else ' half plate next to stiffner minus brakets
                se = stb + (se1 + se2) / 2.0  ' minus breket and stiffeners
            End If
        End If

    End Sub
End Module
