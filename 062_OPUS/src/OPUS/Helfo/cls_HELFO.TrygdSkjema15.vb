' Builds one electronic single-bill claim from a bill row in TKassen, found through a journal ID,
' by calling methods on the BehandlerKrav builder in a fixed order. The order is the bill target,
' the patient target, the treatment target, the teeth or jaw regions, the priced lines, and
' finally the sum. A credit call adds only the bill target and returns. Otherwise the journal rows
' of the bill are read one by one into per-line amount arrays, and running totals are kept for the
' sum. Any exception yields Nothing, and all recordsets are closed in Finally.
Imports OPUS.BusinessLogic.BizRegistration
Imports System.Data.OleDb
Imports OPUS.Klassifiseringer.Direktoratet.Rettighetskoder
Imports OPUS.MessageTools.Helfo.P3.Components
Imports OPUS.Misc

Namespace OPUS.Helfo
Partial Public Class cls_HELFO


	''' <summary>
	''' Returns the BehandlerKrav object it was given after filling it in, or Nothing if any step
	''' throws. When jrID is zero or negative, the builder comes back untouched. The Add...Target
	''' and StepOut calls must stay balanced: StepOut follows the patient target once, and is called
	''' twice at the end after the treatment target.
	''' </summary>
	Public Function SkrivNoTrygdSkjema15(ByVal BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False, Optional ByVal _kredit As Boolean = False)
		Dim CopyID As Long
		Dim i As Long
		Dim sSql As String
		Dim rs As ADODB.Recordset
		Dim rsTKassen As ADODB.Recordset = Nothing
		Dim rsPat As ADODB.Recordset = Nothing
		Dim Hon1 As Decimal
		Dim Hon2 As Decimal
		Dim HonTUF As Decimal
		' sHon and sSumRef are indexed by the 1-based row counter i and grown in the TUFKjort
		' branch once a bill has more than 30 rows.
		Dim sHon(30) As String
		Dim sRef(30) As String
		Dim sSumNotRef(30) As String
		Dim sSumRef(30) As String
		Dim sPresc As String
		Dim sTann(30) As String
		Dim sHPR As String

		Dim sIDNoChar As String
		Dim sIDNo As String
		Dim FodDato As DateTime
		Dim sGender As String
		Dim OrthoRecord As Boolean

		Dim frikortDato As Boolean

		Dim UtgiftType As OpusNRefType15	'P3

		Dim RefTypeText As String

		Dim OrgReg As Boolean
		Dim OrthoUtgift As OpusNRefusion
		Dim iOrthoRef As Integer
		Dim DirekteGiro As Boolean
		Dim Direkte As Boolean

		Dim TUFRef As Integer

		' Running total passed as the second amount to AddEnkeltregningSumKrav; which line slot is
		' added depends on bill type and frikort status.
		Dim tHonAlt2 As Double = 0

		Dim sRefSum As String

		' itemList collects 4-element tooth or region entries across all journal rows of the bill.
		' itemTakst collects one Tannmerking array per row. itemTAnn holds the raw result of
		' Flater or Region.
		Dim itemList As New ArrayList
		Dim itemTAnn As New ArrayList
		Dim itemTakst As New ArrayList
		Dim TakstItem As String()
		Dim TAnnTakst As String()

		' *FE-43316.

		Dim orthoSep As String = Nothing
		Dim orthoMeld As String = Nothing
		Dim behForm As String = Nothing
		Dim behFormTekst As String = Nothing

		Dim behDato As String = Nothing
		Dim inaktivBasert As String = Nothing


		Try

			' A non-positive journal ID skips all work and returns the builder as passed in.
			If jrID > 0 Then

				rs = New ADODB.Recordset
				' Finds the bill that the given journal row belongs to. CopyID is then used as the
				' key for every later bill and journal query, and the journal Dato becomes the
				' fallback treatment date.
				sSql = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato, Journal.BehDato FROM TKassen" & _
					   " LEFT JOIN Journal ON TKassen.ID = Journal.TVRID" & _
					   " WHERE Journal.ID = " & jrID
				rs.Open(sSql, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				If Not rs.EOF Then
					CopyID = BNum(rs("ID").Value)
					inaktivBasert = EDIDato(rs("Dato").Value)
				End If
				rs.Close()
				' *FE-43316 Get BehDato
				rs = New ADODB.Recordset
				' Takes the latest BehDato over all journal rows of the bill. An aggregate query
				' returns a row even when nothing matches, so the null check below is what covers
				' a bill with no dated rows.
				sSql = "SELECT MAX(BehDato) AS Behdato FROM Journal WHERE (TVRID = " & CopyID & ")"
				rs.Open(sSql, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

				If Not rs.EOF Then
					If Not IsDBNull(rs.Fields("BehDato").Value) Then
						behDato = rs.Fields("BehDato").Value
					Else
						behDato = inaktivBasert
					End If
				End If
				rs.Close()
				' Start bygging av avdivk
				rsTKassen = New ADODB.Recordset
				sSql = "Select * From TKassen Where ID=" & CopyID
				rsTKassen.Open(sSql, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
				If rsTKassen.EOF = False Then
					' In credit mode, the bill target uses KredittGuid and is closed at once with
					' StepOut, so no patient, treatment or line data is sent. The normal path uses
					' RegningGuid and leaves the target open for the nested targets added below.
					If _kredit Then
						BehandlerKrav.AddEnkeltregningTarget(CheckGuid(rsTKassen("KredittGuid").Value), BBoolToStr(_kredit), rsTKassen("ID").Value, behDato, Nothing)
						BehandlerKrav.StepOut()
						rsTKassen.Close()
						Return BehandlerKrav
					Else
						BehandlerKrav.AddEnkeltregningTarget(CheckGuid(rsTKassen("RegningGuid").Value), BBoolToStr(_kredit), rsTKassen("ID").Value, behDato, Nothing)
					End If

					rsPat = New ADODB.Recordset
					rsPat.Open("Select * From Patient Where ActorID=" & rsTKassen("PID").Value, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
					If rsPat.EOF = False Then
						If rsPat("OrthoRecord").Value = True Then
							OrthoRecord = True
							OrthoUtgift = BNum(rsPat("OrthoRefund").Value)
						End If
						' A sex code of zero, or one that BNum turns into zero, is sent as 9.
						sGender = CStr(BNum(rsPat("Sex").Value))
						If sGender = 0 Then sGender = 9
						' D-number patients get their ID from BuildDNumber plus the 5-character
						' personal number. Others get ddMMyy plus the personal number, so birth
						' date 01.05.1990 with 12345 gives 01059012345. A personal number of any
						' other length keeps the ID type but sends no number, and an invalid birth
						' date clears all three values.
						If rsPat("HasDNumber").Value <> 0 Then
							If IsDate(rsPat("BirthDate").Value) Then
								FodDato = EDIDato(rsPat("BirthDate").Value)
								If Len(BStr(rsPat("PersonalNo").Value)) = 5 Then
									sIDNoChar = "DNR"
									sIDNo = BuildDNumber(rsPat("BirthDate").Value) & BStr(rsPat("PersonalNo").Value)
								Else
									sIDNoChar = "DNR"
									sIDNo = Nothing
								End If
							Else
								FodDato = Nothing
								sIDNoChar = Nothing
								sIDNo = Nothing
							End If
						Else
							If IsDate(rsPat("BirthDate").Value) Then
								FodDato = EDIDato(rsPat("BirthDate").Value)
								If Len(BStr(rsPat("PersonalNo").Value)) = 5 Then
									sIDNoChar = "FNR"
									sIDNo = Format(rsPat("BirthDate").Value, "ddMMyy") & BStr(rsPat("PersonalNo").Value)
								Else
									sIDNoChar = "FNR"
									sIDNo = Nothing
								End If
							Else
								FodDato = Nothing
								sIDNoChar = Nothing
								sIDNo = Nothing
							End If
						End If
						BehandlerKrav.AddPatientTarget(LTStrTrim(rsPat("LastName").Value), Nothing, LTStrTrim(rsPat("FirstName").Value), sGender, "NO", sIDNo, sIDNoChar, "8116", FodDato, "1", Nothing)
					Else
						BehandlerKrav.AddPatientTarget("family", "middle", "given", "0", "NO", "00000000000", "XXX", "8116", DateTime.Parse("1990-05-01"), "1", Nothing)
					End If
					rsPat.Close()
					BehandlerKrav.StepOut()

					' Regningtype 5 gives K, 4 gives Y, and other types leave sPresc as Nothing. A
					' valid frikort date on the bill overrides both with F.
					If rsTKassen("Regningtype").Value = 5 Then
						sPresc = "K"
					ElseIf rsTKassen("Regningtype").Value = 4 Then
						sPresc = "Y"
					End If
					If IsDate(rsTKassen("PasFrikortDato").Value) Then
						sPresc = "F"
					End If

					' Ref60 or Ref90 on the patient's ortho refund marks the claim with the S flag
					' and the sibling text, and both are passed to AddBehandlingTarget.
					If OrthoRecord Then
						If OrthoUtgift = OpusNRefusion.Ref60 Or OrthoUtgift = OpusNRefusion.Ref90 Then
							orthoSep = "S"
							orthoMeld = "Søskenmoderasjon"
						End If
					End If

					' *FE-43316 Søke etter og sette behandlingsform før takster legges til.
					If Not IsDBNull(rsTKassen.Fields("BehForm").Value) Then
						behForm = Trim(BStr(rsTKassen.Fields("BehForm").Value))
						behFormTekst = GetBehFormTekstFraKode(behForm)
					End If

					' Reads the same joined bill row again to load the per-bill flags used by the
					' line loop: direct settlement, Regningtype, RefusjonOrto, DirekteGiro and
					' HPR.
					rs = New ADODB.Recordset
					sSql = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato" & _
						   " FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID" & _
						   " WHERE Journal.ID = " & jrID
					rs.Open(sSql, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
					If Not rs.EOF Then
						CopyID = BNum(rs("ID").Value)
						Dim sBehDato As String = Format(BStr(rs("Dato").Value), "Short Date")
						Dim PasDiag As String = BStr(rs("PasDiagnose").Value)
						Dim PasDiagICD10 As String = BStr(rs("PasICD10").Value)
						Dim NyPasient As Boolean = rs("NyPasient").Value
						Dim ForrigeBehandler As String = BStr(rs("PasForrigeTannlege").Value)
						' frikortDato only records that the bill has a frikort date, and it
						' switches many of the amount rules below.
						If BStr(rs("PasFrikortDato").Value) <> "" Then
							frikortDato = True
						End If
						Dim PasFK_TrygdeKont As String = BStr(rs("PasFrikortTrygdekontor").Value)
						Direkte = rs("DirekteOppgjor").Value
						RefTypeText = NoRefTypeLangTekst15(BNum(rs("Regningtype").Value))
						OrgReg = rs("Rettighet").Value
						UtgiftType = BNum(rs("Regningtype").Value)
						iOrthoRef = BNum(rs("RefusjonOrto").Value)

						' For Bitt bills, a bill-level RefusjonOrto above zero makes the bill
						' ortho when the patient row did not, and the sibling flag is recomputed
						' from it.
						If UtgiftType = OpusNRefType15.Bitt Then

							If Not OrthoRecord And iOrthoRef > 0 Then
								OrthoRecord = True
								OrthoUtgift = iOrthoRef
								If OrthoUtgift = OpusNRefusion.Ref60 Or OrthoUtgift = OpusNRefusion.Ref90 Then
									orthoSep = "S"
									orthoMeld = "Søskenmoderasjon"
								End If
							End If
							If OrthoRecord Then
								If OrthoUtgift <> OpusNRefusion.Ref60 Or OrthoUtgift <> OpusNRefusion.Ref90 Then
									' A bill RefusjonOrto of 4 or 5 replaces the ortho refund
									' taken from the patient and sets the sibling flag again.
									If iOrthoRef = 4 Or iOrthoRef = 5 Then
										OrthoUtgift = iOrthoRef
										If OrthoUtgift = OpusNRefusion.Ref60 Or OrthoUtgift = OpusNRefusion.Ref90 Then
											orthoSep = "S"
											orthoMeld = "Søskenmoderasjon"
										End If
									End If
								End If
							End If
						Else
							' For all other bill types, the ortho state from the patient row is
							' discarded.
							OrthoRecord = False
							OrthoUtgift = OpusNRefusion.Ref0
						End If
						If UtgiftType = OpusNRefType15.Bitt Then
							RefTypeText = RefTypeText & " - " & SettRefProsent(BNum(rs("RefusjonOrto").Value)) & "%"
						End If
						DirekteGiro = rs("DirekteGiro").Value
						sHPR = BStr(rs("HPR").Value)
						If BNum(rs("DelOppgjorNr").Value) > 0 Then
							Dim DelOppgjorAvRegning As String = BStr(rs("DelOppgjorNr").Value)
						End If
					End If
					rs.Close()

					rs = New ADODB.Recordset

					' Loads every journal line of the bill except codes 32000, 32001 and 22400,
					' which never appear as claim lines.
					sSql = "SELECT * FROM Journal WHERE Journal.TVRID = " & CopyID & " AND Kode NOT IN (32000,32001,22400)"
					rs.Open(sSql, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
					Hon1 = 0
					Hon2 = 0

					' Per-line layout: 0 is the row number, 1 the date, 4 the takst code, 5 the
					' line amount, 6 the amount normally sent with AddTakst, 7 the remainder of 5
					' minus 6, 8 the count, and 11 the Refusjon marker for code 501.
					Dim Tannmerking(11) As String
					Dim arrTAnn(2) As String

					i = 1
					' Keeps the bill's own type, because UtgiftType is overwritten per row by the
					' TUFKjort rule and must be restored after the loop.
					Dim UtgiftTypeOppgj As OpusNRefType15 = UtgiftType

					While Not rs.EOF

						' A new array is needed for each row because itemTakst stores the
						' reference. Reusing one array would make every stored line equal to the
						' last row.
						Tannmerking = New String(11) {}
						' A Refusjon value of 75 or more switches UtgiftType to TUFKjort for this
						' row only. TUFRef keeps the offset, e.g. 80 gives 5. Other rows and the
						' post-loop Hon2 rules keep the bill's UtgiftType.
						If BNum(rs("Refusjon").Value) >= 75 Then
							TUFRef = CInt(rs("Refusjon").Value - 75)
							UtgiftType = OpusNRefType15.TUFKjort
						Else
							UtgiftType = UtgiftTypeOppgj
						End If

						Tannmerking(0) = i
						If Not IsDBNull(rs.Fields("BehDato").Value) Then
							Tannmerking(1) = Format(BStr(rs.Fields("BehDato").Value), "Short Date") ' Bruker behDato istedetfor Dato
						Else
							Tannmerking(1) = Format(BStr(rs.Fields("Dato").Value), "Short Date")
						End If
						' A tooth number goes through Flater, and only entries whose first element
						' is above zero are kept, tagged with their position j. Without a tooth, a
						' numeric Jaw value goes through Region, and only entries flagged J are
						' kept.
						If BNum(rs.Fields("Tann").Value) > 0 Then
							itemTAnn = Flater(rs.Fields("Tann").Value, rs.Fields("FL1").Value, rs.Fields("FL2").Value, rs.Fields("FL3").Value, rs.Fields("FL4").Value, rs.Fields("FL5").Value, 0, 0)

							For j As Integer = 0 To itemTAnn.Count - 1
								TAnnTakst = itemTAnn(j)
								If TAnnTakst(0) > 0 Then

									' The array is created fresh for each entry for the same
									' reason as Tannmerking: itemList holds references.
									arrTAnn = New String(3) {}
									arrTAnn(0) = j
									arrTAnn(1) = TAnnTakst(0)
									arrTAnn(2) = TAnnTakst(1)
									arrTAnn(3) = TAnnTakst(2)
									itemList.Add(arrTAnn)

								End If
							Next
						Else
							If Not IsDBNull(rs.Fields("Jaw").Value) Then
								If IsNumeric(rs("Jaw").Value) Then
									itemTAnn = Region(rs.Fields("Jaw").Value)
									For j As Integer = 0 To itemTAnn.Count - 1
										TAnnTakst = itemTAnn(j)
										If TAnnTakst(2) = "J" Then
											arrTAnn = New String(3) {}
											arrTAnn(0) = 0
											arrTAnn(1) = TAnnTakst(0)
											arrTAnn(2) = TAnnTakst(1)
											arrTAnn(3) = TAnnTakst(2)
											itemList.Add(arrTAnn)
										End If
									Next
								End If

							End If
						End If
						Tannmerking(4) = BStr(rs.Fields("TakstIDRef").Value)
						' The count is CodeX only when the rate uses a number of units and CodeX
						' is above 1; otherwise it is 1. Slot 8 later divides the sent amount.
						If RateUsesNoOf(BNum(rs("Kode").Value)) And (BNum(rs("CodeX").Value) > 1) Then
							Tannmerking(8) = rs("CodeX").Value
						Else
							Tannmerking(8) = 1
						End If

						' Picks the line amount (slot 5) and the sent amount (slot 6) by type.
						' Direct settlement reads FKHon, otherwise FKHon1, and most refund types
						' take FKHon2 for slot 5.
						Select Case UtgiftType
							Case OpusNRefType15.Bitt
								If Direkte Then
									Tannmerking(5) = BNum(rs("FKHon").Value)
								Else
									Tannmerking(5) = BNum(rs("FKHon1").Value)
								End If
							' BittF with RefusjonOrto 100 is priced like Bitt. Other BittF lines
							' use FKHon2, and under direct settlement with frikort, slot 6 is
							' built from RefHon scaled by the count.
							Case OpusNRefType15.BittF
								If iOrthoRef = 100 Then
									If Direkte Then
										Tannmerking(5) = BNum(rs("FKHon").Value)
									Else
										Tannmerking(5) = BNum(rs("FKHon1").Value)
									End If
								Else

									Tannmerking(5) = BNum(rs("FKHon2").Value)

									If Direkte Then

										If frikortDato Then

											If BNum(Tannmerking(5)) < BNum(rs("RefHon").Value) Then

												If rs("Refusjon").Value = OpusNRefusion.Ref50 Then
													' Dette er kun en tekst - oppgis i begrunnelse
													Tannmerking(6) = BNum(rs("FKHon").Value)
												Else
													Tannmerking(6) = BNum(rs("FKHon").Value)
												End If
											Else

												' Example: RefHon 400 with count 2 gives 400 under
												' Ref50 (halved) and 800 otherwise.
												If rs("Refusjon").Value = OpusNRefusion.Ref50 Then
													Tannmerking(6) = BNum(rs("RefHon").Value) * BNum(Tannmerking(8)) / 2
												Else
													Tannmerking(6) = BNum(rs("RefHon").Value) * BNum(Tannmerking(8))
												End If
											End If

										Else
											Tannmerking(6) = BNum(rs("FKHon").Value)
										End If

									Else

										Tannmerking(6) = BNum(rs("FKHon1").Value)

									End If
								End If
							'-----------------------------------------------------------------
							Case OpusNRefType15.PerioB, OpusNRefType15.PerioA, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege, OpusNRefType15.TUFKjort

								Select Case UtgiftType
									Case OpusNRefType15.TUFKjort
										' Grows both arrays to index i, so row 31 extends them to
										' 31 while keeping the existing values.
										If i > UBound(sHon) Then ReDim Preserve sHon(CInt(i)), sSumRef(CInt(i))
										If Direkte Then

											sHon(i) = BNum(rs("FKHon").Value)

											Tannmerking(5) = BNum(rs("FKHon").Value)

										Else

											sHon(i) = BNum(rs("FKHon1").Value)

											Tannmerking(5) = BNum(rs("FKHon1").Value)

										End If

										sSumRef(i) = 0

										Tannmerking(6) = 0

									Case Else
										If UtgiftType = OpusNRefType15.PerioB Then
											Tannmerking(7) = 0
										Else
											Tannmerking(7) = BNum(rs("FKHon2").Value) - Math.Round(CDec(BNum(rs("FKHon2").Value)))
										End If
										Tannmerking(5) = BNum(rs("FKHon2").Value)

										If Direkte Then

											If frikortDato Then

												' With direct settlement and frikort, slot 6 comes
												' from RefHon when FKHon2 is below RefHon, and from
												' FKHon2 times the count otherwise.
												If BNum(Tannmerking(5)) < BNum(rs("RefHon").Value) Then

													If rs("Refusjon").Value = OpusNRefusion.Ref50 Then
														' Decimal Math.Round rounds halves to even, so
														' RefHon 301 at Ref50 gives 150.5, which becomes
														' 150.
														Tannmerking(6) = Math.Round(CDec(BNum(rs("RefHon").Value) * BNum(Tannmerking(8)) / 2))

													Else
														Tannmerking(6) = BNum(rs("RefHon").Value) * BNum(Tannmerking(8))

													End If

												Else
													If rs("Refusjon").Value = OpusNRefusion.Ref50 Then
														Tannmerking(6) = Math.Round(CDec(BNum(rs("FKHon2").Value) * BNum(Tannmerking(8))))
													Else
														Tannmerking(6) = BNum(rs("FKHon2").Value) * BNum(Tannmerking(8))

													End If
												End If

											Else
												If BNum(Tannmerking(5)) < BNum(rs("RefHon").Value) Then
													If rs("Refusjon").Value = OpusNRefusion.Ref50 Then
														Tannmerking(6) = Math.Round(CDec(BNum(rs("RefHon").Value) * BNum(Tannmerking(8)) / 2))
													Else
														Tannmerking(6) = BNum(rs("FKHon").Value)
													End If
												Else
													If rs("Refusjon").Value = OpusNRefusion.Ref50 Then
														Tannmerking(6) = Math.Round(CDec(BNum(rs("RefHon").Value) * BNum(Tannmerking(8)) / 2))
													Else
														Tannmerking(6) = BNum(rs("RefHon").Value) * BNum(Tannmerking(8))
													End If
												End If
											End If
										Else
											If rs("Refusjon").Value = OpusNRefusion.Ref50 Then
												Tannmerking(6) = Math.Round(CDec(BNum(rs("RefHon").Value) * BNum(Tannmerking(8)) / 2))
											Else
												If Tannmerking(5) < BNum(rs("RefHon").Value) Then
													Tannmerking(6) = BNum(rs("FKHon1").Value)
												Else
													Tannmerking(6) = BNum(rs("RefHon").Value) * BNum(Tannmerking(8))
												End If
											End If
										End If

								End Select

							' Types not listed above use rounded FKHon2 as the line amount and
							' FKHon or FKHon1 as the sent amount.
							Case Else
								Tannmerking(5) = Math.Round(CDec(BNum(rs("FKHon2").Value)))
								If Direkte Then
									Tannmerking(6) = BNum(rs("FKHon").Value)
								Else
									Tannmerking(6) = BNum(rs("FKHon1").Value)
								End If
						End Select

						' Reconciles slots 5 to 7 after the type rules. When both are negative,
						' the remainder is their difference. A sent amount larger than the line
						' amount is capped to it with a zero remainder, so 500 and 600 become 500
						' and 500 with 0 left. Otherwise 500 and 320 leave 180, rounded first for
						' Ref50.
						If BNum(Tannmerking(5)) < 0 And BNum(Tannmerking(6)) < 0 Then
							Tannmerking(7) = BNum(Tannmerking(5)) - BNum(Tannmerking(6))
						Else
							If BNum(Tannmerking(5)) < BNum(Tannmerking(6)) Then
								Tannmerking(6) = BNum(Tannmerking(5))
								Tannmerking(7) = 0
							Else
								If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
									Tannmerking(7) = Math.Round(CDec(BNum(Tannmerking(5)))) - Math.Round(CDec(BNum(Tannmerking(6))))
								Else
									Tannmerking(7) = BNum(Tannmerking(5)) - BNum(Tannmerking(6))
								End If
							End If
						End If

						' Codes 423 and 504 are priced again from FKHon2. Refund types without
						' frikort send 80 percent and leave 20 percent (0 for PerioB), so 1000
						' gives 800 and 200, with slot 5 set to 0.
						If Tannmerking(4) = "423" Or Tannmerking(4) = "504" Then ' Ingen del på borhullskontrollen

							If IsRefTakst15(UtgiftType) Then
								If IsFrikortRef15(UtgiftType, "") Then
									If frikortDato Then
										Tannmerking(5) = 0
										If Direkte Then
											If UtgiftType = OpusNRefType15.PerioB Then
												Tannmerking(7) = 0
											Else
												Tannmerking(7) = BNum(rs("FKHon2").Value) - Math.Round(CDec(BNum(rs("FKHon2").Value)))
											End If
											Tannmerking(5) = BNum(rs("FKHon2").Value)
										Else
											Tannmerking(6) = BNum(rs("FKHon2").Value) / 100 * 80
											If UtgiftType = OpusNRefType15.PerioB Then
												Tannmerking(7) = 0
											Else
												Tannmerking(7) = BNum(rs("FKHon2").Value) / 100 * 20
											End If
										End If
									Else
										Tannmerking(5) = 0
										Tannmerking(6) = BNum(rs("FKHon2").Value) / 100 * 80
										If UtgiftType = OpusNRefType15.PerioB Then
											Tannmerking(7) = 0
										Else
											Tannmerking(7) = BNum(rs("FKHon2").Value) / 100 * 20
										End If
									End If
								Else
									Tannmerking(5) = 0
									Tannmerking(6) = BNum(rs("FKHon2").Value) / 100 * 80
									If UtgiftType = OpusNRefType15.PerioB Then
										Tannmerking(7) = 0
									Else
										Tannmerking(7) = BNum(rs("FKHon2").Value) / 100 * 20
									End If
								End If
							ElseIf IsFrikortRef15(UtgiftType, "") Then
								' For frikort types with a frikort date, the full FKHon2 goes in
								' slot 5 and only its rounding fraction is left as remainder.
								If frikortDato Then
									If UtgiftType = OpusNRefType15.PerioB Then
										Tannmerking(7) = 0
									Else
										Tannmerking(7) = BNum(rs("FKHon2").Value) - Math.Round(CDec(BNum(rs("FKHon2").Value)))
									End If
									Tannmerking(5) = BNum(rs("FKHon2").Value)
								Else
									Tannmerking(5) = BNum(rs("FKHon").Value)
									Tannmerking(6) = ""
									Tannmerking(7) = ""
								End If
							Else
								' Types that are neither refund nor frikort send nothing for these
								' codes: the amount goes to slot 5 and both slots 6 and 7 are
								' zero.
								If Direkte Then
									If UtgiftType = OpusNRefType15.TUF OrElse UtgiftType = OpusNRefType15.TUFKjort Then
										Tannmerking(6) = 0
										Tannmerking(5) = BNum(rs("FKHon").Value)
									Else
										Tannmerking(5) = BNum(rs("FKHon").Value)
										Tannmerking(6) = 0
									End If
								ElseIf UtgiftType = OpusNRefType15.TUF OrElse UtgiftType = OpusNRefType15.TUFKjort Then
									Tannmerking(6) = 0
									Tannmerking(5) = BNum(rs("FKHon1").Value)
								Else
									Tannmerking(5) = BNum(rs("FKHon1").Value)
									Tannmerking(6) = 0
								End If
								Tannmerking(7) = 0
							End If
						End If
						' Final per-type adjustments run after the 423/504 rule, so they win over
						' it.
						Select Case UtgiftType
							Case OpusNRefType15.Attrisjon	' P3

							Case OpusNRefType15.TUF, OpusNRefType15.TUFKjort
								' For TUF lines, these codes always send FKHon in slot 6, whatever
								' was computed above.
								Dim refusjonBehTakst = Tannmerking(4)
								Select Case refusjonBehTakst
									Case "201", "202", "203", "204", "210", "211", "212", "301", "302", "303", "304", "306"
										Tannmerking(6) = BNum(rs("FKHon").Value)
								End Select
							Case OpusNRefType15.PerioB, OpusNRefType15.PerioA
								Select Case Tannmerking(4)
									Case "423", "504" 'Ingen del på borhullskontrollen
									Case Else

										Tannmerking(7) = 0
								End Select
								' Code 501 with Refusjon 10 stores the marker in slot 11, so the
								' line is still sent below even when slot 6 is zero. Without
								' frikort, all amounts are cleared.
								If Tannmerking(4) = "501" And rs.Fields("Refusjon").Value = 10 Then
									If frikortDato Then
										Tannmerking(5) = BNum(rs("FKHon2").Value)
										Tannmerking(7) = 0
										Tannmerking(11) = rs.Fields("Refusjon").Value
									Else
										Tannmerking(5) = 0
										Tannmerking(6) = 0
										Tannmerking(7) = 0
										Tannmerking(11) = rs.Fields("Refusjon").Value
									End If
								End If
							Case OpusNRefType15.SAMK
								' SAMK codes 705 to 707 leave no remainder.
								Select Case Tannmerking(4)
									Case "705", "706", "707"
										Tannmerking(7) = 0
								End Select
							Case OpusNRefType15.Allergi   'P3
							Case OpusNRefType15.TannskadeA  'P3
							Case OpusNRefType15.RøntgenLege  'P3
						End Select

						' Hon1 totals slot 6, Hon2 totals slot 7 and HonTUF totals slot 5 over all
						' rows, using the values after every adjustment.
						Hon1 = Hon1 + BNum(Tannmerking(6))
						Hon2 = Hon2 + BNum(Tannmerking(7))
						HonTUF = HonTUF + BNum(Tannmerking(5))

						' For refund types, tHonAlt2 adds slot 5 under frikort and slot 6
						' otherwise; other types add slot 5. Frikort bills also add the remainder.
						' A non-frikort refund line with 1000, 800 and 200 adds 800.
						If IsRefTakst15(UtgiftType) Then
							If frikortDato Then
								tHonAlt2 = tHonAlt2 + BNum(Tannmerking(5))
							Else
								tHonAlt2 = tHonAlt2 + BNum(Tannmerking(6))
							End If
						Else
							tHonAlt2 = tHonAlt2 + BNum(Tannmerking(5))
						End If
						If frikortDato Then
							tHonAlt2 = tHonAlt2 + BNum(Tannmerking(7))
						End If

						itemTakst.Add(Tannmerking)
						i = i + 1
						rs.MoveNext()
					End While
					rs.Close()
					rs = Nothing
					' The last row may have left UtgiftType as TUFKjort, so it is reset before the
					' bill-level rules.
					UtgiftType = UtgiftTypeOppgj

					' These resets use the bill's UtgiftType, not a per-row type, so the patient
					' share is dropped for the whole bill.
					If Not IsRefTakst15(UtgiftType) Then
						Hon2 = 0
					End If
					If UtgiftType = OpusNRefType15.PerioB Or UtgiftType = OpusNRefType15.Attrisjon Or UtgiftType = OpusNRefType15.Hypo Or UtgiftType = OpusNRefType15.Allergi Or UtgiftType = OpusNRefType15.RøntgenLege Then
						Hon2 = 0
					End If
					' BittF with RefusjonOrto 100 also adds the whole HonTUF total to tHonAlt2, on
					' top of what the loop added per row.
					If UtgiftType = OpusNRefType15.BittF AndAlso iOrthoRef = 100 Then
						Hon2 = 0
						tHonAlt2 = tHonAlt2 + HonTUF
					End If

					' Under frikort, Hon2 is folded into sRefSum and then zeroed, so the first
					' amount passed to AddEnkeltregningSumKrav is 0.
					If frikortDato Then
						sRefSum = Hon1 + Hon2
						Hon2 = 0
					Else
						sRefSum = Hon1
					End If

					' Treatment data comes from the bill row itself, together with the ortho flags
					' and behForm set earlier.
					BehandlerKrav.AddBehandlingTarget(BStr(rsTKassen("PasICD10").Value), "7110", _
													  sPresc, _
													  "1", _
													  Trim(BStr(rsTKassen("Sykdomslistepunkt").Value)), Nothing, Nothing, Nothing, 0, _
													  Trim(BStr(rsTKassen("HPR").Value)), orthoSep, orthoMeld, behForm, behFormTekst)


					' When no row gave a tooth or region, IS2015 claims still get the J-flagged
					' entries of Region(0); other insurance systems add none.
					If itemList.Count = 0 Then

						Select Case InsuranceSystem
							Case OpusNInsuranceSystem.IS2015

								itemTAnn = Region(0)
								For i = 0 To itemTAnn.Count - 1
									TAnnTakst = itemTAnn(i)
									If TAnnTakst(2) = "J" Then
										arrTAnn = New String(3) {}
										arrTAnn(0) = 0
										arrTAnn(1) = TAnnTakst(0)
										arrTAnn(2) = TAnnTakst(1)
										arrTAnn(3) = TAnnTakst(2)
										itemList.Add(arrTAnn)
									End If
								Next

						End Select
					End If

					For i = 0 To itemList.Count - 1

						Select Case InsuranceSystem
							Case OpusNInsuranceSystem.IS2015

								TakstItem = itemList(i)
								' Tooth entries join elements 1 and 2 as the first argument to
								' AddTann. Jaw entries, or entries without a positive code, send
								' elements 1 and 2 as they are.
								If TakstItem(1) > 0 And TakstItem(3) <> "J" Then
									BehandlerKrav.AddTann(TakstItem(1) & TakstItem(2), TakstItem(3))
								Else
									BehandlerKrav.AddTann(TakstItem(1), TakstItem(2))
								End If

							Case Else

								TakstItem = itemList(i)
								If TakstItem(1) > 0 Then
									BehandlerKrav.AddTann(TakstItem(1) & TakstItem(2), TakstItem(3))
								End If
						End Select

					Next

					' Each line is sent as a per-unit amount divided by the count, so slot 6 of
					' 800 with count 2 sends 400 with count 2. Frikort bills send slot 5 instead
					' of slot 6.
					For i = 0 To itemTakst.Count - 1
						TakstItem = itemTakst(i)
						If BNum(TakstItem(6)) <> 0 Or (TakstItem(4) = "501" And BNum(TakstItem(11)) = 10) Then
							If TakstItem(8) > 1 Then
								If frikortDato Then
									BehandlerKrav.AddTakst(TakstItem(5) / TakstItem(8), "NOK", TakstItem(4), TakstItem(8))
								Else
									BehandlerKrav.AddTakst(TakstItem(6) / TakstItem(8), "NOK", TakstItem(4), TakstItem(8))
								End If
							Else
								If frikortDato Then
									BehandlerKrav.AddTakst(TakstItem(5), "NOK", TakstItem(4), TakstItem(8))
								Else
									BehandlerKrav.AddTakst(TakstItem(6), "NOK", TakstItem(4), TakstItem(8))
								End If
							End If
						Else
							' Lines with nothing in slot 6 are sent with slot 5 when it is
							' non-zero; lines where both are zero are skipped.
							If BNum(TakstItem(5)) <> 0 Then
								If TakstItem(8) > 1 Then
									BehandlerKrav.AddTakst(TakstItem(5) / TakstItem(8), "NOK", TakstItem(4), TakstItem(8))
								Else
									BehandlerKrav.AddTakst(TakstItem(5), "NOK", TakstItem(4), TakstItem(8))
								End If
							End If
						End If

					Next

					' Sends the remaining patient share (Hon2, zero for frikort and the reset
					' types) and the accumulated tHonAlt2.
					BehandlerKrav.AddEnkeltregningSumKrav(Hon2, "NOK", tHonAlt2, "NOK")

					BehandlerKrav.StepOut()
					BehandlerKrav.StepOut()

				End If
				rsTKassen.Close()
			End If

		Catch ex As Exception
			' Callers must test for Nothing, because any error discards the partly built claim.
			BehandlerKrav = Nothing
		Finally
			' Finally runs on the early credit return too, so every recordset opened above goes
			' through LukkRecordset.
			LukkRecordset(rs)
			LukkRecordset(rsTKassen)
			LukkRecordset(rsPat)
		End Try

		Return BehandlerKrav

	End Function
End Class
End Namespace
