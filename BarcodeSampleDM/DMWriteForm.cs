/*
 * Collects a Data Matrix string and where it goes on a page, then works out the code's rectangle
 * in page pixels. A change to the text, unit, size preset or advanced settings runs SetSizeValues.
 * It loads the settings and characters into the active MDIView's BiBwDM object and takes back the
 * side length as m_Width. ShowPreView then calls CreateOutput and draws the page and the code,
 * scaled into the preview panel. On OK the string is checked, the width is recomputed and rLeft,
 * rTop, rRight and rBottom are filled for the caller.
 */
namespace BarcodeSampleDM
{
	using System;
	using System.Drawing;
	using System.ComponentModel;
	using System.Windows.Forms;

	public class DMWriteForm : System.Windows.Forms.Form {
		/// <summary>
		/// Rotation is the rotation combo index, 0 to 3, and is passed to BiBwDM as Orientation.
		/// PixelSize comes from a size preset, or from the advanced dialog when Custom is selected.
		/// </summary>
		public int rLeft,rTop,rRight,rBottom,Rotation,PixelSize,QuietZoneSize;
		public String DataMatrixStr;
		/// <summary>
		/// DMIndex, DMTotalNum and FileID change only through the advanced dialog and reach BiBwDM
		/// only when DMIndex is above zero.
		/// </summary>
		public int DMIndex,DMTotalNum;
		public long FileID;
		/// <summary>
		/// The data text must be shorter than MAXSTRINGLENGTH.
		/// </summary>
		public int MAXSTRINGLENGTH = 1556, SMALL_PIXELSIZE = 6, MEDIUM_PIXELSIZE = 10, LARGE_PIXELSIZE = 18;

		/// <summary>
		/// Unit follows the unit combo order: 0 pixels, 1 mm, 2 inch/100. m_nAlign follows the
		/// align combo order: 0 Left-Top, 1 Right-Top, 2 Left-Bottom, 3 Right-Bottom.
		/// </summary>
		public short Unit,m_nAlign;
		/// <summary>
		/// Both DPI values are set to 96 in the constructor and drive every unit conversion in both
		/// directions.
		/// </summary>
		public double m_xDPI,m_yDPI;
		/// <summary>
		/// Offsets and page size are always kept in pixels; the text boxes show them converted to
		/// Unit.
		/// </summary>
		public double m_XOffset,m_YOffset,m_dwWidth,m_dwHeight;
		/// <summary>
		/// m_nSize is the size combo index, with 3 meaning Custom; m_Width is the last computed
		/// side length in pixels.
		/// </summary>
		public int   m_nSize;
		public short m_Width;

		double m_xRatio,m_yRatio;

		private System.Windows.Forms.Button ButtonCancel;
		private System.Windows.Forms.Button ButtonOK;
		private System.Windows.Forms.TextBox EDTDMSTRING;

		private System.Windows.Forms.GroupBox groupBox5;
		private System.Windows.Forms.GroupBox groupBox6;
		private System.Windows.Forms.Label label8;
		private System.Windows.Forms.Label label7;
		private System.Windows.Forms.GroupBox groupBox7;
		private System.Windows.Forms.GroupBox groupBox8;
		private System.Windows.Forms.Label IDC_UNIT1;
		private System.Windows.Forms.Label IDC_UNIT2;
		private System.Windows.Forms.Label label13;
		private System.Windows.Forms.Label label12;
		private System.Windows.Forms.Label label11;
		private System.Windows.Forms.Label label1;
		private System.Windows.Forms.TextBox IDC_YOFFSET;
		private System.Windows.Forms.GroupBox groupBox9;
		private System.Windows.Forms.Label IDC_UNIT3;
		private System.Windows.Forms.TextBox IDC_WIDTH;
		private System.Windows.Forms.Label label14;
		private System.Windows.Forms.ComboBox IDC_COMBO_SIZE;
		private System.Windows.Forms.ComboBox IDC_COMBO_ROTATION;
		private System.Windows.Forms.ComboBox IDC_COMBO_ALIGN;
		private System.Windows.Forms.ComboBox IDC_COMBO_UNIT;
		private System.Windows.Forms.GroupBox groupBox10;
		private System.Windows.Forms.GroupBox groupBox11;
		private System.Windows.Forms.Panel IDC_PREVIEW;
		private System.Windows.Forms.TextBox IDC_XOFFSET;

