Public Module GlobalProfile200
    ''' <summary>
    ''' Each name in a comma list that ends in one As clause gets that type, so all eight fields
    ''' here are sProf values that StartProfiles200 fills in.
    ''' </summary>
    Public Prof200, Prof201, Prof202 As GlobalProfile.sProf
    Public Prof210 As GlobalProfile.sProf
    Public Prof220, Prof221 As GlobalProfile.sProf
    Public Prof230, Prof232 As GlobalProfile.sProf

    ''' <summary>
    ''' Fills each default profile in turn: it creates the profile's record and rectangle lists,
    ''' sets Id, stiffener id, cope flag and dimensions, builds the display name from those
    ''' dimensions, and lists the dimensions as Symbol/inp pairs in dimRecord. The order of the
    ''' blocks matters, because one myApp record is reused throughout and keeps every field that a
    ''' block does not overwrite.
    ''' </summary>
    Public Sub StartProfiles200()
        ' sProfRecord is a Structure, so each Add stores a copy. Changing Symbol and inp
        ' afterwards never alters entries already in a list, which is why this one variable can
        ' serve every record.
        Dim myApp As GlobalVariables.sProfRecord
        With Prof200
            .dimRecord = New List(Of GlobalVariables.sProfRecord)()
            .propRecord = New List(Of GlobalVariables.sProfRecord)()
            .effRecord = New List(Of GlobalVariables.sProfRecord)()
            .capRecord = New List(Of GlobalVariables.sProfRecord)()
            .iRect = New List(Of GlobalProfile.sRect)()
            .Rect = New List(Of GlobalProfile.sRect)()
            .RectN = New List(Of GlobalProfile.sRect)()
            .RectMy1 = New List(Of GlobalProfile.sRect)()
            .RectMy2 = New List(Of GlobalProfile.sRect)()
            .RectMz = New List(Of GlobalProfile.sRect)()
            .RectEff = New List(Of GlobalProfile.sRect)()
            .RectWeld = New List(Of GlobalProfile.sRect)()
            .stressPoint = New List(Of GlobalProfile.sStress)()
        End With

        'I
        With Prof201
            ' Every list is created new here, so the Clear and Adds below work on empty lists that
            ' belong to this profile alone.
            .dimRecord = New List(Of GlobalVariables.sProfRecord)()
            .propRecord = New List(Of GlobalVariables.sProfRecord)()
            .effRecord = New List(Of GlobalVariables.sProfRecord)()
            .capRecord = New List(Of GlobalVariables.sProfRecord)()
            .iRect = New List(Of GlobalProfile.sRect)()
            .Rect = New List(Of GlobalProfile.sRect)()
            .RectN = New List(Of GlobalProfile.sRect)()
            .RectMy1 = New List(Of GlobalProfile.sRect)()
            .RectMy2 = New List(Of GlobalProfile.sRect)()
            .RectMz = New List(Of GlobalProfile.sRect)()
            .RectEff = New List(Of GlobalProfile.sRect)()
            .RectWeld = New List(Of GlobalProfile.sRect)()
            .stressPoint = New List(Of GlobalProfile.sStress)()

            .Id = 201
            .IdStiff = 9
            .respCopehole = True 'Schweisslochausklinkung automatisch
            .h = 200
            .b1 = 150
            .b2 = 150
            .tw = 12
            .tf1 = 20
            .tf2 = 20
            ' The name is built by string concatenation of the numeric fields, so with these
            ' values it reads "I 200x150x12x20". b2 and tf2 equal b1 and tf1, and only the first
            ' flange appears in the name and in dimRecord.
            .Name = "I " & .h & "x" & .b1 & "x" & .tw & "x" & .tf1
            'Bemassung
            .dimRecord.Clear()
            myApp = New GlobalVariables.sProfRecord
            myApp.Symbol = "h ="
            myApp.inp = .h
            .dimRecord.Add(myApp)
            myApp.Symbol = "b ="
            myApp.inp = .b1
            .dimRecord.Add(myApp)
            myApp.Symbol = "tw ="
            myApp.inp = .tw
            .dimRecord.Add(myApp)
            myApp.Symbol = "tf ="
            myApp.inp = .tf1
            .dimRecord.Add(myApp)
        End With

        'IGB
        With Prof202
            .dimRecord = New List(Of GlobalVariables.sProfRecord)()
            .propRecord = New List(Of GlobalVariables.sProfRecord)()
            .effRecord = New List(Of GlobalVariables.sProfRecord)()
            .capRecord = New List(Of GlobalVariables.sProfRecord)()
            .iRect = New List(Of GlobalProfile.sRect)()
            .Rect = New List(Of GlobalProfile.sRect)()
            .RectN = New List(Of GlobalProfile.sRect)()
            .RectMy1 = New List(Of GlobalProfile.sRect)()
            .RectMy2 = New List(Of GlobalProfile.sRect)()
            .RectMz = New List(Of GlobalProfile.sRect)()
            .RectEff = New List(Of GlobalProfile.sRect)()
            .RectWeld = New List(Of GlobalProfile.sRect)()
            .stressPoint = New List(Of GlobalProfile.sStress)()

            .Id = 202
            .IdStiff = 9
            .respCopehole = True 'Schweisslochausklinkung automatisch
            ' The flanges differ here (b1 300 over b2 200, tf1 25 over tf2 15), so the name lists
            ' both, giving "IGB 600x300/200x12x25/15", and dimRecord holds six entries instead of
            ' four.
            .h = 600
            .b1 = 300
            .b2 = 200
            .tw = 12
            .tf1 = 25
            .tf2 = 15
            .Name = "IGB " & .h & "x" & .b1 & "/" & .b2 & "x" & .tw & "x" & .tf1 & "/" & .tf2
            'Bemassung
            .dimRecord.Clear()
            myApp.Symbol = "h ="
            myApp.inp = .h
            .dimRecord.Add(myApp)
            myApp.Symbol = "b1 ="
            myApp.inp = .b1
            .dimRecord.Add(myApp)
            myApp.Symbol = "b2 ="
            myApp.inp = .b2
            .dimRecord.Add(myApp)
            myApp.Symbol = "tw ="
            myApp.inp = .tw
            .dimRecord.Add(myApp)
            myApp.Symbol = "tf1 ="
            myApp.inp = .tf1
            .dimRecord.Add(myApp)
            myApp.Symbol = "tf2 ="
            myApp.inp = .tf2
            .dimRecord.Add(myApp)
        End With

        'CGA
        With Prof210
            .dimRecord = New List(Of GlobalVariables.sProfRecord)()
            .propRecord = New List(Of GlobalVariables.sProfRecord)()
            .effRecord = New List(Of GlobalVariables.sProfRecord)()
            .capRecord = New List(Of GlobalVariables.sProfRecord)()
            .iRect = New List(Of GlobalProfile.sRect)()
            .Rect = New List(Of GlobalProfile.sRect)()
            .RectN = New List(Of GlobalProfile.sRect)()
            .RectMy1 = New List(Of GlobalProfile.sRect)()
            .RectMy2 = New List(Of GlobalProfile.sRect)()
            .RectMz = New List(Of GlobalProfile.sRect)()
            .RectEff = New List(Of GlobalProfile.sRect)()
            .RectWeld = New List(Of GlobalProfile.sRect)()
            .stressPoint = New List(Of GlobalProfile.sStress)()

            ' No IdStiff is assigned in this block, so Prof210 keeps whatever IdStiff it already
            ' held.
            .Id = 210
            .respCopehole = True 'Schweisslochausklinkung automatisch
            .h = 600
            .b1 = 300
            ' b2 and tf2 are copied from b1 and tf1, so the girder is symmetric, and four
            ' dimension records plus the name "CGA 600x300x16x30" describe it fully.
            .b2 = .b1
            .tw = 16
            .tf1 = 30
            .tf2 = .tf1
            .Name = "CGA " & .h & "x" & .b1 & "x" & .tw & "x" & .tf1
            'Bemassung
            .dimRecord.Clear()
            myApp.Symbol = "h ="
            myApp.inp = .h
            ' Unit is set on myApp here and never reset afterwards. Every later record in this sub
            ' therefore carries " mm", including those of the L and T blocks, which do not set it.
            myApp.Unit = " mm"
            .dimRecord.Add(myApp)
            myApp.Symbol = "b ="
            myApp.inp = .b1
            myApp.Unit = " mm"
            .dimRecord.Add(myApp)
            myApp.Symbol = "tw ="
            myApp.inp = .tw
            myApp.Unit = " mm"
            .dimRecord.Add(myApp)
            myApp.Symbol = "tf ="
            myApp.inp = .tf1
            myApp.Unit = " mm"
            .dimRecord.Add(myApp)
        End With

        'BGA
        With Prof220
            .dimRecord = New List(Of GlobalVariables.sProfRecord)()
            .propRecord = New List(Of GlobalVariables.sProfRecord)()
            .effRecord = New List(Of GlobalVariables.sProfRecord)()
            .capRecord = New List(Of GlobalVariables.sProfRecord)()
            .iRect = New List(Of GlobalProfile.sRect)()
            .Rect = New List(Of GlobalProfile.sRect)()
            .RectN = New List(Of GlobalProfile.sRect)()
            .RectMy1 = New List(Of GlobalProfile.sRect)()
            .RectMy2 = New List(Of GlobalProfile.sRect)()
            .RectMz = New List(Of GlobalProfile.sRect)()
            .RectEff = New List(Of GlobalProfile.sRect)()
            .RectWeld = New List(Of GlobalProfile.sRect)()
            .stressPoint = New List(Of GlobalProfile.sStress)()

            .Id = 220
            .respCopehole = True 'Schweisslochausklinkung automatisch
            .IdStiff = 9
            .h = 600
            ' The dimensions match the CGA block except that b1 is 600, which gives the name "BGA
            ' 600x600x16x30".
            .b1 = 600
            .b2 = .b1
            .tw = 16
            .tf1 = 30
            .tf2 = .tf1
            Prof221.a = 0 ' Unter Den Gurten
            .Name = "BGA " & .h & "x" & .b1 & "x" & .tw & "x" & .tf1
            'Bemassung
            .dimRecord.Clear()
            myApp.Symbol = "h ="
            myApp.inp = .h
            myApp.Unit = " mm"
            .dimRecord.Add(myApp)
            myApp.Symbol = "b ="
            myApp.inp = .b1
            myApp.Unit = " mm"
            .dimRecord.Add(myApp)
            myApp.Symbol = "tw ="
            myApp.inp = .tw
            myApp.Unit = " mm"
            .dimRecord.Add(myApp)
            myApp.Symbol = "tf ="
            myApp.inp = .tf1
            myApp.Unit = " mm"
            .dimRecord.Add(myApp)
        End With

        'BGB
        Prof221 = GlobalProfile.Prof

        With Prof221
            .dimRecord = New List(Of GlobalVariables.sProfRecord)()
            .propRecord = New List(Of GlobalVariables.sProfRecord)()
            .effRecord = New List(Of GlobalVariables.sProfRecord)()
            .capRecord = New List(Of GlobalVariables.sProfRecord)()
            .iRect = New List(Of GlobalProfile.sRect)()
            .Rect = New List(Of GlobalProfile.sRect)()
            .RectN = New List(Of GlobalProfile.sRect)()
            .RectMy1 = New List(Of GlobalProfile.sRect)()
            .RectMy2 = New List(Of GlobalProfile.sRect)()
            .RectMz = New List(Of GlobalProfile.sRect)()
            .RectEff = New List(Of GlobalProfile.sRect)()
            .RectWeld = New List(Of GlobalProfile.sRect)()
            .stressPoint = New List(Of GlobalProfile.sStress)()

            .Id = 221
            .respCopehole = True 'Schweisslochausklinkung automatisch
            .h = 600
            .b1 = 600
            .b2 = .b1
            .tw = 16
            .tf1 = 30
            .tf2 = .tf1
            ' a is the only value that sets this default apart from BGA. It is not part of the
            ' name, so both names read 600x600x16x30 after the prefix, and it is added as the
            ' fifth dimRecord entry.
            .a = 50 'Angehobener Steg
            .Name = "BGB " & .h & "x" & .b1 & "x" & .tw & "x" & .tf1
            'Bemassung
            .dimRecord.Clear()
            myApp.Symbol = "h ="
            myApp.inp = .h
            myApp.Unit = " mm"
            .dimRecord.Add(myApp)
            myApp.Symbol = "b ="
            myApp.inp = .b1
            myApp.Unit = " mm"
            .dimRecord.Add(myApp)
            myApp.Symbol = "tw ="
            myApp.inp = .tw
            myApp.Unit = " mm"
            .dimRecord.Add(myApp)
            myApp.Symbol = "tf ="
            myApp.inp = .tf1
            myApp.Unit = " mm"
            .dimRecord.Add(myApp)
            myApp.Symbol = "a ="
            myApp.inp = .a
            myApp.Unit = " mm"
            .dimRecord.Add(myApp)
        End With

        'L
        With Prof230
            .dimRecord = New List(Of GlobalVariables.sProfRecord)()
            .propRecord = New List(Of GlobalVariables.sProfRecord)()
            .effRecord = New List(Of GlobalVariables.sProfRecord)()
            .capRecord = New List(Of GlobalVariables.sProfRecord)()
            .iRect = New List(Of GlobalProfile.sRect)()
            .Rect = New List(Of GlobalProfile.sRect)()
            .RectN = New List(Of GlobalProfile.sRect)()
            .RectMy1 = New List(Of GlobalProfile.sRect)()
            .RectMy2 = New List(Of GlobalProfile.sRect)()
            .RectMz = New List(Of GlobalProfile.sRect)()
            .RectEff = New List(Of GlobalProfile.sRect)()
            .RectWeld = New List(Of GlobalProfile.sRect)()
            .stressPoint = New List(Of GlobalProfile.sStress)()

            .Id = 230
            .IdStiff = 1
            .respCopehole = True 'Schweisslochausklinkung automatisch
            ' The L section sets h, b, tw, tf and a rather than the b1/b2 and tf1/tf2 pairs, and
            ' the same five fields fill its dimRecord.
            .h = 350
            .b = 120
            .tw = 11.5
            .tf = 18
            .a = 0
            .Name = "L " & .h & "x" & .b & "x" & .tw & "x" & .tf & "/" & .a
            'Bemassung
            .dimRecord.Clear()
            myApp.Symbol = "h ="
            myApp.inp = .h
            .dimRecord.Add(myApp)
            myApp.Symbol = "b ="
            myApp.inp = .b
            .dimRecord.Add(myApp)
            myApp.Symbol = "tw ="
            myApp.inp = .tw
            .dimRecord.Add(myApp)
            myApp.Symbol = "tf ="
            myApp.inp = .tf
            .dimRecord.Add(myApp)
            myApp.Symbol = "a ="
            myApp.inp = .a
            .dimRecord.Add(myApp)
        End With

        'T
        With Prof232
            .dimRecord = New List(Of GlobalVariables.sProfRecord)()
            .propRecord = New List(Of GlobalVariables.sProfRecord)()
            .effRecord = New List(Of GlobalVariables.sProfRecord)()
            .capRecord = New List(Of GlobalVariables.sProfRecord)()
            .iRect = New List(Of GlobalProfile.sRect)()
            .Rect = New List(Of GlobalProfile.sRect)()
            .RectN = New List(Of GlobalProfile.sRect)()
            .RectMy1 = New List(Of GlobalProfile.sRect)()
            .RectMy2 = New List(Of GlobalProfile.sRect)()
            .RectMz = New List(Of GlobalProfile.sRect)()
            .RectEff = New List(Of GlobalProfile.sRect)()
            .RectWeld = New List(Of GlobalProfile.sRect)()
            .stressPoint = New List(Of GlobalProfile.sStress)()

            .Id = 232
            .IdStiff = 3
            .respCopehole = True 'Schweisslochausklinkung automatisch
            .h = 500
            .b = 150
            .tw = 18
            .tf = 30
            .Name = "T " & .h & "x" & .b & "x" & .tw & "x" & .tf
            'Bemassung
            .dimRecord.Clear()
            myApp.Symbol = "h ="
            myApp.inp = .h
            .dimRecord.Add(myApp)
            myApp.Symbol = "b ="
            myApp.inp = .b
            .dimRecord.Add(myApp)
            myApp.Symbol = "tw ="
            myApp.inp = .tw
            .dimRecord.Add(myApp)
            myApp.Symbol = "tf ="
            myApp.inp = .tf
            .dimRecord.Add(myApp)
        End With

        ' This comes last because Prof230 must be complete before it is copied. After this sub,
        ' Prof200 holds Id 230 and the L dimensions.
        Prof200 = Prof230


    End Sub

    ''' <summary>
    ''' Ids of the welded sections and the flat bar
    ''' </summary>
    Public Enum Pid
        Prof201 = 201
        Prof202 = 202
        Prof210 = 210
        Prof220 = 220
        Prof221 = 221
        Prof230 = 230
        Prof232 = 232
        Prof301 = 301
    End Enum

    ''' <summary>
    ''' Area, shear area of the upright rectangles, weight, bounding box, centroid (eyel from the
    ''' vertical centre line, ezel from the bottom) and second moments of area about the centroid
    ''' from the rectangles in prof.Rect
    ''' </summary>
    Public Function CalcRect(prof As GlobalProfile.sProf) As GlobalProfile.sProf
        Dim A, Ay, Az, Iy, Iz As Double
        prof.Az = 0
        prof.ymin = Single.MaxValue : prof.zmin = Single.MaxValue
        prof.ymax = Single.MinValue : prof.zmax = Single.MinValue
        For Each r As GlobalProfile.sRect In prof.Rect
            A += r.b * r.h
            Ay += r.b * r.h * (r.y + r.b / 2.0)
            Az += r.b * r.h * (r.z + r.h / 2.0)
            If r.h > r.b Then prof.Az += r.b * r.h
            prof.ymin = Math.Min(prof.ymin, r.y) : prof.ymax = Math.Max(prof.ymax, r.y + r.b)
            prof.zmin = Math.Min(prof.zmin, r.z) : prof.zmax = Math.Max(prof.zmax, r.z + r.h)
        Next
        If A = 0 Then Return prof
        prof.bmax = prof.ymax - prof.ymin
        prof.hmax = prof.zmax - prof.zmin
        prof.Ax = A
        prof.g = A * GlobalMaterial.MatSteel.dens / 1000000.0 'kg/m
        prof.eyel = Ay / A
        prof.ezel = Az / A
        For Each r As GlobalProfile.sRect In prof.Rect
            Iy += r.b * r.h ^ 3 / 12.0 + r.b * r.h * (r.z + r.h / 2.0 - prof.ezel) ^ 2
            Iz += r.h * r.b ^ 3 / 12.0 + r.b * r.h * (r.y + r.b / 2.0 - prof.eyel) ^ 2
        Next
        prof.Iy = Iy
        prof.Iz = Iz
        prof.ey = prof.eyel
        prof.ez = prof.ezel
        Return prof
    End Function

End Module
