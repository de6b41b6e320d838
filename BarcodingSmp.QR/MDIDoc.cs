/*
 * Pairs one image handle with a child window: the constructor builds the view, captions and shows
 * it, then gives the handle to its display control.
 */
namespace BarcodingSmp
{
	public class MDIDoc
	{
		public MDIDocument CurrentView;

        public Form1 mainWin;
		
        public int docID;

		public bool m_bDirty;
		public string m_szFileName;
        public int m_iImageFormat;
			
		public MDIDoc(long hDib, Form1 mainWin, string szCaption)
		{
            m_bDirty = false;
			
            MDIDocument target_MDIChild = new MDIDocument(mainWin, this);
            this.CurrentView = target_MDIChild;
            target_MDIChild.Text = szCaption;
			target_MDIChild.Show();
			target_MDIChild.BIDisp.hDib = hDib;

            // Set after the view is built, so the view gets the main window from the parameter,
            // not from this field.
            this.mainWin = mainWin;
		}
	}
}
