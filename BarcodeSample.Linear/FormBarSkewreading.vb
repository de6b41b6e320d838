''' <summary>
''' Dialog that collects a rectangle's Left, Top, Right and Bottom edges as integers and exposes
''' them through public fields for the caller to read once the form closes with DialogResult.OK. The
''' constructor prefills Right and Bottom from the given width and height. The OK handler parses the
''' boxes in a fixed order, stopping at the first bad one with a message and focus on that box. An
''' all-zero rectangle is accepted as is; otherwise Left must be below Right and Top below Bottom.
''' </summary>
Public Class FormBarSkewreading

    Public Sub New(ByVal iWidth As Integer, ByVal iHeight As Integer)

        'Required by the Windows Form Designer
        InitializeComponent()

        ' Right and Bottom default to the last pixel index, e.g. a width of 640 fills the box with
        ' "639".
        EDTRight.Text = CStr(CDbl(Convert.ToString(iWidth)) - 1)
        EDTBottom.Text = CStr(CDbl(Convert.ToString(iHeight)) - 1)
    End Sub

    ''' <summary>
    ''' Filled in box order by the OK handler; if validation stops midway, fields parsed before the
    ''' failing box keep their new values, so they are reliable only after an OK result.
    ''' </summary>
    Public rLeft As Integer
    Public rRight As Integer
    Public rBottom As Integer
    Public rTop As Integer

    Private Sub BTNOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNOK.Click
        Try
            rLeft = Convert.ToInt32(EDTLeft.Text, 10)
            If rLeft < 0 Then
                ' The throw only routes a negative value into the same Catch as a parse failure
                ' such as non-digit text, empty text or a number too large for Int32.
                Throw New ArgumentNullException
            End If
        Catch
            MessageBox.Show("The Left coordinate edit box must contain a numeric value in range 0..9999!", "Barcode Sample", MessageBoxButtons.OK)
            EDTLeft.Focus()
            Return
        End Try
        Try
            rRight = Convert.ToInt32(EDTRight.Text, 10)
            If rRight < 0 Then
                Throw New ArgumentNullException
            End If
        Catch
            MessageBox.Show("The Right coordinate edit box must contain a numeric value in range 0..9999!", "Barcode Sample", MessageBoxButtons.OK)
            EDTRight.Focus()
            Return
        End Try
        Try
            rTop = Convert.ToInt32(EDTTop.Text, 10)
            If rTop < 0 Then
                Throw New ArgumentNullException
            End If
        Catch
            MessageBox.Show("The Top coordinate edit box must contain a numeric value in range 0..9999!", "Barcode Sample", MessageBoxButtons.OK)
            EDTTop.Focus()
            Return
        End Try
        Try
            rBottom = Convert.ToInt32(EDTBottom.Text, 10)
            If rBottom < 0 Then
                Throw New ArgumentNullException
            End If
        Catch
            MessageBox.Show("The Bottom coordinate edit box must contain a numeric value in range 0..9999!", "Barcode Sample", MessageBoxButtons.OK)
            EDTBottom.Focus()
            Return
        End Try
        ' Four zeros bypass the ordering checks below and close the dialog with OK.
        If rLeft = 0 And rRight = 0 And rBottom = 0 And rTop = 0 Then
            Me.Close()
            Me.DialogResult = DialogResult.OK
            Return
        End If
        ' Equal edges are rejected too, e.g. Left 10 and Right 10, so the rectangle is at least
        ' one unit wide and high.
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
        Me.Close()
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
