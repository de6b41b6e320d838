Imports System.Collections.Generic
Imports System.IO
Imports System.Windows.Forms
Imports Stubs
Imports Xunit

''' <summary>The image jobs, which every Visual Basic program has.</summary>
Public Class ImageTests
    Inherits ProgramTest

    <Fact>
    Public Sub NewDocumentHasTheChosenDepthAndColour()
        ' Depth index 0, 1, 2 maps to 1, 8, 24 bits through bits(); a width of 40 + depth gives
        ' each depth its own width to check.
        Dim bits() As Integer = {1, 8, 24}
        For depth As Integer = 0 To 2
            For colour As Integer = 0 To 1
                Dim view = NewImage(40 + depth, 30, depth, colour)
                Assert.Equal(CShort(bits(depth)), Display(view).ColorDepth)
                Assert.Equal(40 + depth, Display(view).ImageWidth)
                ' Colour 0 is white (R 255) and 1 is black (R 0).
                Assert.Equal(If(colour = 0, 255, 0), CInt(Dibs.Get(Display(view).hDib).GetPixel(5, 5).R))
            Next
        Next
    End Sub

    <Fact>
    Public Sub SaveAsAppendsTiffPagesOverwritesBitmapsAndOpenLoadsThem()
        Dim tif As String = Path.Combine(dir, "a.tif"), bmp As String = Path.Combine(dir, "b.bmp")
        ' A black 1-bit 40 by 30 image, saved with the first file type in the list.
        NewImage(40, 30, 0, 1)
        Ui.Run(Sub() Ui.Menu(main, "MenuSaveAs"), Ui.File(tif, 0))
        NewImage(50, 20, 1, 0)
        ' Saving to an existing TIFF asks to append; Yes adds the 50 by 20 image as a second page.
        Dim asked As List(Of String) = Ui.Run(Sub() Ui.Menu(main, "MenuSaveAs"), Ui.File(tif, 0), Ui.Press("Yes"))
        Assert.Contains("append", asked(0))
        ' Loading page index 1 succeeds only if the append made a second page.
        Assert.NotEqual(0L, New BITiff().LoadTiffIntoDIB(tif, 1, False))
        Ui.Run(Sub() Ui.Menu(main, "MenuSaveAs"), Ui.File(bmp, 1))
        NewImage(60, 20, 2, 0)
        ' No refuses the overwrite, so b.bmp still holds the 8-bit 50 by 20 image, which the open
        ' below checks.
        asked = Ui.Run(Sub() Ui.Menu(main, "MenuSaveAs"), Ui.File(bmp, 1), Ui.Press("No"))
        Assert.Contains("overwrite", asked(0))

        Ui.Run(Sub() Ui.Menu(main, "MenuOpen"), Ui.File(tif, 0))
        ' Opening the TIFF loads its first page, the 1-bit image 40 pixels wide.
        Assert.Equal(CShort(1), Display(Active).ColorDepth)
        Assert.Equal(40, Display(Active).ImageWidth)
        Ui.Run(Sub() Ui.Toolbar(main, "ToolBar", "BarBtnOpen"), Ui.File(bmp, 2))
        Assert.Equal(CShort(8), Display(Active).ColorDepth)
        Assert.Equal(2, Active.GetDocument().m_iImageFormat)
    End Sub

    <Fact>
    Public Sub SaveGoesThroughSaveAsOnceThenKeepsTheFormatChosen()
        Dim bmp As String = Path.Combine(dir, "c.bmp")
        Dim view = NewImage(40, 30, 1, 0)
        ' A document that was never saved has no file, so Save opens the save dialog once.
        Ui.Run(Sub() Ui.Menu(main, "MenuSave"), Ui.File(bmp, 1))
        Assert.Equal(bmp, view.Text)
        IO.File.Delete(bmp)
        ' No answers are given, so Ui.Run fails if Save opens any dialog; the file reappearing
        ' shows it was written to the remembered path.
        Ui.Run(Sub() Ui.Toolbar(main, "ToolBar", "BarBtnSave"))
        Assert.True(IO.File.Exists(bmp))
    End Sub

    <Fact>
    Public Sub CloseAsksBeforeDroppingAChangedImageAndFreesIt()
        Dim view = NewImage(40, 30, 1, 0)
        Dim image As Long = Display(view).hDib
        ' Marked changed by hand so Close must ask.
        view.GetDocument().m_bDirty = True
        ' No keeps the window open.
        Dim asked As List(Of String) = Ui.Run(Sub() Ui.Menu(main, "MenuClose"), Ui.Press("No"))
        Assert.Contains("has changed", asked(0))
        Assert.False(view.IsDisposed)
        Ui.Run(Sub() Ui.Menu(main, "MenuClose"), Ui.Press("Yes"))
        Assert.True(view.IsDisposed)
        ' Closing also frees the document's DIB.
        Assert.Null(Dibs.Get(image))
    End Sub

    <Fact>
    Public Sub WindowAndHelpMenusAndAClickOnAnImageBringsItsWindowForward()
        Dim first = NewImage(40, 30, 0, 0), second = NewImage(40, 30, 0, 0)
        Ui.Menu(main, "MenuTileVert")
        Assert.NotEqual(first.Left, second.Left)
        Ui.Menu(main, "MenuTileHor")
        Assert.NotEqual(first.Top, second.Top)
        Ui.Menu(main, "MenuCascase")
        Ui.Menu(main, "MenuArrangeIcons")
        ' The protected OnMouseDown is called by reflection; DoEvents then lets the activation
        ' take effect.
        Ui.CallMethod(Display(first), "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Application.DoEvents()
        Assert.Same(first, Active)
        Dim shown As Form = Nothing
        Ui.Run(Sub() Ui.Menu(main, "MenuAbout"), Sub(f)
                                                      shown = f
                                                      ' Closed inside the answer so Run sees no dialog
                                                      ' left open.
                                                      f.Close()
                                                  End Sub)
        Assert.Equal("FormAbout", shown.GetType().Name)
        Ui.Menu(main, "MenuExit")
        Assert.False(main.Visible)
    End Sub
End Class
