Option Explicit On
Imports System.Drawing
Imports System.Drawing.Drawing2D        'For matrix transformation
Imports System.Drawing.Text
Imports System.Math
Imports System.Windows.Forms
Imports Globals.GlobalParameter
Imports Globals.GlobalWritePrint
Imports Globals.GlobalMain
Imports Globals.GlobalStipla
Imports Globals.GlobalSetupStipla
Public Class cDrawStipla
    Inherits cDrawUtility

    Sub New()
        MyBase.New()
    End Sub

    Sub New(ByVal bmA As Bitmap, ByVal FontSZ As Integer, ByVal g As Graphics)
        MyBase.New(bmA, FontSZ, g)
    End Sub

    ''' <summary>
    ''' Draws the single-plate sketch with a text column on the left. The steps run in a fixed
    ''' order: reset, pick the scale, write the text in unshifted bitmap coordinates, move the
    ''' origin to the plate centre, then draw the plate. The text must come before the translate,
    ''' because the translate moves everything drawn afterwards.
    ''' </summary>
    Sub DrawDnvP1(ByVal dnv As sStipla)
        PrepareDrawBasic() ' Prepare drawing of Plate in the Center and Dim text to the left
        Dim YtextScale As Single = 4 * Ext40    'Height of Dim.text
        ' Pixels per millimetre across the plate length, after reserving 4*Ext40 for dimension
        ' text. For example, 600 px left over and l = 3000 mm give ScX = 0.2.
        ScX = (bmpA.Width - YtextScale) / dnv.l   'Scale Plate in X-direction
        ScY = (bmpA.Height - YtextScale) / dnv.s 'Scale Plate in Y-direction
        ' Taking the smaller factor keeps the plate's true L:s proportion and makes sure it fits
        ' both ways. For example, ScX = 0.2 and ScY = 0.5 give SCF = 0.2, so a 3000 x 800 plate is
        ' drawn 600 x 160 px.
        SCF = Min(ScX, ScY) 'Select min of ScaleX & ScaleY as scalefactor
        Dim txt As String
        Dim X0 As Single
        'Insert rectangle outlining drawing sheet
        Dim Dhr As Rectangle = New Rectangle(0, 0, CInt(Ext100), bmpA.Height)
        ' Frames the text column, which is Ext100 wide and the full bitmap height; the plate
        ' drawing is placed to the right of it.
        gr.DrawRectangle(BlackPen1, Dhr)
        'Start drawing text
        Row = Gap05
        X0 = Gap05
        ' The title takes two rows, so the first value line starts one blank row below it.
        gr.DrawString(dnv.progName, Font_A14bu, Blackbrush, X0, Row) : Row += 2 * RowHeight
        ' LRFD prints one header line and WSD prints two. Neither branch advances Row after its
        ' last line; the shared increment that follows does that, so the value lines always start
        ' on the next row.
        If SetupStipla.respLRFD Then
            txt = "LRFD: gm= " & Format(SetupStipla.gm, "#0.00")
            gr.DrawString(txt, Font_A10, Blackbrush, X0, Row)
        Else  'WSD
            txt = "WSD: " & "n0 = " & Format(SetupStipla.n0Basic, "#0.00")
            gr.DrawString(txt, Font_A10, Blackbrush, X0, Row) : Row += RowHeight
            txt = "RP-nallow = " & Format(ufAllowRP, "#0.00")
            gr.DrawString(txt, Font_A10, Blackbrush, X0, Row)
        End If
        Row += RowHeight
        txt = "L = " & Format(dnv.l, "#0") & " mm"
        gr.DrawString(txt, Font_A10, Blackbrush, X0, Row) : Row += RowHeight
        txt = "s = " & Format(dnv.s, "#0") & " mm"
        gr.DrawString(txt, Font_A10, Blackbrush, X0, Row) : Row += RowHeight
        txt = "t = " & Format(dnv.t, "#0.0") & " mm"
        gr.DrawString(txt, Font_A10, Blackbrush, X0, Row)

        ' Centres the plate horizontally in the area to the right of the text column, not in the
        ' whole bitmap.
        OrigoX = Ext100 + 0.5 * (bmpA.Width - Ext100)  'Position origo for x-coordinates
        OrigoY = bmpA.Height / 2                     ' Prepare Origo for y_Coordinate, Origo is mid bmp
        ' MatrixOrder.Append adds the shift after any transform already set. From here on (0,0) is
        ' the plate centre, which is the point all DrawPlate... helpers measure from.
        gr.TranslateTransform(OrigoX, OrigoY, MatrixOrder.Append) ' Translate coordinatesystem to Origo
        DrawPlateDnvP1(dnv)
        ' The effective-width strip is drawn on top of the full plate, so it has to come after
        ' DrawPlateDnvP1. When cx is 1 or more, only the full plate is shown.
        If dnv.cx < 1 Then DrawPlateEffectiveP1(dnv)  'Check if buckling

        ' Insert help lines for position and pressure
        If dnv.respLateral Then
            ' The markers sit 0.4*s in from each corner, on both axes. For example, l = 2400 and s
            ' = 800 give a = 320, so the markers land at x = ±880 and y = ±80 mm before scaling by
            ' SCF.
            Dim a As Single = 0.4 * dnv.s
            DrawPos("1", FontB, SCF * (-dnv.l / 2 + a), SCF * (-dnv.s / 2 + a), "UL")
            DrawPos("2", FontB, SCF * (-dnv.l / 2 + a), SCF * (dnv.s / 2 - a), "DL")
            DrawPos("3", FontB, SCF * (dnv.l / 2 - a), SCF * (dnv.s / 2 - a), "DR")
            DrawPos("4", FontB, SCF * (dnv.l / 2 - a), SCF * (-dnv.s / 2 + a), "UR")
        End If
    End Sub

    ''' <summary>
    ''' Same layout as DrawDnvP1 but for the P2 sketch. Only s and t are printed, since no L
    ''' dimension is drawn for this case.
    ''' </summary>
    Sub DrawDnvP2(ByVal dnv As sStipla)
        PrepareDrawBasic() ' Prepare drawing of Plate in the Center and Dim text to the left
        Dim YtextScale As Single = 4 * Ext40    'Height of Dim.text
        ScX = (bmpA.Width - YtextScale) / dnv.l   'Scale Plate in X-direction
        ScY = (bmpA.Height - YtextScale) / dnv.s 'Scale Plate in Y-direction
        SCF = Min(ScX, ScY) 'Select min of ScaleX & ScaleY as scalefactor
        Dim txt As String
        Dim X0 As Single
        'Insert rectangle outlining drawing sheet
        Dim Dhr As Rectangle = New Rectangle(0, 0, CInt(Ext100), bmpA.Height)
        gr.DrawRectangle(BlackPen1, Dhr)
        'Start drawing text
        Row = Gap05
        X0 = Gap05
        gr.DrawString(dnv.progName, Font_A14bu, Blackbrush, X0, Row) : Row += 2 * RowHeight
        If SetupStipla.respLRFD Then
            txt = "LRFD: gm= " & Format(SetupStipla.gm, "#0.00")
            gr.DrawString(txt, Font_A10, Blackbrush, X0, Row)
        Else  'WSD
            txt = "WSD: " & "n0 = " & Format(SetupStipla.n0Basic, "#0.00")
            gr.DrawString(txt, Font_A10, Blackbrush, X0, Row) : Row += RowHeight
            txt = "RP-nallow = " & Format(ufAllowRP, "#0.00")
            gr.DrawString(txt, Font_A10, Blackbrush, X0, Row)
        End If
        Row += RowHeight
        txt = "s = " & Format(dnv.s, "#0") & " mm"
        gr.DrawString(txt, Font_A10, Blackbrush, X0, Row) : Row += RowHeight
        txt = "t = " & Format(dnv.t, "#0.0") & " mm"
        gr.DrawString(txt, Font_A10, Blackbrush, X0, Row)
        ' Unlike P1, the origin is the middle of the whole bitmap, not of the area right of the
        ' text column.
        OrigoX = bmpA.Width / 2  'Position origo for x-coordinates
        OrigoY = bmpA.Height / 2 ' Prepare Origo for y_Coordinate, Origo is mid bmp
        gr.TranslateTransform(OrigoX, OrigoY, MatrixOrder.Append) ' Translate coordinatesystem to Origo
        DrawPlateDnvP2(dnv)
        ' When cx is below 1, the effective strip is drawn over the plate. In this variant the
        ' strip is always measured from the upper edge.
        If dnv.cx < 1 Then DrawPlateEffectiveP2(dnv)  'Check if buckling
    End Sub

    ''' <summary>
    ''' Draws the plate panel between stiffeners with spacings s1 and s2. The text column lists
    ''' geometry, the stiffener end condition, shear and design stresses; DrawPlateDnvPS then draws
    ''' the sketch.
    ''' </summary>
    Sub DrawDnvPS(ByVal dnv As sStipla)

        PrepareDrawBasic() ' Prepare drawing of Plate in the Center and Dim text to the left
        Dim YtextScale As Single = 4 * Ext40    'Height of Dim.text
        ' Ext100 is taken off the width here because the sketch sits beside the text column.
        ScX = (bmpA.Width - Ext100 - YtextScale) / dnv.l   'Scale Plate in X-direction
        ' The vertical scale covers both spacings, because the panel is drawn with height s1 + s2.
        ScY = (bmpA.Height - YtextScale) / (dnv.s1 + dnv.s2) 'Scale Plate in Y-direction
        SCF = Min(ScX, ScY) 'Select min of ScaleX & ScaleY as scalefactor

#Region "Draw Text and sheet form"

        'Insert rectangle outlining drawing sheet
        Dim Dhr As Rectangle = New Rectangle(0, 0, CInt(Ext100 + Ext10), bmpA.Height)
        ' This text column is Ext10 wider than in the other layouts, to fit the longer list of
        ' values.
        gr.DrawRectangle(BlackPen1, Dhr)
        'Start drawing text
        Dim Xpos As Single
        Dim Ypos As Single
        Dim txt As String
        Ypos = Gap05 : Xpos = Gap05
        gr.DrawString(dnv.progName, Font_A14bu, Blackbrush, Xpos, Ypos) : Ypos += 2 * RowHeight
        If SetupStipla.respLRFD Then
            txt = "LRFD: gm= " & Format(SetupStipla.gm, "#0.00")
            gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos)
        Else  'WSD
            txt = "WSD: " & "n0 = " & Format(SetupStipla.n0Basic, "#0.00")
            gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos) : Ypos += RowHeight
            txt = "RP-nallow = " & Format(ufAllowRP, "#0.00")
            gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos)
        End If
        Ypos += RowHeight
        txt = "L = " & Format(dnv.l, "#0") & " mm"
        gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos) : Ypos += RowHeight
        txt = "s1 = " & Format(dnv.s1, "#0") & " mm"
        gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos) : Ypos += RowHeight
        txt = "s2 = " & Format(dnv.s2, "#0") & " mm"
        gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos) : Ypos += RowHeight
        txt = "t = " & Format(dnv.t, "#0.0") & " mm"
        gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos) : Ypos += RowHeight
        txt = "Lt = " & Format(dnv.lt, "#0") & " mm"
        gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos) : Ypos += RowHeight
        txt = "Lg = " & Format(dnv.lg, "#0") & " mm"
        gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos) : Ypos += RowHeight
        ' The continuous and sniped cases both print Lk. They differ only in the label and in
        ' which factors follow: km1/km2 from mc1/mc2 when continuous, km2 from ms2 when sniped.
        If dnv.respStiffCont Then
            txt = "Lk = " & Format(dnv.lk, "#0") & " mm"
            gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos) : Ypos += RowHeight
            txt = "Cont stiff"
            gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos) : Ypos += RowHeight
            ' mc1 and mc2 are joined without Format, so they print in their default string form.
            txt = "km1/km2 = " & dnv.mc1 & "/" & dnv.mc2
            gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos)
        Else  'Sniped stiff
            txt = "Lk = " & Format(dnv.lk, "#0") & " mm"
            gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos) : Ypos += RowHeight
            txt = "Sniped stiff "
            gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos) : Ypos += RowHeight
            txt = "km2 = " & dnv.ms2
            gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos)
        End If

        ' With detailed stresses, three shear values are listed. Otherwise only tau2 is shown, as
        ' the single Tau, which matches DrawPlateDnvPS taking tau2 in both cases.
        If dnv.respDetailStress Then
            Ypos += RowHeight
            txt = "Tau1 = " & Format(dnv.tau1, "#0.0") & " MPa"
            gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos) : Ypos += RowHeight
            txt = "Tau2 = " & Format(dnv.tau2, "#0.0") & " MPa"
            gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos) : Ypos += RowHeight
            txt = "Tau3 = " & Format(dnv.tau3, "#0.0") & " MPa"
            gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos)
        Else
            Ypos += RowHeight
            txt = "Tau = " & Format(dnv.tau2, "#0.0") & " MPa"
            gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos)
        End If

        Ypos += RowHeight
        txt = "SigxSd = " & Format(SigxSd, "#0.0") & " MPa"
        gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos)
        ' When the two transverse design stresses are equal, they are shown on one line. When they
        ' differ, each gets its own line.
        If Sigy1Sd = Sigy2Sd Then
            Ypos += RowHeight
            txt = "SigySd = " & Format(Sigy1Sd, "#0.0") & " MPa"
            gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos)
        Else
            Ypos += RowHeight
            txt = "Sigy1Sd = " & Format(Sigy1Sd, "#0.0") & " MPa"
            gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos) : Ypos += RowHeight
            txt = "Sigy2Sd = " & Format(Sigy2Sd, "#0.0") & " MPa"
            gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos)
        End If

        Ypos += RowHeight
        txt = "Sigysd = " & Format(SigySd, "#0.0") & " MPa"
        gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos) : Ypos += RowHeight
        txt = "TauSd = " & Format(TauSd, "#0.0") & " MPa"
        gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos)

#End Region
        ' Origin at the centre of the area to the right of the text column. DrawPlateDnvPS
        ' measures everything from here, with the plate centre midway between its upper and lower
        ' edges.
        OrigoX = Ext100 + 0.5 * (bmpA.Width - Ext100)  'Position origo for x-coordinates
        OrigoY = bmpA.Height / 2                       ' Prepare Origo for y_Coordinate, Origo is mid bmp
        gr.TranslateTransform(OrigoX, OrigoY, MatrixOrder.Append) ' Translate coordinatesystem to Origo
        DrawPlateDnvPS(dnv)

    End Sub

    ''' <summary>
    ''' Draws the girder sketch. The text column lists the method, lengths and stresses, plus the
    ''' FEM moments when they are nonzero. DrawPlateDnvG then draws a fixed schematic whose size
    ''' does not depend on the input dimensions.
    ''' </summary>
    Sub DrawDnvG(ByVal dnv As sStipla)

        PrepareDrawBasic() ' Prepare drawing of Plate in the Center and Dim text to the left
        Dim YtextScale As Single = 4 * Ext30    'Height of Dim.text
        ' The scale comes from a nominal 12000 x 8000 mm box, not from dnv. DrawPlateDnvG builds
        ' its shapes from the same nominal lengths (12000, 9000, 3000), so the sketch always fills
        ' the same space.
        ScX = (bmpA.Width - YtextScale - Ext100) / 12000   'Scale Plate in X-direction
        ScY = (bmpA.Height - YtextScale) / 8000 'Scale Plate in Y-direction
        SCF = Min(ScX, ScY) 'Select min of ScaleX & ScaleY as scalefactor

        'Insert rectangle outlining drawing sheet
        Dim Dhr As Rectangle = New Rectangle(0, 0, CInt(Ext100), bmpA.Height)
        gr.DrawRectangle(BlackPen1, Dhr)
        'Start drawing text
        Dim Xpos As Single
        Dim Ypos As Single
        Dim txt As String
        Ypos = Gap05 : Xpos = Gap05
        gr.DrawString(dnv.progName, Font_A14bu, Blackbrush, Xpos, Ypos) : Ypos += 2 * RowHeight
        If SetupStipla.respLRFD Then
            txt = "LRFD: gm= " & Format(SetupStipla.gm, "#0.00")
            gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos)
        Else  'WSD
            txt = "WSD: " & "n0 = " & Format(SetupStipla.n0Basic, "#0.00")
            gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos) : Ypos += RowHeight
            txt = "RP-nallow = " & Format(ufAllowRP, "#0.00")
            gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos)
        End If
        Ypos += RowHeight
        ' The girder method number is printed as a plain integer.
        txt = "Method: " & Format(SetupStipla.respGirdMethod12, "#0")
        gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos)
        Ypos += RowHeight
        txt = "L1 = " & Format(dnv.l1, "#0") & " mm"
        gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos) : Ypos += RowHeight
        txt = "L2 = " & Format(dnv.l2, "#0") & " mm"
        gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos) : Ypos += RowHeight
        txt = "Lg = " & Format(dnv.lg, "#0") & " mm"
        gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos) : Ypos += RowHeight
        txt = "Lt = " & Format(dnv.lt, "#0") & " mm"
        gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos) : Ypos += RowHeight
        txt = "Lp = " & Format(dnv.lp, "#0") & " mm"
        gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos) : Ypos += RowHeight
        txt = "Lk = " & Format(dnv.lk, "#0") & " mm"
        gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos) : Ypos += RowHeight
        txt = "s = " & Format(dnv.s, "#0") & " mm"
        gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos) : Ypos += RowHeight
        txt = "t = " & Format(dnv.t, "#0.0") & " mm"
        gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos) : Ypos += RowHeight
        If dnv.respGirdCont Then
            txt = "Lk = " & Format(dnv.lk, "#0") & " mm"
            gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos) : Ypos += RowHeight
            txt = "Cont gird"
            gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos) : Ypos += RowHeight
            txt = "km1/km2 = " & dnv.mc1 & "/" & dnv.mc2
            gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos)
        Else  'Sniped gird
            txt = "Lk = " & Format(dnv.lk, "#0") & " mm"
            gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos) : Ypos += RowHeight
            txt = "Sniped gird "
            gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos) : Ypos += RowHeight
            txt = "km2 = " & dnv.ms2
            gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos)
        End If

        If dnv.respDetailStress Then
            Ypos += RowHeight
            txt = "Tau1 = " & Format(dnv.tau1, "#0.0") & " MPa"
            gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos) : Ypos += RowHeight
            txt = "Tau2 = " & Format(dnv.tau2, "#0.0") & " MPa"
            gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos) : Ypos += RowHeight
            txt = "Tau3 = " & Format(dnv.tau3, "#0.0") & " MPa"
            gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos)
        Else
            Ypos += RowHeight
            txt = "Tau = " & Format(dnv.tau2, "#0.0") & " MPa"
            gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos)
        End If

        Ypos += RowHeight
        txt = "SigxSd = " & Format(SigxSd, "#0.0") & " MPa"
        gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos) : Ypos += RowHeight
        txt = "TauSd = " & Format(TauSd, "#0.0") & " MPa"
        gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos)
        ' The two FEM moment lines are printed only when they are nonzero, so the text column
        ' stays short for cases without them. M1fem also needs the continuous-girder flag.
        If dnvG.respGirdCont Then
            If M1fem <> 0 Then
                Ypos += RowHeight
                txt = "M1fem = " & Format(M1fem, "#0.0") & " kNm"
                gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos)
            End If
        End If
        If M2fem <> 0 Then
            Ypos += RowHeight
            txt = "M2fem = " & Format(M2fem, "#0.0") & " kNm"
            gr.DrawString(txt, Font_A10, Blackbrush, Xpos, Ypos)
        End If

        ' The origin is placed at 45% of the free width, not 50%. This leaves room on the right
        ' for the rotation support and the pressure column.
        OrigoX = Ext100 + 0.45 * (bmpA.Width - Ext100)  'Position origo for x-coordinates
        OrigoY = 0.5 * bmpA.Height                       ' Prepare Origo for y_Coordinate, Origo is mid bmp
        gr.TranslateTransform(OrigoX, OrigoY, MatrixOrder.Append) ' Translate coordinatesystem to Origo
        DrawPlateDnvG(dnv)

    End Sub

    ''' <summary>
    ''' Plots four utilisation-factor curves against the stiffener height. It uses the lx/ly graph
    ''' size and the origin set by DrawDnvPSz, with y growing upward as negative pixel values.
    ''' uf_1s, uf_1p, uf_2s and uf_2p must have the same length and share the x positions of uf_1s.
    ''' If any list is empty, the LINQ Max/Min calls throw InvalidOperationException.
    ''' </summary>
    Sub DrawDnvPSzGraph(ByRef dnv As sStipla)
        Dim txt As String
        Dim s As SizeF
        Dim x As Single, y As Single
        Dim scx As Single, scz As Single
        Dim uf_max As Single, uf_min As Single
        Dim xmin As Single, xmax As Single

        gr.DrawLine(BlackPen2, 0, 0, 0, -ly)    ' Y-axis
        gr.DrawLine(BlackPen2, 0, 0, lx, 0)     ' X-axis
