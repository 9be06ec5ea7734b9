' Creates the shared pens, brushes, hatch brushes and fonts once, when the module is first used,
' and declares the A4 page layout record and a text-offset record. Every drawing routine uses the
' same instances. Changing a property such as width or dash style on one of them changes it for
' all later drawing, and disposing one breaks every user. Drawing2D is imported for HatchBrush and
' HatchStyle.
Imports System.Drawing.Drawing2D

Public Module GlobalWritePrint

    ''' <summary>
    ''' None of the fonts declared below reads this value. Each has its own fixed size.
    ''' </summary>
    Public FontSize As Integer = 9

    'Pennor
    Public BlackPen0 As New Pen(Color.Black, 0)
    Public BlackPen1 As New Pen(Color.Black, 1)
    Public BlackPen2 As New Pen(Color.Black, 2)
    Public BlackPen3 As New Pen(Color.Black, 3)
    Public RedPen As New Pen(Color.Red, 1)
    Public RedPen2 As New Pen(Color.Red, 2)
    Public BluePen As New Pen(Color.Blue, 1)
    Public BluePen2 As New Pen(Color.Blue, 2)
    Public GreenPen As New Pen(Color.Green, 1)
    Public GreenPen2 As New Pen(Color.Green, 2)
    Public YellowPen2 As New Pen(Color.Gold, 2)
    ''' <summary>
    ''' A width of 0 draws the thinnest line GDI+ can render, whatever scaling is applied to the
    ''' Graphics.
    ''' </summary>
    Public DimPen As New Pen(Color.Black, 0)
    Public DimPenS As New Pen(Color.Black, 0)
    Public DimPenE As New Pen(Color.Black, 0)
    Public stressPenEblack As New Pen(Color.Black, 1)
    Public stressPenEred As New Pen(Color.Red, 1)
    Public FramePen As New Pen(Color.Gray, 0)
    ''' <summary>
    ''' Nothing here sets a DashStyle, so these pens draw solid lines until one is assigned to the
    ''' shared instance.
    ''' </summary>
    Public DashPen As New Pen(Color.Black, 0)
    Public DashPenRed As New Pen(Color.Red, 0)
    Public DashDotPen As New Pen(Color.Black, 0)
    Public DashDotDotPen As New Pen(Color.Black, 0)

    'Pensel
    Public Blackbrush As New SolidBrush(Color.Black)
    Public Whitebrush As New SolidBrush(Color.White)
    Public Redbrush As New SolidBrush(Color.Red)
    Public Greenbrush As New SolidBrush(Color.Green)
    Public Bluebrush As New SolidBrush(Color.Blue)
    Public BlueBrush4 As New SolidBrush(Color.FromArgb(0, 0, 128))
    Public Yellowbrush As New SolidBrush(Color.Yellow)
    Public Supportbrush As New SolidBrush(Color.LightGray)
    ''' <summary>
    ''' Despite its name, this is a solid brush. An alpha of 80 out of 255 makes it about 31 percent
    ''' opaque, so whatever lies under it stays visible.
    ''' </summary>
    Public RedHatch As New SolidBrush(Color.FromArgb(80, Color.Red))

    'Schraffur
    Public Prof100Hatch As New HatchBrush(HatchStyle.BackwardDiagonal, Color.Black, Color.LightGray)
    ''' <summary>
    ''' The first color is the hatch lines and the second is the background between them.
    ''' </summary>
    Public Prof200Hatch As New HatchBrush(HatchStyle.ForwardDiagonal, Color.Black, Color.LightGray)
    Public Prof300Hatch As New HatchBrush(HatchStyle.DiagonalCross, Color.Black, Color.LightGray)
    Public PlateHatch As New HatchBrush(HatchStyle.BackwardDiagonal, Color.Gray, Color.White)
    Public Stiff1Hatch As New HatchBrush(HatchStyle.ForwardDiagonal, Color.Gray, Color.White)
    Public Stiff2Hatch As New HatchBrush(HatchStyle.DiagonalCross, Color.Gray, Color.White)
    Public Gird1Hatch As New HatchBrush(HatchStyle.LargeGrid, Color.Gray, Color.White)
    Public SigXHatch As New HatchBrush(HatchStyle.LightVertical, Color.Red, Color.White)
    Public SigY1Hatch As New HatchBrush(HatchStyle.LightHorizontal, Color.Red, Color.White)
    Public psdHatch As New HatchBrush(HatchStyle.LightDownwardDiagonal, Color.Blue, Color.White)
    Public MHatch As New HatchBrush(HatchStyle.LightUpwardDiagonal, Color.Green, Color.White)
    ''' <summary>
    ''' Percent05 gives a sparse dot pattern, so this fill reads as almost plain white.
    ''' </summary>
    Public WhiteHatch As New HatchBrush(HatchStyle.Percent05, Color.LightGray, Color.White)

    'Schriften
    Public Font_A8 As New Font("Arial", 8, FontStyle.Regular)
    Public Font_A8b As New Font("Arial", 8, FontStyle.Bold)
    Public Font_A10 As New Font("Arial", 10, FontStyle.Regular)
    Public Font_A10b As New Font("Arial", 10, FontStyle.Bold)
    Public Font_A12 As New Font("Arial", 12, FontStyle.Regular)
    Public Font_A14b As New Font("Arial", 14, FontStyle.Bold)
    ''' <summary>
    ''' The style flags combine with Or, giving text that is both bold and underlined.
    ''' </summary>
    Public Font_A14bu As New Font("Arial", 14, FontStyle.Bold Or FontStyle.Underline)
    Public Font_T8 As New Font("Times New Roman", 8, FontStyle.Regular)

    'A4-Seite (Einheit 1/100 Zoll), PreparePrint setzt die Werte
    Public Structure sA4
        Dim LeftMargin As Single
        Dim RightMargin As Single
        Dim Row As Single
        Dim RowHeight As Single
        Dim RowHeight_A8 As Single
        Dim RowHeight_A10 As Single
        Dim gy As Single
        ''' <summary>
        ''' The column arrays are Nothing until assigned. Copying A4 into a local copies only the
        ''' array references, so writing elements through the copy also changes A4.
        ''' </summary>
        Dim Col4() As Single
        Dim Col12() As Single
        Dim Pic1W As Integer
        Dim Pic1H As Integer
        Dim Pic1Row As Single
        Dim Pic1Col As Single
        Dim Pic2Row As Single
    End Structure
    Public A4 As sA4

    Public Structure smText
        Dim dx As Single
        Dim dy As Single
        ''' <summary>
        ''' The position is an integer Rectangle, while dx and dy are Single offsets kept alongside
        ''' it.
        ''' </summary>
        Dim rect As Rectangle
    End Structure

End Module