		public MainForm pparent;
		private System.Windows.Forms.Button IDC_ADVANCED;
		private System.ComponentModel.IContainer components;

		/// <summary>
		/// iWidth and iHeight are the page size in pixels. pparent is a public field with no
		/// initializer, so it is still null here, and the SetSizeValues call below always yields
		/// the 400-pixel fallback width. The default alignment index 1 is Right-Top.
		/// </summary>
		public DMWriteForm(int iWidth,int iHeight) {
			InitializeComponent();
			PixelSize = MEDIUM_PIXELSIZE;
			QuietZoneSize = 0;
			Rotation = 0;
			m_nAlign = 1;
			Unit = 0;
			m_XOffset = 50;
			m_YOffset = 50;
			m_xDPI = 96;
			m_yDPI = 96;
			m_dwWidth = iWidth;
			m_dwHeight = iHeight;
			m_nSize = 1;
			
			// Fields are set first because these assignments can raise the change handlers, which
			// read them.
			IDC_COMBO_UNIT.SelectedIndex     = Unit;
			IDC_COMBO_ALIGN.SelectedIndex    = m_nAlign;
			IDC_COMBO_ROTATION.SelectedIndex = Rotation;
			IDC_COMBO_SIZE.SelectedIndex     = m_nSize;
			// Fills the unit labels, offset boxes and width box so they agree with the defaults
			// even if the index assignments above raised no handler.
			ShowUnit();
			SetOffsetValues();
			SetSizeValues();
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if (disposing && components != null)
			{
				components.Dispose();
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
			this.ButtonCancel = new System.Windows.Forms.Button();
			this.ButtonOK = new System.Windows.Forms.Button();
			this.EDTDMSTRING = new System.Windows.Forms.TextBox();
			this.groupBox5 = new System.Windows.Forms.GroupBox();
			this.groupBox6 = new System.Windows.Forms.GroupBox();
			this.label8 = new System.Windows.Forms.Label();
			this.label7 = new System.Windows.Forms.Label();
			this.groupBox7 = new System.Windows.Forms.GroupBox();
			this.groupBox11 = new System.Windows.Forms.GroupBox();
			this.IDC_COMBO_ROTATION = new System.Windows.Forms.ComboBox();
			this.groupBox10 = new System.Windows.Forms.GroupBox();
			this.IDC_PREVIEW = new System.Windows.Forms.Panel();
			this.groupBox9 = new System.Windows.Forms.GroupBox();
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
			this.label1 = new System.Windows.Forms.Label();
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
			this.ButtonCancel.Location = new System.Drawing.Point(422, 615);
			this.ButtonCancel.Name = "ButtonCancel";
			this.ButtonCancel.Size = new System.Drawing.Size(72, 24);
			this.ButtonCancel.TabIndex = 27;
			this.ButtonCancel.Text = "&Cancel";
			this.ButtonCancel.Click += new System.EventHandler(this.ButtonCancel_Click);
			// 
			// ButtonOK
			// 
			this.ButtonOK.Location = new System.Drawing.Point(344, 615);
			this.ButtonOK.Name = "ButtonOK";
			this.ButtonOK.Size = new System.Drawing.Size(72, 24);
			this.ButtonOK.TabIndex = 0;
			this.ButtonOK.Text = "&OK";
			this.ButtonOK.Click += new System.EventHandler(this.ButtonOK_Click);
			// 
			// EDTDMSTRING
			// 
			this.EDTDMSTRING.Location = new System.Drawing.Point(15, 28);
			this.EDTDMSTRING.Name = "EDTDMSTRING";
			this.EDTDMSTRING.Size = new System.Drawing.Size(419, 20);
			this.EDTDMSTRING.TabIndex = 2;
			this.EDTDMSTRING.Text = "0123456789";
			this.EDTDMSTRING.TextChanged += new System.EventHandler(this.EDTDMSTRING_TextChanged);
			this.EDTDMSTRING.Leave += new System.EventHandler(this.EDTDMSTRING_Leave);
			// 
			// groupBox5
			// 
			this.groupBox5.Controls.Add(this.groupBox6);
			this.groupBox5.Controls.Add(this.label8);
			this.groupBox5.Controls.Add(this.label7);
			this.groupBox5.Location = new System.Drawing.Point(12, 26);
			this.groupBox5.Name = "groupBox5";
			this.groupBox5.Size = new System.Drawing.Size(482, 573);
			this.groupBox5.TabIndex = 28;
			this.groupBox5.TabStop = false;
			this.groupBox5.Text = "Barcode Options";
			// 
			// groupBox6
			// 
			this.groupBox6.Controls.Add(this.EDTDMSTRING);
			this.groupBox6.Location = new System.Drawing.Point(16, 72);
			this.groupBox6.Name = "groupBox6";
			this.groupBox6.Size = new System.Drawing.Size(450, 65);
			this.groupBox6.TabIndex = 3;
			this.groupBox6.TabStop = false;
			this.groupBox6.Text = "Value";
			// 
			// label8
			// 
			this.label8.AutoSize = true;
			this.label8.Location = new System.Drawing.Point(119, 36);
			this.label8.Name = "label8";
			this.label8.Size = new System.Drawing.Size(61, 13);
			this.label8.TabIndex = 2;
			this.label8.Text = "Data Matrix";
			// 
			// label7
			// 
			this.label7.AutoSize = true;
			this.label7.Location = new System.Drawing.Point(13, 36);
			this.label7.Name = "label7";
			this.label7.Size = new System.Drawing.Size(96, 13);
			this.label7.TabIndex = 1;
			this.label7.Text = "Barcode Standard:";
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
			this.groupBox7.Controls.Add(this.label1);
			this.groupBox7.Location = new System.Drawing.Point(29, 179);
			this.groupBox7.Name = "groupBox7";
			this.groupBox7.Size = new System.Drawing.Size(449, 399);
			this.groupBox7.TabIndex = 29;
			this.groupBox7.TabStop = false;
			this.groupBox7.Text = "Position and Size";
			// 
			// groupBox11
			// 
			this.groupBox11.Controls.Add(this.IDC_COMBO_ROTATION);
			this.groupBox11.Location = new System.Drawing.Point(15, 323);
			this.groupBox11.Name = "groupBox11";
			this.groupBox11.Size = new System.Drawing.Size(176, 56);
			this.groupBox11.TabIndex = 9;
			this.groupBox11.TabStop = false;
			this.groupBox11.Text = "Rotation";
			// 
			// IDC_COMBO_ROTATION
			// 
			this.IDC_COMBO_ROTATION.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.IDC_COMBO_ROTATION.Items.AddRange(new object[] {
																"0     degree",
																"90   degree",
																"180 degree",
																"270 degree"});
			this.IDC_COMBO_ROTATION.Location = new System.Drawing.Point(28, 19);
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
			this.groupBox10.Size = new System.Drawing.Size(230, 358);
			this.groupBox10.TabIndex = 8;
			this.groupBox10.TabStop = false;
			this.groupBox10.Text = "Preview";
			// 
			// IDC_PREVIEW
			// 
			this.IDC_PREVIEW.Location = new System.Drawing.Point(15, 18);
			this.IDC_PREVIEW.Name = "IDC_PREVIEW";
			this.IDC_PREVIEW.Size = new System.Drawing.Size(200, 324);
			this.IDC_PREVIEW.TabIndex = 0;
			// 
			// groupBox9
			// 
			this.groupBox9.Controls.Add(this.IDC_UNIT3);
			this.groupBox9.Controls.Add(this.IDC_WIDTH);
			this.groupBox9.Controls.Add(this.label14);
			this.groupBox9.Controls.Add(this.IDC_COMBO_SIZE);
			this.groupBox9.Location = new System.Drawing.Point(15, 190);
			this.groupBox9.Name = "groupBox9";
			this.groupBox9.Size = new System.Drawing.Size(176, 123);
			this.groupBox9.TabIndex = 7;
			this.groupBox9.TabStop = false;
			this.groupBox9.Text = "Size";
			// 
			// IDC_UNIT3
			// 
			this.IDC_UNIT3.AutoSize = true;
			this.IDC_UNIT3.Location = new System.Drawing.Point(122, 90);
			this.IDC_UNIT3.Name = "IDC_UNIT3";
			this.IDC_UNIT3.Size = new System.Drawing.Size(32, 13);
			this.IDC_UNIT3.TabIndex = 9;
			this.IDC_UNIT3.Text = "xxxxx";
			// 
			// IDC_WIDTH
			// 
			this.IDC_WIDTH.Enabled = false;
			this.IDC_WIDTH.Location = new System.Drawing.Point(49, 87);
			this.IDC_WIDTH.Name = "IDC_WIDTH";
			this.IDC_WIDTH.Size = new System.Drawing.Size(67, 20);
			this.IDC_WIDTH.TabIndex = 8;
			this.IDC_WIDTH.Leave += new System.EventHandler(this.IDC_WIDTH_Leave);
			// 
			// label14
			// 
			this.label14.AutoSize = true;
			this.label14.Location = new System.Drawing.Point(7, 90);
			this.label14.Name = "label14";
			this.label14.Size = new System.Drawing.Size(38, 13);
			this.label14.TabIndex = 7;
			this.label14.Text = "Width:";
			// 
			// IDC_COMBO_SIZE
			// 
			this.IDC_COMBO_SIZE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.IDC_COMBO_SIZE.Items.AddRange(new object[] {
																"Small",
																"Medium",
																"Large",
																"Custom"});
			this.IDC_COMBO_SIZE.Location = new System.Drawing.Point(28, 36);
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
			this.IDC_UNIT2.Location = new System.Drawing.Point(122, 56);
			this.IDC_UNIT2.Name = "IDC_UNIT2";
			this.IDC_UNIT2.Size = new System.Drawing.Size(32, 13);
			this.IDC_UNIT2.TabIndex = 5;
			this.IDC_UNIT2.Text = "xxxxx";
			// 
			// IDC_UNIT1
			// 
			this.IDC_UNIT1.AutoSize = true;
			this.IDC_UNIT1.Location = new System.Drawing.Point(122, 26);
			this.IDC_UNIT1.Name = "IDC_UNIT1";
			this.IDC_UNIT1.Size = new System.Drawing.Size(32, 13);
			this.IDC_UNIT1.TabIndex = 4;
			this.IDC_UNIT1.Text = "xxxxx";
			// 
			// IDC_YOFFSET
			// 
			this.IDC_YOFFSET.Location = new System.Drawing.Point(49, 54);
			this.IDC_YOFFSET.Name = "IDC_YOFFSET";
			this.IDC_YOFFSET.Size = new System.Drawing.Size(67, 20);
			this.IDC_YOFFSET.TabIndex = 3;
			this.IDC_YOFFSET.Leave += new System.EventHandler(this.IDC_YOFFSET_Leave);
			// 
			// IDC_XOFFSET
			// 
			this.IDC_XOFFSET.Location = new System.Drawing.Point(49, 22);
			this.IDC_XOFFSET.Name = "IDC_XOFFSET";
			this.IDC_XOFFSET.Size = new System.Drawing.Size(67, 20);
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
			this.label11.Location = new System.Drawing.Point(31, 62);
			this.label11.Name = "label11";
			this.label11.Size = new System.Drawing.Size(33, 13);
			this.label11.TabIndex = 3;
			this.label11.Text = "Align:";
			// 
			// label1
			// 
			this.label1.AutoSize = true;
			this.label1.Location = new System.Drawing.Point(38, 24);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(29, 13);
			this.label1.TabIndex = 2;
			this.label1.Text = "Unit:";
			// 
			// IDC_ADVANCED
			// 
			this.IDC_ADVANCED.Location = new System.Drawing.Point(215, 615);
			this.IDC_ADVANCED.Name = "IDC_ADVANCED";
			this.IDC_ADVANCED.Size = new System.Drawing.Size(123, 23);
			this.IDC_ADVANCED.TabIndex = 30;
			this.IDC_ADVANCED.Text = "&Advanced Settings";
			this.IDC_ADVANCED.Click += new System.EventHandler(this.IDC_ADVANCED_Click);
			// 
			// DMWriteForm
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.ClientSize = new System.Drawing.Size(507, 654);
			this.Controls.Add(this.IDC_ADVANCED);
			this.Controls.Add(this.groupBox7);
			this.Controls.Add(this.ButtonCancel);
			this.Controls.Add(this.ButtonOK);
			this.Controls.Add(this.groupBox5);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "DMWriteForm";
			this.Text = "Data Matrix Writing Dialog";
			this.Paint += new System.Windows.Forms.PaintEventHandler(this.DMWriteForm_Paint);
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


		/// <summary>
		/// The order matters: the text is validated, the final rotation is taken, the width is
		/// rebuilt from it, and only then is the rectangle computed from that width.
		/// </summary>
		private void ButtonOK_Click(object sender, System.EventArgs e) {
			if(EDTDMSTRING.TextLength <=0) {
				MessageBox.Show("Please enter a string to code!","Barcode DM Sample",MessageBoxButtons.OK);
				EDTDMSTRING.Focus();
				return;
			}
			// Accepted lengths are 1 to 1555.
			if(EDTDMSTRING.TextLength >=MAXSTRINGLENGTH) {
				MessageBox.Show("Data string is too long!","Barcode DM Sample",MessageBoxButtons.OK);
				EDTDMSTRING.Focus();
				return;
			}
			DataMatrixStr = EDTDMSTRING.Text;

			// Rotation is copied from its combo only here, so SetSizeValues sees a new orientation
			// first on OK.
			Rotation = IDC_COMBO_ROTATION.SelectedIndex;
			SetSizeValues();
			// Filled before closing so the caller can read the rectangle once the dialog returns.
			CreateOutput();
			Close();
			DialogResult = DialogResult.OK;
		}

		private void ButtonCancel_Click(object sender, System.EventArgs e) {
			Close();
			DialogResult = DialogResult.Cancel;
		}

		/// <summary>
		/// Only the display changes; the stored pixel values stay as they were and are reformatted
		/// in the new unit.
		/// </summary>
		private void IDC_COMBO_UNIT_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			Unit = (short)IDC_COMBO_UNIT.SelectedIndex;
			ShowUnit();
			SetOffsetValues();
			SetSizeValues();
		}

		/// <summary>
		/// Alignment does not affect the width, only where CreateOutput places the code, so the
		/// size is not recomputed.
		/// </summary>
		private void IDC_COMBO_ALIGN_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			m_nAlign = (short)IDC_COMBO_ALIGN.SelectedIndex;
			ShowPreView();
		}

