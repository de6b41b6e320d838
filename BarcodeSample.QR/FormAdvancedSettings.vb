' Lets the user edit the QR pixel size, quiet zone size and error correction level. The caller
' sets the public fields before showing the dialog, and Load copies them into the controls. OK
' validates the input and writes it back to the fields, and DialogResult tells the caller whether
' to read them.
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms

''' <summary>
''' Summary description for FormAdvancedSettings.
''' </summary>
Public Class FormAdvancedSettings

	Public PixelSize As Integer
	Public QuietZoneSize As Integer
	''' <summary>
	''' Values 0 to 3 map to the L, M, Q and H radio buttons, in that order.
	''' </summary>
	Public ErrorCorrectionLevel As Integer

	Public Sub New()
		InitializeComponent()
	End Sub

	Private Sub FormAdvancedSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		IDC_PIXELSIZE.Text = System.Convert.ToString(PixelSize)
		IDC_QUIETZONE.Text = System.Convert.ToString(QuietZoneSize)

		' A value outside 0 to 3 leaves all four buttons unchecked.
		If ErrorCorrectionLevel = 0 Then
			L_radioButton.Checked = True
		Else
			L_radioButton.Checked = False
		End If

		If ErrorCorrectionLevel = 1 Then
			M_radioButton.Checked = True
		Else
			M_radioButton.Checked = False
		End If

		If ErrorCorrectionLevel = 2 Then
			Q_radioButton.Checked = True
		Else
			Q_radioButton.Checked = False
		End If

		If ErrorCorrectionLevel = 3 Then
			H_radioButton.Checked = True
		Else
			H_radioButton.Checked = False
		End If
	End Sub

	Private Sub IDC_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles IDC_OK.Click
		Try
			PixelSize = System.Convert.ToInt32(IDC_PIXELSIZE.Text, 10)
			' The throw sends an out-of-range value to the same Catch as a failed parse, so 4, 100
			' and "abc" all show the message and keep the dialog open.
			If PixelSize < 5 Or PixelSize > 99 Then
				Throw New System.ArgumentNullException()
			End If
		Catch ex As Exception
			MessageBox.Show("The Pixel Size edit box must contain a numeric value in range 5..99!", "Barcode QR Sample", MessageBoxButtons.OK)
			IDC_PIXELSIZE.Focus()
			Return
		End Try

		Try
			QuietZoneSize = System.Convert.ToInt32(IDC_QUIETZONE.Text, 10)
			If QuietZoneSize < 5 Or QuietZoneSize > 99 Then
				Throw New System.ArgumentNullException()
			End If
		Catch ex As Exception
			MessageBox.Show("The Quiet Zone Size edit box must contain a numeric value in range 5..99!", "Barcode QR Sample", MessageBoxButtons.OK)
			IDC_QUIETZONE.Focus()
			Return
		End Try

		If L_radioButton.Checked = True Then
			ErrorCorrectionLevel = 0
		ElseIf M_radioButton.Checked = True Then
			ErrorCorrectionLevel = 1
		ElseIf Q_radioButton.Checked = True Then
			ErrorCorrectionLevel = 2
		Else
			ErrorCorrectionLevel = 3
		End If

		Close()
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
	End Sub

	Private Sub IDC_CANCEL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles IDC_CANCEL.Click
		Close()
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
	End Sub
End Class
