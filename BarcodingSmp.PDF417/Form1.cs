/*
 * An MDI host that loads TIFF and bitmap files into child document windows through the BiTiff and
 * BiDIB controls, saves them back, writes PDF-417 barcodes into the active image and reads
 * barcodes from it. Menu items and toolbar buttons both route into the same private methods. The
 * per-image file name, dirty flag and format live on the MDIDoc returned by CreateDocument, and
 * later commands reach them through the active MDIDocument's GetDocument. UpdateItems must run
 * after a child is added so the commands that need an active child become usable. On the first
 * layout in which P417_TEST.tif exists in the startup folder, that file is loaded automatically.
 */
namespace BarcodingSmp
{
	using System;
	using System.Drawing;
	using System.ComponentModel;
	using System.Windows.Forms;
	using System.IO;

	public class Form1 : System.Windows.Forms.Form
	{
		/// <summary>
		/// These equal the 1-based FilterIndex positions in both the open and the save dialog
		/// filters. They are also stored in m_iImageFormat, where 0 means the image was not loaded
		/// from a file.
		/// </summary>
		private const int FORMAT_TIF = 1;
		private const int FORMAT_BMP = 2;

		private System.Windows.Forms.MainMenu mainMenu;
		private System.Windows.Forms.ToolBar toolBar;

		private System.Windows.Forms.MenuItem menuItem1;
		private System.Windows.Forms.ToolBarButton BarBtnOpen;
		private System.Windows.Forms.ImageList imageList;
		private System.Windows.Forms.MenuItem menuOpen;
		private System.Windows.Forms.MenuItem menuItem2;
		private System.Windows.Forms.MenuItem menuItem3;
		private System.Windows.Forms.MenuItem menuAbout;
		private System.Windows.Forms.MenuItem menuCascade;
		private System.Windows.Forms.MenuItem menuTile;
		private System.Windows.Forms.MenuItem menuTileVert;
		private System.Windows.Forms.MenuItem menuArrangeIcons;
		/// <summary>
		/// This control creates empty DIBs and loads and saves bitmap files. Its results are long
		/// handles, where a value above 0 means success.
		/// </summary>
		private AxBIDIBLib.AxBIDIB BiDIB;
		private System.ComponentModel.IContainer components;
		private System.Windows.Forms.MenuItem menuSave;
		private System.Windows.Forms.ToolBarButton BarBtnSave;
		private System.Windows.Forms.MenuItem menuSaveAs;
		private System.Windows.Forms.ToolBarButton toolBarButton1;
		private System.Windows.Forms.ToolBarButton BarBtnAbout;
		private System.Windows.Forms.MenuItem menuItem4;
		private System.Windows.Forms.MenuItem menuExit;
		private System.Windows.Forms.ToolBarButton BarBtnExit;
		private System.Windows.Forms.MenuItem menuClose;
		private System.Windows.Forms.MenuItem menuItem36;
		private System.Windows.Forms.MenuItem menuBarcode;	
		private System.Windows.Forms.ToolBarButton toolBarButton2;
		private System.Windows.Forms.MenuItem menuNew;
		private System.Windows.Forms.MenuItem menuP417Write;
		private System.Windows.Forms.ToolBarButton BarBtnP417Write;
		/// <summary>
		/// This control loads a TIFF page into a DIB and saves a DIB as TIFF with a chosen
		/// compression code.
		/// </summary>
		private AxBITIFFLib.AxBITiff BiTiff;
		private System.Windows.Forms.MenuItem menuP417Read;
		private System.Windows.Forms.ToolBarButton BarBtnP417Read;
		private System.Windows.Forms.MenuItem menuP417ReadRemoveNoise;
		private System.Windows.Forms.ErrorProvider errorProvider1;

		/// <summary>
		/// Set in the constructor and cleared after the first successful check in Form1_Layout.
		/// Layout fires many times, and this makes the startup image load once. While the file is
		/// missing, the check repeats on every layout.
		/// </summary>
		private bool m_bLoaded; //denotes loading of auto image
		
