Imports System.Drawing.Drawing2D
Imports Globals
Imports Globals.GlobalProfile

''' <summary>
''' Draws one profile in two stages: the hatched outline of the shape, then either dimension labels
''' or an effect view, and finally the profile name. It relies on the shared gr, path, path2, SCF,
''' Font and gap values of cDrawUtility.
''' </summary>
Public Class cDrawProf100
    Inherits cDrawUtility
    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(bmA As Bitmap, FontSz As Integer, g As Graphics)
        MyBase.New(bmA, FontSz, g)
    End Sub
    ''' <summary>
    ''' The Prepare calls must run in this order. The basic and profile preparation come first, then
    ''' the rectangle, then the shape-specific method that builds path (and path2 for hollow
    ''' sections) before it is filled and outlined.
    ''' </summary>
    Public Sub DrawProf100(prof As sProf)
        PrepareDrawBasic()
        PrepareDrawProfile(prof, 0)
        ' The vertical range is set to run from zero at the base up to the full height h before
        ' PrepareDrawRect is called.
        prof.zmax = prof.h
        prof.zmin = 0
        PrepareDrawRect(prof)
        Select Case prof.Id
            Case 101 To 104
                PrepareDrawHrolled(prof)
                gr.FillPath(GlobalWritePrint.Prof100Hatch, path)
                gr.DrawPath(Pens.Blue, path)
            Case 105
                PrepareDrawIPNrolled(prof)
                gr.FillPath(GlobalWritePrint.Prof100Hatch, path)
                gr.DrawPath(Pens.Blue, path)
            Case 131
                PrepareDrawUPErolled(prof)
                gr.FillPath(GlobalWritePrint.Prof100Hatch, path)
                gr.DrawPath(Pens.Blue, path)
            Case 132
                PrepareDrawUPNrolled(prof)
                gr.FillPath(GlobalWritePrint.Prof100Hatch, path)
                gr.DrawPath(Pens.Blue, path)
            Case 141 To 144
                PrepareDrawRHS(prof)
                gr.FillPath(GlobalWritePrint.Prof100Hatch, path)
                gr.DrawPath(Pens.Blue, path)
                ' Filling path2 with white over the hatched outer path leaves the hollow interior
                ' blank, and its outline is then drawn in blue.
                gr.FillPath(Brushes.White, path2)
                gr.DrawPath(Pens.Blue, path2)
            Case 161 To 164
                PrepareDrawLrolled(prof)
                ' Shifts the drawing left by half the scaled leg width b. The dimension branch for
                ' ids 161 to 164 shifts it back by the same amount once its labels are drawn, and
                ' the effect branch shifts it back once the effect view is drawn.
                gr.TranslateTransform(-SCF * prof.b / 2, 0, MatrixOrder.Append)
                gr.DrawPath(Pens.Blue, path)
                gr.FillPath(GlobalWritePrint.Prof100Hatch, path)
            Case 165
                PrepareDrawBF(prof)
                gr.FillPath(GlobalWritePrint.Prof100Hatch, path)
                gr.DrawPath(Pens.Blue, path)
                ' Dashed rectangle b wide and tf high, set at the top of the bulb flat from x =
                ' -tw/2 and y = h - tf.
                Dim rctv As New Rectangle(SCF * (-prof.tw / 2), SCF * (prof.h - prof.tf), SCF * prof.b, SCF * prof.tf)
                gr.DrawRectangle(GlobalWritePrint.DashPen, rctv)
        End Select

        ' Values below 20 select dimension drawing; 20 and above select DrawProfEff.
        If prof.respShow < 20 Then
            Select Case prof.Id
                Case 100 To 105
                    DrawProf100DimXY(prof)
                Case 131, 132
                    DrawProf130DimXY()
                Case 141 To 144
                    DrawProf140DimXY()
                Case 161 To 164
                    DrawProf160DimXY()
                    gr.TranslateTransform(SCF * prof.b / 2, 0, MatrixOrder.Append)
                Case 165
                    DrawProf160DimXY()
            End Select

        Else
            DrawProfEff()
            ' The branches for 20 to 23 draw nothing beyond DrawProfEff.
            Select Case prof.respShow
                Case 20 '"Teglertverrsnitt"
                Case 21 '"Tynnvegget trrsnitt"
                Case 22 '"Korrosjon"
                Case 23 '"Brannmotstand"
            End Select
            If prof.Id >= 161 AndAlso prof.Id <= 164 Then gr.TranslateTransform(SCF * prof.b / 2, 0, MatrixOrder.Append)
        End If

        DrawTextBox(prof.Name, Font, -OrigoX + Gap05, -OrigoY + Gap05, "R", "B")


    End Sub
    ''' <summary>
    ''' Places the centre of gravity at eyel and mid-height. It then draws b, h, tw, tf and the root
    ''' radius, either as symbols when respShow is 10 or as measured values otherwise.
    ''' </summary>
    Public Sub DrawProf100DimXY(prof As sProf)
        Select Case prof.Id
            Case 100 To 105
                DrawCOG(SCF * prof.eyel, SCF * prof.h / 2, Font)
                If prof.respShow = 10 Then
                    DrawDim(SCF * -prof.b1 / 2, SCF * prof.h + Ext20, SCF * prof.b1, "H", "b", Font)
                    DrawDim(SCF * prof.b1 / 2 + Ext30, 0, SCF * prof.h, "V", "h", Font)
                    DrawDim(SCF * -prof.tw / 2, SCF * prof.h / 4, SCF * prof.tw, "HR", "tw", Font)
                    DrawDim(SCF * -prof.b1 / 2 - Gap08, 0, SCF * prof.tf1, "VD", "tf", Font)
                    ' The radius label sits 0.4·r1 out from both the web face and the flange face,
                    ' so with r1 = 10 it starts 4 units into the fillet corner.
                    DrawDim(SCF * (prof.tw / 2 + 0.4 * prof.r1), SCF * (prof.tf1 + 0.4 * prof.r1), SCF * prof.r1, "R4", "r", Font)
                Else
                    ' Width and height use "#0" and thicknesses use "#0.0". For example, b1 = 200
                    ' shows as "200" and tw = 8.5 shows as "8.5".
                    DrawDim(SCF * -prof.b1 / 2, SCF * prof.h + Ext20, SCF * prof.b1, "H", Format(prof.b1, "#0"), Font)
                    DrawDim(SCF * prof.b1 / 2 + Ext30, 0, SCF * prof.h, "V", Format(prof.h, "#0"), Font)
                    DrawDim(SCF * -prof.tw / 2, SCF * prof.h / 4, SCF * prof.tw, "HR", Format(prof.tw, "#0.0"), Font)
                    DrawDim(SCF * -prof.b1 / 2 - Gap08, 0, SCF * prof.tf1, "VD", Format(prof.tf1, "#0.0"), Font)
                    DrawDim(SCF * (prof.tw / 2 + 0.4 * prof.r1), SCF * (prof.tf1 + 0.4 * prof.r1), SCF * prof.r1, "R4", prof.r1, Font)
                End If

        End Select

    End Sub
    ''' <summary>
    ''' Takes no argument and reads Prof, so Prof must hold the channel being drawn when this is
    ''' called.
    ''' </summary>
    Public Sub DrawProf130DimXY()
        Dim r3 As Single
        ' How far the radius label is inset depends on the channel type. With r1 = 10 it is 4 for
        ' id 131 and 5 for id 132.
        Select Case Prof.Id
            Case 131
                r3 = 0.4 * Prof.r1
            Case 132
                r3 = 0.5 * Prof.r1
        End Select
        If Prof.respShow = 10 Then
            DrawDim(SCF * -Prof.b1 / 2, SCF * Prof.h + Ext30, SCF * Prof.b1, "H", "b", Font)
            DrawDim(SCF * -Prof.b1 / 2 - Ext30, 0, SCF * Prof.h, "V", "h", Font)
            DrawDim(SCF * -Prof.b1 / 2, SCF * Prof.h / 4, SCF * Prof.tw, "HR", "tw", Font)
            DrawDim(SCF * Prof.b1 / 2 + Ext15, 0, SCF * Prof.tf1, "VD", "tf", Font)
            DrawDim(SCF * (-Prof.b1 / 2 + Prof.tw + r3), SCF * (Prof.tf1 + 0.5 * Prof.r1), SCF * Prof.r1, "R4", "r", Font)
            ' et is measured from the web back at x = -b1/2, so the ey dimension and the
            ' centre-of-gravity mark both start from that edge.
            DrawDim(SCF * -Prof.b1 / 2, SCF * 3 * Prof.h / 4, SCF * Prof.et, "HR", "ey", Font)
            DrawCOG(SCF * (-Prof.b1 / 2 + Prof.et), SCF * Prof.h / 2, Font)
        Else
            DrawDim(SCF * -Prof.b1 / 2, SCF * Prof.h + Ext30, SCF * Prof.b1, "H", Prof.b1, Font)
            DrawDim(SCF * -Prof.b1 / 2 - Ext30, 0, SCF * Prof.h, "V", Prof.h, Font)
            DrawDim(SCF * -Prof.b1 / 2, SCF * Prof.h / 4, SCF * Prof.tw, "HR", Prof.tw, Font)
            DrawDim(SCF * Prof.b1 / 2 + Gap08, 0, SCF * Prof.tf1, "VD", Prof.tf1, Font)
            DrawDim(SCF * (-Prof.b1 / 2 + Prof.tw + r3), SCF * (Prof.tf1 + 0.5 * Prof.r1), SCF * Prof.r1, "R4", Prof.r, Font)
            DrawDim(SCF * -Prof.b1 / 2, SCF * 3 * Prof.h / 4, SCF * Prof.et, "HR", Prof.et, Font)
            DrawCOG(SCF * (-Prof.b1 / 2 + Prof.et), SCF * Prof.h / 2, Font)
        End If


    End Sub
    ''' <summary>
    ''' Hollow sections are symmetric, so only b, h, wall thickness and the outer corner radius r2
    ''' are labelled.
    ''' </summary>
    Public Sub DrawProf140DimXY()
        If Prof.respShow = 10 Then
            DrawDim(SCF * -Prof.b1 / 2, SCF * Prof.h + Ext20, SCF * Prof.b1, "H", "b", Font)
            DrawDim(SCF * -Prof.b1 / 2 - Ext20, 0, SCF * Prof.h, "V", "h", Font)
            DrawDim(SCF * -Prof.b1 / 2, SCF * Prof.h / 4, SCF * Prof.tw, "HR", "tw", Font)
            ' The radius label is pulled in by 0.2·r2 from the corner at (b1/2, 0). With r2 =
            ' 20 that puts it 4 units inside on each axis.
            DrawDim(SCF * (Prof.b1 / 2 - 0.2 * Prof.r2), SCF * (0.2 * Prof.r2), SCF * Prof.r2, "R1", "ro", Font)
        Else
            DrawDim(SCF * -Prof.b1 / 2, SCF * Prof.h + Ext20, SCF * Prof.b1, "H", Prof.b1, Font)
            DrawDim(SCF * -Prof.b1 / 2 - Ext20, 0, SCF * Prof.h, "V", Prof.h, Font)
            DrawDim(SCF * -Prof.b1 / 2, SCF * Prof.h / 4, SCF * Prof.tw, "HR", Prof.tw, Font)
            DrawDim(SCF * (Prof.b1 / 2 - 0.2 * Prof.r2), SCF * (0.2 * Prof.r2), SCF * Prof.r2, "R1", Prof.r2, Font)
            ' The centre-of-gravity mark at mid-height on the axis is drawn only in the value
            ' branch.
            DrawCOG(0, SCF * Prof.h / 2, Font)
        End If


    End Sub

    ''' <summary>
    ''' Labels here are always symbols whatever respShow holds. The x origin lies at the middle of
    ''' the vertical leg, which is why horizontal positions start at -tw/2.
    ''' </summary>
    Public Sub DrawProf160DimXY()
        Select Case Prof.Id
            Case 161 To 164
                DrawDim(SCF * Prof.b + Ext10, 0, SCF * Prof.h, "V", "h", Font)
                DrawDim(SCF * -Prof.tw / 2, SCF * Prof.h + Ext30, SCF * Prof.b, "H", "b", Font)
                DrawDim(SCF * -Prof.tw / 2, SCF * Prof.h / 2, SCF * Prof.tw, "HR", "t ", Font)
                ' cy is measured from the outer face of the leg, so the mark sits at cy - tw/2.
                ' For example, cy = 25 with tw = 10 gives x = 20.
                DrawCOG(SCF * (Prof.cy - Prof.tw / 2), SCF * Prof.ez, Font)
                DrawDim(SCF * -Prof.tw / 2, SCF * Prof.ez + Ext20, SCF * Prof.cy, "HL", "cy", Font)
                DrawDim(SCF * -Prof.tw / 2 - Ext20, 0, SCF * Prof.ez, "V", "ez", Font)
                DrawDim(SCF * (Prof.tw / 2 + 0.4 * Prof.r1), SCF * (Prof.h - Prof.tw - 0.4 * Prof.r1), SCF * Prof.r1, "R2", "r", Font)
            Case 165
                DrawDim(SCF * Prof.b + Ext20, 0, SCF * Prof.h, "V", "h", Font)
                ' For the bulb flat the horizontal dimension spans c from the web face at tw/2,
                ' not the full width b.
                DrawDim(SCF * Prof.tw / 2, SCF * Prof.h + Ext25, SCF * Prof.c, "H", "c", Font)
                DrawDim(SCF * -Prof.tw / 2, SCF * Prof.h / 2, SCF * Prof.tw, "HR", "tw ", Font)
                DrawCOG(SCF * (Prof.cy - Prof.tw / 2), SCF * Prof.ez, Font)
                DrawDim(SCF * -Prof.tw / 2, SCF * Prof.ez + Ext15, SCF * Prof.cy, "HL", "cy", Font)
                DrawDim(SCF * -Prof.tw / 2 - Ext20, 0, SCF * Prof.ez, "V", "ez", Font)
                ' The full width B is drawn 1.5·tf below the top so it clears the dashed bulb
                ' rectangle.
                DrawDim(SCF * -Prof.tw / 2, SCF * (Prof.h + -1.5 * Prof.tf), SCF * Prof.b, "H", "B", Font)
                ' tf is measured down from h - tf to the top edge of the bulb.
                DrawDim(SCF * Prof.b + Ext10, SCF * (Prof.h - Prof.tf), SCF * Prof.tf, "V", "tf", Font)
        End Select
    End Sub
End Class
