Partial Class rptFDoctorCertificate2
    Inherits DataDynamics.ActiveReports.ActiveReport

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptFDoctorCertificate2))
        Me.Detail = New DataDynamics.ActiveReports.Detail()
        Me.txtRemainingWorkCapacity = New DataDynamics.ActiveReports.TextBox()
        Me.txtWorkCapacityAssessment = New DataDynamics.ActiveReports.TextBox()
        Me.lblWorkCapacityAssessment = New DataDynamics.ActiveReports.Label()
        Me.lblCertBReq = New DataDynamics.ActiveReports.Label()
        Me.lblTitle = New DataDynamics.ActiveReports.Label()
        Me.labelCertificatePurpose = New DataDynamics.ActiveReports.Label()
        Me.chkPurposeBenefit = New DataDynamics.ActiveReports.CheckBox()
        Me.chkPurposeOpinion = New DataDynamics.ActiveReports.CheckBox()
        Me.chkPurposeOther = New DataDynamics.ActiveReports.CheckBox()
        Me.txtEmployer = New DataDynamics.ActiveReports.TextBox()
        Me.lblHeader1 = New DataDynamics.ActiveReports.Label()
        Me.lblHeader2 = New DataDynamics.ActiveReports.Label()
        Me.lblPersonId = New DataDynamics.ActiveReports.Label()
        Me.lblPatientInfo = New DataDynamics.ActiveReports.Label()
        Me.lblName = New DataDynamics.ActiveReports.Label()
        Me.lblWorkAssignment = New DataDynamics.ActiveReports.Label()
        Me.lblPhone = New DataDynamics.ActiveReports.Label()
        Me.lblOccupation = New DataDynamics.ActiveReports.Label()
        Me.lblEmployer = New DataDynamics.ActiveReports.Label()
        Me.txtWorkAssignment = New DataDynamics.ActiveReports.TextBox()
        Me.lblDisease = New DataDynamics.ActiveReports.Label()
        Me.lblPrimaryDisease = New DataDynamics.ActiveReports.Label()
        Me.lblICD1 = New DataDynamics.ActiveReports.Label()
        Me.lblOtherDiseases = New DataDynamics.ActiveReports.Label()
        Me.lblICD2 = New DataDynamics.ActiveReports.Label()
        Me.lblICD3 = New DataDynamics.ActiveReports.Label()
        Me.Line2 = New DataDynamics.ActiveReports.Line()
        Me.txtPrimaryDisease = New DataDynamics.ActiveReports.TextBox()
        Me.txtOtherDisease1 = New DataDynamics.ActiveReports.TextBox()
        Me.lblQuestionOf = New DataDynamics.ActiveReports.Label()
        Me.txtOtherDisease2 = New DataDynamics.ActiveReports.TextBox()
        Me.chkTrafficAccident = New DataDynamics.ActiveReports.CheckBox()
        Me.chkDiseaseWork = New DataDynamics.ActiveReports.CheckBox()
        Me.chkDonation = New DataDynamics.ActiveReports.CheckBox()
        Me.txtDiseaseWork = New DataDynamics.ActiveReports.TextBox()
        Me.txtAccidentOther = New DataDynamics.ActiveReports.TextBox()
        Me.Line1 = New DataDynamics.ActiveReports.Line()
        Me.txtPatientName = New DataDynamics.ActiveReports.TextBox()
        Me.lblDonorExamDate = New DataDynamics.ActiveReports.Label()
        Me.txtDonorExamDay = New DataDynamics.ActiveReports.TextBox()
        Me.Label18 = New DataDynamics.ActiveReports.Label()
        Me.txtDonorExamMonth = New DataDynamics.ActiveReports.TextBox()
        Me.txtDonorExamYear = New DataDynamics.ActiveReports.TextBox()
        Me.Label19 = New DataDynamics.ActiveReports.Label()
        Me.lblDonationDate = New DataDynamics.ActiveReports.Label()
        Me.txtDonationDay = New DataDynamics.ActiveReports.TextBox()
        Me.Label21 = New DataDynamics.ActiveReports.Label()
        Me.txtDonationMonth = New DataDynamics.ActiveReports.TextBox()
        Me.txtDonationYear = New DataDynamics.ActiveReports.TextBox()
        Me.Label22 = New DataDynamics.ActiveReports.Label()
        Me.txtDonatedTissue = New DataDynamics.ActiveReports.TextBox()
        Me.lblDisabilityPeriod = New DataDynamics.ActiveReports.Label()
        Me.lblDisabilityOpinion = New DataDynamics.ActiveReports.Label()
        Me.txtDisabilityStartDay = New DataDynamics.ActiveReports.TextBox()
        Me.Label25 = New DataDynamics.ActiveReports.Label()
        Me.txtDisabilityStartMonth = New DataDynamics.ActiveReports.TextBox()
        Me.txtDisabilityStartYear = New DataDynamics.ActiveReports.TextBox()
        Me.Label26 = New DataDynamics.ActiveReports.Label()
        Me.txtDisabilityEndDay = New DataDynamics.ActiveReports.TextBox()
        Me.Label27 = New DataDynamics.ActiveReports.Label()
        Me.txtDisabilityEndMonth = New DataDynamics.ActiveReports.TextBox()
        Me.txtDisabilityEndYear = New DataDynamics.ActiveReports.TextBox()
        Me.Label28 = New DataDynamics.ActiveReports.Label()
        Me.Label29 = New DataDynamics.ActiveReports.Label()
        Me.lblDsiabilityDiagnoseDate = New DataDynamics.ActiveReports.Label()
        Me.TextBox23 = New DataDynamics.ActiveReports.TextBox()
        Me.Label32 = New DataDynamics.ActiveReports.Label()
        Me.chkRehabNotNeeded = New DataDynamics.ActiveReports.CheckBox()
        Me.chkRemittedTo = New DataDynamics.ActiveReports.CheckBox()
        Me.chkRehabilitationSurvey = New DataDynamics.ActiveReports.CheckBox()
        Me.lblRecommendation = New DataDynamics.ActiveReports.Label()
        Me.chkMedicalRehab = New DataDynamics.ActiveReports.CheckBox()
        Me.chkVocationalRehab = New DataDynamics.ActiveReports.CheckBox()
        Me.Line6 = New DataDynamics.ActiveReports.Line()
        Me.lblRehabLegalInfo = New DataDynamics.ActiveReports.Label()
        Me.lblAssementOfCapabilityHeader = New DataDynamics.ActiveReports.Label()
        Me.lblAdditionalInfoHeader = New DataDynamics.ActiveReports.Label()
        Me.Line3 = New DataDynamics.ActiveReports.Line()
        Me.lblSignatureHeader = New DataDynamics.ActiveReports.Label()
        Me.lblSignatureHonesty = New DataDynamics.ActiveReports.Label()
        Me.lblSigantureDate = New DataDynamics.ActiveReports.Label()
        Me.lblSignature = New DataDynamics.ActiveReports.Label()
        Me.lblDocName = New DataDynamics.ActiveReports.Label()
        Me.lblPageNumber = New DataDynamics.ActiveReports.Label()
        Me.lblFPAAdress = New DataDynamics.ActiveReports.Label()
        Me.chkWorkAccident = New DataDynamics.ActiveReports.CheckBox()
        Me.Line4 = New DataDynamics.ActiveReports.Line()
        Me.txtDisabilityDiagnosisDay = New DataDynamics.ActiveReports.TextBox()
        Me.Label44 = New DataDynamics.ActiveReports.Label()
        Me.txtDisabilityDiagnosisMonth = New DataDynamics.ActiveReports.TextBox()
        Me.txtDisabilityDiagnosisYear = New DataDynamics.ActiveReports.TextBox()
        Me.Label45 = New DataDynamics.ActiveReports.Label()
        Me.lblRemainingWorkCapacity = New DataDynamics.ActiveReports.Label()
        Me.lblAssessmentLegalInfo = New DataDynamics.ActiveReports.Label()
        Me.TextBox22 = New DataDynamics.ActiveReports.TextBox()
        Me.chkAdditionalInfoInSeparateDocument = New DataDynamics.ActiveReports.CheckBox()
        Me.lblAdditionalInfoInSeparateDocument = New DataDynamics.ActiveReports.Label()
        Me.Line8 = New DataDynamics.ActiveReports.Line()
        Me.Line5 = New DataDynamics.ActiveReports.Line()
        Me.txtPersonId = New DataDynamics.ActiveReports.TextBox()
        Me.txtOccupation = New DataDynamics.ActiveReports.TextBox()
        Me.txtRemittalLocation = New DataDynamics.ActiveReports.TextBox()
        Me.chkAccidentSpare = New DataDynamics.ActiveReports.CheckBox()
        Me.chkAccidentOther = New DataDynamics.ActiveReports.CheckBox()
        Me.txtPhoneNumber = New DataDynamics.ActiveReports.TextBox()
        Me.txtSignatureDate = New DataDynamics.ActiveReports.TextBox()
        Me.txtSignature = New DataDynamics.ActiveReports.TextBox()
        Me.txtAdditionalInfo = New DataDynamics.ActiveReports.TextBox()
        Me.txtPrimaryDiseaseCode = New DataDynamics.ActiveReports.TextBox()
        Me.txtOtherDisease2Code = New DataDynamics.ActiveReports.TextBox()
        Me.txtOtherDisease1Code = New DataDynamics.ActiveReports.TextBox()
        Me.Line10 = New DataDynamics.ActiveReports.Line()
        Me.Line11 = New DataDynamics.ActiveReports.Line()
        Me.Line12 = New DataDynamics.ActiveReports.Line()
        Me.Line13 = New DataDynamics.ActiveReports.Line()
        Me.Line14 = New DataDynamics.ActiveReports.Line()
        Me.Line15 = New DataDynamics.ActiveReports.Line()
        Me.txtPurposeOther = New DataDynamics.ActiveReports.TextBox()
        Me.Line7 = New DataDynamics.ActiveReports.Line()
        Me.Line9 = New DataDynamics.ActiveReports.Line()
        Me.Picture1 = New DataDynamics.ActiveReports.Picture()
        CType(Me.txtRemainingWorkCapacity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWorkCapacityAssessment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblWorkCapacityAssessment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCertBReq, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.labelCertificatePurpose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPurposeBenefit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPurposeOpinion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPurposeOther, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmployer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeader1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeader2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPersonId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPatientInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblWorkAssignment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblOccupation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEmployer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWorkAssignment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDisease, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPrimaryDisease, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblICD1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblOtherDiseases, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblICD2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblICD3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrimaryDisease, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOtherDisease1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblQuestionOf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOtherDisease2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkTrafficAccident, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDiseaseWork, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDonation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDiseaseWork, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAccidentOther, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPatientName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDonorExamDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDonorExamDay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDonorExamMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDonorExamYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDonationDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDonationDay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDonationMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDonationYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDonatedTissue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDisabilityPeriod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDisabilityOpinion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDisabilityStartDay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDisabilityStartMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDisabilityStartYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDisabilityEndDay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDisabilityEndMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDisabilityEndYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDsiabilityDiagnoseDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkRehabNotNeeded, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkRemittedTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkRehabilitationSurvey, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRecommendation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkMedicalRehab, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkVocationalRehab, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRehabLegalInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAssementOfCapabilityHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAdditionalInfoHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSignatureHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSignatureHonesty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSigantureDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSignature, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDocName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPageNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFPAAdress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkWorkAccident, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDisabilityDiagnosisDay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label44, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDisabilityDiagnosisMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDisabilityDiagnosisYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRemainingWorkCapacity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAssessmentLegalInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAdditionalInfoInSeparateDocument, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAdditionalInfoInSeparateDocument, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPersonId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOccupation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRemittalLocation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAccidentSpare, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAccidentOther, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPhoneNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSignatureDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSignature, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAdditionalInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrimaryDiseaseCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOtherDisease2Code, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOtherDisease1Code, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPurposeOther, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me,System.ComponentModel.ISupportInitialize).BeginInit
        '
        'Detail
        '
        Me.Detail.CanGrow = false
        Me.Detail.ColumnSpacing = 0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtRemainingWorkCapacity, Me.txtWorkCapacityAssessment, Me.lblWorkCapacityAssessment, Me.lblCertBReq, Me.lblTitle, Me.labelCertificatePurpose, Me.chkPurposeBenefit, Me.chkPurposeOpinion, Me.chkPurposeOther, Me.txtEmployer, Me.lblHeader1, Me.lblHeader2, Me.lblPersonId, Me.lblPatientInfo, Me.lblName, Me.lblWorkAssignment, Me.lblPhone, Me.lblOccupation, Me.lblEmployer, Me.txtWorkAssignment, Me.lblDisease, Me.lblPrimaryDisease, Me.lblICD1, Me.lblOtherDiseases, Me.lblICD2, Me.lblICD3, Me.Line2, Me.txtPrimaryDisease, Me.txtOtherDisease1, Me.lblQuestionOf, Me.txtOtherDisease2, Me.chkTrafficAccident, Me.chkDiseaseWork, Me.chkDonation, Me.txtDiseaseWork, Me.txtAccidentOther, Me.Line1, Me.txtPatientName, Me.lblDonorExamDate, Me.txtDonorExamDay, Me.Label18, Me.txtDonorExamMonth, Me.txtDonorExamYear, Me.Label19, Me.lblDonationDate, Me.txtDonationDay, Me.Label21, Me.txtDonationMonth, Me.txtDonationYear, Me.Label22, Me.txtDonatedTissue, Me.lblDisabilityPeriod, Me.lblDisabilityOpinion, Me.txtDisabilityStartDay, Me.Label25, Me.txtDisabilityStartMonth, Me.txtDisabilityStartYear, Me.Label26, Me.txtDisabilityEndDay, Me.Label27, Me.txtDisabilityEndMonth, Me.txtDisabilityEndYear, Me.Label28, Me.Label29, Me.lblDsiabilityDiagnoseDate, Me.TextBox23, Me.Label32, Me.chkRehabNotNeeded, Me.chkRemittedTo, Me.chkRehabilitationSurvey, Me.lblRecommendation, Me.chkMedicalRehab, Me.chkVocationalRehab, Me.Line6, Me.lblRehabLegalInfo, Me.lblAssementOfCapabilityHeader, Me.lblAdditionalInfoHeader, Me.Line3, Me.lblSignatureHeader, Me.lblSignatureHonesty, Me.lblSigantureDate, Me.lblSignature, Me.lblDocName, Me.lblPageNumber, Me.lblFPAAdress, Me.chkWorkAccident, Me.Line4, Me.txtDisabilityDiagnosisDay, Me.Label44, Me.txtDisabilityDiagnosisMonth, Me.txtDisabilityDiagnosisYear, Me.Label45, Me.lblRemainingWorkCapacity, Me.lblAssessmentLegalInfo, Me.TextBox22, Me.chkAdditionalInfoInSeparateDocument, Me.lblAdditionalInfoInSeparateDocument, Me.Line8, Me.Line5, Me.txtPersonId, Me.txtOccupation, Me.txtRemittalLocation, Me.chkAccidentSpare, Me.chkAccidentOther, Me.txtPhoneNumber, Me.txtSignatureDate, Me.txtSignature, Me.txtAdditionalInfo, Me.txtPrimaryDiseaseCode, Me.txtOtherDisease2Code, Me.txtOtherDisease1Code, Me.Line10, Me.Line11, Me.Line12, Me.Line13, Me.Line14, Me.Line15, Me.txtPurposeOther, Me.Line7, Me.Line9, Me.Picture1})
        Me.Detail.Height = 11.704!
        Me.Detail.KeepTogether = true
        Me.Detail.Name = "Detail"
        '
        'txtRemainingWorkCapacity
        '
        Me.txtRemainingWorkCapacity.CanGrow = false
        Me.txtRemainingWorkCapacity.Height = 0.8250005!
        Me.txtRemainingWorkCapacity.Left = 1.167!
        Me.txtRemainingWorkCapacity.LineSpacing = 9!
        Me.txtRemainingWorkCapacity.Name = "txtRemainingWorkCapacity"
        Me.txtRemainingWorkCapacity.Text = Nothing
        Me.txtRemainingWorkCapacity.Top = 7.574!
        Me.txtRemainingWorkCapacity.Width = 6.291!
        '
        'txtWorkCapacityAssessment
        '
        Me.txtWorkCapacityAssessment.CanGrow = false
        Me.txtWorkCapacityAssessment.Height = 0.8250007!
        Me.txtWorkCapacityAssessment.Left = 1.167!
        Me.txtWorkCapacityAssessment.LineSpacing = 9!
        Me.txtWorkCapacityAssessment.Name = "txtWorkCapacityAssessment"
        Me.txtWorkCapacityAssessment.Text = Nothing
        Me.txtWorkCapacityAssessment.Top = 8.562!
        Me.txtWorkCapacityAssessment.Width = 6.291001!
        '
        'lblWorkCapacityAssessment
        '
        Me.lblWorkCapacityAssessment.Height = 0.1579999!
        Me.lblWorkCapacityAssessment.HyperLink = Nothing
        Me.lblWorkCapacityAssessment.Left = 1.167!
        Me.lblWorkCapacityAssessment.Name = "lblWorkCapacityAssessment"
        Me.lblWorkCapacityAssessment.Style = "font-family: Calibri; font-size: 8.25pt; ddo-char-set: 1"
        Me.lblWorkCapacityAssessment.Text = "Utredning om möjligheterna att fortsätta arbeta"
        Me.lblWorkCapacityAssessment.Top = 8.299001!
        Me.lblWorkCapacityAssessment.Width = 4.577001!
        '
        'lblCertBReq
        '
        Me.lblCertBReq.Height = 0.1579999!
        Me.lblCertBReq.HyperLink = Nothing
        Me.lblCertBReq.Left = 1.167!
        Me.lblCertBReq.Name = "lblCertBReq"
        Me.lblCertBReq.Style = "font-family: Calibri; font-size: 8.25pt; ddo-char-set: 1"
        Me.lblCertBReq.Text = "Läkarutlåtande B behövs senast när antalet dagar med sjukdagpenning överstiger 60"& _ 
            "."
        Me.lblCertBReq.Top = 6.082!
        Me.lblCertBReq.Width = 4.795001!
        '
        'lblTitle
        '
        Me.lblTitle.Height = 0.1965278!
        Me.lblTitle.HyperLink = Nothing
        Me.lblTitle.Left = 3.644!
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Style = "font-weight: bold; ddo-char-set: 0"
        Me.lblTitle.Text = "LÄKARINTYG A"
        Me.lblTitle.Top = 0.14!
        Me.lblTitle.Width = 1.614583!
        '
        'labelCertificatePurpose
        '
        Me.labelCertificatePurpose.Height = 0.2!
        Me.labelCertificatePurpose.HyperLink = Nothing
        Me.labelCertificatePurpose.Left = 3.644!
        Me.labelCertificatePurpose.Name = "labelCertificatePurpose"
        Me.labelCertificatePurpose.Style = "font-family: Calibri; font-size: 8.25pt; ddo-char-set: 1"
        Me.labelCertificatePurpose.Text = "Intygets ändamål"
        Me.labelCertificatePurpose.Top = 0.337!
        Me.labelCertificatePurpose.Width = 1.615!
        '
        'chkPurposeBenefit
        '
        Me.chkPurposeBenefit.Height = 0.2!
        Me.chkPurposeBenefit.Left = 3.644!
        Me.chkPurposeBenefit.Name = "chkPurposeBenefit"
        Me.chkPurposeBenefit.Style = "font-family: Calibri; font-size: 8.25pt"
        Me.chkPurposeBenefit.Text = "Sjukdagpenning"
        Me.chkPurposeBenefit.Top = 0.537!
        Me.chkPurposeBenefit.Width = 1.615!
        '
        'chkPurposeOpinion
        '
        Me.chkPurposeOpinion.Height = 0.2!
        Me.chkPurposeOpinion.Left = 3.644!
        Me.chkPurposeOpinion.Name = "chkPurposeOpinion"
        Me.chkPurposeOpinion.Style = "font-family: Calibri; font-size: 8.25pt"
        Me.chkPurposeOpinion.Text = "Utlåtande av företagshälsovården om möjligheterna att fortsätta arbeta"
        Me.chkPurposeOpinion.Top = 0.657!
        Me.chkPurposeOpinion.Width = 3.806001!
        '
        'chkPurposeOther
        '
        Me.chkPurposeOther.Height = 0.2!
        Me.chkPurposeOther.Left = 3.644!
        Me.chkPurposeOther.Name = "chkPurposeOther"
        Me.chkPurposeOther.Style = "font-family: Calibri; font-size: 8.25pt"
        Me.chkPurposeOther.Text = "Annat, vad?"
        Me.chkPurposeOther.Top = 0.7870001!
        Me.chkPurposeOther.Width = 1!
        '
        'txtEmployer
        '
        Me.txtEmployer.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtEmployer.Height = 0.2!
        Me.txtEmployer.Left = 1.167!
        Me.txtEmployer.MultiLine = false
        Me.txtEmployer.Name = "txtEmployer"
        Me.txtEmployer.Style = "font-size: 8.25pt; vertical-align: bottom; ddo-char-set: 0"
        Me.txtEmployer.Text = Nothing
        Me.txtEmployer.Top = 2.836!
        Me.txtEmployer.Width = 6.283!
        '
        'lblHeader1
        '
        Me.lblHeader1.Height = 0.3040001!
        Me.lblHeader1.HyperLink = Nothing
        Me.lblHeader1.Left = 0.0000002384186!
        Me.lblHeader1.Name = "lblHeader1"
        Me.lblHeader1.Style = "font-family: Calibri; font-size: 8.25pt; ddo-char-set: 0"
        Me.lblHeader1.Text = "Med läkarintyg A påvisas arbetsoförmåga som orsakas av kortare tids sjukdom. Vid "& _ 
            "ansökan om partiell sjuk-"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"dagpenn"& _ 
            "ing används Läkarutlåtande B."
        Me.lblHeader1.Top = 1.215!
        Me.lblHeader1.Width = 5.577!
        '
        'lblHeader2
        '
        Me.lblHeader2.Height = 0.4915001!
        Me.lblHeader2.HyperLink = Nothing
        Me.lblHeader2.Left = 0.0000002384186!
        Me.lblHeader2.Name = "lblHeader2"
        Me.lblHeader2.Style = "font-family: Calibri; font-size: 8.25pt; ddo-char-set: 0"
        Me.lblHeader2.Text = resources.GetString("lblHeader2.Text")
        Me.lblHeader2.Top = 1.519!
        Me.lblHeader2.Width = 5.577!
        '
        'lblPersonId
        '
        Me.lblPersonId.Height = 0.2!
        Me.lblPersonId.HyperLink = Nothing
        Me.lblPersonId.Left = 5.608!
        Me.lblPersonId.Name = "lblPersonId"
        Me.lblPersonId.Style = "font-family: Calibri; font-size: 8.25pt"
        Me.lblPersonId.Text = "Personbeteckning"
        Me.lblPersonId.Top = 1.215!
        Me.lblPersonId.Width = 1!
        '
        'lblPatientInfo
        '
        Me.lblPatientInfo.Height = 0.4919998!
        Me.lblPatientInfo.HyperLink = Nothing
        Me.lblPatientInfo.Left = 0.0000002384186!
        Me.lblPatientInfo.Name = "lblPatientInfo"
        Me.lblPatientInfo.Style = "font-family: Calibri; font-size: 8.25pt"
        Me.lblPatientInfo.Text = "1"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"PERSON-"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"UPPGI"& _ 
            "FTER"
        Me.lblPatientInfo.Top = 2.01!
        Me.lblPatientInfo.Width = 1.167!
        '
        'lblName
        '
        Me.lblName.Height = 0.1579999!
        Me.lblName.HyperLink = Nothing
        Me.lblName.Left = 1.167!
        Me.lblName.Name = "lblName"
        Me.lblName.Style = "font-family: Calibri; font-size: 8.25pt; ddo-char-set: 1"
        Me.lblName.Text = "Efternamn och alla förnamn"
        Me.lblName.Top = 2.01!
        Me.lblName.Width = 1.666!
        '
        'lblWorkAssignment
        '
        Me.lblWorkAssignment.Height = 0.1579999!
        Me.lblWorkAssignment.HyperLink = Nothing
        Me.lblWorkAssignment.Left = 1.167!
        Me.lblWorkAssignment.Name = "lblWorkAssignment"
        Me.lblWorkAssignment.Style = "font-family: Calibri; font-size: 8.25pt; ddo-char-set: 1"
        Me.lblWorkAssignment.Text = "Nuvarande arbetsuppgift"
        Me.lblWorkAssignment.Top = 2.351!
        Me.lblWorkAssignment.Width = 1.833!
        '
        'lblPhone
        '
        Me.lblPhone.Height = 0.1579999!
        Me.lblPhone.HyperLink = Nothing
        Me.lblPhone.Left = 5.6!
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Style = "font-family: Calibri; font-size: 8.25pt; ddo-char-set: 1"
        Me.lblPhone.Text = "Telefonnummer"
        Me.lblPhone.Top = 2.01!
        Me.lblPhone.Width = 1.842!
        '
        'lblOccupation
        '
        Me.lblOccupation.Height = 0.1579999!
        Me.lblOccupation.HyperLink = Nothing
        Me.lblOccupation.Left = 4.711!
        Me.lblOccupation.Name = "lblOccupation"
        Me.lblOccupation.Style = "font-family: Calibri; font-size: 8.25pt; ddo-char-set: 1"
        Me.lblOccupation.Text = "Yrke"
        Me.lblOccupation.Top = 2.351!
        Me.lblOccupation.Width = 2.739!
        '
        'lblEmployer
        '
        Me.lblEmployer.Height = 0.1579999!
        Me.lblEmployer.HyperLink = Nothing
        Me.lblEmployer.Left = 1.167!
        Me.lblEmployer.Name = "lblEmployer"
        Me.lblEmployer.Style = "font-family: Calibri; font-size: 8.25pt; ddo-char-set: 1"
        Me.lblEmployer.Text = "Arbetsgivare (huvudsyssla)"
        Me.lblEmployer.Top = 2.678!
        Me.lblEmployer.Width = 1.666!
        '
        'txtWorkAssignment
        '
        Me.txtWorkAssignment.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtWorkAssignment.Height = 0.2!
        Me.txtWorkAssignment.Left = 1.167!
        Me.txtWorkAssignment.MultiLine = false
        Me.txtWorkAssignment.Name = "txtWorkAssignment"
        Me.txtWorkAssignment.Style = "vertical-align: bottom"
        Me.txtWorkAssignment.Text = Nothing
        Me.txtWorkAssignment.Top = 2.479!
        Me.txtWorkAssignment.Width = 3.544!
        '
        'lblDisease
        '
        Me.lblDisease.Height = 0.4919998!
        Me.lblDisease.HyperLink = Nothing
        Me.lblDisease.Left = 0.0000002384186!
        Me.lblDisease.Name = "lblDisease"
        Me.lblDisease.Style = "font-family: Calibri; font-size: 8.25pt"
        Me.lblDisease.Text = "2"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"SJUKDOMAR"
        Me.lblDisease.Top = 3.04!
        Me.lblDisease.Width = 1.167!
        '
        'lblPrimaryDisease
        '
        Me.lblPrimaryDisease.Height = 0.1579999!
        Me.lblPrimaryDisease.HyperLink = Nothing
        Me.lblPrimaryDisease.Left = 1.167!
        Me.lblPrimaryDisease.Name = "lblPrimaryDisease"
        Me.lblPrimaryDisease.Style = "font-family: Calibri; font-size: 8.25pt; ddo-char-set: 1"
        Me.lblPrimaryDisease.Text = "Sjukdom, skada eller organdonation som nedsätter arbetsförmågan mest"
        Me.lblPrimaryDisease.Top = 3.046!
        Me.lblPrimaryDisease.Width = 4.441!
        '
        'lblICD1
        '
        Me.lblICD1.Height = 0.1579999!
        Me.lblICD1.HyperLink = Nothing
        Me.lblICD1.Left = 5.6!
        Me.lblICD1.Name = "lblICD1"
        Me.lblICD1.Style = "font-family: Calibri; font-size: 8.25pt; ddo-char-set: 1"
        Me.lblICD1.Text = "ICD-10-kod"
        Me.lblICD1.Top = 3.04!
        Me.lblICD1.Width = 1.842!
        '
        'lblOtherDiseases
        '
        Me.lblOtherDiseases.Height = 0.1579999!
        Me.lblOtherDiseases.HyperLink = Nothing
        Me.lblOtherDiseases.Left = 1.167!
        Me.lblOtherDiseases.Name = "lblOtherDiseases"
        Me.lblOtherDiseases.Style = "font-family: Calibri; font-size: 8.25pt; ddo-char-set: 1"
        Me.lblOtherDiseases.Text = "Andra sjukdomar som nedsätter arbetsförmågan"
        Me.lblOtherDiseases.Top = 3.398!
        Me.lblOtherDiseases.Width = 4.441!
        '
        'lblICD2
        '
        Me.lblICD2.Height = 0.1579999!
        Me.lblICD2.HyperLink = Nothing
        Me.lblICD2.Left = 5.6!
        Me.lblICD2.Name = "lblICD2"
        Me.lblICD2.Style = "font-family: Calibri; font-size: 8.25pt; ddo-char-set: 1"
        Me.lblICD2.Text = "ICD-10-kod"
        Me.lblICD2.Top = 3.398!
        Me.lblICD2.Width = 1.85!
        '
        'lblICD3
        '
        Me.lblICD3.Height = 0.1579999!
        Me.lblICD3.HyperLink = Nothing
        Me.lblICD3.Left = 5.6!
        Me.lblICD3.Name = "lblICD3"
        Me.lblICD3.Style = "font-family: Calibri; font-size: 8.25pt; ddo-char-set: 1"
        Me.lblICD3.Text = "ICD-10-kod"
        Me.lblICD3.Top = 3.756!
        Me.lblICD3.Width = 1.85!
        '
        'Line2
        '
        Me.Line2.Height = 0!
        Me.Line2.Left = 0.0000002384186!
        Me.Line2.LineWeight = 3!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 3.04!
        Me.Line2.Width = 7.449999!
        Me.Line2.X1 = 0.0000002384186!
        Me.Line2.X2 = 7.45!
        Me.Line2.Y1 = 3.04!
        Me.Line2.Y2 = 3.04!
        '
        'txtPrimaryDisease
        '
        Me.txtPrimaryDisease.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtPrimaryDisease.Height = 0.2!
        Me.txtPrimaryDisease.Left = 1.167!
        Me.txtPrimaryDisease.MultiLine = false
        Me.txtPrimaryDisease.Name = "txtPrimaryDisease"
        Me.txtPrimaryDisease.Style = "vertical-align: bottom"
        Me.txtPrimaryDisease.Text = Nothing
        Me.txtPrimaryDisease.Top = 3.198!
        Me.txtPrimaryDisease.Width = 4.441!
        '
        'txtOtherDisease1
        '
        Me.txtOtherDisease1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtOtherDisease1.Height = 0.2!
        Me.txtOtherDisease1.Left = 1.167!
        Me.txtOtherDisease1.MultiLine = false
        Me.txtOtherDisease1.Name = "txtOtherDisease1"
        Me.txtOtherDisease1.Style = "vertical-align: bottom"
        Me.txtOtherDisease1.Text = Nothing
        Me.txtOtherDisease1.Top = 3.556!
        Me.txtOtherDisease1.Width = 4.441!
        '
        'lblQuestionOf
        '
        Me.lblQuestionOf.Height = 0.1579999!
        Me.lblQuestionOf.HyperLink = Nothing
        Me.lblQuestionOf.Left = 1.167!
        Me.lblQuestionOf.Name = "lblQuestionOf"
        Me.lblQuestionOf.Style = "font-family: Calibri; font-size: 8.25pt; ddo-char-set: 1"
        Me.lblQuestionOf.Text = "Det är fråga om"
        Me.lblQuestionOf.Top = 4.114!
        Me.lblQuestionOf.Width = 4.014001!
        '
        'txtOtherDisease2
        '
        Me.txtOtherDisease2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtOtherDisease2.Height = 0.2!
        Me.txtOtherDisease2.Left = 1.167!
        Me.txtOtherDisease2.MultiLine = false
        Me.txtOtherDisease2.Name = "txtOtherDisease2"
        Me.txtOtherDisease2.Style = "vertical-align: bottom"
        Me.txtOtherDisease2.Text = Nothing
        Me.txtOtherDisease2.Top = 3.914001!
        Me.txtOtherDisease2.Width = 4.441!
        '
        'chkTrafficAccident
        '
        Me.chkTrafficAccident.Height = 0.2!
        Me.chkTrafficAccident.Left = 1.167!
        Me.chkTrafficAccident.Name = "chkTrafficAccident"
        Me.chkTrafficAccident.Style = "font-family: Calibri; font-size: 8.25pt"
        Me.chkTrafficAccident.Text = "skada till följd av trafikolycka"
        Me.chkTrafficAccident.Top = 4.447001!
        Me.chkTrafficAccident.Width = 2.417!
        '
        'chkDiseaseWork
        '
        Me.chkDiseaseWork.Height = 0.2!
        Me.chkDiseaseWork.Left = 1.167!
        Me.chkDiseaseWork.Name = "chkDiseaseWork"
        Me.chkDiseaseWork.Style = "font-family: Calibri; font-size: 8.25pt"
        Me.chkDiseaseWork.Text = "yrkessjukdom eller misstanke om yrkessjukdom"
        Me.chkDiseaseWork.Top = 4.802!
        Me.chkDiseaseWork.Width = 2.628!
        '
        'chkDonation
        '
        Me.chkDonation.Height = 0.2!
        Me.chkDonation.Left = 1.167!
        Me.chkDonation.Name = "chkDonation"
        Me.chkDonation.Style = "font-family: Calibri; font-size: 8.25pt"
        Me.chkDonation.Text = "donation av organ eller vävnad, vilken?"
        Me.chkDonation.Top = 5.026!
        Me.chkDonation.Width = 2.232!
        '
        'txtDiseaseWork
        '
        Me.txtDiseaseWork.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtDiseaseWork.Height = 0.2!
        Me.txtDiseaseWork.Left = 4.614!
        Me.txtDiseaseWork.MultiLine = false
        Me.txtDiseaseWork.Name = "txtDiseaseWork"
        Me.txtDiseaseWork.Style = "vertical-align: bottom"
        Me.txtDiseaseWork.Text = Nothing
        Me.txtDiseaseWork.Top = 4.802!
        Me.txtDiseaseWork.Width = 2.835999!
        '
        'txtAccidentOther
        '
        Me.txtAccidentOther.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtAccidentOther.Height = 0.2!
        Me.txtAccidentOther.Left = 5.92!
        Me.txtAccidentOther.MultiLine = false
        Me.txtAccidentOther.Name = "txtAccidentOther"
        Me.txtAccidentOther.Style = "vertical-align: bottom"
        Me.txtAccidentOther.Text = Nothing
        Me.txtAccidentOther.Top = 4.447001!
        Me.txtAccidentOther.Width = 1.53!
        '
        'Line1
        '
        Me.Line1.Height = 0!
        Me.Line1.Left = 0.0000002384186!
        Me.Line1.LineWeight = 3!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 2.01!
        Me.Line1.Width = 7.449999!
        Me.Line1.X1 = 0.0000002384186!
        Me.Line1.X2 = 7.45!
        Me.Line1.Y1 = 2.01!
        Me.Line1.Y2 = 2.01!
        '
        'txtPatientName
        '
        Me.txtPatientName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtPatientName.Height = 0.2!
        Me.txtPatientName.Left = 1.167!
        Me.txtPatientName.MultiLine = false
        Me.txtPatientName.Name = "txtPatientName"
        Me.txtPatientName.Style = "vertical-align: bottom"
        Me.txtPatientName.Text = Nothing
        Me.txtPatientName.Top = 2.155!
        Me.txtPatientName.Width = 4.433!
        '
        'lblDonorExamDate
        '
        Me.lblDonorExamDate.Height = 0.3240005!
        Me.lblDonorExamDate.HyperLink = Nothing
        Me.lblDonorExamDate.Left = 1.317!
        Me.lblDonorExamDate.Name = "lblDonorExamDate"
        Me.lblDonorExamDate.Style = "font-family: Calibri; font-size: 8.25pt"
        Me.lblDonorExamDate.Text = "Tidpunkt för"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"undersökning av donatorn"
        Me.lblDonorExamDate.Top = 5.266!
        Me.lblDonorExamDate.Width = 1.374!
        '
        'txtDonorExamDay
        '
        Me.txtDonorExamDay.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtDonorExamDay.Height = 0.2!
        Me.txtDonorExamDay.Left = 2.691!
        Me.txtDonorExamDay.Name = "txtDonorExamDay"
        Me.txtDonorExamDay.Style = "text-align: center"
        Me.txtDonorExamDay.Text = Nothing
        Me.txtDonorExamDay.Top = 5.338!
        Me.txtDonorExamDay.Width = 0.3!
        '
        'Label18
        '
        Me.Label18.Height = 0.2!
        Me.Label18.HyperLink = Nothing
        Me.Label18.Left = 2.991!
        Me.Label18.Name = "Label18"
        Me.Label18.Style = ""
        Me.Label18.Text = "."
        Me.Label18.Top = 5.338!
        Me.Label18.Width = 0.08400011!
        '
        'txtDonorExamMonth
        '
        Me.txtDonorExamMonth.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtDonorExamMonth.Height = 0.2!
        Me.txtDonorExamMonth.Left = 3.075!
        Me.txtDonorExamMonth.Name = "txtDonorExamMonth"
        Me.txtDonorExamMonth.Style = "text-align: center"
        Me.txtDonorExamMonth.Text = Nothing
        Me.txtDonorExamMonth.Top = 5.338!
        Me.txtDonorExamMonth.Width = 0.3!
        '
        'txtDonorExamYear
        '
        Me.txtDonorExamYear.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtDonorExamYear.Height = 0.2!
        Me.txtDonorExamYear.Left = 3.462!
        Me.txtDonorExamYear.Name = "txtDonorExamYear"
        Me.txtDonorExamYear.Style = "text-align: center"
        Me.txtDonorExamYear.Text = Nothing
        Me.txtDonorExamYear.Top = 5.338!
        Me.txtDonorExamYear.Width = 0.6!
        '
        'Label19
        '
        Me.Label19.Height = 0.2!
        Me.Label19.HyperLink = Nothing
        Me.Label19.Left = 3.382!
        Me.Label19.Name = "Label19"
        Me.Label19.Style = ""
        Me.Label19.Text = "."
        Me.Label19.Top = 5.338!
        Me.Label19.Width = 0.0800004!
        '
        'lblDonationDate
        '
        Me.lblDonationDate.Height = 0.3240005!
        Me.lblDonationDate.HyperLink = Nothing
        Me.lblDonationDate.Left = 4.474!
        Me.lblDonationDate.Name = "lblDonationDate"
        Me.lblDonationDate.Style = "font-family: Calibri; font-size: 8.25pt"
        Me.lblDonationDate.Text = "Tidpunkt för "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"donationsåtgärderna"
        Me.lblDonationDate.Top = 5.266!
        Me.lblDonationDate.Width = 1.134!
        '
        'txtDonationDay
        '
        Me.txtDonationDay.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtDonationDay.Height = 0.2!
        Me.txtDonationDay.Left = 5.608002!
        Me.txtDonationDay.Name = "txtDonationDay"
        Me.txtDonationDay.Style = "text-align: center"
        Me.txtDonationDay.Text = Nothing
        Me.txtDonationDay.Top = 5.338!
        Me.txtDonationDay.Width = 0.3!
        '
        'Label21
        '
        Me.Label21.Height = 0.2!
        Me.Label21.HyperLink = Nothing
        Me.Label21.Left = 5.908001!
        Me.Label21.Name = "Label21"
        Me.Label21.Style = ""
        Me.Label21.Text = "."
        Me.Label21.Top = 5.338!
        Me.Label21.Width = 0.08400014!
        '
        'txtDonationMonth
        '
        Me.txtDonationMonth.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtDonationMonth.Height = 0.2!
        Me.txtDonationMonth.Left = 5.992002!
        Me.txtDonationMonth.Name = "txtDonationMonth"
        Me.txtDonationMonth.Style = "text-align: center"
        Me.txtDonationMonth.Text = Nothing
        Me.txtDonationMonth.Top = 5.338!
        Me.txtDonationMonth.Width = 0.3!
        '
        'txtDonationYear
        '
        Me.txtDonationYear.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtDonationYear.Height = 0.2!
        Me.txtDonationYear.Left = 6.372002!
        Me.txtDonationYear.Name = "txtDonationYear"
        Me.txtDonationYear.Style = "text-align: center"
        Me.txtDonationYear.Text = Nothing
        Me.txtDonationYear.Top = 5.338!
        Me.txtDonationYear.Width = 0.6!
        '
        'Label22
        '
        Me.Label22.Height = 0.2!
        Me.Label22.HyperLink = Nothing
        Me.Label22.Left = 6.292001!
        Me.Label22.Name = "Label22"
        Me.Label22.Style = ""
        Me.Label22.Text = "."
        Me.Label22.Top = 5.338!
        Me.Label22.Width = 0.08000042!
        '
        'txtDonatedTissue
        '
        Me.txtDonatedTissue.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtDonatedTissue.Height = 0.2!
        Me.txtDonatedTissue.Left = 3.399!
        Me.txtDonatedTissue.MultiLine = false
        Me.txtDonatedTissue.Name = "txtDonatedTissue"
        Me.txtDonatedTissue.Style = "vertical-align: bottom"
        Me.txtDonatedTissue.Text = Nothing
        Me.txtDonatedTissue.Top = 5.026!
        Me.txtDonatedTissue.Width = 4.051!
        '
        'lblDisabilityPeriod
        '
        Me.lblDisabilityPeriod.Height = 0.607!
        Me.lblDisabilityPeriod.HyperLink = Nothing
        Me.lblDisabilityPeriod.Left = 0.0000002384186!
        Me.lblDisabilityPeriod.Name = "lblDisabilityPeriod"
        Me.lblDisabilityPeriod.Style = "font-family: Calibri; font-size: 8.25pt"
        Me.lblDisabilityPeriod.Text = "3"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"TIDEN FÖR"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"ARBETS-"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"OFÖRMÅGA"
        Me.lblDisabilityPeriod.Top = 5.59!
        Me.lblDisabilityPeriod.Width = 1.167!
        '
        'lblDisabilityOpinion
        '
        Me.lblDisabilityOpinion.Height = 0.1579999!
        Me.lblDisabilityOpinion.HyperLink = Nothing
        Me.lblDisabilityOpinion.Left = 1.167!
        Me.lblDisabilityOpinion.Name = "lblDisabilityOpinion"
        Me.lblDisabilityOpinion.Style = "font-family: Calibri; font-size: 8.25pt; ddo-char-set: 1"
        Me.lblDisabilityOpinion.Text = "Jag anser den undersökte vara arbetsoförmögen"
        Me.lblDisabilityOpinion.Top = 5.59!
        Me.lblDisabilityOpinion.Width = 2.989!
        '
        'txtDisabilityStartDay
        '
        Me.txtDisabilityStartDay.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtDisabilityStartDay.Height = 0.2!
        Me.txtDisabilityStartDay.Left = 1.167!
        Me.txtDisabilityStartDay.Name = "txtDisabilityStartDay"
        Me.txtDisabilityStartDay.Style = "text-align: center"
        Me.txtDisabilityStartDay.Text = Nothing
        Me.txtDisabilityStartDay.Top = 5.863!
        Me.txtDisabilityStartDay.Width = 0.3!
        '
        'Label25
        '
        Me.Label25.Height = 0.2!
        Me.Label25.HyperLink = Nothing
        Me.Label25.Left = 1.467!
        Me.Label25.Name = "Label25"
        Me.Label25.Style = ""
        Me.Label25.Text = "."
        Me.Label25.Top = 5.863!
        Me.Label25.Width = 0.08400014!
        '
        'txtDisabilityStartMonth
        '
        Me.txtDisabilityStartMonth.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtDisabilityStartMonth.Height = 0.2!
        Me.txtDisabilityStartMonth.Left = 1.551!
        Me.txtDisabilityStartMonth.Name = "txtDisabilityStartMonth"
        Me.txtDisabilityStartMonth.Style = "text-align: center"
        Me.txtDisabilityStartMonth.Text = Nothing
        Me.txtDisabilityStartMonth.Top = 5.863!
        Me.txtDisabilityStartMonth.Width = 0.3!
        '
        'txtDisabilityStartYear
        '
        Me.txtDisabilityStartYear.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtDisabilityStartYear.Height = 0.2!
        Me.txtDisabilityStartYear.Left = 1.931!
        Me.txtDisabilityStartYear.Name = "txtDisabilityStartYear"
        Me.txtDisabilityStartYear.Style = "text-align: center"
        Me.txtDisabilityStartYear.Text = Nothing
        Me.txtDisabilityStartYear.Top = 5.863!
        Me.txtDisabilityStartYear.Width = 0.6!
        '
        'Label26
        '
        Me.Label26.Height = 0.2!
        Me.Label26.HyperLink = Nothing
        Me.Label26.Left = 1.851!
        Me.Label26.Name = "Label26"
        Me.Label26.Style = ""
        Me.Label26.Text = "."
        Me.Label26.Top = 5.863!
        Me.Label26.Width = 0.08000042!
        '
        'txtDisabilityEndDay
        '
        Me.txtDisabilityEndDay.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtDisabilityEndDay.Height = 0.2!
        Me.txtDisabilityEndDay.Left = 2.581001!
        Me.txtDisabilityEndDay.Name = "txtDisabilityEndDay"
        Me.txtDisabilityEndDay.Style = "text-align: center"
        Me.txtDisabilityEndDay.Text = Nothing
        Me.txtDisabilityEndDay.Top = 5.863!
        Me.txtDisabilityEndDay.Width = 0.3!
        '
        'Label27
        '
        Me.Label27.Height = 0.2!
        Me.Label27.HyperLink = Nothing
        Me.Label27.Left = 2.881!
        Me.Label27.Name = "Label27"
        Me.Label27.Style = ""
        Me.Label27.Text = "."
        Me.Label27.Top = 5.863!
        Me.Label27.Width = 0.08400014!
        '
        'txtDisabilityEndMonth
        '
        Me.txtDisabilityEndMonth.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtDisabilityEndMonth.Height = 0.2!
        Me.txtDisabilityEndMonth.Left = 2.965!
        Me.txtDisabilityEndMonth.Name = "txtDisabilityEndMonth"
        Me.txtDisabilityEndMonth.Style = "text-align: center"
        Me.txtDisabilityEndMonth.Text = Nothing
        Me.txtDisabilityEndMonth.Top = 5.863!
        Me.txtDisabilityEndMonth.Width = 0.3!
        '
        'txtDisabilityEndYear
        '
        Me.txtDisabilityEndYear.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtDisabilityEndYear.Height = 0.2!
        Me.txtDisabilityEndYear.Left = 3.345001!
        Me.txtDisabilityEndYear.Name = "txtDisabilityEndYear"
        Me.txtDisabilityEndYear.Style = "text-align: center"
        Me.txtDisabilityEndYear.Text = Nothing
        Me.txtDisabilityEndYear.Top = 5.863!
        Me.txtDisabilityEndYear.Width = 0.6!
        '
        'Label28
        '
        Me.Label28.Height = 0.2!
        Me.Label28.HyperLink = Nothing
        Me.Label28.Left = 3.265!
        Me.Label28.Name = "Label28"
        Me.Label28.Style = ""
        Me.Label28.Text = "."
        Me.Label28.Top = 5.863!
        Me.Label28.Width = 0.08000042!
        '
        'Label29
        '
        Me.Label29.Height = 0.2!
        Me.Label29.HyperLink = Nothing
        Me.Label29.Left = 2.531!
        Me.Label29.Name = "Label29"
        Me.Label29.Style = "font-family: Calibri; font-size: 9.25pt; vertical-align: middle"
        Me.Label29.Text = "-"
        Me.Label29.Top = 5.863!
        Me.Label29.Width = 0.05!
        '
        'lblDsiabilityDiagnoseDate
        '
        Me.lblDsiabilityDiagnoseDate.Height = 0.2929997!
        Me.lblDsiabilityDiagnoseDate.HyperLink = Nothing
        Me.lblDsiabilityDiagnoseDate.Left = 4.258!
        Me.lblDsiabilityDiagnoseDate.Name = "lblDsiabilityDiagnoseDate"
        Me.lblDsiabilityDiagnoseDate.Style = "font-family: Calibri; font-size: 8.25pt; ddo-char-set: 1"
        Me.lblDsiabilityDiagnoseDate.Text = "Datum då läkaren konstaterade arbetsoförmågan, om det inte"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"är detsamma som datum f"& _ 
            "ör underskriften."
        Me.lblDsiabilityDiagnoseDate.Top = 5.59!
        Me.lblDsiabilityDiagnoseDate.Width = 3.192!
        '
        'TextBox23
        '
        Me.TextBox23.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.TextBox23.Height = 0.2!
        Me.TextBox23.Left = 1.167!
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Style = "font-weight: normal"
        Me.TextBox23.Text = Nothing
        Me.TextBox23.Top = 5.883!
        Me.TextBox23.Width = 6.283001!
        '
        'Label32
        '
        Me.Label32.Height = 0.607!
        Me.Label32.HyperLink = Nothing
        Me.Label32.Left = 0.0000002384186!
        Me.Label32.Name = "Label32"
        Me.Label32.Style = "font-family: Calibri; font-size: 8.25pt"
        Me.Label32.Text = "4"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"REHABILITE-"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"RINGSBEHOV"
        Me.Label32.Top = 6.26!
        Me.Label32.Width = 1.167!
        '
        'chkRehabNotNeeded
        '
        Me.chkRehabNotNeeded.Height = 0.2!
        Me.chkRehabNotNeeded.Left = 1.167!
        Me.chkRehabNotNeeded.Name = "chkRehabNotNeeded"
        Me.chkRehabNotNeeded.Style = "font-family: Calibri; font-size: 8.25pt"
        Me.chkRehabNotNeeded.Text = "Behövs inte"
        Me.chkRehabNotNeeded.Top = 6.22!
        Me.chkRehabNotNeeded.Width = 1.952!
        '
        'chkRemittedTo
        '
        Me.chkRemittedTo.Height = 0.2!
        Me.chkRemittedTo.Left = 3.71!
        Me.chkRemittedTo.Name = "chkRemittedTo"
        Me.chkRemittedTo.Style = "font-family: Calibri; font-size: 8.25pt"
        Me.chkRemittedTo.Text = "Hänvisad till rehabilitering eller behovsutredning, vart?"
        Me.chkRemittedTo.Top = 6.22!
        Me.chkRemittedTo.Width = 3.74!
        '
        'chkRehabilitationSurvey
        '
        Me.chkRehabilitationSurvey.Height = 0.2!
        Me.chkRehabilitationSurvey.Left = 1.167!
        Me.chkRehabilitationSurvey.Name = "chkRehabilitationSurvey"
        Me.chkRehabilitationSurvey.Style = "font-family: Calibri; font-size: 8.25pt"
        Me.chkRehabilitationSurvey.Text = "utredning av rehabiliteringsbehov"
        Me.chkRehabilitationSurvey.Top = 6.78!
        Me.chkRehabilitationSurvey.Width = 1.952!
        '
        'lblRecommendation
        '
        Me.lblRecommendation.Height = 0.1579999!
        Me.lblRecommendation.HyperLink = Nothing
        Me.lblRecommendation.Left = 1.167!
        Me.lblRecommendation.Name = "lblRecommendation"
        Me.lblRecommendation.Style = "font-family: Calibri; font-size: 8.25pt; ddo-char-set: 1"
        Me.lblRecommendation.Text = "Förordas"
        Me.lblRecommendation.Top = 6.62!
        Me.lblRecommendation.Width = 4.577001!
        '
        'chkMedicalRehab
        '
        Me.chkMedicalRehab.Height = 0.2!
        Me.chkMedicalRehab.Left = 3.119!
        Me.chkMedicalRehab.Name = "chkMedicalRehab"
        Me.chkMedicalRehab.Style = "font-family: Calibri; font-size: 8.25pt"
        Me.chkMedicalRehab.Text = "medicinsk rehabilitering"
        Me.chkMedicalRehab.Top = 6.78!
        Me.chkMedicalRehab.Width = 1.952!
        '
        'chkVocationalRehab
        '
        Me.chkVocationalRehab.Height = 0.2!
        Me.chkVocationalRehab.Left = 5.071!
        Me.chkVocationalRehab.Name = "chkVocationalRehab"
        Me.chkVocationalRehab.Style = "font-family: Calibri; font-size: 8.25pt"
        Me.chkVocationalRehab.Text = "yrkesinriktad rehabilitering"
        Me.chkVocationalRehab.Top = 6.78!
        Me.chkVocationalRehab.Width = 1.952!
        '
        'Line6
        '
        Me.Line6.Height = 0.001999855!
        Me.Line6.Left = 1.167!
        Me.Line6.LineWeight = 1!
        Me.Line6.Name = "Line6"
        Me.Line6.Top = 6.938001!
        Me.Line6.Width = 6.283!
        Me.Line6.X1 = 1.167!
        Me.Line6.X2 = 7.45!
        Me.Line6.Y1 = 6.940001!
        Me.Line6.Y2 = 6.938001!
        '
        'lblRehabLegalInfo
        '
        Me.lblRehabLegalInfo.Height = 0.3320002!
        Me.lblRehabLegalInfo.HyperLink = Nothing
        Me.lblRehabLegalInfo.Left = 1.167!
        Me.lblRehabLegalInfo.Name = "lblRehabLegalInfo"
        Me.lblRehabLegalInfo.Style = "font-family: Calibri; font-size: 8.25pt; ddo-char-set: 1"
        Me.lblRehabLegalInfo.Text = "Då medicinsk eller yrkesinriktad rehabilitering förordas krävs antingen blankette"& _ 
            "n Läkarutlåtande B eller blanketten"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"Rehabiliteringsplan för medici"& _ 
            "nsk rehabilitering av gravt handikappade, KU 207r."
        Me.lblRehabLegalInfo.Top = 6.978!
        Me.lblRehabLegalInfo.Width = 6.283!
        '
        'lblAssementOfCapabilityHeader
        '
        Me.lblAssementOfCapabilityHeader.Height = 1.272001!
        Me.lblAssementOfCapabilityHeader.HyperLink = Nothing
        Me.lblAssementOfCapabilityHeader.Left = 0.0000002384186!
        Me.lblAssementOfCapabilityHeader.Name = "lblAssementOfCapabilityHeader"
        Me.lblAssementOfCapabilityHeader.Style = "font-family: Calibri; font-size: 8.25pt"
        Me.lblAssementOfCapabilityHeader.Text = "5"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"UTLÅTANDE AV"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"FÖRETAGS-"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"HÄLSOVÅRDEN"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"OM"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"MÖJLIGHETERNA"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"ATT FORTSÄTTA"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"A"& _ 
            "RBETA"
        Me.lblAssementOfCapabilityHeader.Top = 7.310001!
        Me.lblAssementOfCapabilityHeader.Width = 1.167!
        '
        'lblAdditionalInfoHeader
        '
        Me.lblAdditionalInfoHeader.Height = 0.4199998!
        Me.lblAdditionalInfoHeader.HyperLink = Nothing
        Me.lblAdditionalInfoHeader.Left = 0.0000002384186!
        Me.lblAdditionalInfoHeader.Name = "lblAdditionalInfoHeader"
        Me.lblAdditionalInfoHeader.Style = "font-family: Calibri; font-size: 8.25pt"
        Me.lblAdditionalInfoHeader.Text = "6"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"YTTERLIGARE"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"INFORMATION"
        Me.lblAdditionalInfoHeader.Top = 9.71!
        Me.lblAdditionalInfoHeader.Width = 1.167!
        '
        'Line3
        '
        Me.Line3.Height = 0!
        Me.Line3.Left = 0.0000002384186!
        Me.Line3.LineWeight = 3!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 5.59!
        Me.Line3.Width = 7.449999!
        Me.Line3.X1 = 0.0000002384186!
        Me.Line3.X2 = 7.45!
        Me.Line3.Y1 = 5.59!
        Me.Line3.Y2 = 5.59!
        '
        'lblSignatureHeader
        '
        Me.lblSignatureHeader.Height = 0.5134999!
        Me.lblSignatureHeader.HyperLink = Nothing
        Me.lblSignatureHeader.Left = 0.0000002384186!
        Me.lblSignatureHeader.Name = "lblSignatureHeader"
        Me.lblSignatureHeader.Style = "font-family: Calibri; font-size: 8.25pt"
        Me.lblSignatureHeader.Text = "7"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"UNDERSKRIFT"
        Me.lblSignatureHeader.Top = 10.21!
        Me.lblSignatureHeader.Width = 1.167!
        '
        'lblSignatureHonesty
        '
        Me.lblSignatureHonesty.Height = 0.1579999!
        Me.lblSignatureHonesty.HyperLink = Nothing
        Me.lblSignatureHonesty.Left = 1.167!
        Me.lblSignatureHonesty.Name = "lblSignatureHonesty"
        Me.lblSignatureHonesty.Style = "font-family: Calibri; font-size: 8.25pt; font-weight: bold; ddo-char-set: 0"
        Me.lblSignatureHonesty.Text = "Ovanstående intygas på heder och samvete."
        Me.lblSignatureHonesty.Top = 10.21!
        Me.lblSignatureHonesty.Width = 4.577001!
        '
        'lblSigantureDate
        '
        Me.lblSigantureDate.Height = 0.1579999!
        Me.lblSigantureDate.HyperLink = Nothing
        Me.lblSigantureDate.Left = 1.167!
        Me.lblSigantureDate.Name = "lblSigantureDate"
        Me.lblSigantureDate.Style = "font-family: Calibri; font-size: 8.25pt; ddo-char-set: 1"
        Me.lblSigantureDate.Text = "Datum"
        Me.lblSigantureDate.Top = 10.368!
        Me.lblSigantureDate.Width = 1.025!
        '
        'lblSignature
        '
        Me.lblSignature.Height = 0.2930001!
        Me.lblSignature.HyperLink = Nothing
        Me.lblSignature.Left = 2.881!
        Me.lblSignature.Name = "lblSignature"
        Me.lblSignature.Style = "font-family: Calibri; font-size: 8.25pt; ddo-char-set: 1"
        Me.lblSignature.Text = "Läkarens underskrift samt stämpel eller namnförtydligande, identifikationskod, sp"& _ 
            "ecialitet,"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"tjänsteställe och telefonnummer"
        Me.lblSignature.Top = 10.368!
        Me.lblSignature.Width = 4.569!
        '
        'lblDocName
        '
        Me.lblDocName.Height = 0.1579999!
        Me.lblDocName.HyperLink = Nothing
        Me.lblDocName.Left = 0!
        Me.lblDocName.Name = "lblDocName"
        Me.lblDocName.Style = "font-family: Calibri; font-size: 8.25pt; ddo-char-set: 1"
        Me.lblDocName.Text = "SV 6r  06.12  Av FPA godkänd blankett 1569"
        Me.lblDocName.Top = 10.999!
        Me.lblDocName.Width = 2.806!
        '
        'lblPageNumber
        '
        Me.lblPageNumber.Height = 0.1579999!
        Me.lblPageNumber.HyperLink = Nothing
        Me.lblPageNumber.Left = 6.789999!
        Me.lblPageNumber.Name = "lblPageNumber"
        Me.lblPageNumber.Style = "font-family: Calibri; font-size: 8.25pt; font-weight: bold; ddo-char-set: 0"
        Me.lblPageNumber.Text = "Sida 1 (1)"
        Me.lblPageNumber.Top = 10.998!
        Me.lblPageNumber.Width = 0.6600001!
        '
        'lblFPAAdress
        '
        Me.lblFPAAdress.Height = 0.1579999!
        Me.lblFPAAdress.HyperLink = Nothing
        Me.lblFPAAdress.Left = 3.2215!
        Me.lblFPAAdress.Name = "lblFPAAdress"
        Me.lblFPAAdress.Style = "font-family: Calibri; font-size: 8.25pt; font-weight: bold; ddo-char-set: 0"
        Me.lblFPAAdress.Text = "www.fpa.fi"
        Me.lblFPAAdress.Top = 10.999!
        Me.lblFPAAdress.Width = 0.8269999!
        '
        'chkWorkAccident
        '
        Me.chkWorkAccident.Height = 0.2!
        Me.chkWorkAccident.Left = 1.167!
        Me.chkWorkAccident.Name = "chkWorkAccident"
        Me.chkWorkAccident.Style = "font-family: Calibri; font-size: 8.25pt"
        Me.chkWorkAccident.Text = "olycksfall i arbetet"
        Me.chkWorkAccident.Top = 4.327!
        Me.chkWorkAccident.Width = 2.417!
        '
        'Line4
        '
        Me.Line4.Height = 0!
        Me.Line4.Left = 0.0000002384186!
        Me.Line4.LineWeight = 3!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 6.26!
        Me.Line4.Width = 7.449999!
        Me.Line4.X1 = 0.0000002384186!
        Me.Line4.X2 = 7.45!
        Me.Line4.Y1 = 6.26!
        Me.Line4.Y2 = 6.26!
        '
        'txtDisabilityDiagnosisDay
        '
        Me.txtDisabilityDiagnosisDay.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtDisabilityDiagnosisDay.Height = 0.2!
        Me.txtDisabilityDiagnosisDay.Left = 6.076!
        Me.txtDisabilityDiagnosisDay.Name = "txtDisabilityDiagnosisDay"
        Me.txtDisabilityDiagnosisDay.Style = "text-align: center"
        Me.txtDisabilityDiagnosisDay.Text = Nothing
        Me.txtDisabilityDiagnosisDay.Top = 5.863!
        Me.txtDisabilityDiagnosisDay.Width = 0.3!
        '
        'Label44
        '
        Me.Label44.Height = 0.2!
        Me.Label44.HyperLink = Nothing
        Me.Label44.Left = 6.376001!
        Me.Label44.Name = "Label44"
        Me.Label44.Style = ""
        Me.Label44.Text = "."
        Me.Label44.Top = 5.863!
        Me.Label44.Width = 0.08400014!
        '
        'txtDisabilityDiagnosisMonth
        '
        Me.txtDisabilityDiagnosisMonth.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtDisabilityDiagnosisMonth.Height = 0.2!
        Me.txtDisabilityDiagnosisMonth.Left = 6.460001!
        Me.txtDisabilityDiagnosisMonth.Name = "txtDisabilityDiagnosisMonth"
        Me.txtDisabilityDiagnosisMonth.Style = "text-align: center"
        Me.txtDisabilityDiagnosisMonth.Text = Nothing
        Me.txtDisabilityDiagnosisMonth.Top = 5.863!
        Me.txtDisabilityDiagnosisMonth.Width = 0.3!
        '
        'txtDisabilityDiagnosisYear
        '
        Me.txtDisabilityDiagnosisYear.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtDisabilityDiagnosisYear.Height = 0.2!
        Me.txtDisabilityDiagnosisYear.Left = 6.84!
        Me.txtDisabilityDiagnosisYear.Name = "txtDisabilityDiagnosisYear"
        Me.txtDisabilityDiagnosisYear.Style = "text-align: center"
        Me.txtDisabilityDiagnosisYear.Text = Nothing
        Me.txtDisabilityDiagnosisYear.Top = 5.863!
        Me.txtDisabilityDiagnosisYear.Width = 0.6000001!
        '
        'Label45
        '
        Me.Label45.Height = 0.2!
        Me.Label45.HyperLink = Nothing
        Me.Label45.Left = 6.76!
        Me.Label45.Name = "Label45"
        Me.Label45.Style = ""
        Me.Label45.Text = "."
        Me.Label45.Top = 5.863!
        Me.Label45.Width = 0.08000042!
        '
        'lblRemainingWorkCapacity
        '
        Me.lblRemainingWorkCapacity.Height = 0.1579999!
        Me.lblRemainingWorkCapacity.HyperLink = Nothing
        Me.lblRemainingWorkCapacity.Left = 1.167!
        Me.lblRemainingWorkCapacity.Name = "lblRemainingWorkCapacity"
        Me.lblRemainingWorkCapacity.Style = "font-family: Calibri; font-size: 8.25pt; ddo-char-set: 1"
        Me.lblRemainingWorkCapacity.Text = "Bedömning om återstående arbetsförmåga"
        Me.lblRemainingWorkCapacity.Top = 7.310001!
        Me.lblRemainingWorkCapacity.Width = 4.577001!
        '
        'lblAssessmentLegalInfo
        '
        Me.lblAssessmentLegalInfo.Height = 0.428!
        Me.lblAssessmentLegalInfo.HyperLink = Nothing
        Me.lblAssessmentLegalInfo.Left = 1.167!
        Me.lblAssessmentLegalInfo.Name = "lblAssessmentLegalInfo"
        Me.lblAssessmentLegalInfo.Style = "font-family: Calibri; font-size: 8.25pt; font-style: normal; ddo-char-set: 0"
        Me.lblAssessmentLegalInfo.Text = resources.GetString("lblAssessmentLegalInfo.Text")
        Me.lblAssessmentLegalInfo.Top = 9.282001!
        Me.lblAssessmentLegalInfo.Width = 6.283!
        '
        'TextBox22
        '
        Me.TextBox22.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.TextBox22.Height = 0.2!
        Me.TextBox22.Left = 1.167!
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Style = "font-weight: normal"
        Me.TextBox22.Text = Nothing
        Me.TextBox22.Top = 6.42!
        Me.TextBox22.Width = 2.543!
        '
        'chkAdditionalInfoInSeparateDocument
        '
        Me.chkAdditionalInfoInSeparateDocument.Height = 0.3029997!
        Me.chkAdditionalInfoInSeparateDocument.Left = 5.92!
        Me.chkAdditionalInfoInSeparateDocument.Name = "chkAdditionalInfoInSeparateDocument"
        Me.chkAdditionalInfoInSeparateDocument.Style = "font-family: Calibri; font-size: 8.25pt"
        Me.chkAdditionalInfoInSeparateDocument.Text = ""
        Me.chkAdditionalInfoInSeparateDocument.Top = 9.620001!
        Me.chkAdditionalInfoInSeparateDocument.Width = 1.53!
        '
        'lblAdditionalInfoInSeparateDocument
        '
        Me.lblAdditionalInfoInSeparateDocument.Height = 0.4089996!
        Me.lblAdditionalInfoInSeparateDocument.HyperLink = Nothing
        Me.lblAdditionalInfoInSeparateDocument.Left = 6.086!
        Me.lblAdditionalInfoInSeparateDocument.Name = "lblAdditionalInfoInSeparateDocument"
        Me.lblAdditionalInfoInSeparateDocument.Style = "font-family: Calibri; font-size: 8.25pt"
        Me.lblAdditionalInfoInSeparateDocument.Text = "Ytterligare information"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"i en separat bilaga"
        Me.lblAdditionalInfoInSeparateDocument.Top = 9.710001!
        Me.lblAdditionalInfoInSeparateDocument.Width = 1.364!
        '
        'Line8
        '
        Me.Line8.Height = 0.001000404!
        Me.Line8.Left = 0.0000002384186!
        Me.Line8.LineWeight = 3!
        Me.Line8.Name = "Line8"
        Me.Line8.Top = 10.209!
        Me.Line8.Width = 7.449999!
        Me.Line8.X1 = 0.0000002384186!
        Me.Line8.X2 = 7.45!
        Me.Line8.Y1 = 10.21!
        Me.Line8.Y2 = 10.209!
        '
        'Line5
        '
        Me.Line5.Height = 0!
        Me.Line5.Left = 0!
        Me.Line5.LineWeight = 3!
        Me.Line5.Name = "Line5"
        Me.Line5.Top = 7.3!
        Me.Line5.Width = 7.449999!
        Me.Line5.X1 = 0!
        Me.Line5.X2 = 7.449999!
        Me.Line5.Y1 = 7.3!
        Me.Line5.Y2 = 7.3!
        '
        'txtPersonId
        '
        Me.txtPersonId.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.ThickSolid
        Me.txtPersonId.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.ThickSolid
        Me.txtPersonId.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.ThickSolid
        Me.txtPersonId.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.ThickSolid
        Me.txtPersonId.Height = 0.387!
        Me.txtPersonId.Left = 5.6!
        Me.txtPersonId.Name = "txtPersonId"
        Me.txtPersonId.Style = "vertical-align: middle"
        Me.txtPersonId.Text = Nothing
        Me.txtPersonId.Top = 1.415!
        Me.txtPersonId.Width = 1.85!
        '
        'txtOccupation
        '
        Me.txtOccupation.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtOccupation.Height = 0.2!
        Me.txtOccupation.Left = 4.719!
        Me.txtOccupation.MultiLine = false
        Me.txtOccupation.Name = "txtOccupation"
        Me.txtOccupation.Style = "vertical-align: bottom"
        Me.txtOccupation.Text = Nothing
        Me.txtOccupation.Top = 2.479!
        Me.txtOccupation.Width = 2.739!
        '
        'txtRemittalLocation
        '
        Me.txtRemittalLocation.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtRemittalLocation.Height = 0.2!
        Me.txtRemittalLocation.Left = 3.71!
        Me.txtRemittalLocation.Name = "txtRemittalLocation"
        Me.txtRemittalLocation.Style = "font-size: 10pt; font-weight: normal; vertical-align: bottom; ddo-char-set: 1"
        Me.txtRemittalLocation.Text = Nothing
        Me.txtRemittalLocation.Top = 6.42!
        Me.txtRemittalLocation.Width = 3.74!
        '
        'chkAccidentSpare
        '
        Me.chkAccidentSpare.Height = 0.2!
        Me.chkAccidentSpare.Left = 4.367!
        Me.chkAccidentSpare.Name = "chkAccidentSpare"
        Me.chkAccidentSpare.Style = "font-family: Calibri; font-size: 8.25pt"
        Me.chkAccidentSpare.Text = "olycksfall på fritiden"
        Me.chkAccidentSpare.Top = 4.327!
        Me.chkAccidentSpare.Width = 3.083!
        '
        'chkAccidentOther
        '
        Me.chkAccidentOther.Height = 0.2!
        Me.chkAccidentOther.Left = 4.367001!
        Me.chkAccidentOther.Name = "chkAccidentOther"
        Me.chkAccidentOther.Style = "font-family: Calibri; font-size: 8.25pt"
        Me.chkAccidentOther.Text = "annat olycksfall, hurdant?"
        Me.chkAccidentOther.Top = 4.447001!
        Me.chkAccidentOther.Width = 1.553!
        '
        'txtPhoneNumber
        '
        Me.txtPhoneNumber.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtPhoneNumber.Height = 0.2!
        Me.txtPhoneNumber.Left = 5.608!
        Me.txtPhoneNumber.MultiLine = false
        Me.txtPhoneNumber.Name = "txtPhoneNumber"
        Me.txtPhoneNumber.Style = "vertical-align: bottom"
        Me.txtPhoneNumber.Text = Nothing
        Me.txtPhoneNumber.Top = 2.155!
        Me.txtPhoneNumber.Width = 1.842!
        '
        'txtSignatureDate
        '
        Me.txtSignatureDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtSignatureDate.Height = 0.3369993!
        Me.txtSignatureDate.Left = 1.167!
        Me.txtSignatureDate.MultiLine = false
        Me.txtSignatureDate.Name = "txtSignatureDate"
        Me.txtSignatureDate.Style = "font-size: 9pt; vertical-align: bottom"
        Me.txtSignatureDate.Text = Nothing
        Me.txtSignatureDate.Top = 10.661!
        Me.txtSignatureDate.Width = 1.714!
        '
        'txtSignature
        '
        Me.txtSignature.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtSignature.Height = 0.3369993!
        Me.txtSignature.Left = 2.881!
        Me.txtSignature.Name = "txtSignature"
        Me.txtSignature.Style = "font-size: 9pt; vertical-align: bottom"
        Me.txtSignature.Text = Nothing
        Me.txtSignature.Top = 10.661!
        Me.txtSignature.Width = 4.569!
        '
        'txtAdditionalInfo
        '
        Me.txtAdditionalInfo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtAdditionalInfo.CanGrow = false
        Me.txtAdditionalInfo.Height = 0.5000004!
        Me.txtAdditionalInfo.Left = 1.167!
        Me.txtAdditionalInfo.Name = "txtAdditionalInfo"
        Me.txtAdditionalInfo.Style = "vertical-align: bottom"
        Me.txtAdditionalInfo.Text = Nothing
        Me.txtAdditionalInfo.Top = 9.71!
        Me.txtAdditionalInfo.Width = 4.741!
        '
        'txtPrimaryDiseaseCode
        '
        Me.txtPrimaryDiseaseCode.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtPrimaryDiseaseCode.Height = 0.2!
        Me.txtPrimaryDiseaseCode.Left = 5.608!
        Me.txtPrimaryDiseaseCode.MultiLine = false
        Me.txtPrimaryDiseaseCode.Name = "txtPrimaryDiseaseCode"
        Me.txtPrimaryDiseaseCode.Style = "vertical-align: bottom"
        Me.txtPrimaryDiseaseCode.Text = Nothing
        Me.txtPrimaryDiseaseCode.Top = 3.198!
        Me.txtPrimaryDiseaseCode.Width = 1.842!
        '
        'txtOtherDisease2Code
        '
        Me.txtOtherDisease2Code.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtOtherDisease2Code.Height = 0.2!
        Me.txtOtherDisease2Code.Left = 5.6!
        Me.txtOtherDisease2Code.MultiLine = false
        Me.txtOtherDisease2Code.Name = "txtOtherDisease2Code"
        Me.txtOtherDisease2Code.Style = "vertical-align: bottom"
        Me.txtOtherDisease2Code.Text = Nothing
        Me.txtOtherDisease2Code.Top = 3.914!
        Me.txtOtherDisease2Code.Width = 1.85!
        '
        'txtOtherDisease1Code
        '
        Me.txtOtherDisease1Code.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtOtherDisease1Code.Height = 0.2!
        Me.txtOtherDisease1Code.Left = 5.608!
        Me.txtOtherDisease1Code.MultiLine = false
        Me.txtOtherDisease1Code.Name = "txtOtherDisease1Code"
        Me.txtOtherDisease1Code.Style = "vertical-align: bottom"
        Me.txtOtherDisease1Code.Text = Nothing
        Me.txtOtherDisease1Code.Top = 3.556!
        Me.txtOtherDisease1Code.Width = 1.85!
        '
        'Line10
        '
        Me.Line10.Height = 0.0009989738!
        Me.Line10.Left = 1.167!
        Me.Line10.LineWeight = 1!
        Me.Line10.Name = "Line10"
        Me.Line10.Top = 7.729001!
        Me.Line10.Width = 6.283!
        Me.Line10.X1 = 1.167!
        Me.Line10.X2 = 7.45!
        Me.Line10.Y1 = 7.729001!
        Me.Line10.Y2 = 7.73!
        '
        'Line11
        '
        Me.Line11.Height = 0!
        Me.Line11.Left = 1.167!
        Me.Line11.LineWeight = 1!
        Me.Line11.Name = "Line11"
        Me.Line11.Top = 8.712001!
        Me.Line11.Width = 6.283!
        Me.Line11.X1 = 1.167!
        Me.Line11.X2 = 7.45!
        Me.Line11.Y1 = 8.712001!
        Me.Line11.Y2 = 8.712001!
        '
        'Line12
        '
        Me.Line12.Height = 0!
        Me.Line12.Left = 1.167!
        Me.Line12.LineWeight = 1!
        Me.Line12.Name = "Line12"
        Me.Line12.Top = 8.299001!
        Me.Line12.Width = 6.283!
        Me.Line12.X1 = 1.167!
        Me.Line12.X2 = 7.45!
        Me.Line12.Y1 = 8.299001!
        Me.Line12.Y2 = 8.299001!
        '
        'Line13
        '
        Me.Line13.Height = 0!
        Me.Line13.Left = 1.167!
        Me.Line13.LineWeight = 1!
        Me.Line13.Name = "Line13"
        Me.Line13.Top = 8.997001!
        Me.Line13.Width = 6.283!
        Me.Line13.X1 = 1.167!
        Me.Line13.X2 = 7.45!
        Me.Line13.Y1 = 8.997001!
        Me.Line13.Y2 = 8.997001!
        '
        'Line14
        '
        Me.Line14.Height = 0!
        Me.Line14.Left = 1.167!
        Me.Line14.LineWeight = 1!
        Me.Line14.Name = "Line14"
        Me.Line14.Top = 9.282001!
        Me.Line14.Width = 6.283!
        Me.Line14.X1 = 1.167!
        Me.Line14.X2 = 7.45!
        Me.Line14.Y1 = 9.282001!
        Me.Line14.Y2 = 9.282001!
        '
        'Line15
        '
        Me.Line15.Height = 0!
        Me.Line15.Left = 1.167!
        Me.Line15.LineWeight = 1!
        Me.Line15.Name = "Line15"
        Me.Line15.Top = 8.014!
        Me.Line15.Width = 6.283!
        Me.Line15.X1 = 1.167!
        Me.Line15.X2 = 7.45!
        Me.Line15.Y1 = 8.014!
        Me.Line15.Y2 = 8.014!
        '
        'txtPurposeOther
        '
        Me.txtPurposeOther.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtPurposeOther.Height = 0.2!
        Me.txtPurposeOther.Left = 4.644!
        Me.txtPurposeOther.MultiLine = false
        Me.txtPurposeOther.Name = "txtPurposeOther"
        Me.txtPurposeOther.Style = "vertical-align: bottom"
        Me.txtPurposeOther.Text = Nothing
        Me.txtPurposeOther.Top = 0.7870001!
        Me.txtPurposeOther.Width = 2.806!
        '
        'Line7
        '
        Me.Line7.Height = 0!
        Me.Line7.Left = 0.0000002384186!
        Me.Line7.LineWeight = 3!
        Me.Line7.Name = "Line7"
        Me.Line7.Top = 9.71!
        Me.Line7.Width = 7.449999!
        Me.Line7.X1 = 0.0000002384186!
        Me.Line7.X2 = 7.45!
        Me.Line7.Y1 = 9.71!
        Me.Line7.Y2 = 9.71!
        '
        'Line9
        '
        Me.Line9.Height = 0.001000404!
        Me.Line9.Left = 0!
        Me.Line9.LineWeight = 3!
        Me.Line9.Name = "Line9"
        Me.Line9.Top = 10.999!
        Me.Line9.Width = 7.449999!
        Me.Line9.X1 = 0!
        Me.Line9.X2 = 7.449999!
        Me.Line9.Y1 = 10.999!
        Me.Line9.Y2 = 11.0!
        '
        'Picture1
        '
        Me.Picture1.Height = 0.8468505!
        Me.Picture1.ImageData = CType(resources.GetObject("Picture1.ImageData"),System.IO.Stream)
        Me.Picture1.Left = 0!
        Me.Picture1.Name = "Picture1"
        Me.Picture1.PictureAlignment = DataDynamics.ActiveReports.PictureAlignment.TopLeft
        Me.Picture1.Top = 0.1417323!
        Me.Picture1.Width = 1!
        '
        'rptFDoctorCertificate2
        '
        Me.MasterReport = false
        Me.MaxPages = 1
        Me.PageSettings.Margins.Bottom = 0!
        Me.PageSettings.Margins.Left = 0!
        Me.PageSettings.Margins.Right = 0!
        Me.PageSettings.Margins.Top = 0!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 7.77!
        Me.Sections.Add(Me.Detail)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma"& _ 
                    "l; font-size: 10pt; color: Black", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic"& _ 
                    "", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtRemainingWorkCapacity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWorkCapacityAssessment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblWorkCapacityAssessment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCertBReq, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.labelCertificatePurpose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPurposeBenefit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPurposeOpinion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPurposeOther, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmployer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPersonId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPatientInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblWorkAssignment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblOccupation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEmployer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWorkAssignment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDisease, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPrimaryDisease, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblICD1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblOtherDiseases, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblICD2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblICD3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrimaryDisease, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOtherDisease1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblQuestionOf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOtherDisease2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkTrafficAccident, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDiseaseWork, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDonation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDiseaseWork, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAccidentOther, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPatientName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDonorExamDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDonorExamDay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDonorExamMonth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDonorExamYear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDonationDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDonationDay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDonationMonth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDonationYear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDonatedTissue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDisabilityPeriod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDisabilityOpinion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDisabilityStartDay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDisabilityStartMonth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDisabilityStartYear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDisabilityEndDay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDisabilityEndMonth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDisabilityEndYear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDsiabilityDiagnoseDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkRehabNotNeeded, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkRemittedTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkRehabilitationSurvey, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRecommendation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMedicalRehab, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkVocationalRehab, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRehabLegalInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAssementOfCapabilityHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAdditionalInfoHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSignatureHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSignatureHonesty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSigantureDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSignature, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDocName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPageNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFPAAdress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkWorkAccident, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDisabilityDiagnosisDay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label44, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDisabilityDiagnosisMonth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDisabilityDiagnosisYear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRemainingWorkCapacity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAssessmentLegalInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAdditionalInfoInSeparateDocument, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAdditionalInfoInSeparateDocument, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPersonId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOccupation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRemittalLocation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAccidentSpare, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAccidentOther, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPhoneNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSignatureDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSignature, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAdditionalInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrimaryDiseaseCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOtherDisease2Code, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOtherDisease1Code, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPurposeOther, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me,System.ComponentModel.ISupportInitialize).EndInit
    End Sub
End Class
