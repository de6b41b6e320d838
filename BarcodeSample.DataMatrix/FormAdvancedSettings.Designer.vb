<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAdvancedSettings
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.groupBox1 = New System.Windows.Forms.GroupBox
        Me.IDC_QUIETZONE = New System.Windows.Forms.TextBox
        Me.IDC_PIXELSIZE = New System.Windows.Forms.TextBox
        Me.label2 = New System.Windows.Forms.Label
        Me.label1 = New System.Windows.Forms.Label
        Me.groupBox2 = New System.Windows.Forms.GroupBox
        Me.ID_STR4 = New System.Windows.Forms.Label
        Me.ID_STR3 = New System.Windows.Forms.Label
        Me.ID_STR2 = New System.Windows.Forms.Label
        Me.ID_STR1 = New System.Windows.Forms.Label
        Me.IDC_FILEID = New System.Windows.Forms.TextBox
        Me.IDC_DMTOTALNUM = New System.Windows.Forms.TextBox
        Me.IDC_DMINDEX = New System.Windows.Forms.TextBox
        Me.IDC_ENABLELINKAGE = New System.Windows.Forms.CheckBox
        Me.label4 = New System.Windows.Forms.Label
        Me.label3 = New System.Windows.Forms.Label
        Me.IDC_CANCEL = New System.Windows.Forms.Button
        Me.IDC_OK = New System.Windows.Forms.Button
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
        Me.groupBox1.Location = New System.Drawing.Point(22, 25)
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
        Me.groupBox2.Controls.Add(Me.ID_STR4)
        Me.groupBox2.Controls.Add(Me.ID_STR3)
        Me.groupBox2.Controls.Add(Me.ID_STR2)
        Me.groupBox2.Controls.Add(Me.ID_STR1)
        Me.groupBox2.Controls.Add(Me.IDC_FILEID)
        Me.groupBox2.Controls.Add(Me.IDC_DMTOTALNUM)
        Me.groupBox2.Controls.Add(Me.IDC_DMINDEX)
        Me.groupBox2.Controls.Add(Me.IDC_ENABLELINKAGE)
        Me.groupBox2.Controls.Add(Me.label4)
        Me.groupBox2.Controls.Add(Me.label3)
        Me.groupBox2.Location = New System.Drawing.Point(25, 155)
        Me.groupBox2.Name = "groupBox2"
        Me.groupBox2.Size = New System.Drawing.Size(237, 240)
        Me.groupBox2.TabIndex = 5
        Me.groupBox2.TabStop = False
        Me.groupBox2.Text = "Data Matrix Structured Append"
        '
        'ID_STR4
        '
        Me.ID_STR4.AutoSize = True
        Me.ID_STR4.Enabled = False
        Me.ID_STR4.Location = New System.Drawing.Point(16, 208)
        Me.ID_STR4.Name = "ID_STR4"
        Me.ID_STR4.Size = New System.Drawing.Size(127, 13)
        Me.ID_STR4.TabIndex = 9
        Me.ID_STR4.Text = "Chain (File) ID (0-64515) :"
        Me.ID_STR4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ID_STR3
        '
        Me.ID_STR3.AutoSize = True
        Me.ID_STR3.Enabled = False
        Me.ID_STR3.Location = New System.Drawing.Point(60, 177)
        Me.ID_STR3.Name = "ID_STR3"
        Me.ID_STR3.Size = New System.Drawing.Size(83, 13)
        Me.ID_STR3.TabIndex = 8
        Me.ID_STR3.Text = "Matrices (2-16) :"
        Me.ID_STR3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ID_STR2
        '
        Me.ID_STR2.AutoSize = True
        Me.ID_STR2.Enabled = False
        Me.ID_STR2.Location = New System.Drawing.Point(18, 158)
        Me.ID_STR2.Name = "ID_STR2"
        Me.ID_STR2.Size = New System.Drawing.Size(118, 13)
        Me.ID_STR2.TabIndex = 7
        Me.ID_STR2.Text = "Total Number of Linked"
        Me.ID_STR2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ID_STR1
        '
        Me.ID_STR1.AutoSize = True
        Me.ID_STR1.Enabled = False
        Me.ID_STR1.Location = New System.Drawing.Point(16, 125)
        Me.ID_STR1.Name = "ID_STR1"
        Me.ID_STR1.Size = New System.Drawing.Size(126, 13)
        Me.ID_STR1.TabIndex = 6
        Me.ID_STR1.Text = "Data Matrix Index (1-16) :"
        Me.ID_STR1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'IDC_FILEID
        '
        Me.IDC_FILEID.Enabled = False
        Me.IDC_FILEID.Location = New System.Drawing.Point(152, 205)
        Me.IDC_FILEID.Name = "IDC_FILEID"
        Me.IDC_FILEID.Size = New System.Drawing.Size(72, 20)
        Me.IDC_FILEID.TabIndex = 5
        '
        'IDC_DMTOTALNUM
        '
        Me.IDC_DMTOTALNUM.Enabled = False
        Me.IDC_DMTOTALNUM.Location = New System.Drawing.Point(152, 167)
        Me.IDC_DMTOTALNUM.Name = "IDC_DMTOTALNUM"
        Me.IDC_DMTOTALNUM.Size = New System.Drawing.Size(72, 20)
        Me.IDC_DMTOTALNUM.TabIndex = 4
        '
        'IDC_DMINDEX
        '
        Me.IDC_DMINDEX.Enabled = False
        Me.IDC_DMINDEX.Location = New System.Drawing.Point(152, 122)
        Me.IDC_DMINDEX.Name = "IDC_DMINDEX"
        Me.IDC_DMINDEX.Size = New System.Drawing.Size(72, 20)
        Me.IDC_DMINDEX.TabIndex = 3
        '
        'IDC_ENABLELINKAGE
        '
        Me.IDC_ENABLELINKAGE.AutoSize = True
        Me.IDC_ENABLELINKAGE.Location = New System.Drawing.Point(23, 84)
        Me.IDC_ENABLELINKAGE.Name = "IDC_ENABLELINKAGE"
        Me.IDC_ENABLELINKAGE.Size = New System.Drawing.Size(158, 17)
        Me.IDC_ENABLELINKAGE.TabIndex = 2
        Me.IDC_ENABLELINKAGE.Text = "Add Structured Append Info"
        Me.IDC_ENABLELINKAGE.UseVisualStyleBackColor = True
        '
        'label4
        '
        Me.label4.AutoSize = True
        Me.label4.Location = New System.Drawing.Point(19, 52)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(155, 13)
        Me.label4.TabIndex = 1
        Me.label4.Text = "matrices logically to each other."
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Location = New System.Drawing.Point(18, 32)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(180, 13)
        Me.label3.TabIndex = 0
        Me.label3.Text = "This feature can be used to link data"
        '
        'IDC_CANCEL
        '
        Me.IDC_CANCEL.Location = New System.Drawing.Point(175, 413)
        Me.IDC_CANCEL.Name = "IDC_CANCEL"
        Me.IDC_CANCEL.Size = New System.Drawing.Size(87, 28)
        Me.IDC_CANCEL.TabIndex = 6
        Me.IDC_CANCEL.Text = "Cancel"
        Me.IDC_CANCEL.UseVisualStyleBackColor = True
        '
        'IDC_OK
        '
        Me.IDC_OK.Location = New System.Drawing.Point(80, 413)
        Me.IDC_OK.Name = "IDC_OK"
        Me.IDC_OK.Size = New System.Drawing.Size(87, 28)
        Me.IDC_OK.TabIndex = 7
        Me.IDC_OK.Text = "OK"
        Me.IDC_OK.UseVisualStyleBackColor = True
        '
        'FormAdvancedSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(281, 461)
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
    Private WithEvents groupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents IDC_QUIETZONE As System.Windows.Forms.TextBox
    Private WithEvents IDC_PIXELSIZE As System.Windows.Forms.TextBox
    Private WithEvents label2 As System.Windows.Forms.Label
    Private WithEvents label1 As System.Windows.Forms.Label
    Private WithEvents groupBox2 As System.Windows.Forms.GroupBox
    Private WithEvents ID_STR4 As System.Windows.Forms.Label
    Private WithEvents ID_STR3 As System.Windows.Forms.Label
    Private WithEvents ID_STR2 As System.Windows.Forms.Label
    Private WithEvents ID_STR1 As System.Windows.Forms.Label
    Private WithEvents IDC_FILEID As System.Windows.Forms.TextBox
    Private WithEvents IDC_DMTOTALNUM As System.Windows.Forms.TextBox
    Private WithEvents IDC_DMINDEX As System.Windows.Forms.TextBox
    Private WithEvents IDC_ENABLELINKAGE As System.Windows.Forms.CheckBox
    Private WithEvents label4 As System.Windows.Forms.Label
    Private WithEvents label3 As System.Windows.Forms.Label
    Private WithEvents IDC_CANCEL As System.Windows.Forms.Button
    Private WithEvents IDC_OK As System.Windows.Forms.Button
End Class
