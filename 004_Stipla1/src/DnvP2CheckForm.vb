Imports Globals

''' <summary>
''' Form with no border whose controls mirror the shared dnvP2 model. Values flow in from the model
''' through WriteInput, and flow back out through each control's Validated or commit handler. Each
''' of those handlers writes a single model field and then calls UpdateCalc.
''' </summary>
Public Class DnvP2CheckForm
    ''' <summary>
    ''' Stays True until the constructor has finished. While it is True, the material commit handler
    ''' returns early, so filling the combo box from the model cannot write the model back.
    ''' </summary>
    Dim Initializing As Boolean = True
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        UpdateCalc() 'calculate here

        ' Runs after the first calculation, so the controls show the model's values, including any
        ' derived fyk. If respEpsilon is True, checking chkEpsilon here raises CheckedChanged,
        ' which writes the same value back and recalculates once more.
        WriteInput()

        Initializing = False

    End Sub 'New
    Public Sub UpdateCalc()

        calcDnvP2()

        ' Redraws every open form, not only this one, so other views that read the shared results
        ' show the new values.
        For Each window As Form In Application.OpenForms
            window.Refresh()

        Next

    End Sub
    Public Sub WriteInput()

        'Mat
        cbomat.DataSource = Nothing
        ' Clearing DataSource first drops any earlier binding, so a repeated WriteInput rebinds to
        ' the current MatSteelData. Each entry's Key is both shown and used as the selected value,
        ' and that Key later indexes MatSteelData.
        cbomat.DataSource = New BindingSource(GlobalMaterial.MatSteelData, Nothing)
        cbomat.DisplayMember = "Key"
        cbomat.ValueMember = "Key"
        cbomat.SelectedValue = GlobalStipla.dnvP2.Mat.MatData.NameStandard

        ' Only grades whose standard name contains "User" allow the yield strength to be typed in.
        ' For every other grade, fyk is shown read-only.
        If GlobalStipla.dnvP2.Mat.MatData.NameStandard.Contains("User") Then
            FykBox.Enabled = True
        Else
            FykBox.Enabled = False

        End If
        FykBox.Text = Format(GlobalStipla.dnvP2.Mat.fyk, "#0")

        'header
        txtProj.Text = GlobalStipla.dnvP2.proj 'actual ref
        txtId.Text = GlobalStipla.dnvP2.id  ' actual doc

        'Beam geometry
        SpacingBox.Text = Format(GlobalStipla.dnvP2.s, "#0")    'actual s
        ThicknessBox.Text = Format(GlobalStipla.dnvP2.t, "#0.0")    'actual plate thk

        'stress
        SigxABox.Text = Format(GlobalStipla.dnvP2.sigxA, "#0.0")
        SigxBBox.Text = Format(GlobalStipla.dnvP2.sigxB, "#0.0")

        'Epsilon resp
        If GlobalStipla.dnvP2.respEpsilon Then
            chkEpsilon.Checked = True
        Else
            chkEpsilon.Checked = False

        End If

    End Sub


    ''' <summary>
    ''' Text edits are not stored here. The model is only updated when the box loses focus and
    ''' Validated fires.
    ''' </summary>
    Private Sub txtProj_TextChanged(sender As Object, e As EventArgs) Handles txtProj.TextChanged

    End Sub

    ''' <summary>
    ''' Validated runs after focus has left the box, so the project text is committed once per edit
    ''' rather than on every keystroke.
    ''' </summary>
    Private Sub txtProj_Validated(sender As Object, e As EventArgs) Handles txtProj.Validated

        GlobalStipla.dnvP2.proj = txtProj.Text

        UpdateCalc()


    End Sub

    Private Sub txtId_TextChanged(sender As Object, e As EventArgs) Handles txtId.TextChanged

    End Sub

    Private Sub txtId_Validated(sender As Object, e As EventArgs) Handles txtId.Validated


        ' The id is stored as typed, with no check, and the calculation is rerun.
        GlobalStipla.dnvP2.id = txtId.Text

        UpdateCalc()

    End Sub

    Private Sub cboMat_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub cboMat_SelectionChangeCommitted(sender As Object, e As EventArgs)
        If Initializing Then Exit Sub

        GlobalStipla.dnvP2.Mat.MatData = GlobalMaterial.MatSteelData(cbomat.SelectedValue)

        UpdateCalc()

        FykBox.Text = Format(GlobalStipla.dnvP2.Mat.fyk, "#0")
    End Sub

    Private Sub SpacingBox_TextChanged(sender As Object, e As EventArgs) Handles SpacingBox.TextChanged

    End Sub

    Private Sub SpacingBox_Validated(sender As Object, e As EventArgs) Handles SpacingBox.Validated

        ' test if cell contains a number
        Dim tb As TextBox
        ' Spacing is range-checked, rounded to whole millimetres, and only then written to the
        ' model. Any input that is rejected leaves dnvP2.s unchanged.
        tb = SpacingBox
        Dim val As Single
        Try
            val = convertDecimal(tb.Text)
            ' The lower bound is 50. For example, "45" shows the warning, returns focus to the box
            ' and leaves s at its old value.
            If val < 50 Then 'sec 2.4.1
                MessageBox.Show(" Input >= 50 ",
                                Main.ProgName,
                                   MessageBoxButtons.OK,
                                   MessageBoxIcon.Warning,
                                   MessageBoxDefaultButton.Button2)

                tb.Focus()
                Exit Sub
            Else
                ' The value is rounded for display and then read back, so the model holds exactly
                ' what the box shows. For example, "123.6" becomes "124" and s = 124.
                tb.Text = Format(val, "#0")
                val = CSng(tb.Text)
            End If

        Catch ex As Exception
            ' Reached when convertDecimal or CSng throws. Focus returns to the box and the model
            ' keeps its previous value.
            MsgBox(" You Must Enter a numeric number ")
            tb.Focus()
            Exit Sub

        End Try

        GlobalStipla.dnvP2.s = val

        UpdateCalc()

    End Sub

    Private Sub ThicknessBox_TextChanged(sender As Object, e As EventArgs) Handles ThicknessBox.TextChanged

    End Sub

    Private Sub ThicknessBox_Validated(sender As Object, e As EventArgs) Handles ThicknessBox.Validated

        ' test if cell contains a number
        Dim tb As TextBox
        tb = ThicknessBox
        Dim val As Single
        Try
            val = convertDecimal(tb.Text)
            ' Thickness must be at least 1. Valid input is kept to one decimal, so "12.34" is
            ' displayed and stored as 12.3.
            If val < 1 Then
                MsgBox(" Input >= 1 ")
                tb.Focus()
                Exit Sub
            Else
                tb.Text = Format(val, "#0.0")
                val = CSng(tb.Text)
            End If

        Catch ex As Exception
            MsgBox(" You Must Enter a numeric number ")
            tb.Focus()
            Exit Sub

        End Try

        GlobalStipla.dnvP2.t = val

        UpdateCalc()

        ' The fyk box is rewritten from the model after recalculation, so it shows fyk as it
        ' stands once the new thickness has been applied.
        FykBox.Text = Format(GlobalStipla.dnvP2.Mat.fyk, "#0")

    End Sub

    Private Sub SigxABox_TextChanged(sender As Object, e As EventArgs) Handles SigxABox.TextChanged

    End Sub

    Private Sub SigxABox_Validated(sender As Object, e As EventArgs) Handles SigxABox.Validated

        ' test if cell contains a number
        Dim tb As TextBox
        tb = SigxABox

        Dim val As Single
        Try
            ' The stresses have no range check, so negative values are accepted. For example,
            ' "-85.27" is shown and stored as -85.3.
            val = convertDecimal(tb.Text)
            tb.Text = Format(val, "#0.0")
            val = CSng(tb.Text)

        Catch ex As Exception
            MsgBox(" You Must Enter a numeric number ")
            tb.Focus()
            Exit Sub

        End Try

        ' Like SigxA, this value is stored only after it parses. A failed parse leaves sigxA as it
        ' was.
        GlobalStipla.dnvP2.sigxA = val

        UpdateCalc()

    End Sub

    Private Sub SigxBBox_TextChanged(sender As Object, e As EventArgs) Handles SigxBBox.TextChanged

    End Sub

    Private Sub SigxBBox_Validated(sender As Object, e As EventArgs) Handles SigxBBox.Validated

        ' test if cell contains a number
        Dim tb As TextBox
        tb = SigxBBox

        Dim val As Single
        Try
            val = convertDecimal(tb.Text)
            tb.Text = Format(val, "#0.0")
            val = CSng(tb.Text)

        Catch ex As Exception
            MsgBox(" You Must Enter a numeric number ")
            tb.Focus()
            Exit Sub

        End Try

        GlobalStipla.dnvP2.sigxB = val
        UpdateCalc()
    End Sub

    Private Sub txtProj_KeyDown(sender As Object, e As KeyEventArgs) Handles txtProj.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter, Keys.Up, Keys.Down
                ' Suppressing the key stops Enter or an arrow from reaching the text box. Moving
                ' focus to the partner box then triggers this box's Validated, which commits the
                ' value.
                e.SuppressKeyPress = True
                txtId.Focus()
        End Select
    End Sub
    Private Sub txtId_KeyDown(sender As Object, e As KeyEventArgs) Handles txtId.KeyDown
        Select Case e.KeyCode

            Case Keys.Enter, Keys.Up, Keys.Down
                e.SuppressKeyPress = True
                txtProj.Focus()
        End Select
    End Sub
    Private Sub SpacingBox_KeyDown(sender As Object, e As KeyEventArgs) Handles SpacingBox.KeyDown
        Select Case e.KeyCode

            Case Keys.Enter, Keys.Up, Keys.Down
                e.SuppressKeyPress = True
                ' Enter, Up and Down all toggle between the two geometry boxes. The stress boxes
                ' and header boxes are paired the same way.
                ThicknessBox.Focus()
        End Select
    End Sub
    Private Sub ThicknessBox_KeyDown(sender As Object, e As KeyEventArgs) Handles ThicknessBox.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter, Keys.Up, Keys.Down
                e.SuppressKeyPress = True
                SpacingBox.Focus()
        End Select
    End Sub
    Private Sub SigxABox_KeyDown(sender As Object, e As KeyEventArgs) Handles SigxABox.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter, Keys.Up, Keys.Down
                e.SuppressKeyPress = True
                SigxBBox.Focus()
        End Select
    End Sub
    Private Sub SigxBBox_KeyDown(sender As Object, e As KeyEventArgs) Handles SigxBBox.KeyDown
        Select Case e.KeyCode

            Case Keys.Enter, Keys.Up, Keys.Down
                e.SuppressKeyPress = True
                SigxABox.Focus()
        End Select
    End Sub


    Private Sub chkEpsilon_CheckedChanged(sender As Object, e As EventArgs) Handles chkEpsilon.CheckedChanged
        ' The checkbox state is copied straight into respEpsilon before the rerun. Because
        ' CheckedChanged only fires on a real change, each toggle triggers exactly one
        ' recalculation.
        If chkEpsilon.Checked Then
            GlobalStipla.dnvP2.respEpsilon = True
        Else
            GlobalStipla.dnvP2.respEpsilon = False
        End If
        UpdateCalc()
    End Sub

    '--------------------------------------------------------------------------------
    ' MATERIAL
    '--------------------------------------------------------------------------------
    Private Sub frmDnvP2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbomat.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Raised only when the user commits a choice, not when SelectedValue is set in code. The
    ''' Initializing check also covers the constructor.
    ''' </summary>
    Private Sub ComboBox1_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cbomat.SelectionChangeCommitted
        ' User interaction
        ' read value only if not initializing
        If Initializing Then Exit Sub

        ' The selected Key indexes MatSteelData, and the matching entry replaces the model's
        ' material data before the fyk box is updated.
        GlobalStipla.dnvP2.Mat.MatData = GlobalMaterial.MatSteelData(cbomat.SelectedValue)
        ' The calculation gives Mat.fyk of the new grade that the box shows
        UpdateCalc()

        If GlobalStipla.dnvP2.Mat.MatData.NameStandard.Contains("User") Then
            FykBox.Enabled = True
            ' For a "User" grade, the box shows dnvP2.Mat.Userfyk, where a typed value is stored
            ' and which the calculation takes.
            FykBox.Text = GlobalStipla.dnvP2.Mat.Userfyk
        Else
            FykBox.Enabled = False
            FykBox.Text = Format(GlobalStipla.dnvP2.Mat.fyk, "#0")

        End If
    End Sub
    Private Sub FykBox_TextChanged(sender As Object, e As EventArgs) Handles FykBox.TextChanged
    End Sub

    Private Sub FykBox_Validated(sender As Object, e As EventArgs) Handles FykBox.Validated
        Dim tb As TextBox
        ' The box is taken from sender rather than by name, because this handler is attached to
        ' FykBox.
        tb = sender
        Dim val As Single
        Try
            val = convertDecimal(tb.Text)
            ' A user fyk below 50 MPa resets the box text to 50 and returns focus to it.
            ' Mat.Userfyk is not changed on this path.
            If val < 50 Then ' MPa
                MessageBox.Show(" fyk >= 50 MPa ",
                                Main.ProgName,
                                   MessageBoxButtons.OK,
                                   MessageBoxIcon.Warning,
                                   MessageBoxDefaultButton.Button2)
                tb.Text = 50
                tb.Focus()
                Exit Sub
            Else
                ' Valid input is shown rounded to whole MPa. For example, "355.4" is displayed as
                ' "355".
                tb.Text = Format(val, "#0")
            End If

        Catch ex As Exception
            MsgBox(" You Must Enter a positive number ")
            tb.Focus()
            Exit Sub

        End Try

        ' Only a value that parses and is at least 50 reaches the model.
        GlobalStipla.dnvP2.Mat.Userfyk = val

        UpdateCalc()

    End Sub
    Private Sub FykBox_MarginChanged(sender As Object, e As EventArgs) Handles FykBox.MarginChanged

    End Sub
    Private Sub FykBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FykBox.KeyPress
    End Sub
    Private Sub txtEk_KeyDown(sender As Object, e As KeyEventArgs)

        Dim row As Integer
        row = CInt(CType(sender, TextBox).Tag)
        Select Case e.KeyCode
            Case Keys.Enter, Keys.Down
                e.SuppressKeyPress = True
                FykBox.Focus()
            Case Keys.Up

                FykBox.Focus()

        End Select

    End Sub


    Private Sub FykBox_KeyDown(sender As Object, e As KeyEventArgs) Handles FykBox.KeyDown

        Dim row As Integer
        row = CInt(CType(sender, TextBox).Tag)
        Select Case e.KeyCode
            ' Enter and Down move focus forward to SpacingBox, and Enter's key press is
            ' suppressed. Up moves focus back to txtId, and the key is still passed on to the box.
            Case Keys.Enter, Keys.Down
                e.SuppressKeyPress = True
                SpacingBox.Focus()

            Case Keys.Up

                txtId.Focus()
        End Select
    End Sub

End Class
