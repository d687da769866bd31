' Puts a window, given by its handle, into or out of the topmost z-order band through the Win32
' SetWindowPos call. The flag combination keeps the window's current position and size, shows it,
' and does not activate it.
Imports VB = Microsoft.VisualBasic
Module modAlwaysOnTop
	
	' Win 32
	Public Declare Function SetWindowPos Lib "user32" (ByVal hwnd As Integer, ByVal hWndInsertAfter As Integer, ByVal x As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
	
	Public Const LORBEVEL_NOMOVE As Short = 2
	Public Const LORBEVEL_NOSIZE As Short = 1
	Public Const LORBEVEL_SHOWWINDOW As Short = &H40 ' Make visible
	Public Const LORBEVEL_NOACTIVATE As Short = &H10
	Public Const HWND_TOPMOST As Short = -1
	Public Const HWND_NOTOPMOST As Short = -2
	
	Public Sub FormOnTop(ByRef Handle As Integer, ByRef OnTop As Boolean)
		
		Dim Flags, HwndPos As Integer
		
		Flags = LORBEVEL_NOSIZE Or LORBEVEL_NOMOVE Or LORBEVEL_SHOWWINDOW Or LORBEVEL_NOACTIVATE
		
		' True selects HWND_TOPMOST and False selects HWND_NOTOPMOST.
		Select Case OnTop
			Case True
				HwndPos = HWND_TOPMOST
			Case False
				HwndPos = HWND_NOTOPMOST
		End Select
		SetWindowPos((Handle) , HwndPos, 0, 0, 0, 0, Flags)
		
	End Sub
	
End Module
