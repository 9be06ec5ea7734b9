<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetupStipla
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetupStipla))
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.txtCvmLRFD = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtgm = New System.Windows.Forms.TextBox()
        Me.txtCvmWSD = New System.Windows.Forms.TextBox()
        Me.rbtnLRFD = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.RbtnWSD = New System.Windows.Forms.RadioButton()
        Me.txtn0Basic = New System.Windows.Forms.TextBox()
        Me.btnMaterial = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.rbtnStiff1 = New System.Windows.Forms.RadioButton()
        Me.rbtnStiff3 = New System.Windows.Forms.RadioButton()
        Me.rbtnStiff2 = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbtnGirdMethod2 = New System.Windows.Forms.RadioButton()
        Me.rbtnGirdMethod1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.chkWeb2 = New System.Windows.Forms.CheckBox()
        Me.chkWeb1 = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtMomred = New System.Windows.Forms.TextBox()
        Me.chkShear = New System.Windows.Forms.CheckBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.chkShearStiff = New System.Windows.Forms.CheckBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.rbtnFix2 = New System.Windows.Forms.RadioButton()
        Me.rbtnFix1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.rbtnGird3 = New System.Windows.Forms.RadioButton()
        Me.rbtnGird1 = New System.Windows.Forms.RadioButton()
        Me.rbtnGird2 = New System.Windows.Forms.RadioButton()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox16
        '
        Me.GroupBox16.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox16.Controls.Add(Me.txtCvmLRFD)
        Me.GroupBox16.Controls.Add(Me.Label4)
        Me.GroupBox16.Controls.Add(Me.Label3)
        Me.GroupBox16.Controls.Add(Me.Label25)
        Me.GroupBox16.Controls.Add(Me.txtgm)
        Me.GroupBox16.Controls.Add(Me.txtCvmWSD)
        Me.GroupBox16.Controls.Add(Me.rbtnLRFD)
        Me.GroupBox16.Controls.Add(Me.Label2)
        Me.GroupBox16.Controls.Add(Me.RbtnWSD)
        Me.GroupBox16.Controls.Add(Me.txtn0Basic)
        Me.GroupBox16.Location = New System.Drawing.Point(11, 1)
        Me.GroupBox16.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox16.Size = New System.Drawing.Size(286, 180)
        Me.GroupBox16.TabIndex = 154
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Safety format"
        '
        'txtCvmLRFD
        '
        Me.txtCvmLRFD.Location = New System.Drawing.Point(187, 67)
        Me.txtCvmLRFD.Margin = New System.Windows.Forms.Padding(2)
        Me.txtCvmLRFD.Name = "txtCvmLRFD"
        Me.txtCvmLRFD.Size = New System.Drawing.Size(72, 21)
        Me.txtCvmLRFD.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 67)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(167, 15)
        Me.Label4.TabIndex = 158
        Me.Label4.Text = "Allowable Yield criteria Cvm ="
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 117)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(140, 15)
        Me.Label3.TabIndex = 157
        Me.Label3.Text = "Basic Usage Factor n0 ="
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(6, 42)
        Me.Label25.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(140, 15)
        Me.Label25.TabIndex = 154
        Me.Label25.Text = "Partial safety factor gm ="
        '
        'txtgm
        '
        Me.txtgm.Location = New System.Drawing.Point(187, 39)
        Me.txtgm.Margin = New System.Windows.Forms.Padding(2)
        Me.txtgm.Name = "txtgm"
        Me.txtgm.Size = New System.Drawing.Size(72, 21)
        Me.txtgm.TabIndex = 1
        '
        'txtCvmWSD
        '
        Me.txtCvmWSD.Location = New System.Drawing.Point(187, 148)
        Me.txtCvmWSD.Margin = New System.Windows.Forms.Padding(2)
        Me.txtCvmWSD.Name = "txtCvmWSD"
        Me.txtCvmWSD.Size = New System.Drawing.Size(72, 21)
        Me.txtCvmWSD.TabIndex = 4
        '
        'rbtnLRFD
        '
        Me.rbtnLRFD.AutoSize = True
        Me.rbtnLRFD.Location = New System.Drawing.Point(10, 18)
        Me.rbtnLRFD.Margin = New System.Windows.Forms.Padding(2)
        Me.rbtnLRFD.Name = "rbtnLRFD"
        Me.rbtnLRFD.Size = New System.Drawing.Size(57, 19)
        Me.rbtnLRFD.TabIndex = 154
        Me.rbtnLRFD.TabStop = True
        Me.rbtnLRFD.Text = "LRFD"
        Me.rbtnLRFD.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 151)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(167, 15)
        Me.Label2.TabIndex = 154
        Me.Label2.Text = "Allowable Yield criteria Cvm ="
        '
        'RbtnWSD
        '
        Me.RbtnWSD.AutoSize = True
        Me.RbtnWSD.Location = New System.Drawing.Point(9, 95)
        Me.RbtnWSD.Margin = New System.Windows.Forms.Padding(2)
        Me.RbtnWSD.Name = "RbtnWSD"
        Me.RbtnWSD.Size = New System.Drawing.Size(53, 19)
        Me.RbtnWSD.TabIndex = 155
        Me.RbtnWSD.TabStop = True
        Me.RbtnWSD.Text = "WSD"
        Me.RbtnWSD.UseVisualStyleBackColor = True
        '
        'txtn0Basic
        '
        Me.txtn0Basic.Location = New System.Drawing.Point(187, 117)
        Me.txtn0Basic.Margin = New System.Windows.Forms.Padding(2)
        Me.txtn0Basic.Name = "txtn0Basic"
        Me.txtn0Basic.Size = New System.Drawing.Size(72, 21)
        Me.txtn0Basic.TabIndex = 3
        '
        'btnMaterial
        '
        Me.btnMaterial.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.btnMaterial.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMaterial.Image = CType(resources.GetObject("btnMaterial.Image"), System.Drawing.Image)
        Me.btnMaterial.Location = New System.Drawing.Point(287, 58)
        Me.btnMaterial.Margin = New System.Windows.Forms.Padding(2)
        Me.btnMaterial.Name = "btnMaterial"
        Me.btnMaterial.Size = New System.Drawing.Size(26, 26)
        Me.btnMaterial.TabIndex = 125
        Me.btnMaterial.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackColor = System.Drawing.SystemColors.Window
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(214, 424)
        Me.Button1.Margin = New System.Windows.Forms.Padding(2)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(166, 33)
        Me.Button1.TabIndex = 159
        Me.Button1.Text = " Save as Default"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOK.AutoSize = True
        Me.btnOK.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOK.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOK.Location = New System.Drawing.Point(7, 424)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(2)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(88, 34)
        Me.btnOK.TabIndex = 158
        Me.btnOK.Text = " OK"
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.AutoSize = True
        Me.btnCancel.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(102, 424)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(105, 33)
        Me.btnCancel.TabIndex = 157
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.rbtnStiff1)
        Me.GroupBox1.Controls.Add(Me.rbtnStiff3)
        Me.GroupBox1.Controls.Add(Me.rbtnStiff2)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 188)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(286, 103)
        Me.GroupBox1.TabIndex = 160
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Stiffener - Shear capacity model   (RP ch 6.2.2)"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Button2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(225, 45)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(26, 26)
        Me.Button2.TabIndex = 126
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button2.UseVisualStyleBackColor = False
        '
        'rbtnStiff1
        '
        Me.rbtnStiff1.AutoSize = True
        Me.rbtnStiff1.Location = New System.Drawing.Point(7, 20)
        Me.rbtnStiff1.Name = "rbtnStiff1"
        Me.rbtnStiff1.Size = New System.Drawing.Size(110, 19)
        Me.rbtnStiff1.TabIndex = 0
        Me.rbtnStiff1.TabStop = True
        Me.rbtnStiff1.Text = "No tension field"
        Me.rbtnStiff1.UseVisualStyleBackColor = True
        '
        'rbtnStiff3
        '
        Me.rbtnStiff3.AutoSize = True
        Me.rbtnStiff3.Location = New System.Drawing.Point(6, 70)
        Me.rbtnStiff3.Name = "rbtnStiff3"
        Me.rbtnStiff3.Size = New System.Drawing.Size(197, 19)
        Me.rbtnStiff3.TabIndex = 2
        Me.rbtnStiff3.TabStop = True
        Me.rbtnStiff3.Text = "External anchored  tension field"
        Me.rbtnStiff3.UseVisualStyleBackColor = True
        '
        'rbtnStiff2
        '
        Me.rbtnStiff2.AutoSize = True
        Me.rbtnStiff2.Location = New System.Drawing.Point(6, 45)
        Me.rbtnStiff2.Name = "rbtnStiff2"
        Me.rbtnStiff2.Size = New System.Drawing.Size(190, 19)
        Me.rbtnStiff2.TabIndex = 1
        Me.rbtnStiff2.TabStop = True
        Me.rbtnStiff2.Text = "Internal anchored tension field"
        Me.rbtnStiff2.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbtnGirdMethod2)
        Me.GroupBox2.Controls.Add(Me.rbtnGirdMethod1)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 143)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(349, 75)
        Me.GroupBox2.TabIndex = 161
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Effective width for Girders (ch 7.10)"
        '
        'rbtnGirdMethod2
        '
        Me.rbtnGirdMethod2.AutoSize = True
        Me.rbtnGirdMethod2.Location = New System.Drawing.Point(12, 50)
        Me.rbtnGirdMethod2.Name = "rbtnGirdMethod2"
        Me.rbtnGirdMethod2.Size = New System.Drawing.Size(321, 19)
        Me.rbtnGirdMethod2.TabIndex = 1
        Me.rbtnGirdMethod2.TabStop = True
        Me.rbtnGirdMethod2.Text = "Method 2 (Stiff plate is not effective against Sigy stress)"
        Me.rbtnGirdMethod2.UseVisualStyleBackColor = True
        '
        'rbtnGirdMethod1
        '
        Me.rbtnGirdMethod1.AutoSize = True
        Me.rbtnGirdMethod1.Location = New System.Drawing.Point(12, 23)
        Me.rbtnGirdMethod1.Name = "rbtnGirdMethod1"
        Me.rbtnGirdMethod1.Size = New System.Drawing.Size(301, 19)
        Me.rbtnGirdMethod1.TabIndex = 0
        Me.rbtnGirdMethod1.TabStop = True
        Me.rbtnGirdMethod1.Text = "Method 1 (Stiff plate is effective against Sigy stress)"
        Me.rbtnGirdMethod1.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.GroupBox9)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.txtMomred)
        Me.GroupBox3.Controls.Add(Me.chkShear)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 218)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(349, 151)
        Me.GroupBox3.TabIndex = 162
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Girder"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.chkWeb2)
        Me.GroupBox9.Controls.Add(Me.chkWeb1)
        Me.GroupBox9.Location = New System.Drawing.Point(12, 64)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(329, 77)
        Me.GroupBox9.TabIndex = 9
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Web in section class 4"
        '
        'chkWeb2
        '
        Me.chkWeb2.AutoSize = True
        Me.chkWeb2.Location = New System.Drawing.Point(10, 45)
        Me.chkWeb2.Name = "chkWeb2"
        Me.chkWeb2.Size = New System.Drawing.Size(242, 19)
        Me.chkWeb2.TabIndex = 1
        Me.chkWeb2.Text = "Web has local strengthening (ref ch 7.1)"
        Me.chkWeb2.UseVisualStyleBackColor = True
        '
        'chkWeb1
        '
        Me.chkWeb1.AutoSize = True
        Me.chkWeb1.Location = New System.Drawing.Point(10, 20)
        Me.chkWeb1.Name = "chkWeb1"
        Me.chkWeb1.Size = New System.Drawing.Size(211, 19)
        Me.chkWeb1.TabIndex = 9
        Me.chkWeb1.Text = "Calc eff web area acc to Eurocode"
        Me.chkWeb1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(220, 15)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Moment reductiom factor (ch 7.7.3) k = "
        '
        'txtMomred
        '
        Me.txtMomred.Location = New System.Drawing.Point(232, 37)
        Me.txtMomred.Name = "txtMomred"
        Me.txtMomred.Size = New System.Drawing.Size(53, 21)
        Me.txtMomred.TabIndex = 3
        '
        'chkShear
        '
        Me.chkShear.AutoSize = True
        Me.chkShear.Location = New System.Drawing.Point(10, 18)
        Me.chkShear.Name = "chkShear"
        Me.chkShear.Size = New System.Drawing.Size(200, 19)
        Me.chkShear.TabIndex = 1
        Me.chkShear.Text = "Consider Vsd/Vrd > 0.5 (ch 7.12)"
        Me.chkShear.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.chkShearStiff)
        Me.GroupBox8.Location = New System.Drawing.Point(12, 299)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(285, 43)
        Me.GroupBox8.TabIndex = 166
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Stiffener"
        '
        'chkShearStiff
        '
        Me.chkShearStiff.AutoSize = True
        Me.chkShearStiff.Location = New System.Drawing.Point(6, 18)
        Me.chkShearStiff.Name = "chkShearStiff"
        Me.chkShearStiff.Size = New System.Drawing.Size(149, 19)
        Me.chkShearStiff.TabIndex = 2
        Me.chkShearStiff.Text = "Consider Vsd/Vrd > 0.5"
        Me.chkShearStiff.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.rbtnFix2)
        Me.GroupBox7.Controls.Add(Me.rbtnFix1)
        Me.GroupBox7.Location = New System.Drawing.Point(9, 348)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(288, 70)
        Me.GroupBox7.TabIndex = 165
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Fixation factor for the plate (OS Ch2 Sec4 [3.3.1] )"
        '
        'rbtnFix2
        '
        Me.rbtnFix2.AutoSize = True
        Me.rbtnFix2.Location = New System.Drawing.Point(8, 45)
        Me.rbtnFix2.Name = "rbtnFix2"
        Me.rbtnFix2.Size = New System.Drawing.Size(120, 19)
        Me.rbtnFix2.TabIndex = 2
        Me.rbtnFix2.TabStop = True
        Me.rbtnFix2.Text = "Simply supported"
        Me.rbtnFix2.UseVisualStyleBackColor = True
        '
        'rbtnFix1
        '
        Me.rbtnFix1.AutoSize = True
        Me.rbtnFix1.Location = New System.Drawing.Point(9, 20)
        Me.rbtnFix1.Name = "rbtnFix1"
        Me.rbtnFix1.Size = New System.Drawing.Size(125, 19)
        Me.rbtnFix1.TabIndex = 1
        Me.rbtnFix1.TabStop = True
        Me.rbtnFix1.Text = "Clamped (normal)"
        Me.rbtnFix1.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.GroupBox6)
        Me.GroupBox5.Controls.Add(Me.GroupBox2)
        Me.GroupBox5.Controls.Add(Me.GroupBox3)
        Me.GroupBox5.Location = New System.Drawing.Point(305, 2)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(367, 417)
        Me.GroupBox5.TabIndex = 164
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Girder"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.rbtnGird3)
        Me.GroupBox6.Controls.Add(Me.rbtnGird1)
        Me.GroupBox6.Controls.Add(Me.rbtnGird2)
        Me.GroupBox6.Controls.Add(Me.btnMaterial)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 22)
        Me.GroupBox6.Margin = New System.Windows.Forms.Padding(5)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(349, 113)
        Me.GroupBox6.TabIndex = 161
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Shear capacity model for Girders  (ch 6.2.2.)"
        '
        'rbtnGird3
        '
        Me.rbtnGird3.AutoSize = True
        Me.rbtnGird3.Location = New System.Drawing.Point(12, 80)
        Me.rbtnGird3.Name = "rbtnGird3"
        Me.rbtnGird3.Size = New System.Drawing.Size(194, 19)
        Me.rbtnGird3.TabIndex = 5
        Me.rbtnGird3.TabStop = True
        Me.rbtnGird3.Text = "External anchored tension field"
        Me.rbtnGird3.UseVisualStyleBackColor = True
        '
        'rbtnGird1
        '
        Me.rbtnGird1.AutoSize = True
        Me.rbtnGird1.Location = New System.Drawing.Point(13, 30)
        Me.rbtnGird1.Name = "rbtnGird1"
        Me.rbtnGird1.Size = New System.Drawing.Size(110, 19)
        Me.rbtnGird1.TabIndex = 3
        Me.rbtnGird1.TabStop = True
        Me.rbtnGird1.Text = "No tension field"
        Me.rbtnGird1.UseVisualStyleBackColor = True
        '
        'rbtnGird2
        '
        Me.rbtnGird2.AutoSize = True
        Me.rbtnGird2.Location = New System.Drawing.Point(12, 55)
        Me.rbtnGird2.Name = "rbtnGird2"
        Me.rbtnGird2.Size = New System.Drawing.Size(190, 19)
        Me.rbtnGird2.TabIndex = 4
        Me.rbtnGird2.TabStop = True
        Me.rbtnGird2.Text = "Internal anchored tension field"
        Me.rbtnGird2.UseVisualStyleBackColor = True
        '
        'frmSetupStipla
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(677, 463)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox16)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetupStipla"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Stipla Setting"
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox16 As GroupBox
    Friend WithEvents btnMaterial As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents txtn0Basic As TextBox
    Friend WithEvents RbtnWSD As RadioButton
    Friend WithEvents rbtnLRFD As RadioButton
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents rbtnStiff3 As RadioButton
    Friend WithEvents rbtnStiff2 As RadioButton
    Friend WithEvents rbtnStiff1 As RadioButton
    Friend WithEvents Button2 As Button
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents rbtnGirdMethod2 As RadioButton
    Friend WithEvents rbtnGirdMethod1 As RadioButton
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents chkShear As CheckBox
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents rbtnGird3 As RadioButton
    Friend WithEvents rbtnGird1 As RadioButton
    Friend WithEvents rbtnGird2 As RadioButton
    Friend WithEvents txtMomred As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents txtCvmWSD As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtgm As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtCvmLRFD As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents rbtnFix2 As RadioButton
    Friend WithEvents rbtnFix1 As RadioButton
    Friend WithEvents GroupBox8 As GroupBox
    Friend WithEvents chkShearStiff As CheckBox
    Friend WithEvents GroupBox9 As GroupBox
    Friend WithEvents chkWeb2 As CheckBox
    Friend WithEvents chkWeb1 As CheckBox
End Class
