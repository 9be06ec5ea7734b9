' Drives the panel check and the girder check the way a user does, then checks the shared
' GlobalStipla state and the result texts the forms write there. Each test opens a check with
' OpenCheck and types values with Enter. Protected Click and SelectionChangeCommitted handlers are
' raised by reflection. Before and after snapshots from Results are then compared. Dialogs are
' answered inside WithDialogs callbacks, and diagrams and panes are judged by pumping the message
' loop and counting paints or Inked marks.
Imports System.Reflection

''' <summary>
''' The stiffened panel check PS and the girder check G: inputs, refusals, calculation choices,
''' sections, the continuous/sniped dialogs, the usage-factor diagram and the result panes.
''' </summary>
Public Class PanelGirderTests

    ''' <summary>
    ''' StartStipla runs as each test is constructed. The stiffeners take the first entry of
    ''' ProfListSteel and the girder takes its last, so figures asserted below, such as 900.0 kN and
    ''' lp 6000, start from the same inputs every time.
    ''' </summary>
    Public Sub New()
        StartOnce()
        GlobalStipla.StartStipla()
        GlobalProfile.ProfPSstiff = GlobalProfile.ProfListSteel(0)
        GlobalProfile.ProfGstiff = GlobalProfile.ProfListSteel(0)
        GlobalProfile.ProfGgird = GlobalProfile.ProfListSteel(GlobalProfile.ProfListSteel.Count - 1)
    End Sub

    ''' <summary>Raises the Click handlers as a mouse click does (a check box toggles first).</summary>
    Private Shared Sub Press(c As Control)
        ' OnClick is protected, so it is found and invoked by reflection. This also reaches check
        ' boxes, which have no PerformClick.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    Private Shared Sub Choose(box As ComboBox, index As Integer)
        box.SelectedIndex = index
        ' Setting SelectedIndex raises only SelectedIndexChanged. SelectionChangeCommitted, which
        ' WinForms raises only for a user's pick, is invoked afterwards so the form handles it as
        ' a mouse pick.
        GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, {EventArgs.Empty})
    End Sub

    ''' <summary>Every result text of the panel or girder check, the detailed rows included.</summary>
    Private Shared Function Results(program As Integer) As String
        ' Every public field is taken as a String array joined with ';', the fields are joined
        ' with '|', and every resDetail1 Value is appended. CObj gives the If one Object type. Two
        ' snapshots differ as soon as any shown figure or detailed row changes.
        Dim res As Object = If(program = GlobalStipla.enumProgram.DnvPS, CObj(GlobalStipla.ResPS), GlobalStipla.ResG)
        Dim dnv = If(program = GlobalStipla.enumProgram.DnvPS, GlobalStipla.dnvPS, GlobalStipla.dnvG)
        Return String.Join("|", res.GetType().GetFields().Select(Function(f) String.Join(";", CType(f.GetValue(res), String())))) &
            String.Join("|", dnv.resDetail1.Select(Function(r) r.Value))
    End Function

    Private Shared Sub Pump(ms As Integer)
        ' Keeps handling window messages for ms milliseconds so queued paints and timer ticks run.
        ' The 10 ms sleep keeps the loop from spinning.
        Dim sw = Stopwatch.StartNew()
        While sw.ElapsedMilliseconds < ms
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    <Fact>
    Public Sub PanelComputesThePlateShearOfTheEnteredShear()
        Dim ps = CType(OpenCheck(GlobalStipla.enumProgram.DnvPS), Stipla1.frmDnvPS)
        Enter(ps.txt47, "40")
        ' TauRdy = fy/sqrt(3)/gm = 355/1.732/1.15 = 178.2, UF = 40/178.2 = 0.22
        Assert.Equal("40.0/178.2 = ", GlobalStipla.ResPS.RP_PlShear(1))
        ' 0.22 is 40/178.2 = 0.2245 rounded to two places.
        Assert.Equal("0.22", GlobalStipla.ResPS.RP_PlShear(2))
    End Sub

    <Fact>
    Public Sub PanelGivesFiguresForTransverseTensionAndFailsAStressAboveYield()
        Dim ps = CType(OpenCheck(GlobalStipla.enumProgram.DnvPS), Stipla1.frmDnvPS)
        For Each box In {ps.txt43, ps.txt44, ps.txt45}
            ' 50 goes into txt43, txt44 and txt45, the boxes this test uses for transverse
            ' tension.
            Enter(box, "50")
        Next
        ' the plate buckling rows of both plates (Eq 6.40 to 6.43) take the tension as zero
        Dim plate = GlobalStipla.dnvPS.resDetail1.Where(Function(r) r.Comment IsNot Nothing AndAlso r.Comment.StartsWith("Eq 6.4") AndAlso r.Comment.Contains("plate")).ToList()
        ' The filter on the comment prefix and 'plate' must find at least one row, or the NaN
        ' check below would pass on nothing.
        Assert.NotEmpty(plate)
        Assert.All(plate, Sub(r) Assert.NotEqual("NaN", r.Value))
        ' Pressure 0.1 and -400 in txt40 to txt42 put a stress above yield. OS_StZp1(2) must then
        ' exceed 1, and its text is the assert message, so a failure shows the value.
        Enter(ps.txt49, "0.1")
        For Each box In {ps.txt40, ps.txt41, ps.txt42}
            Enter(box, "-400")
        Next
        Assert.True(CSng(GlobalStipla.ResPS.OS_StZp1(2)) > 1, GlobalStipla.ResPS.OS_StZp1(2))
    End Sub

    <Fact>
    Public Sub PanelInputsEachChangeTheResults()
        Dim ps = CType(OpenCheck(GlobalStipla.enumProgram.DnvPS), Stipla1.frmDnvPS)
        ' chkStress is ticked first, so respDetailStress stays on while the loop compares results.
        ps.chkStress.Checked = True
        Assert.True(GlobalStipla.dnvPS.respDetailStress)
        Dim entries = {(ps.txt10, "2500"), (ps.txt11, "600"), (ps.txt12, "800"), (ps.txt13, "14"), (ps.txt14, "3000"),
                       (ps.txt15, "1500"), (ps.txt40, "-120"), (ps.txt41, "-90"), (ps.txt42, "-60"), (ps.txt43, "-30"),
                       (ps.txt44, "-25"), (ps.txt45, "-10"), (ps.txt46, "60"), (ps.txt47, "70"), (ps.txt48, "80"), (ps.txt49, "0.1")}
        ' Each box is entered after a snapshot. If its value leaves every text unchanged, the
        ' assert fails and names the box. The loop relies on each value differing from what the
        ' box held.
        For Each entry In entries
            Dim before = Results(GlobalStipla.enumProgram.DnvPS)
            Enter(entry.Item1, entry.Item2)
            Assert.True(before <> Results(GlobalStipla.enumProgram.DnvPS), entry.Item1.Name)
        Next
        Dim last = Results(GlobalStipla.enumProgram.DnvPS)
        ' btnPd flips p2 from the 0.1 entered last to -0.1, shown as -0.100, and the results must
        ' move with it.
        Press(ps.btnPd)
        Assert.Equal(-0.1F, GlobalStipla.dnvPS.p2)
        Assert.Equal("-0.100", ps.txt49.Text)
        Assert.NotEqual(last, Results(GlobalStipla.enumProgram.DnvPS))
    End Sub

    <Fact>
    Public Sub PanelRefusesLgBelowTheSpacingsAndALengthBelowFifty()
        Dim ps = CType(OpenCheck(GlobalStipla.enumProgram.DnvPS), Stipla1.frmDnvPS)
        Dim before = Results(GlobalStipla.enumProgram.DnvPS)
        ' 1000 for lg gives one message. The form then holds 1400 in both lg and txt14, not the
        ' value typed.
        Assert.Equal({"Input >= s1+s2"}, WithDialogs(Sub() Enter(ps.txt14, "1000")))
        Assert.Equal(1400.0F, GlobalStipla.dnvPS.lg)
        Assert.Equal("1400", ps.txt14.Text)
        ' the results follow the length put in its place
        Assert.NotEqual(before, Results(GlobalStipla.enumProgram.DnvPS))
        ' 40 for l is refused with the length message, and l keeps 3000.
        Assert.Equal({"Input >= 50"}, WithDialogs(Sub() Enter(ps.txt10, "40")))
        Assert.Equal(3000.0F, GlobalStipla.dnvPS.l)
    End Sub

    <Fact>
    Public Sub PanelTakesTheGradeAndTheUserYieldStrength()
        Dim ps = CType(OpenCheck(GlobalStipla.enumProgram.DnvPS), Stipla1.frmDnvPS)
        ' The User grade is found by key, not by a fixed index, because its place follows the
        ' order of MatSteelData.
        Dim user = GlobalMaterial.MatSteelData.Keys.ToList().FindIndex(Function(k) k.Contains("User"))
        Choose(ps.cboMat, user)
        Assert.True(ps.txtfyk.Enabled)
        Enter(ps.txtfyk, "235")
        Assert.Equal(235.0F, GlobalStipla.dnvPS.fyk)
        ' 40 is refused under the 50 MPa floor, and fyk keeps the 235 accepted before.
        Assert.Equal({"fyk >= 50 MPa"}, WithDialogs(Sub() Enter(ps.txtfyk, "40")))
        Assert.Equal(235.0F, GlobalStipla.dnvPS.fyk)
    End Sub

    <Fact>
    Public Sub PickedGradeShowsTheYieldStrengthTheResultUses()
        ' The same steps run on the P2, PS and G forms. Each names its yield box differently, so
        ' boxes are found by name, searching child controls too.
        For Each check In {(GlobalStipla.enumProgram.DnvP2, "FykBox"), (GlobalStipla.enumProgram.DnvPS, "txtfyk"), (GlobalStipla.enumProgram.DnvG, "txtfyk")}
            Dim input = OpenCheck(check.Item1)
            ' S460, picked with the mouse
            Choose(CType(input.Controls.Find("cboMat", True)(0), ComboBox), 4)
            ' The index is the program's offset from DnvP2, which needs DnvP2, DnvPS and DnvG to
            ' follow one another in that order in enumProgram.
            Dim dnv = {GlobalStipla.dnvP2, GlobalStipla.dnvPS, GlobalStipla.dnvG}(check.Item1 - GlobalStipla.enumProgram.DnvP2)
            Assert.Equal("S460 / EN 10025-4", dnv.Mat.NameStandard)
            Dim box = CType(input.Controls.Find(check.Item2, True)(0), TextBox)
            Assert.Equal(Format(dnv.Mat.fyk, "#0"), box.Text)
            ' a user fyk, another grade, then User again: the box shows the fyk the result takes
            Dim user = GlobalMaterial.MatSteelData.Keys.ToList().FindIndex(Function(k) k.Contains("User"))
            Choose(CType(input.Controls.Find("cboMat", True)(0), ComboBox), user)
            ' 300 is typed under User, then index 4 and User are picked again. Both fyk and the
            ' box must keep 300, so a change of grade does not lose the user value.
            Enter(box, "300")
            Choose(CType(input.Controls.Find("cboMat", True)(0), ComboBox), 4)
            Choose(CType(input.Controls.Find("cboMat", True)(0), ComboBox), user)
            dnv = {GlobalStipla.dnvP2, GlobalStipla.dnvPS, GlobalStipla.dnvG}(check.Item1 - GlobalStipla.enumProgram.DnvP2)
            Assert.Equal(300.0F, dnv.Mat.fyk)
            Assert.Equal("300", box.Text)
        Next
    End Sub

    <Fact>
    Public Sub PanelStiffenerComesFromTheListAndTheSectionDialog()
        Dim ps = CType(OpenCheck(GlobalStipla.enumProgram.DnvPS), Stipla1.frmDnvPS)
        Dim before = Results(GlobalStipla.enumProgram.DnvPS)
        ' Index 2 of the list becomes the panel stiffener, matched by NameMatStandard.
        Choose(ps.cboProfile, 2)
        Assert.Equal(GlobalProfile.ProfListSteel(2).NameMatStandard, GlobalProfile.ProfPSstiff.NameMatStandard)
        Assert.NotEqual(before, Results(GlobalStipla.enumProgram.DnvPS))
        Dim list = GlobalProfile.ProfListSteel.ToList()
        ' Cancel puts back the list that the section dialog changed
        WithDialogs(Sub() Press(ps.btnSection),
                    Sub(f)
                        ' The handler removes the first list entry and cancels. Assert.Equal then
                        ' compares element by element with the copy taken before.
                        GlobalProfile.ProfListSteel.RemoveAt(0)
                        f.DialogResult = DialogResult.Cancel
                    End Sub)
        Assert.Equal(list, GlobalProfile.ProfListSteel)
        ' OK takes the first profile of the list
        WithDialogs(Sub() Press(ps.btnSection), Sub(f) f.DialogResult = DialogResult.OK)
        Assert.Equal(GlobalProfile.ProfListSteel(0).NameMatStandard, GlobalProfile.ProfPSstiff.NameMatStandard)
        ' cboProfile must select the same NameMatStandard, so the form follows the section handed
        ' back.
        Assert.Equal(GlobalProfile.ProfPSstiff.NameMatStandard, ps.cboProfile.SelectedItem)
    End Sub

    <Fact>
    Public Sub PanelStiffenerDialogKeepsOnOkAndRestoresOnCancel()
        Dim ps = CType(OpenCheck(GlobalStipla.enumProgram.DnvPS), Stipla1.frmDnvPS)
        ' Recommended values: lk from the lateral pressure, km1/km2 = 12/24
        Assert.Equal(12.0F, GlobalStipla.dnvPS.mc1)
        Assert.Equal(24.0F, GlobalStipla.dnvPS.mc2)
        ' sniped builds the dialog handler for a given answer. It unticks recommended values,
        ' picks sniped, sets lk to 2000 and ms2 to 10, checks that grpCont is hidden, then closes
        ' with that answer.
        Dim sniped = Function(result As DialogResult) New Action(Of Form)(
            Sub(f)
                Dim d = CType(f, Stipla1.frmDnvPSstiff)
                d.chkStiffRec.Checked = False
                Press(d.rbtnSniped)
                Enter(d.LkTextBox, "2000")
                d.Ms2Numeric.Value = 10
                Assert.False(d.grpCont.Visible)
                f.DialogResult = result
            End Sub)
        ' UpdateCalc runs first, so the snapshot compared after Cancel is of freshly calculated
        ' results.
        ps.UpdateCalc()
        Dim before = Results(GlobalStipla.enumProgram.DnvPS)
        WithDialogs(Sub() Press(ps.btnCont), sniped(DialogResult.Cancel))
        ' Cancel must leave the results and the continuous, recommended and mc1 settings as they
        ' were, though the handler changed every control.
        Assert.Equal(before, Results(GlobalStipla.enumProgram.DnvPS))
        Assert.True(GlobalStipla.dnvPS.respStiffCont)
        Assert.True(GlobalStipla.dnvPS.respStiffRec)
        Assert.Equal(12.0F, GlobalStipla.dnvPS.mc1)
        ' OK keeps the sniped choice with lk 2000 and ms2 10, and chkOptZ is disabled.
        WithDialogs(Sub() Press(ps.btnCont), sniped(DialogResult.OK))
        Assert.False(GlobalStipla.dnvPS.respStiffCont)
        Assert.Equal(2000.0F, GlobalStipla.dnvPS.lk)
        Assert.Equal(10.0F, GlobalStipla.dnvPS.ms2)
        Assert.False(ps.chkOptZ.Enabled)
    End Sub

    <Fact>
    Public Sub PanelDiagramDrawsTheUsageFactorsOverZ()
        Dim ps = CType(OpenCheck(GlobalStipla.enumProgram.DnvPS), Stipla1.frmDnvPS)
        ' Ticking chkOptZ sets respOptZ, enables btnZ, and fills uf_1s and uf_2p with the same
        ' number of values.
        Press(ps.chkOptZ)
        Assert.True(GlobalStipla.dnvPS.respOptZ)
        Assert.True(ps.btnZ.Enabled)
        Assert.NotEmpty(GlobalStipla.uf_1s)
        Assert.Equal(GlobalStipla.uf_1s.Count, GlobalStipla.uf_2p.Count)
        Press(ps.btnZ)
        Dim diagram = Application.OpenForms.OfType(Of Stipla1.frmDnvPSZ)().Last()
        ' Painting settles: a picture that repaints itself without end is hidden after 20 paints
        Dim paints = 0
        AddHandler diagram.Pic2.Paint, Sub()
                                           paints += 1
                                           If paints > 20 Then diagram.Pic2.Visible = False
                                       End Sub
        ' One second of pumping must give one to five paints. More would show that the picture
        ' keeps invalidating itself.
        Pump(1000)
        Assert.InRange(paints, 1, 5)
        ' and follows the inputs
        Dim picture = diagram.Pic2.Image
        ' Entering 60 recalculates and must give Pic2 a new Image object. Width on a disposed
        ' Bitmap throws ArgumentException, which is how the release of the old one is seen.
        Enter(ps.txt47, "60")
        Assert.NotSame(picture, diagram.Pic2.Image)
        ' the picture it replaced is released
        Assert.Throws(Of ArgumentException)(Function() picture.Width)
        diagram.Close()
    End Sub

    <Fact>
    Public Sub GirderComputesTheShearOfTheEnteredPressure()
        Dim g = CType(OpenCheck(GlobalStipla.enumProgram.DnvG), Stipla1.frmDnvG)
        Enter(g.P2Box, "0.1")
        ' Vsd = p*lm*lg/2 = 0.1 * 3000 * 6000 / 2 / 1000 = 900.0 kN
        Assert.StartsWith("900.0/", GlobalStipla.ResG.RP_GiBuckShear(1))
        ' the detailed table gives C of Eq 7.36, not Q, once the shear passes taucrg (0 for sniped stiffeners)
        g.chkContStiff.Checked = False
        Enter(g.Tau2Box, "150")
        ' row returns the Value of the first detailed row with that Symbol. First throws if no row
        ' has it.
        Dim row = Function(symbol As String) GlobalStipla.dnvG.resDetail1.First(Function(r) r.Symbol = symbol).Value
        Assert.Equal(Format(GlobalParameter.c, "#0.000"), row("C ="))
        Assert.NotEqual("0.000", row("C ="))
        Assert.NotEqual(row("Q ="), row("C ="))
    End Sub

    <Fact>
    Public Sub GirderInputsAndOptionsEachChangeTheResults()
        Dim g = CType(OpenCheck(GlobalStipla.enumProgram.DnvG), Stipla1.frmDnvG)
        ' As in the panel test, each entry must change the results, here with the detailed stress
        ' rows on.
        g.chkStress.Checked = True
        Dim entries = {(g.L1Box, "2500"), (g.L2Box, "2800"), (g.LgBox, "5000"), (g.LpBox, "7000"), (g.LtBox, "3000"),
                       (g.SBox, "600"), (g.TBox, "14"), (g.Sigx1Box, "-120"), (g.Sigx2Box, "-90"), (g.Sigx3Box, "-200"),
                       (g.Sigy1Box, "-30"), (g.Sigy2Box, "-25"), (g.Sigy3Box, "-10"), (g.Tau1Box, "60"), (g.Tau2Box, "70"),
                       (g.Tau3Box, "80"), (g.P2Box, "0.1"), (g.M1Box, "50"), (g.M2Box, "-40"), (g.M3Box, "80")}
        For Each entry In entries
            Dim before = Results(GlobalStipla.enumProgram.DnvG)
            Enter(entry.Item1, entry.Item2)
            Assert.True(before <> Results(GlobalStipla.enumProgram.DnvG), entry.Item1.Name)
        Next
        Dim last = Results(GlobalStipla.enumProgram.DnvG)
        Press(g.btnPd)
        Assert.Equal("-0.100", g.P2Box.Text)
        Assert.NotEqual(last, Results(GlobalStipla.enumProgram.DnvG))
        last = Results(GlobalStipla.enumProgram.DnvG)
        ' Ticking chkPoint2 and then unticking chkContStiff must each set its flag and change the
        ' results.
        g.chkPoint2.Checked = True
        Assert.True(GlobalStipla.dnvG.respPoint2)
        Assert.NotEqual(last, Results(GlobalStipla.enumProgram.DnvG))
        last = Results(GlobalStipla.enumProgram.DnvG)
        g.chkContStiff.Checked = False
        Assert.False(GlobalStipla.dnvG.respContstiff)
        Assert.NotEqual(last, Results(GlobalStipla.enumProgram.DnvG))
        ' lt = 0 takes the recommended tripping length of the calculation
        g.chkLgt0.Checked = True
        Assert.Equal(GlobalParameter.lgto, GlobalStipla.dnvG.lt)
        Assert.False(g.LtBox.Enabled)
    End Sub

    <Fact>
    Public Sub GirderRefusesLpBelowTheSpansAndALengthBelowFifty()
        Dim g = CType(OpenCheck(GlobalStipla.enumProgram.DnvG), Stipla1.frmDnvG)
        ' The default lp is accepted as it stands
        Assert.Empty(WithDialogs(Sub() Enter(g.LpBox, g.LpBox.Text)))
        ' 5000 is refused and lp keeps 6000. Likewise 40 for L1 is refused and l1 keeps 3000.
        Assert.Equal({"Input >= L1+L2"}, WithDialogs(Sub() Enter(g.LpBox, "5000")))
        Assert.Equal(6000.0F, GlobalStipla.dnvG.lp)
        Assert.Equal({"Input >= 50"}, WithDialogs(Sub() Enter(g.L1Box, "40")))
        Assert.Equal(3000.0F, GlobalStipla.dnvG.l1)
    End Sub

    <Fact>
    Public Sub GirderSectionsComeFromTheListAndTheSectionDialogs()
        Dim g = CType(OpenCheck(GlobalStipla.enumProgram.DnvG), Stipla1.frmDnvG)
        Dim before = Results(GlobalStipla.enumProgram.DnvG)
        Choose(g.cboStiffener, 1)
        Assert.Equal(GlobalProfile.ProfListSteel(1).Name, GlobalProfile.ProfGstiff.Name)
        Choose(g.cboGirder, 1)
        Assert.Equal(GlobalProfile.ProfListSteel(1).NameMatStandard, GlobalProfile.ProfGgird.NameMatStandard)
        Assert.NotEqual(before, Results(GlobalStipla.enumProgram.DnvG))
        Dim list = GlobalProfile.ProfListSteel.ToList()
        ' Both section dialogs must put the list back on Cancel after their handler removes the
        ' first entry.
        For Each button In {g.btnGirder, g.btnStiffener}
            WithDialogs(Sub() Press(button),
                        Sub(f)
                            GlobalProfile.ProfListSteel.RemoveAt(0)
                            f.DialogResult = DialogResult.Cancel
                        End Sub)
            Assert.Equal(list, GlobalProfile.ProfListSteel)
        Next
        ' OK on the girder dialog refills cboGirder with one item per list entry.
        WithDialogs(Sub() Press(g.btnGirder), Sub(f) f.DialogResult = DialogResult.OK)
        Assert.Equal(GlobalProfile.ProfListSteel.Count, g.cboGirder.Items.Count)
    End Sub

    <Fact>
    Public Sub GirderDialogKeepsOnOkAndRestoresOnCancel()
        Dim g = CType(OpenCheck(GlobalStipla.enumProgram.DnvG), Stipla1.frmDnvG)
        Dim sniped = Function(result As DialogResult) New Action(Of Form)(
            Sub(f)
                Dim d = CType(f, Stipla1.frmDnvGgird)
                ' Press clicks chkGirdRec and toggles it before sniped is picked. Unlike the panel
                ' dialog, grpSnipe must show once sniped is chosen.
                Press(d.chkGirdRec)
                Press(d.rbtnSniped)
                Enter(d.txt20, "4000")
                d.nud26.Value = 10
                Assert.True(d.grpSnipe.Visible)
                f.DialogResult = result
            End Sub)
        g.UpdateCalc()
        Dim before = Results(GlobalStipla.enumProgram.DnvG)
        ' Cancel leaves the continuous and recommended flags and the results as they were. OK
        ' keeps lk 4000 and ms2 10, and chkPoint2 is disabled.
        WithDialogs(Sub() Press(g.btnCont), sniped(DialogResult.Cancel))
        Assert.True(GlobalStipla.dnvG.respGirdCont)
        Assert.True(GlobalStipla.dnvG.respGirdRec)
        Assert.Equal(before, Results(GlobalStipla.enumProgram.DnvG))
        WithDialogs(Sub() Press(g.btnCont), sniped(DialogResult.OK))
        Assert.False(GlobalStipla.dnvG.respGirdCont)
        Assert.Equal(4000.0F, GlobalStipla.dnvG.lk)
        Assert.Equal(10.0F, GlobalStipla.dnvG.ms2)
        Assert.False(g.chkPoint2.Enabled)
    End Sub

    <Fact>
    Public Sub GirderDiagramDrawsTheUsageFactorsOverZ()
        Dim g = CType(OpenCheck(GlobalStipla.enumProgram.DnvG), Stipla1.frmDnvG)
        ' The girder's diagram opens as a frmDnvPSZ, the same form the panel uses.
        Press(g.chkOptZ)
        Assert.True(g.DiagramButton.Enabled)
        Assert.NotEmpty(GlobalStipla.uf_1s)
        Press(g.DiagramButton)
        Dim diagram = Application.OpenForms.OfType(Of Stipla1.frmDnvPSZ)().Last()
        ' 300 ms of pumping lets the diagram draw, and Inked must then find marks on its Image.
        Pump(300)
        Assert.True(Inked(diagram.Pic2.Image) > 0)
        diagram.Close()
    End Sub

    <Fact>
    Public Sub PanesDrawTheCheckAndItsSummaryAndDetailedTables()
        For Each program In {GlobalStipla.enumProgram.DnvPS, GlobalStipla.enumProgram.DnvG}
            ' A new main window is made per check. After ShowCheck the input form is the first
            ' control of SplitContainer1.Panel1, the picture form of SplitContainer2.Panel1 and
            ' the tables of SplitContainer2.Panel2.
            Dim w As New Stipla1.frmMain()
            w.ShowCheck(program)
            w.Show()
            Dim pic = CType(w.SplitContainer2.Panel1.Controls(0), Stipla1.frmDnvP1pic)
            Dim table = CType(w.SplitContainer2.Panel2.Controls(0), Stipla1.frmStiplaTable)
            Dim paints = 0
            For Each box In {pic.pic1, table.PictureBox1}
                ' One counter covers pic1 and PictureBox1. Each box hides itself past 40 paints,
                ' and one to ten paints over the second are accepted.
                AddHandler box.Paint, Sub()
                                          paints += 1
                                          If paints > 40 Then box.Visible = False
                                      End Sub
            Next
            Pump(1000)
            Assert.InRange(paints, 1, 10)
            Dim dnv = If(program = GlobalStipla.enumProgram.DnvPS, GlobalStipla.dnvPS, GlobalStipla.dnvG)
            Assert.NotEmpty(dnv.resDetail1)
            Assert.True(Inked(pic.pic1.Image) > 0)
            Assert.True(Inked(table.PictureBox2.Image) > 0)
            Dim summary = Inked(table.PictureBox1.Image)
            Dim input = CType(w.SplitContainer1.Panel1.Controls(0), Form)
            ' 150 in the shear box, txt47 or Tau2Box depending on the form, must change the Inked
            ' count of the summary image.
            Enter(CType(input.Controls.Find(If(program = GlobalStipla.enumProgram.DnvPS, "txt47", "Tau2Box"), True)(0), TextBox), "150")
            Assert.NotEqual(summary, Inked(table.PictureBox1.Image))
            w.Close()
        Next
    End Sub

    <Fact>
    Public Sub CalculationChoicesSelectTheSectionsOfTheTable()
        Dim ps = CType(OpenCheck(GlobalStipla.enumProgram.DnvPS), Stipla1.frmDnvPS)
        ' Each tuple holds a choice button, its responsebuckling code and whether chkOptZ is then
        ' enabled: yield gives 1 and off, buckling 0 and on, and both together 2 and on.
        For Each choice In {(ps.rbtnYield, 1, False), (ps.rbtBuckl, 0, True), (ps.rbtnBucklYield, 2, True)}
            Press(choice.Item1)
            Assert.Equal(choice.Item2, GlobalParameter.responsebuckling)
            Assert.Equal(choice.Item3, ps.chkOptZ.Enabled)
        Next
        ' Buckling (RP) and yield (OS) slots of the panel
        Assert.StartsWith("UF = Nsd/Ne", GlobalStipla.ResPS.RP_StBuck(0))
        Assert.StartsWith("Point ", GlobalStipla.ResPS.OS_StYieldPl(0))
        Dim g = CType(OpenCheck(GlobalStipla.enumProgram.DnvG), Stipla1.frmDnvG)
        ' The girder adds the simplified method, code 5 with chkOptZ off, whose slots are read
        ' below.
        For Each choice In {(g.rbtnYield, 1, False), (g.rbtBuckl, 0, True), (g.rbtnBucklYield, 2, True), (g.rbtSimp, 5, False)}
            Press(choice.Item1)
            Assert.Equal(choice.Item2, GlobalParameter.responsebuckling)
            Assert.Equal(choice.Item3, g.chkOptZ.Enabled)
        Next
        ' The simplified method's five slots
        Assert.Equal("UF = ", GlobalStipla.ResG.RP_GiBuckSimpl1(0))
        Assert.Equal(" < 1.00 Eq 7.5", GlobalStipla.ResG.RP_GiBuckSimpl5(2))
    End Sub

End Class
