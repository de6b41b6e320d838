' Collects two whole-number settings from the user, puts them in public fields that the caller
' reads after the dialog closes, and returns OK only when both values parse and fall in range.
Imports System.Runtime.InteropServices

Public Class frmAnalyzeImage

    Public PixelSize As Integer
    Public QuietZoneSize As Integer

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' Both fields are reset to 0 first, so a rejected entry leaves a 0 in place rather than
        ' the value from an earlier use of the dialog.
        PixelSize = 0
        QuietZoneSize = 0

        Try
            PixelSize = Convert.ToInt32(EDTPIXELSIZE.Text, 10)

            ' Out-of-range values throw only to reach the shared Catch, which handles them the
            ' same way as text that will not parse; for example, "100" parses but is rejected
            ' here.
            If ((PixelSize < 0) Or (PixelSize > 99)) Then
                Throw New ArgumentNullException()
            End If
        Catch
            MessageBox.Show("The Minimal Cell Size edit box must contain a numeric value in range 0..99!", "Barcode DM Sample", _
                MessageBoxButtons.OK)
            EDTPIXELSIZE.Focus()
            Return
        End Try

        Try
            QuietZoneSize = Convert.ToInt32(EDTQUIETZONESIZE.Text, 10)

            ' The minimum is 1 here, while the cell size accepts 0.
            If ((QuietZoneSize < 1) Or (QuietZoneSize > 99)) Then
                Throw New ArgumentNullException()
            End If
        Catch
            MessageBox.Show("The Quiet Zone Size edit box must contain a numeric value in range 1..99!", "Barcode DM Sample", _
                MessageBoxButtons.OK)
            EDTQUIETZONESIZE.Focus()
            Return
        End Try
        Close()
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Close()
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

End Class
