Imports Globals

''' <summary>
''' Compartimento setup di Stipla
''' </summary>
Public Class frmSetupStipla
    ''' <summary>
    ''' Nome del form
    ''' </summary>
    Dim FormName As String = "Setting"
    ''' <summary>
    ''' Costruttore del Form
    ''' </summary>
    Public Sub New()
        '
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' WriteInput must run after InitializeComponent, because it sets the Text and Checked
        ' values of the designer's controls. Any CheckedChanged handlers it triggers only write
        ' the same values back to GlobalSetupStipla.SetupStipla.
        WriteInput()
        '
        ' Add any initialization code after InitializeComponent() call.
        '
    End Sub
    ''' <summary>
    ''' Chiusura immediata della form
    ''' </summary>
    ''' <param name="keyData"></param>
    ''' <returns></returns>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        '
        Select Case keyData
            ' Escape closes the form directly, then the key still goes to the base handler.
            ' Closing this way leaves every edit already made in GlobalSetupStipla.SetupStipla.
            Case Keys.Escape
                Me.Close()
        End Select
        '
        Return MyBase.ProcessDialogKey(keyData)
    End Function

    ''' <summary>
    ''' Has no body; entering the safety-format group changes nothing.
    ''' </summary>
    Private Sub GroupBox16_Enter(sender As Object, e As EventArgs) Handles GroupBox16.Enter

    End Sub
    ''' <summary>
    ''' Apertura della finestra informativa: Shear capacity model for Girders
    ''' </summary>
    Private Sub btnMaterial_Click(sender As Object, e As EventArgs) Handles btnMaterial.Click
        ' A new instance is created on every click, and Show opens it modeless. Several info
        ' windows can therefore be open at once while this dialog stays usable.
        Dim frmInfoShearCapacityGirder As New frmInfoShearCapacityGirder()
        frmInfoShearCapacityGirder.Show()
    End Sub
    ''' <summary>
    ''' Salva il setup prestabilito 
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Clicking the button first moves focus away from any text box and raises its Validated
        ' event. So a value still being typed is checked and stored before the shared setup is
        ' saved.
        GlobalSetupStipla.SaveSetupStipla()
    End Sub

    ''' <summary>
    ''' Empty; all loading is done by WriteInput from the constructor.
    ''' </summary>
    Private Sub frmSetupStipla_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
    ''' <summary>
    ''' Scrittura su GUI 
    ''' </summary>
    Sub WriteInput()
        ' Every numeric field is shown with two decimals, so a stored 1.15 appears as "1.15" and a
        ' stored 1 as "1.00".
        txtgm.Text = Format(GlobalSetupStipla.SetupStipla.gm, "#0.00")
        txtn0Basic.Text = Format(GlobalSetupStipla.SetupStipla.n0Basic, "#0.00")
        txtCvmLRFD.Text = Format(GlobalSetupStipla.SetupStipla.CvmLRFD, "#0.00")
        txtCvmWSD.Text = Format(GlobalSetupStipla.SetupStipla.CvmWSD, "#0.00")
        txtMomred.Text = Format(GlobalSetupStipla.SetupStipla.GirderReductionMomenFactor, "#0.00")
        ' Any value other than True selects WSD, so exactly one safety-format radio button is
        ' always checked.
        If GlobalSetupStipla.SetupStipla.respLRFD = True Then rbtnLRFD.Checked = True Else RbtnWSD.Checked = True
        ' Only 1, 2 and 3 are handled; any other stored value leaves all three stiffener radio
        ' buttons unchecked.
        Select Case GlobalSetupStipla.SetupStipla.respStiffMethod
            Case 1 : rbtnStiff1.Checked = True
            Case 2 : rbtnStiff2.Checked = True
            Case 3 : rbtnStiff3.Checked = True
        End Select

        If GlobalSetupStipla.SetupStipla.respPlateFix = True Then rbtnFix1.Checked = True Else rbtnFix2.Checked = True
        If GlobalSetupStipla.SetupStipla.respStiffShear = True Then chkShearStiff.Checked = True Else chkShearStiff.Checked = False
        ' Effective-width method 1 can be chosen only with the no-tension-field girder model.
        ' Models 2 and 3 disable rbtnGirdMethod1, as the Click handlers below also do.
        Select Case GlobalSetupStipla.SetupStipla.respGirdMethod
            Case 1
                rbtnGird1.Checked = True
                rbtnGirdMethod1.Enabled = True
            Case 2
                rbtnGird2.Checked = True
                rbtnGirdMethod1.Enabled = False
            Case 3
                rbtnGird3.Checked = True
                rbtnGirdMethod1.Enabled = False
        End Select
        ' Runs after the girder model so that the method radio reflects the stored
        ' respGirdMethod12. Values other than 1 or 2 leave both method radio buttons unchecked.
        Select Case GlobalSetupStipla.SetupStipla.respGirdMethod12
            Case 1
                rbtnGirdMethod1.Checked = True
            Case 2
                rbtnGirdMethod2.Checked = True
        End Select
        ' Setting Checked here raises chkShear_CheckedChanged whenever the value actually changes.
        ' That handler stores the same Boolean again.
        If GlobalSetupStipla.SetupStipla.respGirdShear = True Then chkShear.Checked = True Else chkShear.Checked = False
        If GlobalSetupStipla.SetupStipla.respGirdWeb1 = True Then chkWeb1.Checked = True Else chkWeb1.Checked = False
        If GlobalSetupStipla.SetupStipla.respGirdWeb2 = True Then chkWeb2.Checked = True Else chkWeb2.Checked = False
    End Sub

    ''' <summary>
    ''' Empty; the LRFD choice reaches the settings only through rbtnLRFD_Click.
    ''' </summary>
    Private Sub rbtnLRFD_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnLRFD.CheckedChanged

    End Sub
    ''' <summary>
    ''' Imposta il formato di sicurezza LRFD
    ''' </summary>
    Private Sub rbtnLRFD_Click(sender As Object, e As EventArgs) Handles rbtnLRFD.Click
        ' Written on Click, so the programmatic Checked assignment in WriteInput does not write
        ' anything back here.
        GlobalSetupStipla.SetupStipla.respLRFD = True
    End Sub

    Private Sub RbtnWSD_CheckedChanged(sender As Object, e As EventArgs) Handles RbtnWSD.CheckedChanged

    End Sub
    ''' <summary>
    ''' Imposta il formato di sicurezza WSD
    ''' </summary>
    Private Sub RbtnWSD_Click(sender As Object, e As EventArgs) Handles RbtnWSD.Click
        ' Sets the shared flag to False; WriteInput reads False as WSD.
        GlobalSetupStipla.SetupStipla.respLRFD = False
    End Sub

    Private Sub txtgm_TextChanged(sender As Object, e As EventArgs)

    End Sub
    ''' <summary>
    ''' Validazione del campo n0Basic
    ''' </summary>
    Private Sub txtn0Basic_Validated(sender As Object, e As EventArgs) Handles txtn0Basic.Validated
        ' The handler works on the sender rather than on txtn0Basic by name, so its body matches
        ' the other Validated handlers.
        Dim txt As TextBox
        txt = sender
        Dim xfield As Single
        Try
            ' Any parse failure thrown by convertDecimal lands in the Catch below. The text then
            ' stays as typed and n0Basic keeps its earlier value.
            xfield = GlobalVariables.convertDecimal(txt.Text)

            ' Values outside 0.5 to 1.5 reset the box to "1.00" and return focus, but n0Basic is
            ' not updated. For example, typing 1.7 shows the warning and displays 1.00, while the
            ' setup keeps its previous number.
            If xfield < 0.5 Then
                MessageBox.Show(" 0.5 <= UFbasic  ", FormName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                txt.Text = Format(1.0, "#0.00")
                txt.Focus()
                Exit Sub
            ElseIf xfield > 1.5 Then
                MessageBox.Show(" UFbasic <= 1.5 ", FormName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                txt.Text = Format(1.0, "#0.00")
                txt.Focus()
                Exit Sub
            End If
            ' An in-range value is rounded to two decimals before it is stored. For example, 1.234
            ' becomes "1.23", and that text is then converted into n0Basic.
            txt.Text = Format(xfield, "#0.00")
            GlobalSetupStipla.SetupStipla.n0Basic = txt.Text
        Catch ex As Exception
            MsgBox(" You Must Enter a positive number ")
            txt.Focus()
        End Try
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is wired to txtn0Basic and has no body.
    ''' </summary>
    Private Sub txtn0Basic_TextChanged(sender As Object, e As EventArgs) Handles txtn0Basic.TextChanged

    End Sub
    ''' <summary>
    ''' Connessioni tra diversi campi in sequenza obbligata con comando dall'alto e dal basso
    ''' </summary>
    Private Sub txtn0Basic_KeyDown(sender As Object, e As KeyEventArgs) Handles txtn0Basic.KeyDown
        ' Return and Down cycle focus gm → CvmLRFD → n0Basic → CvmWSD → gm, and Up goes the other
        ' way. Leaving a box this way raises its Validated handler.
        Select Case e.KeyCode
            Case Keys.Return, Keys.Down
                txtCvmWSD.Focus()
            Case Keys.Up
                txtCvmLRFD.Focus()
        End Select
    End Sub
    ''' <summary>
    ''' Apertura della finestra informativa: Stiffener - Shear capacity model
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Same pattern as btnMaterial_Click: a fresh modeless info window on every click.
        Dim frmInfoShearCapacity As New frmInfoShearCapacity()
        frmInfoShearCapacity.Show()
    End Sub

    ''' <summary>
    ''' Empty handler wired to rbtnGirdMethod1; the method value is stored on Click instead.
    ''' </summary>
    Private Sub rbtnGirdMethod1_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnGirdMethod1.CheckedChanged

    End Sub

    Private Sub rbtnStiff1_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnStiff1.CheckedChanged

    End Sub
    ''' <summary>
    ''' Definisce il metodo RP per la verifica dello stiff
    ''' </summary>
    Private Sub rbtnStiff1_Click(sender As Object, e As EventArgs) Handles rbtnStiff1.Click
        ' Stiffener shear model 1 corresponds to "No tension field", the value WriteInput maps
        ' back to rbtnStiff1.
        GlobalSetupStipla.SetupStipla.respStiffMethod = 1
    End Sub

    Private Sub rbtnStiff2_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnStiff2.CheckedChanged

    End Sub
    ''' <summary>
    ''' Definisce il metodo RP per la verifica dello stiff
    ''' </summary>
    Private Sub rbtnStiff2_Click(sender As Object, e As EventArgs) Handles rbtnStiff2.Click
        ' Model 2 is the internal anchored tension field.
        GlobalSetupStipla.SetupStipla.respStiffMethod = 2
    End Sub

    Private Sub rbtnStiff3_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnStiff3.CheckedChanged

    End Sub
    ''' <summary>
    ''' Definisce il metodo RP per la verifica dello stiff
    ''' </summary>
    Private Sub rbtnStiff3_Click(sender As Object, e As EventArgs) Handles rbtnStiff3.Click
        ' Model 3 is the external anchored tension field.
        GlobalSetupStipla.SetupStipla.respStiffMethod = 3
    End Sub
    ''' <summary>
    ''' Definisce il metodo per la larghezza efficace del girder
    ''' </summary>
    Private Sub rbtnGirdMethod1_Click(sender As Object, e As EventArgs) Handles rbtnGirdMethod1.Click
        ' This is the effective-width choice only; rbtnGird1_Click also handles this button's
        ' Click and sets respGirdMethod.
        GlobalSetupStipla.SetupStipla.respGirdMethod12 = 1
    End Sub

    Private Sub rbtnGirdMethod2_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnGirdMethod2.CheckedChanged

    End Sub
    ''' <summary>
    ''' Definisce il metodo per la larghezza efficace del girder
    ''' </summary>
    Private Sub rbtnGirdMethod2_Click(sender As Object, e As EventArgs) Handles rbtnGirdMethod2.Click
        ' Method 2 stays selectable for every girder model, so no extra state is changed here.
        GlobalSetupStipla.SetupStipla.respGirdMethod12 = 2
    End Sub
    ''' <summary>
    ''' Definisce lo stato di attivazione dello SHEAR - Girder
    ''' </summary>
    Private Sub chkShear_CheckedChanged(sender As Object, e As EventArgs) Handles chkShear.CheckedChanged
        ' CheckedChanged also fires when WriteInput sets the box, so the global flag always
        ' mirrors the checkbox.
        If chkShear.Checked = True Then GlobalSetupStipla.SetupStipla.respGirdShear = True Else GlobalSetupStipla.SetupStipla.respGirdShear = False
    End Sub

    Private Sub rbtnGird1_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnGird1.CheckedChanged

    End Sub
    ''' <summary>
    ''' Definisce il metodo RP per la verifica dello Girder
    ''' </summary>
    Private Sub rbtnGird1_Click(sender As Object, e As EventArgs) Handles rbtnGird1.Click, rbtnGirdMethod1.Click
        ' Runs for clicks on rbtnGird1 and on rbtnGirdMethod1. In both cases respGirdMethod
        ' becomes 1 and method 1 is selectable again.
        GlobalSetupStipla.SetupStipla.respGirdMethod = 1
        rbtnGirdMethod1.Enabled = True
    End Sub

    Private Sub rbtnGird2_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnGird2.CheckedChanged

    End Sub
    ''' <summary>
    ''' Definisce il metodo RP per la verifica dello Girder
    ''' </summary>
    Private Sub rbtnGird2_Click(sender As Object, e As EventArgs) Handles rbtnGird2.Click
        ' With models 2 and 3, method 1 is disabled, so method 2 is forced both in the settings
        ' and on screen. Setting Checked in code raises no Click, which is why respGirdMethod12 is
        ' assigned explicitly.
        GlobalSetupStipla.SetupStipla.respGirdMethod = 2
        rbtnGirdMethod1.Enabled = False
        GlobalSetupStipla.SetupStipla.respGirdMethod12 = 2
        rbtnGirdMethod2.Checked = True
    End Sub

    Private Sub rbtnGird3_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnGird3.CheckedChanged

    End Sub
    ''' <summary>
    ''' Definisce il metodo RP per la verifica dello Girder
    ''' </summary>
    Private Sub rbtnGird3_Click(sender As Object, e As EventArgs) Handles rbtnGird3.Click
        ' Same forcing as for model 2: respGirdMethod12 becomes 2 and rbtnGirdMethod1 is disabled.
        GlobalSetupStipla.SetupStipla.respGirdMethod = 3
        rbtnGirdMethod1.Enabled = False
        GlobalSetupStipla.SetupStipla.respGirdMethod12 = 2
        rbtnGirdMethod2.Checked = True
    End Sub

    ''' <summary>
    ''' Wired to txtMomred but empty; the value is checked and stored in txtMomred_Validated.
    ''' </summary>
    Private Sub txtMomred_TextChanged(sender As Object, e As EventArgs) Handles txtMomred.TextChanged

    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub TextBox3_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub txtgm_TextChanged_1(sender As Object, e As EventArgs) Handles txtgm.TextChanged

    End Sub
    ''' <summary>
    ''' Validazione del campo gm
    ''' </summary>
    Private Sub txtgm_Validated(sender As Object, e As EventArgs) Handles txtgm.Validated
        ' Follows the same validate, round and store steps as txtn0Basic_Validated, with the range
        ' 0.5 to 1.5.
        Dim txt As TextBox
        txt = sender
        Dim xfield As Single
        Try
            xfield = GlobalVariables.convertDecimal(txt.Text)

            If xfield < 0.5 Then
                MessageBox.Show(" 0.5 <= gm  ", FormName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                ' An out-of-range gm is replaced on screen by "1.00" without touching the stored
                ' gm.
                txt.Text = Format(1.0, "#0.00")
                txt.Focus()
                Exit Sub
            ElseIf xfield > 1.5 Then
                MessageBox.Show(" UFbasic <= 1.5 ", FormName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                txt.Text = Format(1.0, "#0.00")
                txt.Focus()
                Exit Sub
            End If
            txt.Text = Format(xfield, "#0.00")
            ' The two-decimal text is converted back into gm, so the stored factor matches what is
            ' displayed.
            GlobalSetupStipla.SetupStipla.gm = txt.Text
        Catch ex As Exception
            MsgBox(" You Must Enter a positive number ")
            txt.Focus()
        End Try
    End Sub

    Private Sub txtCvmLRFD_TextChanged(sender As Object, e As EventArgs) Handles txtCvmLRFD.TextChanged

    End Sub

    Private Sub txtCvmWSD_TextChanged(sender As Object, e As EventArgs) Handles txtCvmWSD.TextChanged

    End Sub
    ''' <summary>
    ''' Validazione del campo CvmLRFD
    ''' </summary>
    Private Sub txtCvmLRFD_Validated(sender As Object, e As EventArgs) Handles txtCvmLRFD.Validated
        Dim txt As TextBox
        txt = sender
        Dim xfield As Single
        Try
            ' CvmLRFD accepts 0.5 to 1.5; failures leave the stored value as it was.
            xfield = GlobalVariables.convertDecimal(txt.Text)

            If xfield < 0.5 Then
                MessageBox.Show(" 0.5 <= Cvm  ", FormName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                txt.Text = Format(1.0, "#0.00")
                txt.Focus()
                Exit Sub
            ElseIf xfield > 1.5 Then
                MessageBox.Show(" Cvm <= 1.5 ", FormName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                txt.Text = Format(1.0, "#0.00")
                txt.Focus()
                Exit Sub
            End If
            txt.Text = Format(xfield, "#0.00")
            ' Only reached for an in-range value; for example, 0.9 is stored as 0.90.
            GlobalSetupStipla.SetupStipla.CvmLRFD = txt.Text
        Catch ex As Exception
            MsgBox(" You Must Enter a positive number ")
            txt.Focus()
        End Try
    End Sub

    Private Sub txtCvmWSD_Validated(sender As Object, e As EventArgs) Handles txtCvmWSD.Validated
        Dim txt As TextBox
        txt = sender
        Dim xfield As Single
        Try
            ' CvmWSD uses the same 0.5 to 1.5 range and reset rule as CvmLRFD.
            xfield = GlobalVariables.convertDecimal(txt.Text)

            If xfield < 0.5 Then
                MessageBox.Show(" 0.5 <= Cvm  ", FormName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                txt.Text = Format(1.0, "#0.00")
                txt.Focus()
                Exit Sub
            ElseIf xfield > 1.5 Then
                MessageBox.Show(" Cvm <= 1.5 ", FormName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                txt.Text = Format(1.0, "#0.00")
                txt.Focus()
                Exit Sub
            End If
            txt.Text = Format(xfield, "#0.00")
            ' The WSD criterion is stored separately from the LRFD one, whichever safety format is
            ' selected.
            GlobalSetupStipla.SetupStipla.CvmWSD = txt.Text
        Catch ex As Exception
            MsgBox(" You Must Enter a positive number ")
            txt.Focus()
        End Try
    End Sub

    Private Sub txtgm_KeyDown(sender As Object, e As KeyEventArgs) Handles txtgm.KeyDown
        ' Part of the four-box focus cycle: Down or Return leads to CvmLRFD, and Up wraps back to
        ' CvmWSD.
        Select Case e.KeyCode
            Case Keys.Return, Keys.Down
                txtCvmLRFD.Focus()
            Case Keys.Up
                txtCvmWSD.Focus()
        End Select
    End Sub

    Private Sub txtCvmLRFD_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCvmLRFD.KeyDown
        ' Down or Return leads to n0Basic, and Up leads back to gm.
        Select Case e.KeyCode
            Case Keys.Return, Keys.Down
                txtn0Basic.Focus()
            Case Keys.Up
                txtgm.Focus()
        End Select
    End Sub

    Private Sub txtCvmWSD_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCvmWSD.KeyDown
        ' Down or Return wraps from the last box back to gm, and Up goes to n0Basic.
        Select Case e.KeyCode
            Case Keys.Return, Keys.Down
                txtgm.Focus()
            Case Keys.Up
                txtn0Basic.Focus()
        End Select
    End Sub

    Private Sub rbtnFix1_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnFix1.CheckedChanged

    End Sub

    Private Sub rbtnFix1_Click(sender As Object, e As EventArgs) Handles rbtnFix1.Click
        ' True means clamped; WriteInput maps any non-True value to simply supported.
        GlobalSetupStipla.SetupStipla.respPlateFix = True
    End Sub

    Private Sub rbtnFix2_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnFix2.CheckedChanged

    End Sub

    Private Sub rbtnFix2_Click(sender As Object, e As EventArgs) Handles rbtnFix2.Click
        ' Stores False, which WriteInput shows as simply supported.
        GlobalSetupStipla.SetupStipla.respPlateFix = False
    End Sub

    Private Sub chkShearStiff_CheckedChanged_1(sender As Object, e As EventArgs) Handles chkShearStiff.CheckedChanged
        ' Mirrors the stiffener shear checkbox into respStiffShear on every change, including
        ' changes made by WriteInput.
        If chkShearStiff.Checked = True Then GlobalSetupStipla.SetupStipla.respStiffShear = True Else GlobalSetupStipla.SetupStipla.respStiffShear = False
    End Sub

    Private Sub txtMomred_Validated(sender As Object, e As EventArgs) Handles txtMomred.Validated
        Dim txt As TextBox
        txt = sender
        Dim xfield As Single
        Try
            xfield = GlobalVariables.convertDecimal(txt.Text)

            ' The moment reduction factor has a narrower range than the other fields, 0.1 to 1.0.
            ' Both bounds reset the text to "1.00", which is the upper limit, and leave the stored
            ' value unchanged.
            If xfield < 0.1 Then
                MessageBox.Show(" 0.1 <= Reduction factor ", FormName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                txt.Text = Format(1.0, "#0.00")
                txt.Focus()
                Exit Sub
            ElseIf xfield > 1.0 Then
                MessageBox.Show(" Reduction factor <= 1.0 ", FormName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                txt.Text = Format(1.0, "#0.00")
                txt.Focus()
                Exit Sub
            End If
            txt.Text = Format(xfield, "#0.00")
            ' The rounded text is converted into GirderReductionMomenFactor; for example, 0.756 is
            ' stored as 0.76.
            GlobalSetupStipla.SetupStipla.GirderReductionMomenFactor = txt.Text
        Catch ex As Exception
            MsgBox(" You Must Enter a positive number ")
            txt.Focus()
        End Try
    End Sub

    Private Sub rbtnWeb1_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub rbtnWeb2_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub rbtnWeb0_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub chkWeb1_CheckedChanged(sender As Object, e As EventArgs) Handles chkWeb1.CheckedChanged
        ' The two web options are independent checkboxes, so both flags can be True at the same
        ' time.
        If chkWeb1.Checked = True Then GlobalSetupStipla.SetupStipla.respGirdWeb1 = True Else GlobalSetupStipla.SetupStipla.respGirdWeb1 = False
    End Sub

    Private Sub chkWeb2_CheckedChanged(sender As Object, e As EventArgs) Handles chkWeb2.CheckedChanged
        ' Same mirroring as chkWeb1 for the local strengthening flag.
        If chkWeb2.Checked = True Then GlobalSetupStipla.SetupStipla.respGirdWeb2 = True Else GlobalSetupStipla.SetupStipla.respGirdWeb2 = False
    End Sub

    Private Sub rbtnStiff1_ClientSizeChanged(sender As Object, e As EventArgs) Handles rbtnStiff1.ClientSizeChanged

    End Sub
    ''' <summary>
    ''' Ok alla modifica del setup
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' Closing with OK changes nothing further: all settings were already written as each
        ' control changed.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' Cancella le modifiche al setup
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Cancel only sets DialogResult and closes. Nothing here restores earlier values, because
        ' every edit already reached GlobalSetupStipla.SetupStipla when it was made.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Chiusura form
    ''' </summary>
    Private Sub frmSetupStipla_Closing(sender As Object, e As ComponentModel.CancelEventArgs) Handles Me.Closing

    End Sub
End Class
