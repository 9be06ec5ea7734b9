Imports Globals
Imports Helpers

''' <summary>
''' Shows the strength-check results on two tabs, each a bitmap drawn by cDrawStiplaTable inside a
''' scrolling panel; drawResult builds both and runs again on form paint, on a size change of the
''' detailed picture and on the mouse wheel.
''' </summary>
Public Class frmStiplaTable
    '===========================================================================
    ' Form to show the diagrams with the summary of Strength check   
    '===========================================================================
    Dim Initializing As Boolean
    ''' <summary>
    ''' Initializing stays True while the first drawResult runs, so the Paint and SizeChanged
    ''' handlers that its own resizing can raise do not start a second, nested draw.
    ''' </summary>
    Public Sub New()

        'The Initializing booleaan is meant to avoid to much repeating this startup procedure 
        'when the window is verry little 
        Initializing = True
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        drawResult()
        Initializing = False
    End Sub
    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub
    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub
    Private Sub PictureBox1_StyleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.StyleChanged

    End Sub
    Public Sub drawResult()
        'Draw diagrams 
        ' Remember to fill all plates in the Input before calling This routine!
        '
        Panel1.Dock = DockStyle.Fill
        ' The summary is 36 font heights tall, so a FontHeight of 13 gives 468 pixels, and the
        ' width leaves room for the panel's vertical scroll bar.
        PictureBox1.Height = 36 * FontHeight
        PictureBox1.Width = Panel1.Width - SystemInformation.VerticalScrollBarWidth
        ' Panel1 must be wider than the scroll bar, otherwise the width is zero or negative and
        ' the Bitmap constructor throws.
        Dim fBit As New Bitmap(PictureBox1.Width, PictureBox1.Height)
        Dim fGraph As Graphics = Graphics.FromImage(fBit)
        'Line below prevent the drawing of overlaping this 'picturebox'
        'All rows that you wnat to print to a Sketch
        fGraph.Clear(Color.White)
        fGraph.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
        ' The shared font size is set first because the drawer's constructor takes it as an
        ' argument.
        GlobalWritePrint.FontSize = 9
        Dim myDraw As New cDrawStiplaTable(fBit, GlobalWritePrint.FontSize, fGraph)
        ' Program 403 draws the summary from dnvPS and 404 from dnvG; any other value leaves the
        ' bitmap plain white.
        Select Case GlobalMain.Main.respProgram
            Case 403
                myDraw.DrawDnvPSTable(GlobalStipla.dnvPS)
            Case 404
                myDraw.DrawDnvGTable(GlobalStipla.dnvG)
        End Select

        Dim oldImage1 As Image = PictureBox1.Image
        PictureBox1.Image = Nothing : PictureBox1.Image = fBit : fGraph.Dispose()
        If oldImage1 IsNot Nothing Then oldImage1.Dispose()


        'Detaild report
        Panel2.Dock = DockStyle.Fill
        ' The detailed report gets twice the summary height, 72 font heights, with the same width
        ' rule applied to Panel2.
        PictureBox2.Height = 72 * FontHeight
        PictureBox2.Width = Panel2.Width - SystemInformation.VerticalScrollBarWidth
        Dim fBit2 As New Bitmap(PictureBox2.Width, PictureBox2.Height)
        Dim fGraph2 As Graphics = Graphics.FromImage(fBit2)
        'Line below prevent the drawing of overlaping this 'picturebox'
        'All rows that you wnat to print to a Sketch
        fGraph2.Clear(Color.White)
        fGraph2.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
        GlobalWritePrint.FontSize = 9

        Dim myDraw2 As New cDrawStiplaTable(fBit2, GlobalWritePrint.FontSize, fGraph2)
        Select Case GlobalMain.Main.respProgram
            ' Programs 401 and 402 have no detailed report, so this tab stays blank for them.
            Case 401, 402
            Case 403
                myDraw2.DrawDnvPS_Detailed(GlobalStipla.dnvPS)
            Case 404
                myDraw2.DrawDnvG_Detailed(GlobalStipla.dnvG)
        End Select

        Dim oldImage2 As Image = PictureBox2.Image
        PictureBox2.Image = Nothing : PictureBox2.Image = fBit2 : fGraph2.Dispose()
        If oldImage2 IsNot Nothing Then oldImage2.Dispose()



    End Sub

    Private Sub TabPage1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPage1.Click

    End Sub

    Private Sub frmDnvPsTable_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Skipped during construction; after that, every paint of the form rebuilds both bitmaps
        ' from the current globals.
        If Initializing Then Exit Sub
        Call drawResult() 'Redraw image
    End Sub

    Private Sub PictureBox1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.SizeChanged
    End Sub

    Private Sub Panel2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint

    End Sub

    Private Sub PictureBox2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox2.Click

    End Sub

    Private Sub PictureBox2_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox2.SizeChanged
        ' Panel2 fills its tab, so a wider window changes PictureBox2's width inside drawResult
        ' and lands here; the redraw then sets the same size again, so no further event follows.
        If Initializing Then Exit Sub
        'Don-t redraw when only being painted, drawing is only made when you change the size 
        Call drawResult() 'Redraw image
    End Sub

    Private Sub PictureBox2_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox2.MouseWheel
    End Sub

    Private Sub PictureBox1_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseWheel
        ' The shared flag is set before redrawing, and TabResult.Refresh repaints the tabs at once
        ' so the new images show.
        GlobalMain.InitializeDrawing = True 'To draw from scratch - 
        drawResult() 'Draw result
        TabResult.Refresh()
    End Sub

    Private Sub TabResult_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabResult.SizeChanged
    End Sub

    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint

    End Sub

    Private Sub PictureBox2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox2.Paint

    End Sub
End Class
