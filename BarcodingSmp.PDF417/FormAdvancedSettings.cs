/*
 * Shows a settings dialog for a PDF-417 symbol: rows, columns, error-correction level, module
 * width and height, and truncation. The caller sets the public fields, and the Load handler copies
 * them into the controls. OK then parses and checks each box in order, writes it to its field, and
 * stops at the first failure with a message and focus on that box. Only when every check passes
 * does it close with DialogResult OK, which lets the caller tell accepted values from a cancel.
 */
using vjw = System.Windows.Forms;
using vjd = System.Drawing;
using vjc = System.ComponentModel;

namespace BarcodingSmp
{
	/// <summary>
	/// Edits the public fields in place. Set them before showing the form; once OK passes every
	/// check, they hold the accepted values.
	/// </summary>
	public class FormAdvancedSettings : vjw.Form
	{
        /// <summary>
        /// After a successful OK this holds 0 or a value in 3..90.
        /// </summary>
        public int Rows;
        /// <summary>
        /// After a successful OK this holds a value in 0..30.
        /// </summary>
        public int Columns;
        /// <summary>
        /// Holds a combo-box index rather than a level number, and after OK it is whatever
        /// SelectedIndex reports.
        /// </summary>
        public int ECCLevel;
        /// <summary>
        /// After a successful OK each of these is at least 1.
        /// </summary>
        public int ModuleWidth, ModuleHeight;
        public bool Truncated;

        private vjw.GroupBox groupBox1;
        private vjw.CheckBox IDC_TRUNCATED;
        private vjw.Label label2;
        private vjw.Label label1;
        private vjw.TextBox IDC_COLUMNS;
        private vjw.TextBox IDC_ROWS;
        private vjw.GroupBox groupBox2;
        private vjw.Label label4;
        private vjw.Label label3;
        private vjw.TextBox IDC_MODULEHEIGHT;
        private vjw.TextBox IDC_MODULEWIDTH;
        private vjw.Label label5;
        private vjw.ComboBox IDC_ECCLEVEL;
        private vjw.Button IDC_CANCEL;
        private vjw.Button IDC_OK;
		private vjc.IContainer components;

        public FormAdvancedSettings()
        {
            //
            // Required for Windows Form Designer support
            //
            this.InitializeComponent();
        }

