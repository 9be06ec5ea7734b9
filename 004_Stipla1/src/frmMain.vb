' Main window that hosts three child forms (input, picture and table), docked into the panels of
' two split containers. ShowCheck disposes the current panes and builds the set that fits the
' program code. The handlers for new, open, material and setup each end by calling it, so the
' panes read the global model as it stands after the change. A model must be replaced only after
' DisposePanes, so that a box still being edited writes into the old model rather than the new
' one.
Imports System.Drawing.Printing

''' <summary>
''' Hauptfenster: Eingabeformular der gewaehlten Berechnung mit Bild- und Tabellenbereich
''' </summary>
Public Class frmMain

    ''' <summary>
    ''' All three stay Nothing until the first ShowCheck, and DisposePanes skips any that are
    ''' Nothing.
    ''' </summary>
    Private InputPane, PicPane, TablePane As Form

    Public Sub New()
        InitializeComponent()
        ShowCheck(GlobalMain.Main.respProgram)
    End Sub

    ''' <summary>
    ''' Sets the program code and hosts the input form and the result panes of that check.
    ''' </summary>
    Public Sub ShowCheck(ByVal program As Integer)
        GlobalMain.Main.respProgram = program
        DisposePanes()
        ' A code not listed here assigns neither InputPane nor TablePane, so both keep their
        ' references to the forms just disposed.
        Select Case program
            Case GlobalStipla.enumProgram.Dnv
                InputPane = New frmDnvP1()
                ' Dnv and DnvP2 share the frmdnvP1Table table, while DnvPS and DnvG share
                ' frmStiplaTable.
                TablePane = New frmdnvP1Table()
            Case GlobalStipla.enumProgram.DnvP2
                InputPane = New DnvP2CheckForm()
                TablePane = New frmdnvP1Table()
            Case GlobalStipla.enumProgram.DnvPS
                Dim frmPS As New frmDnvPS()
                frmPS.btnDatabase.Visible = True
                InputPane = frmPS
                TablePane = New frmStiplaTable()
            Case GlobalStipla.enumProgram.DnvG
                InputPane = New frmDnvG()
                TablePane = New frmStiplaTable()
        End Select
        ' The picture pane is the same form type for every program code.
        PicPane = New frmDnvP1pic()
        HostPane(InputPane, SplitContainer1.Panel1)
        HostPane(PicPane, SplitContainer2.Panel1)
        HostPane(TablePane, SplitContainer2.Panel2)
        ' Die Eingabe hat vor dem Bildbereich gerechnet: das Bild einmal zeichnen
        PicPane.Refresh()
        ' The title is the program name, the input form's caption, a dash and the current file
        ' name; mnuSaveAs rebuilds it the same way after renaming.
        Me.Text = GlobalMain.Main.ProgName & " " & InputPane.Text & " - " & GlobalMain.Main.FileName
    End Sub

    ''' <summary>
    ''' Closes the panes; the focused box's Validated handler writes its text into the model that is
    ''' current now.
    ''' </summary>
    Private Sub DisposePanes()
        For Each pane As Form In {InputPane, PicPane, TablePane}
            If pane IsNot Nothing Then pane.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' ShowCheck first runs inside the constructor, before the window is visible, so the picture is
    ''' drawn once more when the window is shown.
    ''' </summary>
    Private Sub frmMain_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        PicPane.Refresh()
    End Sub

    Private Sub HostPane(ByVal pane As Form, ByVal host As Control)
        ' A Form must stop being top-level before it can be added to another control's Controls
        ' collection.
        pane.TopLevel = False
        pane.Dock = DockStyle.Fill
        host.Controls.Add(pane)
        pane.Show()
    End Sub

    Private Sub mnuCheck_Click(sender As Object, e As EventArgs) Handles mnuP1.Click, mnuP2.Click, mnuPS.Click, mnuG.Click
        ' Each of the four menu items carries its program code in Tag, which is converted with
        ' CInt.
        ShowCheck(CInt(CType(sender, ToolStripMenuItem).Tag))
    End Sub

    Private Sub mnuNew_Click(sender As Object, e As EventArgs) Handles mnuNew.Click
        ' NewFile marks a project that has no file yet, and mnuSave sends it to Save As instead of
        ' writing.
        GlobalMain.Main.FileName = "NewFile"
        ' Erst die alten Eingaben schliessen, dann das Modell ersetzen
        DisposePanes()
        StartStipla()
        ShowCheck(GlobalMain.Main.respProgram)
    End Sub

    Private Sub mnuOpen_Click(sender As Object, e As EventArgs) Handles mnuOpen.Click
        OpenFileDialog1.Filter = GlobalMain.Main.FileExtension2
        If OpenFileDialog1.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        OpenProject(OpenFileDialog1.FileName)
    End Sub

    Public Sub OpenProject(ByVal fileName As String)
        Dim fileError As Boolean
        DisposePanes()
        GlobalFile.OpenFile(fileError, fileName)
        ' Auch bei einem Lesefehler: die Panes neu aufbauen
        ShowCheck(GlobalMain.Main.respProgram)
    End Sub

    Private Sub mnuSave_Click(sender As Object, e As EventArgs) Handles mnuSave.Click
        If GlobalMain.Main.FileName = "NewFile" Then
            mnuSaveAs_Click(sender, e)
        Else
            GlobalFile.SaveFile(GlobalMain.Main.FileName)
        End If
    End Sub

    Private Sub mnuSaveAs_Click(sender As Object, e As EventArgs) Handles mnuSaveAs.Click
        SaveFileDialog1.Filter = GlobalMain.Main.FileExtension2
        If SaveFileDialog1.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        GlobalMain.Main.FileName = SaveFileDialog1.FileName
        GlobalFile.SaveFile(GlobalMain.Main.FileName)
        Me.Text = GlobalMain.Main.ProgName & " " & InputPane.Text & " - " & GlobalMain.Main.FileName
    End Sub

    Private Sub mnuPrint_Click(sender As Object, e As EventArgs) Handles mnuPrint.Click
        PrintPreviewDialog1.Document = PrintDocument1
        PrintPreviewDialog1.ShowDialog(Me)
    End Sub

    Private Sub PrintDocument1_PrintPage(sender As Object, e As PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim page As New Helpers.cPrintStipla(e)
        page.PrintStipla()
    End Sub

    Private Sub mnuMaterial_Click(sender As Object, e As EventArgs) Handles mnuMaterial.Click
        ' The material is backed up first. Any result other than OK restores it, while OK copies
        ' it into the model of the active check only.
        GlobalMaterial.MatSteelBu = GlobalMaterial.MatSteel
        Dim result As DialogResult
        Using frm As New Material.frmMaterial()
            result = frm.ShowDialog(Me)
        End Using
        If result = DialogResult.OK Then
            Select Case GlobalMain.Main.respProgram
                Case GlobalStipla.enumProgram.Dnv : GlobalStipla.dnvP1.Mat = GlobalMaterial.MatSteel
                Case GlobalStipla.enumProgram.DnvP2 : GlobalStipla.dnvP2.Mat = GlobalMaterial.MatSteel
                Case GlobalStipla.enumProgram.DnvPS : GlobalStipla.dnvPS.Mat = GlobalMaterial.MatSteel
                Case GlobalStipla.enumProgram.DnvG : GlobalStipla.dnvG.Mat = GlobalMaterial.MatSteel
            End Select
        Else
            GlobalMaterial.MatSteel = GlobalMaterial.MatSteelBu
        End If
        ShowCheck(GlobalMain.Main.respProgram)
    End Sub

    Private Sub mnuSetup_Click(sender As Object, e As EventArgs) Handles mnuSetup.Click
        ' Only Cancel restores the backed-up setup; any other dialog result keeps the edited
        ' values.
        GlobalSetupStipla.SetupStiplaBU = GlobalSetupStipla.SetupStipla
        Dim result As DialogResult
        Using frm As New Setting.frmSetupStipla()
            result = frm.ShowDialog(Me)
        End Using
        If result = DialogResult.Cancel Then
            GlobalSetupStipla.SetupStipla = GlobalSetupStipla.SetupStiplaBU
        End If
        ShowCheck(GlobalMain.Main.respProgram)
    End Sub

    Private Sub mnuExit_Click(sender As Object, e As EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub

End Class
