/*
 * Modal dialog that reads a noise filter size, a minimal quiet zone size and a matrix size from
 * three text boxes and checks their ranges. On OK, ButtonOK_Click parses the boxes in order and
 * stops at the first bad value, showing a message and focusing that box. Only when all three pass
 * does it close with DialogResult.OK. The caller then reads the public fields. The constructor
 * flag is applied in the Load handler, which disables the matrix box and replaces the advice text.
 */
using System;
using System.Windows.Forms;

namespace BarcodingSmp
{
	/// <summary>
	/// Written from the Visual Basic PDF417 program's frmAnalyzeImage, for the C# PDF417 program.
	/// </summary>
	public class frmAnalyzeImage : System.Windows.Forms.Form
	{
		/// <summary>
		/// Written only by ButtonOK_Click. The accepted ranges are 0..99, 1..99 and 2..9 in
		/// declaration order.
		/// </summary>
		public int FilterSize;
		public int QuietZoneSize;
		public int SizeMatrix;
		public bool UnableSizeMatrix;

		private System.Windows.Forms.Button ButtonCancel;
		private System.Windows.Forms.Button ButtonOK;
		private System.Windows.Forms.TextBox EDTQUIETZONESIZE;
		private System.Windows.Forms.Label label2;
		private System.Windows.Forms.Label label1;
		private System.Windows.Forms.Label Label3;
		private System.Windows.Forms.TextBox SizeMatrix1;
		private System.Windows.Forms.Label FILTERMSG;
		private System.Windows.Forms.TextBox EDTFILTERSIZE;
		private System.ComponentModel.IContainer components = null;

		/// <summary>With unableSizeMatrix the noise filter's size is not asked for (plain reading).</summary>
		public frmAnalyzeImage(bool unableSizeMatrix)
		{
			InitializeComponent();
			// The Load handler reads this flag, and Load runs when the form is shown, after the
			// constructor has returned.
			UnableSizeMatrix = unableSizeMatrix;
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
			this.ButtonCancel = new System.Windows.Forms.Button();
			this.ButtonOK = new System.Windows.Forms.Button();
			this.EDTQUIETZONESIZE = new System.Windows.Forms.TextBox();
			this.EDTFILTERSIZE = new System.Windows.Forms.TextBox();
			this.label2 = new System.Windows.Forms.Label();
			this.label1 = new System.Windows.Forms.Label();
			this.Label3 = new System.Windows.Forms.Label();
			this.SizeMatrix1 = new System.Windows.Forms.TextBox();
			this.FILTERMSG = new System.Windows.Forms.Label();
			this.SuspendLayout();
			this.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.ButtonCancel.Location = new System.Drawing.Point(151, 189);
			this.ButtonCancel.Name = "ButtonCancel";
			this.ButtonCancel.Size = new System.Drawing.Size(64, 24);
			this.ButtonCancel.TabIndex = 11;
			this.ButtonCancel.Text = "Cancel";
			this.ButtonOK.Location = new System.Drawing.Point(34, 189);
			this.ButtonOK.Name = "ButtonOK";
			this.ButtonOK.Size = new System.Drawing.Size(64, 24);
			this.ButtonOK.TabIndex = 10;
			this.ButtonOK.Text = "OK";
			this.EDTQUIETZONESIZE.Location = new System.Drawing.Point(183, 108);
			this.EDTQUIETZONESIZE.MaxLength = 2;
			this.EDTQUIETZONESIZE.Name = "EDTQUIETZONESIZE";
			this.EDTQUIETZONESIZE.Size = new System.Drawing.Size(48, 20);
			this.EDTQUIETZONESIZE.TabIndex = 9;
			this.EDTQUIETZONESIZE.Text = "10";
			this.EDTFILTERSIZE.Location = new System.Drawing.Point(183, 68);
			this.EDTFILTERSIZE.MaxLength = 2;
			this.EDTFILTERSIZE.Name = "EDTFILTERSIZE";
			this.EDTFILTERSIZE.Size = new System.Drawing.Size(48, 20);
			this.EDTFILTERSIZE.TabIndex = 8;
			this.EDTFILTERSIZE.Text = "0";
			this.label2.Location = new System.Drawing.Point(15, 110);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(176, 16);
			this.label2.TabIndex = 7;
			this.label2.Text = "Minimal Quiet Zone Size (pixels) : ";
			this.label1.Location = new System.Drawing.Point(15, 70);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(144, 16);
			this.label1.TabIndex = 6;
			this.label1.Text = "FilterSize (pixels) : ";
			this.Label3.AutoSize = true;
			this.Label3.Location = new System.Drawing.Point(15, 152);
			this.Label3.Name = "Label3";
			this.Label3.Size = new System.Drawing.Size(76, 13);
			this.Label3.TabIndex = 12;
			this.Label3.Text = "Size of Matrix :";
			this.SizeMatrix1.Location = new System.Drawing.Point(183, 145);
			this.SizeMatrix1.MaxLength = 2;
			this.SizeMatrix1.Name = "SizeMatrix1";
			this.SizeMatrix1.Size = new System.Drawing.Size(48, 20);
			this.SizeMatrix1.TabIndex = 13;
			this.SizeMatrix1.Text = "5";
			this.FILTERMSG.Location = new System.Drawing.Point(12, 11);
			this.FILTERMSG.Name = "FILTERMSG";
			this.FILTERMSG.Size = new System.Drawing.Size(218, 45);
			this.FILTERMSG.TabIndex = 14;
			this.FILTERMSG.Text = "You should use this filter to remove noise from a picture. Advise: The noise remo" + "val filter may damage the barcode.";
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.ClientSize = new System.Drawing.Size(250, 235);
			this.Controls.Add(this.FILTERMSG);
			this.Controls.Add(this.SizeMatrix1);
			this.Controls.Add(this.Label3);
			this.Controls.Add(this.ButtonCancel);
			this.Controls.Add(this.ButtonOK);
			this.Controls.Add(this.EDTQUIETZONESIZE);
			this.Controls.Add(this.EDTFILTERSIZE);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.label1);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "frmAnalyzeImage";
			this.ShowInTaskbar = false;
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
			this.Text = "Analyze Image Dialog";
			this.ResumeLayout(false);
			this.PerformLayout();
			this.ButtonOK.Click += new System.EventHandler(this.ButtonOK_Click);
			this.ButtonCancel.Click += new System.EventHandler(this.ButtonCancel_Click);
			this.Load += new System.EventHandler(this.frmAnalyzeImage_Load);
		}
		#endregion