#Region "Calculate scale"
        ' The vertical range covers all four curves, so every curve fits on one shared axis.
        uf_max = uf_1s.Max(Function(f) f.y)
        uf_max = Math.Max(uf_max, uf_1p.Max(Function(f) f.y))
        uf_max = Math.Max(uf_max, uf_2s.Max(Function(f) f.y))
        uf_max = Math.Max(uf_max, uf_2p.Max(Function(f) f.y))
        uf_min = uf_1s.Min(Function(f) f.y)
        uf_min = Math.Min(uf_min, uf_1p.Min(Function(f) f.y))
        uf_min = Math.Min(uf_min, uf_2s.Min(Function(f) f.y))
        uf_min = Math.Min(uf_min, uf_2p.Min(Function(f) f.y))
        ' The horizontal range comes from uf_1s alone, since all curves are plotted at its x
        ' positions.
        xmax = uf_1s.Max(Function(f) f.x)
        xmin = uf_1s.Min(Function(f) f.x)
        Dim uf_min0 As Single = Math.Round(uf_min, 1) - 0.1
        Dim uf_max0 As Single = Math.Round(uf_max, 1) + 0.1
        ' The limits are rounded outward to one decimal. For example, uf_min = 0.43 and uf_max =
        ' 0.87 give an axis from 0.4 to 0.9.
        uf_max0 = Math.Ceiling(10 * uf_max) / 10    'Round up to one decimal
        uf_min0 = Math.Floor(10 * uf_min) / 10      'Round down to one decimal

        Dim uf_min_max As Single = uf_max0 - uf_min0
        Dim ygrid As Single
        ' Ranges wider than 2 use 0.2 steps so the labels don't crowd; narrower ranges use 0.1.
        If uf_min_max > 2 Then
            ygrid = 0.2
        Else
            ygrid = 0.1
        End If

        ' CInt rounds to the nearest integer. For the range 0.5 at step 0.1, this gives 6
        ' intervals, so the loop draws 7 lines labelled 0.40 to 1.00 at spacing ly/6.
        Dim nygrid As Integer = CInt((uf_min_max / ygrid) + 1)
        scz = ly / nygrid
        Dim i As Integer
        For i = 0 To nygrid
            gr.DrawLine(BlackPen1, 0, -i * scz, lx, -i * scz)
            x = -Ext25
            y = -i * scz - Gap05
            gr.DrawString(Format(uf_min0 + ygrid * i, "#0.00"), Font, Blackbrush, x, y)
        Next
        ' After the loop, i is nygrid + 1, so this is the full labelled span. In the example it is
        ' 0.6, and the top grid line, 1.00, sits exactly at -ly.
        uf_min_max = ygrid * (i - 1)

        ' The x limits are rounded outward to whole tens. For example, 12 to 287 becomes 10 to
        ' 290, a span of 280, which selects the 20 step.
        Dim xmax0 As Integer = CInt(10 * Ceiling(xmax / 10))
        Dim xmin0 As Integer = CInt(10 * Floor(xmin / 10))
        Dim xmin_max As Integer = xmax0 - xmin0
        Dim xgrid As Integer
        If xmin_max > 400 Then
            xgrid = 25
        ElseIf xmin_max > 200 Then
            xgrid = 20
        Else
            xgrid = 10
        End If

        ' In the example, nxgrid = 15, so there are 16 vertical lines labelled 10 to 310 at
        ' spacing lx/15.
        Dim nxgrid As Integer = CInt(xmin_max / xgrid + 1)
        scx = lx / nxgrid
        For i = 0 To nxgrid
            gr.DrawLine(BlackPen1, i * scx, 0, i * scx, -ly)
            x = i * scx - Gap10
            y = Gap02
            gr.DrawString(Format(xmin0 + xgrid * i, "#0.0"), Font, Blackbrush, x, y)
        Next
        ' The x span is reset to the full labelled width (300 in the example), so a curve point at
        ' x maps to (x - xmin0)/300*lx and lines up with the grid labels.
        xmin_max = xgrid * (i - 1)

        ' scale:  Actual width / curve width
        scz = ly / uf_min_max
