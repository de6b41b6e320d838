Partial Class frmP417Writing
    Inherits System.Windows.Forms.Form

    Private WithEvents groupBox5 As System.Windows.Forms.GroupBox
    Private WithEvents groupBox6 As System.Windows.Forms.GroupBox
    Private WithEvents EDTP417STRING As System.Windows.Forms.TextBox
    Private WithEvents Label9 As System.Windows.Forms.Label
    Private WithEvents Label10 As System.Windows.Forms.Label
    Private WithEvents groupBox7 As System.Windows.Forms.GroupBox
    Private WithEvents groupBox11 As System.Windows.Forms.GroupBox
    Private WithEvents IDC_COMBO_ROTATION As System.Windows.Forms.ComboBox
    Private WithEvents groupBox10 As System.Windows.Forms.GroupBox
    Private WithEvents IDC_PREVIEW As System.Windows.Forms.Panel
    Private WithEvents groupBox9 As System.Windows.Forms.GroupBox
    Private WithEvents IDC_UNIT4 As System.Windows.Forms.Label
    Private WithEvents IDC_HEIGHT As System.Windows.Forms.TextBox
    Private WithEvents label15 As System.Windows.Forms.Label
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
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents IDC_ADVANCED As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.groupBox5 = New System.Windows.Forms.GroupBox
        Me.groupBox6 = New System.Windows.Forms.GroupBox
        Me.EDTP417STRING = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.groupBox7 = New System.Windows.Forms.GroupBox
        Me.groupBox11 = New System.Windows.Forms.GroupBox
        Me.IDC_COMBO_ROTATION = New System.Windows.Forms.ComboBox
        Me.groupBox10 = New System.Windows.Forms.GroupBox
        Me.IDC_PREVIEW = New System.Windows.Forms.Panel
        Me.groupBox9 = New System.Windows.Forms.GroupBox
        Me.IDC_UNIT4 = New System.Windows.Forms.Label
        Me.IDC_HEIGHT = New System.Windows.Forms.TextBox
        Me.label15 = New System.Windows.Forms.Label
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
        Me.Label1 = New System.Windows.Forms.Label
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
        Me.ButtonCancel.Location = New System.Drawing.Point(420, 611)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(72, 24)
        Me.ButtonCancel.TabIndex = 19
        Me.ButtonCancel.Text = "Cancel"
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(342, 611)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(72, 24)
        Me.ButtonOK.TabIndex = 18
        Me.ButtonOK.Text = "OK"
        '
        'groupBox5
        '
        Me.groupBox5.Controls.Add(Me.groupBox6)
        Me.groupBox5.Controls.Add(Me.Label9)
        Me.groupBox5.Controls.Add(Me.Label10)
        Me.groupBox5.Location = New System.Drawing.Point(12, 24)
        Me.groupBox5.Name = "groupBox5"
        Me.groupBox5.Size = New System.Drawing.Size(480, 572)
        Me.groupBox5.TabIndex = 24
        Me.groupBox5.TabStop = False
        Me.groupBox5.Text = "Barcode Options"
        '
        'groupBox6
        '
        Me.groupBox6.Controls.Add(Me.EDTP417STRING)
        Me.groupBox6.Location = New System.Drawing.Point(14, 64)
        Me.groupBox6.Name = "groupBox6"
        Me.groupBox6.Size = New System.Drawing.Size(452, 61)
        Me.groupBox6.TabIndex = 3
        Me.groupBox6.TabStop = False
        Me.groupBox6.Text = "Value"
        '
        'EDTP417STRING
        '
        Me.EDTP417STRING.Location = New System.Drawing.Point(17, 23)
        Me.EDTP417STRING.Name = "EDTP417STRING"
        Me.EDTP417STRING.Size = New System.Drawing.Size(419, 20)
        Me.EDTP417STRING.TabIndex = 1
        Me.EDTP417STRING.Text = "0123456789"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(123, 31)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(35, 13)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "P 417"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(17, 30)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 13)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Barcode Standard:"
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
        Me.groupBox7.Controls.Add(Me.Label1)
        Me.groupBox7.Location = New System.Drawing.Point(29, 179)
        Me.groupBox7.Name = "groupBox7"
        Me.groupBox7.Size = New System.Drawing.Size(449, 398)
        Me.groupBox7.TabIndex = 29
        Me.groupBox7.TabStop = False
        Me.groupBox7.Text = "Position and Size"
        '
        'groupBox11
        '
        Me.groupBox11.Controls.Add(Me.IDC_COMBO_ROTATION)
        Me.groupBox11.Location = New System.Drawing.Point(15, 323)
        Me.groupBox11.Name = "groupBox11"
        Me.groupBox11.Size = New System.Drawing.Size(176, 54)
        Me.groupBox11.TabIndex = 9
        Me.groupBox11.TabStop = False
        Me.groupBox11.Text = "Rotation"
        '
        'IDC_COMBO_ROTATION
        '
        Me.IDC_COMBO_ROTATION.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.IDC_COMBO_ROTATION.FormattingEnabled = True
        Me.IDC_COMBO_ROTATION.Items.AddRange(New Object() {"0     degree", "90   degree", "180 degree", "270 degree"})
        Me.IDC_COMBO_ROTATION.Location = New System.Drawing.Point(28, 19)
        Me.IDC_COMBO_ROTATION.Name = "IDC_COMBO_ROTATION"
        Me.IDC_COMBO_ROTATION.Size = New System.Drawing.Size(122, 21)
        Me.IDC_COMBO_ROTATION.TabIndex = 0
        '
        'groupBox10
        '
        Me.groupBox10.Controls.Add(Me.IDC_PREVIEW)
        Me.groupBox10.Location = New System.Drawing.Point(203, 21)
        Me.groupBox10.Name = "groupBox10"
        Me.groupBox10.Size = New System.Drawing.Size(230, 356)
        Me.groupBox10.TabIndex = 8
        Me.groupBox10.TabStop = False
        Me.groupBox10.Text = "Preview"
        '
        'IDC_PREVIEW
        '
        Me.IDC_PREVIEW.Location = New System.Drawing.Point(16, 18)
        Me.IDC_PREVIEW.Name = "IDC_PREVIEW"
        Me.IDC_PREVIEW.Size = New System.Drawing.Size(199, 324)
        Me.IDC_PREVIEW.TabIndex = 0
        '
        'groupBox9
        '
        Me.groupBox9.Controls.Add(Me.IDC_UNIT4)
        Me.groupBox9.Controls.Add(Me.IDC_HEIGHT)
        Me.groupBox9.Controls.Add(Me.label15)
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
        'IDC_UNIT4
        '
        Me.IDC_UNIT4.AutoSize = True
        Me.IDC_UNIT4.Location = New System.Drawing.Point(122, 87)
        Me.IDC_UNIT4.Name = "IDC_UNIT4"
        Me.IDC_UNIT4.Size = New System.Drawing.Size(32, 13)
        Me.IDC_UNIT4.TabIndex = 12
        Me.IDC_UNIT4.Text = "xxxxx"
        '
        'IDC_HEIGHT
        '
        Me.IDC_HEIGHT.Enabled = False
        Me.IDC_HEIGHT.Location = New System.Drawing.Point(51, 84)
        Me.IDC_HEIGHT.Name = "IDC_HEIGHT"
        Me.IDC_HEIGHT.Size = New System.Drawing.Size(65, 20)
        Me.IDC_HEIGHT.TabIndex = 11
        '
        'label15
        '
        Me.label15.AutoSize = True
        Me.label15.Location = New System.Drawing.Point(8, 87)
        Me.label15.Name = "label15"
        Me.label15.Size = New System.Drawing.Size(41, 13)
        Me.label15.TabIndex = 10
        Me.label15.Text = "Height:"
        '
        'IDC_UNIT3
        '
        Me.IDC_UNIT3.AutoSize = True
        Me.IDC_UNIT3.Location = New System.Drawing.Point(122, 61)
        Me.IDC_UNIT3.Name = "IDC_UNIT3"
        Me.IDC_UNIT3.Size = New System.Drawing.Size(32, 13)
        Me.IDC_UNIT3.TabIndex = 9
        Me.IDC_UNIT3.Text = "xxxxx"
        '
        'IDC_WIDTH
        '
        Me.IDC_WIDTH.Enabled = False
        Me.IDC_WIDTH.Location = New System.Drawing.Point(51, 58)
        Me.IDC_WIDTH.Name = "IDC_WIDTH"
        Me.IDC_WIDTH.Size = New System.Drawing.Size(65, 20)
        Me.IDC_WIDTH.TabIndex = 8
        '
        'label14
        '
        Me.label14.AutoSize = True
        Me.label14.Location = New System.Drawing.Point(11, 61)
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
        Me.IDC_COMBO_SIZE.Location = New System.Drawing.Point(28, 21)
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
        Me.IDC_UNIT2.Location = New System.Drawing.Point(122, 56)
        Me.IDC_UNIT2.Name = "IDC_UNIT2"
        Me.IDC_UNIT2.Size = New System.Drawing.Size(32, 13)
        Me.IDC_UNIT2.TabIndex = 5
        Me.IDC_UNIT2.Text = "xxxxx"
        '
        'IDC_UNIT1
        '
        Me.IDC_UNIT1.AutoSize = True
        Me.IDC_UNIT1.Location = New System.Drawing.Point(122, 26)
        Me.IDC_UNIT1.Name = "IDC_UNIT1"
        Me.IDC_UNIT1.Size = New System.Drawing.Size(32, 13)
        Me.IDC_UNIT1.TabIndex = 4
        Me.IDC_UNIT1.Text = "xxxxx"
        '
        'IDC_YOFFSET
        '
        Me.IDC_YOFFSET.Location = New System.Drawing.Point(51, 54)
        Me.IDC_YOFFSET.Name = "IDC_YOFFSET"
        Me.IDC_YOFFSET.Size = New System.Drawing.Size(65, 20)
        Me.IDC_YOFFSET.TabIndex = 3
        '
        'IDC_XOFFSET
        '
        Me.IDC_XOFFSET.Location = New System.Drawing.Point(49, 21)
        Me.IDC_XOFFSET.Name = "IDC_XOFFSET"
        Me.IDC_XOFFSET.Size = New System.Drawing.Size(67, 20)
        Me.IDC_XOFFSET.TabIndex = 2
        '
        'label13
        '
        Me.label13.AutoSize = True
        Me.label13.Location = New System.Drawing.Point(11, 56)
        Me.label13.Name = "label13"
        Me.label13.Size = New System.Drawing.Size(34, 13)
        Me.label13.TabIndex = 1
        Me.label13.Text = "Y-dir.:"
        '
        'label12
        '
        Me.label12.AutoSize = True
        Me.label12.Location = New System.Drawing.Point(13, 26)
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
        Me.label11.Location = New System.Drawing.Point(34, 62)
        Me.label11.Name = "label11"
        Me.label11.Size = New System.Drawing.Size(33, 13)
        Me.label11.TabIndex = 3
        Me.label11.Text = "Align:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(37, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Unit:"
        '
        'IDC_ADVANCED
        '
        Me.IDC_ADVANCED.Location = New System.Drawing.Point(213, 611)
        Me.IDC_ADVANCED.Name = "IDC_ADVANCED"
        Me.IDC_ADVANCED.Size = New System.Drawing.Size(123, 23)
        Me.IDC_ADVANCED.TabIndex = 30
        Me.IDC_ADVANCED.Text = "&Advanced Settings"
        '
        'frmP417Writing
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(504, 648)
        Me.Controls.Add(Me.IDC_ADVANCED)
        Me.Controls.Add(Me.groupBox7)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.groupBox5)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmP417Writing"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Write PDF-417 Dialog"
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
