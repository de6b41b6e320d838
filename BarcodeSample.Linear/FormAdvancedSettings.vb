''' <summary>
''' Edits barcode drawing settings through public fields that the caller sets before showing the
''' dialog and reads back afterwards. On load, the fields are copied into the controls. OK reads the
''' controls back and checks the four numeric boxes in a fixed order. At the first value that is not
''' in 1..99, it shows a message, focuses that box and stops without closing. Cancel closes with a
''' Cancel result.
''' </summary>
Public Class FormAdvancedSettings

    Public BarWidth As Short 'Thickness of thinnest bar
    Public EmptySize As Short
    Public SpaceWidth As Short
    Public Ratio As Short
    Public iOpacity As Boolean 'Background opacity
    Public bShowText As Boolean 'Show data string flag
    Private Sub FormAdvancedSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Initializing dialog box fields with default values
        IDC_OPACITY.Checked = iOpacity
        IDC_SHOWTEXT.Checked = bShowText
        IDC_BARWIDTH.Text = Convert.ToString(BarWidth)
        IDC_SPACEWIDTH.Text = Convert.ToString(SpaceWidth)
        IDC_EMPTYSIZE.Text = Convert.ToString(EmptySize)
        IDC_RATIO.Text = Convert.ToString(Ratio)
    End Sub
    Private Sub IDC_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IDC_OK.Click
        ' Both check boxes are stored before any number is checked, so they keep their new values
        ' even if a later box is rejected.
        iOpacity = IDC_OPACITY.Checked
        bShowText = IDC_SHOWTEXT.Checked
        Try
            ' Non-digit text or a number too large for Short makes Convert.ToInt16 throw, and so
            ' does the out-of-range check below; the untyped Catch handles all of these with one
            ' message. For example, "0" and "100" are rejected and "5" is accepted.
            BarWidth = Convert.ToInt16(IDC_BARWIDTH.Text, 10)
            If BarWidth < 1 Or BarWidth > 99 Then
                Throw New ArgumentNullException()
            End If
        Catch
            MessageBox.Show("Please enter only numeric value in range (1..99) to the Bar Width Edit Box.", "Barcode Sample", MessageBoxButtons.OK)
            IDC_BARWIDTH.Focus()
            Exit Sub
        End Try
        Try
            ' This box is checked only if Bar Width passed, so a rejection here leaves BarWidth
            ' already updated.
            EmptySize = Convert.ToInt16(IDC_EMPTYSIZE.Text, 10)
            If EmptySize < 1 Or EmptySize > 99 Then
                Throw New ArgumentNullException()
            End If
        Catch
            MessageBox.Show("Please enter only numeric value in range (1..99) to the Empty Frame Size Edit Box.", "Barcode Sample", MessageBoxButtons.OK)
            IDC_EMPTYSIZE.Focus()
            Exit Sub
        End Try
        Try
            SpaceWidth = Convert.ToInt16(IDC_SPACEWIDTH.Text, 10)
            If SpaceWidth < 1 Or SpaceWidth > 99 Then
                Throw New ArgumentNullException()
            End If
        Catch
            MessageBox.Show("Please enter only numeric value in range (1..99) to the Space Width Edit Box.", "Barcode Sample", MessageBoxButtons.OK)
            IDC_SPACEWIDTH.Focus()
            Exit Sub
        End Try
        Try
            Ratio = Convert.ToInt16(IDC_RATIO.Text, 10)
            If Ratio < 1 Or Ratio > 99 Then
                Throw New ArgumentNullException()
            End If
        Catch
            MessageBox.Show("Please enter only numeric value in range (1..99) to the Ratio Edit Box.", "Barcode Sample", MessageBoxButtons.OK)
            IDC_RATIO.Focus()
            Exit Sub
        End Try
        ' This line is reached only when all four values lie in 1..99.
        Me.Close()
        Me.DialogResult = DialogResult.OK
    End Sub
    Private Sub IDC_CANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IDC_CANCEL.Click
        Me.Close()
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