		private void ButtonOK_Click(object sender, System.EventArgs e)
		{
			// FilterSize and QuietZoneSize are reset so a rejected entry leaves them 0 instead of
			// an old value. SizeMatrix is not reset and keeps its previous value when validation
			// fails.
			FilterSize = 0;
			QuietZoneSize = 0;
			try
			{
				FilterSize = Convert.ToInt32(EDTFILTERSIZE.Text, 10);
				if (FilterSize < 0 || FilterSize > 99)
				{
					// The thrown exception only routes an out-of-range number into the same catch
					// as a parse failure, so one message covers both.
					throw new ArgumentNullException();
				}
			}
			catch
			{
				MessageBox.Show("The Filter Size edit box must contain a numeric value in range 0..99!", "Barcode Sample", MessageBoxButtons.OK);
				EDTFILTERSIZE.Focus();
				return;
			}
			try
			{
				QuietZoneSize = Convert.ToInt32(EDTQUIETZONESIZE.Text, 10);
				if (QuietZoneSize < 1 || QuietZoneSize > 99)
				{
					throw new ArgumentNullException();
				}
			}
			catch
			{
				MessageBox.Show("The Quiet Zone Size edit box must contain a numeric value in range 1..99!", "Barcode Sample", MessageBoxButtons.OK);
				EDTQUIETZONESIZE.Focus();
				return;
			}
			try
			{
				// This box is checked even when Load has disabled it. Its designer text "5" passes
				// the 2..9 test.
				SizeMatrix = Convert.ToInt32(SizeMatrix1.Text, 10);
				if (SizeMatrix < 2 || SizeMatrix > 9)
				{
					throw new ArgumentNullException();
				}
			}
			catch
			{
				MessageBox.Show("The Size of Matrix edit box must contain a numeric value in range 2..9!", "Barcode Sample", MessageBoxButtons.OK);
				SizeMatrix1.Focus();
				return;
			}
			// ButtonOK has no DialogResult in the designer, so OK is only reported after every
			// check has passed.
			this.Close();
			this.DialogResult = DialogResult.OK;
		}

		private void ButtonCancel_Click(object sender, System.EventArgs e)
		{
			this.Close();
			this.DialogResult = DialogResult.Cancel;
		}

		private void frmAnalyzeImage_Load(object sender, System.EventArgs e)
		{
			if (UnableSizeMatrix)
			{
				SizeMatrix1.Enabled = false;
				FILTERMSG.Text = "Advise: If the a barcode is not readable, you may try to use Read with Removing Noise";
			}
		}
	}
}
