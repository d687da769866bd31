' Turns one journal entry's settlement into a treatment claim by reading it through ADODB on the
' shared connection Con and writing it into the BehandlerKravHandler that the caller passes in.
' The handler receives calls in nested order: first the invoice target, then the patient and a
' StepOut, then the treatment element with its totals, the diagnosis, one rate per journal row,
' and the teeth or regions, and finally two StepOut calls. Each journal row becomes a twelve-slot
' string array. Its amounts depend on the refund type, on direct settlement and on the patient's
' free-card status. The loop also keeps running totals, and these totals are passed to the
' treatment element after the loop. Any exception makes the method return Nothing instead of the
' handler.
Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Schema
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common
Imports OPUS.UI.General

Namespace GalbemexLink
Partial Public Class cls_HELFO
	''' <summary>
	''' Returns the same handler after filling it, or returns it unchanged when jrID is not
	''' positive. With _kredit set, only a credit invoice target is written before returning. The
	''' caller must check for Nothing, which signals that an exception occurred part-way through.
	''' </summary>
	Public Function SkrivNoTrygdSkjema15(ByVal BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As cls_HELFO.OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False, Optional ByVal _kredit As Boolean = False) As BehandlerKravHandler
		Dim sSQL As String
		Dim RsJr As ADODB.Recordset
		Dim tvrID As Long
		Dim trKArray(30) As String
		Dim sumArray(30) As String
		Dim tGlArray(30) As String
		Dim fullNavne(30) As String
		Dim Periode As String
		Dim Diagnose As String
		Dim Diagnose2 As String
		Dim RNyBeh As Boolean
		Dim OppHPR As String
		Dim VoksneKode As String
		Dim DirekteGiro As Boolean
		Dim DOHPR As String
		Dim DelOppgjorØre As String
		' fKH and fRef start with 31 slots and are indexed by the row counter Teller1. TUFKjort
		' rows grow them with ReDim Preserve when the counter passes the upper bound.
		Dim fKH(30) As String
		Dim fRef(30) As String
		Dim fPas(30) As String
		Dim fAntall(30) As String
		Dim tekst As String = ""
		' Each row's array uses these slots: 0 is the row number, 1 the treatment date, 4 the rate
		' code, 5 the fee, 6 the refund, 7 the patient's share, 8 the count, and 11 the Refusjon
		' value used for code 501.
		Dim trArray As New ArrayList
		' Each entry is a four-slot array holding a list index, a tooth or region number, a
		' surface, and a marker ("J" marks a region entry).
		Dim TannList As New ArrayList
		Dim FlaterList As New ArrayList
		Dim PatNavn As String
		Dim PatFNR As String
		Dim PatFødt As Date
		Dim Sig As String
		Dim tRs As ADODB.Recordset
		Dim PatTest As ADODB.Recordset = Nothing
		Dim DirekteOppgjor As Boolean
		Dim DelOppgjor As Boolean
		Dim OrtoTrans As Boolean = False
		Dim OrtoRef As Short = 0
		Dim Takst As Decimal
		Dim tTakst As String
		Dim JrIDSom As String
		Dim EgenAndelRest As Double
		Dim Faktura As String = Nothing
		Dim SøsknedKodeSegment22 As String = Nothing
		Dim SøskenText As String = Nothing
		Dim Malform As String = Nothing
		Dim BehandlingsformTekst As String = Nothing
		Dim BEDato As String = Nothing
		Dim JrDato As String = Nothing
		' Holds the treatment total written to AddBehandlingTarget. Assigning Nothing to a Double
		' gives 0, so the loop can add to it directly.
		Dim BBelop As Double = Nothing
		Dim FriktPasient As Boolean
		Dim _RefType As OpusNRefType15
		Dim _RefusjonOrto As Integer

		Try
			' Hente EgenAndel
			'   Sjekk om det er satt refusjon på oppgjøret
			'   Sjekk satsene på TrygdReg
			' Skrive til skjemaet
			Dim tRecord As String()
			' Henter i fra Journal men fra TVR tabellen oppgjørs haedet
			' (DO eller VR) er forskjellig på de to tabellene.
			If jrID > 0 Then
				tRs = New ADODB.Recordset
				' The join finds the settlement (TKassen row) that owns the journal entry. This
				' first query only supplies tvrID and the journal date. If no row matches, tvrID
				' stays 0 and the later queries find nothing.
				sSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato, Journal.BehDato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
				tRs.Open(sSQL, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				If Not tRs.EOF Then
					tvrID = BNum(tRs.Fields("ID").Value)
					JrDato = EDIDato(CDate(tRs.Fields("Dato").Value))
				End If

				LukkRecordset(tRs)
				tRs = New ADODB.Recordset
				' MAX returns one row even when nothing matches, so the treatment date falls back
				' to the journal date when the maximum is NULL. ADO matches field names without
				' regard to case, so the alias Behdato is found as BehDato.
				sSQL = "SELECT MAX(BehDato) AS Behdato FROM Journal WHERE (TVRID = " & tvrID & ")"
				tRs.Open(sSQL, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				If Not tRs.EOF Then
					If Not IsDBNull(tRs.Fields("BehDato").Value) Then
						BEDato = tRs.Fields("BehDato").Value
					Else
						BEDato = JrDato
					End If
				End If

				RsJr = New ADODB.Recordset
				sSQL = "Select * From TKassen Where ID=" & tvrID
				' RsJr stays open until Finally because the treatment element and the diagnosis
				' are read from it after the row loop.
				RsJr.Open(sSQL, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
				If Not RsJr.EOF Then

					' The credit path writes only the target keyed by KredittGuid, closes it with
					' one StepOut and returns. No patient, rates or teeth are written.
					If _kredit Then
						BehandlerKrav.AddEnkeltregningTarget(CheckGuid(RsJr.Fields("KredittGuid").Value), BBoolToStr(_kredit), CStr(RsJr.Fields("ID").Value), CDate(BEDato))
						BehandlerKrav.StepOut()
						Return BehandlerKrav
					Else
						' A normal invoice is keyed by RegningGuid and dated with the latest
						' treatment date found above.
						BehandlerKrav.AddEnkeltregningTarget(CheckGuid(RsJr.Fields("RegningGuid").Value), BBoolToStr(_kredit), CStr(RsJr.Fields("ID").Value), CDate(BEDato))

						PatTest = New ADODB.Recordset
						PatTest.Open("Select * From Patient Where ActorID=" & RsJr.Fields("PID").Value, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
						If Not PatTest.EOF Then
							' OrthoRefund is kept for the sibling-discount check made after the
							' patient element is written.
							If PatTest.Fields("OrthoRecord").Value = True Then
								OrtoTrans = True
								OrtoRef = BNum(PatTest.Fields("OrthoRefund").Value)
							End If
							' A sex value of 0 is written as 9.
							Sig = BNum(PatTest.Fields("Sex").Value)
							If Sig = 0 Then
								Sig = 9
							End If
							' For a D-number patient, the ID is BuildDNumber of the birth date
							' plus the five-digit PersonalNo. Otherwise it is the birth date
							' formatted ddMMyy plus PersonalNo, so a birth date of 03.07.1985 with
							' 12345 gives 03078512345. If PersonalNo does not have exactly five
							' characters, only the ID type is written. Without a valid birth date,
							' the ID, its type and the birth date are all left empty.
							If PatTest.Fields("HasDNumber").Value <> 0 Then
								If IsDate(PatTest.Fields("BirthDate").Value) Then
									PatFødt = CDate(EDIDato(CDate(PatTest.Fields("BirthDate").Value)))
									If Len(BStr(PatTest.Fields("PersonalNo").Value)) = 5 Then
										PatNavn = "DNR"
										PatFNR = BuildDNumber(PatTest.Fields("BirthDate").Value) & BStr(PatTest.Fields("PersonalNo").Value)
									Else
										PatNavn = "DNR"
										PatFNR = Nothing
									End If
								Else
									PatFødt = Nothing
									PatNavn = Nothing
									PatFNR = Nothing
								End If
							Else
								If IsDate(PatTest.Fields("BirthDate").Value) Then
									PatFødt = CDate(EDIDato(CDate(PatTest.Fields("BirthDate").Value)))
									If Len(BStr(PatTest.Fields("PersonalNo").Value)) = 5 Then
										PatNavn = "FNR"
										PatFNR = Format(PatTest.Fields("BirthDate").Value, "ddMMyy") & BStr(PatTest.Fields("PersonalNo").Value)
									Else
										PatNavn = "FNR"
										PatFNR = Nothing
									End If
								Else
									PatFødt = Nothing
									PatNavn = Nothing
									PatFNR = Nothing
								End If
							End If
							BehandlerKrav.AddPatientTarget(LTStrTrim(PatTest.Fields("LastName").Value), Nothing, LTStrTrim(PatTest.Fields("FirstName").Value), Sig, "NO", PatFNR, PatNavn, "8116", CDate(PatFødt), "1")
						Else
							BehandlerKrav.AddPatientTarget("family", "middle", "given", "0", "NO", "00000000000", "XXX", "8116", DateTime.Parse("1990-05-01"), "1")
						End If

						' ------------------- end patient informasjana
						BehandlerKrav.StepOut()
						' Regningtype 5 gives "K" and 4 gives "Y"; any other type leaves Faktura
						' empty. A free-card date then overrides this with "F".
						If RsJr.Fields("Regningtype").Value = 5 Then
							Faktura = "K"
						ElseIf RsJr.Fields("Regningtype").Value = 4 Then
							Faktura = "Y"
						End If

						If IsDate(RsJr.Fields("PasFrikortDato").Value) Then
							Faktura = "F"
						End If
						' An OrthoRefund of 4 or 5 on an orthodontic patient marks the claim with
						' the sibling-discount code and text.
						If OrtoTrans = True AndAlso ((OrtoRef = 4) Or OrtoRef = 5) Then
							SøsknedKodeSegment22 = "S"
							SøskenText = "Søskenmoderasjon"
						End If

						' The treatment-form code is sent both as a code and as the text looked up
						' from it.
						If IsDBNull(RsJr.Fields("BehForm").Value) = False Then
							Malform = Trim(BStr(RsJr.Fields("BehForm").Value))
							BehandlingsformTekst = GetBehFormTekstFraKode(Malform)
						End If

						'Kjeder sammen informasjonen til fil
						'sjekker direkteoppgjør på oppgjøret
						'sjekker rettighet elle refusjon på oppgjørdelen
						'sjekker refuadsjetak på regningstypen på recepsjonsenheten.
						LukkRecordset(tRs)
						tRs = New ADODB.Recordset
						' This reads the same settlement row as the first query, this time for the
						' fields that decide the amounts.
						sSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
						tRs.Open(sSQL, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
						If Not tRs.EOF Then
							tvrID = BNum(tRs.Fields("ID").Value)
							Periode = Format(BStr(tRs.Fields("Dato").Value), "Short Date")
							Diagnose = BStr(tRs.Fields("PasDiagnose").Value)
							Diagnose2 = BStr(tRs.Fields("PasICD10").Value)
							RNyBeh = tRs.Fields("NyPasient").Value
							OppHPR = BStr(tRs.Fields("PasForrigeTannlege").Value)
							' FriktPasient is only ever set to True here; it starts as False.
							If BStr(tRs.Fields("PasFrikortDato").Value) <> "" Then
								FriktPasient = True
							End If
							VoksneKode = BStr(tRs.Fields("PasFrikortTrygdekontor").Value)
							DirekteOppgjor = tRs.Fields("DirekteOppgjor").Value
							' The claim type's long text is built here. For Bitt claims, the
							' refund percentage from SettRefProsent is appended a few lines
							' further down.
							tekst = NoRefTypeLangTekst09(BNum(tRs.Fields("Regningtype").Value))
							DelOppgjor = tRs.Fields("Rettighet").Value
							_RefType = BNum(tRs.Fields("Regningtype").Value)
							_RefusjonOrto = BNum(tRs.Fields("RefusjonOrto").Value)
							' For Bitt claims, a positive RefusjonOrto on the settlement makes the
							' claim orthodontic even when the patient record is not marked. A
							' settlement value of 4 or 5 then replaces the patient's OrthoRefund
							' and sets the sibling marker. For every other type, the orthodontic
							' flag and refund are reset.
							If _RefType = OpusNRefType15.Bitt Then
								'Refusjon
								If OrtoTrans = False And _RefusjonOrto > 0 Then
									'Pasienten er ikke markert ortodonti men er tydeligvis ortopasient
									' og vi setter Ortotransaksjoen til True
									OrtoTrans = True
									OrtoRef = _RefusjonOrto
									If OrtoRef = 4 Or OrtoRef = 5 Then
										SøsknedKodeSegment22 = "S"
										SøskenText = "Søskenmoderasjon"
									End If

								End If
								If OrtoTrans = True Then
									If OrtoRef <> 4 Or OrtoRef <> 5 Then
										If _RefusjonOrto = 4 Or _RefusjonOrto = 5 Then
											OrtoRef = _RefusjonOrto
											If OrtoRef = 4 Or OrtoRef = 5 Then
												SøsknedKodeSegment22 = "S"
												SøskenText = "Søskenmoderasjon"
											End If
										End If
									End If

								End If
							Else
								' Slett noe info fordi det ikke er refusjon
								OrtoTrans = False
								OrtoRef = 0
							End If

							If _RefType = OpusNRefType15.Bitt Then
								tekst = tekst & " - " & SettRefProsent(BNum(tRs.Fields("RefusjonOrto").Value)) & "%"
							End If
							DirekteGiro = tRs.Fields("DirekteGiro").Value
							DOHPR = BStr(tRs.Fields("HPR").Value)
							' The partial-settlement number is copied only when it is positive.
							If (BNum(tRs.Fields("DelOppgjorNr").Value) > 0) Then
								'Fynstakst
								DelOppgjorØre = BStr(tRs.Fields("DelOppgjorNr").Value)
							End If
						End If

						LukkRecordset(tRs)
						tRs = New ADODB.Recordset
						' All journal rows of the settlement are read, apart from rows with the
						' three listed codes. These rows become the rates in the claim.
						sSQL = "SELECT * FROM Journal WHERE Journal.TVRID = " & tvrID & " AND Kode NOT IN (32000,32001,22400)"
						tRs.Open(sSQL, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

						' Assigning Nothing makes both Decimal totals start at zero.
						Dim SumEgenAndel As Decimal = Nothing
						Dim Refusjon As Decimal = Nothing
						Dim trTullArray(11) As String
						Dim tArray(2) As String
						Dim Teller1 As Long = 1
						' The claim's own type is saved, so that a per-row switch to TUFKjort can
						' be undone for the next row and for the totals.
						Dim _RefTypeOppgj As OpusNRefType15 = _RefType

						While Not tRs.EOF
							' A fresh array is needed for every row because trArray stores a
							' reference. Without ReDim, every entry in trArray would point to the
							' last row's values.
							ReDim trTullArray(11)
							' When a row has Refusjon of 75 or more, _RefType becomes TUFKjort
							' for this row only; the next row and the sums after the loop use the
							' claim's type again.
							If BNum(tRs.Fields("Refusjon").Value) >= 75 Then
								Dim Kjort As Integer = tRs.Fields("Refusjon").Value - 75
								_RefType = OpusNRefType15.TUFKjort
							Else
								_RefType = _RefTypeOppgj
							End If
							' Teller1 numbers the rows from 1; fKH and fRef of TUFKjort rows grow with it.
							trTullArray(0) = Teller1
							If Not IsDBNull(tRs.Fields("BehDato").Value) Then
								trTullArray(1) = Format(BStr(tRs.Fields("BehDato").Value), "Short Date")
							Else
								trTullArray(1) = Format(BStr(tRs.Fields("Dato").Value), "Short Date")
							End If

							' A positive tooth number expands into its surfaces with Flater, and
							' only entries with a positive first element are kept, each with its
							' list index. Without a tooth, a numeric Jaw value expands through
							' Region, and only entries marked "J" are kept, with index 0.
							If BNum(tRs.Fields("Tann").Value) > 0 Then
								FlaterList = Flater(tRs.Fields("Tann").Value, tRs.Fields("FL1").Value, tRs.Fields("FL2").Value, tRs.Fields("FL3").Value, tRs.Fields("FL4").Value, tRs.Fields("FL5").Value, 0, 0)
								For iTann As Integer = 0 To FlaterList.Count - 1
									tRecord = FlaterList.Item(iTann)
									If tRecord(0) > 0 Then
										ReDim tArray(3)
										tArray(0) = iTann
										tArray(1) = tRecord(0)
										tArray(2) = tRecord(1)
										tArray(3) = tRecord(2)
										TannList.Add(tArray)
									End If
								Next iTann
							ElseIf Not IsDBNull(tRs.Fields("Jaw").Value) Then
								If IsNumeric(tRs.Fields("Jaw").Value) Then
									FlaterList = Region(tRs.Fields("Jaw").Value)
									For iTann As Integer = 0 To FlaterList.Count - 1
										tRecord = FlaterList.Item(iTann)
										If tRecord(2) = "J" Then
											ReDim tArray(3)
											tArray(0) = 0
											tArray(1) = tRecord(0)
											tArray(2) = tRecord(1)
											tArray(3) = tRecord(2)
											TannList.Add(tArray)
										End If
									Next iTann
								End If
							End If
							trTullArray(4) = BStr(tRs.Fields("TakstIDRef").Value)
							' The count is CodeX only when the rate uses a count and CodeX is
							' above 1. Otherwise it is 1, and it divides amounts per unit later.
							If RateUsesNoOf(BNum(tRs.Fields("Kode").Value)) And BNum(tRs.Fields("CodeX").Value) > 1 Then
								trTullArray(8) = tRs.Fields("CodeX").Value
							Else
								trTullArray(8) = 1
							End If
							'refusjon type Bitt
							If _RefType = OpusNRefType15.Bitt Then
								If DirekteOppgjor = True Then
									trTullArray(5) = BNum(tRs.Fields("FKHon").Value)
								Else
									trTullArray(5) = BNum(tRs.Fields("FKHon1").Value)
								End If
								'refusjon type bitt frikort 100 prosent det vil si gratis
							ElseIf _RefType = OpusNRefType15.BittF And _RefusjonOrto = 100 Then
								If DirekteOppgjor = True Then
									trTullArray(5) = BNum(tRs.Fields("FKHon").Value)
								Else
									trTullArray(5) = BNum(tRs.Fields("FKHon1").Value)
								End If
								' refusjon type bitt frikort mindre en 100 prosent
							ElseIf _RefType = OpusNRefType15.BittF And Not _RefusjonOrto = 100 Then
								trTullArray(5) = BNum(tRs.Fields("FKHon2").Value)
								If DirekteOppgjor Then
									If FriktPasient Then
										If BNum(trTullArray(5)) < BNum(tRs.Fields("RefHon").Value) Then
											If tRs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
												trTullArray(6) = BNum(tRs.Fields("FKHon").Value)
											Else
												trTullArray(6) = BNum(tRs.Fields("FKHon").Value)
											End If
										Else
											If tRs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
												trTullArray(6) = (BNum(tRs.Fields("RefHon").Value) * BNum(trTullArray(8))) / 2
											Else
												trTullArray(6) = BNum(tRs.Fields("RefHon").Value) * BNum(trTullArray(8))
											End If


										End If
									Else
										trTullArray(6) = BNum(tRs.Fields("FKHon").Value)
									End If
								Else
									trTullArray(6) = BNum(tRs.Fields("FKHon1").Value)
								End If
								'alle andre
							Else
								Select Case _RefType
									' Before the refund is chosen, these types take FKHon2 as the
									' fee. For Ref50 they also put its rounding remainder into the
									' patient's share: 250.60 rounds to 251, which gives a share
									' of -0.40.
									Case OpusNRefType15.PerioB, OpusNRefType15.PerioA, OpusNRefType15.SAMK, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
										' skrive eg andel
										If tRs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
											' her må oppdateres i kostnadstabelln over refusjonsbeløp
											trTullArray(7) = BNum(tRs.Fields("FKHon2").Value) - System.Convert.ToDouble(System.Decimal.Round(CDec(BNum(tRs.Fields("FKHon2").Value))))
											trTullArray(5) = BNum(tRs.Fields("FKHon2").Value)
										Else
											trTullArray(5) = BNum(tRs.Fields("FKHon2").Value)
										End If

										' With direct settlement, the refund is mainly chosen by
										' comparing the fee with RefHon. Ref50 amounts are RefHon
										' times the count, halved and then rounded with
										' Decimal.Round (banker's rounding), so 315 becomes 157.5
										' and then 158.
										If DirekteOppgjor Then
											If FriktPasient Then
												If BNum(trTullArray(5)) < BNum(tRs.Fields("RefHon").Value) Then
													If tRs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
														trTullArray(6) = System.Decimal.Round(CDec(((BNum(tRs.Fields("RefHon").Value) * BNum(trTullArray(8))) / 2)))
													Else
														trTullArray(6) = BNum(tRs.Fields("RefHon").Value) * BNum(trTullArray(8))
													End If


												Else
													If tRs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
														trTullArray(6) = System.Decimal.Round(CDec((BNum(tRs.Fields("FKHon2").Value) * BNum(trTullArray(8)))))
													Else
														trTullArray(6) = BNum(tRs.Fields("FKHon2").Value) * BNum(trTullArray(8))
													End If

												End If

											ElseIf BNum(trTullArray(5)) < BNum(tRs.Fields("RefHon").Value) Then
												If tRs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
													trTullArray(6) = System.Decimal.Round(CDec(((BNum(tRs.Fields("RefHon").Value) * BNum(trTullArray(8))) / 2)))
												Else
													trTullArray(6) = BNum(tRs.Fields("FKHon").Value)
												End If
											Else
												If tRs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
													trTullArray(6) = System.Decimal.Round(CDec(((BNum(tRs.Fields("RefHon").Value) * BNum(trTullArray(8))) / 2)))
												Else
													trTullArray(6) = BNum(tRs.Fields("RefHon").Value) * BNum(trTullArray(8))
												End If

											End If


											' Exit Select leaves the Select Case on the refund
											' type, so execution continues at the share
											' reconciliation.
											Exit Select
										Else
											' Without direct settlement, Ref50 rows get half of
											' RefHon times the count. Other rows get FKHon1 when
											' the fee is below RefHon, and otherwise RefHon times
											' the count.
											If tRs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
												trTullArray(6) = System.Decimal.Round(CDec(((BNum(tRs.Fields("RefHon").Value) * BNum(trTullArray(8))) / 2)))
												Exit Select
											Else
												If trTullArray(5) < BNum(tRs.Fields("RefHon").Value) Then
													trTullArray(6) = BNum(tRs.Fields("FKHon1").Value)
													Exit Select
												Else
													trTullArray(6) = BNum(tRs.Fields("RefHon").Value) * BNum(trTullArray(8))
													Exit Select
												End If
											End If
										End If
									' TUFKjort rows carry no refund. Their fee is stored both in
									' the row and in fKH at the row's number, with zero in fRef.
									Case OpusNRefType15.TUFKjort
										If Teller1 > UBound(fKH) Then ReDim Preserve fKH(Teller1), fRef(Teller1)
										If DirekteOppgjor Then
											fKH(Teller1) = BNum(tRs.Fields("FKHon").Value)
											trTullArray(5) = BNum(tRs.Fields("FKHon").Value)
										Else
											fKH(Teller1) = BNum(tRs.Fields("FKHon1").Value)
											trTullArray(5) = BNum(tRs.Fields("FKHon1").Value)
										End If
										fRef(Teller1) = 0
										trTullArray(6) = 0
									' For every other type, the fee is FKHon2 rounded to a whole
									' amount, and the refund is FKHon or FKHon1 depending on
									' direct settlement.
									Case Else
										'FKHon2 = egen andel
										trTullArray(5) = System.Decimal.Round(CDec(BNum(tRs.Fields("FKHon2").Value)))
										If DirekteOppgjor Then
											trTullArray(6) = BNum(tRs.Fields("FKHon").Value)
										Else
											trTullArray(6) = BNum(tRs.Fields("FKHon1").Value)
										End If
								End Select
							End If

							' lagt til fradrag for egen andel

							If BNum(trTullArray(5)) < 0 And BNum(trTullArray(6)) < 0 Then
								trTullArray(7) = BNum(trTullArray(5)) - BNum(trTullArray(6))
							ElseIf BNum(trTullArray(5)) < BNum(trTullArray(6)) Then
								trTullArray(6) = BNum(trTullArray(5))
								trTullArray(7) = 0
							Else
								'Der var både manglende og for mye fratrekk av egenandel

								If tRs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
									trTullArray(7) = System.Decimal.Round(CDec(BNum(trTullArray(5)))) - System.Decimal.Round(CDec(BNum(trTullArray(6))))
								Else
									trTullArray(7) = BNum(trTullArray(5)) - BNum(trTullArray(6))
								End If

							End If
							' Rate codes 423 and 504 override the amounts above. On refund types,
							' the fee becomes 0 with an 80 percent refund and a 20 percent share
							' of FKHon2, so 1000 becomes 800 and 200, and PerioB keeps a share of
							' 0. The exception is free-card patients on free-card types, who keep
							' FKHon2 as the fee.
							If (trTullArray(4) = "423" Or trTullArray(4) = "504") Then
								If IsRefTakst15(_RefType) Then
									If IsFrikortRef15(_RefType, "") Then
										If FriktPasient = True Then
											trTullArray(5) = 0
											If DirekteOppgjor Then
												If _RefType = OpusNRefType15.PerioB Then
													trTullArray(7) = 0
												Else
													trTullArray(7) = BNum(tRs.Fields("FKHon2").Value) - System.Decimal.Round(CDec(BNum(tRs.Fields("FKHon2").Value)))
												End If
												trTullArray(5) = BNum(tRs.Fields("FKHon2").Value)
											Else
												trTullArray(6) = BNum(tRs.Fields("FKHon2").Value) / 100 * 80
												If _RefType = OpusNRefType15.PerioB Then
													trTullArray(7) = 0
												Else
													trTullArray(7) = BNum(tRs.Fields("FKHon2").Value) / 100 * 20
												End If
											End If

										Else
											trTullArray(5) = 0
											trTullArray(6) = BNum(tRs.Fields("FKHon2").Value) / 100 * 80
											If _RefType = OpusNRefType15.PerioB Then
												trTullArray(7) = 0
											Else
												trTullArray(7) = BNum(tRs.Fields("FKHon2").Value) / 100 * 20
											End If ' If _RefType = OpusNRefType15.PerioB
										End If ' If FriktPasient = True
									Else 'if IsFrikortRef15
										trTullArray(5) = 0
										trTullArray(6) = BNum(tRs.Fields("FKHon2").Value) / 100 * 80
										If _RefType = OpusNRefType15.PerioB Then
											trTullArray(7) = 0
										Else
											trTullArray(7) = BNum(tRs.Fields("FKHon2").Value) / 100 * 20
										End If ' If _RefType = OpusNRefType15.PerioB
									End If ' If IsFrikortRef15
								Else  'Is not refusjon type
									' On non-refund types, free-card patients keep FKHon2 as the
									' fee. Other patients on free-card types send FKHon with empty
									' refund and share slots. All remaining cases send the fee
									' with a zero refund and a zero share.
									If IsFrikortRef15(_RefType, "") Then
										If FriktPasient = True Then
											If _RefType = OpusNRefType15.PerioB Then
												trTullArray(7) = 0
											Else
												trTullArray(7) = BNum(tRs.Fields("FKHon2").Value) - System.Decimal.Round(CDec(BNum(tRs.Fields("FKHon2").Value)))
											End If

											trTullArray(5) = BNum(tRs.Fields("FKHon2").Value)
										Else ' If FriktPasient = True
											trTullArray(5) = BNum(tRs.Fields("FKHon").Value)
											trTullArray(6) = ""
											trTullArray(7) = ""
										End If
									Else ' If IsFrikortRef15
										If DirekteOppgjor Then
											If _RefType = OpusNRefType15.TUF OrElse _RefType = OpusNRefType15.TUFKjort Then
												trTullArray(6) = 0

												trTullArray(5) = BNum(tRs.Fields("FKHon").Value)
											Else
												trTullArray(5) = BNum(tRs.Fields("FKHon").Value)
												trTullArray(6) = 0
											End If

										ElseIf _RefType = OpusNRefType15.TUF OrElse _RefType = OpusNRefType15.TUFKjort Then
											trTullArray(6) = 0
											trTullArray(5) = BNum(tRs.Fields("FKHon1").Value)
										Else
											trTullArray(5) = BNum(tRs.Fields("FKHon1").Value)
											trTullArray(6) = 0
										End If
										trTullArray(7) = 0
									End If
								End If
							End If
							'Spesialkoder #808080 klager ingen egen andel
							Select Case _RefType
								Case OpusNRefType15.Protetikkrefusjon, OpusNRefType15.TUFKjort
									Select Case trTullArray(4)
										Case "201", "202", "203", "204", "210", "211", "212", "301", "302", "303", "304", "306"
											trTullArray(6) = BNum(tRs.Fields("FKHon").Value)
									End Select
									Exit Select
								Case OpusNRefType15.PerioB, OpusNRefType15.PerioA
									Select Case trTullArray(4)
										Case "423", "504"
										Case Else
											trTullArray(7) = 0
									End Select
									If trTullArray(4) = "501" And tRs.Fields("Refusjon").Value = 10 Then
										If FriktPasient = True Then
											trTullArray(5) = BNum(tRs.Fields("FKHon2").Value)
											trTullArray(7) = 0
											trTullArray(11) = tRs.Fields("Refusjon").Value
										Else
											trTullArray(5) = 0
											trTullArray(6) = 0
											trTullArray(7) = 0
											trTullArray(11) = tRs.Fields("Refusjon").Value
										End If
									End If
									Exit Select
								Case OpusNRefType15.SAMK
									Select Case trTullArray(4)
										Case "705", "706", "707"
											trTullArray(7) = 0
											' Tils. tann for oppgjøret
									End Select
							End Select

							'Summer det som blir sendt til trygden
							Refusjon = Refusjon + BNum(trTullArray(6))
							SumEgenAndel = SumEgenAndel + BNum(trTullArray(7))
							Takst = Takst + BNum(trTullArray(5))
							'lgger sumen til stort behandlings uttrykk som skal til xml
							' r men det ikke er refusjon kan vi ogå legge til egenandel
							' uten refusjon vil egen andel være lik null
							If IsRefTakst15(_RefType) Then
								If FriktPasient = True Then
									BBelop = BBelop + BNum(trTullArray(5))
								Else
									BBelop = BBelop + BNum(trTullArray(6))
								End If
							Else
								BBelop = BBelop + BNum(trTullArray(5))
							End If
							If FriktPasient Then
								BBelop += BNum(trTullArray(7))
							End If
							trArray.Add(trTullArray)
							Teller1 = Teller1 + 1
							tRs.MoveNext()
						End While
						LukkRecordset(tRs)
						tRs = Nothing
						' The last row may have left _RefType at TUFKjort, so the claim's own type
						' is restored before the totals are adjusted.
						_RefType = _RefTypeOppgj

						'Fikser sumene
						If IsRefTakst15(_RefType) = False Then
							If _RefType = OpusNRefType15.PerioB Then
								SumEgenAndel = Nothing
							Else
								SumEgenAndel = Nothing
							End If
						End If
						If _RefType = OpusNRefType15.PerioB OrElse _RefType = OpusNRefType15.Protetikkrefusjon OrElse _RefType = OpusNRefType15.TUFKjort OrElse _RefType = OpusNRefType15.DOKIRURGI OrElse _RefType = OpusNRefType15.BittF OrElse _RefType = OpusNRefType15.RøntgenLege Then
							If _RefType = OpusNRefType15.PerioB Then
								SumEgenAndel = Nothing
							Else
								SumEgenAndel = Nothing
							End If
						End If

						' At 100 percent BittF, the share total is dropped and the whole fee total
						' is added to BBelop.
						If _RefType = OpusNRefType15.BittF AndAlso _RefusjonOrto = 100 Then
							SumEgenAndel = Nothing
							BBelop = BBelop + Takst
						End If

						' For free-card patients the share is folded into tTakst, and no share
						' total is sent.
						If FriktPasient Then
							tTakst = SumEgenAndel + Refusjon
							SumEgenAndel = Nothing
						Else
							tTakst = Refusjon
						End If

						JrIDSom = tvrID
						If _RefType = OpusNRefType15.PerioB Then
							SumEgenAndel = Nothing

						End If
						' The treatment element takes the invoice code, the illness-list item and
						' the practitioner's HPR from the settlement row, along with the sibling
						' marker, the treatment form, and the share and BBelop totals in NOK. A
						' share total left as Nothing is passed as 0.
						BehandlerKrav.AddBehandlingTarget(Faktura,
														  "1",
														  Trim(BStr(RsJr.Fields("Sykdomslistepunkt").Value)),
														  Nothing,
														  Nothing,
														  Nothing,
														  Nothing,
														  Trim(BStr(RsJr.Fields("HPR").Value)),
														  SøsknedKodeSegment22,
														  SøskenText,
														  Malform,
														  BehandlingsformTekst,
														  SumEgenAndel,
														  "NOK",
														  BBelop,
														  "NOK")

						'********** kan det være tilfelle hvor legen ikke har icd10 må derfor denne tas bort ved feknings
						If BStr(RsJr.Fields("PasICD10").Value) <> "" Then
							' A diagnosis that the handler rejects is reported to the user. The
							' claim is then finished without it instead of failing as a whole.
							Try
								BehandlerKrav.AddDiagnose(BStr(RsJr.Fields("PasICD10").Value), "7110")
							Catch ex As Exception
								UserMessage.ShowError("Oppgjør " & RsJr.Fields("ID").Value & ", pas. " & If(PatTest.EOF, "", PatTest.Fields("CustomerNo").Value & " " & PatTest.Fields("Displayedname").Value) & vbCrLf &
													  "Feil i diagnose - vanligste feil er at kapittel er valgt som diagnose." &
													  "Diagnose blir ikke skrevet til xml." & vbCrLf & ex.Message)

								HasError = False
							End Try

						End If
						'write processenCodes No reg.iper for a tjenesten
						For Teller1 = 0 To trArray.Count - 1
							tRecord = trArray.Item(Teller1)

							If BNum(tRecord(6)) <> 0 Or (tRecord(4) = "501" And BNum(tRecord(11)) = 10) Then
								If tRecord(8) > 1 Then
									If FriktPasient Then
										' bruker fkhon alltid
										BehandlerKrav.AddTakst(tRecord(5) / tRecord(8), "NOK", tRecord(4), (tRecord(8)))
									Else
										BehandlerKrav.AddTakst(tRecord(6) / tRecord(8), "NOK", tRecord(4), (tRecord(8)))
									End If
								Else
									If FriktPasient Then
										' bruker fkhon alltid
										BehandlerKrav.AddTakst(tRecord(5), "NOK", tRecord(4), (tRecord(8)))
									Else
										BehandlerKrav.AddTakst(tRecord(6), "NOK", tRecord(4), (tRecord(8)))
									End If

								End If
							Else
								If BNum(tRecord(5)) <> 0 Then
									If tRecord(8) > 1 Then
										BehandlerKrav.AddTakst(tRecord(5) / tRecord(8), "NOK", tRecord(4), (tRecord(8)))
									Else
										BehandlerKrav.AddTakst(tRecord(5), "NOK", tRecord(4), (tRecord(8)))
									End If
								End If
							End If
							EgenAndelRest = BNum(SumEgenAndel)

						Next Teller1

						' When no row named a tooth or a region and the insurance system is
						' IS2015, every region marked "J" from Region(0) is added, so that the
						' claim still has at least one location.
						If TannList.Count = 0 Then
							Select Case InsuranceSystem
								Case OpusNInsuranceSystem.IS2015
									FlaterList = Region(0)
									For Teller1 = 0 To FlaterList.Count - 1
										tRecord = FlaterList.Item(Teller1)
										If tRecord(2) = "J" Then

											ReDim tArray(3)
											tArray(0) = 0
											tArray(1) = tRecord(0)
											tArray(2) = tRecord(1)
											tArray(3) = tRecord(2)
											TannList.Add(tArray)
										End If
									Next Teller1
							End Select
						End If
						'hvis ikke flater eller region er valgt  legg til alle kariessjekk alle flater eller regioner
						For Teller1 = 0 To TannList.Count - 1
							tRecord = TannList.Item(Teller1)
							Select Case InsuranceSystem
								Case OpusNInsuranceSystem.IS2015
									If tRecord(1) > 0 And tRecord(3) <> "J" Then
										BehandlerKrav.AddTann(tRecord(1) & tRecord(2), tRecord(3))
									Else
										BehandlerKrav.AddTann(tRecord(1), tRecord(2))
									End If
								Case Else
									If tRecord(1) > 0 Then
										BehandlerKrav.AddTann(tRecord(1) & tRecord(2), tRecord(3))
									End If
							End Select

						Next Teller1

						' These two StepOut calls close the treatment element and the invoice
						' target, mirroring the single StepOut on the credit path.
						BehandlerKrav.StepOut()
						BehandlerKrav.StepOut()

					End If ' Kredit
				End If
			End If
		Catch ex As Exception
			' The handler is replaced by Nothing, so the caller cannot send a claim that was only
			' partly filled.
			BehandlerKrav = Nothing
		Finally
			' Finally closes all three recordsets whichever path returned, including the early
			' return on the credit path.
			LukkRecordset(tRs)
			LukkRecordset(RsJr)
			LukkRecordset(PatTest)
		End Try
		Return BehandlerKrav
	End Function
End Class
End Namespace
