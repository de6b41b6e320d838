Partial Class FormBarDetect
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If (disposing) Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents BTNCancel As System.Windows.Forms.Button
    Friend WithEvents BTNOK As System.Windows.Forms.Button
    Friend WithEvents label12 As System.Windows.Forms.Label
    Friend WithEvents label11 As System.Windows.Forms.Label
    Friend WithEvents groupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents EDTBottom As System.Windows.Forms.TextBox
    Friend WithEvents label9 As System.Windows.Forms.Label
    Friend WithEvents label10 As System.Windows.Forms.Label
    Friend WithEvents EDTRight As System.Windows.Forms.TextBox
    Friend WithEvents EDTTop As System.Windows.Forms.TextBox
    Friend WithEvents label8 As System.Windows.Forms.Label
    Friend WithEvents label7 As System.Windows.Forms.Label
    Friend WithEvents EDTLeft As System.Windows.Forms.TextBox
    Friend WithEvents EDTAngleDiff As System.Windows.Forms.TextBox
    Friend WithEvents EDTDistanceratio As System.Windows.Forms.TextBox
    Friend WithEvents EDTSideRatio As System.Windows.Forms.TextBox
    Friend WithEvents label6 As System.Windows.Forms.Label
    Friend WithEvents label5 As System.Windows.Forms.Label
    Friend WithEvents label4 As System.Windows.Forms.Label
    Friend WithEvents EDTEnlargePercent As System.Windows.Forms.TextBox
    Friend WithEvents EDTBarNumber As System.Windows.Forms.TextBox
    Friend WithEvents EDTMatrixSize As System.Windows.Forms.TextBox
    Friend WithEvents label3 As System.Windows.Forms.Label
    Friend WithEvents label2 As System.Windows.Forms.Label
    Friend WithEvents label1 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.BTNCancel = New System.Windows.Forms.Button
        Me.BTNOK = New System.Windows.Forms.Button
        Me.label12 = New System.Windows.Forms.Label
        Me.label11 = New System.Windows.Forms.Label
        Me.groupBox1 = New System.Windows.Forms.GroupBox
        Me.EDTBottom = New System.Windows.Forms.TextBox
        Me.label9 = New System.Windows.Forms.Label
        Me.label10 = New System.Windows.Forms.Label
        Me.EDTRight = New System.Windows.Forms.TextBox
        Me.EDTTop = New System.Windows.Forms.TextBox
        Me.label8 = New System.Windows.Forms.Label
        Me.label7 = New System.Windows.Forms.Label
        Me.EDTLeft = New System.Windows.Forms.TextBox
        Me.EDTAngleDiff = New System.Windows.Forms.TextBox
        Me.EDTDistanceratio = New System.Windows.Forms.TextBox
        Me.EDTSideRatio = New System.Windows.Forms.TextBox
        Me.label6 = New System.Windows.Forms.Label
        Me.label5 = New System.Windows.Forms.Label
        Me.label4 = New System.Windows.Forms.Label
        Me.EDTEnlargePercent = New System.Windows.Forms.TextBox
        Me.EDTBarNumber = New System.Windows.Forms.TextBox
        Me.EDTMatrixSize = New System.Windows.Forms.TextBox
        Me.label3 = New System.Windows.Forms.Label
        Me.label2 = New System.Windows.Forms.Label
        Me.label1 = New System.Windows.Forms.Label
        Me.groupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'BTNCancel
        '
        Me.BTNCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTNCancel.Location = New System.Drawing.Point(360, 192)
        Me.BTNCancel.Name = "BTNCancel"
        Me.BTNCancel.TabIndex = 33
        Me.BTNCancel.Text = "&Cancel"
        '
        'BTNOK
        '
        Me.BTNOK.Location = New System.Drawing.Point(360, 152)
        Me.BTNOK.Name = "BTNOK"
        Me.BTNOK.TabIndex = 32
        Me.BTNOK.Text = "&OK"
        '
        'label12
        '
        Me.label12.Location = New System.Drawing.Point(144, 96)
        Me.label12.Name = "label12"
        Me.label12.Size = New System.Drawing.Size(24, 16)
        Me.label12.TabIndex = 31
        Me.label12.Text = "/10"
        '
        'label11
        '
        Me.label11.Location = New System.Drawing.Point(312, 96)
        Me.label11.Name = "label11"
        Me.label11.Size = New System.Drawing.Size(24, 16)
        Me.label11.TabIndex = 30
        Me.label11.Text = "/10"
        '
        'groupBox1
        '
        Me.groupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.EDTBottom, Me.label9, Me.label10, Me.EDTRight, Me.EDTTop, Me.label8, Me.label7, Me.EDTLeft})
        Me.groupBox1.Location = New System.Drawing.Point(8, 128)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(296, 104)
        Me.groupBox1.TabIndex = 29
        Me.groupBox1.TabStop = False
        Me.groupBox1.Text = "Search Area : "
        '
        'EDTBottom
        '
        Me.EDTBottom.Location = New System.Drawing.Point(240, 72)
        Me.EDTBottom.MaxLength = 4
        Me.EDTBottom.Name = "EDTBottom"
        Me.EDTBottom.Size = New System.Drawing.Size(40, 20)
        Me.EDTBottom.TabIndex = 18
        Me.EDTBottom.Text = "0"
        '
        'label9
        '
        Me.label9.Location = New System.Drawing.Point(168, 74)
        Me.label9.Name = "label9"
        Me.label9.Size = New System.Drawing.Size(64, 16)
        Me.label9.TabIndex = 16
        Me.label9.Text = "Bottom (Y) : "
        '
        'label10
        '
        Me.label10.Location = New System.Drawing.Point(16, 74)
        Me.label10.Name = "label10"
        Me.label10.Size = New System.Drawing.Size(56, 16)
        Me.label10.TabIndex = 15
        Me.label10.Text = "Right (X) : "
        '
        'EDTRight
        '
        Me.EDTRight.Location = New System.Drawing.Point(72, 72)
        Me.EDTRight.MaxLength = 4
        Me.EDTRight.Name = "EDTRight"
        Me.EDTRight.Size = New System.Drawing.Size(40, 20)
        Me.EDTRight.TabIndex = 17
        Me.EDTRight.Text = "0"
        '
        'EDTTop
        '
        Me.EDTTop.Location = New System.Drawing.Point(240, 24)
        Me.EDTTop.MaxLength = 4
        Me.EDTTop.Name = "EDTTop"
        Me.EDTTop.Size = New System.Drawing.Size(40, 20)
        Me.EDTTop.TabIndex = 14
        Me.EDTTop.Text = "0"
        '
        'label8
        '
        Me.label8.Location = New System.Drawing.Point(168, 26)
        Me.label8.Name = "label8"
        Me.label8.Size = New System.Drawing.Size(56, 16)
        Me.label8.TabIndex = 1
        Me.label8.Text = "Top (Y) : "
        '
        'label7
        '
        Me.label7.Location = New System.Drawing.Point(16, 26)
        Me.label7.Name = "label7"
        Me.label7.Size = New System.Drawing.Size(56, 16)
        Me.label7.TabIndex = 0
        Me.label7.Text = "Left (X) : "
        '
        'EDTLeft
        '
        Me.EDTLeft.Location = New System.Drawing.Point(72, 24)
        Me.EDTLeft.MaxLength = 4
        Me.EDTLeft.Name = "EDTLeft"
        Me.EDTLeft.Size = New System.Drawing.Size(40, 20)
        Me.EDTLeft.TabIndex = 13
        Me.EDTLeft.Text = "0"
        '
        'EDTAngleDiff
        '
        Me.EDTAngleDiff.Location = New System.Drawing.Point(416, 96)
        Me.EDTAngleDiff.MaxLength = 2
        Me.EDTAngleDiff.Name = "EDTAngleDiff"
        Me.EDTAngleDiff.Size = New System.Drawing.Size(56, 20)
        Me.EDTAngleDiff.TabIndex = 28
        Me.EDTAngleDiff.Text = "20"
        '
        'EDTDistanceratio
        '
        Me.EDTDistanceratio.Location = New System.Drawing.Point(248, 96)
        Me.EDTDistanceratio.MaxLength = 2
        Me.EDTDistanceratio.Name = "EDTDistanceratio"
        Me.EDTDistanceratio.Size = New System.Drawing.Size(56, 20)
        Me.EDTDistanceratio.TabIndex = 27
        Me.EDTDistanceratio.Text = "38"
        '
        'EDTSideRatio
        '
        Me.EDTSideRatio.Location = New System.Drawing.Point(80, 96)
        Me.EDTSideRatio.MaxLength = 2
        Me.EDTSideRatio.Name = "EDTSideRatio"
        Me.EDTSideRatio.Size = New System.Drawing.Size(56, 20)
        Me.EDTSideRatio.TabIndex = 26
        Me.EDTSideRatio.Text = "25"
        '
        'label6
        '
        Me.label6.Location = New System.Drawing.Point(344, 72)
        Me.label6.Name = "label6"
        Me.label6.Size = New System.Drawing.Size(144, 16)
        Me.label6.TabIndex = 25
        Me.label6.Text = "Maximal Angle Difference : "
        '
        'label5
        '
        Me.label5.Location = New System.Drawing.Point(176, 72)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(136, 16)
        Me.label5.TabIndex = 24
        Me.label5.Text = "Maximal Distance Ratio : "
        '
        'label4
        '
        Me.label4.Location = New System.Drawing.Point(8, 72)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(144, 16)
        Me.label4.TabIndex = 23
        Me.label4.Text = "Minimal Side Length Ratio :"
        '
        'EDTEnlargePercent
        '
        Me.EDTEnlargePercent.Location = New System.Drawing.Point(416, 32)
        Me.EDTEnlargePercent.MaxLength = 2
        Me.EDTEnlargePercent.Name = "EDTEnlargePercent"
        Me.EDTEnlargePercent.Size = New System.Drawing.Size(56, 20)
        Me.EDTEnlargePercent.TabIndex = 22
        Me.EDTEnlargePercent.Text = "10"
        '
        'EDTBarNumber
        '
        Me.EDTBarNumber.Location = New System.Drawing.Point(248, 32)
        Me.EDTBarNumber.MaxLength = 2
        Me.EDTBarNumber.Name = "EDTBarNumber"
        Me.EDTBarNumber.Size = New System.Drawing.Size(56, 20)
        Me.EDTBarNumber.TabIndex = 21
        Me.EDTBarNumber.Text = "5"
        '
        'EDTMatrixSize
        '
        Me.EDTMatrixSize.Location = New System.Drawing.Point(80, 32)
        Me.EDTMatrixSize.MaxLength = 2
        Me.EDTMatrixSize.Name = "EDTMatrixSize"
        Me.EDTMatrixSize.Size = New System.Drawing.Size(56, 20)
        Me.EDTMatrixSize.TabIndex = 20
        Me.EDTMatrixSize.Text = "3"
        '
        'label3
        '
        Me.label3.Location = New System.Drawing.Point(344, 8)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(100, 16)
        Me.label3.TabIndex = 19
        Me.label3.Text = "Enlarge Percent : "
        '
        'label2
        '
        Me.label2.Location = New System.Drawing.Point(176, 8)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(120, 16)
        Me.label2.TabIndex = 18
        Me.label2.Text = "Minimal Bar Number : "
        '
        'label1
        '
        Me.label1.Location = New System.Drawing.Point(8, 8)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(112, 16)
        Me.label1.TabIndex = 17
        Me.label1.Text = "Dilation Matrix Size:"
        '
        'FormBarDetect
        '
        Me.AcceptButton = Me.BTNOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.BTNCancel
        Me.ClientSize = New System.Drawing.Size(482, 239)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.BTNCancel, Me.BTNOK, Me.label12, Me.label11, Me.groupBox1, Me.EDTAngleDiff, Me.EDTDistanceratio, Me.EDTSideRatio, Me.label6, Me.label5, Me.label4, Me.EDTEnlargePercent, Me.EDTBarNumber, Me.EDTMatrixSize, Me.label3, Me.label2, Me.label1})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormBarDetect"
        Me.ShowInTaskbar = False
        Me.Text = "Barcode Position Detection Dialog"
        Me.groupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
