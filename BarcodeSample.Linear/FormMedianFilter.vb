''' <summary>
''' Dialog that reads a single integer from the SizeMatrix1 box, requires it to lie from 2 to 9, and
''' leaves it in SizeMatrix for the caller when the form closes with OK; Cancel closes without
''' validating.
''' </summary>
Public Class FormMedianFilter

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public SizeMatrix As Integer

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        SizeMatrix = 0
        Try
            SizeMatrix = Convert.ToInt32(SizeMatrix1.Text, 10)
            ' Out-of-range values go to the same Catch as parse failures; a rejected number such
            ' as 12 stays in SizeMatrix, while a parse failure leaves the 0 set above.
            If SizeMatrix < 2 Or SizeMatrix > 9 Then Throw New ArgumentNullException
        Catch
            MessageBox.Show("The Size of Matrix edit box must contain a numeric value in range 2..9!", "Linear Barcode Sample", MessageBoxButtons.OK)
            SizeMatrix1.Focus()
            Return
        End Try
        Me.Close()
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
        Me.DialogResult = DialogResult.Cancel
    End Sub

End Class
