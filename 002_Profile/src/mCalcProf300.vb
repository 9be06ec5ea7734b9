Imports Globals
Imports Globals.GlobalProfile300
Imports Globals.GlobalProfile
Imports Globals.GlobalConstants
Imports Globals.GlobalMaterial
Imports GlobalVariables = Globals.GlobalVariables
Imports System.Math

''' <summary>
''' Handles bars and tubes: a section class for tubes, closed-form properties for flat bar, round
''' bar and tube, direct entry of properties, and display records.
''' </summary>
Public Module mCalcProf300

    ''' <summary>
    ''' Class 1 to 4 from d/t against 50, 70 and 90 times epsilon²; d=200, t=5, epsilon=1 gives 40,
    ''' class 1. The tests are strict, so a ratio of exactly 50·ε² is class 2. With t = 0 the Single
    ''' division gives infinity or NaN, and both fall through to class 4.
    ''' </summary>
    Public Sub CalcSectionClass310(ByRef prof As sProf)

        Dim cRatio As Single = prof.d / prof.t

        If cRatio < 50 * Pow(prof.epsilon, 2.0) Then
            prof.ScW = 1
        ElseIf cRatio < 70 * Pow(prof.epsilon, 2.0) Then
            prof.ScW = 2
        ElseIf cRatio < 90 * Pow(prof.epsilon, 2.0) Then
            prof.ScW = 3
        Else
            prof.ScW = 4
        End If

    End Sub

    Public Sub CalcProf300(ByRef prof As sProf)

        Select Case prof.Id
            ' Ids 301 and 302 share the flat-bar path: one rectangle through CalcRect, then the
            ' outline and mass values are set.
            Case 301, 302

                ' flat bar
                prof.Rect.Clear()

                Dim rect As sRect
                rect.b = prof.t
                rect.h = prof.h
                rect.y = -prof.b / 2.0
                rect.z = 0.0
                prof.Rect.Add(rect)

                prof = CalcRect(prof)

                prof.Name = "Fb " & prof.h & "x" & prof.t

                prof.bmax = prof.b
                prof.hmax = prof.h
                prof.staw = prof.Ax
                prof.ez = prof.h / 2.0
                ' mm² times kg/m³ divided by 1e6 gives kg/m; 1000 mm² at a density of 7850 kg/m³
                ' gives 7.85 kg/m.
                prof.g = prof.Ax * MatSteel.dens / 1000000 'kg/m = m2 * kg/m3
                ' Perimeter in mm divided by 1000 gives surface in m² per metre.
                prof.f = 2 * (prof.b + prof.h) / 1000.0 'm2/m = m
            Case GlobalProfile300.Pid.Prof303
                prof.hmax = prof.d
                prof.bmax = prof.d
                prof.Name = "Rb D" & prof.d

                ' Solid circle: d=20 gives Ax ≈ 314.2 mm².
                prof.Ax = PI / 4.0 * prof.d ^ 2.0
                prof.Ay = prof.Ax ' avoid zero if set to zero
                prof.Az = prof.Ax ' avoid zero if set to zero
                prof.Ix = PI * prof.d ^ 4.0 / 32.0
                prof.Iy = PI / 64.0 * prof.d ^ 4.0
                prof.Iz = prof.Iy
                ' Equals πd³/32.
                prof.Wely1 = prof.Iy / (prof.d / 2.0)
                prof.Welz1 = prof.Wely1
                ' Plastic modulus d³/6: d=20 gives about 1333.3.
                prof.Wply = 1.0 / 6.0 * prof.d ^ 3.0
                prof.Wplz = prof.Wply
                prof.g = prof.Ax * MatSteel.dens / 1000000 'kg/m = m2 * kg/m3
                prof.f = PI * prof.d / 1000.0 'm2/m = m
            Case GlobalProfile300.Pid.Prof310
                ' Inner and mean diameter: d=100, t=5 gives di=90 and dm=95.
                Dim di As Single = prof.d - 2.0 * prof.t
                Dim dm As Single = prof.d - prof.t
                ' circle tube
                prof.Name = "Tube " & prof.d & "x" & prof.t
                prof.bmax = prof.d
                prof.hmax = prof.d

                prof.Ax = PI / 4.0 * (prof.d ^ 2.0 - di ^ 2.0)
                prof.Ay = prof.Ax / 2.0
                prof.Az = prof.Ay
                ' Thin-ring polar constant from the mean diameter; for d=100, t=5 it gives about
                ' 3.376E+6, twice Iy of about 1.688E+6.
                prof.Ix = PI * dm * prof.t * ((dm / 2.0) ^ 2.0 + prof.t * prof.t / 4.0)
                prof.Iy = PI / 64.0 * (prof.d ^ 4.0 - di ^ 4.0)
                prof.Iz = prof.Iy
                prof.Wely1 = prof.Iy / (prof.d / 2.0)
                prof.Welz1 = prof.Wely1
                ' Difference of solid plastic moduli: (1e6 - 729000)/6 ≈ 45167 for d=100, t=5.
                prof.Wply = 1.0 / 6.0 * (prof.d ^ 3.0 - di ^ 3.0)
                prof.Wplz = prof.Wply
                prof.g = prof.Ax * MatSteel.dens / 1000000 'kg/m = m2 * kg/m3
                prof.f = PI * prof.d / 1000.0 'm2/m = m


            Case GlobalProfile300.Pid.Prof320
                ' box profile
                prof.Rect.Clear()

                Dim rect As sRect
                'flange 1
                rect.b = 300.0
                rect.h = 20.0
                rect.y = -rect.b / 2.0
                rect.z = 0.0
                prof.Rect.Add(rect)
                'web 1
                rect.b = 10.0
                rect.h = 560.0
                rect.y = -rect.b / 2.0
                rect.z = 20.0
                prof.Rect.Add(rect)
                'flange 2
                rect.b = 300.0
                rect.h = 20.0
                rect.y = -rect.b / 2.0
                rect.z = 580.0
                prof.Rect.Add(rect)

                prof.hmax = 600.0
                prof.bmax = 300.0
                prof.ymax = +150.0
                prof.ymin = -150.0
                prof.zmax = 600.0
                prof.zmin = 0.0
        End Select

    End Sub

    ''' <summary>
    ''' Takes eleven properties straight from dimRecord by fixed index 0 to 10, bypassing geometry;
    ''' dimRecord must hold at least eleven entries or the indexing throws.
    ''' </summary>
    Public Sub ConvertProf300(ByRef prof As sProf)

        prof.Ax = prof.dimRecord(0).inp
        prof.Ay = prof.dimRecord(1).inp
        prof.Az = prof.dimRecord(2).inp
        prof.Ix = prof.dimRecord(3).inp
        prof.Iy = prof.dimRecord(4).inp
        prof.Iz = prof.dimRecord(5).inp
        prof.Iw = prof.dimRecord(6).inp
        prof.Wely1 = prof.dimRecord(7).inp
        prof.Welz1 = prof.dimRecord(8).inp
        prof.Wply = prof.dimRecord(9).inp
        prof.Wplz = prof.dimRecord(10).inp

    End Sub

#Region "Prepare Write"

    ''' <summary>
    ''' Clears and refills propRecord with weight, surface, area, shear area and Iy, and capRecord
    ''' with material and fyk only, with no slenderness rows.
    ''' </summary>
    Public Sub PrepareWriteProf300(ByRef prof As sProf)

        prof.propRecord.Clear()
        Dim profRecord As GlobalVariables.sProfRecord
        profRecord.Symbol = "g = "
        profRecord.Value = Format(prof.g, "#0.0") & " kg/m"
        prof.propRecord.Add(profRecord)

        profRecord.Symbol = "S = "
        ' Three decimals, e.g. a 100 mm tube shows 0.314.
        profRecord.Value = Format(prof.f, "#0.000") & "m2/m"
        prof.propRecord.Add(profRecord)

        profRecord.Symbol = "Ax = "
        profRecord.Value = Format(prof.Ax, "#0") & " mm2"
        prof.propRecord.Add(profRecord)

        profRecord.Symbol = "Az = "
        profRecord.Value = Format(prof.Az, "#0") & " mm2"
        prof.propRecord.Add(profRecord)

        profRecord.Symbol = "Iy = "
        profRecord.Value = Format(prof.Iy, "0.000E+0") & " mm4"
        prof.propRecord.Add(profRecord)

        'Capacity
        prof.capRecord.Clear()
        profRecord.Symbol = "Material: "
        profRecord.Value = prof.MatName
        prof.capRecord.Add(profRecord)
        profRecord.Symbol = "fyk ="
        profRecord.Value = Format(prof.fyk, "#0") & " MPa"
        prof.capRecord.Add(profRecord)


    End Sub

#End Region


End Module
