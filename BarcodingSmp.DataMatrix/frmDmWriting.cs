/*
 * A modal dialog collects a string to encode and the unit, alignment, offset, size and rotation of
 * a Data Matrix symbol, and turns them into a placement square on the active document image.
 * Offsets are always stored in pixels and only converted to the chosen unit for display and entry.
 * SetSizeValues loads the settings and string into the active MDI child's BiBwDM object to get the
 * symbol's side length (m_Width). When no parent or active child is available it uses 400 instead.
 * CreateOutput combines alignment, offsets and m_Width into rLeft/rTop/rRight/rBottom, which
 * ShowPreView scales onto the preview panel and OK leaves in the public fields for the caller.
 */
namespace BarcodingSmp
{
    using System;
    using System.Drawing;
    using System.Windows.Forms;

    /// `<summary>`
    /// Dialog for setting up and placing a Data Matrix barcode.
    /// `</summary>`
    public class frmDmWriting : Form
    {
        /// <summary>
        /// Top-left corner in image pixels, computed by CreateOutput from alignment and offsets.
        /// Until then it is 0, and that value is passed to GetDataMatrixSize.
        /// </summary>
        public int rLeft;
        public int rTop;
        /// <summary>
        /// Despite the names, CreateOutput stores the symbol's side length m_Width in both of
        /// these, not edge coordinates.
        /// </summary>
        public int rRight;
        public int rBottom;
        /// <summary>
        /// Rotation combo index from 0 to 3, sent as BiBwDM.Orientation. It is read from the combo
        /// only in ButtonOK_Click, so earlier size requests use the previous value.
        /// </summary>
        public int Rotation;

        /// <summary>
        /// Cell size in pixels sent as BiBwDM.CellSize. It comes from a size preset, or from the
        /// advanced dialog when the size index is 3.
        /// </summary>
        public int PixelSize;
        public int QuietZoneSize;

        public string DataMatrixStr;

        /// <summary>
        /// Structured append settings: a DMIndex above 0 turns structured append on in
        /// SetSizeValues, and these three values are then passed along.
        /// </summary>
        public int DMIndex;
        public int DMTotalNum;
        public long FileID;

        /// <summary>
        /// 0 = pixels, 1 = mm, 2 = hundredths of an inch, matching the order of the unit combo
        /// items.
        /// </summary>
        public short Unit;

        /// <summary>
        /// 0 left-top, 1 right-top, 2 left-bottom, 3 right-bottom. The offsets are measured from
        /// the chosen corner of the image.
        /// </summary>
        public short m_nAlign;

        /// <summary>
        /// Resolution used only for unit conversion; the constructor fixes both values at 96.
        /// </summary>
        public double m_xDPI;
        public double m_yDPI;
        /// <summary>
        /// Offsets are kept in pixels whatever Unit is selected, so changing the unit never alters
        /// the stored position.
        /// </summary>
        public double m_XOffset;
        public double m_YOffset;
        /// <summary>
        /// Image size in pixels from the constructor. CreateOutput measures right and bottom
        /// alignment from it, and ShowPreView fits it into the panel.
        /// </summary>
        public double m_dwWidth;
        public double m_dwHeight;

        /// <summary>
        /// Size combo index. 3 ("Custom") has no preset, so SetSizeValues leaves PixelSize as it
        /// is.
        /// </summary>
        public int m_nSize;
        /// <summary>
        /// Side length of the square symbol in pixels, either reported by GetDataMatrixSize or the
        /// fallback 400.
        /// </summary>
        public short m_Width;

        /// <summary>
        /// ButtonOK_Click rejects lengths of 1556 or more, so at most 1555 characters are accepted.
        /// </summary>
        private int MAXSTRINGLENGTH = 1556;
        private int SMALL_PIXELSIZE = 6;
        private int MEDIUM_PIXELSIZE = 10;
        private int LARGE_PIXELSIZE = 18;

        private System.Windows.Forms.TextBox EDTDMSTRING;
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
        /// Must be set by the caller after construction. While it is null, SetSizeValues skips the
        /// document and uses a width of 400, as it does during the constructor.
        /// </summary>
        public Form1 pparent;

