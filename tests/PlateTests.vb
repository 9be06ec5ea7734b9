' Exercises the P1 and P2 plate check forms, the main window's project files and the printed check
' page. The constructor calls StartStipla and sets the main program to Dnv, and the project tests
' then take the P1 form from frmMain's first split panel. Inputs are typed with Enter, and
' refusals and dialogs go through WithDialogs. The print tests either count PrintPage calls during
' a preview or lay a page out on a bitmap.
Imports System.Drawing.Printing
Imports System.IO

''' <summary>
''' The start, the main window, the plate checks P1 and P2, project files and the printed page.
''' </summary>
Public Class PlateTests

    Public Sub New()
        StartOnce()
        GlobalStipla.StartStipla()
        GlobalMain.Main.respProgram = GlobalStipla.enumProgram.Dnv
    End Sub

    <Fact>
    Public Sub PlateP1ComputesTheStressCheckOfTheEnteredStresses()
        Dim p1 = CType(OpenCheck(GlobalStipla.enumProgram.Dnv), Stipla1.frmDnvP1)
        Enter(p1.txt20, "200")
        Enter(p1.txt21, "200")
        ' sigvm = sqrt(200^2 + 20^2 - 200*20 + 3*20^2) = 193.9 against 1.00 * 355
        Assert.Equal(200.0F, GlobalStipla.dnvP1.sigxB)
        Assert.Equal("193.9/(1.00*355) = ", GlobalStipla.dnvP1.resStress(1))
        ' 0.55 is 193.9/355 = 0.546 rounded to two places.
        Assert.Equal("0.55", GlobalStipla.dnvP1.resStress(2))
    End Sub

    <Fact>
    Public Sub PlateP1BucklingTakesTheSizeOfTheShearAndThePressure()
        Dim p1 = CType(OpenCheck(GlobalStipla.enumProgram.Dnv), Stipla1.frmDnvP1)
        For Each box In {p1.txt20, p1.txt21, p1.txt22, p1.txt23, p1.txt25, p1.txt26}
            ' All other stresses and pressures go to 0, so only the shear in txt24 drives the
            ' buckling UF, and +50 and -50 must give the same figure.
            Enter(box, "0")
        Next
        Enter(p1.txt24, "50")
        Dim positive = GlobalStipla.dnvP1.resBuckling(2)
        Enter(p1.txt24, "-50")
        Assert.Equal(positive, GlobalStipla.dnvP1.resBuckling(2))
        ' transverse compression alone: a lateral pressure lowers the resistance
        Enter(p1.txt24, "0")
        Enter(p1.txt22, "-100")
        Enter(p1.txt23, "-100")
        Dim without = String.Join("", GlobalStipla.dnvP1.resBuckling)
        ' With -100 in txt22 and txt23, pressure 5 in txt25 and txt26 must change the buckling
        ' texts.
        Enter(p1.txt25, "5")
        Enter(p1.txt26, "5")
        Assert.NotEqual(without, String.Join("", GlobalStipla.dnvP1.resBuckling))
    End Sub

    <Fact>
    Public Sub PlateP1RefusesALengthBelowFifty()
        Dim p1 = CType(OpenCheck(GlobalStipla.enumProgram.Dnv), Stipla1.frmDnvP1)
        Dim messages = WithDialogs(Sub() Enter(p1.txt10, "40"))
        ' 40 for l is refused with one message, and l keeps the starting 2400.
        Assert.Equal({"Input >= 50"}, messages)
        Assert.Equal(2400.0F, GlobalStipla.dnvP1.l)
    End Sub

    <Fact>
    Public Sub PlateP2ComputesTheBucklingOfTheEnteredStresses()
        Dim p2 = CType(OpenCheck(GlobalStipla.enumProgram.DnvP2), Stipla1.DnvP2CheckForm)
        Enter(p2.SigxABox, "-100")
        Enter(p2.SigxBBox, "-100")
        ' Cn = 0.43, lambdap = 800/12/28.4/0.8136/sqrt(0.43) = 4.400, chi = 0.2176,
        ' SigxRd = 0.2176 * 355 / 1.15 = 67.2
        Assert.Equal("100.0/67.2 = ", GlobalStipla.dnvP2.resBuckling(1))
        ' 1.49 is 100/67.2 = 1.488 rounded.
        Assert.Equal("1.49", GlobalStipla.dnvP2.resBuckling(2))
    End Sub

    <Fact>
    Public Sub ProjectFileKeepsInputsAndResults()
        Dim w As New Stipla1.frmMain()
        Dim p1 = CType(w.SplitContainer1.Panel1.Controls(0), Stipla1.frmDnvP1)
        Enter(p1.txt12, "15")
        Dim saved = GlobalStipla.dnvP1.resBuckling(2)
        ' A unique temp name keeps runs from sharing a file.
        Dim file = Path.Combine(Path.GetTempPath(), "p1-" & Guid.NewGuid().ToString("N") & ".stip")
        GlobalFile.SaveFile(file)
        ' 8 must change the UF, so opening the file can be seen to bring the 15 result back.
        Enter(p1.txt12, "8")
        Assert.NotEqual(saved, GlobalStipla.dnvP1.resBuckling(2))
        w.OpenProject(file)
        ' The P1 form is read from the panel again after opening, so the asserts look at the form
        ' now shown, whose txt12 must read 15.0.
        p1 = CType(w.SplitContainer1.Panel1.Controls(0), Stipla1.frmDnvP1)
        Assert.Equal(15.0F, GlobalStipla.dnvP1.t)
        Assert.Equal("15.0", p1.txt12.Text)
        Assert.Equal(saved, GlobalStipla.dnvP1.resBuckling(2))
    End Sub

    <Fact>
    Public Sub NewAndOpenGiveTheirValuesWhereverTheCursorWas()
        Dim w As New Stipla1.frmMain()
        w.Show()
        Dim p1 = CType(w.SplitContainer1.Panel1.Controls(0), Stipla1.frmDnvP1)
        Enter(p1.txt10, "3000")
        Dim file = Path.Combine(Path.GetTempPath(), "p1-" & Guid.NewGuid().ToString("N") & ".stip")
        GlobalFile.SaveFile(file)
        ' the cursor stays in L while the model is replaced
        p1.txt10.Focus()
        ' New must give the default 2400 and Open the saved 3000, even with the cursor in txt10 at
        ' the time.
        w.mnuNew.PerformClick()
        Assert.Equal(2400.0F, GlobalStipla.dnvP1.l)
        CType(w.SplitContainer1.Panel1.Controls(0), Stipla1.frmDnvP1).txt10.Focus()
        w.OpenProject(file)
        Assert.Equal(3000.0F, GlobalStipla.dnvP1.l)
        w.Close()
    End Sub

    <Fact>
    Public Sub PrintMenuPreviewsTheCheckPage()
        Dim w As New Stipla1.frmMain()
        Dim pages = 0
        ' A fresh sA4 clears the print positions left by earlier tests, so Pic1Row and Pic2Row
        ' come from this print.
        GlobalWritePrint.A4 = New GlobalWritePrint.sA4()
        AddHandler w.PrintDocument1.PrintPage, Sub() pages += 1
        ' the preview is closed once it has made its page, or after three seconds
        Dim waited = 0
        Dim messages = WithDialogs(Sub() w.mnuPrint.PerformClick(),
                                   Sub(preview)
                                       ' The timer ticks every 100 ms, so 30 ticks make the
                                       ' three-second limit.
                                       Dim poll As New Timer With {.Interval = 100}
                                       AddHandler poll.Tick, Sub()
                                                                 waited += 1
                                                                 If pages = 0 AndAlso waited < 30 Then Return
                                                                 poll.Stop()
                                                                 preview.Close()
                                                             End Sub
                                       poll.Start()
                                   End Sub)
        Assert.Empty(messages)
        Assert.Equal(1, pages)
        ' the page went through the check's print layout
        Assert.True(GlobalWritePrint.A4.Pic2Row > GlobalWritePrint.A4.Pic1Row)
    End Sub

    <Fact>
    Public Sub PrintedPageLaysOutHeadingPictureAndTableOneBelowTheOther()
        OpenCheck(GlobalStipla.enumProgram.Dnv)
        Using page As New Bitmap(850, 1100), g = Graphics.FromImage(page)
            g.Clear(Color.White)
            Dim margins As New Rectangle(100, 100, 650, 900)
            Dim e As New PrintPageEventArgs(g, margins, New Rectangle(0, 0, 850, 1100), New PageSettings())
            ' The printer object takes the event args directly, so the page is drawn onto the
            ' bitmap without a printer. OpenCheck before it opened the P1 check.
            Dim printer As New Helpers.cPrintStipla(e)
            printer.PrintStipla()
            With GlobalWritePrint.A4
                ' the heading's four rows, the picture, then the table, all on the page
                Assert.True(.Pic1Row >= 4 * .RowHeight_A10)
                Assert.True(.Pic2Row >= .Pic1Row + .Pic1H)
                Assert.True(.Pic2Row + .Pic1H <= margins.Bottom)
            End With
            Dim pic1Row = CInt(GlobalWritePrint.A4.Pic1Row)
            ' Marks above Pic1Row show the heading. Marks inside the picture area, inset 5 on each
            ' side so its edges are left out, show the drawing.
            Assert.True(Inked(page, New Rectangle(margins.Left, 0, margins.Width, pic1Row)) > 0)
            Assert.True(Inked(page, New Rectangle(margins.Left + 5, pic1Row + 5, margins.Width - 10, GlobalWritePrint.A4.Pic1H - 10)) > 0)
        End Using
    End Sub

End Class
