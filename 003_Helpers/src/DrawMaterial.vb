''' <summary>
''' Draws the picture of the material window: the current steel material in GlobalMaterial.MatSteel
''' written as text from the top-left corner downward, one RowHeight per line.
''' </summary>
Public Class DrawMaterial
    Inherits cDrawUtility

    Sub New(ByVal bmA As Bitmap, ByVal FontSz As Integer, ByVal g As Graphics)
        MyBase.New(bmA, FontSz, g)
    End Sub

    ''' <summary>
    ''' Writes grade and standard, the yield strength, the modulus of elasticity and the density. A
    ''' "User" material shows its Userfyk; any other grade shows its thickness bands from
    ''' MatData.fyklist as a two-column table with right-aligned values.
    ''' </summary>
    Public Sub DrawMaterialSteel()
        PrepareDrawBasic()
        Dim mat As GlobalMaterial.sMat = GlobalMaterial.MatSteel
        Dim X0 As Single = Gap10
        Dim txt As String

        Row = Gap05
        gr.DrawString(mat.MatData.NameStandard, FontB2, GlobalWritePrint.Blackbrush, X0, Row) : Row += 2 * RowHeight
        gr.DrawString("Grade: " & mat.MatData.Name, Font, GlobalWritePrint.Blackbrush, X0, Row) : Row += RowHeight
        gr.DrawString("Standard: " & mat.MatData.Standard, Font, GlobalWritePrint.Blackbrush, X0, Row) : Row += 1.5 * RowHeight

        If mat.MatData.NameStandard.Contains("User") Then
            txt = "Yield strength fyk = " & Format(mat.Userfyk, "#0") & " MPa (user defined)"
            gr.DrawString(txt, Font, GlobalWritePrint.Blackbrush, X0, Row) : Row += RowHeight
        ElseIf mat.MatData.fyklist IsNot Nothing Then
            gr.DrawString("Yield strength:", FontBU, GlobalWritePrint.Blackbrush, X0, Row) : Row += RowHeight
            ' Col holds the right edges of the two columns; DrawText with "DL" ends the text there.
            Col.Clear()
            Col.Add(X0 + Ext50)
            Col.Add(Col(0) + Ext60)
            DrawText("t [mm]", FontB, Col(0), Row, "DL")
            DrawText("fyk [MPa]", FontB, Col(1), Row, "DL")
            Row += RowHeight
            gr.DrawLine(GlobalWritePrint.BlackPen0, X0, Row, Col(1), Row)
            For Each band As GlobalMaterial.sfyk In mat.MatData.fyklist
                DrawText(Format(band.t, "#0"), Font, Col(0), Row, "DL")
                DrawText(Format(band.fyk, "#0"), Font, Col(1), Row, "DL")
                Row += RowHeight
            Next
        End If

        Row += 0.5 * RowHeight
        txt = "Modulus of elasticity Ek = " & Format(mat.Ek, "0.000E+0") & " MPa"
        gr.DrawString(txt, Font, GlobalWritePrint.Blackbrush, X0, Row) : Row += RowHeight
        txt = "Density = " & Format(mat.dens, "#0") & " kg/m3"
        gr.DrawString(txt, Font, GlobalWritePrint.Blackbrush, X0, Row)
    End Sub

End Class
