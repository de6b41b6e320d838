''' <summary>
''' Collects placement settings for a QR barcode, previews where the barcode will land on a page,
''' and hands back the resulting rectangle in pixels. The constructor takes the page size in pixels,
''' sets defaults at 300 dpi, and starts a one-shot timer that draws the first preview. Edits to the
''' text, unit, size, alignment or offsets go through SetSizeValues, which asks the active MDI
''' view's QR object for the symbol width. They also go through ShowPreView, which calls
''' CreateOutput and sets bConflict when the rectangle leaves the page. Offsets are stored in pixels
''' and converted to or from the selected unit only for display, and OK reruns both steps, rejects a
''' conflicting or empty input, and leaves rLeft, rTop, rRight and rBottom for the caller.
''' </summary>
Public Class frmQRWriting
    Inherits System.Windows.Forms.Form
    'public output values
    Public rLeft, rTop, rRight, rBottom As Integer
    ''' <summary>
    ''' Set by ShowPreView when the scaled barcode rectangle would reach past any edge of the page.
    ''' </summary>
    Public bConflict As Boolean

    'public input values
    Public Rotation As Integer
    Public PixelSize As Integer
    Public QuietZoneSize As Integer
    Public ErrorCorrectionLevel As Integer
    Public QRStr As String

    ''' <summary>
    ''' Index of IDC_COMBO_UNIT: 0 means pixels, 1 means mm and 2 means hundredths of an inch.
    ''' </summary>
    Public Unit As Int16
    ''' <summary>
    ''' Index 0 anchors the barcode left/top, 1 right/top and 2 left/bottom; CreateOutput treats any
    ''' other value as right/bottom.
    ''' </summary>
    Public m_nAlign As Int16

    ''' <summary>
    ''' Dots per inch used to convert between pixels and mm or inch/100.
    ''' </summary>
    Public m_xDPI, m_yDPI As Double
    ''' <summary>
    ''' Distances from the anchored page edges, kept in pixels whatever unit is shown.
    ''' </summary>
    Public m_XOffset, m_YOffset As Double
    ''' <summary>
    ''' Page size in pixels; while either value is zero, ShowPreView draws nothing.
    ''' </summary>
    Public m_dwWidth As Double = 0, m_dwHeight As Double = 0
    ''' <summary>
    ''' Index of IDC_COMBO_SIZE that selects the small, medium or large preset in SetSizeValues.
    ''' </summary>
    Public m_nSize As Integer
    ''' <summary>
    ''' Symbol width in pixels as reported by GetQRWidth, or 400 when SetSizeValues falls back.
    ''' </summary>
    Public m_Width As Int16
    Public MAXSTRINGLENGTH As Integer = 1852
    Public SMALL_PIXELSIZE As Integer = 5
    Public MEDIUM_PIXELSIZE As Integer = 8
    Public LARGE_PIXELSIZE As Integer = 12
    Public SMALL_QUIETZONESIZE As Integer = 5
    Public MEDIUM_QUIETZONESIZE As Integer = 8
    Public LARGE_QUIETZONESIZE As Integer = 12

    ''' <summary>
    ''' Main form whose active MDI child supplies the image handle and the QR object used to measure
    ''' the symbol.
    ''' </summary>
    Public pparent As Form1

    ''' <summary>
    ''' SynchronizingObject makes the timer raise this on the form's thread, and stopping it after
    ''' the first tick means the preview is drawn once.
    ''' </summary>
    Private Sub OnTimedEvent(ByVal source As Object, ByVal e As System.Timers.ElapsedEventArgs)
        ShowPreView()
        source.Stop()
    End Sub

    ''' <summary>
    ''' Setting a combo's SelectedIndex runs its SelectedIndexChanged handler, so the fields are
    ''' assigned first and the labels, offsets and width are then refreshed explicitly.
    ''' </summary>
    Public Sub New(ByVal iWidth As Integer, ByVal iHeight As Integer)
        MyBase.New()

        'This call is required by the Win Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        PixelSize = MEDIUM_PIXELSIZE
        QuietZoneSize = MEDIUM_QUIETZONESIZE
        ErrorCorrectionLevel = 2
        Rotation = 0

        m_nAlign = 1
        Unit = 0
        m_XOffset = 50
        m_YOffset = 50

        m_xDPI = 300
        m_yDPI = 300

        m_dwWidth = iWidth
        m_dwHeight = iHeight
        m_nSize = 1
        IDC_COMBO_UNIT.SelectedIndex = Unit
        IDC_COMBO_ALIGN.SelectedIndex = m_nAlign
        IDC_COMBO_ROTATION.SelectedIndex = Rotation
        IDC_COMBO_SIZE.SelectedIndex = m_nSize
        ShowUnit()
        SetOffsetValues()
        SetSizeValues()

        ' Drawing is deferred 200 ms so that it happens after construction rather than inside it.
        Dim myTimer As System.Timers.Timer = New System.Timers.Timer
        AddHandler myTimer.Elapsed, AddressOf OnTimedEvent
        myTimer.SynchronizingObject = Me

        myTimer.Interval = 200
        myTimer.Enabled = True

    End Sub

    Private Sub ButtonOK_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' Recomputes the width and redraws, so bConflict matches the current settings before it is
        ' checked.
        SetSizeValues()
        ShowPreView()
        If (bConflict = True) Then
            System.Windows.Forms.MessageBox.Show("Cannot write the barcode: it is out of range!", "Barcode QR Sample", System.Windows.Forms.MessageBoxButtons.OK)
            ShowPreView()
            Exit Sub
        End If

        If EDTQRSTRING.Text.Length <= 0 Then
            System.Windows.Forms.MessageBox.Show("Please enter a string to code!", "Barcode QR Sample", System.Windows.Forms.MessageBoxButtons.OK)
            ShowPreView()
            EDTQRSTRING.Focus()
            Exit Sub
        End If

        QRStr = EDTQRSTRING.Text
        Rotation = IDC_COMBO_ROTATION.SelectedIndex

        ' Fills the output rectangle that the caller reads once the dialog closes.
        CreateOutput()

        Me.Close()
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub ButtonCancel_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Each keystroke rebuilds the symbol data, so the width and the preview follow the text as it
    ''' is typed.
    ''' </summary>
    Private Sub EDTQRSTRING_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EDTQRSTRING.TextChanged
        SetSizeValues()
        ShowPreView()
    End Sub

    Private Sub EDTQRSTRING_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles EDTQRSTRING.Leave
        SetSizeValues()
        ShowPreView()
    End Sub

    Private Sub IDC_COMBO_UNIT_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IDC_COMBO_UNIT.SelectedIndexChanged
        Unit = IDC_COMBO_UNIT.SelectedIndex
        ShowUnit()
        SetOffsetValues()
        SetSizeValues()
    End Sub

    Private Sub IDC_COMBO_ALIGN_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IDC_COMBO_ALIGN.SelectedIndexChanged
        m_nAlign = IDC_COMBO_ALIGN.SelectedIndex
        ShowPreView()
    End Sub

    Private Sub IDC_COMBO_SIZE_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IDC_COMBO_SIZE.SelectedIndexChanged
        m_nSize = IDC_COMBO_SIZE.SelectedIndex
        SetSizeValues()
        ShowPreView()
    End Sub

    ''' <summary>
    ''' The rotation is read from this combo only when OK is pressed.
    ''' </summary>
    Private Sub IDC_COMBO_ROTATION_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IDC_COMBO_ROTATION.SelectedIndexChanged
    End Sub

    Private Sub IDC_XOFFSET_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IDC_XOFFSET.Leave
        Dim data As Int16
        Try
            ' Parses a base-10 Int16; text that is not a number, is above 32767 or is below 1 goes
            ' to the Catch, which keeps the previous offset and returns focus to the box.
            data = Convert.ToInt16(IDC_XOFFSET.Text, 10)
            If data < 1 Then
                Throw New ArgumentNullException
            End If
        Catch
            System.Windows.Forms.MessageBox.Show("Please enter only numeric value to the X Offset.", _
                                                    "Barcode Sample", _
                                                    System.Windows.Forms.MessageBoxButtons.OK)
            ShowPreView()
            IDC_XOFFSET.Focus()
            Exit Sub
        End Try
        ' Converts the typed value back to pixels; for example, 10 mm at 300 dpi gives 10 × 300 /
        ' 25.4 ≈ 118.1 pixels.
        If Unit = 0 Then 'pixels
            m_XOffset = data
        ElseIf Unit = 1 Then 'mm
            m_XOffset = data * m_xDPI / 25.4
        ElseIf Unit = 2 Then 'inch/100
            m_XOffset = data * m_xDPI / 100.0
        End If
        ShowPreView()
    End Sub

    Private Sub IDC_YOFFSET_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles IDC_YOFFSET.Leave
        Dim data As Int16
        Try
            ' Follows the same rules as the X offset, using the vertical resolution.
            data = Convert.ToInt16(IDC_YOFFSET.Text, 10)
            If data < 1 Then
                Throw New ArgumentNullException
            End If
        Catch
            System.Windows.Forms.MessageBox.Show("Please enter only numeric value to the Y Offset.", _
                                                    "Barcode Sample", _
                                                    System.Windows.Forms.MessageBoxButtons.OK)
            ShowPreView()
            IDC_YOFFSET.Focus()
            Exit Sub
        End Try
        If Unit = 0 Then 'pixels
            m_YOffset = data
        ElseIf Unit = 1 Then 'mm
            m_YOffset = data * m_yDPI / 25.4
        ElseIf Unit = 2 Then 'inch/100
            m_YOffset = data * m_yDPI / 100.0
        End If
        ShowPreView()
    End Sub

    Private Sub IDC_ADVANCED_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IDC_ADVANCED.Click
        ' The dialog starts from the current values, which are copied back only when it closes
        ' with OK.
        Dim advsetdlg As New FormAdvancedSettings
        advsetdlg.PixelSize = PixelSize
        advsetdlg.QuietZoneSize = QuietZoneSize
        advsetdlg.ErrorCorrectionLevel = ErrorCorrectionLevel

        Dim res As DialogResult = advsetdlg.ShowDialog()
        If res = Windows.Forms.DialogResult.OK Then
            PixelSize = advsetdlg.PixelSize
            QuietZoneSize = advsetdlg.QuietZoneSize
            ErrorCorrectionLevel = advsetdlg.ErrorCorrectionLevel
            SetSizeValues()
            ShowPreView()
        End If
    End Sub

    Private Sub frmQRWriting_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Drawing done through CreateGraphics is not retained, so the preview is redrawn on every
        ' repaint of the form.
        ShowPreView()
    End Sub

    Private Sub ShowUnit()
        If Unit = 0 Then  'pixels
            IDC_UNIT1.Text = "pixels"
            IDC_UNIT2.Text = "pixels"
            IDC_UNIT3.Text = "pixels"
        ElseIf Unit = 1 Then  'mm
            IDC_UNIT1.Text = "mm"
            IDC_UNIT2.Text = "mm"
            IDC_UNIT3.Text = "mm"
        ElseIf Unit = 2 Then  'inch/100
            IDC_UNIT1.Text = "inch/100"
            IDC_UNIT2.Text = "inch/100"
            IDC_UNIT3.Text = "inch/100"
        End If
    End Sub

    Private Sub SetOffsetValues()
        If Unit = 0 Then
            ' Adding 0.5 before Int rounds a positive value to the nearest whole number; the
            ' 118.1-pixel offset above displays as Int(25.4 × 118.1 / 300 + 0.5) = Int(10.5) = 10
            ' mm.
            IDC_XOFFSET.Text = Convert.ToString(Int(m_XOffset + 0.5))
            IDC_YOFFSET.Text = Convert.ToString(Int(m_YOffset + 0.5))
        ElseIf Unit = 1 Then
            IDC_XOFFSET.Text = Convert.ToString(Int(25.4 * m_XOffset / m_xDPI + 0.5))
            IDC_YOFFSET.Text = Convert.ToString(Int(25.4 * m_YOffset / m_yDPI + 0.5))
        ElseIf Unit = 2 Then
            IDC_XOFFSET.Text = Convert.ToString(Int(100.0 * m_XOffset / m_xDPI + 0.5))
            IDC_YOFFSET.Text = Convert.ToString(Int(100.0 * m_YOffset / m_yDPI + 0.5))
        End If
    End Sub

    Private Sub SetSizeValues()
        ' The size preset sets the pixel and quiet-zone size on every call, before the QR object
        ' is configured.
        If m_nSize = 0 Then
            PixelSize = SMALL_PIXELSIZE
            QuietZoneSize = SMALL_QUIETZONESIZE
        ElseIf m_nSize = 1 Then
            PixelSize = MEDIUM_PIXELSIZE
            QuietZoneSize = MEDIUM_QUIETZONESIZE
        ElseIf m_nSize = 2 Then
            PixelSize = LARGE_PIXELSIZE
            QuietZoneSize = LARGE_QUIETZONESIZE
        End If

        QRStr = EDTQRSTRING.Text

        Try
            If EDTQRSTRING.Text.Length > 0 Then
                ' A view that is not an MDI child, or any exception in this block (such as a
                ' character that Convert.ToByte cannot turn into a byte), gives a width of 400;
                ' with empty text, m_Width keeps its previous value.
                Dim pView As MDIView = pparent.ActiveMdiChild

                If False = pView.IsMdiChild Then
                    m_Width = 400
                Else
                    Dim hDib As Long
                    Dim bResult As Boolean

                    hDib = pView.BiDisp.hDib
                    ' The QR object must get size, orientation, level and data before GetQRWidth, or
                    ' the width would describe the previous settings.
                    pView.BiBwQR.PixelSize = PixelSize
                    pView.BiBwQR.ECCLevel = ErrorCorrectionLevel
                    pView.BiBwQR.QuietZoneSize = QuietZoneSize
                    pView.BiBwQR.Orientation = Rotation

                    ' The array length is set first, then the array is filled with one byte per
                    ' character, by index.
                    pView.BiBwQR.SetBarcodeArrayLength(QRStr.Length)

                    Dim i As System.Int32
                    Dim ch As Byte
                    For i = 0 To QRStr.Length - 1
                        ch = Convert.ToByte(QRStr.Chars(i))
                        bResult = pView.BiBwQR.SetBarcodeArrayElementAt(i, ch)
                    Next i

                    m_Width = pView.BiBwQR.GetQRWidth(hDib)
                End If
            End If
        Catch
            m_Width = 400
        End Try

        If Unit = 0 Then 'pixels
            ' Width is shown using only the horizontal dpi.
            IDC_WIDTH.Text = Convert.ToString(Int(m_Width + 0.5))
        ElseIf Unit = 1 Then 'mm
            IDC_WIDTH.Text = Convert.ToString(Int(25.4 * m_Width / m_xDPI + 0.5))
        ElseIf Unit = 2 Then 'inch/100
            IDC_WIDTH.Text = Convert.ToString(Int(100.0 * m_Width / m_xDPI + 0.5))
        End If
    End Sub

    Private Sub CreateOutput()
        'align x
        If m_nAlign = 0 Or m_nAlign = 2 Then
            ' Alignments 0 and 2 measure from the left edge, the others from the right; a
            ' 1000-pixel page, a 50-pixel offset and a 200-pixel symbol give rLeft = 1000 − 50 −
            ' 200 = 750.
            rLeft = Int(m_XOffset)
        Else
            rLeft = Int(m_dwWidth - m_XOffset - m_Width)
        End If

        'align y
        If (m_nAlign = 0) Or (m_nAlign = 1) Then
            ' Alignments 0 and 1 measure from the top edge, the others from the bottom.
            rTop = Int(m_YOffset)
        Else
            rTop = Int(m_dwHeight - m_YOffset - m_Width)
        End If

        ' These are sizes, not coordinates: ShowPreView adds them to the left and top.
        rRight = Int(m_Width)
        rBottom = Int(m_Width)

    End Sub

    Private Sub ShowPreView()
        ' Without a page size there is nothing to scale against, and facx below would divide by
        ' zero.
        If (m_dwWidth = 0 Or m_dwHeight = 0) Then
            Exit Sub
        End If

        Dim drawrect As System.Drawing.Rectangle
        Dim g As System.Drawing.Graphics = IDC_PREVIEW.CreateGraphics()

        Dim gray_pen As System.Drawing.Pen = New System.Drawing.Pen(Color.Gray)
        Dim white_br As System.Drawing.Brush = New System.Drawing.SolidBrush(Color.White)
        Dim dark_br As System.Drawing.Brush = New System.Drawing.SolidBrush(Color.DarkGray)
        Dim red_br As System.Drawing.Brush = New System.Drawing.SolidBrush(Color.Red)

        'get rectangle to draw in
        drawrect = IDC_PREVIEW.ClientRectangle

        Dim fWidth, fHeight As Double

        fWidth = m_dwWidth
        fHeight = m_dwHeight

        ' Shrinks the page 5% at a time, keeping its aspect ratio, until it fits inside the
        ' preview control.
        While (fWidth > drawrect.Width) Or (fHeight > drawrect.Height)
            fWidth *= 0.95
            fHeight *= 0.95
        End While

        Dim xMid As Long
        Dim yMid As Long
        Dim xMax As Long
        Dim yMax As Long

        ' Centers the scaled page in the preview: xMid and yMid are its top-left corner, and xMax
        ' and yMax are its bottom-right corner.
        xMid = (drawrect.Width / 2) - (fWidth / 2)
        yMid = (drawrect.Height / 2) - (fHeight / 2)
        xMax = (drawrect.Width / 2) + (fWidth / 2)
        yMax = (drawrect.Height / 2) + (fHeight / 2)

        '''''''''''''''''''''''''''
        'draw the page containing the barcode
        g.DrawRectangle(gray_pen, xMid, yMid, xMax - xMid, yMax - yMid)
        g.FillRectangle(white_br, xMid + 1, yMid + 1, xMax - xMid - 1, yMax - yMid - 1)

        '''''''''''''''''''''''''''
        'draw the barcode
        CreateOutput()
        Dim facx As Double
        ' One factor is used for both axes because width and height were shrunk together.
        facx = fWidth / m_dwWidth

        Dim inner_Left, inner_Top, inner_Right, inner_Bottom As Long
        inner_Left = xMid + facx * rLeft
        inner_Top = yMid + facx * rTop
        inner_Right = inner_Left + (facx * rRight)
        inner_Bottom = inner_Top + (facx * rBottom)

        ' Reset on each full draw, so after a draw the flag describes that preview.
        bConflict = False

        'check for failure
        If inner_Left < xMid Or inner_Top < yMid Or inner_Right > xMax Or inner_Bottom > yMax Then
            bConflict = True
        End If

        'clip bar codes
        If inner_Left < xMid Then inner_Left = xMid
        ' Clipping keeps the drawn rectangle on the page, and a rectangle that needed clipping has
        ' already set bConflict, so it is filled red.
        If inner_Left > xMax Then inner_Left = xMax
        If inner_Top < yMid Then inner_Top = yMid
        If inner_Top > yMax Then inner_Top = yMax

        If inner_Right < xMid Then inner_Right = xMid
        If inner_Right > xMax Then inner_Right = xMax
        If inner_Bottom < yMid Then inner_Bottom = yMid
        If inner_Bottom > yMax Then inner_Bottom = yMax

        'draw barcode
        If bConflict Then
            g.FillRectangle(red_br, inner_Left, inner_Top, (inner_Right - inner_Left), (inner_Bottom - inner_Top))
        Else
            g.FillRectangle(dark_br, inner_Left, inner_Top, (inner_Right - inner_Left), (inner_Bottom - inner_Top))
        End If

        gray_pen.Dispose()
        white_br.Dispose()
        dark_br.Dispose()
        red_br.Dispose()
        g.Dispose()
        'end of ShowPreView()
    End Sub
End Class
