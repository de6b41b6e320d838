<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnalyzeImage
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents EDTQUIETZONESIZE As System.Windows.Forms.TextBox
    Friend WithEvents EDTPIXELSIZE As System.Windows.Forms.TextBox
    Friend WithEvents label2 As System.Windows.Forms.Label
    Friend WithEvents label1 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.EDTQUIETZONESIZE = New System.Windows.Forms.TextBox
        Me.EDTPIXELSIZE = New System.Windows.Forms.TextBox
        Me.label2 = New System.Windows.Forms.Label
        Me.label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(152, 96)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(64, 24)
        Me.ButtonCancel.TabIndex = 11
        Me.ButtonCancel.Text = "Cancel"
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(40, 96)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(64, 24)
        Me.ButtonOK.TabIndex = 10
        Me.ButtonOK.Text = "OK"
        '
        'EDTQUIETZONESIZE
        '
        Me.EDTQUIETZONESIZE.Location = New System.Drawing.Point(184, 62)
        Me.EDTQUIETZONESIZE.MaxLength = 2
        Me.EDTQUIETZONESIZE.Name = "EDTQUIETZONESIZE"
        Me.EDTQUIETZONESIZE.Size = New System.Drawing.Size(48, 20)
        Me.EDTQUIETZONESIZE.TabIndex = 9
        Me.EDTQUIETZONESIZE.Text = "10"
        '
        'EDTPIXELSIZE
        '
        Me.EDTPIXELSIZE.Location = New System.Drawing.Point(184, 22)
        Me.EDTPIXELSIZE.MaxLength = 2
        Me.EDTPIXELSIZE.Name = "EDTPIXELSIZE"
        Me.EDTPIXELSIZE.Size = New System.Drawing.Size(48, 20)
        Me.EDTPIXELSIZE.TabIndex = 8
        Me.EDTPIXELSIZE.Text = "5"
        '
        'label2
        '
        Me.label2.Location = New System.Drawing.Point(16, 64)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(176, 16)
        Me.label2.TabIndex = 7
        Me.label2.Text = "Minimal Quiet Zone Size (pixels) : "
        '
        'label1
        '
        Me.label1.Location = New System.Drawing.Point(16, 24)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(144, 16)
        Me.label1.TabIndex = 6
        Me.label1.Text = "Minimal Cell Size (pixels) : "
        '
        'frmAnalyzeImage
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(250, 133)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.EDTQUIETZONESIZE)
        Me.Controls.Add(Me.EDTPIXELSIZE)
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

    End Sub
End Class
