' Checks the current patient's Journal rows before a treatment is closed, totals its deductible
' amounts, and builds and validates personal identity numbers. SlutBehOK and SkapaIngaendeHKFakt
' query Journal through the shared AdoCon connection, filtered by the globals pubCID, GLBPID and
' GlbPasBehStartLinjeId. Those globals must therefore be set for the current patient and treatment
' before either routine is called. gfnPnrkoll, SkapaPnr and SjekkBTandV work only on their
' arguments and the clock.
Imports ADODB
Imports Rallavik.BusinessLogic
Imports System.Data.SqlClient
Imports Components
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module Svensk
	
	
	''' <summary>
	''' Returns True when the query finds no row, since it only returns rows that are unbilled,
	''' unsigned or without TVRID. With TVRSlutR set, every row must have an sBID, be billed and fit
	''' the category chosen by iType. An unbilled row leaves iType unchanged, but a row outside the
	''' category sets iType to -1, so the caller can tell the two failures apart. iType values
	''' outside 0 to 5 skip the category test.
	''' </summary>
	Function SlutBehOK(ByVal TVRSlutR As Boolean, Optional ByRef iType As Short = 0) As Boolean
		Dim RsJournal As ADODB.Recordset
		Dim Sql As String
		RsJournal = New ADODB.Recordset
		
		' Rows with Fordeling 'B', Kode 2000 to 2300, the listed codes, or neither Hon nor RefHon
		' are never returned, so they cannot make the check fail.
		Sql = "SELECT sbid, Tekst, TVRID,signdato,Fakturert,TakstID,ForhojdErs,Fordeling" & " From Journal" & " WHERE (Fakturert = 0 or signdato is NULL or TVRID is NULL) AND InsuranceSystem <> 200807" & " And RID = " & pubCID & " and Skjult= 0" & " And PID=" & GLBPID & " AND fordeling <> 'B'" & " AND ID >= " & GlbPasBehStartLinjeId & " AND Status = 'U' AND Kode > 0 AND (Not (Kode between 2000 AND 2300))" & " AND not Kode IN (1400,1401,32001,2500,32003, 32010) AND (not Hon is NULL or not  RefHon is NULL)" & " AND (Not TakstID is NULL OR (Kode IN (" & 1400 & ", " & 1401 & ")))"
		
		RsJournal.Open(Sql, AdoCon)
		SlutBehOK = True
		If Not RsJournal.EOF Then
			If TVRSlutR = True Then
				While Not RsJournal.EOF
					If IsDBNull(RsJournal.Fields("sBID").Value) Or RsJournal.Fields("Fakturert").Value = False Then
						SlutBehOK = False
						RsJournal.Close()
						RsJournal = Nothing
						Exit Function
					Else
						
						Select Case iType
							Case 0
								' Category 0 accepts Fordeling N or P without ForhojdErs. TakstID
								' 97 or 98 fails every category except 4.
								If (RsJournal.Fields("Fordeling").Value <> "N" And RsJournal.Fields("Fordeling").Value <> "P") Or RsJournal.Fields("TakstID").Value = 97 Or RsJournal.Fields("TakstID").Value = 98 Or RsJournal.Fields("ForhojdErs").Value Then
									GoTo [Try]
								End If
							Case 1
								If RsJournal.Fields("Fordeling").Value <> "P" Or RsJournal.Fields("TakstID").Value = 97 Or RsJournal.Fields("TakstID").Value = 98 Then
									GoTo [Try]
								End If
							Case 2
								If (RsJournal.Fields("Fordeling").Value <> "F" And RsJournal.Fields("Fordeling").Value <> "P") Or RsJournal.Fields("TakstID").Value = 97 Or RsJournal.Fields("TakstID").Value = 98 Then
									GoTo [Try]
								End If
							Case 3
								' Category 3 matches category 0 but requires ForhojdErs instead of
								' forbidding it.
								If (RsJournal.Fields("Fordeling").Value <> "N" And RsJournal.Fields("Fordeling").Value <> "P") Or RsJournal.Fields("TakstID").Value = 97 Or RsJournal.Fields("TakstID").Value = 98 Or Not (RsJournal.Fields("ForhojdErs").Value) Then
									GoTo [Try]
								End If
							Case 4
								' Category 4 is the inverse test: a row passes if it has Fordeling
								' P or TakstID 97 or 98, and only a row with neither jumps out.
								If RsJournal.Fields("Fordeling").Value <> "P" And RsJournal.Fields("TakstID").Value <> 97 And RsJournal.Fields("TakstID").Value <> 98 Then
									GoTo [Try]
								End If
							Case 5
								If RsJournal.Fields("Fordeling").Value <> "Ä" Or RsJournal.Fields("TakstID").Value = 97 Or RsJournal.Fields("TakstID").Value = 98 Then
									GoTo [Try]
								End If
						End Select
					End If
					RsJournal.MoveNext()
				End While
			Else
				While Not RsJournal.EOF
					
					' Without TVRSlutR, only a missing TVRID or an unbilled row fails. A row
					' returned just because signdato is NULL passes.
					If IsDBNull(RsJournal.Fields("TVRID").Value) Or RsJournal.Fields("Fakturert").Value = False Then
						SlutBehOK = False
						RsJournal.Close()
						RsJournal = Nothing
						Exit Function
					Else
						RsJournal.MoveNext()
					End If
				End While
			End If
		End If
		RsJournal.Close()
		RsJournal = Nothing
		Exit Function
' Reached only from the category tests. The -1 goes back to the caller through the ByRef iType.
[Try]: 
		SlutBehOK = False
		iType = -1
		RsJournal.Close()
		RsJournal = Nothing
	End Function
	
	
	Function SjekkBTandV(ByVal Dato As Date, ByVal FDato As Object) As Boolean
		'Approved
		If Not IsDBNull(FDato) Then
			' Compares the date of turning 19 with January 1 of Dato's year. Someone born in year
			' Y gets True for any Dato up to year Y+19 and False from year Y+20 onward. A NULL
			' FDato gives False.
			If Convert.ToDateTime(FDato).AddYears(19) < New Date(Dato.Year, 1, 1) Then
				SjekkBTandV = False
			Else
				SjekkBTandV = True
			End If
		Else
			SjekkBTandV = False
		End If
	End Function
	
	
	''' <summary>
	''' Returns h (0 or 1) when the check digit matches, otherwise an error code. The codes are 2,
	''' 4, 5, 6 and 7 for format faults, 8 for short input or any runtime error, and 9 for a day
	''' field of 61 to 91.
	''' </summary>
	Function gfnPnrkoll(ByVal pPnr As String, Optional ByVal hasSamordNumber As Short = 0) As Short
		Dim s, p, Sum As Short
		Dim h As Short
		Dim Dat As String
		
		On Error GoTo FNende
		' An 11-character value with six leading digits is taken as yymmdd, separator, four
		' digits; the separator is dropped so Dat has ten characters. Any other value is used as
		' given.
		If Len(pPnr) = 11 And IsNumeric(Left(pPnr, 6)) Then
			' Kallas med PNr yymmddxxxxx
			Dat = Left(pPnr, 6) & Right(pPnr, 4)
			h = 1
		Else
			' Kallas med PNr yymmddnnnn
			Dat = pPnr
			h = 0
		End If
        If Len(pPnr) < 6 Then
            ' Bytte till return 2 ska vara 8
            gfnPnrkoll = 8 'Födelsenr måste vara 10 siffror!
            Exit Function
        End If

        ' Adds 60 to the day, so day 05 becomes 65, and rebuilds Dat from the last four characters
        ' of pPnr.
        If hasSamordNumber = 1 Then
            Dim coordNumber As Integer = CInt(Right(Left(Dat, 6), 2))
            coordNumber += 60
            Dat = Left(Dat, 4) + coordNumber.ToString + Right(pPnr, 4)
        End If
		
        If Len(Dat) <> 10 Then
            gfnPnrkoll = 6 'Fel nr av tecken i födelsenr. Måste vara dddddd-ddddd eller dddddddddd!
            Exit Function
        End If

        If Len(pPnr) = 11 Then
            If Mid(pPnr, 7, 1) <> "-" And Mid(pPnr, 7, 1) <> "+" Then
                gfnPnrkoll = 4 'Fel teckenställning i födelsenr. Bindestrecket saknas eller har fel position!
                Exit Function
            End If
        End If
		
		' Rutin för kontroll av inmatat no
		For p = 1 To 9 Step 1
			' Luhn sum over the first nine digits: digits in odd positions are doubled and reduced
			' by 9 when above 9. A 7 in an odd position adds 14-9=5, in an even position 7. If the
			' sum is 44, only a tenth digit of 6 brings the total to a multiple of 10. A non-digit
			' stops the loop with p at most 9.
			If Mid(Dat, p, 1) < "0" Or Mid(Dat, p, 1) > "9" Then
				Exit For
			End If
            ' vilket också bidrar till fel om de första 9 automatsiffrorna saknas.
            ' Systemet klarar inte heller test av födelsedatum nr 30e februari.
			s = 0
			If p Mod 2 <> 0 Then
				s = Val(Mid(Dat, p, 1)) * 2
			Else
				s = Val(Mid(Dat, p, 1))
			End If
			If s > 9 Then
                s -= 9
            End If
            ' ta bort 9 från s om värdet på s är större än 9
			
            Sum += s
		Next p
        ' A non-digit was found. The code for it is chosen from the day field and from whether the
        ' ninth character is a digit. Convert.ToInt16 on a non-numeric day field raises an error
        ' and gives 8.
        If p <= 9 Then

            If Convert.ToInt16(Dat.Substring(4, 2)) >= 61 And Convert.ToInt16(Dat.Substring(4, 2)) <= 91 Then
                gfnPnrkoll = 9
            ElseIf (Mid(Dat, 9, 1) >= "0" And Mid(Dat, 9, 1) <= "9") Then
                gfnPnrkoll = 2 'Fel följdordning eller fel nummerserie i födelsenr. Matningen måste avslutas med fyrsifrig följdnr, 0000-9999!
            Else
                gfnPnrkoll = 7 'Felaktig åldersangivelse. Ogiltiga months- eller days-värden alt åldersnr utanför tillåtna nummergränser!
            End If
            Exit Function
        ElseIf ((Sum + Val(Mid(Dat, p, 1))) Mod 10) = 0 Then
            ' Both 0 (ten-digit form) and 1 (eleven-character form) mean the check digit matched.
            gfnPnrkoll = h
            Exit Function
        End If
        ' ta bort kontroller av samordn nr ÅÅMMDD6000-6091
        If Convert.ToInt16(Dat.Substring(4, 2)) >= 61 And Convert.ToInt16(Dat.Substring(4, 2)) <= 91 Then
            gfnPnrkoll = 9
        Else
            gfnPnrkoll = 5 'Det kontrolltecken för automatsiffrorna, som följer den första delen av födelsenr, är felaktigt! 
        End If

        Exit Function
		
