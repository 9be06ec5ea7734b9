' Tests of the panel list window, Stipla1.DnvPsdbInputForm, driven as a user would drive it: each
' button is focused and then clicked, grid cells are entered, typed into and left, and file
' dialogs are filled through WithDialogs. Each test starts from StartOnce and StartStipla. Results
' are checked against the window's grid and result list, the shared GlobalStipla panel list
' dnvPSDBList and the panel check's ResPS. Some tests open the window directly, while others reach
' it through the panel check's Open Database button with FromPanelCheck, which runs their steps
' while the window is up.
Imports System.IO

''' <summary>
''' The list of stiffened panels checked in one run: its grid, results, files, export and the way
''' back to the panel check.
''' </summary>
Public Class DatabaseTests
    Implements IDisposable

    ''' <summary>
    ''' Captured after StartStipla, so Dispose returns these shared values to their freshly started
    ''' state rather than to what a test left.
    ''' </summary>
    Private ReadOnly program As Integer
    Private ReadOnly stiffener As GlobalProfile.sProf

    Public Sub New()
        StartOnce()
        GlobalStipla.StartStipla()
        program = GlobalMain.Main.respProgram
        stiffener = GlobalProfile.ProfPSstiff
    End Sub

    ' The window sets the program code to its own and hands its panel's section to the panel check
    Public Sub Dispose() Implements IDisposable.Dispose
        GlobalMain.Main.respProgram = program
        GlobalProfile.ProfPSstiff = stiffener
    End Sub

    ''' <summary>
    ''' Clicks a button as a user does: it takes the focus first, which ends an edit in the grid.
    ''' </summary>
    Private Shared Sub Click(button As Button)
        ' PerformClick does not move the focus itself, so the focus is set first to make the grid
        ' end its edit the way a mouse click would.
        button.Focus()
        button.PerformClick()
    End Sub

    Private Shared Function OpenDatabase() As Stipla1.DnvPsdbInputForm
        Dim db As New Stipla1.DnvPsdbInputForm()
        db.Show()
        Return db
    End Function

    ''' <summary>
    ''' Enters text into a grid cell as a user does: the cell is entered, typed into and left.
    ''' </summary>
    Private Shared Sub EnterCell(g As DataGridView, row As Integer, col As Integer, text As String)
        g.CurrentCell = g.Rows(row).Cells(col)
        ' EditingControl is used right after the cell becomes current, so this relies on the grid
        ' opening an edit as soon as a cell is entered; the text sits in the edit box until the
        ' cell is left.
        g.EditingControl.Text = text
        ' Moving to column 3, or to column 2 when column 2 was edited, always changes the current
        ' cell, so the grid validates and commits the text: column 14 moves to 2, column 2 to 3. A
        ' refused text keeps the current cell where it is.
        g.CurrentCell = g.Rows(row).Cells(If(col = 2, 3, 2))
    End Sub

    ''' <summary>
    ''' Adds a copy of the current panel and gives it its own length, thickness, pressure and section.
    ''' </summary>
    Private Shared Sub AddPanel(db As Stipla1.DnvPsdbInputForm, l As String, t As String, p As String, section As String)
        Dim g = db.dgvInput
        Click(db.btnAdd)
        ' The added panel is taken as the last row; its columns are length 2, thickness 5,
        ' pressure 14 and section 1.
        Dim row = g.Rows.Count - 1
        EnterCell(g, row, 2, l)
        EnterCell(g, row, 5, t)
        EnterCell(g, row, 14, p)
        EnterCell(g, row, 1, section)
    End Sub

    ''' <summary>
    ''' Types a path into the file dialog's name box and presses its Save or Open button.
    ''' </summary>
    Private Shared Function PickFile(file As String) As Action(Of Form)
        Return Sub(f)
                   ' The file dialog is handled as a Form with exactly one drop-down-style
                   ' ComboBox, the name box, and one Save or Open button; Single throws if either
                   ' is missing or doubled.
                   f.Controls.OfType(Of ComboBox)().Single(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                   f.Controls.OfType(Of Button)().Single(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
               End Sub
    End Function

    Private Shared Function TempFile(ext As String) As String
        ' The GUID in N format is 32 hex digits without hyphens, so every call gives a new name;
        ' an empty ext gives a name that the export test uses as a folder.
        Return Path.Combine(Path.GetTempPath(), "psdb-" & Guid.NewGuid().ToString("N") & ext)
    End Function

    ''' <summary>
    ''' Opens the window with the panel check's Open Database button and runs job in it from the
    ''' message loop, then closes it. Returns the messages shown; what job threw is thrown here.
    ''' </summary>
    Private Shared Function FromPanelCheck(job As Action(Of Stipla1.DnvPsdbInputForm)) As List(Of String)
        Dim ps = CType(OpenCheck(GlobalStipla.enumProgram.DnvPS), Stipla1.frmDnvPS)
        ' The panel check sits inside another form; that form is shown so the Open Database button
        ' is visible and can be clicked.
        ps.TopLevelControl.Show()
        Dim failure As Exception = Nothing
        Dim messages = WithDialogs(Sub() Click(ps.btnDatabase),
                                   Sub(f)
                                       Dim db = TryCast(f, Stipla1.DnvPsdbInputForm)
                                       If db Is Nothing Then Return
                                       Try
                                           job(db)
                                       Catch ex As Exception
                                           ' The exception is kept, not thrown, so db.Close below
                                           ' still runs; it is raised after WithDialogs returns,
                                           ' with the original as InnerException.
                                           failure = ex
                                       End Try
                                       db.Close()
                                   End Sub)
        If failure IsNot Nothing Then Throw New Exception("In the database window", failure)
        Return messages
    End Function

    Private Shared Function Sections() As String()
        Return GlobalStipla.dnvPSDBList.Select(Function(p) p.profPSDB.Name).ToArray()
    End Function

    ''' <summary>
    ''' The added panel has length 2000, thickness 10, pressure 0.3 and section BF 240x10. Buckling
    ''' fills one result item per panel, and sub-items 1 to 9 repeat the input: thickness with one
    ''' decimal, pressure with three.
    ''' </summary>
    <Fact>
    Public Sub EachPanelOfTheListGetsTheResultsOfThePanelCheck()
        Dim db = OpenDatabase()
        AddPanel(db, "2000", "10", "0.3", "BF 240x10")
        db.rbtBuckl.PerformClick()
        Assert.Equal(2, db.lvwResult.Items.Count)
        Dim second = db.lvwResult.Items(1)
        Assert.Equal({"BF 240x10", "2000", "10.0", "700", "700", "100", "20", "20", "0.300"},
                     second.SubItems.Cast(Of ListViewItem.ListViewSubItem).Skip(1).Take(9).Select(Function(s) s.Text))
        ' The same panels checked one by one in the panel check give the same usage factors
        For i = 0 To 1
            ' Each panel becomes the panel check's current panel with its own section and is
            ' calculated. Column 10 must then equal RP_PlLateral(2), and column 11 the largest of
            ' the two buckling values and the shear value, written with two decimals.
            GlobalStipla.dnvPS = GlobalStipla.dnvPSDBList(i)
            GlobalProfile.ProfPSstiff = GlobalStipla.dnvPS.profPSDB
            Stipla1.mcalcDnvPS.Calc(GlobalStipla.dnvPS)
            Dim cells = db.lvwResult.Items(i).SubItems
            Assert.Equal(GlobalStipla.ResPS.RP_PlLateral(2), cells(10).Text)
            Assert.Equal(Math.Max(Math.Max(CSng(GlobalStipla.ResPS.RP_Pl1Buck(2)), CSng(GlobalStipla.ResPS.RP_Pl2Buck(2))),
                                  CSng(GlobalStipla.ResPS.RP_PlShear(2))).ToString("0.00"), cells(11).Text)
        Next
        ' The first panel's lateral check passes, the thinner second one with the higher pressure fails
        Assert.True(CSng(db.lvwResult.Items(0).SubItems(10).Text) < 1)
        Assert.True(CSng(second.SubItems(10).Text) > 1)
        Assert.NotEqual(Color.Red, db.lvwResult.Items(0).SubItems(10).ForeColor)
        Assert.Equal(Color.Red, second.SubItems(10).ForeColor)
    End Sub

    ''' <summary>
    ''' The starting panel has length 3000 and s1 700. A length of 40 is below the limit of 50, so
    ''' it is refused with a message, the focus stays on column 2, and the stored length is kept.
    ''' </summary>
    <Fact>
    Public Sub CellOutsideItsLimitsIsRefusedAndKeepsTheFocus()
        Dim db = OpenDatabase()
        Dim g = db.dgvInput
        Dim messages = WithDialogs(Sub() EnterCell(g, 0, 2, "40"))
        Assert.Equal({"Input >= 50"}, messages)
        Assert.Equal(2, g.CurrentCell.ColumnIndex)
        Assert.Equal(3000.0F, GlobalStipla.dnvPSDBList(0).l)
        Assert.Equal({"Please enter a valid number."}, WithDialogs(Sub() EnterCell(g, 0, 2, "abc")))
        Assert.Equal(2, g.CurrentCell.ColumnIndex)
        ' The refused edit is still open on column 2, so the new length is typed into the edit box
        ' and committed by moving to column 3.
        g.EditingControl.Text = "2000"
        g.CurrentCell = g.Rows(0).Cells(3)
        ' s1 may not exceed the length just entered
        messages = WithDialogs(Sub() EnterCell(g, 0, 3, "2500"))
        Assert.Equal({"s1 <= L"}, messages)
        Assert.Equal(3, g.CurrentCell.ColumnIndex)
        Assert.Equal(2000.0F, GlobalStipla.dnvPSDBList(0).l)
        Assert.Equal(700.0F, GlobalStipla.dnvPSDBList(0).s1)
    End Sub

    ''' <summary>
    ''' The list is saved with the yield calculation chosen; the calculation is then switched and
    ''' the added panel, still the current row, is deleted. Open must bring back both panels, the
    ''' file name and the yield choice.
    ''' </summary>
    <Fact>
    Public Sub SavedListOpensAgainWithItsPanels()
        Dim db = OpenDatabase()
        AddPanel(db, "2000", "10", "0.3", "BF 240x10")
        db.rbtnYield.PerformClick()
        Dim file = TempFile(".dnvpsdb")
        WithDialogs(Sub() db.SaveAsToolStripMenuItem.PerformClick(), PickFile(file))
        Assert.True(IO.File.Exists(file))
        db.rbtBuckl.PerformClick()
        Click(db.btnDelete)
        Assert.Single(GlobalStipla.dnvPSDBList)
        WithDialogs(Sub() db.OpenToolStripMenuItem.PerformClick(), PickFile(file))
        Assert.Equal(2, db.dgvInput.Rows.Count)
        Assert.Equal("BF 240x10", GlobalStipla.dnvPSDBList(1).profPSDB.Name)
        Assert.Equal(2000.0F, GlobalStipla.dnvPSDBList(1).l)
        Assert.Equal("2000", db.dgvInput.Rows(1).Cells(2).Value)
        Assert.Equal(file, GlobalMain.Main.FileNamePathDNVPSDB)
        ' The calculation choice comes back on its own button
        Assert.Equal(1, GlobalStipla.dnvPSDB.respCalc)
        Assert.True(db.rbtnYield.Checked)
    End Sub

    ''' <summary>
    ''' Save as records the file as the most recent one. After the window is closed and StartStipla
    ''' runs, a new window must offer the file as its first recent item, and that item loads the
    ''' panels.
    ''' </summary>
    <Fact>
    Public Sub RecentFilesMenuOpensASavedList()
        Dim db = OpenDatabase()
        AddPanel(db, "2500", "11", "0.1", "BF 200x12")
        Dim file = TempFile(".dnvpsdb")
        WithDialogs(Sub() db.SaveAsToolStripMenuItem.PerformClick(), PickFile(file))
        db.Close()
        GlobalStipla.StartStipla()
        ' A new window reads the list of recent files that the save wrote
        db = OpenDatabase()
        Assert.True(db.mnuRec1.Available)
        Assert.Equal(file, db.mnuRec1.Text)
        db.mnuRec1.PerformClick()
        Assert.Equal(2, db.dgvInput.Rows.Count)
        Assert.Equal(2500.0F, GlobalStipla.dnvPSDBList(1).l)
        Assert.Equal("BF 200x12", db.dgvInput.Rows(1).Cells(1).Value)
    End Sub

    <Fact>
    Public Sub ExportWritesARowWithTheFiguresOfEachPanel()
        ' TempFile without an extension gives a fresh folder. The variable makes the Excel
        ' application object write the sheet into it as semicolon-separated ExcelStandIn.csv when
        ' the export makes Excel visible.
        Dim folder = Directory.CreateDirectory(TempFile("")).FullName
        Environment.SetEnvironmentVariable("EXCEL_STANDIN_DIR", folder)
        Dim db = OpenDatabase()
        AddPanel(db, "2000", "10", "0.3", "BF 240x10")
        ' Giving the second panel the id 2 lets each result row be found in the file by its first
        ' field.
        EnterCell(db.dgvInput, 1, 0, "2")
        db.rbtBuckl.PerformClick()
        Click(db.btnExcel)
        Dim rows = IO.File.ReadAllLines(Path.Combine(folder, "ExcelStandIn.csv")).Select(Function(r) r.Split(";"c)).ToList()
        ' The heading row is the one whose first field is a space followed by Id; it must begin
        ' with the result list's column titles in order.
        Dim titles = rows.Single(Function(r) r(0) = " Id")
        Assert.Equal(db.lvwResult.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text), titles.Take(db.lvwResult.Columns.Count))
        For Each item As ListViewItem In db.lvwResult.Items
            Dim row = rows.Single(Function(r) r(0) = item.Text)
            Assert.Equal(item.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text), row.Take(item.SubItems.Count))
        Next
        ' Right below the heading come exactly the two panel rows, ids 1 and 2, in list order.
        Assert.Equal({"1", "2"}, rows.SkipWhile(Function(r) r(0) <> " Id").Skip(1).Select(Function(r) r(0)))
    End Sub

    ''' <summary>
    ''' The rows are the panel check's panel, with section BF 200x9, and two added panels. Entering
    ''' every cell without typing must keep each section, and picking BF 200x12 in row 0 must change
    ''' that row only.
    ''' </summary>
    <Fact>
    Public Sub PassingThroughTheCellsKeepsEachRowsSectionAndAPickChangesItsRowAlone()
        Dim passed As String() = Nothing
        FromPanelCheck(Sub(db)
                           Dim g = db.dgvInput
                           AddPanel(db, "2000", "10", "0.3", "BF 200x12")
                           AddPanel(db, "2500", "11", "0.1", "BF 240x10")
                           For Each cell In g.Rows.Cast(Of DataGridViewRow).SelectMany(Function(r) r.Cells.Cast(Of DataGridViewCell))
                               g.CurrentCell = cell
                           Next
                           passed = Sections()
                           EnterCell(g, 0, 1, "BF 200x12")
                       End Sub)
        Assert.Equal({"BF 200x9", "BF 200x12", "BF 240x10"}, passed)
        Assert.Equal({"BF 200x12", "BF 200x12", "BF 240x10"}, Sections())
    End Sub

    <Fact>
    Public Sub ProfilePickedAndSavedAtOnceComesBackAsPicked()
        Dim file = TempFile(".dnvpsdb")
        Dim opened As String = Nothing
        FromPanelCheck(Sub(db)
                           Dim g = db.dgvInput
                           g.CurrentCell = g.Rows(0).Cells(1)
                           ' The user's pick in the drop-down list, the cell not left
                           Dim combo = CType(g.EditingControl, ComboBox)
                           combo.SelectedItem = "BF 200x12"
                           ' Setting SelectedItem in code does not raise SelectionChangeCommitted,
                           ' so the protected method that raises it is invoked through reflection,
                           ' as a user's pick would.
                           combo.GetType().GetMethod("OnSelectionChangeCommitted", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(combo, {EventArgs.Empty})
                           WithDialogs(Sub() db.SaveAsToolStripMenuItem.PerformClick(), PickFile(file))
                           WithDialogs(Sub() db.OpenToolStripMenuItem.PerformClick(), PickFile(file))
                           opened = CStr(g.Rows(0).Cells(1).Value)
                       End Sub)
        Assert.Equal("BF 200x12", opened)
        Assert.Equal({"BF 200x12"}, Sections())
    End Sub

    ''' <summary>
    ''' The file holds P1 and P2. Open must show them even though the deleted first row left P2 in
    ''' its edit box, and the recent-file item must bring them back after a second delete.
    ''' </summary>
    <Fact>
    Public Sub OpenAndTheRecentFileShowTheIdsTheFileHolds()
        Dim file = TempFile(".dnvpsdb")
        Dim opened As String() = Nothing
        FromPanelCheck(Sub(db)
                           Dim g = db.dgvInput
                           Click(db.btnAdd)
                           EnterCell(g, 0, 0, "P1")
                           EnterCell(g, 1, 0, "P2")
                           WithDialogs(Sub() db.SaveAsToolStripMenuItem.PerformClick(), PickFile(file))
                           ' Deleting the first row leaves P2 in the edit box of the first row
                           g.CurrentCell = g.Rows(0).Cells(0)
                           Click(db.btnDelete)
                           WithDialogs(Sub() db.OpenToolStripMenuItem.PerformClick(), PickFile(file))
                           opened = g.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray()
                           g.CurrentCell = g.Rows(0).Cells(0)
                           Click(db.btnDelete)
                           db.mnuRec1.PerformClick()
                       End Sub)
        Assert.Equal({"P1", "P2"}, opened)
        Assert.Equal({"P1", "P2"}, GlobalStipla.dnvPSDBList.Select(Function(p) p.id))
    End Sub

    <Fact>
    Public Sub SaveOnANewListAsksForSaveAsAndAfterItRewritesTheFile()
        ' As the program starts: no list saved or opened yet
        GlobalMain.Main.respProgram = GlobalStipla.enumProgram.DnvPS
        GlobalMain.StartProgram()
        Dim file = TempFile(".dnvpsdb")
        ' The first Save has no file name yet and shows the only message. After Save as, the file
        ' is deleted, so its reappearance proves that the second Save rewrote it silently.
        Dim messages = FromPanelCheck(Sub(db)
                                          db.SaveToolStripMenuItem.PerformClick()
                                          WithDialogs(Sub() db.SaveAsToolStripMenuItem.PerformClick(), PickFile(file))
                                          IO.File.Delete(file)
                                          db.SaveToolStripMenuItem.PerformClick()
                                      End Sub)
        Assert.Equal({"Use Save as for new file"}, messages)
        Assert.True(IO.File.Exists(file))
    End Sub

    <Fact>
    Public Sub BackToDnvpsHandsTheSelectedPanelToThePanelCheck()
        GlobalMain.Main.respProgram = GlobalStipla.enumProgram.DnvPS
        Dim w As New Stipla1.frmMain()
        w.Show()
        ' The main window hosts the panel check as the first control of its left split panel.
        Dim ps = CType(w.SplitContainer1.Panel1.Controls(0), Stipla1.frmDnvPS)
        Assert.True(ps.btnDatabase.Visible)
        Dim seen As Integer
        WithDialogs(Sub() Click(ps.btnDatabase),
                    Sub(f)
                        Dim db = CType(f, Stipla1.DnvPsdbInputForm)
                        seen = GlobalMain.Main.respProgram
                        AddPanel(db, "2000", "10", "0.3", "BF 240x10")
                        ' Row 1 is the added panel. Button1 hands the current row back, so the
                        ' panel check gets its length, thickness and section, and the program code
                        ' returns to DnvS.
                        db.dgvInput.CurrentCell = db.dgvInput.Rows(1).Cells(0)
                        Click(db.Button1)
                    End Sub)
        Assert.Equal(410, seen)
        Assert.Equal(GlobalStipla.enumProgram.DnvPS, GlobalMain.Main.respProgram)
        Assert.Equal(2000.0F, GlobalStipla.dnvPS.l)
        Assert.Equal("BF 240x10", GlobalProfile.ProfPSstiff.Name)
        Assert.Equal("2000", ps.txt10.Text)
        Assert.Equal("10.0", ps.txt13.Text)
    End Sub

End Class
