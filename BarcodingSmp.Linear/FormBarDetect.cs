/*
 * Collects the search rectangle and the detection parameters for barcode position detection in a
 * modal dialog. The constructor prefills the right and bottom boxes from the image size. The OK
 * handler parses each box in turn into the public fields and closes with DialogResult.OK only when
 * every value passes, so callers read the fields after ShowDialog returns OK. Cancel closes
 * through the button's own DialogResult without running the parser.
 */
using System;
using System.Windows.Forms;

namespace BarcodingSmp
{
	/// <summary>
	/// The area and the rules of barcode position detection. Written from the Visual Basic linear barcode program's FormBarDetect.
	/// </summary>
	public class FormBarDetect : System.Windows.Forms.Form
	{
		/// <summary>
		/// Search rectangle in pixel coordinates, written by BTNOK_Click. Each field is set as soon
		/// as its box parses, so after a rejected OK some fields may hold new values while the
		/// dialog stays open.
		/// </summary>
		public int rLeft;
		public int rRight;
		public int rBottom;
		public int rTop;
		/// <summary>
		/// Values from the two-character boxes: DilationSize and EnlargePercent accept 0 or more,
		/// and MinBarNum accepts 1 or more.
		/// </summary>
		public short DilationSize;
		public short MinBarNum;
		public short EnlargePercent;
		/// <summary>
		/// These are filled through Convert.ToInt16, so they hold whole numbers exactly as typed,
		/// e.g. 25 rather than 2.5. The dialog shows "/10" beside the side and distance ratio
		/// boxes, and both must be at least 10.
		/// </summary>
		public double MinSideRatio;
		public double MaxDistanceRatio;
		public double MaxAngleDiff;

		private System.Windows.Forms.Button BTNCancel;
		private System.Windows.Forms.Button BTNOK;
		private System.Windows.Forms.Label label12;
		private System.Windows.Forms.Label label11;
		private System.Windows.Forms.GroupBox groupBox1;
		private System.Windows.Forms.TextBox EDTBottom;
		private System.Windows.Forms.Label label9;
		private System.Windows.Forms.Label label10;
		private System.Windows.Forms.TextBox EDTRight;
		private System.Windows.Forms.TextBox EDTTop;
		private System.Windows.Forms.Label label8;
		private System.Windows.Forms.Label label7;
		private System.Windows.Forms.TextBox EDTLeft;
		private System.Windows.Forms.TextBox EDTAngleDiff;
		private System.Windows.Forms.TextBox EDTDistanceratio;
		private System.Windows.Forms.TextBox EDTSideRatio;
		private System.Windows.Forms.Label label6;
		private System.Windows.Forms.Label label5;
		private System.Windows.Forms.Label label4;
		private System.Windows.Forms.TextBox EDTEnlargePercent;
		private System.Windows.Forms.TextBox EDTBarNumber;
		private System.Windows.Forms.TextBox EDTMatrixSize;
		private System.Windows.Forms.Label label3;
		private System.Windows.Forms.Label label2;
		private System.Windows.Forms.Label label1;
		private System.ComponentModel.IContainer components = null;

