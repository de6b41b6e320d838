/*
 * Drives the PDF-417 program. Two symbols, one with Advanced settings, are written and read back
 * with their ECC level and skew, and the default placement is measured. Reading with noise removal
 * is checked on a specked image and on an empty one. Every read opens a settings dialog first,
 * which Analyse answers before the result messages come.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using Stubs;
using Xunit;

namespace BarcodingSmp.Tests
{
    /// <summary>PDF-417 > Write, Read and Read with Removing Noise in BarcodingSmp.PDF417.</summary>
    public class PDF417Tests : ProgramTest
    {
        /// <summary>
        /// Fills the writing dialog: text, offsets from alignment 0 and rotation. With advanced
        /// set, the Advanced Settings dialog opens and must be answered by the next handler before
        /// OK.
        /// </summary>
        private static Action<Form> Writing(string text, int x, int y, int rotation, bool advanced = false)
        {
            return f =>
            {
                Ui.Wait(400);   // the dialog draws its preview 200 ms after it opens
                Ui.Type(f, "EDTP417STRING", text);
                Ui.Field<ComboBox>(f, "IDC_COMBO_ALIGN").SelectedIndex = 0;
                Ui.Type(f, "IDC_XOFFSET", x.ToString());
                Ui.Call(f, "IDC_XOFFSET_Leave", null, EventArgs.Empty);
                Ui.Type(f, "IDC_YOFFSET", y.ToString());
                Ui.Call(f, "IDC_YOFFSET_Leave", null, EventArgs.Empty);
                Ui.Field<ComboBox>(f, "IDC_COMBO_ROTATION").SelectedIndex = rotation;
                if (advanced)
                    Ui.Click(f, "Advanced Settings");
                Ui.Click(f, "OK");
            };
        }

        /// <summary>A reading dialog's answer: filter 0, quiet zone 2, and the noise filter's size.</summary>
        private static void Analyse(Form f)
        {
            Ui.Type(f, "EDTFILTERSIZE", "0");
            Ui.Type(f, "EDTQUIETZONESIZE", "2");
            Ui.Type(f, "SizeMatrix1", "3");
            Ui.Click(f, "OK");
        }

        [Fact]
        public void WrittenSymbolsAreReadBackWithTheirSettings()
        {
            MDIDocument doc = New(1000, 800, 2, 0);
            Ui.Run(() => Ui.Menu(main, "menuP417Write"), Writing("Hello PDF417", 20, 30, 1, true), f =>
            {
                // Three columns, modules of 2 × 6 pixels and ECC index 4, which the reader reports
                // as level 4.
                Ui.Type(f, "IDC_COLUMNS", "3");
                Ui.Type(f, "IDC_MODULEWIDTH", "2");
                Ui.Type(f, "IDC_MODULEHEIGHT", "6");
                Ui.Field<ComboBox>(f, "IDC_ECCLEVEL").SelectedIndex = 4;
                Ui.Click(f, "OK");
            });
            Assert.True(doc.GetDocument().m_bDirty);
            Ui.Run(() => Ui.Toolbar(main, "toolBar", "BarBtnP417Write"), Writing("Second", 300, 400, 0));

            List<string> shown = Ui.Run(() => Ui.Toolbar(main, "toolBar", "BarBtnP417Read"), Analyse, Ui.Press("OK"), Ui.Press("OK"), Ui.Press("OK"));
            Assert.Contains("Barcode(s) Found : 2", shown[0]);
            string hello = shown.Find(m => m.Contains("Hello PDF417"));
            Assert.Contains("Detected ECC-Level : 4", hello);
            // Rotation index 1 is read back as a skew of 90.
            Assert.Contains("Detected Skew Angle : 90", hello);
            Assert.NotNull(shown.Find(m => m.Contains("Second")));
        }

        [Fact]
        public void OKOnTheDefaultsPlacesTheSymbolByItsOwnWidth()
        {
            New(800, 600, 2, 0);
            WriteDefaults(() => Ui.Menu(main, "menuP417Write"));
            // 800 − 50 − 2 × 2 = 746 is the first column past the symbol, so its last dark column
            // is 745.
            Assert.Equal(745, RightmostDark());   // 50 pixels from the right edge, inside a quiet zone of 2 modules of 2 pixels
        }

        [Fact]
        public void ReadingWithNoiseRemovalReadsThroughSpecksAndAnEmptyImageHasNone()
        {
            MDIDocument doc = New(500, 300, 2, 0);
            Ui.Run(() => Ui.Menu(main, "menuP417Write"), Writing("Specks", 20, 30, 0));
            Bitmap image = Dibs.Get(doc.BIDisp.hDib);
            // Specks fall on every 37th column, x = 0, 37 … 481, at y = 10 + x mod 280, which
            // keeps them inside the 300-pixel height.
            for (int x = 0; x < 500; x += 37)
                image.SetPixel(x, 10 + x % 280, Color.Black);
            List<string> shown = Ui.Run(() => Ui.Menu(main, "menuP417ReadRemoveNoise"), Analyse, Ui.Press("OK"), Ui.Press("OK"));
            Assert.Contains("Barcode(s) Found : 1", shown[0]);
            Assert.Contains("Specks", shown[1]);
            // Reading with noise removal does not replace the document's image: the same Bitmap
            // stays under the handle.
            Assert.Same(image, Dibs.Get(doc.BIDisp.hDib));

            // A white 8-bit document has no symbol to find.
            New(200, 100, 1, 0);
            shown = Ui.Run(() => Ui.Menu(main, "menuP417Read"), Analyse, Ui.Press("OK"));
            Assert.Contains("Cannot detect PDF-417", shown[0]);
        }
    }
}