        /// `<summary>`
        /// Required designer variable.
        /// `</summary>`
        private System.ComponentModel.Container components;

        /// <summary>
        /// Runs once: the handler stops its own timer after drawing. SynchronizingObject makes it
        /// run on the form's UI thread.
        /// </summary>
        private void OnTimedEvent(object source, System.Timers.ElapsedEventArgs e)
        {
            this.ShowPreView();
            ((System.Timers.Timer)source).Stop();
        }

        public frmDmWriting(int iWidth, int iHeight)
        {
            //
            // Required for Windows Form Designer support
            //
            this.InitializeComponent();

            // Defaults match the combo selections set below: medium cells, no quiet zone, 0
            // degrees, right-top alignment, pixels, and 50-pixel offsets.
            this.PixelSize = this.MEDIUM_PIXELSIZE;
            this.QuietZoneSize = 0;
            this.Rotation = 0;

            this.m_nAlign = 1;

            this.Unit = 0;

            this.m_XOffset = 50;
            this.m_YOffset = 50;

            this.m_xDPI = 96;
            this.m_yDPI = 96;
            this.m_dwWidth = iWidth;
            this.m_dwHeight = iHeight;

            this.m_nSize = 1;

            // Assigning SelectedIndex from its initial -1 raises each combo's SelectedIndexChanged
            // handler. Those handlers read fields already set above, so the defaults must be
            // assigned first.
            this.IDC_COMBO_UNIT.SelectedIndex = this.Unit;
            this.IDC_COMBO_ALIGN.SelectedIndex = this.m_nAlign;
            this.IDC_COMBO_ROTATION.SelectedIndex = this.Rotation;
            this.IDC_COMBO_SIZE.SelectedIndex = this.m_nSize;

            this.ShowUnit();
            this.SetOffsetValues();
            this.SetSizeValues();

            // The preview picture box will be the correct size
            // only after the draw event , so we need to set the
            // preview by lazy timer.
            System.Timers.Timer aTimer = new System.Timers.Timer();
            // The delay gives the preview panel time to receive its final size before the first
            // drawing.
            aTimer.Elapsed += new System.Timers.ElapsedEventHandler(this.OnTimedEvent);
            aTimer.SynchronizingObject = this;
            aTimer.Interval = 200;
            aTimer.Enabled = true;
        }

        /// `<summary>`
        /// Clean up any resources being used.
        /// `</summary>`
        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                if (this.components != null)
                {
                    this.components.Dispose();
                }
            }