#End Region

#Region "Draw UF curve"
        'Draw curves for UF
        Dim csy As Single, csy1 As Single
        Dim csx As Single, csx1 As Single
        ' Each pass draws one segment of each of the four curves between neighbouring points.
        ' Every curve uses the x from uf_1s, which is why the lists must line up.
        For i = 0 To uf_1s.Count - 2 Step 1
            csx = (uf_1s(i).x - xmin0) / xmin_max * lx
            csx1 = (uf_1s(i + 1).x - xmin0) / xmin_max * lx
            ' y is negated because screen y grows downward, and the graph's UF axis grows upward
            ' from uf_min0 on the x-axis.
            csy = -(uf_1s(i).y - uf_min0) * scz   'Scale with ScaleY and translate to Center line (y = 0) 
            csy1 = -(uf_1s(i + 1).y - uf_min0) * scz  'Scale with ScaleY and translate to Center line (y = 0) 
            gr.DrawLine(RedPen2, csx, csy, csx1, csy1)
            csy = -(uf_1p(i).y - uf_min0) * scz   'Scale with ScaleY and translate to Center line (y = 0) 
            csy1 = -(uf_1p(i + 1).y - uf_min0) * scz  'Scale with ScaleY and translate to Center line (y = 0) 
            gr.DrawLine(GreenPen2, csx, csy, csx1, csy1)
            csy = -(uf_2s(i).y - uf_min0) * scz   'Scale with ScaleY and translate to Center line (y = 0) 
            csy1 = -(uf_2s(i + 1).y - uf_min0) * scz  'Scale with ScaleY and translate to Center line (y = 0) 
            gr.DrawLine(BluePen2, csx, csy, csx1, csy1)
            csy = -(uf_2p(i).y - uf_min0) * scz   'Scale with ScaleY and translate to Center line (y = 0) 
            csy1 = -(uf_2p(i + 1).y - uf_min0) * scz  'Scale with ScaleY and translate to Center line (y = 0) 
            gr.DrawLine(YellowPen2, csx, csy, csx1, csy1)
        Next
#End Region
#Region "Axis Text"
        txt = "Z"
        ' The measured size is not used for placement; the Z label sits just past the right end of
        ' the x-axis.
        s = gr.MeasureString(txt, Font)
        x = lx + Gap05
        y = FontHeight
        gr.DrawString(txt, Font, Blackbrush, x, y)
        txt = "UF"
        s = gr.MeasureString(txt, Font_A10)
        x = 0
        y = -ly - FontHeight - Gap02
        gr.DrawString(txt, Font, Blackbrush, x, y)
#End Region
#Region "Insert Legends"
        ' The legend runs in one row below the x-axis. Each entry is a 15 px coloured stroke
        ' followed by its label, and the label is moved up half a font height so it sits level
        ' with the stroke.
        x = 0
        y = Gap20
        gr.DrawLine(RedPen2, x, y, x + 15, y)
        x += 17 : y -= 1 / 2 * FontHeight
        ' The program number only chooses the s or g suffix for the first and third legend labels.
        If Main.respProgram = 403 Then txt = "UF1s" Else txt = "UF1g"
        gr.DrawString(txt, Font, Blackbrush, x, y)
        ' The width of a fixed sample string sets the gap to the next legend entry, so the spacing
        ' stays the same whatever the label text.
        x += TextRenderer.MeasureText(" t = 50 mm", Font).Width
        y += 1 / 2 * FontHeight
        gr.DrawLine(GreenPen2, x, y, x + 15, y)
        x += 17 : y -= 1 / 2 * FontHeight
        gr.DrawString("UF1p", Font, Blackbrush, x, y)
        x += TextRenderer.MeasureText(" t = 25 mm", Font).Width
        y += 1 / 2 * FontHeight
        gr.DrawLine(BluePen2, x, y, x + 15, y)
        x += 17 : y -= 1 / 2 * FontHeight
        If Main.respProgram = 403 Then txt = "UF2s" Else txt = "UF2g"
        gr.DrawString(txt, Font, Blackbrush, x, y)
        x += TextRenderer.MeasureText(" t = 12 mm", Font).Width
        y += 1 / 2 * FontHeight
        gr.DrawLine(YellowPen2, x, y, x + 15, y)
        x += 17 : y -= 1 / 2 * FontHeight
        gr.DrawString("UF2p", Font, Blackbrush, x, y)
#End Region
#Region "Annotate most critical UF and stresses"
        Dim dx As Single = Gap03
        ' zz is multiplied by 1000 to match the millimetre units of the axis labels. It is then
        ' mapped with the same offset and span as the curves, so the marker lies on the plotted
        ' data.
        x = ((1000 * dnv.zz - xmin0) / xmin_max * lx)         'X-coordinate
        y = -(dnv.UFmaxBuckling - uf_min0) * scz     'Y-corrdinate  
        ' The marker is a circle of radius Gap03, centred on the critical point. It is filled red,
        ' outlined in black, and labelled with a leader pointing up-left.
        Rect1 = New RectangleF(x - dx, y - dx, 2 * dx, 2 * dx)
        Dim RectHatch1 As SolidBrush = RedHatch
        gr.FillEllipse(RectHatch1, Rect1)
        gr.DrawEllipse(BlackPen1, Rect1)
        txt = "UF = " & Format(dnv.UFmaxBuckling, "#0.00")
        txt &= " ; z = " & Format(1000 * dnv.zz, "#0") & " mm   "
        DrawLeaderPoint(txt, Font_A12, x, y, "UL")
