/*
 * Modal dialog that collects settings for a new image: size in pixels, dots per inch, bits per
 * pixel and a white or black fill. Load preselects the first drop-down entries, 1 bit and White,
 * and the text boxes start at 2550 by 3300 pixels at 300 DPI. OK parses and range-checks each box,
 * maps the drop-down indexes, writes the public fields and closes with DialogResult OK, and the
 * caller reads those fields afterwards. Cancel, or Escape through CancelButton, closes with
 * DialogResult Cancel.
 */
using System;
using System.Windows.Forms;

namespace BarcodingSmp
{
	/// <summary>
	/// Written from the Visual Basic programs' FormNewDIB, for the C# programs.
	/// </summary>
	public class FormNewDIB : System.Windows.Forms.Form
	{
		/// <summary>
		/// Set only by bOK_Click; after a failed OK, the fields checked before the failing box
		/// already hold their new values.
		/// </summary>
		public int iHORSIZE;
		public int iVERSIZE;
		public short iHORRES;
		public short iVERRES;
		public short iBPS;
		public bool iColorIsWhite;

		private System.Windows.Forms.Button bCancel;
		private System.Windows.Forms.Button bOK;
		private System.Windows.Forms.ComboBox cbDIBCOLOR;
		private System.Windows.Forms.ComboBox cbBPS;
		private System.Windows.Forms.Label label6;
		private System.Windows.Forms.Label label5;
		private System.Windows.Forms.GroupBox groupBox2;
		private System.Windows.Forms.TextBox edtVERRES;
		private System.Windows.Forms.TextBox edtHORRES;
		private System.Windows.Forms.Label label4;
		private System.Windows.Forms.Label label3;
		private System.Windows.Forms.GroupBox groupBox1;
		private System.Windows.Forms.TextBox edtVERSIZE;
		private System.Windows.Forms.TextBox edtHORSIZE;
		private System.Windows.Forms.Label label2;
		private System.Windows.Forms.Label label1;
		private System.ComponentModel.IContainer components = null;

		public FormNewDIB()
		{
			InitializeComponent();
		}

