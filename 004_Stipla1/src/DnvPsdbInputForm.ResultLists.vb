Imports Globals.GlobalMain.Main
Imports Globals.GlobalVariables
Imports Globals.GlobalStipla

Partial Public Class DnvPsdbInputForm

    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Stays True for the whole constructor and is cleared only as its last step.
    ''' </summary>
    Private Initializing As Boolean = True
    Private manager As New RecentFilesManager()


    Public Sub New()

        InitializeComponent()
        Main.respProgram = 410
        Dim osInfo As OperatingSystem = Environment.OSVersion
        ' Only Windows of major version 6 or above calls SetProcessDPIAware; older versions and
        ' other systems keep default scaling.
        If osInfo.Platform = PlatformID.Win32NT AndAlso osInfo.Version.Major >= 6 Then
            Call SetProcessDPIAware()
        End If


        ' The eight recent-file items must be placed in mnuFile slots 0 to 7 before
        ' UpdateRecentFile, which indexes the slots by list position.
        mnuFile(0) = mnuRec1
        mnuFile(1) = mnuRec2
        mnuFile(2) = mnuRec3
        mnuFile(3) = mnuRec4
        mnuFile(4) = mnuRec5
        mnuFile(5) = mnuRec6
        mnuFile(6) = mnuRec7
        mnuFile(7) = mnuRec8

        manager.LoadRecentFiles()
        Call UpdateRecentFile()
        Main.ProgHeading = Main.ProgNameDatabaseDNVPS & ": " & Main.FileNameDNVPSDB
        Me.Text = Main.ProgHeading
        Initializing = False
    End Sub


    Private Sub OpenFile(ByVal fileName As String)
        ' The manager records the name first, so the refresh below already shows it.
        manager.AddFile(fileName)
        Call UpdateRecentFile()
    End Sub


    Private Sub UpdateRecentFile()
        Dim i As Integer = 1
        Dim recentList As List(Of String)
        recentList = manager.GetRecentFiles()
        ' An empty entry hides its slot instead of showing a blank menu item.
        For i = 0 To recentList.Count - 1
            If recentList(i) <> "" Then
                mnuFile(i).Visible = True
                mnuFile(i).Text = recentList(i)
            Else
                mnuFile(i).Visible = False
            End If
        Next i
        ' After the first loop i equals recentList.Count, so this hides every unused slot; three
        ' files hide slots 3 to 7, and an empty list hides all eight.
        For i = i To 7
            mnuFile(i).Visible = False
        Next
    End Sub


    Private Sub frmDatabasePS_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Columns first: the check box that WriteInput sets recalculates and fills the grid.
        Call WriteDataGridView()
        Call WriteInput()
        Call FillDataGridView()
        ' UpdateCalc runs before WritelvwResult, which reads ResPSList for every row.
        Call UpdateCalc()
        Call WritelvwResult()
    End Sub


    Public Sub WritelvwResult()
        Dim row As Integer
        Dim col As Integer
        Dim xPos As Single
        Dim res As String

        With lvwResult

            ' Clear drops both columns and items, so a repeated call rebuilds the whole list.
            .Clear()
            .View = View.Details
            .GridLines = True
            .OwnerDraw = True
            .Alignment = ListViewAlignment.Left
            .FullRowSelect = False
            ' set up columns
            .BeginUpdate()

            ' These ten fixed columns occupy indices 0 to 9; the item text is index 0 and the nine
            ' SubItems.Add calls fill 1 to 9.
            .Columns.Add(" Id")
            .Columns.Add(" Profile")
            .Columns.Add(" L=")
            .Columns.Add(" t=")
            .Columns.Add(" s1=")
            .Columns.Add(" s2=")
            .Columns.Add(" Sigx=")
            .Columns.Add(" Sigy=")
            .Columns.Add(" Tau=")
            .Columns.Add(" pd=")
            Dim lvi As ListViewItem
            For row = 0 To dnvPSDBList.Count - 1
                lvi = .Items.Add(dnvPSDBList(row).id)
                lvi.SubItems.Add(dnvPSDBList(row).profPSDB.Name)
                lvi.SubItems.Add(Format$(dnvPSDBList(row).l, "#0"))
                lvi.SubItems.Add(Format$(dnvPSDBList(row).t, "#0.0"))
                lvi.SubItems.Add(Format$(dnvPSDBList(row).s1, "#0"))
                lvi.SubItems.Add(Format$(dnvPSDBList(row).s2, "#0"))
                lvi.SubItems.Add(Format$(dnvPSDBList(row).sigx2, "#0"))
                lvi.SubItems.Add(Format$(dnvPSDBList(row).sigy2, "#0"))
                lvi.SubItems.Add(Format$(dnvPSDBList(row).tau2, "#0"))
                lvi.SubItems.Add(Format$(dnvPSDBList(row).p2, "#0.000"))
                ' Empty cells 10 to 14, plus 15 to 18 when respCalc is 2, exist in advance so the
                ' result writers can set Text by index.
                lvi.SubItems.Add("")
                lvi.SubItems.Add("")
                lvi.SubItems.Add("")
                lvi.SubItems.Add("")
                lvi.SubItems.Add("")
                If dnvPSDB.respCalc = 2 Then
                    lvi.SubItems.Add("")
                    lvi.SubItems.Add("")
                    lvi.SubItems.Add("")
                    lvi.SubItems.Add("")
                End If
            Next row

            Select Case dnvPSDB.respCalc
                Case 0
                    .Columns.Add("UFlat")
                    .Columns.Add("UFPlbuck")
                    .Columns.Add("UFStbuck")
                    .Columns.Add("UFshear")
                    .Columns.Add(" UFmax")
                    For row = 0 To dnvPSDBList.Count - 1
                        ' The buckling writer advances col ByRef from 10 to 13, so col + 1 puts
                        ' UFmax at 14.
                        col = 10
                        xPos = 0
                        Call WritelvwBucklingResult(xPos, row, col, lvwResult)
                        res = Format$(xPos, "#0.00")
                        col = col + 1
                        ' Any maximum above 1.0 is shown in red; 1.03 prints as "1.03" in red,
                        ' while exactly 1.00 stays black.
                        If xPos <= CDbl("1") Then
                            .Items(row).SubItems(col).Text = res
                        Else
                            .Items(row).SubItems(col).Text = res
                            ' With UseItemStyleForSubItems left True the row style wins and the
                            ' subitem ForeColor would be ignored.
                            .Items(row).UseItemStyleForSubItems = False
                            .Items(row).SubItems(col).ForeColor = Color.Red
                        End If
                    Next row
                Case 1
                    .Columns.Add(" Pl t")
                    .Columns.Add(" St Yld")
                    .Columns.Add(" St Z")
                    .Columns.Add(" St Sh")
                    .Columns.Add(" UFmax")
                    For row = 0 To dnvPSDBList.Count - 1
                        xPos = 0
                        col = 10
                        ' The UFmax cell lands at whatever col this call leaves, plus one.
                        WritelvwYieldResult(xPos, row, col, lvwResult)
                        col = col + 1
                        res = Format$(xPos, "#0.00")
                        If xPos <= CDbl("1") Then
                            .Items(row).SubItems(col).Text = res
                        Else
                            .Items(row).SubItems(col).Text = res
                            .Items(row).UseItemStyleForSubItems = False
                            .Items(row).SubItems(col).ForeColor = Color.Red
                        End If
                    Next row
                Case 2
                    .Columns.Add("UFlat")
                    .Columns.Add("UFPlbuck")
                    .Columns.Add("UFStbuck")
                    .Columns.Add("UFshear")
                    .Columns.Add(" Pl t")
                    .Columns.Add(" St Yld")
                    .Columns.Add(" St Z")
                    .Columns.Add(" St Sh")
                    .Columns.Add(" UFmax")
                    ' Set only once here; each row still starts fresh because the buckling writer
                    ' overwrites xPos with the lateral value before taking maxima.
                    xPos = 0
                    For row = 0 To dnvPSDBList.Count - 1
                        col = 10
                        Call WritelvwBucklingResult(xPos, row, col, lvwResult)
                        ' Fixed indices keep the layout independent of where the writers leave the
                        ' cursor: buckling 10 to 13, yield 14 to 17, UFmax 18.
                        col = 14
                        Call WritelvwYieldResult(xPos, row, col, lvwResult)
                        col = 18
                        res = Format$(xPos, "#0.00")
                        If xPos <= CDbl("1") Then
                            .Items(row).SubItems(col).Text = res
                        Else
                            .Items(row).SubItems(col).Text = res
                            .Items(row).UseItemStyleForSubItems = False
                            .Items(row).SubItems(col).ForeColor = Color.Red
                        End If
                    Next row
            End Select
            Dim stringSize As Size
            stringSize = TextRenderer.MeasureText(" UFmax ", .Font)
            Dim stringWidth As Integer = stringSize.Width
            ' Every column is sized to its header first; the UFmax column, still held in col from
            ' the loop, is then widened to the padded " UFmax " text.
            .AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
            .Columns(col).Width = stringWidth
            .EndUpdate()
        End With
    End Sub

    ''' <summary>
    ''' Fills four buckling cells starting at col and leaves col on the last one; ufmax ends as the
    ''' largest of the four values.
    ''' </summary>
    Public Sub WritelvwBucklingResult(ByRef ufmax As Single, ByVal row As Integer, ByRef col As Integer, ByRef lvw As ListView)
        With lvw
            Dim rIndex As Integer
            Dim res As String = ""
            rIndex = row
            Dim val As Single
            ' Plate field  
            ' Plate Summary
            res = ResPSList(rIndex).RP_PlLateral(2)
            ' Assigning rather than maximising resets ufmax for each row.
            ufmax = CSng(res)
            ' Element 2 is compared with element 4 of the same array, and the cell shows the raw
            ' stored text.
            If ResPSList(rIndex).RP_PlLateral(2) <= ResPSList(rIndex).RP_PlLateral(4) Then
                .Items(rIndex).SubItems(col).Text = res
            Else
                .Items(rIndex).SubItems(col).Text = res
                .Items(rIndex).UseItemStyleForSubItems = False
                .Items(rIndex).SubItems(col).ForeColor = Color.Red
            End If

            ' The plate buckling cell shows the worst of the two buckling directions and plate
            ' shear; 0.80, 0.95 and 0.40 give "0.95".
            val = Math.Max(CSng(ResPSList(rIndex).RP_Pl1Buck(2)), CSng(ResPSList(rIndex).RP_Pl2Buck(2)))
            val = Math.Max(val, CSng(ResPSList(rIndex).RP_PlShear(2)))
            ufmax = Math.Max(ufmax, val)
            res = Format$(val, "#0.00")
            col = col + 1
            ' The limit comes from the shared ResPS, not from the row in ResPSList, so every row
            ' is judged against the same element.
            If val <= CDbl(ResPS.RP_Pl1Buck(4)) Then
                .Items(rIndex).SubItems(col).Text = res
            Else
                .Items(rIndex).SubItems(col).Text = res
                .Items(rIndex).UseItemStyleForSubItems = False
                .Items(rIndex).SubItems(col).ForeColor = Color.Red
            End If

            ' The stiffener buckling cell takes the largest of five checks, again with its limit
            ' read from ResPS.
            val = Math.Max(CSng(ResPSList(rIndex).RP_StBuck(2)), CSng(ResPSList(rIndex).RP_StBuckSt1(2)))
            val = Math.Max(val, CSng(ResPSList(rIndex).RP_StBuckPl1(2)))
            val = Math.Max(val, CSng(ResPSList(rIndex).RP_StBuckSt2(2)))
            val = Math.Max(val, CSng(ResPSList(rIndex).RP_StBuckPl2(2)))
            ufmax = Math.Max(ufmax, val)

            res = Format$(val, "#0.00")
            col = col + 1
            If val <= CDbl(ResPS.RP_StBuck(4)) Then
                .Items(rIndex).SubItems(col).Text = res
            Else
                .Items(rIndex).SubItems(col).Text = res
                .Items(rIndex).UseItemStyleForSubItems = False
                .Items(rIndex).SubItems(col).ForeColor = Color.Red
            End If

            res = ResPSList(rIndex).RP_StShear(2)
            ufmax = Math.Max(ufmax, CSng(res))
            col = col + 1
            ' Stiffener shear compares element 2 with element 5 rather than element 4.
            If ResPSList(rIndex).RP_StShear(2) <= ResPSList(rIndex).RP_StShear(5) Then
                .Items(rIndex).SubItems(col).Text = res
            Else
                .Items(rIndex).SubItems(col).Text = res
                .Items(rIndex).UseItemStyleForSubItems = False
                .Items(rIndex).SubItems(col).ForeColor = Color.Red
            End If

        End With
    End Sub
End Class
