''' <summary>
''' Hosts the sample's MDI main window. It loads TIFF or BMP files through late-bound COM controls
''' into integer bitmap handles and opens each one in an MDIDoc child window. It then runs linear
''' barcode reading, position detection, barcode writing and noise removal on the image in the
''' active child. Each image operation follows the same path: cast ActiveMdiChild to MDIView, take
''' the handle from its BiDisp, collect parameters from a modal dialog, set the search rectangle on
''' its BiBrw1D, call the control, then read results back through that control's getter methods. The
''' rectangle and direction properties persist on BiBrw1D between calls, so each operation sets them
''' before it reads. Operations that produce a new image swap the view's handle and mark the
''' document dirty, while UpdateItems keeps menus and toolbar in step with whether a view is active.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' True from the end of construction until the first Layout event that tries the startup image.
    ''' Layout fires many times, so this flag makes that load happen at most once.
    ''' </summary>
    Dim m_bLoaded As Boolean

    ''' <summary>
    ''' Format codes stored in MDIDoc.m_iImageFormat. They equal the 1-based FilterIndex of the
    ''' first two entries in both the open and the save dialog, so a dialog index can be used
    ''' directly as a format. The value 0 marks a document with no known format, such as a new image
    ''' or a file whose extension is not recognised.
    ''' </summary>
    Const FORMAT_TIF As Integer = 1
    Const FORMAT_BMP As Integer = 2

    ''' <summary>
    ''' Compression codes passed to the TIFF control's SaveDIBInTiffFormat. SaveImage and
    ''' SaveImageAs pick one from the image's color depth.
    ''' </summary>
    Const TCOMP_NOCOMP As Integer = 201
    Const TCOMP_PACKBITS As Integer = 202
    Const TCOMP_CCITTG4 As Integer = 208

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Set only after InitializeComponent, so any Layout event raised while the designer code
        ' builds the form still sees False and does not try to open the startup image on a
        ' half-built form.
        m_bLoaded = True
        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Main Functions"

    'Menu Handlers

    Private Sub MenuAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuAbout.Click
        AboutHelp()
    End Sub

    ''' <summary>
    ''' Shared by the About menu item and the About toolbar button; the dialog is modal, so the main
    ''' window waits until it closes.
    ''' </summary>
    Private Sub AboutHelp()
        Dim frm As FormAbout
        frm = New FormAbout()
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' The four Window menu handlers only pass the matching MdiLayout value to the form's built-in
    ''' arrangement of MDI children.
    ''' </summary>
    Private Sub MenuCascase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCascase.Click
        LayoutMdi(MdiLayout.Cascade)
    End Sub

    Private Sub MenuTileHor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTileHor.Click
        LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    Private Sub MenuTileVert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTileVert.Click
        LayoutMdi(MdiLayout.TileVertical)
    End Sub

    Private Sub MenuArrangeIcons_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuArrangeIcons.Click
        LayoutMdi(MdiLayout.ArrangeIcons)
    End Sub


    Private Sub MenuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuOpen.Click
        OpenImage()
    End Sub

    ''' <summary>
    ''' Lets the user pick a file, loads it through LoadImage and, on success, wraps the handle in a
    ''' new MDIDoc child whose name, format and clean state are recorded for later saves.
    ''' </summary>
    Private Sub OpenImage()
        Dim iHdib As Integer
        Dim iFilterIndex As Integer
        Dim dlg As OpenFileDialog
        Dim dr As DialogResult
        Dim mDoc As MDIDoc

        dlg = New OpenFileDialog()
        ' Filter entries 1 and 2 match FORMAT_TIF and FORMAT_BMP. Entries 3 and 4 have no matching
        ' format, so LoadImage resolves them from the file extension instead.
        dlg.Filter = "TIFF File Format (*.TIF)|*.tif|Bitmap File Format (*.BMP)|*.BMP|All Image Formats|*.tif;*.bmp|All Files (*.*)|*.*"
        dlg.FileName = ""
        dlg.DefaultExt = ".tif"
        dlg.CheckFileExists = True
        dlg.CheckPathExists = True
        ' Falls back to an empty string, which leaves the dialog to choose its own starting
        ' folder.
        dlg.InitialDirectory = GetInitialOpenDir()
        dr = dlg.ShowDialog()

        If dr = DialogResult.OK Then
            iFilterIndex = dlg.FilterIndex
            ' iFilterIndex is passed ByRef. After the call it holds the resolved format rather
            ' than the filter index, which is why it can be stored in m_iImageFormat below.
            iHdib = LoadImage(dlg.FileName, "0", iFilterIndex)
        End If

        ' iHdib keeps its default of 0 when the dialog is cancelled or the load fails, so no child
        ' window is created in those cases. UpdateItems still runs either way.
        If iHdib > 0 Then
            mDoc = CreateDocument(iHdib, dlg.FileName)
            mDoc.m_szFileName = dlg.FileName
            mDoc.m_bDirty = False
            mDoc.m_iImageFormat = iFilterIndex
            Me.Refresh()
        End If

        UpdateItems()

    End Sub

    Private Function GetInitialOpenDir() As String
        Dim sDir As String
        sDir = Application.StartupPath
        ' Lower-cases the whole startup path and swaps every occurrence of "bin" for "images". For
        ' example, app\bin becomes app\images, which is used only if that folder exists.
        sDir = sDir.ToLower.Replace("bin", "images")
        If System.IO.Directory.Exists(sDir) Then
            Return sDir
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Returns a bitmap handle, with 0 meaning failure, and reports failure itself. The ByRef
    ''' iFilterIndex lets the caller learn which loader was actually chosen.
    ''' </summary>
    Private Function LoadImage(ByVal fileName As String, ByVal nImage As String, ByRef iFilterIndex As Integer) As Integer
        Dim iHdib As Integer
        Dim objLoad As Object

        iHdib = 0
        ' Filter indices above FORMAT_BMP (3 "All Image Formats" and 4 "All Files") carry no
        ' format of their own. For example, picking scan.bmp under index 4 rewrites iFilterIndex
        ' to 2 and routes it to the bitmap loader.
        If iFilterIndex > FORMAT_BMP Then
            iFilterIndex = SearchFileFormat(fileName)
        End If

        ' An index of 0, from an unrecognised extension, matches no case. iHdib stays 0 and the
        ' error box below is shown.
        Select Case iFilterIndex

            Case FORMAT_TIF  'TIFF Format
                ' Each loader is a COM object created by ProgID through late binding and released
                ' after its single call, so nothing is kept between loads.
                objLoad = CreateObject("BITIFF.BITiffCtrl.1")
                iHdib = objLoad.LoadTiffIntoDIB(fileName, nImage, False)
                objLoad = Nothing

            Case FORMAT_BMP 'Bitmap
                objLoad = CreateObject("BIDIB.BIDIBCtrl.1")
                iHdib = objLoad.LoadDIBFromFile(fileName)
                objLoad = Nothing

        End Select


        ' The only error reporting for all load paths; callers just test the returned handle.
        If iHdib = 0 Then
            MessageBox.Show("Error loading image.", "Barcode Sample", MessageBoxButtons.OK)
        End If

        Return iHdib

    End Function

    Public Function SearchFileFormat(ByVal fileName As String) As Integer

        Dim sExt As String
        Dim iImageFormat As Integer

        ' Compares only the last four characters after upper-casing, so "Photo.Tif" gives ".TIF"
        ' and format 1. A name ending in ".tiff" gives "TIFF", matches nothing and returns 0.
        sExt = fileName.ToUpper().Substring(fileName.Length() - 4, 4)
        iImageFormat = 0

        Select Case sExt
            Case ".TIF"
                iImageFormat = FORMAT_TIF
            Case ".BMP"
                iImageFormat = FORMAT_BMP
        End Select

        Return iImageFormat
    End Function

    ''' <summary>
    ''' Thin factory around the MDIDoc constructor, which receives this form so the document's view
    ''' can become an MDI child of it.
    ''' </summary>
    Private Function CreateDocument(ByVal hDib As Integer, ByVal szCaption As String) As MDIDoc
        Dim mDoc As MDIDoc
        mDoc = New MDIDoc(hDib, Me, szCaption)
        Return mDoc
    End Function

    Private Sub ExitApp()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Menu state is refreshed after the child closes so that commands needing an image follow the
    ''' remaining active child.
    ''' </summary>
    Private Sub CloseDoc()
        Me.ActiveMdiChild.Close()
        UpdateItems()
    End Sub

    ''' <summary>
    ''' Recomputes every image-dependent command from scratch: everything is disabled first, then
    ''' re-enabled only when the active child is an MDIView. This keeps no stale state left over
    ''' from a previously active document.
    ''' </summary>
    Private Sub UpdateItems()

        Dim mView As MDIView

        ' ActiveMdiChild is Nothing when no child is open, which leaves every item disabled.
        mView = CType(ActiveMdiChild, MDIView)

        MenuSave.Enabled = False
        MenuSaveAs.Enabled = False
        MenuClose.Enabled = False
        BarBtnSave.Enabled = False
        MenuBarcode.Visible = False
        BarBtnAutoReadHorVer.Enabled = False
        BarBtnAutoReadSkew.Enabled = False
        BarBtnAutoPosDect.Enabled = False
        BarBtnBarWrite.Enabled = False
        MenuRemoveNoise.Enabled = False

        If Not (mView Is Nothing) Then

            MenuSave.Enabled = True
            MenuSaveAs.Enabled = True
            MenuClose.Enabled = True
            BarBtnSave.Enabled = True
            MenuBarcode.Visible = True
            BarBtnAutoReadHorVer.Enabled = True
            BarBtnAutoReadSkew.Enabled = True
            BarBtnAutoPosDect.Enabled = True
            BarBtnBarWrite.Enabled = True

            ' The noise-removal command is offered only for 1, 8 and 24 bits per pixel. A 4-bit or
            ' 32-bit image keeps it disabled even while a view is active.
            Select Case mView.BiDisp.ColorDepth
                Case 1, 8, 24
                    MenuRemoveNoise.Enabled = True
                Case Else
                    MenuRemoveNoise.Enabled = False
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Buttons are matched by object reference, so each toolbar button runs the same routine as its
    ''' menu counterpart.
    ''' </summary>
    Private Sub ToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar.ButtonClick

        If (e.Button Is BarBtnOpen) Then
            OpenImage()
        ElseIf (e.Button Is BarBtnSave) Then
            SaveImage()
        ElseIf (e.Button Is BarBtnAbout) Then
            AboutHelp()
        ElseIf (e.Button Is BarBtnExit) Then
            ExitApp()
        ElseIf (e.Button Is BarBtnAutoReadHorVer) Then
            ReadAutoHorVer()
        ElseIf (e.Button Is BarBtnAutoReadSkew) Then
            ReadAutoSkewed()
        ElseIf (e.Button Is BarBtnAutoPosDect) Then
            DetectBarposition()
        ElseIf (e.Button Is BarBtnBarWrite) Then
            WriteBarcode()
        End If
    End Sub

#End Region

#Region "Save Functions"

    ''' <summary>
    ''' Sets the same image-dependent items as UpdateItems to one value without inspecting the
    ''' active child. Unlike UpdateItems, it leaves MenuRemoveNoise untouched.
    ''' </summary>
    Public Sub SetItems(ByVal bEnbl As Boolean)

        MenuSave.Enabled = bEnbl
        MenuSaveAs.Enabled = bEnbl
        MenuClose.Enabled = bEnbl
        BarBtnSave.Enabled = bEnbl
        MenuBarcode.Visible = bEnbl
        BarBtnAutoReadHorVer.Enabled = bEnbl
        BarBtnAutoReadSkew.Enabled = bEnbl
        BarBtnAutoPosDect.Enabled = bEnbl
        BarBtnBarWrite.Enabled = bEnbl

    End Sub


    ''' <summary>
    ''' Saves the active document back to its own file in its recorded format. Documents without a
    ''' format are sent to SaveImageAs instead.
    ''' </summary>
    Private Sub SaveImage()
        Dim mView As MDIView
        Dim hDib As Integer
        Dim objSave As Object
        Dim nCompressionType As Int16
        Dim sFileName As String
        Dim iImageFormat As Integer

        mView = CType(ActiveMdiChild, MDIView)
        hDib = mView.BiDisp.hDib
        sFileName = mView.GetDocument().m_szFileName
        iImageFormat = mView.GetDocument().m_iImageFormat

        Select Case iImageFormat
            ' Format 0 comes from NewImage or from an unrecognised extension, so there is no
            ' format to save in and the user must choose one.
            Case 0 'Document has no cosntant file name (.tif or .bmp)
                SaveImageAs()
                Exit Sub
            Case FORMAT_TIF

                ' Declining leaves the file and the dirty flag unchanged.
                If MessageBox.Show("The original Tiff file will be lost." + vbCrLf + "Continue saving?", _
                "Barcode Sample", MessageBoxButtons.YesNo) = DialogResult.No Then
                    Exit Sub
                End If

                ' The file is removed before writing so the save replaces it. SaveImageAs warns
                ' that writing to an existing TIFF appends the image instead.
                System.IO.File.Delete(sFileName)
                ' Compression follows color depth: 1-bit uses CCITT G4, 8-bit uses PackBits, and
                ' 24-bit or any other depth is stored uncompressed.
                Select Case mView.BiDisp.ColorDepth
                    Case 1
                        nCompressionType = TCOMP_CCITTG4
                    Case 8
                        nCompressionType = TCOMP_PACKBITS
                    Case 24
                        nCompressionType = TCOMP_NOCOMP
                    Case Else
                        nCompressionType = TCOMP_NOCOMP
                End Select


                objSave = CreateObject("BITIFF.BITiffCtrl.1")
                objSave.SaveDIBInTiffFormat(sFileName, hDib, nCompressionType, False)

                objSave = Nothing

            Case FORMAT_BMP

                objSave = CreateObject("BIDIB.BIDIBCtrl.1")
                objSave.SaveDIB(sFileName, hDib)
                objSave = Nothing

        End Select


        ' Reached after either format branch; the save calls' results are not checked before the
        ' flag is cleared.
        mView.GetDocument.m_bDirty = False

    End Sub

    ''' <summary>
    ''' Asks for a target name and format, writes the active image, and on success rebinds the
    ''' document to the new file so later plain saves go there.
    ''' </summary>
    Private Sub SaveImageAs()
        Dim mView As MDIView
        Dim hDib As Integer
        Dim objSave As Object
        Dim nCompressionType As Int16
        Dim dr As DialogResult
        Dim dlg As SaveFileDialog

        mView = CType(ActiveMdiChild, MDIView)
        hDib = mView.BiDisp.hDib

        dlg = New SaveFileDialog()
        dlg.Filter = "TIFF Files (*.tif)|*.tif|Bitmap Files (*.bmp)|*.bmp"
        dlg.CheckPathExists = True
        ' The dialog's own overwrite prompt is off because each format branch asks its own
        ' question: TIFF asks about appending and BMP about overwriting.
        dlg.OverwritePrompt = False
        dr = dlg.ShowDialog()

        If dr = DialogResult.OK Then
            ' The dialog's FilterIndex (1 or 2) doubles as the format code and is stored in
            ' m_iImageFormat below.
            Select Case dlg.FilterIndex

                Case FORMAT_TIF

                    ' Answering No leaves the method before any document fields change.
                    If System.IO.File.Exists(dlg.FileName) Then
                        If MessageBox.Show("Tiff file already exists. Do you want to append the image?", _
                        "Barcode Sample", MessageBoxButtons.YesNo) = DialogResult.No Then
                            Exit Sub
                        End If
                    End If

                    ' Same depth-to-compression mapping as in SaveImage.
                    Select Case mView.BiDisp.ColorDepth
                        Case 1
                            nCompressionType = TCOMP_CCITTG4
                        Case 8
                            nCompressionType = TCOMP_PACKBITS
                        Case 24
                            nCompressionType = TCOMP_NOCOMP
                        Case Else
                            nCompressionType = TCOMP_NOCOMP
                    End Select

                    objSave = CreateObject("BITIFF.BITiffCtrl.1")
                    objSave.SaveDIBInTiffFormat(dlg.FileName, hDib, nCompressionType, False)
                    objSave = Nothing

                Case FORMAT_BMP

                    If System.IO.File.Exists(dlg.FileName) Then
                        If MessageBox.Show("Bitmap file already exists. Do you want to overwrite the image?", _
                        "Barcode Sample", MessageBoxButtons.YesNo) = DialogResult.No Then
                            Exit Sub
                        End If
                    End If

                    objSave = CreateObject("BIDIB.BIDIBCtrl.1")
                    objSave.SaveDIB(dlg.FileName, hDib)
                    objSave = Nothing

            End Select

            ' These updates run only after a completed save. They make the next plain Save reuse
            ' this name and format, and they retitle the child window.
            mView.GetDocument().m_bDirty = False
            mView.GetDocument().m_szFileName = dlg.FileName
            mView.GetDocument().m_iImageFormat = dlg.FilterIndex
            mView.Text = dlg.FileName
        End If

    End Sub

#End Region

#Region " OnLayout "
    ''' <summary>
    ''' On the first layout with m_bLoaded set, opens 1D_TEST.bmp from the startup folder if it
    ''' exists and shows it maximized, so the sample starts with an image ready.
    ''' </summary>
    Private Sub Form1_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles MyBase.Layout
        Dim sFile As String
        Dim iHdib As Integer

        sFile = Application.StartupPath + "\1D_TEST.bmp"

        Dim iFilterIndex As Integer
        ' Both conditions are evaluated; the flag is cleared before loading, so a failed load is
        ' not retried on later layouts.
        If (m_bLoaded And System.IO.File.Exists(sFile)) Then

            m_bLoaded = False
            ' Passed ByRef as FORMAT_BMP, so LoadImage uses the bitmap loader directly and the
            ' value stays 2.
            iFilterIndex = FORMAT_BMP
            iHdib = LoadImage(sFile, "0", iFilterIndex)

            If iHdib > 0 Then
                Dim mDoc As MDIDoc
                mDoc = CreateDocument(iHdib, sFile)
                mDoc.m_szFileName = sFile
                mDoc.m_bDirty = False
                mDoc.m_iImageFormat = iFilterIndex
                mDoc.CurrentView.WindowState = System.Windows.Forms.FormWindowState.Maximized

                Me.Refresh()
                ' Enables the image commands directly because UpdateItems is not called on this
                ' path.
                SetItems(True)
            End If
        End If
    End Sub

    Private Sub MenuClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuClose.Click
        CloseDoc()
    End Sub

    Private Sub MenuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSave.Click
        SaveImage()
    End Sub

    Private Sub MenuSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSaveAs.Click
        SaveImageAs()
    End Sub

    Private Sub MenuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuExit.Click
        ExitApp()
    End Sub

#End Region

#Region " Barcode Functions"

    Private Sub MenuBOrientation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuBOrientation.Click
        DetectBarCodeOrientation()
    End Sub

    ''' <summary>
    ''' Asks the reader control for the orientation of a single barcode anywhere in the image and
    ''' reports the angle. A result code of 0 means success here, as in all the reading methods.
    ''' </summary>
    Private Sub DetectBarCodeOrientation()
        Dim hdib As Integer
        Dim iResult As Integer
        Dim iAngle As Integer
        Dim mView As MDIView

        mView = CType(ActiveMdiChild, MDIView)
        hdib = CInt(mView.BiDisp.hDib)
        iAngle = 0
        iResult = 0

        Cursor = Cursors.WaitCursor

        ' The rectangle properties persist on BiBrw1D, so they are reset here rather than
        ' inheriting the area from an earlier read.
        mView.BiBrw1D.RectLeftTopX = 0
        mView.BiBrw1D.RectLeftTopY = 0
        mView.BiBrw1D.RectHorizontalSize = 0
        mView.BiBrw1D.RectVerticalSize = 0

        iResult = mView.BiBrw1D.GetBarCodeOrientation(hdib)
        ' The angle is read from the control after the call, and it is read even when the call
        ' failed.
        iAngle = mView.BiBrw1D.GetAngle()

        Cursor = Cursors.Default

        If iResult = 0 Then
            MessageBox.Show("This function detects the orientation of only one barcode." + vbCrLf + _
                "If there are more than 1 barcodes available on the image," + vbCrLf + _
                "use Detect and Decode All Barcodes." + vbCrLf + "Detected Angle: " + Convert.ToString(iAngle), _
                 "Barcode Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Cannot detect barcode orientation, or an error occured!", _
            "Barcode Sample", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub

    Private Sub MenuBRAutoHV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuBRAutoHV.Click
        ReadAutoHorVer()
    End Sub


    ''' <summary>
    ''' Reads one barcode of automatically detected type within a user-chosen rectangle and
    ''' direction, then shows the type, value and score.
    ''' </summary>
    Private Sub ReadAutoHorVer()
        Dim strBuffer As String
        Dim strCoding As String
        Dim mView As MDIView
        Dim frm As FormBarHVReading
        Dim fScore As Single
        Dim hdib As Integer
        Dim iResult As Integer

        mView = CType(ActiveMdiChild, MDIView)
        hdib = CInt(mView.BiDisp.hDib)
        strBuffer = ""
        strCoding = ""
        fScore = 0
        iResult = 0

        ' The dialog gets the image size, presumably to bound the rectangle the user enters.
        frm = New FormBarHVReading(mView.BiDisp.ImageWidth, mView.BiDisp.ImageHeight)
        If frm.ShowDialog() = DialogResult.OK Then

            Cursor = Cursors.WaitCursor

            ' Maps the dialog's 1-based choice to the control's 0-based BarcodeDirection. Any
            ' other value leaves the direction from the previous operation in place.
            Select Case frm.SelectedDirection
                Case 1
                    mView.BiBrw1D.BarcodeDirection = 0
                Case 2
                    mView.BiBrw1D.BarcodeDirection = 1
                Case 3
                    mView.BiBrw1D.BarcodeDirection = 2
                Case 4
                    mView.BiBrw1D.BarcodeDirection = 3
            End Select

            mView.BiBrw1D.RectLeftTopX = frm.rLeft
            mView.BiBrw1D.RectLeftTopY = frm.rTop
            ' The form's right and bottom are inclusive, hence the +1. For example, rLeft 10 and
            ' rRight 109 give a width of 100.
            mView.BiBrw1D.RectHorizontalSize = frm.rRight - frm.rLeft + 1
            mView.BiBrw1D.RectVerticalSize = frm.rBottom - frm.rTop + 1

            iResult = mView.BiBrw1D.AutomaticReadHorVerBarCode(hdib)
            ' Results are pulled from the control after the read call; the auto-detect readers use
            ' GetBarcodeValue, while the per-type readers use GetBuffer.
            strCoding = mView.BiBrw1D.GetCoding()
            strBuffer = mView.BiBrw1D.GetBarcodeValue()
            fScore = mView.BiBrw1D.GetScore()

            Cursor = Cursors.Default

            If iResult = 0 Then
                ' Rounds the score to two decimals after scaling by 100. For example, 0.87654
                ' becomes 8765.4, Convert.ToInt32 rounds that to 8765, and dividing by 100 gives
                ' 87.65.
                fScore = Convert.ToSingle(Convert.ToInt32(fScore * 10000) / 100)
                MessageBox.Show("Decoded barcode type : " + strCoding + _
                "" + vbCrLf + "Decoded barcode value: " + strBuffer + _
                "" + vbCrLf + "Score: " + Convert.ToString(fScore), "Barcode Sample", MessageBoxButtons.OK, _
                MessageBoxIcon.Information)
            Else
                MessageBox.Show("Cannot detect barcode type, or an error occured!", _
                "Barcode Sample", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        End If

    End Sub

    Private Sub MenuBRAutoSkewed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuBRAutoSkewed.Click
        ReadAutoSkewed()
    End Sub

    ''' <summary>
    ''' Like ReadAutoHorVer but for barcodes at any angle: no direction is chosen, and the detected
    ''' angle is shown along with type, value and score.
    ''' </summary>
    Private Sub ReadAutoSkewed()
        Dim iAngle As Integer
        Dim strBuffer As String
        Dim strCoding As String
        Dim mView As MDIView
        Dim frm As FormBarSkewreading
        Dim fScore As Single
        Dim hdib As Integer
        Dim iResult As Integer

        mView = CType(ActiveMdiChild, MDIView)
        hdib = CInt(mView.BiDisp.hDib)
        strBuffer = ""
        strCoding = ""
        iResult = 0

        frm = New FormBarSkewreading(mView.BiDisp.ImageWidth, mView.BiDisp.ImageHeight)
        fScore = 0
        iAngle = 0

        If frm.ShowDialog() = DialogResult.OK Then

            Cursor = Cursors.WaitCursor

            mView.BiBrw1D.RectLeftTopX = frm.rLeft
            mView.BiBrw1D.RectLeftTopY = frm.rTop
            mView.BiBrw1D.RectHorizontalSize = frm.rRight - frm.rLeft + 1
            mView.BiBrw1D.RectVerticalSize = frm.rBottom - frm.rTop + 1

            ' Reads within the rectangle just set; the coding, value, score and angle getters all
            ' report on this last read.
            iResult = mView.BiBrw1D.AutomaticReadSkewedBarCode(hdib)
            strCoding = mView.BiBrw1D.GetCoding()
            strBuffer = mView.BiBrw1D.GetBarcodeValue()
            fScore = mView.BiBrw1D.GetScore()
            iAngle = mView.BiBrw1D.GetAngle()

            Cursor = Cursors.Default

            If iResult = 0 Then
                fScore = Convert.ToSingle(Convert.ToInt32(fScore * 10000) / 100)
                MessageBox.Show("Decoded barcode type : " + strCoding + _
                "" + vbCrLf + "Decoded barcode value: " + strBuffer + _
                "" + vbCrLf + "Detected Angle: " + Convert.ToString(iAngle) + _
                "" + vbCrLf + "Score: " + Convert.ToString(fScore), "Barcode Sample", MessageBoxButtons.OK, _
                MessageBoxIcon.Information)
            Else
                MessageBox.Show("Cannot detect barcode type, or an error occured!", _
                "Barcode Sample", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        End If

    End Sub


    ''' <summary>
    ''' Reads one barcode of a fixed type within a user-chosen rectangle and direction. Coding
    ''' selects the type: 1 Codabar, 2 Code11, 3 Code128, 4 Code 3 of 9, 5 EAN-8, 6 EAN-13, 7
    ''' Industrial, 8 Interleaved, 9 Matrix 2 of 5, 10 Plessey, 11 UPC-A, 12 UPC-E.
    ''' </summary>
    Private Sub ReadHorVerBarcode(ByVal Coding As Integer)
        Dim strBuffer As String
        Dim mView As MDIView
        Dim frm As FormBarHVReading
        Dim fScore As Single
        Dim hdib As Integer
        Dim iResult As Integer

        mView = CType(ActiveMdiChild, MDIView)
        hdib = CInt(mView.BiDisp.hDib)
        strBuffer = ""
        frm = New FormBarHVReading(mView.BiDisp.ImageWidth, mView.BiDisp.ImageHeight)
        iResult = 0
        fScore = 0

        ' Codes outside 1 to 12 return silently, before any dialog is shown.
        If Coding > 12 Or Coding < 1 Then
            Exit Sub
        End If

        ' Appends the type name to the dialog caption. For example, Coding 6 adds " - EAN-13".
        Select Case Coding
            Case 1
                frm.Text = frm.Text & " - Codabar"
            Case 2
                frm.Text = frm.Text & " - Code11"
            Case 3
                frm.Text = frm.Text & " - Code128"
            Case 4
                frm.Text = frm.Text & " - Code 3 of 9"
            Case 5
                frm.Text = frm.Text & " - EAN-8"
            Case 6
                frm.Text = frm.Text & " - EAN-13"
            Case 7
                frm.Text = frm.Text & " - Industrial 2 from 5"
            Case 8
                frm.Text = frm.Text & " - Interleaved 2 from 5"
            Case 9
                frm.Text = frm.Text & " - Matrix 2 from 5"
            Case 10
                frm.Text = frm.Text & " - Plessey"
            Case 11
                frm.Text = frm.Text & " - UPC-A"
            Case 12
                frm.Text = frm.Text & " - UPC-E"
        End Select

        If frm.ShowDialog() = DialogResult.OK Then

            Cursor = Cursors.WaitCursor

            ' Same 1-based to 0-based direction mapping as ReadAutoHorVer.
            Select Case frm.SelectedDirection
                Case 1
                    mView.BiBrw1D.BarcodeDirection = 0
                Case 2
                    mView.BiBrw1D.BarcodeDirection = 1
                Case 3
                    mView.BiBrw1D.BarcodeDirection = 2
                Case 4
                    mView.BiBrw1D.BarcodeDirection = 3
            End Select

            mView.BiBrw1D.RectLeftTopX = frm.rLeft
            mView.BiBrw1D.RectLeftTopY = frm.rTop
            mView.BiBrw1D.RectHorizontalSize = frm.rRight - frm.rLeft + 1
            mView.BiBrw1D.RectVerticalSize = frm.rBottom - frm.rTop + 1

            ' Each case calls the type-specific reader and then reads the value and score, so the
            ' two getters always describe the call just made.
            Select Case Coding
                Case 1
                    iResult = mView.BiBrw1D.ReadHorVerCodabarBarCode(hdib)
                    strBuffer = mView.BiBrw1D.GetBuffer()
                    fScore = mView.BiBrw1D.GetScore()
                Case 2
                    iResult = mView.BiBrw1D.ReadHorVerCode11BarCode(hdib)
                    strBuffer = mView.BiBrw1D.GetBuffer()
                    fScore = mView.BiBrw1D.GetScore()
                Case 3
                    iResult = mView.BiBrw1D.ReadHorVerCode128BarCode(hdib)
                    strBuffer = mView.BiBrw1D.GetBuffer()
                    fScore = mView.BiBrw1D.GetScore()
                Case 4
                    iResult = mView.BiBrw1D.ReadHorVerCode39BarCode(hdib)
                    strBuffer = mView.BiBrw1D.GetBuffer()
                    fScore = mView.BiBrw1D.GetScore()
                Case 5
                    iResult = mView.BiBrw1D.ReadHorVerEAN8BarCode(hdib)
                    strBuffer = mView.BiBrw1D.GetBuffer()
                    fScore = mView.BiBrw1D.GetScore()
                Case 6
                    iResult = mView.BiBrw1D.ReadHorVerEAN13BarCode(hdib)
                    strBuffer = mView.BiBrw1D.GetBuffer()
                    fScore = mView.BiBrw1D.GetScore()
                Case 7
                    iResult = mView.BiBrw1D.ReadHorVerIndustrial25BarCode(hdib)
                    strBuffer = mView.BiBrw1D.GetBuffer()
                    fScore = mView.BiBrw1D.GetScore()
                Case 8
                    iResult = mView.BiBrw1D.ReadHorVerInterleaved25BarCode(hdib)
                    strBuffer = mView.BiBrw1D.GetBuffer()
                    fScore = mView.BiBrw1D.GetScore()

                Case 9
                    iResult = mView.BiBrw1D.ReadHorVerMatrix25BarCode(hdib)
                    strBuffer = mView.BiBrw1D.GetBuffer()
                    fScore = mView.BiBrw1D.GetScore()

                Case 10
                    iResult = mView.BiBrw1D.ReadHorVerPlesseyBarCode(hdib)
                    strBuffer = mView.BiBrw1D.GetBuffer()
                    fScore = mView.BiBrw1D.GetScore()
                Case 11
                    iResult = mView.BiBrw1D.ReadHorVerUPCABarCode(hdib)
                    strBuffer = mView.BiBrw1D.GetBuffer()
                    fScore = mView.BiBrw1D.GetScore()
                Case 12
                    iResult = mView.BiBrw1D.ReadHorVerUPCEBarCode(hdib)
                    strBuffer = mView.BiBrw1D.GetBuffer()
                    fScore = mView.BiBrw1D.GetScore()
            End Select

            Cursor = Cursors.Default

            If iResult = 0 Then
                fScore = Convert.ToSingle(Convert.ToInt32(fScore * 10000) / 100)
                MessageBox.Show("Decoded barcode value : " + strBuffer + vbCrLf + _
                 "Score: " + Convert.ToString(fScore), "Barcode Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Cannot detect barcode type, or an error occured!", _
                "Barcode Sample", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Skewed counterpart of ReadHorVerBarcode. It uses the same 1 to 12 type codes but has no
    ''' direction step, and it reports the detected angle with the value and score.
    ''' </summary>
    Private Sub ReadSkewedBar(ByVal Coding As Integer)
        Dim iAngle As Int16
        Dim strBuffer As String
        Dim mView As MDIView
        Dim frm As FormBarSkewreading
        Dim fScore As Single
        Dim hdib As Integer
        Dim iResult As Integer

        mView = CType(ActiveMdiChild, MDIView)
        hdib = CInt(mView.BiDisp.hDib)
        strBuffer = ""
        frm = New FormBarSkewreading(mView.BiDisp.ImageWidth, mView.BiDisp.ImageHeight)
        iResult = 0
        fScore = 0
        iAngle = 0

        ' Codes outside 1 to 12 return silently, before any dialog is shown.
        If Coding > 12 Or Coding < 1 Then
            Exit Sub
        End If

        Select Case Coding
            Case 1
                frm.Text = frm.Text & " - Codabar"
            Case 2
                frm.Text = frm.Text & " - Code11"
            Case 3
                frm.Text = frm.Text & " - Code128"
            Case 4
                frm.Text = frm.Text & " - Code 3 of 9"
            Case 5
                frm.Text = frm.Text & " - EAN-8"
            Case 6
                frm.Text = frm.Text & " - EAN-13"
            Case 7
                frm.Text = frm.Text & " - Industrial 2 from 5"
            Case 8
                frm.Text = frm.Text & " - Interleaved 2 from 5"
            Case 9
                frm.Text = frm.Text & " - Matrix 2 from 5"
            Case 10
                frm.Text = frm.Text & " - Plessey"
            Case 11
                frm.Text = frm.Text & " - UPC-A"
            Case 12
                frm.Text = frm.Text & " - UPC-E"
        End Select

        If frm.ShowDialog() = DialogResult.OK Then

            Cursor = Cursors.WaitCursor
            mView.BiBrw1D.RectLeftTopX = frm.rLeft
            mView.BiBrw1D.RectLeftTopY = frm.rTop
            mView.BiBrw1D.RectHorizontalSize = frm.rRight - frm.rLeft + 1
            mView.BiBrw1D.RectVerticalSize = frm.rBottom - frm.rTop + 1

            ' Each case reads value, angle and score right after its own reader call, so all three
            ' describe the same read.
            Select Case Coding
                Case 1
                    iResult = mView.BiBrw1D.ReadSkewedCodabarBarCode(hdib)
                    strBuffer = mView.BiBrw1D.GetBuffer()
                    iAngle = mView.BiBrw1D.GetAngle()
                    fScore = mView.BiBrw1D.GetScore()
                Case 2
                    iResult = mView.BiBrw1D.ReadSkewedCode11BarCode(hdib)
                    strBuffer = mView.BiBrw1D.GetBuffer()
                    iAngle = mView.BiBrw1D.GetAngle()
                    fScore = mView.BiBrw1D.GetScore()
                Case 3
                    iResult = mView.BiBrw1D.ReadSkewedCode128BarCode(hdib)
                    strBuffer = mView.BiBrw1D.GetBuffer()
                    iAngle = mView.BiBrw1D.GetAngle()
                    fScore = mView.BiBrw1D.GetScore()
                Case 4
                    iResult = mView.BiBrw1D.ReadSkewedCode39BarCode(hdib)
                    strBuffer = mView.BiBrw1D.GetBuffer()
                    iAngle = mView.BiBrw1D.GetAngle()
                    fScore = mView.BiBrw1D.GetScore()
                Case 5
                    iResult = mView.BiBrw1D.ReadSkewedEAN8BarCode(hdib)
                    strBuffer = mView.BiBrw1D.GetBuffer()
                    iAngle = mView.BiBrw1D.GetAngle()
                    fScore = mView.BiBrw1D.GetScore()
                Case 6
                    iResult = mView.BiBrw1D.ReadSkewedEAN13BarCode(hdib)
                    strBuffer = mView.BiBrw1D.GetBuffer()
                    iAngle = mView.BiBrw1D.GetAngle()
                    fScore = mView.BiBrw1D.GetScore()
                Case 7
                    iResult = mView.BiBrw1D.ReadSkewedIndustrial25BarCode(hdib)
                    strBuffer = mView.BiBrw1D.GetBuffer()
                    iAngle = mView.BiBrw1D.GetAngle()
                    fScore = mView.BiBrw1D.GetScore()
                Case 8
                    iResult = mView.BiBrw1D.ReadSkewedInterleaved25BarCode(hdib)
                    strBuffer = mView.BiBrw1D.GetBuffer()
                    iAngle = mView.BiBrw1D.GetAngle()
                    fScore = mView.BiBrw1D.GetScore()
                Case 9
                    iResult = mView.BiBrw1D.ReadSkewedMatrix25BarCode(hdib)
                    strBuffer = mView.BiBrw1D.GetBuffer()
                    iAngle = mView.BiBrw1D.GetAngle()
                    fScore = mView.BiBrw1D.GetScore()
                Case 10
                    iResult = mView.BiBrw1D.ReadSkewedPlesseyBarCode(hdib)
                    strBuffer = mView.BiBrw1D.GetBuffer()
                    iAngle = mView.BiBrw1D.GetAngle()
                    fScore = mView.BiBrw1D.GetScore()
                Case 11
                    iResult = mView.BiBrw1D.ReadSkewedUPCABarCode(hdib)
                    strBuffer = mView.BiBrw1D.GetBuffer()
                    iAngle = mView.BiBrw1D.GetAngle()
                    fScore = mView.BiBrw1D.GetScore()
                Case 12
                    iResult = mView.BiBrw1D.ReadSkewedUPCEBarCode(hdib)
                    strBuffer = mView.BiBrw1D.GetBuffer()
                    iAngle = mView.BiBrw1D.GetAngle()
                    fScore = mView.BiBrw1D.GetScore()
            End Select

            Cursor = Cursors.Default

            If iResult = 0 Then
                fScore = Convert.ToSingle(Convert.ToInt32(fScore * 10000) / 100)
                MessageBox.Show("Decoded barcode value : " + strBuffer + _
                "" + vbCrLf + "Detected Angle: " + Convert.ToString(iAngle) + _
                "" + vbCrLf + "Score: " + Convert.ToString(fScore), "Barcode Sample", MessageBoxButtons.OK, _
                MessageBoxIcon.Information)
            Else
                MessageBox.Show("Cannot detect barcode type, or an error occured!", _
                "Barcode Sample", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If

    End Sub

    Private Sub MenuBRHVCodabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuBRHVCodabar.Click
        ReadHorVerBarcode(1)
    End Sub

    Private Sub MenuBRHVCode11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuBRHVCode11.Click
        ReadHorVerBarcode(2)
    End Sub

    Private Sub MenuBRHVCode128_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuBRHVCode128.Click
        ReadHorVerBarcode(3)
    End Sub

    Private Sub MenuBRHVCode39_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuBRHVCode39.Click
        ReadHorVerBarcode(4)
    End Sub

    Private Sub MenuBRHVEAN8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuBRHVEAN8.Click
        ReadHorVerBarcode(5)
    End Sub


    Private Sub MenuBRHVEAN13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuBRHVEAN13.Click
        ReadHorVerBarcode(6)
    End Sub

    Private Sub MenuBRHVIndustrial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuBRHVIndustrial.Click
        ReadHorVerBarcode(7)
    End Sub

    Private Sub MenuBRHVInterleaved_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuBRHVInterleaved.Click
        ReadHorVerBarcode(8)
    End Sub

    Private Sub MenuBRHVMatrix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuBRHVMatrix.Click
        ReadHorVerBarcode(9)
    End Sub

    Private Sub MenuBRHVPlessey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuBRHVPlessey.Click
        ReadHorVerBarcode(10)
    End Sub

    Private Sub MenuBRHVUPCA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuBRHVUPCA.Click
        ReadHorVerBarcode(11)
    End Sub

    Private Sub MenuBRHVUPCE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuBRHVUPCE.Click
        ReadHorVerBarcode(12)
    End Sub


    Private Sub MenuRSCodabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRSCodabar.Click
        ReadSkewedBar(1)
    End Sub

    Private Sub MenuRSCode11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRSCode11.Click
        ReadSkewedBar(2)
    End Sub

    Private Sub MenuRSCode128_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRSCode128.Click
        ReadSkewedBar(3)
    End Sub

    Private Sub MenuRSCode39_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRSCode39.Click
        ReadSkewedBar(4)
    End Sub

    Private Sub MenuRSEAN8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRSEAN8.Click
        ReadSkewedBar(5)
    End Sub

    Private Sub MenuRSEAN13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRSEAN13.Click
        ReadSkewedBar(6)
    End Sub


    Private Sub MenuRSIndustrial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRSIndustrial.Click
        ReadSkewedBar(7)
    End Sub

    Private Sub MenuRSInterleaved_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRSInterleaved.Click
        ReadSkewedBar(8)
    End Sub

    Private Sub MenuRSMatrix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRSMatrix.Click
        ReadSkewedBar(9)
    End Sub

    Private Sub MenuRSPlessey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRSPlessey.Click
        ReadSkewedBar(10)
    End Sub

    Private Sub MenuRSUPCA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRSUPCA.Click
        ReadSkewedBar(11)
    End Sub

    Private Sub MenuRSUPCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRSUPCC.Click
        ReadSkewedBar(12)
    End Sub

    Private Sub MenuBEmptyRect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuBEmptyRect.Click
        DetectLargestRect()
    End Sub

    ''' <summary>
    ''' Asks the reader control for the largest white rectangle in the image and shows its corner
    ''' coordinates.
    ''' </summary>
    Private Sub DetectLargestRect()
        Dim rBottom As Int16
        Dim mView As MDIView
        Dim hDib As Integer
        Dim rLeft As Int16
        Dim iResult As Integer
        Dim rRight As Int16
        Dim rTop As Int16

        mView = CType(ActiveMdiChild, MDIView)
        hDib = CInt(mView.BiDisp.hDib)
        iResult = 0
        rLeft = 0
        rTop = 0
        rRight = 0
        rBottom = 0

        Cursor = Cursors.WaitCursor

        iResult = mView.BiBrw1D.GetLargestWhiteRectangle(hDib, 0, 0, 0)
        ' The corners are read from the control's getters after the call, and they are read even
        ' if it failed.
        rLeft = mView.BiBrw1D.GetLeftTopX()
        rTop = mView.BiBrw1D.GetLeftTopY()
        rRight = mView.BiBrw1D.GetRightBottomX()
        rBottom = mView.BiBrw1D.GetRightBottomY()

        Cursor = Cursors.Default

        If iResult = 0 Then

            MessageBox.Show("Detected Largest Rectangle:" + vbCrLf + _
                "Left/Top X coordinate: " + Convert.ToString(rLeft) + vbCrLf + _
                "Left/Top Y coordinate: " + Convert.ToString(rTop) + vbCrLf + _
                "Right/Bottom X coordinate: " + Convert.ToString(rRight) + vbCrLf + _
                "Right/Bottom Y coordinate: " + Convert.ToString(rBottom), _
                "Barcode Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Cannot detect barcode type, or an error occured!", _
            "Barcode Sample", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    Private Sub MenuBPositions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuBPositions.Click
        DetectBarposition()
    End Sub

    ''' <summary>
    ''' Finds candidate barcode areas, then decodes each one twice. The first pass only counts
    ''' failed reads so the total can be shown up front; the second pass decodes again and shows
    ''' each successful result as "n/total".
    ''' </summary>
    Private Sub DetectBarposition()
        Dim iAngle As Integer
        Dim mView As MDIView
        Dim nBarNumber As Int16
        Dim hDib As Integer
        Dim bOK As Boolean
        Dim rLeft As Int16
        Dim rBottom As Int16
        Dim strBuffer As String
        Dim strCoding As String
        Dim frm As FormBarDetect
        Dim fScore As Single
        Dim nCntr As Int16
        Dim iResult As Integer
        Dim rRight As Int16
        Dim rTop As Int16
        Dim nSearchNum As Int16
        Dim nSearchCntr As Int16
        Dim ErrCode As Int16
        Dim dOrientation As Double
        Dim hStruct As Integer
        Dim iBarNum As Int16

        mView = CType(ActiveMdiChild, MDIView)
        hDib = CInt(mView.BiDisp.hDib)
        hStruct = 0
        dOrientation = 0
        iBarNum = 0
        nSearchNum = 0
        nBarNumber = 0
        nSearchCntr = 0
        rRight = 0
        rTop = 0
        rLeft = 0
        rBottom = 0
        ErrCode = 0
        strBuffer = ""
        strCoding = ""
        frm = New FormBarDetect(mView.BiDisp.ImageWidth, mView.BiDisp.ImageHeight)

        If frm.ShowDialog() = DialogResult.OK Then

            Cursor = Cursors.WaitCursor

            mView.BiBrw1D.RectLeftTopX = frm.rLeft
            mView.BiBrw1D.RectLeftTopY = frm.rTop
            mView.BiBrw1D.RectHorizontalSize = frm.rRight - frm.rLeft + 1
            mView.BiBrw1D.RectVerticalSize = frm.rBottom - frm.rTop + 1

            ' Returns a handle to a structure listing the positions found, or 0 on failure. The
            ' two ratio fields are divided by 10, so a dialog value of 15 is passed as 1.5.
            hStruct = mView.BiBrw1D.DetectBarCodePositions( _
                 hDib, _
                 frm.DilationSize, _
                 frm.MinBarNum, _
                 frm.MinSideRatio / 10, _
                 frm.MaxDistanceRatio / 10, _
                 frm.EnlargePercent, _
                 frm.MaxAngleDiff)

            ' The number of entries in the structure, used as the loop bound for both passes.
            iBarNum = mView.BiBrw1D.GetBarCodeNum()
            ErrCode = mView.BiBrw1D.GetErrCode()

            Cursor = Cursors.Default

            ' When the handle is 0 there is no structure, so both passes and the free call are
            ' skipped.
            If hStruct = 0 Then
                MessageBox.Show("Cannot detect barcode type, or an error occured!", _
               "Barcode Sample", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else

                ' For each entry the structure's rectangle is loaded into the getters, then set as
                ' the read rectangle. Each iteration overwrites the rectangle from the previous
                ' one.
                For nCntr = 0 To (iBarNum - 1)
                    bOK = mView.BiBrw1D.GetBarCodePositionStructValues(hStruct, nCntr)
                    rLeft = mView.BiBrw1D.GetLeftTopX()
                    rTop = mView.BiBrw1D.GetLeftTopY()
                    rRight = mView.BiBrw1D.GetRightBottomX()
                    rBottom = mView.BiBrw1D.GetRightBottomY()

                    If bOK Then

                        mView.BiBrw1D.RectLeftTopX = rLeft
                        mView.BiBrw1D.RectLeftTopY = rTop
                        mView.BiBrw1D.RectHorizontalSize = rRight - rLeft + 1
                        mView.BiBrw1D.RectVerticalSize = rBottom - rTop + 1

                        iResult = mView.BiBrw1D.AutomaticReadSkewedBarCode(hDib)

                        ' Only entries that loaded but failed to decode are counted. For example,
                        ' 5 entries with 2 failed reads give a shown total of 3.
                        If iResult <> 0 Then
                            nSearchNum = nSearchNum + 1
                        End If
                    End If
                Next

                MessageBox.Show("Number of Detected BarCodes : " + Convert.ToString(iBarNum - nSearchNum), _
                "Barcode Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)

                nSearchCntr = 0
                ' Decodes each area again rather than keeping first-pass results. nSearchCntr
                ' numbers only successful reads, so in the example above they are shown as 1/3,
                ' 2/3 and 3/3.
                For nCntr = 0 To (iBarNum - 1)

                    bOK = mView.BiBrw1D.GetBarCodePositionStructValues(hStruct, nCntr)
                    rLeft = mView.BiBrw1D.GetLeftTopX()
                    rTop = mView.BiBrw1D.GetLeftTopY()
                    rRight = mView.BiBrw1D.GetRightBottomX()
                    rBottom = mView.BiBrw1D.GetRightBottomY()
                    dOrientation = mView.BiBrw1D.GetOrientation()
                    nBarNumber = mView.BiBrw1D.GetBarNumber()

                    If bOK Then
                        mView.BiBrw1D.RectLeftTopX = rLeft
                        mView.BiBrw1D.RectLeftTopY = rTop
                        mView.BiBrw1D.RectHorizontalSize = rRight - rLeft + 1
                        mView.BiBrw1D.RectVerticalSize = rBottom - rTop + 1

                        iResult = mView.BiBrw1D.AutomaticReadSkewedBarCode(hDib)
                        strCoding = mView.BiBrw1D.GetCoding()
                        strBuffer = mView.BiBrw1D.GetBarcodeValue()
                        fScore = mView.BiBrw1D.GetScore()
                        iAngle = mView.BiBrw1D.GetAngle()

                        ' Failed reads show nothing and do not advance nSearchCntr, which keeps
                        ' the numbering consecutive.
                        If iResult = 0 Then
                            fScore = Convert.ToSingle(Convert.ToInt32(fScore * 10000) / 100)
                            MessageBox.Show("1D Symbol  " + Convert.ToString(nSearchCntr + 1) + _
                            "/" + Convert.ToString(iBarNum - nSearchNum) _
                            + ".:" + vbCrLf + "Decoded barcode type: " + strCoding + _
                             "" + vbCrLf + "Decoded barcode value: " + strBuffer + _
                             "" + vbCrLf + "Detected orientation: " + Convert.ToString(iAngle) + _
                             "" + vbCrLf + "Detected rectangle:" + _
                             "" + vbCrLf + "Left: " + Convert.ToString(rLeft) + _
                             ", Top: " + Convert.ToString(rTop) + _
                             ", Right: " + Convert.ToString(rRight) + _
                             ", Bottom: " + Convert.ToString(rBottom) + _
                             "" + vbCrLf + "Score: " + Convert.ToString(fScore), "Barcode Sample", MessageBoxButtons.OK, _
                              MessageBoxIcon.Information)
                            nSearchCntr = nSearchCntr + 1
                        End If

                    End If
                Next
                'Free barcode positions structure
                mView.BiBrw1D.FreeBarCodePositionStruct(hStruct)
            End If
        End If

    End Sub

    Private Sub MenuItem36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem36.Click
        WriteBarcode()
    End Sub

    ''' <summary>
    ''' Draws a barcode from the dialog's settings into a rectangle of the active image. On success,
    ''' the view shows the image the control returns instead of the old one.
    ''' </summary>
    Private Sub WriteBarcode()
        Dim frm As FormBarCodeWriting
        Dim hdib As Integer
        Dim iResult As Int16
        Dim hImage As Integer
        Dim mView As MDIView

        mView = CType(ActiveMdiChild, MDIView)
        hdib = CInt(mView.BiDisp.hDib)
        iResult = 0
        hImage = 0

        frm = New FormBarCodeWriting(mView.BiDisp.ImageWidth, mView.BiDisp.ImageHeight)
        ' Gives the dialog a reference back to this main form.
        frm.pparent = Me

        If frm.ShowDialog() = DialogResult.OK Then
            Cursor = Cursors.WaitCursor

            mView.BiBrw1D.RectLeftTopX = frm.rLeft
            mView.BiBrw1D.RectLeftTopY = frm.rTop
            mView.BiBrw1D.RectHorizontalSize = frm.rRight
            mView.BiBrw1D.RectVerticalSize = frm.rBottom
            mView.BiBrw1D.BarcodeDirection = frm.Direction
            mView.BiBrw1D.BarcodeStandard = frm.Coding

            ' Returns the handle of the image with the barcode drawn; success is judged by
            ' GetErrCode below rather than by this handle.
            hImage = mView.BiBrw1D.WriteBarCodeToRectangle(hdib, _
                    frm.BarcodeStr, _
                    frm.BarWidth, _
                    frm.SpaceWidth, _
                    frm.Ratio, _
                    frm.EmptySize, _
                    frm.iOpacity, _
                    frm.bShowText)

            iResult = mView.BiBrw1D.GetErrCode()

            Cursor = Cursors.Default

            ' Error codes 0, -1, -2, -4 and -6 are handled. Any other code shows nothing and
            ' leaves the old image in place.
            Select Case iResult
                Case 0
                    ' The current handle is passed to DropDIB before it is overwritten, so the
                    ' view keeps only the new image, and the document becomes dirty.
                    mView.BiDisp.DropDIB(mView.BiDisp.hDib)
                    mView.BiDisp.hDib = hImage
                    mView.GetDocument().m_bDirty = True
                Case -1
                    MessageBox.Show("Invalid parameters!", _
                            "Barcode Sample", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Case -2
                    MessageBox.Show("Memory error!", _
                    "Barcode Sample", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Case -4
                    MessageBox.Show("Invalid barcode value!", _
                        "Barcode Sample", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Case -6
                    MessageBox.Show("Not enough space on given rectangle for barcode!", _
                    "Barcode Sample", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Case Else
            End Select

        End If
    End Sub

#End Region

#Region " New Image"
    ''' <summary>
    ''' Creates an empty bitmap from the dialog's size, resolution, bits per sample and background
    ''' settings, and opens it as an "Untitled" document.
    ''' </summary>
    Private Sub NewImage()

        Dim hDib As Long
        Dim mDoc As MDIDoc

        Dim frm As FormNewDIB
        frm = New FormNewDIB()
        If frm.ShowDialog() = DialogResult.OK Then


            Dim objNew As Object
            objNew = CreateObject("BIDIB.BIDIBCtrl.1")
            ' CreateEmptyDIB returns a handle, where 0 or less means failure.
            hDib = objNew.CreateEmptyDIB(frm.iHORSIZE, frm.iVERSIZE, frm.iHORRES, _
                                         frm.iVERRES, frm.iBPS, frm.iColorIsWhite)

            If hDib > 0 Then
                mDoc = CreateDocument(hDib, "Untitled")
                mDoc.m_szFileName = "Untitled"
                mDoc.m_bDirty = False
                ' Format 0 sends the first Save to SaveImageAs, because there is no real file or
                ' format yet.
                mDoc.m_iImageFormat = 0
                Me.Refresh()
            Else
                MessageBox.Show("Cannot create Empty DIB.", "Barcode Sample", MessageBoxButtons.OK)
            End If

            ' Runs whether or not creation succeeded, so menu state always matches the open
            ' children.
            UpdateItems()
        End If

    End Sub


    Private Sub MenuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuNew.Click
        NewImage()
    End Sub
#End Region

#Region " RemoveNoise with Median Filter "

    ''' <summary>
    ''' Applies the median-filter noise removal with the dialog's matrix size to the active image.
    ''' On success, the view's handle is swapped for the filtered result and the document is marked
    ''' dirty.
    ''' </summary>
    Private Sub MenuRemoveNoise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRemoveNoise.Click

        Dim mView As MDIView
        Dim dForm As FormMedianFilter
        Dim hImage As Long
        Dim iMatrix As Short

        mView = CType(ActiveMdiChild, MDIView)
        dForm = New FormMedianFilter
        hImage = mView.BiDisp.hDib

        If dForm.ShowDialog() = DialogResult.OK Then

            ' The control takes a 16-bit matrix size, so the dialog value is narrowed here; a
            ' value above the Int16 range throws.
            iMatrix = Convert.ToInt16(dForm.SizeMatrix)

            Cursor = Cursors.WaitCursor

            ' Returns a new image handle, with 0 meaning failure, and is also given this window's
            ' handle.
            hImage = mView.BiBrw1D.Barcode1DRemoveNoise(hImage, iMatrix, 1, Handle.ToInt32())

            Cursor = Cursors.Default

            ' On failure the original handle is left untouched in the view. On success the old
            ' handle is dropped before the new one is assigned.
            If hImage <> 0 Then
                mView.BiDisp.DropDIB(mView.BiDisp.hDib)
                mView.BiDisp.hDib = hImage
                mView.GetDocument().m_bDirty = True
                Me.Refresh()
            Else
                MessageBox.Show("Filter error is occurred!", "Linear Barcode Sample", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If

    End Sub

    ''' <summary>
    ''' Re-evaluates menu state each time the Barcode menu opens, so items such as noise removal
    ''' match the child that is active at that moment.
    ''' </summary>
    Private Sub MenuBarcode_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuBarcode.Popup
        UpdateItems()
    End Sub

#End Region

End Class
