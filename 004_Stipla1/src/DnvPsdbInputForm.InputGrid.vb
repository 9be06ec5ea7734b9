Imports Globals

Partial Public Class DnvPsdbInputForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes four yield results for panel row into lvw, starting at column col. Index 2 of each
    ''' result array is the value shown and index 4 is its limit, and a value over the limit turns
    ''' red. col is ByRef and is advanced three times, so the caller gets back col + 3. ufmax keeps
    ''' the largest utilisation seen across calls.
    ''' </summary>
    Public Sub WritelvwYieldResult(ByRef ufmax As Single, row As Integer,
                 ByRef col As Integer, ByRef lvw As ListView)
        Dim str As String
        Dim strMax As Single
        Dim i As Integer

        With lvw
            i = row
            ' Plate thickness result, shown as stored. It turns red when OS_PlThick(2) exceeds
            ' OS_PlThick(4).
            str = GlobalStipla.ResPSList(i).OS_PlThick(2)
            ufmax = Math.Max(ufmax, CSng(str))
            If GlobalStipla.ResPSList(i).OS_PlThick(2) > GlobalStipla.ResPSList(i).OS_PlThick(4) Then
                .Items(i).SubItems(col).Text = str
                ' Per-subitem ForeColor only takes effect once the item stops applying its own
                ' style to all subitems.
                .Items(i).UseItemStyleForSubItems = False
                .Items(i).SubItems(col).ForeColor = Color.Red
            Else
                .Items(i).SubItems(col).Text = str
            End If
            ' Shows the larger of the plate and stiffener yield values and checks it against the
            ' plate limit only. For example, 0.82 and 0.91 show as "0.91".
            strMax = Math.Max(CSng(GlobalStipla.ResPSList(i).OS_StYieldPl(2)), CSng(GlobalStipla.ResPSList(i).OS_StYieldSt(2)))
            ufmax = Math.Max(ufmax, strMax)
            str = Format(strMax, "#0.00")
            col = col + 1
            If strMax <= GlobalStipla.ResPSList(i).OS_StYieldPl(4) Then
                .Items(i).SubItems(col).Text = str
            Else
                .Items(i).SubItems(col).Text = str
                .Items(i).UseItemStyleForSubItems = False
                .Items(i).SubItems(col).ForeColor = Color.Red
            End If
            ' Same pattern for the Zp1 and Zst values, checked against the OS_StZp1 limit.
            strMax = Math.Max(CSng(GlobalStipla.ResPSList(i).OS_StZp1(2)), CSng(GlobalStipla.ResPSList(i).OS_StZst(2)))
            ufmax = Math.Max(ufmax, strMax)
            str = Format(strMax, "#0.00")
            col = col + 1
            If strMax <= GlobalStipla.ResPSList(i).OS_StZp1(4) Then
                .Items(i).SubItems(col).Text = str
            Else
                .Items(i).SubItems(col).Text = str
                .Items(i).UseItemStyleForSubItems = False
                .Items(i).SubItems(col).ForeColor = Color.Red
            End If
            ' The shear value may not convert to Single. In that case the cell shows "NA" and
            ' ufmax is left as it was.
            str = GlobalStipla.ResPSList(i).OS_StShear(2)
            Try
                ufmax = Math.Max(ufmax, CSng(str))
            Catch ex As Exception
                str = "NA"
            End Try
            col = col + 1
            If str <= GlobalStipla.ResPSList(i).OS_StShear(4) Then 'tau Nmm2
                .Items(i).SubItems(col).Text = str
            Else
                .Items(i).SubItems(col).Text = str
                .Items(i).UseItemStyleForSubItems = False
                .Items(i).SubItems(col).ForeColor = Color.Red
            End If
        End With
    End Sub

    ''' <summary>
    ''' Builds the 15 grid columns. The order of the Add calls fixes the indices that
    ''' FillDataGridView writes to (0 id, 1 profile, 2 to 14 numbers) and that the Format lines
    ''' below address by position.
    ''' </summary>
    Private Sub WriteDataGridView()
        With dgvInput
            Dim txtColumn = New DataGridViewTextBoxColumn()
            ' Row-header selection with MultiSelect off keeps to one current panel, which is the
            ' one Button1_Click takes. EditOnEnter opens a cell for editing as soon as it is
            ' entered.
            .SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
            .AllowUserToDeleteRows = False
            .AllowUserToAddRows = False
            .RowHeadersVisible = True
            .AllowUserToResizeRows = False
            .EditMode = DataGridViewEditMode.EditOnEnter
            .MultiSelect = False
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToFirstHeader

            .ColumnHeadersDefaultCellStyle.Font = New Font("Segoe UI", 10, FontStyle.Regular)
            ' Header visual styles must be off for the LightGreen header colour to show.
            .EnableHeadersVisualStyles = False
            .ColumnHeadersDefaultCellStyle.BackColor = Color.LightGreen
            ' Clearing first means a repeated call rebuilds the columns instead of appending a
            ' second set. The rows go first, as Mono fails to clear the columns under them. An edit
            ' still open is dropped, so that its text does not land in the list just opened.
            .CancelEdit()
            .Rows.Clear()
            .Columns.Clear()

            txtColumn.HeaderText = "Id"
            txtColumn.Name = "IdName"
            .Columns.Add(txtColumn)

            ' The choices in the profile column are the names of the steel profiles in
            ' GlobalProfile.ProfListSteel. A row's profile name must match one of them for the
            ' combo cell to show it.
            Dim prColumn = New DataGridViewComboBoxColumn()
            prColumn.HeaderText = "Profile"
            prColumn.Name = "ProfileColumn"
            prColumn.DataSource = Nothing
            '20.02.2024
            prColumn.DataSource = New BindingSource(GlobalProfile.ProfListSteel.Select(Function(c) c.Name).ToArray, Nothing)
            .Columns.Add(prColumn)

            txtColumn = New DataGridViewTextBoxColumn()
            txtColumn.HeaderText = "L="
            txtColumn.Name = "L"
            .Columns.Add(txtColumn)

            txtColumn = New DataGridViewTextBoxColumn()
            txtColumn.HeaderText = "s1="
            txtColumn.Name = "s1"
            .Columns.Add(txtColumn)

            txtColumn = New DataGridViewTextBoxColumn()
            txtColumn.HeaderText = "s2="
            txtColumn.Name = "s2Name"
            .Columns.Add(txtColumn)

            txtColumn = New DataGridViewTextBoxColumn()
            txtColumn.HeaderText = "t="
            txtColumn.Name = "tName"
            .Columns.Add(txtColumn)
            .Columns(5).DefaultCellStyle.Format = "#0.0"

            txtColumn = New DataGridViewTextBoxColumn()
            txtColumn.HeaderText = "Lg="
            txtColumn.Name = "LgName"
            .Columns.Add(txtColumn)

            txtColumn = New DataGridViewTextBoxColumn()
            txtColumn.HeaderText = "Lt="
            txtColumn.Name = "LtName"
            .Columns.Add(txtColumn)

            txtColumn = New DataGridViewTextBoxColumn()
            txtColumn.HeaderText = "Lk="
            txtColumn.Name = "LgName"
            .Columns.Add(txtColumn)

            txtColumn = New DataGridViewTextBoxColumn()
            txtColumn.HeaderText = "km1="
            txtColumn.Name = "km1"
            .Columns.Add(txtColumn)

            txtColumn = New DataGridViewTextBoxColumn()
            txtColumn.HeaderText = "km2="
            txtColumn.Name = "km2"
            .Columns.Add(txtColumn)

            txtColumn = New DataGridViewTextBoxColumn()
            txtColumn.HeaderText = "Sigx="
            txtColumn.Name = "Sigx"
            .Columns.Add(txtColumn)
            .Columns(11).DefaultCellStyle.Format = "#0.0"

            txtColumn = New DataGridViewTextBoxColumn()
            txtColumn.HeaderText = "Sigy="
            txtColumn.Name = "Sigy"
            .Columns.Add(txtColumn)
            .Columns(12).DefaultCellStyle.Format = "#0.0"

            txtColumn = New DataGridViewTextBoxColumn()
            txtColumn.HeaderText = "Tau="
            txtColumn.Name = "Tau"
            .Columns.Add(txtColumn)
            .Columns(13).DefaultCellStyle.Format = "#0.0"

            txtColumn = New DataGridViewTextBoxColumn()
            txtColumn.HeaderText = "pd="
            txtColumn.Name = "pd"
            .Columns.Add(txtColumn)
            .Columns(14).DefaultCellStyle.Format = "#0.000"

            ' Set after all columns exist, so every column is sized to its header and contents.
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            ' Rows stay in dnvPSDBList order, as every handler takes the row index as the list index.
            For Each c As DataGridViewColumn In .Columns
                c.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
        End With


    End Sub


    ''' <summary>
    ''' Refills the grid from dnvPSDBList, one row per entry, with values written as preformatted
    ''' strings. Lengths are whole numbers, t and km1/km2 have one decimal and pd has three; for
    ''' example, t = 12.345 shows as "12.3". Expects at least one entry, because row 0 and row
    ''' dnvPSDB.item are addressed directly below.
    ''' </summary>
    Private Sub FillDataGridView()
        ' As in WriteDataGridView: the text of an edit still open belongs to the rows replaced.
        dgvInput.CancelEdit()
        dgvInput.Rows.Clear()
        Dim psdbEntry As GlobalStipla.sStipla

        For i As Int32 = 0 To GlobalStipla.dnvPSDBList.Count - 1
            psdbEntry = GlobalStipla.dnvPSDBList(i)
            dgvInput.Rows.Add()
            dgvInput.Rows(i).Cells(0).Value = psdbEntry.id
            dgvInput.Rows(i).Cells(1).Value = psdbEntry.profPSDB.Name
            dgvInput.Rows(i).Cells(2).Value = Format(psdbEntry.l, "#0")
            dgvInput.Rows(i).Cells(3).Value = Format(psdbEntry.s1, "#0")
            dgvInput.Rows(i).Cells(4).Value = Format(psdbEntry.s2, "#0")
            dgvInput.Rows(i).Cells(5).Value = Format(psdbEntry.t, "#0.0")
            dgvInput.Rows(i).Cells(6).Value = Format(psdbEntry.lg, "#0")
            dgvInput.Rows(i).Cells(7).Value = Format(psdbEntry.lt, "#0")
            dgvInput.Rows(i).Cells(8).Value = Format(psdbEntry.lk, "#0")
            dgvInput.Rows(i).Cells(9).Value = Format(psdbEntry.mc1, "#0.0")
            dgvInput.Rows(i).Cells(10).Value = Format(psdbEntry.mc2, "#0.0")
            dgvInput.Rows(i).Cells(11).Value = Format(psdbEntry.sigx2, "#0")
            dgvInput.Rows(i).Cells(12).Value = Format(psdbEntry.sigy2, "#0")
            dgvInput.Rows(i).Cells(13).Value = Format(psdbEntry.tau2, "#0")
            dgvInput.Rows(i).Cells(14).Value = Format(psdbEntry.p2, "#0.000")
        Next
        ' The cell already in edit (Mono starts it on the first row added) shows the values written.
        dgvInput.RefreshEdit()
        ' Only the first row's s2 cell is locked.
        With dgvInput.Rows(0).Cells(4)
            .ReadOnly = True
        End With
        ' With respStiffRec set, the Lk, km1 and km2 cells of every row are locked and greyed.
        If GlobalStipla.dnvPSDB.respStiffRec Then
            For i As Integer = 0 To GlobalStipla.dnvPSDBList.Count - 1
                dgvInput.Rows(i).Cells(8).ReadOnly = True
                dgvInput.Rows(i).Cells(8).Style.BackColor = Color.LightGray
                dgvInput.Rows(i).Cells(9).ReadOnly = True
                dgvInput.Rows(i).Cells(9).Style.BackColor = Color.LightGray
                dgvInput.Rows(i).Cells(10).ReadOnly = True
                dgvInput.Rows(i).Cells(10).Style.BackColor = Color.LightGray
            Next
        Else
        End If

        dgvInput.ClearSelection()
        ' Puts the current cell back on the panel stored in dnvPSDB.item, which must be a valid
        ' row index.
        dgvInput.CurrentCell = dgvInput.Rows(GlobalStipla.dnvPSDB.item).Cells(0)
    End Sub


    ''' <summary>
    ''' Recalculates the database before refilling the grid and result list, so both show the new
    ''' values. Then it sets chkOptZ to match the calculation choice.
    ''' </summary>
    Public Sub UpdateCalc()

        Call StiffenerDatabaseCalc.CalcDatabase()
        FillDataGridView()
        Call WritelvwResult()
        ' Choice 0 (buckling) and choice 2 (yield) allow optimisation only when respStiffCont is
        ' set, and the box then mirrors respOptZ. Choice 1 (buckling and yield) always disables
        ' it.
        Select Case GlobalStipla.dnvPSDB.respCalc
            Case 2, 0
                If GlobalStipla.dnvPSDB.respStiffCont Then
                    chkOptZ.Enabled = True
                    If GlobalStipla.dnvPSDB.respOptZ = True Then
                        chkOptZ.Checked = True
                    Else
                        chkOptZ.Checked = False
                    End If
                Else
                    chkOptZ.Enabled = False
                End If
            Case 1
                chkOptZ.Enabled = False
        End Select

    End Sub


    ''' <summary>
    ''' Loads the controls from dnvPSDB and from the shared setup: material, yield strength,
    ''' project, options, calculation choice and the safety and shear-model labels.
    ''' </summary>
    Public Sub WriteInput()
        Dim SafetyStr As String

        ' The data source is cleared before it is rebound, so the list is rebuilt from the current
        ' MatSteelData. Items are shown and selected by their Key.
        MaterialCombo.DataSource = Nothing
        MaterialCombo.DataSource = New BindingSource(GlobalMaterial.MatSteelData, Nothing)
        MaterialCombo.DisplayMember = "Key"
        MaterialCombo.ValueMember = "Key"


        MaterialCombo.SelectedValue = GlobalStipla.dnvPSDB.Mat.MatData.NameStandard
        If GlobalStipla.dnvPSDB.Mat.MatData.NameStandard.Contains("User") Then
            YieldStrengthBox.Enabled = True
            YieldStrengthBox.Text = Format(GlobalStipla.dnvPSDB.Mat.Userfyk, "#0")
        Else
            YieldStrengthBox.Enabled = False
            ' For a standard material, fyk is overwritten with the first yield strength in its
            ' list. A user material shows Userfyk and leaves fyk untouched.
            GlobalStipla.dnvPSDB.Mat.fyk = GlobalStipla.dnvPSDB.Mat.MatData.fyklist.Item(0).fyk
            YieldStrengthBox.Text = Format(GlobalStipla.dnvPSDB.Mat.fyk, "#0")
        End If


        txtProj.Text = GlobalStipla.dnvPSDB.proj
        If GlobalStipla.dnvPSDB.respStiffRec = True Then chkStiffRec.Checked = True Else chkStiffRec.Checked = False
        If GlobalStipla.dnvPSDB.respOptZ = True Then chkOptZ.Checked = True Else chkOptZ.Checked = False

        ' 0 selects buckling, 1 selects yield, and any other value selects buckling and yield, as
        ' the buttons' Click handlers set them.
        If GlobalStipla.dnvPSDB.respCalc = 0 Then rbtBuckl.Checked = True Else If GlobalStipla.dnvPSDB.respCalc = 1 Then rbtnYield.Checked = True Else rbtnBucklYield.Checked = True


        ' LRFD shows gm and WSD shows n0Basic, both to two decimals; for example, gm = 1.15 gives
        ' "LRFD - gm = 1.15".
        If GlobalSetupStipla.SetupStipla.respLRFD Then
            SafetyStr = "LRFD - gm = " & Format(GlobalSetupStipla.SetupStipla.gm, "#0.00")
        Else
            SafetyStr = "WSD - n0 = " & Format(GlobalSetupStipla.SetupStipla.n0Basic, "#0.00")
        End If
        lblSafety.Text = SafetyStr

        SafetyStr = "Shear capacity model: "
        ' Any other respStiffMethod value leaves only the label prefix.
        Select Case GlobalSetupStipla.SetupStipla.respStiffMethod
            Case 1
                SafetyStr &= "No tension field"
            Case 2
                SafetyStr &= "Internal anchored"
            Case 3
                SafetyStr &= "External anchored"
        End Select
        lblStiffener1.Text = SafetyStr

    End Sub

    ''' <summary>
    ''' Copies the current row's panel into dnvPS and lays the database-wide project, material and
    ''' stiffener option over it. It then sets the stiffener profile and closes the form. The row
    ''' index is used directly as the list index.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim idxItem As Integer
        '' hent profiler fra listen
        idxItem = dgvInput.CurrentCell.RowIndex
        GlobalStipla.dnvPS = GlobalStipla.dnvPSDBList(idxItem)
        GlobalStipla.dnvPS.proj = GlobalStipla.dnvPSDB.proj
        GlobalStipla.dnvPS.Mat = GlobalStipla.dnvPSDB.Mat
        GlobalStipla.dnvPS.respStiffRec = GlobalStipla.dnvPSDB.respStiffRec

        GlobalProfile.ProfPSstiff = GlobalStipla.dnvPSDBList(idxItem).profPSDB
        Me.Close()

    End Sub

    Private Sub dgvInput_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvInput.CellContentClick

    End Sub
End Class
