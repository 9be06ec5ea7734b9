Imports Globals

''' <summary>
''' Keeps the girder settings in dnvG and the dialog's controls in step. writeinput copies dnvG into
''' the controls, and each user change writes one field back to dnvG before GirderCalculator.Calc
''' runs again. The constructor sets Initializing so that filling the controls does not write back
''' to dnvG or trigger a calculation. The type buttons and the recommended-value checkbox also call
''' writeinput after the calculation, so the controls show whatever dnvG holds afterwards.
''' </summary>
Public Class frmDnvGgird
    Dim Initializing As Boolean
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        Initializing = True
        InitializeComponent()
        ' writeinput can only run after InitializeComponent has created the controls; the
        ' ValueChanged events it raises are ignored while Initializing is True.
        writeinput()
        Initializing = False

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub nud21_ValueChanged(sender As Object, e As EventArgs)
    End Sub
    Private Sub rbtnCont_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnCont.CheckedChanged

    End Sub

    Private Sub rbtnCont_Click(sender As Object, e As EventArgs) Handles rbtnCont.Click
        If Initializing Then Exit Sub
        dnvG.respGirdCont = True
        grpCont.Visible = True
        grpSnipe.Visible = False
        ' The calculation runs before writeinput, so the controls are reloaded from dnvG as the
        ' calculation leaves it.
        UpdateCalc()
        writeinput()


    End Sub

    Private Sub frmDnvGgird_Load(sender As Object, e As EventArgs) Handles MyBase.Load


    End Sub
    Public Sub UpdateCalc()
        GirderCalculator.Calc(dnvG)

    End Sub
    Public Sub writeinput()
        ' Only one of the two groups is visible at a time, matching the selected girder type.
        If dnvG.respGirdCont Then
            grpCont.Visible = True
            grpSnipe.Visible = False
            rbtnCont.Checked = True
        Else
            grpCont.Visible = False
            grpSnipe.Visible = True
            rbtnSniped.Checked = True
        End If
        If dnvG.respGirdRec Then
            chkGirdRec.Checked = True
            txt20.Enabled = False
            grpCont.Enabled = False
            grpSnipe.Enabled = False


        Else
            chkGirdRec.Checked = False
            txt20.Enabled = True
            grpCont.Enabled = True
            grpSnipe.Enabled = True


        End If
        ' The buckling length is shown rounded to a whole number, so 123.6 appears as "124".
        txt20.Text = Format(dnvG.lk, "#0")
        ' dnvG.mc1, mc2 and ms2 must lie in the controls' range of 3 to 40, or setting Value
        ' throws ArgumentOutOfRangeException.
        nud21.Value = dnvG.mc1
        nud22.Value = dnvG.mc2
        nud26.Value = dnvG.ms2

    End Sub
    Private Sub rbtnSniped_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnSniped.CheckedChanged


    End Sub

    Private Sub rbtnSniped_Click(sender As Object, e As EventArgs) Handles rbtnSniped.Click
        dnvG.respGirdCont = False
        grpCont.Visible = False
        grpSnipe.Visible = True
        UpdateCalc()
        writeinput()


    End Sub

    ''' <summary>
    ''' Checked already holds the new state here. Checking it locks the manual inputs and
    ''' recalculates; unchecking only unlocks them, with no recalculation.
    ''' </summary>
    Private Sub chkGirdRec_Click(sender As Object, e As EventArgs) Handles chkGirdRec.Click
        If chkGirdRec.Checked Then
            dnvG.respGirdRec = True
            txt20.Enabled = False
            grpCont.Enabled = False
            grpSnipe.Enabled = False

            UpdateCalc()
            writeinput()


        Else
            dnvG.respGirdRec = False
            txt20.Enabled = True
            grpCont.Enabled = True
            grpSnipe.Enabled = True
        End If


    End Sub

    Private Sub nud21_ValueChanged_1(sender As Object, e As EventArgs) Handles nud21.ValueChanged
        If Initializing Then Exit Sub
        Dim val As Single
        ' The Decimal value is narrowed to Single before it is stored.
        val = nud21.Value
        dnvG.mc1 = val
        UpdateCalc()
    End Sub

    Private Sub nud22_ValueChanged(sender As Object, e As EventArgs) Handles nud22.ValueChanged
        If Initializing Then Exit Sub
        Dim val As Single
        val = nud22.Value
        dnvG.mc2 = val
        UpdateCalc()
    End Sub

    Private Sub nud26_ValueChanged(sender As Object, e As EventArgs) Handles nud26.ValueChanged
        If Initializing Then Exit Sub
        Dim val As Single
        val = nud26.Value
        dnvG.ms2 = val
        UpdateCalc()
    End Sub


    Private Sub txt20_TextChanged(sender As Object, e As EventArgs) Handles txt20.TextChanged

    End Sub

    Private Sub txt20_Validated(sender As Object, e As EventArgs) Handles txt20.Validated
        Dim buf As Single
        Dim txt As TextBox
        txt = txt20
        Try
            buf = convertDecimal(txt.Text)
            ' A length under 50 is rejected: focus goes back to the box and dnvG.lk keeps its old
            ' value.
            If buf < 50 Then
                MessageBox.Show(" Input >= 50 ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)

                txt.Focus()
                Exit Sub
            End If
            ' The text is rounded and then parsed back, so entering 87.4 stores 87 in lk.
            txt.Text = Format(buf, "#0")
            buf = txt.Text

        Catch ex As Exception
            ' Any exception during conversion leaves dnvG.lk unchanged and skips the calculation.
            MsgBox(" You Must Enter a numeric number ")

            txt.Focus()
            Exit Sub
        End Try
        dnvG.lk = buf
        UpdateCalc()
    End Sub


    Private Sub chkGirdRec_CheckedChanged(sender As Object, e As EventArgs) Handles chkGirdRec.CheckedChanged

    End Sub
End Class
