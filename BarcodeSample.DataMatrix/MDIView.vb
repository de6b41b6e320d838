''' <summary>
''' An MDI child window that shows a document's image in the BiDisp control and keeps that control
''' sized to its client area. The constructor attaches the window to the parent Form1 and stores the
''' MDIDoc, which other code reads through GetDocument. When closing, a dirty document makes the
''' window ask the user first. If the close goes ahead, the image handle is dropped and zeroed, and
''' the parent's items are switched off when the last child closes.
''' </summary>
Public Class MDIView
    Inherits System.Windows.Forms.Form

    Dim myDoc As MDIDoc

    Dim myParent As Form1
    Public Sub New(ByVal parent As Form1, ByVal doc As MDIDoc)
        MyBase.New()

        '
        ' Required for Windows Form Designer support
        '
        InitializeComponent()

        '
        ' Add any constructor code after InitializeComponent call
        '
        Me.MdiParent = parent
        myDoc = doc
        myParent = parent
    End Sub

    Private Sub MDIView_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Runs on every resize so the display always fills the whole client area.
        With Me.ClientRectangle
            BiDisp.Height = .Height
            BiDisp.Width = .Width
        End With
    End Sub

    Private Sub MDIView_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim response As Integer
        If myDoc.m_bDirty Then
            response = MessageBox.Show("The image has changed." + ControlChars.CrLf + _
         "Do you want to exit without saving?", "Barcode Sample", MessageBoxButtons.YesNo)
            ' Answering No cancels the close and leaves the image and handle untouched; Yes
            ' discards the changes.
            If response = DialogResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        e.Cancel = False
        BiDisp.DropDIB(BiDisp.hDib)
        ' Zeroing the handle here means the drop in MDIView_Closed receives 0 rather than the
        ' already released handle.
        BiDisp.hDib = 0
    End Sub


    ' Returns the document associated with this child frame
    Public Function GetDocument() As MDIDoc
        Return myDoc
    End Function

    Private Sub MDIView_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        BiDisp.DropDIB(BiDisp.hDib)
        ' A count of 1 is taken to mean this is the only child left, so the parent's
        ' document-dependent items are disabled.
        If MdiParent.MdiChildren.Length = 1 Then
            myParent.SetItems(False)
        End If
    End Sub


    Private Sub MDIView_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseClick
        Dim dummy As Integer = 1
    End Sub

    Private Sub BiDisp_MouseDownEvent(ByVal sender As System.Object, ByVal e As AxBIDISPLib._DBIDispEvents_MouseDownEvent) Handles BiDisp.MouseDownEvent
        ' A mouse-down on the image makes this window the active child.
        Me.Activate()
    End Sub
End Class
