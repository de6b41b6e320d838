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
    Friend WithEvents BiBrQR As AxBIBRQRLib.AxBiBrQR
    Friend WithEvents BiBwQR As AxZenteNix.AxSolneTorQR
    Friend WithEvents ElnoRel As AxAldaZa.Pdf417BarcodeControl
    Friend WithEvents BiBrP417 As AxBIBRP417Lib.AxBiBrP417
    Friend WithEvents BiBrw1D As AxBIBRW1DLib.AxBiBrw1D
    <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MDIView))
        Me.BiDisp = New AxBIDISPLib.AxBIDisp
        Me.BiBrDM = New AxGalleDex.AxBiBrDM
        Me.BiBwDM = New AxBIBWDMLib.AxBiBwDM
        Me.BiBrQR = New AxBIBRQRLib.AxBiBrQR
        Me.BiBwQR = New AxZenteNix.AxSolneTorQR
        Me.ElnoRel = New AxAldaZa.Pdf417BarcodeControl
        Me.BiBrP417 = New AxBIBRP417Lib.AxBiBrP417
        Me.BiBrw1D = New AxBIBRW1DLib.AxBiBrw1D
        CType(Me.BiDisp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BiBrDM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BiBwDM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BiBrQR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BiBwQR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ElnoRel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BiBrP417, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BiBrw1D, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'BiBrQR
        '
        Me.BiBrQR.Enabled = True
        Me.BiBrQR.Location = New System.Drawing.Point(32, 256)
        Me.BiBrQR.Name = "BiBrQR"
        Me.BiBrQR.OcxState = CType(resources.GetObject("BiBrQR.OcxState"), System.Windows.Forms.AxHost.State)
        Me.BiBrQR.Size = New System.Drawing.Size(100, 50)
        Me.BiBrQR.TabIndex = 3
        '
        'BiBwQR
        '
        Me.BiBwQR.Enabled = True
        Me.BiBwQR.Location = New System.Drawing.Point(32, 320)
        Me.BiBwQR.Name = "BiBwQR"
        Me.BiBwQR.OcxState = CType(resources.GetObject("BiBwQR.OcxState"), System.Windows.Forms.AxHost.State)
        Me.BiBwQR.Size = New System.Drawing.Size(100, 50)
        Me.BiBwQR.TabIndex = 4
        '
        'ElnoRel
        '
        Me.ElnoRel.Enabled = True
        Me.ElnoRel.Location = New System.Drawing.Point(32, 384)
        Me.ElnoRel.Name = "ElnoRel"
        Me.ElnoRel.OcxState = CType(resources.GetObject("ElnoRel.OcxState"), System.Windows.Forms.AxHost.State)
        Me.ElnoRel.Size = New System.Drawing.Size(100, 50)
        Me.ElnoRel.TabIndex = 5
        '
        'BiBrP417
        '
        Me.BiBrP417.Enabled = True
        Me.BiBrP417.Location = New System.Drawing.Point(32, 448)
        Me.BiBrP417.Name = "BiBrP417"
        Me.BiBrP417.OcxState = CType(resources.GetObject("BiBrP417.OcxState"), System.Windows.Forms.AxHost.State)
        Me.BiBrP417.Size = New System.Drawing.Size(100, 50)
        Me.BiBrP417.TabIndex = 6
        '
        'BiBrw1D
        '
        Me.BiBrw1D.Enabled = True
        Me.BiBrw1D.Location = New System.Drawing.Point(32, 512)
        Me.BiBrw1D.Name = "BiBrw1D"
        Me.BiBrw1D.OcxState = CType(resources.GetObject("BiBrw1D.OcxState"), System.Windows.Forms.AxHost.State)
        Me.BiBrw1D.Size = New System.Drawing.Size(100, 50)
        Me.BiBrw1D.TabIndex = 7
        '
        'MDIView
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(552, 373)
        Me.Controls.Add(Me.BiBrQR)
        Me.Controls.Add(Me.BiBwQR)
        Me.Controls.Add(Me.ElnoRel)
        Me.Controls.Add(Me.BiBrP417)
        Me.Controls.Add(Me.BiBrw1D)
        Me.Controls.Add(Me.BiBwDM)
        Me.Controls.Add(Me.BiBrDM)
        Me.Controls.Add(Me.BiDisp)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MDIView"
        Me.Text = "MDIView"
        CType(Me.BiDisp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BiBrDM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BiBwDM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BiBrQR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BiBwQR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ElnoRel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BiBrP417, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BiBrw1D, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
