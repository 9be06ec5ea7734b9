Option Strict On
Option Explicit On
Imports Helpers
Imports Globals
Imports Globals.GlobalVariables
Imports Globals.GlobalWritePrint

Partial Public Class frmProfile
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the property grid from scratch from prof's propRecord, and under the program
    ''' condition below also from effRecord; prof is only read. Records with an empty Value become
    ''' light-blue bold heading rows that show only the symbol, and the others become symbol/value
    ''' pairs.
    ''' </summary>
    Public Sub writelvwProfProp(ByRef prof As GlobalProfile.sProf)
        Dim i As Integer


        'clear listview and fulfill it again
        With lvwProfProp
            ' BeginUpdate and the matching EndUpdate keep the list from repainting once per added
            ' row.
            .BeginUpdate()
            ' Clear removes columns as well as items, so the two columns are added again on every
            ' call.
            .Clear()
            .View = View.Details
            .LabelEdit = False
            .AllowColumnReorder = True
            ' With OwnerDraw on, the DrawColumnHeader and DrawItem handlers further down paint the
            ' header and the row striping.
            .OwnerDraw = True
            .FullRowSelect = True
            .GridLines = True
            .Sorting = SortOrder.None
            .Alignment = ListViewAlignment.Left

            .Columns.Add(" Symbol    ")
            .Columns.Add(" Value")
            Dim lvw As ListViewItem
            '   Write out generated parameters
            For i = 0 To prof.propRecord.Count - 1
                ' An empty value marks a group heading, for example a symbol row with no number
                ' that starts a new block of properties.
                If prof.propRecord.Item(i).Value = "" Then
                    Dim lvwI As New ListViewItem
                    lvwI.BackColor = Color.LightBlue
                    lvwI.Font = Font_A8b
                    lvwI.Text = prof.propRecord.Item(i).Symbol

                    .Items.Add(lvwI)
                Else
                    ' Items.Add returns the new item, so the value goes into its second column as
                    ' a subitem.
                    lvw = .Items.Add(prof.propRecord.Item(i).Symbol)
                    lvw.SubItems.Add(prof.propRecord.Item(i).Value)
                End If
            Next
            '  write out the effective area properties
            If GlobalMain.Main.respProgram < 500 Then
                ' The "Effective Section" heading is only written when there are effective
                ' records, so an empty effRecord adds nothing.
                If prof.effRecord.Count <> 0 Then
                    Dim lvwI As New ListViewItem
                    lvwI.BackColor = Color.LightBlue
                    lvwI.Font = Font_A8b

                    lvwI.Text = " Effective Section "
                    .Items.Add(lvwI)
                    For i = 0 To prof.effRecord.Count - 1
                        lvw = .Items.Add(prof.effRecord.Item(i).Symbol)
                        lvw.SubItems.Add(prof.effRecord.Item(i).Value)
                    Next
                End If
            End If
            ' Column widths follow the header texts, which is why the header strings carry padding
            ' spaces.
            .AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
            .EndUpdate()
        End With
    End Sub
    ''' <summary>
    ''' Draws prof onto a new white, antialiased bitmap the size of Pic1 through
    ''' mDrawProfile.DrawProfile with the shared FontSize set to 8, then shows it. Pic1 must have a
    ''' nonzero width and height, because the Bitmap constructor rejects zero dimensions.
    ''' </summary>
    Public Sub DrawProfilePic(ByRef prof As GlobalProfile.sProf)

        Dim bitmapA As Bitmap = New Bitmap(Pic1.Width, Pic1.Height)
        grA = Graphics.FromImage(bitmapA)
        grA.Clear(Color.White)
        grA.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        FontSize = 8
        mDrawProfile.DrawProfile(prof, bitmapA, FontSize, grA)
        ' The Graphics is released once drawing is done; the bitmap itself lives on as Pic1's
        ' image.
        grA.Dispose()
        Dim oldImage As Image = Pic1.Image
        Pic1.Image = Nothing
        If oldImage IsNot Nothing Then oldImage.Dispose()
        Pic1.Image = bitmapA
    End Sub
    Private Sub frmProfC_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub

    Private Sub SplitContainer1_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs)

    End Sub

    ''' <summary>
    ''' Builds one root per series (HEA, HEB, HEM, IPE) with one child per dictionary key, in the
    ''' dictionary's enumeration order. Each key is both the node key and its text, so the selection
    ''' handler can look the section up again by Node.Text.
    ''' </summary>
    Public Sub writeTreeHprofiles()

        ' The image list is attached before nodes are added, because the numbers in Nodes.Add are
        ' indexes into ImageListDatabase.
        treeHprof.ImageList = ImageListDatabase
        treeHprof.Nodes.Clear()
        Dim node As TreeNode = treeHprof.Nodes.Add("HEA", "HEA", 3, 3)
        Dim childnode As TreeNode
        For Each kvp As KeyValuePair(Of String, GlobalProfile.sProf) In GlobalProfile.ProfData101
            childnode = node.Nodes.Add(kvp.Key, kvp.Key, 3, 3)
        Next

        node = treeHprof.Nodes.Add("HEB", "HEB", 3, 3)
        For Each kvp As KeyValuePair(Of String, GlobalProfile.sProf) In GlobalProfile.ProfData102
            childnode = node.Nodes.Add(kvp.Key, kvp.Key, 3, 3)
        Next
        node = treeHprof.Nodes.Add("HEM", "HEM", 3, 3)
        For Each kvp As KeyValuePair(Of String, GlobalProfile.sProf) In GlobalProfile.ProfData103
            ' HEM children use image 3 when unselected and image 4 when selected, unlike the other
            ' series, which use the same image for both.
            childnode = node.Nodes.Add(kvp.Key, kvp.Key, 3, 4)
        Next
        '       240301
        node = treeHprof.Nodes.Add("IPE", "IPE", 4, 4)
        For Each kvp As KeyValuePair(Of String, GlobalProfile.sProf) In GlobalProfile.ProfData104
            childnode = node.Nodes.Add(kvp.Key, kvp.Key, 4, 4)
        Next
    End Sub

    ''' <summary>
    ''' Fills the bulb-flat tree with a single root whose children are the keys of ProfData165, all
    ''' shown with image 0.
    ''' </summary>
    Public Sub writeTreeBFprofiles()

        treeBFProf.Nodes.Clear()
        treeBFProf.ImageList = ImageListDatabase
        Dim node As TreeNode = treeBFProf.Nodes.Add("BulbFlat", "BulbFlat", 0, 0)
        Dim childnode As TreeNode

        For Each kvp As KeyValuePair(Of String, GlobalProfile.sProf) In GlobalProfile.ProfData165
            childnode = node.Nodes.Add(kvp.Key, kvp.Key, 0, 0)
        Next

    End Sub

    ''' <summary>
    ''' Fills the angle tree with four roots (two ship-angle sets, equal and unequal angles), each
    ''' holding the keys of its own dictionary as child nodes.
    ''' </summary>
    Public Sub writeTreeLprofiles()
        treeLProf.Nodes.Clear()
        treeLProf.ImageList = ImageListDatabase
        Dim node As TreeNode = treeLProf.Nodes.Add("L-ship(ISO)", "L-ship(ISO)", 1, 1)
        Dim childnode As TreeNode
        For Each kvp As KeyValuePair(Of String, GlobalProfile.sProf) In GlobalProfile.ProfData163
            childnode = node.Nodes.Add(kvp.Key, kvp.Key, 1, 1)
        Next

        node = treeLProf.Nodes.Add("L-ship(JIS)", "L-ship(JIS)", 1, 1)
        For Each kvp As KeyValuePair(Of String, GlobalProfile.sProf) In GlobalProfile.ProfData164
            childnode = node.Nodes.Add(kvp.Key, kvp.Key, 1, 1)
        Next

        node = treeLProf.Nodes.Add("L-eq", "L-eq", 2, 2)
        For Each kvp As KeyValuePair(Of String, GlobalProfile.sProf) In GlobalProfile.ProfData161
            childnode = node.Nodes.Add(kvp.Key, kvp.Key, 2, 2)
        Next

        node = treeLProf.Nodes.Add("L-uneq", "L-uneq", 1, 1)
        For Each kvp As KeyValuePair(Of String, GlobalProfile.sProf) In GlobalProfile.ProfData162
            childnode = node.Nodes.Add(kvp.Key, kvp.Key, 1, 1)
        Next
    End Sub
    ''' <summary>
    ''' Fills the hollow-section tree with four roots, one per dictionary from ProfData141 to
    ''' ProfData144, each with its own image index from 2 to 5.
    ''' </summary>
    Public Sub writeTreeRHSprofiles()

        treeRHSprof.Nodes.Clear()
        treeRHSprof.ImageList = ImageListDatabase
        Dim node As TreeNode = treeRHSprof.Nodes.Add("SHSh", "SHSh", 2, 2)
        Dim childnode As TreeNode
        For Each kvp As KeyValuePair(Of String, GlobalProfile.sProf) In GlobalProfile.ProfData141
            childnode = node.Nodes.Add(kvp.Key, kvp.Key, 2, 2)
        Next


        node = treeRHSprof.Nodes.Add("RHSh", "RHSh", 3, 3)
        For Each kvp As KeyValuePair(Of String, GlobalProfile.sProf) In GlobalProfile.ProfData142
            childnode = node.Nodes.Add(kvp.Key, kvp.Key, 3, 3)
        Next

        node = treeRHSprof.Nodes.Add("SHSc", "SHSc", 4, 4)
        For Each kvp As KeyValuePair(Of String, GlobalProfile.sProf) In GlobalProfile.ProfData143
            childnode = node.Nodes.Add(kvp.Key, kvp.Key, 4, 4)
        Next
        node = treeRHSprof.Nodes.Add("RHSc", "RHSc", 5, 5)
        For Each kvp As KeyValuePair(Of String, GlobalProfile.sProf) In GlobalProfile.ProfData144
            childnode = node.Nodes.Add(kvp.Key, kvp.Key, 5, 5)
        Next
    End Sub

    ''' <summary>
    ''' Makes the first listed section current and fills the list box with each section's
    ''' NameMatStandard in list order. ProfListSteel must hold at least one section for Item(0); the
    ''' delete handler keeps this true by refusing to remove the last entry.
    ''' </summary>
    Public Sub writelboxProfList()

        GlobalProfile.Prof = GlobalProfile.ProfListSteel.Item(0)
        lboxProfList.Items.Clear()
        lboxProfList.Items.AddRange(GlobalProfile.ProfListSteel.Select(Function(p As GlobalProfile.sProf) p.NameMatStandard).ToArray)
    End Sub
    ''' <summary>
    ''' Checks and stores a typed dimension. The box's Tag is its index into Prof.dimRecord. A
    ''' non-numeric entry, or a value below the minimum, refocuses the box and exits without
    ''' changing dimRecord or calling UpdateProf. The minimum is 1 mm, except for section Id 230,
    ''' where the dimension at index 4 may be 0.
    ''' </summary>
    Private Sub txt201_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
Handles txt201.Validated, txt202.Validated, txt203.Validated, txt204.Validated, txt205.Validated, txt206.Validated

        Dim tb As TextBox = CType(sender, TextBox)
        ' Mono validates every box when the form closes, hidden and untouched ones too.
        If Not tb.Visible OrElse Not tb.Modified Then Exit Sub
        Dim inp As Single
        Dim index As Integer = CInt(CType(sender, TextBox).Tag)
        Try
            inp = CSng(convertDecimal(tb.Text))

            If GlobalProfile.Prof.Id <> 230 Then
                If inp < 1 Then
                    ' The box is reset to the minimum and given focus again, so the user cannot
                    ' leave it with a rejected value.
                    MessageBox.Show(" input >= 1mm", FormName, _
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                    tb.Text = CStr(1)
                    tb.Focus()
                    Exit Sub
                End If
                '20250717 aangepast van 0 naar 5 20250727 van 5 naar 1
            Else
                If index <> 4 Then
                    If inp < 1 Then
                        MessageBox.Show(" input >= 1 mm", FormName, _
                                        MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                        tb.Text = CStr(1)
                        tb.Focus()
                        Exit Sub
                    End If
                Else
                    If inp < 0 Then
                        MessageBox.Show(" input >= 0 mm", FormName, _
                                        MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                        tb.Text = CStr(0)
                        tb.Focus()
                        Exit Sub
                    End If
                End If
            End If

            ' Only the display is rounded: 12.34 shows as "12.3", but 12.34 is what gets stored in
            ' inp.
            tb.Text = (Format(inp, "#0.0"))
            ' Only inp changes; the record is written back at the same index with its other fields
            ' as they were read.
            ' A list of its own, so the list entries and defaults that share the old one keep theirs.
            GlobalProfile.Prof.dimRecord = New List(Of GlobalVariables.sProfRecord)(GlobalProfile.Prof.dimRecord)
            Dim dimRec As GlobalVariables.sProfRecord = GlobalProfile.Prof.dimRecord.Item(index)
            dimRec.inp = inp
            GlobalProfile.Prof.dimRecord.Item(index) = dimRec

        Catch ex As Exception
            ' A conversion failure in convertDecimal or CSng ends up here, and the stored
            ' dimension stays as it was.
            MessageBox.Show(" You Must Enter a numeric number ", _
                        FormName, MessageBoxButtons.OK, _
                        MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            tb.Focus()
            Exit Sub

        End Try
        ' Reached only after a value passed the checks and was stored, so recomputation always
        ' sees valid dimensions.
        UpdateProf(GlobalProfile.Prof)


    End Sub

    Private Sub tabProf_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabProf.SelectedIndexChanged


    End Sub

    Private Sub BtnGp2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Makes Prof202 the group's current section and also the form's current section, then
        ' recomputes it.
        GlobalProfile200.Prof200 = GlobalProfile200.Prof202
        GlobalProfile.Prof = GlobalProfile200.Prof200
        UpdateProf(GlobalProfile.Prof)
    End Sub

    Private Sub BtnGp2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub Pic1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pic1.Click


        ' Preview renders through the same PrintDocument1 PrintPage handler as real printing.
        PrintPreviewDialog1.Document = PrintDocument1
        PrintPreviewDialog1.ShowDialog()


    End Sub

    Private Sub lstDim_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub frmProfile_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Recomputes the current section on every paint of the form.
        UpdateProf(GlobalProfile.Prof)
    End Sub

    Private Sub frmProfile_Resize(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Invalidate forces a repaint of the whole form after a size change.
        Me.Invalidate()
    End Sub
    Private Sub Pic1_Click_2(ByVal sender As Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub PrintDocument1_PrintPage_1(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        '20250818  pprint section
        Dim pp As New cPrintProfile(e)
        ' Everything goes on one page; HasMorePages = False ends the job after this page.
        pp.PrintSection()
        e.HasMorePages = False
    End Sub

    Private Sub printdialog1_PrintClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' The document is attached first so the dialog edits its printer settings. These are
            ' then copied back before Print, and any printing error is shown as a message instead
            ' of escaping the click handler.
            PrintDialog1.Document = PrintDocument1
            If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
                PrintDocument1.Print()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, ToString())
        End Try
    End Sub

    Private Sub SplitContainer1_SplitterMoved_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs)

    End Sub
    '----------------------------------------------------------- Print View
    Private Delegate Sub ShowPrintDialogDelegate()
    ''' <summary>
    ''' Re-enters itself on the form's thread through Invoke when called from another thread,
    ''' because dialogs have to be shown on the thread that owns the form. It seeds the dialog with
    ''' the document's current settings, allows a page range and forces color output before
    ''' printing.
    ''' </summary>
    Private Sub ShowPrintDialog()
        If Me.InvokeRequired Then
            Dim DelegateForUpdateUI As ShowPrintDialogDelegate = AddressOf ShowPrintDialog
            Me.Invoke(DelegateForUpdateUI)
        Else
            PrintDialog1.PrinterSettings = PrintDocument1.PrinterSettings
            PrintDialog1.AllowSomePages = True
            If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
                PrintDocument1.DefaultPageSettings.Color = True
                PrintDocument1.Print()
            End If
        End If
    End Sub

    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

        PrintPreviewDialog1.Document = PrintDocument1
        PrintPreviewDialog1.ShowDialog()

    End Sub

    Private Sub frmProfile_GiveFeedback(ByVal sender As System.Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs)

    End Sub
    Private Sub frmProfile_Closed(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub cboProf_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub lstBoxData_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub cboProf_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub cboMat_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub cboMat_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    End Sub
    Private Sub txt201_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt201.TextChanged

    End Sub

    ''' <summary>
    ''' Lets Enter and Down move to the next dimension box and Up move to the previous one, wrapping
    ''' at both ends. With 4 dimensions, Enter in box 3 goes to box 0 and Up in box 0 goes to box 3.
    ''' This relies on txt200 being indexed the same way as the Tag values.
    ''' </summary>
    Private Sub txt201_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles txt201.KeyDown, txt202.KeyDown, txt203.KeyDown, txt204.KeyDown, txt205.KeyDown, txt206.KeyDown

        Dim index As Integer = CInt(CType(sender, TextBox).Tag)
        Select Case e.KeyCode
            Case Keys.Enter, Keys.Down
                ' Suppressing the key stops Enter from reaching the text box. Moving focus away
                ' raises the Validated handler above, so Enter also commits the typed value.
                e.SuppressKeyPress = True

                If index = GlobalProfile.Prof.dimRecord.Count - 1 Then
                    txt200(0).Focus()
                Else
                    txt200(index + 1).Focus()
                End If
                Exit Sub
            Case Keys.Up
                If index = 0 Then
                    txt200(GlobalProfile.Prof.dimRecord.Count - 1).Focus()
                Else
                    txt200(index - 1).Focus()
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Returns 2 when the point, shifted by OrigoX and OrigoY into drawing coordinates, falls
    ''' inside mTextBox.rect, and 1 otherwise.
    ''' </summary>
    Private Function GetMouseOverType(ByVal x As Integer, ByVal y As Integer) As Integer
        If mTextBox.rect.Contains(CInt(x - OrigoX), CInt(y - OrigoY)) = True Then
            Return 2
        Else
            Return 1

        End If
    End Function

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Recomputes first, so the section added to the list carries its current dimensions and
        ' results.
        UpdateProf(GlobalProfile.Prof)

        ' Duplicates are detected by the NameMatStandard display text in the list box, which holds
        ' because the list box always mirrors ProfListSteel.
        If lboxProfList.Items.Contains(GlobalProfile.Prof.NameMatStandard) = True Then
            MessageBox.Show(" The database contains already that profile ", FormName, _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            Return
        End If
        ' New sections go to the top of the list. After the list box is rebuilt, Item(0) is the
        ' section just added, so it stays current.
        GlobalProfile.ProfListSteel.Insert(0, GlobalProfile.Prof)
        lboxProfList.Items.Clear()
        lboxProfList.Items.AddRange(GlobalProfile.ProfListSteel.Select(Function(p As GlobalProfile.sProf) p.NameMatStandard).ToArray)
        GlobalProfile.Prof = GlobalProfile.ProfListSteel.Item(0)
    End Sub

    ''' <summary>
    ''' Moves the selected section one place down by inserting a copy two places further on and then
    ''' removing the original. For A,B,C with A selected: insert at 2 gives A,B,A,C, and removing at
    ''' 0 gives B,A,C. The selection then follows the item to index + 1.
    ''' </summary>
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Dim index As Integer = lboxProfList.SelectedIndex
        Dim i As Integer

        If index = -1 Then
            MessageBox.Show(" No Profile selected ", FormName, _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            Exit Sub
        End If
        If GlobalProfile.ProfListSteel.Count = 1 Then
            MessageBox.Show(" Only one item in list ", FormName, _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            Exit Sub
        End If
        ' The last item cannot move down, and Insert at Count + 1 would be out of range.
        If index = GlobalProfile.ProfListSteel.Count - 1 Then Exit Sub
        GlobalProfile.ProfListSteel.Insert(index + 2, GlobalProfile.ProfListSteel.Item(index))
        GlobalProfile.ProfListSteel.RemoveAt(index)
        lboxProfList.Items.Clear()
        For i = 0 To GlobalProfile.ProfListSteel.Count - 1
            lboxProfList.Items.Add(GlobalProfile.ProfListSteel.Item(i).NameMatStandard)
        Next
        lboxProfList.SelectedIndex = index + 1
    End Sub


    Private Sub frmProfile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim pp As New cPrintProfile(e)
        pp.PrintSection()
        e.HasMorePages = False


    End Sub

    Private Sub PrintPreviewDialog1_Load_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewDialog1.Load

    End Sub

    Private Sub Database_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Database.Click


    End Sub

    Private Sub lvwProf_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub cboTimb_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Moves the selected section one place up. For A,B,C with B selected: inserting B at 0 gives
    ''' B,A,B,C, and removing the old copy, now at index + 1 = 2, gives B,A,C. The selection follows
    ''' to index - 1.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Dim index As Integer = lboxProfList.SelectedIndex
        Dim i As Integer

        If index = -1 Then
            MessageBox.Show(" No Profile selected ", FormName, _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            Exit Sub
        End If
        If GlobalProfile.ProfListSteel.Count = 1 Then
            MsgBox(" Only one item in list ")
            Exit Sub
        End If
        If index = 0 Then Exit Sub
        GlobalProfile.ProfListSteel.Insert(index - 1, GlobalProfile.ProfListSteel.Item(index))
        GlobalProfile.ProfListSteel.RemoveAt(index + 1)
        lboxProfList.Items.Clear()
        For i = 0 To GlobalProfile.ProfListSteel.Count - 1
            lboxProfList.Items.Add(GlobalProfile.ProfListSteel.Item(i).NameMatStandard)
        Next
        lboxProfList.SelectedIndex = index - 1
    End Sub

    ''' <summary>
    ''' Removes the selected section from the list and from the list box at the same index. The list
    ''' is never allowed to become empty.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim index As Integer
        If GlobalProfile.ProfListSteel.Count = 1 Then
            MessageBox.Show(" List must have one Profile ", FormName, _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            Exit Sub
        End If
        If lboxProfList.SelectedIndex = -1 Then
            MessageBox.Show(" No Profile selected ", FormName, _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            Exit Sub
        End If
        index = lboxProfList.SelectedIndex
        GlobalProfile.ProfListSteel.RemoveAt(index)
        lboxProfList.Items.RemoveAt(index)

        ' Count is already reduced here. Deleting index 2 of A,B,C leaves A,B, and index 1 gets
        ' selected; deleting index 1 leaves A,C with index 1 = last, so C gets selected. Deleting
        ' index 0 sets SelectedIndex to -1, which leaves nothing selected.
        If index = GlobalProfile.ProfListSteel.Count - 1 Then
            lboxProfList.SelectedIndex = index
        Else
            lboxProfList.SelectedIndex = index - 1
        End If

    End Sub

    ''' <summary>
    ''' Looks up the clicked section by node text in the dictionary whose series prefix the text
    ''' contains. The trailing space in the tests means root nodes such as "HEA" match nothing and
    ''' leave Prof unchanged. Prof is still copied into Prof100 and recomputed either way.
    ''' </summary>
    Private Sub treeEuDatabase_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)

        If e.Node.Text.Contains("HEA ") = True Then
            GlobalProfile.Prof = GlobalProfile.ProfData101.Item(e.Node.Text)
        ElseIf e.Node.Text.Contains("HEB ") = True Then
            GlobalProfile.Prof = GlobalProfile.ProfData102.Item(e.Node.Text)
        ElseIf e.Node.Text.Contains("HEM ") = True Then
            GlobalProfile.Prof = GlobalProfile.ProfData103.Item(e.Node.Text)
        ElseIf e.Node.Text.Contains("IPE ") = True Then
            GlobalProfile.Prof = GlobalProfile.ProfData104.Item(e.Node.Text)
        ElseIf e.Node.Text.Contains("UPE ") = True Then
            GlobalProfile.Prof = GlobalProfile.ProfData131.Item(e.Node.Text)
        ElseIf e.Node.Text.Contains("SHS-H") = True Then
            GlobalProfile.Prof = GlobalProfile.ProfData141.Item(e.Node.Text)
        ElseIf e.Node.Text.Contains("RHS-H") = True Then
            GlobalProfile.Prof = GlobalProfile.ProfData142.Item(e.Node.Text)
        End If
        GlobalProfile.Prof100 = GlobalProfile.Prof
        UpdateProf(GlobalProfile.Prof)

    End Sub

    Private Sub SplitContainer3_Panel2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SplitContainer3.Paint
    End Sub

    Private Sub SplitContainer3_Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SplitContainer3.Paint

    End Sub

    Private Sub lvwProp_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub lvwProfProp_Resize(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub lvwProf100Dim_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwProf100Dim.SelectedIndexChanged

    End Sub

    Private Sub lvwProf100Dim_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwProf100Dim.ItemCheck

    End Sub

    Private Sub lvwProf100Dim_CausesValidationChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwProf100Dim.CausesValidationChanged

    End Sub

    Private Sub lvwProf_GiveFeedback(ByVal sender As System.Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs)

    End Sub

    ''' <summary>
    ''' Stripes odd rows in Gainsboro while the default drawing does the rest.
    ''' </summary>
    Private Sub lvwProfCap_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawListViewItemEventArgs) Handles lvwProfCap.DrawItem
        ' Draw the default background
        e.DrawDefault = True

        If e.ItemIndex Mod 2 = 1 AndAlso e.Item.BackColor <> Color.Gainsboro Then
            e.Item.BackColor = Color.Gainsboro
            e.Item.UseItemStyleForSubItems = True
        End If
    End Sub

    ''' <summary>
    ''' Paints the header white in bold Arial 9 on a steel-blue fill, centered vertically within the
    ''' header bounds.
    ''' </summary>
    Private Sub lvwProfProp_DrawColumnHeader(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewColumnHeaderEventArgs) Handles lvwProfProp.DrawColumnHeader
        Dim sFormat As New StringFormat
        sFormat.LineAlignment = StringAlignment.Center
        e.DrawBackground()
        e.Graphics.FillRectangle(Brushes.SteelBlue, e.Bounds)
        Dim f As New Font("Arial", 9.0F, FontStyle.Bold)
        e.Graphics.DrawString(e.Header.Text, f, Brushes.White, CType(e.Bounds, RectangleF), sFormat)
        f.Dispose()
        sFormat.Dispose()
    End Sub

    Private Sub treeW1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Welded_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Welded.Click

    End Sub

    Private Sub treeW1_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Stripes odd rows of the property grid in Gainsboro. This also recolors a light-blue heading
    ''' row from writelvwProfProp when it falls at an odd index.
    ''' </summary>
    Private Sub lvwProfProp_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawListViewItemEventArgs) Handles lvwProfProp.DrawItem
        e.DrawDefault = True
        ' Draw the default background

        If e.ItemIndex Mod 2 = 1 AndAlso e.Item.BackColor <> Color.Gainsboro Then
            e.Item.BackColor = Color.Gainsboro
            e.Item.UseItemStyleForSubItems = True
        End If
    End Sub

    Private Sub pic2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub lvwProfList_Resize(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Recomputes the current section without changing it.
    ''' </summary>
    Private Sub btn610_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        UpdateProf(GlobalProfile.Prof)

    End Sub
End Class
