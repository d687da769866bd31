' Derives patient details from the country setting in OpusLang and from GhostBooking rows. Sex
' comes from one digit of a short number string, and personal numbers come from the matching
' country module. Both booking checks query type 1 rows for one actor over the shared AdoCon
' connection.
Imports OPUS.Original
Namespace Global.OPUS.Original
Module PASIENT


	Public Function SettKjønn(ByVal PNr As String) As String
		Dim tmpKjønn As String

		tmpKjønn = ""
		Select Case OpusLang
			Case RallavikLangType.SE
				' Swedish input must be exactly 4 characters and other languages 5; any other
				' length returns an empty string.
				If Len(PNr) = 4 Then
					' The third character decides: even gives "K" and odd gives "M". For "12345"
					' the digit is 3, and 1.5 differs from 1, so the result is "M". A non-digit
					' reads as 0 and counts as even.
					If Val(Mid(PNr, 3, 1)) / 2 = Int(Val(Mid(PNr, 3, 1)) / 2) Then
						tmpKjønn = "K"
					Else
						tmpKjønn = "M"
					End If
				End If
			Case Else
				If Len(PNr) = 5 Then
					If Val(Mid(PNr, 3, 1)) / 2 = Int(Val(Mid(PNr, 3, 1)) / 2) Then
						tmpKjønn = "K"
					Else
						tmpKjønn = "M"
					End If
				End If
				'Hvis ikke kvinne = Mann

		End Select
		SettKjønn = tmpKjønn
	End Function

	Function CreatePersonalNumber(ByVal DateOfBirth As Date, _
  ByVal ControlNumber As Object, _
 Optional ByVal useCentury As Boolean = True, _
 Optional ByVal useHyphen As Boolean = True) As String
		Dim tmp As String

		' Only the Swedish builder receives the century and hyphen options; an unrecognised
		' language yields an empty string.
		Select Case OpusLang
			Case RallavikLangType.NO
				tmp = Norsk.CreateNOFnr(DateOfBirth, ControlNumber)
			Case RallavikLangType.SE
				tmp = Svensk.SkapaPnr(DateOfBirth, ControlNumber, useCentury, useHyphen)
			Case RallavikLangType.DK
				tmp = modDansk.DKCreateCPR(DateOfBirth, ControlNumber)
			Case RallavikLangType.FI
				tmp = modFinsk.CreateFinnishSSN(DateOfBirth, ControlNumber)
			Case RallavikLangType.IS
				tmp = modIslandsk.CreateIcelandicSSN(DateOfBirth, ControlNumber)
			Case Else
				tmp = ""
		End Select

		Return tmp
	End Function

  Public Function PatOnWaitingList(ByVal lngPid As Integer) As Boolean

    ' Errors are skipped, so a failed query leaves the result False instead of raising.
    On Error Resume Next

    Dim strSQL As String
    Dim GhostBookingRec As New ADODB.Recordset

    strSQL = "SELECT GhostBookingID " & _
              "FROM GhostBooking " & _
              "WHERE " & _
              "GhostType = 1 " & _
              "AND Actor_ID = " & lngPid

    GhostBookingRec.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

    PatOnWaitingList = (GhostBookingRec.EOF = False)

    GhostBookingRec.Close()
    GhostBookingRec = Nothing

  End Function

  Public Function PatShortNotice(ByVal lngPid As Integer) As Boolean

    On Error Resume Next

    Dim strSQL As String
    Dim GhostBookingRec As New ADODB.Recordset

    strSQL = "SELECT GhostBookingID " & _
              "FROM GhostBooking " & _
              "WHERE NOT ShortNotice IS NULL " & _
              "AND NOT ShortNotice = 0 " & _
              "AND GhostType = 1 " & _
              "AND Actor_ID = " & lngPid

    GhostBookingRec.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

    PatShortNotice = (GhostBookingRec.EOF = False)

    GhostBookingRec.Close()
    GhostBookingRec = Nothing

  End Function
End Module
End Namespace
