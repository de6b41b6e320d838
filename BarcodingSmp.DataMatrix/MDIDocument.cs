/*
 * An MDI child window that hosts several ActiveX controls, with BIDisp stretched to fill the
 * client area. The constructor attaches it to the Form1 parent and keeps the MDIDoc. On closing,
 * an unsaved image (m_bDirty) prompts the user, who may cancel. Otherwise the BIDisp.hDib handle
 * is released. When the last child closes, the parent's SetItems(false) is called.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;


namespace BarcodingSmp
{
	/// <summary> 
	/// Summary description for Document.
	/// </summary>
	public class MDIDocument : System.Windows.Forms.Form
	{
		private System.ComponentModel.Container components;
		public AxBIDISPLib.AxBIDisp BIDisp;
		public AxGalleDex.AxBiBrDM  BiBrDM;
		public AxBIBWDMLib.AxBiBwDM  BiBwDM;
		public AxAldaZa.Pdf417BarcodeControl ElnoRel;
		public AxBIBRP417Lib.AxBiBrP417 BiBrP417;
		public AxZenteNix.AxSolneTorQR BiBwQR;
		public AxBIBRQRLib.AxBiBrQR BiBrQR;
		public AxBIBRW1DLib.AxBiBrw1D BiBrw1D;

		/// <summary>
		/// Document passed to the constructor; Closing reads its m_bDirty flag and GetDocument
		/// returns it.
		/// </summary>
		private MDIDoc myDoc;

		public MDIDocument(Form1 parent, MDIDoc doc)
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();

			// Assigning MdiParent makes this form a child inside the parent's MDI area.
			this.MdiParent = parent;
			myDoc = doc;
		}

		/// <summary> 
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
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
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(MDIDocument));
			this.BIDisp = new AxBIDISPLib.AxBIDisp();
			this.BiBrDM = new AxGalleDex.AxBiBrDM();
			this.BiBwDM = new AxBIBWDMLib.AxBiBwDM();
			this.ElnoRel = new AxAldaZa.Pdf417BarcodeControl();
			this.BiBrP417 = new AxBIBRP417Lib.AxBiBrP417();
			this.BiBwQR = new AxZenteNix.AxSolneTorQR();
			this.BiBrQR = new AxBIBRQRLib.AxBiBrQR();
			this.BiBrw1D = new AxBIBRW1DLib.AxBiBrw1D();
			((System.ComponentModel.ISupportInitialize)(this.BIDisp)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.BiBrDM)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.BiBwDM)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.ElnoRel)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.BiBrP417)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.BiBwQR)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.BiBrQR)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.BiBrw1D)).BeginInit();
			this.SuspendLayout();
			// 
			// BIDisp
			// 
			this.BIDisp.Location = new System.Drawing.Point(0, 0);
			this.BIDisp.Name = "BIDisp";
			this.BIDisp.OcxState = ((System.Windows.Forms.AxHost.State)(resources.GetObject("BIDisp.OcxState")));
			this.BIDisp.Size = new System.Drawing.Size(128, 64);
			this.BIDisp.TabIndex = 2;
			this.BIDisp.MouseDownEvent += new AxBIDISPLib._DBIDispEvents_MouseDownEventHandler(this.BIDisp_MouseDownEvent);
			// 
			// BiBrDM
			// 
			this.BiBrDM.Enabled = true;
			this.BiBrDM.Location = new System.Drawing.Point(0, 88);
			this.BiBrDM.Name = "BiBrDM";
			this.BiBrDM.OcxState = ((System.Windows.Forms.AxHost.State)(resources.GetObject("BiBrDM.OcxState")));
			this.BiBrDM.Size = new System.Drawing.Size(100, 50);
			this.BiBrDM.TabIndex = 3;
			// 
			// BiBwDM
			// 
			this.BiBwDM.Enabled = true;
			this.BiBwDM.Location = new System.Drawing.Point(0, 152);
			this.BiBwDM.Name = "BiBwDM";
			this.BiBwDM.OcxState = ((System.Windows.Forms.AxHost.State)(resources.GetObject("BiBwDM.OcxState")));
			this.BiBwDM.Size = new System.Drawing.Size(100, 50);
			this.BiBwDM.TabIndex = 4;
			// 
			// ElnoRel
			// 
			this.ElnoRel.Enabled = true;
			this.ElnoRel.Location = new System.Drawing.Point(0, 216);
			this.ElnoRel.Name = "ElnoRel";
			this.ElnoRel.OcxState = ((System.Windows.Forms.AxHost.State)(resources.GetObject("ElnoRel.OcxState")));
			this.ElnoRel.Size = new System.Drawing.Size(100, 50);
			this.ElnoRel.TabIndex = 5;
			// 
			// BiBrP417
			// 
			this.BiBrP417.Enabled = true;
			this.BiBrP417.Location = new System.Drawing.Point(0, 280);
			this.BiBrP417.Name = "BiBrP417";
			this.BiBrP417.OcxState = ((System.Windows.Forms.AxHost.State)(resources.GetObject("BiBrP417.OcxState")));
			this.BiBrP417.Size = new System.Drawing.Size(100, 50);
			this.BiBrP417.TabIndex = 6;
			// 
			// BiBwQR
			// 
			this.BiBwQR.Enabled = true;
			this.BiBwQR.Location = new System.Drawing.Point(0, 344);
			this.BiBwQR.Name = "BiBwQR";
			this.BiBwQR.OcxState = ((System.Windows.Forms.AxHost.State)(resources.GetObject("BiBwQR.OcxState")));
			this.BiBwQR.Size = new System.Drawing.Size(100, 50);
			this.BiBwQR.TabIndex = 7;
			// 
			// BiBrQR
			// 
			this.BiBrQR.Enabled = true;
			this.BiBrQR.Location = new System.Drawing.Point(0, 408);
			this.BiBrQR.Name = "BiBrQR";
			this.BiBrQR.OcxState = ((System.Windows.Forms.AxHost.State)(resources.GetObject("BiBrQR.OcxState")));
			this.BiBrQR.Size = new System.Drawing.Size(100, 50);
			this.BiBrQR.TabIndex = 8;
			// 
			// BiBrw1D
			// 
			this.BiBrw1D.Enabled = true;
			this.BiBrw1D.Location = new System.Drawing.Point(0, 472);
			this.BiBrw1D.Name = "BiBrw1D";
			this.BiBrw1D.OcxState = ((System.Windows.Forms.AxHost.State)(resources.GetObject("BiBrw1D.OcxState")));
			this.BiBrw1D.Size = new System.Drawing.Size(100, 50);
			this.BiBrw1D.TabIndex = 9;
			// 
			// MDIDocument
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.BackColor = System.Drawing.Color.Silver;
			this.ClientSize = new System.Drawing.Size(612, 373);
			this.Controls.Add(this.ElnoRel);
			this.Controls.Add(this.BiBrP417);
			this.Controls.Add(this.BiBwQR);
			this.Controls.Add(this.BiBrQR);
			this.Controls.Add(this.BiBrw1D);
			this.Controls.Add(this.BiBwDM);
			this.Controls.Add(this.BiBrDM);
			this.Controls.Add(this.BIDisp);
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.Name = "MDIDocument";
			this.ShowInTaskbar = false;
			this.Text = "MDIDocument";
			this.Closed += new System.EventHandler(this.MDIDocument_Closed);
			this.Resize += new System.EventHandler(this.MDIDocument_Resize);
			this.Closing += new System.ComponentModel.CancelEventHandler(this.MDIDocument_Closing);
			this.Load += new System.EventHandler(this.MDIDocument_Load);
			((System.ComponentModel.ISupportInitialize)(this.BIDisp)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.BiBrDM)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.BiBwDM)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.ElnoRel)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.BiBrP417)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.BiBwQR)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.BiBrQR)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.BiBrw1D)).EndInit();
			this.ResumeLayout(false);

		}
		#endregion

		/// <summary>
		/// Process the WM_SIZE messages to resize the imaging control.
		/// </summary>
		private void MDIDocument_Resize(object sender, System.EventArgs e)
		{
			System.Drawing.Rectangle r = this.ClientRectangle;

			this.BIDisp.Height = r.Height;
			this.BIDisp.Width = r.Width;
		}

		/// <summary>
		/// Process the WM_CLOSE message to check if an image has changed
		/// and let the user cancel closing.
		/// </summary>
		private void MDIDocument_Closing(object sender, System.ComponentModel.CancelEventArgs e)
		{
			// Closing is cancelled only when the image is dirty and the user answers No; a clean
			// image or a Yes answer drops the handle.
			if(myDoc.m_bDirty &&
				MessageBox.Show("The image has changed.\nDo you want to exit without saving?",
				"Barcode Sample",
				MessageBoxButtons.YesNo) == DialogResult.No)
			{
				e.Cancel = true;
			}
			else
			{
				e.Cancel = false;
				BIDisp.DropDIB(BIDisp.hDib);
				// Zeroed after the drop so the control no longer refers to the released handle.
				BIDisp.hDib = 0;
			}
		}

		/// <summary> 
		/// GetDocument - return the document for this window.
		/// </summary>
		public MDIDoc GetDocument()
		{
			return myDoc;
		}

		private void MDIDocument_Closed(object sender, System.EventArgs e)
		{
			this.BIDisp.DropDIB(this.BIDisp.hDib);
			// A count of 1 is taken as this window being the only child left.
			if(this.MdiParent.MdiChildren.Length == 1)
			{
				((Form1)this.MdiParent).SetItems(false);
			}
		}

		private void MDIDocument_Load(object sender, System.EventArgs e)
		{
			// Load calls Resize so BIDisp fills the client area from the first show.
			MDIDocument_Resize(sender, e);
		}

		// Bring the document window to the front when the image is clicked
		private void BIDisp_MouseDownEvent(object sender, AxBIDISPLib._DBIDispEvents_MouseDownEvent e)
		{
			Activate();
		}
	}
}
