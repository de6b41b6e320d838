/*
 * Hosts an MDI window that opens TIFF or bitmap images as child documents and lets the user write
 * Data Matrix symbols into the active image, read all symbols it holds, and clean it with a median
 * filter. Most menu clicks go through MenuItemHandler and all toolbar clicks go through
 * toolBar_ButtonClick; both lead to private actions on the active child, which is cast to
 * MDIDocument. Images pass around as long handles between the hosted BiDIB and BITiff controls,
 * which create, load and save them, and the child's barcode controls, which return replacement
 * handles. UpdateItems syncs the document commands after each load or creation, and the Layout
 * handler loads a startup image once.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using BarcodingSmp;

namespace BarcodingSmp
{
	/// <summary>
	/// Summary description for Form1.
	/// </summary>
	public class Form1 : System.Windows.Forms.Form
	{
		private System.Windows.Forms.MainMenu mainMenu;
		private System.Windows.Forms.MenuItem menuItem1;
		private System.Windows.Forms.MenuItem menuOpen;
		private System.Windows.Forms.MenuItem menuItem2;
		private System.Windows.Forms.MenuItem menuItem3;
		private System.Windows.Forms.MenuItem menuAbout;
		private System.Windows.Forms.MenuItem menuCascade;
		private System.Windows.Forms.MenuItem menuTile;
		private System.Windows.Forms.MenuItem menuTileVert;
		private System.Windows.Forms.MenuItem menuArrangeIcons;
		private System.Windows.Forms.ToolBar toolBar;
		private System.Windows.Forms.ToolBarButton BarBtnOpen;
		private System.Windows.Forms.ImageList imageList;
		/// <summary>
		/// Hosted ActiveX control used here to create empty images, load bitmap files and save
		/// handles as bitmaps.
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
		private System.Windows.Forms.MenuItem menuDMWrite;
		private System.Windows.Forms.ToolBarButton BarBtnAutoDect;
		private System.Windows.Forms.ToolBarButton BarBtnDMWrite;
		private System.Windows.Forms.MenuItem mnuDMReading;
		private System.Windows.Forms.MenuItem menuNew;
		/// <summary>
		/// Hosted ActiveX control used here to load a TIFF file into an image handle and to save
		/// handles in TIFF format.
		/// </summary>
		private AxBITIFFLib.AxBITiff BITiff;
		/// <summary>
		/// Enabled or disabled by menuBarcode_Popup from the active image's colour depth each time
		/// the menu opens.
		/// </summary>
		private System.Windows.Forms.MenuItem menuRemoveNoise;

		/// <summary>
		/// Format codes shared by both file dialogs' FilterIndex and MDIDoc.m_iImageFormat, where 0
		/// means new or unknown. They must match the positions of the TIFF and bitmap entries in
		/// the filters, because FilterIndex is used directly as the format.
		/// </summary>
		private const int FORMAT_TIF = 1;
		private const int FORMAT_BMP = 2;

		/// <summary>
		/// Cleared the first time Form1_Layout finds the startup image, so that image is tried only
		/// once although Layout fires many times.
		/// </summary>
		bool m_bLoaded;
		public Form1()
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();
			// Set only after InitializeComponent, so the Layout raised by its PerformLayout call
			// still sees false and does not load an image into a half-built form.
			m_bLoaded = true;
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if (disposing)
			{
				if (components != null) 
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}

		#region Windows Form Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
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
			this.mnuDMReading = new System.Windows.Forms.MenuItem();
			this.menuDMWrite = new System.Windows.Forms.MenuItem();
			this.menuRemoveNoise = new System.Windows.Forms.MenuItem();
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
			this.BarBtnAutoDect = new System.Windows.Forms.ToolBarButton();
			this.BarBtnDMWrite = new System.Windows.Forms.ToolBarButton();
			this.toolBarButton2 = new System.Windows.Forms.ToolBarButton();
			this.BarBtnAbout = new System.Windows.Forms.ToolBarButton();
			this.BarBtnExit = new System.Windows.Forms.ToolBarButton();
			this.imageList = new System.Windows.Forms.ImageList(this.components);
			this.BiDIB = new AxBIDIBLib.AxBIDIB();
			this.menuItem36 = new System.Windows.Forms.MenuItem();
			this.BITiff = new AxBITIFFLib.AxBITiff();
			((System.ComponentModel.ISupportInitialize)(this.BiDIB)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.BITiff)).BeginInit();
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
																						this.mnuDMReading,
																						this.menuDMWrite,
																						this.menuRemoveNoise});
			this.menuBarcode.Text = "&Data Matrix";
			this.menuBarcode.Visible = false;
			this.menuBarcode.Popup += new System.EventHandler(this.menuBarcode_Popup);
			// 
			// mnuDMReading
			// 
			this.mnuDMReading.Index = 0;
			this.mnuDMReading.Text = "&Read...";
			this.mnuDMReading.Click += new System.EventHandler(this.mnuDMReading_Click);
			// 
			// menuDMWrite
			// 
			this.menuDMWrite.Index = 1;
			this.menuDMWrite.Text = "Write...";
			this.menuDMWrite.Click += new System.EventHandler(this.menuDMWrite_Click);
			// 
			// menuRemoveNoise
			// 
			this.menuRemoveNoise.Index = 2;
			this.menuRemoveNoise.Text = "Remove Noise with Median Filter";
			this.menuRemoveNoise.Click += new System.EventHandler(this.menuRemoveNoise_Click);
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
																					   this.BarBtnAutoDect,
																					   this.BarBtnDMWrite,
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
			// BarBtnAutoDect
			// 
			this.BarBtnAutoDect.Enabled = false;
			this.BarBtnAutoDect.ImageIndex = 6;
			this.BarBtnAutoDect.Name = "BarBtnAutoDect";
			this.BarBtnAutoDect.ToolTipText = "Analyze Image";
			// 
			// BarBtnDMWrite
			// 
			this.BarBtnDMWrite.Enabled = false;
			this.BarBtnDMWrite.ImageIndex = 7;
			this.BarBtnDMWrite.Name = "BarBtnDMWrite";
			this.BarBtnDMWrite.ToolTipText = "Write Data Matrix";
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
			// BiDIB
			// 
			this.BiDIB.Enabled = true;
			this.BiDIB.Location = new System.Drawing.Point(648, 80);
			this.BiDIB.Name = "BiDIB";
			this.BiDIB.OcxState = ((System.Windows.Forms.AxHost.State)(resources.GetObject("BiDIB.OcxState")));
			this.BiDIB.Size = new System.Drawing.Size(16, 15);
			this.BiDIB.TabIndex = 2;
			// 
			// menuItem36
			// 
			this.menuItem36.Index = -1;
			this.menuItem36.Text = "";
			// 
			// BITiff
			// 
			this.BITiff.Enabled = true;
			this.BITiff.Location = new System.Drawing.Point(472, 216);
			this.BITiff.Name = "BITiff";
			this.BITiff.OcxState = ((System.Windows.Forms.AxHost.State)(resources.GetObject("BITiff.OcxState")));
			this.BITiff.Size = new System.Drawing.Size(16, 15);
			this.BITiff.TabIndex = 4;
			// 
			// Form1
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.ClientSize = new System.Drawing.Size(736, 525);
			this.Controls.Add(this.BITiff);
			this.Controls.Add(this.BiDIB);
			this.Controls.Add(this.toolBar);
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.IsMdiContainer = true;
			this.Menu = this.mainMenu;
			this.Name = "Form1";
			this.Text = "Black Ice Data Matrix C# Sample";
			this.Layout += new System.Windows.Forms.LayoutEventHandler(this.Form1_Layout);
			((System.ComponentModel.ISupportInitialize)(this.BiDIB)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.BITiff)).EndInit();
			this.ResumeLayout(false);
			this.PerformLayout();

		}
		#endregion

		/// <summary>
		/// The main entry point for the application.
		/// </summary>
		[STAThread]
		static void Main() 
		{
			// The STA attribute is needed for the hosted ActiveX controls and the common file
			// dialogs.
			Application.Run(new Form1());
		}

		/// <summary>
		/// Matches the sender by reference against the File, Window and Help items wired here. The
		/// Data Matrix items have their own handlers, and an unmatched sender does nothing.
		/// </summary>
		private void MenuItemHandler(object sender, System.EventArgs e)
		{
			if(sender == menuAbout)
			{
				About();
				return;
			}
			if(sender == menuCascade)
			{
				Cascade();
				return;
			}
			if(sender == menuTile)
			{
				TileHorizontal();
				return;
			}
			if(sender == menuTileVert)
			{
				TileVertical();
				return;
			}
			if(sender == menuArrangeIcons)
			{
				ArrangeIcons();
				return;
			}
			if(sender == menuNew)
			{
				NewImage();
				return;
			}
			if(sender == menuOpen)
			{
				OpenImage();
				return;
			}
			if(sender == menuSave)
			{
				SaveImage();
				return;
			}
			if(sender == menuSaveAs)
			{
				SaveImageAs();
				return;
			}
			if(sender == menuExit)
			{
				ExitApp();
				return;
			}
			if(sender == menuClose)
			{
				CloseDoc();
				return;
			}
		}

		private void About()
		{
			About aboutform = new About();
			aboutform.ShowDialog();

		}
	
		/// <summary>
		/// The four layout helpers pass the chosen arrangement to LayoutMdi for the open child
		/// windows.
		/// </summary>
		private void Cascade()
		{
			this.LayoutMdi(MdiLayout.Cascade);
		}

		private void TileHorizontal()
		{
			this.LayoutMdi(MdiLayout.TileHorizontal);
		}
		private void TileVertical()
		{
			this.LayoutMdi(MdiLayout.TileVertical);
		}
		private void ArrangeIcons()
		{
			this.LayoutMdi(MdiLayout.ArrangeIcons);
		}
		private void NewImage()
		{
			// Creates a blank image from the dialog's size, resolution and colour values and opens
			// it as an untitled document.
			FormNewDIB fDlg = new FormNewDIB();
			if(fDlg.ShowDialog() == System.Windows.Forms.DialogResult.OK)
			{
				long hDib = 0;
				hDib = BiDIB.CreateEmptyDIB(fDlg.iHORSIZE, fDlg.iVERSIZE, fDlg.iHORRES, 
					fDlg.iVERRES, fDlg.iBPS, fDlg.iColorIsWhite);
				// A handle of zero or less means creation failed.
				if(hDib > 0)
				{
					MDIDoc mDoc = CreateDocument(hDib, "Untitled");
					mDoc.m_szFileName = "Untitled"; //Don't show the path
					mDoc.m_bDirty = false;
					// Format 0 makes a later SaveImage redirect to SaveImageAs, because the
					// document has no file yet.
					mDoc.m_iImageFormat = 0;
					this.Refresh();
				}
				else
				{
					System.Windows.Forms.MessageBox.Show("Cannot create Empty DIB.", "Barcode Sample", 
						System.Windows.Forms.MessageBoxButtons.OK);
				}
				// Runs after both success and failure, so the document commands follow whether a
				// child window is now active.
				UpdateItems();
			}
		}
		private void OpenImage()
		{
			System.Windows.Forms.OpenFileDialog oFile = new OpenFileDialog();
			// The filter order makes index 1 TIFF and 2 bitmap. Indexes 3 and 4 make LoadImage
			// pick the format from the extension.
			oFile.Filter = "TIFF File Format (*.TIF)|*.tif|Bitmap File Format (*.BMP)|*.BMP|All Image Formats|*.tif;*.bmp|All Files (*.*)|*.*";
			oFile.FileName = "";
			oFile.DefaultExt = ".tif";
			oFile.CheckFileExists = true;
			oFile.CheckPathExists = true;
			oFile.InitialDirectory = GetInitialOpenDir();
			System.Windows.Forms.DialogResult ret;
			long hDib = 0;
			ret = oFile.ShowDialog();
			if(ret == System.Windows.Forms.DialogResult.OK)
			{
				// Passed by reference so that LoadImage can replace an all-formats index with the
				// detected format, which is then stored. For example, index 3 with scan.bmp stores
				// 2.
				int nFilterIndex = oFile.FilterIndex;
				hDib = LoadImage(oFile.FileName, 0, ref nFilterIndex);

				if(hDib > 0)
				{
					MDIDoc mDoc = CreateDocument(hDib, oFile.FileName);
					mDoc.m_szFileName = oFile.FileName;
					mDoc.m_bDirty = false;
					mDoc.m_iImageFormat = nFilterIndex;	// 0-Unknown, 1-Tiff, 2-Bmp
					this.Refresh();
				}
				else
				{
					System.Windows.Forms.MessageBox.Show("Error loading image.", "Barcode Sample", 
						System.Windows.Forms.MessageBoxButtons.OK);
				}
				UpdateItems();
			}
		}

		/// <summary>
		/// Matches the clicked button by reference. Separator buttons fall through and do nothing.
		/// </summary>
		private void toolBar_ButtonClick(object sender, System.Windows.Forms.ToolBarButtonClickEventArgs e)
		{
			if(e.Button == BarBtnOpen)
			{
				OpenImage();
				return;
			}
			if(e.Button == BarBtnSave)
			{
				SaveImage();
				return;
			}
			if(e.Button == BarBtnAbout)
			{
				About();
				return;
			}
			if(e.Button == BarBtnExit)
			{
				ExitApp();
				return;
			}
			if(e.Button == BarBtnDMWrite)
			{
				WriteDM();
				return;
			}
			if(e.Button == BarBtnAutoDect)
			{
				ReadDM();
				return;
			}
		
		}

		/// <summary>
		/// Example: a startup path of C:\Sample\Bin\Release becomes c:\sample\images\release. The
		/// whole path is lowercased and every "bin" substring is replaced.
		/// </summary>
		private string GetInitialOpenDir()
		{
			string strPath = System.Windows.Forms.Application.StartupPath;
			//if running in bin directory, sample data is in the images directory
			strPath = strPath.ToLower().Replace("bin", "images");

			if (System.IO.Directory.Exists(strPath))
			{
				return strPath;
			}
			return "";		//current directory
		
		}

		/// <summary>
		/// Returns 0 when the format is unknown or the load fails, which callers treat as failure.
		/// nImage is passed only to the TIFF loader as the image number.
		/// </summary>
		private long LoadImage(string fileName, int nImage, ref int iFilterIndex)
		{
			long hDIB = 0;
			
			// Indexes above FORMAT_BMP are the combined and all-files entries. An unrecognised
			// extension there gives 0, and nothing is loaded.
			if(iFilterIndex > FORMAT_BMP)  //All Images selected
			{
				iFilterIndex = SearchFileFormat(fileName);
			}
			switch(iFilterIndex)
			{
				case FORMAT_TIF:
					//Load image from TIFF
					hDIB = BITiff.LoadTiffIntoDIB(fileName, (short)nImage, false);
					break;
				case FORMAT_BMP:
					hDIB = BiDIB.LoadDIBFromFile(fileName);
					break;
				default:
					break;
			}
			return hDIB;
		}

		 /// <summary>
		 /// Compares only the last four characters, uppercased. So "a.tif" and "A.TIF" give
		 /// FORMAT_TIF, while "x.tiff" ends in "TIFF" and gives 0, like any other extension.
		 /// </summary>
		 public int SearchFileFormat(string fileName)
		{
			string strFileExt = fileName.ToUpper().Substring(fileName.Length-4, 4);
			int iFormat = 0;
			switch(strFileExt)
			{
				case ".TIF":
					iFormat = FORMAT_TIF;
					break;
				case ".BMP":
					iFormat = FORMAT_BMP;
					break;
				default:
					break;
			}
			return iFormat;
		}
		/// <summary>
		/// Callers set the file name, dirty flag and format on the returned MDIDoc afterwards.
		/// </summary>
		private MDIDoc CreateDocument(long hDib, string szCaption)
		{
			MDIDoc mDoc = new MDIDoc(hDib, this, szCaption);
			return mDoc;
		}

		// m_iImageFormat - 0-Unknown, 1-Tiff, 2-Bmp
		private void SaveImage()
		{
			// Writes the active image back to its own file in the recorded format. Format 0 goes
			// to SaveImageAs instead.
			MDIDocument frm = (MDIDocument)(this.ActiveMdiChild);
			long hDib = frm.BIDisp.hDib;
			string szFileName = frm.GetDocument().m_szFileName;
			int iFormat = frm.GetDocument().m_iImageFormat;
			// iBps determines the picture format for a TIF file:
			// 208 = 1-bit
			// 202 = 8-bit
			// 201 = 24-bit color picture
			short iBps = 201;
			switch(iFormat)
			{
				case 0: //unsaved new bitmap
					SaveImageAs();
					return;
				case FORMAT_TIF:	//TIFF
					System.Windows.Forms.DialogResult result;	
					result = System.Windows.Forms.MessageBox.Show("The original Tiff file will be lost.\nContinue saving?", "Barcode Sample", 
						System.Windows.Forms.MessageBoxButtons.YesNo);
					if(result == System.Windows.Forms.DialogResult.No)
						return;
					// The TIFF is rewritten holding only this image. SaveImageAs's prompt shows
					// that saving onto an existing TIFF appends to it.
					System.IO.File.Delete(szFileName); 

					// Depths other than 24, 8 and 1 keep the default 201.
					switch(frm.BIDisp.ColorDepth)
					{
						case 24:
							iBps = 201;
							break;
						case 8:
							iBps = 202;
							break;
						case 1: 
							iBps = 208;
							break;
					}
					BITiff.SaveDIBInTiffFormat(szFileName, hDib, iBps, false);
					break;
				case FORMAT_BMP:	//bitmap
					BiDIB.SaveDIB(szFileName, hDib);
					break;
			}
			// Cleared after the write; the format-0 path returned earlier, and SaveImageAs clears
			// the flag itself.
			frm.GetDocument().m_bDirty = false;
		}

		private void SaveImageAs()
		{
			// Lets the user pick a file and format, saves the active image, then rebinds the
			// document to that file so later Saves go there.
			MDIDocument frm = (MDIDocument)(this.ActiveMdiChild);
			long hDib = frm.BIDisp.hDib;
			// iBps determines the picture format for a TIF file:
			// 208 = 1-bit
			// 202 = 8-bit
			// 201 = 24-bit color picture
			short iBps = 201;

			System.Windows.Forms.SaveFileDialog oFile = new SaveFileDialog();
			oFile.Filter = "TIFF Files (*.tif)|*.tif|Bitmap Files (*.bmp)|*.bmp";
			oFile.CheckPathExists = true;

			// The built-in prompt is off because the two formats ask different questions: an
			// existing TIFF is appended to, while an existing bitmap is overwritten.
			oFile.OverwritePrompt = false;
			System.Windows.Forms.DialogResult result;	
			result = oFile.ShowDialog();
			if(result == System.Windows.Forms.DialogResult.OK)
			{
				// Used as the format code directly: this filter has two entries, 1 for TIFF and 2
				// for bitmap.
				int nFilterIndex = oFile.FilterIndex;

				switch(nFilterIndex)
				{
					case FORMAT_TIF: //Tiff
						if(System.IO.File.Exists(oFile.FileName))
						{
							result = System.Windows.Forms.MessageBox.Show("Tiff file already exists. Do you want to append the image?", "Barcode Sample", 
								System.Windows.Forms.MessageBoxButtons.YesNo);
							if(result == System.Windows.Forms.DialogResult.No)
								return;
						}
						switch(frm.BIDisp.ColorDepth)
						{
							case 24:
								iBps = 201;
								break;
							case 8:
								iBps = 202;
								break;
							case 1:
								iBps = 208;
								break;
						}
						BITiff.SaveDIBInTiffFormat(oFile.FileName, hDib, iBps, false);
						break;
					case FORMAT_BMP:	//Bmp
						if(System.IO.File.Exists(oFile.FileName))
						{
							result = System.Windows.Forms.MessageBox.Show("Bitmap file already exists. Do you want to overwrite the image?", "Barcode Sample", 
								System.Windows.Forms.MessageBoxButtons.YesNo);
							if(result == System.Windows.Forms.DialogResult.No)
								return;
						}
						BiDIB.SaveDIB(oFile.FileName, hDib);
						break;
				}	
				// The document now records the chosen file and format, and the window caption
				// shows the full path.
				frm.GetDocument().m_bDirty = false;
				frm.GetDocument().m_szFileName = oFile.FileName;
				frm.GetDocument().m_iImageFormat = nFilterIndex;
				frm.Text = oFile.FileName;
			}

		}

		private void ExitApp()
		{
			this.Close();
		}

		private void CloseDoc() 
		{
			MDIDocument frm = (MDIDocument)(this.ActiveMdiChild);

			//Restore the default for scale mode since Black Ice Display Object is reused for all
			//MDI documents formed
			frm.BIDisp.UpdateControl(0, 0, 0, 0);
			frm.BIDisp.ScaleMode = BIDISPLib.enumScaleMode.tifsmNoScale;
			//Close the document
			frm.Close();			
		}
		/// <summary>
		/// Disables every document command first and re-enables them only when an MDI child is
		/// active. The cast of a null ActiveMdiChild yields null, which gives the disabled state.
		/// </summary>
		private void UpdateItems()
		{
			MDIDocument frm = (MDIDocument)(this.ActiveMdiChild);
			menuSave.Enabled = false;
			menuSaveAs.Enabled = false;
			menuClose.Enabled = false;
			BarBtnSave.Enabled = false;
			BarBtnDMWrite.Enabled = false;
			BarBtnAutoDect.Enabled = false;
			menuBarcode.Visible = false;
			if(frm != null)
			{
				menuSave.Enabled = true;
				menuSaveAs.Enabled = true;
				menuClose.Enabled = true;
				BarBtnSave.Enabled = true;
				BarBtnDMWrite.Enabled = true;
				BarBtnAutoDect.Enabled = true;
				menuBarcode.Visible = true;
			}
		}
		private void Form1_Layout(object sender, System.Windows.Forms.LayoutEventArgs e)
		{
			//Load a default image
			string strPath = Application.StartupPath + "\\DM_TEST.tif";
			// Layout fires repeatedly. The flag allows at most one load attempt, made on the first
			// layout that finds the file; while the file is missing, each layout checks again.
			if(m_bLoaded && System.IO.File.Exists(strPath))
			{
				m_bLoaded = false;
				int nFilterIndex = FORMAT_TIF;
				long hDib = LoadImage(strPath, 0, ref nFilterIndex);
				if(hDib > 0)
				{
					MDIDoc mDoc = CreateDocument(hDib, strPath);
					mDoc.m_szFileName = strPath;
					mDoc.m_bDirty = false;
					mDoc.m_iImageFormat = nFilterIndex;	// 0-Unknown, 1-Tiff, 2-Bmp
					// Only the startup document opens maximised; documents opened later keep their
					// default window state.
					mDoc.CurrentView.WindowState = System.Windows.Forms.FormWindowState.Maximized;
					this.Refresh();
				}
				else
				{
					System.Windows.Forms.MessageBox.Show("Error loading image.", "Barcode Sample", 
						System.Windows.Forms.MessageBoxButtons.OK);
				}
				UpdateItems();
			}
		}

		/// <summary>
		/// Sets all the commands that UpdateItems manages to one state, without checking for an
		/// active child.
		/// </summary>
		public void SetItems(bool bEnbl)
		{
			menuSave.Enabled = bEnbl;
			menuSaveAs.Enabled = bEnbl;
			menuClose.Enabled = bEnbl;
			BarBtnSave.Enabled = bEnbl;
			BarBtnDMWrite.Enabled = bEnbl;
			BarBtnAutoDect.Enabled = bEnbl;
			menuBarcode.Visible = bEnbl;
		}
		private void WriteDM()
		{
			//Create a Data Matrix. Note that the parameters are reset in the dialogue box each time
			//the menu item is clicked. 
			
			MDIDocument frm = (MDIDocument)(this.ActiveMdiChild);
			// Configures the child's BiBwDM writer from frmDmWriting, copies the text into its
			// byte array and writes the symbol at the chosen position. On success, the returned
			// image replaces the displayed one.
			long hDib = frm.BIDisp.hDib;

			//get barcode parameters
			frmDmWriting fDlg = new frmDmWriting(frm.BIDisp.ImageWidth, frm.BIDisp.ImageHeight);
			fDlg.pparent = this;
			//Black Ice ActiveX parameters
			if(fDlg.ShowDialog() == System.Windows.Forms.DialogResult.OK)
			{
				this.Cursor = System.Windows.Forms.Cursors.WaitCursor;
				frm.BiBwDM.CellSize = (short)fDlg.PixelSize;
				frm.BiBwDM.QuietZoneSize = (short)fDlg.QuietZoneSize;
				frm.BiBwDM.Orientation = (short)fDlg.Rotation;
				// A positive DMIndex turns on structured append with the index, total count and
				// file ID. Zero or less writes a standalone symbol.
				if(fDlg.DMIndex > 0)
				{
					frm.BiBwDM.EnableStructuredAppend = true;
					frm.BiBwDM.DMIndex = (short)fDlg.DMIndex;
					frm.BiBwDM.DMTotalNum = (short)fDlg.DMTotalNum;
					frm.BiBwDM.FileID = (int)fDlg.FileID;
				}
				else
				{
					frm.BiBwDM.EnableStructuredAppend = false;
				}
					
				int retCode = 0;
				bool bret;
				// The array is sized before its elements are set. If sizing fails, WriteDataMatrix
				// is skipped, retCode stays 0, and the switch below reads ErrorCode as it stands.
				bret = frm.BiBwDM.SetBarcodeArrayLength(fDlg.DataMatrixStr.Length);
				if(bret == true)
				{
					for(int i=0; i < fDlg.DataMatrixStr.Length; i++)
					{
						byte cret;
						// Each char is cast to its low byte. 'A' (65) passes unchanged, but a
						// character above 255 keeps only its low eight bits.
						cret = (byte)(fDlg.DataMatrixStr[i]);	
						bret = frm.BiBwDM.SetBarcodeArrayElementAt(i, cret);
						if(bret == false)
						{
							System.Windows.Forms.MessageBox.Show("Element setting error in array!", "Barcode DM Sample", 
								System.Windows.Forms.MessageBoxButtons.OK, 
								System.Windows.Forms.MessageBoxIcon.Error);
							// Empties the partly filled array before leaving.
							frm.BiBwDM.SetBarcodeArrayLength(0);
							this.Cursor = System.Windows.Forms.Cursors.Default;
							return;
						}
					}
					retCode = frm.BiBwDM.WriteDataMatrix(hDib, (short)fDlg.rLeft, (short)fDlg.rTop);
				}
				this.Cursor = System.Windows.Forms.Cursors.Default;
				// ErrorCode, not retCode, decides the outcome. On 0 the old image is released with
				// DropDIB, the handle from WriteDataMatrix is displayed, and the document becomes
				// dirty. Codes not listed show no message.
				switch(frm.BiBwDM.ErrorCode)
				{
					case 0:
						frm.BIDisp.DropDIB(frm.BIDisp.hDib);
						frm.BIDisp.hDib = retCode;
						frm.GetDocument().m_bDirty = true;
						break;
					case -1:
						System.Windows.Forms.MessageBox.Show("Invalid parameters!", "Barcode DM Sample", 
							System.Windows.Forms.MessageBoxButtons.OK, 
							System.Windows.Forms.MessageBoxIcon.Error);
						break;
					case -2:
						System.Windows.Forms.MessageBox.Show("Memory error!", "Barcode DM Sample", 
							System.Windows.Forms.MessageBoxButtons.OK, 
							System.Windows.Forms.MessageBoxIcon.Error);
						break;
					case -3:
						System.Windows.Forms.MessageBox.Show("Datastream too large!", "Barcode DM Sample", 
							System.Windows.Forms.MessageBoxButtons.OK, 
							System.Windows.Forms.MessageBoxIcon.Error);
						break;
					case -4:
						System.Windows.Forms.MessageBox.Show("Not enough space on given rectangle for the Data Matrix!", "Barcode DM Sample", 
							System.Windows.Forms.MessageBoxButtons.OK, 
							System.Windows.Forms.MessageBoxIcon.Error);
						break;
				}
			}
		}

		private void menuDMWrite_Click(object sender, System.EventArgs e)
		{
			//Write a data matrix code
			WriteDM();
		}
		private void ReadDM()
		{
			// Takes minimum cell and quiet zone sizes from frmAnalyzeImage and scans the whole
			// image. For each symbol it fetches the data and reports the text, checksum, angle,
			// position and structured append details.
			MDIDocument frm = (MDIDocument)(this.ActiveMdiChild);
			long hDib = frm.BIDisp.hDib;
			
			int nRetCode = 0;
			short nBarcodeNum = 0;
			//Decoding
			short i;
			short nCheckSumOK=0, nAngle=0;
			bool bret;
			string strBarcode = "";
			string strCheckSumOk = "";
			string strStructInfo = "";
			//get barcode parameters
			frmAnalyzeImage fDlg = new frmAnalyzeImage();
			if (fDlg.ShowDialog() == System.Windows.Forms.DialogResult.OK) 
			{
				//Black Ice ActiveX
				//Reset the Rect to analyze the whole image
				frm.BiBrDM.rectLeftTopX = 0;
				frm.BiBrDM.rectLeftTopY = 0;
				frm.BiBrDM.rectHorizontalSize = 0;
				frm.BiBrDM.rectVerticalSize = 0;

				frm.BiBrDM.MinimalCellSize = (short)fDlg.PixelSize;
				frm.BiBrDM.MinimalQuietZoneSize = (short)fDlg.QuietZoneSize;

				this.Cursor = System.Windows.Forms.Cursors.WaitCursor;
				
				// A positive result means symbols were found. The same value is passed to each
				// per-symbol call and to ReleaseDataMatrixStruct.
				nRetCode = frm.BiBrDM.ReadAllDataMatricesOnImage (hDib);

				nBarcodeNum = frm.BiBrDM.GetBarcodeNum();

				this.Cursor = System.Windows.Forms.Cursors.Default;
				if (nRetCode > 0)
				{
					System.Windows.Forms.MessageBox.Show("Barcode(s) Found : " + System.Convert.ToString(nBarcodeNum), "Barcode DM Sample", 
						System.Windows.Forms.MessageBoxButtons.OK,
						System.Windows.Forms.MessageBoxIcon.Information);

					//Decode each Barcode
					
					for(i = 0; i < nBarcodeNum; i++)
					{					
						int nDMLen;

						// Per symbol: find the string length, size the array to it, then let
						// GetDataMatrixStructElement fill the array, checksum and angle.
						bret =  frm.BiBrDM.DetermineDataMatrixStringLength(nRetCode, i); 

						nDMLen = frm.BiBrDM.GetDataMatrixStringLength();
						if(bret == true)
						{
							bool bSuccess;
							bSuccess = frm.BiBrDM.SetBarcodeArrayLength(nDMLen);
							if(bSuccess == true)
							{
								bret = frm.BiBrDM.GetDataMatrixStructElement(nRetCode, i); 
								nCheckSumOK = frm.BiBrDM.GetCheckSumOK();
								nAngle = frm.BiBrDM.GetAngle();
							}
							else
							{
								System.Windows.Forms.MessageBox.Show("Memory allocation error!", "Barcode DM Sample", 
									System.Windows.Forms.MessageBoxButtons.OK, 
									System.Windows.Forms.MessageBoxIcon.Error);
								return;
							}
						}

						// bret holds the last step that ran: the length step if it failed,
						// otherwise the fetch. A false value reports the symbol as unreadable.
						if(bret == true)
						{
							if(nCheckSumOK == 0)
								strCheckSumOk = "Not OK!";
							else
								strCheckSumOk = "OK!";

							if(frm.BiBrDM.DMIndex > 0)
								strStructInfo = "\n\nStructured Append Info : Available\nData Matrix Index : " 
												+ System.Convert.ToString(frm.BiBrDM.DMIndex) 
												+ "\nTotal Number of Matrices : " 
												+ System.Convert.ToString(frm.BiBrDM.DMTotalNum)
												+ "\nChain (File) ID : " 
												+ System.Convert.ToString(frm.BiBrDM.FileID);
							else
								strStructInfo = "\n\nStructured Append Info : Not Available";

							strBarcode = "";
							// Each stored element is cast to char, rebuilding the text one byte at
							// a time.
							long iArrayLength = frm.BiBrDM.GetBarcodeArrayLength();
							for(int j = 0; j < iArrayLength; j++)
							{
								strBarcode = strBarcode + (char)(frm.BiBrDM.GetBarcodeArrayElementA(j));
							}

							// Right and bottom are inclusive. For example, left 10 with width 50
							// gives right 59.
							System.Windows.Forms.MessageBox.Show("Data Matrix " + System.Convert.ToString(i+1) + "/" + System.Convert.ToString(nBarcodeNum) + 
								".,\nDecoded String : \n\n" + strBarcode
		 						+ "\n\nCheckSum : " + strCheckSumOk
								+ "\nDetected Skew Angle : " + System.Convert.ToString(nAngle)
								+ "\nDetected Position : \nLeft: " + System.Convert.ToString(frm.BiBrDM.rectLeftTopX)
								+ ", Top: " + System.Convert.ToString(frm.BiBrDM.rectLeftTopY)
								+ ", Right: " + System.Convert.ToString(frm.BiBrDM.rectLeftTopX + frm.BiBrDM.rectHorizontalSize - 1)
								+ ", Bottom: " + System.Convert.ToString(frm.BiBrDM.rectLeftTopY + frm.BiBrDM.rectVerticalSize - 1)
								+ strStructInfo, 
								"Barcode DM Sample", System.Windows.Forms.MessageBoxButtons.OK,
								System.Windows.Forms.MessageBoxIcon.Information);
						}
						else
						{
							System.Windows.Forms.MessageBox.Show("Cannot get barcode properties from ActiveX control!", "Barcode DM Sample", 
								System.Windows.Forms.MessageBoxButtons.OK, 
								System.Windows.Forms.MessageBoxIcon.Error);
						}
					}
					// Releases the detection result after every symbol has been reported; this
					// runs only when something was found.
					frm.BiBrDM.ReleaseDataMatrixStruct(nRetCode, nBarcodeNum);
				}
				else
				{
					System.Windows.Forms.MessageBox.Show("Cannot detect Data Matrices, or an error occured!", "Barcode DM Sample", 
						System.Windows.Forms.MessageBoxButtons.OK, 
						System.Windows.Forms.MessageBoxIcon.Error);
				}
			}
		}
		
		private void mnuDMReading_Click(object sender, System.EventArgs e)
		{
			ReadDM();
		}

		private void menuRemoveNoise_Click(object sender, System.EventArgs e)
		{
			// Runs a median filter of the size chosen in FormMedianFilter over the active image. A
			// nonzero handle is the filtered image: the old handle is dropped and replaced. Zero
			// leaves the image unchanged and shows a warning.
			MDIDocument frm = (MDIDocument)(this.ActiveMdiChild);
			long hDib = frm.BIDisp.hDib;
			
			short nderSize;
			FormMedianFilter	fDlg = new FormMedianFilter();
			if (fDlg.ShowDialog() == System.Windows.Forms.DialogResult.OK) 
			{
				nderSize = (short)fDlg.SizeMatrix;
				this.Cursor = System.Windows.Forms.Cursors.WaitCursor;
				hDib = frm.BiBrDM.BarcodeDataMatrixRemoveNoise(hDib, nderSize, 1, this.Handle.ToInt32());
				this.Cursor = System.Windows.Forms.Cursors.Default;
				if (hDib !=0)   
				{
					frm.BIDisp.DropDIB(frm.BIDisp.hDib);
					frm.BIDisp.hDib = hDib; 
					frm.GetDocument().m_bDirty = true;
					this.Refresh();
				}
				else
				{
					System.Windows.Forms.MessageBox.Show("Filter error is occurred!", "Barcode DM Sample", 
						System.Windows.Forms.MessageBoxButtons.OK, 
						System.Windows.Forms.MessageBoxIcon.Exclamation);
				}
			}
		}

		private void menuBarcode_Popup(object sender, System.EventArgs e)
		{
			// Checked each time the menu opens, because the active child can change. The filter is
			// offered only for 1-, 8- and 24-bit images.
			MDIDocument frm = (MDIDocument)(this.ActiveMdiChild);
			switch( frm.BIDisp.ColorDepth)
			{
				case 1:
				case 8:
				case 24:
					menuRemoveNoise.Enabled = true;
					break;
				default:
					menuRemoveNoise.Enabled = false;
					break;
			}
		}

	}
}
