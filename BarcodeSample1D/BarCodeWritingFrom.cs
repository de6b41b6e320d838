/*
 * Collects settings for writing a 1D barcode into an image, checks the value against the chosen
 * standard when OK is pressed, and leaves the result in public fields such as BarcodeStr, Coding,
 * Direction and the r* rectangle for the caller to read. Each combo, text box and button handler
 * updates the shared fields. SetSizeValues then recomputes the barcode width and height, and
 * ShowPreView redraws a scaled frame of the image with the rectangle CreateOutput derives. Sizes
 * and offsets are kept in pixels; Unit only decides how they are formatted for the text boxes and
 * how typed values are converted back. The constructor sets the fields before selecting combo
 * indexes because those handlers read them, and a real measurement needs pparent to be set and the
 * value to be non-empty.
 */
namespace BarcodeSample1D
{
	using System;
	using System.Drawing;
	using System.Windows.Forms;
	using AxBIDIBLib;
	using AxBIBRW1DLib;
	using AxBITIFFLib;
	using BIDISPLib;

	/// <summary>
	/// Summary description for BarCodeWritingFrom.
	/// </summary>
	public class BarCodeWritingFrom : System.Windows.Forms.Form
	{
		private System.Windows.Forms.Button BTNCancel;
		private System.Windows.Forms.Button BTNOK;
		/// <summary>
		/// Holds the value to encode. The designer caps it at 50 characters, and BTNOK_Click copies
		/// it into BarcodeStr only after it passes validation.
		/// </summary>
		private System.Windows.Forms.TextBox EDTString;

		/// <summary>
		/// Presets for IDC_COMBO_SIZE index 0 (Small), 1 (Medium) and 2 (Large), applied by
		/// SetSizeValues; index 3 (Custom) keeps whatever bar values are current.
		/// </summary>
		public int SMALL_BARSIZE = 2;
		public int SMALL_SPACESIZE = 2;
		public int SMALL_RATIO = 2;
		public int SMALL_EMPTYFRAMESIZE = 2;
		/// <summary>
		/// Each preset uses one number for all four settings (2, 4 or 8); SetSizeValues casts them
		/// to short when applying them.
		/// </summary>
		public int MEDIUM_BARSIZE = 4;
		public int MEDIUM_SPACESIZE = 4;
		public int MEDIUM_RATIO = 4;
		public int MEDIUM_EMPTYFRAMESIZE = 4;
		public int LARGE_BARSIZE = 8;
		public int LARGE_SPACESIZE = 8;
		public int LARGE_RATIO = 8;
		public int LARGE_EMPTYFRAMESIZE = 8;

		/// <summary>
		/// Written by CreateOutput in image pixels; rLeft and rTop are the corner, while rRight and
		/// rBottom carry the width and height, not edge coordinates.
		/// </summary>
		public int rLeft;
		public int rRight;
		public int rBottom;
		public int rTop;

		/// <summary>
		/// These are the bar settings passed to GetBarCodeWidth. Unless the size is Custom,
		/// SetSizeValues overwrites the first four from a preset, and IDC_ADVANCED_Click replaces
		/// all of them from the advanced dialog.
		/// </summary>
		public short BarWidth;
		public short EmptySize;
		public short SpaceWidth;
		public short Ratio;
		/// <summary>
		/// Index into IDC_COMBO_DIRECTION; CreateOutput treats 0 and 1 as horizontal and 2 and 3 as
		/// vertical.
		/// </summary>
		public short Direction;
		/// <summary>
		/// Index into IDC_COMBO_CODING that selects the character and length rules in BTNOK_Click;
		/// it is stored only there, not by the coding combo handler.
		/// </summary>
		public short Coding;
		/// <summary>
		/// Assigned only on a successful OK, so it stays unset after Cancel or a failed validation.
		/// </summary>
		public String BarcodeStr;
		public bool bOpacity;
		public bool bShowText;
		/// <summary>
		/// Index into IDC_COMBO_UNIT: 0 pixels, 1 mm, 2 inch/100. It picks the conversion used by
		/// the Leave handlers, SetSizeValues and SetOffsetValues.
		/// </summary>
		public short Unit;

		/// <summary>
		/// Index into IDC_COMBO_ALIGN: 0 Left-Top, 1 Right-Top, 2 Left-Bottom, 3 Right-Bottom; the
		/// offsets are measured from that corner of the image.
		/// </summary>
		public short m_nAlign;
		/// <summary>
		/// All sizes and offsets are held in pixels; the selected unit only changes how the text
		/// boxes show them.
		/// </summary>
		public double m_Width;
		public double m_Height;
		/// <summary>
		/// Fixed at 96, so 10 mm becomes 10 * 96 / 25.4 = 37.8 pixels.
		/// </summary>
		public double m_xDPI;
		public double m_yDPI;
		/// <summary>
		/// Pixel distances from the corner chosen by m_nAlign; the constructor sets both to 50.
		/// </summary>
		public double m_XOffset;
		public double m_YOffset;
		/// <summary>
		/// Image size in pixels from the constructor, used for right and bottom alignment and for
		/// scaling the preview.
		/// </summary>
		public double m_dwWidth;
		public double m_dwHeight;
		/// <summary>
		/// Index into IDC_COMBO_SIZE, where 3 is Custom and keeps the current bar values.
		/// </summary>
		public int m_nSize;
		/// <summary>
		/// While this is null, SetSizeValues skips the barcode measurement and uses 400 x 100
		/// pixels.
		/// </summary>
		public MainForm pparent;

		/// <summary>
		/// iWidth and iHeight are the target image size in pixels, used for right and bottom
		/// alignment and for scaling the preview.
		/// </summary>
		public BarCodeWritingFrom(int iWidth, int iHeight)
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();
			// The Medium presets match m_nSize = 1 below, so the first SetSizeValues call
			// reapplies the same bar values.
			BarWidth = (short)MEDIUM_BARSIZE;
			EmptySize = (short)MEDIUM_EMPTYFRAMESIZE;
			SpaceWidth = (short)MEDIUM_SPACESIZE;
			Ratio = (short)MEDIUM_RATIO;
			Direction = (short)0;
			Coding = (short)0;
			bShowText = true;
			bOpacity = true;
			// Index 1 is Right-Top, so by default the barcode sits 50 pixels in from the image's
			// right edge.
			m_nAlign = (short)1;
			Unit = (short)0;
			m_XOffset = 50;
			m_YOffset = 50;
			m_xDPI = 96.0;
			m_yDPI = 96.0;
			m_dwWidth = iWidth;
			m_dwHeight = iHeight;
			m_nSize = 1;
			// Each assignment raises that combo's SelectedIndexChanged handler, which reads the
			// fields set above; the coding handler also overwrites the value text with its sample.
			IDC_COMBO_CODING.SelectedIndex = Coding;
			IDC_COMBO_UNIT.SelectedIndex = Unit;
			IDC_COMBO_ALIGN.SelectedIndex = m_nAlign;
			IDC_COMBO_DIRECTION.SelectedIndex = Direction;
			IDC_COMBO_SIZE.SelectedIndex = m_nSize;
			// These fill the unit labels and offset boxes directly, whichever combo handlers ran
			// during the index assignments above.
			ShowUnit();
			SetOffsetValues();

