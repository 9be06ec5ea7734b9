<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDnvP1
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
        Me.cboMat = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtProj = New System.Windows.Forms.TextBox()
        Me.txtId = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txt12 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt11 = New System.Windows.Forms.TextBox()
        Me.txt10 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.txt26 = New System.Windows.Forms.TextBox()
        Me.lbl31 = New System.Windows.Forms.Label()
        Me.txt25 = New System.Windows.Forms.TextBox()
        Me.lbl30 = New System.Windows.Forms.Label()
        Me.txt24 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txt23 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txt22 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txt21 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txt20 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Material = New System.Windows.Forms.GroupBox()
        Me.txtfyk = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Material.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboMat
        '
        Me.cboMat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMat.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMat.FormattingEnabled = True
        Me.cboMat.Location = New System.Drawing.Point(13, 20)
        Me.cboMat.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cboMat.Name = "cboMat"
        Me.cboMat.Size = New System.Drawing.Size(159, 23)
        Me.cboMat.TabIndex = 175
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(13, 48)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(27, 15)
        Me.Label8.TabIndex = 174
        Me.Label8.Text = "Id ="
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 22)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 15)
        Me.Label1.TabIndex = 177
        Me.Label1.Text = "Project ="
        '
        'txtProj
        '
        Me.txtProj.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProj.Location = New System.Drawing.Point(74, 19)
        Me.txtProj.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtProj.Name = "txtProj"
        Me.txtProj.Size = New System.Drawing.Size(291, 21)
        Me.txtProj.TabIndex = 178
        '
        'txtId
        '
        Me.txtId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtId.Location = New System.Drawing.Point(74, 48)
        Me.txtId.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtId.Name = "txtId"
        Me.txtId.Size = New System.Drawing.Size(291, 21)
        Me.txtId.TabIndex = 179
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txt12)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txt11)
        Me.GroupBox1.Controls.Add(Me.txt10)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 141)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox1.Size = New System.Drawing.Size(153, 119)
        Me.GroupBox1.TabIndex = 180
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Geometry (mm)"
        '
        'txt12
        '
        Me.txt12.Location = New System.Drawing.Point(72, 84)
        Me.txt12.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txt12.Name = "txt12"
        Me.txt12.Size = New System.Drawing.Size(73, 21)
        Me.txt12.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(19, 88)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(20, 15)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "t ="
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(18, 54)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(23, 15)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "s ="
        '
        'txt11
        '
        Me.txt11.Location = New System.Drawing.Point(71, 51)
        Me.txt11.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txt11.Name = "txt11"
        Me.txt11.Size = New System.Drawing.Size(74, 21)
        Me.txt11.TabIndex = 2
        '
        'txt10
        '
        Me.txt10.Location = New System.Drawing.Point(72, 21)
        Me.txt10.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txt10.Name = "txt10"
        Me.txt10.Size = New System.Drawing.Size(73, 21)
        Me.txt10.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(18, 24)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 15)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "L ="
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.TextBox1)
        Me.GroupBox2.Controls.Add(Me.txt26)
        Me.GroupBox2.Controls.Add(Me.lbl31)
        Me.GroupBox2.Controls.Add(Me.txt25)
        Me.GroupBox2.Controls.Add(Me.lbl30)
        Me.GroupBox2.Controls.Add(Me.txt24)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.txt23)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txt22)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.txt21)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.txt20)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Location = New System.Drawing.Point(13, 266)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox2.Size = New System.Drawing.Size(351, 172)
        Me.GroupBox2.TabIndex = 187
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Stresses (MPa)"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(184, 117)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(156, 43)
        Me.TextBox1.TabIndex = 18
        Me.TextBox1.Text = "Note: 10 m waterpressure is about 0.10 MPa"
        '
        'txt26
        '
        Me.txt26.Location = New System.Drawing.Point(239, 84)
        Me.txt26.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txt26.Name = "txt26"
        Me.txt26.Size = New System.Drawing.Size(82, 21)
        Me.txt26.TabIndex = 17
        '
        'lbl31
        '
        Me.lbl31.AutoSize = True
        Me.lbl31.Location = New System.Drawing.Point(183, 87)
        Me.lbl31.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl31.Name = "lbl31"
        Me.lbl31.Size = New System.Drawing.Size(39, 15)
        Me.lbl31.TabIndex = 16
        Me.lbl31.Text = "pdC ="
        '
        'txt25
        '
        Me.txt25.Location = New System.Drawing.Point(238, 51)
        Me.txt25.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txt25.Name = "txt25"
        Me.txt25.Size = New System.Drawing.Size(82, 21)
        Me.txt25.TabIndex = 15
        '
        'lbl30
        '
        Me.lbl30.AutoSize = True
        Me.lbl30.Location = New System.Drawing.Point(184, 54)
        Me.lbl30.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl30.Name = "lbl30"
        Me.lbl30.Size = New System.Drawing.Size(38, 15)
        Me.lbl30.TabIndex = 14
        Me.lbl30.Text = "pdA ="
        '
        'txt24
        '
        Me.txt24.Location = New System.Drawing.Point(238, 20)
        Me.txt24.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txt24.Name = "txt24"
        Me.txt24.Size = New System.Drawing.Size(82, 21)
        Me.txt24.TabIndex = 10
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(181, 23)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(38, 15)
        Me.Label12.TabIndex = 9
        Me.Label12.Text = "Tau ="
        '
        'txt23
        '
        Me.txt23.Location = New System.Drawing.Point(71, 117)
        Me.txt23.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txt23.Name = "txt23"
        Me.txt23.Size = New System.Drawing.Size(82, 21)
        Me.txt23.TabIndex = 8
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(14, 120)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 15)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "SigyC ="
        '
        'txt22
        '
        Me.txt22.Location = New System.Drawing.Point(71, 83)
        Me.txt22.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txt22.Name = "txt22"
        Me.txt22.Size = New System.Drawing.Size(82, 21)
        Me.txt22.TabIndex = 6
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(14, 87)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(47, 15)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "SigyA ="
        '
        'txt21
        '
        Me.txt21.Location = New System.Drawing.Point(71, 53)
        Me.txt21.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txt21.Name = "txt21"
        Me.txt21.Size = New System.Drawing.Size(82, 21)
        Me.txt21.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(14, 57)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 15)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "SigxB ="
        '
        'txt20
        '
        Me.txt20.Location = New System.Drawing.Point(71, 20)
        Me.txt20.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txt20.Name = "txt20"
        Me.txt20.Size = New System.Drawing.Size(82, 21)
        Me.txt20.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(14, 23)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 15)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "SigxA ="
        '
        'Material
        '
        Me.Material.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Material.Controls.Add(Me.txtfyk)
        Me.Material.Controls.Add(Me.Label11)
        Me.Material.Controls.Add(Me.cboMat)
        Me.Material.Location = New System.Drawing.Point(12, 75)
        Me.Material.Name = "Material"
        Me.Material.Size = New System.Drawing.Size(353, 60)
        Me.Material.TabIndex = 202
        Me.Material.TabStop = False
        Me.Material.Text = "Plate Material (MPa)"
        '
        'txtfyk
        '
        Me.txtfyk.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtfyk.Location = New System.Drawing.Point(232, 20)
        Me.txtfyk.Name = "txtfyk"
        Me.txtfyk.Size = New System.Drawing.Size(90, 21)
        Me.txtfyk.TabIndex = 189
        Me.txtfyk.Tag = "1"
        Me.txtfyk.Text = "test"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(196, 22)
        Me.Label11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(31, 15)
        Me.Label11.TabIndex = 186
        Me.Label11.Text = "fyk ="
        '
        'frmDnvP1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.ClientSize = New System.Drawing.Size(374, 449)
        Me.ControlBox = False
        Me.Controls.Add(Me.Material)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtId)
        Me.Controls.Add(Me.txtProj)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label8)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "frmDnvP1"
        Me.Text = "frmDnvrp1"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Material.ResumeLayout(False)
        Me.Material.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboMat As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtProj As System.Windows.Forms.TextBox
    Friend WithEvents txtId As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txt10 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txt12 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txt11 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txt24 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txt23 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txt22 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txt21 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txt20 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txt26 As System.Windows.Forms.TextBox
    Friend WithEvents lbl31 As System.Windows.Forms.Label
    Friend WithEvents txt25 As System.Windows.Forms.TextBox
    Friend WithEvents lbl30 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Material As System.Windows.Forms.GroupBox
    Friend WithEvents txtfyk As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
End Class
