' This is the main MDI window of a Data Matrix barcode sample. It loads TIFF or BMP files, or
' creates blank images, through late-bound COM controls that return DIB handles, and wraps each
' handle in an MDIDoc child window. Every later command (read, write, noise filter, save) works on
' ActiveMdiChild cast to MDIView: BiDisp holds the current handle, BiBrDM reads barcodes, BiBwDM
' writes them, and GetDocument carries the file name, format and dirty flag. The stored format is
' an integer that doubles as the dialog filter index (1 TIFF, 2 BMP, 0 for an image with no file
' yet). UpdateItems and SetItems keep menus and toolbar buttons in step with whether a child is
' open.
Imports System.IO

Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The flag is set only after InitializeComponent, so layout events raised while the
        ' designer code runs see False. The first later Layout event with DM_TEST.TIF present
        ' clears it again in Form1_Layout.
        m_bLoaded = True
    End Sub

    ''' <summary>
    ''' These values match the positions of TIFF (1) and BMP (2) in both the open and save dialog
    ''' filters, so a dialog's FilterIndex can be stored directly as a document's m_iImageFormat.
    ''' </summary>
    Private Const FORMAT_TIF As Integer = 1
    Private Const FORMAT_BMP As Integer = 2
    
    ''' <summary>
    ''' These are compression codes handed to the TIFF control's save call; SaveImage and
    ''' SaveImageAs pick one from the image's colour depth.
    ''' </summary>
    Private Const TCOMP_NOCOMP As Integer = 201
    Private Const TCOMP_PACKBITS As Integer = 202
    Private Const TCOMP_CCITTG4 As Integer = 208

    Private Sub MenuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuAbout.Click
        AboutHelp()
    End Sub
    Private Sub AboutHelp()
        Dim form As New FormAbout
        form.ShowDialog()
    End Sub

    ''' <summary>
    ''' The four window-menu handlers only rearrange the open MDI children; they do not touch
    ''' documents.
    ''' </summary>
    Private Sub MenuCascase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCascase.Click
        LayoutMdi(System.Windows.Forms.MdiLayout.Cascade)
    End Sub

    Private Sub MenuTileHor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTileHor.Click
        LayoutMdi(System.Windows.Forms.MdiLayout.TileHorizontal)
    End Sub

    Private Sub MenuTileVert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTileVert.Click
        LayoutMdi(System.Windows.Forms.MdiLayout.TileVertical)
    End Sub

    Private Sub MenuArrangeIcons_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuArrangeIcons.Click
        LayoutMdi(System.Windows.Forms.MdiLayout.ArrangeIcons)
    End Sub

    Private Sub MenuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuOpen.Click
        OpenImage()
    End Sub
    ''' <summary>
    ''' If the dialog is cancelled, hDib keeps its default of 0, so no document is created, but
    ''' UpdateItems still runs.
    ''' </summary>
    Private Sub OpenImage()
        Dim hDib, iFilterIndex As Integer
        Dim dlg As System.Windows.Forms.OpenFileDialog

        dlg = New OpenFileDialog
        ' Filter indexes are 1 TIFF, 2 BMP, 3 all image formats and 4 all files; LoadImage
        ' resolves 3 and 4 from the file extension.
        dlg.Filter = "TIFF File Format (*.TIF)|*.tif|Bitmap File Format (*.BMP)|*.BMP|All Image Formats|*.tif;*.bmp|All Files (*.*)|*.*"
        dlg.FileName = ""
        dlg.DefaultExt = ".tif"
        dlg.CheckFileExists = True
        dlg.CheckPathExists = True
        dlg.InitialDirectory = GetInitialOpenDir()

        Dim dlgResult As DialogResult = dlg.ShowDialog

        If (dlgResult = Windows.Forms.DialogResult.OK) Then
            iFilterIndex = dlg.FilterIndex
            ' iFilterIndex goes ByRef, so LoadImage may replace 3 or 4 with the detected format.
            ' For example, picking "All Image Formats" (3) for scan.bmp leaves 2 here, and that is
            ' what gets stored below.
            hDib = LoadImage(dlg.FileName, 0, iFilterIndex)
        End If

        ' LoadImage returns 0 when nothing was loaded, so only a positive handle becomes a
        ' document.
        If hDib > 0 Then
            ' Create new child document
            Dim pDoc As MDIDoc
            ' CreateDocument only builds the MDIDoc with this form as parent; the file name, dirty
            ' flag and format are filled in afterwards.
            pDoc = CreateDocument(hDib, dlg.FileName)

            ' Set up the document object
            pDoc.m_szFileName = dlg.FileName
            pDoc.m_bDirty = False
            pDoc.m_iImageFormat = iFilterIndex

            Me.Refresh()
        End If

        UpdateItems()

    End Sub
    ''' <summary>
    ''' The startup path is lowercased and every "bin" in it becomes "images", e.g.
    ''' c:\sample\bin\debug becomes c:\sample\images\debug. The result is returned only if that
    ''' folder exists; otherwise an empty string is returned.
    ''' </summary>
    Private Function GetInitialOpenDir() As String
        Dim appDir As String
        appDir = System.Windows.Forms.Application.StartupPath
        appDir = appDir.ToLower().Replace("bin", "images")
        If (System.IO.Directory.Exists(appDir)) Then
            Return appDir
        End If
        Return ""
    End Function
    'Loads an image and wraps it into HDIB format
    'If an error occurs function returns a zero
    Private Function LoadImage(ByVal fileName As String, ByVal nImage As String, ByRef iFilterIndex As Integer) As Integer
        ' Both controls are Object variables, so their methods are bound at run time by name and
        ' are not checked at compile time.
        Dim objBiDisp, objBiTiff As Object
        Dim hDib As Integer = 0

        ' To make thing easier set the iFilterIndex
        ' equal to the file extension
        Dim bTiff As Boolean = False
        ' Indexes 3 and 4 are replaced by the extension lookup: "photo.tif" gives 1. An
        ' unrecognised extension gives 0, which matches no Case below, so hDib stays 0 and the
        ' error box is shown.
        If iFilterIndex > FORMAT_BMP Then
            iFilterIndex = SearchFileFormat(fileName)
        End If

        ' Until the TIFF branch switches handlers, any failure, including creating the DIB control
        ' or loading a BMP, jumps to L1.
        On Error GoTo L1
        objBiDisp = CreateObject("BIDIB.BIDIBCtrl.1")
        Select Case iFilterIndex
            Case FORMAT_TIF
                bTiff = True
                ' From here on, failures in the TIFF branch go to L0, which can resume inside this
                ' branch.
                On Error GoTo L0

                'If a tiff support is provided get it done
                objBiTiff = CreateObject("BITIFF.BITiffCtrl.1")
                ' nImage reaches here as a String (callers pass 0) and is forwarded unchanged to
                ' the TIFF control.
                hDib = objBiTiff.LoadTiffIntoDIB(fileName, nImage, False)
                objBiTiff = Nothing

                ' Error handling is switched off again, so any error after this point propagates
                ' to the caller instead of jumping to a label.
                On Error GoTo 0
            Case FORMAT_BMP
                'Else simply create a DIB form the bitmap
                hDib = objBiDisp.LoadDIBFromFile(fileName)
                objBiDisp = Nothing
        End Select

        ' A zero handle reaches here from an unknown format or a load call that returned 0, and
        ' gives one generic message.
        If (hDib = 0) Then
            MessageBox.Show("Error loading image.", "Barcode Sample", MessageBoxButtons.OK)
        End If
        Return hDib
        'In case of an error just destroy the object and exit
L0:
        ' When the failure happened while objBiTiff was still Nothing, the condition is False and
        ' control falls to Resume Next. Otherwise the object is released, and error &H1AD ends the
        ' function with an information box and the current hDib.
        If Not (bTiff And (objBiTiff Is Nothing)) Then
            objBiTiff = Nothing
            If (Err.Number = &H1AD) Then
                MessageBox.Show("The support of the BiTiff.dll is not part of the Barcode SDK." + vbCrLf + _
                                "In order to get more samples for handling TIFF files you will need QuateVio TIFF SDK.", "Barcode Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return hDib
            End If
        End If
        ' Resume Next continues with the statement after the one that failed, and the L0 handler
        ' stays active.
        Resume Next
        
L1:
        ' Any error reaching L1 returns hDib, which is still 0 unless a load call had already
        ' succeeded; only error &H1AD gets a message.
        If (Err.Number = &H1AD) Then
            MessageBox.Show("Unable to load image file, Barcode Demo SDK has been expired.", "Barcode Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Return hDib
    End Function
    ''' <summary>
    ''' Only the last four characters, uppercased, are compared: "scan.Tif" gives ".TIF" and so 1,
    ''' while "scan.tiff" gives "TIFF" and so 0. fileName must be at least four characters long, or
    ''' Substring throws.
    ''' </summary>
    Public Function SearchFileFormat(ByVal fileName As String) As Integer
        Dim strExt As String
        Dim nFormat As Integer

        ' Search the file format
        strExt = fileName.ToUpper().Substring(fileName.Length - 4, 4)
        nFormat = 0
        Select Case strExt
            Case ".TIF"
                nFormat = FORMAT_TIF
            Case ".BMP"
                nFormat = FORMAT_BMP
        End Select
        Return nFormat
    End Function
    ''' <summary>
    ''' The MDIDoc constructor receives the handle, this form and the caption; callers set the
    ''' remaining document fields.
    ''' </summary>
    Private Function CreateDocument(ByVal hDib As Integer, ByVal szCaption As String) As MDIDoc
        Dim pDoc As New MDIDoc(hDib, Me, szCaption)
        Return pDoc
    End Function
    Private Sub ExitApp()
        Me.Close()
    End Sub
    ''' <summary>
    ''' ActiveMdiChild must not be Nothing here; menu state is recomputed after the child closes.
    ''' </summary>
    Private Sub CloseDoc()
        Me.ActiveMdiChild.Close()
        UpdateItems()
    End Sub
    ''' <summary>
    ''' Everything is disabled first and then re-enabled only when an MDIView child is active, so no
    ''' stale state survives from the previous child.
    ''' </summary>
    Private Sub UpdateItems()
        Dim pDoc As MDIView
        pDoc = Me.ActiveMdiChild
        MenuSave.Enabled = False
        MenuSaveAs.Enabled = False
        MenuClose.Enabled = False

        BarBtnSave.Enabled = False
        BarBtnDMWrite.Enabled = False
        BarBtnDMAutoDetect.Enabled = False
        MenuBarcode.Visible = False
        MenuRemoveNoise.Enabled = False

        If Not pDoc Is Nothing Then
            MenuSave.Enabled = True
            MenuSaveAs.Enabled = True
            MenuClose.Enabled = True

            BarBtnSave.Enabled = True
            MenuBarcode.Visible = True
            BarBtnDMWrite.Enabled = True
            BarBtnDMAutoDetect.Enabled = True

            ' Noise removal is offered only for 1-, 8- and 24-bit images; a 4-bit image, for
            ' example, leaves it disabled.
            Select Case pDoc.BiDisp.ColorDepth
                Case 1, 8, 24
                    MenuRemoveNoise.Enabled = True
                Case Else
                    MenuRemoveNoise.Enabled = False
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Buttons are matched by reference, so each toolbar button maps to the same routine as its
    ''' menu entry.
    ''' </summary>
    Private Sub ToolBar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar.ButtonClick
        If e.Button Is BarBtnOpen Then
            OpenImage()
        ElseIf e.Button Is BarBtnSave Then
            SaveImage()
        ElseIf e.Button Is BarBtnAbout Then
            AboutHelp()
        ElseIf e.Button Is BarBtnExit Then
            ExitApp()
        ElseIf e.Button Is BarBtnDMWrite Then
            WriteDM()
        ElseIf e.Button Is BarBtnDMAutoDetect Then
            ReadDM()
        End If
    End Sub

    ' Enable/Disable menu entries
    Public Sub SetItems(ByVal bEnbl As Boolean)
        MenuSave.Enabled = bEnbl
        MenuSaveAs.Enabled = bEnbl
        MenuClose.Enabled = bEnbl
        BarBtnSave.Enabled = bEnbl
        BarBtnDMWrite.Enabled = bEnbl
        BarBtnDMAutoDetect.Enabled = bEnbl
        MenuBarcode.Visible = bEnbl
    End Sub

    ''' <summary>
    ''' This writes over the document's current file using the stored format. Images that have never
    ''' had a file are passed on to SaveImageAs.
    ''' </summary>
    Private Sub SaveImage()
        Dim objBiDisp, objBiTiff As Object
        Dim iCompression As Short
        Dim hDib As Integer
        Dim iImageFormat As Integer
        Dim fileName As String

        Dim pView As MDIView
        pView = ActiveMdiChild

        ' Retrieve appropriate information
        ' from the document object
        hDib = pView.BiDisp.hDib
        ' Both values were set when the document was opened, created or last saved as.
        fileName = pView.GetDocument.m_szFileName
        iImageFormat = pView.GetDocument.m_iImageFormat

        ' Determine the wanted image format
        ' TIFF or BMP
        Select Case iImageFormat
            ' If the image is only in memory
            ' ask user for the appropriate info
            Case 0  ' "New Document..."
                ' Format 0 is what NewImage stores, so the first Save of a new image always asks
                ' for a file name and format.
                SaveImageAs()
                Exit Sub

            Case FORMAT_TIF  'TIFF image
                If (MessageBox.Show("The original Tiff file will be lost." + vbCrLf + _
                                "Continue saving?", "Barcode Sample", MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.No) Then
                    Exit Sub
                End If
                ' The existing file is deleted before writing, which is why the user is first
                ' warned that the original TIFF will be lost.
                File.Delete(fileName)

                ' Set the compression
                Select Case pView.BiDisp.ColorDepth
                    Case 24
                        iCompression = TCOMP_NOCOMP
                    Case 8
                        iCompression = TCOMP_PACKBITS
                    Case 1
                        iCompression = TCOMP_CCITTG4
                    Case Else
                        iCompression = TCOMP_NOCOMP  ' Default compression
                End Select

                'If a tiff support is provided get it done
                objBiTiff = CreateObject("BITIFF.BITiffCtrl.1")
                objBiTiff.SaveDIBInTiffFormat(fileName, hDib, iCompression, False)
                objBiTiff = Nothing

            Case FORMAT_BMP  'BMP image
                'Simply save the image
                objBiDisp = CreateObject("BIDIB.BIDIBCtrl.1")
                objBiDisp.SaveDIB(fileName, hDib)
                objBiDisp = Nothing
        End Select

        ' Image just saved
        ' so no dirty flag 
        pView.GetDocument.m_bDirty = False
    End Sub
    ''' <summary>
    ''' The built-in overwrite prompt is off because each format asks its own question below.
    ''' SaveImageAs also serves new images when SaveImage is called.
    ''' </summary>
    Private Sub SaveImageAs()
        Dim objBiDisp, objBiTiff As Object
        Dim iCompression As Short
        Dim hDib As Integer
        Dim dlgResult As DialogResult
        Dim dlg As SaveFileDialog

        Dim pView As MDIView
        pView = ActiveMdiChild
        hDib = pView.BiDisp.hDib

        ' Let user select the save file attributes
        dlg = New SaveFileDialog
        dlg.Filter = "TIFF Files (*.tif)|*.tif|Bitmap Files (*.bmp)|*.bmp"
        dlg.CheckPathExists = True
        dlg.OverwritePrompt = False
        dlgResult = dlg.ShowDialog

        'Check if "Cancel" button was not pressed
        If (dlgResult = Windows.Forms.DialogResult.OK) Then
            ' Save filter indexes 1 and 2 equal FORMAT_TIF and FORMAT_BMP, so the index is also
            ' the format that gets stored.
            Select Case dlg.FilterIndex
                Case FORMAT_TIF     ' TIFF image format
                    ' Check if user really wants to overwrite the image
                    If File.Exists(dlg.FileName) Then
                        ' For an existing TIFF, the prompt speaks of appending, and no file is
                        ' deleted here, unlike in SaveImage.
                        If (MessageBox.Show("Tiff file already exists. Do you want to append the image?", _
                                            "Barcode Sample", MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.No) Then
                            Exit Sub
                        End If
                    End If

                    ' Set the compression
                    Dim cd As Short
                    cd = pView.BiDisp.ColorDepth
                    Select Case cd
                        Case 24
                            iCompression = TCOMP_NOCOMP
                        Case 8
                            iCompression = TCOMP_PACKBITS
                        Case 1
                            iCompression = TCOMP_CCITTG4
                        Case Else
                            iCompression = TCOMP_NOCOMP  ' Default compression
                    End Select

                    'If a tiff support is provided get it done
                    objBiTiff = CreateObject("BITIFF.BITiffCtrl.1")
                    objBiTiff.SaveDIBInTiffFormat(dlg.FileName, hDib, iCompression, False)
                    objBiTiff = Nothing

                Case FORMAT_BMP     ' BMP image format
                    ' Check if user really wants to overwrite the image
                    If File.Exists(dlg.FileName) Then
                        If (MessageBox.Show("Bitmap file already exists. Do you want to overwrite the image?", _
                                            "Barcode Sample", MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.No) Then
                            Exit Sub
                        End If
                    End If

                    'Simply save the image
                    objBiDisp = CreateObject("BIDIB.BIDIBCtrl.1")
                    objBiDisp.SaveDIB(dlg.FileName, hDib)
                    objBiDisp = Nothing
            End Select

            ' Image just saved so no dirty flag 
            pView.GetDocument.m_bDirty = False
            ' Set the right fileName
            pView.GetDocument.m_szFileName = dlg.FileName
            ' For example, choosing the Bitmap filter stores 2, so the next Save takes the BMP
            ' branch of SaveImage.
            pView.GetDocument.m_iImageFormat = dlg.FilterIndex
            ' Change the Caption to be the right FileName
            pView.Text = dlg.FileName
        End If
    End Sub
    ''' <summary>
    ''' This flag is True from construction until the startup test image is found, so the automatic
    ''' load happens at most once.
    ''' </summary>
    Dim m_bLoaded As Boolean
    ''' <summary>
    ''' Layout fires many times during the form's life; only the first one that finds DM_TEST.TIF
    ''' next to the executable loads it.
    ''' </summary>
    Private Sub Form1_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout

        'At the start check if the DM_TEST.tif exists in 
        'the application's startup folder
        Dim szFileName As String
        szFileName = System.Windows.Forms.Application.StartupPath + "\DM_TEST.TIF"
        ' If the file is absent, the flag stays True, and the check repeats on every later layout.
        If (m_bLoaded And File.Exists(szFileName)) Then
            Dim hDib, format As Integer
            Dim pDoc As MDIDoc
            Dim pView As MDIView

            ' The flag is cleared before loading, so layout events raised while the image loads or
            ' the child opens cannot start a second load.
            m_bLoaded = False

            'Load image
            format = FORMAT_TIF
            ' format is passed ByRef, but a value of 1 is never replaced by LoadImage.
            hDib = LoadImage(szFileName, 0, format)

            'The image was successfuly loaded
            'Attach the image
            If hDib > 0 Then
                ' Create new child document
                pDoc = CreateDocument(hDib, szFileName)

                ' Set up the document object
                pDoc.m_szFileName = szFileName
                pDoc.m_bDirty = False
                pDoc.m_iImageFormat = FORMAT_TIF

                pView = pDoc.CurrentView
                ' The startup image opens maximised inside the MDI frame.
                pView.WindowState = FormWindowState.Maximized

                Me.Refresh()
                ' Commands are enabled directly with SetItems rather than UpdateItems, so the
                ' noise-filter item is left as it was.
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

    ''' <summary>
    ''' The reading sequence is: ask for minimum sizes, read every matrix into one result handle,
    ''' then for each index get the string length, size the array, and fetch the element. Each
    ''' decoded string is shown, and the results are released at the end.
    ''' </summary>
    Private Sub ReadDM()
        Dim DMAngle, DataMatrixNum As Integer
        Dim found As Boolean
        Dim CheckSumOK As Integer
        Dim CheckSumStr As String
        Dim dlg As frmAnalyzeImage
        Dim dmStr As String
        Dim hDib As Long
        Dim ini As Integer
        Dim res As Long
        Dim dmIndexStr As String

        Dim pDlg As MDIView
        pDlg = ActiveMdiChild

        dlg = New frmAnalyzeImage
        ' Init
        hDib = pDlg.BiDisp.hDib
        DataMatrixNum = 0
        CheckSumOK = 0
        DMAngle = 0
        dmStr = ""
        CheckSumStr = ""

        If dlg.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            ' Set the area where the Barcodes are
            pDlg.BiBrDM.rectLeftTopX = 0
            pDlg.BiBrDM.rectLeftTopY = 0
            pDlg.BiBrDM.rectHorizontalSize = 0
            pDlg.BiBrDM.rectVerticalSize = 0

            'Set up the minimal sizes that can be analyzed
            pDlg.BiBrDM.MinimalCellSize = dlg.PixelSize
            pDlg.BiBrDM.MinimalQuietZoneSize = dlg.QuietZoneSize

            'Try to analyze the wanted area and return a hMyDataMatrices
            'in case of an error return is a '0'
            Cursor = Cursors.WaitCursor
            ' res identifies the whole set of decoded matrices and is passed to every later
            ' per-barcode call and to the release; 0 means failure.
            res = pDlg.BiBrDM.ReadAllDataMatricesOnImage(hDib)

            ' Get the number of Barcodes found on image
            DataMatrixNum = pDlg.BiBrDM.GetBarcodeNum
            Cursor = Cursors.Default

            If res > 0 Then
                MessageBox.Show("Barcode(s) Found : " + Convert.ToString(DataMatrixNum), "Barcode DM Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)

                'Retrieve one by one the barcodes
                For ini = 0 To DataMatrixNum - 1
                    Dim ArrayLength As Integer
                    Dim myOK As Boolean
                    Dim decodedLength As Long

                    ' Initialize before processing every barcode
                    ArrayLength = 0

                    'Read the next Barcode
                    found = pDlg.BiBrDM.DetermineDataMatrixStringLength(res, ini)
                    If found Then
                        'Set the new ArrayLength
                        ArrayLength = pDlg.BiBrDM.GetDataMatrixStringLength
                        ' A failure to size the array ends the whole read at once, without showing
                        ' later barcodes.
                        myOK = pDlg.BiBrDM.SetBarcodeArrayLength(ArrayLength)
                        If myOK Then
                            ' The function returns the found BarCode value
                            ' in the hMyDataMatrices array
                            found = pDlg.BiBrDM.GetDataMatrixStructElement(res, ini)
                            CheckSumOK = pDlg.BiBrDM.GetCheckSumOK
                            DMAngle = pDlg.BiBrDM.GetAngle
                        Else
                            MessageBox.Show("Memory allocation error!", "Barcode DM Sample", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                    End If
                    ' found now holds the result of the element fetch, or of the length step when
                    ' that step failed.
                    If found Then
                        ' Return the recognized BarCode value
                        If CheckSumOK = 0 Then
                            CheckSumStr = "Not OK!"
                        Else
                            CheckSumStr = "OK!"
                        End If

                        ' Return the Structured Append Info if available
                        If pDlg.BiBrDM.DMIndex = 0 Then
                            dmIndexStr = "Structured Append Info : Not Available"
                        Else
                            dmIndexStr = "Structured Append Info : Available" + vbCrLf + _
                            "Data Matrix Index : " & pDlg.BiBrDM.DMIndex & vbCrLf + _
                            "Total Number of Matrices : " & pDlg.BiBrDM.DMTotalNum & vbCrLf + _
                            "Chain (File) ID : " & (pDlg.BiBrDM.FileID)
                        End If
                        dmStr = ""

                        ' Get the length of returned string
                        decodedLength = pDlg.BiBrDM.GetBarcodeArrayLength
                        ' Reconstruct the found string
                        For myIni As Short = 0 To decodedLength - 1
                            dmStr = dmStr & Convert.ToChar(pDlg.BiBrDM.GetBarcodeArrayElementA(myIni))
                        Next
                        ' Right and bottom are inclusive: left 10 with a width of 50 gives right
                        ' 59.
                        MessageBox.Show("Data Matrix " + System.Convert.ToString(ini + 1) + "/" + Convert.ToString(DataMatrixNum) + ".," + vbCrLf + _
                                        "Decoded String : " + vbCrLf + vbCrLf + dmStr + vbCrLf + vbCrLf + "CheckSum : " + CheckSumStr + vbCrLf + _
                                        "Detected Skew Angle : " + Convert.ToString(DMAngle) + vbCrLf + "Detected Position : " + vbCrLf + "Left: " + Convert.ToString(pDlg.BiBrDM.rectLeftTopX) + _
                                        ", Top: " + Convert.ToString(pDlg.BiBrDM.rectLeftTopY) + ", Right: " + Convert.ToString(pDlg.BiBrDM.rectLeftTopX + pDlg.BiBrDM.rectHorizontalSize - 1) + _
                                        ", Bottom: " + Convert.ToString(pDlg.BiBrDM.rectLeftTopY + pDlg.BiBrDM.rectVerticalSize - 1) + vbCrLf + vbCrLf + dmIndexStr, "Barcode DM Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("Cannot get barcode properties from ActiveX control!", "Barcode DM Sample", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Next ini

                ' Clean all the recognized Structures 
                pDlg.BiBrDM.ReleaseDataMatrixStruct(res, DataMatrixNum)

            Else
                MessageBox.Show("Cannot detect Data Matrices, or an error occured!", "Barcode DM Sample", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If
    End Sub

    Private Sub DMReading_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DMReading.Click
        ReadDM()
    End Sub

    ''' <summary>
    ''' The writer settings are copied from the dialog, the text is loaded byte by byte into the
    ''' writer's array, and WriteDataMatrix returns a new DIB. On success, that DIB replaces the
    ''' view's current one.
    ''' </summary>
    Private Sub WriteDM()
        Dim dlgDMWriting As frmDMWriting
        Dim hDib As Long
        Dim resDib As Long
        Dim pDoc As MDIView

        pDoc = Me.ActiveMdiChild

        hDib = pDoc.BiDisp.hDib
        ' The dialog is given the current image width and height.
        dlgDMWriting = New frmDMWriting(pDoc.BiDisp.ImageWidth, pDoc.BiDisp.ImageHeight)
        dlgDMWriting.pparent = Me
        If dlgDMWriting.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Cursor = Cursors.WaitCursor
            pDoc.BiBwDM.CellSize = dlgDMWriting.PixelSize
            pDoc.BiBwDM.QuietZoneSize = dlgDMWriting.QuietZoneSize
            pDoc.BiBwDM.Orientation = dlgDMWriting.Rotation
            ' A positive index turns on structured append and copies the index, total and file ID;
            ' otherwise it is switched off.
            If (dlgDMWriting.DMIndex > 0) Then
                pDoc.BiBwDM.EnableStructuredAppend = True
                ' Set up the Structured Append Info if required
                pDoc.BiBwDM.DMIndex = dlgDMWriting.DMIndex
                pDoc.BiBwDM.DMTotalNum = dlgDMWriting.DMTotalNum
                pDoc.BiBwDM.FileID = dlgDMWriting.FileID
            Else
                pDoc.BiBwDM.EnableStructuredAppend = False
            End If
            resDib = 0
            Dim ret As Boolean
            ' Set up the array length
            ' This functions initializes the array until the length specified
            ret = pDoc.BiBwDM.SetBarcodeArrayLength(dlgDMWriting.DataMatrixStr.Length)
            If ret Then
                Dim ini As Integer
                Dim myChar As Byte
                For ini = 0 To (dlgDMWriting.DataMatrixStr.Length - 1)
                    ' Each character becomes one byte, e.g. "A" becomes 65. Convert.ToByte throws
                    ' for characters above 255.
                    myChar = Convert.ToByte(dlgDMWriting.DataMatrixStr.Chars(ini))
                    ' Set up the array t store the string chars
                    ret = pDoc.BiBwDM.SetBarcodeArrayElementAt(ini, Convert.ToInt16(myChar))
                    If Not ret Then
                        MessageBox.Show("Element setting error in array!", _
                            "Barcode DM Sample", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ' On a failed element, the array length is reset to 0 and the wait cursor
                        ' is restored before leaving.
                        pDoc.BiBwDM.SetBarcodeArrayLength(0)
                        Cursor = Cursors.Default
                        Exit Sub
                    End If
                Next ini

                ' Call WriteDataMatrix to write the Data Matrix onto the image
                resDib = pDoc.BiBwDM.WriteDataMatrix(hDib, Convert.ToInt16(dlgDMWriting.rLeft), Convert.ToInt16(dlgDMWriting.rTop))
            End If
            Cursor = Cursors.Default
            ' The result is judged by the writer's ErrorCode rather than by resDib.
            Select Case pDoc.BiBwDM.ErrorCode
                Case 0
                    'If no error HDIB is returned with BarCode image
                    ' replace the current HDIB one with new one
                    pDoc.BiDisp.DropDIB(pDoc.BiDisp.hDib)
                    pDoc.BiDisp.hDib = resDib
                    pDoc.GetDocument.m_bDirty = True
                    'The following errors are possible
                Case -1
                    MessageBox.Show("Invalid parameters!", "Barcode DM Sample", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Case -2
                    MessageBox.Show("Memory error!", "Barcode DM Sample", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Case -3
                    MessageBox.Show("Datastream too large!", "Barcode DM Sample", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Error codes not listed here show no message, and the image is left unchanged.
                Case -4
                    MessageBox.Show("Not enough space on given rectangle for the Data Matrix!", "Barcode DM Sample", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Select
        End If
    End Sub

    Private Sub DMWriting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DMWriting.Click
        WriteDM()
    End Sub

    ''' <summary>
    ''' The blank image is built from the size, resolution, bit depth and background choice entered
    ''' in FormNewDIB. It gets format 0, so its first Save goes through SaveImageAs.
    ''' </summary>
    Private Sub NewImage()

        Dim form As New FormNewDIB

        If form.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim objBiDisp As Object
            Dim hDib As Long
            objBiDisp = CreateObject("BIDIB.BIDIBCtrl.1")

            hDib = objBiDisp.CreateEmptyDIB(form.iHORSIZE, form.iVERSIZE, _
                                            form.iHORRES, form.iVERRES, _
                                            form.iBPS, form.iColorIsWhite)

            ' A non-positive handle means the control could not create the image.
            If hDib > 0 Then
                Dim pDoc As MDIDoc
                pDoc = CreateDocument(hDib, "Untitled")

                ' Set up the document object
                pDoc.m_szFileName = "Untitled"
                pDoc.m_bDirty = False
                pDoc.m_iImageFormat = 0

                Me.Refresh()
            Else
                MessageBox.Show("Cannot create Empty DIB.", "Barcode Sample", MessageBoxButtons.OK)
            End If

            UpdateItems()
        End If
    End Sub

    Private Sub MenuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuNew.Click
        NewImage()
    End Sub

    Private Sub MenuRemoveNoise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRemoveNoise.Click
        ' Remove noise with Median Filter
        Dim pForm As FormMedianFilter
        Dim hDib As Long
        Dim Siz As Short
        Dim pView As MDIView

        pView = ActiveMdiChild
        pForm = New FormMedianFilter

        hDib = pView.BiDisp.hDib
        If pForm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Siz = Convert.ToInt16(pForm.SizeMatrix)

            Cursor = Cursors.WaitCursor
            ' The filter returns a new handle, or 0 on failure; the form's window handle is passed
            ' as a 32-bit integer.
            hDib = pView.BiBrDM.BarcodeDataMatrixRemoveNoise(hDib, Siz, 1, Me.Handle.ToInt32)
            Cursor = Cursors.Default
            If hDib <> 0 Then
                ' If filtering completes successfully,
                ' replace the current HDIB with new one
                pView.BiDisp.DropDIB(pView.BiDisp.hDib)
                pView.BiDisp.hDib = hDib
                pView.GetDocument.m_bDirty = True
                Me.Refresh()
            Else
                MessageBox.Show("Filter error is occurred!", _
                                "Barcode DM Sample", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recomputing the items each time the menu opens keeps the noise-filter entry in step with the
    ''' active child's colour depth.
    ''' </summary>
    Private Sub MenuBarcode_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuBarcode.Popup
        UpdateItems()
    End Sub

End Class
