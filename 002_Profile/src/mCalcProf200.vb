Imports Globals
Imports Globals.GlobalProfile200
Imports Globals.GlobalProfile
Imports Globals.GlobalConstants
Imports Globals.GlobalMaterial
Imports System.Math

''' <summary>
''' Every routine here takes the profile record ByRef and writes its results back into it, so the
''' caller's record changes in place. ConvertProf200 must run before a CalcProf routine, which reads
''' h, tw and the flange fields, and a CalcProf routine must run before a PrepareWrite routine,
''' which prints the slenderness strings it sets.
''' </summary>
Public Module mCalcProf200

#Region "Convert"

    ''' <summary>
    ''' Copies the raw inputs from dimRecord by position into named dimensions and builds the
    ''' display name. The index order differs per id: index 2 is b2 for 202 but tw for 201. An id
    ''' not listed leaves the record unchanged.
    ''' </summary>
    Public Sub ConvertProf200(ByRef prof As sProf)

        Select Case prof.Id

            Case GlobalProfile200.Pid.Prof201
                prof.h = prof.dimRecord(0).inp
                prof.b1 = prof.dimRecord(1).inp
                prof.tw = prof.dimRecord(2).inp
                prof.tf1 = prof.dimRecord(3).inp
                ' Equal flanges: the second flange copies the first, so later code that reads b2
                ' and tf2 works the same as for two-flange inputs.
                prof.b2 = prof.b1
                prof.tf2 = prof.tf1
                prof.Name = "IGA " & prof.h & "x" & prof.b1 & "x" & prof.tw & "x" & prof.tf1

            Case GlobalProfile200.Pid.Prof202
                prof.h = prof.dimRecord(0).inp
                prof.b1 = prof.dimRecord(1).inp
                prof.b2 = prof.dimRecord(2).inp
                prof.tw = prof.dimRecord(3).inp
                prof.tf1 = prof.dimRecord(4).inp
                prof.tf2 = prof.dimRecord(5).inp
                ' Both flange widths and thicknesses are joined with slashes, e.g. h=400, b1=200,
                ' b2=300, tw=10, tf1=15, tf2=20 gives "IGB 400x200/300x10x15/20". Numbers use
                ' their default string form with no rounding.
                prof.Name = "IGB " & prof.h & "x" & prof.b1 & "/" & prof.b2 & "x" & prof.tw &
                            "x" & prof.tf1 & "/" & prof.tf2

            Case GlobalProfile200.Pid.Prof210
                prof.h = prof.dimRecord(0).inp
                prof.b1 = prof.dimRecord(1).inp
                prof.b2 = prof.b1
                prof.tw = prof.dimRecord(2).inp
                prof.tf1 = prof.dimRecord(3).inp
                prof.tf2 = prof.tf1
                prof.Name = "CGA " & prof.h & "x" & prof.b1 & "x" & prof.tw & "x" & prof.tf1

            Case GlobalProfile200.Pid.Prof220
                prof.h = prof.dimRecord(0).inp
                prof.b1 = prof.dimRecord(1).inp
                prof.b2 = prof.b1
                prof.tw = prof.dimRecord(2).inp
                prof.tf1 = prof.dimRecord(3).inp
                prof.tf2 = prof.tf1
                prof.Name = "BGA " & Prof220.h & "x" & Prof220.b1 & "x" & Prof220.tw & "x" & Prof220.tf1

            Case GlobalProfile200.Pid.Prof221
                prof.h = prof.dimRecord(0).inp
                prof.b1 = prof.dimRecord(1).inp
                prof.b2 = prof.b1
                prof.tw = prof.dimRecord(2).inp
                prof.tf1 = prof.dimRecord(3).inp
                prof.tf2 = prof.tf1
                ' The fifth input a is read only for this id among the two-flange profiles;
                ' CalcProf220 uses a as the inset of each web from the flange edge.
                prof.a = prof.dimRecord(4).inp
                prof.Name = "BGB " & Prof221.h & "x" & Prof221.b1 & "x" & Prof221.tw & "x" & Prof221.tf1

            Case GlobalProfile200.Pid.Prof230
                prof.h = prof.dimRecord(0).inp
                prof.b = prof.dimRecord(1).inp
                prof.tw = prof.dimRecord(2).inp
                prof.tf = prof.dimRecord(3).inp
                prof.a = prof.dimRecord(4).inp
                ' This profile uses the single-flange fields b, tf and a; b1 and tf1 are zeroed,
                ' clearing any value they held from an earlier profile on the same record.
                prof.b1 = 0.0
                prof.tf1 = 0.0
                prof.Name = "LG " & prof.h & "x" & prof.b & "x" & prof.tw & "x" & prof.tf & "/" & prof.a

            Case GlobalProfile200.Pid.Prof232
                prof.h = prof.dimRecord(0).inp
                prof.b = prof.dimRecord(1).inp
                prof.tw = prof.dimRecord(2).inp
                prof.tf = prof.dimRecord(3).inp
                prof.Name = "TG " & prof.h & "x" & prof.b & "x" & prof.tw & "x" & prof.tf

            ' A flat bar needs only height and thickness; its width b, which CalcProf300 and the
            ' drawing read, is the thickness.
            Case GlobalProfile200.Pid.Prof301
                prof.h = prof.dimRecord(0).inp
                prof.t = prof.dimRecord(1).inp
                prof.b = prof.t
                prof.Name = "Fb " & prof.h & "x" & prof.t

        End Select

    End Sub

#End Region

#Region "Profile 210"

    ''' <summary>
    ''' Builds the section from three stacked rectangles (bottom flange, web, top flange) measured
    ''' upward from z = 0, then lets CalcRect derive the section properties from that list.
    ''' </summary>
    Public Sub CalcProf210(ByRef prof As sProf)

        ' The root radius is taken as 0.4 times the web thickness, e.g. tw = 10 gives r = 4; it
        ' shortens the clear web height cw and the flange outstands cf1 and cf2.
        prof.r = 0.4 * prof.tw
        prof.hw = prof.h - prof.tf1 - prof.tf2
        ' Example: h=300, tf1=tf2=15, r=4 gives hw=270 and cw=262.
        prof.cw = prof.h - prof.tf1 - prof.tf2 - 2.0 * prof.r
        ' Outstand from the web face less the radius: b1=200, r=4, tw=10 gives cf1 = 100 - 4 - 5 =
        ' 91.
        prof.cf1 = prof.b1 / 2.0 - prof.r - prof.tw / 2.0
        prof.cf2 = prof.b2 / 2.0 - prof.r - prof.tw / 2.0

        ' Rect below neutral axis
        prof.Rect.Clear()

        ' sRect holds width b, height h and its lower-left corner (y, z), with y measured from the
        ' vertical centre line and z upward from the section bottom.
        Dim rect As sRect
        rect.b = prof.b1
        rect.h = prof.tf1
        rect.y = -prof.b1 / 2.0
        rect.z = 0.0
        prof.Rect.Add(rect)

        ' The filled rectangle is a value copied into the list by Add, so the same variable can be
        ' refilled for the next rectangle without changing the one already stored.
        rect.b = prof.tw
        rect.h = prof.h - prof.tf1 - prof.tf2
        rect.y = -prof.b1 / 2.0
        rect.z = prof.tf1
        prof.Rect.Add(rect)

        ' The top flange starts at h - tf2, so its upper edge lands exactly at z = h.
        rect.b = prof.b2
        rect.h = prof.tf2
        rect.y = -prof.b2 / 2.0
        rect.z = prof.h - prof.tf2
        prof.Rect.Add(rect)

        ' CalcRect's result replaces prof, so everything it derives from the rectangles becomes
        ' part of the caller's record.
        prof = CalcRect(prof)

    End Sub

#End Region

#Region "Profile 202"

    ''' <summary>
    ''' Builds an I-section with possibly unequal flanges from three rectangles, each centred on the
    ''' vertical axis. It then sets stiz and Az and adds the web and flange slenderness checks.
    ''' </summary>
    Public Sub CalcProf202(ByRef prof As sProf)

        prof.r = 0.4 * prof.tw
        prof.hw = prof.h - prof.tf1 - prof.tf2
        prof.cw = prof.h - prof.tf1 - prof.tf2 - 2.0 * prof.r
        prof.cf1 = prof.b1 / 2.0 - prof.r - prof.tw / 2.0
        prof.cf2 = prof.b2 / 2.0 - prof.r - prof.tw / 2.0

        ' Rect below neutral axis
        prof.Rect.Clear()

        Dim rect As sRect
        rect.b = prof.b1
        rect.h = prof.tf1
        rect.y = -prof.b1 / 2.0
        rect.z = 0.0
        prof.Rect.Add(rect)

        rect.b = prof.tw
        rect.h = prof.h - prof.tf1 - prof.tf2
        rect.y = -prof.tw / 2.0
        rect.z = prof.tf1
        prof.Rect.Add(rect)

        rect.b = prof.b2
        rect.h = prof.tf2
        rect.y = -prof.b2 / 2.0
        rect.z = prof.h - prof.tf2
        prof.Rect.Add(rect)

        ' stiz and Az are assigned after CalcRect, so these values are the ones kept in the record
        ' even if CalcRect also writes them.
        prof = CalcRect(prof)

        ' Second moment of area of the bottom flange about the vertical axis; b1=200, tf1=15 gives
        ' 1.0E+7.
        prof.stiz = prof.tf1 * prof.b1 ^ 3.0 / 12.0
        ' Shear area counts only the web between the flanges: tw=10, h=300, tf1=tf2=15 gives 2700.
        prof.Az = prof.tw * (prof.h - prof.tf1 - prof.tf2)

        'Section Class
        Dim slen As Single

        'Web
        slen = 42.0 * prof.tw * prof.epsilon
        ' Limit 42·tw·epsilon; with tw=10 and epsilon=1 it is 420, so hw=270 reports "OK". The
        ' test is strict, so hw equal to the limit reports "NOK". The limit is shown to one
        ' decimal, hw unformatted.
        prof.webSlendSymbol = "Web: hw=" & prof.hw
        prof.webSlendValue = "<=" & Format(slen, "#0.0")
        If prof.hw < slen Then
            prof.webSlendComment = "OK"
        Else
            prof.webSlendComment = "NOK"
        End If

        'Flange
        slen = 15.0 * prof.tf2 * prof.epsilon
        ' Only the top flange is checked, with limit 15·tf2·epsilon; tf2=15 and epsilon=1 give 225
        ' against cf2=91. The bottom outstand cf1 is not tested.
        prof.flangeSlendSymbol = "Flange: c=" & prof.cf2
        prof.flangeSlendValue = "<=" & Format(slen, "#0.0")
        If prof.cf2 < slen Then
            prof.flangeSlendComment = "OK"
        Else
            prof.flangeSlendComment = "NOK"
        End If

    End Sub

#End Region

#Region "Profile 230"

    ''' <summary>
    ''' Builds a web rectangle from the bottom and one flange on top shifted sideways by a, runs
    ''' CalcRect, then adds centroid offsets, polar and torsion constants and slenderness checks.
    ''' </summary>
    Public Sub CalcProf230(ByRef prof As sProf)

        prof.r = 0.4 * prof.tw
        prof.hw = prof.h - prof.tf
        ' The flange outstand on the long side of the web: b=100, a=20, tw=10 gives c=70.
        prof.c = prof.b - prof.a - prof.tw

        ' Rect below neutral axis
        prof.Rect.Clear()

        Dim rect As sRect
        rect.b = prof.tw
        rect.h = prof.h - prof.tf
        rect.y = -prof.tw / 2.0
        rect.z = 0.0
        prof.Rect.Add(rect)

        rect.b = prof.b
        rect.h = prof.tf
        ' The flange's left edge sits a plus half the web left of the web centre line, so it
        ' projects a past the web on that side and b - a - tw on the other, 20 and 70 in the
        ' example above.
        rect.y = -prof.a - prof.tw / 2.0
        rect.z = prof.h - prof.tf
        prof.Rect.Add(rect)

        prof = CalcRect(prof)

        ' Section axis to bounding box
        prof.ey = prof.eyel
        prof.ez = prof.ezel
        prof.cy = prof.eyel + prof.tw / 2.0

        ' Neutral axis to bounding box
        prof.Ip = prof.Iy + prof.Iz + prof.Ax * (prof.ey ^ 2.0 + prof.ez ^ 2.0)

        ' Sum of b·t³/3 over flange and web: b=100, tf=10, hw=190, tw=8 gives (100000 + 97280)/3 =
        ' 65760.
        prof.It = ((prof.b * prof.tf ^ 3.0 + prof.hw * prof.tw ^ 3.0) / 3.0)

        'Section Class
        Dim slen As Single

        'Web
        slen = 42.0 * prof.tw * prof.epsilon
        prof.webSlendSymbol = "Web: hw=" & prof.hw
        prof.webSlendValue = "<=" & Format(slen, "#0.0")
        If prof.hw < slen Then
            prof.webSlendComment = "OK"
        Else
            prof.webSlendComment = "NOK"
        End If

        'Flange
        slen = 14.0 * prof.tf * prof.epsilon
        ' The flange limit here is 14·tf·epsilon, tighter than the 15 in CalcProf202; tf=10,
        ' epsilon=1 gives 140 against c=70.
        prof.flangeSlendSymbol = "Flange: c=" & prof.c
        prof.flangeSlendValue = "<=" & Format(slen, "#0.0")
        If prof.c < slen Then
            prof.flangeSlendComment = "OK"
        Else
            prof.flangeSlendComment = "NOK"
        End If

    End Sub

#End Region

#Region "Profile 232"

    ''' <summary>
    ''' T-section: a web rectangle from the bottom and a flange centred on top, run through the same
    ''' steps as CalcProf230.
    ''' </summary>
    Public Sub CalcProf232(ByRef prof As sProf)

        prof.r = 0.4 * prof.tw
        prof.hw = prof.h - prof.tf
        ' Half the flange less half the web: b=150, tw=10 gives c=70.
        prof.c = prof.b / 2.0 - prof.tw / 2.0

        ' Rect below neutral axis
        prof.Rect.Clear()

        Dim rect As sRect
        rect.b = prof.tw
        rect.h = prof.h - prof.tf
        rect.y = -prof.tw / 2.0
        rect.z = 0.0
        prof.Rect.Add(rect)

        rect.b = prof.b
        rect.h = prof.tf
        rect.y = -prof.b / 2.0
        rect.z = prof.h - prof.tf
        prof.Rect.Add(rect)

        prof = CalcRect(prof)

        ' Section axis to bounding box
        prof.ey = prof.eyel
        prof.ez = prof.ezel
        ' Both rectangles are centred on the vertical axis, so no sideways offset is reported.
        prof.cy = 0.0

        ' Shear area
        prof.Az = prof.tw * (prof.h - prof.tf / 2.0)

        ' Neutral axis to bounding box
        prof.Ip = prof.Iy + prof.Iz + prof.Ax * (prof.ey ^ 2.0 + prof.ez ^ 2.0)

        ' hw = h - tf runs the web up to the flange underside, so the two strips do not overlap in
        ' the sum.
        prof.It = ((prof.b * prof.tf ^ 3.0 + prof.hw * prof.tw ^ 3.0) / 3.0)

        'Section Class
        Dim slen As Single

        'Web
        slen = 42.0 * prof.tw * prof.epsilon
        prof.webSlendSymbol = "Web: hw=" & prof.hw
        prof.webSlendValue = "<=" & Format(slen, "#0.0")
        If prof.hw < slen Then
            prof.webSlendComment = "OK"
        Else
            prof.webSlendComment = "NOK"
        End If

        'Flange
        slen = 14.0 * prof.tf * prof.epsilon
        prof.flangeSlendSymbol = "Flange: c=" & prof.c
        prof.flangeSlendValue = "<=" & Format(slen, "#0.0")
        If prof.c < slen Then
            prof.flangeSlendComment = "OK"
        Else
            prof.flangeSlendComment = "NOK"
        End If

    End Sub

#End Region

#Region "Profile 220"

    ''' <summary>
    ''' Two-web section: bottom flange, two webs inset by a from each flange edge, and top flange,
    ''' giving CalcRect four rectangles.
    ''' </summary>
    Public Sub CalcProf220(ByRef prof As sProf)

        prof.r = 0.4 * prof.tw
        prof.hw = prof.h - prof.tf1 - prof.tf2
        prof.cw = prof.h - prof.tf1 - prof.tf2 - 2.0 * prof.r
        prof.cf1 = prof.b1 / 2.0 - prof.r - prof.tw / 2.0
        prof.cf2 = prof.b2 / 2.0 - prof.r - prof.tw / 2.0

        ' Save profile 200
        Prof200 = prof

        ' Rect below neutral axis
        prof.Rect.Clear()

        Dim rect As sRect
        rect.b = prof.b1
        rect.h = prof.tf1
        rect.y = -prof.b1 / 2.0
        rect.z = 0.0
        prof.Rect.Add(rect)

        rect.b = prof.tw
        rect.h = prof.h - prof.tf1 - prof.tf2
        ' Left web starts a in from the left edge; the right web's corner at b1/2 - tw - a puts
        ' its outer face a in from the right edge. b1=300, tw=10, a=20 gives webs from -130 to
        ' -120 and 120 to 130.
        rect.y = -prof.b1 / 2.0 + prof.a
        rect.z = prof.tf1
        prof.Rect.Add(rect)

        rect.b = prof.tw
        rect.h = prof.h - prof.tf1 - prof.tf2
        rect.y = prof.b1 / 2.0 - prof.tw - prof.a
        rect.z = prof.tf1
        prof.Rect.Add(rect)

        rect.b = prof.b2
        rect.h = prof.tf2
        rect.y = -prof.b2 / 2.0
        rect.z = prof.h - prof.tf2
        prof.Rect.Add(rect)

        prof = CalcRect(prof)

    End Sub

#End Region

#Region "Prepare Write"

    ''' <summary>
    ''' Fills propRecord with weight, area, shear area and inertias, and capRecord with material,
    ''' yield strength and slenderness rows. Both lists are cleared first, so each call replaces the
    ''' previous output.
    ''' </summary>
    Public Sub PrepareWriteProf202(ByRef prof As sProf)

        prof.propRecord.Clear()
        Dim profRecord As GlobalVariables.sProfRecord
        profRecord.Symbol = "g = "
        profRecord.Value = Format(prof.g, "#0.0") & " kg/m"
        prof.propRecord.Add(profRecord)

        profRecord.Symbol = "Ax = "
        profRecord.Value = Format(prof.Ax, "#0") & " mm2"
        prof.propRecord.Add(profRecord)

        profRecord.Symbol = "Az = "
        profRecord.Value = Format(prof.Az, "#0") & " mm2"
        prof.propRecord.Add(profRecord)

        profRecord.Symbol = "Iy = "
        ' Scientific format with three decimals, e.g. 12345678 shows as 1.235E+7.
        profRecord.Value = Format(prof.Iy, "0.000E+0") & " mm4"
        prof.propRecord.Add(profRecord)

        profRecord.Symbol = "Iz = "
        profRecord.Value = Format(prof.Iz, "0.000E+0") & " mm4"
        prof.propRecord.Add(profRecord)

        'Capacity
        prof.capRecord.Clear()
        profRecord.Symbol = "Material: "
        profRecord.Value = prof.MatName
        prof.capRecord.Add(profRecord)
        profRecord.Symbol = "fyk ="
        profRecord.Value = Format(prof.fyk, "#0") & " MPa"
        prof.capRecord.Add(profRecord)

        'Group Class
        profRecord.Symbol = "Local buckling:"
        profRecord.Value = "DNV-RP ch 8.1.1:"
        prof.capRecord.Add(profRecord)
        ' Comment is first set on this row; the earlier rows never set it.
        profRecord.Symbol = prof.webSlendSymbol
        profRecord.Value = prof.webSlendValue
        profRecord.Comment = prof.webSlendComment
        prof.capRecord.Add(profRecord)
        ' The flange row overwrites the Comment left from the web row.
        profRecord.Symbol = prof.flangeSlendSymbol
        profRecord.Value = prof.flangeSlendValue
        profRecord.Comment = prof.flangeSlendComment
        prof.capRecord.Add(profRecord)

    End Sub

    ''' <summary>
    ''' Same layout as PrepareWriteProf202 plus ez, It and Ip. cy is listed only for id 230;
    ''' CalcProf232 leaves it at zero.
    ''' </summary>
    Public Sub PrepareWriteProf230(ByRef prof As sProf)

        prof.propRecord.Clear()
        Dim profRecord As GlobalVariables.sProfRecord
        profRecord.Symbol = "g ="
        profRecord.Value = Format(prof.g, "#0.0") & " kg/m"
        prof.propRecord.Add(profRecord)

        If prof.Id = GlobalProfile200.Pid.Prof230 Then
            profRecord.Symbol = "cy = "
            profRecord.Value = Format(prof.cy, "#0.0") & " mm"
            prof.propRecord.Add(profRecord)
        End If

        profRecord.Symbol = "ez = "
        profRecord.Value = Format(prof.ez, "#0.0") & " mm"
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

        profRecord.Symbol = "Iz = "
        profRecord.Value = Format(prof.Iz, "0.000E+0") & " mm4"
        prof.propRecord.Add(profRecord)

        profRecord.Symbol = "It = "
        profRecord.Value = Format(prof.It, "0.000E+0") & " mm4"
        prof.propRecord.Add(profRecord)

        profRecord.Symbol = "Ip = "
        profRecord.Value = Format(prof.Ip, "0.000E+0") & " mm4"
        prof.propRecord.Add(profRecord)

        'Capacity
        prof.capRecord.Clear()
        Dim capRecord As GlobalVariables.sProfRecord
        capRecord.Symbol = "Material: "
        capRecord.Value = prof.MatName
        prof.capRecord.Add(capRecord)
        capRecord.Symbol = "fyk ="
        capRecord.Value = Format(prof.fyk, "#0") & " MPa"
        prof.capRecord.Add(capRecord)

        'Group Class
        capRecord.Symbol = "Local buckling:"
        capRecord.Value = "DNV-RP ch 8.1.1:"
        prof.capRecord.Add(capRecord)
        capRecord.Symbol = prof.webSlendSymbol
        capRecord.Value = prof.webSlendValue
        capRecord.Comment = prof.webSlendComment
        prof.capRecord.Add(capRecord)
        capRecord.Symbol = prof.flangeSlendSymbol
        capRecord.Value = prof.flangeSlendValue
        capRecord.Comment = prof.flangeSlendComment
        prof.capRecord.Add(capRecord)

    End Sub

#End Region

End Module
