/*
 * Drives the Data Matrix program through its menus, toolbar and dialogs and checks what ends up in
 * the document. It writes symbols with and without the Advanced settings and reads them back,
 * checks the width the writing dialog measures and the refusal of a symbol with no room, and runs
 * noise removal. Each test opens its own document with New (width, height, depth index, colour
 * index). The windows that open are answered in turn by the handlers passed to Ui.Run, and the
 * messages it returns are searched for the expected lines.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using Stubs;
using Xunit;

namespace BarcodingSmp.Tests
{
    /// <summary>Data Matrix > Write, Read and Remove Noise in BarcodingSmp.DataMatrix.</summary>
    public class DataMatrixTests : ProgramTest
    {
        /// <summary>Fills the writing dialog: text, offsets from the top left, rotation; then the optional Advanced dialog's answer.</summary>
        private static Action<Form> Writing(string text, int x, int y, int rotation, bool advanced = false)
        {
            // The handler fills the dialog it is given. Each Leave handler is called by hand after
            // typing, because setting text from code moves no focus and so raises no Leave.
            return f =>
            {
                Ui.Wait(400);   // the dialog draws its preview 200 ms after it opens
                Ui.Type(f, "EDTDMSTRING", text);
                Ui.Call(f, "EDTDMSTRING_Leave", null, EventArgs.Empty);
                // Alignment 0 is the top left corner, so the offsets count from there; the second
                // symbol below, written at 300, 250, is found with its box starting at Left 300,
                // Top 250.
                Ui.Field<ComboBox>(f, "IDC_COMBO_ALIGN").SelectedIndex = 0;
                Ui.Type(f, "IDC_XOFFSET", x.ToString());
                Ui.Call(f, "IDC_XOFFSET_Leave", null, EventArgs.Empty);
                Ui.Type(f, "IDC_YOFFSET", y.ToString());
                Ui.Call(f, "IDC_YOFFSET_Leave", null, EventArgs.Empty);
                Ui.Field<ComboBox>(f, "IDC_COMBO_ROTATION").SelectedIndex = rotation;
                // With advanced set, the Advanced Settings dialog opens before OK, and the next
                // handler given to Ui.Run must answer it, as Advanced does.
                if (advanced)
                    Ui.Click(f, "Advanced Settings");
                Ui.Click(f, "OK");
            };
        }

        /// <summary>
        /// Answers the Advanced Settings dialog: 5 pixels a cell, a quiet zone of 2, and structured
        /// append as element 2 of 3 in chain 1234, which the first test reads back.
        /// </summary>
        private static void Advanced(Form f)
        {
            Ui.Type(f, "IDC_PIXELSIZE", "5");
            Ui.Type(f, "IDC_QUIETZONE", "2");
            Ui.Field<CheckBox>(f, "IDC_ENABLELINKAGE").Checked = true;
            Ui.Type(f, "IDC_DMINDEX", "2");
            Ui.Type(f, "IDC_DMTOTALNUM", "3");
            Ui.Type(f, "IDC_FILEID", "1234");
            Ui.Click(f, "OK");
        }

        private List<string> Read()
        {
            return Ui.Run(() => Ui.Menu(main, "mnuDMReading"), Ui.Press("OK"), Ui.Press("OK"), Ui.Press("OK"), Ui.Press("OK"));
        }

        [Fact]
        public void WrittenSymbolsAreReadBackOneMessageEach()
        {
            MDIDocument doc = New(500, 400, 2, 0);
            // The handle of the blank image: writing must put the document on a new image and free
            // this one, as the Null check below shows.
            long first = doc.BIDisp.hDib;
            // Rotation index 1 is read back as a skew angle of 90.
            Ui.Run(() => Ui.Menu(main, "menuDMWrite"), Writing("Hello DM", 20, 30, 1, true), Advanced);
            Assert.True(doc.GetDocument().m_bDirty);
            Assert.Null(Dibs.Get(first));
            Ui.Run(() => Ui.Toolbar(main, "toolBar", "BarBtnDMWrite"), Writing("Second", 300, 250, 0));

            // The first message gives the count; the symbols are then looked up by their text, so
            // the order they are reported in does not matter.
            List<string> shown = Ui.Run(() => Ui.Toolbar(main, "toolBar", "BarBtnAutoDect"), Ui.Press("OK"), Ui.Press("OK"), Ui.Press("OK"), Ui.Press("OK"));
            Assert.Contains("Barcode(s) Found : 2", shown[0]);
            string hello = shown.Find(m => m.Contains("Hello DM")), second = shown.Find(m => m.Contains("Second"));
            Assert.Contains("Detected Skew Angle : 90", hello);
            Assert.Contains("Data Matrix Index : 2", hello);
            Assert.Contains("Total Number of Matrices : 3", hello);
            Assert.Contains("Chain (File) ID : 1234", hello);
            Assert.Contains("Left: 300, Top: 250, Right: 439, Bottom: 389", second);
            Assert.Contains("Structured Append Info : Not Available", second);
        }

        [Fact]
        public void OKOnTheDefaultsPlacesTheSymbolByItsOwnWidth()
        {
            New(800, 600, 2, 0);
            WriteDefaults(() => Ui.Menu(main, "menuDMWrite"));
            // 800 − 50 = 750 is the first column to the right of the symbol, so its last dark
            // column is 749.
            Assert.Equal(749, RightmostDark());   // 50 pixels from the right edge, inside no quiet zone
        }

        [Fact]
        public void AnImageWithoutSymbolsIsReportedAsSuch()
        {
            // Depth index 1 with colour 0 gives a white 8-bit image, which holds nothing to find.
            New(200, 100, 1, 0);
            List<string> shown = Ui.Run(() => Ui.Menu(main, "mnuDMReading"), Ui.Press("OK"), Ui.Press("OK"));
            Assert.Contains("Cannot detect Data Matrices", shown[0]);
        }

        [Fact]
        public void TheDialogMeasuresTheSymbolAndASymbolThatDoesNotFitIsRefused()
        {
            MDIDocument doc = New(100, 100, 0, 0);
            long image = doc.BIDisp.hDib;
            string width = null;
            // "Hello" takes a 12 x 12 symbol; the dialog starts at 10 pixels a cell and no quiet zone.
            List<string> shown = Ui.Run(() => Ui.Menu(main, "menuDMWrite"),
                f => { Writing("Hello", 30, 30, 0)(f); width = Ui.Field<TextBox>(f, "IDC_WIDTH").Text; }, Ui.Press("OK"));
            Assert.Equal("120", width);
            // 12 cells × 10 pixels = 120, so at offset 30 the symbol would end at 150, past the
            // 100-pixel image.
            Assert.Contains("Not enough space", shown[0]);
            // A refused write keeps the same image handle and leaves the document unchanged.
            Assert.Equal(image, doc.BIDisp.hDib);
            Assert.False(doc.GetDocument().m_bDirty);
        }

        [Fact]
        public void RemoveNoiseShowsAMedianFilteredCopyAndMarksTheDocumentChanged()
        {
            MDIDocument doc = New(60, 40, 2, 0);
            long image = doc.BIDisp.hDib;
            Bitmap bmp = Dibs.Get(image);
            // One black pixel as a speck, then a 20 × 20 black block over columns 30 to 49 and
            // rows 10 to 29.
            bmp.SetPixel(10, 10, Color.Black);
            for (int x = 30; x < 50; x++)
                for (int y = 10; y < 30; y++)
                    bmp.SetPixel(x, y, Color.Black);
            // The menu item's Enabled state is checked after the Barcode menu's Popup handler has
            // run.
            Ui.Call(main, "menuBarcode_Popup", null, EventArgs.Empty);
            Assert.True(Ui.Field<MenuItem>(main, "menuRemoveNoise").Enabled);

            Ui.Run(() => Ui.Menu(main, "menuRemoveNoise"), f => { Ui.Type(f, "SizeMatrix1", "3"); Ui.Click(f, "OK"); });
            Bitmap filtered = Dibs.Get(doc.BIDisp.hDib);
            // A 3 × 3 median sees one dark pixel in nine at the speck, so it turns white; at 40,
            // 20 all nine neighbours are dark, so it stays black.
            Assert.Equal(255, filtered.GetPixel(10, 10).R);
            Assert.Equal(0, filtered.GetPixel(40, 20).R);
            // The filtered copy is 24-bit and replaces the original, whose handle is then freed.
            Assert.Equal(24, doc.BIDisp.ColorDepth);
            Assert.Null(Dibs.Get(image));
            Assert.True(doc.GetDocument().m_bDirty);
        }
    }
}
