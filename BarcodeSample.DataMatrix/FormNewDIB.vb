' Modal dialog that collects the settings for a new bitmap: width and height in 1..9999,
' horizontal and vertical resolution in 50..9999, bits per sample, and a white-or-not colour flag.
' The OK handler checks each edit box in turn and stops at the first bad one, showing a message
' and moving focus there. Only when all four pass does it read the two combo choices and close
' with OK. The caller reads the public fields after the dialog returns.
Option Strict Off
Option Explicit On 

Public Class FormNewDIB
	Inherits System.Windows.Forms.Form
	
	Public iHORSIZE As Integer
	
	Public iVERSIZE As Integer
	
	Public iHORRES As Short
	
	Public iVERRES As Short

	Public iBPS As Short
	
	Public iColorIsWhite As Boolean
	
	Private Sub bOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles bOK.Click
		'-----------------------------------------------------------------------------------
		' check validity of input data
		'-----------------------------------------------------------------------------------
		Try 
			' ToInt16 only accepts -32768..32767, so larger text throws OverflowException and
			' reaches the same catch as non-numeric text, while 10000 parses but fails the range
			' test.
			iHORSIZE = Convert.ToInt16(edtHORSIZE.Text, 10)
			If (iHORSIZE < 1 Or iHORSIZE > 9999) Then
				Throw New System.ArgumentNullException
			End If
		Catch
			MessageBox.Show("Please enter only numeric value in range (1..9999) into the Horizontal size Edit Box.", "Barcode Sample", MessageBoxButtons.OK)
			edtHORSIZE.Focus()
			return
		End Try
		
		Try 
			iVERSIZE = Convert.ToInt16(edtVERSIZE.Text, 10)
			If (iVERSIZE < 1 Or iVERSIZE > 9999) Then
				Throw New System.ArgumentNullException
			End If
		Catch
			MessageBox.Show("Please enter only numeric value in range (1..9999) into the Vertical size Edit Box.", "Barcode Sample", MessageBoxButtons.OK)
			edtVERSIZE.Focus()
			return
		End Try
		
		Try 
			iHORRES = Convert.ToInt16(edtHORRES.Text, 10)
			If (iHORRES < 50 Or iHORRES > 9999) Then
				Throw New System.ArgumentNullException
			End If
		Catch
			MessageBox.Show("Please enter only numeric value in range (50..9999) into the Horizontal resolution Edit Box.", "Barcode Sample", MessageBoxButtons.OK)
			edtHORRES.Focus()
			return
		End Try
		
		Try
			iVERRES = Convert.ToInt16(edtVERRES.Text, 10)
			If (iVERRES < 50 Or iVERRES > 9999) Then
				Throw New System.ArgumentNullException
			End If
		Catch
			MessageBox.Show("Please enter only numeric value in range (50..9999) into the Vertical resolution Edit Box.", "Barcode Sample", MessageBoxButtons.OK)
			edtVERRES.Focus()
			return
		End Try

		'------------------------------------------------------------------------
		' get Bits Per Sample
		'------------------------------------------------------------------------
		Select Case cbBPS.SelectedIndex
            ' Combo index maps to bit depth: 0 gives 1, 1 gives 8 and 2 gives 24, and any other
            ' index leaves iBPS unchanged.
            Case 0
                iBPS = 1
            Case 1
                iBPS = 8
            Case 2
                iBPS = 24
		End Select
		
		'------------------------------------------------------------------------
		' get DIB Color
		'------------------------------------------------------------------------
		Select Case cbDIBCOLOR.SelectedIndex
			Case 0
				iColorIsWhite = True
			Case 1
				iColorIsWhite = False
		End Select

		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub

	Private Sub bCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles bCancel.Click
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub
	
	Private Sub FormNewDIB_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Preselects the first entries, so OK yields 1 bit per sample and iColorIsWhite True
		' unless the user changes them.
		cbBPS.SelectedIndex = 0
		cbDIBCOLOR.SelectedIndex = 0
	End Sub
End Class
