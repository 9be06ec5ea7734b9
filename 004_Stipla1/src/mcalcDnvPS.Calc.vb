Imports Globals
Imports Material

Partial Public Module mcalcDnvPS

    ''' <summary>
    ''' Rebuilds dnv.resDetail1 as a flat table of rows that Calc's earlier routines left in
    ''' GlobalParameter, so it must run after them. Rows with Font = 1 are headings and rows with
    ''' Font = 0 are values. One profrecord variable is reused for every row. Heading rows set only
    ''' Symbol and Font, so their Value, Unit and Comment keep whatever the previous row assigned;
    ''' for the first heading, those fields keep the variable's initial values.
    ''' </summary>
    Public Sub prepareDetailedResult(ByRef dnv As GlobalStipla.sStipla)

        ' Clearing first keeps repeated Calc runs from appending a second copy of every row.
        dnv.resDetail1.Clear()
        Dim profrecord As GlobalVariables.sProfRecord

        profrecord.Symbol = "DNV-RP-C201"
        profrecord.Font = 1
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "Ch 6.7.2  Axial Load"
        profrecord.Font = 1
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "Nsd ="
        ' "#0.0" keeps one decimal and always prints a digit before the point, so 12.345 shows as
        ' "12.3" and a value below one still gets its leading zero.
        profrecord.Value = Format(GlobalParameter.nsd, "#0.0")
        profrecord.Unit = "kN"
        profrecord.Comment = "Eq 6.2"
        profrecord.Font = 0
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "Tautf ="
        profrecord.Value = Format(GlobalParameter.tautf, "#0.0")
        profrecord.Unit = "MPa"
        profrecord.Comment = "Eq 6.3"
        profrecord.Font = 0
        dnv.resDetail1.Add(profrecord)
        profrecord.Symbol = "Taucrg ="
        profrecord.Value = Format(GlobalParameter.taucrg, "#0.0")
        profrecord.Unit = "MPa"
        profrecord.Comment = "Eq 6.4"
        profrecord.Font = 0
        dnv.resDetail1.Add(profrecord)

        ' Dimensionless factors use three decimals and an empty unit string, so 1.23456 shows as
        ' "1.235".
        profrecord.Symbol = "kg"
        profrecord.Value = Format(GlobalParameter.kg, "#0.000")
        profrecord.Unit = ""
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.5"
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "kl"
        profrecord.Value = Format(GlobalParameter.kl, "#0.000")
        profrecord.Unit = ""
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.7"
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "Taucrl"
        profrecord.Value = Format(GlobalParameter.taucrl, "#0.0")
        profrecord.Unit = " MPa"
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.6"
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "Ch 6.7.3  Lateral Load"
        profrecord.Font = 1
        dnv.resDetail1.Add(profrecord)

        ' The suffixes 1 and 2 refer to the two plate fields. Each factor is listed once per
        ' plate, in the same order throughout, so plate 1 always comes before plate 2.
        profrecord.Symbol = "c01"
        profrecord.Value = Format(GlobalParameter.c01, "#0.000")
        profrecord.Unit = ""
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.13 (plate 1)"
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "c02"
        profrecord.Value = Format(GlobalParameter.c02, "#0.000")
        profrecord.Unit = ""
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.13 (plate 2)"
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "kc1"
        profrecord.Value = Format(GlobalParameter.kc1, "#0.000")
        profrecord.Unit = ""
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.15 (plate 1)"
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "kc2"
        profrecord.Value = Format(GlobalParameter.kc2, "#0.000")
        profrecord.Unit = ""
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.15 (plate 2)"
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "Is"
        ' "0.000E+0" is used for section properties that run to many digits, so 12345678 prints as
        ' "1.235E+7".
        profrecord.Value = Format(GlobalParameter.stis, "0.000E+0")
        profrecord.Unit = "mm4"
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.15 "
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "Psi"
        profrecord.Value = Format(GlobalParameter.psi614, "#0.00")
        profrecord.Unit = ""
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.14 "
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "SigySd"
        profrecord.Value = Format(GlobalParameter.Sigysd614, "#0.0")
        profrecord.Unit = "MPa"
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.12 "
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "p0"
        profrecord.Value = Format(GlobalParameter.p0, "#0.000")
        profrecord.Unit = "MPa"
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.12"
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "Ch 6.8  Effective width"
        profrecord.Font = 1
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "Cx1"
        profrecord.Value = Format(GlobalParameter.cx1, "#0.000")
        profrecord.Unit = ""
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.19 (Plate 1)"
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "Cy1"
        profrecord.Value = Format(GlobalParameter.cy1, "#0.000")
        profrecord.Unit = ""
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.19 (Plate 1)"
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "Cx2"
        profrecord.Value = Format(GlobalParameter.cx2, "#0.000")
        profrecord.Unit = ""
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.19 (Plate 2)"
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "Cy2"
        profrecord.Value = Format(GlobalParameter.cy2, "#0.000")
        profrecord.Unit = ""
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.19 (Plate 2)"
        dnv.resDetail1.Add(profrecord)

        ' se1 and se2 are the per-plate widths and se the combined value, shown in that order.
        profrecord.Symbol = "se1"
        profrecord.Value = Format(GlobalParameter.se1, "#0.0")
        profrecord.Unit = "mm"
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.18 "
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "se2"
        profrecord.Value = Format(GlobalParameter.se2, "#0.0")
        profrecord.Unit = "mm"
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.18 "
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "se"
        profrecord.Value = Format(GlobalParameter.se, "#0.0")
        profrecord.Unit = "mm"
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.18 "
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = " Ch 6.9 Characteristic Buckling strength"
        profrecord.Font = 1
        dnv.resDetail1.Add(profrecord)

        ' Iye, Ae and ie use the effective section, which depends on the effective width listed
        ' just above.
        profrecord.Symbol = "Iye ="
        profrecord.Value = Format(GlobalParameter.iy, "0.000E+0")
        profrecord.Unit = "mm4"
        profrecord.Font = 0
        profrecord.Comment = " "
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "Ae ="
        profrecord.Value = Format(GlobalParameter.ae, "0.000E+0")
        profrecord.Unit = "mm2"
        profrecord.Font = 0
        profrecord.Comment = "  "
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "ie ="
        profrecord.Value = Format(GlobalParameter.ie, "#0.0")
        profrecord.Unit = "mm"
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.26"
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "fe"
        profrecord.Value = Format(GlobalParameter.fe, "#0.0")
        profrecord.Unit = "MPa"
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.26 "
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "lamdast"
        profrecord.Value = Format(GlobalParameter.lamdast, "#0.000")
        profrecord.Unit = ""
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.25 "
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "fks"
        profrecord.Value = Format(GlobalParameter.fks, "#0.0")
        profrecord.Unit = "MPa"
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.24 "
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "lamdapl"
        profrecord.Value = Format(GlobalParameter.lamdapl, "#0.000")
        profrecord.Unit = ""
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.25 "
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "fkp"
        profrecord.Value = Format(GlobalParameter.fkp, "#0.0")
        profrecord.Unit = "MPa"
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.24 "
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "Ch 6.9.2 Torsional"
        profrecord.Font = 1
        dnv.resDetail1.Add(profrecord)

        ' Each of the two plates gets its own block of three rows: lamdae, the stress, then n. A
        ' last "n" row then shows the combined value ufpdet.
        profrecord.Symbol = "lamdae"
        profrecord.Value = Format(GlobalParameter.lamdaedet1, "#0.000")
        profrecord.Unit = ""
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.43 plate 1 "
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "fep1"
        profrecord.Value = Format(GlobalParameter.fepdet1, "#0.0")
        profrecord.Unit = "MPa"
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.42 plate 1 "
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "n"
        profrecord.Value = Format(GlobalParameter.ufp1, "#0.000")
        profrecord.Unit = ""
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.40 plate 1 "
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "lamdae"
        profrecord.Value = Format(GlobalParameter.lamdaedet2, "#0.000")
        profrecord.Unit = ""
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.43 plate 2 "
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "fep1"
        profrecord.Value = Format(GlobalParameter.fepdet2, "#0.0")
        profrecord.Unit = "MPa"
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.42 plate 2 "
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "n"
        profrecord.Value = Format(GlobalParameter.ufp2, "#0.000")
        profrecord.Unit = ""
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.40 plate 2 "
        dnv.resDetail1.Add(profrecord)

        ' ufpdet is a separate GlobalParameter field, so this row is not worked out here from the
        ' two per-plate rows above it.
        profrecord.Symbol = "n"
        profrecord.Value = Format(GlobalParameter.ufpdet, "#0.000")
        profrecord.Unit = ""
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.40 plate 1+2 "
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "C"
        profrecord.Value = Format(GlobalParameter.cc, "#0.000")
        profrecord.Unit = ""
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.39 "
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "Beta"
        profrecord.Value = Format(GlobalParameter.beta, "#0.000")
        profrecord.Unit = ""
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.38 "
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "lT"
        profrecord.Value = Format(GlobalParameter.lt, "#0.0")
        profrecord.Unit = "mm"
        profrecord.Font = 0
        profrecord.Comment = "  "
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "fET"
        profrecord.Value = Format(GlobalParameter.fet, "#0.0")
        profrecord.Unit = "MPa"
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.34/6..35/6.37 "
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = " fT"
        profrecord.Value = Format(GlobalParameter.fr, "#0.0")
        profrecord.Unit = "MPa"
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.34/6.35/6.37 "
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "fr"
        profrecord.Value = Format(GlobalParameter.fr, "#0.0")
        profrecord.Unit = "MPa"
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.24 "
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "Ch 6.9.4 Resistance"
        profrecord.Font = 1
        dnv.resDetail1.Add(profrecord)


        ' Point 1 rows read wes1 and wep1, while point 2 rows read wes and wep without a suffix.
        profrecord.Symbol = "Wes"
        profrecord.Value = Format(GlobalParameter.wes1, "0.000E+0")
        profrecord.Unit = "mm3"
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.56 point 1"
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "Wep"
        profrecord.Value = Format(GlobalParameter.wep1, "0.000E+0")
        profrecord.Unit = "mm3"
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.59 point 1"
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "Wes"
        profrecord.Value = Format(GlobalParameter.wes, "0.000E+0")
        profrecord.Unit = "mm3"
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.57 point 2"
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "Wep"
        profrecord.Value = Format(GlobalParameter.wep, "0.000E+0")
        profrecord.Unit = "mm3"
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.59 point 2"
        dnv.resDetail1.Add(profrecord)

        ' lk is printed in scientific notation even though it is a length, so 3000 shows as
        ' "3.000E+3".
        profrecord.Symbol = "lk"
        profrecord.Value = Format(GlobalParameter.lk, "0.000E+0")
        profrecord.Unit = "mm"
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.61"
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "Ne"
        profrecord.Value = Format(GlobalParameter.ne, "#0.0")
        profrecord.Unit = "kN"
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.60"
        dnv.resDetail1.Add(profrecord)

        profrecord.Symbol = "pf"
        profrecord.Value = Format(GlobalParameter.pf, "#0.000")
        profrecord.Unit = " MPa"
        profrecord.Font = 0
        profrecord.Comment = "Eq 6.62"
        dnv.resDetail1.Add(profrecord)

    End Sub

    ''' <summary>
    ''' Loads a complete default input set into GlobalParameter: project labels, option switches,
    ''' material and geometry, stresses, lateral pressure and the dimensions of every stiffener
    ''' family. Stresses in the result list are in MPa and lengths in mm, and E = 210000 fits those
    ''' units. Calling it overwrites every field it names, including any values the user entered
    ''' earlier.
    ''' </summary>
    Public Sub startdata()
        GlobalParameter.proj = "Project"
        GlobalParameter.ident = "Test"

        ' The response fields act as option switches that other routines read. Their defaults are
        ' set here and are not checked against any range.
        GlobalParameter.responsefyp = 2
        'Plate
        GlobalParameter.responsefys = 2
        'Stiff
        GlobalParameter.responsecont = 0
        GlobalParameter.responsecontrec = 0
        GlobalParameter.responsesnipedrec = 0
        GlobalParameter.responseoptz = 0
        GlobalParameter.responsebuckling = 0
        GlobalParameter.responsestiffbf = 10
        GlobalParameter.responsestiffl = 0
        GlobalParameter.responsestifft = 0
        GlobalParameter.responsestifff = 0
        GlobalParameter.responseprint = 0
        GlobalParameter.response_lrfd = 0
        GlobalParameter.response_def = 0
        GlobalParameter.response_shear = 0
        GlobalParameter.response_Stiffness = 0
        GlobalParameter.response_TransLong = 1

        ' Plate panel defaults: two plate fields 600 and 700 wide with a combined 1200, a 3000
        ' span used for every length field, and 20 thick.
        GlobalParameter.E = 210000
        GlobalParameter.gm = 1.15
        GlobalParameter.s1 = 600
        GlobalParameter.s2 = 700
        GlobalParameter.lt = 3000
        GlobalParameter.l = 3000
        GlobalParameter.lks = 3000
        GlobalParameter.lkc = 3000
        GlobalParameter.ssum1 = 1200
        GlobalParameter.lg = 3000
        GlobalParameter.t = 20

        GlobalParameter.mcs = 12.0
        GlobalParameter.msf = 8.0
        GlobalParameter.mcf = 24.0

        ' Default in-plane stresses have a negative sign and shear is positive. psd is a lateral
        ' pressure in the same stress unit.
        GlobalParameter.sigx1 = -100
        GlobalParameter.sigx2 = -100
        GlobalParameter.sigy1 = -30
        GlobalParameter.sigy3 = -30
        GlobalParameter.Tau1 = 40
        GlobalParameter.psd = 0.03
        ' ConvertStiffDataDNVPS replaces responsestiff with the profile's IdStiff, so this default
        ' matters only until Calc runs.
        GlobalParameter.responsestiff = 0
        ' The plain fields (sth, stb, sttw, sttf, staa) are the working stiffener dimensions. The
        ' suffixed sets hold per-family dimensions.
        GlobalParameter.sth = 200
        GlobalParameter.stb = 90
        GlobalParameter.sttw = 9
        GlobalParameter.sttf = 12
        GlobalParameter.staa = 0.0
        GlobalParameter.sth01 = 200
        GlobalParameter.stb01 = 90
        GlobalParameter.sttw01 = 9
        GlobalParameter.sttf01 = 12
        GlobalParameter.staa01 = 0.0
        GlobalParameter.sth03 = 200
        GlobalParameter.stb03 = 90
        GlobalParameter.sttw03 = 9
        GlobalParameter.sttf03 = 12
        GlobalParameter.sth05 = 200
        GlobalParameter.sttw05 = 9
        GlobalParameter.sth07 = 200
        GlobalParameter.stb07 = 90
        GlobalParameter.sttw07 = 9
        ' The 08 set is the only family that ConvertStiffDataDNVPS reads from GlobalParameter
        ' instead of the profile. These values therefore become the working dimensions whenever
        ' IdStiff is 8.
        GlobalParameter.sth08 = 200
        GlobalParameter.stb08 = 90
        ' sta08 is copied into stc by case 8 of ConvertStiffDataDNVPS, where it sets the
        ' inclination of that profile's sides.
        GlobalParameter.sta08 = 50
        GlobalParameter.sttw08 = 9
        GlobalParameter.sth09 = 200
        GlobalParameter.stb09 = 90
        GlobalParameter.sttw09 = 9
        GlobalParameter.sttf09 = 12
        GlobalParameter.stc = 50
        GlobalParameter.strr = 10
        GlobalParameter.strri = 10


    End Sub

    ''' <summary>
    ''' Runs the full check in a fixed order: material, then plate and stiffener input conversion,
    ''' stresses, effective widths, plate buckling and yield, stiffener checks, and finally the
    ''' result table. Apart from dnv, the steps take no arguments and exchange values through
    ''' GlobalParameter, so each one reads what the earlier steps left there. Reordering the calls
    ''' changes which values each step sees.
    ''' </summary>
    Public Sub Calc(ByRef dnv As GlobalStipla.sStipla)

        ' dnv is replaced by the returned value, so dnv.Mat holds the calculated material data
        ' before fyk is read on the next line.
        dnv = mMaterial.CalcMaterialStipla(dnv)
        ' The weaker of stiffener and material yield strength governs. For example, 355 and 315
        ' give a dnv.fyk of 315.
        dnv.fyk = Math.Min(GlobalProfile.ProfPSstiff.fyk, dnv.Mat.fyk)
        ConvertdataDNVPS(dnv)
        ' Stiffener geometry is converted only after the plate data, so these assignments
        ' overwrite any stiffener fields set while converting the plate data.
        ConvertStiffDataDNVPS(GlobalProfile.ProfPSstiff)
        CalcStress()
        CalcBeff(dnv)
        CalcPlateBuck()
        CalcBeffYield()
        CalcPlateYield()
        CalcStiffPlate()
        CalcStiffYield()
        CalcStiffBuck(dnv)
        ' When responsecont is 0, zz either comes from the optimisation or is reset to 0. zz and
        ' ufMaxB are then copied into dnv. Otherwise dnv.zz and dnv.UFmaxBuckling are not assigned
        ' here and keep their previous values.
        If GlobalParameter.responsecont = 0 Then
            If GlobalParameter.responseoptz = 1 Then
                CalcStiffBuckOpt(dnv)
            Else
                GlobalParameter.zz = 0
            End If
            dnv.zz = GlobalParameter.zz
            dnv.UFmaxBuckling = GlobalParameter.ufMaxB
        End If
        ' Built last so that every row reflects the values from this run.
        prepareDetailedResult(dnv)
    End Sub

    ''' <summary>
    ''' Copies the selected profile's geometry into the working stiffener fields of GlobalParameter
    ''' according to IdStiff. prof is passed ByVal and is only read. Cases 2 and 4, and any IdStiff
    ''' not listed, assign nothing but responsestiff, so the working fields keep their earlier
    ''' values. Each case sets only the fields its shape uses, and the others are left as they were.
    ''' </summary>
    Public Sub ConvertStiffDataDNVPS(ByVal prof As GlobalProfile.sProf)
        ' From Profile DLL to Stipla

        Dim d2 As Single
        ' responsestiff records the profile type for the steps that run after this conversion.
        GlobalParameter.responsestiff = prof.IdStiff
        Select Case prof.IdStiff
            ' Cases 0 and 1 take everything from the profile, including radii and the offset a.
            ' Web and flange areas are worked out from plate dimensions. For example, tw 9 and hw
            ' 188 give staw 1692, and tf 12 and b 90 give staf 1080.
            Case 0, 1
                GlobalParameter.sth = prof.h
                GlobalParameter.stb = prof.b
                GlobalParameter.sttw = prof.tw
                GlobalParameter.sttf = prof.tf
                GlobalParameter.str1 = prof.r1
                GlobalParameter.str2 = prof.r2
                GlobalParameter.sthw = prof.hw
                GlobalParameter.staa = prof.a
                GlobalParameter.sta = prof.Ax
                GlobalParameter.staw = prof.tw * prof.hw
                GlobalParameter.staf = prof.tf * prof.b
                GlobalParameter.staz = prof.Az
                GlobalParameter.stiy = prof.Iy
                GlobalParameter.stiz = prof.Iz
                GlobalParameter.stez = prof.ez
                GlobalParameter.stey = prof.ey
            Case 2

            ' The working web height is the overall height less one flange, so 200 - 12 = 188.
            ' staw, however, still uses the profile's hw.
            Case 3
                GlobalParameter.sth = prof.h
                GlobalParameter.stb = prof.b
                GlobalParameter.sttw = prof.tw
                GlobalParameter.sttf = prof.tf
                GlobalParameter.sthw = GlobalParameter.sth - GlobalParameter.sttf
                GlobalParameter.sta = prof.Ax
                GlobalParameter.staw = prof.tw * prof.hw
                GlobalParameter.staf = prof.tf * prof.b
                GlobalParameter.staz = prof.Az
                GlobalParameter.stiy = prof.Iy
                GlobalParameter.stiz = prof.Iz
                GlobalParameter.stez = prof.ez
                GlobalParameter.stey = prof.ey
            Case 4

            ' Case 5 has no flange: the thickness comes from prof.t and the web height equals the
            ' full height. It never assigns stb, sttf, staf or stiz, so those keep their earlier
            ' values.
            Case 5
                GlobalParameter.sth = prof.h
                GlobalParameter.sttw = prof.t
                GlobalParameter.sthw = prof.h
                GlobalParameter.sta = prof.Ax
                GlobalParameter.staw = prof.staw
                GlobalParameter.staz = prof.Az
                GlobalParameter.stiy = prof.Iy
                GlobalParameter.stez = prof.ez
            ' stb is not assigned in case 6, although staf is computed from prof.b.
            Case 6
                GlobalParameter.sth = prof.h
                GlobalParameter.sttw = prof.tw
                GlobalParameter.sttf = prof.tf
                GlobalParameter.stc = prof.c
                GlobalParameter.strr = prof.r
                GlobalParameter.sthw = prof.hw
                GlobalParameter.sta = prof.Ax
                GlobalParameter.staw = prof.tw * prof.hw
                GlobalParameter.staf = prof.tf * prof.b
                GlobalParameter.staz = prof.Az
                GlobalParameter.stez = prof.ez
                GlobalParameter.stiy = prof.Iy
                GlobalParameter.stiz = prof.Iz
            ' Case 7 works out all areas from h, b and tw and takes only Az and Iy from the
            ' profile. With h 200, b 90 and tw 9: sthw and h1 are 182, d2 is 72, slh is about
            ' 20.2, slb is 8, staw is 9*2*182 = 3276 and sta is 200*90 - 182*72 = 4896. stg is
            ' then 4896*7850/1e6, about 38.4.
            Case 7
                GlobalParameter.sth = prof.h
                GlobalParameter.stb = prof.b
                GlobalParameter.sttw = prof.tw
                GlobalParameter.sthw = GlobalParameter.sth - 2 * GlobalParameter.sttw
                ' The flange thickness is set equal to the wall thickness, so later steps that
                ' read sttf see tw.
                GlobalParameter.sttf = GlobalParameter.sttw
                GlobalParameter.h1 = GlobalParameter.sth - 2 * GlobalParameter.sttw
                d2 = GlobalParameter.stb - 2 * GlobalParameter.sttw
                GlobalParameter.slh = GlobalParameter.h1 / GlobalParameter.sttw
                GlobalParameter.slb = d2 / GlobalParameter.sttw
                GlobalParameter.staw = GlobalParameter.sttw * 2 * (GlobalParameter.sth - 2 * GlobalParameter.sttw)
                GlobalParameter.staz = prof.Az
                GlobalParameter.sta = GlobalParameter.sth * GlobalParameter.stb - (GlobalParameter.sth - 2 * GlobalParameter.sttw) * (GlobalParameter.stb - 2 * GlobalParameter.sttw)
                GlobalParameter.stg = GlobalParameter.sta * 7850 / 1000000.0
                ' The centroid is placed at mid-height, 100 for h 200.
                GlobalParameter.stez = GlobalParameter.sth / 2
                GlobalParameter.stiy = prof.Iy
            ' Case 8 ignores prof and builds the section from the 08 fields, with two sides
            ' inclined by stc over sth. h1 and sttf are derived here from sth and sttw before
            ' they are read.
            Case 8
                GlobalParameter.sth = GlobalParameter.sth08
                GlobalParameter.stb = GlobalParameter.stb08
                GlobalParameter.stc = GlobalParameter.sta08
                GlobalParameter.sttw = GlobalParameter.sttw08
                GlobalParameter.sthw = GlobalParameter.sth - GlobalParameter.sttw
                GlobalParameter.sttf = GlobalParameter.sttw
                GlobalParameter.h1 = GlobalParameter.sth - GlobalParameter.sttw
                ' With the defaults stc 50 and sth 200, beta2 = atan(0.25), about 0.245 rad with a
                ' cosine of about 0.970. Each inclined side is longer than its vertical height by
                ' a factor of 1/cos(beta2).
                Dim beta2 As Single = Math.Atan(GlobalParameter.stc / GlobalParameter.sth)
                Dim fstaf As Single = GlobalParameter.stb * GlobalParameter.sttw
                Dim fstaw As Single = GlobalParameter.h1 * 2 * GlobalParameter.sttw / Math.Cos(beta2)
                Dim d1b As Single = GlobalParameter.sth / 2
                Dim d2b As Single = (GlobalParameter.sth - GlobalParameter.sttw) / 2
                ' The total area is the flat flange b*tw plus the two inclined sides. With the
                ' defaults, the flange part is 90*9 = 810.
                GlobalParameter.sta = fstaf + fstaw
                GlobalParameter.stg = GlobalParameter.sta * 7850 / 1000000.0
                ' The stored web area uses the cosine as a factor. With the defaults,
                ' 9*2*0.970*191 gives about 3335.
                GlobalParameter.staw = GlobalParameter.sttw * 2 * Math.Cos(beta2) * (GlobalParameter.sth - GlobalParameter.sttw)
                ' The centroid is the sum of first moments divided by sta: the flange area times
                ' its mid-thickness height h - tf/2, plus the two sides of area h1*tw/cos(beta2)
                ' times their mid-height h1/2.
                GlobalParameter.stez = (GlobalParameter.stb * GlobalParameter.sttf * (GlobalParameter.sth - GlobalParameter.sttf / 2) +
                                        GlobalParameter.h1 * GlobalParameter.h1 / 2 * 2 * GlobalParameter.sttw / Math.Cos(beta2)) / GlobalParameter.sta
                ' Parallel-axis sum: each part's own inertia (b*tf^3/12 for the flange,
                ' 2*tw/cos(beta2)*h1^3/12 for the sides) plus its area times the squared distance
                ' from its centroid to stez.
                GlobalParameter.stiy = (GlobalParameter.stb * GlobalParameter.sttf ^ 3 + 2 * GlobalParameter.sttw / Math.Cos(beta2) * GlobalParameter.h1 ^ 3) / 12 +
                                        GlobalParameter.stb * GlobalParameter.sttf * (GlobalParameter.sth - GlobalParameter.sttf / 2 - GlobalParameter.stez) ^ 2 +
                                        GlobalParameter.h1 * 2 * GlobalParameter.sttw / Math.Cos(beta2) * (GlobalParameter.h1 / 2 - GlobalParameter.stez) ^ 2
            ' Case 9 takes the thickness of one flange from tf1 and removes two flanges from the
            ' height, so h 200 and tf1 12 give sthw 176. staw and staf are assigned twice, and the
            ' profile-based values on the last two lines are the ones that remain.
            Case 9
                GlobalParameter.sth = prof.h
                GlobalParameter.stb = prof.b
                GlobalParameter.sttw = prof.tw
                GlobalParameter.sttf = prof.tf1
                GlobalParameter.sthw = GlobalParameter.sth - 2 * GlobalParameter.sttf
                GlobalParameter.staw = GlobalParameter.sttw * GlobalParameter.sthw
                GlobalParameter.staf = GlobalParameter.sttf * GlobalParameter.stb
                GlobalParameter.staz = prof.Az
                GlobalParameter.sta = prof.Ax
                GlobalParameter.stez = prof.ez
                GlobalParameter.stiy = prof.Iy
                GlobalParameter.stiz = prof.Iz
                GlobalParameter.staw = prof.tw * prof.hw
                GlobalParameter.staf = prof.tf1 * prof.b1
        End Select

    End Sub

End Module
