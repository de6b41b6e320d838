/*
 * The About box: a fixed dialog that shows an icon and some text labels, with one button that
 * closes it. It is shown modally from the main form's About command, and its result is ignored
 * there.
 */
using vjw = System.Windows.Forms;
using vjd = System.Drawing;
using vjc = System.ComponentModel;

namespace BarcodingSmp
{
	/// <summary>
	/// Summary description for AboutForm.
	/// </summary>
	public class About : vjw.Form
	{
		private vjw.Label label4;
		private vjw.Label label3;
		private vjw.Label label2;
		private vjw.Button close_button;
		private vjw.Label label1;
		private vjw.PictureBox pictureBox1;
		private vjw.Label label5;
		private vjw.GroupBox groupBox1;
		/// <summary>
		/// InitializeComponent never assigns this field, so it stays null and the null check in
		/// Dispose skips it.
		/// </summary>
		private vjc.IContainer components;

        /// <summary>
        /// All content comes from InitializeComponent, and the icon image is loaded from the form's
        /// resources.
        /// </summary>
        public About()
        {
            this.InitializeComponent();
        }

        protected override void Dispose(bool disposing)
        {
            // Components are released only on an explicit dispose. The field may be null when no
            // component was registered.
            if (disposing && this.components != null)
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            vjc.ComponentResourceManager resources
                = new vjc.ComponentResourceManager(typeof(About));
            this.label4 = new vjw.Label();
            this.label3 = new vjw.Label();
            this.label2 = new vjw.Label();
            this.close_button = new vjw.Button();
            this.label1 = new vjw.Label();
            this.pictureBox1 = new vjw.PictureBox();
            this.label5 = new vjw.Label();
            this.groupBox1 = new vjw.GroupBox();
            ((vjc.ISupportInitialize)(this.pictureBox1)).BeginInit();
            this.groupBox1.SuspendLayout();
            this.SuspendLayout();
            // 
            // label4
            // 
            this.label4.Location = new vjd.Point(48, 64);
            this.label4.Name = "label4";
            this.label4.Size = new vjd.Size(152, 16);
            this.label4.TabIndex = 2;
            this.label4.Text = "E-mail: sales@contoso.example";
            // 
            // label3
            // 
            this.label3.Location = new vjd.Point(11, 40);
            this.label3.Name = "label3";
            this.label3.Size = new vjd.Size(228, 16);
            this.label3.TabIndex = 1;
            this.label3.Text = "FAX: +1 (555) 010-0199";
            this.label3.TextAlign = vjd.ContentAlignment.MiddleCenter;
            // 
            // label2
            // 
            this.label2.Location = new vjd.Point(8, 16);
            this.label2.Name = "label2";
            this.label2.Size = new vjd.Size(231, 16);
            this.label2.TabIndex = 0;
            this.label2.Text = "Tel: +1 (555) 010-0100";
            this.label2.TextAlign = vjd.ContentAlignment.MiddleCenter;
            // 
            // close_button
            // 
            this.close_button.DialogResult = vjw.DialogResult.Cancel;
            this.close_button.Location = new vjd.Point(100, 200);
            this.close_button.Name = "close_button";
            this.close_button.Size = new vjd.Size(56, 24);
            this.close_button.TabIndex = 11;
            this.close_button.Text = "&OK";
            this.close_button.Click += new System.EventHandler(this.close_button_Click);
            // 
            // label1
            // 
            this.label1.Location = new vjd.Point(8, 51);
            this.label1.Name = "label1";
            this.label1.Size = new vjd.Size(240, 16);
            this.label1.TabIndex = 12;
            this.label1.Text = "Copyright ©  Contoso Imaging Ltd, 2011";
            this.label1.TextAlign = vjd.ContentAlignment.MiddleCenter;
            // 
            // pictureBox1
            // 
            this.pictureBox1.Image = (vjd.Image)(resources.GetObject("pictureBox1.Image"));
            this.pictureBox1.Location = new vjd.Point(116, 8);
            this.pictureBox1.Name = "pictureBox1";
            this.pictureBox1.Size = new vjd.Size(32, 32);
            this.pictureBox1.TabIndex = 14;
            this.pictureBox1.TabStop = false;
            // 
            // label5
            // 
            this.label5.Location = new vjd.Point(32, 88);
            this.label5.Name = "label5";
            this.label5.Size = new vjd.Size(176, 16);
            this.label5.TabIndex = 3;
            this.label5.Text = "Web site: http://www.contoso.example";
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.label5);
            this.groupBox1.Controls.Add(this.label4);
            this.groupBox1.Controls.Add(this.label3);
            this.groupBox1.Controls.Add(this.label2);
            this.groupBox1.Location = new vjd.Point(4, 72);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new vjd.Size(248, 112);
            this.groupBox1.TabIndex = 13;
            this.groupBox1.TabStop = false;
            // 
            // AboutForm
            // 
            this.AutoScaleDimensions = new vjd.SizeF(6F, 13F);
            this.AutoScaleMode = vjw.AutoScaleMode.Font;
            this.ClientSize = new vjd.Size(255, 227);
            this.Controls.Add(this.close_button);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.pictureBox1);
            this.Controls.Add(this.groupBox1);
            this.FormBorderStyle = vjw.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "AboutForm";
            this.ShowInTaskbar = false;
            this.Text = "About";
            ((vjc.ISupportInitialize)(this.pictureBox1)).EndInit();
            this.groupBox1.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        private void close_button_Click(System.Object sender, 
               System.EventArgs e)
        {
            // The button's DialogResult is Cancel, so a modal caller gets Cancel even though the
            // button reads OK.
            this.Close();
        }
    }
}
