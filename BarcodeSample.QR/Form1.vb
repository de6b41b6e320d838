' Runs an MDI main window that opens TIFF or BMP images into child views, creates blank images,
' saves them, and reads, writes or denoises QR barcodes on the active view's image. Images move
' around as integer DIB handles. LoadImage or a COM control produces a handle, CreateDocument
' wraps it in an MDIDoc, and later actions read it back from the active MDIView's display control.
' After a barcode write or a filter, the returned handle replaces the old one, which is dropped.
' Each document keeps a file name, a dirty flag and a format code (0, TIF or BMP), and Save uses
' that code to choose between rewriting the file and Save As.
Imports BarcodeSample.OcxClass
Imports AxInterop.BIDISPLib
Imports AxInterop.BIBRQRLib
Imports AxInterop.BIBWQRLib
Imports System.ComponentModel

Public Class Form1

	' definition of image format
	Private Const FORMAT_TIF As Int32 = 1
	''' <summary>
	''' These codes are also the 1-based FilterIndex of the first two entries in both the open and
	''' save dialogs, so both filters must keep TIFF first and BMP second.
	''' </summary>
	Private Const FORMAT_BMP As Int32 = 2

	' definition of TIFF compression types
	Private Const TCOMP_NOCOMP As Int32 = 201
	''' <summary>
	''' These values are passed as the compression argument to the TIFF control. SaveImage and
	''' SaveImageAs choose one from the image's colour depth.
	''' </summary>
	Private Const TCOMP_PACKBITS As Int32 = 202
	Private Const TCOMP_CCITTG4 As Int32 = 208
	'

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
		m_bLoaded = True

	End Sub

	Private Sub MenuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuAbout.Click
		AboutHelp()
	End Sub

	Private Sub AboutHelp()
		Dim objAbout As New FormAbout()
		objAbout.ShowDialog()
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

	Private Sub OpenImage()

		' Both locals default to 0, so a cancelled dialog leaves hDib at 0 and no document is
		' created.
		Dim hDib, iFilterIndex As Int32

		Dim fdImage As New OpenFileDialog()

		'Fill OpenFileDialog properties accordingly
		fdImage.Filter = "TIFF File Format (*.TIF)|*.tif|Bitmap File Format (*.BMP)|*.BMP|" & _
			"All Image Formats|*.tif;*.bmp|All Files (*.*)|*.*"
		fdImage.FileName = ""
		fdImage.DefaultExt = ".tif"
		fdImage.CheckFileExists = True
		fdImage.CheckPathExists = True
		fdImage.InitialDirectory = GetInitialOpenDir()

		Dim dlgresOpen As DialogResult = fdImage.ShowDialog()

		If dlgresOpen = DialogResult.OK Then

			' Indices 1 and 2 equal FORMAT_TIF and FORMAT_BMP. For 3 (all image formats) or 4 (all
			' files), LoadImage detects the format from the extension and writes it back through
			' this ByRef variable.
			iFilterIndex = fdImage.FilterIndex

			'Load Image
			hDib = LoadImage(fdImage.FileName, 0, iFilterIndex)

		End If

		' load the image
		If hDib > 0 Then
			Dim mdi As MDIDoc = CreateDocument(hDib, fdImage.FileName)
			mdi.m_szFileName = fdImage.FileName
			mdi.m_bDirty = False
			' This stores the format LoadImage actually used, which is not necessarily the dialog
			' index. SaveImage later branches on it.
			mdi.m_iImageFormat = iFilterIndex
			Me.Refresh()

		End If

		' Runs even when nothing was opened, so the menus always match whichever child is active.
		UpdateItems()

	End Sub

	Private Function GetInitialOpenDir() As String

		' additionally we do support an initial path: from the startup

		Dim szImageDir As String = Application.StartupPath

		' Every "bin" in the lowercased path is replaced. For example, "c:\sample\bin\debug"
		' becomes "c:\sample\images\debug".
		szImageDir = szImageDir.ToLower().Replace("bin", "images")

		If System.IO.Directory.Exists(szImageDir) Then
			Return szImageDir
		Else
			' An empty string leaves the dialog to choose its own starting folder.
			Return ""
		End If

	End Function

	Private Function LoadImage(ByVal fileName As String, _
				   ByVal nImage As String, _
	ByRef iFilterIndex As Int32) As Int32

		Dim pTiff, pBmp As Object
		Dim hDib As Int32 = 0
		Dim hDibNull As Int32 = 0
		Dim bReleaseExp As Boolean = False

		' use the .TIF extension to invoke the Tiff Ocx

		If (iFilterIndex > FORMAT_BMP) Then
			' The detected code can be 0 for an unknown extension. No Select case matches 0, so
			' hDib stays 0 and the user sees the load error.
			iFilterIndex = SearchFileFormat(fileName)
		End If

		' use the .BMP extension to invoke the bmp Ocx first

		On Error GoTo BMPError

		' The DIB control is created first for every format, so failing to create it jumps to
		' BMPError even when a TIFF was requested. Error 429 is the runtime error raised when a
		' COM object cannot be created.
		pBmp = CreateObject("BIDIB.BIDIBCtrl.1")

		Select Case iFilterIndex

			Case FORMAT_TIF

				' From here on, errors go to TIFFError.
				bReleaseExp = True

				' than use the TIFF Class as this will raise an error in case TIFF SDK is not installed

				On Error GoTo TIFFError

				pTiff = CreateObject("BITIFF.BITiffCtrl.1")

				hDib = pTiff.LoadTiffIntoDIB(fileName, nImage, False)

				pTiff = Nothing

				' reset the error function, so that if any error is occured later, it is not handled by this local error procedure

				On Error GoTo 0

			Case FORMAT_BMP

				' loading BMP files
				hDib = pBmp.LoadDIBFromFile(fileName)

				' release control
				pBmp = Nothing

		End Select

		If hDib = hDibNull Then

			' Information to user that a corrupt image file is loaded
			MessageBox.Show("Error loading image.", "Barcode Sample", MessageBoxButtons.OK)
		End If

		' This return keeps the normal path from falling into the error labels below.
		Return hDib

