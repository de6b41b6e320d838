''' <summary>
''' Collects a value to encode, a barcode standard, a direction, a unit, offsets, an alignment and a
''' size, checks them, and turns them into a placement box (rLeft, rTop, rRight, rBottom) on an
''' image whose size is passed to the constructor. Offsets, width and height are held internally in
''' pixels; the text boxes show them in the chosen unit, converted at 300 DPI. SetSizeValues picks
''' bar metrics from the size preset and asks the active MDI child's BiBrw1D to measure the barcode
''' width, taking the height as a third of it. CreateOutput turns offsets, alignment and direction
''' into the box, and ShowPreView draws a scaled outline of the image with that box inside. A
''' one-shot timer draws the first preview 200 ms after construction, and BTNOK_Click validates the
''' input before computing the final box and closing.
''' </summary>
Public Class FormBarCodeWriting

    ''' <summary>
    ''' Preset bar metrics, filled in by the constructor: 2 for small, 4 for medium, 8 for large.
    ''' SetSizeValues copies one set into BarWidth, SpaceWidth, Ratio and EmptySize.
    ''' </summary>
    Public SMALL_BARSIZE As Short
    Public SMALL_SPACESIZE As Short
    Public SMALL_RATIO As Short
    Public SMALL_EMPTYFRAMESIZE As Short
    Public MEDIUM_BARSIZE As Short
    Public MEDIUM_SPACESIZE As Short
    Public MEDIUM_RATIO As Short
    Public MEDIUM_EMPTYFRAMESIZE As Short
    Public LARGE_BARSIZE As Short
    Public LARGE_SPACESIZE As Short
    Public LARGE_RATIO As Short
    Public LARGE_EMPTYFRAMESIZE As Short

    ''' <summary>
    ''' Output box in image pixels, written by CreateOutput. rLeft and rTop are the position, while
    ''' rRight and rBottom hold the box's width and height, not its far edges.
    ''' </summary>
    Public rLeft As Integer
    Public rRight As Integer
    Public rBottom As Integer
    Public rTop As Integer

    Public BarWidth As Short
    Public EmptySize As Short
    Public SpaceWidth As Short

    Public Ratio As Short
    ''' <summary>
    ''' 0 and 1 lay the barcode out with m_Width across; 2 and 3 swap width and height in
    ''' CreateOutput.
    ''' </summary>
    Public Direction As Short
    Public Coding As Short
    Public BarcodeStr As String

    Public iOpacity As Boolean
    Public bShowText As Boolean

    Public Unit As Short
    ''' <summary>
    ''' Alignment corner: 0 top-left, 1 top-right, 2 bottom-left, 3 bottom-right, as read by
    ''' CreateOutput.
    ''' </summary>
    Public m_nAlign As Short

    ''' <summary>
    ''' Size preset index: 0 small, 1 medium, 2 large, 3 custom. With 3, SetSizeValues keeps the
    ''' current metrics and the height box is editable.
    ''' </summary>
    Public m_nSize As Integer
    ''' <summary>
    ''' Barcode width and height in pixels. SetSizeValues overwrites them with the measured values
    ''' whenever it runs, replacing anything typed into the width or height boxes.
    ''' </summary>
    Public m_Width As Double
    Public m_Height As Double

    ''' <summary>
    ''' Resolution used for every pixel to mm or inch/100 conversion, in both directions.
    ''' </summary>
    Public m_xDPI As Double
    Public m_yDPI As Double
    Public m_XOffset As Double
    Public m_YOffset As Double
    Public pparent As Form1
    ''' <summary>
    ''' Size in pixels of the image the box is placed on. While either is zero, ShowPreView draws
    ''' nothing.
    ''' </summary>
    Public m_dwWidth As Double = 0
    Public m_dwHeight As Double = 0
    ''' <summary>
    ''' Runs once on the UI thread, because SynchronizingObject is the form. It stops its own timer
    ''' after drawing, so the preview is drawn a single time, after the constructor has returned.
    ''' </summary>
    Private Sub OnTimedEvent(ByVal source As Object, ByVal e As _
                System.Timers.ElapsedEventArgs)

        ShowPreView()
        source.Stop()

    End Sub
    ''' <summary>
    ''' Takes the target image size in pixels and starts with the medium preset, 50-pixel offsets,
    ''' top-right alignment and pixel units.
    ''' </summary>
    Public Sub New(ByVal iWidth As Integer, ByVal iHeight As Integer)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        SMALL_BARSIZE = 2
        SMALL_SPACESIZE = 2
        SMALL_RATIO = 2
        SMALL_EMPTYFRAMESIZE = 2
        MEDIUM_BARSIZE = 4
        MEDIUM_SPACESIZE = 4
        MEDIUM_RATIO = 4
        MEDIUM_EMPTYFRAMESIZE = 4
        LARGE_BARSIZE = 8
        LARGE_SPACESIZE = 8
        LARGE_RATIO = 8
        LARGE_EMPTYFRAMESIZE = 8

        Direction = 0
        Coding = 0
        iOpacity = True
        bShowText = True
        BarWidth = MEDIUM_BARSIZE
        EmptySize = MEDIUM_EMPTYFRAMESIZE
        SpaceWidth = MEDIUM_SPACESIZE
        Ratio = MEDIUM_RATIO

        m_nAlign = 1
        Unit = 0
        m_XOffset = 50
        m_YOffset = 50
        m_xDPI = 300
        m_yDPI = 300


        m_dwWidth = iWidth
        m_dwHeight = iHeight

        'set controls
        m_nSize = 1
        ' Assigning SelectedIndex raises the combos' SelectedIndexChanged handlers whenever the
        ' index really changes, so the handlers below can already run here, before pparent is set.
        IDC_COMBO_CODING.SelectedIndex = Coding
        IDC_COMBO_DIRECTION.SelectedIndex = Direction
        IDC_COMBO_UNIT.SelectedIndex = Unit
        IDC_COMBO_ALIGN.SelectedIndex = m_nAlign
        IDC_COMBO_SIZE.SelectedIndex = m_nSize


        ' Units must be set before the offset and size text is written, because both helpers
        ' format according to Unit.
        ShowUnit()
        SetOffsetValues()
        ' Only the custom size preset re-enables the height box; width is always derived from
        ' measurement here.
        IDC_WIDTH.Enabled = False
        IDC_HEIGHT.Enabled = False
        SetSizeValues()


        ' Delays the first preview so it is drawn on the already created preview control rather
        ' than from inside the constructor.
        Dim aTimer As New System.Timers.Timer()
        ' Tell the timer what to do when it elapses
        AddHandler aTimer.Elapsed, AddressOf OnTimedEvent
        aTimer.SynchronizingObject = Me
        aTimer.Interval = 200
        aTimer.Enabled = True


    End Sub

    Private Sub BTNOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNOK.Click
        Dim i As Integer
        Dim pview As MDIView = CType(pparent.ActiveMdiChild, MDIView)


        ' An empty value is rejected before any standard-specific check.
        If EDTString.Text.Length = 0 Then
            MessageBox.Show("Please enter a value to code!", "Barcode Sample", MessageBoxButtons.OK)
            EDTString.Focus()
            Exit Sub
        End If

        Coding = IDC_COMBO_CODING.SelectedIndex
        Direction = IDC_COMBO_DIRECTION.SelectedIndex

        ' Indexes 4 to 8 and 10 and above must parse as numbers. Indexes 4, 5, 10 and 11 also need
        ' an exact length of 7, 12, 11 and 6 characters, which matches the sample values the
        ' coding combo loads.
        If ((Coding >= 4) And (Coding <= 8)) Or (Coding >= 10) Then
            If Not IsNumeric(EDTString.Text) Then
                MessageBox.Show("Invalid characters in selected barcode standard!" + vbCrLf + "See documentation for allowed characters!", "Barcode Sample", MessageBoxButtons.OK)
                EDTString.Focus()
                Exit Sub
            End If
            If (Coding = 10) And (EDTString.Text.Length <> 11) Then
                MessageBox.Show("Value to code must be 11 long.", "Barcode Sample", MessageBoxButtons.OK)
                EDTString.Focus()
                Exit Sub
            End If
            If (Coding = 11) And (EDTString.Text.Length <> 6) Then
                MessageBox.Show("Value to code must be 6 long.", "Barcode Sample", MessageBoxButtons.OK)
                EDTString.Focus()
                Exit Sub
            End If
            If (Coding = 5) And (EDTString.Text.Length <> 12) Then
                MessageBox.Show("Value to code must be 12 long.", "Barcode Sample", MessageBoxButtons.OK)
                EDTString.Focus()
                Exit Sub
            End If
            If (Coding = 4) And (EDTString.Text.Length <> 7) Then
                MessageBox.Show("Value to code must be 7 long.", "Barcode Sample", MessageBoxButtons.OK)
                EDTString.Focus()
                Exit Sub
            End If
        Else
            ' Index 9 accepts only hexadecimal digits, in either case.
            If Coding = 9 Then
                For i = 1 To Len(EDTString.Text)
                    If Not (((Mid$(EDTString.Text, i, 1) >= "0") And (Mid$(EDTString.Text, i, 1) <= "9")) Or ((Mid$(EDTString.Text, i, 1) >= "A") And (Mid$(EDTString.Text, i, 1) <= "F")) Or ((Mid$(EDTString.Text, i, 1) >= "a") And (Mid$(EDTString.Text, i, 1) <= "f"))) Then
                        MessageBox.Show("Invalid characters in selected barcode standard!" + vbCrLf + "See documentation for allowed characters!", "Barcode Sample", MessageBoxButtons.OK)
                        Exit Sub
                    End If
                Next
            ElseIf Coding = 3 Then
                For i = 1 To Len(EDTString.Text)
                    If Not (((Mid$(EDTString.Text, i, 1) >= "0") And (Mid$(EDTString.Text, i, 1) <= "9")) Or ((Mid$(EDTString.Text, i, 1) >= "A") And (Mid$(EDTString.Text, i, 1) <= "Z")) Or
                         ((Mid$(EDTString.Text, i, 1) >= "a") And (Mid$(EDTString.Text, i, 1) <= "z")) Or (Mid$(EDTString.Text, i, 1) = "-") Or (Mid$(EDTString.Text, i, 1) = " ") Or (Mid$(EDTString.Text, i, 1) = ".") Or (Mid$(EDTString.Text, i, 1) = "$") Or (Mid$(EDTString.Text, i, 1) = "/") Or (Mid$(EDTString.Text, i, 1) = "+") Or (Mid$(EDTString.Text, i, 1) = "%")) Then
                        MessageBox.Show("Invalid characters in selected barcode standard!" + vbCrLf + "See documentation for allowed characters!", "Barcode Sample", MessageBoxButtons.OK)
                        Exit Sub
                    End If
                Next
            ElseIf Coding = 0 Then
                For i = 1 To Len(EDTString.Text)
                    If Not (((Mid$(EDTString.Text, i, 1) >= "0") And (Mid$(EDTString.Text, i, 1) <= "9")) Or ((Mid$(EDTString.Text, i, 1) >= "A") And (Mid$(EDTString.Text, i, 1) <= "E")) Or
                         ((Mid$(EDTString.Text, i, 1) >= "a") And (Mid$(EDTString.Text, i, 1) <= "e")) Or (Mid$(EDTString.Text, i, 1) = "t") Or (Mid$(EDTString.Text, i, 1) = "T") Or (Mid$(EDTString.Text, i, 1) = "*") Or (Mid$(EDTString.Text, i, 1) = "n") Or (Mid$(EDTString.Text, i, 1) = "N") Or (Mid$(EDTString.Text, i, 1) = "-") Or (Mid$(EDTString.Text, i, 1) = "$") Or (Mid$(EDTString.Text, i, 1) = "/") Or (Mid$(EDTString.Text, i, 1) = "+") Or (Mid$(EDTString.Text, i, 1) = ".")) Then
                        MessageBox.Show("Invalid characters in selected barcode standard!" + vbCrLf + "See documentation for allowed characters!", "Barcode Sample", MessageBoxButtons.OK)
                        Exit Sub
                    End If
                Next
            ElseIf Coding = 1 Then
                For i = 1 To Len(EDTString.Text)
                    If ((Mid$(EDTString.Text, i, 1) < "0") Or (Mid$(EDTString.Text, i, 1) > "9")) And (Mid$(EDTString.Text, i, 1) <> "-") Then
                        MessageBox.Show("Invalid characters in selected barcode standard!" + vbCrLf + "See documentation for allowed characters!", "Barcode Sample", MessageBoxButtons.OK)
                        Exit Sub
                    End If
                Next
            ElseIf Coding = 2 Then
                For i = 1 To Len(EDTString.Text)
                    If (Asc(Mid$(EDTString.Text, i, 1)) < 32) Or (Asc(Mid$(EDTString.Text, i, 1)) > 127) Then
                        MessageBox.Show("Invalid characters in selected barcode standard!" + vbCrLf + "See documentation for allowed characters!", "Barcode Sample", MessageBoxButtons.OK)
                        Exit Sub
                    End If
                Next

            End If
        End If
        ' After validation the value is stored, the size is re-measured for it, and CreateOutput
        ' fills the box fields for whoever reads them after the dialog closes.
        BarcodeStr = EDTString.Text
        SetSizeValues()

        CreateOutput()
        Me.Close()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub




