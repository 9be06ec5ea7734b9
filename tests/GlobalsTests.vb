''' <summary>
''' The shared material step, the section properties from rectangles and the shipped tables.
''' </summary>
Public Class GlobalsTests

    ''' <summary>
    ''' The class is built again for each test, so StartOnce runs ahead of every one, and the table
    ''' asserts below depend on what it loads.
    ''' </summary>
    Public Sub New()
        StartOnce()
    End Sub

    <Fact>
    Public Sub MaterialStepTakesTheBandOfThePlateThickness()
        Dim dnv As New GlobalStipla.sStipla
        dnv.Mat.MatData = GlobalMaterial.MatSteelData("S355 / EN 10025-2")
        ' Thicknesses 12 and 16 both keep 355 and 50 gives 335, so the 355 band reaches at least
        ' 16. The step returns a whole sStipla, whose Mat is read here.
        dnv.t = 12
        Assert.Equal(355.0F, Material.mMaterial.CalcMaterialStipla(dnv).Mat.fyk)
        dnv.t = 16
        Assert.Equal(355.0F, Material.mMaterial.CalcMaterialStipla(dnv).Mat.fyk)
        dnv.t = 50
        Dim thick = Material.mMaterial.CalcMaterialStipla(dnv).Mat
        Assert.Equal(335.0F, thick.fyk)
        ' epsilon follows the band's fyk: sqrt(235/335) = 0.8375, compared to five decimals.
        Assert.Equal(CSng(Math.Sqrt(235 / 335)), thick.epsilon, 5)
        Assert.Equal("S355 / EN 10025-2", thick.NameStandard)
    End Sub

    <Fact>
    Public Sub MaterialStepTakesTheUserValueForTheUserGrade()
        Dim dnv As New GlobalStipla.sStipla
        dnv.Mat.MatData = GlobalMaterial.MatSteelData("User")
        ' For User the asserted 290 is Userfyk itself, not a table band.
        dnv.Mat.Userfyk = 290
        dnv.t = 12
        Assert.Equal(290.0F, Material.mMaterial.CalcMaterialStipla(dnv).Mat.fyk)
    End Sub

    <Fact>
    Public Sub SectionMaterialUsesItsThickestPart()
        Dim prof = GlobalProfile.ProfData101("HEA 200")
        prof = Material.mMaterial.CalcMaterialProf(prof, GlobalMaterial.MatSteel)
        Assert.Equal(355.0F, prof.fyk)
        ' Raising tf to 20 moves the section to the 345 band, so the thickest part decides.
        ' CalcMaterialProf returns the section, which is assigned back to prof.
        prof.tf = 20
        prof = Material.mMaterial.CalcMaterialProf(prof, GlobalMaterial.MatSteel)
        Assert.Equal(345.0F, prof.fyk)
        Assert.Equal("HEA 200 - S355 / EN 10025-2", prof.NameMatStandard)
    End Sub

    <Fact>
    Public Sub CalcRectGivesAreaCentroidAndInertiaOfATee()
        ' Web 10 x 200 standing on z = 0, flange 100 x 20 on top
        Dim prof As New GlobalProfile.sProf
        prof.Rect = New List(Of GlobalProfile.sRect) From {
            New GlobalProfile.sRect With {.b = 10, .h = 200, .y = -5, .z = 0},
            New GlobalProfile.sRect With {.b = 100, .h = 20, .y = -50, .z = 200}}
        prof = GlobalProfile200.CalcRect(prof)
        Assert.Equal(4000.0F, prof.Ax)
        Assert.Equal(2000.0F, prof.Az)
        Assert.Equal(100.0F, prof.bmax)
        Assert.Equal(220.0F, prof.hmax)
        ' ezel = (2000*100 + 2000*210)/4000 = 155, the mid-heights of web and flange weighted by
        ' area. Both parts centre on y = 0, so eyel is 0.
        Assert.Equal(155.0F, prof.ezel, 3)
        Assert.Equal(0.0F, prof.eyel, 3)
        ' 10*200^3/12 + 2000*55^2 + 100*20^3/12 + 2000*55^2
        Assert.Equal(18833333.3, prof.Iy, 0)
        ' 200*10^3/12 + 20*100^3/12
        Assert.Equal(1683333.3, prof.Iz, 0)
    End Sub

    <Fact>
    Public Sub ShippedTablesAreReadAtStart()
        Assert.True(GlobalMaterial.MatSteelData.ContainsKey("User"))
        Assert.True(GlobalProfile.ProfData165.Count >= 20)
        ' The list holds three entries with a bulb flat first, and the panel tests take its index
        ' 0 and its last index.
        Assert.Equal(3, GlobalProfile.ProfListSteel.Count)
        Assert.StartsWith("BF ", GlobalProfile.ProfListSteel(0).Name)
        Assert.Equal("HEA 200", GlobalProfile.ProfData101("HEA 200").Name)
        Assert.True(GlobalProfile.ProfData141.ContainsKey("SHSh 200x200x10"))
    End Sub

End Class
