Imports Profile.Globals.GlobalProfile
Imports Profile.Globals.GlobalMaterial
Imports Profile.Globals.GlobalVariables
Imports Profile.Globals.GlobalMain
Imports Profile.Globals.GlobalWritePrint

Partial Public Class frmProfile
    Inherits System.Windows.Forms.Form

    Dim Initializing As Boolean = True
    Dim MouseDown As Boolean = False
    Dim rect As New Rectangle(125, 125, 50, 50)
    Dim IsDragging As Boolean = False
    Dim StartPoint As New Point
    Dim LastPoint As New Point

    ''' <summary>
    ''' Initializing stays True until the first profile has been fully shown at the end of this
    ''' constructor. The steps run in a fixed order: bind the materials, build the GUI, choose the
    ''' start section, and only then fill the lists.
    ''' </summary>
    Sub New()
        FormName = "Profiles"

        ' This call is required by the Windows Form Designer.
        Initializing = True
        InitializeComponent()
        Me.Width = 1000
        Me.Height = 800
        Dim trapezoidSize As Single = Pic1.Width
        ' in questo modo i font si adattano ai named caption dell'utente

        AddHandler Microsoft.Win32.SystemEvents.UserPreferenceChanged,
          New Microsoft.Win32.UserPreferenceChangedEventHandler(AddressOf SystemEvents_userpreferencechangeseventhandler)


        ' lbl200 and txt200 index the six label and textbox pairs by position, so writeProf200 can
        ' fill dimension slot i without naming each control.
        lbl200(0) = lbl201
        lbl200(1) = lbl202
        lbl200(2) = lbl203
        lbl200(3) = lbl204
        lbl200(4) = lbl205
        lbl200(5) = lbl206

        txt200(0) = txt201
        txt200(1) = txt202
        txt200(2) = txt203
        txt200(3) = txt204
        txt200(4) = txt205
        txt200(5) = txt206

        ' Clearing DataSource before rebinding resets any earlier binding. Display and value both
        ' come from each bound item's Key, so SelectedValue below is matched against the grade
        ' name.
        cboMat.DataSource = Nothing
        cboMat.DataSource = New BindingSource(MatSteelData, Nothing)
        cboMat.DisplayMember = "Key"
        cboMat.ValueMember = "Key"
        ' In demo mode the grade list is fixed to whatever grade the section already carries.
        If Main.Demo Then cboMat.Enabled = False
        ' Set after the binding, so the combo shows the current section's grade rather than the
        ' first entry in the list.
        cboMat.SelectedValue = MatSection.MatData.NameStandard

        ' Both offsets are reset to zero before SetupGui runs.
        mTextBox.dx = 0
        mTextBox.dy = 0

        SetupGui()


        ' The dialog always opens on Prof165, and its tree node is found by matching the profile's
        ' Name.
        Prof = Prof165
        treeBFProf.SelectedNode = SearchTheTreeView(treeBFProf, Prof.Name)
        treeBFProf.Select()

        Me.ActiveControl = treeBFProf


        UpdateProf(Prof)
        ' "#0" drops the decimals, so a value of 355.0 is shown as 355.
        txtfyk.Text = Format(Prof.fyk, "#0")
        '20/03/2025
        writelboxProfList()
        Initializing = False
    End Sub
    ''' <summary>
    ''' Escape closes the form, and the key is still passed to the base class.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(keyData As Keys) As Boolean
        Select Case keyData
            Case Keys.Escape
                Me.Close()
        End Select
        Return MyBase.ProcessDialogKey(keyData)
    End Function

    ''' <summary>
    ''' Runs for every user preference change, but only the Window category resets the form font to
    ''' the system icon-title font.
    ''' </summary>
    Private Sub SystemEvents_userpreferencechangeseventhandler(ByVal sender As Object, ByVal e As Microsoft.Win32.UserPreferenceChangedEventArgs)
        If e.Category = Microsoft.Win32.UserPreferenceCategory.Window Then
            Me.Font = System.Drawing.SystemFonts.IconTitleFont
        End If

    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Disposes the form directly instead of going through Close.
        MyBase.Dispose()
    End Sub
    Sub ClickHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The sender must be a Button, otherwise DirectCast throws. The message shows the button's
        ' Tag.
        MessageBox.Show("you have clicked button " & CStr(DirectCast(sender, Button).Tag))
    End Sub
    ''' <summary>
    ''' VB names are case-insensitive, so Prof in this method is the ByRef parameter prof. Changes
    ''' here, such as respShow, reach the caller's variable.
    ''' </summary>
    Sub UpdateGui(ByRef prof As Globals.GlobalProfile.sProf)
        ' All four trees are collapsed first, so only the path to the newly selected node stays
        ' expanded.
        treeHprof.CollapseAll()
        treeRHSprof.CollapseAll()
        treeBFProf.CollapseAll()
        treeLProf.CollapseAll()
        Prof.respShow = 10
        ' Ids 100 to 199 are shown on the first tab. An id in that range that matches no inner
        ' case, such as 130, only switches the tab.
        Select Case prof.Id
            Case 100 To 199
                tabProf.SelectedIndex = 0
                Select Case prof.Id
                    ' Select Case takes the first matching case, so 165 goes to treeBFProf here
                    ' even though it also lies in the 160 to 167 range below.
                    Case 165
                        tabDatab.SelectedIndex = 0

                        If SearchTheTreeView(treeBFProf, Prof.Name) Is Nothing Then
                            MessageBox.Show("No Match Found")
                        Else
                            treeBFProf.SelectedNode = SearchTheTreeView(treeBFProf, Prof.Name)

                        End If
                        treeBFProf.Select()
                        Me.ActiveControl = treeBFProf


                    ' Ids 160 to 164, 166 and 167 go to treeLProf on the second database tab.
                    Case 160 To 167
                        tabDatab.SelectedIndex = 1
                        If SearchTheTreeView(treeLProf, Prof.Name) Is Nothing Then
                            MessageBox.Show("No Match Found")
                        Else
                            treeLProf.SelectedNode = SearchTheTreeView(treeLProf, Prof.Name)

                        End If
                        treeLProf.Select()
                        Me.ActiveControl = treeLProf


                    Case 100 To 129
                        tabDatab.SelectedIndex = 2

                        If SearchTheTreeView(treeHprof, Prof.Name) Is Nothing Then
                            MessageBox.Show("No Match Found")
                        Else
                            treeHprof.SelectedNode = SearchTheTreeView(treeHprof, Prof.Name)

                        End If
                        treeHprof.Nodes.Find(Prof.Name, True)
                        treeHprof.Select()
                        Me.ActiveControl = treeHprof

                    Case 140 To 149
                        tabDatab.SelectedIndex = 3
                        If SearchTheTreeView(treeRHSprof, Prof.Name) Is Nothing Then
                            MessageBox.Show("No Match Found")
                        Else
                            treeRHSprof.SelectedNode = SearchTheTreeView(treeRHSprof, Prof.Name)

                        End If
                        treeRHSprof.Select()
                        Me.ActiveControl = treeRHSprof

                End Select
            ' Ids 200 to 301 use the welded list, where each known id maps to a fixed row index.
            ' For example, 210 selects row 3. Other ids in this range only switch the tab.
            Case 200 To 301
                tabProf.SelectedIndex = 1
                Select Case prof.Id
                    Case 230
                        lvwWelded.Items.Item(0).Selected = True
                    Case 232
                        lvwWelded.Items.Item(1).Selected = True
                    Case 201
                        lvwWelded.Items.Item(2).Selected = True
                    Case 210
                        lvwWelded.Items.Item(3).Selected = True
                    Case 301
                        lvwWelded.Items.Item(3).Selected = True
                End Select
                lvwWelded.Select()
                Me.ActiveControl = lvwWelded

        End Select
        ' The section data is refreshed after the selection, whichever branch was taken.
        UpdateProf(prof)


    End Sub


    ''' <summary>
    ''' Makes all six slots visible, writes one slot per dimension record, then hides the rest. With
    ''' four records, slots 4 and 5 are hidden. dimRecord is expected to hold no more than six
    ''' entries.
    ''' </summary>
    Sub writeProf200(prof As Globals.GlobalProfile.sProf)
        Dim i As Integer ' dimension

        For i = 0 To 5
            lbl200(i).Visible = True
            txt200(i).Visible = True
        Next

        For i = 0 To prof.dimRecord.Count - 1
            lbl200(i).Text = prof.dimRecord(i).Symbol 'Symbol
            ' Input values are shown with one decimal, so 12 is displayed as 12.0.
            txt200(i).Text = Format(prof.dimRecord(i).inp, "#0.0")
        Next

        If prof.dimRecord.Count <> 6 Then
            For i = prof.dimRecord.Count To 5
                lbl200(i).Visible = False
                txt200(i).Visible = False
            Next
        End If

    End Sub
    '@@20/03/2025 Sub to write lvwProf100Dim

    Sub writeProf100(prof As Globals.GlobalProfile.sProf)
        Dim i As Integer
        With lvwProf100Dim
            .View = View.Details
            ' Clear removes the columns as well as the items, so the two columns are added again
            ' on each call.
            .Clear()
            .GridLines = True
            .Alignment = ListViewAlignment.Left
            .OwnerDraw = True
            .FullRowSelect = False
            .Columns.Add("Symbol ")
            .Columns.Add(" Value ")

            ' Columns are sized to their header text, because this runs before any rows are added.
            .AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)

            Dim CurrentItem As ListViewItem
            For i = 0 To prof.dimRecord.Count - 1
                CurrentItem = .Items.Add(prof.dimRecord(i).Symbol)
                CurrentItem.SubItems.Add(prof.dimRecord(i).Value)
            Next

        End With
    End Sub
    'fine nuova sub writeProf100dim

    Sub writelvwProfCap(ByRef prof As Globals.GlobalProfile.sProf)
        Dim i As Integer
        With lvwProfCap
            .BeginUpdate()
            .Clear()
            .View = View.Details
            .LabelEdit = False
            .AllowColumnReorder = True
            .OwnerDraw = True
            .FullRowSelect = True
            .GridLines = True
            .Sorting = SortOrder.None
            .Alignment = ListViewAlignment.Left

            .Columns.Add(" Symbol    ")
            .Columns.Add(" Value     ")
            .Columns.Add(" OK")

            Dim CurrentItem As New ListViewItem
            For i = 0 To prof.capRecord.Count - 1
                CurrentItem = .Items.Add(prof.capRecord(i).Symbol)
                CurrentItem.SubItems.Add(prof.capRecord(i).Value)
                CurrentItem.SubItems.Add(prof.capRecord(i).Comment)
            Next

            ' Sizing by header is why the headers are padded with spaces, which sets the column
            ' widths.
            .AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
            .EndUpdate()
        End With

        '19/04/2025 evidenzio le checl Ok NOK


        For Each a As ListViewItem In lvwProfCap.Items
            ' The match is exact and case-sensitive. "OK" turns the whole row green and "NOK"
            ' turns it red, both in bold. Any other comment keeps the default style.
            If a.SubItems(2).Text = "OK" Then
                a.ForeColor = Color.Green
                a.Font = Font_A10b
            ElseIf a.SubItems(2).Text = "NOK" Then
                a.ForeColor = Color.Red
                a.Font = Font_A10b
            End If
        Next

    End Sub
    'fine modifica nuova sub writeProfPropvv20/03/2025


    Sub writelvwProfCap_old2(ByRef prof As Globals.GlobalProfile.sProf)
        Dim i As Integer


        'modifica 20/03/2025
        With lvwProfCap
            .BeginUpdate()
            .Clear()
            .View = View.Details
            .LabelEdit = False
            .AllowColumnReorder = True
            .OwnerDraw = True
            .FullRowSelect = True
            .GridLines = True
            .Sorting = SortOrder.None
            .Alignment = ListViewAlignment.Left

            .Columns.Add(" Symbol ")
            .Columns.Add(" Value ")
            .Columns.Add(" OK")

            Dim CurrentItem As New ListViewItem
            Dim CurrentSubItem As ListViewItem.ListViewSubItem
            CurrentItem.UseItemStyleForSubItems = False
            CurrentItem.Font = Font_A10
            For i = 0 To prof.capRecord.Count - 1
                CurrentItem = .Items.Add(prof.capRecord(i).Symbol)
                CurrentSubItem = CurrentItem.SubItems.Add(prof.capRecord(i).Value)
                CurrentSubItem = CurrentItem.SubItems.Add(prof.capRecord(i).Comment)
                CurrentItem.SubItems(1).BackColor = Color.DarkBlue
                CurrentItem.SubItems(1).ForeColor = Color.White
            Next

            .AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
            .EndUpdate()
        End With

        '19/04/2025 evidenzio le checl Ok NOK

        For Each a As ListViewItem In lvwProfCap.Items
            ' Every cell is checked, the symbol and value cells included. "NOK" is not highlighted
            ' because only exact "OK" matches.
            For Each b As ListViewItem.ListViewSubItem In a.SubItems
                If b.Text = "OK" Then
                    b.BackColor = Color.Yellow : b.ForeColor = Color.Red
                End If
            Next

        Next
    End Sub
End Class
