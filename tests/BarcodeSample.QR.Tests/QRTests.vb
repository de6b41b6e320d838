Imports System.Collections.Generic
Imports System.Drawing
Imports System.Windows.Forms
Imports Stubs
Imports Xunit

''' <summary>QR writing, reading and noise removal in BarcodeSample.QR.</summary>
Public Class QRTests
    Inherits ProgramTest

    ''' <summary>
    ''' Builds the answer for an open QR writing dialog, run by Ui.Run with that dialog.
    ''' </summary>
    Private Shared Function Writing(ByVal text As String, ByVal x As Integer, ByVal y As Integer, ByVal rotation As Integer, Optional ByVal advanced As Boolean = False, Optional ByVal align As Integer = 0) As Action(Of Form)
        Return Sub(f)
                   Ui.Wait(400)   ' the dialog draws its preview 200 ms after it opens
                   Ui.Type(f, "EDTQRSTRING", text)
                   Ui.CallMethod(f, "EDTQRSTRING_Leave", Nothing, EventArgs.Empty)
                   Ui.Field(Of ComboBox)(f, "IDC_COMBO_ALIGN").SelectedIndex = align
                   Ui.Type(f, "IDC_XOFFSET", x.ToString())
                   Ui.CallMethod(f, "IDC_XOFFSET_Leave", Nothing, EventArgs.Empty)
                   Ui.Type(f, "IDC_YOFFSET", y.ToString())
                   Ui.CallMethod(f, "IDC_YOFFSET_Leave", Nothing, EventArgs.Empty)
                   Ui.Field(Of ComboBox)(f, "IDC_COMBO_ROTATION").SelectedIndex = rotation
                   ' When advanced is True the caller must pass Ui.Run a further answer for the
                   ' advanced dialog.
                   If advanced Then
                       Ui.Field(Of ComboBox)(f, "IDC_COMBO_SIZE").SelectedIndex = 3   ' Custom: the advanced values hold
                       Ui.Click(f, "Advanced Settings")
                   End If
                   Ui.Click(f, "OK")
               End Sub
    End Function

    <Fact>
    Public Sub WrittenSymbolsAreReadBackWithTheirSettings()
        ' A 1-bit white image, 600 by 500.
        Dim view = NewImage(600, 500, 0, 0)
        Ui.Run(Sub() Ui.Menu(main, "QRWriting"), Writing("Hello VB QR", 20, 30, 1, True, align:=1),
               Sub(f)
                   Ui.Type(f, "IDC_PIXELSIZE", "5")
                   Ui.Type(f, "IDC_QUIETZONE", "5")
                   ' Error correction level H, checked later by an independent decode.
                   Ui.Field(Of RadioButton)(f, "H_radioButton").Checked = True
                   Ui.Click(f, "OK")
               End Sub)
        Assert.True(view.GetDocument().m_bDirty)
        Ui.Run(Sub() Ui.Toolbar(main, "ToolBar", "BarBtnQRWrite"), Writing("Second", 20, 150, 0))
        Dim shown As List(Of String) = Ui.Run(Sub() Ui.Toolbar(main, "ToolBar", "BarBtnQRAutoDetect"), Ui.Press("OK"), Ui.Press("OK"), Ui.Press("OK"), Ui.Press("OK"))
        Assert.Contains("Barcode(s) Found : 2", shown(0))
        Dim hello As String = shown.Find(Function(m) m.Contains("Hello VB QR"))
        ' Rotation index 1 reads back as 90.
        Assert.Contains("Detected Skew Angle : 90", hello)
        ' A quiet zone of 25 pixels and a symbol of 25 × 5 = 125 pixels: right edge 600 − 20 − 25
        ' = 555, left 555 − 125 = 430; top 30 + 25 = 55.
        Assert.Contains("Left: 430, Top: 55", hello)   ' Right-Top: a quiet zone of 5 modules of 5 pixels, 25 modules at level H
        Dim image As Bitmap = Dibs.Get(Display(view).hDib)
        ' ZXing decodes a 200 by 190 clip starting at (400, 25), which holds the first symbol with
        ' its quiet zone, to confirm level H apart from the program's own reader.
        Dim written As ZXing.Result = New ZXing.BarcodeReader().Decode(image.Clone(New Rectangle(400, 25, 200, 190), image.PixelFormat))
        Assert.Equal("H", written.ResultMetadata(ZXing.ResultMetadataType.ERROR_CORRECTION_LEVEL).ToString())
        Assert.NotNull(shown.Find(Function(m) m.Contains("Second")))
    End Sub

    <Fact>
    Public Sub OKOnTheDefaultsPlacesTheSymbolByItsOwnWidth()
        NewImage(800, 400, 2, 0)
        WriteDefaults(Sub() Ui.Menu(main, "QRWriting"))
        ' 800 − 50 − 64 = 686, so the last dark column is 685.
        Assert.Equal(685, RightmostDark())   ' 50 pixels from the right edge, inside a quiet zone of 8 modules of 8 pixels
    End Sub

    <Fact>
    Public Sub AnImageWithoutSymbolsIsReportedAndRemoveNoiseFilters()
        Dim view = NewImage(60, 40, 2, 0)
        ' A 60 by 40 blank image holds no symbol; exactly two message boxes are expected.
        Dim shown As List(Of String) = Ui.Run(Sub() Ui.Menu(main, "QRReading"), Ui.Press("OK"), Ui.Press("OK"))
        Assert.Contains("Cannot detect QRs", shown(0))
        ' Kept so the test can see noise removal free this DIB and replace it.
        Dim image As Long = Display(view).hDib
        ' A single black speck that the 3 by 3 filter should turn back to white, R = 255.
        Dibs.Get(image).SetPixel(10, 10, Color.Black)
        Ui.Run(Sub() Ui.Menu(main, "MenuRemoveNoise"), Sub(f)
                                                            Ui.Type(f, "SizeMatrix1", "3")
                                                            Ui.Click(f, "OK")
                                                        End Sub)
        Assert.Equal(255, CInt(Dibs.Get(Display(view).hDib).GetPixel(10, 10).R))
        Assert.Null(Dibs.Get(image))
        Assert.True(view.GetDocument().m_bDirty)
    End Sub
End Class
