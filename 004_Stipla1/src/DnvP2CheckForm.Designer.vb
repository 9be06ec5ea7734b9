<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DnvP2CheckForm
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata tramite Progettazione Windows Form.  
    'Non modificarla tramite l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.SigxBBox = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.SigxABox = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ThicknessBox = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SpacingBox = New System.Windows.Forms.TextBox()
        Me.txtId = New System.Windows.Forms.TextBox()
        Me.txtProj = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.chkEpsilon = New System.Windows.Forms.CheckBox()
        Me.Material = New System.Windows.Forms.GroupBox()
        Me.FykBox = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cbomat = New System.Windows.Forms.ComboBox()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Material.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.SigxBBox)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.SigxABox)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Location = New System.Drawing.Point(14, 238)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.GroupBox2.Size = New System.Drawing.Size(355, 111)
        Me.GroupBox2.TabIndex = 196
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Stresses (MPa)"
        '
        'SigxBBox
        '
        Me.SigxBBox.Location = New System.Drawing.Point(83, 61)
        Me.SigxBBox.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.SigxBBox.Name = "SigxBBox"
        Me.SigxBBox.Size = New System.Drawing.Size(95, 21)
        Me.SigxBBox.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 66)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 15)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "SigxB ="
        '
        'SigxABox
        '
        Me.SigxABox.Location = New System.Drawing.Point(83, 23)
        Me.SigxABox.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.SigxABox.Name = "SigxABox"
        Me.SigxABox.Size = New System.Drawing.Size(95, 21)
        Me.SigxABox.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 27)
        Me.Label5.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 15)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "SigxA ="
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ThicknessBox)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.SpacingBox)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 128)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.GroupBox1.Size = New System.Drawing.Size(167, 104)
        Me.GroupBox1.TabIndex = 194
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Geometry (mm)"
        '
        'ThicknessBox
        '
        Me.ThicknessBox.Location = New System.Drawing.Point(82, 60)
        Me.ThicknessBox.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.ThicknessBox.Name = "ThicknessBox"
        Me.ThicknessBox.Size = New System.Drawing.Size(71, 21)
        Me.ThicknessBox.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(21, 66)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(20, 15)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "t ="
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 27)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(23, 15)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "s ="
        '
        'SpacingBox
        '
        Me.SpacingBox.Location = New System.Drawing.Point(82, 23)
        Me.SpacingBox.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.SpacingBox.Name = "SpacingBox"
        Me.SpacingBox.Size = New System.Drawing.Size(71, 21)
        Me.SpacingBox.TabIndex = 2
        '
        'txtId
        '
        Me.txtId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtId.Location = New System.Drawing.Point(84, 40)
        Me.txtId.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtId.Name = "txtId"
        Me.txtId.Size = New System.Drawing.Size(287, 21)
        Me.txtId.TabIndex = 193
        '
        'txtProj
        '
        Me.txtProj.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProj.Location = New System.Drawing.Point(84, 7)
        Me.txtProj.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtProj.Name = "txtProj"
        Me.txtProj.Size = New System.Drawing.Size(287, 21)
        Me.txtProj.TabIndex = 192
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 10)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 15)
        Me.Label1.TabIndex = 191
        Me.Label1.Text = "Project ="
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(13, 40)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(27, 15)
        Me.Label8.TabIndex = 188
        Me.Label8.Text = "Id ="
        '
        'chkEpsilon
        '
        Me.chkEpsilon.AutoSize = True
        Me.chkEpsilon.Location = New System.Drawing.Point(189, 155)
        Me.chkEpsilon.Name = "chkEpsilon"
        Me.chkEpsilon.Size = New System.Drawing.Size(167, 49)
        Me.chkEpsilon.TabIndex = 0
        Me.chkEpsilon.Text = "Increase epsilon based" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "on max stress (Ref" & Global.Microsoft.VisualBasic.ChrW(32) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "EN 1993-1-1" &
    ", ch 5.5.2 (9))"
        Me.chkEpsilon.UseVisualStyleBackColor = True
        '
        'Material
        '
        Me.Material.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Material.Controls.Add(Me.FykBox)
        Me.Material.Controls.Add(Me.Label11)
        Me.Material.Controls.Add(Me.cbomat)
        Me.Material.Location = New System.Drawing.Point(16, 67)
        Me.Material.Name = "Material"
        Me.Material.Size = New System.Drawing.Size(353, 55)
        Me.Material.TabIndex = 203
        Me.Material.TabStop = False
        Me.Material.Text = "Plate Material (MPa)"
        '
        'FykBox
        '
        Me.FykBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FykBox.Location = New System.Drawing.Point(232, 20)
        Me.FykBox.Name = "FykBox"
        Me.FykBox.Size = New System.Drawing.Size(90, 21)
        Me.FykBox.TabIndex = 189
        Me.FykBox.Tag = "1"
        Me.FykBox.Text = "test"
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
        'cbomat
        '
        Me.cbomat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbomat.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbomat.FormattingEnabled = True
        Me.cbomat.Location = New System.Drawing.Point(13, 20)
        Me.cbomat.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cbomat.Name = "cbomat"
        Me.cbomat.Size = New System.Drawing.Size(159, 23)
        Me.cbomat.TabIndex = 175
        '
        'DnvP2CheckForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.ClientSize = New System.Drawing.Size(375, 364)
        Me.Controls.Add(Me.Material)
        Me.Controls.Add(Me.chkEpsilon)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtId)
        Me.Controls.Add(Me.txtProj)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label8)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "DnvP2CheckForm"
        Me.Text = "frmDnvP2"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Material.ResumeLayout(False)
        Me.Material.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents SigxBBox As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents SigxABox As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents ThicknessBox As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents SpacingBox As TextBox
    Friend WithEvents txtId As TextBox
    Friend WithEvents txtProj As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents chkEpsilon As CheckBox
    Friend WithEvents Material As GroupBox
    Friend WithEvents FykBox As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents cbomat As ComboBox
End Class
