/*
 * Dialog that edits six linear barcode parameters held in public fields. The caller sets the
 * fields before ShowDialog. The Load handler copies them into the boxes, and the OK handler parses
 * the boxes back into the same fields, so after an OK result the fields hold the accepted values.
 * Each numeric entry must parse as a base-10 Int16 from 1 to 99. The first entry that fails keeps
 * the dialog open with its box focused.
 */
using System;
using System.Windows.Forms;

namespace BarcodingSmp
{
	/// <summary>
	/// The bar and space widths, ratio, frame, opacity and text of a linear barcode. Written from the Visual Basic linear barcode program's FormAdvancedSettings.
	/// </summary>
	public class FormAdvancedSettings : System.Windows.Forms.Form
	{
		/// <summary>Thickness of the thinnest bar.</summary>
		public short BarWidth;
		/// <summary>
		/// Empty frame size in pixels, shown under the frame size label; 1 to 99 once accepted.
		/// </summary>
		public short EmptySize;
		/// <summary>
		/// Width of the thinnest space in pixels; 1 to 99 once accepted.
		/// </summary>
		public short SpaceWidth;
		/// <summary>
		/// Entered under the neighboring level distance label, in pixels; 1 to 99 once accepted.
		/// </summary>
		public short Ratio;
		/// <summary>Background opacity.</summary>
		public bool bOpacity;
		/// <summary>Show the data string.</summary>
		public bool bShowText;

		private System.Windows.Forms.Label label1;
		private System.Windows.Forms.Label label2;
		private System.Windows.Forms.Label label3;
		private System.Windows.Forms.Label label4;
		private System.Windows.Forms.Button IDC_CANCEL;
		private System.Windows.Forms.Button IDC_OK;
		private System.Windows.Forms.CheckBox IDC_OPACITY;
		private System.Windows.Forms.CheckBox IDC_SHOWTEXT;
		private System.Windows.Forms.TextBox IDC_BARWIDTH;
		private System.Windows.Forms.TextBox IDC_SPACEWIDTH;
		private System.Windows.Forms.TextBox IDC_RATIO;
		private System.Windows.Forms.TextBox IDC_EMPTYSIZE;
		private System.ComponentModel.IContainer components = null;

