Imports System.ComponentModel
Imports System.Windows.Forms

''' <summary>
''' Summary description for FormAbout.
''' </summary>
Public Class FormAbout

	''' <summary>
	''' The close button's DialogResult of Cancel ends ShowDialog without a click handler.
	''' </summary>
	Public Sub New()
		InitializeComponent()
	End Sub

End Class
