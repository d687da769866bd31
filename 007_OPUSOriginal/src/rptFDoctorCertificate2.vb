' Fills a medical certificate report. When the report starts, it can relabel the form in Finnish,
' then it copies patient details and one stored certificate row onto the form's text boxes and
' check boxes. The caller must set ReportId and Patient before the report runs, because
' ReportStart reads both. LoadCertificateTable reads the row keyed by ReportId, gets the signature
' date from GetSignatureDate, and builds the signer line from the worker state in
' UpgradeSupport.WkrPrint with help from PrintSignature and GetSpecialistArea. The _showInSwedish
' flag chooses both the label language and the resource language for speciality names.
Imports DataDynamics.ActiveReports
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class rptFDoctorCertificate2
    Inherits ActiveReport

    Public lblTitle As Label

    ''' <summary>
    ''' Read-only language switch. When it is False, ReportStart replaces the label texts with
    ''' Finnish, and GetSpecialistArea looks up speciality names with "fi" instead of "sv".
    ''' </summary>
    Private ReadOnly _showInSwedish As Boolean
    ''' <summary>
    ''' Key of the rptFDoctorCert row to print. It is also passed to GetSignatureDate as the journal
    ''' reference.
    ''' </summary>
    Private _reportId As Integer
    ''' <summary>
    ''' Supplies the patient's name, phone and person id. When it is Nothing, those fields stay
    ''' blank.
    ''' </summary>
    Private _patient As Rome.Service.Patient

    ''' <summary>
    ''' Read during ReportStart, so it must be assigned before the report is run.
    ''' </summary>
    Public Property ReportId() As Integer
        Get
            Return _reportId
        End Get
        Set(ByVal value As Integer)
            _reportId = value
        End Set
    End Property

    ''' <summary>
    ''' Read during ReportStart by LoadPatientData, so it must be assigned before the report is run.
    ''' </summary>
    Public Property Patient() As Rome.Service.Patient
        Get
            Return _patient
        End Get
        Set(ByVal value As Rome.Service.Patient)
            _patient = value
        End Set
    End Property

    Private Sub rptFDoctorCertificate_ReportStart(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ReportStart
        ' Labels are translated before the data is loaded. Translating only changes captions, so
        ' the data loading does not depend on the language.
        If Not _showInSwedish Then
            TranslateToFinnish()
        End If
        LoadReportData()
    End Sub

    Private Sub TranslateToFinnish()

        ' With On Error Resume Next, a failing assignment (for example a control that cannot take
        ' the text) is skipped and the rest of the labels are still set.
        On Error Resume Next

        Document.Name = "Lääkärintodistus A (SV 6)"

        lblTitle.Text = "LÄÄKÄRINTODISTUS A"
        labelCertificatePurpose.Text = "Todistuksen tarkoitus"
        chkPurposeBenefit.Text = "Sairauspäiväraha"
        chkPurposeOpinion.Text = "Työterveyshuollon lausunto työssäjatkamismahdollisuuksista"
        chkPurposeOther.Text = "Muu, mikä?"

        lblHeader1.Text = "Lääkärintodistus A on tarkoitettu lyhytaikaisesta sairaudesta johtuvan työkyvyttömyyden osoittamiseen. Osasairauspäivärahaa haettaessa käytetään Lääkärinlausuntoa B."
        lblWorkCapacityAssessment.Text = "Selvitys työssäjatkamismahdollisuuksista"
        lblCertBReq.Text = "Lääkärinlausunto B tarvitaan viimeistään sairauspäivärahan suorituspäivien määrän ylittäessä 60 päivää."
        lblHeader2.Text = "Työterveyshuollon lausunto työssäjatkamismahdollisuuksista laaditaan ensisijaisesti lomakkeelle Lääkärinlausunto B, kun otetaan samalla kantaa työkyvyttömyysaikaan. Pelkästään työssäjatkamismahdollisuuksia koskevaa työterveyshuollon lausuntoa varten täytetään Lääkärintodistuksessa A kohdat 1, 5 ja 7."

        lblPersonId.Text = "Henkilötunnus"
        ' Section captions start with the section number, and rowBreak splits a caption over
        ' several lines so that it fits the narrow left-hand column.
        lblPatientInfo.Text = "1" & rowBreak & "HENKILÖ-" & rowBreak & "TIEDOT"
        lblName.Text = "Sukunimi ja etunimet"
        lblWorkAssignment.Text = "Nykyinen työtehtävä"
        lblPhone.Text = "Puhelinnumero"
        lblOccupation.Text = "Ammatti"
        lblEmployer.Text = "Päätoimen työnantaja"

        lblDisease.Text = "2" & rowBreak & "SAIRAUDET"
        lblPrimaryDisease.Text = "Merkittävin työkykyä alentava sairaus, vamma tai elimen luovutus"
        lblICD1.Text = "ICD-10-koodi"
        lblOtherDiseases.Text = "Muut työkykyä alentavat sairaudet"
        lblICD2.Text = "ICD-10-koodi"
        lblICD3.Text = "ICD-10-koodi"

        lblQuestionOf.Text = "Kyseessä on"
        chkTrafficAccident.Text = "liikennevahingon aiheuttama tapaturma"
        chkDiseaseWork.Text = "ammattitaudin epäily tai ammattitauti"
        chkDonation.Text = "elimen tai kudoksen luovutus, minkä?"
        chkAccidentOther.Text = "muu tapaturma, mikä?"
        lblDonationDate.Text = "Elimen tai" & rowBreak & " kudoksen irrotusaika"
        lblDonorExamDate.Text = "Elimen tai kudoksen" & rowBreak & "luovuttajan tutkimusaika"

        lblDisabilityPeriod.Text = "3" & rowBreak & "TYÖKYVYTTÖ-" & rowBreak & "MYYSAIKA"
        lblDisabilityOpinion.Text = "Pidän tutkittavaa työkyvyttömänä"
        chkWorkAccident.Text = "työtapaturma"
        chkAccidentSpare.Text = "vapaa-ajan tapaturma"
        lblDsiabilityDiagnoseDate.Text = "Päivä, jolloin lääkäri totesi työkyvyttömyyden, jos se ei ole" & rowBreak & "sama kuin allekirjoituspäivä."

        Label32.Text = "4" & rowBreak & "KUNTOUTUSTARVE"
        chkRehabNotNeeded.Text = "Ei tarvetta"
        chkRemittedTo.Text = "Ohjattu kuntoutukseen tai kuntoutustarpeen selvitykseen, mihin?"
        chkRehabilitationSurvey.Text = "kuntoutustarpeen selvitykseen"
        lblRecommendation.Text = "Suositellaan"
        chkMedicalRehab.Text = "lääkinnälliseen kuntoutukseen"
        chkVocationalRehab.Text = "ammatilliseen kuntoutukseen"
        lblRehabLegalInfo.Text = "Suositeltaessa lääkinnälliseen tai ammatilliseen kuntoutukseen edellytetään joko lomaketta Lääkärinlausunto B tai lomaketta" & rowBreak & "Kuntoutussuunnitelma vaikeavammaisen lääkinnälliseen kuntoutukseen, KU 207."

        lblAssementOfCapabilityHeader.Text = "5" & rowBreak & "TYÖTERVEYSHUOLLON" & rowBreak & "LAUSUNTO" & rowBreak & "TYÖSSÄ-" & rowBreak & "JATKAMIS-" & rowBreak & "MAHDOLLI-" & rowBreak & "SUUKSISTA"
        lblAssessmentLegalInfo.Text = "Työterveyshuollon lääkärin lausunnon tulee sisältää arvio työntekijän jäljellä olevasta työkyvystä sekä johtopäätökset neuvottelusta," & rowBreak & "jossa työntekijän työssäjatkamismahdollisuudet on selvitetty yhdessä työntekijän ja työnantajan kanssa. Lausunto on laadittava" & rowBreak & "viimeistään, kun sairauspäivärahaa on maksettu 90 arkipäivältä. Molemmat kohdat on täytettävä."

        lblAdditionalInfoHeader.Text = "6" & rowBreak & "LISÄTIETOJA"
        ' The check box caption is emptied because its text is shown by the separate label set on
        ' the next line.
        chkAdditionalInfoInSeparateDocument.Text = ""
        lblAdditionalInfoInSeparateDocument.Text = "Lisätietoja erillisellä" & rowBreak & "liitteellä"

        lblSignatureHeader.Text = "7" & rowBreak & "ALLEKIRJOITUS"
        lblSignatureHonesty.Text = "Edellä olevan vakuutan kunniani ja omantuntoni kautta."
        lblSigantureDate.Text = "Päiväys"
        lblSignature.Text = "Lääkärin allekirjoitus, leima tai nimenselvennys, yksilöintitunnus, erikoisala ja toimipaikka sekä" & rowBreak & "puhelinnumero"

        lblDocName.Text = "SV 6  06.12  Kelan hyväksymä lomake 1569"
        lblPageNumber.Text = "Sivu 1 (1)"
        lblFPAAdress.Text = "www.kela.fi"

        lblRemainingWorkCapacity.Text = "Arvio jäljellä olevasta työkyvystä"
    End Sub

    Private Sub LoadReportData()
        ' Patient fields are filled before the certificate row, so the two sources write to
        ' different controls and the order between them does not matter.
        LoadPatientData(_patient)
        LoadCertificateTable()
    End Sub

    Private Sub LoadPatientData(ByVal patient As Rome.Service.Patient)
        ' Without a patient, the name, phone and person id boxes keep their designer values.
        If patient Is Nothing Then Return
        txtPatientName.Text = patient.PasFNavn & " " & patient.PasENavn

        ' Phone numbers are tried in order: private, then work, then mobile. For example, with no
        ' private number but a work number, the work number is shown and mobile is ignored.
        If patient.PasTlfPrivat <> "" Then
            txtPhoneNumber.Text = patient.PasTlfPrivat
        ElseIf patient.PasTlfArbeid <> "" Then
            txtPhoneNumber.Text = patient.PasTlfArbeid
        Else
            txtPhoneNumber.Text = patient.PhoneMobile
        End If
        ' The person id is only built when the birth date can be read as a date; otherwise the box
        ' is left unchanged.
        If IsDate(patient.PasFDato) Then
            txtPersonId.Text = CreateFinnishSSN(patient.PasFDato, patient.PasPersNr)
        End If
    End Sub

    ''' <summary>
    ''' Splits a date string into three boxes. The integer parts are converted to text, so a day of
    ''' 5 prints as "5", not "05".
    ''' </summary>
    Private Sub TrySetDateString(ByVal dateString As String, ByVal yearDestination As TextBox, ByVal monthDestination As TextBox, ByVal dayDestination As TextBox)
        Dim parsedDateResult As Date
        ' Parsing uses the current culture. An unparsable string leaves all three boxes untouched
        ' instead of raising an error.
        If System.DateTime.TryParse(dateString, parsedDateResult) Then
            yearDestination.Text = parsedDateResult.Year
            monthDestination.Text = parsedDateResult.Month
            dayDestination.Text = parsedDateResult.Day
        End If
    End Sub

    Private Sub LoadCertificateTable()
        Dim rs As ADODB.Recordset

        Try
            rs = New ADODB.Recordset
            ' A client-side cursor is used. It is opened below with cursor type 0 and lock type 1,
            ' which are forward-only and read-only in ADO's enumerations.
            rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient

            rs.Open("SELECT * FROM rptFDoctorCert WHERE rptFDoctorCertID = " & ReportId, UpgradeSupport.AdoCon, 0, 1)

            Dim strPostNo As String = ""

            ' When no row matches ReportId, nothing below runs, and only the patient fields and
            ' translated labels appear.
            If Not rs.EOF Then
                ' Called before any WkrPrint property is read below. The record's BID and RID are
                ' passed to it.
                Call UpgradeSupport.WkrPrint.IniWorker(rs.Fields("BID").Value, rs.Fields("RID").Value)

                txtSignatureDate.Text = VB6.Format(GetSignatureDate(ReportId), "short date")

                ' The signer line is only built when the specialist value has at most one bit set.
                ' Otherwise the signature box is cleared.
                If PrintSignature(UpgradeSupport.WkrPrint.Specialist) Then
                    txtSignature.Text = FinnBehandlerNavn(WkrPrint.ID, False)
                    ' Only one identifier is added: ProviderID if present, otherwise CompanySFNo.
                    ' The parts are joined with ", ", in this order: name, identifier, speciality,
                    ' postal address, phone.
                    If objWkr.ProviderID <> "" Then
                        txtSignature.Text = txtSignature.Text & ", " & objWkr.ProviderID
                    ElseIf objWkr.CompanySFNo <> "" Then
                        txtSignature.Text = txtSignature.Text & ", " & objWkr.CompanySFNo
                    End If
                    Dim specialistArea = GetSpecialistArea(WkrPrint.Specialist)
                    If Not String.IsNullOrWhiteSpace(specialistArea) Then txtSignature.Text &= ", " & specialistArea
                    If Not IsDBNull(WkrPrint.PostNo) And Trim(WkrPrint.PostNo) <> "" Then
                        strPostNo = UpgradeSupport.WkrPrint.PostAdr
                        txtSignature.Text = txtSignature.Text & ", " & strPostNo
                    End If
                    If WkrPrint.Tel1 <> "" Then
                        ' Resource string 1104 is placed before the phone number as its caption.
                        txtSignature.Text = txtSignature.Text & ", " & UpgradeSupport.LoadResString(1104) & " " & WkrPrint.Tel1
                    End If
                Else
                    txtSignature.Text = ""
                End If

                ' A Purpose of 0 ticks the benefit box, and 1 ticks the opinion box. Any other
                ' value, for example 2, ticks "other" and shows the optional description when it
                ' is not null.
                Select Case CInt(rs.Fields("Purpose").Value)
                    Case 0
                        chkPurposeBenefit.Checked = True
                    Case 1
                        chkPurposeOpinion.Checked = True
                    Case Else
                        chkPurposeOther.Checked = True
                        If Not IsDBNull(rs.Fields("PurposeOtherDescription").Value) Then _
                            txtPurposeOther.Text = rs.Fields("PurposeOtherDescription").Value
                End Select

                ' Some columns go through IkkeNull and others are assigned directly. Column names
                ' do not always match the controls: Handicap fills the primary disease, and
                ' WorkCapicityReduction fills the first other disease.
                txtWorkAssignment.Text = IkkeNull(rs.Fields("Employment").Value)
                txtEmployer.Text = IkkeNull(rs.Fields("Employeer").Value)
                txtOccupation.Text = rs.Fields("Occupation").Value
                txtPrimaryDisease.Text = rs.Fields("Handicap").Value
                txtPrimaryDiseaseCode.Text = rs.Fields("PrimaryDiseaseCode").Value
                txtOtherDisease1.Text = rs.Fields("WorkCapicityReduction").Value
                txtOtherDisease1Code.Text = rs.Fields("OtherDisease1Code").Value
                txtOtherDisease2.Text = rs.Fields("OtherDisease2").Value
                txtOtherDisease2Code.Text = rs.Fields("OtherDisease2Code").Value
                ' Each accident or disease flag is converted with CBool, so any nonzero value
                ' ticks its box.
                chkWorkAccident.Checked = CBool(rs.Fields("ConcernAccidentWork").Value)
                chkAccidentSpare.Checked = CBool(rs.Fields("ConcernAccidentSpareTime").Value)
                chkTrafficAccident.Checked = CBool(rs.Fields("ConcernAccidentTraffic").Value)
                chkAccidentOther.Checked = CBool(rs.Fields("ConcernAccidentOther").Value)
                chkDiseaseWork.Checked = CBool(rs.Fields("ConcernOccupationalDisease").Value)
                txtDiseaseWork.Text = IkkeNull(rs.Fields("ConcernOccupationalDiseaseDescription").Value)
                chkDonation.Checked = CBool(rs.Fields("ConcernDonation").Value)

                ' Optional descriptions and dates are only copied when the column is not DBNull,
                ' so their boxes otherwise stay empty.
                If Not IsDBNull(rs.Fields("ConcernAccidentOtherDescription").Value) Then txtAccidentOther.Text = rs.Fields("ConcernAccidentOtherDescription").Value

                If Not IsDBNull(rs.Fields("ConcernDonatedTissue").Value) Then
                    txtDonatedTissue.Text = rs.Fields("ConcernDonatedTissue").Value
                End If

                If Not IsDBNull(rs.Fields("ConcernDonorExamDate").Value) Then
                    TrySetDateString(rs.Fields("ConcernDonorExamDate").Value, txtDonorExamYear, txtDonorExamMonth, txtDonorExamDay)
                End If

                If Not IsDBNull(rs.Fields("ConcernDonationDate").Value) Then
                    TrySetDateString(rs.Fields("ConcernDonationDate").Value, txtDonationYear, txtDonationMonth, txtDonationDay)
                End If

                ' The incapacity start and end are passed without a null check. TrySetDateString
                ' leaves the boxes empty when the value cannot be parsed.
                TrySetDateString(rs.Fields("IncapacityPeriodStart").Value, txtDisabilityStartYear, txtDisabilityStartMonth, txtDisabilityStartDay)
                TrySetDateString(rs.Fields("IncapacityPeriodEnd").Value, txtDisabilityEndYear, txtDisabilityEndMonth, txtDisabilityEndDay)

                If Not IsDBNull(rs.Fields("WorkCapicityDate").Value) Then
                    TrySetDateString(rs.Fields("WorkCapicityDate").Value, txtDisabilityDiagnosisYear, txtDisabilityDiagnosisMonth, txtDisabilityDiagnosisDay)
                End If

                ' Rehabilitation flags are copied independently, so several boxes can be ticked at
                ' once.
                chkRehabNotNeeded.Checked = CBool(rs.Fields("RehabNoNeed").Value)
                chkRehabilitationSurvey.Checked = CBool(rs.Fields("RehabInvestigation").Value)
                chkRemittedTo.Checked = CBool(rs.Fields("RehabReferred").Value)
                chkMedicalRehab.Checked = CBool(rs.Fields("RehabRecommendedMed").Value)
                chkVocationalRehab.Checked = CBool(rs.Fields("RehabRecommendedWork").Value)

                If Not IsDBNull(rs.Fields("RehabReferredTo").Value) Then txtRemittalLocation.Text = rs.Fields("RehabReferredTo").Value

                txtRemainingWorkCapacity.Text = rs.Fields("RemainingCapacity").Value
                txtWorkCapacityAssessment.Text = rs.Fields("FurtherWorkPossibilities").Value

                chkAdditionalInfoInSeparateDocument.Checked = CBool(rs.Fields("AdditionalInfoAttached").Value)
                txtAdditionalInfo.Text = rs.Fields("AdditionalInfo").Value
            End If
        Catch ex As Exception
            ' Any error, including one raised inside GetSignatureDate, stops filling at that point
            ' and shows the error number and description with a fixed location text. The report
            ' still prints what was filled.
            Call UI.General.UserMessage.ShowError(Err.Number & " " & Err.Description & " modFinsk.bas: PrintFDoctorCert")
        Finally
            ' Closes the recordset only if it was opened, so a failure in New or Open does not
            ' cause a second error here.
            If Not rs Is Nothing AndAlso rs.State = ADODB.ObjectStateEnum.adStateOpen Then rs.Close() : rs = Nothing
        End Try
    End Sub

    Private Function GetSignatureDate(ByVal lngId As Object) As Date
        Dim rs As ADODB.Recordset

        Try
            rs = New ADODB.Recordset
            rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' Reads the Dato of the Journal entry whose RefTBID is the given id and whose Kode is
            ' 22303.
            rs.Open("SELECT Dato FROM Journal " & _
                    "WHERE RefTBID = " & lngId & _
                     "AND Kode=" & 22303, UpgradeSupport.AdoCon, 0, 1)
            ' Only the first returned row is used. There is no Catch here, so an empty result or
            ' an unparsable date raises an error to the caller.
            Return Date.Parse(rs.Fields("Dato").Value)
        Finally
            ' The recordset is closed even when Date.Parse fails.
            If Not rs Is Nothing Then rs.Close()
        End Try
    End Function

    Private Function PrintSignature(ByVal specialisation As Integer) As Boolean
        ' Clearing the lowest set bit with n And (n - 1) leaves zero only for 0 or a power of two.
        ' For example, 8 And 7 = 0 gives True, while 12 And 11 = 8 gives False.
        Return (specialisation And (specialisation - 1)) = 0
    End Function

    ' Palauttaa erikoisalalistan tekstimuotoisena
    Public Function GetSpecialistArea(ByVal lngSpecialist As Integer) As String
        Dim i As Short
        Dim lngTmp As Integer
        Dim e As Integer
        Dim strArea As String
        Dim strLanguage As String

        ' The resource language follows the same flag that controls the label translation.
        strLanguage = If(_showInSwedish, "sv", "fi")

        ' Scans the 16 bit values from 32768 down to 1. Any bit found set is subtracted from e, so
        ' each smaller quotient checks exactly one bit.
        lngTmp = 32768
        e = lngSpecialist
        If e > 0 Then
            For i = 16 To 1 Step -1
                ' For e below 65536, a quotient of exactly 1 means the current bit is set. For
                ' 65536 or more, every quotient is at least 2, so nothing matches and an empty
                ' string is returned.
                If e \ lngTmp = 1 Then
                    strArea = ""
                    ' Only bits 1 to 64 have a speciality name. A set bit above 64 gives an empty
                    ' string, is subtracted, and the scan goes on.
                    Select Case lngTmp
                        Case 1
                            strArea = UpgradeSupport.LoadResString("eFiSpeciality.OralSurgery", strLanguage)
                        Case 2
                            strArea = UpgradeSupport.LoadResString("eFiSpeciality.Orthodontics", strLanguage)
                        Case 4
                            strArea = UpgradeSupport.LoadResString("eFiSpeciality.ClinicalDental", strLanguage)
                        Case 8
                            strArea = UpgradeSupport.LoadResString("eFiSpeciality.ProstheticsStomatognathicPhysiology", strLanguage)
                        Case 16
                            strArea = UpgradeSupport.LoadResString("eFiSpeciality.CariologyEndodontology", strLanguage)
                        Case 32
                            strArea = UpgradeSupport.LoadResString("eFiSpeciality.Pediatric", strLanguage)
                        Case 64
                            strArea = UpgradeSupport.LoadResString("eFiSpeciality.Parodontologia", strLanguage)
                    End Select
                    ' The highest set bit that has a non-empty name wins, so only one speciality
                    ' is returned. For example, 40 = 32 + 8 returns the Pediatric text, and 130 =
                    ' 128 + 2 skips 128 and returns Orthodontics.
                    If strArea <> "" Then Return strArea

                    e = e - lngTmp
                End If
                ' The halving always lands on exact powers of two, so the quotient test stays
                ' exact for each of the 16 bits.
                lngTmp = lngTmp / 2
            Next i
        End If

        ' Reached when the value is zero or negative, when no set bit maps to a name, or when
        ' every name found is empty.
        Return ""

    End Function



End Class
