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
        Me.label1 = New System.Windows.Forms.Label
        Me.label2 = New System.Windows.Forms.Label
        Me.label3 = New System.Windows.Forms.Label
        Me.label4 = New System.Windows.Forms.Label
        Me.IDC_CANCEL = New System.Windows.Forms.Button
        Me.IDC_OK = New System.Windows.Forms.Button
        Me.IDC_OPACITY = New System.Windows.Forms.CheckBox
        Me.IDC_SHOWTEXT = New System.Windows.Forms.CheckBox
        Me.IDC_BARWIDTH = New System.Windows.Forms.TextBox
        Me.IDC_SPACEWIDTH = New System.Windows.Forms.TextBox
        Me.IDC_RATIO = New System.Windows.Forms.TextBox
        Me.IDC_EMPTYSIZE = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(49, 32)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(146, 13)
        Me.label1.TabIndex = 3
        Me.label1.Text = "Width of thinnest bar (pixels) :"
        Me.label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(35, 75)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(160, 13)
        Me.label2.TabIndex = 4
        Me.label2.Text = "Width of thinnest space (pixels) :"
        Me.label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Location = New System.Drawing.Point(22, 123)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(173, 13)
        Me.label3.TabIndex = 5
        Me.label3.Text = "Neighboring level distance (pixels) :"
        Me.label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'label4
        '
        Me.label4.AutoSize = True
        Me.label4.Location = New System.Drawing.Point(68, 166)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(127, 13)
        Me.label4.TabIndex = 6
        Me.label4.Text = "Empty frame size (pixels) :"
        Me.label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'IDC_CANCEL
        '
        Me.IDC_CANCEL.Location = New System.Drawing.Point(189, 248)
        Me.IDC_CANCEL.Name = "IDC_CANCEL"
        Me.IDC_CANCEL.Size = New System.Drawing.Size(87, 28)
        Me.IDC_CANCEL.TabIndex = 7
        Me.IDC_CANCEL.Text = "Cancel"
        Me.IDC_CANCEL.UseVisualStyleBackColor = True
        '
        'IDC_OK
        '
        Me.IDC_OK.Location = New System.Drawing.Point(96, 248)
        Me.IDC_OK.Name = "IDC_OK"
        Me.IDC_OK.Size = New System.Drawing.Size(87, 28)
        Me.IDC_OK.TabIndex = 8
        Me.IDC_OK.Text = "OK"
        Me.IDC_OK.UseVisualStyleBackColor = True
        '
        'IDC_OPACITY
        '
        Me.IDC_OPACITY.AutoSize = True
        Me.IDC_OPACITY.Location = New System.Drawing.Point(25, 208)
        Me.IDC_OPACITY.Name = "IDC_OPACITY"
        Me.IDC_OPACITY.Size = New System.Drawing.Size(62, 17)
        Me.IDC_OPACITY.TabIndex = 11
        Me.IDC_OPACITY.Text = "Opacity"
        Me.IDC_OPACITY.UseVisualStyleBackColor = True
        '
        'IDC_SHOWTEXT
        '
        Me.IDC_SHOWTEXT.AutoSize = True
        Me.IDC_SHOWTEXT.Location = New System.Drawing.Point(118, 208)
        Me.IDC_SHOWTEXT.Name = "IDC_SHOWTEXT"
        Me.IDC_SHOWTEXT.Size = New System.Drawing.Size(77, 17)
        Me.IDC_SHOWTEXT.TabIndex = 12
        Me.IDC_SHOWTEXT.Text = "Show Text"
        Me.IDC_SHOWTEXT.UseVisualStyleBackColor = True
        '
        'IDC_BARWIDTH
        '
        Me.IDC_BARWIDTH.Location = New System.Drawing.Point(201, 29)
        Me.IDC_BARWIDTH.Name = "IDC_BARWIDTH"
        Me.IDC_BARWIDTH.Size = New System.Drawing.Size(75, 20)
        Me.IDC_BARWIDTH.TabIndex = 13
        '
        'IDC_SPACEWIDTH
        '
        Me.IDC_SPACEWIDTH.Location = New System.Drawing.Point(201, 75)
        Me.IDC_SPACEWIDTH.Name = "IDC_SPACEWIDTH"
        Me.IDC_SPACEWIDTH.Size = New System.Drawing.Size(75, 20)
        Me.IDC_SPACEWIDTH.TabIndex = 14
        '
        'IDC_RATIO
        '
        Me.IDC_RATIO.Location = New System.Drawing.Point(201, 121)
        Me.IDC_RATIO.Name = "IDC_RATIO"
        Me.IDC_RATIO.Size = New System.Drawing.Size(75, 20)
        Me.IDC_RATIO.TabIndex = 15
        '
        'IDC_EMPTYSIZE
        '
        Me.IDC_EMPTYSIZE.Location = New System.Drawing.Point(201, 163)
        Me.IDC_EMPTYSIZE.Name = "IDC_EMPTYSIZE"
        Me.IDC_EMPTYSIZE.Size = New System.Drawing.Size(75, 20)
        Me.IDC_EMPTYSIZE.TabIndex = 16
        '
        'FormAdvancedSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(300, 302)
        Me.Controls.Add(Me.IDC_EMPTYSIZE)
        Me.Controls.Add(Me.IDC_RATIO)
        Me.Controls.Add(Me.IDC_SPACEWIDTH)
        Me.Controls.Add(Me.IDC_BARWIDTH)
        Me.Controls.Add(Me.IDC_SHOWTEXT)
        Me.Controls.Add(Me.IDC_OPACITY)
        Me.Controls.Add(Me.IDC_OK)
        Me.Controls.Add(Me.IDC_CANCEL)
        Me.Controls.Add(Me.label4)
        Me.Controls.Add(Me.label3)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.label1)
        Me.Name = "FormAdvancedSettings"
        Me.Text = "Advanced Settings for 1D Barcode"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents label1 As System.Windows.Forms.Label
    Private WithEvents label2 As System.Windows.Forms.Label
    Private WithEvents label3 As System.Windows.Forms.Label
    Private WithEvents label4 As System.Windows.Forms.Label
    Private WithEvents IDC_CANCEL As System.Windows.Forms.Button
    Private WithEvents IDC_OK As System.Windows.Forms.Button
    Private WithEvents IDC_OPACITY As System.Windows.Forms.CheckBox
    Private WithEvents IDC_SHOWTEXT As System.Windows.Forms.CheckBox
    Private WithEvents IDC_BARWIDTH As System.Windows.Forms.TextBox
    Private WithEvents IDC_SPACEWIDTH As System.Windows.Forms.TextBox
    Private WithEvents IDC_RATIO As System.Windows.Forms.TextBox
    Private WithEvents IDC_EMPTYSIZE As System.Windows.Forms.TextBox
End Class
