/*
 * Runs a modal dialog that collects a QR string plus unit, alignment, offset, size and advanced
 * settings, previews where the code will sit on the page, and leaves the result in public fields.
 * The handlers update the fields, and offsets are stored in pixels whatever unit is shown.
 * SetSizeValues passes the settings and the string's bytes to the active MDI document's QR object
 * and reads back the code width. ShowPreView scales the page into the panel, calls CreateOutput to
 * place the code and sets bConflict. ButtonOK_Click redoes size and preview before its checks, so
 * they see current values.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using BarcodingSmp;
using System.Timers;

namespace BarcodingSmp
{
	/// <summary>
	/// Summary description for frmQrWriting.
	/// </summary>
	public class frmQrWriting: System.Windows.Forms.Form
	{

        private System.Windows.Forms.TextBox EDTQRSTRING;
        private System.Windows.Forms.Button ButtonOK;
        private System.Windows.Forms.Button ButtonCancel;
        private System.Windows.Forms.GroupBox groupBox5;
        private System.Windows.Forms.GroupBox groupBox6;
        private System.Windows.Forms.Label label8;
        private System.Windows.Forms.Label label7;
        private System.Windows.Forms.GroupBox groupBox7;
        private System.Windows.Forms.ComboBox IDC_COMBO_ALIGN;
        private System.Windows.Forms.ComboBox IDC_COMBO_UNIT;
        private System.Windows.Forms.Label label11;
        private System.Windows.Forms.Label label1;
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
        private System.Windows.Forms.GroupBox groupBox10;
        private System.Windows.Forms.Panel IDC_PREVIEW;
        private System.Windows.Forms.GroupBox groupBox11;
        private System.Windows.Forms.ComboBox IDC_COMBO_ROTATION;
        private System.Windows.Forms.Button IDC_ADVANCED;

        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.Container components = null;
        
        /// <summary>
        /// Written by CreateOutput on every preview and once more just before OK closes the dialog.
        /// </summary>
        public int rLeft, rTop, rRight, rBottom;
        /// <summary>
        /// True when the placed code reaches past any edge of the scaled page in the preview.
        /// </summary>
        public bool bConflict;

        /// <summary>
        /// Combo index 0-3, passed as Orientation to the QR object in SetSizeValues.
        /// </summary>
        public int Rotation;
        /// <summary>
        /// PixelSize and QuietZoneSize come from the size presets or from the advanced dialog, and
        /// are sent to the QR object as shorts.
        /// </summary>
        public int PixelSize;
        public int QuietZoneSize;
        /// <summary>
        /// Starts at 2 and changes only through the advanced dialog.
        /// </summary>
        public int ErrorCorrectionLevel;

        public string QRStr;
        /// <summary>
        /// Its ActiveMdiChild is cast to MDIDocument in SetSizeValues, so any other active child
        /// type makes that explicit cast throw. While this is null, the width falls back to 400.
        /// </summary>
        public Form1 pparent;

        /// <summary>
        /// 0 pixels, 1 mm, 2 inch/100, in the same order as the unit combo items.
        /// </summary>
        public short Unit;
        /// <summary>
        /// Index into the align combo, read by CreateOutput.
        /// </summary>
        public short m_nAlign;

        /// <summary>
        /// Fixed at 96 by the constructor and used only to convert between pixels and the displayed
        /// unit.
        /// </summary>
        public double m_xDPI, m_yDPI;
        /// <summary>
        /// Kept in pixels from the page's aligned corner.
        /// </summary>
        public double m_XOffset, m_YOffset;
        /// <summary>
        /// Page size in pixels, taken from the constructor; the preview scale and the right and
        /// bottom alignments depend on it.
        /// </summary>
        public double m_dwWidth, m_dwHeight;

        /// <summary>
        /// Size combo index; 3 is Custom and is chosen by the advanced dialog.
        /// </summary>
        public int m_nSize;
        /// <summary>
        /// Code width in pixels from GetQRWidth, or 400 as a fallback. CreateOutput also uses it as
        /// the height.
        /// </summary>
        public short m_Width;

        int MAXSTRINGLENGTH = 1852;
        /// <summary>
        /// Small, medium and large presets, chosen in pairs by SetSizeValues.
        /// </summary>
        int SMALL_PIXELSIZE = 5;
        int MEDIUM_PIXELSIZE = 8;
        int LARGE_PIXELSIZE = 12;
        int SMALL_QUIETZONESIZE = 5;
        int MEDIUM_QUIETZONESIZE = 8;
        int LARGE_QUIETZONESIZE = 12;

		public frmQrWriting(int iWidth, int iHeight)
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();

            // These fields are set before the combo boxes below because setting SelectedIndex
            // raises the SelectedIndexChanged handlers, which read them. pparent is still null
            // here, so SetSizeValues falls back to a 400-pixel width.
            PixelSize = MEDIUM_PIXELSIZE;
            QuietZoneSize = MEDIUM_QUIETZONESIZE;
            ErrorCorrectionLevel = 2;

            Rotation = 0;
            m_nAlign = 1;
            Unit = 0;

            m_XOffset = 50;
            m_YOffset = 50;
            
            m_xDPI = 96;
            m_yDPI = 96;

            // The page size is stored unchanged and is never recomputed while the dialog is open.
            m_dwWidth = iWidth;
            m_dwHeight = iHeight;
            m_nSize = 1;

            IDC_COMBO_UNIT.SelectedIndex = Unit;
            IDC_COMBO_ALIGN.SelectedIndex = m_nAlign;
            IDC_COMBO_ROTATION.SelectedIndex = Rotation;
            IDC_COMBO_SIZE.SelectedIndex = m_nSize;

            // These repeat work the unit handler already did during the assignments above; each
            // call only rewrites text from the current fields.
            ShowUnit();
            SetOffsetValues();
            SetSizeValues();

            // One-shot timer: the handler stops it after its first tick, so it adds a single
            // preview draw about 200 ms after construction, on top of the draws the combo handlers
            // trigger.
            System.Timers.Timer timer1 = new System.Timers.Timer();
            timer1.Elapsed += new ElapsedEventHandler(OnTimedEvent);
            timer1.Interval =200;
            timer1.Enabled = true;

		}

        //Elapsed event
        private void OnTimedEvent(object source, System.Timers.ElapsedEventArgs e)
        {
            // System.Timers.Timer raises Elapsed on a pool thread, so the draw is marshalled to
            // the UI thread. BeginInvoke needs a window handle, hence the check.
            if (IsHandleCreated && !IsDisposed)
                BeginInvoke(new MethodInvoker(ShowPreView));
            // The sender is the timer itself, so stopping it here makes it tick just once.
            System.Timers.Timer timer1 = (System.Timers.Timer)(source);
            timer1.Stop();
        }
        

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if( components != null )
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
            this.EDTQRSTRING = new System.Windows.Forms.TextBox();
            this.ButtonOK = new System.Windows.Forms.Button();
            this.ButtonCancel = new System.Windows.Forms.Button();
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
            // EDTQRSTRING
            // 
            this.EDTQRSTRING.Location = new System.Drawing.Point(15, 24);
            this.EDTQRSTRING.Name = "EDTQRSTRING";
            this.EDTQRSTRING.Size = new System.Drawing.Size(418, 20);
            this.EDTQRSTRING.TabIndex = 1;
            this.EDTQRSTRING.Text = "0123456789";
            this.EDTQRSTRING.Leave += new System.EventHandler(this.EDTQRSTRING_Leave);
            // 
            // ButtonOK
            // 
            this.ButtonOK.Location = new System.Drawing.Point(327, 601);
            this.ButtonOK.Name = "ButtonOK";
            this.ButtonOK.Size = new System.Drawing.Size(72, 24);
            this.ButtonOK.TabIndex = 14;
            this.ButtonOK.Text = "OK";
            this.ButtonOK.Click += new System.EventHandler(this.ButtonOK_Click);
            // 
            // ButtonCancel
            // 
            this.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.ButtonCancel.Location = new System.Drawing.Point(405, 601);
            this.ButtonCancel.Name = "ButtonCancel";
            this.ButtonCancel.Size = new System.Drawing.Size(72, 24);
            this.ButtonCancel.TabIndex = 15;
            this.ButtonCancel.Text = "Cancel";
            this.ButtonCancel.Click += new System.EventHandler(this.ButtonCancel_Click);
            // 
            // groupBox5
            // 
            this.groupBox5.Controls.Add(this.groupBox6);
            this.groupBox5.Controls.Add(this.label8);
            this.groupBox5.Controls.Add(this.label7);
            this.groupBox5.Location = new System.Drawing.Point(15, 15);
            this.groupBox5.Name = "groupBox5";
            this.groupBox5.Size = new System.Drawing.Size(477, 152);
            this.groupBox5.TabIndex = 16;
            this.groupBox5.TabStop = false;
            this.groupBox5.Text = "Barcode Options";
            // 
            // groupBox6
            // 
            this.groupBox6.Controls.Add(this.EDTQRSTRING);
            this.groupBox6.Location = new System.Drawing.Point(11, 63);
            this.groupBox6.Name = "groupBox6";
            this.groupBox6.Size = new System.Drawing.Size(451, 65);
            this.groupBox6.TabIndex = 3;
            this.groupBox6.TabStop = false;
            this.groupBox6.Text = "Value";
            // 
            // label8
            // 
            this.label8.AutoSize = true;
            this.label8.Location = new System.Drawing.Point(122, 33);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(23, 13);
            this.label8.TabIndex = 2;
            this.label8.Text = "QR";
            // 
            // label7
            // 
            this.label7.AutoSize = true;
            this.label7.Location = new System.Drawing.Point(18, 33);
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
            this.groupBox7.Size = new System.Drawing.Size(448, 405);
            this.groupBox7.TabIndex = 17;
            this.groupBox7.TabStop = false;
            this.groupBox7.Text = "Position and Size";
            // 
            // groupBox11
            // 
            this.groupBox11.Controls.Add(this.IDC_COMBO_ROTATION);
            this.groupBox11.Location = new System.Drawing.Point(14, 323);
            this.groupBox11.Name = "groupBox11";
            this.groupBox11.Size = new System.Drawing.Size(177, 61);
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
            this.IDC_COMBO_ROTATION.Location = new System.Drawing.Point(28, 25);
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
            this.groupBox10.Size = new System.Drawing.Size(227, 363);
            this.groupBox10.TabIndex = 8;
            this.groupBox10.TabStop = false;
            this.groupBox10.Text = "Preview";
            // 
            // IDC_PREVIEW
            // 
            this.IDC_PREVIEW.Location = new System.Drawing.Point(17, 18);
            this.IDC_PREVIEW.Name = "IDC_PREVIEW";
            this.IDC_PREVIEW.Size = new System.Drawing.Size(192, 330);
            this.IDC_PREVIEW.TabIndex = 0;
            // 
            // groupBox9
            // 
            this.groupBox9.Controls.Add(this.IDC_UNIT3);
            this.groupBox9.Controls.Add(this.IDC_WIDTH);
            this.groupBox9.Controls.Add(this.label14);
            this.groupBox9.Controls.Add(this.IDC_COMBO_SIZE);
            this.groupBox9.Location = new System.Drawing.Point(14, 190);
            this.groupBox9.Name = "groupBox9";
            this.groupBox9.Size = new System.Drawing.Size(177, 122);
            this.groupBox9.TabIndex = 7;
            this.groupBox9.TabStop = false;
            this.groupBox9.Text = "Size";
            // 
            // IDC_UNIT3
            // 
            this.IDC_UNIT3.AutoSize = true;
            this.IDC_UNIT3.Location = new System.Drawing.Point(123, 86);
            this.IDC_UNIT3.Name = "IDC_UNIT3";
            this.IDC_UNIT3.Size = new System.Drawing.Size(32, 13);
            this.IDC_UNIT3.TabIndex = 9;
            this.IDC_UNIT3.Text = "xxxxx";
            // 
            // IDC_WIDTH
            // 
            this.IDC_WIDTH.Enabled = false;
            this.IDC_WIDTH.Location = new System.Drawing.Point(49, 83);
            this.IDC_WIDTH.Name = "IDC_WIDTH";
            this.IDC_WIDTH.Size = new System.Drawing.Size(68, 20);
            this.IDC_WIDTH.TabIndex = 8;
            // 
            // label14
            // 
            this.label14.AutoSize = true;
            this.label14.Location = new System.Drawing.Point(9, 86);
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
            this.IDC_COMBO_SIZE.Location = new System.Drawing.Point(28, 41);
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
            this.groupBox8.Location = new System.Drawing.Point(12, 90);
            this.groupBox8.Name = "groupBox8";
            this.groupBox8.Size = new System.Drawing.Size(179, 88);
            this.groupBox8.TabIndex = 6;
            this.groupBox8.TabStop = false;
            this.groupBox8.Text = "Offset";
            // 
            // IDC_UNIT2
            // 
            this.IDC_UNIT2.AutoSize = true;
            this.IDC_UNIT2.Location = new System.Drawing.Point(125, 57);
            this.IDC_UNIT2.Name = "IDC_UNIT2";
            this.IDC_UNIT2.Size = new System.Drawing.Size(32, 13);
            this.IDC_UNIT2.TabIndex = 5;
            this.IDC_UNIT2.Text = "xxxxx";
            // 
            // IDC_UNIT1
            // 
            this.IDC_UNIT1.AutoSize = true;
            this.IDC_UNIT1.Location = new System.Drawing.Point(125, 27);
            this.IDC_UNIT1.Name = "IDC_UNIT1";
            this.IDC_UNIT1.Size = new System.Drawing.Size(32, 13);
            this.IDC_UNIT1.TabIndex = 4;
            this.IDC_UNIT1.Text = "xxxxx";
            // 
            // IDC_YOFFSET
            // 
            this.IDC_YOFFSET.Location = new System.Drawing.Point(51, 54);
            this.IDC_YOFFSET.Name = "IDC_YOFFSET";
            this.IDC_YOFFSET.Size = new System.Drawing.Size(68, 20);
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
            this.IDC_COMBO_ALIGN.Location = new System.Drawing.Point(74, 58);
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
            this.label11.Location = new System.Drawing.Point(36, 61);
            this.label11.Name = "label11";
            this.label11.Size = new System.Drawing.Size(33, 13);
            this.label11.TabIndex = 3;
            this.label11.Text = "Align:";
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(39, 26);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(29, 13);
            this.label1.TabIndex = 2;
            this.label1.Text = "Unit:";
            // 
            // IDC_ADVANCED
            // 
            this.IDC_ADVANCED.Location = new System.Drawing.Point(198, 602);
            this.IDC_ADVANCED.Name = "IDC_ADVANCED";
            this.IDC_ADVANCED.Size = new System.Drawing.Size(123, 23);
            this.IDC_ADVANCED.TabIndex = 26;
            this.IDC_ADVANCED.Text = "&Advanced Settings";
            this.IDC_ADVANCED.Click += new System.EventHandler(this.IDC_ADVANCED_Click);
            // 
            // frmQrWriting
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.ClientSize = new System.Drawing.Size(491, 638);
            this.Controls.Add(this.IDC_ADVANCED);
            this.Controls.Add(this.groupBox7);
            this.Controls.Add(this.ButtonCancel);
            this.Controls.Add(this.ButtonOK);
            this.Controls.Add(this.groupBox5);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmQrWriting";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "QR Writing Dialog";
            this.Paint += new System.Windows.Forms.PaintEventHandler(this.frmQrWriting_Paint);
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
        /// A unit change rewrites only displayed text; the pixel values behind it stay the same, so
        /// no preview redraw follows.
        /// </summary>
        private void IDC_COMBO_UNIT_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            // switch unit
            Unit = (short)IDC_COMBO_UNIT.SelectedIndex;

            // show unit values
            ShowUnit();

            // set offset values
            SetOffsetValues();

            // set size values
            SetSizeValues();
        }

        /// <summary>
        /// The new corner takes effect when ShowPreView calls CreateOutput.
        /// </summary>
        private void IDC_COMBO_ALIGN_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            // show align values
            m_nAlign = (short)IDC_COMBO_ALIGN.SelectedIndex;

            // refresh preview screen
            ShowPreView();
        }

        /// <summary>
        /// SetSizeValues runs first so that the preview below uses the width for the new preset.
        /// </summary>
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
        /// Checks run in order: off-page, empty text, then length. Text of 1852 characters or more
        /// is refused, so 1851 is the longest accepted.
        /// </summary>
        private void ButtonOK_Click(object sender, System.EventArgs e)
        {
            // The width is recomputed from the current text and the preview redrawn, so bConflict
            // matches what is being accepted.
            SetSizeValues();
            ShowPreView();
            // handle conflict
            if (bConflict == true)
            {
                MessageBox.Show("Cannot write the barcode: it is out of range!", "Barcode QR Sample", MessageBoxButtons.OK);
                ShowPreView();
                return;
            }

            // handle blank edit
            if (EDTQRSTRING.Text.Length <= 0)
            {
                MessageBox.Show("Please enter a string to code!", "Barcode QR Sample", MessageBoxButtons.OK);
                ShowPreView();
                EDTQRSTRING.Focus();
                return;
            }

            // handle long string
            if (EDTQRSTRING.Text.Length >= MAXSTRINGLENGTH)
            {
                MessageBox.Show("Data string is too long!", "Barcode QR Sample", MessageBoxButtons.OK);
                ShowPreView();
                EDTQRSTRING.Focus();
                return;
            }


            // save values
            QRStr = EDTQRSTRING.Text;

            // Rotation is read from its combo only here. Width calculations made before this used
            // the previous Rotation, since the rotation handler does nothing.
            Rotation = IDC_COMBO_ROTATION.SelectedIndex;

            // Places the code once more with the final width, offsets and alignment, and fills the
            // public result fields.
            CreateOutput();

            Close();
            DialogResult = DialogResult.OK;
        }

        /// <summary>
        /// The designer also gives this button DialogResult.Cancel.
        /// </summary>
        private void ButtonCancel_Click(object sender, System.EventArgs e)
        {
            Close();
            DialogResult = DialogResult.Cancel;
        }

        /// <summary>
        /// Presets 0-2 set the pixel and quiet zone sizes. 3 (Custom) leaves them as the advanced
        /// dialog set them. The width is 400 pixels when there is no parent or no active MDI child.
        /// </summary>
        private void SetSizeValues()
        {
            switch (m_nSize)
            {
                case 0:  // Small
                    PixelSize = SMALL_PIXELSIZE;
                    QuietZoneSize = SMALL_QUIETZONESIZE;
                    break;
                case 1:  // Medium
                    PixelSize = MEDIUM_PIXELSIZE;
                    QuietZoneSize = MEDIUM_QUIETZONESIZE;
                    break;
                case 2:  // Large
                    PixelSize = LARGE_PIXELSIZE;
                    QuietZoneSize = LARGE_QUIETZONESIZE;
                    break;
            }

            if ((pparent != null) && (EDTQRSTRING.Text != null))
            {
                QRStr = EDTQRSTRING.Text;

                // ActiveMdiChild is null when the parent has no open child, and that case takes
                // the fallback width.
                MDIDocument pDoc = (MDIDocument)pparent.ActiveMdiChild;
                if (pDoc == null)
                {
                    m_Width = 400;
                }
                else
                {
                    // Handle of the document's image; GetQRWidth uses it to work out the width.
                    long hDib = pDoc.BIDisp.hDib;

                    // The settings are set before the data, so the width read back below reflects
                    // them.
                    pDoc.BiBwQR.PixelSize = (short)PixelSize;
                    pDoc.BiBwQR.QuietZoneSize = (short)QuietZoneSize;
                    pDoc.BiBwQR.Orientation = (short)Rotation;
                    pDoc.BiBwQR.ECCLevel = (short)ErrorCorrectionLevel;
                    
                    // The array is sized to the string, then filled one byte per character.
                    bool bret = pDoc.BiBwQR.SetBarcodeArrayLength(QRStr.Length);
                    // If setting the length fails, m_Width keeps its previous value.
                    if (bret) 
                    {
                        for (int i = 0; i < QRStr.Length; i++)
                        {
                            // The cast to byte keeps only the low 8 bits of each char, so
                            // characters above U+00FF are altered.
                            byte cc = (byte)QRStr[i];
                            bret = pDoc.BiBwQR.SetBarcodeArrayElementAt(i, cc);
                            if (!bret)
                            {
                                MessageBox.Show("Element setting error in array!", "Barcode QR Sample", MessageBoxButtons.OK, MessageBoxIcon.Error);
                                ShowPreView();
                                // On failure the array is emptied and the method returns without
                                // updating IDC_WIDTH, so the box keeps its previous text.
                                pDoc.BiBwQR.SetBarcodeArrayLength(0);
                                return;
                            }
                        }
                        // Reached only when every element was set.
                        m_Width = pDoc.BiBwQR.GetQRWidth(hDib);
                    }
                }
            }
            else
            {
                m_Width = 400;
            }

            // Only the displayed text depends on Unit; m_Width itself stays in pixels.
            switch (Unit)
            {
                case 0:
                    // m_Width is a whole number, so adding 0.5 and truncating leaves it unchanged:
                    // 400 shows as 400.
                    IDC_WIDTH.Text = System.Convert.ToString((int)(m_Width + 0.5));
                    break;
                case 1: //mm
                    // Converts pixels to mm at the stored DPI, rounded half up: 400 px at 96 DPI
                    // is 105.83, shown as 106. The inch/100 case gives 416.67, shown as 417.
                    IDC_WIDTH.Text = System.Convert.ToString((int)(25.4 * m_Width / m_xDPI + 0.5));
                    break;
                case 2:
                    IDC_WIDTH.Text = System.Convert.ToString((int)(100 * m_Width / m_xDPI + 0.5));
                    break;
            }
        }

        /// <summary>
        /// The three labels beside the offset and width boxes always show the same unit text.
        /// </summary>
        private void ShowUnit()
        {
            switch (Unit)
            {
                case 0:
                    IDC_UNIT1.Text = "pixels";
                    IDC_UNIT2.Text = "pixels";
                    IDC_UNIT3.Text = "pixels";
                    break;
                case 1: //mm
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
        /// Offsets are stored in pixels. Only the displayed text changes with Unit, so switching
        /// units does not move the code.
        /// </summary>
        private void SetOffsetValues()
        {
            // Example at 96 DPI: an offset of 50 px shows as 50, as 13 mm (13.23 rounded) or as 52
            // inch/100 (52.08 rounded).
            switch (Unit)
            {
                case 0:
                    IDC_XOFFSET.Text = System.Convert.ToString((int)(m_XOffset + 0.5));
                    IDC_YOFFSET.Text = System.Convert.ToString((int)(m_YOffset + 0.5));
                    break;
                case 1: //mm
                    IDC_XOFFSET.Text = System.Convert.ToString((int)(25.4 * m_XOffset / m_xDPI + 0.5));
                    IDC_YOFFSET.Text = System.Convert.ToString((int)(25.4 * m_YOffset / m_yDPI + 0.5));
                    break;
                case 2:
                    IDC_XOFFSET.Text = System.Convert.ToString((int)(100 * m_XOffset / m_xDPI + 0.5));
                    IDC_YOFFSET.Text = System.Convert.ToString((int)(100 * m_YOffset / m_yDPI + 0.5));
                    break;
            }
        }

        /// <summary>
        /// rLeft and rTop are page pixels of the code's top-left corner, measured from the corner
        /// chosen by m_nAlign (0 Left-Top, 1 Right-Top, 2 Left-Bottom, 3 Right-Bottom). rRight and
        /// rBottom hold the width and height, not edge coordinates. Example: on a 2480-pixel-wide
        /// page with offset 50, width 400 and Right-Top, rLeft = 2480 - 50 - 400 = 2030.
        /// </summary>
        private void CreateOutput()
        {
            // calc x and y based on alignment
            rLeft = (m_nAlign == 0 || m_nAlign == 2) ? (int)m_XOffset : (int)(m_dwWidth - m_XOffset - m_Width);
            // m_Width serves as the height too, so a bottom alignment places the code m_YOffset
            // plus its width above the bottom edge.
            rTop = (m_nAlign == 0 || m_nAlign == 1) ? (int)m_YOffset : (int)(m_dwHeight - m_YOffset - m_Width);

            // set width and height (for QR writing, no other options)
            rRight = m_Width;
            // The two sizes are equal because the code is drawn as a square.
            rBottom = m_Width;
        }
        
        public void ShowPreView()
        {
            // Draws straight onto the panel instead of through its Paint event; the form's Paint
            // handler calls this again.
            Graphics g = IDC_PREVIEW.CreateGraphics();
            Pen gre_pen = new Pen(Color.Gray);
            SolidBrush wht_brush = new SolidBrush(Color.White);
            SolidBrush gre_brush = new SolidBrush(Color.DarkGray);
            SolidBrush red_brush = new SolidBrush(Color.Red);

            // The preview panel is 192 x 330 in the designer.
            Rectangle crect = IDC_PREVIEW.ClientRectangle;
            long preLeft, preTop, preRight, preBottom;
            double pageWidth = m_dwWidth;
            double pageHeight = m_dwHeight;

            // shrink the page until it fits into the preview area
            while (pageWidth > crect.Width || pageHeight > crect.Height)
            {
                // Both sides shrink by the same factor, so the aspect ratio is kept. A 2480 x 3508
                // page needs 50 steps to fit the 192 x 330 panel and ends near 190 x 270.
                pageWidth *= 0.95;
                pageHeight *= 0.95;
            }

            // center the page in the preview area
            preLeft = (long)(crect.Width / 2 - pageWidth / 2);
            preTop = (long)(crect.Height / 2 - pageHeight / 2);
            preRight = (long)(crect.Width / 2 + pageWidth / 2);
            preBottom = (long)(crect.Height / 2 + pageHeight / 2);

            g.DrawRectangle(gre_pen, preLeft, preTop, preRight - preLeft, preBottom - preTop);
            // The white fill starts one pixel in so the gray border stays visible.
            g.FillRectangle(wht_brush, preLeft + 1, preTop + 1, preRight - preLeft - 1, preBottom - preTop - 1);

            CreateOutput();

            long x1, x2, y1, y2;
            // One factor serves both axes because width and height were scaled together.
            double factor = pageWidth / m_dwWidth;
            x1 = preLeft + (long)(factor * rLeft);
            y1 = preTop + (long)(factor * rTop);
            x2 = x1 + (long)(factor * rRight);
            y2 = y1 + (long)(factor * rBottom);

            // bConflict is only updated here, and ButtonOK_Click relies on the value from the last
            // preview.
            bConflict = false;
            // The test compares truncated preview coordinates, not page pixels.
            if (x1 < preLeft || y1 < preTop || x2 > preRight || y2 > preBottom)
            {
                bConflict = true;
            }

            // just draw if any part is in
            x1 = (x1 < preLeft ? preLeft : (x1 > preRight ? preRight : x1));
            // Clamping keeps the drawn rectangle inside the page. A code wholly off the page
            // collapses to a line on the page edge.
            y1 = (y1 < preTop ? preTop : (y1 > preBottom ? preBottom : y1));
            x2 = (x2 < preLeft ? preLeft : (x2 > preRight ? preRight : x2));
            y2 = (y2 < preTop ? preTop : (y2 > preBottom ? preBottom : y2));

            // Red marks a code that runs off the page; dark gray marks one that fits.
            g.FillRectangle(bConflict ? red_brush : gre_brush, x1, y1, x2 - x1, y2 - y1);

            // The pens, brushes and Graphics are created and released on each call.
            gre_pen.Dispose();
            wht_brush.Dispose();
            gre_brush.Dispose();
            red_brush.Dispose();
            g.Dispose();
        }

        private void IDC_ADVANCED_Click(object sender, System.EventArgs e)
        {
            // The dialog starts from the current values; on Cancel, or when nothing changed, this
            // form is left as it was.
            FormAdvancedSettings dlg = new FormAdvancedSettings();

            dlg.PixelSize = PixelSize;
            dlg.QuietZoneSize = QuietZoneSize;
            dlg.ErrorCorrectionLevel = ErrorCorrectionLevel;

            if(dlg.ShowDialog() == DialogResult.OK)
            {
                if ((PixelSize != dlg.PixelSize)
                        || (QuietZoneSize != dlg.QuietZoneSize)
                        || (ErrorCorrectionLevel != dlg.ErrorCorrectionLevel))
                {
                    // The values are copied before the size combo is switched to Custom, because
                    // its SelectedIndexChanged handler recomputes the width from them. When the
                    // index is already 3 no event fires, and the explicit calls below cover that
                    // case.
                    PixelSize = dlg.PixelSize;
                    QuietZoneSize = dlg.QuietZoneSize;
                    ErrorCorrectionLevel =  dlg.ErrorCorrectionLevel;

                    m_nSize = 3;
                    IDC_COMBO_SIZE.SelectedIndex = m_nSize;
                    SetSizeValues();
                    ShowPreView();
                }
            }
        }

        private void IDC_XOFFSET_Leave(object sender, System.EventArgs e)
        {
            short m_t;

			// Read coordinates from text box
			try
			{
				// ToInt16 throws on non-numeric text and on values outside -32768..32767. Values
				// below 1 are thrown here on purpose so they reach the same message.
				m_t = System.Convert.ToInt16(IDC_XOFFSET.Text, 10);
				if(m_t < 1)
					throw new ArgumentNullException();	
			}
			catch(Exception)
			{
				MessageBox.Show("Please enter only numeric value to the X Offset.", "Barcode Sample", MessageBoxButtons.OK);
				ShowPreView();
				IDC_XOFFSET.Focus();
				return;
			}

            // switch values based on unit change
			switch(Unit)
			{
				case 0:
					// m_XOffset is kept in pixels whatever the unit: 10 mm at 96 DPI becomes 37.8.
					m_XOffset = m_t;
					break;
				case 1:  // mm
					m_XOffset = m_t * m_xDPI / 25.4;
					break;
				case 2:	// inch/100
					// 50 inch/100 at 96 DPI becomes 48 pixels.
					m_XOffset = m_t * m_xDPI / 100.0;
					break;
			}

			// The redraw also refreshes bConflict for the new offset.
			ShowPreView();
        }

        /// <summary>
        /// Same steps as the X handler, but using the vertical DPI.
        /// </summary>
        private void IDC_YOFFSET_Leave(object sender, System.EventArgs e)
        {
            short x;

            // Read coordinates from text box
            try
            {
                x = System.Convert.ToInt16(IDC_YOFFSET.Text, 10);
                // As on the X side, zero and negative values go to the same message as text that
                // is not a number.
                if (x < 1)
                    throw new ArgumentNullException();	
            }
            catch(Exception) 
            {
                MessageBox.Show("Please enter only numeric value to the Y Offset.", "Barcode Sample", MessageBoxButtons.OK);
                ShowPreView();
                IDC_YOFFSET.Focus();
                return;
            }

            // switch values based on unit change
            switch(Unit)
            {
                case 0: // pixel
                    // The same conversions as on the X side: 10 mm at 96 DPI becomes 37.8 pixels.
                    m_YOffset = x;
                    break;
                case 1: // millimeter
                    m_YOffset = x * m_yDPI / 25.4;
                    break;
                case 2: // inch/100
                    m_YOffset = x * m_yDPI / 100.0;
                    break;
            }
            ShowPreView();
        }

        private void EDTQRSTRING_Leave(object sender, System.EventArgs e)
        {
            // The code width depends on the string, so leaving the box recomputes it and redraws.
            SetSizeValues();
            ShowPreView();
        }

        private void frmQrWriting_Paint(object sender, System.Windows.Forms.PaintEventArgs e)
        {
            // Drawing through CreateGraphics is not retained, so every repaint of the form has to
            // draw the preview again.
            ShowPreView();
        }
    }
}
