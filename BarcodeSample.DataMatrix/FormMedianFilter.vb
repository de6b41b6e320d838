' Modal dialog that reads a matrix size from a text box, accepts only whole numbers 2 to 9, and
' leaves the result in SizeMatrix for the caller when closed with OK.
Option Strict Off
Option Explicit On 

Public Class FormMedianFilter
    Inherits System.Windows.Forms.Form
    Public SizeMatrix As Integer

    Private Sub ButtonOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonOK.Click
        SizeMatrix = 0
        Try
            ' Non-numeric text throws here, and a parsed number outside the range, such as 12, is
            ' thrown below, so both show the same message and the dialog stays open.
            SizeMatrix = Convert.ToInt32(SizeMatrix1.Text, 10)
            If (SizeMatrix < 2 Or SizeMatrix > 9) Then
                Throw New System.ArgumentNullException
            End If
        Catch
            MessageBox.Show("The Size of Matrix edit box must contain a numeric value in range 2..9!", "Barcode DM Sample", MessageBoxButtons.OK)
            SizeMatrix1.Focus()
            Return
        End Try
        Me.Close()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub ButtonCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
End Class
