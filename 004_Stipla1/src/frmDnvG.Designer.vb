<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDnvG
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDnvG))
        Me.lblfyk = New System.Windows.Forms.Label()
        Me.cboMat = New System.Windows.Forms.ComboBox()
        Me.txtId = New System.Windows.Forms.TextBox()
        Me.txtProj = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkLgt0 = New System.Windows.Forms.CheckBox()
        Me.SBox = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TBox = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.LgBox = New System.Windows.Forms.TextBox()
        Me.L2Box = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.LpBox = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LtBox = New System.Windows.Forms.TextBox()
        Me.L1Box = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Sigy1Box = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnPd = New System.Windows.Forms.Button()
        Me.Sigy2Box = New System.Windows.Forms.TextBox()
        Me.Sigy3Box = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Tau1Box = New System.Windows.Forms.TextBox()
        Me.P2Box = New System.Windows.Forms.TextBox()
        Me.Sigx2Box = New System.Windows.Forms.TextBox()
        Me.Tau2Box = New System.Windows.Forms.TextBox()
        Me.Sigx3Box = New System.Windows.Forms.TextBox()
        Me.Tau3Box = New System.Windows.Forms.TextBox()
        Me.Sigx1Box = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbtSimp = New System.Windows.Forms.RadioButton()
        Me.chkPoint2 = New System.Windows.Forms.CheckBox()
        Me.DiagramButton = New System.Windows.Forms.Button()
        Me.rbtnBucklYield = New System.Windows.Forms.RadioButton()
        Me.rbtnYield = New System.Windows.Forms.RadioButton()
        Me.rbtBuckl = New System.Windows.Forms.RadioButton()
        Me.chkOptZ = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnCont = New System.Windows.Forms.Button()
        Me.btnGirder = New System.Windows.Forms.Button()
        Me.cboGirder = New System.Windows.Forms.ComboBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.chkContStiff = New System.Windows.Forms.CheckBox()
        Me.btnStiffener = New System.Windows.Forms.Button()
        Me.cboStiffener = New System.Windows.Forms.ComboBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.M3Box = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.M2Box = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.M1Box = New System.Windows.Forms.TextBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.txtfyk = New System.Windows.Forms.TextBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.chkStress = New System.Windows.Forms.CheckBox()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblfyk
        '
        Me.lblfyk.AutoSize = True
        Me.lblfyk.Location = New System.Drawing.Point(272, 25)
        Me.lblfyk.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblfyk.Name = "lblfyk"
        Me.lblfyk.Size = New System.Drawing.Size(31, 15)
        Me.lblfyk.TabIndex = 193
        Me.lblfyk.Text = "fyk ="
        '
        'cboMat
        '
        Me.cboMat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMat.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMat.FormattingEnabled = True
        Me.cboMat.Location = New System.Drawing.Point(14, 20)
        Me.cboMat.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.cboMat.Name = "cboMat"
        Me.cboMat.Size = New System.Drawing.Size(238, 23)
        Me.cboMat.TabIndex = 191
        '
        'txtId
        '
        Me.txtId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtId.Location = New System.Drawing.Point(76, 41)
        Me.txtId.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtId.Name = "txtId"
        Me.txtId.Size = New System.Drawing.Size(419, 21)
        Me.txtId.TabIndex = 190
        '
        'txtProj
        '
        Me.txtProj.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProj.Location = New System.Drawing.Point(76, 14)
        Me.txtProj.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtProj.Name = "txtProj"
        Me.txtProj.Size = New System.Drawing.Size(419, 21)
        Me.txtProj.TabIndex = 189
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 17)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 15)
        Me.Label1.TabIndex = 188
        Me.Label1.Text = "Project ="
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 44)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(27, 15)
        Me.Label8.TabIndex = 187
        Me.Label8.Text = "Id ="
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.chkLgt0)
        Me.GroupBox2.Controls.Add(Me.SBox)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.TBox)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.LgBox)
        Me.GroupBox2.Controls.Add(Me.L2Box)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.LpBox)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.LtBox)
        Me.GroupBox2.Controls.Add(Me.L1Box)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 127)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox2.Size = New System.Drawing.Size(488, 109)
        Me.GroupBox2.TabIndex = 194
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Geometry (mm)"
        '
        'chkLgt0
        '
        Me.chkLgt0.AutoSize = True
        Me.chkLgt0.Location = New System.Drawing.Point(267, 50)
        Me.chkLgt0.Name = "chkLgt0"
        Me.chkLgt0.Size = New System.Drawing.Size(192, 19)
        Me.chkLgt0.TabIndex = 23
        Me.chkLgt0.Text = "Recommended Lgt0 (Eq 7.67)"
        Me.chkLgt0.UseVisualStyleBackColor = True
        '
        'SBox
        '
        Me.SBox.Location = New System.Drawing.Point(184, 77)
        Me.SBox.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.SBox.Name = "SBox"
        Me.SBox.Size = New System.Drawing.Size(75, 21)
        Me.SBox.TabIndex = 21
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(147, 53)
        Me.Label9.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(34, 15)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Lgt ="
        '
        'TBox
        '
        Me.TBox.Location = New System.Drawing.Point(320, 20)
        Me.TBox.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.TBox.Name = "TBox"
        Me.TBox.Size = New System.Drawing.Size(75, 21)
        Me.TBox.TabIndex = 19
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 53)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(31, 15)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "L2 ="
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(147, 80)
        Me.Label17.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(23, 15)
        Me.Label17.TabIndex = 15
        Me.Label17.Text = "s ="
        '
        'LgBox
        '
        Me.LgBox.Location = New System.Drawing.Point(49, 77)
        Me.LgBox.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.LgBox.Name = "LgBox"
        Me.LgBox.Size = New System.Drawing.Size(75, 21)
        Me.LgBox.TabIndex = 14
        '
        'L2Box
        '
        Me.L2Box.Location = New System.Drawing.Point(49, 50)
        Me.L2Box.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.L2Box.Name = "L2Box"
        Me.L2Box.Size = New System.Drawing.Size(75, 21)
        Me.L2Box.TabIndex = 13
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(144, 26)
        Me.Label18.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(31, 15)
        Me.Label18.TabIndex = 12
        Me.Label18.Text = "Lp ="
        '
        'LpBox
        '
        Me.LpBox.Location = New System.Drawing.Point(184, 23)
        Me.LpBox.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.LpBox.Name = "LpBox"
        Me.LpBox.Size = New System.Drawing.Size(75, 21)
        Me.LpBox.TabIndex = 11
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(283, 23)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(20, 15)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "t ="
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 80)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31, 15)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Lg ="
        '
        'LtBox
        '
        Me.LtBox.Location = New System.Drawing.Point(184, 50)
        Me.LtBox.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.LtBox.Name = "LtBox"
        Me.LtBox.Size = New System.Drawing.Size(75, 21)
        Me.LtBox.TabIndex = 8
        '
        'L1Box
        '
        Me.L1Box.Location = New System.Drawing.Point(49, 23)
        Me.L1Box.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.L1Box.Name = "L1Box"
        Me.L1Box.Size = New System.Drawing.Size(75, 21)
        Me.L1Box.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 28)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 15)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "L1 ="
        '
        'Sigy1Box
        '
        Me.Sigy1Box.Location = New System.Drawing.Point(74, 97)
        Me.Sigy1Box.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Sigy1Box.Name = "Sigy1Box"
        Me.Sigy1Box.Size = New System.Drawing.Size(60, 21)
        Me.Sigy1Box.TabIndex = 55
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(18, 125)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(38, 15)
        Me.Label15.TabIndex = 54
        Me.Label15.Text = "Tau ="
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(18, 100)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 15)
        Me.Label10.TabIndex = 53
        Me.Label10.Text = "Sigy ="
        '
        'btnPd
        '
        Me.btnPd.Location = New System.Drawing.Point(212, 147)
        Me.btnPd.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnPd.Name = "btnPd"
        Me.btnPd.Size = New System.Drawing.Size(62, 25)
        Me.btnPd.TabIndex = 52
        Me.btnPd.Text = "+/- pd"
        Me.btnPd.UseVisualStyleBackColor = True
        '
        'Sigy2Box
        '
        Me.Sigy2Box.Location = New System.Drawing.Point(144, 97)
        Me.Sigy2Box.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Sigy2Box.Name = "Sigy2Box"
        Me.Sigy2Box.Size = New System.Drawing.Size(60, 21)
        Me.Sigy2Box.TabIndex = 50
        '
        'Sigy3Box
        '
        Me.Sigy3Box.Location = New System.Drawing.Point(210, 97)
        Me.Sigy3Box.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Sigy3Box.Name = "Sigy3Box"
        Me.Sigy3Box.Size = New System.Drawing.Size(60, 21)
        Me.Sigy3Box.TabIndex = 49
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(18, 155)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(31, 15)
        Me.Label14.TabIndex = 41
        Me.Label14.Text = "pd ="
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(18, 74)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(41, 15)
        Me.Label11.TabIndex = 38
        Me.Label11.Text = "Sigx ="
        '
        'Tau1Box
        '
        Me.Tau1Box.Location = New System.Drawing.Point(74, 123)
        Me.Tau1Box.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Tau1Box.Name = "Tau1Box"
        Me.Tau1Box.Size = New System.Drawing.Size(60, 21)
        Me.Tau1Box.TabIndex = 31
        '
        'P2Box
        '
        Me.P2Box.Location = New System.Drawing.Point(144, 149)
        Me.P2Box.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.P2Box.Name = "P2Box"
        Me.P2Box.Size = New System.Drawing.Size(60, 21)
        Me.P2Box.TabIndex = 30
        '
        'Sigx2Box
        '
        Me.Sigx2Box.Location = New System.Drawing.Point(142, 71)
        Me.Sigx2Box.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Sigx2Box.Name = "Sigx2Box"
        Me.Sigx2Box.Size = New System.Drawing.Size(60, 21)
        Me.Sigx2Box.TabIndex = 29
        '
        'Tau2Box
        '
        Me.Tau2Box.Location = New System.Drawing.Point(144, 123)
        Me.Tau2Box.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Tau2Box.Name = "Tau2Box"
        Me.Tau2Box.Size = New System.Drawing.Size(60, 21)
        Me.Tau2Box.TabIndex = 28
        '
        'Sigx3Box
        '
        Me.Sigx3Box.Location = New System.Drawing.Point(210, 71)
        Me.Sigx3Box.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Sigx3Box.Name = "Sigx3Box"
        Me.Sigx3Box.Size = New System.Drawing.Size(60, 21)
        Me.Sigx3Box.TabIndex = 25
        '
        'Tau3Box
        '
        Me.Tau3Box.Location = New System.Drawing.Point(211, 122)
        Me.Tau3Box.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Tau3Box.Name = "Tau3Box"
        Me.Tau3Box.Size = New System.Drawing.Size(60, 21)
        Me.Tau3Box.TabIndex = 24
        '
        'Sigx1Box
        '
        Me.Sigx1Box.Location = New System.Drawing.Point(74, 71)
        Me.Sigx1Box.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Sigx1Box.Name = "Sigx1Box"
        Me.Sigx1Box.Size = New System.Drawing.Size(60, 21)
        Me.Sigx1Box.TabIndex = 23
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(204, 20)
        Me.Label31.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(35, 15)
        Me.Label31.TabIndex = 59
        Me.Label31.Text = "M3 ="
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.rbtSimp)
        Me.GroupBox1.Controls.Add(Me.chkPoint2)
        Me.GroupBox1.Controls.Add(Me.DiagramButton)
        Me.GroupBox1.Controls.Add(Me.rbtnBucklYield)
        Me.GroupBox1.Controls.Add(Me.rbtnYield)
        Me.GroupBox1.Controls.Add(Me.rbtBuckl)
        Me.GroupBox1.Controls.Add(Me.chkOptZ)
        Me.GroupBox1.Location = New System.Drawing.Point(298, 335)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox1.Size = New System.Drawing.Size(196, 196)
        Me.GroupBox1.TabIndex = 198
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Buckling/Section Scantling"
        '
        'rbtSimp
        '
        Me.rbtSimp.AutoSize = True
        Me.rbtSimp.Location = New System.Drawing.Point(17, 18)
        Me.rbtSimp.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.rbtSimp.Name = "rbtSimp"
        Me.rbtSimp.Size = New System.Drawing.Size(127, 19)
        Me.rbtSimp.TabIndex = 6
        Me.rbtSimp.TabStop = True
        Me.rbtSimp.Text = "DNV-RP simplified"
        Me.rbtSimp.UseVisualStyleBackColor = True
        '
        'chkPoint2
        '
        Me.chkPoint2.AutoSize = True
        Me.chkPoint2.Location = New System.Drawing.Point(17, 135)
        Me.chkPoint2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkPoint2.Name = "chkPoint2"
        Me.chkPoint2.Size = New System.Drawing.Size(90, 19)
        Me.chkPoint2.TabIndex = 5
        Me.chkPoint2.Text = "Only point 2"
        Me.chkPoint2.UseVisualStyleBackColor = True
        '
        'DiagramButton
        '
        Me.DiagramButton.Image = CType(resources.GetObject("btnZ.Image"), System.Drawing.Image)
        Me.DiagramButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.DiagramButton.Location = New System.Drawing.Point(15, 160)
        Me.DiagramButton.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DiagramButton.Name = "DiagramButton"
        Me.DiagramButton.Size = New System.Drawing.Size(115, 30)
        Me.DiagramButton.TabIndex = 4
        Me.DiagramButton.Text = "Diagram"
        Me.DiagramButton.UseVisualStyleBackColor = True
        '
        'rbtnBucklYield
        '
        Me.rbtnBucklYield.AutoSize = True
        Me.rbtnBucklYield.Location = New System.Drawing.Point(17, 85)
        Me.rbtnBucklYield.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.rbtnBucklYield.Name = "rbtnBucklYield"
        Me.rbtnBucklYield.Size = New System.Drawing.Size(130, 19)
        Me.rbtnBucklYield.TabIndex = 3
        Me.rbtnBucklYield.TabStop = True
        Me.rbtnBucklYield.Text = "DNV-OS + DNV-RP"
        Me.rbtnBucklYield.UseVisualStyleBackColor = True
        '
        'rbtnYield
        '
        Me.rbtnYield.AutoSize = True
        Me.rbtnYield.Location = New System.Drawing.Point(17, 60)
        Me.rbtnYield.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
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
        Me.rbtBuckl.Location = New System.Drawing.Point(17, 38)
        Me.rbtBuckl.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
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
        Me.chkOptZ.Location = New System.Drawing.Point(17, 110)
        Me.chkOptZ.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkOptZ.Name = "chkOptZ"
        Me.chkOptZ.Size = New System.Drawing.Size(89, 19)
        Me.chkOptZ.TabIndex = 0
        Me.chkOptZ.Text = "Optimize z*"
        Me.chkOptZ.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnCont)
        Me.GroupBox3.Controls.Add(Me.btnGirder)
        Me.GroupBox3.Controls.Add(Me.cboGirder)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 242)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox3.Size = New System.Drawing.Size(280, 86)
        Me.GroupBox3.TabIndex = 200
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Girder"
        '
        'btnCont
        '
        Me.btnCont.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCont.Location = New System.Drawing.Point(15, 49)
        Me.btnCont.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnCont.Name = "btnCont"
        Me.btnCont.Size = New System.Drawing.Size(101, 26)
        Me.btnCont.TabIndex = 196
        Me.btnCont.Text = "Cont/Sniped"
        Me.btnCont.UseVisualStyleBackColor = True
        '
        'btnGirder
        '
        Me.btnGirder.Image = CType(resources.GetObject("btnGirder.Image"), System.Drawing.Image)
        Me.btnGirder.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGirder.Location = New System.Drawing.Point(124, 50)
        Me.btnGirder.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnGirder.Name = "btnGirder"
        Me.btnGirder.Size = New System.Drawing.Size(99, 25)
        Me.btnGirder.TabIndex = 193
        Me.btnGirder.Text = "      Girder"
        Me.btnGirder.UseVisualStyleBackColor = True
        '
        'cboGirder
        '
        Me.cboGirder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGirder.FormattingEnabled = True
        Me.cboGirder.Location = New System.Drawing.Point(17, 21)
        Me.cboGirder.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cboGirder.Name = "cboGirder"
        Me.cboGirder.Size = New System.Drawing.Size(243, 23)
        Me.cboGirder.TabIndex = 194
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.chkContStiff)
        Me.GroupBox4.Controls.Add(Me.btnStiffener)
        Me.GroupBox4.Controls.Add(Me.cboStiffener)
        Me.GroupBox4.Location = New System.Drawing.Point(296, 242)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox4.Size = New System.Drawing.Size(201, 86)
        Me.GroupBox4.TabIndex = 201
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Stiffener"
        '
        'chkContStiff
        '
        Me.chkContStiff.AutoSize = True
        Me.chkContStiff.Location = New System.Drawing.Point(10, 54)
        Me.chkContStiff.Name = "chkContStiff"
        Me.chkContStiff.Size = New System.Drawing.Size(72, 19)
        Me.chkContStiff.TabIndex = 198
        Me.chkContStiff.Text = "Cont stiff"
        Me.chkContStiff.UseVisualStyleBackColor = True
        '
        'btnStiffener
        '
        Me.btnStiffener.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStiffener.Image = CType(resources.GetObject("btnStiffener.Image"), System.Drawing.Image)
        Me.btnStiffener.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnStiffener.Location = New System.Drawing.Point(89, 49)
        Me.btnStiffener.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnStiffener.Name = "btnStiffener"
        Me.btnStiffener.Size = New System.Drawing.Size(104, 26)
        Me.btnStiffener.TabIndex = 193
        Me.btnStiffener.Text = "      Stiffener"
        Me.btnStiffener.UseVisualStyleBackColor = True
        '
        'cboStiffener
        '
        Me.cboStiffener.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboStiffener.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStiffener.FormattingEnabled = True
        Me.cboStiffener.Location = New System.Drawing.Point(10, 20)
        Me.cboStiffener.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cboStiffener.Name = "cboStiffener"
        Me.cboStiffener.Size = New System.Drawing.Size(183, 23)
        Me.cboStiffener.TabIndex = 194
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.Label31)
        Me.GroupBox5.Controls.Add(Me.M3Box)
        Me.GroupBox5.Controls.Add(Me.Label30)
        Me.GroupBox5.Controls.Add(Me.M2Box)
        Me.GroupBox5.Controls.Add(Me.Label32)
        Me.GroupBox5.Controls.Add(Me.M1Box)
        Me.GroupBox5.Location = New System.Drawing.Point(11, 537)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(483, 50)
        Me.GroupBox5.TabIndex = 202
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Moment (kNm)"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(331, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(117, 30)
        Me.Label12.TabIndex = 65
        Me.Label12.Text = "M positive if tension " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in plate flange"
        '
        'M3Box
        '
        Me.M3Box.Location = New System.Drawing.Point(248, 17)
        Me.M3Box.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.M3Box.Name = "M3Box"
        Me.M3Box.Size = New System.Drawing.Size(59, 21)
        Me.M3Box.TabIndex = 64
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(110, 20)
        Me.Label30.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(35, 15)
        Me.Label30.TabIndex = 63
        Me.Label30.Text = "M2 ="
        '
        'M2Box
        '
        Me.M2Box.Location = New System.Drawing.Point(143, 17)
        Me.M2Box.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.M2Box.Name = "M2Box"
        Me.M2Box.Size = New System.Drawing.Size(49, 21)
        Me.M2Box.TabIndex = 62
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(7, 20)
        Me.Label32.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(35, 15)
        Me.Label32.TabIndex = 60
        Me.Label32.Text = "M1 ="
        '
        'M1Box
        '
        Me.M1Box.Location = New System.Drawing.Point(43, 17)
        Me.M1Box.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.M1Box.Name = "M1Box"
        Me.M1Box.Size = New System.Drawing.Size(59, 21)
        Me.M1Box.TabIndex = 59
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.txtfyk)
        Me.GroupBox6.Controls.Add(Me.lblfyk)
        Me.GroupBox6.Controls.Add(Me.cboMat)
        Me.GroupBox6.Location = New System.Drawing.Point(7, 68)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(489, 53)
        Me.GroupBox6.TabIndex = 203
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Plate Material (MPa)"
        '
        'txtfyk
        '
        Me.txtfyk.Location = New System.Drawing.Point(308, 22)
        Me.txtfyk.Name = "txtfyk"
        Me.txtfyk.Size = New System.Drawing.Size(55, 21)
        Me.txtfyk.TabIndex = 194
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label27)
        Me.GroupBox7.Controls.Add(Me.Label5)
        Me.GroupBox7.Controls.Add(Me.Label7)
        Me.GroupBox7.Controls.Add(Me.Label16)
        Me.GroupBox7.Controls.Add(Me.btnPd)
        Me.GroupBox7.Controls.Add(Me.Sigy1Box)
        Me.GroupBox7.Controls.Add(Me.Label14)
        Me.GroupBox7.Controls.Add(Me.Sigy3Box)
        Me.GroupBox7.Controls.Add(Me.P2Box)
        Me.GroupBox7.Controls.Add(Me.Sigy2Box)
        Me.GroupBox7.Controls.Add(Me.chkStress)
        Me.GroupBox7.Controls.Add(Me.Tau1Box)
        Me.GroupBox7.Controls.Add(Me.Tau3Box)
        Me.GroupBox7.Controls.Add(Me.Tau2Box)
        Me.GroupBox7.Controls.Add(Me.Label11)
        Me.GroupBox7.Controls.Add(Me.Sigx1Box)
        Me.GroupBox7.Controls.Add(Me.Sigx3Box)
        Me.GroupBox7.Controls.Add(Me.Sigx2Box)
        Me.GroupBox7.Controls.Add(Me.Label10)
        Me.GroupBox7.Controls.Add(Me.Label15)
        Me.GroupBox7.Location = New System.Drawing.Point(12, 334)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(278, 197)
        Me.GroupBox7.TabIndex = 204
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Stress Input (MPa)"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(18, 44)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(35, 15)
        Me.Label27.TabIndex = 59
        Me.Label27.Text = "Point"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(100, 43)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(14, 15)
        Me.Label5.TabIndex = 56
        Me.Label5.Text = "1"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(160, 44)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(14, 15)
        Me.Label7.TabIndex = 58
        Me.Label7.Text = "2"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(231, 43)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(14, 15)
        Me.Label16.TabIndex = 57
        Me.Label16.Text = "3"
        '
        'chkStress
        '
        Me.chkStress.AutoSize = True
        Me.chkStress.Location = New System.Drawing.Point(16, 20)
        Me.chkStress.Name = "chkStress"
        Me.chkStress.Size = New System.Drawing.Size(102, 19)
        Me.chkStress.TabIndex = 55
        Me.chkStress.Text = "Detailed input"
        Me.chkStress.UseVisualStyleBackColor = True
        '
        'frmDnvG
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.ClientSize = New System.Drawing.Size(509, 598)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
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
        Me.Name = "frmDnvG"
        Me.Text = "frmDnvG"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblfyk As Label
    Friend WithEvents cboMat As ComboBox
    Friend WithEvents txtId As TextBox
    Friend WithEvents txtProj As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents TBox As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents LgBox As TextBox
    Friend WithEvents L2Box As TextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents LpBox As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents LtBox As TextBox
    Friend WithEvents L1Box As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents SBox As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents btnPd As Button
    Friend WithEvents Sigy2Box As TextBox
    Friend WithEvents Sigy3Box As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Tau1Box As TextBox
    Friend WithEvents P2Box As TextBox
    Friend WithEvents Sigx2Box As TextBox
    Friend WithEvents Tau2Box As TextBox
    Friend WithEvents Sigx3Box As TextBox
    Friend WithEvents Tau3Box As TextBox
    Friend WithEvents Sigx1Box As TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents DiagramButton As Button
    Friend WithEvents rbtnBucklYield As RadioButton
    Friend WithEvents rbtnYield As RadioButton
    Friend WithEvents rbtBuckl As RadioButton
    Friend WithEvents chkOptZ As CheckBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents btnCont As Button
    Friend WithEvents btnGirder As Button
    Friend WithEvents cboGirder As ComboBox
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents btnStiffener As Button
    Friend WithEvents cboStiffener As ComboBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Sigy1Box As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents M3Box As TextBox
    Friend WithEvents Label30 As Label
    Friend WithEvents M2Box As TextBox
    Friend WithEvents Label32 As Label
    Friend WithEvents M1Box As TextBox
    Friend WithEvents chkContStiff As CheckBox
    Friend WithEvents chkLgt0 As CheckBox
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents txtfyk As TextBox
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents chkStress As CheckBox
    Friend WithEvents Label27 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents chkPoint2 As CheckBox
    Friend WithEvents Label12 As Label
    Friend WithEvents rbtSimp As RadioButton
End Class
