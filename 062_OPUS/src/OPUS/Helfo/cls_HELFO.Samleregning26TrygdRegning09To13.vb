' Builds claim data on a provider claim handler (BehandlerKravHandler) from journal and settlement
' rows read over the shared connection Con. SkrivNoSamleregning26 reads the lines of invoice
' FaktID and adds each fee (Hon) to per-code totals by bill type. Only for non-HELFO systems does
' it count the lines and total their fees, and those two figures are what it records as a claim in
' NOK. The four SkrivNoTrygdRegning functions all take the same steps. Each maps a journal ID to
' its TKassen settlement, finds that settlement's claim line and passes it to the matching
' SkrivNoTrygdSkjema writer, flagging whether KredittGuid is set. BID, RID, FraDato, TilDato and
' bankAccount are members declared outside these methods, so their values outlive each call.
Imports System.Xml.XPath
Imports System.Xml.Serialization

Imports ADODB
Imports OpusGlobal.General
Imports Rallavik.BusinessLogic
Imports OPUS.UI.General
Imports OPUS.DB.General

Namespace OPUS.Helfo
	Partial Public Class cls_HELFO

		' Datasource

		' Systemfelter

		' General

		Public Function SkrivNoSamleregning26(ByVal BehandlerKrav As BehandlerKravHandler, ByVal FaktID As Long, ByVal InsuranceSystem As cls_HELFO.OpusNInsuranceSystem, ByVal PrintRpt As Boolean, Optional ByVal TOCnode As String = "", Optional ByVal EDI As Boolean = False) As BehandlerKravHandler

			' Rs is used twice: first for the invoice header row with Kode 22000, then, after
			' being closed and recreated, for the invoice's bill lines.
			Dim Rs As ADODB.Recordset

			' Each KodeT variable is a running total of Hon for one code; as Double locals they
			' all start at zero on every call.
			Dim KodeT15 As Double
			Dim KodeT14 As Double
			Dim KodeT13 As Double
			Dim KodeT12 As Double
			Dim KodeT97 As Double
			Dim KodeT96 As Double
			Dim KodeT95 As Double
			Dim KodeT94 As Double
			Dim KodeT93 As Double
			Dim KodeT91 As Double
			Dim KodeT16 As Double
			Dim KodeT17 As Double
			Dim KodeT18 As Double
			Dim KodeT19 As Double
			Dim KodeT25 As Double
			Dim KodeT20 As Double
			Dim KodeT21 As Double
			Dim KodeT22 As Double
			Dim KodeT23 As Double
			Dim KodeT24 As Double
			Dim KodeT26 As Double
			Dim KodeT11 As Double
			Dim KodeT31 As Double
			Dim KodeT32 As Double
			Dim KodeT33 As Double
			Dim KodeT34 As Double
			Dim KodeT41 As Double
			Dim KodeT42 As Double
			Dim KodeT43 As Double
			Dim KodeT44 As Double
			Dim KodeT45 As Double
			Dim KodeT46 As Double
			Dim KodeT48 As Double
			Dim KodeT47 As Double

			Dim KodeT98 As Double
			Dim KodeT35 As Double

			' Of these accumulators, only NoOfLines and SamletPasientAndel reach the handler,
			' through AddKrav at the end.
			Dim NoOfLines As Long
			Dim Pasientandel As Double
			Dim SamletPasientAndel As Double
			Dim SamletPris As Double

			Dim PasEier As String

			Dim NoteType As Integer
			Dim Note As String
			Dim Ok As Boolean

			Dim UtskrDato As String
			Dim Txt As String
			Dim Jour As Object
			Dim ID As Integer

			' Debug.Print writes only in builds where the DEBUG constant is defined.
			Debug.Print(Now.ToLongTimeString & " SkrivNoSamleregning Starter")

			' Any runtime error is shown and cleared, and the function exits returning the handler it was
			' passed.
			On Error GoTo PROC_ERR

			' A FaktID of zero or below skips every query, so the claim is created with 0 lines
			' and a total of 0.
			If FaktID > 0 Then
				Rs = New ADODB.Recordset
				' Only the first header row is read, for BID and RID, and its Dato is used only
				' when no linked lines are found below.
				Rs.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
				If Not Rs.EOF Then
					BID = BNum(Rs("BID").Value)
					RID = BNum(Rs("RID").Value)

					Dim rs2 As ADODB.Recordset
					rs2 = New ADODB.Recordset
					' The self-join finds every journal line that shares a settlement (TVRID) with
					' a line of this invoice, sorted by Dato first, then BehDato. The first row
					' supplies FraDato and, after MoveLast, the last row supplies TilDato. The
					' sort is by Dato, not by BehDato, so with rows (Dato day 1, BehDato day 5)
					' and (Dato day 2, BehDato day 3), FraDato is day 5 and TilDato is day 3.
					rs2.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID WHERE (FaktLinje.FaktID = " & FaktID & ") ORDER BY JLinje.Dato, JLinje.BehDato", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
					If Not rs2.EOF Then
						If IsDate(rs2.Fields("BehDato").Value) Then
							FraDato = rs2.Fields("BehDato").Value
						Else
							' CDate(Nothing) gives the default Date value whenever BehDato does
							' not hold a date.
							FraDato = CDate(Nothing)
						End If

						' MoveLast needs a cursor that can scroll, which the keyset cursor opened
						' above provides.
						rs2.MoveLast()

						If IsDate(rs2.Fields("BehDato").Value) Then
							TilDato = rs2.Fields("BehDato").Value
						Else
							TilDato = CDate(Nothing)
						End If

						rs2.Close() : rs2 = Nothing
					Else
						' With no linked lines, only UtskrDato is set here, and FraDato and
						' TilDato keep whatever values they held before the call.
						UtskrDato = Format((Rs("Dato").Value), "mmyy")
						rs2.Close() : rs2 = Nothing

					End If
				Else
					' With no header row, BID and RID fall back to pubWID and pubCID, and FraDato
					' and TilDato are left as they were.
					BID = pubWID
					RID = pubCID

					UtskrDato = Format(Today, "mmyy")

				End If

				Rs.Close()
				Rs = New ADODB.Recordset
				' FaktID and Kode are Journal columns filtered in WHERE, so TKassen rows with no
				' matching journal row drop out despite the LEFT JOIN. Journal.* supplies the ID
				' and Hon fields read in the loop, and the header row (22000) is excluded.
				Rs.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.*  FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000) ORDER BY RegningType, RefusjonOrto", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

				While Not Rs.EOF
					' A row for which RolledBackRecord returns True is skipped entirely, being
					' neither added to a code nor counted.
					If Not RolledBackRecord(CInt(Rs.Fields("ID").Value), Nothing) Then
						' Each bill type adds Hon to one code, and under HELFO most types also
						' subtract the same Hon from a second code. For example, a PerioA row with
						' Hon 500 under HELFO gives KodeT15 +500 and KodeT98 −500. A type that has
						' no Case changes no code, but it is still counted further down for
						' non-HELFO systems.
						Select Case Rs.Fields("Regningtype").Value
							Case OpusNRefType15.PerioA, OpusNRefType15.PerioB, OpusNRefType15.SAMK, OpusNRefType15.BittF

								' For these four types, an empty PasFrikortDato sends Hon to a
								' per-type code. A non-empty one adds Hon to Pasientandel instead,
								' and under HELFO also to SamletPris.
								If BStr(Rs.Fields("PasFrikortDato").Value) = "" Then

									Select Case Rs.Fields("Regningtype").Value
										Case OpusNRefType15.PerioA
											KodeT15 = KodeT15 + BNum(Rs.Fields("Hon").Value)
											If InsuranceSystem = OpusNInsuranceSystem.HELFO Then
												KodeT98 = KodeT98 - BNum(Rs.Fields("Hon").Value)
											End If
										Case OpusNRefType15.PerioB
											KodeT14 = KodeT14 + BNum(Rs.Fields("Hon").Value)
											If InsuranceSystem = OpusNInsuranceSystem.HELFO Then
												KodeT97 = KodeT97 - BNum(Rs.Fields("Hon").Value)
											End If
										Case OpusNRefType15.SAMK
											KodeT13 = KodeT13 + BNum(Rs.Fields("Hon").Value)
											If InsuranceSystem = OpusNInsuranceSystem.HELFO Then
												KodeT95 = KodeT95 - BNum(Rs.Fields("Hon").Value)
											End If
										Case OpusNRefType15.BittF
											KodeT18 = KodeT18 + BNum(Rs.Fields("Hon").Value)
											If InsuranceSystem = OpusNInsuranceSystem.HELFO Then
												KodeT91 = KodeT91 - BNum(Rs.Fields("Hon").Value)
											End If

									End Select

								Else
									Pasientandel = Pasientandel + BNum(Rs.Fields("Hon").Value)
									If InsuranceSystem = OpusNInsuranceSystem.HELFO Then
										SamletPris = SamletPris + BNum(Rs.Fields("Hon").Value)
									End If

								End If
							Case OpusNRefType15.sMT
								KodeT16 = KodeT16 + BNum(Rs.Fields("Hon").Value)
								If InsuranceSystem = OpusNInsuranceSystem.HELFO Then
									KodeT96 = KodeT96 - BNum(Rs.Fields("Hon").Value)
								End If

							' Some offset codes are shared: YrkesSkade reduces KodeT98 as PerioA
							' does, and IB reduces KodeT96 as sMT does.
							Case OpusNRefType15.YrkesSkade
								KodeT17 = KodeT17 + BNum(Rs.Fields("Hon").Value)
								If InsuranceSystem = OpusNInsuranceSystem.HELFO Then
									KodeT98 = KodeT98 - BNum(Rs.Fields("Hon").Value)
								End If

							Case OpusNRefType15.Krigspensjon
								KodeT21 = KodeT21 + BNum(Rs.Fields("Hon").Value)
								If InsuranceSystem = OpusNInsuranceSystem.HELFO Then
									KodeT94 = KodeT94 - BNum(Rs.Fields("Hon").Value)
								End If

							Case OpusNRefType15.IB
								KodeT19 = KodeT19 + BNum(Rs.Fields("Hon").Value)
								If InsuranceSystem = OpusNInsuranceSystem.HELFO Then
									KodeT96 = KodeT96 - BNum(Rs.Fields("Hon").Value)
								End If

							Case OpusNRefType15.Kreft
								KodeT20 = KodeT20 + BNum(Rs.Fields("Hon").Value)
								If InsuranceSystem = OpusNInsuranceSystem.HELFO Then
									KodeT95 = KodeT95 - BNum(Rs.Fields("Hon").Value)
								End If
							Case OpusNRefType15.Bitt
								' Bitt rows are split by RefusjonOrto. Value 2 offsets against
								' KodeT93, while values 1, 3, 4 and 5 offset against KodeT91. For
								' example, RefusjonOrto 3 with Hon 200 under HELFO gives KodeT24
								' +200 and KodeT91 −200. Any other RefusjonOrto matches no case,
								' so the row adds to no code.
								Select Case BNum(Rs.Fields("RefusjonOrto").Value)
									Case 3
										KodeT24 = KodeT24 + BNum(Rs.Fields("Hon").Value)
										If InsuranceSystem = OpusNInsuranceSystem.HELFO Then
											KodeT91 = KodeT91 - BNum(Rs.Fields("Hon").Value)
										End If
									Case 5
										KodeT25 = KodeT25 + BNum(Rs.Fields("Hon").Value)
										If InsuranceSystem = OpusNInsuranceSystem.HELFO Then
											KodeT91 = KodeT91 - BNum(Rs.Fields("Hon").Value)
										End If
									Case 2
										KodeT22 = KodeT22 + BNum(Rs.Fields("Hon").Value)
										If InsuranceSystem = OpusNInsuranceSystem.HELFO Then
											KodeT93 = KodeT93 - BNum(Rs.Fields("Hon").Value)
										End If
									Case 4
										KodeT23 = KodeT23 + BNum(Rs.Fields("Hon").Value)
										If InsuranceSystem = OpusNInsuranceSystem.HELFO Then
											KodeT91 = KodeT91 - BNum(Rs.Fields("Hon").Value)
										End If
									Case 1
										KodeT26 = KodeT26 + BNum(Rs.Fields("Hon").Value)
										If InsuranceSystem = OpusNInsuranceSystem.HELFO Then
											KodeT91 = KodeT91 - BNum(Rs.Fields("Hon").Value)
										End If
								End Select


							Case OpusNRefType15.TUF
								KodeT12 = KodeT12 + BNum(Rs.Fields("Hon").Value)
								If InsuranceSystem = OpusNInsuranceSystem.HELFO Then
									KodeT95 = KodeT95 - BNum(Rs.Fields("Hon").Value)
								End If

							Case OpusNRefType15.LKGSpalte
								' Here, as in the Hypo, Allergi, TannskadeA, MEvne,
								' ErklYrkesskade, RøntgenLege and Tanntap cases, the HELFO step
								' subtracts from the same code it just added to. A row with Hon
								' 300 therefore leaves that code unchanged under HELFO.
								KodeT48 = KodeT48 + BNum(Rs.Fields("Hon").Value)
								If InsuranceSystem = OpusNInsuranceSystem.HELFO Then
									KodeT48 = KodeT48 - BNum(Rs.Fields("Hon").Value)
								End If

							Case OpusNRefType15.TannskadeB
								KodeT34 = KodeT34 + BNum(Rs.Fields("Hon").Value)
								If InsuranceSystem = OpusNInsuranceSystem.HELFO Then
									' KodeT32 is assigned, not accumulated, from the
									' already-updated KodeT34. With KodeT34 at 100 and Hon 50,
									' KodeT34 becomes 150 and KodeT32 becomes 100, and each later
									' TannskadeB row overwrites KodeT32 again.
									KodeT32 = KodeT34 - BNum(Rs.Fields("Hon").Value)
								End If
							Case OpusNRefType15.Attrisjon
								KodeT11 = KodeT11 + BNum(Rs.Fields("Hon").Value)
								If InsuranceSystem = OpusNInsuranceSystem.HELFO Then
									KodeT41 = KodeT41 - BNum(Rs.Fields("Hon").Value)
								End If
							Case OpusNRefType15.Hypo
								KodeT42 = KodeT42 + BNum(Rs.Fields("Hon").Value)
								If InsuranceSystem = OpusNInsuranceSystem.HELFO Then
									KodeT42 = KodeT42 - BNum(Rs.Fields("Hon").Value)
								End If
							Case OpusNRefType15.Allergi
								KodeT43 = KodeT43 + BNum(Rs.Fields("Hon").Value)
								If InsuranceSystem = OpusNInsuranceSystem.HELFO Then
									KodeT43 = KodeT43 - BNum(Rs.Fields("Hon").Value)
								End If
							Case OpusNRefType15.TannskadeA
								KodeT31 = KodeT31 + BNum(Rs.Fields("Hon").Value)
								If InsuranceSystem = OpusNInsuranceSystem.HELFO Then
									KodeT31 = KodeT31 - BNum(Rs.Fields("Hon").Value)
								End If
							Case OpusNRefType15.MEvne
								KodeT33 = KodeT33 + BNum(Rs.Fields("Hon").Value)
								If InsuranceSystem = OpusNInsuranceSystem.HELFO Then
									KodeT33 = KodeT33 - BNum(Rs.Fields("Hon").Value)
								End If
							Case OpusNRefType15.ErklYrkesskade
								KodeT35 = KodeT35 + BNum(Rs.Fields("Hon").Value)
								If InsuranceSystem = OpusNInsuranceSystem.HELFO Then
									KodeT35 = KodeT35 - BNum(Rs.Fields("Hon").Value)
								End If

							Case OpusNRefType15.RøntgenLege
								KodeT46 = KodeT46 + BNum(Rs.Fields("Hon").Value)
								If InsuranceSystem = OpusNInsuranceSystem.HELFO Then
									KodeT46 = KodeT46 - BNum(Rs.Fields("Hon").Value)
								End If

							Case OpusNRefType15.Tanntap
								KodeT47 = KodeT47 + BNum(Rs.Fields("Hon").Value)
								If InsuranceSystem = OpusNInsuranceSystem.HELFO Then
									KodeT47 = KodeT47 - BNum(Rs.Fields("Hon").Value)
								End If
						End Select

						' For non-HELFO systems, each row that is not rolled back adds its Hon and
						' one line, whatever its bill type. Under HELFO both figures stay at zero.
						If InsuranceSystem <> OpusNInsuranceSystem.HELFO Then
							SamletPasientAndel = SamletPasientAndel + BNum(Rs.Fields("Hon").Value)
							NoOfLines = NoOfLines + 1
						End If

					End If

					Rs.MoveNext()


				End While
				Rs.Close() : Rs = Nothing

				Dim IgangsettingsKonto As String
				' Looks up the No column of the Betaling row whose ID equals FaktID, into a string
				' local to this block.
				IgangsettingsKonto = BStr(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))

			End If

			' DoEvents lets the UI handle pending messages before the claim is built, so other
			' event handlers may run at this point.
			System.Windows.Forms.Application.DoEvents()


			' The handler is first set up with an empty string and bankAccount, and AddKrav then
			' records the line count and total in NOK on that same handler.
			BehandlerKrav.CreateBehandlerKrav("", bankAccount)
			BehandlerKrav.AddKrav(NoOfLines, SamletPasientAndel, "NOK")

			' The handler returned is the same object that was passed in, now carrying the added
			' claim.
			Return BehandlerKrav