		public Form1()
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();
			this.m_bLoaded = true;
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if(components != null)
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(Form1));
			this.mainMenu = new System.Windows.Forms.MainMenu(this.components);
			this.menuItem1 = new System.Windows.Forms.MenuItem();
			this.menuNew = new System.Windows.Forms.MenuItem();
			this.menuOpen = new System.Windows.Forms.MenuItem();
			this.menuClose = new System.Windows.Forms.MenuItem();
			this.menuSave = new System.Windows.Forms.MenuItem();
			this.menuSaveAs = new System.Windows.Forms.MenuItem();
			this.menuItem4 = new System.Windows.Forms.MenuItem();
			this.menuExit = new System.Windows.Forms.MenuItem();
			this.menuBarcode = new System.Windows.Forms.MenuItem();
			this.menuP417Read = new System.Windows.Forms.MenuItem();
			this.menuP417ReadRemoveNoise = new System.Windows.Forms.MenuItem();
			this.menuP417Write = new System.Windows.Forms.MenuItem();
			this.menuItem2 = new System.Windows.Forms.MenuItem();
			this.menuCascade = new System.Windows.Forms.MenuItem();
			this.menuTile = new System.Windows.Forms.MenuItem();
			this.menuTileVert = new System.Windows.Forms.MenuItem();
			this.menuArrangeIcons = new System.Windows.Forms.MenuItem();
			this.menuItem3 = new System.Windows.Forms.MenuItem();
			this.menuAbout = new System.Windows.Forms.MenuItem();
			this.toolBar = new System.Windows.Forms.ToolBar();
			this.BarBtnOpen = new System.Windows.Forms.ToolBarButton();
			this.BarBtnSave = new System.Windows.Forms.ToolBarButton();
			this.toolBarButton1 = new System.Windows.Forms.ToolBarButton();
			this.BarBtnP417Read = new System.Windows.Forms.ToolBarButton();
			this.BarBtnP417Write = new System.Windows.Forms.ToolBarButton();
			this.toolBarButton2 = new System.Windows.Forms.ToolBarButton();
			this.BarBtnAbout = new System.Windows.Forms.ToolBarButton();
			this.BarBtnExit = new System.Windows.Forms.ToolBarButton();
			this.imageList = new System.Windows.Forms.ImageList(this.components);
			this.menuItem36 = new System.Windows.Forms.MenuItem();
			this.BiTiff = new AxBITIFFLib.AxBITiff();
			this.BiDIB = new AxBIDIBLib.AxBIDIB();
			this.errorProvider1 = new System.Windows.Forms.ErrorProvider(this.components);
			((System.ComponentModel.ISupportInitialize)(this.BiTiff)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.BiDIB)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.errorProvider1)).BeginInit();
			this.SuspendLayout();
			// 
			// mainMenu
			// 
			this.mainMenu.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
                                                                                     this.menuItem1,
                                                                                     this.menuBarcode,
                                                                                     this.menuItem2,
                                                                                     this.menuItem3});
			// 
			// menuItem1
			// 
			this.menuItem1.Index = 0;
			this.menuItem1.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
                                                                                      this.menuNew,
                                                                                      this.menuOpen,
                                                                                      this.menuClose,
                                                                                      this.menuSave,
                                                                                      this.menuSaveAs,
                                                                                      this.menuItem4,
                                                                                      this.menuExit});
			this.menuItem1.Text = "&File";
			// 
			// menuNew
			// 
			this.menuNew.Index = 0;
			this.menuNew.Text = "&New Document...";
			this.menuNew.Click += new System.EventHandler(this.MenuItemHandler);
			// 
			// menuOpen
			// 
			this.menuOpen.Index = 1;
			this.menuOpen.Shortcut = System.Windows.Forms.Shortcut.CtrlO;
			this.menuOpen.Text = "&Open";
			this.menuOpen.Click += new System.EventHandler(this.MenuItemHandler);
			// 
			// menuClose
			// 
			this.menuClose.Enabled = false;
			this.menuClose.Index = 2;
			this.menuClose.Text = "&Close";
			this.menuClose.Click += new System.EventHandler(this.MenuItemHandler);
			// 
			// menuSave
			// 
			this.menuSave.Enabled = false;
			this.menuSave.Index = 3;
			this.menuSave.Shortcut = System.Windows.Forms.Shortcut.CtrlS;
			this.menuSave.Text = "&Save";
			this.menuSave.Click += new System.EventHandler(this.MenuItemHandler);
			// 
			// menuSaveAs
			// 
			this.menuSaveAs.Enabled = false;
			this.menuSaveAs.Index = 4;
			this.menuSaveAs.Text = "Save &As";
			this.menuSaveAs.Click += new System.EventHandler(this.MenuItemHandler);
			// 
			// menuItem4
			// 
			this.menuItem4.Index = 5;
			this.menuItem4.Text = "-";
			// 
			// menuExit
			// 
			this.menuExit.Index = 6;
			this.menuExit.Text = "&Exit";
			this.menuExit.Click += new System.EventHandler(this.MenuItemHandler);
			// 
			// menuBarcode
			// 
			this.menuBarcode.Index = 1;
			this.menuBarcode.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
                                                                                        this.menuP417Read,
                                                                                        this.menuP417ReadRemoveNoise,
                                                                                        this.menuP417Write});
			this.menuBarcode.Text = "&PDF-417";
			this.menuBarcode.Visible = false;
			this.menuBarcode.Popup += new System.EventHandler(this.menuBarcode_Popup);
			// 
			// menuP417Read
			// 
			this.menuP417Read.Index = 0;
			this.menuP417Read.Text = "&Read...";
			this.menuP417Read.Click += new System.EventHandler(this.menuP417Read_Click);
			// 
			// menuP417ReadRemoveNoise
			// 
			this.menuP417ReadRemoveNoise.Index = 1;
			this.menuP417ReadRemoveNoise.Text = "Read with Removing Noise";
			this.menuP417ReadRemoveNoise.Click += new System.EventHandler(this.menuP417ReadRemoveNoise_Click);
			// 
			// menuP417Write
			// 
			this.menuP417Write.Index = 2;
			this.menuP417Write.Text = "Write...";
			this.menuP417Write.Click += new System.EventHandler(this.menuP417Write_Click);
			// 
			// menuItem2
			// 
			this.menuItem2.Index = 2;
			this.menuItem2.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
                                                                                      this.menuCascade,
                                                                                      this.menuTile,
                                                                                      this.menuTileVert,
                                                                                      this.menuArrangeIcons});
			this.menuItem2.Text = "&Window";
			// 
			// menuCascade
			// 
			this.menuCascade.Index = 0;
			this.menuCascade.Text = "&Cascade";
			this.menuCascade.Click += new System.EventHandler(this.MenuItemHandler);
			// 
			// menuTile
			// 
			this.menuTile.Index = 1;
			this.menuTile.Text = "Tile &Horizontally";
			this.menuTile.Click += new System.EventHandler(this.MenuItemHandler);
			// 
			// menuTileVert
			// 
			this.menuTileVert.Index = 2;
			this.menuTileVert.Text = "Tile &Vertically";
			this.menuTileVert.Click += new System.EventHandler(this.MenuItemHandler);
			// 
			// menuArrangeIcons
			// 
			this.menuArrangeIcons.Index = 3;
			this.menuArrangeIcons.Text = "&Arrange Icons";
			this.menuArrangeIcons.Click += new System.EventHandler(this.MenuItemHandler);
			// 
			// menuItem3
			// 
			this.menuItem3.Index = 3;
			this.menuItem3.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
                                                                                      this.menuAbout});
			this.menuItem3.Text = "&Help";
			// 
			// menuAbout
			// 
			this.menuAbout.Index = 0;
			this.menuAbout.Text = "&About...";
			this.menuAbout.Click += new System.EventHandler(this.MenuItemHandler);
			// 
			// toolBar
			// 
			this.toolBar.Buttons.AddRange(new System.Windows.Forms.ToolBarButton[] {
                                                                                       this.BarBtnOpen,
                                                                                       this.BarBtnSave,
                                                                                       this.toolBarButton1,
                                                                                       this.BarBtnP417Read,
                                                                                       this.BarBtnP417Write,
                                                                                       this.toolBarButton2,
                                                                                       this.BarBtnAbout,
                                                                                       this.BarBtnExit});
			this.toolBar.DropDownArrows = true;
			this.toolBar.ImageList = this.imageList;
			this.toolBar.Location = new System.Drawing.Point(0, 0);
			this.toolBar.Name = "toolBar";
			this.toolBar.ShowToolTips = true;
			this.toolBar.Size = new System.Drawing.Size(736, 28);
			this.toolBar.TabIndex = 0;
			this.toolBar.ButtonClick += new System.Windows.Forms.ToolBarButtonClickEventHandler(this.toolBar_ButtonClick);
			// 
			// BarBtnOpen
			// 
			this.BarBtnOpen.ImageIndex = 0;
			this.BarBtnOpen.Name = "BarBtnOpen";
			this.BarBtnOpen.ToolTipText = "Open Image";
			// 
			// BarBtnSave
			// 
			this.BarBtnSave.Enabled = false;
			this.BarBtnSave.ImageIndex = 1;
			this.BarBtnSave.Name = "BarBtnSave";
			this.BarBtnSave.ToolTipText = "Save Image";
			// 
			// toolBarButton1
			// 
			this.toolBarButton1.Name = "toolBarButton1";
			this.toolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
			// 
			// BarBtnP417Read
			// 
			this.BarBtnP417Read.Enabled = false;
			this.BarBtnP417Read.ImageIndex = 6;
			this.BarBtnP417Read.Name = "BarBtnP417Read";
			this.BarBtnP417Read.ToolTipText = "Read PDF-417";
			// 
			// BarBtnP417Write
			// 
			this.BarBtnP417Write.Enabled = false;
			this.BarBtnP417Write.ImageIndex = 7;
			this.BarBtnP417Write.Name = "BarBtnP417Write";
			this.BarBtnP417Write.ToolTipText = "Write PDF-417";
			// 
			// toolBarButton2
			// 
			this.toolBarButton2.Name = "toolBarButton2";
			this.toolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
			// 
			// BarBtnAbout
			// 
			this.BarBtnAbout.ImageIndex = 3;
			this.BarBtnAbout.Name = "BarBtnAbout";
			this.BarBtnAbout.ToolTipText = "About";
			// 
			// BarBtnExit
			// 
			this.BarBtnExit.ImageIndex = 2;
			this.BarBtnExit.Name = "BarBtnExit";
			this.BarBtnExit.ToolTipText = "Exit";
			// 
			// imageList
			// 
			this.imageList.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imageList.ImageStream")));
			this.imageList.TransparentColor = System.Drawing.Color.Transparent;
			this.imageList.Images.SetKeyName(0, "");
			this.imageList.Images.SetKeyName(1, "");
			this.imageList.Images.SetKeyName(2, "");
			this.imageList.Images.SetKeyName(3, "");
			this.imageList.Images.SetKeyName(4, "");
			this.imageList.Images.SetKeyName(5, "");
			this.imageList.Images.SetKeyName(6, "");
			this.imageList.Images.SetKeyName(7, "");
			// 
			// menuItem36
			// 
			this.menuItem36.Index = -1;
			this.menuItem36.Text = "";
			// 
			// BiTiff
			// 
			this.BiTiff.Enabled = true;
			this.BiTiff.Location = new System.Drawing.Point(648, 112);
			this.BiTiff.Name = "BiTiff";
			this.BiTiff.OcxState = ((System.Windows.Forms.AxHost.State)(resources.GetObject("BiTiff.OcxState")));
			this.BiTiff.Size = new System.Drawing.Size(16, 15);
			this.BiTiff.TabIndex = 4;
			// 
			// BiDIB
			// 
			this.BiDIB.Enabled = true;
			this.BiDIB.Location = new System.Drawing.Point(648, 80);
			this.BiDIB.Name = "BiDIB";
			this.BiDIB.OcxState = ((System.Windows.Forms.AxHost.State)(resources.GetObject("BiDIB.OcxState")));
			this.BiDIB.Size = new System.Drawing.Size(16, 15);
			this.BiDIB.TabIndex = 2;
			// 
			// errorProvider1
			// 
			this.errorProvider1.ContainerControl = this;
			// 
			// Form1
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.ClientSize = new System.Drawing.Size(736, 485);
			this.Controls.Add(this.BiTiff);
			this.Controls.Add(this.BiDIB);
			this.Controls.Add(this.toolBar);
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.IsMdiContainer = true;
			this.Menu = this.mainMenu;
			this.Name = "Form1";
			this.Text = "Contoso PDF-417 C# Sample";
			this.Layout += new System.Windows.Forms.LayoutEventHandler(this.Form1_Layout);
			((System.ComponentModel.ISupportInitialize)(this.BiTiff)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.BiDIB)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.errorProvider1)).EndInit();
			this.ResumeLayout(false);
			this.PerformLayout();
		}

		/// <summary>
		/// The main entry point for the application.
		/// </summary>
		[STAThread]
		static void Main() 
		{
			// This runs the message loop until the main form closes, which also ends the
			// application.
			System.Windows.Forms.Application.Run(new Form1());
		}

		private void MenuItemHandler(object sender, System.EventArgs e)
		{
			// One handler serves every plain menu item by comparing the sender. A new item wired
			// to this handler needs a branch here too.
			if (sender == this.menuAbout)
				About();
			else if (sender == this.menuCascade)
				Cascade();
			else if (sender == this.menuTile)
				TileHorizontal();
			else if (sender == this.menuTileVert)
				TileVertical();
			else if (sender == this.menuArrangeIcons)
				ArrangeIcons();
			else if (sender == this.menuNew)
				NewImage();
			else if (sender == this.menuOpen)
				OpenImage();
			else if (sender == this.menuSave)
				SaveImage();
			else if (sender == this.menuSaveAs)
				SaveImageAs();
			else if (sender == this.menuExit)
				ExitApp();
			else if (sender == this.menuClose)
				CloseDoc();
		}

		/// <summary>
		/// The dialog's result is not used, because the form only shows information.
		/// </summary>
		private void About()
		{
			About about = new About();
			about.ShowDialog();
		}

		private void Cascade()
		{
			this.LayoutMdi (MdiLayout.Cascade);
		}

		private void TileHorizontal()
		{
			this.LayoutMdi (MdiLayout.TileHorizontal);
		}

		private void TileVertical()
		{
			this.LayoutMdi (MdiLayout.TileVertical);
		}

		private void ArrangeIcons()
		{
			this.LayoutMdi (MdiLayout.ArrangeIcons);
		}

		/// <summary>
		/// The dialog supplies width, height, both resolutions, bits per sample and a
		/// background-color flag. A returned handle of 0 or less means creation failed.
		/// </summary>
		private void NewImage()
		{
			long hDib;
			FormNewDIB frmNewDIB = new FormNewDIB();
			if (frmNewDIB.ShowDialog() == DialogResult.OK)
			{
				hDib = this.BiDIB.CreateEmptyDIB(frmNewDIB.iHORSIZE, frmNewDIB.iVERSIZE, frmNewDIB.iHORRES, 
					frmNewDIB.iVERRES, frmNewDIB.iBPS, frmNewDIB.iColorIsWhite);
				if (hDib > 0)
				{	
					// The caption "Untitled" and format 0 mark an image that has no file yet.
					MDIDoc doc1 = CreateDocument(hDib, "Untitled");
						doc1.m_szFileName = "Untitled";
						doc1.m_bDirty = false;
						doc1.m_iImageFormat = 0;
						Refresh();
				}
				else
					System.Windows.Forms.MessageBox.Show("Cannot create Empty DIB." ,"Barcode Sample",MessageBoxButtons.OK);
				// Runs on failure too, so the menus and toolbar match whatever child is active.
				UpdateItems();
			}
		}

		/// <summary>
		/// Filter positions 1 and 2 fix the format directly. With "All Image Formats" or "All
		/// Files", LoadImage picks the format from the extension instead. For example, choosing
		/// "All Files" and opening "scan.bmp" turns iFilterIndex from 4 into 2.
		/// </summary>
		private void OpenImage()	
		{
			System.Windows.Forms.OpenFileDialog dlg = new System.Windows.Forms.OpenFileDialog();
			dlg.Filter = "TIFF File Format (*.TIF)|*.tif|Bitmap File Format (*.BMP)|*.BMP|All Image Formats|*.tif;*.bmp|All Files (*.*)|*.*";
			dlg.FileName = "";
			dlg.DefaultExt = ".tif";
			dlg.CheckFileExists = true;
			dlg.CheckPathExists = true;
			// This points the dialog at a sample-images folder next to the program, when one
			// exists.
			dlg.InitialDirectory  = this.GetInitialOpenDir();
			DialogResult res = dlg.ShowDialog();
			if (res == DialogResult.OK) 
			{
				int iFilterIndex = dlg.FilterIndex;
				long hDib = LoadImage(dlg.FileName,0,ref iFilterIndex);
				if (hDib >0)
				{	
					MDIDoc doc1 = CreateDocument(hDib, dlg.FileName);
					doc1.m_szFileName = dlg.FileName;
					doc1.m_bDirty = false;
					// Stores the resolved format (1 or 2) so that a later Save writes the same
					// format back.
					doc1.m_iImageFormat = iFilterIndex;
					Refresh();
				}
				else
					System.Windows.Forms.MessageBox.Show("Error loading image." ,"Barcode Sample",MessageBoxButtons.OK);
				UpdateItems();
			}
		}

		private void toolBar_ButtonClick(object sender, System.Windows.Forms.ToolBarButtonClickEventArgs e)
		{
			// Separators match no branch, so clicking them does nothing.
			if (e.Button == this.BarBtnOpen)
				OpenImage();
			else if (e.Button == this.BarBtnSave)
				SaveImage();
			else if (e.Button == this.BarBtnAbout)
				About();
			else if (e.Button == this.BarBtnExit)
				ExitApp();
			else if (e.Button == this.BarBtnP417Write)
				WriteP417();
			else if (e.Button == this.BarBtnP417Read)
				ReadP417();
		}
		

		/// <summary>
		/// Example: a startup path of "C:\App\bin\Debug" becomes "c:\app\images\debug". That folder
		/// is returned only if it exists.
		/// </summary>
		private string GetInitialOpenDir()
		{
			string strPath =System.Windows.Forms.Application.StartupPath;
			// Lower-cases the whole path and replaces every "bin" in it, not just the folder name.
			// An empty result lets the dialog pick its own starting folder.
			strPath = strPath.ToLower().Replace("bin","images");
			if (Directory.Exists(strPath))
				return strPath;
			return "";
		}

		private long LoadImage(string fileName, int nImage, ref int iFilterIndex)
		{
			long hDib = 0;

			// Filter indices 3 ("All Image Formats") and 4 ("All Files") name no single format, so
			// the format is taken from the extension instead. iFilterIndex is passed by ref so the
			// caller stores the resolved 1 or 2, not 3 or 4.
			if (iFilterIndex > FORMAT_BMP)
			{
				iFilterIndex = SearchFileFormat(fileName);
			}
			// An unrecognised format leaves hDib at 0, which every caller reports as a load error.
			switch(iFilterIndex)
			{
				case FORMAT_TIF:
					// nImage selects the TIFF page. It is narrowed to short, and every caller here
					// passes 0.
					hDib= BiTiff.LoadTiffIntoDIB(fileName, (short)nImage, false);
					break;
				case FORMAT_BMP:
					hDib= this.BiDIB.LoadDIBFromFile(fileName);
					break;
			}
			return hDib;
		}
		
		public int SearchFileFormat(string fileName)
		{
			// Takes the last four characters, upper-cased, so "scan.tif" gives ".TIF". Only the
			// three-letter extensions .tif and .bmp match; anything else returns 0. A name shorter
			// than four characters makes Substring throw.
			string name = fileName.ToUpper().Substring(fileName.Length -4, 4);
			int iValue = 0; //0 if format is not supported
			switch(name)
			{
				case ".TIF":
					iValue=FORMAT_TIF;
					break;
				case ".BMP":
					iValue= FORMAT_BMP;
					break;
			}
			return iValue;
		}

		/// <summary>
		/// The MDIDoc receives this form as its parent. Callers fill in the file name, dirty flag
		/// and format right after construction.
		/// </summary>
		private MDIDoc CreateDocument(long hDib, string szCaption)
		{
			MDIDoc doc = new MDIDoc(hDib, this, szCaption);
			return doc;
		}

		private void SaveImage()
		{
			// Save is reached only while a child is active, because UpdateItems disables the Save
			// items and button otherwise.
			MDIDocument doc = (MDIDocument) this.ActiveMdiChild;
			long hDib = doc.BIDisp.hDib;
			string fileName = doc.GetDocument().m_szFileName;
			int iFormat = doc.GetDocument().m_iImageFormat;
			// This is the default TIFF compression code. It is kept for colour depths other than
			// 1, 8 and 24.
			short sCompression = 201;

			// iFormat comes from m_iImageFormat: 0 for a new image, otherwise the format resolved
			// when the file was opened or last saved.
			switch (iFormat)
			{
				// Documents made with New carry format 0, so their first Save goes through Save As
				// to get a name and format.
				case 0:	//Image not opened from file
					SaveImageAs();
					return;

				case FORMAT_TIF: //TIFF
					//Warn- original file is getting deleted
					if (MessageBox.Show("The original Tiff file will be lost.\nContinue saving?", "Barcode Sample", MessageBoxButtons.YesNo)== DialogResult.No)
						return;
					
					//Delete the original file
					File.Delete(fileName);

					//set Compression
					switch (doc.BIDisp.ColorDepth)
					{
						case 8:
							sCompression = 202;
							break;
						case 1:
							sCompression = 208;
							break;
						case 24:
							sCompression = 201;
							break;
					}
					this.BiTiff.SaveDIBInTiffFormat(fileName, hDib, sCompression, false);
					break;
				
				case FORMAT_BMP: //BMP
					// Bitmaps are written over the existing path with no prompt.
					this.BiDIB.SaveDIB(fileName, hDib);
					break;
			}
			doc.GetDocument().m_bDirty = false;
		}
	
		private void SaveImageAs()
		{
			// Like Save, this runs only while a child is active. It is also entered from SaveImage
			// for images that have no file yet.
			MDIDocument doc = (MDIDocument) this.ActiveMdiChild;
			long hDib = doc.BIDisp.hDib;
			short sCompression = 201;

			System.Windows.Forms.SaveFileDialog  dlg = new System.Windows.Forms.SaveFileDialog ();
			dlg.Filter = "TIFF Files (*.tif)|*.tif|Bitmap Files (*.bmp)|*.bmp";
			dlg.CheckPathExists = true;
			// Off because each format asks its own question: TIFF offers to append, bitmap offers
			// to overwrite.
			dlg.OverwritePrompt = false;

			DialogResult res = dlg.ShowDialog();
			if (res == DialogResult.OK) 
			{
				int iFilterIndex = dlg.FilterIndex;
				// The save filter has only two entries, so the index is always FORMAT_TIF or
				// FORMAT_BMP and can be stored as the document format unchanged.
				switch (iFilterIndex)
				{
					case FORMAT_TIF:
						if (File.Exists(dlg.FileName))
						{
							if( MessageBox.Show("Tiff file already exists. Do you want to append the image?","Barcode Sample", MessageBoxButtons.YesNo)==DialogResult.No)
								return;
						}
						//set Compression
						switch (doc.BIDisp.ColorDepth)
						{
							case 8:
								sCompression = 202;
								break;
							case 1:
								sCompression = 208;
								break;
							case 24:
								sCompression = 201;
								break;
						}
						this.BiTiff.SaveDIBInTiffFormat(dlg.FileName, hDib, sCompression, false);
						break;
				
					case FORMAT_BMP: //BMP
						if (File.Exists(dlg.FileName))
						{
							if( MessageBox.Show("Bitmap file already exists. Do you want to overwrite the image?","Barcode Sample", MessageBoxButtons.YesNo)==DialogResult.No)
								return;
						}
						this.BiDIB.SaveDIB(dlg.FileName, hDib);
						break;
				}
				// These updates are skipped when the user declines the append or overwrite prompt,
				// because those branches return first.
				doc.GetDocument().m_bDirty = false;
				doc.GetDocument().m_szFileName = dlg.FileName;
				doc.GetDocument().m_iImageFormat = iFilterIndex;
				// The window caption tracks the file path, as it does when a file is opened.
				doc.Text = dlg.FileName;
			}
		}

		private void ExitApp()
		{
			Close();
		}

		/// <summary>
		/// The display control is reset before the child window is closed.
		/// </summary>
		private void CloseDoc()
		{
			MDIDocument doc = (MDIDocument) this.ActiveMdiChild;	
			doc.BIDisp.UpdateControl(0,0,0,0);
			doc.BIDisp.ScaleMode = BIDISPLib.enumScaleMode.tifsmNoScale;
			doc.Close();
		}

		/// <summary>
		/// Everything is turned off first and then turned back on only when a child exists, so with
		/// no active child every command that needs an image is unavailable.
		/// </summary>
		private void UpdateItems()
		{
			MDIDocument doc = (MDIDocument) this.ActiveMdiChild;
			this.menuSave.Enabled =false;
			this.menuSaveAs.Enabled =false;
			this.menuClose.Enabled =false;
			this.BarBtnSave.Enabled=false;
			this.BarBtnP417Write.Enabled=false;
			this.BarBtnP417Read.Enabled=false;
			this.menuBarcode.Visible =false;
	
			if (doc != null)
			{
				this.menuSave.Enabled =true;
				this.menuSaveAs.Enabled =true;
				this.menuClose.Enabled =true;
				this.BarBtnSave.Enabled=true;
				this.BarBtnP417Write.Enabled=true;
				this.BarBtnP417Read.Enabled =true;
				this.menuBarcode.Visible =true;
			}
			if (doc == null)
				return;
			// Noise removal is offered only for 1-, 8- and 24-bit images.
			switch (doc.BIDisp.ColorDepth)
			{
				case 1:
				case 8:
				case 24:
					this.menuP417ReadRemoveNoise.Enabled = true;
					break;
				default:
					this.menuP417ReadRemoveNoise.Enabled = false;
					break;
			}	
		}

		/// <summary>
		/// The path is built by simple concatenation onto the startup folder.
		/// </summary>
		private void Form1_Layout(object sender, System.Windows.Forms.LayoutEventArgs e)
		{
			string fileName = System.Windows.Forms.Application.StartupPath+ "\\P417_TEST.tif";
			
			//Auto Load one image on startup
			//search for the default image file (P417_TEST.tif) before loading

			if (m_bLoaded && File.Exists(fileName))
			{
				// Cleared before loading so that a layout raised by creating the child window
				// cannot start a second load.
				m_bLoaded = false;
				int iFilterIndex = FORMAT_TIF;
				// The format is given as TIFF, so LoadImage skips the extension check.
				long hDib = LoadImage(fileName,0,ref iFilterIndex);
				if (hDib >0)
				{	
					MDIDoc doc1 = CreateDocument(hDib, fileName);
					doc1.m_szFileName = fileName;
					doc1.m_bDirty = false;
					doc1.m_iImageFormat = FORMAT_TIF;
					// Only the startup image opens maximized. Images opened through File open in
					// the default window state.
					doc1.CurrentView.WindowState = FormWindowState.Maximized;
					Refresh();
				}
				else
					System.Windows.Forms.MessageBox.Show("Error loading image." ,"Barcode Sample",MessageBoxButtons.OK);
				UpdateItems();
			}
		}	
	
		/// <summary>
		/// Toggles the same set as UpdateItems but leaves the noise-removal item unchanged.
		/// </summary>
		public void SetItems(bool bEnbl)
		{
			this.menuSave.Enabled =bEnbl;
			this.menuSaveAs.Enabled =bEnbl;
			this.menuClose.Enabled =bEnbl;
			this.BarBtnSave.Enabled=bEnbl;
			this.BarBtnP417Write.Enabled=bEnbl;
			this.BarBtnP417Read.Enabled=bEnbl;
			this.menuBarcode.Visible =bEnbl;		
		}

		/// <summary>
		/// The dialog receives the image size so its default placement fits the image.
		/// </summary>
		private void WriteP417()
		{
			MDIDocument doc = (MDIDocument) this.ActiveMdiChild;
			long hDib = doc.BIDisp.hDib;
			frmP417Writing frm = new frmP417Writing(doc.BIDisp.ImageWidth,doc.BIDisp.ImageHeight);
			// This gives the dialog a reference to this form.
			frm.pparent = this;

			if (frm.ShowDialog() == DialogResult.OK)
			{
				this.Cursor = Cursors.WaitCursor;
				// Each setting is narrowed to short, so the dialog's values must fit that range.
				doc.ElnoRel.Columns =(short) frm.Columns;
				doc.ElnoRel.Rows = (short) frm.Rows;
				doc.ElnoRel.ModuleHeight = (short) frm.ModuleHeight;
				doc.ElnoRel.ModuleWidth = (short) frm.ModuleWidth;
				doc.ElnoRel.ECCLevel = (short) frm.ECCLevel;
				doc.ElnoRel.Orientation = (short) frm.Rotation;
				doc.ElnoRel.TruncatedSymbol = frm.Truncated;
				int handle= 0;
				// The array gets one byte per character of the text to encode. If sizing fails, no
				// write is attempted and handle stays 0.
				bool ok = doc.ElnoRel.SetBarcodeArrayLength(frm.P417Str.Length);
				if (ok)
				{
					for (int i = 0; i<frm.P417Str.Length; i++)
					{
						// The cast keeps only the low byte of each char. 'é' (U+00E9) becomes 233,
						// and U+0141 becomes 0x41.
						byte b=(byte)frm.P417Str[i];
						ok = doc.ElnoRel.SetBarcodeArrayElementAt(i, b);
						if (!ok)
						{
							//error setting element 
							System.Windows.Forms.MessageBox.Show("Element setting error in array!",
								"Barcode PDF-417 Sample", MessageBoxButtons.OK, MessageBoxIcon.Stop);
							doc.ElnoRel.SetBarcodeArrayLength(0); //release memory for barcode data
							this.Cursor = Cursors.Default;
							return;
						}
					} //for i
					// The barcode is drawn into a new DIB whose handle is returned. The displayed
					// DIB is swapped only when ErrorCode is 0.
					handle = doc.ElnoRel.WritePDF417Barcode(hDib,(short) frm.rLeft,(short) frm.rTop);
				}
				this.Cursor = Cursors.Default;
				// Any ErrorCode outside 0 to -4 shows no message and leaves the image unchanged.
				switch(doc.ElnoRel.ErrorCode)
				{
					case 0:
						// The old DIB is dropped before the new handle is assigned, so the display
						// never holds two image copies.
						doc.BIDisp.DropDIB(doc.BIDisp.hDib);
						doc.BIDisp.hDib = handle;
						// Marking the document dirty leaves the choice to save with the user.
						doc.GetDocument().m_bDirty = true;
						break;

					case -1:
						System.Windows.Forms.MessageBox.Show("Invalid parameters!","Barcode PDF-417 Sample",
							MessageBoxButtons.OK, MessageBoxIcon.Stop);
						break;
					case -2:
						System.Windows.Forms.MessageBox.Show("Memory error!","Barcode PDF-417 Sample",
							MessageBoxButtons.OK, MessageBoxIcon.Stop);
						break;
					case -3:
						System.Windows.Forms.MessageBox.Show("Datastream too large!","Barcode PDF-417 Sample",
							MessageBoxButtons.OK, MessageBoxIcon.Stop);
						break;
					case -4:
						System.Windows.Forms.MessageBox.Show("Not enough space on given rectangle for the PDF-417 Barcode!",
							"Barcode PDF-417 Sample", MessageBoxButtons.OK, MessageBoxIcon.Stop);
						break;
				}//switch
			}//ok
		}

		private void menuP417Write_Click(object sender, System.EventArgs e)
		{
			WriteP417();
		}
		
		/// <summary>
		/// The analysis dialog supplies the filter size and minimal quiet zone. The true argument
		/// selects the plain-read variant, and the noise-removal path passes false.
		/// </summary>
		private void ReadP417()
		{
			MDIDocument doc = (MDIDocument) this.ActiveMdiChild;
			int	barcode_num= 0;
			long	hDib = doc.BIDisp.hDib;

			int angle= 0;
			short ecclevel= 0;
			bool ok = false;
			long	p417 = 0;
			short i; 
			string	String  = "";

			frmAnalyzeImage frm1 = new frmAnalyzeImage(true);

			if (frm1.ShowDialog() == DialogResult.OK)
			{
				// A zero-size rectangle is passed before the search. After each
				// GetP417StructElement these fields hold that barcode's position.
				doc.BiBrP417.rectLeftTopX=0;
				doc.BiBrP417.rectLeftTopY=0;
				doc.BiBrP417.rectHorizontalSize=0;
				doc.BiBrP417.rectVerticalSize=0;
				doc.BiBrP417.FilterSize = (short) frm1.FilterSize;
				doc.BiBrP417.MinimalQuietZoneSize = (short) frm1.QuietZoneSize;
				this.Cursor = Cursors.WaitCursor;
				// This returns a handle to the set of barcodes found, or 0 or less when none were
				// found or the read failed.
				p417 = doc.BiBrP417.ReadAllP417BarcodesOnImage(hDib);
				// The count is read before p417 is checked, but it is used only when p417 is
				// positive.
				barcode_num = doc.BiBrP417.GetBarcodeNum();
				this.Cursor = Cursors.Default;

				if (p417 >0)
				{
					System.Windows.Forms.MessageBox.Show("Barcode(s) Found : " +  System.Convert.ToString(barcode_num),
						"Barcode PDF-417 Sample", MessageBoxButtons.OK, MessageBoxIcon.Information);

					// Element indices run from 0 to barcode_num - 1. The message numbers them from
					// 1, for example "2/3" for i = 1.
					for(i=0;i < barcode_num; i++)
					{
						// This selects element i, and the Get calls that follow read that
						// element's data.
						ok =doc.BiBrP417.GetP417StructElement(p417,i);
						if (ok)
						{
							// The return value is not used. The length of the decoded text is
							// taken from GetBarcodeArrayLength below.
							doc.BiBrP417.GetP417StringLength();
							
							ecclevel = doc.BiBrP417.GetECCLevel();
							angle = doc.BiBrP417.GetAngle();
		
							String = "";
							long size = doc.BiBrP417.GetBarcodeArrayLength();
							int j;
							for ( j = 0; j < size; j++)
							{
								// Each byte becomes one char of the same value, so 65 gives 'A'
								// and 233 gives 'é'. This mirrors the byte cast in WriteP417.
								String += (char)doc.BiBrP417.GetBarcodeArrayElementA(j);
							}
							// Right and Bottom are inclusive. For example, a left edge of 10 with
							// a width of 100 gives Right 109.
							System.Windows.Forms.MessageBox.Show("PDF-417 Symbol "+ System.Convert.ToString(i+1) + 
								"/"+ System.Convert.ToString(barcode_num) +"., "+"\n" +"Decoded String : "+ "\n"+ "\n" + String + 
								"\n"+ "\n"+
								"Detected ECC-Level : " + System.Convert.ToString(ecclevel) + "\n" + "Detected Skew Angle : " +
								System.Convert.ToString(angle) + "\n" +
								"Detected Position : " +"\n"+"Left: " +
								System.Convert.ToString(doc.BiBrP417.rectLeftTopX) + ", " + "Top: " +
								System.Convert.ToString(doc.BiBrP417.rectLeftTopY) + ", " + "Right: " +
								System.Convert.ToString(doc.BiBrP417.rectLeftTopX + doc.BiBrP417.rectHorizontalSize - 1)+ ", "+"Bottom: " +
								System.Convert.ToString(doc.BiBrP417.rectLeftTopY + doc.BiBrP417.rectVerticalSize - 1), "Barcode PDF-417 Sample", 
								MessageBoxButtons.OK, MessageBoxIcon.Information);
						}
						else
						{
							System.Windows.Forms.MessageBox.Show("Cannot get barcode properties from ActiveX control!","Barcode PDF-417 Sample",
								MessageBoxButtons.OK, MessageBoxIcon.Stop);	
						}
					} //for i
					// The result set is released only when the search returned a positive handle,
					// and only after every element has been read from it.
					doc.BiBrP417.ReleaseP417Struct(p417,(short)barcode_num);
				}
				else
					System.Windows.Forms.MessageBox.Show("Cannot detect PDF-417 Barcodes, or an error occured!","Barcode PDF-417 Sample",
						MessageBoxButtons.OK, MessageBoxIcon.Stop);
			}
		}
		private void menuP417Read_Click(object sender, System.EventArgs e)
		{
			ReadP417();
		}

		/// <summary>
		/// This follows the same read, show and release sequence as ReadP417, but it adds a matrix
		/// size from the dialog and runs the noise-removing read.
		/// </summary>
		private void menuP417ReadRemoveNoise_Click(object sender, System.EventArgs e)
		{
			MDIDocument doc = (MDIDocument) this.ActiveMdiChild;
			long	hDib = doc.BIDisp.hDib;
			long	hP417 = 0;
			int		barcode_num= 0;
			int		angle= 0;
			short	ecclevel= 0;
			bool	ok = false;
			short	i; 
			string	String  = "";

			// false selects the dialog variant that also asks for a matrix size.
			frmAnalyzeImage frm2 = new frmAnalyzeImage(false);

			if (frm2.ShowDialog() == DialogResult.OK)
			{
				doc.BiBrP417.rectLeftTopX=0;
				doc.BiBrP417.rectLeftTopY=0;
				doc.BiBrP417.rectHorizontalSize=0;
				doc.BiBrP417.rectVerticalSize=0;
				doc.BiBrP417.FilterSize = (short) frm2.FilterSize;
				doc.BiBrP417.MinimalQuietZoneSize = (short) frm2.QuietZoneSize;

				short SizeMatrix = (short) frm2.SizeMatrix;

				this.Cursor = Cursors.WaitCursor;
				// The form's window handle is passed as an Int32, as the control's signature
				// requires.
				hP417 = doc.BiBrP417.ReadAllPDF417BarRemoveNoise(hDib,SizeMatrix,1,this.Handle.ToInt32());
				// The count is read the same way as in ReadP417 and is used only when hP417 is
				// positive.
				barcode_num= doc.BiBrP417.GetBarcodeNum();
				this.Cursor = Cursors.Default;

				if (hP417 > 0)
				{
					System.Windows.Forms.MessageBox.Show("Barcode(s) Found : " + System.Convert.ToString(barcode_num),
						"Barcode PDF-417 Sample", MessageBoxButtons.OK, MessageBoxIcon.Information);
					// The loop runs barcode_num times, and each element is shown in its own
					// message box.
					for (i=0; i < barcode_num; i++)
					{
						ok = doc.BiBrP417.GetP417StructElement(hP417,i);
						if (ok)
						{
							doc.BiBrP417.GetP417StringLength();
							
							ecclevel = doc.BiBrP417.GetECCLevel();
							angle = doc.BiBrP417.GetAngle();
		
							String = "";
							long size = doc.BiBrP417.GetBarcodeArrayLength();
							int j;
							for ( j = 0; j < size; j++)
							{
								String += (char)doc.BiBrP417.GetBarcodeArrayElementA(j);
							}

							System.Windows.Forms.MessageBox.Show("PDF-417 Symbol "+ System.Convert.ToString(i+1) + 
								"/"+ System.Convert.ToString(barcode_num) +"., "+"\n" +"Decoded String : "+ "\n"+ "\n" + String + 
								"\n"+ "\n"+
								"Detected ECC-Level : " + System.Convert.ToString(ecclevel) + "\n" + "Detected Skew Angle : " +
								System.Convert.ToString(angle) + "\n" +
								"Detected Position : " +"\n"+"Left: " +
								System.Convert.ToString(doc.BiBrP417.rectLeftTopX) + ", " + "Top: " +
								System.Convert.ToString(doc.BiBrP417.rectLeftTopY) + ", " + "Right: " +
								System.Convert.ToString(doc.BiBrP417.rectLeftTopX + doc.BiBrP417.rectHorizontalSize - 1)+ ", "+"Bottom: " +
								System.Convert.ToString(doc.BiBrP417.rectLeftTopY + doc.BiBrP417.rectVerticalSize - 1), "Barcode PDF-417 Sample", 
								MessageBoxButtons.OK, MessageBoxIcon.Information);
						}
						else
						{
							System.Windows.Forms.MessageBox.Show("Cannot get barcode properties from ActiveX control!","Barcode PDF-417 Sample",
								MessageBoxButtons.OK, MessageBoxIcon.Stop);
						}
					} //for i
					// The set is released once every element has been read, using the same count
					// that drove the loop.
					doc.BiBrP417.ReleaseP417Struct(hP417,(short)barcode_num);
				}
				else 
				{
					System.Windows.Forms.MessageBox.Show("Cannot detect PDF-417 Barcodes, or an error occured!","Barcode PDF-417 Sample",
						MessageBoxButtons.OK, MessageBoxIcon.Stop);
				}
			}
		}

		private void menuBarcode_Popup(object sender, System.EventArgs e)
		{
			// Rechecked on every popup so the noise-removal item matches the depth of whichever
			// child is active now.
			this.UpdateItems();
		}
	}
   
}
