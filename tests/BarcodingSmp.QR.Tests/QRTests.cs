using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using Stubs;
using Xunit;

namespace BarcodingSmp.Tests
{
    /// <summary>QR > Write, Read and Remove Noise in BarcodingSmp.QR.</summary>
    public class QRTests : ProgramTest
    {
        /// <summary>Fills the writing dialog: text, offsets from the corner that align names (0 top left), rotation, then OK (or the button given).</summary>
        private static Action<Form> Writing(string text, int x, int y, int rotation, bool advanced = false, int align = 0)
        {
            return f =>
            {
                Ui.Wait(400);   // the dialog draws its preview 200 ms after it opens
                Ui.Type(f, "EDTQRSTRING", text);
                Ui.Call(f, "EDTQRSTRING_Leave", null, EventArgs.Empty);
                Ui.Field<ComboBox>(f, "IDC_COMBO_ALIGN").SelectedIndex = align;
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

        [Fact]
        public void WrittenSymbolsAreReadBackWithTheirSettings()
        {
            MDIDocument doc = New(600, 500, 0, 0);
            int[] advanced = null;
            Ui.Run(() => Ui.Menu(main, "menuQRWrite"), Writing("Hello QR", 20, 30, 2, true, 1),
                f =>
                {
                    // The settings that the writing dialog holds are the ones shown.
                    advanced = new[] { Ui.Field<ComboBox>(f, "IDC_COMBO_PIXELSIZE").SelectedIndex, Ui.Field<ComboBox>(f, "IDC_COMBO_QUIETZONESIZE").SelectedIndex };
                    Ui.Field<ComboBox>(f, "IDC_COMBO_ERRORCORRECTIONLEVEL").SelectedIndex = 3;
                    Ui.Field<ComboBox>(f, "IDC_COMBO_PIXELSIZE").SelectedIndex = 3;
                    Ui.Click(f, "OK");
                });
            Assert.Equal(new[] { 7, 7 }, advanced);
            Assert.True(doc.GetDocument().m_bDirty);
            Ui.Run(() => Ui.Toolbar(main, "toolBar", "BarBtnQRWrite"), Writing("Second", 280, 180, 0));

            List<string> shown = Ui.Run(() => Ui.Toolbar(main, "toolBar", "BarBtnAutoDect"), Ui.Press("OK"), Ui.Press("OK"), Ui.Press("OK"), Ui.Press("OK"));
            Assert.Contains("Barcode(s) Found : 2", shown[0]);
            string hello = shown.Find(m => m.Contains("Hello QR"));
            Assert.Contains("Detected Skew Angle : 180", hello);
            Assert.Contains("Left: 448, Top: 62", hello);   // Right-Top: a quiet zone of 8 modules of 4 pixels, 25 modules at level H
            Assert.NotNull(shown.Find(m => m.Contains("Second")));
        }

        [Fact]
        public void OKOnTheDefaultsPlacesTheSymbolByItsOwnWidth()
        {
            New(800, 400, 2, 0);
            WriteDefaults(() => Ui.Menu(main, "menuQRWrite"));
            Assert.Equal(685, RightmostDark());   // 50 pixels from the right edge, inside a quiet zone of 8 modules of 8 pixels
        }

        [Fact]
        public void OverLongTextIsRefusedAndAnEmptyImageHasNoSymbols()
        {
            New(1600, 1600, 0, 0);
            // The dialog stays open after refusing the text: it is then cancelled.
            List<string> shown = Ui.Run(() => Ui.Menu(main, "menuQRWrite"), f => { Writing(new string('x', 1900), 10, 10, 0)(f); Ui.Click(f, "Cancel"); }, Ui.Press("OK"));
            Assert.Contains("too long", shown[0]);
            shown = Ui.Run(() => Ui.Menu(main, "mnuQRReading"), Ui.Press("OK"), Ui.Press("OK"));
            Assert.Contains("Cannot detect QRs", shown[0]);
        }

        [Fact]
        public void RemoveNoiseShowsAMedianFilteredCopy()
        {
            MDIDocument doc = New(60, 40, 2, 0);
            long image = doc.BIDisp.hDib;
            Dibs.Get(image).SetPixel(10, 10, Color.Black);
            Ui.Run(() => Ui.Menu(main, "menuRemoveNoise"), f => { Ui.Type(f, "SizeMatrix1", "3"); Ui.Click(f, "OK"); });
            Assert.Equal(255, Dibs.Get(doc.BIDisp.hDib).GetPixel(10, 10).R);
            Assert.Null(Dibs.Get(image));
            Assert.True(doc.GetDocument().m_bDirty);
        }
    }
}
