Imports Globals.GlobalMaterial
Imports Globals
Imports Microsoft.Win32
Imports Helpers

Public Class frmMaterial
    ''' <summary>
    ''' Holds no value in any code shown in this class.
    ''' </summary>
    Dim matLocal As sMat
    ''' <summary>
    ''' Caption used for every validation message box raised by this dialog.
    ''' </summary>
    Dim FormName As String = "Material"
    ''' <summary>
    ''' InitializeComponent must run first, since every control used below is created there.
    ''' WriteInput then fills the combo and text boxes from MatSteel before the User check reads
    ''' MatSteel.MatData. The picture is drawn last so it reflects those values.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        AddHandler SystemEvents.UserPreferenceChanged, AddressOf SystemEvents_userpreferencechangeseventhandler
        Call WriteInput()
        ' String.Contains is case-sensitive, so only standard names containing "User" with that
        ' exact casing show the custom yield box. The same test is repeated in
        ' cboMat_SelectionChangeCommitted.
        If MatSteel.MatData.NameStandard.Contains("User") Then
            grbUser.Visible = True
            txtfyk.Text = MatSteel.Userfyk
        Else
            grbUser.Visible = False
        End If
        Call DrawMaterialPic()
    End Sub
    ''' <summary>
    ''' Escape closes the form, but the key is still passed on to the base handler afterwards rather
    ''' than being consumed.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(keyData As System.Windows.Forms.Keys) As Boolean

        Select Case keyData
            Case Keys.Escape
                Me.Close()
        End Select

        Return MyBase.ProcessDialogKey(keyData)

    End Function

    Private Sub frmMaterial_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    End Sub

    ''' <summary>
    ''' Only Window-category preference changes reset the form font to the system icon-title font.
    ''' With AutoScaleMode set to Font, that change rescales the child controls.
    ''' </summary>
    Private Sub SystemEvents_userpreferencechangeseventhandler(ByVal sender As Object, ByVal e As UserPreferenceChangedEventArgs)
        ' Window settings changed. Update user settings
        If e.Category = UserPreferenceCategory.Window Then
            ' Desktop settings changed. Notify any events here if
            ' needed
            Font = SystemFonts.IconTitleFont
        End If
    End Sub

    Sub WriteInput()
        ' The data source is cleared first so the combo is fully rebound each time this runs.
        cboMat.DataSource = Nothing
        ' Each entry of MatSteelData is bound through its Key, which serves as both the shown text
        ' and the value. SelectedValue is then matched against a key.
        cboMat.DataSource = New BindingSource(Globals.GlobalMaterial.MatSteelData, Nothing)
        cboMat.DisplayMember = "Key"
        cboMat.ValueMember = "Key"
        ' In demo mode the grade stays fixed at whatever WriteInput selects.
        If Globals.GlobalMain.Main.Demo Then
            cboMat.Enabled = False
        Else
        End If
        ' Setting SelectedValue from code does not raise SelectionChangeCommitted, so
        ' MatSteel.MatData is not reassigned here; only the highlighted entry changes.
        cboMat.SelectedValue = MatSteel.MatData.NameStandard
        ' Scientific format with three decimals, for example 210000 shows as 2.100E+5.
        txtEk.Text = Format(MatSteel.Ek, "0.000E+0")
        txtdens.Text = Format(MatSteel.dens, "#0")
        ' Filled for every grade: under Mono closing the form validates the hidden box as well.
        txtfyk.Text = MatSteel.Userfyk
    End Sub
    ''' <summary>
    ''' Builds a fresh bitmap sized to pic1 on every call and lets DrawMaterial paint the current
    ''' MatSteel into it. The bitmap is then handed to pic1 and only the Graphics object is
    ''' disposed.
    ''' </summary>
    Private Sub DrawMaterialPic()
        Dim newBMP As Bitmap
        Dim newGraphic As Graphics
        newBMP = New Bitmap(pic1.Width, pic1.Height)
        newGraphic = Graphics.FromImage(newBMP)
        ' This writes a shared global, so any other code reading GlobalWritePrint.FontSize
        ' afterwards sees 8.
        GlobalWritePrint.FontSize = 8
        newGraphic.Clear(Color.White)
        newGraphic.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        Dim MyDraw As DrawMaterial
        MyDraw = New DrawMaterial(newBMP, GlobalWritePrint.FontSize, newGraphic)
        MyDraw.DrawMaterialSteel()
        Dim oldImage As Image = pic1.Image
        pic1.Image = Nothing
        pic1.Image = newBMP
        If oldImage IsNot Nothing Then oldImage.Dispose()
        newGraphic.Dispose()
    End Sub

    Private Sub frmMaterial_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
    End Sub

    ''' <summary>
    ''' Persists the current material through SaveMaterialSteel. It then assigns MatSteel to each
    ''' design-check object's Mat and to MatSection, so those checks use this choice.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Globals.GlobalMaterial.SaveMaterialSteel()
        dnvP1.Mat = MatSteel
        dnvP2.Mat = MatSteel
        dnvPS.Mat = MatSteel
        dnvPSDB.Mat = MatSteel
        dnvG.Mat = MatSteel
        MatSection = MatSteel

    End Sub

    ''' <summary>
    ''' Setting DialogResult before closing lets a caller using ShowDialog see OK.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub txtfyk_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub txtEmod_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub txtfuk_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub TextBox5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub txtStDens_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub Label27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub txtTifc90k_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub Label26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub txtTifvk_Invalidated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.InvalidateEventArgs)
    End Sub

    Private Sub txtTifc0k_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub txtTifc0k_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub

    Private Sub txtTifc0k_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
    End Sub

    Private Sub cboSteel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub txtStEmod_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
    End Sub

    Private Sub TreeSteel_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
    End Sub

    Private Sub cboConc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub pic1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pic1.Click
    End Sub

    Private Sub lboxMatList_RegionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub Label32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub txtConcDesc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub lboxMatList_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub dgvSteel_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub txtTiE0_Validated(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub txtTiDens_Validated(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub txtConcEmod_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub txtConcdens_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub txtConcdens_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    End Sub

    ''' <summary>
    ''' Reports Cancel to a ShowDialog caller. Changes already written into MatSteel by the
    ''' Validated handlers are not undone here: the caller restores MatSteel from MatSteelBu.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dgvSteel1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
    End Sub

    Private Sub lboxMatlist_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub lboxMatlist_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Raised only by user selection, unlike the SelectedValue set in WriteInput. Looks up the
    ''' chosen key in MatSteelData and replaces MatData. The yield box is refilled from Userfyk, so
    ''' a value entered earlier reappears. The Ek and density boxes are not refreshed here.
    ''' </summary>
    Private Sub cboMat_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMat.SelectionChangeCommitted
        MatSteel.MatData = MatSteelData(cboMat.SelectedValue)
        If MatSteel.MatData.NameStandard.Contains("User") Then
            grbUser.Visible = True
            txtfyk.Text = MatSteel.Userfyk
        Else
            grbUser.Visible = False
        End If
        Call DrawMaterialPic()
    End Sub

    Private Sub txtdens_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
    End Sub

    Private Sub txtE_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub txtfyk_TextChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtfuk_TextChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub cboMat_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMat.SizeChanged

    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub cboMat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboMat.SelectedIndexChanged

    End Sub

    Private Sub txtfuk_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
    End Sub

    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        Dim mytxtbox As TextBox
        Dim tbIndex As Integer
        mytxtbox = sender
        tbIndex = mytxtbox.Tag
        Select Case e.KeyCode
            Case Keys.Enter, Keys.Down
                e.SuppressKeyPress = True
                txtfyk.Focus()
            Case Keys.Up
                txtfyk.Focus()
        End Select
    End Sub
    Private Sub grbUser_Enter(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Closes this dialog and then calls Application.Exit, which ends the application's message
    ''' loops, not just this form.
    ''' </summary>
    Private Sub frmMaterial_HelpButtonClicked(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        Me.Close()
        Application.Exit()
    End Sub

    Private Sub txtfyk_TextChanged_2(sender As Object, e As EventArgs) Handles txtfyk.TextChanged

    End Sub

    ''' <summary>
    ''' Runs after focus leaves the box. Values below 50 reset the text to 50 and return focus, but
    ''' leave Userfyk unchanged and skip the redraw. Otherwise the text is rounded for display while
    ''' the unrounded value is stored. For example, 355.7 shows as 356 but Userfyk becomes 355.7.
    ''' Any exception inside the block, including from convertDecimal, shows the generic message and
    ''' keeps the old value.
    ''' </summary>
    Private Sub txtfyk_Validated(sender As Object, e As EventArgs) Handles txtfyk.Validated
        Dim mytxtbox As TextBox
        mytxtbox = sender
        Try
            Dim d As Single = GlobalVariables.convertDecimal(mytxtbox.Text)
            If d < 50 Then
                MessageBox.Show(" fyk >= 50 MPa ", FormName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                ' The Integer 50 is implicitly converted to text for the box.
                mytxtbox.Text = 50
                mytxtbox.Focus()
                Exit Sub
            Else
                ' The "#0" format rounds to a whole number for display only.
                mytxtbox.Text = Format(d, "#0")
                MatSteel.Userfyk = d
            End If
        Catch ex As Exception
            MsgBox(" You Must Enter a positive number ")
            mytxtbox.Focus()
            Exit Sub
        End Try
        ' Reached only when a valid value was stored, so the diagram changes only after an
        ' accepted entry.
        Call DrawMaterialPic()

    End Sub

    Private Sub ToolStripContainer1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtEk_TextChanged(sender As Object, e As EventArgs) Handles txtEk.TextChanged

    End Sub

    ''' <summary>
    ''' Same scheme as the yield box with a floor of 10000. An exact 10000 passes the check.
    ''' Accepted values are stored unrounded in MatSteel.Ek, and the text is reformatted
    ''' scientifically, for example 205000 becomes 2.050E+5. This handler does not redraw the
    ''' picture.
    ''' </summary>
    Private Sub txtEk_Validated(sender As Object, e As EventArgs) Handles txtEk.Validated
        Dim mytxtbox As TextBox
        mytxtbox = sender
        Try
            Dim d As Single = GlobalVariables.convertDecimal(mytxtbox.Text)
            ' Below the floor, the box shows 10000 and focus returns, but MatSteel.Ek keeps its
            ' previous value.
            If d < 10000 Then
                MessageBox.Show(" Ek > 10000 MPa ", FormName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                mytxtbox.Text = 10000
                mytxtbox.Focus()
            Else
                mytxtbox.Text = Format(d, "0.000E+0")
                MatSteel.Ek = d
            End If
        Catch ex As Exception
            MsgBox(" You Must Enter a positive number ")
            mytxtbox.Focus()
        End Try

    End Sub

    ''' <summary>
    ''' Enter, Down and Up all jump to the density box, so keyboard navigation cycles between the
    ''' two boxes. Tag is converted to Integer, so it must hold numeric text; the designer sets "1".
    ''' </summary>
    Private Sub txtEk_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEk.KeyDown
        Dim mytxtbox As TextBox
        Dim tbIndex As Integer
        mytxtbox = sender
        tbIndex = mytxtbox.Tag
        Select Case e.KeyCode
            Case Keys.Enter, Keys.Down
                ' Suppressing the key press stops Enter from reaching the text box as a character.
                e.SuppressKeyPress = True
                txtdens.Focus()
            Case Keys.Up
                txtdens.Focus()
        End Select
    End Sub

    Private Sub txtdens_TextChanged(sender As Object, e As EventArgs) Handles txtdens.TextChanged

    End Sub

    ''' <summary>
    ''' Floor of 2000 kg/m3. Below it, the box shows 2000 and MatSteel.dens keeps its old value.
    ''' Accepted values are stored unrounded but shown rounded, for example 7850.4 shows as 7850. No
    ''' redraw follows.
    ''' </summary>
    Private Sub txtdens_Validated(sender As Object, e As EventArgs) Handles txtdens.Validated
        Dim mytxtbox As TextBox
        mytxtbox = sender
        Try
            Dim d As Single = GlobalVariables.convertDecimal(mytxtbox.Text)
            If d < 2000 Then
                MessageBox.Show(" Dens >= 2000 kg/m3 ", FormName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                mytxtbox.Text = 2000
                mytxtbox.Focus()
            Else
                mytxtbox.Text = Format(d, "#0")
                MatSteel.dens = d
            End If
        Catch ex As Exception
            MsgBox(" You Must Enter a positive number ")
            mytxtbox.Focus()
        End Try

    End Sub

    ''' <summary>
    ''' Mirror of the Ek handler: Enter, Down and Up return focus to the Ek box, and Tag must again
    ''' convert to Integer.
    ''' </summary>
    Private Sub txtdens_KeyDown(sender As Object, e As KeyEventArgs) Handles txtdens.KeyDown
        Dim mytxtbox As TextBox
        Dim tbIndex As Integer
        mytxtbox = sender
        tbIndex = mytxtbox.Tag
        Select Case e.KeyCode
            Case Keys.Enter, Keys.Down
                e.SuppressKeyPress = True
                txtEk.Focus()
            Case Keys.Up
                txtEk.Focus()
        End Select
    End Sub

    Private Sub frmMaterial_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        RemoveHandler SystemEvents.UserPreferenceChanged, AddressOf SystemEvents_userpreferencechangeseventhandler
    End Sub

    Private Sub frmMaterial_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

    End Sub
End Class
