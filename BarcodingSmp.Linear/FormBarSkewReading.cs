/*
 * A modal dialog that collects an inclusive search rectangle (Left, Top, Right, Bottom) in pixels
 * for reading one barcode. The caller passes the image size, shows the dialog and reads the public
 * r fields once it returns OK. Pressing OK checks the four boxes in order and stops at the first
 * bad entry, focusing that box so the user can correct it.
 */
using System;
using System.Windows.Forms;

namespace BarcodingSmp
{
	/// <summary>
	/// The area of a skewed read. Written from the Visual Basic linear barcode program's FormBarSkewreading.
	/// </summary>
	public class FormBarSkewReading : System.Windows.Forms.Form
	{
		/// <summary>
		/// These are set only by BTNOK_Click. Read them only after a DialogResult of OK, because a
		/// rejected OK press can leave some of them already overwritten.
		/// </summary>
		public int rLeft;
		public int rRight;
		public int rBottom;
		public int rTop;

		private System.Windows.Forms.GroupBox groupBox2;
		private System.Windows.Forms.TextBox EDTBottom;
		private System.Windows.Forms.Label label9;
		private System.Windows.Forms.Label label10;
		private System.Windows.Forms.TextBox EDTRight;
		private System.Windows.Forms.TextBox EDTTop;
		private System.Windows.Forms.Label label8;
		private System.Windows.Forms.Label label7;
		private System.Windows.Forms.TextBox EDTLeft;
		private System.Windows.Forms.Button BTNCancel;
		private System.Windows.Forms.Button BTNOK;
		private System.Windows.Forms.Label Label1;
		private System.ComponentModel.IContainer components = null;

		/// <summary>
		/// The defaults cover the whole image. For example, a 640 x 480 image fills in Right 639
		/// and Bottom 479, while Left and Top keep the designer value 0.
		/// </summary>
		public FormBarSkewReading(int iWidth, int iHeight)
		{
			InitializeComponent();
			EDTRight.Text = Convert.ToString(iWidth - 1);
			EDTBottom.Text = Convert.ToString(iHeight - 1);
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
			this.groupBox2 = new System.Windows.Forms.GroupBox();
			this.EDTBottom = new System.Windows.Forms.TextBox();
			this.label9 = new System.Windows.Forms.Label();
			this.label10 = new System.Windows.Forms.Label();
			this.EDTRight = new System.Windows.Forms.TextBox();
			this.EDTTop = new System.Windows.Forms.TextBox();
			this.label8 = new System.Windows.Forms.Label();
			this.label7 = new System.Windows.Forms.Label();
			this.EDTLeft = new System.Windows.Forms.TextBox();
			this.BTNCancel = new System.Windows.Forms.Button();
			this.BTNOK = new System.Windows.Forms.Button();
			this.Label1 = new System.Windows.Forms.Label();
			this.groupBox2.SuspendLayout();
			this.SuspendLayout();
			this.groupBox2.Controls.AddRange(new System.Windows.Forms.Control[] {this.EDTBottom, this.label9, this.label10, this.EDTRight, this.EDTTop, this.label8, this.label7, this.EDTLeft});
			this.groupBox2.Location = new System.Drawing.Point(8, 72);
			this.groupBox2.Name = "groupBox2";
			this.groupBox2.Size = new System.Drawing.Size(296, 104);
			this.groupBox2.TabIndex = 20;
			this.groupBox2.TabStop = false;
			this.groupBox2.Text = "Search Area : ";
			this.EDTBottom.Location = new System.Drawing.Point(240, 72);
			this.EDTBottom.MaxLength = 4;
			this.EDTBottom.Name = "EDTBottom";
			this.EDTBottom.Size = new System.Drawing.Size(40, 20);
			this.EDTBottom.TabIndex = 18;
			this.EDTBottom.Text = "0";
			this.label9.Location = new System.Drawing.Point(168, 72);
			this.label9.Name = "label9";
			this.label9.Size = new System.Drawing.Size(64, 16);
			this.label9.TabIndex = 16;
			this.label9.Text = "Bottom (Y) : ";
			this.label10.Location = new System.Drawing.Point(16, 72);
			this.label10.Name = "label10";
			this.label10.Size = new System.Drawing.Size(56, 16);
			this.label10.TabIndex = 15;
			this.label10.Text = "Right (X) : ";
			this.EDTRight.Location = new System.Drawing.Point(72, 72);
			this.EDTRight.MaxLength = 4;
			this.EDTRight.Name = "EDTRight";
			this.EDTRight.Size = new System.Drawing.Size(40, 20);
			this.EDTRight.TabIndex = 17;
			this.EDTRight.Text = "0";
			this.EDTTop.Location = new System.Drawing.Point(240, 32);
			this.EDTTop.MaxLength = 4;
			this.EDTTop.Name = "EDTTop";
			this.EDTTop.Size = new System.Drawing.Size(40, 20);
			this.EDTTop.TabIndex = 14;
			this.EDTTop.Text = "0";
			this.label8.Location = new System.Drawing.Point(168, 32);
			this.label8.Name = "label8";
			this.label8.Size = new System.Drawing.Size(56, 16);
			this.label8.TabIndex = 1;
			this.label8.Text = "Top (Y) : ";
			this.label7.Location = new System.Drawing.Point(16, 32);
			this.label7.Name = "label7";
			this.label7.Size = new System.Drawing.Size(56, 16);
			this.label7.TabIndex = 0;
			this.label7.Text = "Left (X) : ";
			this.EDTLeft.Location = new System.Drawing.Point(72, 32);
			this.EDTLeft.MaxLength = 4;
			this.EDTLeft.Name = "EDTLeft";
			this.EDTLeft.Size = new System.Drawing.Size(40, 20);
			this.EDTLeft.TabIndex = 13;
			this.EDTLeft.Text = "0";
			this.BTNCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.BTNCancel.Location = new System.Drawing.Point(184, 184);
			this.BTNCancel.Name = "BTNCancel";
			this.BTNCancel.TabIndex = 19;
			this.BTNCancel.Text = "&Cancel";
			this.BTNOK.Location = new System.Drawing.Point(40, 184);
			this.BTNOK.Name = "BTNOK";
			this.BTNOK.TabIndex = 18;
			this.BTNOK.Text = "&OK";
			this.Label1.Location = new System.Drawing.Point(8, 8);
			this.Label1.Name = "Label1";
			this.Label1.Size = new System.Drawing.Size(296, 56);
			this.Label1.TabIndex = 21;
			this.Label1.Text = "This function reads only one barcode. If there are more than 1 barcodes available" + " on the image, use Detect and Decode All Barcodes, or specify the search area to" + " one barcode.";
			this.AcceptButton = this.BTNOK;
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.CancelButton = this.BTNCancel;
			this.ClientSize = new System.Drawing.Size(314, 215);
			this.Controls.AddRange(new System.Windows.Forms.Control[] {this.Label1, this.groupBox2, this.BTNCancel, this.BTNOK});
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "FormBarSkewreading";
			this.ShowInTaskbar = false;
			this.Text = "Read Skewed BarCode";
			this.groupBox2.ResumeLayout(false);
			this.ResumeLayout(false);
			this.BTNOK.Click += new System.EventHandler(this.BTNOK_Click);
		}
		#endregion

