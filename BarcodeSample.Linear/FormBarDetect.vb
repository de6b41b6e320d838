''' <summary>
''' A dialog that collects a rectangular search region and several detection tuning values, and
''' checks them when the user clicks OK. The constructor pre-fills the right and bottom boxes from
''' the image size. The OK handler parses the boxes in a fixed order and stops at the first bad one,
''' showing a message and focusing that box. Only when every value passes does it set DialogResult
''' to OK and close. Callers should read the public fields only after an OK result, because a failed
''' check can leave earlier fields updated and later ones unchanged.
''' </summary>
Public Class FormBarDetect
    ''' <summary>
    ''' Region bounds in pixels. When all four are zero, the left/right and top/bottom ordering
    ''' check is skipped.
    ''' </summary>
    Public rLeft As Integer
    Public rRight As Integer
    Public rBottom As Integer
    Public rTop As Integer
    Public DilationSize As Short
    Public MinBarNum As Short
    Public EnlargePercent As Short
    Public MinSideRatio As Double
    Public MaxDistanceRatio As Double
    Public MaxAngleDiff As Double


    ''' <summary>
    ''' iWidth and iHeight give the last valid column and row as defaults. For example, 640x480
    ''' pre-fills right with 639 and bottom with 479.
    ''' </summary>
    Public Sub New(ByVal iWidth As Integer, ByVal iHeight As Integer)
        MyBase.New()

        InitializeComponent()

        EDTRight.Text = Convert.ToString(iWidth - 1)
        EDTBottom.Text = Convert.ToString(iHeight - 1)
    End Sub

    Private Sub BTNOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNOK.Click
        ' Convert.ToInt32 throws on empty, non-numeric or Int32-overflowing text. A negative value
        ' is turned into an exception here, so the single Catch reports both cases with one
        ' message.
        Try
            Me.rLeft = Convert.ToInt32(EDTLeft.Text, 10)
            If (Me.rLeft < 0) Then
                Throw New ArgumentNullException
            End If
        Catch
            MessageBox.Show("The Left coordinate edit box must contain a numeric value in range 0..9999!", "Barcode Sample", MessageBoxButtons.OK)
            EDTLeft.Focus()
            Exit Sub
        End Try

        Try
            Me.rRight = Convert.ToInt32(EDTRight.Text, 10)
            If (Me.rRight < 0) Then
                Throw New ArgumentNullException
            End If
        Catch
            MessageBox.Show("The Right coordinate edit box must contain a numeric value in range 0..9999!", "Barcode Sample", MessageBoxButtons.OK)
            EDTRight.Focus()
            Exit Sub
        End Try
        Try
            Me.rTop = Convert.ToInt32(EDTTop.Text, 10)
            If (Me.rTop < 0) Then
                Throw New ArgumentNullException
            End If
        Catch
            MessageBox.Show("The Top coordinate edit box must contain a numeric value in range 0..9999!", "Barcode Sample", MessageBoxButtons.OK)
            EDTTop.Focus()
            Exit Sub
        End Try

        Try
            Me.rBottom = Convert.ToInt32(EDTBottom.Text, 10)
            If (Me.rBottom < 0) Then
                Throw New ArgumentNullException
            End If
        Catch
            MessageBox.Show("The Bottom coordinate edit box must contain a numeric value in range 0..9999!", "Barcode Sample", MessageBoxButtons.OK)
            EDTBottom.Focus()
            Exit Sub
        End Try

        ' If a region is specified, make sure the left and top are < than the right and bottom respectively
        If (((Me.rLeft <> 0) Or (Me.rRight <> 0)) Or ((Me.rBottom <> 0) Or (Me.rTop <> 0))) Then
            If (Me.rLeft >= Me.rRight) Then
                MessageBox.Show("Left coordinate must be less than right coordinate.", "Barcode Sample", MessageBoxButtons.OK)
                EDTLeft.Focus()
                Exit Sub
            End If

            If (Me.rTop >= Me.rBottom) Then
                MessageBox.Show("Top coordinate must be less than Bottom coordinate.", "Barcode Sample", MessageBoxButtons.OK)
                EDTTop.Focus()
                Exit Sub
            End If
        End If

        'Validate Dilation Matrix size
        Try
            ' Convert.ToInt16 throws OverflowException outside -32768..32767, and the Catch
            ' handles that too. The 0..99 upper bound in the message is not checked in code.
            Me.DilationSize = Convert.ToInt16(EDTMatrixSize.Text, 10)
            If Me.DilationSize < 0 Then
                Throw New ArgumentNullException
            End If
        Catch
            MessageBox.Show("Please enter only numeric value in range (0..99) to the Matrix Size Edit Box.", "Barcode Sample", MessageBoxButtons.OK)
            EDTMatrixSize.Focus()
            Exit Sub
        End Try

        'Validate the Minimal bar number
        Try
            Me.MinBarNum = Convert.ToInt16(EDTBarNumber.Text, 10)
            ' Zero is rejected here, so at least one bar is always required.
            If Me.MinBarNum < 1 Then
                Throw New ArgumentNullException
            End If
        Catch
            MessageBox.Show("Please enter only numeric value in range (1..99) to the Bar Number Edit Box.", "Barcode Sample", MessageBoxButtons.OK)
            EDTBarNumber.Focus()
            Exit Sub
        End Try

        'Validate the Enlargement percent
        Try
            Me.EnlargePercent = Convert.ToInt16(EDTEnlargePercent.Text, 10)
            If Me.EnlargePercent < 0 Then
                Throw New ArgumentNullException
            End If
        Catch
            MessageBox.Show("Please enter only numeric value in range (0..99) to the Enlarge Percent Edit Box.", "Barcode Sample", MessageBoxButtons.OK)
            EDTEnlargePercent.Focus()
            Exit Sub
        End Try


        'Validate the Minimal Side Ratio
        Try
            ' The text is parsed as an Int16 and widened to Double, so fractional input such as
            ' 12.5 fails parsing and shows the message. Values below 10 are rejected.
            Me.MinSideRatio = Convert.ToInt16(EDTSideRatio.Text, 10)
            If Me.MinSideRatio < 10 Then
                Throw New ArgumentNullException
            End If
        Catch
            MessageBox.Show("Please enter only numeric value in range (10..99) to the Side Ratio Edit Box.", "Barcode Sample", MessageBoxButtons.OK)
            EDTSideRatio.Focus()
            Exit Sub
        End Try


        'Validate the Maximal distance Ratio
        Try
            ' This follows the same rule as the side ratio: an integer of at least 10, stored as a
            ' Double.
            Me.MaxDistanceRatio = Convert.ToInt16(EDTDistanceratio.Text, 10)
            If Me.MaxDistanceRatio < 10 Then
                Throw New ArgumentNullException
            End If
        Catch
            MessageBox.Show("Please enter only numeric value in range (10..99) to the Distance Ratio Edit Box.", "Barcode Sample", MessageBoxButtons.OK)
            EDTDistanceratio.Focus()
            Exit Sub
        End Try

        'Validate the Maximal Angle difference
        Try
            ' Zero is allowed. Only negative or unparsable input is rejected.
            Me.MaxAngleDiff = Convert.ToInt16(EDTAngleDiff.Text, 10)
            If Me.MaxAngleDiff < 0 Then
                Throw New ArgumentNullException
            End If
        Catch
            MessageBox.Show("Please enter only numeric value in range (0..99) to the Angle Difference Edit Box.", "Barcode Sample", MessageBoxButtons.OK)
            EDTAngleDiff.Focus()
            Exit Sub
        End Try

        ' This is reached only after every check above has passed. Setting DialogResult before
        ' Close lets the caller see OK when the dialog returns.
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
