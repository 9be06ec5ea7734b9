<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDnvPS
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDnvPS))
        Me.txtId = New System.Windows.Forms.TextBox()
        Me.txtProj = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblfyk = New System.Windows.Forms.Label()
        Me.cboMat = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txt15 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txt12 = New System.Windows.Forms.TextBox()
        Me.txt11 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txt13 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt14 = New System.Windows.Forms.TextBox()
        Me.txt10 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboProfile = New System.Windows.Forms.ComboBox()
        Me.btnSection = New System.Windows.Forms.Button()
        Me.btnPd = New System.Windows.Forms.Button()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt49 = New System.Windows.Forms.TextBox()
        Me.txt43 = New System.Windows.Forms.TextBox()
        Me.txt46 = New System.Windows.Forms.TextBox()
        Me.txt41 = New System.Windows.Forms.TextBox()
        Me.txt44 = New System.Windows.Forms.TextBox()
        Me.txt47 = New System.Windows.Forms.TextBox()
        Me.txt48 = New System.Windows.Forms.TextBox()
        Me.txt42 = New System.Windows.Forms.TextBox()
        Me.txt45 = New System.Windows.Forms.TextBox()
        Me.txt40 = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnDatabase = New System.Windows.Forms.Button()
        Me.btnZ = New System.Windows.Forms.Button()
        Me.rbtnBucklYield = New System.Windows.Forms.RadioButton()
        Me.rbtnYield = New System.Windows.Forms.RadioButton()
        Me.rbtBuckl = New System.Windows.Forms.RadioButton()
        Me.chkOptZ = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnCont = New System.Windows.Forms.Button()
        Me.Material = New System.Windows.Forms.GroupBox()
        Me.txtfyk = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.chkStress = New System.Windows.Forms.CheckBox()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Material.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtId
        '
        Me.txtId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtId.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtId.Location = New System.Drawing.Point(66, 41)
        Me.txtId.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtId.Name = "txtId"
        Me.txtId.Size = New System.Drawing.Size(470, 21)
        Me.txtId.TabIndex = 183
        '
        'txtProj
        '
        Me.txtProj.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProj.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProj.Location = New System.Drawing.Point(66, 12)
        Me.txtProj.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtProj.Name = "txtProj"
        Me.txtProj.Size = New System.Drawing.Size(469, 21)
        Me.txtProj.TabIndex = 182
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 15)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 15)
        Me.Label1.TabIndex = 181
        Me.Label1.Text = "Project ="
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(5, 41)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(27, 15)
        Me.Label8.TabIndex = 180
        Me.Label8.Text = "Id ="
        '
        'lblfyk
        '
        Me.lblfyk.AutoSize = True
        Me.lblfyk.Location = New System.Drawing.Point(256, 24)
        Me.lblfyk.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblfyk.Name = "lblfyk"
        Me.lblfyk.Size = New System.Drawing.Size(31, 15)
        Me.lblfyk.TabIndex = 186
        Me.lblfyk.Text = "fyk ="
        '
        'cboMat
        '
        Me.cboMat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMat.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMat.FormattingEnabled = True
        Me.cboMat.Location = New System.Drawing.Point(14, 20)
        Me.cboMat.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cboMat.Name = "cboMat"
        Me.cboMat.Size = New System.Drawing.Size(221, 23)
        Me.cboMat.TabIndex = 184
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txt15)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.txt12)
        Me.GroupBox2.Controls.Add(Me.txt11)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.txt13)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.txt14)
        Me.GroupBox2.Controls.Add(Me.txt10)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Location = New System.Drawing.Point(11, 131)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(228, 107)
        Me.GroupBox2.TabIndex = 191
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Geometry (mm)"
        '
        'txt15
        '
        Me.txt15.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt15.Location = New System.Drawing.Point(159, 74)
        Me.txt15.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txt15.Name = "txt15"
        Me.txt15.Size = New System.Drawing.Size(53, 21)
        Me.txt15.TabIndex = 17
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(123, 77)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(27, 15)
        Me.Label16.TabIndex = 16
        Me.Label16.Text = "Lt ="
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(10, 77)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(30, 15)
        Me.Label17.TabIndex = 15
        Me.Label17.Text = "s2 ="
        '
        'txt12
        '
        Me.txt12.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt12.Location = New System.Drawing.Point(42, 74)
        Me.txt12.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txt12.Name = "txt12"
        Me.txt12.Size = New System.Drawing.Size(65, 21)
        Me.txt12.TabIndex = 14
        '
        'txt11
        '
        Me.txt11.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt11.Location = New System.Drawing.Point(42, 47)
        Me.txt11.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txt11.Name = "txt11"
        Me.txt11.Size = New System.Drawing.Size(65, 21)
        Me.txt11.TabIndex = 13
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(10, 50)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(30, 15)
        Me.Label18.TabIndex = 12
        Me.Label18.Text = "s1 ="
        '
        'txt13
        '
        Me.txt13.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt13.Location = New System.Drawing.Point(159, 20)
        Me.txt13.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txt13.Name = "txt13"
        Me.txt13.Size = New System.Drawing.Size(53, 21)
        Me.txt13.TabIndex = 11
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(130, 23)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(20, 15)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "t ="
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(119, 50)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31, 15)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Lg ="
        '
        'txt14
        '
        Me.txt14.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt14.Location = New System.Drawing.Point(158, 47)
        Me.txt14.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txt14.Name = "txt14"
        Me.txt14.Size = New System.Drawing.Size(53, 21)
        Me.txt14.TabIndex = 8
        '
        'txt10
        '
        Me.txt10.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt10.Location = New System.Drawing.Point(42, 20)
        Me.txt10.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txt10.Name = "txt10"
        Me.txt10.Size = New System.Drawing.Size(65, 21)
        Me.txt10.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 23)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(24, 15)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "L ="
        '
        'cboProfile
        '
        Me.cboProfile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProfile.FormattingEnabled = True
        Me.cboProfile.Location = New System.Drawing.Point(9, 20)
        Me.cboProfile.Name = "cboProfile"
        Me.cboProfile.Size = New System.Drawing.Size(262, 23)
        Me.cboProfile.TabIndex = 194
        '
        'btnSection
        '
        Me.btnSection.Image = CType(resources.GetObject("btnSection.Image"), System.Drawing.Image)
        Me.btnSection.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSection.Location = New System.Drawing.Point(112, 58)
        Me.btnSection.Name = "btnSection"
        Me.btnSection.Size = New System.Drawing.Size(159, 29)
        Me.btnSection.TabIndex = 193
        Me.btnSection.Text = "      Section Database"
        Me.btnSection.UseVisualStyleBackColor = True
        '
        'btnPd
        '
        Me.btnPd.Location = New System.Drawing.Point(191, 139)
        Me.btnPd.Name = "btnPd"
        Me.btnPd.Size = New System.Drawing.Size(53, 22)
        Me.btnPd.TabIndex = 52
        Me.btnPd.Text = "+/- pd"
        Me.btnPd.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(16, 41)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(35, 15)
        Me.Label28.TabIndex = 46
        Me.Label28.Text = "Point"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(18, 143)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(31, 15)
        Me.Label14.TabIndex = 41
        Me.Label14.Text = "pd ="
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(15, 89)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(30, 15)
        Me.Label13.TabIndex = 40
        Me.Label13.Text = "Sigy"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(16, 116)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(28, 15)
        Me.Label12.TabIndex = 39
        Me.Label12.Text = "Tau"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(15, 62)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(31, 15)
        Me.Label11.TabIndex = 38
        Me.Label11.Text = "Sigx"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(155, 41)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(14, 15)
        Me.Label10.TabIndex = 37
        Me.Label10.Text = "2"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(222, 41)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(14, 15)
        Me.Label6.TabIndex = 36
        Me.Label6.Text = "3"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(80, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(14, 15)
        Me.Label2.TabIndex = 35
        Me.Label2.Text = "1"
        '
        'txt49
        '
        Me.txt49.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt49.Location = New System.Drawing.Point(128, 140)
        Me.txt49.Name = "txt49"
        Me.txt49.Size = New System.Drawing.Size(52, 21)
        Me.txt49.TabIndex = 33
        '
        'txt43
        '
        Me.txt43.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt43.Location = New System.Drawing.Point(70, 86)
        Me.txt43.Name = "txt43"
        Me.txt43.Size = New System.Drawing.Size(52, 21)
        Me.txt43.TabIndex = 31
        '
        'txt46
        '
        Me.txt46.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt46.Location = New System.Drawing.Point(70, 113)
        Me.txt46.Name = "txt46"
        Me.txt46.Size = New System.Drawing.Size(52, 21)
        Me.txt46.TabIndex = 30
        '
        'txt41
        '
        Me.txt41.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt41.Location = New System.Drawing.Point(129, 59)
        Me.txt41.Name = "txt41"
        Me.txt41.Size = New System.Drawing.Size(52, 21)
        Me.txt41.TabIndex = 29
        '
        'txt44
        '
        Me.txt44.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt44.Location = New System.Drawing.Point(129, 86)
        Me.txt44.Name = "txt44"
        Me.txt44.Size = New System.Drawing.Size(52, 21)
        Me.txt44.TabIndex = 28
        '
        'txt47
        '
        Me.txt47.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt47.Location = New System.Drawing.Point(128, 113)
        Me.txt47.Name = "txt47"
        Me.txt47.Size = New System.Drawing.Size(53, 21)
        Me.txt47.TabIndex = 27
        '
        'txt48
        '
        Me.txt48.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt48.Location = New System.Drawing.Point(190, 113)
        Me.txt48.Name = "txt48"
        Me.txt48.Size = New System.Drawing.Size(52, 21)
        Me.txt48.TabIndex = 26
        '
        'txt42
        '
        Me.txt42.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt42.Location = New System.Drawing.Point(190, 59)
        Me.txt42.Name = "txt42"
        Me.txt42.Size = New System.Drawing.Size(52, 21)
        Me.txt42.TabIndex = 25
        '
        'txt45
        '
        Me.txt45.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt45.Location = New System.Drawing.Point(190, 86)
        Me.txt45.Name = "txt45"
        Me.txt45.Size = New System.Drawing.Size(52, 21)
        Me.txt45.TabIndex = 24
        '
        'txt40
        '
        Me.txt40.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt40.Location = New System.Drawing.Point(70, 59)
        Me.txt40.Name = "txt40"
        Me.txt40.Size = New System.Drawing.Size(52, 21)
        Me.txt40.TabIndex = 23
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.btnDatabase)
        Me.GroupBox1.Controls.Add(Me.btnZ)
        Me.GroupBox1.Controls.Add(Me.rbtnBucklYield)
        Me.GroupBox1.Controls.Add(Me.rbtnYield)
        Me.GroupBox1.Controls.Add(Me.rbtBuckl)
        Me.GroupBox1.Controls.Add(Me.chkOptZ)
        Me.GroupBox1.Location = New System.Drawing.Point(290, 244)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(247, 169)
        Me.GroupBox1.TabIndex = 197
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Buckling/Section Scantling"
        '
        'btnDatabase
        '
        Me.btnDatabase.Location = New System.Drawing.Point(152, 116)
        Me.btnDatabase.Name = "btnDatabase"
        Me.btnDatabase.Size = New System.Drawing.Size(71, 42)
        Me.btnDatabase.TabIndex = 7
        Me.btnDatabase.Text = "Open Database"
        Me.btnDatabase.UseVisualStyleBackColor = True
        '
        'btnZ
        '
        Me.btnZ.Image = CType(resources.GetObject("btnZ.Image"), System.Drawing.Image)
        Me.btnZ.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnZ.Location = New System.Drawing.Point(18, 126)
        Me.btnZ.Name = "btnZ"
        Me.btnZ.Size = New System.Drawing.Size(113, 26)
        Me.btnZ.TabIndex = 4
        Me.btnZ.Text = "Diagram"
        Me.btnZ.UseVisualStyleBackColor = True
        '
        'rbtnBucklYield
        '
        Me.rbtnBucklYield.AutoSize = True
        Me.rbtnBucklYield.Location = New System.Drawing.Point(19, 76)
        Me.rbtnBucklYield.Name = "rbtnBucklYield"
        Me.rbtnBucklYield.Size = New System.Drawing.Size(95, 19)
        Me.rbtnBucklYield.TabIndex = 3
        Me.rbtnBucklYield.TabStop = True
        Me.rbtnBucklYield.Text = "DNV-OS+RP"
        Me.rbtnBucklYield.UseVisualStyleBackColor = True
        '
        'rbtnYield
        '
        Me.rbtnYield.AutoSize = True
        Me.rbtnYield.Location = New System.Drawing.Point(19, 51)
        Me.rbtnYield.Name = "rbtnYield"
        Me.rbtnYield.Size = New System.Drawing.Size(71, 19)
        Me.rbtnYield.TabIndex = 2
        Me.rbtnYield.TabStop = True
        Me.rbtnYield.Text = "DNV-OS"
        Me.rbtnYield.UseVisualStyleBackColor = True
        '
        'rbtBuckl
        '
        Me.rbtBuckl.AutoSize = True
        Me.rbtBuckl.Location = New System.Drawing.Point(19, 26)
        Me.rbtBuckl.Name = "rbtBuckl"
        Me.rbtBuckl.Size = New System.Drawing.Size(71, 19)
        Me.rbtBuckl.TabIndex = 1
        Me.rbtBuckl.TabStop = True
        Me.rbtBuckl.Text = "DNV-RP"
        Me.rbtBuckl.UseVisualStyleBackColor = True
        '
        'chkOptZ
        '
        Me.chkOptZ.AutoSize = True
        Me.chkOptZ.Location = New System.Drawing.Point(19, 101)
        Me.chkOptZ.Name = "chkOptZ"
        Me.chkOptZ.Size = New System.Drawing.Size(89, 19)
        Me.chkOptZ.TabIndex = 0
        Me.chkOptZ.Text = "Optimize z*"
        Me.chkOptZ.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.btnCont)
        Me.GroupBox3.Controls.Add(Me.btnSection)
        Me.GroupBox3.Controls.Add(Me.cboProfile)
        Me.GroupBox3.Location = New System.Drawing.Point(241, 131)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(295, 107)
        Me.GroupBox3.TabIndex = 199
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Stiffener"
        '
        'btnCont
        '
        Me.btnCont.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCont.Location = New System.Drawing.Point(9, 58)
        Me.btnCont.Name = "btnCont"
        Me.btnCont.Size = New System.Drawing.Size(88, 29)
        Me.btnCont.TabIndex = 196
        Me.btnCont.Text = "Cont/Sniped"
        Me.btnCont.UseVisualStyleBackColor = True
        '
        'Material
        '
        Me.Material.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Material.Controls.Add(Me.txtfyk)
        Me.Material.Controls.Add(Me.lblfyk)
        Me.Material.Controls.Add(Me.cboMat)
        Me.Material.Location = New System.Drawing.Point(8, 68)
        Me.Material.Name = "Material"
        Me.Material.Size = New System.Drawing.Size(528, 57)
        Me.Material.TabIndex = 201
        Me.Material.TabStop = False
        Me.Material.Text = "Plate Material (MPa)"
        '
        'txtfyk
        '
        Me.txtfyk.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtfyk.Location = New System.Drawing.Point(292, 22)
        Me.txtfyk.Name = "txtfyk"
        Me.txtfyk.Size = New System.Drawing.Size(90, 21)
        Me.txtfyk.TabIndex = 189
        Me.txtfyk.Tag = "1"
        Me.txtfyk.Text = "test"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.btnPd)
        Me.GroupBox4.Controls.Add(Me.chkStress)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.Label28)
        Me.GroupBox4.Controls.Add(Me.txt49)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.txt46)
        Me.GroupBox4.Controls.Add(Me.txt40)
        Me.GroupBox4.Controls.Add(Me.txt47)
        Me.GroupBox4.Controls.Add(Me.txt48)
        Me.GroupBox4.Controls.Add(Me.txt42)
        Me.GroupBox4.Controls.Add(Me.txt43)
        Me.GroupBox4.Controls.Add(Me.txt41)
        Me.GroupBox4.Controls.Add(Me.txt44)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.txt45)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 244)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(272, 169)
        Me.GroupBox4.TabIndex = 202
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Stress Input (MPa)"
        '
        'chkStress
        '
        Me.chkStress.AutoSize = True
        Me.chkStress.Location = New System.Drawing.Point(18, 19)
        Me.chkStress.Name = "chkStress"
        Me.chkStress.Size = New System.Drawing.Size(102, 19)
        Me.chkStress.TabIndex = 0
        Me.chkStress.Text = "Detailed input"
        Me.chkStress.UseVisualStyleBackColor = True
        '
        'frmDnvPS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.ClientSize = New System.Drawing.Size(548, 420)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.Material)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.txtId)
        Me.Controls.Add(Me.txtProj)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label8)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "frmDnvPS"
        Me.Text = "frmDnvPS"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.Material.ResumeLayout(False)
        Me.Material.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtId As System.Windows.Forms.TextBox
    Friend WithEvents txtProj As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblfyk As System.Windows.Forms.Label
    Friend WithEvents cboMat As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txt13 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txt14 As System.Windows.Forms.TextBox
    Friend WithEvents txt10 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboProfile As System.Windows.Forms.ComboBox
    Friend WithEvents btnSection As System.Windows.Forms.Button
    Friend WithEvents txt15 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txt12 As System.Windows.Forms.TextBox
    Friend WithEvents txt11 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txt49 As System.Windows.Forms.TextBox
    Friend WithEvents txt43 As System.Windows.Forms.TextBox
    Friend WithEvents txt46 As System.Windows.Forms.TextBox
    Friend WithEvents txt41 As System.Windows.Forms.TextBox
    Friend WithEvents txt44 As System.Windows.Forms.TextBox
    Friend WithEvents txt47 As System.Windows.Forms.TextBox
    Friend WithEvents txt48 As System.Windows.Forms.TextBox
    Friend WithEvents txt42 As System.Windows.Forms.TextBox
    Friend WithEvents txt45 As System.Windows.Forms.TextBox
    Friend WithEvents txt40 As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnBucklYield As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnYield As System.Windows.Forms.RadioButton
    Friend WithEvents chkOptZ As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnCont As System.Windows.Forms.Button
    Friend WithEvents btnPd As System.Windows.Forms.Button
    Friend WithEvents btnZ As System.Windows.Forms.Button
    Friend WithEvents Material As System.Windows.Forms.GroupBox
    Friend WithEvents txtfyk As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkStress As System.Windows.Forms.CheckBox
    Friend WithEvents rbtBuckl As System.Windows.Forms.RadioButton
    Friend WithEvents btnDatabase As System.Windows.Forms.Button
End Class
