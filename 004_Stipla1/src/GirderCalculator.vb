Imports Globals
Imports Globals.GlobalParameter
Imports Globals.GlobalProfile
Imports Globals.GlobalStipla
Imports Material.mMaterial

Partial Public Module GirderCalculator
    ''' <summary>
    ''' Dnv is passed ByRef, so the structure returned by CalcMaterialStipla and every field filled
    ''' in below reach the caller. The rest of the work runs through module-level globals, and the
    ''' call order matters: the girder and stiffener conversion sets responsegird, stb and stc
    ''' before the effective-width routines read them.
    ''' </summary>
    Sub Calc(ByRef dnv As sStipla)
        ' The result replaces dnv as a whole, so any field set on dnv before this call is
        ' overwritten by whatever CalcMaterialStipla returns.
        dnv = CalcMaterialStipla(dnv)
        'Karakteristiske flytespenning neste
        dnv.fyk = System.Math.Min(ProfGgird.fyk, dnv.Mat.fyk)
        'Konverterer resultater til dnv-definisjon celer
        ConvertDNVG(dnv)

        ' This fills responsegird, stb and stc from the girder profile. Calcbeff1 and calcbeff2
        ' use these to choose and reduce lp, lp1 and lp2, so it must run before them.
        ConvertGirdData(ProfGgird)

        ConvertStiffDataDNVG(ProfGstiff)

        ' This stress step runs before the effective-width routines, which read SigxSd, SigySd,
        ' TauSd and psd.
        Call CalcStressDNVG()
        'Calculate Beff On Stiffener
        If responsewidth = 0 Then
            ' When responsewidth is 0, the width uses the stress-interaction factors, and lewe is
            ' capped against lg. Any other value selects calcbeff2, which uses slenderness-only
            ' factors and applies no cap.
            Call calcbeff1()
        Else
            Call calcbeff2()
        End If

        Call calcbeff_yield()


        Call calcgirder()

        'With CalcGirderYield(dnv) all load cases are covered.
        Call CalcGirderYield(dnv)

        'Calculations for girder, plate ,bucklying
        Call CalcGirderBuck(dnv)

        'Buckling factor for girder and stiffener, based on numerical or empericall approach
        If responsecont = 0 Then
            ' This is only reached when responsecont is 0. Optimal Z is taken from
            ' CalcGirderBuckOpt; otherwise zz is reset to 0 before it is copied into dnv.
            If responseoptz = 1 Then
                'Optimal Z - no iteration
                Call CalcGirderBuckOpt(dnv)
            Else
                zz = 0
            End If

            'Goes into glob.result.

            dnv.zz = zz
            ' The module-level ufMaxB is copied onto dnv here, so it reaches the caller's result.
            ' The other responsecont branch leaves dnv.zz and dnv.UFmaxBuckling unchanged.
            dnv.UFmaxBuckling = ufMaxB
        End If
        ' Used for dnvg in resultat
        'Calculate some extra ratio and check for design philosophy,
        ''Kontrollerer mot tilstandskontrollene
        Call prepareDetailedResult(dnv)

        'Initiate values for simplified rules for design of girders
        'The calculated information is to be used in Calcresult, and Doo
        Call CalcSimplifiedGirder(dnv)
    End Sub


    Public Sub calcbeff1()
        ' Any runtime error jumps to errortrap. That shows a message box and leaves the routine
        ' with only the globals assigned up to that point.
        On Error GoTo errortrap

        'Effective width of plate
        'Efficient longitudinal stiffeners with angles, bulb,T or L-profile


        '[EN 1993, 1-5, 3.2.2] Effective  cross-sections
        'Effective width of plate
        'Plane load induced buckling

        'Tilleggesforutsetning 4.om rette stivere med rette avstivninger må avstandene til avstrkninger være >= stivermidtavstand

        'Step 1: Effective width of each single stiffener with attached plating

        'Step 1.1: def width of stiffener taken as the centre to centre distance between the plate elements


        'Step 2: classify the plate elements


        '(a) Axial stressd sigx

        If responsestiff < 7 Then        '###Alfa-stiffener
            ' Sp is the plate width between stiffeners. For example, with s1 = 800, gib = 100 and
            ' gic = 30, profile 8 gives 800 − 100 − 60 = 640. Profile 7, or any id above 8, gives
            ' 700. Ids below 7 keep 800.
            sp = s1                      ' This is the Cc value?
        Else
            '###Admiral
            If responsestiff = 8 Then       'gs
                sp = s1 - gib - 2 * gic  'Stiffener centerline distance for Admiral.The requirement for
                ' staD plates oh Superfine profiles may need to be interpreted differently.
                ' ? why the 2 * gif as it will be double in sp and clear distance ???
            Else
                sp = s1 - gib
            End If
        End If


        '############## Girder Attached Plate Width, bp (tension side) #######
        lm = (l1 + l2) / 2

        'Girder case 1 and 2 does not need this calc. The value is set to 0 in case 8 lp is not calc for maximumpanel
        If responsegird < 7 Then      'Alfa-stiffener case 1 or 2
            ' Lp, lp1 and lp2 are the girder-side plate spans, reduced by the girder flange width
            ' stb, and for id 8 also by 2·stc. These values come from ConvertGirdData.
            lp = lm
            lp1 = l1
            lp2 = l2
        ElseIf responsegird = 8 Then       'Admiral
            lp = lm - stb - 2 * stc   'Stiffener centerline distance for Admiral
            lp1 = l1 - stb - 2 * stc   'Stiffener centerline distance for Admiral
            lp2 = l2 - stb - 2 * stc   'Stiffener centerline distance for Admiral
        Else

            lp = lm - stb                       ' Did not get bp ( tension side )
            lp1 = l1 - stb                       ' Why not include plate part of 6 and 8 ???
            lp2 = l2 - stb

        End If

        'Girder case 7 and 8, here we choose the plate thickness =  web thickness,


        '#########################################################
        'Har satt slendernessfaktoren til oberverbar
        '#########################################################
        'Step 4.3: Evaluate the effecive widths of the plate element
        'Plate associated with stiffener
        Dim cpsi As Single = 0.525 * sp / t * Math.Sqrt(fyp / E)   ' slendernessfaktor

        ' ??? 1.1 must be decided if all load cases are looked after.
        Dim cxp As Single
        ' Above 0.673 the reduction factor drops below 1, and the two branches meet at that limit.
        ' For example, cpsi = 1.0 gives cxp = 0.78, and cpsi ≈ 1.08 gives ≈ 0.74.
        If cpsi > 0.673 Then
            cxp = (cpsi - 0.22) / cpsi ^ 2
        Else
            cxp = 1.0
        End If
        Dim sp1 As Single = cxp * fyp
        ' Cxg falls from 1 towards 0 as |SigxSd| approaches the reduced strength cxp·fyp. For
        ' example, SigxSd = 0.6·sp1 gives cxg = 0.8.
        cxg = Math.Sqrt(1 - (SigxSd / sp1) ^ 2)
        'Step 4.4: Find the effective cross sectional area of the strip, axc = cxg*A


        'Step 5: Evaluate the effective cross-sectional area of the web cxg*Aw


        ' sp1 must be retrieved from step4



        'Step 6: The edge stiffener outstand in compression


        '(b)Girder plate ,buckling stresses sigy,shear stress tau
        '##############################################################################
        'Plate Design,
        'by elementary theory based on Est=E

        'Bulk load is determined within iterations
        If SigySd < 0 Then

            'Step 7['Stiffener-plate buckling'], Effective width of plate

            '(a) Plane load parallel to the stiffener direction
            'Step 8, Elastic critcal bending stress (x-dir, non-dim stress) in plate
            'Step 9:  Classify elements of stiffener and attached plating for (x-dir)
            'sigcr=ema*fyp=(pi/b)^2*et/(1-NU^2)
            'emacr=sigcr/fyp
            'cp=sqrt(fyp/fcr)

            'Step 10, Elastic bending strees (y- dir)
            ''Step 11, Elastic bending strees (x- dir)
            'Step 12 buckling stresses (y - dir) in plate

            Dim bulk As Single = 0.05 * s1 / t - 0.75
            ' Bulk is clamped at 0, so plates with s1/t below 15 get no lateral-pressure
            ' reduction. For example, s1/t = 30 gives 0.05·30 − 0.75 = 0.75.
            If bulk < 0 Then bulk = 0
            Dim bulksd As Single
            If psd = 0 Then
                bulksd = 1
            Else
                If psd <= 2 * (t / s1) ^ 2 * fyp Then
                    bulksd = 1
                Else
                    bulksd = 1 - bulk * (psd / fyp - 2 * (t / s1) ^ 2)
                End If
            End If
            If bulksd < 0 Then bulksd = 0

            ' Kp is the plate buckling factor from the slenderness cp. For example, cp = 1 gives
            ' cb1 = 0.168, p = 2.168 and kp = 0.5·(2.168 − √0.700) ≈ 0.67. Values of cp at or
            ' below 0.2 give 1, and values of cp of 2 or more use 0.5/cp² + 0.07.
            Dim cp As Single = 1.1 * s1 / t * Math.Sqrt(fyp / E)     ',1.31, 1.02,'1.8 for lp=30
            '    ??? lp must be defined, here, it is assumed that cp (x) is approximately the same as cp(x).
            Dim kp, p, cb1 As Single
            'We Are USING EQU 7.8 ok 5.3.1.2
            cb1 = 0.21 * (cp - 0.2)
            If cp <= 0.2 Then
                kp = 1
            ElseIf cp < 2 Then
                p = 1 + cb1 + cp ^ 2
                kp = 0.5 / cp ^ 2 * (p - Math.Sqrt(p ^ 2 - 4 * cp ^ 2))
            Else
                kp = 0.5 / cp ^ 2 + 0.07
            End If

            '(b) Longitudinal plate buckling  , with uncertain unstiffened plate length
            '    The effective width factor is calculated for the smallest plate length
            Dim sigxrdc1 As Single = (1.3 * t / l1 * Math.Sqrt(E / fyp) + kp * (1 - 1.3 * t / l1 * Math.Sqrt(E / fyp))) * fyp * bulksd
            Dim Crit As Single
            ' Crit weights the x–y stress interaction term. For example, s1/t = 60 gives 0.5, and
            ' slenderness of 120 or more drops the term entirely.
            If s1 / t > 120 Then
                Crit = 0
            Else
                Crit = 1 - s1 / 120 / t
            End If
            ' The stress ratio minus the interaction term must stay below 1 for the square root to
            ' be real. If it reaches 1 or more, the routine exits before cyg2, ctg, le and lewe
            ' are recomputed.
            cyg1 = (-SigySd / sigxrdc1) ^ 2 - Crit * ((-SigxSd * -SigySd) / cxp / fyp / sigxrdc1)
            If cyg1 >= 1.0 Then
                Dim Message As String = "Cy neg root for plate: 1 , ref eq 7.16. Decrease Sigy-stress "
                MessageBox.Show(Message, Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                Exit Sub
            Else
                cyg1 = Math.Sqrt(1 - cyg1)
            End If
            ' The second side repeats the same check with span l2. It overwrites sigxrdc1, which
            ' was already used for side 1.
            sigxrdc1 = (1.3 * t / l2 * Math.Sqrt(E / fyp) + kp * (1 - 1.3 * t / l2 * Math.Sqrt(E / fyp))) * fyp * bulksd

            cyg2 = (-SigySd / sigxrdc1) ^ 2 - Crit * ((-SigxSd * -SigySd) / cxp / fyp / sigxrdc1)
            If cyg2 >= 1.0 Then
                Dim Message As String = "Cy neg root for plate: 2 , ref eq 7.16. Decrease Sigy-stress "
                MessageBox.Show(Message, Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                Exit Sub
            Else
                cyg2 = Math.Sqrt(1 - cyg2)
            End If

        Else
            cyg1 = 1.0
            cyg2 = 1.0
        End If 'stresses is compression

        ' Shear reduces the width by √(1 − 3(τ/fyp)²). For example, τ/fyp = 0.2 gives ≈ 0.938, and
        ' τ = fyp/√3 gives 0.
        ctg = Math.Sqrt(1 - 3 * (TauSd / fyp) ^ 2) 'ctg>=0


        ' The effective width is the mean of both adjacent spans, each reduced by all three
        ' factors. For example, l1 = 2000, l2 = 3000, cxg = 0.9 and the other factors at 1 give
        ' (1800 + 2700)/2 = 2250.
        le = (l1 * cxg * cyg1 * ctg + l2 * cxg * cyg2 * ctg) / 2 'nodal based average (lsc+lsc)/2; used in prepareresult
        lewe = le

        ' Lewe is capped by the girder length lg: at 0.3·lg when responsecont is 0, and at 0.4·lg
        ' otherwise. For example, lg = 6000 caps the 2250 above to 1800 or 2250 respectively.
        If responsecont = 0 Then

            'Optimized

            If le > 0.3 * lg Then
                lewe = 0.3 * lg

            End If
        Else

            'Global cross sectional design criterion
            ' this criterion is not proper. But for compability reason
            ' Correct code is ' Bulk Criterion is unknown. ?
            If le > 0.4 * lg Then
                lewe = 0.4 * lg
            End If

        End If
        ' This exit keeps the normal path from falling into errortrap and showing the message box.
        Exit Sub

errortrap:
        MsgBox("Error in calculation")
    End Sub

    Public Sub calcbeff2()
        'Effective width of plate
        'Efficient longitudinal stiffeners with angles, bulb,T or L-profile


        '[EN 1993, 1-5, 3.2.2] Effective  cross-sections
        'Effective width of plate
        'Plane load induced buckling

        'Tilleggesforutsetning 4.om rette stivere med rette avstivninger må avstandene til avstrkninger være >= stivermidtavstand

        'Step 1: Effective width of each single stiffener with attached plating

        'Step 1.1: def width of stiffener taken as the centre to centre distance between the plate elements
        If responsestiff < 7 Then ' alfa-stiffeners
            ' Sp is derived by the same profile-id rule as in calcbeff1.
            sp = s1
        ElseIf responsestiff = 8 Then       'Admiral
            sp = s1 - gib - 2 * gic
        Else
            sp = s1 - gib
        End If

        lm = (l1 + l2) / 2


        ' Plate part of girder profile ahead. Case 8 calculation disabled for dnv-gl beacouse worst case panel of level 3 is ALWAYS less effective than maximum panel

        'girder case 1 and 2 are not to use this calc, value set to 0
        If responsegird < 7 Then      'Alfa-stiffener case 1 or 2
            ' The girder spans follow the same reduction as in calcbeff1, using stb and stc from
            ' ConvertGirdData.
            lp = lm
            lp1 = l1
            lp2 = l2

        ElseIf responsegird = 8 Then       'Admiral
            lp = lm - stb - 2 * stc   'Stiffener centerline distance for Admiral
            lp1 = l1 - stb - 2 * stc   'Stiffener centerline distance for Admiral
            lp2 = l2 - stb - 2 * stc   'Stiffener centerline distance for Admiral
            ' Plate structure per DNV-GL SP G

        Else

            lp = lm - stb
            lp1 = l1 - stb
            lp2 = l2 - stb

        End If


        '# Har satt slendernessfaktoren til obverbar
        '#########################################################
        'Step 4.3: Evaluate the effecive widths of the plate element
        'Plate associated with stiffener

        cxg = Math.Sqrt(1 - (SigxSd / fyp) ^ 2)  ' Ref 2.2.4

        ' See 3.12
        Dim cpsi1, cpsi2 As Single
        ' The transverse factors come from the slenderness of each girder-side span lp1 and lp2,
        ' not from the stress interaction used in calcbeff1. The same 0.673 breakpoint and (c −
        ' 0.22)/c² curve apply.
        cpsi1 = 0.525 * lp1 / t * Math.Sqrt(fyp / E)
        cpsi2 = 0.525 * lp2 / t * Math.Sqrt(fyp / E)
        If cpsi1 > 0.673 Then              'Case 7 and 8 x-calculations!!!!
            cyg1 = ((cpsi1 - 0.22) / cpsi1 ^ 2)
        Else
            cyg1 = 1.0
        End If

        If cpsi2 > 0.673 Then              'Case 7 and 8 x-calculations!!!!
            cyg2 = ((cpsi2 - 0.22) / cpsi2 ^ 2)
        Else
            cyg2 = 1.0
        End If


        ' Hard to find a relevant formula which also includes yield strength.
        ' Only parts of this chapter is applicable. 5.3.2.2  In
        ' addition -5.3.3(2) -  edge stiffener defined as angle will only
        ' work at butt welds. As the least worst design criterion, seems ok.
        ' Butt welds ?


        ' ctg>=0
        ctg = Math.Sqrt(1 - 3 * (TauSd / fyp) ^ 2)
        ' Le uses the same two-span mean as calcbeff1. Lewe is taken as le with no cap against lg.
        le = (l1 * cxg * cyg1 * ctg + l2 * cxg * cyg2 * ctg) / 2 'nodal based average
        lewe = le
    End Sub

    'Stiffener conversion Dnv-profile lib to stipla1-program variables
    Public Sub ConvertGirdData(prof As GlobalProfile.sProf)
        ' Responsegird keeps the profile id. That id is what calcbeff1 and calcbeff2 use to choose
        ' how lp is reduced.
        responsegird = prof.IdStiff
        Dim b As Single
        ' A VB Select Case does not fall through, so ids 2 and 4 run nothing. Ids 2 and 4, and any
        ' id outside 0–9, leave every girder global as it was before.
        Select Case prof.IdStiff

            Case 0, 1                                 ' Bulb and bulb integrated profile. a = Tf
                'Stiffener case 2 use
                sth = prof.h
                stb = prof.b
                sttw = prof.tw
                sttf = prof.tf
                ' The web height is taken as total height minus flange thickness.
                sthw = sth - sttf                            ' sth-he stiffener height til beregnet neuralakse

                staa = prof.a
                sta = prof.Ax

                staw = prof.tw * prof.hw                 ' aream for web hw og t
                staf = prof.tf * prof.b                  ' area for flan bredde og tykklese
                ' For this one-sided flange the outstand is the full flange width minus the web.
                ' For example, b = 100 and tw = 10 give 90.
                b = stb - sttw  ' flan bredde badre for stiffener case 6

                ' Slh is web height over thickness, and slb is flange outstand over flange
                ' thickness. Both come from the values just derived.
                slh = sthw / sttw                   'Height width ratio ok bulb
                slb = b / sttf                  'Width thickness ratio

                staz = prof.Az
                stiy = prof.Iy
                stiz = prof.Iz
                stez = prof.ez
                stey = prof.ey
                stg = sta * 7850 / 1000000.0

            Case 2
            Case 3                                  'flatbar, symmetric
                'Case 3 Used
                sth = prof.h             ' web høyde
                stb = prof.b             ' flanse bredde
                sttw = prof.tw
                sttf = prof.tf
                sthw = sth - sttf
                sta = prof.Ax
                staw = prof.tw * prof.hw                 ' aream for web hw og t
                staf = prof.tf * prof.b                  ' area for flan bredde og tykklese
                staz = prof.Az
                stiy = prof.Iy
                stiz = prof.Iz
                stez = prof.ez
                stey = prof.ey
                ' The flange is symmetric about the web, so each outstand is half of (stb − sttw).
                ' For example, b = 100 and tw = 10 give 45.
                b = (stb - sttw) / 2.0
                slh = sthw / sttw                   'Height width ratio flatbar symmetric
                slb = b / sttf
                ' Bredde tykklese forhold T-profil denne derined stemmer ikke?
                stg = sta * 7850 / 1000000.0

            Case 4
            Case 5
                ' For id 5 the whole height counts as web, thickness comes from prof.t, and web
                ' area comes from prof.staw. The outstand b is 0.
                sth = prof.h                        ' web Height
                sttw = prof.t                  ' web Thickness
                sthw = prof.h

                sta = prof.Ax                           'Area
                staw = prof.staw                        'Area web
                staz = prof.Az


                stiy = prof.Iy
                stez = prof.ez
                'hw SHOULD Be added
                b = 0
                stg = sta * 7850 / 1000000.0
            Case 6                                      'T-profil

                ' Id 6 copies stc and the fillet radius. It does not assign stb.
                sth = prof.h
                sttw = prof.tw
                sttf = prof.tf
                stc = prof.c
                strr = prof.r   'fillet radius
                sthw = prof.hw  'Kommer fra globproven
                sta = prof.Ax
                staw = prof.tw * prof.hw              'area for web hw og tw
                staf = prof.tf * prof.b                 'area for flange bredde og tykklese

                'Used girder case 6

                staz = prof.Az
                stez = prof.ez
                stiy = prof.Iy
                stiz = prof.Iz
                slh = sthw / sttw                                  'HW/TW
                stg = sta * 7850 / 1000000.0

            ' Id 7 is a closed rectangular section built from the wall thickness sttw. Sttf is set
            ' equal to sttw.
            Case 7                                 'plate profile

                sth = prof.h
                stb = prof.b
                sttw = prof.tw
                sttf = sttw
                sthw = sth - 2 * sttw

                b = stb - 2 * sttw
                slh = sthw / sttw    'Plate slendersness

                slb = b / sttw       'Must be checked in girder
                staw = sttw * 2 * (sth - 2 * sttw)     ' Area plate web
                ' The area is the outer rectangle minus the hollow. For example, h = 200, b = 100
                ' and tw = 10 give 20000 − 180·80 = 5600. Web area covers both walls: 10·2·180 =
                ' 3600.
                sta = sth * stb - (sth - 2 * sttw) * (stb - 2 * sttw)
                ' sta same except for fillet.. May calculate something for girder ?

                stg = sta * 7850 / 1000000.0
                ' The section is symmetric top to bottom, so the neutral axis sits at half height.
                ' Stiy is copied from the profile, not derived from the wall sizes.
                stez = sth / 2
                stiy = prof.Iy
                '#### stiy !!! - must be calculated !!!
                ' 2 x plate moment of inertia time z distance ,  not
                ' necessary to include moment of inertia for the
                'sverke

            Case 8                              'plate1 and plate butt profile
                ' Id 8 takes its geometry from the module-level sth08, stb08, sta08 and sttw08,
                ' not from prof.
                sth = sth08
                stb = stb08          'increase from total length L1 og L2
                stc = sta08
                sttw = sttw08         ' 1 x sttw set
                sttf = sttw
                sthw = sth - sttw
                b = stb - 2 * sttw
                slh = sthw / sttw    'Plate slendersness, verified
                slb = b / sttw       'Must be checked in girder
                stg = sta * 7850 / 1000000.0

                Dim alfa, c1, bb As Single
                ' Alfa is the web inclination from offset stc over height. Each inclined web is
                ' longer than its height by 1/cos(alfa). For example, stc = sth gives 45° and a
                ' factor of about 1.414.
                alfa = Math.Atan(stc / sth)

                ' The area is the flange stb·sttw plus two inclined webs of height sth − sttw and
                ' thickness sttw.
                sta = stb * sttw + (sth - sttw) * 2 * sttw / Math.Cos(alfa)   'checked area of plate profile
                c1 = sth / 2
                bb = (sth - sttw) / 2
                stg = sta * 7850 / 1000000.0
                staw = sttw * 2 * Math.Cos(alfa) * sthw



                'x neutral axis react edge. Trapeze profile. Alfa>45 grader not allowed

                stez = (stb * sttw * (sth - sttw / 2) + sthw * sthw / 2 * 2 * sttw / Math.Cos(alfa)) / sta

                'sta same except for fillet.. May calculate something for girder ?
                stiy = (stb * sttw ^ 3 + 2 * sttw / Math.Cos(alfa) * sthw ^ 3) / 12 + stb * sttw * (sth - sttw / 2 - stez) ^ 2 + sthw * 2 * sttw / Math.Cos(alfa) * (sthw / 2 - stez) ^ 2
                'must be carefully checked May be the I y should be calculated.

            Case 9                                 'T-profile og bent b

                ' Id 9 uses tf1 and b1 for the flange. Its thickness and area therefore come from
                ' those fields, not from tf and b.
                sth = prof.h
                stb = prof.b
                sttw = prof.tw
                sttf = prof.tf1
                sthw = sth - 2 * sttf  'SHOULD BE CHECKED

                sta = prof.Ax
                staz = prof.Az
                stiy = prof.Iy
                stiz = prof.Iz
                stez = prof.ez
                stey = prof.ey
                staw = prof.tw * prof.hw
                staf = prof.tf1 * prof.b1
                stg = sta * 7850 / 1000000.0
                ' Due to ploting stiffener module
                stez = sth / 2                       ' Should Be Checked
                stey = 0.0
        End Select
        'Basisverdi for kont. berk
        staref = sta
    End Sub


End Module
