' Left out: a competing copy of the control declarations that rptFDoctorCertificate2.Constructor.vb and .Declarations.vb
' hold as WithEvents fields (all 91 names stand there too).
Imports DataDynamics.ActiveReports

Partial Friend Class rptFDoctorCertificate2
#Region " Properties for visible elements "

    ''' <summary>
    ''' The unqualified Label, CheckBox and TextBox types resolve through this file's Imports to
    ''' DataDynamics.ActiveReports report controls. Each member is a Private auto-implemented
    ''' property, so it holds Nothing until code in this class assigns a control to it. Any member
    ''' access before that assignment throws a NullReferenceException.
    ''' </summary>
    Private Property labelCertificatePurpose As Label
    ''' <summary>
    ''' These three purpose boxes are separate check boxes. Nothing in these declarations makes them
    ''' exclusive, so more than one can print as checked.
    ''' </summary>
    Private Property chkPurposeBenefit As CheckBox
    Private Property chkPurposeOpinion As CheckBox
    Private Property chkPurposeOther As CheckBox
    Private Property txtEmployer As TextBox
    Private Property lblHeader1 As Label
    Private Property lblWorkCapacityAssessment As Label
    Private Property lblCertBReq As Label
    Private Property lblHeader2 As Label
    Private Property lblPersonId As Label
    Private Property lblPatientInfo As Label
    Private Property lblName As Label
    Private Property lblWorkAssignment As Label
    Private Property lblPhone As Label
    Private Property lblOccupation As Label
    Private Property lblEmployer As Label
    Private Property txtWorkAssignment As TextBox
    Private Property lblDisease As Label
    Private Property lblPrimaryDisease As Label
    Private Property lblICD1 As Label
    Private Property lblOtherDiseases As Label
    Private Property lblICD2 As Label
    Private Property lblICD3 As Label
    ''' <summary>
    ''' The disease texts and their codes live in separate boxes: txtPrimaryDiseaseCode,
    ''' txtOtherDisease1Code and txtOtherDisease2Code further down. Text and code must each be set
    ''' on its own box.
    ''' </summary>
    Private Property txtPrimaryDisease As TextBox
    Private Property txtOtherDisease1 As TextBox
    Private Property lblQuestionOf As Label
    Private Property txtOtherDisease2 As TextBox
    Private Property chkTrafficAccident As CheckBox
    Private Property chkDiseaseWork As CheckBox
    Private Property chkDonation As CheckBox
    Private Property chkAccidentOther As CheckBox
    Private Property txtDiseaseWork As TextBox
    Private Property txtAccidentOther As TextBox
    Private Property txtPatientName As TextBox
    Private Property lblDonorExamDate As Label
    ''' <summary>
    ''' The donor examination date and the donation date are each split into day, month and year
    ''' boxes. Each of the six boxes must be set, or the printed date has a gap.
    ''' </summary>
    Private Property txtDonorExamDay As TextBox
    Private Property txtDonorExamMonth As TextBox
    Private Property txtDonorExamYear As TextBox
    Private Property lblDonationDate As Label
    Private Property txtDonationDay As TextBox
    Private Property txtDonationMonth As TextBox
    Private Property txtDonationYear As TextBox
    Private Property txtDonatedTissue As TextBox
    Private Property lblDisabilityPeriod As Label
    Private Property lblDisabilityOpinion As Label
    ''' <summary>
    ''' The start and end of the disability period take six boxes, one per day, month and year.
    ''' Filling only the start leaves an open-ended period on the form.
    ''' </summary>
    Private Property txtDisabilityStartDay As TextBox
    Private Property txtDisabilityStartMonth As TextBox
    Private Property txtDisabilityStartYear As TextBox
    Private Property txtDisabilityEndDay As TextBox
    Private Property txtDisabilityEndMonth As TextBox
    Private Property txtDisabilityEndYear As TextBox
    Private Property lblDsiabilityDiagnoseDate As Label
    Private Property Label32 As Label
    ''' <summary>
    ''' Properties cannot be named in a Handles clause, because Handles needs WithEvents variables.
    ''' Reacting to events of these controls would need AddHandler after the control is assigned.
    ''' </summary>
    Private Property chkRehabNotNeeded As CheckBox
    Private Property chkRemittedTo As CheckBox
    Private Property chkRehabilitationSurvey As CheckBox
    Private Property lblRecommendation As Label
    Private Property chkMedicalRehab As CheckBox
    Private Property chkVocationalRehab As CheckBox
    Private Property lblRehabLegalInfo As Label
    Private Property lblAssementOfCapabilityHeader As Label
    Private Property lblAdditionalInfoHeader As Label
    Private Property lblSignatureHeader As Label
    Private Property lblSignatureHonesty As Label
    Private Property lblSigantureDate As Label
    Private Property lblSignature As Label
    Private Property lblDocName As Label
    Private Property lblPageNumber As Label
    Private Property lblFPAAdress As Label
    Private Property chkWorkAccident As CheckBox
    Private Property chkAccidentSpare As CheckBox
    Private Property txtDisabilityDiagnosisDay As TextBox
    Private Property txtDisabilityDiagnosisMonth As TextBox
    Private Property txtDisabilityDiagnosisYear As TextBox
    Private Property lblRemainingWorkCapacity As Label
    Private Property lblAssessmentLegalInfo As Label
    Private Property chkAdditionalInfoInSeparateDocument As CheckBox
    Private Property lblAdditionalInfoInSeparateDocument As Label
    Private Property txtPersonId As TextBox
    Private Property txtOccupation As TextBox
    Private Property txtPhoneNumber As TextBox
    Private Property txtSignatureDate As TextBox
    Private Property txtSignature As TextBox
    Private Property txtAdditionalInfo As TextBox
    Private Property txtPrimaryDiseaseCode As TextBox
    Private Property txtOtherDisease2Code As TextBox
    Private Property txtOtherDisease1Code As TextBox
    Private Property txtRemainingWorkCapacity As TextBox
    Private Property txtWorkCapacityAssessment As TextBox
    Private Property txtPurposeOther As TextBox
    Private Property txtRemittalLocation As TextBox

#End Region

End Class
