Imports Globals

''' <summary>
''' Input form for one plate item. Every edit is written into the shared GlobalStipla.dnvP1 model,
''' and UpdateCalc then recalculates and repaints all boxes from that model. The model, not the text
''' boxes, is therefore the source of truth.
''' </summary>
Public Class frmDnvP1

    ''' <summary>
    ''' Stays True until the constructor has finished filling the controls, so
    ''' cboMat_SelectionChangeCommitted ignores any selection event raised while the form is being
    ''' built.
    ''' </summary>
    Private Initializing As Boolean = True
    ''' <summary>
    ''' Runs the calculation first so the model holds current results, then fills every control from
    ''' the model. Initializing is cleared only after both steps.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        'initialize material

        UpdateCalc()
        ' initialize input
        WriteInput()

        Initializing = False
    End Sub
    Private Sub txt10_TextChanged(sender As Object, e As EventArgs) Handles txt10.TextChanged

    End Sub

    ''' <summary>
    ''' Checks the length against two limits before storing it. A value below 50, or below the
    ''' stored s, is reported and focus is sent back. In both cases the model keeps its old l and no
    ''' recalculation runs.
    ''' </summary>
    Private Sub txt10_Validated(sender As Object, e As EventArgs) Handles txt10.Validated
        Dim TB As TextBox
        Dim a As Single
        TB = txt10
        Try
            ' Any failure to convert the text, here or in the string-to-Single assignment below,
            ' lands in the Catch branch.
            a = GlobalVariables.convertDecimal(TB.Text)
            If a < 50 Then
                MessageBox.Show(" Input >= 50 ", GlobalMain.Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                TB.Focus()
                Return
            End If
            ' Compares against the s already stored in the model, not the text in txt11. For
            ' example, with s = 600 stored and 500 typed for L, the message shows, the box is
            ' reset to 600 and l is left as it was.
            If a < GlobalStipla.dnvP1.s Then
                MessageBox.Show(" L >= s ", GlobalMain.Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                TB.Text = GlobalStipla.dnvP1.s
                TB.Focus()
                Return
            End If
            ' Rounds to whole millimetres and reads the formatted text back into a. The stored
            ' value then equals what is displayed, e.g. 1234.6 becomes "1235" and a = 1235.
            TB.Text = Format(a, "#0")
            a = TB.Text
        Catch ex As Exception
            MsgBox(" You Must Enter a numeric number ")
            TB.Focus()

            Exit Sub
        End Try

        ' Stored only after the checks pass. UpdateCalc then rewrites this box from the model, so
        ' the text shown afterwards is what the model holds.
        GlobalStipla.dnvP1.l = a
        UpdateCalc()
    End Sub

    Private Sub frmDnvP1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub txtProj_TextChanged(sender As Object, e As EventArgs) Handles txtProj.TextChanged

    End Sub

    ''' <summary>
    ''' The project label takes any text with no checks. It still goes through UpdateCalc so the
    ''' display is refreshed from the model like every other field.
    ''' </summary>
    Private Sub txtProj_Validated(sender As Object, e As EventArgs) Handles txtProj.Validated
        GlobalStipla.dnvP1.proj = txtProj.Text

        UpdateCalc()

    End Sub

    ''' <summary>
    ''' Central refresh used by every Validated handler. calcDnvP1 takes no arguments, so it works
    ''' from shared state set by the handlers before this call. WriteInput then overwrites every
    ''' control with the model's values.
    ''' </summary>
    Public Sub UpdateCalc()

        'update calculation
        Call DnvPlateCalculator.calcDnvP1()

        'update all display
        WriteInput()

        'update other forms

        For Each fmw As Form In Application.OpenForms
            fmw.Refresh()
        Next


    End Sub

    ''' <summary>
    ''' Copies the whole model into the controls with fixed display precision: whole numbers for L,
    ''' s and fyk, one decimal for t and stresses, three for pressures. It also rebinds the material
    ''' list each time it runs.
    ''' </summary>
    Public Sub WriteInput()
        'initialize material
        cboMat.DataSource = Nothing
        ' Clearing DataSource first forces the combo to rebind to a fresh BindingSource over the
        ' material table. The table's keys serve as both the shown text and the selected value.
        cboMat.DataSource = New BindingSource(GlobalMaterial.MatSteelData, Nothing)
        cboMat.DisplayMember = ("Key")
        cboMat.ValueMember = ("Key")

        ' Selects the entry whose key equals the model material's NameStandard, so that name must
        ' match a key of MatSteelData for the right entry to show.
        cboMat.SelectedValue = GlobalStipla.dnvP1.Mat.MatData.NameStandard

        ' A material whose name contains "User" takes its yield strength from Userfyk, which the
        ' user may edit. Any other material shows the fixed Mat.fyk with the box disabled.
        If GlobalStipla.dnvP1.Mat.MatData.NameStandard.Contains("User") Then
            txtfyk.Enabled = True
            txtfyk.Text = Format(GlobalStipla.dnvP1.Mat.Userfyk, "#0")
        Else
            txtfyk.Enabled = False
            txtfyk.Text = Format(GlobalStipla.dnvP1.Mat.fyk, "#0")
        End If

        txtProj.Text = GlobalStipla.dnvP1.proj
        txtId.Text = GlobalStipla.dnvP1.id

        txt10.Text = Format(GlobalStipla.dnvP1.l, "#0")
        txt11.Text = Format(GlobalStipla.dnvP1.s, "#0")
        txt12.Text = Format(GlobalStipla.dnvP1.t, "#0.0")

        txt20.Text = Format(GlobalStipla.dnvP1.sigxA, "#0.0")
        txt21.Text = Format(GlobalStipla.dnvP1.sigxB, "#0.0")
        txt22.Text = Format(GlobalStipla.dnvP1.sigyA, "#0.0")
        txt23.Text = Format(GlobalStipla.dnvP1.sigyC, "#0.0")
        txt24.Text = Format(GlobalStipla.dnvP1.tau, "#0.0")
        ' Pressures get three decimals because typical values are small, e.g. 0.1 is shown as
        ' "0.100".
        txt25.Text = Format(GlobalStipla.dnvP1.pdA, "#0.000")
        txt26.Text = Format(GlobalStipla.dnvP1.pdC, "#0.000")
    End Sub

    Private Sub txtId_TextChanged(sender As Object, e As EventArgs) Handles txtId.TextChanged

    End Sub

    ''' <summary>
    ''' Like the project label, the id takes any text, is stored unchanged and triggers a full
    ''' refresh.
    ''' </summary>
    Private Sub txtId_Validated(sender As Object, e As EventArgs) Handles txtId.Validated
        GlobalStipla.dnvP1.id = txtId.Text

        UpdateCalc()

    End Sub

    Private Sub cboMat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboMat.SelectedIndexChanged
        ' selection change committed not fired at programatically combo change
    End Sub

    ''' <summary>
    ''' Fires only when the user picks from the list. It looks up the chosen key in MatSteelData and
    ''' makes that entry the model's material data.
    ''' </summary>
    Private Sub cboMat_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboMat.SelectionChangeCommitted
        If Initializing Then Exit Sub

        ' SelectedValue is the table key set as ValueMember in WriteInput, so this is a direct
        ' lookup by name.
        GlobalStipla.dnvP1.Mat.MatData = GlobalMaterial.MatSteelData(cboMat.SelectedValue)

        ' Sets the fyk box's state and text straight away. UpdateCalc below then rewrites the text
        ' through WriteInput, which formats Userfyk as a whole number.
        If GlobalStipla.dnvP1.Mat.MatData.NameStandard.Contains("User") Then
            txtfyk.Enabled = True
            txtfyk.Text = GlobalStipla.dnvP1.Mat.Userfyk
        Else
            txtfyk.Enabled = False
            txtfyk.Text = Format(GlobalStipla.dnvP1.Mat.fyk, "#0")
        End If

        UpdateCalc()
    End Sub

    Private Sub txt11_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt11.Validating

    End Sub

    ''' <summary>
    ''' Mirror of the L handler for the spacing s. It requires at least 50 and no more than the
    ''' stored l. Rejected input leaves the model's s unchanged and skips the recalculation.
    ''' </summary>
    Private Sub txt11_Validated(sender As Object, e As EventArgs) Handles txt11.Validated
        Dim TB As TextBox
        Dim a As Single
        TB = txt11
        Try
            a = GlobalVariables.convertDecimal(TB.Text)
            If a < 50 Then
                MessageBox.Show(" Input >= 50 ", GlobalMain.Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                TB.Focus()
                Return
            End If
            ' With l = 500 stored and 600 typed, the box is reset to 500 and s keeps its previous
            ' value.
            If a > GlobalStipla.dnvP1.l Then
                MessageBox.Show(" s <= L ", GlobalMain.Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                TB.Text = GlobalStipla.dnvP1.l
                TB.Focus()
                Return
            End If
            TB.Text = Format(a, "#0")
            a = TB.Text
        Catch ex As Exception
            MsgBox(" You Must Enter a numeric number ")
            TB.Focus()

            Exit Sub
        End Try

        ' Stored as the rounded whole-millimetre value read back from the formatted text.
        GlobalStipla.dnvP1.s = a
        UpdateCalc()
    End Sub

    ''' <summary>
    ''' Thickness must be at least 1 and is kept to one decimal, e.g. 12.34 is displayed as "12.3"
    ''' and stored as 12.3.
    ''' </summary>
    Private Sub txt12_Validated(sender As Object, e As EventArgs) Handles txt12.Validated
        Dim TB As TextBox
        Dim a As Single
        TB = txt12
        Try
            a = GlobalVariables.convertDecimal(TB.Text)
            If a < 1 Then
                MsgBox(" Input >= 1 ")
                TB.Focus()
                Return
            End If
            TB.Text = Format(a, "#0.0")
            a = TB.Text
        Catch ex As Exception
            MsgBox(" You Must Enter a numeric number ")
            TB.Focus()

            Exit Sub
        End Try

        GlobalStipla.dnvP1.t = a
        UpdateCalc()
        ' After recalculation the fyk box is written from Mat.fyk whatever the material type,
        ' replacing the text WriteInput has just put there.
        txtfyk.Text = Format(GlobalStipla.dnvP1.Mat.fyk, "#0")
    End Sub


    ''' <summary>
    ''' Return and Down move forward and Up moves back through L, s and t, wrapping from t to L.
    ''' Moving focus away fires this box's Validated handler, so keyboard navigation also commits
    ''' and recalculates.
    ''' </summary>
    Private Sub txt10_KeyDown(sender As Object, e As KeyEventArgs) Handles txt10.KeyDown
        Select Case e.KeyCode
            Case Keys.Return, Keys.Down
                ' Suppressing the key keeps Return from reaching the single-line text box, so only
                ' the focus move takes effect.
                e.SuppressKeyPress = True
                'down
                txt11.Focus()

                Return
            Case Keys.Up
                'up
                txt12.Focus()
        End Select

    End Sub

    Private Sub txt11_KeyDown(sender As Object, e As KeyEventArgs) Handles txt11.KeyDown
        Select Case e.KeyCode
            Case Keys.Return, Keys.Down
                e.SuppressKeyPress = True
                'down
                txt12.Focus()

                Return
            Case Keys.Up
                'up
                txt10.Focus()
        End Select

    End Sub

    Private Sub txt12_KeyDown(sender As Object, e As KeyEventArgs) Handles txt12.KeyDown
        Select Case e.KeyCode
            Case Keys.Return, Keys.Down
                'down
                e.SuppressKeyPress = True
                txt10.Focus()
                Return
            Case Keys.Up
                'up
                txt11.Focus()
        End Select

    End Sub

    ''' <summary>
    ''' Project and id form a two-box loop: every handled key in either box jumps to the other.
    ''' </summary>
    Private Sub txtProj_KeyDown(sender As Object, e As KeyEventArgs) Handles txtProj.KeyDown
        Select Case e.KeyCode
            Case Keys.Return, Keys.Down
                e.SuppressKeyPress = True
                'down
                txtId.Focus()
                Return
            Case Keys.Up
                'up
                txtId.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Return, Up and Down all lead back to the project box, because there are only two boxes in
    ''' this loop.
    ''' </summary>
    Private Sub txtId_KeyDown(sender As Object, e As KeyEventArgs) Handles txtId.KeyDown
        Select Case e.KeyCode
            Case Keys.Return, Keys.Up, Keys.Down
                e.SuppressKeyPress = True
                txtProj.Focus()

                Return
        End Select
    End Sub

    Private Sub txt11_TextChanged(sender As Object, e As EventArgs) Handles txt11.TextChanged

    End Sub

    Private Sub txt21_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub txt24_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub txt23_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub txt20_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub txt12_TextChanged(sender As Object, e As EventArgs) Handles txt12.TextChanged

    End Sub

    Private Sub txt22_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub txt25_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub TextBox2_Validated(sender As Object, e As EventArgs)

    End Sub

    Private Sub txt20_TextChanged_1(sender As Object, e As EventArgs) Handles txt20.TextChanged

    End Sub

    Private Sub txt25_TextChanged_1(sender As Object, e As EventArgs)

    End Sub

    Private Sub txt24_TextChanged_1(sender As Object, e As EventArgs) Handles txt24.TextChanged

    End Sub

    Private Sub txt23_TextChanged_1(sender As Object, e As EventArgs) Handles txt23.TextChanged

    End Sub

    ''' <summary>
    ''' The stress handlers for sigyC, sigxA, sigxB, sigyA and tau accept any number, including
    ''' negative ones. They keep one decimal, so 12.34 is stored as 12.3, then recalculate.
    ''' </summary>
    Private Sub txt23_Validated(sender As Object, e As EventArgs) Handles txt23.Validated
        Dim TB As TextBox
        Dim a As Single
        TB = txt23
        Try
            a = GlobalVariables.convertDecimal(TB.Text)
            TB.Text = Format(a, "#0.0")
            a = TB.Text
        Catch ex As Exception
            MsgBox(" You Must Enter a numeric number ")
            TB.Focus()

            Exit Sub
        End Try
        GlobalStipla.dnvP1.sigyC = a
        UpdateCalc()
    End Sub

    Private Sub txt20_Validated(sender As Object, e As EventArgs) Handles txt20.Validated
        Dim TB As TextBox
        Dim a As Single
        TB = txt20
        Try
            a = GlobalVariables.convertDecimal(TB.Text)
            TB.Text = Format(a, "#0.0")
            a = TB.Text
        Catch ex As Exception
            MsgBox(" You Must Enter a numeric number ")
            TB.Focus()

            Exit Sub
        End Try

        GlobalStipla.dnvP1.sigxA = a
        UpdateCalc()
    End Sub

    Private Sub txt22_TextChanged_1(sender As Object, e As EventArgs) Handles txt22.TextChanged

    End Sub

    ''' <summary>
    ''' Stress boxes form a loop txt20 through txt26. Down from pdC (txt26) wraps to sigxA (txt20),
    ''' and Up from sigxA goes to pdC.
    ''' </summary>
    Private Sub txt20_KeyDown(sender As Object, e As KeyEventArgs) Handles txt20.KeyDown
        Select Case e.KeyCode
            Case Keys.Return, Keys.Down
                e.SuppressKeyPress = True
                'down
                txt21.Focus()
                Return
            Case Keys.Up
                'up
                txt26.Focus()
        End Select

    End Sub

    Private Sub txt21_TextChanged_1(sender As Object, e As EventArgs) Handles txt21.TextChanged

    End Sub

    Private Sub txt21_KeyDown(sender As Object, e As KeyEventArgs) Handles txt21.KeyDown
        Select Case e.KeyCode
            Case Keys.Return, Keys.Down
                e.SuppressKeyPress = True
                'down
                txt22.Focus()
                Return
            Case Keys.Up
                'up
                txt20.Focus()
        End Select

    End Sub

    Private Sub txt21_Validated(sender As Object, e As EventArgs) Handles txt21.Validated
        Dim TB As TextBox
        Dim a As Single
        TB = txt21
        Try
            a = GlobalVariables.convertDecimal(TB.Text)
            TB.Text = Format(a, "#0.0")
            a = TB.Text
        Catch ex As Exception
            MsgBox(" You Must Enter a numeric number ")
            TB.Focus()

            Exit Sub
        End Try

        GlobalStipla.dnvP1.sigxB = a
        UpdateCalc()
    End Sub

    Private Sub txt22_Validated(sender As Object, e As EventArgs) Handles txt22.Validated
        Dim TB As TextBox
        Dim a As Single
        TB = txt22
        Try
            a = GlobalVariables.convertDecimal(TB.Text)
            TB.Text = Format(a, "#0.0")
            a = TB.Text
        Catch ex As Exception
            MsgBox(" You Must Enter a numeric number ")
            TB.Focus()

            Exit Sub
        End Try
        GlobalStipla.dnvP1.sigyA = a
        UpdateCalc()
    End Sub

    Private Sub txt22_KeyDown(sender As Object, e As KeyEventArgs) Handles txt22.KeyDown
        Select Case e.KeyCode
            Case Keys.Return, Keys.Down
                e.SuppressKeyPress = True
                'down
                txt23.Focus()
                Return
            Case Keys.Up
                'up
                txt21.Focus()
        End Select

    End Sub

    Private Sub txt23_KeyDown(sender As Object, e As KeyEventArgs) Handles txt23.KeyDown
        Select Case e.KeyCode
            Case Keys.Return, Keys.Down
                e.SuppressKeyPress = True
                'down
                txt24.Focus()
                Return
            Case Keys.Up
                'up
                txt22.Focus()
        End Select

    End Sub

    Private Sub txt24_KeyDown(sender As Object, e As KeyEventArgs) Handles txt24.KeyDown
        Select Case e.KeyCode
            Case Keys.Return, Keys.Down
                e.SuppressKeyPress = True
                'down
                txt25.Focus()
                Return
            Case Keys.Up
                'up
                txt23.Focus()
        End Select

    End Sub

    Private Sub txt24_Validated(sender As Object, e As EventArgs) Handles txt24.Validated
        Dim TB As TextBox
        Dim a As Single
        TB = txt24
        Try
            a = GlobalVariables.convertDecimal(TB.Text)
            TB.Text = Format(a, "#0.0")
            a = TB.Text
        Catch ex As Exception
            MsgBox(" You Must Enter a numeric number ")
            TB.Focus()

            Exit Sub
        End Try
        GlobalStipla.dnvP1.tau = a
        UpdateCalc()
    End Sub

    Private Sub txt30_TextChanged(sender As Object, e As EventArgs) Handles txt25.TextChanged

    End Sub

    ''' <summary>
    ''' Pressure pdA must not be negative. A negative entry resets the box to 0.000 and returns, so
    ''' neither the model nor the results change.
    ''' </summary>
    Private Sub txt25_Validated(sender As Object, e As EventArgs) Handles txt25.Validated
        Dim TB As TextBox
        Dim a As Single
        TB = txt25
        Try
            a = GlobalVariables.convertDecimal(TB.Text)
            If a < 0 Then
                MessageBox.Show(" 0 <= psd  ", GlobalMain.Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                TB.Text = Format(0, "#0.000")
                TB.Focus()
                Return
            End If
            TB.Text = Format(a, "#0.000")
            ' Unlike the stress handlers, the unrounded value is stored here, e.g. 0.12345 is
            ' displayed as "0.123" but kept as 0.12345 until the next read.
            GlobalStipla.dnvP1.pdA = a

        Catch ex As Exception
            MsgBox(" You Must Enter a numeric number ")
            TB.Focus()

            Exit Sub
        End Try

        UpdateCalc()
    End Sub

    Private Sub txt26_TextChanged(sender As Object, e As EventArgs) Handles txt26.TextChanged

    End Sub

    ''' <summary>
    ''' Same rule as pdA for pdC: negative values are rejected with the box reset to zero, and
    ''' accepted values are stored unrounded before recalculating.
    ''' </summary>
    Private Sub txt26_Validated(sender As Object, e As EventArgs) Handles txt26.Validated
        Dim TB As TextBox
        Dim a As Single
        TB = txt26
        Try
            a = GlobalVariables.convertDecimal(TB.Text)
            If a < 0 Then
                MessageBox.Show(" 0 <= psd  ", GlobalMain.Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                TB.Text = Format(0, "#0.000")
                TB.Focus()
                Return
            End If
            TB.Text = Format(a, "#0.000")
            GlobalStipla.dnvP1.pdC = a

        Catch ex As Exception
            MsgBox(" You Must Enter a numeric number ")
            TB.Focus()

            Exit Sub
        End Try

        UpdateCalc()
    End Sub

    Private Sub txt32_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub txt33_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub txt20_Layout(sender As Object, e As LayoutEventArgs) Handles txt20.Layout

    End Sub

    ''' <summary>
    ''' Up goes back to tau (txt24), and Return or Down goes forward to pdC (txt26).
    ''' </summary>
    Private Sub txt25_KeyDown(sender As Object, e As KeyEventArgs) Handles txt25.KeyDown
        Select Case e.KeyCode
            Case Keys.Return, Keys.Down
                e.SuppressKeyPress = True
                'down
                txt26.Focus()
                Return
            Case Keys.Up
                'up
                txt24.Focus()
        End Select

    End Sub

    Private Sub lbl30_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles lbl30.Validating

    End Sub

    Private Sub lbl30_Validated(sender As Object, e As EventArgs) Handles lbl30.Validated

    End Sub

    Private Sub txt26_KeyDown(sender As Object, e As KeyEventArgs) Handles txt26.KeyDown
        Select Case e.KeyCode
            Case Keys.Return, Keys.Down
                e.SuppressKeyPress = True
                'down
                txt20.Focus()
                Return
            Case Keys.Up
                'up
                txt25.Focus()
        End Select

    End Sub

    Private Sub txtProj_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtProj.Validating

    End Sub

    Private Sub Material_Enter(sender As Object, e As EventArgs) Handles Material.Enter

    End Sub

    Private Sub txtfyk_TextChanged(sender As Object, e As EventArgs) Handles txtfyk.TextChanged

    End Sub

    ''' <summary>
    ''' Applies only to the user-defined yield strength, since WriteInput disables this box for
    ''' every other material. It takes the box from sender rather than by name.
    ''' </summary>
    Private Sub txtfyk_Validated(sender As Object, e As EventArgs) Handles txtfyk.Validated
        Dim tb As TextBox
        Dim a As Single

        tb = CType(sender, TextBox)

        Try

            a = GlobalVariables.convertDecimal(tb.Text)
            ' Values below 50 MPa are rejected. The box is set to 50, but Userfyk keeps its old
            ' value until a valid entry is validated.
            If a < 50 Then
                MessageBox.Show(" fyk >= 50 MPa ", GlobalMain.Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                tb.Text = 50
                tb.Focus()
                Exit Sub
            End If
            tb.Text = Format(a, "#0")

        Catch ex As Exception
            MsgBox(" You Must Enter a positive number ")
            tb.Focus()

            Exit Sub
        End Try

        ' Stores the unrounded entry, e.g. 355.4 is shown as "355" but stored as 355.4. The
        ' recalculation then rewrites the box from Userfyk.
        GlobalStipla.dnvP1.Mat.Userfyk = a

        UpdateCalc()
    End Sub

    ''' <summary>
    ''' Down or Return leaves the material section for the first geometry box, and Up returns to the
    ''' id box.
    ''' </summary>
    Private Sub txtfyk_KeyDown(sender As Object, e As KeyEventArgs) Handles txtfyk.KeyDown
        Dim tbTag As Integer

        tbTag = CType(CType(sender, TextBox).Tag, Integer)

        Select Case e.KeyCode

            Case Keys.Return, Keys.Down
                ' next textbox
                'down
                e.SuppressKeyPress = True
                txt10.Focus()
                Exit Sub
            Case Keys.Up
                'previous textbox
                'up
                txtId.Focus()
        End Select

    End Sub

    Private Sub txtEk_KeyDown(sender As Object, e As KeyEventArgs)
        Dim tbTag As Integer

        tbTag = CType(CType(sender, TextBox).Tag, Integer)

        Select Case e.KeyCode

            Case Keys.Return, Keys.Down
                ' next textbox
                'down
                e.SuppressKeyPress = True
                txtfyk.Focus()
                Exit Sub
            Case Keys.Up
                'previous textbox
                'up
                txtfyk.Focus()
        End Select

    End Sub

    Private Sub Label37_Click(sender As Object, e As EventArgs)

    End Sub
End Class
