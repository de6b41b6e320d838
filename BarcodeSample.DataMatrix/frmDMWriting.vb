' A dialog that collects a Data Matrix string and its placement on an output image of m_dwWidth by
' m_dwHeight pixels, then works out the symbol's width and rectangle. SetSizeValues loads the text
' and settings into the active MDI child's BiBwDM control to get the width m_Width. CreateOutput
' turns the alignment, offsets and width into rLeft, rTop, rRight and rBottom. ShowPreView calls
' CreateOutput and draws a scaled preview. Offsets and width are always kept in pixels, and the
' Unit setting only changes how they are shown and entered. When OK is pressed, the caller reads
' the results from the public fields.
Imports AxBIDISPLib
Imports AxBIBWDMLib
Imports AxGalleDex
Imports System
Imports System.Runtime.InteropServices
Imports System.Threading

Public Class frmDMWriting

    Public rLeft As Integer ' rectangle for the barcode in the output DIB
    Public rTop As Integer
    Public rRight As Integer
    Public rBottom As Integer
    Public Rotation As Integer  'Rotation of the symbol
    ''' <summary>
    ''' Cell size passed to BiBwDM.CellSize. SetSizeValues overwrites it from the preset constants
    ''' for size choices 0 to 2, and keeps the Advanced dialog's value for choice 3.
    ''' </summary>
    Public PixelSize As Integer
    Public QuietZoneSize As Integer
    Public DataMatrixStr As String
    Public DMIndex As Integer
    Public DMTotalNum As Integer
    ''' <summary>
    ''' Used only when DMIndex is above zero, together with DMIndex and DMTotalNum, to turn on
    ''' structured append.
    ''' </summary>
    Public [FileID] As Long
    Public Unit As Short

    Public m_nAlign As Short
    Public m_xDPI As Double
    Public m_yDPI As Double
    ''' <summary>
    ''' Offsets are stored in pixels of the output image, whatever Unit is, and are converted to the
    ''' unit only for display.
    ''' </summary>
    Public m_XOffset As Double
    Public m_YOffset As Double
    ''' <summary>
    ''' Size of the output image in pixels, set by the constructor. If either is zero, ShowPreView
    ''' draws nothing.
    ''' </summary>
    Public m_dwWidth As Double = 0.0
    Public m_dwHeight As Double = 0.0
    Public m_nSize As Integer
    ''' <summary>
    ''' Symbol width in pixels from GetDataMatrixSize. It falls back to 400 when there is no text,
    ''' no MDI child, or any failure. CreateOutput uses it for both width and height.
    ''' </summary>
    Public m_Width As Short
    ''' <summary>
    ''' Upper limit on the text length, checked only when OK is pressed.
    ''' </summary>
    Public MAXSTRINGLENGTH As Integer
    Public SMALL_PIXELSIZE As Integer
    Public MEDIUM_PIXELSIZE As Integer
    Public LARGE_PIXELSIZE As Integer

    ''' <summary>
    ''' Must be assigned before SetSizeValues can reach the MDI child. While it is Nothing, the
    ''' Catch in SetSizeValues sets the width to 400.
    ''' </summary>
    Public pparent As Form1

    ''' <summary>
    ''' Stops the timer after its first tick, so the preview is drawn once soon after construction.
    ''' </summary>
    Private Sub OnTimedEvent(ByVal [source] As Object, ByVal e As System.Timers.ElapsedEventArgs)
        ShowPreView()
        [source].Stop()
    End Sub

    Public Sub New(ByVal iWidth As Integer, ByVal iHeight As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        MAXSTRINGLENGTH = 1556
        SMALL_PIXELSIZE = 6
        MEDIUM_PIXELSIZE = 10
        LARGE_PIXELSIZE = 18
        PixelSize = MEDIUM_PIXELSIZE
        QuietZoneSize = 4
        Rotation = 0
        m_nAlign = 1
        Unit = 0
        m_XOffset = 50.0
        m_YOffset = 50.0
        m_xDPI = 300.0
        m_yDPI = 300.0
        m_dwWidth = iWidth
        m_dwHeight = iHeight
        m_nSize = 1
        ' Setting SelectedIndex can raise the SelectedIndexChanged handlers, which read the fields
        ' assigned above. That is why the defaults come first.
        IDC_COMBO_UNIT.SelectedIndex = Unit
        IDC_COMBO_ALIGN.SelectedIndex = m_nAlign
        IDC_COMBO_ROTATION.SelectedIndex = Rotation
        IDC_COMBO_SIZE.SelectedIndex = m_nSize
        ShowUnit()
        SetOffsetValues()
        SetSizeValues()

        Dim aTimer As New System.Timers.Timer()

        ' Hook up the Elapsed event for the timer.
        AddHandler aTimer.Elapsed, AddressOf OnTimedEvent
        ' SynchronizingObject makes Elapsed run on the form's UI thread, so ShowPreView can draw
        ' on the preview control.
        aTimer.SynchronizingObject = Me

        ' Set the Interval to 200 milliseconds.
        aTimer.Interval = 200
        aTimer.Enabled = True

    End Sub

    Private Sub ButtonCancel_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click

        Me.Close()
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

    End Sub

    Private Sub ButtonOK_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        If (EDTDMSTRING.Text.Length <= 0) Then
            MessageBox.Show("Please enter a string to code!", "Barcode DM Sample")
            EDTDMSTRING.Focus()
            Return
        End If
        If (EDTDMSTRING.Text.Length > MAXSTRINGLENGTH) Then
            MessageBox.Show("Data string is too long!", "Barcode DM Sample")
            EDTDMSTRING.Focus()
            Return
        End If
        ' The text and rotation are captured, SetSizeValues refreshes m_Width, and CreateOutput
        ' then fills rLeft to rBottom for the caller.
        DataMatrixStr = EDTDMSTRING.Text
        Rotation = IDC_COMBO_ROTATION.SelectedIndex
        SetSizeValues()
        CreateOutput()

        Me.Close()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub IDC_ADVANCED_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles IDC_ADVANCED.Click
        Dim advSet As New FormAdvancedSettings()
        advSet.PixelSize = PixelSize
        advSet.QuietZoneSize = QuietZoneSize
        advSet.DMIndex = DMIndex
        advSet.DMTotalNum = DMTotalNum
        advSet.FileID = FileID
        Dim rRetValue As DialogResult
        rRetValue = advSet.ShowDialog()
        If (rRetValue = System.Windows.Forms.DialogResult.OK) Then
            PixelSize = advSet.PixelSize
            QuietZoneSize = advSet.QuietZoneSize
            DMIndex = advSet.DMIndex
            DMTotalNum = advSet.DMTotalNum
            [FileID] = advSet.FileID
            ' Index 3 is the custom size. SetSizeValues only maps indexes 0 to 2 to presets, so
            ' the PixelSize from the Advanced dialog is kept.
            m_nSize = 3
            IDC_COMBO_SIZE.SelectedIndex = m_nSize
            SetSizeValues()
            ShowPreView()
        End If
    End Sub

    Private Sub EDTDMSTRING_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EDTDMSTRING.TextChanged
        SetSizeValues()
        ShowPreView()
    End Sub


    Private Sub EDTDMSTRING_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EDTDMSTRING.Leave
        SetSizeValues()
        ShowPreView()
    End Sub

    ''' <summary>
    ''' A unit change rewrites the offset and width boxes from the stored pixel values, so nothing
    ''' is lost by switching units.
    ''' </summary>
    Private Sub IDC_COMBO_UNIT_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IDC_COMBO_UNIT.SelectedIndexChanged
        Unit = IDC_COMBO_UNIT.SelectedIndex
        ShowUnit()
        SetOffsetValues()
        SetSizeValues()
    End Sub

    ''' <summary>
    ''' Alignment changes only the placement, not m_Width, so no size recalculation is needed.
    ''' </summary>
    Private Sub IDC_COMBO_ALIGN_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IDC_COMBO_ALIGN.SelectedIndexChanged
        m_nAlign = IDC_COMBO_ALIGN.SelectedIndex
        ShowPreView()
    End Sub

    Private Sub IDC_COMBO_SIZE_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IDC_COMBO_SIZE.SelectedIndexChanged
        m_nSize = IDC_COMBO_SIZE.SelectedIndex
        SetSizeValues()
        ShowPreView()
    End Sub


    Private Sub IDC_COMBO_ROTATION_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IDC_COMBO_ROTATION.SelectedIndexChanged
    End Sub

    Private Sub IDC_XOFFSET_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IDC_XOFFSET.Leave
        Dim OffsetValue As Short
        Try
            ' Convert.ToInt16 throws on non-numeric text or values outside Int16. Values below 1
            ' are thrown on purpose so they take the same message path.
            OffsetValue = Convert.ToInt16(IDC_XOFFSET.Text, 10)
            If (OffsetValue < 1) Then
                Throw New ArgumentNullException
            End If
        Catch
            MessageBox.Show("Please enter only numeric value to the X Offset.", "Barcode Sample")
            IDC_XOFFSET.Focus()
            Return
        End Try

        ' The entry is converted to pixels at m_xDPI. For example, 10 mm at 300 DPI gives 10 * 300
        ' / 25.4, about 118.1 pixels.
        If (Unit = 0) Then
            m_XOffset = OffsetValue
        ElseIf (Unit = 1) Then
            m_XOffset = OffsetValue * m_xDPI / 25.4
        ElseIf (Unit = 2) Then
            m_XOffset = OffsetValue * m_xDPI / 100.0
        End If
        ShowPreView()
    End Sub

    Private Sub IDC_YOFFSET_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IDC_YOFFSET.Leave
        Dim OffsetValue As Short
        Try
            OffsetValue = Convert.ToInt16(IDC_YOFFSET.Text, 10)
            If (OffsetValue < 1) Then
                Throw New ArgumentNullException
            End If
        Catch
            MessageBox.Show("Please enter only numeric value to the Y Offset.", "Barcode Sample")
            IDC_YOFFSET.Focus()
            Return
        End Try

        ' Same conversion as the X offset, using m_yDPI.
        If (Unit = 0) Then
            m_YOffset = OffsetValue
        ElseIf (Unit = 1) Then
            m_YOffset = OffsetValue * m_yDPI / 25.4
        ElseIf (Unit = 2) Then
            m_YOffset = OffsetValue * m_yDPI / 100.0
        End If

        ShowPreView()
    End Sub

    ''' <summary>
    ''' The preview is drawn through CreateGraphics, so it is not kept by the control and must be
    ''' redrawn on every paint.
    ''' </summary>
    Private Sub frmDMWriting_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        ShowPreView()
    End Sub

    Private Sub IDC_WIDTH_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IDC_WIDTH.Leave
        Exit Sub
    End Sub

    Private Sub ShowUnit()
        If (Unit = 0) Then
            IDC_UNIT1.Text = "pixels"
            IDC_UNIT2.Text = "pixels"
            IDC_UNIT3.Text = "pixels"
        ElseIf (Unit = 1) Then
            IDC_UNIT1.Text = "mm"
            IDC_UNIT2.Text = "mm"
            IDC_UNIT3.Text = "mm"
        ElseIf (Unit = 2) Then
            IDC_UNIT1.Text = "inch/100"
            IDC_UNIT2.Text = "inch/100"
            IDC_UNIT3.Text = "inch/100"
        End If
    End Sub

    ''' <summary>
    ''' Converts the pixel offsets into the current unit and rounds by adding 0.5 before Int. For
    ''' example, 118.1 px becomes 25.4 * 118.1 / 300 + 0.5 = 10.5, which shows as 10 mm. The default
    ''' 50 px in inch/100 gives 16.67 + 0.5, which shows as 17.
    ''' </summary>
    Private Sub SetOffsetValues()
        If (Unit = 0) Then
            IDC_XOFFSET.Text = Convert.ToString([Int](m_XOffset + 0.5))
            IDC_YOFFSET.Text = Convert.ToString([Int](m_YOffset + 0.5))
        ElseIf (Unit = 1) Then
            IDC_XOFFSET.Text = Convert.ToString([Int](25.4 * m_XOffset / m_xDPI + 0.5))
            IDC_YOFFSET.Text = Convert.ToString([Int](25.4 * m_YOffset / m_yDPI + 0.5))
        ElseIf (Unit = 2) Then
            IDC_XOFFSET.Text = Convert.ToString([Int](100.0 * m_XOffset / m_xDPI + 0.5))
            IDC_YOFFSET.Text = Convert.ToString([Int](100.0 * m_YOffset / m_yDPI + 0.5))
        End If
    End Sub

    ''' <summary>
    ''' Picks the PixelSize preset and asks BiBwDM for the symbol width of the current text and
    ''' settings. It then shows the width in the current unit.
    ''' </summary>
    Private Sub SetSizeValues()
        If (m_nSize = 0) Then
            PixelSize = SMALL_PIXELSIZE
        ElseIf (m_nSize = 1) Then
            PixelSize = MEDIUM_PIXELSIZE
        ElseIf (m_nSize = 2) Then
            PixelSize = LARGE_PIXELSIZE
        End If

        ' A zero cell size leaves m_Width and the width box unchanged.
        If (PixelSize = 0) Then Return

        Dim bRet As Boolean
        DataMatrixStr = Me.EDTDMSTRING.Text

        Try
            Dim f1 As MDIView
            If Me.EDTDMSTRING.Text.Length > 0 Then
                Dim i As Integer
                Dim val1 As Byte
                ' If the active child is not an MDIView, or pparent is Nothing, the cast fails and
                ' the Catch sets the fallback width.
                f1 = CType(pparent.ActiveMdiChild, MDIView)
                If (Not f1.IsMdiChild) Then
                    m_Width = 400
                Else
                    Dim tempDIB As Long
                    tempDIB = f1.BiDisp.hDib
                    f1.BiBwDM.CellSize = PixelSize
                    f1.BiBwDM.QuietZoneSize = QuietZoneSize
                    f1.BiBwDM.Orientation = Rotation
                    ' A positive DMIndex turns on structured append with the index, total and file
                    ' ID from the Advanced dialog. Otherwise structured append is switched off.
                    If (DMIndex > 0) Then
                        f1.BiBwDM.EnableStructuredAppend = True
                        f1.BiBwDM.DMIndex = DMIndex
                        f1.BiBwDM.DMTotalNum = DMTotalNum
                        f1.BiBwDM.FileID = [FileID]
                    Else
                        f1.BiBwDM.EnableStructuredAppend = False
                    End If
                    bRet = f1.BiBwDM.SetBarcodeArrayLength(DataMatrixStr.Length)
                    If (bRet) Then
                        ' Each character is passed as one byte. Convert.ToByte throws for a
                        ' character above 255, and the Catch then sets the width to 400.
                        For i = 0 To DataMatrixStr.Length - 1
                            val1 = Convert.ToByte(DataMatrixStr.Chars(i))
                            bRet = f1.BiBwDM.SetBarcodeArrayElementAt(i, val1)
                        Next i
                        m_Width = f1.BiBwDM.GetDataMatrixSize(tempDIB, rLeft, rTop)
                    Else
                        m_Width = 400
                    End If
                End If
            Else
                m_Width = 400
            End If
        Catch
            m_Width = 400
        End Try

        ' Width uses m_xDPI for every unit. For example, 400 px at 300 DPI shows as 34 mm.
        If (Unit = 0) Then
            IDC_WIDTH.Text = Convert.ToString([Int](m_Width + 0.5))
        ElseIf (Unit = 1) Then
            IDC_WIDTH.Text = Convert.ToString([Int](25.4 * m_Width / m_xDPI + 0.5))
        ElseIf (Unit = 2) Then
            IDC_WIDTH.Text = Convert.ToString([Int](100.0 * m_Width / m_xDPI + 0.5))
        End If
    End Sub

    ''' <summary>
    ''' Alignment 0 places the symbol at the top left, 1 at the top right, 2 at the bottom left and
    ''' 3 at the bottom right. On the right or bottom side, the offset is measured from the image
    ''' edge. For example, with a width of 2000, an offset of 50 and m_Width of 400, the
    ''' right-aligned rLeft is 2000 - 50 - 400 = 1550.
    ''' </summary>
    Private Sub CreateOutput()
        If (m_nAlign = 0 Or m_nAlign = 2) Then
            rLeft = [Int](m_XOffset)
        Else
            rLeft = [Int](m_dwWidth - m_XOffset - m_Width)
        End If


        If (m_nAlign = 0 Or m_nAlign = 1) Then
            rTop = [Int](m_YOffset)
        Else
            rTop = [Int](m_dwHeight - m_YOffset - m_Width)
        End If

        ' rRight and rBottom hold the width and height of the square symbol, not edge coordinates.
        rRight = [Int](m_Width)
        rBottom = [Int](m_Width)

    End Sub


    Private Sub ShowPreView()


        If ( ( m_dwWidth = 0) Or (m_dwHeight = 0) ) Then Return

        Dim g As Graphics = IDC_PREVIEW.CreateGraphics()

        Dim rLeft2, rTop2, rRight2, rBottom2 As Long
        Dim RectLeft, RectTop, RectRight, RectBottom As Long
        Dim rShowX, rShowY As Double
        Dim bp As New Pen(Color.Gray)


        Dim bp1 As Brush = New SolidBrush(Color.White)
        Dim bp2 As Brush = New SolidBrush(Color.DarkGray)
        Dim bp4 As Brush = New SolidBrush(Color.Red)

        Dim r As Rectangle = IDC_PREVIEW.ClientRectangle

        ' Both sides are shrunk by the same 0.95 factor until the page fits the preview control.
        ' This keeps the image's aspect ratio for the single scale factor used below.
        rShowX = m_dwWidth
        rShowY = m_dwHeight
        While (rShowX > r.Width) Or (rShowY > r.Height)
            rShowX = rShowX * 0.95
            rShowY = rShowY * 0.95
        End While
        ' Centres the scaled page inside the preview control.
        RectLeft = (r.Width / 2 - rShowX / 2)
        RectTop = (r.Height / 2 - rShowY / 2)
        RectRight = (r.Width / 2 + rShowX / 2)
        RectBottom = (r.Height / 2 + rShowY / 2)

        g.DrawRectangle(bp, RectLeft, RectTop, RectRight - RectLeft, RectBottom - RectTop)
        g.FillRectangle(bp1, RectLeft + 1, RectTop + 1, RectRight - RectLeft - 1, RectBottom - RectTop - 1)


        CreateOutput()
        Dim proportion As Double
        ' This scale maps output pixels to preview pixels. Because both axes were shrunk together,
        ' it is applied to x and y alike.
        proportion = rShowX
        proportion = proportion / m_dwWidth
        rLeft2 = RectLeft + proportion * rLeft
        rTop2 = RectTop + proportion * rTop
        rRight2 = rLeft2 + proportion * rRight
        rBottom2 = rTop2 + proportion * rBottom

        ' Means check if the barcode is out of the drawing area..
        Dim bAnyError As Boolean = False

        ' A symbol that reaches past the page in any direction is marked and drawn in red. One
        ' that fits is drawn in dark gray.
        If (rLeft2 < RectLeft) Or (rTop2 < RectTop) Or (rRight2 > RectRight) Or (rBottom2 > RectBottom) Then
            bAnyError = True
        End If

        ' Clamp the barcode to the drawing area
        If rLeft2 < RectLeft Then
            rLeft2 = RectLeft
        End If
        If rLeft2 > RectRight Then
            rLeft2 = RectRight
        End If
        If rTop2 < RectTop Then
            rTop2 = RectTop
        End If
        If rTop2 > RectBottom Then
            rTop2 = RectBottom
        End If
        If (rRight2 < RectLeft) Then
            rRight2 = RectLeft
        End If
        If (rRight2 > RectRight) Then
            rRight2 = RectRight
        End If
        If (rBottom2 < RectTop) Then
            rBottom2 = RectTop
        End If
        If (rBottom2 > RectBottom) Then
            rBottom2 = RectBottom
        End If

        If (bAnyError) Then
            g.FillRectangle(bp4, rLeft2, rTop2, rRight2 - rLeft2, rBottom2 - rTop2)
        Else
            g.FillRectangle(bp2, rLeft2, rTop2, rRight2 - rLeft2, rBottom2 - rTop2)
        End If

        bp.Dispose()
        bp1.Dispose()
        bp2.Dispose()
        bp4.Dispose()
        g.Dispose()
    End Sub

End Class