#Region "Barcode options Tab"
    ''' <summary>
    ''' Loads a sample value valid for the new standard, such as 7 digits for index 4, so the length
    ''' checks in BTNOK_Click pass by default. Setting the text also raises EDTString_TextChanged,
    ''' which measures and previews once before the explicit calls below.
    ''' </summary>
    Private Sub IDC_COMBO_CODING_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IDC_COMBO_CODING.SelectedIndexChanged
        If (IDC_COMBO_CODING.SelectedIndex = 2) Then
            EDTString.Text = "123sample321"
        ElseIf (IDC_COMBO_CODING.SelectedIndex = 4) Then
            EDTString.Text = "1234567"
        ElseIf (IDC_COMBO_CODING.SelectedIndex = 5) Then
            EDTString.Text = "123456789012"
        ElseIf (IDC_COMBO_CODING.SelectedIndex = 10) Then
            EDTString.Text = "12345678901"
        ElseIf (IDC_COMBO_CODING.SelectedIndex = 11) Then
            EDTString.Text = "123456"
        Else
            EDTString.Text = "1234567890"
        End If
        SetSizeValues()
        ShowPreView()
    End Sub

    ''' <summary>
    ''' Swaps the stored box extents only when moving between the horizontal group (0, 1) and the
    ''' vertical group (2, 3). It compares against the old Direction, so Direction must be updated
    ''' after the checks. ShowPreView then recomputes all four box fields through CreateOutput.
    ''' </summary>
    Private Sub IDC_COMBO_DIRECTION_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IDC_COMBO_DIRECTION.SelectedIndexChanged

        Dim h As Integer

        If IDC_COMBO_DIRECTION.SelectedIndex = 0 Then
            If Direction >= 2 Then
                h = rBottom
                rBottom = rRight
                rRight = h
            End If
        ElseIf IDC_COMBO_DIRECTION.SelectedIndex = 1 Then
            If Direction >= 2 Then
                h = rBottom
                rBottom = rRight
                rRight = h
            End If
        ElseIf IDC_COMBO_DIRECTION.SelectedIndex = 2 Then
            If Direction < 2 Then
                h = rBottom
                rBottom = rRight
                rRight = h
            End If
        Else
            If Direction < 2 Then
                h = rBottom
                rBottom = rRight
                rRight = h
            End If
        End If
        Direction = IDC_COMBO_DIRECTION.SelectedIndex
        ShowPreView()
    End Sub
