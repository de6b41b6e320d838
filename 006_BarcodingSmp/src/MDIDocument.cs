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

		private MDIDoc myDoc;

		public MDIDocument(Form1 parent, MDIDoc doc)
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();

			// Closed casts MdiParent back to Form1, which holds because the constructor only
			// accepts a Form1.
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
			((System.ComponentModel.ISupportInitialize)(this.BIDisp)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.BiBrDM)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.BiBwDM)).BeginInit();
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
			// MDIDocument
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.BackColor = System.Drawing.Color.Silver;
			this.ClientSize = new System.Drawing.Size(612, 373);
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
			// The prompt appears only when the image has unsaved changes, and answering No keeps
			// the window open.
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
			// This window still counts among the parent's children while Closed runs, so a count
			// of one means it is the last window and the menu items are turned off.
			if(this.MdiParent.MdiChildren.Length == 1)
			{
				((Form1)this.MdiParent).SetItems(false);
			}
		}

		private void MDIDocument_Load(object sender, System.EventArgs e)
		{
			// The designer gives the display only 128 by 64, so the resize runs once on load to
			// make it fill the window before it is first shown.
			MDIDocument_Resize(sender, e);
		}

		// Bring the document window to the front when the image is clicked
		private void BIDisp_MouseDownEvent(object sender, AxBIDISPLib._DBIDispEvents_MouseDownEvent e)
		{
			Activate();
		}
	}
}
