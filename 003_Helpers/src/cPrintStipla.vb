Option Explicit On

Imports System.Drawing.Printing
Imports Globals

'
Public Class cPrintStipla
    Inherits Helpers.PrintUtility

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Only this constructor hands the page event to the PrintUtility base; the parameterless one
    ''' passes none.
    ''' </summary>
    Public Sub New(ByVal e As PrintPageEventArgs)
        MyBase.New(e)
    End Sub
    '
    Public Sub PrintStipla()
        ' Builds the plate page for the calculation type in GlobalMain.Main.respProgram: heading,
        ' framed picture, then results table. Values 401 to 404 select dnvP1, dnvP2, dnvPS or
        ' dnvG. Any other value draws nothing in either Select, yet Row and Pic2Row are still
        ' computed from whatever Pic1Row already holds.
        PreparePrint()
        '
        '--------  Picture  ----------------------------
        '
        GlobalWritePrint.A4.Pic1W = 4 * dx4
        GlobalWritePrint.A4.Pic1H = 2 * dx4

        '
        Select Case GlobalMain.Main.respProgram
            ' Each heading restarts Row near the top of the page, so the picture position does not
            ' depend on earlier output. One RowHeight below the heading rule becomes Pic1Row.
            Case 401
                PrintHeadingStipla(GlobalStipla.dnvP1)
                GlobalWritePrint.A4.Row = GlobalWritePrint.A4.Row + GlobalWritePrint.A4.RowHeight
                GlobalWritePrint.A4.Pic1Row = GlobalWritePrint.A4.Row
                '
                prgr.ResetTransform()
                ' Moves the origin to the left quarter column at Pic1Row, so the frame and the
                ' drawing start at 0,0.
                prgr.TranslateTransform(GlobalWritePrint.A4.Col4(1), GlobalWritePrint.A4.Pic1Row)

                ' Unlike the profile page, this frame lies exactly on the picture bounds with no
                ' margin.
                prgr.DrawRectangle(GlobalWritePrint.BlackPen0, 0, 0, GlobalWritePrint.A4.Pic1W, GlobalWritePrint.A4.Pic1H)
                GlobalWritePrint.FontSize = 8
                Dim bmPic As Bitmap = New System.Drawing.Bitmap(GlobalWritePrint.A4.Pic1W, GlobalWritePrint.A4.Pic1H)
                ' cDrawStipla gets the bitmap, font size 8 and the page graphics, and draws the
                ' chosen structure onto the translated page.
                Dim DrawPic As cDrawStipla = New cDrawStipla(bmPic, GlobalWritePrint.FontSize, prgr)
                DrawPic.DrawDnvP1(GlobalStipla.dnvP1)

            Case 402
                PrintHeadingStipla(GlobalStipla.dnvP2)
                GlobalWritePrint.A4.Row = GlobalWritePrint.A4.Row + GlobalWritePrint.A4.RowHeight
                GlobalWritePrint.A4.Pic1Row = GlobalWritePrint.A4.Row
                '
                prgr.ResetTransform()
                prgr.TranslateTransform(GlobalWritePrint.A4.Col4(1), GlobalWritePrint.A4.Pic1Row)

                prgr.DrawRectangle(GlobalWritePrint.BlackPen0, 0, 0, GlobalWritePrint.A4.Pic1W, GlobalWritePrint.A4.Pic1H)
                GlobalWritePrint.FontSize = 8
                Dim bmPic As Bitmap = New System.Drawing.Bitmap(GlobalWritePrint.A4.Pic1W, GlobalWritePrint.A4.Pic1H)
                Dim DrawPic As cDrawStipla = New cDrawStipla(bmPic, GlobalWritePrint.FontSize, prgr)
                DrawPic.DrawDnvP2(GlobalStipla.dnvP2)

            Case 403
                ' 403 uses PrintHeadingDnvPS, whose version line comes from dnvPS.ProgVersion
                ' rather than GlobalMain.Main.ProgVersion.
                PrintHeadingDnvPS(GlobalStipla.dnvPS)
                GlobalWritePrint.A4.Row = GlobalWritePrint.A4.Row + GlobalWritePrint.A4.RowHeight
                GlobalWritePrint.A4.Pic1Row = GlobalWritePrint.A4.Row
                '
                prgr.ResetTransform()
                prgr.TranslateTransform(GlobalWritePrint.A4.Col4(1), GlobalWritePrint.A4.Pic1Row)

                prgr.DrawRectangle(GlobalWritePrint.BlackPen0, 0, 0, GlobalWritePrint.A4.Pic1W, GlobalWritePrint.A4.Pic1H)
                GlobalWritePrint.FontSize = 8
                Dim bmPic As Bitmap = New System.Drawing.Bitmap(GlobalWritePrint.A4.Pic1W, GlobalWritePrint.A4.Pic1H)
                Dim DrawPic As cDrawStipla = New cDrawStipla(bmPic, GlobalWritePrint.FontSize, prgr)
                DrawPic.DrawDnvPS(GlobalStipla.dnvPS)

            ' dnvG goes through the common heading, like 401 and 402.
            Case 404
                PrintHeadingStipla(GlobalStipla.dnvG)
                GlobalWritePrint.A4.Row = GlobalWritePrint.A4.Row + GlobalWritePrint.A4.RowHeight
                GlobalWritePrint.A4.Pic1Row = GlobalWritePrint.A4.Row
                '
                prgr.ResetTransform()
                prgr.TranslateTransform(GlobalWritePrint.A4.Col4(1), GlobalWritePrint.A4.Pic1Row)

                prgr.DrawRectangle(GlobalWritePrint.BlackPen0, 0, 0, GlobalWritePrint.A4.Pic1W, GlobalWritePrint.A4.Pic1H)
                GlobalWritePrint.FontSize = 8
                Dim bmPic As Bitmap = New System.Drawing.Bitmap(GlobalWritePrint.A4.Pic1W, GlobalWritePrint.A4.Pic1H)
                Dim DrawPic As cDrawStipla = New cDrawStipla(bmPic, GlobalWritePrint.FontSize, prgr)
                DrawPic.DrawDnvG(GlobalStipla.dnvG)

        End Select

        ' Row moves to the bottom of the picture, and the table starts one A10 row lower. For
        ' example, Pic1Row 80, Pic1H 200 and RowHeight_A10 15 give Pic2Row 295.
        GlobalWritePrint.A4.Row = GlobalWritePrint.A4.Pic1Row + GlobalWritePrint.A4.Pic1H
        GlobalWritePrint.A4.Pic2Row = GlobalWritePrint.A4.Row + GlobalWritePrint.A4.RowHeight_A10
        Select Case GlobalMain.Main.respProgram
            ' 401 and 402 share the same setup and then pick their table method with an inner
            ' Select on the same value.
            Case 401 To 402
                prgr.ResetTransform()
                prgr.TranslateTransform(GlobalWritePrint.A4.Col4(1), GlobalWritePrint.A4.Pic2Row)
                ' Tables are drawn at font size 9, larger than the picture's 8.
                GlobalWritePrint.FontSize = 9
                Dim bmPic As Bitmap = New System.Drawing.Bitmap(GlobalWritePrint.A4.Pic1W, GlobalWritePrint.A4.Pic1H)
                ' The table object gets a bitmap of the picture's size, Pic1W by Pic1H, along with
                ' the page graphics.
                Dim DrawPic As cDrawStiplaTable = New cDrawStiplaTable(bmPic, GlobalWritePrint.FontSize, prgr)
                Select Case GlobalMain.Main.respProgram
                    Case 401
                        DrawPic.DrawDnvP1Table(GlobalStipla.dnvP1)
                    Case 402
                        DrawPic.DrawDnvP2Table(GlobalStipla.dnvP2)
                End Select

            Case 403
                prgr.ResetTransform()
                prgr.TranslateTransform(GlobalWritePrint.A4.Col4(1), GlobalWritePrint.A4.Pic2Row)
                GlobalWritePrint.FontSize = 9
                Dim bmPic As Bitmap = New System.Drawing.Bitmap(GlobalWritePrint.A4.Pic1W, GlobalWritePrint.A4.Pic1H)
                Dim DrawPic As cDrawStiplaTable = New cDrawStiplaTable(bmPic, GlobalWritePrint.FontSize, prgr)
                DrawPic.DrawDnvPSTable(GlobalStipla.dnvPS)

            Case 404
                prgr.ResetTransform()
                prgr.TranslateTransform(GlobalWritePrint.A4.Col4(1), GlobalWritePrint.A4.Pic2Row)
                GlobalWritePrint.FontSize = 9
                Dim bmPic As Bitmap = New System.Drawing.Bitmap(GlobalWritePrint.A4.Pic1W, GlobalWritePrint.A4.Pic1H)
                Dim DrawPic As cDrawStiplaTable = New cDrawStiplaTable(bmPic, GlobalWritePrint.FontSize, prgr)
                DrawPic.DrawDnvGTable(GlobalStipla.dnvG)

        End Select

    End Sub

    '
    '-------------------------------------------------------------------------

    Public Sub PrintHeadingDnvPS(ByVal dnvPS As GlobalStipla.sStipla)
        ' Draws a four-row heading starting one A10 row from the top. It leaves Row on the
        ' separator line, and PrintStipla then adds a row before the picture.
        Dim RightMar As Single
        '
        '*** Row 1 ***
        '
        GlobalWritePrint.A4.Row = GlobalWritePrint.A4.RowHeight_A10
        ' RightMar is the x at which the date text must start to end at RightMargin. The Page and
        ' Time texts reuse it, so they line up on their left edge with the date rather than each
        ' being right-aligned.
        Dim date1 As String = "Date: " + DateTime.Now.ToString("yyyy-MM-dd")
        RightMar = GlobalWritePrint.A4.RightMargin - prgr.MeasureString(date1, GlobalWritePrint.Font_A10).Width
        '
        prgr.DrawString(dnvPS.progName, GlobalWritePrint.Font_A14b, GlobalWritePrint.BlueBrush4, GlobalWritePrint.A4.LeftMargin, GlobalWritePrint.A4.Row)
        prgr.DrawString("Page: 1", GlobalWritePrint.Font_A10, GlobalWritePrint.Blackbrush, RightMar, GlobalWritePrint.A4.Row)

        '
        '*** Row 2 ***
        '
        GlobalWritePrint.A4.Row = GlobalWritePrint.A4.Row + 1.5 * GlobalWritePrint.A4.RowHeight_A10
        ' This row is 1.5 A10 rows down, giving room for the larger bold title above.
        prgr.DrawString(dnvPS.progDescription, GlobalWritePrint.Font_A10, GlobalWritePrint.Blackbrush, GlobalWritePrint.A4.LeftMargin, GlobalWritePrint.A4.Row)
        prgr.DrawString(date1, GlobalWritePrint.Font_A10, GlobalWritePrint.Blackbrush, RightMar, GlobalWritePrint.A4.Row)
        '
        '*** Row 3 ***
        '
        GlobalWritePrint.A4.Row = GlobalWritePrint.A4.Row + GlobalWritePrint.A4.RowHeight_A10
        ' date1 is reused for the version and time texts. "#0.0" always shows one decimal, so 2
        ' prints as 2.0, and infoPeltaza follows after a slash.
        date1 = "Version: " + Format(dnvPS.ProgVersion, "#0.0") + "  / " + GlobalMain.Main.infoPeltaza
        prgr.DrawString(date1, GlobalWritePrint.Font_A10, GlobalWritePrint.Blackbrush, GlobalWritePrint.A4.LeftMargin, GlobalWritePrint.A4.Row)
        ' {0:T} uses the long time pattern of the current culture.
        date1 = "Time: " + String.Format("{0:T}", DateTime.Now)
        prgr.DrawString(date1, GlobalWritePrint.Font_A10, GlobalWritePrint.Blackbrush, RightMar, GlobalWritePrint.A4.Row)
        '
        '*** Row 4 ***
        '
        GlobalWritePrint.A4.Row = GlobalWritePrint.A4.Row + GlobalWritePrint.A4.RowHeight_A10
        ' A rule across the full width between the margins closes the heading.
        prgr.DrawLine(GlobalWritePrint.BlackPen0, GlobalWritePrint.A4.LeftMargin, GlobalWritePrint.A4.Row, GlobalWritePrint.A4.RightMargin, GlobalWritePrint.A4.Row)

    End Sub

    '
    '-------------------------------------------------------------------------------
    '
    Public Sub PrintHeadingStipla(ByVal dnv As GlobalStipla.sStipla)
        ' Same layout as PrintHeadingDnvPS, except the version number comes from
        ' GlobalMain.Main.ProgVersion instead of the passed structure.
        Dim RightMar As Single
        '
        '*** Row 1 ***
        '
        GlobalWritePrint.A4.Row = GlobalWritePrint.A4.RowHeight_A10
        ' The date uses a fixed year-month-day pattern, and its measured width sets the right-hand
        ' column.
        Dim date1 As String = "Date: " + DateTime.Now.ToString("yyyy-MM-dd")
        RightMar = GlobalWritePrint.A4.RightMargin - prgr.MeasureString(date1, GlobalWritePrint.Font_A10).Width
        '
        prgr.DrawString(dnv.progName, GlobalWritePrint.Font_A14b, GlobalWritePrint.BlueBrush4, GlobalWritePrint.A4.LeftMargin, GlobalWritePrint.A4.Row)
        prgr.DrawString("Page: 1", GlobalWritePrint.Font_A10, GlobalWritePrint.Blackbrush, RightMar, GlobalWritePrint.A4.Row)

        '
        '*** Row 2 ***
        '
        GlobalWritePrint.A4.Row = GlobalWritePrint.A4.Row + 1.5 * GlobalWritePrint.A4.RowHeight_A10
        prgr.DrawString(dnv.progDescription, GlobalWritePrint.Font_A10, GlobalWritePrint.Blackbrush, GlobalWritePrint.A4.LeftMargin, GlobalWritePrint.A4.Row)
        prgr.DrawString(date1, GlobalWritePrint.Font_A10, GlobalWritePrint.Blackbrush, RightMar, GlobalWritePrint.A4.Row)
        '
        '*** Row 3 ***
        '
        GlobalWritePrint.A4.Row = GlobalWritePrint.A4.Row + GlobalWritePrint.A4.RowHeight_A10
        date1 = "Version: " + Format(GlobalMain.Main.ProgVersion, "#0.0") + "  / " + GlobalMain.Main.infoPeltaza
        prgr.DrawString(date1, GlobalWritePrint.Font_A10, GlobalWritePrint.Blackbrush, GlobalWritePrint.A4.LeftMargin, GlobalWritePrint.A4.Row)
        date1 = "Time: " + String.Format("{0:T}", DateTime.Now)
        prgr.DrawString(date1, GlobalWritePrint.Font_A10, GlobalWritePrint.Blackbrush, RightMar, GlobalWritePrint.A4.Row)
        '
        '*** Row 4 ***
        '
        GlobalWritePrint.A4.Row = GlobalWritePrint.A4.Row + GlobalWritePrint.A4.RowHeight_A10
        ' Row stays on this rule, and PrintStipla adds RowHeight to place the picture below it.
        prgr.DrawLine(GlobalWritePrint.BlackPen0, GlobalWritePrint.A4.LeftMargin, GlobalWritePrint.A4.Row, GlobalWritePrint.A4.RightMargin, GlobalWritePrint.A4.Row)
    End Sub

    '
End Class
'