#End Region


#Region "Position and size tab"


#Region "Units"
    ''' <summary>
    ''' Only the display changes unit; internal values stay in pixels. SetSizeValues also
    ''' re-measures, and that resets the metrics for the preset sizes.
    ''' </summary>
    Private Sub IDC_COMBO_UNIT_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IDC_COMBO_UNIT.SelectedIndexChanged
        Unit = IDC_COMBO_UNIT.SelectedIndex
        ShowUnit()
        SetOffsetValues()
        SetSizeValues()


    End Sub

#End Region

#Region "Offsets"
    ''' <summary>
    ''' Parses a base-10 Int16. Non-numeric text, overflow and values below 1 all land in the Catch,
    ''' which keeps the old offset and returns focus to the box.
    ''' </summary>
    Private Sub IDC_XOFFSET_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IDC_XOFFSET.Leave
        Dim temp As Short

        Try
            temp = Convert.ToInt16(IDC_XOFFSET.Text, 10)

            If (temp < 1) Then
                Throw New ArgumentNullException


            End If

        Catch
            MessageBox.Show("Please enter only numeric value to the X Offset.", "Barcode Sample", MessageBoxButtons.OK)
            IDC_XOFFSET.Focus()
            Exit Sub

        End Try

        ' Converts to pixels. For example, 10 mm at 300 DPI gives 10 * 300 / 25.4 = 118.11, and 50
        ' inch/100 gives 150.
        If Unit = 0 Then
            m_XOffset = temp
        ElseIf Unit = 1 Then
            m_XOffset = temp * m_xDPI / 25.4
        ElseIf Unit = 2 Then
            m_XOffset = temp * m_xDPI / 100
        End If
        ShowPreView()

    End Sub

    ''' <summary>
    ''' Same parsing and conversion as the X offset, but using the vertical resolution.
    ''' </summary>
    Private Sub IDC_YOFFSET_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IDC_YOFFSET.Leave
        Dim temp As Short


        Try
            temp = Convert.ToInt16(IDC_YOFFSET.Text, 10)

            If (temp < 1) Then
                Throw New ArgumentNullException


            End If

        Catch
            MessageBox.Show("Please enter only numeric value to the Y Offset.", "Barcode Sample", MessageBoxButtons.OK)
            IDC_YOFFSET.Focus()
            Exit Sub

        End Try

        If Unit = 0 Then
            m_YOffset = temp
        ElseIf Unit = 1 Then
            m_YOffset = temp * m_yDPI / 25.4
        ElseIf Unit = 2 Then
            m_YOffset = temp * m_yDPI / 100
        End If
        ShowPreView()
    End Sub
#End Region

#Region "Width and Height"
    ''' <summary>
    ''' The converted width lasts only until SetSizeValues next runs, for example on a text change,
    ''' which replaces it with the measured width.
    ''' </summary>
    Private Sub IDC_WIDTH_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IDC_WIDTH.Leave
        Dim temp As Short


        Try
            temp = Convert.ToInt16(IDC_WIDTH.Text, 10)

            If (temp < 1) Then
                Throw New ArgumentNullException


            End If

        Catch
            MessageBox.Show("Please enter only numeric value to the Width Box.", "Barcode Sample", MessageBoxButtons.OK)
            IDC_WIDTH.Focus()
            Exit Sub

        End Try

        If Unit = 0 Then
            m_Width = temp
        ElseIf Unit = 1 Then
            m_Width = temp * m_xDPI / 25.4
        ElseIf Unit = 2 Then
            m_Width = temp * m_xDPI / 100
        End If
        ShowPreView()
    End Sub

    ''' <summary>
    ''' Height uses the vertical resolution. It can be typed only with the custom preset, and
    ''' SetSizeValues still resets it to a third of the measured width.
    ''' </summary>
    Private Sub IDC_HEIGHT_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IDC_HEIGHT.Leave
        Dim temp As Short


        Try
            temp = Convert.ToInt16(IDC_HEIGHT.Text, 10)

            If (temp < 1) Then
                Throw New ArgumentNullException

            End If

        Catch
            MessageBox.Show("Please enter only numeric value to the Height Box.", "Barcode Sample", MessageBoxButtons.OK)
            IDC_HEIGHT.Focus()
            Exit Sub

        End Try

        If Unit = 0 Then
            m_Height = temp
        ElseIf Unit = 1 Then
            m_Height = temp * m_yDPI / 25.4
        ElseIf Unit = 2 Then
            m_Height = temp * m_yDPI / 100
        End If
        ShowPreView()
    End Sub

    ''' <summary>
    ''' Re-measures on every keystroke so the preview box follows the value's length.
    ''' </summary>
    Private Sub EDTString_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EDTString.TextChanged
        SetSizeValues()
        ShowPreView()
    End Sub

    Private Sub EDTString_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EDTString.Leave
        SetSizeValues()
        ShowPreView()
    End Sub