		/// <summary>
		/// Right and bottom default to the last pixel index. For a 640 x 480 image the boxes show
		/// 639 and 479, and with left and top at 0 the rectangle spans the whole image.
		/// </summary>
		public FormBarDetect(int iWidth, int iHeight)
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
		/// <summary>
		/// OK is the AcceptButton and Cancel the CancelButton, so Enter and Esc map to them. Only
		/// Cancel carries a DialogResult, so OK closes the dialog only through BTNOK_Click after
		/// validation.
		/// </summary>
		private void InitializeComponent()
		{
			this.BTNCancel = new System.Windows.Forms.Button();
			this.BTNOK = new System.Windows.Forms.Button();
			this.label12 = new System.Windows.Forms.Label();
			this.label11 = new System.Windows.Forms.Label();
			this.groupBox1 = new System.Windows.Forms.GroupBox();
			this.EDTBottom = new System.Windows.Forms.TextBox();
			this.label9 = new System.Windows.Forms.Label();
			this.label10 = new System.Windows.Forms.Label();
			this.EDTRight = new System.Windows.Forms.TextBox();
			this.EDTTop = new System.Windows.Forms.TextBox();
			this.label8 = new System.Windows.Forms.Label();
			this.label7 = new System.Windows.Forms.Label();
			this.EDTLeft = new System.Windows.Forms.TextBox();
			this.EDTAngleDiff = new System.Windows.Forms.TextBox();
			this.EDTDistanceratio = new System.Windows.Forms.TextBox();
			this.EDTSideRatio = new System.Windows.Forms.TextBox();
			this.label6 = new System.Windows.Forms.Label();
			this.label5 = new System.Windows.Forms.Label();
			this.label4 = new System.Windows.Forms.Label();
			this.EDTEnlargePercent = new System.Windows.Forms.TextBox();
			this.EDTBarNumber = new System.Windows.Forms.TextBox();
			this.EDTMatrixSize = new System.Windows.Forms.TextBox();
			this.label3 = new System.Windows.Forms.Label();
			this.label2 = new System.Windows.Forms.Label();
			this.label1 = new System.Windows.Forms.Label();
			this.groupBox1.SuspendLayout();
			this.SuspendLayout();
			this.BTNCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.BTNCancel.Location = new System.Drawing.Point(360, 192);
			this.BTNCancel.Name = "BTNCancel";
			this.BTNCancel.TabIndex = 33;
			this.BTNCancel.Text = "&Cancel";
			this.BTNOK.Location = new System.Drawing.Point(360, 152);
			this.BTNOK.Name = "BTNOK";
			this.BTNOK.TabIndex = 32;
			this.BTNOK.Text = "&OK";
			this.label12.Location = new System.Drawing.Point(144, 96);
			this.label12.Name = "label12";
			this.label12.Size = new System.Drawing.Size(24, 16);
			this.label12.TabIndex = 31;
			this.label12.Text = "/10";
			this.label11.Location = new System.Drawing.Point(312, 96);
			this.label11.Name = "label11";
			this.label11.Size = new System.Drawing.Size(24, 16);
			this.label11.TabIndex = 30;
			this.label11.Text = "/10";
			this.groupBox1.Controls.AddRange(new System.Windows.Forms.Control[] {this.EDTBottom, this.label9, this.label10, this.EDTRight, this.EDTTop, this.label8, this.label7, this.EDTLeft});
			this.groupBox1.Location = new System.Drawing.Point(8, 128);
			this.groupBox1.Name = "groupBox1";
			this.groupBox1.Size = new System.Drawing.Size(296, 104);
			this.groupBox1.TabIndex = 29;
			this.groupBox1.TabStop = false;
			this.groupBox1.Text = "Search Area : ";
			this.EDTBottom.Location = new System.Drawing.Point(240, 72);
			this.EDTBottom.MaxLength = 4;
			this.EDTBottom.Name = "EDTBottom";
			this.EDTBottom.Size = new System.Drawing.Size(40, 20);
			this.EDTBottom.TabIndex = 18;
			this.EDTBottom.Text = "0";
			this.label9.Location = new System.Drawing.Point(168, 74);
			this.label9.Name = "label9";
			this.label9.Size = new System.Drawing.Size(64, 16);
			this.label9.TabIndex = 16;
			this.label9.Text = "Bottom (Y) : ";
			this.label10.Location = new System.Drawing.Point(16, 74);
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
			this.EDTTop.Location = new System.Drawing.Point(240, 24);
			this.EDTTop.MaxLength = 4;
			this.EDTTop.Name = "EDTTop";
			this.EDTTop.Size = new System.Drawing.Size(40, 20);
			this.EDTTop.TabIndex = 14;
			this.EDTTop.Text = "0";
			this.label8.Location = new System.Drawing.Point(168, 26);
			this.label8.Name = "label8";
			this.label8.Size = new System.Drawing.Size(56, 16);
			this.label8.TabIndex = 1;
			this.label8.Text = "Top (Y) : ";
			this.label7.Location = new System.Drawing.Point(16, 26);
			this.label7.Name = "label7";
			this.label7.Size = new System.Drawing.Size(56, 16);
			this.label7.TabIndex = 0;
			this.label7.Text = "Left (X) : ";
			this.EDTLeft.Location = new System.Drawing.Point(72, 24);
			this.EDTLeft.MaxLength = 4;
			this.EDTLeft.Name = "EDTLeft";
			this.EDTLeft.Size = new System.Drawing.Size(40, 20);
			this.EDTLeft.TabIndex = 13;
			this.EDTLeft.Text = "0";
			this.EDTAngleDiff.Location = new System.Drawing.Point(416, 96);
			this.EDTAngleDiff.MaxLength = 2;
			this.EDTAngleDiff.Name = "EDTAngleDiff";
			this.EDTAngleDiff.Size = new System.Drawing.Size(56, 20);
			this.EDTAngleDiff.TabIndex = 28;
			this.EDTAngleDiff.Text = "20";
			this.EDTDistanceratio.Location = new System.Drawing.Point(248, 96);
			this.EDTDistanceratio.MaxLength = 2;
			this.EDTDistanceratio.Name = "EDTDistanceratio";
			this.EDTDistanceratio.Size = new System.Drawing.Size(56, 20);
			this.EDTDistanceratio.TabIndex = 27;
			this.EDTDistanceratio.Text = "38";
			this.EDTSideRatio.Location = new System.Drawing.Point(80, 96);
			this.EDTSideRatio.MaxLength = 2;
			this.EDTSideRatio.Name = "EDTSideRatio";
			this.EDTSideRatio.Size = new System.Drawing.Size(56, 20);
			this.EDTSideRatio.TabIndex = 26;
			this.EDTSideRatio.Text = "25";
			this.label6.Location = new System.Drawing.Point(344, 72);
			this.label6.Name = "label6";
			this.label6.Size = new System.Drawing.Size(144, 16);
			this.label6.TabIndex = 25;
			this.label6.Text = "Maximal Angle Difference : ";
			this.label5.Location = new System.Drawing.Point(176, 72);
			this.label5.Name = "label5";
			this.label5.Size = new System.Drawing.Size(136, 16);
			this.label5.TabIndex = 24;
			this.label5.Text = "Maximal Distance Ratio : ";
			this.label4.Location = new System.Drawing.Point(8, 72);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(144, 16);
			this.label4.TabIndex = 23;
			this.label4.Text = "Minimal Side Length Ratio :";
			this.EDTEnlargePercent.Location = new System.Drawing.Point(416, 32);
			this.EDTEnlargePercent.MaxLength = 2;
			this.EDTEnlargePercent.Name = "EDTEnlargePercent";
			this.EDTEnlargePercent.Size = new System.Drawing.Size(56, 20);
			this.EDTEnlargePercent.TabIndex = 22;
			this.EDTEnlargePercent.Text = "10";
			this.EDTBarNumber.Location = new System.Drawing.Point(248, 32);
			this.EDTBarNumber.MaxLength = 2;
			this.EDTBarNumber.Name = "EDTBarNumber";
			this.EDTBarNumber.Size = new System.Drawing.Size(56, 20);
			this.EDTBarNumber.TabIndex = 21;
			this.EDTBarNumber.Text = "5";
			this.EDTMatrixSize.Location = new System.Drawing.Point(80, 32);
			this.EDTMatrixSize.MaxLength = 2;
			this.EDTMatrixSize.Name = "EDTMatrixSize";
			this.EDTMatrixSize.Size = new System.Drawing.Size(56, 20);
			this.EDTMatrixSize.TabIndex = 20;
			this.EDTMatrixSize.Text = "3";
			this.label3.Location = new System.Drawing.Point(344, 8);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(100, 16);
			this.label3.TabIndex = 19;
			this.label3.Text = "Enlarge Percent : ";
			this.label2.Location = new System.Drawing.Point(176, 8);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(120, 16);
			this.label2.TabIndex = 18;
			this.label2.Text = "Minimal Bar Number : ";
			this.label1.Location = new System.Drawing.Point(8, 8);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(112, 16);
			this.label1.TabIndex = 17;
			this.label1.Text = "Dilation Matrix Size:";
			this.AcceptButton = this.BTNOK;
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.CancelButton = this.BTNCancel;
			this.ClientSize = new System.Drawing.Size(482, 239);
			this.Controls.AddRange(new System.Windows.Forms.Control[] {this.BTNCancel, this.BTNOK, this.label12, this.label11, this.groupBox1, this.EDTAngleDiff, this.EDTDistanceratio, this.EDTSideRatio, this.label6, this.label5, this.label4, this.EDTEnlargePercent, this.EDTBarNumber, this.EDTMatrixSize, this.label3, this.label2, this.label1});
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "FormBarDetect";
			this.ShowInTaskbar = false;
			this.Text = "Barcode Position Detection Dialog";
			this.groupBox1.ResumeLayout(false);
			this.ResumeLayout(false);
			this.BTNOK.Click += new System.EventHandler(this.BTNOK_Click);
		}
		#endregion

