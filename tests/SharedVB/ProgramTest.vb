Imports System.IO
Imports System.Windows.Forms

''' <summary>A Visual Basic program's main window, shown, with a folder for the files a test writes.</summary>
Public MustInherit Class ProgramTest
    Implements IDisposable

    Protected ReadOnly main As New BarcodeSample.Form1()
    Protected ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "bcvb-" & Guid.NewGuid().ToString("N"))

    Protected Sub New()
        Directory.CreateDirectory(dir)
        main.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each child As BarcodeSample.MDIView In main.MdiChildren
            child.GetDocument().m_bDirty = False
        Next
        main.Dispose()
        Directory.Delete(dir, True)
    End Sub

    Protected ReadOnly Property Active As BarcodeSample.MDIView
        Get
            Return CType(main.ActiveMdiChild, BarcodeSample.MDIView)
        End Get
    End Property

    ''' <summary>A document's display (a Friend control of the view).</summary>
    Protected Shared Function Display(ByVal view As BarcodeSample.MDIView) As AxBIDISPLib.AxBIDisp
        Return Ui.Field(Of AxBIDISPLib.AxBIDisp)(view, "BiDisp")
    End Function

    ''' <summary>File > New Document: size, depth (0, 1, 2 for 1, 8, 24 bits) and colour (0 white, 1 black).</summary>
    Protected Function NewImage(ByVal width As Integer, ByVal height As Integer, ByVal depth As Integer, ByVal colour As Integer) As BarcodeSample.MDIView
        Ui.Run(Sub() Ui.Menu(main, "MenuNew"), Sub(f)
                                                    Ui.Type(f, "edtHORSIZE", width.ToString())
                                                    Ui.Type(f, "edtVERSIZE", height.ToString())
                                                    Ui.Field(Of ComboBox)(f, "cbBPS").SelectedIndex = depth
                                                    Ui.Field(Of ComboBox)(f, "cbDIBCOLOR").SelectedIndex = colour
                                                    Ui.Click(f, "OK")
                                                End Sub)
        Return Active
    End Function

    ''' <summary>The column of the rightmost dark pixel in the active image.</summary>
    Protected Function RightmostDark() As Integer
        Dim image As System.Drawing.Bitmap = Stubs.Dibs.Get(Display(Active).hDib)
        For x As Integer = image.Width - 1 To 1 Step -1
            For y As Integer = 0 To image.Height - 1
                If image.GetPixel(x, y).R < 128 Then Return x
            Next
        Next
        Return 0
    End Function

    ''' <summary>Opens a writing dialog and presses OK on its defaults: the sample text, Right-Top, 50 pixels in.</summary>
    Protected Shared Sub WriteDefaults(ByVal open As Action)
        Ui.Run(open, Sub(f)
                         Ui.Wait(400)
                         Ui.Click(f, "OK")
                     End Sub)
    End Sub
End Class