		private void IDC_COMBO_SIZE_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			m_nSize = (short)IDC_COMBO_SIZE.SelectedIndex;
			SetSizeValues();
			ShowPreView();
		}

		private void IDC_COMBO_ROTATION_SelectedIndexChanged(object sender, System.EventArgs e)
		{

		}

		/// <summary>
		/// Typed values run through the opposite formulas from SetOffsetValues. The round trip can
		/// drift: 13 mm gives 13 * 96 / 25.4, about 49.1 pixels, not the original 50.
		/// </summary>
		private void IDC_XOFFSET_Leave(object sender, System.EventArgs e) {
			short iValues;

			// Accepts 1 to 32767; a value below 1 throws only to reach the same message as bad
			// text.
			try{
				iValues = Convert.ToInt16(IDC_XOFFSET.Text,10);
				if(iValues<1) throw new ArgumentNullException();
			}
			catch(Exception) {
				MessageBox.Show("Please enter only numeric value to the X Offset.","Barcode Sample",MessageBoxButtons.OK);
				IDC_XOFFSET.Focus();
				return;
			}
			// Stored in pixels whatever the unit. 10 mm at 96 DPI is about 37.8 pixels.
			switch(Unit) {
				case 0:m_XOffset = iValues;break;
				case 1:m_XOffset = iValues * m_xDPI / 25.4;break;
				case 2:m_XOffset = iValues * m_xDPI / 100;break;
			}
			ShowPreView();		
		}

