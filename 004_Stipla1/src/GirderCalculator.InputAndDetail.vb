Imports Globals

Partial Public Module GirderCalculator
#Region "Prepare detailed result"
    ''' <summary>
    ''' Builds the detailed-results table for the girder check by clearing dnv.resDetail1 and
    ''' appending one row per heading or computed value, taking every number from
    ''' GlobalParameter. ConvertDNVG copies the user inputs and design settings from an sStipla
    ''' record and the setup into GlobalParameter, turning booleans into 0/1 flags.
    ''' ConvertStiffDataDNVG turns a stiffener profile into area, centroid and inertia values,
    ''' and then into the properties of the stiffener acting with its plate strip. It reads
    ''' GlobalParameter.s1 and GlobalParameter.t, so ConvertDNVG must run first for those plate
    ''' values to be current. The table only formats what is already stored, so it reflects
    ''' whichever results were last written to GlobalParameter.
    ''' </summary>
    Public Sub prepareDetailedResult(ByRef dnv As GlobalStipla.sStipla)
        'result prepare

        dnv.resDetail1.Clear()
        ' One record variable is reused for every row and is declared without New, so each Add
        ' stores its current field values. Fields not reassigned keep what the previous row
        ' set.
        Dim res As GlobalVariables.sProfRecord

        ' Rows with Font = 1 carry section titles such as this code reference and the chapter
        ' names. Rows with Font = 0 carry a symbol, a formatted value, a unit and an equation
        ' reference.
        res.Symbol = "DNV-RP-C201"
        res.Font = 1
        dnv.resDetail1.Add(res)


        res.Symbol = "Ch 7.8.3 Lateral load "
        res.Font = 1
        dnv.resDetail1.Add(res)

        res.Symbol = "Q ="
        ' "#0.000" keeps at least one integer digit and three decimals, so 0.5 is shown as
        ' "0.500".
        res.Value = Format(GlobalParameter.q, "#0.000")
        res.Unit = ""
        res.Comment = ""
        res.Font = 0
        dnv.resDetail1.Add(res)

        res.Symbol = "C ="
        res.Value = Format(GlobalParameter.c, "#0.000")
        res.Unit = ""
        res.Comment = "Eq 7.36"
        res.Font = 0
        dnv.resDetail1.Add(res)

        res.Symbol = "Taucrl ="
        res.Value = Format(GlobalParameter.taucrl, "#0.0")
        res.Unit = "MPa"
        res.Comment = "Eq 7.37"
        res.Font = 0
        dnv.resDetail1.Add(res)

        res.Symbol = "Taucrg ="
        res.Value = Format(GlobalParameter.taucrg, "#0.0")
        res.Unit = "MPa"
        res.Comment = "Eq 7.37"
        res.Font = 0
        dnv.resDetail1.Add(res)

        res.Symbol = "p0 ="
        ' p0 gets four decimals because it is a small pressure in MPa, so 0.01234 is shown as
        ' "0.0123".
        res.Value = Format(GlobalParameter.p0, "#0.0000")
        res.Unit = "MPa"
        res.Font = 0
        res.Comment = "Eq 7.34/7.35"
        dnv.resDetail1.Add(res)

        res.Symbol = "Ch 7.9 Resistance parameters"
        res.Font = 1
        dnv.resDetail1.Add(res)

        res.Symbol = "Iye ="
        ' Section properties use scientific format with three decimals, so an inertia of
        ' 12345678 mm4 is shown as "1.235E+7".
        res.Value = Format(GlobalParameter.iy, "0.000E+0")
        res.Unit = "mm4"
        res.Font = 0
        res.Comment = " "
        dnv.resDetail1.Add(res)


        res.Symbol = "Ae ="
        res.Value = Format(GlobalParameter.ae, "0.000E+0")
        res.Unit = "mm2"
        res.Font = 0
        res.Comment = " "
        dnv.resDetail1.Add(res)

        res.Symbol = "iGe ="
        res.Value = Format(GlobalParameter.ie, "0.000E+0")
        res.Unit = "mm"
        res.Font = 0
        res.Comment = "Eq 7.49"
        dnv.resDetail1.Add(res)

        res.Symbol = "fEG ="
        res.Value = Format(GlobalParameter.fEG, "#0.0")
        res.Unit = "MPa"
        res.Font = 0
        res.Comment = "Eq 7.49"
        dnv.resDetail1.Add(res)

        res.Symbol = "lamdast ="
        res.Value = Format(GlobalParameter.lamdast, "#0.000")
        res.Unit = ""
        res.Font = 0
        res.Comment = "  "
        dnv.resDetail1.Add(res)

        res.Symbol = "fks ="
        res.Value = Format(GlobalParameter.fks, "#0.0")
        res.Unit = "MPa"
        res.Font = 0
        res.Comment = "Eq 6.24 "
        dnv.resDetail1.Add(res)

        res.Symbol = "lamdapl ="
        res.Value = Format(GlobalParameter.lamdapl, "#0.000")
        res.Unit = ""
        res.Font = 0
        res.Comment = "   "
        dnv.resDetail1.Add(res)

        res.Symbol = "fkp ="
        res.Value = Format(GlobalParameter.fkp, "#0.0")
        res.Unit = "MPa"
        res.Font = 0
        res.Comment = "Eq 6.24 "
        dnv.resDetail1.Add(res)

        ' Section moduli for point 1 and point 2 are always both listed, whatever response_12
        ' was set to in ConvertDNVG.
        res.Symbol = "Weg ="
        res.Value = Format(GlobalParameter.weg1, "0.000E+0")
        res.Unit = "mm3"
        res.Font = 0
        res.Comment = "point 1"
        dnv.resDetail1.Add(res)

        res.Symbol = "Wep ="
        res.Value = Format(GlobalParameter.wep1, "0.000E+0")
        res.Unit = "mm3"
        res.Font = 0
        res.Comment = "point 1"
        dnv.resDetail1.Add(res)

        res.Symbol = "Weg ="
        res.Value = Format(GlobalParameter.weg2, "0.000E+0")
        res.Unit = "mm3"
        res.Font = 0
        res.Comment = "point 2"
        dnv.resDetail1.Add(res)

        res.Symbol = "Wep ="
        res.Value = Format(GlobalParameter.wep2, "0.000E+0")
        res.Unit = "mm3"
        res.Font = 0
        res.Comment = "point 2"
        dnv.resDetail1.Add(res)

        ' Ne is the only value in this table given in kN rather than in MPa or mm units.
        res.Symbol = "Ne ="
        res.Value = Format(GlobalParameter.ne, "#0.0")
        res.Unit = "kN"
        res.Font = 0
        res.Comment = "Eq 7.54"
        dnv.resDetail1.Add(res)

        res.Symbol = "Ch 7.11 Torsional"
        res.Font = 1
        dnv.resDetail1.Add(res)
        res.Symbol = "fETG ="
        res.Value = Format(GlobalParameter.fETG, "#0.0")
        res.Unit = "MPa"
        res.Font = 0
        res.Comment = "Eq 7.66 "
        dnv.resDetail1.Add(res)
        res.Symbol = "fTG ="
        res.Value = Format(GlobalParameter.fTG, "#0.0")
        res.Unit = "MPa"
        res.Font = 0
        res.Comment = "Eq 7.63"
        dnv.resDetail1.Add(res)

        ' The same setting drives responsewidth in ConvertDNVG. Both branches list the same
        ' cxg, cyg1, cyg2 and ctg fields, and only the heading and the equation references
        ' differ between method 1 and method 2.
        If GlobalSetupStipla.SetupStipla.respGirdMethod12 = 1 Then


            res.Symbol = "Ch 7.10.2 Effective width Method 1"
            res.Font = 1
            dnv.resDetail1.Add(res)
            res.Symbol = "CxG ="
            res.Value = Format(GlobalParameter.cxg, "#0.000")
            res.Unit = " "
            res.Font = 0
            res.Comment = "Eq 7.56 "
            dnv.resDetail1.Add(res)
            res.Symbol = "CyG1 ="
            res.Value = Format(GlobalParameter.cyg1, "#0.000")
            res.Unit = " "
            res.Font = 0
            res.Comment = "Eq 6.21  "
            dnv.resDetail1.Add(res)
            res.Symbol = "CyG2 ="
            res.Value = Format(GlobalParameter.cyg2, "#0.000")
            res.Unit = " "
            res.Font = 0
            res.Comment = "Eq 6.21 "
            dnv.resDetail1.Add(res)
            res.Symbol = "CtG ="
            res.Value = Format(GlobalParameter.ctg, "#0.000")
            res.Unit = " "
            res.Font = 0
            res.Comment = "Eq 7.58 "
            dnv.resDetail1.Add(res)
        Else
            res.Symbol = "Ch 7.10.3 Effective width Method 2"
            res.Font = 1
            dnv.resDetail1.Add(res)
            res.Symbol = "CxG ="
            res.Value = Format(GlobalParameter.cxg, "#0.000")
            res.Unit = " "
            res.Font = 0
            res.Comment = "Eq 7.59 "
            dnv.resDetail1.Add(res)
            res.Symbol = "CyG1 ="
            res.Value = Format(GlobalParameter.cyg1, "#0.000")
            res.Unit = " "
            res.Font = 0
            res.Comment = "Eq 7.60  "
            dnv.resDetail1.Add(res)
            res.Symbol = "CyG2 ="
            res.Value = Format(GlobalParameter.cyg2, "#0.000")
            res.Unit = " "
            res.Font = 0
            res.Comment = "Eq 7.60 "
            dnv.resDetail1.Add(res)
            res.Symbol = "CtG ="
            res.Value = Format(GlobalParameter.ctg, "#0.000")
            res.Unit = " "
            res.Font = 0
            res.Comment = "Eq 7.62 "
            dnv.resDetail1.Add(res)
        End If

        ' The beff row is appended after either branch and shows GlobalParameter.le.
        res.Symbol = "beff ="
        res.Value = Format(GlobalParameter.le, "#0.0")
        res.Unit = "mm "
        res.Font = 0
        res.Comment = "Eq 7.55"
        dnv.resDetail1.Add(res)

    End Sub
#End Region

    ''' <summary>
    ''' Fills the stiffener geometry fields in GlobalParameter according to the profile type. It
    ''' then combines the stiffener with a plate strip of width s1 and thickness t to give zp
    ''' and stis, so s1 and t must already be set.
    ''' </summary>
    Public Sub ConvertStiffDataDNVG(ByVal prof As GlobalProfile.sProf)
        'convert stiffner 
        'DNV-RP-C201

        Dim zcs, iys As Single
        ' ConvertDNVG also writes responsestiff, from GlobalProfile.ProfGstiff.Id, so
        ' whichever of the two runs last decides its value.
        GlobalParameter.responsestiff = prof.IdStiff
        Dim hw, bf As Single

        ' Cases 0, 1 and 3 use the same model for area and inertia: a web of height h − tf and
        ' thickness tw, topped by a flange plate of full width b and thickness tf.
        Select Case prof.IdStiff 'stiffner type
            Case 0, 1
                GlobalParameter.gih = prof.h
                GlobalParameter.gib = prof.b
                GlobalParameter.gitw = prof.tw
                GlobalParameter.gitf = prof.tf

                hw = GlobalParameter.gih - GlobalParameter.gitf
                bf = GlobalParameter.gib - GlobalParameter.gitw
                GlobalParameter.stas = GlobalParameter.gitw * hw + GlobalParameter.gitf * GlobalParameter.gib
                ' zcs is measured from the foot of the web on the plate side, and the flange
                ' centroid sits at h − tf/2. Example T profile with h=200, b=100, tw=10 and
                ' tf=10: hw=190 and stas=1900+1000=2900, so zcs=(100·10·195 + 190²/2·10)/2900
                ' = 375500/2900 ≈ 129.5.
                zcs = (GlobalParameter.gib * GlobalParameter.gitf * (GlobalParameter.gih - GlobalParameter.gitf / 2) + (hw * hw / 2 * GlobalParameter.gitw)) / GlobalParameter.stas
                ' Own inertias of the flange (b·tf³/12) and the web (tw·hw³/12) plus
                ' parallel-axis terms that move each part to the common centroid zcs.
                iys = (GlobalParameter.gib * GlobalParameter.gitf ^ 3 + GlobalParameter.gitw * hw ^ 3) / 12 + GlobalParameter.gib * GlobalParameter.gitf * (GlobalParameter.gih - GlobalParameter.gitf / 2 - zcs) ^ 2 + hw * GlobalParameter.gitw * (hw / 2 - zcs) ^ 2

            Case 2
            Case 3
                GlobalParameter.gih = prof.h
                GlobalParameter.gib = prof.b
                GlobalParameter.gitw = prof.tw
                GlobalParameter.gitf = prof.tf

                hw = GlobalParameter.gih - GlobalParameter.gitf
                bf = (GlobalParameter.gib - GlobalParameter.gitw) / 2.0

                GlobalParameter.stas = GlobalParameter.gitw * hw + GlobalParameter.gitf * GlobalParameter.gib
                zcs = (GlobalParameter.gib * GlobalParameter.gitf * (GlobalParameter.gih - GlobalParameter.gitf / 2) + (hw * hw / 2 * GlobalParameter.gitw)) / GlobalParameter.stas
                iys = (GlobalParameter.gib * GlobalParameter.gitf ^ 3 + GlobalParameter.gitw * hw ^ 3) / 12 + GlobalParameter.gib * GlobalParameter.gitf * (GlobalParameter.gih - GlobalParameter.gitf / 2 - zcs) ^ 2 + hw * GlobalParameter.gitw * (hw / 2 - zcs) ^ 2

            Case 4

            Case 5


                ' A flat bar is a single rectangle h by t, with its centroid at mid-height.
                ' Example h=150 and t=12: area 1800 and iys = 12·150³/12 = 3,375,000.
                GlobalParameter.gih = prof.h
                GlobalParameter.gitw = prof.t
                hw = GlobalParameter.gih
                bf = 0
                GlobalParameter.stas = GlobalParameter.gitw * hw
                zcs = hw / 2
                iys = GlobalParameter.gitw * hw ^ 3 / 12
            Case 6
                GlobalParameter.gih = prof.h
                GlobalParameter.gitw = prof.tw
                GlobalParameter.gitf = prof.tf
                GlobalParameter.gic = prof.c
                GlobalParameter.girr = prof.r
                GlobalParameter.stas = prof.Ax
                ' A bulb is replaced by an equivalent angle with flange width c + tw − 0.45·r.
                ' The flange thickness is then solved so that the web h·tw plus the flange
                ' outstand (b − tw)·tf equals the tabulated area Ax. This overwrites the tf
                ' copied from the profile just above.
                GlobalParameter.gib = GlobalParameter.gic + GlobalParameter.gitw - 0.45 * GlobalParameter.girr
                GlobalParameter.gitf = (GlobalParameter.stas - GlobalParameter.gih * GlobalParameter.gitw) / (GlobalParameter.gib - GlobalParameter.gitw)

                hw = GlobalParameter.gih - GlobalParameter.gitf
                bf = GlobalParameter.gib - GlobalParameter.gitw

                ' Recomputing stas gives Ax back, because tw·(h − tf) + tf·b equals h·tw +
                ' tf·(b − tw). The centroid and inertia then follow the same T-section
                ' formulas as cases 0, 1 and 3.
                GlobalParameter.stas = GlobalParameter.gitw * hw + GlobalParameter.gitf * GlobalParameter.gib
                zcs = (GlobalParameter.gib * GlobalParameter.gitf * (GlobalParameter.gih - GlobalParameter.gitf / 2) + (hw * hw / 2 * GlobalParameter.gitw)) / GlobalParameter.stas
                iys = (GlobalParameter.gib * GlobalParameter.gitf ^ 3 + GlobalParameter.gitw * hw ^ 3) / 12 + GlobalParameter.gib * GlobalParameter.gitf * (GlobalParameter.gih - GlobalParameter.gitf / 2 - zcs) ^ 2 + hw * GlobalParameter.gitw * (hw / 2 - zcs) ^ 2
            Case 7
                GlobalParameter.gih = prof.h
                GlobalParameter.gib = prof.b
                GlobalParameter.gitw = prof.tw

                ' A hollow rectangle with wall tw on all sides. Its area and inertia are the
                ' outer rectangle minus the inner one, and its centroid is at h/2. Example
                ' h=100, b=50 and tw=5: area 5000 − 90·40 = 1400.
                hw = GlobalParameter.gih - 2.0! * GlobalParameter.gitw
                bf = GlobalParameter.gib - 2.0! * GlobalParameter.gitw

                GlobalParameter.stas = GlobalParameter.gih * GlobalParameter.gib - (GlobalParameter.gih - 2.0! * GlobalParameter.gitw) * (GlobalParameter.gib - 2.0! * GlobalParameter.gitw)
                zcs = GlobalParameter.gih / 2
                iys = 1 / 12 * (GlobalParameter.gib * GlobalParameter.gih ^ 3 - (GlobalParameter.gib - 2.0! * GlobalParameter.gitw) * (GlobalParameter.gih - 2.0! * GlobalParameter.gitw) ^ 3)
            Case 8

                hw = GlobalParameter.gih - GlobalParameter.gitf
                bf = GlobalParameter.gib - 2.0! * GlobalParameter.gitw
            Case 9

        End Select

        Dim stissrf As Single

        ' The plate strip s1·t is added to the stiffener area. zp is the combined centroid
        ' measured from the plate mid-plane, where the stiffener centroid lies zcs + t/2 above
        ' it. Example with stas=2900, zcs≈129.5, s1=600 and t=12: stissrf = 10100 and zp ≈
        ' 2900·135.5/10100 ≈ 38.9.
        stissrf = GlobalParameter.stas + GlobalParameter.s1 * GlobalParameter.t
        GlobalParameter.zp = GlobalParameter.stas * (zcs + GlobalParameter.t / 2) / stissrf
        ' stis is the combined inertia about zp: the plate's own s1·t³/12 plus s1·t·zp², and
        ' the stiffener's iys plus stas times the square of its offset from zp.
        GlobalParameter.stis = GlobalParameter.s1 * GlobalParameter.t * GlobalParameter.t * GlobalParameter.t / 12 + iys + GlobalParameter.stas * (zcs + GlobalParameter.t / 2 - GlobalParameter.zp) ^ 2 + GlobalParameter.s1 * GlobalParameter.t * (GlobalParameter.zp) ^ 2
    End Sub


    ''' <summary>
    ''' Copies geometry, loads, material and option settings from dnv and the global setup into
    ''' GlobalParameter. Several flags map True to 0 rather than 1 (responsewidth,
    ''' response_lrfd, responsecont, responsecontrec), so check each mapping before relying on a
    ''' flag value.
    ''' </summary>
    Public Sub ConvertDNVG(dnv As GlobalStipla.sStipla)
        Dim flag = True
        GlobalParameter.gm = GlobalSetupStipla.SetupStipla.gm

        ' LRFD divides the characteristic yield by the material factor, while WSD multiplies
        ' it by n0Basic and sets ufAllowRP = n0Basic·gm. Example fyk=355: with gm=1.15 ReHd ≈
        ' 308.7, and with n0Basic=0.8 ReHd = 284.
        If GlobalSetupStipla.SetupStipla.respLRFD = True Then
            GlobalParameter.ufAllowRP = 1.0! ' reduced due to use factor in lrfd
            GlobalParameter.ufAllowOS = 1.0! ' reduced due to use factor in lrfd
            GlobalParameter.ufAllowOSyield = 1.0!
            GlobalParameter.Cvm = GlobalSetupStipla.SetupStipla.CvmLRFD
            GlobalParameter.Cs = 1.0! / GlobalSetupStipla.SetupStipla.gm
            GlobalParameter.ufAllowOSyield = 1.0!
            GlobalParameter.ReH = dnv.fyk
            GlobalParameter.ReHd = dnv.fyk / GlobalSetupStipla.SetupStipla.gm

        Else
            GlobalParameter.ufAllowRP = GlobalSetupStipla.SetupStipla.n0Basic * GlobalSetupStipla.SetupStipla.gm
            GlobalParameter.ufAllowOS = 1.0!
            GlobalParameter.Cvm = GlobalSetupStipla.SetupStipla.CvmWSD
            GlobalParameter.Cs = GlobalSetupStipla.SetupStipla.n0Basic
            GlobalParameter.ufAllowOSyield = 1.0!
            GlobalParameter.ReH = dnv.fyk
            GlobalParameter.ReHd = dnv.fyk * GlobalSetupStipla.SetupStipla.n0Basic
        End If

        If GlobalSetupStipla.SetupStipla.respGirdMethod12 = 1 Then
            GlobalParameter.responsewidth = 0 'method1
        Else : GlobalParameter.responsewidth = 1
        End If

        If GlobalSetupStipla.SetupStipla.respLRFD = True Then
            GlobalParameter.response_lrfd = 0
        Else
            GlobalParameter.response_lrfd = 1
        End If

        If GlobalSetupStipla.SetupStipla.respGirdShear = True Then  'shear ckeck = 1
            GlobalParameter.response_shear = 1
        Else
            GlobalParameter.response_shear = 0
        End If

        ' flag is always True, so for a Boolean setting the ElseIf branch behaves as a plain
        ' Else.
        If GlobalSetupStipla.SetupStipla.respGirdWeb1 = False Then  'Effective length = 1 K=1
            GlobalParameter.responseclass = 1
        ElseIf GlobalSetupStipla.SetupStipla.respGirdWeb1 = flag Then
            GlobalParameter.responseclass = 0
        End If

        ' Young's modulus comes from the global steel material record, not from dnv.
        GlobalParameter.E = GlobalMaterial.MatSteel.Ek

        If dnv.respContstiff = True Then
            GlobalParameter.responsecontstiff = 1
        Else
            GlobalParameter.responsecontstiff = 0
        End If

        If dnv.respPoint2 = True Then
            GlobalParameter.response_12 = 1
        Else
            GlobalParameter.response_12 = 0
        End If

        ' responsestiff is overwritten here from the selected stiffener profile, replacing any
        ' value ConvertStiffDataDNVG stored from prof.IdStiff.
        GlobalParameter.responsegird = GlobalProfile.ProfGgird.Id
        GlobalParameter.responsestiff = GlobalProfile.ProfGstiff.Id

        GlobalParameter.t = dnv.t
        GlobalParameter.s1 = dnv.s
        GlobalParameter.l1 = dnv.l1
        GlobalParameter.l2 = dnv.l2
        GlobalParameter.lt = dnv.lt
        GlobalParameter.lg = dnv.lg
        GlobalParameter.lpp = dnv.lp

        ' One buckling length lk feeds both lks and lkc. Likewise one yield strength fyk is
        ' used for fyp, fys and fyk, so plate and stiffener share the same steel grade.
        GlobalParameter.lks = dnv.lk 'buckling length
        GlobalParameter.lkc = dnv.lk ' buckling length
        GlobalParameter.mcs = dnv.mc1
        GlobalParameter.mcf = dnv.mc2
        GlobalParameter.msf = dnv.ms2
        GlobalParameter.fyp = dnv.fyk
        GlobalParameter.fys = dnv.fyk
        GlobalParameter.fyk = dnv.fyk

        If dnv.respGirdCont = True Then
            GlobalParameter.responsecont = 0
        Else
            GlobalParameter.responsecont = 1
        End If

        ' This flag is read from the shared GlobalStipla.dnvG instance rather than from the
        ' dnv argument. Passing a different record does not change it.
        If GlobalStipla.dnvG.respGirdRec = True Then
            GlobalParameter.responsecontrec = 0
            GlobalParameter.responsesnipedrec = 0
        Else
            GlobalParameter.responsecontrec = 1
            GlobalParameter.responsesnipedrec = 1
        End If

        ' With detailed stresses, each of the three points keeps its own stresses. Otherwise
        ' the point 2 values are copied to all three points, giving a uniform stress state.
        ' psd is taken from p2 in both cases.
        If dnv.respDetailStress = True Then
            GlobalParameter.sigx1 = dnv.sigx1
            GlobalParameter.sigx2 = dnv.sigx2
            GlobalParameter.sigx3 = dnv.sigx3
            GlobalParameter.sigy1 = dnv.sigy1
            GlobalParameter.sigy2 = dnv.sigy2
            GlobalParameter.sigy3 = dnv.sigy3
            GlobalParameter.Tau1 = dnv.tau1
            GlobalParameter.Tau2 = dnv.tau2
            GlobalParameter.Tau3 = dnv.tau3
            GlobalParameter.psd = dnv.p2

        Else

            GlobalParameter.sigx1 = dnv.sigx2
            GlobalParameter.sigx2 = dnv.sigx2
            GlobalParameter.sigx3 = dnv.sigx2
            GlobalParameter.sigy1 = dnv.sigy2
            GlobalParameter.sigy2 = dnv.sigy2
            GlobalParameter.sigy3 = dnv.sigy2
            GlobalParameter.Tau1 = dnv.tau2
            GlobalParameter.Tau2 = dnv.tau2
            GlobalParameter.Tau3 = dnv.tau2
            GlobalParameter.psd = dnv.p2
        End If

        GlobalParameter.Mg1 = dnv.Mg1
        GlobalParameter.Mg2 = dnv.Mg2
        GlobalParameter.Mg3 = dnv.Mg3


        ' respCalc values other than 0, 1, 2 and 5 leave responsebuckling unchanged, so it
        ' keeps whatever an earlier call stored.
        If dnv.respCalc = 0 Then
            GlobalParameter.responsebuckling = 0          ' PULS
        ElseIf dnv.respCalc = 1 Then
            GlobalParameter.responsebuckling = 1          ' AG
        ElseIf dnv.respCalc = 2 Then
            GlobalParameter.responsebuckling = 2          ' PONDUS
        ElseIf dnv.respCalc = 5 Then
            GlobalParameter.responsebuckling = 5          ' No conservative 
        End If

        ' respOptZ maps True to 1, the opposite polarity to the continuity flags above.
        If dnv.respOptZ = True Then
            GlobalParameter.responseoptz = 1
        Else
            GlobalParameter.responseoptz = 0
        End If

    End Sub

End Module
