using System;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using Xunit;

namespace BarcodingSmp.Tests
{
    /// <summary>A C# program's main window, shown, with a folder for the files a test writes.</summary>
    public abstract class ProgramTest : IDisposable
    {
        protected readonly Form1 main = new Form1();
        protected readonly string dir = Path.Combine(Path.GetTempPath(), "bc-" + Guid.NewGuid().ToString("N"));

        protected ProgramTest()
        {
            Directory.CreateDirectory(dir);
            main.Show();
        }

        public void Dispose()
        {
            foreach (Form child in main.MdiChildren)
                Ui.Field<MDIDoc>(child, "myDoc").m_bDirty = false;
            main.Dispose();
            Directory.Delete(dir, true);
        }

        protected MDIDocument Active
        {
            get { return (MDIDocument)main.ActiveMdiChild; }
        }

        /// <summary>File > New Document with the dialog's fields: size, depth (0, 1, 2 for 1, 8, 24 bits) and colour (0 white, 1 black).</summary>
        protected MDIDocument New(int width, int height, int depth, int colour)
        {
            Ui.Run(() => Ui.Menu(main, "menuNew"), f =>
            {
                Ui.Type(f, "edtHORSIZE", width.ToString());
                Ui.Type(f, "edtVERSIZE", height.ToString());
                Ui.Field<ComboBox>(f, "cbBPS").SelectedIndex = depth;
                Ui.Field<ComboBox>(f, "cbDIBCOLOR").SelectedIndex = colour;
                Ui.Click(f, "OK");
            });
            return Active;
        }

        /// <summary>The column of the rightmost dark pixel in the active image.</summary>
        protected int RightmostDark()
        {
            Bitmap image = Stubs.Dibs.Get(Active.BIDisp.hDib);
            for (int x = image.Width - 1; x > 0; x--)
                for (int y = 0; y < image.Height; y++)
                    if (image.GetPixel(x, y).R < 128)
                        return x;
            return 0;
        }

        /// <summary>Opens a writing dialog and presses OK on its defaults: the sample text, Right-Top, 50 pixels in.</summary>
        protected static void WriteDefaults(Action open)
        {
            Ui.Run(open, f => { Ui.Wait(400); Ui.Click(f, "OK"); });
        }
    }
}
