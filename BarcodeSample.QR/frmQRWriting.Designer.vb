Partial Class frmQRWriting
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents groupBox5 As System.Windows.Forms.GroupBox
    Private WithEvents groupBox6 As System.Windows.Forms.GroupBox
    Private WithEvents EDTQRSTRING As System.Windows.Forms.TextBox
    Private WithEvents label8 As System.Windows.Forms.Label
    Private WithEvents label7 As System.Windows.Forms.Label
    Private WithEvents groupBox7 As System.Windows.Forms.GroupBox
    Private WithEvents groupBox11 As System.Windows.Forms.GroupBox
    Private WithEvents IDC_COMBO_ROTATION As System.Windows.Forms.ComboBox
    Private WithEvents groupBox10 As System.Windows.Forms.GroupBox
    Private WithEvents IDC_PREVIEW As System.Windows.Forms.Panel
    Private WithEvents groupBox9 As System.Windows.Forms.GroupBox
    Private WithEvents IDC_UNIT3 As System.Windows.Forms.Label
    Private WithEvents IDC_WIDTH As System.Windows.Forms.TextBox
    Private WithEvents label14 As System.Windows.Forms.Label
    Private WithEvents IDC_COMBO_SIZE As System.Windows.Forms.ComboBox
    Private WithEvents groupBox8 As System.Windows.Forms.GroupBox
    Private WithEvents IDC_UNIT2 As System.Windows.Forms.Label
    Private WithEvents IDC_UNIT1 As System.Windows.Forms.Label
    Private WithEvents IDC_YOFFSET As System.Windows.Forms.TextBox
    Private WithEvents IDC_XOFFSET As System.Windows.Forms.TextBox
    Private WithEvents label13 As System.Windows.Forms.Label
    Private WithEvents label12 As System.Windows.Forms.Label
    Private WithEvents IDC_COMBO_ALIGN As System.Windows.Forms.ComboBox
    Private WithEvents IDC_COMBO_UNIT As System.Windows.Forms.ComboBox
    Private WithEvents label11 As System.Windows.Forms.Label
    Private WithEvents label1 As System.Windows.Forms.Label
    Private WithEvents IDC_ADVANCED As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.groupBox5 = New System.Windows.Forms.GroupBox
        Me.groupBox6 = New System.Windows.Forms.GroupBox
        Me.EDTQRSTRING = New System.Windows.Forms.TextBox
        Me.label8 = New System.Windows.Forms.Label
        Me.label7 = New System.Windows.Forms.Label
        Me.groupBox7 = New System.Windows.Forms.GroupBox
        Me.groupBox11 = New System.Windows.Forms.GroupBox
        Me.IDC_COMBO_ROTATION = New System.Windows.Forms.ComboBox
        Me.groupBox10 = New System.Windows.Forms.GroupBox
        Me.IDC_PREVIEW = New System.Windows.Forms.Panel
        Me.groupBox9 = New System.Windows.Forms.GroupBox
        Me.IDC_UNIT3 = New System.Windows.Forms.Label
        Me.IDC_WIDTH = New System.Windows.Forms.TextBox
        Me.label14 = New System.Windows.Forms.Label
        Me.IDC_COMBO_SIZE = New System.Windows.Forms.ComboBox
        Me.groupBox8 = New System.Windows.Forms.GroupBox
        Me.IDC_UNIT2 = New System.Windows.Forms.Label
        Me.IDC_UNIT1 = New System.Windows.Forms.Label
        Me.IDC_YOFFSET = New System.Windows.Forms.TextBox
        Me.IDC_XOFFSET = New System.Windows.Forms.TextBox
        Me.label13 = New System.Windows.Forms.Label
        Me.label12 = New System.Windows.Forms.Label
        Me.IDC_COMBO_ALIGN = New System.Windows.Forms.ComboBox
        Me.IDC_COMBO_UNIT = New System.Windows.Forms.ComboBox
        Me.label11 = New System.Windows.Forms.Label
        Me.label1 = New System.Windows.Forms.Label
        Me.IDC_ADVANCED = New System.Windows.Forms.Button
        Me.groupBox5.SuspendLayout()
        Me.groupBox6.SuspendLayout()
        Me.groupBox7.SuspendLayout()
        Me.groupBox11.SuspendLayout()
        Me.groupBox10.SuspendLayout()
        Me.groupBox9.SuspendLayout()
        Me.groupBox8.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(421, 613)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(72, 24)
        Me.ButtonCancel.TabIndex = 23
        Me.ButtonCancel.Text = "Cancel"
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(343, 613)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(72, 24)
        Me.ButtonOK.TabIndex = 22
        Me.ButtonOK.Text = "OK"
        '
        'groupBox5
        '
        Me.groupBox5.Controls.Add(Me.groupBox6)
        Me.groupBox5.Controls.Add(Me.label8)
        Me.groupBox5.Controls.Add(Me.label7)
        Me.groupBox5.Location = New System.Drawing.Point(12, 24)
        Me.groupBox5.Name = "groupBox5"
        Me.groupBox5.Size = New System.Drawing.Size(481, 574)
        Me.groupBox5.TabIndex = 24
        Me.groupBox5.TabStop = False
        Me.groupBox5.Text = "Barcode Options"
        '
        'groupBox6
        '
        Me.groupBox6.Controls.Add(Me.EDTQRSTRING)
        Me.groupBox6.Location = New System.Drawing.Point(13, 59)
        Me.groupBox6.Name = "groupBox6"
        Me.groupBox6.Size = New System.Drawing.Size(452, 65)
        Me.groupBox6.TabIndex = 3
        Me.groupBox6.TabStop = False
        Me.groupBox6.Text = "Value"
        '
        'EDTQRSTRING
        '
        Me.EDTQRSTRING.Location = New System.Drawing.Point(16, 28)
        Me.EDTQRSTRING.Name = "EDTQRSTRING"
        Me.EDTQRSTRING.Size = New System.Drawing.Size(419, 20)
        Me.EDTQRSTRING.TabIndex = 1
        Me.EDTQRSTRING.Text = "0123456789"
        '
        'label8
        '
        Me.label8.AutoSize = True
        Me.label8.Location = New System.Drawing.Point(122, 27)
        Me.label8.Name = "label8"
        Me.label8.Size = New System.Drawing.Size(23, 13)
        Me.label8.TabIndex = 2
        Me.label8.Text = "QR"
        '
        'label7
        '
        Me.label7.AutoSize = True
        Me.label7.Location = New System.Drawing.Point(16, 27)
        Me.label7.Name = "label7"
        Me.label7.Size = New System.Drawing.Size(96, 13)
        Me.label7.TabIndex = 1
        Me.label7.Text = "Barcode Standard:"
        '
        'groupBox7
        '
        Me.groupBox7.Controls.Add(Me.groupBox11)
        Me.groupBox7.Controls.Add(Me.groupBox10)
        Me.groupBox7.Controls.Add(Me.groupBox9)
        Me.groupBox7.Controls.Add(Me.groupBox8)
        Me.groupBox7.Controls.Add(Me.IDC_COMBO_ALIGN)
        Me.groupBox7.Controls.Add(Me.IDC_COMBO_UNIT)
        Me.groupBox7.Controls.Add(Me.label11)
        Me.groupBox7.Controls.Add(Me.label1)
        Me.groupBox7.Location = New System.Drawing.Point(29, 179)
        Me.groupBox7.Name = "groupBox7"
        Me.groupBox7.Size = New System.Drawing.Size(448, 400)
        Me.groupBox7.TabIndex = 25
        Me.groupBox7.TabStop = False
        Me.groupBox7.Text = "Position and Size"
        '
        'groupBox11
        '
        Me.groupBox11.Controls.Add(Me.IDC_COMBO_ROTATION)
        Me.groupBox11.Location = New System.Drawing.Point(15, 323)
        Me.groupBox11.Name = "groupBox11"
        Me.groupBox11.Size = New System.Drawing.Size(176, 56)
        Me.groupBox11.TabIndex = 9
        Me.groupBox11.TabStop = False
        Me.groupBox11.Text = "Rotation"
        '
        'IDC_COMBO_ROTATION
        '
        Me.IDC_COMBO_ROTATION.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.IDC_COMBO_ROTATION.FormattingEnabled = True
        Me.IDC_COMBO_ROTATION.Items.AddRange(New Object() {"0     degree", "90   degree", "180 degree", "270 degree"})
        Me.IDC_COMBO_ROTATION.Location = New System.Drawing.Point(28, 20)
        Me.IDC_COMBO_ROTATION.Name = "IDC_COMBO_ROTATION"
        Me.IDC_COMBO_ROTATION.Size = New System.Drawing.Size(122, 21)
        Me.IDC_COMBO_ROTATION.TabIndex = 0
        '
        'groupBox10
        '
        Me.groupBox10.Controls.Add(Me.IDC_PREVIEW)
        Me.groupBox10.Location = New System.Drawing.Point(203, 21)
        Me.groupBox10.Name = "groupBox10"
        Me.groupBox10.Size = New System.Drawing.Size(228, 358)
        Me.groupBox10.TabIndex = 8
        Me.groupBox10.TabStop = False
        Me.groupBox10.Text = "Preview"
        '
        'IDC_PREVIEW
        '
        Me.IDC_PREVIEW.Location = New System.Drawing.Point(17, 18)
        Me.IDC_PREVIEW.Name = "IDC_PREVIEW"
        Me.IDC_PREVIEW.Size = New System.Drawing.Size(193, 325)
        Me.IDC_PREVIEW.TabIndex = 0
        '
        'groupBox9
        '
        Me.groupBox9.Controls.Add(Me.IDC_UNIT3)
        Me.groupBox9.Controls.Add(Me.IDC_WIDTH)
        Me.groupBox9.Controls.Add(Me.label14)
        Me.groupBox9.Controls.Add(Me.IDC_COMBO_SIZE)
        Me.groupBox9.Location = New System.Drawing.Point(15, 190)
        Me.groupBox9.Name = "groupBox9"
        Me.groupBox9.Size = New System.Drawing.Size(176, 120)
        Me.groupBox9.TabIndex = 7
        Me.groupBox9.TabStop = False
        Me.groupBox9.Text = "Size"
        '
        'IDC_UNIT3
        '
        Me.IDC_UNIT3.AutoSize = True
        Me.IDC_UNIT3.Location = New System.Drawing.Point(125, 85)
        Me.IDC_UNIT3.Name = "IDC_UNIT3"
        Me.IDC_UNIT3.Size = New System.Drawing.Size(32, 13)
        Me.IDC_UNIT3.TabIndex = 9
        Me.IDC_UNIT3.Text = "xxxxx"
        '
        'IDC_WIDTH
        '
        Me.IDC_WIDTH.Enabled = False
        Me.IDC_WIDTH.Location = New System.Drawing.Point(49, 82)
        Me.IDC_WIDTH.Name = "IDC_WIDTH"
        Me.IDC_WIDTH.Size = New System.Drawing.Size(70, 20)
        Me.IDC_WIDTH.TabIndex = 8
        '
        'label14
        '
        Me.label14.AutoSize = True
        Me.label14.Location = New System.Drawing.Point(7, 85)
        Me.label14.Name = "label14"
        Me.label14.Size = New System.Drawing.Size(38, 13)
        Me.label14.TabIndex = 7
        Me.label14.Text = "Width:"
        '
        'IDC_COMBO_SIZE
        '
        Me.IDC_COMBO_SIZE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.IDC_COMBO_SIZE.FormattingEnabled = True
        Me.IDC_COMBO_SIZE.Items.AddRange(New Object() {"Small", "Medium", "Large", "Custom"})
        Me.IDC_COMBO_SIZE.Location = New System.Drawing.Point(28, 34)
        Me.IDC_COMBO_SIZE.Name = "IDC_COMBO_SIZE"
        Me.IDC_COMBO_SIZE.Size = New System.Drawing.Size(122, 21)
        Me.IDC_COMBO_SIZE.TabIndex = 6
        '
        'groupBox8
        '
        Me.groupBox8.Controls.Add(Me.IDC_UNIT2)
        Me.groupBox8.Controls.Add(Me.IDC_UNIT1)
        Me.groupBox8.Controls.Add(Me.IDC_YOFFSET)
        Me.groupBox8.Controls.Add(Me.IDC_XOFFSET)
        Me.groupBox8.Controls.Add(Me.label13)
        Me.groupBox8.Controls.Add(Me.label12)
        Me.groupBox8.Location = New System.Drawing.Point(15, 90)
        Me.groupBox8.Name = "groupBox8"
        Me.groupBox8.Size = New System.Drawing.Size(176, 88)
        Me.groupBox8.TabIndex = 6
        Me.groupBox8.TabStop = False
        Me.groupBox8.Text = "Offset"
        '
        'IDC_UNIT2
        '
        Me.IDC_UNIT2.AutoSize = True
        Me.IDC_UNIT2.Location = New System.Drawing.Point(125, 56)
        Me.IDC_UNIT2.Name = "IDC_UNIT2"
        Me.IDC_UNIT2.Size = New System.Drawing.Size(32, 13)
        Me.IDC_UNIT2.TabIndex = 5
        Me.IDC_UNIT2.Text = "xxxxx"
        '
        'IDC_UNIT1
        '
        Me.IDC_UNIT1.AutoSize = True
        Me.IDC_UNIT1.Location = New System.Drawing.Point(125, 25)
        Me.IDC_UNIT1.Name = "IDC_UNIT1"
        Me.IDC_UNIT1.Size = New System.Drawing.Size(32, 13)
        Me.IDC_UNIT1.TabIndex = 4
        Me.IDC_UNIT1.Text = "xxxxx"
        '
        'IDC_YOFFSET
        '
        Me.IDC_YOFFSET.Location = New System.Drawing.Point(49, 54)
        Me.IDC_YOFFSET.Name = "IDC_YOFFSET"
        Me.IDC_YOFFSET.Size = New System.Drawing.Size(70, 20)
        Me.IDC_YOFFSET.TabIndex = 3
        '
        'IDC_XOFFSET
        '
        Me.IDC_XOFFSET.Location = New System.Drawing.Point(47, 22)
        Me.IDC_XOFFSET.Name = "IDC_XOFFSET"
        Me.IDC_XOFFSET.Size = New System.Drawing.Size(72, 20)
        Me.IDC_XOFFSET.TabIndex = 2
        '
        'label13
        '
        Me.label13.AutoSize = True
        Me.label13.Location = New System.Drawing.Point(9, 56)
        Me.label13.Name = "label13"
        Me.label13.Size = New System.Drawing.Size(34, 13)
        Me.label13.TabIndex = 1
        Me.label13.Text = "Y-dir.:"
        '
        'label12
        '
        Me.label12.AutoSize = True
        Me.label12.Location = New System.Drawing.Point(11, 26)
        Me.label12.Name = "label12"
        Me.label12.Size = New System.Drawing.Size(34, 13)
        Me.label12.TabIndex = 0
        Me.label12.Text = "X-dir.:"
        '
        'IDC_COMBO_ALIGN
        '
        Me.IDC_COMBO_ALIGN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.IDC_COMBO_ALIGN.FormattingEnabled = True
        Me.IDC_COMBO_ALIGN.Items.AddRange(New Object() {"Left-Top", "Right-Top", "Left-Bottom", "Right-Bottom"})
        Me.IDC_COMBO_ALIGN.Location = New System.Drawing.Point(74, 59)
        Me.IDC_COMBO_ALIGN.Name = "IDC_COMBO_ALIGN"
        Me.IDC_COMBO_ALIGN.Size = New System.Drawing.Size(117, 21)
        Me.IDC_COMBO_ALIGN.TabIndex = 5
        '
        'IDC_COMBO_UNIT
        '
        Me.IDC_COMBO_UNIT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.IDC_COMBO_UNIT.FormattingEnabled = True
        Me.IDC_COMBO_UNIT.Items.AddRange(New Object() {"pixels", "mm", "inch/100"})
        Me.IDC_COMBO_UNIT.Location = New System.Drawing.Point(74, 21)
        Me.IDC_COMBO_UNIT.Name = "IDC_COMBO_UNIT"
        Me.IDC_COMBO_UNIT.Size = New System.Drawing.Size(117, 21)
        Me.IDC_COMBO_UNIT.TabIndex = 4
        '
        'label11
        '
        Me.label11.AutoSize = True
        Me.label11.Location = New System.Drawing.Point(35, 62)
        Me.label11.Name = "label11"
        Me.label11.Size = New System.Drawing.Size(33, 13)
        Me.label11.TabIndex = 3
        Me.label11.Text = "Align:"
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(39, 29)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(29, 13)
        Me.label1.TabIndex = 2
        Me.label1.Text = "Unit:"
        '
        'IDC_ADVANCED
        '
        Me.IDC_ADVANCED.Location = New System.Drawing.Point(214, 613)
        Me.IDC_ADVANCED.Name = "IDC_ADVANCED"
        Me.IDC_ADVANCED.Size = New System.Drawing.Size(123, 23)
        Me.IDC_ADVANCED.TabIndex = 27
        Me.IDC_ADVANCED.Text = "&Advanced Settings"
        '
        'frmQRWriting
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(507, 653)
        Me.Controls.Add(Me.IDC_ADVANCED)
        Me.Controls.Add(Me.groupBox7)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.groupBox5)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmQRWriting"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Write QR Dialog"
        Me.groupBox5.ResumeLayout(False)
        Me.groupBox5.PerformLayout()
        Me.groupBox6.ResumeLayout(False)
        Me.groupBox6.PerformLayout()
        Me.groupBox7.ResumeLayout(False)
        Me.groupBox7.PerformLayout()
        Me.groupBox11.ResumeLayout(False)
        Me.groupBox10.ResumeLayout(False)
        Me.groupBox9.ResumeLayout(False)
        Me.groupBox9.PerformLayout()
        Me.groupBox8.ResumeLayout(False)
        Me.groupBox8.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
