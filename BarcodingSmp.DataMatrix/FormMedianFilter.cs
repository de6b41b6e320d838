/*
 * Modal dialog that asks for a median filter matrix size. OK accepts only whole numbers 2 through
 * 9 from a one-character box that starts at "5", stores the number in SizeMatrix and closes with
 * DialogResult OK. Cancel closes with DialogResult Cancel.
 */
using System;
using System.Windows.Forms;

namespace BarcodingSmp
{
	/// <summary>
	/// Written from the Visual Basic programs' FormMedianFilter, for the C# programs.
	/// </summary>
	public class FormMedianFilter : System.Windows.Forms.Form
	{
		/// <summary>
		/// Read by the caller after the dialog closes; it has been checked to lie in 2..9 only when
		/// the result is OK.
		/// </summary>
		public int SizeMatrix;

		private System.Windows.Forms.TextBox SizeMatrix1;
		private System.Windows.Forms.Label label1;
		private System.Windows.Forms.Button ButtonCancel;
		private System.Windows.Forms.Button ButtonOK;
		private System.Windows.Forms.Label Label2;
		private System.ComponentModel.IContainer components = null;

		public FormMedianFilter()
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
			this.SizeMatrix1 = new System.Windows.Forms.TextBox();
			this.label1 = new System.Windows.Forms.Label();
			this.ButtonCancel = new System.Windows.Forms.Button();
			this.ButtonOK = new System.Windows.Forms.Button();
			this.Label2 = new System.Windows.Forms.Label();
			this.SuspendLayout();
			this.SizeMatrix1.Location = new System.Drawing.Point(172, 67);
			this.SizeMatrix1.MaxLength = 1;
			this.SizeMatrix1.Name = "SizeMatrix1";
			this.SizeMatrix1.Size = new System.Drawing.Size(68, 20);
			this.SizeMatrix1.TabIndex = 11;
			this.SizeMatrix1.Text = "5";
			this.label1.AutoSize = true;
			this.label1.Location = new System.Drawing.Point(12, 70);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(76, 13);
			this.label1.TabIndex = 10;
			this.label1.Text = "Size of Matrix :";
			this.ButtonCancel.Location = new System.Drawing.Point(138, 114);
			this.ButtonCancel.Name = "ButtonCancel";
			this.ButtonCancel.Size = new System.Drawing.Size(83, 28);
			this.ButtonCancel.TabIndex = 9;
			this.ButtonCancel.Text = "Cancel";
			this.ButtonCancel.UseVisualStyleBackColor = true;
			this.ButtonOK.Location = new System.Drawing.Point(26, 114);
			this.ButtonOK.Name = "ButtonOK";
			this.ButtonOK.Size = new System.Drawing.Size(83, 28);
			this.ButtonOK.TabIndex = 8;
			this.ButtonOK.Text = "OK";
			this.ButtonOK.UseVisualStyleBackColor = true;
			this.Label2.Location = new System.Drawing.Point(12, 13);
			this.Label2.Name = "Label2";
			this.Label2.Size = new System.Drawing.Size(236, 43);
			this.Label2.TabIndex = 12;
			this.Label2.Text = "You should use this filter to remove noise from a picture. Advise: The noise remo" + "val filter may damage the barcode.";
			this.AutoScaleDimensions = new System.Drawing.SizeF(6.0F, 13.0F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(252, 154);
			this.Controls.Add(this.Label2);
			this.Controls.Add(this.SizeMatrix1);
			this.Controls.Add(this.label1);
			this.Controls.Add(this.ButtonCancel);
			this.Controls.Add(this.ButtonOK);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "FormMedianFilter";
			this.ShowIcon = false;
			this.Text = "Median Filter";
			this.ResumeLayout(false);
			this.PerformLayout();
			this.ButtonOK.Click += new System.EventHandler(this.ButtonOK_Click);
			this.ButtonCancel.Click += new System.EventHandler(this.ButtonCancel_Click);
		}
		#endregion

		private void ButtonOK_Click(object sender, System.EventArgs e)
		{
			// Cleared first so text that fails to parse leaves 0.
			SizeMatrix = 0;
			try
			{
				SizeMatrix = Convert.ToInt32(SizeMatrix1.Text, 10);
				// The throw only routes an out-of-range number to the shared message, and
				// SizeMatrix keeps that number, so "1" stays 1.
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
			this.Close();
			this.DialogResult = DialogResult.OK;
		}

		private void ButtonCancel_Click(object sender, System.EventArgs e)
		{
			this.Close();
			this.DialogResult = DialogResult.Cancel;
		}
	}
}