#End Region

    End Sub

    ''' <summary>
    ''' Draws the plate for DrawDnvP1 around the origin that the caller has already moved to the
    ''' plate centre. The plate outline comes first, then the dashed edge lines, dimensions and
    ''' axes, and finally the sigma-x, sigma-y and pd diagrams. Each diagram temporarily shifts the
    ''' transform and then undoes the shift, so the next one again starts from the plate centre.
    ''' </summary>
    Sub DrawPlateDnvP1(ByVal dnvP As sStipla)

        Dim Gap0 As Single = Gap05
        Dim X1 As Single, Y1 As Single
        Dim X2 As Single, Y2 As Single
        Dim Xpos As Single, Ypos As Single
        'Draw rectangles representing plate
        Dim Dhr As Rectangle = New Rectangle(CInt(-SCF * dnvP.l / 2), CInt(-SCF * dnvP.s / 2), CInt(SCF * dnvP.l), CInt(SCF * dnvP.s))
        ' This inner rectangle is inset by Gap0 on every side and drawn dash-dot inside the plate
        ' outline.
        Dim Dhr1 As Rectangle = New Rectangle(CInt(-SCF * dnvP.l / 2 + Gap0), CInt(-SCF * dnvP.s / 2 + Gap0), CInt(SCF * dnvP.l - 2 * Gap0), CInt(SCF * dnvP.s - 2 * Gap0))
        gr.FillRectangle(PlateHatch, Dhr)
        gr.DrawRectangle(BlackPen1, Dhr)
        gr.DrawRectangle(DashDotPen, Dhr1)
        'Draw corner position
        DrawPos("A", FontB, CSng(-SCF * dnvP.l / 2), CSng(-SCF * dnvP.s / 2), "UL")
        DrawPos("B", FontB, CSng(-SCF * dnvP.l / 2), CSng(SCF * dnvP.s / 2), "DL")
        DrawPos("C", FontB, CSng(SCF * dnvP.l / 2), CSng(-SCF * dnvP.s / 2), "UR")
        DrawPos("D", FontB, CSng(SCF * dnvP.l / 2), CSng(SCF * dnvP.s / 2), "DR")
        ' Enter help lines at bottom of drawing
        X1 = -SCF * dnvP.l / 2 - Gap0
        Y1 = -SCF * dnvP.s / 2 - Gap0
        ' One tenth of the widened length. For example, a 600 px plate with Gap0 = 5 gives steps
        ' of 61 px and dashes of 30.5 px.
        X2 = (SCF * dnvP.l + 2 * Gap0) / 10
        Y2 = (SCF * dnvP.s + 2 * Gap0) / 10
        For i As Integer = 0 To 9               'Horizontal lines along plate
            Xpos = X1 + i * X2
            gr.DrawLine(DimPenE, Xpos, -SCF * dnvP.s / 2 - Gap0, Xpos + X2 / 2, -SCF * dnvP.s / 2 - Gap0)
        Next
        For i As Integer = 0 To 9              'Horizontal lines along plate
            Xpos = X1 + i * X2
            gr.DrawLine(DimPenS, Xpos, +SCF * dnvP.s / 2 + Gap0, Xpos + X2 / 2, +SCF * dnvP.s / 2 + Gap0)
        Next
        For i As Integer = 0 To 9              'Vertical lines along plate
            Ypos = Y1 + i * Y2
            gr.DrawLine(DimPenE, -SCF * dnvP.l / 2 - Gap0, Ypos, -SCF * dnvP.l / 2 - Gap0, Ypos + Y2 / 2)
        Next
        For i As Integer = 0 To 9              'Vertical lines along plate
            Ypos = Y1 + i * Y2
            gr.DrawLine(DimPenS, +SCF * dnvP.l / 2 + Gap0, Ypos, +SCF * dnvP.l / 2 + Gap0, Ypos + Y2 / 2)
        Next
        DrawDim(-SCF * dnvP.l / 2, SCF * dnvP.s / 2 + Ext20, SCF * dnvP.l, "H", "L (L>=s)", Font)
        DrawDim(SCF * dnvP.l / 2 + Ext20, -SCF * dnvP.s / 2, SCF * dnvP.s, "V", "s", Font)

        ' Draw Coordinate system
        X1 = SCF * dnvP.l / 2 + 3 * Ext20 : Y1 = 0
        gr.DrawLine(DimPenE, X1, Y1, X1 + Ext20, Y1) : DrawText("x", Font, X1 + Ext20, Y1, "R") 'Draw  x-axis
        gr.DrawLine(DimPenE, X1, Y1, X1, Y1 - Ext20) : DrawText("y", Font, X1, Y1 - Ext20, "UR") 'Draw y-axis, text
        'Draw sigma_x
        Dim Sigmax As Single = Max(Abs(dnvP.sigxA), Abs(dnvP.sigxB))
        Dim SCF1 As Single
        If Sigmax <> 0 Then
            gr.TranslateTransform(CSng(-SCF * dnvP.l / 2 - 1.2 * Ext40), 0.0)  ' Translate coordinate system for stress - plate
            ' The larger of the two edge stresses maps to Gap15 pixels. For example, sigxA = 100
            ' and sigxB = -50 give an arrow of Gap15 to the right at the top edge and Gap15/2 to
            ' the left at the bottom edge.
            SCF1 = Gap15 / Sigmax
            ReDim Point(3)
            Point(0).X = SCF1 * dnvP.sigxB : Point(0).Y = +SCF * dnvP.s / 2
            Point(1).X = SCF1 * dnvP.sigxA : Point(1).Y = -SCF * dnvP.s / 2
            Point(2).X = 0 : Point(2).Y = -SCF * dnvP.s / 2 'OK
            Point(3).X = 0 : Point(3).Y = SCF * dnvP.s / 2  'OK
            ' The four points form a trapezoid from the base line out to the stress values at the
            ' top edge (A) and the bottom edge (B). CloseFigure closes it back to the first point.
            path.AddLines(Point) : path.CloseFigure()
            gr.FillPath(SigXHatch, path)               ' Place text in middle of plate
            gr.DrawPath(System.Drawing.Pens.Red, path)
            DrawText(Format(dnvP.sigxA, "#0.0"), Font, 0.0, CSng(-SCF * dnvP.s / 2 - Ext10), "C")
            DrawText(Format(dnvP.sigxB, "#0.0"), Font, 0.0, CSng(+SCF * dnvP.s / 2 + Ext10), "C")
            DrawText("Sigx", Font, 0.0, CSng(-SCF * dnvP.s / 2 - Ext25), "C")
            gr.TranslateTransform(CSng(SCF * dnvP.l / 2 + 1.2 * Ext40), 0.0)
        End If

        'Draw sigma_y
        Sigmax = Max(Abs(dnvP.sigyA), Abs(dnvP.sigyC))
        If Sigmax <> 0 Then
            ' Moves the base line Ext40 above the plate's upper edge. Positive sigma-y values plot
            ' downward, toward the plate.
            gr.TranslateTransform(0.0, CSng(-SCF * dnvP.s / 2 - Ext40))  ' Translate coordinate system for stress - plate
            SCF1 = Gap15 / Sigmax
            ReDim Point(3)
            Point(0).X = -SCF * dnvP.l / 2 : Point(0).Y = SCF1 * dnvP.sigyA
            Point(1).X = +SCF * dnvP.l / 2 : Point(1).Y = SCF1 * dnvP.sigyC
            Point(2).X = +SCF * dnvP.l / 2 : Point(2).Y = 0
            Point(3).X = -SCF * dnvP.l / 2 : Point(3).Y = 0
            path1.AddLines(Point) : path1.CloseFigure()
            gr.FillPath(SigY1Hatch, path1)                ' Place text in middle of plate
            gr.DrawPath(System.Drawing.Pens.Green, path1)
            DrawText(Format(dnvP.sigyA, "#0.0"), Font, CSng(-SCF * dnvP.l / 2 - Gap05), 0.0, "L")
            DrawText(Format(dnvP.sigyC, "#0.0"), Font, CSng(+SCF * dnvP.l / 2 + Gap05), 0.0, "R")
            DrawText("Sigy", Font, CSng(+SCF * dnvP.l / 2 + Ext40), 0.0, "R")
            gr.TranslateTransform(0.0, CSng(SCF * dnvP.s / 2 + Ext40))  ' Translate coordinate system for stress - plate
        End If
        ' The ax dimension and marker line are drawn only when sigma-y is compressive (negative)
        ' at one end and not uniform. They are measured from the end with the lower sigma-y: from
        ' A on the left, or from C on the right.
        If dnvP.sigyA < 0 Or dnvP.sigyC < 0 Then
            If dnvP.sigyA <> dnvP.sigyC Then
                If dnvP.sigyA < dnvP.sigyC Then
                    DrawDim(-SCF * dnvP.l / 2, -SCF * dnvP.s / 2 - Ext20, SCF * dnvP.ax, "H", Format(dnvP.ax, "#0.0"), Font)
                    gr.DrawLine(DashDotPen, -SCF * dnvP.l / 2 + SCF * dnvP.ax, -SCF * dnvP.s / 2 + Gap0,
                                    -SCF * dnvP.l / 2 + SCF * dnvP.ax, -SCF * dnvP.s / 2 + Gap0 - 2 * Ext40)
                    ' The stress is printed negated, so a compressive sigysd is shown as a
                    ' positive number.
                    DrawText(Format(-dnvP.sigysd, "#0.0"), Font, -SCF * dnvP.l / 2 + SCF * dnvP.ax, -SCF * dnvP.s / 2 - Ext40 - Gap20, "R")
                Else
                    DrawDim(+SCF * dnvP.l / 2 - SCF * dnvP.ax, -SCF * dnvP.s / 2 - Ext20, SCF * dnvP.ax, "H", Format(dnvP.ax, "#0.0"), Font)
                    gr.DrawLine(DashDotPen, +SCF * dnvP.l / 2 - SCF * dnvP.ax, -SCF * dnvP.s / 2 + Gap0, +SCF * dnvP.l / 2 - SCF * dnvP.ax, -SCF * dnvP.s / 2 + Gap0 - 2 * Ext40)
                    DrawText(Format(-dnvP.sigysd, "#0.0"), Font, +SCF * dnvP.l / 2 - SCF * dnvP.ax, -SCF * dnvP.s / 2 - Ext40 - Gap20, "R")
                End If
            End If
        End If
        'Draw pd
        Sigmax = Max(Abs(dnvP.pdA), Abs(dnvP.pdC))
        ' With no lateral pressure there is nothing left to draw, so the method ends here. This
        ' exit must come after all the earlier shifts have been undone.
        If Sigmax = 0 Then Exit Sub ' No plot
        ' The pd diagram uses the same layout as sigma-y, but with its base line Ext40 below the
        ' plate's lower edge.
        gr.TranslateTransform(0.0, CSng(SCF * dnvP.s / 2 + Ext40))  ' Translate coordinate system for stress - plate
        SCF1 = Gap15 / Sigmax
        ReDim Point(3)
        Point(0).X = -SCF * dnvP.l / 2 : Point(0).Y = SCF1 * dnvP.pdA
        Point(1).X = +SCF * dnvP.l / 2 : Point(1).Y = SCF1 * dnvP.pdC
        Point(2).X = +SCF * dnvP.l / 2 : Point(2).Y = 0
        Point(3).X = -SCF * dnvP.l / 2 : Point(3).Y = 0
        path2.AddLines(Point) : path2.CloseFigure()
        gr.FillPath(psdHatch, path2)                ' Place text in middle of plate
        gr.DrawPath(System.Drawing.Pens.Blue, path2)
        DrawText(Format(dnvP.pdA, "#0.0"), Font, CSng(-SCF * dnvP.l / 2 - Gap05), 0.0, "L")
        DrawText(Format(dnvP.pdC, "#0.0"), Font, CSng(+SCF * dnvP.l / 2 + Gap05), 0.0, "R")
        DrawText("pd", Font, CSng(+SCF * dnvP.l / 2 + Ext40), 0.0, "R")
        gr.TranslateTransform(0.0, CSng(-SCF * dnvP.s / 2 - Ext40))  ' Translate coordinate system for stress - plate

    End Sub

    ''' <summary>
    ''' Draws the panel between two stiffeners around the centre set by DrawDnvPS. The panel is s1 +
    ''' s2 high, with stiffener 2 along both edges and stiffener 1 at distance s1 below the top.
    ''' Around it are the pressure column, up to three sigma-x columns and a sigma-y diagram along
    ''' the top. GoTo skips each item that is zero, and every skipped item jumps past both its shift
    ''' and its undo, so the transform stays balanced.
    ''' </summary>
    Sub DrawPlateDnvPS(ByVal dnv As sStipla)

        Dim Gap0 As Single ' Use for deciding spacing between dim.lines and plate
        Dim sigx1 As Single, sigx2 As Single, sigx3 As Single
        Dim sigy1 As Single, sigy2 As Single, sigy3 As Single, tau As Single, p As Single
        Dim s As Single, x, xpos, ypos As Single
        Dim X1 As Single, Y1 As Single, X2 As Single, Y2 As Single
        'Check if Detailed stresses
        If dnv.respDetailStress Then
            sigx1 = dnv.sigx1 : sigx2 = dnv.sigx2 : sigx3 = dnv.sigx3
            sigy1 = dnv.sigy1 : sigy2 = dnv.sigy2 : sigy3 = dnv.sigy3
            tau = dnv.tau2 : p = dnv.p2 ' Take values at stiff1 location
        Else
            ' Without detailed stresses, only the mid-length sigma-x is drawn, because the zero
            ' end values skip their columns. Sigma-y is uniform and takes the sigy2 value.
            sigx1 = 0 : sigx2 = dnv.sigx2 : sigx3 = 0
            sigy1 = dnv.sigy2 : sigy2 = dnv.sigy2 : sigy3 = dnv.sigy2
            tau = dnv.tau2 : p = dnv.p2
        End If
        ' s is half the total height, so the panel runs from -s to +s. For example, s1 = 600 and
        ' s2 = 800 give s = 700, and stiffener 1 sits at -700 + 600 = -100 mm before scaling.
        s = (dnv.s1 + dnv.s2) / 2
        Gap0 = Gap05
        'Draw rectangles representing plate
        Dim Dhr As Rectangle = New Rectangle(CInt(-SCF * dnv.l / 2), CInt(-SCF * s), CInt(SCF * dnv.l), CInt(SCF * (dnv.s1 + dnv.s2)))
        gr.FillRectangle(PlateHatch, Dhr)
        gr.DrawRectangle(BlackPen1, Dhr)
        'Draw rectangles representing stiffener2
        Dhr = New Rectangle(CInt(-SCF * dnv.l / 2), CInt(-SCF * s), CInt(SCF * dnv.l), CInt(Gap05))
        gr.FillRectangle(Stiff2Hatch, Dhr)
        gr.DrawRectangle(BlackPen1, Dhr)
        'Draw rectangles representing stiffener2
        Dhr = New Rectangle(CInt(-SCF * dnv.l / 2), CInt(SCF * s - Gap05), CInt(SCF * dnv.l), CInt(Gap05))
        gr.FillRectangle(Stiff2Hatch, Dhr)
        gr.DrawRectangle(BlackPen1, Dhr)
        'Draw rectangles representing stiffener1
        Dhr = New Rectangle(CInt(-SCF * dnv.l / 2), CInt(SCF * (-s + dnv.s1)), CInt(SCF * dnv.l), CInt(Gap05))
        gr.FillRectangle(Stiff1Hatch, Dhr)
        gr.DrawRectangle(BlackPen1, Dhr)
        'Draw corner position
        DrawPos("1", FontB, CSng(-SCF * dnv.l / 2), CSng(SCF * (-s + dnv.s1)), "UR")
        DrawPos("2", FontB, CSng(0), CSng(SCF * (-s + dnv.s1)), "UR")
        DrawPos("3", FontB, CSng(SCF * dnv.l / 2), CSng(SCF * (-s + dnv.s1)), "UL")
        DrawDim(-SCF * dnv.l / 2, SCF * s + Ext35, SCF * dnv.l, "H", "L", Font)
        DrawDim(-SCF * dnv.l / 2 - Ext40, -SCF * s, SCF * dnv.s1, "V", "s1", Font)
        DrawDim(-SCF * dnv.l / 2 - Ext40, +SCF * (-s + dnv.s1), SCF * dnv.s2, "V", "s2", Font)
        If dnv.respDetailStress Then  'DrawDetail stresses
            DrawPos("A", FontB, CSng(-SCF * dnv.l / 2 - Ext40), CSng(-SCF * s), "L")
            DrawPos("B", FontB, CSng(-SCF * dnv.l / 2 - Ext40), CSng(+SCF * s), "L")
        End If
        ' Enter help lines at bottom of drawing
        X1 = -SCF * dnv.l / 2 - Gap0 : Y1 = -SCF * s - Gap0
        X2 = (SCF * dnv.l + 2 * Gap0) / 10 : Y2 = (SCF * (dnv.s1 + dnv.s2) + 2 * Gap0) / 10
        For i As Integer = 0 To 9               'Horizontal lines along plate
            xpos = X1 + i * X2
            gr.DrawLine(DimPenE, xpos, -SCF * s - Gap0, xpos + X2 / 2, -SCF * s - Gap0)
        Next
        For i As Integer = 0 To 9              'Horizontal lines along plate
            xpos = X1 + i * X2
            gr.DrawLine(DimPenS, xpos, +SCF * s + Gap0, xpos + X2 / 2, +SCF * s + Gap0)
        Next
        For i As Integer = 0 To 9              'Vertical lines along plate
            ypos = Y1 + i * Y2
            gr.DrawLine(DimPenE, -SCF * dnv.l / 2 - Gap0, ypos, -SCF * dnv.l / 2 - Gap0, ypos + Y2 / 2)
        Next
        For i As Integer = 0 To 9              'Vertical lines along plate
            ypos = Y1 + i * Y2
            gr.DrawLine(DimPenS, +SCF * dnv.l / 2 + Gap0, ypos, +SCF * dnv.l / 2 + Gap0, ypos + Y2 / 2)
        Next
        ' Draw Coordinate system
        X1 = -SCF * dnv.l / 2 - 3 * Ext20 : Y1 = -SCF * s - Ext30
        gr.DrawLine(DimPenE, X1, Y1, X1 + Ext20, Y1) : DrawText("x", Font, X1 + Ext20, Y1, "R") 'Draw  x-axis
        gr.DrawLine(DimPenE, X1, Y1, X1, Y1 - Ext20) : DrawText("y", Font, X1, Y1 - Ext20, "UR") 'Draw y-axis, text
        ' Draw psd
        gr.TranslateTransform(SCF * dnv.l / 2 + Ext60, 0.0)
        gr.DrawLine(BlackPen1, 0, -SCF * s, 0, SCF * s)
        gr.DrawLine(BlackPen1, 0, -SCF * s, Gap07, -SCF * s)
        gr.DrawLine(BlackPen1, Gap07, -SCF * s, Gap07, -SCF * s + Gap03)
        gr.DrawLine(BlackPen1, 0, +SCF * (-s + dnv.s1), Gap07, +SCF * (-s + dnv.s1))
        gr.DrawLine(BlackPen1, Gap07, +SCF * (-s + dnv.s1), Gap07, +SCF * (-s + dnv.s1) + Gap03)
        gr.DrawLine(BlackPen1, 0, +SCF * s, Gap07, +SCF * s)
        gr.DrawLine(BlackPen1, Gap07, +SCF * s, Gap07, +SCF * s + Gap03)
        If p = 0 Then GoTo StressesUpper
        ' The pressure bar is drawn left of the column line when p is positive and right of it
        ' when p is negative.
        If p > 0 Then x = -Gap20 Else x = Gap15
        Dhr = New Rectangle(CInt(x), CInt(-SCF * s), CInt(Gap10), CInt(SCF * 2 * s))
        gr.FillRectangle(psdHatch, Dhr)
        gr.DrawRectangle(BluePen, Dhr)
        DrawText("psd=" & Format(p, "#0.000"), Font, 0.0, SCF * s + Ext10, "M")

' The label sits on the undo shift, so the frame goes back to the panel centre whether or not the
' pressure bar was drawn.
StressesUpper:
        gr.TranslateTransform(-SCF * dnv.l / 2 - Ext60, 0.0)
        ' The La marker is placed using elements 5 and 6 of ResPS.RP_PlLateral. Element 5 is
        ' measured from the left end and element 6 from -s1, both in mm scaled by SCF.
        If p <> 0 Then DrawPos("La", FontB, CSng(SCF * (-dnv.l / 2 + CSng(ResPS.RP_PlLateral(5)))), CSng(SCF * (-dnv.s1 + CSng(ResPS.RP_PlLateral(6)))), "UR")

        'Draw sigma_x at (-)s1-s2/2
        'Sigma_x
        Dim Sigmax As Single = Abs(sigx1)
        If Sigmax = 0 Then GoTo SigmaX_At_smedMiddle
        gr.TranslateTransform(-SCF * dnv.l / 2 - Ext20, 0.0)  ' Translate coordinate system for stress - plate
        Dim SCF1 As Single = Gap10 / Sigmax
        ReDim Point(3)
        ' All four corners share one x value, so the column is a rectangle spanning the whole
        ' panel height.
        Point(0).X = SCF1 * sigx1 : Point(0).Y = -SCF * s
        Point(1).X = SCF1 * sigx1 : Point(1).Y = SCF * s
        Point(2).X = 0 : Point(2).Y = SCF * s
        Point(3).X = 0 : Point(3).Y = -SCF * s
        path.AddLines(Point) : path.CloseFigure()
        gr.FillPath(SigXHatch, path)                ' Place text in middle of plate
        gr.DrawPath(System.Drawing.Pens.Red, path)
        DrawText(Format(sigx1, "#0.0"), Font, 0.0, CSng(-SCF * s - Ext10), "C")
        DrawText("Sigx", Font, 0.0, CSng(SCF * s + Ext20), "C")
        gr.TranslateTransform(SCF * dnv.l / 2 + Ext20, 0.0)

SigmaX_At_smedMiddle:
        Sigmax = Abs(sigx2)
        If Sigmax = 0 Then GoTo SigmaX_At_Stiff1
        ' The mid-length column sits Ext10 left of the panel centre.
        gr.TranslateTransform(-Ext10, 0.0)  ' Translate coordinate system for stress - plate
        SCF1 = Gap10 / Sigmax
        ReDim Point(3)
        Point(0).X = SCF1 * sigx2 : Point(0).Y = -SCF * s
        Point(1).X = SCF1 * sigx2 : Point(1).Y = SCF * s
        Point(2).X = 0 : Point(2).Y = SCF * s
        Point(3).X = 0 : Point(3).Y = -SCF * s
        path1.AddLines(Point) : path1.CloseFigure()
        gr.FillPath(SigXHatch, path1)                ' Place text in middle of plate
        gr.DrawPath(System.Drawing.Pens.Red, path1)
        DrawText(Format(sigx2, "#0.0"), Font, 0.0, CSng(-SCF * s - Ext10), "C")
        gr.TranslateTransform(+Ext10, 0.0)

SigmaX_At_Stiff1:
        Sigmax = Abs(sigx3)
        If Sigmax = 0 Then GoTo SigmaY_
        ' The right-end column sits Ext20 beyond the right edge, mirroring the left-end column.
        gr.TranslateTransform(SCF * dnv.l / 2 + Ext20, 0.0)  ' Translate coordinate system for stress - plate
        SCF1 = Gap10 / Sigmax
        ReDim Point(3)
        Point(0).X = SCF1 * sigx3 : Point(0).Y = -SCF * s
        Point(1).X = SCF1 * sigx3 : Point(1).Y = SCF * s
        Point(2).X = 0 : Point(2).Y = SCF * s
        Point(3).X = 0 : Point(3).Y = -SCF * s
        path2.AddLines(Point) : path2.CloseFigure()
        gr.FillPath(SigXHatch, path2)                ' Place text in middle of plate
        gr.DrawPath(System.Drawing.Pens.Red, path2)
        DrawText(Format(sigx3, "#0.0"), Font, 0.0, CSng(-SCF * s - Ext10), "C")
        gr.TranslateTransform(-SCF * dnv.l / 2 - Ext20, 0.0)

SigmaY_:
        'Draw sigma_y  Take Max value
        Sigmax = Max(Abs(sigy1), Abs(sigy2))
        Sigmax = Max(Sigmax, Abs(sigy3))
        If Sigmax = 0 Then Exit Sub ' No plot
        gr.TranslateTransform(0.0, CSng(-SCF * s - Ext40))  ' Translate coordinate system for stress - plate
        SCF1 = Gap15 / Sigmax
        ' Five points make a polygon. Its top follows sigy1 at the left end, sigy2 at mid-length
        ' and sigy3 at the right end, and the last two points close it along the base line.
        ReDim Point(4)
        Point(0).X = -SCF * dnv.l / 2 : Point(0).Y = SCF1 * sigy1
        Point(1).X = 0 : Point(1).Y = SCF1 * sigy2
        Point(2).X = +SCF * dnv.l / 2 : Point(2).Y = SCF1 * sigy3
        Point(3).X = +SCF * dnv.l / 2 : Point(3).Y = 0
        Point(4).X = -SCF * dnv.l / 2 : Point(4).Y = 0
        path4.AddLines(Point) : path4.CloseFigure()
        gr.FillPath(SigY1Hatch, path4)
        gr.DrawPath(System.Drawing.Pens.Green, path4)
        ' Each value label goes above or below the base line by its sign, keeping it on the side
        ' of the diagram where the value is plotted.
        If sigy1 < 0 Then DrawText(Format(sigy1, "#0.0"), Font, CSng(-SCF * dnv.l / 2 - Gap05), CSng(-Gap10), "L") Else DrawText(Format(sigy1, "#0.0"), Font, CSng(-SCF * dnv.l / 2 - Gap05), CSng(+Gap05), "L")
        If sigy2 < 0 Then DrawText(Format(sigy2, "#0.0"), Font, +Gap05, CSng(-Gap20), "R") Else DrawText(Format(sigy2, "#0.0"), Font, +Gap05, CSng(+Gap15), "R")
        If sigy3 < 0 Then DrawText(Format(sigy3, "#0.0"), Font, CSng(SCF * dnv.l / 2 + Gap05), CSng(-Gap10), "R") Else DrawText(Format(sigy3, "#0.0"), Font, CSng(+SCF * dnv.l / 2 + Gap05), CSng(+Gap05), "R")
        DrawText("Sigy", Font, CSng(SCF * dnv.l / 2 + Ext40), 0.0, "R")
        gr.TranslateTransform(0.0, CSng(SCF * dnv.s1 + Ext40))  ' Translate coordinate system for stress - plate

    End Sub

    ''' <summary>
    ''' Draws a fixed girder schematic for DrawDnvG; the sizes come from the nominal lengths, not
    ''' from dnv. Order matters: the stiffened plate and girder strips come first, then the rotation
    ''' support and pressure column to the right, then positions and dimensions, then the dashed
    ''' outline, and last the sigma-x, moment and sigma-y diagrams. Each one shifts the transform
    ''' and then undoes the shift.
    ''' </summary>
    Sub DrawPlateDnvG(ByVal dnv As sStipla)

        Dim sigx1 As Single, sigx2 As Single, sigx3 As Single
        Dim sigy1 As Single, sigy2 As Single, sigy3 As Single, tau As Single, p As Single
        Dim s As Single, x As Single
        Dim txt As String
        'Check if Detailed stringes
        If dnv.respDetailStress Then
            ' Detailed input supplies values at three positions along the girder. Otherwise all
            ' three positions take the middle value, and the sigma-x and moment outlines become
            ' rectangles.
            sigx1 = dnv.sigx1 : sigx2 = dnv.sigx2 : sigx3 = dnv.sigx3
            sigy1 = dnv.sigy1 : sigy2 = dnv.sigy2 : sigy3 = dnv.sigy3
            tau = dnv.tau2 : p = dnv.p2 ' Take values at gird1 location
        Else
            sigx1 = dnv.sigx2 : sigx2 = dnv.sigx2 : sigx3 = dnv.sigx2
            sigy1 = dnv.sigy2 : sigy2 = dnv.sigy2 : sigy3 = dnv.sigy2
            tau = dnv.tau2 : p = dnv.p2
        End If
        Dim Mg1 As Single = dnv.Mg1, Mg2 As Single = dnv.Mg2, Mg3 As Single = dnv.Mg3
        Dim t As Single, lt As Single, lp As Single, lg As Single
        Dim s1 As Single, b1 As Single, b2 As Single
        Dim ux1 As Single, uy1 As Single
        Dim Gap0 As Single ' Use for deciding spacing between dim.lines and plate
        Dim Xpos As Single, Ypos As Single
        Dim X1 As Single, Y1 As Single, X2 As Single, Y2 As Single
        ' Plate properties
        lp = SCF * 9000
        lt = SCF * 12000 : lg = SCF * 3000 : t = SCF * 3000 : s1 = lp / 10
        Dim Dhr As Rectangle
        Gap0 = Gap05
        'Draw rectangles representing plate
        Dhr = New Rectangle(CInt(-lt / 2), CInt(-lp / 2), CInt(lt / 2 + Gap04), CInt(lp))
        gr.FillRectangle(PlateHatch, Dhr)
        gr.DrawRectangle(BlackPen1, Dhr)
        ' Eleven lines, including both outer edges, mark the stiffeners across the full length.
        For i As Integer = 0 To 10
            Ypos = i * s1 : gr.DrawLine(BlackPen0, -lt / 2, -lp / 2 + Ypos, +lt / 2, -lp / 2 + Ypos)
        Next
        ' Five Gap08-wide strips, each centred on a dash-dot line, stand at -lt/2, -lg, 0, +lg and
        ' +lt/2. The one at -lg is girder 1.
        Dhr = New Rectangle(CInt(-Gap04 - lt / 2), CInt(-lp / 2), CInt(Gap08), CInt(lp))
        gr.FillRectangle(PlateHatch, Dhr)
        gr.DrawRectangle(BlackPen1, Dhr)
        gr.DrawLine(DashDotPen, -lt / 2, -lp / 2, -lt / 2, +lp / 2)
        'Draw rectangles representing grid1
        Dhr = New Rectangle(CInt(-Gap04 - lg), CInt(-lp / 2), CInt(Gap08), CInt(lp))
        gr.FillRectangle(Gird1Hatch, Dhr)
        gr.DrawRectangle(BlackPen1, Dhr)
        gr.DrawLine(DashDotPen, -lg, -lp / 2, -lg, +lp / 2)
        'Draw rectangles representing plate
        Dhr = New Rectangle(CInt(-Gap04), CInt(-lp / 2), CInt(Gap08), CInt(lp))
        gr.FillRectangle(PlateHatch, Dhr)
        gr.DrawRectangle(BlackPen1, Dhr)
        gr.DrawLine(DashDotPen, 0, -lp / 2, 0, +lp / 2)
        'Down to the right
        Dhr = New Rectangle(CInt(lg - Gap04), CInt(-lp / 2), CInt(Gap08), CInt(lp))
        gr.FillRectangle(WhiteHatch, Dhr)
        gr.DrawRectangle(BlackPen1, Dhr)
        gr.DrawLine(DashDotPen, lg, -lp / 2, lg, +lp / 2)
        'Down to the right
        Dhr = New Rectangle(CInt(lt / 2 - Gap04), CInt(-lp / 2), CInt(Gap08), CInt(lp))
        gr.FillRectangle(WhiteHatch, Dhr)
        gr.DrawRectangle(BlackPen1, Dhr)
        gr.DrawLine(DashDotPen, +lt / 2, -lp / 2, +lt / 2, +lp / 2)

        ' Draw support against rotation at right
        gr.TranslateTransform(+lt / 2 + Ext60, 0.0)
        Dhr = New Rectangle(CInt(0), CInt(-lp / 2), CInt(Ext25), CInt(lp))
        gr.DrawRectangle(BlackPen1, Dhr)
        gr.DrawLine(BlackPen3, 0, -lp / 2, 0, +lp / 2)
        gr.DrawLine(BlackPen3, Ext25, -lp / 2, Ext25, +lp / 2)
        ' Tick marks at the nine inner stiffener positions. The two lines at ±2*s1 bound the Lgt
        ' span, which is 4*s1 high.
        For i As Integer = 1 To 9
            Ypos = i * s1 : gr.DrawLine(BlackPen0, 0, -lp / 2 + Ypos, Gap10, -lp / 2 + Ypos)
            gr.DrawLine(BlackPen0, 0 + Gap10, -lp / 2 + Ypos, Gap10, -lp / 2 + Ypos + Gap04)
        Next
        gr.DrawLine(BlackPen0, +Gap10, -2 * s1, +Ext25, -2 * s1)
        gr.DrawLine(BlackPen0, +Gap10, +2 * s1, +Ext25, +2 * s1)
        DrawDim(Ext45, -2 * s1, 4 * s1, "V", "Lgt", Font)
        DrawDim(-Gap10, -lp / 2, lp, "V", "Lg", Font)

        'Draw psd
        If p = 0 Then GoTo StressesUpper
        ' The pressure bar goes right of the support when p is negative and left of it otherwise.
        If p < 0 Then x = Ext50 Else x = -Ext40
        Dhr = New Rectangle(CInt(x), CInt(-lp / 2), CInt(Gap10), CInt(lp))
        gr.FillRectangle(psdHatch, Dhr)
        gr.DrawRectangle(BluePen, Dhr)
        DrawText("psd=" & Format(p, "#0.000"), Font, CSng(x), CSng(+lp / 2 + Ext10), "M")

