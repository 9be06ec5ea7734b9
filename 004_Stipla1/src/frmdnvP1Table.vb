Imports System.Drawing.Drawing2D
Imports Globals
Imports Helpers

Public Class frmdnvP1Table
    ''' <summary>
    ''' While True, SizeChanged and Paint skip redrawing; the constructor's own draw runs before it
    ''' turns False.
    ''' </summary>
    Dim Initializing As Boolean = True
    ''' <summary>
    ''' Reset to 9 by every redraw, so a value set from outside does not last.
    ''' </summary>
    Property FontSize As Integer
    Public Sub New()
        ' Chiamata richiesta dalla finestra di progettazione.
        Initializing = True
        InitializeComponent()
        ' Drawn once here while Initializing is still True, so the SizeChanged raised by docking
        ' inside this call returns at once instead of drawing a second time.
        drawdnvp1Table()
        Initializing = False
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

    Private Sub PictureBox1_SizeChanged(sender As Object, e As EventArgs) Handles PictureBox1.SizeChanged
        If Initializing Then Exit Sub
        drawdnvp1Table()
    End Sub

    ''' <summary>
    ''' Only the Dnv and DnvP2 programs have a table; for any other value the bitmap stays plain
    ''' white.
    ''' </summary>
    Sub drawdnvp1Table()
        ' Filling the scrolling panel makes the bitmap match the panel's size, 800x450 at first,
        ' rather than the designer's 469x187.
        PictureBox1.Dock = DockStyle.Fill
        Panel1.Height = Panel1.Height
        Dim bmap As Bitmap = New Bitmap(PictureBox1.Width, PictureBox1.Height)
        Dim g As Graphics = Graphics.FromImage(bmap)
        g.Clear(Color.White)
        g.CompositingQuality = CompositingQuality.HighQuality
        FontSize = 9
        Dim clsDraw As cDrawStiplaTable = New cDrawStiplaTable(bmap, FontSize, g)
        Select Case GlobalMain.Main.respProgram
            Case enumProgram.Dnv
                clsDraw.DrawDnvP1Table(GlobalStipla.dnvP1)  'chiama sub
            Case enumProgram.DnvP2
                clsDraw.DrawDnvP2Table(GlobalStipla.dnvP2)  'chiama sub
        End Select

        g.Dispose()
        Dim oldImage As Image = PictureBox1.Image
        PictureBox1.Image = Nothing
        PictureBox1.Image = bmap
        If oldImage IsNot Nothing Then oldImage.Dispose()
    End Sub

    Private Sub frmdnvP1Table_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Each repaint of the form draws the table again from the current data.
    ''' </summary>
    Private Sub frmdnvP1Table_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        If Initializing Then Exit Sub
        drawdnvp1Table()
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click

    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub
End Class
