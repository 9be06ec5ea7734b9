Imports Globals

Partial Public Module mcalcDnvPS
    ''' <summary>
    ''' Works out four utilisation factors from the shared GlobalParameter values and fills the
    ''' ResPS report arrays. The inputs are pressure psd, spacing sm, span l, the stresses at points
    ''' 1 to 3 and the section moduli. The outputs are ufyp and ufys (yield at the plate and
    ''' stiffener sides), and ufzp and ufzs (section-modulus checks). When responsecont is zero,
    ''' points 1 to 3 are compared. Otherwise only point 2 is evaluated, using msf.
    ''' </summary>
    Public Sub CalcStiffYield()

        'Initialisatie
        GlobalParameter.ufys = -2
        ' Both branches below reassign all four factors, so these start values are replaced on
        ' every normal run.
        GlobalParameter.ufyp = -2
        GlobalParameter.ufzp = -2
        GlobalParameter.ufzs = -2

        ' start main calculation routine.
        Dim msigxx, msigxpoint, sigmad, sigxd, sigxd2, sigmadd As Single
        Dim platePoint, stiffPoint As String

        ' determine point giving design stresses for stiffened plate and serrated flange
        If GlobalParameter.responsecont = 0 Then
            ' The lateral-pressure moment psd·sm·l² divided by mcs gives the moment, and dividing
            ' by wep_yield1 gives the plate-side bending stress. Points 1 and 3 share it. For
            ' example, psd=0.1, sm=600, l=3000, mcs=12 and wep_yield1=1e6 give 5.4e8/12/1e6 = 45.
            msigxx = (GlobalParameter.psd * GlobalParameter.sm * GlobalParameter.l ^ 2) / GlobalParameter.mcs / GlobalParameter.wep_yield1
            msigxpoint = GlobalParameter.sigx1 + msigxx
            ' Von Mises equivalent stress for plane stress, sqrt(sx²+sy²−sx·sy+3τ²). For example,
            ' sx=100, sy=0 and τ=0 give 100.
            sigmad = Math.Sqrt(msigxpoint ^ 2 + GlobalParameter.sigy1 ^ 2 - msigxpoint * GlobalParameter.sigy1 + 3 * GlobalParameter.Tau1 ^ 2)

            msigxpoint = GlobalParameter.sigx3 + msigxx
            sigxd2 = Math.Sqrt(msigxpoint ^ 2 + GlobalParameter.sigy3 ^ 2 - msigxpoint * GlobalParameter.sigy3 + 3 * GlobalParameter.Tau3 ^ 2)

            ' Point 2 takes the bending term with the opposite sign and uses mcf with wep_yield
            ' instead of mcs with wep_yield1.
            msigxx = (-1 * GlobalParameter.psd * GlobalParameter.sm * GlobalParameter.l ^ 2) / GlobalParameter.mcf / GlobalParameter.wep_yield
            msigxpoint = GlobalParameter.sigx2 + msigxx
            sigxd = Math.Sqrt(msigxpoint ^ 2 + GlobalParameter.sigy2 ^ 2 - msigxpoint * GlobalParameter.sigy2 + 3 * GlobalParameter.Tau2 ^ 2)

            platePoint = "1"
            ' The point with the largest equivalent stress wins, and a tie keeps the earlier
            ' point. platePoint carries that point's number into the report label.
            If sigxd > sigmad Then
                platePoint = "2" : sigmad = sigxd
            End If
            If sigxd2 > sigmad Then
                platePoint = "3" : sigmad = sigxd2
            End If
            GlobalParameter.ufyp = sigmad / (GlobalParameter.Cvm * GlobalParameter.ReH)


            'UF for OS axial chk plate
            msigxx = (-1 * GlobalParameter.psd * GlobalParameter.sm * GlobalParameter.l ^ 2) / GlobalParameter.mcs / GlobalParameter.wes_yield1
            ' On the stiffener side the signs mirror the plate side: points 1 and 3 get the
            ' negative term and point 2 the positive one. Only the absolute value of each total is
            ' compared.
            msigxpoint = (GlobalParameter.psd * GlobalParameter.sm * GlobalParameter.l ^ 2) / GlobalParameter.mcf / GlobalParameter.wes_yield
            Dim sigxx1d, sigxx2d, sigxx3d As Single
            sigxx1d = Math.Abs(GlobalParameter.sigx1 + msigxx)
            sigxx2d = Math.Abs(GlobalParameter.sigx2 + msigxpoint)
            sigxx3d = Math.Abs(GlobalParameter.sigx3 + msigxx)
            ' Same selection as on the plate side, with stiffPoint naming the governing point for the
            ' report.
            stiffPoint = "1" : sigmadd = sigxx1d
            If sigxx2d > sigmadd Then
                stiffPoint = "2" : sigmadd = sigxx2d
            End If
            If sigxx3d > sigmadd Then
                stiffPoint = "3" : sigmadd = sigxx3d
            End If
            GlobalParameter.ufys = sigmadd / (GlobalParameter.Cs * GlobalParameter.ReH)

        Else
            ' Only point 2 is checked here, with msf as the moment factor, so both labels are
            ' fixed to "2".
            msigxx = (-1 * GlobalParameter.psd * GlobalParameter.sm * GlobalParameter.l ^ 2) / GlobalParameter.msf / GlobalParameter.wep_yield
            msigxpoint = GlobalParameter.sigx2 + msigxx
            sigmad = Math.Sqrt(msigxpoint ^ 2 + GlobalParameter.sigy2 ^ 2 - msigxpoint * GlobalParameter.sigy2 + 3 * GlobalParameter.Tau2 ^ 2)
            platePoint = "2"
            GlobalParameter.ufyp = sigmad / (GlobalParameter.Cvm * GlobalParameter.ReH)

            'UF for OS axial local plate
            stiffPoint = "2"
            msigxpoint = (GlobalParameter.psd * GlobalParameter.sm * GlobalParameter.l ^ 2) / GlobalParameter.msf / GlobalParameter.wes_yield
            sigmadd = Math.Abs(GlobalParameter.sigx2 + msigxpoint)
            GlobalParameter.ufys = sigmadd / (GlobalParameter.Cs * GlobalParameter.ReH)
        End If


        'Set values for printed output
        GlobalStipla.ResPS.OS_StYieldPl(0) = "Point " & platePoint & "p: UF = Sigvmd/(Cvm*Reh)  = "
        Dim tx As String
        tx = Format(sigmad, "0.0") & "/(" & Format(GlobalParameter.Cvm, "0.00") & "*"
        GlobalStipla.ResPS.OS_StYieldPl(1) = tx & Format(GlobalParameter.ReH, "#0") & ") = "
        GlobalStipla.ResPS.OS_StYieldPl(2) = Format(GlobalParameter.ufyp, "0.00")
        GlobalStipla.ResPS.OS_StYieldPl(3) = " < " & Format(GlobalParameter.ufAllowOSyield, "0.00")
        GlobalStipla.ResPS.OS_StYieldPl(4) = GlobalParameter.ufAllowOSyield

        GlobalStipla.ResPS.OS_StYieldSt(0) = "Point " & stiffPoint & "s: UF = Sigb/(Cs*Reh)  = "
        tx = Format(sigmadd, "0.0") & "/(" & Format(GlobalParameter.Cs, "0.00") & "*"
        GlobalStipla.ResPS.OS_StYieldSt(1) = tx & Format(GlobalParameter.ReH, "#0") & ") = "
        GlobalStipla.ResPS.OS_StYieldSt(2) = Format(GlobalParameter.ufys, "0.00")
        GlobalStipla.ResPS.OS_StYieldSt(3) = " < " & Format(GlobalParameter.ufAllowOS, "0.00")
        GlobalStipla.ResPS.OS_StYieldSt(4) = GlobalParameter.ufAllowOS


        'do yield check for plate and serrated web
        Dim UF1, UF2, UF3, zpmax, zsmax, sigxd1, fac_of_s, fac_of_p As Single

        'For OS axial chk flange
        If GlobalParameter.responsecont = 0 Then
            ' The platePoint values set between these steps are replaced by the selection that follows,
            ' so only that selection fixes the label.
            platePoint = "1"
            ' Required modulus Z = l²·sm·|psd|/(m·fac_of_p·ReHd), where fac_of_p = 1 − σvm/ReHd
            ' shrinks the capacity that is left for bending. For example, l=3000, sm=600, psd=0.1,
            ' m=12, σvm=100 and ReHd=300 give 4.5e7/(2/3)/300 = 2.25e5.
            sigxd1 = Math.Sqrt(GlobalParameter.sigx1 ^ 2 + GlobalParameter.sigy1 ^ 2 - GlobalParameter.sigx1 * GlobalParameter.sigy1 + 3 * GlobalParameter.Tau1 ^ 2)
            fac_of_s = GlobalParameter.mcs
            fac_of_p = 1 - sigxd1 / GlobalParameter.ReHd
            UF1 = GlobalParameter.l ^ 2 * GlobalParameter.sm * Math.Abs(GlobalParameter.psd) / fac_of_s / fac_of_p / GlobalParameter.ReHd
            If fac_of_p <= 0 Then UF1 = Single.PositiveInfinity
            platePoint = "2"
            fac_of_s = GlobalParameter.mcf
            sigxd = Math.Sqrt(GlobalParameter.sigx2 ^ 2 + GlobalParameter.sigy2 ^ 2 - GlobalParameter.sigx2 * GlobalParameter.sigy2 + 3 * GlobalParameter.Tau2 ^ 2)
            fac_of_p = 1 - sigxd / GlobalParameter.ReHd
            UF2 = GlobalParameter.l ^ 2 * GlobalParameter.sm * Math.Abs(GlobalParameter.psd) / fac_of_s / fac_of_p / GlobalParameter.ReHd
            If fac_of_p <= 0 Then UF2 = Single.PositiveInfinity
            platePoint = "3"
            fac_of_s = GlobalParameter.mcs
            sigxd2 = Math.Sqrt(GlobalParameter.sigx3 ^ 2 + GlobalParameter.sigy3 ^ 2 - GlobalParameter.sigx3 * GlobalParameter.sigy3 + 3 * GlobalParameter.Tau3 ^ 2)
            fac_of_p = 1 - sigxd2 / GlobalParameter.ReHd
            UF3 = GlobalParameter.l ^ 2 * GlobalParameter.sm * Math.Abs(GlobalParameter.psd) / fac_of_s / fac_of_p / GlobalParameter.ReHd
            If fac_of_p <= 0 Then UF3 = Single.PositiveInfinity

            ' Point 2 starts as the candidate and divides by wep_yield, while points 1 and 3
            ' divide by wep_yield1. The ranking compares the required moduli Z before dividing by
            ' each side's modulus, and a tie keeps point 2.
            platePoint = "2"
            zpmax = UF2
            sigmad = sigxd
            GlobalParameter.ufzp = zpmax / GlobalParameter.wep_yield
            If UF1 > zpmax Then
                platePoint = "1"
                zpmax = UF1
                sigmad = sigxd1
                GlobalParameter.ufzp = zpmax / GlobalParameter.wep_yield1
            End If
            If UF3 > zpmax Then
                platePoint = "3"
                zpmax = UF3
                sigmad = sigxd2
                GlobalParameter.ufzp = zpmax / GlobalParameter.wep_yield1
            End If


            ' On the stiffener side the reduction uses only |sigx| at each point, with no sigy or
            ' shear, before the same Z formula is applied.
            stiffPoint = "1"
            fac_of_s = GlobalParameter.mcs
            sigmadd = Math.Abs(GlobalParameter.sigx1)
            fac_of_p = 1 - sigmadd / GlobalParameter.ReHd
            UF1 = GlobalParameter.l ^ 2 * GlobalParameter.sm * Math.Abs(GlobalParameter.psd) / fac_of_s / fac_of_p / GlobalParameter.ReHd
            If fac_of_p <= 0 Then UF1 = Single.PositiveInfinity
            stiffPoint = "2"
            fac_of_s = GlobalParameter.mcf
            sigmadd = Math.Abs(GlobalParameter.sigx2)
            fac_of_p = 1 - sigmadd / GlobalParameter.ReHd
            UF2 = GlobalParameter.l ^ 2 * GlobalParameter.sm * Math.Abs(GlobalParameter.psd) / fac_of_s / fac_of_p / GlobalParameter.ReHd
            If fac_of_p <= 0 Then UF2 = Single.PositiveInfinity
            stiffPoint = "3"
            fac_of_s = GlobalParameter.mcs
            sigmadd = Math.Abs(GlobalParameter.sigx3)
            fac_of_p = 1 - sigmadd / GlobalParameter.ReHd
            UF3 = GlobalParameter.l ^ 2 * GlobalParameter.sm * Math.Abs(GlobalParameter.psd) / fac_of_s / fac_of_p / GlobalParameter.ReHd
            If fac_of_p <= 0 Then UF3 = Single.PositiveInfinity

            ' Same ranking as on the plate side, using wes_yield for point 2 and wes_yield1 for
            ' points 1 and 3.
            stiffPoint = "2"
            zsmax = UF2
            sigmadd = Math.Abs(GlobalParameter.sigx2)
            GlobalParameter.ufzs = zsmax / GlobalParameter.wes_yield
            If UF1 > zsmax Then
                stiffPoint = "1"
                zsmax = UF1
                sigmadd = Math.Abs(GlobalParameter.sigx1)
                GlobalParameter.ufzs = zsmax / GlobalParameter.wes_yield1
            End If
            If UF3 > zsmax Then
                stiffPoint = "3"
                zsmax = UF3
                sigmadd = Math.Abs(GlobalParameter.sigx3)
                GlobalParameter.ufzs = zsmax / GlobalParameter.wes_yield1
            End If

        Else
            ' Only point 2 is checked, with msf, using the same Z formula for both sides.
            sigmad = Math.Sqrt(GlobalParameter.sigx2 ^ 2 + GlobalParameter.sigy2 ^ 2 - GlobalParameter.sigx2 * GlobalParameter.sigy2 + 3 * GlobalParameter.Tau2 ^ 2)
            platePoint = "2"
            fac_of_s = GlobalParameter.msf
            fac_of_p = 1 - sigmad / GlobalParameter.ReHd
            zpmax = GlobalParameter.l ^ 2 * GlobalParameter.sm * Math.Abs(GlobalParameter.psd) / fac_of_s / fac_of_p / GlobalParameter.ReHd
            If fac_of_p <= 0 Then zpmax = Single.PositiveInfinity
            GlobalParameter.ufzp = zpmax / GlobalParameter.wep_yield

            stiffPoint = "2"
            fac_of_s = GlobalParameter.msf
            sigmadd = Math.Abs(GlobalParameter.sigx2)
            fac_of_p = 1 - sigmadd / GlobalParameter.ReHd
            zsmax = GlobalParameter.l ^ 2 * GlobalParameter.sm * Math.Abs(GlobalParameter.psd) / fac_of_s / fac_of_p / GlobalParameter.ReHd
            If fac_of_p <= 0 Then zsmax = Single.PositiveInfinity
            GlobalParameter.ufzs = zsmax / GlobalParameter.wes_yield

        End If

        'Set values for printed output
        GlobalStipla.ResPS.OS_StZp1(0) = "Point " & platePoint & "p: Sigjd = " & Format(sigmad, "0.0") & " MPa  UF = Zs/Wp  = "
        ' The printed divisor must match the one used for ufzp, which is wep_yield for point 2 and
        ' wep_yield1 otherwise.
        If platePoint = "2" Then
            GlobalStipla.ResPS.OS_StZp1(1) = Format(zpmax, "0.000E+0") & "/" & Format(GlobalParameter.wep_yield, "0.000E+0") & " = "
        Else
            GlobalStipla.ResPS.OS_StZp1(1) = Format(zpmax, "0.000E+0") & "/" & Format(GlobalParameter.wep_yield1, "0.000E+0") & " = "
        End If
        GlobalStipla.ResPS.OS_StZp1(2) = Format(GlobalParameter.ufzp, "0.00")
        GlobalStipla.ResPS.OS_StZp1(3) = " < " & Format(GlobalParameter.ufAllowOS, "0.00")
        GlobalStipla.ResPS.OS_StZp1(4) = GlobalParameter.ufAllowOS

        GlobalStipla.ResPS.OS_StZst(0) = "Point " & stiffPoint & "s: Sigxd = " & Format(sigmadd, "0.0") & " MPa  UF = Zs/Ws  = "
        ' Mirrors the plate row, using wes_yield for point 2 and wes_yield1 for points 1 and 3.
        If stiffPoint = "2" Then
            GlobalStipla.ResPS.OS_StZst(1) = Format(zsmax, "0.000E+0") & "/" & Format(GlobalParameter.wes_yield, "0.000E+0") & " = "
        Else
            GlobalStipla.ResPS.OS_StZst(1) = Format(zsmax, "0.000E+0") & "/" & Format(GlobalParameter.wes_yield1, "0.000E+0") & " = "
        End If
        GlobalStipla.ResPS.OS_StZst(2) = Format(GlobalParameter.ufzs, "0.00")
        GlobalStipla.ResPS.OS_StZst(3) = " < " & Format(GlobalParameter.ufAllowOS, "0.00")
        GlobalStipla.ResPS.OS_StZst(4) = GlobalParameter.ufAllowOS


        'check shear area minimum stiffener web area to satisfy nold yield criteria for
        'uptrust
        Dim taoqd1, taoqd2, taoqd As Single
        ' Takes the larger of the plate-side and stiffener-side bending stresses, both using mcs
        ' and the OS shear moduli. In the other branch the stress is zero, so the full ReHd is
        ' left for shear.
        If GlobalParameter.responsecont = 0 Then
            taoqd1 = Math.Abs(GlobalParameter.psd * GlobalParameter.sm * GlobalParameter.l ^ 2 / GlobalParameter.mcs / GlobalParameter.wep_OSshear)
            taoqd2 = Math.Abs(-1 * GlobalParameter.psd * GlobalParameter.sm * GlobalParameter.l ^ 2 / GlobalParameter.mcs / GlobalParameter.wes_OSshear)
            taoqd = Math.Max(taoqd1, taoqd2)
        Else : taoqd = 0
        End If
        Dim aweqd, ppt, dum, mer As Single
        ' If the stress exceeds ReHd, the square root below would have a negative argument, so
        ' text is reported instead of a ratio.
        If taoqd > GlobalParameter.ReHd Then
            GlobalStipla.ResPS.OS_StShear(0) = "Web area:  "
            GlobalStipla.ResPS.OS_StShear(1) = "" : GlobalStipla.ResPS.OS_StShear(2) = "0"
            GlobalStipla.ResPS.OS_StShear(2) = "Sigxd > ReHd"
            GlobalStipla.ResPS.OS_StShear(3) = "" : GlobalStipla.ResPS.OS_StShear(4) = " "
        Else
            ' The factor 0.577 ≈ 1/√3 gives the shear stress allowed alongside the normal stress
            ' under von Mises. For example, ReHd=300 and taoqd=0 give about 173.1.
            aweqd = 0.577 * Math.Sqrt(GlobalParameter.ReHd ^ 2 - taoqd ^ 2)
            ' This reduces to 0.5·|psd|·sm·l/aweqd, with the shear force taken as half of
            ' psd·sm·l. For example, 0.5·0.1·600·3000 = 9.0e4, and 9.0e4/173.1 ≈ 520.
            ppt = 0.5 : dum = 0.01 * ppt * Math.Abs(GlobalParameter.psd) * GlobalParameter.sm * GlobalParameter.l / aweqd * 100
            ' The ratio of required web area to the actual web area staz is reported against
            ' ufAllowOS.
            mer = dum / GlobalParameter.staz
            GlobalStipla.ResPS.OS_StShear(0) = "Web area: Awreq/Aw = "
            GlobalStipla.ResPS.OS_StShear(1) = Format(dum, "0.000E+0") & "/" & Format(GlobalParameter.staz, "0.000E+0") & " = "
            GlobalStipla.ResPS.OS_StShear(2) = Format(mer, "0.00")
            GlobalStipla.ResPS.OS_StShear(3) = " < " & Format(GlobalParameter.ufAllowOS, "0.00")
            GlobalStipla.ResPS.OS_StShear(4) = GlobalParameter.ufAllowOS
        End If


    End Sub
End Module
