Imports Globals.GlobalProfile
Imports Globals.GlobalMaterial
Imports Globals.GlobalVariables
Imports Globals.GlobalParameter

Public Module mCalcProf160
    Public Sub CalcProf160(ByRef prof As sProf)
        Dim sthw, stb As Single

        'expressed in cm
        With prof
            ' Ids 161 to 164 use the stored flange and web dimensions as given, Id 165 is first
            ' turned into an equivalent L, and any other Id leaves prof unchanged inside the With
            ' block.
            If prof.Id >= 161 And prof.Id <= 164 Then
                ' Weight per length is area times the MatSteel density divided by 1000000; for
                ' example Ax = 1000 and dens = 7850 give g = 7.85.
                prof.g = prof.Ax * MatSteel.dens / 1000000
                ' A zero cy is computed here from the flange's first moment about the web centre
                ' line. For example, b = 100, tf = 10, tw = 10 and Ax = 1900 give ey =
                ' 100*10*45/1900 ≈ 23.7 and cy ≈ 28.7.
                If prof.cy = 0 Then
                    prof.ey = prof.b * prof.tf * (prof.b / 2 - prof.tw / 2) / prof.Ax
                    prof.cy = prof.ey + prof.tw / 2
                End If
                ' ez relies on cz already being filled in by the caller, hw leaves out the flange
                ' thickness, and c is the flange outstand beyond the web.
                prof.ez = prof.h - prof.cz
                prof.hw = prof.h - prof.tf
                prof.c = prof.b - prof.tw

                prof.Az = prof.tw * prof.h
                ' The parallel-axis term adds Ax times the squared offsets ey and ez to Iy + Iz;
                ' Id 163 takes it again below, once its own Iz is set.
                prof.Ip = prof.Iy + prof.Iz + prof.Ax * (prof.ey ^ 2 + prof.ez ^ 2)
                ' Torsion constant as the sum of thin-rectangle terms, length times thickness
                ' cubed over 3, for the flange and the web.
                prof.It = (prof.b * prof.tf ^ 3 + prof.hw * prof.tw ^ 3) / 3

                ' Only Id 163 replaces Iz with the sum of flange and web rectangles taken about
                ' the centroid line cy.
                If prof.Id = 163 Then
                    'W section
                    prof.Iz = (prof.tf * prof.b ^ 3 + prof.hw * prof.tw ^ 3) / 12 + prof.b * prof.tf * (prof.b / 2 - prof.cy) ^ 2 + prof.hw * prof.tw * (prof.cy - prof.tw / 2) ^ 2
                    prof.Ip = prof.Iy + prof.Iz + prof.Ax * (prof.ey ^ 2 + prof.ez ^ 2)
                End If

                'sort as per code standard
                prof.bmax = prof.b
                prof.hmax = prof.h

                prof.bucklingCurveY = "b"
                prof.bucklingCurveZ = "b"
                '---------------------------------------------
                'LOCAL BUCKLING CALCULATION STARTS HERE
                '---------------------------------------------

                sthw = 42 * prof.tw * prof.epsilon
                ' The web limit is 42*tw*epsilon; for example tw = 10 and epsilon = 1 give
                ' "<=420.0", while hw is shown as stored, without formatting.
                prof.webSlendSymbol = "Web: hw=" & prof.hw
                prof.webSlendValue = "<=" & Format(sthw, "#0.0")

                ' The comparison is strict, so an hw exactly equal to the limit is marked NOK.
                If prof.hw < sthw Then
                    prof.webSlendComment = "OK"
                Else
                    prof.webSlendComment = "NOK"
                End If

                ' The flange limit is 15*tf*epsilon; for example tf = 10 and epsilon = 0.81 give
                ' 121.5.
                stb = 15 * prof.tf * prof.epsilon
                prof.flangeSlendSymbol = "Flange: c=" & prof.c
                prof.flangeSlendValue = "<=" & Format(stb, "#0.0")

                If prof.c < stb Then
                    prof.flangeSlendComment = "OK"
                Else
                    prof.flangeSlendComment = "NOK"
                End If
            ElseIf prof.Id = 165 Then
                prof.g = prof.Ax * MatSteel.dens / 1000000
                ' convert to an L
                prof.b = prof.c + prof.tw - 0.45 * prof.r
                ' tf is chosen so the L keeps the area Ax: (b - tw)*tf = Ax - h*tw. For example Ax
                ' = 2000, h = 100, tw = 10 and b = 90 give tf = 1000/80 = 12.5. The step needs b
                ' greater than tw.
                prof.tf = (prof.Ax - prof.h * prof.tw) / (prof.b - prof.tw)

                prof.hw = prof.h - prof.tf

                prof.Az = prof.tw * prof.h
                ' ez is the sum of the flange first moment (centroid at h - tf/2) and the web
                ' first moment (centroid at hw/2), divided by Ax.
                prof.ez = (prof.b * prof.tf * (prof.h - prof.tf / 2) + prof.hw * prof.hw / 2 * prof.tw) / prof.Ax
                prof.ey = prof.b * prof.tf * (prof.b / 2 - prof.tw / 2) / prof.Ax
                ' Unlike Ids 161 to 164, cy is always recomputed here, so any stored cy is
                ' overwritten, and Iz is computed before Ip uses it.
                prof.cy = prof.ey + prof.tw / 2
                prof.Iz = (prof.tf * prof.b ^ 3 + prof.hw * prof.tw ^ 3) / 12 + prof.b * prof.tf * (prof.b / 2 - prof.cy) ^ 2 + prof.hw * prof.tw * (prof.cy - prof.tw / 2) ^ 2
                prof.Ip = prof.Iy + prof.Iz + prof.Ax * (prof.ey ^ 2 + prof.ez ^ 2)
                Dim a As Single
                Dim b As Single
                Dim c As Single
                Dim It1 As Single
                a = prof.b * prof.tf ^ 3 / 12
                b = prof.tf * prof.b ^ 3 / 12
                c = b + a
                ' It1 scales staf to the fourth power by the sum of the flange's two rectangle
                ' second moments, a and b; the web then adds its thin-rectangle term.
                It1 = 0.0231 * prof.staf ^ 4 / c
                prof.It = It1 + prof.hw * prof.tw ^ 3 / 3
                'sort as per code standard
                prof.bmax = prof.b
                prof.hmax = prof.h

                prof.bucklingCurveY = "b"
                prof.bucklingCurveZ = "b"
                '---------------------------------------------
                'LOCAL BUCKLING CALCULATION STARTS HERE
                '---------------------------------------------

                sthw = 42 * prof.tw * prof.epsilon
                prof.webSlendSymbol = "Web: hw=" & Format(prof.hw, "#0.0")
                prof.webSlendValue = "<=" & Format(sthw, "#0.0")


                If prof.hw < sthw Then
                    prof.webSlendComment = "OK"
                Else
                    prof.webSlendComment = "NOK"
                End If

                ' Id 165 shows only the web check; its flange texts are always left blank.
                prof.flangeSlendSymbol = ""
                prof.flangeSlendValue = ""

                If prof.c < sthw Then
                    prof.flangeSlendComment = ""
                Else
                    prof.flangeSlendComment = ""
                End If
            End If

        End With
        ' These shared texts are set on every call whatever the Id, and they read the global sthw,
        ' not the local limit computed above; any responsestiff not listed leaves a single space.
        webcontrol = " "
        Select Case responsestiff
            Case 0, 1, 2, 3, 6, 7, 8, 9
                webslend = Globals.GlobalParameter.sthw
                webcontrol = "Web: hw = " & Format(webslend, "0.0") & " <= " & Format(weblimit, "0.0")
        End Select

        ' Local torsional buckling
        flangecontrol = " "
        ' For cases 0 and 1 the outstand is stb minus sttw; cases 2, 3 and 9 halve it. For example
        ' stb = 200 and sttw = 10 give 190 or 95, and other cases keep a single space.
        Select Case responsestiff
            Case 0 To 1
                flangeslend = Globals.GlobalParameter.stb - sttw
                flangecontrol = "Flange: c = " & Format(flangeslend, "0.0") & " <= " & Format(flangelimit, "0.0")
            Case 2 To 3
                flangeslend = (Globals.GlobalParameter.stb - sttw) / 2
                flangecontrol = "Flange: c = " & Format(flangeslend, "0.0") & " <= " & Format(flangelimit, "0.0")
            Case 9
                flangeslend = (Globals.GlobalParameter.stb - sttw) / 2
                flangecontrol = "Flange: c = " & Format(flangeslend, "0.0") & " <= " & Format(flangelimit, "0.0")
        End Select
    End Sub

    ''' <summary>
    ''' Rebuilds the dimension, property and capacity record lists from the values CalcProf160
    ''' stored in prof, so it must run after that routine.
    ''' </summary>
    Public Sub PrepareWriteProf160(ByRef prof As sProf)
        Dim record As sProfRecord


        With prof
            ' Ids below 165 list their own dimensions, while Id 165 lists its input dimensions
            ' followed by those of the equivalent L.
            If prof.Id < 165 Then

                prof.dimRecord.Clear()


                record.Symbol = "h =" : record.Value = Format(prof.h, "#0") & " mm"
                prof.dimRecord.Add(record)


                record.Symbol = "b =" : record.Value = Format(prof.b, "#0") & " mm"
                prof.dimRecord.Add(record)

                record.Symbol = "tw =" : record.Value = Format(prof.tw, "#0.0") & " mm"
                prof.dimRecord.Add(record)

                ' Only Ids 163 and 164 list a flange thickness.
                If prof.Id = 163 Or prof.Id = 164 Then
                    record.Symbol = "tf =" : record.Value = Format(prof.tf, "#0.0") & " mm"
                    prof.dimRecord.Add(record)
                End If

                ' The radius row shows r1, not the r used in the Id 165 conversion.
                record.Symbol = "r =" : record.Value = Format(prof.r1, "#0.0") & " mm"
                prof.dimRecord.Add(record)

                record.Symbol = "cy =" : record.Value = Format(prof.cy, "#0.0") & " mm"
                prof.dimRecord.Add(record)

                record.Symbol = "ez =" : record.Value = Format(prof.ez, "#0.0") & " mm"
                prof.dimRecord.Add(record)
            Else
                prof.dimRecord.Clear()

                record.Symbol = "h =" : record.Value = Format(prof.h, "#0") & " mm"
                prof.dimRecord.Add(record)
                record.Symbol = "tw =" : record.Value = Format(prof.tw, "#0.0") & " mm"
                prof.dimRecord.Add(record)
                record.Symbol = "c =" : record.Value = Format(prof.c, "#0.0") & " mm"
                prof.dimRecord.Add(record)
                ' A row with a blank symbol separates the input dimensions from the equivalent-L
                ' values below it.
                record.Symbol = " " : record.Value = "Convert to L"
                prof.dimRecord.Add(record)
                record.Symbol = "B =" : record.Value = Format(prof.b, "#0.0") & " mm"
                prof.dimRecord.Add(record)
                record.Symbol = "tf =" : record.Value = Format(prof.tf, "#0.0") & " mm"
                prof.dimRecord.Add(record)
                record.Symbol = "cy =" : record.Value = Format(prof.cy, "#0.0") & " mm"
                prof.dimRecord.Add(record)
                record.Symbol = "ez =" : record.Value = Format(prof.ez, "#0.0") & " mm"
                prof.dimRecord.Add(record)
            End If

            prof.propRecord.Clear()
            record.Symbol = "g =" : record.Value = Format(prof.g, "#0.0") + " kg/m"
            prof.propRecord.Add(record)
            record.Symbol = "Ax = " : record.Value = Format(prof.Ax, "#0") & " mm2"
            prof.propRecord.Add(record)
            record.Symbol = "Az = " : record.Value = Format(prof.Az, "#0") & " mm2"
            prof.propRecord.Add(record)

            ' Second moments and torsion constants use scientific format because their values span
            ' many orders of magnitude.
            record.Symbol = "Iy = " : record.Value = Format(prof.Iy, "0.000E+0") & " mm4"
            prof.propRecord.Add(record)
            record.Symbol = "Iz = " : record.Value = Format(prof.Iz, "0.000E+0") & " mm4"
            prof.propRecord.Add(record)
            record.Symbol = "It = " : record.Value = Format(prof.It, "0.000E+0") & " mm4"
            prof.propRecord.Add(record)
            record.Symbol = "Ip = " : record.Value = Format(prof.Ip, "0.000E+0") & " mm4"
            prof.propRecord.Add(record)


            prof.capRecord.Clear()
            Dim crec As sProfRecord

            crec.Symbol = "Material: " : crec.Value = prof.MatName
            prof.capRecord.Add(crec)
            crec.Symbol = "fyk =" : crec.Value = Format(prof.fyk, "#0") & " MPa"
            prof.capRecord.Add(crec)

            crec.Symbol = "Local buckling:" : crec.Value = "DNV-RP ch 8.1.1:"
            prof.capRecord.Add(crec)
            ' The web and flange rows copy the texts set by CalcProf160; for an Id outside 161 to
            ' 165 they keep whatever prof already held.
            crec.Symbol = prof.webSlendSymbol : crec.Value = prof.webSlendValue : crec.Comment = prof.webSlendComment
            prof.capRecord.Add(crec)
            crec.Symbol = prof.flangeSlendSymbol : crec.Value = prof.flangeSlendValue : crec.Comment = prof.flangeSlendComment
            prof.capRecord.Add(crec)

        End With

    End Sub

End Module
