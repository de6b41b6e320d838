' A modal dialog for editing Data Matrix output settings. The caller sets the public fields before
' showing it. Load copies them into the edit boxes, and OK parses them back, range-checking each
' box in order. On the first bad value, OK shows a message, focuses that box and leaves the dialog
' open. When linkage is unchecked, OK zeroes the three linkage fields, so a later Load leaves the
' box unchecked again.
Public Partial Class FormAdvancedSettings
    Inherits Form
    Public PixelSize As Integer

        Public QuietZoneSize As Integer
        Public DMIndex As Integer
        Public DMTotalNum As Integer
        Public FileID As Long

    Public Sub New()
        InitializeComponent()

    End Sub
    Private Sub FormAdvancedSettings_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        IDC_PIXELSIZE.Text = Convert.ToString(PixelSize)
        IDC_QUIETZONE.Text = Convert.ToString(QuietZoneSize)

        IDC_DMINDEX.Text = Convert.ToString(DMIndex)
        IDC_DMTOTALNUM.Text = Convert.ToString(DMTotalNum)
        IDC_FILEID.Text = Convert.ToString(FileID)
        ' Linkage counts as on when any of the three linkage values is nonzero. For example, index
        ' 0, total 0 and file ID 5 still tick the box.
        IDC_ENABLELINKAGE.Checked = False
        If DMIndex <> 0 Or DMTotalNum <> 0 Then
            IDC_ENABLELINKAGE.Checked = True
        End If
        If FileID <> 0 Then
            IDC_ENABLELINKAGE.Checked = True
        End If
    End Sub

    Private Sub IDC_OK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles IDC_OK.Click
        Try
            ' A non-numeric string makes Convert throw. The range check below throws too, so both
            ' cases fall into the same bare Catch and produce one message.
            PixelSize = Convert.ToInt32(IDC_PIXELSIZE.Text, 10)
            If PixelSize < 1 Or PixelSize > 99 Then
                Throw New ArgumentNullException
            End If

        Catch
            MessageBox.Show("The Pixel Size edit box must contain a numeric value in range 1..99!", "Barcode DM Sample", MessageBoxButtons.OK)
            IDC_PIXELSIZE.Focus()
            Return
        End Try

        Try
            QuietZoneSize = Convert.ToInt32(IDC_QUIETZONE.Text, 10)
            If QuietZoneSize < 0 Or QuietZoneSize > 99 Then
                Throw New ArgumentNullException
            End If

        Catch
            MessageBox.Show("The Quiet Zone Size edit box must contain a numeric value in range 0..99!", "Barcode DM Sample", MessageBoxButtons.OK)
            IDC_QUIETZONE.Focus()
            Return
        End Try

        ' The linkage boxes are read only while linkage is checked. Otherwise whatever text they
        ' hold is ignored.
        If IDC_ENABLELINKAGE.Checked Then
            Try
                DMIndex = Convert.ToInt32(IDC_DMINDEX.Text, 10)
                If DMIndex < 1 Or DMIndex > 16 Then
                    Throw New ArgumentNullException
                End If

            Catch
                MessageBox.Show("The Data Matrix Index edit box must contain a numeric value in range 1..16!", "Barcode DM Sample", MessageBoxButtons.OK)
                IDC_DMINDEX.Focus()
                Return
            End Try

            Try
                DMTotalNum = Convert.ToInt32(IDC_DMTOTALNUM.Text, 10)

                If DMTotalNum < 2 Or DMTotalNum > 16 Then
                    Throw New ArgumentNullException
                End If

            Catch
                MessageBox.Show("The Data Matrix Index edit box must contain a numeric value in range 2..16!", "Barcode DM Sample", MessageBoxButtons.OK)
                IDC_DMTOTALNUM.Focus()
                Return
            End Try

            ' Index and total have each passed their own range check by now, so only their
            ' relation is left to test. For example, index 3 with total 2 is rejected.
            If DMIndex > DMTotalNum Then
                MessageBox.Show("The Index of Data Matrix cannot be greater than the Total Number of Data Matrices", "Barcode DM Sample", MessageBoxButtons.OK)
                IDC_DMINDEX.Focus()
                Return
            End If

            Try
                ' FileID is a Long but is parsed with ToInt32, and then held to 0..64515.
                FileID = Convert.ToInt32(IDC_FILEID.Text, 10)
                If FileID < 0 Or FileID > 64515 Then
                    Throw New ArgumentNullException
                End If
            Catch
                MessageBox.Show("The File ID edit box must contain a numeric value in range 0..64515!", "Barcode DM Sample", MessageBoxButtons.OK)
                IDC_FILEID.Focus()
                Return
            End Try
        Else
            ' Zeroing these values is what makes the linkage test in Load read as off the next
            ' time the dialog opens.
            DMIndex = 0
            DMTotalNum = 0
            FileID = 0
        End If

        Me.Close()
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub IDC_CANCEL_Click(ByVal sender As Object, ByVal e As EventArgs) Handles IDC_CANCEL.Click
        Me.Close()
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Every label and edit box for linkage follows the checkbox state, so they can only be edited
    ''' while linkage is on.
    ''' </summary>
    Private Sub IDC_ENABLELINKAGE_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles IDC_ENABLELINKAGE.CheckStateChanged
        ID_STR1.Enabled = IDC_ENABLELINKAGE.Checked
        ID_STR2.Enabled = IDC_ENABLELINKAGE.Checked
        ID_STR3.Enabled = IDC_ENABLELINKAGE.Checked
        ID_STR4.Enabled = IDC_ENABLELINKAGE.Checked

        IDC_DMINDEX.Enabled = IDC_ENABLELINKAGE.Checked
        IDC_DMTOTALNUM.Enabled = IDC_ENABLELINKAGE.Checked
        IDC_FILEID.Enabled = IDC_ENABLELINKAGE.Checked
    End Sub
End Class
