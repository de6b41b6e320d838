<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormAdvancedSettings
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.groupBox1 = New System.Windows.Forms.GroupBox()
        Me.IDC_TRUNCATED = New System.Windows.Forms.CheckBox()
        Me.label2 = New System.Windows.Forms.Label()
        Me.label1 = New System.Windows.Forms.Label()
        Me.IDC_COLUMNS = New System.Windows.Forms.TextBox()
        Me.IDC_ROWS = New System.Windows.Forms.TextBox()
        Me.groupBox2 = New System.Windows.Forms.GroupBox()
        Me.label4 = New System.Windows.Forms.Label()
        Me.label3 = New System.Windows.Forms.Label()
        Me.IDC_MODULEHEIGHT = New System.Windows.Forms.TextBox()
        Me.IDC_MODULEWIDTH = New System.Windows.Forms.TextBox()
        Me.label5 = New System.Windows.Forms.Label()
        Me.IDC_ECCLEVEL = New System.Windows.Forms.ComboBox()
        Me.IDC_CANCEL = New System.Windows.Forms.Button()
        Me.IDC_OK = New System.Windows.Forms.Button()
        Me.groupBox1.SuspendLayout()
        Me.groupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'groupBox1
        '
        Me.groupBox1.Controls.Add(Me.IDC_TRUNCATED)
        Me.groupBox1.Controls.Add(Me.label2)
        Me.groupBox1.Controls.Add(Me.label1)
        Me.groupBox1.Controls.Add(Me.IDC_COLUMNS)
        Me.groupBox1.Controls.Add(Me.IDC_ROWS)
        Me.groupBox1.Location = New System.Drawing.Point(12, 21)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(227, 142)
        Me.groupBox1.TabIndex = 5
        Me.groupBox1.TabStop = False
        Me.groupBox1.Text = "Logical Symbol Size"
        '
        'IDC_TRUNCATED
        '
        Me.IDC_TRUNCATED.AutoSize = True
        Me.IDC_TRUNCATED.Location = New System.Drawing.Point(80, 102)
        Me.IDC_TRUNCATED.Name = "IDC_TRUNCATED"
        Me.IDC_TRUNCATED.Size = New System.Drawing.Size(112, 17)
        Me.IDC_TRUNCATED.TabIndex = 4
        Me.IDC_TRUNCATED.Text = "Truncated Symbol"
        Me.IDC_TRUNCATED.UseVisualStyleBackColor = True
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(30, 69)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(50, 13)
        Me.label2.TabIndex = 3
        Me.label2.Text = "Columns:"
        Me.label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(43, 35)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(37, 13)
        Me.label1.TabIndex = 2
        Me.label1.Text = "Rows:"
        Me.label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'IDC_COLUMNS
        '
        Me.IDC_COLUMNS.Location = New System.Drawing.Point(83, 65)
        Me.IDC_COLUMNS.Name = "IDC_COLUMNS"
        Me.IDC_COLUMNS.Size = New System.Drawing.Size(120, 20)
        Me.IDC_COLUMNS.TabIndex = 1
        '
        'IDC_ROWS
        '
        Me.IDC_ROWS.Location = New System.Drawing.Point(83, 35)
        Me.IDC_ROWS.Name = "IDC_ROWS"
        Me.IDC_ROWS.Size = New System.Drawing.Size(120, 20)
        Me.IDC_ROWS.TabIndex = 0
        '
        'groupBox2
        '
        Me.groupBox2.Controls.Add(Me.label4)
        Me.groupBox2.Controls.Add(Me.label3)
        Me.groupBox2.Controls.Add(Me.IDC_MODULEHEIGHT)
        Me.groupBox2.Controls.Add(Me.IDC_MODULEWIDTH)
        Me.groupBox2.Location = New System.Drawing.Point(12, 179)
        Me.groupBox2.Name = "groupBox2"
        Me.groupBox2.Size = New System.Drawing.Size(227, 107)
        Me.groupBox2.TabIndex = 6
        Me.groupBox2.TabStop = False
        Me.groupBox2.Text = "Module Size"
        '
        'label4
        '
        Me.label4.AutoSize = True
        Me.label4.Location = New System.Drawing.Point(40, 70)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(41, 13)
        Me.label4.TabIndex = 5
        Me.label4.Text = "Height:"
        Me.label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Location = New System.Drawing.Point(41, 33)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(38, 13)
        Me.label3.TabIndex = 4
        Me.label3.Text = "Width:"
        Me.label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'IDC_MODULEHEIGHT
        '
        Me.IDC_MODULEHEIGHT.Location = New System.Drawing.Point(84, 67)
        Me.IDC_MODULEHEIGHT.Name = "IDC_MODULEHEIGHT"
        Me.IDC_MODULEHEIGHT.Size = New System.Drawing.Size(120, 20)
        Me.IDC_MODULEHEIGHT.TabIndex = 3
        '
        'IDC_MODULEWIDTH
        '
        Me.IDC_MODULEWIDTH.Location = New System.Drawing.Point(84, 30)
        Me.IDC_MODULEWIDTH.Name = "IDC_MODULEWIDTH"
        Me.IDC_MODULEWIDTH.Size = New System.Drawing.Size(120, 20)
        Me.IDC_MODULEWIDTH.TabIndex = 2
        '
        'label5
        '
        Me.label5.AutoSize = True
        Me.label5.Location = New System.Drawing.Point(12, 306)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(112, 13)
        Me.label5.TabIndex = 7
        Me.label5.Text = "Error Correction Level:"
        Me.label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'IDC_ECCLEVEL
        '
        Me.IDC_ECCLEVEL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.IDC_ECCLEVEL.FormattingEnabled = True
        Me.IDC_ECCLEVEL.Items.AddRange(New Object() {Global.Microsoft.VisualBasic.ChrW(69) & _
                    "CC Level 0", Global.Microsoft.VisualBasic.ChrW(69) & Global.Microsoft.VisualBasic.ChrW(67) & "C Level 1", Global.Microsoft.VisualBasic.ChrW(69) & Global.Microsoft.VisualBasic.ChrW(67) & "C Level 2", Global.Microsoft.VisualBasic.ChrW(69) & Global.Microsoft.VisualBasic.ChrW(67) & "C Level 3", Global.Microsoft.VisualBasic.ChrW(69) & Global.Microsoft.VisualBasic.ChrW(67) & "C Level 4", Global.Microsoft.VisualBasic.ChrW(69) & Global.Microsoft.VisualBasic.ChrW(67) & "C Level 5", Global.Microsoft.VisualBasic.ChrW(69) & Global.Microsoft.VisualBasic.ChrW(67) & "C Level 6", Global.Microsoft.VisualBasic.ChrW(69) & Global.Microsoft.VisualBasic.ChrW(67) & "C Level 7", Global.Microsoft.VisualBasic.ChrW(69) & Global.Microsoft.VisualBasic.ChrW(67) & "C Level 8", "Automatic"})
        Me.IDC_ECCLEVEL.Location = New System.Drawing.Point(15, 335)
        Me.IDC_ECCLEVEL.Name = "IDC_ECCLEVEL"
        Me.IDC_ECCLEVEL.Size = New System.Drawing.Size(224, 21)
        Me.IDC_ECCLEVEL.TabIndex = 8
        '
        'IDC_CANCEL
        '
        Me.IDC_CANCEL.Location = New System.Drawing.Point(152, 373)
        Me.IDC_CANCEL.Name = "IDC_CANCEL"
        Me.IDC_CANCEL.Size = New System.Drawing.Size(87, 28)
        Me.IDC_CANCEL.TabIndex = 9
        Me.IDC_CANCEL.Text = "Cancel"
        Me.IDC_CANCEL.UseVisualStyleBackColor = True
        '
        'IDC_OK
        '
        Me.IDC_OK.Location = New System.Drawing.Point(56, 373)
        Me.IDC_OK.Name = "IDC_OK"
        Me.IDC_OK.Size = New System.Drawing.Size(87, 28)
        Me.IDC_OK.TabIndex = 10
        Me.IDC_OK.Text = "OK"
        Me.IDC_OK.UseVisualStyleBackColor = True
        '
        'FormAdvancedSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(255, 420)
        Me.Controls.Add(Me.IDC_OK)
        Me.Controls.Add(Me.IDC_CANCEL)
        Me.Controls.Add(Me.IDC_ECCLEVEL)
        Me.Controls.Add(Me.label5)
        Me.Controls.Add(Me.groupBox2)
        Me.Controls.Add(Me.groupBox1)
        Me.Name = "FormAdvancedSettings"
        Me.Text = "Advanced Settings"
        Me.groupBox1.ResumeLayout(False)
        Me.groupBox1.PerformLayout()
        Me.groupBox2.ResumeLayout(False)
        Me.groupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents groupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents IDC_TRUNCATED As System.Windows.Forms.CheckBox
    Private WithEvents label2 As System.Windows.Forms.Label
    Private WithEvents label1 As System.Windows.Forms.Label
    Private WithEvents IDC_COLUMNS As System.Windows.Forms.TextBox
    Private WithEvents IDC_ROWS As System.Windows.Forms.TextBox
    Private WithEvents groupBox2 As System.Windows.Forms.GroupBox
    Private WithEvents label4 As System.Windows.Forms.Label
    Private WithEvents label3 As System.Windows.Forms.Label
    Private WithEvents IDC_MODULEHEIGHT As System.Windows.Forms.TextBox
    Private WithEvents IDC_MODULEWIDTH As System.Windows.Forms.TextBox
    Private WithEvents label5 As System.Windows.Forms.Label
    Private WithEvents IDC_ECCLEVEL As System.Windows.Forms.ComboBox
    Private WithEvents IDC_CANCEL As System.Windows.Forms.Button
    Private WithEvents IDC_OK As System.Windows.Forms.Button
End Class
