' Fills a Kela SV 126 dental treatment statement in Finnish or Swedish, with an optional
' compensation application as its second page. At report start the labels may be translated, and
' an insurance and employee-type rule decides whether the second page is kept; if it is not, the
' detail section is cut off above the page break and the footer texts point to a separate form.
' Each Detail format pass clears all rows, then fills treatment, visit and examination rows from
' the shared recordsets rsTreatment, rsVisit and rsXRay. Once all three recordsets are exhausted,
' it writes the page totals. The flags and totals it reads (bShowInSwedish, objWkr,
' intHandleInsurance, dblTotalCost, dblCompAmount) are not assigned in this class.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.Data

Partial Public Class rptFiKelaSV126
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Layout controls that the handlers and helpers below write into. The first-page controls hold
    ''' treatment, visit and examination rows and totals, while the applicant, payment and provider
    ''' labels belong to the second-page application.
    ''' </summary>
    Public WithEvents txtTextUs1 As DataDynamics.ActiveReports.TextBox
    Public WithEvents lblNamePat As DataDynamics.ActiveReports.Label
    Public WithEvents Label29 As DataDynamics.ActiveReports.Label
    Public WithEvents Label28 As DataDynamics.ActiveReports.Label
    Public WithEvents Label30 As DataDynamics.ActiveReports.Label
    Public WithEvents Label31 As DataDynamics.ActiveReports.Label
    Public WithEvents Label24 As DataDynamics.ActiveReports.Label
    Public WithEvents Label26 As DataDynamics.ActiveReports.Label
    Public WithEvents DayOfBirthTextLabel As DataDynamics.ActiveReports.Label
    Public WithEvents lblTreatment1 As DataDynamics.ActiveReports.Label
    Public WithEvents FrontveteranTextLabel As DataDynamics.ActiveReports.Label
    Public WithEvents lblTreatment2 As DataDynamics.ActiveReports.Label
    Public WithEvents OperationSectionTextLabel As DataDynamics.ActiveReports.Label
    Public WithEvents EntryDateTextLabel As DataDynamics.ActiveReports.Label
    Public WithEvents SpecialistInitialsLabel As DataDynamics.ActiveReports.Label
    Public WithEvents OperationTextLabel As DataDynamics.ActiveReports.Label
    Public WithEvents KelaCodeTextLabel As DataDynamics.ActiveReports.Label
    Public WithEvents TeethTitleTextLabel As DataDynamics.ActiveReports.Label
    Public WithEvents CostTextLabel As DataDynamics.ActiveReports.Label
    Public WithEvents CompensationTextLabel As DataDynamics.ActiveReports.Label
    Public WithEvents DeviantTimeTextLabel As DataDynamics.ActiveReports.Label
    Public WithEvents lblDivergent2 As DataDynamics.ActiveReports.Label
    Public WithEvents lblDivergent3 As DataDynamics.ActiveReports.Label
    Public WithEvents ExaminationTextLabel As DataDynamics.ActiveReports.Label
    Public WithEvents lblItsAbout1 As DataDynamics.ActiveReports.Label
    Public WithEvents ExaminationDayTitleLabel As DataDynamics.ActiveReports.Label
    Public WithEvents lblUS As DataDynamics.ActiveReports.Label
    Public WithEvents ExaminationKelacodeLabel As DataDynamics.ActiveReports.Label
    Public WithEvents OtherPaymentsLabel As DataDynamics.ActiveReports.Label
    Public WithEvents OtherPlaceTextLabel As DataDynamics.ActiveReports.Label
    Public WithEvents SignatureTextLabel As DataDynamics.ActiveReports.Label
    Public WithEvents DentistSignatureTextLabel As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' ClearControls hides the three divergent-time pictures on every Detail pass. imgItsAbout1 is
    ''' hidden only on pages after the first, so a value set for page one survives.
    ''' </summary>
    Public WithEvents imgDivergent2 As DataDynamics.ActiveReports.Picture
    Public WithEvents imgDivergent3 As DataDynamics.ActiveReports.Picture
    Public WithEvents imgDivergent1 As DataDynamics.ActiveReports.Picture
    Public WithEvents imgItsAbout1 As DataDynamics.ActiveReports.Picture
    Public WithEvents txtDateUS1 As DataDynamics.ActiveReports.TextBox
    Public WithEvents TotalCostLabel As DataDynamics.ActiveReports.Label
    Public WithEvents Signature1Label As DataDynamics.ActiveReports.Label
    Public WithEvents RefundTotalLabel As DataDynamics.ActiveReports.Label
    Public WithEvents PatientPartLabel As DataDynamics.ActiveReports.Label
    Public WithEvents txtDateUS2 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtTextUs2 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtMeasureUS1 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtMeasureUS2 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' The two examination cost boxes are cleared per pass. The examination amounts that PrintXRay
    ''' hands back are summed into txtUSCompensation, not into these boxes.
    ''' </summary>
    Public WithEvents txtUSCost1 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtUSCost2 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' txtUSCompensation shows the examination total only when the insurance rule is false and the
    ''' total is non-zero; otherwise it stays empty.
    ''' </summary>
    Public WithEvents txtUSCompensation As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' txtSumCost, txtSumCompensation and txtExcess are written only on the pass where all three
    ''' recordsets have reached EOF. txtSumCompensation and txtExcess are blank when the insurance
    ''' rule holds.
    ''' </summary>
    Public WithEvents txtSumCost As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtSumCompensation As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtExcess As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtUSOtherPlace As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtOtherInformation As DataDynamics.ActiveReports.TextBox
    Public WithEvents Label15 As DataDynamics.ActiveReports.Label
    Public WithEvents Label16 As DataDynamics.ActiveReports.Label
    Public WithEvents Label17 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' The Top of PageBreak1 is the boundary between the statement page and the application page.
    ''' ReportStart sizes the Detail section just above it when the application page is not wanted.
    ''' </summary>
    Public WithEvents PageBreak1 As DataDynamics.ActiveReports.PageBreak
    Public WithEvents lblTitleP2 As DataDynamics.ActiveReports.Label
    Public WithEvents lblInfoPat As DataDynamics.ActiveReports.Label
    Public WithEvents lblPatName As DataDynamics.ActiveReports.Label
    Public WithEvents lblBirthDate As DataDynamics.ActiveReports.Label
    Public WithEvents lblMunicipality As DataDynamics.ActiveReports.Label
    Public WithEvents lblAddress As DataDynamics.ActiveReports.Label
    Public WithEvents lblTel As DataDynamics.ActiveReports.Label
    Public WithEvents lblZipCode As DataDynamics.ActiveReports.Label
    Public WithEvents lblCity As DataDynamics.ActiveReports.Label
    Public WithEvents lblCostsTraffic As DataDynamics.ActiveReports.Label
    Public WithEvents lblYes3 As DataDynamics.ActiveReports.Label
    Public WithEvents lblNo3 As DataDynamics.ActiveReports.Label
    Public WithEvents lblHospital As DataDynamics.ActiveReports.Label
    Public WithEvents lblPayAddress As DataDynamics.ActiveReports.Label
    Public WithEvents lblBank As DataDynamics.ActiveReports.Label
    Public WithEvents lblPatAssure As DataDynamics.ActiveReports.Label
    Public WithEvents lblCityDate As DataDynamics.ActiveReports.Label
    Public WithEvents lblSign As DataDynamics.ActiveReports.Label
    Public WithEvents lblAuthority As DataDynamics.ActiveReports.Label
    Public WithEvents lblAuthorityText As DataDynamics.ActiveReports.Label
    Public WithEvents lblProviderName As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' When secondPage is False, ReportStart hides the provider name, birth date, address, zip code
    ''' and city boxes together with txtDateCity2.
    ''' </summary>
    Public WithEvents txtProviderName As DataDynamics.ActiveReports.TextBox
    Public WithEvents lblProviderBirthDate As DataDynamics.ActiveReports.Label
    Public WithEvents txtProviderBirthDate As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtProviderAddress As DataDynamics.ActiveReports.TextBox
    Public WithEvents lblProviderZipCode As DataDynamics.ActiveReports.Label
    Public WithEvents txtProviderZipCode As DataDynamics.ActiveReports.TextBox
    Public WithEvents lblProviderCity As DataDynamics.ActiveReports.Label
    Public WithEvents txtProviderCity As DataDynamics.ActiveReports.TextBox
    Public WithEvents lblProviderCityDate As DataDynamics.ActiveReports.Label
    Public WithEvents lblProviderPatSign As DataDynamics.ActiveReports.Label
    Public WithEvents Label18 As DataDynamics.ActiveReports.Label
    Public WithEvents lblTitle1 As DataDynamics.ActiveReports.Label
    Public WithEvents Label20 As DataDynamics.ActiveReports.Label
    Public WithEvents Label21 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' LabelPageNumber and Label17 are set by TranslateToSwedish and may then be overwritten by
    ''' ChangeNextSideText, depending on whether the second page is printed.
    ''' </summary>
    Public WithEvents LabelPageNumber As DataDynamics.ActiveReports.Label
    Public WithEvents lblProviderAddress As DataDynamics.ActiveReports.Label
    Public WithEvents lblTreatment As DataDynamics.ActiveReports.Label
    Public WithEvents lblDiagnose As DataDynamics.ActiveReports.Label
    Public WithEvents lblCompUS As DataDynamics.ActiveReports.Label
    Public WithEvents lblOrd As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' These are the ordination dates of the two examination rows; ClearControls empties both
    ''' before each pass.
    ''' </summary>
    Public WithEvents txtDateOrdUS1 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtDateOrdUS2 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtDateCity2 As DataDynamics.ActiveReports.TextBox
    Public WithEvents lblDivergent1 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' These are the three visit rows (date, initials, tooth, text, code, price, compensation)
    ''' filled through PrintVisit; ClearControls resets all 21 boxes before each pass.
    ''' </summary>
    Public WithEvents txtVisitDate1 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtVisitDate2 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtVisitDate3 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtVisitInitial1 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtVisitTeeth1 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtVisitText1 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtVisitMeasure1 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtVisitPrice1 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtVisitCompensation1 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtVisitInitial2 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtVisitTeeth2 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtVisitText2 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtVisitMeasure2 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtVisitPrice2 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtVisitCompensation2 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtVisitInitial3 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtVisitTeeth3 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtVisitText3 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtVisitMeasure3 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtVisitPrice3 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtVisitCompensation3 As DataDynamics.ActiveReports.TextBox
    Public WithEvents lblCost As DataDynamics.ActiveReports.Label

