Partial Public Class FormAbout
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents pictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents groupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents label5 As System.Windows.Forms.Label
    Friend WithEvents label4 As System.Windows.Forms.Label
    Friend WithEvents label3 As System.Windows.Forms.Label
    Friend WithEvents label2 As System.Windows.Forms.Label
    Friend WithEvents close_button As System.Windows.Forms.Button
    Friend WithEvents label1 As System.Windows.Forms.Label

    '
    ' Dialog window initialization
    '

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormAbout))
        Me.pictureBox1 = New System.Windows.Forms.PictureBox
        Me.groupBox1 = New System.Windows.Forms.GroupBox
        Me.label5 = New System.Windows.Forms.Label
        Me.label4 = New System.Windows.Forms.Label
        Me.label3 = New System.Windows.Forms.Label
        Me.label2 = New System.Windows.Forms.Label
        Me.close_button = New System.Windows.Forms.Button
        Me.label1 = New System.Windows.Forms.Label
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pictureBox1
        '
        Me.pictureBox1.Image = CType(resources.GetObject("pictureBox1.Image"), System.Drawing.Image)
        Me.pictureBox1.Location = New System.Drawing.Point(128, 8)
        Me.pictureBox1.Name = "pictureBox1"
        Me.pictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.pictureBox1.TabIndex = 14
        Me.pictureBox1.TabStop = False
        '
        'groupBox1
        '
        Me.groupBox1.Controls.Add(Me.label5)
        Me.groupBox1.Controls.Add(Me.label4)
        Me.groupBox1.Controls.Add(Me.label3)
        Me.groupBox1.Controls.Add(Me.label2)
        Me.groupBox1.Location = New System.Drawing.Point(8, 72)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(264, 112)
        Me.groupBox1.TabIndex = 13
        Me.groupBox1.TabStop = False
        '
        'label5
        '
        Me.label5.Location = New System.Drawing.Point(53, 88)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(179, 16)
        Me.label5.TabIndex = 3
        Me.label5.Text = "Web site: http://www.vendor.example"
        '
        'label4
        '
        Me.label4.Location = New System.Drawing.Point(64, 64)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(147, 16)
        Me.label4.TabIndex = 2
        Me.label4.Text = "E-mail: sales@vendor.example"
        '
        'label3
        '
        Me.label3.Location = New System.Drawing.Point(9, 40)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(243, 16)
        Me.label3.TabIndex = 1
        Me.label3.Text = "FAX: +1 (555) 010-0199"
        Me.label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'label2
        '
        Me.label2.Location = New System.Drawing.Point(6, 16)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(246, 16)
        Me.label2.TabIndex = 0
        Me.label2.Text = "Tel: +1 (555) 010-0100"
        Me.label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'close_button
        '
        Me.close_button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.close_button.Location = New System.Drawing.Point(104, 200)
        Me.close_button.Name = "close_button"
        Me.close_button.Size = New System.Drawing.Size(56, 24)
        Me.close_button.TabIndex = 11
        Me.close_button.Text = "&OK"
        '
        'label1
        '
        Me.label1.Location = New System.Drawing.Point(20, 51)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(240, 16)
        Me.label1.TabIndex = 12
        Me.label1.Text = "Copyright ©  Vendor Company, 2011"
        Me.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FormAbout
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(280, 229)
        Me.ControlBox = False
        Me.Controls.Add(Me.pictureBox1)
        Me.Controls.Add(Me.groupBox1)
        Me.Controls.Add(Me.close_button)
        Me.Controls.Add(Me.label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormAbout"
        Me.ShowInTaskbar = False
        Me.Text = "About..."
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
