' Reverses one journal row. It marks the original row as reversed and, for most codes, adds a
' counter row whose amounts are negated. pAterforJournal reads the row twice with the same SQL: a
' read-only reader for checks and original values, and an updatable reader that it edits. When
' OpusLang is 1, it first stops on set conditions involving TVRID, AID or claim treatment rows. It
' then adjusts any linked Betaling balance and reminder dates, rewrites the original's Kode and
' Tekst, and saves it before inserting the counter row. The new row is linked to the original in
' JrRestored, and for some codes or OpusLang values also in Deviation or DKdanmarkJournal.
Imports System.Math
Imports ADODB
Imports OPUS.Original.MainOpus
Imports Opus.Original.Utils
Imports OPUS.UI.General
Imports OPUS.Main
Imports OPUS.[Global]
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module JOURNAL1



	''' <summary>
	''' Returns True once the reversal is written, and False when a check stops it or the user
	''' cancels. lngJRID selects the row directly; a value of 0 or less selects it by
	''' seClaimMessageID instead. insuranceSystem2008 is set to True only on the OpusLang 1 path
	''' where the row's InsuranceSystem is 200807, so the caller can tell. reverseClaimMessageID is
	''' written to the counter row's TVRID only on that same path, and only when it is positive.
	''' </summary>
	Public Function pAterforJournal(ByVal lngJRID As Integer, ByRef insuranceSystem2008 As Boolean, ByVal seClaimMessageID As Long, Optional ByVal tmpAdoCon As Connection = Nothing, Optional ByVal reverseClaimMessageID As Integer = -1) As Boolean
		' Uses the shared AdoCon whenever no connection is passed, so every query below runs on
		' the same connection.
		If Not IsReference(tmpAdoCon) Or tmpAdoCon Is Nothing Then tmpAdoCon = AdoCon
		' This test reads the current row of objJr's recordset, not the row given by lngJRID. When
		' it holds, the whole reversal is handed to BackEKelaFeeRow.
		If OpusLang = 3 AndAlso (objJr.rs.Fields("Kode").Value = 2501 And objPas.ContactType = -32000) Then
			Return BackEKelaFeeRow(lngJRID)
		End If

		Dim adoRsS, adoRsSrec, adoRsDkode As Recordset
		Dim strJournalTekst As String
		Dim strJournalUtsk As String
		Dim strJournaltext As String
		Dim intJournalKode As Integer
		Dim intRefFakt As Integer
		Dim dblHon As Double
		Dim blnInvoicedStatus, blnRegErstattning As Boolean
		Dim strSQL As String
		Dim intRecsAffected As Integer
		Dim adoPas As Recordset
		adoPas = New Recordset

		If lngJRID > 0 Then
			strSQL = "SELECT * FROM Journal WHERE ID = " & lngJRID
		Else
			' Without an ID, the row is found by claim message, code 32001 and InsuranceSystem
			' 200807. If several rows match, only the first row each reader returns is used.
			strSQL = "SELECT * FROM Journal " & _
				 "WHERE InsuranceSystem = 200807 " & _
				 "AND Kode = " & 32001 & _
				 " AND TVRID = " & seClaimMessageID
		End If
		' Read-only, forward-only snapshot, used for the checks and for the original Tekst and
		' Fakturert values. If it is empty, the function falls through and returns the default
		' False.
		adoPas.Open(strSQL, tmpAdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
		If Not adoPas.EOF Then
			blnInvoicedStatus = False

			If OpusLang = 1 Then
				' A TVRID that is present and not "0" leads to the TVRBasTV test. When that test
				' fails, the user must enter a code to continue.
				If Not IsDBNull(adoPas.Fields("TVRID").Value) And adoPas.Fields("TVRID").Value.ToString <> "0" Then
					'is Claimed 
					If Not TVRBasTV(CInt(DataKonv.IkkeNullTall(adoPas.Fields("TakstID").Value)), CDate(adoPas.Fields("Dato").Value), CStr(DataKonv.IkkeNull(adoPas.Fields("Fordeling").Value))) Then
						'has been approved and paid back
						strJournalTekst = InputBox(("Journalraden ingår i en ersättningsbegäran. För att kunna återföra journalraden måste du först återföra ersättningsbegäran. " & ControlChars.NewLine & ControlChars.NewLine & "Endast i specifika fall behöver journalraden återföras separat, kontakta då Opussupport för att gå vidare." & ControlChars.NewLine & ControlChars.NewLine) & LoadResString(5633) & ": " & CStr(Val(CStr(pubCID)) * 6))

						If strJournalTekst <> "" Then
							' Continues only when the reply is numeric and equals the value
							' derived from pubCID and today's date. Any other reply closes the
							' reader and returns False.
							If Not IsNumeric(strJournalTekst) OrElse CDbl(strJournalTekst) <> (Val(CStr(pubCID)) * 6 * DateValue(VB6.Format(Now, "Short Date")).ToOADate) Then
								adoPas.Close()
								Return False
							End If
						Else
							adoPas.Close()
							Return False
						End If
					End If
				ElseIf Not IsDBNull(adoPas.Fields("AID").Value) AndAlso DataKonv.IkkeNullTall(adoPas.Fields("Kode").Value) = 24300 Then
					UI.General.UserMessage.ShowInformation("Journalraden ingår i en ersättningsbegäran. För att kunna återföra journalraden måste du först återföra ersättningsbegäran.")
					adoPas.Close()
					Return False
				ElseIf sqlGet(CStr("SELECT Count(seclaimmessagetreatmentsID) FROM seclaimmessagetreatments WHERE seclaimmessage_ID IN (select seclaimmessageID from seclaimmessage where not Preassessmentclaimstatus is null and Preassessmentclaimstatus <> 0 AND patientActor_ID = " & adoPas.Fields("PID").Value & ") AND Record_ID = " & adoPas.Fields("ID").Value & " AND SubmitResult <> 'D'"), True, Nothing) > 0 Then
					UserMessage.ShowInformation("Det går inte att återföra en journalrad som ingår i en förhandsprövning." & ControlChars.NewLine & "Ta bort eller återför förhandsprövningen först.")
					adoPas.Close()
					Return False
				ElseIf sqlGet(CStr("SELECT Count(seclaimmessagetreatmentsID) FROM seclaimmessagetreatments WHERE Record_ID = " & adoPas.Fields("ID").Value & " AND SubmitResult = 'D'"), True, Nothing) > 0 Then
					' only for FI- Should never get here for SE customers but just in case
					Dim strDeleteSql As String = CStr("DELETE FROM SeClaimMessageTreatments WHERE Record_ID = " & adoPas.Fields("ID").Value & " AND SubmitResult = 'D'")
					' The row count is reset before each sqlExecute call, which passes it back by
					' reference.
					intRecsAffected = 0
					sqlExecute(strDeleteSql, intRecsAffected, True)
				End If
			End If

			' Reopens the same row with a dynamic, optimistic cursor so its fields can be edited.
			' None of the edits are saved until the Update further down.
			adoRsS = New Recordset
			adoRsS.Open(strSQL, tmpAdoCon, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
			If Not adoRsS.EOF Then

				' Unsigns the original row. If the reversal aborts later, CancelUpdate discards
				' this change.
				If Not IsDBNull(adoRsS.Fields("SignDato").Value) Then
					adoRsS.Fields("SignDato").Value = System.DBNull.Value
					adoRsS.Fields("sBID").Value = System.DBNull.Value
				End If

				' Original Tekst, UtskTekst, Kode, FaktID and Hon are captured here because Tekst
				' and Kode are overwritten below. The counter row is built from these captured
				' values.
				strJournalTekst = DataKonv.IkkeNull(adoRsS.Fields("Tekst").Value)
				' When UtskTekst is null, the print text falls back to the row's Tekst.
				If IsDBNull(adoRsS.Fields("UtskTekst").Value) Then
					strJournalUtsk = adoRsS.Fields("Tekst").Value
				Else
					strJournalUtsk = DataKonv.IkkeNull(adoRsS.Fields("UtskTekst").Value)
				End If
				intJournalKode = DataKonv.IkkeNullTall(adoRsS.Fields("Kode").Value)
				intRefFakt = DataKonv.IkkeNullTall(adoRsS.Fields("FaktID").Value)
				dblHon = DataKonv.IkkeNullTall(adoRsS.Fields("Hon").Value)

				If dblHon = 0 Then ' Om det er et gebyr:
					' A zero-amount row carries over the original's Fakturert flag, so the counter
					' row is invoiced only when the original was.
					blnInvoicedStatus = Not (DataKonv.IkkeNullTall(adoPas.Fields("Fakturert").Value) = 0)
				End If

				' For code 27000 with a linked RefTBID, a No answer rolls back that perio status.
				' The journal reversal continues whatever the answer.
				If intJournalKode = 27000 Then
					Dim tbID As Integer = DataKonv.IkkeNullInteger(adoRsS.Fields("RefTBID").Value)
					If tbID > 0 Then
						If UserMessage.ShowQuestionNoYes(LoadResString("strRectifyQuestionPeriodontal"), MessageBoxDefaultButton.Button1) = DialogResult.No Then
							modPerio.SetStatusPerio(tbID, clsPerio.EnumStatusType.opStatusRollback)
						End If
					End If
				End If

				' Code 3200 with an invoice link adjusts the Betaling row the journal row points
				' to.
				If adoRsS.Fields("Kode").Value = 3200 And Not IsDBNull(adoRsS.Fields("FaktID").Value) Then  'Avbetaling 
					adoRsSrec = New Recordset
					adoRsSrec.Open("SELECT Forfall, PurreStatus, RestBel, Betalt, Bel, NestePurring, Purr1Dto, Purr2Dto, Purr3Dto FROM Betaling WHERE ID = " & adoRsS.Fields("FaktID").Value, tmpAdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
					If Not adoRsSrec.EOF Then
						' When a reminder level is set, the row's text must carry the matching
						' level marker: a resource string or "(1)", "(2)" or "(3)". Level 2 also
						' accepts resource 2725 when OpusLang is 1 and Utg1 is 6.
						If adoRsSrec.Fields("PurreStatus").Value <> 0 Then
							Dim strAvbetTekst As String
							strAvbetTekst = adoRsS.Fields("Tekst").Value
							Select Case adoRsSrec.Fields("PurreStatus").Value
								Case 1
									If (strAvbetTekst.Contains(Trim(LoadResString(4436))) Or strAvbetTekst.Contains("(1)")) Then blnRegErstattning = True
								Case 2
									If (strAvbetTekst.Contains(Trim(LoadResString(4437))) Or strAvbetTekst.Contains("(2)")) Then blnRegErstattning = True
									If (OpusLang = 1) And (objNet.Utg1 = 6) Then
										If (strAvbetTekst.Contains(Trim(LoadResString(2725)))) Then blnRegErstattning = True
									End If
								Case 3
									If (strAvbetTekst.Contains(Trim(LoadResString(4438))) Or strAvbetTekst.Contains("(3)")) Then blnRegErstattning = True
							End Select
							' Without a matching marker, every reader is closed and any pending
							' edit (such as the cleared SignDato) is cancelled. The user then sees
							' message 298, and False is returned.
							If Not blnRegErstattning Then
								adoRsSrec.Close()
								adoRsSrec = Nothing
								If adoRsS.EditMode <> EditModeEnum.adEditNone Then adoRsS.CancelUpdate()
								adoRsS.Close()
								adoRsS = Nothing
								adoPas.Close()
								adoPas = Nothing
								UserMessage.ShowInformation(LoadResString(298))
								Return False
							End If

						End If

						If adoRsS.Fields("Kode").Value = 3200 Then
							' Steps the reminder level back one, never below 0.
							If adoRsSrec.Fields("PurreStatus").Value > 0 Then
								adoRsSrec.Fields("PurreStatus").Value = adoRsSrec.Fields("PurreStatus").Value - 1
							End If
							' For a positive invoice, the fee is taken off RestBel only when it
							' fits or RestBel is already 0. For example, RestBel 400 and Hon 300
							' gives 100. RestBel 300 gives 0, which clears Betalt. RestBel 200
							' stays unchanged.
							If adoRsSrec.Fields("Bel").Value >= 0 Then
								If adoRsSrec.Fields("RestBel").Value >= adoRsS.Fields("Hon").Value Or adoRsSrec.Fields("RestBel").Value = 0 Then
									adoRsSrec.Fields("RestBel").Value = adoRsSrec.Fields("RestBel").Value - adoRsS.Fields("Hon").Value
								End If
								If adoRsSrec.Fields("RestBel").Value <= 0 Then
									adoRsSrec.Fields("Betalt").Value = 0
								End If
							Else
								' For a negative invoice the comparisons flip. For example,
								' RestBel -500 and Hon -200 gives -300, and Betalt is kept because
								' the result is still below 0.
								If adoRsSrec.Fields("RestBel").Value <= adoRsS.Fields("Hon").Value Or adoRsSrec.Fields("RestBel").Value = 0 Then
									adoRsSrec.Fields("RestBel").Value = adoRsSrec.Fields("RestBel").Value - adoRsS.Fields("Hon").Value
								End If
								If adoRsSrec.Fields("RestBel").Value >= 0 Then
									adoRsSrec.Fields("Betalt").Value = 0
								End If
							End If
							' Clears the reminder date of the level just undone and recomputes
							' NestePurring from the previous stage. At level 0 it is Forfall plus
							' DgForfallTilPurr1 days. At level 1 it is Purr1Dto plus DaysReminder
							' and DgPurr1TilPurr2. At level 2 it is Purr2Dto plus DgTilInkasso and
							' DaysReminder.
							Select Case adoRsSrec.Fields("PurreStatus").Value
								Case 0
									adoRsSrec.Fields("Purr1Dto").Value = System.DBNull.Value
									adoRsSrec.Fields("NestePurring").Value = VB6.Format(DateAdd(Microsoft.VisualBasic.DateInterval.Day, objWkr.DgForfallTilPurr1, CDate(adoRsSrec.Fields("Forfall").Value)), "Short date")
								Case 1
									adoRsSrec.Fields("Purr2Dto").Value = System.DBNull.Value
									adoRsSrec.Fields("NestePurring").Value = VB6.Format(DateAdd(Microsoft.VisualBasic.DateInterval.Day, objWkr.DaysReminder + objWkr.DgPurr1TilPurr2, CDate(adoRsSrec.Fields("Purr1Dto").Value)), "Short date")
								Case 2
									adoRsSrec.Fields("Purr3Dto").Value = System.DBNull.Value
									adoRsSrec.Fields("NestePurring").Value = VB6.Format(DateAdd(Microsoft.VisualBasic.DateInterval.Day, objWkr.DgTilInkasso + objWkr.DaysReminder, CDate(adoRsSrec.Fields("Purr2Dto").Value)), "Short date")
							End Select
							blnInvoicedStatus = True

							Dim rs As New Recordset
							rs.Open("SELECT NoX, PL FROM Betaling WHERE ID = " & adoRsS.Fields("FaktID").Value, tmpAdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

							' If the Betaling row has NoX above 0 and PL set, the counter row is
							' left uninvoiced.
							If Not rs.EOF AndAlso DataKonv.IkkeNullTall(rs.Fields("NoX").Value) > 0 AndAlso rs.Fields("PL").Value = True Then
								blnInvoicedStatus = False
							End If

							rs.Close()
							rs = Nothing
						End If
						' All Betaling changes above are saved here in one Update.
						adoRsSrec.Update()
					End If
					adoRsSrec.Close()
					adoRsSrec = Nothing
				End If 'Slutt på Avbetaling

				' When OpusLang is 0, codes 32000 and 32001 apply the same balance rule to the
				' linked invoice. Here the fee is taken off only when it fits, with no RestBel = 0
				' case.
				If OpusLang = 0 And (intJournalKode = 32001 Or intJournalKode = 32000) Then
					If intRefFakt > 0 Then
						adoRsSrec = New Recordset
						adoRsSrec.Open("SELECT Bel, RestBel, Betalt FROM Betaling WHERE ID = " & adoRsS.Fields("FaktID").Value, tmpAdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
						If Not adoRsSrec.EOF Then
							If adoRsSrec.Fields("Bel").Value >= 0 Then
								If adoRsSrec.Fields("RestBel").Value >= adoRsS.Fields("Hon").Value Then
									adoRsSrec.Fields("RestBel").Value = adoRsSrec.Fields("RestBel").Value - adoRsS.Fields("Hon").Value
								End If
								If adoRsSrec.Fields("RestBel").Value <= 0 Then
									adoRsSrec.Fields("Betalt").Value = 0
								End If
								adoRsSrec.Update()
							Else
								If adoRsSrec.Fields("RestBel").Value <= adoRsS.Fields("Hon").Value Then
									adoRsSrec.Fields("RestBel").Value = adoRsSrec.Fields("RestBel").Value - adoRsS.Fields("Hon").Value
								End If
								If adoRsSrec.Fields("RestBel").Value >= 0 Then
									adoRsSrec.Fields("Betalt").Value = 0
								End If
								adoRsSrec.Update()
							End If
						End If
						adoRsSrec.Close()
						adoRsSrec = Nothing
					Else
						' With no invoice link, the original row itself is marked invoiced.
						adoRsS.Fields("Fakturert").Value = True
					End If
				End If

				'Translate to 24100 so invoice view does not show rows....
				Select Case adoRsS.Fields("Kode").Value
					' These codes are rewritten to 24100 on the original, and the counter row is
					' marked invoiced. The three empty Case lists keep their code unchanged. Every
					' other code also becomes 24100.
					Case 20000, 20100, 20200, 20300, 20400, 20450, 20460, 20500, 20600, _
						 20700, 20800, 20900, 20950, 21100, 21200, 21300, 21400
						adoRsS.Fields("Kode").Value = 24100
						blnInvoicedStatus = True
					Case 27500, 2500, 3200, 25200, 2600, 3000, 3001, 2700
					Case 11000, 11001, 11002, 11003, 11004, 11005, 11006
					Case 22100, 22150, 29392, 32100, 32101, 32102, 32103, 32104, _
						 22800, 22801, 22802, 22803, 22805, 22806, 22850
					Case Else
						adoRsS.Fields("Kode").Value = 24100
				End Select

				' Undoes the 24100 rewrite for 32000 and 32001 when OpusLang is 0 or 4. When
				' OpusLang is 1, these codes and 32005 become 32010 instead.
				If (OpusLang = 0 Or OpusLang = 4) And (intJournalKode = 32001 Or intJournalKode = 32000) Then
					adoRsS.Fields("Kode").Value = intJournalKode
				ElseIf OpusLang = 1 And (intJournalKode = 32001 Or intJournalKode = 32000 Or intJournalKode = 32005) Then
					adoRsS.Fields("Kode").Value = 32010
					' For OpusLang 1, only InsuranceSystem 200807 rows stay uninvoiced and raise
					' the ByRef flag. Any other row is marked invoiced on both sides.
					If adoRsS.Fields("InsuranceSystem").Value = 200807 Then
						insuranceSystem2008 = True
					Else
						adoRsS.Fields("Fakturert").Value = True
						blnInvoicedStatus = True
					End If
				End If

				Select Case adoRsS.Fields("Kode").Value
					Case 11000, 11001, 11002, 11003, 11004, 11005, 11006
						' Codes 11000 to 11006 keep their text and add a dated suffix. Other codes
						' get a dated prefix in front of the text taken from the read-only reader.
						strJournaltext = adoRsS.Fields("Tekst").Value & (" (" & LoadResString(356) & " " & Format(Now, "Short Date") & ")")
					Case Else
						strJournaltext = LoadResString(356) & " " & CStr(Today) & ": " & adoPas.Fields("Tekst").Value
				End Select

				' Journal Tekst is capped at 5000 characters before saving.
				If Len(strJournaltext) > 5000 Then strJournaltext = Left(strJournaltext, 5000)

				adoRsS.Fields("Tekst").Value = strJournaltext
				adoRsS.Fields("OrgKode").Value = intJournalKode
				If OpusLang = 0 Then adoRsS.Fields("InsuranceSystem").Value = BNum(adoPas.Fields("InsuranceSystem").Value)
				' Saves the original row's new Kode, text, unsigned state and InsuranceSystem
				' before the counter row is created.
				adoRsS.Update()

				' These are the same codes kept unchanged in the third empty Case list. For them,
				' only the original row is marked and no counter row is inserted.
				If Not (intJournalKode = 22100 Or intJournalKode = 22150 Or intJournalKode = 29392 Or intJournalKode = 32100 Or intJournalKode = 32101 Or _
				intJournalKode = 32102 Or intJournalKode = 32103 Or intJournalKode = 32104 Or intJournalKode = 22800 Or intJournalKode = 22801 Or _
				intJournalKode = 22802 Or intJournalKode = 22803 Or intJournalKode = 22805 Or intJournalKode = 22806 Or intJournalKode = 22850) Then

					adoRsDkode = New Recordset
					' Opens an empty keyset recordset just for AddNew. The new row's ID is read
					' from it after Update to link it in JrRestored.
					adoRsDkode.Open("SELECT * FROM Journal WHERE 0 = 1", tmpAdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
					adoRsDkode.AddNew()

					'Only opusNet (DK) user ID is stored not user name.
					If objNet.Utg1 = 4 Then
						' When Utg1 is 4, BID takes the current pubWID instead of the original
						' row's BID.
						adoRsDkode.Fields("BID").Value = pubWID
					Else
						adoRsDkode.Fields("BID").Value = adoRsS.Fields("BID").Value
					End If

					If objWkr.Employee.EmployeeType = EmployeeType.StudentEmployee Then
						adoRsDkode.Fields("StudentActor_ID").Value = adoRsS.Fields("StudentActor_ID").Value
					End If

					adoRsDkode.Fields("PID").Value = adoRsS.Fields("PID").Value
					adoRsDkode.Fields("RID").Value = adoRsS.Fields("RID").Value
					adoRsDkode.Fields("User_ID").Value = OpusGlobal.Instance.ActiveUser.UserID.ToString
					adoRsDkode.Fields("OrgKode").Value = intJournalKode
					adoRsDkode.Fields("CodeY").Value = adoRsS.Fields("CodeY").Value
					Dim secondText As String
					' Codes that were not rewritten keep their code on the counter row; everything
					' else becomes 24100. 3200 and 2600 also keep the invoice link, 25200 keeps
					' MvaSats, and 11000 to 11006 set CodeY to 1 over the copied value.
					Select Case adoRsS.Fields("Kode").Value
						Case 27500, 2500, 3000, 3001, 2700
							adoRsDkode.Fields("Kode").Value = adoRsS.Fields("Kode").Value
						Case 3200, 2600
							adoRsDkode.Fields("Kode").Value = adoRsS.Fields("Kode").Value
							adoRsDkode.Fields("FaktID").Value = adoRsS.Fields("FaktID").Value
						Case 25200
							adoRsDkode.Fields("Kode").Value = adoRsS.Fields("Kode").Value
							adoRsDkode.Fields("MvaSats").Value = adoRsS.Fields("MvaSats").Value
						Case 11000, 11001, 11002, 11003, 11004, 11005, 11006
							adoRsDkode.Fields("Kode").Value = adoRsS.Fields("Kode").Value
							adoRsDkode.Fields("CodeY").Value = 1
						Case Else
							adoRsDkode.Fields("Kode").Value = 24100
					End Select
					adoRsDkode.Fields("CodeX").Value = adoRsS.Fields("CodeX").Value
					adoRsDkode.Fields("TakstID").Value = adoRsS.Fields("TakstID").Value
					adoRsDkode.Fields("TakstIDText").Value = adoRsS.Fields("TakstIDText").Value
					adoRsDkode.Fields("TakstIDRef").Value = adoRsS.Fields("TakstIDRef").Value
					If OpusLang = 3 Then adoRsDkode.Fields("ExaminationPurpose").Value = adoRsS.Fields("ExaminationPurpose").Value
					Select Case adoRsS.Fields("Kode").Value
						Case 11000, 11001, 11002, 11003, 11004, 11005, 11006
							' Codes 11000 to 11006 put the print text in Tekst. Other codes use
							' the original Tekst, both prefixed with resource 355 and the original
							' date.
							strJournaltext = LoadResString(355) & " " & Format(adoRsS.Fields("Dato").Value, "Short Date") & ": " & strJournalUtsk
						Case Else
							strJournaltext = LoadResString(355) & ": " & VB6.Format(adoRsS.Fields("Dato").Value, "Short date") & " " & strJournalTekst
							With adoRsS.Fields("Hon")
								If .Value.ToString.Length < 0 Then
									strJournaltext = strJournaltext & (" , " & GetCurrencyString(TypeOfCoin.OpusCurrencyPound) & " " & .Value)
								End If
							End With
					End Select
					' The second text always uses the print text and is cut to 80 characters
					' before it goes to UtskTekst.
					secondText = LoadResString(355) & ": " & VB6.Format(adoRsS.Fields("Dato").Value, "Short date") & " " & strJournalUtsk


					If Len(strJournaltext) > 5000 Then
						strJournaltext = Left(strJournaltext, 5000)
					End If
					If Len(secondText) > 80 Then
						secondText = Left(secondText, 80)
					End If
					adoRsDkode.Fields("Tekst").Value = strJournaltext
					adoRsDkode.Fields("UtskTekst").Value = secondText
					adoRsDkode.Fields("Tann").Value = adoRsS.Fields("Tann").Value
					adoRsDkode.Fields("FL1").Value = adoRsS.Fields("FL1").Value
					adoRsDkode.Fields("FL2").Value = adoRsS.Fields("FL2").Value
					adoRsDkode.Fields("FL3").Value = adoRsS.Fields("FL3").Value
					adoRsDkode.Fields("FL4").Value = adoRsS.Fields("FL4").Value
					adoRsDkode.Fields("FL5").Value = adoRsS.Fields("FL5").Value
					adoRsDkode.Fields("Jaw").Value = adoRsS.Fields("Jaw").Value
					adoRsDkode.Fields("Debitering").Value = adoRsS.Fields("Debitering").Value
					adoRsDkode.Fields("Fakturert").Value = blnInvoicedStatus
					adoRsDkode.Fields("Status").Value = adoRsS.Fields("Status").Value
					' Negates the fee, so an original Hon of 450 gives -450 and the two rows sum
					' to zero.
					adoRsDkode.Fields("Hon").Value = (-1 * DataKonv.IkkeNullTall(adoRsS.Fields("Hon").Value))
					adoRsDkode.Fields("Garanti").Value = adoRsS.Fields("Garanti").Value
					adoRsDkode.Fields("Fordeling").Value = adoRsS.Fields("Fordeling").Value
					adoRsDkode.Fields("InsuranceSystem").Value = adoRsS.Fields("InsuranceSystem").Value

					'Sweden 13000 and 13001 (13000 obsolete) (Norway =25200)
					' Modified so Sweden now 11000 - 11006
					'115 is 11000;115200101 is 11001;60 is 11002;115200106 is 11003;50 is 11004;115200102 is 11005;115200104 is 11006
					If adoRsS.Fields("Kode").Value >= 11000 And adoRsS.Fields("Kode").Value <= 11006 Then
						' For these codes the counter row has no amount and is always marked
						' invoiced.
						adoRsDkode.Fields("Hon").Value = System.DBNull.Value
						adoRsDkode.Fields("Fakturert").Value = True
					End If

					' When OpusLang is 0 or 4, codes 32000 and 32001 keep the original's invoice
					' link, TVRID and code. The counter row is invoiced.
					If (OpusLang = 0 Or OpusLang = 4) And (intJournalKode = 32001 Or intJournalKode = 32000) Then
						If intRefFakt > 0 Then adoRsDkode.Fields("FaktID").Value = intRefFakt
						adoRsDkode.Fields("Fakturert").Value = True
						adoRsDkode.Fields("TVRID").Value = adoRsS.Fields("TVRID").Value
						adoRsDkode.Fields("Kode").Value = adoRsS.Fields("Kode").Value
					ElseIf OpusLang = 4 Then
						adoRsDkode.Fields("TVRID").Value = adoRsS.Fields("TVRID").Value

						' When OpusLang is 4, a zero-amount row with InternalCode "1080" and a
						' positive TVRID gives an uninvoiced counter row.
						If dblHon = 0 AndAlso DataKonv.IkkeNull(adoRsS.Fields("InternalCode").Value) = "1080" AndAlso DataKonv.IkkeNullTall(adoRsS.Fields("TVRID").Value) > 0 Then
							adoRsDkode.Fields("Fakturert").Value = False
						End If
					ElseIf OpusLang = 1 And (intJournalKode = 32001 Or intJournalKode = 32000 Or intJournalKode = 32005) Then
						' This path follows the OpusLang 1 branch above. For InsuranceSystem
						' 200807 the counter row is left uninvoiced and may take the new claim
						' message ID.
						adoRsDkode.Fields("Kode").Value = 32010
						If adoRsS.Fields("InsuranceSystem").Value = 200807 Then
							adoRsDkode.Fields("Fakturert").Value = False
							If reverseClaimMessageID > 0 Then adoRsDkode.Fields("TVRID").Value = reverseClaimMessageID
						End If
					End If

					adoRsDkode.Fields("Refusjon").Value = adoRsS.Fields("Refusjon").Value
					' These three amounts are always written negated, while RefHon, RefBel,
					' TechnicanAmount and AHon are negated only when present and otherwise left
					' null.
					adoRsDkode.Fields("FKHon1").Value = (-1 * DataKonv.IkkeNullTall(adoRsS.Fields("FKHon1").Value))
					adoRsDkode.Fields("FKHon").Value = (-1 * DataKonv.IkkeNullTall(adoRsS.Fields("FKHon").Value))
					adoRsDkode.Fields("FKHon2").Value = (-1 * DataKonv.IkkeNullTall(adoRsS.Fields("FKHon2").Value))

					If Not IsDBNull(adoRsS.Fields("RefHon").Value) Then adoRsDkode.Fields("RefHon").Value = -1 * adoRsS.Fields("RefHon").Value
					If Not IsDBNull(adoRsS.Fields("RefBel").Value) Then adoRsDkode.Fields("RefBel").Value = -1 * adoRsS.Fields("RefBel").Value
					If Not IsDBNull(adoRsS.Fields("TechnicanAmount").Value) Then adoRsDkode.Fields("TechnicanAmount").Value = -1 * adoRsS.Fields("TechnicanAmount").Value
					If Not IsDBNull(adoRsS.Fields("AHon").Value) Then adoRsDkode.Fields("AHon").Value = -1 * adoRsS.Fields("AHon").Value
					adoRsDkode.Fields("TVR99").Value = adoRsS.Fields("TVR99").Value
					adoRsDkode.Fields("ForhojdErs").Value = adoRsS.Fields("ForhojdErs").Value
					adoRsDkode.Fields("AID").Value = adoRsS.Fields("AID").Value
					adoRsDkode.Fields("ICD10").Value = adoRsS.Fields("ICD10").Value
					adoRsDkode.Fields("NCSP").Value = adoRsS.Fields("NCSP").Value
					' The counter row is dated now, while BehDato is copied only when the original
					' holds a valid date.
					adoRsDkode.Fields("Dato").Value = Date.Now
					adoRsDkode.Fields("MvaSats").Value = adoRsS.Fields("MvaSats").Value
					If IsDate(adoRsS.Fields("BehDato").Value) Then
						adoRsDkode.Fields("BehDato").Value = adoRsS.Fields("BehDato").Value
					End If
					adoRsDkode.Fields("Takst").Value = adoRsS.Fields("Takst").Value
					adoRsDkode.Fields("Surface").Value = adoRsS.Fields("Surface").Value
					adoRsDkode.Fields("ToothPosition").Value = adoRsS.Fields("ToothPosition").Value
					adoRsDkode.Fields("InternalCode").Value = adoRsS.Fields("InternalCode").Value
					adoRsDkode.Fields("PriceCode").Value = adoRsS.Fields("PriceCode").Value
					adoRsDkode.Fields("DiagnosisCode").Value = adoRsS.Fields("DiagnosisCode").Value
					adoRsDkode.Fields("PriceList_GUID").Value = adoRsS.Fields("PriceList_GUID").Value
					adoRsDkode.Fields("InsuranceList_GUID").Value = adoRsS.Fields("InsuranceList_GUID").Value
					adoRsDkode.Fields("Price_GUID").Value = adoRsS.Fields("Price_GUID").Value
					adoRsDkode.Fields("PriceType").Value = adoRsS.Fields("PriceType").Value
					adoRsDkode.Update()
					intRecsAffected = 0
					' Records the original and counter row IDs together with the original text and
					' code. The counter row must be saved first so its ID exists.
					sqlExecute("INSERT INTO JrRestored (JrOrg_ID, JrRestored_ID, OrgText, OrgKode) VALUES (" & adoRsS.Fields("ID").Value & ", " & adoRsDkode.Fields("ID").Value & ", '" & SQLFix(strJournalTekst) & "', " & intJournalKode & ")", intRecsAffected, True)

					'Spesikasjonsgebyr (from acstore)
					If intJournalKode = 22701 Then
						intRecsAffected = 0
						sqlExecute("INSERT INTO Deviation (Record_ID, Note) VALUES (" & adoRsDkode.Fields("ID").Value & ", '" & SQLFix(strJournaltext) & "')", intRecsAffected, True)
					End If

					If OpusLang = 2 Then
						intRecsAffected = 0
						' When OpusLang is 2, copies the original's DKdanmarkJournal rows onto the
						' counter row with CorrectionCode 1.
						sqlExecute("Insert into DKdanmarkJournal (Journal_ID,MeasureID,DebitingType,NewMember,CorrectionCode) Select " & adoRsDkode.Fields("ID").Value & ",MeasureID,DebitingType,NewMember,1 from DKdanmarkJournal where Journal_ID = " & adoRsS.Fields("ID").Value, intRecsAffected, True)
					End If
					adoRsDkode.Close()
					adoRsDkode = Nothing
				End If
			End If
			adoRsS.Close()
			adoRsS = Nothing
			adoPas.Close()
			adoPas = Nothing
			' Reached whether or not a counter row was added, once the original row has been
			' saved.
			Return True
		End If
	End Function
End Module
