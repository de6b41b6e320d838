Partial Class Form1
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.MainMenu = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.MenuNew = New System.Windows.Forms.MenuItem()
        Me.MenuOpen = New System.Windows.Forms.MenuItem()
        Me.MenuClose = New System.Windows.Forms.MenuItem()
        Me.MenuSave = New System.Windows.Forms.MenuItem()
        Me.MenuSaveAs = New System.Windows.Forms.MenuItem()
        Me.MenuItem8 = New System.Windows.Forms.MenuItem()
        Me.MenuExit = New System.Windows.Forms.MenuItem()
        Me.MenuBarcode = New System.Windows.Forms.MenuItem()
        Me.MenuBPositions = New System.Windows.Forms.MenuItem()
        Me.MenuBOrientation = New System.Windows.Forms.MenuItem()
        Me.MenuBEmptyRect = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.MenuBRAutoHV = New System.Windows.Forms.MenuItem()
        Me.MenuBRAutoSkewed = New System.Windows.Forms.MenuItem()
        Me.MenuItem9 = New System.Windows.Forms.MenuItem()
        Me.MenuBRHVCodabar = New System.Windows.Forms.MenuItem()
        Me.MenuBRHVCode11 = New System.Windows.Forms.MenuItem()
        Me.MenuBRHVCode128 = New System.Windows.Forms.MenuItem()
        Me.MenuBRHVCode39 = New System.Windows.Forms.MenuItem()
        Me.MenuBRHVEAN8 = New System.Windows.Forms.MenuItem()
        Me.MenuBRHVEAN13 = New System.Windows.Forms.MenuItem()
        Me.MenuBRHVIndustrial = New System.Windows.Forms.MenuItem()
        Me.MenuBRHVInterleaved = New System.Windows.Forms.MenuItem()
        Me.MenuBRHVMatrix = New System.Windows.Forms.MenuItem()
        Me.MenuBRHVPlessey = New System.Windows.Forms.MenuItem()
        Me.MenuBRHVUPCA = New System.Windows.Forms.MenuItem()
        Me.MenuBRHVUPCE = New System.Windows.Forms.MenuItem()
        Me.MenuItem22 = New System.Windows.Forms.MenuItem()
        Me.MenuRSCodabar = New System.Windows.Forms.MenuItem()
        Me.MenuRSCode11 = New System.Windows.Forms.MenuItem()
        Me.MenuRSCode128 = New System.Windows.Forms.MenuItem()
        Me.MenuRSCode39 = New System.Windows.Forms.MenuItem()
        Me.MenuRSEAN8 = New System.Windows.Forms.MenuItem()
        Me.MenuRSEAN13 = New System.Windows.Forms.MenuItem()
        Me.MenuRSIndustrial = New System.Windows.Forms.MenuItem()
        Me.MenuRSInterleaved = New System.Windows.Forms.MenuItem()
        Me.MenuRSMatrix = New System.Windows.Forms.MenuItem()
        Me.MenuRSPlessey = New System.Windows.Forms.MenuItem()
        Me.MenuRSUPCA = New System.Windows.Forms.MenuItem()
        Me.MenuRSUPCC = New System.Windows.Forms.MenuItem()
        Me.MenuItem35 = New System.Windows.Forms.MenuItem()
        Me.MenuItem36 = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.MenuCascase = New System.Windows.Forms.MenuItem()
        Me.MenuTileHor = New System.Windows.Forms.MenuItem()
        Me.MenuTileVert = New System.Windows.Forms.MenuItem()
        Me.MenuArrangeIcons = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.MenuAbout = New System.Windows.Forms.MenuItem()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar = New System.Windows.Forms.ToolBar()
        Me.BarBtnOpen = New System.Windows.Forms.ToolBarButton()
        Me.BarBtnSave = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.BarBtnAutoReadHorVer = New System.Windows.Forms.ToolBarButton()
        Me.BarBtnAutoReadSkew = New System.Windows.Forms.ToolBarButton()
        Me.BarBtnAutoPosDect = New System.Windows.Forms.ToolBarButton()
        Me.BarBtnBarWrite = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.BarBtnAbout = New System.Windows.Forms.ToolBarButton()
        Me.BarBtnExit = New System.Windows.Forms.ToolBarButton()
        Me.MenuRemoveNoise = New System.Windows.Forms.MenuItem()
        Me.SuspendLayout()
        '
        'MainMenu
        '
        Me.MainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuBarcode, Me.MenuItem2, Me.MenuItem3})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuNew, Me.MenuOpen, Me.MenuClose, Me.MenuSave, Me.MenuSaveAs, Me.MenuItem8, Me.MenuExit})
        Me.MenuItem1.Text = "&File"
        '
        'MenuNew
        '
        Me.MenuNew.Index = 0
        Me.MenuNew.Text = "&New Document..."
        '
        'MenuOpen
        '
        Me.MenuOpen.Index = 1
        Me.MenuOpen.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.MenuOpen.Text = "&Open"
        '
        'MenuClose
        '
        Me.MenuClose.Enabled = False
        Me.MenuClose.Index = 2
        Me.MenuClose.Text = "&Close"
        '
        'MenuSave
        '
        Me.MenuSave.Enabled = False
        Me.MenuSave.Index = 3
        Me.MenuSave.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.MenuSave.Text = "&Save"
        '
        'MenuSaveAs
        '
        Me.MenuSaveAs.Enabled = False
        Me.MenuSaveAs.Index = 4
        Me.MenuSaveAs.Text = "Save &As"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 5
        Me.MenuItem8.Text = "-"
        '
        'MenuExit
        '
        Me.MenuExit.Index = 6
        Me.MenuExit.Text = "&Exit"
        '
        'MenuBarcode
        '
        Me.MenuBarcode.Index = 1
        Me.MenuBarcode.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuBPositions, Me.MenuBOrientation, Me.MenuBEmptyRect, Me.MenuRemoveNoise, Me.MenuItem5, Me.MenuItem35})
        Me.MenuBarcode.Text = "&Barcoding"
        Me.MenuBarcode.Visible = False
        '
        'MenuBPositions
        '
        Me.MenuBPositions.Index = 0
        Me.MenuBPositions.Text = "&Detect And Decode All BarCodes"
        '
        'MenuBOrientation
        '
        Me.MenuBOrientation.Index = 1
        Me.MenuBOrientation.Text = "Detect BarCode &Orientation"
        '
        'MenuBEmptyRect
        '
        Me.MenuBEmptyRect.Index = 2
        Me.MenuBEmptyRect.Text = "Detect Largest Empty Rectan&gle"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 4
        Me.MenuItem5.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuBRAutoHV, Me.MenuBRAutoSkewed, Me.MenuItem9, Me.MenuItem22})
        Me.MenuItem5.Text = "&Read 1 BarCode"
        '
        'MenuBRAutoHV
        '
        Me.MenuBRAutoHV.Index = 0
        Me.MenuBRAutoHV.Text = "Automatic &Horizontal\Vertical Reading"
        '
        'MenuBRAutoSkewed
        '
        Me.MenuBRAutoSkewed.Index = 1
        Me.MenuBRAutoSkewed.Text = "Automatic &Skewed Reading"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 2
        Me.MenuItem9.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuBRHVCodabar, Me.MenuBRHVCode11, Me.MenuBRHVCode128, Me.MenuBRHVCode39, Me.MenuBRHVEAN8, Me.MenuBRHVEAN13, Me.MenuBRHVIndustrial, Me.MenuBRHVInterleaved, Me.MenuBRHVMatrix, Me.MenuBRHVPlessey, Me.MenuBRHVUPCA, Me.MenuBRHVUPCE})
        Me.MenuItem9.Text = "Horizontal\&Vertical Reading"
        '
        'MenuBRHVCodabar
        '
        Me.MenuBRHVCodabar.Index = 0
        Me.MenuBRHVCodabar.Text = "Read Codabar Barcode"
        '
        'MenuBRHVCode11
        '
        Me.MenuBRHVCode11.Index = 1
        Me.MenuBRHVCode11.Text = "Read Code11 Barcode"
        '
        'MenuBRHVCode128
        '
        Me.MenuBRHVCode128.Index = 2
        Me.MenuBRHVCode128.Text = "Read Code128 Barcode"
        '
        'MenuBRHVCode39
        '
        Me.MenuBRHVCode39.Index = 3
        Me.MenuBRHVCode39.Text = "Read Code39 Barcode"
        '
        'MenuBRHVEAN8
        '
        Me.MenuBRHVEAN8.Index = 4
        Me.MenuBRHVEAN8.Text = "Read EAN-8 Barcode"
        '
        'MenuBRHVEAN13
        '
        Me.MenuBRHVEAN13.Index = 5
        Me.MenuBRHVEAN13.Text = "Read EAN-13 Barcode"
        '
        'MenuBRHVIndustrial
        '
        Me.MenuBRHVIndustrial.Index = 6
        Me.MenuBRHVIndustrial.Text = "Read Industrial 2 from 5 Barcode"
        '
        'MenuBRHVInterleaved
        '
        Me.MenuBRHVInterleaved.Index = 7
        Me.MenuBRHVInterleaved.Text = "Read Interleaved 2 from 5 Barcode"
        '
        'MenuBRHVMatrix
        '
        Me.MenuBRHVMatrix.Index = 8
        Me.MenuBRHVMatrix.Text = "Read Matrix 2 from 5 Barcode"
        '
        'MenuBRHVPlessey
        '
        Me.MenuBRHVPlessey.Index = 9
        Me.MenuBRHVPlessey.Text = "Read Plessey Barcode"
        '
        'MenuBRHVUPCA
        '
        Me.MenuBRHVUPCA.Index = 10
        Me.MenuBRHVUPCA.Text = "Read UPC-A Barcode"
        '
        'MenuBRHVUPCE
        '
        Me.MenuBRHVUPCE.Index = 11
        Me.MenuBRHVUPCE.Text = "Read UPC-E Barcode"
        '
        'MenuItem22
        '
        Me.MenuItem22.Index = 3
        Me.MenuItem22.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuRSCodabar, Me.MenuRSCode11, Me.MenuRSCode128, Me.MenuRSCode39, Me.MenuRSEAN8, Me.MenuRSEAN13, Me.MenuRSIndustrial, Me.MenuRSInterleaved, Me.MenuRSMatrix, Me.MenuRSPlessey, Me.MenuRSUPCA, Me.MenuRSUPCC})
        Me.MenuItem22.Text = "S&kewed Reading"
        '
        'MenuRSCodabar
        '
        Me.MenuRSCodabar.Index = 0
        Me.MenuRSCodabar.Text = "Read Codabar Barcode"
        '
        'MenuRSCode11
        '
        Me.MenuRSCode11.Index = 1
        Me.MenuRSCode11.Text = "Read Code11 Barcode"
        '
        'MenuRSCode128
        '
        Me.MenuRSCode128.Index = 2
        Me.MenuRSCode128.Text = "Read Code128 Barcode"
        '
        'MenuRSCode39
        '
        Me.MenuRSCode39.Index = 3
        Me.MenuRSCode39.Text = "Read Code39 Barcode"
        '
        'MenuRSEAN8
        '
        Me.MenuRSEAN8.Index = 4
        Me.MenuRSEAN8.Text = "Read EAN-8 Barcode"
        '
        'MenuRSEAN13
        '
        Me.MenuRSEAN13.Index = 5
        Me.MenuRSEAN13.Text = "Read EAN-13 Barcode"
        '
        'MenuRSIndustrial
        '
        Me.MenuRSIndustrial.Index = 6
        Me.MenuRSIndustrial.Text = "Read Industrial 2 from 5 Barcode"
        '
        'MenuRSInterleaved
        '
        Me.MenuRSInterleaved.Index = 7
        Me.MenuRSInterleaved.Text = "Read Interleaved 2 from 5 Barcode"
        '
        'MenuRSMatrix
        '
        Me.MenuRSMatrix.Index = 8
        Me.MenuRSMatrix.Text = "Read Matrix 2 from 5 Barcode"
        '
        'MenuRSPlessey
        '
        Me.MenuRSPlessey.Index = 9
        Me.MenuRSPlessey.Text = "Read Plessey Barcode"
        '
        'MenuRSUPCA
        '
        Me.MenuRSUPCA.Index = 10
        Me.MenuRSUPCA.Text = "Read UPC-A Barcode"
        '
        'MenuRSUPCC
        '
        Me.MenuRSUPCC.Index = 11
        Me.MenuRSUPCC.Text = "Read UPC-E Barcode"
        '
        'MenuItem35
        '
        Me.MenuItem35.Index = 5
        Me.MenuItem35.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem36})
        Me.MenuItem35.Text = "&Write 1 BarCode"
        '
        'MenuItem36
        '
        Me.MenuItem36.Index = 0
        Me.MenuItem36.Text = "&Write Barcode to Rectangle"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 2
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuCascase, Me.MenuTileHor, Me.MenuTileVert, Me.MenuArrangeIcons})
        Me.MenuItem2.Text = "&Window"
        '
        'MenuCascase
        '
        Me.MenuCascase.Index = 0
        Me.MenuCascase.Text = "&Cascade"
        '
        'MenuTileHor
        '
        Me.MenuTileHor.Index = 1
        Me.MenuTileHor.Text = "Tile &Horizontally"
        '
        'MenuTileVert
        '
        Me.MenuTileVert.Index = 2
        Me.MenuTileVert.Text = "Tile &Vertically"
        '
        'MenuArrangeIcons
        '
        Me.MenuArrangeIcons.Index = 3
        Me.MenuArrangeIcons.Text = "&Arrange Icons"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 3
        Me.MenuItem3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuAbout})
        Me.MenuItem3.Text = "&Help"
        '
        'MenuAbout
        '
        Me.MenuAbout.Index = 0
        Me.MenuAbout.Text = "&About"
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "")
        Me.ImageList.Images.SetKeyName(1, "")
        Me.ImageList.Images.SetKeyName(2, "")
        Me.ImageList.Images.SetKeyName(3, "")
        Me.ImageList.Images.SetKeyName(4, "")
        Me.ImageList.Images.SetKeyName(5, "")
        Me.ImageList.Images.SetKeyName(6, "")
        Me.ImageList.Images.SetKeyName(7, "")
        '
        'ToolBar
        '
        Me.ToolBar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.BarBtnOpen, Me.BarBtnSave, Me.ToolBarButton1, Me.BarBtnAutoReadHorVer, Me.BarBtnAutoReadSkew, Me.BarBtnAutoPosDect, Me.BarBtnBarWrite, Me.ToolBarButton2, Me.BarBtnAbout, Me.BarBtnExit})
        Me.ToolBar.DropDownArrows = True
        Me.ToolBar.ImageList = Me.ImageList
        Me.ToolBar.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar.Name = "ToolBar"
        Me.ToolBar.ShowToolTips = True
        Me.ToolBar.Size = New System.Drawing.Size(728, 28)
        Me.ToolBar.TabIndex = 1
        '
        'BarBtnOpen
        '
        Me.BarBtnOpen.ImageIndex = 0
        Me.BarBtnOpen.Name = "BarBtnOpen"
        Me.BarBtnOpen.ToolTipText = "Open Image"
        '
        'BarBtnSave
        '
        Me.BarBtnSave.Enabled = False
        Me.BarBtnSave.ImageIndex = 1
        Me.BarBtnSave.Name = "BarBtnSave"
        Me.BarBtnSave.ToolTipText = "Save Image"
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'BarBtnAutoReadHorVer
        '
        Me.BarBtnAutoReadHorVer.Enabled = False
        Me.BarBtnAutoReadHorVer.ImageIndex = 4
        Me.BarBtnAutoReadHorVer.Name = "BarBtnAutoReadHorVer"
        Me.BarBtnAutoReadHorVer.ToolTipText = "Automatic Horizontal\Vertical Reading"
        '
        'BarBtnAutoReadSkew
        '
        Me.BarBtnAutoReadSkew.Enabled = False
        Me.BarBtnAutoReadSkew.ImageIndex = 5
        Me.BarBtnAutoReadSkew.Name = "BarBtnAutoReadSkew"
        Me.BarBtnAutoReadSkew.ToolTipText = "Automatic Skewed Reading"
        '
        'BarBtnAutoPosDect
        '
        Me.BarBtnAutoPosDect.Enabled = False
        Me.BarBtnAutoPosDect.ImageIndex = 6
        Me.BarBtnAutoPosDect.Name = "BarBtnAutoPosDect"
        Me.BarBtnAutoPosDect.ToolTipText = "Automatic Barcode Position Detection"
        '
        'BarBtnBarWrite
        '
        Me.BarBtnBarWrite.Enabled = False
        Me.BarBtnBarWrite.ImageIndex = 7
        Me.BarBtnBarWrite.Name = "BarBtnBarWrite"
        Me.BarBtnBarWrite.ToolTipText = "Write Barcode to Rectangle"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'BarBtnAbout
        '
        Me.BarBtnAbout.ImageIndex = 2
        Me.BarBtnAbout.Name = "BarBtnAbout"
        Me.BarBtnAbout.ToolTipText = "About"
        '
        'BarBtnExit
        '
        Me.BarBtnExit.ImageIndex = 3
        Me.BarBtnExit.Name = "BarBtnExit"
        Me.BarBtnExit.ToolTipText = "Exit"
        '
        'MenuRemoveNoise
        '
        Me.MenuRemoveNoise.Index = 3
        Me.MenuRemoveNoise.Text = "Remove Noise with Median Filter"
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(728, 453)
        Me.Controls.Add(Me.ToolBar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Menu = Me.MainMenu
        Me.Name = "Form1"
        Me.Text = "QuateVio Linear Barcode .Net VB Sample"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents MenuOpen As System.Windows.Forms.MenuItem
    Friend WithEvents MenuClose As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSave As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSaveAs As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuExit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCascase As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTileHor As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTileVert As System.Windows.Forms.MenuItem
    Friend WithEvents MenuArrangeIcons As System.Windows.Forms.MenuItem
    Friend WithEvents MenuBarcode As System.Windows.Forms.MenuItem
    Friend WithEvents MenuRSCodabar As System.Windows.Forms.MenuItem
    Friend WithEvents MenuRSCode11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuRSCode39 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuRSCode128 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuRSEAN8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuRSEAN13 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuRSIndustrial As System.Windows.Forms.MenuItem
    Friend WithEvents MenuRSInterleaved As System.Windows.Forms.MenuItem
    Friend WithEvents MenuRSMatrix As System.Windows.Forms.MenuItem
    Friend WithEvents MenuRSPlessey As System.Windows.Forms.MenuItem
    Friend WithEvents MenuRSUPCA As System.Windows.Forms.MenuItem
    Friend WithEvents MenuRSUPCC As System.Windows.Forms.MenuItem
    Friend WithEvents MenuNew As System.Windows.Forms.MenuItem
    Friend WithEvents BarBtnExit As System.Windows.Forms.ToolBarButton
    Friend WithEvents BarBtnAbout As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents BarBtnSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBar As System.Windows.Forms.ToolBar
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents BarBtnOpen As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem36 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem35 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem22 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuBEmptyRect As System.Windows.Forms.MenuItem
    Friend WithEvents MenuBPositions As System.Windows.Forms.MenuItem
    Friend WithEvents MenuBOrientation As System.Windows.Forms.MenuItem
    Friend WithEvents MenuBRHVUPCE As System.Windows.Forms.MenuItem
    Friend WithEvents MenuBRHVUPCA As System.Windows.Forms.MenuItem
    Friend WithEvents MenuBRHVPlessey As System.Windows.Forms.MenuItem
    Friend WithEvents MenuBRHVMatrix As System.Windows.Forms.MenuItem
    Friend WithEvents MenuBRHVInterleaved As System.Windows.Forms.MenuItem
    Friend WithEvents MenuBRHVIndustrial As System.Windows.Forms.MenuItem
    Friend WithEvents MenuBRHVEAN13 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuBRHVEAN8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuBRHVCode128 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuBRHVCode39 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuBRHVCode11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuBRHVCodabar As System.Windows.Forms.MenuItem
    Friend WithEvents MenuBRAutoSkewed As System.Windows.Forms.MenuItem
    Friend WithEvents MenuBRAutoHV As System.Windows.Forms.MenuItem
    Friend WithEvents BarBtnBarWrite As System.Windows.Forms.ToolBarButton
    Friend WithEvents BarBtnAutoPosDect As System.Windows.Forms.ToolBarButton
    Friend WithEvents BarBtnAutoReadSkew As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents BarBtnAutoReadHorVer As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuRemoveNoise As System.Windows.Forms.MenuItem

End Class
