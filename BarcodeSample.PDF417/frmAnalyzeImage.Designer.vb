Partial Class frmAnalyzeImage
Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

	'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents EDTQUIETZONESIZE As System.Windows.Forms.TextBox
    Friend WithEvents label2 As System.Windows.Forms.Label
    Friend WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents SizeMatrix1 As System.Windows.Forms.TextBox
    Friend WithEvents FILTERMSG As System.Windows.Forms.Label
    Friend WithEvents EDTFILTERSIZE As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.EDTQUIETZONESIZE = New System.Windows.Forms.TextBox()
        Me.EDTFILTERSIZE = New System.Windows.Forms.TextBox()
        Me.label2 = New System.Windows.Forms.Label()
        Me.label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SizeMatrix1 = New System.Windows.Forms.TextBox()
        Me.FILTERMSG = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(151, 189)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(64, 24)
        Me.ButtonCancel.TabIndex = 11
        Me.ButtonCancel.Text = "Cancel"
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(34, 189)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(64, 24)
        Me.ButtonOK.TabIndex = 10
        Me.ButtonOK.Text = "OK"
        '
        'EDTQUIETZONESIZE
        '
        Me.EDTQUIETZONESIZE.Location = New System.Drawing.Point(183, 108)
        Me.EDTQUIETZONESIZE.MaxLength = 2
        Me.EDTQUIETZONESIZE.Name = "EDTQUIETZONESIZE"
        Me.EDTQUIETZONESIZE.Size = New System.Drawing.Size(48, 20)
        Me.EDTQUIETZONESIZE.TabIndex = 9
        Me.EDTQUIETZONESIZE.Text = "10"
        '
        'EDTFILTERSIZE
        '
        Me.EDTFILTERSIZE.Location = New System.Drawing.Point(183, 68)
        Me.EDTFILTERSIZE.MaxLength = 2
        Me.EDTFILTERSIZE.Name = "EDTFILTERSIZE"
        Me.EDTFILTERSIZE.Size = New System.Drawing.Size(48, 20)
        Me.EDTFILTERSIZE.TabIndex = 8
        Me.EDTFILTERSIZE.Text = "0"
        '
        'label2
        '
        Me.label2.Location = New System.Drawing.Point(15, 110)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(176, 16)
        Me.label2.TabIndex = 7
        Me.label2.Text = "Minimal Quiet Zone Size (pixels) : "
        '
        'label1
        '
        Me.label1.Location = New System.Drawing.Point(15, 70)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(144, 16)
        Me.label1.TabIndex = 6
        Me.label1.Text = "FilterSize (pixels) : "
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 152)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 13)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Size of Matrix :"
        '
        'SizeMatrix1
        '
        Me.SizeMatrix1.Location = New System.Drawing.Point(183, 145)
        Me.SizeMatrix1.MaxLength = 2
        Me.SizeMatrix1.Name = "SizeMatrix1"
        Me.SizeMatrix1.Size = New System.Drawing.Size(48, 20)
        Me.SizeMatrix1.TabIndex = 13
        Me.SizeMatrix1.Text = "5"
        '
        'FILTERMSG
        '
        Me.FILTERMSG.Location = New System.Drawing.Point(12, 11)
        Me.FILTERMSG.Name = "FILTERMSG"
        Me.FILTERMSG.Size = New System.Drawing.Size(218, 45)
        Me.FILTERMSG.TabIndex = 14
        Me.FILTERMSG.Text = "You should use this filter to remove noise from a picture. Advise: The noise remo" & _
            "val filter may damage the barcode."
        '
        'frmAnalyzeImage
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(250, 235)
        Me.Controls.Add(Me.FILTERMSG)
        Me.Controls.Add(Me.SizeMatrix1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.EDTQUIETZONESIZE)
        Me.Controls.Add(Me.EDTFILTERSIZE)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnalyzeImage"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Analyze Image Dialog"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
