' Declares the controls of a printed certificate layout that is built on the ActiveReports report
' base class. The controls are labels, text boxes, check boxes, lines and one picture, and each is
' kept in a private field of this partial class. Every field is declared WithEvents, so a method
' in the class can take that control's events through a Handles clause. No field gets a value
' here, so each stays Nothing until the class assigns it, and using one before then throws a null
' reference error.
Imports OPUS.Original
Namespace Global.OPUS.Original
Partial Friend Class rptFDoctorCertificate2
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private WithEvents lblFPAAdress As DataDynamics.ActiveReports.Label
    Private WithEvents Line9 As DataDynamics.ActiveReports.Line
    Private WithEvents chkWorkAccident As DataDynamics.ActiveReports.CheckBox
    Private WithEvents chkAccidentSpare As DataDynamics.ActiveReports.CheckBox
    Private WithEvents Line4 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' The disability diagnosis date is spread over three text boxes for day, month and year, so a
    ''' date written to the report goes into these three fields rather than one.
    ''' </summary>
    Private WithEvents txtDisabilityDiagnosisDay As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label44 As DataDynamics.ActiveReports.Label
    Private WithEvents txtDisabilityDiagnosisMonth As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtDisabilityDiagnosisYear As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label45 As DataDynamics.ActiveReports.Label
    Private WithEvents lblRemainingWorkCapacity As DataDynamics.ActiveReports.Label
    Private WithEvents lblAssessmentLegalInfo As DataDynamics.ActiveReports.Label
    Private WithEvents TextBox22 As DataDynamics.ActiveReports.TextBox
    Private WithEvents chkAdditionalInfoInSeparateDocument As DataDynamics.ActiveReports.CheckBox
    Private WithEvents lblAdditionalInfoInSeparateDocument As DataDynamics.ActiveReports.Label
    Private WithEvents Line7 As DataDynamics.ActiveReports.Line
    Private WithEvents Line8 As DataDynamics.ActiveReports.Line
    Private WithEvents Line5 As DataDynamics.ActiveReports.Line
    Private WithEvents txtPersonId As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtOccupation As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtPhoneNumber As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtSignatureDate As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtSignature As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtAdditionalInfo As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' The primary disease code and two further codes each have a separate text box.
    ''' </summary>
    Private WithEvents txtPrimaryDiseaseCode As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtOtherDisease2Code As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtOtherDisease1Code As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtRemainingWorkCapacity As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtWorkCapacityAssessment As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line10 As DataDynamics.ActiveReports.Line
    Private WithEvents Line11 As DataDynamics.ActiveReports.Line
    Private WithEvents Line12 As DataDynamics.ActiveReports.Line
    Private WithEvents Line13 As DataDynamics.ActiveReports.Line
    Private WithEvents Line14 As DataDynamics.ActiveReports.Line
    Private WithEvents Line15 As DataDynamics.ActiveReports.Line
    Private WithEvents txtPurposeOther As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' This is the only image control among these fields, and like the others it stays Nothing
    ''' until it is assigned.
    ''' </summary>
    Private WithEvents Picture1 As DataDynamics.ActiveReports.Picture
    Private WithEvents txtRemittalLocation As DataDynamics.ActiveReports.TextBox
End Class
End Namespace
