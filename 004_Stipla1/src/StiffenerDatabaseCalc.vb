Imports Globals
Imports Material

Public Module StiffenerDatabaseCalc

    ''' <summary>
    ''' For each panel in dnvPSDBList, runs the full calculation with dnvPSDB as the template. It
    ''' writes the updated buckling lengths and moment factors back into the list and collects ResPS
    ''' into ResPSList. ResPSList is cleared first, so it matches the list one to one.
    ''' </summary>
    Public Sub CalcDatabase()
        ResPSList.Clear()

        For idnv1DB As Integer = 0 To dnvPSDBList.Count - 1
            Dim dnvItem = dnvPSDBList(idnv1DB)

            ' New String(6) gives seven slots, 0 to 6, and fresh arrays per panel keep one panel's
            ' texts out of the next.
            ResPS.OS_StZp1 = New String(6) {}
            ResPS.OS_StZst = New String(6) {}
            ResPS.OS_PlThick = New String(6) {}

            ResPS.OS_PlThick = New String(6) {}
            ResPS.OS_StYieldPl = New String(6) {}
            ResPS.OS_StYieldSt = New String(6) {}

            ResPS.OS_StZp1 = New String(6) {}
            ResPS.OS_StZst = New String(6) {}

            ResPS.OS_StShear = New String(6) {}
            ResPS.RP_PlLateral = New String(6) {}
            ResPS.RP_Pl1Buck = New String(6) {}
            ResPS.RP_Pl2Buck = New String(6) {}
            ResPS.RP_StShear = New String(6) {}
            ResPS.RP_PlShear = New String(6) {}
            ResPS.RP_StBuck = New String(6) {}
            ResPS.RP_StBuckSt1 = New String(6) {}
            ResPS.RP_StBuckPl1 = New String(6) {}
            ResPS.RP_StBuckSt2 = New String(6) {}
            ResPS.RP_StBuckPl2 = New String(6) {}
            ResPS.RP_StDeform = New String(6) {}
            CalcDatabaseItem(dnvPSDB, dnvItem)
            Dim dnvEntry As sStipla = dnvPSDBList(idnv1DB)
            dnvEntry.lk = dnvItem.lk
            dnvEntry.mc1 = dnvItem.mc1
            dnvEntry.mc2 = dnvItem.mc2
            ' Inserting at the index and then removing the following item replaces the entry in
            ' place, so the count and the loop bound stay the same.
            dnvPSDBList.Insert(idnv1DB, dnvEntry) : dnvPSDBList.RemoveAt(idnv1DB + 1)
            ResPSList.Add(ResPS)
        Next

    End Sub
    ''' <summary>
    ''' Merges the template's material with the panel data into the module's shared values. It then
    ''' runs the mcalcDnvPS steps in fixed order, stresses first, because later steps read what
    ''' earlier ones set. The design yield is the lower of the profile's and the material's fyk.
    ''' </summary>
    Public Sub CalcDatabaseItem(ByVal dnv As sStipla, ByRef dnvitem As sStipla)

        dnv = CalcMaterialStipla(dnv)

        dnv.fyk = Math.Min(ProfPSstiff.fyk, dnv.Mat.fyk)
        ConvertdataDNVPSDB(dnv, dnvitem)

        mcalcDnvPS.ConvertStiffDataDNVPS(dnvitem.profPSDB)

        mcalcDnvPS.CalcStress()
        mcalcDnvPS.CalcBeff(dnvitem)
        mcalcDnvPS.CalcPlateBuck()
        mcalcDnvPS.CalcBeffYield()
        mcalcDnvPS.CalcPlateYield()
        mcalcDnvPS.CalcStiffPlate()
        mcalcDnvPS.CalcStiffYield()
        mcalcDnvPS.CalcStiffBuck(dnvitem)

        ' ConvertdataDNVPSDB always leaves responsecont at 0, so this block runs each time and the
        ' offset scan depends only on responseoptz.
        If responsecont = 0 Then
            If responseoptz = 1 Then
                mcalcDnvPS.CalcStiffBuckOpt(dnvitem)
            Else
                zz = 0
            End If
            dnv.zz = zz : dnv.UFmaxBuckling = ufMaxB
        End If
    End Sub


    ''' <summary>
    ''' Loads setup flags, geometry, stresses and pressure into module-level values read by the
    ''' calculation steps.
    ''' </summary>
    Public Sub ConvertdataDNVPSDB(ByVal dnv As sStipla, ByVal dnvitem As sStipla)

        gm = SetupStipla.gm

        If SetupStipla.respLRFD Then
            ' With LRFD, ReHd = fyk/gm. Example: fyk = 355, gm = 1.15 gives about 308.7.
            ufAllowRP = 1 : ufAllowOS = 1.0 : ufAllowOSyield = 1.0 : Cvm = SetupStipla.CvmLRFD : Cs = 1 / SetupStipla.gm
            ufAllowOSyield = 1.0 : ReH = dnv.fyk : ReHd = dnv.fyk / SetupStipla.gm
        Else
            ' Otherwise the allowable utilisation is n0Basic*gm and the design yield is
            ' fyk*n0Basic.
            ufAllowRP = SetupStipla.n0Basic * SetupStipla.gm : ufAllowOS = 1 : Cvm = SetupStipla.CvmWSD : Cs = SetupStipla.n0Basic
            ufAllowOSyield = 1.0 : ReH = dnv.fyk : ReHd = dnv.fyk * SetupStipla.n0Basic

        End If
        If SetupStipla.respLRFD Then
            ' A value of 0 means LRFD is selected.
            response_lrfd = 0
        Else
            response_lrfd = 1
        End If

        If SetupStipla.respPlateFix Then
            responsefpp = 0
        Else
            responsefpp = 1
        End If

        If SetupStipla.respStiffShear Then
            response_shear = 1
        Else
            response_shear = 0
        End If

        E = MatSteel.Ek
        fyp = dnv.fyk : fys = dnv.fyk : t = dnvitem.t
        s1 = dnvitem.s1 : s2 = dnvitem.s2 : l = dnvitem.l : lt = dnvitem.lt : lg = dnvitem.lg
        ' Both buckling lengths lks and lkc take the panel's single lk.
        lks = dnvitem.lk : lkc = dnvitem.lk : mcs = dnvitem.mc1 : mcf = dnvitem.mc2 : msf = dnvitem.ms2

        If dnv.respStiffCont Then
            responsecont = 0
        Else
            responsecont = 1
        End If
        responsecont = 0
        If dnvPSDB.respStiffRec Then
            responsecontrec = 0
            responsesnipedrec = 0
        Else
            responsecontrec = 1
            responsesnipedrec = 1
        End If

        ' The flag is cleared just before the test, so the branch below always runs. It gives
        ' sigx, sigy and tau the panel's second value at all three points, which makes the stress
        ' uniform.
        dnv.respDetailStress = False
        If dnv.respDetailStress Then
            sigx1 = dnv.sigx1 : sigx2 = dnv.sigx2 : sigx3 = dnv.sigx3
            sigy1 = dnv.sigy1 : sigy2 = dnv.sigy2 : sigy3 = dnv.sigy3

            Tau1 = dnv.tau1 : Tau2 = dnv.tau2 : Tau3 = dnv.tau3
            psd = dnv.p2
        Else
            sigx1 = dnvitem.sigx2
            sigx2 = dnvitem.sigx2
            sigx3 = dnvitem.sigx2
            sigy1 = dnvitem.sigy2
            sigy2 = dnvitem.sigy2
            sigy3 = dnvitem.sigy2

            Tau1 = dnvitem.tau2
            Tau2 = dnvitem.tau2
            Tau3 = dnvitem.tau2
            psd = dnvitem.p2
        End If
        gm = SetupStipla.gm

        ssum1 = s1 + s2
        ' sm is the mean spacing, which CalcStress uses for the plate load.
        sm = (s1 + s2) / 2

        'Beulung oder streckgrenzenberechnung

        If dnv.respCalc = 0 Then
            ' Only the template's respCalc = 0 selects 0; other cases test dnvPSDB.respCalc, with
            ' anything but 1 giving 2.
            responsebuckling = 0
        ElseIf dnvPSDB.respCalc = 1 Then
            responsebuckling = 1
        Else
            responsebuckling = 2
        End If

        ' responseoptz decides whether CalcDatabaseItem runs the offset search or sets zz to 0.
        If dnv.respOptZ Then
            responseoptz = 1
        Else
            responseoptz = 0
        End If

    End Sub


End Module