            base.Dispose(disposing);
        }

        /// `<summary>`
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// `</summary>`
        private void InitializeComponent()
        {
            this.EDTDMSTRING = new System.Windows.Forms.TextBox();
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
            // EDTDMSTRING
            //
            this.EDTDMSTRING.Location = new System.Drawing.Point(16, 24);
            this.EDTDMSTRING.Name = "EDTDMSTRING";
            this.EDTDMSTRING.Size = new System.Drawing.Size(419, 20);
            this.EDTDMSTRING.TabIndex = 1;
            this.EDTDMSTRING.Text = "0123456789";
            this.EDTDMSTRING.Leave += new System.EventHandler(this.EDTDMSTRING_Leave);

            //
            // ButtonOK
            //
            this.ButtonOK.Location = new System.Drawing.Point(347, 613);
            this.ButtonOK.Name = "ButtonOK";
            this.ButtonOK.Size = new System.Drawing.Size(72, 24);
            this.ButtonOK.TabIndex = 14;
            this.ButtonOK.Text = "OK";
            this.ButtonOK.Click += new System.EventHandler(this.ButtonOK_Click);

            //
            // ButtonCancel
            //
            this.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.ButtonCancel.Location = new System.Drawing.Point(425, 613);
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
            this.groupBox5.Size = new System.Drawing.Size(482, 584);
            this.groupBox5.TabIndex = 16;
            this.groupBox5.TabStop = false;
            this.groupBox5.Text = "Barcode Options";

            //
            // groupBox6
            //
            this.groupBox6.Controls.Add(this.EDTDMSTRING);
            this.groupBox6.Location = new System.Drawing.Point(15, 68);
            this.groupBox6.Name = "groupBox6";
            this.groupBox6.Size = new System.Drawing.Size(452, 62);
            this.groupBox6.TabIndex = 3;
            this.groupBox6.TabStop = false;
            this.groupBox6.Text = "Value";

            //
            // label8
            //
            this.label8.AutoSize = true;
            this.label8.Location = new System.Drawing.Point(124, 35);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(61, 13);
            this.label8.TabIndex = 2;
            this.label8.Text = "Data Matrix";

            //
            // label7
            //
            this.label7.AutoSize = true;
            this.label7.Location = new System.Drawing.Point(18, 35);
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
            this.groupBox7.Size = new System.Drawing.Size(453, 405);
            this.groupBox7.TabIndex = 17;
            this.groupBox7.TabStop = false;
            this.groupBox7.Text = "Position and Size";

            //
            // groupBox11
            //
            this.groupBox11.Controls.Add(this.IDC_COMBO_ROTATION);
            this.groupBox11.Location = new System.Drawing.Point(14, 323);
            this.groupBox11.Name = "groupBox11";
            this.groupBox11.Size = new System.Drawing.Size(177, 65);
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
            this.IDC_COMBO_ROTATION.Location = new System.Drawing.Point(23, 25);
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
            this.groupBox10.Size = new System.Drawing.Size(233, 367);
            this.groupBox10.TabIndex = 8;
            this.groupBox10.TabStop = false;
            this.groupBox10.Text = "Preview";

            //
            // IDC_PREVIEW
            //
            this.IDC_PREVIEW.Location = new System.Drawing.Point(15, 18);
            this.IDC_PREVIEW.Name = "IDC_PREVIEW";
            this.IDC_PREVIEW.Size = new System.Drawing.Size(202, 330);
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
            this.groupBox9.Size = new System.Drawing.Size(177, 108);
            this.groupBox9.TabIndex = 7;
            this.groupBox9.TabStop = false;
            this.groupBox9.Text = "Size";

            //
            // IDC_UNIT3
            //
            this.IDC_UNIT3.AutoSize = true;
            this.IDC_UNIT3.Location = new System.Drawing.Point(123, 70);
            this.IDC_UNIT3.Name = "IDC_UNIT3";
            this.IDC_UNIT3.Size = new System.Drawing.Size(32, 13);
            this.IDC_UNIT3.TabIndex = 9;
            this.IDC_UNIT3.Text = "xxxxx";

            //
            // IDC_WIDTH
            //
            this.IDC_WIDTH.Enabled = false;
            this.IDC_WIDTH.Location = new System.Drawing.Point(50, 67);
            this.IDC_WIDTH.Name = "IDC_WIDTH";
            this.IDC_WIDTH.Size = new System.Drawing.Size(68, 20);
            this.IDC_WIDTH.TabIndex = 8;

            //
            // label14
            //
            this.label14.AutoSize = true;
            this.label14.Location = new System.Drawing.Point(8, 68);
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
            this.IDC_COMBO_SIZE.Location = new System.Drawing.Point(23, 21);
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
            this.IDC_UNIT1.Location = new System.Drawing.Point(122, 27);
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
            this.label11.Location = new System.Drawing.Point(34, 62);
            this.label11.Name = "label11";
            this.label11.Size = new System.Drawing.Size(33, 13);
            this.label11.TabIndex = 3;
            this.label11.Text = "Align:";

            //
            // label1
            //
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(36, 29);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(29, 13);
            this.label1.TabIndex = 2;
            this.label1.Text = "Unit:";

            //
            // IDC_ADVANCED
            //
            this.IDC_ADVANCED.Location = new System.Drawing.Point(218, 614);
            this.IDC_ADVANCED.Name = "IDC_ADVANCED";
            this.IDC_ADVANCED.Size = new System.Drawing.Size(123, 23);
            this.IDC_ADVANCED.TabIndex = 26;
            this.IDC_ADVANCED.Text = "&Advanced Settings";
            this.IDC_ADVANCED.Click += new System.EventHandler(this.IDC_ADVANCED_Click);

            //
            // frmDmWriting
            //
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.ClientSize = new System.Drawing.Size(514, 652);
            this.Controls.Add(this.IDC_ADVANCED);
            this.Controls.Add(this.groupBox7);
            this.Controls.Add(this.ButtonCancel);
            this.Controls.Add(this.ButtonOK);
            this.Controls.Add(this.groupBox5);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmDmWriting";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Data Matrix Writing Dialog";
            this.Paint += new System.Windows.Forms.PaintEventHandler(this.frmDmWriting_Paint);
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

        /// <summary>
        /// Only the displayed numbers change, because the stored pixel values are reconverted. For
        /// example, a 50-pixel offset at 96 DPI shows as 13 in mm.
        /// </summary>
        private void IDC_COMBO_UNIT_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            this.Unit = (short)this.IDC_COMBO_UNIT.SelectedIndex;
            this.ShowUnit();
            this.SetOffsetValues();
            this.SetSizeValues();
        }

        /// <summary>
        /// Only the preview needs updating; the alignment is applied to the output rectangle by
        /// CreateOutput.
        /// </summary>
        private void IDC_COMBO_ALIGN_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            this.m_nAlign = (short)this.IDC_COMBO_ALIGN.SelectedIndex;
            this.ShowPreView();
        }

        /// <summary>
        /// Recomputes PixelSize and the symbol width before redrawing, because the preview square
        /// depends on m_Width.
        /// </summary>
        private void IDC_COMBO_SIZE_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            this.m_nSize = (short)this.IDC_COMBO_SIZE.SelectedIndex;
            this.SetSizeValues();
            this.ShowPreView();
        }

        private void IDC_COMBO_ROTATION_SelectedIndexChanged(object sender, System.EventArgs e)
        {
        }

        /// <summary>
        /// Validates that the string has 1 to 1555 characters, then stores the string and rotation.
        /// It recomputes the width with these values and fills the rectangle fields for the caller.
        /// </summary>
        private void ButtonOK_Click(object sender, System.EventArgs e)
        {
            if (this.EDTDMSTRING.Text.Length <= 0)
            {
                MessageBox.Show("Please enter a string to code!", "Barcode DM Sample", MessageBoxButtons.OK);
                this.EDTDMSTRING.Focus();
                return;
            }

            if (this.EDTDMSTRING.Text.Length >= this.MAXSTRINGLENGTH)
            {
                MessageBox.Show("Data string is too long!", "Barcode DM Sample", MessageBoxButtons.OK);
                this.EDTDMSTRING.Focus();
                return;
            }

            this.DataMatrixStr = this.EDTDMSTRING.Text;
            this.Rotation = this.IDC_COMBO_ROTATION.SelectedIndex;
            // Runs again so the width comes from the final string and the rotation read on the
            // previous line.
            this.SetSizeValues();
            // CreateOutput is needed after SetSizeValues because it uses the updated m_Width.
            this.CreateOutput();

            this.Close();
            this.DialogResult = DialogResult.OK;
        }

        private void ButtonCancel_Click(object sender, System.EventArgs e)
        {
            this.Close();
            this.DialogResult = DialogResult.Cancel;
        }

        /// <summary>
        /// Maps the size index to a preset cell size, then obtains m_Width from the active
        /// document's BiBwDM object using the current settings and string. Finally it shows m_Width
        /// in the selected unit.
        /// </summary>
        private void SetSizeValues()
        {
            switch (this.m_nSize)
            {
                case 0:
                    this.PixelSize = this.SMALL_PIXELSIZE;
                    break;
                case 1:
                    this.PixelSize = this.MEDIUM_PIXELSIZE;
                    break;
                case 2:
                    this.PixelSize = this.LARGE_PIXELSIZE;
                    break;
            }

            if ((null != this.pparent) && (null != this.EDTDMSTRING.Text))
            {
                this.DataMatrixStr = this.EDTDMSTRING.Text;

                // The explicit cast throws InvalidCastException if the active MDI child is not an
                // MDIDocument.
                MDIDocument doc = (MDIDocument)this.pparent.ActiveMdiChild;

                if (doc == null)
                {
                    // With no active document, 400 pixels is used as the width.
                    this.m_Width = 400;
                }
                else
                {
                    long hDib;
                    hDib = doc.BIDisp.hDib;

                    // Set barcode properties.
                    doc.BiBwDM.CellSize = (short)this.PixelSize;
                    doc.BiBwDM.QuietZoneSize = (short)this.QuietZoneSize;
                    doc.BiBwDM.Orientation = (short)this.Rotation;

                    // Set structured append values if necessary
                    if (this.DMIndex > 0)
                    {
                        doc.BiBwDM.EnableStructuredAppend = true;
                        doc.BiBwDM.DMIndex = (short)this.DMIndex;
                        doc.BiBwDM.DMTotalNum = (short)this.DMTotalNum;
                        doc.BiBwDM.FileID = (int)this.FileID;
                    }
                    else
                    {
                        doc.BiBwDM.EnableStructuredAppend = false;
                    }

                    // Set data to be encoded
                    bool bSucceed;
                    short sBarcodeChar;
                    // The data array is sized to the string length first, then filled one element
                    // per character.
                    bSucceed = doc.BiBwDM.SetBarcodeArrayLength(this.DataMatrixStr.Length);
                    if (bSucceed == true)
                    {
                        for (int i = 0; i < this.DataMatrixStr.Length; i++)
                        {
                            // The cast to byte keeps only the low 8 bits of each char. For
                            // example, 'A' (65) stays 65, while U+0141 (321) becomes 65.
                            sBarcodeChar = (byte)this.DataMatrixStr[i];

                            bSucceed = doc.BiBwDM.SetBarcodeArrayElementAt(i, sBarcodeChar);

                            if (bSucceed == false)
                            {
                                MessageBox.Show("Element setting error in array!", "Barcode DM Sample", MessageBoxButtons.OK, MessageBoxIcon.Error);
                                // On failure the array is emptied and the method returns early.
                                // m_Width and the width box keep their previous values.
                                doc.BiBwDM.SetBarcodeArrayLength(0);

                                return;
                            }
                        }

                        // The size is measured against the image handle at the current rLeft/rTop
                        // and returned in pixels. If SetBarcodeArrayLength failed, m_Width is
                        // unchanged but is still redisplayed below.
                        this.m_Width = doc.BiBwDM.GetDataMatrixSize(hDib, (short)this.rLeft, (short)this.rTop);
                    }
                }
            }
            else
            {
                this.m_Width = 400;
            }

            // Adding 0.5 before truncating rounds to the nearest whole number. For example, 400
            // pixels at 96 DPI gives 25.4*400/96+0.5 = 106.3, shown as 106 mm, or 417 hundredths
            // of an inch.
            switch (this.Unit)
            {
                case 0:
                    this.IDC_WIDTH.Text = Convert.ToString((int)(this.m_Width + 0.5));
                    break;
                case 1:
                    this.IDC_WIDTH.Text = Convert.ToString((int)(25.4 * this.m_Width / this.m_xDPI + 0.5));
                    break;
                case 2:
                    this.IDC_WIDTH.Text = Convert.ToString((int)(100 * this.m_Width / this.m_xDPI + 0.5));
                    break;
            }
        }

        /// <summary>
        /// All three unit labels always show the same unit, so offsets and width are read in one
        /// unit.
        /// </summary>
        private void ShowUnit()
        {
            switch (this.Unit)
            {
                case 0:
                    this.IDC_UNIT1.Text = "pixels";
                    this.IDC_UNIT2.Text = "pixels";
                    this.IDC_UNIT3.Text = "pixels";
                    break;
                case 1:
                    this.IDC_UNIT1.Text = "mm";
                    this.IDC_UNIT2.Text = "mm";
                    this.IDC_UNIT3.Text = "mm";
                    break;
                case 2:
                    this.IDC_UNIT1.Text = "inch/100";
                    this.IDC_UNIT2.Text = "inch/100";
                    this.IDC_UNIT3.Text = "inch/100";
                    break;
            }
        }

        /// <summary>
        /// At 96 DPI a 50-pixel offset becomes 25.4*50/96+0.5 = 13.73, shown as 13 mm, or
        /// 100*50/96+0.5 = 52.6, shown as 52 hundredths of an inch.
        /// </summary>
        private void SetOffsetValues()
        {
            // DPI = dots (pixels) / inch
            // x-DPI = pixels/1 inch (horizontal resolution) = 1 inch / pixel-size
            // y-DPI = pixels/1 inch (vertical resolution) = 1 inch / pixel-size

            // 1 mm = (1 / 25.4) inches = (1 / 25.4) * m_xDPI pixels = (1 / 25.4) * m_yDPI pixels

            // 1 inch/100 = (1 / 100) inches = (1 / 100) * m_xDPI pixels = (1 / 100) * m_yDPI pixels

            switch (this.Unit)
            {
                case 0:
                    this.IDC_XOFFSET.Text = Convert.ToString((int)(this.m_XOffset + 0.5));
                    this.IDC_YOFFSET.Text = Convert.ToString((int)(this.m_YOffset + 0.5));
                    break;
                case 1:
                    this.IDC_XOFFSET.Text = Convert.ToString((int)(25.4 * this.m_XOffset / this.m_xDPI + 0.5));
                    this.IDC_YOFFSET.Text = Convert.ToString((int)(25.4 * this.m_YOffset / this.m_yDPI + 0.5));
                    break;
                case 2:
                    this.IDC_XOFFSET.Text = Convert.ToString((int)(100 * this.m_XOffset / this.m_xDPI + 0.5));
                    this.IDC_YOFFSET.Text = Convert.ToString((int)(100 * this.m_YOffset / this.m_yDPI + 0.5));
                    break;
            }
        }

        /// <summary>
        /// For left alignments (0, 2) x is the offset itself; for right ones it is measured back
        /// from the right edge, and likewise for y. For example, an 800x600 image with alignment 3,
        /// both offsets 50 and width 400 gives rLeft = 350 and rTop = 150.
        /// </summary>
        private void CreateOutput()
        {
            this.rLeft = (this.m_nAlign == 0) || (this.m_nAlign == 2)
                ? (int)this.m_XOffset
                : (int)(this.m_dwWidth - this.m_XOffset - this.m_Width);

            this.rTop = (this.m_nAlign == 0) || (this.m_nAlign == 1)
                ? (int)this.m_YOffset
                : (int)(this.m_dwHeight - this.m_YOffset - this.m_Width);

            this.rRight = this.m_Width;
            this.rBottom = this.m_Width;
        }

        /// `<summary>`
        /// SHOW CANVAS with The scaled lengths under the prevailing custom
        /// units and resolutions redrawn
        /// `</summary>`
        public void ShowPreView()
        {
            Graphics dc;
            Pen redPen = new Pen(Color.Gray);
            SolidBrush brush1 = new SolidBrush(Color.White);
            SolidBrush brush2 = new SolidBrush(Color.DarkGray);
            SolidBrush brush3 = new SolidBrush(Color.Red);

            Rectangle rect;

            long nCanvasLeft, nCanvasTop, nCanvasRight, nCanvasBottom;
            long nModelLeft, nModelTop, nModelRight, nModelBottom;

            bool bOutOfRange;

            double dwCanvasWidth;
            double dwCanvasHeight;

            // Get the size of the canvas (=client size)
            rect = this.IDC_PREVIEW.ClientRectangle;

            // The image size is shrunk in 5% steps, keeping its aspect ratio, until it fits the
            // panel. For example, 800x600 in a 202x330 panel needs 27 steps and ends near 200x150.
            dwCanvasWidth = this.m_dwWidth;
            dwCanvasHeight = this.m_dwHeight;

            // Resize canvas (if required)
            while ((dwCanvasWidth > rect.Width) || (dwCanvasHeight > rect.Height))
            {
                dwCanvasWidth *= 0.95;
                dwCanvasHeight *= 0.95;
            }

            // The canvas is centred in the panel; rect.Width / 2 is integer division before the
            // double subtraction.
            nCanvasLeft = (long)(rect.Width / 2 - dwCanvasWidth / 2);
            nCanvasTop = (long)(rect.Height / 2 - dwCanvasHeight / 2);
            nCanvasRight = (long)(rect.Width / 2 + dwCanvasWidth / 2);
            nCanvasBottom = (long)(rect.Height / 2 + dwCanvasHeight / 2);

            // Show the graphical context of the current picture box control
            dc = this.IDC_PREVIEW.CreateGraphics();

            // For drawing use gray 1 pt-pen
            dc.DrawRectangle(redPen, nCanvasLeft, nCanvasTop, nCanvasRight - nCanvasLeft, nCanvasBottom - nCanvasTop);

            // Fill area inside the rectangle with white
            dc.FillRectangle(brush1, nCanvasLeft + 1, nCanvasTop + 1, nCanvasRight - nCanvasLeft - 1, nCanvasBottom - nCanvasTop - 1);

            // Calculate intermediate rectangle
            this.CreateOutput();

            // One factor serves both axes because width and height were shrunk by the same steps.
            double dblScale;
            dblScale = (double)dwCanvasWidth / this.m_dwWidth;

            // The symbol square is mapped from image pixels to canvas pixels, relative to the
            // canvas corner.
            nModelLeft = nCanvasLeft + (long)(dblScale * this.rLeft);
            nModelTop = nCanvasTop + (long)(dblScale * this.rTop);
            nModelRight = nModelLeft + (long)(dblScale * this.rRight);
            nModelBottom = nModelTop + (long)(dblScale * this.rBottom);

            // If any edge of the square lies outside the canvas, the symbol does not fully fit the
            // image, and it is drawn in red instead of dark gray.
            bOutOfRange = false;
            if ((nModelLeft < nCanvasLeft) || (nModelTop < nCanvasTop) || (nModelRight > nCanvasRight) || (nModelBottom > nCanvasBottom))
            {
                // the whole barcode does not fit into the label
                bOutOfRange = true;
            }

            // Each edge is clamped to the canvas, so only the visible part of the square is
            // filled.
            nModelLeft = (nModelLeft < nCanvasLeft) ? nCanvasLeft : (nModelLeft > nCanvasRight) ? nCanvasRight : nModelLeft;
            nModelTop = (nModelTop < nCanvasTop) ? nCanvasTop : (nModelTop > nCanvasBottom) ? nCanvasBottom : nModelTop;
            nModelRight = (nModelRight < nCanvasLeft) ? nCanvasLeft : (nModelRight > nCanvasRight) ? nCanvasRight : nModelRight;
            nModelBottom = (nModelBottom < nCanvasTop) ? nCanvasTop : (nModelBottom > nCanvasBottom) ? nCanvasBottom : nModelBottom;

            dc.FillRectangle(bOutOfRange ? brush3 : brush2, nModelLeft, nModelTop, nModelRight - nModelLeft, nModelBottom - nModelTop);

            // The pens, brushes and the Graphics from CreateGraphics are disposed on every call.
            // Because this drawing is not retained, the Paint handler repeats it.
            redPen.Dispose();
            brush1.Dispose();
            brush2.Dispose();
            brush3.Dispose();
            dc.Dispose();
        }

        /// <summary>
        /// Opens the advanced dialog with the current values. Only if OK is chosen and at least one
        /// value changed does it adopt them, switch the size to Custom so PixelSize is kept, and
        /// recompute.
        /// </summary>
        private void IDC_ADVANCED_Click(object sender, System.EventArgs e)
        {
            FormAdvancedSettings dlg = new FormAdvancedSettings();

            dlg.PixelSize = this.PixelSize;
            dlg.QuietZoneSize = this.QuietZoneSize;
            dlg.DMIndex = this.DMIndex;
            dlg.DMTotalNum = this.DMTotalNum;
            dlg.FileID = this.FileID;

            if (DialogResult.OK == dlg.ShowDialog())
            {
                if ((this.PixelSize != dlg.PixelSize) || (this.QuietZoneSize != dlg.QuietZoneSize)
                  || (this.DMIndex != dlg.DMIndex) || (this.DMTotalNum != dlg.DMTotalNum)
                  || (this.FileID != dlg.FileID))
                {
                    this.PixelSize = dlg.PixelSize;
                    this.QuietZoneSize = dlg.QuietZoneSize;
                    this.DMIndex = dlg.DMIndex;
                    this.DMTotalNum = dlg.DMTotalNum;
                    this.FileID = dlg.FileID;

                    this.m_nSize = 3;
                    // If the index actually changes, this raises the size handler, which also
                    // recomputes. The explicit calls below cover the case where Custom was already
                    // selected.
                    this.IDC_COMBO_SIZE.SelectedIndex = this.m_nSize;

                    this.SetSizeValues();
                    this.ShowPreView();
                }
            }
        }

        /// <summary>
        /// Parses the box as a base-10 short. Non-numeric text, values below 1 and values outside
        /// the short range all reach the catch block, which shows a message, refocuses the box and
        /// leaves m_XOffset unchanged.
        /// </summary>
        private void IDC_XOFFSET_Leave(object sender, System.EventArgs e)
        {
            short sNewXOffset;

            try
            {
                sNewXOffset = Convert.ToInt16((this.IDC_XOFFSET.Text), 10);
                if (sNewXOffset < 1)
                {
                    throw new ArgumentNullException("sNewXOffset");
                }
            }
            catch (Exception)
            {
                MessageBox.Show("Please enter only numeric value to the X Offset.", "Barcode Sample", MessageBoxButtons.OK);
                this.IDC_XOFFSET.Focus();
                return;
            }

            // Converts the entry to pixels. For example, 10 mm at 96 DPI is stored as 37.8 pixels,
            // and 10 inch/100 as 9.6 pixels.
            switch (this.Unit)
            {
                case 0:
                    this.m_XOffset = sNewXOffset;
                    break;
                case 1:
                    this.m_XOffset = sNewXOffset * this.m_xDPI / 25.4;
                    break;
                case 2:
                    this.m_XOffset = sNewXOffset * this.m_xDPI / 100;
                    break;
            }

            this.ShowPreView();
        }

        /// <summary>
        /// Uses the same parsing and conversion as the X offset, but with the vertical DPI.
        /// </summary>
        private void IDC_YOFFSET_Leave(object sender, System.EventArgs e)
        {
            short sNewYOffset;

            try
            {
                sNewYOffset = Convert.ToInt16((this.IDC_YOFFSET.Text), 10);
                if (sNewYOffset < 1)
                {
                    throw new ArgumentNullException("sNewYOffset");
                }
            }
            catch (Exception)
            {
                MessageBox.Show("Please enter only numeric value to the Y Offset.", "Barcode Sample", MessageBoxButtons.OK);
                this.IDC_YOFFSET.Focus();
                return;
            }

            switch (this.Unit)
            {
                case 0:
                    this.m_YOffset = sNewYOffset;
                    break;
                case 1:
                    this.m_YOffset = sNewYOffset * this.m_yDPI / 25.4;
                    break;
                case 2:
                    this.m_YOffset = sNewYOffset * this.m_yDPI / 100;
                    break;
            }

            this.ShowPreView();
        }

        /// <summary>
        /// Leaving the text box recomputes the width, because the symbol size depends on the length
        /// of the string.
        /// </summary>
        private void EDTDMSTRING_Leave(object sender, System.EventArgs e)
        {
            this.SetSizeValues();
            this.ShowPreView();
        }

        /// <summary>
        /// Repaints the preview on every form paint, because drawing done through CreateGraphics is
        /// lost when the form redraws.
        /// </summary>
        private void frmDmWriting_Paint(object sender, System.Windows.Forms.PaintEventArgs e)
        {
            this.ShowPreView();
        }
    }
}
