<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDnvGgird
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDnvGgird))
        Me.rbtnSniped = New System.Windows.Forms.RadioButton()
        Me.rbtnCont = New System.Windows.Forms.RadioButton()
        Me.chkGirdRec = New System.Windows.Forms.CheckBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.grpSnipe = New System.Windows.Forms.GroupBox()
        Me.nud26 = New System.Windows.Forms.NumericUpDown()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.grpCont = New System.Windows.Forms.GroupBox()
        Me.nud22 = New System.Windows.Forms.NumericUpDown()
        Me.nud21 = New System.Windows.Forms.NumericUpDown()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txt20 = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btmOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grpSnipe.SuspendLayout()
        CType(Me.nud26, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCont.SuspendLayout()
        CType(Me.nud22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nud21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'rbtnSniped
        '
        Me.rbtnSniped.AutoSize = True
        Me.rbtnSniped.Location = New System.Drawing.Point(173, 12)
        Me.rbtnSniped.Name = "rbtnSniped"
        Me.rbtnSniped.Size = New System.Drawing.Size(87, 17)
        Me.rbtnSniped.TabIndex = 201
        Me.rbtnSniped.Text = "Sniped girder"
        Me.rbtnSniped.UseVisualStyleBackColor = True
        '
        'rbtnCont
        '
        Me.rbtnCont.AutoSize = True
        Me.rbtnCont.Checked = True
        Me.rbtnCont.Location = New System.Drawing.Point(12, 12)
        Me.rbtnCont.Name = "rbtnCont"
        Me.rbtnCont.Size = New System.Drawing.Size(107, 17)
        Me.rbtnCont.TabIndex = 200
        Me.rbtnCont.TabStop = True
        Me.rbtnCont.Text = "Continuous girder"
        Me.rbtnCont.UseVisualStyleBackColor = True
        '
        'chkGirdRec
        '
        Me.chkGirdRec.AutoSize = True
        Me.chkGirdRec.Location = New System.Drawing.Point(22, 35)
        Me.chkGirdRec.Name = "chkGirdRec"
        Me.chkGirdRec.Size = New System.Drawing.Size(311, 17)
        Me.chkGirdRec.TabIndex = 196
        Me.chkGirdRec.Text = "Recommended value for moment factor and buckling length "
        Me.chkGirdRec.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.AutoCompleteCustomSource.AddRange(New String() {"A sniped stiffner is assumed to be buckli ng stiffener not taking part in the g" & _
                    "lobal strength.", "Moment factors for different boundary conditions are shown to the right, ref " & _
                    "to DNV OS C201"})
        Me.TextBox1.Location = New System.Drawing.Point(12, 252)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(350, 95)
        Me.TextBox1.TabIndex = 204
        Me.TextBox1.Text = "A sniped girder is assumed to be buckling stiffener not taking part in the global" & _
            " strength." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Moment factors for different boundary conditions are shown to the ri" & _
            "ght, ref to DNV OS C201"
        '
        'grpSnipe
        '
        Me.grpSnipe.Controls.Add(Me.nud26)
        Me.grpSnipe.Controls.Add(Me.Label32)
        Me.grpSnipe.Controls.Add(Me.Label31)
        Me.grpSnipe.Location = New System.Drawing.Point(12, 164)
        Me.grpSnipe.Name = "grpSnipe"
        Me.grpSnipe.Size = New System.Drawing.Size(350, 60)
        Me.grpSnipe.TabIndex = 203
        Me.grpSnipe.TabStop = False
        Me.grpSnipe.Text = "Sniped girder"
        '
        'nud26
        '
        Me.nud26.DecimalPlaces = 1
        Me.nud26.Location = New System.Drawing.Point(220, 19)
        Me.nud26.Maximum = New Decimal(New Integer() {40, 0, 0, 0})
        Me.nud26.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.nud26.Name = "nud26"
        Me.nud26.Size = New System.Drawing.Size(58, 20)
        Me.nud26.TabIndex = 200
        Me.nud26.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(139, 23)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(55, 13)
        Me.Label32.TabIndex = 198
        Me.Label32.Text = "km2 (field)"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(20, 23)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(78, 13)
        Me.Label31.TabIndex = 199
        Me.Label31.Text = "Moment factor "
        '
        'grpCont
        '
        Me.grpCont.Controls.Add(Me.nud22)
        Me.grpCont.Controls.Add(Me.nud21)
        Me.grpCont.Controls.Add(Me.Label24)
        Me.grpCont.Controls.Add(Me.Label26)
        Me.grpCont.Controls.Add(Me.Label25)
        Me.grpCont.Location = New System.Drawing.Point(12, 77)
        Me.grpCont.Name = "grpCont"
        Me.grpCont.Size = New System.Drawing.Size(344, 81)
        Me.grpCont.TabIndex = 202
        Me.grpCont.TabStop = False
        Me.grpCont.Text = "Continuous girder"
        '
        'nud22
        '
        Me.nud22.DecimalPlaces = 1
        Me.nud22.Location = New System.Drawing.Point(220, 47)
        Me.nud22.Maximum = New Decimal(New Integer() {40, 0, 0, 0})
        Me.nud22.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.nud22.Name = "nud22"
        Me.nud22.Size = New System.Drawing.Size(58, 20)
        Me.nud22.TabIndex = 33
        Me.nud22.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'nud21
        '
        Me.nud21.DecimalPlaces = 1
        Me.nud21.Location = New System.Drawing.Point(220, 23)
        Me.nud21.Maximum = New Decimal(New Integer() {40, 0, 0, 0})
        Me.nud21.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.nud21.Name = "nud21"
        Me.nud21.Size = New System.Drawing.Size(58, 20)
        Me.nud21.TabIndex = 32
        Me.nud21.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(134, 54)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(55, 13)
        Me.Label24.TabIndex = 29
        Me.Label24.Text = "km2 (field)"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(133, 27)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(71, 13)
        Me.Label26.TabIndex = 31
        Me.Label26.Text = "km1 (support)"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(14, 27)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(78, 13)
        Me.Label25.TabIndex = 30
        Me.Label25.Text = "Moment factor "
        '
        'txt20
        '
        Me.txt20.Location = New System.Drawing.Point(227, 58)
        Me.txt20.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txt20.Name = "txt20"
        Me.txt20.Size = New System.Drawing.Size(58, 20)
        Me.txt20.TabIndex = 24
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(19, 61)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(80, 13)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "Buckling length"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(141, 61)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(31, 13)
        Me.Label27.TabIndex = 23
        Me.Label27.Text = "Lk = "
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(368, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(524, 426)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 205
        Me.PictureBox1.TabStop = False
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
        Me.btmOk.Location = New System.Drawing.Point(12, 411)
        Me.btmOk.Name = "btmOk"
        Me.btmOk.Size = New System.Drawing.Size(88, 27)
        Me.btmOk.TabIndex = 207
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
        Me.btnCancel.Location = New System.Drawing.Point(113, 411)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(93, 27)
        Me.btnCancel.TabIndex = 206
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'frmDnvGgird
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.ClientSize = New System.Drawing.Size(897, 450)
        Me.Controls.Add(Me.btmOk)
        Me.Controls.Add(Me.chkGirdRec)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.txt20)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.rbtnSniped)
        Me.Controls.Add(Me.rbtnCont)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.grpSnipe)
        Me.Controls.Add(Me.grpCont)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDnvGgird"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Continuous/Sniped Girder"
        Me.grpSnipe.ResumeLayout(False)
        Me.grpSnipe.PerformLayout()
        CType(Me.nud26, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCont.ResumeLayout(False)
        Me.grpCont.PerformLayout()
        CType(Me.nud22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nud21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rbtnSniped As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnCont As System.Windows.Forms.RadioButton
    Friend WithEvents chkGirdRec As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents grpSnipe As System.Windows.Forms.GroupBox
    Friend WithEvents grpCont As System.Windows.Forms.GroupBox
    Friend WithEvents txt20 As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btmOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents nud26 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents nud22 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nud21 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label

End Class