#Region "Controls"
#End Region
    ''' <summary>
    ''' Runs once before any section formats, choosing the language and whether the application page
    ''' is printed. secondPage is true when any of these holds: the patient deals with insurance and
    ''' the employee is a dentist; the employee is a dental hygienist and PatDoNotDealWithHygInc is
    ''' false; the patient deals with insurance and the employee is neither dentist nor hygienist;
    ''' or intHandleInsurance equals 1. For example, a dentist with PatDealsWithInsurance set keeps
    ''' page two, and Detail_Format then leaves its compensation fields blank.
    ''' </summary>
    Private Sub rptFiKelaSV126_ReportStart(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles Me.ReportStart
        ' Translation must run before ChangeNextSideText further down, because TranslateToSwedish
        ' also writes LabelPageNumber and Label17. The reverse order would put back the "page 2"
        ' footer texts.
        If bShowInSwedish Then TranslateToSwedish()

        '20061024/#1703 - Kela/FI ytjänstesektorn
        secondPage = (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = Global.OPUS.Main.EmployeeType.Dentist) Or _
            (Not objWkr.PatDoNotDealWithHygInc And objWkr.Employee.EmployeeType = Main.EmployeeType.Dental_Hygienist) Or _
             (objWkr.PatDealsWithInsurance And Not objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) And Not objWkr.Employee.EmployeeType = Main.EmployeeType.Dental_Hygienist Or (intHandleInsurance = 1)

        '20181127/#3694
        If Not secondPage Then
            ' Kela stöder inte längre hantering av ett ansökningsbrev, 26.9.2018.
            txtProviderName.Visible = False
            ' The provider fields are hidden here because without the application page they would
            ' otherwise print with no labels around them.
            txtProviderBirthDate.Visible = False
            txtProviderAddress.Visible = False
            txtProviderZipCode.Visible = False
            txtProviderCity.Visible = False
            txtDateCity2.Visible = False

            '20061024/#1703 - Kela/FI ytjänstesektorn
            Detail.Height = PageBreak1.Top - 0.01
            ' The footers must stop referring to a page 2 that is no longer printed, so they are
            ' rewritten to name a separate application form.
            ChangeNextSideText()
        End If
    End Sub
    ''' <summary>
    ''' Replaces the page-number and form-code footer texts with the "application on a separate
    ''' form" wording in the active language. It is called only when secondPage is False, and after
    ''' any translation.
    ''' </summary>
    Private Sub ChangeNextSideText()
        If bShowInSwedish Then
            LabelPageNumber.Text = "Ersättningsansökan på separat blankett" 'Visserligen kan det finnas fasta delar på standardformuläret, men Kela har begärt översättning på raden i fråga
            Label17.Text = "SV 126r 01.15 Av FPA godkänd blankett 1318r"
        Else
            LabelPageNumber.Text = "Korvaushakemus erillisellä lomakkeella"
            Label17.Text = "SV 126 01.15 Kelan hyväksymä lomake 1318"
        End If

    End Sub
    ''' <summary>
    ''' Fills one statement page per call by reading onward from the shared recordsets. Because the
    ''' recordsets are advanced here and not rewound, each following call continues where the
    ''' previous one stopped, until all three are exhausted.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles Detail.Format

        Dim i As Short
        Dim dblTotalUS, dblUS As Double
        Dim dblTotalCostHand, dblPostScriptum As Double
        Dim dblX As Double

        ' Any runtime error in this handler or in the helpers it calls that lack their own handler
        ' is skipped. Execution goes on with the next statement, so a failing row leaves its
        ' fields as they were.
        On Error Resume Next
        ' With no rows left in any of the three recordsets there is nothing to print, so the
        ' section is left unfilled.
        If rsTreatment.EOF And rsVisit.EOF And rsXRay.EOF Then Exit Sub
        ' Every row and total is reset first, because controls keep their text from the previous
        ' page. A short last page would otherwise show stale rows.
        ClearDetails()
        ClearControls()

        'Behandlingar
        i = 1
        ' Treatment rows are written through PrintTreatment with the row index. The loop ends at
        ' EOF or once the index passes 16, the number of numbered treatment rows that ClearDetails
        ' resets.
        Do While Not rsTreatment.EOF And i <= 16
            PrintTreatment(i)
            rsTreatment.MoveNext()
        Loop

        'Hämta sidans kostnader
        Dim iLoop As Short
        iLoop = 1
        ' Visit rows are limited the same way, to the three txtVisit row sets.
        Do While Not rsVisit.EOF And iLoop <= 3
            PrintVisit(iLoop)
            rsVisit.MoveNext()
        Loop
        ' The counter is reset so the examination loop starts at row 1 independently of the visit
        ' loop.
        iLoop = 1

        Dim dblXray As Double
        ' Do Until with Or stops as soon as either the recordset is exhausted or more than two
        ' examination rows would be used, matching the two US row sets.
        Do Until rsXRay.EOF Or iLoop > 2

            ' PrintXRay returns the row's amount in dblXray, which is then added to the page's
            ' examination sum dblUS.
            PrintXRay(iLoop, dblXray)
            dblUS = dblUS + dblXray
            dblTotalUS = dblTotalUS + dblXray

            rsXRay.MoveNext()
        Loop

        '20071024/#1606/170 + #1703 - ytjänstesektorn
        If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or _
            (Not objWkr.PatDoNotDealWithHygInc And objWkr.Employee.EmployeeType = Main.EmployeeType.Dental_Hygienist) Or _
            (objWkr.PatDealsWithInsurance And Not objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) And Not objWkr.Employee.EmployeeType = Main.EmployeeType.Dental_Hygienist Or (intHandleInsurance = 1) Then
            ' The same insurance and employee-type rule as in ReportStart: when the application
            ' route applies, no compensation amount is printed.
            txtUSCompensation.Text = ""
        Else
            ' A zero sum leaves the box empty rather than printing 0.00.
            If dblUS <> 0 Then
                txtUSCompensation.Text = VB6.Format(dblUS, "Standard")
            Else
                txtUSCompensation.Text = ""
            End If
        End If

        ' The grand totals come from class-level values, not from the rows read on this page. The
        ' totals block below therefore prints the full amounts, whichever page it ends up on.
        dblTotalCostHand = dblTotalCost

        dblX = dblCompAmount

        ' Totals are printed only on the pass that consumed the last rows of all three recordsets,
        ' so they appear once, on the final page.
        If rsTreatment.EOF And rsVisit.EOF And rsXRay.EOF Then

            txtSumCost.Text = VB6.Format(dblTotalCostHand, "Standard")
            If (objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) Or _
            (Not objWkr.PatDoNotDealWithHygInc And objWkr.Employee.EmployeeType = Main.EmployeeType.Dental_Hygienist) Or _
            (objWkr.PatDealsWithInsurance And Not objWkr.Employee.EmployeeType = Main.EmployeeType.Dentist) And Not objWkr.Employee.EmployeeType = Main.EmployeeType.Dental_Hygienist Or (intHandleInsurance = 1) Then
                ' Under the insurance rule only the cost total is shown, and compensation and
                ' excess stay blank.
                txtSumCompensation.Text = ""
                txtExcess.Text = ""
            Else

                ' The excess is computed from the formatted texts read back with CDbl, so it uses
                ' the two-decimal rounded figures. For example, a cost of 120 and compensation of
                ' 35.5 give "120.00" and "35.50", and an excess of 84.50. Format and CDbl both
                ' follow the current culture, so the round trip matches.
                txtSumCompensation.Text = VB6.Format(dblX, "Standard")
                If txtSumCost.Text <> "" Then
                    dblPostScriptum = dblPostScriptum + CDbl(txtSumCost.Text)
                End If
                If txtSumCompensation.Text <> "" Then
                    dblPostScriptum = dblPostScriptum - CDbl(txtSumCompensation.Text)
                End If
                txtExcess.Text = VB6.Format(dblPostScriptum, "Standard")
            End If
        End If

        ' The instruction text for the applicant is only needed when the application page is
        ' printed.
        If secondPage = False Then
        Else

            If bShowInSwedish Then
                With TextBox1
                    .Text = ""
                    ' The text is built line by line, each ending with vbCrLf, so the line breaks
                    ' fall where the printed form expects them.
                    .Text = .Text & "Ni kan lämna in Er ansökan om ersättning till FPA efter att kostnaderna har betalats." & vbCrLf
                    .Text = .Text & "Bifoga läkarens eller tandläkarens utredning över behandlingen och de arvoden som uppburits. Bifoga också undersöknings- och" & vbCrLf
                    .Text = .Text & "behandlingsordinationerna och utredningarna över de behandlingar och undersökningar som utförts på basis av dem." & vbCrLf
                    .Text = .Text & "Bifoga apotekets utredning om Era läkemedelskostnader ifall Ni inte har fått ersättning på apoteket." & vbCrLf
                    .Text = .Text & "Om Ni ansöker om ersättning för kostnader som uppkommit utomlands ska Ni som bilaga till ansökan även lämna in betalningskvitto i" & vbCrLf
                    .Text = .Text & "original eller annan tillförlitlig utredning om betalningen." & vbCrLf
                    .Text = .Text & "För ansökan om resekostnadsersättning används särskilda reseersättningsblanketter." & vbCrLf
                    .Text = .Text & "Om Ni behöver kopior av de utredningar som Ni lämnar in, t.ex. för försäkringsbolag, ska Ni skaffa kopiorna innan Ni lämnar in" & vbCrLf
                    .Text = .Text & "utredningarna till FPA-byrån eller arbetsplatskassan." & vbCrLf
                    .Text = .Text & "Kostnader för privat hälso- och sjukvård och läkemedelskostnader som uppkommit under den tid en person vårdats på ett offentligt" & vbCrLf
                    .Text = .Text & "sjukhus, ålderdomshem eller en annan motsvarande inrättning ersätts inte." & vbCrLf
                End With
            Else
                With TextBox1
                    .Text = ""
                    ' The Finnish branch mirrors the Swedish lines one for one, so both languages
                    ' break at the same places.
                    .Text = .Text & "Voitte toimittaa korvaushakemuksen Kelaan sen jälkeen, kun kustannukset on maksettu." & vbCrLf
                    .Text = .Text & "Liittäkää hakemukseen selvitys lääkärin tai hammaslääkärin antamasta hoidosta ja perityistä palkkioista, tutkimus- ja hoitomääräykset" & vbCrLf
                    .Text = .Text & "sekä selvitykset niiden perusteella annetusta hoidosta ja tehdyistä tutkimuksista." & vbCrLf
                    .Text = .Text & "Liittäkää hakemukseen apteekin antama selvitys lääkeostoistanne, jos ette ole saanut korvausta apteekista." & vbCrLf
                    .Text = .Text & "Jos haette korvauksia ulkomailla syntyneistä kustannuksista, toimittakaa hakemuksen liitteenä myös alkuperäinen maksukuitti tai" & vbCrLf
                    .Text = .Text & "muu luotettava selvitys maksusta." & vbCrLf
                    .Text = .Text & "Matkakustannuksista haetaan korvausta erillisillä matkakorvauslomakkeilla." & vbCrLf
                    .Text = .Text & "Jos tarvitsette toimittamistanne selvityksistä valokopiot esimerkiksi vakuutusyhtiötä varten, pyydämme Teitä hankkimaan ne ennen" & vbCrLf
                    .Text = .Text & "kuin toimitatte selvitykset Kelan toimistoon / työpaikkakassaan." & vbCrLf
                    .Text = .Text & "Julkisessa sairaalassa, vanhainkodissa tai muussa vastaavassa laitoksessa hoidossa oloaikana aiheutuneista yksityisen terveyden-" & vbCrLf
                    .Text = .Text & "huollon kustannuksista ja lääkekustannuksista ei makseta korvausta." & vbCrLf
                End With
            End If
        End If

        ' This tells ActiveReports to print the filled section, advance the layout position and
        ' move to the next record after this pass.
        Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
    End Sub
    ''' <summary>
    ''' Overwrites every fixed caption on both pages with its Swedish wording. It is called from
    ''' ReportStart when bShowInSwedish is set. It must run before ChangeNextSideText, because it
    ''' also sets the footer texts that method may replace.
    ''' </summary>
    Private Sub TranslateToSwedish()
        Label20.Text = "Utredning om tandläkarvård/specialtandläkarvård"
        Label21.Text = "och uttagna arvoden"
        lblTitle1.Text = "Arvodena ska anges specificerade punkt för punkt."
        DayOfBirthTextLabel.Text = "Personbeteckning"
        lblNamePat.Text = "Patientens namn"
        FrontveteranTextLabel.Text = "Frontvetaran /" & vbCrLf & "minröjare"
        lblTreatment.Text = "Behandling som undantagsvis ersätts"
        lblTreatment1.Text = "Tandreglering"
        lblTreatment2.Text = "Byte av tandvårdsmaterial"
        lblDiagnose.Text = "Sjukdomsdiagnos, också ICD-kod"
        OperationSectionTextLabel.Text = "ÅTGÄRDER"
        ' The "1)" and "2)" footnotes match the markers set on SpecialistInitialsLabel and
        ' CompensationTextLabel below.
        Label15.Text = "1) Initialer, om åtgärden hör till specialtand- läkarens område."
        Label16.Text = "2) Ifylls när ersättning söks mot redovisning i samband med direktersätt- ningsförfarande."
        EntryDateTextLabel.Text = "Besöksdatum"
        KelaCodeTextLabel.Text = "Kod"
        OperationTextLabel.Text = "Åtgärd"
        TeethTitleTextLabel.Text = "Tand"
        SpecialistInitialsLabel.Text = "1)"
        CostTextLabel.Text = "Kostnad"
        CompensationTextLabel.Text = "Ersättning 2)"
        DeviantTimeTextLabel.Text = "AVVIKANDE BESÖKSTID"
        lblDivergent1.Text = "Vardag kl. 21-7"
        lblDivergent2.Text = "Lördag eller dag före " & vbCrLf & "helg efter kl. 18"
        lblDivergent3.Text = "Söndag eller annan helgdag"
        ExaminationTextLabel.Text = "RADIOLOGISKA OCH LABORATORIE- UNDERSÖK- NINGAR"
        lblItsAbout1.Text = "Det är fråga om undersökning för konstaterande av sjukdom"
        ExaminationDayTitleLabel.Text = "Besöksdatum"
        ExaminationKelacodeLabel.Text = "Kod"
        lblUS.Text = "Undersökning"
        lblOrd.Text = "Ordinationsdatum"
        lblCost.Text = "Kostnad"
        lblCompUS.Text = "Ersättningar för undersökningar " & vbCrLf & "totalt"
        OtherPlaceTextLabel.Text = "Den analyserande enhetens namn om provet har skickats någon annanstans för analys"
        TotalCostLabel.Text = "Kostnader" & vbCrLf & "totalt"
        RefundTotalLabel.Text = "Ersättningar" & vbCrLf & "totalt"
        OtherPaymentsLabel.Text = "YTTERLIGARE UPPGIFTER"
        PatientPartLabel.Text = "Självriskandel"
        Label24.Text = "TANDLÄKARE OCH TANDLÄKAR- STATION"
        Signature1Label.Text = "Tandläkarens stämpel eller namn, identifikationskod och specialitet; tandläkarstationens namn eller stämpel och telefonnummer"
        SignatureTextLabel.Text = "UNDERSKRIFT"
        DentistSignatureTextLabel.Text = "Ort och datum. Tandläkarens underskrift eller tandläkarstationens företrädares underskrift och namnförtydligande"
        ' The "page 1" / "page 2" footer and LabelPageNumber text assume the application page is
        ' printed. ChangeNextSideText overwrites them when it is not.
        Label17.Text = "SV 126r 01.15 Av FPA godkänd blankett 1318r sida 1"
        LabelPageNumber.Text = "Ersättningsansökan på sida 2"
        lblTitleP2.Text = "Ansökan om ersättning"
        Label26.Text = "för sjukvårdskostnader som omfattas av" & vbCrLf & "sjukfösäkringslagen och som uppkommit" & vbCrLf & "i Finland"
        lblAttach.Text = "Bilagor"
        lblAttach2.Text = "st."
        lblBirthDate.Text = "Sökandes personbeteckning"
        Label1.Text = "ANSÖKNINGSTID 6 månader från det att kostnaden betalades"
        ' The numbered section headers of the application page, 1 to 5, carry the number and the
        ' title on separate lines joined by vbCrLf.
        lblInfoPat.Text = "1" & vbCrLf & "SÖKANDEN (patienten)"
        lblPatName.Text = "Efternamn och alla förnamn"
        lblAddress.Text = "Näradress"
        lblMunicipality.Text = "Stadigvarande boendekommun"
        lblZipCode.Text = "Postnummer"
        lblCity.Text = "Postanstalt"
        lblTel.Text = "Telefonnummer"
        Label27.Text = "E-postadress"
        lblPayAddress.Text = "2" & vbCrLf & "BETALNINGS- ADRESS"
        lblBank.Text = "IBAN-kontonummer"
        lblBIC.Text = "BIC-kod"
        Label28.Text = "3" & vbCrLf & "ERSÄTTNING FRÅN ANNAT HÅLL ÄN FPA"
        lblCostsTraffic.Text = "Har kostnaderna uppkommit till följd av "
        lblNo3.Text = "olycksfall i arbetet"
        lblYes3.Text = "trafikskada"
        lblHospital.Text = "Försäkringsbolagets namn"
        Label29.Text = "4" & vbCrLf & "UNDERSKRIFT"
        lblPatAssure.Text = "Jag försäkrar att de uppgifter jag lämnat är riktiga."
        lblCityDate.Text = "Ort och datum"
        lblSign.Text = "Underskrift av sökanden, dennes vårdnadshavare eller intressebevakare, en nära anhörig eller en annan person som primärt sköter sökandens angelägenheter samt namnet förtydligat"
        lblAuthority.Text = "5" & vbCrLf & "FULLMAKT"
        lblAuthorityText.Text = "Jag befullmäktigar härmed nedan nämnda person / arbetsgivare att lyfta min ersättning enligt sjukförsäkringslagen."
        lblProviderName.Text = "Den befullmäktigades namn"
        lblProviderBirthDate.Text = "Personbeteckning"
        Label30.Text = "Den befullmäktigade arbetsgivarens namn"
        Label31.Text = "Arbetsgivarens ombuds namn och telefonnummer"
        lblProviderAddress.Text = "Näradress"
        lblProviderZipCode.Text = "Postnummer"
        lblProviderCity.Text = "Postanstalt"
        lblProviderCityDate.Text = "Ort och datum"
        lblProviderPatSign.Text = "Underskrift av sökanden eller av dennes vårdnadshavare eller intressebevakare samt namnet förtydligat"
        Label18.Text = "SV 126r 01.15 Av FPA godkänd blankett 1318r sida 2"
        lblURL.Text = "www.fpa.fi" 'Before it was kela.fi (1655)
        Label2.Text = "Undersökning av munnen" & vbCrLf & "och tänderna en gång" & vbCrLf & "vartannat kalenderår"
        Label3.Text = "På grund av hälsotillståndet behov" & vbCrLf & "att undersöka munnen och tänderna" & vbCrLf & "en gång per kalenderår"
        '223170: Neues Kela-Formular

    End Sub
    ''' <summary>
    ''' Empties the 16 numbered treatment rows by looking up each control by name in the Detail
    ''' section. The designer must contain txtDate1 to txtDate16 and the matching Initial, Teeth,
    ''' Text, Measure, Price and Compensation controls. A missing name raises an error that this
    ''' method does not handle itself.
    ''' </summary>
    Private Sub ClearDetails()
        Dim i As Short

        For i = 1 To 16
            With Detail
                ' CType fixes the looked-up control to TextBox so its Text can be set. A control
                ' with this name but another type would fail the cast.
                CType(.Controls("txtDate" & i), DataDynamics.ActiveReports.TextBox).Text = ""
                CType(.Controls("txtInitial" & i), DataDynamics.ActiveReports.TextBox).Text = ""
                CType(.Controls("txtTeeth" & i), DataDynamics.ActiveReports.TextBox).Text = ""
                CType(.Controls("txtText" & i), DataDynamics.ActiveReports.TextBox).Text = ""
                CType(.Controls("txtMeasure" & i), DataDynamics.ActiveReports.TextBox).Text = ""
                CType(.Controls("txtPrice" & i), DataDynamics.ActiveReports.TextBox).Text = ""
                CType(.Controls("txtCompensation" & i), DataDynamics.ActiveReports.TextBox).Text = ""
            End With
        Next i
    End Sub

    ''' <summary>
    ''' Resets the examination rows, the compensation box, the divergent-time marks and the visit
    ''' rows before a page is filled.
    ''' </summary>
    Private Sub ClearControls()
        txtDateUS1.Text = ""
        txtDateOrdUS1.Text = ""
        txtTextUs1.Text = ""
        txtTextUs1.Text = ""
        txtMeasureUS1.Text = ""
        txtUSCost1.Text = ""
        txtDateUS2.Text = ""
        txtDateOrdUS2.Text = ""
        txtTextUs2.Text = ""
        txtTextUs2.Text = ""
        txtMeasureUS2.Text = ""
        txtUSCost2.Text = ""
        txtUSCompensation.Text = ""
        imgDivergent1.Visible = False
        imgDivergent2.Visible = False
        imgDivergent3.Visible = False
        ' On page 1 the "examination for diagnosis" mark, the other-information text and the
        ' analysing-unit text are kept. They are cleared only on later pages, so they print once,
        ' on the first page.
        If Me.PageNumber <> 1 Then
            imgItsAbout1.Visible = False
            txtOtherInformation.Text = ""
            txtUSOtherPlace.Text = ""
        End If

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
    ''' <summary>
    ''' Tells whether a treatment code is one of the two SAA codes, ignoring letter case.
    ''' </summary>
    Private Function IsSAA(ByVal treatmentCode As String) As Boolean

        ' Both sides are compared after ToUpper, so "saa01" and "SAA01" both match. A Nothing
        ' argument throws, because ToUpper is called on it.
        Return treatmentCode.ToUpper() = "SAA01" OrElse treatmentCode.ToUpper = "SAA02"

    End Function

End Class