StressesUpper:
        ' Translate back
        gr.TranslateTransform(-lt / 2 - Ext60, 0.0)
        ' Draw coordinate system
        ux1 = -lt / 2 - 3 * Ext20 : uy1 = -lp / 2 - Ext20
        gr.DrawLine(DimPenE, ux1, uy1, ux1 + Ext20, uy1) : DrawText("x", Font, ux1 + Ext20, uy1, "R") 'Draw  x-axis
        gr.DrawLine(DimPenE, ux1, uy1, ux1, uy1 - Ext20) : DrawText("y", Font, ux1, uy1 - Ext20, "UR") 'Draw y-axis, text


#Region "Draw plate positions"

        ' Positions 1, 2 and 3 lie along girder 1, at its top end, middle and bottom end.
        DrawPos("1", FontB, CSng(-lg), CSng(-lp / 2), "DR")
        DrawPos("2", FontB, CSng(-lg), CSng(0), "UR")
        DrawPos("3", FontB, CSng(-lg), CSng(+lp / 2), "UR")

        ' L1 runs from the left end over t. Since t and lg are both 3000*SCF, L1 ends exactly at
        ' girder 1, at -6000 + 3000 = -3000. L2 continues from there to the centre strip.
        DrawDim(-lt / 2, +lp / 2 + Ext20, t, "H", "L1", Font)
        DrawDim(-lg, +lp / 2 + Ext20, lg, "H", "L2", Font)
        DrawDim(-lt / 2, +lp / 2 + Ext40, lt, "H", "Lp", Font)
        DrawDim(t + t / 2, -2 * s1, s1, "V", "s", Font)
        ' Shifts left by t so that the dashed outline, drawn from local x -t to lg, covers plate x
        ' -6000 to 0: from the left end to the centre strip. The shift is undone once the outline
        ' is drawn.
        gr.TranslateTransform(-t, 0.0)

