<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaterial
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMaterial))
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboMat = New System.Windows.Forms.ComboBox()
        Me.pic1 = New System.Windows.Forms.PictureBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lbluserfyk = New System.Windows.Forms.Label()
        Me.txtfyk = New System.Windows.Forms.TextBox()
        Me.grbUser = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtdens = New System.Windows.Forms.TextBox()
        Me.txtEk = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        CType(Me.pic1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbUser.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(17, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 15)
        Me.Label8.TabIndex = 146
        Me.Label8.Text = "Material:"
        '
        'cboMat
        '
        Me.cboMat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMat.FormattingEnabled = True
        Me.cboMat.Location = New System.Drawing.Point(75, 20)
        Me.cboMat.Margin = New System.Windows.Forms.Padding(2)
        Me.cboMat.Name = "cboMat"
        Me.cboMat.Size = New System.Drawing.Size(201, 23)
        Me.cboMat.TabIndex = 145
        '
        'pic1
        '
        Me.pic1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.pic1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pic1.Location = New System.Drawing.Point(352, 12)
        Me.pic1.Name = "pic1"
        Me.pic1.Size = New System.Drawing.Size(372, 279)
        Me.pic1.TabIndex = 144
        Me.pic1.TabStop = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Window
        Me.Button1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(184, 252)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(148, 31)
        Me.Button1.TabIndex = 53
        Me.Button1.Text = " Save as Default"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.AutoSize = True
        Me.btnOK.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOK.Location = New System.Drawing.Point(19, 252)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(66, 31)
        Me.btnOK.TabIndex = 52
        Me.btnOK.Text = " OK"
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.AutoSize = True
        Me.btnCancel.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(91, 252)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(87, 31)
        Me.btnCancel.TabIndex = 51
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'lbluserfyk
        '
        Me.lbluserfyk.AutoSize = True
        Me.lbluserfyk.Location = New System.Drawing.Point(12, 30)
        Me.lbluserfyk.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbluserfyk.Name = "lbluserfyk"
        Me.lbluserfyk.Size = New System.Drawing.Size(61, 15)
        Me.lbluserfyk.TabIndex = 191
        Me.lbluserfyk.Text = "User fyk ="
        '
        'txtfyk
        '
        Me.txtfyk.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtfyk.Location = New System.Drawing.Point(86, 27)
        Me.txtfyk.Margin = New System.Windows.Forms.Padding(2)
        Me.txtfyk.Name = "txtfyk"
        Me.txtfyk.Size = New System.Drawing.Size(62, 21)
        Me.txtfyk.TabIndex = 190
        Me.txtfyk.Tag = "1"
        Me.txtfyk.Text = "test"
        '
        'grbUser
        '
        Me.grbUser.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grbUser.Controls.Add(Me.txtfyk)
        Me.grbUser.Controls.Add(Me.lbluserfyk)
        Me.grbUser.Location = New System.Drawing.Point(12, 111)
        Me.grbUser.Name = "grbUser"
        Me.grbUser.Size = New System.Drawing.Size(334, 62)
        Me.grbUser.TabIndex = 203
        Me.grbUser.TabStop = False
        Me.grbUser.Text = "Plate Material (MPa)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(245, 61)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(31, 15)
        Me.Label5.TabIndex = 209
        Me.Label5.Text = "MPa"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(17, 86)
        Me.Label39.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(73, 15)
        Me.Label39.TabIndex = 206
        Me.Label39.Text = "Unit Weight:"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(242, 86)
        Me.Label35.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(41, 15)
        Me.Label35.TabIndex = 208
        Me.Label35.Text = "kg/m3"
        '
        'txtdens
        '
        Me.txtdens.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdens.Location = New System.Drawing.Point(150, 84)
        Me.txtdens.Name = "txtdens"
        Me.txtdens.Size = New System.Drawing.Size(63, 21)
        Me.txtdens.TabIndex = 207
        Me.txtdens.Tag = "1"
        Me.txtdens.Text = "test"
        '
        'txtEk
        '
        Me.txtEk.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEk.Location = New System.Drawing.Point(150, 57)
        Me.txtEk.Name = "txtEk"
        Me.txtEk.Size = New System.Drawing.Size(90, 21)
        Me.txtEk.TabIndex = 204
        Me.txtEk.Tag = "1"
        Me.txtEk.Text = "test"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(17, 61)
        Me.Label37.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(128, 15)
        Me.Label37.TabIndex = 205
        Me.Label37.Text = "Modulus of Elasticity ="
        '
        'frmMaterial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(736, 296)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.Label35)
        Me.Controls.Add(Me.txtdens)
        Me.Controls.Add(Me.txtEk)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.grbUser)
        Me.Controls.Add(Me.pic1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.cboMat)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label8)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMaterial"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "MaterialData"
        CType(Me.pic1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbUser.ResumeLayout(False)
        Me.grbUser.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents pic1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboMat As System.Windows.Forms.ComboBox
    Friend WithEvents lbluserfyk As System.Windows.Forms.Label
    Friend WithEvents txtfyk As System.Windows.Forms.TextBox
    Friend WithEvents grbUser As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtdens As System.Windows.Forms.TextBox
    Friend WithEvents txtEk As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
End Class