		/// <summary>
		/// Mirrors IDC_XOFFSET_Leave, using the y DPI and the same 1 to 32767 range.
		/// </summary>
		private void IDC_YOFFSET_Leave(object sender, System.EventArgs e) {
			short iValues;

			try{
				iValues = Convert.ToInt16(IDC_YOFFSET.Text,10);
				if(iValues<1) throw new ArgumentNullException();
			}
			catch(Exception) {
				MessageBox.Show("Please enter only numeric value to the Y Offset.","Barcode Sample",MessageBoxButtons.OK);
				IDC_YOFFSET.Focus();
				return;
			}
			switch(Unit) {
				case 0:m_YOffset = iValues;break;
				case 1:m_YOffset = iValues * m_yDPI / 25.4;break;
				case 2:m_YOffset = iValues * m_yDPI / 100;break;
			}
			ShowPreView();		
		}

		private void IDC_WIDTH_Leave(object sender, System.EventArgs e) {
		}

		private void EDTDMSTRING_Leave(object sender, System.EventArgs e) {
			SetSizeValues();
			ShowPreView();		
		}

		/// <summary>
		/// Runs on every keystroke, so the character array is rebuilt and the width recomputed as
		/// the user types.
		/// </summary>
		private void EDTDMSTRING_TextChanged(object sender, System.EventArgs e) {
			SetSizeValues();
			ShowPreView();			
		}

