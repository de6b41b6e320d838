' Dialog that edits PDF-417 layout settings through public fields. The caller fills the fields
' before showing the form, the Load handler copies them into the controls, and the OK handler
' validates the text boxes in order. At the first invalid box it shows a message, focuses that box
' and keeps the dialog open. When all boxes pass, it writes every field back and closes with
' DialogResult.OK.
Partial Public Class FormAdvancedSettings
    Public Rows As Integer
    Public Columns As Integer
    Public ECCLevel As Integer
    Public ModuleWidth As Integer
    Public ModuleHeight As Integer
    Public Truncated As Boolean
    Private Sub FormAdvancedSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        IDC_ROWS.Text = Convert.ToString(Rows)
        IDC_COLUMNS.Text = Convert.ToString(Columns)
        IDC_MODULEWIDTH.Text = Convert.ToString(ModuleWidth)
        IDC_MODULEHEIGHT.Text = Convert.ToString(ModuleHeight)
        IDC_TRUNCATED.Checked = Truncated
        ' ECCLevel is used directly as the combo item index, so it must be within the list's item
        ' range.
        IDC_ECCLEVEL.SelectedIndex = ECCLevel
    End Sub
    Private Sub IDC_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IDC_OK.Click
        Try
            Rows = Convert.ToInt32(IDC_ROWS.Text, 10)
            ' Accepts 0 or 3..90, so 2 is rejected and 0 passes; the thrown exception only routes
            ' control into the Catch, like a parse failure.
            If Rows < 0 Or (Rows > 0 And Rows < 3) Or Rows > 90 Then
                Throw New System.ArgumentNullException()
            End If
        Catch
            MessageBox.Show("The Rows edit box must contain a numeric value in range 3..90 or 0!", "Barcode PDF-417 Sample", MessageBoxButtons.OK)
            IDC_ROWS.Focus()
            Return
        End Try
        Try
            Columns = Convert.ToInt32(IDC_COLUMNS.Text, 10)
            ' Any value from 0 through 30 passes this check.
            If Columns < 0 Or Columns > 30 Then
                Throw New System.ArgumentNullException()
            End If
        Catch
            MessageBox.Show("The Columns edit box must contain a numeric value in range 1..30 or 0!", "Barcode PDF-417 Sample", MessageBoxButtons.OK)
            IDC_COLUMNS.Focus()
            Return
        End Try
        Try
            ModuleWidth = Convert.ToInt32(IDC_MODULEWIDTH.Text, 10)
            ' Only values below 1 are rejected; there is no upper bound check here.
            If ModuleWidth < 1 Then
                Throw New System.ArgumentNullException()
            End If
        Catch
            MessageBox.Show("The Width edit box must contain a numeric value in range 1..99!", "Barcode PDF-417 Sample", MessageBoxButtons.OK)
            IDC_MODULEWIDTH.Focus()
            Return
        End Try
        Try
            ModuleHeight = Convert.ToInt32(IDC_MODULEHEIGHT.Text, 10)
            If ModuleHeight < 1 Then
                Throw New System.ArgumentNullException()
            End If
        Catch
            MessageBox.Show("The Height edit box must contain a numeric value in range 1..99!", "Barcode PDF-417 Sample", MessageBoxButtons.OK)
            IDC_MODULEHEIGHT.Focus()
            Return
        End Try
        ' Reached only after all four text boxes pass; the checkbox and combo need no validation.
        Truncated = IDC_TRUNCATED.Checked
        ECCLevel = IDC_ECCLEVEL.SelectedIndex
        Me.Close()
        Me.DialogResult = DialogResult.OK
    End Sub
    Private Sub IDC_CANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IDC_CANCEL.Click
        Me.Close()
        ' No field is written back on Cancel, so the caller's values stay as they were.
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
