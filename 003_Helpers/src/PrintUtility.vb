' Works out the printed page layout. The constructor that takes PrintPageEventArgs stores the
' page's Graphics and margin rectangle, and PreparePrint then writes margins, row heights and
' column positions into GlobalWritePrint.A4. PreparePrint needs prgr, which only that constructor
' sets.
Imports System.Drawing.Printing

''' <summary>
''' Basis der Druckklassen: Grafik der Seite und Aufteilung der A4-Seite
''' </summary>
Public Class PrintUtility

    Protected prgr As Graphics
    Protected dx4 As Single
    ''' <summary>
    ''' Default margins, replaced by e.MarginBounds in the printing constructor.
    ''' </summary>
    Private PageRect As Rectangle = New Rectangle(100, 100, 627, 969)

    Public Sub New()
    End Sub

    Public Sub New(ByVal e As PrintPageEventArgs)
        prgr = e.Graphics
        PageRect = e.MarginBounds
    End Sub

    ''' <summary>
    ''' Raender, Zeilenhoehen und Spalten der Seite (Einheit 1/100 Zoll)
    ''' </summary>
    Public Sub PreparePrint()
        ' Font heights are then measured in the same units as PageRect.
        prgr.PageUnit = GraphicsUnit.Display
        Dim i As Integer
        With GlobalWritePrint.A4
            .LeftMargin = PageRect.Left
            .RightMargin = PageRect.Right
            .RowHeight_A8 = GlobalWritePrint.Font_A8.GetHeight(prgr)
            .RowHeight_A10 = GlobalWritePrint.Font_A10.GetHeight(prgr)
            .RowHeight = .RowHeight_A10
            .Row = PageRect.Top
            dx4 = PageRect.Width / 4
            ' Index 0 is left unused. With the default rectangle, dx4 = 156.75, so Col4(2) = 100 +
            ' 156.75 = 256.75.
            ReDim .Col4(4)
            For i = 1 To 4
                .Col4(i) = .LeftMargin + (i - 1) * dx4
            Next
            ReDim .Col12(12)
            For i = 1 To 12
                .Col12(i) = .LeftMargin + (i - 1) * PageRect.Width / 12
            Next
        End With
    End Sub

End Class
