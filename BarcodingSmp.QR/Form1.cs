/*
 * Hosts an MDI window that opens TIFF and bitmap images, creates blank ones, saves them, and reads
 * or writes QR codes on the active image. Menu and toolbar clicks are routed by sender to private
 * actions. Loading goes through LoadImage, which turns a dialog filter index into format 1 or 2,
 * and CreateDocument wraps the returned DIB handle in a child document. Each child carries a file
 * name, dirty flag and format code that Save, Save As, QR writing and noise removal read or
 * update. UpdateItems enables the document commands according to whether a child is active, and a
 * Layout handler loads QR_TEST.tif from the startup folder once.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.IO;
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
		/// ActiveX control used here to create empty DIBs and to load and save bitmap files.
		/// </summary>
		private AxBIDIBLib.AxBIDIB BiDIB;
		/// <summary>
		/// Required designer variable.
		/// </summary>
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
		private System.Windows.Forms.MenuItem menuQRWrite;
		private System.Windows.Forms.ToolBarButton BarBtnAutoDect;
		private System.Windows.Forms.ToolBarButton BarBtnQRWrite;
		private System.Windows.Forms.MenuItem mnuQRReading;
		private System.Windows.Forms.MenuItem menuNew;
		/// <summary>
		/// ActiveX control used here to load TIFF files into DIB handles and to save DIBs in TIFF
		/// format.
		/// </summary>
		private AxBITIFFLib.AxBITiff BITiff;
		private System.Windows.Forms.MenuItem menuRemoveNoise;

		/// <summary>
		/// Format codes stored in each document's m_iImageFormat. They equal the 1-based positions
		/// of TIFF and BMP in both the open and save dialog filters, so a FilterIndex can be used
		/// directly; 0 marks a document that has never been saved.
		/// </summary>
		private const int FORMAT_TIF = 1;
		private const int FORMAT_BMP = 2;

		/// <summary>
		/// True while the startup load of QR_TEST.tif is still pending; Form1_Layout clears it once
		/// it starts loading.
		/// </summary>
		private bool m_bLoaded;

		#region Form Layout

		public Form1()
		{
			//
			// Required for Windows Form Designer support
			//
		    InitializeComponent();

			// Set only after InitializeComponent, because its PerformLayout already raises Layout;
			// while the flag is still false, Form1_Layout does not auto-load before construction
			// ends.
			m_bLoaded = true;
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			// components is the container passed to mainMenu and imageList, so disposing it also
			// disposes them.
			if( disposing )
			{
				if (components != null) 
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}

		/// <summary>
		/// Builds the menus and toolbar, wires every File, Window and Help item to MenuItemHandler
		/// and the QR items to their own handlers, and hosts the two ActiveX controls with state
		/// read from resources. Save, Save As, Close and the QR toolbar buttons start disabled and
		/// the QR menu hidden until UpdateItems finds an active document.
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
			this.mnuQRReading = new System.Windows.Forms.MenuItem();
			this.menuQRWrite = new System.Windows.Forms.MenuItem();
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
			this.BarBtnQRWrite = new System.Windows.Forms.ToolBarButton();
			this.toolBarButton2 = new System.Windows.Forms.ToolBarButton();
			this.BarBtnAbout = new System.Windows.Forms.ToolBarButton();
			this.BarBtnExit = new System.Windows.Forms.ToolBarButton();
			this.imageList = new System.Windows.Forms.ImageList(this.components);
			this.BiDIB = new AxBIDIBLib.AxBIDIB();
			this.menuItem36 = new System.Windows.Forms.MenuItem();
			this.BITiff = new AxBITIFFLib.AxBITiff();
			this.menuRemoveNoise = new System.Windows.Forms.MenuItem();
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
																						this.mnuQRReading,
																						this.menuQRWrite,
																						this.menuRemoveNoise});
			this.menuBarcode.Text = "&QR";
			this.menuBarcode.Visible = false;
			this.menuBarcode.Popup += new System.EventHandler(this.menuBarcode_Popup);
			// 
			// mnuQRReading
			// 
			this.mnuQRReading.Index = 0;
			this.mnuQRReading.Text = "&Read...";
			this.mnuQRReading.Click += new System.EventHandler(this.mnuQRReading_Click);
			// 
			// menuQRWrite
			// 
			this.menuQRWrite.Index = 1;
			this.menuQRWrite.Text = "Write...";
			this.menuQRWrite.Click += new System.EventHandler(this.menuQRWrite_Click);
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
																					   this.BarBtnQRWrite,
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
			// BarBtnQRWrite
			// 
			this.BarBtnQRWrite.Enabled = false;
			this.BarBtnQRWrite.ImageIndex = 7;
			this.BarBtnQRWrite.Name = "BarBtnQRWrite";
			this.BarBtnQRWrite.ToolTipText = "Write QR";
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
			// menuRemoveNoise
			// 
			this.menuRemoveNoise.Index = 2;
			this.menuRemoveNoise.Text = "Remove Noise with Median Filter";
			this.menuRemoveNoise.Click += new System.EventHandler(this.menuRemoveNoise_Click);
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
			this.Text = "QuateVio QR C# Sample";
			this.Layout += new System.Windows.Forms.LayoutEventHandler(this.Form1_Layout);
			((System.ComponentModel.ISupportInitialize)(this.BiDIB)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.BITiff)).EndInit();
			this.ResumeLayout(false);
			this.PerformLayout();

		}

		#endregion
		/// <summary>
		/// The hosted ActiveX controls need a single-threaded apartment.
		/// </summary>
		[STAThread]
		static void Main() 
		{
			Application.Run(new Form1());
		}
		
		#region Menu Event Handlers
		/// <summary>
		/// All File, Window and Help items share this handler; the sender selects the action.
		/// </summary>
		private void MenuItemHandler(object sender, System.EventArgs e)
		{
			// Senders are compared by reference to the menu item fields; a sender that matches no
			// branch does nothing.
			if( sender == this.menuAbout )
			{
				this.About();
			}
			else if( sender == this.menuCascade )
			{
				this.Cascade();
			}
			else if( sender == this.menuTile )
			{
				this.TileHorizontal();
			}
			else if( sender == this.menuTileVert )
			{
				this.TileVertical();
			}
			else if( sender == this.menuArrangeIcons )
			{
				this.ArrangeIcons();
			}
			else if (sender == this.menuNew )
			{
				this.NewImage();
			}
			else if( sender == this.menuOpen )
			{
				this.OpenImage();
			}
			else if( sender == this.menuSave )
			{
				this.SaveImage();
			}
			else if( sender == this.menuSaveAs )
			{
				this.SaveImageAs();
			}
			else if( sender == this.menuExit )
			{
				this.ExitApp();
			}
			else if( sender == this.menuClose)
			{
				this.CloseDoc();
			}		
		}

		private void About()
		{
			// ShowDialog is modal, so the main window waits until the About box closes.
			About about = new About();
			about.ShowDialog();	
		}

		private void Cascade()
		{
			// LayoutMdi arranges only the MDI child windows of this container form.
			LayoutMdi(MdiLayout.Cascade);
		}

		private void TileHorizontal()
		{
			LayoutMdi(MdiLayout.TileHorizontal);
		}

		private void TileVertical()
		{
			LayoutMdi(MdiLayout.TileVertical);
		}

		private void ArrangeIcons()
		{
			LayoutMdi(MdiLayout.ArrangeIcons);
		}

		private void NewImage()
		{
			// Takes size, resolution, bits per sample and background colour from FormNewDIB and
			// passes them on to CreateEmptyDIB.
			FormNewDIB dlgNewDIB = new FormNewDIB();

			if( dlgNewDIB.ShowDialog() == DialogResult.OK )
			{
				int iHORSIZE = dlgNewDIB.iHORSIZE;
				int iVERSIZE = dlgNewDIB.iVERSIZE;
				int iHORRES = dlgNewDIB.iHORRES;
				int iVERRES = dlgNewDIB.iVERRES;
				short iBPS = dlgNewDIB.iBPS;
				bool iColorIsWhite = dlgNewDIB.iColorIsWhite;

				long hDib = BiDIB.CreateEmptyDIB(iHORSIZE, iVERSIZE, (short)iHORRES, (short)iVERRES, iBPS, iColorIsWhite);

				// Only a positive handle counts as success; 0 or a negative value shows the error
				// message.
				if( hDib > 0 )
				{
					// The new child is titled Untitled and starts clean, with no file to save back
					// to.
					MDIDoc pDocChild = this.CreateDocument( hDib, "Untitled" );

					pDocChild.m_szFileName = "Untitled";
					pDocChild.m_bDirty = false;
					// Format 0 makes Save route to Save As.
					pDocChild.m_iImageFormat = 0;

					this.Refresh( );
				}
				else
				{
					MessageBox.Show("Cannot create Empty DIB.", "Barcode Sample", MessageBoxButtons.OK);
				}
				// Runs after success and after failure, so the commands always follow whatever
				// child is now active.
				UpdateItems();
			}
		}

		private void OpenImage()
		{
			// The filter order matters: its 1-based FilterIndex goes to LoadImage, where 1 and 2
			// mean TIFF and BMP and 3 and 4 are resolved from the file extension.
			OpenFileDialog dlg = new OpenFileDialog();
			dlg.Filter = "TIFF File Format (*.TIF)|*.tif|Bitmap File Format (*.BMP)|*.BMP|All Image Formats|*.tif;*.bmp|All Files (*.*)|*.*";
			dlg.FileName = "";
			dlg.DefaultExt = ".tif";
			dlg.CheckFileExists = true;
			dlg.CheckPathExists = true;
			// Points the dialog at an images folder derived from the startup path when that folder
			// exists.
			dlg.InitialDirectory = this.GetInitialOpenDir();

			DialogResult result = dlg.ShowDialog();
			if( result == DialogResult.OK )
			{			
				int iFilterIndex = dlg.FilterIndex;

				// The second argument 0 is passed through as nImage. After the call iFilterIndex
				// holds the resolved format, e.g. a.bmp opened under All Files comes back as 2.
				long hDib = this.LoadImage( dlg.FileName, 0, ref iFilterIndex );
				if( hDib > 0 )
				{
					MDIDoc pDocChild = this.CreateDocument( hDib, dlg.FileName );

					pDocChild.m_szFileName = dlg.FileName;
					pDocChild.m_bDirty = false;
					pDocChild.m_iImageFormat = iFilterIndex;

					this.Refresh( );
				}
				else
				{
					MessageBox.Show("Error loading image.", "Barcode Sample", MessageBoxButtons.OK);
				}
				UpdateItems();
			}		
		}
		#endregion

		#region ToolBar
		/// <summary>
		/// Separator buttons match no branch and do nothing.
		/// </summary>
		private void toolBar_ButtonClick(object sender, System.Windows.Forms.ToolBarButtonClickEventArgs e)
		{
			// Analyze runs ReadQR. Save always calls SaveImage, which sends a never-saved document
			// on to SaveImageAs.
			if (e.Button == BarBtnOpen)
			{
				this.OpenImage();
			}
			else if (e.Button == BarBtnSave)
			{
				this.SaveImage();
			}
			else if (e.Button == BarBtnAbout)
			{
				About();
			}
			else if (e.Button == BarBtnExit)
			{
				ExitApp();
			}
			else if (e.Button == BarBtnQRWrite)
			{
				WriteQR();
			}
			else if (e.Button == BarBtnAutoDect)
			{
				ReadQR();
			}
		}
		#endregion

		private string GetInitialOpenDir()
		{
			string szCurDir = System.Windows.Forms.Application.StartupPath; 
			szCurDir = szCurDir.ToLower();
			// The whole path is lowercased and every "bin" is replaced, e.g. "c:\sample\bin\debug"
			// becomes "c:\sample\images\debug". An empty string lets the dialog use its own
			// default.
			szCurDir = szCurDir.Replace("bin", "images");

			if( Directory.Exists(szCurDir) )
				return szCurDir;

			return "";
		}

		#region Handling Files
		/// <summary>
		/// Returns a DIB handle from the control that matches the format, or 0 when the format is
		/// unknown.
		/// </summary>
		private long LoadImage( string fileName, int nImage, ref int iFilterIndex )
		{
			long hDib = 0;

			// Filter indices 3 and 4 ("All Image Formats", "All Files") have no fixed format, so
			// the extension decides. Indices 1 and 2 follow the dialog filter order and equal
			// FORMAT_TIF and FORMAT_BMP.
			if( iFilterIndex > FORMAT_BMP )
			{
				iFilterIndex = SearchFileFormat( fileName );
			}

			// iFilterIndex is ref so callers store the resolved format as m_iImageFormat. Any
			// value other than 1 or 2 leaves hDib at 0, which callers treat as a load failure.
			switch(iFilterIndex)
			{
				case FORMAT_TIF:
					// TIFF file
					hDib = BITiff.LoadTiffIntoDIB( fileName, (short)nImage, false );				
					break;
				case FORMAT_BMP:
					// BITMAP file
					hDib = BiDIB.LoadDIBFromFile( fileName ); 
					break;
			}
			
			return hDib;
		}
  
		public int SearchFileFormat(string fileName)
		{
			// Compares the last four characters case-insensitively. Names shorter than four
			// characters make Substring throw. ".tiff" ends in "TIFF" and gives 0, like any
			// unknown extension.
			string szExt = fileName.ToUpper().Substring( fileName.Length - 4, 4 );

			int iFilterIndex = 0;

			// For "scan.Tif" the uppercased tail is ".TIF", so the result is 1; for "scan.bmp" it
			// is 2.
			switch(szExt)
			{
				case ".TIF":
					iFilterIndex = FORMAT_TIF;
					break; 
				case ".BMP":
					iFilterIndex = FORMAT_BMP;
					break;
			}

			return iFilterIndex;
		}

		/// <summary>
		/// The MDIDoc constructor receives the handle, this form and the caption; callers then set
		/// the file name, dirty flag and format on the returned object themselves.
		/// </summary>
		private MDIDoc CreateDocument( long hDib, string szCaption )
		{		
			MDIDoc pChild = new MDIDoc( hDib, this, szCaption );

			return pChild;
		}
		

		#endregion

		/// <summary>
		/// Writes the active document back to its own file in its stored format, asking only for
		/// TIFF confirmation; a new document is handed to SaveImageAs.
		/// </summary>
		private void SaveImage()
		{
			// The cast expects the active child to be an MDIDocument whose BIDisp display holds
			// the image handle being edited.
			MDIDocument pDocChild = (MDIDocument)this.ActiveMdiChild;

			long hDib = pDocChild.BIDisp.hDib;
			string szFileName = pDocChild.GetDocument().m_szFileName;
			int iType = pDocChild.GetDocument().m_iImageFormat;

			short iCompression = 201;

			switch( iType )
			{
				// Format 0 marks a document that has never been saved, so it has no file name or
				// format to reuse.
				case 0:		//NEW				
					this.SaveImageAs();
					return;
				case FORMAT_TIF:		//TIFF
					DialogResult result = MessageBox.Show("The original Tiff file will be lost.\nContinue saving?", "Barcode Sample", MessageBoxButtons.YesNo);
					
					if( result == DialogResult.No )
						return;

					// The prompt in SaveImageAs says saving to an existing TIFF appends the image.
					// Deleting first makes Save replace the file instead of adding a page.
					File.Delete( szFileName );

					// Compression follows colour depth. Depths other than 1, 8 and 24 keep 201.
					switch( pDocChild.BIDisp.ColorDepth )
					{
						case 1:
							iCompression = 208;
							break;
						case 8:
							iCompression = 202;
							break;
						case 24:
							iCompression = 201;
							break;
					}

					BITiff.SaveDIBInTiffFormat( szFileName, hDib, iCompression, false );
					break;
				case FORMAT_BMP:		//BMP
					// Bitmaps are written straight over the stored file name with no confirmation.
					BiDIB.SaveDIB( szFileName, hDib );
					break;
			}

			pDocChild.GetDocument().m_bDirty = false;
		}

		/// <summary>
		/// Asks for a name and format, confirms with a question worded for that format when the
		/// file exists, writes the image, then makes that name and format the document's own so
		/// later Save calls reuse them.
		/// </summary>
		private void SaveImageAs()
		{						
			MDIDocument pDocChild = (MDIDocument)this.ActiveMdiChild;

			long hDib = pDocChild.BIDisp.hDib;
			short iCompression = 201;
			SaveFileDialog dlg = new SaveFileDialog();
			dlg.Filter = "TIFF Files (*.tif)|*.tif|Bitmap Files (*.bmp)|*.bmp";
			dlg.CheckPathExists = true;
			// The overwrite question is asked below, with wording that depends on the format.
			dlg.OverwritePrompt = false;

			DialogResult result = dlg.ShowDialog();

			// On cancel, the dirty flag and file name stay unchanged.
			if( result == DialogResult.OK )
			{			
				// FilterIndex 1 or 2 equals FORMAT_TIF or FORMAT_BMP because this filter also
				// lists TIFF first.
				int iFilter = dlg.FilterIndex;
				switch( iFilter )
				{
					case FORMAT_TIF: //TIF
						if( File.Exists( dlg.FileName ) )
						{
							// Yes continues to the same save call used for a new file; No returns
							// and leaves the document as it was.
							result = MessageBox.Show("Tiff file already exists. Do you want to append the image?", "Barcode Sample", MessageBoxButtons.YesNo);

							if( result == DialogResult.No )
								return;
						}

						// Same depth-to-compression choice as SaveImage: 1 bit gives 208, 8 bits
						// give 202, and 24 bits or any other depth keep 201.
						switch( pDocChild.BIDisp.ColorDepth )
						{
							case 1:
								iCompression = 208;
								break;
							case 8:
								iCompression = 202;
								break;
							case 24:
								iCompression = 201;
								break;
						}

						BITiff.SaveDIBInTiffFormat( dlg.FileName, hDib, iCompression, false );
						break;
					case FORMAT_BMP: //BMP
						if( File.Exists( dlg.FileName ) )
						{
							result = MessageBox.Show("Bitmap file already exists. Do you want to overwrite the image?", "Barcode Sample", MessageBoxButtons.YesNo);

							if( result == DialogResult.No )
								return;
						}

						BiDIB.SaveDIB( dlg.FileName, hDib );
						break;
				}
				// Reached only after a write, since every No answer has already returned.
				pDocChild.GetDocument().m_bDirty = false;
				pDocChild.GetDocument().m_szFileName = dlg.FileName;
				pDocChild.GetDocument().m_iImageFormat = iFilter;
				// The child window's caption follows the new file name.
				pDocChild.Text = dlg.FileName;
			}					
		}

		private void ExitApp()
		{
			// Closing the MDI container form also closes its child windows.
			this.Close();
		}

		private void CloseDoc( )
		{
			// Before the child closes, its display is reset with UpdateControl(0, 0, 0, 0) and
			// fit-to-window scaling.
			MDIDocument ptrDoc = (MDIDocument)this.ActiveMdiChild;
			ptrDoc.BIDisp.UpdateControl(0, 0, 0, 0);			
			ptrDoc.BIDisp.ScaleMode = BIDISPLib.enumScaleMode.tifsmFitToWindow;
			ptrDoc.Close();
		}

		private void UpdateItems()
		{
			// Casting a null ActiveMdiChild yields null without an exception, so this is also how
			// the no-document case is detected.
			MDIDocument pDocChild = (MDIDocument)this.ActiveMdiChild;

			this.menuSave.Enabled = false;
			this.menuSaveAs.Enabled = false;
			this.menuClose.Enabled = false;
			
			this.BarBtnSave.Enabled = false;

			BarBtnQRWrite.Enabled = false;
			BarBtnAutoDect.Enabled = false;

			menuBarcode.Visible = false;

			// Handlers that cast ActiveMdiChild rely on these items being disabled or hidden while
			// no document is open.
			if( pDocChild != null )
			{
				this.menuSave.Enabled = true;
				this.menuSaveAs.Enabled = true;
				this.menuClose.Enabled = true;
								
				this.BarBtnSave.Enabled = true;

				BarBtnQRWrite.Enabled = true;
				BarBtnAutoDect.Enabled = true;

				menuBarcode.Visible = true;
			}
		}

		private void Form1_Layout(object sender, System.Windows.Forms.LayoutEventArgs e)
		{

			string path = System.Windows.Forms.Application.StartupPath + "\\QR_TEST.tif";

			// Layout fires many times, so the flag makes the startup load of QR_TEST.tif happen
			// once. It is cleared before loading because creating the child window raises Layout
			// again. If the file is missing, the flag stays true and every later layout checks
			// again.
			if( m_bLoaded && File.Exists(path))
			{
				m_bLoaded = false;
								
				// Forced to TIFF, so LoadImage never looks at the extension of the startup file.
				int iFilterIndex = FORMAT_TIF;

				long hDib = this.LoadImage( path, 0, ref iFilterIndex );
				if( hDib > 0 )
				{
					MDIDoc pDocChild = this.CreateDocument( hDib, path );

					pDocChild.m_szFileName = path;
					pDocChild.m_bDirty = false;
					pDocChild.m_iImageFormat = FORMAT_TIF;
					// The startup document is opened maximized, unlike documents opened from the
					// menu.
					pDocChild.CurrentView.WindowState = FormWindowState.Maximized;

					this.Refresh( );
				}
				else
				{
					MessageBox.Show("Error loading image.", "Barcode Sample", MessageBoxButtons.OK);
				}
				UpdateItems();
			}			
		}

		/// <summary>
		/// Sets the whole group of document commands to the value the caller passes, without
		/// checking for an active child as UpdateItems does.
		/// </summary>
		public void SetItems(bool bEnbl)
		{
			this.menuSave.Enabled = bEnbl;
			this.menuSaveAs.Enabled = bEnbl;
			this.menuClose.Enabled = bEnbl;

			this.BarBtnSave.Enabled = bEnbl;
			BarBtnQRWrite.Enabled = bEnbl;
			BarBtnAutoDect.Enabled = bEnbl;

			menuBarcode.Visible = bEnbl;
		}

		/// <summary>
		/// Collects QR settings and text from frmQrWriting, loads the text byte by byte into the
		/// active document's BiBwQR control, asks it to draw the code into the current DIB, and on
		/// success swaps the displayed DIB for the returned handle.
		/// </summary>
		private void WriteQR()
		{
			MDIDocument ptrDoc = (MDIDocument)this.ActiveMdiChild;

			long hDib = ptrDoc.BIDisp.hDib;

			int nWidth = ptrDoc.BIDisp.ImageWidth;
			int nHeight = ptrDoc.BIDisp.ImageHeight;

			// The dialog gets the image size; its rLeft and rTop later give the origin passed to
			// WriteQRBarcode.
			frmQrWriting dlg = new frmQrWriting(nWidth, nHeight);
			dlg.pparent = this;
			if (dlg.ShowDialog() == DialogResult.OK )
			{
				this.Cursor = Cursors.WaitCursor;

				// Stays 0 when SetBarcodeArrayLength fails; WriteQRBarcode is then never called
				// and the switch below acts on whatever ErrorCode the control reports.
				long data = 0;

				ptrDoc.BiBwQR.QuietZoneSize = (short)dlg.QuietZoneSize;
				ptrDoc.BiBwQR.Orientation = (short)dlg.Rotation;
				ptrDoc.BiBwQR.PixelSize = (short)dlg.PixelSize;
				ptrDoc.BiBwQR.ECCLevel = (short)dlg.ErrorCorrectionLevel;
				// The array length is the character count of QRStr, which is also the byte count
				// because each character becomes exactly one byte.
				bool bRes = ptrDoc.BiBwQR.SetBarcodeArrayLength(dlg.QRStr.Length);
				if( bRes )
				{
					for (int i = 0; i < dlg.QRStr.Length; i++)
					{
						// The unchecked cast keeps only the low 8 bits of each character, so
						// characters above 255 are not written as typed.
						Byte c = (byte)dlg.QRStr[i];
						bRes = ptrDoc.BiBwQR.SetBarcodeArrayElementAt(i, c);
						if(!bRes)
						{
							MessageBox.Show("Element setting error in array!", "Barcode QR Sample", MessageBoxButtons.OK, MessageBoxIcon.Error);
							// Sets the array length back to 0 and restores the cursor before
							// leaving, so no partly filled array stays in the control.
							ptrDoc.BiBwQR.SetBarcodeArrayLength(0);
							this.Cursor = Cursors.Default;
							return;
						}
					}

					// The origin from the dialog is narrowed to short; the returned handle is used
					// only when ErrorCode is 0.
					data = ptrDoc.BiBwQR.WriteQRBarcode(hDib, (short)dlg.rLeft, (short)dlg.rTop);
				}		

				this.Cursor = Cursors.Default;

				switch( ptrDoc.BiBwQR.ErrorCode )
				{
					case 0:
						// The old DIB is dropped while the display still holds its handle, then
						// the display takes the new DIB. Error codes other than 0 to -4 are
						// ignored without a message.
						ptrDoc.BIDisp.DropDIB( ptrDoc.BIDisp.hDib );
						ptrDoc.BIDisp.hDib = data;
						ptrDoc.GetDocument().m_bDirty = true;
						break;
					case -1:
						MessageBox.Show("Invalid parameters!", "Barcode QR Sample", MessageBoxButtons.OK, MessageBoxIcon.Error);
						break;				
					case -2:
						MessageBox.Show("Memory error!", "Barcode QR Sample", MessageBoxButtons.OK, MessageBoxIcon.Error);
						break;
					case -3:
						MessageBox.Show("Datastream too large!", "Barcode QR Sample", MessageBoxButtons.OK, MessageBoxIcon.Error);
						break;
					case -4:
						MessageBox.Show("Not enough space on given rectangle for the QR!", "Barcode QR Sample", MessageBoxButtons.OK, MessageBoxIcon.Error);
						break;
					default:
						break;
				}
			}	
		}
		
		private void menuQRWrite_Click(object sender, System.EventArgs e)
		{
			this.WriteQR();
		}

		/// <summary>
		/// Reads every QR code on the active image in one call, then walks the returned structure
		/// twice: once to count bad checksums and once to show a message for each good code.
		/// </summary>
		private void ReadQR()
		{
			MDIDocument ptrDoc;
			long hDib;
			int lpQRStruct;

			int nAngle = 0;
			short iQRsFound = 0;
			short iQRsBadFound = 0;

			string strInfo = "";
			string szCheckOk = "";
			ptrDoc = (MDIDocument)this.ActiveMdiChild;
			hDib = ptrDoc.BIDisp.hDib;

			frmAnalyzeImage dlg = new frmAnalyzeImage ( );

			if( dlg.ShowDialog() == DialogResult.OK )
			{
				// The rectangle fields are reset before reading. After GetQRStructElement, the
				// message reads them for that element.
				ptrDoc.BiBrQR.rectLeftTopX = 0;
				ptrDoc.BiBrQR.rectLeftTopY = 0;
				ptrDoc.BiBrQR.rectHorizontalSize = 0;
				ptrDoc.BiBrQR.rectVerticalSize = 0;

				// Quiet zone and filter size come from frmAnalyzeImage, narrowed to short.
				ptrDoc.BiBrQR.MinimalQuietZoneSize = (short)dlg.QuietZoneSize;
				ptrDoc.BiBrQR.FilterSize = (short)dlg.PixelSize;

				this.Cursor = Cursors.WaitCursor;

				lpQRStruct = ptrDoc.BiBrQR.ReadAllQRBarcodesOnImage ( hDib );
				// The count comes from the control rather than from the returned structure, and
				// both loops and the release call use it.
				iQRsFound = (short)ptrDoc.BiBrQR.GetBarcodeNum();

				this.Cursor = Cursors.Default;

				// A structure value of 0 or below is reported as no codes or an error, and nothing
				// is released.
				if ( lpQRStruct > 0 )
				{
					// First pass only counts bad checksums, so the total "found - bad" is known
					// before the per-code messages show "k/n".
					for (short i = 0 ; i < iQRsFound ; i++ )
					{
						// Each element whose checksum flag is 0 adds one to the bad count; e.g. 3
						// found with 1 bad shows "Barcode(s) Found : 2".
						bool bValid = ptrDoc.BiBrQR.GetQRStructElement( lpQRStruct, i );

						if ( ptrDoc.BiBrQR.GetCheckSumOK() == 0 )
						{
							iQRsBadFound++;
						}
					}

					MessageBox.Show( "Barcode(s) Found : " + Convert.ToString(iQRsFound - iQRsBadFound), 
						            "Barcode QR Sample", 
									MessageBoxButtons.OK, 
									MessageBoxIcon.Information );
					
					// Numbers only the codes actually shown, so the messages run 1/n to n/n even
					// when bad elements are skipped.
					short iDisplayedCounter = 0;

					for (short i = 0 ; i < iQRsFound ; i++ )
					{
						bool bValid = ptrDoc.BiBrQR.GetQRStructElement( lpQRStruct, i );

						// The second pass shows only valid elements with a good checksum, matching
						// the count above.
						if ( bValid && ptrDoc.BiBrQR.GetCheckSumOK() != 0)
						{						
							
							long nLengthBS = ptrDoc.BiBrQR.GetBarcodeArrayLength();
							int nECCLevel = ptrDoc.BiBrQR.GetECCLevel();
							nAngle = ptrDoc.BiBrQR.GetAngle();

							szCheckOk = "OK!";
							strInfo = "";

							for (int j = 0; j < nLengthBS; j++)
							{
								// Each array element is cast straight to char, so the character
								// code equals the value stored in the array.
								char c = (char)ptrDoc.BiBrQR.GetBarcodeArrayElementA(j);
								// Zero characters in the decoded array are dropped from the
								// displayed text.
								if (c != 0)
									strInfo = strInfo + c;
							}
						
							// Right and bottom are inclusive: a box with left 10 and horizontal
							// size 50 shows Right: 59.
							MessageBox.Show( "QR " + Convert.ToString( iDisplayedCounter +1 ) + "/" + Convert.ToString(iQRsFound - iQRsBadFound) +
											".," +
											"\nDecoded String : " +
											"\n\n" + strInfo + 
											"\n\nCheckSum : " + szCheckOk +
											"\nDetected Skew Angle : " + Convert.ToString(nAngle) +
											"\nDetected Position : " + 
											"\nLeft: " + Convert.ToString(ptrDoc.BiBrQR.rectLeftTopX) +
											", Top: " + Convert.ToString(ptrDoc.BiBrQR.rectLeftTopY) +
											", Right: " + Convert.ToString(ptrDoc.BiBrQR.rectLeftTopX + ptrDoc.BiBrQR.rectHorizontalSize - 1) +
											", Bottom: " + Convert.ToString(ptrDoc.BiBrQR.rectLeftTopY + ptrDoc.BiBrQR.rectVerticalSize - 1),
											"Barcode QR Sample", 
											MessageBoxButtons.OK, 
											MessageBoxIcon.Information);

							iDisplayedCounter++;
						}
					}
				
					// Released only when the read returned a structure, with the same count that
					// was found.
					ptrDoc.BiBrQR.ReleaseQRStruct( lpQRStruct, iQRsFound );
				}
				else
				{
					MessageBox.Show( "Cannot detect QRs, or an error occured!", "Barcode QR Sample", MessageBoxButtons.OK, MessageBoxIcon.Error );
				}
			}
		}
		
		private void mnuQRReading_Click(object sender, System.EventArgs e)
		{
			ReadQR();
		}

		/// <summary>
		/// Runs the BiBrQR median filter on the current DIB with the matrix size from
		/// FormMedianFilter; a non-zero result replaces the displayed image and marks the document
		/// dirty.
		/// </summary>
		private void menuRemoveNoise_Click(object sender, System.EventArgs e)
		{
			MDIDocument ptrDoc = (MDIDocument)this.ActiveMdiChild;

			long hDib = ptrDoc.BIDisp.hDib;
			short sizeMatrix;

			FormMedianFilter dlg = new FormMedianFilter();

			if (dlg.ShowDialog() == DialogResult.OK )
			{
				sizeMatrix = (short)dlg.SizeMatrix;

				this.Cursor = Cursors.WaitCursor;

				// The form handle is passed as a 32-bit int, and the third argument is fixed at 1.
				hDib = ptrDoc.BiBrQR.BarcodeQRRemoveNoise(hDib, sizeMatrix, 1, this.Handle.ToInt32());

				this.Cursor = Cursors.Default;

				// A zero handle means the filter failed, and the display keeps its current image.
				if (hDib!=0)
				{
					// The old handle is dropped before the new one is assigned, in the same order
					// as in WriteQR.
					ptrDoc.BIDisp.DropDIB(ptrDoc.BIDisp.hDib);
					ptrDoc.BIDisp.hDib = hDib;
					ptrDoc.GetDocument().m_bDirty = true;
					this.Refresh();
				}
				else
				{
					MessageBox.Show("Filter error is occurred!", "Barcode QR Sample", MessageBoxButtons.OK, MessageBoxIcon.Warning);
				}
			}
		}

		/// <summary>
		/// Rechecked each time the QR menu opens, so the noise item follows the colour depth of
		/// whichever document is active at that moment.
		/// </summary>
		private void menuBarcode_Popup(object sender, System.EventArgs e)
		{
			MDIDocument ptrDoc = (MDIDocument)this.ActiveMdiChild;
			// Runs only while the QR menu is visible, which UpdateItems allows only with an active
			// document. Noise removal is offered for 1, 8 and 24 bits per pixel only.
			switch( ptrDoc.BIDisp.ColorDepth )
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
