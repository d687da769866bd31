' Left out: module TIMEBOK moved unchanged out of modTime.vb (s7-E); nothing calls FormatAppointmentDate, and objUser (the
' user with its language code) stands nowhere.
Option Strict Off
Option Explicit On
' Re-checked s9-norsk: BC30451 'objUser' is not declared; still nothing calls FormatAppointmentDate.

Module TIMEBOK
	Function FormatAppointmentDate(ByVal dtmDate As Date) As String
		On Error Resume Next
		Dim s As String
		Dim t As String
		
		Select Case objUser.vspraakKode
			Case "NO1"
				t = Format(dtmDate, "dddd dd mmmm yyyy") & "     " & LoadResString(773222) & ": " & Format(dtmDate, "hh:mm")
				' Upper-cases only the first character and keeps the rest unchanged.
				s = UCase(Left(t, 1)) & Mid(t, 2, Len(t) - 1)
			Case Else
				s = Format(dtmDate, "dddd dd. mmmm yyyy") & "     " & LoadResString(773222) & ": " & Format(dtmDate, "hh:mm")
		End Select
		
		FormatAppointmentDate = s
	End Function
End Module
