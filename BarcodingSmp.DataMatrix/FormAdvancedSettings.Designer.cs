namespace BarcodingSmp
{
    using System;
    using System.ComponentModel;
    using System.Windows.Forms;

    /// <summary>
    /// Class that builds a form for advanced barcode settings.
    /// </summary>
    public class FormAdvancedSettings : Form
    {
        #region Variable Decelaration

        /// <summary> 
        /// Pixel Size
        /// </summary>
        public int PixelSize;

        /// <summary>
        /// Size of QuietZone
        /// </summary>
        public int QuietZoneSize;

        /// <summary>
        /// DataMatrix Structured Append : Index of DataMatrix
        /// </summary>
        public int DMIndex;

        /// <summary>
        /// DataMatrix Structured Append : Total number of linked DataMatrices
        /// </summary>
        public int DMTotalNum;

        /// <summary>
        /// DataMatrix Structured Append : File ID
        /// </summary>
        public long FileID;
        
        /// <summary>
        /// group box control
        /// </summary>
        private GroupBox groupBox1;

        /// <summary>
        /// text box control
        /// </summary>
        private TextBox IDC_QUIETZONE;
    
        /// <summary>
        /// text box control
        /// </summary>
        private TextBox IDC_PIXELSIZE;
    
        /// <summary>
        /// label control
        /// </summary>
        private Label label2;

        /// <summary>
        /// label control
        /// </summary>
        private Label label1;

        /// <summary>
        /// group box control
        /// </summary>
        private GroupBox groupBox2;
    
        /// <summary>
        /// label control
        /// </summary>
        private Label ID_STR4;
    
        /// <summary>
        /// label control
        /// </summary>
        private Label ID_STR3;
    
         /// <summary>
        /// label control
        /// </summary>
        private Label ID_STR2;
    
        /// <summary>
        /// label control
        /// </summary>
        private Label ID_STR1;
    
        /// <summary>
        /// text box control
        /// </summary>
        private TextBox IDC_FILEID;
    
        /// <summary>
        /// text box control
        /// </summary>
        private TextBox IDC_DMTOTALNUM;
   
        /// <summary>
        /// text box control
        /// </summary>
        private TextBox IDC_DMINDEX;
   
        /// <summary>
        /// check box control
        /// </summary>
        private CheckBox IDC_ENABLELINKAGE;
    
        /// <summary>
        /// label control
        /// </summary>
        private Label label4;

        /// <summary>
        /// label control
        /// </summary>
        private Label label3;
    
        /// <summary>
        /// button control
        /// </summary>
        private Button IDC_CANCEL;

        /// <summary>
        /// button control
        /// </summary>
        private Button IDC_OK;

        /// <summary>
        /// Required designer variable.
        /// </summary>
        private IContainer components;

        #endregion

        #region FormAdvancedSettings

        /// <summary>
        /// constructor
        /// </summary>
        public FormAdvancedSettings()
        {
            this.InitializeComponent();
        }
        
        #endregion

        #region Dispose Function

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing"></param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
       
        #endregion

        #region Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.IDC_QUIETZONE = new System.Windows.Forms.TextBox();
            this.IDC_PIXELSIZE = new System.Windows.Forms.TextBox();
            this.label2 = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.ID_STR4 = new System.Windows.Forms.Label();
            this.ID_STR3 = new System.Windows.Forms.Label();
            this.ID_STR2 = new System.Windows.Forms.Label();
            this.ID_STR1 = new System.Windows.Forms.Label();
            this.IDC_FILEID = new System.Windows.Forms.TextBox();
            this.IDC_DMTOTALNUM = new System.Windows.Forms.TextBox();
            this.IDC_DMINDEX = new System.Windows.Forms.TextBox();
            this.IDC_ENABLELINKAGE = new System.Windows.Forms.CheckBox();
            this.label4 = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.IDC_CANCEL = new System.Windows.Forms.Button();
            this.IDC_OK = new System.Windows.Forms.Button();
            this.groupBox1.SuspendLayout();
            this.groupBox2.SuspendLayout();
            this.SuspendLayout();
            //
            // groupBox1
            //
            this.groupBox1.Controls.Add(this.IDC_QUIETZONE);
            this.groupBox1.Controls.Add(this.IDC_PIXELSIZE);
            this.groupBox1.Controls.Add(this.label2);
            this.groupBox1.Controls.Add(this.label1);
            this.groupBox1.Location = new System.Drawing.Point(12, 12);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(240, 114);
            this.groupBox1.TabIndex = 4;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "Sizes";
            //
            // IDC_QUIETZONE
            //
            this.IDC_QUIETZONE.Location = new System.Drawing.Point(155, 55);
            this.IDC_QUIETZONE.Name = "IDC_QUIETZONE";
            this.IDC_QUIETZONE.Size = new System.Drawing.Size(72, 20);
            this.IDC_QUIETZONE.TabIndex = 3;
            //
            // IDC_PIXELSIZE
            //
            this.IDC_PIXELSIZE.Location = new System.Drawing.Point(155, 23);
            this.IDC_PIXELSIZE.Name = "IDC_PIXELSIZE";
            this.IDC_PIXELSIZE.Size = new System.Drawing.Size(72, 20);
            this.IDC_PIXELSIZE.TabIndex = 2;
            //
            // label2
            //
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(8, 58);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(129, 13);
            this.label2.TabIndex = 1;
            this.label2.Text = "Logical Quiet Zone Size  :";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            //
            // label1
            //
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(49, 24);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(88, 13);
            this.label1.TabIndex = 0;
            this.label1.Text = "Cell Size (pixels) :";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            //
            // groupBox2
            //
            this.groupBox2.Controls.Add(this.ID_STR4);
            this.groupBox2.Controls.Add(this.ID_STR3);
            this.groupBox2.Controls.Add(this.ID_STR2);
            this.groupBox2.Controls.Add(this.ID_STR1);
            this.groupBox2.Controls.Add(this.IDC_FILEID);
            this.groupBox2.Controls.Add(this.IDC_DMTOTALNUM);
            this.groupBox2.Controls.Add(this.IDC_DMINDEX);
            this.groupBox2.Controls.Add(this.IDC_ENABLELINKAGE);
            this.groupBox2.Controls.Add(this.label4);
            this.groupBox2.Controls.Add(this.label3);
            this.groupBox2.Location = new System.Drawing.Point(15, 143);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(237, 240);
            this.groupBox2.TabIndex = 5;
            this.groupBox2.TabStop = false;
            this.groupBox2.Text = "Data Matrix Structured Append";
            //
            // ID_STR4
            //
            this.ID_STR4.AutoSize = true;
            this.ID_STR4.Enabled = false;
            this.ID_STR4.Location = new System.Drawing.Point(16, 208);
            this.ID_STR4.Name = "ID_STR4";
            this.ID_STR4.Size = new System.Drawing.Size(127, 13);
            this.ID_STR4.TabIndex = 9;
            this.ID_STR4.Text = "Chain (File) ID (0-64515) :";
            this.ID_STR4.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            //
            // ID_STR3
            //
            this.ID_STR3.AutoSize = true;
            this.ID_STR3.Enabled = false;
            this.ID_STR3.Location = new System.Drawing.Point(60, 177);
            this.ID_STR3.Name = "ID_STR3";
            this.ID_STR3.Size = new System.Drawing.Size(83, 13);
            this.ID_STR3.TabIndex = 8;
            this.ID_STR3.Text = "Matrices (2-16) :";
            this.ID_STR3.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            //
            // ID_STR2
            //
            this.ID_STR2.AutoSize = true;
            this.ID_STR2.Enabled = false;
            this.ID_STR2.Location = new System.Drawing.Point(18, 158);
            this.ID_STR2.Name = "ID_STR2";
            this.ID_STR2.Size = new System.Drawing.Size(118, 13);
            this.ID_STR2.TabIndex = 7;
            this.ID_STR2.Text = "Total Number of Linked";
            this.ID_STR2.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            //
            // ID_STR1
            //
            this.ID_STR1.AutoSize = true;
            this.ID_STR1.Enabled = false;
            this.ID_STR1.Location = new System.Drawing.Point(16, 125);
            this.ID_STR1.Name = "ID_STR1";
            this.ID_STR1.Size = new System.Drawing.Size(126, 13);
            this.ID_STR1.TabIndex = 6;
            this.ID_STR1.Text = "Data Matrix Index (1-16) :";
            this.ID_STR1.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            //
            // IDC_FILEID
            //
            this.IDC_FILEID.Enabled = false;
            this.IDC_FILEID.Location = new System.Drawing.Point(152, 205);
            this.IDC_FILEID.Name = "IDC_FILEID";
            this.IDC_FILEID.Size = new System.Drawing.Size(72, 20);
            this.IDC_FILEID.TabIndex = 5;
            //
            // IDC_DMTOTALNUM
            //
            this.IDC_DMTOTALNUM.Enabled = false;
            this.IDC_DMTOTALNUM.Location = new System.Drawing.Point(152, 167);
            this.IDC_DMTOTALNUM.Name = "IDC_DMTOTALNUM";
            this.IDC_DMTOTALNUM.Size = new System.Drawing.Size(72, 20);
            this.IDC_DMTOTALNUM.TabIndex = 4;
            //
            // IDC_DMINDEX
            //
            this.IDC_DMINDEX.Enabled = false;
            this.IDC_DMINDEX.Location = new System.Drawing.Point(152, 122);
            this.IDC_DMINDEX.Name = "IDC_DMINDEX";
            this.IDC_DMINDEX.Size = new System.Drawing.Size(72, 20);
            this.IDC_DMINDEX.TabIndex = 3;
            //
            // IDC_ENABLELINKAGE
            //
            this.IDC_ENABLELINKAGE.AutoSize = true;
            this.IDC_ENABLELINKAGE.Location = new System.Drawing.Point(23, 84);
            this.IDC_ENABLELINKAGE.Name = "IDC_ENABLELINKAGE";
            this.IDC_ENABLELINKAGE.Size = new System.Drawing.Size(158, 17);
            this.IDC_ENABLELINKAGE.TabIndex = 2;
            this.IDC_ENABLELINKAGE.Text = "Add Structured Append Info";
            this.IDC_ENABLELINKAGE.UseVisualStyleBackColor = true;
            this.IDC_ENABLELINKAGE.CheckedChanged += new System.EventHandler(this.IDC_ENABLELINKAGE_CheckedChanged);
            //
            // label4
            //
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(19, 52);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(155, 13);
            this.label4.TabIndex = 1;
            this.label4.Text = "matrices logically to each other.";
            //
            // label3
            //
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(18, 32);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(180, 13);
            this.label3.TabIndex = 0;
            this.label3.Text = "This feature can be used to link data";
            //
            // IDC_CANCEL
            //
            this.IDC_CANCEL.Location = new System.Drawing.Point(165, 398);
            this.IDC_CANCEL.Name = "IDC_CANCEL";
            this.IDC_CANCEL.Size = new System.Drawing.Size(87, 28);
            this.IDC_CANCEL.TabIndex = 6;
            this.IDC_CANCEL.Text = "Cancel";
            this.IDC_CANCEL.UseVisualStyleBackColor = true;
            this.IDC_CANCEL.Click += new System.EventHandler(this.IDC_CANCEL_Click);
            //
            // IDC_OK
            //
            this.IDC_OK.Location = new System.Drawing.Point(70, 398);
            this.IDC_OK.Name = "IDC_OK";
            this.IDC_OK.Size = new System.Drawing.Size(87, 28);
            this.IDC_OK.TabIndex = 7;
            this.IDC_OK.Text = "OK";
            this.IDC_OK.UseVisualStyleBackColor = true;
            this.IDC_OK.Click += new System.EventHandler(this.IDC_OK_Click);
            //
            // FormAdvancedSettings
            //
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(266, 442);
            this.Controls.Add(this.IDC_OK);
            this.Controls.Add(this.IDC_CANCEL);
            this.Controls.Add(this.groupBox2);
            this.Controls.Add(this.groupBox1);
            this.Name = "FormAdvancedSettings";
            this.Text = "Advanced Settings";
            this.Load += new System.EventHandler(this.FormAdvancedSettings_Load);
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            this.groupBox2.ResumeLayout(false);
            this.groupBox2.PerformLayout();
            this.ResumeLayout(false);

        }        

        #endregion

        #region form load function

        /// <summary>
        /// Load values to controls when page is loaded.
        /// </summary>
        /// <param name="sender">object that raised the event.</param>
        /// <param name="e">An event argument that contains data related to this event.</param>
        private void FormAdvancedSettings_Load(object sender, System.EventArgs e)
        {
            IDC_PIXELSIZE.Text = Convert.ToString(PixelSize);
            IDC_QUIETZONE.Text = Convert.ToString(QuietZoneSize);
            IDC_DMINDEX.Text = Convert.ToString(DMIndex);
            IDC_DMTOTALNUM.Text = Convert.ToString(DMTotalNum);
            IDC_FILEID.Text = Convert.ToString(FileID);
            IDC_ENABLELINKAGE.Checked = ((DMIndex == 0 && DMTotalNum == 0 && FileID == 0) ? false : true);
        }

        #endregion

        #region Changed check function

        /// <summary>
        /// checked event handler of IDC_ENABLELINKAGE.
        /// </summary>
        /// <param name="sender">object that raised the event.</param>
        /// <param name="e">An event argument that contains data related to this event.</param>
        private void IDC_ENABLELINKAGE_CheckedChanged(object sender, System.EventArgs e)
        {
            IDC_DMINDEX.Enabled = IDC_ENABLELINKAGE.Checked;
            ID_STR1.Enabled = IDC_ENABLELINKAGE.Checked;
            IDC_DMTOTALNUM.Enabled = IDC_ENABLELINKAGE.Checked;
            ID_STR2.Enabled = IDC_ENABLELINKAGE.Checked;
            IDC_FILEID.Enabled = IDC_ENABLELINKAGE.Checked;
            ID_STR3.Enabled = IDC_ENABLELINKAGE.Checked;
            ID_STR4.Enabled = IDC_ENABLELINKAGE.Checked;
        }
      
        #endregion

        #region Click function
        
        /// <summary>
        /// Event handler for IDCOK button.
        /// </summary>
        /// <param name="sender">object that raised the event.</param>
        /// <param name="e">An event argument that contains data related to this event.</param>
        private void IDC_OK_Click(object sender, System.EventArgs e)
        {
            try
            {
                this.PixelSize = Convert.ToInt16(IDC_PIXELSIZE.Text, 10);
                if (this.PixelSize < 1 || this.PixelSize > 99)
                    throw new ArgumentNullException();
            }
            catch (Exception ex)
            {
                MessageBox.Show("Please enter only numeric value in range (1..99) to the Pixel Size Edit Box.", 
                    "Barcode Sample", MessageBoxButtons.OK);
                this.IDC_PIXELSIZE.Focus();
                return;
            }

            try
            {
                this.QuietZoneSize = Convert.ToInt16(IDC_QUIETZONE.Text, 10);
                if (this.QuietZoneSize < 1 || this.QuietZoneSize > 99)
                    throw new ArgumentNullException();
            }
            catch (Exception ex)
            {
                MessageBox.Show("Please enter only numeric value in range (1..99) to the Quiet Zone Edit Box.", 
                    "Barcode Sample", MessageBoxButtons.OK);
                this.IDC_QUIETZONE.Focus();
                return;
            }

            if (IDC_ENABLELINKAGE.Checked)
            {
                try
                {
                    this.DMIndex = Convert.ToInt16(IDC_DMINDEX.Text, 10);
                    if (this.DMIndex < 1 || this.DMIndex > 16)
                        throw new ArgumentNullException();
                }
                catch (Exception ex)
                {
                    MessageBox.Show("The Data Matrix Index edit box must contain a numeric value in range 1..16!", 
                        "Barcode DM Sample", MessageBoxButtons.OK);
                    this.IDC_DMINDEX.Focus();
                    return;
                }

                try
                {
                    this.DMTotalNum = Convert.ToInt16(IDC_DMTOTALNUM.Text, 10);
                    if (this.DMTotalNum < 2 || this.DMTotalNum > 16)
                        throw new ArgumentNullException();
                }
                catch (Exception ex)
                {
                    MessageBox.Show("The Total Number of Data Matrices edit box must contain a numeric value in range 2..16!", 
                        "Barcode DM Sample", MessageBoxButtons.OK);
                    this.IDC_DMTOTALNUM.Focus();
                    return;
                }

                if (this.DMIndex > this.DMTotalNum)
                {
                    MessageBox.Show("The Index of Data Matrix cannot be greater than the Total Number of Data Matrices", 
                        "Barcode DM Sample", MessageBoxButtons.OK);
                    this.IDC_DMINDEX.Focus();
                    return;
                }

                try
                {
                    this.FileID = Convert.ToInt64(IDC_FILEID.Text, 10);
                    if (this.FileID < 0 || this.FileID > 64515)
                        throw new ArgumentNullException();
                }
                catch (Exception ex)
                {
                    MessageBox.Show("The File ID edit box must contain a numeric value in range 0..64515!", 
                        "Barcode DM Sample", MessageBoxButtons.OK);
                    this.IDC_FILEID.Focus();
                    return;
                }
            }
            else
            {
                this.DMIndex = 0;
                this.DMTotalNum = 0;
                this.FileID = 0;
            }

            // end the dialog    
            this.Close();
            this.DialogResult= DialogResult.OK;
        }

        /// <summary>
        /// Event handler for IDC_CANCEL button.
        /// </summary>
        /// <param name="sender">object that raised the event.</param>
        /// <param name="e">An event argument that contains data related to this event.</param>
        private void IDC_CANCEL_Click(object sender, System.EventArgs e)
        {
            this.Close();
            this.DialogResult= DialogResult.Cancel;
        }
         
        #endregion
    }
}