        /// <summary>
        /// Disposes the components container only on an explicit dispose, then lets the base form
        /// release the rest.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.groupBox1 = new vjw.GroupBox();
            this.IDC_TRUNCATED = new vjw.CheckBox();
            this.label2 = new vjw.Label();
            this.label1 = new vjw.Label();
            this.IDC_COLUMNS = new vjw.TextBox();
            this.IDC_ROWS = new vjw.TextBox();
            this.groupBox2 = new vjw.GroupBox();
            this.label4 = new vjw.Label();
            this.label3 = new vjw.Label();
            this.IDC_MODULEHEIGHT = new vjw.TextBox();
            this.IDC_MODULEWIDTH = new vjw.TextBox();
            this.label5 = new vjw.Label();
            this.IDC_ECCLEVEL = new vjw.ComboBox();
            this.IDC_CANCEL = new vjw.Button();
            this.IDC_OK = new vjw.Button();
            groupBox1.SuspendLayout();
            groupBox2.SuspendLayout();
            this.SuspendLayout();
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.IDC_TRUNCATED);
            this.groupBox1.Controls.Add(this.label2);
            this.groupBox1.Controls.Add(this.label1);
            this.groupBox1.Controls.Add(this.IDC_COLUMNS);
            this.groupBox1.Controls.Add(this.IDC_ROWS);
            this.groupBox1.Location = new vjd.Point(12, 21);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new vjd.Size(227, 142);
            this.groupBox1.TabIndex = 5;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "Logical Symbol Size";
            // 
            // IDC_TRUNCATED
            // 
            this.IDC_TRUNCATED.AutoSize = true;
            this.IDC_TRUNCATED.Location = new vjd.Point(80, 102);
            this.IDC_TRUNCATED.Name = "IDC_TRUNCATED";
            this.IDC_TRUNCATED.Size = new vjd.Size(112, 17);
            this.IDC_TRUNCATED.TabIndex = 4;
            this.IDC_TRUNCATED.Text = "Truncated Symbol";
            this.IDC_TRUNCATED.UseVisualStyleBackColor = true;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new vjd.Point(30, 69);
            this.label2.Name = "label2";
            this.label2.Size = new vjd.Size(50, 13);
            this.label2.TabIndex = 3;
            this.label2.Text = "Columns:";
            this.label2.TextAlign = vjd.ContentAlignment.MiddleRight;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new vjd.Point(43, 35);
            this.label1.Name = "label1";
            this.label1.Size = new vjd.Size(37, 13);
            this.label1.TabIndex = 2;
            this.label1.Text = "Rows:";
            this.label1.TextAlign = vjd.ContentAlignment.MiddleRight;
            // 
            // IDC_COLUMNS
            // 
            this.IDC_COLUMNS.Location = new vjd.Point(83, 65);
            this.IDC_COLUMNS.Name = "IDC_COLUMNS";
            this.IDC_COLUMNS.Size = new vjd.Size(120, 20);
            this.IDC_COLUMNS.TabIndex = 1;
            // 
            // IDC_ROWS
            // 
            this.IDC_ROWS.Location = new vjd.Point(83, 35);
            this.IDC_ROWS.Name = "IDC_ROWS";
            this.IDC_ROWS.Size = new vjd.Size(120, 20);
            this.IDC_ROWS.TabIndex = 0;
            // 
            // groupBox2
            // 
            this.groupBox2.Controls.Add(this.label4);
            this.groupBox2.Controls.Add(this.label3);
            this.groupBox2.Controls.Add(this.IDC_MODULEHEIGHT);
            this.groupBox2.Controls.Add(this.IDC_MODULEWIDTH);
            this.groupBox2.Location = new vjd.Point(12, 185);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new vjd.Size(227, 107);
            this.groupBox2.TabIndex = 6;
            this.groupBox2.TabStop = false;
            this.groupBox2.Text = "Module Size";
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new vjd.Point(40, 70);
            this.label4.Name = "label4";
            this.label4.Size = new vjd.Size(41, 13);
            this.label4.TabIndex = 5;
            this.label4.Text = "Height:";
            this.label4.TextAlign = vjd.ContentAlignment.MiddleRight;
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new vjd.Point(41, 33);
            this.label3.Name = "label3";
            this.label3.Size = new vjd.Size(38, 13);
            this.label3.TabIndex = 4;
            this.label3.Text = "Width:";
            this.label3.TextAlign = vjd.ContentAlignment.MiddleRight;
            // 
            // IDC_MODULEHEIGHT
            // 
            this.IDC_MODULEHEIGHT.Location = new vjd.Point(84, 67);
            this.IDC_MODULEHEIGHT.Name = "IDC_MODULEHEIGHT";
            this.IDC_MODULEHEIGHT.Size = new vjd.Size(120, 20);
            this.IDC_MODULEHEIGHT.TabIndex = 3;
            // 
            // IDC_MODULEWIDTH
            // 
            this.IDC_MODULEWIDTH.Location = new vjd.Point(84, 30);
            this.IDC_MODULEWIDTH.Name = "IDC_MODULEWIDTH";
            this.IDC_MODULEWIDTH.Size = new vjd.Size(120, 20);
            this.IDC_MODULEWIDTH.TabIndex = 2;
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Location = new vjd.Point(12, 315);
            this.label5.Name = "label5";
            this.label5.Size = new vjd.Size(112, 13);
            this.label5.TabIndex = 7;
            this.label5.Text = "Error Correction Level:";
            this.label5.TextAlign = vjd.ContentAlignment.MiddleRight;
            // 
            // IDC_ECCLEVEL
            // 
            this.IDC_ECCLEVEL.DropDownStyle = vjw.ComboBoxStyle.DropDownList;
            this.IDC_ECCLEVEL.FormattingEnabled = true;
            vjw.ComboBox.ObjectCollection IDC_ECCLEVEL_Items = this.IDC_ECCLEVEL.Items;
            System.Object[] IDC_ECCLEVEL_Items_values = new System.Object[10];
            IDC_ECCLEVEL_Items_values[0] = "ECC Level 0";
            IDC_ECCLEVEL_Items_values[1] = "ECC Level 1";
            IDC_ECCLEVEL_Items_values[2] = "ECC Level 2";
            IDC_ECCLEVEL_Items_values[3] = "ECC Level 3";
            IDC_ECCLEVEL_Items_values[4] = "ECC Level 4";
            IDC_ECCLEVEL_Items_values[5] = "ECC Level 5";
            IDC_ECCLEVEL_Items_values[6] = "ECC Level 6";
            IDC_ECCLEVEL_Items_values[7] = "ECC Level 7";
            IDC_ECCLEVEL_Items_values[8] = "ECC Level 8";
            IDC_ECCLEVEL_Items_values[9] = "Automatic";
            IDC_ECCLEVEL_Items.AddRange(IDC_ECCLEVEL_Items_values);
            this.IDC_ECCLEVEL.Location = new vjd.Point(15, 345);
            this.IDC_ECCLEVEL.Name = "IDC_ECCLEVEL";
            this.IDC_ECCLEVEL.Size = new vjd.Size(224, 21);
            this.IDC_ECCLEVEL.TabIndex = 8;
            // 
            // IDC_CANCEL
            // 
            this.IDC_CANCEL.Location = new vjd.Point(152, 383);
            this.IDC_CANCEL.Name = "IDC_CANCEL";
            this.IDC_CANCEL.Size = new vjd.Size(87, 28);
            this.IDC_CANCEL.TabIndex = 9;
            this.IDC_CANCEL.Text = "Cancel";
            this.IDC_CANCEL.UseVisualStyleBackColor = true;
            this.IDC_CANCEL.Click += new System.EventHandler(this.IDC_CANCEL_Click);
            // 
            // IDC_OK
            // 
            this.IDC_OK.Location = new vjd.Point(55, 383);
            this.IDC_OK.Name = "IDC_OK";
            this.IDC_OK.Size = new vjd.Size(87, 28);
            this.IDC_OK.TabIndex = 10;
            this.IDC_OK.Text = "OK";
            this.IDC_OK.UseVisualStyleBackColor = true;
            this.IDC_OK.Click += new System.EventHandler(this.IDC_OK_Click);
            // 
            // FormAdvancedSettings
            // 
            this.AutoScaleDimensions = new vjd.SizeF(6F, 13F);
            this.AutoScaleMode = vjw.AutoScaleMode.Font;
            this.ClientSize = new vjd.Size(254, 428);
            this.Controls.Add(this.IDC_OK);
            this.Controls.Add(this.IDC_CANCEL);
            this.Controls.Add(this.IDC_ECCLEVEL);
            this.Controls.Add(this.label5);
            this.Controls.Add(this.groupBox2);
            this.Controls.Add(this.groupBox1);
            this.Name = "FormAdvancedSettings";
            this.Text = "Advanced Settings";
            this.Load += new System.EventHandler(this.FormAdvancedSettings_Load);
            groupBox1.ResumeLayout(false);
            groupBox1.PerformLayout();
            groupBox2.ResumeLayout(false);
            groupBox2.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        /// <summary>
        /// Copies the public fields into the controls, so the fields must be set before the form
        /// loads.
        /// </summary>
        private void FormAdvancedSettings_Load(System.Object sender, 
               System.EventArgs e)
        {
            // Convert.ToString on an int gives plain digits, which the OK handler parses back in
            // base 10.
            this.IDC_ROWS.Text = System.Convert.ToString(Rows);
            this.IDC_COLUMNS.Text =
                    System.Convert.ToString(Columns);
            this.IDC_MODULEWIDTH.Text =
                    System.Convert.ToString(ModuleWidth);
            this.IDC_MODULEHEIGHT.Text =
                    System.Convert.ToString(ModuleHeight);
            this.IDC_TRUNCATED.Checked = Truncated;
            // Indexes 0..8 are the levels and index 9 is Automatic. A value outside -1..9 makes
            // SelectedIndex throw.
            this.IDC_ECCLEVEL.SelectedIndex = ECCLevel;
        }

