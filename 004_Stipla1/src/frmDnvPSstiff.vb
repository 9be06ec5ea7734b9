Imports Globals

''' <summary>
''' Keeps the shared GlobalStipla.dnvPS settings and the dialog's controls in step, in both
''' directions. The constructor and writeinput copy dnvPS into the controls. User actions write
''' single fields back to dnvPS. Most of them then call UpdateCalc, which reruns mcalcDnvPS.Calc on
''' that same object. Initializing blocks some handlers while writeinput loads the controls, so that
''' loading values does not write them back and recalculate.
''' </summary>
Public Class frmDnvPSstiff
    ''' <summary>
    ''' True only inside the constructor. Handlers that test it skip writing back and recalculating
    ''' while writeinput fills the controls.
    ''' </summary>
    Dim Initializing As Boolean
    Public Sub New()
        Initializing = True
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Must follow InitializeComponent, since it sets controls created there.
        Call writeinput()
        ' Add any initialization after the InitializeComponent() call.
        Initializing = False
    End Sub
    Private Sub txt20_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub frmDnvPSstiff_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Every handler that recalculates goes through here, passing the same shared dnvPS object that
    ''' the handlers edit.
    ''' </summary>
    Public Sub UpdateCalc()
        Call mcalcDnvPS.Calc(GlobalStipla.dnvPS)
    End Sub
    ''' <summary>
    ''' respStiffCont picks which group is shown, and grbStiff appears only for sniped stiffeners.
    ''' The dnvPS values mc1, mc2 and ms2 must lie within the 3 to 40 range the designer gives the
    ''' numeric boxes. Assigning a NumericUpDown value outside that range throws.
    ''' </summary>
    Public Sub writeinput()
        If GlobalStipla.dnvPS.respStiffCont = True Then
            grpCont.Visible = True
            grpSnipe.Visible = False
            rbtnCont.Checked = True
            grbStiff.Visible = False
        Else
            grpCont.Visible = False
            grpSnipe.Visible = True
            rbtnSniped.Checked = True
            grbStiff.Visible = True
        End If
        If GlobalStipla.dnvPS.respStiffRec = True Then
            chkStiffRec.Checked = True
        Else
            chkStiffRec.Checked = False
        End If
        If GlobalStipla.dnvPS.respStiffness = True Then
            chkStiffCheck.Checked = True
        Else
            chkStiffCheck.Checked = False
        End If


        ' 1 selects transverse. Any other value, such as 0, selects longitudinal.
        If GlobalStipla.dnvPS.respTranLong = 1 Then
            rbtnTrans.Checked = True
            rbtnLong.Checked = False
        Else
            rbtnTrans.Checked = False
            rbtnLong.Checked = True
        End If

        ' "#0" shows lk as a whole number, so 1234.6 is shown as 1235.
        LkTextBox.Text = Format(GlobalStipla.dnvPS.lk, "#0")
        Mc1Numeric.Value = GlobalStipla.dnvPS.mc1
        Mc2Numeric.Value = GlobalStipla.dnvPS.mc2
        Ms2Numeric.Value = GlobalStipla.dnvPS.ms2

    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Handles Click, so only a user click gets past here, not a programmatic change of Checked.
    ''' The later writeinput call swaps which group is visible.
    ''' </summary>
    Private Sub rbtnCont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnCont.Click
        If Initializing Then Exit Sub

            GlobalStipla.dnvPS.respStiffCont = True
            Call UpdateCalc()
            Call writeinput()

    End Sub

    Private Sub rbtnSniped_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnSniped.CheckedChanged

    End Sub

    Private Sub rbtnSniped_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnSniped.Click
        GlobalStipla.dnvPS.respStiffCont = False
        Call UpdateCalc()
        Call writeinput()

    End Sub

    Private Sub rbtnCont_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnCont.CheckedChanged

    End Sub

    Private Sub LkTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LkTextBox.TextChanged
    End Sub

    ''' <summary>
    ''' Runs when focus leaves the box. Input that fails to parse, or a value below 50, shows a
    ''' message, returns focus to the box and leaves dnvPS.lk unchanged. Otherwise the text is
    ''' rounded first, so entering 1234.6 stores 1235. That way the stored value always matches the
    ''' shown text.
    ''' </summary>
    Private Sub LkTextBox_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles LkTextBox.Validated
        With LkTextBox
            Dim lTotal As Single
            Try
                lTotal = GlobalVariables.convertDecimal(CStr(.Text))
                If lTotal < 50 Then
                    MessageBox.Show(" Input >= 50 ", GlobalMain.Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                    .Focus()
                    Exit Sub
                Else
                    .Text = Format(lTotal, "#0")
                    lTotal = .Text
                End If
            Catch ex As Exception

                MsgBox(" You Must Enter a numeric number ")
                .Focus()
                Exit Sub
            End Try
            GlobalStipla.dnvPS.lk = lTotal

            Call UpdateCalc()
        End With
    End Sub

    Private Sub txt25_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub chkStiffRec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStiffRec.Click

    End Sub


    ''' <summary>
    ''' The Decimal value, with one decimal place, is narrowed to Single before it is stored in mc1.
    ''' </summary>
    Private Sub Mc1Numeric_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Mc1Numeric.ValueChanged
        If Initializing Then Exit Sub

        Dim lTotal As Single
        lTotal = Mc1Numeric.Value
        GlobalStipla.dnvPS.mc1 = lTotal

        Call UpdateCalc()
    End Sub

    Private Sub Mc2Numeric_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Mc2Numeric.ValueChanged
        If Initializing Then Exit Sub

        Dim lTotal As Single
        lTotal = Mc2Numeric.Value
        GlobalStipla.dnvPS.mc2 = lTotal

        Call UpdateCalc()
    End Sub

    Private Sub Ms2Numeric_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Ms2Numeric.ValueChanged
        If Initializing Then Exit Sub

        Dim lTotal As Single
        lTotal = Ms2Numeric.Value
        GlobalStipla.dnvPS.ms2 = lTotal

        Call UpdateCalc()
    End Sub

    Private Sub chkSnip_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub OkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

    End Sub

    ''' <summary>
    ''' Runs whenever Checked changes, including when writeinput sets it. Checking stores the flag,
    ''' locks the manual inputs, recalculates and reloads the controls from dnvPS. Unchecking only
    ''' stores the flag and unlocks the inputs, with no recalculation.
    ''' </summary>
    Private Sub chkStiffRec_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStiffRec.CheckedChanged
        If chkStiffRec.Checked = True Then
            GlobalStipla.dnvPS.respStiffRec = True

            LkTextBox.Enabled = False
            grpCont.Enabled = False
            grpSnipe.Enabled = False
            Call UpdateCalc()
            Call writeinput()
        Else
            GlobalStipla.dnvPS.respStiffRec = False
            LkTextBox.Enabled = True
            grpCont.Enabled = True
            grpSnipe.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Only stores the flag; the calculation is not rerun here.
    ''' </summary>
    Private Sub chkStiffCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStiffCheck.CheckedChanged
        If chkStiffCheck.Checked = True Then
            GlobalStipla.dnvPS.respStiffness = True
        Else
            GlobalStipla.dnvPS.respStiffness = False

        End If
    End Sub

    Private Sub rbtnLong_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnLong.CheckedChanged

    End Sub

    ''' <summary>
    ''' 0 is read back by writeinput as longitudinal.
    ''' </summary>
    Private Sub rbtnLong_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnLong.Click
        GlobalStipla.dnvPS.respTranLong = 0

    End Sub

    ''' <summary>
    ''' Sets 1 on every change of Checked, whether the box is being checked or cleared.
    ''' </summary>
    Private Sub rbtnTrans_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnTrans.CheckedChanged
        GlobalStipla.dnvPS.respTranLong = 1
    End Sub

End Class
