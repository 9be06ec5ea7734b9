Imports Globals


''' <summary>
''' Paints design-check report sections onto bmpA through the gr drawing calls. Every method works
''' downward on one vertical coordinate, Row, adding RowHeight per text line or 1.5 RowHeight before
''' a new heading. It places text at x positions taken from the Col list. The table methods fill Col
''' and draw the input header, then hand over to the section methods, which only ever add to Row, so
''' the order of calls sets the order of sections on the bitmap. Most result arrays share one
''' layout: elements 0 and 1 are label text, 2 the utilization, 3 trailing text and 4 its limit.
''' </summary>
Public Class cDrawStiplaTable
    Inherits cDrawUtility

    ''' <summary>
    ''' Runs only the base parameterless constructor; nothing in this class sets bmpA or gr.
    ''' </summary>
    Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Passes the bitmap, the font size and the Graphics object to the base constructor. Column
    ''' widths below come from bmpA.Width while all drawing goes through gr, so both need to
    ''' describe the same surface for the columns to fit.
    ''' </summary>
    Sub New(ByVal bmA As Bitmap, Fontsz As Integer, g As Graphics)
        MyBase.New(bmA, Fontsz, g)
    End Sub

    ''' <summary>
    ''' Draws the plate-only report: the input header, then a stress line and a buckling line. In
    ''' each line the utilization is drawn in colour straight after its text. When dnv.respLateral
    ''' is set, it adds a two-by-two grid of lateral results: points 1 and 4 side by side, then
    ''' points 2 and 3 below them. Everything comes from dnv except the elasticity modulus, which is
    ''' read from MatSteel.
    ''' </summary>
    Public Sub DrawDnvP1Table(dnv As sStipla)

        ' Runs before Col is filled; everything after it appends to Col and sets Row itself,
        ' starting from an absolute value.
        PrepareDrawBasic()

        ' Static rect
        colWidth = bmpA.Width / 4
        ' Four equal columns starting at Ext10; for a bitmap 1000 wide, colWidth is 250, so Col
        ' gets Ext10, Ext10+250, Ext10+500 and Ext10+750. Col.Add appends, so these land at
        ' indices 0-3 only if Col is empty when the loop starts.
        colPos = Ext10
        For i = 0 To 3
            Col.Add(colPos)
            colPos += colWidth
        Next i

        ' Row is set absolutely here, one RowHeight below the top, so the header does not depend
        ' on anything drawn before.
        Row = 0
        Row += RowHeight
        gr.DrawString("INPUT:", FontBU, Blackbrush, Col(0), Row)

        Row += RowHeight
        ' Project on the left and id in the third column share one line, since Row is not advanced
        ' between the two calls.
        gr.DrawString("Project: " & dnv.proj, Font, Blackbrush, Col(0), Row)
        gr.DrawString("Id: " & dnv.id, Font, Blackbrush, Col(2), Row)
        Row += RowHeight
        ' The format '#0' drops decimals, so a yield strength of 355.4 prints as 355. The plate
        ' material comes from dnv.Mat, while the modulus on the next line comes from MatSteel.
        Dim tekst As String = "Plate: " & dnv.Mat.NameStandard & " - fyk = " & Format(dnv.Mat.fyk, "#0") & " MPa"
        gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
        Row += RowHeight
        tekst = "Modulus of Elasticity = "
        ' '0.000E+0' gives scientific notation with three decimals; 210000 prints as 2.100E+5.
        tekst &= Format(MatSteel.Ek, "0.000E+0") & " MPa "
        gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)

        ' Half an extra row separates each heading from the block above it.
        Row += 1.5 * RowHeight
        gr.DrawString("STRESS CONTROLL - DNV-OS-C101 (max of the four corners and mid of the plate): ", FontBU, Blackbrush, Col(0), Row)

        ' resStress is read as five elements: 0 and 1 form the leading text, 2 is the value to
        ' colour, 3 the trailing text and 4 the limit that element 2 is compared with.
        tekst = dnv.resStress(0) & dnv.resStress(1)
        Row += RowHeight
        gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
        ' The measured width of the leading text sets where the coloured value starts, so the
        ' three pieces read as one line although they use different fonts and brushes.
        Dim xt1 = gr.MeasureString(tekst, Font).Width

        ' Green when element 2 compares at or below element 4, red otherwise; a value equal to the
        ' limit counts as passing.
        If dnv.resStress(2) <= dnv.resStress(4) Then
            gr.DrawString(dnv.resStress(2), FontB, Greenbrush, Col(0) + xt1, Row)
        Else
            gr.DrawString(dnv.resStress(2), FontB, Redbrush, Col(0) + xt1, Row)
        End If
        ' Adding the value's width to xt1 puts the trailing text right after it; a leading width
        ' of 300 and a value width of 40 place element 3 at Col(0)+340.
        xt1 += gr.MeasureString(dnv.resStress(2), Font).Width
        gr.DrawString(dnv.resStress(3), Font, Blackbrush, Col(0) + xt1, Row)

        ' Buckling block: element 0 goes on its own row, then elements 1 to 4 make the next row as
        ' one coloured line, as in the stress block.
        Row += 1.5 * RowHeight
        gr.DrawString("BUCKLING CONTROL - DNV-RP-C201: ", FontBU, Blackbrush, Col(0), Row)

        Row += RowHeight
        gr.DrawString(dnv.resBuckling(0), Font, Blackbrush, Col(0), Row)

        Row += RowHeight
        ' The seven leading spaces indent the result under its description, and xt1 is measured on
        ' the indented string so that the value still follows it exactly.
        tekst = "       " & dnv.resBuckling(1)
        xt1 = gr.MeasureString(tekst, Font).Width
        gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)

        If dnv.resBuckling(2) <= dnv.resBuckling(4) Then
            gr.DrawString(dnv.resBuckling(2), FontB, Greenbrush, Col(0) + xt1, Row)
        Else
            gr.DrawString(dnv.resBuckling(2), FontB, Redbrush, Col(0) + xt1, Row)
        End If
        xt1 += gr.MeasureString(dnv.resBuckling(2), Font).Width
        gr.DrawString(dnv.resBuckling(3), Font, Blackbrush, Col(0) + xt1, Row)

        ' The lateral grid is drawn only when respLateral is true; otherwise the method ends after
        ' the buckling line.
        If dnv.respLateral Then
            ' lateral Action table
            Row += 1.5 * RowHeight

            gr.DrawString("LATERAL CONTROL - DNV-RP-C201:", FontBU, Blackbrush, Col(0), Row)

            Row += RowHeight
            ' row2 keeps the top of the point 1 block so that point 4 can be drawn beside it, at
            ' the same height, in columns 2 and 3.
            Dim row2 = Row

            gr.DrawString("Point 1:", FontU, Blackbrush, Col(0), Row)
            tekst = dnv.resLateral1(0)
            Row += RowHeight
            gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
            ' The lateral arrays are shifted one place against resStress: 0 is the first line, 1
            ' and 2 join as the second line, 3 is the value, 4 the trailing text and 5 the limit.
            tekst = dnv.resLateral1(1) & dnv.resLateral1(2)
            Row += RowHeight
            gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
            If dnv.resLateral1(3) <= dnv.resLateral1(5) Then
                ' The value is placed at the start of column 1 on the same row as the text in
                ' column 0, not by measuring that text.
                gr.DrawString(dnv.resLateral1(3), FontB, Greenbrush, Col(1), Row)
            Else
                gr.DrawString(dnv.resLateral1(3), FontB, Redbrush, Col(1), Row)
            End If
            ' Measured from Col(1) afresh rather than added to an earlier width, because the value
            ' starts its own column.
            xt1 = gr.MeasureString(dnv.resLateral1(3), Font).Width
            gr.DrawString(dnv.resLateral1(4), Font, Blackbrush, Col(1) + xt1, Row)

            ' Reset to row2 so that point 4 lines up with point 1. Both blocks are three lines
            ' tall, so Row ends on the last line of each either way.
            Row = row2
            gr.DrawString("Point 4:", FontU, Blackbrush, Col(2), Row)
            tekst = dnv.resLateral4(0)
            Row += RowHeight
            gr.DrawString(tekst, Font, Blackbrush, Col(2), Row)
            tekst = dnv.resLateral4(1) & dnv.resLateral4(2)
            Row += RowHeight
            gr.DrawString(tekst, Font, Blackbrush, Col(2), Row)
            If dnv.resLateral4(3) <= dnv.resLateral4(5) Then
                gr.DrawString(dnv.resLateral4(3), FontB, Greenbrush, Col(3), Row)
            Else
                gr.DrawString(dnv.resLateral4(3), FontB, Redbrush, Col(3), Row)
            End If
            xt1 = gr.MeasureString(dnv.resLateral4(3), Font).Width
            gr.DrawString(dnv.resLateral4(4), Font, Blackbrush, Col(3) + xt1, Row)

            ' Starts the second pair 1.5 rows below the first. With RowHeight 20 and the first
            ' pair starting at 100, both blocks end at 140 and points 2 and 3 start at 170.
            Row += 1.5 * RowHeight
            row2 = Row
            gr.DrawString("Point 2:", FontU, Blackbrush, Col(0), Row)
            tekst = dnv.resLateral2(0)
            Row += RowHeight
            gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
            tekst = dnv.resLateral2(1) & dnv.resLateral2(2)
            Row += RowHeight
            gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
            If dnv.resLateral2(3) <= dnv.resLateral2(5) Then
                gr.DrawString(dnv.resLateral2(3), FontB, Greenbrush, Col(1), Row)
            Else
                gr.DrawString(dnv.resLateral2(3), FontB, Redbrush, Col(1), Row)
            End If
            xt1 = gr.MeasureString(dnv.resLateral2(3), Font).Width
            gr.DrawString(dnv.resLateral2(4), Font, Blackbrush, Col(1) + xt1, Row)

            ' The same reset as for point 4, this time placing point 3 beside point 2.
            Row = row2
            gr.DrawString("Point 3:", FontU, Blackbrush, Col(2), Row)
            tekst = dnv.resLateral3(0)
            Row += RowHeight
            gr.DrawString(tekst, Font, Blackbrush, Col(2), Row)
            tekst = dnv.resLateral3(1) & dnv.resLateral3(2)
            Row += RowHeight
            gr.DrawString(tekst, Font, Blackbrush, Col(2), Row)
            If dnv.resLateral3(3) <= dnv.resLateral3(5) Then
                gr.DrawString(dnv.resLateral3(3), FontB, Greenbrush, Col(3), Row)
            Else
                gr.DrawString(dnv.resLateral3(3), FontB, Redbrush, Col(3), Row)
            End If
            xt1 = gr.MeasureString(dnv.resLateral3(3), Font).Width
            gr.DrawString(dnv.resLateral3(4), Font, Blackbrush, Col(3) + xt1, Row)

        End If
    End Sub

    ''' <summary>
    ''' Builds a five-column layout plus two extra x positions, then draws the summary heading and
    ''' one row with the id and length from dnv.
    ''' </summary>
    Public Sub DrawDnvPsSummaryTable(dnv As sStipla)

        PrepareDrawBasic()

        ' Static rect
        colWidth = bmpA.Width / 5
        ' Five equal columns from Ext10; for a bitmap 1000 wide they step by 200.
        colPos = Ext10
        For i = 0 To 4
            Col.Add(colPos)
            colPos += colWidth
        Next i
        ' Col(5) and Col(6) are taken as fractions of the width, ignoring Ext10; for width 1000
        ' they are 30 and 750.
        Col.Add(0.03 * bmpA.Width)
        Col.Add(0.75 * bmpA.Width)

        ' Row is set absolutely, so the summary starts one RowHeight from the top regardless of
        ' earlier drawing.
        Row = 0
        Row += RowHeight
        gr.DrawString("Summary of utilization factors", FontBU, Blackbrush, Col(0), Row)

        Row += RowHeight
        gr.DrawString("Id:", Font, Blackbrush, Col(0), Row)
        gr.DrawString(dnv.id, Font, Blackbrush, Col(1), Row)
        gr.DrawString("L = ", Font, Blackbrush, Col(2), Row)
        ' '#0' rounds to whole millimetres, so a length of 2500.6 prints as 2501 mm.
        gr.DrawString(Format(dnv.l, "#0") & " mm", Font, Blackbrush, Col(3), Row)

        Dim xt1 As Single
        Dim tekst As String
    End Sub

    ''' <summary>
    ''' Draws a four-column table (parameter, value, unit, reference) from dnv.resDetail1 with every
    ''' other row shaded. It keeps its own column list and row coordinate, Colpos and Row2, so it
    ''' neither reads nor changes Col or Row.
    ''' </summary>
    Public Sub DrawDnvPS_Detailed(dnv As sStipla)
        Dim Row2 As Single
        Dim Colpos As New List(Of Single)
        Dim col As Integer
        Dim FillRec As New RectangleF

        PrepareDrawBasic()

        ' The shading band is one row high and spans the full bitmap width; only its Y changes
        ' from row to row.
        FillRec.Height = RowHeight
        FillRec.Width = bmpA.Width
        tab15 = bmpA.Width / 10
        Dim tekst As String
        ' Fourteen positions a tenth of the width apart, starting at 0; for width 1000 the four
        ' used by the table are 0, 100, 200 and 300.
        Dim Colwidth As Single = bmpA.Width / 10
        Dim colpos2 As Single = 0.0
        For i = 0 To 13
            Colpos.Add(colpos2)
            colpos2 = colpos2 + Colwidth
        Next i

        ' Row2 starts one row down, so the header sits at RowHeight and the first entry at twice
        ' RowHeight.
        Row2 = 0
        Row2 += RowHeight
        gr.DrawString("Parameter", FontB, Blackbrush, Colpos(0), Row2)
        gr.DrawString("Value", FontB, Blackbrush, Colpos(1), Row2)
        gr.DrawString("Unit", FontB, Blackbrush, Colpos(2), Row2)
        gr.DrawString("Reference", FontB, Blackbrush, Colpos(3), Row2)

        Row2 += RowHeight

        ' One row per entry in list order; an empty list leaves only the header. The loop variable
        ' col counts entries, not columns.
        For col = 0 To dnv.resDetail1.Count - 1
            ' Entries 0, 2, 4 and so on are shaded. The band is filled before the text, so the
            ' text is drawn on top of it.
            If col Mod 2 = 0 Then
                FillRec.Y = Row2
                gr.FillRectangle(System.Drawing.Brushes.LightGray, FillRec)
            End If
            ' An entry whose Font is 1 serves as a heading: only its Symbol is drawn, in bold, and
            ' its Value, Unit and Comment are skipped.
            If dnv.resDetail1(col).Font = 1 Then
                gr.DrawString(dnv.resDetail1(col).Symbol, FontB, Blackbrush, Colpos(0), Row2)
            Else
                gr.DrawString(dnv.resDetail1(col).Symbol, Font, Blackbrush, Colpos(0), Row2)
                gr.DrawString(dnv.resDetail1(col).Value, Font, Blackbrush, Colpos(1), Row2)
                gr.DrawString(dnv.resDetail1(col).Unit, Font, Blackbrush, Colpos(2), Row2)
                gr.DrawString(dnv.resDetail1(col).Comment, Font, Blackbrush, Colpos(3), Row2)
            End If

            ' Row2 advances for every entry, headings included, so the shading keeps alternating
            ' by entry index.
            Row2 += RowHeight
        Next
    End Sub
    ''' <summary>
    ''' Follows the same steps and layout as DrawDnvPS_Detailed and also reads dnv.resDetail1, so
    ''' for the same sStipla both draw identical tables. A change to one layout does not carry over
    ''' to the other.
    ''' </summary>
    Public Sub DrawDnvG_Detailed(dnv As sStipla)
        Dim Row2 As Single
        Dim Colpos As New List(Of Single)
        Dim col As Integer
        Dim FillRec As New RectangleF

        PrepareDrawBasic()

        FillRec.Height = RowHeight
        FillRec.Width = bmpA.Width
        tab15 = bmpA.Width / 10
        Dim tekst As String
        Dim Colwidth As Single = bmpA.Width / 10
        Dim colpos2 As Single = 0.0
        For i = 0 To 13
            Colpos.Add(colpos2)
            colpos2 = colpos2 + Colwidth
        Next i

        Row2 = 0
        Row2 += RowHeight
        gr.DrawString("Parameter", FontB, Blackbrush, Colpos(0), Row2)
        gr.DrawString("Value", FontB, Blackbrush, Colpos(1), Row2)
        gr.DrawString("Unit", FontB, Blackbrush, Colpos(2), Row2)
        gr.DrawString("Reference", FontB, Blackbrush, Colpos(3), Row2)

        Row2 += RowHeight

        ' Reads resDetail1, the same list the plate-stiffener table iterates.
        For col = 0 To dnv.resDetail1.Count - 1
            If col Mod 2 = 0 Then
                FillRec.Y = Row2
                gr.FillRectangle(System.Drawing.Brushes.LightGray, FillRec)
            End If
            If dnv.resDetail1(col).Font = 1 Then
                gr.DrawString(dnv.resDetail1(col).Symbol, FontB, Blackbrush, Colpos(0), Row2)
            Else
                gr.DrawString(dnv.resDetail1(col).Symbol, Font, Blackbrush, Colpos(0), Row2)
                gr.DrawString(dnv.resDetail1(col).Value, Font, Blackbrush, Colpos(1), Row2)
                gr.DrawString(dnv.resDetail1(col).Unit, Font, Blackbrush, Colpos(2), Row2)
                gr.DrawString(dnv.resDetail1(col).Comment, Font, Blackbrush, Colpos(3), Row2)
            End If

            Row2 += RowHeight
        Next
    End Sub

    ''' <summary>
    ''' Draws the plate-stiffener input header, then the result sections chosen by responsebuckling.
    ''' The header mixes sources: the plate comes from dnv.Mat, the stiffener from ProfPSstiff, the
    ''' program fyk from dnvPS and the weight from Globals.PlStg. All of these need to hold the same
    ''' case before this method runs.
    ''' </summary>
    Public Sub DrawDnvPSTable(dnv As sStipla)

        PrepareDrawBasic()

        ' Static rect
        colWidth = bmpA.Width / 4
        ' Unlike the plate-only tables, the columns start at 0 rather than Ext10; width 1000 gives
        ' 0, 250, 500 and 750.
        colPos = 0
        For i = 0 To 3
            Col.Add(colPos)
            colPos += colWidth
        Next i

        ' Row starts at 0 with no leading row, so the INPUT heading sits at the very top.
        Row = 0
        gr.DrawString("INPUT:", FontBU, Blackbrush, Col(0), Row)

        Row += RowHeight
        gr.DrawString("Project: " & dnv.proj, Font, Blackbrush, Col(0), Row)
        gr.DrawString("Id:  " & dnv.id, Font, Blackbrush, Col(2), Row)

        Row += RowHeight
        Dim tekst As String = "Plate: " & dnv.Mat.NameStandard & " - fyk = " & Format(dnv.Mat.fyk, "#0") & " MPa"
        gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
        tekst = "Stiffener: " & ProfPSstiff.NameMatStandard & " - fyk = " & Format(ProfPSstiff.fyk, "#0") & " MPa"
        gr.DrawString(tekst, Font, Blackbrush, Col(2), Row)
        ' This value is read from dnvPS, not from the dnv argument passed in.
        tekst = "Program fyk: " & Format(dnvPS.fyk, "#0") & " MPa"
        Row += RowHeight
        gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
        ' '#0.0' keeps one decimal, so 87.26 kg/m prints as 87.3.
        tekst = "Plate+stiff g = " & Format(Globals.PlStg, "#0.0") & " kg/m"
        gr.DrawString(tekst, Font, Blackbrush, Col(2), Row)
        Row += RowHeight
        tekst = "Modulus of Elasticity = "
        tekst &= Format(MatSteel.Ek, "0.000E+0") & " MPa "
        gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
        tekst = "Shear capacity model: "
        ' Only methods 1 to 3 add a description; any other value leaves just the prefix 'Shear
        ' capacity model: '.
        Select Case SetupStipla.respStiffMethod
            Case 1
                tekst &= "No tension field"
            Case 2
                tekst &= "Internal anchored"
            Case 3
                tekst &= "External anchored"
        End Select

        gr.DrawString(tekst, Font, Blackbrush, Col(2), Row)
        ' One more row, so the first section starts on a fresh line below the header.
        Row += RowHeight
        ' A value of 0 draws buckling only, 1 yield only, and any other value both, buckling
        ' first. Both sections add to Row, so the yield section lands below the buckling one.
        If responsebuckling = 0 Then
            DrawDnvPS_Buckling(dnv)
        ElseIf responsebuckling = 1 Then
            DrawDnvPS_Yield(dnv)
        Else
            DrawDnvPS_Buckling(dnv)
            DrawDnvPS_Yield(dnv)
        End If
    End Sub

    ''' <summary>
    ''' Draws the simplified girder buckling check. It shows two reference quantities, five
    ''' utilization lines from ResG, the web and flange section class, the tripping bracket spacing,
    ''' and a green or red conclusion taken from a running ok flag. It reads Ilimit, Agsimp,
    ''' ProfGgird, lt and lgto rather than dnv. It continues from Row without resetting it and uses
    ''' Col(0) and Col(1).
    ''' </summary>
    Public Sub DrawDnvG_BucklingSimplified(dnv As sStipla)
        PrepareDrawBasic()

        Row += 0.5 * RowHeight

        Dim tekst As String = "DNV-RP-C201 Girder buckling -  Simplified ch 7.1"
        gr.DrawString(tekst, FontBU, Blackbrush, Col(0), Row)

        tekst = "Ilimit = "
        ' Printed in scientific notation with three decimals, followed by the unit and the
        ' equation reference, in column 1.
        Dim tekst2 = Format(Ilimit, "0.000E+0") & "  mm4  Eq 7.6"
        Row += RowHeight
        gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
        gr.DrawString(tekst2, Font, Blackbrush, Col(1), Row)

        tekst = "Agsimp = "
        tekst2 = Format(Agsimp, "0.000E+0") & "  mm2  Eq 7.7"
        Row += RowHeight
        gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
        gr.DrawString(tekst2, Font, Blackbrush, Col(1), Row)

        Dim x1 As Single
        ' ok gathers the outcome of the checks below and decides the colour of the conclusion; it
        ' starts True.
        Dim ok As Boolean : ok = True
        Row += RowHeight

        ' The simplified arrays use a shorter layout than the others: 0 is the label in column 0,
        ' 1 the value in column 1, 2 the trailing text and 3 the limit.
        gr.DrawString(ResG.RP_GiBuckSimpl1(0), Font, Blackbrush, Col(0), Row)
        ' The first check sets ok outright: True on a pass, False on a failure.
        If ResG.RP_GiBuckSimpl1(1) <= ResG.RP_GiBuckSimpl1(3) Then
            gr.DrawString(ResG.RP_GiBuckSimpl1(1), FontB, Greenbrush, Col(1), Row)
            ok = True
        Else
            gr.DrawString(ResG.RP_GiBuckSimpl1(1), FontB, Redbrush, Col(1), Row)
            ok = False
        End If
        x1 = gr.MeasureString(ResG.RP_GiBuckSimpl1(1), Font).Width
        gr.DrawString(ResG.RP_GiBuckSimpl1(2), Font, Blackbrush, Col(1) + x1, Row)

        Row += RowHeight
        gr.DrawString(ResG.RP_GiBuckSimpl2(0), Font, Blackbrush, Col(0), Row)
        If ResG.RP_GiBuckSimpl2(1) <= ResG.RP_GiBuckSimpl2(3) Then
            gr.DrawString(ResG.RP_GiBuckSimpl2(1), FontB, Greenbrush, Col(1), Row)
            ' A pass on the second check sets ok back to True, so a failure of the first check
            ' alone is cleared here. A failure of the second check leaves ok as it was.
            If Not ok Then ok = True
        Else
            gr.DrawString(ResG.RP_GiBuckSimpl2(1), FontB, Redbrush, Col(1), Row)
        End If
        x1 = gr.MeasureString(ResG.RP_GiBuckSimpl2(1), Font).Width
        gr.DrawString(ResG.RP_GiBuckSimpl2(2), Font, Blackbrush, Col(1) + x1, Row)

        Row += RowHeight
        gr.DrawString(ResG.RP_GiBuckSimpl3(0), Font, Blackbrush, Col(0), Row)
        ' From the third check on, a failure only ever clears ok and a pass leaves it unchanged,
        ' so any one of checks 3 to 5 failing makes the conclusion red.
        If ResG.RP_GiBuckSimpl3(1) <= ResG.RP_GiBuckSimpl3(3) Then
            gr.DrawString(ResG.RP_GiBuckSimpl3(1), FontB, Greenbrush, Col(1), Row)
        Else
            gr.DrawString(ResG.RP_GiBuckSimpl3(1), FontB, Redbrush, Col(1), Row)
            ok = False
        End If
        x1 = gr.MeasureString(ResG.RP_GiBuckSimpl3(1), Font).Width
        gr.DrawString(ResG.RP_GiBuckSimpl3(2), Font, Blackbrush, Col(1) + x1, Row)

        Row += RowHeight
        gr.DrawString(ResG.RP_GiBuckSimpl4(0), Font, Blackbrush, Col(0), Row)
        If ResG.RP_GiBuckSimpl4(1) <= ResG.RP_GiBuckSimpl4(3) Then
            gr.DrawString(ResG.RP_GiBuckSimpl4(1), FontB, Greenbrush, Col(1), Row)
        Else
            gr.DrawString(ResG.RP_GiBuckSimpl4(1), FontB, Redbrush, Col(1), Row)
            ok = False
        End If
        x1 = gr.MeasureString(ResG.RP_GiBuckSimpl4(1), Font).Width
        gr.DrawString(ResG.RP_GiBuckSimpl4(2), Font, Blackbrush, Col(1) + x1, Row)

        Row += RowHeight
        gr.DrawString(ResG.RP_GiBuckSimpl5(0), Font, Blackbrush, Col(0), Row)
        If ResG.RP_GiBuckSimpl5(1) <= ResG.RP_GiBuckSimpl5(3) Then
            gr.DrawString(ResG.RP_GiBuckSimpl5(1), FontB, Greenbrush, Col(1), Row)
        Else
            gr.DrawString(ResG.RP_GiBuckSimpl5(1), FontB, Redbrush, Col(1), Row)
            ok = False
        End If
        x1 = gr.MeasureString(ResG.RP_GiBuckSimpl5(1), Font).Width
        gr.DrawString(ResG.RP_GiBuckSimpl5(2), Font, Blackbrush, Col(1) + x1, Row)

        ' section control
        Row += RowHeight
        ' Web class test, strict: with tw = 10 and epsilon = 0.8 the bound is 42 × 10 × 0.8 = 336,
        ' so hw = 300 is class 1-3, while hw = 336 or 400 takes the class 4 branch.
        If ProfGgird.hw < 42 * ProfGgird.tw * ProfGgird.epsilon Then
            tekst = "Web in section class 1-3"
            gr.DrawString(tekst, FontB, Blackbrush, Col(0), Row)
        Else
            ' A class 4 web is accepted when SetupStipla.respGirdWeb2 is set; only without it does
            ' the web clear ok.
            If SetupStipla.respGirdWeb2 Then
                tekst = "Web in section class 4 but local strenghtened"
            Else
                tekst = "Web in section class 4"
                ok = False
            End If
            gr.DrawString(tekst, FontB, Blackbrush, Col(0), Row)
        End If

        Row += RowHeight
        ' Flange test, also strict: with tf = 10 and epsilon = 1 the bound is 140, so c = 140 is
        ' already class 4 and clears ok.
        If ProfGgird.c < 14 * ProfGgird.tf * ProfGgird.epsilon Then
            tekst = "Flange in section class 1-3"
            gr.DrawString(tekst, FontB, Blackbrush, Col(0), Row)
        Else
            tekst = "Flange in section class 4"
            gr.DrawString(tekst, FontB, Blackbrush, Col(0), Row)
            ok = False
        End If

        Row += RowHeight
        ' The bracket spacing passes when lt is at most lgto; here equality passes, unlike in the
        ' two section class tests.
        If lt <= lgto Then
            tekst = "Distanse between tripping brackets satisfies Eq 7.67 "
            gr.DrawString(tekst, FontB, Blackbrush, Col(0), Row)
        Else
            tekst = "Distanse between tripping brackets satisfies not Eq 7.67 "
            gr.DrawString(tekst, FontB, Blackbrush, Col(0), Row)
            ok = False
        End If

        ' Conclusion
        Row += 1.4 * RowHeight
        ' The conclusion is green only if ok is still True after every check above.
        If ok Then
            tekst = "Calculation based on simplified method is OK"
            gr.DrawString(tekst, FontB, Greenbrush, Col(0), Row)
        Else
            tekst = "Calculation based on simplified method is not fulfilled"
            gr.DrawString(tekst, FontB, Redbrush, Col(0), Row)
        End If

        ' detailed calculation result
        ' Deformation
        If response_def = 1 And psd <> 0 Then
            ' This extra space is added only when response_def is 1 and psd is non-zero; VB's And
            ' evaluates both conditions.
            Row += 1.5 * RowHeight
            tekst = "STIFFENER DEFORMATION CHECK:"
            tekst += " (Based on same effective width for plate as for Stiffener buckling check) "
        End If

    End Sub

    ''' <summary>
    ''' Draws the detailed girder buckling section from ResG. It shows a heading, the governing
    ''' parameters, the overall buckling line, optional support and field lines for girder and
    ''' plate, the section control lines and the shear line. An optional block appears only when
    ''' element 0 of its array is non-empty, so the calculation decides which lines show by leaving
    ''' element 0 empty. Values are placed at Col(3).
    ''' </summary>
    Public Sub DrawDnvG_Buckling(dnv As sStipla)
        Dim tekst As String
        Dim x1 As Single
        PrepareDrawBasic()

        Row += 0.5 * RowHeight

        tekst = "DNV-RP-C201"
        gr.DrawString(tekst, FontBU, Blackbrush, Col(0), Row)

        tekst = "Girder buckling"
        ' responsecont 0 labels both the support point (1) and the field point (2); any other
        ' value mentions only the field.
        If responsecont = 0 Then
            tekst += " (1 = Support, 2 = field; g = girder, p = plate)"
        Else
            tekst += " (2 = field; g = girder, p = plate)"
        End If
        Row += RowHeight
        gr.DrawString(tekst, FontU, Blackbrush, Col(0), Row)
        tekst = "le = " & Format(le, "#0.0") & " mm"
        tekst &= "    Sigxsd = " & Format(SigxSd, "#0.0") & " MPa"
        tekst &= "    p0 = " & Format(p0, "#0.000") & " MPa"
        ' zz is multiplied by 1000 before it is printed in mm, so zz = 0.0125 prints as 12.5 mm.
        tekst &= "    z* = " & Format(zz * 1000, "#0.0") & " mm"
        Row += RowHeight
        gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)


        tekst = ResG.RP_GiBuck(0)
        Row += RowHeight
        gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
        ' Three colours here: a value at or below 0 is drawn black, as neither pass nor fail, then
        ' green up to element 4 and red above it.
        If ResG.RP_GiBuck(2) <= 0 Then
            gr.DrawString(ResG.RP_GiBuck(2), FontB, Blackbrush, Col(3), Row)
        ElseIf ResG.RP_GiBuck(2) <= ResG.RP_GiBuck(4) Then
            gr.DrawString(ResG.RP_GiBuck(2), FontB, Greenbrush, Col(3), Row)
        Else
            gr.DrawString(ResG.RP_GiBuck(2), FontB, Redbrush, Col(3), Row)
        End If
        x1 = gr.MeasureString(ResG.RP_GiBuck(2), Font).Width
        gr.DrawString(ResG.RP_GiBuck(3), Font, Blackbrush, Col(3) + x1, Row)

        ' Each point block takes two rows: element 0 on its own row, then element 1 indented by
        ' five spaces, with the value in column 3 on that second row.
        If ResG.RP_GiBuckSt1(0) <> "" Then
            tekst = ResG.RP_GiBuckSt1(0)
            Row += RowHeight
            gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
            tekst = "     " & ResG.RP_GiBuckSt1(1)
            Row += RowHeight
            gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
            If ResG.RP_GiBuckSt1(2) <= 0 Then
                gr.DrawString(ResG.RP_GiBuckSt1(2), FontB, Blackbrush, Col(3), Row)
            ElseIf ResG.RP_GiBuckSt1(2) <= ResG.RP_GiBuckSt1(4) Then
                gr.DrawString(ResG.RP_GiBuckSt1(2), FontB, Greenbrush, Col(3), Row)
            Else
                gr.DrawString(ResG.RP_GiBuckSt1(2), FontB, Redbrush, Col(3), Row)
            End If
            x1 = gr.MeasureString(ResG.RP_GiBuckSt1(2), Font).Width
            gr.DrawString(ResG.RP_GiBuckSt1(3), Font, Blackbrush, Col(3) + x1, Row)
        End If

        If ResG.RP_GiBuckPl1(0) <> "" Then
            tekst = ResG.RP_GiBuckPl1(0)
            Row += RowHeight
            gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
            tekst = "     " & ResG.RP_GiBuckPl1(1)
            Row += RowHeight
            gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
            If ResG.RP_GiBuckPl1(2) <= 0 Then
                gr.DrawString(ResG.RP_GiBuckPl1(2), FontB, Blackbrush, Col(3), Row)
            ElseIf ResG.RP_GiBuckPl1(2) <= ResG.RP_GiBuckPl1(4) Then
                gr.DrawString(ResG.RP_GiBuckPl1(2), FontB, Greenbrush, Col(3), Row)
            Else
                gr.DrawString(ResG.RP_GiBuckPl1(2), FontB, Redbrush, Col(3), Row)
            End If
            x1 = gr.MeasureString(ResG.RP_GiBuckPl1(2), Font).Width
            gr.DrawString(ResG.RP_GiBuckPl1(3), Font, Blackbrush, Col(3) + x1, Row)
        End If

        If ResG.RP_GiBuckSt2(0) <> "" Then
            tekst = ResG.RP_GiBuckSt2(0)
            Row += RowHeight
            gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
            tekst = "     " & ResG.RP_GiBuckSt2(1)
            Row += RowHeight
            gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
            If ResG.RP_GiBuckSt2(2) <= 0 Then
                gr.DrawString(ResG.RP_GiBuckSt2(2), FontB, Blackbrush, Col(3), Row)
            ElseIf ResG.RP_GiBuckSt2(2) <= ResG.RP_GiBuckSt2(4) Then
                gr.DrawString(ResG.RP_GiBuckSt2(2), FontB, Greenbrush, Col(3), Row)
            Else
                gr.DrawString(ResG.RP_GiBuckSt2(2), FontB, Redbrush, Col(3), Row)
            End If
            x1 = gr.MeasureString(ResG.RP_GiBuckSt2(2), Font).Width
            gr.DrawString(ResG.RP_GiBuckSt2(3), Font, Blackbrush, Col(3) + x1, Row)
        End If

        If ResG.RP_GiBuckPl2(0) <> "" Then
            tekst = ResG.RP_GiBuckPl2(0)
            Row += RowHeight
            gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
            tekst = "     " & ResG.RP_GiBuckPl2(1)
            Row += RowHeight
            gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
            If ResG.RP_GiBuckPl2(2) <= 0 Then
                gr.DrawString(ResG.RP_GiBuckPl2(2), FontB, Blackbrush, Col(3), Row)
            ElseIf ResG.RP_GiBuckPl2(2) <= ResG.RP_GiBuckPl2(4) Then
                gr.DrawString(ResG.RP_GiBuckPl2(2), FontB, Greenbrush, Col(3), Row)
            Else
                gr.DrawString(ResG.RP_GiBuckPl2(2), FontB, Redbrush, Col(3), Row)
            End If
            x1 = gr.MeasureString(ResG.RP_GiBuckPl2(2), Font).Width
            gr.DrawString(ResG.RP_GiBuckPl2(3), Font, Blackbrush, Col(3) + x1, Row)
        End If

        ' The section control lines appear only when the first of their arrays has text; inside
        ' the block, RP_GiSectControl769 to 772 are always drawn.
        If ResG.RP_GiSectControl769(0) <> "" Then
            Row += RowHeight
            ' '#0.00' prints the reduction factor with two decimals, so 0.9 shows as 0.90.
            tekst = "Girder section control ch 7.13.; k = " & Format(SetupStipla.GirderReductionMomenFactor, "#0.00")
            gr.DrawString(tekst, FontU, Blackbrush, Col(0), Row)
            tekst = ResG.RP_GiSectControl769(0) & ResG.RP_GiSectControl769(1)
            Row += RowHeight
            gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
            ' Section control values are compared with a fixed 1 rather than with an element of
            ' the array, and values at or below 0 get no black case.
            If ResG.RP_GiSectControl769(2) <= 1 Then
                gr.DrawString(ResG.RP_GiSectControl769(2), FontB, Greenbrush, Col(3), Row)
            Else
                gr.DrawString(ResG.RP_GiSectControl769(2), FontB, Redbrush, Col(3), Row)
            End If
            x1 = gr.MeasureString(ResG.RP_GiSectControl769(2), Font).Width
            gr.DrawString(ResG.RP_GiSectControl769(3), Font, Blackbrush, Col(3) + x1, Row)

            Row += RowHeight
            tekst = ResG.RP_GiSectControl770(0) & ResG.RP_GiSectControl770(1)
            gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
            If ResG.RP_GiSectControl770(2) <= 1 Then
                gr.DrawString(ResG.RP_GiSectControl770(2), FontB, Greenbrush, Col(3), Row)
            Else
                gr.DrawString(ResG.RP_GiSectControl770(2), FontB, Redbrush, Col(3), Row)
            End If
            x1 = gr.MeasureString(ResG.RP_GiSectControl770(2), Font).Width
            gr.DrawString(ResG.RP_GiSectControl770(3), Font, Blackbrush, Col(3) + x1, Row)

            Row += RowHeight
            tekst = ResG.RP_GiSectControl771(0) & ResG.RP_GiSectControl771(1)
            gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
            If ResG.RP_GiSectControl771(2) <= 1 Then
                gr.DrawString(ResG.RP_GiSectControl771(2), FontB, Greenbrush, Col(3), Row)
            Else
                gr.DrawString(ResG.RP_GiSectControl771(2), FontB, Redbrush, Col(3), Row)
            End If
            x1 = gr.MeasureString(ResG.RP_GiSectControl771(2), Font).Width
            gr.DrawString(ResG.RP_GiSectControl771(3), Font, Blackbrush, Col(3) + x1, Row)

            Row += RowHeight
            tekst = ResG.RP_GiSectControl772(0) & ResG.RP_GiSectControl772(1)
            gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
            If ResG.RP_GiSectControl772(2) <= 1 Then
                gr.DrawString(ResG.RP_GiSectControl772(2), FontB, Greenbrush, Col(3), Row)
            Else
                gr.DrawString(ResG.RP_GiSectControl772(2), FontB, Redbrush, Col(3), Row)
            End If
            x1 = gr.MeasureString(ResG.RP_GiSectControl772(2), Font).Width
            gr.DrawString(ResG.RP_GiSectControl772(3), Font, Blackbrush, Col(3) + x1, Row)

            ' The last two section control lines appear only when Ng1 and Ng3 differ.
            If Ng1 <> Ng3 Then
                Row += RowHeight
                tekst = ResG.RP_GiSectControl773(0) & ResG.RP_GiSectControl773(1)
                gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
                If ResG.RP_GiSectControl773(2) <= 1 Then
                    gr.DrawString(ResG.RP_GiSectControl773(2), FontB, Greenbrush, Col(3), Row)
                Else
                    gr.DrawString(ResG.RP_GiSectControl773(2), FontB, Redbrush, Col(3), Row)
                End If
                x1 = gr.MeasureString(ResG.RP_GiSectControl773(2), Font).Width
                gr.DrawString(ResG.RP_GiSectControl773(3), Font, Blackbrush, Col(3) + x1, Row)


                Row += RowHeight
                tekst = ResG.RP_GiSectControl774(0) & ResG.RP_GiSectControl774(1)
                gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
                If ResG.RP_GiSectControl774(2) <= 1 Then
                    gr.DrawString(ResG.RP_GiSectControl774(2), FontB, Greenbrush, Col(3), Row)
                Else
                    gr.DrawString(ResG.RP_GiSectControl774(2), FontB, Redbrush, Col(3), Row)
                End If
                x1 = gr.MeasureString(ResG.RP_GiSectControl774(2), Font).Width
                gr.DrawString(ResG.RP_GiSectControl774(3), Font, Blackbrush, Col(3) + x1, Row)
            End If
        End If



        ' Shear
        If ResG.RP_GiBuckShear(0) <> "" Then
            Row += RowHeight
            tekst = "Shear check:"
            gr.DrawString(tekst, FontU, Blackbrush, Col(0), Row)
            ' The result text starts right after the underlined label, measured in FontU because
            ' that is the font the label was drawn in.
            x1 = gr.MeasureString(tekst, FontU).Width
            tekst = ResG.RP_GiBuckShear(0) & ResG.RP_GiBuckShear(1)
            gr.DrawString(tekst, Font, Blackbrush, Col(0) + x1, Row)
            ' Above the limit, the colour depends on SetupStipla.respGirdShear: when it is set the
            ' value is still drawn green, otherwise red.
            If ResG.RP_GiBuckShear(2) <= ResG.RP_GiBuckShear(4) Then
                gr.DrawString(ResG.RP_GiBuckShear(2), FontB, Greenbrush, Col(3), Row)
            Else
                If SetupStipla.respGirdShear Then
                    gr.DrawString(ResG.RP_GiBuckShear(2), FontB, Greenbrush, Col(3), Row)
                Else
                    gr.DrawString(ResG.RP_GiBuckShear(2), FontB, Redbrush, Col(3), Row)
                End If

            End If
            x1 = gr.MeasureString(ResG.RP_GiBuckShear(2), Font).Width
            gr.DrawString(ResG.RP_GiBuckShear(3), Font, Blackbrush, Col(3) + x1, Row)
        End If

        ' detailed calculation
        ' Deformation
        ReDim ResPS.RP_StDeform(5)
        If response_def = 1 And psd <> 0 Then
            Row += 1.5 * RowHeight
            tekst = "STIFFENER DEFORMATION CHECK:"
            tekst += " (Based on same effective width for plate as for Stiffener buckling check) "
        End If


        ' A trailing row, so a section drawn next, such as the yield section from DrawDnvGTable,
        ' starts one line lower.
        Row += RowHeight

    End Sub

    ''' <summary>
    ''' Girder counterpart of DrawDnvPSTable. It draws the input header from dnv.Mat, ProfGgird,
    ''' dnvG, Globals.PlGig and ProfGstiff, then the sections chosen by responsebuckling, with an
    ''' extra branch for the simplified check.
    ''' </summary>
    Public Sub DrawDnvGTable(dnv As sStipla)

        PrepareDrawBasic()

        ' Static
        colWidth = bmpA.Width / 4
        colPos = 0
        For i = 0 To 3
            Col.Add(colPos)
            colPos += colWidth
        Next i

        Row = 0
        gr.DrawString("INPUT:", FontBU, Blackbrush, Col(0), Row)

        Row += RowHeight
        gr.DrawString("Project: " & dnv.proj, Font, Blackbrush, Col(0), Row)
        gr.DrawString("Id:  " & dnv.id, Font, Blackbrush, Col(2), Row)

        Row += RowHeight
        Dim tekst As String = "Plate: " & dnv.Mat.NameStandard & " - fyk = " & Format(dnv.Mat.fyk, "#0") & " MPa"
        gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
        tekst = "Girder: " & ProfGgird.NameMatStandard & " - fyk = " & Format(ProfGgird.fyk, "#0") & " MPa"
        gr.DrawString(tekst, Font, Blackbrush, Col(2), Row)
        tekst = "Program fyk: " & Format(dnvG.fyk, "#0") & " MPa"
        Row += RowHeight
        gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
        tekst = "Plate+girder g = " & Format(Globals.PlGig, "#0.0") & " kg/m"
        gr.DrawString(tekst, Font, Blackbrush, Col(2), Row)
        Row += RowHeight
        gr.DrawString("Modulus of Elasticity =" & Format(MatSteel.Ek, "0.000E+0") & " MPa ", Font, Blackbrush, Col(0), Row)
        ' For the stiffener only the profile name is shown, with no material or fyk; it shares the
        ' modulus row in column 2.
        tekst = "Stiffener: " & ProfGstiff.Name
        gr.DrawString(tekst, Font, Blackbrush, Col(2), Row)
        Row += RowHeight
        tekst = "Shear capacity model: "
        ' Reads respGirdMethod rather than the respStiffMethod used in the stiffener table; any
        ' other value leaves only the prefix.
        Select Case SetupStipla.respGirdMethod
            Case 1
                tekst &= "No tension field"
            Case 2
                tekst &= "Internal anchored"
            Case 3
                tekst &= "External anchored"
        End Select

        gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
        Row += RowHeight
        ' 0 draws detailed buckling, 1 yield, 5 the simplified buckling check alone, and anything
        ' else detailed buckling followed by yield. The simplified check is never combined with
        ' yield here.
        If responsebuckling = 0 Then
            DrawDnvG_Buckling(dnv)
        ElseIf responsebuckling = 1 Then
            DrawDnvG_Yield(dnv)
        ElseIf responsebuckling = 5 Then
            DrawDnvG_BucklingSimplified(dnv)
        Else
            DrawDnvG_Buckling(dnv)
            DrawDnvG_Yield(dnv)
        End If
    End Sub

    ''' <summary>
    ''' Draws a compact input block in five columns (id, length, material, thickness, and fyk over
    ''' the material factor), then the yield section unless responsebuckling is 0.
    ''' </summary>
    Public Sub DrawDnvPSSummaryTable2(dnv As sStipla)

        PrepareDrawBasic()

        ' Static rect
        colWidth = bmpA.Width / 5
        colPos = Ext10
        For i = 0 To 4
            Col.Add(colPos)
            colPos += colWidth
        Next i

        Row = 0
        Row += RowHeight
        gr.DrawString("INPUT:", FontBU, Blackbrush, Col(0), Row)

        Row += RowHeight
        gr.DrawString("Id:", Font, Blackbrush, Col(0), Row)
        gr.DrawString(dnv.id, Font, Blackbrush, Col(1), Row)
        gr.DrawString("L = ", Font, Blackbrush, Col(2), Row)
        gr.DrawString(Format(dnv.l, "#0") & " mm", Font, Blackbrush, Col(3), Row)
        Row += RowHeight
        gr.DrawString("Material", Font, Blackbrush, Col(0), Row)
        gr.DrawString(dnv.Mat.Name, Font, Blackbrush, Col(1), Row)
        gr.DrawString("t = ", Font, Blackbrush, Col(2), Row)
        gr.DrawString(Format(dnv.t, "#0.0") & " mm", Font, Blackbrush, Col(3), Row)
        Row += RowHeight
        gr.DrawString("fyk/gm =", Font, Blackbrush, Col(0), Row)
        ' fyk is taken from dnv here, not from dnvPS; with fyk 355 and gm 1.15 the cell reads
        ' 355/1.15.
        Dim tekst As String = Format(dnv.fyk, "#0") & "/" & Format(SetupStipla.gm, "#0.00")
        gr.DrawString(tekst, Font, Blackbrush, Col(1), Row)


        ' responsebuckling 0 draws nothing further; every other value, 1 included, draws the yield
        ' section.
        If responsebuckling = 0 Then
        ElseIf responsebuckling = 1 Then
            DrawDnvPS_Yield(dnv)
        Else
            DrawDnvPS_Yield(dnv)
        End If

    End Sub

    ''' <summary>
    ''' Draws the detailed plate-stiffener buckling results from ResPS. It shows the plate lateral
    ''' check, plate buckling and shear, stiffener buckling at the support and field points, field
    ''' shear and stiffener stiffness. It uses Col(0) and Col(3) and only adds to Row, so Col needs
    ''' at least four entries, set by the calling table method.
    ''' </summary>
    Public Sub DrawDnvPS_Buckling(dnv As sStipla)
        PrepareDrawBasic()

        Row += 1 * RowHeight
        Dim tekst As String = "DNV-RP-C201"
        gr.DrawString(tekst, FontBU, Blackbrush, Col(0), Row)

        ' Plate Lateral action
        Dim x1 As Single
        ' The plate lateral check appears only when psd is non-zero.
        If psd <> 0 Then
            tekst = "Plate Lateral check - ch 3.3"
            Row += RowHeight
            gr.DrawString(tekst, FontU, Blackbrush, Col(0), Row)
            tekst = ResPS.RP_PlLateral(0) & ResPS.RP_PlLateral(1)
            Row += RowHeight
            gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
            If ResPS.RP_PlLateral(2) <= ResPS.RP_PlLateral(4) Then
                gr.DrawString(ResPS.RP_PlLateral(2), FontB, Greenbrush, Col(3), Row)
            Else
                gr.DrawString(ResPS.RP_PlLateral(2), FontB, Redbrush, Col(3), Row)
            End If
            x1 = gr.MeasureString(ResPS.RP_PlLateral(2), Font).Width
            gr.DrawString(ResPS.RP_PlLateral(3), Font, Blackbrush, Col(3) + x1, Row)
        End If

        ' The plate buckling heading is drawn when either point array has text; each point line
        ' then appears only when its own element 0 is non-empty.
        If ResPS.RP_Pl1Buck(0) <> "" Or ResPS.RP_Pl2Buck(0) <> "" Then
            tekst = "Plate buckling - ch 6.10.3:"
            Row += RowHeight
            gr.DrawString(tekst, FontU, Blackbrush, Col(0), Row)


            If ResPS.RP_Pl1Buck(0) <> "" Then
                Row += RowHeight
                tekst = ResPS.RP_Pl1Buck(0) & ResPS.RP_Pl1Buck(1)
                gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
                If ResPS.RP_Pl1Buck(2) <= ResPS.RP_Pl1Buck(4) Then
                    gr.DrawString(ResPS.RP_Pl1Buck(2), FontB, Greenbrush, Col(3), Row)
                Else
                    gr.DrawString(ResPS.RP_Pl1Buck(2), FontB, Redbrush, Col(3), Row)
                End If
                x1 = gr.MeasureString(ResPS.RP_Pl1Buck(2), Font).Width
                gr.DrawString(ResPS.RP_Pl1Buck(3), Font, Blackbrush, Col(3) + x1, Row)
            End If
            If ResPS.RP_Pl2Buck(0) <> "" Then
                Row += RowHeight
                tekst = ResPS.RP_Pl2Buck(0) & ResPS.RP_Pl2Buck(1)
                gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
                If ResPS.RP_Pl2Buck(2) <= ResPS.RP_Pl2Buck(4) Then
                    gr.DrawString(ResPS.RP_Pl2Buck(2), FontB, Greenbrush, Col(3), Row)
                Else
                    gr.DrawString(ResPS.RP_Pl2Buck(2), FontB, Redbrush, Col(3), Row)
                End If
                x1 = gr.MeasureString(ResPS.RP_Pl2Buck(2), Font).Width
                gr.DrawString(ResPS.RP_Pl2Buck(3), Font, Blackbrush, Col(3) + x1, Row)
            End If

            ' shear
            If ResPS.RP_PlShear(0) <> "" Then
                ' The plate shear line is inside the plate buckling block, so it is never drawn
                ' when both plate buckling arrays are empty, even if RP_PlShear has text.
                Row += RowHeight
                tekst = ResPS.RP_PlShear(0) & ResPS.RP_PlShear(1)
                gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
                If ResPS.RP_PlShear(2) <= ResPS.RP_PlShear(4) Then
                    gr.DrawString(ResPS.RP_PlShear(2), FontB, Greenbrush, Col(3), Row)
                Else
                    gr.DrawString(ResPS.RP_PlShear(2), FontB, Redbrush, Col(3), Row)
                End If
                x1 = gr.MeasureString(ResPS.RP_PlShear(2), Font).Width
                gr.DrawString(ResPS.RP_PlShear(3), Font, Blackbrush, Col(3) + x1, Row)
            End If

        End If

        Row += RowHeight
        tekst = "Stiffener buckling - ch 6.10:"
        If responsecont = 0 Then
            tekst += " (1 = Support, 2 = field; s = stiffener, p = plate)"
        Else
            tekst += " (2 = field; s = stiffener, p = plate)"
        End If
        gr.DrawString(tekst, FontU, Blackbrush, Col(0), Row)
        tekst = "se = " & Format(se, "#0.0") & " mm"
        tekst &= "    p0 = " & Format(p0, "#0.000") & " MPa"
        tekst &= "    z* = " & Format(zz * 1000, "#0.0") & " mm"
        Row += RowHeight
        gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)

        ' Stiffener buckling
        If ResPS.RP_StBuck(0) <> "" Then
            tekst = ResPS.RP_StBuck(0) & ResPS.RP_StBuck(1)
            Row += RowHeight
            gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
            tekst = "     " & ResPS.RP_StBuck(1)
            gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
            ' A value at or below 0 draws nothing for the value itself, unlike the point blocks
            ' below, which draw it black. Element 3 is still drawn after the value's measured
            ' width.
            If ResPS.RP_StBuck(2) <= 0 Then
            ElseIf ResPS.RP_StBuck(2) <= ResPS.RP_StBuck(4) Then
                gr.DrawString(ResPS.RP_StBuck(2), FontB, Greenbrush, Col(3), Row)
            Else
                gr.DrawString(ResPS.RP_StBuck(2), FontB, Redbrush, Col(3), Row)
            End If
            x1 = gr.MeasureString(ResPS.RP_StBuck(2), Font).Width
            gr.DrawString(ResPS.RP_StBuck(3), Font, Blackbrush, Col(3) + x1, Row)
        End If


        If ResPS.RP_StBuckSt1(0) <> "" Then
            tekst = ResPS.RP_StBuckSt1(0)
            Row += RowHeight
            gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
            tekst = "     " & ResPS.RP_StBuckSt1(1)
            Row += RowHeight
            gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
            If ResPS.RP_StBuckSt1(2) <= 0 Then
                gr.DrawString(ResPS.RP_StBuckSt1(2), FontB, Blackbrush, Col(3), Row)
            ElseIf ResPS.RP_StBuckSt1(2) <= ResPS.RP_StBuckSt1(4) Then
                gr.DrawString(ResPS.RP_StBuckSt1(2), FontB, Greenbrush, Col(3), Row)
            Else
                gr.DrawString(ResPS.RP_StBuckSt1(2), FontB, Redbrush, Col(3), Row)
            End If
            x1 = gr.MeasureString(ResPS.RP_StBuckSt1(2), Font).Width
            gr.DrawString(ResPS.RP_StBuckSt1(3), Font, Blackbrush, Col(3) + x1, Row)
        End If

        If ResPS.RP_StBuckPl1(0) <> "" Then
            tekst = ResPS.RP_StBuckPl1(0)
            Row += RowHeight
            gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
            tekst = "     " & ResPS.RP_StBuckPl1(1)
            Row += RowHeight
            gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
            If ResPS.RP_StBuckPl1(2) <= 0 Then
                gr.DrawString(ResPS.RP_StBuckPl1(2), FontB, Blackbrush, Col(3), Row)
            ElseIf ResPS.RP_StBuckPl1(2) <= ResPS.RP_StBuckPl1(4) Then
                gr.DrawString(ResPS.RP_StBuckPl1(2), FontB, Greenbrush, Col(3), Row)
            Else
                gr.DrawString(ResPS.RP_StBuckPl1(2), FontB, Redbrush, Col(3), Row)
            End If
            x1 = gr.MeasureString(ResPS.RP_StBuckPl1(2), Font).Width
            gr.DrawString(ResPS.RP_StBuckPl1(3), Font, Blackbrush, Col(3) + x1, Row)
        End If

        ' The field point lines for stiffener and plate are drawn without testing element 0, so
        ' they always take two rows each.
        tekst = ResPS.RP_StBuckSt2(0)
        Row += RowHeight
        gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
        tekst = "     " & ResPS.RP_StBuckSt2(1)
        Row += RowHeight
        gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
        If ResPS.RP_StBuckSt2(2) <= 0 Then
            gr.DrawString(ResPS.RP_StBuckSt2(2), FontB, Blackbrush, Col(3), Row)
        ElseIf ResPS.RP_StBuckSt2(2) <= ResPS.RP_StBuckSt2(4) Then
            gr.DrawString(ResPS.RP_StBuckSt2(2), FontB, Greenbrush, Col(3), Row)
        Else
            gr.DrawString(ResPS.RP_StBuckSt2(2), FontB, Redbrush, Col(3), Row)
        End If
        x1 = gr.MeasureString(ResPS.RP_StBuckSt2(2), Font).Width
        gr.DrawString(ResPS.RP_StBuckSt2(3), Font, Blackbrush, Col(3) + x1, Row)

        tekst = ResPS.RP_StBuckPl2(0)
        Row += RowHeight
        gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
        tekst = "     " & ResPS.RP_StBuckPl2(1)
        Row += RowHeight
        gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
        If ResPS.RP_StBuckPl2(2) <= 0 Then
            gr.DrawString(ResPS.RP_StBuckPl2(2), FontB, Blackbrush, Col(3), Row)
        ElseIf ResPS.RP_StBuckPl2(2) <= ResPS.RP_StBuckPl2(4) Then
            gr.DrawString(ResPS.RP_StBuckPl2(2), FontB, Greenbrush, Col(3), Row)
        Else
            gr.DrawString(ResPS.RP_StBuckPl2(2), FontB, Redbrush, Col(3), Row)
        End If
        x1 = gr.MeasureString(ResPS.RP_StBuckPl2(2), Font).Width
        gr.DrawString(ResPS.RP_StBuckPl2(3), Font, Blackbrush, Col(3) + x1, Row)

        ' sjekk for field
        If ResPS.RP_StShear(0) <> "" Then
            Row += RowHeight
            tekst = "Shear check:"
            gr.DrawString(tekst, FontU, Blackbrush, Col(0), Row)
            x1 = gr.MeasureString(tekst, FontU).Width
            ' The field shear array has a wider layout: elements 0, 1 and 4 form the text, 2 is
            ' the value, 3 the trailing text and 5 the limit.
            tekst = ResPS.RP_StShear(0) & ResPS.RP_StShear(1) & ResPS.RP_StShear(4)
            gr.DrawString(tekst, Font, Blackbrush, Col(0) + x1, Row)
            If ResPS.RP_StShear(2) <= ResPS.RP_StShear(5) Then
                gr.DrawString(ResPS.RP_StShear(2), FontB, Greenbrush, Col(3), Row)
            Else
                gr.DrawString(ResPS.RP_StShear(2), FontB, Redbrush, Col(3), Row)
            End If
            x1 = gr.MeasureString(ResPS.RP_StShear(2), Font).Width
            gr.DrawString(ResPS.RP_StShear(3), Font, Blackbrush, Col(3) + x1, Row)
        End If


        ' The stiffness line needs both responsecont and response_Stiffness to equal 1.
        If responsecont = 1 And response_Stiffness = 1 Then
            Row += RowHeight
            tekst = "Stiffener stiffness:"
            gr.DrawString(tekst, FontU, Blackbrush, Col(0), Row)
            x1 = gr.MeasureString(tekst, FontU).Width
            ' response_TransLong 1 labels the web stiffener transverse; any other value labels it
            ' longitudinal.
            If response_TransLong = 1 Then
                tekst = " (Transverse web stiffener): "
            Else
                tekst = " (Longitudinal web stiffener): "
            End If
            tekst &= ResPS.RP_StStiff(0) & ResPS.RP_StStiff(1)
            gr.DrawString(tekst, Font, Blackbrush, Col(0) + x1, Row)
            If ResPS.RP_StStiff(2) <= ResPS.RP_StStiff(4) Then
                gr.DrawString(ResPS.RP_StStiff(2), FontB, Greenbrush, Col(3), Row)
            Else
                gr.DrawString(ResPS.RP_StStiff(2), FontB, Redbrush, Col(3), Row)
            End If
            x1 = gr.MeasureString(ResPS.RP_StStiff(2), Font).Width
            gr.DrawString(ResPS.RP_StStiff(3), Font, Blackbrush, Col(3) + x1, Row)
        End If

        ReDim ResPS.RP_StDeform(5)
        If response_def = 1 And psd <> 0 Then
            Row += 1.5 * RowHeight
            tekst = "STIFFENER DEFORMATION CHECK:"
            tekst += " (Based on same effective width for plate as for Stiffener buckling check) "
        End If
    End Sub

    ''' <summary>
    ''' Draws the DNV-OS-C101 results for plate and stiffener from ResPS: plate thickness, yield in
    ''' plate and stiffener, section modulus when psd is non-zero, and shear area. Like the buckling
    ''' section, it continues from Row and uses Col(0) and Col(3).
    ''' </summary>
    Public Sub DrawDnvPS_Yield(dnv As sStipla)
        PrepareDrawBasic()

        Dim tekst As String = "DNV-OS-C101"
        ' A full row of space before the heading, where DrawDnvG_Yield uses half a row.
        Row += RowHeight
        gr.DrawString(tekst, FontBU, Blackbrush, Col(0), Row)

        tekst = "Plate thickness check - Ch.2 Sec.4, para 3.2.2/3.3.1:"
        Row += RowHeight
        gr.DrawString(tekst, FontU, Blackbrush, Col(0), Row)

        tekst = ResPS.OS_PlThick(0) & ResPS.OS_PlThick(1)
        Row += RowHeight
        gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
        Dim x1 As Single
        If ResPS.OS_PlThick(2) <= ResPS.OS_PlThick(4) Then
            gr.DrawString(ResPS.OS_PlThick(2), FontB, Greenbrush, Col(3), Row)
        Else
            gr.DrawString(ResPS.OS_PlThick(2), FontB, Redbrush, Col(3), Row)
        End If
        x1 = gr.MeasureString(ResPS.OS_PlThick(2), Font).Width
        gr.DrawString(ResPS.OS_PlThick(3), Font, Blackbrush, Col(3) + x1, Row)

        tekst = "Stiffener Yield control - Ch.2 Sec.4, para 4:"
        Row += RowHeight
        gr.DrawString(tekst, FontU, Blackbrush, Col(0), Row)
        ' The point range in the note follows responsecont: 0 gives points 1-3, any other value
        ' point 2 only.
        If responsecont = 0 Then
            tekst = " (check at points 1-3, plate(p) and stiffener(s)). "
        Else
            tekst = " (check at point 2, plate(p) and stiffener(s)). "
        End If
        ' ce is printed with one decimal and no unit on this line, while the section modulus note
        ' below adds mm.
        tekst &= " Effective width se = " & Format(ce, "#0.0")
        Row += RowHeight
        gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)

        tekst = ResPS.OS_StYieldPl(0) & ResPS.OS_StYieldPl(1)
        Row += RowHeight
        gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
        If ResPS.OS_StYieldPl(2) <= ResPS.OS_StYieldPl(4) Then
            gr.DrawString(ResPS.OS_StYieldPl(2), FontB, Greenbrush, Col(3), Row)
        Else
            gr.DrawString(ResPS.OS_StYieldPl(2), FontB, Redbrush, Col(3), Row)
        End If
        x1 = gr.MeasureString(ResPS.OS_StYieldPl(2), Font).Width
        gr.DrawString(ResPS.OS_StYieldPl(3), Font, Blackbrush, Col(3) + x1, Row)


        tekst = ResPS.OS_StYieldSt(0) & ResPS.OS_StYieldSt(1)
        Row += RowHeight
        gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
        If ResPS.OS_StYieldSt(2) <= ResPS.OS_StYieldSt(4) Then
            gr.DrawString(ResPS.OS_StYieldSt(2), FontB, Greenbrush, Col(3), Row)
        Else
            gr.DrawString(ResPS.OS_StYieldSt(2), FontB, Redbrush, Col(3), Row)
        End If
        x1 = gr.MeasureString(ResPS.OS_StYieldSt(2), Font).Width
        gr.DrawString(ResPS.OS_StYieldSt(3), Font, Blackbrush, Col(3) + x1, Row)

        ' The section modulus lines need a non-zero psd, the same condition as the plate lateral
        ' check.
        If psd <> 0 Then

            tekst = "Stiffener Scantling - Section modulus - Ch.2 Sec.4, para 3.4.2:"
            Row += RowHeight
            gr.DrawString(tekst, FontU, Blackbrush, Col(0), Row)
            If responsecont = 0 Then
                tekst = " (check at points 1-3, plate(p) and stiffener(s)) "
            Else
                tekst = " (check at point 2, plate(p) and stiffener(s)) "
            End If
            tekst &= "Effective width se = " & Format(ce, "#0.0") & " mm"
            Row += RowHeight
            gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
            tekst = ResPS.OS_StZp1(0) & ResPS.OS_StZp1(1)
            Row += RowHeight
            gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
            If ResPS.OS_StZp1(2) <= ResPS.OS_StZp1(4) Then
                gr.DrawString(ResPS.OS_StZp1(2), FontB, Greenbrush, Col(3), Row)
            Else
                gr.DrawString(ResPS.OS_StZp1(2), FontB, Redbrush, Col(3), Row)
            End If
            x1 = gr.MeasureString(ResPS.OS_StZp1(2), Font).Width
            gr.DrawString(ResPS.OS_StZp1(3), Font, Blackbrush, Col(3) + x1, Row)

            tekst = ResPS.OS_StZst(0) & ResPS.OS_StZst(1)
            Row += RowHeight
            gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
            If ResPS.OS_StZst(2) <= ResPS.OS_StZst(4) Then
                gr.DrawString(ResPS.OS_StZst(2), FontB, Greenbrush, Col(3), Row)
            Else
                gr.DrawString(ResPS.OS_StZst(2), FontB, Redbrush, Col(3), Row)
            End If
            x1 = gr.MeasureString(ResPS.OS_StZst(2), Font).Width
            gr.DrawString(ResPS.OS_StZst(3), Font, Blackbrush, Col(3) + x1, Row)
        End If

        ' The shear area line is drawn without any condition, so this section always ends with it.
        tekst = "Scantling - Shear area - Ch.2 Sec.4, para 3.4.5:"
        Row += RowHeight
        gr.DrawString(tekst, FontU, Blackbrush, Col(0), Row)

        tekst = ResPS.OS_StShear(0) & ResPS.OS_StShear(1)
        Row += RowHeight
        gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
        If ResPS.OS_StShear(2) <= ResPS.OS_StShear(4) Then
            gr.DrawString(ResPS.OS_StShear(2), FontB, Greenbrush, Col(3), Row)
        Else
            gr.DrawString(ResPS.OS_StShear(2), FontB, Redbrush, Col(3), Row)
        End If
        x1 = gr.MeasureString(ResPS.OS_StShear(2), Font).Width
        gr.DrawString(ResPS.OS_StShear(3), Font, Blackbrush, Col(3) + x1, Row)

    End Sub

    ''' <summary>
    ''' Girder counterpart of DrawDnvPS_Yield, reading ResG: yield in plate and girder, section
    ''' modulus when psd is non-zero, and shear area, with values at Col(3).
    ''' </summary>
    Public Sub DrawDnvG_Yield(dnv As sStipla)
        PrepareDrawBasic()

        Dim tekst As String = "DNV-OS-C101"
        Row += 0.5 * RowHeight
        gr.DrawString(tekst, FontBU, Blackbrush, Col(0), Row)
        Row += RowHeight
        tekst = "Yield control Ch2 Sec4 para 4:"
        gr.DrawString(tekst, FontU, Blackbrush, Col(0), Row)
        ' With responsecont 0 the yield note names points 1-2, while the section modulus note
        ' below names points 1-3 for the same setting.
        If responsecont = 0 Then
            tekst = " (check at points 1-2, plate(p) and girder(g)). "
        Else
            tekst = " (check at point 2, plate(p) and girder(g)). "
        End If
        tekst &= " Effective width Le = " & Format(ce, "#0.0")
        Row += RowHeight
        gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)

        Dim x1 As Single

        tekst = ResG.OS_GiYieldPl(0) & ResG.OS_GiYieldPl(1)
        Row += RowHeight
        gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
        If ResG.OS_GiYieldPl(2) <= ResG.OS_GiYieldPl(4) Then
            gr.DrawString(ResG.OS_GiYieldPl(2), FontB, Greenbrush, Col(3), Row)
        Else
            gr.DrawString(ResG.OS_GiYieldPl(2), FontB, Redbrush, Col(3), Row)
        End If
        x1 = gr.MeasureString(ResG.OS_GiYieldPl(2), Font).Width
        gr.DrawString(ResG.OS_GiYieldPl(3), Font, Blackbrush, Col(3) + x1, Row)

        tekst = ResG.OS_GiYieldSt(0) & ResG.OS_GiYieldSt(1)
        Row += RowHeight
        gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
        If ResG.OS_GiYieldSt(2) <= ResG.OS_GiYieldSt(4) Then
            gr.DrawString(ResG.OS_GiYieldSt(2), FontB, Greenbrush, Col(3), Row)
        Else
            gr.DrawString(ResG.OS_GiYieldSt(2), FontB, Redbrush, Col(3), Row)
        End If
        x1 = gr.MeasureString(ResG.OS_GiYieldSt(2), Font).Width
        gr.DrawString(ResG.OS_GiYieldSt(3), Font, Blackbrush, Col(3) + x1, Row)


        ' The section modulus lines are gated on psd, as in the plate-stiffener yield section.
        If psd <> 0 Then
            tekst = "Scantling - Section modulus Ch.2 Sec.4 para 3.5.3:"
            Row += RowHeight
            gr.DrawString(tekst, FontU, Blackbrush, Col(0), Row)
            If responsecont = 0 Then
                tekst = " (check at points 1-3, plate(p) and girder(g)) "
            Else
                tekst = " (check at point 2, plate(p) and girder(g)) "
            End If
            tekst &= "Effective width le = " & Format(ce, "#0.0") & " mm"
            Row += RowHeight
            gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)

            tekst = ResG.OS_GiZpl(0) & ResG.OS_GiZpl(1)
            Row += RowHeight
            gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
            If ResG.OS_GiZpl(2) <= ResG.OS_GiZpl(4) Then
                gr.DrawString(ResG.OS_GiZpl(2), FontB, Greenbrush, Col(3), Row)
            Else
                gr.DrawString(ResG.OS_GiZpl(2), FontB, Redbrush, Col(3), Row)
            End If
            x1 = gr.MeasureString(ResG.OS_GiZpl(2), Font).Width
            gr.DrawString(ResG.OS_GiZpl(3), Font, Blackbrush, Col(3) + x1, Row)


            tekst = ResG.OS_GiZst(0) & ResG.OS_GiZst(1)
            Row += RowHeight
            gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
            If ResG.OS_GiZst(2) <= ResG.OS_GiZst(4) Then
                gr.DrawString(ResG.OS_GiZst(2), FontB, Greenbrush, Col(3), Row)
            Else
                gr.DrawString(ResG.OS_GiZst(2), FontB, Redbrush, Col(3), Row)
            End If
            x1 = gr.MeasureString(ResG.OS_GiZst(2), Font).Width
            gr.DrawString(ResG.OS_GiZst(3), Font, Blackbrush, Col(3) + x1, Row)
        End If

        ' The shear area line is always drawn and closes the section.
        tekst = "Scantling - Shear area Ch.2 Sec.4 para 3.5.4:"
        Row += RowHeight
        gr.DrawString(tekst, FontU, Blackbrush, Col(0), Row)

        tekst = ResG.OS_GiShear(0) & ResG.OS_GiShear(1)
        Row += RowHeight
        gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
        If ResG.OS_GiShear(2) <= ResG.OS_GiShear(4) Then
            gr.DrawString(ResG.OS_GiShear(2), FontB, Greenbrush, Col(3), Row)
        Else
            gr.DrawString(ResG.OS_GiShear(2), FontB, Redbrush, Col(3), Row)
        End If
        x1 = gr.MeasureString(ResG.OS_GiShear(2), Font).Width
        gr.DrawString(ResG.OS_GiShear(3), Font, Blackbrush, Col(3) + x1, Row)
    End Sub

    ''' <summary>
    ''' Plate-only report with the same header as DrawDnvP1Table, followed by a single buckling line
    ''' and no stress or lateral sections.
    ''' </summary>
    Public Sub DrawDnvP2Table(dnv As sStipla)

        PrepareDrawBasic()

        ' Static rect
        colWidth = bmpA.Width / 4
        colPos = Ext10
        For i = 0 To 3
            Col.Add(colPos)
            colPos += colWidth
        Next i

        Row = 0
        Row += RowHeight
        gr.DrawString("INPUT:", FontBU, Blackbrush, Col(0), Row)

        Row += RowHeight
        gr.DrawString("Project: " & dnv.proj, Font, Blackbrush, Col(0), Row)
        gr.DrawString("Id: " & dnv.id, Font, Blackbrush, Col(2), Row)
        Row += RowHeight
        Dim tekst As String = "Plate: " & dnv.Mat.NameStandard & " - fyk = " & Format(dnv.Mat.fyk, "#0") & " MPa"
        gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
        Row += RowHeight
        tekst = "Modulus of Elasticity = "
        tekst &= Format(MatSteel.Ek, "0.000E+0") & " MPa "
        gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)

        Row += 1.5 * RowHeight
        gr.DrawString("BUCKLING CONTROL: ", FontBU, Blackbrush, Col(0), Row)

        ' 1.3 rows of space here, a little less than the 1.5 rows before the heading.
        Row += 1.3 * RowHeight
        ' Elements 0 and 1 are joined with a space, and the value is drawn at the measured width
        ' of that joined text.
        tekst = dnv.resBuckling(0) & " " & dnv.resBuckling(1)
        gr.DrawString(tekst, Font, Blackbrush, Col(0), Row)
        Dim xt1 = gr.MeasureString(tekst, Font).Width
        ' bres keeps the value so it can be appended to tekst; measuring the combined string gives
        ' the x where element 3 starts, so text 300 wide plus a value 40 wide puts it at
        ' Col(0)+340.
        Dim bres = dnv.resBuckling(2)

        If dnv.resBuckling(2) <= dnv.resBuckling(4) Then
            gr.DrawString(dnv.resBuckling(2), FontB, Greenbrush, Col(0) + xt1, Row)
        Else
            gr.DrawString(dnv.resBuckling(2), FontB, Redbrush, Col(0) + xt1, Row)
        End If
        tekst &= bres
        xt1 = gr.MeasureString(tekst, Font).Width
        gr.DrawString(dnv.resBuckling(3), Font, Blackbrush, Col(0) + xt1, Row)

    End Sub


End Class