		public FormAdvancedSettings()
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
			this.label1 = new System.Windows.Forms.Label();
			this.label2 = new System.Windows.Forms.Label();
			this.label3 = new System.Windows.Forms.Label();
			this.label4 = new System.Windows.Forms.Label();
			this.IDC_CANCEL = new System.Windows.Forms.Button();
			this.IDC_OK = new System.Windows.Forms.Button();
			this.IDC_OPACITY = new System.Windows.Forms.CheckBox();
			this.IDC_SHOWTEXT = new System.Windows.Forms.CheckBox();
			this.IDC_BARWIDTH = new System.Windows.Forms.TextBox();
			this.IDC_SPACEWIDTH = new System.Windows.Forms.TextBox();
			this.IDC_RATIO = new System.Windows.Forms.TextBox();
			this.IDC_EMPTYSIZE = new System.Windows.Forms.TextBox();
			this.SuspendLayout();
			this.label1.AutoSize = true;
			this.label1.Location = new System.Drawing.Point(49, 32);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(146, 13);
			this.label1.TabIndex = 3;
			this.label1.Text = "Width of thinnest bar (pixels) :";
			this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.label2.AutoSize = true;
			this.label2.Location = new System.Drawing.Point(35, 75);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(160, 13);
			this.label2.TabIndex = 4;
			this.label2.Text = "Width of thinnest space (pixels) :";
			this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.label3.AutoSize = true;
			this.label3.Location = new System.Drawing.Point(22, 123);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(173, 13);
			this.label3.TabIndex = 5;
			this.label3.Text = "Neighboring level distance (pixels) :";
			this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.label4.AutoSize = true;
			this.label4.Location = new System.Drawing.Point(68, 166);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(127, 13);
			this.label4.TabIndex = 6;
			this.label4.Text = "Empty frame size (pixels) :";
			this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.IDC_CANCEL.Location = new System.Drawing.Point(189, 248);
			this.IDC_CANCEL.Name = "IDC_CANCEL";
			this.IDC_CANCEL.Size = new System.Drawing.Size(87, 28);
			this.IDC_CANCEL.TabIndex = 7;
			this.IDC_CANCEL.Text = "Cancel";
			this.IDC_CANCEL.UseVisualStyleBackColor = true;
			this.IDC_OK.Location = new System.Drawing.Point(96, 248);
			this.IDC_OK.Name = "IDC_OK";
			this.IDC_OK.Size = new System.Drawing.Size(87, 28);
			this.IDC_OK.TabIndex = 8;
			this.IDC_OK.Text = "OK";
			this.IDC_OK.UseVisualStyleBackColor = true;
			this.IDC_OPACITY.AutoSize = true;
			this.IDC_OPACITY.Location = new System.Drawing.Point(25, 208);
			this.IDC_OPACITY.Name = "IDC_OPACITY";
			this.IDC_OPACITY.Size = new System.Drawing.Size(62, 17);
			this.IDC_OPACITY.TabIndex = 11;
			this.IDC_OPACITY.Text = "Opacity";
			this.IDC_OPACITY.UseVisualStyleBackColor = true;
			this.IDC_SHOWTEXT.AutoSize = true;
			this.IDC_SHOWTEXT.Location = new System.Drawing.Point(118, 208);
			this.IDC_SHOWTEXT.Name = "IDC_SHOWTEXT";
			this.IDC_SHOWTEXT.Size = new System.Drawing.Size(77, 17);
			this.IDC_SHOWTEXT.TabIndex = 12;
			this.IDC_SHOWTEXT.Text = "Show Text";
			this.IDC_SHOWTEXT.UseVisualStyleBackColor = true;
			this.IDC_BARWIDTH.Location = new System.Drawing.Point(201, 29);
			this.IDC_BARWIDTH.Name = "IDC_BARWIDTH";
			this.IDC_BARWIDTH.Size = new System.Drawing.Size(75, 20);
			this.IDC_BARWIDTH.TabIndex = 13;
			this.IDC_SPACEWIDTH.Location = new System.Drawing.Point(201, 75);
			this.IDC_SPACEWIDTH.Name = "IDC_SPACEWIDTH";
			this.IDC_SPACEWIDTH.Size = new System.Drawing.Size(75, 20);
			this.IDC_SPACEWIDTH.TabIndex = 14;
			this.IDC_RATIO.Location = new System.Drawing.Point(201, 121);
			this.IDC_RATIO.Name = "IDC_RATIO";
			this.IDC_RATIO.Size = new System.Drawing.Size(75, 20);
			this.IDC_RATIO.TabIndex = 15;
			this.IDC_EMPTYSIZE.Location = new System.Drawing.Point(201, 163);
			this.IDC_EMPTYSIZE.Name = "IDC_EMPTYSIZE";
			this.IDC_EMPTYSIZE.Size = new System.Drawing.Size(75, 20);
			this.IDC_EMPTYSIZE.TabIndex = 16;
			this.AutoScaleDimensions = new System.Drawing.SizeF(6.0F, 13.0F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(300, 302);
			this.Controls.Add(this.IDC_EMPTYSIZE);
			this.Controls.Add(this.IDC_RATIO);
			this.Controls.Add(this.IDC_SPACEWIDTH);
			this.Controls.Add(this.IDC_BARWIDTH);
			this.Controls.Add(this.IDC_SHOWTEXT);
			this.Controls.Add(this.IDC_OPACITY);
			this.Controls.Add(this.IDC_OK);
			this.Controls.Add(this.IDC_CANCEL);
			this.Controls.Add(this.label4);
			this.Controls.Add(this.label3);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.label1);
			this.Name = "FormAdvancedSettings";
			this.Text = "Advanced Settings for 1D Barcode";
			this.ResumeLayout(false);
			this.PerformLayout();
			this.IDC_OK.Click += new System.EventHandler(this.IDC_OK_Click);
			this.IDC_CANCEL.Click += new System.EventHandler(this.IDC_CANCEL_Click);
			this.Load += new System.EventHandler(this.FormAdvancedSettings_Load);
		}
		#endregion

