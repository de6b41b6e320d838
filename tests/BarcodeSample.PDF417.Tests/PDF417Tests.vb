Imports System.Collections.Generic
Imports System.Drawing
Imports System.Windows.Forms
Imports Stubs
Imports Xunit

''' <summary>PDF417 writing, reading and reading with noise removal in BarcodeSample.PDF417.</summary>
Public Class PDF417Tests
    Inherits ProgramTest

    ''' <summary>
    ''' Builds the answer for an open PDF417 writing dialog; the Leave handlers are called because
    ''' setting Text moves no focus.
    ''' </summary>
    Private Shared Function Writing(ByVal text As String, ByVal x As Integer, ByVal y As Integer, ByVal rotation As Integer, Optional ByVal advanced As Boolean = False, Optional ByVal align As Integer = 0) As Action(Of Form)
        Return Sub(f)
                   Ui.Wait(400)   ' the dialog draws its preview 200 ms after it opens
                   Ui.Type(f, "EDTP417STRING", text)
                   Ui.CallMethod(f, "EDTP417STRING_Leave", Nothing, EventArgs.Empty)
                   Ui.Field(Of ComboBox)(f, "IDC_COMBO_ALIGN").SelectedIndex = align
                   Ui.Type(f, "IDC_XOFFSET", x.ToString())
                   Ui.CallMethod(f, "IDC_XOFFSET_Leave", Nothing, EventArgs.Empty)
                   Ui.Type(f, "IDC_YOFFSET", y.ToString())
                   Ui.CallMethod(f, "IDC_YOFFSET_Leave", Nothing, EventArgs.Empty)
                   Ui.Field(Of ComboBox)(f, "IDC_COMBO_ROTATION").SelectedIndex = rotation
                   If advanced Then Ui.Click(f, "Advanced Settings")
                   Ui.Click(f, "OK")
               End Sub
    End Function

    ''' <summary>
    ''' Answers the settings dialog that each reading opens before its results: filter size 0, quiet
    ''' zone 2, noise matrix 3.
    ''' </summary>
    Private Shared Sub Analyse(ByVal f As Form)
        Ui.Type(f, "EDTFILTERSIZE", "0")
        Ui.Type(f, "EDTQUIETZONESIZE", "2")
        Ui.Type(f, "SizeMatrix1", "3")
        Ui.Click(f, "OK")
    End Sub

    <Fact>
    Public Sub WrittenSymbolsAreReadBackWithTheirSettings()
        Dim view = NewImage(1000, 800, 2, 0)
        Ui.Run(Sub() Ui.Menu(main, "P417Writing"), Writing("Hello VB PDF", 20, 30, 2, True),
               Sub(f)
                   ' Columns 4 and ECC level index 3; the level is expected to come back as
                   ' "Detected ECC-Level : 3".
                   Ui.Type(f, "IDC_COLUMNS", "4")
                   Ui.Field(Of ComboBox)(f, "IDC_ECCLEVEL").SelectedIndex = 3
                   Ui.Click(f, "OK")
               End Sub)
        Assert.True(view.GetDocument().m_bDirty)
        Ui.Run(Sub() Ui.Toolbar(main, "ToolBar", "BarBtnP417Write"), Writing("Second VB symbol", 50, 400, 0, align:=1))
        ' Analyse answers the settings dialog, then exactly three message boxes must follow, the
        ' first with the count.
        Dim shown As List(Of String) = Ui.Run(Sub() Ui.Toolbar(main, "ToolBar", "BarBtnP417Read"), AddressOf Analyse, Ui.Press("OK"), Ui.Press("OK"), Ui.Press("OK"))
        Assert.Contains("Barcode(s) Found : 2", shown(0))
        Dim hello As String = shown.Find(Function(m) m.Contains("Hello VB PDF"))
        Assert.Contains("Detected ECC-Level : 3", hello)
        ' Rotation index 2 from Writing reads back as 180.
        Assert.Contains("Detected Skew Angle : 180", hello)
        Dim second As String = shown.Find(Function(m) m.Contains("Second VB symbol"))
        ' Takes the number between "Right: " and the next comma; the upper bound 950 is 1000 − 50,
        ' with room below it for the quiet zone.
        Assert.InRange(CInt(second.Split({"Right: "}, StringSplitOptions.None)(1).Split(","c)(0)), 920, 950)   ' Right-Top, 50 from the edge
    End Sub

    <Fact>
    Public Sub OKOnTheDefaultsPlacesTheSymbolByItsOwnWidth()
        NewImage(800, 600, 2, 0)
        WriteDefaults(Sub() Ui.Menu(main, "P417Writing"))
        ' 800 − 50 − 4 = 746, so the last dark column is 745.
        Assert.Equal(745, RightmostDark())   ' 50 pixels from the right edge, inside a quiet zone of 2 modules of 2 pixels
    End Sub

    <Fact>
    Public Sub ReadingWithNoiseRemovalReadsThroughSpecksAndAnEmptyImageHasNone()
        Dim view = NewImage(500, 300, 2, 0)
        Ui.Run(Sub() Ui.Menu(main, "P417Writing"), Writing("Specks", 20, 30, 0))
        Dim image As Bitmap = Dibs.Get(Display(view).hDib)
        ' Fourteen specks at x = 0, 37, …, 481, each at y = 10 + x mod 280, so y stays between 10
        ' and 289 inside the 300-pixel height; for example x = 296 gives y = 26.
        For x As Integer = 0 To 499 Step 37
            image.SetPixel(x, 10 + x Mod 280, Color.Black)
        Next
        Dim shown As List(Of String) = Ui.Run(Sub() Ui.Menu(main, "P417ReadingRemoveNoise"), AddressOf Analyse, Ui.Press("OK"), Ui.Press("OK"))
        Assert.Contains("Barcode(s) Found : 1", shown(0))
        ' The second message carries the decoded text.
        Assert.Contains("Specks", shown(1))
        ' A blank 8-bit image: reading still opens the settings dialog, then one message saying
        ' nothing was found.
        NewImage(200, 100, 1, 0)
        shown = Ui.Run(Sub() Ui.Menu(main, "P417Reading"), AddressOf Analyse, Ui.Press("OK"))
        Assert.Contains("Cannot detect PDF-417", shown(0))
    End Sub
End Class
