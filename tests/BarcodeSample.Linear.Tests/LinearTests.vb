Imports System.Collections.Generic
Imports System.Drawing
Imports Stubs
Imports System.Windows.Forms
Imports Xunit

''' <summary>Writing and straight reading of linear barcodes in BarcodeSample.Linear.</summary>
Public Class LinearTests
    Inherits ProgramTest

    ''' <summary>
    ''' Menu name endings indexed by position in the coding combo box, so their order must match
    ''' IDC_COMBO_CODING; readMenus(standard) also labels failed asserts.
    ''' </summary>
    Private Shared ReadOnly readMenus() As String = {"Codabar", "Code11", "Code128", "Code39", "EAN8", "EAN13", "Industrial", "Interleaved", "Matrix", "Plessey", "UPCA", "UPCE"}

    ''' <summary>
    ''' With text left as Nothing the dialog's own sample string stays in EDTString, yet its Leave
    ''' handler still runs before OK.
    ''' </summary>
    Private Shared Function Writing(ByVal standard As Integer, Optional ByVal text As String = Nothing) As Action(Of Form)
        Return Sub(f)
                   Ui.Wait(400)   ' the dialog draws its preview 200 ms after it opens
                   Ui.Field(Of ComboBox)(f, "IDC_COMBO_CODING").SelectedIndex = standard
                   If text IsNot Nothing Then Ui.Type(f, "EDTString", text)
                   Ui.CallMethod(f, "EDTString_Leave", Nothing, EventArgs.Empty)
                   Ui.Click(f, "OK")
               End Sub
    End Function

    <Fact>
    Public Sub EachStandardIsWrittenAndReadBackStraight()
        ' Twelve standards, one for each entry of readMenus.
        For standard As Integer = 0 To 11
            ' A fresh image for each standard, so each read sees only the symbol just written.
            Dim view = NewImage(1300, 600, 2, 0)
            Dim sample As String = Nothing
            Ui.Run(Sub() Ui.Toolbar(main, "ToolBar", "BarBtnBarWrite"), Sub(f)
                                                                                Writing(standard)(f)
                                                                                ' The dialog's own sample text, read from its text
                                                                                ' box after OK has been pressed.
                                                                                sample = Ui.Field(Of TextBox)(f, "EDTString").Text
                                                                            End Sub)
            Assert.True(view.GetDocument().m_bDirty, readMenus(standard))
            Dim shown As List(Of String) = Ui.Run(Sub() Ui.Menu(main, "MenuBRHV" & readMenus(standard)), Ui.Press("OK"), Ui.Press("OK"))
            Assert.Contains("Decoded barcode value : ", shown(0))
            ' Only characters 1 to 5 of the sample must appear in the decoded value, so each
            ' sample needs at least six characters or Substring throws.
            Assert.Contains(sample.Substring(1, 5), shown(0))
        Next
    End Sub

    <Fact>
    Public Sub OKOnTheDefaultsPlacesTheSymbolByItsOwnWidth()
        NewImage(800, 600, 2, 0)
        WriteDefaults(Sub() Ui.Toolbar(main, "ToolBar", "BarBtnBarWrite"))
        ' 800 − 50 − 4 = 746, so the last dark column is 745.
        Assert.Equal(745, RightmostDark())   ' 50 pixels from the right edge, inside an empty frame of 4 pixels
    End Sub

    <Fact>
    Public Sub AutomaticReadingNamesTheStandard()
        ' Depth 0 gives a 1-bit image.
        NewImage(1300, 600, 0, 0)
        Ui.Run(Sub() Ui.Toolbar(main, "ToolBar", "BarBtnBarWrite"), Writing(2, "Hello 128"))
        ' Standard 2 is the one automatic reading must name as Code 128.
        Dim shown As List(Of String) = Ui.Run(Sub() Ui.Toolbar(main, "ToolBar", "BarBtnAutoReadHorVer"), Ui.Press("OK"), Ui.Press("OK"))
        Assert.Contains("Code 128", shown(0))
        Assert.Contains("Hello 128", shown(0))
    End Sub
    ''' <summary>The document's image turned clockwise by some degrees, on white.</summary>
    Private Shared Sub Turn(ByVal view As BarcodeSample.MDIView, ByVal degrees As Single)
        ' The turned copy has the same size as the source, so parts pushed past the frame are
        ' lost.
        Dim src As Bitmap = Dibs.Get(Display(view).hDib)
        Using turned As New Bitmap(src.Width, src.Height)
            Using g As Graphics = Graphics.FromImage(turned)
                g.Clear(Color.White)
                ' Moving the centre to the origin, rotating, then moving it back turns the image
                ' about its centre; areas the source no longer covers keep the white from Clear.
                g.TranslateTransform(src.Width \ 2, src.Height \ 2)
                g.RotateTransform(degrees)
                g.TranslateTransform(-(src.Width \ 2), -(src.Height \ 2))
                g.DrawImage(src, 0, 0, src.Width, src.Height)
            End Using
            ' The display's handle is replaced by a new 24-bit DIB made from the turned bitmap.
            Display(view).hDib = Dibs.Add(Dibs.Convert(turned, 24))
        End Using
    End Sub

    <Fact>
    Public Sub SkewedReadingAndDetectionFindTurnedBarcodes()
        Dim view = NewImage(1300, 900, 2, 0)
        Ui.Run(Sub() Ui.Toolbar(main, "ToolBar", "BarBtnBarWrite"), Writing(3, "FIRST 39"))
        Ui.Run(Sub() Ui.Toolbar(main, "ToolBar", "BarBtnBarWrite"), Sub(f)
                                                                            Ui.Wait(400)
                                                                            ' Alignment index 3 is set before Writing runs,
                                                                            ' because Writing leaves the alignment combo
                                                                            ' untouched.
                                                                            Ui.Field(Of ComboBox)(f, "IDC_COMBO_ALIGN").SelectedIndex = 3
                                                                            Writing(1, "123-45")(f)
                                                                        End Sub)
        ' Both symbols turn 12 degrees clockwise together before detection.
        Turn(view, 12)
        ' Exactly four dialogs must open: shown(0) gives the count, and the decoded texts are
        ' looked up anywhere in the messages.
        Dim shown As List(Of String) = Ui.Run(Sub() Ui.Toolbar(main, "ToolBar", "BarBtnAutoPosDect"), Ui.Press("OK"), Ui.Press("OK"), Ui.Press("OK"), Ui.Press("OK"))
        Assert.Contains("Number of Detected BarCodes : 2", shown(0))
        Assert.NotNull(shown.Find(Function(m) m.Contains("FIRST 39")))
        Assert.NotNull(shown.Find(Function(m) m.Contains("123-45")))

        NewImage(900, 700, 2, 0)
        Ui.Run(Sub() Ui.Toolbar(main, "ToolBar", "BarBtnBarWrite"), Writing(2, "Turned 128"))
        ' −20 turns the image counter-clockwise, which the reader reports as 360 − 20 = 340; the
        ' range 337 to 343 allows three degrees either way.
        Turn(Active, -20)
        shown = Ui.Run(Sub() Ui.Toolbar(main, "ToolBar", "BarBtnAutoReadSkew"), Ui.Press("OK"), Ui.Press("OK"))
        Assert.Contains("Turned 128", shown(0))
        ' 16 is the length of "Detected Angle: "; the number runs up to the first carriage return
        ' or line feed.
        Dim angle As Integer = CInt(shown(0).Substring(shown(0).IndexOf("Detected Angle: ") + 16).Split(ControlChars.Cr, ControlChars.Lf)(0))
        Assert.InRange(angle, 337, 343)
    End Sub

    <Fact>
    Public Sub OrientationEmptyRectangleAndNoiseRemoval()
        Dim view = NewImage(600, 1000, 2, 0)
        Ui.Run(Sub() Ui.Toolbar(main, "ToolBar", "BarBtnBarWrite"), Sub(f)
                                                                            Ui.Wait(400)
                                                                            ' Direction index 2 is the one expected to read back
                                                                            ' as 90 degrees.
                                                                            Ui.Field(Of ComboBox)(f, "IDC_COMBO_DIRECTION").SelectedIndex = 2
                                                                            Writing(0)(f)
                                                                        End Sub)
        Dim shown As List(Of String) = Ui.Run(Sub() Ui.Menu(main, "MenuBOrientation"), Ui.Press("OK"))
        Assert.Contains("Detected Angle: 90", shown(0))
        ' Turning by −17 lowers the reading from 90 to 73.
        Turn(view, -17)
        shown = Ui.Run(Sub() Ui.Menu(main, "MenuBOrientation"), Ui.Press("OK"))
        Assert.Contains("Detected Angle: 73", shown(0))
        shown = Ui.Run(Sub() Ui.Menu(main, "MenuBEmptyRect"), Ui.Press("OK"))
        Assert.Contains("Detected Largest Rectangle", shown(0))
        ' Kept so the test can see noise removal free this DIB.
        Dim image As Long = Display(view).hDib
        Ui.Run(Sub() Ui.Menu(main, "MenuRemoveNoise"), Sub(f)
                                                            Ui.Type(f, "SizeMatrix1", "3")
                                                            Ui.Click(f, "OK")
                                                        End Sub)
        Assert.Null(Dibs.Get(image))
        Assert.True(view.GetDocument().m_bDirty)
    End Sub
End Class