#End Region
        ' Enter help lines at bottom of drawing
        Gap0 = Gap05
        X1 = -t - Gap05 : Y1 = -lp / 2 - Gap0
        ' Eight steps over each side. Each dash covers half a step, as in the other sketches.
        X2 = (t + lg + 2 * Gap0) / 8 : Y2 = (+lp + 2 * Gap0) / 8
        For i As Integer = 0 To 7               'Horizontal lines along plate
            Xpos = X1 + i * X2
            gr.DrawLine(DimPenE, Xpos, Y1, Xpos + X2 / 2, Y1)
        Next
        X1 = -t - Gap07
        For i As Integer = 0 To 7              'Vertical lines along plate
            Ypos = Y1 + i * Y2
            gr.DrawLine(DimPenE, X1, Ypos, X1, Ypos + Y2 / 2)
        Next
        X1 = lg + Gap07
        For i As Integer = 0 To 7              'Vertical lines along Gird1
            Ypos = Y1 + i * Y2
            gr.DrawLine(DimPenS, X1, Ypos, X1, Ypos + Y2 / 2)
        Next

        X1 = -t - Gap05 : Y1 = +lp / 2 + Gap0
        For i As Integer = 0 To 7              'Horizontal lines along plate
            Xpos = X1 + i * X2
            gr.DrawLine(DimPenS, Xpos, Y1, Xpos + X2 / 2, Y1)
        Next
        gr.TranslateTransform(+t, 0.0) ' Translate coordinate system after sigma_y result.

        'Draw sigma_x at y = -s
        'Determine max value
        Dim maxVal As Single = Max(Abs(sigx1), Abs(sigx2))
        maxVal = Max(maxVal, Abs(sigx3))
        Dim SCF1 As Single
        ' Ypp is half the plate height, so each diagram spans the full height, with the middle
        ' value at y = 0.
        Dim Ypp As Single = lp / 2 'Translate to upper plate surface and then translate to flange
        If maxVal = 0 Then GoTo SigmaY_
        gr.TranslateTransform(-lt / 2 - Ext25, 0.0)  ' Translate coordinate system for stress - plate
        SCF1 = Gap10 / maxVal
        ' The five points join sigx1 at the top, sigx2 at mid-height and sigx3 at the bottom with
        ' straight lines, closed back along the base line at -lt/2 - Ext25.
        ReDim Point(4)
        Point(0).X = 0 : Point(0).Y = -Ypp
        Point(1).X = SCF1 * sigx1 : Point(1).Y = -Ypp
        Point(2).X = SCF1 * sigx2 : Point(2).Y = 0 'OK
        Point(3).X = SCF1 * sigx3 : Point(3).Y = +Ypp  'OK
        Point(4).X = 0 : Point(4).Y = +Ypp
        path.AddLines(Point) : path.CloseFigure()
        gr.FillPath(SigXHatch, path)                ' Place text in middle of plate
        gr.DrawPath(System.Drawing.Pens.Red, path)
        DrawText(Format(sigx1, "#0.0"), Font, 0.0, CSng(-Ypp - Ext10), "C")
        DrawText(Format(sigx2, "#0.0"), Font, 0.0, CSng(-Ext10), "R")
        DrawText(Format(sigx3, "#0.0"), Font, 0.0, CSng(+Ypp + Ext10), "C")
        DrawText("Sigx", Font, 0.0, CSng(+Ypp + Ext20), "C")
        gr.TranslateTransform(+lt / 2 + Ext25, 0.0)

        'draw M
