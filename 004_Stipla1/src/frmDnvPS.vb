Imports Globals.GlobalVariables
Imports Profile
Imports Globals.GlobalProfile
Imports Setting
Imports Stipla1.Globals.GlobalStipla
Imports Globals.GlobalErrors
Imports Globals.GlobalMaterial
Imports Globals.GlobalMain
Imports Stipla1.mcalcDnvPS
Imports System.Drawing.Drawing2D
Imports Stipla1.global_variables
Imports Stipla1.Globals
Imports Stipla1.Globals.GlobalProfile

''' <summary>
''' Edits the shared calculation record dnvPS and the shared stiffener profile ProfPSstiff, and
''' shows them on screen. Every accepted edit follows the same path: the Validated, Click or
''' SelectionChangeCommitted handler writes one field into dnvPS, then calls UpdateCalc. UpdateCalc
''' runs mcalcDnvPS.Calc, repaints every open form and syncs the z* option. WriteInput goes the
''' other way, copying the whole record into the controls, and it must follow any step that swaps in
''' a new record or profile. The Initializing flag is raised while the constructor fills the
''' controls so that the selection-commit handlers ignore that phase. The dialog buttons back up the
''' shared globals first and put them back when the dialog is cancelled.
''' </summary>
Public Class frmDnvPS
    ''' <summary>
    ''' True only inside the constructor; the combo-box commit handlers check it and return early
    ''' while it is set.
    ''' </summary>
    Private Initializing As Boolean
    Public Sub New()

        Initializing = True
        InitializeComponent()
        ' The calculation runs before the controls are filled, so WriteInput shows dnvPS as Calc
        ' leaves it and chkOptZ already has its enabled state. If WriteInput sets
        ' chkStress.Checked to a new value, chkStress_CheckedChanged fires and recalculates again,
        ' because that handler does not check Initializing.
        UpdateCalc()
        WriteInput()
        ' Hiding the button leaves btnDatabase_Click unreachable from the form unless the button is
        ' made visible elsewhere.
        btnDatabase.Visible = False
        Initializing = False



    End Sub

    ''' <summary>
    ''' Called after every accepted edit; it recalculates dnvPS and repaints all open windows so
    ''' their results match the new input.
    ''' </summary>
    Public Sub UpdateCalc()

        mcalcDnvPS.Calc(dnvPS)

        'Update other forms
        For Each F As Form In Application.OpenForms
            ' Refresh repaints each open form, this one included, from whatever the shared data
            ' now holds.
            F.Refresh()
        Next

        ' respCalc codes match the radio buttons: 0 is DNV-RP, 1 is DNV-OS, 2 is DNV-OS+RP. The z*
        ' option is offered only for codes 0 and 2, and only when respStiffCont is set. For code 1
        ' it is always disabled.
        Select Case dnvPS.respCalc
            Case 0, 2
                If dnvPS.respStiffCont Then
                    chkOptZ.Enabled = True
                    If dnvPS.respOptZ Then
                        ' Setting Checked in code raises CheckedChanged, whose handler is empty,
                        ' but not Click, so this sync does not re-enter chkOptZ_Click and call
                        ' UpdateCalc again.
                        chkOptZ.Checked = True
                    Else
                        chkOptZ.Checked = False
                    End If
                Else
                    chkOptZ.Enabled = False
                End If

            Case 1
                chkOptZ.Enabled = False

        End Select

    End Sub

    Public Sub drawTable(dnv As sStipla)

    End Sub

    ''' <summary>
    ''' Fills every control from dnvPS and ProfPSstiff. It does not recalculate, so callers run
    ''' UpdateCalc before it when the record has just been replaced.
    ''' </summary>
    Public Sub WriteInput()


        ' Clearing DataSource first forces a new binding, so any change in MatSteelData since the
        ' last call appears in the list.
        cboMat.DataSource = Nothing
        cboMat.DataSource = New BindingSource(MatSteelData, Nothing)
        ' Both members use Key, so SelectedValue is the key string itself.
        ' cboMat_SelectionChangeCommitted passes that string back to MatSteelData.Item.
        ' NameStandard must match a key, or the selection below finds no item.
        cboMat.DisplayMember = "Key"
        cboMat.ValueMember = "Key"

        'Write input

        cboMat.SelectedValue = dnvPS.Mat.MatData.NameStandard

        ' Only standards whose name contains "User" allow fyk to be typed; for all others the box
        ' is read-only and shows dnvPS.Mat.fyk.
        If dnvPS.Mat.MatData.NameStandard.Contains("User") Then
            txtfyk.Enabled = True
        Else
            txtfyk.Enabled = False
        End If
        txtfyk.Text = Format(dnvPS.Mat.fyk, "#0")
        With cboProfile
            .DataSource = Nothing
            ' The list holds only the profile names, in ProfListSteel order.
            ' cboProfile_SelectionChangeCommitted depends on that order, because it maps the
            ' selected index straight back into ProfListSteel.
            .DataSource = New BindingSource(ProfListSteel.
                               Select(Function(c) c.NameMatStandard).ToArray, Nothing)

            ' The selection is made by name, so if two profiles share a NameMatStandard the list
            ' selects one of the entries with that name.
            .SelectedItem = ProfPSstiff.NameMatStandard
        End With

        txtProj.Text = dnvPS.proj
        txtId.Text = dnvPS.id
        txt10.Text = Format(dnvPS.l, "#0")
        txt11.Text = Format(dnvPS.s1, "#0")
        txt12.Text = Format(dnvPS.s2, "#0")
        txt13.Text = Format(dnvPS.t, "#0.0")
        txt14.Text = Format(dnvPS.lg, "#0")
        txt15.Text = Format(dnvPS.lt, "#0")

        txt40.Text = Format(dnvPS.sigx1, "#0.0")
        txt41.Text = Format(dnvPS.sigx2, "#0.0")
        txt42.Text = Format(dnvPS.sigx3, "#0.0")
        txt43.Text = Format(dnvPS.sigy1, "#0.0")
        txt44.Text = Format(dnvPS.sigy2, "#0.0")
        txt45.Text = Format(dnvPS.sigy3, "#0.0")
        txt46.Text = Format(dnvPS.tau1, "#0.0")
        txt47.Text = Format(dnvPS.tau2, "#0.0")
        txt48.Text = Format(dnvPS.tau3, "#0.0")
        txt49.Text = Format(dnvPS.p2, "#0.000")

        ' When detailed input is off, only the middle column stays visible: txt41 sigx2, txt44
        ' sigy2 and txt47 tau2. The hidden boxes keep their values and are still written here.
        ' This block must stay in step with chkStress_CheckedChanged.
        If dnvPS.respDetailStress Then
            chkStress.Checked = True
            txt40.Visible = True
            txt42.Visible = True
            txt43.Visible = True
            txt45.Visible = True
            txt46.Visible = True
            txt48.Visible = True
        Else
            chkStress.Checked = False
            txt40.Visible = False
            txt42.Visible = False
            txt43.Visible = False
            txt45.Visible = False
            txt46.Visible = False
            txt48.Visible = False
        End If

        ' btnZ is enabled only while z* optimisation is on; chkOptZ_Click keeps it in step
        ' afterwards.
        If dnvPS.respOptZ Then
            btnZ.Enabled = True
        Else
            btnZ.Enabled = False
        End If

        ' Any respCalc other than 0 or 1 selects the combined button, so unexpected codes display
        ' as DNV-OS+RP.
        If dnvPS.respCalc = 0 Then
            rbtBuckl.Checked = True
        ElseIf dnvPS.respCalc = 1 Then
            rbtnYield.Checked = True
        Else
            rbtnBucklYield.Checked = True
        End If

    End Sub


    Private Sub GroupBox2_Enter(sender As Object, e As EventArgs) Handles GroupBox2.Enter

    End Sub

    Private Sub txt10_TextChanged(sender As Object, e As EventArgs) Handles txt10.TextChanged

    End Sub


    Private Sub cboMat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboMat.SelectedIndexChanged

    End Sub

    Private Sub txtProj_TextChanged(sender As Object, e As EventArgs) Handles txtProj.TextChanged

    End Sub

    ''' <summary>
    ''' Project and id text are stored unchanged; the recalculation that follows mainly repaints the
    ''' other forms with the new text.
    ''' </summary>
    Private Sub txtProj_Validated(sender As Object, e As EventArgs) Handles txtProj.Validated
        dnvPS.proj = txtProj.Text
        UpdateCalc()
    End Sub

    Private Sub txtId_TextChanged(sender As Object, e As EventArgs) Handles txtId.TextChanged

    End Sub

    Private Sub txtId_Validated(sender As Object, e As EventArgs) Handles txtId.Validated
        dnvPS.id = txtId.Text
        UpdateCalc()
    End Sub

    ''' <summary>
    ''' Span L: rejects values under 50 and keeps focus in the box; dnvPS.l is only changed once the
    ''' value passes.
    ''' </summary>
    Private Sub txt10_Validated(sender As Object, e As EventArgs) Handles txt10.Validated
        Dim x As Single
        With txt10
            Try
                ' Any exception from convertDecimal or from the conversion below falls into the
                ' Catch, which leaves dnvPS unchanged.
                x = convertDecimal(.Text)
                If x < 50 Then
                    MessageBox.Show(" Input >= 50 ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                    .Focus()
                    Exit Sub
                Else
                    ' The value is rounded to whole millimetres and read back from the text, so
                    ' the stored value matches the display. For example, 1234.46 becomes "1234",
                    ' and 1234 is stored.
                    .Text = Format(x, "#0")
                    x = .Text
                End If
            Catch ex As Exception
                MsgBox(" You Must Enter a numeric number ")
                .Focus()
                Exit Sub
            End Try

            dnvPS.l = x

            UpdateCalc()

        End With

    End Sub

    Private Sub txt13_TextChanged(sender As Object, e As EventArgs) Handles txt13.TextChanged

    End Sub

    ''' <summary>
    ''' Plate thickness t must be at least 1 and is kept to one decimal. For example, 12.34 is shown
    ''' and stored as 12.3.
    ''' </summary>
    Private Sub txt13_Validated(sender As Object, e As EventArgs) Handles txt13.Validated
        Dim x As Single
        With txt13
            Try
                x = convertDecimal(.Text)
                If x < 1 Then
                    MessageBox.Show(" Input >= 1  ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                    .Focus()
                    Exit Sub
                Else
                    .Text = Format(x, "#0.0")
                    x = .Text
                End If
            Catch ex As Exception
                MsgBox(" You Must Enter a numeric number ")
                .Focus()
                Exit Sub
            End Try

            dnvPS.t = x

            UpdateCalc()

            ' dnvPS.Mat.fyk is re-read after the recalculation, so the box shows the value as it
            ' stands after the thickness change.
            txtfyk.Text = Format(dnvPS.Mat.fyk, "#0")

        End With
    End Sub

    ''' <summary>
    ''' Lg must be at least 50 and no less than s1+s2. For example, with s1=600 and s2=700, an entry
    ''' of 1000 sets lg to 1300. That clamped value is written straight into dnvPS and shown, and
    ''' the handler calls UpdateCalc before it returns.
    ''' </summary>
    Private Sub txt14_Validated(sender As Object, e As EventArgs) Handles txt14.Validated
        Dim x As Single
        With txt14
            Try
                x = convertDecimal(.Text)
                If x < 50 Then
                    MessageBox.Show(" Input >= 50  ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                    .Focus()
                    Exit Sub
                ElseIf x < dnvPS.s1 + dnvPS.s2 Then
                    MessageBox.Show(" Input >= s1+s2 ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                    dnvPS.lg = dnvPS.s1 + dnvPS.s2
                    .Text = Format(dnvPS.lg, "#0")
                    UpdateCalc()
                    Exit Sub

                Else
                    .Text = Format(x, "#0")
                    x = .Text
                End If
            Catch ex As Exception
                MsgBox(" You Must Enter a numeric number ")
                .Focus()
                Exit Sub
            End Try

            dnvPS.lg = x

            UpdateCalc()

        End With
    End Sub

    ''' <summary>
    ''' Spacing s1 must be at least 10 and no more than the stored span L.
    ''' </summary>
    Private Sub txt11_Validated(sender As Object, e As EventArgs) Handles txt11.Validated
        Dim x As Single
        With txt11
            Try
                x = convertDecimal(.Text)
                If x < 10 Then
                    MessageBox.Show(" Input >= 10 ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                    .Focus()
                    Exit Sub
                ElseIf x > dnvPS.l Then
                    MessageBox.Show(" s1 <= L ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                    dnvPS.s1 = dnvPS.l
                    .Text = Format(dnvPS.s1, "#0")
                    UpdateCalc()
                    .Focus()
                    Exit Sub

                Else
                    .Text = Format(x, "#0")
                    x = .Text
                End If
            Catch ex As Exception
                MsgBox(" You Must Enter a numeric number ")
                .Focus()
                Exit Sub
            End Try

            dnvPS.s1 = x

            UpdateCalc()

        End With
    End Sub

    Private Sub txt12_TextChanged_1(sender As Object, e As EventArgs) Handles txt12.TextChanged

    End Sub

    ''' <summary>
    ''' Spacing s2 has a lower limit of 10 only; it is not checked against L.
    ''' </summary>
    Private Sub txt12_Validated(sender As Object, e As EventArgs) Handles txt12.Validated
        Dim x As Single
        With txt12
            Try
                x = convertDecimal(.Text)
                If x < 10 Then
                    MessageBox.Show(" Input >= 10 ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                    .Focus()
                    Exit Sub
                Else
                    .Text = Format(x, "#0")
                    x = .Text
                End If
            Catch ex As Exception
                MsgBox(" You Must Enter a numeric number ")
                .Focus()
                Exit Sub
            End Try

            dnvPS.s2 = x

            UpdateCalc()

        End With
    End Sub

    ''' <summary>
    ''' Enter or Down moves forward and Up moves back through the geometry boxes in the ring
    ''' txt10→txt11→txt12→txt13→txt14→txt15→txt10. Enter is suppressed so the box does not beep.
    ''' </summary>
    Private Sub txt11_KeyDown(sender As Object, e As KeyEventArgs) Handles txt11.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter, Keys.Down
                e.SuppressKeyPress = True
                txt12.Focus()

            Case Keys.Up
                txt10.Focus()

        End Select
    End Sub

    Private Sub txt12_KeyDown(sender As Object, e As KeyEventArgs) Handles txt12.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter, Keys.Down
                e.SuppressKeyPress = True
                txt13.Focus()

            Case Keys.Up
                txt11.Focus()

        End Select
    End Sub

    Private Sub txt13_KeyDown(sender As Object, e As KeyEventArgs) Handles txt13.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter, Keys.Down
                e.SuppressKeyPress = True
                txt14.Focus()

            Case Keys.Up
                txt12.Focus()

        End Select
    End Sub

    Private Sub txt14_KeyDown(sender As Object, e As KeyEventArgs) Handles txt14.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter, Keys.Down
                e.SuppressKeyPress = True
                txt15.Focus()

            Case Keys.Up
                txt13.Focus()

        End Select
    End Sub

    Private Sub txt15_TextChanged(sender As Object, e As EventArgs) Handles txt15.TextChanged

    End Sub

    ''' <summary>
    ''' The last geometry box wraps Enter/Down back to txt10, closing the ring.
    ''' </summary>
    Private Sub txt15_KeyDown(sender As Object, e As KeyEventArgs) Handles txt15.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter, Keys.Down
                e.SuppressKeyPress = True
                txt10.Focus()

            Case Keys.Up
                txt14.Focus()

        End Select
    End Sub

    Private Sub txt10_KeyDown(sender As Object, e As KeyEventArgs) Handles txt10.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter, Keys.Down
                e.SuppressKeyPress = True
                txt11.Focus()

            Case Keys.Up
                txt15.Focus()

        End Select
    End Sub

    Private Sub txt14_TextChanged(sender As Object, e As EventArgs) Handles txt14.TextChanged

    End Sub

    ''' <summary>
    ''' Runs only on a user selection, never when DataSource or SelectedValue is set in code. A user
    ''' standard shows dnvPS.Mat.Userfyk in an editable box; any other standard shows the fyk of
    ''' dnvPS.Mat in a disabled box.
    ''' </summary>
    Private Sub cboMat_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboMat.SelectionChangeCommitted
        If Initializing Then Exit Sub
        ' Item throws if the key is missing. The key comes from the list bound to MatSteelData, so
        ' a user choice always matches unless the dictionary changed after binding.
        dnvPS.Mat.MatData = MatSteelData.Item(CStr(cboMat.SelectedValue))
        ' The calculation gives Mat.fyk of the new grade that the box shows
        UpdateCalc()
        If dnvPS.Mat.MatData.NameStandard.Contains("User") Then
            txtfyk.Enabled = True
            txtfyk.Text = CStr(dnvPS.Mat.Userfyk)
        Else
            txtfyk.Enabled = False
            txtfyk.Text = Format(dnvPS.Mat.fyk, "#0")
        End If
    End Sub

    Private Sub cboProfile_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboProfile.SelectedIndexChanged

    End Sub

    Private Sub cboProfile_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboProfile.SelectionChangeCommitted
        If Initializing Then Exit Sub
        ' The selected index is used directly as the ProfListSteel position, which holds only
        ' while the list matches the array built in WriteInput.
        ProfPSstiff = ProfListSteel(cboProfile.SelectedIndex)
        UpdateCalc()
    End Sub

    Private Sub Label5_Click(sender As Object, e As EventArgs) Handles Label5.Click

    End Sub

    Private Sub frmDnvPS_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub TabPage3_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Opens the profile editor modally after saving Prof and the current contents of
    ''' ProfListSteel. OK or Cancel decides whether the edits are kept or restored.
    ''' </summary>
    Private Sub btnSection_Click(sender As Object, e As EventArgs) Handles btnSection.Click
        Dim result As DialogResult

        ProfBu = Prof
        ' The backup list is emptied first so it holds exactly the current entries rather than
        ' adding to earlier backups.
        ProfListSteelbu.Clear()
        ProfListSteelbu.AddRange(ProfListSteel)

        Using frm As New frmProfile
            result = frm.ShowDialog(Me)
        End Using

        If result = DialogResult.OK Then

            ResultsOK = False
            ' After OK, the first entry of the edited list becomes the stiffener profile.
            ' WriteInput then rebinds cboProfile so its indices match the new list.
            ProfPSstiff = ProfListSteel(0)
            UpdateCalc()
            WriteInput()

        ElseIf result = DialogResult.Cancel Then

            'The user has cancelled
            Prof = ProfBu
            ' On Cancel the list is refilled in place from the backup, so holders of the
            ' ProfListSteel object see the restored entries. Any other dialog result leaves both
            ' branches untouched.
            ProfListSteel.Clear()
            ProfListSteel.AddRange(ProfListSteelbu)

        End If


    End Sub

    ''' <summary>
    ''' Opens the continuous/sniped stiffener dialog modally. On OK it clears ResultsOK and
    ''' recalculates without calling WriteInput. On Cancel it assigns dnvPS back to the value
    ''' captured before the dialog opened and recalculates, as the dialog has recalculated.
    ''' </summary>
    Private Sub btnCont_Click(sender As Object, e As EventArgs) Handles btnCont.Click
        Dim result As DialogResult
        Dim dnvbu As sStipla = dnvPS
        Using frm As New frmDnvPSstiff
            result = frm.ShowDialog(Me)
        End Using

        If result = DialogResult.OK Then

            ResultsOK = False
            UpdateCalc()
        ElseIf result = DialogResult.Cancel Then
            dnvPS = dnvbu
            UpdateCalc()
        End If
    End Sub


    ''' <summary>
    ''' Stress boxes have no range check; any number, including a negative or zero value, is rounded
    ''' to one decimal and stored. For example, -45.67 becomes -45.7.
    ''' </summary>
    Private Sub txt40_Validated(sender As Object, e As EventArgs) Handles txt40.Validated
        Dim x As Single
        With txt40
            Try
                x = convertDecimal(.Text)
                .Text = Format(x, "#0.0")
                x = .Text
            Catch ex As Exception
                MsgBox(" You Must Enter a numeric number ")
                .Focus()
                Exit Sub
            End Try

            dnvPS.sigx1 = x

            UpdateCalc()

        End With
    End Sub

    Private Sub txt41_Validated(sender As Object, e As EventArgs) Handles txt41.Validated
        Dim x As Single
        With txt41
            Try
                x = convertDecimal(.Text)
                .Text = Format(x, "#0.0")
                x = .Text
            Catch ex As Exception
                MsgBox(" You Must Enter a numeric number ")
                .Focus()
                Exit Sub
            End Try

            dnvPS.sigx2 = x

            UpdateCalc()

        End With
    End Sub

    Private Sub txt42_TextChanged(sender As Object, e As EventArgs) Handles txt42.TextChanged

    End Sub

    Private Sub txt42_Validated(sender As Object, e As EventArgs) Handles txt42.Validated
        Dim x As Single
        With txt42
            Try
                x = convertDecimal(.Text)
                .Text = Format(x, "#0.0")
                x = .Text
            Catch ex As Exception
                MsgBox(" You Must Enter a numeric number ")
                .Focus()
                Exit Sub
            End Try

            dnvPS.sigx3 = x

            UpdateCalc()

        End With
    End Sub

    Private Sub txt43_Validated(sender As Object, e As EventArgs) Handles txt43.Validated
        Dim x As Single
        With txt43
            Try
                x = convertDecimal(.Text)
                .Text = Format(x, "#0.0")
                x = .Text
            Catch ex As Exception
                MsgBox(" You Must Enter a numeric number ")
                .Focus()
                Exit Sub
            End Try

            dnvPS.sigy1 = x

            UpdateCalc()

        End With
    End Sub

    Private Sub txt44_TextChanged(sender As Object, e As EventArgs) Handles txt44.TextChanged

    End Sub

    Private Sub txt44_Validated(sender As Object, e As EventArgs) Handles txt44.Validated
        Dim x As Single
        With txt44
            Try
                x = convertDecimal(.Text)
                .Text = Format(x, "#0.0")
                x = .Text
            Catch ex As Exception
                MsgBox(" You Must Enter a numeric number ")
                .Focus()
                Exit Sub
            End Try

            dnvPS.sigy2 = x

            UpdateCalc()
        End With
    End Sub

    Private Sub txt45_TextChanged(sender As Object, e As EventArgs) Handles txt45.TextChanged

    End Sub

    Private Sub txt45_Validated(sender As Object, e As EventArgs) Handles txt45.Validated
        Dim x As Single
        With txt45
            Try
                x = convertDecimal(.Text)
                .Text = Format(x, "#0.0")
                x = .Text
            Catch ex As Exception
                MsgBox(" You Must Enter a numeric number ")
                .Focus()
                Exit Sub
            End Try

            dnvPS.sigy3 = x

            UpdateCalc()

        End With
    End Sub

    Private Sub txt46_TextChanged(sender As Object, e As EventArgs) Handles txt46.TextChanged

    End Sub

    Private Sub txt46_Validated(sender As Object, e As EventArgs) Handles txt46.Validated
        Dim x As Single
        With txt46
            Try
                x = convertDecimal(.Text)
                .Text = Format(x, "#0.0")
                x = .Text
            Catch ex As Exception
                MsgBox(" You Must Enter a numeric number ")
                .Focus()
                Exit Sub
            End Try

            dnvPS.tau1 = x

            UpdateCalc()

        End With
    End Sub


    Private Sub txt47_TextChanged(sender As Object, e As EventArgs) Handles txt47.TextChanged

    End Sub


    Private Sub txt47_Validated(sender As Object, e As EventArgs) Handles txt47.Validated
        Dim x As Single
        With txt47
            Try
                x = convertDecimal(.Text)
                .Text = Format(x, "#0.0")
                x = .Text
            Catch ex As Exception
                MsgBox(" You Must Enter a numeric number ")
                .Focus()
                Exit Sub
            End Try

            dnvPS.tau2 = x

            UpdateCalc()

        End With
    End Sub

    Private Sub txt48_TextChanged(sender As Object, e As EventArgs) Handles txt48.TextChanged

    End Sub


    Private Sub txt48_Validated(sender As Object, e As EventArgs) Handles txt48.Validated
        Dim x As Single
        With txt48
            Try
                x = convertDecimal(.Text)
                .Text = Format(x, "#0.0")
                x = .Text
            Catch ex As Exception
                MsgBox(" You Must Enter a numeric number ")
                .Focus()
                Exit Sub
            End Try

            dnvPS.tau3 = x

            UpdateCalc()

        End With
    End Sub

    Private Sub TextBox12_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub txt49_TextChanged(sender As Object, e As EventArgs) Handles txt49.TextChanged

    End Sub

    ''' <summary>
    ''' The load pd keeps three decimals, unlike the stresses. For example, 0.12345 is shown and
    ''' stored as 0.123.
    ''' </summary>
    Private Sub txt49_Validated(sender As Object, e As EventArgs) Handles txt49.Validated
        Dim x As Single
        With txt49
            Try
                x = convertDecimal(.Text)
                .Text = Format(x, "#0.000")
                x = .Text
            Catch ex As Exception
                MsgBox(" You Must Enter a numeric number ")
                .Focus()
                Exit Sub
            End Try

            dnvPS.p2 = x

            UpdateCalc()

        End With
    End Sub

    ''' <summary>
    ''' txt40 always goes back to txt49 on Up, even when detailed input is off and txt40 is hidden.
    ''' </summary>
    Private Sub txt40_KeyDown(sender As Object, e As KeyEventArgs) Handles txt40.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter, Keys.Down
                e.SuppressKeyPress = True
                txt41.Focus()

            Case Keys.Up
                txt49.Focus()

        End Select
    End Sub

    ''' <summary>
    ''' With detailed input off, the hidden boxes are skipped, so the visible ring is
    ''' txt41→txt44→txt47→txt49→txt41. With it on, the order runs txt40 through txt49 and wraps back
    ''' to txt40.
    ''' </summary>
    Private Sub txt41_KeyDown(sender As Object, e As KeyEventArgs) Handles txt41.KeyDown
        If chkStress.Checked Then
            Select Case e.KeyCode
                Case Keys.Enter, Keys.Down
                    e.SuppressKeyPress = True
                    txt42.Focus()

                Case Keys.Up
                    txt40.Focus()

            End Select
        Else
            Select Case e.KeyCode
                Case Keys.Enter, Keys.Down
                    e.SuppressKeyPress = True
                    txt44.Focus()

                Case Keys.Up
                    txt49.Focus()

            End Select
        End If


    End Sub

    Private Sub txt42_KeyDown(sender As Object, e As KeyEventArgs) Handles txt42.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter, Keys.Down
                e.SuppressKeyPress = True
                txt43.Focus()

            Case Keys.Up
                txt41.Focus()

        End Select
    End Sub

    Private Sub txt43_KeyDown(sender As Object, e As KeyEventArgs) Handles txt43.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter, Keys.Down
                e.SuppressKeyPress = True
                txt44.Focus()

            Case Keys.Up
                txt42.Focus()

        End Select
    End Sub

    ''' <summary>
    ''' Same two orders as txt41: forward to txt45 or txt47, and back to txt43 or txt41, depending
    ''' on chkStress.
    ''' </summary>
    Private Sub txt44_KeyDown(sender As Object, e As KeyEventArgs) Handles txt44.KeyDown
        If chkStress.Checked Then
            Select Case e.KeyCode
                Case Keys.Enter, Keys.Down
                    e.SuppressKeyPress = True
                    txt45.Focus()

                Case Keys.Up
                    txt43.Focus()

            End Select
        Else
            Select Case e.KeyCode
                Case Keys.Enter, Keys.Down
                    e.SuppressKeyPress = True
                    txt47.Focus()

                Case Keys.Up
                    txt41.Focus()

            End Select
        End If
    End Sub

    Private Sub txt45_KeyDown(sender As Object, e As KeyEventArgs) Handles txt45.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter, Keys.Down
                e.SuppressKeyPress = True
                txt46.Focus()

            Case Keys.Up
                txt44.Focus()

        End Select
    End Sub

    Private Sub txt46_KeyDown(sender As Object, e As KeyEventArgs) Handles txt46.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter, Keys.Down
                e.SuppressKeyPress = True
                txt47.Focus()

            Case Keys.Up
                txt45.Focus()

        End Select
    End Sub

    ''' <summary>
    ''' When detailed input is off, Enter jumps from tau2 straight to pd, skipping the hidden tau3
    ''' box.
    ''' </summary>
    Private Sub txt47_KeyDown(sender As Object, e As KeyEventArgs) Handles txt47.KeyDown
        If chkStress.Checked Then
            Select Case e.KeyCode
                Case Keys.Enter, Keys.Down
                    e.SuppressKeyPress = True
                    txt48.Focus()

                Case Keys.Up
                    txt46.Focus()

            End Select
        Else
            Select Case e.KeyCode
                Case Keys.Enter, Keys.Down
                    e.SuppressKeyPress = True
                    txt49.Focus()

                Case Keys.Up
                    txt44.Focus()

            End Select
        End If



    End Sub

    Private Sub txt48_KeyDown(sender As Object, e As KeyEventArgs) Handles txt48.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter, Keys.Down
                e.SuppressKeyPress = True
                txt49.Focus()

            Case Keys.Up
                txt47.Focus()

        End Select
    End Sub

    ''' <summary>
    ''' pd closes the stress ring: forward to txt40 when detailed input is on, or to txt41 when it
    ''' is off.
    ''' </summary>
    Private Sub txt49_KeyDown(sender As Object, e As KeyEventArgs) Handles txt49.KeyDown
        If chkStress.Checked Then
            Select Case e.KeyCode
                Case Keys.Enter, Keys.Down
                    e.SuppressKeyPress = True
                    txt40.Focus()

                Case Keys.Up
                    txt48.Focus()
            End Select
        Else
            Select Case e.KeyCode
                Case Keys.Enter, Keys.Down
                    e.SuppressKeyPress = True
                    txt41.Focus()

                Case Keys.Up
                    txt47.Focus()
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Flips the sign of pd, for example 0.125 to -0.125. The box is rewritten directly, because no
    ''' Validated event fires for a button click.
    ''' </summary>
    Private Sub btnPd_Click(sender As Object, e As EventArgs) Handles btnPd.Click

        dnvPS.p2 = -dnvPS.p2
        txt49.Text = Format(dnvPS.p2, "#0.000")


        UpdateCalc()

    End Sub

    Private Sub rbtBuckl_CheckedChanged(sender As Object, e As EventArgs) Handles rbtBuckl.CheckedChanged

    End Sub

    ''' <summary>
    ''' The respCalc codes are set in Click rather than CheckedChanged, so WriteInput can set
    ''' Checked in code without starting a recalculation.
    ''' </summary>
    Private Sub rbtBuckl_Click(sender As Object, e As EventArgs) Handles rbtBuckl.Click
        dnvPS.respCalc = 0
        UpdateCalc()
    End Sub

    Private Sub rbtnBucklYield_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnBucklYield.CheckedChanged

    End Sub

    Private Sub rbtnBucklYield_Click(sender As Object, e As EventArgs) Handles rbtnBucklYield.Click
        dnvPS.respCalc = 2
        UpdateCalc()
    End Sub

    Private Sub rbtnYield_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnYield.CheckedChanged

    End Sub

    Private Sub rbtnYield_Click(sender As Object, e As EventArgs) Handles rbtnYield.Click
        dnvPS.respCalc = 1
        UpdateCalc()
    End Sub

    Private Sub TabPage4_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub chkOptZ_CheckedChanged(sender As Object, e As EventArgs) Handles chkOptZ.CheckedChanged

    End Sub


    ''' <summary>
    ''' Click fires only on user interaction. Here respOptZ and btnZ change together, and UpdateCalc
    ''' may then reset chkOptZ from the recalculated record.
    ''' </summary>
    Private Sub chkOptZ_Click(sender As Object, e As EventArgs) Handles chkOptZ.Click

        If chkOptZ.Checked Then
            dnvPS.respOptZ = True
            btnZ.Enabled = True
        Else
            dnvPS.respOptZ = False
            btnZ.Enabled = False
        End If
        UpdateCalc()

    End Sub

    ''' <summary>
    ''' Opens a new modeless diagram window on each click; it is not shown as a dialog, so this form
    ''' stays usable while it is open.
    ''' </summary>
    Private Sub btnZ_Click(sender As Object, e As EventArgs) Handles btnZ.Click
        Dim zForm As New frmDnvPSZ
        zForm.Show()


    End Sub

    Private Sub GroupBox1_Enter(sender As Object, e As EventArgs) Handles GroupBox1.Enter

    End Sub

    Private Sub GroupBox4_Enter(sender As Object, e As EventArgs)

    End Sub


    Private Sub GroupBox3_Enter(sender As Object, e As EventArgs) Handles GroupBox3.Enter

    End Sub

    Private Sub cboMat_SizeChanged(sender As Object, e As EventArgs) Handles cboMat.SizeChanged

    End Sub

    Private Sub Label37_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub txtfyk_TextChanged(sender As Object, e As EventArgs) Handles txtfyk.TextChanged

    End Sub

    ''' <summary>
    ''' The user fyk must be at least 50. A smaller entry resets the box text to 50 and returns
    ''' without storing anything. A valid entry is stored in dnvPS.Mat.Userfyk and triggers a
    ''' recalculation.
    ''' </summary>
    Private Sub txtfyk_Validated(sender As Object, e As EventArgs) Handles txtfyk.Validated
        Dim x As Single
        ' The sender is cast rather than txtfyk being named, which works because txtfyk is the
        ' only control wired to this handler.
        With CType(sender, TextBox)
            Try
                x = convertDecimal(.Text)
                If x < 50 Then
                    MessageBox.Show(" fyk >= 50 MPa ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                    .Text = 50
                    .Focus()
                    Exit Sub
                Else
                    .Text = Format(x, "#0")

                End If
            Catch ex As Exception
                MsgBox(" You Must Enter a positive number ")
                .Focus()
                Exit Sub
            End Try

            dnvPS.Mat.Userfyk = x

            UpdateCalc()

        End With
    End Sub


    Private Sub txtEk_TextChanged(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Enter or Down leaves the material row for the first geometry box txt10; Up goes back to
    ''' txtId.
    ''' </summary>
    Private Sub txtfyk_KeyDown(sender As Object, e As KeyEventArgs) Handles txtfyk.KeyDown
        Dim j As Integer = CInt(CType(sender, TextBox).Tag)
        Select Case e.KeyCode
            Case Keys.Enter, Keys.Down
                e.SuppressKeyPress = True
                txt10.Focus()

            Case Keys.Up
                txtId.Focus()

        End Select
    End Sub

    ''' <summary>
    ''' Fires both on user clicks and when WriteInput sets Checked, so respDetailStress and the
    ''' column visibility always match the checkbox. Each change also recalculates.
    ''' </summary>
    Private Sub chkStress_CheckedChanged(sender As Object, e As EventArgs) Handles chkStress.CheckedChanged
        If chkStress.Checked Then
            dnvPS.respDetailStress = True
            txt40.Visible = True
            txt42.Visible = True
            txt43.Visible = True
            txt45.Visible = True
            txt46.Visible = True
            txt48.Visible = True
        Else
            dnvPS.respDetailStress = False
            txt40.Visible = False
            txt42.Visible = False
            txt43.Visible = False
            txt45.Visible = False
            txt46.Visible = False
            txt48.Visible = False
        End If
        UpdateCalc()
    End Sub

    Private Sub txt41_TextChanged(sender As Object, e As EventArgs) Handles txt41.TextChanged

    End Sub

    Private Sub txt43_TextChanged(sender As Object, e As EventArgs) Handles txt43.TextChanged

    End Sub

    Private Sub txt11_TextChanged(sender As Object, e As EventArgs) Handles txt11.TextChanged

    End Sub

    Private Sub frmDnvPS_Activated(sender As Object, e As EventArgs) Handles Me.Activated

    End Sub

    Private Sub frmDnvPS_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint

    End Sub

    Private Sub frmDnvPS_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus

    End Sub


    Private Sub frmDnvPS_Resize(sender As Object, e As EventArgs) Handles Me.Resize


    End Sub

    Private Sub frmDnvPS_MouseWheel(sender As Object, e As MouseEventArgs) Handles Me.MouseWheel


    End Sub

    ''' <summary>
    ''' The database dialog's result is ignored: dnvPS is recalculated and every control rewritten
    ''' whatever the user chose.
    ''' </summary>
    Private Sub btnDatabase_Click(sender As Object, e As EventArgs) Handles btnDatabase.Click
        Using frm As New DnvPsdbInputForm
            frm.ShowDialog(Me)
        End Using
        Main.respProgram = enumProgram.DnvPS
        UpdateCalc()
        WriteInput()
    End Sub


    Private Sub frmDnvPS_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged

    End Sub

    ''' <summary>
    ''' Lt follows the same rules as Lg: at least 50 and no less than the stored s1+s2. A value
    ''' under s1+s2 is clamped, stored and shown, and the handler calls UpdateCalc before it
    ''' returns.
    ''' </summary>
    Private Sub txt15_Validated(sender As Object, e As EventArgs) Handles txt15.Validated
        Dim x As Single
        With txt15
            Try
                x = convertDecimal(.Text)
                If x < 50 Then
                    MessageBox.Show(" Input >= 50  ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                    .Focus()
                    Exit Sub
                ElseIf x < dnvPS.s1 + dnvPS.s2 Then
                    MessageBox.Show(" Input >= s1+s2 ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                    dnvPS.lt = dnvPS.s1 + dnvPS.s2
                    .Text = Format(dnvPS.lt, "#0")
                    UpdateCalc()
                    Exit Sub

                Else
                    .Text = Format(x, "#0")
                    x = .Text
                End If
            Catch ex As Exception
                MsgBox(" You Must Enter a numeric number ")
                .Focus()
                Exit Sub
            End Try

            dnvPS.lt = x

            UpdateCalc()

        End With
    End Sub

End Class
