' Tests of the material and setup dialogs, the two information windows and the drawing of the
' steel material, driven through menus, buttons and reflection as a user would drive them. The
' constructor starts the state on the Dnv check and keeps the steel material, section material and
' setup. Dispose deletes the data files that saving a default writes, puts the kept values back
' and starts again, so a saved default never reaches a later test.
Imports System.IO
Imports System.Reflection

''' <summary>
''' The Material and Setup dialogs of the main window, the information windows and the material picture.
''' </summary>
Public Class DialogTests
    Implements IDisposable

    Private ReadOnly SavedMat, SavedSection As GlobalMaterial.sMat
    Private ReadOnly SavedSetup As GlobalSetupStipla.sSetupStipla

    Public Sub New()
        StartOnce()
        GlobalStipla.StartStipla()
        GlobalMain.Main.respProgram = GlobalStipla.enumProgram.Dnv
        SavedMat = GlobalMaterial.MatSteel
        SavedSection = GlobalMaterial.MatSection
        SavedSetup = GlobalSetupStipla.SetupStipla
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' ProgramDatafolder is joined to the name without a separator, so it must end with one.
        For Each name In {"MaterialSteel.dat", "SetupStipla.dat"}
            File.Delete(GlobalMain.Main.ProgramDatafolder & name)
        Next
        GlobalMaterial.MatSteel = SavedMat
        GlobalMaterial.MatSection = SavedSection
        GlobalSetupStipla.SetupStipla = SavedSetup
        GlobalStipla.StartStipla()
    End Sub

    ''' <summary>
    ''' Opens a dialog through its menu item and drives it; a failure inside the dialog is raised here.
    ''' </summary>
    Private Shared Sub OpenFromMenu(item As ToolStripMenuItem, drive As Action(Of Form))
        Dim failure As Exception = Nothing
        WithDialogs(Sub() item.PerformClick(),
                    Sub(f)
                        ' The dialog is closed on failure so the click that opened it can return.
                        ' The same exception is then thrown from OpenFromMenu.
                        Try
                            drive(f)
                        Catch ex As Exception
                            failure = ex
                            f.Close()
                        End Try
                    End Sub)
        If failure IsNot Nothing Then Throw failure
    End Sub

    ''' <summary>
    ''' Picks a grade in the combo as the user does, so that SelectionChangeCommitted runs.
    ''' </summary>
    Private Shared Sub Pick(m As Material.frmMaterial, key As String)
        m.cboMat.SelectedValue = key
        ' Setting SelectedValue in code does not raise SelectionChangeCommitted, so the protected
        ' method that raises it is invoked through reflection.
        GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(m.cboMat, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Picking a grade must replace the picture with a new Image. OK must carry the grade to dnvP1,
    ''' whose stress text then holds *235).
    ''' </summary>
    <Fact>
    Public Sub MaterialMenuRedrawsThePickedGradeAndTheCheckUsesIt()
        Dim w As New Stipla1.frmMain()
        Dim before As Image = Nothing, after As Image = Nothing
        OpenFromMenu(w.mnuMaterial,
                     Sub(f)
                         Dim m = CType(f, Material.frmMaterial)
                         before = m.pic1.Image
                         Pick(m, "S235 / EN 10025-2")
                         after = m.pic1.Image
                         m.btnOK.PerformClick()
                     End Sub)
        Assert.NotSame(before, after)
        Assert.Equal("S235 / EN 10025-2", GlobalStipla.dnvP1.Mat.MatData.NameStandard)
        Assert.Contains("*235)", GlobalStipla.dnvP1.resStress(1))
    End Sub

    ''' <summary>
    ''' Cancel, even after a pick and an Ek edit, must leave the steel at its kept value and the
    ''' buckling result unchanged.
    ''' </summary>
    <Fact>
    Public Sub MaterialMenuCancelKeepsTheMaterialAndTheResults()
        Dim w As New Stipla1.frmMain()
        Dim before = GlobalStipla.dnvP1.resBuckling(1)
        OpenFromMenu(w.mnuMaterial,
                     Sub(f)
                         Dim m = CType(f, Material.frmMaterial)
                         Pick(m, "S275 / EN 10025-2")
                         Enter(m.txtEk, "100000")
                         m.btnCancel.PerformClick()
                     End Sub)
        Assert.Equal(SavedMat, GlobalMaterial.MatSteel)
        Assert.Equal(before, GlobalStipla.dnvP1.resBuckling(1))
    End Sub

    ''' <summary>
    ''' The yield strength is stored as typed, 290.4, while the box shows it rounded to 290.
    ''' </summary>
    <Fact>
    Public Sub MaterialTakesTheUserYieldStrength()
        Using m As New Material.frmMaterial()
            m.Show()
            Pick(m, "User")
            Assert.True(m.grbUser.Visible)
            Enter(m.txtfyk, "290.4")
            Assert.Equal("290", m.txtfyk.Text)
            Assert.Equal(290.4F, GlobalMaterial.MatSteel.Userfyk)
        End Using
    End Sub

    ''' <summary>
    ''' Below the limit, the message shows, the box returns to 50, and the stored value is kept.
    ''' </summary>
    <Fact>
    Public Sub MaterialRefusesAYieldStrengthBelowFifty()
        Using m As New Material.frmMaterial()
            m.Show()
            Pick(m, "User")
            Dim messages = WithDialogs(Sub() Enter(m.txtfyk, "40"))
            Assert.Equal({"fyk >= 50 MPa"}, messages)
            Assert.Equal("50", m.txtfyk.Text)
            Assert.Equal(SavedMat.Userfyk, GlobalMaterial.MatSteel.Userfyk)
        End Using
    End Sub

    ''' <summary>
    ''' Button1 saves the grade as the default. Every model takes it, and ReadMaterialSteel reads it
    ''' back after MatSteel is reset.
    ''' </summary>
    <Fact>
    Public Sub MaterialSavedAsDefaultGoesToEveryModelAndIsReadBack()
        Using m As New Material.frmMaterial()
            m.Show()
            Pick(m, "S460 / EN 10025-4")
            m.Button1.PerformClick()
        End Using
        For Each model In {GlobalStipla.dnvP1, GlobalStipla.dnvP2, GlobalStipla.dnvPS, GlobalStipla.dnvPSDB, GlobalStipla.dnvG}
            Assert.Equal("S460 / EN 10025-4", model.Mat.MatData.NameStandard)
        Next
        GlobalMaterial.MatSteel = SavedMat
        GlobalMaterial.ReadMaterialSteel()
        Assert.Equal("S460 / EN 10025-4", GlobalMaterial.MatSteel.MatData.NameStandard)
    End Sub

    ''' <summary>
    ''' rbtnGird2 sets both girder method fields to 2. A later Cancel keeps the 1.1 set by OK.
    ''' </summary>
    <Fact>
    Public Sub SetupMenuKeepsEditsOnOkAndDropsThemOnCancel()
        Dim w As New Stipla1.frmMain()
        OpenFromMenu(w.mnuSetup,
                     Sub(f)
                         Dim s = CType(f, Setting.frmSetupStipla)
                         Enter(s.txtgm, "1.1")
                         s.rbtnGird2.PerformClick()
                         s.btnOK.PerformClick()
                     End Sub)
        Assert.Equal(1.1F, GlobalSetupStipla.SetupStipla.gm)
        Assert.Equal(2, GlobalSetupStipla.SetupStipla.respGirdMethod)
        Assert.Equal(2, GlobalSetupStipla.SetupStipla.respGirdMethod12)
        OpenFromMenu(w.mnuSetup,
                     Sub(f)
                         Dim s = CType(f, Setting.frmSetupStipla)
                         Enter(s.txtgm, "1.3")
                         s.btnCancel.PerformClick()
                     End Sub)
        Assert.Equal(1.1F, GlobalSetupStipla.SetupStipla.gm)
    End Sub

    ''' <summary>
    ''' A gm of 0.3 is under 0.5, so the box returns to 1.00 and the stored factor is kept.
    ''' </summary>
    <Fact>
    Public Sub SetupRefusesAFactorOutOfRange()
        Using s As New Setting.frmSetupStipla()
            s.Show()
            Dim messages = WithDialogs(Sub() Enter(s.txtgm, "0.3"))
            Assert.Equal({"0.5 <= gm"}, messages)
            Assert.Equal("1.00", s.txtgm.Text)
            Assert.Equal(SavedSetup.gm, GlobalSetupStipla.SetupStipla.gm)
        End Using
    End Sub

    <Fact>
    Public Sub SetupSavedIsReadAtStart()
        Using s As New Setting.frmSetupStipla()
            s.Show()
            Enter(s.txtCvmLRFD, "0.9")
            s.rbtnStiff3.PerformClick()
            s.Button1.PerformClick()
        End Using
        GlobalSetupStipla.StartSetupStipla()
        GlobalSetupStipla.ReadSetupStipla()
        Assert.Equal(0.9F, GlobalSetupStipla.SetupStipla.CvmLRFD)
        Assert.Equal(3, GlobalSetupStipla.SetupStipla.respStiffMethod)
    End Sub

    ''' <summary>
    ''' Sorting the names makes the order in which the windows open irrelevant.
    ''' </summary>
    <Fact>
    Public Sub SetupOpensBothInformationWindows()
        Using s As New Setting.frmSetupStipla()
            s.Show()
            s.Button2.PerformClick()
            s.btnMaterial.PerformClick()
            Dim infos = Application.OpenForms.Cast(Of Form).Where(Function(f) f.Name.StartsWith("frmInfoShearCapacity")).ToList()
            Assert.Equal({"frmInfoShearCapacity", "frmInfoShearCapacityGirder"}, infos.Select(Function(f) f.Name).OrderBy(Function(n) n))
            Assert.All(infos, Sub(f) Assert.Contains("tension field", CType(f.Controls("txtInfo"), TextBox).Text))
            infos.ForEach(Sub(f) f.Close())
        End Using
    End Sub

    ''' <summary>
    ''' Two grades are drawn on 300 by 300 white bitmaps. Of the 90000 pixels, the first picture
    ''' must ink over 500, and the two must differ in over 50.
    ''' </summary>
    <Fact>
    Public Sub MaterialPictureInksTheGradeAndDiffersBetweenGrades()
        Dim pictures As New List(Of Bitmap)
        For Each key In {"S235 / EN 10025-2", "S355 / EN 10025-2"}
            GlobalMaterial.MatSteel.MatData = GlobalMaterial.MatSteelData(key)
            Dim bm As New Bitmap(300, 300)
            Using g = Graphics.FromImage(bm)
                g.Clear(Color.White)
                Dim draw As New Helpers.DrawMaterial(bm, 8, g)
                draw.DrawMaterialSteel()
            End Using
            pictures.Add(bm)
        Next
        Dim white = Color.White.ToArgb()
        Dim inked = 0, differ = 0
        For x = 0 To 299
            For y = 0 To 299
                If pictures(0).GetPixel(x, y).ToArgb() <> white Then inked += 1
                If pictures(0).GetPixel(x, y) <> pictures(1).GetPixel(x, y) Then differ += 1
            Next
        Next
        Assert.True(inked > 500)
        Assert.True(differ > 50)
    End Sub

End Class