SigmaY_:

        ' The girder moment diagram uses the same shape as sigma-x. It sits further out, Ext50
        ' left of the plate, so the two outlines do not overlap.
        maxVal = Max(Abs(Mg1), Abs(Mg2))
        maxVal = Max(maxVal, Abs(Mg3))
        If maxVal = 0 Then GoTo Sigmay
        gr.TranslateTransform(-lt / 2 - Ext50, 0.0)  ' Translate coordinate system for stress - plate
        SCF1 = Gap10 / maxVal
        ReDim Point(4)
        Point(0).X = 0 : Point(0).Y = -Ypp
        Point(1).X = SCF1 * Mg1 : Point(1).Y = -Ypp
        Point(2).X = SCF1 * Mg2 : Point(2).Y = 0 'OK
        Point(3).X = SCF1 * Mg3 : Point(3).Y = +Ypp  'OK
        Point(4).X = 0 : Point(4).Y = +Ypp
        path1.AddLines(Point) : path1.CloseFigure()
        gr.FillPath(MHatch, path1)                ' Place text in middle of plate
        gr.DrawPath(System.Drawing.Pens.Yellow, path1)
        DrawText(Format(Mg1, "#0.0"), Font, 0.0, CSng(-Ypp - Ext10), "C")
        DrawText(Format(Mg2, "#0.0"), Font, 0.0, CSng(-Ext10), "L")
        DrawText(Format(Mg3, "#0.0"), Font, 0.0, CSng(+Ypp + Ext10), "C")
        DrawText("M", Font, 0.0, CSng(+Ypp + Ext20), "C")
        gr.TranslateTransform(+lt / 2 + Ext50, 0.0)

        ' Draw sigma_y at edge of flange and upper edge of web
