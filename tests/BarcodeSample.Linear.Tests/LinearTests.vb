Imports System.Collections.Generic
Imports System.Windows.Forms
Imports Xunit

''' <summary>Writing and straight reading of linear barcodes in program 027.</summary>
Public Class LinearTests
    Inherits ProgramTest

    Private Shared ReadOnly readMenus() As String = {"Codabar", "Code11", "Code128", "Code39", "EAN8", "EAN13", "Industrial", "Interleaved", "Matrix", "Plessey", "UPCA", "UPCE"}

    Private Shared Function Writing(ByVal standard As Integer, Optional ByVal text As String = Nothing) As Action(Of Form)
        Return Sub(f)
                   Ui.Wait(400)   ' the dialog draws its preview 200 ms after it opens
                   Ui.Field(Of ComboBox)(f, "IDC_COMBO_CODING").SelectedIndex = standard
                   If text IsNot Nothing Then Ui.Type(f, "EDTString", text)
                   Ui.CallMethod(f, "EDTString_Leave", Nothing, EventArgs.Empty)
                   Ui.Click(f, "OK")
               End Sub
    End Function

    <Fact>
    Public Sub EachStandardIsWrittenAndReadBackStraight()
        For standard As Integer = 0 To 11
            Dim view = NewImage(1300, 600, 2, 0)
            Dim sample As String = Nothing
            Ui.Run(Sub() Ui.Toolbar(main, "ToolBar", "BarBtnBarWrite"), Sub(f)
                                                                                Writing(standard)(f)
                                                                                sample = Ui.Field(Of TextBox)(f, "EDTString").Text
                                                                            End Sub)
            Assert.True(view.GetDocument().m_bDirty, readMenus(standard))
            Dim shown As List(Of String) = Ui.Run(Sub() Ui.Menu(main, "MenuBRHV" & readMenus(standard)), Ui.Press("OK"), Ui.Press("OK"))
            Assert.Contains("Decoded barcode value : ", shown(0))
            Assert.Contains(sample.Substring(1, 5), shown(0))
        Next
    End Sub

    <Fact>
    Public Sub AutomaticReadingNamesTheStandard()
        NewImage(1300, 600, 0, 0)
        Ui.Run(Sub() Ui.Toolbar(main, "ToolBar", "BarBtnBarWrite"), Writing(2, "Hello 128"))
        Dim shown As List(Of String) = Ui.Run(Sub() Ui.Toolbar(main, "ToolBar", "BarBtnAutoReadHorVer"), Ui.Press("OK"), Ui.Press("OK"))
        Assert.Contains("Code 128", shown(0))
        Assert.Contains("Hello 128", shown(0))
    End Sub
End Class
