using System;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using Stubs;
using Xunit;

namespace BarcodingSmp.Tests
{
    public class ImageTests : IDisposable
    {
        private readonly Form1 main = new Form1();
        private readonly string dir = Path.Combine(Path.GetTempPath(), "bc006-" + Guid.NewGuid().ToString("N"));

        public ImageTests()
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

        private MDIDocument Active
        {
            get { return (MDIDocument)main.ActiveMdiChild; }
        }

        /// <summary>File > New Document with the dialog's fields: size, depth (0, 1, 2 for 1, 8, 24 bits) and colour (0 white, 1 black).</summary>
        private MDIDocument New(int width, int height, int depth, int colour)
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

        [Fact]
        public void NewDocumentHasTheChosenSizeDepthAndColour()
        {
            int[] bits = { 1, 8, 24 };
            for (int depth = 0; depth < 3; depth++)
                for (int colour = 0; colour < 2; colour++)
                {
                    MDIDocument doc = New(40 + depth, 30, depth, colour);
                    Assert.Equal(bits[depth], doc.BIDisp.ColorDepth);
                    Assert.Equal(40 + depth, doc.BIDisp.ImageWidth);
                    Assert.Equal(30, doc.BIDisp.ImageHeight);
                    Assert.Equal(colour == 0 ? 255 : 0, Dibs.Get(doc.BIDisp.hDib).GetPixel(5, 5).R);
                }
            Assert.Equal(6, main.MdiChildren.Length);
        }
    }
}
