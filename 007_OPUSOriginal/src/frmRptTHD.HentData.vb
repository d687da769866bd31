Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmRptTHD
	Inherits OPUS.UI.General.frmBase
	
	''' <summary>
	''' Lists the patients due in the chosen period, sorts each by attendance, collects tooth
	''' and risk figures for the ones in the statistics, and, when bPutInGrin is true, fills the
	''' selected tab's grid and the summary in C1TDBGrid0. PASIENTER, FERDIG, UNDERSØKT and OI3
	''' are zeroed here and returned ByRef. FERDIG includes UNDERSØKT when chkUS is checked.
	''' </summary>
	Private Sub HentData(Optional ByRef bPutInGrin As Boolean = True, Optional ByRef PASIENTER As Long = 0, Optional ByRef FERDIG As Long = 0, Optional ByRef UNDERSØKT As Long = 0, Optional ByRef OI3 As Long = 0, Optional ByRef GrenseMT As Integer = 0, Optional ByRef ageGroup As Integer = 0)
		
		' Any error ends the run through ErrMod.VisErr. Grids and ByRef counters keep whatever
		' was filled before the error.
		On Error GoTo ErrorHandler
		
		' These attendance counters start at zero on every call and only ever grow as patients are
		' sorted. The summary in C1TDBGrid0 reads them after the loop, and several are also handed
		' to TranslateGrid and the other translate calls.
		Dim NeiTakk, NeiPer, MøttOpp_Repet, UsTotalt, ReInnkalles, Ikkemøtt_Repet, IMøtt_Repet As Long
		' CPITN0 to CPITN4 each count patients whose SettCPITN code equals their digit. A code
		' outside 0 to 4, including a missing -1, lands in none of them.
		Dim CPITN0, CPITN1, CPITN2, CPITN3, CPITN4 As Long
		' BSI0 to BSI8 tally the patients by their SettBSI value, one counter for each value from
		' 0 to 8. Other values are not tallied.
		Dim BSI0, BSI1, BSI2, BSI3, BSI4, BSI5, BSI6, BSI7, BSI8 As Long
		' Tobakk0 to Tobakk4 are filled only when TaMedTobakk is set. Otherwise they stay at zero,
		' and the OpusLang 1 summary then shows zeros for tobacco.
		Dim Tobakk0, Tobakk1, Tobakk2, Tobakk3, Tobakk4 As Long
		' The four risk tallies are filled from SettRisiko for every patient in the statistics
		' block. Only the OpusLang 1 summary shows the last three.
		Dim Lav_Risiko, Moderat_Risiko, Høy_Risiko, SvertHøy_Risiko As Long
		' SjekkPasient fills these ByRef along with the tooth counts. TmpDS, TmpMS, the approximal
		' values, TmpFSa and TmpDSa go into grid columns 31 to 38 and 40, and TmpFSa and TmpDSa
		' are also added to THStatBas.
		Dim TmpDS, TmpMS, TmpFS, TmpDFS, TmpAprox0, TmpAprox1, TmpAprox2, TmpAprox3, TmpDSa, TmpFSa As Long
		' Running totals across all patients in the statistics block. Each pass copies them into
		' THStatBas.ST, DT, MT and FT, and the tooth summary rows read them back from there.
		Dim SumST, SumDT, SumMT, SumFT As Long
		' The current row in both arrGrid and arrGrid1. It moves up one per patient and back down
		' one when a patient is dropped.
		Dim r As Long
		' Set when the previous patient was dropped, so the next patient reuses that row. It also
		' keeps the row-blanking branches from running for a row that has already been handed
		' back.
		Dim doNotAddEmpty As Boolean
		' sWhere is given to CreatePatientListSql and then passed to each THStatBas check that
		' takes a where argument, so all of those checks share one filter for the run.
		Dim sWhere As String
		' OrgNr, Operatør and Region go to CreatePatientListSql together with the dates and
		' GrenseMT, which builds the patient-list query.
		Dim OrgNr As String = ""
		' The patient's birth date. The TabPage1 no-show age check uses it through DateDiff, and
		' the TabPage3 call to CheckPatientStatForLibretto uses it too.
		Dim rgDato As Date
		' FromToP and ToToP are the period bounds as SQL date text. They are the form most
		' THStatBas checks take. FraDato and TilDato keep the same bounds as Date values.
		Dim FromToP As String = ""
		Dim ToToP As String = ""
		' FraDato and TilDato are the period as dates. TilDato is also the cutoff for the
		' declined, registered-later, recall, tobacco, risk, CPITN, BSI and OI lookups.
		Dim FraDato, TilDato As Date
		Dim Operatør As String = ""
		Dim Region As String = ""
		' NeiTakkDato has the same SQL date format as FromToP, so it can take FromToP's place as a
		' lower bound when an examination at any earlier time should count.
		Dim NeiTakkDato As String = ""
		' oRec is set only after the loop, as the fall-through count less the no-shows, and it
		' appears in two summary rows.
		Dim oRec As Long
		' ErRec decides whether the current patient goes through the statistics block. Only the
		' finished branch and, with chkUS checked, the examined branches set it to True.
		Dim ErRec As Boolean
		' RiskasjentGruppe holds the SettCPITN code for column 12 and for the CPITN tallies.
		' BSIVerdi, Tobakk and Risiko hold their own lookups in the same way.
		Dim RiskasjentGruppe, BSIVerdi, Tobakk, Risiko As Long
		' Per-patient sound, decayed, missing and filled tooth counts. They are zeroed before each
		' SjekkPasient call and summed into SumST to SumFT.
		Dim TmpST, TmpDT, TmpMT, TmpFT As Long
		' TmpD0 to TmpD6 are per-patient counts for each D grade, and TmpFluor goes to column 16.
		' All of them are zeroed for each patient in the statistics block.
		Dim TmpD0, TmpD1, TmpD2, TmpD3, TmpD4, TmpD5, TmpD6, TmpFluor As Long
		' SjekkPasient fills these ByRef. They go both into THStatBas totals and, when ageGroup is
		' set, into the matching _fsData entry.
		Dim iFissureSealedTeeth, iFissureSealedSurfaces As Integer
		' rgAge is the index into _fsData: ageGroup 6 maps to 0 and ageGroup 12 to 6. With
		' ageGroup 0 it would be -6, so every use of it below is guarded by ageGroup <> 0.
		Dim rgAge As Short = (ageGroup - 6S)
		
		' SettFerdig fills SisteFerdig, which is shown in column 9 as a short date for finished
		' patients.
		Dim SisteFerdig As String = ""
		' SettUs or SettUsLibretto fills SisteUs, which is shown in column 8. Its being non-empty
		' decides the fissure-sealing ExamCount and the last Symfoni column.
		Dim SisteUs As String = ""
		' SettUsLibretto fills LibrettoNr and SisteLib, which go to columns maxCol and 46 on the
		' Libretto and Symfoni tabs.
		Dim LibrettoNr As String = ""
		Dim SisteLib As String = ""
		
		' These form-level flags are set on every call before any query runs.
		blnVelg = True
		blnManuell = False
		
		' cpr takes the patient's PersonalNo and is added after the birth date in column 3 on the
		' non-OpusLang-1 path.
		Dim cpr As String
		' Sifre holds the SettOI value as a Short. A value of 3 adds one to OI3.
		Dim Sifre As Short
		' msg55 and msg56 are resource labels picked after the loop from chkUS. They are used in
		' the description and formula text of every summary row that divides by FERDIG.
		Dim msg55 As Object
		Dim msg56 As String
		' Per-patient sums of caries grades D1 plus D2 and D3 to D5. They are recomputed from
		' TeethWithCariesByCategory for each patient and added to the form-level totals.
		Dim iTeethD1AndD2 As Integer = 0
		Dim iTeethD3ToD5 As Integer = 0
		' listeOverFremmøtte gets one DMFT value for each patient who passes through the
		' statistics block.
		Dim listeOverFremmøtte As New ArrayList
		' The ByRef counters are zeroed on entry, so any values the caller passes in are
		' discarded. GetFissureSealingData passes literals for these.
		PASIENTER = 0
		FERDIG = 0
		UNDERSØKT = 0
		OI3 = 0
		
		' Dette er for å resette verdiene til statistikken
		' Ellers vil disse bli for store.
		THStatBas.DMFST = 0
		' ST, DT, MT and FT are later overwritten with the running Sum values rather than added
		' to. Zeroing them matters for the early return and for a run with no patients in the
		' statistics block.
		THStatBas.ST = 0
		THStatBas.DT = 0
		THStatBas.MT = 0
		THStatBas.FT = 0
		' dmft_in_this_year holds one patient's DT + MT + FT. It goes to columns 18 and 23 and to
		' listeOverFremmøtte.
		Dim dmft_in_this_year As Integer = 0
		' The DT, DMFT, approximal, OBSFL and OBSTENNER band counts are not written again in this
		' method after this point. They are only read when the summary is built, so anything they
		' hold then comes from the THStatBas calls in between.
		THStatBas.DT0 = 0 : THStatBas.DT1TIL2 = 0 : THStatBas.DT3TIL4 = 0 : THStatBas.DT5PLUSS = 0
		THStatBas.DMFT0 = 0 : THStatBas.DMFT1TIL4 = 0 : THStatBas.DMFT5TIL9 = 0 : THStatBas.DMFT10TIL14 = 0 : THStatBas.DMFT15PLUSS = 0 : THStatBas.DMFT1PLUSS = 0
		THStatBas.FLATERFYLT = 0
		THStatBas.D_F_APROX0 = 0 : THStatBas.D_F_APROX1PLUSS = 0 : THStatBas.D_F_APROX = 0
		THStatBas.OBSFL0 = 0 : THStatBas.OBSFL1PLUSS = 0 : THStatBas.OBSFL = 0
		THStatBas.OBSTENNER0 = 0 : THStatBas.OBSTENNER1TIL4 = 0 : THStatBas.OBSTENNER5TIL9 = 0 : THStatBas.OBSTENNER10PLUSS = 0 : THStatBas.OBSTENNER = 0
		THStatBas.DT0MFT1PLUSS = 0
		THStatBas.D1_D2_APROX1PLUSS = 0 : THStatBas.D1_D2_APROX = 0
		' These two are zeroed here and again for each patient before SjekkPasient fills them.
		iFissureSealedTeeth = 0
		iFissureSealedSurfaces = 0
		' D0 to D6, FSa, DSa and BSI are added to with += for each patient, so without this
		' zeroing a second run would start from the first run's totals.
		THStatBas.D0 = 0
		THStatBas.D1 = 0
		THStatBas.D2 = 0
		THStatBas.D3 = 0
		THStatBas.D4 = 0
		THStatBas.D5 = 0
		THStatBas.D6 = 0
		THStatBas.DFT = 0
		THStatBas.D_APROX = 0
		THStatBas.F_APROX = 0
		THStatBas.D_APROX0 = 0
		THStatBas.F_APROX0 = 0
		THStatBas.D_APROX1PLUSS = 0
		THStatBas.F_APROX1PLUSS = 0
		THStatBas.DS = 0
		THStatBas.MS = 0
		THStatBas.FS = 0
		THStatBas.DFS = 0
		THStatBas.DMFS = 0
		THStatBas.DMFSS = 0
		THStatBas.FSa = 0
		THStatBas.DSa = 0
		THStatBas.BSI = 0
		
		' With a year chosen, the period is that whole calendar year, from the first of
		' January to the thirty-first of December.
		If optFromTom.Checked = True Then
			' With the from-to option, the two date pickers give the period directly and cboYear
			' is ignored.
			FraDato = _cboDato_0.Value
			TilDato = _cboDato_1.Value
		Else
			' DataKonv.MakeDate is given the year text with "01","01" and "12","31" for the start
			' and end of that year.
			FraDato = DataKonv.MakeDate(cboYear.Text, "01", "01")
			TilDato = DataKonv.MakeDate(cboYear.Text, "12", "31")
		End If
		' Year 1900 serves as the earliest bound. It is used only in the SettUs calls for recalled
		' or booked patients.
		NeiTakkDato = DataKonv.sqlDato(DataKonv.MakeDate("1900", "01", "01"), False, "00:00:01")
		' The start of the period gets time 00:00:01 and the end gets 23:59:59, so the last
		' day of the period is included in full.
		FromToP = DataKonv.sqlDato(FraDato, False, "00:00:01")
		ToToP = DataKonv.sqlDato(TilDato, False, "23:59:59")
		
		Dim I As Integer
		' ageGroup goes into the query builder. It is 0 for the normal report, and the
		' fissure-sealing tab passes one age at a time from 6 upward. GrenseMT is passed through
		' the same way.
		Dim SqlSted As String = CreatePatientListSql(FraDato, TilDato, FromToP, ToToP, sWhere, GrenseMT, OrgNr, Operatør, Region, ageGroup)
		' The LagByClinic tab is filled by GetLagByClinicData and returns here. No grid or
		' summary row below is touched, and the ByRef counters stay at zero.
		If _hasAccessToExtendedStatistics AndAlso ReferenceEquals(SSTab.SelectedTab, tabLagByClinic) Then
			' GetLagByClinicData gets the same query text that the normal report would run,
			' together with the Date bounds.
			GetLagByClinicData(SqlSted, FraDato, TilDato)
			Return
		End If
		
		' The last number is a timeout of 5 * 60 = 300 seconds for the patient list query.
		Dim rs As DataSet = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet(SqlSted, Nothing, Nothing, Nothing, 5 * 60, CommandType.Text)
		
		' Lets pending UI events run after the long query. Stopped is checked at the top of
		' each patient pass.
		Application.DoEvents()
		
		'Nullstill gridet
		'==========================================================
		arrGrid1.Clear()
		' arrGrid1 is reset and given one appended row, which is the row 0 the first patient
		' fills.
		arrGrid1.ReDim(0, 0, 0, maxCol)
		Call arrGrid1.AppendRows()
		arrGrid.Clear()
		' The selected tab decides arrGrid's width and which grid's footers are blanked. The
		' Libretto and Symfoni tabs use maxColLibretto, and every other tab uses maxCol. Blanking
		' the footers keeps an earlier run's footer totals off the new data.
		If showLibretto And SSTab.SelectedTab.Name = _SSTab_TabPage3.Name Then
			arrGrid.ReDim(0, 0, 0, maxColLibretto)
			For I = 0 To maxColLibretto
				' Footers are cleared column by column up to maxColLibretto, so the Libretto grid
				' must have at least that many columns.
				C1TDBGridLibretto.Columns(I).FooterText = ""
			Next
		ElseIf showChild2011 And SSTab.SelectedTab.Name = _SSTab_TabPage4.Name Then
			arrGrid.ReDim(0, 0, 0, maxCol)
			For I = 0 To maxCol
				' Both Child2011 tabs size arrGrid to maxCol and clear their own grid's footers.
				C1TDBGridChild2011EPI.Columns(I).FooterText = ""
			Next
		ElseIf showChild2011 And SSTab.SelectedTab.Name = _SSTab_TabPage5.Name Then
			arrGrid.ReDim(0, 0, 0, maxCol)
			For I = 0 To maxCol
				C1TDBGridChild2011US.Columns(I).FooterText = ""
			Next
		ElseIf _showTabSymfoni And SSTab.SelectedTab.Name = tabSymfoni.Name Then
			arrGrid.ReDim(0, 0, 0, maxColLibretto)
			For I = 0 To maxColLibretto
				' The Symfoni grid is cleared up to maxColLibretto, matching the wider arrGrid it
				' receives. Its extra columns 47 to 61 and maxColLibretto are written in the
				' statistics block.
				gridSymfoni.Columns(I).FooterText = ""
			Next
		Else
			arrGrid.ReDim(0, 0, 0, maxCol)
			' The loop stops at the grid's own column count when that is smaller than maxCol.
			For I = 0 To Math.Min(maxCol, C1TDBGrid1.Columns.Count - 1)
				C1TDBGrid1.Columns(I).FooterText = ""
			Next
		End If
		' arrGrid gets its row 0 here, matching arrGrid1, before r is set to -1 inside the loop
		' setup.
		arrGrid.AppendRows()
		
		' These form-level caries totals are summed across patients in the statistics block.
		' _teethWithCariesD1 and _teethWithCariesD2 appear in the OpusLang 0 initial-caries rows.
		_teethWithCariesD1 = 0
		_teethWithCariesD2 = 0
		_teethWithCariesD1AndD2 = 0
		_teethWithCariesD3ToD5 = 0
		_patientCountWithInitialCariesD1 = 0
		_patientCountWithInitialCariesD2 = 0
		_patientCountWithInitialCariesD1OrD2AndDMFT0 = 0
		' _sumFluorineCoated and _countReferralFromHeathCenter are zeroed here and not written
		' again in this method.
		_sumFluorineCoated = 0
		_countReferralFromHeathCenter = 0
		
		'Utforsk alle pasienter:
		'==========================================================
		Dim rsPas As DataTable = rs.Tables(0)
		Dim strengPasient As String
		Dim strengSisteRecall As String
		Dim bIkkeMøtt As Boolean
		
		If rsPas.Rows.Count > 0 Then
			' The progress bar runs from 0 to the number of patient rows and steps once at the end
			' of each patient. Exiting on Stopped leaves it partly filled.
			PBar.Minimum = 0
			PBar.Maximum = rsPas.Rows.Count
			PBar.Value = 0
			' PASIENTER counts each row as it is read and is lowered for dropped, libretto-less or
			' blanked patients, so its final value is the number of patients kept.
			PASIENTER = 0
			' r starts at -1 so the first patient lands on row 0, which was appended before
			' the loop.
			r = -1
			Dim rsRow As DataRow
			' Each DataRow is one candidate patient from the list query. The order of the rows is
			' the order of the grid rows.
			For Each rsRow In rsPas.Rows
				' Stopped is checked once per patient. Leaving here keeps the rows and counters
				' filled so far, and the display block below is skipped.
				If Stopped Then Exit For
				' Each column is read by name. If the query lacks one of them, DataRow's indexer
				' throws and the run ends in ErrorHandler.
				Dim ActorId As Object = rsRow("ActorID")
				Dim customerNo As Object = rsRow("CustomerNo")
				Dim SisteRec As Object = rsRow("SisteRecall")
				Dim Birth As Object = rsRow("BirthDate")
				Dim regDeceased As Object = rsRow("RegDeceased")
				Dim regQuitted As Object = rsRow("RegQuitted")
				Dim PersNo As Object = rsRow("PersonalNo")
				Dim patientName1 As String = DataKonv.IkkeNull(rsRow("LastName"))
				Dim patientName2 As String = DataKonv.IkkeNull(rsRow("FirstName"))
				' NullToByte turns a null AddressProtection into a byte, and that byte decides
				' both the name order and whether column 3 gets an ID.
				Dim adrBeskyttelse As Byte = OPUS.General.OpusConvertDBNull.NullToByte(rsRow("AddressProtection"))
				' GetPatientNamesReverseOrder is given the first name, then the last name and the
				' protection value. The two variables as they stand afterwards are what columns 4
				' and 5 receive.
				OPUS.BusinessLogic.Helpers.AddressProtection.GetPatientNamesReverseOrder(patientName2, patientName1, adrBeskyttelse)
				' ReDim without Preserve gives a fresh zeroed array with indexes 0 to 6.
				' Categories 1 to 5 are read after SjekkPasient, so each patient's caries
				' counts start from zero.
				ReDim THStatBas.TeethWithCariesByCategory(6)
				' The patient is counted before being sorted, and the branches below take the
				' count back out when the patient is dropped.
				PASIENTER = PASIENTER + 1
				r = r + 1
				' doNotAddEmpty is set when the previous patient was dropped and r stepped
				' back. That patient's row is then reused for this patient instead of
				' appending a new one, so arrGrid and arrGrid1 stay one row per kept patient.
				' Row 0 already exists before the loop, so the first patient never appends.
				If r > 0 Then
					If doNotAddEmpty Then
						doNotAddEmpty = False
					Else
						arrGrid1.AppendRows()
						arrGrid.AppendRows()
					End If
				Else
					doNotAddEmpty = False
				End If
				
				' arrGrid1 gets only the identifying columns. Column 39 repeats the customer
				' number in both grids.
				arrGrid1(r, 0) = UpgradeSupport.pubCID
				' IkkeNullTall gives the actor id as a number for column 1, and IkkeNull gives the
				' customer number as text for columns 2 and 39.
				arrGrid1(r, 1) = DataKonv.IkkeNullTall(ActorId)
				arrGrid1(r, 2) = DataKonv.IkkeNull(customerNo)
				arrGrid1(r, 39) = DataKonv.IkkeNull(customerNo)
				
				arrGrid(r, 0) = UpgradeSupport.pubCID
				arrGrid(r, 1) = DataKonv.IkkeNullTall(ActorId)
				arrGrid(r, 2) = DataKonv.IkkeNull(customerNo)
				arrGrid(r, 39) = DataKonv.IkkeNull(customerNo)
				
				' A null birth date leaves rgDato at Date's default value and leaves column 3
				' unset.
				strengPasient = DataKonv.IkkeNull(Birth)
				If IsDBNull(Birth) Then
					rgDato = Nothing
				Else
					rgDato = CDate(Birth)
				End If
				' A birth date that is null or empty as text leaves column 3 unwritten for this
				' row.
				If strengPasient <> "" Then
					If Not OPUS.BusinessLogic.Helpers.AddressProtection.HasAddressProtection(adrBeskyttelse) Then
						cpr = DataKonv.IkkeNull(PersNo)
						
						' OpusLang 1 builds column 3 through Svensk.SkapaPnr from the birth date
						' and PersonalNo. Other languages join the dotless birth date and
						' PersonalNo.
						Select Case UpgradeSupport.OpusLang
							Case 1
								' An error from this statement is skipped, and handling goes
								' back to ErrorHandler right after it.
								On Error Resume Next
								' Birth goes through VB6.Format "Short Date" and back through
								' CDate, so SkapaPnr gets a date without a time part.
								arrGrid(r, 3) = Svensk.SkapaPnr(CDate(VB6.Format(Birth, "Short Date")), PersNo, True, True)
								On Error GoTo ErrorHandler
							Case Else
								' The dots are removed from the birth date, and "-" plus
								' PersonalNo is added only when PersonalNo is not empty.
								arrGrid(r, 3) = strengPasient.Replace(".", "") & IIf(cpr <> "", "-" & cpr, "")
						End Select
					Else
						' Address-protected patients get no ID number in column 3.
						arrGrid(r, 3) = ""
					End If
				End If
				
				' Columns 4 and 5 take the names after the address-protection reordering.
				arrGrid(r, 4) = patientName1
				arrGrid(r, 5) = patientName2
				
				' Column 10 is written only when a last recall exists.
				strengSisteRecall = DataKonv.IkkeNull(SisteRec)
				If strengSisteRecall <> "" Then
					arrGrid(r, 10) = strengSisteRecall
				End If
				
				' The patient is sorted into one category only, in this order: declined, then
				' finished, examined, dropped as deceased or quitted, dropped as registered
				' later, recalled within the period, recalled later, appointment later, and
				' last not attended. A declined patient skips everything below, including the
				' statistics block and the row blanking.
				If THStatBas.RegNeiTakk(ActorId, TilDato) Then
					' A declined patient is counted in NeiTakk on every tab, gets "X" in column 6
					' and "I" in column 11, and is never dropped from PASIENTER.
					NeiTakk = NeiTakk + 1
					arrGrid(r, 6) = "X"
					arrGrid(r, 11) = "I"
				Else
					' SettIkkeMøtt runs for every patient who has not declined, and its result
					' only sets the no-show flag.
					bIkkeMøtt = THStatBas.SettIkkeMøtt(ActorId, FromToP, ToToP, False, sWhere)
					' ErRec is cleared for each non-declined patient, so a value left over from
					' the previous patient cannot send this one into the statistics block.
					ErRec = False
					' On TabPage1 a no-show whose age matches IndKull(1) to IndKull(3) is
					' counted here and bIkkeMøtt is cleared, so the check below does not count
					' the same patient again. Either way the patient adds one to NeiPer.
					If bIkkeMøtt Then
						If SSTab.SelectedTab.Name = _SSTab_TabPage1.Name Then
							' DateDiff by year counts calendar-year boundaries, not full years
							' of age: a birth date late in one year and a TilDato early in the
							' next give 1. The week arguments do not affect a year interval.
							Select Case DateDiff(DateInterval.Year, rgDato, TilDato, vbSunday, vbFirstJan1)
								' The computed age is compared with IndKull(1) to IndKull(3). A
								' patient whose age matches none of them keeps bIkkeMøtt and is
								' counted by the general check below.
								Case IndKull(1), IndKull(2), IndKull(3)
									NeiPer = NeiPer + 1
									arrGrid(r, 7) = "X"
									arrGrid(r, 11) = "I"
									bIkkeMøtt = False
							End Select
						End If
					End If
					
					' Being flagged as a no-show does not stop the checks below. A later match
					' overwrites column 11 and adds to its own counter, so one patient can be
					' counted both in NeiPer and in FERDIG, UNDERSØKT or a recall counter.
					If bIkkeMøtt Then
						NeiPer = NeiPer + 1
						arrGrid(r, 7) = "X"
						arrGrid(r, 11) = "I"
					End If
					
					ErRec = False
					If THStatBas.SettFerdig(ActorId, FromToP, ToToP, SisteFerdig, sWhere) Then
						' Every finished patient enters the statistics block whatever chkUS says,
						' unlike the examined branches.
						ErRec = True
						
						' A finished patient gets "F" in column 11, which overwrites an "I"
						' written by a no-show check above.
						FERDIG = FERDIG + 1
						arrGrid(r, 9) = VB6.Format(SisteFerdig, "Short Date")
						arrGrid(r, 11) = "F"
						
						' On TabPage3 and the Symfoni tab, a finished patient without a
						' libretto examination is taken out of PASIENTER. The row is kept and
						' still gets statistics through ErRec, but column 8 stays empty, so
						' the "[8] <> ''" filter below hides it.
						If SSTab.SelectedTab.Name = _SSTab_TabPage3.Name OrElse SSTab.SelectedTab.Name = tabSymfoni.Name Then
							' SettUsLibretto fills SisteUs, LibrettoNr and SisteLib. They land in
							' column 8, in the last normal column maxCol and in column 46.
							If THStatBas.SettUsLibretto(ActorId, FromToP, ToToP, SisteUs, LibrettoNr, SisteLib, sWhere) Then
								arrGrid(r, 8) = VB6.Format(SisteUs, "Short Date")
								arrGrid(r, maxCol) = LibrettoNr
								arrGrid(r, 46) = SisteLib
								UsTotalt = UsTotalt + 1
							Else
								PASIENTER = PASIENTER - 1
							End If
						ElseIf SSTab.SelectedTab.Name = _SSTab_TabPage3.Name OrElse SSTab.SelectedTab.Name = tabSymfoni.Name Then
							If THStatBas.SettUsLibretto(ActorId, FromToP, ToToP, SisteUs, LibrettoNr, SisteLib, sWhere) Then
								arrGrid(r, 8) = VB6.Format(SisteUs, "Short Date")
								arrGrid(r, maxCol) = LibrettoNr
								arrGrid(r, 46) = SisteLib
								UsTotalt = UsTotalt + 1
							Else
								PASIENTER = PASIENTER - 1
							End If
						ElseIf THStatBas.SettUs(ActorId, FromToP, ToToP, SisteUs, sWhere) Then
							arrGrid(r, 8) = VB6.Format(SisteUs, "Short Date")
							UsTotalt = UsTotalt + 1
						End If
						
					ElseIf (SSTab.SelectedTab.Name = _SSTab_TabPage3.Name OrElse SSTab.SelectedTab.Name = tabSymfoni.Name) AndAlso THStatBas.SettUsLibretto(ActorId, FromToP, ToToP, SisteUs, LibrettoNr, SisteLib, sWhere) Then
						' An examined patient who is not finished counts in UNDERSØKT and
						' UsTotalt. Only a checked chkUS lets the patient into the statistics
						' block.
						UNDERSØKT = UNDERSØKT + 1
						UsTotalt = UsTotalt + 1
						If chkUS.CheckState = CheckState.Checked Then
							ErRec = True
						End If
						arrGrid(r, 8) = VB6.Format(SisteUs, "Short Date")
						arrGrid(r, maxCol) = LibrettoNr
						arrGrid(r, 46) = SisteLib
						' "U" in column 11 marks examined without being finished.
						arrGrid(r, 11) = "U"
						
					ElseIf SSTab.SelectedTab.Name <> _SSTab_TabPage3.Name And THStatBas.SettUs(ActorId, FromToP, ToToP, SisteUs, sWhere) Then
						UNDERSØKT = UNDERSØKT + 1
						UsTotalt = UsTotalt + 1
						If chkUS.CheckState = CheckState.Checked Then
							ErRec = True
						End If
						arrGrid(r, 8) = VB6.Format(SisteUs, "Short Date")
						arrGrid(r, 11) = "U"
						
					ElseIf (Not IsDBNull(regDeceased)) Or (Not IsDBNull(regQuitted)) Then
						
						'Dersom pasienten ikke finnes med i behandling kan hende de er
						'arkivert som død eller utmeldt klinikken
						PASIENTER = PASIENTER - 1
						r = r - 1
						doNotAddEmpty = True
						
					ElseIf THStatBas.RegSenere(ActorId, TilDato) <> 0 Then
						
						'Dersom pasienten er registrert som komt igjen senere,
						'skal denne tas bort fra listen
						PASIENTER = PASIENTER - 1
						r = r - 1
						doNotAddEmpty = True
						
					ElseIf THStatBas.RegRecPeriode(ActorId, FraDato, TilDato, SisteRec) <> 0 Then
						
						'Dersom pasienten er registrert med nestetime i den definerte perioden
						ReInnkalles = ReInnkalles + 1
						arrGrid(r, 11) = "E"
						
					ElseIf THStatBas.RegRecSenere(ActorId, TilDato, SisteRec) <> 0 Then
						
						' NeiTakkDato is used as a far-back lower bound, so any examination up
						' to the end of the period counts, not only one inside it.
						If THStatBas.SettUs(ActorId, NeiTakkDato, ToToP, SisteUs, sWhere) Then
							' A recalled-later patient with any examination up to the end of the
							' period counts as met ("R"). Otherwise the patient counts as not met
							' ("I") in Ikkemøtt_Repet.
							MøttOpp_Repet = MøttOpp_Repet + 1
							arrGrid(r, 11) = "R"
						Else
							arrGrid(r, 11) = "I"
							Ikkemøtt_Repet = Ikkemøtt_Repet + 1
						End If
						
					ElseIf THStatBas.SettTimeavtale(ActorId, CStr(TilDato)) <> 0 Then
						
						If THStatBas.SettUs(ActorId, NeiTakkDato, ToToP, SisteUs, sWhere) Then
							MøttOpp_Repet = MøttOpp_Repet + 1
							arrGrid(r, 11) = "R"
						Else
							arrGrid(r, 11) = "I"
							Ikkemøtt_Repet = Ikkemøtt_Repet + 1
						End If
						
					Else
						' The fall-through patients are counted in IMøtt_Repet. After the loop
						' NeiPer is taken off this count to give oRec.
						arrGrid(r, 11) = "I"
						IMøtt_Repet = IMøtt_Repet + 1
					End If
					
					' Tooth, D-grade, fluor and fissure-sealing values are zeroed for each
					' patient before SjekkPasient fills them ByRef, so one patient's values do
					' not carry into the next.
					If ErRec Then
						TmpST = 0
						TmpDT = 0
						TmpMT = 0
						TmpFT = 0
						TmpD0 = 0
						TmpD1 = 0
						TmpD2 = 0
						TmpD3 = 0
						TmpD4 = 0
						TmpD5 = 0
						TmpD6 = 0
						TmpFluor = 0
						iFissureSealedTeeth = 0
						iFissureSealedSurfaces = 0
						' Only TabPage3 can turn this off, through CheckPatientStatForLibretto. On
						' every other tab each patient in the block goes through SjekkPasient.
						Dim include_in_treatment_statistics As Boolean = True
						Dim age_at_exam As Integer = 0
						
						If SSTab.SelectedTab.Name = _SSTab_TabPage3.Name Then
							' age_at_exam starts at 0 and is passed to
							' CheckPatientStatForLibretto. Its value afterwards is what columns 42
							' and 45 use.
							include_in_treatment_statistics = CheckPatientStatForLibretto(FraDato, TilDato, rgDato, age_at_exam)
						End If
						' An excluded patient still runs through the rest of this block with
						' all tooth values at zero. The grid row shows zeros, and the tobacco,
						' risk, CPITN, BSI and OI counts still include the patient.
						If include_in_treatment_statistics Then
							' The four Tmp tooth counts, the surface counts, the D grades, the
							' fluor value, the approximal values and the two fissure-sealing
							' counts are passed to SjekkPasient with GrenseMT. The values in them
							' afterwards drive every per-patient column and total below.
							THStatBas.SjekkPasient(ActorId, FraDato, TilDato, Birth, TmpST, TmpDT, TmpMT, TmpFT, _
								TmpDS, TmpMS, TmpFS, TmpDFS, _
								TmpD0, TmpD1, TmpD2, TmpD3, TmpD4, TmpD5, TmpD6, _
								TmpFluor, _
								TmpAprox0, TmpAprox1, TmpAprox2, TmpAprox3, _
								TmpDSa, TmpFSa, _
								GrenseMT, 0, 0, "", Nothing, False, iFissureSealedTeeth, iFissureSealedSurfaces)
							' ExamCount only grows when an examination date was found for the
							' patient. ToothCount and SurfaceCount below grow for every
							' patient in the statistics block.
							If ageGroup <> 0 AndAlso SisteUs <> "" Then
								_fsData(rgAge).ExamCount += 1
							End If
						End If
						' The Symfoni tab adds fourteen looked-up values in columns 47 to 60, a
						' derived prosthesis flag in 61 and an examination flag in maxColLibretto,
						' all for the current patient only.
						If SSTab.SelectedTab.Name = tabSymfoni.Name Then
							' The Symfoni lookups get the day after TilDato as their cutoff
							' date.
							Dim tilDatoPluss1Dag As Date = TilDato.AddDays(1)
							' Every lookup that takes a date gets the day after TilDato. The
							' tooth-count, implant, prosthesis and permanent-contact lookups take
							' only the actor id.
							Dim wantsTreatment As Boolean = THStatBas.GetPatientWantsTreatment(ActorId, tilDatoPluss1Dag)
							Dim permanentContact As Boolean = THStatBas.GetPatientHasPermanentContact(ActorId)
							Dim chewingAbility As String = THStatBas.GetChewingAbilityCode(ActorId, tilDatoPluss1Dag)
							Dim dryMouth As String = THStatBas.GetDryMouth(ActorId, tilDatoPluss1Dag)
							Dim toothCountUpperJaw As Integer = THStatBas.GetToothCountUpperJaw(ActorId)
							Dim toothCountLowerJaw As Integer = THStatBas.GetToothCountLowerJaw(ActorId)
							Dim implantsUpperJaw As Boolean = THStatBas.GetImplantsUpperJaw(ActorId)
							Dim implantsLowerJaw As Boolean = THStatBas.GetImplantsLowerJaw(ActorId)
							Dim prosthesisUpperJaw As Boolean = THStatBas.GetProsthesisUpperJaw(ActorId)
							Dim prosthesisLowerJaw As Boolean = THStatBas.GetProsthesisLowerJaw(ActorId)
							Dim oralHygiene As String = THStatBas.GetOralHygieneCode(ActorId, tilDatoPluss1Dag)
							Dim caries As Boolean = THStatBas.GetCaries(ActorId, tilDatoPluss1Dag)
							Dim mucousMembrane As Boolean = THStatBas.GetMucousMembrane(ActorId, tilDatoPluss1Dag)
							Dim periodontal As Boolean = THStatBas.GetPeriodontal(ActorId, tilDatoPluss1Dag)
							' The any-jaw flag is true when either jaw has a prosthesis. With
							' upper False and lower True it is True.
							Dim prosthesisAnyJaw As Boolean = prosthesisUpperJaw OrElse prosthesisLowerJaw
							' Column maxColLibretto tells whether an examination date was
							' found for this patient.
							Dim tilDatoPluss1DagDatoHasBeenSet As Boolean = Not String.IsNullOrWhiteSpace(SisteUs)
							
							arrGrid(r, 47) = wantsTreatment.ToString() ' OfferTreatmentCode
							arrGrid(r, 48) = permanentContact.ToString() ' PermanentAvailableCodeID
							arrGrid(r, 49) = chewingAbility ' ChewingAbilityCode
							arrGrid(r, 50) = dryMouth ' DryMouthCodeID
							arrGrid(r, 51) = toothCountUpperJaw ' ToothCountUpperJaw
							arrGrid(r, 52) = toothCountLowerJaw ' ToothCountLowerJaw
							arrGrid(r, 53) = implantsUpperJaw.ToString() ' ImplantsUpperJaw
							arrGrid(r, 54) = implantsLowerJaw.ToString() ' ImplantsLowerJaw
							arrGrid(r, 55) = prosthesisUpperJaw.ToString() ' ProsthesisUpperJaw
							arrGrid(r, 56) = prosthesisLowerJaw.ToString() ' ProsthesisLowerJaw
							arrGrid(r, 57) = oralHygiene ' OralHygieneCode
							arrGrid(r, 58) = caries.ToString() ' CariesCode
							arrGrid(r, 59) = mucousMembrane.ToString() ' MucousMembranesCode
							arrGrid(r, 60) = periodontal.ToString() ' PeriodontalCode
							arrGrid(r, 61) = prosthesisAnyJaw.ToString() ' ProsthesisAnyJaw
							arrGrid(r, maxColLibretto) = tilDatoPluss1DagDatoHasBeenSet.ToString()
						End If
						'Lagre beregnede stattal!!!!!
						THStatBas.FissureSealedTeeth += iFissureSealedTeeth
						THStatBas.FissureSealedSurfaces += iFissureSealedSurfaces
						' With ageGroup 8, rgAge is 2, so the teeth and surfaces go into
						' _fsData(2).
						If ageGroup <> 0 Then
							_fsData(rgAge).ToothCount += iFissureSealedTeeth
							_fsData(rgAge).SurfaceCount += iFissureSealedSurfaces
						End If
						
						' The Sum values run across patients and are copied into THStatBas
						' each time, which is why THStatBas was zeroed at the start instead of
						' being added to.
						SumST = SumST + TmpST
						SumDT = SumDT + TmpDT
						SumMT = SumMT + TmpMT
						SumFT = SumFT + TmpFT
						THStatBas.ST = SumST
						THStatBas.DT = SumDT
						THStatBas.MT = SumMT
						THStatBas.FT = SumFT
						' FSa and DSa are added to THStatBas directly instead of through running
						' Sum variables. That is why they were zeroed at the start with the rest.
						THStatBas.FSa += TmpFSa
						THStatBas.DSa += TmpDSa
						
						' TeethWithCariesByCategory was re-created as zeros at the start of this
						' patient, so these read only what SjekkPasient put there for this
						' patient.
						_teethWithCariesD1 += THStatBas.TeethWithCariesByCategory(1)
						_teethWithCariesD2 += THStatBas.TeethWithCariesByCategory(2)
						' Grades D1 and D2 are summed as initial caries and D3 to D5 as the
						' rest. Categories 0 and 6 are not used here. With 2 teeth at D1 and 1
						' at D2 the patient adds 3.
						iTeethD1AndD2 = THStatBas.TeethWithCariesByCategory(1) + THStatBas.TeethWithCariesByCategory(2)
						iTeethD3ToD5 = THStatBas.TeethWithCariesByCategory(3) + THStatBas.TeethWithCariesByCategory(4) + THStatBas.TeethWithCariesByCategory(5)
						_teethWithCariesD1AndD2 += iTeethD1AndD2
						_teethWithCariesD3ToD5 += iTeethD3ToD5
						' These count patients, at most one each, not teeth.
						If THStatBas.TeethWithCariesByCategory(1) > 0 Then
							_patientCountWithInitialCariesD1 += 1
						End If
						If THStatBas.TeethWithCariesByCategory(2) > 0 Then
							_patientCountWithInitialCariesD2 += 1
						End If
						
						' With DT 1, MT 0 and FT 2 this patient's DMFT is 3. That value goes to
						' listeOverFremmøtte and to columns 18 and 23.
						dmft_in_this_year = TmpDT + TmpMT + TmpFT
						listeOverFremmøtte.Add(dmft_in_this_year)
						' The D-grade totals are added to with += across patients. No other line
						' in this method writes them.
						THStatBas.D0 += TmpD0
						THStatBas.D1 += TmpD1
						THStatBas.D2 += TmpD2
						THStatBas.D3 += TmpD3
						THStatBas.D4 += TmpD4
						THStatBas.D5 += TmpD5
						THStatBas.D6 += TmpD6
						
						' Column 16 shows the fluor value SjekkPasient gave for this patient, and
						' 0 when the patient was excluded on TabPage3.
						arrGrid(r, 16) = TmpFluor
						' Column 18 is sound teeth plus DMFT. With ST 20, DT 1, MT 0 and FT 2,
						' DMFT is 3 and the column shows 23.
						arrGrid(r, 18) = TmpST + dmft_in_this_year
						arrGrid(r, 19) = TmpST
						arrGrid(r, 20) = TmpDT 'DT
						arrGrid(r, 21) = TmpMT 'MT
						arrGrid(r, 22) = TmpFT 'FT
						arrGrid(r, 23) = dmft_in_this_year 'DMFT
						arrGrid(r, 24) = TmpD0
						arrGrid(r, 25) = TmpD1
						arrGrid(r, 26) = TmpD2
						arrGrid(r, 27) = TmpD3
						arrGrid(r, 28) = TmpD4
						arrGrid(r, 29) = TmpD5
						arrGrid(r, 30) = TmpD6
						arrGrid(r, 31) = TmpDS
						arrGrid(r, 32) = TmpMS
						arrGrid(r, 33) = TmpAprox1
						arrGrid(r, 34) = TmpAprox2
						arrGrid(r, 35) = TmpAprox3
						' Column 36 adds the three approximal values: 1, 2 and 0 give 3.
						arrGrid(r, 36) = (TmpAprox1 + TmpAprox2 + TmpAprox3)
						arrGrid(r, 37) = TmpFSa
						arrGrid(r, 38) = TmpDSa
						' Column 40 adds approximal values 1 and 3 only, while column 36 adds
						' all three.
						arrGrid(r, 40) = TmpAprox1 + TmpAprox3
						' Column 41 is DT + FT without missing teeth: DT 1 and FT 2 give 3.
						arrGrid(r, 41) = TmpDT + TmpFT
						
						' With TaMedTobakk off, columns 14, 44 and 45 are never written and the
						' tobacco tallies stay at zero. The TMDS and self-perceived health lookups
						' also run only under it.
						If TaMedTobakk Then
							' SettTobakk gives the tobacco code. The tally Select counts codes 0
							' to 4 and ignores any other value.
							Tobakk = THStatBas.SettTobakk(ActorId, TilDato, sWhere)
							Select Case Tobakk
								Case 0
									Tobakk0 = Tobakk0 + 1
								Case 1
									Tobakk1 = Tobakk1 + 1
								Case 2
									Tobakk2 = Tobakk2 + 1
								Case 3
									Tobakk3 = Tobakk3 + 1
								Case 4
									Tobakk4 = Tobakk4 + 1
							End Select
							If SSTab.SelectedTab.Name = _SSTab_TabPage4.Name Then
								' TabPage4 reduces tobacco to a yes or no flag. Any code above
								' 0 gives 1, and 0 or a missing -1 gives 0.
								arrGrid(r, 14) = IIf(Tobakk > 0, 1, 0)
							Else
								' On tabs other than TabPage4, column 14 shows the code as it is,
								' or blank when the code is negative.
								arrGrid(r, 14) = IIf(Tobakk > -1, Tobakk, "")
							End If
							If SSTab.SelectedTab.Name = _SSTab_TabPage3.Name Then
								' Column 44 shows the TMDS value, or blank when SetTMDS returns a
								' negative value.
								Dim tmds As Short = THStatBas.SetTMDS(ActorId, TilDato)
								arrGrid(r, 44) = IIf(tmds > -1, tmds, "")
								Dim selfPerceivedOralHealth As Short = THStatBas.SetSelfPerceivedOralHealth(ActorId, TilDato)
								' Self-perceived oral health is shown only from age 18.
								' age_at_exam is set only on TabPage3, which is the only place
								' this runs.
								If age_at_exam >= 18 Then
									arrGrid(r, 45) = IIf(selfPerceivedOralHealth > -1, selfPerceivedOralHealth, "")
								Else
									arrGrid(r, 45) = ""
								End If
							End If
						End If
						
						' SettRisiko is called with TilDato for every patient in the statistics
						' block, whatever the tab.
						Risiko = THStatBas.SettRisiko(ActorId, TilDato)
						Select Case Risiko
							Case 0
								Lav_Risiko = Lav_Risiko + 1
							Case 1
								Moderat_Risiko = Moderat_Risiko + 1
							Case 2
								Høy_Risiko = Høy_Risiko + 1
							' Risk codes 3 and 4 are counted together as very high. Any other
							' value, including -1, is counted nowhere.
							Case 3, 4
								SvertHøy_Risiko = SvertHøy_Risiko + 1
						End Select
						If SSTab.SelectedTab.Name = _SSTab_TabPage5.Name Then
							' TabPage5 shows risk capped at 3, so 4 becomes 3, and shows a
							' missing value as 0 instead of blank.
							arrGrid(r, 15) = IIf(Risiko > -1, Math.Min(Risiko, 3L), 0)
						Else
							' Outside TabPage5 the risk code is shown as it is, and a negative
							' value is shown blank.
							arrGrid(r, 15) = IIf(Risiko > -1, Risiko, "")
						End If
						
						' The CPITN code goes both to column 12, blank when negative, and to the
						' CPITN tallies.
						RiskasjentGruppe = THStatBas.SettCPITN(ActorId, TilDato, sWhere)
						arrGrid(r, 12) = IIf(RiskasjentGruppe > -1, RiskasjentGruppe, "")
						Select Case RiskasjentGruppe
							Case 0
								CPITN0 = CPITN0 + 1
							Case 1
								CPITN1 = CPITN1 + 1
							Case 2
								CPITN2 = CPITN2 + 1
							Case 3
								CPITN3 = CPITN3 + 1
							Case 4
								CPITN4 = CPITN4 + 1
						End Select
						
						'Sett BSI
						BSIVerdi = THStatBas.SettBSI(ActorId, TilDato)
						arrGrid(r, 17) = IIf(BSIVerdi > -1, BSIVerdi, "")
						
						' Only positive BSI values are added, so a missing value of -1 never
						' lowers the total. A value of 0 adds nothing either way.
						If BSIVerdi > 0 Then THStatBas.BSI += BSIVerdi
						
						Select Case BSIVerdi
							Case 0
								BSI0 = BSI0 + 1
							Case 1
								BSI1 = BSI1 + 1
							Case 2
								BSI2 = BSI2 + 1
							Case 3
								BSI3 = BSI3 + 1
							Case 4
								BSI4 = BSI4 + 1
							Case 5
								BSI5 = BSI5 + 1
							Case 6
								BSI6 = BSI6 + 1
							Case 7
								BSI7 = BSI7 + 1
							Case 8
								BSI8 = BSI8 + 1
						End Select
						
						' Column 13 shows the OI value, or blank when it is negative. Only a value
						' of 3 is counted, into the ByRef OI3 that the caller receives.
						Sifre = THStatBas.SettOI(ActorId, TilDato, sWhere)
						arrGrid(r, 13) = IIf(Sifre > -1, Sifre, "")
						If Sifre = 3 Then OI3 = OI3 + 1
						
						' Column 42 gets the age that CheckPatientStatForLibretto gave, which is
						' set only on this tab.
						If SSTab.SelectedTab.Name = _SSTab_TabPage3.Name Then
							arrGrid(r, 42) = age_at_exam
						End If
						
					ElseIf SSTab.SelectedTab.Name = _SSTab_TabPage3.Name And Not doNotAddEmpty Then
						'Renner bort tomme rader (11.03.98)
						PASIENTER = PASIENTER - 1
						For I = 0 To maxColLibretto
							arrGrid(r, I) = ""
						Next I
					ElseIf SSTab.SelectedIndex > 3 And Not doNotAddEmpty Then
						'Renner bort tomme rader (11.03.98)
						PASIENTER = PASIENTER - 1
						For I = 0 To maxCol
							arrGrid(r, I) = ""
						Next I
					End If
				End If
				' This is rewritten with the running PASIENTER on every pass, so after the
				' loop it holds the final count, after the decrements for dropped or blanked
				' patients.
				If ageGroup <> 0 Then
					_fsData(rgAge).PatientCount = PASIENTER
				End If
				' The bar steps and pending UI events run after every patient, which is how a Stop
				' click can set Stopped before the next pass.
				PBar.Value = PBar.Value + 1
				Application.DoEvents()
			Next rsRow
			
			' If the last patient in the result was dropped, the row left for reuse is never
			' filled, so it is removed here.
			If doNotAddEmpty Then
				'Renner bort siste tomme rad (11.03.98)
				Call arrGrid.DeleteRows(arrGrid.UpperBound - 1)
			End If
		End If
		
		' Nothing is shown when the run was stopped, but the counters returned ByRef still
		' hold the partial totals.
		If bPutInGrin And Not Stopped Then
			' r is still -1 when the query returned no rows or every patient was dropped, so
			' the grid is emptied rather than showing the unused first row.
			If r = -1 Then arrGrid.Clear()
			
			' The early return for LagByClinic covers users with extended statistics. This line
			' shows that tab through C1TDBGrid1 only when that return was not taken.
			If SSTab.SelectedIndex < 3 Or SSTab.SelectedTab.Name = tabLagByClinic.Name Then
				' sHeading is used as the caption as it stands. The other tabs below strip text
				' from it first.
				C1TDBGrid1.Caption = sHeading
				C1TDBGrid1.DataSource = arrGrid.DataTable
				'Oppdater gridet
				C1TDBGrid1.Rebind(True)
				' TranslateGrid gets the final PASIENTER, UsTotalt, FERDIG, NeiTakk and NeiPer.
				' FERDIG has not yet taken in UNDERSØKT at this point.
				TranslateGrid(C1TDBGrid1, PASIENTER, UsTotalt, FERDIG, NeiTakk, NeiPer)
			End If
			
			If SSTab.SelectedTab.Name = _SSTab_TabPage3.Name Then
				' remove from display the LibrettoText
				If sHeading.IndexOf(UpgradeSupport.LoadResString(4757)) > -1 Then
					' Remove takes out only the first occurrence of the resource text. Because
					' sHeading is a form-level field, it stays stripped after this call.
					sHeading = sHeading.Remove(sHeading.IndexOf(UpgradeSupport.LoadResString(4757)), UpgradeSupport.LoadResString(4757).Length)
				End If
				' The Libretto caption is "Libretto" followed by the heading with every colon
				' removed.
				C1TDBGridLibretto.Caption = "Libretto" & sHeading.Replace(":", "")
				C1TDBGridLibretto.DataSource = arrGrid.DataTable
				' mytable at first is the same table as arrGrid.DataTable, and Clone then gives a
				' separate empty one. Only the filtered copy is bound to the grid.
				Dim mytable As DataTable = CType(C1TDBGridLibretto.DataSource, DataTable)
				' Only rows with an examination date in column 8 are shown. Clone copies the
				' schema without rows, and ImportRow copies the selected ones, so
				' arrGrid.DataTable itself keeps every row.
				Dim rows() As DataRow = mytable.Select("[8] <> ''")
				mytable = mytable.Clone()
				For Each row As DataRow In rows
					mytable.ImportRow(row)
				Next
				C1TDBGridLibretto.DataSource = mytable
				'Oppdater gridet
				C1TDBGridLibretto.Rebind(True)
				' TranslateLibrettoGrid receives the same counts as TranslateGrid, before the
				' chkUS merge into FERDIG.
				TranslateLibrettoGrid(PASIENTER, UsTotalt, FERDIG, NeiTakk, NeiPer)
			End If
			If SSTab.SelectedTab.Name = _SSTab_TabPage4.Name Then
				' remove from display the LibrettoText
				If sHeading.IndexOf(UpgradeSupport.LoadResString(4757)) > -1 Then
					sHeading = sHeading.Remove(sHeading.IndexOf(UpgradeSupport.LoadResString(4757)), UpgradeSupport.LoadResString(4757).Length)
				End If
				C1TDBGridChild2011EPI.Caption = "Barn 2011 EPI" & sHeading.Replace(":", "")
				Dim mytable As DataTable = arrGrid.DataTable
				' Same column 8 filter as the Libretto tab: only patients with an examination
				' date are listed.
				Dim rows() As DataRow = mytable.Select("[8] <> ''")
				mytable = mytable.Clone()
				For Each row As DataRow In rows
					mytable.ImportRow(row)
				Next
				
				C1TDBGridChild2011EPI.DataSource = mytable
				'Oppdater gridet
				C1TDBGridChild2011EPI.Rebind(True)
				' Both Child2011 tabs use TranslateChild2011Grids with the same counts.
				TranslateChild2011Grids(PASIENTER, UsTotalt, FERDIG, NeiTakk, NeiPer)
			End If
			If SSTab.SelectedTab.Name = _SSTab_TabPage5.Name Then
				' remove from display the LibrettoText
				If sHeading.IndexOf(UpgradeSupport.LoadResString(4757)) > -1 Then
					sHeading = sHeading.Remove(sHeading.IndexOf(UpgradeSupport.LoadResString(4757)), UpgradeSupport.LoadResString(4757).Length)
				End If
				C1TDBGridChild2011US.Caption = "Barn 2011 USdata" & sHeading.Replace(":", "")
				Dim mytable As DataTable = arrGrid.DataTable
				Dim rows() As DataRow = mytable.Select("[8] <> ''")
				mytable = mytable.Clone()
				For Each row As DataRow In rows
					mytable.ImportRow(row)
				Next
				
				C1TDBGridChild2011US.DataSource = mytable
				'Oppdater gridet
				C1TDBGridChild2011US.Rebind(True)
				TranslateChild2011Grids(PASIENTER, UsTotalt, FERDIG, NeiTakk, NeiPer)
			End If
			If SSTab.SelectedTab.Name = tabSymfoni.Name Then
				' remove from display the LibrettoText
				If sHeading.IndexOf(UpgradeSupport.LoadResString(4757)) > -1 Then
					sHeading = sHeading.Remove(sHeading.IndexOf(UpgradeSupport.LoadResString(4757)), UpgradeSupport.LoadResString(4757).Length)
				End If
				gridSymfoni.Caption = "Symfoni" & sHeading.Replace(":", "")
				Dim mytable As DataTable = arrGrid.DataTable
				Dim rows() As DataRow = mytable.Select("[8] <> ''")
				mytable = mytable.Clone()
				For Each row As DataRow In rows
					mytable.ImportRow(row)
				Next
				
				gridSymfoni.DataSource = mytable
				'Oppdater gridet
				gridSymfoni.Rebind(True)
				' TranslateSymfoniGrid is called without any of the counts.
				TranslateSymfoniGrid()
			End If
			
			' The bar is reset only on this display path. A stopped run leaves it where it
			' stopped.
			PBar.Value = 0
			Application.DoEvents()
			
			' An unchecked chkUS picks labels for finished patients only. A checked one picks
			' labels for finished plus examined, matching the FERDIG change further down.
			If chkUS.CheckState = 0 Then
				msg55 = UpgradeSupport.LoadResString(4538) & " "
				msg56 = UpgradeSupport.LoadResString(4539)
			Else
				msg55 = UpgradeSupport.LoadResString(4540) & " "
				msg56 = UpgradeSupport.LoadResString(4541)
			End If
			' This is the number of fall-through patients left after subtracting no-shows:
			' with IMøtt_Repet 10 and NeiPer 4 the summary shows 6.
			oRec = IMøtt_Repet - NeiPer
			Dim RowNr As Integer
			' Each AddRows(1) returns the index of the row it adds, and the assignments after it
			' on the same line fill that row. A line with only AddRows leaves an empty spacer row.
			' Heading rows carry "Y" in column 0 and a label ending in a colon in column 1.
			RowNr = C1TDBGrid0.AddRows(1) : C1TDBGrid0(RowNr, 0) = "Y" : C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4542) & ":"
			RowNr = C1TDBGrid0.AddRows(1)
			' The patient row shows PASIENTER after every decrement, so dropped, libretto-less and
			' blanked patients are not in it.
			C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4543) : C1TDBGrid0(RowNr, 2) = CStr(PASIENTER) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4544)
			RowNr = C1TDBGrid0.AddRows(1)
			' Recalled patients who met, counted through the recall-later and appointment
			' branches.
			RowNr = C1TDBGrid0.AddRows(1) : C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4545) : C1TDBGrid0(RowNr, 2) = CStr(MøttOpp_Repet) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4546)
			' At this point FERDIG still holds only finished patients.
			RowNr = C1TDBGrid0.AddRows(1) : C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4547) : C1TDBGrid0(RowNr, 2) = CStr(FERDIG) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4539)
			RowNr = C1TDBGrid0.AddRows(1)
			' With chkUS checked, the examined count and the finished-plus-examined sum come right
			' after FERDIG, and the attendance rate includes UNDERSØKT.
			If chkUS.CheckState = CheckState.Checked Then
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4548) : C1TDBGrid0(RowNr, 2) = CStr(UNDERSØKT) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4549)
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4768) : C1TDBGrid0(RowNr, 2) = CStr(FERDIG + UNDERSØKT) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4541)
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4769) : C1TDBGrid0(RowNr, 2) = CStr(ReInnkalles) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4770)
				RowNr = C1TDBGrid0.AddRows(1)
				' Attendance rate example: 30 recalled-and-met, 5 recalled within the period,
				' 50 finished and 10 examined out of 120 patients gives 95 / 120 * 100 = 79.2.
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4550) : C1TDBGrid0(RowNr, 2) = CStr(MøttOpp_Repet + ReInnkalles + FERDIG + UNDERSØKT) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4551)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4553) : C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(MøttOpp_Repet + ReInnkalles + FERDIG + UNDERSØKT, PASIENTER) * 100, "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4554)
			Else
				' Unchecked, the attendance rate leaves UNDERSØKT out: 30 met, 5 recalled within
				' the period and 50 finished out of 120 patients give 85 / 120 * 100 = 70.8.
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4769) : C1TDBGrid0(RowNr, 2) = CStr(ReInnkalles) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4770)
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4550) : C1TDBGrid0(RowNr, 2) = CStr(MøttOpp_Repet + ReInnkalles + FERDIG) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4552)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4553) : C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(MøttOpp_Repet + ReInnkalles + FERDIG, PASIENTER) * 100, "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4554)
			End If
			
			RowNr = C1TDBGrid0.AddRows(1)
			' NeiPer counts every no-show once here, including patients who were also counted as
			' finished or examined.
			RowNr = C1TDBGrid0.AddRows(1) : C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4557) : C1TDBGrid0(RowNr, 2) = CStr(NeiPer) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4558)
			RowNr = C1TDBGrid0.AddRows(1) : C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4559) : C1TDBGrid0(RowNr, 2) = CStr(NeiTakk) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4560)
			' When chkUS is checked, the examined row was already written in the attendance block
			' above, so only the unchecked case adds it here.
			If chkUS.CheckState = CheckState.Checked Then
			Else
				RowNr = C1TDBGrid0.AddRows(1) : C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4548) : C1TDBGrid0(RowNr, 2) = CStr(UNDERSØKT) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4549)
			End If
			
			' Recalled or booked patients without an examination, from the recall-later and
			' appointment branches.
			RowNr = C1TDBGrid0.AddRows(1) : C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4771) : C1TDBGrid0(RowNr, 2) = CStr(Ikkemøtt_Repet) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4772)
			
			RowNr = C1TDBGrid0.AddRows(1) : C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4773) : C1TDBGrid0(RowNr, 2) = CStr(oRec) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4774)
			RowNr = C1TDBGrid0.AddRows(1)
			' The non-attendance total with chkUS checked: NeiPer 4, NeiTakk 3, Ikkemøtt_Repet 2
			' and oRec 6 give 15, which is 12.5 percent of 120 patients.
			If chkUS.CheckState = CheckState.Checked Then
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4561) : C1TDBGrid0(RowNr, 2) = CStr(NeiPer + NeiTakk + Ikkemøtt_Repet + oRec) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4562)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4553) : C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(NeiPer + NeiTakk + Ikkemøtt_Repet + oRec, PASIENTER) * 100, "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4563)
			Else
				' Unchecked, examined patients are added to the non-attendance total, so with
				' UNDERSØKT 10 the example above gives 25, or 20.8 percent.
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4561) : C1TDBGrid0(RowNr, 2) = CStr(NeiPer + NeiTakk + UNDERSØKT + Ikkemøtt_Repet + oRec) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4775)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4553) : C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(NeiPer + NeiTakk + UNDERSØKT + Ikkemøtt_Repet + oRec, PASIENTER) * 100, "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4563)
			End If
			If chkUS.CheckState = CheckState.Checked Then
				' Once the attendance rows are written, FERDIG takes in UNDERSØKT when chkUS
				' is checked. From here on every per-patient average and percentage divides by
				' finished-plus-examined patients, and the ByRef FERDIG handed back to the
				' caller includes them too. This line must stay below the attendance rows,
				' which show FERDIG and UNDERSØKT separately and add them up themselves.
				FERDIG = FERDIG + UNDERSØKT
			End If
			RowNr = C1TDBGrid0.AddRows(1)
			
			' With chkVisHovedtall checked, only the attendance section above is shown.
			If chkVisHovedtall.Checked = False Then
				' Every row from here to the end divides by FERDIG, which already includes
				' UNDERSØKT when chkUS is checked.
				RowNr = C1TDBGrid0.AddRows(1)
				' The initial caries rows are written only for OpusLang 0, and their labels
				' are fixed Norwegian text.
				If UpgradeSupport.OpusLang = 0 Then
					' Initial caries
					C1TDBGrid0(RowNr, 0) = "Y" : C1TDBGrid0(RowNr, 1) = "Initialkaries:"
					RowNr = C1TDBGrid0.AddRows(1)
					C1TDBGrid0(RowNr, 1) = "Totalt antall pasienter med DMFT=0 med initialkaries" : C1TDBGrid0(RowNr, 2) = CStr(_patientCountWithInitialCariesD1OrD2AndDMFT0)
					RowNr = C1TDBGrid0.AddRows(1)
					C1TDBGrid0(RowNr, 1) = "DT D1" : C1TDBGrid0(RowNr, 2) = CStr(_teethWithCariesD1)
					RowNr = C1TDBGrid0.AddRows(1)
					C1TDBGrid0(RowNr, 1) = "DT D2" : C1TDBGrid0(RowNr, 2) = CStr(_teethWithCariesD2)
					RowNr = C1TDBGrid0.AddRows(1)
					RowNr = C1TDBGrid0.AddRows(1)
				End If
				' The tooth section starts here for every language. The OpusLang 0 block above
				' only moves its starting row down.
				C1TDBGrid0(RowNr, 0) = "Y" : C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4564) & ":"
				RowNr = C1TDBGrid0.AddRows(1)
				' The total of all teeth is ST + DT + MT + FT, built from the Sum values copied
				' into THStatBas during the loop.
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4565) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.DT + THStatBas.MT + THStatBas.FT + THStatBas.ST) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4566)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4567) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				' Averages per patient are not multiplied by 100. ST, DT, MT and FT adding up
				' to 2300 over a FERDIG of 100 shows 23.0.
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DT + THStatBas.MT + THStatBas.FT + THStatBas.ST, FERDIG), "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4565) & " / " & msg56
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4569) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.ST) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4569)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4567) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.ST, FERDIG), "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4569) & " / " & msg56
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4570) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.DT) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4570)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4567) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DT, FERDIG), "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4570) & " / " & msg56
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4571) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.MT) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4571)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4567) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.MT, FERDIG), "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4571) & " / " & msg56
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4572) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.FT) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4572)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4567) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.FT, FERDIG), "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4572) & " / " & msg56
				RowNr = C1TDBGrid0.AddRows(1)
				' DFT leaves out missing teeth: DT 150 and FT 250 give 400, which is 4.0 over a
				' FERDIG of 100.
				C1TDBGrid0(RowNr, 1) = "DFT" : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.DT + THStatBas.FT) : C1TDBGrid0(RowNr, 3) = "DFT = DT + FT"
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4567) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DT + THStatBas.FT, FERDIG), "0.0") : C1TDBGrid0(RowNr, 6) = "DFT / " & msg56
				RowNr = C1TDBGrid0.AddRows(1)
				' DMFT adds MT to the DFT sum: with MT 50 the example above gives 450 and 4.5 per
				' patient.
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4573) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.DT + THStatBas.MT + THStatBas.FT) : C1TDBGrid0(RowNr, 3) = "DMFT = DT + MT + FT"
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4567) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DT + THStatBas.MT + THStatBas.FT, FERDIG), "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4573) & " / " & msg56
				RowNr = C1TDBGrid0.AddRows(1)
				' With VisDMFSChk checked, one DMFS total row with its per-patient average is
				' added under its own heading.
				If VisDMFSChk.CheckState = CheckState.Checked Then
					RowNr = C1TDBGrid0.AddRows(1) : C1TDBGrid0(RowNr, 0) = "Y" : C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4716) & ":"
					RowNr = C1TDBGrid0.AddRows(1) : C1TDBGrid0(RowNr, 1) = "DMFS" : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.DMFS) : C1TDBGrid0(RowNr, 3) = "DMFS = DS + MS + FS"
					C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4567) & " " & msg55 & UpgradeSupport.LoadResString(4568)
					C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DMFS, FERDIG), "0.0") : C1TDBGrid0(RowNr, 6) = "DMFS / " & msg56
					RowNr = C1TDBGrid0.AddRows(1)
				End If
				' FLATERFYLT is shown as a total and as a plain per-patient average, without *
				' 100.
				RowNr = C1TDBGrid0.AddRows(1) : C1TDBGrid0(RowNr, 0) = "Y" : C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4575) & ":"
				RowNr = C1TDBGrid0.AddRows(1) : C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4576) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.FLATERFYLT) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4577)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4567) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.FLATERFYLT, FERDIG), "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4577) & " / " & msg56
				RowNr = C1TDBGrid0.AddRows(1)
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 0) = "Y" : C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4578) & ":"
				RowNr = C1TDBGrid0.AddRows(1) : C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4579) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.DMFT0) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4580)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				' Rows ending in " * 100" are shares in percent. 12 patients with DMFT 0 out
				' of a FERDIG of 80 shows 15.0.
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DMFT0, FERDIG) * 100, "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4580) & " / " & msg56 & " * 100"
				RowNr = C1TDBGrid0.AddRows(1)
				' DMFT 1 or more is the sum of the four bands: 10, 5, 3 and 2 give 20, which is
				' 25.0 percent of a FERDIG of 80.
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4582) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.DMFT1TIL4 + THStatBas.DMFT5TIL9 + THStatBas.DMFT10TIL14 + THStatBas.DMFT15PLUSS)
				C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4583)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DMFT1TIL4 + THStatBas.DMFT5TIL9 + THStatBas.DMFT10TIL14 + THStatBas.DMFT15PLUSS, FERDIG) * 100, "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4584) & " / " & msg56 & " * 100"
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4585) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.DMFT1TIL4) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4586)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DMFT1TIL4, FERDIG) * 100, "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4586) & " / " & msg56 & " * 100"
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4587) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.DMFT5TIL9) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4588)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DMFT5TIL9, FERDIG) * 100, "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4588) & " / " & msg56 & " * 100"
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4589) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.DMFT10TIL14) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4590)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DMFT10TIL14, FERDIG) * 100, "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4590) & " / " & msg56 & " * 100"
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4591) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.DMFT15PLUSS) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4592)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DMFT15PLUSS, FERDIG) * 100, "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4592) & " / " & msg56 & " * 100"
				RowNr = C1TDBGrid0.AddRows(1)
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 0) = "Y" : C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4593) & ":"
				RowNr = C1TDBGrid0.AddRows(1)
				' The four DT bands each get a count and a percentage of FERDIG, in the same
				' layout as the DMFT bands.
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4594) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.DT0) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4595)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DT0, FERDIG) * 100, "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4595) & " / " & msg56 & " * 100"
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4596) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.DT1TIL2) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4597)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DT1TIL2, FERDIG) * 100, "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4597) & " / " & msg56 & " * 100"
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4598) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.DT3TIL4) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4599)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DT3TIL4, FERDIG) * 100, "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4599) & " / " & msg56 & " * 100"
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4600) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.DT5PLUSS) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4601)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DT5PLUSS, FERDIG) * 100, "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4601) & " / " & msg56 & " * 100"
				RowNr = C1TDBGrid0.AddRows(1)
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 0) = "Y" : C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4602) & ":"
				RowNr = C1TDBGrid0.AddRows(1)
				' Patients without approximal D or F surfaces are the rest of FERDIG: 100
				' minus 35 affected gives 65, shown as 65.0.
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4603) : C1TDBGrid0(RowNr, 2) = CStr(FERDIG - THStatBas.D_F_APROX1PLUSS) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4604)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(FERDIG - THStatBas.D_F_APROX1PLUSS, FERDIG) * 100, "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4605) & " / " & msg56 & " * 100"
				RowNr = C1TDBGrid0.AddRows(1)
				' Patients with approximal D or F surfaces come straight from
				' THStatBas.D_F_APROX1PLUSS, and the row above shows the rest of FERDIG.
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4606) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.D_F_APROX1PLUSS) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4607)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.D_F_APROX1PLUSS, FERDIG) * 100, "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4607) & " / " & msg56 & " * 100"
				RowNr = C1TDBGrid0.AddRows(1)
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 0) = "Y" : C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4609) & ":"
				RowNr = C1TDBGrid0.AddRows(1)
				' DS-a and FS-a show D_APROX and F_APROX as plain per-patient averages over
				' FERDIG. No * 100 is applied to the value.
				C1TDBGrid0(RowNr, 1) = "DS-a" : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.D_APROX) : C1TDBGrid0(RowNr, 3) = "D_APROX"
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4567) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.D_APROX, FERDIG), "0.0") : C1TDBGrid0(RowNr, 6) = "D_APROX" & " / " & msg56 & " * 100"
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 1) = "FS-a" : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.F_APROX) : C1TDBGrid0(RowNr, 3) = "F_APROX"
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4567) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.F_APROX, FERDIG), "0.0") : C1TDBGrid0(RowNr, 6) = "F_APROX" & " / " & msg56 & " * 100"
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4608) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.D_F_APROX) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4610)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4567) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				' This first D_F_APROX row divides by FERDIG and gives the mean over all patients.
				' The next row shows the same total over affected patients only.
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.D_F_APROX, FERDIG), "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4605) & " / " & msg56
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4608) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.D_F_APROX) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4610)
				' Here the divisor is the affected patients rather than FERDIG, giving the
				' mean among them: 70 surfaces over 35 patients shows 2.0.
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4611) : C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.D_F_APROX, THStatBas.D_F_APROX1PLUSS), "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4605) & " / " & UpgradeSupport.LoadResString(4607)
				RowNr = C1TDBGrid0.AddRows(1)
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 0) = "Y" : C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4722) & ":"
				RowNr = C1TDBGrid0.AddRows(1)
				' Patients without D1 or D2 approximal lesions are FERDIG less D1_D2_APROX1PLUSS:
				' 100 less 20 gives 80, shown as 80.0.
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4723) : C1TDBGrid0(RowNr, 2) = CStr(FERDIG - THStatBas.D1_D2_APROX1PLUSS) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4727)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(FERDIG - THStatBas.D1_D2_APROX1PLUSS, FERDIG) * 100, "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4728) & " / " & msg56 & " * 100"
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4724) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.D1_D2_APROX1PLUSS) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4729)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.D1_D2_APROX1PLUSS, FERDIG) * 100, "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4729) & " / " & msg56 & " * 100"
				RowNr = C1TDBGrid0.AddRows(1)
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 0) = "Y" : C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4725) & ":"
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4726) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.D1_D2_APROX) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4730)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4567) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.D1_D2_APROX, FERDIG), "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4730) & " / " & msg56
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4726) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.D1_D2_APROX) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4730)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4567) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				' The second D1_D2_APROX row divides by the patients with at least one such
				' lesion: 60 lesions over 20 patients shows 3.0.
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.D1_D2_APROX, THStatBas.D1_D2_APROX1PLUSS), "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4730) & " / " & UpgradeSupport.LoadResString(4729)
				RowNr = C1TDBGrid0.AddRows(1)
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 0) = "Y" : C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4612) & ":"
				RowNr = C1TDBGrid0.AddRows(1)
				' OBSFL0 is a share of FERDIG in percent. The OBSFL1PLUSS row below also
				' multiplies by 100.
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4613) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.OBSFL0) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4614)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.OBSFL0, FERDIG) * 100, "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4614) & " / " & msg56 & " * 100"
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4615) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.OBSFL1PLUSS) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4616)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4567) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.OBSFL1PLUSS, FERDIG) * 100, "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4730) & " / " & UpgradeSupport.LoadResString(4729) & " * 100"
				RowNr = C1TDBGrid0.AddRows(1)
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 0) = "Y" : C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4617) & ":"
				RowNr = C1TDBGrid0.AddRows(1)
				' The OBSFL total is shown as a per-patient average, without * 100.
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4613) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.OBSFL) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4618)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4567) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.OBSFL, FERDIG), "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4618) & " / " & msg56
				RowNr = C1TDBGrid0.AddRows(1)
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 0) = "Y" : C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4619) & ":"
				RowNr = C1TDBGrid0.AddRows(1)
				' The OBSTENNER bands follow the DMFT band layout. Each count is a percentage of
				' FERDIG.
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4620) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.OBSTENNER0) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4621)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4567) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.OBSTENNER0, FERDIG) * 100, "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4621) & " / " & msg56 & " * 100"
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4622) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.OBSTENNER1TIL4) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4623)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.OBSTENNER1TIL4, FERDIG) * 100, "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4623) & " / " & msg56 & " * 100"
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4624) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.OBSTENNER5TIL9) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4625)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.OBSTENNER5TIL9, FERDIG) * 100, "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4625) & " / " & msg56 & " * 100"
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4626) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.OBSTENNER10PLUSS) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4627)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.OBSTENNER10PLUSS, FERDIG) * 100, "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4627) & " / " & msg56 & " * 100"
				RowNr = C1TDBGrid0.AddRows(1)
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 0) = "Y" : C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4628) & ":"
				RowNr = C1TDBGrid0.AddRows(1)
				' The OBSTENNER total is shown as a per-patient average, without * 100.
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4628) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.OBSTENNER) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4629)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4567) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.OBSTENNER, FERDIG), "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4629) & " / " & msg56
				RowNr = C1TDBGrid0.AddRows(1)
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 0) = "Y" : C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4630) & ":"
				RowNr = C1TDBGrid0.AddRows(1)
				' OI3 counts patients whose OI value is 3: 8 out of a FERDIG of 80 shows 10.0.
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4631) : C1TDBGrid0(RowNr, 2) = CStr(OI3) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4632)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(OI3, FERDIG) * 100, "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4632) & " / " & msg56 & " * 100"
				RowNr = C1TDBGrid0.AddRows(1)
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 0) = "Y" : C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4644) & ":"
				RowNr = C1TDBGrid0.AddRows(1)
				' DT0MFT1PLUSS is shown as a count and as a percentage of FERDIG.
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4645) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.DT0MFT1PLUSS) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4646)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DT0MFT1PLUSS, FERDIG) * 100, "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4646) & " / " & msg56 & " * 100"
				RowNr = C1TDBGrid0.AddRows(1)
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 0) = "Y" : C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4762)
				RowNr = C1TDBGrid0.AddRows(1)
				' Only index 0 of DistDFST is shown, as a count and a percentage of FERDIG.
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4763) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.DistDFST(0)) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4646)
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DistDFST(0), FERDIG) * 100, "0.0") : C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4646) & " / " & msg56 & " * 100"
				RowNr = C1TDBGrid0.AddRows(1)
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 0) = "Y" : C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4641)
				' One row for each DFT value from 0 to 24, 25 rows in all, each with its count and
				' percentage of FERDIG.
				For I = 0 To 24
					RowNr = C1TDBGrid0.AddRows(1)
					C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4640) & " = " & CStr(I) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.DistDFT(I))
					C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4640) & CStr(I)
					C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
					C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DistDFT(I), FERDIG) * 100, "0.0")
					C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4640) & CStr(I) & " / " & msg56 & " * 100"
				Next
				I = 0
				For J As Integer = 25 To 32
					I += THStatBas.DistDFT(J)
				Next
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4640) & " > 24" : C1TDBGrid0(RowNr, 2) = CStr(I)
				C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4640) & ">24"
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(I, FERDIG) * 100, "0.0")
				C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4640) & ">24 / " & msg56 & " * 100"
				RowNr = C1TDBGrid0.AddRows(1)
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 0) = "Y" : C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4765)
				' The DS-a distribution uses the same 0 to 24 layout with fixed "DS-a" labels
				' instead of resource text.
				For I = 0 To 24
					RowNr = C1TDBGrid0.AddRows(1)
					C1TDBGrid0(RowNr, 1) = "DS-a" & " = " & CStr(I) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.DistDSa(I))
					C1TDBGrid0(RowNr, 3) = "DS-a" & CStr(I)
					C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
					C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DistDSa(I), FERDIG) * 100, "0.0")
					C1TDBGrid0(RowNr, 6) = "DS-a" & CStr(I) & " / " & msg56 & " * 100"
				Next
				I = 0
				' DS-a, FS-a, DFS-a and DMFS are lumped from 25 to 64, so those arrays must
				' reach index 64.
				For J As Integer = 25 To 64
					I += THStatBas.DistDSa(J)
				Next
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 1) = "DS-a > 24" : C1TDBGrid0(RowNr, 2) = CStr(I)
				C1TDBGrid0(RowNr, 3) = "DS-a>24"
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(I, FERDIG) * 100, "0.0")
				C1TDBGrid0(RowNr, 6) = "DS-a>24 / " & msg56 & " * 100"
				RowNr = C1TDBGrid0.AddRows(1)
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 0) = "Y" : C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4766)
				' The FS-a distribution repeats the DS-a layout over THStatBas.DistFSa.
				For I = 0 To 24
					RowNr = C1TDBGrid0.AddRows(1)
					C1TDBGrid0(RowNr, 1) = "FS-a" & " = " & CStr(I) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.DistFSa(I))
					C1TDBGrid0(RowNr, 3) = "FS-a" & CStr(I)
					C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
					C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DistFSa(I), FERDIG) * 100, "0.0")
					C1TDBGrid0(RowNr, 6) = "FS-a" & CStr(I) & " / " & msg56 & " * 100"
				Next
				I = 0
				For J As Integer = 25 To 64
					I += THStatBas.DistFSa(J)
				Next
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 1) = "FS-a > 24" : C1TDBGrid0(RowNr, 2) = CStr(I)
				C1TDBGrid0(RowNr, 3) = "FS-a>24"
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(I, FERDIG) * 100, "0.0")
				C1TDBGrid0(RowNr, 6) = "FS-a>24 / " & msg56 & " * 100"
				RowNr = C1TDBGrid0.AddRows(1)
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 0) = "Y" : C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4602)
				' The DFS-a distribution uses resource-text labels and THStatBas.DistDFSa.
				For I = 0 To 24
					RowNr = C1TDBGrid0.AddRows(1)
					C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4608) & " = " & CStr(I) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.DistDFSa(I))
					C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4608) & CStr(I)
					C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
					C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DistDFSa(I), FERDIG) * 100, "0.0")
					C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4608) & CStr(I) & " / " & msg56 & " * 100"
				Next
				I = 0
				For J As Integer = 25 To 64
					I += THStatBas.DistDFSa(J)
				Next
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4608) & " > 24" : C1TDBGrid0(RowNr, 2) = CStr(I)
				C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4608) & ">24"
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(I, FERDIG) * 100, "0.0")
				C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4608) & ">24 / " & msg56 & " * 100"
				RowNr = C1TDBGrid0.AddRows(1)
				If VisDMFSChk.CheckState = CheckState.Checked Then
					RowNr = C1TDBGrid0.AddRows(1)
					C1TDBGrid0(RowNr, 0) = "Y" : C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4717)
					' The DMFS distribution is shown only when VisDMFSChk is checked, matching the
					' DMFS total row above.
					For I = 0 To 24
						RowNr = C1TDBGrid0.AddRows(1)
						C1TDBGrid0(RowNr, 1) = "DMFS" & " = " & CStr(I) : C1TDBGrid0(RowNr, 2) = CStr(THStatBas.DistDMFS(I))
						C1TDBGrid0(RowNr, 3) = "DMFS" & CStr(I)
						C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
						C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DistDMFS(I), FERDIG) * 100, "0.0")
						C1TDBGrid0(RowNr, 6) = "DMFS" & CStr(I) & " / " & msg56 & " * 100"
					Next
					I = 0
					For J As Integer = 25 To 64
						I += THStatBas.DistDMFS(J)
					Next
					RowNr = C1TDBGrid0.AddRows(1)
					C1TDBGrid0(RowNr, 1) = "DMFS > 24" : C1TDBGrid0(RowNr, 2) = CStr(I)
					C1TDBGrid0(RowNr, 3) = "DMFS>24"
					C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
					C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(I, FERDIG) * 100, "0.0")
					C1TDBGrid0(RowNr, 6) = "DMFS>24 / " & msg56 & " * 100"
					RowNr = C1TDBGrid0.AddRows(1)
				End If
				' With OpusLang 1 the summary shows CPITN 1 to 3, tobacco 1 to 4 and risk 1 to
				' 3, counting 3 and 4 as very high. Low risk, CPITN 0 and 4 and tobacco 0 are
				' counted but not shown. Other languages show CPITN 0 to 4 and no tobacco or
				' risk rows.
				Select Case UpgradeSupport.OpusLang
					Case 1
						RowNr = C1TDBGrid0.AddRows(1)
						C1TDBGrid0(RowNr, 0) = "Y" : C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4634) & ":"
						RowNr = C1TDBGrid0.AddRows(1)
						C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4636) : C1TDBGrid0(RowNr, 2) = CStr(CPITN1) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4639) & "1"
						C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
						C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(CPITN1, FERDIG) * 100, "0.0")
						C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4639) & "1 / " & msg56 & " * 100"
						RowNr = C1TDBGrid0.AddRows(1)
						C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4637) : C1TDBGrid0(RowNr, 2) = CStr(CPITN2) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4639) & "2"
						C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
						C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(CPITN2, FERDIG) * 100, "0.0")
						C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4639) & "2 / " & msg56 & " * 100"
						RowNr = C1TDBGrid0.AddRows(1)
						C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4638) : C1TDBGrid0(RowNr, 2) = CStr(CPITN3) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4639) & "3"
						C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
						C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(CPITN3, FERDIG) * 100, "0.0")
						C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4639) & "3 / " & msg56 & " * 100"
						RowNr = C1TDBGrid0.AddRows(1)
						RowNr = C1TDBGrid0.AddRows(1)
						C1TDBGrid0(RowNr, 0) = "Y" : C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4732) & ":"
						RowNr = C1TDBGrid0.AddRows(1)
						C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4735) : C1TDBGrid0(RowNr, 2) = CStr(Tobakk1) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4733) & "1"
						C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
						C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(Tobakk1, FERDIG) * 100, "0.0")
						C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4733) & "1 / " & msg56 & " * 100"
						RowNr = C1TDBGrid0.AddRows(1)
						C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4736) : C1TDBGrid0(RowNr, 2) = CStr(Tobakk2) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4733) & "2"
						C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
						C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(Tobakk2, FERDIG) * 100, "0.0")
						C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4733) & "2 / " & msg56 & " * 100"
						RowNr = C1TDBGrid0.AddRows(1)
						C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4737) : C1TDBGrid0(RowNr, 2) = CStr(Tobakk3) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4733) & "3"
						C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
						C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(Tobakk3, FERDIG) * 100, "0.0")
						C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4733) & "3 / " & msg56 & " * 100"
						RowNr = C1TDBGrid0.AddRows(1)
						C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4738) : C1TDBGrid0(RowNr, 2) = CStr(Tobakk4) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4733) & "4"
						C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
						C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(Tobakk4, FERDIG) * 100, "0.0")
						C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4733) & "4 / " & msg56 & " * 100"
						RowNr = C1TDBGrid0.AddRows(1)
						RowNr = C1TDBGrid0.AddRows(1)
						C1TDBGrid0(RowNr, 0) = "Y" : C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4739) & ":"
						RowNr = C1TDBGrid0.AddRows(1)
						C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4742) : C1TDBGrid0(RowNr, 2) = CStr(Moderat_Risiko) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4740) & "1"
						C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
						C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(Moderat_Risiko, FERDIG) * 100, "0.0")
						C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4740) & "1 / " & msg56 & " * 100"
						RowNr = C1TDBGrid0.AddRows(1)
						C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4743) : C1TDBGrid0(RowNr, 2) = CStr(Høy_Risiko) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4740) & "2"
						C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
						C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(Høy_Risiko, FERDIG) * 100, "0.0")
						C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4740) & "2 / " & msg56 & " * 100"
						RowNr = C1TDBGrid0.AddRows(1)
						C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4744) : C1TDBGrid0(RowNr, 2) = CStr(SvertHøy_Risiko) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4740) & "3"
						C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
						C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(SvertHøy_Risiko, FERDIG) * 100, "0.0")
						C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4740) & "3 / " & msg56 & " * 100"
					' Other languages get one CPITN row for each code from 0 to 4, each as a
					' percentage of FERDIG.
					Case Else
						RowNr = C1TDBGrid0.AddRows(1)
						C1TDBGrid0(RowNr, 0) = "Y" : C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4633) & ":"
						RowNr = C1TDBGrid0.AddRows(1)
						C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4633) & " = 0" : C1TDBGrid0(RowNr, 2) = CStr(CPITN0) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4639) & "0"
						C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
						C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(CPITN0, FERDIG) * 100, "0.0")
						C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4639) & "0 / " & msg56 & " * 100"
						RowNr = C1TDBGrid0.AddRows(1)
						C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4633) & " = 1" : C1TDBGrid0(RowNr, 2) = CStr(CPITN1) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4639) & "1"
						C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
						C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(CPITN1, FERDIG) * 100, "0.0")
						C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4639) & "1 / " & msg56 & " * 100"
						RowNr = C1TDBGrid0.AddRows(1)
						C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4633) & " = 2" : C1TDBGrid0(RowNr, 2) = CStr(CPITN2) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4639) & "2"
						C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
						C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(CPITN2, FERDIG) * 100, "0.0")
						C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4639) & "2 / " & msg56 & " * 100"
						RowNr = C1TDBGrid0.AddRows(1)
						C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4633) & " = 3" : C1TDBGrid0(RowNr, 2) = CStr(CPITN3) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4639) & "3"
						C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
						C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(CPITN3, FERDIG) * 100, "0.0")
						C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4639) & "3 / " & msg56 & " * 100"
						RowNr = C1TDBGrid0.AddRows(1)
						C1TDBGrid0(RowNr, 1) = UpgradeSupport.LoadResString(4633) & " = 4" : C1TDBGrid0(RowNr, 2) = CStr(CPITN4) : C1TDBGrid0(RowNr, 3) = UpgradeSupport.LoadResString(4639) & "4"
						C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
						C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(CPITN4, FERDIG) * 100, "0.0")
						C1TDBGrid0(RowNr, 6) = UpgradeSupport.LoadResString(4639) & "4 / " & msg56 & " * 100"
				End Select
				RowNr = C1TDBGrid0.AddRows(1)
				' The BSI rows for 0 to 8 are written for every language whenever the full summary
				' is shown. Patients with other BSI values are in none of them.
				C1TDBGrid0(RowNr, 0) = "Y" : C1TDBGrid0(RowNr, 1) = "BSI:"
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 1) = "BSI = 0" : C1TDBGrid0(RowNr, 2) = CStr(BSI0) : C1TDBGrid0(RowNr, 3) = "BSI0"
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(BSI0, FERDIG) * 100, "0.0")
				C1TDBGrid0(RowNr, 6) = "BSI0" & " / " & msg56 & " * 100"
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 1) = "BSI = 1" : C1TDBGrid0(RowNr, 2) = CStr(BSI1) : C1TDBGrid0(RowNr, 3) = "BSI1"
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(BSI1, FERDIG) * 100, "0.0")
				C1TDBGrid0(RowNr, 6) = "BSI1" & " / " & msg56 & " * 100"
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 1) = "BSI = 2" : C1TDBGrid0(RowNr, 2) = CStr(BSI2) : C1TDBGrid0(RowNr, 3) = "BSI2"
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(BSI2, FERDIG) * 100, "0.0")
				C1TDBGrid0(RowNr, 6) = "BSI2" & " / " & msg56 & " * 100"
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 1) = "BSI = 3" : C1TDBGrid0(RowNr, 2) = CStr(BSI3) : C1TDBGrid0(RowNr, 3) = "BSI3"
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(BSI3, FERDIG) * 100, "0.0")
				C1TDBGrid0(RowNr, 6) = "BSI3" & " / " & msg56 & " * 100"
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 1) = "BSI = 4" : C1TDBGrid0(RowNr, 2) = CStr(BSI4) : C1TDBGrid0(RowNr, 3) = "BSI4"
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(BSI4, FERDIG) * 100, "0.0")
				C1TDBGrid0(RowNr, 6) = "BSI4" & " / " & msg56 & " * 100"
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 1) = "BSI = 5" : C1TDBGrid0(RowNr, 2) = CStr(BSI5) : C1TDBGrid0(RowNr, 3) = "BSI5"
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(BSI5, FERDIG) * 100, "0.0")
				C1TDBGrid0(RowNr, 6) = "BSI5" & " / " & msg56 & " * 100"
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 1) = "BSI = 6" : C1TDBGrid0(RowNr, 2) = CStr(BSI6) : C1TDBGrid0(RowNr, 3) = "BSI6"
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(BSI6, FERDIG) * 100, "0.0")
				C1TDBGrid0(RowNr, 6) = "BSI6" & " / " & msg56 & " * 100"
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 1) = "BSI = 7" : C1TDBGrid0(RowNr, 2) = CStr(BSI7) : C1TDBGrid0(RowNr, 3) = "BSI7"
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(BSI7, FERDIG) * 100, "0.0")
				C1TDBGrid0(RowNr, 6) = "BSI7" & " / " & msg56 & " * 100"
				RowNr = C1TDBGrid0.AddRows(1)
				C1TDBGrid0(RowNr, 1) = "BSI = 8" : C1TDBGrid0(RowNr, 2) = CStr(BSI8) : C1TDBGrid0(RowNr, 3) = "BSI8"
				C1TDBGrid0(RowNr, 4) = UpgradeSupport.LoadResString(4581) & " " & msg55 & UpgradeSupport.LoadResString(4568)
				C1TDBGrid0(RowNr, 5) = VB6.Format(THStatBas.NullDiv(BSI8, FERDIG) * 100, "0.0")
				C1TDBGrid0(RowNr, 6) = "BSI8" & " / " & msg56 & " * 100"
			End If
		End If
		
		' Exit Sub keeps the normal path from running into ErrorHandler.
		Exit Sub
		
' The error is shown and cleared, and the Sub ends without filling the remaining grids.
ErrorHandler: 
		' VisErr is given the form and method name.
		ErrMod.VisErr("frmRptTHD, HentData")
		' Err.Clear resets the error state before the Sub returns to its caller.
		Err.Clear()
	End Sub

End Class