			// Width is never user-editable here; Height is enabled only when the size is Custom.
			IDC_WIDTH.Enabled = false;
			IDC_HEIGHT.Enabled = false;
			// pparent is not yet set during construction, so this yields the 400 x 100 default.
			SetSizeValues();
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose(bool disposing)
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

		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.BTNCancel = new System.Windows.Forms.Button();
			this.BTNOK = new System.Windows.Forms.Button();
			this.EDTString = new System.Windows.Forms.TextBox();
			this.groupBox4 = new System.Windows.Forms.GroupBox();
			this.groupBox5 = new System.Windows.Forms.GroupBox();
			this.groupBox6 = new System.Windows.Forms.GroupBox();
			this.IDC_COMBO_CODING = new System.Windows.Forms.ComboBox();
			this.Label1 = new System.Windows.Forms.Label();
			this.groupBox1 = new System.Windows.Forms.GroupBox();
			this.GroupBox8 = new System.Windows.Forms.GroupBox();
			this.IDC_COMBO_DIRECTION = new System.Windows.Forms.ComboBox();
			this.GroupBox7 = new System.Windows.Forms.GroupBox();
			this.IDC_UNIT4 = new System.Windows.Forms.Label();
			this.IDC_UNIT3 = new System.Windows.Forms.Label();
			this.IDC_HEIGHT = new System.Windows.Forms.TextBox();
			this.IDC_WIDTH = new System.Windows.Forms.TextBox();
			this.Label15 = new System.Windows.Forms.Label();
			this.Label14 = new System.Windows.Forms.Label();
			this.IDC_COMBO_SIZE = new System.Windows.Forms.ComboBox();
			this.groupBox2 = new System.Windows.Forms.GroupBox();
			this.IDC_UNIT2 = new System.Windows.Forms.Label();
			this.IDC_UNIT1 = new System.Windows.Forms.Label();
			this.IDC_YOFFSET = new System.Windows.Forms.TextBox();
			this.IDC_XOFFSET = new System.Windows.Forms.TextBox();
			this.Label13 = new System.Windows.Forms.Label();
			this.Label12 = new System.Windows.Forms.Label();
			this.groupBox9 = new System.Windows.Forms.GroupBox();
			this.IDC_PREVIEW = new System.Windows.Forms.Panel();
			this.IDC_COMBO_ALIGN = new System.Windows.Forms.ComboBox();
			this.IDC_COMBO_UNIT = new System.Windows.Forms.ComboBox();
			this.Label11 = new System.Windows.Forms.Label();
			this.Label6 = new System.Windows.Forms.Label();
			this.IDC_ADVANCED = new System.Windows.Forms.Button();
			this.groupBox4.SuspendLayout();
			this.groupBox5.SuspendLayout();
			this.groupBox6.SuspendLayout();
			this.groupBox1.SuspendLayout();
			this.GroupBox8.SuspendLayout();
			this.GroupBox7.SuspendLayout();
			this.groupBox2.SuspendLayout();
			this.groupBox9.SuspendLayout();
			this.SuspendLayout();
			// 
			// BTNCancel
			// 
			this.BTNCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.BTNCancel.Location = new System.Drawing.Point(410, 621);
			this.BTNCancel.Name = "BTNCancel";
			this.BTNCancel.Size = new System.Drawing.Size(75, 23);
			this.BTNCancel.TabIndex = 35;
			this.BTNCancel.Text = "&Cancel";
			this.BTNCancel.Click += new System.EventHandler(this.BTNCancel_Click);
			// 
			// BTNOK
			// 
			this.BTNOK.Location = new System.Drawing.Point(329, 621);
			this.BTNOK.Name = "BTNOK";
			this.BTNOK.Size = new System.Drawing.Size(75, 23);
			this.BTNOK.TabIndex = 0;
			this.BTNOK.Text = "&OK";
			this.BTNOK.Click += new System.EventHandler(this.BTNOK_Click);
			// 
			// EDTString
			// 
			this.EDTString.Location = new System.Drawing.Point(16, 19);
			this.EDTString.MaxLength = 50;
			this.EDTString.Name = "EDTString";
			this.EDTString.Size = new System.Drawing.Size(418, 20);
			this.EDTString.TabIndex = 23;
			this.EDTString.Text = "1234567890";
			this.EDTString.TextChanged += new System.EventHandler(this.EDTString_TextChanged);
			this.EDTString.Leave += new System.EventHandler(this.EDTString_Leave);
			// 
			// groupBox4
			// 
			this.groupBox4.Controls.Add(this.groupBox5);
			this.groupBox4.Controls.Add(this.groupBox6);
			this.groupBox4.Location = new System.Drawing.Point(12, 12);
			this.groupBox4.Name = "groupBox4";
			this.groupBox4.Size = new System.Drawing.Size(473, 593);
			this.groupBox4.TabIndex = 51;
			this.groupBox4.TabStop = false;
			this.groupBox4.Text = "Barcode Options";
			// 
			// groupBox5
			// 
			this.groupBox5.Controls.Add(this.EDTString);
			this.groupBox5.Location = new System.Drawing.Point(11, 88);
			this.groupBox5.Name = "groupBox5";
			this.groupBox5.Size = new System.Drawing.Size(447, 59);
			this.groupBox5.TabIndex = 1;
			this.groupBox5.TabStop = false;
			this.groupBox5.Text = "Value";
			// 
			// groupBox6
			// 
			this.groupBox6.Controls.Add(this.IDC_COMBO_CODING);
			this.groupBox6.Controls.Add(this.Label1);
			this.groupBox6.Location = new System.Drawing.Point(11, 18);
			this.groupBox6.Name = "groupBox6";
			this.groupBox6.Size = new System.Drawing.Size(447, 64);
			this.groupBox6.TabIndex = 0;
			this.groupBox6.TabStop = false;
			this.groupBox6.Text = "Type";
			// 
			// IDC_COMBO_CODING
			// 
			this.IDC_COMBO_CODING.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.IDC_COMBO_CODING.FormattingEnabled = true;
			this.IDC_COMBO_CODING.Items.AddRange(new System.Object[] {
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
			this.IDC_COMBO_CODING.Location = new System.Drawing.Point(113, 23);
			this.IDC_COMBO_CODING.Name = "IDC_COMBO_CODING";
			this.IDC_COMBO_CODING.Size = new System.Drawing.Size(321, 21);
			this.IDC_COMBO_CODING.TabIndex = 2;
			this.IDC_COMBO_CODING.SelectedIndexChanged += new System.EventHandler(this.IDC_COMBO_CODING_SelectedIndexChanged);
			// 
			// Label1
			// 
			this.Label1.AutoSize = true;
			this.Label1.Location = new System.Drawing.Point(13, 27);
			this.Label1.Name = "Label1";
			this.Label1.Size = new System.Drawing.Size(96, 13);
			this.Label1.TabIndex = 1;
			this.Label1.Text = "Barcode Standard:";
			// 
			// groupBox1
			// 
			this.groupBox1.Controls.Add(this.GroupBox8);
			this.groupBox1.Controls.Add(this.GroupBox7);
			this.groupBox1.Controls.Add(this.groupBox2);
			this.groupBox1.Controls.Add(this.groupBox9);
			this.groupBox1.Controls.Add(this.IDC_COMBO_ALIGN);
			this.groupBox1.Controls.Add(this.IDC_COMBO_UNIT);
			this.groupBox1.Controls.Add(this.Label11);
			this.groupBox1.Controls.Add(this.Label6);
			this.groupBox1.Location = new System.Drawing.Point(29, 179);
			this.groupBox1.Name = "groupBox1";
			this.groupBox1.Size = new System.Drawing.Size(441, 406);
			this.groupBox1.TabIndex = 52;
			this.groupBox1.TabStop = false;
			this.groupBox1.Text = "Position and Size";
			// 
			// GroupBox8
			// 
			this.GroupBox8.Controls.Add(this.IDC_COMBO_DIRECTION);
			this.GroupBox8.Location = new System.Drawing.Point(15, 322);
			this.GroupBox8.Name = "GroupBox8";
			this.GroupBox8.Size = new System.Drawing.Size(175, 64);
			this.GroupBox8.TabIndex = 7;
			this.GroupBox8.TabStop = false;
			this.GroupBox8.Text = "Direction";
			// 
			// IDC_COMBO_DIRECTION
			// 
			this.IDC_COMBO_DIRECTION.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.IDC_COMBO_DIRECTION.FormattingEnabled = true;
			this.IDC_COMBO_DIRECTION.Items.AddRange(new System.Object[] {
            "Left-Right",
            "Right-Left",
            "Top-Bottom",
            "Bottom-Top"});
			this.IDC_COMBO_DIRECTION.Location = new System.Drawing.Point(28, 24);
			this.IDC_COMBO_DIRECTION.Name = "IDC_COMBO_DIRECTION";
			this.IDC_COMBO_DIRECTION.Size = new System.Drawing.Size(119, 21);
			this.IDC_COMBO_DIRECTION.TabIndex = 0;
			this.IDC_COMBO_DIRECTION.SelectedIndexChanged += new System.EventHandler(this.IDC_COMBO_DIRECTION_SelectedIndexChanged);
			// 
			// GroupBox7
			// 
			this.GroupBox7.Controls.Add(this.IDC_UNIT4);
			this.GroupBox7.Controls.Add(this.IDC_UNIT3);
			this.GroupBox7.Controls.Add(this.IDC_HEIGHT);
			this.GroupBox7.Controls.Add(this.IDC_WIDTH);
			this.GroupBox7.Controls.Add(this.Label15);
			this.GroupBox7.Controls.Add(this.Label14);
			this.GroupBox7.Controls.Add(this.IDC_COMBO_SIZE);
			this.GroupBox7.Location = new System.Drawing.Point(15, 190);
			this.GroupBox7.Name = "GroupBox7";
			this.GroupBox7.Size = new System.Drawing.Size(175, 124);
			this.GroupBox7.TabIndex = 6;
			this.GroupBox7.TabStop = false;
			this.GroupBox7.Text = "Size";
			// 
			// IDC_UNIT4
			// 
			this.IDC_UNIT4.AutoSize = true;
			this.IDC_UNIT4.Location = new System.Drawing.Point(121, 91);
			this.IDC_UNIT4.Name = "IDC_UNIT4";
			this.IDC_UNIT4.Size = new System.Drawing.Size(27, 13);
			this.IDC_UNIT4.TabIndex = 6;
			this.IDC_UNIT4.Text = "xxxx";
			// 
			// IDC_UNIT3
			// 
			this.IDC_UNIT3.AutoSize = true;
			this.IDC_UNIT3.Location = new System.Drawing.Point(125, 58);
			this.IDC_UNIT3.Name = "IDC_UNIT3";
			this.IDC_UNIT3.Size = new System.Drawing.Size(27, 13);
			this.IDC_UNIT3.TabIndex = 5;
			this.IDC_UNIT3.Text = "xxxx";
			// 
			// IDC_HEIGHT
			// 
			this.IDC_HEIGHT.Location = new System.Drawing.Point(49, 88);
			this.IDC_HEIGHT.Name = "IDC_HEIGHT";
			this.IDC_HEIGHT.Size = new System.Drawing.Size(70, 20);
			this.IDC_HEIGHT.TabIndex = 4;
			this.IDC_HEIGHT.Leave += new System.EventHandler(this.IDC_HEIGHT_Leave);
			// 
			// IDC_WIDTH
			// 
			this.IDC_WIDTH.Location = new System.Drawing.Point(49, 55);
			this.IDC_WIDTH.Name = "IDC_WIDTH";
			this.IDC_WIDTH.Size = new System.Drawing.Size(70, 20);
			this.IDC_WIDTH.TabIndex = 3;
			this.IDC_WIDTH.Leave += new System.EventHandler(this.IDC_WIDTH_Leave);
			// 
			// Label15
			// 
			this.Label15.AutoSize = true;
			this.Label15.Location = new System.Drawing.Point(7, 95);
			this.Label15.Name = "Label15";
			this.Label15.Size = new System.Drawing.Size(41, 13);
			this.Label15.TabIndex = 2;
			this.Label15.Text = "Height:";
			// 
			// Label14
			// 
			this.Label14.AutoSize = true;
			this.Label14.Location = new System.Drawing.Point(7, 62);
			this.Label14.Name = "Label14";
			this.Label14.Size = new System.Drawing.Size(38, 13);
			this.Label14.TabIndex = 1;
			this.Label14.Text = "Width:";
			// 
			// IDC_COMBO_SIZE
			// 
			this.IDC_COMBO_SIZE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.IDC_COMBO_SIZE.FormattingEnabled = true;
			this.IDC_COMBO_SIZE.Items.AddRange(new System.Object[] {
            "Small",
            "Medium",
            "Large",
            "Custom"});
			this.IDC_COMBO_SIZE.Location = new System.Drawing.Point(28, 21);
			this.IDC_COMBO_SIZE.Name = "IDC_COMBO_SIZE";
			this.IDC_COMBO_SIZE.Size = new System.Drawing.Size(120, 21);
			this.IDC_COMBO_SIZE.TabIndex = 0;
			this.IDC_COMBO_SIZE.SelectedIndexChanged += new System.EventHandler(this.IDC_COMBO_SIZE_SelectedIndexChanged);
			// 
			// groupBox2
			// 
			this.groupBox2.Controls.Add(this.IDC_UNIT2);
			this.groupBox2.Controls.Add(this.IDC_UNIT1);
			this.groupBox2.Controls.Add(this.IDC_YOFFSET);
			this.groupBox2.Controls.Add(this.IDC_XOFFSET);
			this.groupBox2.Controls.Add(this.Label13);
			this.groupBox2.Controls.Add(this.Label12);
			this.groupBox2.Location = new System.Drawing.Point(15, 90);
			this.groupBox2.Name = "groupBox2";
			this.groupBox2.Size = new System.Drawing.Size(175, 89);
			this.groupBox2.TabIndex = 5;
			this.groupBox2.TabStop = false;
			this.groupBox2.Text = "Offset";
			// 
			// IDC_UNIT2
			// 
			this.IDC_UNIT2.AutoSize = true;
			this.IDC_UNIT2.Location = new System.Drawing.Point(120, 57);
			this.IDC_UNIT2.Name = "IDC_UNIT2";
			this.IDC_UNIT2.Size = new System.Drawing.Size(27, 13);
			this.IDC_UNIT2.TabIndex = 5;
			this.IDC_UNIT2.Text = "xxxx";
			// 
			// IDC_UNIT1
			// 
			this.IDC_UNIT1.AutoSize = true;
			this.IDC_UNIT1.Location = new System.Drawing.Point(121, 25);
			this.IDC_UNIT1.Name = "IDC_UNIT1";
			this.IDC_UNIT1.Size = new System.Drawing.Size(27, 13);
			this.IDC_UNIT1.TabIndex = 4;
			this.IDC_UNIT1.Text = "xxxx";
			// 
			// IDC_YOFFSET
			// 
			this.IDC_YOFFSET.Location = new System.Drawing.Point(49, 54);
			this.IDC_YOFFSET.Name = "IDC_YOFFSET";
			this.IDC_YOFFSET.Size = new System.Drawing.Size(70, 20);
			this.IDC_YOFFSET.TabIndex = 3;
			this.IDC_YOFFSET.Leave += new System.EventHandler(this.IDC_YOFFSET_Leave);
			// 
			// IDC_XOFFSET
			// 
			this.IDC_XOFFSET.Location = new System.Drawing.Point(49, 22);
			this.IDC_XOFFSET.Name = "IDC_XOFFSET";
			this.IDC_XOFFSET.Size = new System.Drawing.Size(70, 20);
			this.IDC_XOFFSET.TabIndex = 2;
			this.IDC_XOFFSET.Leave += new System.EventHandler(this.IDC_XOFFSET_Leave);
			// 
			// Label13
			// 
			this.Label13.AutoSize = true;
			this.Label13.Location = new System.Drawing.Point(13, 61);
			this.Label13.Name = "Label13";
			this.Label13.Size = new System.Drawing.Size(34, 13);
			this.Label13.TabIndex = 1;
			this.Label13.Text = "Y-dir.:";
			// 
			// Label12
			// 
			this.Label12.AutoSize = true;
			this.Label12.Location = new System.Drawing.Point(13, 25);
			this.Label12.Name = "Label12";
			this.Label12.Size = new System.Drawing.Size(34, 13);
			this.Label12.TabIndex = 0;
			this.Label12.Text = "X-dir.:";
			// 
			// groupBox9
			// 
			this.groupBox9.Controls.Add(this.IDC_PREVIEW);
			this.groupBox9.Location = new System.Drawing.Point(203, 21);
			this.groupBox9.Name = "groupBox9";
			this.groupBox9.Size = new System.Drawing.Size(225, 365);
			this.groupBox9.TabIndex = 4;
			this.groupBox9.TabStop = false;
			this.groupBox9.Text = "Preview";
			// 
			// IDC_PREVIEW
			// 
			this.IDC_PREVIEW.Location = new System.Drawing.Point(14, 28);
			this.IDC_PREVIEW.Name = "IDC_PREVIEW";
			this.IDC_PREVIEW.Size = new System.Drawing.Size(196, 318);
			this.IDC_PREVIEW.TabIndex = 1;
			// 
			// IDC_COMBO_ALIGN
			// 
			this.IDC_COMBO_ALIGN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.IDC_COMBO_ALIGN.FormattingEnabled = true;
			this.IDC_COMBO_ALIGN.Items.AddRange(new System.Object[] {
            "Left-Top",
            "Right-Top",
            "Left-Bottom",
            "Right-Bottom"});
			this.IDC_COMBO_ALIGN.Location = new System.Drawing.Point(74, 56);
			this.IDC_COMBO_ALIGN.Name = "IDC_COMBO_ALIGN";
			this.IDC_COMBO_ALIGN.Size = new System.Drawing.Size(116, 21);
			this.IDC_COMBO_ALIGN.TabIndex = 3;
			this.IDC_COMBO_ALIGN.SelectedIndexChanged += new System.EventHandler(this.IDC_COMBO_ALIGN_SelectedIndexChanged);
			// 
			// IDC_COMBO_UNIT
			// 
			this.IDC_COMBO_UNIT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.IDC_COMBO_UNIT.FormattingEnabled = true;
			this.IDC_COMBO_UNIT.Items.AddRange(new System.Object[] {
            "pixels",
            "mm",
            "inch/100"});
			this.IDC_COMBO_UNIT.Location = new System.Drawing.Point(74, 21);
			this.IDC_COMBO_UNIT.Name = "IDC_COMBO_UNIT";
			this.IDC_COMBO_UNIT.Size = new System.Drawing.Size(116, 21);
			this.IDC_COMBO_UNIT.TabIndex = 2;
			this.IDC_COMBO_UNIT.SelectedIndexChanged += new System.EventHandler(this.IDC_COMBO_UNIT_SelectedIndexChanged);
			// 
			// Label11
			// 
			this.Label11.AutoSize = true;
			this.Label11.Location = new System.Drawing.Point(32, 59);
			this.Label11.Name = "Label11";
			this.Label11.Size = new System.Drawing.Size(33, 13);
			this.Label11.TabIndex = 1;
			this.Label11.Text = "Align:";
			// 
			// Label6
			// 
			this.Label6.AutoSize = true;
			this.Label6.Location = new System.Drawing.Point(37, 24);
			this.Label6.Name = "Label6";
			this.Label6.Size = new System.Drawing.Size(29, 13);
			this.Label6.TabIndex = 0;
			this.Label6.Text = "Unit:";
			// 
			// IDC_ADVANCED
			// 
			this.IDC_ADVANCED.Location = new System.Drawing.Point(202, 621);
			this.IDC_ADVANCED.Name = "IDC_ADVANCED";
			this.IDC_ADVANCED.Size = new System.Drawing.Size(121, 23);
			this.IDC_ADVANCED.TabIndex = 53;
			this.IDC_ADVANCED.Text = "&Advanced Settings";
			this.IDC_ADVANCED.Click += new System.EventHandler(this.IDC_ADVANCED_Click);
			// 
			// BarCodeWritingFrom
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6.0F, 13.0F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(495, 655);
			this.Controls.Add(this.IDC_ADVANCED);
			this.Controls.Add(this.groupBox1);
			this.Controls.Add(this.groupBox4);
			this.Controls.Add(this.BTNCancel);
			this.Controls.Add(this.BTNOK);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "BarCodeWritingFrom";
			this.ShowInTaskbar = false;
			this.Text = "Barcode Writing";
			this.Paint += new System.Windows.Forms.PaintEventHandler(this.BarCodeWritingFrom_Paint);
			this.groupBox4.ResumeLayout(false);
			this.groupBox5.ResumeLayout(false);
			this.groupBox5.PerformLayout();
			this.groupBox6.ResumeLayout(false);
			this.groupBox6.PerformLayout();
			this.groupBox1.ResumeLayout(false);
			this.groupBox1.PerformLayout();
			this.GroupBox8.ResumeLayout(false);
			this.GroupBox7.ResumeLayout(false);
			this.GroupBox7.PerformLayout();
			this.groupBox2.ResumeLayout(false);
			this.groupBox2.PerformLayout();
			this.groupBox9.ResumeLayout(false);
			this.ResumeLayout(false);
		}		

		/// <summary>
		/// Checks run in order, and the first failure shows a message, puts focus back in the value
		/// box and returns with the dialog still open and no fields changed except Coding and
		/// Direction.
		/// </summary>
		private void BTNOK_Click(Object sender, System.EventArgs e) 
		{
			// Checked first because the length rules below cover only some standards.
			if (EDTString.Text.Length == 0) 
			{
				MessageBox.Show("Please enter a value to code!", "Barcode Sample", (MessageBoxButtons.OK), MessageBoxIcon.Hand);
				EDTString.Focus();
				return ;
			}

			// Copy dialog values to variables
            Coding = (short) IDC_COMBO_CODING.SelectedIndex;
            Direction = (short) IDC_COMBO_DIRECTION.SelectedIndex;

			// Indexes 4 to 8 and 10 to 11 accept digits only; Char.IsNumber accepts any Unicode
			// number character, not just 0 to 9.
			if ((Coding >= 4 && Coding <= 8) || Coding >= 10)
			{
                for(int i = 0; i < EDTString.Text.Length; i++)
                {
                    if (!System.Char.IsNumber(EDTString.Text[i]))
                    {
                        MessageBox.Show("Invalid characters in selected barcode standard!\nSee documentation for allowed characters!", "Barcode Sample", (MessageBoxButtons.OK), MessageBoxIcon.Hand);
					    EDTString.Focus();
					    return ;
                    }
                }
                // Fixed lengths: UPC-A 11, UPC-E 6, EAN-13 12, EAN-8 7; the 2 from 5 standards
                // take any length.
                if (Coding == 10 && EDTString.Text.Length != 11)
                {
                    MessageBox.Show("Value to code must be 11 long.", "Barcode Sample", (MessageBoxButtons.OK), MessageBoxIcon.Hand);
				    EDTString.Focus();
				    return ;
                }
                if (Coding == 11 && EDTString.Text.Length != 6)
                {
                    MessageBox.Show("Value to code must be 6 long.", "Barcode Sample", (MessageBoxButtons.OK), MessageBoxIcon.Hand);
				    EDTString.Focus();
				    return ;
                }
                if (Coding == 5 && EDTString.Text.Length != 12)
                {
                    MessageBox.Show("Value to code must be 12 long.", "Barcode Sample", (MessageBoxButtons.OK), MessageBoxIcon.Hand);
				    EDTString.Focus();
				    return ;
                }
                if (Coding == 4 && EDTString.Text.Length != 7)
                {
                    MessageBox.Show("Value to code must be 7 long.", "Barcode Sample", (MessageBoxButtons.OK), MessageBoxIcon.Hand);
				    EDTString.Focus();
				    return ;
                }

			}
			else if (Coding == 9)
			{
				// Plessey: digits and the letters A to F in either case.
				for (int i = 0; i < EDTString.Text.Length; i++)
				{
					if (!System.Char.IsNumber(EDTString.Text[i]) && (EDTString.Text[i] < 'A' || EDTString.Text[i] > 'F') && (EDTString.Text[i] < 'a' || EDTString.Text[i] > 'f'))
					{
						MessageBox.Show("Invalid characters in selected barcode standard!\nSee documentation for allowed characters!", "Barcode Sample", (MessageBoxButtons.OK), MessageBoxIcon.Hand);
						EDTString.Focus();
						return ;
					}
				}
			}
			else if (Coding == 3)
			{
                // Code 3 of 9: digits, letters in either case, and - space . $ / + %.
                for(int i = 0; i < EDTString.Text.Length; i++)
                {
                    if(!System.Char.IsNumber(EDTString.Text[i]) && 
                        (EDTString.Text[i] < 'A' || EDTString.Text[i] > 'Z') &&
                        (EDTString.Text[i] < 'a' || EDTString.Text[i] > 'z') &&
                        (EDTString.Text[i] != '-') && (EDTString.Text[i] != ' ') &&
                        (EDTString.Text[i] != '.') && (EDTString.Text[i] != '$') &&
                        (EDTString.Text[i] != '/') && (EDTString.Text[i] != '+') &&
                        (EDTString.Text[i] != '%'))
                    {
                        MessageBox.Show("Invalid characters in selected barcode standard!\nSee documentation for allowed characters!", "Barcode Sample", (MessageBoxButtons.OK), MessageBoxIcon.Hand);
					    EDTString.Focus();
					    return ;
                    }
                }
			}
			else if (Coding == 0)
			{
                // Codabar: digits, A to E in either case, t n T N *, and - $ / + .
                for(int i = 0; i < EDTString.Text.Length; i++)
                {
                    if(!System.Char.IsNumber(EDTString.Text[i]) && 
                        (EDTString.Text[i] < 'A' || EDTString.Text[i] > 'E') &&
                        (EDTString.Text[i] < 'a' || EDTString.Text[i] > 'e') &&
                        (EDTString.Text[i] != 't') && (EDTString.Text[i] != '*') &&
                        (EDTString.Text[i] != '-') && (EDTString.Text[i] != 'n') &&
                        (EDTString.Text[i] != 'T') && (EDTString.Text[i] != 'N') &&
                        (EDTString.Text[i] != '$') && (EDTString.Text[i] != '/') &&
                        (EDTString.Text[i] != '+') && (EDTString.Text[i] != '.'))
                    {
                        MessageBox.Show("Invalid characters in selected barcode standard!\nSee documentation for allowed characters!", "Barcode Sample", (MessageBoxButtons.OK), MessageBoxIcon.Hand);
					    EDTString.Focus();
					    return ;
                    }
                }
			}
			else if (Coding == 1)
			{
                // Code 11: digits and '-' only.
                for(int i = 0; i < EDTString.Text.Length; i++)
                {
                    if(!System.Char.IsNumber(EDTString.Text[i]) && EDTString.Text[i] != '-')
                    {
                        MessageBox.Show("Invalid characters in selected barcode standard!\nSee documentation for allowed characters!", "Barcode Sample", (MessageBoxButtons.OK), MessageBoxIcon.Hand);
					    EDTString.Focus();
					    return ;
                    }
                }
			}
			else if (Coding == 2)
			{
                for (int i = 0; i < EDTString.Text.Length; i++)
                {
                    // Code128: printable ASCII from space up to 127 inclusive; control characters
                    // and anything above 127 are rejected.
                    if (EDTString.Text[i] < ' ' || EDTString.Text[i] > 127)
                    {
                        MessageBox.Show("Invalid characters in selected barcode standard!\nSee documentation for allowed characters!", "Barcode Sample", (MessageBoxButtons.OK), MessageBoxIcon.Hand);
						EDTString.Focus();
						return ;
                    }
                }
			}
			// The value and rectangle must be stored before the dialog closes, since the caller
			// reads these fields afterwards.
			BarcodeStr = EDTString.Text;
			// SetSizeValues recomputes width and height from the final text and bar settings,
			// replacing any size typed into the boxes. CreateOutput then turns them into the
			// rectangle fields.
			SetSizeValues();
			CreateOutput();
			Close();
			DialogResult = DialogResult.OK;
		} //BTNOK_Click

		private void BTNCancel_Click(Object sender, System.EventArgs e) 
		{
			Close();
			DialogResult = DialogResult.Cancel;
		} //BTNCancel_Click

		/// <summary>
		/// Each sample passes the rule BTNOK_Click applies to that standard, such as 12 digits for
		/// EAN-13; an unselected index (-1) takes the default sample.
		/// </summary>
		private void IDC_COMBO_CODING_SelectedIndexChanged(Object sender, System.EventArgs e) 
		{
			int iBarcode = IDC_COMBO_CODING.SelectedIndex;
			switch (iBarcode)
			{
				case 0 : 
				default :
					EDTString.Text = "1234567890";
					break ;
				case 1 : 
					EDTString.Text = "1234567890";
					break ;
				case 2 : 
					EDTString.Text = "1234567890";
					break ;
				case 3 : 
					EDTString.Text = "1234567890";
					break ;
				case 4 : 
					EDTString.Text = "1234567";
					break ;
				case 5 : 
					EDTString.Text = "123456789012";
					break ;
				case 6 : 
					EDTString.Text = "1234567890";
					break ;
				case 7 : 
					EDTString.Text = "1234567890";
					break ;
				case 8 : 
					EDTString.Text = "1234567890";
					break ;
				case 9 : 
					EDTString.Text = "1234567890";
					break ;
				case 10 : 
					EDTString.Text = "12345678901";
					break ;
				case 11 : 
					EDTString.Text = "123456";
					break ;
			}
			// Assigning EDTString.Text raises TextChanged when the text actually differs, and that
			// handler makes the same two calls. Calling them here also covers a sample equal to
			// the current text.
			SetSizeValues();
			ShowPreView();			
		} //IDC_COMBO_CODING_SelectedIndexChanged

		private void IDC_COMBO_UNIT_SelectedIndexChanged(Object sender, System.EventArgs e) 
		{
            // Stored pixel values stay unchanged; only their display is converted to the new unit.
            Unit = (short) IDC_COMBO_UNIT.SelectedIndex;
			ShowUnit();
			SetOffsetValues();
			SetSizeValues();
		} //IDC_COMBO_UNIT_SelectedIndexChanged

		/// <summary>
		/// Alignment affects only where CreateOutput places the rectangle, so no size needs
		/// recomputing; the preview redraw calls CreateOutput again.
		/// </summary>
		private void IDC_COMBO_ALIGN_SelectedIndexChanged(Object sender, System.EventArgs e) 
		{
            m_nAlign = (short ) IDC_COMBO_ALIGN.SelectedIndex;
			ShowPreView();			
		} //IDC_COMBO_ALIGN_SelectedIndexChanged

		private void IDC_COMBO_SIZE_SelectedIndexChanged(Object sender, System.EventArgs e) 
		{
            m_nSize = (short) IDC_COMBO_SIZE.SelectedIndex;

			// Only the height box is opened for Custom; the width box stays disabled since
			// SetSizeValues derives the width from the barcode.
			if (m_nSize == 3)
			{
				IDC_HEIGHT.Enabled = true;
			}
			else
			{
				IDC_HEIGHT.Enabled = false;
			}
			SetSizeValues();
			ShowPreView();
		} //IDC_COMBO_SIZE_SelectedIndexChanged

		private void IDC_COMBO_DIRECTION_SelectedIndexChanged(Object sender, System.EventArgs e) 
		{
			short iDirection = 0;
			iDirection = (short) IDC_COMBO_DIRECTION.SelectedIndex;
			// Direction still holds the previous selection until it is assigned below; an index
			// outside 0 to 3 returns without updating it.
			switch (Direction)
			{
				case 0: // Left -> Right
				case 1: // Right -> Left
					if (Direction >= 2)
					{
						int i = rBottom;
						rBottom = rRight;
						rRight = i;
					}
					break ;
				case 2: // Top -> Bottom
				case 3: // Bottom -> Top
					if (Direction < 2)
					{
						int i = rBottom;
						rBottom = rRight;
						rRight = i;
					}
					break ;
				default:
					return ;
			}
			// ShowPreView calls CreateOutput, which rebuilds rRight and rBottom from the new
			// Direction, so the preview shows the new orientation.
			Direction = iDirection;
			ShowPreView();
		} //IDC_COMBO_DIRECTION_SelectedIndexChanged

		/// <summary>
		/// Runs on every keystroke, so the barcode is remeasured and the preview redrawn as the
		/// value is typed.
		/// </summary>
		private void EDTString_TextChanged(Object sender, System.EventArgs e) 
		{
			SetSizeValues();
			ShowPreView();
		} //EDTString_TextChanged

		/// <summary>
		/// Repeats the remeasure when focus leaves, even when the text is unchanged.
		/// </summary>
		private void EDTString_Leave(Object sender, System.EventArgs e) 
		{
			SetSizeValues();
			ShowPreView();
		} //EDTString_Leave

		/// <summary>
		/// The typed number is read in the current unit and converted to pixels with the horizontal
		/// DPI. Leave fires even when the text is unchanged, so a rounded value shown in mm is
		/// parsed back: 13 mm becomes 13 * 96 / 25.4 = 49.13 pixels.
		/// </summary>
		private void IDC_XOFFSET_Leave(Object sender, System.EventArgs e) 
		{
			short iVal =0;
			try
			{
                iVal= System.Convert.ToInt16(IDC_XOFFSET.Text, 10);
				// Values below 1 take the same path as non-numeric text; Convert.ToInt16 also
				// throws above 32767, so accepted input is 1 to 32767 in the current unit.
				if (iVal < 1)
				{
					throw new System.ArgumentNullException();
				}
			}
			catch(System.Exception cex)
			{
				// Any parse failure, overflow or value below 1 ends here; m_XOffset keeps its
				// previous value and focus returns to the box.
				MessageBox.Show("Please enter only numeric value to the X Offset.", "Barcode Sample", MessageBoxButtons.OK);
				IDC_XOFFSET.Focus();
				return ;
			}
			switch (Unit)
			{
				case 0:
					// In pixel units the entered number is stored as it is.
					m_XOffset = iVal;
					break ;
				case 1:
					m_XOffset = iVal * m_xDPI / 25.4;
					break ;
				case 2:
					// inch/100 to pixels: 50 becomes 50 * 96 / 100 = 48.
					m_XOffset = iVal * m_xDPI / 100;
					break ;
			}
			ShowPreView();
		} //IDC_XOFFSET_Leave

		/// <summary>
		/// Mirrors IDC_XOFFSET_Leave but converts with m_yDPI; rejected input leaves m_YOffset
		/// unchanged.
		/// </summary>
		private void IDC_YOFFSET_Leave(Object sender, System.EventArgs e) 
		{
			short iVal =0;
			try
			{
                iVal= (short)System.Convert.ToInt16(IDC_YOFFSET.Text, 10);
				if (iVal < 1)
				{
					throw new System.ArgumentNullException();
				}
			}
			catch(System.Exception cex)
			{
				MessageBox.Show("Please enter only numeric value to the Y Offset.", "Barcode Sample", MessageBoxButtons.OK);
				IDC_YOFFSET.Focus();
				return ;
			}
			switch (Unit)
			{
				case 0:
					m_YOffset = iVal;
					break ;
				case 1:
					m_YOffset = iVal * m_yDPI / 25.4;
					break ;
				case 2:
					m_YOffset = iVal * m_yDPI / 100;
					break ;
			}
			ShowPreView();
		} //IDC_YOFFSET_Leave

		/// <summary>
		/// The constructor disables IDC_WIDTH and no code in this form enables it, so while that
		/// holds the box cannot take focus and this handler does not run.
		/// </summary>
		private void IDC_WIDTH_Leave(Object sender, System.EventArgs e) 
		{
			short iVal =0;
			try
			{
                iVal= System.Convert.ToInt16(IDC_WIDTH.Text, 10);
				if (iVal < 1)
				{
					throw new System.ArgumentNullException();
				}
			}
			catch(System.Exception cex)
			{
				MessageBox.Show("Please enter only numeric value to the Width Box.", "Barcode Sample", MessageBoxButtons.OK);
				IDC_WIDTH.Focus();
				return ;
			}
			switch (Unit)
			{
				case 0:
					m_Width = iVal;
					break ;
				case 1:
					// mm to pixels: 100 mm becomes 100 * 96 / 25.4 = 377.95 pixels.
					m_Width = iVal * m_xDPI / 25.4;
					break ;
				case 2:
					m_Width = iVal * m_xDPI / 100;
					break ;
			}
			ShowPreView();
		} //IDC_WIDTH_Leave

		/// <summary>
		/// Reachable only while the size is Custom, since the height box is disabled otherwise. The
		/// stored height lasts until the next SetSizeValues call, which replaces it with a quarter
		/// of the measured width.
		/// </summary>
		private void IDC_HEIGHT_Leave(Object sender, System.EventArgs e) 
		{
			short iVal =0;
			try
			{
                iVal= System.Convert.ToInt16(IDC_HEIGHT.Text, 10);
				if (iVal < 1)
				{
					throw new System.ArgumentNullException();
				}
			}
			catch(System.Exception cex)
			{
				MessageBox.Show("Please enter only numeric value to the Height Box.", "Barcode Sample", MessageBoxButtons.OK);
				IDC_HEIGHT.Focus();
				return ;
			}
			switch (Unit)
			{
				case 0:
					m_Height = iVal;
					break ;
				case 1:
					// 25 mm becomes 25 * 96 / 25.4 = 94.49 pixels.
					m_Height = iVal * m_yDPI / 25.4;
					break ;
				case 2:
					m_Height = iVal * m_yDPI / 100;
					break ;
			}
			ShowPreView();
		} //IDC_HEIGHT_Leave

		/// <summary>
		/// Copies the six advanced settings into a new FormAdvancedSettings, shows it modally, and
		/// takes its values back only on OK.
		/// </summary>
		private void IDC_ADVANCED_Click(Object sender, System.EventArgs e) 
		{
			// The advanced dialog starts from the current values; nothing changes unless it
			// returns OK with at least one setting different.
			FormAdvancedSettings DlgAdv = new FormAdvancedSettings();
			DlgAdv.BarWidth = BarWidth;
			DlgAdv.EmptySize = EmptySize;
			DlgAdv.SpaceWidth = SpaceWidth;
			DlgAdv.Ratio = Ratio;
			DlgAdv.bOpacity = bOpacity;
			DlgAdv.bShowText = bShowText;
            if (DlgAdv.ShowDialog().Equals(DialogResult.OK))
			{
				// The comparison covers all six settings, so an OK with nothing changed leaves the
				// size selection as it was.
				if (BarWidth != DlgAdv.BarWidth || EmptySize != DlgAdv.EmptySize || SpaceWidth != DlgAdv.SpaceWidth || Ratio != DlgAdv.Ratio || bOpacity != DlgAdv.bOpacity || bShowText != DlgAdv.bShowText)
				{
					BarWidth = DlgAdv.BarWidth;
					EmptySize = DlgAdv.EmptySize;
					SpaceWidth = DlgAdv.SpaceWidth;
					Ratio = DlgAdv.Ratio;
					bOpacity = DlgAdv.bOpacity;
					bShowText = DlgAdv.bShowText;
					// Custom (3) makes SetSizeValues keep the advanced bar values instead of a
					// preset; the explicit calls below also cover the case where 3 was already
					// selected and no change event fires.
					m_nSize = 3;
                    // Setting the index raises the size handler when the index changes, which also
                    // enables the height box and refreshes the preview.
                    IDC_COMBO_SIZE.SelectedIndex = m_nSize;
					IDC_HEIGHT.Enabled = true;
					SetSizeValues();
					ShowPreView();
				}
			}
		} //IDC_ADVANCED_Click

		/// <summary>
		/// The preview is drawn through CreateGraphics and is not retained, so it is redrawn on
		/// every paint of the form.
		/// </summary>
		private void BarCodeWritingFrom_Paint(Object sender, System.Windows.Forms.PaintEventArgs e) 
		{
			ShowPreView();
		} //BarCodeWritingFrom_Paint

		/// <summary>
		/// Applies the preset for m_nSize, measures the barcode width, derives the height, and
		/// writes both to the size boxes in the current unit. For size 3 or any other index, the
		/// switch leaves the bar values as they are.
		/// </summary>
		private void SetSizeValues()
		{
			switch (m_nSize)
			{
				case 0:
					BarWidth = (short)SMALL_BARSIZE;
					SpaceWidth = (short)SMALL_SPACESIZE;
					Ratio = (short)SMALL_RATIO;
					EmptySize = (short)SMALL_EMPTYFRAMESIZE;
					break ;
				case 1:
					BarWidth = (short)MEDIUM_BARSIZE;
					SpaceWidth = (short)MEDIUM_SPACESIZE;
					Ratio = (short)MEDIUM_RATIO;
					EmptySize = (short)MEDIUM_EMPTYFRAMESIZE;
					break;
				case 2:
					BarWidth = (short)LARGE_BARSIZE;
					SpaceWidth = (short)LARGE_SPACESIZE;
					Ratio = (short)LARGE_RATIO;
					EmptySize = (short)LARGE_EMPTYFRAMESIZE;
					break ;
			}

			// The width comes from the barcode control for the active image's DIB, and the height
			// is a quarter of it: 320 pixels wide gives 80 high.
			if (pparent != null && (EDTString.TextLength != 0))
			{
				// With no active child view there is no image to measure against, so the default
				// 400 x 100 size is used.
				MDIView childview = (MDIView) pparent.ActiveMdiChild;
				if (childview == null)
				{
					m_Width = 400;
					m_Height = 100;
				}
				else
				{
					long hDib;
					hDib = childview.BiDisp.hDib;     
					// The four rectangle properties are zeroed on the child's control before the
					// width is requested.
					childview.BiBrw1D.RectLeftTopX = (short)0;
					childview.BiBrw1D.RectLeftTopY = (short)0;
					childview.BiBrw1D.RectHorizontalSize = (short)0;
					childview.BiBrw1D.RectVerticalSize = (short)0;
                    m_Width = childview.BiBrw1D.GetBarCodeWidth(hDib, EDTString.Text, BarWidth, SpaceWidth, Ratio, EmptySize, bOpacity, bShowText);
					m_Height = m_Width / 4;
				}
			}
			else
			{
				m_Width = 400;
				m_Height = 100;
			}

			switch (Unit)
			{
				case 0:
					// Adding 0.5 before truncating rounds positive values to the nearest whole
					// number: 400 pixels at 96 DPI is 105.83 mm, shown as 106.
					IDC_WIDTH.Text = System.Convert.ToString((int)(m_Width + 0.5));
					IDC_HEIGHT.Text = System.Convert.ToString((int)(m_Height + 0.5));
					break ;
				case 1:
					IDC_WIDTH.Text = System.Convert.ToString((int)(25.4*m_Width/m_xDPI + 0.5));
					IDC_HEIGHT.Text = System.Convert.ToString((int)(25.4*m_Height/m_yDPI + 0.5));
					break ;
				case 2:
					// inch/100: 400 pixels at 96 DPI is 100 * 400 / 96 + 0.5 = 417.17, shown as
					// 417.
					IDC_WIDTH.Text = System.Convert.ToString((int)(100*m_Width/m_xDPI + 0.5));
					IDC_HEIGHT.Text = System.Convert.ToString((int)(100*m_Height/m_yDPI + 0.5));
					break ;
			}
		} //SetSizeValues

		/// <summary>
		/// Sets all four unit labels to the name of the selected unit; for any other Unit value
		/// they keep their earlier text, which is "xxxx" from the designer.
		/// </summary>
		private void ShowUnit()
		{
			switch(Unit)
			{
				case 0:
					IDC_UNIT1.Text = "pixels";
					IDC_UNIT2.Text = "pixels";
					IDC_UNIT3.Text = "pixels";
					IDC_UNIT4.Text = "pixels";
					break ;
				case 1:
					IDC_UNIT1.Text = "mm";
					IDC_UNIT2.Text = "mm";
					IDC_UNIT3.Text = "mm";
					IDC_UNIT4.Text = "mm";
					break ;
				case 2:
					IDC_UNIT1.Text = "inch/100";
					IDC_UNIT2.Text = "inch/100";
					IDC_UNIT3.Text = "inch/100";
					IDC_UNIT4.Text = "inch/100";
					break ;
			}
		} //ShowUnit

		/// <summary>
		/// Formats the pixel offsets for the current unit using the same + 0.5 rounding as
		/// SetSizeValues. The default 50 pixels shows as 13 in mm (25.4 * 50 / 96 = 13.23) and 52
		/// in inch/100 (5000 / 96 = 52.08).
		/// </summary>
		private void SetOffsetValues()
		{
			switch (Unit)
			{
				case 0:
					IDC_XOFFSET.Text = System.Convert.ToString((int)(m_XOffset + 0.5));
					IDC_YOFFSET.Text = System.Convert.ToString((int)(m_YOffset + 0.5));
					break ;
				case 1:
					IDC_XOFFSET.Text = System.Convert.ToString((int)(25.4*m_XOffset/m_xDPI + 0.5));
					IDC_YOFFSET.Text = System.Convert.ToString((int)(25.4*m_YOffset/m_yDPI + 0.5));
					break ;
				case 2:
					IDC_XOFFSET.Text = System.Convert.ToString((int)(100*m_XOffset/m_xDPI + 0.5));
					IDC_YOFFSET.Text = System.Convert.ToString((int)(100*m_YOffset/m_yDPI + 0.5));
					break ;
			}
		} //SetOffsetValues

		/// <summary>
		/// Builds the output rectangle in image pixels from offsets, alignment, size and direction.
		/// The result is read by ShowPreView and, after OK, by the caller.
		/// </summary>
		private void CreateOutput()
		{
			// Directions 0 and 1 run horizontally, 2 and 3 vertically, so for vertical output the
			// barcode's width and height swap roles in the rectangle.
			if (Direction == 0 || Direction == 1)
			{
				// Right alignment counts back from the image edge: 800 - 50 - 400 = 350 for an
				// 800-pixel image, 50 offset and 400 width.
				rLeft = m_nAlign == 0 || m_nAlign == 2 ? (int)(m_XOffset) : (int)(m_dwWidth - m_XOffset - m_Width);
				rTop = m_nAlign == 0 || m_nAlign == 1 ? (int)(m_YOffset) : (int)(m_dwHeight - m_YOffset - m_Height);
				rRight = (int)(m_Width);
				rBottom = (int)(m_Height);
			}
			else
			{
				// A vertical barcode's horizontal extent is m_Height: a right-aligned one in an
				// 800-pixel image with offset 50 and height 100 starts at 800 - 50 - 100 = 650.
				rLeft = m_nAlign == 0 || m_nAlign == 2 ? (int)(m_XOffset) : (int)(m_dwWidth - m_XOffset - m_Height);
				rTop = m_nAlign == 0 || m_nAlign == 1 ? (int)(m_YOffset) : (int)(m_dwHeight - m_YOffset - m_Width);
				rRight = (int)(m_Height);
				rBottom = (int)(m_Width);
			}
		} //CreateOutput

		/// <summary>
		/// Draws the image outline centered in the preview panel and the barcode rectangle scaled
		/// into it, colored dark gray when it fits and red when it extends past the image.
		/// </summary>
		public virtual void ShowPreView()
		{
			System.Drawing.Graphics g = IDC_PREVIEW.CreateGraphics();
			Pen BlackPen = new Pen(Color.Gray);
			SolidBrush Brush = new SolidBrush(Color.White);
			SolidBrush BlackBrush = new SolidBrush(Color.DarkGray);
			SolidBrush RedBrush = new SolidBrush(Color.Red);
			
			System.Drawing.Rectangle clientRect = IDC_PREVIEW.ClientRectangle;
			long left, top, right, bottom;
			double m_act_width = m_dwWidth, m_act_height = m_dwHeight;
			// Shrinks both sides by 5% per step to keep the aspect ratio until the image fits the
			// panel: an 800-pixel width needs 28 steps, reaching about 190 pixels in a 196-pixel
			// panel.
			while (m_act_width > clientRect.Width || m_act_height > clientRect.Height)
			{
				m_act_width *= 0.95;
				m_act_height *= 0.95;
			}
			// clientRect.Width / 2 is integer division. For a 196 x 318 panel and an 800 x 600
			// image scaled by 0.95^28 = 0.2378, the frame is about 190 x 143, giving left =
			// (long)(98 - 95.1) = 2 and top = (long)(159 - 71.3) = 87.
			left = (long)(clientRect.Width / 2 - m_act_width / 2 );
			top = (long)(clientRect.Height / 2 - m_act_height / 2);
			right = (long)(clientRect.Width / 2 + m_act_width / 2);
			bottom = (long)(clientRect.Height / 2 + m_act_height / 2);
			g.DrawRectangle(BlackPen, left, top, right-left, bottom-top);
			// The fill starts one pixel inside the outline so the gray border stays visible.
			g.FillRectangle(Brush, left+1, top+1, right-left-1, bottom-top-1);
			// Recomputed here so the preview reflects the current fields even before OK has called
			// CreateOutput.
			CreateOutput();
			long rleft, rtop, rright, rbottom;
			double factor;
			// One factor serves both axes because the loop scales width and height equally.
			factor = m_act_width / m_dwWidth;
			// Image pixels map into the frame by the common factor: with 0.2378 and rLeft = 350,
			// the rectangle starts at 2 + 83 = 85.
			rleft = (left + (long)(factor*rLeft));
			rtop = (top + (long)(factor*rTop));
			rright = (rleft + (long)(factor*rRight));
			rbottom = (rtop + (long)(factor*rBottom));
			bool bOutOfRange = false;
			// Red marks a barcode extending past the image; the rectangle is then clamped to the
			// frame so only the visible part is filled.
			if (rleft < left || rtop < top || rright > right || rbottom > bottom)
			{
				bOutOfRange = true;
			}
			// Each edge is clamped into the frame; a rectangle lying wholly outside collapses to
			// zero width or height, so nothing is filled.
			rleft = (rleft >= left) ? (rleft <= right) ? rleft : right : left;
			rtop = (rtop >= top) ? (rtop <= bottom) ? rtop : bottom : top;
			rright = (rright >= left) ? (rright <= right) ? rright : right : left;
			rbottom = (rbottom >= top) ? (rbottom <= bottom) ? rbottom : bottom : top;
			g.FillRectangle(bOutOfRange ? RedBrush : BlackBrush, (int)rleft, (int)rtop, (int)(rright - rleft), (int)(rbottom-rtop));
			
			// Runs on every paint and every setting change, so the GDI objects are released each
			// time.
			BlackPen.Dispose();
			Brush.Dispose();
			BlackBrush.Dispose();
			RedBrush.Dispose();
			g.Dispose();
		} //ShowPreView

		public System.Windows.Forms.GroupBox groupBox4;
		public System.Windows.Forms.GroupBox groupBox5;
		public System.Windows.Forms.GroupBox groupBox6;
		public System.Windows.Forms.ComboBox IDC_COMBO_CODING;
		public System.Windows.Forms.Label Label1;
		public System.Windows.Forms.GroupBox groupBox1;
		public System.Windows.Forms.GroupBox GroupBox8;
		public System.Windows.Forms.ComboBox IDC_COMBO_DIRECTION;
		public System.Windows.Forms.GroupBox GroupBox7;
		public System.Windows.Forms.Label IDC_UNIT4;
		public System.Windows.Forms.Label IDC_UNIT3;
		public System.Windows.Forms.TextBox IDC_HEIGHT;
		public System.Windows.Forms.TextBox IDC_WIDTH;
		public System.Windows.Forms.Label Label15;
		public System.Windows.Forms.Label Label14;
		public System.Windows.Forms.ComboBox IDC_COMBO_SIZE;
		public System.Windows.Forms.GroupBox groupBox2;
		public System.Windows.Forms.Label IDC_UNIT2;
		public System.Windows.Forms.Label IDC_UNIT1;
		public System.Windows.Forms.TextBox IDC_YOFFSET;
		public System.Windows.Forms.TextBox IDC_XOFFSET;
		public System.Windows.Forms.Label Label13;
		public System.Windows.Forms.Label Label12;
		public System.Windows.Forms.GroupBox groupBox9;
		/// <summary>
		/// Serves only as the drawing surface for ShowPreView; nothing else is placed in it.
		/// </summary>
		private System.Windows.Forms.Panel IDC_PREVIEW;
		public System.Windows.Forms.ComboBox IDC_COMBO_ALIGN;
		public System.Windows.Forms.ComboBox IDC_COMBO_UNIT;
		public System.Windows.Forms.Label Label11;
		public System.Windows.Forms.Label Label6;
		public System.Windows.Forms.Button IDC_ADVANCED;

        /// <summary> 
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components;
    }
}
