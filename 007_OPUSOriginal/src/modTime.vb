' Calendar helpers for day counts, weekday names, week numbers and appointment text, all computed
' from a Date with Monday counted as weekday 1. The weekday-name functions look up their text in
' the resource table by weekday. WeekNumber finds the day of the year with the private Days
' helper. When a date falls before week 1, WeekNumber calls itself for December 31 of the previous
' year. FormatAppointmentDate picks its layout from the current user's language code.
Option Strict Off
Option Explicit On


Module TIME
	''' <summary>
	''' Returns the day count for month 1–12, with February always 28 whatever the year. Any other
	''' month value leaves the default 0.
	''' </summary>
	Function DgrIMnd(ByRef Mnd As Short) As Short
		
		If Mnd = 1 Then
			DgrIMnd = 31
		ElseIf Mnd = 2 Then 
			DgrIMnd = 28
		ElseIf Mnd = 3 Then 
			DgrIMnd = 31
		ElseIf Mnd = 4 Then 
			DgrIMnd = 30
		ElseIf Mnd = 5 Then 
			DgrIMnd = 31
		ElseIf Mnd = 6 Then 
			DgrIMnd = 30
		ElseIf Mnd = 7 Then 
			DgrIMnd = 31
		ElseIf Mnd = 8 Then 
			DgrIMnd = 31
		ElseIf Mnd = 9 Then 
			DgrIMnd = 30
		ElseIf Mnd = 10 Then 
			DgrIMnd = 31
		ElseIf Mnd = 11 Then 
			DgrIMnd = 30
		ElseIf Mnd = 12 Then 
			DgrIMnd = 31
		End If
	End Function
	
	''' <summary>
	''' A Monday comes back unchanged; any other date moves back by its Monday-based weekday number,
	''' so a Wednesday (3) moves back three days.
	''' </summary>
	Function ManDato(ByRef Dato As Date) As Date
		If Weekday(Dato, vbMonday) = 1 Then
			ManDato = Dato
		ElseIf Weekday(Dato, vbMonday) = 2 Then 
			ManDato = DateAdd(Microsoft.VisualBasic.DateInterval.Day, -2, Dato)
		ElseIf Weekday(Dato, vbMonday) = 3 Then 
			ManDato = DateAdd(Microsoft.VisualBasic.DateInterval.Day, -3, Dato)
		ElseIf Weekday(Dato, vbMonday) = 4 Then 
			ManDato = DateAdd(Microsoft.VisualBasic.DateInterval.Day, -4, Dato)
		ElseIf Weekday(Dato, vbMonday) = 5 Then 
			ManDato = DateAdd(Microsoft.VisualBasic.DateInterval.Day, -5, Dato)
		ElseIf Weekday(Dato, vbMonday) = 6 Then 
			ManDato = DateAdd(Microsoft.VisualBasic.DateInterval.Day, -6, Dato)
		ElseIf Weekday(Dato, vbMonday) = 7 Then 
			ManDato = DateAdd(Microsoft.VisualBasic.DateInterval.Day, -7, Dato)
		End If
	End Function
	
	''' <summary>
	''' Resource ids 281–287 hold the short names for Monday through Sunday.
	''' </summary>
	Function Ukedag3BokstNorsk(ByRef Dato As Date) As String
		If Weekday(Dato, vbMonday) = 1 Then
			Ukedag3BokstNorsk = LoadResString(281)
		ElseIf Weekday(Dato, vbMonday) = 2 Then 
			Ukedag3BokstNorsk = LoadResString(282)
		ElseIf Weekday(Dato, vbMonday) = 3 Then 
			Ukedag3BokstNorsk = LoadResString(283)
		ElseIf Weekday(Dato, vbMonday) = 4 Then 
			Ukedag3BokstNorsk = LoadResString(284)
		ElseIf Weekday(Dato, vbMonday) = 5 Then 
			Ukedag3BokstNorsk = LoadResString(285)
		ElseIf Weekday(Dato, vbMonday) = 6 Then 
			Ukedag3BokstNorsk = LoadResString(286)
		ElseIf Weekday(Dato, vbMonday) = 7 Then 
			Ukedag3BokstNorsk = LoadResString(287)
		Else
			Ukedag3BokstNorsk = ""
		End If
	End Function
	
	
	''' <summary>
	''' Resource ids 288–294 hold the full names for Monday through Sunday.
	''' </summary>
	Function UkedagNorsk(ByRef Dato As Date) As String
		If Weekday(Dato, vbMonday) = 1 Then
			UkedagNorsk = LoadResString(288)
		ElseIf Weekday(Dato, vbMonday) = 2 Then 
			UkedagNorsk = LoadResString(289)
		ElseIf Weekday(Dato, vbMonday) = 3 Then 
			UkedagNorsk = LoadResString(290)
		ElseIf Weekday(Dato, vbMonday) = 4 Then 
			UkedagNorsk = LoadResString(291)
		ElseIf Weekday(Dato, vbMonday) = 5 Then 
			UkedagNorsk = LoadResString(292)
		ElseIf Weekday(Dato, vbMonday) = 6 Then 
			UkedagNorsk = LoadResString(293)
		ElseIf Weekday(Dato, vbMonday) = 7 Then 
			UkedagNorsk = LoadResString(294)
		Else
			UkedagNorsk = ""
		End If
	End Function
	
	Function WeekNumber(ByRef InDate As Date) As Short
		
		Dim FirstSunday, Day1, Day2, LastSunday As Short
		Dim Wkej As Short
		Dim F As Short
		
		Dim Weeknumb As Short
		Dim JanFirstWk, DecLastWk As Boolean
		
		Day1 = Days(InDate)
		' Subtracting 1 makes Sunday 0 and Thursday 4.
		FirstSunday = Weekday(DateSerial(Year(InDate), 1, 1), vbSunday) - 1
		LastSunday = Weekday(DateSerial(Year(InDate), 12, 31), vbSunday) - 1
		
		' Day2 is the day of the year of the first Sunday after January 1, so the week that holds
		' January 1 has Day2 days of that year.
		Day2 = 7 - (FirstSunday - 1)
		F = 7 - (LastSunday - 1)
		
		' A year that starts or ends on a Thursday gets a week 53.
		If FirstSunday = 4 Or LastSunday = 4 Then
			JanFirstWk = True
		Else
			JanFirstWk = False
		End If
		
		' Storing the quotient in a Short rounds it. If January 1 is a Monday, Day2 is 7, and
		' January 15 gives (15-7-4)/7 ≈ 0.57, which rounds to 1 and becomes week 3 below.
		Wkej = (((Day1 - Day2) - 4) / 7)
		
		' A first week with four or more days in January counts as week 1.
		If Day2 >= 4 Then
			Weeknumb = Fix(Wkej) + 2
		Else
			Weeknumb = Fix(Wkej) + 1
		End If
		
		If Weeknumb > 52 And Not JanFirstWk Then Weeknumb = 1
		
		If Weeknumb = 0 Then
			WeekNumber = WeekNumber(DateSerial(Year(InDate) - 1, 12, 31))
		Else
			WeekNumber = Weeknumb
		End If
		
	End Function
	
	Private Function Days(ByRef DayNo As Date) As Short
		' Day 0 of January is December 31 of the year before, so January 1 gives 1.
		Days = DayNo.ToOADate - DateSerial(Year(DayNo), 1, 0).ToOADate
	End Function
End Module

Module TIMEBOK
	Function FormatAppointmentDate(ByVal dtmDate As Date) As String
		On Error Resume Next
		Dim s As String
		Dim t As String
		
		' For "NO1", the first letter is made upper case and no dot follows the day. Other codes
		' put a dot after the day.
		Select Case objUser.vspraakKode
			Case "NO1"
				t = Format(dtmDate, "dddd dd MMMM yyyy") & "     " & LoadResString(773222) & ": " & Format(dtmDate, "HH:mm")
				s = UCase(Left(t, 1)) & Mid(t, 2, Len(t) - 1)
			Case Else
				s = Format(dtmDate, "dddd dd. MMMM yyyy") & "     " & LoadResString(773222) & ": " & Format(dtmDate, "HH:mm")
		End Select
		
		FormatAppointmentDate = s
	End Function
End Module