		protected override void Dispose(bool disposing)
		{
			if (disposing && components != null)
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		#region Windows Form Designer generated code
		private void InitializeComponent()
		{
			this.bCancel = new System.Windows.Forms.Button();
			this.bOK = new System.Windows.Forms.Button();
			this.cbDIBCOLOR = new System.Windows.Forms.ComboBox();
			this.cbBPS = new System.Windows.Forms.ComboBox();
			this.label6 = new System.Windows.Forms.Label();
			this.label5 = new System.Windows.Forms.Label();
			this.groupBox2 = new System.Windows.Forms.GroupBox();
			this.edtVERRES = new System.Windows.Forms.TextBox();
			this.edtHORRES = new System.Windows.Forms.TextBox();
			this.label4 = new System.Windows.Forms.Label();
			this.label3 = new System.Windows.Forms.Label();
			this.groupBox1 = new System.Windows.Forms.GroupBox();
			this.edtVERSIZE = new System.Windows.Forms.TextBox();
			this.edtHORSIZE = new System.Windows.Forms.TextBox();
			this.label2 = new System.Windows.Forms.Label();
			this.label1 = new System.Windows.Forms.Label();
			this.groupBox2.SuspendLayout();
			this.groupBox1.SuspendLayout();
			this.SuspendLayout();
			this.bCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.bCancel.Location = new System.Drawing.Point(272, 184);
			this.bCancel.Name = "bCancel";
			this.bCancel.TabIndex = 15;
			this.bCancel.Text = "Cancel";
			this.bOK.Location = new System.Drawing.Point(272, 152);
			this.bOK.Name = "bOK";
			this.bOK.TabIndex = 14;
			this.bOK.Text = "OK";
			this.cbDIBCOLOR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cbDIBCOLOR.Items.AddRange(new object[] {"White", "Black"});
			this.cbDIBCOLOR.Location = new System.Drawing.Point(296, 120);
			this.cbDIBCOLOR.Name = "cbDIBCOLOR";
			this.cbDIBCOLOR.Size = new System.Drawing.Size(72, 21);
			this.cbDIBCOLOR.TabIndex = 13;
			this.cbBPS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cbBPS.Items.AddRange(new object[] {"1", "8", "24"});
			this.cbBPS.Location = new System.Drawing.Point(296, 64);
			this.cbBPS.Name = "cbBPS";
			this.cbBPS.Size = new System.Drawing.Size(72, 21);
			this.cbBPS.TabIndex = 12;
			this.label6.Location = new System.Drawing.Point(240, 96);
			this.label6.Name = "label6";
			this.label6.Size = new System.Drawing.Size(72, 16);
			this.label6.TabIndex = 11;
			this.label6.Text = "DIB color :";
			this.label5.Location = new System.Drawing.Point(232, 40);
			this.label5.Name = "label5";
			this.label5.Size = new System.Drawing.Size(136, 16);
			this.label5.TabIndex = 10;
			this.label5.Text = "Resolution (bit per pixel) :";
			this.groupBox2.Controls.Add(this.edtVERRES);
			this.groupBox2.Controls.Add(this.edtHORRES);
			this.groupBox2.Controls.Add(this.label4);
			this.groupBox2.Controls.Add(this.label3);
			this.groupBox2.Location = new System.Drawing.Point(8, 120);
			this.groupBox2.Name = "groupBox2";
			this.groupBox2.Size = new System.Drawing.Size(216, 96);
			this.groupBox2.TabIndex = 9;
			this.groupBox2.TabStop = false;
			this.groupBox2.Text = "Resolution (DPI) :";
			this.edtVERRES.Location = new System.Drawing.Point(144, 64);
			this.edtVERRES.MaxLength = 4;
			this.edtVERRES.Name = "edtVERRES";
			this.edtVERRES.Size = new System.Drawing.Size(56, 20);
			this.edtVERRES.TabIndex = 3;
			this.edtVERRES.Text = "300";
			this.edtHORRES.Location = new System.Drawing.Point(144, 30);
			this.edtHORRES.MaxLength = 4;
			this.edtHORRES.Name = "edtHORRES";
			this.edtHORRES.Size = new System.Drawing.Size(56, 20);
			this.edtHORRES.TabIndex = 2;
			this.edtHORRES.Text = "300";
			this.label4.Location = new System.Drawing.Point(16, 64);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(112, 16);
			this.label4.TabIndex = 1;
			this.label4.Text = "Vertical Resolution :";
			this.label3.Location = new System.Drawing.Point(16, 32);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(120, 16);
			this.label3.TabIndex = 0;
			this.label3.Text = "Horizontal Resolution :";
			this.groupBox1.Controls.Add(this.edtVERSIZE);
			this.groupBox1.Controls.Add(this.edtHORSIZE);
			this.groupBox1.Controls.Add(this.label2);
			this.groupBox1.Controls.Add(this.label1);
			this.groupBox1.Location = new System.Drawing.Point(8, 8);
			this.groupBox1.Name = "groupBox1";
			this.groupBox1.Size = new System.Drawing.Size(216, 96);
			this.groupBox1.TabIndex = 8;
			this.groupBox1.TabStop = false;
			this.groupBox1.Text = "Image Size :";
			this.edtVERSIZE.Location = new System.Drawing.Point(144, 64);
			this.edtVERSIZE.MaxLength = 4;
			this.edtVERSIZE.Name = "edtVERSIZE";
			this.edtVERSIZE.Size = new System.Drawing.Size(56, 20);
			this.edtVERSIZE.TabIndex = 3;
			this.edtVERSIZE.Text = "3300";
			this.edtHORSIZE.Location = new System.Drawing.Point(144, 30);
			this.edtHORSIZE.MaxLength = 4;
			this.edtHORSIZE.Name = "edtHORSIZE";
			this.edtHORSIZE.Size = new System.Drawing.Size(56, 20);
			this.edtHORSIZE.TabIndex = 2;
			this.edtHORSIZE.Text = "2550";
			this.label2.Location = new System.Drawing.Point(16, 64);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(120, 16);
			this.label2.TabIndex = 1;
			this.label2.Text = "Vertical Size (pixels) :";
			this.label1.Location = new System.Drawing.Point(16, 32);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(128, 16);
			this.label1.TabIndex = 0;
			this.label1.Text = "Horizontal Size (pixels) :";
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.CancelButton = this.bCancel;
			this.ClientSize = new System.Drawing.Size(376, 229);
			this.Controls.Add(this.bCancel);
			this.Controls.Add(this.bOK);
			this.Controls.Add(this.cbDIBCOLOR);
			this.Controls.Add(this.cbBPS);
			this.Controls.Add(this.label6);
			this.Controls.Add(this.label5);
			this.Controls.Add(this.groupBox2);
			this.Controls.Add(this.groupBox1);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "FormNewDIB";
			this.ShowInTaskbar = false;
			this.Text = "Create New Document";
			this.groupBox2.ResumeLayout(false);
			this.groupBox1.ResumeLayout(false);
			this.ResumeLayout(false);
			this.bOK.Click += new System.EventHandler(this.bOK_Click);
			this.bCancel.Click += new System.EventHandler(this.bCancel_Click);
			this.Load += new System.EventHandler(this.FormNewDIB_Load);
		}
		#endregion

		/// <summary>
		/// Fields are checked in order; the first bad one shows a message, takes focus and
		/// returns with the dialog still open.
		/// </summary>
		private void bOK_Click(object sender, System.EventArgs e)
		{
			try
			{
				// Convert.ToInt16 throws on text that is empty or not a base-10 number, and the
				// four-character limit keeps typed values within its range. "0" or "-5" parse but
				// fail the range test, so they reach the same message.
				iHORSIZE = Convert.ToInt16(edtHORSIZE.Text, 10);
				if (iHORSIZE < 1 || iHORSIZE > 9999)
				{
					throw new ArgumentNullException();
				}
			}
			catch
			{
				MessageBox.Show("Please enter only numeric value in range (1..9999) into the Horizontal size Edit Box.", "Barcode Sample", MessageBoxButtons.OK);
				edtHORSIZE.Focus();
				return;
			}
			try
			{
				iVERSIZE = Convert.ToInt16(edtVERSIZE.Text, 10);
				if (iVERSIZE < 1 || iVERSIZE > 9999)
				{
					throw new ArgumentNullException();
				}
			}
			catch
			{
				MessageBox.Show("Please enter only numeric value in range (1..9999) into the Vertical size Edit Box.", "Barcode Sample", MessageBoxButtons.OK);
				edtVERSIZE.Focus();
				return;
			}
			try
			{
				// Resolution must be at least 50, so "300" passes while "30" is refused.
				iHORRES = Convert.ToInt16(edtHORRES.Text, 10);
				if (iHORRES < 50 || iHORRES > 9999)
				{
					throw new ArgumentNullException();
				}
			}
			catch
			{
				MessageBox.Show("Please enter only numeric value in range (50..9999) into the Horizontal resolution Edit Box.", "Barcode Sample", MessageBoxButtons.OK);
				edtHORRES.Focus();
				return;
			}
			try
			{
				iVERRES = Convert.ToInt16(edtVERRES.Text, 10);
				if (iVERRES < 50 || iVERRES > 9999)
				{
					throw new ArgumentNullException();
				}
			}
			catch
			{
				MessageBox.Show("Please enter only numeric value in range (50..9999) into the Vertical resolution Edit Box.", "Barcode Sample", MessageBoxButtons.OK);
				edtVERRES.Focus();
				return;
			}

			// Indexes follow the item order "1", "8", "24".
			switch (cbBPS.SelectedIndex)
			{
				// Load selects index 0 and the drop-down list offers only these three items, so
				// one of the cases matches.
				case 0: iBPS = 1; break;
				case 1: iBPS = 8; break;
				case 2: iBPS = 24; break;
			}
			// Index 0 is "White" and index 1 is "Black".
			switch (cbDIBCOLOR.SelectedIndex)
			{
				case 0: iColorIsWhite = true; break;
				case 1: iColorIsWhite = false; break;
			}
			this.DialogResult = DialogResult.OK;
			this.Close();
		}

		private void bCancel_Click(object sender, System.EventArgs e)
		{
			this.DialogResult = DialogResult.Cancel;
			this.Close();
		}

		private void FormNewDIB_Load(object sender, System.EventArgs e)
		{
			cbBPS.SelectedIndex = 0;
			cbDIBCOLOR.SelectedIndex = 0;
		}
	}
}