		/// <summary>
		/// Cancel needs no handler of its own: its DialogResult closes the dialog, and the r fields
		/// are not reset.
		/// </summary>
		private void BTNOK_Click(object sender, System.EventArgs e)
		{
			try
			{
				// Text that is not a number makes the parse throw, and a negative value throws
				// here, so both reach the catch. MaxLength 4 keeps typed values at 9999 or below.
				rLeft = Convert.ToInt32(EDTLeft.Text, 10);
				if (rLeft < 0)
				{
					throw new ArgumentNullException();
				}
			}
			catch
			{
				MessageBox.Show("The Left coordinate edit box must contain a numeric value in range 0..9999!", "Barcode Sample", MessageBoxButtons.OK);
				EDTLeft.Focus();
				return;
			}
			try
			{
				rRight = Convert.ToInt32(EDTRight.Text, 10);
				if (rRight < 0)
				{
					throw new ArgumentNullException();
				}
			}
			catch
			{
				MessageBox.Show("The Right coordinate edit box must contain a numeric value in range 0..9999!", "Barcode Sample", MessageBoxButtons.OK);
				EDTRight.Focus();
				return;
			}
			try
			{
				rTop = Convert.ToInt32(EDTTop.Text, 10);
				if (rTop < 0)
				{
					throw new ArgumentNullException();
				}
			}
			catch
			{
				MessageBox.Show("The Top coordinate edit box must contain a numeric value in range 0..9999!", "Barcode Sample", MessageBoxButtons.OK);
				EDTTop.Focus();
				return;
			}
			try
			{
				rBottom = Convert.ToInt32(EDTBottom.Text, 10);
				if (rBottom < 0)
				{
					throw new ArgumentNullException();
				}
			}
			catch
			{
				MessageBox.Show("The Bottom coordinate edit box must contain a numeric value in range 0..9999!", "Barcode Sample", MessageBoxButtons.OK);
				EDTBottom.Focus();
				return;
			}
			// All four zero is accepted as it is (the whole image).
			if (rLeft == 0 && rRight == 0 && rBottom == 0 && rTop == 0)
			{
				Close();
				DialogResult = DialogResult.OK;
				return;
			}
			// Equal edges are rejected. Left 5 with Right 5 fails, while Left 5 with Right 6
			// passes and gives a two-pixel-wide inclusive area.
			if (rLeft >= rRight)
			{
				MessageBox.Show("Left coordinate must be less than right coordinate.", "Barcode Sample", MessageBoxButtons.OK);
				EDTLeft.Focus();
				return;
			}
			if (rTop >= rBottom)
			{
				MessageBox.Show("Top coordinate must be less than Bottom coordinate.", "Barcode Sample", MessageBoxButtons.OK);
				EDTTop.Focus();
				return;
			}
			Close();
			DialogResult = DialogResult.OK;
		}
	}
}
