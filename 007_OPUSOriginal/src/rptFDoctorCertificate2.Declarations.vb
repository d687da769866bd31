' Declares the labels, text boxes, check boxes and lines of an ActiveReports report class, which
' the other partial declarations of the class can reference. The control names cover patient and
' employer details, diagnoses with ICD labels, accident and donation cases, a disability period,
' rehabilitation choices and a signature block. Every field is declared WithEvents, so any handler
' that uses a Handles clause on one of these controls relies on its name staying the same. Option
' Strict Off allows late binding and implicit narrowing conversions anywhere in this class. Option
' Explicit On still requires every variable to be declared.
Option Strict Off
Option Explicit On

Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Partial Friend Class rptFDoctorCertificate2
    Inherits DataDynamics.ActiveReports.ActiveReport

#Region "Designer Procedure"
    ''' <summary>
    ''' A Dim at class level is Private by default, so these first two fields have the same access
    ''' as the explicitly Private ones below. Renaming any field means also renaming every reference
    ''' to it in the rest of the class.
    ''' </summary>
    Dim WithEvents lblHeader2 As DataDynamics.ActiveReports.Label
    Dim WithEvents lblPersonId As DataDynamics.ActiveReports.Label
    Private WithEvents lblPatientInfo As DataDynamics.ActiveReports.Label
    Private WithEvents lblName As DataDynamics.ActiveReports.Label
    Private WithEvents lblWorkAssignment As DataDynamics.ActiveReports.Label
    Private WithEvents lblPhone As DataDynamics.ActiveReports.Label
    Private WithEvents lblOccupation As DataDynamics.ActiveReports.Label
    Private WithEvents lblEmployer As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Text boxes hold values that change per certificate, while the Label fields mostly carry
    ''' fixed captions beside them.
    ''' </summary>
    Private WithEvents txtWorkAssignment As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblDisease As DataDynamics.ActiveReports.Label
    Private WithEvents lblPrimaryDisease As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Three ICD labels sit next to the primary-disease box and the two other-disease boxes. Keep
    ''' their count matched to the diagnosis text boxes when adding fields.
    ''' </summary>
    Private WithEvents lblICD1 As DataDynamics.ActiveReports.Label
    Private WithEvents lblOtherDiseases As DataDynamics.ActiveReports.Label
    Private WithEvents lblICD2 As DataDynamics.ActiveReports.Label
    Private WithEvents lblICD3 As DataDynamics.ActiveReports.Label
    Private WithEvents Line2 As DataDynamics.ActiveReports.Line
    Private WithEvents txtPrimaryDisease As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtOtherDisease1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblQuestionOf As DataDynamics.ActiveReports.Label
    Private WithEvents txtOtherDisease2 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' The four check boxes chkTrafficAccident, chkDiseaseWork, chkDonation and chkAccidentOther
    ''' are declared as independent controls. Nothing here groups them or enforces that only one is
    ''' checked.
    ''' </summary>
    Private WithEvents chkTrafficAccident As DataDynamics.ActiveReports.CheckBox
    Private WithEvents chkDiseaseWork As DataDynamics.ActiveReports.CheckBox
    Private WithEvents chkDonation As DataDynamics.ActiveReports.CheckBox
    Private WithEvents chkAccidentOther As DataDynamics.ActiveReports.CheckBox
    Private WithEvents txtDiseaseWork As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtAccidentOther As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line1 As DataDynamics.ActiveReports.Line
    Private WithEvents txtPatientName As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblDonorExamDate As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Each date is split into separate day, month and year text boxes, with numbered labels
    ''' declared between the parts. A full date therefore has to be written into three fields.
    ''' </summary>
    Private WithEvents txtDonorExamDay As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label18 As DataDynamics.ActiveReports.Label
    Private WithEvents txtDonorExamMonth As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtDonorExamYear As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label19 As DataDynamics.ActiveReports.Label
    Private WithEvents lblDonationDate As DataDynamics.ActiveReports.Label
    Private WithEvents txtDonationDay As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label21 As DataDynamics.ActiveReports.Label
    Private WithEvents txtDonationMonth As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtDonationYear As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label22 As DataDynamics.ActiveReports.Label
    Private WithEvents txtDonatedTissue As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblDisabilityPeriod As DataDynamics.ActiveReports.Label
    Private WithEvents lblDisabilityOpinion As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' The disability period uses the same three-box layout twice, first for its start date and
    ''' then for its end date.
    ''' </summary>
    Private WithEvents txtDisabilityStartDay As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label25 As DataDynamics.ActiveReports.Label
    Private WithEvents txtDisabilityStartMonth As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtDisabilityStartYear As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label26 As DataDynamics.ActiveReports.Label
    Private WithEvents txtDisabilityEndDay As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label27 As DataDynamics.ActiveReports.Label
    Private WithEvents txtDisabilityEndMonth As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtDisabilityEndYear As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label28 As DataDynamics.ActiveReports.Label
    Private WithEvents Label29 As DataDynamics.ActiveReports.Label
    Private WithEvents lblDsiabilityDiagnoseDate As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' TextBox23 keeps a generic designer name and is used under that name as it stands.
    ''' </summary>
    Private WithEvents TextBox23 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label32 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' chkRehabNotNeeded, chkRemittedTo and chkRehabilitationSurvey are separate check boxes.
    ''' chkMedicalRehab and chkVocationalRehab follow the recommendation label below.
    ''' </summary>
    Private WithEvents chkRehabNotNeeded As DataDynamics.ActiveReports.CheckBox
    Private WithEvents chkRemittedTo As DataDynamics.ActiveReports.CheckBox
    Private WithEvents chkRehabilitationSurvey As DataDynamics.ActiveReports.CheckBox
    Private WithEvents lblRecommendation As DataDynamics.ActiveReports.Label
    Private WithEvents chkMedicalRehab As DataDynamics.ActiveReports.CheckBox
    Private WithEvents chkVocationalRehab As DataDynamics.ActiveReports.CheckBox
    Private WithEvents Line6 As DataDynamics.ActiveReports.Line
    Private WithEvents lblRehabLegalInfo As DataDynamics.ActiveReports.Label
    Private WithEvents lblAssementOfCapabilityHeader As DataDynamics.ActiveReports.Label
    Private WithEvents lblAdditionalInfoHeader As DataDynamics.ActiveReports.Label
    Private WithEvents Line3 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' The signature section is built only from labels, so its text is a fixed caption or is set on
    ''' the labels directly.
    ''' </summary>
    Private WithEvents lblSignatureHeader As DataDynamics.ActiveReports.Label
    Private WithEvents lblSignatureHonesty As DataDynamics.ActiveReports.Label
    Private WithEvents lblSigantureDate As DataDynamics.ActiveReports.Label
    Private WithEvents lblSignature As DataDynamics.ActiveReports.Label
    Private WithEvents lblDocName As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' lblPageNumber is a plain Label rather than a bound field, so its text has to be assigned
    ''' directly to show a page number.
    ''' </summary>
    Private WithEvents lblPageNumber As DataDynamics.ActiveReports.Label
#End Region

End Class
