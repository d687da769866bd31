Option Strict Off
Option Explicit On

Imports OPUS.Original
Imports VB = Microsoft.VisualBasic

Namespace Global.OPUS.Original
Partial Friend Class frmPeriodontal
  Inherits System.Windows.Forms.Form

	Private Enum EnumSurface
		opDB = 1
		opB = 2
		opMB = 3
		opDL = 4
		opL = 5
		opML = 6
		opD = 7
		opM = 8
	End Enum
	Public Enum EnumExamine
		opExPocket = 1
		opExPlaque = 2
		opExBleeding = 3
		opExRet = 4
		opExInv = 5
		opExAdvInv = 6
		opExMob = 7
		opExPLI = 8
		opExGI = 9
		opExStatus = 10
		opExToothName = 11
		opExSuppuration = 12
		opExSubCalculus = 13
		opExSupraCalculus = 14
	End Enum










	Private Sub TabStrip2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabStrip2.SelectedIndexChanged
		' Every error in this handler is silently skipped.
		On Error Resume Next

		'--------------------------------------------------
		'Purpose: Let user choose at which row he wants to
		'         replace text in perio tabstrip
		'Input  : None
		Select Case TabStrip2.SelectedIndex
			' The first two tabs hide the text button.
			Case 0, 1
				cmdGetText.Visible = False
			Case Else
				cmdGetText.Visible = True
				cmdGetText.BringToFront()
		End Select

		SetText()

    ' Focus goes to the text box only when it is visible and editable.
    If CType(rtb.Visible, Boolean) And Not rtb.ReadOnly Then
			rtb.Focus()
		End If

	End Sub


	Private Sub txtSpeech_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpeech.Leave
		txtSpeech.Text = ""
	End Sub

	Private Sub PreviewKeyDownParod(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles ParodGraph1.PreviewKeyDown
		Dim KeyCode As Keys = e.KeyCode
		Select Case KeyCode
			Case System.Windows.Forms.Keys.Tab
				' Tab is marked as an input key so the graph receives it instead of focus moving
				' to the next control.
				e.IsInputKey = True
		End Select
	End Sub

	Private Sub TabStrip1_Deselected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles TabStrip1.Deselected
		' Deselected fires before the new page's Selecting and Selected events, so PreviousTab
		' holds the page being left.
		PreviousTab = e.TabPage
	End Sub
End Class
End Namespace