PROC_EXIT:
			Exit Function

PROC_ERR:
			UserMessage.ShowError(Err.Description)
			Err.Clear()
			' Assigning to the function name sets the return value before GoTo PROC_EXIT leaves
			' through Exit Function.
			SkrivNoSamleregning26 = BehandlerKrav
			GoTo PROC_EXIT

		End Function

		''' <summary>
		''' Resolves journal line jrID to its settlement (TVRID), then hands the settlement's claim
		''' line to SkrivNoTrygdSkjema09. It returns the handler unchanged when something is not
		''' found, when Regningtype is 0 or when an error occurs.
		''' </summary>
		Public Function SkrivNoTrygdRegning09(ByVal BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As cls_HELFO.OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False) As BehandlerKravHandler

			Dim Rs As ADODB.Recordset
			Dim strSQL As String
			Dim TVRID As Integer

			Dim NoteType As Integer
			Dim Note As String
			Dim Ok As Boolean

			On Error GoTo PROC_ERR

			' jrID is joined into the SQL text as a number. A TVRID of 0 is treated as "not found"
			' and ends the call with a message.
			strSQL = "SELECT TVRID FROM Journal WHERE ID = " & jrID
			TVRID = BNum(sqlGetNumber(strSQL, True, Nothing))

			If TVRID = 0 Then
				Call UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ")
				Return BehandlerKrav

			End If

			Rs = New ADODB.Recordset
			strSQL = "SELECT * FROM TKassen WHERE ID = " & TVRID

			' A forward-only, read-only cursor is enough, because only the single settlement row
			' is read.
			Rs.Open(strSQL, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

			If Not Rs.EOF Then

				' jrID is replaced by the settlement's claim line: Kode 32000, 32001 or 22400 on
				' the same TVRID, excluding the PID that FinnTVRPID(-32000) returns. jrID is
				' passed ByVal, so the caller's variable keeps its original value.
				strSQL = "SELECT ID FROM Journal WHERE Kode IN (32000, 32001,22400) AND TVRID = " & TVRID & " AND PID <> " & FinnTVRPID(-32000)
				jrID = BNum(sqlGetNumber(strSQL, True, Nothing))

				' If no claim line is found, no form is written and no message is shown, and the
				' handler comes back unchanged.
				If jrID > 0 Then

					' Regningtype 0 returns the handler unchanged, as the not-found paths do.
					If CInt(Rs.Fields("Regningtype").Value) = 0 Then
						Rs.Close()
						Return BehandlerKrav
					End If

					' The final argument tells the form writer whether the settlement carries a
					' KredittGuid. A non-null GUID passes True, and a DBNull passes False.
					If Not IsDBNull(Rs.Fields("KredittGuid").Value) Then
						BehandlerKrav = SkrivNoTrygdSkjema09(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, True)
					Else
						BehandlerKrav = SkrivNoTrygdSkjema09(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, False)
					End If

				End If

			Else
				Call UserMessage.ShowError("Fant ikke tilhørende regning")
			End If
			' Rs is closed on both the found and the not-found branches, while the Regningtype 0
			' path closes it itself before returning early.
			Rs.Close() : Rs = Nothing

			Return BehandlerKrav

PROC_EXIT:
			Exit Function

PROC_ERR:
			Call UserMessage.ShowError(Err.Description)
			' Rs goes to LukkRecordset before Resume PROC_EXIT clears the error state and exits
			' the function.
			LukkRecordset(Rs)
			SkrivNoTrygdRegning09 = BehandlerKrav
			Resume PROC_EXIT

		End Function

		''' <summary>
		''' Takes the same steps and returns in the same cases as SkrivNoTrygdRegning09, but hands
		''' the claim line to SkrivNoTrygdSkjema11.
		''' </summary>
		Public Function SkrivNoTrygdRegning11(ByVal BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As cls_HELFO.OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False) As BehandlerKravHandler

			Dim Rs As ADODB.Recordset
			Dim strSQL As String
			Dim TVRID As Integer

			Dim NoteType As Integer
			Dim Note As String
			Dim Ok As Boolean

			On Error GoTo PROC_ERR

			strSQL = "SELECT TVRID FROM Journal WHERE ID = " & jrID
			TVRID = BNum(sqlGetNumber(strSQL, True, Nothing))

			If TVRID = 0 Then
				Call UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ")
				Return BehandlerKrav

			End If

			Rs = New ADODB.Recordset
			strSQL = "SELECT * FROM TKassen WHERE ID = " & TVRID

			Rs.Open(strSQL, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

			If Not Rs.EOF Then

				' Same claim-line lookup as in SkrivNoTrygdRegning09. jrID now names the 32000,
				' 32001 or 22400 line of settlement TVRID.
				strSQL = "SELECT ID FROM Journal WHERE Kode IN (32000, 32001,22400) AND TVRID = " & TVRID & " AND PID <> " & FinnTVRPID(-32000)
				jrID = BNum(sqlGetNumber(strSQL, True, Nothing))

				If jrID > 0 Then

					' Regningtype 0 returns the handler unchanged, as the not-found paths do.
					If CInt(Rs.Fields("Regningtype").Value) = 0 Then
						Rs.Close()
						Return BehandlerKrav
					End If

					' The KredittGuid check only chooses the last argument to
					' SkrivNoTrygdSkjema11, and its result replaces the handler.
					If Not IsDBNull(Rs.Fields("KredittGuid").Value) Then
						BehandlerKrav = SkrivNoTrygdSkjema11(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, True)
					Else
						BehandlerKrav = SkrivNoTrygdSkjema11(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, False)
					End If

				End If

			Else
				Call UserMessage.ShowError("Fant ikke tilhørende regning")
			End If
			Rs.Close() : Rs = Nothing

			Return BehandlerKrav

PROC_EXIT:
			Exit Function

PROC_ERR:
			Call UserMessage.ShowError(Err.Description)
			' Rs goes to LukkRecordset before Resume PROC_EXIT clears the error state and exits
			' the function.
			LukkRecordset(Rs)
			SkrivNoTrygdRegning11 = BehandlerKrav
			Resume PROC_EXIT

		End Function

		''' <summary>
		''' Takes the same steps and returns in the same cases as SkrivNoTrygdRegning09, but hands
		''' the claim line to SkrivNoTrygdSkjema12.
		''' </summary>
		Public Function SkrivNoTrygdRegning12(ByVal BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As cls_HELFO.OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False) As BehandlerKravHandler

			Dim Rs As ADODB.Recordset
			Dim strSQL As String
			Dim TVRID As Integer

			Dim NoteType As Integer
			Dim Note As String
			Dim Ok As Boolean

			On Error GoTo PROC_ERR

			strSQL = "SELECT TVRID FROM Journal WHERE ID = " & jrID
			TVRID = BNum(sqlGetNumber(strSQL, True, Nothing))

			If TVRID = 0 Then
				Call UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ")
				Return BehandlerKrav

			End If

			Rs = New ADODB.Recordset
			strSQL = "SELECT * FROM TKassen WHERE ID = " & TVRID

			Rs.Open(strSQL, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

			If Not Rs.EOF Then

				' Same claim-line lookup as in SkrivNoTrygdRegning09. jrID now names the 32000,
				' 32001 or 22400 line of settlement TVRID.
				strSQL = "SELECT ID FROM Journal WHERE Kode IN (32000, 32001,22400) AND TVRID = " & TVRID & " AND PID <> " & FinnTVRPID(-32000)
				jrID = BNum(sqlGetNumber(strSQL, True, Nothing))

				If jrID > 0 Then

					' Regningtype 0 returns the handler unchanged, as the not-found paths do.
					If CInt(Rs.Fields("Regningtype").Value) = 0 Then
						Rs.Close()
						Return BehandlerKrav
					End If

					' The KredittGuid check only chooses the last argument to
					' SkrivNoTrygdSkjema12, and its result replaces the handler.
					If Not IsDBNull(Rs.Fields("KredittGuid").Value) Then
						BehandlerKrav = SkrivNoTrygdSkjema12(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, True)
					Else
						BehandlerKrav = SkrivNoTrygdSkjema12(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, False)
					End If

				End If

			Else
				Call UserMessage.ShowError("Fant ikke tilhørende regning")
			End If
			Rs.Close() : Rs = Nothing

			Return BehandlerKrav

PROC_EXIT:
			Exit Function

PROC_ERR:
			Call UserMessage.ShowError(Err.Description)
			' Rs goes to LukkRecordset before Resume PROC_EXIT clears the error state and exits
			' the function.
			LukkRecordset(Rs)
			SkrivNoTrygdRegning12 = BehandlerKrav
			Resume PROC_EXIT

		End Function

		''' <summary>
		''' Takes the same steps and returns in the same cases as SkrivNoTrygdRegning09, but hands
		''' the claim line to SkrivNoTrygdSkjema13.
		''' </summary>
		Public Function SkrivNoTrygdRegning13(ByVal BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As cls_HELFO.OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False) As BehandlerKravHandler

			Dim Rs As ADODB.Recordset
			Dim strSQL As String
			Dim TVRID As Integer

			Dim NoteType As Integer
			Dim Note As String
			Dim Ok As Boolean

			On Error GoTo PROC_ERR

			strSQL = "SELECT TVRID FROM Journal WHERE ID = " & jrID
			TVRID = BNum(sqlGetNumber(strSQL, True, Nothing))

			If TVRID = 0 Then
				Call UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ")
				Return BehandlerKrav

			End If

			Rs = New ADODB.Recordset
			strSQL = "SELECT * FROM TKassen WHERE ID = " & TVRID

			Rs.Open(strSQL, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

			If Not Rs.EOF Then

				' Same claim-line lookup as in SkrivNoTrygdRegning09. jrID now names the 32000,
				' 32001 or 22400 line of settlement TVRID.
				strSQL = "SELECT ID FROM Journal WHERE Kode IN (32000, 32001,22400) AND TVRID = " & TVRID & " AND PID <> " & FinnTVRPID(-32000)
				jrID = BNum(sqlGetNumber(strSQL, True, Nothing))

				If jrID > 0 Then

					' Regningtype 0 returns the handler unchanged, as the not-found paths do.
					If CInt(Rs.Fields("Regningtype").Value) = 0 Then
						Rs.Close()
						Return BehandlerKrav
					End If

					' The KredittGuid check only chooses the last argument to
					' SkrivNoTrygdSkjema13, and its result replaces the handler.
					If Not IsDBNull(Rs.Fields("KredittGuid").Value) Then
						BehandlerKrav = SkrivNoTrygdSkjema13(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, True)
					Else
						BehandlerKrav = SkrivNoTrygdSkjema13(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, False)
					End If

				End If

			Else
				Call UserMessage.ShowError("Fant ikke tilhørende regning")
			End If
			Rs.Close() : Rs = Nothing

			Return BehandlerKrav

PROC_EXIT:
			Exit Function

PROC_ERR:
			Call UserMessage.ShowError(Err.Description)
			' Rs goes to LukkRecordset before Resume PROC_EXIT clears the error state and exits
			' the function.
			LukkRecordset(Rs)
			SkrivNoTrygdRegning13 = BehandlerKrav
			Resume PROC_EXIT

		End Function

	End Class
End Namespace
