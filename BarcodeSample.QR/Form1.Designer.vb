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
	Friend WithEvents QRReading As System.Windows.Forms.MenuItem
	Friend WithEvents QRWriting As System.Windows.Forms.MenuItem
	Friend WithEvents BarBtnQRAutoDetect As System.Windows.Forms.ToolBarButton
	Friend WithEvents BarBtnQRWrite As System.Windows.Forms.ToolBarButton
	Friend WithEvents MenuNew As System.Windows.Forms.MenuItem
	Friend WithEvents BarBtnExit As System.Windows.Forms.ToolBarButton
	Friend WithEvents BarBtnAbout As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
	Friend WithEvents BarBtnSave As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBar As System.Windows.Forms.ToolBar
	Friend WithEvents ImageList As System.Windows.Forms.ImageList
	Friend WithEvents BarBtnOpen As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
	Friend WithEvents MenuRemoveNoise As System.Windows.Forms.MenuItem

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
           Me.components = New System.ComponentModel.Container
           Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
           Me.MainMenu = New System.Windows.Forms.MainMenu(Me.components)
           Me.MenuItem1 = New System.Windows.Forms.MenuItem
           Me.MenuNew = New System.Windows.Forms.MenuItem
           Me.MenuOpen = New System.Windows.Forms.MenuItem
           Me.MenuClose = New System.Windows.Forms.MenuItem
           Me.MenuSave = New System.Windows.Forms.MenuItem
           Me.MenuSaveAs = New System.Windows.Forms.MenuItem
           Me.MenuItem8 = New System.Windows.Forms.MenuItem
           Me.MenuExit = New System.Windows.Forms.MenuItem
           Me.MenuBarcode = New System.Windows.Forms.MenuItem
           Me.QRReading = New System.Windows.Forms.MenuItem
           Me.QRWriting = New System.Windows.Forms.MenuItem
           Me.MenuItem2 = New System.Windows.Forms.MenuItem
           Me.MenuCascase = New System.Windows.Forms.MenuItem
           Me.MenuTileHor = New System.Windows.Forms.MenuItem
           Me.MenuTileVert = New System.Windows.Forms.MenuItem
           Me.MenuArrangeIcons = New System.Windows.Forms.MenuItem
           Me.MenuItem3 = New System.Windows.Forms.MenuItem
           Me.MenuAbout = New System.Windows.Forms.MenuItem
           Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
           Me.ToolBar = New System.Windows.Forms.ToolBar
           Me.BarBtnOpen = New System.Windows.Forms.ToolBarButton
           Me.BarBtnSave = New System.Windows.Forms.ToolBarButton
           Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
           Me.BarBtnQRAutoDetect = New System.Windows.Forms.ToolBarButton
           Me.BarBtnQRWrite = New System.Windows.Forms.ToolBarButton
           Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
           Me.BarBtnAbout = New System.Windows.Forms.ToolBarButton
           Me.BarBtnExit = New System.Windows.Forms.ToolBarButton
           Me.MenuRemoveNoise = New System.Windows.Forms.MenuItem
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
           Me.MenuBarcode.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.QRReading, Me.QRWriting, Me.MenuRemoveNoise})
           Me.MenuBarcode.Text = "&QR"
           Me.MenuBarcode.Visible = False
           '
           'QRReading
           '
           Me.QRReading.Index = 0
           Me.QRReading.Text = "&Read..."
           '
           'QRWriting
           '
           Me.QRWriting.Index = 1
           Me.QRWriting.Text = "&Write..."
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
           Me.ToolBar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.BarBtnOpen, Me.BarBtnSave, Me.ToolBarButton1, Me.BarBtnQRAutoDetect, Me.BarBtnQRWrite, Me.ToolBarButton2, Me.BarBtnAbout, Me.BarBtnExit})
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
           'BarBtnQRAutoDetect
           '
           Me.BarBtnQRAutoDetect.Enabled = False
           Me.BarBtnQRAutoDetect.ImageIndex = 6
           Me.BarBtnQRAutoDetect.Name = "BarBtnQRAutoDetect"
           Me.BarBtnQRAutoDetect.ToolTipText = "Automatic Barcode Position Detection"
           '
           'BarBtnQRWrite
           '
           Me.BarBtnQRWrite.Enabled = False
           Me.BarBtnQRWrite.ImageIndex = 7
           Me.BarBtnQRWrite.Name = "BarBtnQRWrite"
           Me.BarBtnQRWrite.ToolTipText = "Write Barcode to Rectangle"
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
           Me.MenuRemoveNoise.Index = 2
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
           Me.Text = "Black Ice QR .Net VB Sample"
           Me.ResumeLayout(False)
           Me.PerformLayout()

       End Sub

End Class
