' Fills in and lays out an ActiveReports claim form, with an optional Swedish caption set. At
' report start it may translate the captions, then uses the worker's employee type, the patient's
' insurance flags and intHandleInsurance to decide whether the second-page fields stay. If they do
' not, the detail section is shortened to end above the page break. Each time the detail section
' formats, the row boxes are blanked and treatment rows are printed before visit rows, reading
' rsTreatment and rsVisit in that order. Totals are written only once both recordsets are at EOF,
' so the order of these steps matters.
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.Main

Partial Public Class rptFiKelaSV3SHS
	Inherits DataDynamics.ActiveReports.ActiveReport
#Region "Declarations"

#Region " Windows Form Designer generated code "

#End Region

#End Region

	Private Sub rptFiKelaSV3SHS_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart

		' The Swedish path sets captions only, and the Arial 9 font for txtSection1 is set only on
		' the other path.
		If bShowInSwedish Then
			TranslateToSwedish()
		Else
			txtSection1.Font = New Font("Arial", 9)
		End If

		' secondPage is true if any of four cases holds. Examples: a dentist whose patient has
		' PatDealsWithInsurance set; a mouth hygienist whose patient has PatDoNotDealWithHygInc
		' cleared; another employee type with PatDealsWithInsurance set; or intHandleInsurance
		' equal to 1, whatever the employee type.
		secondPage = (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = EmployeeType.Dentist) Or (Not objWkr.PatDoNotDealWithHygInc And objWkr.Employee.EmployeeType = EmployeeType.MouthHygienist) Or (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType <> EmployeeType.Dentist And objWkr.Employee.EmployeeType <> EmployeeType.MouthHygienist) Or (intHandleInsurance = 1)
		If Not secondPage Then
			' not mouth hygienist
			txtProviderName.Visible = False
			' These provider and date fields stay visible only when the second page is kept.
			txtProviderBirthDate.Visible = False
			txtProviderAddress.Visible = False
			txtProviderZipCode.Visible = False
			txtProviderCity.Visible = False
			txtDateCity2.Visible = False
			'UPGRADE_WARNING: Couldn't resolve default property of object Detail.Height. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			Detail.Height = PageBreak1.Top - 0.01
		End If

	End Sub

	''' <summary>
	''' Runs for each detail pass and blanks the rows first, so no values from a previous pass
	''' remain. It then prints from the shared recordsets and leaves each one positioned after the
	''' rows it consumed.
	''' </summary>
	Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
		' Any runtime error here skips to the next statement, so a failed lookup or print step
		' leaves that box blank instead of stopping the report.
		On Error Resume Next

		' Nothing is left to print once both recordsets are exhausted, so the section keeps
		' whatever it last held.
		If rsTreatment.EOF And rsVisit.EOF Then Exit Sub
		Dim dblVisitTotal As Double

		' clear the detail
		ClearDetails()

		' clear selected DIs
		ClearControls()

		' print distinct treatments first
		Dim i, l As Short

		l = 1
		' Treatments are printed before the current visit, and every PrintTreatment call is
		' followed by MoveNext, so the next pass resumes at the first unprinted row.
		Do Until rsTreatment.EOF Or l > 15
			PrintTreatment(l)
			rsTreatment.MoveNext()
		Loop

		' print current visit
		i = 1
		' Visit rows are read only after the treatment loop has finished its part of rsTreatment.
		Do Until rsVisit.EOF Or i > 3
			PrintVisit(i)
			rsVisit.MoveNext()
		Loop

		' total costs
		dblVisitTotal = dblTotalCost
		dblCompAmount = dblCompAmount

		' Totals are filled in only on the pass that drains both recordsets, so earlier pages show
		' no totals.
		If rsTreatment.EOF And rsVisit.EOF Then
			'UPGRADE_WARNING: Couldn't resolve default property of object Format(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			txtTotalExpenses.Text = VB6.Format(dblVisitTotal, "Standard")

			' total refund
			'UPGRADE_WARNING: Couldn't resolve default property of object Format(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = EmployeeType.Dentist) Or (Not objWkr.PatDoNotDealWithHygInc And objWkr.Employee.EmployeeType = EmployeeType.MouthHygienist) Or (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType <> EmployeeType.Dentist And objWkr.Employee.EmployeeType <> EmployeeType.MouthHygienist) Or (intHandleInsurance = 1) Then
				' This test is the same one used for secondPage. When it holds, the compensation
				' sum stays empty; otherwise it is formatted as "Standard", for example 1234.5
				' becomes "1,234.50" under en-US settings.
				txtSumCompensation.Text = ""
			Else
				txtSumCompensation.Text = VB6.Format(dblCompAmount, "Standard")
			End If
		End If

		' The combined flags print the section, advance to the next record and move the layout
		' position, so the report keeps calling this handler while rows remain.
		Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection

	End Sub

	''' <summary>
	''' Errors are ignored so that one failing caption assignment does not stop the rest from being
	''' set.
	''' </summary>
	Private Sub TranslateToSwedish()

		On Error Resume Next
		' The Swedish form shows the other header picture, so the two picture controls are toggled
		' together.
		picFPA.Visible = True
		picKELA.Visible = False

		txtTopHeader1.Text = "UTREDNING om munhygienistbehandling och uttagna arvoden"
		txtTopHeader2.Text = "(Ifylls av vårdgivaren)"

		' patient info
		lblPatientName.Text = "Patientens namn"
		lblPersonalNumber.Text = "Personbeteckning"
		lblFrontVeteran.Text = "Frontveteran / minröjare"
		lblDentistID.Text = "Tandläkarens identifikationskod"
		lblDentistName.Text = "Tandläkare"
		lblDecisionDate.Text = "Ordinationsdatum"
		lblDecisionTimes.Text = "Ordinerade behandlingsomgångar, antal"

		' operations
		lblOperationSection.Text = "ÅTGÄRDER"
		Label1.Text = "1) Ifylls när ersättning söks mot redovisning i samband med direktersätt- ningsförfarande."
		lblOperation.Text = "Åtgärd"
		lblEntryDate.Text = "Besöksdag"
		lblKelaCode.Text = "Kod"
		lblTeethTitle.Text = "Tand"
		lblCost.Text = "Kostnad"

        ' deviant time
        lblDeviantTime.Text = "AVVIKANDE BESÖKSTID"
        lblDivergent1.Text = "Vardag kl. 21–7"
        lblDivergent2.Text = "Lördag eller dag före helg efter kl. 18"
        lblDivergent3.Text = "Söndag eller annan helgdag"

        ' other information
		lblOtherInfo.Text = "YTTERLIGARE UPPGIFTER"
		lblCostsTotal.Text = "Kostnader inalles"
		lblCompensation.Text = "Ersättning 1)"
		RefundTotalLabel.Text = "Ersättningar inalles"

		' MUNHYGIENIST OCH SERVICE- PRODUCENT/SIGNERING
		lblMouthHygienist.Text = "MUNHYGIENIST OCH SERVICE- PRODUCENT"
		lblSignature.Text = "UNDERSKRIFT"
		lblSignature1.Text = "Munhygienistens namn och registreringsnummer, serviceproducentens namn eller stämpel, telefonnummer"
		lblDentistSignature.Text = "Ort och datum. Munhygienistens underskrift eller serviceproducentens företrädares underskrift samt namnförtydligande"

		lblKelaAcceptedForm.Text = "SV 3SHSr sida 1 01.12"
		lblTurnPage.Text = "Ersättningansökan på sida 2"

        ' The text is built by concatenation. Fragments without Environment.NewLine run on into
        ' the next fragment on the same line, and only those ending in a newline start a new one.
        txtSection1.Text = "Arvodena antecknas per åtgärd." & Environment.NewLine
        txtSection1.Text = txtSection1.Text & "För ansökan om ersättning ska originalexemplaret av tandläkarens undersöknings- och behandlingsordination fogas till utredningen." & Environment.NewLine
		txtSection1.Text = txtSection1.Text & "Ersättning kan sökas för alla ordinerade besök på en och samma gång eller separat för ett eller flera besök. Ersättningen ska sökas "
        txtSection1.Text = txtSection1.Text & "inom sex månader efter det att behandlingen betalades. Vårdgivaren ska ansöka om direktersättning inom sex månader efter det att" & Environment.NewLine
        txtSection1.Text = txtSection1.Text & "behandlingen gavs." & Environment.NewLine
		txtSection1.Text = txtSection1.Text & "Om ersättning söks för en del av de besök som ordinerats ska undersöknings- och behandlingsordinationen i original fogas till den "
        txtSection1.Text = txtSection1.Text & "första utredning som lämnas in till FPA. För de följande besöken redogörs på en ny blankett." & Environment.NewLine

		' PAGE 2
		lblTitleP2.Text = "Ansökan om ersättning"
		lblSickExpenses.Text = "för sjukvårdskostnader"
		lblAttach.Text = "Bilagor"
		lblAttach2.Text = "st."

		' SÖKANDEN
		lblBirthDate.Text = "Sökandens personbeteckning"
		lblApplyTime.Text = "ANSÖKNINGSTID 6 månader från det att kostnaden betalades."
		lblInfoPat.Text = "1" & Environment.NewLine & " SÖKANDEN patienten"
		lblPatName.Text = "Efternamn och alla förnamn"
		lblAddress.Text = "Näradress"
		lblMunicipality.Text = "Stadigvarande boendekommun"
		lblCity.Text = "Postanstalt"
		lblZipCode.Text = "Postnummer"
		lblTel.Text = "Telefonnummer"
		lblEmail.Text = "E-postadress"
		lblPayAddress.Text = "2" & Environment.NewLine & "BETALNINGS- ADRESS"
		lblBank.Text = "IBAN-kontonummer"
		lblBIC.Text = "BIC-kod"
		lblCostsTraffic.Text = "Har kostnaderna uppkommit till följd av"
		lblHospital.Text = "Försäkringsbolagets namn"
		lblPayerOtherThanKela.Text = "3" & Environment.NewLine & "ERSÄTTNING FRÅN ANNAT HÅLL ÄN FPA"
		lblYes3.Text = "trafikskada"
		lblNo3.Text = "olycksfall i arbetet"
		lblSignatureP2.Text = "4" & Environment.NewLine & "UNDERSKRIFT"
		lblPatAssure.Text = "Jag försäkrar att de uppgifter jag lämnat är riktiga."
		lblCityDate.Text = "Ort och datum"
		lblSign.Text = "Underskrift av sökanden, dennes vårdnadshavare eller intressebevakare, en nära anhörig eller en annan person som primärt sköter sökandens angelägenheter samt namnet förtydligat"

		' fullmakt självbetjäning
		lblAuthority.Text = "5" & Environment.NewLine & "FULLMAKT"
		lblAuthorityText.Text = "Jag befullmäktigar härmed nedan nämnda person/arbetsgivare att lyfta min ersättning enligt sjukförsäkringslagen."
		lblProviderName.Text = "Den befullmäktigades namn"
		lblProviderAddress.Text = "Näradress"
		lblProviderBirthDate.Text = "Personbeteckning"
		lblProviderNameAndPhone.Text = "Arbetsgivarens ombuds namn och telefonnummer"
		lblProviderCity.Text = "Postanstalt"
		lblProviderCityDate.Text = "Ort och datum"
		lblProviderEmployee.Text = "Den befullmäktigade arbetsgivarens namn"
		lblProviderZipCode.Text = "Postnummer"
		' This caption is set to empty, so the Swedish form shows no label at this spot.
		lblProviderPatSign.Text = ""
        ' The footer is built the same way as txtSection1, so a newline appears only where a
        ' fragment explicitly ends with one.
        txtFooterText.Text = "Ni kan lämna in Er ansökan om ersättning till FPA efter att kostnaderna har betalats." & Environment.NewLine
        txtFooterText.Text = txtFooterText.Text & "Bifoga läkarens eller tandläkarens utredning över behandlingen och de arvoden som uppburits. Bifoga också undersöknings- och "
        txtFooterText.Text = txtFooterText.Text & "behandlingsordinationerna och utredningarna över de behandlingar och undersökningar som utförts på basis av dem." & Environment.NewLine
        txtFooterText.Text = txtFooterText.Text & "Bifoga apotekets utredning om Era läkemedelskostnader ifall Ni inte har fått ersättning på apoteket." & Environment.NewLine
        txtFooterText.Text = txtFooterText.Text & "Om Ni ansöker om ersättning för kostnader som uppkommit utomlands ska Ni som bilaga till ansökan även lämna in betalningskvitto i "
        txtFooterText.Text = txtFooterText.Text & "original eller annan tillförlitlig utredning om betalningen." & Environment.NewLine
		txtFooterText.Text = txtFooterText.Text & "För ansökan om resekostnadsersättning används särskilda reseersättningsblanketter." & Environment.NewLine
        txtFooterText.Text = txtFooterText.Text & "Om Ni behöver kopior av de utredningar som Ni lämnar in, t.ex. för försäkringsbolag, ska Ni skaffa kopiorna innan Ni lämnar in "
		txtFooterText.Text = txtFooterText.Text & "utredningarna till FPA-byrån eller arbetsplatskassan." & Environment.NewLine
		txtFooterText.Text = txtFooterText.Text & "Kostnader för privat hälso- och sjukvård och läkemedelskostnader som uppkommit under den tid en person vårdats på ett offentligt "
		txtFooterText.Text = txtFooterText.Text & "sjukhus, ålderdomshem eller en annan motsvarande inrättning ersätts inte." & Environment.NewLine
		lblKelaAcceptedFormP2.Text = "SV 3SHSr sida 2 01.12"
		lblURL.Text = "www.fpa.fi"

	End Sub

	''' <summary>
	''' Controls are found by name, so the designer must provide txtDate0 to txtDate15 and the
	''' matching Initial, Teeth, Text, Measure, Price and Compensation boxes.
	''' </summary>
	Private Sub ClearDetails()

		Dim i As Short
		' The bounds are inclusive, giving 16 row sets numbered 0 through 15.
		For i = 0 To 15

			' clear text boxes from detail
			With Detail
				CType(.Controls("txtDate" & CStr(i)), DataDynamics.ActiveReports.TextBox).Text = ""
				CType(.Controls("txtInitial" & CStr(i)), DataDynamics.ActiveReports.TextBox).Text = ""
				CType(.Controls("txtTeeth" & CStr(i)), DataDynamics.ActiveReports.TextBox).Text = ""
				CType(.Controls("txtText" & CStr(i)), DataDynamics.ActiveReports.TextBox).Text = ""
				CType(.Controls("txtMeasure" & CStr(i)), DataDynamics.ActiveReports.TextBox).Text = ""
				CType(.Controls("txtPrice" & CStr(i)), DataDynamics.ActiveReports.TextBox).Text = ""
				CType(.Controls("txtCompensation" & CStr(i)), DataDynamics.ActiveReports.TextBox).Text = ""
			End With
		Next i

	End Sub

	''' <summary>
	''' This resets the three divergent-time images and the three fixed visit rows, so marks from
	''' one pass do not carry into the next.
	''' </summary>
	Private Sub ClearControls()
		' clear selected boxes

		imgDivergent1.Visible = False
		imgDivergent2.Visible = False
		imgDivergent3.Visible = False

		' Other information is kept on the first page and cleared on every later page.
		If PageNumber <> 1 Then txtOtherInformation.Text = ""

		txtVisitDate1.Text = ""
		txtVisitInitial1.Text = ""
		txtVisitTeeth1.Text = ""
		txtVisitText1.Text = ""
		txtVisitMeasure1.Text = ""
		txtVisitPrice1.Text = ""
		txtVisitCompensation1.Text = ""

		txtVisitDate2.Text = ""
		txtVisitInitial2.Text = ""
		txtVisitTeeth2.Text = ""
		txtVisitText2.Text = ""
		txtVisitMeasure2.Text = ""
		txtVisitPrice2.Text = ""
		txtVisitCompensation2.Text = ""

		txtVisitDate3.Text = ""
		txtVisitInitial3.Text = ""
		txtVisitTeeth3.Text = ""
		txtVisitText3.Text = ""
		txtVisitMeasure3.Text = ""
		txtVisitPrice3.Text = ""
        txtVisitCompensation3.Text = ""

	End Sub

End Class
