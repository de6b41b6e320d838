Partial Public Class FormBarSkewreading
    Inherits System.Windows.Forms.Form
    Private components As System.ComponentModel.IContainer


#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    Friend WithEvents groupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents EDTBottom As System.Windows.Forms.TextBox
    Friend WithEvents label9 As System.Windows.Forms.Label
    Friend WithEvents label10 As System.Windows.Forms.Label
    Friend WithEvents EDTRight As System.Windows.Forms.TextBox
    Friend WithEvents EDTTop As System.Windows.Forms.TextBox
    Friend WithEvents label8 As System.Windows.Forms.Label
    Friend WithEvents label7 As System.Windows.Forms.Label
    Friend WithEvents EDTLeft As System.Windows.Forms.TextBox
    Friend WithEvents BTNCancel As System.Windows.Forms.Button
    Friend WithEvents BTNOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.groupBox2 = New System.Windows.Forms.GroupBox()
        Me.EDTBottom = New System.Windows.Forms.TextBox()
        Me.label9 = New System.Windows.Forms.Label()
        Me.label10 = New System.Windows.Forms.Label()
        Me.EDTRight = New System.Windows.Forms.TextBox()
        Me.EDTTop = New System.Windows.Forms.TextBox()
        Me.label8 = New System.Windows.Forms.Label()
        Me.label7 = New System.Windows.Forms.Label()
        Me.EDTLeft = New System.Windows.Forms.TextBox()
        Me.BTNCancel = New System.Windows.Forms.Button()
        Me.BTNOK = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.groupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'groupBox2
        '
        Me.groupBox2.Controls.AddRange(New System.Windows.Forms.Control() {Me.EDTBottom, Me.label9, Me.label10, Me.EDTRight, Me.EDTTop, Me.label8, Me.label7, Me.EDTLeft})
        Me.groupBox2.Location = New System.Drawing.Point(8, 72)
        Me.groupBox2.Name = "groupBox2"
        Me.groupBox2.Size = New System.Drawing.Size(296, 104)
        Me.groupBox2.TabIndex = 20
        Me.groupBox2.TabStop = False
        Me.groupBox2.Text = "Search Area : "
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
        Me.label9.Location = New System.Drawing.Point(168, 72)
        Me.label9.Name = "label9"
        Me.label9.Size = New System.Drawing.Size(64, 16)
        Me.label9.TabIndex = 16
        Me.label9.Text = "Bottom (Y) : "
        '
        'label10
        '
        Me.label10.Location = New System.Drawing.Point(16, 72)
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
        Me.EDTTop.Location = New System.Drawing.Point(240, 32)
        Me.EDTTop.MaxLength = 4
        Me.EDTTop.Name = "EDTTop"
        Me.EDTTop.Size = New System.Drawing.Size(40, 20)
        Me.EDTTop.TabIndex = 14
        Me.EDTTop.Text = "0"
        '
        'label8
        '
        Me.label8.Location = New System.Drawing.Point(168, 32)
        Me.label8.Name = "label8"
        Me.label8.Size = New System.Drawing.Size(56, 16)
        Me.label8.TabIndex = 1
        Me.label8.Text = "Top (Y) : "
        '
        'label7
        '
        Me.label7.Location = New System.Drawing.Point(16, 32)
        Me.label7.Name = "label7"
        Me.label7.Size = New System.Drawing.Size(56, 16)
        Me.label7.TabIndex = 0
        Me.label7.Text = "Left (X) : "
        '
        'EDTLeft
        '
        Me.EDTLeft.Location = New System.Drawing.Point(72, 32)
        Me.EDTLeft.MaxLength = 4
        Me.EDTLeft.Name = "EDTLeft"
        Me.EDTLeft.Size = New System.Drawing.Size(40, 20)
        Me.EDTLeft.TabIndex = 13
        Me.EDTLeft.Text = "0"
        '
        'BTNCancel
        '
        Me.BTNCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTNCancel.Location = New System.Drawing.Point(184, 184)
        Me.BTNCancel.Name = "BTNCancel"
        Me.BTNCancel.TabIndex = 19
        Me.BTNCancel.Text = "&Cancel"
        '
        'BTNOK
        '
        Me.BTNOK.Location = New System.Drawing.Point(40, 184)
        Me.BTNOK.Name = "BTNOK"
        Me.BTNOK.TabIndex = 18
        Me.BTNOK.Text = "&OK"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(296, 56)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "This function reads only one barcode. If there are more than 1 barcodes available" & _
        " on the image, use Detect and Decode All Barcodes, or specify the search area to" & _
        " one barcode."
        '
        'FormBarSkewreading
        '
        Me.AcceptButton = Me.BTNOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.BTNCancel
        Me.ClientSize = New System.Drawing.Size(314, 215)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.groupBox2, Me.BTNCancel, Me.BTNOK})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormBarSkewreading"
        Me.ShowInTaskbar = False
        Me.Text = "Read Skewed BarCode"
        Me.groupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
