<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDnvPSstiff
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDnvPSstiff))
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.rbtnCont = New System.Windows.Forms.RadioButton()
        Me.rbtnSniped = New System.Windows.Forms.RadioButton()
        Me.grpCont = New System.Windows.Forms.GroupBox()
        Me.Mc2Numeric = New System.Windows.Forms.NumericUpDown()
        Me.Mc1Numeric = New System.Windows.Forms.NumericUpDown()
        Me.LkTextBox = New System.Windows.Forms.TextBox()
        Me.chkStiffRec = New System.Windows.Forms.CheckBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.grpSnipe = New System.Windows.Forms.GroupBox()
        Me.Ms2Numeric = New System.Windows.Forms.NumericUpDown()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.grbStiff = New System.Windows.Forms.GroupBox()
        Me.rbtnLong = New System.Windows.Forms.RadioButton()
        Me.chkStiffCheck = New System.Windows.Forms.CheckBox()
        Me.rbtnTrans = New System.Windows.Forms.RadioButton()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.grpCont.SuspendLayout()
        CType(Me.Mc2Numeric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Mc1Numeric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSnipe.SuspendLayout()
        CType(Me.Ms2Numeric, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbStiff.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(128, 23)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(71, 13)
        Me.Label26.TabIndex = 22
        Me.Label26.Text = "km1 (support)"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(8, 21)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(78, 13)
        Me.Label25.TabIndex = 2
        Me.Label25.Text = "Moment factor "
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(129, 50)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(55, 13)
        Me.Label24.TabIndex = 1
        Me.Label24.Text = "km2 (field)"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(12, 58)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(110, 13)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "Buckling length - Lk ="
        '
        'OkButton
        '
        Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.OkButton.AutoSize = True
        Me.OkButton.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OkButton.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OkButton.Image = CType(resources.GetObject("btmOk.Image"), System.Drawing.Image)
        Me.OkButton.Location = New System.Drawing.Point(28, 411)
        Me.OkButton.Name = "OkButton"
        Me.OkButton.Size = New System.Drawing.Size(88, 27)
        Me.OkButton.TabIndex = 192
        Me.OkButton.Text = " OK"
        Me.OkButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.OkButton.UseVisualStyleBackColor = False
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
        Me.btnCancel.Location = New System.Drawing.Point(129, 411)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(93, 27)
        Me.btnCancel.TabIndex = 191
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'rbtnCont
        '
        Me.rbtnCont.AutoSize = True
        Me.rbtnCont.Checked = True
        Me.rbtnCont.Location = New System.Drawing.Point(12, 12)
        Me.rbtnCont.Name = "rbtnCont"
        Me.rbtnCont.Size = New System.Drawing.Size(118, 17)
        Me.rbtnCont.TabIndex = 193
        Me.rbtnCont.TabStop = True
        Me.rbtnCont.Text = "Continuous stiffener"
        Me.rbtnCont.UseVisualStyleBackColor = True
        '
        'rbtnSniped
        '
        Me.rbtnSniped.AutoSize = True
        Me.rbtnSniped.Location = New System.Drawing.Point(173, 12)
        Me.rbtnSniped.Name = "rbtnSniped"
        Me.rbtnSniped.Size = New System.Drawing.Size(98, 17)
        Me.rbtnSniped.TabIndex = 195
        Me.rbtnSniped.Text = "Sniped stiffener"
        Me.rbtnSniped.UseVisualStyleBackColor = True
        '
        'grpCont
        '
        Me.grpCont.Controls.Add(Me.Mc2Numeric)
        Me.grpCont.Controls.Add(Me.Mc1Numeric)
        Me.grpCont.Controls.Add(Me.Label24)
        Me.grpCont.Controls.Add(Me.Label26)
        Me.grpCont.Controls.Add(Me.Label25)
        Me.grpCont.Location = New System.Drawing.Point(15, 81)
        Me.grpCont.Name = "grpCont"
        Me.grpCont.Size = New System.Drawing.Size(308, 75)
        Me.grpCont.TabIndex = 197
        Me.grpCont.TabStop = False
        Me.grpCont.Text = "Continuous stiffener"
        '
        'Mc2Numeric
        '
        Me.Mc2Numeric.DecimalPlaces = 1
        Me.Mc2Numeric.Location = New System.Drawing.Point(215, 43)
        Me.Mc2Numeric.Maximum = New Decimal(New Integer() {40, 0, 0, 0})
        Me.Mc2Numeric.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.Mc2Numeric.Name = "Mc2Numeric"
        Me.Mc2Numeric.Size = New System.Drawing.Size(58, 20)
        Me.Mc2Numeric.TabIndex = 28
        Me.Mc2Numeric.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Mc1Numeric
        '
        Me.Mc1Numeric.DecimalPlaces = 1
        Me.Mc1Numeric.Location = New System.Drawing.Point(215, 19)
        Me.Mc1Numeric.Maximum = New Decimal(New Integer() {40, 0, 0, 0})
        Me.Mc1Numeric.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.Mc1Numeric.Name = "Mc1Numeric"
        Me.Mc1Numeric.Size = New System.Drawing.Size(58, 20)
        Me.Mc1Numeric.TabIndex = 27
        Me.Mc1Numeric.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'LkTextBox
        '
        Me.LkTextBox.Location = New System.Drawing.Point(129, 55)
        Me.LkTextBox.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LkTextBox.Name = "LkTextBox"
        Me.LkTextBox.Size = New System.Drawing.Size(58, 20)
        Me.LkTextBox.TabIndex = 24
        '
        'chkStiffRec
        '
        Me.chkStiffRec.AutoSize = True
        Me.chkStiffRec.Location = New System.Drawing.Point(12, 35)
        Me.chkStiffRec.Name = "chkStiffRec"
        Me.chkStiffRec.Size = New System.Drawing.Size(311, 17)
        Me.chkStiffRec.TabIndex = 196
        Me.chkStiffRec.Text = "Recommended value for moment factor and buckling length "
        Me.chkStiffRec.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(329, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(524, 426)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 198
        Me.PictureBox1.TabStop = False
        '
        'grpSnipe
        '
        Me.grpSnipe.Controls.Add(Me.Ms2Numeric)
        Me.grpSnipe.Controls.Add(Me.Label32)
        Me.grpSnipe.Controls.Add(Me.Label31)
        Me.grpSnipe.Location = New System.Drawing.Point(15, 162)
        Me.grpSnipe.Name = "grpSnipe"
        Me.grpSnipe.Size = New System.Drawing.Size(307, 45)
        Me.grpSnipe.TabIndex = 197
        Me.grpSnipe.TabStop = False
        Me.grpSnipe.Text = "Sniped stiffener"
        '
        'Ms2Numeric
        '
        Me.Ms2Numeric.DecimalPlaces = 1
        Me.Ms2Numeric.Location = New System.Drawing.Point(215, 14)
        Me.Ms2Numeric.Maximum = New Decimal(New Integer() {40, 0, 0, 0})
        Me.Ms2Numeric.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.Ms2Numeric.Name = "Ms2Numeric"
        Me.Ms2Numeric.Size = New System.Drawing.Size(58, 20)
        Me.Ms2Numeric.TabIndex = 33
        Me.Ms2Numeric.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(128, 16)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(55, 13)
        Me.Label32.TabIndex = 25
        Me.Label32.Text = "km2 (field)"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(8, 16)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(78, 13)
        Me.Label31.TabIndex = 26
        Me.Label31.Text = "Moment factor "
        '
        'grbStiff
        '
        Me.grbStiff.Controls.Add(Me.rbtnLong)
        Me.grbStiff.Controls.Add(Me.chkStiffCheck)
        Me.grbStiff.Controls.Add(Me.rbtnTrans)
        Me.grbStiff.Location = New System.Drawing.Point(12, 213)
        Me.grbStiff.Name = "grbStiff"
        Me.grbStiff.Size = New System.Drawing.Size(311, 91)
        Me.grbStiff.TabIndex = 37
        Me.grbStiff.TabStop = False
        Me.grbStiff.Text = "Sniped stiffener "
        '
        'rbtnLong
        '
        Me.rbtnLong.AutoSize = True
        Me.rbtnLong.Location = New System.Drawing.Point(10, 46)
        Me.rbtnLong.Name = "rbtnLong"
        Me.rbtnLong.Size = New System.Drawing.Size(122, 17)
        Me.rbtnLong.TabIndex = 35
        Me.rbtnLong.TabStop = True
        Me.rbtnLong.Text = "Longitudinal stiffener"
        Me.rbtnLong.UseVisualStyleBackColor = True
        '
        'chkStiffCheck
        '
        Me.chkStiffCheck.AutoSize = True
        Me.chkStiffCheck.Location = New System.Drawing.Point(10, 23)
        Me.chkStiffCheck.Name = "chkStiffCheck"
        Me.chkStiffCheck.Size = New System.Drawing.Size(99, 17)
        Me.chkStiffCheck.TabIndex = 34
        Me.chkStiffCheck.Text = "Stiffness check"
        Me.chkStiffCheck.UseVisualStyleBackColor = True
        '
        'rbtnTrans
        '
        Me.rbtnTrans.AutoSize = True
        Me.rbtnTrans.Location = New System.Drawing.Point(161, 46)
        Me.rbtnTrans.Name = "rbtnTrans"
        Me.rbtnTrans.Size = New System.Drawing.Size(118, 17)
        Me.rbtnTrans.TabIndex = 36
        Me.rbtnTrans.TabStop = True
        Me.rbtnTrans.Text = "Transverse stiffener"
        Me.rbtnTrans.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.AutoCompleteCustomSource.AddRange(New String() {"A sniped stiffner is assumed to be buckli ng stiffener not taking part in the glo" & _
        "bal strength.", "Moment factors for different boundary conditions are shown to the " & _
        "right, ref to DNV OS C201"})
        Me.TextBox1.Location = New System.Drawing.Point(12, 310)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(307, 95)
        Me.TextBox1.TabIndex = 199
        Me.TextBox1.Text = "A sniped stiffner is assumed to be buckling stiffener not taking part in the glob" & _
        "al strength." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Moment factors for differ" & _
        "ent boundary conditions are shown to the right, ref to DNV OS C201"
        '
        'frmDnvPSstiff
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.ClientSize = New System.Drawing.Size(862, 450)
        Me.Controls.Add(Me.grbStiff)
        Me.Controls.Add(Me.grpSnipe)
        Me.Controls.Add(Me.grpCont)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.chkStiffRec)
        Me.Controls.Add(Me.LkTextBox)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.rbtnSniped)
        Me.Controls.Add(Me.rbtnCont)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.btnCancel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDnvPSstiff"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Continuous/Sniped stiffener"
        Me.grpCont.ResumeLayout(False)
        Me.grpCont.PerformLayout()
        CType(Me.Mc2Numeric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Mc1Numeric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSnipe.ResumeLayout(False)
        Me.grpSnipe.PerformLayout()
        CType(Me.Ms2Numeric, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbStiff.ResumeLayout(False)
        Me.grbStiff.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents rbtnCont As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnSniped As System.Windows.Forms.RadioButton
    Friend WithEvents chkStiffRec As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents grpSnipe As System.Windows.Forms.GroupBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents grpCont As System.Windows.Forms.GroupBox
    Friend WithEvents LkTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Mc2Numeric As System.Windows.Forms.NumericUpDown
    Friend WithEvents Mc1Numeric As System.Windows.Forms.NumericUpDown
    Friend WithEvents Ms2Numeric As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkStiffCheck As System.Windows.Forms.CheckBox
    Friend WithEvents rbtnTrans As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnLong As System.Windows.Forms.RadioButton
    Friend WithEvents grbStiff As System.Windows.Forms.GroupBox
End Class
