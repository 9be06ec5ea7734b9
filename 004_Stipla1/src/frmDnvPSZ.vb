Imports System.Drawing.Drawing2D
Imports Globals
Imports Helpers

''' <summary>
''' Shows one usage-factor diagram that fills the window, drawn by cDrawStipla onto a bitmap the
''' size of Pic2.
''' </summary>
Public Class frmDnvPSZ
    Dim Initializing As Boolean
    Public Sub New()

        'The Initializing booleaan is meant to avoid to much repeating this startup procedure 
        'when the window is verry little 
        Initializing = True
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The first drawing uses Pic2's designer size of 800 by 450, because the form has not been
        ' shown or resized yet.
        DrawPic()
    End Sub

    Private Sub Pic2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Pic2.Click
        'Nothing
    End Sub

    Public Sub DrawPic()


        Pic2.Dock = DockStyle.Fill
        ' The bitmap always takes Pic2's current size, so a repaint after a resize gives a picture
        ' that fills the window.
        Dim fBit As New Bitmap(Pic2.Width, Pic2.Height)
        'Tegn defor vektor basert pa et bitmap
        Dim fGraph As Graphics = Graphics.FromImage(fBit)
        'Line below prevent the drawing of overlaping this 'picturebox'
        'All rows that you wnat to print to a Sketch
        fGraph.Clear(Color.White)
        ' These settings smooth the lines and curves of the diagram.
        fGraph.InterpolationMode = InterpolationMode.HighQualityBicubic
        fGraph.PixelOffsetMode = PixelOffsetMode.HighQuality
        fGraph.CompositingQuality = CompositingQuality.GammaCorrected
        fGraph.CompositingMode = CompositingMode.SourceOver
        fGraph.SmoothingMode = SmoothingMode.AntiAlias

        GlobalWritePrint.FontSize = 9
        Dim myDraw As New cDrawStipla(fBit, GlobalWritePrint.FontSize, fGraph)
        'Draw the diagrams 
        If GlobalMain.Main.respProgram = 403 Then
            myDraw.DrawDnvPSz(GlobalStipla.dnvPS)
        Else
            myDraw.DrawDnvPSz(GlobalStipla.dnvG)
        End If

        fGraph.Dispose()

        Dim oldImage As Image = Pic2.Image
        Pic2.Image = Nothing : Pic2.Image = fBit
        If oldImage IsNot Nothing Then oldImage.Dispose()

    End Sub

    Private Sub frmDnvPSZ_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Pic2_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Pic2.Resize
        'Don't redraw when only being painted, drawing is only made when you change the size 
    End Sub

    Private Sub Pic2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Every paint of the form builds a new bitmap, which is how the diagram follows a resize;
        ' the Resize handler itself does nothing. Pic2's own paint would repaint without end, as
        ' setting its picture repaints it.
        Call DrawPic() 'Redraw image
    End Sub
End Class
