Imports System.Drawing.Drawing2D
Imports Globals
Imports Helpers

Public Class frmDnvP1pic
    ''' <summary>
    ''' Stays True until the constructor has finished InitializeComponent, so the Paint and
    ''' SizeChanged events raised while the designer code sizes and adds pic1 do not start a redraw.
    ''' </summary>
    Dim Initializing As Boolean = True
    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        Initializing = True
        InitializeComponent()
        Initializing = False
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub
    ''' <summary>
    ''' Builds a new white bitmap the size of pic1 and lets cDrawStipla draw onto it the diagram
    ''' matching GlobalMain.Main.respProgram; for any other program value the picture is left blank
    ''' white.
    ''' </summary>
    Private Sub DrawPic()
        If Initializing Then Exit Sub

        ' Docking must come before Width and Height are read so the bitmap covers the whole
        ' window; on the first call this resizes pic1 from 695x450 to the form's client size and
        ' raises SizeChanged, which calls DrawPic again.
        pic1.Dock = DockStyle.Fill
        Dim bmap As Bitmap = New Bitmap(pic1.Width, pic1.Height)
        Dim g As Graphics = Graphics.FromImage(bmap)
        g.Clear(Color.White)
        g.SmoothingMode = SmoothingMode.AntiAlias

        ' The shared font size is set back to 9 on every redraw, before it is handed to the
        ' drawing class.
        GlobalWritePrint.FontSize = 9
        Dim clsDraw As cDrawStipla = New cDrawStipla(bmap, GlobalWritePrint.FontSize, g)
        Select Case GlobalMain.Main.respProgram
            Case enumProgram.Dnv
                clsDraw.DrawDnvP1(GlobalStipla.dnvP1) 'chiama sub
            Case enumProgram.DnvP2
                clsDraw.DrawDnvP2(GlobalStipla.dnvP2) 'chiama sub
            Case enumProgram.DnvPS
                clsDraw.DrawDnvPS(GlobalStipla.dnvPS) 'chiama sub
            Case enumProgram.DnvG
                clsDraw.DrawDnvG(GlobalStipla.dnvG) 'chiama sub
        End Select

        ' The drawing is complete here, so the Graphics can be released before the bitmap is
        ' shown.
        g.Dispose()
        Dim oldImage As Image = pic1.Image
        pic1.Image = Nothing
        If oldImage IsNot Nothing Then oldImage.Dispose()
        pic1.Image = bmap
    End Sub

    Private Sub pic1_Click(sender As Object, e As EventArgs) Handles pic1.Click

    End Sub

    Private Sub frmDnvP1pic_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub pic1_SizeChanged(sender As Object, e As EventArgs) Handles pic1.SizeChanged
        If Initializing Then Exit Sub
        DrawPic()
    End Sub

    ''' <summary>
    ''' Every repaint of the form rebuilds the bitmap, so the diagram always follows the current
    ''' calculation data.
    ''' </summary>
    Private Sub frmDnvP1pic_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        If Initializing Then Exit Sub
        DrawPic()
    End Sub
End Class
