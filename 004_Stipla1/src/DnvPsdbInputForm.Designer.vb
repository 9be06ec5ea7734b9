Partial Class DnvPsdbInputForm
    Inherits System.Windows.Forms.Form

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DnvPsdbInputForm))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRec1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRec2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRec3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRec4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRec5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRec6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRec7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRec8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lvwResult = New System.Windows.Forms.ListView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.btnSection = New System.Windows.Forms.Button()
        Me.chkStiffRec = New System.Windows.Forms.CheckBox()
        Me.Material = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.YieldStrengthBox = New System.Windows.Forms.TextBox()
        Me.MaterialCombo = New System.Windows.Forms.ComboBox()
        Me.txtProj = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblStiffener1 = New System.Windows.Forms.Label()
        Me.lblSafety = New System.Windows.Forms.Label()
        Me.btnSetting = New System.Windows.Forms.Button()
        Me.rbtnBucklYield = New System.Windows.Forms.RadioButton()
        Me.rbtnYield = New System.Windows.Forms.RadioButton()
        Me.rbtBuckl = New System.Windows.Forms.RadioButton()
        Me.btnExcel = New System.Windows.Forms.Button()
        Me.chkOptZ = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.tabDatabase = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.dgvInput = New System.Windows.Forms.DataGridView()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.ContentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.Material.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.tabDatabase.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.dgvInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(7, 2, 0, 2)
        Me.MenuStrip1.Size = New System.Drawing.Size(1059, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.OpenToolStripMenuItem, Me.toolStripSeparator, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.ToolStripSeparator1, Me.mnuRec1, Me.mnuRec2, Me.mnuRec3, Me.mnuRec4, Me.mnuRec5, Me.mnuRec6, Me.mnuRec7, Me.mnuRec8, Me.toolStripSeparator2, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Image = CType(resources.GetObject("NewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NewToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.NewToolStripMenuItem.Text = "&New"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Image = CType(resources.GetObject("OpenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpenToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.OpenToolStripMenuItem.Text = "&Open"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(179, 6)
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Image = CType(resources.GetObject("SaveToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SaveToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.SaveToolStripMenuItem.Text = "&Save"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.SaveAsToolStripMenuItem.Text = "Save &As"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(179, 6)
        '
        'mnuRec1
        '
        Me.mnuRec1.Name = "mnuRec1"
        Me.mnuRec1.Size = New System.Drawing.Size(182, 22)
        Me.mnuRec1.Text = "ToolStripMenuItem1"
        '
        'mnuRec2
        '
        Me.mnuRec2.Name = "mnuRec2"
        Me.mnuRec2.Size = New System.Drawing.Size(182, 22)
        Me.mnuRec2.Text = "ToolStripMenuItem2"
        '
        'mnuRec3
        '
        Me.mnuRec3.Name = "mnuRec3"
        Me.mnuRec3.Size = New System.Drawing.Size(182, 22)
        Me.mnuRec3.Text = "ToolStripMenuItem3"
        '
        'mnuRec4
        '
        Me.mnuRec4.Name = "mnuRec4"
        Me.mnuRec4.Size = New System.Drawing.Size(182, 22)
        Me.mnuRec4.Text = "ToolStripMenuItem4"
        '
        'mnuRec5
        '
        Me.mnuRec5.Name = "mnuRec5"
        Me.mnuRec5.Size = New System.Drawing.Size(182, 22)
        Me.mnuRec5.Text = "ToolStripMenuItem5"
        '
        'mnuRec6
        '
        Me.mnuRec6.Name = "mnuRec6"
        Me.mnuRec6.Size = New System.Drawing.Size(182, 22)
        Me.mnuRec6.Text = "ToolStripMenuItem6"
        '
        'mnuRec7
        '
        Me.mnuRec7.Name = "mnuRec7"
        Me.mnuRec7.Size = New System.Drawing.Size(182, 22)
        Me.mnuRec7.Text = "ToolStripMenuItem7"
        '
        'mnuRec8
        '
        Me.mnuRec8.Name = "mnuRec8"
        Me.mnuRec8.Size = New System.Drawing.Size(182, 22)
        Me.mnuRec8.Text = "ToolStripMenuItem8"
        '
        'toolStripSeparator2
        '
        Me.toolStripSeparator2.Name = "toolStripSeparator2"
        Me.toolStripSeparator2.Size = New System.Drawing.Size(179, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'lvwResult
        '
        Me.lvwResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwResult.HideSelection = False
        Me.lvwResult.Location = New System.Drawing.Point(4, 3)
        Me.lvwResult.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.lvwResult.Name = "lvwResult"
        Me.lvwResult.Size = New System.Drawing.Size(1017, 245)
        Me.lvwResult.TabIndex = 1
        Me.lvwResult.UseCompatibleStateImageBehavior = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox5)
        Me.GroupBox1.Controls.Add(Me.Material)
        Me.GroupBox1.Controls.Add(Me.txtProj)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 35)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox1.Size = New System.Drawing.Size(1029, 173)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "General Info"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.btnSection)
        Me.GroupBox5.Controls.Add(Me.chkStiffRec)
        Me.GroupBox5.Location = New System.Drawing.Point(7, 111)
        Me.GroupBox5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox5.Size = New System.Drawing.Size(691, 50)
        Me.GroupBox5.TabIndex = 213
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Continuous stiffener"
        '
        'btnSection
        '
        Me.btnSection.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSection.Image = CType(resources.GetObject("btnSection.Image"), System.Drawing.Image)
        Me.btnSection.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSection.Location = New System.Drawing.Point(386, 16)
        Me.btnSection.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnSection.Name = "btnSection"
        Me.btnSection.Size = New System.Drawing.Size(147, 24)
        Me.btnSection.TabIndex = 209
        Me.btnSection.Text = "      Section Database"
        Me.btnSection.UseVisualStyleBackColor = True
        '
        'chkStiffRec
        '
        Me.chkStiffRec.AutoSize = True
        Me.chkStiffRec.Location = New System.Drawing.Point(7, 21)
        Me.chkStiffRec.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkStiffRec.Name = "chkStiffRec"
        Me.chkStiffRec.Size = New System.Drawing.Size(356, 19)
        Me.chkStiffRec.TabIndex = 207
        Me.chkStiffRec.Text = "Recommended value for moment factor and buckling length "
        Me.chkStiffRec.UseVisualStyleBackColor = True
        '
        'Material
        '
        Me.Material.Controls.Add(Me.Label11)
        Me.Material.Controls.Add(Me.YieldStrengthBox)
        Me.Material.Controls.Add(Me.MaterialCombo)
        Me.Material.Location = New System.Drawing.Point(7, 47)
        Me.Material.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Material.Name = "Material"
        Me.Material.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Material.Size = New System.Drawing.Size(404, 57)
        Me.Material.TabIndex = 212
        Me.Material.TabStop = False
        Me.Material.Text = "Plate Material (MPa)"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(229, 25)
        Me.Label11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(31, 15)
        Me.Label11.TabIndex = 186
        Me.Label11.Text = "fyk ="
        '
        'YieldStrengthBox
        '
        Me.YieldStrengthBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.YieldStrengthBox.Location = New System.Drawing.Point(270, 22)
        Me.YieldStrengthBox.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.YieldStrengthBox.Name = "YieldStrengthBox"
        Me.YieldStrengthBox.Size = New System.Drawing.Size(75, 21)
        Me.YieldStrengthBox.TabIndex = 211
        Me.YieldStrengthBox.Tag = "1"
        Me.YieldStrengthBox.Text = "test"
        '
        'MaterialCombo
        '
        Me.MaterialCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MaterialCombo.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaterialCombo.FormattingEnabled = True
        Me.MaterialCombo.Location = New System.Drawing.Point(22, 23)
        Me.MaterialCombo.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.MaterialCombo.Name = "MaterialCombo"
        Me.MaterialCombo.Size = New System.Drawing.Size(185, 23)
        Me.MaterialCombo.TabIndex = 210
        '
        'txtProj
        '
        Me.txtProj.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProj.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProj.Location = New System.Drawing.Point(86, 15)
        Me.txtProj.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtProj.Name = "txtProj"
        Me.txtProj.Size = New System.Drawing.Size(934, 21)
        Me.txtProj.TabIndex = 204
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 18)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 15)
        Me.Label1.TabIndex = 203
        Me.Label1.Text = "Project ="
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.lblStiffener1)
        Me.GroupBox3.Controls.Add(Me.lblSafety)
        Me.GroupBox3.Controls.Add(Me.btnSetting)
        Me.GroupBox3.Location = New System.Drawing.Point(431, 47)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox3.Size = New System.Drawing.Size(590, 74)
        Me.GroupBox3.TabIndex = 198
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Setting"
        '
        'lblStiffener1
        '
        Me.lblStiffener1.AutoSize = True
        Me.lblStiffener1.Location = New System.Drawing.Point(135, 46)
        Me.lblStiffener1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblStiffener1.Name = "lblStiffener1"
        Me.lblStiffener1.Size = New System.Drawing.Size(52, 15)
        Me.lblStiffener1.TabIndex = 211
        Me.lblStiffener1.Text = "Stiffener"
        '
        'lblSafety
        '
        Me.lblSafety.AutoSize = True
        Me.lblSafety.Location = New System.Drawing.Point(135, 25)
        Me.lblSafety.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblSafety.Name = "lblSafety"
        Me.lblSafety.Size = New System.Drawing.Size(40, 15)
        Me.lblSafety.TabIndex = 210
        Me.lblSafety.Text = "Safety"
        '
        'btnSetting
        '
        Me.btnSetting.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetting.Image = CType(resources.GetObject("btnSetting.Image"), System.Drawing.Image)
        Me.btnSetting.Location = New System.Drawing.Point(10, 20)
        Me.btnSetting.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnSetting.Name = "btnSetting"
        Me.btnSetting.Size = New System.Drawing.Size(110, 25)
        Me.btnSetting.TabIndex = 208
        Me.btnSetting.Text = "Setting Input"
        Me.btnSetting.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSetting.UseVisualStyleBackColor = True
        '
        'rbtnBucklYield
        '
        Me.rbtnBucklYield.AutoSize = True
        Me.rbtnBucklYield.Location = New System.Drawing.Point(85, 29)
        Me.rbtnBucklYield.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.rbtnBucklYield.Name = "rbtnBucklYield"
        Me.rbtnBucklYield.Size = New System.Drawing.Size(94, 19)
        Me.rbtnBucklYield.TabIndex = 3
        Me.rbtnBucklYield.TabStop = True
        Me.rbtnBucklYield.Text = "DNV-OS+RP"
        Me.rbtnBucklYield.UseVisualStyleBackColor = True
        '
        'rbtnYield
        '
        Me.rbtnYield.AutoSize = True
        Me.rbtnYield.Location = New System.Drawing.Point(187, 28)
        Me.rbtnYield.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.rbtnYield.Name = "rbtnYield"
        Me.rbtnYield.Size = New System.Drawing.Size(70, 19)
        Me.rbtnYield.TabIndex = 2
        Me.rbtnYield.TabStop = True
        Me.rbtnYield.Text = "DNV-OS"
        Me.rbtnYield.UseVisualStyleBackColor = True
        '
        'rbtBuckl
        '
        Me.rbtBuckl.AutoSize = True
        Me.rbtBuckl.Location = New System.Drawing.Point(7, 29)
        Me.rbtBuckl.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.rbtBuckl.Name = "rbtBuckl"
        Me.rbtBuckl.Size = New System.Drawing.Size(70, 19)
        Me.rbtBuckl.TabIndex = 1
        Me.rbtBuckl.TabStop = True
        Me.rbtBuckl.Text = "DNV-RP"
        Me.rbtBuckl.UseVisualStyleBackColor = True
        '
        'btnExcel
        '
        Me.btnExcel.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.btnExcel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExcel.Image = CType(resources.GetObject("btnExcel.Image"), System.Drawing.Image)
        Me.btnExcel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExcel.Location = New System.Drawing.Point(676, 227)
        Me.btnExcel.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(197, 39)
        Me.btnExcel.TabIndex = 205
        Me.btnExcel.Text = "     Export result to Excel"
        Me.btnExcel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnExcel.UseVisualStyleBackColor = False
        '
        'chkOptZ
        '
        Me.chkOptZ.AutoSize = True
        Me.chkOptZ.Location = New System.Drawing.Point(265, 29)
        Me.chkOptZ.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkOptZ.Name = "chkOptZ"
        Me.chkOptZ.Size = New System.Drawing.Size(87, 19)
        Me.chkOptZ.TabIndex = 0
        Me.chkOptZ.Text = "Optimize z*"
        Me.chkOptZ.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(881, 228)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(132, 36)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Back to DNVPS"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.btnDelete.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.Location = New System.Drawing.Point(97, 21)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(2)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(86, 30)
        Me.btnDelete.TabIndex = 176
        Me.btnDelete.Text = "  Stiffener"
        Me.btnDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.btnAdd.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAdd.Location = New System.Drawing.Point(6, 21)
        Me.btnAdd.Margin = New System.Windows.Forms.Padding(2)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(87, 28)
        Me.btnAdd.TabIndex = 175
        Me.btnAdd.Text = "  Stiffener"
        Me.btnAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAdd.UseVisualStyleBackColor = False
        '
        'btnDown
        '
        Me.btnDown.BackColor = System.Drawing.Color.White
        Me.btnDown.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDown.Image = CType(resources.GetObject("btnDown.Image"), System.Drawing.Image)
        Me.btnDown.Location = New System.Drawing.Point(221, 20)
        Me.btnDown.Margin = New System.Windows.Forms.Padding(2)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(35, 31)
        Me.btnDown.TabIndex = 177
        Me.btnDown.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDown.UseVisualStyleBackColor = False
        '
        'btnUp
        '
        Me.btnUp.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.btnUp.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUp.Image = CType(resources.GetObject("btnUp.Image"), System.Drawing.Image)
        Me.btnUp.Location = New System.Drawing.Point(187, 20)
        Me.btnUp.Margin = New System.Windows.Forms.Padding(2)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(30, 30)
        Me.btnUp.TabIndex = 178
        Me.btnUp.UseVisualStyleBackColor = False
        '
        'tabDatabase
        '
        Me.tabDatabase.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabDatabase.Controls.Add(Me.TabPage1)
        Me.tabDatabase.Controls.Add(Me.TabPage2)
        Me.tabDatabase.Location = New System.Drawing.Point(13, 270)
        Me.tabDatabase.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.tabDatabase.Name = "tabDatabase"
        Me.tabDatabase.SelectedIndex = 0
        Me.tabDatabase.Size = New System.Drawing.Size(1033, 279)
        Me.tabDatabase.TabIndex = 5
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.dgvInput)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPage1.Size = New System.Drawing.Size(1025, 251)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Input"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'dgvInput
        '
        Me.dgvInput.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvInput.Location = New System.Drawing.Point(4, 3)
        Me.dgvInput.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.dgvInput.Name = "dgvInput"
        Me.dgvInput.Size = New System.Drawing.Size(1017, 245)
        Me.dgvInput.TabIndex = 4
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lvwResult)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPage2.Size = New System.Drawing.Size(1025, 251)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Result"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnAdd)
        Me.GroupBox2.Controls.Add(Me.btnDelete)
        Me.GroupBox2.Controls.Add(Me.btnUp)
        Me.GroupBox2.Controls.Add(Me.btnDown)
        Me.GroupBox2.Location = New System.Drawing.Point(20, 215)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox2.Size = New System.Drawing.Size(279, 57)
        Me.GroupBox2.TabIndex = 206
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Stiffeners"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rbtBuckl)
        Me.GroupBox4.Controls.Add(Me.rbtnBucklYield)
        Me.GroupBox4.Controls.Add(Me.rbtnYield)
        Me.GroupBox4.Controls.Add(Me.chkOptZ)
        Me.GroupBox4.Location = New System.Drawing.Point(307, 214)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox4.Size = New System.Drawing.Size(357, 58)
        Me.GroupBox4.TabIndex = 207
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Buckling/Section Scantling"
        '
        'ContentsToolStripMenuItem
        '
        Me.ContentsToolStripMenuItem.Name = "ContentsToolStripMenuItem"
        Me.ContentsToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ContentsToolStripMenuItem.Text = "&Database Manual"
        '
        'DnvPsdbInputForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.ClientSize = New System.Drawing.Size(1059, 563)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnExcel)
        Me.Controls.Add(Me.tabDatabase)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "DnvPsdbInputForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmDatabase"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.Material.ResumeLayout(False)
        Me.Material.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.tabDatabase.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.dgvInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
