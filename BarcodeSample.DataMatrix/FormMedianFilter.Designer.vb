<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FormMedianFilter
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Private WithEvents SizeMatrix1 As System.Windows.Forms.TextBox
	Private WithEvents label1 As System.Windows.Forms.Label
	Private WithEvents ButtonCancel As System.Windows.Forms.Button
	Private WithEvents ButtonOK As System.Windows.Forms.Button
	Friend WithEvents Label2 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.SizeMatrix1 = New System.Windows.Forms.TextBox
        Me.label1 = New System.Windows.Forms.Label
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'SizeMatrix1
        '
        Me.SizeMatrix1.Location = New System.Drawing.Point(172, 67)
        Me.SizeMatrix1.MaxLength = 1
        Me.SizeMatrix1.Name = "SizeMatrix1"
        Me.SizeMatrix1.Size = New System.Drawing.Size(68, 20)
        Me.SizeMatrix1.TabIndex = 11
        Me.SizeMatrix1.Text = "5"
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(12, 70)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(76, 13)
        Me.label1.TabIndex = 10
        Me.label1.Text = "Size of Matrix :"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(138, 114)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(83, 28)
        Me.ButtonCancel.TabIndex = 9
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(26, 114)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(83, 28)
        Me.ButtonOK.TabIndex = 8
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(236, 43)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "You should use this filter to remove noise from a picture. Advise: The noise remo" & _
            "val filter may damage the barcode."
        '
        'FormMedianFilter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(252, 154)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.SizeMatrix1)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormMedianFilter"
        Me.ShowIcon = False
        Me.Text = "Median Filter"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region

End Class
