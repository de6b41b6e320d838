/*
 * An MDI frame that opens TIFF or BMP images, or creates empty DIBs, and runs one-dimensional
 * barcode operations on the image of the active document window. Menu and toolbar clicks dispatch
 * by sender reference into handler methods. Each handler takes the DIB handle from the active
 * child's BIDisp, sets the search rectangle and other properties on that child's BiBrw1D control,
 * calls a detect, read or write method, and reports the result in a message box. Operations that
 * return a new DIB drop the old handle from the display, attach the new one and mark the document
 * dirty. Each document stores a format code (0, FORMAT_TIF or FORMAT_BMP) that decides how Save
 * writes it back. UpdateItems must run after documents are created so the barcode items are
 * enabled only while a child is active.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.IO;
using AxBIDIBLib;
using AxBITIFFLib;
using BIDISPLib;
using AxBIBRW1DLib;

namespace BarcodingSmp
{
	/// <summary>
	/// 1D Barcode Sample Form Frame.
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
		private System.Windows.Forms.MenuItem menuSave;
		private System.Windows.Forms.ToolBarButton BarBtnSave;
		private System.Windows.Forms.MenuItem menuSaveAs;
        private System.Windows.Forms.ToolBarButton toolBarButton1;
        private System.Windows.Forms.ToolBarButton BarBtnAbout;
		private System.Windows.Forms.MenuItem menuItem4;
		private System.Windows.Forms.MenuItem menuExit;
		private System.Windows.Forms.ToolBarButton BarBtnExit;
		private System.Windows.Forms.MenuItem menuClose;
		private System.Windows.Forms.MenuItem menuItem6;
		private System.Windows.Forms.MenuItem menuItem7;
		private System.Windows.Forms.MenuItem menuItem14;
		private System.Windows.Forms.MenuItem menuItem15;
		private System.Windows.Forms.MenuItem menuItem36;
		private System.Windows.Forms.MenuItem menuBOrientation;
		private System.Windows.Forms.MenuItem menuBPosition;
		private System.Windows.Forms.MenuItem menuBEmptyRect;
		private System.Windows.Forms.MenuItem menuBRAutoHV;
		private System.Windows.Forms.MenuItem menuBRAutoSkewed;
		private System.Windows.Forms.MenuItem menuBRHVCodabar;
		private System.Windows.Forms.MenuItem menuBRHVCode11;
		private System.Windows.Forms.MenuItem menuBRHVCode39;
		private System.Windows.Forms.MenuItem menuBRHVCode128;
		private System.Windows.Forms.MenuItem menuBRHVEAN8;
		private System.Windows.Forms.MenuItem menuBRHVEAN13;
		private System.Windows.Forms.MenuItem menuBRHVIndustrial;
		private System.Windows.Forms.MenuItem menuBRHVInterleaved;
		private System.Windows.Forms.MenuItem menuBRHVMatrix;
		private System.Windows.Forms.MenuItem menuBRHVPlessey;
		private System.Windows.Forms.MenuItem menuBRHVUPCA;
		private System.Windows.Forms.MenuItem menuBRHVUPCE;
		private System.Windows.Forms.MenuItem menuBRSCodabar;
		private System.Windows.Forms.MenuItem menuBRSCode11;
		private System.Windows.Forms.MenuItem menuBRSCode39;
		private System.Windows.Forms.MenuItem menuBRSCode128;
		private System.Windows.Forms.MenuItem menuBRSEAN8;
		private System.Windows.Forms.MenuItem menuBRSEAN13;
		private System.Windows.Forms.MenuItem menuBRSIndustrial;
		private System.Windows.Forms.MenuItem menuBRSInterleaved;
		private System.Windows.Forms.MenuItem menuBRSMatrix;
		private System.Windows.Forms.MenuItem menuBRSPlessey;
		private System.Windows.Forms.MenuItem menuBRSUPCA;
		private System.Windows.Forms.MenuItem menuBRSUPCE;
        private System.Windows.Forms.MenuItem menuBarcode;
        private System.Windows.Forms.MenuItem menuBWriting;
        private System.Windows.Forms.ToolBarButton BarBtnAutoReadHorVer;
        private System.Windows.Forms.ToolBarButton toolBarButton2;
        private System.Windows.Forms.ToolBarButton BarBtnAutoReadSkew;
        private System.Windows.Forms.ToolBarButton BarBtnAutoPosDect;
        private System.Windows.Forms.ToolBarButton BarBtnBarWrite;
        private System.Windows.Forms.MenuItem menuNew;
		/// <summary>
		/// Hidden ActiveX helper that creates empty DIBs and loads and saves BMP files. The handles
		/// it returns become the documents' images.
		/// </summary>
		private AxBIDIBLib.AxBIDIB BiDIB;
		/// <summary>
		/// Hidden ActiveX helper through which TIFF files are loaded into DIBs and written back
		/// out.
		/// </summary>
		private AxBITIFFLib.AxBITiff BiTiff;
        private System.Windows.Forms.MenuItem menuRemoveNoise;

        /// <summary>
        /// These match the 1-based filter indices of the first two entries in the open and save
        /// dialogs. Format 0 means an unsaved new document.
        /// </summary>
        private const int FORMAT_TIF = 1;
		private const int FORMAT_BMP = 2;
		
		/// <summary>
		/// Holds the main menu and image list so that Dispose can release them together.
		/// </summary>
		private System.ComponentModel.IContainer components;
		/// <summary>
		/// Set true once the controls exist. Form1_Layout clears it when it auto-loads the test
		/// image.
		/// </summary>
		private bool m_bLoaded;

		public Form1()
		{
			InitializeComponent();
			// This is set only after InitializeComponent, whose PerformLayout raises Layout. While
			// the flag is still false, Form1_Layout skips the auto-load during construction.
			m_bLoaded = true;
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			// Only the component container is disposed here. The controls in Controls are released
			// by base.Dispose.
			if( disposing )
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
            this.menuBPosition = new System.Windows.Forms.MenuItem();
            this.menuBOrientation = new System.Windows.Forms.MenuItem();
            this.menuBEmptyRect = new System.Windows.Forms.MenuItem();
            this.menuRemoveNoise = new System.Windows.Forms.MenuItem();
            this.menuItem6 = new System.Windows.Forms.MenuItem();
            this.menuBRAutoHV = new System.Windows.Forms.MenuItem();
            this.menuBRAutoSkewed = new System.Windows.Forms.MenuItem();
            this.menuItem14 = new System.Windows.Forms.MenuItem();
            this.menuBRHVCodabar = new System.Windows.Forms.MenuItem();
            this.menuBRHVCode11 = new System.Windows.Forms.MenuItem();
            this.menuBRHVCode128 = new System.Windows.Forms.MenuItem();
            this.menuBRHVCode39 = new System.Windows.Forms.MenuItem();
            this.menuBRHVEAN8 = new System.Windows.Forms.MenuItem();
            this.menuBRHVEAN13 = new System.Windows.Forms.MenuItem();
            this.menuBRHVIndustrial = new System.Windows.Forms.MenuItem();
            this.menuBRHVInterleaved = new System.Windows.Forms.MenuItem();
            this.menuBRHVMatrix = new System.Windows.Forms.MenuItem();
            this.menuBRHVPlessey = new System.Windows.Forms.MenuItem();
            this.menuBRHVUPCA = new System.Windows.Forms.MenuItem();
            this.menuBRHVUPCE = new System.Windows.Forms.MenuItem();
            this.menuItem15 = new System.Windows.Forms.MenuItem();
            this.menuBRSCodabar = new System.Windows.Forms.MenuItem();
            this.menuBRSCode11 = new System.Windows.Forms.MenuItem();
            this.menuBRSCode128 = new System.Windows.Forms.MenuItem();
            this.menuBRSCode39 = new System.Windows.Forms.MenuItem();
            this.menuBRSEAN8 = new System.Windows.Forms.MenuItem();
            this.menuBRSEAN13 = new System.Windows.Forms.MenuItem();
            this.menuBRSIndustrial = new System.Windows.Forms.MenuItem();
            this.menuBRSInterleaved = new System.Windows.Forms.MenuItem();
            this.menuBRSMatrix = new System.Windows.Forms.MenuItem();
            this.menuBRSPlessey = new System.Windows.Forms.MenuItem();
            this.menuBRSUPCA = new System.Windows.Forms.MenuItem();
            this.menuBRSUPCE = new System.Windows.Forms.MenuItem();
            this.menuItem7 = new System.Windows.Forms.MenuItem();
            this.menuBWriting = new System.Windows.Forms.MenuItem();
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
            this.BarBtnAutoReadHorVer = new System.Windows.Forms.ToolBarButton();
            this.BarBtnAutoReadSkew = new System.Windows.Forms.ToolBarButton();
            this.BarBtnAutoPosDect = new System.Windows.Forms.ToolBarButton();
            this.BarBtnBarWrite = new System.Windows.Forms.ToolBarButton();
            this.toolBarButton2 = new System.Windows.Forms.ToolBarButton();
            this.BarBtnAbout = new System.Windows.Forms.ToolBarButton();
            this.BarBtnExit = new System.Windows.Forms.ToolBarButton();
            this.imageList = new System.Windows.Forms.ImageList(this.components);
            this.BiDIB = new AxBIDIBLib.AxBIDIB();
            this.menuItem36 = new System.Windows.Forms.MenuItem();
            this.BiTiff = new AxBITIFFLib.AxBITiff();
            ((System.ComponentModel.ISupportInitialize)(this.BiDIB)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.BiTiff)).BeginInit();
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
            this.menuNew.Text = "&New Document......";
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
            this.menuBPosition,
            this.menuBOrientation,
            this.menuBEmptyRect,
            this.menuRemoveNoise,
            this.menuItem6,
            this.menuItem7});
            this.menuBarcode.Text = "&Barcoding";
            this.menuBarcode.Visible = false;
            this.menuBarcode.Popup += new System.EventHandler(this.menuBarcode_Popup);
            // 
            // menuBPosition
            // 
            this.menuBPosition.Index = 0;
            this.menuBPosition.Text = "&Detect And Decode All BarCodes";
            this.menuBPosition.Click += new System.EventHandler(this.MenuItemHandler);
            // 
            // menuBOrientation
            // 
            this.menuBOrientation.Index = 1;
            this.menuBOrientation.Text = "Detect Barcode &Orientation";
            this.menuBOrientation.Click += new System.EventHandler(this.MenuItemHandler);
            // 
            // menuBEmptyRect
            // 
            this.menuBEmptyRect.Index = 2;
            this.menuBEmptyRect.Text = "Detect Largest Empty Rectan&gle";
            this.menuBEmptyRect.Click += new System.EventHandler(this.MenuItemHandler);
            // 
            // menuRemoveNoise
            // 
            this.menuRemoveNoise.Index = 3;
            this.menuRemoveNoise.Text = "Remove Noise with Median Filter";
            this.menuRemoveNoise.Click += new System.EventHandler(this.menuRemoveNoise_Click);
            // 
            // menuItem6
            // 
            this.menuItem6.Index = 4;
            this.menuItem6.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.menuBRAutoHV,
            this.menuBRAutoSkewed,
            this.menuItem14,
            this.menuItem15});
            this.menuItem6.Text = "&Read 1 BarCode";
            // 
            // menuBRAutoHV
            // 
            this.menuBRAutoHV.Index = 0;
            this.menuBRAutoHV.Text = "Automatic &Horizontal\\Vertical Reading";
            this.menuBRAutoHV.Click += new System.EventHandler(this.MenuItemHandler);
            // 
            // menuBRAutoSkewed
            // 
            this.menuBRAutoSkewed.Index = 1;
            this.menuBRAutoSkewed.Text = "Automatic &Skewed Reading";
            this.menuBRAutoSkewed.Click += new System.EventHandler(this.MenuItemHandler);
            // 
            // menuItem14
            // 
            this.menuItem14.Index = 2;
            this.menuItem14.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.menuBRHVCodabar,
            this.menuBRHVCode11,
            this.menuBRHVCode128,
            this.menuBRHVCode39,
            this.menuBRHVEAN8,
            this.menuBRHVEAN13,
            this.menuBRHVIndustrial,
            this.menuBRHVInterleaved,
            this.menuBRHVMatrix,
            this.menuBRHVPlessey,
            this.menuBRHVUPCA,
            this.menuBRHVUPCE});
            this.menuItem14.Text = "Horizontal\\&Vertical Reading";
            // 
            // menuBRHVCodabar
            // 
            this.menuBRHVCodabar.Index = 0;
            this.menuBRHVCodabar.Text = "Read Codabar Barcode";
            this.menuBRHVCodabar.Click += new System.EventHandler(this.menuBRHVCodabar_Click);
            // 
            // menuBRHVCode11
            // 
            this.menuBRHVCode11.Index = 1;
            this.menuBRHVCode11.Text = "Read Code11 Barcode";
            this.menuBRHVCode11.Click += new System.EventHandler(this.menuBRHVCode11_Click);
            // 
            // menuBRHVCode128
            // 
            this.menuBRHVCode128.Index = 2;
            this.menuBRHVCode128.Text = "Read Code128 Barcode";
            this.menuBRHVCode128.Click += new System.EventHandler(this.menuBRHVCode128_Click);
            // 
            // menuBRHVCode39
            // 
            this.menuBRHVCode39.Index = 3;
            this.menuBRHVCode39.Text = "Read Code39 Barcode";
            this.menuBRHVCode39.Click += new System.EventHandler(this.menuBRHVCode39_Click);
            // 
            // menuBRHVEAN8
            // 
            this.menuBRHVEAN8.Index = 4;
            this.menuBRHVEAN8.Text = "Read EAN-8 Barcode";
            this.menuBRHVEAN8.Click += new System.EventHandler(this.menuBRHVEAN8_Click);
            // 
            // menuBRHVEAN13
            // 
            this.menuBRHVEAN13.Index = 5;
            this.menuBRHVEAN13.Text = "Read EAN-13 Barcode";
            this.menuBRHVEAN13.Click += new System.EventHandler(this.menuBRHVEAN13_Click);
            // 
            // menuBRHVIndustrial
            // 
            this.menuBRHVIndustrial.Index = 6;
            this.menuBRHVIndustrial.Text = "Read Industrial 2 from 5 Barcode";
            this.menuBRHVIndustrial.Click += new System.EventHandler(this.menuBRHVIndustrial_Click);
            // 
            // menuBRHVInterleaved
            // 
            this.menuBRHVInterleaved.Index = 7;
            this.menuBRHVInterleaved.Text = "Read Interleaved 2 from 5 Barcode";
            this.menuBRHVInterleaved.Click += new System.EventHandler(this.menuBRHVInterleaved_Click);
            // 
            // menuBRHVMatrix
            // 
            this.menuBRHVMatrix.Index = 8;
            this.menuBRHVMatrix.Text = "Read Matrix 2 from 5 Barcode";
            this.menuBRHVMatrix.Click += new System.EventHandler(this.menuBRHVMatrix_Click);
            // 
            // menuBRHVPlessey
            // 
            this.menuBRHVPlessey.Index = 9;
            this.menuBRHVPlessey.Text = "Read Plessey Barcode";
            this.menuBRHVPlessey.Click += new System.EventHandler(this.menuBRHVPlessey_Click);
            // 
            // menuBRHVUPCA
            // 
            this.menuBRHVUPCA.Index = 10;
            this.menuBRHVUPCA.Text = "Read UPC-A Barcode";
            this.menuBRHVUPCA.Click += new System.EventHandler(this.menuBRHVUPCA_Click);
            // 
            // menuBRHVUPCE
            // 
            this.menuBRHVUPCE.Index = 11;
            this.menuBRHVUPCE.Text = "Read UPC-E Barcode";
            this.menuBRHVUPCE.Click += new System.EventHandler(this.menuBRHVUPCE_Click);
            // 
            // menuItem15
            // 
            this.menuItem15.Index = 3;
            this.menuItem15.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.menuBRSCodabar,
            this.menuBRSCode11,
            this.menuBRSCode128,
            this.menuBRSCode39,
            this.menuBRSEAN8,
            this.menuBRSEAN13,
            this.menuBRSIndustrial,
            this.menuBRSInterleaved,
            this.menuBRSMatrix,
            this.menuBRSPlessey,
            this.menuBRSUPCA,
            this.menuBRSUPCE});
            this.menuItem15.Text = "S&kewed Reading";
            // 
            // menuBRSCodabar
            // 
            this.menuBRSCodabar.Index = 0;
            this.menuBRSCodabar.Text = "Read Codabar Barcode";
            this.menuBRSCodabar.Click += new System.EventHandler(this.menuBRSCodabar_Click);
            // 
            // menuBRSCode11
            // 
            this.menuBRSCode11.Index = 1;
            this.menuBRSCode11.Text = "Read Code11 Barcode";
            this.menuBRSCode11.Click += new System.EventHandler(this.menuBRSCode11_Click);
            // 
            // menuBRSCode128
            // 
            this.menuBRSCode128.Index = 2;
            this.menuBRSCode128.Text = "Read Code128 Barcode";
            this.menuBRSCode128.Click += new System.EventHandler(this.menuBRSCode128_Click);
            // 
            // menuBRSCode39
            // 
            this.menuBRSCode39.Index = 3;
            this.menuBRSCode39.Text = "Read Code39 Barcode";
            this.menuBRSCode39.Click += new System.EventHandler(this.menuBRSCode39_Click);
            // 
            // menuBRSEAN8
            // 
            this.menuBRSEAN8.Index = 4;
            this.menuBRSEAN8.Text = "Read EAN-8 Barcode";
            this.menuBRSEAN8.Click += new System.EventHandler(this.menuBRSEAN8_Click);
            // 
            // menuBRSEAN13
            // 
            this.menuBRSEAN13.Index = 5;
            this.menuBRSEAN13.Text = "Read EAN-13 Barcode";
            this.menuBRSEAN13.Click += new System.EventHandler(this.menuBRSEAN13_Click);
            // 
            // menuBRSIndustrial
            // 
            this.menuBRSIndustrial.Index = 6;
            this.menuBRSIndustrial.Text = "Read Industrial 2 from 5 Barcode";
            this.menuBRSIndustrial.Click += new System.EventHandler(this.menuBRSIndustrial_Click);
            // 
            // menuBRSInterleaved
            // 
            this.menuBRSInterleaved.Index = 7;
            this.menuBRSInterleaved.Text = "Read Interleaved 2 from 5 Barcode";
            this.menuBRSInterleaved.Click += new System.EventHandler(this.menuBRSInterleaved_Click);
            // 
            // menuBRSMatrix
            // 
            this.menuBRSMatrix.Index = 8;
            this.menuBRSMatrix.Text = "Read Matrix 2 from 5 Barcode";
            this.menuBRSMatrix.Click += new System.EventHandler(this.menuBRSMatrix_Click);
            // 
            // menuBRSPlessey
            // 
            this.menuBRSPlessey.Index = 9;
            this.menuBRSPlessey.Text = "Read Plessey Barcode";
            this.menuBRSPlessey.Click += new System.EventHandler(this.menuBRSPlessey_Click);
            // 
            // menuBRSUPCA
            // 
            this.menuBRSUPCA.Index = 10;
            this.menuBRSUPCA.Text = "Read UPC-A Barcode";
            this.menuBRSUPCA.Click += new System.EventHandler(this.menuBRSUPCA_Click);
            // 
            // menuBRSUPCE
            // 
            this.menuBRSUPCE.Index = 11;
            this.menuBRSUPCE.Text = "Read UPC-E Barcode";
            this.menuBRSUPCE.Click += new System.EventHandler(this.menuBRSUPCE_Click);
            // 
            // menuItem7
            // 
            this.menuItem7.Index = 5;
            this.menuItem7.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.menuBWriting});
            this.menuItem7.Text = "&Write 1 BarCode";
            // 
            // menuBWriting
            // 
            this.menuBWriting.Index = 0;
            this.menuBWriting.Text = "&Write Barcode to Rectangle";
            this.menuBWriting.Click += new System.EventHandler(this.MenuItemHandler);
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
            this.BarBtnAutoReadHorVer,
            this.BarBtnAutoReadSkew,
            this.BarBtnAutoPosDect,
            this.BarBtnBarWrite,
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
            // BarBtnAutoReadHorVer
            // 
            this.BarBtnAutoReadHorVer.Enabled = false;
            this.BarBtnAutoReadHorVer.ImageIndex = 4;
            this.BarBtnAutoReadHorVer.Name = "BarBtnAutoReadHorVer";
            this.BarBtnAutoReadHorVer.ToolTipText = "Automatic Horizontal\\Vertical Reading";
            // 
            // BarBtnAutoReadSkew
            // 
            this.BarBtnAutoReadSkew.Enabled = false;
            this.BarBtnAutoReadSkew.ImageIndex = 5;
            this.BarBtnAutoReadSkew.Name = "BarBtnAutoReadSkew";
            this.BarBtnAutoReadSkew.ToolTipText = "Automatic Skewed Reading";
            // 
            // BarBtnAutoPosDect
            // 
            this.BarBtnAutoPosDect.Enabled = false;
            this.BarBtnAutoPosDect.ImageIndex = 6;
            this.BarBtnAutoPosDect.Name = "BarBtnAutoPosDect";
            this.BarBtnAutoPosDect.ToolTipText = "Automatic Barcode Position Detection";
            // 
            // BarBtnBarWrite
            // 
            this.BarBtnBarWrite.Enabled = false;
            this.BarBtnBarWrite.ImageIndex = 7;
            this.BarBtnBarWrite.Name = "BarBtnBarWrite";
            this.BarBtnBarWrite.ToolTipText = "Write Barcode to Rectangle";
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
            this.BiDIB.Location = new System.Drawing.Point(600, 56);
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
            // BiTiff
            // 
            this.BiTiff.Enabled = true;
            this.BiTiff.Location = new System.Drawing.Point(600, 88);
            this.BiTiff.Name = "BiTiff";
            this.BiTiff.OcxState = ((System.Windows.Forms.AxHost.State)(resources.GetObject("BiTiff.OcxState")));
            this.BiTiff.Size = new System.Drawing.Size(16, 15);
            this.BiTiff.TabIndex = 4;
            // 
            // Form1
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.BackColor = System.Drawing.SystemColors.Control;
            this.ClientSize = new System.Drawing.Size(736, 525);
            this.Controls.Add(this.BiTiff);
            this.Controls.Add(this.BiDIB);
            this.Controls.Add(this.toolBar);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.IsMdiContainer = true;
            this.Menu = this.mainMenu;
            this.Name = "Form1";
            this.Text = "Fabrikam Linear Barcode C# Sample";
            this.Layout += new System.Windows.Forms.LayoutEventHandler(this.Form1_Layout);
            ((System.ComponentModel.ISupportInitialize)(this.BiDIB)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.BiTiff)).EndInit();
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
			// The ActiveX controls and common file dialogs need the single-threaded apartment that
			// [STAThread] sets.
			Application.Run(new Form1());
		}

		#region Menu handlers

		/// <summary>
		/// Dispatches on the sender reference. Per-symbology read items and noise removal have
		/// their own handlers.
		/// </summary>
		private void MenuItemHandler(object sender, System.EventArgs e)
		{
			// Items are matched by reference against the fields. An item needs both a Click wiring
			// to this method and a branch here, or clicking it does nothing.
			if (sender==menuAbout) 
			{
				About();
			}
			else if(sender==menuCascade)
			{
				Cascade();
			}
			else if(sender==menuTile)
			{
				TileHorizontal();
			}
			else if(sender==menuTileVert)
			{
				TileVertical();
			}
			else if(sender==menuArrangeIcons)
			{
				ArrangeIcons();
			}
			else if(sender==menuNew)
			{
				NewImage();
			}
			else if(sender==menuOpen)
			{
				OpenImage();
			}
			else if(sender==menuSave)
			{
				SaveImage();
			}
			else if(sender==menuSaveAs)
			{
                SaveImageAs();
            }
			else if(sender==menuExit)
			{
				ExitApp();
			}
			else if(sender==menuClose)
			{
				CloseDoc();
			}
			else if(sender==menuBOrientation)
			{
				DetectBarCodeOrientation();
			}
			else if(sender==menuBRAutoHV)
			{
				ReadAutoHorVer();
			}
			else if(sender==menuBRAutoSkewed)
			{
				ReadAutoSkewed();
			}
			else if(sender==menuBEmptyRect)
			{
				DetectLargestRect();
			}
			else if(sender==menuBPosition)
			{
				DetectBarposition();
			}
			else if(sender==menuBWriting)
			{
				WriteBarCode();
			}
        }

		#endregion

        #region Frame menu function

		/// <summary>
		/// The About box is modal, so the frame takes no input until it closes.
		/// </summary>
		void About()
		{
			About objFrmAboutBox = new About();
			objFrmAboutBox.ShowDialog();
		}

		/// <summary>
		/// These four wrap LayoutMdi and arrange whatever MDI children the frame has at the time.
		/// </summary>
		void Cascade()
		{
			LayoutMdi(MdiLayout.Cascade);			
		}

		void TileHorizontal()
		{
			LayoutMdi(MdiLayout.TileHorizontal);			
		}

		void TileVertical()
		{
			LayoutMdi(MdiLayout.TileVertical);			
		}

		void ArrangeIcons()
		{
			LayoutMdi(MdiLayout.ArrangeIcons);			
		}

		void NewImage()
		{
			// The dialog supplies the size, resolution, bits per sample and background flag for
			// the new image, read only after OK.
			FormNewDIB objFormNewDIB = new FormNewDIB();

			if(objFormNewDIB.ShowDialog() == DialogResult.OK)
			{
				long   hDIB;

				// The arguments go in the order horizontal size, vertical size, horizontal
				// resolution, vertical resolution, bits per sample, then the white-background
				// flag.
				hDIB = BiDIB.CreateEmptyDIB(	objFormNewDIB.iHORSIZE,
												objFormNewDIB.iVERSIZE,
												objFormNewDIB.iHORRES,
												objFormNewDIB.iVERRES,
												objFormNewDIB.iBPS,
												objFormNewDIB.iColorIsWhite);
				// A handle of 0 or less is treated as failure.
				if(hDIB > 0)
				{
					// CreateDocument opens the child window. The name, dirty flag and format are
					// then set on the returned document.
					MDIDoc pDoc = CreateDocument(hDIB, "Untitled" );

					pDoc.m_szFileName = "Untitled";
					pDoc.m_bDirty = false;
					// Format 0 makes a later Save go through Save As, since there is no file or
					// format yet.
					pDoc.m_iImageFormat=0;

					Refresh();
				}
				else
				{
					MessageBox.Show("Cannot create Empty DIB.", "Barcode Sample", MessageBoxButtons.OK);
				}
				
				// UpdateItems runs even when creation failed, so the menus follow whichever child
				// is active.
				UpdateItems();
			}
		}

		void OpenImage()
		{
			OpenFileDialog objOpenFileDialog = new OpenFileDialog();

			// The entry order fixes FilterIndex: 1 TIFF, 2 BMP, 3 all image formats, 4 all files.
			// LoadImage relies on 1 and 2 equalling FORMAT_TIF and FORMAT_BMP.
			objOpenFileDialog.Filter = 	"TIFF File Format (*.TIF)|*.tif|" +
										"Bitmap File Format (*.BMP)|*.BMP|" +
										"All Image Formats|*.tif;*.bmp|" +
										"All Files (*.*)|*.*";
			objOpenFileDialog.FileName = "";
			objOpenFileDialog.DefaultExt = ".tif";
			// The dialog rejects names that do not exist, so LoadImage only sees existing paths.
			objOpenFileDialog.CheckFileExists = true;
			objOpenFileDialog.CheckPathExists = true;
			objOpenFileDialog.InitialDirectory = GetInitialOpenDir();

			DialogResult    result = objOpenFileDialog.ShowDialog();
		
			if(result == DialogResult.OK)
			{
				int iFilterIndex = objOpenFileDialog.FilterIndex;

				// iFilterIndex may come back changed to the detected format.
				long hDIB = LoadImage(objOpenFileDialog.FileName, 0, ref iFilterIndex);

				if(hDIB>0)
				{
					MDIDoc pDoc = CreateDocument(hDIB, objOpenFileDialog.FileName );

					pDoc.m_szFileName = objOpenFileDialog.FileName;
					pDoc.m_bDirty = false;
					// This stores the format after detection. A document can only get 1 or 2 here,
					// because format 0 fails the load and no document is made.
					pDoc.m_iImageFormat=iFilterIndex;

					Refresh();
				}
				else
				{
					MessageBox.Show("Error loading image.", "Barcode Sample", MessageBoxButtons.OK);
				}

				// Runs after success and failure alike, so toolbar and menu state always match the
				// active child.
				UpdateItems();
			}
		}

		/// <summary>
		/// Separator buttons match no branch and do nothing.
		/// </summary>
		private void toolBar_ButtonClick(object sender, System.Windows.Forms.ToolBarButtonClickEventArgs e)
		{
			// Buttons are matched by reference. Disabled buttons raise no click, so the barcode
			// buttons act only after UpdateItems has enabled them.
			if(e.Button==BarBtnOpen)
			{
				OpenImage();
			}
			else if(e.Button==BarBtnSave)
			{
				SaveImage();
			}
			else if(e.Button==BarBtnAbout)
			{
				About();
			}
			else if(e.Button==BarBtnExit)
			{
				ExitApp();
			}
			else if(e.Button==BarBtnAutoReadHorVer)
			{
				ReadAutoHorVer();
			}
			else if(e.Button==BarBtnAutoReadSkew)
			{
				ReadAutoSkewed();
			}
			else if(e.Button==BarBtnAutoPosDect)
			{
				DetectBarposition();
			}
			else if(e.Button==BarBtnBarWrite)
			{
				WriteBarCode();
			}
		}

		string GetInitialOpenDir()
		{
			// StartupPath is the folder holding the executable.
			string szOpenFilePath = Application.StartupPath;
			// Replaces every "bin" in the lower-cased path, not just a folder name. For example,
			// "c:\app\bin\debug" becomes "c:\app\images\debug".
			szOpenFilePath = szOpenFilePath.ToLower().Replace("bin","images");

			// The rewritten path is used only if it exists on disk.
			if(Directory.Exists(szOpenFilePath))
			{
				return szOpenFilePath;
			}

			// An empty InitialDirectory lets the dialog choose its own start folder.
			return "";
		}

		/// <summary>
		/// Returns a DIB handle, or 0 when loading failed or the format is unknown. nImage is
		/// passed to the TIFF loader as a short page number, and callers pass 0.
		/// </summary>
		long LoadImage(string fileName, int nImage, ref int iFilterIndex)
		{
			long hDIB=0;

			// Index 3 ("All Image Formats") and 4 ("All Files") carry no format, so it is taken
			// from the extension. The detected value is written back through ref and stored as the
			// document format.
			if(iFilterIndex > FORMAT_BMP)
			{
				iFilterIndex = SearchFileFormat(fileName);
			}

			// A format of 0 matches no case, so 0 is returned and callers report a load error.
			switch(iFilterIndex)
			{
				case FORMAT_TIF:
					// The third argument is passed as false on every call.
					hDIB = BiTiff.LoadTiffIntoDIB(fileName, (short)nImage, false);
					break;

				// BMP files go through BiDIB, so nImage is ignored for them.
				case FORMAT_BMP:
					hDIB = BiDIB.LoadDIBFromFile(fileName);
					break;
			}

			return hDIB;
		}

		public int SearchFileFormat(string fileName)
		{
			// Takes the last four characters upper-cased, so ".tif" and ".TIF" both match. ".tiff"
			// gives 0, and so does any other extension. A name shorter than four characters makes
			// Substring throw.
			string szExt = fileName.ToUpper().Substring(fileName.Length-4, 4);
			int nFormatIndex = 0;
		
			switch (szExt)
			{
				case ".TIF":
					nFormatIndex = FORMAT_TIF;
					break;
				case ".BMP":
					nFormatIndex = FORMAT_BMP;
					break;
			}
			
			// For example, "scan.bmp" gives ".BMP" and so 2, while "scan.png" gives 0, which
			// LoadImage treats as unknown.
			return nFormatIndex;
		}

		MDIDoc CreateDocument(long hDib,string szCaption)
		{
			// The frame is passed in as parent. The returned document exposes its window as
			// CurrentView, which Form1_Layout maximizes.
			MDIDoc objDoc = new MDIDoc(hDib,this,szCaption);

			return objDoc;
		}

		void SaveImage()
		{
			// Save and Save As are disabled unless a document is active (see UpdateItems), so the
			// child is expected to be present.
			MDIDocument pDocument = (MDIDocument)ActiveMdiChild;

			long		hBitmap;
			string		filename;
			int			nFormat;


			// This is the handle currently on display, so images changed by writing or noise
			// removal are what gets saved.
			hBitmap = pDocument.BIDisp.hDib;
			// The name and format saved are the ones recorded when the document was opened or last
			// saved as.
			filename =  pDocument.GetDocument().m_szFileName;
			nFormat = pDocument.GetDocument().m_iImageFormat;
		
			// The compression code depends only on colour depth: 208 for 1 bit, 202 for 8 bits,
			// 201 otherwise. The same mapping is repeated in SaveImageAs and must stay in step
			// with it.
			short sCompression=201;

			switch(nFormat)
			{
				// Format 0 marks a document never saved (see NewImage), so Save is routed to Save
				// As.
				case 0:	//New document
				{
					SaveImageAs();
					return;
				}

				case FORMAT_TIF:
				{

					// Choosing No returns before anything is deleted or written, and the dirty
					// flag stays set.
					if(MessageBox.Show("The original Tiff file will be lost.\nContinue saving?", "Barcode Sample", MessageBoxButtons.YesNo)==DialogResult.No)
					{
						return;
					}

					// Saving a TIFF into an existing file appends a page (see the prompt in
					// SaveImageAs). Deleting first leaves the file holding only this image.
					File.Delete(filename);
			
					switch(pDocument.BIDisp.ColorDepth)
					{
						case 1:
							sCompression=208;
							break;

						case 8:
							sCompression=202;
							break;

						default:
							sCompression=201;
							break;
					}

					// This writes under the document's own file name, so Save replaces the file it
					// came from.
					BiTiff.SaveDIBInTiffFormat(filename, hBitmap, sCompression, false);
					break;
				}

				case FORMAT_BMP:
				{
					// BMP saves overwrite the same file without asking.
					BiDIB.SaveDIB(filename, hBitmap);
					break;
				}

			}	//End of switch

			// Only reached after a TIFF or BMP write. The format-0 branch returns earlier, and
			// SaveImageAs updates the flag itself.
			pDocument.GetDocument().m_bDirty = false;
		}

		void SaveImageAs()
		{
			// The same active-child precondition as SaveImage applies, since Save As is enabled
			// only with a document.
			MDIDocument pDocument = (MDIDocument)ActiveMdiChild;

			long		hBitmap;
			short		sCompression=201;

			hBitmap = pDocument.BIDisp.hDib;
		
			SaveFileDialog objSaveFileDialog = new SaveFileDialog();
			// With only two entries, FilterIndex can be only 1 or 2 here.
			objSaveFileDialog.Filter = 	"TIFF Files (*.tif)|*.tif|" +
										"Bitmap Files (*.bmp)|*.bmp";
			objSaveFileDialog.CheckPathExists = true;
			// Overwrite is asked per format below. For TIFF the choice is to append rather than
			// replace, which the stock prompt cannot express.
			objSaveFileDialog.OverwritePrompt = false;//it will be prompted later

			DialogResult result = objSaveFileDialog.ShowDialog();
		
			if( result == DialogResult.OK )
			{
				// FilterIndex is 1-based and matches FORMAT_TIF and FORMAT_BMP for this filter
				// list.
				int	iFormat = objSaveFileDialog.FilterIndex;

				switch(iFormat)
				{
					case FORMAT_TIF:
					{
						// Answering No returns before anything is written or any document field
						// changes.
						if(File.Exists(objSaveFileDialog.FileName))
						{
							if(	MessageBox.Show(	"Tiff file already exists. Do you want to append the image?", 
												"Barcode Sample", 
												MessageBoxButtons.YesNo
												)==DialogResult.No)
							{
								return;
							}
						}

						switch(pDocument.BIDisp.ColorDepth)
						{
							case 1:
								sCompression=208;
								break;

							case 8:
								sCompression=202;
								break;

							default:
								sCompression=201;
								break;
						}

						// The compression code follows the same depth mapping as SaveImage; for
						// example, a 1-bit image gets 208.
						BiTiff.SaveDIBInTiffFormat(objSaveFileDialog.FileName, hBitmap, sCompression, false);
						break;
					}

					case FORMAT_BMP:
					{
						// A BMP that already exists is replaced only after Yes.
						if(File.Exists(objSaveFileDialog.FileName))
						{
							if(	MessageBox.Show(	"Bitmap file already exists. Do you want to overwrite the image?", 
												"Barcode Sample", 
												MessageBoxButtons.YesNo
												)==DialogResult.No)
							{
								return;
							}
						}

						BiDIB.SaveDIB(objSaveFileDialog.FileName, hBitmap);
						break;
					}
				}	//End of switch

				// The document now points at the new file and format, so the next Save goes
				// straight to it with no dialog. If the dialog is cancelled, none of this runs.
				pDocument.GetDocument().m_bDirty = false;
				pDocument.GetDocument().m_szFileName = objSaveFileDialog.FileName;
				pDocument.GetDocument().m_iImageFormat = objSaveFileDialog.FilterIndex;
				// The window caption follows the new file name.
				pDocument.Text = objSaveFileDialog.FileName;

			}
		}

		void ExitApp()
		{
			// Closing the frame also closes its MDI children.
			Close();
		}

		void CloseDoc()
		{
			//For the DIB to be released
			MDIDocument pDocument = (MDIDocument)ActiveMdiChild;

			// Called only from the Close menu item, which UpdateItems enables only while a child
			// is active. Passing all zeros detaches the image before the window goes away.
			pDocument.BIDisp.UpdateControl(0,0,0,0);
			// The scale mode is reset along with the detach, before the child window is closed.
			pDocument.BIDisp.ScaleMode = BIDISPLib.enumScaleMode.tifsmNoScale;
		
			//Close Frame
			pDocument.Close();
		}

		/// <summary>
		/// Everything is first disabled, then re-enabled only when an active child exists. This
		/// makes the method correct both after opening and after a failed load.
		/// </summary>
		void UpdateItems()
		{
			// The cast assumes every MDI child is an MDIDocument; a null child gives null.
			MDIDocument pDocument = (MDIDocument)ActiveMdiChild;

			menuSave.Enabled = false;
			menuSaveAs.Enabled = false;
			menuClose.Enabled = false;
			BarBtnSave.Enabled = false;
			menuBarcode.Visible = false;
			BarBtnAutoReadHorVer.Enabled = false;
			BarBtnAutoReadSkew.Enabled = false;
			BarBtnAutoPosDect.Enabled = false;
			BarBtnBarWrite.Enabled = false;

			// Enabling depends only on some child being active, not on its content.
			if(pDocument != null)
			{
				menuSave.Enabled = true;
				menuSaveAs.Enabled = true;
				menuClose.Enabled = true;
				BarBtnSave.Enabled = true;
				menuBarcode.Visible = true;
				BarBtnAutoReadHorVer.Enabled = true;
				BarBtnAutoReadSkew.Enabled = true;
				BarBtnAutoPosDect.Enabled = true;
				BarBtnBarWrite.Enabled = true;
			}
		}

		private void Form1_Layout(object sender, System.Windows.Forms.LayoutEventArgs e)
		{
			// The test image is looked for beside the executable, under a fixed name.
			string szBarImage= Application.StartupPath+"\\1D_TEST.tif";

			// Layout is raised many times; the flag limits the auto-load to the first one. It is
			// cleared before loading, so layouts caused by creating the child window do not load
			// again. If the file is absent the flag stays set and the check repeats on each
			// layout.
			if(m_bLoaded && File.Exists(szBarImage))
			{
				//Auto load barcode image file
				m_bLoaded = false;
			
				// The format is fixed to TIFF, so LoadImage skips extension detection for this
				// file.
				int iFormat=FORMAT_TIF;
				long hDIB = LoadImage(szBarImage, 0, ref iFormat);

				if(hDIB>0)
				{
					MDIDoc pDoc = CreateDocument(hDIB, szBarImage );

					pDoc.m_szFileName = szBarImage;
					pDoc.m_bDirty = false;
					pDoc.m_iImageFormat = FORMAT_TIF;
					// The auto-loaded document opens maximized, unlike documents opened from the
					// menu.
					pDoc.CurrentView.WindowState = FormWindowState.Maximized;

					Refresh();
				}
				else
				{
					MessageBox.Show("Error loading image.", "Barcode Sample", MessageBoxButtons.OK);
				}

				// Runs only inside the one-time branch, after the load attempt.
				UpdateItems();
			}
		}

		/// <summary>
		/// Toggles the same items as UpdateItems, with the state chosen by the caller instead of by
		/// ActiveMdiChild.
		/// </summary>
		public void SetItems(bool bEnbl)
		{
			// Unlike UpdateItems, this does not look at ActiveMdiChild, so the caller must pass a
			// state that matches the open documents.
			menuSave.Enabled = bEnbl;
			menuSaveAs.Enabled = bEnbl;
			menuClose.Enabled = bEnbl;
			BarBtnSave.Enabled = bEnbl;
			menuBarcode.Visible = bEnbl;
			BarBtnAutoReadHorVer.Enabled = bEnbl;
			BarBtnAutoReadSkew.Enabled = bEnbl;
			BarBtnAutoPosDect.Enabled = bEnbl;
			BarBtnBarWrite.Enabled = bEnbl;
		}

        #endregion

        #region 1D SDK function

		void DetectBarCodeOrientation()
		{
			// Reached only through the Barcoding menu, which is visible only while a child is
			// active.
			MDIDocument pDocument = (MDIDocument)ActiveMdiChild;
			
			long hDIB = pDocument.BIDisp.hDib;
			int angle=0;

			// The wait cursor covers only the blocking control calls. It is restored before any
			// message box. The four Rect properties below are overwritten with zeros, so no
			// rectangle from an earlier operation on this document carries into the orientation
			// call.
			Cursor = Cursors.WaitCursor;

			//SetBarcodeParameters
			pDocument.BiBrw1D.RectLeftTopX = 0;
			pDocument.BiBrw1D.RectLeftTopY = 0;
			pDocument.BiBrw1D.RectHorizontalSize= 0;
			pDocument.BiBrw1D.RectVerticalSize= 0;

			//DetectBarCodeOrientation
			int iErrorCode = pDocument.BiBrw1D.GetBarCodeOrientation(hDIB);
			// The angle is read regardless of the result and shown only when iErrorCode is 0.
			angle = pDocument.BiBrw1D.GetAngle();

			Cursor = Cursors.Default;

			// Zero is success. Any other code shows the warning without the angle.
			if (iErrorCode == 0)
			{
				MessageBox.Show(	"This function detects the orientation of only one barcode.\nIf there are more than 1 barcodes available on the image,\nuse Detect and Decode All Barcodes.\nDetected Angle: " + Convert.ToString(angle),
								"Barcode Sample",
								MessageBoxButtons.OK,
								MessageBoxIcon.Information);
			}
			else
			{
				MessageBox.Show("Cannot detect barcode orientation, or an error occured!", "Barcode Sample", MessageBoxButtons.OK, MessageBoxIcon.Warning);
			}
		}

		void ReadAutoHorVer()
		{
			MDIDocument pDocument = (MDIDocument)ActiveMdiChild;
			
			long hDIB = pDocument.BIDisp.hDib;
			string barCodeType="", barcodeValue="";
			// The dialog gets the image size. It returns the chosen area as corners rLeft, rTop,
			// rRight and rBottom, plus a direction.
			FormBarHVReading objFormBarHVReading = new FormBarHVReading(pDocument.BIDisp.ImageWidth, pDocument.BIDisp.ImageHeight);

			if (objFormBarHVReading.ShowDialog() == DialogResult.OK)
			{
				// Nothing is sent to the control unless the dialog returned OK.
				Cursor = Cursors.WaitCursor;
				
				//Set parameters
				switch (objFormBarHVReading.SelectedDirection)
				{
					// The dialog numbers directions 1 to 4 and the control 0 to 3. Any other value
					// leaves the direction from the previous read on this document's control.
					case 1:
						pDocument.BiBrw1D.BarcodeDirection = 0;
						break;
					case 2:
						pDocument.BiBrw1D.BarcodeDirection = 1;
						break;
					case 3:
						pDocument.BiBrw1D.BarcodeDirection = 2;
						break;
					case 4:
						pDocument.BiBrw1D.BarcodeDirection = 3;
						break;
					default:
						break;
				}
				// The rectangle is set after the direction and before the read, so the read uses
				// both.
				pDocument.BiBrw1D.RectLeftTopX = (short)objFormBarHVReading.rLeft; 	
				pDocument.BiBrw1D.RectLeftTopY = (short)objFormBarHVReading.rTop; 
				// Corners are inclusive, hence +1; left 10 and right 109 give width 100. The short
				// cast truncates values above 32767.
				pDocument.BiBrw1D.RectHorizontalSize= (short)(objFormBarHVReading.rRight - objFormBarHVReading.rLeft + 1); 
				pDocument.BiBrw1D.RectVerticalSize= (short)(objFormBarHVReading.rBottom - objFormBarHVReading.rTop + 1); 

				//Auto barcode decoding
				float score=0;
				// Type, value and score are read even on failure but only shown when the code is
				// 0.
				int iErrorCode = pDocument.BiBrw1D.AutomaticReadHorVerBarCode(hDIB);
				// The automatic read reports its result through GetCoding and GetBarcodeValue. The
				// fixed-symbology reads use GetBuffer instead.
				barCodeType = pDocument.BiBrw1D.GetCoding();
				barcodeValue = pDocument.BiBrw1D.GetBarcodeValue();
				score = pDocument.BiBrw1D.GetScore();

				Cursor = Cursors.Default;

				if (iErrorCode == 0)
				{
					// Score is kept to two decimals as a percentage. For example, 0.87654 × 10000
					// = 8765.4 rounds to 8765, and / 100 gives 87.65.
					score = Convert.ToSingle(Convert.ToInt32(score*10000)/100.0);

					MessageBox.Show("Decoded barcode type : " + barCodeType + "\nDecoded barcode value: " + barcodeValue + "\nScore: " + Convert.ToString(score),
						"Barcode Sample",
						MessageBoxButtons.OK,
						MessageBoxIcon.Information);
				}
				else
				{
					MessageBox.Show("Cannot detect barcode type, or an error occured!", "Barcode Sample", MessageBoxButtons.OK, MessageBoxIcon.Error);
				}
			}
		}

		void ReadAutoSkewed()
		{
			MDIDocument pDocument = (MDIDocument)ActiveMdiChild;
			
			long hDIB = pDocument.BIDisp.hDib;
			// Skewed reading uses its own dialog, which returns no direction.
			FormBarSkewReading objFormBarSkewReading = new FormBarSkewReading(pDocument.BIDisp.ImageWidth,pDocument.BIDisp.ImageHeight);
			string barCodeType="";
			string barcodeValue="";

			if (objFormBarSkewReading.ShowDialog() == DialogResult.OK)
			{
				Cursor = Cursors.WaitCursor;

				// No BarcodeDirection is set here, so the control keeps whatever value an earlier
				// read gave it.
				pDocument.BiBrw1D.RectLeftTopX = (short)objFormBarSkewReading.rLeft;
				pDocument.BiBrw1D.RectLeftTopY = (short)objFormBarSkewReading.rTop;
				pDocument.BiBrw1D.RectHorizontalSize= (short)(objFormBarSkewReading.rRight - objFormBarSkewReading.rLeft + 1);
				pDocument.BiBrw1D.RectVerticalSize= (short)(objFormBarSkewReading.rBottom - objFormBarSkewReading.rTop + 1);

				float score = 0;
				int Angle = 0;

				// Besides type, value and score, the skewed read also reports an angle through
				// GetAngle.
				int iErrorCode = pDocument.BiBrw1D.AutomaticReadSkewedBarCode(hDIB);
				barCodeType = pDocument.BiBrw1D.GetCoding();
				barcodeValue = pDocument.BiBrw1D.GetBarcodeValue();
				score = pDocument.BiBrw1D.GetScore();
				Angle = pDocument.BiBrw1D.GetAngle();

				Cursor = Cursors.Default;

				// The score is rounded as in ReadAutoHorVer; for example, 0.5 becomes 5000 and
				// then 50.
				if (iErrorCode == 0)
				{
					score = Convert.ToSingle(Convert.ToInt32(score*10000)/100.0);
					
					MessageBox.Show("Decoded barcode type : " + barCodeType + "\nDecoded barcode value: " + barcodeValue + "\nDetected Angle: " + Convert.ToString(Angle) + "\nScore: " + Convert.ToString(score),
						"Barcode Sample",
						MessageBoxButtons.OK,
						MessageBoxIcon.Information);
				}
				else
				{
					MessageBox.Show("Cannot detect barcode type, or an error occured!", "Barcode Sample", MessageBoxButtons.OK, MessageBoxIcon.Error);
				}
			}
		}

		//Read 1 barcode on horizontal\vertical orientation
		private void menuBRHVCodabar_Click(object sender, System.EventArgs e)
		{
			// Each handler passes only a Coding number. The skewed handlers further down use the
			// same numbers.
			ReadHorVerBarCode(1);
		}
		private void menuBRHVCode11_Click(object sender, System.EventArgs e)
		{
			ReadHorVerBarCode(2);
		}
		private void menuBRHVCode39_Click(object sender, System.EventArgs e)
		{
			ReadHorVerBarCode(4);
		}
		private void menuBRHVCode128_Click(object sender, System.EventArgs e)
		{
			ReadHorVerBarCode(3);
		}
		private void menuBRHVEAN8_Click(object sender, System.EventArgs e)
		{
			ReadHorVerBarCode(5);
		}
		private void menuBRHVEAN13_Click(object sender, System.EventArgs e)
		{
			ReadHorVerBarCode(6);
		}
		private void menuBRHVIndustrial_Click(object sender, System.EventArgs e)
		{
			ReadHorVerBarCode(7);
		}
		private void menuBRHVInterleaved_Click(object sender, System.EventArgs e)
		{
			ReadHorVerBarCode(8);
		}
		private void menuBRHVMatrix_Click(object sender, System.EventArgs e)
		{
			ReadHorVerBarCode(9);
		}
		private void menuBRHVPlessey_Click(object sender, System.EventArgs e)
		{
			ReadHorVerBarCode(10);
		}
		private void menuBRHVUPCA_Click(object sender, System.EventArgs e)
		{
			ReadHorVerBarCode(11);
		}
		private void menuBRHVUPCE_Click(object sender, System.EventArgs e)
		{
			ReadHorVerBarCode(12);
		}
		/// <summary>
		/// Coding 1 to 12 selects the symbology, and the two switches below must agree. Note that
		/// Code128 is 3 and Code39 is 4, which the menu handlers follow.
		/// </summary>
		void ReadHorVerBarCode(short Coding)
		{
			MDIDocument pDocument = (MDIDocument)ActiveMdiChild;
			
			long hDIB = pDocument.BIDisp.hDib;
			string barcodeBuffer="";
			// The dialog's caption is extended below with the symbology name before it is shown.
			FormBarHVReading objFormBarHVReading = new FormBarHVReading(pDocument.BIDisp.ImageWidth, pDocument.BIDisp.ImageHeight);

			// Values outside 1 to 12 return before any dialog is shown.
			if (Coding>12 || Coding<1) return;
			// For example, Coding 5 turns the caption into the dialog's own text followed by " -
			// EAN-8".
			switch (Coding)
			{
				case 1:
					objFormBarHVReading.Text = objFormBarHVReading.Text + " - Codabar";
					break;
				case 2:
					objFormBarHVReading.Text = objFormBarHVReading.Text + " - Code11";
					break;
				case 3:
					objFormBarHVReading.Text = objFormBarHVReading.Text + " - Code128";
					break;
				case 4:
					objFormBarHVReading.Text = objFormBarHVReading.Text + " - Code 3 of 9";
					break;
				case 5:
					objFormBarHVReading.Text = objFormBarHVReading.Text + " - EAN-8";
					break;
				case 6:
					objFormBarHVReading.Text = objFormBarHVReading.Text + " - EAN-13";
					break;
				case 7:
					objFormBarHVReading.Text = objFormBarHVReading.Text + " - Industrial 2 from 5";
					break;
				case 8:
					objFormBarHVReading.Text = objFormBarHVReading.Text + " - Interleaved 2 from 5";
					break;
				case 9:
					objFormBarHVReading.Text = objFormBarHVReading.Text + " - Matrix 2 from 5";
					break;
				case 10:
					objFormBarHVReading.Text = objFormBarHVReading.Text + " - Plessey";
					break;
				case 11:
					objFormBarHVReading.Text = objFormBarHVReading.Text + " - UPC-A";
					break;
				case 12:
					objFormBarHVReading.Text = objFormBarHVReading.Text + " - UPC-E";
					break;
			}

			// Cancel leaves the control untouched.
			if (objFormBarHVReading.ShowDialog() == DialogResult.OK)
			{
				Cursor = Cursors.WaitCursor;

				//Set parameters
				switch (objFormBarHVReading.SelectedDirection)
				{
					case 1:
						pDocument.BiBrw1D.BarcodeDirection = 0;
						break;
					case 2:
						pDocument.BiBrw1D.BarcodeDirection = 1;
						break;
					case 3:
						pDocument.BiBrw1D.BarcodeDirection = 2;
						break;
					case 4:
						pDocument.BiBrw1D.BarcodeDirection = 3;
						break;
					default:
						break;
				}

				// This uses the same inclusive-corner arithmetic and short casts as
				// ReadAutoHorVer.
				pDocument.BiBrw1D.RectLeftTopX = (short)objFormBarHVReading.rLeft; 	
				pDocument.BiBrw1D.RectLeftTopY = (short)objFormBarHVReading.rTop; 
				pDocument.BiBrw1D.RectHorizontalSize= (short)(objFormBarHVReading.rRight - objFormBarHVReading.rLeft + 1); 
				pDocument.BiBrw1D.RectVerticalSize= (short)(objFormBarHVReading.rBottom - objFormBarHVReading.rTop + 1); 

				// Every Coding from 1 to 12 reaches a case below, so the initial 0 is always
				// replaced by the read's own result.
				int iErrorCode = 0;
				float score = 0;

				// Each case calls a different read method, then collects the result the same way
				// through GetBuffer and GetScore.
				switch (Coding)
				{
					case 1:
						iErrorCode = pDocument.BiBrw1D.ReadHorVerCodabarBarCode(hDIB);
						barcodeBuffer = pDocument.BiBrw1D.GetBuffer();
						score = pDocument.BiBrw1D.GetScore();
						break;
					case 2:
						iErrorCode = pDocument.BiBrw1D.ReadHorVerCode11BarCode(hDIB);
						barcodeBuffer = pDocument.BiBrw1D.GetBuffer();
						score = pDocument.BiBrw1D.GetScore();
						break;
					case 3:
						iErrorCode = pDocument.BiBrw1D.ReadHorVerCode128BarCode(hDIB);
						barcodeBuffer = pDocument.BiBrw1D.GetBuffer();
						score = pDocument.BiBrw1D.GetScore();
						break;
					case 4:
						iErrorCode = pDocument.BiBrw1D.ReadHorVerCode39BarCode(hDIB);
						barcodeBuffer = pDocument.BiBrw1D.GetBuffer();
						score = pDocument.BiBrw1D.GetScore();
						break;
					case 5:
						iErrorCode = pDocument.BiBrw1D.ReadHorVerEAN8BarCode(hDIB);
						barcodeBuffer = pDocument.BiBrw1D.GetBuffer();
						score = pDocument.BiBrw1D.GetScore();
						break;
					case 6:
						iErrorCode = pDocument.BiBrw1D.ReadHorVerEAN13BarCode(hDIB);
						barcodeBuffer = pDocument.BiBrw1D.GetBuffer();
						score = pDocument.BiBrw1D.GetScore();
						break;
					case 7:
						iErrorCode = pDocument.BiBrw1D.ReadHorVerIndustrial25BarCode(hDIB);
						barcodeBuffer = pDocument.BiBrw1D.GetBuffer();
						score = pDocument.BiBrw1D.GetScore();
						break;
					case 8:
						iErrorCode = pDocument.BiBrw1D.ReadHorVerInterleaved25BarCode(hDIB);
						barcodeBuffer = pDocument.BiBrw1D.GetBuffer();
						score = pDocument.BiBrw1D.GetScore();
						break;
					case 9:
						iErrorCode = pDocument.BiBrw1D.ReadHorVerMatrix25BarCode(hDIB);
						barcodeBuffer = pDocument.BiBrw1D.GetBuffer();
						score = pDocument.BiBrw1D.GetScore();
						break;
					case 10:
						iErrorCode = pDocument.BiBrw1D.ReadHorVerPlesseyBarCode(hDIB);
						barcodeBuffer = pDocument.BiBrw1D.GetBuffer();
						score = pDocument.BiBrw1D.GetScore();
						break;
					case 11:
						iErrorCode = pDocument.BiBrw1D.ReadHorVerUPCABarCode(hDIB);
						barcodeBuffer = pDocument.BiBrw1D.GetBuffer();
						score = pDocument.BiBrw1D.GetScore();
						break;
					case 12:
						iErrorCode = pDocument.BiBrw1D.ReadHorVerUPCEBarCode(hDIB);
						barcodeBuffer = pDocument.BiBrw1D.GetBuffer();
						score = pDocument.BiBrw1D.GetScore();
						break;
				}

				Cursor = Cursors.Default;

				// A nonzero code shows the generic error and none of the values read.
				if (iErrorCode == 0)
				{
					score = Convert.ToSingle(Convert.ToInt32(score*10000)/100.0);

					MessageBox.Show("Decoded barcode value : " + barcodeBuffer + 
							"\nScore: " + Convert.ToString(score),
					
						"Barcode Sample",
						MessageBoxButtons.OK,
						MessageBoxIcon.Information);
				}
				else
				{
					MessageBox.Show("Cannot detect barcode type, or an error occured!", "Barcode Sample", 
						MessageBoxButtons.OK, 
						MessageBoxIcon.Error);
				}
			}
		}

		//Read 1 barcode on skewed orientation
		private void menuBRSCodabar_Click(object sender, System.EventArgs e)
		{
			// These follow the same 1 to 12 numbering as the horizontal/vertical handlers.
			ReadSkewedBar(1);
		}
		private void menuBRSCode11_Click(object sender, System.EventArgs e)
		{
			ReadSkewedBar(2);
		}
		private void menuBRSCode128_Click(object sender, System.EventArgs e)
		{
			ReadSkewedBar(3);
		}
		private void menuBRSCode39_Click(object sender, System.EventArgs e)
		{
			ReadSkewedBar(4);
		}
		private void menuBRSEAN8_Click(object sender, System.EventArgs e)
		{
			ReadSkewedBar(5);
		}
		private void menuBRSEAN13_Click(object sender, System.EventArgs e)
		{
			ReadSkewedBar(6);
		}
		private void menuBRSIndustrial_Click(object sender, System.EventArgs e)
		{
			ReadSkewedBar(7);
		}
		private void menuBRSInterleaved_Click(object sender, System.EventArgs e)
		{
			ReadSkewedBar(8);
		}
		private void menuBRSMatrix_Click(object sender, System.EventArgs e)
		{
			ReadSkewedBar(9);
		}
		private void menuBRSPlessey_Click(object sender, System.EventArgs e)
		{
			ReadSkewedBar(10);
		}
		private void menuBRSUPCA_Click(object sender, System.EventArgs e)
		{
			ReadSkewedBar(11);
		}
		private void menuBRSUPCE_Click(object sender, System.EventArgs e)
		{
			ReadSkewedBar(12);
		}
		/// <summary>
		/// Same Coding numbering as ReadHorVerBarCode. Skewed reading takes no direction, and the
		/// angle is reported as well.
		/// </summary>
		void ReadSkewedBar(short Coding)
		{
			MDIDocument pDocument = (MDIDocument)ActiveMdiChild;
			
			long hDIB = pDocument.BIDisp.hDib;
			string barcodeBuffer="";
			// The dialog gets the image size and returns the corner coordinates used below.
			FormBarSkewReading objFormBarSkewReading = new FormBarSkewReading(pDocument.BIDisp.ImageWidth, pDocument.BIDisp.ImageHeight);

			// Values outside 1 to 12 return before the dialog is shown.
			if (Coding>12 || Coding<1) return;
			switch (Coding)
			{
				case 1:
					objFormBarSkewReading.Text = objFormBarSkewReading.Text + " - Codabar";
					break;
				case 2:
					objFormBarSkewReading.Text = objFormBarSkewReading.Text + " - Code11";
					break;
				case 3:
					objFormBarSkewReading.Text = objFormBarSkewReading.Text + " - Code128";
					break;
				case 4:
					objFormBarSkewReading.Text = objFormBarSkewReading.Text + " - Code 3 of 9";
					break;
				case 5:
					objFormBarSkewReading.Text = objFormBarSkewReading.Text + " - EAN-8";
					break;
				case 6:
					objFormBarSkewReading.Text = objFormBarSkewReading.Text + " - EAN-13";
					break;
				case 7:
					objFormBarSkewReading.Text = objFormBarSkewReading.Text + " - Industrial 2 from 5";
					break;
				case 8:
					objFormBarSkewReading.Text = objFormBarSkewReading.Text + " - Interleaved 2 from 5";
					break;
				case 9:
					objFormBarSkewReading.Text = objFormBarSkewReading.Text + " - Matrix 2 from 5";
					break;
				case 10:
					objFormBarSkewReading.Text = objFormBarSkewReading.Text + " - Plessey";
					break;
				case 11:
					objFormBarSkewReading.Text = objFormBarSkewReading.Text + " - UPC-A";
					break;
				case 12:
					objFormBarSkewReading.Text = objFormBarSkewReading.Text + " - UPC-E";
					break;
			}

			// Nothing reaches the control unless the dialog returned OK.
			if (objFormBarSkewReading.ShowDialog() == DialogResult.OK)
			{
				Cursor = Cursors.WaitCursor;

				// The rectangle is set as inclusive corners with +1, as in the other read paths.
				// No direction is set.
				pDocument.BiBrw1D.RectLeftTopX = (short)objFormBarSkewReading.rLeft;
				pDocument.BiBrw1D.RectLeftTopY = (short)objFormBarSkewReading.rTop;
				pDocument.BiBrw1D.RectHorizontalSize= (short)(objFormBarSkewReading.rRight - objFormBarSkewReading.rLeft + 1);
				pDocument.BiBrw1D.RectVerticalSize= (short)(objFormBarSkewReading.rBottom - objFormBarSkewReading.rTop + 1);

				float score = 0;
				int Angle = 0;
				int iErrorCode = 0;

				// Every case reads the buffer, angle and score in the same order right after its
				// read call.
				switch (Coding)
				{
					case 1:
						iErrorCode = pDocument.BiBrw1D.ReadSkewedCodabarBarCode(hDIB);
						barcodeBuffer = pDocument.BiBrw1D.GetBuffer();
						Angle = pDocument.BiBrw1D.GetAngle();
						score = pDocument.BiBrw1D.GetScore();
						break;
					case 2:
						iErrorCode = pDocument.BiBrw1D.ReadSkewedCode11BarCode(hDIB);
						barcodeBuffer = pDocument.BiBrw1D.GetBuffer();
						Angle = pDocument.BiBrw1D.GetAngle();
						score = pDocument.BiBrw1D.GetScore();
						break;
					case 3:
						iErrorCode = pDocument.BiBrw1D.ReadSkewedCode128BarCode(hDIB);
						barcodeBuffer = pDocument.BiBrw1D.GetBuffer();
						Angle = pDocument.BiBrw1D.GetAngle();
						score = pDocument.BiBrw1D.GetScore();
						break;
					case 4:
						iErrorCode = pDocument.BiBrw1D.ReadSkewedCode39BarCode(hDIB);
						barcodeBuffer = pDocument.BiBrw1D.GetBuffer();
						Angle = pDocument.BiBrw1D.GetAngle();
						score = pDocument.BiBrw1D.GetScore();
						break;
					case 5:
						iErrorCode = pDocument.BiBrw1D.ReadSkewedEAN8BarCode(hDIB);
						barcodeBuffer = pDocument.BiBrw1D.GetBuffer();
						Angle = pDocument.BiBrw1D.GetAngle();
						score = pDocument.BiBrw1D.GetScore();
						break;
					case 6:
						iErrorCode = pDocument.BiBrw1D.ReadSkewedEAN13BarCode(hDIB);
						barcodeBuffer = pDocument.BiBrw1D.GetBuffer();
						Angle = pDocument.BiBrw1D.GetAngle();
						score = pDocument.BiBrw1D.GetScore();
						break;
					case 7:
						iErrorCode = pDocument.BiBrw1D.ReadSkewedIndustrial25BarCode(hDIB);
						barcodeBuffer = pDocument.BiBrw1D.GetBuffer();
						Angle = pDocument.BiBrw1D.GetAngle();
						score = pDocument.BiBrw1D.GetScore();
						break;
					case 8:
						iErrorCode = pDocument.BiBrw1D.ReadSkewedInterleaved25BarCode(hDIB);
						barcodeBuffer = pDocument.BiBrw1D.GetBuffer();
						Angle = pDocument.BiBrw1D.GetAngle();
						score = pDocument.BiBrw1D.GetScore();
						break;
					case 9:
						iErrorCode = pDocument.BiBrw1D.ReadSkewedMatrix25BarCode(hDIB);
						barcodeBuffer = pDocument.BiBrw1D.GetBuffer();
						Angle = pDocument.BiBrw1D.GetAngle();
						score = pDocument.BiBrw1D.GetScore();
						break;
					case 10:
						iErrorCode = pDocument.BiBrw1D.ReadSkewedPlesseyBarCode(hDIB);
						barcodeBuffer = pDocument.BiBrw1D.GetBuffer();
						Angle = pDocument.BiBrw1D.GetAngle();
						score = pDocument.BiBrw1D.GetScore();
						break;
					case 11:
						iErrorCode = pDocument.BiBrw1D.ReadSkewedUPCABarCode(hDIB);
						barcodeBuffer = pDocument.BiBrw1D.GetBuffer();
						Angle = pDocument.BiBrw1D.GetAngle();
						score = pDocument.BiBrw1D.GetScore();
						break;
					case 12:
						iErrorCode = pDocument.BiBrw1D.ReadSkewedUPCEBarCode(hDIB);
						barcodeBuffer = pDocument.BiBrw1D.GetBuffer();
						Angle = pDocument.BiBrw1D.GetAngle();
						score = pDocument.BiBrw1D.GetScore();
						break;
				}

				Cursor = Cursors.Default;

				// On success the score is rounded to two decimals as elsewhere and shown with the
				// angle.
				if (iErrorCode == 0)
				{
					score = Convert.ToSingle(Convert.ToInt32(score*10000)/100.0);
					
					MessageBox.Show("Decoded barcode value : " + barcodeBuffer + 
						"\nDetected Angle: " + Convert.ToString(Angle) + 
						"\nScore: " + Convert.ToString(score),
					
						"Barcode Sample",
						MessageBoxButtons.OK,
						MessageBoxIcon.Information);
				}
				else
				{
					MessageBox.Show("Cannot detect barcode type, or an error occured!", "Barcode Sample", 
						MessageBoxButtons.OK, 
						MessageBoxIcon.Error);
				}
			}
		}

		//Detect largest empty rectangle
		void DetectLargestRect()
		{
			// Unlike the other operations, this one shows no dialog and sets no Rect properties.
			// The control keeps whatever rectangle the last operation on this document left.
			MDIDocument pDocument = (MDIDocument)ActiveMdiChild;
			
			long hDIB = pDocument.BIDisp.hDib;
			short left,bottom,top,right;
			left=bottom=top=right=0;

			// The wait cursor covers the search call below and the four corner getters.
			Cursor = Cursors.WaitCursor;

			//Detect largest rectangle
			int iErrorCode = pDocument.BiBrw1D.GetLargestWhiteRectangle(hDIB, 0,0,0);
			// The corners come back through the same getters used for detected barcode regions.
			left=pDocument.BiBrw1D.GetLeftTopX();
			top=pDocument.BiBrw1D.GetLeftTopY();
			right=pDocument.BiBrw1D.GetRightBottomX();
			bottom=pDocument.BiBrw1D.GetRightBottomY();

			Cursor = Cursors.Default;

			 // The corners are shown only when the call returned 0.
			 if (iErrorCode == 0)
			{
				MessageBox.Show("Detected Largest Rectangle:" +
								"\nLeft/Top X coordinate: " + Convert.ToString(left) + 
								"\nLeft/Top Y coordinate: " + Convert.ToString(top) +
								"\nRight/Bottom X coordinate: " + Convert.ToString(right) + 
								"\nRight/Bottom Y coordinate: " + Convert.ToString(bottom),
								"Barcode Sample",
								MessageBoxButtons.OK,
								MessageBoxIcon.Information);
			}
			else
			{
				MessageBox.Show("Cannot detect barcode type, or an error occured!", "Barcode Sample", MessageBoxButtons.OK, MessageBoxIcon.Error);
			}
		}

		//Detect barcode position and read all barcodes
		void DetectBarposition()
		{
			// Reached from the Barcoding menu or the toolbar, both enabled only while a child is
			// active.
			MDIDocument pDocument = (MDIDocument)ActiveMdiChild;
			
			long hDIB = pDocument.BIDisp.hDib;
			int i,decodedBarCodeNum;
			i=decodedBarCodeNum=0;
			// Holds the handle of the position structure from DetectBarCodePositions. Zero means
			// detection failed.
			int barCodePositionStruct = 0;
			bool barCodePositionStructValue;
			short orientation=0;
			short left,top,right,bottom,barCodeNum,barNoPerBarCode;
			left = top = right = bottom = barCodeNum = barNoPerBarCode = 0;
			int iErrorCode;

			string barCodeType="", barcodeValue="";

			// The dialog returns the search area plus the tuning values for detection.
			FormBarDetect objFormBarDetect = new FormBarDetect(pDocument.BIDisp.ImageWidth,pDocument.BIDisp.ImageHeight);
		
			if (objFormBarDetect.ShowDialog() == DialogResult.OK)
			{
				Cursor = Cursors.WaitCursor;

				// The search area is set before DetectBarCodePositions is called with the dialog's
				// tuning values. MinSideRatio and MaxDistanceRatio are divided by 10 on the way
				// in, and the other values pass unchanged.
				pDocument.BiBrw1D.RectLeftTopX = (short)objFormBarDetect.rLeft;
				pDocument.BiBrw1D.RectLeftTopY = (short)objFormBarDetect.rTop;
				pDocument.BiBrw1D.RectHorizontalSize= (short)(objFormBarDetect.rRight - objFormBarDetect.rLeft + 1);
				pDocument.BiBrw1D.RectVerticalSize= (short)(objFormBarDetect.rBottom - objFormBarDetect.rTop + 1);

				//We should try to detect to get valid results. 
				//Bizare parameters may not give valid results!
				barCodePositionStruct = pDocument.BiBrw1D.DetectBarCodePositions(	
					hDIB, 
					objFormBarDetect.DilationSize, 
					objFormBarDetect.MinBarNum, 
					objFormBarDetect.MinSideRatio/10, 
					objFormBarDetect.MaxDistanceRatio/10, 
					objFormBarDetect.EnlargePercent,
					objFormBarDetect.MaxAngleDiff);

				// Count of candidate regions; each one is checked individually below.
				barCodeNum = pDocument.BiBrw1D.GetBarCodeNum();
				// The returned code is not kept. Success is judged only by the structure handle
				// below.
				pDocument.BiBrw1D.GetErrCode();

				Cursor = Cursors.Default;

				// A zero structure handle means detection failed. barCodeNum is not trusted in
				// that case.
				if (barCodePositionStruct == 0)
				{
					MessageBox.Show("Cannot detect barcode type, or an error occured!", "Barcode Sample", MessageBoxButtons.OK, MessageBoxIcon.Error);
					return;
				}

				// Counts regions whose decode returned nonzero in the first pass.
				int skippedBarCodeNum=0;
				// First pass only counts the regions that fail to decode. The "k/n" total in each
				// later message needs that count before the first message is shown. Each region is
				// therefore decoded twice.
				for (i=0;i<barCodeNum;i++)
				{
					// GetBarCodePositionStructValues loads region i into the control, so the
					// corner getters that follow read that region. A false result leaves the
					// region uncounted in both the skipped and decoded totals.
					barCodePositionStructValue = pDocument.BiBrw1D.GetBarCodePositionStructValues(barCodePositionStruct, (short)i);
					left = pDocument.BiBrw1D.GetLeftTopX();
					top = pDocument.BiBrw1D.GetLeftTopY();
					right = pDocument.BiBrw1D.GetRightBottomX();
					bottom = pDocument.BiBrw1D.GetRightBottomY();

					if (barCodePositionStructValue)
					{
						// Each region overwrites the rectangle properties. The search area chosen
						// in the dialog is not kept on the control after this loop.
						pDocument.BiBrw1D.RectLeftTopX = left;
						pDocument.BiBrw1D.RectLeftTopY = top;
						pDocument.BiBrw1D.RectHorizontalSize= (short)(right - left + 1);
						pDocument.BiBrw1D.RectVerticalSize= (short)(bottom - top + 1);

						//Auto barcode decoding
						iErrorCode = pDocument.BiBrw1D.AutomaticReadSkewedBarCode(hDIB);
						
						if (iErrorCode != 0)
						{
							skippedBarCodeNum++;
							continue;
						}
					}
				}

				// For example, with 3 regions and 1 decode failure, this shows 2, and the later
				// messages read "1/2" and "2/2".
				MessageBox.Show("Number of Detected BarCodes : " + Convert.ToString(barCodeNum-skippedBarCodeNum),
								"Barcode Sample",
								MessageBoxButtons.OK,
								MessageBoxIcon.Information);

				// The second pass decodes each region again and shows one message per success,
				// numbered from 1.
				decodedBarCodeNum=0;
				for (i=0;i<barCodeNum;i++)
				{
					// The orientation and bar count are read in the lines below along with the
					// corners for the same region.
					barCodePositionStructValue = pDocument.BiBrw1D.GetBarCodePositionStructValues(barCodePositionStruct, (short)i);
					left = pDocument.BiBrw1D.GetLeftTopX();
					top = pDocument.BiBrw1D.GetLeftTopY();
					right = pDocument.BiBrw1D.GetRightBottomX();
					bottom = pDocument.BiBrw1D.GetRightBottomY();
					orientation = (short)pDocument.BiBrw1D.GetOrientation();
					barNoPerBarCode = pDocument.BiBrw1D.GetBarNumber();

					if (barCodePositionStructValue)
					{
						pDocument.BiBrw1D.RectLeftTopX = left;
						pDocument.BiBrw1D.RectLeftTopY = top;
						pDocument.BiBrw1D.RectHorizontalSize= (short)(right - left + 1);
						pDocument.BiBrw1D.RectVerticalSize= (short)(bottom - top + 1);

						//Auto barcode decoding
						float score=0;
						int Angle=0;
						// This is the same decode as the first pass, on the same rectangle, so it
						// normally gives the same outcome.
						iErrorCode = pDocument.BiBrw1D.AutomaticReadSkewedBarCode(hDIB);
						
						if (iErrorCode == 0)
						{
							barCodeType = pDocument.BiBrw1D.GetCoding();
							barcodeValue = pDocument.BiBrw1D.GetBarcodeValue();
							score = pDocument.BiBrw1D.GetScore();
							Angle = pDocument.BiBrw1D.GetAngle();
							score = Convert.ToSingle(Convert.ToInt32(score*10000)/100.0);

							// The rectangle shown is the region's own corners. The orientation
							// line shows the angle from the read.
							MessageBox.Show(
								"1D Symbol  " + Convert.ToString(decodedBarCodeNum+1) + "/" + Convert.ToString(barCodeNum-skippedBarCodeNum) + ".:" +
								"\nDecoded barcode type: " + barCodeType + 
								"\nDecoded barcode value: " + barcodeValue + 
								"\nDetected orientation: " + Convert.ToString(Angle) + 
								"\nDetected rectangle:" + 
								"\nLeft: " + Convert.ToString(left) + ", Top: " + Convert.ToString(top) + ", Right: " + Convert.ToString(right) + ", Bottom: " + Convert.ToString(bottom) + 
								"\nScore: " + Convert.ToString(score)
								,
								"Barcode Sample",
								MessageBoxButtons.OK,
								MessageBoxIcon.Information);

							// Only successful decodes advance the number shown in the next
							// message.
							decodedBarCodeNum++;
						}
					}
				}
				// Freed only after both passes, because both index into the structure. The early
				// return on a zero handle skips this, as there is nothing to free.
				pDocument.BiBrw1D.FreeBarCodePositionStruct(barCodePositionStruct);
			}
		}

		//Write BarCode to Rectangle
		void WriteBarCode()
		{
			// Reached from the menu or toolbar, both enabled only while a child is active.
			MDIDocument pDocument = (MDIDocument)ActiveMdiChild;
			
			long hDIB = pDocument.BIDisp.hDib;
			short errorCode=0;

			// The dialog gets the image size and returns the rectangle, direction, coding, text
			// and drawing options.
			FormBarCodeWriting objFormBarCodeWriting = new FormBarCodeWriting(pDocument.BIDisp.ImageWidth,pDocument.BIDisp.ImageHeight);
			// The frame is handed to the dialog before it is shown.
			objFormBarCodeWriting.pparent = this;

			if (objFormBarCodeWriting.ShowDialog() == DialogResult.OK)
			{
				Cursor = Cursors.WaitCursor;

				//Set parameters
				pDocument.BiBrw1D.RectLeftTopX = (short)objFormBarCodeWriting.rLeft;
				// The control's rectangle and settings are set before the write call that follows.
				pDocument.BiBrw1D.RectLeftTopY = (short)objFormBarCodeWriting.rTop;
				// rRight and rBottom go in unchanged as the horizontal and vertical sizes. The
				// reading paths instead derive sizes from two corners with +1.
				pDocument.BiBrw1D.RectHorizontalSize= (short)objFormBarCodeWriting.rRight;
				pDocument.BiBrw1D.RectVerticalSize= (short)objFormBarCodeWriting.rBottom;
				// Direction and coding go to the control as the dialog gives them, with no
				// remapping.
				pDocument.BiBrw1D.BarcodeDirection=objFormBarCodeWriting.Direction;
				// The coding number goes to BarcodeStandard unchanged.
				pDocument.BiBrw1D.BarcodeStandard=objFormBarCodeWriting.Coding;

				//Write Barcode to Rectangle
				long iErrorCode = pDocument.BiBrw1D.WriteBarCodeToRectangle(hDIB, objFormBarCodeWriting.BarcodeStr, objFormBarCodeWriting.BarWidth, objFormBarCodeWriting.SpaceWidth, objFormBarCodeWriting.Ratio, objFormBarCodeWriting.EmptySize, objFormBarCodeWriting.bOpacity, objFormBarCodeWriting.bShowText);
				// The write call's return value is attached below as the new hDib on success, so
				// it is a DIB handle. Success itself is judged by GetErrCode.
				errorCode = pDocument.BiBrw1D.GetErrCode();

				Cursor = Cursors.Default;

				// Only BARCODE_NO_ERROR changes the document. Every other code leaves the
				// displayed image as it was.
				switch (errorCode)
				{
					case (short)BIBRW1DLib.enumBarCodeErrors.BARCODE_NO_ERROR:
						//Remove previous DIB and attach the DIB from BarCode writer
						pDocument.BIDisp.DropDIB(pDocument.BIDisp.hDib);

						// The old handle is dropped from the display first, then the returned
						// image is attached.
						pDocument.BIDisp.hDib = iErrorCode;
	
						// Marking the document dirty means a later Save writes the image that now
						// carries the barcode.
						pDocument.GetDocument().m_bDirty = true;//For DIB saving
						break;

					case (short)BIBRW1DLib.enumBarCodeErrors.BARCODE_PARAMETER_ERROR:
						MessageBox.Show("Invalid parameters!", "Barcode Sample", MessageBoxButtons.OK, MessageBoxIcon.Error);
						break;

					case (short)BIBRW1DLib.enumBarCodeErrors.BARCODE_MEMORY_ERROR:
						MessageBox.Show("Memory error!", "Barcode Sample", MessageBoxButtons.OK, MessageBoxIcon.Error);
						break;

					case (short)BIBRW1DLib.enumBarCodeErrors.BARCODE_INVALID_BARCODE_VALUE:
						MessageBox.Show("Invalid barcode value!", "Barcode Sample", MessageBoxButtons.OK, MessageBoxIcon.Error);
						break;

					case (short)BIBRW1DLib.enumBarCodeErrors.BARCODE_NOT_ENOUGH_SPACE:
						MessageBox.Show("Not enough space on given rectangle for barcode!", "Barcode Sample", MessageBoxButtons.OK, MessageBoxIcon.Error);
						break;

					// Codes not listed show nothing.
					default:
						break;
				}
			}
		}

        /// <summary>
        /// Removes noise
        /// </summary>
        private void menuRemoveNoise_Click(object sender, System.EventArgs e)
        {
            // The Barcoding menu is hidden without a document, so a child is active here.
            MDIDocument pDocument = (MDIDocument)ActiveMdiChild;
            long hDIB = pDocument.BIDisp.hDib;

            // Get neighborhood size for median filter
            FormMedianFilter dlgMF = new FormMedianFilter();
            // Cancel leaves the image unchanged.
            if (dlgMF.ShowDialog() == DialogResult.OK)
            {
                // The neighbourhood size from the dialog is passed as a short.
                short iMf = (short)dlgMF.SizeMatrix;
                // The filter call below receives the frame's window handle as an int, and 1 as its
                // third argument.
                Cursor = Cursors.WaitCursor;
                // Call median filter
                hDIB = pDocument.BiBrw1D.Barcode1DRemoveNoise(hDIB, iMf, 1, Handle.ToInt32());
                Cursor = Cursors.Default;
                // A zero return means the filter failed. The displayed image and dirty flag are
                // then left as they were.
                if (hDIB != 0)
                {
                    // Attach resultant image to display window
                    pDocument.BIDisp.DropDIB(pDocument.BIDisp.hDib);
                    // This uses the same drop-then-attach order as WriteBarCode, and marks the
                    // document dirty so Save writes the filtered image.
                    pDocument.BIDisp.hDib = hDIB;
                    pDocument.GetDocument().m_bDirty = true;
                    Refresh();
                }
                else
                    MessageBox.Show("Filter error is occurred!", "Linear Barcode Sample", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
            }
        }

        private void menuBarcode_Popup(object sender, System.EventArgs e)
        {
            // Runs each time the Barcoding menu opens, so the noise item follows the depth of
            // whichever document is active at that moment.
            MDIDocument pDocument = (MDIDocument)ActiveMdiChild;

            // Noise removal is offered only for 1, 8 and 24-bit images. The Barcoding menu is
            // hidden without a document, so ActiveMdiChild is set here.
            switch (pDocument.BIDisp.ColorDepth)
            {
                // For example, a 4-bit or 32-bit image falls to the default and disables the item.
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
        #endregion
    }
}
