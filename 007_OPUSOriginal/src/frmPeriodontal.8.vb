Imports Opus
Imports OPUS.Main
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmPeriodontal
	Inherits System.Windows.Forms.Form
	
    'bKeepDeactivated gives Focus to The Main Window when user goes from frmTeeth to other windows
	
	

	
	''' <summary>
	''' The speech box gets focus before the graph whenever it is visible.
	''' </summary>
	Private Sub ParodSetFocus()
		
		If txtSpeech.Visible Then
			txtSpeech.Focus()
		Else
			If ParodGraph1.Visible Then
				ParodGraph1.Focus()
			End If
		End If
		
	End Sub
	
	''' <summary>
	''' Only acts while frmTeeth is shown and bKeepDeactivated is False.
	''' </summary>
	Private Sub SetFormOnTopStatus(ByRef bActivate As Boolean)
		
		If bFrmTeeth = True And bKeepDeactivated = False Then
			If bActivate = True Then
				FormOnTop((frmTeeth.Handle.ToInt32), True)
			Else
				FormOnTop((frmTeeth.Handle.ToInt32), False)
			End If
		End If
		
	End Sub
	
	Private Sub ShowMessage(ByRef oErr As ErrObject, ByRef strMsg As String)
		' Takes frmTeeth off top for the time the message box is open, then puts it back on top.
		SetFormOnTopStatus(False)
        MsgBox(Err.Number & " " & Err.Description & " frmPeriodontal: " & strMsg)
		SetFormOnTopStatus(True)
	End Sub
	

End Class