        private void IDC_OK_Click(System.Object sender, 
               System.EventArgs e)
        {
            // validate input of Rows
            try
            {
                // ToInt16 also throws on empty or non-numeric text and on values outside the short
                // range; each case ends in the same message.
                Rows = System.Convert.ToInt16(
                        this.IDC_ROWS.Text, 10);
                // Accepts 0 or 3..90 and nothing else.
                if (Rows < 0 || Rows > 0 && (Rows < 3 || Rows > 90))
                {
                    // Thrown only to reach the catch below, together with the parse failures.
                    throw new System.ArgumentNullException();
                }
            }
            catch (System.Exception)
            {
                // The same message covers parse failures and range failures, so it cannot say
                // which one happened.
                vjw.MessageBox.Show(
                    "The Rows edit box must contain a numeric value in range 3..90 or 0!",
                    "Barcode PDF-417 Sample");
                // Focus puts the user back on the bad box, and return keeps the form open and
                // skips the checks after this one.
                this.IDC_ROWS.Focus();
                return;
            }

            // validate input of Columns
            try
            {
                // Unlike Rows, this parses as Int32, so only text outside the int range fails the
                // parse itself.
                Columns = System.Convert.ToInt32(this.IDC_COLUMNS.Text, 10);
                // Accepts 0..30.
                if (Columns < 0 || Columns > 30)
                {
                    throw new System.ArgumentNullException();
                }
            }
            catch (System.Exception)
            {
                vjw.MessageBox.Show(
                    "The Columns edit box must contain a numeric value in range 1..30 or 0!",
                    "Barcode PDF-417 Sample");
                this.IDC_COLUMNS.Focus();
                return;
            }

            // Each field is assigned as its check passes, so a later failure leaves the earlier
            // fields already changed.
            Truncated = this.IDC_TRUNCATED.Checked;
            // The drop-down list style allows only listed items to be picked, but if Load set -1
            // and the user picked nothing, -1 is stored here.
            ECCLevel = this.IDC_ECCLEVEL.SelectedIndex;

            // validate input of Module Width and Height
            try
            {
                ModuleWidth = System.Convert.ToInt32(
                        this.IDC_MODULEWIDTH.Text, 10);
                // Only the lower bound is checked here.
                if (ModuleWidth < 1)
                {
                    throw new System.ArgumentNullException();
                }
            }
            catch (System.Exception)
            {
                vjw.MessageBox.Show(
                    "The Width edit box must contain a numeric value in range 1..99!",
                    "Barcode PDF-417 Sample");
                this.IDC_MODULEWIDTH.Focus();
                return;
            }
            try
            {
                // This is the last check, so reaching the close below means every field now holds
                // the value shown in its control.
                ModuleHeight = System.Convert.ToInt32(
                        this.IDC_MODULEHEIGHT.Text, 10);
                if (ModuleHeight < 1)
                {
                    throw new System.ArgumentNullException();
                }
            }
            catch (System.Exception)
            {
                vjw.MessageBox.Show(
                    "The Height edit box must contain a numeric value in range 1..99!",
                    "Barcode PDF-417 Sample");
                this.IDC_MODULEHEIGHT.Focus();
                return;
            }

            this.Close();
            this.DialogResult = vjw.DialogResult.OK;
        }

        private void IDC_CANCEL_Click(System.Object sender, 
               System.EventArgs e)
        {
            // The public fields are left as they are, including any that an earlier OK press
            // assigned before a later check failed.
            this.Close();
            this.DialogResult = vjw.DialogResult.Cancel;
        }
    }
}