		private void DMWriteForm_Paint(object sender, System.Windows.Forms.PaintEventArgs e) {
			// Drawing through CreateGraphics does not persist, so the preview is redrawn on every
			// form paint.
			ShowPreView();		
		}

		/// <summary>
		/// The five settings are written back only when the dialog returns OK and at least one of
		/// them differs.
		/// </summary>
		private void IDC_ADVANCED_Click(object sender, System.EventArgs e) {
			FormAdvancedSettings dlg = new FormAdvancedSettings();
			dlg.PixelSize = PixelSize;
			dlg.QuietZoneSize = QuietZoneSize;
			dlg.DMIndex = DMIndex;
			dlg.DMTotalNum = DMTotalNum;
			dlg.FileID = FileID;
			if(dlg.ShowDialog().Equals(DialogResult.OK)) {
				if(PixelSize  != dlg.PixelSize ||
					QuietZoneSize != dlg.QuietZoneSize ||
					DMIndex != dlg.DMIndex ||
					DMTotalNum != dlg.DMTotalNum ||
					FileID != dlg.FileID) {
					PixelSize     = dlg.PixelSize;
					QuietZoneSize = dlg.QuietZoneSize;
					DMIndex       = dlg.DMIndex;
					DMTotalNum    = dlg.DMTotalNum;
					FileID        = dlg.FileID;
					// Any change forces Custom so the dialog's PixelSize is not replaced by a
					// preset. Setting the index raises the handler only when it changes, so the
					// next two calls cover a selection that was already Custom.
					m_nSize = 3;
					IDC_COMBO_SIZE.SelectedIndex = m_nSize;			
					SetSizeValues();
					ShowPreView();
				}
			}
		}

