Imports Globals

Partial Public Class cDrawProf200
    Inherits cDrawUtility

    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(bmA As System.Drawing.Bitmap, Fontsz As Integer, g As System.Drawing.Graphics)
        MyBase.New(bmA, Fontsz, g)
    End Sub
    Public Sub DrawProf200(prof As GlobalProfile.sProf)

        PrepareDrawBasic()
        PrepareDrawProfile(prof, 0)
        PrepareDrawRect(prof)
        ' Fill comes before the outline so the black border stays visible over the hatch.
        gr.FillRectangles(GlobalWritePrint.Prof200Hatch, Rect)
        gr.DrawRectangles(GlobalWritePrint.BlackPen0, Rect)
        ' respShow below 20 selects dimension lines and centre-of-gravity marks; 20 or above draws
        ' the effective section instead. Inside the dimension branch, 10 means letter labels.
        If prof.respShow < 20 Then
            DrawProf200DimXY()
        Else
            DrawProfEff()
        End If
        ' The name label is drawn last so that neither the hatch nor the dimensions cover it.
        DrawTextBox(prof.Name, Font, -OrigoX + Gap05, -OrigoY + Gap05, "R", "B")

    End Sub

    ''' <summary>
    ''' Reads the profile from GlobalProfile.Prof rather than from an argument, so that global must
    ''' hold the profile being drawn. Each case places dimension lines for one profile Id. Every
    ''' length is multiplied by SCF, and x is centred so that symmetric widths run from -b/2 to
    ''' +b/2. Id 203 and any Id without a case get no dimensions.
    ''' </summary>
    Public Sub DrawProf200DimXY()
        Dim this = GlobalProfile.Prof

        Select Case this.Id
            Case 201
                ' respShow 10 labels dimensions with symbol letters. Any other value prints the
                ' measured size, with widths and height as "#0" and thicknesses as "#0.0", so b1
                ' 200 gives "200" and tw 5.6 gives "5.6".
                If this.respShow = 10 Then
                    ' The width dimension sits Ext20 beyond the h edge and spans -b1/2 to +b1/2.
                    DrawDim(-SCF * this.b1 / 2, SCF * this.h + Ext20, SCF * this.b1, "H", "b", Font)
                    DrawDim(SCF * this.b1 / 2 + ext20, 0, SCF * this.h, "V", "h", Font)
                    DrawDim(-SCF * this.tw / 2, SCF * this.h / 4, SCF * this.tw, "HR", "tw", Font)
                    ' Flange thickness is dimensioned on the left, ext15 outside the edge, from y
                    ' 0 over tf1.
                    DrawDim(-SCF * this.b1 / 2 - ext15, 0, SCF * this.tf1, "VD", "tf", Font)
                Else
                    DrawDim(-SCF * this.b1 / 2, SCF * this.h + Ext20, SCF * this.b1, "H", Format(this.b1, "#0"), Font)
                    DrawDim(SCF * this.b1 / 2 + ext20, 0, SCF * this.h, "V", Format(this.h, "#0"), Font)
                    DrawDim(-SCF * this.tw / 2, SCF * this.h / 4, SCF * this.tw, "HR", Format(this.tw, "#0.0"), Font)
                    DrawDim(-SCF * this.b1 / 2 - ext15, 0, SCF * this.tf1, "VD", Format(this.tf1, "#0.0"), Font)
                End If
                ' The centre of gravity is marked at eyel across and at mid-height h/2.
                DrawCOG(SCF * this.eyel, SCF * this.h / 2, Font)

            ' This profile has flanges of different widths, b1 at y 0 and b2 at y h, so each
            ' flange gets its own width and thickness dimension.
            Case 202
                ' Red dots with labels 1 and 2 mark the right-hand tip of the flange at y 0 and of
                ' the flange at y h. Each dot is a circle of radius Gap02 centred on its point.
                gr.FillEllipse(GlobalWritePrint.Redbrush, SCF * this.b1 / 2 - Gap02, -Gap02, 2 * Gap02, 2 * Gap02)
                DrawText("1", Font, SCF * this.b1 / 2, 0, "UR")
                gr.FillEllipse(GlobalWritePrint.Redbrush, SCF * this.b2 / 2 - Gap02, SCF * this.h - Gap02, 2 * Gap02, 2 * Gap02)
                DrawText("2", Font, SCF * this.b2 / 2, SCF * this.h, "DR")
                DrawCOGEZ(SCF * this.eyel, this.ezel, Font)

                If this.respShow = 10 Then
                    DrawDim(-SCF * this.b2 / 2, SCF * this.h + Ext20, SCF * this.b2, "H", "b2", Font)
                    DrawDim(-SCF * this.b1 / 2, -Ext20, SCF * this.b1, "H", "b1", Font)
                    ' The height dimension is placed right of the wider flange so that it clears
                    ' both. With b1 200 and b2 300, mx is 300 and the line sits at x = SCF*150 +
                    ' ext20.
                    Dim mx = Math.Max(this.b1, this.b2)
                    DrawDim(SCF * mx / 2 + ext20, 0, SCF * this.h, "V", "h", Font)
                    DrawDim(-SCF * this.tw / 2, SCF * this.h / 4, SCF * this.tw, "HR", "tw", Font)
                    DrawDim(-SCF * this.b1 / 2 - ext15, 0, SCF * this.tf1, "VD", "tf1", Font)
                    ' The second flange thickness runs from h - tf2 up to h and is drawn "VU",
                    ' while the first uses "VD".
                    DrawDim(-SCF * this.b2 / 2 - ext15, SCF * (this.h - this.tf2), SCF * this.tf2, "VU", "tf2", Font)
                Else
                    DrawDim(-SCF * this.b2 / 2, SCF * this.h + Ext20, SCF * this.b2, "H", Format(this.b2, "#0"), Font)
                    DrawDim(-SCF * this.b1 / 2, -Ext20, SCF * this.b1, "H", Format(this.b1, "#0"), Font)
                    Dim mx = Math.Max(this.b1, this.b2)
                    DrawDim(SCF * mx / 2 + ext20, 0, SCF * this.h, "V", Format(this.h, "#0"), Font)
                    DrawDim(-SCF * this.tw / 2, SCF * this.h / 4, SCF * this.tw, "HR", Format(this.tw, "#0.0"), Font)
                    DrawDim(-SCF * this.b1 / 2 - ext15, 0, SCF * this.tf1, "VD", Format(this.tf1, "#0.0"), Font)
                    DrawDim(-SCF * this.b2 / 2 - ext15, SCF * (this.h - this.tf2), SCF * this.tf2, "VU", Format(this.tf2, "#0.0"), Font)
                End If

            Case 203
            Case 210
                DrawDim(-SCF * this.b1 / 2, SCF * this.h + Ext20, SCF * this.b1, "H", "b", Font)
                ' Height is offset by Ext30 rather than Ext20 here, leaving more room on the
                ' right.
                DrawDim(SCF * this.b1 / 2 + Ext30, 0, SCF * this.h, "V", "h", Font)
                'tw
                DrawDim(-SCF * this.b1 / 2, SCF * this.h / 4, SCF * this.tw, "HL", "tw", Font)
                DrawDim(-SCF * this.b1 / 2 - ext15, 0, SCF * this.tf1, "VD", "tf", Font)
                ' The ey dimension runs from the left edge to the centre of gravity. With b1 100
                ' and eyel 10, it has length SCF*60 and ends at x = SCF*10.
                DrawDim(-SCF * this.b1 / 2, SCF * 3 * this.h / 4, SCF * (this.b1 / 2 + this.eyel), "HR", "ey", Font)
                DrawCOG(SCF * this.eyel, SCF * this.h / 2, Font)

            Case 220
                DrawDim(-SCF * this.b1 / 2, SCF * this.h + Ext20, SCF * this.b1, "H", "b", Font)
                DrawDim(SCF * this.b1 / 2 + Ext30, 0, SCF * this.h, "V", "h", Font)
                DrawDim(-SCF * this.b1 / 2, SCF * this.h / 4, SCF * this.tw, "HR", "tw", Font)
                DrawDim(-SCF * this.b1 / 2 - ext15, 0, SCF * this.tf1, "VD", "tf", Font)
                DrawCOG(SCF * this.eyel, SCF * this.ezel, Font)
            Case 221
                DrawDim(-SCF * this.b1 / 2, SCF * this.h + Ext20, SCF * this.b1, "H", "b", Font)
                DrawDim(SCF * this.b1 / 2 + Ext30, 0, SCF * this.h, "V", "h", Font)
                ' The web thickness dimension starts a in from the left edge, so it moves with the
                ' web when a is set.
                DrawDim(SCF * (-this.b1 / 2 + this.a), SCF * this.h / 4, SCF * this.tw, "HR", "tw", Font)
                DrawDim(-SCF * this.b1 / 2 - ext15, 0, SCF * this.tf1, "VD", "tf", Font)
                ' The a dimension is skipped when a is 0, where it would have no length.
                If this.a <> 0 Then DrawDim(SCF * (this.b1 / 2 - this.a), SCF * this.h / 4, SCF * this.a, "HR", "a", Font)
                DrawCOG(SCF * this.eyel, SCF * this.ezel, Font)
            ' x 0 is the web centre here. The width b starts at -tw/2 - a, so the flange reaches a
            ' beyond the web's outer face.
            Case 230
                ''UPN
                If this.respShow = 10 Then
                    DrawDim(SCF * (-this.tw / 2 - this.a), SCF * this.h + Ext20, SCF * this.b, "H", "b", Font)
                    DrawDim(SCF * this.b + ext20, 0, SCF * this.h, "V", "h", Font)
                    DrawDim(-SCF * this.tw / 2, SCF * this.h / 4, SCF * this.tw, "HR", "tw", Font)
                    DrawDim(SCF * (-this.tw / 2 - this.a) - ext15, SCF * (this.h - this.tf), SCF * this.tf, "VD", "tf", Font)
                    If this.a <> 0 Then DrawDim(SCF * (-this.tw / 2 - this.a), SCF * (this.h - this.tf) - ext20, SCF * this.a, "H", "a", Font)
                Else
                    DrawDim(SCF * (-this.tw / 2 - this.a), SCF * this.h + Ext20, SCF * this.b, "H", Format(this.b, "#0"), Font)
                    DrawDim(SCF * this.b + ext20, 0, SCF * this.h, "V", Format(this.h, "#0"), Font)
                    DrawDim(-SCF * this.tw / 2, SCF * this.h / 4, SCF * this.tw, "HR", Format(this.tw, "#0.0"), Font)
                    DrawDim(SCF * (-this.tw / 2 - this.a) - ext15, SCF * (this.h - this.tf), SCF * this.tf, "VD", Format(this.tf, "#0.0"), Font)
                    If this.a <> 0 Then DrawDim(SCF * (-this.tw / 2 - this.a), SCF * (this.h - this.tf) - ext20, SCF * this.a, "H", Format(this.a, "#0"), Font)
                End If
                ' cy is measured from the web face at -tw/2, so the centre of gravity sits at cy -
                ' tw/2 across and ez up. The cy and ez dimensions below are drawn as letters in
                ' both label modes.
                DrawCOG(SCF * (this.cy - this.tw / 2), SCF * this.ez, Font)
                DrawDim(-SCF * this.tw / 2, SCF * this.ez + ext20, SCF * this.cy, "HL", "cy", Font)
                DrawDim(-SCF * this.tw / 2 - Ext20, 0, SCF * this.ez, "V", "ez", Font)

            Case 232
                If this.respShow = 10 Then
                    DrawDim(SCF * -this.b / 2, SCF * this.h + Ext20, SCF * this.b, "H", "b", Font)
                    DrawDim(SCF * this.b + ext20, 0, SCF * this.h, "V", "h", Font)
                    DrawDim(-SCF * this.tw / 2, SCF * this.h / 4, SCF * this.tw, "HR", "tw", Font)
                    DrawDim(SCF * (-this.b / 2) - ext15, SCF * (this.h - this.tf), SCF * this.tf, "VD", "tf", Font)
                Else
                    DrawDim(SCF * -this.b / 2, SCF * this.h + Ext20, SCF * this.b, "H", Format(this.b, "#0"), Font)
                    DrawDim(SCF * this.b + ext20, 0, SCF * this.h, "V", Format(this.h, "#0"), Font)
                    DrawDim(-SCF * this.tw / 2, SCF * this.h / 4, SCF * this.tw, "HR", Format(this.tw, "#0.0"), Font)
                    DrawDim(SCF * (-this.b / 2) - ext15, SCF * (this.h - this.tf), SCF * this.tf, "VD", Format(this.tf, "#0.0"), Font)
                End If
                ' The centre of gravity lies on x 0, so only its height ez is dimensioned.
                DrawCOG(0, SCF * this.ez, Font)
                DrawDim(-SCF * this.tw / 2 - Ext20, 0, SCF * this.ez, "V", "ez", Font)

        End Select

    End Sub

End Class