TIFFError:

		' bReleaseExp is always True when this label is reached. So the branch depends only on
		' whether the TIFF control exists. If its creation failed, the empty branch falls through
		' into the BMPError block, which reports 429 and returns 0.
		If bReleaseExp = True And pTiff Is Nothing Then
			' This shows that TIFFs are supported but current SDK does not 
			' contain TIFF Support yet, due to this error
		Else
			pTiff = Nothing
			If (Err.Number = 429) Then

				MessageBox.Show("The support of the BiTiff.dll is not part of the Barcode SDK." & vbCrLf & _
					"In order to get more samples for handling TIFF files you will need Black Ice TIFF SDK.", _
				"Barcode Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)

				Return hDibNull
			End If
			' Any error other than 429 after the control exists resumes at the next statement with
			' hDib still 0. That leads to the "Error loading image." message.
			Resume Next

		End If

BMPError:

		If (Err.Number = 429) Then

			MessageBox.Show("Unable to load image file, Barcode Demo SDK has been expired.", _
				"Barcode Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If

		Return hDibNull

	End Function

	'
	' Automatic image file format based on file extension
	public function SearchFileFormat(ByVal fileName As String) As Int32

		' Takes the last four characters in upper case. "scan.tif" gives ".TIF" → 1, and
		' "scan.tiff" gives "TIFF" → 0. Any other suffix also returns 0.
		Dim szExt As String = fileName.ToUpper().Substring(fileName.Length - 4, 4)
		Dim iFormat As Int32 = 0

		Select Case szExt

			Case ".TIF"

				iFormat = FORMAT_TIF

			Case ".BMP"

				iFormat = FORMAT_BMP


		End Select

		Return iFormat

	End Function

	Private Function CreateDocument(ByVal hDib As Int32, ByVal szCaption As String) As MDIDoc

		' Callers set the file name, dirty flag and format on the returned document themselves.
		Dim mdi As New MDIDoc(hDib, Me, szCaption)
		Return mdi

	End Function

	Private Sub ExitApp()

		Me.Close()

	End Sub


	Private Sub CloseDoc()

		Me.ActiveMdiChild.Close()
		UpdateItems()

	End Sub

	Private Sub UpdateItems()

		' Evaluates to Nothing when no child is open, which leaves every item disabled.
		Dim mdiview As MDIView = DirectCast(Me.ActiveMdiChild, MDIView)
		MenuSave.Enabled = False
		MenuSaveAs.Enabled = False
		MenuClose.Enabled = False
		BarBtnSave.Enabled = False
		BarBtnQRWrite.Enabled = False
		BarBtnQRAutoDetect.Enabled = False
		' Everything starts disabled and is re-enabled below only when a view is active.
		MenuBarcode.Visible = False
		MenuRemoveNoise.Enabled = False

		If Not mdiview Is Nothing Then

			MenuSave.Enabled = True
			MenuSaveAs.Enabled = True
			MenuClose.Enabled = True
			BarBtnSave.Enabled = True
			MenuBarcode.Visible = True
			BarBtnQRWrite.Enabled = True
			BarBtnQRAutoDetect.Enabled = True

			'
			' Bitmap Filter
			'
			Select Case mdiview.BiDisp.ColorDepth

				' Noise removal is offered only for 1-, 8- and 24-bit images. A 4-bit or 32-bit
				' image keeps it disabled.
				Case 1, 8, 24
					MenuRemoveNoise.Enabled = True
				Case Else
					MenuRemoveNoise.Enabled = False

			End Select

		End If

	End Sub

	Private Sub ToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar.ButtonClick
		If e.Button Is BarBtnOpen Then
			OpenImage()
		ElseIf e.Button Is BarBtnSave Then
			SaveImage()
		ElseIf e.Button Is BarBtnAbout Then
			AboutHelp()
		ElseIf e.Button Is BarBtnExit Then
			ExitApp()
		ElseIf e.Button Is BarBtnQRWrite Then
			WriteQR()
		ElseIf e.Button Is BarBtnQRAutoDetect Then
			ReadQR()
		End If

	End Sub

	'*****************************************************************************

	' ----------------------------------------------------
	'
	' Type of the sample  : SetItems
	' Descriptipon        : Activating/deactivating menue items
	' -----------------------------------------------------
	Public Sub SetItems(ByVal bEnbl As Boolean)

		MenuSave.Enabled = bEnbl
		MenuSaveAs.Enabled = bEnbl
		MenuClose.Enabled = bEnbl
		BarBtnSave.Enabled = bEnbl
		BarBtnQRWrite.Enabled = bEnbl
		BarBtnQRAutoDetect.Enabled = bEnbl
		MenuBarcode.Visible = bEnbl

	End Sub
	'-----------------------------------------------------------------------------

	'*****************************************************************************

	' ----------------------------------------------------
	'
	' Type of the sample  : SaveImage
	' Descriptipon        : Save DIB to file depending the loaded file format
	' -----------------------------------------------------
	Private Sub SaveImage()

		Dim piTiff, piBmp As Object
		Dim nCompression As Int16
		Dim hDib As Int32
		Dim szImageName As String
		Dim iFormat As Int32
		Dim ColorDepth As Int16

		' Callers reach this only through Save items, which UpdateItems enables only while an
		' MDIView is active.
		Dim mdiview As MDIView = DirectCast(Me.ActiveMdiChild, MDIView)

		hDib = mdiview.BiDisp.hDib
		szImageName = mdiview.GetDocument().m_szFileName
		iFormat = mdiview.GetDocument().m_iImageFormat

		Select Case iFormat

			' Format 0 means a new image or an unrecognised extension. With no known target, Save
			' behaves like Save As.
			Case 0

				SaveImageAs()
				Exit Sub

			Case FORMAT_TIF

				Dim dlgresSave As DialogResult
				dlgresSave = MessageBox.Show("The original Tiff file will be lost." & vbCrLf & "Continue saving?", _
					"Barcode Sample", MessageBoxButtons.YesNo)

				If dlgresSave = DialogResult.No Then
					Exit Sub
				End If

				' The file is deleted before writing. SaveImageAs treats an existing TIFF as
				' something to append to, so deleting first makes this a single-image rewrite.
				System.IO.File.Delete(szImageName)

				ColorDepth = mdiview.BiDisp.ColorDepth

				' Compression follows colour depth: 24-bit is uncompressed, 8-bit uses PackBits,
				' 1-bit uses CCITT G4, and other depths are uncompressed.
				Select Case ColorDepth
					Case 24
						nCompression = TCOMP_NOCOMP
					Case 8
						nCompression = TCOMP_PACKBITS
					Case 1
						nCompression = TCOMP_CCITTG4
					Case Else
						nCompression = TCOMP_NOCOMP
				End Select

				' Saving in TIFF format

				piTiff = CreateObject("BITIFF.BITiffCtrl.1")
				piTiff.SaveDIBInTiffFormat(szImageName, hDib, nCompression, False)
				piTiff = Nothing

			Case FORMAT_BMP

				' Saving BMP format

				piBmp = CreateObject("BIDIB.BIDIBCtrl.1")
				piBmp.SaveDIB(szImageName, hDib)
				piBmp = Nothing

		End Select

		' The flag is cleared for every format branch that reaches here. Case 0 exits earlier
		' through SaveImageAs.
		mdiview.GetDocument().m_bDirty = False

	End Sub

	Private Sub SaveImageAs()

		Dim piTiff, piBmp As Object
		Dim nCompression As Int16
		Dim hDib As Int32
		Dim dlgresSave As DialogResult
		Dim dlgSave As SaveFileDialog

		Dim mdiview As MDIView = DirectCast(Me.ActiveMdiChild, MDIView)

		hDib = mdiview.BiDisp.hDib

		dlgSave = New SaveFileDialog()

		dlgSave.Filter = "TIFF Files (*.tif)|*.tif|Bitmap Files (*.bmp)|*.bmp"
		dlgSave.CheckPathExists = True
		' The dialog's overwrite prompt is off because each branch asks its own question: append
		' for TIFF, overwrite for BMP.
		dlgSave.OverwritePrompt = False

		dlgresSave = dlgSave.ShowDialog()

		If dlgresSave = DialogResult.OK Then

			' The filter has only two entries, so the index is directly FORMAT_TIF or FORMAT_BMP.
			Select Case dlgSave.FilterIndex

				Case FORMAT_TIF

					Dim iColorDepth As Int16

					If System.IO.File.Exists(dlgSave.FileName) Then
						Dim dlgResAppend As DialogResult
						dlgResAppend = MessageBox.Show("Tiff file already exists. Do you want to append the image?", _
							"Barcode Sample", MessageBoxButtons.YesNo)

						' Answering No abandons the save and leaves the document's name, format
						' and dirty flag unchanged.
						If dlgResAppend = DialogResult.No Then Exit Sub

					End If

					iColorDepth = mdiview.BiDisp.ColorDepth
					Select Case iColorDepth
						Case 24
							nCompression = TCOMP_NOCOMP
						Case 8
							nCompression = TCOMP_PACKBITS
						Case 1
							nCompression = TCOMP_CCITTG4
						Case Else
							nCompression = TCOMP_NOCOMP
					End Select

					piTiff = CreateObject("BITIFF.BITiffCtrl.1")

					piTiff.SaveDIBInTiffFormat(dlgSave.FileName, hDib, nCompression, False)

					piTiff = Nothing

				Case FORMAT_BMP

					If System.IO.File.Exists(dlgSave.FileName) Then

						Dim dlgresSaveBMP As DialogResult
						dlgresSaveBMP = MessageBox.Show("Bitmap file already exists. Do you want to overwrite the image?", _
							"Barcode Sample", MessageBoxButtons.YesNo)

						If dlgresSaveBMP = DialogResult.No Then Exit Sub

					End If

					piBmp = CreateObject("BIDIB.BIDIBCtrl.1")

					piBmp.SaveDIB(dlgSave.FileName, hDib)

					piBmp = Nothing

			End Select

			' The file name, format and caption follow the new target.
			mdiview.GetDocument().m_bDirty = False
			' double check
			mdiview.GetDocument().m_szFileName = dlgSave.FileName
			' Storing the chosen index means a later Save writes straight to this file in this
			' format.
			mdiview.GetDocument().m_iImageFormat = dlgSave.FilterIndex
			mdiview.Text = dlgSave.FileName

		End If

	End Sub

	' load default file
	Private m_bLoaded As Boolean

	''' <summary>
	''' Layout can fire many times. m_bLoaded is set True in the constructor and cleared on the
	''' first successful check, so the sample image is loaded at most once.
	''' </summary>
	Private Sub Form1_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles MyBase.Layout

		Dim szFileName As String = Application.StartupPath + "\QR_TEST.TIF"

		If (m_bLoaded And System.IO.File.Exists(szFileName)) Then

			m_bLoaded = False

			Dim iFilterIndex = FORMAT_TIF
			Dim hDib As Int32

			hDib = LoadImage(szFileName, 0, iFilterIndex)

			' load the image
			If hDib > 0 Then

				Dim mdi As MDIDoc = CreateDocument(hDib, szFileName)
				mdi.m_szFileName = szFileName
				mdi.m_bDirty = False
				mdi.m_iImageFormat = FORMAT_TIF
				' SetItems is used here instead of UpdateItems, and the new view is maximised.
				' Only the shared items are enabled, and MenuRemoveNoise keeps its current state.
				mdi.CurrentView.WindowState = FormWindowState.Maximized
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

	Private Sub ReadQR()
		Dim hDIB As Int64
		Dim iCheckSumOK As Int32
		Dim nBarcodes As Int32
		Dim nElementLen As Int32
		Dim szElement As String
		Dim nECCLevel As Int32
		Dim nAngle As Int32
		Dim i As Int32
		Dim bElement As Boolean
		Dim szChecksum As String
		Dim r As Short
		Dim codeword As Int64
		Dim ActiveChild As MDIView
		Dim objAnalyzeFrm As frmAnalyzeImage

		ActiveChild = DirectCast(Me.ActiveMdiChild, MDIView)

		objAnalyzeFrm = New frmAnalyzeImage

		' The DIB handle is read before the dialog. Reading leaves the image itself unchanged.
		hDIB = ActiveChild.biDisp.hdib
		nBarcodes = 0
		iCheckSumOK = 0
		nECCLevel = 0
		nAngle = 0
		szElement = ""
		szChecksum = ""

		If objAnalyzeFrm.ShowDialog() = DialogResult.OK Then
			' These rectangle properties are read back after each GetQRStructElement call to
			' report that barcode's position, so they are zeroed before the scan.
			ActiveChild.BiBrQR.rectLeftTopX = 0
			ActiveChild.BiBrQR.rectLeftTopY = 0
			ActiveChild.BiBrQR.rectHorizontalSize = 0
			ActiveChild.BiBrQR.rectVerticalSize = 0
			ActiveChild.BiBrQR.FilterSize = CType(objAnalyzeFrm.PixelSize, Int16)
			ActiveChild.BiBrQR.MinimalQuietZoneSize = CType(objAnalyzeFrm.QuietZoneSize, Int16)
			Cursor = Cursors.WaitCursor
			' A positive return is a handle to the result structure. It must stay valid through
			' both loops below and is freed by ReleaseQRStruct.
			codeword = ActiveChild.BiBrQR.ReadAllQRBarcodesOnImage(hDIB)
			nBarcodes = ActiveChild.BiBrQR.GetBarcodeNum()
			Cursor = Cursors.Default

			If codeword > 0 Then

				' The first pass counts elements whose checksum flag is 0. Despite its name,
				' iCheckSumOK counts these failures, and the announced total excludes them.
				For i = 0 To nBarcodes - 1
					bElement = ActiveChild.BiBrQR.GetQRStructElement(codeword, i)

					If ActiveChild.BiBrQR.GetCheckSumOK() = 0 Then
						iCheckSumOK = iCheckSumOK + 1
					End If
				Next i

				' Example: 3 detected with 1 failing the checksum shows "Barcode(s) Found : 2",
				' then messages "QR 1/2" and "QR 2/2".
				MessageBox.Show("Barcode(s) Found : " & Convert.ToString(nBarcodes - iCheckSumOK), _
					"Barcode QR Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)

				Dim j As Int32
				j = 0

				For i = 0 To nBarcodes - 1
					nElementLen = 0
					' Selecting element i makes its length, ECC level, angle, characters and
					' rectangle the current values for the getters below.
					bElement = ActiveChild.BiBrQR.GetQRStructElement(codeword, i)

					If bElement = True And ActiveChild.BiBrQR.GetCheckSumOK() <> 0 Then
						nElementLen = ActiveChild.BiBrQR.GetBarcodeArrayLength
						nECCLevel = ActiveChild.BiBrQR.GetECCLevel()
						nAngle = ActiveChild.BiBrQR.GetAngle()
						szChecksum = "OK!"

						szElement = ""
						Dim nElement As Int64 = ActiveChild.BiBrQR.GetBarcodeArrayLength()

						For r = 0 To nElement - 1
							Dim Character As Char
							Character = Convert.ToChar(ActiveChild.BiBrQR.GetBarcodeArrayElementA(r))

							' Zero characters returned by the control are dropped from the decoded
							' text.
							If (Character <> Convert.ToChar(0)) Then

								szElement = szElement + Character
							End If
						Next

						MessageBox.Show("QR " & Convert.ToString(j + 1) & "/" & Convert.ToString(nBarcodes - iCheckSumOK) & ".," & vbCrLf & _
						"Decoded String : " & vbCrLf & vbCrLf & _
						  szElement & vbCrLf & vbCrLf & _
						  "CheckSum : " & szChecksum & vbCrLf & _
						  "Detected Skew Angle : " & Convert.ToString(nAngle) & vbCrLf & _
									"Detected Position : " & vbCrLf & _
									"Left: " & Convert.ToString(ActiveChild.BiBrQR.rectLeftTopX) & ", Top: " & Convert.ToString(ActiveChild.BiBrQR.rectLeftTopY) & _
									", Right: " & Convert.ToString(ActiveChild.BiBrQR.rectLeftTopX + ActiveChild.BiBrQR.rectHorizontalSize - 1) & _
									", Bottom: " & Convert.ToString(ActiveChild.BiBrQR.rectLeftTopY + ActiveChild.BiBrQR.rectVerticalSize - 1) & vbCrLf, _
						  "Barcode QR Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)

						j = j + 1

					End If
				Next i
				' This call frees the structure only when codeword was positive. The failure
				' branch has no structure to release.
				ActiveChild.BiBrQR.ReleaseQRStruct(codeword, nBarcodes)

			Else
				MessageBox.Show("Cannot detect QRs, or an error occured!", "Barcode QR Sample", _
					MessageBoxButtons.OK, MessageBoxIcon.Error)

			End If

		End If

	End Sub

	Private Sub QRReading_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QRReading.Click
		ReadQR()
	End Sub

	Private Sub WriteQR()
		Dim hDIB As Int64
		Dim hNewDIB As Int64
		Dim buffer As Byte
		Dim ActiveChild As MDIView
		Dim objWriteFrm As frmQRWriting
		Dim i As Int32

		ActiveChild = DirectCast(Me.ActiveMdiChild, MDIView)
		hDIB = ActiveChild.biDisp.hdib

		' The writing dialog receives the image size and this form.
		objWriteFrm = New frmQRWriting(ActiveChild.BiDisp.ImageWidth, ActiveChild.BiDisp.ImageHeight)
		objWriteFrm.pparent = Me

		If objWriteFrm.ShowDialog() = DialogResult.OK Then
			Cursor = Cursors.WaitCursor

			ActiveChild.BiBwQR.PixelSize = CType(objWriteFrm.PixelSize, Int16)
			ActiveChild.BiBwQR.QuietZoneSize = CType(objWriteFrm.QuietZoneSize, Int16)
			ActiveChild.BiBwQR.Orientation = CType(objWriteFrm.Rotation, Int16)
			ActiveChild.BiBwQR.ECCLevel = CType(objWriteFrm.ErrorCorrectionLevel, Int16)
			Dim bElement As Boolean

			bElement = ActiveChild.BiBwQR.SetBarcodeArrayLength(objWriteFrm.QRStr.Length)

			If bElement = True Then
				For i = 0 To objWriteFrm.QRStr.Length - 1
					' Convert.ToByte throws OverflowException for characters above 255, so each
					' character of the text must fit in one byte.
					buffer = Convert.ToByte(objWriteFrm.QRStr.Chars(i))
					bElement = ActiveChild.BiBwQR.SetBarcodeArrayElementAt(i, Convert.ToInt16(buffer))
					If bElement = False Then
						MessageBox.Show("Element setting error in array!", "Barcode QR Sample", _
							MessageBoxButtons.OK, MessageBoxIcon.Error)
						' Resetting the array length discards the partly filled array, and the
						' cursor is restored before leaving.
						ActiveChild.BiBwQR.SetBarcodeArrayLength(0)
						Cursor = Cursors.Default
						Exit Sub
					End If
				Next i

				hNewDIB = ActiveChild.BiBwQR.WriteQRBarcode(hDIB, Convert.ToInt16(objWriteFrm.rLeft), Convert.ToInt16(objWriteFrm.rTop))

			End If

			Cursor = Cursors.Default

			' The control's ErrorCode is read even when SetBarcodeArrayLength failed and
			' WriteQRBarcode was never called.
			Select Case ActiveChild.BiBwQR.ErrorCode

				Case 0

					' On success, the old DIB is dropped before the new handle replaces it. The
					' document is marked dirty because the displayed image no longer matches the
					' file.
					ActiveChild.BiDisp.DropDIB(ActiveChild.BiDisp.hDib)
					ActiveChild.BiDisp.hDib = hNewDIB
					ActiveChild.GetDocument().m_bDirty = True

				Case -1
					MessageBox.Show("Invalid parameters!", "Barcode QR Sample", _
						MessageBoxButtons.OK, MessageBoxIcon.Error)

				Case -2
					MessageBox.Show("Memory error!", "Barcode QR Sample", _
						MessageBoxButtons.OK, MessageBoxIcon.Error)

				Case -3
					MessageBox.Show("Datastream too large!", "Barcode QR Sample", _
						MessageBoxButtons.OK, MessageBoxIcon.Error)

				Case -4
					MessageBox.Show("Not enough space on given rectangle for the QR!", "Barcode QR Sample", _
						MessageBoxButtons.OK, MessageBoxIcon.Error)
			End Select

		End If

	End Sub

	Private Sub QRWriting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QRWriting.Click
		WriteQR()
	End Sub

	Private Sub NewImage()
		Dim NewFrm As New FormNewDIB()
		Dim piDib As Object
		Dim hDibNew As Int64

		hDibNew = 0

		If NewFrm.ShowDialog() = DialogResult.OK Then

			' Build BiDIB ocx and load the image
			piDib = CreateObject("BIDIB.BIDIBCtrl.1")
			hDibNew = piDib.CreateEmptyDIB(NewFrm.iHORSIZE, NewFrm.iVERSIZE, _
				NewFrm.iHORRES, NewFrm.iVERRES, _
				NewFrm.iBPS, NewFrm.iColorIsWhite)

			' if the dib is created successfully 
			If hDibNew > 0 Then
				Dim mdi As MDIDoc = CreateDocument(hDibNew, "Untitled")
				mdi.m_szFileName = "Untitled"
				mdi.m_bDirty = False
				' Format 0 sends the first Save to SaveImageAs, since "Untitled" is not a real
				' path.
				mdi.m_iImageFormat = 0
				Me.Refresh()

			Else

				MessageBox.Show("Cannot create Empty DIB.", "Barcode Sample", MessageBoxButtons.OK)

			End If

			' Runs whether or not creation succeeded.
			UpdateItems()

		End If


	End Sub

	Private Sub MenuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuNew.Click
		NewImage()
	End Sub

	'Median filter used to remove the noise - salt and pepper
	'The noise in the image is visible, it appears like black or white points
	Private Sub MenuRemoveNoise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRemoveNoise.Click

		Dim ActiveChild As MDIView

		ActiveChild = DirectCast(Me.ActiveMdiChild, MDIView)

		Dim MedianFilterFrm As New FormMedianFilter()

		Dim hDibProcess As Long

		hDibProcess = ActiveChild.BiDisp.hDib

		If MedianFilterFrm.ShowDialog() = DialogResult.OK Then
			Dim SizeMatrix As Short

			SizeMatrix = Convert.ToInt16(MedianFilterFrm.SizeMatrix)

			Cursor = Cursors.WaitCursor
			' Returns a new filtered DIB or 0. This form's window handle is passed as the last
			' argument.
			hDibProcess = ActiveChild.BiBrQR.BarcodeQRRemoveNoise(hDibProcess, SizeMatrix, CType(1, Short), CType(Me.Handle.ToInt32, Long))
			Cursor = Cursors.Default

			If hDibProcess <> 0 Then
				' The original handle is replaced only on success. On failure the image is left
				' untouched.
				ActiveChild.BiDisp.DropDIB(ActiveChild.BiDisp.hDib)
				ActiveChild.BiDisp.hDib = hDibProcess
				ActiveChild.GetDocument().m_bDirty = True
				Refresh()
			Else
				MessageBox.Show("Filter error is occurred!", "Barcode QR Sample", _
					MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				Exit Sub
			End If
		End If

	End Sub

	Private Sub MenuBarcode_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuBarcode.Popup
		' Recomputes enablement every time the menu opens, so the noise item follows the active
		' child's colour depth.
		UpdateItems()
	End Sub

End Class