		/// <summary>
		/// Presets set PixelSize first, then the active view's BiBwDM receives cell size, quiet
		/// zone, orientation, the optional structured-append values and the characters. Its
		/// GetDataMatrixSize result becomes m_Width, which is written to the width box in the
		/// current unit.
		/// </summary>
		private void SetSizeValues() {
			// Custom (index 3) matches no case, so PixelSize keeps the value from the advanced
			// dialog.
			switch(m_nSize) {
				case 0: PixelSize = SMALL_PIXELSIZE; break;
				case 1: PixelSize = MEDIUM_PIXELSIZE; break;
				case 2: PixelSize = LARGE_PIXELSIZE; break;
			}

			// Without a parent form, an active child or any text, the width falls back to 400
			// pixels.
			if(pparent != null && EDTDMSTRING.TextLength > 0) {
				DataMatrixStr = EDTDMSTRING.Text;
				// This is an explicit cast, so an active child that is not an MDIView throws
				// InvalidCastException.
				MDIView view = (MDIView) pparent.ActiveMdiChild;
				if(view == null) m_Width = 400;
				else {
					long hBitmap = view.BiDisp.hDib ;
					view.BiBwDM.CellSize = (short) PixelSize;
					view.BiBwDM.QuietZoneSize = (short) QuietZoneSize;
					view.BiBwDM.Orientation = (short) Rotation;
					// A DMIndex above zero switches on structured append; zero turns it off.
					if(DMIndex > 0) {
						view.BiBwDM.EnableStructuredAppend = true;
						view.BiBwDM.DMIndex = (short) DMIndex;
						view.BiBwDM.DMTotalNum = (short) DMTotalNum;
						view.BiBwDM.FileID = (int) FileID;
					} else view.BiBwDM.EnableStructuredAppend = false;
					// The array length is set before any element is written at indexes 0 to
					// Length-1.
					view.BiBwDM.SetBarcodeArrayLength(DataMatrixStr.Length);
					for(int i=0;i<DataMatrixStr.Length;i++) {
						// Only the low byte of each character is passed, as a signed value.
						sbyte  tempChar = (sbyte)DataMatrixStr[i];
						// For example 'A' (65) stays 65, while 'é' (233) becomes -23.
						view.BiBwDM.SetBarcodeArrayElementAt(i, (short)tempChar);
					}
					// rLeft and rTop come from the last CreateOutput call.
					m_Width = view.BiBwDM.GetDataMatrixSize(hBitmap,(short)rLeft,(short)rTop);
				}
			} else m_Width = 400;
			// Pixels are shown in the chosen unit and rounded. At 96 DPI, 400 pixels shows as 106
			// mm or 417 inch/100.
			switch(Unit) {
				case 0:
					IDC_WIDTH.Text =  Convert.ToString((int)(m_Width + 0.5));
					break;
				case 1:
					IDC_WIDTH.Text =  Convert.ToString((int)(25.4 * m_Width / m_xDPI + 0.5));
					break;
				case 2:
					IDC_WIDTH.Text =  Convert.ToString((int)(100 * m_Width / m_xDPI + 0.5));
					break;
			}
		}

