Imports System.Collections.Generic
Imports System.Drawing
Imports System.Windows.Forms
Imports Stubs
Imports Xunit

''' <summary>Data Matrix writing, reading and noise removal in BarcodeSample.DataMatrix.</summary>
Public Class DataMatrixTests
    Inherits ProgramTest

    ''' <summary>
    ''' Builds the answer for an open Data Matrix writing dialog; Ui.Run calls the returned action
    ''' with that dialog.
    ''' </summary>
    Private Shared Function Writing(ByVal text As String, ByVal x As Integer, ByVal y As Integer, ByVal rotation As Integer, Optional ByVal advanced As Boolean = False, Optional ByVal align As Integer = 0) As Action(Of Form)
        Return Sub(f)
                   Ui.Wait(400)   ' the dialog draws its preview 200 ms after it opens
                   Ui.Type(f, "EDTDMSTRING", text)
                   ' Setting Text by code moves no focus, so the Leave handler is called by
                   ' reflection to let the dialog take up the new string; both offsets below need
                   ' the same call.
                   Ui.CallMethod(f, "EDTDMSTRING_Leave", Nothing, EventArgs.Empty)
                   Ui.Field(Of ComboBox)(f, "IDC_COMBO_ALIGN").SelectedIndex = align
                   Ui.Type(f, "IDC_XOFFSET", x.ToString())
                   Ui.CallMethod(f, "IDC_XOFFSET_Leave", Nothing, EventArgs.Empty)
                   Ui.Type(f, "IDC_YOFFSET", y.ToString())
                   Ui.CallMethod(f, "IDC_YOFFSET_Leave", Nothing, EventArgs.Empty)
                   Ui.Field(Of ComboBox)(f, "IDC_COMBO_ROTATION").SelectedIndex = rotation
                   ' Advanced Settings opens a further modal dialog, which Ui.Run hands to the
                   ' next answer, so a caller passing True must supply one.
                   If advanced Then Ui.Click(f, "Advanced Settings")
                   Ui.Click(f, "OK")
               End Sub
    End Function

    ''' <summary>
    ''' Answers the advanced dialog; the file id 77 set here is what the read-back test later finds
    ''' as ": 77".
    ''' </summary>
    Private Shared Sub Advanced(ByVal f As Form)
        Ui.Type(f, "IDC_PIXELSIZE", "5")
        Ui.Type(f, "IDC_QUIETZONE", "2")
        Ui.Field(Of CheckBox)(f, "IDC_ENABLELINKAGE").Checked = True
        Ui.Type(f, "IDC_DMINDEX", "1")
        Ui.Type(f, "IDC_DMTOTALNUM", "2")
        Ui.Type(f, "IDC_FILEID", "77")
        Ui.Click(f, "OK")
    End Sub

    <Fact>
    Public Sub WrittenSymbolsAreReadBackOneMessageEach()
        Dim view = NewImage(500, 400, 1, 0)
        Ui.Run(Sub() Ui.Menu(main, "DMWriting"), Writing("Hello VB", 20, 30, 2, True), AddressOf Advanced)
        Assert.True(view.GetDocument().m_bDirty)
        Ui.Run(Sub() Ui.Toolbar(main, "ToolBar", "BarBtnDMWrite"), Writing("12345678", 50, 180, 0, align:=1))
        ' Ui.Run fails unless exactly four dialogs open; shown(0) is the first message box, which
        ' carries the count of symbols found.
        Dim shown As List(Of String) = Ui.Run(Sub() Ui.Toolbar(main, "ToolBar", "BarBtnDMAutoDetect"), Ui.Press("OK"), Ui.Press("OK"), Ui.Press("OK"), Ui.Press("OK"))
        Assert.Contains("Barcode(s) Found : 2", shown(0))
        Dim hello As String = shown.Find(Function(m) m.Contains("Hello VB"))
        ' Rotation index 2 from Writing is expected to come back as 180.
        Assert.Contains("180", hello)
        Assert.Contains(": 77", hello)
        ' 500 − 50 − 40 = 410, so the symbol's last dark column is 409.
        Assert.Contains("Right: 409,", shown.Find(Function(m) m.Contains("12345678")))   ' Right-Top, 50 from the edge and a quiet zone of 4 modules of 10 pixels
    End Sub

    <Fact>
    Public Sub OKOnTheDefaultsPlacesTheSymbolByItsOwnWidth()
        NewImage(800, 600, 2, 0)
        WriteDefaults(Sub() Ui.Menu(main, "DMWriting"))
        ' 800 − 50 − 40 = 710, so the last dark column is 709.
        Assert.Equal(709, RightmostDark())   ' 50 pixels from the right edge, inside a quiet zone of 4 modules of 10 pixels
    End Sub

    <Fact>
    Public Sub AnImageWithoutSymbolsIsReportedAndRemoveNoiseFilters()
        Dim view = NewImage(60, 40, 2, 0)
        Dim shown As List(Of String) = Ui.Run(Sub() Ui.Menu(main, "DMReading"), Ui.Press("OK"), Ui.Press("OK"))
        Assert.Contains("Cannot detect Data Matrices", shown(0))

        ' The handle is kept so the test can check that noise removal frees this DIB and puts a
        ' new one in its place.
        Dim image As Long = Display(view).hDib
        ' One black pixel, a speck that a 3 by 3 noise filter is expected to turn back to white.
        Dibs.Get(image).SetPixel(10, 10, Color.Black)
        Ui.Run(Sub() Ui.Menu(main, "MenuRemoveNoise"), Sub(f)
                                                            Ui.Type(f, "SizeMatrix1", "3")
                                                            Ui.Click(f, "OK")
                                                        End Sub)
        Assert.Equal(255, CInt(Dibs.Get(Display(view).hDib).GetPixel(10, 10).R))
        ' A null lookup on the old handle shows the program released that DIB.
        Assert.Null(Dibs.Get(image))
        Assert.True(view.GetDocument().m_bDirty)
    End Sub
End Class
