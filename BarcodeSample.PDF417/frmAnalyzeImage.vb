''' <summary>
''' Modal dialog that collects three integer settings: filter size, quiet zone size and matrix size.
''' On OK it checks each one in turn and stops at the first bad value. The caller reads the accepted
''' values from the public fields once the dialog closes. A caller can set UnableSizeMatrix before
''' showing the form, which disables the matrix box at load and shows advice text.
''' </summary>
Public Class frmAnalyzeImage

    Public FilterSize		As Integer
    Public QuietZoneSize	As Integer
    Public SizeMatrix		As Integer
    Public UnableSizeMatrix As Boolean

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
    ' Both are reset to zero first, so a field whose check was never reached reads zero
    ' afterwards.
    FilterSize = 0
    QuietZoneSize = 0

    Try
        FilterSize = Convert.ToInt32(EDTFILTERSIZE.Text, 10)
        ' An out-of-range number throws so that the shared Catch shows the same message as
        ' unparsable text.
        If FilterSize < 0 Or FilterSize > 99 Then
            Throw New ArgumentNullException
        End If
    Catch ex As Exception
        System.Windows.Forms.MessageBox.Show("The Filter Size edit box must contain a numeric value in range 0..99!", "Barcode DM Sample", System.Windows.Forms.MessageBoxButtons.OK)
        EDTFILTERSIZE.Focus()
        Exit Sub
    End Try

    Try
        QuietZoneSize = Convert.ToInt32(EDTQUIETZONESIZE.Text, 10)
        If QuietZoneSize < 1 Or QuietZoneSize > 99 Then
            Throw New ArgumentNullException
        End If
    Catch ex As Exception
        System.Windows.Forms.MessageBox.Show("The Quiet Zone Size edit box must contain a numeric value in range 1..99!", "Barcode DM Sample", System.Windows.Forms.MessageBoxButtons.OK)
        EDTQUIETZONESIZE.Focus()
        Exit Sub
    End Try

    Try
        ' The text is parsed even if the box was disabled at load, so OK succeeds only if it holds
        ' 2..9.
        SizeMatrix = Convert.ToInt32(SizeMatrix1.Text, 10)
        If SizeMatrix < 2 Or SizeMatrix > 9 Then
            Throw New ArgumentNullException
        End If
    Catch ex As Exception
        System.Windows.Forms.MessageBox.Show("The Quiet Size of Matrix edit box must contain a numeric value in range 2..9!", "Barcode DM Sample", System.Windows.Forms.MessageBoxButtons.OK)
        SizeMatrix1.Focus()
        Exit Sub
    End Try
    Me.Close()
    Me.DialogResult = DialogResult.OK

End Sub

Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click

    Me.Close()
    Me.DialogResult = DialogResult.Cancel
End Sub

Private Sub frmAnalyzeImage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    ' The flag must be set before the form loads, because it is only read here.
    If UnableSizeMatrix Then
        SizeMatrix1.Enabled = False
        FILTERMSG.Text = "Advise: If the a barcode is not readable, you may try to use Read with Removing Noise"
    End If
End Sub

End Class
