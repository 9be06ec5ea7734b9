Imports Globals

Partial Public Class frmProfile
    Inherits System.Windows.Forms.Form


Private Sub TabPage4_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)

End Sub

Private Sub TabPage4_Click(ByVal sender As Object, ByVal e As System.EventArgs)
            
End Sub
            
    Private Sub Welded_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Welded.Enter
    End Sub


        Private Sub Other_Enter(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Database_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Database.Enter

    End Sub

   

    Private Sub StiffPl_Enter(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub BuiltUp_Enter(ByVal sender As Object, ByVal e As System.EventArgs)


    End Sub


    Private Sub General_CursorChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub lvwProfCap_SelectedIndexChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwProfCap.SelectedIndexChanged

    End Sub

    Private Sub General_Enter(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub lvwProfProp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwProfProp.SelectedIndexChanged

    End Sub


    ''' <summary>
    ''' Rebuilds the property list from the shared current section whenever the split layout
    ''' changes; SplitContainer2_Resize and SplitContainer4_Resize do the same.
    ''' </summary>
    Private Sub SplitContainer4_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer4.SplitterMoved
        writelvwProfProp(GlobalProfile.Prof)
    End Sub

    Private Sub treeUprof_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs)
        
    End Sub

    Private Sub treeBFProf_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles treeBFProf.NodeMouseClick

    End Sub


    ''' <summary>
    ''' Owner-drawn header: steel-blue fill, white bold Arial 9, text centred vertically;
    ''' lvwProf100Dim_DrawColumnHeader repeats the same drawing. A new Font is created on every
    ''' header paint.
    ''' </summary>
    Private Sub lvwProfCap_DrawColumnHeader(sender As Object, e As DrawListViewColumnHeaderEventArgs) Handles lvwProfCap.DrawColumnHeader
        Using i As StringFormat = New StringFormat()
            i.LineAlignment = StringAlignment.Center
            e.DrawBackground()
            e.Graphics.FillRectangle(Brushes.SteelBlue, e.Bounds)
            Using cHeader As Font = New Font("Arial", 9, FontStyle.Bold)
                e.Graphics.DrawString(e.Header.Text, cHeader, Brushes.White, e.Bounds, i)
            End Using
        End Using
    End Sub

    Private Sub ListViewProfList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub SplitContainer2_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles SplitContainer2.Resize
        writelvwProfProp(GlobalProfile.Prof)
    End Sub

    Private Sub SplitContainer4_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles SplitContainer4.Resize
        writelvwProfProp(GlobalProfile.Prof)
    End Sub

    Private Sub treeUprof_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        
    End Sub

    Private Sub btmOk_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btmOk.Click
        ' DialogResult is set before Close so a caller that showed the form modally reads OK;
        ' btnCancel_Click does the same with Cancel.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub treeBFProf_AfterSelect_1(sender As Object, e As TreeViewEventArgs) Handles treeBFProf.AfterSelect
        ' Root node "BulbFlat" is ignored; only its children load a new section, looked up in
        ' ProfData165 by the node text and chosen by the parent's text.
        If Initializing Then Exit Sub

        Dim sp As String = e.Node.Text

        If sp = "BulbFlat" Then
            Exit Sub
        End If

        Dim spP As String = treeBFProf.SelectedNode.Parent.Text


        If spP = "BulbFlat" Then
            If sp = "BulbFlat" Then
                Exit Sub
            End If
            GlobalProfile.Prof = GlobalProfile.ProfData165(sp)
        End If

        ' Any other node leaves GlobalProfile.Prof unchanged but still refreshes the display with
        ' it.
        UpdateProf(GlobalProfile.Prof)
        ' Keeps the bulb-flat choice in its own slot, Prof165, apart from Prof160 and Prof110,
        ' which the angle and H-beam trees fill.
        GlobalProfile.Prof165 = GlobalProfile.Prof
    End Sub

    Private Sub lboxProfList_SelectedIndexChanged_1(sender As Object, e As EventArgs) Handles lboxProfList.SelectedIndexChanged

    End Sub

    Private Sub txt202_TextChanged(sender As Object, e As EventArgs) Handles txt202.TextChanged

    End Sub

    Private Sub frmProfile_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        RemoveHandler Microsoft.Win32.SystemEvents.UserPreferenceChanged, AddressOf SystemEvents_userpreferencechangeseventhandler
    End Sub

    Private Sub lvwWelded_FontChanged(sender As Object, e As EventArgs) Handles lvwWelded.FontChanged

    End Sub


    ''' <summary>
    ''' SelectedIndex indexes straight into ProfListSteel, so the list box rows must stay in the
    ''' same order as that list.
    ''' </summary>
    Private Sub lboxProfList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lboxProfList.Click
        If Initializing OrElse lboxProfList.SelectedIndex = -1 Then Exit Sub

        GlobalProfile.Prof = GlobalProfile.ProfListSteel(lboxProfList.SelectedIndex)
        ' The combo is moved to the section's standard material, and material data is then read
        ' back through the combo's SelectedValue. So MatNameStandard must exist among the combo's
        ' values, or the lookup key will not match.
        cboMat.SelectedValue = GlobalProfile.Prof.MatNameStandard
        GlobalMaterial.MatSection.MatData = GlobalMaterial.MatSteelData(CStr(Me.cboMat.SelectedValue))
        UpdateGui(GlobalProfile.Prof)
    End Sub

    Private Sub TabPage4_Click_1(sender As Object, e As EventArgs)
    End Sub
    Private Sub treeLProf_AfterSelect(sender As Object, e As TreeViewEventArgs)

    End Sub

    Private Sub cboMat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMat.SelectedIndexChanged

    End Sub


    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub


    ''' <summary>
    ''' DrawDefault lets the control draw text itself; only odd rows (ItemIndex 1, 3, 5…) get a
    ''' Gainsboro background, giving alternating bands.
    ''' </summary>
    Private Sub lvwProf100Dim_DrawItem(sender As Object, e As DrawListViewItemEventArgs) Handles lvwProf100Dim.DrawItem
        e.DrawDefault = True
        If e.ItemIndex Mod 2 = 1 AndAlso e.Item.BackColor <> Color.Gainsboro Then
            e.Item.BackColor = Color.Gainsboro
            e.Item.UseItemStyleForSubItems = True
        End If
    End Sub
    Private Sub lvwProf100Dim_DrawColumnHeader(sender As Object, e As DrawListViewColumnHeaderEventArgs) Handles lvwProf100Dim.DrawColumnHeader
        Using i As StringFormat = New StringFormat()
            i.LineAlignment = StringAlignment.Center
            e.DrawBackground()
            e.Graphics.FillRectangle(Brushes.SteelBlue, e.Bounds)
            Using cHeader As Font = New Font("Arial", 9, FontStyle.Bold)
                e.Graphics.DrawString(e.Header.Text, cHeader, Brushes.White, e.Bounds, i)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only for a user's choice, not for the programmatic
    ''' SelectedValue set in lboxProfList_Click, so this handler runs only on real material changes.
    ''' </summary>
    Private Sub cboMat_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboMat.SelectionChangeCommitted
        If Initializing Then Exit Sub


        GlobalMaterial.MatSection.MatData = GlobalMaterial.MatSteelData(CStr(cboMat.SelectedValue))

        ' Only a material whose standard name contains "User" lets the yield strength be typed in;
        ' all others lock the box.
        If GlobalMaterial.MatSection.MatData.NameStandard.Contains("User") Then
            txtfyk.Enabled = True
        Else
            txtfyk.Enabled = False
        End If

        UpdateProf(GlobalProfile.Prof)
        ' UpdateProf runs first so Prof.fyk reflects the new material; the box shows it rounded to
        ' a whole number, e.g. 355.4 gives "355".
        txtfyk.Text = Format(GlobalProfile.Prof.fyk, "#0")
    End Sub

    Private Sub lvwProfCap_Invalidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles lvwProfCap.Invalidated
        
    End Sub

    Private Sub lvwProfCap_DrawSubItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewSubItemEventArgs) Handles lvwProfCap.DrawSubItem

    End Sub

    Private Sub treeLProf_AfterSelect_1(sender As Object, e As TreeViewEventArgs) Handles treeLProf.AfterSelect
        If Initializing Then Exit Sub

        Dim s As String = e.Node.Text

        ' The four group nodes carry no section data, so clicking them changes nothing.
        Select Case s
            Case "L-eq"
                Exit Sub
            Case "L-uneq"
                Exit Sub
            Case "L-ship(ISO)"
                Exit Sub
            Case "L-ship(JIS)"
                Exit Sub
        End Select

        Dim sp As String = treeLProf.SelectedNode.Parent.Text

        ' The parent group chooses the table: "L-eq" uses ProfData161, "L-uneq" uses ProfData162,
        ' the ISO ship angles use ProfData163 and the JIS ones use ProfData164. The child's text
        ' is the key.
        Select Case sp

            Case "L-eq"
                If s = "L-eq" Then
                    Exit Sub
                End If
                GlobalProfile.Prof = GlobalProfile.ProfData161(s)

            Case "L-uneq"
                If s = "L-uneq" Then
                    Exit Sub
                End If
                GlobalProfile.Prof = GlobalProfile.ProfData162(s)

            Case "L-ship(ISO)"
                If s = "L-ship(ISO)" Then
                    Exit Sub
                End If
                GlobalProfile.Prof = GlobalProfile.ProfData163(s)

            Case "L-ship(JIS)"
                If s = "L-ship(JIS)" Then
                    Exit Sub
                End If
                GlobalProfile.Prof = GlobalProfile.ProfData164(s)

        End Select
        
        UpdateProf(GlobalProfile.Prof)
        ' The angle choice is kept in Prof160, separate from the other families.
        GlobalProfile.Prof160 = GlobalProfile.Prof
    End Sub

    Private Sub lvwProfCap_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwProfCap.KeyUp

    End Sub

    Private Sub treeHprof_AfterSelect_1(sender As Object, e As TreeViewEventArgs) Handles treeHprof.AfterSelect
        If Initializing Then Exit Sub

        Dim sKey As String = e.Node.Text

        ' Select Case True takes the first Contains that matches, so "HEB 200" loads
        ' ProfData102("HEB 200"). The trailing space in each pattern requires a space after the
        ' series name.
        Select Case True
            Case e.Node.Text.Contains("HEA ")
                GlobalProfile.Prof = GlobalProfile.ProfData101(e.Node.Text)
            Case e.Node.Text.Contains("HEB ")
                GlobalProfile.Prof = GlobalProfile.ProfData102(e.Node.Text)
            Case e.Node.Text.Contains("HEM ")
                GlobalProfile.Prof = GlobalProfile.ProfData103(e.Node.Text)
            Case e.Node.Text.Contains("IPE ")
                GlobalProfile.Prof = GlobalProfile.ProfData104(e.Node.Text)
        End Select


        
        ' A node matching no series keeps the previous GlobalProfile.Prof, yet that section is
        ' still redisplayed and copied into Prof110.
        UpdateProf(GlobalProfile.Prof)
        GlobalProfile.Prof110 = GlobalProfile.Prof
    End Sub

    Private Sub lboxProfList_ControlRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles lboxProfList.ControlRemoved

    End Sub

    Private Sub lboxProfList_Invalidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles lboxProfList.Invalidated

    End Sub

    Private Sub treeLProf_Click(sender As Object, e As EventArgs) Handles treeLProf.Click

    End Sub


End Class
