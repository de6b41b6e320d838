' Runs an MDI image viewer that opens TIFF and BMP files as child documents, writes PDF417
' barcodes into the active image and reads them back. Images travel as integer DIB handles.
' LoadImage or an empty-DIB call yields a handle, CreateDocument wraps it in an MDIDoc, and later
' actions fetch it again through the active MDIView's BiDisp. Each document records its file name,
' a dirty flag and a format code (0, FORMAT_TIF or FORMAT_BMP), and SaveImage uses that code to
' pick the writer. UpdateItems must run after documents open or close so that menu and toolbar
' items match whether an active child exists.
Option Strict Off
Option Explicit On

Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Format codes equal the 1-based FilterIndex of the first two entries in the open and save
    ''' dialogs, so a chosen filter index can be used directly; 0 means unknown or never saved.
    ''' </summary>
    Private Const FORMAT_TIF As Integer = 1
    Private Const FORMAT_BMP As Integer = 2

    ''' <summary>
    ''' Compression codes passed to the TIFF control's save call, chosen by color depth in SaveImage
    ''' and SaveImageAs.
    ''' </summary>
    Private Const TCOMP_NOCOMP As Integer = 201
    Private Const TCOMP_PACKBITS As Integer = 202
    Private Const TCOMP_CCITTG4 As Integer = 208
    ''' <summary>
    ''' Set in the constructor and cleared by Form1_Layout the first time the sample test image is
    ''' found, so the auto-load runs at most once even though Layout fires repeatedly.
    ''' </summary>
    Private m_bLoaded As Boolean

    Public Sub New()

        MyBase.New()
        InitializeComponent()
        m_bLoaded = True

    End Sub

    ' The main entry point for the application.
    <STAThread()> _
    Public Shared Sub Main()
        ' Runs the form's default instance as the application's main window.
        Application.Run(Form1)
    End Sub

    Private Sub MenuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuAbout.Click
        AboutHelp()
    End Sub

    Private Sub AboutHelp()
        Dim dlg As New FormAbout
        dlg.ShowDialog()
    End Sub

    Private Sub MenuCascase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCascase.Click
        Me.LayoutMdi(MdiLayout.Cascade)
    End Sub

    Private Sub MenuTileHor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTileHor.Click
        Me.LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    Private Sub MenuTileVert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTileVert.Click
        Me.LayoutMdi(MdiLayout.TileVertical)
    End Sub

    Private Sub MenuArrangeIcons_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuArrangeIcons.Click
        Me.LayoutMdi(MdiLayout.ArrangeIcons)
    End Sub

    Private Sub MenuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuOpen.Click
        OpenImage()
    End Sub

    ''' <summary>
    ''' Shows the open dialog, loads the chosen file and opens it as a new MDI document when a
    ''' handle above zero comes back. If the dialog is cancelled, hDib keeps its default of 0, so no
    ''' document is created, but UpdateItems still runs. iFilterIndex is passed ByRef, so when the
    ''' user picked "All Image Formats" (3) or "All Files" (4), m_iImageFormat stores the code
    ''' LoadImage resolved from the extension.
    ''' </summary>
    Private Sub OpenImage()
        Dim iFilterIndex As Integer

        Dim Dlg As New OpenFileDialog
        Dim Result As DialogResult
        Dim hDib As Integer

        ' The first two filter entries must stay in TIFF, BMP order because their indices are
        ' compared with FORMAT_TIF and FORMAT_BMP.
        Dlg.Filter = "TIFF File Format (*.TIF)|*.tif|Bitmap File Format (*.BMP)|*.BMP|" & _
                     "All Image Formats|*.tif;*.bmp|All Files (*.*)|*.*"
        Dlg.FileName = ""
        Dlg.DefaultExt = ".tif"
        Dlg.CheckFileExists = True
        Dlg.CheckPathExists = True
        Dlg.InitialDirectory = GetInitialOpenDir()

        ' Open the dialog
        Result = Dlg.ShowDialog()
        If (Result = DialogResult.OK) Then
            iFilterIndex = Dlg.FilterIndex

            ' You should check the filename(s) to prevent the
            ' user from entering "illegal" file name(s)
            hDib = LoadImage(Dlg.FileName, 0, iFilterIndex)
        End If

        If (hDib > 0) Then
            Dim pDoc As MDIDoc

            pDoc = CreateDocument(hDib, Dlg.FileName)
            pDoc.m_szFileName = Dlg.FileName
            pDoc.m_bDirty = False
            pDoc.m_iImageFormat = iFilterIndex

            Me.Refresh()
        End If

        UpdateItems()

    End Sub

    ''' <summary>
    ''' Derives the open dialog's start folder by lowercasing the startup path and replacing every
    ''' "bin" with "images", so "C:\Sample\Bin\Debug" becomes "c:\sample\images\debug". An empty
    ''' string is returned when that folder does not exist, which leaves the dialog at its own
    ''' default folder.
    ''' </summary>
    Private Function GetInitialOpenDir() As String
        Dim strDirPath As String
        strDirPath = Application.StartupPath
        strDirPath = strDirPath.ToLower.Replace("bin", "images")
        If System.IO.Directory.Exists(strDirPath) Then
            Return strDirPath
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Returns a DIB handle for the file, or 0 after an error message. Filter indexes above
    ''' FORMAT_BMP are first resolved from the extension and written back through the ByRef
    ''' argument. The DIB control is created under handler L1, and the TIFF branch switches to
    ''' handler L0 for its own control and load call.
    ''' </summary>
    Private Function LoadImage(ByVal fileName As String, ByVal nImage As String, ByRef iFilterIndex As Integer) As Integer
        Dim BiDib As Object 'DIB format
        Dim BiTiff As Object
        Dim hDib As Integer
        Dim bIsTiff As Boolean

        hDib = 0
        bIsTiff = False

        ' Example: index 4 with "scan.bmp" becomes FORMAT_BMP. An extension such as ".png" gives
        ' 0, which matches no Case below, so hDib stays 0 and the error box is shown.
        If (iFilterIndex > FORMAT_BMP) Then
            'Search the type of file :
            iFilterIndex = SearchFileFormat(fileName)
        End If
        'Create the object and load the tif file
        On Error GoTo L1
        ' Created for every format, including TIFF, so a DIB control that cannot be created fails
        ' here under L1 before any branch runs.
        BiDib = CreateObject("BIDIB.BIDIBCtrl.1")

        Select Case iFilterIndex
            Case FORMAT_TIF
                bIsTiff = True

                On Error GoTo L0
                BiTiff = CreateObject("BITIFF.BITiffCtrl.1")
                ' nImage is passed through untouched; both callers in this file pass 0.
                hDib = BiTiff.LoadTiffIntoDIB(fileName, nImage, False)

                BiTiff = Nothing

                ' Error handling reverts to the default here rather than to L1, so any later
                ' runtime error in this function goes to the caller.
                On Error GoTo 0
            Case FORMAT_BMP  'BMP
                hDib = BiDib.LoadDIBFromFile(fileName)

                BiDib = Nothing
        End Select

        If hDib = 0 Then
            MessageBox.Show("Error loading image.", "Barcode Sample", MessageBoxButtons.OK)
        End If

        LoadImage = hDib
        ' Exit Function keeps execution from falling into the handler labels below.
        Exit Function

' Handles errors in the TIFF branch, where BiDib is still set, so the first test does not resume.
' Error 429 (the COM object cannot be created) shows an information box and leaves with the
' default return of 0. Any other error resumes after the failing statement; a failed
' LoadTiffIntoDIB, for example, leaves hDib at 0 and reaches the "Error loading image." message.
L0:
        If bIsTiff And (BiDib Is Nothing) Then
            Resume Next
        End If

        BiDib = Nothing

        If Err.Number = 429 Then
            MessageBox.Show("The support of the BiTiff.dll is not part of the Barcode SDK." & _
                            vbCrLf + _
                            "In order to get more samples for handling TIFF files you will need Quillbyte" & _
                            " TIFF SDK.", _
                            "Barcode Sample", _
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Function
        Else
            Resume Next
        End If

' Handles errors raised while creating the DIB control or loading a BMP. Only error 429 gets a
' message, and every path here returns 0.
L1:
        If Err.Number = 429 Then
            MessageBox.Show("Unable to load image file, Barcode Demo SDK has been expired.", "Barcode Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        Exit Function

    End Function


    ''' <summary>
    ''' Maps the last four characters of the name, uppercased, to a format code: "photo.Tif" gives
    ''' ".TIF" and FORMAT_TIF, while "photo.tiff" gives "TIFF" and 0. The name must be at least four
    ''' characters long, or Substring throws.
    ''' </summary>
    Function SearchFileFormat(ByVal fileName As String) As Integer
        'lecture du type de fichier format : fichier.bmp ou fichier.tif
        Dim szExtension As String
        Dim FileFormat As Integer

        szExtension = fileName.ToUpper.Substring(fileName.Length - 4, 4)
        FileFormat = 0
        Select Case szExtension
            Case ".TIF"
                FileFormat = FORMAT_TIF
            Case ".BMP"
                FileFormat = FORMAT_BMP
        End Select
        Return FileFormat

    End Function

    ''' <summary>
    ''' Builds the MDIDoc for a handle by passing it, this form and the caption to its constructor;
    ''' callers then set the file name, dirty flag and format themselves.
    ''' </summary>
    Private Function CreateDocument(ByVal hDib As Integer, ByVal szCaption As String) As MDIDoc
        Dim pDoc As MDIDoc
        pDoc = New MDIDoc(hDib, Me, szCaption)

        Return pDoc

    End Function

    Private Sub ExitApp()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Requires an active child, since the Close item is enabled by UpdateItems only in that case;
    ''' the item states are refreshed after the window closes.
    ''' </summary>
    Private Sub CloseDoc()
        ActiveMdiChild.Close()
        UpdateItems()
    End Sub

    ''' <summary>
    ''' Disables everything first and re-enables the document actions only when an active child
    ''' exists, so the result never depends on the previous state. Assigning ActiveMdiChild to an
    ''' MDIView relies on the implicit cast that Option Strict Off permits.
    ''' </summary>
    Private Sub UpdateItems()
        Dim CurView As MDIView
        Dim DeptBi As Short

        CurView = ActiveMdiChild

        MenuSave.Enabled = False
        MenuSaveAs.Enabled = False
        MenuClose.Enabled = False
        BarBtnSave.Enabled = False
        BarBtnP417Write.Enabled = False
        BarBtnP417Read.Enabled = False
        MenuBarcode.Visible = False
        P417ReadingRemoveNoise.Enabled = False

        If (CurView IsNot Nothing) Then

            MenuSave.Enabled = True
            MenuSaveAs.Enabled = True
            MenuClose.Enabled = True
            BarBtnSave.Enabled = True
            MenuBarcode.Visible = True
            BarBtnP417Write.Enabled = True
            BarBtnP417Read.Enabled = True

            ' Noise-removal reading is offered only for depth values 1, 8 and 24; an image of
            ' depth 4 or 32 leaves it disabled.
            DeptBi = CurView.BiDisp.ColorDepth
            If ((DeptBi <> 1) And (DeptBi <> 8) And (DeptBi <> 24)) Then
                P417ReadingRemoveNoise.Enabled = False
            Else
                P417ReadingRemoveNoise.Enabled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Toolbar buttons are matched by reference and run the same routines as the corresponding menu
    ''' items.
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
        ElseIf e.Button Is BarBtnP417Write Then
            WriteP417()
        ElseIf e.Button Is BarBtnP417Read Then
            ReadP417()
        End If

    End Sub

    ''' <summary>
    ''' Unlike UpdateItems, sets the items straight from the flag and leaves P417ReadingRemoveNoise
    ''' untouched; that item is recalculated when the Barcode menu pops up.
    ''' </summary>
    Sub SetItems(ByVal bEnbl As Boolean)
        MenuSave.Enabled = bEnbl
        MenuSaveAs.Enabled = bEnbl
        MenuClose.Enabled = bEnbl
        BarBtnSave.Enabled = bEnbl
        BarBtnP417Write.Enabled = bEnbl
        BarBtnP417Read.Enabled = bEnbl
        MenuBarcode.Visible = bEnbl
    End Sub

    ''' <summary>
    ''' Saves the active document back to its own file, choosing the writer from m_iImageFormat.
    ''' Format 0 covers new images and files whose extension was not recognised, and it is handed to
    ''' SaveImageAs so a name and format get chosen. An active child must exist, because CurView is
    ''' used without a check.
    ''' </summary>
    Private Sub SaveImage()
        Dim BiDib As Object
        Dim BiTiff As Object
        Dim Compression As Short
        Dim hDib As Integer
        Dim iImageFormat As Integer
        Dim CurView As MDIView
        Dim strFileName As String

        CurView = ActiveMdiChild

        hDib = CurView.BiDisp.hDib
        strFileName = CurView.GetDocument.m_szFileName

        iImageFormat = CurView.GetDocument.m_iImageFormat

        Select Case iImageFormat
            Case 0
                SaveImageAs()
                Exit Sub

            Case FORMAT_TIF
                If MessageBox.Show("The original Tiff file will be lost." & vbCrLf + "Continue saving?", "Barcode Sample", MessageBoxButtons.YesNo) = DialogResult.No Then
                    Exit Sub
                End If
                ' The file is deleted before writing because, as SaveImageAs warns, saving into an
                ' existing TIFF appends the image; deleting first leaves only the current image in
                ' the file.
                System.IO.File.Delete(strFileName)
                ' Depth picks the compression: 24 stores uncompressed, 8 uses PackBits, 1 uses
                ' CCITT G4, and any other depth falls back to uncompressed.
                Select Case CurView.BiDisp.ColorDepth
                    Case 24
                        Compression = TCOMP_NOCOMP
                    Case 8
                        Compression = TCOMP_PACKBITS
                    Case 1
                        Compression = TCOMP_CCITTG4
                    Case Else
                        Compression = TCOMP_NOCOMP
                End Select

                BiTiff = CreateObject("BITIFF.BITiffCtrl.1")

                BiTiff.SaveDIBInTiffFormat(strFileName, hDib, Compression, False)

                BiTiff = Nothing

            Case FORMAT_BMP
                BiDib = CreateObject("BIDIB.BIDIBCtrl.1")

                ' No confirmation is asked before writing the BMP.
                BiDib.SaveDIB(strFileName, hDib)

                BiDib = Nothing

        End Select

        ' Reached after either writer. Format 0 returned earlier, so in that case the flag is
        ' cleared by SaveImageAs instead.
        CurView.GetDocument.m_bDirty = False

    End Sub

    ''' <summary>
    ''' Asks for a target name and writes the active image as TIFF or BMP according to the chosen
    ''' filter index (1 or 2). The document is then pointed at the new file so later SaveImage calls
    ''' go there. OverwritePrompt is off because each branch asks its own question: an existing TIFF
    ''' is appended to, and an existing BMP is overwritten. Answering No leaves the document
    ''' unchanged.
    ''' </summary>
    Private Sub SaveImageAs()
        Dim BiDib As Object
        Dim BiTiff As Object
        Dim Compression As Short
        Dim hDib As Integer
        Dim DlgResult As DialogResult
        Dim Dlg As SaveFileDialog
        Dim CurView As MDIView

        CurView = ActiveMdiChild

        hDib = CurView.BiDisp.hDib

        Dlg = New SaveFileDialog
        Dlg.Filter = "TIFF Files (*.tif)|*.tif|Bitmap Files (*.bmp)|*.bmp"
        Dlg.CheckPathExists = True
        Dlg.OverwritePrompt = False

        DlgResult = Dlg.ShowDialog()
        If (DlgResult = DialogResult.OK) Then
            Select Case Dlg.FilterIndex
                Case FORMAT_TIF
                    If System.IO.File.Exists(Dlg.FileName) Then
                        If MessageBox.Show("Tiff file already exists. Do you want to append the image?", "Barcode Sample", MessageBoxButtons.YesNo) = DialogResult.No Then
                            Exit Sub
                        End If
                    End If
                    Select Case CurView.BiDisp.ColorDepth
                        Case 24
                            Compression = TCOMP_NOCOMP
                        Case 8
                            Compression = TCOMP_PACKBITS
                        Case 1
                            Compression = TCOMP_CCITTG4
                        Case Else
                            Compression = TCOMP_NOCOMP
                    End Select

                    BiTiff = CreateObject("BITIFF.BITiffCtrl.1")

                    BiTiff.SaveDIBInTiffFormat(Dlg.FileName, hDib, Compression, False)

                    BiTiff = Nothing


                Case FORMAT_BMP
                    If System.IO.File.Exists(Dlg.FileName) Then
                        If MessageBox.Show("Bitmap file already exists. Do you want to overwrite the image?", "Barcode Sample", MessageBoxButtons.YesNo) = DialogResult.No Then
                            Exit Sub
                        End If
                    End If

                    BiDib = CreateObject("BIDIB.BIDIBCtrl.1")

                    BiDib.SaveDIB(Dlg.FileName, hDib)

                    BiDib = Nothing
            End Select

            'update document
            CurView.GetDocument.m_bDirty = False
            CurView.GetDocument.m_szFileName = Dlg.FileName
            ' Storing the filter index makes the next SaveImage use the same writer; a document
            ' created with format 0 gets a real format here.
            CurView.GetDocument.m_iImageFormat = Dlg.FilterIndex
            CurView.Text = Dlg.FileName

        End If
    End Sub

    ''' <summary>
    ''' Auto-loads P417_TEST.TIF from the startup folder into a maximized child the first time
    ''' layout runs with that file present. m_bLoaded is cleared before loading, so a failed load is
    ''' not retried on later layout passes. SetItems(True) enables the document actions directly.
    ''' </summary>
    Private Sub Form1_Layout(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles MyBase.Layout

        Dim szImagePath As String

        szImagePath = Application.StartupPath + "\P417_TEST.TIF"
        If m_bLoaded And System.IO.File.Exists(szImagePath) Then
            m_bLoaded = False
            Dim iFilterIndex As Integer = FORMAT_TIF
            Dim hDib As Integer
            hDib = LoadImage(szImagePath, 0, iFilterIndex)
            If (hDib > 0) Then
                Dim pDoc As MDIDoc

                pDoc = CreateDocument(hDib, szImagePath)
                pDoc.m_szFileName = szImagePath
                pDoc.m_bDirty = False
                pDoc.m_iImageFormat = FORMAT_TIF
                pDoc.CurrentView.WindowState = FormWindowState.Maximized
                Me.Refresh()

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
    ''' Draws a PDF417 barcode into the active image. The dialog receives the image size, and its
    ''' settings are copied onto the view's ElnoRel control before the data is loaded into the
    ''' control's array one character per element. WritePDF417Barcode takes rLeft and rTop and
    ''' returns a new DIB handle; the original handle is kept until ErrorCode reports success.
    ''' </summary>
    Private Sub WriteP417()
        Dim CurView As MDIView

        CurView = ActiveMdiChild

        Dim hDib As Long       'store original file
        Dim hTmpDib As Long    'store the dib with the barcode
        hDib = CurView.BiDisp.hDib


        Dim p417wdlg As New frmP417Writing(CurView.BiDisp.ImageWidth, CurView.BiDisp.ImageHeight)

        p417wdlg.pparent = Me

        If p417wdlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Cursor = System.Windows.Forms.Cursors.WaitCursor

            'set the PDF-417 control properties
            CurView.ElnoRel.Columns = p417wdlg.Columns
            CurView.ElnoRel.Rows = p417wdlg.Rows
            CurView.ElnoRel.ModuleHeight = p417wdlg.ModuleHeight
            CurView.ElnoRel.ModuleWidth = p417wdlg.ModuleWidth
            CurView.ElnoRel.ECCLevel = p417wdlg.ECCLevel
            CurView.ElnoRel.Orientation = p417wdlg.Rotation
            CurView.ElnoRel.TruncatedSymbol = p417wdlg.Truncated

            'set elements in the array
            hTmpDib = 0 'reset the temp dibhandle
            Dim bIsSet As Boolean
            bIsSet = CurView.ElnoRel.SetBarcodeArrayLength(p417wdlg.P417Str.Length)
            If bIsSet Then

                For i As Long = 0 To p417wdlg.P417Str.Length - 1
                    ' Each character must have a code from 0 to 255, since Convert.ToByte throws
                    ' for larger values; "A", for example, becomes 65 and is stored as the Short
                    ' 65.
                    Dim chByte As Byte = Convert.ToByte(p417wdlg.P417Str.Chars(i))
                    bIsSet = CurView.ElnoRel.SetBarcodeArrayElementAt(i, Convert.ToInt16(chByte))
                    If Not bIsSet Then
                        'handle error
                        MessageBox.Show("Element setting error in array!", "Barcode PDF-417 Sample", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ' Resetting the length to 0 discards the partly filled array, and the
                        ' cursor is restored before returning.
                        CurView.ElnoRel.SetBarcodeArrayLength(0)
                        Cursor = System.Windows.Forms.Cursors.Default
                        Return
                    End If
                Next

                hTmpDib = CurView.ElnoRel.WritePDF417Barcode(hDib, Convert.ToInt16(p417wdlg.rLeft), Convert.ToInt16(p417wdlg.rTop))
            End If
            Cursor = System.Windows.Forms.Cursors.Default

            'handle errors if any
            Select Case CurView.ElnoRel.ErrorCode
                Case 0
                    'delete the original picture and replace with new
                    'image has the barcode
                    CurView.BiDisp.DropDIB(CurView.BiDisp.hDib)
                    CurView.BiDisp.hDib = hTmpDib
                    CurView.GetDocument.m_bDirty = True
                Case -1
                    MessageBox.Show("Invalid parameters!", "Barcode PDF-417 Sample", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Case -2
                    MessageBox.Show("Memory error!", "Barcode PDF-417 Sample", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Case -3
                    MessageBox.Show("Datastream too large!", "Barcode PDF-417 Sample", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Case -4
                    MessageBox.Show("Not enough space on given rectangle for the PDF-417 Barcode!", "Barcode PDF-417 Sample", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Finds all PDF417 symbols in the active image and shows one message per symbol. The rectangle
    ''' properties are zeroed, and the filter and quiet-zone sizes come from the dialog. After the
    ''' search, GetP417StructElement selects symbol i, and the getters and rect properties then
    ''' describe that symbol. Once all symbols are shown, the result handle is released together
    ''' with the count.
    ''' </summary>
    Private Sub ReadP417()

        Dim dlg As frmAnalyzeImage
        Dim CurView As MDIView

        CurView = ActiveMdiChild

        dlg = New frmAnalyzeImage
        dlg.UnableSizeMatrix = True 'no SizeMatrix combo in the dialog for ReadAllP417BarcodesOnImage()

        Dim hDib As Long       'store original file

        Dim nBarcodeNum As Integer
        Dim nECCLevel As Integer
        Dim nAngle As Integer
        Dim i As Integer
        Dim hP417Struct As Long
        Dim bIsStructElem As Boolean
        Dim strP417 As String
        Dim nP417StrLen As Integer

        hDib = CurView.BiDisp.hDib

        ' Assigning Nothing to an Integer sets it to 0.
        nBarcodeNum = Nothing
        nECCLevel = Nothing
        nAngle = Nothing
        strP417 = ""

        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            CurView.BiBrP417.rectLeftTopX = 0
            CurView.BiBrP417.rectLeftTopY = 0
            CurView.BiBrP417.rectHorizontalSize = 0
            CurView.BiBrP417.rectVerticalSize = 0
            CurView.BiBrP417.FilterSize = dlg.FilterSize
            CurView.BiBrP417.MinimalQuietZoneSize = dlg.QuietZoneSize

            Cursor = System.Windows.Forms.Cursors.WaitCursor

            'for simplicity
            hP417Struct = CurView.BiBrP417.ReadAllP417BarcodesOnImage(hDib)
            nBarcodeNum = CurView.BiBrP417.GetBarcodeNum
            Cursor = System.Windows.Forms.Cursors.Default

            ' Only a handle above 0 leads to the per-symbol loop and the release call; otherwise
            ' the error box is shown and nothing is released.
            If hP417Struct > 0 Then
                MessageBox.Show("Barcode(s) Found : " & Convert.ToString(nBarcodeNum), "Barcode PDF-417 Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)

                For i = 0 To nBarcodeNum - 1

                    nP417StrLen = 0
                    'Obtain the next structure-element
                    bIsStructElem = CurView.BiBrP417.GetP417StructElement(hP417Struct, i)
                    If bIsStructElem Then
                        'set the corresponding fields
                        nP417StrLen = CurView.BiBrP417.GetP417StringLength()
                        nECCLevel = CurView.BiBrP417.GetECCLevel()
                        nAngle = CurView.BiBrP417.GetAngle()
                    End If
                    If bIsStructElem Then
                        'Get the string array from the activex
                        'It is saved in the strP417, as the string value
                        strP417 = ""
                        Dim nSize As Long, j As Short
                        nSize = CurView.BiBrP417.GetBarcodeArrayLength

                        For j = 0 To nSize - 1
                            ' Each array element is turned back into a character, mirroring the
                            ' one-character-per-element array that WriteP417 fills.
                            strP417 = strP417 & Convert.ToChar(CurView.BiBrP417.GetBarcodeArrayElementA(j))
                        Next
                        ' Right and Bottom are inclusive edges: a left of 40 with a width of 120
                        ' gives Right 159.
                        MessageBox.Show("PDF-417 Symbol " & Convert.ToString(i + 1) & "/" & Convert.ToString(nBarcodeNum) & ".," & vbNewLine & "Decoded String : " & vbNewLine & vbNewLine & strP417 & vbNewLine & vbNewLine & _
                                        "Detected ECC-Level : " & Convert.ToString(nECCLevel) & vbNewLine & _
                                        "Detected Skew Angle : " & Convert.ToString(nAngle) & vbNewLine & _
                                        "Detected Position : " & vbNewLine & "Left: " & Convert.ToString(CurView.BiBrP417.rectLeftTopX) & ", Top: " & Convert.ToString(CurView.BiBrP417.rectLeftTopY) & _
                                        ", Right: " & Convert.ToString(CurView.BiBrP417.rectLeftTopX + CurView.BiBrP417.rectHorizontalSize - 1) & ", Bottom: " & Convert.ToString(CurView.BiBrP417.rectLeftTopY + CurView.BiBrP417.rectVerticalSize - 1), "Barcode PDF-417 Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Else
                        MessageBox.Show("Cannot get barcode properties from ActiveX control!", "Barcode PDF-417 Sample", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Next

                ' The handle and the count from this search are both passed back so the control
                ' can free the results.
                CurView.BiBrP417.ReleaseP417Struct(hP417Struct, nBarcodeNum)
            Else
                MessageBox.Show("Cannot detect PDF-417 Barcodes, or an error occured!", "Barcode PDF-417 Sample", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Creates a blank DIB from the size, resolution, bit depth and color choices in FormNewDIB and
    ''' opens it as "Untitled". Its format is 0, so the first Save goes to SaveImageAs. UpdateItems
    ''' runs whether or not creation succeeded.
    ''' </summary>
    Private Sub NewImage()
        Dim frmDlg As FormNewDIB
        Dim hDib As Long
        Dim pDoc As MDIDoc

        frmDlg = New FormNewDIB

        If frmDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'CreateemptyDIB

            Dim BiDib As Object 'DIB format
            BiDib = CreateObject("BIDIB.BIDIBCtrl.1")
            hDib = BiDib.CreateEmptyDIB(frmDlg.iHORSIZE, frmDlg.iVERSIZE, frmDlg.iHORRES, frmDlg.iVERRES, frmDlg.iBPS, frmDlg.iColorIsWhite)

            If hDib > 0 Then
                'create MDIDoc objects
                pDoc = CreateDocument(hDib, "Untitled")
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

    Private Sub P417Writing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles P417Writing.Click
        WriteP417()
    End Sub

    Private Sub P417Reading_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles P417Reading.Click
        ReadP417()
    End Sub


    ''' <summary>
    ''' Follows the same reading flow as ReadP417 but calls the noise-removal search with the size
    ''' matrix chosen in the dialog, a literal 1 and this form's window handle as a 32-bit value.
    ''' UpdateItems enables this item only for depths 1, 8 and 24.
    ''' </summary>
    Private Sub P417ReadingRemoveNoise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles P417ReadingRemoveNoise.Click
        Dim dlg As frmAnalyzeImage
        Dim CurView As MDIView
        Dim hDib As Long       'store original file

        Dim nBarcodeNum As Integer
        Dim nECCLevel As Integer
        Dim nAngle As Integer
        Dim i As Integer
        Dim hP417Struct As Long
        Dim bIsStructElem As Boolean
        Dim strP417 As String
        Dim nP417StrLen As Integer

        CurView = ActiveMdiChild

        dlg = New frmAnalyzeImage
        dlg.UnableSizeMatrix = False 'show SizeMatrix combo in the dialog for ReadAllP417BarcodesOnImageRemoveNoise()


        hDib = CurView.BiDisp.hDib

        nBarcodeNum = Nothing
        nECCLevel = Nothing
        nAngle = Nothing
        strP417 = ""

        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            CurView.BiBrP417.rectLeftTopX = 0
            CurView.BiBrP417.rectLeftTopY = 0
            CurView.BiBrP417.rectHorizontalSize = 0
            CurView.BiBrP417.rectVerticalSize = 0
            CurView.BiBrP417.FilterSize = dlg.FilterSize
            CurView.BiBrP417.MinimalQuietZoneSize = dlg.QuietZoneSize

            Dim currentSizeMatrix As Short
            ' The dialog value is narrowed to Short for the control; Convert.ToInt16 throws if it
            ' lies outside the Short range.
            currentSizeMatrix = Convert.ToInt16(dlg.SizeMatrix)

            Cursor = System.Windows.Forms.Cursors.WaitCursor
            hP417Struct = CurView.BiBrP417.ReadAllPDF417BarRemoveNoise(hDib, currentSizeMatrix, 1, Handle.ToInt32)
            nBarcodeNum = CurView.BiBrP417.GetBarcodeNum
            Cursor = System.Windows.Forms.Cursors.Default

            If hP417Struct > 0 Then
                MessageBox.Show("Barcode(s) Found : " & Convert.ToString(nBarcodeNum), "Barcode PDF-417 Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
                For i = 0 To nBarcodeNum - 1

                    nP417StrLen = 0
                    'Obtain the next structure-element
                    bIsStructElem = CurView.BiBrP417.GetP417StructElement(hP417Struct, i)
                    If bIsStructElem Then
                        'set the corresponding fields
                        nP417StrLen = CurView.BiBrP417.GetP417StringLength()
                        nECCLevel = CurView.BiBrP417.GetECCLevel()
                        nAngle = CurView.BiBrP417.GetAngle()
                    End If
                    If bIsStructElem Then
                        'Get the string array from the activex
                        'It is saved in the strP417, as the string value
                        strP417 = ""
                        Dim nSize As Long, j As Short
                        nSize = CurView.BiBrP417.GetBarcodeArrayLength

                        For j = 0 To nSize - 1
                            strP417 = strP417 & Convert.ToChar(CurView.BiBrP417.GetBarcodeArrayElementA(j))
                        Next
                        MessageBox.Show("PDF-417 Symbol " & Convert.ToString(i + 1) & "/" & Convert.ToString(nBarcodeNum) & ".," & vbNewLine & "Decoded String : " & vbNewLine & vbNewLine & strP417 & vbNewLine & vbNewLine & _
                                        "Detected ECC-Level : " & Convert.ToString(nECCLevel) & vbNewLine & _
                                        "Detected Skew Angle : " & Convert.ToString(nAngle) & vbNewLine & _
                                        "Detected Position : " & vbNewLine & "Left: " & Convert.ToString(CurView.BiBrP417.rectLeftTopX) & ", Top: " & Convert.ToString(CurView.BiBrP417.rectLeftTopY) & _
                                        ", Right: " & Convert.ToString(CurView.BiBrP417.rectLeftTopX + CurView.BiBrP417.rectHorizontalSize - 1) & ", Bottom: " & Convert.ToString(CurView.BiBrP417.rectLeftTopY + CurView.BiBrP417.rectVerticalSize - 1), "Barcode PDF-417 Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Else
                        MessageBox.Show("Cannot get barcode properties from ActiveX control!", "Barcode PDF-417 Sample", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Next

                CurView.BiBrP417.ReleaseP417Struct(hP417Struct, nBarcodeNum)
            Else
                MessageBox.Show("Cannot detect PDF-417 Barcodes, or an error occured!", "Barcode PDF-417 Sample", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If


    End Sub


    ''' <summary>
    ''' Recomputing the items each time the menu opens keeps the noise-removal item in step with the
    ''' active child's depth, which SetItems does not set.
    ''' </summary>
    Private Sub MenuBarcode_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuBarcode.Popup
        UpdateItems()
    End Sub

End Class
