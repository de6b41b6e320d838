''' <summary>
''' A dialog that collects a rectangle and a reading direction, checks them when OK is clicked, and
''' leaves them in public fields for the caller to read once the dialog returns DialogResult.OK. The
''' constructor fills Right and Bottom from the size it is given. When all four coordinates are
''' zero, the ordering checks are skipped.
''' </summary>
Public Class FormBarHVReading

	Public rLeft As Integer
	Public rRight As Integer
	Public rBottom As Integer
	Public rTop As Integer
	''' <summary>
	''' 1 is left-to-right, 2 right-to-left, 3 top-to-bottom and 4 bottom-to-top; if no box is
	''' checked, the value from the last OK click is kept (0 at first).
	''' </summary>
	Public SelectedDirection As Integer

	Public Sub New(iWidth As Integer, iHeight As Integer)
		'
		' Required for Windows Form Designer support
		'
		InitializeComponent()

		' A width of 640 gives 639, the last zero-based column.
		EDTRight.Text = CStr(CDbl(Convert.ToString(iWidth)) - 1)
		EDTBottom.Text = CStr(CDbl(Convert.ToString(iHeight)) - 1)
	End Sub 'New

	Private Sub BTNOK_Click(sender As Object, e As System.EventArgs) Handles BTNOK.Click
		Try
			rLeft = Convert.ToInt32(EDTLeft.Text, 10)
			If rLeft < 0 Then
				' A negative value goes to the same Catch as a parse failure, so both show one
				' message.
				Throw New ArgumentNullException()
			End If
		Catch
			MessageBox.Show("The Left coordinate edit box must contain a numeric value in range 0..9999!", "Barcode Sample", MessageBoxButtons.OK)
			EDTLeft.Focus()
			' Fields parsed before this one keep their new values, and the dialog stays open.
			Return
		End Try
		Try
			rRight = Convert.ToInt32(EDTRight.Text, 10)
			If rRight < 0 Then
				Throw New ArgumentNullException()
			End If
		Catch
			MessageBox.Show("The Right coordinate edit box must contain a numeric value in range 0..9999!", "Barcode Sample", MessageBoxButtons.OK)
			EDTRight.Focus()
			Return
		End Try
		Try
			rTop = Convert.ToInt32(EDTTop.Text, 10)
			If rTop < 0 Then
				Throw New ArgumentNullException()
			End If
		Catch
			MessageBox.Show("The Top coordinate edit box must contain a numeric value in range 0..9999!", "Barcode Sample", MessageBoxButtons.OK)
			EDTTop.Focus()
			Return
		End Try
		Try
			rBottom = Convert.ToInt32(EDTBottom.Text, 10)
			If rBottom < 0 Then
				Throw New ArgumentNullException()
			End If
		Catch
			MessageBox.Show("The Bottom coordinate edit box must contain a numeric value in range 0..9999!", "Barcode Sample", MessageBoxButtons.OK)
			EDTBottom.Focus()
			Return
		End Try
		If CBLeftRight.Checked Then
			SelectedDirection = 1
		ElseIf CBRightLeft.Checked Then
			SelectedDirection = 2
		ElseIf CBTopBottom.Checked Then
			SelectedDirection = 3
		ElseIf CBBottomTop.Checked Then
			SelectedDirection = 4
		End If

		If rLeft = 0 And rRight = 0 And rBottom = 0 And rTop = 0 Then
			Close()
			Me.DialogResult = System.Windows.Forms.DialogResult.OK
			Return
		End If

		' Equal values fail too, such as left 100 and right 100.
		If rLeft >= rRight Then
			MessageBox.Show("Left coordinate must be less than right coordinate.", "Barcode Sample", MessageBoxButtons.OK)
			EDTLeft.Focus()
			Return
		End If

		If rTop >= rBottom Then
			MessageBox.Show("Top coordinate must be less than Bottom coordinate.", "Barcode Sample", MessageBoxButtons.OK)
			EDTTop.Focus()
			Return
		End If

		Close()
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
	End Sub 'BTNOK_Click

End Class 'FormBarHVReading
