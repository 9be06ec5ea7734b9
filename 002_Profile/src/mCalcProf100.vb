Imports System.Math
Imports Globals

Public Module mCalcProf100

    ''' <summary>
    ''' Fills the derived values of an H/I section in place through ByRef from its base dimensions,
    ''' then builds the web and flange slenderness text that PrepareWriteProf100 shows.
    ''' </summary>
    Public Sub CalcProf100(ByRef prof As GlobalProfile.sProf)
        prof.bmax = prof.b1
        prof.hmax = prof.h
        prof.tmax = prof.tf1
        ' Ax in mm² times density in kg/m³, divided by 1e6 mm² per m², gives kg/m; Ax = 5380 and
        ' dens = 7850 give 42.2.
        prof.g = prof.Ax * GlobalMaterial.MatSteel.dens / 1000000.0        'Calc weight
        prof.r = prof.r1
        ' hw is the clear web between flanges; cw also removes a root radius at each end, e.g.
        ' h=200, tf1=tf2=15, r=18 gives hw=170, cw=134.
        prof.hw = prof.h - prof.tf1 - prof.tf2
        prof.cw = prof.h - prof.tf1 - prof.tf2 - 2 * prof.r
        ' Flange outstand from the web face minus the root radius, e.g. b1=200, r=18, tw=9 gives
        ' 77.5.
        prof.cf1 = prof.b1 / 2 - prof.r - prof.tw / 2
        prof.cf2 = prof.b2 / 2 - prof.r - prof.tw / 2

        If prof.Id >= 130 And prof.Id < 135 Then         ' Section type IPE and similar 
            prof.ey = -prof.b1 / 2 + prof.et             'Calc eccentricity based on symmetry
        Else
            prof.ey = 0
        End If
        ' Elastic and plastic axes are all placed at mid-depth.
        prof.ez = prof.h / 2
        prof.ezel = prof.h / 2
        prof.ezpl = prof.h / 2

        prof.Wely2 = prof.Wely1
        prof.stiz = prof.tf1 * (prof.b1 ^ 3) / 12    ' Assume same flange on top and bottom
        Dim slend As Single

        'Write local buckling slenderness 
        slend = 42 * prof.tw * prof.epsilon
        prof.webSlendSymbol = "Web: hw=" & Format(prof.hw, "#0.0")
        prof.webSlendValue = "<=" & Format(slend, "#0.0")
        If prof.hw < slend Then
            prof.webSlendComment = "OK"
        Else
            prof.webSlendComment = "NOK"
        End If

        ' e.g. tf1=15, epsilon=1 gives a limit of 210. The symbol text joins cf1 without a format
        ' string, so it shows the full Single value.
        slend = 14 * prof.tf1 * prof.epsilon
        prof.flangeSlendSymbol = "Flange: c=" & prof.cf1
        prof.flangeSlendValue = "<=" & Format(slend, "#0.0")
        If prof.cf1 < slend Then
            prof.flangeSlendComment = "OK"
        Else
            prof.flangeSlendComment = "NOK"
        End If

    End Sub

    ''' <summary>
    ''' Derived values for section type 140 are written in place; weight uses the same kg/m
    ''' conversion as CalcProf100.
    ''' </summary>
    Public Sub CalcProf140(ByRef prof As GlobalProfile.sProf)
        prof.bmax = prof.b1
        prof.hmax = prof.h
        prof.Ay = 2 * prof.b1 * prof.tf1
        prof.Az = 2 * prof.h * prof.tf1
        prof.g = prof.Ax * GlobalMaterial.MatSteel.dens / 1000000.0        'Calc weight
        prof.r = prof.r1
        prof.hw = prof.h - prof.tf1 - prof.tf2
        ' e.g. h=200 and tf1=10 give cw=170; b1=100 and tw=10 give cf1=70.
        prof.cw = prof.h - 3 * prof.tf1
        prof.cf1 = prof.b1 - 3 * prof.tw
        prof.cf2 = prof.b2 - 3 * prof.tw
        prof.ey = 0
        prof.ez = prof.h / 2
        prof.eyel = 0
        prof.ezel = prof.h / 2
        ' Splits Ax between the directions in proportion to depth and width, e.g. Ax=1000, h=300,
        ' b1=200 gives Az=600.
        prof.Az = prof.Ax * prof.h / (prof.b1 + prof.h)
        prof.Ay = prof.Ax * prof.b1 / (prof.b1 + prof.h)

    End Sub

    ''' <summary>
    ''' A round section of diameter d: width and height are both d, and the centroid lies at d/2
    ''' with no y offset.
    ''' </summary>
    Public Sub CalcProf150(ByRef prof As GlobalProfile.sProf)
        prof.bmax = prof.d
        prof.hmax = prof.d
        prof.g = prof.Ax * GlobalMaterial.MatSteel.dens / 1000000.0        'Calc weight
        prof.ey = 0
        prof.ez = prof.d / 2
        prof.eyel = 0
        prof.ezel = prof.d / 2
    End Sub
    ''' <summary>
    ''' Classifies each plate part from 1 to 4 by its width-to-thickness ratio against limits scaled
    ''' by epsilon, then gives each action the worse class of its two parts.
    ''' </summary>
    Public Sub CalcSectionClass140(ByRef prof As GlobalProfile.sProf)
        Dim Cf1yIy As Single
        Dim Cw2yIy As Single


        ' If tf1 or tw is zero, Single division gives Infinity (or NaN for 0/0), which fails every
        ' comparison and lands in class 4.
        Cf1yIy = prof.cf1 / prof.tf1
        Cw2yIy = prof.cw / prof.tw

        ' Only the flange's first two bounds use <=; all other bounds are strict. cf1/tf1=30 with
        ' epsilon=0.81 fails 26.73 but meets 30.78, so class 2.
        If Cf1yIy <= 33 * prof.epsilon Then
            prof.ScF1y = 1
        ElseIf Cf1yIy <= 38 * prof.epsilon Then
            prof.ScF1y = 2
        ElseIf Cf1yIy < 42 * prof.epsilon Then
            prof.ScF1y = 3
        Else
            prof.ScF1y = 4
        End If

        If Cw2yIy < 33 * prof.epsilon Then
            prof.ScW = 1
        ElseIf Cw2yIy < 38 * prof.epsilon Then
            prof.ScW = 2
        ElseIf Cw2yIy < 42 * prof.epsilon Then
            prof.ScW = 3
        Else
            prof.ScW = 4
        End If

        ' The wider limits 72, 83 and 124 times epsilon apply to the web ratio for ScWy and to the
        ' flange ratio for ScWz.
        If Cw2yIy < 72 * prof.epsilon Then
            prof.ScWy = 1
        ElseIf Cw2yIy < 83 * prof.epsilon Then
            prof.ScWy = 2
        ElseIf Cw2yIy < 124 * prof.epsilon Then
            prof.ScWy = 3
        Else
            prof.ScWy = 4

        End If

        If Cf1yIy < 72 * prof.epsilon Then
            prof.ScWz = 1
        ElseIf Cf1yIy < 83 * prof.epsilon Then
            prof.ScWz = 2
        ElseIf Cf1yIy < 124 * prof.epsilon Then
            prof.ScWz = 3
        Else
            prof.ScWz = 4

        End If

        ' Each combined class is the larger of its two inputs, as they stand on prof: ScW=1 with
        ' ScF1y=3 fails the first two tests and passes the third, giving ScN=3.
        If prof.ScWy < 2 And prof.ScF1y < 2 Then
            prof.ScMypos = 1
        ElseIf prof.ScWy < 3 And prof.ScF1y < 3 Then
            prof.ScMypos = 2
        ElseIf prof.ScWy < 4 And prof.ScF1y < 4 Then
            prof.ScMypos = 3
        Else
            prof.ScMypos = 4
        End If

        If prof.ScW < 2 And prof.ScF1y < 2 Then
            prof.ScN = 1
        ElseIf prof.ScW < 3 And prof.ScF1y < 3 Then
            prof.ScN = 2
        ElseIf prof.ScW < 4 And prof.ScF1y < 4 Then
            prof.ScN = 3
        Else
            prof.ScN = 4
        End If
        If prof.ScF1z < 2 And prof.ScWz < 2 Then
            prof.ScMz = 1
        ElseIf prof.ScF1z < 3 And prof.ScWz < 3 Then
            prof.ScMz = 2
        ElseIf prof.ScF1z < 4 And prof.ScWz < 4 Then
            prof.ScMz = 3
        Else
            prof.ScMz = 4
        End If

    End Sub
        ''' <summary>
        ''' Uses the same limits and combinations as CalcSectionClass140, line for line.
        ''' </summary>
        Public Sub CalcSectionClass150(ByRef prof As GlobalProfile.sProf)
        Dim Cf1yIy As Single
        Dim Cw2yIy As Single


        Cf1yIy = prof.cf1 / prof.tf1
        Cw2yIy = prof.cw / prof.tw

        If Cf1yIy <= 33 * prof.epsilon Then
            prof.ScF1y = 1
        ElseIf Cf1yIy <= 38 * prof.epsilon Then
            prof.ScF1y = 2
        ElseIf Cf1yIy < 42 * prof.epsilon Then
            prof.ScF1y = 3
        Else
            prof.ScF1y = 4
        End If

        If Cw2yIy < 33 * prof.epsilon Then
            prof.ScW = 1
        ElseIf Cw2yIy < 38 * prof.epsilon Then
            prof.ScW = 2
        ElseIf Cw2yIy < 42 * prof.epsilon Then
            prof.ScW = 3
        Else
            prof.ScW = 4
        End If

        If Cw2yIy < 72 * prof.epsilon Then
            prof.ScWy = 1
        ElseIf Cw2yIy < 83 * prof.epsilon Then
            prof.ScWy = 2
        ElseIf Cw2yIy < 124 * prof.epsilon Then
            prof.ScWy = 3
        Else
            prof.ScWy = 4

        End If

        If Cf1yIy < 72 * prof.epsilon Then
            prof.ScWz = 1
        ElseIf Cf1yIy < 83 * prof.epsilon Then
            prof.ScWz = 2
        ElseIf Cf1yIy < 124 * prof.epsilon Then
            prof.ScWz = 3
        Else
            prof.ScWz = 4

        End If

        If prof.ScWy < 2 And prof.ScF1y < 2 Then
            prof.ScMypos = 1
        ElseIf prof.ScWy < 3 And prof.ScF1y < 3 Then
            prof.ScMypos = 2
        ElseIf prof.ScWy < 4 And prof.ScF1y < 4 Then
            prof.ScMypos = 3
        Else
            prof.ScMypos = 4
        End If

        If prof.ScW < 2 And prof.ScF1y < 2 Then
            prof.ScN = 1
        ElseIf prof.ScW < 3 And prof.ScF1y < 3 Then
            prof.ScN = 2
        ElseIf prof.ScW < 4 And prof.ScF1y < 4 Then
            prof.ScN = 3
        Else
            prof.ScN = 4
        End If
        If prof.ScF1z < 2 And prof.ScWz < 2 Then
            prof.ScMz = 1
        ElseIf prof.ScF1z < 3 And prof.ScWz < 3 Then
            prof.ScMz = 2
        ElseIf prof.ScF1z < 4 And prof.ScWz < 4 Then
            prof.ScMz = 3
        Else
            prof.ScMz = 4
        End If

    End Sub

    Public Sub PrepareWriteProf100(ByRef prof As GlobalProfile.sProf)
        
        ' propRecord and capRecord are cleared and rebuilt on every call, so repeated calls never
        ' pile up lines.
        prof.propRecord.Clear()

        ' One Record is filled and added again for each line; Comment is only set for the two
        ' slenderness lines.
        Dim Record As GlobalVariables.sProfRecord

        Record.Symbol = "g = "
        Record.Value = Format(prof.g, "#0.0") & " kg/m"
        prof.propRecord.Add(Record)

        Record.Symbol = "Ax = "
        Record.Value = Format(prof.Ax, "#0") & " mm2"
        prof.propRecord.Add(Record)

        Record.Symbol = "Az = "
        Record.Value = Format(prof.Az, "#0") & " mm2"
        prof.propRecord.Add(Record)

        Record.Symbol = "Iy = "
        Record.Value = Format(prof.Iy, "0.000E+0") & " mm4"
        prof.propRecord.Add(Record)

        Record.Symbol = "Iz = "
        ' The Iz line shows stiz from CalcProf100, not prof.Iz.
        Record.Value = Format(prof.stiz, "0.000E+0") & " mm4"
        prof.propRecord.Add(Record)

        ' The last two capacity lines copy strings built by CalcProf100, which must therefore run
        ' first, or they show stale or empty text.
        prof.capRecord.Clear()
        Record.Symbol = "Material: "
        Record.Value = prof.MatName
        prof.capRecord.Add(Record)

        Record.Symbol = "fyk ="
        Record.Value = Format(prof.fyk, "#0") & " MPa"
        prof.capRecord.Add(Record)

        Record.Symbol = "Local buckling:"
        Record.Value = "DNV-RP ch 8.1.1:"
        prof.capRecord.Add(Record)

        Record.Symbol = prof.webSlendSymbol
        Record.Value = prof.webSlendValue
        Record.Comment = prof.webSlendComment
        prof.capRecord.Add(Record)
        Record.Symbol = prof.flangeSlendSymbol
        Record.Value = prof.flangeSlendValue
        Record.Comment = prof.flangeSlendComment
        prof.capRecord.Add(Record)


    End Sub
    ''' <summary>
    ''' Rebuilds only propRecord; capRecord keeps whatever it held. Areas use scientific format,
    ''' e.g. 5380 becomes "5.380E+3".
    ''' </summary>
    Public Sub PrepareWriteProf130(ByRef prof As GlobalProfile.sProf)
        prof.propRecord.Clear()

        Dim Record As GlobalVariables.sProfRecord

        Record.Symbol = "g = "
        Record.Value = Format(prof.g, "#0.0") & " kg/m"
        prof.propRecord.Add(Record)

        Record.Symbol = "Ax = "
        Record.Value = Format(prof.Ax, "0.000E+0") & " mm2"
        prof.propRecord.Add(Record)

        Record.Symbol = "Az = "
        Record.Value = Format(prof.Az, "0.000E+0") & " mm2"
        prof.propRecord.Add(Record)

        Record.Symbol = "Ix = "
        Record.Value = Format(prof.Ix, "0.000E+0") & " mm4"
        prof.propRecord.Add(Record)

        Record.Symbol = "Iy = "
        Record.Value = Format(prof.Iy, "0.000E+0") & " mm4"
        prof.propRecord.Add(Record)

        Record.Symbol = "Iz = "
        Record.Value = Format(prof.Iz, "0.000E+0") & " mm4"
        prof.propRecord.Add(Record)

    End Sub
    ''' <summary>
    ''' Same as PrepareWriteProf130 with an Ay line added before Az; capRecord is not touched.
    ''' </summary>
    Public Sub PrepareWriteProf140(ByRef prof As GlobalProfile.sProf)
        prof.propRecord.Clear()

        Dim Record As GlobalVariables.sProfRecord

        Record.Symbol = "g = "
        Record.Value = Format(prof.g, "#0.0") & " kg/m"
        prof.propRecord.Add(Record)

        Record.Symbol = "Ax = "
        Record.Value = Format(prof.Ax, "0.000E+0") & " mm2"
        prof.propRecord.Add(Record)

        Record.Symbol = "Ay = "
        Record.Value = Format(prof.Ay, "0.000E+0") & " mm2"
        prof.propRecord.Add(Record)

        Record.Symbol = "Az = "
        Record.Value = Format(prof.Az, "0.000E+0") & " mm2"
        prof.propRecord.Add(Record)

        Record.Symbol = "Ix = "
        Record.Value = Format(prof.Ix, "0.000E+0") & " mm4"
        prof.propRecord.Add(Record)

        Record.Symbol = "Iy = "
        Record.Value = Format(prof.Iy, "0.000E+0") & " mm4"
        prof.propRecord.Add(Record)

        Record.Symbol = "Iz = "
        Record.Value = Format(prof.Iz, "0.000E+0") & " mm4"
        prof.propRecord.Add(Record)

    End Sub

End Module
