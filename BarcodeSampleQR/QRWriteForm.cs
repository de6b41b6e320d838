/*
 * Collects a text to encode as a QR code, plus its placement on an image of a given pixel size:
 * unit, alignment, offsets, size preset, rotation and advanced settings. Offsets and code width
 * are always stored in pixels, and the chosen unit only changes what the text boxes show. Control
 * events update these fields and call SetSizeValues and ShowPreView. SetSizeValues measures the
 * code width through the parent's active MDI view. ShowPreView calls CreateOutput, draws a scaled
 * outline of the image with the code rectangle inside it, and sets bConflict. On OK, with no
 * conflict and a non-empty text, QRStr, Rotation and rLeft to rBottom are left in public fields
 * for the caller.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

namespace BarcodeSampleQR
{
    /// <summary>
    /// Summary description for QRWriteForm.
    /// </summary>
    public class QRWriteForm : System.Windows.Forms.Form
    {
        private System.Windows.Forms.Button ButtonCancel;
        private System.Windows.Forms.Button ButtonOK;
        private System.Windows.Forms.TextBox EDTQRSTRING;

        /// <summary>
        /// Result of CreateOutput in image pixels. rLeft and rTop are the top-left corner, while
        /// rRight and rBottom both hold the code width, not edge coordinates.
        /// </summary>
        public int rLeft;
        public int rTop;
        public int rRight;
        public int rBottom;
        /// <summary>
        /// Set by every ShowPreView call, and true when the unclamped code rectangle crosses the
        /// image edge. ButtonOK_Click refuses to finish while it is true.
        /// </summary>
        public bool bConflict;
        /// <summary>
        /// Index from the rotation combo, 0 to 3 for 0, 90, 180 and 270 degrees. SetSizeValues
        /// passes it to BiBwQR as the Orientation when measuring the width.
        /// </summary>
        public int Rotation;


        //QR inizialization
        public int PixelSize;
        public int QuietZoneSize;
        /// <summary>
        /// Starts at 2 and changes only through the advanced dialog.
        /// </summary>
        public int ErrorCorrectionLevel;
        /// <summary>
        /// Copied from the text box by SetSizeValues, when a parent is set, and again by
        /// ButtonOK_Click just before the dialog closes.
        /// </summary>
        public string QRStr;

        //General
        public short Unit;
        public short m_nAlign;
        /// <summary>
        /// Both are fixed at 96 by the constructor. Offset conversions use the DPI of their own
        /// axis, while the width conversion uses m_xDPI only.
        /// </summary>
        public double m_xDPI;
        public double m_yDPI;
        /// <summary>
        /// Offsets are kept in pixels whatever unit is shown; the text boxes convert on display and
        /// when they lose focus.
        /// </summary>
        public double m_XOffset;
        public double m_YOffset;
        /// <summary>
        /// Image size in pixels, used for right and bottom alignment and to scale the preview.
        /// </summary>
        public double m_dwWidth;
        public double m_dwHeight;
        /// <summary>
        /// Size combo index: 0 Small, 1 Medium, 2 Large, 3 Custom. Only 0 to 2 make SetSizeValues
        /// overwrite PixelSize and QuietZoneSize.
        /// </summary>
        public int m_nSize;
        /// <summary>
        /// Code width in pixels from SetSizeValues; 400 is used when no width can be measured.
        /// </summary>
        public short m_Width;
       
        public int MAXSTRINGLENGTH = 1852;
        private System.Windows.Forms.GroupBox groupBox5;
        private System.Windows.Forms.GroupBox groupBox6;
        private System.Windows.Forms.Label label8;
        private System.Windows.Forms.Label label7;
        private System.Windows.Forms.GroupBox groupBox7;
        private System.Windows.Forms.GroupBox groupBox11;
        private System.Windows.Forms.ComboBox IDC_COMBO_ROTATION;
        private System.Windows.Forms.GroupBox groupBox10;
        private System.Windows.Forms.Panel IDC_PREVIEW;
        private System.Windows.Forms.GroupBox groupBox9;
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
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Button IDC_ADVANCED;
        /// <summary>
        /// Preset pixel and quiet zone sizes. SetSizeValues copies them in for size indexes 0 to 2.
        /// </summary>
        public int SMALL_PIXELSIZE = 5, MEDIUM_PIXELSIZE = 8,LARGE_PIXELSIZE = 12,SMALL_QUIETZONESIZE=5;
        public int MEDIUM_QUIETZONESIZE=8, LARGE_QUIETZONESIZE=12;
        /// <summary>
        /// Has to be assigned by the caller after construction. Until then SetSizeValues cannot
        /// measure and uses a width of 400. Its ActiveMdiChild is cast to MDIView.
        /// </summary>
        public MainForm pparent;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.IContainer components = null;

		/// <summary>
		/// iWidth and iHeight are the target image size in pixels. The defaults are Medium size,
		/// Right-Top alignment (index 1), pixels, and a 50-pixel offset on both axes.
		/// </summary>
		public QRWriteForm(int iWidth,int iHeight)
		{
            InitializeComponent();
            PixelSize=MEDIUM_PIXELSIZE;
            QuietZoneSize=MEDIUM_QUIETZONESIZE;
            ErrorCorrectionLevel=2;
            Rotation=0;
            m_nAlign=1;
            Unit=0;
            m_XOffset=50;
            m_YOffset=50;
            m_xDPI=96;
            m_yDPI=96;
            // Stored before the combos are set, because the preview drawn from their handlers
            // scales by these values.
            m_dwWidth = iWidth;
            m_dwHeight = iHeight;

            // Each SelectedIndex assignment below raises that combo's SelectedIndexChanged, so the
            // handlers already run here. pparent is still null at this point, so SetSizeValues
            // falls back to a width of 400.
            m_nSize=1;
            IDC_COMBO_UNIT.SelectedIndex= Unit;
            IDC_COMBO_ALIGN.SelectedIndex=m_nAlign;
            IDC_COMBO_ROTATION.SelectedIndex=Rotation;
            IDC_COMBO_SIZE.SelectedIndex=m_nSize;
            ShowUnit();
            SetOffsetValues();
            SetSizeValues();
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

		#region Windows Form Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
            this.ButtonCancel = new System.Windows.Forms.Button();
            this.ButtonOK = new System.Windows.Forms.Button();
            this.EDTQRSTRING = new System.Windows.Forms.TextBox();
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
            this.ButtonCancel.Location = new System.Drawing.Point(423, 608);
            this.ButtonCancel.Name = "ButtonCancel";
            this.ButtonCancel.Size = new System.Drawing.Size(72, 24);
            this.ButtonCancel.TabIndex = 27;
            this.ButtonCancel.Text = "&Cancel";
            this.ButtonCancel.Click += new System.EventHandler(this.ButtonCancel_Click);
            // 
            // ButtonOK
            // 
            this.ButtonOK.Location = new System.Drawing.Point(345, 608);
            this.ButtonOK.Name = "ButtonOK";
            this.ButtonOK.Size = new System.Drawing.Size(72, 24);
            this.ButtonOK.TabIndex = 0;
            this.ButtonOK.Text = "&OK";
            this.ButtonOK.Click += new System.EventHandler(this.ButtonOK_Click);
            // 
            // EDTQRSTRING
            // 
            this.EDTQRSTRING.Location = new System.Drawing.Point(18, 26);
            this.EDTQRSTRING.Name = "EDTQRSTRING";
            this.EDTQRSTRING.Size = new System.Drawing.Size(419, 20);
            this.EDTQRSTRING.TabIndex = 2;
            this.EDTQRSTRING.Text = "0123456789";
            this.EDTQRSTRING.Leave += new System.EventHandler(this.EDTQRSTRING_Leave);
            // 
            // groupBox5
            // 
            this.groupBox5.Controls.Add(this.groupBox6);
            this.groupBox5.Controls.Add(this.label8);
            this.groupBox5.Controls.Add(this.label7);
            this.groupBox5.Location = new System.Drawing.Point(12, 21);
            this.groupBox5.Name = "groupBox5";
            this.groupBox5.Size = new System.Drawing.Size(483, 574);
            this.groupBox5.TabIndex = 28;
            this.groupBox5.TabStop = false;
            this.groupBox5.Text = "Barcode Options";
            // 
            // groupBox6
            // 
            this.groupBox6.Controls.Add(this.EDTQRSTRING);
            this.groupBox6.Location = new System.Drawing.Point(15, 68);
            this.groupBox6.Name = "groupBox6";
            this.groupBox6.Size = new System.Drawing.Size(452, 65);
            this.groupBox6.TabIndex = 3;
            this.groupBox6.TabStop = false;
            this.groupBox6.Text = "Value";
            // 
            // label8
            // 
            this.label8.AutoSize = true;
            this.label8.Location = new System.Drawing.Point(125, 39);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(23, 13);
            this.label8.TabIndex = 2;
            this.label8.Text = "QR";
            // 
            // label7
            // 
            this.label7.AutoSize = true;
            this.label7.Location = new System.Drawing.Point(19, 39);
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
            this.groupBox7.Size = new System.Drawing.Size(450, 399);
            this.groupBox7.TabIndex = 29;
            this.groupBox7.TabStop = false;
            this.groupBox7.Text = "Position and Size";
            // 
            // groupBox11
            // 
            this.groupBox11.Controls.Add(this.IDC_COMBO_ROTATION);
            this.groupBox11.Location = new System.Drawing.Point(15, 323);
            this.groupBox11.Name = "groupBox11";
            this.groupBox11.Size = new System.Drawing.Size(176, 58);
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
            this.IDC_COMBO_ROTATION.Location = new System.Drawing.Point(28, 23);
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
            this.groupBox10.Size = new System.Drawing.Size(232, 360);
            this.groupBox10.TabIndex = 8;
            this.groupBox10.TabStop = false;
            this.groupBox10.Text = "Preview";
            // 
            // IDC_PREVIEW
            // 
            this.IDC_PREVIEW.Location = new System.Drawing.Point(15, 21);
            this.IDC_PREVIEW.Name = "IDC_PREVIEW";
            this.IDC_PREVIEW.Size = new System.Drawing.Size(202, 320);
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
            this.groupBox9.Size = new System.Drawing.Size(176, 122);
            this.groupBox9.TabIndex = 7;
            this.groupBox9.TabStop = false;
            this.groupBox9.Text = "Size";
            // 
            // IDC_UNIT3
            // 
            this.IDC_UNIT3.AutoSize = true;
            this.IDC_UNIT3.Location = new System.Drawing.Point(122, 85);
            this.IDC_UNIT3.Name = "IDC_UNIT3";
            this.IDC_UNIT3.Size = new System.Drawing.Size(32, 13);
            this.IDC_UNIT3.TabIndex = 9;
            this.IDC_UNIT3.Text = "xxxxx";
            // 
            // IDC_WIDTH
            // 
            this.IDC_WIDTH.Enabled = false;
            this.IDC_WIDTH.Location = new System.Drawing.Point(49, 82);
            this.IDC_WIDTH.Name = "IDC_WIDTH";
            this.IDC_WIDTH.Size = new System.Drawing.Size(67, 20);
            this.IDC_WIDTH.TabIndex = 8;
            this.IDC_WIDTH.Leave += new System.EventHandler(this.IDC_WIDTH_Leave);
            // 
            // label14
            // 
            this.label14.AutoSize = true;
            this.label14.Location = new System.Drawing.Point(7, 85);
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
            this.IDC_COMBO_SIZE.Location = new System.Drawing.Point(28, 34);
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
            this.IDC_UNIT2.Location = new System.Drawing.Point(122, 57);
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
            this.label11.Location = new System.Drawing.Point(31, 62);
            this.label11.Name = "label11";
            this.label11.Size = new System.Drawing.Size(33, 13);
            this.label11.TabIndex = 3;
            this.label11.Text = "Align:";
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(39, 24);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(29, 13);
            this.label1.TabIndex = 2;
            this.label1.Text = "Unit:";
            // 
            // IDC_ADVANCED
            // 
            this.IDC_ADVANCED.Location = new System.Drawing.Point(216, 608);
            this.IDC_ADVANCED.Name = "IDC_ADVANCED";
            this.IDC_ADVANCED.Size = new System.Drawing.Size(123, 23);
            this.IDC_ADVANCED.TabIndex = 30;
            this.IDC_ADVANCED.Text = "&Advanced Settings";
            this.IDC_ADVANCED.Click += new System.EventHandler(this.IDC_ADVANCED_Click);
            // 
            // QRWriteForm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(509, 647);
            this.Controls.Add(this.IDC_ADVANCED);
            this.Controls.Add(this.groupBox7);
            this.Controls.Add(this.ButtonCancel);
            this.Controls.Add(this.ButtonOK);
            this.Controls.Add(this.groupBox5);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "QRWriteForm";
            this.Text = "QR Writing Dialog";
            this.Paint += new System.Windows.Forms.PaintEventHandler(this.QRWriteForm_Paint);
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
        /// Checks run in this order: out of range first, then empty text. The output fields are
        /// written only when both checks pass.
        /// </summary>
        private void ButtonOK_Click(object sender, System.EventArgs e)
        {
            // bConflict reflects the last preview drawn, so the preview is redrawn to show the red
            // rectangle again.
            SetSizeValues();
            ShowPreView();
            if (bConflict)
            {
                MessageBox.Show("Cannot write the barcode: it is out of range!", "Barcode QR Sample", MessageBoxButtons.OK);
                // The preview is drawn straight onto the panel and not kept, so it is drawn again
                // once the message box closes.
                ShowPreView();
            }
            else if (EDTQRSTRING.Text.Length <= 0)
            {
                MessageBox.Show("Please enter a string to code!", "Barcode QR Sample", MessageBoxButtons.OK);
                ShowPreView();
                EDTQRSTRING.Focus();
            }
            else
            {
                // The caller reads QRStr, Rotation and rLeft to rBottom from the public fields
                // once the dialog returns OK.
                QRStr = EDTQRSTRING.Text;
                // Rotation is read from the combo only here.
                Rotation = IDC_COMBO_ROTATION.SelectedIndex;
                CreateOutput();
                this.Close();
                this.DialogResult = DialogResult.OK;
            }
        }

        /// <summary>
        /// The designer also gives this button DialogResult Cancel. The output fields keep whatever
        /// the last preview left in them.
        /// </summary>
        private void ButtonCancel_Click(object sender, System.EventArgs e)
        {
            this.Close();
            this.DialogResult = DialogResult.Cancel;
        }

        /// <summary>
        /// This handles the form's Paint, not the panel's, so the preview is redrawn whenever the
        /// form repaints.
        /// </summary>
        private void QRWriteForm_Paint(object sender, System.Windows.Forms.PaintEventArgs e)
        {
            ShowPreView();
        }

        private void IDC_COMBO_UNIT_SelectedIndexChanged(object sender, System.EventArgs e)
        {

            // Only the display changes; the stored pixel values are converted into the new unit.
            Unit = (short)IDC_COMBO_UNIT.SelectedIndex;
            ShowUnit();
            SetOffsetValues();
            SetSizeValues();
        }

        /// <summary>
        /// Alignment only moves the rectangle, so the width is not measured again.
        /// </summary>
        private void IDC_COMBO_ALIGN_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            m_nAlign =(short) IDC_COMBO_ALIGN.SelectedIndex;
            ShowPreView();
        }

        /// <summary>
        /// A new preset changes PixelSize and QuietZoneSize, so the width is measured again before
        /// the redraw.
        /// </summary>
        private void IDC_COMBO_SIZE_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            m_nSize =(short) IDC_COMBO_SIZE.SelectedIndex;
            SetSizeValues();	
            ShowPreView();
        }

        /// <summary>
        /// Choosing a rotation here has no effect until ButtonOK_Click reads the combo.
        /// </summary>
        private void IDC_COMBO_ROTATION_SelectedIndexChanged(object sender, System.EventArgs e)
        {

        }

        private void IDC_XOFFSET_Leave(object sender, System.EventArgs e)
        {
            short Value;
            
            try
            {
                // Non-numeric text and values outside the short range throw. Values below 1 are
                // sent to the same catch, and m_XOffset then keeps its old value.
                Value = Convert.ToInt16(IDC_XOFFSET.Text,10);
                if (Value < 1)
                {
                    throw new ArgumentNullException();
                }
            }
            catch (System.Exception)
            {
                // The error is shown, the preview is redrawn, and focus goes back to the box so
                // the value can be corrected.
                MessageBox.Show("Please enter only numeric value to the X Offset.", "Barcode Sample", MessageBoxButtons.OK);
                ShowPreView();            
                IDC_XOFFSET.Focus();
                return;
            }
            // Converts the typed value from the displayed unit back into stored pixels.
            switch (Unit)
            {
                case 0: m_XOffset = Value; break;
                // Millimetres to pixels: 13 mm at 96 DPI gives 13 * 96 / 25.4, about 49.13.
                case 1: m_XOffset = (Value * m_xDPI) / 25.4; break;
                // Hundredths of an inch to pixels: 52 at 96 DPI gives 49.92.
                case 2: m_XOffset = (Value * m_xDPI) / 100; break;
            }
            ShowPreView();		
        }

        private void IDC_YOFFSET_Leave(object sender, System.EventArgs e)
        {
            short Value;
            try
            {
                // Same rules as the X offset: unparsable text or values below 1 are rejected and
                // m_YOffset is left unchanged.
                Value = Convert.ToInt16(IDC_YOFFSET.Text,10);
                if (Value < 1)
                {
                    throw new ArgumentNullException();
                }
            }
            catch (System.Exception)
            {
                MessageBox.Show("Please enter only numeric value to the Y Offset.", "Barcode Sample", MessageBoxButtons.OK);
                ShowPreView();
                IDC_YOFFSET.Focus();
                return;
            }
            switch (Unit)
            {
                case 0: m_YOffset = Value; break;
                // Same conversion as for X, using the vertical DPI: 13 mm at 96 DPI gives about
                // 49.13 pixels.
                case 1: m_YOffset = (Value * m_yDPI) / 25.4; break;
                case 2: m_YOffset = (Value * m_yDPI) / 100; break;
            }
            ShowPreView();		
        }

        /// <summary>
        /// The width box is disabled in the designer, so it only shows the measured width.
        /// </summary>
        private void IDC_WIDTH_Leave(object sender, System.EventArgs e)
        {
        }

        private void EDTQRSTRING_Leave(object sender, System.EventArgs e)
        {
            // The code width depends on the text, so it is measured again.
            SetSizeValues();
            ShowPreView();		
        }

        /// <summary>
        /// The dialog starts from the current values. Closing it with anything other than OK
        /// changes nothing here.
        /// </summary>
        private void IDC_ADVANCED_Click(object sender, System.EventArgs e)
        {
            FormAdvancedSettings FormDlg = new FormAdvancedSettings();
            FormDlg.PixelSize = PixelSize;
            FormDlg.QuietZoneSize=QuietZoneSize;
            FormDlg.ErrorCorrectionLevel=ErrorCorrectionLevel;

            if (FormDlg.ShowDialog().Equals(DialogResult.OK))
            {
                // Any change switches the size to Custom, so the preset values do not overwrite
                // the new ones in SetSizeValues.
                if ((PixelSize != FormDlg.PixelSize) || (QuietZoneSize != FormDlg.QuietZoneSize) || 
                    (ErrorCorrectionLevel != FormDlg.ErrorCorrectionLevel))
                {
                    PixelSize =FormDlg.PixelSize;
                    QuietZoneSize=FormDlg.QuietZoneSize;
                    ErrorCorrectionLevel=FormDlg.ErrorCorrectionLevel;
                    m_nSize = 3;
                    // Index 3 is Custom, so SetSizeValues will keep the values just copied from
                    // the dialog.
                    IDC_COMBO_SIZE.SelectedIndex = m_nSize;
                    // Setting SelectedIndex raises no event when Custom was already selected, so
                    // the width and preview are refreshed explicitly.
                    SetSizeValues();
                    ShowPreView();
                }
            }
        }

        /// <summary>
        /// Applies the preset sizes for Small, Medium and Large. Custom (3) keeps PixelSize and
        /// QuietZoneSize as set in the advanced dialog. It then measures the code width in pixels
        /// and shows it in the current unit.
        /// </summary>
        private void SetSizeValues()
        {
            // Set pixelsize and quietzonesize if no custom size given
            switch (m_nSize)
            {
                case 0://small
                { 
                    PixelSize = SMALL_PIXELSIZE; 
                    QuietZoneSize = SMALL_QUIETZONESIZE;
                    break;
                }
                case 1://medium
                { 
                    PixelSize = MEDIUM_PIXELSIZE; 
                    QuietZoneSize = MEDIUM_QUIETZONESIZE;
                    break;
                }
                case 2://large
                { 
                    PixelSize = LARGE_PIXELSIZE; 
                    QuietZoneSize = LARGE_QUIETZONESIZE;
                    break;
                }
            }
            // Without a parent, text or an active MDI child, the width falls back to 400 pixels.
            if (pparent != null && EDTQRSTRING.TextLength!=0)
            {
                QRStr = EDTQRSTRING.Text;
                // A null ActiveMdiChild gives null here. A child of another type makes the cast
                // throw InvalidCastException.
                MDIView currentMDIView = (MDIView)(pparent.ActiveMdiChild);
                if (currentMDIView == null)
                    m_Width = 400;
                else
                {
                    // The active view's hDib is read here and later passed to GetQRWidth.
                    long hDib = currentMDIView.BiDisp.hDib;
                    currentMDIView.BiBwQR.PixelSize = (short)PixelSize;
                    currentMDIView.BiBwQR.QuietZoneSize=(short)QuietZoneSize;
                    currentMDIView.BiBwQR.Orientation = (short)Rotation;
 
                    // The array length is set before it is filled with one element per character
                    // of QRStr.
                    currentMDIView.BiBwQR.SetBarcodeArrayLength(QRStr.Length);

                    for (int i = 0; i < QRStr.Length; i++)
                    {
                        // Only the low 8 bits of each char are kept; for example 'é' (0xE9)
                        // becomes -23.
                        sbyte tmpChar = (sbyte)QRStr[i];
                        bool Ret = currentMDIView.BiBwQR.SetBarcodeArrayElementAt(i, (short)tmpChar);
                    }

                    // Get Barcode size considering the current Orientation value			
                    m_Width = currentMDIView.BiBwQR.GetQRWidth(hDib);
                }
            }
            else
                m_Width = 400;
            switch (Unit)
            {
                // Rounded to the nearest whole unit: 400 px at 96 DPI shows as 400 pixels, 106 mm
                // or 417 inch/100.
                case 0: IDC_WIDTH.Text = Convert.ToString((Int32)(m_Width + 0.5)); break;
                case 1: IDC_WIDTH.Text = Convert.ToString((Int32)((25.4 * m_Width) / m_xDPI + 0.5)); break;
                case 2: IDC_WIDTH.Text = Convert.ToString((Int32)((100.0 * m_Width) / m_xDPI + 0.5)); break;
            }

        }

        /// <summary>
        /// Sets the same unit name on all three unit labels, by the same index the unit combo uses.
        /// </summary>
        private void ShowUnit()
        {
            switch (Unit)
            {
                case 0:
                { 
                    IDC_UNIT1.Text = "pixels"; IDC_UNIT2.Text = "pixels"; IDC_UNIT3.Text = "pixels"; 
                    break;
                }			 
                case 1:
                { 
                    IDC_UNIT1.Text = "mm"; IDC_UNIT2.Text = "mm"; IDC_UNIT3.Text = "mm";  
                    break;
                }			 
                case 2:
                { 
                    IDC_UNIT1.Text = "inch/100"; IDC_UNIT2.Text = "inch/100"; IDC_UNIT3.Text = "inch/100";
                    break;
                }
            }
            return;
        }

        /// <summary>
        /// Converts the stored pixel offsets into the current unit, rounding to the nearest whole
        /// number: 50 px at 96 DPI is 13 mm or 52 inch/100.
        /// </summary>
        private void SetOffsetValues()
        {
            // Each case divides by the DPI of its own axis. Values are truncated after adding 0.5,
            // so 52.08 shows as 52.
            switch (Unit)
            {
                case 0: 
                { 
                    IDC_XOFFSET.Text = Convert.ToString((Int32)(m_XOffset+0.5)); 
                    IDC_YOFFSET.Text = Convert.ToString((Int32)(m_YOffset+0.5));
                    break;
                }
                case 1: 
                { 
                    IDC_XOFFSET.Text = Convert.ToString((Int32)((25.4 * m_XOffset) / m_xDPI+0.5)); 
                    IDC_YOFFSET.Text = Convert.ToString((Int32)((25.4 * m_YOffset) / m_yDPI+0.5));
                    break;
                }
                case 2: 
                { 
                    IDC_XOFFSET.Text = Convert.ToString((Int32)((100.0 * m_XOffset) / m_xDPI+0.5)); 
                    IDC_YOFFSET.Text = Convert.ToString((Int32)((100.0 * m_YOffset) / m_yDPI+0.5)); 
                    break;
                }
            }
        }

        /// <summary>
        /// Left and top alignment use the offset as is, truncated toward zero: a 49.13-pixel offset
        /// gives 49. On an image smaller than offset plus width, right or bottom alignment gives a
        /// negative position.
        /// </summary>
        private void CreateOutput()
        {
            // Alignment indexes are 0 Left-Top, 1 Right-Top, 2 Left-Bottom and 3 Right-Bottom.
            // Right and bottom alignment measure the offset from the far edge: an 800x600 image
            // with offset 50 and width 400 at Right-Bottom gives rLeft 350 and rTop 150.
            rLeft = ((m_nAlign == 0) || (m_nAlign == 2))? (Int32)(m_XOffset) : (Int32)(m_dwWidth - m_XOffset - m_Width); 
            rTop =  ((m_nAlign == 0) || (m_nAlign == 1))? (Int32)(m_YOffset) : (Int32)(m_dwHeight - m_YOffset - m_Width);
            rRight = m_Width;	
            rBottom = m_Width;	
        }
        /// <summary>
        /// Draws straight onto the panel without keeping a bitmap, so the form's Paint handler
        /// calls it again on every repaint.
        /// </summary>
        public virtual void ShowPreView()
        {
            //
            //  Preview surface
            //
            Graphics g = IDC_PREVIEW.CreateGraphics();
            Pen Pen1 = new Pen(Color.Gray);
            SolidBrush Brush1 = new SolidBrush(Color.White);
            SolidBrush Brush2 = new SolidBrush(Color.DarkGray);
            SolidBrush Brush3 = new SolidBrush(Color.Red);
            
            // Uses the panel's client area, so the scaling follows the panel's actual size rather
            // than the image's.
            Rectangle rec = IDC_PREVIEW.ClientRectangle;

            double dwART=m_dwWidth;
            double dwARH=m_dwHeight;
            // Shrinks the image outline in 5% steps, keeping its aspect ratio, until it fits the
            // panel. An 800x600 image in the 202x320 designer-sized panel needs 27 steps and ends
            // at about 200x150.
            while (dwART > rec.Width | dwARH > rec.Height)
            {
                dwART*= 0.95; 
                dwARH*= 0.95; 
            }
			
            // The outline is centred in the panel.
            long l = (long)(rec.Width / 2 - dwART / 2);
            long t = (long)(rec.Height / 2 - dwARH / 2);
            long r = (long)(rec.Width / 2 + dwART / 2);
            long b = (long)(rec.Height / 2 + dwARH / 2);

            // The gray outline is drawn first. The white fill is inset by one pixel so it leaves
            // the outline's top and left edges visible.
            g.DrawRectangle(Pen1, l, t, r - l, b - t); 	
            g.FillRectangle(Brush1, l + 1, t + 1, r - l - 1, b - t - 1); 
 			
            CreateOutput();
            // Scale from image pixels to preview pixels, for example 200.27 / 800, about 0.25.
            double dwKoeff = dwART/m_dwWidth;
            // Continuing the Right-Bottom example (rLeft 350, rTop 150, width 400, scale 0.2503):
            // rl 87, rt 121, rr 187, rb 221. This lies inside 0..201 by 84..235, so there is no
            // conflict.
            long rl = l + (long)(dwKoeff * rLeft);
            long rt = t + (long)(dwKoeff * rTop); 	
            long rr = rl + (long)(dwKoeff * rRight);
            long rb = rt + (long)(dwKoeff * rBottom);
 			
            // The conflict test uses the unclamped rectangle; the clamping below only limits what
            // is drawn.
            bConflict = false;
            // The test compares truncated preview coordinates with the outline, not image pixels
            // with the image size.
            if ((rl < l) | (rt < t) | (rr > r) | (rb > b))
                bConflict = true;

            // Each edge is clamped into the outline, so an rl of -20 is drawn at l, and an rr past
            // r is drawn at r.
            rl = (rl >= l)? ((rl <= r)? rl : r) : l;
            rt = (rt >= t)? ((rt <= b)? rt : b) : t;
            rr = (rr >= l)? ((rr <= r)? rr : r) : l;
            rb = (rb >= t)? ((rb <= b)? rb : b) : t;

            // Dark gray when the code lies inside the image, red when any part falls outside.
            g.FillRectangle(((bConflict == false))? Brush2 : Brush3, rl, rt, rr - rl, rb - rt); 
 			
            // Pens, brushes and the Graphics are created on every call, so each is disposed before
            // returning.
            Pen1.Dispose();
            Brush1.Dispose();
            Brush2.Dispose();
            Brush3.Dispose();
            g.Dispose();
        }

    }
}
