' Translates tooth names in the journal into numeric tooth codes and between permanent and primary
' forms, picking the notation from objWkr.ToothSystem. When that setting is 1, names are
' quadrant-marked strings such as "3+" or "-05", looked up in fixed tables; any other setting
' treats names as numeric codes. GetToothNr yields a code, while ConvertToPrimTooth and
' ConvertToPermTooth undo each other for positions 1 to 5.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports OPUS.UI.Main
Imports log4net
Imports OPUS.GalbemexLink
Imports OPUS.Helfo
Imports OPUS.Helfo.HelfoDefineConstants
Imports OPUS.Kassa
Imports OPUS.Rome.Service
Imports Rallavik.ERecept
Imports System.Data.SqlTypes

Partial Public Module JOURNAL1
	''' <summary>
	''' Returns the two-digit code for a tooth name; a name that matches nothing leaves the Short
	''' default of 0.
	''' </summary>
	Function GetToothNr(ByVal strToothName As String) As Short
		Dim iToothSystem As Short

		Select Case objWkr.ToothSystem '=DENTAL / 1=ISO
			Case 1 'ISO

				' The trimmed length picks the table: two characters for permanent teeth, three
				' for primary teeth, whose names carry a leading zero; other lengths fall through
				' and return 0.
				Select Case Len(Trim(strToothName))
					Case 2
						'Voksne
						Select Case strToothName
							' The digit sets the second place and the side of the sign sets the
							' first: "3+" gives 13, "+3" gives 23, "-3" gives 33 and "3-" gives
							' 43.
							Case "1+" : GetToothNr = 11
							Case "2+" : GetToothNr = 12
							Case "3+" : GetToothNr = 13
							Case "4+" : GetToothNr = 14
							Case "5+" : GetToothNr = 15
							Case "6+" : GetToothNr = 16
							Case "7+" : GetToothNr = 17
							Case "8+" : GetToothNr = 18

							Case "+1" : GetToothNr = 21
							Case "+2" : GetToothNr = 22
							Case "+3" : GetToothNr = 23
							Case "+4" : GetToothNr = 24
							Case "+5" : GetToothNr = 25
							Case "+6" : GetToothNr = 26
							Case "+7" : GetToothNr = 27
							Case "+8" : GetToothNr = 28

							Case "-1" : GetToothNr = 31
							Case "-2" : GetToothNr = 32
							Case "-3" : GetToothNr = 33
							Case "-4" : GetToothNr = 34
							Case "-5" : GetToothNr = 35
							Case "-6" : GetToothNr = 36
							Case "-7" : GetToothNr = 37
							Case "-8" : GetToothNr = 38

							Case "1-" : GetToothNr = 41
							Case "2-" : GetToothNr = 42
							Case "3-" : GetToothNr = 43
							Case "4-" : GetToothNr = 44
							Case "5-" : GetToothNr = 45
							Case "6-" : GetToothNr = 46
							Case "7-" : GetToothNr = 47
							Case "8-" : GetToothNr = 48
						End Select
					Case 3
						'Barn
						Select Case strToothName
							' Primary quadrants run 5 to 8 in the same order, so "+02" gives 62.
							Case "01+" : GetToothNr = 51
							Case "02+" : GetToothNr = 52
							Case "03+" : GetToothNr = 53
							Case "04+" : GetToothNr = 54
							Case "05+" : GetToothNr = 55

							Case "+01" : GetToothNr = 61
							Case "+02" : GetToothNr = 62
							Case "+03" : GetToothNr = 63
							Case "+04" : GetToothNr = 64
							Case "+05" : GetToothNr = 65

							Case "-01" : GetToothNr = 71
							Case "-02" : GetToothNr = 72
							Case "-03" : GetToothNr = 73
							Case "-04" : GetToothNr = 74
							Case "-05" : GetToothNr = 75

							Case "01-" : GetToothNr = 81
							Case "02-" : GetToothNr = 82
							Case "03-" : GetToothNr = 83
							Case "04-" : GetToothNr = 84
							Case "05-" : GetToothNr = 85
						End Select
				End Select
			Case Else
				' Numeric names pass straight through, so "36" gives 36; a number too large for
				' Short raises an error that is caught, leaving 0.
				Try
					If IsNumeric(strToothName) Then
						GetToothNr = CShort(strToothName)
					End If
				Catch ex As Exception

				End Try
		End Select

	End Function

	''' <summary>
	''' Maps a permanent tooth name to the primary tooth in the same place. In system 1 only
	''' positions 1 to 5 have a primary form, so "6+" returns an empty string.
	''' </summary>
	Function ConvertToPrimTooth(ByVal strToothName As String) As String

		Dim iToothSystem As Short

		iToothSystem = objWkr.ToothSystem

		Select Case iToothSystem

			Case 1 'ISO

				Select Case strToothName

					Case "1+" : ConvertToPrimTooth = "01+"
					Case "2+" : ConvertToPrimTooth = "02+"
					Case "3+" : ConvertToPrimTooth = "03+"
					Case "4+" : ConvertToPrimTooth = "04+"
					Case "5+" : ConvertToPrimTooth = "05+"

					Case "+1" : ConvertToPrimTooth = "+01"
					Case "+2" : ConvertToPrimTooth = "+02"
					Case "+3" : ConvertToPrimTooth = "+03"
					Case "+4" : ConvertToPrimTooth = "+04"
					Case "+5" : ConvertToPrimTooth = "+05"

					Case "-1" : ConvertToPrimTooth = "-01"
					Case "-2" : ConvertToPrimTooth = "-02"
					Case "-3" : ConvertToPrimTooth = "-03"
					Case "-4" : ConvertToPrimTooth = "-04"
					Case "-5" : ConvertToPrimTooth = "-05"

					Case "1-" : ConvertToPrimTooth = "01-"
					Case "2-" : ConvertToPrimTooth = "02-"
					Case "3-" : ConvertToPrimTooth = "03-"
					Case "4-" : ConvertToPrimTooth = "04-"
					Case "5-" : ConvertToPrimTooth = "05-"

					Case Else
						ConvertToPrimTooth = ""

				End Select

			Case Else
				' Adding 40 moves quadrants 1 to 4 to 5 to 8, e.g. "13" becomes "53". Unlike in
				' GetToothNr, a non-numeric name raises an error here, since nothing catches the
				' CShort conversion.
				ConvertToPrimTooth = CStr(CShort(strToothName) + 40)

		End Select

	End Function

	''' <summary>
	''' Reverses ConvertToPrimTooth: in system 1 it drops the leading zero, so "04-" gives "4-", and
	''' any name not in the table gives an empty string.
	''' </summary>
	Function ConvertToPermTooth(ByVal strToothName As String) As String

		Dim iToothSystem As Short

		iToothSystem = objWkr.ToothSystem

		Select Case iToothSystem

			Case 1 'ISO

				Select Case strToothName

					Case "01+" : ConvertToPermTooth = "1+"
					Case "02+" : ConvertToPermTooth = "2+"
					Case "03+" : ConvertToPermTooth = "3+"
					Case "04+" : ConvertToPermTooth = "4+"
					Case "05+" : ConvertToPermTooth = "5+"

					Case "+01" : ConvertToPermTooth = "+1"
					Case "+02" : ConvertToPermTooth = "+2"
					Case "+03" : ConvertToPermTooth = "+3"
					Case "+04" : ConvertToPermTooth = "+4"
					Case "+05" : ConvertToPermTooth = "+5"

					Case "-01" : ConvertToPermTooth = "-1"
					Case "-02" : ConvertToPermTooth = "-2"
					Case "-03" : ConvertToPermTooth = "-3"
					Case "-04" : ConvertToPermTooth = "-4"
					Case "-05" : ConvertToPermTooth = "-5"

					Case "01-" : ConvertToPermTooth = "1-"
					Case "02-" : ConvertToPermTooth = "2-"
					Case "03-" : ConvertToPermTooth = "3-"
					Case "04-" : ConvertToPermTooth = "4-"
					Case "05-" : ConvertToPermTooth = "5-"

					Case Else
						ConvertToPermTooth = ""
				End Select

			Case Else
				' Subtracting 40 maps "53" back to "13".
				ConvertToPermTooth = CStr(CShort(strToothName) - 40)
		End Select

	End Function

End Module
