Imports System.Drawing
Imports Globals.GlobalProfile
Imports Globals.GlobalWritePrint

''' <summary>
''' Picks a drawing class from the profile's numeric Id and passes it the bitmap, font size and
''' Graphics; cDrawProf300 then draws round and rectangular sections. DrawProf300 works in a fixed
''' order: first the base title block and profile setup, then the hatched shape, then the dimensions
''' and centre of gravity, and last the name box. Shapes are placed with the top edge at y = 0 and
''' centred on x = 0, scaled by SCF, so the centre of gravity always sits at half the height.
''' </summary>
Public Module mDrawProfile
    Public Sub DrawProfile(prof As sProf, bmA As Bitmap, ByVal FontSz As Integer, ByVal g As Graphics)
        ' An Id that matches no case draws nothing and raises no error.
        Select Case prof.Id
            Case 101, 102, 103, 104, 105, 131, 132, 141, 142, 143, 144, 161, 162, 163, 164, 165
                Dim cDP As New cDrawProf100(bmA, FontSz, g)
                cDP.DrawProf100(prof)
                GlobalVariables.OrigoX = cDP.OrigoX : GlobalVariables.OrigoY = cDP.OrigoY
            Case 150, 151, 152
                Dim cDP As New cDrawProf300(bmA, FontSz, g)
                cDP.DrawProf300(prof)
                GlobalVariables.OrigoX = cDP.OrigoX : GlobalVariables.OrigoY = cDP.OrigoY
            Case 201, 202, 210, 220, 221, 230, 232
                Dim cDP As New cDrawProf200(bmA, FontSz, g)
                cDP.DrawProf200(prof)
                GlobalVariables.OrigoX = cDP.OrigoX : GlobalVariables.OrigoY = cDP.OrigoY
            Case 301
                Dim cDP As New cDrawProf300(bmA, FontSz, g)
                cDP.DrawProf300(prof)
                GlobalVariables.OrigoX = cDP.OrigoX : GlobalVariables.OrigoY = cDP.OrigoY
        End Select
    End Sub
End Module

Public Class cDrawProf300
    Inherits cDrawUtility
    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(bmA As Bitmap, ByVal Fontsz As Integer, ByVal g As Graphics)
        MyBase.New(bmA, Fontsz, g)
    End Sub
    Public Sub DrawProf300(prof As sProf)
        'Draw Title Block
        PrepareDrawBasic()
        'Prepare and draw a profile
        PrepareDrawProfile(prof, 0)
        'Draw Rectangle
        Select Case prof.Id
            Case 301, 302
                PrepareDrawRect(prof)
                gr.FillRectangles(Prof300Hatch, Rect)
                gr.DrawRectangles(BlackPen0, Rect)
            Case 303
                ' A solid circle of diameter d, with its top at y = 0 and centred on x = 0.
                Rect1 = New RectangleF(-SCF * prof.d / 2, 0, SCF * prof.d, SCF * prof.d)
                gr.FillEllipse(Prof300Hatch, Rect1)
                gr.DrawEllipse(BlackPen0, Rect1)
            Case 150, 151, 152, 310
                Rect1 = New RectangleF(-SCF * prof.d / 2, 0, SCF * prof.d, SCF * prof.d)
                gr.FillEllipse(Prof300Hatch, Rect1)
                gr.DrawEllipse(BlackPen0, Rect1)
                ' The inner white circle is inset by t on every side; with d = 100, t = 10 and SCF
                ' = 1 it starts at (-40, 10) and is 80 wide, which leaves a hatched ring of
                ' thickness t.
                Rect2 = New RectangleF(-SCF * (prof.d / 2 - prof.t), SCF * prof.t, SCF * (prof.d - 2 * prof.t), SCF * (prof.d - 2 * prof.t))
                gr.FillEllipse(WhiteHatch, Rect2)
                gr.DrawEllipse(BlackPen0, Rect2)
            Case 320
                PrepareDrawRect(prof)
                gr.FillRectangles(Prof300Hatch, Rect)
                gr.DrawRectangles(BlackPen0, Rect)
        End Select
        'Dim XX & YY Dimensions
        DrawProf300DimXY()
        'Draw Text Box
        DrawTextBox(prof.Name, Font, -OrigoX + Gap05, -OrigoY + Gap05, "R", "B")
    End Sub
    ''' <summary>
    ''' Reads the inherited Prof field, not the argument given to DrawProf300, so it relies on the
    ''' state left by the earlier preparation calls.
    ''' </summary>
    Public Sub DrawProf300DimXY()
        Select Case Prof.Id
            Case 301
                ' A respShow of 10 labels the dimensions with the symbols b and h; any other value
                ' prints the sizes rounded to whole numbers, so 99.6 shows as 100.
                If Prof.respShow = 10 Then
                    DrawDim(-SCF * Prof.b / 2, SCF * Prof.h + Ext15, SCF * Prof.b, "H", "b", Font)
                    DrawDim(SCF * Prof.b / 2 + Ext30, 0, SCF * Prof.h, "V", "h", Font)
                    DrawCOG(0, SCF * Prof.h / 2, Font)
                Else
                    DrawDim(-SCF * Prof.b / 2, SCF * Prof.h + Ext15, SCF * Prof.b, "H", Format(Prof.b, "#0"), Font)
                    DrawDim(SCF * Prof.b / 2 + Ext30, 0, SCF * Prof.h, "V", Format(Prof.h, "#0"), Font)
                    DrawCOG(0, SCF * Prof.h / 2, Font)
                End If
            Case 302
                DrawDim(-SCF * Prof.b / 2, SCF * Prof.h + Ext15, SCF * Prof.b, "H", "b", Font)
                DrawDim(SCF * Prof.b / 2 + Ext15, 0, SCF * Prof.h, "V", "h", Font)
                DrawCOG(0, SCF * Prof.h / 2, Font)
            Case 303
                DrawDim(-SCF * Prof.d / 2, SCF * Prof.d + Ext15, SCF * Prof.d, "H", "D", Font)
                DrawCOG(0, SCF * Prof.d / 2, Font)
            Case 150, 151, 152, 310
                DrawDim(-SCF * Prof.d / 2, SCF * Prof.d + Ext15, SCF * Prof.d, "H", "d", Font)
                ' Measures across the right wall at mid-height; with d = 100 and t = 10 it runs
                ' from x = 40 to x = 50.
                DrawDim(SCF * (Prof.d / 2 - Prof.t), SCF * Prof.d / 2, SCF * Prof.t, "HR", "t", Font)
                DrawCOG(0, SCF * Prof.d / 2, Font)
            Case 320
                Dim Stxt As String = "Note: The profile is calculated as a double symmetric welded I-profile"
                stringSize = gr.MeasureString(Stxt, Font)
                ' The note is centred on x = 0 by shifting it left by half its measured width, and
                ' it sits just below the profile's bottom edge.
                gr.DrawString(Stxt, Font, Blackbrush, -stringSize.Width / 2, SCF * Prof.h + Ext05)
                DrawCOG(0, SCF * Prof.h / 2, Font)
        End Select
    End Sub
End Class
