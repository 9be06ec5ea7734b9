' Drives the section library window frmProfile through its trees, welded list, edit boxes and list
' buttons, checking GlobalProfile state and what the window shows. The fixture saves
' ProfListSteel, MatSection and ProfPSstiff before showing a new window. Dispose closes that
' window, deletes ProfListSteel.dat in the program data folder and puts the saved values back, so
' each test starts from the same list. Protected handlers are raised through Raise, and tests that
' need the window as a modal dialog open it from the panel check with FromPanelCheck. The last two
' tests call the section calculation modules directly.
Imports System.Drawing.Printing
Imports System.IO
Imports System.Reflection

''' <summary>
''' The section library window: picking, editing and listing sections, material, default list,
''' printed page and the hand-back to the panel check; the section calculations behind it.
''' </summary>
Public Class ProfileTests
    Implements IDisposable

    ''' <summary>
    ''' SavedList is a separate list made by ToList, so adding, removing and reordering on the live
    ''' list leave it as it was.
    ''' </summary>
    Private ReadOnly SavedList As List(Of GlobalProfile.sProf)
    Private ReadOnly SavedMat As GlobalMaterial.sMat
    Private ReadOnly SavedStiff As GlobalProfile.sProf
    Private ReadOnly Form As Profile.frmProfile

    Public Sub New()
        StartOnce()
        GlobalStipla.StartStipla()
        GlobalMain.Main.respProgram = GlobalStipla.enumProgram.DnvPS
        SavedList = GlobalProfile.ProfListSteel.ToList()
        SavedMat = GlobalMaterial.MatSection
        SavedStiff = GlobalProfile.ProfPSstiff
        Form = New Profile.frmProfile()
        Form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Dispose()
        ' Deleting the file removes a default list a test may have written with the save button.
        File.Delete(GlobalMain.Main.ProgramDatafolder & "ProfListSteel.dat")
        GlobalProfile.ProfListSteel = SavedList
        GlobalMaterial.MatSection = SavedMat
        GlobalProfile.ProfPSstiff = SavedStiff
    End Sub

    Private Shared Sub Raise(c As Object, name As String, Optional e As EventArgs = Nothing)
        ' Invokes a protected On... method by name, with EventArgs.Empty unless args are given.
        ' NonPublic Or Instance also finds protected methods inherited from WinForms base classes.
        c.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {If(e, EventArgs.Empty)})
    End Sub

    ''' <summary>
    ''' Opens the tree's tab and clicks the section's node, as the user does.
    ''' </summary>
    Private Shared Sub Pick(p As Profile.frmProfile, tree As TreeView, group As String, key As String)
        ' Tab 0 of tabProf holds the rolled-section trees, and the tree's parent is its TabPage.
        ' Setting SelectedNode raises AfterSelect as a click would, and a group key not found
        ' gives Nothing and then a NullReferenceException.
        p.tabProf.SelectedIndex = 0
        p.tabDatab.SelectedTab = CType(tree.Parent, TabPage)
        tree.SelectedNode = tree.Nodes(group).Nodes(key)
    End Sub

    Private Shared Sub PickWelded(p As Profile.frmProfile, text As String)
        ' Tab 1 holds the welded list. First throws if no item has that text, and OnClick is
        ' raised after the selection, as a mouse click would do.
        p.tabProf.SelectedIndex = 1
        p.lvwWelded.Items.Cast(Of ListViewItem).First(Function(i) i.Text = text).Selected = True
        Raise(p.lvwWelded, "OnClick")
    End Sub

    Private Sub ClickList(index As Integer)
        ' An index of -1 clears the selection before the click is raised.
        Form.lboxProfList.Focus()
        Form.lboxProfList.SelectedIndex = index
        Raise(Form.lboxProfList, "OnClick")
    End Sub

    Private Function Listed() As String()
        ' Items are cast to String, so every list entry must be a string.
        Return Form.lboxProfList.Items.Cast(Of String).ToArray()
    End Function

    ''' <summary>
    ''' Opens the section window with the panel check's section button, as the user does, drives it
    ''' from its message loop and returns the messages shown meanwhile.
    ''' </summary>
    Private Shared Function FromPanelCheck(drive As Action(Of Profile.frmProfile)) As List(Of String)
        Dim ps = CType(OpenCheck(GlobalStipla.enumProgram.DnvPS), Stipla1.frmDnvPS)
        ' The section window opens as the panel check's dialog, and drive runs on it inside
        ' WithDialogs.
        Return WithDialogs(Sub() Raise(ps.btnSection, "OnClick"), Sub(f) drive(CType(f, Profile.frmProfile)))
    End Function

    <Fact>
    Public Sub EachTreePicksItsRolledSection()
        ' Each tree fills its own global section. The bulb flat also becomes Prof, whose first
        ' dimension row reads h = 240 mm.
        Pick(Form, Form.treeHprof, "HEA", "HEA 200")
        Assert.Equal("HEA 200", GlobalProfile.Prof110.Name)
        Pick(Form, Form.treeLProf, "L-eq", "L 100x100x10")
        Assert.Equal("L 100x100x10", GlobalProfile.Prof160.Name)
        Pick(Form, Form.treeLProf, "L-ship(ISO)", "L 200x90x9x12")
        Assert.Equal("L 200x90x9x12", GlobalProfile.Prof160.Name)
        Pick(Form, Form.treeRHSprof, "SHSh", "SHSh 200x200x10")
        Assert.Equal("SHSh 200x200x10", GlobalProfile.Prof140.Name)
        Pick(Form, Form.treeBFProf, "BulbFlat", "BF 240x10")
        Assert.Equal("BF 240x10", GlobalProfile.Prof165.Name)
        Assert.Equal("BF 240x10", GlobalProfile.Prof.Name)
        Assert.Equal("h", Form.lvwProf100Dim.Items(0).Text.Trim(" "c, "="c))
        Assert.Equal("240 mm", Form.lvwProf100Dim.Items(0).SubItems(1).Text)
    End Sub

    <Fact>
    Public Sub WeldedListPicksAGirderAndTheFlatBar()
        PickWelded(Form, "LG")
        Assert.Equal("LG 350x120x11.5x18/0", GlobalProfile.Prof.Name)
        ' LG shows five dimension boxes with one decimal and hides the sixth. The flat bar shows
        ' only two.
        Assert.Equal({"350.0", "120.0", "11.5", "18.0", "0.0"}, {Form.txt201, Form.txt202, Form.txt203, Form.txt204, Form.txt205}.Select(Function(t) t.Text))
        Assert.False(Form.txt206.Visible)
        ' CalcRect's bounding box: flange 120 wide, 350 high
        Assert.Equal(120.0F, GlobalProfile.Prof.bmax)
        Assert.Equal(350.0F, GlobalProfile.Prof.hmax)
        PickWelded(Form, "Fb")
        Assert.Equal("Fb 200x20", GlobalProfile.Prof.Name)
        Assert.Equal("20.0", Form.txt202.Text)
        Assert.False(Form.txt203.Visible)
    End Sub

    <Fact>
    Public Sub EditedDimensionIsTakenAndANonNumberRefused()
        PickWelded(Form, "LG")
        ' 400 for h renames the section and lifts hmax to 400.
        Enter(Form.txt201, "400")
        Assert.Equal("LG 400x120x11.5x18/0", GlobalProfile.Prof.Name)
        Assert.Equal(400.0F, GlobalProfile.Prof.hmax)
        ' h must be at least 1 mm; only the L girder's flange offset a may be 0
        Assert.Empty(WithDialogs(Sub() Enter(Form.txt205, "0")))
        Enter(Form.txt205, "10")
        Assert.Equal("LG 400x120x11.5x18/10", GlobalProfile.Prof.Name)
        Assert.Equal({"input >= 1 mm"}, WithDialogs(Sub() Enter(Form.txt201, "0")))
        Assert.Equal({"You Must Enter a numeric number"}, WithDialogs(Sub() Enter(Form.txt201, "abc")))
        Assert.Equal(400.0F, GlobalProfile.Prof.dimRecord(0).inp)
    End Sub

    <Fact>
    Public Sub SectionShowsPropertiesCapacityAndDrawing()
        Pick(Form, Form.treeHprof, "HEA", "HEA 200")
        ' Property rows are keyed by trimmed label, and ToDictionary throws if a label appears
        ' twice.
        Dim prop = Form.lvwProfProp.Items.Cast(Of ListViewItem).ToDictionary(Function(i) i.Text.Trim(), Function(i) i.SubItems(1).Text)
        ' 42.3 kg/m is 5383 * 7850 / 1e6 = 42.26 rounded.
        Assert.Equal("42.3 kg/m", prop("g ="))
        Assert.Equal("5383 mm2", prop("Ax ="))
        ' Iz line: 10 * 200^3 / 12 for the flange
        Assert.Equal("6.667E+6 mm4", prop("Iz ="))
        Dim cap = Form.lvwProfCap.Items.Cast(Of ListViewItem).ToList()
        ' Row 1 of the capacity list gives fyk. Row 3 holds the web check, coloured green when OK.
        Assert.Equal("355 MPa", cap(1).SubItems(1).Text)
        ' web 170 against 42 * 6.5 * 0.814 = 222.1
        Assert.Equal({"Web: hw=170.0", "<=222.1", "OK"}, cap(3).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))
        Assert.Equal(Color.Green, cap(3).ForeColor)
        Dim pic = Form.Pic1.Image
        ' The drawing is made at the box's size, and its middle third must hold marks.
        Assert.Equal(Form.Pic1.Size, pic.Size)
        Assert.True(Inked(pic, New Rectangle(pic.Width \ 3, pic.Height \ 3, pic.Width \ 3, pic.Height \ 3)) > 0)
        ' a hollow section's torsion constant in mm4 as its other inertias
        Pick(Form, Form.treeRHSprof, "SHSh", "SHSh 200x200x10")
        ' Single requires exactly one Ix row.
        Assert.Equal("7.031E+7 mm4", Form.lvwProfProp.Items.Cast(Of ListViewItem).Single(Function(i) i.Text.Trim() = "Ix =").SubItems(1).Text)
    End Sub

    <Fact>
    Public Sub AddedSectionGoesOnTopAndKeepsItsDimensions()
        PickWelded(Form, "LG")
        Enter(Form.txt201, "400")
        Form.btnAdd.PerformClick()
        ' Adding goes on top, so the list grows from 3 to 4. A second add of the same section is
        ' refused, and the 500 section pushes the 400 one to index 1.
        Assert.Equal(4, GlobalProfile.ProfListSteel.Count)
        Assert.Equal("LG 400x120x11.5x18/0 - S355 / EN 10025-2", Listed()(0))
        Assert.Equal({"The database contains already that profile"}, WithDialogs(Sub() Form.btnAdd.PerformClick()))
        Enter(Form.txt201, "500")
        Form.btnAdd.PerformClick()
        Assert.StartsWith("LG 500x", Listed()(0))
        ' Clicking that entry loads its own dimensions back into the window.
        ClickList(1)
        Assert.Equal("LG 400x120x11.5x18/0", GlobalProfile.Prof.Name)
        Assert.Equal("400.0", Form.txt201.Text)
    End Sub

    <Fact>
    Public Sub ListEntriesAreReorderedAndRemovedButNeverAll()
        Dim names = Listed()
        ' btnUp moves index 2 to 1 and the selection follows, and btnDown returns it. Two deletes
        ' then leave only names(0), and a third delete is refused.
        Form.lboxProfList.SelectedIndex = 2
        Form.btnUp.PerformClick()
        Assert.Equal({names(0), names(2), names(1)}, Listed())
        Assert.Equal(names(2), GlobalProfile.ProfListSteel(1).NameMatStandard)
        Assert.Equal(1, Form.lboxProfList.SelectedIndex)
        Form.btnDown.PerformClick()
        Assert.Equal(names, Listed())
        Form.btnDelete.PerformClick()
        Form.btnDelete.PerformClick()
        Assert.Equal({names(0)}, Listed())
        Assert.Equal({"List must have one Profile"}, WithDialogs(Sub() Form.btnDelete.PerformClick()))
        Assert.Equal(1, GlobalProfile.ProfListSteel.Count)
    End Sub

    <Fact>
    Public Sub PickedMaterialSetsTheYieldStrength()
        Pick(Form, Form.treeHprof, "HEA", "HEA 200")
        ' A table grade sets fyk from the table and disables txtfyk. The new grade shows in the
        ' name and in the capacity list.
        Form.cboMat.SelectedValue = "S235 / EN 10025-2"
        Raise(Form.cboMat, "OnSelectionChangeCommitted")
        Assert.Equal(235.0F, GlobalProfile.Prof.fyk)
        Assert.Equal("235", Form.txtfyk.Text)
        Assert.False(Form.txtfyk.Enabled)
        Assert.Equal("HEA 200 - S235 / EN 10025-2", GlobalProfile.Prof.NameMatStandard)
        Assert.Equal("235 MPa", Form.lvwProfCap.Items(1).SubItems(1).Text)
    End Sub

    <Fact>
    Public Sub DefaultListIsSavedAndOpenedAgain()
        PickWelded(Form, "TG")
        ' Button1 saves the list with TG on top. Button4 reads it back after the delete, giving 4
        ' entries again with TG first and loaded into the window.
        Form.btnAdd.PerformClick()
        Form.Button1.PerformClick()
        ClickList(0)
        Form.btnDelete.PerformClick()
        Assert.Equal(3, GlobalProfile.ProfListSteel.Count)
        Form.Button4.PerformClick()
        Assert.Equal(4, GlobalProfile.ProfListSteel.Count)
        Assert.Equal("TG 500x150x18x30 - S355 / EN 10025-2", Listed()(0))
        Assert.Equal("TG 500x150x18x30", GlobalProfile.Prof.Name)
        Assert.Equal("500.0", Form.txt201.Text)
    End Sub

    <Fact>
    Public Sub SectionPageIsPreviewedAndPrinted()
        Pick(Form, Form.treeHprof, "HEA", "HEA 200")
        Dim preview As PrintPreviewDialog = Nothing
        ' The preview is closed at once, and its Document must be the window's PrintDocument1.
        WithDialogs(Sub() Raise(Form.Pic1, "OnClick"), Sub(f)
                                                          preview = TryCast(f, PrintPreviewDialog)
                                                          f.Close()
                                                      End Sub)
        Assert.Same(Form.PrintDocument1, preview.Document)
        Using page As New Bitmap(850, 1100), g = Graphics.FromImage(page)
            g.Clear(Color.White)
            Dim margins As New Rectangle(100, 100, 650, 900)
            ' HasMorePages starts True, so the assert shows that the handler sets it to False.
            Dim e As New PrintPageEventArgs(g, margins, New Rectangle(0, 0, 850, 1100), New PageSettings()) With {.HasMorePages = True}
            Raise(Form.PrintDocument1, "OnPrintPage", e)
            Assert.False(e.HasMorePages)
            With GlobalWritePrint.A4
                ' name and material on the left, the drawing in the right half beside them
                Assert.True(Inked(page, New Rectangle(margins.Left, margins.Top, 300, CInt(.Pic1Row) - margins.Top)) > 0)
                ' The drawing's rectangle is inset 5 on each side so only marks inside it count,
                ' and it must end within the right margin.
                Assert.True(Inked(page, New Rectangle(CInt(.Pic1Col) + 5, CInt(.Pic1Row) + 5, .Pic1W - 10, .Pic1H - 10)) > 0)
                Assert.True(.Pic1Col + .Pic1W <= margins.Right)
            End With
        End Using
    End Sub

    <Fact>
    Public Sub OkHandsTheFirstListEntryToThePanelCheck()
        Dim w As New Stipla1.frmMain()
        w.ShowCheck(GlobalStipla.enumProgram.DnvPS)
        Dim ps = CType(w.SplitContainer1.Panel1.Controls(0), Stipla1.frmDnvPS)
        ' Inside the dialog LG is added on top and OK pressed. The panel check then takes that
        ' first entry as its stiffener and selects it in cboProfile.
        WithDialogs(Sub() Raise(ps.btnSection, "OnClick"),
                    Sub(f)
                        Dim p = CType(f, Profile.frmProfile)
                        PickWelded(p, "LG")
                        p.btnAdd.PerformClick()
                        p.btmOk.PerformClick()
                    End Sub)
        Assert.Equal("LG 350x120x11.5x18/0", GlobalProfile.ProfListSteel(0).Name)
        Assert.Equal("LG 350x120x11.5x18/0", GlobalProfile.ProfPSstiff.Name)
        Assert.Equal(GlobalProfile.ProfPSstiff.NameMatStandard, ps.cboProfile.SelectedItem)
    End Sub

    <Fact>
    Public Sub WindowIsPaintedWholeAndOnce()
        Dim draws = 0, pictures = 0, seen = -1, later = -1
        FromPanelCheck(Sub(p)
                           For Each lvw In {p.lvwProfCap, p.lvwProfProp, p.lvwProf100Dim}
                               ' Every DrawItem of the three lists and every Pic1 paint is
                               ' counted.
                               AddHandler lvw.DrawItem, Sub() draws += 1
                           Next
                           AddHandler p.Pic1.Paint, Sub() pictures += 1
                           ' The first tick, 300 ms after start, records the draw count. The next
                           ' tick must find the same count, so the lists stop redrawing, and Pic1
                           ' must have painted at least once.
                           Dim t As New Timer With {.Interval = 300}
                           AddHandler t.Tick, Sub()
                                                  If seen < 0 Then seen = draws : Return
                                                  later = draws : t.Stop() : p.Close()
                                              End Sub
                           t.Start()
                       End Sub)
        Assert.True(pictures > 0)
        Assert.Equal(seen, later)
    End Sub

    <Fact>
    Public Sub ClosingAsksNothingOfUntouchedBoxes()
        Dim messages = FromPanelCheck(Sub(p)
                                          ' Cancel from the welded tab with nothing typed must
                                          ' raise no message.
                                          p.tabProf.SelectedIndex = 1
                                          p.btnCancel.PerformClick()
                                      End Sub)
        Assert.Empty(messages)
    End Sub

    <Fact>
    Public Sub EveryListButtonIsClearAtTheOpeningSize()
        Dim covered As New List(Of String)
        FromPanelCheck(Sub(p)
                           Dim panel = p.SplitContainer6.Panel2
                           For Each b In panel.Controls.OfType(Of Button)()
                               ' A button fails when it is not wholly inside the panel's client
                               ' area or when it overlaps any other control of the panel.
                               If Not panel.ClientRectangle.Contains(b.Bounds) OrElse
                                  panel.Controls.Cast(Of Control).Any(Function(c) c IsNot b AndAlso c.Bounds.IntersectsWith(b.Bounds)) Then covered.Add(b.Name)
                           Next
                           p.Close()
                       End Sub)
        Assert.Empty(covered)
    End Sub

    <Fact>
    Public Sub ClickBelowTheListEntriesChangesNothing()
        Dim shown = GlobalProfile.Prof.Name
        ' A click with the selection at -1 must leave the shown section as it was.
        ClickList(-1)
        Assert.Equal(shown, GlobalProfile.Prof.Name)
    End Sub

    <Fact>
    Public Sub BulbFlatKeepsItsYieldStrengthWhenRecomputed()
        Pick(Form, Form.treeBFProf, "BulbFlat", "BF 200x12")
        Assert.Equal("355", Form.txtfyk.Text)
        ' + Profile computes the section again (the default list holds it already)
        WithDialogs(Sub() Form.btnAdd.PerformClick())
        ' WithDialogs takes the duplicate message, and after the recomputation the box must still
        ' read 355.
        Assert.Equal("355", Form.txtfyk.Text)
    End Sub

    <Fact>
    Public Sub EditedWeldedSectionTakesTheYieldStrengthOfItsNewThickness()
        Dim shown As New List(Of String)
        FromPanelCheck(Sub(p)
                           PickWelded(p, "LG")
                           ' tf values of 14 and 18 lie on either side of the 16 mm band edge,
                           ' giving epsilon sqrt(235/355) = 0.814 and sqrt(235/345) = 0.825.
                           For Each tf In {"14", "18"}
                               Enter(p.txt204, tf)
                               shown.Add(p.txtfyk.Text & " " & p.lvwProfCap.Items(1).SubItems(1).Text & " " & GlobalProfile.Prof.epsilon.ToString("0.000"))
                           Next
                           p.Close()
                       End Sub)
        ' S355: 355 MPa up to 16 mm, 345 MPa above; epsilon = sqrt(235 / fyk)
        Assert.Equal({"355 355 MPa 0.814", "345 345 MPa 0.825"}, shown)
    End Sub

    <Fact>
    Public Sub FlatBarPropertiesFromItsDimensions()
        ' Fb 200 x 20: A = 4000, centroid at mid-height on the centre line, Iy = 20 * 200^3 / 12
        Dim prof = GlobalProfile300.Prof301
        ' A copied dimRecord list and an empty Rect give the calculation its own lists.
        ' ConvertProf200, CalcProf300 and PrepareWriteProf300 then run in that order before
        ' propRecord is read.
        prof.dimRecord = New List(Of GlobalVariables.sProfRecord)(prof.dimRecord)
        prof.Rect = New List(Of GlobalProfile.sRect)
        Profile.mCalcProf200.ConvertProf200(prof)
        Profile.mCalcProf300.CalcProf300(prof)
        Profile.mCalcProf300.PrepareWriteProf300(prof)
        Assert.Equal(4000.0F, prof.Ax)
        Assert.Equal(100.0F, prof.ez)
        Assert.Equal(0.0F, prof.eyel)
        Assert.Equal(13333333.3, prof.Iy, 0)
        Assert.Equal(20.0F, prof.bmax)
        ' weight 4000 * 7850 / 1e6, surface 2 * (200 + 20) / 1000
        Assert.Equal({"31.4 kg/m", "0.440m2/m", "4000 mm2"}, prof.propRecord.Take(3).Select(Function(r) r.Value))
    End Sub

    <Fact>
    Public Sub LGirderPropertiesFromItsDimensions()
        ' web 10 x 280 on z = 0, flange 100 x 20 on top, flush with the web's left face (a = 0)
        Dim prof = GlobalProfile200.Prof230
        prof.Rect = New List(Of GlobalProfile.sRect)
        ' h of 300 less tf of 20 gives the 280 web of the comment above.
        prof.h = 300 : prof.b = 100 : prof.tw = 10 : prof.tf = 20 : prof.a = 0
        Profile.mCalcProf200.CalcProf230(prof)
        Assert.Equal(4800.0F, prof.Ax)
        ' ez = (2800 * 140 + 2000 * 290) / 4800, ey = 2000 * 45 / 4800
        Assert.Equal(202.5F, prof.ez, 3)
        Assert.Equal(18.75F, prof.ey, 3)
        ' cy is ey plus 5, half of tw. The Iy terms below use lever arms 202.5 - 140 = 62.5 and
        ' 290 - 202.5 = 87.5, and the Iz terms use 18.75 and 45 - 18.75 = 26.25.
        Assert.Equal(23.75F, prof.cy, 3)
        ' 10*280^3/12 + 2800*62.5^2 + 100*20^3/12 + 2000*87.5^2
        Assert.Equal(44610000.0, prof.Iy, 0)
        ' 280*10^3/12 + 2800*18.75^2 + 20*100^3/12 + 2000*26.25^2
        Assert.Equal(4052500.0, prof.Iz, 0)
        ' (100*20^3 + 280*10^3) / 3
        Assert.Equal(360000.0F, prof.It, 1)
        ' c comes out as 90, which equals b - tw = 100 - 10 here.
        Assert.Equal(90.0F, prof.c)
    End Sub

End Class
