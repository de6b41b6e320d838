''' <summary>
''' A dialog that collects a PDF417 data string with placement, rotation and size options, and turns
''' them into a barcode rectangle on a picture whose pixel size is given to the constructor. Offsets
''' and sizes are held internally in pixels at 300 DPI and converted to or from the chosen unit
''' whenever the edit boxes are filled or read. SetSizeValues derives module sizes from the size
''' preset and asks the active MDI child's ElnoRel object for the barcode's width and height,
''' falling back to 400 by 133.33 pixels. CreateOutput turns offsets, alignment, rotation and that
''' size into rLeft, rTop, rRight and rBottom, which ShowPreView draws scaled into IDC_PREVIEW. If
''' pparent is Nothing, the size lookup throws, is caught, and the fallback size is used.
''' </summary>
Public Class frmP417Writing

    ''' <summary>
    ''' After CreateOutput, rLeft and rTop are the barcode's top-left corner in picture pixels,
    ''' while rRight and rBottom hold its width and height rather than edge coordinates.
    ''' </summary>
    Public rLeft As Integer
    Public rTop As Integer
    Public rRight As Integer
    Public rBottom As Integer
    ''' <summary>
    ''' Combo index; 0 and 2 keep the barcode width horizontal in CreateOutput, any other value
    ''' swaps width and height.
    ''' </summary>
    Public Rotation As Integer
    ''' <summary>
    ''' Rows and Columns start at 0 and change only through the advanced dialog; they are passed to
    ''' ElnoRel unchanged.
    ''' </summary>
    Public Rows As Integer
    Public Columns As Integer
    Public ECCLevel As Integer
    Public ModuleWidth As Integer
    Public ModuleHeight As Integer
    Public Truncated As Boolean
    ''' <summary>
    ''' 0 is pixels, 1 is mm, 2 is inch/100; it selects the conversion used for the offset and size
    ''' boxes.
    ''' </summary>
    Public Unit As Short
    Public P417Str As String
    ''' <summary>
    ''' 0 small, 1 medium, 2 large; any other value (3, user defined) keeps the module sizes from
    ''' the advanced dialog.
    ''' </summary>
    Public m_nSize As Integer
    ''' <summary>
    ''' Alignment index: 0 and 2 measure the X offset from the left edge and others from the right;
    ''' 0 and 1 measure the Y offset from the top and others from the bottom.
    ''' </summary>
    Public m_nAlign As Short
    ''' <summary>
    ''' Offsets are always stored in pixels, whatever unit the user typed them in.
    ''' </summary>
    Public m_XOffset As Double
    Public m_YOffset As Double
    Public m_xDPI As Double
    Public m_yDPI As Double
    ''' <summary>
    ''' Barcode size in pixels before rotation, set by SetSizeValues.
    ''' </summary>
    Public m_Width As Double
    Public m_Height As Double
    'those are the width and the left in 300dpi

    Public m_dwWidth As Double = 0 'picture width
    Public m_dwHeight As Double = 0 'picture height

    ''' <summary>
    ''' Upper bound on the number of characters ButtonOK accepts.
    ''' </summary>
    Public MAXSTRINGLENGTH As Integer = 928
    ''' <summary>
    ''' Preset module sizes copied into ModuleWidth and ModuleHeight by SetSizeValues according to
    ''' m_nSize.
    ''' </summary>
    Public SMALL_MODULEWIDTH As Integer = 1
    Public SMALL_MODULEHEIGHT As Integer = 18

    Public MEDIUM_MODULEWIDTH As Integer = 2
    Public MEDIUM_MODULEHEIGHT As Integer = 24

    Public LARGE_MODULEWIDTH As Integer = 3
    Public LARGE_MODULEHEIGHT As Integer = 36
    ''' <summary>
    ''' The fields are set before the combo indexes because assigning SelectedIndex can raise the
    ''' SelectedIndexChanged handlers, which read these fields and call SetSizeValues or
    ''' ShowPreView.
    ''' </summary>
    Sub New(ByVal iWidth As Integer, ByVal iHeight As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call	
        'Get picture width ,height and resolution to initialize class members
        m_dwWidth = iWidth
        m_dwHeight = iHeight
        Rotation = 0
        Truncated = False
        ECCLevel = 9

        Rows = 0
        Columns = 0
        ModuleWidth = MEDIUM_MODULEWIDTH
        ModuleHeight = MEDIUM_MODULEHEIGHT
        m_nAlign = 1
        m_nSize = 1
        Unit = 0

        m_xDPI = 300
        m_yDPI = 300
        rLeft = 50
        rTop = 50

        ' 50 pixels at 300 DPI shows as 4 in mm (50 * 25.4 / 300 = 4.23, rounded).
        m_XOffset = 50
        m_YOffset = 50

        'init controls
        IDC_COMBO_UNIT.SelectedIndex = Unit
        IDC_COMBO_ALIGN.SelectedIndex = m_nAlign
        IDC_COMBO_ROTATION.SelectedIndex = Rotation
        IDC_COMBO_SIZE.SelectedIndex = m_nSize
        ShowUnit()
        SetOffsetValues()
        SetSizeValues()
        ' A one-shot 200 ms timer draws the first preview once the form is up; SynchronizingObject
        ' makes Elapsed run on the form's thread so it can draw.
        Dim aTimer As New System.Timers.Timer
        AddHandler aTimer.Elapsed, AddressOf OnTimedEvent
        aTimer.SynchronizingObject = Me
        aTimer.Interval = 200
        aTimer.Enabled = True
    End Sub

    Private Sub frmP417Writing_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    ' The event handler for the Timer.Elapsed event.  
    Private Sub OnTimedEvent(ByVal source As Object, _
            ByVal e As System.Timers.ElapsedEventArgs)
        ShowPreView()
        ' Stopping after the first tick keeps it one-shot; later redraws come from Paint and the
        ' control handlers.
        source.Stop()

    End Sub
    ''' <summary>
    ''' The caller must set this; its ActiveMdiChild is cast to MDIView to measure the barcode.
    ''' </summary>
    Public pparent As Form1

    ''' <summary>
    ''' Accepts strings of 1 to MAXSTRINGLENGTH characters, then refreshes rotation, size and the
    ''' final rectangle before closing with OK.
    ''' </summary>
    Private Sub ButtonOK_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        If EDTP417STRING.Text.Length <= 0 Then
            MessageBox.Show("Please enter a string to code!", "Barcode PDF-417 Sample", MessageBoxButtons.OK)
            EDTP417STRING.Focus()
            Exit Sub
        ElseIf EDTP417STRING.Text.Length > MAXSTRINGLENGTH Then
            MessageBox.Show("Data string is too long!", "Barcode PDF-417 Sample", MessageBoxButtons.OK)
            EDTP417STRING.Focus()
            Exit Sub
        Else
            P417Str = EDTP417STRING.Text
        End If
        Rotation = IDC_COMBO_ROTATION.SelectedIndex
        ' Recomputing the size here makes m_Width and m_Height match the final string before
        ' CreateOutput uses them.
        SetSizeValues()

        CreateOutput()
        rRight = 0
        Me.Close()
        Me.DialogResult = DialogResult.OK

    End Sub

    Private Sub ButtonCancel_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub EDTP417STRING_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EDTP417STRING.TextChanged
        SetSizeValues()
        ShowPreView()
    End Sub

    Private Sub EDTP417STRING_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EDTP417STRING.Leave
        SetSizeValues()
        ShowPreView()
    End Sub
    Private Sub IDC_COMBO_UNIT_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles IDC_COMBO_UNIT.SelectedIndexChanged

        'combo box was changed by the user
        Unit = IDC_COMBO_UNIT.SelectedIndex
        ShowUnit()
        SetOffsetValues()
        SetSizeValues()

    End Sub

    Private Sub IDC_COMBO_ALIGN_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles IDC_COMBO_ALIGN.SelectedIndexChanged
        'combo box was changed by the user
        m_nAlign = IDC_COMBO_ALIGN.SelectedIndex
        ShowPreView()
    End Sub

    ''' <summary>
    ''' The height box is enabled only for the user-defined size (index 3).
    ''' </summary>
    Private Sub IDC_COMBO_SIZE_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles IDC_COMBO_SIZE.SelectedIndexChanged
        'combo box was changed by the user
        m_nSize = IDC_COMBO_SIZE.SelectedIndex
        If m_nSize = 3 Then
            IDC_HEIGHT.Enabled = True
        Else
            IDC_HEIGHT.Enabled = False
        End If

        SetSizeValues()
        ShowPreView()
    End Sub
    Private Sub IDC_COMBO_ROTATION_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles IDC_COMBO_ROTATION.SelectedIndexChanged

        'combo box was changed by the user
        Rotation = IDC_COMBO_ROTATION.SelectedIndex
        ShowPreView()
       
    End Sub

    ''' <summary>
    ''' Text that is not a base-10 Int16, or a value below 1, lands in the Catch, which refocuses
    ''' the box and leaves m_XOffset unchanged.
    ''' </summary>
    Private Sub IDC_XOFFSET_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles IDC_XOFFSET.Leave

        'edit box lost the focus

        Dim x As Short
        Try
            x = Convert.ToInt16(IDC_XOFFSET.Text, 10)
            If x < 1 Then
                ' Throwing here only routes values below 1 to the same message as non-numeric
                ' input.
                Throw New ArgumentNullException
            End If
        Catch
            MessageBox.Show("Please enter only numeric value to the X Offset.", "Barcode Sample", MessageBoxButtons.OK)
            IDC_XOFFSET.Focus()
            Exit Sub
        End Try

        ' Converts to pixels; for example 10 mm gives 10 * 300 / 25.4 = 118.11 pixels.
        If (Unit = 0) Then
            'pixels
            m_XOffset = x
        ElseIf Unit = 1 Then
            'mm
            m_XOffset = x * m_xDPI / 25.4
        ElseIf Unit = 2 Then
            'inch/100
            m_XOffset = x * m_xDPI / 100
        End If
        ShowPreView()

    End Sub

    ''' <summary>
    ''' Mirrors the X offset handler using m_yDPI; for example 5 inch/100 gives 5 * 300 / 100 = 15
    ''' pixels.
    ''' </summary>
    Private Sub IDC_YOFFSET_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles IDC_YOFFSET.Leave

        'edit box lost the focus

        Dim y As Short
        Try
            y = Convert.ToInt16(IDC_YOFFSET.Text, 10)
            If y < 1 Then
                Throw New ArgumentNullException()
            End If
        Catch
            MessageBox.Show("Please enter only numeric value to the Y Offset.", "Barcode Sample", MessageBoxButtons.OK)
            IDC_YOFFSET.Focus()
            Exit Sub
        End Try

        If (Unit = 0) Then
            'pixels
            m_YOffset = y
        ElseIf Unit = 1 Then
            'mm
            m_YOffset = y * m_yDPI / 25.4
        ElseIf Unit = 2 Then
            'inch/100
            m_YOffset = y * m_yDPI / 100
        End If
        ShowPreView()

    End Sub

    Private Sub IDC_WIDTH_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles IDC_WIDTH.Leave
        'do nothing

        
    End Sub

    Private Sub IDC_HEIGHT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles IDC_HEIGHT.Leave
        'do nothing
    End Sub

    ''' <summary>
    ''' Current values are copied into the dialog and back only on OK; the size then switches to
    ''' user defined so SetSizeValues keeps these module sizes.
    ''' </summary>
    Private Sub IDC_ADVANCED_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IDC_ADVANCED.Click
        Dim m_AdvancedDlg As New FormAdvancedSettings()
        m_AdvancedDlg.Columns = Columns
        m_AdvancedDlg.Rows = Rows
        m_AdvancedDlg.ModuleHeight = ModuleHeight
        m_AdvancedDlg.ModuleWidth = ModuleWidth
        m_AdvancedDlg.Truncated = Truncated
        m_AdvancedDlg.ECCLevel = ECCLevel
        Dim dwReply As DialogResult = m_AdvancedDlg.ShowDialog()

        ' If "OK", get the data from the dialogue and return it 
        ' to the original user control and set up for a return
        If dwReply = DialogResult.OK Then
            Columns = m_AdvancedDlg.Columns
            Rows = m_AdvancedDlg.Rows
            ModuleHeight = m_AdvancedDlg.ModuleHeight
            ModuleWidth = m_AdvancedDlg.ModuleWidth
            Truncated = m_AdvancedDlg.Truncated
            ECCLevel = m_AdvancedDlg.ECCLevel
            m_nSize = 3
            ' Setting the index also raises the size handler, which enables the height box.
            IDC_COMBO_SIZE.SelectedIndex = m_nSize
            SetSizeValues()
            ShowPreView()
        End If
    End Sub
    ''' <summary>
    ''' The preview is drawn through CreateGraphics and is not retained, so each repaint draws it
    ''' again.
    ''' </summary>
    Private Sub frmP417Writing_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ShowPreView()
    End Sub

    Private Sub ShowUnit()
        If (Unit = 0) Then
            'pixels
            IDC_UNIT1.Text = "pixels"
            IDC_UNIT2.Text = "pixels"
            IDC_UNIT3.Text = "pixels"
            IDC_UNIT4.Text = "pixels"
        ElseIf Unit = 1 Then
            'mm
            IDC_UNIT1.Text = "mm"
            IDC_UNIT2.Text = "mm"
            IDC_UNIT3.Text = "mm"
            IDC_UNIT4.Text = "mm"
        ElseIf Unit = 2 Then
            'inch/100
            IDC_UNIT1.Text = "inch/100"
            IDC_UNIT2.Text = "inch/100"
            IDC_UNIT3.Text = "inch/100"
            IDC_UNIT4.Text = "inch/100"
        End If

    End Sub

    ''' <summary>
    ''' Converts the stored pixel offsets back to the current unit, rounding half up with Int(x +
    ''' 0.5); 50 pixels in inch/100 is 100 * 50 / 300 = 16.67, shown as 17.
    ''' </summary>
    Private Sub SetOffsetValues()
        If (Unit = 0) Then
            'pixels
            IDC_XOFFSET.Text = Convert.ToString(Int(m_XOffset + 0.5))
            IDC_YOFFSET.Text = Convert.ToString(Int(m_YOffset + 0.5))
        ElseIf Unit = 1 Then
            'mm
            IDC_XOFFSET.Text = Convert.ToString(Int((25.4 * m_XOffset / m_xDPI) + 0.5))
            IDC_YOFFSET.Text = Convert.ToString(Int((25.4 * m_YOffset / m_yDPI) + 0.5))
        ElseIf Unit = 2 Then
            'inch/100
            IDC_XOFFSET.Text = Convert.ToString(Int((100 * m_XOffset / m_xDPI) + 0.5))
            IDC_YOFFSET.Text = Convert.ToString(Int((100 * m_YOffset / m_yDPI) + 0.5))
        End If
    End Sub

    ''' <summary>
    ''' Sets module sizes from the preset, measures the barcode through ElnoRel, and shows the
    ''' result in the width and height boxes.
    ''' </summary>
    Private Sub SetSizeValues()

        If (m_nSize = 0) Then
            'small
            ModuleWidth = SMALL_MODULEWIDTH
            ModuleHeight = SMALL_MODULEHEIGHT
        ElseIf (m_nSize = 1) Then
            'medium
            ModuleWidth = MEDIUM_MODULEWIDTH
            ModuleHeight = MEDIUM_MODULEHEIGHT
        ElseIf (m_nSize = 2) Then
            'large
            ModuleWidth = LARGE_MODULEWIDTH
            ModuleHeight = LARGE_MODULEHEIGHT
        Else
            'user defined
            'use existing module values
        End If

        P417Str = EDTP417STRING.Text

        'Get size of preview barcode
        Try
            If EDTP417STRING.Text.Length > 0 Then
                ' If there is no active child, or it is not an MDIView, an exception follows and
                ' the Catch applies the fallback size.
                Dim pdfWrite As MDIView = CType(pparent.ActiveMdiChild, MDIView)
                If Not pdfWrite.IsMdiChild Then
                    m_Width = 400
                    m_Height = m_Width / 3
                Else
                    Dim hDib As Long = pdfWrite.BiDisp.hDib
                    pdfWrite.ElnoRel.Columns = Columns
                    pdfWrite.ElnoRel.Rows = Rows
                    pdfWrite.ElnoRel.ModuleHeight = ModuleHeight
                    pdfWrite.ElnoRel.ModuleWidth = ModuleWidth
                    pdfWrite.ElnoRel.Orientation = Rotation
                    pdfWrite.ElnoRel.ECCLevel = ECCLevel
                    pdfWrite.ElnoRel.TruncatedSymbol = Truncated


                    ' The string goes to ElnoRel one byte per character; Convert.ToByte on a
                    ' character above 255 throws OverflowException, which also ends in the
                    ' fallback size.
                    pdfWrite.ElnoRel.SetBarcodeArrayLength(P417Str.Length)
                    Dim succeeded As Boolean = True

                    If succeeded Then
                        Dim digit As Byte
                        For i As Integer = 0 To P417Str.Length - 1
                            digit = Convert.ToByte(P417Str.Chars(i))
                            succeeded = pdfWrite.ElnoRel.SetBarcodeArrayElementAt(i, digit)
                        Next
                        ' The measurement uses the child's hDib and the current rLeft and rTop.
                        m_Width = pdfWrite.ElnoRel.GetPDF417Width(hDib, rLeft, rTop)
                        m_Height = pdfWrite.ElnoRel.GetPDF417Height(hDib, rLeft, rTop)
                    Else
                        m_Width = 400
                        m_Height = m_Width / 3
                    End If
                End If
            Else
                ' Fallback size: 400 by 133.33 pixels.
                m_Width = 400
                m_Height = m_Width / 3
            End If
        Catch
            m_Width = 400
            m_Height = m_Width / 3
        End Try

        ' For example a 400 pixel width in mm shows as 25.4 * 400 / 300 = 33.87, rounded to 34.
        If (Unit = 0) Then

            'pixels
            IDC_WIDTH.Text = Convert.ToString(Int(m_Width + 0.5))
            IDC_HEIGHT.Text = Convert.ToString(Int(m_Height + 0.5))
        ElseIf Unit = 1 Then
            'mm
            IDC_WIDTH.Text = Convert.ToString(Int((25.4 * m_Width / m_xDPI) + 0.5))
            IDC_HEIGHT.Text = Convert.ToString(Int((25.4 * m_Height / m_yDPI) + 0.5))
        ElseIf Unit = 2 Then
            'inch/100
            IDC_WIDTH.Text = Convert.ToString(Int((100 * m_Width / m_xDPI) + 0.5))
            IDC_HEIGHT.Text = Convert.ToString(Int((100 * m_Height / m_yDPI) + 0.5))
        End If
    End Sub
    ''' <summary>
    ''' Places the barcode inside the picture; for a right-aligned barcode on a 2480 pixel wide
    ''' picture with a 50 pixel offset and 400 pixel width, rLeft = 2480 - 50 - 400 = 2030.
    ''' </summary>
    Private Sub CreateOutput()
        If (Rotation = 0) Or (Rotation = 2) Then

            'calc left position
            If (m_nAlign = 0) Or (m_nAlign = 2) Then
                rLeft = Int(m_XOffset)
            Else
                rLeft = Int(m_dwWidth - m_XOffset - m_Width)
            End If
            'calc top positon
            If (m_nAlign = 0) Or (m_nAlign = 1) Then
                rTop = Int(m_YOffset)
            Else
                rTop = Int(m_dwHeight - m_YOffset - m_Height)
            End If
            rRight = Int(m_Width)
            rBottom = Int(m_Height)
        Else

            'calc left position
            If (m_nAlign = 0) Or (m_nAlign = 2) Then
                rLeft = Int(m_XOffset)
            Else
                rLeft = Int(m_dwWidth - m_XOffset - m_Height)
            End If
            'calc top positon
            If (m_nAlign = 0) Or (m_nAlign = 1) Then
                rTop = Int(m_YOffset)
            Else
                rTop = Int(m_dwHeight - m_YOffset - m_Width)
            End If
            rRight = Int(m_Height)
            rBottom = Int(m_Width)

        End If

    End Sub
    ''' <summary>
    ''' Draws the picture scaled into IDC_PREVIEW as a white frame with a gray block for the
    ''' barcode, or a red block when the barcode leaves the picture.
    ''' </summary>
    Private Sub ShowPreView()

        If (m_dwWidth = 0) Or (m_dwHeight = 0) Then Exit Sub

        Dim m_pBrushBorder As New Pen(Color.Gray)
        Dim m_pBrushBk As Brush = New SolidBrush(Color.White)

        Dim m_pBrushGrayBar As Brush

        m_pBrushGrayBar = New SolidBrush(Color.DarkGray)
        Dim m_pBrushRedBar As Brush
        m_pBrushRedBar = New SolidBrush(Color.Red)
        Dim m_rcClient As Rectangle
        Dim m_Graphic As Graphics
        m_Graphic = IDC_PREVIEW.CreateGraphics()

        'get the update rectangle
        m_rcClient = IDC_PREVIEW.ClientRectangle

        'calc the dib values
        Dim m_nTop As Long
        Dim m_nBottom As Long
        Dim m_nLeft As Long
        Dim m_nRight As Long

        Dim dwWidth As Double
        Dim dwHeight As Double
        dwWidth = m_dwWidth
        dwHeight = m_dwHeight

        ' Shrinks both sides by 5% per pass until the picture fits the preview; a 2480 by 3508
        ' picture in a 300 by 400 area takes 43 passes, ending near 273 by 387.
        Do Until dwWidth <= m_rcClient.Width And dwHeight <= m_rcClient.Height
            dwWidth = dwWidth * 0.95
            dwHeight = dwHeight * 0.95
        Loop

        ' Centers the scaled picture in the preview area.
        m_nLeft = CLng(((m_rcClient.Width / 2) - (dwWidth / 2)))
        m_nTop = CLng(((m_rcClient.Height / 2) - (dwHeight / 2)))
        m_nRight = CLng(((m_rcClient.Width / 2) + (dwWidth / 2)))
        m_nBottom = CLng(((m_rcClient.Height / 2) + (dwHeight / 2)))

        m_Graphic.DrawRectangle(m_pBrushBorder, m_nLeft, m_nTop, m_nRight - m_nLeft, m_nBottom - m_nTop)
        m_Graphic.FillRectangle(m_pBrushBk, m_nLeft + 1, m_nTop + 1, m_nRight - m_nLeft - 1, m_nBottom - m_nTop - 1)

        ' Recomputes the rectangle so the preview follows the latest offsets, alignment and
        ' rotation.
        CreateOutput()
        'calc the zoom factor
        Dim dwZoomFactor As Double
        Dim dwBarcodeX As Long
        Dim dwBarcodeY As Long
        Dim dwBarcodeLeft As Long
        Dim dwBarcodeTop As Long

        ' Both sides shrank by the same factor, so one zoom value scales both axes.
        dwZoomFactor = dwWidth / m_dwWidth

        'calc the rect values
        dwBarcodeLeft = CLng(m_nLeft + dwZoomFactor * rLeft)
        dwBarcodeTop = CLng(m_nTop + dwZoomFactor * rTop)
        dwBarcodeX = CLng(dwBarcodeLeft + dwZoomFactor * rRight)
        dwBarcodeY = CLng(dwBarcodeTop + dwZoomFactor * rBottom)

        'Do not show Barcode since it does not fit the picture!
        Dim bFalse As Boolean = False
        ' The out-of-picture test runs before clamping, so an overhanging barcode is drawn in red
        ' while only its part inside the frame is painted.
        If (dwBarcodeLeft < m_nLeft Or dwBarcodeTop < m_nTop Or dwBarcodeX > m_nRight Or dwBarcodeY > m_nBottom) Then
            bFalse = True
        End If

        'draw on the screen
        If dwBarcodeLeft < m_nLeft Then dwBarcodeLeft = m_nLeft
        If dwBarcodeLeft > m_nRight Then dwBarcodeLeft = m_nRight

        If dwBarcodeTop < m_nTop Then dwBarcodeTop = m_nTop
        If dwBarcodeTop > m_nBottom Then dwBarcodeTop = m_nBottom

        If dwBarcodeX < m_nLeft Then dwBarcodeX = m_nLeft
        If dwBarcodeX > m_nRight Then dwBarcodeX = m_nRight

        If dwBarcodeY < m_nTop Then dwBarcodeY = m_nTop
        If dwBarcodeY > m_nBottom Then dwBarcodeY = m_nBottom
        If bFalse Then
            m_Graphic.FillRectangle(m_pBrushRedBar, dwBarcodeLeft, dwBarcodeTop, dwBarcodeX - dwBarcodeLeft, dwBarcodeY - dwBarcodeTop)
        Else
            m_Graphic.FillRectangle(m_pBrushGrayBar, dwBarcodeLeft, dwBarcodeTop, dwBarcodeX - dwBarcodeLeft, dwBarcodeY - dwBarcodeTop)
        End If
        'delete objects
        m_pBrushBorder.Dispose()
        m_pBrushBk.Dispose()
        m_pBrushGrayBar.Dispose()
        m_pBrushRedBar.Dispose()
        m_Graphic.Dispose()
    End Sub
End Class
