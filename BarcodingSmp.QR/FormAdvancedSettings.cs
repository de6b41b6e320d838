/*
 * Shows a fixed dialog for QR output settings: pixel size and quiet zone size from lists of 1 to
 * 20, and error correction level from a list of 0 to 3. A caller sets the three properties, which
 * store the choice and show it in the lists, then calls ShowDialog and reads the properties back
 * when it returns OK. OK copies the selected list indexes into the backing fields, while Cancel
 * leaves those fields unchanged.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

namespace BarcodingSmp
{
    /// <summary>
    /// Summary description for FormAdvancedSettings.
    /// </summary>
    public class FormAdvancedSettings : Form
    {
		private System.Windows.Forms.Button ButtonCancel;
		private System.Windows.Forms.Button ButtonOK;
		private System.Windows.Forms.GroupBox groupBox5;
		private System.Windows.Forms.GroupBox groupBox6;
		private System.Windows.Forms.ComboBox IDC_COMBO_ERRORCORRECTIONLEVEL;
		private System.Windows.Forms.ComboBox IDC_COMBO_QUIETZONESIZE;
		private System.Windows.Forms.ComboBox IDC_COMBO_PIXELSIZE;
		private System.Windows.Forms.Label label4;
		private System.Windows.Forms.Label label3;
		private System.Windows.Forms.Label label2;
        private int iPixelSize;
        private int iQuietZoneSize;
        private int iErrorCorrectionLevel;

        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.Container components = null;

        public FormAdvancedSettings()
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();
            iPixelSize=8;
			iQuietZoneSize=8;
			iErrorCorrectionLevel=2;

			// The size lists start at "1" on index 0, so index = value - 1. The error correction
			// list starts at "0", so its index equals the value.
			IDC_COMBO_PIXELSIZE.SelectedIndex=iPixelSize-1;
			IDC_COMBO_QUIETZONESIZE.SelectedIndex=iQuietZoneSize-1;
			IDC_COMBO_ERRORCORRECTIONLEVEL.SelectedIndex=iErrorCorrectionLevel;
        }

		/// <summary>
		/// The list's index is stored: the setter shows the value in the list, and the getter adds
		/// 1, turning index 7 back into the listed 8.
		/// </summary>
		public int PixelSize
		{
			// Only values 1 to 20 map to an item. A value of 21 gives index 20, past the last
			// item, which ComboBox rejects with ArgumentOutOfRangeException. A value of 0 gives
			// index -1, which clears the selection.
			set {iPixelSize=value-1; IDC_COMBO_PIXELSIZE.SelectedIndex=iPixelSize;}
			get {return (iPixelSize+1);}
		}

		/// <summary>
		/// Same index-to-value rule as PixelSize.
		/// </summary>
		public int QuietZoneSize
		{
			set {iQuietZoneSize=value-1; IDC_COMBO_QUIETZONESIZE.SelectedIndex=iQuietZoneSize;}
			get {return (iQuietZoneSize+1);}
		}
		public int ErrorCorrectionLevel
		{
			// Only levels 0 to 3 match an item, and any value above 3 throws as in PixelSize.
			set {iErrorCorrectionLevel=value; IDC_COMBO_ERRORCORRECTIONLEVEL.SelectedIndex=value;}
			// The stored index equals the level, since its list starts at 0.
			get {return (iErrorCorrectionLevel);}
		}



        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            // Child components are released only on an explicit Dispose, not during finalization.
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
			// 
			// ButtonCancel
			// 
			this.ButtonCancel = new System.Windows.Forms.Button();
			
			// 
			// ButtonOK
			// 
			this.ButtonOK = new System.Windows.Forms.Button();
			
			// 
			// groupBox5
			// 
			this.groupBox5 = new System.Windows.Forms.GroupBox();
			
			// 
			// groupBox6
			// 
			this.groupBox6 = new System.Windows.Forms.GroupBox();
			
			// 
			// IDC_COMBO_ERRORCORRECTIONLEVEL
			// 
			this.IDC_COMBO_ERRORCORRECTIONLEVEL = new System.Windows.Forms.ComboBox();
			this.IDC_COMBO_ERRORCORRECTIONLEVEL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.IDC_COMBO_ERRORCORRECTIONLEVEL.FormattingEnabled = true;
			this.IDC_COMBO_ERRORCORRECTIONLEVEL.Items.AddRange(new object[] {
			"0",
			"1",
			"2",
			"3"});
			
			// 
			// IDC_COMBO_QUIETZONESIZE
			// 
			this.IDC_COMBO_QUIETZONESIZE = new System.Windows.Forms.ComboBox();
			this.IDC_COMBO_QUIETZONESIZE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.IDC_COMBO_QUIETZONESIZE.FormattingEnabled = true;
			this.IDC_COMBO_QUIETZONESIZE.Items.AddRange(new object[] {
			"1",
			"2",
			"3",
			"4",
			"5",
			"6",
			"7",
			"8",
			"9",
			"10",
			"11",
			"12",
			"13",
			"14",
			"15",
			"16",
			"17",
			"18",
			"19",
			"20"});
			
			// 
			// IDC_COMBO_PIXELSIZE
			// 
			this.IDC_COMBO_PIXELSIZE = new System.Windows.Forms.ComboBox();
			this.IDC_COMBO_PIXELSIZE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.IDC_COMBO_PIXELSIZE.FormattingEnabled = true;
			this.IDC_COMBO_PIXELSIZE.Items.AddRange(new object[] {
			"1",
			"2",
			"3",
			"4",
			"5",
			"6",
			"7",
			"8",
			"9",
			"10",
			"11",
			"12",
			"13",
			"14",
			"15",
			"16",
			"17",
			"18",
			"19",
			"20"});
			
			// 
			// label4
			// 
			this.label4 = new System.Windows.Forms.Label();
			this.label4.AutoSize = true;
			
			// 
			// label3
			// 
			this.label3 = new System.Windows.Forms.Label();
			this.label3.AutoSize = true;
			
			// 
			// label2
			// 
			this.label2 = new System.Windows.Forms.Label();
			this.label2.AutoSize = true;
			
			this.SuspendLayout();
			// 
			// ButtonCancel
			// 
			this.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.ButtonCancel.Location = new System.Drawing.Point(258, 180);
			this.ButtonCancel.Name = "ButtonCancel";
			this.ButtonCancel.Size = new System.Drawing.Size(72, 24);
			this.ButtonCancel.TabIndex = 5;
			this.ButtonCancel.Text = "&Cancel";
			this.ButtonCancel.Click += new System.EventHandler(this.ButtonCancel_Click);
			// 
			// ButtonOK
			// 
			this.ButtonOK.Location = new System.Drawing.Point(179, 180);
			this.ButtonOK.Name = "ButtonOK";
			this.ButtonOK.Size = new System.Drawing.Size(72, 24);
			this.ButtonOK.TabIndex = 4;
			this.ButtonOK.Text = "&OK";
			this.ButtonOK.Click += new System.EventHandler(this.ButtonOK_Click);
			// 
			// groupBox5
			// 
			this.groupBox5.Controls.Add(this.groupBox6);
			this.groupBox5.Location = new System.Drawing.Point(11, 16);
			this.groupBox5.Name = "groupBox5";
			this.groupBox5.Size = new System.Drawing.Size(322, 145);
			this.groupBox5.TabIndex = 6;
			this.groupBox5.TabStop = false;
			this.groupBox5.Text = "Advanced QR Settings";
			// 
			// groupBox6
			// 
			this.groupBox6.Controls.Add(this.IDC_COMBO_ERRORCORRECTIONLEVEL);
			this.groupBox6.Controls.Add(this.IDC_COMBO_QUIETZONESIZE);
			this.groupBox6.Controls.Add(this.IDC_COMBO_PIXELSIZE);
			this.groupBox6.Controls.Add(this.label4);
			this.groupBox6.Controls.Add(this.label3);
			this.groupBox6.Controls.Add(this.label2);
			this.groupBox6.Location = new System.Drawing.Point(15, 20);
			this.groupBox6.Name = "groupBox6";
			this.groupBox6.Size = new System.Drawing.Size(300, 121);
			this.groupBox6.TabIndex = 1;
			this.groupBox6.TabStop = false;
			this.groupBox6.Text = "Advanced Settings";
			// 
			// IDC_COMBO_ERRORCORRECTIONLEVEL
			// 
			this.IDC_COMBO_ERRORCORRECTIONLEVEL.Location = new System.Drawing.Point(145, 84);
			this.IDC_COMBO_ERRORCORRECTIONLEVEL.Name = "IDC_COMBO_ERRORCORRECTIONLEVEL";
			this.IDC_COMBO_ERRORCORRECTIONLEVEL.Size = new System.Drawing.Size(130, 21);
			this.IDC_COMBO_ERRORCORRECTIONLEVEL.TabIndex = 9;
			// 
			// IDC_COMBO_QUIETZONESIZE
			// 
			this.IDC_COMBO_QUIETZONESIZE.Location = new System.Drawing.Point(145, 52);
			this.IDC_COMBO_QUIETZONESIZE.Name = "IDC_COMBO_QUIETZONESIZE";
			this.IDC_COMBO_QUIETZONESIZE.Size = new System.Drawing.Size(130, 21);
			this.IDC_COMBO_QUIETZONESIZE.TabIndex = 8;
			// 
			// IDC_COMBO_PIXELSIZE
			// 
			this.IDC_COMBO_PIXELSIZE.Location = new System.Drawing.Point(145, 20);
			this.IDC_COMBO_PIXELSIZE.Name = "IDC_COMBO_PIXELSIZE";
			this.IDC_COMBO_PIXELSIZE.Size = new System.Drawing.Size(130, 21);
			this.IDC_COMBO_PIXELSIZE.TabIndex = 7;
			// 
			// label4
			// 
			this.label4.Location = new System.Drawing.Point(29, 87);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(108, 13);
			this.label4.TabIndex = 6;
			this.label4.Text = "Error Correction Level:";
			// 
			// label3
			// 
			this.label3.Location = new System.Drawing.Point(53, 55);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(84, 13);
			this.label3.TabIndex = 5;
			this.label3.Text = "Quiet Zone Size:";
			// 
			// label2
			// 
			this.label2.Location = new System.Drawing.Point(67, 23);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(70, 13);
			this.label2.TabIndex = 4;
			this.label2.Text = "Pixel Size:";
			// 
			// FormAdvancedSettings
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(347, 217);
			this.Controls.Add(this.ButtonCancel);
			this.Controls.Add(this.ButtonOK);
			this.Controls.Add(this.groupBox5);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "FormAdvancedSettings";
			this.Text = "QR Settings";
			this.groupBox5.ResumeLayout(false);
			this.groupBox6.ResumeLayout(false);
			this.groupBox6.PerformLayout();
			this.ResumeLayout(false);
		}
        #endregion

        private void ButtonOK_Click(object sender, System.EventArgs e)
        {
			// Indexes, not listed values, are stored here; the properties convert them.
			iPixelSize=IDC_COMBO_PIXELSIZE.SelectedIndex;
			iQuietZoneSize=IDC_COMBO_QUIETZONESIZE.SelectedIndex;
			iErrorCorrectionLevel=IDC_COMBO_ERRORCORRECTIONLEVEL.SelectedIndex;
			// DialogResult is set before Close, so ShowDialog returns OK to the caller.
			this.DialogResult = DialogResult.OK;
            this.Close();			

        }

        private void ButtonCancel_Click(object sender, System.EventArgs e)
        {
            // The fields keep their earlier values, so the properties still return the last
            // setting even though the lists may show the user's unsaved picks.
            this.DialogResult = DialogResult.Cancel;
            this.Close();			
        }
    }
}
