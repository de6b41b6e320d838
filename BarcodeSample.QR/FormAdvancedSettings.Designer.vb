<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAdvancedSettings
	Inherits System.Windows.Forms.Form

	Private components As System.ComponentModel.IContainer
	Private WithEvents groupBox1 As System.Windows.Forms.GroupBox
	Private WithEvents IDC_QUIETZONE As System.Windows.Forms.TextBox
	Private WithEvents IDC_PIXELSIZE As System.Windows.Forms.TextBox
	Private WithEvents label2 As System.Windows.Forms.Label
	Private WithEvents label1 As System.Windows.Forms.Label
	Private WithEvents groupBox2 As System.Windows.Forms.GroupBox
	Private WithEvents H_radioButton As System.Windows.Forms.RadioButton
	Private WithEvents Q_radioButton As System.Windows.Forms.RadioButton
	Private WithEvents M_radioButton As System.Windows.Forms.RadioButton
	Private WithEvents L_radioButton As System.Windows.Forms.RadioButton
	Private WithEvents IDC_CANCEL As System.Windows.Forms.Button
	Private WithEvents IDC_OK As System.Windows.Forms.Button

	''' <summary>
	''' Clean up any resources being used.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If components IsNot Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

#Region "Windows Form Designer generated code"
	''' <summary>
	''' Required method for Designer support - do not modify
	''' the contents of this method with the code editor.
	''' </summary>
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.groupBox1 = New System.Windows.Forms.GroupBox()
		Me.IDC_QUIETZONE = New System.Windows.Forms.TextBox()
		Me.IDC_PIXELSIZE = New System.Windows.Forms.TextBox()
		Me.label2 = New System.Windows.Forms.Label()
		Me.label1 = New System.Windows.Forms.Label()
		Me.groupBox2 = New System.Windows.Forms.GroupBox()
		Me.H_radioButton = New System.Windows.Forms.RadioButton()
		Me.Q_radioButton = New System.Windows.Forms.RadioButton()
		Me.M_radioButton = New System.Windows.Forms.RadioButton()
		Me.L_radioButton = New System.Windows.Forms.RadioButton()
		Me.IDC_CANCEL = New System.Windows.Forms.Button()
		Me.IDC_OK = New System.Windows.Forms.Button()
		Me.groupBox1.SuspendLayout()
		Me.groupBox2.SuspendLayout()
		Me.SuspendLayout()
		'
		'groupBox1
		'
		Me.groupBox1.Controls.Add(Me.IDC_QUIETZONE)
		Me.groupBox1.Controls.Add(Me.IDC_PIXELSIZE)
		Me.groupBox1.Controls.Add(Me.label2)
		Me.groupBox1.Controls.Add(Me.label1)
		Me.groupBox1.Location = New System.Drawing.Point(12, 12)
		Me.groupBox1.Name = "groupBox1"
		Me.groupBox1.Size = New System.Drawing.Size(240, 114)
		Me.groupBox1.TabIndex = 4
		Me.groupBox1.TabStop = False
		Me.groupBox1.Text = "Sizes"
		'
		'IDC_QUIETZONE
		'
		Me.IDC_QUIETZONE.Location = New System.Drawing.Point(155, 55)
		Me.IDC_QUIETZONE.Name = "IDC_QUIETZONE"
		Me.IDC_QUIETZONE.Size = New System.Drawing.Size(72, 20)
		Me.IDC_QUIETZONE.TabIndex = 3
		'
		'IDC_PIXELSIZE
		'
		Me.IDC_PIXELSIZE.Location = New System.Drawing.Point(155, 23)
		Me.IDC_PIXELSIZE.Name = "IDC_PIXELSIZE"
		Me.IDC_PIXELSIZE.Size = New System.Drawing.Size(72, 20)
		Me.IDC_PIXELSIZE.TabIndex = 2
		'
		'label2
		'
		Me.label2.AutoSize = True
		Me.label2.Location = New System.Drawing.Point(8, 58)
		Me.label2.Name = "label2"
		Me.label2.Size = New System.Drawing.Size(129, 13)
		Me.label2.TabIndex = 1
		Me.label2.Text = "Logical Quiet Zone Size  :"
		Me.label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'label1
		'
		Me.label1.AutoSize = True
		Me.label1.Location = New System.Drawing.Point(49, 24)
		Me.label1.Name = "label1"
		Me.label1.Size = New System.Drawing.Size(88, 13)
		Me.label1.TabIndex = 0
		Me.label1.Text = "Cell Size (pixels) :"
		Me.label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'groupBox2
		'
		Me.groupBox2.Controls.Add(Me.H_radioButton)
		Me.groupBox2.Controls.Add(Me.Q_radioButton)
		Me.groupBox2.Controls.Add(Me.M_radioButton)
		Me.groupBox2.Controls.Add(Me.L_radioButton)
		Me.groupBox2.Location = New System.Drawing.Point(15, 144)
		Me.groupBox2.Name = "groupBox2"
		Me.groupBox2.Size = New System.Drawing.Size(237, 145)
		Me.groupBox2.TabIndex = 5
		Me.groupBox2.TabStop = False
		Me.groupBox2.Text = "Level of Error Correction"
		'
		'H_radioButton
		'
		Me.H_radioButton.AutoSize = True
		Me.H_radioButton.Location = New System.Drawing.Point(72, 112)
		Me.H_radioButton.Name = "H_radioButton"
		Me.H_radioButton.Size = New System.Drawing.Size(64, 17)
		Me.H_radioButton.TabIndex = 3
		Me.H_radioButton.TabStop = True
		Me.H_radioButton.Text = "H (High)"
		Me.H_radioButton.UseVisualStyleBackColor = True
		'
		'Q_radioButton
		'
		Me.Q_radioButton.AutoSize = True
		Me.Q_radioButton.Location = New System.Drawing.Point(72, 83)
		Me.Q_radioButton.Name = "Q_radioButton"
		Me.Q_radioButton.Size = New System.Drawing.Size(78, 17)
		Me.Q_radioButton.TabIndex = 2
		Me.Q_radioButton.TabStop = True
		Me.Q_radioButton.Text = "Q (Quartile)"
		Me.Q_radioButton.UseVisualStyleBackColor = True
		'
		'M_radioButton
		'
		Me.M_radioButton.AutoSize = True
		Me.M_radioButton.Location = New System.Drawing.Point(72, 54)
		Me.M_radioButton.Name = "M_radioButton"
		Me.M_radioButton.Size = New System.Drawing.Size(80, 17)
		Me.M_radioButton.TabIndex = 1
		Me.M_radioButton.TabStop = True
		Me.M_radioButton.Text = "M (Medium)"
		Me.M_radioButton.UseVisualStyleBackColor = True
		'
		'L_radioButton
		'
		Me.L_radioButton.AutoSize = True
		Me.L_radioButton.Location = New System.Drawing.Point(72, 25)
		Me.L_radioButton.Name = "L_radioButton"
		Me.L_radioButton.Size = New System.Drawing.Size(60, 17)
		Me.L_radioButton.TabIndex = 0
		Me.L_radioButton.TabStop = True
		Me.L_radioButton.Text = "L (Low)"
		Me.L_radioButton.UseVisualStyleBackColor = True
		'
		'IDC_CANCEL
		'
		Me.IDC_CANCEL.Location = New System.Drawing.Point(165, 309)
		Me.IDC_CANCEL.Name = "IDC_CANCEL"
		Me.IDC_CANCEL.Size = New System.Drawing.Size(87, 28)
		Me.IDC_CANCEL.TabIndex = 6
		Me.IDC_CANCEL.Text = "Cancel"
		Me.IDC_CANCEL.UseVisualStyleBackColor = True
		'
		'IDC_OK
		'
		Me.IDC_OK.Location = New System.Drawing.Point(72, 309)
		Me.IDC_OK.Name = "IDC_OK"
		Me.IDC_OK.Size = New System.Drawing.Size(87, 28)
		Me.IDC_OK.TabIndex = 7
		Me.IDC_OK.Text = "OK"
		Me.IDC_OK.UseVisualStyleBackColor = True
		'
		'FormAdvancedSettings
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0F, 13.0F)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(268, 354)
		Me.Controls.Add(Me.IDC_OK)
		Me.Controls.Add(Me.IDC_CANCEL)
		Me.Controls.Add(Me.groupBox2)
		Me.Controls.Add(Me.groupBox1)
		Me.Name = "FormAdvancedSettings"
		Me.Text = "Advanced Settings"
		Me.groupBox1.ResumeLayout(False)
		Me.groupBox1.PerformLayout()
		Me.groupBox2.ResumeLayout(False)
		Me.groupBox2.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
#End Region
End Class
