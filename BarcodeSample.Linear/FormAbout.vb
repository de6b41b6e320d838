''' <summary>
''' Static About box; all its content comes from InitializeComponent.
''' </summary>
Public Class FormAbout
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

End Class
