/*
 * Drives the linear barcode program. Each of the twelve standards is written with its sample text
 * and read back through that standard's own reading menu, and the default placement is measured.
 * Automatic, skewed and position reading are checked, the last two on turned images, and
 * orientation, the empty rectangle and noise removal are run on one vertical symbol. Turn rotates
 * the document's image to stand in for a skewed scan, so the readers that report an angle are
 * checked against a known one.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using Stubs;
using System.Windows.Forms;
using Xunit;

namespace BarcodingSmp.Tests
{
    /// <summary>Write 1 BarCode and Read 1 BarCode in BarcodingSmp.Linear.</summary>
    public class LinearTests : ProgramTest
    {
        /// <summary>
        /// Menu name parts in the order of the writing dialog's standards, so readMenus[i] reads
        /// what combo index i writes (3 is Code 39, 5 EAN-13, 2 Code 128, 1 Code 11). Each part is
        /// also the label of a failing assert.
        /// </summary>
        private static readonly string[] readMenus = { "Codabar", "Code11", "Code128", "Code39", "EAN8", "EAN13", "Industrial", "Interleaved", "Matrix", "Plessey", "UPCA", "UPCE" };

        /// <summary>The writing dialog with a standard chosen (and its sample text), or the text given; then OK.</summary>
        private static Action<Form> Writing(int standard, string text = null)
        {
            return f =>
            {
                Ui.Wait(400);   // the dialog draws its preview 200 ms after it opens
                Ui.Field<ComboBox>(f, "IDC_COMBO_CODING").SelectedIndex = standard;
                // With no text the field keeps the sample the dialog shows for the chosen
                // standard, which the first test reads back.
                if (text != null)
                    Ui.Type(f, "EDTString", text);
                Ui.Call(f, "EDTString_Leave", null, EventArgs.Empty);
                Ui.Click(f, "OK");
            };
        }

        [Fact]
        public void EachStandardIsWrittenAndReadBackStraight()
        {
            for (int standard = 0; standard < 12; standard++)
            {
                // A fresh 1300 × 600 white 24-bit document on each pass, so each symbol is read
                // alone.
                MDIDocument doc = New(1300, 600, 2, 0);
                string sample = null;
                // The sample is read from the field after OK, once the dialog has filled it.
                Ui.Run(() => Ui.Menu(main, "menuBWriting"), f => { Writing(standard)(f); sample = Ui.Field<TextBox>(f, "EDTString").Text; });
                Assert.True(doc.GetDocument().m_bDirty, readMenus[standard]);
                List<string> shown = Ui.Run(() => Ui.Menu(main, "menuBRHV" + readMenus[standard]), Ui.Press("OK"), Ui.Press("OK"));
                Assert.Contains("Decoded barcode value : ", shown[0]);
                // Only characters 1 to 5 of the sample are looked for, which needs every sample to
                // be at least six characters long or Substring throws.
                Assert.Contains(sample.Substring(1, 5), shown[0]);
            }
        }

        [Fact]
        public void OKOnTheDefaultsPlacesTheSymbolByItsOwnWidth()
        {
            New(800, 600, 2, 0);
            WriteDefaults(() => Ui.Menu(main, "menuBWriting"));
            // 800 − 50 − 4 = 746 is the first column past the symbol, so its last dark column is
            // 745.
            Assert.Equal(745, RightmostDark());   // 50 pixels from the right edge, inside an empty frame of 4 pixels
        }

        [Fact]
        public void AutomaticReadingNamesTheStandardAndInvalidTextIsRefused()
        {
            New(1200, 400, 0, 0);
            // Standard 3 is Code 39, which the automatic reader must name.
            Ui.Run(() => Ui.Toolbar(main, "toolBar", "BarBtnBarWrite"), Writing(3, "HELLO 39"));
            List<string> shown = Ui.Run(() => Ui.Toolbar(main, "toolBar", "BarBtnAutoReadHorVer"), Ui.Press("OK"), Ui.Press("OK"));
            Assert.Contains("Code 39", shown[0]);
            Assert.Contains("HELLO 39", shown[0]);

            // EAN-13 takes digits only: the dialog refuses the text and stays open.
            shown = Ui.Run(() => Ui.Menu(main, "menuBWriting"), f => { Writing(5, "ABCDEFGHIJKL")(f); Ui.Click(f, "Cancel"); }, Ui.Press("OK"));
            // Cancel in the same handler closes the dialog that stayed open; the refusal's message
            // is answered by the last press and makes shown non-empty.
            Assert.NotEmpty(shown);
        }

        /// <summary>The document's image turned clockwise by some degrees, on white.</summary>
        private static void Turn(MDIDocument doc, float degrees)
        {
            Bitmap src = Dibs.Get(doc.BIDisp.hDib);
            using (Bitmap turned = new Bitmap(src.Width, src.Height))
            {
                using (Graphics g = Graphics.FromImage(turned))
                {
                    // Corners that the turned image no longer covers stay white.
                    g.Clear(Color.White);
                    // The image turns about its centre; integer halves put the centre half a pixel
                    // off for odd sizes (901 / 2 = 450). Positive degrees turn clockwise, since y
                    // points down in GDI+.
                    g.TranslateTransform(src.Width / 2, src.Height / 2);
                    g.RotateTransform(degrees);
                    g.TranslateTransform(-src.Width / 2, -src.Height / 2);
                    g.DrawImage(src, 0, 0, src.Width, src.Height);
                }
                // The turned copy is made 24-bit and becomes the document's image under a new
                // handle.
                doc.BIDisp.hDib = Dibs.Add(Dibs.Convert(turned, 24));
            }
        }

        [Fact]
        public void SkewedReadingFindsATurnedBarcodeAndItsAngle()
        {
            MDIDocument doc = New(900, 700, 2, 0);
            // Standard 2 is Code 128.
            Ui.Run(() => Ui.Menu(main, "menuBWriting"), Writing(2, "Turned 128"));
            Turn(doc, 15);
            List<string> shown = Ui.Run(() => Ui.Toolbar(main, "toolBar", "BarBtnAutoReadSkew"), Ui.Press("OK"), Ui.Press("OK"));
            Assert.Contains("Code 128", shown[0]);
            Assert.Contains("Turned 128", shown[0]);
            // 16 is the length of "Detected Angle: ", so the parse starts at the number and stops
            // at the end of that line.
            int angle = int.Parse(shown[0].Substring(shown[0].IndexOf("Detected Angle: ") + 16).Split('\n')[0]);
            // A 15° turn must be read back within 3° either way.
            Assert.InRange(angle, 12, 18);
            shown = Ui.Run(() => Ui.Menu(main, "menuBRSCode128"), Ui.Press("OK"), Ui.Press("OK"));
            Assert.Contains("Turned 128", shown[0]);
            // The EAN-13 skew reader finds nothing in an image that holds only Code 128.
            shown = Ui.Run(() => Ui.Menu(main, "menuBRSEAN13"), Ui.Press("OK"), Ui.Press("OK"));
            Assert.Contains("Cannot detect", shown[0]);
        }

        [Fact]
        public void DetectionFindsAndDecodesEveryBarcode()
        {
            MDIDocument doc = New(1300, 900, 2, 0);
            Ui.Run(() => Ui.Menu(main, "menuBWriting"), Writing(3, "FIRST 39"));
            // Alignment index 3 is set before Writing, which leaves alignment alone, so the Code
            // 11 symbol is placed differently from the Code 39 one.
            Ui.Run(() => Ui.Menu(main, "menuBWriting"), f => { Ui.Wait(400); Ui.Field<ComboBox>(f, "IDC_COMBO_ALIGN").SelectedIndex = 3; Writing(1, "123-45")(f); });
            // −10 turns the page counterclockwise.
            Turn(doc, -10);
            List<string> shown = Ui.Run(() => Ui.Toolbar(main, "toolBar", "BarBtnAutoPosDect"), Ui.Press("OK"), Ui.Press("OK"), Ui.Press("OK"), Ui.Press("OK"));
            Assert.Contains("Number of Detected BarCodes : 2", shown[0]);
            Assert.NotNull(shown.Find(m => m.Contains("FIRST 39") && m.Contains("Code 39")));
            Assert.NotNull(shown.Find(m => m.Contains("123-45") && m.Contains("Code 11")));

            // A new white 8-bit document becomes the active one, and position detection finds
            // nothing on it.
            New(200, 100, 1, 0);
            shown = Ui.Run(() => Ui.Menu(main, "menuBPosition"), Ui.Press("OK"), Ui.Press("OK"));
            Assert.Contains("Cannot detect", shown[0]);
        }

        [Fact]
        public void OrientationEmptyRectangleAndNoiseRemoval()
        {
            MDIDocument doc = New(600, 1000, 2, 0);
            // Direction index 2 gives a symbol that orientation reads as 90°; standard 0 is
            // written with its sample text.
            Ui.Run(() => Ui.Menu(main, "menuBWriting"), f => { Ui.Wait(400); Ui.Field<ComboBox>(f, "IDC_COMBO_DIRECTION").SelectedIndex = 2; Writing(0)(f); });
            List<string> shown = Ui.Run(() => Ui.Menu(main, "menuBOrientation"), Ui.Press("OK"));
            Assert.Contains("Detected Angle: 90", shown[0]);
            Turn(doc, 17);
            shown = Ui.Run(() => Ui.Menu(main, "menuBOrientation"), Ui.Press("OK"));
            // After a further clockwise turn of 17°, the angle read is 90 + 17 = 107.
            Assert.Contains("Detected Angle: 107", shown[0]);

            shown = Ui.Run(() => Ui.Menu(main, "menuBEmptyRect"), Ui.Press("OK"));
            Assert.Contains("Detected Largest Rectangle", shown[0]);
            Assert.Contains("Left/Top X coordinate: 0", shown[0]);

            long image = doc.BIDisp.hDib;
            Ui.Run(() => Ui.Menu(main, "menuRemoveNoise"), f => { Ui.Type(f, "SizeMatrix1", "3"); Ui.Click(f, "OK"); });
            // Noise removal frees the image it replaces.
            Assert.Null(Dibs.Get(image));
            Assert.True(doc.GetDocument().m_bDirty);
        }
    }
}