Sigmay:
        ' Sigma-y is drawn as a band of fixed height, not to scale. The values appear only in the
        ' text: all three with detailed stresses, otherwise the middle one.
        maxVal = Max(Abs(sigy1), Abs(sigy2))
        maxVal = Max(maxVal, Abs(sigy3))
        If maxVal = 0 Then Exit Sub ' No plot
        ' Moves left by lg and above the plate, so the band from -t to lg covers plate x -6000 to
        ' 0 SCF, matching the dashed outline.
        gr.TranslateTransform(-lg, -lp / 2 - Ext40)  ' Translate coordinate system for stress - plate
        Dhr = New Rectangle(CInt(-t), CInt(0), CInt(t + lg), CInt(Gap15))
        gr.FillRectangle(SigY1Hatch, Dhr)
        gr.DrawRectangle(GreenPen, Dhr)

        If dnv.respDetailStress Then
            txt = "Sigy1/2/3 =" & Format(sigy1, "#0.0") & "/"
            txt = txt & Format(sigy2, "#0.0") & "/"
            txt = txt & Format(sigy3, "#0.0")
        Else
            txt = "Sigy  =" & Format(sigy2, "#0.0")
        End If
        DrawText(txt, Font, CSng(lg + Gap10), +Gap05, "R")

        ' Translate back
        gr.TranslateTransform(lg, lp / 2 + Ext40)  ' Translate coordinate system for stress - plate


    End Sub

    ''' <summary>
    ''' Draws the P2 plate around the centre set by DrawDnvP2, with dash-dot lines on only three
    ''' sides, the A/B corner markers on the left, the s dimension and a sigma-x trapezoid. The
    ''' method ends early when there is no sigma-x to show.
    ''' </summary>
    Sub DrawPlateDnvP2(ByVal dnvP As sStipla)
        Dim Gap0 As Single = Gap05
        Dim X1 As Single, Y1 As Single, X2 As Single, Y2 As Single
        Dim Xpos As Single, Ypos As Single
        'Draw rectangles representing plate
        Dim Dhr As Rectangle = New Rectangle(CInt(-SCF * dnvP.l / 2), CInt(-SCF * dnvP.s / 2), CInt(SCF * dnvP.l), CInt(SCF * dnvP.s))
        Dim Dhr1 As Rectangle = New Rectangle(CInt(-SCF * dnvP.l / 2 + Gap0), CInt(-SCF * dnvP.s / 2 + Gap0), CInt(SCF * dnvP.l - 2 * Gap0), CInt(SCF * dnvP.s - 2 * Gap0))
        gr.FillRectangle(PlateHatch, Dhr)
        gr.DrawRectangle(BlackPen1, Dhr)
        ' Dash-dot lines run Gap0 inside the top, left and right edges. The lower edge gets none.
        gr.DrawLine(DashDotPen, -SCF * dnvP.l / 2 + Gap0, -SCF * dnvP.s / 2 + Gap0, +SCF * dnvP.l / 2 - Gap0, -SCF * dnvP.s / 2 + Gap0)
        gr.DrawLine(DashDotPen, -SCF * dnvP.l / 2 + Gap0, -SCF * dnvP.s / 2 + Gap0, -SCF * dnvP.l / 2 + Gap0, +SCF * dnvP.s / 2)
        gr.DrawLine(DashDotPen, +SCF * dnvP.l / 2 - Gap0, -SCF * dnvP.s / 2 + Gap0, +SCF * dnvP.l / 2 - Gap0, +SCF * dnvP.s / 2)
        'Draw corner position
        DrawPos("A", FontB, CSng(-SCF * dnvP.l / 2), CSng(-SCF * dnvP.s / 2), "UL")
        DrawPos("B", FontB, CSng(-SCF * dnvP.l / 2), CSng(SCF * dnvP.s / 2), "DL")
        DrawDim(+SCF * dnvP.l / 2 + Ext20, -SCF * dnvP.s / 2, SCF * dnvP.s, "V", "s", Font)
        ' Draw Coordinate system
        X1 = +SCF * dnvP.l / 2 + 3 * Ext20 : Y1 = 0
        gr.DrawLine(DimPenE, X1, Y1, X1 + Ext20, Y1) : DrawText("x", Font, X1 + Ext20, Y1, "R") 'Draw  x-axis
        gr.DrawLine(DimPenE, X1, Y1, X1, Y1 - Ext20) : DrawText("y", Font, X1, Y1 - Ext20, "UR") 'Draw y-axis, text

        'Draw sigma_x
        Dim Sigmax As Single = Max(Abs(dnvP.sigxA), Abs(dnvP.sigxB))
        If Sigmax = 0 Then Exit Sub ' No plot
        ' The sigma-x diagram uses the same layout and Gap15 scaling as in DrawPlateDnvP1. The
        ' opposite shift at the end restores the plate-centred frame.
        gr.TranslateTransform(CSng(-SCF * dnvP.l / 2 - 1.2 * Ext40), 0.0)  ' Translate coordinate system for stress - plate
        Dim SCF1 As Single = Gap15 / Sigmax
        ReDim Point(3)
        Point(0).X = SCF1 * dnvP.sigxB : Point(0).Y = +SCF * dnvP.s / 2
        Point(1).X = SCF1 * dnvP.sigxA : Point(1).Y = -SCF * dnvP.s / 2
        Point(2).X = 0 : Point(2).Y = -SCF * dnvP.s / 2 'OK
        Point(3).X = 0 : Point(3).Y = SCF * dnvP.s / 2  'OK
        path.AddLines(Point) : path.CloseFigure()
        gr.FillPath(SigXHatch, path)               ' Place text in middle of plate
        gr.DrawPath(System.Drawing.Pens.Red, path)
        DrawText(Format(dnvP.sigxA, "#0.0"), Font, 0.0, CSng(-SCF * dnvP.s / 2 - Ext10), "C")
        DrawText(Format(dnvP.sigxB, "#0.0"), Font, 0.0, CSng(+SCF * dnvP.s / 2 + Ext10), "C")
        DrawText("Sigx", Font, 0.0, CSng(-SCF * dnvP.s / 2 - Ext25), "C")
        gr.TranslateTransform(CSng(SCF * dnvP.l / 2 + 1.2 * Ext40), 0.0)

    End Sub ' DrawPlateDnv_P2

    ''' <summary>
    ''' Sets up the graph area and hands off to DrawDnvPSzGraph. The origin goes Ext30 in from the
    ''' bottom-left corner, and lx and ly are set to the remaining width and height. Both must be
    ''' set before the call, because the graph's axes, grid and scales all read them.
    ''' </summary>
    Sub DrawDnvPSz(ByRef dnv As sStipla)
        PrepareDrawBasic()
        Dim txt As String = " DNV-RP-C201, z* - positive towards the plate  "
        DrawTextBox(txt, Font, Gap10, Gap05, "R", "B")
        OrigoX = Ext30
        OrigoY = bmpA.Height - Ext30
        gr.TranslateTransform(OrigoX, OrigoY, MatrixOrder.Append) ' Translate coordinatesystem to Origo
        lx = bmpA.Width - 2 * Ext30  ' Width graph
        ly = bmpA.Height - 2 * Ext30 ' Heigth of graph
        DrawDnvPSzGraph(dnv)
    End Sub


    ''' <summary>
    ''' Shows the effective-width strip as a white rectangle across the full length of the P1 plate,
    ''' with vertical dimensions for be1 and bhole. The side it is measured from depends on which of
    ''' sigx1 and sigx2 is larger.
    ''' </summary>
    Sub DrawPlateEffectiveP1(ByVal dnvP As sStipla)

        Dim Gap0 As Single = Gap05
        Dim Dhre As Rectangle
        ' When sigx1 is at most sigx2, the strip starts be1 below the upper edge. For example, s =
        ' 800, be1 = 200 and bhole = 300 put it from -200 to +100 mm before scaling.
        If dnvP.sigx1 <= dnvP.sigx2 Then    'Effective area between the free edge and larges moment
            Dhre = New Rectangle(CInt(-SCF * dnvP.l / 2), CInt(+SCF * (-dnvP.s / 2 + dnvP.be1)), CInt(SCF * dnvP.l), CInt(SCF * dnvP.bhole))
            DrawDim(-SCF * dnvP.l / 2 - Ext15, -SCF * dnvP.s / 2, SCF * dnvP.be1, "V", Format(dnvP.be1, "#0.0"), Font)
            DrawDim(-SCF * dnvP.l / 2 - Ext15, -SCF * dnvP.s / 2 + SCF * dnvP.be1, SCF * dnvP.bhole, "V", Format(dnvP.bhole, "#0.0"), Font)
        Else       'Effective area with leading edge at upper edge where m2 > m1
            ' Otherwise the strip ends be1 above the lower edge. The dimension lengths are negated
            ' so they are measured upward from that edge.
            Dhre = New Rectangle(CInt(-SCF * dnvP.l / 2), CInt(+SCF * (dnvP.s / 2 - dnvP.be1 - dnvP.bhole)), CInt(SCF * dnvP.l), CInt(SCF * dnvP.bhole))
            DrawDim(-SCF * dnvP.l / 2 - Ext15, +SCF * dnvP.s / 2, -SCF * dnvP.be1, "V", Format(dnvP.be1, "#0.0"), Font)
            DrawDim(-SCF * dnvP.l / 2 - Ext15, +SCF * dnvP.s / 2 - SCF * dnvP.be1, -SCF * dnvP.bhole, "V", Format(dnvP.bhole, "#0.0"), Font)
        End If
        gr.FillRectangle(WhiteHatch, Dhre)
        gr.DrawRectangle(BlackPen1, Dhre)
    End Sub

    ''' <summary>
    ''' The P2 case measures the strip only from the upper edge: be1 down to its start, then bhole
    ''' high. It is drawn after DrawPlateDnvP2, so it covers the plate hatch.
    ''' </summary>
    Sub DrawPlateEffectiveP2(ByVal dnvP As sStipla)
        Dim Gap0 As Single = Gap05
        Dim Dhre As Rectangle = New Rectangle(CInt(-SCF * dnvP.l / 2), CInt(+SCF * (-dnvP.s / 2 + dnvP.be1)), CInt(SCF * dnvP.l), CInt(SCF * dnvP.bhole))
        DrawDim(-SCF * dnvP.l / 2 - Ext15, -SCF * dnvP.s / 2, SCF * dnvP.be1, "V", Format(dnvP.be1, "#0.0"), Font)
        DrawDim(-SCF * dnvP.l / 2 - Ext15, +SCF * (-dnvP.s / 2 + dnvP.be1), SCF * dnvP.bhole, "V", Format(dnvP.bhole, "#0.0"), Font)
        gr.FillRectangle(WhiteHatch, Dhre)
        gr.DrawRectangle(BlackPen1, Dhre)
    End Sub

End Class
