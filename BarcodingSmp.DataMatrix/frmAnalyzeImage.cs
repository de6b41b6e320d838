/*
 * A modal dialog that collects two whole numbers, a minimal cell size and a minimal quiet zone
 * size, both in pixels. The OK handler parses each text box in base 10 and range-checks it. It
 * closes with DialogResult.OK only when both values pass, so callers should read PixelSize and
 * QuietZoneSize only after ShowDialog returns OK. On bad input it shows a message, focuses the
 * offending box and keeps the dialog open.
 */
using System;
using System.Windows.Forms;

namespace BarcodingSmp
{
	/// <summary>
	/// Written from the Visual Basic programs' frmAnalyzeImage, for the C# programs.
	/// </summary>
	public class frmAnalyzeImage : System.Windows.Forms.Form
	{
		/// <summary>
		/// Written only by the OK handler; it holds 0 after a rejected entry.
		/// </summary>
		public int PixelSize;
		public int QuietZoneSize;

		private System.Windows.Forms.Button ButtonCancel;
		private System.Windows.Forms.Button ButtonOK;
		private System.Windows.Forms.TextBox EDTQUIETZONESIZE;
		private System.Windows.Forms.TextBox EDTPIXELSIZE;
		private System.Windows.Forms.Label label2;
		private System.Windows.Forms.Label label1;
		private System.ComponentModel.IContainer components = null;

		public frmAnalyzeImage()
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
			this.ButtonCancel = new System.Windows.Forms.Button();
			this.ButtonOK = new System.Windows.Forms.Button();
			this.EDTQUIETZONESIZE = new System.Windows.Forms.TextBox();
			this.EDTPIXELSIZE = new System.Windows.Forms.TextBox();
			this.label2 = new System.Windows.Forms.Label();
			this.label1 = new System.Windows.Forms.Label();
			this.SuspendLayout();
			this.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.ButtonCancel.Location = new System.Drawing.Point(152, 96);
			this.ButtonCancel.Name = "ButtonCancel";
			this.ButtonCancel.Size = new System.Drawing.Size(64, 24);
			this.ButtonCancel.TabIndex = 11;
			this.ButtonCancel.Text = "Cancel";
			this.ButtonOK.Location = new System.Drawing.Point(40, 96);
			this.ButtonOK.Name = "ButtonOK";
			this.ButtonOK.Size = new System.Drawing.Size(64, 24);
			this.ButtonOK.TabIndex = 10;
			this.ButtonOK.Text = "OK";
			this.EDTQUIETZONESIZE.Location = new System.Drawing.Point(184, 62);
			this.EDTQUIETZONESIZE.MaxLength = 2;
			this.EDTQUIETZONESIZE.Name = "EDTQUIETZONESIZE";
			this.EDTQUIETZONESIZE.Size = new System.Drawing.Size(48, 20);
			this.EDTQUIETZONESIZE.TabIndex = 9;
			this.EDTQUIETZONESIZE.Text = "10";
			this.EDTPIXELSIZE.Location = new System.Drawing.Point(184, 22);
			this.EDTPIXELSIZE.MaxLength = 2;
			this.EDTPIXELSIZE.Name = "EDTPIXELSIZE";
			this.EDTPIXELSIZE.Size = new System.Drawing.Size(48, 20);
			this.EDTPIXELSIZE.TabIndex = 8;
			this.EDTPIXELSIZE.Text = "5";
			this.label2.Location = new System.Drawing.Point(16, 64);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(176, 16);
			this.label2.TabIndex = 7;
			this.label2.Text = "Minimal Quiet Zone Size (pixels) : ";
			this.label1.Location = new System.Drawing.Point(16, 24);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(144, 16);
			this.label1.TabIndex = 6;
			this.label1.Text = "Minimal Cell Size (pixels) : ";
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.ClientSize = new System.Drawing.Size(250, 133);
			this.Controls.Add(this.ButtonCancel);
			this.Controls.Add(this.ButtonOK);
			this.Controls.Add(this.EDTQUIETZONESIZE);
			this.Controls.Add(this.EDTPIXELSIZE);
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
			this.ButtonOK.Click += new System.EventHandler(this.ButtonOK_Click);
			this.ButtonCancel.Click += new System.EventHandler(this.ButtonCancel_Click);
		}
		#endregion

		private void ButtonOK_Click(object sender, System.EventArgs e)
		{
			// Both are reset first, so a rejected entry never leaves a value from an earlier OK
			// behind.
			PixelSize = 0;
			QuietZoneSize = 0;
			try
			{
				// Empty or non-numeric text makes Convert.ToInt32 throw. For example, "5" gives 5
				// and "a" lands in the catch.
				PixelSize = Convert.ToInt32(EDTPIXELSIZE.Text, 10);
				if (PixelSize < 0 || PixelSize > 99)
				{
					// The throw only sends the out-of-range case into the same catch as a parse
					// failure.
					throw new ArgumentNullException();
				}
			}
			catch
			{
				MessageBox.Show("The Minimal Cell Size edit box must contain a numeric value in range 0..99!", "Barcode Sample", MessageBoxButtons.OK);
				EDTPIXELSIZE.Focus();
				return;
			}
			try
			{
				QuietZoneSize = Convert.ToInt32(EDTQUIETZONESIZE.Text, 10);
				// The lower bound is 1 here, while the cell size accepts 0.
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
			// Setting DialogResult to OK is what the caller of ShowDialog sees as acceptance.
			Close();
			DialogResult = DialogResult.OK;
		}

		private void ButtonCancel_Click(object sender, System.EventArgs e)
		{
			Close();
			DialogResult = DialogResult.Cancel;
		}
	}
}