		private void ShowUnit() {
			switch(Unit) {
				case 0:
					IDC_UNIT1.Text = "pixels";
					IDC_UNIT2.Text = "pixels";
					IDC_UNIT3.Text = "pixels";
					break;
				case 1:
					IDC_UNIT1.Text = "mm";
					IDC_UNIT2.Text = "mm";
					IDC_UNIT3.Text = "mm";
					break;
				case 2:
					IDC_UNIT1.Text = "inch/100";
					IDC_UNIT2.Text = "inch/100";
					IDC_UNIT3.Text = "inch/100";
					break;
			}
		}

		/// <summary>
		/// Rounds half up after converting. The default 50-pixel offset at 96 DPI shows as 13 mm
		/// (13.23) or 52 inch/100 (52.08).
		/// </summary>
		private void SetOffsetValues() {
			switch(Unit) {
				case 0:
					IDC_XOFFSET.Text = Convert.ToString((int)(m_XOffset + 0.5));
					IDC_YOFFSET.Text = Convert.ToString((int)(m_YOffset + 0.5));
					break;
				case 1:
					IDC_XOFFSET.Text = Convert.ToString((int)(25.4 * m_XOffset / m_xDPI + 0.5));
					IDC_YOFFSET.Text = Convert.ToString((int)(25.4 * m_YOffset / m_yDPI + 0.5));
					break;
				case 2:
					IDC_XOFFSET.Text = Convert.ToString((int)(100 * m_XOffset / m_xDPI + 0.5));
					IDC_YOFFSET.Text = Convert.ToString((int)(100 * m_YOffset / m_yDPI + 0.5));
					break;
			}
		}

