Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports Globals

''' <summary>
''' Holds one Graphics target and the layout state that every draw method reads: the scale factor
''' SCF, the origin, and spacings derived from the font. The methods depend on a call order.
''' PrepareDrawBasic must run first, because it sets the Ext and Gap spacings that
''' PrepareDrawProfile uses for margins. PrepareDrawProfile (or PrepareDrawSheeting) must run next,
''' because it sets the SCF that the outline and rectangle builders multiply by. Only after that do
''' the draw calls place things correctly.
''' </summary>
Public Class cDrawUtility


	''' <summary>
	''' Every method in this class draws through this object. PrepareDrawProfile changes its
	''' transform, so coordinates passed to the draw methods after that call are relative to the
	''' profile origin.
	''' </summary>
	Public gr As Graphics

	''' <summary>
	''' Only its Width and Height are read, by PrepareDrawProfile and PrepareDrawSheeting, to fit
	''' the drawing into the bitmap.
	''' </summary>
	Public bmpA As Bitmap
	''' <summary>
	''' Used in PrepareDrawSheeting as the horizontal (X) and vertical (Y) extent that must fit the
	''' bitmap. A zero component makes the matching scale infinite.
	''' </summary>
	Public bmpB As PointF
	Public bmpA1 As Bitmap
	Public bmpA2 As Bitmap

	''' <summary>
	''' Stored by two of the constructors; nothing in this class reads it back.
	''' </summary>
	Public PandX As Single
	Public PandY As Single
	Public type As Integer
	''' <summary>
	''' Multiplies the bitmap size in PrepareDrawSheeting. The constructors that take a PointF set
	''' it back to 1.
	''' </summary>
	Public Scale As Single = 1.0
	''' <summary>
	''' Pixel position of the profile origin. PrepareDrawProfile computes it and applies it as a
	''' translation on gr.
	''' </summary>
	Public OrigoX As Single
	Public OrigoY As Single
	Public OrigodX As Single
	Public OrigodY As Single
	''' <summary>
	''' ScX and ScY are the horizontal and vertical fit scales. SCF is the smaller of the two, so
	''' the drawing keeps its aspect ratio. SCF converts model units to pixels in every PrepareDraw
	''' method and in the centroid and effective-area drawing.
	''' </summary>
	Public ScX As Single
	Public ScY As Single
	Public SCF As Single

	Public pictyp As Integer
	Public posX As Single
	Public posX1 As Single
	Public posX2 As Single
	Public posY As Single
	Public posY1 As Single
	Public posY2 As Single

	Public Font As Font
	Public FontB As Font
	Public FontU As Font
	Public FontBU As Font
	Public Font2 As Font
	Public FontB2 As Font
	Public FontU2 As Font
	Public FontBU2 As Font
	Public Fontfamily As FontFamily
	''' <summary>
	''' Base unit for all Ext and Gap spacings. PrepareDrawBasic sets it from the regular font's
	''' line height, so the layout grows with the font size.
	''' </summary>
	Public FontHeight As Single
	Public FontWidth As Single
	''' <summary>
	''' Box height used by DrawTextRect. It stays 0 until PrepareDrawBasic runs.
	''' </summary>
	Public RowHeight As Single
	Public RowLead As Single
	Public Descent As Single
	''' <summary>
	''' Shared scratch measurement. PrepareDrawBasic, DrawPos and DrawMTextBox all overwrite it.
	''' </summary>
	Public stringSize As SizeF
	Public LineSpace As Single

	Public Col As New List(Of Single)
	Public colPos As Single
	Public colWidth As Single
	Public Row As Single
	Public Row1 As New List(Of Single)

	''' <summary>
	''' Multiples of FontHeight (Ext05 = 0.5×, up to Ext100 = 10×), assigned in PrepareDrawBasic and
	''' 0 before then. With FontHeight 15: Ext10 = 15, Ext15 = 22.5, Ext40 = 60.
	''' </summary>
	Public Ext05 As Single
	Public Ext10 As Single
	Public Ext15 As Single
	Public Ext20 As Single
	Public Ext25 As Single
	Public Ext30 As Single
	Public Ext32 As Single
	Public Ext33 As Single
	Public Ext35 As Single
	Public Ext40 As Single
	Public Ext45 As Single
	Public Ext50 As Single
	Public Ext60 As Single
	Public Ext80 As Single
	Public Ext100 As Single

	''' <summary>
	''' Finer multiples of FontHeight (Gap01 = 0.1×, up to Gap30 = 3×), also assigned in
	''' PrepareDrawBasic. With FontHeight 15: Gap03 = 4.5, Gap06 = 9.
	''' </summary>
	Public Gap As Single
	Public Gap01 As Single
	Public Gap02 As Single
	Public Gap03 As Single
	Public Gap04 As Single
	Public Gap05 As Single
	Public Gap06 As Single
	Public Gap07 As Single
	Public Gap08 As Single
	Public Gap09 As Single
	Public Gap10 As Single
	Public Gap11 As Single
	Public Gap12 As Single
	Public Gap13 As Single
	Public Gap14 As Single
	Public Gap15 As Single
	Public Gap16 As Single
	Public Gap17 As Single
	Public Gap18 As Single
	Public Gap19 As Single
	Public Gap20 As Single
	Public Gap30 As Single

	Public tab15 As Single

	''' <summary>
	''' Scratch vertex array shared by DrawArrow and the outline builders. Each of them resizes it
	''' with ReDim and overwrites it, so nothing should rely on its contents between calls.
	''' </summary>
	Public Point(0 To 30) As PointF
	Public PointL As New List(Of PointF)
	''' <summary>
	''' Scaled pixel rectangles built by PrepareDrawRect. ReDim Preserve resizes it to the number of
	''' rectangles in the profile.
	''' </summary>
	Public Rect(0 To 3) As RectangleF
	''' <summary>
	''' Pixel rectangles for the effective areas under N, My1, My2 and Mz. PrepareDrawRect fills
	''' them and DrawProfEff draws them. They stay Nothing until PrepareDrawRect handles a profile
	''' with Id below 299.
	''' </summary>
	Public RectN() As RectangleF
	Public RectMy1() As RectangleF
	Public RectMy2() As RectangleF
	Public RectMz() As RectangleF
	Public Rect1 As RectangleF
	Public Rect2 As RectangleF
	Public Rect3 As RectangleF
	Public Rect4 As RectangleF

	''' <summary>
	''' Outer outline built by the PrepareDraw methods. Nothing in this class resets it, so a second
	''' PrepareDraw call adds another figure to it.
	''' </summary>
	Public path As New GraphicsPath
	Public path1 As New GraphicsPath
	''' <summary>
	''' Inner contour of a hollow section, filled only by PrepareDrawRHS.
	''' </summary>
	Public path2 As New GraphicsPath
	Public path3 As New GraphicsPath
	Public path4 As New GraphicsPath
	Public path5 As New GraphicsPath

	Public lx, ly As Single


	Sub New()

	End Sub

	''' <summary>
	''' Sets only the font and target. The Ext and Gap spacings stay 0 until PrepareDrawBasic runs,
	''' and PrepareDrawBasic replaces this Font.
	''' </summary>
	Sub New(Font As Font, g As Graphics)

		gr = g
		Me.Font = Font

	End Sub

	''' <summary>
	''' The font size goes into a global, not into this object. PrepareDrawBasic later reads it to
	''' build every font.
	''' </summary>
	Sub New(bmA As Bitmap, FontSz As Integer, g As Graphics)

		bmpA = bmA
		gr = g
		GlobalWritePrint.FontSize = FontSz

	End Sub

	Sub New(x As Single, y As Single, Sc As Single, FontSz As Integer, g As Graphics)

		Scale = Sc
		gr = g
		GlobalWritePrint.FontSize = FontSz

	End Sub

	Sub New(bmA As Bitmap, FontSz As Integer, pictype As Integer, g As Graphics)

		bmpA = bmA
		gr = g
		GlobalWritePrint.FontSize = FontSz
		pictyp = pictype

	End Sub

	''' <summary>
	''' Besides storing the targets, this constructor resets the global pan distance to zero and
	''' sets Scale to 1.
	''' </summary>
	Sub New(bmA As Bitmap, bmB As PointF, FontSz As Integer, g As Graphics)

		bmpA = bmA
		bmpB = bmB
		gr = g
		GlobalWritePrint.FontSize = FontSz
		type = 0
		GlobalMain.PanDist.X = 0
		GlobalMain.PanDist.Y = 0
		Scale = 1

	End Sub

	Sub New(bmA As Bitmap, bmB As PointF, FontSz As Integer, g As Graphics, type As Integer)

		bmpA = bmA
		bmpB = bmB
		gr = g
		GlobalWritePrint.FontSize = FontSz
		Me.type = type
		GlobalMain.PanDist.X = 0
		GlobalMain.PanDist.Y = 0
		Scale = 1

	End Sub

	''' <summary>
	''' Keeps dx and dy in PandX and PandY, resets the global pan distance and sets Scale to 1.
	''' </summary>
	Sub New(bmA As Bitmap, dx As Single, dy As Single, sc As Single, FontSz As Integer, g As Graphics)

		bmpA = bmA
		PandX = dx
		PandY = dy
		GlobalMain.PanDist.X = 0
		GlobalMain.PanDist.Y = 0
		Scale = 1
		gr = g
		GlobalWritePrint.FontSize = FontSz

	End Sub

	Sub New(bmA As Bitmap, bmB As PointF, dx As Single, dy As Single, FontSz As Integer, g As Graphics)

		bmpA = bmA
		bmpB = bmB
		PandX = dx
		PandY = dy
		gr = g
		GlobalWritePrint.FontSize = FontSz

	End Sub

	''' <summary>
	''' Draws a support symbol at (x1, y1) and writes the node name Gap06 down and to the right of
	''' it. All symbol sizes are multiples of a = Gap06.
	''' </summary>
	Public Sub DrawSupp(x1 As Single, y1 As Single, node As String, type As Integer)

		Dim Q(5) As Point
		Dim b, h As Single
		Dim a As Single = Gap06

		b = x1
		h = y1

		gr.DrawString(node, Font, GlobalWritePrint.Blackbrush, b + a, h + a)

		' Type 2, and any value not listed here, draws only the node label.
		Select Case type

			Case 0
				ReDim Q(2)
				Q(0).X = b
				Q(0).Y = y1
				Q(1).X = b - a
				Q(1).Y = y1 + a
				Q(2).X = b + a
				Q(2).Y = y1 + a
				gr.FillPolygon(GlobalWritePrint.Supportbrush, Q)
				gr.DrawLine(GlobalWritePrint.BlackPen0, b - 1.5F * a, y1 + a, b + 1.5F * a, y1 + a)
				gr.DrawLine(GlobalWritePrint.BlackPen0, b, y1 + a, b - a, y1 + 2 * a)
				gr.DrawLine(GlobalWritePrint.BlackPen0, b - a, y1 + a, b - 2 * a, y1 + 2 * a)
				gr.DrawLine(GlobalWritePrint.BlackPen0, b + a, y1 + a, b, y1 + 2 * a)

			' Vertical wall with hatch strokes to the left. The hatch y positions are measured
			' around 0, not around y1. Type 11 mirrors the hatch to the right.
			Case 1
				gr.DrawLine(GlobalWritePrint.BlackPen0, b, -a, b, h + a)
				gr.DrawLine(GlobalWritePrint.BlackPen0, b, -Gap06, b - a, -Gap02)
				gr.DrawLine(GlobalWritePrint.BlackPen0, b, -Gap02, b - a, +Gap02)
				gr.DrawLine(GlobalWritePrint.BlackPen0, b, +Gap02, b - a, +Gap06)
				gr.DrawLine(GlobalWritePrint.BlackPen0, b, +Gap06, b - a, +Gap10)

			Case 11
				gr.DrawLine(GlobalWritePrint.BlackPen0, b, -0.5F * a, b, h + a)
				gr.DrawLine(GlobalWritePrint.BlackPen0, b, -Gap02, b + a, -Gap06)
				gr.DrawLine(GlobalWritePrint.BlackPen0, b, +Gap02, b + a, -Gap02)
				gr.DrawLine(GlobalWritePrint.BlackPen0, b, +Gap06, b + a, +Gap02)
				gr.DrawLine(GlobalWritePrint.BlackPen0, b, +Gap10, b + a, +Gap06)

			Case 2

			' Filled square of side a, sitting just above the point.
			Case 3
				Dim Rec As New Rectangle(b - 0.5F * a, h - a, a, a)
				gr.FillRectangle(GlobalWritePrint.Blackbrush, Rec)

			' Hollow circle of diameter a above the point. It is filled white first so lines
			' underneath are hidden.
			Case 4
				gr.FillEllipse(GlobalWritePrint.Whitebrush, b - 0.5F * a, h - a, a, a)
				gr.DrawEllipse(GlobalWritePrint.BlackPen0, b - 0.5F * a, h - a, a, a)

		End Select

	End Sub

	''' <summary>
	''' Draws a moment arc of radius Gap08 centred on (gX, gY) and writes its value with a " kNm"
	''' suffix. Col must be one of the four colour names; otherwise no pen is chosen.
	''' </summary>
	Public Sub DrawMoment(gX As Single, gY As Single, Dir As Char, Col As String, text As String)

		Dim X1, Y1 As Single
		Dim myPen As Pen = Nothing
		Dim myBrush As SolidBrush = Nothing
		text += " kNm"
		Dim strSize As SizeF = gr.MeasureString(text, Font)

		Select Case Col

			Case "Black"
				myPen = GlobalWritePrint.BlackPen0
				myBrush = GlobalWritePrint.Blackbrush

			Case "Red"
				myPen = GlobalWritePrint.RedPen
				myBrush = GlobalWritePrint.Redbrush

			Case "Blue"
				myPen = GlobalWritePrint.BluePen
				myBrush = GlobalWritePrint.Bluebrush

			Case "Green"
				myPen = GlobalWritePrint.GreenPen
				myBrush = GlobalWritePrint.Greenbrush

		End Select

		' The arc starts at 0° and sweeps -180°, which gives the upper half circle. The text y
		' position is fixed at -1.5·Gap10, not taken from gY.
		Select Case Dir

			Case "L"c
				gr.DrawArc(myPen, gX - Gap08, gY - Gap08, 2 * Gap08, 2 * Gap08, 0, -180)
				X1 = gX + Gap08
				Y1 = -1.5 * Gap10
				gr.DrawString(text, Font, GlobalWritePrint.Blackbrush, X1, Y1)

			' Only "R" adds an arrowhead, pointing down at the arc's right end. Its text is
			' right-aligned so it ends Gap08 left of the centre.
			Case "R"c
				gr.DrawArc(myPen, gX - Gap08, gY - Gap08, 2 * Gap08, 2 * Gap08, 0, -180)
				DrawArrow(gX + Gap08, gY + Gap02, "D"c, Gap03, Col, 1)
				X1 = gX - Gap08 - strSize.Width
				Y1 = -1.5 * Gap10
				gr.DrawString(text, Font, GlobalWritePrint.Blackbrush, X1, Y1)

		End Select

	End Sub

	''' <summary>
	''' Draws a straight arrow as one closed polygon through the shared Point array, with a head
	''' half-width of a = Gap04. Width 1 selects the thin pen and any other value the thicker one.
	''' </summary>
	Public Sub DrawArrow(X As Single, Y As Single, Dir As Char, H As Single, Col As String, Width As Integer)

		Dim myPen As Pen = Nothing
		Dim myBrush As SolidBrush = Nothing
		Dim a As Single

		Select Case Col

			Case "Black"
				If Width = 1 Then myPen = GlobalWritePrint.BlackPen0 Else myPen = GlobalWritePrint.BlackPen2
				myBrush = GlobalWritePrint.Blackbrush

			Case "Red"
				If Width = 1 Then myPen = GlobalWritePrint.RedPen Else myPen = GlobalWritePrint.RedPen2
				myBrush = GlobalWritePrint.Redbrush

			Case "Blue"
				If Width = 1 Then myPen = GlobalWritePrint.BluePen Else myPen = GlobalWritePrint.BluePen2
				myBrush = GlobalWritePrint.Bluebrush

			Case "Green"
				If Width = 1 Then myPen = GlobalWritePrint.GreenPen Else myPen = GlobalWritePrint.GreenPen2
				myBrush = GlobalWritePrint.Greenbrush

		End Select
		a = Gap04

		ReDim Point(4)

		Select Case Dir

			' For "D" and "U" the shaft runs from (X, Y) to the tip H away, and the head sits at
			' the tip. With X 100, Y 50, H 20 and a 6, the points are (100,50), (100,70),
			' (106,64), (94,64), (100,70).
			Case "D"c
				Point(0).X = X
				Point(0).Y = Y
				Point(1).X = X
				Point(1).Y = Y + H
				Point(2).X = X + a
				Point(2).Y = Y + H - a
				Point(3).X = X - a
				Point(3).Y = Y + H - a
				Point(4).X = X
				Point(4).Y = Y + H

			Case "U"c
				Point(0).X = X
				Point(0).Y = Y
				Point(1).X = X
				Point(1).Y = Y - H
				Point(2).X = X + a
				Point(2).Y = Y - H + a
				Point(3).X = X - a
				Point(3).Y = Y - H + a
				Point(4).X = X
				Point(4).Y = Y - H

			' For "L" and "R" the head's point sits at (X, Y), its wings spread back by a, and the
			' shaft continues H beyond the point in the arrow's direction.
			Case "L"c
				Point(0).X = X
				Point(0).Y = Y
				Point(1).X = X + a
				Point(1).Y = Y + a
				Point(2).X = X + a
				Point(2).Y = Y - a
				Point(3).X = X
				Point(3).Y = Y
				Point(4).X = X - H
				Point(4).Y = Y

			Case "R"c
				Point(0).X = X
				Point(0).Y = Y
				Point(1).X = X - a
				Point(1).Y = Y + a
				Point(2).X = X - a
				Point(2).Y = Y - a
				Point(3).X = X
				Point(3).Y = Y
				Point(4).X = X + H
				Point(4).Y = Y

		End Select

		' The polygon is filled and then outlined, so the head is solid. The shaft is a zero-area
		' part that only the outline shows.
		gr.FillPolygon(myBrush, Point)
		gr.DrawPolygon(myPen, Point)

	End Sub

	''' <summary>
	''' Draws a diagonal leader of length gap in both axes from (X, Y), then a white, outlined box
	''' whose corner touches the leader's end on the side named by pos. The box is as wide as the
	''' measured text and RowHeight tall. For any other pos value the box stays empty at the origin.
	''' </summary>
	Public Sub DrawTextRect(text As String, font As Font, X As Single, Y As Single, gap As Single, pos As String)


		Dim strSize As SizeF
		Dim rowH, rowW, YY, XX As Single
		Dim sf As New StringFormat
		sf.Alignment = StringAlignment.Center
		sf.LineAlignment = StringAlignment.Center

		strSize = TextRenderer.MeasureText(text, font)

		rowH = RowHeight
		rowW = 1 * strSize.Width

		Dim textRect As New Rectangle

		Select Case pos

			Case "DR"
				XX = X + gap
				YY = Y + gap
				gr.DrawLine(GlobalWritePrint.BlackPen0, X, Y, XX, YY)
				textRect = New Rectangle(XX, YY, rowW, rowH)

			Case "UL"
				XX = X - gap
				YY = Y - gap
				gr.DrawLine(GlobalWritePrint.BlackPen0, X, Y, XX, YY)
				textRect = New Rectangle(XX - rowW, YY - rowH, rowW, rowH)

			Case "UR"
				XX = X + gap
				YY = Y - gap
				gr.DrawLine(GlobalWritePrint.BlackPen0, X, Y, XX, YY)
				textRect = New Rectangle(XX, YY - rowH, rowW, rowH)

			Case "DL"
				XX = X - gap
				YY = Y + gap
				gr.DrawLine(GlobalWritePrint.BlackPen0, X, Y, XX, YY)
				textRect = New Rectangle(XX - rowW, YY, rowW, rowH)

		End Select

		gr.FillRectangle(GlobalWritePrint.Whitebrush, textRect)
		gr.DrawRectangle(GlobalWritePrint.BlackPen0, textRect)
		gr.DrawString(text, font, GlobalWritePrint.Blackbrush, textRect, sf)

	End Sub

	''' <summary>
	''' Draws a red 2-pixel leader with a round anchor at the start, which marks the point itself.
	''' The leader is Ext10 long in the direction Dir, and DrawTextBox then writes the label at its
	''' far end, using the same direction code.
	''' </summary>
	Public Sub DrawLeaderPoint(text As String, font As Font, X As Single, Y As Single, Dir As String)

		Dim PointLead As New Pen(System.Drawing.Color.Red, 2)

		PointLead.StartCap = LineCap.RoundAnchor
		ReDim Point(4)

		Select Case Dir

			Case "UL"
				gr.DrawLine(PointLead, X, Y, X - Ext10, Y - Ext10)
				' For "UL" the box is anchored Ext15 left, which is further out than the Ext10
				' leader end.
				DrawTextBox(text, font, X - Ext15, Y - Ext10, Dir, "W")

			Case "DL"
				gr.DrawLine(PointLead, X, Y, X - Ext10, Y + Ext10)
				DrawTextBox(text, font, X - Ext10, Y + Ext10, Dir, "W")

			Case "UR"
				gr.DrawLine(PointLead, X, Y, X + Ext10, Y - Ext10)
				DrawTextBox(text, font, X + Ext10, Y - Ext10, Dir, "W")

			Case "DR"
				gr.DrawLine(PointLead, X, Y, X + Ext10, Y + Ext10)
				DrawTextBox(text, font, X + Ext10, Y + Ext10, Dir, "W")

			Case "L"
				gr.DrawLine(PointLead, X, Y, X - Ext10, Y)
				DrawTextBox(text, font, X - Ext10, Y, Dir, "W")

			Case "R"
				gr.DrawLine(PointLead, X, Y, X + Ext10, Y)
				DrawTextBox(text, font, X + Ext10, Y, Dir, "W")

		End Select
		PointLead.Dispose()

	End Sub

	''' <summary>
	''' Draws a numbered position marker: a black leader Ext10 long, then a circle whose bounding
	''' square has sides equal to the measured text width, with the text centred in it. For text 14
	''' pixels wide, the circle is 14 in diameter.
	''' </summary>
	Public Sub DrawPos(text As String, font As Font, X As Single, Y As Single, Dir As String)

		Dim sf As New StringFormat
		sf.Alignment = StringAlignment.Center
		sf.LineAlignment = StringAlignment.Center
		stringSize = TextRenderer.MeasureText(text, font)
		Dim w As Single = stringSize.Width
		Dim h As Single = stringSize.Height
		Dim PointLead As New Pen(System.Drawing.Color.Black, 2)

		PointLead.StartCap = LineCap.RoundAnchor
		Dim a As Single = stringSize.Width
		Dim posRect As Rectangle

		' Most cases place the square 2·Ext10 away on the leader's side. "L" and "R" shift it up
		' by Ext05 so it sits roughly level with the leader.
		Select Case Dir

			Case "UL"
				posRect = New Rectangle(X - 2 * Ext10, Y - 2 * Ext10, a, a)
				gr.DrawLine(PointLead, X, Y, X - Ext10, Y - Ext10)

			Case "DL"
				posRect = New Rectangle(X - 2 * Ext10, Y + Ext10, a, a)
				gr.DrawLine(PointLead, X, Y, X - Ext10, Y + Ext10)

			Case "UR"
				gr.DrawLine(PointLead, X, Y, X + Ext10, Y - Ext10)
				posRect = New Rectangle(X + Ext10, Y - 2 * Ext10, a, a)

			Case "DR"
				posRect = New Rectangle(X + Ext10, Y + Ext10, a, a)
				gr.DrawLine(PointLead, X, Y, X + Ext10, Y + Ext10)

			Case "L"
				gr.DrawLine(PointLead, X, Y, X - Ext10, Y)
				posRect = New Rectangle(X - 2 * Ext10, Y - Ext05, a, a)

			Case "R"
				gr.DrawLine(PointLead, X, Y, X + Ext10, Y)
				posRect = New Rectangle(X + Ext10, Y - Ext05, a, a)

		End Select

		gr.DrawEllipse(GlobalWritePrint.BlackPen2, posRect)
		gr.FillEllipse(Brushes.White, posRect)
		gr.DrawString(text, font, GlobalWritePrint.Blackbrush, posRect, sf)
		PointLead.Dispose()

	End Sub

	''' <summary>
	''' Draws the section's centroid axes and labels. The centroid lies SCF·(h/2 − ezel) above the
	''' origin, so a section with h 200 and ezel 100 has its centroid at y 0.
	''' </summary>
	Public Sub DrawAxis(X As Single, Y As Single, font As Font)

		Dim localX, localY As Single

		localX = X
		localY = -SCF * (GlobalProfile.Prof.h / 2 - GlobalProfile.Prof.ezel)

		' The cross is placed at x 0 whatever X is. The y and z arrows and the name label start at
		' localX.
		DrawCOG(0, -SCF * (GlobalProfile.Prof.h / 2 - GlobalProfile.Prof.ezel), font)
		DrawArrow(localX + Ext15, localY, "R"c, Ext15, "Red", 1)
		gr.DrawString("y", font, GlobalWritePrint.Blackbrush, localX + Ext15, localY)
		DrawArrow(localX, localY + Ext15, "D"c, Ext15, "Red", 1)
		gr.DrawString("z", font, GlobalWritePrint.Blackbrush, localX + SCF * GlobalProfile.Prof.tw / 2, localY + Ext15)
		DrawText(GlobalProfile.Prof.Name, font, localX + SCF * GlobalProfile.Prof.tw / 2, localY + Ext15, "DL")

	End Sub

	''' <summary>
	''' Draws a dimension of length dDim from (X, Y). Pos picks the layout: the "H" family is
	''' horizontal, the "V" family vertical, "R1" to "R4" draw a bent leader with a horizontal
	''' landing for a note, and "ez" draws a vertical dimension with slash ends. dDim may be
	''' negative, in which case the second end lies left of or above the first.
	''' </summary>
	Public Sub DrawDim(X As Single, Y As Single, dDim As Single, Pos As String, text As String, font As Font)

		Dim X1, Y1, X2, Y2, sx, sy, dx, dy As Single

		Dim strSize As SizeF = gr.MeasureString(text, font)

		sx = Gap10
		sy = Gap05

		Select Case Pos

			' Horizontal: the line runs from X to X + dDim at height Y, ticks reach sy = Gap05
			' above and below, and the value box sits just above (dy = Y − Gap01). "HL" and "HR"
			' draw extension lines outside the span, with the text beside the left or right end,
			' while "H" centres the text over the middle.
			Case "HL", "H", "HR"

				X1 = X
				X2 = X1 + dDim
				Y1 = Y
				dy = Y1 - Gap01

				Select Case Pos

					Case "HL"
						gr.DrawLine(GlobalWritePrint.DimPenE, X1 - Ext20, Y1, X1, Y1)
						gr.DrawLine(GlobalWritePrint.DimPenS, X2, Y1, X2 + Ext10, Y1)
						gr.DrawLine(GlobalWritePrint.BlackPen0, X1, (Y1 - sy), X1, (Y1 + sy))
						gr.DrawLine(GlobalWritePrint.BlackPen0, X2, (Y1 - sy), X2, (Y1 + sy))
						DrawTextBox(text, font, X1 - Gap03, dy, "UL", "W")

					Case "H"
						gr.DrawLine(GlobalWritePrint.BlackPen0, X1, Y1, X2, Y1)
						' sx (= Gap10) is used only here, as the length of the closing stroke at
						' the right end.
						gr.DrawLine(GlobalWritePrint.DimPenE, X2 - sx, Y1, X2, Y1)
						gr.DrawLine(GlobalWritePrint.DimPenS, X1, Y1, X1 + Ext10, Y1)
						gr.DrawLine(GlobalWritePrint.BlackPen0, X1, (Y1 - sy), X1, (Y1 + sy))
						gr.DrawLine(GlobalWritePrint.BlackPen0, X2, (Y1 - sy), X2, (Y1 + sy))
						DrawTextBox(text, font, (X1 + X2) / 2, dy, "UM", "W")

					Case "HR"
						gr.DrawLine(GlobalWritePrint.DimPenE, X2 + Ext20, Y1, X2, Y1)
						gr.DrawLine(GlobalWritePrint.DimPenE, X1 - Ext10, Y1, X1, Y1)
						gr.DrawLine(GlobalWritePrint.BlackPen0, X1, (Y1 - sy), X1, (Y1 + sy))
						gr.DrawLine(GlobalWritePrint.BlackPen0, X2, (Y1 - sy), X2, (Y1 + sy))
						DrawTextBox(text, font, X2 + Gap05, dy, "UR", "W")

				End Select

			' Vertical: the line runs from Y down to Y + dDim at x X, ticks are horizontal, and
			' the text goes beside the span's middle ("V" left, "VR" right) or at an end ("VU"
			' top, "VD" bottom).
			Case "VU", "V", "VD", "VR"

				X1 = X
				X2 = X
				Y1 = Y
				Y2 = Y + dDim
				Select Case Pos

					Case "VU"
						gr.DrawLine(GlobalWritePrint.DimPenS, X1, Y1, X1, Y1 - Ext15)
						gr.DrawLine(GlobalWritePrint.DimPenS, X2, Y2, X2, Y2 + Ext15)
						gr.DrawLine(GlobalWritePrint.BlackPen0, (X1 - sy), Y1, (X1 + sy), Y1)
						gr.DrawLine(GlobalWritePrint.BlackPen0, (X2 - sy), Y2, (X2 + sy), Y2)
						DrawTextBox(text, font, X1, Y1, "UL", "W")

					Case "V"
						gr.DrawLine(GlobalWritePrint.BlackPen0, X1, Y1, X2, Y2)
						gr.DrawLine(GlobalWritePrint.DimPenS, X1, Y1, X1, Y1 + Ext15)
						gr.DrawLine(GlobalWritePrint.DimPenE, X2, Y2 - Ext15, X2, Y2)
						gr.DrawLine(GlobalWritePrint.BlackPen0, (X1 - sy), Y1, (X1 + sy), Y1)
						gr.DrawLine(GlobalWritePrint.BlackPen0, (X2 - sy), Y2, (X2 + sy), Y2)
						DrawTextBox(text, font, X1, (Y1 + Y2) / 2, "L", "W")


					Case "VR"
						gr.DrawLine(GlobalWritePrint.BlackPen0, X1, Y1, X2, Y2)
						gr.DrawLine(GlobalWritePrint.DimPenS, X1, Y1, X1, Y1 + Ext15)
						gr.DrawLine(GlobalWritePrint.DimPenE, X2, Y2 - Ext15, X2, Y2)
						gr.DrawLine(GlobalWritePrint.BlackPen0, (X1 - sy), Y1, (X1 + sy), Y1)
						gr.DrawLine(GlobalWritePrint.BlackPen0, (X2 - sy), Y2, (X2 + sy), Y2)
						DrawTextBox(text, font, X1, (Y1 + Y2) / 2 - Gap05, "R", "W")

					Case "VD"
						gr.DrawLine(GlobalWritePrint.DimPenS, X1, Y1, X1, Y1 - Ext15)
						gr.DrawLine(GlobalWritePrint.DimPenS, X2, Y2, X2, Y2 + Ext15)
						gr.DrawLine(GlobalWritePrint.BlackPen0, (X1 - sy), Y1, (X1 + sy), Y1)
						gr.DrawLine(GlobalWritePrint.BlackPen0, (X2 - sy), Y2, (X2 + sy), Y2)
						DrawTextBox(text, font, X1, Y2, "DL", "W")

				End Select

			' The leader rises Ext15 up and to the right, then a landing Ext15 long carries the
			' text, whose baseline sits on the landing because dy = Y2 − font height. "R1" and
			' "R2" differ only in the order of the two corner strokes.
			Case "R1"
				X1 = X
				Y1 = Y
				X2 = X + Ext15
				Y2 = Y - Ext15
				gr.DrawLine(GlobalWritePrint.BlackPen0, X1, Y1, X2, Y2)
				gr.DrawLine(GlobalWritePrint.BlackPen0, X2, Y2, X2 + Ext15, Y2)
				gr.DrawLine(GlobalWritePrint.BlackPen0, X1, Y1, X1, Y1 - Gap05)
				gr.DrawLine(GlobalWritePrint.BlackPen0, X1, Y1, X1 + Gap05, Y1)
				dx = X2
				dy = Y2 - font.Height
				gr.DrawString(text, font, GlobalWritePrint.Blackbrush, dx, dy)

			Case "R2"
				X1 = X
				Y1 = Y
				X2 = X + Ext15
				Y2 = Y - Ext15
				gr.DrawLine(GlobalWritePrint.BlackPen0, X1, Y1, X2, Y2)
				gr.DrawLine(GlobalWritePrint.BlackPen0, X2, Y2, X2 + Ext15, Y2)
				gr.DrawLine(GlobalWritePrint.BlackPen0, X1, Y1, X1 + Gap05, Y1)
				gr.DrawLine(GlobalWritePrint.BlackPen0, X1, Y1, X1, Y1 - Gap05)
				dx = X2
				dy = Y2 - font.Height
				gr.DrawString(text, font, GlobalWritePrint.Blackbrush, dx, dy)

			' "R3" goes down and to the left. The landing runs back to x = X, and the text is
			' right-aligned so it ends at the leader's corner.
			Case "R3"
				X1 = X
				Y1 = Y
				X2 = X - Ext15
				Y2 = Y + Ext15
				gr.DrawLine(GlobalWritePrint.BlackPen0, X1, Y1, X2, Y2)
				gr.DrawLine(GlobalWritePrint.BlackPen0, X2, Y2, X2 + Ext15, Y2)
				gr.DrawLine(GlobalWritePrint.BlackPen0, X1, Y1, X1 - Gap05, Y1)
				gr.DrawLine(GlobalWritePrint.BlackPen0, X1, Y1, X1, Y1 - Gap05)
				dx = X2 - strSize.Width
				dy = Y2 - font.Height
				gr.DrawString(text, font, GlobalWritePrint.Blackbrush, dx, dy)

			Case "R4"
				X1 = X
				Y1 = Y
				X2 = X + Ext15
				Y2 = Y + Ext15
				gr.DrawLine(GlobalWritePrint.BlackPen0, X1, Y1, X2, Y2)
				gr.DrawLine(GlobalWritePrint.BlackPen0, X2, Y2, X2 + Ext15, Y2)
				gr.DrawLine(GlobalWritePrint.BlackPen0, X1, Y1, X1 + Gap05, Y1)
				gr.DrawLine(GlobalWritePrint.BlackPen0, X1, Y1, X1, Y1 + Gap05)
				dx = X2
				dy = Y2 - font.Height
				gr.DrawString(text, font, GlobalWritePrint.Blackbrush, dx, dy)

			' The text is placed 1.1 text widths left of the line and vertically centred by
			' subtracting half the global font size from the span's midpoint.
			Case "ez"

				X1 = X
				X2 = X1
				Y1 = Y
				Y2 = Y + dDim
				gr.DrawLine(GlobalWritePrint.BlackPen0, X1 - Gap03, Y1, X2 + Gap03, Y1)
				gr.DrawLine(GlobalWritePrint.BlackPen0, X1, Y1, X2, Y2)
				gr.DrawLine(GlobalWritePrint.BlackPen0, X1 - Gap03, Y1, X1 + Gap03, Y1)
				gr.DrawLine(GlobalWritePrint.BlackPen0, X2 - Gap03, Y2, X2 + Gap03, Y2)
				DrawDimSign(X1, Y1, "V")
				DrawDimSign(X2, Y2, "V")
				dx = X1 - 1.1 * strSize.Width
				dy = (Y1 + Y2) / 2 - GlobalWritePrint.FontSize / 2
				gr.DrawString(text, font, GlobalWritePrint.Blackbrush, dx, dy)

		End Select

	End Sub

	''' <summary>
	''' Marks side 1 with a short stroke up and to the right and a "1" label. DrawProfPos2 mirrors
	''' this downward for side 2.
	''' </summary>
	Public Sub DrawProfPos1(x As Single, y As Single)

		gr.DrawLine(GlobalWritePrint.BlackPen0, x, y, x + Gap05, y - Gap05)
		gr.DrawString("1", Font, GlobalWritePrint.Blackbrush, x + Gap05, y - 2 * Gap05)

	End Sub

	Public Sub DrawProfPos2(x As Single, y As Single)

		gr.DrawLine(GlobalWritePrint.BlackPen0, x, y, x + Gap05, y + Gap05)
		gr.DrawString("2", Font, GlobalWritePrint.Blackbrush, x + Gap05, y + Gap05)

	End Sub

	''' <summary>
	''' Draws text over a white ellipse whose top edge is at y1. The text is compared as a number,
	''' so it must be numeric: below 10 the ellipse is Gap10 wide, otherwise Gap15, and it is always
	''' Gap10 tall.
	''' </summary>
	Public Sub DrawTextinCircle(text As String, font As Font, x1 As Single, y1 As Single)

		Dim x As Single

		Dim strSize As SizeF = gr.MeasureString(text, font)

		If text < 10 Then
			x = Gap10
		Else
			x = Gap15
		End If

		Dim rec As New Rectangle(x1 - x / 2, y1, x, Gap10)

		gr.DrawEllipse(GlobalWritePrint.BlackPen2, rec)
		gr.FillEllipse(Brushes.White, rec)
		gr.DrawString(text, font, GlobalWritePrint.Blackbrush, CInt(x1 - strSize.Width / 2), CInt(y1))

	End Sub

	''' <summary>
	''' Draws a multi-line text box whose position the user can shift. Its width is the widest line
	''' measured in Font_A8b, and its height is the number of lines times the height of the first
	''' line.
	''' </summary>
	Public Sub DrawMTextBox(text() As String, x1 As Integer, y1 As Integer)

		Dim boxRect As New Rectangle
		Dim sf As New StringFormat
		sf.Alignment = StringAlignment.Near
		sf.LineAlignment = StringAlignment.Center

		Dim str As String
		Dim i As Integer
		Dim boxHeight, boxWidth As Single

		stringSize = gr.MeasureString(text(0), GlobalWritePrint.Font_A8b)
		str = text(0)

		For i = 1 To text.Count - 1
			str += vbCrLf + text(i)
		Next

		boxWidth = TextRenderer.MeasureText(text(0), GlobalWritePrint.Font_A8b).Width
		For i = 1 To text.Count - 1
			boxWidth = Math.Max(boxWidth, TextRenderer.MeasureText(text(i), GlobalWritePrint.Font_A8b).Width)
		Next

		boxHeight = text.Count * stringSize.Height
		' Pending moves in mTextX and mTextY are added to the stored offset once, then cleared.
		' For example, offset 10 plus pending 5 becomes 15, and the next call adds nothing unless
		' new movement is recorded.
		GlobalVariables.mTextBox.dy += GlobalVariables.mTextY
		GlobalVariables.mTextBox.dx += GlobalVariables.mTextX
		GlobalVariables.mTextX = 0
		GlobalVariables.mTextY = 0

		boxRect = New Rectangle(x1 + GlobalVariables.mTextBox.dx, y1 + GlobalVariables.mTextBox.dy, boxWidth, boxHeight)

		' The final rectangle is stored in the global so that other code can read where the box
		' was drawn.
		GlobalVariables.mTextBox.rect = boxRect

		gr.FillRectangle(GlobalWritePrint.Whitebrush, boxRect)
		gr.DrawRectangle(GlobalWritePrint.BlackPen0, boxRect)
		gr.DrawString(str, GlobalWritePrint.Font_A8, GlobalWritePrint.Blackbrush, boxRect, sf)

	End Sub

	''' <summary>
	''' Draws the effective-area rectangles chosen by respShow (20 = N, 21 = My1, 22 = My2, 23 =
	''' Mz). Each is labelled "b x h" at its top-right corner, and the matching centroid axes
	''' follow. PrepareDrawRect must have filled the arrays, otherwise the rectangles are skipped.
	''' </summary>
	Public Sub DrawProfEff()

		Select Case GlobalProfile.Prof.respShow

			Case 20
				If RectN IsNot Nothing Then
					gr.FillRectangles(Brushes.Black, RectN)
					gr.DrawRectangles(GlobalWritePrint.BlackPen0, RectN)
					For i = 0 To RectN.Count - 1
						DrawText(Format(GlobalProfile.Prof.RectN(i).b, "#0") + "x" + Format(GlobalProfile.Prof.RectN(i).h, "#0"), Font, RectN(i).X + SCF * GlobalProfile.Prof.RectN(i).b, RectN(i).Y, "UR")
					Next


				End If
				' For case 20 the centroid is drawn even when RectN is Nothing. In the other cases
				' it is drawn only when rectangles exist.
				DrawCOGEZ(0, GlobalProfile.Prof.ezeffN, Font)


			Case 21
				If RectMy1 IsNot Nothing Then
					gr.FillRectangles(Brushes.Black, RectMy1)
					gr.DrawRectangles(GlobalWritePrint.BlackPen0, RectMy1)
					For i = 0 To RectMy1.Count - 1
						DrawText(Format(GlobalProfile.Prof.RectMy1(i).b, "#0") + "x" + Format(GlobalProfile.Prof.RectMy1(i).h, "#0"), Font, RectMy1(i).X + SCF * GlobalProfile.Prof.RectMy1(i).b, RectMy1(i).Y, "UR")
					Next
					DrawCOGEZ(0, GlobalProfile.Prof.ezeffMy1, Font)
				End If

			Case 22
				If RectMy2 IsNot Nothing Then
					gr.FillRectangles(Brushes.Black, RectMy2)
					gr.DrawRectangles(GlobalWritePrint.BlackPen0, RectMy2)
					For i = 0 To RectMy2.Count - 1
						DrawText(Format(GlobalProfile.Prof.RectMy2(i).b, "#0") + "x" + Format(GlobalProfile.Prof.RectMy2(i).h, "#0"), Font, RectMy2(i).X + SCF * GlobalProfile.Prof.RectMy2(i).b, RectMy2(i).Y, "UR")
					Next
					DrawCOGEZ(0, GlobalProfile.Prof.ezeffMy2, Font)
				End If

			Case 23
				If RectMz IsNot Nothing Then
					gr.FillRectangles(Brushes.Black, RectMz)
					gr.DrawRectangles(GlobalWritePrint.BlackPen0, RectMz)
					For i = 0 To RectMz.Count - 1
						DrawText(Format(GlobalProfile.Prof.RectMz(i).b, "#0") + "x" + Format(GlobalProfile.Prof.RectMz(i).h, "#0"), Font, RectMz(i).X + SCF * GlobalProfile.Prof.RectMz(i).b, RectMz(i).Y, "UR")
					Next
					' For Mz the centroid moves sideways (eyeffMz), so DrawCOGEY is used and its
					' horizontal offset is dimensioned.
					DrawCOGEY(GlobalProfile.Prof.eyeffMz, GlobalProfile.Prof.ezel)
				End If

		End Select

	End Sub

	Public Sub DrawProfId()

		' Declares three entries. The third stays Nothing, so DrawMTextBox sizes the box for three
		' rows with an empty last one.
		Dim text(2) As String

		text(0) = GlobalProfile.Prof.Name
		text(1) = GlobalMaterial.MatSteel.MatData.NameStandard

		DrawMTextBox(text, Gap01, Gap01)

	End Sub

	''' <summary>
	''' Draws text so that the point (x1, y1) becomes the anchor named by pos. For example, "C" with
	''' text 40×12 at (100, 50) draws from (80, 44). "DR" and any unknown pos put the top-left
	''' corner at the point.
	''' </summary>
	Public Sub DrawText(text As String, font As Font, x1 As Single, y1 As Single, pos As String)

		Dim strSize As SizeF = gr.MeasureString(text, font)

		Dim x, y As Single

		x = x1
		y = y1

		Select Case pos

			Case "C"
				x = x1 - strSize.Width / 2
				y = y1 - strSize.Height / 2

			Case "L"
				x = x1 - strSize.Width
				y = y1 - strSize.Height / 2

			Case "M"
				x = x1 - strSize.Width / 2

			Case "R"
				y = y1 - strSize.Height / 2

			Case "DR"

			Case "DL"
				x = x1 - strSize.Width

			Case "UR"
				y = y1 - strSize.Height

			Case "UL"
				x = x1 - strSize.Width
				y = y1 - strSize.Height

		End Select

		gr.DrawString(text, font, GlobalWritePrint.Blackbrush, x, y)

	End Sub

	''' <summary>
	''' Draws a dash-dot cross 2·Ext15 long through (X, Y) in pixel coordinates, with "y" and "z"
	''' boxes at the ends of the axes.
	''' </summary>
	Public Sub DrawCOG(X As Single, Y As Single, font As Font)

		Dim normalPen As Pen = GlobalWritePrint.RedPen2
		normalPen.DashStyle = Drawing2D.DashStyle.DashDot
		gr.DrawLine(normalPen, X - Ext15, Y, X + Ext15, Y)
		DrawTextBox("y", font, X + Ext15, Y, "R", "W")
		gr.DrawLine(normalPen, X, Y + Ext15, X, Y - Ext15)
		DrawTextBox("z", font, X, Y - Gap12, "UR", "W")

	End Sub

	''' <summary>
	''' Like DrawCOG, but X and Y are in model units and are scaled by SCF here. A non-zero vertical
	''' centroid offset is also dimensioned from y 0.
	''' </summary>
	Public Sub DrawCOGEZ(X As Single, Y As Single, font As Font)

		Dim localX As Single = SCF * X
		Dim localY As Single = SCF * Y
		Dim normalPen As Pen = GlobalWritePrint.RedPen2

		normalPen.DashStyle = Drawing2D.DashStyle.DashDot
		gr.DrawLine(normalPen, localX - Ext15, localY, localX + Ext15, localY)
		DrawTextBox("y", font, localX + Ext15, localY, "R", "W")
		gr.DrawLine(normalPen, localX, localY + Ext15, localX, localY - Ext15)
		DrawTextBox("z", font, localX + Gap05, localY - Gap12, "UR", "W")

		' The Id range decides where the dimension stands: a quarter of the flange width left of
		' the web for ranges 100–399 and 500–600, or a fixed Ext20 for 400–450. Other Ids get no
		' dimension.
		Select Case GlobalProfile.Prof.Id
			Case 100 To 399, 500 To 600
				If localY <> 0 Then DrawDim(-SCF * GlobalProfile.Prof.b1 / 4, 0, localY, "V", Format(Y, "#0.0"), font)
			Case 400 To 450
				If localY <> 0 Then DrawDim(-Ext20, 0, localY, "V", Format(Y, "#0.0"), font)
		End Select

	End Sub


	''' <summary>
	''' Draws the centroid cross at the model offset (X, Y) and, when X is not 0, a horizontal
	''' dimension from the centroid back to x 0 at half the scaled ezel height.
	''' </summary>
	Public Sub DrawCOGEY(X As Single, Y As Single)

		Dim localX As Single = SCF * X
		Dim localY As Single = SCF * Y
		Dim normalPen As Pen = GlobalWritePrint.RedPen2

		normalPen.DashStyle = Drawing2D.DashStyle.DashDot
		gr.DrawLine(normalPen, localX - Ext15, localY, localX + Ext15, localY)
		DrawTextBox("y", Font, localX + Ext15, localY, "DR", "W")
		gr.DrawLine(normalPen, localX, localY + Ext15, localX, localY - Ext15)
		DrawTextBox("z", Font, localX + Gap05, localY - Ext15, "UR", "W")

		If localX <> 0 Then DrawDim(localX, SCF * GlobalProfile.Prof.ezel / 2, -localX, "HL", Format(X, "#0.0"), Font)

	End Sub

	''' <summary>
	''' Draws text centred in a filled box 1.1 times the measured text size, positioned relative to
	''' (x1, y1) by pos. For text 40×14 the box is 44×15.4. With "UR" at (100, 100) its corner comes
	''' to (104.4, 83.06), and the single values are then rounded into an integer Rectangle.
	''' </summary>
	Public Sub DrawTextBox(text As String, font As Font, x1 As Single, y1 As Single, pos As String, Col As String)
		Dim strSize As SizeF
		Dim x, y As Single
		Dim rowH, rowW As Single
		Dim YY, XX As Single

		x = x1
		y = y1
		Dim sf As New StringFormat
		sf.Alignment = StringAlignment.Center
		sf.LineAlignment = StringAlignment.Center
		strSize = TextRenderer.MeasureText(text, font)

		rowW = 1.1 * strSize.Width
		rowH = 1.1 * strSize.Height

		Dim boxRect As Rectangle
		Select Case pos

			' "R" and "DM" leave the box's top at y1, so unlike "L" the text is not centred
			' vertically on the anchor.
			Case "R"
				x += Gap01

			Case "L"
				x -= rowW + Gap01
				y -= strSize.Height / 2

			Case "UL"
				x -= 1.1 * rowW
				y -= rowH

			Case "DL"
				x -= 1.1 * rowW
				y += 0.1 * rowH

			Case "UR"
				x += 0.1 * rowW
				y -= 1.1 * rowH

			Case "DR"
				x += 0.1 * rowW
				y += 0.1 * rowH

			Case "UM"
				x -= 0.5 * rowW
				y -= 1.1 * rowH

			Case "DM"
				x -= 0.5 * rowW

		End Select

		boxRect = New Rectangle(x, y, rowW, rowH)

		' "W" draws black on white, and "B", "R" and "Y" draw white text on a coloured fill. Any
		' other Col draws nothing.
		Select Case Col

			Case "W"
				gr.FillRectangle(GlobalWritePrint.Whitebrush, boxRect)
				gr.DrawString(text, font, GlobalWritePrint.Blackbrush, boxRect, sf)

			Case "B"
				gr.FillRectangle(GlobalWritePrint.Bluebrush, boxRect)
				gr.DrawString(text, font, GlobalWritePrint.Whitebrush, boxRect, sf)

			Case "R"
				gr.FillRectangle(GlobalWritePrint.Redbrush, boxRect)
				gr.DrawString(text, font, GlobalWritePrint.Whitebrush, boxRect, sf)

			Case "Y"
				gr.FillRectangle(GlobalWritePrint.Yellowbrush, boxRect)
				gr.DrawString(text, font, GlobalWritePrint.Whitebrush, boxRect, sf)

		End Select

	End Sub

	''' <summary>
	''' Draws a 45° slash of half-size Gap03 through the point. "H" rises to the right and "V" falls
	''' to the right.
	''' </summary>
	Public Sub DrawDimSign(X As Single, Y As Single, Dir As String)

		Select Case Dir

			Case "H"
				gr.DrawLine(GlobalWritePrint.BlackPen0, X - Gap03, Y + Gap03, X + Gap03, Y - Gap03)

			Case "V"
				gr.DrawLine(GlobalWritePrint.BlackPen0, X - Gap03, Y - Gap03, X + Gap03, Y + Gap03)

		End Select

	End Sub

	''' <summary>
	''' Converts the profile's model rectangles (y, z, b, h) into pixel rectangles by scaling with
	''' SCF after shifting by (X, Y). For the listed Ids, Y = zmin, so a rectangle at zmin maps to
	''' pixel row 0. For Ids not listed, X and Y stay 0 and no shift is applied.
	''' </summary>
	Public Sub PrepareDrawRect(ByRef prof As GlobalProfile.sProf)

		Dim X, Y As Single

		Select Case prof.Id

			Case 201, 202, 210, 220, 221, 230, 232, 301, 302, 320, 410, 411, 700

				X = 0
				Y = prof.zmin

				For i = 0 To prof.Rect.Count - 1
					' Each ReDim Preserve enlarges the array by one while keeping earlier entries,
					' so it ends with exactly one slot per source rectangle.
					ReDim Preserve Rect(i)
					Rect(i) = New RectangleF(SCF * (prof.Rect(i).y - X), SCF * (prof.Rect(i).z - Y), SCF * prof.Rect(i).b, SCF * prof.Rect(i).h)

				Next

		End Select

		' The effective-area sets are converted only for Ids below 299, using the same X and Y as
		' above.
		If prof.Id < 299 Then
			For i = 0 To prof.RectN.Count - 1
				ReDim Preserve RectN(i)
				RectN(i) = New RectangleF(SCF * (prof.RectN(i).y - X), SCF * (prof.RectN(i).z - Y), SCF * prof.RectN(i).b, SCF * prof.RectN(i).h)
			Next

			For i = 0 To prof.RectMy1.Count - 1
				ReDim Preserve RectMy1(i)
				RectMy1(i) = New RectangleF(SCF * (prof.RectMy1(i).y - X), SCF * (prof.RectMy1(i).z - Y), SCF * prof.RectMy1(i).b, SCF * prof.RectMy1(i).h)
			Next

			For i = 0 To prof.RectMy2.Count - 1
				ReDim Preserve RectMy2(i)
				RectMy2(i) = New RectangleF(SCF * (prof.RectMy2(i).y - X), SCF * (prof.RectMy2(i).z - Y), SCF * prof.RectMy2(i).b, SCF * prof.RectMy2(i).h)
			Next

			For i = 0 To prof.RectMz.Count - 1
				ReDim Preserve RectMz(i)
				RectMz(i) = New RectangleF(SCF * (prof.RectMz(i).y - X), SCF * (prof.RectMz(i).z - Y), SCF * prof.RectMz(i).b, SCF * prof.RectMz(i).h)
			Next
		End If

	End Sub

	''' <summary>
	''' Builds a channel outline in path with the top at y 0, the web on the left and the flanges
	''' reaching x = +b1/2. The trace runs across the top flange, down around the inner web fillets
	''' (radius r1) and back along the bottom flange. CloseFigure returns along the outer web face.
	''' </summary>
	Public Sub PrepareDrawUPErolled(prof As GlobalProfile.sProf)

		prof.eyel = prof.b1 / 2 - prof.et
		ReDim Point(2)
		Point(0).X = -SCF * prof.b1 / 2
		Point(0).Y = 0
		Point(1).X = SCF * prof.b1 / 2
		Point(1).Y = 0
		Point(2).X = SCF * prof.b1 / 2
		Point(2).Y = SCF * prof.tf1
		path.AddLines(Point)

		Dim X, Y As Single

		X = SCF * (-prof.b1 / 2 + prof.tw)
		Y = SCF * prof.tf1

		' The fillet boxes start at the web's inner face (−b1/2 + tw). GraphicsPath joins each arc
		' to the previous point with a straight segment, which draws the flange inner faces.
		path.AddArc(X, Y, 2 * SCF * prof.r1, 2 * SCF * prof.r1, -90, -90)

		Y = SCF * (prof.h - prof.tf1 - 2 * prof.r1)
		path.AddArc(X, Y, 2 * SCF * prof.r1, 2 * SCF * prof.r1, 180, -90)

		Point(0).X = SCF * prof.b1 / 2
		Point(0).Y = SCF * (prof.h - prof.tf1)
		Point(1).X = SCF * prof.b1 / 2
		Point(1).Y = SCF * prof.h
		Point(2).X = -SCF * prof.b1 / 2
		Point(2).Y = SCF * prof.h
		path.AddLines(Point)

		path.CloseFigure()

	End Sub

	''' <summary>
	''' Builds an I-section with sloped inner flange faces. Flange thickness at the root and tip
	''' differs from tf1 by alpha·b1/4, with tip rounding r2 and root fillets r1. The outline is
	''' traced clockwise from the top-left corner, right half first, then mirrored back up the left
	''' side.
	''' </summary>
	Public Sub PrepareDrawIPNrolled(prof As GlobalProfile.sProf)

		Dim X, Y, alpha As Single

		prof.eyel = prof.b1 / 2 - prof.et
		alpha = 0.14

		ReDim Point(2)
		Point(0).X = -SCF * prof.b1 / 2
		Point(0).Y = 0
		Point(1).X = SCF * prof.b1 / 2
		Point(1).Y = 0
		Point(2).X = SCF * prof.b1 / 2
		Point(2).Y = SCF * (prof.tf1 - alpha * prof.b1 / 4 - prof.r2)
		path.AddLines(Point)

		X = SCF * (prof.b1 / 2 - 2 * prof.r2)
		Y = Point(2).Y - SCF * prof.r2
		' Each sweep is 82° instead of 90°, so the arcs meet the sloped flange faces rather than a
		' horizontal line. The left-side arcs use the mirrored start angles.
		path.AddArc(X, Y, 2 * SCF * prof.r2, 2 * SCF * prof.r2, 0, 82)

		X = SCF * prof.tw / 2
		Y = SCF * (prof.tf1 + alpha * prof.b1 / 4)
		path.AddArc(X, Y, 2 * SCF * prof.r1, 2 * SCF * prof.r1, 262, -82)

		Y = SCF * (prof.h - prof.tf1 - alpha * prof.b1 / 4 - 2 * prof.r1)
		path.AddArc(X, Y, 2 * SCF * prof.r1, 2 * SCF * prof.r1, 180, -82)

		X = SCF * (prof.b1 / 2 - 2 * prof.r2)
		Y = SCF * (prof.h - prof.tf1 + alpha * prof.b1 / 4)
		path.AddArc(X, Y, 2 * SCF * prof.r2, 2 * SCF * prof.r2, 278, 82)

		ReDim Point(3)
		Point(0).X = SCF * prof.b1 / 2
		Point(0).Y = SCF * (prof.h - prof.tf1 + alpha * prof.b1 / 4 + prof.r2)
		Point(1).X = SCF * prof.b1 / 2
		Point(1).Y = SCF * prof.h
		Point(2).X = -SCF * prof.b1 / 2
		Point(2).Y = SCF * prof.h
		Point(3).X = -SCF * prof.b1 / 2
		Point(3).Y = SCF * (prof.h - prof.tf1 + alpha * prof.b1 / 4 + prof.r2)
		path.AddLines(Point)

		X = -SCF * prof.b1 / 2
		Y = Point(3).Y - SCF * prof.r2
		path.AddArc(X, Y, 2 * SCF * prof.r2, 2 * SCF * prof.r2, 180, 82)

		X = SCF * (-prof.tw / 2 - 2 * prof.r1)
		Y = SCF * (prof.h - prof.tf1 - alpha * prof.b1 / 4 - 2 * prof.r1)
		path.AddArc(X, Y, 2 * SCF * prof.r1, 2 * SCF * prof.r1, 82, -82)

		Y = SCF * (prof.tf1 + alpha * prof.b1 / 4)
		path.AddArc(X, Y, 2 * SCF * prof.r1, 2 * SCF * prof.r1, 0, -82)

		X = -SCF * prof.b1 / 2
		Y = SCF * (prof.tf1 - alpha * prof.b1 / 4 - 2 * prof.r2)
		path.AddArc(X, Y, 2 * SCF * prof.r2, 2 * SCF * prof.r2, 98, 82)

		path.CloseFigure()

	End Sub

	''' <summary>
	''' Builds a channel with sloped inner flanges, traced from the top-left. The slope term
	''' alpha·b1/2 uses alpha 0.08 when h ≤ 300 and 0.05 otherwise. Tip arcs use r2 and web fillets
	''' use r1.
	''' </summary>
	Public Sub PrepareDrawUPNrolled(prof As GlobalProfile.sProf)

		Dim X, Y, alpha As Single

		prof.eyel = prof.b1 / 2 - prof.et

		If prof.h <= 300 Then
			alpha = 0.08
		Else
			alpha = 0.05
		End If

		ReDim Point(2)
		Point(0).X = -SCF * prof.b1 / 2
		Point(0).Y = 0
		Point(1).X = SCF * prof.b1 / 2
		Point(1).Y = 0
		Point(2).X = SCF * prof.b1 / 2
		Point(2).Y = SCF * (prof.tf1 - alpha * prof.b1 / 2 - prof.r2)
		path.AddLines(Point)

		X = SCF * (prof.b1 / 2 - 2 * prof.r2)
		Y = Point(2).Y - SCF * prof.r2
		path.AddArc(X, Y, 2 * SCF * prof.r2, 2 * SCF * prof.r2, 0, 90)

		X = SCF * (-prof.b1 / 2 + prof.tw)
		Y = SCF * (prof.tf1 + alpha * prof.b1 / 2)
		path.AddArc(X, Y, 2 * SCF * prof.r1, 2 * SCF * prof.r1, 270, -90)

		Y = SCF * (prof.h - prof.tf1 - alpha * prof.b1 / 2 - 2 * prof.r1)
		path.AddArc(X, Y, 2 * SCF * prof.r1, 2 * SCF * prof.r1, 180, -90)

		X = SCF * (prof.b1 / 2 - 2 * prof.r2)
		Y = SCF * (prof.h - prof.tf1 + alpha * prof.b1 / 2)
		path.AddArc(X, Y, 2 * SCF * prof.r2, 2 * SCF * prof.r2, 270, 90)

		ReDim Point(2)
		Point(0).X = SCF * prof.b1 / 2
		Point(0).Y = SCF * (prof.h - prof.tf1 + alpha * prof.b1 / 2 + prof.r2)
		Point(1).X = SCF * prof.b1 / 2
		Point(1).Y = SCF * prof.h
		Point(2).X = -SCF * prof.b1 / 2
		Point(2).Y = SCF * prof.h
		path.AddLines(Point)

		path.CloseFigure()

	End Sub

	Public Sub PrepareDrawHrolled(prof As GlobalProfile.sProf)

		Dim X, Y As Single

		prof.eyel = 0
		ReDim Point(2)
		Point(0).X = -SCF * prof.b1 / 2
		Point(0).Y = 0
		Point(1).X = SCF * prof.b1 / 2
		Point(1).Y = 0
		Point(2).X = SCF * prof.b1 / 2
		Point(2).Y = SCF * prof.tf1
		path.AddLines(Point)

		X = SCF * prof.tw / 2
		Y = SCF * prof.tf1

		path.AddArc(X, Y, 2 * SCF * prof.r1, 2 * SCF * prof.r1, -90, -90)

		Y = SCF * (prof.h - prof.tf1 - 2 * prof.r1)
		path.AddArc(X, Y, 2 * SCF * prof.r1, 2 * SCF * prof.r1, 180, -90)

		ReDim Point(3)
		Point(0).X = SCF * prof.b2 / 2
		Point(0).Y = SCF * (prof.h - prof.tf2)
		Point(1).X = SCF * prof.b2 / 2
		Point(1).Y = SCF * prof.h
		Point(2).X = -SCF * prof.b1 / 2
		Point(2).Y = SCF * prof.h
		Point(3).X = -SCF * prof.b1 / 2
		Point(3).Y = SCF * (prof.h - prof.tf2)
		path.AddLines(Point)

		X = -SCF * prof.tw / 2 - 2 * SCF * prof.r1
		Y = SCF * (prof.h - prof.tf1 - 2 * prof.r1)
		path.AddArc(X, Y, 2 * SCF * prof.r1, 2 * SCF * prof.r1, 90, -90)

		X = -SCF * (prof.tw / 2 + 2 * prof.r1)
		Y = SCF * prof.tf1
		path.AddArc(X, Y, 2 * SCF * prof.r1, 2 * SCF * prof.r1, 0, -90)

		' A single point restores the top flange's lower-left corner before CloseFigure runs the
		' outline back up to (−b1/2, 0).
		ReDim Point(0)

		Point(0).X = -SCF * prof.b1 / 2
		Point(0).Y = SCF * prof.tf1
		path.AddLines(Point)

		path.CloseFigure()

	End Sub

	''' <summary>
	''' Fits an extent of bmpB model units into the bitmap after scaling by Scale, leaving Ext40 of
	''' margin in total. With an 800×600 bitmap, Ext40 60 and bmpB (1000, 200), ScX is 0.74 and ScY
	''' 2.7, so SCF becomes 0.74.
	''' </summary>
	Public Sub PrepareDrawSheeting()

		ScX = (Scale * bmpA.Width - Ext40) / bmpB.X
		ScY = (Scale * bmpA.Height - Ext40) / bmpB.Y

		SCF = Math.Min(ScX, ScY)

	End Sub

	''' <summary>
	''' Builds all fonts in Arial at the global size (plus 1.5× variants), then derives every
	''' spacing from the regular font's height on gr. gr must be set before this runs, and it must
	''' run before any method that uses Ext, Gap or RowHeight.
	''' </summary>
	Public Overridable Sub PrepareDrawBasic()

		Font = New Font("Arial", GlobalWritePrint.FontSize, GraphicsUnit.Point)
		FontB = New Font("Arial", GlobalWritePrint.FontSize, FontStyle.Bold, GraphicsUnit.Point)
		FontU = New Font("Arial", GlobalWritePrint.FontSize, FontStyle.Underline, GraphicsUnit.Point)
		FontBU = New Font("Arial", GlobalWritePrint.FontSize, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Point)

		Font2 = New Font("Arial", 1.5 * GlobalWritePrint.FontSize, FontStyle.Regular, GraphicsUnit.Point)
		FontB2 = New Font("Arial", 1.5 * GlobalWritePrint.FontSize, FontStyle.Bold, GraphicsUnit.Point)
		FontU2 = New Font("Arial", 1.5 * GlobalWritePrint.FontSize, FontStyle.Underline, GraphicsUnit.Point)
		FontBU2 = New Font("Arial", 1.5 * GlobalWritePrint.FontSize, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Point)

		RowHeight = Font.GetHeight(gr)
		FontHeight = RowHeight
		' Averages the measured width of a 40-character sample to get FontWidth, an approximate
		' width per character.
		stringSize = gr.MeasureString("asdfghjklqwertyuixcvASDFGHJKLQWERTYUIOPQ", Font)
		FontWidth = stringSize.Width / 40

		Ext05 = 0.5 * FontHeight
		Ext10 = 1 * FontHeight
		Ext15 = 1.5 * FontHeight
		Ext20 = 2.0 * FontHeight
		Ext25 = 2.5 * FontHeight
		Ext30 = 3.0 * FontHeight
		Ext32 = 3.2 * FontHeight
		Ext33 = 3.3 * FontHeight
		Ext35 = 3.5 * FontHeight
		Ext40 = 4.0 * FontHeight
		Ext45 = 4.5 * FontHeight
		Ext50 = 5.0 * FontHeight
		Ext60 = 6.0 * FontHeight
		Ext80 = 8.0 * FontHeight
		Ext100 = 10.0 * FontHeight

		Gap = FontHeight
		Gap01 = 0.1 * FontHeight
		Gap02 = 0.2 * FontHeight
		Gap03 = 0.3 * FontHeight
		Gap04 = 0.4 * FontHeight
		Gap05 = 0.5 * FontHeight
		Gap06 = 0.6 * FontHeight
		Gap07 = 0.7 * FontHeight
		Gap08 = 0.8 * FontHeight
		Gap09 = 0.9 * FontHeight
		Gap10 = FontHeight
		Gap11 = 1.1 * FontHeight
		Gap12 = 1.2 * FontHeight
		Gap13 = 1.3 * FontHeight
		Gap14 = 1.4 * FontHeight
		Gap15 = 1.5 * FontHeight
		Gap16 = 1.6 * FontHeight
		Gap17 = 1.7 * FontHeight
		Gap18 = 1.8 * FontHeight
		Gap19 = 1.9 * FontHeight
		Gap20 = 2 * FontHeight
		Gap30 = 3 * FontHeight

	End Sub

	''' <summary>
	''' Builds an angle outline with the vertical leg's faces at ±tw/2 and the horizontal leg along
	''' the bottom, reaching x = −tw/2 + b. Leg-tip arcs have radius r2 and the root fillet has
	''' radius r1. CloseFigure returns from (−tw/2, 0) to the first arc's start.
	''' </summary>
	Public Sub PrepareDrawLrolled(prof As GlobalProfile.sProf)

		Dim X, Y, h, b, tw, tf, r1, r2 As Single

		If prof.Id < 200 Then
			h = prof.h
			b = prof.b
			tw = prof.tw
			tf = prof.tf
			r1 = prof.r1
			r2 = prof.r2
		Else
			h = prof.h
			b = prof.b
			tw = prof.tw
			tf = prof.tf
			r1 = prof.r1
			r2 = prof.r2
		End If

		X = SCF * (tw / 2 - 2 * r2)
		Y = 0
		path.AddArc(X, Y, 2 * SCF * r2, 2 * SCF * r2, 270, 90)

		X = SCF * (tw / 2)
		Y = SCF * (h - tf - 2 * r1)
		path.AddArc(X, Y, 2 * SCF * r1, 2 * SCF * r1, 180, -90)

		X = SCF * (-tw / 2 + b - 2 * r2)
		Y = SCF * (h - tf)
		path.AddArc(X, Y, 2 * SCF * r2, 2 * SCF * r2, 270, 90)

		ReDim Point(2)
		Point(0).X = SCF * (-tw / 2 + b)
		Point(0).Y = SCF * h
		Point(1).X = SCF * (-tw / 2)
		Point(1).Y = SCF * h
		Point(2).X = SCF * (-tw / 2)
		Point(2).Y = 0
		path.AddLines(Point)

		path.CloseFigure()

	End Sub

	''' <summary>
	''' Builds a flat with a rounded end. The right face runs from the top to h − (y + x), an arc of
	''' radius r whose box touches x = −tw/2 + b bridges to the bottom, and the left face at −tw/2
	''' closes the shape. The arc starts at 300° and sweeps 150°, so it ends at the 90° point.
	''' </summary>
	Public Sub PrepareDrawBF(prof As GlobalProfile.sProf)

		Dim h, b, c, tw, r, t1, r1, y, x As Single

		h = prof.h
		c = prof.c
		tw = prof.tw
		b = c + tw
		r = prof.r
		t1 = 0.5 * r
		r1 = c - r + 0.5 * r
		x = 0.577 * r1
		y = 1.866 * r

		ReDim Point(1)
		Point(0).X = SCF * tw / 2
		Point(0).Y = 0
		Point(1).X = SCF * tw / 2
		Point(1).Y = SCF * (h - (y + x))
		path.AddLines(Point)

		Dim X0, Y0 As Single
		X0 = SCF * (-tw / 2 + b - 2 * r)
		Y0 = SCF * (h - 2 * r)
		path.AddArc(X0, Y0, 2 * SCF * r, 2 * SCF * r, 300, 150)

		ReDim Point(1)
		Point(0).X = -SCF * tw / 2
		Point(0).Y = SCF * h
		Point(1).X = -SCF * tw / 2
		Point(1).Y = 0
		path.AddLines(Point)

		path.CloseFigure()

	End Sub

	''' <summary>
	''' Builds a rectangular hollow section as two closed figures: the outer rounded rectangle
	''' (corner radius r2) in path, and the inner one, inset by wall thickness tw with radius r1, in
	''' path2. GraphicsPath links the four corner arcs of each with straight sides.
	''' </summary>
	Public Sub PrepareDrawRHS(ByRef prof As GlobalProfile.sProf)

		Dim X, Y As Single

		X = -SCF * prof.b1 / 2
		Y = 0
		path.AddArc(X, Y, 2 * SCF * prof.r2, 2 * SCF * prof.r2, 180, 90)
		X = SCF * (prof.b1 / 2 - 2 * prof.r2)
		Y = 0
		path.AddArc(X, Y, 2 * SCF * prof.r2, 2 * SCF * prof.r2, 270, 90)
		X = SCF * (prof.b1 / 2 - 2 * prof.r2)
		Y = SCF * (prof.h - 2 * prof.r2)
		path.AddArc(X, Y, 2 * SCF * prof.r2, 2 * SCF * prof.r2, 0, 90)
		X = -SCF * prof.b1 / 2
		Y = SCF * (prof.h - 2 * prof.r2)
		path.AddArc(X, Y, 2 * SCF * prof.r2, 2 * SCF * prof.r2, 90, 90)
		path.CloseFigure()

		X = -SCF * (prof.b1 / 2 - prof.tw)
		Y = SCF * (prof.tw)
		path2.AddArc(X, Y, 2 * SCF * prof.r1, 2 * SCF * prof.r1, 180, 90)
		X = SCF * (prof.b1 / 2 - 2 * prof.r1 - prof.tw)
		Y = SCF * (prof.tw)
		path2.AddArc(X, Y, 2 * SCF * prof.r1, 2 * SCF * prof.r1, 270, 90)
		X = SCF * (prof.b1 / 2 - 2 * prof.r1 - prof.tw)
		Y = SCF * (prof.h - 2 * prof.r1 - prof.tw)
		path2.AddArc(X, Y, 2 * SCF * prof.r1, 2 * SCF * prof.r1, 0, 90)
		X = -SCF * (prof.b1 / 2 - prof.tw)
		Y = SCF * (prof.h - 2 * prof.r1 - prof.tw)
		path2.AddArc(X, Y, 2 * SCF * prof.r1, 2 * SCF * prof.r1, 90, 90)
		path2.CloseFigure()

	End Sub

	''' <summary>
	''' Chooses SCF and the origin so that a profile of size bmax × hmax fits the bitmap. Type 0
	''' centres it across the full width with 2·Ext40 of margin, type 1 uses the right half with its
	''' origin at 3/4 of the width, and type 2 uses a smaller Ext20 margin. Any other type leaves
	''' ScX and OrigoX unchanged and uses zero margin.
	''' </summary>
	Public Sub PrepareDrawProfile(prof As GlobalProfile.sProf, type As Integer)

		Dim EndDist As Single

		Select Case type
			Case 0
				EndDist = 2 * Ext40
				ScX = (bmpA.Width - EndDist) / prof.bmax
				OrigoX = bmpA.Width / 2
			Case 1
				EndDist = (2.5 * Ext40)
				ScX = ((bmpA.Width / 2) - EndDist) / prof.bmax
				OrigoX = (3 * bmpA.Width) / 4
			Case 2
				EndDist = Ext20
				ScX = (bmpA.Width - EndDist) / prof.bmax
				OrigoX = bmpA.Width / 2
		End Select

		' The vertical scale uses the same margin as the horizontal one chosen above.
		ScY = (bmpA.Height - EndDist) / prof.hmax

		SCF = Math.Min(ScX, ScY)

		' The profile is centred vertically when it is shorter than the space inside the 2·Ext40
		' margins; otherwise its top sits at Ext40. Example: an 800×600 bitmap, Ext40 60, bmax 500
		' and hmax 300 give SCF 1.36, a height of 408 and OrigoY 96. When height governs, the test
		' fails but Ext40 is then the centred value anyway.
		If SCF * prof.hmax < bmpA.Height - 2 * Ext40 Then
			OrigoY = bmpA.Height / 2 - SCF * prof.hmax / 2
		Else
			OrigoY = Ext40
		End If

		' For a rotated profile, the transform is replaced by a −90° rotation about the model
		' origin. The translation below is appended after it, so the rotation acts in model
		' coordinates before the shift to the origin.
		If prof.Rotate Then

			Dim MyMatrix As New Matrix
			Dim p As New Point(0, 0)
			MyMatrix.RotateAt(-90, p, MatrixOrder.Append)
			gr.Transform = MyMatrix

		End If

		' Appended to whatever transform gr already has, so calling this twice on the same
		' Graphics shifts the drawing twice.
		gr.TranslateTransform(OrigoX, OrigoY, MatrixOrder.Append)

	End Sub

End Class
