Imports Globals.GlobalMain
Imports Globals.GlobalStipla
Imports Globals.GlobalFile
Imports Globals.GlobalSetupStipla
Imports Globals.GlobalVariables
Imports Setting

Partial Public Class DnvPsdbInputForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Moves the selected profile one place down in dnvPSDBList, rebuilds the grid and keeps the
    ''' moved entry selected. The last row and a one-item list are left alone.
    ''' </summary>
    Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
        Dim iRow As Integer

        iRow = dgvInput.CurrentRow.Index

        If iRow = -1 Then
            MessageBox.Show(" No Profile selected ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        ElseIf dnvPSDBList.Count = 1 Then
            MessageBox.Show(" Only one item in list ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        ElseIf iRow <> dnvPSDBList.Count - 1 Then
            ' A copy is inserted two places ahead and then the original is removed. Example:
            ' [A,B,C] with iRow=0 becomes [A,B,A,C] after Insert(2), then [B,A,C] after
            ' RemoveAt(0), so A ends at index 1 = iRow+1.
            dnvPSDBList.Insert(iRow + 2, dnvPSDBList(iRow))
            dnvPSDBList.RemoveAt(iRow)

            Initializing = True

            FillDataGridView()

            Initializing = False
            ' Moving the current cell to the entry's new row means repeated clicks keep pushing
            ' the same profile down.
            dgvInput.CurrentCell = dgvInput.Rows(iRow + 1).Cells(0)
        End If
    End Sub

    Private Sub SaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveToolStripMenuItem.Click
        ' An empty path means the list has never been opened or saved under a name, so there is
        ' nowhere to write until Save As supplies one.
        If Main.FileNamePathDNVPSDB <> "" Then
            Call SaveFileDNVPSDB(Main.FileNamePathDNVPSDB)
        Else
            MsgBox(" Use Save as for new file ")
        End If
    End Sub

    Private Sub OpenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenToolStripMenuItem.Click
        OpenFileDialog1.Title = "Open Files"
        OpenFileDialog1.CheckPathExists = True 'check parth exists
        OpenFileDialog1.DefaultExt = Main.FileExtensionDNVPSDB1
        OpenFileDialog1.Filter = Main.FileExtensionDNVPSDB2
        ' FilterIndex is 1-based, so this preselects the second filter pair in
        ' Main.FileExtensionDNVPSDB2.
        OpenFileDialog1.FilterIndex = 2
        OpenFileDialog1.RestoreDirectory = True
        OpenFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyComputer)
        OpenFileDialog1.FileName = ""

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Main.FileNamePathDNVPSDB = OpenFileDialog1.FileName

            ' OpenFileDNVPSDB reports failure through fileError. If it is set, the title, the
            ' grids and the recent list all stay as they were.
            Call OpenFileDNVPSDB(fileError, Main.FileNamePathDNVPSDB)   'Load settings from selected file

            If fileError = False Then
                Main.FileNamePathDNVPSDB = Main.FileNameDNVPSDB
                Main.FileNameDNVPSDB = IO.Path.GetFileName(Main.FileNamePathDNVPSDB)
                Main.ProgHeading = Main.ProgName & ": " & Main.FileNamePathDNVPSDB
                Me.Text = Main.ProgHeading

                ' The same three calls, in the same order, refresh the input views after every
                ' successful load and after the settings dialog.
                Call WriteInput()
                Call WriteDataGridView()
                Call FillDataGridView()

                ' AddFile moves the path to the top of the recent list and writes the list to
                ' disk. UpdateRecentFile runs after it so it sees the new order.
                manager.AddFile(Main.FileNamePathDNVPSDB)
                UpdateRecentFile()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the list under a name the user picks, then takes that path as the current file. Later
    ''' plain Save calls write there, and the path is added to the recent list.
    ''' </summary>
    Private Sub SaveAsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveAsToolStripMenuItem.Click
        SaveFileDialog1.Title = "Save as file"
        SaveFileDialog1.CheckPathExists = True
        SaveFileDialog1.Filter = Main.FileExtensionDNVPSDB2
        SaveFileDialog1.InitialDirectory = IO.Path.GetDirectoryName(Main.FileNamePathDNVPSDB)
        SaveFileDialog1.FileName = Main.FileNameDNVPSDB

        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            Main.FileNamePathDNVPSDB = SaveFileDialog1.FileName     ' File path and name

            ' The save runs before the file name, heading and recent list are updated, so they
            ' describe the file just written.
            Call SaveFileDNVPSDB(Main.FileNamePathDNVPSDB)    ' Save profiles


            Main.FileNameDNVPSDB = IO.Path.GetFileName(Main.FileNamePathDNVPSDB)

            Main.ProgHeading = Main.ProgName & ":  " & Main.FileNamePathDNVPSDB
            Me.Text = Main.ProgHeading      ' Set mainform head text

            manager.AddFile(Main.FileNamePathDNVPSDB)
            UpdateRecentFile()
        Else

        End If
    End Sub

    Private Sub rbtBuckl_CheckedChanged(sender As Object, e As EventArgs) Handles rbtBuckl.CheckedChanged

    End Sub

    Private Sub rbtBuckl_Click(sender As Object, e As EventArgs) Handles rbtBuckl.Click

        ' respCalc selects the check type: 0 here for buckling, 1 for yield and 2 for both
        ' combined. The same value also picks the header colour scheme in
        ' lvwresult_DrawColumnHeader.
        dnvPSDB.respCalc = 0
        Call UpdateCalc()

    End Sub

    Private Sub btnSetting_Click(sender As Object, e As EventArgs) Handles btnSetting.Click
        Dim dlgReturn As DialogResult

        ' SetupStiplaBU holds the settings from before the dialog so that Cancel can assign them
        ' back to SetupStipla.
        SetupStiplaBU = SetupStipla ' Copy to tempfile

        Dim frmSetting = New frmSetupStipla()

        dlgReturn = frmSetting.ShowDialog() ' Open dialog
        frmSetting.Dispose()

        If dlgReturn = DialogResult.OK Then
            ' ResultsOK is cleared before the inputs are rewritten and recalculated with the
            ' accepted settings.
            ResultsOK = False
            Call WriteInput()   ' Update input table
            Call UpdateCalc()   ' Recalculate

            Call WriteDataGridView()    ' Update currentInputDataGridView
            Call FillDataGridView()
        ElseIf dlgReturn = DialogResult.Cancel Then
            SetupStipla = SetupStiplaBU    ' Restore presvious settings
        Else

        End If
    End Sub

    Private Sub rbtnYield_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnYield.CheckedChanged

    End Sub

    Private Sub rbtnYield_Click(sender As Object, e As EventArgs) Handles rbtnYield.Click
        ' Yield mode (1), which recalculates at once.
        dnvPSDB.respCalc = 1
        Call UpdateCalc()
    End Sub

    ''' <summary>
    ''' Paints each result header with a colour band that depends on the check mode. Columns 0-9 are
    ''' always light green and the last column is thistle. Mode 0 colours columns 10-13 light blue
    ''' and mode 1 colours them sandy brown. Mode 2 shows both blocks side by side, blue for 10-13
    ''' and brown for 14-17, with thistle moving to column 18.
    ''' </summary>
    Private Sub lvwresult_DrawColumnHeader(sender As Object, e As DrawListViewColumnHeaderEventArgs) Handles lvwResult.DrawColumnHeader
        Dim BGColor As Color
        Dim Font As New Font("Arial", 10, FontStyle.Bold)

        Select Case dnvPSDB.respCalc
            Case 0
                Select Case e.ColumnIndex

                    Case 0 To 9
                        BGColor = Color.LightGreen
                    Case 10 To 13
                        BGColor = Color.LightBlue
                    Case Is = 14
                        BGColor = Color.Thistle
                End Select
            Case 1
                Select Case e.ColumnIndex

                    Case 0 To 9
                        BGColor = Color.LightGreen
                    Case 10 To 13
                        BGColor = Color.SandyBrown
                    Case Is = 14
                        BGColor = Color.Thistle
                End Select
            Case 2
                Select Case e.ColumnIndex

                    Case 0 To 9
                        BGColor = Color.LightGreen
                    Case 10 To 13
                        BGColor = Color.LightBlue
                    Case 14 To 17
                        BGColor = Color.SandyBrown
                    Case Is = 18
                        BGColor = Color.Thistle
                End Select
        End Select
        ' A column outside every case, or a respCalc outside 0-2, leaves BGColor at its default
        ' Color value. That value has zero alpha, so the fill draws nothing visible.
        Using bg As New SolidBrush(BGColor)
            e.Graphics.FillRectangle(bg, e.Bounds)
        End Using

        Using sf As New StringFormat()
            sf.Alignment = StringAlignment.Near
            sf.LineAlignment = StringAlignment.Center
            ' The caption is drawn in the list view's own font, left-aligned and centred
            ' vertically within the header bounds.
            e.Graphics.DrawString(e.Header.Text, lvwResult.Font, Brushes.Black, e.Bounds, sf)
        End Using
        ' With DrawDefault False, the system does not paint over the custom header.
        e.DrawDefault = False
    End Sub

    Private Sub lvwResult_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwResult.SelectedIndexChanged

    End Sub

    Private Sub lvwResult_DrawItem(sender As Object, e As DrawListViewItemEventArgs) Handles lvwResult.DrawItem

    End Sub

    Private Sub rbtnBucklYield_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnBucklYield.CheckedChanged

    End Sub

    Private Sub rbtnBucklYield_Click(sender As Object, e As EventArgs) Handles rbtnBucklYield.Click
        ' Combined buckling and yield mode (2), which widens the table to 19 columns and uses the
        ' colour bands from the header drawing.
        dnvPSDB.respCalc = 2
        Call UpdateCalc()
    End Sub

    Private Sub chkOptZ_CheckedChanged(sender As Object, e As EventArgs) Handles chkOptZ.CheckedChanged

    End Sub

    Private Sub chkOptZ_Click(sender As Object, e As EventArgs) Handles chkOptZ.Click
        ' respOptZ always mirrors the checkbox state, and a new calculation follows every click.
        If chkOptZ.Checked = True Then
            dnvPSDB.respOptZ = True
        Else
            dnvPSDB.respOptZ = False
        End If
        Call UpdateCalc()
    End Sub

    Private Sub txtProj_TextChanged(sender As Object, e As EventArgs) Handles txtProj.TextChanged

    End Sub

    Private Sub txtProj_Validated(sender As Object, e As EventArgs) Handles txtProj.Validated
        ' Validated fires once focus leaves the box and validation has passed, so the project name
        ' is stored and recalculated once per edit, not on each keystroke.
        dnvPSDB.proj = txtProj.Text
        Call UpdateCalc()
    End Sub

    Private Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click
        ' The current data and the list view as it is displayed are both handed to ExportToExcel.
        ExportToExcel(dnvPSDB, lvwResult)
    End Sub


    Private Sub GroupBox2_Enter(sender As Object, e As EventArgs)

    End Sub

    Private Sub lvwResult_DrawSubItem(sender As Object, e As DrawListViewSubItemEventArgs) Handles lvwResult.DrawSubItem
        ' Rows and cells use the system's standard drawing. Only the headers are painted by hand.
        e.DrawDefault = True
    End Sub

    Private Sub tabDatabase_Click(sender As Object, e As EventArgs) Handles tabDatabase.Click
        ' Index 1 is the second tab. Clicking it recalculates, so that tab always shows results
        ' from the current inputs and settings.
        If tabDatabase.SelectedIndex = 1 Then
            Call UpdateCalc()

        End If
    End Sub

    Private Sub ContentsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ContentsToolStripMenuItem.Click
        Dim sCommand As String
        ' The folder and file name are joined without a separator, so ProgramDatafolder must
        ' already end with one. Process.Start opens the document with the application associated
        ' with its file type.
        sCommand = Main.ProgramDatafolder & Main.DatabaseManual
        Process.Start(sCommand)
    End Sub

    Private Sub mnuRec1_Click(sender As Object, e As EventArgs) Handles mnuRec1.Click
        ' The menu item's text is the full path of the file to reopen.
        Main.FileNamePathDNVPSDB = mnuRec1.Text
        Call OpenFileDNVPSDB(fileError, Main.FileNamePathDNVPSDB)   'Load settings from selected file
        If fileError = False Then
            ' The heading here uses a fixed prefix, not Main.ProgName. The recent list is not
            ' reordered when a file is reopened from the menu.
            Main.ProgHeading = "DNVPS - Database: " & Main.FileNamePathDNVPSDB
            Me.Text = Main.ProgHeading

            Call WriteInput()
            Call WriteDataGridView()
            Call FillDataGridView()
        End If

    End Sub

    Private Sub OpenFileDialog1_FileOk(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog1.FileOk

    End Sub

    Private Sub mnuRec2_Click(sender As Object, e As EventArgs) Handles mnuRec2.Click
        ' Same as mnuRec1_Click, for the second recent entry.
        Main.FileNamePathDNVPSDB = mnuRec2.Text
        Call OpenFileDNVPSDB(fileError, Main.FileNamePathDNVPSDB)   'Load settings from selected file
        If fileError = False Then
            Main.ProgHeading = "DNVPS - Database: " & Main.FileNamePathDNVPSDB
            Me.Text = Main.ProgHeading

            Call WriteInput()
            Call WriteDataGridView()
            Call FillDataGridView()
        End If

    End Sub

    Private Sub mnuRec3_Click(sender As Object, e As EventArgs) Handles mnuRec3.Click
        ' Same as mnuRec1_Click, for the third recent entry.
        Main.FileNamePathDNVPSDB = mnuRec3.Text
        Call OpenFileDNVPSDB(fileError, Main.FileNamePathDNVPSDB)   'Load settings from selected file
        If fileError = False Then
            Main.ProgHeading = "DNVPS - Database: " & Main.FileNamePathDNVPSDB
            Me.Text = Main.ProgHeading

            Call WriteInput()
            Call WriteDataGridView()
            Call FillDataGridView()
        End If

    End Sub

    Private Sub mnuRec4_Click(sender As Object, e As EventArgs) Handles mnuRec4.Click
        ' Same as mnuRec1_Click, for the fourth recent entry.
        Main.FileNamePathDNVPSDB = mnuRec4.Text
        Call OpenFileDNVPSDB(fileError, Main.FileNamePathDNVPSDB)   'Load settings from selected file
        If fileError = False Then
            Main.ProgHeading = "DNVPS - Database: " & Main.FileNamePathDNVPSDB
            Me.Text = Main.ProgHeading

            Call WriteInput()
            Call WriteDataGridView()
            Call FillDataGridView()
        End If
    End Sub

    Private Sub mnuRec5_Click(sender As Object, e As EventArgs) Handles mnuRec5.Click
        ' Same as mnuRec1_Click, for the fifth recent entry.
        Main.FileNamePathDNVPSDB = mnuRec5.Text
        Call OpenFileDNVPSDB(fileError, Main.FileNamePathDNVPSDB)   'Load settings from selected file
        If fileError = False Then
            Main.ProgHeading = "DNVPS - Database: " & Main.FileNamePathDNVPSDB
            Me.Text = Main.ProgHeading

            Call WriteInput()
            Call WriteDataGridView()
            Call FillDataGridView()
        End If
    End Sub

    Private Sub mnuRec6_Click(sender As Object, e As EventArgs) Handles mnuRec6.Click
        ' Same as mnuRec1_Click, for the sixth recent entry.
        Main.FileNamePathDNVPSDB = mnuRec6.Text
        Call OpenFileDNVPSDB(fileError, Main.FileNamePathDNVPSDB)   'Load settings from selected file
        If fileError = False Then
            Main.ProgHeading = "DNVPS - Database: " & Main.FileNamePathDNVPSDB
            Me.Text = Main.ProgHeading

            Call WriteInput()
            Call WriteDataGridView()
            Call FillDataGridView()
        End If
    End Sub

    Private Sub mnuRec7_Click(sender As Object, e As EventArgs) Handles mnuRec7.Click
        ' Same as mnuRec1_Click, for the seventh recent entry.
        Main.FileNamePathDNVPSDB = mnuRec7.Text
        Call OpenFileDNVPSDB(fileError, Main.FileNamePathDNVPSDB)   'Load settings from selected file
        If fileError = False Then
            Main.ProgHeading = "DNVPS - Database: " & Main.FileNamePathDNVPSDB
            Me.Text = Main.ProgHeading

            Call WriteInput()
            Call WriteDataGridView()
            Call FillDataGridView()
        End If
    End Sub

    Private Sub mnuRec8_Click(sender As Object, e As EventArgs) Handles mnuRec8.Click
        ' Same as mnuRec1_Click, for the eighth and oldest recent entry.
        Main.FileNamePathDNVPSDB = mnuRec8.Text
        Call OpenFileDNVPSDB(fileError, Main.FileNamePathDNVPSDB)   'Load settings from selected file
        If fileError = False Then
            Main.ProgHeading = "DNVPS - Database: " & Main.FileNamePathDNVPSDB
            Me.Text = Main.ProgHeading

            Call WriteInput()
            Call WriteDataGridView()
            Call FillDataGridView()
        End If
    End Sub

    Private Sub dgvInput_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvInput.CellClick
        ' A row or column index of -1 means a header cell was clicked.
        If e.RowIndex >= 0 Then
            If e.ColumnIndex >= 0 Then
            End If
        End If

    End Sub
End Class

''' <summary>
''' Keeps a newest-first list of file paths, at most maxFiles long, and stores it one path per line
''' in a text file in the program data folder.
''' </summary>
Public Class RecentFilesManager
    Private recentFiles As New List(Of String)
    ''' <summary>
    ''' Eight entries, matching the eight menu items mnuRec1 to mnuRec8.
    ''' </summary>
    Private Const maxFiles As Integer = 8
    ''' <summary>
    ''' The path is built when the manager is created, so ProgramDatafolder must already be set by
    ''' then.
    ''' </summary>
    Private recentFilePath As String = Main.ProgramDatafolder & "recentDNVPSDB.txt"

    ' Load recent files from a file
    Public Sub LoadRecentFiles()
        ' If there is no stored file, the current in-memory list stays as it is, which is empty
        ' for a new manager.
        If IO.File.Exists(recentFilePath) Then
            recentFiles = IO.File.ReadAllLines(recentFilePath).ToList()
        End If
    End Sub

    ' Save recent files to a file
    Public Sub SaveRecentFiles()
        ' Overwrites the whole file with the current list. AddFile calls this, so every addition
        ' is written to disk at once.
        IO.File.WriteAllLines(recentFilePath, recentFiles)
    End Sub

    ' Add a file to the recent list
    Public Sub AddFile(fileName As String)

        ' Remove if the file is already in the list (to move it to the top)
        If recentFiles.Contains(fileName) Then
            ' List.Contains and Remove compare strings with ordinal, case-sensitive equality.
            ' Paths that differ only in letter case are therefore kept as separate entries.
            recentFiles.Remove(fileName)
        End If

        ' Insert the file at the beginning of the list
        recentFiles.Insert(0, fileName)

        ' Ensure the list does not exceed the maximum allowed length
        If recentFiles.Count > maxFiles Then
            ' Example: a full list of 8 plus a new path gives 9 entries, and Take(8) drops the
            ' oldest at index 8. A new List object replaces the old one here.
            recentFiles = recentFiles.Take(maxFiles).ToList()
        End If

        SaveRecentFiles()
    End Sub

    ' Get the list of recent files
    Public Function GetRecentFiles() As List(Of String)
        ' Returns the live list, not a copy. A reference taken earlier no longer follows the
        ' manager once AddFile trims the list, because trimming swaps in a new list.
        Return recentFiles
    End Function


End Class
