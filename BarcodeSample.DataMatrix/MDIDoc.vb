Option Strict Off
Option Explicit On 
Public Class MDIDoc
	
	Public CurrentView As MDIView
	
	Public mainWin As Form1
	
	Public docID As Integer
	
	'Document state. If document anything was changed - TRUE.
	Public m_bDirty As Boolean
	
	Public m_szFileName As String
	'Current file name
	
	Public m_iImageFormat As Integer
	
	''' <summary>
	''' Creates and shows the child frame, then gives the DIB handle to its display control. The
	''' file name, format and docID keep their default values.
	''' </summary>
	Public Sub New(ByVal hDib As Integer, ByVal mainWin As Form1, ByVal szCaption As String)
		'Initialize the document state
		m_bDirty = False
		
		'Create a new frame window
		Dim pFrame As New MDIView(mainWin, Me)
		
		'Set the current view to the default that comes with the frame
		CurrentView = pFrame
		
		'Set the frame caption
		pFrame.Text = szCaption
		
		'Show the frame
		pFrame.Show()
		
		'Attach the DIB and show it in the view
		pFrame.BiDisp.hDib = hDib
		
		Me.mainWin = mainWin
	End Sub
End Class
