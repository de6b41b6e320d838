' Dialog shell that only builds its designer-defined controls on construction.
Partial Public Class FormAbout

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