FNslut: 
		Exit Function
		
' Resume leaves the error state before exiting with the code 8 set here.
FNende: 
		gfnPnrkoll = 8 'Någon annan felaktighet!
		Resume FNslut
	End Function
	
	
	''' <summary>
	''' Builds the number from FDato as YYYYMMDD or YYMMDD, an optional separator, and PNr appended
	''' as text.
	''' </summary>
	Public Function SkapaPnr(ByVal FDato As Date, ByVal PNr As Object, Optional ByVal useCentury As Boolean = True, Optional ByVal useHyphen As Boolean = True) As String
        Dim tempPNr As String
        If useCentury Then
            tempPNr = VB6.Format(FDato, "YYYYMMDD")
        Else
            tempPNr = VB6.Format(FDato, "YYMMDD")
        End If
		
        If useHyphen Then
            ' Subtracting the two YYYYMMDD values puts the year difference in the millions, so the
            ' result reaches 1000000 exactly on the 100th birthday. From then on the separator is
            ' "+" instead of "-".
            If (CInt(VB6.Format(Now, "YYYYMMDD")) - CInt(VB6.Format(FDato, "YYYYMMDD"))) >= 1000000 Then
                tempPNr = tempPNr & "+"
            Else
                tempPNr = tempPNr & "-"
            End If
        End If
		
		tempPNr = tempPNr & PNr
		SkapaPnr = tempPNr
	End Function

	''' <summary>
	''' Sets both totals from the current patient's Journal rows, selected by display mode, intType
	''' and Fordelning. With GlbsJrVisning "P", intType and Fordelning are ignored.
	''' </summary>
	Sub SkapaIngaendeHKFakt(ByRef TotalKarensTVR99 As Double, ByRef TotalKarens65 As Double, ByVal intType As Short, Optional ByVal Fordelning As OpusSVFordelning = OpusSVFordelning.Ingen)
		'Approved
		On Error GoTo ErrorLabel
		
		Dim Rs As ADODB.Recordset
		Rs = New ADODB.Recordset
		Dim Sql As String = ""
		
		Dim strSqlKriterie As String = ""
		' A start line of 0 or less leaves the query unlimited by ID.
		If GlbPasBehStartLinjeId > 0 Then
			strSqlKriterie = "AND ID >= " & GlbPasBehStartLinjeId.ToString
		End If
		
		If GlbsJrVisning = "P" Then
			Sql = "SELECT * From Journal Where (not TakstID is Null or KODE = 1100 or KODE = 1200 or KODE = " & 1400 & " or KODE = " & 1401 & " or KODE = " & 1500 & ")" & " And RID = " & pubCID & " AND Status = 'U' " & " And Skjult= 0 And fordeling IN ('N', 'Ä')" & " And PID=" & GLBPID & " and kode > 0 " & strSqlKriterie
		Else
			Dim strSJFakt As String
			Select Case intType
				
				
				Case 1
					strSJFakt = " AND Fakturert <> 0 "
					Sql = "SELECT * From Journal Where (not TakstID is Null or KODE = 1100 or KODE = 1200 or KODE = " & 1400 & " or KODE = " & 1401 & " or KODE = " & 1500 & " OR KODE = " & 32001 & ") " & strSJFakt & " And RID = " & pubCID & " AND Status = 'U' And Skjult= 0 And fordeling IN('N', 'Ä')" & " And PID=" & GLBPID & " and kode > 0 " & strSqlKriterie
				Case 2
					strSJFakt = " AND NOT TVRID IS NULL "
					' Fordelning selects one Fordeling value: Aldre65 takes only 'Ä', anything
					' else only 'N'. TVRID is required only for TakstID rows and Kode 32001. The
					' 1100, 1200, 1400, 1401 and 1500 rows pass without it.
					If Fordelning = OpusSVFordelning.Aldre65 Then
						Sql = "SELECT * From Journal Where (((not TakstID is Null OR KODE = " & 32001 & ") " & strSJFakt & ")" & " or (KODE = " & 1400 & " or KODE = " & 1401 & " or KODE = " & 1500 & " or KODE = 1100 or KODE = 1200)) " & " And RID = " & pubCID & " AND Status = 'U' And Skjult= 0" & " And fordeling IN('Ä')" & " And PID=" & GLBPID & " and kode > 0 " & strSqlKriterie
					Else
						Sql = "SELECT * From Journal Where (((not TakstID is Null OR KODE = " & 32001 & ") " & strSJFakt & ")" & " or (KODE = " & 1400 & " or KODE = " & 1401 & " or KODE = " & 1500 & " or KODE = 1100 or KODE = 1200)) " & " And RID = " & pubCID & " AND Status = 'U' And Skjult= 0" & " And fordeling IN('N')" & " And PID=" & GLBPID & " and kode > 0 " & strSqlKriterie
					End If
				Case 3
					strSJFakt = " AND NOT TVRID IS NULL "
					
					Sql = "SELECT * From Journal Where (((not TakstID is Null OR KODE = " & 32001 & ") " & strSJFakt & ")" & " or (KODE = " & 1400 & " or KODE = " & 1401 & " or KODE = " & 1500 & " or KODE = 1100 or KODE = 1200)) " & " And RID = " & pubCID & " AND Status = 'U' And Skjult= 0" & " And fordeling IN('N', 'Ä')" & " And PID=" & GLBPID & " and kode > 0 " & strSqlKriterie
				Case Else
					
			End Select
		End If
		
		Rs.Open(Sql, AdoCon)
		
		' The totals are reset only after Open succeeds, so a failed query leaves the caller's
		' values untouched.
		TotalKarensTVR99 = 0
		TotalKarens65 = 0
		
		If Rs.EOF = False Then
			While Rs.EOF = False
				
				' Codes 1400 and 1401 add RefHon to one total each, 1500 goes by its Fordeling,
				' and 1100 and 1200 add nothing. Any other code contributes only when Debitering
				' is neither G nor M and TVR99 is set.
				Select Case Rs.Fields("Kode").Value
					Case 1100, 1200
						
					Case 1401
						TotalKarens65 = TotalKarens65 + IkkeNullTall(Rs.Fields("RefHon").Value)
					Case 1500
						If IkkeNull(Rs.Fields("Fordeling").Value) = "Ä" Then
							TotalKarens65 = TotalKarens65 + IkkeNullTall(Rs.Fields("RefHon").Value)
						Else
							TotalKarensTVR99 = TotalKarensTVR99 + IkkeNullTall(Rs.Fields("RefHon").Value)
						End If
					Case 1400
						TotalKarensTVR99 = TotalKarensTVR99 + IkkeNullTall(Rs.Fields("RefHon").Value)
					Case Else
						If Not (IkkeNull(Rs.Fields("Debitering").Value) = "G" Or IkkeNull(Rs.Fields("Debitering").Value) = "M") Then
							If Rs.Fields("TVR99").Value Then
								Dim MovTVR99, MovTVR65, MovRefHon As Double
								
								Dim blnuseNoTVR As Boolean
								' Adds the MovTVR65 and MovRefHon values left after this call to
								' the two totals. The patient's birth date comes from objPas, so
								' it must be loaded.
								TVRBasProtProt65((objPas.PasFDato), (Rs.Fields("Hon").Value), (Rs.Fields("FKHon").Value), (Rs.Fields("FKHon2").Value), (CType(Rs.Fields("ForhojdErs").Value, Boolean)), (Rs.Fields("TakstID").Value), True, MovTVR99, MovTVR65, MovRefHon, CDate(Rs.Fields("Dato").Value), CStr(Rs.Fields("Fordeling").Value), IkkeNullTall(Rs.Fields("Kode").Value), IkkeNullTall(Rs.Fields("CodeX").Value), IkkeNullTall(Rs.Fields("OrgKode").Value), blnuseNoTVR)
								TotalKarensTVR99 = TotalKarensTVR99 + IkkeNullTall(MovTVR65)
								TotalKarens65 = TotalKarens65 + MovRefHon
							End If
							
						End If
				End Select
				
				Rs.MoveNext()
			End While
		End If
		
		Rs.Close()
		Rs = Nothing
		Exit Sub
		
' Any error in building, opening or reading the query ends here. The message is shown and the
' recordset is closed if still open. The totals keep whatever they held when the error occurred.
ErrorLabel: 
		UserMessage.ShowError(ErrorToString(Err.Number))
		If Not Rs Is Nothing AndAlso Rs.State = ADODB.ObjectStateEnum.adStateOpen Then
			Rs.Close()
		End If
		Rs = Nothing
		
	End Sub
End Module
