Partial Public Class frmProfile
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the four section trees from the ProfData tables that the start has loaded; the profile
    ''' list box is filled at the end of the constructor by writelboxProfList.
    ''' </summary>
    Sub SetupGui()
        writeTreeBFprofiles()
        writeTreeLprofiles()
        writeTreeHprofiles()
        writeTreeRHSprofiles()
    End Sub

    ''' <summary>
    ''' Brings prof up to date in place: typed dimensions and material first, then by Id the
    ''' calculation and record routines, then the dimension, property and capacity lists, the
    ''' drawing and the yield box.
    ''' </summary>
    Sub UpdateProf(ByRef prof As GlobalProfile.sProf)
        ' Welded sections and the flat bar take their typed dimensions first, so that the
        ' thickness band, and with it fyk, comes from the dimensions just entered.
        If prof.Id > 200 Then ConvertProf200(prof)
        prof = Material.mMaterial.CalcMaterialProf(prof, GlobalMaterial.MatSection)

        Select Case prof.Id
            Case 100 To 129
                CalcProf100(prof)
                PrepareWriteProf100(prof)
            Case 130 To 139
                CalcProf100(prof)
                PrepareWriteProf130(prof)
            Case 140 To 149
                CalcProf140(prof)
                PrepareWriteProf140(prof)
            Case 150 To 159
                CalcProf150(prof)
            Case 160 To 169
                CalcProf160(prof)
                PrepareWriteProf160(prof)
            Case 201, 202
                CalcProf202(prof)
                PrepareWriteProf202(prof)
            Case 210
                CalcProf210(prof)
                PrepareWriteProf202(prof)
            Case 220, 221
                CalcProf220(prof)
                PrepareWriteProf202(prof)
            Case 230
                CalcProf230(prof)
                PrepareWriteProf230(prof)
            Case 232
                CalcProf232(prof)
                PrepareWriteProf230(prof)
            Case 301
                CalcProf300(prof)
                PrepareWriteProf300(prof)
        End Select

        ' Rolled sections list their dimensions in lvwProf100Dim, welded sections and the flat bar
        ' in the editable boxes txt201 to txt206.
        If prof.Id < 200 Then
            writeProf100(prof)
        Else
            writeProf200(prof)
        End If
        writelvwProfProp(prof)
        writelvwProfCap(prof)
        DrawProfilePic(prof)
        txtfyk.Text = Format(prof.fyk, "#0")
    End Sub

    ''' <summary>
    ''' Save as Default: writes ProfListSteel to the default list file.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        GlobalProfile.SaveProfListSteel()
    End Sub

    ''' <summary>
    ''' Open Default: reads the default list file into ProfListSteel, shows it in the list box and
    ''' shows its first entry as a click on it does, so the boxes edit the section that is current.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        GlobalProfile.ReadProfListSteel()
        writelboxProfList()
        lboxProfList.SelectedIndex = 0
        lboxProfList_Click(sender, e)
    End Sub

    ''' <summary>
    ''' The drawing is a bitmap the size of Pic1, so it is drawn again at the new size.
    ''' </summary>
    Private Sub Pic1_Resize(sender As Object, e As EventArgs) Handles Pic1.Resize
        If Initializing Then Exit Sub
        DrawProfilePic(GlobalProfile.Prof)
    End Sub

    ''' <summary>
    ''' A click on a row of the welded list makes that row's default section current. Only a click
    ''' loads it: UpdateGui selects rows by code for sections taken from the profile list, which
    ''' must keep their own dimensions.
    ''' </summary>
    Private Sub lvwWelded_Click(sender As Object, e As EventArgs) Handles lvwWelded.Click
        Select Case lvwWelded.SelectedItems(0).Text
            Case "LG"
                GlobalProfile.Prof = GlobalProfile200.Prof230
            Case "TG"
                GlobalProfile.Prof = GlobalProfile200.Prof232
            Case "IGA"
                GlobalProfile.Prof = GlobalProfile200.Prof201
            Case "Fb"
                GlobalProfile.Prof = GlobalProfile300.Prof301
        End Select
        UpdateProf(GlobalProfile.Prof)
    End Sub

    Private Sub treeRHSprof_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles treeRHSprof.AfterSelect
        If Initializing Then Exit Sub

        Dim s As String = e.Node.Text

        ' The four group nodes carry no section data.
        Select Case s
            Case "SHSh", "RHSh", "SHSc", "RHSc"
                Exit Sub
        End Select

        ' The parent group chooses the table, the child's text is the key.
        Select Case e.Node.Parent.Text
            Case "SHSh"
                GlobalProfile.Prof = GlobalProfile.ProfData141(s)
            Case "RHSh"
                GlobalProfile.Prof = GlobalProfile.ProfData142(s)
            Case "SHSc"
                GlobalProfile.Prof = GlobalProfile.ProfData143(s)
            Case "RHSc"
                GlobalProfile.Prof = GlobalProfile.ProfData144(s)
        End Select

        UpdateProf(GlobalProfile.Prof)
        ' The hollow-section choice is kept in Prof140, separate from the other families.
        GlobalProfile.Prof140 = GlobalProfile.Prof
    End Sub

End Class
