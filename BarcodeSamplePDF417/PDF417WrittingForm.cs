/*
 * Collects a PDF-417 data string and placement settings, shows a scaled preview of where the
 * barcode falls on an image of the size given to the constructor, and leaves the results in public
 * fields for the caller once OK is pressed. Offsets are kept in pixels and converted to the chosen
 * unit only for display. SetSizeValues applies the size preset's module sizes and, when pparent
 * has an active MDIView and the text is not empty, gets the pixel width and height from that
 * view's barcode object; otherwise it uses a 400 by 133 placeholder. CreateOutput turns alignment,
 * offsets, size and rotation into the r fields, and ShowPreView calls it before drawing, so each
 * handler that changes a setting ends by recomputing the size, redrawing, or both.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;

namespace BarcodeSamplePDF417
{
	/// <summary>
	/// Summary description for PDF417WrittingForm.
	/// </summary>
	public class PDF417WrittingForm : System.Windows.Forms.Form
	{
		private System.Windows.Forms.Button ButtonCancel;
		private System.Windows.Forms.Button ButtonOK;
		private System.Windows.Forms.TextBox EDTP417STRING;

		// Resulting Data
		public int rLeft;
		public int rTop;
		/// <summary>
		/// After CreateOutput this holds the barcode's horizontal pixel extent, not a coordinate,
		/// and ButtonOK_Click sets it back to 0 before closing.
		/// </summary>
		public int rRight;
		public int rBottom;
		/// <summary>
		/// Index into IDC_COMBO_ROTATION, so 0 to 3 for 0, 90, 180 and 270 degrees. It is also
		/// written to the barcode object's Orientation.
		/// </summary>
		public int Rotation;

		// inputs
		public int Rows;
		public int Columns;
		public int ECCLevel;
		/// <summary>
		/// Overwritten by SetSizeValues whenever m_nSize is 0, 1 or 2; only the Custom size (3)
		/// keeps values set through the advanced dialog.
		/// </summary>
		public int ModuleWidth;
		public int ModuleHeight;
		public bool Truncated;

		/// <summary>
		/// Index into IDC_COMBO_UNIT: 0 pixels, 1 mm, 2 inch/100. It selects the conversion used
		/// for the offset and size boxes and the text of the unit labels.
		/// </summary>
		public short Unit;
		public string P417Str;

		// general parameters

		public int m_nSize;
		/// <summary>
		/// Index into IDC_COMBO_ALIGN: 0 Left-Top, 1 Right-Top, 2 Left-Bottom, 3 Right-Bottom.
		/// </summary>
		public short m_nAlign;

		/// <summary>
		/// Offsets are always held in pixels, whatever unit the boxes show.
		/// </summary>
		public double m_XOffset;
		public double m_YOffset;

		/// <summary>
		/// Fixed at 96 by the constructor and used only to convert between pixels and mm or
		/// inch/100.
		/// </summary>
		public double m_xDPI;
		public double m_yDPI;

		/// <summary>
		/// Barcode size in pixels as last computed by SetSizeValues, before any rotation is
		/// applied.
		/// </summary>
		public double m_Width;
		public double m_Height;

		/// <summary>
		/// Size of the target image, used for Right and Bottom alignment and as the basis of the
		/// preview scale.
		/// </summary>
		public double m_dwWidth;
		public double m_dwHeight;

		/// <summary>
		/// ButtonOK_Click rejects a length equal to or above this, so at most 927 characters are
		/// accepted.
		/// </summary>
		public int MAXSTRINGLENGTH;

		public int SMALL_MODULEWIDTH;
		public int SMALL_MODULEHEIGHT;
		public int MEDIUM_MODULEWIDTH;
		public int MEDIUM_MODULEHEIGHT;
		public int LARGE_MODULEWIDTH;
		public int LARGE_MODULEHEIGHT;
		
		private System.Windows.Forms.GroupBox groupBox5;
		private System.Windows.Forms.GroupBox groupBox6;
		private System.Windows.Forms.Label label1;
		private System.Windows.Forms.Label label9;
		private System.Windows.Forms.GroupBox groupBox7;
		private System.Windows.Forms.GroupBox groupBox11;
		private System.Windows.Forms.ComboBox IDC_COMBO_ROTATION;
		private System.Windows.Forms.GroupBox groupBox10;
		private System.Windows.Forms.Panel IDC_PREVIEW;
		private System.Windows.Forms.GroupBox groupBox9;
		private System.Windows.Forms.Label IDC_UNIT4;
		private System.Windows.Forms.TextBox IDC_HEIGHT;
		private System.Windows.Forms.Label label15;
		private System.Windows.Forms.Label IDC_UNIT3;
		private System.Windows.Forms.TextBox IDC_WIDTH;
		private System.Windows.Forms.Label label14;
		private System.Windows.Forms.ComboBox IDC_COMBO_SIZE;
		private System.Windows.Forms.GroupBox groupBox8;
		private System.Windows.Forms.Label IDC_UNIT2;
		private System.Windows.Forms.Label IDC_UNIT1;
		private System.Windows.Forms.TextBox IDC_YOFFSET;
		private System.Windows.Forms.TextBox IDC_XOFFSET;
		private System.Windows.Forms.Label label13;
		private System.Windows.Forms.Label label12;
		private System.Windows.Forms.ComboBox IDC_COMBO_ALIGN;
		private System.Windows.Forms.ComboBox IDC_COMBO_UNIT;
		private System.Windows.Forms.Label label11;
		private System.Windows.Forms.Label label10;
		private System.Windows.Forms.Button IDC_ADVANCED;
		/// <summary>
		/// Must be assigned by the caller after construction for real sizes to be computed; while
		/// it is null SetSizeValues uses the placeholder size.
		/// </summary>
		public MainForm pparent = null;
		private System.ComponentModel.IContainer components;

		public PDF417WrittingForm(int iWidth, int iHeight)
		{
			// Set predefined parameters
			MAXSTRINGLENGTH = 928;
			SMALL_MODULEWIDTH = 1;
			SMALL_MODULEHEIGHT = 18;
			MEDIUM_MODULEWIDTH = 2;
			MEDIUM_MODULEHEIGHT = 24;
			LARGE_MODULEWIDTH = 3;
			LARGE_MODULEHEIGHT = 36;

			// Required for Windows Form Designer support
			InitializeComponent();

			// Set Image width and height
			m_dwWidth = iWidth;
			m_dwHeight = iHeight;

			// set DEFAULT VALUES

			// Set rotation
			Rotation = 0;

			// Set truncated
			Truncated = false;

			// Set default error correction level
			ECCLevel = 9;

			// Rows & columns , 0 means auto
			Rows = 0;
			Columns = 0;

			// Set default module
			ModuleWidth = 1; // Minimum
			ModuleHeight = 18;

			// Set default alignment
			m_nAlign = 1;

			// Set default size
			m_nSize = 1;

			// Set default unit
			Unit  = 0;

			// Set DPI
			m_xDPI = 96;
			m_yDPI = 96;

			// Set default position
			rLeft = 50;
			rTop = 50;

			// rLeft and rTop are also set because SetSizeValues passes them to the barcode object
			// as the position for measuring, which can happen before CreateOutput first runs.
			m_XOffset = 50;
			m_YOffset = 50;
			
			// Set the default values to all combo boxes
			IDC_COMBO_UNIT.SelectedIndex = Unit;
			// Each of these assignments moves the index away from -1 and so runs its
			// SelectedIndexChanged handler, which reads the fields set above. That is why every
			// default is assigned first.
			IDC_COMBO_ALIGN.SelectedIndex = m_nAlign;
			IDC_COMBO_ROTATION.SelectedIndex = Rotation;
			IDC_COMBO_SIZE.SelectedIndex = m_nSize;

			// Set units .
			ShowUnit();

			// pparent is still null during construction, so SetSizeValues falls back to the 400 by
			// 133 placeholder size.
			SetOffsetValues();
			SetSizeValues();
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if (disposing && components != null)
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}
		
		#region Windows Form Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.ButtonCancel = new System.Windows.Forms.Button();
			this.ButtonOK = new System.Windows.Forms.Button();
			this.EDTP417STRING = new System.Windows.Forms.TextBox();
			this.groupBox5 = new System.Windows.Forms.GroupBox();
			this.groupBox6 = new System.Windows.Forms.GroupBox();
			this.label1 = new System.Windows.Forms.Label();
			this.label9 = new System.Windows.Forms.Label();
			this.groupBox7 = new System.Windows.Forms.GroupBox();
			this.groupBox11 = new System.Windows.Forms.GroupBox();
			this.IDC_COMBO_ROTATION = new System.Windows.Forms.ComboBox();
			this.groupBox10 = new System.Windows.Forms.GroupBox();
			this.IDC_PREVIEW = new System.Windows.Forms.Panel();
			this.groupBox9 = new System.Windows.Forms.GroupBox();
			this.IDC_UNIT4 = new System.Windows.Forms.Label();
			this.IDC_HEIGHT = new System.Windows.Forms.TextBox();
			this.label15 = new System.Windows.Forms.Label();
			this.IDC_UNIT3 = new System.Windows.Forms.Label();
			this.IDC_WIDTH = new System.Windows.Forms.TextBox();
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
			this.label10 = new System.Windows.Forms.Label();
			this.IDC_ADVANCED = new System.Windows.Forms.Button();
			this.groupBox5.SuspendLayout();
			this.groupBox6.SuspendLayout();
			this.groupBox7.SuspendLayout();
			this.groupBox11.SuspendLayout();
			this.groupBox10.SuspendLayout();
			this.groupBox9.SuspendLayout();
			this.groupBox8.SuspendLayout();
			this.SuspendLayout();
			// 
			// ButtonCancel
			// 
			this.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.ButtonCancel.Location = new System.Drawing.Point(422, 616);
			this.ButtonCancel.Name = "ButtonCancel";
			this.ButtonCancel.Size = new System.Drawing.Size(72, 24);
			this.ButtonCancel.TabIndex = 26;
			this.ButtonCancel.Text = "&Cancel";
			this.ButtonCancel.Click += new System.EventHandler(this.ButtonCancel_Click);
			// 
			// ButtonOK
			// 
			this.ButtonOK.Location = new System.Drawing.Point(344, 616);
			this.ButtonOK.Name = "ButtonOK";
			this.ButtonOK.Size = new System.Drawing.Size(72, 24);
			this.ButtonOK.TabIndex = 0;
			this.ButtonOK.Text = "&OK";
			this.ButtonOK.Click += new System.EventHandler(this.ButtonOK_Click);
			// 
			// EDTP417STRING
			// 
			this.EDTP417STRING.Location = new System.Drawing.Point(17, 25);
			this.EDTP417STRING.Name = "EDTP417STRING";
			this.EDTP417STRING.Size = new System.Drawing.Size(419, 20);
			this.EDTP417STRING.TabIndex = 2;
			this.EDTP417STRING.Text = "0123456789";
			this.EDTP417STRING.TextChanged += new System.EventHandler(this.EDTP417STRING_TextChanged);
			this.EDTP417STRING.Leave += new System.EventHandler(this.EDTP417STRING_Leave);
			// 
			// groupBox5
			// 
			this.groupBox5.Controls.Add(this.groupBox6);
			this.groupBox5.Controls.Add(this.label1);
			this.groupBox5.Controls.Add(this.label9);
			this.groupBox5.Location = new System.Drawing.Point(12, 24);
			this.groupBox5.Name = "groupBox5";
			this.groupBox5.Size = new System.Drawing.Size(482, 576);
			this.groupBox5.TabIndex = 27;
			this.groupBox5.TabStop = false;
			this.groupBox5.Text = "Barcode Options";
			// 
			// groupBox6
			// 
			this.groupBox6.Controls.Add(this.EDTP417STRING);
			this.groupBox6.Location = new System.Drawing.Point(16, 53);
			this.groupBox6.Name = "groupBox6";
			this.groupBox6.Size = new System.Drawing.Size(452, 65);
			this.groupBox6.TabIndex = 3;
			this.groupBox6.TabStop = false;
			this.groupBox6.Text = "Value";
			// 
			// label1
			// 
			this.label1.AutoSize = true;
			this.label1.Location = new System.Drawing.Point(125, 29);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(35, 13);
			this.label1.TabIndex = 2;
			this.label1.Text = "P 417";
			// 
			// label9
			// 
			this.label9.AutoSize = true;
			this.label9.Location = new System.Drawing.Point(19, 28);
			this.label9.Name = "label9";
			this.label9.Size = new System.Drawing.Size(96, 13);
			this.label9.TabIndex = 1;
			this.label9.Text = "Barcode Standard:";
			// 
			// groupBox7
			// 
			this.groupBox7.Controls.Add(this.groupBox11);
			this.groupBox7.Controls.Add(this.groupBox10);
			this.groupBox7.Controls.Add(this.groupBox9);
			this.groupBox7.Controls.Add(this.groupBox8);
			this.groupBox7.Controls.Add(this.IDC_COMBO_ALIGN);
			this.groupBox7.Controls.Add(this.IDC_COMBO_UNIT);
			this.groupBox7.Controls.Add(this.label11);
			this.groupBox7.Controls.Add(this.label10);
			this.groupBox7.Location = new System.Drawing.Point(29, 179);
			this.groupBox7.Name = "groupBox7";
			this.groupBox7.Size = new System.Drawing.Size(451, 400);
			this.groupBox7.TabIndex = 29;
			this.groupBox7.TabStop = false;
			this.groupBox7.Text = "Position and Size";
			// 
			// groupBox11
			// 
			this.groupBox11.Controls.Add(this.IDC_COMBO_ROTATION);
			this.groupBox11.Location = new System.Drawing.Point(15, 323);
			this.groupBox11.Name = "groupBox11";
			this.groupBox11.Size = new System.Drawing.Size(176, 57);
			this.groupBox11.TabIndex = 9;
			this.groupBox11.TabStop = false;
			this.groupBox11.Text = "Rotation";
			// 
			// IDC_COMBO_ROTATION
			// 
			this.IDC_COMBO_ROTATION.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.IDC_COMBO_ROTATION.FormattingEnabled = true;
			this.IDC_COMBO_ROTATION.Items.AddRange(new object[] {
																	"0     degree",
																	"90   degree",
																	"180 degree",
																	"270 degree"});
			this.IDC_COMBO_ROTATION.Location = new System.Drawing.Point(29, 19);
			this.IDC_COMBO_ROTATION.Name = "IDC_COMBO_ROTATION";
			this.IDC_COMBO_ROTATION.Size = new System.Drawing.Size(122, 21);
			this.IDC_COMBO_ROTATION.TabIndex = 0;
			this.IDC_COMBO_ROTATION.SelectedIndexChanged += new System.EventHandler(this.IDC_COMBO_ROTATION_SelectedIndexChanged);
			// 
			// groupBox10
			// 
			this.groupBox10.Controls.Add(this.IDC_PREVIEW);
			this.groupBox10.Location = new System.Drawing.Point(203, 21);
			this.groupBox10.Name = "groupBox10";
			this.groupBox10.Size = new System.Drawing.Size(232, 359);
			this.groupBox10.TabIndex = 8;
			this.groupBox10.TabStop = false;
			this.groupBox10.Text = "Preview";
			// 
			// IDC_PREVIEW
			// 
			this.IDC_PREVIEW.Location = new System.Drawing.Point(15, 18);
			this.IDC_PREVIEW.Name = "IDC_PREVIEW";
			this.IDC_PREVIEW.Size = new System.Drawing.Size(199, 319);
			this.IDC_PREVIEW.TabIndex = 0;
			// 
			// groupBox9
			// 
			this.groupBox9.Controls.Add(this.IDC_UNIT4);
			this.groupBox9.Controls.Add(this.IDC_HEIGHT);
			this.groupBox9.Controls.Add(this.label15);
			this.groupBox9.Controls.Add(this.IDC_UNIT3);
			this.groupBox9.Controls.Add(this.IDC_WIDTH);
			this.groupBox9.Controls.Add(this.label14);
			this.groupBox9.Controls.Add(this.IDC_COMBO_SIZE);
			this.groupBox9.Location = new System.Drawing.Point(16, 190);
			this.groupBox9.Name = "groupBox9";
			this.groupBox9.Size = new System.Drawing.Size(175, 123);
			this.groupBox9.TabIndex = 7;
			this.groupBox9.TabStop = false;
			this.groupBox9.Text = "Size";
			// 
			// IDC_UNIT4
			// 
			this.IDC_UNIT4.AutoSize = true;
			this.IDC_UNIT4.Location = new System.Drawing.Point(122, 93);
			this.IDC_UNIT4.Name = "IDC_UNIT4";
			this.IDC_UNIT4.Size = new System.Drawing.Size(32, 13);
			this.IDC_UNIT4.TabIndex = 12;
			this.IDC_UNIT4.Text = "xxxxx";
			// 
			// IDC_HEIGHT
			// 
			this.IDC_HEIGHT.Enabled = false;
			this.IDC_HEIGHT.Location = new System.Drawing.Point(48, 90);
			this.IDC_HEIGHT.Name = "IDC_HEIGHT";
			this.IDC_HEIGHT.Size = new System.Drawing.Size(68, 20);
			this.IDC_HEIGHT.TabIndex = 11;
			this.IDC_HEIGHT.Leave += new System.EventHandler(this.IDC_HEIGHT_Leave);
			// 
			// label15
			// 
			this.label15.AutoSize = true;
			this.label15.Location = new System.Drawing.Point(6, 93);
			this.label15.Name = "label15";
			this.label15.Size = new System.Drawing.Size(41, 13);
			this.label15.TabIndex = 10;
			this.label15.Text = "Height:";
			// 
			// IDC_UNIT3
			// 
			this.IDC_UNIT3.AutoSize = true;
			this.IDC_UNIT3.Location = new System.Drawing.Point(122, 59);
			this.IDC_UNIT3.Name = "IDC_UNIT3";
			this.IDC_UNIT3.Size = new System.Drawing.Size(32, 13);
			this.IDC_UNIT3.TabIndex = 9;
			this.IDC_UNIT3.Text = "xxxxx";
			// 
			// IDC_WIDTH
			// 
			this.IDC_WIDTH.Enabled = false;
			this.IDC_WIDTH.Location = new System.Drawing.Point(48, 56);
			this.IDC_WIDTH.Name = "IDC_WIDTH";
			this.IDC_WIDTH.Size = new System.Drawing.Size(68, 20);
			this.IDC_WIDTH.TabIndex = 8;
			this.IDC_WIDTH.Leave += new System.EventHandler(this.IDC_WIDTH_Leave);
			// 
			// label14
			// 
			this.label14.AutoSize = true;
			this.label14.Location = new System.Drawing.Point(6, 59);
			this.label14.Name = "label14";
			this.label14.Size = new System.Drawing.Size(38, 13);
			this.label14.TabIndex = 7;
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
			this.IDC_COMBO_SIZE.TabIndex = 6;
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
			this.groupBox8.Size = new System.Drawing.Size(176, 88);
			this.groupBox8.TabIndex = 6;
			this.groupBox8.TabStop = false;
			this.groupBox8.Text = "Offset";
			// 
			// IDC_UNIT2
			// 
			this.IDC_UNIT2.AutoSize = true;
			this.IDC_UNIT2.Location = new System.Drawing.Point(123, 57);
			this.IDC_UNIT2.Name = "IDC_UNIT2";
			this.IDC_UNIT2.Size = new System.Drawing.Size(32, 13);
			this.IDC_UNIT2.TabIndex = 5;
			this.IDC_UNIT2.Text = "xxxxx";
			// 
			// IDC_UNIT1
			// 
			this.IDC_UNIT1.AutoSize = true;
			this.IDC_UNIT1.Location = new System.Drawing.Point(123, 26);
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
			this.label13.Location = new System.Drawing.Point(11, 56);
			this.label13.Name = "label13";
			this.label13.Size = new System.Drawing.Size(34, 13);
			this.label13.TabIndex = 1;
			this.label13.Text = "Y-dir.:";
			// 
			// label12
			// 
			this.label12.AutoSize = true;
			this.label12.Location = new System.Drawing.Point(13, 26);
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
			this.IDC_COMBO_ALIGN.Location = new System.Drawing.Point(74, 59);
			this.IDC_COMBO_ALIGN.Name = "IDC_COMBO_ALIGN";
			this.IDC_COMBO_ALIGN.Size = new System.Drawing.Size(117, 21);
			this.IDC_COMBO_ALIGN.TabIndex = 5;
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
			this.IDC_COMBO_UNIT.Size = new System.Drawing.Size(117, 21);
			this.IDC_COMBO_UNIT.TabIndex = 4;
			this.IDC_COMBO_UNIT.SelectedIndexChanged += new System.EventHandler(this.IDC_COMBO_UNIT_SelectedIndexChanged);
			// 
			// label11
			// 
			this.label11.AutoSize = true;
			this.label11.Location = new System.Drawing.Point(36, 59);
			this.label11.Name = "label11";
			this.label11.Size = new System.Drawing.Size(33, 13);
			this.label11.TabIndex = 3;
			this.label11.Text = "Align:";
			// 
			// label10
			// 
			this.label10.AutoSize = true;
			this.label10.Location = new System.Drawing.Point(36, 24);
			this.label10.Name = "label10";
			this.label10.Size = new System.Drawing.Size(29, 13);
			this.label10.TabIndex = 2;
			this.label10.Text = "Unit:";
			// 
			// IDC_ADVANCED
			// 
			this.IDC_ADVANCED.Location = new System.Drawing.Point(215, 617);
			this.IDC_ADVANCED.Name = "IDC_ADVANCED";
			this.IDC_ADVANCED.Size = new System.Drawing.Size(123, 23);
			this.IDC_ADVANCED.TabIndex = 30;
			this.IDC_ADVANCED.Text = "&Advanced Settings";
			this.IDC_ADVANCED.Click += new System.EventHandler(this.IDC_ADVANCED_Click);
			// 
			// PDF417WrittingForm
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(508, 653);
			this.Controls.Add(this.IDC_ADVANCED);
			this.Controls.Add(this.groupBox7);
			this.Controls.Add(this.ButtonCancel);
			this.Controls.Add(this.ButtonOK);
			this.Controls.Add(this.groupBox5);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "PDF417WrittingForm";
			this.ShowInTaskbar = false;
			this.Text = "PDF-417 Writing Dialog";
			this.Paint += new System.Windows.Forms.PaintEventHandler(this.PDF417WrittingForm_Paint);
			this.groupBox5.ResumeLayout(false);
			this.groupBox5.PerformLayout();
			this.groupBox6.ResumeLayout(false);
			this.groupBox6.PerformLayout();
			this.groupBox7.ResumeLayout(false);
			this.groupBox7.PerformLayout();
			this.groupBox11.ResumeLayout(false);
			this.groupBox10.ResumeLayout(false);
			this.groupBox9.ResumeLayout(false);
			this.groupBox9.PerformLayout();
			this.groupBox8.ResumeLayout(false);
			this.groupBox8.PerformLayout();
			this.ResumeLayout(false);

		}
		#endregion

		// Validate the data and accept the dialog
		private void ButtonOK_Click(object sender, System.EventArgs e)
		{
			// Prepare the data
			if (EDTP417STRING.TextLength <= 0)
			{
				// An empty string is refused here, so the caller never receives an empty P417Str
				// after OK.
				MessageBox.Show("Please enter a string to code!", "Barcode PDF-417 Sample", MessageBoxButtons.OK);
				EDTP417STRING.Focus();
				return;
			}
			else if (EDTP417STRING.TextLength >= MAXSTRINGLENGTH)
			{
				MessageBox.Show("Data string is too long!", "Barcode PDF-417 Sample", MessageBoxButtons.OK);
				EDTP417STRING.Focus();
				return;
			}
			// SetSizeValues runs before CreateOutput so the output rectangle uses the size of the
			// final text and the rotation just read.
			P417Str = EDTP417STRING.Text;
			Rotation = IDC_COMBO_ROTATION.SelectedIndex;
			SetSizeValues();
			CreateOutput();
			
			// No data can be allocated without outputing the data, so
			// set a null value back
			rRight = 0;

			// Close the dialog
			this.Close();
			this.DialogResult = DialogResult.OK;
		}

		// Close the form
		private void ButtonCancel_Click(object sender, System.EventArgs e)
		{
			this.Close();
			// Cancel the dialog
			this.DialogResult = DialogResult.Cancel;
		}

		// Show the preview whenever the form is painted
		private void PDF417WrittingForm_Paint(object sender, System.Windows.Forms.PaintEventArgs e)
		{
			// The preview is drawn straight onto the panel and is not kept, so it must be drawn
			// again on every paint.
			ShowPreView();
		}

		private void IDC_COMBO_UNIT_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			// Changing the unit leaves the stored pixel values alone; SetOffsetValues and
			// SetSizeValues only rewrite the box text in the new unit.
			Unit = (short)IDC_COMBO_UNIT.SelectedIndex;
			ShowUnit();
			SetOffsetValues();
			SetSizeValues();
		}

		private void IDC_COMBO_ALIGN_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			// Alignment affects only the position computed in CreateOutput, so the size does not
			// need recomputing.
			m_nAlign = (short)IDC_COMBO_ALIGN.SelectedIndex;
			ShowPreView();
		}

		private void IDC_COMBO_SIZE_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			m_nSize = (short)IDC_COMBO_SIZE.SelectedIndex;
			// Height is editable only for Custom. Width stays disabled as set in the designer.
			IDC_HEIGHT.Enabled = (m_nSize == 3) ? true : false;
			
			SetSizeValues();

			ShowPreView();
		}

		private void IDC_COMBO_ROTATION_SelectedIndexChanged(object sender, System.EventArgs e)
		{
		   // The size is not recomputed here; the new orientation reaches the barcode object on
		   // the next SetSizeValues call, such as on OK.
		   Rotation = IDC_COMBO_ROTATION.SelectedIndex;
		   ShowPreView();
		}

		private void IDC_XOFFSET_Leave(object sender, System.EventArgs e)
		{
			try
			{
				// ToInt16 throws on non-numeric text or values outside the short range. Values
				// below 1 are thrown on purpose so that zero and negative input get the same
				// message.
				short Temp = System.Convert.ToInt16(IDC_XOFFSET.Text, 10);
				// With Unit 0, entering 75 stores 75 pixels; with Unit 1 it stores 75 * 96 / 25.4
				// = 283.5 pixels.
				if (Temp < 1)
					throw(new ArgumentNullException());

				// Offsets are always stored in pixels. At 96 DPI, 10 mm becomes 10 * 96 / 25.4 =
				// 37.8 pixels, and 50 inch/100 becomes 48 pixels.
				switch(Unit)
				{
				case 0:
					m_XOffset = Temp;
					break;
				case 1:
					m_XOffset = Temp * m_xDPI / 25.4;
					break;
				case 2:
					m_XOffset = Temp *  m_xDPI / 100.0;
					break;
				default:
					m_XOffset = Temp;
					break;
				}
			}
			catch(System.Exception)
			{
				// On any failure m_XOffset keeps its previous value, focus returns to the box and
				// the preview is not redrawn.
				MessageBox.Show("Please enter only numeric value to the X Offset.", "Barcode Sample", MessageBoxButtons.OK);
				IDC_XOFFSET.Focus();
				return;
			}
			ShowPreView();
		}

		private void IDC_YOFFSET_Leave(object sender, System.EventArgs e)
		{
			try
			{
				// Same parsing and conversion as the X offset, using the vertical DPI.
				short Temp = System.Convert.ToInt16(IDC_YOFFSET.Text, 10);
				if (Temp < 1)
					throw(new ArgumentNullException());

				switch(Unit)
				{
				case 0:
					m_YOffset = Temp;
					break;
				case 1:
					m_YOffset = Temp * m_yDPI / 25.4;
					break;
				case 2:
					m_YOffset = Temp * m_yDPI / 100;
					break;
				default:
					m_YOffset = Temp;
					break;
				}
			}
			catch(System.Exception)
			{
				// As for X, a failed entry keeps the old offset and returns focus to the box.
				MessageBox.Show("Please enter only numeric value to the Y Offset.", "Barcode Sample", MessageBoxButtons.OK);
				IDC_YOFFSET.Focus();
				return;
			}
			ShowPreView();
		}

		private void IDC_WIDTH_Leave(object sender, System.EventArgs e)
		{
			// do nothing
		}

		private void IDC_HEIGHT_Leave(object sender, System.EventArgs e)
		{
			// Do nothing
		}

		// Update the barcode when the text box is left
		private void EDTP417STRING_Leave(object sender, System.EventArgs e)
		{
			// The size depends on the text, so it must be recomputed before the preview is drawn.
			SetSizeValues();
			ShowPreView();
		}

		// When character is typed, the barcode will be updated immediately
		private void EDTP417STRING_TextChanged(object sender, System.EventArgs e)
		{
			// Runs on every keystroke, so the whole string is pushed to the barcode object again
			// each time.
			SetSizeValues();
			ShowPreView();
		}

		private void IDC_ADVANCED_Click(object sender, System.EventArgs e)
		{
			// Create new instance
			FormAdvancedSettings dlg = new FormAdvancedSettings();
			// Initialize as current settings
			dlg.Columns = Columns;
			// The advanced dialog starts from the current values, so pressing OK without changes
			// leaves everything as it is.
			dlg.Rows = Rows;
			dlg.ModuleHeight = ModuleHeight;
			dlg.ModuleWidth = ModuleWidth;
			dlg.Truncated = Truncated;
			dlg.ECCLevel = ECCLevel;
			if (dlg.ShowDialog().Equals(DialogResult.OK))
			{
				// Make changes only if there is something happens
				if (Columns != dlg.Columns || ModuleHeight != dlg.ModuleHeight
					|| ModuleWidth != dlg.ModuleWidth || Rows != dlg.Rows
					|| Truncated != dlg.Truncated || ECCLevel != dlg.ECCLevel)
				{
					// Custom is the only size that SetSizeValues does not reset, so switching to
					// it keeps these module sizes in effect.
					Columns = dlg.Columns;
					ModuleHeight = dlg.ModuleHeight;
					ModuleWidth = dlg.ModuleWidth;
					Rows = dlg.Rows;
					Truncated = dlg.Truncated;
					ECCLevel = dlg.ECCLevel;
					// Format dimension such as module height, module width to custom when the Width / Height
					// values are be changed
					m_nSize = 3;
					// This raises SelectedIndexChanged only if the index actually changes, so the
					// explicit calls below cover the case where Custom was already selected.
					IDC_COMBO_SIZE.SelectedIndex = m_nSize;
					IDC_HEIGHT.Enabled = true;
					SetSizeValues();
					ShowPreView();
				}
			}
		}

		/// <summary>
		/// Resolves the barcode's pixel size and writes it to the read-only size boxes in the
		/// current unit. It also sets P417Str and pushes every setting to the barcode object
		/// whenever a view is active.
		/// </summary>
		private void SetSizeValues()
		{
			// Set the values of the controlling box to defaults
			switch(m_nSize)
			{
				// Case 3 (Custom) has no branch, so the module sizes currently held are kept.
				case 0:
					ModuleWidth = SMALL_MODULEWIDTH;
					ModuleHeight = SMALL_MODULEHEIGHT;
					break;
				case 1:
					ModuleWidth = MEDIUM_MODULEWIDTH;
					ModuleHeight = MEDIUM_MODULEHEIGHT;
					break;
				case 2:
					ModuleWidth = LARGE_MODULEWIDTH;
					ModuleHeight = LARGE_MODULEHEIGHT;
					break;
			}
			// Calculate the actual value of the size
			if (pparent != null && EDTP417STRING.TextLength != 0)
			{
                P417Str = EDTP417STRING.Text;
				long hDibBack;
				MDIView viewCurr;

				// The cast throws if the active MDI child is not an MDIView. A null child falls
				// back to the placeholder size.
				viewCurr = (MDIView) pparent.ActiveMdiChild;
				if (viewCurr == null)
				{
					m_Width = 400;
					m_Height = m_Width / 3;
				}
				else
				{
					// Handle of the active view's image, which the barcode object measures
					// against.
					hDibBack = viewCurr.BiDisp.hDib;
					// Set barcode object
					viewCurr.ElnoRel.Columns = (short)Columns;
					viewCurr.ElnoRel.Rows = (short)Rows;
					viewCurr.ElnoRel.ModuleHeight = (short)ModuleHeight;
					viewCurr.ElnoRel.ModuleWidth = (short)ModuleWidth;
					viewCurr.ElnoRel.Orientation = (short)Rotation;
					viewCurr.ElnoRel.ECCLevel = (short)ECCLevel;
					viewCurr.ElnoRel.TruncatedSymbol = Truncated;
					viewCurr.ElnoRel.SetBarcodeArrayLength(P417Str.Length);
					for (int i = 0; i < P417Str.Length; i++)
					{
						// Each character is cast to sbyte, so only its low byte is kept and values
						// from 128 to 255 become negative; for example 'é' (233) is passed as -23.
						sbyte nCharData = (sbyte)P417Str[i];
						bool result = viewCurr.ElnoRel.SetBarcodeArrayElementAt(i, (short)nCharData);
					}
					
					// The size in pixels comes from the barcode object at the last computed
					// position, so it depends on the settings written above.
					m_Width = viewCurr.ElnoRel.GetPDF417Width(hDibBack, (short)rLeft, (short)rTop);
					m_Height = viewCurr.ElnoRel.GetPDF417Height(hDibBack, (short)rLeft, (short)rTop);

				}
			}
			else
			{
				// The placeholder height is 400 / 3 = 133.33 pixels, shown as 133.
				m_Width = 400;
				m_Height = m_Width / 3;
			}

			// Show the Size value on size box
			switch(Unit)
			{
				case 0:
					// Adding 0.5 before the int cast rounds half up for the positive sizes used
					// here.
					IDC_WIDTH.Text = System.Convert.ToString((int) (m_Width + 0.5));
					IDC_HEIGHT.Text = System.Convert.ToString((int) (m_Height + 0.5));
					break;
				case 1:
					// The 400-pixel placeholder at 96 DPI shows as 25.4 * 400 / 96 = 105.8,
					// rounded to 106 mm.
					IDC_WIDTH.Text = System.Convert.ToString((int) (25.4 * m_Width / m_xDPI + 0.5));
					IDC_HEIGHT.Text = System.Convert.ToString((int) (25.4 * m_Height / m_yDPI + 0.5));
					break;
				case 2:
					// The same 400 pixels show as 100 * 400 / 96 = 416.7, rounded to 417 inch/100.
					IDC_WIDTH.Text = System.Convert.ToString((int) (100.0 * m_Width / m_xDPI + 0.5));
					IDC_HEIGHT.Text = System.Convert.ToString((int) (100.0 * m_Height / m_yDPI + 0.5));
					break;
			}          
		}

		/// <summary>
		/// Sets the four unit labels beside the offset and size boxes; any other Unit value leaves
		/// them unchanged.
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
		/// Writes the stored pixel offsets to the boxes in the current unit; the stored values do
		/// not change.
		/// </summary>
		private void SetOffsetValues()
		{
			switch(Unit)
			{
				case 0:
					IDC_XOFFSET.Text = System.Convert.ToString((int) (m_XOffset + 0.5));
					IDC_YOFFSET.Text = System.Convert.ToString((int) (m_YOffset + 0.5));
					break;
				case 1:
					// Converts the stored pixel offset back to the chosen unit, rounding half up.
					// For example, 50 pixels at 96 DPI shows as 13 mm.
					IDC_XOFFSET.Text = System.Convert.ToString((int) (25.4 *m_XOffset / m_xDPI + 0.5));
					IDC_YOFFSET.Text = System.Convert.ToString((int) (25.4 * m_YOffset / m_yDPI + 0.5));
					break;
				case 2:
					// At 96 DPI, 50 pixels shows as 100 * 50 / 96 = 52.08, rounded to 52 inch/100.
					IDC_XOFFSET.Text = System.Convert.ToString((int) (100.0 * m_XOffset / m_xDPI + 0.5));
					IDC_YOFFSET.Text = System.Convert.ToString((int) (100.0 * m_YOffset / m_yDPI + 0.5));
					break;
				default:
					break;
			}
		}		

		/// <summary>
		/// Rotation indices 0 and 2 (0 and 180 degrees) keep the barcode upright in extent; 1 and 3
		/// lay it on its side.
		/// </summary>
		private void CreateOutput()
		{
			// Output the content, check the control value first
			if (Rotation == 0 || Rotation == 2)
			{
				// rRight and rBottom hold the barcode's width and height, not right and bottom
				// coordinates. Alignment indices 0 and 2 measure the X offset from the left edge,
				// and 0 and 1 measure the Y offset from the top. For example, on an 800-pixel-wide
				// image with Right alignment, X offset 50 and width 400, rLeft is 800 - 50 - 400 =
				// 350.
				rLeft = m_nAlign == 0 || m_nAlign == 2 ? (int) (m_XOffset) : (int) (m_dwWidth - m_XOffset - m_Width);
				// The int casts truncate, so fractional pixel offsets from mm or inch/100 input
				// are cut down.
				rTop = m_nAlign == 0 || m_nAlign == 1 ? (int) (m_YOffset) : (int) ( m_dwHeight - m_YOffset - m_Height );
				rRight = (int) (m_Width);
				rBottom = (int) (m_Height);
			}
			else
			{
				// At 90 or 270 degrees the barcode's height takes up the horizontal extent, so
				// width and height swap roles here and in rRight and rBottom.
				rLeft = (m_nAlign == 0 || m_nAlign == 2) ? (int) (m_XOffset) : (int)(m_dwWidth - m_XOffset - m_Height);
				// For example, at 90 degrees with width 400, height 133, an 800-pixel image, Right
				// alignment and X offset 50, rLeft is 800 - 50 - 133 = 617.
				rTop = (m_nAlign == 0 || m_nAlign == 1) ? (int) (m_YOffset) : (int) ( m_dwHeight - m_YOffset - m_Width );
				rRight = (int) (m_Height);
				rBottom = (int) (m_Width);
			}
		}

		/// <summary>
		/// Draws the image outline scaled to fit the preview panel, then the barcode rectangle from
		/// CreateOutput at the same scale, gray if it fits inside the image and red if it does not.
		/// </summary>
		public virtual void ShowPreView()
		{
			// Drawing outside a Paint event is not kept by the panel, which is why the form's
			// Paint handler calls this method again.
			Graphics graphic = IDC_PREVIEW.CreateGraphics();

			// New Pen, brush for the draw tool
			Pen blackPen = new Pen(Color.Gray);
			SolidBrush whiteBrush = new SolidBrush(Color.White);
			SolidBrush grayBrush  = new SolidBrush(Color.DarkGray);
			SolidBrush redBrush   = new SolidBrush(Color.Red);

			Rectangle rect = IDC_PREVIEW.ClientRectangle;
			// Calculate the scale of the graph
			double m_PreviewWidth = m_dwWidth;
			double m_PreviewHeight = m_dwHeight;

			// Both sides shrink by the same factor, which keeps the aspect ratio, so one scale k
			// serves both axes. For example, a 1000x800 image needs 32 steps to fit the 199-pixel
			// width, giving about 194x155.
			while (m_PreviewWidth > rect.Width || m_PreviewHeight > rect.Height)
			{
				m_PreviewWidth *= 0.95;
				m_PreviewHeight *= 0.95;
			}

			// Prepare the area of the preview
			long rectLeft = (long)(rect.Width / 2 - m_PreviewWidth / 2);
			long rectTop = (long)(rect.Height / 2 - m_PreviewHeight / 2);
			long rectRight = (long)(rect.Width / 2 + m_PreviewWidth / 2);
			long rectBottom = (long)(rect.Height / 2 + m_PreviewHeight / 2);
			// Draw the rectangle
			graphic.DrawRectangle(blackPen, rectLeft, rectTop, rectRight - rectLeft, rectBottom - rectTop);
			// The fill is inset by one pixel so the gray outline stays visible.
			graphic.FillRectangle(whiteBrush, rectLeft + 1 , rectTop + 1, rectRight - rectLeft - 1, rectBottom - rectTop - 1);
            
			// Create the data checked
			CreateOutput();

			long r1Left, r1Top, r1Right, r1Bottom;
			// The width ratio also holds for height because both sides were multiplied by the same
			// factor.
			double k = m_PreviewWidth / m_dwWidth;
			// For the 1000x800 example, k is about 0.194, so an rLeft of 50 lands 9 pixels inside
			// the outline.
			r1Left = rectLeft + (long)(k * rLeft);
			r1Top = rectTop + (long)(k * rTop);
			r1Right = r1Left + (long)(k * rRight);
			r1Bottom = r1Top + (long)(k * rBottom);
			bool outflag = false;
			// Any edge outside the image turns the box red. The edges are then clamped so the
			// filled area never draws past the image outline.
			if ((r1Left < rectLeft) || (r1Top < rectTop) || (r1Right > rectRight) || (r1Bottom > rectBottom))
				outflag = true;
			// Each edge is clamped to the outline's range, so a barcode lying fully outside
			// collapses to a zero-size area on the nearest edge.
			r1Left = r1Left >= rectLeft ? (r1Left <= rectRight ? r1Left : rectRight) : rectLeft;
			r1Top = r1Top >= rectTop ? (r1Top <= rectBottom ? r1Top : rectBottom) : rectTop;
			r1Right = r1Right >= rectLeft ? (r1Right <= rectRight ? r1Right : rectRight) : rectLeft;
			r1Bottom = r1Bottom >= rectTop ? (r1Bottom <= rectBottom ? r1Bottom : rectBottom) : rectTop;

			// Draw on the dialog
			graphic.FillRectangle(outflag ? redBrush : grayBrush, r1Left, r1Top, r1Right - r1Left, r1Bottom - r1Top);

			// The pens, brushes and Graphics hold GDI resources and are created on every call, so
			// they are released here.
			blackPen.Dispose();
			whiteBrush.Dispose();
			grayBrush.Dispose();
			redBrush.Dispose();
			graphic.Dispose();
		}
	}
}
