using System;
using System.Collections.Generic;
using System.Windows.Forms;
using Xunit;

namespace BarcodingSmp.Tests
{
    /// <summary>Write 1 BarCode and Read 1 BarCode in program 010.</summary>
    public class LinearTests : ProgramTest
    {
        private static readonly string[] readMenus = { "Codabar", "Code11", "Code128", "Code39", "EAN8", "EAN13", "Industrial", "Interleaved", "Matrix", "Plessey", "UPCA", "UPCE" };

        /// <summary>The writing dialog with a standard chosen (and its sample text), or the text given; then OK.</summary>
        private static Action<Form> Writing(int standard, string text = null)
        {
            return f =>
            {
                Ui.Wait(400);   // the dialog draws its preview 200 ms after it opens
                Ui.Field<ComboBox>(f, "IDC_COMBO_CODING").SelectedIndex = standard;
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
                MDIDocument doc = New(1300, 600, 2, 0);
                string sample = null;
                Ui.Run(() => Ui.Menu(main, "menuBWriting"), f => { Writing(standard)(f); sample = Ui.Field<TextBox>(f, "EDTString").Text; });
                Assert.True(doc.GetDocument().m_bDirty, readMenus[standard]);
                List<string> shown = Ui.Run(() => Ui.Menu(main, "menuBRHV" + readMenus[standard]), Ui.Press("OK"), Ui.Press("OK"));
                Assert.Contains("Decoded barcode value : ", shown[0]);
                Assert.Contains(sample.Substring(1, 5), shown[0]);
            }
        }

        [Fact]
        public void AutomaticReadingNamesTheStandardAndInvalidTextIsRefused()
        {
            New(1200, 400, 0, 0);
            Ui.Run(() => Ui.Toolbar(main, "toolBar", "BarBtnBarWrite"), Writing(3, "HELLO 39"));
            List<string> shown = Ui.Run(() => Ui.Toolbar(main, "toolBar", "BarBtnAutoReadHorVer"), Ui.Press("OK"), Ui.Press("OK"));
            Assert.Contains("Code 39", shown[0]);
            Assert.Contains("HELLO 39", shown[0]);

            // EAN-13 takes digits only: the dialog refuses the text and stays open.
            shown = Ui.Run(() => Ui.Menu(main, "menuBWriting"), f => { Writing(5, "ABCDEFGHIJKL")(f); Ui.Click(f, "Cancel"); }, Ui.Press("OK"));
            Assert.NotEmpty(shown);
        }
    }
}
