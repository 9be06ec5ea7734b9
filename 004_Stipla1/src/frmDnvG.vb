Imports Globals

''' <summary>
''' Input form that mirrors GlobalStipla.dnvG and the shared profile lists. WriteInput copies the
''' model into the controls. Each Validated, Click or CheckedChanged handler copies one control back
''' into the model, then calls UpdateCalc, which reruns GirderCalculator.Calc and sets which options
''' can be used. Because every handler writes the model before it recalculates, the calculation
''' always sees the latest accepted value.
''' </summary>
Public Class frmDnvG
    ''' <summary>
    ''' True only while the constructor runs; the SelectionChangeCommitted handlers test it and
    ''' return early while it is set, so the selected material, girder and stiffener in the model
    ''' are not replaced while the combo boxes are being filled.
    ''' </summary>
    Dim Initializing As Boolean

    ''' <summary>
    ''' Builds the controls, runs the calculation once and then fills the controls from the model.
    ''' UpdateCalc comes first, so the enabled state of chkOptZ and chkPoint2 is set before
    ''' WriteInput assigns the remaining control values.
    ''' </summary>
    Public Sub New()
        Initializing = True

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        UpdateCalc()

        ' WriteInput assigns Checked on several check boxes, and their CheckedChanged handlers do
        ' not test Initializing. Any box whose state actually changes here writes its flag back to
        ' the model. For chkLgt0, chkStress and chkPoint2 that change also triggers a
        ' recalculation during construction.
        WriteInput()

        ' From here on, user selections in the combo boxes are written to the model.
        Initializing = False

    End Sub

    Private Sub frmDnvG_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' Copies every input held in GlobalStipla.dnvG and the shared profile lists into the controls,
    ''' and sets visibility and enabled state to match the stored flags. It is called at
    ''' construction and again after the profile editor returns OK, because that editor can change
    ''' the list the combo boxes are built from.
    ''' </summary>
    Public Sub WriteInput()

        '========================================================================================
        'Material name

        cboMat.DataSource = Nothing
        ' The data source is set to Nothing just before this, so the old binding is dropped before
        ' the material table is bound again. Entries are shown and selected by their Key, and the
        ' stored standard name picks the matching entry.
        cboMat.DataSource = New BindingSource(GlobalMaterial.MatSteelData, Nothing)

        cboMat.DisplayMember = "Key"
        cboMat.ValueMember = "Key"
        cboMat.SelectedValue = GlobalStipla.dnvG.Mat.MatData.NameStandard

        ' fyk can be typed in only when the material's standard name contains "User". For every
        ' other material the box is disabled and shows the value carried by the material.
        If (GlobalStipla.dnvG.Mat.MatData.NameStandard.Contains("User")) Then
            ' Only fyk can be changed if user defined material
            txtfyk.Enabled = True
        Else
            txtfyk.Enabled = False
        End If

        '------------------------------

        txtfyk.Text = Format((GlobalStipla.dnvG.Mat.fyk), "#0")

        'Girder Items---------------------------------------------------------------------------

        With (cboGirder)

            'Remove the old items from list
            .Items.Clear()

            'Add updated items
            Dim j As Integer
            ' Items are added in ProfListSteel order, so a combo index equals the list index.
            ' cboGirder_SelectionChangeCommitted depends on this when it reads SelectedIndex.
            For j = 0 To GlobalProfile.ProfListSteel.Count - 1
                ' The girder list shows NameMatStandard, while the stiffener list below shows
                ' Name. The stored girder and stiffener are therefore matched against different
                ' properties when they are selected.
                .Items.Add(GlobalProfile.ProfListSteel.Item(j).NameMatStandard)
            Next j

            'Select profile in list
            .SelectedItem = GlobalProfile.ProfGgird.NameMatStandard
        End With


        'Stiffener items-------------------------------------------------------------------------

        With (cboStiffener)

            'Remove the old items from list
            .Items.Clear()

            'Add updated items
            Dim j As Integer
            For j = 0 To GlobalProfile.ProfListSteel.Count - 1
                ' This list is built in the same order as ProfListSteel, which
                ' cboStiffener_SelectionChangeCommitted depends on when it indexes the list.
                .Items.Add(GlobalProfile.ProfListSteel.Item(j).Name)
            Next j

            'Select profile in list
            cboStiffener.SelectedItem = GlobalProfile.ProfGstiff.Name
        End With


        '-----------------------------------------------

        If (GlobalStipla.dnvG.respContstiff = True) Then
            chkContStiff.Checked = True
        Else
            chkContStiff.Checked = False
        End If

        '-----------------------------------------------
        ' Text box values

        txtProj.Text = GlobalStipla.dnvG.proj
        txtId.Text = GlobalStipla.dnvG.id
        ' Lengths are shown with no decimals, t with one, stresses with one, and pd and the
        ' moments with three. The Validated handlers round to the same formats, so a box shows
        ' exactly what the model holds once its value has been accepted.
        L1Box.Text = Format(GlobalStipla.dnvG.l1, "#0")

        L2Box.Text = Format(GlobalStipla.dnvG.l2, "#0")
        LgBox.Text = Format(GlobalStipla.dnvG.lg, "#0")
        LpBox.Text = Format(GlobalStipla.dnvG.lp, "#0")
        SBox.Text = Format(GlobalStipla.dnvG.s, "#0")
        TBox.Text = Format(GlobalStipla.dnvG.t, "#0.0")

        Sigx1Box.Text = Format(GlobalStipla.dnvG.sigx1, "#0.0")
        Sigx2Box.Text = Format(GlobalStipla.dnvG.sigx2, "#0.0")
        Sigx3Box.Text = Format(GlobalStipla.dnvG.sigx3, "#0.0")

        Sigy1Box.Text = Format(GlobalStipla.dnvG.sigy1, "#0.0")
        Sigy2Box.Text = Format(GlobalStipla.dnvG.sigy2, "#0.0")
        Sigy3Box.Text = Format(GlobalStipla.dnvG.sigy3, "#0.0")

        Tau1Box.Text = Format(GlobalStipla.dnvG.tau1, "#0.0")
        Tau2Box.Text = Format(GlobalStipla.dnvG.tau2, "#0.0")
        Tau3Box.Text = Format(GlobalStipla.dnvG.tau3, "#0.0")

        P2Box.Text = Format(GlobalStipla.dnvG.p2, "#0.000")

        '------------------------------------------------------------------------------------
        'Moment

        M1Box.Text = Format(GlobalStipla.dnvG.Mg1, "#0.000") 'kNm
        M2Box.Text = Format(GlobalStipla.dnvG.Mg2, "#0.000") 'kNm
        M3Box.Text = Format(GlobalStipla.dnvG.Mg3, "#0.000") 'kNm


        ' In compact mode only the point 2 boxes for Sigx, Sigy and Tau stay visible. Points 1 and
        ' 3 are hidden, but their stored values are kept and reappear when detailed input is
        ' switched on.
        If (GlobalStipla.dnvG.respDetailStress = True) Then

            chkStress.Checked = True
            Sigx1Box.Visible = True
            Sigx3Box.Visible = True
            Sigy1Box.Visible = True
            Sigy3Box.Visible = True
            Tau1Box.Visible = True
            Tau3Box.Visible = True
        Else

            chkStress.Checked = False
            Sigx1Box.Visible = False
            Sigx3Box.Visible = False
            Sigy1Box.Visible = False
            Sigy3Box.Visible = False
            Tau1Box.Visible = False
            Tau3Box.Visible = False
        End If

        'Girder lt

        LtBox.Text = Format(GlobalStipla.dnvG.lt, "#0")

        ' When the recommended Lgt0 is used, lt is taken from the calculation and the box is
        ' locked. The keyboard navigation from LpBox and SBox skips the locked LtBox.
        If (GlobalStipla.dnvG.respGirdLgt0 = True) Then
            chkLgt0.Checked = True
            LtBox.Enabled = False
        Else
            chkLgt0.Checked = False
            LtBox.Enabled = True
        End If


        ' respCalc codes are 0 for DNV-RP, 1 for DNV-OS and 5 for simplified; any other value,
        ' including 2, selects the combined option. The radio buttons store these codes only in
        ' their Click handlers, so setting Checked here leaves respCalc untouched.
        If GlobalStipla.dnvG.respCalc = 0 Then
            rbtBuckl.Checked = True
        ElseIf GlobalStipla.dnvG.respCalc = 1 Then
            rbtnYield.Checked = True
        ElseIf GlobalStipla.dnvG.respCalc = 5 Then
            rbtSimp.Checked = True
        Else
            rbtnBucklYield.Checked = True
        End If

        If (GlobalStipla.dnvG.respPoint2 = True) Then
            chkPoint2.Checked = True
        Else
            chkPoint2.Checked = False
        End If


        ' DiagramButton follows respOptZ, the same rule that chkOptZ_Click applies.
        If (GlobalStipla.dnvG.respOptZ = True) Then
            DiagramButton.Enabled = True
        Else
            DiagramButton.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' Runs the girder calculation on GlobalStipla.dnvG, repaints every open form, and then decides
    ''' whether chkOptZ and chkPoint2 can be used. Each input handler ends here after writing its
    ''' value, so the model must be updated before this call.
    ''' </summary>
    Public Sub UpdateCalc()

        '=============================
        'Call calculations
        GirderCalculator.Calc(GlobalStipla.dnvG)

        'Update other form
        For Each frm As Form In Application.OpenForms
            ' Refresh forces an immediate repaint of each open form and its child controls,
            ' including this form and any modeless result windows.
            frm.Refresh()
        Next


        ' Codes 0 and 2 include DNV-RP and allow z* optimisation when the girder is continuous;
        ' codes 1 and 5 lock both options. Any other code matches no case and leaves the enabled
        ' state as it was.
        Select Case GlobalStipla.dnvG.respCalc

            Case 0, 2 ' Enable calculation ---------------------------------------------

                'DNV-RP (in combo)  mulig endre beregningsgrunnlaget

                If GlobalStipla.dnvG.respGirdCont = True Then

                    ' chkOptZ.Checked is set from respOptZ on every pass, so whenever the box is
                    ' enabled it shows the stored flag.
                    chkOptZ.Enabled = True
                    If GlobalStipla.dnvG.respOptZ = True Then
                        chkOptZ.Checked = True
                    Else
                        chkOptZ.Checked = False
                    End If

                    chkPoint2.Enabled = True

                Else

                    '  girder not continous
                    chkOptZ.Enabled = False
                    ' When the girder is not continuous neither option is offered, but respOptZ
                    ' and respPoint2 keep their stored values.
                    chkPoint2.Enabled = False

                End If

            Case 1, 5 ' Not possible to change calculation ---------------------------------------------

                ' DNV-os and doing recalc	
                chkOptZ.Enabled = False
                chkPoint2.Enabled = False

        End Select

        ' This block runs after the Select and replaces the chkPoint2.Enabled value chosen there.
        ' As a result, chkPoint2 ends up enabled whenever respGirdCont is True, whatever respCalc
        ' holds.
        If GlobalStipla.dnvG.respGirdCont = True Then

            chkPoint2.Enabled = True

        Else
            chkPoint2.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' Stores the chosen girder profile and recalculates. SelectionChangeCommitted is raised only
    ''' by user selection, so rebuilding the items in WriteInput does not reach this handler.
    ''' </summary>
    Private Sub cboGirder_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboGirder.SelectionChangeCommitted
        'uses SelectionChangeCommitted instead of SelectedChanged because event order changed in .NET 4 results

        If Initializing = True Then Exit Sub

        ' SelectedIndex is used as a direct index into ProfListSteel, so the combo items must stay
        ' in list order, as WriteInput builds them.
        GlobalProfile.ProfGgird = GlobalProfile.ProfListSteel.Item(cboGirder.SelectedIndex)

        UpdateCalc()

    End Sub


    Private Sub GroupBox1_Enter(sender As Object, e As EventArgs) Handles GroupBox1.Enter

    End Sub

    Private Sub cboGirder_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboGirder.SelectedIndexChanged

    End Sub

    Private Sub cboStiffener_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboStiffener.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Same flow as the girder combo, but it stores the selection as the stiffener profile.
    ''' </summary>
    Private Sub cboStiffener_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboStiffener.SelectionChangeCommitted

        'uses SelectionChangeCommitted instead of SelectedChanged because event order changed in .NET 4 results

        If Initializing = True Then Exit Sub

        ' This relies on the same index-to-list correspondence as the girder combo.
        GlobalProfile.ProfGstiff = GlobalProfile.ProfListSteel.Item(cboStiffener.SelectedIndex)

        UpdateCalc()

    End Sub

    ''' <summary>
    ''' Opens the profile editor as a modal dialog. Prof is saved in ProfBu and ProfListSteel is
    ''' copied into ProfListSteelbu first, so Cancel can put both back. On OK the handler clears
    ''' ResultsOK, recalculates and rebuilds the form, because the list and the selected profiles
    ''' may have changed.
    ''' </summary>
    Private Sub btnGirder_Click(sender As Object, e As EventArgs) Handles btnGirder.Click
        Dim result As DialogResult

        'Back up
        GlobalProfile.ProfBu = GlobalProfile.Prof
        GlobalProfile.ProfListSteelbu.Clear()
        ' AddRange copies the list's entries, so the backup keeps the original entries in their
        ' original order even if the editor adds, removes or reorders items in ProfListSteel.
        GlobalProfile.ProfListSteelbu.AddRange(GlobalProfile.ProfListSteel)

        Dim frmProfile As Profile.frmProfile = New Profile.frmProfile()
        result = frmProfile.ShowDialog(Me)
        frmProfile.Dispose()

        If result = DialogResult.OK Then

            ' Only an accepted dialog clears ResultsOK; Cancel leaves it as it was.
            ResultsOK = False
            'Refresh the result values and input values
            UpdateCalc()

            'Update form values
            WriteInput()

        ElseIf result = DialogResult.Cancel Then

            'restore previous
            GlobalProfile.Prof = GlobalProfile.ProfBu
            ' Clear followed by AddRange restores the contents of the same list object, so
            ' anything holding a reference to ProfListSteel sees the restored items. A dialog
            ' result other than OK or Cancel keeps whatever the editor left.
            GlobalProfile.ProfListSteel.Clear()
            GlobalProfile.ProfListSteel.AddRange(GlobalProfile.ProfListSteelbu)
        End If
    End Sub

    ''' <summary>
    ''' Same backup and restore flow as btnGirder_Click; both buttons open the same profile editor
    ''' and work on the same shared list.
    ''' </summary>
    Private Sub btnStiffener_Click(sender As Object, e As EventArgs) Handles btnStiffener.Click
        Dim result As DialogResult

        'Back up
        GlobalProfile.ProfBu = GlobalProfile.Prof
        GlobalProfile.ProfListSteelbu.Clear()
        GlobalProfile.ProfListSteelbu.AddRange(GlobalProfile.ProfListSteel)


        Dim frmProfile As Profile.frmProfile = New Profile.frmProfile()
        result = frmProfile.ShowDialog(Me)
        frmProfile.Dispose()

        If result = DialogResult.OK Then

            ResultsOK = False
            'Refresh the result values and input values
            UpdateCalc()

            'Update form values
            WriteInput()

        ElseIf result = DialogResult.Cancel Then

            'restore previous
            GlobalProfile.Prof = GlobalProfile.ProfBu
            GlobalProfile.ProfListSteel.Clear()
            GlobalProfile.ProfListSteel.AddRange(GlobalProfile.ProfListSteelbu)

        End If
    End Sub


    ''' <summary>
    ''' Opens the continuous/sniped girder dialog as a modal dialog. The current dnvG is held in
    ''' rGrd and assigned back on Cancel, then recalculated. On OK only UpdateCalc runs, with no
    ''' WriteInput, so this form's text boxes are not reloaded from the model.
    ''' </summary>
    Private Sub btnCont_Click(sender As Object, e As EventArgs) Handles btnCont.Click
        Dim result As DialogResult

        'Backup result
        Dim rGrd As sStipla = GlobalStipla.dnvG

        'Create frmDnvGgird instance
        Dim frmDnvGgird As New frmDnvGgird()

        'Show dialog and get result
        result = frmDnvGgird.ShowDialog(Me)
        frmDnvGgird.Dispose()

        ' Any result other than OK or Cancel keeps what the dialog wrote into dnvG.
        If result = DialogResult.OK Then

            ResultsOK = False

            'Refresh the result values and input values
            UpdateCalc()

        ElseIf result = DialogResult.Cancel Then

            'restore previous values
            GlobalStipla.dnvG = rGrd
            UpdateCalc()

        End If
    End Sub

    Private Sub L1Box_TextChanged(sender As Object, e As EventArgs) Handles L1Box.TextChanged

    End Sub


    Private Sub txtProj_TextChanged(sender As Object, e As EventArgs) Handles txtProj.TextChanged

    End Sub

    ''' <summary>
    ''' Project and id text are stored exactly as typed, with no checks, and a recalculation
    ''' follows.
    ''' </summary>
    Private Sub txtProj_Validated(sender As Object, e As EventArgs) Handles txtProj.Validated

        'Text
        GlobalStipla.dnvG.proj = txtProj.Text

        UpdateCalc()

    End Sub

    Private Sub txtId_TextChanged(sender As Object, e As EventArgs) Handles txtId.TextChanged

    End Sub

    Private Sub txtId_Validated(sender As Object, e As EventArgs) Handles txtId.Validated

        'Text
        GlobalStipla.dnvG.id = txtId.Text

        UpdateCalc()

    End Sub


    Private Sub cboMat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboMat.SelectedIndexChanged


    End Sub

    Private Sub cboMat_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboMat.SelectionChangeCommitted

        'uses SelectionChangeCommitted instead of SelectedChanged because event order changed in .NET 4 results
        If Initializing = True Then Exit Sub

        'Select correct material
        GlobalStipla.dnvG.Mat.MatData = GlobalMaterial.MatSteelData.Item(CStr(cboMat.SelectedValue))
        ' The calculation gives Mat.fyk of the new grade that the box shows
        UpdateCalc()

        If (GlobalStipla.dnvG.Mat.MatData.NameStandard.Contains("User")) Then
            ' Only fyk can be changed if user defined material
            txtfyk.Enabled = True
            txtfyk.Text = GlobalStipla.dnvG.Mat.Userfyk

        Else
            txtfyk.Enabled = False
            txtfyk.Text = Format(GlobalStipla.dnvG.Mat.fyk, "#0")

        End If

    End Sub
    ''' <summary>
    ''' Every numeric box follows the same pattern: parse the text, check the range, round to the
    ''' display format, parse the rounded text back, and only then store the value. A failed parse
    ''' or an out-of-range value shows a message, returns focus to the box and leaves the stored
    ''' value unchanged.
    ''' </summary>
    Private Sub L1Box_Validated(sender As Object, e As EventArgs) Handles L1Box.Validated
        Dim tb As TextBox
        Dim l1 As Single

        'Set object
        tb = L1Box

        Try
            l1 = CSng(convertDecimal(tb.Text))
            ' Lengths below 50 mm are rejected. The text stays as typed, so the box shows a value
            ' the model does not hold until a valid one is entered.
            If l1 < 50.0 Then
                MessageBox.Show(" Input >= 50 ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                tb.Focus()
                Exit Sub
            End If
            ' Rounding through the text keeps the model equal to the display: 1234.6 becomes
            ' "1235" and is stored as 1235.
            tb.Text = Format(l1, "#0") 'Check that format 0 of the number after validated
            l1 = CSng(tb.Text)
        Catch ex As Exception
            ' Any exception raised in the Try block arrives here, including a failed CSng on text
            ' that is not a number.
            MsgBox(" You Must Enter a numeric number ")
            tb.Focus()
            Exit Sub
        End Try

        GlobalStipla.dnvG.l1 = l1

        UpdateCalc()

    End Sub

    Private Sub L2Box_TextChanged(sender As Object, e As EventArgs) Handles L2Box.TextChanged

    End Sub

    ''' <summary>
    ''' Same rules as L1. LpBox_Validated checks lp against l1 + l2, but changing L1 or L2 does not
    ''' recheck the stored lp.
    ''' </summary>
    Private Sub L2Box_Validated(sender As Object, e As EventArgs) Handles L2Box.Validated
        Dim tb As TextBox
        Dim l2 As Single

        'Set object
        tb = L2Box

        Try
            l2 = CSng(convertDecimal(tb.Text))
            If l2 < 50.0 Then
                MessageBox.Show(" Input >= 50 ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                tb.Focus()
                Exit Sub
            End If
            tb.Text = Format(l2, "#0") 'Check that format 0 of the number after validated
            l2 = CSng(tb.Text)
        Catch ex As Exception
            MsgBox(" You Must Enter a numeric number ")
            tb.Focus()
            Exit Sub
        End Try

        GlobalStipla.dnvG.l2 = l2

        UpdateCalc()

    End Sub

    Private Sub LgBox_TextChanged(sender As Object, e As EventArgs) Handles LgBox.TextChanged

    End Sub
    ''' <summary>
    ''' Same parse, minimum of 50 mm and whole-number rounding as L1, stored in lg.
    ''' </summary>
    Private Sub LgBox_Validated(sender As Object, e As EventArgs) Handles LgBox.Validated
        Dim tb As TextBox
        Dim lg As Single

        'Set object
        tb = LgBox

        Try
            lg = CSng(convertDecimal(tb.Text))
            If lg < 50.0 Then
                MessageBox.Show(" Input >= 50 ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                tb.Focus()
                Exit Sub
            End If
            tb.Text = Format(lg, "#0") 'Check that format 0 of the number after validated
            lg = CSng(tb.Text)
        Catch ex As Exception
            MsgBox(" You Must Enter a numeric number ")
            tb.Focus()
            Exit Sub
        End Try

        GlobalStipla.dnvG.lg = lg

        UpdateCalc()


    End Sub

    Private Sub LpBox_TextChanged(sender As Object, e As EventArgs) Handles LpBox.TextChanged

    End Sub

    Private Sub LtBox_TextChanged(sender As Object, e As EventArgs) Handles LtBox.TextChanged

    End Sub

    ''' <summary>
    ''' This box can be edited only while chkLgt0 is unchecked, because it is disabled otherwise. A
    ''' value typed here is overwritten with GlobalParameter.lgto when chkLgt0 is checked later.
    ''' </summary>
    Private Sub LtBox_Validated(sender As Object, e As EventArgs) Handles LtBox.Validated
        Dim tb As TextBox
        Dim lt As Single

        'Set object
        tb = LtBox

        Try
            lt = CSng(convertDecimal(tb.Text))
            If lt < 50.0 Then
                MessageBox.Show(" Input >= 50 ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                tb.Focus()
                Exit Sub
            End If
            tb.Text = Format(lt, "#0") 'Check that format 0 of the number after validated
            lt = CSng(tb.Text)
        Catch ex As Exception
            MsgBox(" You Must Enter a numeric number ")
            tb.Focus()
            Exit Sub
        End Try

        GlobalStipla.dnvG.lt = lt

        UpdateCalc()
    End Sub

    Private Sub SBox_TextChanged(sender As Object, e As EventArgs) Handles SBox.TextChanged

    End Sub

    ''' <summary>
    ''' Same 50 mm minimum and whole-number rounding, stored in s.
    ''' </summary>
    Private Sub SBox_Validated(sender As Object, e As EventArgs) Handles SBox.Validated
        Dim tb As TextBox
        Dim s As Single

        'Set object
        tb = SBox

        Try
            s = CSng(convertDecimal(tb.Text))
            If s < 50.0 Then
                MessageBox.Show(" Input >= 50 ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                tb.Focus()
                Exit Sub
            End If
            tb.Text = Format(s, "#0") 'Check that format 0 of the number after validated
            s = CSng(tb.Text)
        Catch ex As Exception
            MsgBox(" You Must Enter a numeric number ")
            tb.Focus()
            Exit Sub
        End Try

        GlobalStipla.dnvG.s = s

        UpdateCalc()

    End Sub

    Private Sub TBox_TextChanged(sender As Object, e As EventArgs) Handles TBox.TextChanged

    End Sub

    ''' <summary>
    ''' t has a minimum of 1 mm and keeps one decimal.
    ''' </summary>
    Private Sub TBox_Validated(sender As Object, e As EventArgs) Handles TBox.Validated
        Dim tb As TextBox
        Dim t As Single

        'Set object
        tb = TBox

        Try
            t = CSng(convertDecimal(tb.Text))
            ' The lower bound here is 1 rather than the 50 used for the lengths.
            If t < 1.0 Then
                MessageBox.Show(" Input >= 1  ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                tb.Focus()
                Exit Sub
            End If
            ' 12.34 becomes "12.3" and is stored as 12.3.
            tb.Text = Format(t, "#0.0") 'Check that format 0 of the number after validated
            t = CSng(tb.Text)
        Catch ex As Exception
            MsgBox(" You Must Enter a numeric number ")
            tb.Focus()
            Exit Sub
        End Try

        GlobalStipla.dnvG.t = t

        UpdateCalc()
        ' fyk is shown again after the recalculation, so the box reflects Mat.fyk as it stands
        ' after the calculation with the new thickness.
        txtfyk.Text = Format(GlobalStipla.dnvG.Mat.fyk, "#0")

    End Sub

    Private Sub txt30_TextChanged(sender As Object, e As EventArgs)

    End Sub


    ''' <summary>
    ''' The KeyDown handlers let Enter and the arrow keys move through the boxes in a fixed ring.
    ''' For geometry the ring is T, L1, L2, Lg, Lp, Lt, s and back to T, with Up reversing the
    ''' direction.
    ''' </summary>
    Private Sub L1Box_KeyDown(sender As Object, e As KeyEventArgs) Handles L1Box.KeyDown
        Select Case e.KeyCode
            Case Keys.Down, Keys.Enter
                ' SuppressKeyPress keeps Enter and Down from also being processed as a key press
                ' by the text box. Moving focus then raises Validated on the box being left.
                e.SuppressKeyPress = True
                L2Box.Focus()
            Case Keys.Up
                TBox.Focus()
        End Select
    End Sub

    Private Sub L2Box_KeyDown(sender As Object, e As KeyEventArgs) Handles L2Box.KeyDown
        Select Case e.KeyCode
            Case Keys.Down, Keys.Enter
                e.SuppressKeyPress = True
                LgBox.Focus()
            Case Keys.Up
                L1Box.Focus()
        End Select
    End Sub

    Private Sub LgBox_KeyDown(sender As Object, e As KeyEventArgs) Handles LgBox.KeyDown
        Select Case e.KeyCode
            Case Keys.Down, Keys.Enter
                e.SuppressKeyPress = True
                LpBox.Focus()
            Case Keys.Up
                L2Box.Focus()
        End Select
    End Sub


    Private Sub LpBox_KeyDown(sender As Object, e As KeyEventArgs) Handles LpBox.KeyDown
        Select Case e.KeyCode
            Case Keys.Down, Keys.Enter
                e.SuppressKeyPress = True
                ' LtBox is skipped while it is disabled, because a disabled control cannot take
                ' focus.
                If (LtBox.Enabled = False) Then
                    SBox.Focus()
                Else
                    LtBox.Focus()
                End If


            Case Keys.Up
                LgBox.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Besides being a number, lp must be at least the stored l1 + l2. With l1 = 800 and l2 = 700,
    ''' any lp below 1500 is rejected.
    ''' </summary>
    Private Sub LpBox_Validated(sender As Object, e As EventArgs) Handles LpBox.Validated
        Dim tb As TextBox
        Dim lp As Single

        'Set object
        tb = LpBox

        Try
            lp = CSng(convertDecimal(tb.Text))
            ' The bound uses the values already in the model, not the text currently in L1Box and
            ' L2Box.
            If lp < (GlobalStipla.dnvG.l1 + GlobalStipla.dnvG.l2) Then
                MessageBox.Show(" Input >= L1+L2 ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                tb.Focus()
                Exit Sub
            End If
            tb.Text = Format(lp, "#0") 'Check that format 0 of the number after validated
            lp = CSng(tb.Text)
        Catch ex As Exception
            MsgBox(" You Must Enter a numeric number ")
            tb.Focus()
            Exit Sub
        End Try

        GlobalStipla.dnvG.lp = lp

        UpdateCalc()
    End Sub

    Private Sub LtBox_KeyDown(sender As Object, e As KeyEventArgs) Handles LtBox.KeyDown
        Select Case e.KeyCode
            Case Keys.Down, Keys.Enter
                e.SuppressKeyPress = True
                SBox.Focus()
            Case Keys.Up
                LpBox.Focus()
        End Select
    End Sub

    Private Sub SBox_KeyDown(sender As Object, e As KeyEventArgs) Handles SBox.KeyDown
        Select Case e.KeyCode
            Case Keys.Down, Keys.Enter
                e.SuppressKeyPress = True
                TBox.Focus()
            Case Keys.Up
                ' This mirrors the Down path from LpBox, skipping the locked LtBox.
                If (LtBox.Enabled = False) Then
                    LpBox.Focus()
                Else
                    LtBox.Focus()
                End If

        End Select
    End Sub
    Private Sub TBox_KeyDown(sender As Object, e As KeyEventArgs) Handles TBox.KeyDown
        Select Case e.KeyCode
            Case Keys.Down, Keys.Enter
                e.SuppressKeyPress = True
                L1Box.Focus()
            Case Keys.Up
                SBox.Focus()
        End Select

    End Sub

    ''' <summary>
    ''' In detailed mode the stress ring runs Sigx1 to Sigx3, then Sigy1 to Sigy3, then Tau1 to
    ''' Tau3, then P2, and back to Sigx1.
    ''' </summary>
    Private Sub Sigx1Box_KeyDown(sender As Object, e As KeyEventArgs) Handles Sigx1Box.KeyDown
        Select Case e.KeyCode
            Case Keys.Down, Keys.Enter
                e.SuppressKeyPress = True
                Sigx2Box.Focus()
            Case Keys.Up
                P2Box.Focus()
        End Select
    End Sub

    Private Sub Sigx2Box_KeyDown(sender As Object, e As KeyEventArgs) Handles Sigx2Box.KeyDown
        ' Boxes whose navigation depends on chkStress choose their neighbours by mode. In compact
        ' mode only the point 2 boxes are visible, so the ring shrinks to Sigx2, Sigy2, Tau2 and
        ' P2.
        If (chkStress.Checked = True) Then
            Select Case e.KeyCode
                Case Keys.Down, Keys.Enter
                    e.SuppressKeyPress = True
                    Sigx3Box.Focus()
                Case Keys.Up
                    Sigx1Box.Focus()
            End Select
        Else
            Select Case e.KeyCode
                Case Keys.Down, Keys.Enter
                    e.SuppressKeyPress = True
                    Sigy2Box.Focus()
                Case Keys.Up
                    P2Box.Focus()
            End Select
        End If
    End Sub

    Private Sub Sigx3Box_TextChanged(sender As Object, e As EventArgs) Handles Sigx3Box.TextChanged

    End Sub

    Private Sub Sigx3Box_KeyDown(sender As Object, e As KeyEventArgs) Handles Sigx3Box.KeyDown
        Select Case e.KeyCode
            Case Keys.Down, Keys.Enter
                e.SuppressKeyPress = True
                Sigy1Box.Focus()
            Case Keys.Up
                Sigx2Box.Focus()
        End Select
    End Sub

    Private Sub Sigy1Box_TextChanged(sender As Object, e As EventArgs) Handles Sigy1Box.TextChanged

    End Sub

    Private Sub Sigy1Box_KeyDown(sender As Object, e As KeyEventArgs) Handles Sigy1Box.KeyDown
        Select Case e.KeyCode
            Case Keys.Down, Keys.Enter
                e.SuppressKeyPress = True
                Sigy2Box.Focus()
            Case Keys.Up
                Sigx3Box.Focus()
        End Select
    End Sub

    Private Sub Sigy2Box_TextChanged(sender As Object, e As EventArgs) Handles Sigy2Box.TextChanged

    End Sub

    Private Sub Sigy2Box_KeyDown(sender As Object, e As KeyEventArgs) Handles Sigy2Box.KeyDown
        If (chkStress.Checked = True) Then
            Select Case e.KeyCode
                Case Keys.Down, Keys.Enter
                    e.SuppressKeyPress = True
                    Sigy3Box.Focus()
                Case Keys.Up
                    Sigy1Box.Focus()
            End Select
        Else
            Select Case e.KeyCode
                Case Keys.Down, Keys.Enter
                    e.SuppressKeyPress = True
                    Tau2Box.Focus()
                Case Keys.Up
                    Sigx2Box.Focus()
            End Select
        End If
    End Sub

    Private Sub Sigy3Box_TextChanged(sender As Object, e As EventArgs) Handles Sigy3Box.TextChanged

    End Sub

    Private Sub Sigy3Box_KeyDown(sender As Object, e As KeyEventArgs) Handles Sigy3Box.KeyDown
        Select Case e.KeyCode
            Case Keys.Down, Keys.Enter
                e.SuppressKeyPress = True
                Tau1Box.Focus()
            Case Keys.Up
                Sigy2Box.Focus()
        End Select
    End Sub

    Private Sub Tau1Box_KeyDown(sender As Object, e As KeyEventArgs) Handles Tau1Box.KeyDown
        Select Case e.KeyCode
            Case Keys.Down, Keys.Enter
                e.SuppressKeyPress = True
                Tau2Box.Focus()
            Case Keys.Up
                Sigy3Box.Focus()
        End Select
    End Sub

    Private Sub Tau2Box_TextChanged(sender As Object, e As EventArgs) Handles Tau2Box.TextChanged

    End Sub

    Private Sub Tau2Box_KeyDown(sender As Object, e As KeyEventArgs) Handles Tau2Box.KeyDown
        If (chkStress.Checked = True) Then
            Select Case e.KeyCode
                Case Keys.Down, Keys.Enter
                    e.SuppressKeyPress = True
                    Tau3Box.Focus()
                Case Keys.Up
                    Tau1Box.Focus()
            End Select
        Else
            Select Case e.KeyCode
                Case Keys.Down, Keys.Enter
                    e.SuppressKeyPress = True
                    P2Box.Focus()
                Case Keys.Up
                    Sigy2Box.Focus()
            End Select
        End If
    End Sub

    Private Sub Tau3Box_TextChanged(sender As Object, e As EventArgs) Handles Tau3Box.TextChanged

    End Sub

    Private Sub Tau3Box_KeyDown(sender As Object, e As KeyEventArgs) Handles Tau3Box.KeyDown
        Select Case e.KeyCode
            Case Keys.Down, Keys.Enter
                e.SuppressKeyPress = True
                P2Box.Focus()
            Case Keys.Up
                Tau2Box.Focus()
        End Select
    End Sub

    Private Sub P2Box_TextChanged(sender As Object, e As EventArgs) Handles P2Box.TextChanged

    End Sub

    ''' <summary>
    ''' P2 closes both rings: it leads to Sigx1 in detailed mode and to Sigx2 in compact mode.
    ''' </summary>
    Private Sub P2Box_KeyDown(sender As Object, e As KeyEventArgs) Handles P2Box.KeyDown
        If (chkStress.Checked = True) Then
            Select Case e.KeyCode
                Case Keys.Down, Keys.Enter
                    e.SuppressKeyPress = True
                    Sigx1Box.Focus()
                Case Keys.Up
                    Tau3Box.Focus()
            End Select
        Else
            Select Case e.KeyCode
                Case Keys.Down, Keys.Enter
                    e.SuppressKeyPress = True
                    Sigx2Box.Focus()
                Case Keys.Up
                    Tau2Box.Focus()
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Stresses have no range check, so zero and negative values are accepted. They keep one
    ''' decimal, so -85.26 becomes "-85.3" and is stored as -85.3.
    ''' </summary>
    Private Sub Sigx1Box_Validated(sender As Object, e As EventArgs) Handles Sigx1Box.Validated
        Dim tb As TextBox
        Dim uf As Single

        'Set object
        tb = Sigx1Box

        Try
            uf = CSng(convertDecimal(tb.Text))
            ' The rounded text is parsed back so the stored value matches what is shown.
            tb.Text = Format(uf, "#0.0") 'Check that format 0 of the number after validated
            uf = CSng(tb.Text)
        Catch ex As Exception
            MsgBox(" You Must Enter a numeric number ")
            tb.Focus()
            Exit Sub
        End Try

        GlobalStipla.dnvG.sigx1 = uf

        UpdateCalc()

    End Sub

    Private Sub Sigx2Box_Validated(sender As Object, e As EventArgs) Handles Sigx2Box.Validated
        Dim tb As TextBox
        Dim uf As Single

        'Set object
        tb = Sigx2Box

        Try
            uf = CSng(convertDecimal(tb.Text))
            tb.Text = Format(uf, "#0.0") 'Check that format 0 of the number after validated
            uf = CSng(tb.Text)
        Catch ex As Exception
            MsgBox(" You Must Enter a numeric number ")
            tb.Focus()
            Exit Sub
        End Try

        GlobalStipla.dnvG.sigx2 = uf

        UpdateCalc()

    End Sub

    Private Sub Sigx3Box_Validated(sender As Object, e As EventArgs) Handles Sigx3Box.Validated
        Dim tb As TextBox
        Dim uf As Single

        'Set object
        tb = Sigx3Box

        Try
            uf = CSng(convertDecimal(tb.Text))
            tb.Text = Format(uf, "#0.0") 'Check that format 0 of the number after validated
            uf = CSng(tb.Text)
        Catch ex As Exception
            MsgBox(" You Must Enter a numeric number ")
            tb.Focus()
            Exit Sub
        End Try

        GlobalStipla.dnvG.sigx3 = uf

        UpdateCalc()

    End Sub

    Private Sub Sigy1Box_Validated(sender As Object, e As EventArgs) Handles Sigy1Box.Validated
        Dim tb As TextBox
        Dim uf As Single

        'Set object
        tb = Sigy1Box

        Try
            uf = CSng(convertDecimal(tb.Text))
            tb.Text = Format(uf, "#0.0") 'Check that format 0 of the number after validated
            uf = CSng(tb.Text)
        Catch ex As Exception
            MsgBox(" You Must Enter a numeric number ")
            tb.Focus()
            Exit Sub
        End Try

        GlobalStipla.dnvG.sigy1 = uf

        UpdateCalc()

    End Sub

    Private Sub Sigy2Box_Validated(sender As Object, e As EventArgs) Handles Sigy2Box.Validated
        Dim tb As TextBox
        Dim uf As Single

        'Set object
        tb = Sigy2Box

        Try
            uf = CSng(convertDecimal(tb.Text))
            tb.Text = Format(uf, "#0.0") 'Check that format 0 of the number after validated
            uf = CSng(tb.Text)
        Catch ex As Exception
            MsgBox(" You Must Enter a numeric number ")
            tb.Focus()
            Exit Sub
        End Try

        GlobalStipla.dnvG.sigy2 = uf

        UpdateCalc()

    End Sub

    Private Sub Sigy3Box_Validated(sender As Object, e As EventArgs) Handles Sigy3Box.Validated
        Dim tb As TextBox
        Dim uf As Single

        'Set object
        tb = Sigy3Box

        Try
            uf = CSng(convertDecimal(tb.Text))
            tb.Text = Format(uf, "#0.0") 'Check that format 0 of the number after validated
            uf = CSng(tb.Text)
        Catch ex As Exception
            MsgBox(" You Must Enter a numeric number ")
            tb.Focus()
            Exit Sub
        End Try

        GlobalStipla.dnvG.sigy3 = uf

        UpdateCalc()

    End Sub

    Private Sub Tau1Box_Validated(sender As Object, e As EventArgs) Handles Tau1Box.Validated
        Dim tb As TextBox
        Dim uf As Single

        tb = Tau1Box

        Try
            uf = CSng(convertDecimal(tb.Text))
            tb.Text = Format(uf, "#0.0") 'Check that format 0 of the number after validated
            uf = CSng(tb.Text)
        Catch ex As Exception
            MsgBox(" You Must Enter a numeric number ")
            tb.Focus()
            Exit Sub
        End Try

        GlobalStipla.dnvG.tau1 = uf

        UpdateCalc()

    End Sub

    Private Sub Tau2Box_Validated(sender As Object, e As EventArgs) Handles Tau2Box.Validated
        Dim tb As TextBox
        Dim uf As Single

        tb = Tau2Box

        Try
            uf = CSng(convertDecimal(tb.Text))
            tb.Text = Format(uf, "#0.0") 'Check that format 0 of the number after validated
            uf = CSng(tb.Text)
        Catch ex As Exception
            MsgBox(" You Must Enter a numeric number ")
            tb.Focus()
            Exit Sub
        End Try

        GlobalStipla.dnvG.tau2 = uf

        UpdateCalc()

    End Sub

    Private Sub Tau3Box_Validated(sender As Object, e As EventArgs) Handles Tau3Box.Validated
        Dim tb As TextBox
        Dim uf As Single

        tb = Tau3Box

        Try
            uf = CSng(convertDecimal(tb.Text))
            tb.Text = Format(uf, "#0.0") 'Check that format 0 of the number after validated
            uf = CSng(tb.Text)
        Catch ex As Exception
            MsgBox(" You Must Enter a numeric number ")
            tb.Focus()
            Exit Sub
        End Try

        GlobalStipla.dnvG.tau3 = uf

        UpdateCalc()

    End Sub


    ''' <summary>
    ''' pd keeps three decimals and any sign: 0.12345 becomes "0.123". btnPd flips the sign of the
    ''' stored value.
    ''' </summary>
    Private Sub P2Box_Validated(sender As Object, e As EventArgs) Handles P2Box.Validated
        Dim tb As TextBox
        Dim uf As Single

        'Set object
        tb = P2Box

        Try
            uf = CSng(convertDecimal(tb.Text))
            tb.Text = Format(uf, "#0.000") 'Check that format 0 of the number after validated
            uf = CSng(tb.Text)
        Catch ex As Exception
            MsgBox(" You Must Enter a numeric number ")
            tb.Focus()
            Exit Sub
        End Try

        GlobalStipla.dnvG.p2 = uf

        UpdateCalc()

    End Sub

    ''' <summary>
    ''' Moments are in kNm with three decimals, and any sign is accepted. The form's label defines
    ''' positive as tension in the plate flange.
    ''' </summary>
    Private Sub M1Box_Validated(sender As Object, e As EventArgs) Handles M1Box.Validated
        Dim tb As TextBox
        Dim uf As Single

        'Set object
        tb = M1Box

        Try
            uf = CSng(convertDecimal(tb.Text))
            tb.Text = Format(uf, "#0.000") 'Check that format 0 of the number after validated
            uf = CSng(tb.Text)
        Catch ex As Exception
            MsgBox(" You Must Enter a numeric number ")
            tb.Focus()
            Exit Sub
        End Try

        GlobalStipla.dnvG.Mg1 = uf

        UpdateCalc()

    End Sub
    Private Sub M2Box_Validated(sender As Object, e As EventArgs) Handles M2Box.Validated
        Dim tb As TextBox
        Dim uf As Single

        'Set object
        tb = M2Box

        Try
            uf = CSng(convertDecimal(tb.Text))
            tb.Text = Format(uf, "#0.000") 'Check that format 0 of the number after validated
            uf = CSng(tb.Text)
        Catch ex As Exception
            MsgBox(" You Must Enter a numeric number ")
            tb.Focus()
            Exit Sub
        End Try

        GlobalStipla.dnvG.Mg2 = uf

        UpdateCalc()

    End Sub

    Private Sub M3Box_Validated(sender As Object, e As EventArgs) Handles M3Box.Validated
        Dim tb As TextBox
        Dim uf As Single

        'Set object
        tb = M3Box

        Try
            uf = CSng(convertDecimal(tb.Text))
            tb.Text = Format(uf, "#0.000") 'Check that format 0 of the number after validated
            uf = CSng(tb.Text)
        Catch ex As Exception
            MsgBox(" You Must Enter a numeric number ")
            tb.Focus()
            Exit Sub
        End Try

        GlobalStipla.dnvG.Mg3 = uf

        UpdateCalc()

    End Sub


    ''' <summary>
    ''' The moment boxes form their own ring, M1 to M2 to M3 and back to M1.
    ''' </summary>
    Private Sub M1Box_KeyDown(sender As Object, e As KeyEventArgs) Handles M1Box.KeyDown
        Select Case e.KeyCode
            Case Keys.Down, Keys.Enter
                e.SuppressKeyPress = True
                M2Box.Focus()
            Case Keys.Up
                M3Box.Focus()
        End Select
    End Sub

    Private Sub M2Box_KeyDown(sender As Object, e As KeyEventArgs) Handles M2Box.KeyDown
        Select Case e.KeyCode
            Case Keys.Down, Keys.Enter
                e.SuppressKeyPress = True
                M3Box.Focus()
            Case Keys.Up
                M1Box.Focus()
        End Select
    End Sub

    Private Sub M3Box_KeyDown(sender As Object, e As KeyEventArgs) Handles M3Box.KeyDown
        Select Case e.KeyCode
            Case Keys.Down, Keys.Enter
                e.SuppressKeyPress = True
                M1Box.Focus()
            Case Keys.Up
                M2Box.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Flips the sign of pd, so 0.125 becomes -0.125. The box is written directly because the value
    ''' was already accepted. Setting Text does not raise Validated, so the recalculation is started
    ''' here.
    ''' </summary>
    Private Sub btnPd_Click(sender As Object, e As EventArgs) Handles btnPd.Click
        GlobalStipla.dnvG.p2 = -GlobalStipla.dnvG.p2
        P2Box.Text = Format(GlobalStipla.dnvG.p2, "#0.000")
        UpdateCalc()
    End Sub

    Private Sub M1Box_TextChanged(sender As Object, e As EventArgs) Handles M1Box.TextChanged

    End Sub

    Private Sub M3Box_KeyPress(sender As Object, e As KeyPressEventArgs) Handles M3Box.KeyPress

    End Sub

    Private Sub M1Box_KeyPress(sender As Object, e As KeyPressEventArgs) Handles M1Box.KeyPress

    End Sub

    Private Sub M2Box_TextChanged(sender As Object, e As EventArgs) Handles M2Box.TextChanged

    End Sub

    ''' <summary>
    ''' Stores the continuous-stiffener flag and recalculates. WriteInput also reaches this handler whenever it
    ''' changes the box's state.
    ''' </summary>
    Private Sub chkContStiff_CheckedChanged(sender As Object, e As EventArgs) Handles chkContStiff.CheckedChanged

        If chkContStiff.Checked = True Then
            GlobalStipla.dnvG.respContstiff = True
        Else
            GlobalStipla.dnvG.respContstiff = False
        End If

        UpdateCalc()

    End Sub

    Private Sub chkContStiff_Click(sender As Object, e As EventArgs) Handles chkContStiff.Click

    End Sub

    Private Sub rbtBuckl_CheckedChanged(sender As Object, e As EventArgs) Handles rbtBuckl.CheckedChanged

    End Sub

    Private Sub rbtnYield_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnYield.CheckedChanged

    End Sub

    ''' <summary>
    ''' The radio buttons store respCalc in Click rather than CheckedChanged, so only a user click
    ''' changes the method; setting Checked in WriteInput does not.
    ''' </summary>
    Private Sub rbtnYield_Click(sender As Object, e As EventArgs) Handles rbtnYield.Click
        GlobalStipla.dnvG.respCalc = 1
        UpdateCalc()
    End Sub

    Private Sub chkOptZ_CheckedChanged(sender As Object, e As EventArgs) Handles chkOptZ.CheckedChanged

    End Sub

    ''' <summary>
    ''' Checking the box switches to the recommended length. UpdateCalc runs first so
    ''' GlobalParameter.lgto is computed from the current inputs, with respGirdLgt0 still False.
    ''' Then lt takes that value, the box is locked, and the final UpdateCalc runs with the new lt.
    ''' Unchecking unlocks the box and keeps the last lt.
    ''' </summary>
    Private Sub chkLgt0_CheckedChanged(sender As Object, e As EventArgs) Handles chkLgt0.CheckedChanged

        If (chkLgt0.Checked = True) Then
            ' This first calculation produces lgto before it is copied into lt.
            UpdateCalc()
            GlobalStipla.dnvG.respGirdLgt0 = True
            GlobalStipla.dnvG.lt = GlobalParameter.lgto
            LtBox.Text = Format(GlobalStipla.dnvG.lt, "#0")
            LtBox.Enabled = False
        Else
            GlobalStipla.dnvG.respGirdLgt0 = False
            LtBox.Enabled = True
        End If

        UpdateCalc()


    End Sub

    Private Sub GroupBox2_Enter(sender As Object, e As EventArgs) Handles GroupBox2.Enter

    End Sub

    ''' <summary>
    ''' Code 0 enables the z* and point 2 options in UpdateCalc when the girder is continuous.
    ''' </summary>
    Private Sub rbtBuckl_Click(sender As Object, e As EventArgs) Handles rbtBuckl.Click
        GlobalStipla.dnvG.respCalc = 0
        UpdateCalc()
    End Sub

    Private Sub rbtnBucklYield_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnBucklYield.CheckedChanged

    End Sub

    ''' <summary>
    ''' Code 2 is also the value WriteInput falls back to for any unrecognised code.
    ''' </summary>
    Private Sub rbtnBucklYield_Click(sender As Object, e As EventArgs) Handles rbtnBucklYield.Click
        GlobalStipla.dnvG.respCalc = 2
        UpdateCalc()
    End Sub

    ''' <summary>
    ''' Uses Click, so UpdateCalc assigning chkOptZ.Checked does not write the flag back. It toggles
    ''' DiagramButton by the same rule as WriteInput, then recalculates.
    ''' </summary>
    Private Sub chkOptZ_Click(sender As Object, e As EventArgs) Handles chkOptZ.Click

        ' Optimized girder 
        If (chkOptZ.Checked = True) Then
            GlobalStipla.dnvG.respOptZ = True
            DiagramButton.Enabled = True

        Else
            GlobalStipla.dnvG.respOptZ = False
            DiagramButton.Enabled = False
        End If

        UpdateCalc()
    End Sub
    Private Sub txtfyk_TextChanged(sender As Object, e As EventArgs) Handles txtfyk.TextChanged

    End Sub

    ''' <summary>
    ''' Handles user-typed fyk for whichever box raises the event, which is why the box is taken
    ''' from sender. Values below 50 MPa reset the box to 50 without storing anything, and that
    ''' value must be validated again to take effect.
    ''' </summary>
    Private Sub txtfyk_Validated(sender As Object, e As EventArgs) Handles txtfyk.Validated

        Dim tb As TextBox
        Dim fyk As Single

        'Set object
        tb = CType(sender, TextBox)

        Try
            'Convert textbox number to single number
            fyk = CSng(convertDecimal(tb.Text))

            'Chech if the value is outside range
            If fyk < 50.0 Then
                ' After this reset and Exit Sub, the model keeps its previous Userfyk.
                MessageBox.Show(" fyk >= 50 MPa ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                tb.Text = 50
                tb.Focus()
                Exit Sub
            End If

            'Format number
            tb.Text = Format(fyk, "#0")


        Catch ex As Exception
            MsgBox(" You Must Enter a positive number ")
            tb.Focus()
            Exit Sub
        End Try

        ' Unlike the other boxes, fyk is not parsed back from the rounded text. An input of 355.4
        ' is stored as 355.4 while the box shows 355.
        GlobalStipla.dnvG.Mat.Userfyk = fyk

        'Update data of the plate 
        UpdateCalc()

    End Sub

    ''' <summary>
    ''' Enter and Down move to L1Box, and Up moves to txtId.
    ''' </summary>
    Private Sub txtfyk_KeyDown(sender As Object, e As KeyEventArgs) Handles txtfyk.KeyDown

        Dim ii As Integer

        'Get index from tag
        ii = CInt(CType(sender, TextBox).Tag) ' convert tab to integer ( 1 - 10)

        Select Case e.KeyCode
            Case Keys.Enter, Keys.Down
                e.SuppressKeyPress = True 'avoids ding
                L1Box.Focus()

            Case Keys.Up
                txtId.Focus()
        End Select

    End Sub

    ''' <summary>
    ''' Each click opens a new modeless frmDnvPSZ. It stays open beside this form, and the Refresh
    ''' of all open forms in UpdateCalc repaints it after later changes.
    ''' </summary>
    Private Sub DiagramButton_Click(sender As Object, e As EventArgs) Handles DiagramButton.Click
        'Show diagram for Z


        Dim frm As New frmDnvPSZ
        frm.Show()

    End Sub

    ''' <summary>
    ''' Stores respDetailStress, shows or hides the point 1 and point 3 boxes, and recalculates.
    ''' Hidden values stay in the model. WriteInput also reaches this handler when it changes the
    ''' box's state.
    ''' </summary>
    Private Sub chkStress_CheckedChanged(sender As Object, e As EventArgs) Handles chkStress.CheckedChanged

        If (chkStress.Checked = True) Then
            GlobalStipla.dnvG.respDetailStress = True
            Sigx1Box.Visible = True
            Sigx3Box.Visible = True
            Sigy1Box.Visible = True
            Sigy3Box.Visible = True
            Tau1Box.Visible = True
            Tau3Box.Visible = True
        Else
            GlobalStipla.dnvG.respDetailStress = False
            Sigx1Box.Visible = False
            Sigx3Box.Visible = False
            Sigy1Box.Visible = False
            Sigy3Box.Visible = False
            Tau1Box.Visible = False
            Tau3Box.Visible = False
        End If

        UpdateCalc()


    End Sub


    Private Sub Sigx2Box_TextChanged(sender As Object, e As EventArgs) Handles Sigx2Box.TextChanged

    End Sub

    ''' <summary>
    ''' Stores the point 2 flag and recalculates on every state change, including changes made by
    ''' WriteInput.
    ''' </summary>
    Private Sub chkPoint2_CheckedChanged(sender As Object, e As EventArgs) Handles chkPoint2.CheckedChanged

        If chkPoint2.Checked = True Then
            GlobalStipla.dnvG.respPoint2 = True

        Else
            GlobalStipla.dnvG.respPoint2 = False
        End If


        UpdateCalc()
    End Sub

    Private Sub Label12_Click(sender As Object, e As EventArgs) Handles Label12.Click

    End Sub

    Private Sub rbtSimp_CheckedChanged(sender As Object, e As EventArgs) Handles rbtSimp.CheckedChanged

    End Sub

    ''' <summary>
    ''' Code 5, like code 1, locks chkOptZ in UpdateCalc.
    ''' </summary>
    Private Sub rbtSimp_Click(sender As Object, e As EventArgs) Handles rbtSimp.Click
        GlobalStipla.dnvG.respCalc = 5
        UpdateCalc()
    End Sub

    Private Sub GroupBox5_Enter(sender As Object, e As EventArgs) Handles GroupBox5.Enter

    End Sub

    Private Sub M3Box_TextChanged(sender As Object, e As EventArgs) Handles M3Box.TextChanged

    End Sub
End Class
