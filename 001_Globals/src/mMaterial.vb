Namespace Global.Material
    ''' <summary>
    ''' Werkstoffschritt: Streckgrenze aus dem Dickenbereich der Stahlsorte oder der Benutzerwert
    ''' </summary>
    Public Module mMaterial

        ''' <summary>
        ''' Fills dnv.Mat from its grade for the plate thickness dnv.t.
        ''' </summary>
        Public Function CalcMaterialStipla(dnv As Globals.GlobalStipla.sStipla) As Globals.GlobalStipla.sStipla
            dnv.Mat = CalcMat(dnv.Mat, dnv.t)
            Return dnv
        End Function

        ''' <summary>
        ''' Gives the section the material mat, with the yield strength for its thickest plate. A bulb
        ''' flat's plate is its web: its tf holds the flange of the equivalent angle once calculated.
        ''' </summary>
        Public Function CalcMaterialProf(prof As Globals.GlobalProfile.sProf, mat As Globals.GlobalMaterial.sMat) As Globals.GlobalProfile.sProf
            Dim tmax As Single = If(prof.Id = 165, prof.tw, {prof.t, prof.tf, prof.tf1, prof.tf2, prof.tw}.Max())
            prof.Mat = CalcMat(mat, tmax)
            prof.fyk = prof.Mat.fyk
            prof.fuk = BandOf(prof.Mat, tmax).fuk
            prof.epsilon = prof.Mat.epsilon
            prof.MatName = prof.Mat.Name
            prof.MatNameStandard = prof.Mat.NameStandard
            prof.NameMatStandard = prof.Name & " - " & prof.Mat.NameStandard
            Return prof
        End Function

        Private Function CalcMat(mat As Globals.GlobalMaterial.sMat, t As Single) As Globals.GlobalMaterial.sMat
            mat.Name = mat.MatData.Name
            mat.Standard = mat.MatData.Standard
            mat.NameStandard = mat.MatData.NameStandard
            If mat.MatData.NameStandard = "User" Then
                mat.fyk = mat.Userfyk
            Else
                mat.fyk = BandOf(mat, t).fyk
            End If
            If mat.fyk > 0 Then mat.epsilon = CSng(Math.Sqrt(235 / mat.fyk))
            Return mat
        End Function

        ''' <summary>
        ''' The first band whose upper thickness reaches t; the last band for thicker parts.
        ''' </summary>
        Private Function BandOf(mat As Globals.GlobalMaterial.sMat, t As Single) As Globals.GlobalMaterial.sfyk
            Dim band As New Globals.GlobalMaterial.sfyk
            If mat.MatData.fyklist Is Nothing Then Return band
            For Each band In mat.MatData.fyklist
                If t <= band.t Then Exit For
            Next
            Return band
        End Function

    End Module
End Namespace
