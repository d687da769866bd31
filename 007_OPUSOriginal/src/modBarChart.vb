' Turns a pressed key into the value to store in a chart cell. Digits become the numbers 0 to 9,
' and the letters A, B and C become 10, 11 and 12. Space and Delete give the strings "1" or " ".
Imports VB = Microsoft.VisualBasic
Friend Module modBarChart
	
	Public Function GetOutPutValueFromInput(ByRef varKeyCode As Object, Optional ByRef strCurrentValue As String = "", Optional ByVal varShift As Object = -1) As Object
		'*******************************************************************************************************************************************************************************
		On Error Resume Next
		
		' Select depending on keycode, keyshift and current value
		
		Select Case varKeyCode
			' Space toggles the cell: a current value of "1" gives " ", and anything else gives
			' "1".
			Case System.Windows.Forms.Keys.Space ' space
				If strCurrentValue = "1" Then GetOutPutValueFromInput = " " Else GetOutPutValueFromInput = "1"
			Case System.Windows.Forms.Keys.Delete ' del
				GetOutPutValueFromInput = " "
			Case System.Windows.Forms.Keys.B ' B
				' When varShift is 1, B yields the string "1" instead of the number 11.
				If varShift = 1 Then GetOutPutValueFromInput = "1" Else GetOutPutValueFromInput = 11
			Case System.Windows.Forms.Keys.A ' A
				GetOutPutValueFromInput = 10
			Case System.Windows.Forms.Keys.C ' C
				GetOutPutValueFromInput = 12
			' Keys.D0 is 48 and Keys.NumPad0 is 96, so Keys.D7 (55) gives 7. A key not listed here
			' leaves the result as Nothing.
			Case System.Windows.Forms.Keys.D0 To System.Windows.Forms.Keys.D9
				' num 0-9
				GetOutPutValueFromInput = varKeyCode - 48
			Case System.Windows.Forms.Keys.NumPad0 To System.Windows.Forms.Keys.NumPad9
				' numpad 0-9
				GetOutPutValueFromInput = varKeyCode - 96
		End Select
		
	End Function
	
End Module