		private void FormAdvancedSettings_Load(object sender, System.EventArgs e)
		{
			// The caller's field values become the starting contents of the check boxes and edit
			// boxes each time the dialog loads.
			IDC_OPACITY.Checked = bOpacity;
			IDC_SHOWTEXT.Checked = bShowText;
			IDC_BARWIDTH.Text = Convert.ToString(BarWidth);
			IDC_SPACEWIDTH.Text = Convert.ToString(SpaceWidth);
			IDC_EMPTYSIZE.Text = Convert.ToString(EmptySize);
			IDC_RATIO.Text = Convert.ToString(Ratio);
		}

		private void IDC_OK_Click(object sender, System.EventArgs e)
		{
			// The check boxes, and each value that passes, are written before later boxes are
			// checked. A failure on Ratio therefore still leaves bOpacity, bShowText, BarWidth,
			// EmptySize and SpaceWidth updated while the dialog stays open.
			bOpacity = IDC_OPACITY.Checked;
			bShowText = IDC_SHOWTEXT.Checked;
			try
			{
				// Convert throws for text that is not a number, for an empty box, or for a value
				// outside the Int16 range. An out-of-range value is thrown here on purpose, so
				// "0", "100" and "abc" all reach the same message.
				BarWidth = Convert.ToInt16(IDC_BARWIDTH.Text, 10);
				if (BarWidth < 1 || BarWidth > 99)
				{
					throw new ArgumentNullException();
				}
			}
			catch
			{
				MessageBox.Show("Please enter only numeric value in range (1..99) to the Bar Width Edit Box.", "Barcode Sample", MessageBoxButtons.OK);
				IDC_BARWIDTH.Focus();
				return;
			}
			try
			{
				EmptySize = Convert.ToInt16(IDC_EMPTYSIZE.Text, 10);
				if (EmptySize < 1 || EmptySize > 99)
				{
					throw new ArgumentNullException();
				}
			}
			catch
			{
				MessageBox.Show("Please enter only numeric value in range (1..99) to the Empty Frame Size Edit Box.", "Barcode Sample", MessageBoxButtons.OK);
				IDC_EMPTYSIZE.Focus();
				return;
			}
			try
			{
				SpaceWidth = Convert.ToInt16(IDC_SPACEWIDTH.Text, 10);
				if (SpaceWidth < 1 || SpaceWidth > 99)
				{
					throw new ArgumentNullException();
				}
			}
			catch
			{
				MessageBox.Show("Please enter only numeric value in range (1..99) to the Space Width Edit Box.", "Barcode Sample", MessageBoxButtons.OK);
				IDC_SPACEWIDTH.Focus();
				return;
			}
			try
			{
				Ratio = Convert.ToInt16(IDC_RATIO.Text, 10);
				if (Ratio < 1 || Ratio > 99)
				{
					throw new ArgumentNullException();
				}
			}
			catch
			{
				MessageBox.Show("Please enter only numeric value in range (1..99) to the Ratio Edit Box.", "Barcode Sample", MessageBoxButtons.OK);
				IDC_RATIO.Focus();
				return;
			}
			// Reached only when all four values lie in 1..99. The OK DialogResult is what the
			// caller tests before reading the fields.
			this.Close();
			this.DialogResult = DialogResult.OK;
		}

		private void IDC_CANCEL_Click(object sender, System.EventArgs e)
		{
			this.Close();
			this.DialogResult = DialogResult.Cancel;
		}
	}
}
