' Builds the NAV orthodontic treatment bill for one journal entry as an ActiveReports report, runs
' it, returns it and optionally prints it. The function first reads the patient through the
' journal row. It then reads the refund record in TKassen linked by Journal.TVRID, together with
' the practitioner, and finally up to 14 journal lines attached to that refund record, skipping
' codes 32000, 32001 and 22400. Line values go into 1-based arrays of 14 slots plus running
' totals. A line with both debited minutes and a stored hourly fee sets lStopp, which switches
' output from the rptNoTRegningOrto07 layout to the wider rptNoTRegningOrto layout. That wider
' layout adds hourly-rate, minute, count, material and lab columns.
Option Strict Off
Option Explicit On
Imports OPUS.Original
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.Drawing.Printing

Imports OPUS.UI.General.PrintUI
Imports RALLAVIK.ERecept
Imports RALLAVIK.BusinessLogic
Imports System.Web
Imports OPUS.UI.General
Imports DataDynamics.ActiveReports

Namespace Global.OPUS.Original
Partial Public Module Norsk

	
 

	''' <summary>
	''' jrID picks the journal row whose patient and refund record drive the bill. With jrID of zero
	''' or less, every database read is skipped, lStopp stays False, and an unfilled
	''' rptNoTRegningOrto07 is run and returned. PrintRpt only decides whether the run report is
	''' also sent to PrintUI.PrintReport.
	''' </summary>
	Function SkrivNoTrygdRegnOrto(ByVal jrID As Integer, ByVal PrintRpt As Boolean) As DataDynamics.ActiveReports.ActiveReport
        ' Sum over all lines of FKHon or FKHon1, chosen by bDirekteOpgj; it ends up in
        ' txtSumTotal.
        Dim TKBelop As Decimal
        ' Sum over all lines of FKHon2; it ends up in txtSumFee.
        Dim Total As Decimal
        ' Sum of TidsDebTid minutes over all lines; only the wide layout prints it.
        Dim TKTid As Decimal
        Dim lAntLinjer As Integer
        Dim lAntSider As Integer
        Dim lIndex As Integer
        ' Becomes True once any line has debited minutes and a non-zero FkHonTime, and is never
        ' reset, so one such line selects the wide layout for the whole bill.
        Dim lStopp As Boolean
        Dim lMin As Integer
        Dim lDebTid As Integer
        Dim lPos As Integer
        ' Text of the form " (n á" searched for in a line's text so the count part can be cut off.
        Dim lSpesial As String = ""
        ' ID of the refund record; it stays 0 when no record is found, and the line loop then
        ' reads nothing.
        Dim lTmp As Integer
        Dim lSql As String = ""
        Dim rs As ADODB.Recordset
        Dim rpt As rptNoTRegningOrto
        Dim rpt07 As rptNoTRegningOrto07
        Dim lBelop As Decimal
        Dim lFK As Decimal
        Dim lLTime As Decimal
        Dim lTakst As Decimal
        Dim lNavn As String = ""
        Dim lPnr As String = ""
        Dim lAdr As String = ""
        Dim lKomn As String = ""
        Dim bDirekteOpgj As Boolean
        Dim bNyPasient As Boolean
        Dim sNyLege As String = ""
        Dim sNyKomm As String = ""
        Dim sTilsagnDato As String = ""
        Dim sTilsagnBelop As String = ""
        Dim sTilsagnPst As String = ""
        Dim sTilleggssoknadDato As String = ""
        Dim sTillegsoknadSoktBel As String = ""
        Dim sDelbOppgjorNr As String = ""
        Dim lAssistNum As Integer
        ' Per-line slots used at indexes 1 to 14, with index 0 never filled; an empty slot leaves
        ' its report fields unbound or blank.
        Dim lDate(14) As String
        Dim lDato(14) As String
        Dim lTime(14) As String
        Dim lBehDato(14) As String
        Dim lDebTime(14) As String
        Dim lHourRate(14) As String
        Dim lRate(14) As String
        Dim lPrice(14) As String
        Dim lCount(14) As String
        Dim lFee(14) As String
        Dim lRateExtended(14) As String
        Dim lFeeText(14) As String
        Dim lMat(14) As String
        Dim lLab(14) As String
        ' Totals kept as strings so that a zero total prints as blank rather than 0.
        Dim lSumFee As String = ""
        Dim lSumLaborCost As String = ""
        Dim lSumMin As String = ""
        Dim sDato As String = ""
        Dim sDelbOppgjorDato As String = ""
        Dim sDelbOppgjorFakt As String = ""
        Dim lRepord As String = ""
        Dim lDentistFullName As String = ""
        Dim lDentistTel As String = ""
        Dim lDentistAdr As String = ""
        Dim lDentistOffice As String = ""
        Dim lRegningType As String = ""

        ' Both report branches below overwrite this result, so the returned value is always the
        ' report that was run.
        SkrivNoTrygdRegnOrto = New DataDynamics.ActiveReports.ActiveReport
		'================================================================================
		
		If jrID > 0 Then
			'================================================================================
			'Pasient
			rs = New ADODB.Recordset
			' The patient is found through the journal row's PID.
			lSql = "SELECT Patient.* FROM Patient LEFT JOIN Journal ON Patient.ActorID = Journal.PID WHERE Journal.ID = " & jrID
			rs.Open(lSql, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
			'--------------------------------------------------------------------------------
			If Not rs.EOF Then
				lNavn = DataKonv.IkkeNull(rs.Fields("Lastname").Value) & ", " & DataKonv.IkkeNull(rs.Fields("Firstname").Value)
				' Birth date as six digits, a space, then PersonalNo.
				lPnr = VB6.Format(DataKonv.IkkeNull(rs.Fields("BirthDate").Value), "ddmmyy") & " " & DataKonv.IkkeNull(rs.Fields("PersonalNo").Value)
				lAdr = DataKonv.IkkeNull(rs.Fields("Address1").Value) & " " & DataKonv.IkkeNull(rs.Fields("PostalCode").Value) & " " & rs.Fields("City").Value
				
                ' The municipality name comes from the stored municipality code when present,
                ' otherwise from the postal code.
                If Not IsDBNull(rs.Fields("MunicipalityCode").Value) Then
                    lKomn = KommNavnAvKommnr(rs.Fields("MunicipalityCode").Value)
                Else
                    lKomn = KommNavnAvPostnr(DataKonv.IkkeNull(rs.Fields("PostalCode").Value))
                End If
			End If
			'================================================================================
			'Refusjonskomponenter og takster
			rs.Close()
			rs = New ADODB.Recordset
			' Refund record reached through Journal.TVRID; BID and RID identify the practitioner,
			' and Dato becomes the bill date in lblDate.
			lSql = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
			rs.Open(lSql, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
			'--------------------------------------------------------------------------------
			If Not rs.EOF Then
				lTmp = DataKonv.IkkeNullTall(rs.Fields("ID").Value)
				lRepord = VB6.Format(DataKonv.IkkeNull(rs.Fields("Dato").Value), "Short Date")
				' Loads the practitioner into WkrPrint; every WkrPrint property read below depends
				' on this call having run first.
				UpgradeSupport.WkrPrint.IniWorker(rs.Fields("BID").Value, rs.Fields("RID").Value)
				lDentistFullName = WkrPrint.WkrFullName
				If WkrPrint.Tel1 <> "" Then lDentistTel = "Tlf: " & WkrPrint.Tel1
				' Adr1 and Adr2 are joined with ", " when both are set, otherwise whichever one is
				' set is used. Post number and post place are then always appended after a space,
				' so with no address lines the text starts with a space.
				If WkrPrint.Adr1 <> "" Then
					lDentistAdr = WkrPrint.Adr1
					If WkrPrint.Adr2 <> "" Then lDentistAdr = WkrPrint.Adr1 & ", " & WkrPrint.Adr2
				Else
					If WkrPrint.Adr2 <> "" Then
						lDentistAdr = WkrPrint.Adr2
					End If
				End If
				lDentistAdr = lDentistAdr & " " & WkrPrint.PostNo & " " & WkrPrint.PostAdr
				lDentistOffice = WkrPrint.PostAdr
				
				' Decides which fee column counts toward TKBelop for each line further down.
				bDirekteOpgj = rs.Fields("DirekteOppgjor").Value
				bNyPasient = rs.Fields("NyPasient").Value
				' The previous dentist and municipality are read only for new patients and are
				' printed only under the same condition.
				If bNyPasient Then
					sNyLege = DataKonv.IkkeNull(rs.Fields("PasForrigeTannlege").Value)
					sNyKomm = DataKonv.IkkeNull(rs.Fields("PasForrigeKommune").Value)
				End If
				
				' Six-character day-month-year text that is later split into one label per digit:
				' day in positions 1–2, month in 3–4, year in 5–6.
				sTilsagnDato = VB6.Format(DataKonv.IkkeNull(rs.Fields("TilsagnDato").Value), "ddmmyy")
				sTilsagnBelop = DataKonv.IkkeNullTall(rs.Fields("TilsagnBelop").Value)
                sTilsagnPst = SettRefProsent(DataKonv.IkkeNullTall(rs.Fields("RefusjonOrto").Value))
				
				sTilleggssoknadDato = VB6.Format(DataKonv.IkkeNull(rs.Fields("TilleggsSoknadDato").Value), "ddmmyy")
				sTillegsoknadSoktBel = DataKonv.IkkeNullTall(rs.Fields("TilleggsSoknadBelop").Value)
				
				sDelbOppgjorNr = DataKonv.IkkeNull(rs.Fields("DelOppgjorNr").Value)
				' Four characters, month then year, split later into four single-digit labels.
				sDelbOppgjorDato = VB6.Format(DataKonv.IkkeNull(rs.Fields("DelOppgjorTidlDato").Value), "mmyy")
				sDelbOppgjorFakt = DataKonv.IkkeNullTall(rs.Fields("DelOppgjorTidlFakturert").Value)
				' Number of assistants: 1 ticks one box, 2 ticks two boxes, and any other value
				' ticks the no-assistant box on the wide layout.
				lAssistNum = DataKonv.IkkeNullTall(rs.Fields("TimeHonTillegg").Value)
				' Bill-type text plus " - ", the refund percentage and "%"; it is stored in the
				' Detail section's Tag.
				lRegningType = NoRefTypeLangTekst(DataKonv.IkkeNullTall(rs.Fields("Regningtype").Value))
                lRegningType = lRegningType & " - " & SettRefProsent(DataKonv.IkkeNullTall(rs.Fields("RefusjonOrto").Value)) & "%"
			End If

			' Same filter as the detail query below, so the count matches the rows the loop can
			' read; with no refund record this counts rows whose TVRID is 0.
			lSql = "SELECT COUNT(*) FROM Journal WHERE Journal.TVRID = " & lTmp & " AND Kode NOT IN (32000,32001,22400)"
			lAntLinjer = CInt(modODBC.sqlGet(lSql, True, Nothing))
			
			'Finner antall sider som trengs
			lAntSider = ((lAntLinjer - 1) \ 14) + 1
			'--------------------------------------------------------------------------------
			'Bruk rapport RegnOrto
			rs.Close()
			rs = New ADODB.Recordset
			lSql = "SELECT * FROM Journal WHERE Journal.TVRID = " & lTmp & " AND Kode NOT IN (32000,32001,22400)"
            rs.Open(lSql, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
			
			lIndex = 1
			
			' lTmp > 0 keeps the loop from reading lines when no refund record was found.
			Do While lTmp > 0 AndAlso Not rs.EOF
				
				' A 15th row triggers the warning and ends the loop, so it and any later rows add
				' nothing to the arrays or totals.
				If lIndex > 14 Then
					UserMessage.ShowWarning("Flere enn " & 14 & " behandlingslinjer funnet")
					Exit Do
				End If
				
				' lDate holds the journal date and is used only when BehDato gives no text; lDato
				' and lTime split BehDato into a date and a clock time.
				lDate(lIndex) = VB6.Format(DataKonv.IkkeNull(rs.Fields("Dato").Value), "Short Date")
				lDato(lIndex) = VB6.Format(DataKonv.IkkeNull(rs.Fields("BehDato").Value), "dd.mm.yy")
				lTime(lIndex) = VB6.Format(DataKonv.IkkeNull(rs.Fields("BehDato").Value), "hh:Nn")
				
				' FKHon2 is the line fee: it fills lFee, adds to Total and feeds both derived
				' rates below.
				lLTime = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value)
				lMin = DataKonv.IkkeNullTall(rs.Fields("CodeX").Value)
				lDebTid = DataKonv.IkkeNullTall(rs.Fields("TidsDebTid").Value)
				
				' For codes whose rate counts units, CodeX is the count. With 3 units and a fee of
				' 600, the count "3" is kept for "(x3)" and txtCount, and the unit price is 600 /
				' 3 = 200. A count of 1 stores neither value.
				If JOURNAL1.RateUsesNoOf(DataKonv.IkkeNullTall(rs.Fields("kode").Value)) Then
					If lMin > 0 Then
						lSpesial = " (" & lMin & " á"
					Else
						lSpesial = ""
					End If
					If lMin > 1 Then
						lRateExtended(lIndex) = lMin
						lPrice(lIndex) = lLTime / lMin
					End If
				Else
					' Time-based lines store the debited minutes and an hourly rate. FkHonTime is
					' taken when non-zero, otherwise the rate is the fee scaled to 60 minutes and
					' rounded: a fee of 500 over 45 minutes gives 500*60/45 = 666.67, rounded to
					' 667.
					If lDebTid > 0 Then
						If DataKonv.IkkeNullTall(rs.Fields("FkHonTime").Value) > 0 Then
							lStopp = True
						End If
						lDebTime(lIndex) = lDebTid
						lFK = DataKonv.IkkeNullTall(rs.Fields("FkHonTime").Value)
						If lFK = 0 Then
							lFK = CDec(Math.Round(lLTime * 60 / lDebTid))
						End If
						
						lHourRate(lIndex) = lFK
					End If
				End If
				
				' UtskTekst, the print text, wins over Tekst whenever it is not null.
				If IsDBNull(rs.Fields("UtskTekst").Value) Then
					lFeeText(lIndex) = DataKonv.IkkeNull(rs.Fields("Tekst").Value)
				Else
					lFeeText(lIndex) = DataKonv.IkkeNull(rs.Fields("UtskTekst").Value)
				End If
				
				' Cuts the text just after the first character of the count marker. For "Kontroll
				' (3 á 200)" the marker " (3 á" is found at position 9, leaving "Kontroll ".
				If lSpesial <> "" Then
					lPos = InStr(1, lFeeText(lIndex), lSpesial)
					If lPos > 0 Then
						lFeeText(lIndex) = Left(lFeeText(lIndex), lPos)
					End If
				End If
                ' The four codes 29393–29396 also get a material text from their code, and a
                ' TakstIDRef of "801" is shown blank for them.
                Select Case DataKonv.IkkeNullTall(rs.Fields("kode").Value)
                    Case 29393, 29394, 29395, 29396
                        lRate(lIndex) = DataKonv.IkkeNull(rs.Fields("TakstIDRef").Value)
                        If lRate(lIndex) = "801" Then lRate(lIndex) = ""
                        lMat(lIndex) = OrtoMaterialeAvKode(DataKonv.IkkeNullTall(rs.Fields("kode").Value))
					Case Else
                        lRate(lIndex) = DataKonv.IkkeNull(rs.Fields("TakstIDRef").Value)
						lMat(lIndex) = ""
				End Select
				
				' Direct settlement uses FKHon; otherwise FKHon1 is used, and either one only adds
				' to TKBelop.
				If bDirekteOpgj Then
					lBelop = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
				Else
					lBelop = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
				End If
				
				' Only codes 27500 and 29397 show their fee in the lab column, and only when that
				' fee is non-zero.
				Select Case rs.Fields("kode").Value
					Case 27500, 29397
                        lTakst = lLTime
                    Case Else
						lTakst = 0
				End Select
				If lTakst <> 0 Then
					lLab(lIndex) = lTakst
				End If
				
				lFee(lIndex) = lLTime
				TKBelop = TKBelop + lBelop
				Total = Total + lLTime
				TKTid = TKTid + DataKonv.IkkeNullTall(rs.Fields("TidsDebTid").Value)
				
				lIndex = lIndex + 1
				rs.MoveNext()
			Loop 
		
			' Totals stay as empty strings when zero, so the sum boxes print blank.
			If Total <> 0 Then
				lSumFee = Total
			End If
			
			If TKBelop <> 0 Then
				lSumLaborCost = TKBelop
			End If
			
			If TKTid <> 0 Then
				lSumMin = TKTid
			End If
			
			rs.Close()
			rs = Nothing
			' The refund record ID becomes the report's ID, the "ID:" label and part of the print
			' file name.
			sDato = lTmp
		End If
		'================================================================================
		If Not lStopp Then
			'================================================================================
			rpt07 = New rptNoTRegningOrto07
			With rpt07
				' With no journal ID nothing is filled, and the report is run blank.
				If jrID > 0 Then
					.ID = sDato
					CType(.Detail, DataDynamics.ActiveReports.Section).Tag = lRegningType
					.lblName.Text = lNavn
					.lblSSN.Text = lPnr
					.lblAddress.Text = lAdr
					.lblCounty.Text = lKomn
					
					If bNyPasient Then
						.lblPrevCounty.Text = sNyKomm
						.lblPrevDentistName.Text = sNyLege
					End If
					
					' A non-empty approval date ticks the "yes" box and puts each of its six
					' digits in its own label; otherwise the "no" box is ticked.
					If sTilsagnDato <> "" Then
						CType(.imgApprovalYes, DataDynamics.ActiveReports.ARControl).Visible = True
						.lblApprovalDay1.Text = VB.Left(sTilsagnDato, 1)
						.lblApprovalDay2.Text = Mid(sTilsagnDato, 2, 1)
						.lblApprovalMonth1.Text = Mid(sTilsagnDato, 3, 1)
						.lblApprovalMonth2.Text = Mid(sTilsagnDato, 4, 1)
						.lblApprovalYear1.Text = Mid(sTilsagnDato, 5, 1)
						.lblApprovalYear2.Text = Mid(sTilsagnDato, 6, 1)
						.lblCoverage.Text = sTilsagnPst
					Else
						If jrID > 0 Then
							CType(.imgApprovalNo, DataDynamics.ActiveReports.ARControl).Visible = True
						End If
					End If
					
					' A partial-claim number ticks the "yes" box and fills the number, the earlier
					' invoiced amount and, when present, the four month-year digits.
					If sDelbOppgjorNr <> "" Then
						CType(.imgPartialClaimYes, DataDynamics.ActiveReports.ARControl).Visible = True
						.lblPartialClaimNumber.Text = sDelbOppgjorNr
						.lblPrevInvoiceAmount.Text = sDelbOppgjorFakt
						If sDelbOppgjorDato <> "" Then
							.lblPrevInvoiceMonth1.Text = VB.Left(sDelbOppgjorDato, 1)
							.lblPrevInvoiceMonth2.Text = Mid(sDelbOppgjorDato, 2, 1)
							.lblPrevInvoiceYear1.Text = Mid(sDelbOppgjorDato, 3, 1)
							.lblPrevInvoiceYear2.Text = Mid(sDelbOppgjorDato, 4, 1)
						End If
					Else
						If jrID > 0 Then
							CType(.imgPartialClaimNo, DataDynamics.ActiveReports.ARControl).Visible = True
						End If
					End If
				
					' Each slot is bound the same way: a field named by prefix and slot number is
					' added and given a value, then the Detail control of the same name gets that
					' field as its DataField. Controls txtDate1..txtDate14 and the others must
					' therefore exist in the report design.
					For lIndex = 1 To 14
						
						If Not lStopp Then
							' The treatment date and clock time are preferred; the journal date
							' with a blank time is the fallback.
							If lDato(lIndex) <> "" Then
								.Fields.Add("txtDate" & lIndex)
								.Fields.Add("txtTime" & lIndex)
								.Fields.Item("txtDate" & lIndex).Value = lDato(lIndex)
								.Fields.Item("txtTime" & lIndex).Value = lTime(lIndex)
								CType(.Detail, DataDynamics.ActiveReports.Section).Controls.Item("txtDate" & lIndex).DataField = "txtDate" & lIndex
								CType(.Detail, DataDynamics.ActiveReports.Section).Controls.Item("txtTime" & lIndex).DataField = "txtTime" & lIndex
							ElseIf lDate(lIndex) <> "" Then
								.Fields.Add("txtDate" & lIndex)
								.Fields.Add("txtTime" & lIndex)
								' The short-date text is parsed back with the current culture and
								' reformatted, so it round-trips only if the culture has not
								' changed since it was formatted.
								.Fields.Item("txtDate" & lIndex).Value = Date.Parse(lDate(lIndex).ToString).ToShortDateString
								.Fields.Item("txtTime" & lIndex).Value = ""
								CType(.Detail, DataDynamics.ActiveReports.Section).Controls.Item("txtDate" & lIndex).DataField = "txtDate" & lIndex
								CType(.Detail, DataDynamics.ActiveReports.Section).Controls.Item("txtTime" & lIndex).DataField = "txtTime" & lIndex
							End If

							' Appends the unit count, so a rate "x" with count 3 reads "x (x3)".
							If lRateExtended(lIndex) <> "" Then lRate(lIndex) = lRate(lIndex) & " (x" & lRateExtended(lIndex) & ")"

							' The rate column combines rate and text and is bound only when the
							' line has text.
							If lFeeText(lIndex) <> "" Then
								.Fields.Add("txtRate" & lIndex)
								.Fields.Item("txtRate" & lIndex).Value = lRate(lIndex) & " - " & lFeeText(lIndex)
								CType(.Detail, DataDynamics.ActiveReports.Section).Controls.Item("txtRate" & lIndex).DataField = "txtRate" & lIndex
							End If

							' The fee field is bound for all 14 slots, including empty ones, which
							' then show a blank fee.
							.Fields.Add("txtFee" & lIndex)
							.Fields.Item("txtFee" & lIndex).Value = lFee(lIndex)
							CType(.Detail, DataDynamics.ActiveReports.Section).Controls.Item("txtFee" & lIndex).DataField = "txtFee" & lIndex
						End If
						
					Next lIndex
					
					.txtSumFee.Text = lSumFee
					.txtPercentCoverage.Text = sTilsagnPst
					.txtSumTotal.Text = lSumLaborCost
					.lblDate.Text = lRepord
					.lblDentistName.Text = lDentistFullName
					.lblDentistTel.Text = lDentistTel
					.lblDentistAddress.Text = lDentistAdr
					.lblDentistPostalOffice.Text = lDentistOffice
					.lblID.Text = "ID: " & sDato
				End If
			End With
			
			' The document name is shown for the report and is set before Run.
			rpt07.Document.Name = "Regning tannlegebehandling NAV 05-06.16"
			' Run renders the pages so the returned report and the print call both receive a
			' finished document.
			rpt07.Run()
            SkrivNoTrygdRegnOrto = rpt07
			
			' The print file name joins the form name and the refund record ID.
			If PrintRpt = True Then Call PrintUI.PrintReport(rpt07, "NAV05-06.16_ID" & sDato, PrintType.Privat)

        Else
            ' The wide layout is reached only when lStopp is True.
            rpt = New rptNoTRegningOrto
        
            With rpt
                If jrID > 0 Then
                    .ID = sDato
                    CType(.Detail, DataDynamics.ActiveReports.Section).Tag = lRegningType

                    .lblName.Text = lNavn
                    .lblSSN.Text = lPnr
                    .lblAddress.Text = lAdr
                    .lblCounty.Text = lKomn
				
                    If bNyPasient Then
                        .lblPrevCounty.Text = sNyKomm
                        .lblPrevDentistName.Text = sNyLege
                    End If

                    If sTilsagnDato <> "" Then
                        CType(.imgApprovalYes, DataDynamics.ActiveReports.ARControl).Visible = True
                        .lblApprovalDay1.Text = VB.Left(sTilsagnDato, 1)
                        .lblApprovalDay2.Text = Mid(sTilsagnDato, 2, 1)
                        .lblApprovalMonth1.Text = Mid(sTilsagnDato, 3, 1)
                        .lblApprovalMonth2.Text = Mid(sTilsagnDato, 4, 1)
                        .lblApprovalYear1.Text = Mid(sTilsagnDato, 5, 1)
                        .lblApprovalYear2.Text = Mid(sTilsagnDato, 6, 1)
                        .lblCoverage.Text = sTilsagnPst
                        ' Only the wide layout prints the approved amount next to the approval
                        ' date.
                        If lStopp Then .lblApprovalRefund.Text = sTilsagnBelop
                    Else
                        If jrID > 0 Then
                            CType(.imgApprovalNo, DataDynamics.ActiveReports.ARControl).Visible = True
                        End If
                    End If

                    ' Additional application date digits and requested amount use the same
                    ' six-digit split as the approval date.
                    If lStopp And sTilleggssoknadDato <> "" Then
                        .lblAdditionalApprovalDay1.Text = VB.Left(sTilleggssoknadDato, 1)
                        .lblAdditionalApprovalDay2.Text = Mid(sTilleggssoknadDato, 2, 1)
                        .lblAdditionalApprovalMonth1.Text = Mid(sTilleggssoknadDato, 3, 1)
                        .lblAdditionalApprovalMonth2.Text = Mid(sTilleggssoknadDato, 4, 1)
                        .lblAdditionalApprovalYear1.Text = Mid(sTilleggssoknadDato, 5, 1)
                        .lblAdditionalApprovalYear2.Text = Mid(sTilleggssoknadDato, 6, 1)
                        .lblAdditionalApprovalRefund.Text = sTillegsoknadSoktBel
                    End If

                    If sDelbOppgjorNr <> "" Then
                        CType(.imgPartialClaimYes, DataDynamics.ActiveReports.ARControl).Visible = True
                        .lblPartialClaimNumber.Text = sDelbOppgjorNr
                        .lblPrevInvoiceAmount.Text = sDelbOppgjorFakt
                        If sDelbOppgjorDato <> "" Then
                            .lblPrevInvoiceMonth1.Text = VB.Left(sDelbOppgjorDato, 1)
                            .lblPrevInvoiceMonth2.Text = Mid(sDelbOppgjorDato, 2, 1)
                            .lblPrevInvoiceYear1.Text = Mid(sDelbOppgjorDato, 3, 1)
                            .lblPrevInvoiceYear2.Text = Mid(sDelbOppgjorDato, 4, 1)
                        End If
                    Else
                        If jrID > 0 Then
                            CType(.imgPartialClaimNo, DataDynamics.ActiveReports.ARControl).Visible = True
                        End If
                    End If

                    ' Assistant boxes: 1 shows one mark, 2 shows both marks, and any other count
                    ' shows the no-assistant mark.
                    If lStopp Then
                        Select Case lAssistNum
                            Case 1
                                CType(.imgOneAssistant, DataDynamics.ActiveReports.ARControl).Visible = True
                            Case 2
                                CType(.imgOneAssistant, DataDynamics.ActiveReports.ARControl).Visible = True
                                CType(.imgAdditionalAssistant, DataDynamics.ActiveReports.ARControl).Visible = True
                            Case Else
                                If jrID > 0 Then
                                    CType(.imgNoAssistant, DataDynamics.ActiveReports.ARControl).Visible = True
                                End If
                        End Select
                    End If

                    ' Every slot, filled or not, gets all wide-layout columns bound; empty slots
                    ' get blank values.
                    For lIndex = 1 To 14

                        If lStopp Then
                            If lDato(lIndex) <> "" Then
                                .Fields.Add("txtDate" & lIndex)
                                .Fields.Item("txtDate" & lIndex).Value = lDato(lIndex)
                                CType(.Detail, DataDynamics.ActiveReports.Section).Controls.Item("txtDate" & lIndex).DataField = "txtDate" & lIndex
                            ElseIf lDate(lIndex) <> "" Then
                                .Fields.Add("txtDate" & lIndex)
                                .Fields.Item("txtDate" & lIndex).Value = Date.Parse(lDate(lIndex).ToString).ToShortDateString
                                CType(.Detail, DataDynamics.ActiveReports.Section).Controls.Item("txtDate" & lIndex).DataField = "txtDate" & lIndex
                            End If

                            .Fields.Add("txtRate" & lIndex)
                            .Fields.Item("txtRate" & lIndex).Value = lRate(lIndex)
                            CType(.Detail, DataDynamics.ActiveReports.Section).Controls.Item("txtRate" & lIndex).DataField = "txtRate" & lIndex

                            .Fields.Add("txtTime" & lIndex)
                            ' On this layout txtTime carries the hourly rate from the time-based
                            ' branch, not a clock time.
                            .Fields.Item("txtTime" & lIndex).Value = lHourRate(lIndex)
                            CType(.Detail, DataDynamics.ActiveReports.Section).Controls.Item("txtTime" & lIndex).DataField = "txtTime" & lIndex

                            .Fields.Add("txtText" & lIndex)
                            .Fields.Item("txtText" & lIndex).Value = lFeeText(lIndex)
                            CType(.Detail, DataDynamics.ActiveReports.Section).Controls.Item("txtText" & lIndex).DataField = "txtText" & lIndex

                            .Fields.Add("txtMinutes" & lIndex)
                            ' Debited minutes; blank for lines without debited time.
                            .Fields.Item("txtMinutes" & lIndex).Value = lDebTime(lIndex)
                            CType(.Detail, DataDynamics.ActiveReports.Section).Controls.Item("txtMinutes" & lIndex).DataField = "txtMinutes" & lIndex

                            .Fields.Add("txtPrice" & lIndex)
                            ' Unit price from the count-based branch; blank when the count was 0
                            ' or 1.
                            .Fields.Item("txtPrice" & lIndex).Value = lPrice(lIndex)
                            CType(.Detail, DataDynamics.ActiveReports.Section).Controls.Item("txtPrice" & lIndex).DataField = "txtPrice" & lIndex

                            .Fields.Add("txtCount" & lIndex)
                            .Fields.Item("txtCount" & lIndex).Value = lRateExtended(lIndex)
                            CType(.Detail, DataDynamics.ActiveReports.Section).Controls.Item("txtCount" & lIndex).DataField = "txtCount" & lIndex

                            .Fields.Add("txtMaterial" & lIndex)
                            .Fields.Item("txtMaterial" & lIndex).Value = lMat(lIndex)
                            CType(.Detail, DataDynamics.ActiveReports.Section).Controls.Item("txtMaterial" & lIndex).DataField = "txtMaterial" & lIndex

                            .Fields.Add("txtLab" & lIndex)
                            .Fields.Item("txtLab" & lIndex).Value = lLab(lIndex)
                            CType(.Detail, DataDynamics.ActiveReports.Section).Controls.Item("txtLab" & lIndex).DataField = "txtLab" & lIndex

                            .Fields.Add("txtFee" & lIndex)
                            .Fields.Item("txtFee" & lIndex).Value = lFee(lIndex)
                            CType(.Detail, DataDynamics.ActiveReports.Section).Controls.Item("txtFee" & lIndex).DataField = "txtFee" & lIndex
                        Else
                            If lDato(lIndex) <> "" Then
                                .Fields.Add("txtDate" & lIndex)
                                .Fields.Add("txtTime" & lIndex)
                                .Fields.Item("txtDate" & lIndex).Value = lDato(lIndex)
                                .Fields.Item("txtTime" & lIndex).Value = lTime(lIndex)
                                CType(.Detail, DataDynamics.ActiveReports.Section).Controls.Item("txtDate" & lIndex).DataField = "txtDate" & lIndex
                                CType(.Detail, DataDynamics.ActiveReports.Section).Controls.Item("txtTime" & lIndex).DataField = "txtTime" & lIndex
                            ElseIf lDate(lIndex) <> "" Then
                                .Fields.Add("txtDate" & lIndex)
                                .Fields.Add("txtTime" & lIndex)
                                .Fields.Item("txtDate" & lIndex).Value = Date.Parse(lDate(lIndex).ToString).ToShortDateString
                                .Fields.Item("txtTime" & lIndex).Value = ""
                                CType(.Detail, DataDynamics.ActiveReports.Section).Controls.Item("txtDate" & lIndex).DataField = "txtDate" & lIndex
                                CType(.Detail, DataDynamics.ActiveReports.Section).Controls.Item("txtTime" & lIndex).DataField = "txtTime" & lIndex
                            End If

                            If lRateExtended(lIndex) <> "" Then lRate(lIndex) = lRate(lIndex) & " (x" & lRateExtended(lIndex) & ")"

                            If lFeeText(lIndex) <> "" Then
                                .Fields.Add("txtRate" & lIndex)
                                .Fields.Item("txtRate" & lIndex).Value = lRate(lIndex) & " - " & lFeeText(lIndex)
                                CType(.Detail, DataDynamics.ActiveReports.Section).Controls.Item("txtRate" & lIndex).DataField = "txtRate" & lIndex
                            End If

                            .Fields.Add("txtFee" & lIndex)
                            .Fields.Item("txtFee" & lIndex).Value = lFee(lIndex)
                            CType(.Detail, DataDynamics.ActiveReports.Section).Controls.Item("txtFee" & lIndex).DataField = "txtFee" & lIndex
                        End If

                    Next lIndex

                    ' Only the wide layout has a total-minutes box.
                    If lStopp Then .txtSumMinutes.Text = lSumMin
                    .txtSumFee.Text = lSumFee
                    .txtPercentCoverage.Text = sTilsagnPst
                    .txtSumTotal.Text = lSumLaborCost
                    .lblDate.Text = lRepord
                    .lblDentistName.Text = lDentistFullName
                    .lblDentistTel.Text = lDentistTel
                    .lblDentistAddress.Text = lDentistAdr
                    .lblDentistPostalOffice.Text = lDentistOffice

                    .lblID.Text = "ID: " & sDato

                End If

            End With

            rpt.Document.Name = "Regning tannlegebehandling NAV 05-06.16"
            ' Run before returning and printing, as with the narrow layout.
            rpt.Run()
            SkrivNoTrygdRegnOrto = rpt


            If PrintRpt = True Then Call PrintUI.PrintReport(rpt, "NAV05-06.16_ID" & sDato, PrintType.Privat)

        End If

		' Local references are cleared, then DoEvents lets the UI process pending messages before
		' returning.
		rpt = Nothing
		rpt07 = Nothing
		Application.DoEvents()
		
	End Function

End Module
End Namespace