#End Region

#Region "Align to"
    ''' <summary>
    ''' The alignment takes effect through CreateOutput inside ShowPreView.
    ''' </summary>
    Private Sub IDC_COMBO_ALIGN_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IDC_COMBO_ALIGN.SelectedIndexChanged
        m_nAlign = IDC_COMBO_ALIGN.SelectedIndex
        ShowPreView()
    End Sub
#End Region

#Region "Size"
    ''' <summary>
    ''' Only index 3 (custom) lets the height be edited.
    ''' </summary>
    Private Sub IDC_COMBO_SIZE_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IDC_COMBO_SIZE.SelectedIndexChanged
        m_nSize = IDC_COMBO_SIZE.SelectedIndex
        If m_nSize <> 3 Then
            IDC_HEIGHT.Enabled = False
        Else
            IDC_HEIGHT.Enabled = True
        End If

        SetSizeValues()
        ShowPreView()
    End Sub
#End Region

#Region "advanced Settings"
    ''' <summary>
    ''' Passes the current metrics to the advanced dialog and reads them back only on OK.
    ''' </summary>
    Private Sub IDC_ADVANCED_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IDC_ADVANCED.Click
        Dim dlg As New FormAdvancedSettings()
        dlg.BarWidth = BarWidth
        dlg.EmptySize = EmptySize
        dlg.SpaceWidth = SpaceWidth
        dlg.Ratio = Ratio
        dlg.iOpacity = iOpacity
        dlg.bShowText = bShowText


        Dim ret As System.Windows.Forms.DialogResult
        ret = dlg.ShowDialog

        If ret = DialogResult.OK Then
            BarWidth = dlg.BarWidth
            EmptySize = dlg.EmptySize
            SpaceWidth = dlg.SpaceWidth
            Ratio = dlg.Ratio

            iOpacity = dlg.iOpacity
            bShowText = dlg.bShowText


            ' Switching to custom size stops SetSizeValues from overwriting the metrics just taken
            ' from the dialog. The SelectedIndex assignment raises the size handler only if the
            ' index changes, so these steps are repeated here.
            m_nSize = 3
            IDC_COMBO_SIZE.SelectedIndex = m_nSize
            IDC_HEIGHT.Enabled = True
            SetSizeValues()
            ShowPreView()
        End If

    End Sub
#End Region

#End Region

#Region "paint panel on form irrelevant"
    ''' <summary>
    ''' The preview is painted straight onto the control with CreateGraphics and is not retained, so
    ''' it is redrawn on each paint of the form.
    ''' </summary>
    Private Sub FormBarCodeWriting_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ShowPreView()
    End Sub
#End Region

#Region "helper functions"
    Private Sub ShowUnit()
        If (Unit = 0) Then
            IDC_UNIT1.Text = "pixels"
            IDC_UNIT2.Text = "pixels"
            IDC_UNIT3.Text = "pixels"
            IDC_UNIT4.Text = "pixels"
        ElseIf (Unit = 1) Then
            IDC_UNIT1.Text = "mm"
            IDC_UNIT2.Text = "mm"
            IDC_UNIT3.Text = "mm"
            IDC_UNIT4.Text = "mm"
        ElseIf (Unit = 2) Then
            IDC_UNIT1.Text = "inch/100"
            IDC_UNIT2.Text = "inch/100"
            IDC_UNIT3.Text = "inch/100"
            IDC_UNIT4.Text = "inch/100"
        End If

    End Sub
    ''' <summary>
    ''' Shows the pixel offsets in the current unit, rounding halves up with Int(x + 0.5). For
    ''' example, 50 px at 300 DPI gives 25.4 * 50 / 300 = 4.23, shown as 4 mm, or 16.67, shown as 17
    ''' inch/100. Typing 4 back in gives 47.24 px, not 50.
    ''' </summary>
    Private Sub SetOffsetValues()
        If Unit = 0 Then
            'pixels
            IDC_XOFFSET.Text = Convert.ToString(Int(m_XOffset + 0.5))
            IDC_YOFFSET.Text = Convert.ToString(Int(m_YOffset + 0.5))
        ElseIf Unit = 1 Then
            'mm
            IDC_XOFFSET.Text = Convert.ToString(Int(25.4 * m_XOffset / m_xDPI + 0.5))
            IDC_YOFFSET.Text = Convert.ToString(Int(25.4 * m_YOffset / m_yDPI + 0.5))
        ElseIf Unit = 2 Then
            'inch/100
            IDC_XOFFSET.Text = Convert.ToString(Int(100 * m_XOffset / m_xDPI + 0.5))
            IDC_YOFFSET.Text = Convert.ToString(Int(100 * m_YOffset / m_yDPI + 0.5))
        End If

    End Sub
    ''' <summary>
    ''' Presets 0 to 2 overwrite the four metrics; any other index leaves them as they are.
    ''' </summary>
    Private Sub SetSizeValues()
        If (m_nSize = 0) Then
            BarWidth = SMALL_BARSIZE
            SpaceWidth = SMALL_SPACESIZE
            Ratio = SMALL_RATIO
            EmptySize = SMALL_EMPTYFRAMESIZE
        ElseIf (m_nSize = 1) Then
            BarWidth = MEDIUM_BARSIZE
            SpaceWidth = MEDIUM_SPACESIZE
            Ratio = MEDIUM_RATIO
            EmptySize = MEDIUM_EMPTYFRAMESIZE
        ElseIf (m_nSize = 2) Then
            BarWidth = LARGE_BARSIZE
            SpaceWidth = LARGE_SPACESIZE
            Ratio = LARGE_RATIO
            EmptySize = LARGE_EMPTYFRAMESIZE
        End If


        ' Empty text, or any failure while measuring, ends in the 400 x 100 default.
        Try
            ' Resets the measuring rectangle of BiBrw1D to zero and selects the combo's standard
            ' before asking for the width, using the active child's image handle. The height is a
            ' third of the width, so a measured 600 gives 200.
            If EDTString.Text.Length > 0 Then
                Dim pview As MDIView = CType(pparent.ActiveMdiChild, MDIView)
                ' Falls back to 400 x 100 without measuring when the active child is not an MDI
                ' child.
                If Not pview.IsMdiChild Then
                    m_Width = 400
                    m_Height = 100
                    Exit Try
                End If
                Dim hDIB As Long
                hDIB = pview.BiDisp.hDib
                pview.BiBrw1D.RectLeftTopX = 0
                pview.BiBrw1D.RectLeftTopY = 0
                pview.BiBrw1D.RectHorizontalSize = 0
                pview.BiBrw1D.RectVerticalSize = 0
                pview.BiBrw1D.BarcodeStandard = IDC_COMBO_CODING.SelectedIndex
                m_Width = pview.BiBrw1D.GetBarCodeWidth(hDIB, EDTString.Text, BarWidth, SpaceWidth, Ratio, EmptySize, iOpacity, bShowText)
                m_Height = m_Width / 3
            Else

                m_Width = 400
                m_Height = 100
            End If


        Catch
            m_Width = 400
            m_Height = 100
        End Try

        ' Formats the pixel size in the current unit, with the same half-up rounding. For example,
        ' 400 px at 300 DPI shows as 34 mm.
        If Unit = 0 Then
            'pixels
            IDC_WIDTH.Text = Convert.ToString(Int(m_Width + 0.5))
            IDC_HEIGHT.Text = Convert.ToString(Int(m_Height + 0.5))
        ElseIf Unit = 1 Then
            'in mm
            IDC_WIDTH.Text = Convert.ToString(Int(25.4 * m_Width / m_xDPI + 0.5))
            IDC_HEIGHT.Text = Convert.ToString(Int(25.4 * m_Height / m_yDPI + 0.5))
        ElseIf Unit = 2 Then
            '100 inch
            IDC_WIDTH.Text = Convert.ToString(Int(100 * m_Width / m_xDPI + 0.5))
            IDC_HEIGHT.Text = Convert.ToString(Int(100 * m_Height / m_yDPI + 0.5))
        End If

    End Sub

    ''' <summary>
    ''' Left-aligned (0, 2) boxes start at the X offset, and right-aligned ones end X offset pixels
    ''' from the image's right edge; top and bottom work the same way. For example, with an image
    ''' 1000 wide, offset 50, width 400 and alignment 1, rLeft = 1000 - 50 - 400 = 550. Int
    ''' truncates downward, and a box larger than the image gives negative positions.
    ''' </summary>
    Private Sub CreateOutput()

        If ((Direction = 0) Or (Direction = 1)) Then

            If (m_nAlign = 0) Or (m_nAlign = 2) Then
                rLeft = Int(m_XOffset)
            Else
                rLeft = Int(m_dwWidth - m_XOffset - m_Width)
            End If

            If (m_nAlign = 0) Or (m_nAlign = 1) Then
                rTop = Int(m_YOffset)
            Else
                rTop = Int(m_dwHeight - m_YOffset - m_Height)
            End If

            rRight = Int(m_Width)
            rBottom = Int(m_Height)
        Else
            ' For directions 2 and 3 the box is m_Height wide and m_Width tall, so the
            ' edge-relative positions subtract the swapped extents.
            If (m_nAlign = 0) Or (m_nAlign = 2) Then
                rLeft = Int(m_XOffset)
            Else
                rLeft = Int(m_dwWidth - m_XOffset - m_Height)
            End If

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
    ''' Draws the image outline scaled into the preview control, then the barcode box scaled by the
    ''' same factor. The box is gray when it fits and red, clipped to the outline, when any edge
    ''' falls outside the image.
    ''' </summary>
    Private Sub ShowPreView()


        If (m_dwWidth = 0) Or (m_dwHeight = 0) Then
            Return
        End If


        Dim dcb As System.Drawing.Graphics
        dcb = IDC_PREVIEW.CreateGraphics

        Dim borderPen As New Pen(Color.Gray)
        Dim backBrush As Brush = New SolidBrush(Color.White)
        Dim boxBrush As Brush = New SolidBrush(Color.DarkGray)
        Dim errorBrush As Brush = New SolidBrush(Color.Red)


        Dim borderRect As Rectangle = IDC_PREVIEW.ClientRectangle

        ' scale the image size
        Dim image_width As Double = m_dwWidth
        Dim image_height As Double = m_dwHeight
        ' Shrinks by 5% per step until both sides fit. For example, a 2000 x 1000 image in a 400 x
        ' 300 preview needs 32 steps: 2000 * 0.95^32 is about 387, and the height is about 194.
        While (image_width > borderRect.Width) Or (image_height > borderRect.Height)
            image_width = image_width * 0.95
            image_height = image_height * 0.95
        End While
        Dim left As Long = borderRect.Width / 2 - image_width / 2
        Dim top_renamed As Long = borderRect.Height / 2 - image_height / 2
        Dim right As Long = borderRect.Width / 2 + image_width / 2
        Dim bottom As Long = borderRect.Height / 2 + image_height / 2

        dcb.DrawRectangle(borderPen, left, top_renamed, right - left, bottom - top_renamed)
        ' Inset by one pixel so the gray border stays visible around the white fill.
        dcb.FillRectangle(backBrush, left + 1, top_renamed + 1, right - left - 1, bottom - top_renamed - 1)

        ' other rect
        Dim rrleft As Long
        Dim rrtop As Long
        Dim rrright As Long
        Dim rrbottom As Long

        ' Refreshes the box fields from the current settings so the preview always reflects them,
        ' not values left by the direction handler.
        CreateOutput()
        ' Image pixels map to preview pixels by this factor. rRight and rBottom are extents, so
        ' they are added to the scaled left and top.
        Dim factor As Double = image_width / m_dwWidth
        rrleft = left + factor * rLeft
        rrtop = top_renamed + factor * rTop
        rrright = rrleft + factor * rRight
        rrbottom = rrtop + factor * rBottom
        Dim ließOut As Boolean = False
        ' scale to fit image
        If (rrleft < left) Or (rrtop < top_renamed) Or (rrright > right) Or (rrbottom > bottom) Then
            ließOut = True
        End If
        If rrleft < left Then
            rrleft = left
        End If
        If rrleft > right Then
            rrleft = right
        End If
        If rrtop < top_renamed Then
            rrtop = top_renamed
        End If
        If rrtop > bottom Then
            rrtop = bottom
        End If
        If rrright < left Then
            rrright = left
        End If
        If rrright > right Then
            rrright = right
        End If
        If rrbottom < top_renamed Then
            rrbottom = top_renamed
        End If
        If rrbottom > bottom Then
            rrbottom = bottom
        End If
        If ließOut Then
            dcb.FillRectangle(errorBrush, rrleft, rrtop, rrright - rrleft, rrbottom - rrtop)
        Else
            dcb.FillRectangle(boxBrush, rrleft, rrtop, rrright - rrleft, rrbottom - rrtop)
        End If

        ' These GDI objects are created on every call and released here.
        borderPen.Dispose()
        backBrush.Dispose()
        boxBrush.Dispose()
        errorBrush.Dispose()
        dcb.Dispose()

    End Sub
#End Region
End Class
