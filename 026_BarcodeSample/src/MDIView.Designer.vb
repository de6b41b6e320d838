Partial Class MDIView
    Inherits System.Windows.Forms.Form

    '
    ' Clean up any resources being used
    '
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    '
    ' Required by the Windows Form Designer
    '
    Private components As System.ComponentModel.IContainer

    '
    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer. 
    ' Do not modify it using the code editor.
    '
    Friend WithEvents BiDisp As AxBIDISPLib.AxBIDisp
    Friend WithEvents BiBrDM As AxGalleDex.AxBiBrDM
    Friend WithEvents BiBwDM As AxBIBWDMLib.AxBiBwDM
    <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MDIView))
        Me.BiDisp = New AxBIDISPLib.AxBIDisp
        Me.BiBrDM = New AxGalleDex.AxBiBrDM
        Me.BiBwDM = New AxBIBWDMLib.AxBiBwDM
        CType(Me.BiDisp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BiBrDM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BiBwDM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BiDisp
        '
        Me.BiDisp.Location = New System.Drawing.Point(0, 0)
        Me.BiDisp.Name = "BiDisp"
        Me.BiDisp.OcxState = CType(resources.GetObject("BiDisp.OcxState"), System.Windows.Forms.AxHost.State)
        Me.BiDisp.Size = New System.Drawing.Size(136, 96)
        Me.BiDisp.TabIndex = 0
        '
        'BiBrDM
        '
        Me.BiBrDM.Enabled = True
        Me.BiBrDM.Location = New System.Drawing.Point(32, 128)
        Me.BiBrDM.Name = "BiBrDM"
        Me.BiBrDM.OcxState = CType(resources.GetObject("BiBrDM.OcxState"), System.Windows.Forms.AxHost.State)
        Me.BiBrDM.Size = New System.Drawing.Size(100, 50)
        Me.BiBrDM.TabIndex = 1
        '
        'BiBwDM
        '
        Me.BiBwDM.Enabled = True
        Me.BiBwDM.Location = New System.Drawing.Point(32, 192)
        Me.BiBwDM.Name = "BiBwDM"
        Me.BiBwDM.OcxState = CType(resources.GetObject("BiBwDM.OcxState"), System.Windows.Forms.AxHost.State)
        Me.BiBwDM.Size = New System.Drawing.Size(100, 50)
        Me.BiBwDM.TabIndex = 2
        '
        'MDIView
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(552, 373)
        Me.Controls.Add(Me.BiBwDM)
        Me.Controls.Add(Me.BiBrDM)
        Me.Controls.Add(Me.BiDisp)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MDIView"
        Me.Text = "MDIView"
        CType(Me.BiDisp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BiBrDM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BiBwDM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