		/// <summary>
		/// Checks the boxes in a fixed order. The first failure shows a message, focuses that box
		/// and returns, leaving the dialog open.
		/// </summary>
		private void BTNOK_Click(object sender, System.EventArgs e)
		{
			try
			{
				// Base-10 parsing accepts a leading minus sign, hence the explicit negative check.
				// The thrown exception only routes into the same catch that handles text the parse
				// rejects.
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
			// When all four coordinates are zero, the ordering checks are skipped. Otherwise left
			// must be below right and top below bottom, so Left 0, Right 0, Top 0, Bottom 5 fails
			// the first test because 0 >= 0.
			if (rLeft != 0 || rRight != 0 || rBottom != 0 || rTop != 0)
			{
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
}
			try
			{
				// A value outside the short range also lands in the catch.
				DilationSize = Convert.ToInt16(EDTMatrixSize.Text, 10);
				if (DilationSize < 0)
				{
					throw new ArgumentNullException();
				}
			}
			catch
			{
				MessageBox.Show("Please enter only numeric value in range (0..99) to the Matrix Size Edit Box.", "Barcode Sample", MessageBoxButtons.OK);
				EDTMatrixSize.Focus();
				return;
			}
			try
			{
				MinBarNum = Convert.ToInt16(EDTBarNumber.Text, 10);
				if (MinBarNum < 1)
				{
					throw new ArgumentNullException();
				}
			}
			catch
			{
				MessageBox.Show("Please enter only numeric value in range (1..99) to the Bar Number Edit Box.", "Barcode Sample", MessageBoxButtons.OK);
				EDTBarNumber.Focus();
				return;
			}
			try
			{
				EnlargePercent = Convert.ToInt16(EDTEnlargePercent.Text, 10);
				if (EnlargePercent < 0)
				{
					throw new ArgumentNullException();
				}
			}
			catch
			{
				MessageBox.Show("Please enter only numeric value in range (0..99) to the Enlarge Percent Edit Box.", "Barcode Sample", MessageBoxButtons.OK);
				EDTEnlargePercent.Focus();
				return;
			}
			try
			{
				// The Int16 result widens to double. Values 0 to 9 are rejected here along with
				// unparsable text.
				MinSideRatio = Convert.ToInt16(EDTSideRatio.Text, 10);
				if (MinSideRatio < 10)
				{
					throw new ArgumentNullException();
				}
			}
			catch
			{
				MessageBox.Show("Please enter only numeric value in range (10..99) to the Side Ratio Edit Box.", "Barcode Sample", MessageBoxButtons.OK);
				EDTSideRatio.Focus();
				return;
			}
			try
			{
				MaxDistanceRatio = Convert.ToInt16(EDTDistanceratio.Text, 10);
				if (MaxDistanceRatio < 10)
				{
					throw new ArgumentNullException();
				}
			}
			catch
			{
				MessageBox.Show("Please enter only numeric value in range (10..99) to the Distance Ratio Edit Box.", "Barcode Sample", MessageBoxButtons.OK);
				EDTDistanceratio.Focus();
				return;
			}
			try
			{
				MaxAngleDiff = Convert.ToInt16(EDTAngleDiff.Text, 10);
				if (MaxAngleDiff < 0)
				{
					throw new ArgumentNullException();
				}
			}
			catch
			{
				MessageBox.Show("Please enter only numeric value in range (0..99) to the Angle Difference Edit Box.", "Barcode Sample", MessageBoxButtons.OK);
				EDTAngleDiff.Focus();
				return;
			}
			DialogResult = DialogResult.OK;
			Close();
		}
	}
}
