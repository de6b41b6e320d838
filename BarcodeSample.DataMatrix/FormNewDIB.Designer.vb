Partial Class FormNewDIB
	#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents bCancel As System.Windows.Forms.Button
	Friend WithEvents bOK As System.Windows.Forms.Button
	Friend WithEvents cbDIBCOLOR As System.Windows.Forms.ComboBox
	Friend WithEvents cbBPS As System.Windows.Forms.ComboBox
	Friend WithEvents label6 As System.Windows.Forms.Label
	Friend WithEvents label5 As System.Windows.Forms.Label
	Friend WithEvents groupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents edtVERRES As System.Windows.Forms.TextBox
	Friend WithEvents edtHORRES As System.Windows.Forms.TextBox
	Friend WithEvents label4 As System.Windows.Forms.Label
	Friend WithEvents label3 As System.Windows.Forms.Label
	Friend WithEvents groupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents edtVERSIZE As System.Windows.Forms.TextBox
	Friend WithEvents edtHORSIZE As System.Windows.Forms.TextBox
	Friend WithEvents label2 As System.Windows.Forms.Label
	Friend WithEvents label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.bCancel = New System.Windows.Forms.Button
        Me.bOK = New System.Windows.Forms.Button
        Me.cbDIBCOLOR = New System.Windows.Forms.ComboBox
        Me.cbBPS = New System.Windows.Forms.ComboBox
        Me.label6 = New System.Windows.Forms.Label
        Me.label5 = New System.Windows.Forms.Label
        Me.groupBox2 = New System.Windows.Forms.GroupBox
        Me.edtVERRES = New System.Windows.Forms.TextBox
        Me.edtHORRES = New System.Windows.Forms.TextBox
        Me.label4 = New System.Windows.Forms.Label
        Me.label3 = New System.Windows.Forms.Label
        Me.groupBox1 = New System.Windows.Forms.GroupBox
        Me.edtVERSIZE = New System.Windows.Forms.TextBox
        Me.edtHORSIZE = New System.Windows.Forms.TextBox
        Me.label2 = New System.Windows.Forms.Label
        Me.label1 = New System.Windows.Forms.Label
        Me.groupBox2.SuspendLayout()
        Me.groupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'bCancel
        '
        Me.bCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bCancel.Location = New System.Drawing.Point(272, 184)
        Me.bCancel.Name = "bCancel"
        Me.bCancel.TabIndex = 15
        Me.bCancel.Text = "Cancel"
        '
        'bOK
        '
        Me.bOK.Location = New System.Drawing.Point(272, 152)
        Me.bOK.Name = "bOK"
        Me.bOK.TabIndex = 14
        Me.bOK.Text = "OK"
        '
        'cbDIBCOLOR
        '
        Me.cbDIBCOLOR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDIBCOLOR.Items.AddRange(New Object() {"White", "Black"})
        Me.cbDIBCOLOR.Location = New System.Drawing.Point(296, 120)
        Me.cbDIBCOLOR.Name = "cbDIBCOLOR"
        Me.cbDIBCOLOR.Size = New System.Drawing.Size(72, 21)
        Me.cbDIBCOLOR.TabIndex = 13
        '
        'cbBPS
        '
        Me.cbBPS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBPS.Items.AddRange(New Object() {"1", "8", "24"})
        Me.cbBPS.Location = New System.Drawing.Point(296, 64)
        Me.cbBPS.Name = "cbBPS"
        Me.cbBPS.Size = New System.Drawing.Size(72, 21)
        Me.cbBPS.TabIndex = 12
        '
        'label6
        '
        Me.label6.Location = New System.Drawing.Point(240, 96)
        Me.label6.Name = "label6"
        Me.label6.Size = New System.Drawing.Size(72, 16)
        Me.label6.TabIndex = 11
        Me.label6.Text = "DIB color :"
        '
        'label5
        '
        Me.label5.Location = New System.Drawing.Point(232, 40)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(136, 16)
        Me.label5.TabIndex = 10
        Me.label5.Text = "Resolution (bit per pixel) :"
        '
        'groupBox2
        '
        Me.groupBox2.Controls.Add(Me.edtVERRES)
        Me.groupBox2.Controls.Add(Me.edtHORRES)
        Me.groupBox2.Controls.Add(Me.label4)
        Me.groupBox2.Controls.Add(Me.label3)
        Me.groupBox2.Location = New System.Drawing.Point(8, 120)
        Me.groupBox2.Name = "groupBox2"
        Me.groupBox2.Size = New System.Drawing.Size(216, 96)
        Me.groupBox2.TabIndex = 9
        Me.groupBox2.TabStop = False
        Me.groupBox2.Text = "Resolution (DPI) :"
        '
        'edtVERRES
        '
        Me.edtVERRES.Location = New System.Drawing.Point(144, 64)
        Me.edtVERRES.MaxLength = 4
        Me.edtVERRES.Name = "edtVERRES"
        Me.edtVERRES.Size = New System.Drawing.Size(56, 20)
        Me.edtVERRES.TabIndex = 3
        Me.edtVERRES.Text = "300"
        '
        'edtHORRES
        '
        Me.edtHORRES.Location = New System.Drawing.Point(144, 30)
        Me.edtHORRES.MaxLength = 4
        Me.edtHORRES.Name = "edtHORRES"
        Me.edtHORRES.Size = New System.Drawing.Size(56, 20)
        Me.edtHORRES.TabIndex = 2
        Me.edtHORRES.Text = "300"
        '
        'label4
        '
        Me.label4.Location = New System.Drawing.Point(16, 64)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(112, 16)
        Me.label4.TabIndex = 1
        Me.label4.Text = "Vertical Resolution :"
        '
        'label3
        '
        Me.label3.Location = New System.Drawing.Point(16, 32)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(120, 16)
        Me.label3.TabIndex = 0
        Me.label3.Text = "Horizontal Resolution :"
        '
        'groupBox1
        '
        Me.groupBox1.Controls.Add(Me.edtVERSIZE)
        Me.groupBox1.Controls.Add(Me.edtHORSIZE)
        Me.groupBox1.Controls.Add(Me.label2)
        Me.groupBox1.Controls.Add(Me.label1)
        Me.groupBox1.Location = New System.Drawing.Point(8, 8)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(216, 96)
        Me.groupBox1.TabIndex = 8
        Me.groupBox1.TabStop = False
        Me.groupBox1.Text = "Image Size :"
        '
        'edtVERSIZE
        '
        Me.edtVERSIZE.Location = New System.Drawing.Point(144, 64)
        Me.edtVERSIZE.MaxLength = 4
        Me.edtVERSIZE.Name = "edtVERSIZE"
        Me.edtVERSIZE.Size = New System.Drawing.Size(56, 20)
        Me.edtVERSIZE.TabIndex = 3
        Me.edtVERSIZE.Text = "3300"
        '
        'edtHORSIZE
        '
        Me.edtHORSIZE.Location = New System.Drawing.Point(144, 30)
        Me.edtHORSIZE.MaxLength = 4
        Me.edtHORSIZE.Name = "edtHORSIZE"
        Me.edtHORSIZE.Size = New System.Drawing.Size(56, 20)
        Me.edtHORSIZE.TabIndex = 2
        Me.edtHORSIZE.Text = "2550"
        '
        'label2
        '
        Me.label2.Location = New System.Drawing.Point(16, 64)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(120, 16)
        Me.label2.TabIndex = 1
        Me.label2.Text = "Vertical Size (pixels) :"
        '
        'label1
        '
        Me.label1.Location = New System.Drawing.Point(16, 32)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(128, 16)
        Me.label1.TabIndex = 0
        Me.label1.Text = "Horizontal Size (pixels) :"
        '
        'FormNewDIB
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.bCancel
        Me.ClientSize = New System.Drawing.Size(376, 229)
        Me.Controls.Add(Me.bCancel)
        Me.Controls.Add(Me.bOK)
        Me.Controls.Add(Me.cbDIBCOLOR)
        Me.Controls.Add(Me.cbBPS)
        Me.Controls.Add(Me.label6)
        Me.Controls.Add(Me.label5)
        Me.Controls.Add(Me.groupBox2)
        Me.Controls.Add(Me.groupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormNewDIB"
        Me.ShowInTaskbar = False
        Me.Text = "Create New Document"
        Me.groupBox2.ResumeLayout(False)
        Me.groupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