		/// <summary>
		/// rLeft or rTop can be negative or past the page when the offset plus width exceeds the
		/// page; ShowPreView marks that case in red.
		/// </summary>
		private void CreateOutput() {
			// For right or bottom alignment the offset is measured from the far edge. A page 800
			// wide, offset 50 and width 100 gives rLeft 650.
			rLeft = (m_nAlign == 0 || m_nAlign == 2) ? (int)m_XOffset : (int)(m_dwWidth - m_XOffset - m_Width);
			// A page 1100 high, with offset 50 and width 100, gives rTop 950 for the bottom
			// alignments.
			rTop = (m_nAlign == 0 || m_nAlign == 1) ? (int)m_YOffset : (int)(m_dwHeight - m_YOffset - m_Width);
			// rRight and rBottom hold the code's side length, not edge coordinates; the code is
			// drawn as a square.
			rRight = m_Width;
			rBottom = m_Width;
		}

		/// <summary>
		/// Draws the page as a white rectangle centred in the panel, then the code as a gray
		/// square, or red when it runs off the page.
		/// </summary>
		public virtual void ShowPreView() {
			// Each call creates its own Graphics, pen and brushes and disposes them at the end.
			Graphics g = IDC_PREVIEW.CreateGraphics();
			Pen   pn1 = new Pen(Color.Gray);
			SolidBrush brBg = new SolidBrush(Color.White);
			SolidBrush brIn = new SolidBrush(Color.DarkGray);
			SolidBrush brFig = new SolidBrush(Color.Red);

			Rectangle r = IDC_PREVIEW.ClientRectangle;

			long iLeftBase,iTopBase,iRightBase,iBottomBase;
			double dWidth = m_dwWidth, dHeight = m_dwHeight;
			// Shrinks the page by 5% per pass until it fits the panel, keeping its aspect. An 800
			// x 1100 page in the 200 x 324 panel takes 28 passes (factor about 0.238), giving
			// about 190 x 262.
			while (dWidth > r.Width || dHeight > r.Height) {
				dWidth *= 0.95;
				dHeight *= 0.95;
			}
			// r.Width / 2 is integer division, and the scaled page is centred around it.
			iLeftBase = (long)(r.Width / 2 - dWidth / 2);
			iTopBase = (long)(r.Height / 2 - dHeight / 2);
			iRightBase = (long)(r.Width / 2 + dWidth / 2);
			iBottomBase = (long)(r.Height / 2 + dHeight / 2);
			g.DrawRectangle(pn1,(float)iLeftBase, (float)iTopBase, (float)(iRightBase - iLeftBase),
				(float)(iBottomBase - iTopBase));
			g.FillRectangle(brBg,(float)(iLeftBase + 1), (float)(iTopBase + 1), (float)(iRightBase - iLeftBase - 1), (float)(iBottomBase - iTopBase - 1));

			// Recomputed here so the preview follows the current alignment, offset and width.
			CreateOutput();
			// The same scale factor maps page pixels onto the preview. With a factor of about
			// 0.238, rLeft 650 lands about 154 pixels right of the frame's left edge.
			double dRatio = (double)dWidth / m_dwWidth;
			long iLeft = iLeftBase + (long)(dRatio * rLeft);
			long iTop = iTopBase + (long)( dRatio * rTop);
			long iRight = iLeft + (long)(dRatio * rRight);
			long iBottom = iTop + (long)(dRatio * rBottom);
			bool bExceedPage = false;
			// Overflow is tested before clamping, so the red fill still shows after the rectangle
			// is cut back to the page frame.
			if(iLeft < iLeftBase || iTop < iTopBase || iRight > iRightBase || iBottom > iBottomBase)
				bExceedPage = true;
			iLeft = iLeft < iLeftBase ? iLeftBase : (iLeft > iRightBase ? iRightBase : iLeft);
			iTop = iTop < iTopBase ? iTopBase : (iTop > iBottomBase ? iBottomBase : iTop);
			iRight = iRight < iLeftBase ? iLeftBase : (iRight > iRightBase ? iRightBase : iRight);
			iBottom = iBottom < iTopBase ? iTopBase : (iBottom > iBottomBase ? iBottomBase : iBottom);
			g.FillRectangle(bExceedPage ? brFig : brIn, (float)iLeft, (float)iTop, (float)(iRight - iLeft), (float)(iBottom - iTop));

			pn1.Dispose();
			brBg.Dispose();
			brIn.Dispose();
			brFig.Dispose();
			g.Dispose();
		}

	}
}
