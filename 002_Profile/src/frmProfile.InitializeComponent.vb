Partial Public Class frmProfile
    Inherits System.Windows.Forms.Form


#Region "Initialize Components"
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProfile))
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("LG", 0)
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("TG", 1)
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("IGA", 3)
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Fb", 2)
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer6 = New System.Windows.Forms.SplitContainer()
        Me.tabProf = New System.Windows.Forms.TabControl()
        Me.Database = New System.Windows.Forms.TabPage()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.tabDatab = New System.Windows.Forms.TabControl()
        Me.TabPage0 = New System.Windows.Forms.TabPage()
        Me.treeBFProf = New System.Windows.Forms.TreeView()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.treeLProf = New System.Windows.Forms.TreeView()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.treeHprof = New System.Windows.Forms.TreeView()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.treeRHSprof = New System.Windows.Forms.TreeView()
        Me.ImageListDatabase = New System.Windows.Forms.ImageList(Me.components)
        Me.lvwProf100Dim = New System.Windows.Forms.ListView()
        Me.Welded = New System.Windows.Forms.TabPage()
        Me.lvwWelded = New System.Windows.Forms.ListView()
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ImageListWelded = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lbl206 = New System.Windows.Forms.Label()
        Me.lbl205 = New System.Windows.Forms.Label()
        Me.lbl204 = New System.Windows.Forms.Label()
        Me.lbl203 = New System.Windows.Forms.Label()
        Me.lbl202 = New System.Windows.Forms.Label()
        Me.txt206 = New System.Windows.Forms.TextBox()
        Me.txt205 = New System.Windows.Forms.TextBox()
        Me.txt204 = New System.Windows.Forms.TextBox()
        Me.txt203 = New System.Windows.Forms.TextBox()
        Me.txt202 = New System.Windows.Forms.TextBox()
        Me.txt201 = New System.Windows.Forms.TextBox()
        Me.lbl201 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtfyk = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cboMat = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lboxProfList = New System.Windows.Forms.ListBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btmOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtProfName = New System.Windows.Forms.TextBox()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Pic1 = New System.Windows.Forms.PictureBox()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.lvwProfProp = New System.Windows.Forms.ListView()
        Me.lvwProfCap = New System.Windows.Forms.ListView()
        Me.ImageListOther = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListStPlate = New System.Windows.Forms.ImageList(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer6.Panel1.SuspendLayout()
        Me.SplitContainer6.Panel2.SuspendLayout()
        Me.SplitContainer6.SuspendLayout()
        Me.tabProf.SuspendLayout()
        Me.Database.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.tabDatab.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Welded.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.Pic1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        Me.SuspendLayout()
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(505, 462)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(6, 60)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersWidth = 51
        Me.DataGridView1.Size = New System.Drawing.Size(313, 161)
        Me.DataGridView1.TabIndex = 0
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteRowToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(134, 26)
        '
        'DeleteRowToolStripMenuItem
        '
        Me.DeleteRowToolStripMenuItem.Name = "DeleteRowToolStripMenuItem"
        Me.DeleteRowToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.DeleteRowToolStripMenuItem.Text = "Delete Row"
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Prof 101_24.png")
        Me.ImageList1.Images.SetKeyName(1, "Prof 201_24.png")
        Me.ImageList1.Images.SetKeyName(2, "Welded_24.png")
        Me.ImageList1.Images.SetKeyName(3, "Prof_400_32.png")
        Me.ImageList1.Images.SetKeyName(4, "Prof 320_32.png")
        Me.ImageList1.Images.SetKeyName(5, "Timber_24.png")
        Me.ImageList1.Images.SetKeyName(6, "Conc1.png")
        Me.ImageList1.Images.SetKeyName(7, "Prof502_24.png")
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAdd.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAdd.Location = New System.Drawing.Point(10, 130)
        Me.btnAdd.Margin = New System.Windows.Forms.Padding(2)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(97, 29)
        Me.btnAdd.TabIndex = 168
        Me.btnAdd.Text = "  Profile"
        Me.btnAdd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnAdd, "Profile")
        Me.btnAdd.UseVisualStyleBackColor = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer6)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(975, 761)
        Me.SplitContainer1.SplitterDistance = 422
        Me.SplitContainer1.TabIndex = 2
        '
        'SplitContainer6
        '
        Me.SplitContainer6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer6.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer6.Name = "SplitContainer6"
        Me.SplitContainer6.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer6.Panel1
        '
        Me.SplitContainer6.Panel1.Controls.Add(Me.tabProf)
        '
        'SplitContainer6.Panel2
        '
        Me.SplitContainer6.Panel2.Controls.Add(Me.GroupBox1)
        Me.SplitContainer6.Panel2.Controls.Add(Me.Label1)
        Me.SplitContainer6.Panel2.Controls.Add(Me.lboxProfList)
        Me.SplitContainer6.Panel2.Controls.Add(Me.Button1)
        Me.SplitContainer6.Panel2.Controls.Add(Me.btnDelete)
        Me.SplitContainer6.Panel2.Controls.Add(Me.btmOk)
        Me.SplitContainer6.Panel2.Controls.Add(Me.btnCancel)
        Me.SplitContainer6.Panel2.Controls.Add(Me.btnAdd)
        Me.SplitContainer6.Panel2.Controls.Add(Me.btnDown)
        Me.SplitContainer6.Panel2.Controls.Add(Me.Panel1)
        Me.SplitContainer6.Panel2.Controls.Add(Me.btnUp)
        Me.SplitContainer6.Panel2.Controls.Add(Me.GroupBox2)
        Me.SplitContainer6.Size = New System.Drawing.Size(422, 761)
        Me.SplitContainer6.SplitterDistance = 418
        Me.SplitContainer6.TabIndex = 33
        '
        'tabProf
        '
        Me.tabProf.Controls.Add(Me.Database)
        Me.tabProf.Controls.Add(Me.Welded)
        Me.tabProf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabProf.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabProf.ImageList = Me.ImageList1
        Me.tabProf.Location = New System.Drawing.Point(0, 0)
        Me.tabProf.Multiline = True
        Me.tabProf.Name = "tabProf"
        Me.tabProf.SelectedIndex = 0
        Me.tabProf.Size = New System.Drawing.Size(418, 414)
        Me.tabProf.TabIndex = 0
        Me.tabProf.Tag = " "
        '
        'Database
        '
        Me.Database.BackColor = System.Drawing.Color.Transparent
        Me.Database.Controls.Add(Me.SplitContainer3)
        Me.Database.ForeColor = System.Drawing.Color.Transparent
        Me.Database.ImageIndex = 0
        Me.Database.Location = New System.Drawing.Point(4, 31)
        Me.Database.Name = "Database"
        Me.Database.Padding = New System.Windows.Forms.Padding(3)
        Me.Database.Size = New System.Drawing.Size(410, 379)
        Me.Database.TabIndex = 0
        Me.Database.Tag = "0"
        Me.Database.Text = "Database"
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.tabDatab)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.lvwProf100Dim)
        Me.SplitContainer3.Size = New System.Drawing.Size(404, 373)
        Me.SplitContainer3.SplitterDistance = 215
        Me.SplitContainer3.TabIndex = 189
        '
        'tabDatab
        '
        Me.tabDatab.Alignment = System.Windows.Forms.TabAlignment.Left
        Me.tabDatab.Controls.Add(Me.TabPage0)
        Me.tabDatab.Controls.Add(Me.TabPage1)
        Me.tabDatab.Controls.Add(Me.TabPage2)
        Me.tabDatab.Controls.Add(Me.TabPage3)
        Me.tabDatab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabDatab.ImageList = Me.ImageListDatabase
        Me.tabDatab.ItemSize = New System.Drawing.Size(24, 24)
        Me.tabDatab.Location = New System.Drawing.Point(0, 0)
        Me.tabDatab.Margin = New System.Windows.Forms.Padding(2)
        Me.tabDatab.Multiline = True
        Me.tabDatab.Name = "tabDatab"
        Me.tabDatab.Padding = New System.Drawing.Point(3, 3)
        Me.tabDatab.SelectedIndex = 0
        Me.tabDatab.Size = New System.Drawing.Size(215, 373)
        Me.tabDatab.TabIndex = 1
        '
        'TabPage0
        '
        Me.TabPage0.Controls.Add(Me.treeBFProf)
        Me.TabPage0.ForeColor = System.Drawing.Color.Transparent
        Me.TabPage0.ImageIndex = 0
        Me.TabPage0.Location = New System.Drawing.Point(28, 4)
        Me.TabPage0.Name = "TabPage0"
        Me.TabPage0.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage0.Size = New System.Drawing.Size(183, 365)
        Me.TabPage0.TabIndex = 4
        Me.TabPage0.Text = " "
        Me.TabPage0.UseVisualStyleBackColor = True
        '
        'treeBFProf
        '
        Me.treeBFProf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treeBFProf.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.treeBFProf.Location = New System.Drawing.Point(2, 2)
        Me.treeBFProf.Margin = New System.Windows.Forms.Padding(2)
        Me.treeBFProf.Name = "treeBFProf"
        Me.treeBFProf.Size = New System.Drawing.Size(179, 361)
        Me.treeBFProf.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Transparent
        Me.TabPage1.Controls.Add(Me.treeLProf)
        Me.TabPage1.ForeColor = System.Drawing.Color.Transparent
        Me.TabPage1.ImageIndex = 1
        Me.TabPage1.Location = New System.Drawing.Point(28, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage1.Size = New System.Drawing.Size(183, 365)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Text = " "
        '
        'treeLProf
        '
        Me.treeLProf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treeLProf.Location = New System.Drawing.Point(2, 2)
        Me.treeLProf.Name = "treeLProf"
        Me.treeLProf.Size = New System.Drawing.Size(179, 361)
        Me.treeLProf.TabIndex = 1
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.treeHprof)
        Me.TabPage2.ForeColor = System.Drawing.Color.Transparent
        Me.TabPage2.ImageIndex = 3
        Me.TabPage2.Location = New System.Drawing.Point(28, 4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage2.Size = New System.Drawing.Size(183, 365)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "  "
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'treeHprof
        '
        Me.treeHprof.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.treeHprof.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treeHprof.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.treeHprof.HideSelection = False
        Me.treeHprof.Location = New System.Drawing.Point(2, 2)
        Me.treeHprof.Margin = New System.Windows.Forms.Padding(2)
        Me.treeHprof.Name = "treeHprof"
        Me.treeHprof.Size = New System.Drawing.Size(179, 361)
        Me.treeHprof.TabIndex = 3
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.treeRHSprof)
        Me.TabPage3.ForeColor = System.Drawing.Color.Transparent
        Me.TabPage3.ImageIndex = 8
        Me.TabPage3.Location = New System.Drawing.Point(28, 4)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage3.Size = New System.Drawing.Size(183, 365)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = " "
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'treeRHSprof
        '
        Me.treeRHSprof.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treeRHSprof.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.treeRHSprof.HideSelection = False
        Me.treeRHSprof.Location = New System.Drawing.Point(2, 2)
        Me.treeRHSprof.Margin = New System.Windows.Forms.Padding(2)
        Me.treeRHSprof.Name = "treeRHSprof"
        Me.treeRHSprof.Size = New System.Drawing.Size(179, 361)
        Me.treeRHSprof.TabIndex = 2
        '
        'ImageListDatabase
        '
        Me.ImageListDatabase.ImageStream = CType(resources.GetObject("ImageListDatabase.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListDatabase.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListDatabase.Images.SetKeyName(0, "Prof_165_32.png")
        Me.ImageListDatabase.Images.SetKeyName(1, "Prof_162_32.png")
        Me.ImageListDatabase.Images.SetKeyName(2, "Prof_161_32.png")
        Me.ImageListDatabase.Images.SetKeyName(3, "Prof 101_24.png")
        Me.ImageListDatabase.Images.SetKeyName(4, "Prof 104_24.png")
        Me.ImageListDatabase.Images.SetKeyName(5, "Prof 110_24.png")
        Me.ImageListDatabase.Images.SetKeyName(6, "Prof 141_24.png")
        Me.ImageListDatabase.Images.SetKeyName(7, "Prof 142_24.png")
        Me.ImageListDatabase.Images.SetKeyName(8, "Prof143_24.png")
        Me.ImageListDatabase.Images.SetKeyName(9, "Prof144_24.png")
        '
        'lvwProf100Dim
        '
        Me.lvwProf100Dim.Alignment = System.Windows.Forms.ListViewAlignment.Left
        Me.lvwProf100Dim.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwProf100Dim.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwProf100Dim.HideSelection = False
        Me.lvwProf100Dim.Location = New System.Drawing.Point(0, 0)
        Me.lvwProf100Dim.Name = "lvwProf100Dim"
        Me.lvwProf100Dim.Size = New System.Drawing.Size(185, 373)
        Me.lvwProf100Dim.TabIndex = 188
        Me.lvwProf100Dim.UseCompatibleStateImageBehavior = False
        '
        'Welded
        '
        Me.Welded.Controls.Add(Me.lvwWelded)
        Me.Welded.Controls.Add(Me.GroupBox3)
        Me.Welded.ForeColor = System.Drawing.Color.Transparent
        Me.Welded.ImageIndex = 2
        Me.Welded.Location = New System.Drawing.Point(4, 31)
        Me.Welded.Name = "Welded"
        Me.Welded.Padding = New System.Windows.Forms.Padding(3)
        Me.Welded.Size = New System.Drawing.Size(410, 379)
        Me.Welded.TabIndex = 1
        Me.Welded.Tag = "1"
        Me.Welded.Text = "Welded and Flatbar"
        Me.Welded.UseVisualStyleBackColor = True
        '
        'lvwWelded
        '
        Me.lvwWelded.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lvwWelded.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader9})
        Me.lvwWelded.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwWelded.FullRowSelect = True
        Me.lvwWelded.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwWelded.HideSelection = False
        ListViewItem1.StateImageIndex = 0
        ListViewItem2.Checked = True
        ListViewItem2.StateImageIndex = 1
        Me.lvwWelded.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4})
        Me.lvwWelded.LargeImageList = Me.ImageListWelded
        Me.lvwWelded.Location = New System.Drawing.Point(6, 6)
        Me.lvwWelded.MultiSelect = False
        Me.lvwWelded.Name = "lvwWelded"
        Me.lvwWelded.Size = New System.Drawing.Size(196, 367)
        Me.lvwWelded.SmallImageList = Me.ImageListWelded
        Me.lvwWelded.TabIndex = 93
        Me.lvwWelded.UseCompatibleStateImageBehavior = False
        Me.lvwWelded.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Width = 190
        '
        'ImageListWelded
        '
        Me.ImageListWelded.ImageStream = CType(resources.GetObject("ImageListWelded.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListWelded.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListWelded.Images.SetKeyName(0, "Prof 230_24.png")
        Me.ImageListWelded.Images.SetKeyName(1, "Prof 232_24.jpg")
        Me.ImageListWelded.Images.SetKeyName(2, "Prof 301_24.png")
        Me.ImageListWelded.Images.SetKeyName(3, "Prof 201_24.png")
        Me.ImageListWelded.Images.SetKeyName(4, "Prof 210_24.png")
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.lbl206)
        Me.GroupBox3.Controls.Add(Me.lbl205)
        Me.GroupBox3.Controls.Add(Me.lbl204)
        Me.GroupBox3.Controls.Add(Me.lbl203)
        Me.GroupBox3.Controls.Add(Me.lbl202)
        Me.GroupBox3.Controls.Add(Me.txt206)
        Me.GroupBox3.Controls.Add(Me.txt205)
        Me.GroupBox3.Controls.Add(Me.txt204)
        Me.GroupBox3.Controls.Add(Me.txt203)
        Me.GroupBox3.Controls.Add(Me.txt202)
        Me.GroupBox3.Controls.Add(Me.txt201)
        Me.GroupBox3.Controls.Add(Me.lbl201)
        Me.GroupBox3.Location = New System.Drawing.Point(208, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(194, 367)
        Me.GroupBox3.TabIndex = 74
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Dimensions (mm)"
        '
        'lbl206
        '
        Me.lbl206.AutoSize = True
        Me.lbl206.ForeColor = System.Drawing.Color.Black
        Me.lbl206.Location = New System.Drawing.Point(20, 171)
        Me.lbl206.Name = "lbl206"
        Me.lbl206.Size = New System.Drawing.Size(28, 16)
        Me.lbl206.TabIndex = 85
        Me.lbl206.Text = "H ="
        '
        'lbl205
        '
        Me.lbl205.AutoSize = True
        Me.lbl205.ForeColor = System.Drawing.Color.Black
        Me.lbl205.Location = New System.Drawing.Point(20, 143)
        Me.lbl205.Name = "lbl205"
        Me.lbl205.Size = New System.Drawing.Size(28, 16)
        Me.lbl205.TabIndex = 84
        Me.lbl205.Text = "H ="
        '
        'lbl204
        '
        Me.lbl204.AutoSize = True
        Me.lbl204.ForeColor = System.Drawing.Color.Black
        Me.lbl204.Location = New System.Drawing.Point(20, 115)
        Me.lbl204.Name = "lbl204"
        Me.lbl204.Size = New System.Drawing.Size(28, 16)
        Me.lbl204.TabIndex = 83
        Me.lbl204.Text = "H ="
        '
        'lbl203
        '
        Me.lbl203.AutoSize = True
        Me.lbl203.ForeColor = System.Drawing.Color.Black
        Me.lbl203.Location = New System.Drawing.Point(20, 87)
        Me.lbl203.Name = "lbl203"
        Me.lbl203.Size = New System.Drawing.Size(28, 16)
        Me.lbl203.TabIndex = 82
        Me.lbl203.Text = "H ="
        '
        'lbl202
        '
        Me.lbl202.AutoSize = True
        Me.lbl202.ForeColor = System.Drawing.Color.Black
        Me.lbl202.Location = New System.Drawing.Point(20, 59)
        Me.lbl202.Name = "lbl202"
        Me.lbl202.Size = New System.Drawing.Size(28, 16)
        Me.lbl202.TabIndex = 81
        Me.lbl202.Text = "H ="
        '
        'txt206
        '
        Me.txt206.Location = New System.Drawing.Point(64, 168)
        Me.txt206.Name = "txt206"
        Me.txt206.Size = New System.Drawing.Size(67, 22)
        Me.txt206.TabIndex = 80
        Me.txt206.Tag = "5"
        '
        'txt205
        '
        Me.txt205.Location = New System.Drawing.Point(64, 140)
        Me.txt205.Name = "txt205"
        Me.txt205.Size = New System.Drawing.Size(67, 22)
        Me.txt205.TabIndex = 79
        Me.txt205.Tag = "4"
        '
        'txt204
        '
        Me.txt204.Location = New System.Drawing.Point(64, 112)
        Me.txt204.Name = "txt204"
        Me.txt204.Size = New System.Drawing.Size(67, 22)
        Me.txt204.TabIndex = 78
        Me.txt204.Tag = "3"
        '
        'txt203
        '
        Me.txt203.Location = New System.Drawing.Point(64, 84)
        Me.txt203.Name = "txt203"
        Me.txt203.Size = New System.Drawing.Size(67, 22)
        Me.txt203.TabIndex = 77
        Me.txt203.Tag = "2"
        '
        'txt202
        '
        Me.txt202.Location = New System.Drawing.Point(64, 56)
        Me.txt202.Name = "txt202"
        Me.txt202.Size = New System.Drawing.Size(67, 22)
        Me.txt202.TabIndex = 76
        Me.txt202.Tag = "1"
        '
        'txt201
        '
        Me.txt201.Location = New System.Drawing.Point(64, 28)
        Me.txt201.Name = "txt201"
        Me.txt201.Size = New System.Drawing.Size(67, 22)
        Me.txt201.TabIndex = 75
        Me.txt201.Tag = "0"
        '
        'lbl201
        '
        Me.lbl201.AutoSize = True
        Me.lbl201.BackColor = System.Drawing.Color.Transparent
        Me.lbl201.ForeColor = System.Drawing.Color.Black
        Me.lbl201.Location = New System.Drawing.Point(20, 34)
        Me.lbl201.Name = "lbl201"
        Me.lbl201.Size = New System.Drawing.Size(28, 16)
        Me.lbl201.TabIndex = 74
        Me.lbl201.Text = "H ="
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txtfyk)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.cboMat)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(401, 56)
        Me.GroupBox1.TabIndex = 186
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Material (MPa)"
        '
        'txtfyk
        '
        Me.txtfyk.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtfyk.Location = New System.Drawing.Point(303, 21)
        Me.txtfyk.Name = "txtfyk"
        Me.txtfyk.Size = New System.Drawing.Size(90, 21)
        Me.txtfyk.TabIndex = 191
        Me.txtfyk.Tag = "1"
        Me.txtfyk.Text = "test"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(251, 25)
        Me.Label11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(37, 16)
        Me.Label11.TabIndex = 190
        Me.Label11.Text = "fyk ="
        '
        'cboMat
        '
        Me.cboMat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboMat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMat.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMat.FormattingEnabled = True
        Me.cboMat.Location = New System.Drawing.Point(6, 21)
        Me.cboMat.Name = "cboMat"
        Me.cboMat.Size = New System.Drawing.Size(230, 24)
        Me.cboMat.TabIndex = 178
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label1.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Label1.Location = New System.Drawing.Point(341, 110)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 17)
        Me.Label1.TabIndex = 185
        Me.Label1.Text = "Profilelist"
        '
        'lboxProfList
        '
        Me.lboxProfList.FormattingEnabled = True
        Me.lboxProfList.ItemHeight = 16
        Me.lboxProfList.Location = New System.Drawing.Point(113, 130)
        Me.lboxProfList.Name = "lboxProfList"
        Me.lboxProfList.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lboxProfList.Size = New System.Drawing.Size(298, 164)
        Me.lboxProfList.TabIndex = 184
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackColor = System.Drawing.SystemColors.Window
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(212, 300)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(160, 27)
        Me.Button1.TabIndex = 182
        Me.Button1.Text = " Save as Default"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = False
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelete.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.Location = New System.Drawing.Point(9, 163)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(2)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(98, 28)
        Me.btnDelete.TabIndex = 172
        Me.btnDelete.Text = "  Profile"
        Me.btnDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'btmOk
        '
        Me.btmOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btmOk.AutoSize = True
        Me.btmOk.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.btmOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btmOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btmOk.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btmOk.Image = CType(resources.GetObject("btmOk.Image"), System.Drawing.Image)
        Me.btmOk.Location = New System.Drawing.Point(19, 300)
        Me.btmOk.Name = "btmOk"
        Me.btmOk.Size = New System.Drawing.Size(88, 27)
        Me.btmOk.TabIndex = 181
        Me.btmOk.Text = " OK"
        Me.btmOk.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btmOk.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.AutoSize = True
        Me.btnCancel.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(113, 300)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(93, 27)
        Me.btnCancel.TabIndex = 180
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnDown
        '
        Me.btnDown.BackColor = System.Drawing.Color.White
        Me.btnDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDown.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDown.Image = CType(resources.GetObject("btnDown.Image"), System.Drawing.Image)
        Me.btnDown.Location = New System.Drawing.Point(7, 231)
        Me.btnDown.Margin = New System.Windows.Forms.Padding(2)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(32, 35)
        Me.btnDown.TabIndex = 173
        Me.btnDown.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDown.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.Button4)
        Me.Panel1.Location = New System.Drawing.Point(4, 366)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(271, 59)
        Me.Panel1.TabIndex = 176
        '
        'Button4
        '
        Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button4.BackColor = System.Drawing.SystemColors.Window
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.Location = New System.Drawing.Point(423, 9)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(155, 40)
        Me.Button4.TabIndex = 172
        Me.Button4.Text = "Open Default"
        Me.Button4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button4.UseVisualStyleBackColor = False
        '
        'btnUp
        '
        Me.btnUp.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.btnUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUp.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUp.Image = CType(resources.GetObject("btnUp.Image"), System.Drawing.Image)
        Me.btnUp.Location = New System.Drawing.Point(7, 195)
        Me.btnUp.Margin = New System.Windows.Forms.Padding(2)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(32, 32)
        Me.btnUp.TabIndex = 174
        Me.btnUp.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtProfName)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 64)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox2.Size = New System.Drawing.Size(294, 56)
        Me.GroupBox2.TabIndex = 170
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Stiffener Name"
        '
        'txtProfName
        '
        Me.txtProfName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProfName.Location = New System.Drawing.Point(5, 21)
        Me.txtProfName.Name = "txtProfName"
        Me.txtProfName.Size = New System.Drawing.Size(281, 22)
        Me.txtProfName.TabIndex = 61
        '
        'SplitContainer2
        '
        Me.SplitContainer2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.Panel2)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.SplitContainer2.Panel2.Controls.Add(Me.SplitContainer4)
        Me.SplitContainer2.Size = New System.Drawing.Size(549, 761)
        Me.SplitContainer2.SplitterDistance = 483
        Me.SplitContainer2.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.Pic1)
        Me.Panel2.Location = New System.Drawing.Point(8, 9)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(527, 467)
        Me.Panel2.TabIndex = 3
        '
        'Pic1
        '
        Me.Pic1.BackColor = System.Drawing.Color.White
        Me.Pic1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Pic1.Location = New System.Drawing.Point(0, 0)
        Me.Pic1.Name = "Pic1"
        Me.Pic1.Size = New System.Drawing.Size(527, 467)
        Me.Pic1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Pic1.TabIndex = 2
        Me.Pic1.TabStop = False
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Name = "SplitContainer4"
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.lvwProfProp)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.lvwProfCap)
        Me.SplitContainer4.Size = New System.Drawing.Size(545, 270)
        Me.SplitContainer4.SplitterDistance = 268
        Me.SplitContainer4.SplitterWidth = 9
        Me.SplitContainer4.TabIndex = 32
        '
        'lvwProfProp
        '
        Me.lvwProfProp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwProfProp.HideSelection = False
        Me.lvwProfProp.Location = New System.Drawing.Point(0, 0)
        Me.lvwProfProp.Name = "lvwProfProp"
        Me.lvwProfProp.Size = New System.Drawing.Size(268, 270)
        Me.lvwProfProp.TabIndex = 29
        Me.lvwProfProp.UseCompatibleStateImageBehavior = False
        '
        'lvwProfCap
        '
        Me.lvwProfCap.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwProfCap.HideSelection = False
        Me.lvwProfCap.Location = New System.Drawing.Point(0, 0)
        Me.lvwProfCap.Name = "lvwProfCap"
        Me.lvwProfCap.Size = New System.Drawing.Size(268, 270)
        Me.lvwProfCap.TabIndex = 30
        Me.lvwProfCap.UseCompatibleStateImageBehavior = False
        '
        'ImageListOther
        '
        Me.ImageListOther.ImageStream = CType(resources.GetObject("ImageListOther.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListOther.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListOther.Images.SetKeyName(0, "Prof 301_32.png")
        Me.ImageListOther.Images.SetKeyName(1, "Prof 302_32.png")
        Me.ImageListOther.Images.SetKeyName(2, "Prof 303_32.png")
        Me.ImageListOther.Images.SetKeyName(3, "prof 310_64.png")
        Me.ImageListOther.Images.SetKeyName(4, "Prof 320_32.png")
        '
        'ImageListStPlate
        '
        Me.ImageListStPlate.ImageStream = CType(resources.GetObject("ImageListStPlate.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListStPlate.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListStPlate.Images.SetKeyName(0, "Prof_160_32.png")
        Me.ImageListStPlate.Images.SetKeyName(1, "Prof_161_32.png")
        Me.ImageListStPlate.Images.SetKeyName(2, "Prof_162_32.png")
        Me.ImageListStPlate.Images.SetKeyName(3, "Prof_163_32.png")
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'frmProfile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = False
        Me.ClientSize = New System.Drawing.Size(975, 761)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(360, 354)
        Me.Name = "frmProfile"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Section"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer6.Panel1.ResumeLayout(False)
        Me.SplitContainer6.Panel2.ResumeLayout(False)
        Me.SplitContainer6.Panel2.PerformLayout()
        CType(Me.SplitContainer6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer6.ResumeLayout(False)
        Me.tabProf.ResumeLayout(False)
        Me.Database.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.tabDatab.ResumeLayout(False)
        Me.TabPage0.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.Welded.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.Pic1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region


End Class
