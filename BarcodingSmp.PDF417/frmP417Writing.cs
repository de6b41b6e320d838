/*
 * Modal dialog that collects PDF-417 text, alignment, offsets, rotation and a size preset, and
 * works out where the barcode lands on a page of known pixel size. Offsets typed in the chosen
 * unit are converted to pixels in the Leave handlers. SetSizeValues applies the preset, pushes
 * every setting and the text's bytes into the active MDIDocument's ElnoRel, and reads the
 * resulting width and height back in pixels. CreateOutput combines offsets, alignment, rotation
 * and that size into rLeft, rTop, rRight and rBottom. ShowPreView draws the result scaled into a
 * panel. On OK the text is checked, SetSizeValues runs before CreateOutput so the placement uses a
 * fresh size, and the caller reads P417Str and the placement fields.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;

namespace BarcodingSmp
{
    /// <summary>
    /// Dialog that collects PDF-417 data, position and size. It keeps offsets and size in pixels
    /// and converts them for display in the chosen unit.
    /// </summary>
    public class frmP417Writing : System.Windows.Forms.Form
    {
        /// <summary>
        /// Placement in page pixels, written by CreateOutput. rLeft and rTop are also passed as the
        /// position to the width and height queries in SetSizeValues.
        /// </summary>
        public int rLeft;
        public int rTop;
        public int rRight;
        public int rBottom;
        /// <summary>
        /// Index of the rotation combo: 0, 1, 2, 3 for 0, 90, 180 and 270 degrees. It is handed to
        /// ElnoRel as Orientation.
        /// </summary>
        public int Rotation;
        /// <summary>
        /// Rows, Columns, ECCLevel, module sizes and Truncated are edited through
        /// FormAdvancedSettings and copied, cast to short where needed, into ElnoRel by
        /// SetSizeValues.
        /// </summary>
        public int Rows;
        public int Columns;
        public int ECCLevel;
        public int ModuleWidth;
        public int ModuleHeight;
        public bool Truncated;

        /// <summary>
        /// 0 pixels, 1 mm, 2 inch/100, in the same order as the unit combo items.
        /// </summary>
        public short Unit;
        public string P417Str;
        /// <summary>
        /// m_nSize indexes Small, Medium, Large, Custom. m_nAlign indexes Left-Top, Right-Top,
        /// Left-Bottom, Right-Bottom. CreateOutput treats 0 and 2 as left-aligned and 0 and 1 as
        /// top-aligned.
        /// </summary>
        public int m_nSize;
        public short m_nAlign;
        /// <summary>
        /// Distances from the edges chosen by m_nAlign, used by CreateOutput.
        /// </summary>
        public double m_XOffset;
        public double m_YOffset;
        public double m_xDPI;
        public double m_yDPI;
        /// <summary>
        /// m_Width and m_Height are the unrotated barcode size in pixels from SetSizeValues.
        /// m_dwWidth and m_dwHeight are the page size given to the constructor.
        /// </summary>
        public double m_Width;
        public double m_Height;
        public double m_dwWidth;
        public double m_dwHeight;
        private System.Windows.Forms.Button ButtonOK;
        private System.Windows.Forms.Button ButtonCancel;
        private System.Windows.Forms.TextBox EDTP417STRING;
        private System.Windows.Forms.GroupBox groupBox5;
        private System.Windows.Forms.GroupBox groupBox6;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label label9;
        private System.Windows.Forms.Button IDC_ADVANCED;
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
        private System.Windows.Forms.Label label10;
        private System.Windows.Forms.Label IDC_UNIT4;
        private System.Windows.Forms.TextBox IDC_HEIGHT;
        private System.Windows.Forms.Label label15;
        /// <summary>
        /// SetSizeValues takes the active document from this form's ActiveMdiChild, so the caller
        /// must set it before the size can come from a real barcode.
        /// </summary>
        public Form1 pparent;
        private System.ComponentModel.Container components = null;

        /// <summary>
        /// Draws the preview once, then stops the timer so it does not fire again every 200 ms.
        /// </summary>
        void OnTimedEvent(Object source, System.Timers.ElapsedEventArgs e)
        {
            ShowPreView();
            // SynchronizingObject is the form, so this runs on the UI thread, where drawing on the
            // panel's control is expected to happen.
            System.Timers.Timer s = (System.Timers.Timer)source;
            s.Stop();
        }
        /// <summary>
        /// ButtonOK_Click compares the text length against this limit. The preset pairs below are
        /// read by SetSizeValues for Small, Medium and Large.
        /// </summary>
        public int MAXSTRINGLENGTH = 928;
        public int SMALL_MODULEWIDTH = 1;
        public int SMALL_MODULEHEIGHT = 18;
        public int MEDIUM_MODULEWIDTH = 2;
        public int MEDIUM_MODULEHEIGHT = 24;
        public int LARGE_MODULEWIDTH = 3;
        public int LARGE_MODULEHEIGHT = 36;
 
        /// <summary>
        /// iWidth and iHeight give the page size in pixels. pparent is still null here, so
        /// SetSizeValues falls back to the placeholder size. Setting SelectedIndex below fires the
        /// combo handlers, so the fields above must be set first.
        /// </summary>
        public frmP417Writing(int iWidth, int iHeight)
        {
            InitializeComponent();
            m_dwWidth = iWidth;
            m_dwHeight = iHeight;

            Rotation = 0;
            Truncated = false;
            ECCLevel = 9;
            Rows = 0;
            Columns = 0;
            // These are overwritten by SetSizeValues below, because m_nSize 1 selects the medium
            // preset (2 x 24).
            ModuleWidth = 1;
            ModuleHeight = 18;

            m_nAlign = 1;
            m_nSize = 1;
            Unit = 0;
            // All unit conversions use these fixed 96 DPI values, not the resolution of the page.
            m_xDPI = 96.0;
            m_yDPI = 96.0;
            // SetSizeValues passes rLeft and rTop to the size queries before CreateOutput has
            // first run, so they start equal to the default offsets.
            rLeft = 50;
            rTop = 50;
            m_XOffset = 50.0;
            m_YOffset = 50.0;

            // Each SelectedIndex starts at -1, so every assignment fires its handler. The unit
            // handler already runs ShowUnit, SetOffsetValues and SetSizeValues, so the explicit
            // calls below repeat that work.
            IDC_COMBO_UNIT.SelectedIndex = Unit;
            IDC_COMBO_ALIGN.SelectedIndex = m_nAlign;
            IDC_COMBO_ROTATION.SelectedIndex = Rotation;
            IDC_COMBO_SIZE.SelectedIndex = m_nSize;
            ShowUnit();
            SetOffsetValues();
            SetSizeValues();
            // Defers the first preview by 200 ms after construction.
            System.Timers.Timer myTimer = new System.Timers.Timer();
            myTimer.Elapsed += new System.Timers.ElapsedEventHandler(OnTimedEvent);
            myTimer.SynchronizingObject = this;
            myTimer.Interval = 200;
            myTimer.Enabled = true; 
        }

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                if (components != null)
                {
                    components.Dispose();
                }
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
            this.EDTP417STRING = new System.Windows.Forms.TextBox();
            this.ButtonOK = new System.Windows.Forms.Button();
            this.ButtonCancel = new System.Windows.Forms.Button();
            this.groupBox5 = new System.Windows.Forms.GroupBox();
            this.groupBox6 = new System.Windows.Forms.GroupBox();
            this.label1 = new System.Windows.Forms.Label();
            this.label9 = new System.Windows.Forms.Label();
            this.IDC_ADVANCED = new System.Windows.Forms.Button();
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
            this.groupBox5.SuspendLayout();
            this.groupBox6.SuspendLayout();
            this.groupBox7.SuspendLayout();
            this.groupBox11.SuspendLayout();
            this.groupBox10.SuspendLayout();
            this.groupBox9.SuspendLayout();
            this.groupBox8.SuspendLayout();
            this.SuspendLayout();
            // 
            // EDTP417STRING
            // 
            this.EDTP417STRING.Location = new System.Drawing.Point(17, 29);
            this.EDTP417STRING.Name = "EDTP417STRING";
            this.EDTP417STRING.Size = new System.Drawing.Size(419, 20);
            this.EDTP417STRING.TabIndex = 1;
            this.EDTP417STRING.Text = "0123456789";
            this.EDTP417STRING.Leave += new System.EventHandler(this.EDTP417STRING_Leave);
            // 
            // ButtonOK
            // 
            this.ButtonOK.Location = new System.Drawing.Point(346, 610);
            this.ButtonOK.Name = "ButtonOK";
            this.ButtonOK.Size = new System.Drawing.Size(72, 24);
            this.ButtonOK.TabIndex = 8;
            this.ButtonOK.Text = "OK";
            this.ButtonOK.Click += new System.EventHandler(this.ButtonOK_Click);
            // 
            // ButtonCancel
            // 
            this.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.ButtonCancel.Location = new System.Drawing.Point(424, 610);
            this.ButtonCancel.Name = "ButtonCancel";
            this.ButtonCancel.Size = new System.Drawing.Size(72, 24);
            this.ButtonCancel.TabIndex = 9;
            this.ButtonCancel.Text = "Cancel";
            this.ButtonCancel.Click += new System.EventHandler(this.ButtonCancel_Click);
            // 
            // groupBox5
            // 
            this.groupBox5.Controls.Add(this.groupBox6);
            this.groupBox5.Controls.Add(this.label1);
            this.groupBox5.Controls.Add(this.label9);
            this.groupBox5.Location = new System.Drawing.Point(12, 21);
            this.groupBox5.Name = "groupBox5";
            this.groupBox5.Size = new System.Drawing.Size(484, 572);
            this.groupBox5.TabIndex = 17;
            this.groupBox5.TabStop = false;
            this.groupBox5.Text = "Barcode Options";
            // 
            // groupBox6
            // 
            this.groupBox6.Controls.Add(this.EDTP417STRING);
            this.groupBox6.Location = new System.Drawing.Point(18, 55);
            this.groupBox6.Name = "groupBox6";
            this.groupBox6.Size = new System.Drawing.Size(450, 75);
            this.groupBox6.TabIndex = 3;
            this.groupBox6.TabStop = false;
            this.groupBox6.Text = "Value";
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(126, 31);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(35, 13);
            this.label1.TabIndex = 2;
            this.label1.Text = "P 417";
            // 
            // label9
            // 
            this.label9.AutoSize = true;
            this.label9.Location = new System.Drawing.Point(20, 30);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(96, 13);
            this.label9.TabIndex = 1;
            this.label9.Text = "Barcode Standard:";
            // 
            // IDC_ADVANCED
            // 
            this.IDC_ADVANCED.Location = new System.Drawing.Point(217, 610);
            this.IDC_ADVANCED.Name = "IDC_ADVANCED";
            this.IDC_ADVANCED.Size = new System.Drawing.Size(123, 23);
            this.IDC_ADVANCED.TabIndex = 27;
            this.IDC_ADVANCED.Text = "&Advanced Settings";
            this.IDC_ADVANCED.Click += new System.EventHandler(this.IDC_ADVANCED_Click);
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
            this.groupBox7.Location = new System.Drawing.Point(30, 176);
            this.groupBox7.Name = "groupBox7";
            this.groupBox7.Size = new System.Drawing.Size(450, 399);
            this.groupBox7.TabIndex = 28;
            this.groupBox7.TabStop = false;
            this.groupBox7.Text = "Position and Size";
            // 
            // groupBox11
            // 
            this.groupBox11.Controls.Add(this.IDC_COMBO_ROTATION);
            this.groupBox11.Location = new System.Drawing.Point(15, 322);
            this.groupBox11.Name = "groupBox11";
            this.groupBox11.Size = new System.Drawing.Size(176, 60);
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
            this.IDC_COMBO_ROTATION.Location = new System.Drawing.Point(27, 19);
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
            this.groupBox10.Size = new System.Drawing.Size(236, 361);
            this.groupBox10.TabIndex = 8;
            this.groupBox10.TabStop = false;
            this.groupBox10.Text = "Preview";
            // 
            // IDC_PREVIEW
            // 
            this.IDC_PREVIEW.Location = new System.Drawing.Point(18, 21);
            this.IDC_PREVIEW.Name = "IDC_PREVIEW";
            this.IDC_PREVIEW.Size = new System.Drawing.Size(202, 320);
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
            this.groupBox9.Location = new System.Drawing.Point(14, 190);
            this.groupBox9.Name = "groupBox9";
            this.groupBox9.Size = new System.Drawing.Size(177, 125);
            this.groupBox9.TabIndex = 7;
            this.groupBox9.TabStop = false;
            this.groupBox9.Text = "Size";
            // 
            // IDC_UNIT4
            // 
            this.IDC_UNIT4.AutoSize = true;
            this.IDC_UNIT4.Location = new System.Drawing.Point(125, 90);
            this.IDC_UNIT4.Name = "IDC_UNIT4";
            this.IDC_UNIT4.Size = new System.Drawing.Size(32, 13);
            this.IDC_UNIT4.TabIndex = 12;
            this.IDC_UNIT4.Text = "xxxxx";
            // 
            // IDC_HEIGHT
            // 
            this.IDC_HEIGHT.Enabled = false;
            this.IDC_HEIGHT.Location = new System.Drawing.Point(50, 87);
            this.IDC_HEIGHT.Name = "IDC_HEIGHT";
            this.IDC_HEIGHT.Size = new System.Drawing.Size(69, 20);
            this.IDC_HEIGHT.TabIndex = 11;
            // 
            // label15
            // 
            this.label15.AutoSize = true;
            this.label15.Location = new System.Drawing.Point(6, 90);
            this.label15.Name = "label15";
            this.label15.Size = new System.Drawing.Size(41, 13);
            this.label15.TabIndex = 10;
            this.label15.Text = "Height:";
            // 
            // IDC_UNIT3
            // 
            this.IDC_UNIT3.AutoSize = true;
            this.IDC_UNIT3.Location = new System.Drawing.Point(125, 56);
            this.IDC_UNIT3.Name = "IDC_UNIT3";
            this.IDC_UNIT3.Size = new System.Drawing.Size(32, 13);
            this.IDC_UNIT3.TabIndex = 9;
            this.IDC_UNIT3.Text = "xxxxx";
            // 
            // IDC_WIDTH
            // 
            this.IDC_WIDTH.Enabled = false;
            this.IDC_WIDTH.Location = new System.Drawing.Point(50, 53);
            this.IDC_WIDTH.Name = "IDC_WIDTH";
            this.IDC_WIDTH.Size = new System.Drawing.Size(69, 20);
            this.IDC_WIDTH.TabIndex = 8;
            // 
            // label14
            // 
            this.label14.AutoSize = true;
            this.label14.Location = new System.Drawing.Point(7, 55);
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
            this.IDC_YOFFSET.Size = new System.Drawing.Size(69, 20);
            this.IDC_YOFFSET.TabIndex = 3;
            this.IDC_YOFFSET.Leave += new System.EventHandler(this.IDC_YOFFSET_Leave);
            // 
            // IDC_XOFFSET
            // 
            this.IDC_XOFFSET.Location = new System.Drawing.Point(49, 22);
            this.IDC_XOFFSET.Name = "IDC_XOFFSET";
            this.IDC_XOFFSET.Size = new System.Drawing.Size(69, 20);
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
            this.label11.Location = new System.Drawing.Point(36, 63);
            this.label11.Name = "label11";
            this.label11.Size = new System.Drawing.Size(33, 13);
            this.label11.TabIndex = 3;
            this.label11.Text = "Align:";
            // 
            // label10
            // 
            this.label10.AutoSize = true;
            this.label10.Location = new System.Drawing.Point(41, 25);
            this.label10.Name = "label10";
            this.label10.Size = new System.Drawing.Size(29, 13);
            this.label10.TabIndex = 2;
            this.label10.Text = "Unit:";
            // 
            // frmP417Writing
            // 
            this.AcceptButton = this.ButtonOK;
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.CancelButton = this.ButtonCancel;
            this.ClientSize = new System.Drawing.Size(510, 649);
            this.Controls.Add(this.groupBox7);
            this.Controls.Add(this.IDC_ADVANCED);
            this.Controls.Add(this.ButtonCancel);
            this.Controls.Add(this.ButtonOK);
            this.Controls.Add(this.groupBox5);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmP417Writing";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "PDF-417 Writing Dialog";
            this.Paint += new System.Windows.Forms.PaintEventHandler(this.frmP417Writing_Paint);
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

        private void ButtonOK_Click(object sender, System.EventArgs e)
        {
            // The accepted data length is 1 to MAXSTRINGLENGTH - 1 characters. A string of exactly
            // 928 characters is rejected.
            if (EDTP417STRING.Text.Length <= 0)
            {
                // show a warning and force to focus barcode data input
                MessageBox.Show("Please enter a string to code!",
                    "Barcode PDF-417 Sample",
                    MessageBoxButtons.OK);
                EDTP417STRING.Focus();
                return;
            }
            if (EDTP417STRING.Text.Length >= MAXSTRINGLENGTH)
            {
                System.Windows.Forms.MessageBox.Show("Data string is too long!", 
                    "Barcode PDF-417 Sample", System.Windows.Forms.MessageBoxButtons.OK); 
                EDTP417STRING.Focus();
                return;
            }

            // SetSizeValues must run before CreateOutput. It refreshes m_Width and m_Height and
            // passes the chosen Rotation to ElnoRel, and CreateOutput builds the placement from
            // that size.
            P417Str = EDTP417STRING.Text;
            Rotation = IDC_COMBO_ROTATION.SelectedIndex;
            SetSizeValues();
            CreateOutput();
            rRight = 0;
            Close();
            DialogResult = DialogResult.OK;
        }

        private void ButtonCancel_Click(object sender, System.EventArgs e)
        {
            Close();
            DialogResult = DialogResult.Cancel;
        }

        private void IDC_ADVANCED_Click(object sender, System.EventArgs e)
        {
            // The advanced dialog starts from the current settings. Fields are copied back only on
            // OK and only when at least one value differs.
            FormAdvancedSettings dlg = new FormAdvancedSettings();
            dlg.Columns = Columns;
            dlg.Rows = Rows;
            dlg.ModuleHeight = ModuleHeight;
            dlg.ModuleWidth = ModuleWidth;
            dlg.Truncated = Truncated;
            dlg.ECCLevel = ECCLevel;
            if (dlg.ShowDialog() == DialogResult.OK)
            {
                // When user press OK
                if (Columns != dlg.Columns ||
                    ModuleHeight != dlg.ModuleHeight ||
                    ModuleWidth != dlg.ModuleWidth ||
                    Rows != dlg.Rows ||
                    Truncated != dlg.Truncated ||
                    ECCLevel != dlg.ECCLevel)
                {
                    Columns = dlg.Columns;
                    ModuleHeight = dlg.ModuleHeight;
                    ModuleWidth = dlg.ModuleWidth;
                    Rows = dlg.Rows;
                    Truncated = dlg.Truncated;
                    ECCLevel = dlg.ECCLevel;
                    // Any change from the advanced dialog switches the preset to Custom.
                    // SetSizeValues then keeps the module sizes just taken from the dialog instead
                    // of overwriting them with a preset.
                    m_nSize = 3;
                    // If the combo was not already on Custom, this fires the size handler, which
                    // also runs SetSizeValues and ShowPreView. If it already was, no event fires,
                    // and the explicit calls below do the update.
                    IDC_COMBO_SIZE.SelectedIndex = m_nSize;
                    IDC_HEIGHT.Enabled = true;
                    SetSizeValues();
                    ShowPreView();
                }
            }
        }

        private void EDTP417STRING_TextChanged(object sender, System.EventArgs e)
        {
            SetSizeValues();
            ShowPreView();
        }

        private void EDTP417STRING_Leave(object sender, System.EventArgs e)
        {
            // The symbol size depends on the data, so leaving the text box re-measures the barcode
            // and redraws the preview.
            SetSizeValues();
            ShowPreView();
        }

        private void IDC_COMBO_UNIT_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            // Only the displayed numbers change. The stored pixel offsets and sizes stay as they
            // are. Example: a 50 px offset is shown in mm as 25.4 * 50 / 96 = 13.2, which appears
            // as 13.
            Unit = (short)IDC_COMBO_UNIT.SelectedIndex;
            ShowUnit();
            SetOffsetValues();
            SetSizeValues();
        }

        private void IDC_COMBO_ALIGN_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            // Alignment affects only CreateOutput, which ShowPreView calls, so the barcode size is
            // not re-measured here.
            m_nAlign = (short)IDC_COMBO_ALIGN.SelectedIndex;
            ShowPreView();
        }

        private void IDC_COMBO_SIZE_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            m_nSize = (short)IDC_COMBO_SIZE.SelectedIndex;
            // Height can be edited only for the Custom preset.
            IDC_HEIGHT.Enabled = (m_nSize == 3);
            SetSizeValues();
            ShowPreView();
        }

        private void IDC_XOFFSET_Leave(object sender, System.EventArgs e)
        {
            short xOffset;
            try
            {
                // Convert.ToInt16 throws on non-numeric text or on values outside the short range.
                // Values below 1 are sent down the same path so that one message covers them all.
                xOffset = Convert.ToInt16(IDC_XOFFSET.Text, 10);
                if (xOffset < 1)
                {
                    throw new ArgumentNullException();
                }
            }
            catch (Exception)
            {
                 System.Windows.Forms.MessageBox.Show("Please enter only numeric value to the X Offset.", 
                    "Barcode Sample", System.Windows.Forms.MessageBoxButtons.OK); 
                IDC_XOFFSET.Focus();
                return;
            }
            // The offset is always stored in pixels, whatever unit is shown. Example: 10 mm at 96
            // DPI gives 10 * 96 / 25.4 = 37.8 px, and 50 inch/100 gives 48 px.
            switch (Unit)
            {
                case 0:
                    m_XOffset = xOffset;
                    break;
                case 1:
                    m_XOffset = (xOffset * m_xDPI / 25.4);
                    break;
                case 2:
                    m_XOffset = (xOffset * m_xDPI / 100.0);
                    break;
            }

            ShowPreView();
        }

        private void IDC_YOFFSET_Leave(object sender, System.EventArgs e)
        {
            short yOffset;
            try
            {
                // Same path as the X offset, using the vertical DPI.
                yOffset = Convert.ToInt16(IDC_YOFFSET.Text, 10);
                if (yOffset < 1)
                {
                    throw new ArgumentNullException();
                }
            }
            catch (Exception)
            {
                System.Windows.Forms.MessageBox.Show("Please enter only numeric value to the Y Offset.",
                   "Barcode Sample", System.Windows.Forms.MessageBoxButtons.OK);
                IDC_YOFFSET.Focus();
                return;
            }
            // Example: 10 inch/100 at 96 DPI gives 10 * 96 / 100 = 9.6 px.
            switch (Unit)
            {
                case 0:
                    m_YOffset = yOffset;
                    break;
                case 1:
                    m_YOffset = (yOffset * m_yDPI / 25.4);
                    break;
                case 2:
                    m_YOffset = (yOffset * m_yDPI / 100.0);
                    break;
            }

            ShowPreView();
        }

        private void IDC_COMBO_ROTATION_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            // The size is not re-queried here. m_Width and m_Height keep the values from the last
            // SetSizeValues call, and CreateOutput swaps them for 90 and 270 degrees.
            Rotation = IDC_COMBO_ROTATION.SelectedIndex;
            ShowPreView();
        }

        private void frmP417Writing_Paint(object sender, PaintEventArgs e)
        {
            // Panel drawing is not retained, so each repaint of the form draws the preview again.
            ShowPreView();
        }

        /// <summary>
        /// Maps the size preset to module dimensions. Custom (3) has no case and keeps the values
        /// from the advanced dialog. The size is then measured in pixels and shown in the chosen
        /// unit.
        /// </summary>
        private void SetSizeValues()
        {
            switch (m_nSize)
            {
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
            if (pparent != null && EDTP417STRING.Text != null)
            {
                P417Str = EDTP417STRING.Text;
                // The active MDI child decides which document's image and ElnoRel the barcode is
                // measured against.
                MDIDocument pDoc = (MDIDocument)pparent.ActiveMdiChild;
                // With no active document, or without a parent, a placeholder of 400 x 133.33 px
                // is used.
                if (pDoc == null)
                {
                    m_Width = 400.0;
                    m_Height = m_Width / 3.0;
                    
                }
                else
                {
                    // The handle of the displayed image is passed, together with rLeft and rTop,
                    // to the width and height queries below.
                    long dib = pDoc.BIDisp.hDib;
                    pDoc.ElnoRel.Columns = ((short)(Columns));
                    pDoc.ElnoRel.Rows = ((short)(Rows));
                    pDoc.ElnoRel.ModuleHeight = ((short)(ModuleHeight));
                    pDoc.ElnoRel.ModuleWidth = ((short)(ModuleWidth));
                    pDoc.ElnoRel.Orientation = ((short)(Rotation));
                    pDoc.ElnoRel.ECCLevel = ((short)(ECCLevel));
                    pDoc.ElnoRel.TruncatedSymbol = Truncated;
                    // The array length is set to the text length first, and the characters are
                    // then written one by one at indices 0 to length - 1.
                    bool bResult = pDoc.ElnoRel.SetBarcodeArrayLength(P417Str.Length);
                    if (bResult)
                    {
                        byte bTemp;
                        for (int i = 0; i < P417Str.Length; i++)
                        {
                            // The cast keeps only the low 8 bits of each UTF-16 character. A
                            // character above 255 turns into a different byte value.
                            bTemp = (byte)(P417Str[i]);
                            bResult = pDoc.ElnoRel.SetBarcodeArrayElementAt(i, bTemp);
                            if (bResult == false)
                            {
                                System.Windows.Forms.MessageBox.Show("Element setting error in array!", 
                                    "Barcode PDF-417 Sample", System.Windows.Forms.MessageBoxButtons.OK, 
                                    System.Windows.Forms.MessageBoxIcon.Hand); 
                                // Empties the barcode array after a failed element so no partial
                                // data remains. Returning here also leaves the size text boxes
                                // unchanged.
                                pDoc.ElnoRel.SetBarcodeArrayLength(0);
                                return;
                            }
                        }
                        // The size comes back in pixels. If SetBarcodeArrayLength fails, m_Width
                        // and m_Height keep their previous values.
                        m_Width = pDoc.ElnoRel.GetPDF417Width(dib, ((short)(rLeft)), ((short)(rTop)));
                        m_Height = pDoc.ElnoRel.GetPDF417Height(dib, ((short)(rLeft)), ((short)(rTop)));

                    }
                }
            }
            else
            {
                m_Width = 400.0;
                m_Height = m_Width / 3.0;
            }

            switch (Unit)
            {
                case 0:
                    // Adding 0.5 before truncating rounds non-negative values to the nearest whole
                    // number. Example in mm at 96 DPI: 400 px gives 25.4 * 400 / 96 = 105.83,
                    // shown as 106.
                    IDC_WIDTH.Text = Convert.ToString((int)(m_Width + 0.5));
                    IDC_HEIGHT.Text = Convert.ToString((int)(m_Height + 0.5));
                    break;
                case 1:
                    IDC_WIDTH.Text = Convert.ToString((int)((25.4 * m_Width / m_xDPI) + 0.5));
                    IDC_HEIGHT.Text = Convert.ToString((int)((25.4 * m_Height / m_yDPI) + 0.5));
                    break;
                case 2:
                    // Example in inch/100 at 96 DPI: 400 px gives 100 * 400 / 96 = 416.67, shown
                    // as 417.
                    IDC_WIDTH.Text = Convert.ToString((int)((100.0 * m_Width / m_xDPI) + 0.5));
                    IDC_HEIGHT.Text = Convert.ToString((int)((100.0 * m_Height / m_yDPI) + 0.5));
                    break;
            }

        }

        /// <summary>
        /// Makes the four unit labels next to the offset and size boxes name the current unit.
        /// </summary>
        private void ShowUnit()
        {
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
            }
        }

        /// <summary>
        /// This is the inverse of the conversion in the offset Leave handlers, rounded to whole
        /// numbers. Example: 10 mm is stored as 37.8 px, and 25.4 * 37.8 / 96 = 10.0 is shown again
        /// as 10.
        /// </summary>
        private void SetOffsetValues()
        {
            switch (Unit)
            {
                case 0:
                    IDC_XOFFSET.Text = Convert.ToString((int)(m_XOffset + 0.5));
                    IDC_YOFFSET.Text = Convert.ToString((int)(m_YOffset + 0.5));
                    break;
                case 1:
                    IDC_XOFFSET.Text = Convert.ToString((int)(25.4 * m_XOffset / m_xDPI + 0.5));
                    IDC_YOFFSET.Text = Convert.ToString((int)(25.4 * m_YOffset / m_yDPI + 0.5));
                    break;

                case 2:
                    IDC_XOFFSET.Text = Convert.ToString((int)((100.0 * m_XOffset / m_xDPI) + 0.5));
                    IDC_YOFFSET.Text = Convert.ToString((int)((100.0 * m_YOffset / m_yDPI) + 0.5));
                    break;			
            }
        }

        private void CreateOutput()
        {
            // For 0 and 180 degrees the barcode keeps its footprint. For 90 and 270 degrees, width
            // and height swap, so the right and bottom alignments subtract the swapped dimension.
            // rRight and rBottom hold the footprint's width and height, not edge coordinates.
            // Example: page 800 px wide, X offset 50, width 200, Right-Top alignment gives rLeft =
            // 800 - 50 - 200 = 550.
            if ((Rotation == 0) || (Rotation == 2))
            {
                // The int casts truncate toward zero. Example, Left-Bottom: page height 600, Y
                // offset 50, height 133.33 gives rTop = (int)416.67 = 416. A barcode larger than
                // the remaining page gives a negative coordinate.
                rLeft = ((m_nAlign == 0) ||  (m_nAlign == 2)) ? (int)m_XOffset :
                    (int)(m_dwWidth-m_XOffset-m_Width);
                rTop = ((m_nAlign == 0) || (m_nAlign == 1)) ? (int)m_YOffset :
                    (int)(m_dwHeight-m_YOffset-m_Height);
                rRight = (int)m_Width;
                rBottom = (int)m_Height;
            }
            else
            {
                // Example at 90 degrees with width 200 and height 60, Right-Top, page 800 wide and
                // X offset 50: rLeft = 800 - 50 - 60 = 690, rRight = 60 and rBottom = 200.
                rLeft = ((m_nAlign == 0) || (m_nAlign == 2)) ? (int)m_XOffset :
                    (int)(m_dwWidth-m_XOffset-m_Height);
                rTop = ((m_nAlign == 0) || (m_nAlign == 1)) ? (int)m_YOffset :
                    (int)(m_dwHeight-m_YOffset-m_Width);
                rRight = (int)m_Height;
                rBottom = (int)m_Width;
            }
        }

        /// <summary>
        /// Draws the scaled page outline and the barcode footprint, gray when it fits and red when
        /// any part runs past the page.
        /// </summary>
        public void ShowPreView()
        {
            System.Drawing.Graphics graph;
            Pen blackPen = new Pen(Color.Gray);
            SolidBrush whiteBrush = new SolidBrush(Color.White);
            SolidBrush grayBrush = new SolidBrush(Color.DarkGray);
            SolidBrush redBrush = new SolidBrush(Color.Red);
            Rectangle rect = IDC_PREVIEW.ClientRectangle;
            double dwWidth = m_dwWidth;
            double dwHeight = m_dwHeight;

            // Shrinks the page by 5 % per step until both sides fit the panel. Width and height
            // share one factor, so the page keeps its aspect ratio and one zoom ratio serves both
            // axes.
            while (dwWidth > rect.Width || dwHeight > rect.Height)
            {
                dwWidth *= 0.95;
                dwHeight *= 0.95;
            }

            // Centers the scaled page in the panel. rect.Width / 2 is integer division. Example: a
            // panel 202 wide and a scaled page 150 wide give left = 101 - 75 = 26 and right = 176.
            long left = (long)(rect.Width / 2 - dwWidth / 2);
            long top = (long)(rect.Height / 2 - dwHeight / 2);
            long right = (long)(rect.Width / 2 + dwWidth / 2);
            long bottom = (long)(rect.Height / 2 + dwHeight / 2);
            // This draws straight onto the panel and is not kept. The form's Paint handler and the
            // one-shot timer redraw it.
            graph = IDC_PREVIEW.CreateGraphics();
            graph.DrawRectangle(blackPen, left, top, right - left, bottom - top);
            // Inset by one pixel so the fill does not cover the top and left edges of the gray
            // outline.
            graph.FillRectangle(whiteBrush, left + 1, top + 1, right - left - 1, bottom - top - 1);
            // Refreshes rLeft, rTop, rRight and rBottom from the current offsets, alignment,
            // rotation and size, so the preview always reflects the latest input.
            CreateOutput();
            // Maps page pixels to preview pixels. Because the loop scales both sides alike, the
            // width ratio also holds for heights.
            double zoomRatio = dwWidth / m_dwWidth;

            // Footprint in preview pixels, measured from the page outline's corner. Example: zoom
            // 0.25 and rLeft 550 place the barcode 137 px right of left.
            long rectLeft = left + (long)(zoomRatio * rLeft);
            long rectTop = top + (long)(zoomRatio * rTop);
            long rectRight = rectLeft + (long)(zoomRatio * rRight);
            long rectBottom = rectTop + (long)(zoomRatio * rBottom);
            // The off-page test must run before the clamping below. Clamping pulls every edge back
            // inside the page outline, after which this test could never be true.
            bool rectOut = false;
            if (rectLeft < left || rectTop < top || rectRight > right || rectBottom > bottom)
                rectOut = true;

            // Each edge is clamped into the page rectangle, so a barcode that runs off the page is
            // drawn red only where it overlaps the page.
            rectLeft = rectLeft < left ? left : rectLeft > right ? right : rectLeft;
            rectTop = rectTop < top ? top : rectTop > bottom ? bottom : rectTop;
            rectRight = rectRight < left ? left : rectRight > right ? right : rectRight;
            rectBottom = rectBottom < top ? top : rectBottom > bottom ? bottom : rectBottom;
            // Red marks a footprint that leaves the page. Gray marks one that fits inside.
            graph.FillRectangle((rectOut) ? redBrush : grayBrush,
                    rectLeft, rectTop, rectRight - rectLeft, rectBottom - rectTop);
            blackPen.Dispose();
            whiteBrush.Dispose();
            grayBrush.Dispose();
            redBrush.Dispose();
            graph.Dispose();
        }
    }
}
