<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormBarCodeWriting
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents BTNCancel As System.Windows.Forms.Button
    Friend WithEvents BTNOK As System.Windows.Forms.Button
    Friend WithEvents EDTString As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.BTNCancel = New System.Windows.Forms.Button()
        Me.BTNOK = New System.Windows.Forms.Button()
        Me.EDTString = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.IDC_COMBO_CODING = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.IDC_COMBO_DIRECTION = New System.Windows.Forms.ComboBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.IDC_UNIT4 = New System.Windows.Forms.Label()
        Me.IDC_UNIT3 = New System.Windows.Forms.Label()
        Me.IDC_HEIGHT = New System.Windows.Forms.TextBox()
        Me.IDC_WIDTH = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.IDC_COMBO_SIZE = New System.Windows.Forms.ComboBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.IDC_UNIT2 = New System.Windows.Forms.Label()
        Me.IDC_UNIT1 = New System.Windows.Forms.Label()
        Me.IDC_YOFFSET = New System.Windows.Forms.TextBox()
        Me.IDC_XOFFSET = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.IDC_PREVIEW = New System.Windows.Forms.Panel()
        Me.IDC_COMBO_ALIGN = New System.Windows.Forms.ComboBox()
        Me.IDC_COMBO_UNIT = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.IDC_ADVANCED = New System.Windows.Forms.Button()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'BTNCancel
        '
        Me.BTNCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTNCancel.Location = New System.Drawing.Point(422, 624)
        Me.BTNCancel.Name = "BTNCancel"
        Me.BTNCancel.Size = New System.Drawing.Size(75, 23)
        Me.BTNCancel.TabIndex = 11
        Me.BTNCancel.Text = "&Cancel"
        '
        'BTNOK
        '
        Me.BTNOK.Location = New System.Drawing.Point(341, 624)
        Me.BTNOK.Name = "BTNOK"
        Me.BTNOK.Size = New System.Drawing.Size(75, 23)
        Me.BTNOK.TabIndex = 10
        Me.BTNOK.Text = "&OK"
        '
        'EDTString
        '
        Me.EDTString.Location = New System.Drawing.Point(13, 19)
        Me.EDTString.MaxLength = 50
        Me.EDTString.Name = "EDTString"
        Me.EDTString.Size = New System.Drawing.Size(423, 20)
        Me.EDTString.TabIndex = 0
        Me.EDTString.Text = "1234567890"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox1)
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 22)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(485, 585)
        Me.GroupBox2.TabIndex = 50
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Barcode Options"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.EDTString)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 81)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(452, 55)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Value"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.IDC_COMBO_CODING)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Location = New System.Drawing.Point(15, 19)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(452, 53)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Type"
        '
        'IDC_COMBO_CODING
        '
        Me.IDC_COMBO_CODING.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.IDC_COMBO_CODING.FormattingEnabled = True
        Me.IDC_COMBO_CODING.Items.AddRange(New Object() {"Codabar", "Code 11", "Code128", "Code 3 of 9", "EAN-8", "EAN-13", "Industrial 2 from 5", "Interleaved 2 from 5", "Matrix 2 from 5", "Plessey", "UPC-A", "UPC-E"})
        Me.IDC_COMBO_CODING.Location = New System.Drawing.Point(116, 18)
        Me.IDC_COMBO_CODING.Name = "IDC_COMBO_CODING"
        Me.IDC_COMBO_CODING.Size = New System.Drawing.Size(320, 21)
        Me.IDC_COMBO_CODING.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Barcode Standard:"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.GroupBox8)
        Me.GroupBox4.Controls.Add(Me.GroupBox7)
        Me.GroupBox4.Controls.Add(Me.GroupBox6)
        Me.GroupBox4.Controls.Add(Me.GroupBox5)
        Me.GroupBox4.Controls.Add(Me.IDC_COMBO_ALIGN)
        Me.GroupBox4.Controls.Add(Me.IDC_COMBO_UNIT)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Location = New System.Drawing.Point(29, 179)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(450, 408)
        Me.GroupBox4.TabIndex = 51
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Position and Size"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.IDC_COMBO_DIRECTION)
        Me.GroupBox8.Location = New System.Drawing.Point(15, 323)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(175, 63)
        Me.GroupBox8.TabIndex = 7
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Direction"
        '
        'IDC_COMBO_DIRECTION
        '
        Me.IDC_COMBO_DIRECTION.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.IDC_COMBO_DIRECTION.FormattingEnabled = True
        Me.IDC_COMBO_DIRECTION.Items.AddRange(New Object() {"Left-Right", "Right-Left", "Top-Bottom", "Bottom-Top"})
        Me.IDC_COMBO_DIRECTION.Location = New System.Drawing.Point(27, 23)
        Me.IDC_COMBO_DIRECTION.Name = "IDC_COMBO_DIRECTION"
        Me.IDC_COMBO_DIRECTION.Size = New System.Drawing.Size(119, 21)
        Me.IDC_COMBO_DIRECTION.TabIndex = 0
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.IDC_UNIT4)
        Me.GroupBox7.Controls.Add(Me.IDC_UNIT3)
        Me.GroupBox7.Controls.Add(Me.IDC_HEIGHT)
        Me.GroupBox7.Controls.Add(Me.IDC_WIDTH)
        Me.GroupBox7.Controls.Add(Me.Label15)
        Me.GroupBox7.Controls.Add(Me.Label14)
        Me.GroupBox7.Controls.Add(Me.IDC_COMBO_SIZE)
        Me.GroupBox7.Location = New System.Drawing.Point(15, 190)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(175, 123)
        Me.GroupBox7.TabIndex = 6
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Size"
        '
        'IDC_UNIT4
        '
        Me.IDC_UNIT4.AutoSize = True
        Me.IDC_UNIT4.Location = New System.Drawing.Point(116, 93)
        Me.IDC_UNIT4.Name = "IDC_UNIT4"
        Me.IDC_UNIT4.Size = New System.Drawing.Size(27, 13)
        Me.IDC_UNIT4.TabIndex = 6
        Me.IDC_UNIT4.Text = "xxxx"
        '
        'IDC_UNIT3
        '
        Me.IDC_UNIT3.AutoSize = True
        Me.IDC_UNIT3.Location = New System.Drawing.Point(117, 61)
        Me.IDC_UNIT3.Name = "IDC_UNIT3"
        Me.IDC_UNIT3.Size = New System.Drawing.Size(27, 13)
        Me.IDC_UNIT3.TabIndex = 5
        Me.IDC_UNIT3.Text = "xxxx"
        '
        'IDC_HEIGHT
        '
        Me.IDC_HEIGHT.Location = New System.Drawing.Point(49, 86)
        Me.IDC_HEIGHT.Name = "IDC_HEIGHT"
        Me.IDC_HEIGHT.Size = New System.Drawing.Size(61, 20)
        Me.IDC_HEIGHT.TabIndex = 4
        '
        'IDC_WIDTH
        '
        Me.IDC_WIDTH.Location = New System.Drawing.Point(49, 54)
        Me.IDC_WIDTH.Name = "IDC_WIDTH"
        Me.IDC_WIDTH.Size = New System.Drawing.Size(61, 20)
        Me.IDC_WIDTH.TabIndex = 3
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(7, 93)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(41, 13)
        Me.Label15.TabIndex = 2
        Me.Label15.Text = "Height:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(7, 61)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(38, 13)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "Width:"
        '
        'IDC_COMBO_SIZE
        '
        Me.IDC_COMBO_SIZE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.IDC_COMBO_SIZE.FormattingEnabled = True
        Me.IDC_COMBO_SIZE.Items.AddRange(New Object() {"Small", "Medium", "Large", "Custom"})
        Me.IDC_COMBO_SIZE.Location = New System.Drawing.Point(28, 21)
        Me.IDC_COMBO_SIZE.Name = "IDC_COMBO_SIZE"
        Me.IDC_COMBO_SIZE.Size = New System.Drawing.Size(118, 21)
        Me.IDC_COMBO_SIZE.TabIndex = 0
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.IDC_UNIT2)
        Me.GroupBox6.Controls.Add(Me.IDC_UNIT1)
        Me.GroupBox6.Controls.Add(Me.IDC_YOFFSET)
        Me.GroupBox6.Controls.Add(Me.IDC_XOFFSET)
        Me.GroupBox6.Controls.Add(Me.Label13)
        Me.GroupBox6.Controls.Add(Me.Label12)
        Me.GroupBox6.Location = New System.Drawing.Point(15, 90)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(175, 90)
        Me.GroupBox6.TabIndex = 5
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Offset"
        '
        'IDC_UNIT2
        '
        Me.IDC_UNIT2.AutoSize = True
        Me.IDC_UNIT2.Location = New System.Drawing.Point(117, 57)
        Me.IDC_UNIT2.Name = "IDC_UNIT2"
        Me.IDC_UNIT2.Size = New System.Drawing.Size(27, 13)
        Me.IDC_UNIT2.TabIndex = 5
        Me.IDC_UNIT2.Text = "xxxx"
        '
        'IDC_UNIT1
        '
        Me.IDC_UNIT1.AutoSize = True
        Me.IDC_UNIT1.Location = New System.Drawing.Point(117, 25)
        Me.IDC_UNIT1.Name = "IDC_UNIT1"
        Me.IDC_UNIT1.Size = New System.Drawing.Size(27, 13)
        Me.IDC_UNIT1.TabIndex = 4
        Me.IDC_UNIT1.Text = "xxxx"
        '
        'IDC_YOFFSET
        '
        Me.IDC_YOFFSET.Location = New System.Drawing.Point(49, 54)
        Me.IDC_YOFFSET.Name = "IDC_YOFFSET"
        Me.IDC_YOFFSET.Size = New System.Drawing.Size(64, 20)
        Me.IDC_YOFFSET.TabIndex = 3
        '
        'IDC_XOFFSET
        '
        Me.IDC_XOFFSET.Location = New System.Drawing.Point(49, 22)
        Me.IDC_XOFFSET.Name = "IDC_XOFFSET"
        Me.IDC_XOFFSET.Size = New System.Drawing.Size(64, 20)
        Me.IDC_XOFFSET.TabIndex = 2
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(13, 57)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(34, 13)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "Y-dir.:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(13, 25)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(34, 13)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "X-dir.:"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.IDC_PREVIEW)
        Me.GroupBox5.Location = New System.Drawing.Point(203, 21)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(231, 365)
        Me.GroupBox5.TabIndex = 4
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Preview"
        '
        'IDC_PREVIEW
        '
        Me.IDC_PREVIEW.Location = New System.Drawing.Point(13, 28)
        Me.IDC_PREVIEW.Name = "IDC_PREVIEW"
        Me.IDC_PREVIEW.Size = New System.Drawing.Size(204, 318)
        Me.IDC_PREVIEW.TabIndex = 1
        '
        'IDC_COMBO_ALIGN
        '
        Me.IDC_COMBO_ALIGN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.IDC_COMBO_ALIGN.FormattingEnabled = True
        Me.IDC_COMBO_ALIGN.Items.AddRange(New Object() {"Left-Top", "Right-Top", "Left-Bottom", "Right-Bottom"})
        Me.IDC_COMBO_ALIGN.Location = New System.Drawing.Point(73, 54)
        Me.IDC_COMBO_ALIGN.Name = "IDC_COMBO_ALIGN"
        Me.IDC_COMBO_ALIGN.Size = New System.Drawing.Size(117, 21)
        Me.IDC_COMBO_ALIGN.TabIndex = 3
        '
        'IDC_COMBO_UNIT
        '
        Me.IDC_COMBO_UNIT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.IDC_COMBO_UNIT.FormattingEnabled = True
        Me.IDC_COMBO_UNIT.Items.AddRange(New Object() {"pixels", "mm", "inch/100"})
        Me.IDC_COMBO_UNIT.Location = New System.Drawing.Point(74, 21)
        Me.IDC_COMBO_UNIT.Name = "IDC_COMBO_UNIT"
        Me.IDC_COMBO_UNIT.Size = New System.Drawing.Size(116, 21)
        Me.IDC_COMBO_UNIT.TabIndex = 2
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(32, 57)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(33, 13)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "Align:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(37, 26)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Unit:"
        '
        'IDC_ADVANCED
        '
        Me.IDC_ADVANCED.Location = New System.Drawing.Point(214, 624)
        Me.IDC_ADVANCED.Name = "IDC_ADVANCED"
        Me.IDC_ADVANCED.Size = New System.Drawing.Size(121, 23)
        Me.IDC_ADVANCED.TabIndex = 52
        Me.IDC_ADVANCED.Text = "&Advanced Settings"
        '
        'FormBarCodeWriting
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(510, 666)
        Me.Controls.Add(Me.IDC_ADVANCED)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.BTNCancel)
        Me.Controls.Add(Me.BTNOK)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormBarCodeWriting"
        Me.ShowInTaskbar = False
        Me.Text = "Barcode Writing Dialog"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents IDC_COMBO_CODING As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents IDC_COMBO_DIRECTION As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents IDC_COMBO_ALIGN As System.Windows.Forms.ComboBox
    Friend WithEvents IDC_COMBO_UNIT As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents IDC_ADVANCED As System.Windows.Forms.Button
    Friend WithEvents IDC_HEIGHT As System.Windows.Forms.TextBox
    Friend WithEvents IDC_WIDTH As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents IDC_COMBO_SIZE As System.Windows.Forms.ComboBox
    Friend WithEvents IDC_UNIT1 As System.Windows.Forms.Label
    Friend WithEvents IDC_YOFFSET As System.Windows.Forms.TextBox
    Friend WithEvents IDC_XOFFSET As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents IDC_UNIT4 As System.Windows.Forms.Label
    Friend WithEvents IDC_UNIT3 As System.Windows.Forms.Label
    Friend WithEvents IDC_UNIT2 As System.Windows.Forms.Label
    Private WithEvents IDC_PREVIEW As System.Windows.Forms.Panel
End Class
