/*
 * Checks the image jobs shared by the programs, through their menus and toolbar. It covers new
 * documents of each depth and colour, saving as TIFF (appending pages or replacing the file) and
 * as bitmap with its overwrite prompt, and Save falling back to Save As. It also covers closing a
 * changed document, the Window menu, About and Exit, and the sample image opened at start. Files
 * are written under dir, and Pages reads a TIFF back with LibTiff to see how many pages were
 * written and how each is compressed.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using BitMiracle.LibTiff.Classic;
using Stubs;
using Xunit;

namespace BarcodingSmp.Tests
{
    /// <summary>The image jobs, which every C# program has.</summary>
    public class ImageTests : ProgramTest
    {
        [Fact]
        public void NewDocumentHasTheChosenSizeDepthAndColour()
        {
            // Depth index 0, 1 and 2 gives 1, 8 and 24 bits; colour 0 is white (R 255) and colour
            // 1 is black.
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
            // Three depths × two colours = 6 windows; the count holds only if the test starts with
            // no document open.
            Assert.Equal(6, main.MdiChildren.Length);
        }

        private static Compression[] Pages(string path)
        {
            var pages = new System.Collections.Generic.List<Compression>();
            // The first directory is current after Open, so the loop reads it before ReadDirectory
            // moves on; ReadDirectory returns false after the last page.
            using (Tiff tif = Tiff.Open(path, "r"))
                do
                    pages.Add((Compression)tif.GetField(TiffTag.COMPRESSION)[0].ToInt());
                while (tif.ReadDirectory());
            return pages.ToArray();
        }

        [Fact]
        public void SaveAsTiffAppendsAPageWithTheDepthsCompressionAndOpenLoadsTheFirstPage()
        {
            string path = Path.Combine(dir, "a.tif");
            // A black 1-bit page is saved first, stored with CCITT Group 4.
            New(40, 30, 0, 1);
            Ui.Run(() => Ui.Menu(main, "menuSaveAs"), Ui.File(path, 0));
            New(50, 20, 1, 0);
            // Saving to an existing TIFF asks whether to append; Yes adds the 8-bit page, stored
            // with PackBits.
            List<string> asked = Ui.Run(() => Ui.Menu(main, "menuSaveAs"), Ui.File(path, 0), Ui.Press("Yes"));
            Assert.Contains("append", asked[0]);
            New(60, 20, 2, 0);
            // No to the same question for the 24-bit image leaves the file at two pages.
            Ui.Run(() => Ui.Menu(main, "menuSaveAs"), Ui.File(path, 0), Ui.Press("No"));
            Assert.Equal(new[] { Compression.CCITTFAX4, Compression.PACKBITS }, Pages(path));

            MDIDocument doc = null;
            // Active is read inside the action, right after Open has created the window.
            Ui.Run(() => { Ui.Menu(main, "menuOpen"); doc = Active; }, Ui.File(path, 0));
            // Open shows the first page: the black 1-bit image 40 pixels wide.
            Assert.Equal(1, doc.BIDisp.ColorDepth);
            Assert.Equal(40, doc.BIDisp.ImageWidth);
            Assert.Equal(0, Dibs.Get(doc.BIDisp.hDib).GetPixel(3, 3).R);
            Assert.Equal(1, doc.GetDocument().m_iImageFormat);
        }

        [Fact]
        public void SaveAsBitmapOverwritesOnlyAfterThePromptAndOpensBack()
        {
            string path = Path.Combine(dir, "b.bmp");
            New(40, 30, 2, 1);
            Ui.Run(() => Ui.Menu(main, "menuSaveAs"), Ui.File(path, 1));
            New(50, 20, 1, 0);
            // No to the overwrite prompt keeps the 24-bit file, as the reopened document shows.
            List<string> asked = Ui.Run(() => Ui.Menu(main, "menuSaveAs"), Ui.File(path, 1), Ui.Press("No"));
            Assert.Contains("overwrite", asked[0]);
            MDIDocument doc = null;
            Ui.Run(() => { Ui.Menu(main, "menuOpen"); doc = Active; }, Ui.File(path, 2));
            Assert.Equal(24, doc.BIDisp.ColorDepth);

            // The active document is now the reopened 24-bit one, so overwriting writes 24 bits
            // again.
            Ui.Run(() => Ui.Menu(main, "menuSaveAs"), Ui.File(path, 1), Ui.Press("Yes"));
            Ui.Run(() => { Ui.Menu(main, "menuOpen"); doc = Active; }, Ui.File(path, 2));
            Assert.Equal(24, doc.BIDisp.ColorDepth);
            Assert.Equal(2, doc.GetDocument().m_iImageFormat);
        }

        [Fact]
        public void SaveGoesThroughSaveAsOnceThenKeepsTheFormatChosen()
        {
            string path = Path.Combine(dir, "c.bmp");
            MDIDocument doc = New(40, 30, 1, 0);
            // Save on a document never saved opens the Save As dialog; afterwards the window title
            // is the path and the document is no longer marked changed.
            Ui.Run(() => Ui.Menu(main, "menuSave"), Ui.File(path, 1));
            Assert.Equal(path, doc.Text);
            Assert.False(doc.GetDocument().m_bDirty);
            File.Delete(path);
            // A second Save writes the bitmap again, with no dialog.
            Ui.Run(() => Ui.Menu(main, "menuSave"));
            // The file exists again only if Save wrote it with no dialog.
            Assert.True(File.Exists(path));
        }

        [Fact]
        public void SaveOfATiffReplacesTheFileAfterThePrompt()
        {
            string path = Path.Combine(dir, "d.tif");
            New(40, 30, 2, 0);
            Ui.Run(() => Ui.Menu(main, "menuSaveAs"), Ui.File(path, 0));
            // Yes appends, which gives the two pages checked next.
            Ui.Run(() => Ui.Menu(main, "menuSaveAs"), Ui.File(path, 0), Ui.Press("Yes"));
            Assert.Equal(2, Pages(path).Length);
            // Save on a TIFF warns that pages will be lost; Yes replaces the file with the 24-bit
            // page alone, stored uncompressed.
            List<string> asked = Ui.Run(() => Ui.Toolbar(main, "toolBar", "BarBtnSave"), Ui.Press("Yes"));
            Assert.Contains("will be lost", asked[0]);
            Assert.Equal(new[] { Compression.NONE }, Pages(path));
        }

        [Fact]
        public void CloseAsksBeforeDroppingAChangedImageAndFreesIt()
        {
            MDIDocument doc = New(40, 30, 1, 0);
            long image = doc.BIDisp.hDib;
            // The document is marked changed by hand, so Close has to ask.
            doc.GetDocument().m_bDirty = true;
            List<string> asked = Ui.Run(() => Ui.Menu(main, "menuClose"), Ui.Press("No"));
            Assert.Contains("has changed", asked[0]);
            Assert.False(doc.IsDisposed);
            // Yes closes: the window is disposed, its DIB is freed and Save is disabled.
            Ui.Run(() => Ui.Menu(main, "menuClose"), Ui.Press("Yes"));
            Assert.True(doc.IsDisposed);
            Assert.Null(Dibs.Get(image));
            Assert.False(Ui.Field<MenuItem>(main, "menuSave").Enabled);
        }

        [Fact]
        public void WindowMenuArrangesTheDocumentsAndAClickOnAnImageBringsItsWindowForward()
        {
            MDIDocument first = New(40, 30, 0, 0), second = New(40, 30, 0, 0);
            // Vertical tiling puts the two windows side by side; horizontal tiling puts one above
            // the other.
            Ui.Menu(main, "menuTileVert");
            Assert.NotEqual(first.Left, second.Left);
            Ui.Menu(main, "menuTile");
            Assert.NotEqual(first.Top, second.Top);
            Ui.Menu(main, "menuCascade");
            Ui.Menu(main, "menuArrangeIcons");
            // Cascading and arranging icons leave the last opened document active.
            Assert.Same(second, Active);
            // A left click on the first window's image, sent through its OnMouseDown, must
            // activate that window; DoEvents lets the activation run before the check.
            Ui.Call(first.BIDisp, "OnMouseDown", new MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0));
            Application.DoEvents();
            Assert.Same(first, Active);
        }

        [Fact]
        public void AboutOpensFromTheMenuAndTheToolbarAndExitCloses()
        {
            Form shown = null;
            Ui.Run(() => Ui.Menu(main, "menuAbout"), f => { shown = f; f.Close(); });
            Assert.IsType<About>(shown);
            Ui.Run(() => Ui.Toolbar(main, "toolBar", "BarBtnAbout"), f => { shown = f; f.Close(); });
            Assert.IsType<About>(shown);
            Ui.Toolbar(main, "toolBar", "BarBtnExit");
            // Exit from the toolbar hides the main window.
            Assert.False(main.Visible);
        }

        [Fact]
        public void TheSampleImageBesideTheProgramOpensAtStart()
        {
            // Substring(13) drops "BarcodingSmp." from the assembly name, so BarcodingSmp.PDF417
            // gives PDF417 and the file prefix P417.
            string name = new Dictionary<string, string> { { "DataMatrix", "DM" }, { "QR", "QR" }, { "PDF417", "P417" }, { "Linear", "1D" } }[typeof(Form1).Assembly.GetName().Name.Substring(13)];
            string sample = Path.Combine(Application.StartupPath, name + "_TEST.tif");
            // Writes a sample TIFF, 30 pixels wide, where Form1 looks for it at start.
            new BITiff().SaveDIBInTiffFormat(sample, new BIDIB().CreateEmptyDIB(30, 20, 200, 200, 8, true), 202, false);
            try
            {
                // A second Form1, disposed by using, opens the sample when shown; DoEvents lets it
                // load before its active child is read.
                using (Form1 other = new Form1())
                {
                    other.Show();
                    Application.DoEvents();
                    MDIDocument doc = (MDIDocument)other.ActiveMdiChild;
                    Assert.Equal(30, doc.BIDisp.ImageWidth);
                    Assert.Equal(FormWindowState.Maximized, doc.WindowState);
                }
            }
            finally
            {
                // The sample is deleted even when an assert fails, so no later Form1 finds it.
                File.Delete(sample);
            }
        }
    }
}
