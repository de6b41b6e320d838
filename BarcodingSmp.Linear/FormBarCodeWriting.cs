/*
 * Dialog that collects a barcode value, standard, offset, alignment, size and direction, shows a
 * scaled preview, and leaves the result in public fields on OK. The caller supplies pparent and
 * the page size. All geometry is kept in pixels in the m_ fields, and SetOffsetValues and
 * SetSizeValues convert it to the chosen unit only for the text boxes. Each combo or text handler
 * updates one field. SetSizeValues then re-measures the barcode through the active MDIDocument,
 * and ShowPreView calls CreateOutput to place the rectangle and draw it. BTNOK_Click checks the
 * value against the chosen standard, then fills BarcodeStr and rLeft, rTop, rRight and rBottom.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.Timers;

namespace BarcodingSmp
{
	/// <summary>
	/// Summary description for BarCodeWriting.
	/// </summary>
	
	public class FormBarCodeWriting : Form
	{
		private System.Windows.Forms.TextBox EDTString;
		private System.Windows.Forms.Button BTNOK;
		private System.Windows.Forms.Button BTNCancel;
		private System.ComponentModel.Container components = null;
		/// <summary>
		/// Set by CreateOutput each time it runs, including on every preview, and read by the
		/// caller after OK.
		/// </summary>
		public int rLeft;
		public int rRight; 
		public int rBottom;
		public int rTop;
		public Int16 BarWidth;
		public Int16 EmptySize;
		public Int16 SpaceWidth;
		public Int16 Ratio;
		/// <summary>
		/// Index into IDC_COMBO_DIRECTION: 0 Left-Right, 1 Right-Left, 2 Top-Bottom, 3 Bottom-Top.
		/// CreateOutput swaps width and height for 2 and 3.
		/// </summary>
		public Int16 Direction;
		/// <summary>
		/// Index into IDC_COMBO_CODING. It is copied from the combo only in BTNOK_Click.
		/// </summary>
		public Int16 Coding;
		public string BarcodeStr;
		public Boolean bOpacity;
		public Boolean bShowText;
		/// <summary>
		/// Display unit index: 0 pixels, 1 mm, 2 inch/100. It changes only what the boxes show and
		/// how typed values are converted.
		/// </summary>
		public Int16 Unit;
		/// <summary>
		/// Alignment index: 0 Left-Top, 1 Right-Top, 2 Left-Bottom, 3 Right-Bottom.
		/// </summary>
		public Int16 m_nAlign;
		/// <summary>
		/// Barcode width and height in pixels, either measured by SetSizeValues or typed.
		/// </summary>
		public double m_Width;
		public double m_Height;
		/// <summary>
		/// Set to 96 by the constructor and used for every mm and inch/100 conversion.
		/// </summary>
		public double m_xDPI;
		public double m_yDPI;
		/// <summary>
		/// Offsets in pixels from the page corner chosen by the alignment.
		/// </summary>
		public double m_XOffset;
		public double m_YOffset;
		/// <summary>
		/// Page size in pixels from the constructor. It is scaled into the preview panel and bounds
		/// the right and bottom alignments.
		/// </summary>
		public double m_dwWidth;
		public double m_dwHeight;
		/// <summary>
		/// Size preset index: 0 Small, 1 Medium, 2 Large, 3 Custom.
		/// </summary>
		public int m_nSize;
		
		// Parameters for barcode sizes 
		public int SMALL_BARSIZE=2;
		public int SMALL_SPACESIZE=2;
		public int SMALL_RATIO=2;
		public int SMALL_EMPTYFRAMESIZE=2;
		public int MEDIUM_BARSIZE=4;
		public int MEDIUM_SPACESIZE=4;
		public int MEDIUM_RATIO=4;
		public int MEDIUM_EMPTYFRAMESIZE=4;
		public int LARGE_BARSIZE=8;
		public int LARGE_SPACESIZE=8;
		public int LARGE_RATIO=8;
		public int LARGE_EMPTYFRAMESIZE=8;

		private System.Windows.Forms.GroupBox groupBox4;
		private System.Windows.Forms.GroupBox groupBox5;
		private System.Windows.Forms.ComboBox IDC_COMBO_CODING;
		private System.Windows.Forms.Label label1;
		private System.Windows.Forms.GroupBox groupBox1;
		private System.Windows.Forms.GroupBox groupBox6;
		private System.Windows.Forms.GroupBox groupBox7;
		private System.Windows.Forms.Button IDC_ADVANCED;
		private System.Windows.Forms.ComboBox IDC_COMBO_ALIGN;
		private System.Windows.Forms.ComboBox IDC_COMBO_UNIT;
		private System.Windows.Forms.Label label11;
		private System.Windows.Forms.Label label6;
		private System.Windows.Forms.GroupBox groupBox8;
		private System.Windows.Forms.Label IDC_UNIT2;
		private System.Windows.Forms.Label IDC_UNIT1;
		private System.Windows.Forms.TextBox IDC_YOFFSET;
		private System.Windows.Forms.TextBox IDC_XOFFSET;
		private System.Windows.Forms.Label label13;
		private System.Windows.Forms.Label label12;
		private System.Windows.Forms.GroupBox groupBox10;
		private System.Windows.Forms.ComboBox IDC_COMBO_DIRECTION;
		private System.Windows.Forms.GroupBox groupBox9;
		private System.Windows.Forms.ComboBox IDC_COMBO_SIZE;
		private System.Windows.Forms.Label IDC_UNIT4;
		private System.Windows.Forms.Label IDC_UNIT3;
		private System.Windows.Forms.TextBox IDC_HEIGHT;
		private System.Windows.Forms.TextBox IDC_WIDTH;
		private System.Windows.Forms.Label label15;
		private System.Windows.Forms.Label label14;
		private System.Windows.Forms.Panel IDC_PREVIEW;

		/// <summary>
		/// Because SynchronizingObject is the form, Elapsed is raised on the UI thread, so
		/// ShowPreView can draw on the panel. Stopping the timer makes this a single redraw.
		/// </summary>
		private void OnTimedEvent(object source, ElapsedEventArgs e)
		{
			ShowPreView();
			((System.Timers.Timer)source).Stop();
		}

		/// <summary>
		/// Main form whose ActiveMdiChild supplies the document used to measure the barcode. It is
		/// null until the caller sets it.
		/// </summary>
		public Form1 pparent;
		
		/// <summary>
		/// iWidth and iHeight are the page size in pixels. All offsets and sizes are stored in
		/// pixels and converted only for display. pparent is still null here, so the first
		/// SetSizeValues call falls back to 400 x 100.
		/// </summary>
		public FormBarCodeWriting(int iWidth, int iHeight)
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();
			// The fields are set before the SelectedIndex assignments below, because each
			// assignment raises a change handler that reads them.
			BarWidth = (Int16)MEDIUM_BARSIZE;
			EmptySize = (Int16)MEDIUM_EMPTYFRAMESIZE;
			SpaceWidth = (Int16)MEDIUM_SPACESIZE;
			Ratio = (Int16)MEDIUM_RATIO;
			Direction = 0;
			Coding = 0;
			bShowText = true;
			bOpacity = true;
			m_nAlign = 1;
			Unit = 0;
			m_XOffset = 50.0;
			m_YOffset = 50.0;
			m_xDPI = 96;
			m_yDPI = 96;
			// The page size given by the caller stays fixed for the life of the dialog.
			m_dwWidth = iWidth;
			m_dwHeight = iHeight;
			m_nSize = 1;
			IDC_COMBO_CODING.SelectedIndex = Coding;
			IDC_COMBO_UNIT.SelectedIndex = Unit;
			IDC_COMBO_ALIGN.SelectedIndex = m_nAlign;
			IDC_COMBO_DIRECTION.SelectedIndex = Direction;
			IDC_COMBO_SIZE.SelectedIndex = m_nSize;
			ShowUnit();
			SetOffsetValues();
			// The height box is enabled later, and only when Custom is chosen. No handler here
			// enables the width box, so it only displays what SetSizeValues computes.
			IDC_WIDTH.Enabled = false;
			IDC_HEIGHT.Enabled = false;
			SetSizeValues();

			// at startup
			System.Timers.Timer mTimer = new System.Timers.Timer();
			// A one-shot timer draws the preview again 200 ms after construction, once the form
			// has had time to appear.
			mTimer.Elapsed += new ElapsedEventHandler(OnTimedEvent);
			mTimer.SynchronizingObject = this;
			mTimer.Interval=200;
			mTimer.Enabled=true; 
		}

		#region Dispose

		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if (components != null) 
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}
		#endregion
		#region Windows Form Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.EDTString = new System.Windows.Forms.TextBox();
			this.BTNOK = new System.Windows.Forms.Button();
			this.BTNCancel = new System.Windows.Forms.Button();
			this.groupBox4 = new System.Windows.Forms.GroupBox();
			this.groupBox1 = new System.Windows.Forms.GroupBox();
			this.groupBox5 = new System.Windows.Forms.GroupBox();
			this.IDC_COMBO_CODING = new System.Windows.Forms.ComboBox();
			this.label1 = new System.Windows.Forms.Label();
			this.groupBox6 = new System.Windows.Forms.GroupBox();
			this.groupBox10 = new System.Windows.Forms.GroupBox();
			this.IDC_COMBO_DIRECTION = new System.Windows.Forms.ComboBox();
			this.groupBox9 = new System.Windows.Forms.GroupBox();
			this.IDC_UNIT4 = new System.Windows.Forms.Label();
			this.IDC_UNIT3 = new System.Windows.Forms.Label();
			this.IDC_HEIGHT = new System.Windows.Forms.TextBox();
			this.IDC_WIDTH = new System.Windows.Forms.TextBox();
			this.label15 = new System.Windows.Forms.Label();
			this.label14 = new System.Windows.Forms.Label();
			this.IDC_COMBO_SIZE = new System.Windows.Forms.ComboBox();
			this.groupBox8 = new System.Windows.Forms.GroupBox();
			this.IDC_UNIT2 = new System.Windows.Forms.Label();
			this.IDC_UNIT1 = new System.Windows.Forms.Label();
			this.IDC_YOFFSET = new System.Windows.Forms.TextBox();
			this.IDC_XOFFSET = new System.Windows.Forms.TextBox();
			this.label13 = new System.Windows.Forms.Label();
			this.label12 = new System.Windows.Forms.Label();
			this.IDC_COMBO_ALIGN = new System.Windows.Forms.ComboBox();
			this.IDC_COMBO_UNIT = new System.Windows.Forms.ComboBox();
			this.label11 = new System.Windows.Forms.Label();
			this.label6 = new System.Windows.Forms.Label();
			this.groupBox7 = new System.Windows.Forms.GroupBox();
			this.IDC_PREVIEW = new System.Windows.Forms.Panel();
			this.IDC_ADVANCED = new System.Windows.Forms.Button();
			this.groupBox4.SuspendLayout();
			this.groupBox5.SuspendLayout();
			this.groupBox6.SuspendLayout();
			this.groupBox10.SuspendLayout();
			this.groupBox9.SuspendLayout();
			this.groupBox8.SuspendLayout();
			this.groupBox7.SuspendLayout();
			this.SuspendLayout();
			// 
			// EDTString
			// 
			this.EDTString.Location = new System.Drawing.Point(45, 126);
			this.EDTString.MaxLength = 50;
			this.EDTString.Name = "EDTString";
			this.EDTString.Size = new System.Drawing.Size(419, 20);
			this.EDTString.TabIndex = 0;
			this.EDTString.Text = "1234567890";
			this.EDTString.TextChanged += new System.EventHandler(this.EDTString_TextChanged);
			this.EDTString.Leave += new System.EventHandler(this.EDTString_Leave);
			// 
			// BTNOK
			// 
			this.BTNOK.Location = new System.Drawing.Point(341, 614);
			this.BTNOK.Name = "BTNOK";
			this.BTNOK.Size = new System.Drawing.Size(75, 23);
			this.BTNOK.TabIndex = 10;
			this.BTNOK.Text = "&OK";
			this.BTNOK.Click += new System.EventHandler(this.BTNOK_Click);
			// 
			// BTNCancel
			// 
			this.BTNCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.BTNCancel.Location = new System.Drawing.Point(425, 614);
			this.BTNCancel.Name = "BTNCancel";
			this.BTNCancel.Size = new System.Drawing.Size(75, 23);
			this.BTNCancel.TabIndex = 11;
			this.BTNCancel.Text = "&Cancel";
			this.BTNCancel.Click += new System.EventHandler(this.BTNCancel_Click);
			// 
			// groupBox4
			// 
			this.groupBox4.Controls.Add(this.groupBox1);
			this.groupBox4.Controls.Add(this.groupBox5);
			this.groupBox4.Location = new System.Drawing.Point(18, 17);
			this.groupBox4.Name = "groupBox4";
			this.groupBox4.Size = new System.Drawing.Size(482, 581);
			this.groupBox4.TabIndex = 23;
			this.groupBox4.TabStop = false;
			this.groupBox4.Text = "Barcode Options";
			// 
			// groupBox1
			// 
			this.groupBox1.Location = new System.Drawing.Point(11, 84);
			this.groupBox1.Name = "groupBox1";
			this.groupBox1.Size = new System.Drawing.Size(452, 62);
			this.groupBox1.TabIndex = 1;
			this.groupBox1.TabStop = false;
			this.groupBox1.Text = "Value";
			// 
			// groupBox5
			// 
			this.groupBox5.Controls.Add(this.IDC_COMBO_CODING);
			this.groupBox5.Controls.Add(this.label1);
			this.groupBox5.Location = new System.Drawing.Point(11, 18);
			this.groupBox5.Name = "groupBox5";
			this.groupBox5.Size = new System.Drawing.Size(452, 58);
			this.groupBox5.TabIndex = 0;
			this.groupBox5.TabStop = false;
			this.groupBox5.Text = "Type";
			// 
			// IDC_COMBO_CODING
			// 
			this.IDC_COMBO_CODING.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.IDC_COMBO_CODING.FormattingEnabled = true;
			this.IDC_COMBO_CODING.Items.AddRange(new object[] {
            "Codabar",
            "Code 11",
            "Code128",
            "Code 3 of 9",
            "EAN-8",
            "EAN-13",
            "Industrial 2 from 5",
            "Interleaved 2 from 5",
            "Matrix 2 from 5",
            "Plessey",
            "UPC-A",
            "UPC-E"});
			this.IDC_COMBO_CODING.Location = new System.Drawing.Point(114, 21);
			this.IDC_COMBO_CODING.Name = "IDC_COMBO_CODING";
			this.IDC_COMBO_CODING.Size = new System.Drawing.Size(321, 21);
			this.IDC_COMBO_CODING.TabIndex = 1;
			this.IDC_COMBO_CODING.SelectedIndexChanged += new System.EventHandler(this.IDC_COMBO_CODING_SelectedIndexChanged);
			// 
			// label1
			// 
			this.label1.AutoSize = true;
			this.label1.Location = new System.Drawing.Point(12, 25);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(96, 13);
			this.label1.TabIndex = 0;
			this.label1.Text = "Barcode Standard:";
			// 
			// groupBox6
			// 
			this.groupBox6.Controls.Add(this.groupBox10);
			this.groupBox6.Controls.Add(this.groupBox9);
			this.groupBox6.Controls.Add(this.groupBox8);
			this.groupBox6.Controls.Add(this.IDC_COMBO_ALIGN);
			this.groupBox6.Controls.Add(this.IDC_COMBO_UNIT);
			this.groupBox6.Controls.Add(this.label11);
			this.groupBox6.Controls.Add(this.label6);
			this.groupBox6.Controls.Add(this.groupBox7);
			this.groupBox6.Location = new System.Drawing.Point(29, 179);
			this.groupBox6.Name = "groupBox6";
			this.groupBox6.Size = new System.Drawing.Size(452, 403);
			this.groupBox6.TabIndex = 24;
			this.groupBox6.TabStop = false;
			this.groupBox6.Text = "Position and Size";
			// 
			// groupBox10
			// 
			this.groupBox10.Controls.Add(this.IDC_COMBO_DIRECTION);
			this.groupBox10.Location = new System.Drawing.Point(14, 323);
			this.groupBox10.Name = "groupBox10";
			this.groupBox10.Size = new System.Drawing.Size(178, 57);
			this.groupBox10.TabIndex = 7;
			this.groupBox10.TabStop = false;
			this.groupBox10.Text = "Direction";
			// 
			// IDC_COMBO_DIRECTION
			// 
			this.IDC_COMBO_DIRECTION.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.IDC_COMBO_DIRECTION.FormattingEnabled = true;
			this.IDC_COMBO_DIRECTION.Items.AddRange(new object[] {
            "Left-Right",
            "Right-Left",
            "Top-Bottom",
            "Bottom-Top"});
			this.IDC_COMBO_DIRECTION.Location = new System.Drawing.Point(35, 22);
			this.IDC_COMBO_DIRECTION.Name = "IDC_COMBO_DIRECTION";
			this.IDC_COMBO_DIRECTION.Size = new System.Drawing.Size(115, 21);
			this.IDC_COMBO_DIRECTION.TabIndex = 0;
			this.IDC_COMBO_DIRECTION.SelectedIndexChanged += new System.EventHandler(this.IDC_COMBO_DIRECTION_SelectedIndexChanged);
			// 
			// groupBox9
			// 
			this.groupBox9.Controls.Add(this.IDC_UNIT4);
			this.groupBox9.Controls.Add(this.IDC_UNIT3);
			this.groupBox9.Controls.Add(this.IDC_HEIGHT);
			this.groupBox9.Controls.Add(this.IDC_WIDTH);
			this.groupBox9.Controls.Add(this.label15);
			this.groupBox9.Controls.Add(this.label14);
			this.groupBox9.Controls.Add(this.IDC_COMBO_SIZE);
			this.groupBox9.Location = new System.Drawing.Point(14, 190);
			this.groupBox9.Name = "groupBox9";
			this.groupBox9.Size = new System.Drawing.Size(178, 123);
			this.groupBox9.TabIndex = 6;
			this.groupBox9.TabStop = false;
			this.groupBox9.Text = "Size";
			// 
			// IDC_UNIT4
			// 
			this.IDC_UNIT4.AutoSize = true;
			this.IDC_UNIT4.Location = new System.Drawing.Point(121, 90);
			this.IDC_UNIT4.Name = "IDC_UNIT4";
			this.IDC_UNIT4.Size = new System.Drawing.Size(32, 13);
			this.IDC_UNIT4.TabIndex = 6;
			this.IDC_UNIT4.Text = "xxxxx";
			// 
			// IDC_UNIT3
			// 
			this.IDC_UNIT3.AutoSize = true;
			this.IDC_UNIT3.Location = new System.Drawing.Point(120, 58);
			this.IDC_UNIT3.Name = "IDC_UNIT3";
			this.IDC_UNIT3.Size = new System.Drawing.Size(32, 13);
			this.IDC_UNIT3.TabIndex = 5;
			this.IDC_UNIT3.Text = "xxxxx";
			// 
			// IDC_HEIGHT
			// 
			this.IDC_HEIGHT.Location = new System.Drawing.Point(47, 87);
			this.IDC_HEIGHT.Name = "IDC_HEIGHT";
			this.IDC_HEIGHT.Size = new System.Drawing.Size(71, 20);
			this.IDC_HEIGHT.TabIndex = 4;
			this.IDC_HEIGHT.Leave += new System.EventHandler(this.IDC_HEIGHT_Leave);
			// 
			// IDC_WIDTH
			// 
			this.IDC_WIDTH.Location = new System.Drawing.Point(47, 54);
			this.IDC_WIDTH.Name = "IDC_WIDTH";
			this.IDC_WIDTH.Size = new System.Drawing.Size(71, 20);
			this.IDC_WIDTH.TabIndex = 3;
			this.IDC_WIDTH.Leave += new System.EventHandler(this.IDC_WIDTH_Leave);
			// 
			// label15
			// 
			this.label15.AutoSize = true;
			this.label15.Location = new System.Drawing.Point(2, 89);
			this.label15.Name = "label15";
			this.label15.Size = new System.Drawing.Size(41, 13);
			this.label15.TabIndex = 2;
			this.label15.Text = "Height:";
			// 
			// label14
			// 
			this.label14.AutoSize = true;
			this.label14.Location = new System.Drawing.Point(5, 57);
			this.label14.Name = "label14";
			this.label14.Size = new System.Drawing.Size(38, 13);
			this.label14.TabIndex = 1;
			this.label14.Text = "Width:";
			// 
			// IDC_COMBO_SIZE
			// 
			this.IDC_COMBO_SIZE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.IDC_COMBO_SIZE.FormattingEnabled = true;
			this.IDC_COMBO_SIZE.Items.AddRange(new object[] {
            "Small",
            "Medium",
            "Large",
            "Custom"});
			this.IDC_COMBO_SIZE.Location = new System.Drawing.Point(28, 21);
			this.IDC_COMBO_SIZE.Name = "IDC_COMBO_SIZE";
			this.IDC_COMBO_SIZE.Size = new System.Drawing.Size(122, 21);
			this.IDC_COMBO_SIZE.TabIndex = 0;
			this.IDC_COMBO_SIZE.SelectedIndexChanged += new System.EventHandler(this.IDC_COMBO_SIZE_SelectedIndexChanged);
			// 
			// groupBox8
			// 
			this.groupBox8.Controls.Add(this.IDC_UNIT2);
			this.groupBox8.Controls.Add(this.IDC_UNIT1);
			this.groupBox8.Controls.Add(this.IDC_YOFFSET);
			this.groupBox8.Controls.Add(this.IDC_XOFFSET);
			this.groupBox8.Controls.Add(this.label13);
			this.groupBox8.Controls.Add(this.label12);
			this.groupBox8.Location = new System.Drawing.Point(15, 90);
			this.groupBox8.Name = "groupBox8";
			this.groupBox8.Size = new System.Drawing.Size(177, 88);
			this.groupBox8.TabIndex = 5;
			this.groupBox8.TabStop = false;
			this.groupBox8.Text = "Offset";
			// 
			// IDC_UNIT2
			// 
			this.IDC_UNIT2.AutoSize = true;
			this.IDC_UNIT2.Location = new System.Drawing.Point(121, 57);
			this.IDC_UNIT2.Name = "IDC_UNIT2";
			this.IDC_UNIT2.Size = new System.Drawing.Size(32, 13);
			this.IDC_UNIT2.TabIndex = 5;
			this.IDC_UNIT2.Text = "xxxxx";
			// 
			// IDC_UNIT1
			// 
			this.IDC_UNIT1.AutoSize = true;
			this.IDC_UNIT1.Location = new System.Drawing.Point(121, 27);
			this.IDC_UNIT1.Name = "IDC_UNIT1";
			this.IDC_UNIT1.Size = new System.Drawing.Size(32, 13);
			this.IDC_UNIT1.TabIndex = 4;
			this.IDC_UNIT1.Text = "xxxxx";
			// 
			// IDC_YOFFSET
			// 
			this.IDC_YOFFSET.Location = new System.Drawing.Point(49, 54);
			this.IDC_YOFFSET.Name = "IDC_YOFFSET";
			this.IDC_YOFFSET.Size = new System.Drawing.Size(68, 20);
			this.IDC_YOFFSET.TabIndex = 3;
			this.IDC_YOFFSET.Leave += new System.EventHandler(this.IDC_YOFFSET_Leave);
			// 
			// IDC_XOFFSET
			// 
			this.IDC_XOFFSET.Location = new System.Drawing.Point(49, 22);
			this.IDC_XOFFSET.Name = "IDC_XOFFSET";
			this.IDC_XOFFSET.Size = new System.Drawing.Size(68, 20);
			this.IDC_XOFFSET.TabIndex = 2;
			this.IDC_XOFFSET.Leave += new System.EventHandler(this.IDC_XOFFSET_Leave);
			// 
			// label13
			// 
			this.label13.AutoSize = true;
			this.label13.Location = new System.Drawing.Point(9, 56);
			this.label13.Name = "label13";
			this.label13.Size = new System.Drawing.Size(34, 13);
			this.label13.TabIndex = 1;
			this.label13.Text = "Y-dir.:";
			// 
			// label12
			// 
			this.label12.AutoSize = true;
			this.label12.Location = new System.Drawing.Point(10, 26);
			this.label12.Name = "label12";
			this.label12.Size = new System.Drawing.Size(34, 13);
			this.label12.TabIndex = 0;
			this.label12.Text = "X-dir.:";
			// 
			// IDC_COMBO_ALIGN
			// 
			this.IDC_COMBO_ALIGN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.IDC_COMBO_ALIGN.FormattingEnabled = true;
			this.IDC_COMBO_ALIGN.Items.AddRange(new object[] {
            "Left-Top",
            "Right-Top",
            "Left-Bottom",
            "Right-Bottom"});
			this.IDC_COMBO_ALIGN.Location = new System.Drawing.Point(75, 59);
			this.IDC_COMBO_ALIGN.Name = "IDC_COMBO_ALIGN";
			this.IDC_COMBO_ALIGN.Size = new System.Drawing.Size(117, 21);
			this.IDC_COMBO_ALIGN.TabIndex = 4;
			this.IDC_COMBO_ALIGN.SelectedIndexChanged += new System.EventHandler(this.IDC_COMBO_ALIGN_SelectedIndexChanged);
			// 
			// IDC_COMBO_UNIT
			// 
			this.IDC_COMBO_UNIT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.IDC_COMBO_UNIT.FormattingEnabled = true;
			this.IDC_COMBO_UNIT.Items.AddRange(new object[] {
            "pixels",
            "mm",
            "inch/100"});
			this.IDC_COMBO_UNIT.Location = new System.Drawing.Point(74, 21);
			this.IDC_COMBO_UNIT.Name = "IDC_COMBO_UNIT";
			this.IDC_COMBO_UNIT.Size = new System.Drawing.Size(118, 21);
			this.IDC_COMBO_UNIT.TabIndex = 3;
			this.IDC_COMBO_UNIT.SelectedIndexChanged += new System.EventHandler(this.IDC_COMBO_UNIT_SelectedIndexChanged);
			// 
			// label11
			// 
			this.label11.AutoSize = true;
			this.label11.Location = new System.Drawing.Point(37, 61);
			this.label11.Name = "label11";
			this.label11.Size = new System.Drawing.Size(33, 13);
			this.label11.TabIndex = 2;
			this.label11.Text = "Align:";
			// 
			// label6
			// 
			this.label6.AutoSize = true;
			this.label6.Location = new System.Drawing.Point(40, 29);
			this.label6.Name = "label6";
			this.label6.Size = new System.Drawing.Size(29, 13);
			this.label6.TabIndex = 1;
			this.label6.Text = "Unit:";
			// 
			// groupBox7
			// 
			this.groupBox7.Controls.Add(this.IDC_PREVIEW);
			this.groupBox7.Location = new System.Drawing.Point(203, 21);
			this.groupBox7.Name = "groupBox7";
			this.groupBox7.Size = new System.Drawing.Size(232, 359);
			this.groupBox7.TabIndex = 0;
			this.groupBox7.TabStop = false;
			this.groupBox7.Text = "Preview";
			// 
			// IDC_PREVIEW
			// 
			this.IDC_PREVIEW.Location = new System.Drawing.Point(15, 27);
			this.IDC_PREVIEW.Name = "IDC_PREVIEW";
			this.IDC_PREVIEW.Size = new System.Drawing.Size(202, 316);
			this.IDC_PREVIEW.TabIndex = 0;
			// 
			// IDC_ADVANCED
			// 
			this.IDC_ADVANCED.Location = new System.Drawing.Point(212, 614);
			this.IDC_ADVANCED.Name = "IDC_ADVANCED";
			this.IDC_ADVANCED.Size = new System.Drawing.Size(123, 23);
			this.IDC_ADVANCED.TabIndex = 25;
			this.IDC_ADVANCED.Text = "&Advanced Settings";
			this.IDC_ADVANCED.Click += new System.EventHandler(this.IDC_ADVANCED_Click);
			// 
			// FormBarCodeWriting
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.ClientSize = new System.Drawing.Size(515, 654);
			this.Controls.Add(this.IDC_ADVANCED);
			this.Controls.Add(this.groupBox6);
			this.Controls.Add(this.EDTString);
			this.Controls.Add(this.BTNCancel);
			this.Controls.Add(this.BTNOK);
			this.Controls.Add(this.groupBox4);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "FormBarCodeWriting";
			this.ShowInTaskbar = false;
			this.Text = "Barcode Writing Dialog";
			this.Paint += new System.Windows.Forms.PaintEventHandler(this.FormBarCodeWriting_Paint);
			this.groupBox4.ResumeLayout(false);
			this.groupBox5.ResumeLayout(false);
			this.groupBox5.PerformLayout();
			this.groupBox6.ResumeLayout(false);
			this.groupBox6.PerformLayout();
			this.groupBox10.ResumeLayout(false);
			this.groupBox9.ResumeLayout(false);
			this.groupBox9.PerformLayout();
			this.groupBox8.ResumeLayout(false);
			this.groupBox8.PerformLayout();
			this.groupBox7.ResumeLayout(false);
			this.ResumeLayout(false);
			this.PerformLayout();
		}

		#endregion
		private void BTNOK_Click(object sender, System.EventArgs e)
		{
			MDIDocument oDoc = (MDIDocument) pparent.ActiveMdiChild;
			int i;
			// An empty value is rejected for every standard before any per-standard check runs.
			if (EDTString.Text.Length == 0) 
			{
				MessageBox.Show("Please enter a value to code!", "Barcode Sample", MessageBoxButtons.OK);
				EDTString.Focus();
				return;
			}
			// Coding and Direction are read from the combos here, so the checks below use the
			// standard currently shown.
			Coding = (Int16) IDC_COMBO_CODING.SelectedIndex;
			Direction = (Int16) IDC_COMBO_DIRECTION.SelectedIndex;
			// Coding indices follow the item order of IDC_COMBO_CODING, so reordering that list
			// breaks these checks. Indices 4-8, 10 and 11 accept digits only, and EAN-8, EAN-13,
			// UPC-A and UPC-E also need a fixed length. Char.IsNumber accepts any Unicode number
			// character, not only '0'-'9'.
			if (Coding >= 4 && Coding <= 8 || Coding >= 10)
			{
				for( i=0; i<EDTString.Text.Length; i++)
				{
					if( !Char.IsNumber(EDTString.Text[i]))
					{
						MessageBox.Show("Invalid characters in selected barcode standard!\nSee documentation for allowed characters!", "Barcode Sample", MessageBoxButtons.OK);
						EDTString.Focus();
						return;
					}
				}
				if( Coding == 10 && EDTString.Text.Length != 11 )
				{
					MessageBox.Show("Value to code must be 11 long.", "Barcode Sample", MessageBoxButtons.OK);
					EDTString.Focus();
					return;
				}
				if( Coding == 11 && EDTString.Text.Length != 6 )
				{
					MessageBox.Show("Value to code must be 6 long.", "Barcode Sample", MessageBoxButtons.OK);
					EDTString.Focus();
					return;
				}
				if( Coding == 5 && EDTString.Text.Length != 12 )
				{
					MessageBox.Show("Value to code must be 12 long.", "Barcode Sample", MessageBoxButtons.OK);
					EDTString.Focus();
					return;
				}
				if( Coding == 4 && EDTString.Text.Length != 7 )
				{
					MessageBox.Show("Value to code must be 7 long.", "Barcode Sample", MessageBoxButtons.OK);
					EDTString.Focus();
					return;
				}
			}
			else
			if( Coding == 9 )
			{
				// Plessey accepts digits and the hex letters A-F in either case.
				for( i=0; i<EDTString.Text.Length; i++)
				{
					if( !Char.IsNumber(EDTString.Text[i]))
					{
						if( EDTString.Text[i]<'A' || EDTString.Text[i]>'F' )
						{
							if( EDTString.Text[i]<'a' || EDTString.Text[i]>'f' )
							{
								MessageBox.Show("Invalid characters in selected barcode standard!\nSee documentation for allowed characters!", "Barcode Sample", MessageBoxButtons.OK);
								EDTString.Focus();
								return;
							}
						}
					}
				}
			}
			else
			if( Coding == 3 )
			{
				// Code 3 of 9 accepts digits, letters in either case, and the characters - space .
				// $ / + %.
				for( i=0; i<EDTString.Text.Length; i++)
				{
					if( !Char.IsNumber(EDTString.Text[i]))
					{
						if( EDTString.Text[i]<'A' || EDTString.Text[i]>'Z' )
						{
							if( EDTString.Text[i]<'a' || EDTString.Text[i]>'z' )
							{
								if( EDTString.Text[i] != '-' && EDTString.Text[i] != ' ' && 
									EDTString.Text[i] != '.' && EDTString.Text[i] != '$' && 
									EDTString.Text[i] != '/' && EDTString.Text[i] != '+' && EDTString.Text[i] != '%' )
								{
									MessageBox.Show("Invalid characters in selected barcode standard!\nSee documentation for allowed characters!", "Barcode Sample", MessageBoxButtons.OK);
									EDTString.Focus();
									return;
								}
							}
						}
					}
				}
			}
			else
			if( Coding == 0 )
			{
				// Codabar accepts digits, A-E and a-e, the letters t, n, T and N, and the
				// characters * - $ / + .
				for( i=0; i<EDTString.Text.Length; i++)
				{
					if( !Char.IsNumber(EDTString.Text[i]))
					{
						if( EDTString.Text[i]<'A' || EDTString.Text[i]>'E')
						{
							if( EDTString.Text[i]<'a' || EDTString.Text[i]>'e' )
							{
								if( EDTString.Text[i] != 't' && EDTString.Text[i] != '*' && 
									EDTString.Text[i] != '-' && EDTString.Text[i] != 'n' &&
									EDTString.Text[i] != 'T' && EDTString.Text[i] != 'N' && 
									EDTString.Text[i] != '$' && EDTString.Text[i] != '/' &&
									EDTString.Text[i] != '+' && EDTString.Text[i] != '.' )
								{
									MessageBox.Show("Invalid characters in selected barcode standard!\nSee documentation for allowed characters!", "Barcode Sample", MessageBoxButtons.OK);
									EDTString.Focus();
									return;
								}
							}
						}
					}
				}
			}
			else
			if( Coding == 1 )
			{
				// Code 11 accepts only digits and '-'.
				for( i=0; i<EDTString.Text.Length; i++)
				{
					if( !Char.IsNumber(EDTString.Text[i]) && EDTString.Text[i] != '-')
					{
						MessageBox.Show("Invalid characters in selected barcode standard!\nSee documentation for allowed characters!", "Barcode Sample", MessageBoxButtons.OK);
						EDTString.Focus();
						return;
					}
				}
			}
			else
			if( Coding == 2 )
			{
				// Code128 accepts any character from space (32) up to 127, so control characters
				// and non-ASCII text are rejected.
				for( i=0; i<EDTString.Text.Length; i++)
				{
					if( EDTString.Text[i]<' ' || EDTString.Text[i]>127 )
					{
						MessageBox.Show("Invalid characters in selected barcode standard!\nSee documentation for allowed characters!", "Barcode Sample", MessageBoxButtons.OK);
						EDTString.Focus();
						return;
					}
				}
			}
			// Only a value that passed its check gets here. SetSizeValues re-measures it with the
			// current bar parameters, and CreateOutput places the rectangle before the dialog
			// closes with OK.
			BarcodeStr = EDTString.Text;
			SetSizeValues();
			CreateOutput();
			Close();
			DialogResult = DialogResult.OK;
		}

		private void IDC_COMBO_CODING_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			// Loads a sample value that passes the checks in BTNOK_Click for the chosen standard,
			// including the fixed lengths 7, 12, 11 and 6.
			switch (IDC_COMBO_CODING.SelectedIndex)
			{
				case 0:
					EDTString.Text = "1234567890";
					break;
				case 1:
					EDTString.Text = "1234567890";
					break;
				case 2:
					EDTString.Text = "1234567890";
					break;
				case 3:
					EDTString.Text = "1234567890";
					break;
				case 4:
					EDTString.Text = "1234567";
					break;
				case 5:
					EDTString.Text = "123456789012";
					break;
				case 6:
					EDTString.Text = "1234567890";
					break;
				case 7:
					EDTString.Text = "1234567890";
					break;
				case 8:
					EDTString.Text = "1234567890";
					break;
				case 9:
					EDTString.Text = "1234567890";
					break;
				case 10:
					EDTString.Text = "12345678901";
					break;
				case 11:
					EDTString.Text = "123456";
					break;
				default:
					EDTString.Text = "1234567890";
					break;
			}
			// The new sample text and standard change the measured width, so the size is
			// re-measured before drawing.
			SetSizeValues();
			ShowPreView();
		}

		private void IDC_ADVANCED_Click(object sender, System.EventArgs e)
		{
			// The advanced dialog gets copies of the current values. Only what it holds after an
			// OK result is compared and taken over.
			FormAdvancedSettings mySettings = new FormAdvancedSettings();
			mySettings.BarWidth = BarWidth;
			mySettings.EmptySize= EmptySize;
			mySettings.SpaceWidth = SpaceWidth;
			mySettings.Ratio = Ratio;
			mySettings.bOpacity = bOpacity;
			mySettings.bShowText = bShowText;
			if(mySettings.ShowDialog() == DialogResult.OK)
			{
				// Any change switches the size to Custom, so SetSizeValues keeps these bar
				// parameters instead of a preset. m_nSize is set before SelectedIndex because the
				// size handler also reads it.
				if(BarWidth != mySettings.BarWidth || EmptySize != mySettings.EmptySize
					|| SpaceWidth != mySettings.SpaceWidth || Ratio != mySettings.Ratio 
					|| bOpacity !=mySettings.bOpacity || bShowText != mySettings.bShowText)
				{
					BarWidth = mySettings.BarWidth;
					EmptySize = mySettings.EmptySize;
					SpaceWidth = mySettings.SpaceWidth;
					Ratio = mySettings.Ratio;
					bOpacity =  mySettings.bOpacity;
					bShowText = mySettings.bShowText;
					m_nSize = 3;
					IDC_COMBO_SIZE.SelectedIndex = m_nSize;
					// Only the height is made editable for Custom; the width still comes from the
					// measured barcode.
					IDC_HEIGHT.Enabled = true;
					SetSizeValues();
					ShowPreView();
				}
			}
		}

		private void IDC_COMBO_DIRECTION_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			Int16 newDirection = (Int16) IDC_COMBO_DIRECTION.SelectedIndex;
			switch (Direction)
			{
				case 0:
				case 1:
					if (Direction >= 2)
						rBottom = rRight ^ rBottom ^ (rRight = rBottom);
					break;
				case 2:
				case 3:
					if (Direction < 2)
						rBottom = rRight ^ rBottom ^ (rRight = rBottom);
					break;
			}
			
			// The preview rebuilds the rectangle from m_Width and m_Height through CreateOutput,
			// which swaps them for directions 2 and 3.
			Direction = newDirection;
			ShowPreView();
		}

		private void IDC_COMBO_UNIT_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			// Changing the unit converts only the displayed numbers. The pixel offsets keep their
			// values, and only the size is measured again.
			Unit = (Int16) IDC_COMBO_UNIT.SelectedIndex;
			ShowUnit();
			SetOffsetValues();
			SetSizeValues();
		}
		
		/// <summary>
		/// Nothing is done here; the button's DialogResult of Cancel closes the modal dialog.
		/// </summary>
		private void BTNCancel_Click(object sender, System.EventArgs e)
		{
		}

		private void IDC_XOFFSET_Leave(object sender, System.EventArgs e)
		{
			Int16 Number;
			try 
			{
				// Any conversion error, including a value past 32767, or a value below 1 goes to
				// the same message. Focus returns to the box and the stored value stays unchanged.
				Number = Convert.ToInt16(IDC_XOFFSET.Text, 10);
				if( Number < 1 )
					throw new ArgumentNullException();
			}
			catch (Exception) 
			{
				MessageBox.Show("Please enter only numeric value to the X Offset.", "Barcode Sample", MessageBoxButtons.OK);
				IDC_XOFFSET.Focus();
				return;
			}
			// Converts the entry to pixels. At 96 DPI, 10 mm gives 37.8 px and 50 inch/100 gives
			// 48 px.
			switch ( Unit )
			{
				case 0:
					m_XOffset = Number;
					break;
				case 1:
					m_XOffset = Number * m_xDPI / 25.4;
					break;
				case 2:
					m_XOffset = Number * m_xDPI / 100.0 ;
					break;
			}
			ShowPreView();
		}

		private void IDC_YOFFSET_Leave(object sender, System.EventArgs e)
		{
			Int16 Number;
			try 
			{
				// Parsed and rejected the same way as the X offset, then converted with m_yDPI.
				Number = Convert.ToInt16(IDC_YOFFSET.Text, 10);
				if( Number < 1 )
					throw new ArgumentNullException();
			}
			catch (Exception) 
			{
				MessageBox.Show("Please enter only numeric value to the Y Offset.", "Barcode Sample", MessageBoxButtons.OK);
				IDC_YOFFSET.Focus();
				return;
			}
			switch( Unit )
			{
				case 0:
					m_YOffset = Number;
					break;
				case 1:
					m_YOffset = Number * m_yDPI / 25.4;
					break;
				case 2:
					m_YOffset = Number * m_yDPI / 100.0;
					break;
			}
			ShowPreView();
		}

		private void IDC_WIDTH_Leave(object sender, System.EventArgs e)
		{
			Int16 Number;
			try 
			{
				// A value below 1 or past the Int16 range is rejected like text that is not a
				// number, and m_Width keeps its old value.
				Number = Convert.ToInt16(IDC_WIDTH.Text, 10);
				if( Number < 1 )
					throw new ArgumentNullException();
			}
			catch (Exception) 
			{
				MessageBox.Show("Please enter only numeric value to the Width Box.", "Barcode Sample", MessageBoxButtons.OK);
				IDC_WIDTH.Focus();
				return;
			}
			// The width is stored in pixels. For example, 100 inch/100 at 96 DPI gives 96 px.
			switch( Unit )
			{
				case 0:
					m_Width = Number;
					break;
				case 1:
					m_Width = Number * m_xDPI / 25.4;
					break;
				case 2:
					m_Width = Number * m_xDPI / 100.0;
					break;
			}
			ShowPreView();
		}

		private void IDC_HEIGHT_Leave(object sender, System.EventArgs e)
		{
			Int16 Number;
			try 
			{
				Number = Convert.ToInt16(IDC_HEIGHT.Text, 10);
				if( Number < 1 )
				    throw new ArgumentNullException();
			}
			catch (Exception) 
			{
				MessageBox.Show("Please enter only numeric value to the Height Box.", "Barcode Sample", MessageBoxButtons.OK);
				IDC_HEIGHT.Focus();
				return;
			}
			// For example, 30 mm at 96 DPI gives about 113.4 px, which CreateOutput truncates to
			// 113 when it builds the rectangle.
			switch( Unit )
			{
				case 0:
					m_Height = Number;
					break;
				case 1:
					m_Height = Number * m_yDPI / 25.4;
					break;
				case 2:
					m_Height = Number * m_yDPI / 100.0;
					break;
			}
			ShowPreView();
		}

		private void EDTString_Leave(object sender, System.EventArgs e)
		{
			// Leaving the box measures and draws again with the final text.
			SetSizeValues();
			ShowPreView();
		}

		private void EDTString_TextChanged(object sender, System.EventArgs e)
		{
			// Each edit re-measures the barcode, because its width depends on the text.
			SetSizeValues();
			ShowPreView();
		}

		/// <summary>
		/// Loads the bar parameters for Small, Medium or Large. Custom (3) keeps the values from
		/// the advanced dialog. It then overwrites m_Width and m_Height, so a typed width or height
		/// is replaced whenever the text, standard, unit or size changes.
		/// </summary>
		private void SetSizeValues()
		{
			switch (m_nSize)
			{
				case 0:
					BarWidth = (Int16)SMALL_BARSIZE;
					SpaceWidth = (Int16)SMALL_SPACESIZE;
					Ratio = (Int16)SMALL_RATIO;
					EmptySize = (Int16)SMALL_EMPTYFRAMESIZE;
					break;
				case 1:
					BarWidth = (Int16)MEDIUM_BARSIZE;
					SpaceWidth = (Int16)MEDIUM_SPACESIZE;
					Ratio = (Int16)MEDIUM_RATIO;
					EmptySize = (Int16)MEDIUM_EMPTYFRAMESIZE;
					break;
				case 2:
					BarWidth = (Int16)LARGE_BARSIZE;
					SpaceWidth = (Int16)LARGE_SPACESIZE;
					Ratio = (Int16)LARGE_RATIO;
					EmptySize = (Int16)LARGE_EMPTYFRAMESIZE;
					break;
				default:
					break;
			}
   			// Without an active document, the width and height fall back to 400 x 100.
   			if(pparent != null && EDTString.Text != null)
			{
				MDIDocument oDoc = (MDIDocument) pparent.ActiveMdiChild;
	
				if ( oDoc == null )
				{
					m_Width = 400;
					m_Height = 100;
				}
				else
				{
					// The rectangle fields of BiBrw1D are zeroed and its standard is set from the
					// combo. The document's image handle, the text and the current bar parameters
					// then go to GetBarCodeWidth, whose result becomes the width in pixels.
					Int64 pDib = oDoc.BIDisp.hDib;
					oDoc.BiBrw1D.RectLeftTopX = 0;
					oDoc.BiBrw1D.RectLeftTopY = 0;
					oDoc.BiBrw1D.RectHorizontalSize = 0;
					oDoc.BiBrw1D.RectVerticalSize = 0;
					oDoc.BiBrw1D.BarcodeStandard = (Int16)IDC_COMBO_CODING.SelectedIndex;
					m_Width = oDoc.BiBrw1D.GetBarCodeWidth(pDib, EDTString.Text, BarWidth, SpaceWidth, Ratio, EmptySize, bOpacity, bShowText);
					// The height is a third of the measured width; for example, 300 px wide gives
					// 100 px high.
					m_Height = m_Width / 3.0;
				}
			}
			else
			{
				m_Width = 400;
				m_Height = 100;
			}
			// Converts pixels to the display unit, rounding half up. At 96 DPI, 400 px shows as
			// 106 mm or 417 inch/100.
			switch (Unit)
			{
				case 0:
					IDC_WIDTH.Text = Convert.ToString((Int32)(m_Width + 0.5));
					IDC_HEIGHT.Text = Convert.ToString((Int32)(m_Height + 0.5));
					break;
				case 1:
					IDC_WIDTH.Text = Convert.ToString((Int32)(25.4 * m_Width / m_xDPI + 0.5));
					IDC_HEIGHT.Text = Convert.ToString((Int32)(25.4 * m_Height / m_yDPI + 0.5));
					break;
				case 2:
					IDC_WIDTH.Text = Convert.ToString((Int32)(100.0 * m_Width / m_xDPI + 0.5));
					IDC_HEIGHT.Text = Convert.ToString((Int32)(100.0 * m_Height / m_yDPI + 0.5));
					break;
				default:
					break;
			}
		}

		private void ShowUnit()
		{
			// All four unit labels always show the same unit, matching the offset and size boxes.
			switch (Unit)
			{
				case 0:
					IDC_UNIT1.Text = "pixels";
					IDC_UNIT2.Text = "pixels";
					IDC_UNIT3.Text = "pixels";
					IDC_UNIT4.Text = "pixels";
					break;
				case 1:
					IDC_UNIT1.Text = "mm";
					IDC_UNIT2.Text = "mm";
					IDC_UNIT3.Text = "mm";
					IDC_UNIT4.Text = "mm";
					break;
				case 2:
					IDC_UNIT1.Text = "inch/100";
					IDC_UNIT2.Text = "inch/100";
					IDC_UNIT3.Text = "inch/100";
					IDC_UNIT4.Text = "inch/100";
					break;
				default:
					break;
			}
		}

		/// <summary>
		/// At 96 DPI, the default 50 px offset shows as 13 mm or 52 inch/100.
		/// </summary>
		private void SetOffsetValues()
		{
			// Converts the stored pixel offsets back for display, the inverse of the conversions
			// in the offset Leave handlers.
			switch (Unit)
			{
				case 0:
					IDC_XOFFSET.Text = Convert.ToString((Int32)(m_XOffset + 0.5));
					IDC_YOFFSET.Text = Convert.ToString((Int32)(m_YOffset + 0.5));
					break;
				case 1:
					IDC_XOFFSET.Text = Convert.ToString((Int32)(25.4 * m_XOffset / m_xDPI + 0.5));
					IDC_YOFFSET.Text = Convert.ToString((Int32)(25.4 * m_YOffset / m_yDPI + 0.5));
					break;
				case 2:
					IDC_XOFFSET.Text = Convert.ToString((Int32)(100.0 * m_XOffset / m_xDPI + 0.5));
					IDC_YOFFSET.Text = Convert.ToString((Int32)(100.0 * m_YOffset / m_yDPI + 0.5));
					break;
				default:
					break;
			}
		}

		/// <summary>
		/// Computes the barcode rectangle in page pixels. rRight and rBottom hold the width and
		/// height, not right and bottom coordinates. Align 0 and 2 measure X from the left edge, 1
		/// and 3 from the right; align 0 and 1 measure Y from the top, 2 and 3 from the bottom. For
		/// example, with an 800 px page, X offset 50 and width 300, right alignment gives rLeft =
		/// 800 - 50 - 300 = 450.
		/// </summary>
		private void CreateOutput()
		{
			// Directions 0 and 1 run horizontally, so the width lies along X and the height along
			// Y.
			if (Direction == 0 || Direction == 1)
			{
				rLeft = (m_nAlign == 0
					|| m_nAlign == 2)
					? (Int32)(m_XOffset) : (Int32)(m_dwWidth - m_XOffset - m_Width);
				rTop = (m_nAlign == 0
					|| m_nAlign == 1)
					? (Int32)(m_YOffset) : (Int32)(m_dwHeight - m_YOffset - m_Height);
				rRight = (Int32)(m_Width);
				rBottom = (Int32)(m_Height);
			}
			else
			{
				// For directions 2 and 3 the height takes the width's place in the X placement,
				// and the width takes the height's place in Y. With an 800 px page, X offset 50,
				// height 100 and right alignment, rLeft = 800 - 50 - 100 = 650.
				rLeft = (m_nAlign == 0
					|| m_nAlign == 2)
					? (Int32)(m_XOffset) : (Int32)(m_dwWidth - m_XOffset - m_Height);
				rTop = (m_nAlign == 0
					|| m_nAlign == 1)
					? (Int32)(m_YOffset) : (Int32)(m_dwHeight - m_YOffset - m_Width);
				rRight = (Int32)(m_Height);
				rBottom = (Int32)(m_Width);
			}
		}

		private void IDC_COMBO_ALIGN_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			// Only the preview changes. The stored offsets are now measured from the newly chosen
			// corner.
			m_nAlign = (Int16) IDC_COMBO_ALIGN.SelectedIndex;
			ShowPreView();
		}

		private void IDC_COMBO_SIZE_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			m_nSize = (Int16)IDC_COMBO_SIZE.SelectedIndex;
			// Height can be typed only for Custom; presets derive it from the measured width.
			IDC_HEIGHT.Enabled = (m_nSize == 3)? true: false;
			// Choosing a preset overwrites the bar parameters, including any taken from the
			// advanced dialog.
			SetSizeValues();
			ShowPreView();
		}
	
		private void FormBarCodeWriting_Paint(object sender, System.Windows.Forms.PaintEventArgs e)
		{
			// Each repaint of the form draws the preview again.
			ShowPreView();
		}
		
		/// <summary>
		/// Draws the page scaled into the panel and the barcode on it. Drawing through
		/// CreateGraphics is not retained, so the form's Paint handler calls this again.
		/// </summary>
		public void ShowPreView()
		{
			Graphics gp = IDC_PREVIEW.CreateGraphics();
			Pen pen = new Pen(Color.Gray);
			SolidBrush whiteBrush = new SolidBrush(Color.White);
			SolidBrush brush = new SolidBrush(Color.DarkGray);
			SolidBrush rdBrush = new SolidBrush(Color.Red);

			Rectangle rect = IDC_PREVIEW.ClientRectangle;
			Int64 lleft, ltop, lright, lbottom;

			double w = m_dwWidth;
			double h = m_dwHeight;
			// Shrinks by 5% per step, keeping the aspect ratio, until the page fits. For example,
			// an 800 x 1100 page in a 202 x 316 panel needs 27 steps (0.95^27 is about 0.25),
			// giving about 200 x 275.
			while (w > rect.Width || h > rect.Height)
			{
				w *= 0.95;
				h *= 0.95;
			}

			// The scaled page is centred in the panel using integer halves of the panel size. With
			// a 202 x 316 panel and a page of about 200 x 275, lleft is 1 and ltop is 20.
			lleft = (long) (rect.Width / 2 - w / 2);
			ltop = (long) (rect.Height / 2 - h / 2);
			lright = (long) (rect.Width / 2 + w / 2);
			lbottom = (long) (rect.Height / 2 + h / 2);

			gp.DrawRectangle(pen, lleft, ltop, lright - lleft, lbottom - ltop);
			// The white fill starts one pixel inside the gray border so the border stays visible.
			gp.FillRectangle(whiteBrush, lleft + 1, ltop + 1, lright - lleft - 1, lbottom - ltop - 1);

			// Recomputes the rectangle so the preview always reflects the current offset,
			// alignment, size and direction.
			CreateOutput();
			Int64 barLeft, barTop, barRight, barBottom;
			// One factor scales both axes because w and h shrank together. For example, a factor
			// of 0.25 puts an rLeft of 450 at 112 pixels right of lleft.
			double scaleFator = w / m_dwWidth;
			barLeft = lleft + (Int64) (scaleFator * rLeft);
			barTop = ltop + (Int64) (scaleFator * rTop);
			barRight = barLeft + (Int64) (scaleFator * rRight);
			barBottom = barTop + (Int64) (scaleFator * rBottom);
			Boolean b_GraphicsOutOfRange = false;
			// If any part of the barcode falls outside the page, it is drawn red and clipped to
			// the page edges.
			if (barLeft < lleft || barTop < ltop || barRight > lright || barBottom > lbottom)
				b_GraphicsOutOfRange = true;
			// Each edge is clamped to the page on its own, so a barcode lying wholly outside
			// collapses to a zero-width or zero-height strip on the page edge.
			barLeft = barLeft < lleft ? lleft : barLeft > lright ? lright : barLeft;
			barTop = barTop < ltop ? ltop : barTop > lbottom ? lbottom : barTop;
			barRight = barRight < lleft ? lleft : barRight > lright ? lright : barRight;
			barBottom = barBottom < ltop ? ltop : barBottom > lbottom ? lbottom : barBottom;
			gp.FillRectangle(b_GraphicsOutOfRange ? rdBrush : brush, barLeft, barTop, barRight - barLeft, barBottom - barTop);

			// The pens, brushes and Graphics are created anew on each call, so they are disposed
			// at the end of each call, and this method runs often.
			pen.Dispose();
			whiteBrush.Dispose();
			brush.Dispose();
			rdBrush.Dispose();
			gp.Dispose();
		}
	}
}
